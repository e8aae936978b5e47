Public Class 起動Tests
    <Fact>
    Public Sub Form1を表示するとLoadが動く()
        Dim f As New Form1
        f.Show()
        Application.DoEvents()
        Assert.Equal(1, f.ren)
        f.Close()
    End Sub
End Class

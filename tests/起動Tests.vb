''' <summary>
''' One xUnit test hands 実行 a check that ren equals 1 and PictureBox1 has positive width.
''' </summary>
Public Class 起動Tests
    <Fact>
    Public Sub Form1を表示するとLoadが動く()
        実行(Sub(f)
               Assert.Equal(1, f.ren)
               Assert.True(f.PictureBox1.Width > 0)
           End Sub)
    End Sub
End Class

Partial Public Class Form1
    Public Sub 呼び出し()
    End Sub
    Public Sub 連続呼び出し(ByVal mei As Object)
    End Sub
    Public Sub ユーザー指定呼び出し()
    End Sub
    Public Sub 曲呼出()
    End Sub
End Class

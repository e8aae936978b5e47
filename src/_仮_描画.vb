Partial Public Class Form1
    Public Sub 描画()
    End Sub
    Public Sub 影描画()
    End Sub
End Class

Partial Public Class Form2
    Friend Label2, Label3, Label4, Label5, Label6, Label7, Label8 As Label
    Friend PictureBox2 As PictureBox
    Friend ListView1 As ListView
    Sub HCopy(g As Graphics)
    End Sub
End Class

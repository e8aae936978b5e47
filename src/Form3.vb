' Checks a typed key and, when it matches, writes Coro.ini in the folder given by Label2.Text. A
' wrong key, or Button2, simply closes the form.
Imports Microsoft.VisualBasic.FileIO

Public Class Form3
    Public key As String
    Public namae As String
    Public pass1 As String
    Public pass2 As String
    Public hint As String
    Public key_x As String
    Public pass_x As String
    Public MyPass As String

    Public sp As String
    Public r As String
    Public g As String
    Public b As String


    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        ' The comparison is on exact text, so surrounding spaces make the key fail.
        If TextBox1.Text <> "62215102" Then
            MsgBox("ライセンスキーが合いません。", MsgBoxStyle.Exclamation, "重要")
            Me.Close()
            Exit Sub
        End If
        MsgBox("登録ありがとうございました。ライセンスキーは大切に保管してください。", MsgBoxStyle.Information, "登録確認")

        Try
            ' OpenMode.Output creates the file, or empties an existing one, before the twelve
            ' identical lines are written.
            FileOpen(1, Label2.Text & "\Coro.ini", OpenMode.Output)
            Dim i As Integer
            For i = 1 To 12
                PrintLine(1, "....................")
            Next
        Catch ex As Exception
            MsgBox("書き込みエラーです。")
            MsgBox(Label2.Text & "\Coro.ini")
        Finally
            ' Runs after both success and failure, so file number 1 is released before the form
            ' closes.
            FileClose(1)
        End Try
        Me.Close()

    End Sub

    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub TextBox1_Enter(sender As System.Object, e As System.EventArgs) Handles TextBox1.Enter

    End Sub

    Private Sub TextBox1_KeyDown(sender As System.Object, e As System.Windows.Forms.KeyEventArgs) Handles TextBox1.KeyDown
        ' Enter only moves focus to Button1. The key check itself runs in Button1_Click.
        If e.KeyCode = Keys.Enter Then
            Me.Button1.Focus()
        End If
    End Sub

  End Class

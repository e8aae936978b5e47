' Saves the line table to text files, loads pictures into PictureBox1 one at a time or as a
' numbered series, and prepares Form2 to save the picture together with its table. The table is
' data(column, row), walked from row 1 until column 5 is zero, so every writer and grid builder
' stops at the first row whose type is 0. Each text file starts with a header of 回転角, followed by
' サイクル when it is positive, then has one comma-separated line per row. Label5 holds a number that
' serves as the first file number of a series and as a row interval, and loading resets it. Each
' load ends by setting 描画タイプ to 0 and calling 描画 and 線情報.
Imports System.ComponentModel
Imports System.IO
Imports Microsoft.VisualBasic
Imports System.Threading
Imports System.Media
Imports System.Drawing
Imports System.Drawing.Color
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Compared with 0 in 画像save, which turns it into a number, so it must hold numeric text.
    ''' </summary>
    Public 影 As String
    Public 画像ファイル名 As String
    Public ペイント描画 As Integer
    ''' <summary>
    ''' 呼出開始 and 呼出終了 bound the series load, from Label5's number up to a fixed 100.
    ''' </summary>
    Public 呼出開始 As Integer
    Public 呼出終了 As Integer
    ''' <summary>
    ''' Only the value 1 lets 上書き保存 write; any other value shows the registration message.
    ''' </summary>
    Public ライセンス As Integer
    ''' <summary>
    ''' When this is 1, 画像save sets it to 0 and redraws before it builds the table, and it does not
    ''' set it back.
    ''' </summary>
    Public 升目 As Integer
    Public M2赤 As Integer
    Public M2緑 As Integer
    Public M2青 As Integer
    ''' <summary>
    ''' Picture size minus form size, worked out again after each load; it is negative when the
    ''' picture is smaller than the form.
    ''' </summary>
    Public x_max, y_max As Single
    ''' <summary>
    ''' Reused by every 画像save call, which clears its columns and rows before adding them again.
    ''' </summary>
    Private dt As New DataTable
    Private dr As DataRow

    ''' <summary>
    ''' Rewrites 上書ファイル名 after a Yes/No prompt. Nothing is written when the name is empty or the
    ''' user answers No. For each row the last field is 文字 for types 50, 90 and above, and 100, or
    ''' for every row when 碁盤 = 1. Otherwise it is data(10, i) when positive, else フォント.
    ''' </summary>
    Public Sub 上書き保存()
        Dim append As Integer
        If ライセンス = 1 Then
            If 上書ファイル名 <> "" Then
                Dim iRtn As Integer = MsgBox(上書ファイル名 + "で上書き保存しますか？", MsgBoxStyle.YesNo Or MsgBoxStyle.Question Or MsgBoxStyle.Critical, "確認")
                If iRtn = vbYes Then       'Yesボタンがクリック
                    Try
                        ' Output mode empties the file first. File number 1 is also used by 連続保存,
                        ' and Finally closes it even after an error.
                        FileOpen(1, 上書ファイル名, OpenMode.Output)
                        ' For example, 回転角 30 with サイクル 4 gives the header "30,4", and with サイクル 0
                        ' it gives "30".
                        If サイクル > 0 Then
                            PrintLine(1, 回転角 & "," & サイクル)
                        Else
                            PrintLine(1, 回転角)
                        End If
                        ' i is not local to this method, so it must be reset to 1 before each walk
                        ' over the rows.
                        i = 1
                        While data(5, i) <> 0
                            ' The flag append makes the two instrument-code lines (types 101 and 102)
                            ' go out only once, just before the first type 100 row. That row's
                            ' column 9 is then taken from Label5.
                            If 楽器コード1 <> "" And data(5, i) = 100 And append = 0 Then
                                PrintLine(1, "1,0,0,0,0,101,0,0,0,0," + 楽器コード1)
                                PrintLine(1, "2,0,0,0,0,102,0,0,0,0," + 楽器コード2)
                                data(9, i) = Label5.Text
                                append = 1
                            End If
                            ' Stored instrument rows are left out when the two lines above come from
                            ' 楽器コード1/2, so they are not written twice.
                            If 楽器コード1 <> "" And (data(5, i) = 101 Or data(5, i) = 102) Then GoTo endyy
                            ' Text-bearing row types keep their 文字 string as the last field, and
                            ' 碁盤 = 1 sends every row down this path.
                            If 碁盤 = 1 Or data(5, i) = 50 Or data(5, i) >= 90 Or data(5, i) = 100 Then
                                PrintLine(1, i & "," & data(1, i) & "," & data(2, i) & "," & data(3, i) & "," & data(4, i) & "," & data(5, i) & "," & data(6, i) & "," & data(7, i) & "," & data(8, i) & "," & data(9, i) & "," & 文字(i))
                            Else
                                ' With 間隔 = 3 and データ追加 = 1, row 7 is dropped when its four
                                ' coordinates match row 4's, so an unchanged position in a series
                                ' step is not written again.
                                Dim 間隔 As Integer = Val(Label5.Text)
                                If 間隔 > 0 And i > 間隔 And データ追加 = 1 Then
                                    If data(1, i) = data(1, i - 間隔) And data(2, i) = data(2, i - 間隔) And data(3, i) = data(3, i - 間隔) And data(4, i) = data(4, i - 間隔) Then
                                    Else
                                        ' A positive data(10, i) takes the place of the font name
                                        ' as the final field.
                                        If data(10, i) > 0 Then
                                            PrintLine(1, i & "," & data(1, i) & "," & data(2, i) & "," & data(3, i) & "," & data(4, i) & "," & data(5, i) & "," & data(6, i) & "," & data(7, i) & "," & data(8, i) & "," & data(9, i) & "," & data(10, i))
                                        Else
                                            PrintLine(1, i & "," & data(1, i) & "," & data(2, i) & "," & data(3, i) & "," & data(4, i) & "," & data(5, i) & "," & data(6, i) & "," & data(7, i) & "," & data(8, i) & "," & data(9, i) & "," & フォント(i))
                                        End If
                                    End If
                                Else '追加×
                                    If data(10, i) > 0 Then
                                        PrintLine(1, i & "," & data(1, i) & "," & data(2, i) & "," & data(3, i) & "," & data(4, i) & "," & data(5, i) & "," & data(6, i) & "," & data(7, i) & "," & data(8, i) & "," & data(9, i) & "," & data(10, i))
                                    Else
                                        PrintLine(1, i & "," & data(1, i) & "," & data(2, i) & "," & data(3, i) & "," & data(4, i) & "," & data(5, i) & "," & data(6, i) & "," & data(7, i) & "," & data(8, i) & "," & data(9, i) & "," & フォント(i))
                                    End If
                                End If
                            End If
' Skipped instrument rows jump here, so i still advances and the loop cannot stall.
endyy:
                            i = i + 1
                        End While
                    Catch ex As Exception
                        ' Only a message is shown, and the file keeps whatever lines were written
                        ' before the error.
                        MessageBox.Show("書き込みエラーが発生しました。", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Finally
                        FileClose(1)
                    End Try
                End If
            End If
        Else
            MsgBox("ライセンス登録をお願いします。", MsgBoxStyle.Exclamation, "未登録")
        End If
    End Sub
    ''' <summary>
    ''' Writes the same format to stCurrentDir\mei.txt with no prompt, no license check, no
    ''' instrument lines and no interval filtering.
    ''' </summary>
    Public Sub 連続保存(ByVal mei As Object)
        ファイル名 = stCurrentDir + "\" & mei & ".txt"
        If ファイル名 <> "" Then
            Try
                FileOpen(1, ファイル名, OpenMode.Output)
                If サイクル > 0 Then
                    PrintLine(1, 回転角 & "," & サイクル)
                Else
                    PrintLine(1, 回転角)
                End If
                i = 1
                While data(5, i) <> 0
                    ' Same text-type rule as 上書き保存 but without the 碁盤 override.
                    If data(5, i) = 50 Or data(5, i) >= 90 Or data(5, i) = 100 Then
                        PrintLine(1, i & "," & data(1, i) & "," & data(2, i) & "," & data(3, i) & "," & data(4, i) & "," & data(5, i) & "," & data(6, i) & "," & data(7, i) & "," & data(8, i) & "," & data(9, i) & "," & 文字(i))
                    Else
                        If data(10, i) > 0 Then
                            PrintLine(1, i & "," & data(1, i) & "," & data(2, i) & "," & data(3, i) & "," & data(4, i) & "," & data(5, i) & "," & data(6, i) & "," & data(7, i) & "," & data(8, i) & "," & data(9, i) & "," & data(10, i))
                        Else
                            PrintLine(1, i & "," & data(1, i) & "," & data(2, i) & "," & data(3, i) & "," & data(4, i) & "," & data(5, i) & "," & data(6, i) & "," & data(7, i) & "," & data(8, i) & "," & data(9, i) & "," & フォント(i))
                        End If
                    End If
                    i = i + 1
                End While
            Catch ex As Exception
                MessageBox.Show("書き込みエラーが発生しました。", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                FileClose(1)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' A nonzero Label5 offers to load numbered JPEGs from that number up to 100; otherwise, or on
    ''' No, it opens the file dialog.
    ''' </summary>
    Private Sub LoadToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LoadToolStripMenuItem1.Click
        If Val(Label5.Text) <> 0 Then
            呼出開始 = Val(Label5.Text)
            呼出終了 = 100
            If MessageBox.Show("ファイル名： " & 呼出開始 & ".jpg ～  最大100.jpg までのファイルを連続して呼出しますか？", "確認", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = DialogResult.Yes Then
                Dim z As Integer '画像(Ko)
                Dim ko As Integer '画像_ko
                ' With parentheses, z = 5 becomes " (5)", so the file read is stCurrentDir\
                ' (5).jpg.
                If MessageBox.Show("( )付きですか？", "確認", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = DialogResult.Yes Then
                    ko = 1
                Else
                    ko = 0
                End If
                For z = 呼出開始 To 呼出終了
                    Try
                        If ko = 1 Then
                            連続画像呼び出し(" " & "(" & z & ")")
                        Else
                            連続画像呼び出し(z)
                        End If
                    Catch ex As Exception
                        ' The first file that fails to load ends the whole series, and it also
                        ' skips the Label5 reset and the repaint below.
                        Exit Sub
                    End Try
                Next
            Else
                画像呼び出し()
            End If
        Else
            画像呼び出し()
        End If
        ' Once loading is done, the series number is cleared and the width goes back to 10.
        Label5.Text = 0
        NumericUpDown1.Value = 10
        paint描画()
    End Sub
    ''' <summary>
    ''' The dialog opens on the image filter (index 2). Cancelling leaves the current picture in
    ''' place but still recomputes the bounds and redraws.
    ''' </summary>
    Public Sub 画像呼び出し()
        OpenFileDialog1.InitialDirectory = stCurrentDir + 作業フォルダ
        OpenFileDialog1.Filter = "txtファイル(*.txt)|*.txt|画像ファイル(*.jpg *.gif *.bmp *.png)|*.jpg;*.gif;*.bmp;*.png|全てのファイル|*.*"
        OpenFileDialog1.FilterIndex = 2
        OpenFileDialog1.FileName = ""
        If OpenFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            画像ファイル名 = OpenFileDialog1.FileName
            ' Image.FromFile keeps the file open until the Image is disposed.
            Dim bmp As Image = Image.FromFile(OpenFileDialog1.FileName.Replace("\", "/"))
            ' The old picture is disposed before it is replaced, which releases its file.
            If PictureBox1.Image IsNot Nothing Then
                PictureBox1.Image.Dispose()
            End If
            PictureBox1.Image = bmp
        End If
        x_max = PictureBox1.Width - Me.Width
        y_max = PictureBox1.Height - Me.Height
        Me.Refresh()
        描画タイプ = 0
        描画()
        線情報()
    End Sub
    ''' <summary>
    ''' A missing file throws out of Image.FromFile, and the calling loop catches it and stops the
    ''' series.
    ''' </summary>
    Public Sub 連続画像呼び出し(ByVal mei As Object)
        画像ファイル名 = stCurrentDir + "\" & mei & ".jpg"
        Dim bmp As Image = Image.FromFile(画像ファイル名.Replace("\", "/"))
        If PictureBox1.Image IsNot Nothing Then
            PictureBox1.Image.Dispose()
        End If
        PictureBox1.Image = bmp
        x_max = PictureBox1.Width - Me.Width
        y_max = PictureBox1.Height - Me.Height
        Me.Refresh()
        描画タイプ = 0
        描画()
        線情報()
        ' Blocks the calling thread for 太さ × 10 ms, for example 50 ms when 太さ is 5, so each frame
        ' stays on screen before the next load.
        Thread.Sleep(太さ * 10)
    End Sub
    Private Sub SaveToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripMenuItem1.Click
        SaveFileDialog1.InitialDirectory = stCurrentDir + 作業フォルダ
        ' With a series number N, this proposes N.jpg, and after OK it sets Label5 to N + 1 so the
        ' next save moves on by one.
        If Val(Label5.Text) <> 0 Then
            保存開始 = Val(Label5.Text)
            If MessageBox.Show("ファイル名： " & 保存開始 & ".jpg で保存しますか？", "確認", MessageBoxButtons.OKCancel, MessageBoxIcon.Information) = DialogResult.OK Then
                SaveFileDialog1.FileName = 保存開始 & ".jpg"
                画像save()
                Label5.Text = 保存開始 + 1
            Else
                SaveFileDialog1.Filter = "txtファイル(*.txt)|*.txt|画像ファイル(*.jpg *.gif *.bmp *.png)|*.jpg;*.gif;*.bmp;*.png|全てのファイル|*.*"
                SaveFileDialog1.FilterIndex = 2
                ' A proposed name ending in txt gets its extension swapped, so "a.txt" becomes
                ' "a.jpg".
                If Strings.Right(SaveFileDialog1.FileName, 3) = "txt" Then
                    SaveFileDialog1.FileName = Mid(SaveFileDialog1.FileName, 1, Len(SaveFileDialog1.FileName) - 4) + ".jpg"
                End If
                画像save()
            End If
        Else
            画像save()
        End If
    End Sub
    ''' <summary>
    ''' Requires a loaded picture. It gathers the save settings and the line table, then shows Form2
    ''' modally with the picture.
    ''' </summary>
    Public Sub 画像save()
        Dim wi As New Form2
        If PictureBox1.Image IsNot Nothing Then
            If 升目 = 1 Then '止まった場所の記録１
                升目 = 0
                Me.Refresh()
                描画タイプ = 0
                描画()
            End If
            Dim frm As New Form2
            With frm.ListView1
                .View = View.Details
                .Columns.Add("No", 100, HorizontalAlignment.Left)
                .Columns.Add("X1", 100, HorizontalAlignment.Left)
                .Columns.Add("Y1", 100, HorizontalAlignment.Left)
                .Columns.Add("X2", 100, HorizontalAlignment.Left)
                .Columns.Add("Y2", 100, HorizontalAlignment.Left)
                .Columns.Add("REN", 100, HorizontalAlignment.Left)
                .Columns.Add("Size", 100, HorizontalAlignment.Left)
                .Columns.Add("赤", 100, HorizontalAlignment.Left)
                .Columns.Add("緑", 100, HorizontalAlignment.Left)
                .Columns.Add("青", 100, HorizontalAlignment.Left)
                ' The first item's text is Label5 + 3, and Str adds a leading space, so 2 gives "
                ' 5".
                .Items.Add(Str(Val(Label5.Text) + 3), 0)
                i = 1
                While data(5, i) <> 0
                    ' Item 0 is the header item, so item index i matches row i and .Items(i) below
                    ' refers to the item just added.
                    .Items.Add(Str(i), i)
                    Dim j As Integer
                    For j = 1 To 10
                        .Items(i).SubItems.Add(Str(data(j, i)))
                    Next
                    i = i + 1
                End While
            End With
            SaveFileDialog1.Filter = "txtファイル(*.txt)|*.txt|画像ファイル(*.jpg *.gif *.bmp *.png)|*.jpg;*.gif;*.bmp;*.png|全てのファイル|*.*"
            SaveFileDialog1.FilterIndex = 2
            If Strings.Right(SaveFileDialog1.FileName, 3) = "txt" Then
                SaveFileDialog1.FileName = Mid(SaveFileDialog1.FileName, 1, Len(SaveFileDialog1.FileName) - 4) + ".jpg"
            End If
            ' The labels are filled only on OK; after Cancel, Form2 is still shown, but without
            ' them.
            If SaveFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                wi.Label4.Text = 回転角
                ' Same Label5 + 3 value as the first list item.
                wi.Label3.Text = Val(Label5.Text) + 3
                wi.Label5.Text = M2赤
                wi.Label6.Text = M2緑
                wi.Label7.Text = M2青
                wi.Label8.Text = Str(ペイント描画)
                If 影 = 0 Then
                    wi.Label2.Text = "0"
                Else
                    wi.Label2.Text = Str(影)
                End If
                wi.Label1.Text = SaveFileDialog1.FileName
                If System.IO.File.Exists(SaveFileDialog1.FileName) Then
                End If
            End If
            With wi.DataGridView1
                .ReadOnly = True
                .RowHeadersVisible = False
                .AllowUserToAddRows = False
            End With
            ' Clearing first keeps repeated saves from stacking columns or rows in the shared
            ' table.
            dt.Columns.Clear()
            dt.Rows.Clear()
            dt.Columns.Add("No", GetType(String))
            dt.Columns.Add("X1", GetType(String))
            dt.Columns.Add("Y1", GetType(String))
            dt.Columns.Add("X2", GetType(String))
            dt.Columns.Add("Y2", GetType(String))
            dt.Columns.Add("REN", GetType(String))
            dt.Columns.Add("Size", GetType(String))
            dt.Columns.Add("赤", GetType(String))
            dt.Columns.Add("緑", GetType(String))
            dt.Columns.Add("青", GetType(String))
            dt.Columns.Add("文字", GetType(String))
            i = 1
            While data(5, i) <> 0
                dr = dt.NewRow()
                dr(0) = Str(i)
                Dim j As Integer
                ' After the loop j is 10, so the next line fills the 文字 column: type 50 rows take
                ' 文字 and all others take フォント.
                For j = 1 To 9 Step 1
                    dr(j) = data(j, i)
                Next
                If data(5, i) = 50 Then dr(j) = 文字(i) Else dr(j) = フォント(i)
                dt.Rows.Add(dr)        'データの行の纏まり
                i = i + 1
            End While
            ' Form2 gets the same Image references, not copies.
            wi.PictureBox1.Image = PictureBox1.Image
            wi.PictureBox2.Image = PictureBox2.Image
            wi.DataGridView1.DataSource = dt
            ' Modal, so Form2 is disposed only after the user closes it.
            wi.ShowDialog()
            wi.Dispose()
        Else
            MsgBox("イメージ画像がないので保存できません！！", MsgBoxStyle.Exclamation, "Error")
        End If
    End Sub

    Private Sub カラーパレットToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles カラーパレットToolStripMenuItem.Click
        ColorDialog1.Color = System.Drawing.Color.FromArgb(赤, 緑, 青)
        ' The dialog is preset to the current colour, so cancelling assigns the same values back.
        ColorDialog1.ShowDialog()
        赤 = ColorDialog1.Color.R
        緑 = ColorDialog1.Color.G
        青 = ColorDialog1.Color.B
        色変更()
        線情報()
    End Sub
    Private Sub スクリーン上の色取得ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles スクリーン上の色取得ToolStripMenuItem.Click
        色取得 = 1
    End Sub
End Class

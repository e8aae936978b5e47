' Runs the form's menu and key commands around the shared table `data`, where each row carries
' columns 0 to 10 and a zero in column 5 ends a run of rows. Rows from 1 hold the working drawing,
' rows from 10000 a background block, and rows from 20000 scratch space for swapping them; 文字 and
' フォント travel with each row. The instrument pickers read a value from the type-99 line of a chosen
' text file into 楽器名 and copy it to 楽器コード1 or 楽器コード2, and 楽器データ作成 writes such files from a CSV
' list. The redraw, rotate and mirror handlers set shared flags such as 背景, 描画タイプ, 開始 and ren
' before each Refresh or 描画 call, and the key-up handler resets colour, thickness and the counter
' suu between inputs.
Imports System.IO

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Written only by 楽器呼び出し; if its dialog is cancelled the value is left as it was, so 楽器呼出1 and
    ''' 楽器呼出2 copy whatever it last held.
    ''' </summary>
    Public 楽器名 As String
    ''' <summary>
    ''' Reset to 0 by the D, G, L and V key handlers.
    ''' </summary>
    Public 切替 As Integer
    Public 入力時色替え As Integer
    ''' <summary>
    ''' 太P and 太Q are the two thicknesses the key handlers copy into 太さ: D picks 太P without Shift
    ''' and 太Q with it, G, V and M use 太Q, F uses 太P, and L uses 太P only when 拡張設定 is 1.
    ''' </summary>
    Public 太Q As Integer
    Public 太P As Integer

    ''' <summary>
    ''' Scans the background block from row 10000 to 19999 for the first row whose column 5 is zero
    ''' and takes the row before it as the last used one, then zeroes columns 1 to 10 of the last
    ''' rows; column 0, 文字 and フォント are left alone.
    ''' </summary>
    Public Sub MIDI一つ戻す()
        Dim n, In2 As Integer
        Dim In1 As Integer
        Dim suu3 As Integer
        For In1 = 10000 To 19999
            If data(5, In1) = 0 Then
                suu3 = In1 - 1
                Exit For ' カウントアップ
            End If
        Next In1
        ' オカリナ is set by 楽器呼出1; it decides how many rows are removed. With rows 10000 to 10019
        ' used, suu3 is 10019, so this branch clears 10006 to 10019 (14 rows) and the other clears
        ' 10018 and 10019.
        If オカリナ = 1 Then
            For In2 = suu3 - 13 To suu3
                For n = 1 To 10
                    data(n, In2) = 0
                Next n
            Next In2
        Else
            For In2 = suu3 - 1 To suu3
                For n = 1 To 10
                    data(n, In2) = 0
                Next n
            Next In2
        End If
    End Sub

    ''' <summary>
    ''' In the MIDI folder the label shows the value minus 11, so 60 displays as 49; in any other
    ''' folder the raw value is shown.
    ''' </summary>
    Private Sub NumericUpDown2_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumericUpDown2.ValueChanged
        If 作業フォルダ = "\MIDI関係" Then
            Label5.Text = CStr(NumericUpDown2.Value - 11)
        Else
            Label5.Text = CStr(NumericUpDown2.Value)
        End If
    End Sub

    ''' <summary>
    ''' Toggles データ追加. Turning it on with 拡張設定 at 0 first recounts the used rows and shows that
    ''' count; the label colour then marks 拡張設定 (Gold for 0 or any other value, light sky blue for
    ''' 1, blue for 2, hot pink for 3). Turning it off whitens both and shows 0.
    ''' </summary>
    Private Sub 直前のデータを追加ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 直前のデータを追加ToolStripMenuItem.Click
        If データ追加 = 0 Then
            If 拡張設定 = 0 Then
                拡張設定 = 0
                使用数()
                Label5.Text = CStr(suu)
            End If
            データ追加 = 1
            直前のデータを追加ToolStripMenuItem.BackColor = System.Drawing.Color.Gold
            Label5.BackColor = System.Drawing.Color.Gold
            If 拡張設定 = 1 Then
                Label5.BackColor = System.Drawing.Color.LightSkyBlue
            End If
            If 拡張設定 = 2 Then
                Label5.BackColor = System.Drawing.Color.Blue
            End If
            If 拡張設定 = 3 Then
                Label5.BackColor = System.Drawing.Color.HotPink
            End If
        Else
            データ追加 = 0
            直前のデータを追加ToolStripMenuItem.BackColor = System.Drawing.Color.White
            Label5.BackColor = System.Drawing.Color.White
            Label5.Text = CStr(0)
        End If
    End Sub

    ''' <summary>
    ''' Unlike 背景クリア, this does not stop at the first empty row: every row from 1 to data_suu is
    ''' wiped, so the background and scratch blocks are emptied too.
    ''' </summary>
    Public Sub 全クリア()
        Dim i2, j2 As Integer
        For i2 = 1 To data_suu
            For j2 = 0 To 10
                data(j2, i2) = 0
            Next j2
            文字(i2) = ""
            フォント(i2) = ""
        Next i2
    End Sub


    ''' <summary>
    ''' Leaves suu at the number of used rows from row 1: with rows 1 to 3 filled and row 4 empty
    ''' the loop stops at 4 and suu becomes 3; an empty drawing gives 0.
    ''' </summary>
    Public Sub 使用数()
        suu = 1
        Do Until (data(5, suu) = 0)
            suu = suu + 1
        Loop
        suu = suu - 1
    End Sub

    ''' <summary>
    ''' Other handlers set 拡張設定 to 1 and colour the first menu item Gold; this resets the value and
    ''' both highlights together.
    ''' </summary>
    Public Sub 拡張設定クリア()
        拡張設定 = 0
        拡張設定ToolStripMenuItem.BackColor = System.Drawing.Color.White
        拡張２設定ToolStripMenuItem.BackColor = System.Drawing.Color.White
    End Sub

    ''' <summary>
    ''' End terminates the process at once, so form closing events do not run in the 射撃 folder or in
    ''' MIDI mode 8.
    ''' </summary>
    Private Sub ﾌｧｲﾙToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ﾌｧｲﾙToolStripMenuItem.Click
        連続線入力 = 0
        If 作業フォルダ = "\射撃" Or MIDI拡張設定 = 8 Then
            System.Windows.Forms.MessageBox.Show("このツールはこれで終了します。", "ガイド")
            End
        End If
    End Sub

    ''' <summary>
    ''' Empties the block that 背景にコピー fills, including column 0.
    ''' </summary>
    Public Sub 背景クリア()
        Dim i2, j2 As Integer
        ' Clears from row 10000 until the first row whose type is zero.
        For i2 = 10000 To data_suu
            If data(5, i2) = 0 Then Exit For
            For j2 = 0 To 10
                data(j2, i2) = 0
            Next j2
            文字(i2) = ""
            フォント(i2) = ""
        Next i2
    End Sub

    ''' <summary>
    ''' Copies rows 1 onward, up to the first zero-type row, into the background with an offset of
    ''' 9999, so row 1 goes to 10000 and row 5 to 10004; background rows beyond the copied length
    ''' are not touched.
    ''' </summary>
    Public Sub 背景にコピー()
        Dim i2, j2 As Integer
        For i2 = 1 To 9999
            If data(5, i2) = 0 Then Exit For
            For j2 = 0 To 10
                data(j2, i2 + 10000 - 1) = data(j2, i2)
            Next j2
            文字(i2 + 10000 - 1) = 文字(i2)
            フォント(i2 + 10000 - 1) = フォント(i2)
        Next i2
    End Sub

    ''' <summary>
    ''' MIDI modes above 7 use this key for a fixed thickness of 12, kept in step with
    ''' NumericUpDown1 before 線情報 runs; other modes call 同位置点 instead.
    ''' </summary>
    Private Sub F3補助ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F3補助ToolStripMenuItem.Click
        If MIDI拡張設定 > 7 Then
            太さ = 12
            NumericUpDown1.Value = 12
            線情報()
        Else
            同位置点()
        End If
    End Sub

    ''' <summary>
    ''' Same as the F3 helper with thickness 192, but with no action outside modes above 7.
    ''' </summary>
    Private Sub F10補助ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles F10補助ToolStripMenuItem.Click
        If MIDI拡張設定 > 7 Then
            太さ = 192
            NumericUpDown1.Value = 192
            線情報()
        End If
    End Sub

    ''' <summary>
    ''' Shows a guidance message that depends on 単音設定, MIDI拡張設定 and 拡張設定, clears the picture and 背景,
    ''' then lets the user pick an instrument file and stores 楽器名 in 楽器コード1.
    ''' </summary>
    Public Sub 楽器呼出1()
        作業フォルダ = "\MIDI関係\楽器"
        If 単音設定 = 1 Then
            If MIDI拡張設定 = 8 Then
                System.Windows.Forms.MessageBox.Show("メロディー 用 の 楽 器 を選んで下さい。", "ガイド")
            Else
                System.Windows.Forms.MessageBox.Show("メロディー 用 の 楽 器 を選んでから MIDIデータ を呼び出して下さい。", "ガイド")
            End If
        Else
            ' In the non-single-tone branch only 拡張設定 values 1 and 2 produce a message; any other
            ' value shows none.
            If 拡張設定 = 1 Then System.Windows.Forms.MessageBox.Show("メロディー と ハーモニー 用 の 楽 器 を選んでから MIDIデータ を呼び出して下さい。", "ガイド")
            If 拡張設定 = 2 Then System.Windows.Forms.MessageBox.Show("メロディー 用 の 楽 器 を選んでから MIDIデータ を呼び出して下さい。", "ガイド")
        End If
        PictureBox1.Image = Nothing
        背景 = 0
        楽器呼び出し()
        楽器コード1 = 楽器名
        ' An exact string match; any other code, including one with different letter case, clears
        ' オカリナ.
        If 楽器コード1 = "&H4FC0" Then
            オカリナ = 1
        Else
            オカリナ = 0
        End If
    End Sub

    ''' <summary>
    ''' Second picker: same folder and reset as 楽器呼出1 but with no guidance message and no オカリナ
    ''' check, storing into 楽器コード2.
    ''' </summary>
    Public Sub 楽器呼出2()
        作業フォルダ = "\MIDI関係\楽器"
        PictureBox1.Image = Nothing
        背景 = 0
        楽器呼び出し()
        楽器コード2 = 楽器名
    End Sub

    ''' <summary>
    ''' 作業フォルダ の楽器ファイルを選ばせ、その種類 99 の行の文字 (例 "&amp;H4FC0") を 楽器名 にする。
    ''' 描画データには触れない。取り消すと 楽器名 はそのまま。
    ''' </summary>
    Public Sub 楽器呼び出し()
        Dim s As String
        OpenFileDialog1.InitialDirectory = stCurrentDir & 作業フォルダ
        OpenFileDialog1.Filter = "楽器 Files (*.txt)|*.txt|All Files (*.*)|*.*"
        OpenFileDialog1.FilterIndex = 1
        OpenFileDialog1.FileName = ""

        ' Cancelling leaves 楽器名 unchanged.
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim r As New StreamReader(OpenFileDialog1.FileName, System.Text.Encoding.GetEncoding("shift-jis"))
            s = r.ReadLine()
            Do While Not IsNothing(s)
                ' With the layout 楽器データ作成 writes, the first line "0" is skipped and the second
                ' line "1,0,0,0,0,99,0,0,0,0,..." has Val 1 and field 5 equal to 99, so its field
                ' 10 becomes 楽器名; if several type-99 lines exist, the last one wins.
                Dim parts As String() = s.Split(","c)
                ' 1行目 (回転角 "0") は飛ばす
                If Val(s) <> 0 AndAlso Val(parts(5)) = 99 Then
                    楽器名 = parts(10)
                End If
                s = r.ReadLine()
            Loop
            r.Close()
        End If
    End Sub

    ''' <summary>
    ''' Reads 楽器コード一覧.csv in Shift-JIS into data2, one slot per line, then writes one two-line
    ''' instrument file per entry into the 楽器作成 folder.
    ''' </summary>
    Public Sub 楽器データ作成()
        Dim sr As StreamReader
        Dim buf As String
        Dim data2(130, 3) As String
        Dim buf2() As String
        作業フォルダ = "\楽器作成"
        ファイル名 = stCurrentDir & 作業フォルダ & "\楽器コード一覧.csv"
        sr = New StreamReader(ファイル名, System.Text.Encoding.GetEncoding("shift-jis"))
        Try
            buf = sr.ReadLine()
            ' i is the class-level counter and counts every line read, skipped or not, so slot i
            ' of data2 matches line i of the CSV and skipped lines leave their slot empty.
            i = 1
            Do While Not IsNothing(buf)
                ' Lines that do not start with a non-zero number, such as a header, are skipped.
                If Val(buf) = 0 Then GoTo jump1
                buf2 = buf.Split(","c) '半角カンマ区切りの場合


                If buf2(0) = "" Then GoTo jump1

                ' Field 2 becomes the file name and field 1 is placed inside the code written
                ' below; field 0 only marks the slot as filled.
                data2(i, 1) = buf2(0)
                data2(i, 2) = buf2(1)
                data2(i, 3) = buf2(2)

jump1:
                i = i + 1
                buf = sr.ReadLine()
            Loop
        Finally
            sr.Close()
        End Try

        ' Writing starts at slot 2 and stops at the first empty slot, so slot 1 is never written
        ' and a skipped line in the middle ends the run there. For a line "5,1A,Sample" the file
        ' Sample.txt gets "0" and "1,0,0,0,0,99,0,0,0,0,&H1AC0".
        i = 2
        Do Until data2(i, 1) = ""
            SaveFileDialog1.InitialDirectory = stCurrentDir & 作業フォルダ
            ファイル名 = stCurrentDir & 作業フォルダ & "\" & data2(i, 3) & ".txt"

            ' OpenMode.Output replaces an existing file of the same name.
            FileOpen(1, ファイル名, OpenMode.Output)
            PrintLine(1, "0")
            PrintLine(1, "1,0,0,0,0,99,0,0,0,0,&H" & data2(i, 2) & "C0")
            FileClose(1)
            i = i + 1
        Loop
    End Sub


    ''' <summary>
    ''' Unless already in mode 8, switches to MIDI mode 10, then runs both pickers in turn, so the
    ''' user sees two file dialogs. Mode 8 continues to 鍵盤; mode 10 sets the folder back to
    ''' "\MIDI関係", which also makes the NumericUpDown2 label show its value minus 11.
    ''' </summary>
    Private Sub 楽器呼出ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 楽器呼出ToolStripMenuItem.Click
        If MIDI拡張設定 <> 8 Then MIDI拡張設定 = 10
        単音設定 = 0
        楽器呼出1()
        楽器呼出2()
        描画タイプ = 2
        線情報()
        If MIDI拡張設定 = 8 Then
            鍵盤()
        ElseIf MIDI拡張設定 = 10 Then
            作業フォルダ = "\MIDI関係"
        End If
    End Sub

    ''' <summary>
    ''' The four rotation handlers share one sequence: ZtoY or ZtoX, reset サイクル1 and センタリング both
    ''' before and after グラフィクス回転1 or 2, with 開始 set to 1 for the rotation, then paint描画 redraws and
    ''' recounts suu. This one pairs ZtoY with グラフィクス回転2.
    ''' </summary>
    Private Sub 反時計方向ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 反時計方向ToolStripMenuItem1.Click
        ZtoY()
        サイクル1 = 0
        センタリング()

        開始 = 1
        グラフィクス回転2()
        ZtoY()
        サイクル1 = 0
        センタリング()
        paint描画()
    End Sub

    ''' <summary>
    ''' ZtoY with グラフィクス回転1.
    ''' </summary>
    Private Sub 時計方向ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 時計方向ToolStripMenuItem1.Click
        ZtoY()
        サイクル1 = 0
        センタリング()

        開始 = 1
        グラフィクス回転1()
        ZtoY()
        サイクル1 = 0
        センタリング()
        paint描画()
    End Sub

    ''' <summary>
    ''' ZtoX with グラフィクス回転2.
    ''' </summary>
    Private Sub Ｘ軸反時計ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Ｘ軸反時計ToolStripMenuItem.Click
        ZtoX()
        サイクル1 = 0
        センタリング()

        開始 = 1
        グラフィクス回転2()
        ZtoX()
        サイクル1 = 0
        センタリング()
        paint描画()
    End Sub

    ''' <summary>
    ''' ZtoX with グラフィクス回転1.
    ''' </summary>
    Private Sub Ｘ軸時計ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Ｘ軸時計ToolStripMenuItem.Click
        ZtoX()
        サイクル1 = 0
        センタリング()

        開始 = 1
        グラフィクス回転1()
        ZtoX()
        サイクル1 = 0
        センタリング()
        paint描画()
    End Sub

    Private Sub 入力時交互に色をToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 入力時交互に色をToolStripMenuItem.Click
        入力時色替え = 1
        作業フォルダ = "\３Ｄ図形"
    End Sub

    Private Sub 背景描画ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 背景描画ToolStripMenuItem.Click
        背景描画()
    End Sub

    ''' <summary>
    ''' Sets 背景 to 1 and 描画タイプ to 2, refreshes, then calls 描画 with 開始 at 10000 and again at 1,
    ''' leaving 開始 at 1.
    ''' </summary>
    Public Sub 背景描画()
        背景 = 1
        描画タイプ = 2
        Me.Refresh()
        開始 = 10000
        描画()
        開始 = 1
        描画()
    End Sub

    ''' <summary>
    ''' Cancelling the first question leaves everything unchanged; cancelling the file dialog still
    ''' sets 拡張設定 to 1 and highlights the menu item.
    ''' </summary>
    Private Sub ファイルからToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ファイルからToolStripMenuItem.Click

        Dim r As DialogResult
        r = MessageBox.Show( _
            "Ｘ，Ｙ座標と同じサイクルのＺ座標を結合しますか？", _
            "確認", _
            MessageBoxButtons.OKCancel, _
            MessageBoxIcon.Information _
        )
        'キャンセルされたとき
        If r <> DialogResult.OK Then
            Exit Sub
        End If

        OpenFileDialog1.Filter = "描画 Files (*.txt *.mem *.csv)|*.txt;*.mem;*.csv|All Files (*.*)|*.*"
        OpenFileDialog1.FilterIndex = 1
        OpenFileDialog1.FileName = ""


        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then

            ファイル名 = OpenFileDialog1.FileName
            Dim sr As New _
            System.IO.StreamReader(OpenFileDialog1.FileName, _
             System.Text.Encoding.GetEncoding("shift-jis"))

            Try
                Dim buf As String
                Dim words As String()
                buf = sr.ReadLine()
                words = buf.Split(","c)
                '角度の情報の有無確認

                If words(0) <> "" Then
                    回転角 = words(0)
                End If

                ' kisu is the comma count plus one, so it is 2 only when the first line has
                ' exactly two fields: "30,2" sets サイクル to 2, while "30" or "30,2,5" leave サイクル as
                ' it was.
                Dim kisu As Integer = 1
                Dim pos As Integer
                For pos = 1 To Len(buf)
                    If Mid(buf, pos, 1) = "," Then
                        kisu = kisu + 1
                    End If
                Next pos
                If kisu = 2 Then
                    サイクル = CType(Val(words(1)), Integer)
                End If

                線情報()
                buf = sr.ReadLine()

                ' The second file line goes to row 1, the third to row 2, and so on; field 3 of
                ' each line becomes column 10. Lines with an empty first field store nothing but
                ' still advance i, keeping rows aligned with file lines.
                i = 1
                Do While Not IsNothing(buf)
                    words = buf.Split(","c)
                    If words(0) <> "" Then
                        data(10, i) = CType(Val(words(3)), Single)
                    End If
                    buf = sr.ReadLine()
                    i = i + 1
                Loop
            Finally
                sr.Close()
            End Try
            MsgBox("カーソルキーで回転させて下さい。", MsgBoxStyle.Exclamation, "ガイド")
            ZtoY()
            Me.Refresh()
            ZtoY()
            サイクル1 = 0
            Me.Refresh()
            paint描画()
        End If '指定ボタンがクリックされたとき
        拡張設定 = 1
        拡張設定ToolStripMenuItem.BackColor = System.Drawing.Color.Gold

    End Sub

    ''' <summary>
    ''' Pairs each main row with the background row at the same offset (row 1 with 10000, row 2 with
    ''' 10001) and copies the background's column 3 into the main row's column 10, for as many rows
    ''' as the main drawing has.
    ''' </summary>
    Private Sub 背景からToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 背景からToolStripMenuItem.Click
        i = 1
        j = 10000
        Do While data(5, i) <> 0
            data(10, i) = data(3, j)
            i = i + 1
            j = j + 1
        Loop
        MsgBox("カーソルキーで回転させて下さい。", MsgBoxStyle.Exclamation, "ガイド")
        拡張設定 = 1
        拡張設定ToolStripMenuItem.BackColor = System.Drawing.Color.Gold
    End Sub

    ''' <summary>
    ''' Swaps the drawing and the background in three moves through the scratch block at 20000. Each
    ''' move copies columns 1 to 10 plus 文字 and フォント and zeroes the source, so each block keeps its
    ''' own length: a 3-row drawing and a 5-row background end up as a 5-row drawing and a 3-row
    ''' background. Column 0 is not carried.
    ''' </summary>
    Private Sub 背景と入替ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 背景と入替ToolStripMenuItem.Click

        ' Scratch rows left from earlier use are cleared first; otherwise the final move, which
        ' runs until column 5 is zero, would carry them into the drawing.
        i = 20000
        Do While data(5, i) <> 0
            data(1, i) = 0
            data(2, i) = 0
            data(3, i) = 0
            data(4, i) = 0
            data(5, i) = 0
            data(6, i) = 0
            data(7, i) = 0
            data(8, i) = 0
            data(9, i) = 0
            data(10, i) = 0
            i = i + 1
        Loop

        i = 10000
        j = 20000
        Do While data(5, i) <> 0
            data(1, j) = data(1, i)
            data(2, j) = data(2, i)
            data(3, j) = data(3, i)
            data(4, j) = data(4, i)
            data(5, j) = data(5, i)
            data(6, j) = data(6, i)
            data(7, j) = data(7, i)
            data(8, j) = data(8, i)
            data(9, j) = data(9, i)
            data(10, j) = data(10, i)
            文字(j) = 文字(i)
            フォント(j) = フォント(i)

            data(1, i) = 0
            data(2, i) = 0
            data(3, i) = 0
            data(4, i) = 0
            data(5, i) = 0
            data(6, i) = 0
            data(7, i) = 0
            data(8, i) = 0
            data(9, i) = 0
            data(10, i) = 0
            文字(i) = ""
            フォント(i) = ""

            i = i + 1
            j = j + 1
        Loop

        i = 1
        j = 10000
        Do While data(5, i) <> 0
            data(1, j) = data(1, i)
            data(2, j) = data(2, i)
            data(3, j) = data(3, i)
            data(4, j) = data(4, i)
            data(5, j) = data(5, i)
            data(6, j) = data(6, i)
            data(7, j) = data(7, i)
            data(8, j) = data(8, i)
            data(9, j) = data(9, i)
            data(10, j) = data(10, i)
            文字(j) = 文字(i)
            フォント(j) = フォント(i)
            data(1, i) = 0
            data(2, i) = 0
            data(3, i) = 0
            data(4, i) = 0
            data(5, i) = 0
            data(6, i) = 0
            data(7, i) = 0
            data(8, i) = 0
            data(9, i) = 0
            data(10, i) = 0
            文字(i) = ""
            フォント(i) = ""
            i = i + 1
            j = j + 1
        Loop

        i = 20000
        j = 1
        Do While data(5, i) <> 0
            data(1, j) = data(1, i)
            data(2, j) = data(2, i)
            data(3, j) = data(3, i)
            data(4, j) = data(4, i)
            data(5, j) = data(5, i)
            data(6, j) = data(6, i)
            data(7, j) = data(7, i)
            data(8, j) = data(8, i)
            data(9, j) = data(9, i)
            data(10, j) = data(10, i)
            文字(j) = 文字(i)
            フォント(j) = フォント(i)

            data(1, i) = 0
            data(2, i) = 0
            data(3, i) = 0
            data(4, i) = 0
            data(5, i) = 0
            data(6, i) = 0
            data(7, i) = 0
            data(8, i) = 0
            data(9, i) = 0
            data(10, i) = 0
            文字(i) = ""
            フォント(i) = ""
            i = i + 1
            j = j + 1
        Loop
        ' Ends with the same redraw as 背景描画, after switching to the cross cursor.
        ren = 1
        Me.PictureBox1.Cursor = System.Windows.Forms.Cursors.Cross

        背景 = 1
        描画タイプ = 2
        Me.Refresh()
        開始 = 10000
        描画()
        開始 = 1
        描画()

    End Sub

    ''' <summary>
    ''' Copies the drawing into the background, mirrors the copy about the picture's horizontal
    ''' centre, writes the mirrored column 3 into column 10 of the matching main rows, then calls
    ''' 右コピー.
    ''' </summary>
    Private Sub 顔面一括作成ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 顔面一括作成ToolStripMenuItem.Click
        Dim i1 As Integer
        Dim i2, j2 As Integer
        i2 = 1
        j2 = 10000
        Do While data(5, i2) <> 0
            data(1, j2) = data(1, i2)
            data(2, j2) = data(2, i2)
            data(3, j2) = data(3, i2)
            data(4, j2) = data(4, i2)
            data(5, j2) = data(5, i2)
            data(6, j2) = data(6, i2)
            data(7, j2) = data(7, i2)
            data(8, j2) = data(8, i2)
            data(9, j2) = data(9, i2)
            data(10, j2) = data(10, i2)
            文字(j2) = 文字(i2)
            フォント(j2) = フォント(i2)
            i2 = i2 + 1
            j2 = j2 + 1
        Loop

        ' Width / 2 is a Double and CType rounds it to the nearest even integer, so a width of 600
        ' gives 300 and 601 gives 300 (300.5 rounds to even). A column 1 value of 120 then becomes
        ' 300 + 300 - 120 = 480.
        i1 = CType(PictureBox1.Width / 2, Integer)
        i2 = 10000
        Do While data(5, i2) <> 0
            ' Column 1 is mirrored only when non-zero and the row type is not 2; column 3 is
            ' mirrored only when non-zero.
            If data(1, i2) <> 0 And data(5, i2) <> 2 Then
                data(1, i2) = i1 + i1 - data(1, i2)
            End If

            ' The angle in column 2 becomes 360 minus itself when the previous row has type 50;
            ' for the first background row that previous row is 9999.
            If data(5, i2 - 1) = 50 Then
                data(2, i2) = 360 - data(2, i2)
            End If

            If data(3, i2) <> 0 Then
                data(3, i2) = i1 + i1 - data(3, i2)
            End If
            i2 = i2 + 1
        Loop
        i2 = 1
        j2 = 10000
        Do While data(5, i2) <> 0
            data(10, i2) = data(3, j2)
            i2 = i2 + 1
            j2 = j2 + 1
        Loop
        右コピー()
        拡張設定 = 1
        拡張設定ToolStripMenuItem.BackColor = System.Drawing.Color.Gold
        作業フォルダ = "\３Ｄ図形"
    End Sub

    ''' <summary>
    ''' Same as 顔面一括作成 without mirroring, so column 10 of each main row ends up with its own column
    ''' 3 value, by way of the background copy.
    ''' </summary>
    Private Sub 凹面一括処理ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 凹面一括処理ToolStripMenuItem.Click
        Dim i2, j2 As Integer
        i2 = 1
        j2 = 10000
        Do While data(5, i2) <> 0
            data(1, j2) = data(1, i2)
            data(2, j2) = data(2, i2)
            data(3, j2) = data(3, i2)
            data(4, j2) = data(4, i2)
            data(5, j2) = data(5, i2)
            data(6, j2) = data(6, i2)
            data(7, j2) = data(7, i2)
            data(8, j2) = data(8, i2)
            data(9, j2) = data(9, i2)
            data(10, j2) = data(10, i2)
            文字(j2) = 文字(i2)
            フォント(j2) = フォント(i2)
            i2 = i2 + 1
            j2 = j2 + 1
        Loop
        i2 = 1
        j2 = 10000
        Do While data(5, i2) <> 0
            data(10, i2) = data(3, j2)
            i2 = i2 + 1
            j2 = j2 + 1
        Loop
        右コピー()
        拡張設定 = 1
        拡張設定ToolStripMenuItem.BackColor = System.Drawing.Color.Gold
        作業フォルダ = "\３Ｄ図形"
    End Sub

    ''' <summary>
    ''' Refresh paints synchronously, so the paint code sees 背景 = 2 and 描画タイプ = 2 during the
    ''' repaint; 背景 goes back to 0 afterwards and suu is recounted. DoEvents first lets pending
    ''' messages run.
    ''' </summary>
    Public Sub paint描画()
        Application.DoEvents()
        背景 = 2
        描画タイプ = 2
        Me.Refresh()
        背景 = 0
        使用数()
    End Sub

    ''' <summary>
    ''' Same redraw as paint描画 without DoEvents or the recount of suu.
    ''' </summary>
    Public Sub paint描画2()
        背景 = 2
        描画タイプ = 2
        Me.Refresh()
        背景 = 0
    End Sub

    ''' <summary>
    ''' Repaints nothing; the net effect is 背景 = 0 and 描画タイプ = 2.
    ''' </summary>
    Public Sub paint描画3()
        背景 = 2
        描画タイプ = 2
        背景 = 0
    End Sub

    ''' <summary>
    ''' Redraws the background on top only when it has rows and 拡張設定 is 1; the Space key handler
    ''' uses the opposite test.
    ''' </summary>
    Private Sub Ren1ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Ren1ToolStripMenuItem.Click
        ren = 1
        Me.PictureBox1.Cursor = System.Windows.Forms.Cursors.Cross
        paint描画()

        If data(5, 10000) <> 0 And 拡張設定 = 1 Then
            背景描画()

        End If

    End Sub

    ''' <summary>
    ''' Most letter keys act only in MIDI mode 0 with TextBox1 hidden. D, G, L, F, V, J and M each
    ''' lower suu by one (5 becomes 4) and set ren to 1 with a cross cursor; some also restore the
    ''' colour from M1 and a thickness.
    ''' </summary>
    Private Sub Form1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        Dim shift As Boolean = e.Shift

        ' This early exit means that in mode 0 with the text box hidden the later Space block
        ' never runs, so the background redraw there only happens in other modes or while the text
        ' box is shown.
        If e.KeyCode = Keys.Space And MIDI拡張設定 = 0 And TextBox1.Visible = False Then
            ren = 1
            Me.PictureBox1.Cursor = System.Windows.Forms.Cursors.Cross
            Exit Sub
        End If

        ' D restores the M1 colour whatever 拡張設定 is; Shift chooses 太Q over 太P.
        If e.KeyCode = Keys.D And MIDI拡張設定 = 0 And TextBox1.Visible = False Then
            赤 = M1赤
            緑 = M1緑
            青 = M1青
            切替 = 0
            If shift = False Then
                太さ = 太P
            Else
                太さ = 太Q
            End If
            suu = suu - 1
            ren = 1
            Me.PictureBox1.Cursor = System.Windows.Forms.Cursors.Cross
        End If
        If e.KeyCode = Keys.G And MIDI拡張設定 = 0 And TextBox1.Visible = False Then
            If 拡張設定 <> 0 Then
                赤 = M1赤
                緑 = M1緑
                青 = M1青
            End If
            切替 = 0
            太さ = 太Q
            suu = suu - 1
            ren = 1
            Me.PictureBox1.Cursor = System.Windows.Forms.Cursors.Cross
        End If
        If e.KeyCode = Keys.K And MIDI拡張設定 = 0 And TextBox1.Visible = False Then

        End If

        If e.KeyCode = Keys.N And MIDI拡張設定 = 0 And TextBox1.Visible = False Then

        End If
        ' L picks 太P only when 拡張設定 is 1, and restores the M1 colour when it is non-zero.
        If e.KeyCode = Keys.L And MIDI拡張設定 = 0 And TextBox1.Visible = False Then
            切替 = 0
            If 拡張設定 = 1 Then
                太さ = 太P
            Else
                太さ = 太Q
            End If

            If 拡張設定 <> 0 Then
                赤 = M1赤
                緑 = M1緑
                青 = M1青
            End If

            suu = suu - 1
            ren = 1
            Me.PictureBox1.Cursor = System.Windows.Forms.Cursors.Cross
        End If

        If e.KeyCode = Keys.F And MIDI拡張設定 = 0 And TextBox1.Visible = False Then
            If 拡張設定 <> 0 Then
                赤 = M1赤
                緑 = M1緑
                青 = M1青
            End If
            太さ = 太P
            suu = suu - 1
            ren = 1
            Me.PictureBox1.Cursor = System.Windows.Forms.Cursors.Cross
        End If

        If e.KeyCode = Keys.V And MIDI拡張設定 = 0 And TextBox1.Visible = False Then
            切替 = 0
            If 拡張設定 <> 0 Then
                赤 = M1赤
                緑 = M1緑
                青 = M1青
            End If
            太さ = 太Q
            suu = suu - 1
            ren = 1
            Me.PictureBox1.Cursor = System.Windows.Forms.Cursors.Cross
        End If

        ' J changes neither thickness nor 切替.
        If e.KeyCode = Keys.J And MIDI拡張設定 = 0 And TextBox1.Visible = False Then
            If 拡張設定 <> 0 Then
                赤 = M1赤
                緑 = M1緑
                青 = M1青
            End If
            suu = suu - 1
            ren = 1
            Me.PictureBox1.Cursor = System.Windows.Forms.Cursors.Cross
        End If

        If e.KeyCode = Keys.M And MIDI拡張設定 = 0 And TextBox1.Visible = False Then
            If 拡張設定 <> 0 Then
                赤 = M1赤
                緑 = M1緑
                青 = M1青
            End If
            太さ = 太Q
            suu = suu - 1
            ren = 1
            Me.PictureBox1.Cursor = System.Windows.Forms.Cursors.Cross
        End If

        ' H restores the M1 colour when 拡張設定 is non-zero and changes nothing else.
        If e.KeyCode = Keys.H And MIDI拡張設定 = 0 And TextBox1.Visible = False Then

            If 拡張設定 <> 0 Then
                赤 = M1赤
                緑 = M1緑
                青 = M1青
            End If
        End If

        ' Runs in any mode; the background is redrawn only when it has rows and 拡張設定 is not 1.
        If e.KeyCode = Keys.Space Then
            ren = 1
            Me.PictureBox1.Cursor = System.Windows.Forms.Cursors.Cross
            If data(5, 10000) <> 0 AndAlso 拡張設定 <> 1 Then
                背景描画()
            End If
        End If
        ' Shows mou_x in Label5 even while the text box is visible.
        If e.KeyCode = Keys.Z And MIDI拡張設定 = 0 Then
            Label5.Text = CStr(mou_x)
        End If
    End Sub

    ''' <summary>
    ''' This and the five handlers after it, like the file menu, only clear 連続線入力 when their menu
    ''' item is clicked.
    ''' </summary>
    Private Sub カラーToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles カラーToolStripMenuItem.Click
        連続線入力 = 0
    End Sub

    Private Sub 描画ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 描画ToolStripMenuItem1.Click
        連続線入力 = 0
    End Sub

    Private Sub 線ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 線ToolStripMenuItem.Click
        連続線入力 = 0
    End Sub

    Private Sub 編集ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 編集ToolStripMenuItem.Click
        連続線入力 = 0
    End Sub

    Private Sub スティックピクチャーToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles スティックピクチャーToolStripMenuItem2.Click
        連続線入力 = 0
    End Sub

    Private Sub 補助ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 補助ToolStripMenuItem.Click
        連続線入力 = 0
    End Sub

    Private Sub 描画ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 描画ToolStripMenuItem.Click
        保存()
    End Sub

    ''' <summary>
    ''' Appends the drawing after the last used background row and clears the drawing's columns 1 to
    ''' 10, then redraws and sets up black for PictureBox6 and M2 and white for PictureBox5 and M1
    ''' at thickness 35. With background rows 10000 to 10011 used and a 4-row drawing, the drawing
    ''' lands at 10012 to 10015.
    ''' </summary>
    Private Sub 碁盤呼出ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 碁盤呼出ToolStripMenuItem.Click
        Dim i As Integer
        Dim j As Integer = 1
        For i = 10000 To data_suu
            If data(5, i) = 0 Then Exit For
        Next i
        ' 文字 and フォント are copied, but the main rows keep their own values.
        Do While data(5, j) <> 0
            data(1, i) = data(1, j)
            data(2, i) = data(2, j)
            data(3, i) = data(3, j)
            data(4, i) = data(4, j)
            data(5, i) = data(5, j)
            data(6, i) = data(6, j)
            data(7, i) = data(7, j)
            data(8, i) = data(8, j)
            data(9, i) = data(9, j)
            data(10, i) = data(10, j)
            文字(i) = 文字(j)
            フォント(i) = フォント(j)
            data(1, j) = 0
            data(2, j) = 0
            data(3, j) = 0
            data(4, j) = 0
            data(5, j) = 0
            data(6, j) = 0
            data(7, j) = 0
            data(8, j) = 0
            data(9, j) = 0
            data(10, j) = 0
            j = j + 1
            i = i + 1
        Loop

        ' The first redraw runs with 背景 = 1 before 描画データ初期化, and the second after the colours and
        ' thickness are set.
        ren = 1
        Me.PictureBox1.Cursor = System.Windows.Forms.Cursors.Cross

        背景 = 1
        描画タイプ = 2
        Me.Refresh()
        描画()
        描画データ初期化()
        碁盤 = 1
        赤 = 0
        緑 = 0
        青 = 0
        PictureBox6.BackColor = System.Drawing.Color.FromArgb(赤, 緑, 青)
        M2赤 = 赤
        M2緑 = 緑
        M2青 = 青
        赤 = 255
        緑 = 255
        青 = 255
        PictureBox5.BackColor = System.Drawing.Color.FromArgb(赤, 緑, 青)
        M1赤 = 赤
        M1緑 = 緑
        M1青 = 青
        太さ = 35

        ' Keeps NumericUpDown1 in step with 太さ before PictureBox7 is refreshed.
        NumericUpDown1.Value = 太さ
        PictureBox7.Refresh()
        描画タイプ = 2
        Me.Refresh()
        描画()

        赤 = 0
        緑 = 0
        青 = 0
    End Sub

End Class

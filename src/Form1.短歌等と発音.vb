' Loads a fixed-layout format file plus a body of text into the shared drawing table (data, 文字,
' フォント) and lays the text into rows. It then switches the form into slideshow mode, where the two
' extension menu items jump to the first and last frames. Outside slideshow mode those same items
' step 拡張設定 through 0 to 3. midi and midi1 turn the current row suu into MIDI output through the
' Windows multimedia calls, using PlayNote for one note and PlayHarmony for chords. Each opens the
' output device, plays or waits on the calling thread, and closes it again, so hMidi is only open
' during one call. All methods read and write form-level state shared with the drawing code, such
' as 作業フォルダ, 太さ, Label5 and the data table.
Option Explicit On
Imports System.IO
Imports System.IO.Directory
Imports System.Security.AccessControl
Imports System.Text
Imports Microsoft.Win32


Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Outside slideshow mode this steps 拡張設定 0→1 and 2→3, and sends any other value back to 0;
    ''' together with the second menu item, 3 means both settings are on. In slideshow mode it
    ''' clears the extension state when 鍵盤位置表示停止 is 1, and otherwise redraws from row 1.
    ''' </summary>
    Private Sub 拡張設定ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 拡張設定ToolStripMenuItem.Click

        If 作業フォルダ = "\スライドショー" And 鍵盤位置表示停止 = 1 Then
            拡張設定クリア()
            MIDI拡張設定 = 0
            鍵盤位置表示停止 = 0
            拡張設定 = 0
            Exit Sub
        ElseIf 作業フォルダ = "\スライドショー" Then
            開始 = 1
            コマ送り = 1
            Refresh()
            描画タイプ = 2
            描画()
            Exit Sub
        End If

        If 拡張設定 = 0 Then
            拡張設定 = 1
            拡張設定ToolStripMenuItem.BackColor = Color.Gold
            ' In checklist mode this branch resets the line colour to black, refreshes 線情報 and
            ' returns before Label5 is recoloured.
            If チェックリスト = 1 Then
                赤 = 0
                緑 = 0
                青 = 0
                線情報()
                Exit Sub
            End If
        ElseIf 拡張設定 = 2 Then
            拡張設定 = 3
            If チェックリスト = 1 Then
                ' State 3 sets the marker to pure red (255,0,0) in both PictureBox5 and the M1
                ' components, then shows a guide message.
                PictureBox5.BackColor = Color.FromArgb(255, 0, 0)
                M1赤 = 255
                M1緑 = 0
                M1青 = 0
                線情報()
                MessageBox.Show("文字列を入れ替えます。[線情報]をクリックして文字を入力後、項目をクリックして下さい。", "ガイド")
            End If
            拡張設定ToolStripMenuItem.BackColor = Color.GreenYellow
        Else
            If チェックリスト = 1 Then
                ' Leaving the extension states resets the marker colour to magenta (255,0,255).
                PictureBox5.BackColor = Color.FromArgb(255, 0, 255)
                M1赤 = 255
                M1緑 = 0
                M1青 = 255
                線情報()
            End If
            拡張設定 = 0
            拡張設定ToolStripMenuItem.BackColor = Color.White
            拡張２設定ToolStripMenuItem.BackColor = Color.White
        End If
        ' Label5's colour mirrors the state only while データ追加 is 1: 0 Gold, 1 LightSkyBlue, 2 Blue,
        ' 3 HotPink. For example, clicking this item (0→1) and then the second item (1→3) leaves
        ' Label5 HotPink.
        If データ追加 = 1 Then
            If 拡張設定 = 0 Then
                Label5.BackColor = Color.Gold
            End If
            If 拡張設定 = 1 Then
                Label5.BackColor = Color.LightSkyBlue
            End If
            If 拡張設定 = 2 Then
                Label5.BackColor = Color.Blue
            End If
            If 拡張設定 = 3 Then
                Label5.BackColor = Color.HotPink
            End If
        Else
            Label5.BackColor = Color.White
        End If
        ' The transitions above only produce 0 to 3, so this resets a state that was set higher
        ' elsewhere.
        If 拡張設定 > 3 Then
            拡張設定クリア()
        End If
    End Sub

    ''' <summary>
    ''' Counterpart of the first item: outside slideshow mode it steps 拡張設定 0→2 and 1→3, and sends
    ''' anything else to 0. In slideshow mode it redraws from the last frame instead.
    ''' </summary>
    Private Sub 拡張２設定ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 拡張２設定ToolStripMenuItem.Click
        If 作業フォルダ = "\スライドショー" Then
            Dim i As Integer = 1
            開始 = suu - 1
            For i = 1 To data_suu
                If data(5, i) = 70 Then
                    開始 = i
                End If
            Next
            コマ送り = 1
            Refresh()
            描画タイプ = 2
            描画()
            Exit Sub
        End If
        If 拡張設定 = 0 Then
            拡張設定 = 2
            拡張２設定ToolStripMenuItem.BackColor = Color.Gold
        ElseIf 拡張設定 = 1 Then
            拡張設定 = 3
            拡張２設定ToolStripMenuItem.BackColor = Color.GreenYellow
            ' Reaching 3 from 1 gives the same red marker and guide message as the first item does
            ' from 2.
            If チェックリスト = 1 Then
                PictureBox5.BackColor = Color.FromArgb(255, 0, 0)
                M1赤 = 255
                M1緑 = 0
                M1青 = 0
                線情報()
                MessageBox.Show("文字列を入れ替えます。[線情報]をクリックして文字を入力後、項目をクリックして下さい。", "ガイド")
            End If
        ElseIf 拡張設定 = 1 Then
            拡張設定 = 3
            拡張２設定ToolStripMenuItem.BackColor = Color.GreenYellow
        Else
            If チェックリスト = 1 Then
                PictureBox5.BackColor = Color.FromArgb(255, 0, 255)
                M1赤 = 255
                M1緑 = 0
                M1青 = 255
                線情報()
            End If
            拡張設定 = 0
            拡張設定ToolStripMenuItem.BackColor = Color.White
            拡張２設定ToolStripMenuItem.BackColor = Color.White
        End If
        If データ追加 = 1 Then
            If 拡張設定 = 0 Then
                Label5.BackColor = Color.Gold
            End If
            If 拡張設定 = 1 Then
                Label5.BackColor = Color.LightSkyBlue
            End If
            If 拡張設定 = 2 Then
                Label5.BackColor = Color.Blue
            End If
            If 拡張設定 = 3 Then
                Label5.BackColor = Color.HotPink
            End If
        Else
            Label5.BackColor = Color.White
        End If
        If 拡張設定 > 3 Then
            拡張設定クリア()
        End If
    End Sub

    ''' <summary>
    ''' Runs two file dialogs in order: first a format file that fills the data table, then a text
    ''' file whose lines are placed into the text rows. Cancelling the first dialog still goes on to
    ''' the second, working on whatever the table held after 描画データ初期化.
    ''' </summary>
    Private Sub 短歌等ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 短歌等ToolStripMenuItem.Click
        PictureBox1.Image = Nothing
        全クリア()
        M1M2リセット()
        作業フォルダ = "\短歌等\フォーマット"
        TextBox1.Text = ""
        背景 = 0
        描画データ初期化()
        If ライセンス = 0 Then
        End If
        Dim tyuu, ii, iAsc, j As Integer, bun2 As String
        Dim bun_suu As Integer
        Dim str, str2 As String
        Dim stHandle As System.IO.StreamReader
        Dim FLG, kutou_flg, moji_suu As Integer
        OpenFileDialog1.InitialDirectory = stCurrentDir & 作業フォルダ
        OpenFileDialog1.Filter = "描画 Files (*.txt *.mem *.csv)|*.txt;*.mem;*.csv|All Files (*.*)|*.*"
        OpenFileDialog1.FilterIndex = 1
        OpenFileDialog1.FileName = ""
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            ファイル名 = OpenFileDialog1.FileName
            上書ファイル名 = ファイル名
            ' Files are read as Shift-JIS. The first line holds 回転角, and also サイクル only when it
            ' has exactly one comma.
            stHandle = New IO.StreamReader(OpenFileDialog1.FileName, System.Text.Encoding.GetEncoding("shift-jis"))
            str = stHandle.ReadLine
            Dim data_bun() As String = str.Split(","c)
            If data_bun(0) <> "" Then
                回転角 = data_bun(0)
            End If
            bun_suu = 1
            For ii = 1 To Len(str)
                If Mid(str, ii, 1) = "," Then bun_suu = bun_suu + 1
            Next
            If bun_suu = 2 Then
                サイクル = Val(data_bun(1))
            End If
            線情報()
            str = stHandle.ReadLine
            ' i counts every line after the header, including skipped ones, so a row's index is
            ' its line number minus one and skipped lines leave unused rows.
            i = 1
            Do Until IsNothing(str)
                ' A line is used only if it begins with a nonzero number. Each used line needs at
                ' least eleven comma fields, with fields 1 to 9 numeric.
                If Val(str) <> 0 AndAlso str.Split(","c)(0) <> "" Then
                    data_bun = str.Split(","c)
                    data(1, i) = Val(data_bun(1))
                    data(2, i) = Val(data_bun(2))
                    data(3, i) = Val(data_bun(3))
                    data(4, i) = Val(data_bun(4))
                    data(5, i) = Val(data_bun(5))
                    data(6, i) = Val(data_bun(6))
                    data(7, i) = Val(data_bun(7))
                    data(8, i) = Val(data_bun(8))
                    data(9, i) = Val(data_bun(9))
                    ' For these type codes columns 3 and 4 are forced to 0, and columns 7 to 9 are
                    ' then capped at 255.
                    If data(5, i) = 60 Or data(5, i) = 61 Or data(5, i) = 70 Or data(5, i) = 90 Or data(5, i) = 91 Or data(5, i) = 96 Then
                        data(3, i) = 0
                        data(4, i) = 0
                    End If
                    If data(7, i) > 255 Then
                        data(7, i) = 255
                    End If
                    If data(8, i) > 255 Then
                        data(8, i) = 255
                    End If
                    If data(9, i) > 255 Then
                        data(9, i) = 255
                    End If
                    ' Field 10 becomes row text when 碁盤 is 1 or the type is 50 or 90 and above. It
                    ' becomes a font name when the previous row is type 50. Otherwise it is
                    ' numeric, scaled by XZ比率 when that is set; for example 100 with XZ比率 0.5
                    ' gives 50.
                    If 碁盤 = 1 Or data(5, i) = 50 Or data(5, i) >= 90 Then
                        文字(i) = data_bun(10)
                    ElseIf data(5, i - 1) = 50 Or data(5, i) >= 90 Then
                        フォント(i) = data_bun(10)
                    ElseIf XZ比率 <> 0 Then
                        data(10, i) = Val(data_bun(10)) * XZ比率
                    Else
                        data(10, i) = Val(data_bun(10))
                    End If
                End If
                str = stHandle.ReadLine
                i = i + 1
            Loop
            stHandle.Close()
            bun_suu = i - 1
            ' Tile the loaded rows until the table passes index 59950. For example, 20 rows are
            ' copied to 21..40, 41..60 and so on. Only columns 1 to 9 are copied, and text is
            ' copied only for type 50 rows; every other row copies its font. A file with no data
            ' lines has nothing to tile.
            Do While i > 1 And bun_suu <= 59950
                For j = 1 To i - 1
                    For ii = 1 To 9
                        data(ii, bun_suu + j) = data(ii, j)
                    Next
                    If data(5, bun_suu + j) = 50 Then
                        文字(bun_suu + j) = 文字(j)
                    Else
                        フォント(bun_suu + j) = フォント(j)
                    End If
                Next
                bun_suu = bun_suu + i - 1
            Loop
            If XZ比率 <> 0 Then
                MsgBox("Ｚ座標を修正しました。", vbExclamation, "ガイド")
            End If
        End If
        With PictureBox1
            ' Each dimension is multiplied by the form's size over its own, which sets the picture
            ' box to the form's width and height.
            .Size = New Size(.Size.Width * (Me.Width / .Width), .Size.Height * (Me.Height / .Height))
        End With
        PictureBox1.SizeMode = PictureBoxSizeMode.Normal
        tyuu = 0
        ' Paths are compared with backslashes turned into slashes. The two known format files get
        ' a backing image, and the second also sets Label5 to 18, which later drives the left
        ' padding. Any other format gets no image, has 太さ 10 raised to 30, and sets tyuu to 1,
        ' which turns on line wrapping.
        If ファイル名.Replace("\", "/") = (stCurrentDir & "\短歌等\フォーマット\５７５７７フォーマット.txt").Replace("\", "/") Then
            画像ファイル名 = stCurrentDir & "\短歌等\台紙\台紙2段.jpg"
        ElseIf ファイル名.Replace("\", "/") = (stCurrentDir & "\短歌等\フォーマット\５７５フォーマット.txt").Replace("\", "/") Then
            画像ファイル名 = stCurrentDir & "\短歌等\台紙\台紙3段.jpg"
            Label5.Text = 18
        Else
            画像ファイル名 = ""
            If 太さ = 10 Then 太さ = 30
            tyuu = 1
        End If
        If Not 画像ファイル名 = "" Then
            PictureBox1.Image = Image.FromFile(画像ファイル名.Replace("\", "/"))
            x_max = PictureBox1.Width - Me.Width
            y_max = PictureBox1.Height - Me.Height
        End If
        作業フォルダ = "\短歌等"
        ' With 拡張設定 1 the text lines are appended to the existing row text instead of replacing
        ' it.
        If 拡張設定 = 1 Then
            MessageBox.Show("文字列を結合します。", "ガイド")
        End If
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.InitialDirectory = stCurrentDir & 作業フォルダ
        OpenFileDialog1.Filter = "描画 Files (*.txt *.mem *.csv)|*.txt;*.mem;*.csv|All Files (*.*)|*.*"
        OpenFileDialog1.FilterIndex = 1
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            ファイル名 = OpenFileDialog1.FileName
            Dim stHandle6 As New IO.StreamReader(OpenFileDialog1.FileName, System.Text.Encoding.GetEncoding("shift-jis"))
            str2 = stHandle6.ReadLine
            i = 1
            ' Each text line goes to the first row at or after i whose type is 90 or 50, and i
            ' then moves past the rows used, so lines fill those rows in order. Lines beyond the
            ' last such row are read but not placed.
            Do Until IsNothing(str2)
                For idx As Integer = i To data_suu
                    If data(5, idx) = 90 Or data(5, idx) = 50 Then
                        ' An empty line becomes a full-width space, except under 拡張設定 2.
                        If str2 = "" AndAlso 拡張設定 <> 2 Then
                            str2 = "　"
                        End If
                        If 拡張設定 = 1 Then
                            文字(idx) = 文字(idx) + str2
                        Else
                            moji_suu = Len(str2)
                            ' Wrapping applies only when tyuu is 1 and the line is longer than 太さ.
                            ' kutou_flg is the chunk count rounded up; for example, 65 characters
                            ' at 太さ 30 gives 3.
                            If moji_suu > 太さ And tyuu = 1 Then
                                iAsc = 1
                                If moji_suu / 太さ - Int(moji_suu / 太さ) = 0 Then
                                    kutou_flg = Int(moji_suu / 太さ)
                                Else
                                    kutou_flg = Int(moji_suu / 太さ) + 1
                                End If
                                ' Chunks go to every second row, with one more row skipped past a
                                ' type 70 row. Trace with 太さ 30, 65 characters and type 50 rows at
                                ' 1, 3 and 5: pass 1 writes characters 1-30 to row 1 and 31-60 to
                                ' row 3, and pass 2 writes 61-65 to row 5. Pass 3 gets an empty
                                ' chunk, steps back to row 5 and stops, so the next line searches
                                ' from row 6.
                                For FLG = 1 To kutou_flg
                                    If iAsc = 1 Then
                                        文字(idx) = Mid(str2, iAsc, 太さ)
                                        文字(idx) = Mid(文字(idx), 1, 太さ)
                                        idx = idx + 2
                                    End If
                                    If str2 <> "" Then
                                        If data(5, idx) = 70 And iAsc = 1 Then
                                            idx = idx + 1
                                        End If
                                        文字(idx) = Mid(str2, 太さ * iAsc + 1, 太さ * (iAsc + 1) + 1)
                                        文字(idx) = Mid(文字(idx), 1, 太さ)
                                        ' When a chunk starts with 。, 、 or ）, that character is
                                        ' removed and appended to the row two back, so these marks
                                        ' stay at the end of the previous row.
                                        bun2 = Mid(文字(idx), 1, 1)
                                        If data(5, idx) = 70 Then
                                            idx = idx + 1
                                        End If
                                        If bun2 = "。" Then
                                            文字(idx) = Mid(文字(idx), 2, 太さ)
                                            文字(idx - 2) = 文字(idx - 2) & "。"
                                        End If
                                        If bun2 = "、" Then
                                            文字(idx) = Mid(文字(idx), 2, 太さ)
                                            文字(idx - 2) = 文字(idx - 2) & "、"
                                        End If
                                        If bun2 = "）" Then
                                            文字(idx) = Mid(文字(idx), 2, 太さ)
                                            文字(idx - 2) = 文字(idx - 2) & "）"
                                        End If
                                        ' A chunk that is only a closing mark is appended to the
                                        ' row two back and wrapping stops. An empty chunk steps
                                        ' back the same way, so i lands just after the last row
                                        ' written.
                                        If 文字(idx) = "。" Then
                                            idx = idx - 2
                                            文字(idx) = 文字(idx) & "。"
                                            Exit For
                                        ElseIf 文字(idx) = "）" Then
                                            idx = idx - 2
                                            文字(idx) = 文字(idx) & "）"
                                            Exit For
                                        ElseIf 文字(idx) = ")" Then
                                            idx = idx - 2
                                            文字(idx) = 文字(idx) & ")"
                                            Exit For
                                        ElseIf 文字(idx) = "!" Then
                                            idx = idx - 2
                                            文字(idx) = 文字(idx) & "!"
                                            Exit For
                                        ElseIf 文字(idx) = "！" Then
                                            idx = idx - 2
                                            文字(idx) = 文字(idx) & "！"
                                            Exit For
                                        ElseIf 文字(idx) = "]" Then
                                            idx = idx - 2
                                            文字(idx) = 文字(idx) & "]"
                                            Exit For
                                        ElseIf 文字(idx) = "" Then
                                            idx = idx - 2
                                            Exit For
                                        End If
                                        If data(5, idx + 2) = 70 Then
                                            idx = idx + 1
                                        End If
                                        idx = idx + 2
                                    End If
                                    iAsc = iAsc + 1
                                Next
                            ElseIf str2 = "" Then
                                文字(idx) = "　"
                                idx = idx - 2
                            Else
                                文字(idx) = str2
                            End If
                        End If
                        i = idx + 1
                        Exit For
                    End If
                Next
                str2 = stHandle6.ReadLine
            Loop
            stHandle6.Close()
            ' Rows from two past the last row filled are cleared: only their text in checklist
            ' mode, otherwise every column 0 to 10 and both strings.
            i = i + 1
            If チェックリスト = 1 Then
                For ii = i To data_suu
                    文字(ii) = ""
                Next
            Else
                For ii = i To data_suu
                    For j = 0 To 10
                        data(j, ii) = 0
                    Next
                    文字(ii) = ""
                    フォント(ii) = ""
                Next
            End If
        End If
        ' When Label5 is positive, each row shorter than 太さ is left-padded with full-width spaces
        ' up to Label5 characters; with Label5 18, a 12-character row gets 6. Rows already at 18
        ' or more get none.
        If Val(Label5.Text) > 0 Then
            For ii = 1 To data_suu
                i = Len(文字(ii))
                If i < 太さ Then
                    i = Val(Label5.Text) - i
                    For j = 1 To i
                        文字(ii) = "　" & 文字(ii)
                    Next
                End If
            Next
        End If
        作業フォルダ = "\スライドショー"
        拡張設定ToolStripMenuItem.Text = "スライドショー最初へ"
        拡張２設定ToolStripMenuItem.Text = "スライドショー最後へ"
        ' From here the form is in slideshow mode, so both extension menu items act as first and
        ' last jumps, and 太さ goes back to 10.
        MessageBox.Show("マウス左 Or ↓で次に進み、マウス右 Or ↑ で戻り、Homeで最初・Endで最後に移動", "ガイド")
        太さ = 10
    End Sub

    ''' <summary>
    ''' Sends one note on channel 0 and blocks the thread for duration milliseconds before the note
    ''' off. midiOutShortMsg takes the status in the low byte, the note in the second byte and the
    ''' velocity in the third, which is why note is shifted left by 8.
    ''' </summary>
    Private Sub PlayNote(ByVal note As UInt32, ByVal duration As Integer)
        Dim msg As Integer
        '楽器コードの設定
        If 楽器コード1 <> "" Then
            ' 楽器コード1 is converted from its text and sent as a whole short message.
            msg = 楽器コード1
        Else
            msg = &H1C0                        ' Program Change 0 to Channel 0
        End If
        midiOutShortMsg(hMidi, CType(msg, UInt32))

        '音の設定
        If 強弱 = 0 Then
            msg = &H600090                    ' Note On event (強弱 , 鳴らす音(ド), Channel 0)
        Else
            ' 強弱 is read as hex digits: 強弱 40 gives &H400090, a Note On on channel 0 with velocity
            ' 0x40.
            msg = CInt("&H" & 強弱 & "0090")
        End If
        msg = msg + (note << 8)

        midiOutShortMsg(hMidi, CType(msg, UInt32))

        System.Threading.Thread.Sleep(duration) 'Sleep for the duration

        ' Note Off on channel 0 for the same note, with velocity 0.
        msg = &H80 ' Note Off
        msg = msg + (note << 8)
        midiOutShortMsg(hMidi, CType(msg, UInt32))
    End Sub

    ''' <summary>
    ''' Starts all the notes together, waits once, then stops them all, so every note in the chord
    ''' lasts the same time. A program change is sent before each note: the first uses 楽器コード1, the
    ''' rest use 楽器コード2 when it is set.
    ''' </summary>
    Private Sub PlayHarmony(ByVal notes As UInt32(), ByVal duration As Integer)
        Dim msg As UInt32 = &H0
        Dim i As Integer
        Dim 強さ As String = 強弱

        ' Velocity is shifted by 太さ - 10 for this chord. For example, 強弱 40 with 太さ 20 gives 50.
        ' 強弱 itself is kept for later calls.
        If 太さ <> 1 Then
            ' Nothing changes when 太さ is 1 or is not below 強さ.
            If 強さ - 太さ > 0 Then
                強さ = 強さ + 太さ - 10
            End If
        End If

        For i = 0 To notes.Length - 1

            '楽器コードの設定
            If 楽器コード1 <> "" Then
                If i = 0 Then
                    msg = 楽器コード1
                ElseIf 楽器コード2 <> "" Then
                    msg = 楽器コード2
                Else
                    msg = 楽器コード1
                End If
            Else
                msg = &H1C0                        ' The same Program Change as PlayNote
            End If
            midiOutShortMsg(hMidi, msg)

            '音の設定
            If 強さ = 0 Then
                msg = &H600090                    ' Note On event (強弱 , 鳴らす音(ド), Channel 0)
            Else
                ' The adjusted text is read as hex, so the 50 from the example above sends
                ' velocity 0x50.
                msg = CUInt("&H" & 強さ & "0090")
            End If

            msg = msg + (notes(i) << 8)

            midiOutShortMsg(hMidi, msg)


        Next
        ' A negative duration is clamped to 0 before Sleep.
        If duration < 0 Then duration = 0
        System.Threading.Thread.Sleep(duration) 'Sleep for the duration

        For i = 0 To notes.Length - 1
            'ノートオフ 強弱0で音を止める
            msg = &H80
            msg = msg + (notes(i) << 8)
            midiOutShortMsg(hMidi, msg)
        Next
    End Sub

    ''' <summary>
    ''' Plays row suu. Column 6 times 30 gives the duration in milliseconds, and Label5 and
    ''' slideshow mode then adjust it. The device is opened on the MIDI mapper (ID -1) and closed in
    ''' Finally, even if playing throws.
    ''' </summary>
    Public Sub midi()
        midiOutOpen(hMidi, -1, 0, 0, 0)
        Dim myDate, myHantei1, myHantei2, myHantei3, myHantei4, myHantei5, myHantei6, myHantei7 As String
        Dim myNote As UInt32()
        Try
            If オカリナ = 1 Then
                myDate = data(6, suu) * 30
            Else
                myDate = data(6, suu) * 30
            End If
            If Val(Label5.Text) > 0 Then
                ' With column 6 = 10 (300 ms), Label5 2 gives 300 - 300*3/10 = 210 and Label5 -2
                ' gives 300 + 300*3/10 = 390. Label5 0 leaves the duration unchanged.
                myDate = myDate - myDate * (Val(Label5.Text) + 1) / 10
            End If
            If Val(Label5.Text) < 0 Then
                myDate = myDate - myDate * (Val(Label5.Text) - 1) / 10
            End If
            ' In slideshow mode Label5 also takes 15 ms off per unit, e.g. 210 - 30 = 180 for
            ' Label5 2.
            If 作業フォルダ = "\スライドショー" Then
                ' This subtraction comes before the zero clamp.
                myDate = myDate - Val(Label5.Text) * 30 / 2
            End If
            If myDate < 0 Then
                myDate = 0
            End If
            ' Columns 1 to 4 and 7 to 9 give up to seven note numbers, compared as text.
            myHantei1 = data(1, suu)
            myHantei2 = data(2, suu)
            myHantei3 = data(3, suu)
            myHantei4 = data(4, suu)
            myHantei5 = data(7, suu)
            myHantei6 = data(8, suu)
            myHantei7 = data(9, suu)
            ' A first note of 132 plays nothing and waits a quarter of the duration.
            If myHantei1 = "132" Then
                System.Threading.Thread.Sleep(myDate / 4)   'Sleep for the duration
            ElseIf Not myHantei1 = "0" And myHantei2 = "0" Then
                PlayNote(myHantei1, myDate)
            ElseIf myHantei2 = "0" Then
                ' A row whose notes are all zero is a rest: it waits without a note.
                System.Threading.Thread.Sleep(myDate)
            Else
                ' A chord runs up to the first zero column: 60, 64, 67, 0 plays three notes, and
                ' seven nonzero columns play seven.
                If myHantei3 = "0" Then
                    myNote = {myHantei1, myHantei2}
                    PlayHarmony(myNote, myDate)
                ElseIf myHantei4 = "0" Then
                    myNote = {myHantei1, myHantei2, myHantei3}
                    PlayHarmony(myNote, myDate)
                ElseIf myHantei5 = "0" Then
                    myNote = {myHantei1, myHantei2, myHantei3, myHantei4}
                    PlayHarmony(myNote, myDate)
                ElseIf myHantei6 = "0" Then
                    myNote = {myHantei1, myHantei2, myHantei3, myHantei4, myHantei5}
                    PlayHarmony(myNote, myDate)
                ElseIf myHantei7 = "0" Then
                    myNote = {myHantei1, myHantei2, myHantei3, myHantei4, myHantei5, myHantei6}
                    PlayHarmony(myNote, myDate)
                Else
                    myNote = {myHantei1, myHantei2, myHantei3, myHantei4, myHantei5, myHantei6, myHantei7}
                    PlayHarmony(myNote, myDate)
                End If
            End If
        Finally
            midiOutClose(hMidi)
        End Try
    End Sub
    ''' <summary>
    ''' Plays only column 1 of row suu for a fixed 300 ms: 132 waits 75 ms and 0 plays nothing. The
    ''' device is opened and closed around the single note.
    ''' </summary>
    Public Sub midi1()
        midiOutOpen(hMidi, -1, 0, 0, 0)
        Dim myHantei1, myDate As String
        myDate = 300
        myHantei1 = data(1, suu)
        If myHantei1 = "132" Then
            System.Threading.Thread.Sleep(myDate / 4)   'Sleep for the duration
        ElseIf myHantei1 <> "0" Then
            PlayNote(myHantei1, myDate)
        End If
        midiOutClose(hMidi)
    End Sub

End Class

' Menu handlers that save, load and merge drawing records held in the shared array data and the
' parallel string arrays 文字 and フォント. Each record index n holds fields 1–10, and the list at a
' block ends at the first index whose type field data(5, n) is 0. The code uses index 1 for the
' block being drawn, 10000 for the block that the background save writes, 20000 for a file staged
' for merging, and 30000 for the old block at 1 while a merge runs. Files are comma-separated
' Shift-JIS text: a header line holding the angle and an optional cycle, then one line per record.
' Every loader clamps fields 7–9 to 255 and then redraws through 描画.
Imports Microsoft.VisualBasic.FileIO 'ファイルコントロール用
Imports System.IO 'ファイルコントロール用
Imports System.Text 'Encodingを取得するため

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set to 1 when a slideshow starts and set back to 0 only when extended mode 1 was active; its
    ''' value picks which key guide the slideshow shows.
    ''' </summary>
    Public 鍵盤位置表示停止 As Integer
    ''' <summary>
    ''' Full-screen flag: 1 while the control box and title are hidden, 0 otherwise.
    ''' </summary>
    Public Full As Integer

    ''' <summary>
    ''' Writes the block at index 10000 to a chosen file, and only when ライセンス is 1. Records are
    ''' written in index order until the first type-0 record.
    ''' </summary>
    Private Sub 背景保存ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 背景保存ToolStripMenuItem.Click
        Dim h As Integer
        If ライセンス = 1 Then
            SaveFileDialog1.InitialDirectory = stCurrentDir & 作業フォルダ ' 所定のの作業フォルダ
            SaveFileDialog1.Filter =
            "描画 Files (*.txt *.csv)|*.txt;*.csv|All Files (*.*)|*.*"
            SaveFileDialog1.FilterIndex = 1
            SaveFileDialog1.FileName = ""
            If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                上書ファイル名 = SaveFileDialog1.FileName
                ファイル名 = 上書ファイル名
                Try
                    FileOpen(1, SaveFileDialog1.FileName, OpenMode.Output)
                    ' The header carries the cycle only when it is positive. The loaders take a
                    ' second header field as the cycle only when the line has exactly one comma.
                    If サイクル > 0 Then
                        PrintLine(1, 回転角 & "," & サイクル)
                    Else
                        PrintLine(1, 回転角)
                    End If
                    Dim k As Integer
                    If MIDI拡張設定 = 8 Then
                        k = 10000
                    Else
                        k = 10000
                    End If
                    ' With MIDI extension 8, a fixed type 90 record with index 1 and an image name
                    ' goes out before the stored records.
                    If MIDI拡張設定 = 8 Then
                        PrintLine(1, "1,0,0,0,0,90,0,0,0,0,鍵盤＋指.jpg")
                    End If

                    While data(5, k) <> 0
                        ' Types 101 and 102 are not written from memory, because this routine
                        ' emits its own 101/102 lines from the instrument codes.
                        If (data(5, k) = 101 Or data(5, k) = 102) Then
                            'Nothing
                        Else
                            ' h starts at 0 and is set to 1 here, so the two instrument lines
                            ' appear at most once, just before the first type 100 record. That
                            ' record's field 9 is also overwritten in memory with the value in
                            ' Label5.
                            If 楽器コード1 <> "" And data(5, k) = 100 And h = 0 Then
                                PrintLine(1, "1,0,0,0,0,101,0,0,0,0," & 楽器コード1)
                                PrintLine(1, "2,0,0,0,0,102,0,0,0,0," & 楽器コード2)
                                data(9, k) = CSng(Label5.Text)
                                h = 1
                            End If
                            ' The last column is chosen so the loaders can read it back. It holds
                            ' text in board mode or for types 50, 90 and 100, field 10 when it is
                            ' positive, and otherwise the font string. For example, a type 60
                            ' record with field 10 = 0 writes フォント(k).
                            If 碁盤 = 1 Or data(5, k) = 50 Or data(5, k) = 90 Or data(5, k) = 100 Then
                                PrintLine(1, CStr(k) & "," & CStr(data(1, k)) & "," & CStr(data(2, k)) & "," & CStr(data(3, k)) & "," & CStr(data(4, k)) & "," & CStr(data(5, k)) & "," & CStr(data(6, k)) & "," & CStr(data(7, k)) & "," & CStr(data(8, k)) & "," & CStr(data(9, k)) & "," & 文字(k))
                            ElseIf data(10, k) > 0 Then
                                PrintLine(1, CStr(k) & "," & CStr(data(1, k)) & "," & CStr(data(2, k)) & "," & CStr(data(3, k)) & "," & CStr(data(4, k)) & "," & CStr(data(5, k)) & "," & CStr(data(6, k)) & "," & CStr(data(7, k)) & "," & CStr(data(8, k)) & "," & CStr(data(9, k)) & "," & CStr(data(10, k)))
                            Else
                                PrintLine(1, CStr(k) & "," & CStr(data(1, k)) & "," & CStr(data(2, k)) & "," & CStr(data(3, k)) & "," & CStr(data(4, k)) & "," & CStr(data(5, k)) & "," & CStr(data(6, k)) & "," & CStr(data(7, k)) & "," & CStr(data(8, k)) & "," & CStr(data(9, k)) & "," & フォント(k))
                            End If
                        End If
                        k = k + 1
                    End While
                Catch ex As Exception
                    MessageBox.Show("書き込みエラーが発生しました。", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Finally
                    ' Closing in Finally releases file number 1 even when a write fails.
                    FileClose(1)
                End Try
            End If
        Else
            MsgBox("ライセンス登録をお願いします。", MsgBoxStyle.Exclamation, "未登録")
        End If
    End Sub

    ''' <summary>
    ''' Joins the two blocks into the block at 1. In extended mode 1 the block at 10000 comes first;
    ''' otherwise the existing block at 1 comes first.
    ''' </summary>
    Private Sub 背景から戻すToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 背景から戻すToolStripMenuItem.Click

        Dim t As Integer

        ' t becomes the last used index of the block at 10000, or 9999 when that block is empty.
        ' The block at 1 is then appended right after it. For example, with records at
        ' 10000–10004, t is 10004 and record 1 lands at 10005.
        If 拡張設定 = 1 Then
            i = 10000
            Do While data(5, i) <> 0
                i = i + 1
            Loop
            t = i - 1

            i = 1
            Do While data(5, i) <> 0
                data(1, i + t) = data(1, i)
                data(2, i + t) = data(2, i)
                data(3, i + t) = data(3, i)
                data(4, i + t) = data(4, i)
                data(5, i + t) = data(5, i)
                data(6, i + t) = data(6, i)
                data(7, i + t) = data(7, i)
                data(8, i + t) = data(8, i)
                data(9, i + t) = data(9, i)
                data(10, i + t) = data(10, i)
                文字(i + t) = 文字(i)
                フォント(i + t) = フォント(i)
                i = i + 1
            Loop

            ' The combined list now starting at 10000 is moved down to 1 and its source slots are
            ' zeroed. The moved list is at least as long as the old block at 1, so every old
            ' record there is overwritten.
            Dim k As Integer
            Dim j As Integer
            k = 10000
            j = 1
            Do While data(5, k) <> 0
                data(1, j) = data(1, k)
                data(2, j) = data(2, k)
                data(3, j) = data(3, k)
                data(4, j) = data(4, k)
                data(5, j) = data(5, k)
                data(6, j) = data(6, k)
                data(7, j) = data(7, k)
                data(8, j) = data(8, k)
                data(9, j) = data(9, k)
                data(10, j) = data(10, k)
                文字(j) = 文字(k)
                フォント(j) = フォント(k)
                data(1, k) = 0
                data(2, k) = 0
                data(3, k) = 0
                data(4, k) = 0
                data(5, k) = 0
                data(6, k) = 0
                data(7, k) = 0
                data(8, k) = 0
                data(9, k) = 0
                data(10, k) = 0
                文字(k) = ""
                フォント(k) = ""
                k = k + 1
                j = j + 1
            Loop

        Else
            ' Here t is the count of records at 1. Each record from 10000 onward is appended after
            ' them and cleared at its source. For example, with 3 records at 1, t is 3 and data(·,
            ' 10000) moves to index 4.
            i = 1
            Do While data(5, i) <> 0
                i = i + 1
            Loop
            t = i - 1

            i = 1
            Do While data(5, i + 10000 - 1) <> 0
                data(1, i + t) = data(1, i + 10000 - 1)
                data(2, i + t) = data(2, i + 10000 - 1)
                data(3, i + t) = data(3, i + 10000 - 1)
                data(4, i + t) = data(4, i + 10000 - 1)
                data(5, i + t) = data(5, i + 10000 - 1)
                data(6, i + t) = data(6, i + 10000 - 1)
                data(7, i + t) = data(7, i + 10000 - 1)
                data(8, i + t) = data(8, i + 10000 - 1)
                data(9, i + t) = data(9, i + 10000 - 1)
                data(10, i + t) = data(10, i + 10000 - 1)
                文字(i + t) = 文字(i + 10000 - 1)
                フォント(i + t) = フォント(i + 10000 - 1)
                data(1, i + 10000 - 1) = 0
                data(2, i + 10000 - 1) = 0
                data(3, i + 10000 - 1) = 0
                data(4, i + 10000 - 1) = 0
                data(5, i + 10000 - 1) = 0
                data(6, i + 10000 - 1) = 0
                data(7, i + 10000 - 1) = 0
                data(8, i + 10000 - 1) = 0
                data(9, i + 10000 - 1) = 0
                data(10, i + 10000 - 1) = 0
                文字(i + 10000 - 1) = ""
                フォント(i + 10000 - 1) = ""
                i = i + 1
            Loop
        End If

        ' After a join, extended mode is turned off and both menu highlights are reset.
        If 拡張設定 > 0 Then
            拡張設定 = 0
            拡張設定ToolStripMenuItem.BackColor = Color.White
            拡張２設定ToolStripMenuItem.BackColor = Color.White
        End If

        ren = 1
        PictureBox1.Cursor = Cursors.Cross
        背景 = 0
        ' The MIDI work folder draws with type 1; any other folder draws with type 2.
        If 作業フォルダ = "\MIDI関係" Then
            描画タイプ = 1
        Else
            描画タイプ = 2
        End If

        paint描画()

    End Sub

    ''' <summary>
    ''' Loads a file into the block at 1, replacing what was drawn. The start folder depends on the
    ''' ball-game flag.
    ''' </summary>
    Private Sub 移動呼出ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 移動呼出ToolStripMenuItem.Click
        Dim k As Integer
        Dim rit As Integer
        Dim s As String
        TextBox1.Text = ""
        背景 = 0

        描画データ初期化()
        If ライセンス = 0 Then
            'Nothing
        End If

        If 球技 = 1 Then
            OpenFileDialog1.InitialDirectory = stCurrentDir & 作業フォルダ ' 所定のの作業フォルダ
        Else
            OpenFileDialog1.InitialDirectory = stCurrentDir  ' 所定のの作業フォルダ
        End If
        OpenFileDialog1.Filter =
        "描画 Files (*.txt *.mem *.csv)|*.txt;*.mem;*.csv|All Files (*.*)|*.*"
        OpenFileDialog1.FilterIndex = 1
        OpenFileDialog1.FileName = ""

        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ファイル名 = OpenFileDialog1.FileName
            上書ファイル名 = ファイル名


            ' Files are read as Shift-JIS, matching the Japanese text that the save routine
            ' writes.
            Dim r As New StreamReader(OpenFileDialog1.FileName, Encoding.GetEncoding("shift-jis"))
            Try
                描画データ初期化()
                s = r.ReadLine()

                Dim parts As String() = s.Split((","))
                If parts(0) <> "" Then
                    回転角 = parts(0)
                End If
                ' rit counts header fields as commas plus one. For example, "30,4" gives rit = 2
                ' and cycle 4, while "30" or "30,4,1" leaves the cycle unchanged.
                rit = 1
                For k = 1 To Len(s)
                    If (Mid(s, k, 1) = ",") Then
                        rit = rit + 1
                    End If
                Next

                If rit = 2 Then
                    サイクル = Val(parts(1))
                End If
                線情報()

                ' i advances on every line, including skipped ones, so a skipped line leaves its
                ' slot as initialised. The index in column 0 is only tested for emptiness and
                ' never used as a position.
                s = r.ReadLine()
                ' ritu starts at 0 and grows by 太さ at each type 70 record. The type 70 record
                ' itself keeps the old offset, and later records get fields 1 and 3 shifted. For
                ' example, with 太さ = 5, records after the second type 70 are shifted by 10.
                Dim ritu As Integer
                i = 1
                Do While (Not IsNothing(s))
                    ' Val(s) reads only the leading number, so blank lines and lines starting with
                    ' 0 or a non-digit are skipped.
                    If Val(s) <> 0 Then
                        parts = s.Split(",")
                        If (parts(0) <> "") Then
                            data(1, i) = CSng(Val(parts(1)) + ritu)
                            data(2, i) = CSng(Val(parts(2)))
                            data(3, i) = CSng(Val(parts(3)) + ritu)
                            data(4, i) = CSng(Val(parts(4)))
                            data(5, i) = CSng(Val(parts(5)))
                            data(6, i) = CSng(Val(parts(6)))
                            data(7, i) = CSng(Val(parts(7)))
                            data(8, i) = CSng(Val(parts(8)))
                            data(9, i) = CSng(Val(parts(9)))
                            ' Types 60, 61 and 70 always get fields 3 and 4 forced to 0 on load.
                            If data(5, i) = 60 Or data(5, i) = 61 Or data(5, i) = 70 Then
                                data(3, i) = 0
                                data(4, i) = 0
                            End If
                            If data(5, i) = 70 Then
                                ritu = ritu + 太さ
                            End If
                            If (data(7, i)) > 255 Then
                                data(7, i) = 255
                            End If
                            If (data(8, i)) > 255 Then
                                data(8, i) = 255
                            End If
                            If (data(9, i)) > 255 Then
                                data(9, i) = 255
                            End If
                            ' The last column is read the way the save wrote it: text in board
                            ' mode or for type 50, a font for a record following a type 50, and
                            ' otherwise a number. That number is multiplied by XZ比率 when the ratio
                            ' is nonzero.
                            If 碁盤 = 1 Or data(5, i) = 50 Then
                                文字(i) = parts(10)
                            Else
                                If data(5, i - 1) = 50 Then
                                    フォント(i) = parts(10)
                                ElseIf XZ比率 <> 0 Then
                                    data(10, i) = CSng(Val(parts(10)) * XZ比率)
                                Else
                                    data(10, i) = CSng(Val(parts(10)))
                                End If
                            End If
                        End If
                    End If
                    s = r.ReadLine()
                    i = i + 1
                Loop
            Catch ex As Exception
                MessageBox.Show("読み込みエラーが発生しました。", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                r.Close()
            End Try
            ' The Z ratio applies to one load only; it is cleared after the notice so the next
            ' file is read unscaled.
            If XZ比率 <> 0 Then
                MsgBox("Ｚ座標を修正しました。", MsgBoxStyle.Exclamation, "ガイド")
                XZ比率 = 0
            End If
            描画タイプ = 0
            Refresh()
            描画()
        End If

    End Sub

    ''' <summary>
    ''' Same parsing as the move load, but with no type-70 offset. Records are staged from index
    ''' 20000, and ファイル結合 then merges them into the block at 1.
    ''' </summary>
    Private Sub 結合呼出ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 結合呼出ToolStripMenuItem.Click
        Dim k As Integer
        Dim s As String
        Dim rit As Integer

        TextBox1.Text = ""
        背景 = 0

        描画データ初期化()
        If ライセンス = 0 Then
            'Nothing
        End If
        If 球技 = 1 Then
            OpenFileDialog1.InitialDirectory = stCurrentDir & 作業フォルダ ' 所定のの作業フォルダ
        Else
            OpenFileDialog1.InitialDirectory = stCurrentDir ' 所定のの作業フォルダ
        End If

        OpenFileDialog1.Filter =
        "描画 Files (*.txt *.mem *.csv)|*.txt;*.mem;*.csv|All Files (*.*)|*.*"
        OpenFileDialog1.FilterIndex = 1
        OpenFileDialog1.FileName = ""

        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ファイル名 = OpenFileDialog1.FileName
            上書ファイル名 = ファイル名


            Dim r As New StreamReader(OpenFileDialog1.FileName, Encoding.GetEncoding("shift-jis"))
            Try
                描画データ初期化()
                s = r.ReadLine()

                Dim parts As String() = s.Split((","))
                If parts(0) <> "" Then
                    回転角 = parts(0)
                End If
                rit = 1
                For k = 1 To Len(s)
                    If Mid(s, k, 1) = "," Then
                        rit = rit + 1
                    End If
                Next

                If rit = 2 Then
                    サイクル = Val(parts(1))
                End If
                線情報()

                s = r.ReadLine()
                ' Staging starts at 20000 so the blocks at 1 and 10000 stay untouched until the
                ' merge.
                i = 20000
                Do While (Not IsNothing(s))
                    If Val(s) <> 0 Then
                        parts = s.Split(",")
                        If parts(0) <> "" Then
                            data(1, i) = CSng(Val(parts(1)))
                            data(2, i) = CSng(Val(parts(2)))
                            data(3, i) = CSng(Val(parts(3)))
                            data(4, i) = CSng(Val(parts(4)))
                            data(5, i) = CSng(Val(parts(5)))
                            data(6, i) = CSng(Val(parts(6)))
                            data(7, i) = CSng(Val(parts(7)))
                            data(8, i) = CSng(Val(parts(8)))
                            data(9, i) = CSng(Val(parts(9)))
                            If data(5, i) = 60 Or data(5, i) = 61 Or data(5, i) = 70 Then
                                data(3, i) = 0
                                data(4, i) = 0
                            End If
                            If (data(7, i)) > 255 Then
                                data(7, i) = 255
                            End If
                            If (data(8, i)) > 255 Then
                                data(8, i) = 255
                            End If
                            If (data(9, i)) > 255 Then
                                data(9, i) = 255
                            End If

                            If 碁盤 = 1 Or data(5, i) = 50 Then
                                文字(i) = parts(10)
                            Else
                                If data(5, i - 1) = 50 Then
                                    フォント(i) = parts(10)
                                ElseIf XZ比率 <> 0 Then
                                    data(10, i) = CSng(Val(parts(10)) * XZ比率)
                                Else
                                    data(10, i) = CSng(Val(parts(10)))
                                End If
                            End If
                        End If
                    End If
                    s = r.ReadLine()
                    i = i + 1
                Loop
            Catch ex As Exception
                MessageBox.Show("読み込みエラーが発生しました。", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                r.Close()
            End Try
            If XZ比率 <> 0 Then
                MsgBox("Ｚ座標を修正しました。", MsgBoxStyle.Exclamation, "ガイド")
                XZ比率 = 0
            End If
            ファイル結合()
            描画タイプ = 0
            ' The refresh and redraw run after the merge, so they show the merged block at 1.
            Refresh()
            描画()
        End If

    End Sub

    ''' <summary>
    ''' Interleaves up to three sources into indices 1–9999: j walks the block at 10000, k the
    ''' staged file at 20000, and l the old block at 30000. pc names the source currently being
    ''' copied, and a switch happens at each type 70 record or at a source's end.
    ''' </summary>
    Sub ファイル結合()
        Dim i As Integer
        Dim m As Integer
        Dim j As Integer
        Dim k As Integer
        Dim l As Integer
        Dim pc As Integer

        j = 10000
        k = 20000
        l = 30000
        pc = 1

        ' When the block at 1 has records, its numeric fields for 1–9999 are copied to 30000–39998
        ' and then zeroed. 文字 and フォント are not moved.
        If data(5, 1) <> 0 Then
            For i = 1 To 9999
                For m = 1 To 10
                    data(m, 29999 + i) = data(m, i)
                Next
            Next

            For i = 1 To 9999
                For m = 1 To 10
                    data(m, i) = 0
                Next
            Next
        End If

        ' Trace with no old block: the background is A, 70, B and the staged file is C, 70, D.
        ' Slot 2 first gets the background 70 and is then overwritten by C in the same pass. The
        ' result is A, C, 70, B, D, and the loop ends when all three sources read type 0.
        i = 1
        Do
            ' The loop also stops once i passes 9999, so the merged list never spills into the
            ' block at 10000.
            If data(5, j) = 0 And data(5, k) = 0 And data(5, l) = 0 Then
                Exit Do
            End If
            If pc = 1 Then
                For m = 1 To 10
                    data(m, i) = data(m, j)
                Next
                ' A type 70 record or the end of a source switches to the next source. The old
                ' foreground takes part only when data(5,30000) is nonzero; otherwise the sources
                ' alternate between background and staged file. A source taken up in the same pass
                ' writes over the same slot, so only the last source's type 70 record stays.
                If data(5, i) = 70 Then
                    pc = 2
                End If
                If data(5, i) = 0 Then
                    pc = 2
                End If
                j = j + 1
            End If
            If pc = 2 Then
                For m = 1 To 10
                    data(m, i) = data(m, k)
                Next
                If data(5, i) = 70 Then
                    If data(5, 30000) <> 0 Then
                        pc = 3
                    Else
                        pc = 1
                    End If
                End If
                If data(5, i) = 0 Then
                    If data(5, 30000) <> 0 Then
                        pc = 3
                    Else
                        pc = 1
                        ' The empty slot is used again by the next pass, so no 0 type is left
                        ' between records.
                        i = i - 1
                    End If
                End If
                k = k + 1
            End If
            If pc = 3 Then
                For m = 1 To 10
                    data(m, i) = data(m, l)
                Next
                If data(5, i) = 70 Then
                    pc = 1
                End If
                If data(5, i) = 0 Then
                    pc = 1
                    ' Stepping i back lets the next pass reuse this empty slot, just as the
                    ' staged-file branch does.
                    i = i - 1
                End If
                l = l + 1
            End If
            i = i + 1
        Loop Until i > 9999

        ' The numeric fields from the first unwritten slot up to data_suu are zeroed so that older
        ' records do not follow the merged list.
        For i = i To data_suu
            For m = 1 To 10
                data(m, i) = 0
            Next
        Next

    End Sub

    ''' <summary>
    ''' Resets the drawing state and loads a user-chosen show from the slideshow folder. In board
    ''' mode the whole application ends instead.
    ''' </summary>
    Private Sub スライドショーToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles スライドショーToolStripMenuItem.Click
        If 碁盤 = 1 Then
            MessageBox.Show("このツールはこれで終了します。", "ガイド")
            End
        End If

        PictureBox1.Image = Nothing

        全クリア()
        M1M2リセット()
        背景 = 0
        作業フォルダ = "\スライドショー"
        MIDI拡張設定 = 0
        鍵盤位置表示停止 = 1

        ' Extended modes 1 and 2 are both cleared, but only mode 1 also sets the keyboard-display
        ' stop flag back to 0.
        If 拡張設定 = 1 Then
            拡張設定 = 0
            拡張設定クリア()
            鍵盤位置表示停止 = 0
        End If
        If 拡張設定 = 2 Then
            拡張設定 = 0
            拡張設定クリア()
        End If

        描画データ初期化()

        With PictureBox1
#Disable Warning BC42016 ' 値型から型 'Double' への変換は範囲指定のない変換のため失敗する可能性があります
            ' Multiplying each size by the ratio of form size to box size yields the form's size.
            ' For example, an 800-wide box on a 1000-wide form becomes 800 × 1.25 = 1000. The
            ' Double result is narrowed to Integer, hence the suppressed warning.
            .Size = New System.Drawing.Size(.Size.Width * (Me.Width / .Width), .Size.Height * (Me.Height / .Height))
#Enable Warning BC42016 ' 値型から型 'Double' への変換は範囲指定のない変換のため失敗する可能性があります
            .SizeMode = PictureBoxSizeMode.Normal
        End With
        PictureBox1.Image = Nothing

        OpenFileDialog1.FileName = ""
        ユーザー指定呼び出し()

        Refresh()

        ' The guide depends on the drawing mode and on the flag set above: the keyboard-position
        ' variant warns about forced exit, and the other variants list the navigation keys.
        If 従来描画 = 1 Then
            If 鍵盤位置表示停止 = 0 Then
                MessageBox.Show("起動後の PgUp/PgDn で音価が変わります。強制終了：Ctrl + Alt + Delete ／ タスクマネージャー", "ガイド")
            Else
                MessageBox.Show("スペース ｷｰ で次に進みます。PgUp/PgDn で音価が変わります。", "ガイド")
            End If
        Else
            MessageBox.Show("スペース ｷｰ  で次に進みます。（ ↓ Or →：次へ、↑： 戻る、←  Or Home：最初へ、End：最後へ）", "ガイド")
        End If

    End Sub

    ''' <summary>
    ''' Replaces the text of the type 90 and type 50 records, in index order, with the lines of a
    ''' chosen file. In extended mode 1 each line is appended instead.
    ''' </summary>
    Private Sub 文字入替呼出ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 文字入替呼出ToolStripMenuItem.Click
        Dim s As String
        Dim j As Integer
        Dim k As Integer
        Dim m As Integer
        MessageBox.Show("入れ替えるファイルを選択して下さい。", "ガイド")
        If 拡張設定 = 1 Then
            MessageBox.Show("文字列を結合します。", "ガイド")
        End If
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.InitialDirectory = stCurrentDir & 作業フォルダ ' 所定のの作業フォルダ
        OpenFileDialog1.Filter =
            "描画 Files (*.txt *.mem *.csv)|*.txt;*.mem;*.csv|All Files (*.*)|*.*"
        OpenFileDialog1.FilterIndex = 1

        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ファイル名 = OpenFileDialog1.FileName
            Dim r As New StreamReader(OpenFileDialog1.FileName, Encoding.GetEncoding("shift-jis"))
            s = r.ReadLine()
            i = 1
            Do While (Not IsNothing(s))
                ' Each line searches forward from i and moves i past the record it fills. When no
                ' such record remains, the line is dropped.
                For j = i To data_suu
                    If data(5, j) = 90 Or data(5, j) = 50 Then
                        If 拡張設定 = 1 Then
                            文字(j) = 文字(j) & s
                        Else
                            文字(j) = s
                        End If
                        i = j + 1
                        Exit For
                    End If
                Next
                s = r.ReadLine()
            Loop
            r.Close()
            ' Clearing starts one slot beyond i. For example, if the last line filled record 5, i
            ' is 6 after the loop and clearing starts at 7.
            i = i + 1
            ' With the checklist flag only texts are blanked; otherwise every field from 0 to 10
            ' and both strings are cleared.
            If チェックリスト = 1 Then
                For m = i To data_suu
                    文字(m) = ""
                Next
            Else
                For m = i To data_suu
                    For j = 0 To 10
                        data(j, m) = 0
                    Next
                    文字(m) = ""
                    フォント(m) = ""
                Next
            End If
        End If

        ' Texts shorter than 太さ are left-padded with full-width spaces up to the column count in
        ' Label5. For example, with Label5 = 10 and 太さ = 8, a 3-character text gets 7 spaces. If
        ' the count is below the length, no padding is added.
        If Val(Label5.Text) > 0 Then
            If MessageBox.Show(太さ & "以下の文字列を右寄せ(" & Label5.Text & "列)にしますか？", "確認", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = DialogResult.Yes Then
                For j = 1 To data_suu
                    i = Len(文字(j))
                    If i < 太さ Then
                        i = CInt(Val(Label5.Text) - i)
                        For k = 1 To i
                            文字(j) = "　" & 文字(j)
                        Next
                    End If
                Next
            End If
        End If

        Refresh()
        描画タイプ = 2
        描画()
    End Sub

    ''' <summary>
    ''' Toggles a borderless look by hiding the control box and title. The title is restored on the
    ''' way back.
    ''' </summary>
    Private Sub Full画面ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles Full画面ToolStripMenuItem.Click
        If Full = 1 Then
            ControlBox = True
            Text = "ぺいんとコロちゃん"
            Full = 0
        Else
            ControlBox = False
            Text = String.Empty
            Full = 1
            MessageBox.Show("復帰：Ctrl+Z", "ガイド", MessageBoxButtons.OK, MessageBoxIcon.None)
        End If
        Refresh()
        描画()
    End Sub

    ''' <summary>
    ''' Any value other than 1 turns the grid on, and 1 turns it off; the redraw uses draw type 0.
    ''' </summary>
    Private Sub 升目ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 升目ToolStripMenuItem.Click
        If 升目 = 1 Then
            升目 = 0
        Else
            升目 = 1
        End If
        Refresh()
        描画タイプ = 0
        描画()
    End Sub

End Class

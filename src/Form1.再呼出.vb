' Loads drawing files into the form's shared data table and redraws them, in three ways: the
' general reload (再呼出, which calls データ読込 and then 再呼出2), the 手書き風呼び出し menu load, and the
' スティックピクチャー load from the 動作解析 folder. Each load reads a header line holding the rotation angle,
' and for stick pictures an optional サイクル value. It then writes one comma-separated line per row
' into data(1..10, i), putting field 10 into 文字 or フォント when it is text. After the read, 再呼出2 and
' its inline copy in the menu handler correct Z scaling, copy MIDI rows of types 100 to 102 into
' the block from index 10000, and switch 作業フォルダ to the MIDI or ３Ｄ図形 folder as the rows decide. The
' steps share the form-level counters i and j and the flags 書太郎 and XZ比率, so 再呼出2 must run only
' after the read finishes.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set to 1 when a loaded file's first line is empty. Widths are then doubled while reading,
    ''' and 再呼出2 raises them to at least 2 before clearing the flag.
    ''' </summary>
    Public 書太郎 As Integer

    ''' <summary>
    ''' Set to 1 by the キャリブレーション menu item and put back to 0 if its prompt is cancelled.
    ''' </summary>
    Public キャリブレーション As Integer       'キャリブレーション制御

    ''' <summary>
    ''' When nonzero, numeric Z values (field 10) are multiplied by it while reading. Each load
    ''' resets it to 0 afterwards.
    ''' </summary>
    Public XZ比率 As Single          'XZ比率

#Region "呼出"

    ''' <summary>
    ''' 0:再呼出
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub 再呼出()

        'MIDI関係解除
        If 拡張設定 = 1 And 作業フォルダ <> "\３Ｄ図形" And 作業フォルダ <> "手書き風描画" Then
            楽器呼出1()
            楽器呼出2()
            作業フォルダ = "\MIDI関係"
        End If

        ' This is a separate check, not an Else. When 拡張設定 is 1, the block above has already set
        ' 作業フォルダ to the MIDI folder, so this condition cannot also be true.
        If 拡張設定 = 2 And 作業フォルダ <> "\３Ｄ図形" And 作業フォルダ <> "手書き風描画" Then
            楽器呼出1()
            作業フォルダ = "\MIDI関係"
        End If

        ' 碁盤 mode ends the whole application here, before anything is cleared or loaded.
        If 碁盤 = 1 Then
            MessageBox.Show("このツールはこれで終了します。", "ガイド")
            End
        End If

        拡張設定クリア()
        全クリア()

        呼出スタイル = 3            '呼出スタイル

        背景 = 0                    '背景画像クリア
        ' MIDI拡張設定 starts at 0 and is raised to 6 only if a type 100 row is read, which 再呼出2 then
        ' checks.
        MIDI拡張設定 = 0
        作業フォルダ = "手書き風描画"
        ' A set 楽器コード1 points the dialog at the MIDI folder instead of the 手書き風描画 folder.
        If 楽器コード1 <> "" Then
            OpenFileDialog1.InitialDirectory = stCurrentDir + "\MIDI関係"
        Else
            OpenFileDialog1.InitialDirectory = stCurrentDir + "\" + 作業フォルダ
        End If

        ' When ファイル名 is already set (曲呼出), the dialog is skipped and that file is read. A
        ' cancelled dialog leaves it "" and the load stops.
        If ファイル名 = "" Then

            ' Both filters point at the same comma-separated text format. The extension does not
            ' change how the file is parsed.
            OpenFileDialog1.Filter = "描画 Files (*.txt *.mem *.csv)|*.txt;*.mem;*.csv|All Files (*.*)|*.*"
            OpenFileDialog1.FilterIndex = 1
            OpenFileDialog1.FileName = ""

            If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ファイル名 = OpenFileDialog1.FileName
            End If
        End If

        ' This covers both a cancelled dialog and a caller that left ファイル名 empty. Nothing has been
        ' read yet, but the clears above have already run.
        If ファイル名 = "" Then
            Exit Sub
        End If

        ' Rows are filled from index 1, and 再呼出2 then runs the post-load steps on the filled
        ' table.
        Call データ読込(ファイル名, 1)
        Call 再呼出2()
    End Sub

    ''' <summary>
    ''' 名前 のファイルを data の 行 から読み込む (再呼出、呼び出し、連続呼び出し、ユーザー指定呼び出し、背景呼出)。
    ''' </summary>
    Public Sub データ読込(ByVal 名前 As String, ByVal 行 As Integer)
        ' Holds one line at a time; it becomes Nothing at end of file, which ends the row loop.
        Dim 読込データ As String
        Dim 配列 As String()

        ' The file is decoded as Shift-JIS, so text fields such as 文字 and フォント keep their Japanese
        ' characters.
        Using fstr As New System.IO.StreamReader(名前, System.Text.Encoding.GetEncoding("shift-jis"))
            読込データ = fstr.ReadLine()

            書太郎 = 0
            ' An empty first line marks the file for doubled line widths and is treated as a
            ' header of "0".
            If 読込データ = "" Then
                書太郎 = 1
                読込データ = "0"
            End If

            配列 = 読込データ.Split(",")

            ' Only the first header field is used here, and it is converted to 回転角 implicitly. An
            ' empty field keeps the previous angle.
            If 配列(0) <> "" Then
                回転角 = 配列(0)
            End If

            ' Label5 takes the file's angle only while it still shows "0". A value already shown
            ' there is kept.
            If Label5.Text = "0" Then
                Label5.Text = 配列(0)
            End If

            線情報()

            読込データ = fstr.ReadLine()
            ' Data rows start at 行 (1 in 再呼出). Row 0 is left as cleared and is read only by the look-back checks.
            i = 行

            ' Reading stops at end of file or at a line whose leading number is 99999, so a line
            ' such as "99999,0" ends the data even if more lines follow it.
            While (IsNothing(読込データ) Or Val(読込データ) = 99999) = False

                ' Lines that start with 0 or with non-numeric text are skipped. i still advances
                ' at the bottom of the loop, so that row index keeps whatever it held before.
                If Val(読込データ) <> 0 Then

                    配列 = 読込データ.Split(",")
                    If 配列(0) <> "" Then


                        ' Field 0 is only tested for emptiness and is never stored. Fields 1 to 9
                        ' map straight to data rows 1 to 9 of column i.
                        data(1, i) = Val(配列(1))
                        data(2, i) = Val(配列(2))
                        data(3, i) = Val(配列(3))
                        data(4, i) = Val(配列(4))
                        data(5, i) = Val(配列(5))
                        data(6, i) = Val(配列(6))
                        ' The width has a floor of 1 before any doubling. For example, 0 becomes 1
                        ' and then 2 when 書太郎 is 1, and 3 becomes 6.
                        If data(6, i) < 1 Then
                            data(6, i) = 1
                        End If
                        If 書太郎 = 1 Then
                            data(6, i) = data(6, i) * 2
                        End If
                        data(7, i) = Val(配列(7))
                        data(8, i) = Val(配列(8))
                        data(9, i) = Val(配列(9))

                        ' For these types, columns 3 and 4 are forced to 0 whatever the file
                        ' holds.
                        If data(5, i) = 60 Or data(5, i) = 61 Or data(5, i) = 70 Or data(5, i) = 90 Or data(5, i) = 91 Or data(5, i) = 96 Then
                            data(3, i) = 0
                            data(4, i) = 0
                        End If
                    End If

                    ' A single type 100 row anywhere in the file is enough to put the load into
                    ' MIDI mode for 再呼出2.
                    If data(5, i) = 100 Then
                        作業フォルダ = "\MIDI関係"
                        MIDI拡張設定 = 6
                    End If

                    ' A type 1 row that follows a type 100 row, either directly or through up to
                    ' five more type 1 rows, gets width 1, overriding the floor and the doubling
                    ' above. For example, types 100, 1, 1 at rows 4, 5, 6 set data(6,5) and
                    ' data(6,6) to 1. At i = 1 this check reads row 0.
                    If data(5, i - 1) = 100 And data(5, i) = 1 Then
                        data(6, i) = 1
                    End If

                    If i > 2 Then
                        If data(5, i - 2) = 100 And data(5, i - 1) = 1 And data(5, i) = 1 Then
                            data(6, i) = 1
                        End If
                    End If

                    If i > 3 Then
                        If data(5, i - 3) = 100 And data(5, i - 2) = 1 And data(5, i - 1) = 1 And data(5, i) = 1 Then
                            data(6, i) = 1
                        End If
                    End If

                    If i > 4 Then
                        If data(5, i - 4) = 100 And data(5, i - 3) = 1 And data(5, i - 2) = 1 And data(5, i - 1) = 1 And data(5, i) = 1 Then
                            data(6, i) = 1
                        End If
                    End If

                    If i > 5 Then
                        If data(5, i - 5) = 100 And data(5, i - 4) = 1 And data(5, i - 3) = 1 And data(5, i - 2) = 1 And data(5, i - 1) = 1 And data(5, i) = 1 Then
                            data(6, i) = 1
                        End If
                    End If

                    If i > 6 Then
                        If i > 3 And data(5, i - 6) = 100 And data(5, i - 5) = 1 And data(5, i - 4) = 1 And data(5, i - 3) = 1 And data(5, i - 2) = 1 And data(5, i - 1) = 1 And data(5, i) = 1 Then
                            data(6, i) = 1
                        End If
                    End If

                    ' The same width-1 rule applies to up to six type 1 rows that follow a type 90
                    ' row.
                    If data(5, i - 1) = 90 And data(5, i) = 1 Then
                        data(6, i) = 1
                    End If

                    If i > 2 Then
                        If data(5, i - 2) = 90 And data(5, i - 1) = 1 And data(5, i) = 1 Then
                            data(6, i) = 1
                        End If
                    End If

                    If i > 3 Then
                        If data(5, i - 3) = 90 And data(5, i - 2) = 1 And data(5, i - 1) = 1 And data(5, i) = 1 Then
                            data(6, i) = 1
                        End If
                    End If

                    If i > 4 Then
                        If data(5, i - 4) = 90 And data(5, i - 3) = 1 And data(5, i - 2) = 1 And data(5, i - 1) = 1 And data(5, i) = 1 Then
                            data(6, i) = 1
                        End If
                    End If

                    If i > 5 Then
                        If i > 5 Then
                            If data(5, i - 5) = 90 And data(5, i - 4) = 1 And data(5, i - 3) = 1 And data(5, i - 2) = 1 And data(5, i - 1) = 1 And data(5, i) = 1 Then
                                data(6, i) = 1
                            End If
                        End If
                    End If

                    If i > 6 Then
                        If data(5, i - 6) = 90 And data(5, i - 5) = 1 And data(5, i - 4) = 1 And data(5, i - 3) = 1 And data(5, i - 2) = 1 And data(5, i - 1) = 1 And data(5, i) = 1 Then
                            data(6, i) = 1
                        End If
                    End If

                    ' Colour fields 7 to 9 are capped only from above. A value of 300 becomes 255,
                    ' while a negative value is kept as it is.
                    If data(7, i) > 255 Then
                        data(7, i) = 255
                    End If

                    If data(8, i) > 255 Then
                        data(8, i) = 255
                    End If

                    If data(9, i) > 255 Then
                        data(9, i) = 255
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

                    ' Field 10 is read as text for 碁盤 mode and for types 50 and 90 or more, which
                    ' covers 100 to 102. Every data row therefore needs at least eleven fields, or
                    ' 配列(10) throws.
                    If 碁盤 = 1 Or data(5, i) = 50 Or data(5, i) >= 90 Or data(5, i) = 100 Or data(5, i) = 101 Or data(5, i) = 102 Then
                        文字(i) = 配列(10)
                    Else
                        ' The row right after a type 50 row takes field 10 as a font name and
                        ' leaves data(10, i) untouched.
                        If data(5, i - 1) = 50 Or data(5, i) >= 90 Then
                            フォント(i) = 配列(10)
                        Else
                            ' Any other row takes field 10 as a numeric Z value, scaled when XZ比率
                            ' is set. For example, 40 with XZ比率 0.5 is stored as 20.
                            If XZ比率 <> 0 Then
                                data(10, i) = Val(配列(10)) * XZ比率
                            Else
                                data(10, i) = Val(配列(10))
                            End If
                        End If
                    End If

                End If

                読込データ = fstr.ReadLine()
                ' i counts every line read after the header, including skipped ones, so a row's
                ' index matches its line position offset by 行.
                i = i + 1

            End While


            fstr.Close()
        End Using
    End Sub

    ''' <summary>
    ''' Runs the post-load steps on the filled table. It rescales and redraws when Z was adjusted,
    ''' copies MIDI rows and starts midi3 when a type 100 row was read, and switches to the ３Ｄ図形
    ''' folder when the first row qualifies.
    ''' </summary>
    Public Sub 再呼出2()
        ' XZ比率 is reset before the redraw so the next load reads Z unscaled.
        If XZ比率 <> 0 Then
            ' The message and the rescale run only for a file read with a nonzero XZ比率.
            MsgBox("Ｚ座標を修正しました。", MsgBoxStyle.Exclamation, "ガイド")
            XZ比率 = 0
            拡大縮小2()

            ' Files with an empty first line get every width raised to at least 2. The loop walks
            ' from row 1 and stops at the first row of type 0, so it relies on the rows being
            ' contiguous.
            If 書太郎 = 1 Then
                i = 1
                While data(5, i) <> 0
                    If data(6, i) < 2 Then
                        data(6, i) = 2
                    End If
                    i = i + 1
                End While

                書太郎 = 0
            End If

            センタリング()
            センタリング()
            描画タイプ = 3
            ' Refresh clears the surface first, and paint描画 then draws the recentred data with
            ' 描画タイプ 3.
            Refresh()
            paint描画()

        End If

        ' Both values are set only by a type 100 row during the read, so plain drawings skip this
        ' block.
        If 作業フォルダ = "\MIDI関係" And MIDI拡張設定 = 6 Then
            背景 = 1

            ' i scans the rows from 1, and j packs the matching rows from index 10000 upward with
            ' no gaps.
            i = 1
            j = 10000
            While data(5, i) <> 0

                ' For example, rows 1 to 5 of types 100, 1, 101, 1, 0 copy row 1 to 10000 and row
                ' 3 to 10001, and the scan stops at row 5.
                If data(5, i) = 100 Or data(5, i) = 101 Or data(5, i) = 102 Then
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
                    j = j + 1
                End If
                i = i + 1
            End While

            ' midi3 is called with MIDI拡張設定 at 4 and the type 100 to 102 rows copied from index
            ' 10000.
            MIDI拡張設定 = 4
            midi3()
        End If

        'MIDI拡張設定
        If data(5, 1) < 63 And data(10, 1) > 0 Then
            作業フォルダ = "\３Ｄ図形"
            拡張設定 = 1
            拡張設定ToolStripMenuItem.BackColor = Color.Gold
            ' This is reached when row 1 has a type below 63 and a positive Z, for example type 1
            ' with Z 5. The form then stays in ３Ｄ図形 mode with the 拡張設定 menu item coloured gold.
            Exit Sub
        End If

    End Sub

#End Region

#Region "手書き風呼び出し"

    ''' <summary>
    ''' 5:手書き風呼び出し
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub 手書き風呼び出しToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 手書き風呼び出しToolStripMenuItem.Click

        'MIDI関係解除
        If 拡張設定 = 1 And 作業フォルダ <> "\３Ｄ図形" And 作業フォルダ <> "手書き風描画" Then
            楽器呼出1()
            楽器呼出2()
            作業フォルダ = "\MIDI関係"
        End If

        ' This handler repeats 呼び出し (再呼出 after clearing ファイル名) step for step. Any change
        ' to the parsing or the post-load steps must be made in both.
        If 拡張設定 = 2 And 作業フォルダ <> "\３Ｄ図形" And 作業フォルダ <> "手書き風描画" Then
            楽器呼出1()
            作業フォルダ = "\MIDI関係"
        End If

        ' As in 再呼出, 碁盤 mode ends the application before anything is loaded.
        If 碁盤 = 1 Then
            MessageBox.Show("このツールはこれで終了します。", "ガイド")
            End
        End If

        拡張設定クリア()
        全クリア()

        呼出スタイル = 3            '呼出スタイル

        背景 = 0                    '背景画像クリア
        ' MIDI拡張設定 is cleared here and set to 6 only if the file contains a type 100 row.
        MIDI拡張設定 = 0
        作業フォルダ = "手書き風描画"
        ' The dialog starts in the MIDI folder when 楽器コード1 is set.
        If 楽器コード1 <> "" Then
            OpenFileDialog1.InitialDirectory = stCurrentDir + "\MIDI関係"
        Else
            OpenFileDialog1.InitialDirectory = stCurrentDir + "\" + 作業フォルダ
        End If

        ' ファイル名 is cleared so the dialog always opens; left set, the previous file would be
        ' read again without asking.
        ファイル名 = ""
        ' ファイル名 was just cleared, so this test always passes and the dialog always opens.
        If ファイル名 = "" Then

            OpenFileDialog1.Filter = "描画 Files (*.txt *.mem *.csv)|*.txt;*.mem;*.csv|All Files (*.*)|*.*"
            OpenFileDialog1.FilterIndex = 1
            OpenFileDialog1.FileName = ""

            If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                ファイル名 = OpenFileDialog1.FileName
            End If
        End If

        ' The dialog's FileName was cleared before it opened, so a cancelled dialog leaves it
        ' empty and the handler stops here.
        If OpenFileDialog1.FileName = "" Then
            Exit Sub
        End If

        Dim 読込データ As String
        Dim 配列 As String()

        ' The file is read from the dialog's FileName rather than from ファイル名. After an OK the two
        ' hold the same path.
        Using fstr As New System.IO.StreamReader(OpenFileDialog1.FileName, System.Text.Encoding.GetEncoding("shift-jis"))

            読込データ = fstr.ReadLine()

            書太郎 = 0
            If 読込データ = "" Then
                書太郎 = 1
                読込データ = "0"
            End If

            配列 = 読込データ.Split(",")     '値の抽出

            If 配列(0) <> "" Then
                回転角 = 配列(0)
            End If

            If Label5.Text = "0" Then
                Label5.Text = 配列(0)
            End If

            線情報()

            読込データ = fstr.ReadLine()
            ' Rows always start at 1 here, which matches 再呼出's call of データ読込 with 行 = 1.
            i = 1

            ' The loop ends at end of file or at a line whose leading number is 99999.
            While (IsNothing(読込データ) Or Val(読込データ) = 99999) = False

                If Val(読込データ) <> 0 Then

                    配列 = 読込データ.Split(",")
                    If 配列(0) <> "" Then
                        data(1, i) = Val(配列(1))
                        data(2, i) = Val(配列(2))
                        data(3, i) = Val(配列(3))
                        data(4, i) = Val(配列(4))
                        data(5, i) = Val(配列(5))
                        data(6, i) = Val(配列(6))
                        If data(6, i) < 1 Then
                            data(6, i) = 1
                        End If
                        If 書太郎 = 1 Then
                            data(6, i) = data(6, i) * 2
                        End If
                        data(7, i) = Val(配列(7))
                        data(8, i) = Val(配列(8))
                        data(9, i) = Val(配列(9))

                        If data(5, i) = 60 Or data(5, i) = 61 Or data(5, i) = 70 Or data(5, i) = 90 Or data(5, i) = 91 Or data(5, i) = 96 Then
                            data(3, i) = 0
                            data(4, i) = 0
                        End If
                    End If

                    If data(5, i) = 100 Then
                        作業フォルダ = "\MIDI関係"
                        MIDI拡張設定 = 6
                    End If

                    ' The chain rule gives width 1 to up to six type 1 rows after a type 100 row.
                    ' At i = 1 this reads row 0.
                    If data(5, i - 1) = 100 And data(5, i) = 1 Then
                        data(6, i) = 1
                    End If

                    If i > 2 Then
                        If data(5, i - 2) = 100 And data(5, i - 1) = 1 And data(5, i) = 1 Then
                            data(6, i) = 1
                        End If
                    End If

                    If i > 3 Then
                        If data(5, i - 3) = 100 And data(5, i - 2) = 1 And data(5, i - 1) = 1 And data(5, i) = 1 Then
                            data(6, i) = 1
                        End If
                    End If

                    If i > 4 Then
                        If data(5, i - 4) = 100 And data(5, i - 3) = 1 And data(5, i - 2) = 1 And data(5, i - 1) = 1 And data(5, i) = 1 Then
                            data(6, i) = 1
                        End If
                    End If

                    If i > 5 Then
                        If data(5, i - 5) = 100 And data(5, i - 4) = 1 And data(5, i - 3) = 1 And data(5, i - 2) = 1 And data(5, i - 1) = 1 And data(5, i) = 1 Then
                            data(6, i) = 1
                        End If
                    End If

                    If i > 6 Then
                        If i > 3 And data(5, i - 6) = 100 And data(5, i - 5) = 1 And data(5, i - 4) = 1 And data(5, i - 3) = 1 And data(5, i - 2) = 1 And data(5, i - 1) = 1 And data(5, i) = 1 Then
                            data(6, i) = 1
                        End If
                    End If

                    ' The same width-1 chain applies after a type 90 row.
                    If data(5, i - 1) = 90 And data(5, i) = 1 Then
                        data(6, i) = 1
                    End If

                    If i > 2 Then
                        If data(5, i - 2) = 90 And data(5, i - 1) = 1 And data(5, i) = 1 Then
                            data(6, i) = 1
                        End If
                    End If

                    If i > 3 Then
                        If data(5, i - 3) = 90 And data(5, i - 2) = 1 And data(5, i - 1) = 1 And data(5, i) = 1 Then
                            data(6, i) = 1
                        End If
                    End If

                    If i > 4 Then
                        If data(5, i - 4) = 90 And data(5, i - 3) = 1 And data(5, i - 2) = 1 And data(5, i - 1) = 1 And data(5, i) = 1 Then
                            data(6, i) = 1
                        End If
                    End If

                    If i > 5 Then
                        If i > 5 Then
                            If data(5, i - 5) = 90 And data(5, i - 4) = 1 And data(5, i - 3) = 1 And data(5, i - 2) = 1 And data(5, i - 1) = 1 And data(5, i) = 1 Then
                                data(6, i) = 1
                            End If
                        End If
                    End If

                    If i > 6 Then
                        If data(5, i - 6) = 90 And data(5, i - 5) = 1 And data(5, i - 4) = 1 And data(5, i - 3) = 1 And data(5, i - 2) = 1 And data(5, i - 1) = 1 And data(5, i) = 1 Then
                            data(6, i) = 1
                        End If
                    End If

                    ' Colours are capped at 255 from above only.
                    If data(7, i) > 255 Then
                        data(7, i) = 255
                    End If

                    If data(8, i) > 255 Then
                        data(8, i) = 255
                    End If

                    If data(9, i) > 255 Then
                        data(9, i) = 255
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

                    ' Field 10 holds text for 碁盤 mode and types 50 or 90 and above, a font on the
                    ' row after a type 50 row, and a scaled Z value otherwise.
                    If 碁盤 = 1 Or data(5, i) = 50 Or data(5, i) >= 90 Or data(5, i) = 100 Or data(5, i) = 101 Or data(5, i) = 102 Then
                        文字(i) = 配列(10)
                    Else
                        If data(5, i - 1) = 50 Or data(5, i) >= 90 Then
                            フォント(i) = 配列(10)
                        Else
                            If XZ比率 <> 0 Then
                                data(10, i) = Val(配列(10)) * XZ比率
                            Else
                                data(10, i) = Val(配列(10))
                            End If
                        End If
                    End If

                End If

                読込データ = fstr.ReadLine()
                i = i + 1

            End While

            fstr.Close() 'ファイルクローズ
        End Using

        ' These are the same post-load steps as 再呼出2, written inline: rescale and redraw, then
        ' handle MIDI, then the ３Ｄ図形 switch.
        If XZ比率 <> 0 Then
            MsgBox("Ｚ座標を修正しました。", MsgBoxStyle.Exclamation, "ガイド")
            XZ比率 = 0
            拡大縮小2()

            If 書太郎 = 1 Then
                i = 1
                While data(5, i) <> 0
                    If data(6, i) < 2 Then
                        data(6, i) = 2
                    End If
                    i = i + 1
                End While

                書太郎 = 0
            End If

            センタリング()
            センタリング()
            描画タイプ = 3
            Refresh()
            paint描画()

        End If


        ' MIDI rows are packed from index 10000 before midi3 runs with MIDI拡張設定 at 4.
        If 作業フォルダ = "\MIDI関係" And MIDI拡張設定 = 6 Then
            背景 = 1

            i = 1
            j = 10000
            While data(5, i) <> 0

                If data(5, i) = 100 Or data(5, i) = 101 Or data(5, i) = 102 Then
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
                    j = j + 1
                End If
                i = i + 1
            End While

            MIDI拡張設定 = 4
            midi3()
        End If

        'MIDI拡張設定
        If data(5, 1) < 63 And data(10, 1) > 0 Then
            作業フォルダ = "\３Ｄ図形"
            拡張設定 = 1
            拡張設定ToolStripMenuItem.BackColor = Color.Gold
            ' Row 1 with a type below 63 and a positive Z leaves the form in ３Ｄ図形 mode.
            Exit Sub
        End If

    End Sub

#End Region

#Region "スティックピクチャー呼出"

    ''' <summary>
    ''' 6:スティックピクチャー呼出
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub スティックピクチャー呼出ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles スティックピクチャー呼出ToolStripMenuItem.Click

        ' The picture and the background flag are cleared before the dialog, so a cancelled dialog
        ' still leaves them cleared.
        PictureBox1.Image = Nothing
        背景 = 0

        描画データ初期化()

        ' Stick-picture files are looked for in the 動作解析 folder, with the same filter as the other
        ' loads.
        OpenFileDialog1.InitialDirectory = stCurrentDir + "\動作解析"

        OpenFileDialog1.Filter = "描画 Files (*.txt *.mem *.csv)|*.txt;*.mem;*.csv|All Files (*.*)|*.*"
        OpenFileDialog1.FilterIndex = 1
        OpenFileDialog1.FileName = ""

        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then

            ファイル名 = OpenFileDialog1.FileName

            Dim cnt As Integer
            Dim 改行 As String
            Dim 配列 As String()

            ' 描画データ初期化 runs again once the file is open, so the table is cleared right before the
            ' rows are written.
            Using 入力 As New System.IO.StreamReader(OpenFileDialog1.FileName, System.Text.Encoding.GetEncoding("shift-jis"))

                描画データ初期化()

                ' An empty file gives Nothing here, which Split turns into one empty field.
                改行 = 入力.ReadLine()
                配列 = Split(改行, ",")

                ' The first header field sets 回転角. An empty header gives one empty field and keeps
                ' the old angle.
                If 配列(0) <> "" Then
                    回転角 = 配列(0)
                End If

                ' cnt counts the header fields by counting its commas plus one.
                cnt = 1
                For n As Integer = 1 To Len(改行)
                    If Mid(改行, n, 1) = "," Then
                        cnt = cnt + 1
                    End If
                Next n

                ' A cycle value is read only when the header has exactly two fields. For example,
                ' "30,12" gives cnt 2 and サイクル 12, while "30" or "30,12,5" leaves サイクル unchanged.
                If cnt = 2 Then
                    サイクル = Val(配列(1))
                End If

                線情報()

                改行 = 入力.ReadLine()

                ' Rows start at 1, and i advances for every line, including skipped ones.
                i = 1
                ' Unlike the other loads, there is no 99999 end marker here: every line up to the
                ' end of the file is read.
                While IsNothing(改行) = False

                    ' A line is used only when its leading number is nonzero and its first field
                    ' is not empty. There is no width floor and no doubling in this load.
                    If Val(改行) <> 0 And 改行.Split(",")(0) <> "" Then
                        配列 = 改行.Split(",")
                        data(1, i) = Val(配列(1))
                        data(2, i) = Val(配列(2))
                        data(3, i) = Val(配列(3))
                        data(4, i) = Val(配列(4))
                        data(5, i) = Val(配列(5))
                        data(6, i) = Val(配列(6))
                        data(7, i) = Val(配列(7))
                        data(8, i) = Val(配列(8))
                        data(9, i) = Val(配列(9))
                        ' Only types 60, 61 and 70 have columns 3 and 4 cleared here. Types 90, 91
                        ' and 96 keep their values.
                        If data(5, i) = 60 Or data(5, i) = 61 Or data(5, i) = 70 Then
                            data(3, i) = 0
                            data(4, i) = 0
                        End If

                        ' Colour fields are capped at 255 from above, as in the other loads.
                        If data(7, i) > 255 Then
                            data(7, i) = 255
                        End If
                        If data(8, i) > 255 Then
                            data(8, i) = 255
                        End If
                        If data(9, i) > 255 Then
                            data(9, i) = 255
                        End If

                        ' Here only types 50, 90 and 100 take field 10 as text. Types 101, 102 and
                        ' others above 90 fall through to the font or Z branches.
                        If data(5, i) = 50 Or data(5, i) = 90 Or data(5, i) = 100 Then
                            文字(i) = 配列(10)
                        Else
                            ' The row after a type 50 row takes field 10 as a font name.
                            If data(5, i - 1) = 50 Then
                                フォント(i) = 配列(10)
                            Else
                                If XZ比率 <> 0 Then
                                    data(10, i) = Val(配列(10)) * XZ比率
                                Else
                                    data(10, i) = Val(配列(10))
                                End If
                            End If
                        End If

                    End If
                    改行 = 入力.ReadLine()
                    i = i + 1
                End While

                入力.Close() 'ファイルクローズ
            End Using

            ' XZ比率 is reset after the read, but unlike 再呼出2 there is no rescale here.
            If XZ比率 <> 0 Then
                ' This message uses the error icon, while the other loads use an exclamation for
                ' the same text.
                MessageBox.Show("Ｚ座標を修正しました。", "ガイド", MessageBoxButtons.OK, MessageBoxIcon.Error)
                XZ比率 = 0
            End If

            ' The surface is refreshed and the data recentred once before 描画 draws with 描画タイプ 4.
            Refresh()
            センタリング()
            ' Label5 is set to 1 here instead of taking the file's angle as the other loads do.
            Label5.Text = 1
            描画タイプ = 4
            描画()

        End If

    End Sub

#End Region

#Region "色彩変更の参照"

    ''' <summary>
    ''' 12:色彩変更の参照
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub 黒ToolStripMenuItem_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 黒ToolStripMenuItem.Click

        赤 = 0
        緑 = 0
        青 = 0
        色変更()
        線情報()

    End Sub

    ''' <summary>
    ''' 13:色彩変更の参照
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub 青ToolStripMenuItem_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 青ToolStripMenuItem.Click
        赤 = 0
        緑 = 0
        青 = 255
        色変更()
        線情報()
    End Sub

    ''' <summary>
    ''' 14:色彩変更の参照
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub 赤ToolStripMenuItem_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 赤ToolStripMenuItem.Click
        赤 = 255
        緑 = 0
        青 = 0
        色変更()
        線情報()
    End Sub

    ''' <summary>
    ''' 15:色彩変更の参照
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ピンクToolStripMenuItem_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ピンクToolStripMenuItem.Click
        赤 = 255
        緑 = 0
        青 = 255
        色変更()
        線情報()
    End Sub

    ''' <summary>
    ''' 16:色彩変更の参照
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub 水色ToolStripMenuItem_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 水色ToolStripMenuItem.Click
        赤 = 0
        緑 = 255
        青 = 255
        色変更()
        線情報()
    End Sub

    ''' <summary>
    ''' 17:色彩変更の参照
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub 緑ToolStripMenuItem_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 緑ToolStripMenuItem.Click
        赤 = 0
        緑 = 255
        青 = 0
        色変更()
        線情報()
    End Sub

    ''' <summary>
    ''' 18:色彩変更の参照
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub 黄色ToolStripMenuItem_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 黄色ToolStripMenuItem.Click
        赤 = 255
        緑 = 255
        青 = 0
        色変更()
        線情報()
    End Sub

    ''' <summary>
    ''' 19:色彩変更の参照
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub 白ToolStripMenuItem_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 白ToolStripMenuItem.Click
        赤 = 255
        緑 = 255
        青 = 255
        色変更()
        線情報()
    End Sub

    ''' <summary>
    ''' 20:キャリブレーション
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub キャリブレーションToolStripMenuItem_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles キャリブレーションToolStripMenuItem.Click

        キャリブレーション = 1

        ' キャリブレーション is already 1 while this prompt is open. Cancelling puts it back to 0, so
        ' calibration mode stays on only after OK.
        If MessageBox.Show("Ｘ１，Ｙ１ の基準座標をクリックしてください", "ガイド", MessageBoxButtons.OKCancel, MessageBoxIcon.Information) <> Windows.Forms.DialogResult.OK Then
            キャリブレーション = 0
            Exit Sub
        End If

        ' After OK, ren is set to 1, the picture box shows a cross cursor, and キャリブレーション stays 1.
        ren = 1
        PictureBox1.Cursor = Cursors.Cross
        Refresh()

    End Sub

#End Region

End Class

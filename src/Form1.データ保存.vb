' Saves and loads the form's shared drawing table `data`, whose rows are indexed by the shared
' field i and which has parallel text arrays 文字 and フォント. A row whose column 5 is 0 marks the end
' of the table, and each loop here relies on that. The old-format loader reads a shift-jis file
' and appends rows after the first empty row, scaling and clamping values, and then redraws. 保存2
' writes rows to a user-chosen file through file number 1. 分割保存 writes them without a dialog into
' numbered files, starting a new file at each type-70 row.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Const data_suu As Integer = 60000
    Public 楽器コード1, 楽器コード2 As String
    ''' <summary>
    ''' 文字 and フォント hold one string per row, indexed like the rows of `data`. Their indices run from
    ''' 0 to data_suu.
    ''' </summary>
    Public 作業フォルダ, 回転角, ファイル名, 上書ファイル名, 文字(data_suu), フォント(data_suu) As String
    Public shift As Integer
    Public データ追加 As Integer
    Public 拡張設定 As Integer
    Public チェックリスト As Integer
    Public 碁盤 As Integer
    Public 保存開始 As Integer
    Public サイクル As Integer

    Private stCurrentDir As String

    ''' <summary>
    ''' Redraws only when チェックリスト is 1. In either case it takes the line width from NumericUpDown1.
    ''' </summary>
    Public Sub 色変更()
        If チェックリスト = 1 Then
            描画()
        End If
        太さ = NumericUpDown1.Value
    End Sub

    Private Sub 旧連続データToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs)
        OpenFileDialog1.Filter = "描画 Files (*.mem)|*.mem|All Files (*.*)|*.*"
        OpenFileDialog1.FilterIndex = 1
        OpenFileDialog1.FileName = ""
        If OpenFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            Dim tp As String
            Using sr As New System.IO.StreamReader(OpenFileDialog1.FileName, System.Text.Encoding.GetEncoding("shift-jis"))
                i = 1
                ' The first field of the first line gives the line width. If that field is empty,
                ' the current 太さ is kept.
                tp = sr.ReadLine()
                Dim spl As String() = tp.Split(",")
                If spl(0) <> "" Then
                    太さ = spl(0)
                End If
                線情報()
                tp = sr.ReadLine()
                ' Moves i to the first free row, where column 5 is 0, so that loaded rows are
                ' appended after existing ones. 開始 records that row.
                Do
                    If data(5, i) = 0 Then
                        Exit Do
                    End If
                    i = i + 1
                Loop
                開始 = i
                Do Until IsNothing(tp)
                    ' A line that evaluates to 99999 is skipped, but i still advances at the end
                    ' of the loop, so each file line still takes one row index.
                    If Val(tp) <> 99999 Then
                        ' A line whose first field is empty is skipped.
                        spl = tp.Split(",")
                        ' Each data line is expected to have at least eleven comma-separated
                        ' fields, because spl(1) to spl(10) are read.
                        If spl(0) <> "" Then
                            data(1, i) = Val(spl(1))
                            data(2, i) = Val(spl(2))
                            data(3, i) = Val(spl(3))
                            data(4, i) = Val(spl(4))
                            data(5, i) = Val(spl(5))
                            data(6, i) = Val(spl(6))
                            data(7, i) = Val(spl(7))
                            data(8, i) = Val(spl(8))
                            data(9, i) = Val(spl(9))
                            ' Positive values in columns 1 to 4 are divided by 10, so 125 becomes
                            ' 12.5. Zero and negative values are left as they are.
                            If data(1, i) > 0 Then
                                data(1, i) = data(1, i) / 10
                            End If
                            If data(2, i) > 0 Then
                                data(2, i) = data(2, i) / 10
                            End If
                            If data(3, i) > 0 Then
                                data(3, i) = data(3, i) / 10
                            End If
                            If data(4, i) > 0 Then
                                data(4, i) = data(4, i) / 10
                            End If
                            ' Column 6 is divided by 3.5 and then raised to at least 2. For
                            ' example, 14 becomes 4, 5 becomes about 1.43 and is raised to 2, and
                            ' 0 becomes 2.
                            If data(6, i) > 0 Then
                                data(6, i) = data(6, i) / 3.5
                            End If
                            If data(6, i) < 2 Then
                                data(6, i) = 2
                            End If
                            ' Columns 7 to 9 are capped at 255. Negative values are not changed.
                            If data(7, i) > 255 Then
                                data(7, i) = 255
                            End If
                            If data(8, i) > 255 Then
                                data(8, i) = 255
                            End If
                            If data(9, i) > 255 Then
                                data(9, i) = 255
                            End If
                            ' Rows of type 50 keep the eleventh field in 文字. Every other type
                            ' keeps it in フォント.
                            If data(5, i) = 50 Then
                                文字(i) = spl(10)
                            Else
                                フォント(i) = spl(10)
                            End If
                        End If
                    End If
                    tp = sr.ReadLine()
                    i = i + 1
                Loop
                sr.Close()
            End Using
            描画タイプ = 0
            描画()
        End If
    End Sub

    Private Sub SaveToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles SaveToolStripMenuItem.Click
        保存()
    End Sub

    Public Sub 保存()
        保存2()
    End Sub

    Public Sub 保存2()
        Dim spl2 As Integer
        Dim append As Integer
        Dim point As Integer = 1

        ' Sets spl2 to 1 if any 文字 entry from index 1 onward is non-empty. The scan stops once
        ' point passes data_suu.
        Do
            If 文字(point) <> "" Then
                spl2 = 1
                Exit Do
            End If
            point = point + 1
            If point > data_suu Then
                Exit Do
            End If
        Loop
        ' With 拡張設定 set to 3 outside the "\３Ｄ図形" folder, only text rows are written. The skip
        ' further down matches this warning.
        If 拡張設定 = 3 And 作業フォルダ <> "\３Ｄ図形" Then
            MessageBox.Show("文字列のみ保存します。", "ガイド", MessageBoxButtons.OK, MessageBoxIcon.None)
        End If

        SaveFileDialog1.InitialDirectory = stCurrentDir + 作業フォルダ
        SaveFileDialog1.Filter = "描画 Files (*.txt *.csv)|*.txt;*.csv|All Files (*.*)|*.*"
        SaveFileDialog1.FilterIndex = 1
        SaveFileDialog1.FileName = ファイル名

        If SaveFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            上書ファイル名 = SaveFileDialog1.FileName
            ファイル名 = 上書ファイル名
            Try
                ' File number 1 is opened for output, so an existing file is replaced. Label5.Text
                ' is written first as the header line.
                FileOpen(1, SaveFileDialog1.FileName, OpenMode.Output)
                PrintLine(1, Label5.Text)
                i = 1
                Do  ' イベント繰り返し
                    If data(5, i) = 0 Then
                        Exit Do
                    ElseIf data(5, i) = 101 Or data(5, i) = 102 Then
                        PrintLine(1, i & "," & data(1, i) & "," & data(2, i) & "," & data(3, i) & "," & data(4, i) & "," & data(5, i) & "," & data(6, i) & "," & data(7, i) & "," & data(8, i) & "," & data(9, i) & "," & 文字(i))
                    Else
                        ' Before the first type-100 row, if 楽器コード1 is set, two rows numbered 1 and
                        ' 2 with types 101 and 102 are inserted. Column 9 of that type-100 row is
                        ' overwritten with Label5.Text. The append flag keeps this to a single
                        ' insertion.
                        If 楽器コード1 <> "" And data(5, i) = 100 And append = 0 Then
                            PrintLine(1, "1,0,0,0,0,101,0,0,0,0," & 楽器コード1)
                            PrintLine(1, "2,0,0,0,0,102,0,0,0,0," & 楽器コード2)
                            data(9, i) = Label5.Text
                            append = 1
                        End If
                        ' When 碁盤 is 1, or for types 50, 90 and above, and 100, the row is written
                        ' with 文字. Under 拡張設定 3 only the text itself is written.
                        If 碁盤 = 1 Or data(5, i) = 50 Or data(5, i) >= 90 Or data(5, i) = 100 Then
                            If 拡張設定 = 3 Then
                                PrintLine(1, 文字(i))
                            Else
                                PrintLine(1, i & "," & data(1, i) & "," & data(2, i) & "," & data(3, i) & "," & data(4, i) & "," & data(5, i) & "," & data(6, i) & "," & data(7, i) & "," & data(8, i) & "," & data(9, i) & "," & 文字(i))
                            End If
                        Else
                            ' point is reused here as a row offset taken from Label5.Text.
                            point = Val(Label5.Text)
                            If 拡張設定 = 3 And 作業フォルダ <> "\３Ｄ図形" Then
                                i = i + 1
                                Continue Do
                            ElseIf point > 0 And i > point And データ追加 = 1 Then
                                If data(1, i) = data(1, i - point) And data(2, i) = data(2, i - point) And data(3, i) = data(3, i - point) And data(4, i) = data(4, i - point) Then
                                    i = i + 1
                                    Continue Do
                                End If
                                ' A positive column 10 is written as the eleventh field in place
                                ' of フォント.
                                If data(10, i) > 0 Then
                                    PrintLine(1, i & "," & data(1, i) & "," & data(2, i) & "," & data(3, i) & "," & data(4, i) & "," & data(5, i) & "," & data(6, i) & "," & data(7, i) & "," & data(8, i) & "," & data(9, i) & "," & data(10, i))
                                Else
                                    PrintLine(1, i & "," & data(1, i) & "," & data(2, i) & "," & data(3, i) & "," & data(4, i) & "," & data(5, i) & "," & data(6, i) & "," & data(7, i) & "," & data(8, i) & "," & data(9, i) & "," & フォント(i))
                                End If
                            ElseIf data(10, i) > 0 Then
                                PrintLine(1, i & "," & data(1, i) & "," & data(2, i) & "," & data(3, i) & "," & data(4, i) & "," & data(5, i) & "," & data(6, i) & "," & data(7, i) & "," & data(8, i) & "," & data(9, i) & "," & data(10, i))
                            Else
                                PrintLine(1, i & "," & data(1, i) & "," & data(2, i) & "," & data(3, i) & "," & data(4, i) & "," & data(5, i) & "," & data(6, i) & "," & data(7, i) & "," & data(8, i) & "," & data(9, i) & "," & フォント(i))
                            End If
                        End If
                    End If
                    i = i + 1
                Loop
            Catch ex As Exception
                ' Any exception while writing shows this message. Finally still closes file number
                ' 1, so the handle is not left open.
                MessageBox.Show("書き込みエラーが発生しました。", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                FileClose(1)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Writes without a dialog to stCurrentDir\&lt;n&gt;.txt, where n starts at the value of
    ''' Label5.Text. Each file begins with 回転角, followed by サイクル when it is positive.
    ''' </summary>
    Public Sub 分割保存()
        保存開始 = Val(Label5.Text)
        ファイル名 = stCurrentDir + "\" & 保存開始 & ".txt"
        FileOpen(1, ファイル名, OpenMode.Output)
        If サイクル > 0 Then
            PrintLine(1, 回転角 & "," & サイクル)
        Else
            PrintLine(1, 回転角)
        End If
        i = 1
        Do  ' イベント繰り返し
            If data(5, i) = 0 Then
                Exit Do
            ElseIf data(5, i) = 70 Then '読込文があれば
                i = i + 1
                FileClose(1)
                保存開始 = 保存開始 + 1
                ファイル名 = stCurrentDir + "\" & 保存開始 & ".txt"
                FileOpen(1, ファイル名, OpenMode.Output)
                If サイクル > 0 Then
                    PrintLine(1, 回転角 & "," & サイクル)
                Else
                    PrintLine(1, 回転角)
                End If
                ' The row after the marker goes through the checks above again, so an end row or
                ' another marker is not written as data.
                Continue Do
            End If
            ' Chooses the eleventh field the same way 保存2 does: 文字 for types 50, 90 and above, and
            ' 100; otherwise column 10 if positive, else フォント. Unlike 保存2, 碁盤 is not consulted.
            If data(5, i) = 50 Or data(5, i) >= 90 Or data(5, i) = 100 Then
                PrintLine(1, i & "," & data(1, i) & "," & data(2, i) & "," & data(3, i) & "," & data(4, i) & "," & data(5, i) & "," & data(6, i) & "," & data(7, i) & "," & data(8, i) & "," & data(9, i) & "," & 文字(i))
            ElseIf data(10, i) > 0 Then
                PrintLine(1, i & "," & data(1, i) & "," & data(2, i) & "," & data(3, i) & "," & data(4, i) & "," & data(5, i) & "," & data(6, i) & "," & data(7, i) & "," & data(8, i) & "," & data(9, i) & "," & data(10, i))
            Else
                PrintLine(1, i & "," & data(1, i) & "," & data(2, i) & "," & data(3, i) & "," & data(4, i) & "," & data(5, i) & "," & data(6, i) & "," & data(7, i) & "," & data(8, i) & "," & data(9, i) & "," & フォント(i))
            End If
            i = i + 1
        Loop
        ' Closes the last numbered file once the end row is reached.
        FileClose(1)
    End Sub

    Private Sub 上書き保存ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles 上書き保存ToolStripMenuItem.Click
        上書き保存()
    End Sub

End Class

' Loads layout rows from one of two Shift-JIS CSV text files, chosen by ファイル名, into the shared
' data array from row 10000 upward. The same code builds guide-line rows from two reference rows,
' chains numbered file loads from a menu, toggles a pinpoint-move mode and resizes PictureBox1.
' 行追加1 appends a transformed copy of the first rows at the mouse position. In data, columns 1-4
' are x/y coordinate pairs, which are shifted by x修正 and y修正 on load. Column 5 is a type code,
' where 0 marks an empty row, columns 7-9 are red, green and blue, and column 10 holds an extra
' value.
Imports System.Console
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Toggled between 0 and 1 by the ピンポイント移動 menu handler; any value other than 1 is turned into
    ''' 1 on the next click.
    ''' </summary>
    Public ピンポイント2 As Integer

    Private Sub 大的呼出()
        Dim b As Integer
        Dim csvデータ As String
        Dim n As Integer
        Dim re As System.IO.StreamReader
        Dim ss() As String
        Dim ファイル名2 As String '大的保存用
        ' Any ファイル名 other than exactly "ピストル.mem" selects the F-prefixed file. The path is built
        ' by plain string concatenation of stCurrentDir and 作業フォルダ.
        If ファイル名 = "ピストル.mem" Then

            ファイル名2 = stCurrentDir + 作業フォルダ + "\P大的.txt"
        Else
            ファイル名2 = stCurrentDir + 作業フォルダ + "\F大的.txt"
        End If
        'テキストファイルを読み込む
        re = New System.IO.StreamReader(ファイル名2, System.Text.Encoding.GetEncoding("shift-jis"))
        '１行目の文字列を読み込み、csvDataに格納する
        csvデータ = re.ReadLine()
        ' An empty first field leaves 回転角 unchanged; otherwise the string is converted implicitly
        ' on assignment.
        ss = csvデータ.Split(",") '1行目の処理 角度を取得
        If ss(0) <> "" Then
            回転角 = ss(0)
        End If
        '1行目のサイクル数を取得
        b = 1
        ' b ends as the number of comma-separated fields. For example, "90,4" gives b = 2, so サイクル
        ' becomes 4, while "90" or "90,4,1" leave サイクル as it was.
        For n = 1 To Len(csvデータ)
            If Mid(csvデータ, n, 1) = "," Then
                b = b + 1
            End If
        Next

        If b = 2 Then
            サイクル = Val(ss(1))
        End If

        ' 線情報 runs after the header has set 回転角 and サイクル and before any data row is stored.
        Call 線情報()
        csvデータ = re.ReadLine() '2行目から終わりの１行手前まで
        ' Every line after the header advances i, including skipped lines, so file line k (k ≥ 2)
        ' always lands on row 9998 + k.
        i = 10000
        Do Until IsNothing(csvデータ) = True
            ' Val reads only the leading number of the whole line, so a line whose first field is
            ' 0, blank or non-numeric is skipped.
            If Val(csvデータ) <> 0 AndAlso csvデータ.Split(",")(0) <> "" Then
                ss = csvデータ.Split(",")
                ' A zero coordinate is neither shifted nor written, so the row keeps whatever
                ' value it already held in that column. For example, "3,0,20,…" with x修正 = 5
                ' leaves data(1, i) untouched.
                If Val(ss(1)) <> 0 Then
                    data(1, i) = Val(ss(1)) + x修正
                End If
                If Val(ss(2)) <> 0 Then
                    data(2, i) = Val(ss(2)) + y修正
                End If
                If Val(ss(3)) <> 0 Then
                    data(3, i) = Val(ss(3)) + x修正
                End If
                If Val(ss(4)) <> 0 Then
                    data(4, i) = Val(ss(4)) + y修正
                End If
                data(5, i) = Val(ss(5))
                data(6, i) = Val(ss(6))
                data(7, i) = Val(ss(7))
                data(8, i) = Val(ss(8))
                data(9, i) = Val(ss(9))
                '１つの場合は２、３番も０にする
                If data(5, i) = 60 Or data(5, i) = 61 Or data(5, i) = 70 Then
                    ' This runs after the offsets are added, so types 60, 61 and 70 end with
                    ' columns 3 and 4 at zero even when the file gives values.
                    data(3, i) = 0
                    data(4, i) = 0
                End If
                ' Only the upper bound of the colour channels is enforced; negative values pass
                ' through.
                If data(7, i) > 255 Then data(7, i) = 255
                If data(8, i) > 255 Then data(8, i) = 255
                If data(9, i) > 255 Then data(9, i) = 255
                ' Column 10 holds text for a type-50 row and a font for the row right after one;
                ' for every other row it is numeric. At i = 10000 the check reads row 9999, which
                ' this loop never writes.
                If data(5, i) = 50 Then '50番の時
                    文字(i) = ss(10)
                ElseIf data(5, i - 1) = 50 Then
                    フォント(i) = ss(10)
                Else
                    data(10, i) = Val(ss(10))
                End If
            End If
            csvデータ = re.ReadLine()    '２行目を読み込む
            i = i + 1
        Loop

        re.Close()
    End Sub
    ''' <summary>
    ''' Same file format and per-row rules as 大的呼出, reading the S-prefixed... P小的 or F小的 file
    ''' instead.
    ''' </summary>
    Private Sub 小的呼出()
        Dim b As Integer
        Dim csvデータ As String
        Dim n As Integer
        Dim re As System.IO.StreamReader
        Dim ss() As String
        Dim ファイル名2 As String '小的保存用
        If ファイル名 = "ピストル.mem" Then
            ファイル名2 = stCurrentDir + 作業フォルダ + "\P小的.txt"
        Else
            ファイル名2 = stCurrentDir + 作業フォルダ + "\F小的.txt"
        End If
        'テキストファイルを読み込む
        re = New System.IO.StreamReader(ファイル名2, System.Text.Encoding.GetEncoding("shift-jis"))
        '１行目の文字列を読み込み、csvDataに格納する
        csvデータ = re.ReadLine()
        ss = csvデータ.Split(",") '1行目の処理 角度を取得
        If ss(0) <> "" Then
            回転角 = ss(0)
        End If
        '1行目のサイクル数を取得
        b = 1
        For n = 1 To Len(csvデータ)
            If Mid(csvデータ, n, 1) = "," Then
                b = b + 1
            End If
        Next

        If b = 2 Then
            サイクル = Val(ss(1))
        End If

        Call 線情報()
        csvデータ = re.ReadLine() '2行目から終わりの１行手前まで
        ' i is not reset here, so rows continue from wherever the shared i stands. Right after
        ' 大的呼出, that is the row following its last file line.
        Do Until IsNothing(csvデータ) = True
            If Val(csvデータ) <> 0 AndAlso csvデータ.Split(",")(0) <> "" Then
                ss = csvデータ.Split(",")
                If Val(ss(1)) <> 0 Then
                    data(1, i) = Val(ss(1)) + x修正
                End If
                If Val(ss(2)) <> 0 Then
                    data(2, i) = Val(ss(2)) + y修正
                End If
                If Val(ss(3)) <> 0 Then
                    data(3, i) = Val(ss(3)) + x修正
                End If
                If Val(ss(4)) <> 0 Then
                    data(4, i) = Val(ss(4)) + y修正
                End If
                data(5, i) = Val(ss(5))
                data(6, i) = Val(ss(6))
                data(7, i) = Val(ss(7))
                data(8, i) = Val(ss(8))
                data(9, i) = Val(ss(9))
                '１つの場合は２、３番も０にする
                If data(5, i) = 60 Or data(5, i) = 61 Or data(5, i) = 70 Then
                    data(3, i) = 0
                    data(4, i) = 0
                End If
                If data(7, i) > 255 Then data(7, i) = 255
                If data(8, i) > 255 Then data(8, i) = 255
                If data(9, i) > 255 Then data(9, i) = 255

                If data(5, i) = 50 Then '50番の時
                    文字(i) = ss(10)
                ElseIf data(5, i - 1) = 50 Then
                    フォント(i) = ss(10)
                Else
                    data(10, i) = Val(ss(10))
                End If

            End If
            csvデータ = re.ReadLine()    '２行目を読み込む
            i = i + 1
        Loop

        re.Close()
    End Sub

    Private Sub 連続呼出描画後クリアToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 連続呼出描画後クリアToolStripMenuItem.Click
        ' At MIDI拡張設定 8 or above, the click only sets 太さ and NumericUpDown1 to 64 and calls 線情報.
        If MIDI拡張設定 >= 8 Then
            太さ = 64
            NumericUpDown1.Value = 64
            Call 線情報()
            Exit Sub
        End If
        '追加します
        射撃 = 0
        If ライセンス = 0 Then

        End If
        ' And evaluates both sides. The batch path needs a nonzero number in Label5 and データ追加 = 0;
        ' anything else loads once through 呼び出し.
        If Val(Label5.Text) <> 0 And データ追加 = 0 Then
            Call 描画データ初期化2()
            呼出開始 = Val(Label5.Text)
            呼出終了 = 100
            Dim j As Integer
            Dim n As Integer
            ' The range runs from the Label5 number to 100 inclusive. For example, Label5 = 5
            ' gives up to 96 files.
            If MessageBox.Show("ファイル名： " + CStr(呼出開始) + ".txt ～ 最大" + CStr(呼出終了) + ".txt " + _
             "までのファイルを連続して結合しますか(csvは拡張２)？", "確認", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = Windows.Forms.DialogResult.Yes Then
                If MessageBox.Show("( )付きですか？", "確認", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = Windows.Forms.DialogResult.Yes Then
                    ' With n = 1 each name is passed as a string such as " (7)"; with n = 0 the
                    ' Integer j itself is passed.
                    n = 1
                Else
                    n = 0
                End If

                For j = 呼出開始 To 呼出終了
                    Try
                        If n = 1 Then
                            連続呼び出し(" (" + CStr(j) + ")")
                            最終行のみ変換()
                        Else
                            連続呼び出し(j)
                            最終行のみ変換()
                        End If
                    Catch ex As Exception
                        拡張設定 = 0
                        拡張設定ToolStripMenuItem.BackColor = Color.White
                        拡張２設定ToolStripMenuItem.BackColor = Color.White
                        ' The first exception from either call ends the whole batch, resetting
                        ' 拡張設定 to 0 and both menu highlights to white.
                        Exit Sub
                    End Try
                Next
            End If
        Else
            Call 呼び出し()
            最終行のみ変換()
        End If

    End Sub
    Private Sub ピンポイント移動ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ピンポイント移動ToolStripMenuItem1.Click


        ' P移動 changes only when ピンポイント2 is switched on. Turning P移動 off also calls 拡張設定クリア, and
        ' both branches show the cursor.
        If ピンポイント2 = 1 Then
            ピンポイント2 = 0
        Else
            ピンポイント2 = 1
            If P移動 = 0 Then
                P移動 = 1
                System.Windows.Forms.Cursor.Show()
            Else
                P移動 = 0
                System.Windows.Forms.Cursor.Show()
                拡張設定クリア()
            End If
        End If

    End Sub

    Private Sub 背景に移動ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 背景に移動ToolStripMenuItem.Click
        Dim w1 As Integer
        Dim w2 As Integer
        Dim w3 As Integer
        ' Rows 1 and 2 supply the reference heights: data(2, 1) is the upper y and data(4, 2) the
        ' lower y.
        If data(5, 1) = 0 Then
            MsgBox("１・５番目の位置に線を引いてからです。（楽譜画像を表示した場合は右クリック後）", MsgBoxStyle.Exclamation, "Error")
            Exit Sub
        End If

        'プライマリーデバイスの大きさを取得する
        Dim w_h As Integer = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height
        Dim w_w As Integer = System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width
        ' Screen size is only written to the console; the width is used below as the right end of
        ' every line.
        Console.WriteLine("ディスプレイの高さ:{0}ピクセル", w_h)
        Console.WriteLine("ディスプレイの幅:{0}ピクセル", w_w)

        '終了後戻す
        チェックリスト = 0
        ' Each Double quotient is rounded to Integer on assignment. For example, upper y 100 and
        ' lower y 180 give w1 = 40, w2 = 20 and w3 = 10.
        w1 = (data(4, 2) - data(2, 1)) / 2
        w2 = (data(4, 2) - data(2, 1)) / 4
        w3 = (data(4, 2) - data(2, 1)) / 8
        ' Rows 10000-10017 form nine pairs. A type-1 row starts at x = 1, and the following type-2
        ' row ends at x = w_w, at the same y, giving a horizontal line across the screen.
        Dim i = 10000
        data(1, i) = 1
        data(2, i) = data(2, 1)
        data(3, i) = 1
        data(4, i) = data(2, 1)
        data(5, i) = 1
        data(6, i) = 2
        data(7, i) = 0
        data(8, i) = 0
        data(9, i) = 0
        ' With upper 100 and lower 180, the pairs sit at y = 100, 180, 140, 120, 160, 80, 60, 200
        ' and 220.
        i = 10001
        data(1, i) = 0
        data(2, i) = 0
        data(3, i) = w_w
        data(4, i) = data(2, 1)
        data(5, i) = 2
        data(6, i) = 2
        data(7, i) = 0
        data(8, i) = 0
        data(9, i) = 0
        i = 10002
        data(1, i) = 1
        data(2, i) = data(4, 2)
        data(3, i) = 1
        data(4, i) = data(4, 2)
        data(5, i) = 1
        data(6, i) = 2
        data(7, i) = 0
        data(8, i) = 0
        data(9, i) = 0
        i = 10003
        data(1, i) = 0
        data(2, i) = 0
        data(3, i) = w_w
        data(4, i) = data(4, 2)
        data(5, i) = 2
        data(6, i) = 2
        data(7, i) = 0
        data(8, i) = 0
        data(9, i) = 0
        i = 10004
        data(1, i) = 1
        data(2, i) = data(2, 1) + w1
        data(3, i) = 1
        data(4, i) = data(2, 1) + w1
        data(5, i) = 1
        data(6, i) = 2
        ' Column 7 at 255 makes a line red. This applies to the lines at upper + w1, upper − w2
        ' and lower + w2, and to the start row of lower + w1.
        data(7, i) = 255
        data(8, i) = 0
        data(9, i) = 0
        i = 10005
        data(1, i) = 0
        data(2, i) = 0
        data(3, i) = w_w
        data(4, i) = data(2, 1) + w1
        data(5, i) = 2
        data(6, i) = 2
        data(7, i) = 255
        data(8, i) = 0
        data(9, i) = 0


        i = 10006
        data(1, i) = 1
        data(2, i) = data(2, 1) + w2
        data(3, i) = 1
        data(4, i) = data(2, 1) + w2
        data(5, i) = 1
        data(6, i) = 2
        data(7, i) = 0
        data(8, i) = 0
        data(9, i) = 0
        i = 10007
        data(1, i) = 0
        data(2, i) = 0
        data(3, i) = w_w
        data(4, i) = data(2, 1) + w2
        data(5, i) = 2
        data(6, i) = 2
        data(7, i) = 0
        data(8, i) = 0
        data(9, i) = 0


        i = 10008
        data(1, i) = 1
        data(2, i) = data(2, 1) + w2 + w1
        data(3, i) = 1
        data(4, i) = data(2, 1) + w2 + w1
        data(5, i) = 1
        data(6, i) = 2
        data(7, i) = 0
        data(8, i) = 0
        data(9, i) = 0
        i = 10009
        data(1, i) = 0
        data(2, i) = 0
        data(3, i) = w_w
        data(4, i) = data(2, 1) + w2 + w1
        data(5, i) = 2
        data(6, i) = 2
        data(7, i) = 0
        data(8, i) = 0
        data(9, i) = 0


        i = 10010
        data(1, i) = 1
        data(2, i) = data(2, 1) - w2
        data(3, i) = 1
        data(4, i) = data(2, 1) - w2
        data(5, i) = 1
        data(6, i) = 2
        data(7, i) = 255
        data(8, i) = 0
        data(9, i) = 0
        i = 10011
        data(1, i) = 0
        data(2, i) = 0
        data(3, i) = w_w
        data(4, i) = data(2, 1) - w2
        data(5, i) = 2
        data(6, i) = 2
        data(7, i) = 255
        data(8, i) = 0
        data(9, i) = 0

        i = 10012
        data(1, i) = 1
        data(2, i) = data(2, 1) - w1
        data(3, i) = 1
        data(4, i) = data(2, 1) - w1
        data(5, i) = 1
        data(6, i) = 2
        data(7, i) = 0
        data(8, i) = 0
        data(9, i) = 0
        i = 10013
        data(1, i) = 0
        data(2, i) = 0
        data(3, i) = w_w
        data(4, i) = data(2, 1) - w1
        data(5, i) = 2
        data(6, i) = 2
        data(7, i) = 0
        data(8, i) = 0
        data(9, i) = 0
        i = 10014
        data(1, i) = 1
        data(2, i) = data(4, 2) + w2
        data(3, i) = 1
        data(4, i) = data(4, 2) + w2
        data(5, i) = 1
        data(6, i) = 2
        data(7, i) = 255
        data(8, i) = 0
        data(9, i) = 0
        i = 10015
        data(1, i) = 0
        data(2, i) = 0
        data(3, i) = w_w
        data(4, i) = data(4, 2) + w2
        data(5, i) = 2
        data(6, i) = 2
        data(7, i) = 255
        data(8, i) = 0
        data(9, i) = 0


        '16行目書込み
        i = 10016
        data(1, i) = 1
        data(2, i) = data(4, 2) + w1
        data(3, i) = 1
        data(4, i) = data(4, 2) + w1
        data(5, i) = 1
        data(6, i) = 2
        data(7, i) = 255
        data(8, i) = 0
        data(9, i) = 0
        i = 10017
        data(1, i) = 0
        data(2, i) = 0
        data(3, i) = w_w
        data(4, i) = data(4, 2) + w1
        data(5, i) = 2
        data(6, i) = 2
        data(7, i) = 0
        data(8, i) = 0
        data(9, i) = 0
        ' Rows 1 and 2 are cleared only after every pair above has read data(2, 1) and data(4, 2).
        ' Clearing them earlier would put the lines at zero.
        data(1, 1) = 0
        data(2, 1) = 0
        data(3, 1) = 0
        data(4, 1) = 0
        data(5, 1) = 0
        data(6, 1) = 0
        data(7, 1) = 0
        data(8, 1) = 0
        data(9, 1) = 0

        '2行目用
        data(1, 2) = 0
        data(2, 2) = 0
        data(3, 2) = 0
        data(4, 2) = 0
        data(5, 2) = 0
        data(6, 2) = 0
        data(7, 2) = 0
        data(8, 2) = 0
        data(9, 2) = 0

        ' The redraw happens with チェックリスト still 0; it is restored only after 描画 and 拡張設定 = 5.
        ren = 1
        PictureBox1.Cursor = Cursors.Cross
        背景 = 1
        描画タイプ = 2
        Refresh()
        Call 描画()
        拡張設定 = 5
        チェックリスト = 1

    End Sub

    Private Sub ノーマルToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ノーマルToolStripMenuItem.Click
        ' Since .Size.Width equals .Width, the ratio cancels and the box takes the form's size.
        ' For example, a box of 400 in a form of 800 gives 400 × (800 / 400) = 800.
        With PictureBox1
            .Size = New Size(.Size.Width * (Me.Width / .Width),
                                     .Size.Height * (Me.Height / .Height))
            PictureBox1.SizeMode = PictureBoxSizeMode.Normal
        End With

    End Sub

    Private Sub センタリングToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles センタリングToolStripMenuItem2.Click

        With PictureBox1
            .Size = New Size(.Size.Width * (Me.Width / .Width),
                                     .Size.Height * (Me.Height / .Height))
            PictureBox1.SizeMode = PictureBoxSizeMode.CenterImage
        End With

    End Sub

    Private Sub ズームToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ズームToolStripMenuItem.Click
        With PictureBox1
            .Size = New Size(.Size.Width * (Me.Width / .Width),
                                     .Size.Height * (Me.Height / .Height))
            PictureBox1.SizeMode = PictureBoxSizeMode.Zoom
        End With

    End Sub

    Private Sub オートToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles オートToolStripMenuItem.Click
        With PictureBox1
            .Size = New Size(.Size.Width * (Me.Width / .Width),
                                     .Size.Height * (Me.Height / .Height))
            ' AutoSize then sizes the box to its image, overriding the size just set.
            PictureBox1.SizeMode = PictureBoxSizeMode.AutoSize
        End With
    End Sub

    ''' <summary>
    ''' Copies rows 1 to p, where p is the Label5 number, into free rows. It reflects them about the
    ''' mouse, rotates them through four グラフィクス回転1_2 calls, then translates them to mou_x, mou_y. It
    ''' can also recolour them and mirror them across PictureBox1.
    ''' </summary>
    Public Sub 行追加1()
        Dim st As Integer
        Dim i As Integer
        Dim j As Integer
        Dim w2 As Integer
        Dim p As Integer
        Dim b As Integer
        Dim 一行目開始 As Integer '縮尺用　一行目を０設定の時用
        Dim 一行目開始y As Integer '縮尺用　一行目を０設定の時用

        'インサートを追加する

        p = Val(Label5.Text)

        '0行目を判定する。
        If data(1, 1) = 0 And data(2, 1) = 0 Then
            一行目開始 = data(1, 2)
            一行目開始y = data(2, 2)
        Else
            一行目開始 = data(1, 1)
            一行目開始y = data(2, 1)
        End If
        For i = 1 To p
            'データの最後+１にコピー
            j = 1 'j=データ行
            ' Finds the first row with type 0 by scanning from row 1. Reaching data_suu without
            ' one stops the whole method, keeping the copies already made.
            Do Until data(5, j) = 0
                If j < data_suu Then
                    j = j + 1
                Else
                    MsgBox("データがいっぱいで追加できません。", MsgBoxStyle.Exclamation, "Error")
                    Exit Sub
                End If
            Loop

            st = j 'j番目がスペースの行

            'typeなど全て１行目に移す append
            For b = 1 To 10
                ' All ten columns are copied first, so type 3 rows and any type not handled below
                ' keep their original coordinates.
                data(b, st) = data(b, i)
            Next

            'type=1の時   前の行の終点と後の行の始点を合わせる。
            If data(5, st) = 1 Then
                ' Reflects the point through the mouse relative to the block origin. For example,
                ' origin x 100, point x 130 and mou_x 500 give 470.
                data(1, st) = mou_x - (data(1, i) - 一行目開始)
                data(2, st) = mou_y - (data(2, i) - 一行目開始y)
                data(3, st) = mou_x - (data(3, i) - 一行目開始)
                data(4, st) = mou_y - (data(4, i) - 一行目開始y)

            End If

            'data(5,i)が４以上の時（図形の時）
            If data(5, st) > 3 Then
                data(1, st) = mou_x - (data(1, i) - 一行目開始)
                data(2, st) = mou_y - (data(2, i) - 一行目開始y)
                data(3, st) = mou_x - (data(3, i) - 一行目開始)
                data(4, st) = mou_y - (data(4, i) - 一行目開始y)

            End If


            'data(5,st)が2(終点)の時
            If data(5, st) = 2 Then
                ' The start of a type-2 row is zeroed when the row above it is type 0, 1 or 2.
                ' Otherwise it keeps the copied start.
                If data(5, st - 1) < 3 Then
                    data(1, st) = 0
                    data(2, st) = 0
                Else
                    data(1, st) = data(1, i)
                    data(2, st) = data(2, i)
                End If

                data(3, st) = mou_x - (data(3, i) - 一行目開始)
                data(4, st) = mou_y - (data(4, i) - 一行目開始y)

            End If

            If data(5, i) = 60 Then
                data(1, st) = 0
                data(2, st) = 0
                data(3, st) = 0
                data(4, st) = 0
            End If

            If data(5, i) = 61 Then
                data(1, st) = 0
                data(2, st) = 0
                data(3, st) = 0
                data(4, st) = 0
            End If

            文字(st) = 文字(i)
            フォント(st) = フォント(i)

        Next

        開始 = st - p + 1
        ' 開始 is set again before each call, so all four calls start from the same first new row,
        ' whatever a call leaves in 開始.
        Call グラフィクス回転1_2()
        開始 = st - p + 1
        Call グラフィクス回転1_2()
        開始 = st - p + 1
        Call グラフィクス回転1_2()
        開始 = st - p + 1
        Call グラフィクス回転1_2()

        '平行移動
        開始 = st - p + 1
        ' p is read again from Label5, so it matches the loop count above unless the label
        ' changed.
        p = Val(Label5.Text)
        '0行目を判定する。
        If data(1, 開始) = 0 And data(2, 開始) = 0 Then
            一行目開始 = data(1, 開始 + 1)
            一行目開始y = data(2, 開始 + 1)
        Else
            一行目開始 = data(1, 開始)
            一行目開始y = data(2, 開始)
        End If
        For i = 開始 To 開始 + p - 1
            If data(5, i) = 1 Then
                ' Here the offset is added rather than subtracted, moving the block so its origin
                ' lands on the mouse.
                data(1, i) = mou_x + (data(1, i) - 一行目開始)
                data(2, i) = mou_y + (data(2, i) - 一行目開始y)
                data(3, i) = mou_x + (data(3, i) - 一行目開始)
                data(4, i) = mou_y + (data(4, i) - 一行目開始y)

            End If

            If data(5, i) > 3 Then
                data(1, i) = mou_x + (data(1, i) - 一行目開始)
                data(2, i) = mou_y + (data(2, i) - 一行目開始y)
                data(3, i) = mou_x + (data(3, i) - 一行目開始)
                data(4, i) = mou_y + (data(4, i) - 一行目開始y)

            End If
            If data(5, i) = 2 Then
                If data(5, i - 1) < 3 Then
                    data(1, i) = 0
                    data(2, i) = 0
                End If
                data(3, i) = mou_x + (data(3, i) - 一行目開始)
                data(4, i) = mou_y + (data(4, i) - 一行目開始y)
            End If

            If data(5, i) = 60 Then
                data(1, i) = 0
                data(2, i) = 0
                data(3, i) = 0
                data(4, i) = 0
            End If

            If data(5, i) = 61 Then
                data(1, i) = 0
                data(2, i) = 0
                data(3, i) = 0
                data(4, i) = 0
            End If

            文字(i) = 文字(i)
            フォント(i) = フォント(i)

            ' Above 1, type-1 rows take the M1 colours and every other type takes the M2 colours.
            If 拡張設定 > 1 Then
                If data(5, i) = 1 Then
                    data(7, i) = M1赤
                    data(8, i) = M1緑
                    data(9, i) = M1青

                Else
                    data(7, i) = M2赤
                    data(8, i) = M2緑
                    data(9, i) = M2青
                End If
            End If
        Next

        開始 = st - p + 1

        If 拡張設定 = 1 Or 拡張設定 = 3 Then
            ' w2 + w2 − x mirrors across the box's centre line. For example, width 800 and x 100
            ' give 700. The loop continues to the first empty row at or after 開始, not just p rows.
            w2 = PictureBox1.Width / 2
            i = 開始
            Do Until data(5, i) = 0
                If data(1, i) <> 0 And data(5, i) <> 2 Then
                    data(1, i) = w2 + w2 - data(1, i)
                End If
                ' Rows right after a type-50 row have column 2 replaced by 360 minus its value
                ' instead of being mirrored.
                If data(5, i - 1) = 50 Then 'フォントのへんかんによるぜろいひへんかん
                    data(2, i) = 360 - data(2, i)
                End If
                If data(3, i) <> 0 Then
                    data(3, i) = w2 + w2 - data(3, i)
                End If
                i = i + 1
            Loop

            'item10以降で楽譜ではない物を回転の大的用
            i = 開始
            Do Until data(5, i) = 0
                ' For types 10-39 the pair's corners are swapped: this row's columns 1 and 3 take
                ' the next row's column 3, which takes this row's column 1. The next row's column 1
                ' becomes 180 minus columns 1 and 2. For example, 30 and 60 give 90.
                If data(5, i) > 9 And data(5, i) < 40 Then
                    '３，４の左右交換
                    x1 = data(1, i)
                    x2 = data(3, i + 1)
                    data(1, i) = x2
                    data(3, i) = x2
                    data(3, i + 1) = x1

                    data(1, i + 1) = 180 - data(1, i + 1) - data(2, i + 1)
                End If
                i = i + 1
            Loop

            '0行目を判定する。
            If data(1, 開始) = 0 And data(2, 開始) = 0 Then
                一行目開始 = data(1, 開始 + 1)
                一行目開始y = data(2, 開始 + 1)
            Else
                一行目開始 = data(1, 開始)
                一行目開始y = data(2, 開始)
            End If
            For i = 開始 To 開始 + p - 1
                If data(5, i) = 1 Then '移動の時
                    ' After mirroring, the first new row, if it is type 1, is pinned exactly on
                    ' the mouse; every other row is offset from the recomputed origin.
                    If i = 開始 Then
                        data(1, i) = mou_x
                        data(2, i) = mou_y
                        data(3, i) = mou_x
                        data(4, i) = mou_y

                    Else
                        data(1, i) = mou_x + (data(1, i) - 一行目開始)
                        data(2, i) = mou_y + (data(2, i) - 一行目開始y)
                        data(3, i) = mou_x + (data(3, i) - 一行目開始)
                        data(4, i) = mou_y + (data(4, i) - 一行目開始y)

                    End If

                End If

                If data(5, i) > 3 Then '１と２以外の時
                    data(1, i) = mou_x + (data(1, i) - 一行目開始)
                    data(2, i) = mou_y + (data(2, i) - 一行目開始y)
                    data(3, i) = mou_x + (data(3, i) - 一行目開始)
                    data(4, i) = mou_y + (data(4, i) - 一行目開始y)

                End If
                If data(5, i) = 2 Then
                    If data(5, i - 1) < 3 Then
                        data(1, i) = 0
                        data(2, i) = 0
                    End If
                    data(3, i) = mou_x + (data(3, i) - 一行目開始)
                    data(4, i) = mou_y + (data(4, i) - 一行目開始y)
                End If

                If data(5, i) = 60 Then
                    data(1, i) = 0
                    data(2, i) = 0
                    data(3, i) = 0
                    data(4, i) = 0
                End If

                If data(5, i) = 61 Then
                    data(1, i) = 0
                    data(2, i) = 0
                    data(3, i) = 0
                    data(4, i) = 0
                End If
                文字(i) = 文字(i)
                フォント(i) = フォント(i)
            Next
        End If
        開始 = st - p + 1
        描画()



    End Sub
End Class

' Edits, redraws and loads the form's shared drawing table data(column, row), in which columns 1–2
' and 3–4 hold two x/y pairs (point drawing uses 3–4), 5 the row type, 6 the thickness, 7–9 the
' RGB colour and 10 a third coordinate. Every pass starts at row 1 and stops at the first row of
' type 0, and the form-level counters i and suu serve as loop indexes, so after a call they hold
' whatever the last loop left. Types below 50 are drawn; 70 rows are skipped by drawing and
' separate frames; 80 is the circle type. The two loaders fill the table from older text files,
' then rescale and centre it with 拡大縮小 and センタリング, and finally set 描画タイプ and call 描画.
Imports System.IO
Imports Microsoft.Win32
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.IO.Ports 'シリアル通と
Imports System.Text
Imports System.Math '三角関数
Imports System.Data.SqlClient
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set to 1 by the frame-advance handlers; while it is not 1, コマ送り描画 shows its guide message.
    ''' </summary>
    Public コマ送り As Integer

    ''' <summary>
    ''' After the scan, 最終行 is the last used row, or 0 for an empty table. A type-70 row is appended
    ''' only when the last row is not one already: column 2 comes from NumericUpDown1, and thickness
    ''' and colour come from the current 太さ and 赤/緑/青. Otherwise only column 2 of the existing row
    ''' is replaced with the number in Label5. suu is incremented only when a row is appended.
    ''' </summary>
    Public Sub 最終行のみ変換()
        i = 1
        Do While data(5, i) <> 0
            i = i + 1
        Loop
        最終行 = i - 1
        If data(5, 最終行) <> 70 Then
            ' The new row takes the place of the type-0 terminator, so the table now ends at the
            ' next type-0 row after it.
            data(1, 最終行 + 1) = 0
            data(2, 最終行 + 1) = NumericUpDown1.Value
            data(3, 最終行 + 1) = 0
            data(4, 最終行 + 1) = 0
            data(5, 最終行 + 1) = 70
            data(6, 最終行 + 1) = 太さ
            data(7, 最終行 + 1) = 赤
            data(8, 最終行 + 1) = 緑
            data(9, 最終行 + 1) = 青
            suu = suu + 1
        Else
            data(2, 最終行) = Val(Label5.Text)
        End If
    End Sub

    ''' <summary>
    ''' Sets column 2 of every type-70 row except the last used row to the number in Label5. The
    ''' last row is left to 最終行のみ変換, and the message reports whether any row matched.
    ''' </summary>
    Private Sub 中間のみ変換ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 中間のみ変換ToolStripMenuItem.Click
        i = 1
        Do While data(5, i) <> 0
            i = i + 1
        Loop
        最終行 = i - 1
        Dim n As Integer
        Dim 変更 As Integer
        ' The upper bound 最終行 - 1 excludes the last row, so with zero or one used rows the body
        ' never runs.
        For n = 1 To 最終行 - 1
            If data(5, n) = 70 Then
                data(2, n) = Val(Label5.Text)
                変更 = 1
            End If
        Next

        If 変更 = 1 Then
            MsgBox("中間のみのみ変更しました。", MsgBoxStyle.Exclamation, "ガイド")
        Else
            MsgBox("中間に[描画後クリア]の設定はありませんでした。", MsgBoxStyle.Exclamation, "ガイド")
        End If
    End Sub

    ''' <summary>
    ''' Shifts each frame of サイクル rows sideways so that its 基準ポイント-th row lands on the horizontal
    ''' centre of PictureBox1, then redraws with type 4. The loop tests the type only at each frame
    ''' start and then steps over サイクル rows plus one separator row, so it needs frames laid out
    ''' exactly that way.
    ''' </summary>
    Public Sub X軸固定(基準ポイント)
        Dim C座標 As Integer
        Dim W座標 As Single
        ' Example: width 640 gives 320; if the reference row's x is 400, W座標 is 80 and every
        ' drawable row of that frame moves 80 to the left.
        C座標 = (PictureBox1.Width / 2)
        i = 1
        Do While data(5, i) <> 0
            W座標 = data(3, i + 基準ポイント - 1) - C座標
            Dim n As Integer
            For n = 0 To サイクル - 1
                ' Type-2 rows move only their second x. Other drawable rows move their first x and
                ' copy it into the second, so both ends end up equal; rows of type 50 or above are
                ' left as they are.
                If data(5, i + n) = 2 Then
                    data(3, i + n) = data(3, i + n) - W座標
                Else
                    If data(5, i + n) < 50 Then
                        data(1, i + n) = data(1, i + n) - W座標
                        data(3, i + n) = data(1, i + n)
                    End If
                End If
            Next
            ' The extra +1 steps over the separator row that follows each frame; with サイクル 0
            ' nothing is shifted and i advances one row at a time.
            i = i + サイクル + 1
        Loop
        描画タイプ = 4 : 描画()
    End Sub
    ''' <summary>
    ''' Vertical counterpart of X軸固定, using half the height and the y columns. Non-type-2 rows move
    ''' both y values by the same offset instead of copying one into the other, and センタリング runs
    ''' before the redraw.
    ''' </summary>
    Public Sub Y軸固定(基準ポイント)
        Dim C座標 As Integer
        Dim W座標 As Single
        C座標 = (PictureBox1.Height / 2)
        i = 1
        Do While data(5, i) <> 0
            W座標 = data(4, i + 基準ポイント - 1) - C座標
            Dim n As Integer
            For n = 0 To サイクル - 1
                If data(5, i + n) = 2 Then
                    data(4, i + n) = data(4, i + n) - W座標
                Else
                    If data(5, i + n) < 50 Then
                        data(2, i + n) = data(2, i + n) - W座標
                        data(4, i + n) = data(4, i + n) - W座標
                    End If
                End If
            Next
            i = i + サイクル + 1
        Loop
        センタリング()
        描画タイプ = 4 : 描画()
    End Sub

    Private Sub ポイント描画ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ポイント描画ToolStripMenuItem.Click
        ' Graphics from CreateGraphics draws straight onto the control and is not kept; the next
        ' repaint or Refresh erases it.
        Dim g As Graphics = PictureBox1.CreateGraphics '裏画面作成
        Dim ドットサイズ As Integer
        Dim 円 As Integer
        ドットサイズ = Val(Label5.Text)
        Me.Refresh() 'すべてクリア

        suu = 1
        Do While data(5, suu) <> 0
            円 = data(6, suu) / 2
            If data(5, suu) < 50 Then
                myBrush.Color = System.Drawing.Color.FromArgb(data(7, suu), data(8, suu), data(9, suu)) '色決定
                ' Each drawable row becomes a disc of its own colour with diameter data(6),
                ' outlined by a 3-pixel ring in the M2 colour.
                g.FillPie(myBrush, data(3, suu) - 円, data(4, suu) - 円, data(6, suu), data(6, suu), 0, 360) 'ディスプレイ
                myPen.Color = Color.FromArgb(M2赤, M2緑, M2青)
                myPen.Width() = 3
                g.DrawArc(myPen, data(3, suu) - 円, data(4, suu) - 円, data(6, suu), data(6, suu), 0, 360) 'ディスプレイ
            End If
            suu = suu + 1
        Loop
        ' Undoes the final increment, so suu ends on the last used row.
        suu = suu - 1
        g.Dispose() '裏画面開放

    End Sub
    ''' <summary>
    ''' Same drawing as the ポイント描画 menu handler, callable from code.
    ''' </summary>
    Public Sub ポイント描画()
        '画面表示用
        Dim g As Graphics = PictureBox1.CreateGraphics '裏画面作成
        Dim ドットサイズ As Integer
        Dim 円 As Integer
        ドットサイズ = Val(Label5.Text)
        Me.Refresh() 'すべてクリア

        suu = 1
        Do While data(5, suu) <> 0
            円 = data(6, suu) / 2
            If data(5, suu) < 50 Then
                myBrush.Color = System.Drawing.Color.FromArgb(data(7, suu), data(8, suu), data(9, suu)) '色決定
                g.FillPie(myBrush, data(3, suu) - 円, data(4, suu) - 円, data(6, suu), data(6, suu), 0, 360) 'ディスプレイ
                myPen.Color = Color.FromArgb(M2赤, M2緑, M2青)
                myPen.Width() = 3
                g.DrawArc(myPen, data(3, suu) - 円, data(4, suu) - 円, data(6, suu), data(6, suu), 0, 360) 'ディスプレイ
            End If
            suu = suu + 1

        Loop
        suu = suu - 1
        g.Dispose() '裏画面開放

    End Sub
    ''' <summary>
    ''' Turns every drawable row into a single point of type 1 by copying its second x/y into the
    ''' first, then clears and redraws with type 2.
    ''' </summary>
    Private Sub 点ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 点ToolStripMenuItem.Click
        suu = 1
        Do While data(5, suu) <> 0
            If data(5, suu) < 50 Then
                data(1, suu) = data(3, suu)
                data(2, suu) = data(4, suu)
                data(5, suu) = 1
            End If

            suu = suu + 1
        Loop
        Me.Refresh() 'すべてクリア
        描画タイプ = 2 : Call 描画()
    End Sub

    ''' <summary>
    ''' Like 点, but also enlarges each point by the number in Label5 and recolours it with the M2
    ''' colour.
    ''' </summary>
    Private Sub 影付き点ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 影付き点ToolStripMenuItem.Click
        MsgBox("影はM2色で、サイズは [PgUp / PgDown] で変更されます。", MsgBoxStyle.Exclamation, "ガイド")
        suu = 1
        Do While data(5, suu) <> 0
            If data(5, suu) < 50 Then
                data(1, suu) = data(3, suu)
                data(2, suu) = data(4, suu)
                data(5, suu) = 1
                ' Label5 is added, not assigned, so running this twice grows the points twice.
                data(6, suu) = data(6, suu) + Val(Label5.Text)
                data(7, suu) = M2赤 : data(8, suu) = M2緑 : data(9, suu) = M2青
            End If

            suu = suu + 1
        Loop
        Me.Refresh() 'すべてクリア
        描画タイプ = 2 : Call 描画()
    End Sub

    ''' <summary>
    ''' Collapses each drawable row to one point, as 点 does, but marks it type 80 so it is drawn as
    ''' the circle type.
    ''' </summary>
    Private Sub 円ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 円ToolStripMenuItem.Click
        MsgBox("囲いの円はM2色、太さは [PgUp / PgDown] で変更されます。", MsgBoxStyle.Exclamation, "ガイド")
        suu = 1
        Do While data(5, suu) <> 0
            If data(5, suu) < 50 Then
                data(1, suu) = data(3, suu)
                data(2, suu) = data(4, suu)
                data(5, suu) = 80 ' 円という指定です
            End If

            suu = suu + 1
        Loop
        Me.Refresh() 'すべてクリア
        描画タイプ = 2 : Call 描画()
    End Sub

    ''' <summary>
    ''' Centres, rescales and centres twice more, then redraws through 描画 when 従来描画 is 1 and through
    ''' paint描画 otherwise.
    ''' </summary>
    Private Sub 拡大縮小ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 拡大縮小ToolStripMenuItem.Click
        センタリング()
        拡大縮小()
        センタリング() : センタリング()
        If 従来描画 = 1 Then
            描画()
        Else
            paint描画()
        End If
    End Sub

    ''' <summary>
    ''' Swaps the third coordinate in column 10 with x. A zero column 10 is first replaced by 100,
    ''' and this happens on every scanned row, including types 50 and above.
    ''' </summary>
    Sub ZtoX()
        suu = 1
        Do While data(5, suu) <> 0
            If data(10, suu) = 0 Then data(10, suu) = 100
            If data(5, suu) < 50 Then
                ' Non-type-2 rows keep only their first x in column 10, and both x values take the
                ' old column 10. Example: x = 50 and column 10 = 0 give column 10 = 100 first,
                ' then x1 = x3 = 100 and column 10 = 50.
                If data(5, suu) <> 2 Then
                    Dim tmp As Single
                    tmp = data(1, suu)
                    data(1, suu) = data(10, suu)
                    data(3, suu) = data(10, suu)
                    data(10, suu) = tmp
                Else
                    Dim tmp As Single
                    tmp = data(3, suu)
                    data(3, suu) = data(10, suu)
                    data(10, suu) = tmp
                End If
            End If
            suu = suu + 1
        Loop
    End Sub

    ''' <summary>
    ''' Same swap as ZtoX, applied to the y columns 2 and 4.
    ''' </summary>
    Sub ZtoY()
        suu = 1
        Do While data(5, suu) <> 0
            If data(10, suu) = 0 Then data(10, suu) = 100
            If data(5, suu) < 50 Then
                If data(5, suu) <> 2 Then
                    Dim tmp As Single
                    tmp = data(2, suu)
                    data(2, suu) = data(10, suu)
                    data(4, suu) = data(10, suu)
                    data(10, suu) = tmp
                Else
                    Dim tmp As Single
                    tmp = data(4, suu)
                    data(4, suu) = data(10, suu)
                    data(10, suu) = tmp
                End If
            End If
            suu = suu + 1
        Loop
    End Sub

    ''' <summary>
    ''' Sets frame-by-frame mode and redraws with type 2, like コマ送り描画 but without the guide message.
    ''' </summary>
    Private Sub サイクル描画ToolStripMenuItem1_Click(sender As Object, e As EventArgs)
        コマ送り = 1
        Me.Refresh() 'すべてクリア
        描画タイプ = 2 : Call 描画()
    End Sub

    Private Sub コマ送り描画ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles コマ送り描画ToolStripMenuItem.Click
        ' The hint appears only before frame mode is first set, and never when the working folder
        ' is the slideshow folder.
        If コマ送り <> 1 And 作業フォルダ <> "\スライドショー" Then
            MessageBox.Show("Ctrl ＋ Space ｷｰ で次の画面に移行します。", "ガイド")
        End If
        コマ送り = 1
        Me.Refresh() 'すべてクリア
        描画タイプ = 2 : Call 描画()
    End Sub



    ''' <summary>
    ''' Loads a .mem text file. The first line gives the rotation angle, and every following line
    ''' gives one row, which is converted to the current row types, divided down and filtered before
    ''' it enters the table. The table is then rescaled, centred and drawn.
    ''' </summary>
    Private Sub 旧呼出ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 旧呼出ToolStripMenuItem.Click
        MsgBox("太さを変更するとサイズを調整できます。", MsgBoxStyle.Exclamation, "太さ調整")
        If ライセンス = 0 Then
        End If
        OpenFileDialog1.InitialDirectory = stCurrentDir
        OpenFileDialog1.Filter = "描画 Files (*.mem)|*.mem|All Files (*.*)|*.*"      'フィルタ
        OpenFileDialog1.FilterIndex = 1                       'フィルタインデックス
        OpenFileDialog1.FileName = ""                         'ファイル名クリア
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            Dim 作業, 処理データ As String
            ファイル名 = OpenFileDialog1.FileName
            ' Legacy .mem files are read as Shift-JIS. Every data line needs at least ten comma
            ' fields, or the Split indexing throws. An empty file loads as rotation 0 with no rows.
            Using myReader As New System.IO.StreamReader(OpenFileDialog1.FileName, System.Text.Encoding.GetEncoding("shift-jis"))
                Me.Refresh() 'すべてクリア
                Call 描画データ初期化()
                作業 = myReader.ReadLine()
                処理データ = Split(作業, ",")(0)
                If 処理データ <> "" Then
                    回転角 = 処理データ
                Else
                    回転角 = 0
                End If
                ' 線情報 runs after the rotation line and before any row is read.
                Call 線情報()
                作業 = myReader.ReadLine()
                i = 1
                While Not IsNothing(作業)
                    ' Val reads only the leading number, so a line that starts with 0 or with text
                    ' is not stored.
                    If Val(作業) <> 0 Then
                        処理データ = 作業.Split(",")(1)
                        ' Fields 1–5 are read only when field 1 is non-empty, but thickness and
                        ' colour in fields 6–9 are read either way.
                        If 処理データ <> "" Then
                            data(1, i) = Val(作業.Split(",")(1))
                            data(2, i) = Val(作業.Split(",")(2))
                            data(3, i) = Val(作業.Split(",")(3))
                            data(4, i) = Val(作業.Split(",")(4))
                            data(5, i) = Val(作業.Split(",")(5))
                            ' File type 3 becomes 2 after a type-10 row and 10 otherwise. For the
                            ' first row, the previous-row check reads row 0.
                            If data(5, i) = 3 Then
                                If data(5, i - 1) = 10 Then
                                    data(5, i) = 2
                                Else
                                    data(5, i) = 10
                                End If
                            End If
                            ' File type 4 becomes 2 unless the previous row is type 2. In that
                            ' case it stays 4, and the type filter below drops it.
                            If data(5, i) = 4 Then
                                If data(5, i - 1) = 2 Then
                                Else
                                    data(5, i) = 2
                                End If
                            End If
                        End If
                        data(6, i) = Val(作業.Split(",")(6))
                        data(7, i) = Val(作業.Split(",")(7))
                        data(8, i) = Val(作業.Split(",")(8))
                        data(9, i) = Val(作業.Split(",")(9))
                        ' Only positive coordinates are divided, e.g. 1400 becomes 100 while 0 or
                        ' negative values stay unchanged.
                        If data(1, i) > 0 Then
                            data(1, i) = data(1, i) / 14
                        End If
                        If data(2, i) > 0 Then
                            data(2, i) = data(2, i) / 14
                        End If
                        If data(3, i) > 0 Then
                            data(3, i) = data(3, i) / 14
                        End If
                        If data(4, i) > 0 Then
                            data(4, i) = data(4, i) / 14
                        End If
                        ' Thickness is rescaled against the current 太さ, e.g. 140 with 太さ 10 gives
                        ' 20. Anything below 3, including 0, is then raised to 3.
                        If data(6, i) > 0 Then
                            data(6, i) = data(6, i) / 70 * 太さ
                        End If
                        If data(6, i) < 3 Then
                            data(6, i) = 3
                        End If
                        ' Colour components above 255 are clamped; no lower bound is applied.
                        If data(7, i) > 255 Then
                            data(7, i) = 255
                        End If
                        If data(8, i) > 255 Then
                            data(8, i) = 255
                        End If
                        If data(9, i) > 255 Then
                            data(9, i) = 255
                        End If
                        If data(5, i) = 2 Then
                            data(2, i) = 0
                        End If
                    End If
                    作業 = myReader.ReadLine()
                    ' This runs after the next line has been read but still acts on row i, so a
                    ' type-2 row always keeps a zero first x/y.
                    If data(5, i) = 2 Then
                        data(1, i) = 0
                        data(2, i) = 0
                    End If
                    ' A row of any type other than 1, 2 or 10 is overwritten by the next line because
                    ' the index does not advance, and the checks against the previous row are skipped.
                    If data(5, i) <> 1 And data(5, i) <> 2 And data(5, i) <> 10 Then
                        Continue While
                    End If
                    ' Two consecutive type-1 rows both get thickness 1.
                    If data(5, i) = 1 And data(5, i - 1) = 1 Then
                        data(6, i - 1) = 1
                        data(6, i) = 1
                    End If
                    ' For two consecutive type-10 rows, stepping i back cancels the increment
                    ' below, so the next line overwrites this row while the earlier row keeps
                    ' thickness 1.
                    If data(5, i) = 10 And data(5, i - 1) = 10 Then
                        data(6, i - 1) = 1
                        data(6, i) = 1
                        i = i - 1
                    End If
                    If data(7, i) = 256 And data(8, i) = 256 And data(9, i) = 256 Then
                    End If
                    If data(3, i) = data(3, i - 1) Then
                    End If
                    ' A row whose second x/y repeats the previous row's is overwritten by the next
                    ' line in the same way.
                    If data(3, i) = data(3, i - 1) And data(4, i) = data(4, i - 1) Then
                        i = i - 1
                    End If
                    i = i + 1
                End While
                ' A rejected last line is left in row i; type 0 ends the table there.
                data(5, i) = 0
                myReader.Close()
            End Using
            ' Rescale first, then centre three times, before the type-2 redraw.
            Call 拡大縮小()
            Call センタリング() : Call センタリング() : Call センタリング()
            描画タイプ = 2 : Call 描画()
        End If
    End Sub

    ''' <summary>
    ''' Loads a .2D or .3D stick-figure file into frames of サイクル points. Each frame gets a type-70
    ''' separator row, per-point thicknesses and a colour ramp, and the fifth point of every frame
    ''' is then pinned to the horizontal centre. The redraws after End If also run when the dialog
    ''' is cancelled.
    ''' </summary>
    Private Sub 旧ｽﾃｨｯｸﾋﾟｸﾁｬｰToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 旧ｽﾃｨｯｸﾋﾟｸﾁｬｰToolStripMenuItem.Click
        OpenFileDialog1.InitialDirectory = stCurrentDir & "\旧スティックピクチャー"
        OpenFileDialog1.Filter = "描画 Files (*.2D *.3D)|*.2D;*.3D|All Files (*.*)|*.*"      'フィルタ
        OpenFileDialog1.FilterIndex = 1                       'フィルタインデックス
        OpenFileDialog1.FileName = ""                         'ファイル名クリア
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            Dim 作業, 処理データ As String
            Dim n As Integer
            Dim j As Integer
            Dim 彩り As Integer
            ファイル名 = OpenFileDialog1.FileName
            Using myReader As New System.IO.StreamReader(OpenFileDialog1.FileName, System.Text.Encoding.GetEncoding("shift-jis"))
                Me.Refresh() 'すべてクリア
                Call 描画データ初期化()
                ' The first eight lines are skipped. The ninth holds the frame length in its first
                ' field, and an empty or missing field gives サイクル 0.
                For n = 1 To 8 Step 1
                    作業 = myReader.ReadLine()
                Next n
                作業 = myReader.ReadLine()
                処理データ = Split(作業, ",")(0)
                If 処理データ <> "" Then
                    サイクル = 処理データ
                Else
                    サイクル = 0
                End If
                Call 線情報()
                作業 = myReader.ReadLine()
                ' n counts points in the current frame; 0 means the next point starts a frame.
                i = 1 : n = 0
                Dim 要素数 As Integer
                Do While Not IsNothing(作業)
                    ' Point lines hold a comma, so one whose first field is 0 (such as the 0,0
                    ' figure marker) is read as well.
                    If Val(作業) <> 0 Or InStr(作業, ",") > 0 Then
                        ' An "e" line is ignored.
                        If 作業 <> "e" Then
                            処理データ = 作業.Split(",")(0)
                            要素数 = 1
                            ' 要素数 is the comma count plus one, so three fields mean a third
                            ' coordinate is present.
                            For j = 1 To Len(作業)
                                If Mid(作業, j, 1) = "," Then
                                    要素数 = 要素数 + 1
                                End If
                            Next j
                            ' A 0,0 line marks a new figure. The following line is read as its
                            ' first point, as type 1 with the colour ramp reset. 要素数 was counted
                            ' on the marker line, so that point's third field is used only when
                            ' the marker line had three fields.
                            If Val(作業.Split(",")(0)) = 0 And Val(作業.Split(",")(1)) = 0 Then
                                作業 = myReader.ReadLine()
                                彩り = 0
                                ren = 1
                                data(1, i) = Val(作業.Split(",")(0))
                                data(2, i) = Val(作業.Split(",")(1))
                                If 要素数 = 3 Then
                                    data(10, i) = Val(作業.Split(",")(2)) : 文字(i) = 作業.Split(",")(2)
                                End If
                                data(5, i) = ren
                            ElseIf i = 1 Then
                                ren = 1
                                data(1, i) = Val(作業.Split(",")(0))
                                data(2, i) = Val(作業.Split(",")(1))
                                If 要素数 = 3 Then
                                    data(10, i) = Val(作業.Split(",")(2)) : 文字(i) = 作業.Split(",")(2)
                                End If
                                data(5, i) = ren
                            Else
                                彩り = 彩り + 40
                                If 彩り > 255 Then
                                    彩り = 0
                                End If
                                ' Type 2 continues from the previous row, so only the second x/y
                                ' is filled for it.
                                ren = 2
                                data(5, i) = ren
                            End If
                            data(3, i) = Val(作業.Split(",")(0))
                            data(4, i) = Val(作業.Split(",")(1))
                            If 要素数 = 3 Then
                                data(10, i) = Val(作業.Split(",")(2)) : 文字(i) = 作業.Split(",")(2)
                            End If

                            data(7, i) = 255 - 彩り : data(8, i) = 彩り : data(9, i) = 255 - 彩り


                            ' The first point of each frame is forced to type 1 with both x/y
                            ' pairs set to the point.
                            If n = 0 Then
                                ren = 1
                                data(1, i) = Val(作業.Split(",")(0))
                                data(2, i) = Val(作業.Split(",")(1))
                                If 要素数 = 3 Then
                                    data(10, i) = Val(作業.Split(",")(2)) : 文字(i) = 作業.Split(",")(2)
                                End If
                                data(5, i) = ren
                            End If
                            i = i + 1 : n = n + 1
                            ' Once n reaches サイクル, a zeroed type-70 separator row is inserted and
                            ' the frame count and colour restart.
                            If n = サイクル Then
                                data(1, i) = 0 : data(2, i) = 0 : data(3, i) = 0 : data(4, i) = 0 : data(5, i) = 70 : data(10, i) = 0 : 文字(i) = ""
                                彩り = 0
                                i = i + 1 : n = 0
                            End If
                        End If
                    End If
                    作業 = myReader.ReadLine()

                Loop
                myReader.Close()
            End Using
            ' Rows from the current index up to the next type-0 row get thickness 10.
            Do While data(5, i) <> 0
                data(6, i) = 10
                i = i + 1
            Loop
            ' Rescaling and centring run before the recolour loop, so they see the thickness-10
            ' rows.
            Call 拡大縮小() 'X方向でずらしているので、CenteringができないX/Y
            Call センタリング()
            ' n runs from 1 to サイクル + 1, so the separator row is counted too. The colour ramp
            ' starts from the value the reading loop left in 彩り.
            i = 1 : n = 1
            Do While data(5, i) <> 0
                ' Positions 1–9 get thicknesses 10, 30, 20, 40, 50, 40, 20, 30, 10 and the next
                ' colour step. Higher positions keep the previous 太さ and their loaded colour.
                If n = 1 Then
                    太さ = 10
                    data(7, i) = 255 - 彩り : data(8, i) = 彩り : data(9, i) = 255 - 彩り
                    彩り = 彩り + 40
                    If 彩り > 255 Then
                        彩り = 0
                    End If
                End If
                If n = 2 Then
                    太さ = 30
                    data(7, i) = 255 - 彩り : data(8, i) = 彩り : data(9, i) = 255 - 彩り
                    彩り = 彩り + 40
                    If 彩り > 255 Then
                        彩り = 0
                    End If
                End If
                If n = 3 Then
                    太さ = 20
                    data(7, i) = 255 - 彩り : data(8, i) = 彩り : data(9, i) = 255 - 彩り
                    彩り = 彩り + 40
                    If 彩り > 255 Then
                        彩り = 0
                    End If
                End If
                If n = 4 Then
                    太さ = 40
                    data(7, i) = 255 - 彩り : data(8, i) = 彩り : data(9, i) = 255 - 彩り
                    彩り = 彩り + 40
                    If 彩り > 255 Then
                        彩り = 0
                    End If
                End If
                If n = 5 Then
                    太さ = 50
                    data(7, i) = 255 - 彩り : data(8, i) = 彩り : data(9, i) = 255 - 彩り
                    彩り = 彩り + 40
                    If 彩り > 255 Then
                        彩り = 0
                    End If
                End If
                If n = 6 Then
                    太さ = 40
                    data(7, i) = 255 - 彩り : data(8, i) = 彩り : data(9, i) = 255 - 彩り
                    彩り = 彩り + 40
                    If 彩り > 255 Then
                        彩り = 0
                    End If
                End If
                If n = 7 Then
                    太さ = 20
                    data(7, i) = 255 - 彩り : data(8, i) = 彩り : data(9, i) = 255 - 彩り
                    彩り = 彩り + 40
                    If 彩り > 255 Then
                        彩り = 0
                    End If
                End If
                If n = 8 Then
                    太さ = 30
                    data(7, i) = 255 - 彩り : data(8, i) = 彩り : data(9, i) = 255 - 彩り
                    彩り = 彩り + 40
                    If 彩り > 255 Then
                        彩り = 0
                    End If
                End If
                If n = 9 Then
                    太さ = 10
                    data(7, i) = 255 - 彩り : data(8, i) = 彩り : data(9, i) = 255 - 彩り
                    彩り = 彩り + 40
                    If 彩り > 255 Then
                        彩り = 0
                    End If
                End If
                ' 太さ is form-level, so the last value set here stays in effect for later loads and
                ' appended rows.
                data(6, i) = 太さ
                ' After the separator row at position サイクル + 1, the position and colour restart
                ' for the next frame.
                If n = サイクル + 1 Then
                    n = 0 : 彩り = 0
                End If
                n = n + 1 : i = i + 1
            Loop
            描画タイプ = 4 : Call 描画() : 描画タイプ = 4 : Call 描画() : 描画タイプ = 4 : Call 描画() : 描画タイプ = 0 : Call 描画()
            ' The reference point 5 lies within its own frame only when サイクル is at least 5.
            Call X軸固定(5)
        End If
        描画タイプ = 4 : Call 描画() : 描画タイプ = 4 : Call 描画() : 描画タイプ = 4 : Call 描画()
    End Sub

End Class

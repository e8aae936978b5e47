' Menu handlers that read and rewrite the shared point table data(column, row) and redraw it.
' Column 5 holds each row's type code, and a 0 there ends the list. Columns 3 and 4 hold position,
' 6 thickness, 7 to 9 red, green and blue, and 10 Z. Most edits treat the rows as repeating blocks
' of サイクル + 1 rows: they start at row 1 and step by サイクル + 1, so the same point number is changed
' in every block. Other handlers merge colour data from a file, reverse the drawing order, measure
' the total length, set Z values, and load the shooting screen, which fills data from a text file.
Imports System
Imports System.Media
Imports System.IO
Imports System.Drawing.Imaging
Imports System.Text
Imports System.Drawing.Drawing2D
Imports System.Math
Imports Microsoft.Win32

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Horizontal offset, set just before each call to 大的呼出 or 小的呼出 in the shooting setup.
    ''' </summary>
    Public x修正 As Integer
    Public y修正 As Integer
    Public マウス表示 As Integer
    ''' <summary>
    ''' Toggled between 0 and 1 by 個別追加, which also switches Label1 between "Ｋ数=" and "Ｚ値=".
    ''' </summary>
    Public Ｚ座標作成 As Integer
    ''' <summary>
    ''' Set to the Label5 value minus 1, so the confirmation names the first save file as the Label5
    ''' value itself.
    ''' </summary>
    Public 保存回数 As Integer
    ''' <summary>
    ''' Reset to 0 after a Z-to-X or Z-to-Y swap, and set to 1 by 全体追加 when a cycle is set.
    ''' </summary>
    Public サイクル1 As Integer
    ''' <summary>
    ''' z, z1 and z2 hold the Z values and their difference for one segment in the distance
    ''' calculation.
    ''' </summary>
    Public z As Single
    Public z1 As Single
    Public z2 As Single

    Private Sub ポイント色結合ToolStripMenuItem_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ポイント色結合ToolStripMenuItem.Click
        ' Loads colour, thickness and Z from a file into the first block, then copies that block
        ' forward into every later block. Rows keep their own positions in columns 1 to 4.
        If MessageBox.Show("現在のファイルにサイクルデータを結合しますか？", "確認", MessageBoxButtons.OKCancel, MessageBoxIcon.Information) = DialogResult.OK Then
            ' ファイルクリック
            OpenFileDialog1.Filter = "描画 Files (*.txt *.mem *.csv)|*.txt;*.mem;*.csv|All Files (*.*)|*.*"
            OpenFileDialog1.FilterIndex = 1
            OpenFileDialog1.FileName = ""
            If OpenFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                i = 1
                ' Turns line types 40 and 41 back to plain type 1 before the file's types are
                ' applied.
                Do While data(5, i) <> 0
                    If data(5, i) = 40 Or data(5, i) = 41 Then
                        data(5, i) = 1
                    End If
                    i += 1
                Loop

                Dim x, y As Integer
                Dim データ_line As String
                Dim 配列() As String
                ファイル名 = OpenFileDialog1.FileName
                Dim f As New StreamReader(OpenFileDialog1.FileName, System.Text.Encoding.GetEncoding("shift-jis"))
                データ_line = f.ReadLine()
                配列 = データ_line.Split(",")
                ' Header line: field 0 is the rotation angle, and field 1 is the cycle when the
                ' header has exactly one comma.
                If 配列(0) <> "" Then
                    回転角 = 配列(0)
                End If
                x = 1
                ' Counts fields as commas + 1, so a header of "0,4" gives x = 2.
                For y = 1 To Len(データ_line)
                    If Mid(データ_line, y, 1) = "," Then
                        x += 1
                    End If
                Next
                If x = 2 Then
                    サイクル = Val(配列(1)) : ' ＋１で保存している
                End If
                線情報()

                データ_line = f.ReadLine()
                i = 1
                ' Reads サイクル lines into entries 1 to サイクル, or fewer when the file ends first.
                Do Until i = サイクル + 1 Or データ_line Is Nothing
                    配列 = データ_line.Split(",")
                    ' Only columns 5 to 10 are taken from each line, so the existing coordinates
                    ' in columns 1 to 4 stay as they were.
                    If 配列(0) <> "" Then
                        data(5, i) = Val(配列(5))
                        data(6, i) = Val(配列(6))
                        data(7, i) = Val(配列(7))
                        data(8, i) = Val(配列(8))
                        data(9, i) = Val(配列(9))
                        data(10, i) = Val(配列(10))
                    End If
                    データ_line = f.ReadLine()
                    i += 1
                Loop
                f.Close()

                i = サイクル + 1
                ' Copies each block of サイクル rows to the block after it, leaving one row between
                ' blocks untouched. Example with サイクル = 3: rows 1 to 3 come from the file, row 4
                ' is skipped, rows 5 to 7 copy rows 1 to 3, and rows 9 to 11 copy rows 5 to 7.
                Do Until data(5, i + 1) = 0
                    For x = 2 To サイクル + 1
                        data(5, i - 1 + x) = data(5, i - 1 + x - サイクル - 1)
                        data(6, i - 1 + x) = data(6, i - 1 + x - サイクル - 1)
                        data(7, i - 1 + x) = data(7, i - 1 + x - サイクル - 1)
                        data(8, i - 1 + x) = data(8, i - 1 + x - サイクル - 1)
                        data(9, i - 1 + x) = data(9, i - 1 + x - サイクル - 1)
                        ' Z is copied only into rows that have none yet, so Z values already
                        ' entered are kept.
                        If data(10, i - 1 + x) = 0 Then data(10, i - 1 + x) = data(10, i - 1 + x - サイクル - 1)
                    Next
                    i = i + サイクル + 1
                Loop
                Me.Refresh()
                描画タイプ = 2
                描画()
            End If
        End If
    End Sub

    Private Sub サイクル数設定ToolStripMenuItem_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles サイクル数設定ToolStripMenuItem.Click
        If MessageBox.Show("サイクルを " & Label5.Text & " に設定します。(要[描画後クリア]、変更は [PgUp ／ PgDown] で変更できます", "確認", MessageBoxButtons.OKCancel, MessageBoxIcon.Information) = DialogResult.OK Then
            サイクル = Val(Label5.Text)
        End If
    End Sub

    Private Sub ポイントサイズ変更ToolStripMenuItem_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ポイントサイズ変更ToolStripMenuItem.Click
        If MessageBox.Show("ポイントNo " & Label5.Text & " を現在の太さに変更します。(ポイント変更は [PgUp ／ PgDown]、太さは F1/F2 で変更できます", "確認", MessageBoxButtons.OKCancel, MessageBoxIcon.Information) = DialogResult.OK Then
            Dim a, x As Integer
            ' x is the point's position within a block. Example with サイクル = 3 and x = 2: rows 2, 6
            ' and 10 are changed, until a block starts with type 0.
            x = Val(Label5.Text)
            i = 1
            If サイクル <> 0 Then
                Do While data(5, i) <> 0
                    For a = 1 To サイクル + 1
                        ' The inner loop only selects a = x, so an x above サイクル + 1 changes
                        ' nothing.
                        If x = a Then
                            data(6, i - 1 + a) = 太さ
                        End If
                    Next
                    i = i + サイクル + 1
                Loop
            Else
                If MessageBox.Show("現在サイクルは設定されていませんので No" & Label5.Text & " のみ変更します", "ガイド", MessageBoxButtons.OKCancel, MessageBoxIcon.Information) <> DialogResult.OK Then Exit Sub
                ' With no cycle, only the single row x is changed.
                data(6, x) = 太さ
            End If
            Me.Refresh()
            描画タイプ = 0
            描画()
        End If
    End Sub

    Private Sub 自動設定ToolStripMenuItem_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 自動設定ToolStripMenuItem.Click
        ' Colours each block as a gradient: position a gets (255 - x, x, 255 - x), with x rising
        ' by 40 per position. Example: a = 1 gives (255, 0, 255), a = 7 gives (15, 240, 15), and a
        ' = 8 goes back to (255, 0, 255) because 280 is over 255.
        i = 1
        Do While data(5, i) <> 0
            Dim x, a As Integer
            x = 0
            ' With サイクル = 0 each block is one row, so every row gets (255, 0, 255).
            For a = 1 To サイクル + 1
                data(7, i - 1 + a) = 255 - x
                data(8, i - 1 + a) = x
                data(9, i - 1 + a) = 255 - x
                x += 40
                If x > 255 Then x = 0
            Next
            i = i + サイクル + 1
        Loop

        描画タイプ = 0
        描画()
    End Sub

    Private Sub マニュアル設定ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles マニュアル設定ToolStripMenuItem.Click
        If MessageBox.Show("ポイントNo " & Label5.Text & " を使用中の色に設定します。(変更は[PgUp ／ PgDown])", "ガイド", MessageBoxButtons.OKCancel, MessageBoxIcon.Information) = DialogResult.OK Then
            Dim a, x As Integer
            x = Val(Label5.Text)

            i = 1
            If サイクル <> 0 Then
                ' Same block walk as the size change, but it writes the current red, green and
                ' blue into the matching row of each block.
                Do While data(5, i) <> 0
                    For a = 1 To サイクル + 1
                        If x = a Then
                            data(7, i - 1 + a) = 赤
                            data(8, i - 1 + a) = 緑
                            data(9, i - 1 + a) = 青
                        End If
                    Next
                    i = i + サイクル + 1
                Loop
            Else
                If MessageBox.Show("現在サイクルは設定されていませんので No" & Label5.Text & " のみ変更します", "ガイド", MessageBoxButtons.OKCancel, MessageBoxIcon.Information) <> DialogResult.OK Then Exit Sub
                data(7, x) = 赤
                data(8, x) = 緑
                data(9, x) = 青
            End If

            Me.Refresh()
            描画タイプ = 0
            描画()
        End If
    End Sub

    Private Sub 線種変更ToolStripMenuItem_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 線種変更ToolStripMenuItem.Click
        ' Writes the current thickness value into column 5, so that value becomes the row's type
        ' code. The prompt lists 1 as normal, 40 as solid and 41 as brush.
        If MessageBox.Show("ポイントNo " & Label5.Text & " の線種を現在の太さ値に変更します。(１＝通常、４０＝ソリッド、４１＝ブラシ　ポイント変更は [PgUp ／ PgDown]、太さは F1/F2 で変更できます", "ｶﾞｲﾄﾞ", MessageBoxButtons.OKCancel, MessageBoxIcon.Information) = DialogResult.OK Then
            Dim a, x As Integer
            x = Val(Label5.Text)

            i = 1
            If サイクル <> 0 Then
                Do While data(5, i) <> 0
                    For a = 1 To サイクル + 1
                        If x = a Then
                            data(5, i - 1 + a) = 太さ
                        End If
                    Next
                    i = i + サイクル + 1
                Loop
            Else
                If MessageBox.Show("現在サイクルは設定されていませんので No" & Label5.Text & " のみ変更します", "ガイド", MessageBoxButtons.OKCancel, MessageBoxIcon.Information) <> DialogResult.OK Then Exit Sub
                data(5, x) = 太さ
            End If
            Me.Refresh()
            描画タイプ = 0
            描画()
        End If
    End Sub


    Private Sub X軸固定ToolStripMenuItem_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles X軸固定ToolStripMenuItem.Click
        If MessageBox.Show("ポイントNo " & Label5.Text & " を基準に左右方向を固定します。(変更は[PgUp ／ PgDown])", "確認", MessageBoxButtons.OKCancel, MessageBoxIcon.Information) = DialogResult.OK Then
            Dim a As Integer = Val(Label5.Text)
            ' A cycle is required, and the point must be in 1 to サイクル - 1. Example: サイクル = 5
            ' accepts 1 to 4.
            If サイクル = 0 Then
                MsgBox("サイクルを設定してください。", MsgBoxStyle.Exclamation, "ガイド")
                Exit Sub
            End If
            If a > 0 And a <= サイクル - 1 Then
            Else
                MsgBox("ポイントが合いません。 1 ～ " & サイクル - 1 & " の範囲で設定してください", MsgBoxStyle.Exclamation, "ガイド")
                Exit Sub
            End If

            X軸固定(a)
        End If
    End Sub

    Private Sub Y軸固定ToolStripMenuItem_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Y軸固定ToolStripMenuItem.Click
        If MessageBox.Show("ポイントNo " & Label5.Text & " を基準に上下方向を固定します。(変更は[PgUp ／ PgDown])", "確認", MessageBoxButtons.OKCancel, MessageBoxIcon.Information) = DialogResult.OK Then
            Dim a As Integer = Val(Label5.Text)

            If サイクル = 0 Then
                MsgBox("サイクルを設定してください。", MsgBoxStyle.Exclamation, "ガイド")
                Exit Sub
            End If
            If a > 0 And a <= サイクル - 1 Then
            Else
                MsgBox("ポイントが合いません。 1 ～ " & サイクル - 1 & " の範囲で設定してください", MsgBoxStyle.Exclamation, "ガイド")
                Exit Sub
            End If

            Y軸固定(a)
        End If
    End Sub

    Private Sub 全ポイントToolStripMenuItem_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 全ポイントToolStripMenuItem.Click
        ' Draws straight onto the picture box surface, so the next repaint or Refresh removes
        ' these markers.
        Dim g = PictureBox1.CreateGraphics()
        Dim a As Integer = Val(Label5.Text)
        ' Assigning to an Integer rounds half to even, so 太さ = 7 gives m = 4 and the circle is
        ' centred on (column 3, column 4).
        Dim m As Integer = 太さ / 2
        suu = 1
        Do While data(5, suu) <> 0
            ' Only types below 50 are marked. Each circle is filled with the row's own colour and
            ' outlined in the M2 colour.
            If data(5, suu) < 50 Then
                myBrush.Color = Color.FromArgb(data(7, suu), data(8, suu), data(9, suu))
                g.FillPie(myBrush, data(3, suu) - m, data(4, suu) - m, 太さ, 太さ, 0, 360)
                myPen.Color = Color.FromArgb(M2赤, M2緑, M2青)
                myPen.Width = 3
                g.DrawArc(myPen, data(3, suu) - m, data(4, suu) - m, 太さ, 太さ, 0, 360)
            End If
            suu += 1
        Loop
        g.Dispose()
    End Sub

    Private Sub 指定ポイントToolStripMenuItem_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 指定ポイントToolStripMenuItem.Click
        ' Highlights point a in every block in the M1 colour. It uses the same range check as the
        ' axis-fix handlers.
        Using g = PictureBox1.CreateGraphics()
            Dim a As Integer = Val(Label5.Text)
            Dim m As Integer = 太さ / 2
            If MessageBox.Show("ポイント " & Label5.Text & " を表示します。(変更は [PgUp ／ PgDown] で変更できます", "確認", MessageBoxButtons.OKCancel) = DialogResult.OK Then
                If サイクル = 0 Then
                    MsgBox("サイクルを設定してください。", MsgBoxStyle.Exclamation, "ガイド")
                    Exit Sub
                End If
                If a > 0 And a <= サイクル - 1 Then
                Else
                    MsgBox("ポイントが合いません。 1 ～ " & サイクル - 1 & " の範囲で設定してください", MsgBoxStyle.Exclamation, "ガイド")
                    Exit Sub
                End If
                suu = 1
                Do While data(5, suu) <> 0
                    If data(5, suu) < 50 Then
                        If suu = a Then
                            myBrush.Color = Color.FromArgb(M1赤, M1緑, M1青)
                            g.FillPie(myBrush, data(3, suu) - m, data(4, suu) - m, 太さ, 太さ, 0, 360)
                            myPen.Color = Color.FromArgb(M2赤, M2緑, M2青)
                            myPen.Width = 3
                            g.DrawArc(myPen, data(3, suu) - m, data(4, suu) - m, 太さ, 太さ, 0, 360)
                        End If

                        ' suu mod (サイクル + 1). Example with サイクル = 3 and a = 2: rows 2, 6 and 10
                        ' match.
                        If a = suu - Int(suu / (サイクル + 1)) * (サイクル + 1) Then
                            myBrush.Color = Color.FromArgb(M1赤, M1緑, M1青)
                            g.FillPie(myBrush, data(3, suu) - m, data(4, suu) - m, 太さ, 太さ, 0, 360)
                            myPen.Color = Color.FromArgb(M2赤, M2緑, M2青)
                            myPen.Width = 3
                            g.DrawArc(myPen, data(3, suu) - m, data(4, suu) - m, 太さ, 太さ, 0, 360)
                        End If
                    End If
                    suu += 1
                Loop
            End If
        End Using
    End Sub

    Private Sub ＺToＸToolStripMenuItem_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ＺToＸToolStripMenuItem.Click
        ' Swaps the axes, then clears the screen, resets サイクル1, re-centres and repaints.
        ZtoX()
        Me.Refresh()
        サイクル1 = 0
        センタリング()
        paint描画()
    End Sub

    Private Sub ＺToＹToolStripMenuItem_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ＺToＹToolStripMenuItem.Click
        ZtoY()
        サイクル1 = 0
        Me.Refresh()
        センタリング()
        paint描画()
    End Sub

    Private Sub 連続作成保存ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 連続作成保存ToolStripMenuItem.Click
        ' Needs a registered licence and a non-zero value in Label5.
        If ライセンス = 0 Then
            MsgBox("この機能は使用できません。ライセンス登録をお願いします。", MsgBoxStyle.Exclamation, "お願い")
            Exit Sub
        End If

        If Val(Label5.Text) = 0 Then
            MsgBox("Ｋ数 = ０ なのでサイクルを設定できません。", MsgBoxStyle.Exclamation, "ガイド")
        Else
            ' The first use takes the cycle from Label5. Later uses keep the cycle and set the
            ' next save number instead, so Label5 = 5 gives 保存回数 = 4 and a start file of 5.txt.
            If サイクル = 0 Then
                サイクル = Val(Label5.Text)
            Else
                保存回数 = Val(Label5.Text) - 1
            End If
            If MessageBox.Show("自動保存を有効にしてサイクルを " & サイクル & " に、保存開始ファイル名を " & 保存回数 + 1 & ".txt に設定します。(変更は [PgUp ／ PgDown] で変更できます", "確認", MessageBoxButtons.OKCancel, MessageBoxIcon.Information) = DialogResult.OK Then

                自動保存 = 1

                ' Stops any image load still running before the table is wiped.
                PictureBox1.CancelAsync()
                Dim x, y As Integer

                x = 0
                Do
                    For y = 0 To 10
                        ' Clears columns 0 to 10 and the text and font entries for every row from
                        ' 0 to data_suu.
                        data(y, x) = 0 ' 全てのデータを消去
                    Next
                    文字(x) = ""
                    フォント(x) = ""
                    x += 1
                Loop While x <= data_suu
                Me.Refresh()
                ポイント数 = 0
                ' Resets the point counters and sets ren to 1 so that new input starts from an
                ' empty table.
                suu = 0
                ren = 1
                PictureBox1.Cursor = Cursors.Cross
                線情報()
            End If

        End If
    End Sub

    ''' <summary>
    ''' Sums the 3D length of each segment that ends on a type-2 row and starts on a type-1 or
    ''' type-2 row. Example: (0, 0, 0) to (3, 4, 0) adds 5.
    ''' </summary>
    Private Sub 距離計測ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 距離計測ToolStripMenuItem.Click
        x1 = 0
        x2 = 0
        y1 = 0
        y2 = 0
        z1 = 0
        z2 = 0

        ' Starting at 2 keeps i - 1 at row 1 or above.
        i = 2
        ' A local Single starts at 0, so the total builds up from zero on each run.
        Dim 距離 As Single
        Do While data(5, i) <> 0
            If data(5, i - 1) = 1 Or data(5, i - 1) = 2 Then
                If data(5, i) = 2 Then
                    x1 = data(3, i - 1)
                    x2 = data(3, i)
                    y1 = data(4, i - 1)
                    y2 = data(4, i)
                    z1 = data(10, i - 1)
                    z2 = data(10, i)
                    x = Abs(x1 - x2)
                    y = Abs(y1 - y2)
                    z = Abs(z1 - z2)
                    距離 = 距離 + Sqrt(x ^ 2 + y ^ 2 + z ^ 2)
                End If
            End If
            i += 1
        Loop
        ' Str puts a leading space before a positive number.
        TextBox1.Text = Str(距離)
        TextBox1.Visible = True
    End Sub

    Private Sub 全体追加ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 全体追加ToolStripMenuItem.Click
        Dim deep As Single

        ' An empty or zero Label5 gives a default depth of 100.
        If Val(Label5.Text) = 0 Then
            deep = 100
        Else
            deep = Val(Label5.Text)
        End If

        If MessageBox.Show("Ｚ座標をすべて " & deep & "  にしますか？", "確認", MessageBoxButtons.OKCancel, MessageBoxIcon.Information) = DialogResult.OK Then

            i = 1

            Do While data(5, i) <> 0
                ' Only rows with type below 50 get the new Z; text rows and special rows keep
                ' column 10.
                If data(5, i) < 50 Then
                    If i = Int(i / 2) * 2 Then
                        data(10, i) = deep
                    Else
                        data(10, i) = deep
                    End If
                End If

                i += 1
            Loop

            ' Flags the Z change for the cycle handling only when a cycle is set.
            If サイクル <> 0 Then サイクル1 = 1
        End If
    End Sub

    Private Sub 個別追加ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 個別追加ToolStripMenuItem.Click
        If Ｚ座標作成 = 1 Then
            Ｚ座標作成 = 0
            Label1.Text = "Ｋ数="

        Else
            Ｚ座標作成 = 1
            Label1.Text = "Ｚ値="
        End If
    End Sub

    Private Sub ペイント描画無効ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ペイント描画無効ToolStripMenuItem.Click
        If ペイント描画 = 1 Then
            ペイント描画 = 0
        Else
            ペイント描画 = 1
        End If
        Me.Refresh()
        描画タイプ = 2
        描画()
    End Sub

    Private Sub 前後入れ替えToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 前後入れ替えToolStripMenuItem.Click
        ' Writes the rows in reverse order downward from data_suu - 1, then moves the reversed run
        ' back to row 1. Rows added on the way push the later rows one lower.
        Dim 加えたポイント, x, y As Integer
        i = 1
        加えたポイント = 0
        Do While data(5, i) <> 0
            For x = 1 To 10
                data(x, data_suu - i - 加えたポイント) = data(x, i)
            Next

            ' A type-1 row becomes a type-2 row in reverse, with columns 1 and 2 cleared and the
            ' colour taken from the row after it.
            If data(5, i) = 1 Then ' 塗りつぶしと塗りポイントを入れ替え
                data(1, data_suu - i - 加えたポイント) = 0
                data(2, data_suu - i - 加えたポイント) = 0
                data(5, data_suu - i - 加えたポイント) = 2
                data(7, data_suu - i - 加えたポイント) = data(7, i + 1)
                data(8, data_suu - i - 加えたポイント) = data(8, i + 1)
                data(9, data_suu - i - 加えたポイント) = data(9, i + 1)
            End If

            ' Types 60 and 61 swap, so paired start and end markers stay in the right order once
            ' reversed.
            If data(5, i) = 60 Then
                data(5, data_suu - i - 加えたポイント) = 61
            ElseIf data(5, i) = 61 Then
                data(5, data_suu - i - 加えたポイント) = 60
            End If

            ' At the last type-2 row of a run, an extra type-1 row is written below it in the M2
            ' colour, one pixel to the right.
            If data(5, i) = 2 And data(5, i + 1) <> 2 Then ' 塗り終わりに塗りポイント
                加えたポイント += 1
                data(1, data_suu - i - 加えたポイント) = data(3, i) + 1 'x2
                data(2, data_suu - i - 加えたポイント) = data(4, i) ' y2
                data(3, data_suu - i - 加えたポイント) = data(3, i) + 1
                data(4, data_suu - i - 加えたポイント) = data(4, i)
                data(5, data_suu - i - 加えたポイント) = 1
                data(6, data_suu - i - 加えたポイント) = data(6, i)
                data(7, data_suu - i - 加えたポイント) = M2赤
                data(8, data_suu - i - 加えたポイント) = M2緑
                data(9, data_suu - i - 加えたポイント) = M2青
            End If

            i += 1
        Loop

        i = 1

        ' Scans down from data_suu - 1 until it reaches a type-0 row, so the area just below the
        ' reversed run must be empty.
        Do While data(5, data_suu - i) <> 0
            i += 1
        Loop
        ' Example with 3 rows and nothing added: i stops at 4, rows 1 to 3 receive the old rows 3,
        ' 2 and 1, and row 4 receives row data_suu.
        For y = 1 To i
            For x = 1 To 10
                data(x, y) = data(x, data_suu - (i - y))
            Next
        Next

        Me.Refresh()

        描画タイプ = 2
        描画()
    End Sub

    Private Sub 射撃呼出ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 射撃呼出ToolStripMenuItem.Click
        ' Clears the picture, data, text and M1/M2 state, then loads a target drawing chosen by
        ' the selected file.
        PictureBox1.Image = Nothing
        背景 = 0
        描画データ初期化()
        全クリア()
        M1M2リセット()
        作業フォルダ = "\射撃"
        照準器描画 = 1

        MessageBox.Show("射撃用意！（銃器選択）マウス左：発砲　右：終了")

        作業フォルダ = "\射撃"
        OpenFileDialog1.InitialDirectory = stCurrentDir
        OpenFileDialog1.Filter = "描画 Files (*.mem)|*.mem;|All Files (*.*)|*.*"
        OpenFileDialog1.FilterIndex = 1
        OpenFileDialog1.FileName = ""
        Dim データファイル As String
        If OpenFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            Dim x, y As Integer
            Dim データ_line As String
            Dim 配列() As String
            ファイル名 = OpenFileDialog1.FileName

            ファイル名 = Microsoft.VisualBasic.Right(ファイル名, 8)
            If ファイル名 = "ピストル.mem" Then データファイル = stCurrentDir & 作業フォルダ & "\ピストル.txt" Else データファイル = stCurrentDir & 作業フォルダ & "\小銃.txt"
            Dim f As New StreamReader(データファイル, System.Text.Encoding.GetEncoding("shift-jis"))
            描画データ初期化()
            データ_line = f.ReadLine()
            配列 = データ_line.Split(",")
            If 配列(0) <> "" Then
                回転角 = 配列(0)
            End If
            x = 1
            For y = 1 To Len(データ_line)
                If Mid(データ_line, y, 1) = "," Then
                    x += 1
                End If
            Next
            If x = 2 Then
                サイクル = Val(配列(1))
            End If

            線情報()

            データ_line = f.ReadLine()
            i = 1
            Do Until IsNothing(データ_line)
                ' Lines whose first number is 0 are skipped, but i still moves on, so that row
                ' keeps its cleared values.
                If Val(データ_line) <> 0 Then
                    配列 = データ_line.Split(",")
                    If 配列(0) <> "" Then
                        data(1, i) = Val(配列(1))
                        data(2, i) = Val(配列(2))
                        data(3, i) = Val(配列(3))
                        data(4, i) = Val(配列(4))
                        data(5, i) = Val(配列(5))
                        data(6, i) = Val(配列(6))
                        data(7, i) = Val(配列(7))
                        data(8, i) = Val(配列(8))
                        data(9, i) = Val(配列(9))
                        ' Types 60, 61 and 70 always have their position set to (0, 0).
                        If data(5, i) = 60 Or data(5, i) = 61 Or data(5, i) = 70 Then
                            data(3, i) = 0
                            data(4, i) = 0
                        End If
                        ' Colour values above 255 are capped; Color.FromArgb rejects them.
                        If data(7, i) > 255 Then data(7, i) = 255
                        If data(8, i) > 255 Then data(8, i) = 255
                        If data(9, i) > 255 Then data(9, i) = 255
                        ' Column 10 depends on the row type: a type-50 row keeps the text, the row
                        ' after it keeps the font name, and all other rows keep Z.
                        If data(5, i) = 50 Then
                            文字(i) = 配列(10)
                        ElseIf data(5, i - 1) = 50 Then
                            フォント(i) = 配列(10)
                        Else
                            data(10, i) = Val(配列(10))
                        End If
                    End If
                End If
                データ_line = f.ReadLine()
                i += 1
            Loop
            f.Close()
        End If

        x修正 = -400
        y修正 = PictureBox1.Height / 2 - 341
        大的呼出()
        ' Places five small targets 70 pixels apart at y offset -99. Example with a width of 800:
        ' the base is 51, giving x offsets of -89, -19, 51, 121 and 191.
        x修正 = PictureBox1.Width / 4 - 150 + 1
        y修正 = -99
        小的呼出()
        x修正 = 70 + PictureBox1.Width / 4 - 150 + 1
        y修正 = -99
        小的呼出()
        x修正 = 140 + PictureBox1.Width / 4 - 150 + 1
        y修正 = -99
        小的呼出()
        x修正 = -140 + PictureBox1.Width / 4 - 150 + 1
        y修正 = -99
        小的呼出()
        x修正 = -70 + PictureBox1.Width / 4 - 150 + 1
        y修正 = -99
        小的呼出()
        射撃 = 1

        太さ = 10
        ' Keeps the thickness control and Label5 in step with the new thickness of 10.
        NumericUpDown1.Value = 10
        Label5.Text = 10
        線情報()

        ' Cursor.Position uses screen coordinates; the cursor is then hidden for aiming, and マウス表示
        ' = 0 records that.
        Cursor.Position = New Point(PictureBox1.Width / 2, PictureBox1.Height / 2)
        Cursor.Hide()
        マウス表示 = 0
    End Sub

End Class

' Handles clicks on the paint canvas PictureBox1 by adding rows to the shared table data and
' drawing them at once with GDI+ discs. Each row holds a start point, an end point, a record code,
' a thickness and an RGB colour, and suu points at the last row used. Mode flags are checked in a
' fixed order: pin-point move first, then colour pick, then the normal drawing path. In the
' drawing path, ren decides whether a click starts a new stroke or continues the current one. 描画
' redraws from the table, and 線情報 keeps the pen preview in PictureBox7 and the thickness control
' in step with 太さ, 赤, 緑 and 青.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rows 1-2 hold the start x,y, rows 3-4 the end x,y, row 5 the record code, row 6 the
    ''' thickness and rows 7-9 the RGB values. Codes used here are 1 for a stroke start, 2 for a
    ''' continuation, 60 and 61 for polygon markers, and 0 for an empty slot, which マウスクリック2 treats
    ''' as the end of the table.
    ''' </summary>
    Public data(10, data_suu) As Single
    Public 多角形, free, mou_x, mou_y, 開始 As Integer
    ''' <summary>
    ''' ren is 1 when the next click starts a new stroke and 2 when it continues the current one;
    ''' 描画タイプ picks the dot spacing and the redraw mode.
    ''' </summary>
    Public 描画タイプ, ピンポイント, ren, suu As Integer
    Public 太さ, 赤, 緑, 青, 赤2, 緑2, 青2, i, h, 色取得 As Integer
    Public x, y, x1, y1, x2, y2, xx, yy, R1, G1, B1, R2, G2, B2 As Single
    Public 太1, 太2, 太さ調整, 赤調整, 緑調整, 青調整, a, kx, ky As Single
    ''' <summary>
    ''' One shared pen and brush are recoloured before each use instead of being created for every
    ''' drawing call.
    ''' </summary>
    Private myPen As New Pen(Color.Black)
    Private myBrush As New SolidBrush(Color.Black)

    Public Sub マウスクリック(Optional ByVal ボタン As MouseButtons = Windows.Forms.MouseButtons.None)
        Dim Rensen As Integer
        Dim 間隔 As Integer = 1
        Dim tyu As Integer
        Dim MyGraphics = PictureBox1.CreateGraphics()

        ' In free-curve mode the last two rows are blanked to code 0, and suu steps back two
        ' before the click is handled.
        If free = 1 Then     '自由曲線
            data(5, suu) = 0
            data(5, suu - 1) = 0
            suu = suu - 2    '座標を1つ戻す
        End If

        If ピンポイント = 1 Then

            ' A right click in pin-point mode keeps the earlier kx,ky target, so ピンポイント移動 runs
            ' with that target instead of the cursor position.
            If ボタン <> MouseButtons.Right Then
                kx = mou_x
                ky = mou_y
            End If

            ピンポイント移動()
            ピンポイント = 0
            ren = 1
            PictureBox1.Cursor = Cursors.Cross

        ElseIf 色取得 = 1 Then
            Dim bmp As Bitmap = PictureBox1.Image
            ' The canvas image is used as a Bitmap, and GetPixel throws if the click lies outside
            ' the image.
            Dim pixelColor As Color = bmp.GetPixel(mou_x, mou_y)
            赤 = pixelColor.R
            緑 = pixelColor.G
            青 = pixelColor.B
            色取得 = 0
            色変更()

        Else

            If ボタン = MouseButtons.Right Then

                Rensen = 1

                ' A right click while waiting for a stroke start only switches to continuation
                ' mode; otherwise it ends the current stroke.
                If ren = 1 Then

                    ren = 2
                    PictureBox1.Cursor = Cursors.Default

                Else

                    ' Ending a polygon appends marker rows 61 and then 60 in the current colour,
                    ' then redraws with 描画タイプ 2.
                    If 多角形 = 1 Then

                        suu = suu + 1
                        data(5, suu) = 61
                        data(7, suu) = 赤
                        data(8, suu) = 緑
                        data(9, suu) = 青

                        suu = suu + 1
                        data(5, suu) = 60
                        data(7, suu) = 赤
                        data(8, suu) = 緑
                        data(9, suu) = 青

                        描画タイプ = 2
                        Call 描画()

                    End If

                    ren = 1
                    PictureBox1.Cursor = Cursors.Cross

                End If

            End If

            If Rensen = 0 Then    '円を描く

                If 多角形 = 1 Then

                    ' Label5 counts the polygon clicks left; it is converted with Val and written
                    ' back with Str on every click.
                    Label5.Text = Str(Val(Label5.Text) - 1)
                    If Val(Label5.Text) = 0 Then
                        MsgBox("指定範囲を超えましたのでペイントを終了します。", MsgBoxStyle.Exclamation, "ガイド")
                        ' At zero a 61 marker is appended and 描画 runs with it in place. suu is
                        ' then moved back, so the code below writes the new point into that same
                        ' slot.
                        suu = suu + 1
                        多角形 = 0
                        data(5, suu) = 61
                        data(7, suu) = 赤
                        data(8, suu) = 緑
                        data(9, suu) = 青
                        Label5.Text = 0
                        ren = 1
                        PictureBox1.Cursor = Cursors.Cross
                        suu = suu - 1
                        描画タイプ = 0
                        Call 描画()
                    End If

                End If

                suu = suu + 1
                ' A stroke start stores the click as both its start and its end point, and it
                ' draws a single dot of diameter 太さ centred on the click.
                If ren = 1 Then    '連線ではない

                    data(1, suu) = mou_x
                    data(2, suu) = mou_y
                    data(3, suu) = mou_x
                    data(4, suu) = mou_y
                    data(5, suu) = 1
                    data(6, suu) = 太さ
                    data(7, suu) = 赤
                    data(8, suu) = 緑
                    data(9, suu) = 青

                    If ren = 1 Then

                        myBrush.Color = Color.FromArgb(data(7, suu), data(8, suu), data(9, suu))
                        MyGraphics.FillPie(myBrush, data(1, suu) - data(6, suu) / 2, data(2, suu) - data(6, suu) / 2, data(6, suu), data(6, suu), 0, 360)

                    End If

                    ren = 2
                    PictureBox1.Cursor = Cursors.Default

                Else

                    ' A continuation row keeps only its end point, and it is linked to the
                    ' previous row's end point (rows 3-4 of suu-1).
                    data(1, suu) = 0
                    data(2, suu) = 0
                    data(3, suu) = mou_x
                    data(4, suu) = mou_y
                    data(5, suu) = 2
                    data(6, suu) = 太さ
                    data(7, suu) = 赤
                    data(8, suu) = 緑
                    data(9, suu) = 青

                    ' Clicking the same point twice adds nothing: the row is zeroed, suu is
                    ' restored, and the method returns early.
                    If data(3, suu) = data(3, suu - 1) And data(4, suu) = data(4, suu - 1) Then
                        data(1, suu) = 0
                        data(2, suu) = 0
                        data(3, suu) = 0
                        data(4, suu) = 0
                        data(5, suu) = 0
                        data(6, suu) = 0
                        data(7, suu) = 0
                        data(8, suu) = 0
                        data(9, suu) = 0
                        suu = suu - 1
                        MyGraphics.Dispose()
                        Exit Sub
                    End If

                    x1 = data(3, suu - 1)
                    y1 = data(4, suu - 1)
                    x2 = data(3, suu)
                    y2 = data(4, suu)
                    太1 = data(6, suu - 1)
                    太2 = data(6, suu)
                    R1 = data(7, suu - 1)
                    G1 = data(8, suu - 1)
                    B1 = data(9, suu - 1)
                    R2 = data(7, suu)
                    G2 = data(8, suu)
                    B2 = data(9, suu)

                    ' xx and yy are the absolute unit-step components; the If chain in the loop
                    ' gives them their signs.
                    x = Math.Abs(x1 - x2)
                    y = Math.Abs(y1 - y2)
                    If x = 0 And y = 0 Then
                    Else
                        ' The distance is truncated to whole pixels. Mouse coordinates are
                        ' integers, and identical points have already returned, so a is at least 1
                        ' here. For a move from (10,10) to (13,14), x=3 and y=4, so a=5, xx=0.6
                        ' and yy=0.8.
                        a = Int(Math.Sqrt(x ^ 2 + y ^ 2))    '斜辺を求める
                        xx = x / a
                        yy = y / a
                    End If

                    If 太1 <= 太2 Then    'どっちが太い
                        tyu = 太1
                    Else
                        tyu = 太2
                    End If

                    ' The dot spacing is one third of the thinner end, rounded, with a minimum of
                    ' 1. For thicknesses 6 and 9, tyu = Int(2+0.5) = 2.
                    tyu = Int(tyu / 3 + 0.5)

                    If tyu < 1 Then tyu = 1
                    太さ調整 = -(太1 - 太2) / a    'y軸上の1あたりの調整
                    赤調整 = (R1 - R2) / a
                    緑調整 = (G1 - G2) / a
                    青調整 = (B1 - B2) / a

                    ' Type 0 spaces dots by tyu, type 2 spaces them by 1, and type 3 spaces them
                    ' by 太さ. Type 1 keeps the default spacing of 1.
                    Select Case 描画タイプ
                        Case 0
                            間隔 = tyu
                        Case 1              '描画タイプ=線画像の移動
                        Case 2
                            間隔 = 1
                        Case 3
                            間隔 = 太さ    '作図本体
                    End Select

                    Dim k As Single
                    ' k is a Single but i is an Integer, so each dot's position is taken from k
                    ' rounded to a whole step.
                    For k = 1 To a Step 間隔
                        i = k
                        赤2 = Int(R1 - 赤調整 * i)
                        緑2 = Int(G1 - 緑調整 * i)
                        青2 = Int(B1 - 青調整 * i)
                        ' The interpolated channels are clamped to 0-255 before Color.FromArgb,
                        ' which throws on values outside that range.
                        If 赤2 > 255 Then 赤2 = 255
                        If 赤2 < 0 Then 赤2 = 0
                        If 緑2 > 255 Then 緑2 = 255
                        If 緑2 < 0 Then 緑2 = 0
                        If 青2 > 255 Then 青2 = 255
                        If 青2 < 0 Then 青2 = 0

                        If i = 1 Then
                            myBrush.Color = Color.FromArgb(R1, G1, B1)
                            ' The start dot is repainted in the starting colour only when both x1
                            ' and y1 are non-zero.
                            If x1 <> 0 And y1 <> 0 Then
                                MyGraphics.FillPie(myBrush, x1 - 太1 / 2, y1 - 太1 / 2, 太1, 太1, 0, 360)
                            End If
                        End If

                        myBrush.Color = Color.FromArgb(赤2, 緑2, 青2)

                        ' Screen y grows downward, so the branch that reduces y moves the dots
                        ' upward on screen; each branch applies the signs that lead from (x1,y1)
                        ' toward (x2,y2).
                        If x1 < x2 And y1 > y2 Then    '第1象限
                            MyGraphics.FillPie(myBrush, x1 + xx * i - (太1 + 太さ調整 * i) / 2, y1 - yy * i - (太1 + 太さ調整 * i) / 2, 太1 + 太さ調整 * i, 太1 + 太さ調整 * i, 0, 360)
                        ElseIf x1 > x2 And y1 > y2 Then    '第2象限
                            MyGraphics.FillPie(myBrush, x1 - xx * i - (太1 + 太さ調整 * i) / 2, y1 - yy * i - (太1 + 太さ調整 * i) / 2, 太1 + 太さ調整 * i, 太1 + 太さ調整 * i, 0, 360)
                        ElseIf x1 > x2 And y1 < y2 Then    '第3象限
                            MyGraphics.FillPie(myBrush, x1 - xx * i - (太1 + 太さ調整 * i) / 2, y1 + yy * i - (太1 + 太さ調整 * i) / 2, 太1 + 太さ調整 * i, 太1 + 太さ調整 * i, 0, 360)
                        ElseIf y1 = y2 And x1 > x2 Then
                            MyGraphics.FillPie(myBrush, x1 - xx * i - (太1 + 太さ調整 * i) / 2, y1 - yy * i - (太1 + 太さ調整 * i) / 2, 太1 + 太さ調整 * i, 太1 + 太さ調整 * i, 0, 360)
                        ElseIf x1 = x2 And y1 > y2 Then
                            MyGraphics.FillPie(myBrush, x1 - (太1 + 太さ調整 * i) / 2, y1 - yy * i - (太1 + 太さ調整 * i) / 2, 太1 + 太さ調整 * i, 太1 + 太さ調整 * i, 0, 360)
                        Else    '第4象限
                            MyGraphics.FillPie(myBrush, x1 + xx * i - (太1 + 太さ調整 * i) / 2, y1 + yy * i - (太1 + 太さ調整 * i) / 2, 太1 + 太さ調整 * i, 太1 + 太さ調整 * i, 0, 360)
                        End If
                    Next k
                End If
            End If
            Rensen = 0
        End If
        線情報()
        MyGraphics.Dispose()

    End Sub

    Public Sub マウスクリック2()
        ' The scan stops at the first row with code 0, which becomes the slot to fill. 開始 ends up
        ' at the last stroke-start row before that slot.
        suu = 1
        While data(5, suu) <> 0
            If data(5, suu) = 1 Then 開始 = suu
            suu = suu + 1
        End While
        ' Rows are written as in マウスクリック, but nothing is drawn directly; the whole image is
        ' redrawn through 描画 with type 2.
        If ren = 1 Then    '連線ではない

            data(1, suu) = mou_x
            data(2, suu) = mou_y
            data(3, suu) = mou_x
            data(4, suu) = mou_y
            data(5, suu) = 1
            data(6, suu) = 太さ
            data(7, suu) = 赤
            data(8, suu) = 緑
            data(9, suu) = 青
            ren = 2
            PictureBox1.Cursor = Cursors.Default
            線情報()
        ElseIf ren = 2 Then

            data(1, suu) = 0
            data(2, suu) = 0
            data(3, suu) = mou_x
            data(4, suu) = mou_y
            data(5, suu) = 2
            data(6, suu) = 太さ
            data(7, suu) = 赤
            data(8, suu) = 緑
            data(9, suu) = 青

            ' A repeated point is zeroed but suu is not moved back, so the blank slot again ends
            ' the table.
            If data(3, suu) = data(3, suu - 1) And data(4, suu) = data(4, suu - 1) Then
                data(1, suu) = 0
                data(2, suu) = 0
                data(3, suu) = 0
                data(4, suu) = 0
                data(5, suu) = 0
                data(6, suu) = 0
                data(7, suu) = 0
                data(8, suu) = 0
                data(9, suu) = 0
            End If
        End If

        描画タイプ = 2
        Call 描画()
    End Sub


    Sub Circle(x, y, h, R, G, B)
        'x,y:中心座標
        'h:直径
        'R,G,B:RGB
        Dim MyGraphics = PictureBox1.CreateGraphics()

        ' The diameter is raised to 1 before halving; the radius becomes an Integer, so h=5 gives
        ' 2 and h=7 gives 4 (round half to even).
        If h < 1 Then h = 1    '半径1未満は無理
        Dim rad As Integer = h / 2 '半径
        myBrush.Color = Color.FromArgb(R, G, B)
        MyGraphics.FillPie(myBrush, x - rad, y - rad, h, h, 0, 360)

    End Sub

    Sub Line(x1, y1, x2, y2, h, R, G, B)
        'x1,y1:開始座標
        'x2,y2:終点座標
        'h:太さ
        'R,G,B:RGB
        Dim MyGraphics = PictureBox1.CreateGraphics()

        ' The shared pen takes both the colour and the width for this call.
        myPen.Color = Color.FromArgb(R, G, B)
        myPen.Width = h
        MyGraphics.DrawLine(myPen, x1, y1, x2, y2)

    End Sub

    Private Sub PictureBox3_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The dialog opens on the current colour; the colour is read back after it closes,
        ' whatever button closed it, and the preview and canvas are then redrawn.
        ColorDialog1.Color = Color.FromArgb(赤, 緑, 青)
        ColorDialog1.ShowDialog()
        赤 = ColorDialog1.Color.R
        緑 = ColorDialog1.Color.G
        青 = ColorDialog1.Color.B
        線情報()
        描画タイプ = 0
        描画()
    End Sub

    Private Sub NumericUpDown1_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NumericUpDown1.MouseClick
        ' While the thickness box is being edited, KeyPreview is off, so typed keys go to the
        ' control instead of the form's key handling.
        KeyPreview = False
        NumericUpDown1.ReadOnly = False
    End Sub

    Private Sub NumericUpDown1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumericUpDown1.ValueChanged
        ' After a change, form key handling returns and the box is locked again.
        KeyPreview = True
        NumericUpDown1.ReadOnly = True
        太さ = NumericUpDown1.Value
        PictureBox7.Refresh()
        線情報()
    End Sub

    Private Sub 線情報()
        Dim MyGraphics = PictureBox7.CreateGraphics()
        Dim myPen As New Pen(Color.FromArgb(赤, 緑, 青))
        Dim myBrush1 As New SolidBrush(Color.FromArgb(赤, 緑, 青))

        ' The thickness is kept at 1 or more before it is pushed back into NumericUpDown1. If that
        ' assignment gives an equal value, ValueChanged is not raised again.
        If 太さ < 1 Then 太さ = 1
        NumericUpDown1.Value = 太さ
        ' Refresh repaints the box at once and wipes the earlier preview disc, which was drawn
        ' outside the paint cycle.
        PictureBox7.Refresh()
        x = PictureBox7.Width / 2
        ' The disc is centred horizontally and placed 2 pixels above the vertical centre.
        y = PictureBox7.Height / 2 - 2
        If 太さ < 1 Then 太さ = 1
        Dim h As Integer = 太さ / 2
        MyGraphics.FillPie(myBrush1, x - h, y - h, 太さ, 太さ, 0, 360)
        myBrush1.Dispose()
        myPen.Dispose()
        MyGraphics.Dispose()
    End Sub

    Private Sub PictureBox7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox7.Click
    End Sub

End Class

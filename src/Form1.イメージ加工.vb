' Edits the drawing's shared record table and the picture box image: rotation and mirroring of
' records, drawing-speed and fill-range records, a license check, and colour effects such as
' negative, sepia, grey, a colour-keyed transparency, overlays and a plain background. The data
' array holds one record per second index: columns 1–4 are two points, column 5 the record type,
' column 6 the thickness and columns 7–9 the colour, and the first record whose type is 0 ends the
' list. Type-2 records reuse column 2 for drawing speed, and types 60 and 61 open and close a fill
' range. Record edits read shared state such as 開始, 太さ, Label5 and データ追加, and inserting a record
' mid-list goes through データ移動, which shifts rows down before the caller fills the gap.
Partial Public Class Form1
    Inherits Form

    ''' <summary>
    ''' Index of the last record, found by データ移動 and kept as text.
    ''' </summary>
    Public 最終行 As String
    ''' <summary>
    ''' Reset to 0 whenever the help window is opened.
    ''' </summary>
    Public 連続線入力 As Integer
    ''' <summary>
    ''' Background fill colour used by 背景イメージ; the menu handler copies it from the M2 colour.
    ''' </summary>
    Public im赤, im緑, im青 As Integer
    ''' <summary>
    ''' Shown in Label5 when a polygon fill range is started.
    ''' </summary>
    Public 角max As Integer

    Private Sub グラフィクス回転2_2()
        Dim cx, cy, cehy As Single
        Dim cehx As Single
        Dim 元x As Single
        ' Rotation centre is the middle of the picture box.
        cehx = PictureBox1.Width / 2
        cehy = PictureBox1.Height / 2

        終了 = Val(Label5.Text) + 開始
        ' A type-60 record carries no point, so the reference point kx, ky comes from the record
        ' after it.
        If data(5, 開始) = 60 Then
            kx = data(1, 開始 + 1)
            ky = data(2, 開始 + 1)
        Else
            kx = data(1, 開始)
            ky = data(2, 開始)
        End If
        Dim ka
        ' Angle used is 6.28 − 0.1816 = 6.0984 rad, about 0.185 rad short of a full turn; the
        ' rotated value is the offset from the centre, and the centre is not added back in this
        ' method.
        ka = 0.1816
        For i = 開始 To 終了
            ' Zero coordinates, the first pair of type-2 records and records of type 50 or above are
            ' left as they are.
            元x = data(1, i)
            ' 元x keeps the unrotated x because column 1 is overwritten here before the y formula
            ' below still needs the old x.
            If data(1, i) <> 0 And data(5, i) <> 2 And data(5, i) < 50 Then
                cx = data(1, i) - cehx : cy = data(2, i) - cehy
                data(1, i) = Math.Cos(6.28 - ka) * cx - Math.Sin(6.28 - ka) * cy
            End If
            If data(2, i) <> 0 And data(5, i) <> 2 And data(5, i) < 50 Then
                cx = 元x - cehx : cy = data(2, i) - cehy
                data(2, i) = Math.Sin(6.28 - ka) * cx + Math.Cos(6.28 - ka) * cy
            Else
                ' When y is left unrotated and the previous record is type 50, y is shifted up by
                ' the current thickness instead.
                If data(5, i - 1) = 50 Then
                    data(2, i) = data(2, i) - 太さ
                End If
            End If

            元x = data(3, i)
            ' End points are rotated for type-2 records too; only the start point skips them.
            If data(3, i) <> 0 And data(5, i) < 50 Then
                cx = data(3, i) - cehx : cy = data(4, i) - cehy
                data(3, i) = Math.Cos(6.28 - ka) * cx - Math.Sin(6.28 - ka) * cy
            End If
            If data(4, i) <> 0 And data(5, i) < 50 Then
                cx = 元x - cehx : cy = data(4, i) - cehy
                data(4, i) = Math.Sin(6.28 - ka) * cx + Math.Cos(6.28 - ka) * cy
            End If
        Next i
        ' Type-1 records then take their start point from their rotated end point.
        For i = 開始 To 終了
            If data(5, i) = 1 Then
                data(1, i) = data(3, i)
                data(2, i) = data(4, i)
            End If
        Next i

        ' When records are being added, the caller keeps control of ren and the mouse position.
        If データ追加 > 0 Then Exit Sub

        ren = 1
        ' The mouse position is reset to the first real point, skipping a leading type-60 record.
        If data(5, 1) = 60 Then
            mx = data(1, 2) : my = data(2, 2)
        Else
            mx = data(1, 1) : my = data(2, 1)
        End If

    End Sub

    ''' <summary>
    ''' Rotates records from 開始 to the list end by a quarter turn: swapping x and y transposes each
    ''' point, and the following mirror about the picture box's vertical centre line completes the
    ''' turn. Example with width 400: point (50, 120) becomes (120, 50) after the swap, then (280,
    ''' 50) after the mirror.
    ''' </summary>
    Sub グラフィクス回転3()
        Dim ミラー As Integer

        i = 開始
        Do Until data(5, i) = 0
            x1 = data(1, i) : y1 = data(2, i) : x2 = data(3, i) : y2 = data(4, i)

            If data(1, i) <> 0 Then
                data(1, i) = y1
            End If

            ' After a type-50 record, column 2 is offset by 90 instead of taking the old x.
            If data(2, i) <> 0 Then
                If data(5, i - 1) = 50 Then
                    data(2, i) = data(2, i) + 90
                Else
                    data(2, i) = x1
                End If
            End If

            If data(3, i) <> 0 Then
                data(3, i) = y2
            End If

            If data(4, i) <> 0 Then
                data(4, i) = x2
            End If
            i = i + 1
        Loop

        ミラー = PictureBox1.Width / 2
        i = 開始
        Do Until data(5, i) = 0
            If data(1, i) <> 0 Then
                data(1, i) = (ミラー + ミラー) - data(1, i)
            End If
            If data(3, i) <> 0 Then
                data(3, i) = (ミラー + ミラー) - data(3, i)
            End If
            ' With データ追加 = 4, end points are also reflected through record 1's end point, e.g.
            ' record 1 x2 = 100 and x2 = 130 gives 70, and non-zero start points then copy the end
            ' point.
            If データ追加 = 4 Then
                data(3, i) = data(3, 1) - (data(3, i) - data(3, 1))
                data(4, i) = data(4, 1) - (data(4, i) - data(4, 1))
                If data(1, i) <> 0 Then
                    data(1, i) = data(3, i)
                    data(2, i) = data(4, i)
                End If
            End If
            i = i + 1
        Loop

        ' When records are being added, redrawing is left to the caller.
        If データ追加 > 0 Then Exit Sub

        ren = 1
        描画タイプ = 2
        Me.Refresh()
        センタリング()
        描画()

    End Sub

    ''' <summary>
    ''' Rotations always begin at record 1.
    ''' </summary>
    Private Sub 時計方向９０度ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 時計方向９０度ToolStripMenuItem.Click
        開始 = 1
        グラフィクス回転3()
    End Sub

    Private Sub 時計方向ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 時計方向ToolStripMenuItem.Click
        開始 = 1
        グラフィクス回転1()
        ピンポイント移動()
    End Sub

    Private Sub 反時計方向ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 反時計方向ToolStripMenuItem.Click
        開始 = 1
        グラフィクス回転2()
        ピンポイント移動()
    End Sub

    Private Sub 全体指定ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 全体指定ToolStripMenuItem.Click
        ' Applies the Label5 value as speed to every type-2 record in the list.
        MessageBox.Show("描画スピードを  " + Label5.Text + "  に変更しました。（[PgUp ／ PgDown] で指定）", "描画スピード設定")
        i = 1
        Do Until data(5, i) = 0
            If data(5, i) = 2 Then
                data(2, i) = Val(Label5.Text)
            End If
            i = i + 1
        Loop
    End Sub

    Private Sub 継続指定ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 継続指定ToolStripMenuItem.Click
        MessageBox.Show("継続描画スピードを  " + Label5.Text + "  に変更しました。（[PgUp ／ PgDown] で指定）", "描画スピード設定")
        i = 1
        ' Walks to the terminating record so that only the last record is changed, and only if it
        ' is type 2.
        Do Until data(5, i) = 0
            i = i + 1
        Loop
        If data(5, i - 1) = 2 Then
            data(2, i - 1) = Val(Label5.Text)
        End If

    End Sub

    Private Sub ヘルプToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ヘルプToolStripMenuItem.Click
        ' While 画像呼出 is 1 the help item calls 再呼出 instead of opening help.
        If 画像呼出 = 1 Then
            再呼出()
        Else
            連続線入力 = 0
            Dim h As Helpe = New Helpe
            h.Owner = Me
            h.Show()
        End If
    End Sub
    Private Sub ライセンス登録ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ライセンス登録ToolStripMenuItem.Click
        Dim h As Form3 = New Form3
        h.Label2.Text = stCurrentDir + "\Readme"
        h.Owner = Me
        h.Show()
    End Sub
    ''' <summary>
    ''' Reads the first line of Readme\Coro.ini as Shift-JIS and compares it with a fixed string to
    ''' set ライセンス and show or hide the save and registration menus. If the file is missing only
    ''' ライセンス is cleared and the menus keep their state.
    ''' </summary>
    Sub ライセンス確認()
        If System.IO.File.Exists(stCurrentDir & "\Readme\Coro.ini") Then
            Dim ライセンス確認文字 As String
            Dim sr As New System.IO.StreamReader(stCurrentDir & "\Readme\Coro.ini", _
                                   System.Text.Encoding.GetEncoding("shift-jis"))
            ライセンス確認文字 = sr.ReadLine
            If ライセンス確認文字 = "...................." Then
                ライセンス = 1
                SaveToolStripMenuItem.Visible = True
                背景保存ToolStripMenuItem.Visible = True
                ライセンス登録ToolStripMenuItem.Visible = False
            Else
                ライセンス = 0
                SaveToolStripMenuItem.Visible = False
                背景保存ToolStripMenuItem.Visible = False
                ライセンス登録ToolStripMenuItem.Visible = True
            End If

            sr.Close()
        Else
            ライセンス = 0
        End If

    End Sub
    ''' <summary>
    ''' The license state is re-read on every mouse move over the form, so menu visibility follows
    ''' changes to the file.
    ''' </summary>
    Private Sub Form1_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        ライセンス確認()
    End Sub

    Private Sub アプリケーションの終了ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles アプリケーションの終了ToolStripMenuItem.Click
        End
    End Sub
    ''' <summary>
    ''' Builds a new bitmap through a colour matrix: each colour channel becomes 1 − value on the
    ''' 0–1 scale (255 → 0, 100 → 155) while alpha is kept. The source image is not modified.
    ''' </summary>
    Public Shared Function CreateNegativeImage(ByVal img As Image) As Image
        Dim b As New System.Drawing.Bitmap(img.Width, img.Height)
        Dim g As Graphics = Graphics.FromImage(b)
        Dim cm As New System.Drawing.Imaging.ColorMatrix()
        Dim ia As New System.Drawing.Imaging.ImageAttributes()

        ' The diagonal −1 and row-4 offsets of 1 together give the inversion; Matrix44 must stay 1
        ' for the offset row to apply.
        cm.Matrix00 = -1
        cm.Matrix11 = -1
        cm.Matrix22 = -1
        cm.Matrix33 = 1
        cm.Matrix40 = 1
        cm.Matrix41 = 1
        cm.Matrix42 = 1
        cm.Matrix44 = 1

        ia.SetColorMatrix(cm)

        g.DrawImage(img, New Rectangle(0, 0, img.Width, img.Height), _
            0, 0, img.Width, img.Height, GraphicsUnit.Pixel, ia)

        g.Dispose()

        Return b
    End Function
    Private Sub ネガティブイメージToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ネガティブイメージToolStripMenuItem.Click
        Dim pr As Image = PictureBox1.Image
        Dim prnega As Image = CreateNegativeImage(pr)
        ' The old image is released once the negative copy exists.
        pr.Dispose()
        If PictureBox1.Image IsNot Nothing Then
            PictureBox1.Image.Dispose()
        End If
        PictureBox1.Image = prnega
    End Sub

    ''' <summary>
    ''' Paints a sepia version onto the control surface with CreateGraphics, so PictureBox1.Image
    ''' stays unchanged and the effect lasts only until the box repaints.
    ''' </summary>
    Private Sub セピアイメージToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles セピアイメージToolStripMenuItem.Click
        Dim g As Graphics = PictureBox1.CreateGraphics()
        Dim cm As New System.Drawing.Imaging.ColorMatrix()
        Dim ia As New System.Drawing.Imaging.ImageAttributes()

        ' Matrix rows are source channels: new R = 0.393R + 0.769G + 0.189B, and likewise for G
        ' and B. White becomes about (255, 255, 239) once values above 255 are clamped.
        cm.Matrix00 = 0.393F
        cm.Matrix01 = 0.349F
        cm.Matrix02 = 0.272F

        cm.Matrix10 = 0.769F
        cm.Matrix11 = 0.686F
        cm.Matrix12 = 0.534F

        cm.Matrix20 = 0.189F
        cm.Matrix21 = 0.168F
        cm.Matrix22 = 0.131F

        cm.Matrix33 = 1

        cm.Matrix44 = 1

        ia.SetColorMatrix(cm)

        Dim img As Image = PictureBox1.Image
        g.DrawImage(img, New Rectangle(0, 0, img.Width, img.Height), _
            0, 0, img.Width, img.Height, GraphicsUnit.Pixel, ia)
    End Sub
    Private Sub 透明イメージToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 透明イメージToolStripMenuItem.Click
        透明()
    End Sub
    ''' <summary>
    ''' Makes colours near the current drawing colour transparent when the image is repainted onto
    ''' the control surface.
    ''' </summary>
    Sub 透明()
        Dim rr, gr, br, r2, g2, b2 As Integer

        ' Key range is the colour ±5 × thickness per channel, clamped to 0–255, e.g. red 100 with
        ' thickness 10 keys 50 to 150.
        rr = 赤 - 太さ * 5
        If rr < 0 Then rr = 0
        gr = 緑 - 太さ * 5
        If gr < 0 Then gr = 0
        br = 青 - 太さ * 5
        If br < 0 Then br = 0

        r2 = 赤 + 太さ * 5
        If r2 > 255 Then r2 = 255
        g2 = 緑 + 太さ * 5
        If g2 > 255 Then g2 = 255
        b2 = 青 + 太さ * 5
        If b2 > 255 Then b2 = 255

        With PictureBox1
            ' Scales the box by the ratio of form size to box size, which sets it to roughly the
            ' form's size.
            .Size = New Size(.Size.Width * (Me.Width / .Width), .Size.Height * (Me.Height / .Height))
            .SizeMode = PictureBoxSizeMode.CenterImage
        End With
        Try
            Dim g As Graphics = PictureBox1.CreateGraphics()
            Dim ia As New System.Drawing.Imaging.ImageAttributes()

            ' With 拡張設定 = 1, green and blue use a fixed 90–190 key range and only red follows the
            ' colour.
            If 拡張設定 = 1 Then
                ia.SetColorKey(Color.FromArgb(rr, 90, 90), Color.FromArgb(r2, 190, 190))
            Else
                ia.SetColorKey(Color.FromArgb(rr, gr, br), Color.FromArgb(r2, g2, b2))
            End If
            Dim img As Image = PictureBox1.Image
            ' The image is removed from the box and drawn only onto the control surface, so it is
            ' lost from PictureBox1.Image.
            PictureBox1.Image = Nothing
            Dim rect As New Rectangle(0, 0, img.Width, img.Height)
            Call MsgBox("[太さ] 変更で精度が変わります。", MsgBoxStyle.Exclamation, "ガイド")
            g.DrawImage(img, rect, 0, 0, _
                        img.Width, img.Height, GraphicsUnit.Pixel, ia)
        Catch
            ' Any exception in the block shows the hint to change the M1/M2 colours.
            Call MsgBox("M1,M2の色を変更してください。", MsgBoxStyle.Exclamation, "Error")
        End Try

    End Sub
    ''' <summary>
    ''' Toggles a fill range: the first click appends a type-60 record with the current thickness
    ''' and colour, and the second appends a closing type-61 record and redraws. suu is the index of
    ''' the last record.
    ''' </summary>
    Private Sub 多角形塗りつぶしToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 多角形塗りつぶしToolStripMenuItem.Click
        If 多角形 = 0 Then
            Call MsgBox("塗りつぶし範囲を指定してください。", MsgBoxStyle.Exclamation, "ガイド")
            suu = suu + 1
            多角形 = 1
            data(5, suu) = 60
            data(6, suu) = 太さ
            data(7, suu) = 赤 : data(8, suu) = 緑 : data(9, suu) = 青
            ren = 1
            PictureBox1.Cursor = Cursors.Cross
            Label5.Text = Str(角max)
            Label1.Text = "P残数="
        Else
            suu = suu + 1
            多角形 = 0
            data(5, suu) = 61
            data(6, suu) = 太さ
            data(7, suu) = 赤 : data(8, suu) = 緑 : data(9, suu) = 青
            Label5.Text = 0
            Label1.Text = "Ｋ数="
            ren = 1
            PictureBox1.Cursor = Cursors.Cross
            描画タイプ = 0 : 描画()
        End If
    End Sub

    ''' <summary>
    ''' Converts the image to grey in place by averaging R, G and B per pixel. The Integer
    ''' assignment rounds, e.g. (10, 20, 31) gives 61 / 3 = 20.33, stored as 20, and the result is
    ''' always opaque. The image must be a Bitmap for this to run.
    ''' </summary>
    Private Sub モノイメージToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles モノイメージToolStripMenuItem.Click
        Me.Cursor = Cursors.WaitCursor
        Dim bmp As Bitmap = PictureBox1.Image


        Dim x, y, W, H As Integer
        W = PictureBox1.Image.Width
        H = PictureBox1.Image.Height

        For y = 0 To H - 1
            For x = 0 To W - 1
                Dim c As Color = bmp.GetPixel(x, y)

                Dim gx As Integer = (CInt(c.R) + CInt(c.G) + CInt(c.B)) / 3
                Dim nc As Color = Color.FromArgb(gx, gx, gx)

                bmp.SetPixel(x, y, nc)
            Next
        Next
        PictureBox1.Image = bmp
        Me.Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Replaces the image with a new bitmap of the picture box's size filled with the im colour.
    ''' </summary>
    Sub 背景イメージ()
        Dim bmp As New Bitmap(PictureBox1.Width, PictureBox1.Height)
        Dim g As Graphics = Graphics.FromImage(bmp)
        myBrush.Color = Color.FromArgb(im赤, im緑, im青)
        g.FillRectangle(myBrush, g.VisibleClipBounds)
        g.Dispose()
        PictureBox1.Image = bmp
    End Sub
    Private Sub 背景色設定ToolStripMenuItem_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 背景色設定ToolStripMenuItem.Click
        im赤 = M2赤 : im緑 = M2緑 : im青 = M2青
        背景イメージ()
        Refresh()
        描画タイプ = 2
        描画()
    End Sub
    ''' <summary>
    ''' Overlays a chosen file directly onto PictureBox1.Image, so the result persists, with colours
    ''' from M2 minus the Label5 value up to M2 keyed transparent. Example: M2 white and Label5 "30"
    ''' keys (225, 225, 225) to (255, 255, 255).
    ''' </summary>
    Sub 画像重ね合わせ2()

        Dim 背景色, fusu, fusu2, r3, g3, b3 As Integer
        Dim 透過M2 As Image
        r3 = M2赤 : g3 = M2緑 : b3 = M2青
        fusu = M2赤 - Val(Label5.Text) : fusu2 = M2緑 - Val(Label5.Text) : 背景色 = M2青 - Val(Label5.Text)
        If fusu < 0 Then fusu = 0
        If fusu2 < 0 Then fusu2 = 0
        If 背景色 < 0 Then 背景色 = 0
        透過M2 = PictureBox2.Image
        Dim pr As Image = PictureBox1.Image
        Dim g As Graphics = Graphics.FromImage(pr)
        Dim M3 As Color = Color.FromArgb(r3, g3, b3)
        Dim M2 As Color = Color.FromArgb(fusu, fusu2, 背景色)
        Dim ia As New System.Drawing.Imaging.ImageAttributes()
        ia.SetColorKey(M2, M3)
        OpenFileDialog1.InitialDirectory = stCurrentDir
        OpenFileDialog1.Filter = _
           "txtファイル(*.txt)|*.txt|画像ファイル(*.jpg *.gif *.bmp *.png)|*.jpg;*.gif;*.bmp;*.png|全てのファイル|*.*"
        ' Filter index 2 preselects the image-file entry.
        OpenFileDialog1.FilterIndex = 2
        OpenFileDialog1.FileName = ""
        Call MsgBox("重ねる画像を指定してください（M2色で塗った範囲が透明になります）", MsgBoxStyle.Exclamation, "ガイド")
        If OpenFileDialog1.ShowDialog() = _
                System.Windows.Forms.DialogResult.OK Then
            画像ファイル名 = OpenFileDialog1.FileName
            ' ファイル名から Image を作成
            Dim img As Image = Image.FromFile(OpenFileDialog1.FileName.Replace("\", "/"))
            g.DrawImage(img, New Rectangle(New Point(), img.Size), _
                     0, 0, img.Width, img.Height, GraphicsUnit.Pixel, ia)
            img.Dispose()
        End If
    End Sub
    ''' <summary>
    ''' Same keyed overlay as 画像重ね合わせ2, but drawn on the control surface, so it is not kept in
    ''' PictureBox1.Image.
    ''' </summary>
    Sub 画像重ね合わせ()
        Dim g As Graphics = PictureBox1.CreateGraphics()
        Dim ia As New System.Drawing.Imaging.ImageAttributes()
        Dim 背景色, fusu, fusu2, r3, g3, b3 As Integer
        r3 = M2赤 : g3 = M2緑 : b3 = M2青
        fusu = M2赤 - Val(Label5.Text) : fusu2 = M2緑 - Val(Label5.Text) : 背景色 = M2青 - Val(Label5.Text)
        If fusu < 0 Then fusu = 0
        If fusu2 < 0 Then fusu2 = 0
        If 背景色 < 0 Then 背景色 = 0
        Dim M3 As Color = Color.FromArgb(r3, g3, b3)
        Dim M2 As Color = Color.FromArgb(fusu, fusu2, 背景色)
        ia.SetColorKey(M2, M3)
        OpenFileDialog1.InitialDirectory = stCurrentDir
        OpenFileDialog1.Filter = _
           "txtファイル(*.txt)|*.txt|画像ファイル(*.jpg *.gif *.bmp *.png)|*.jpg;*.gif;*.bmp;*.png|全てのファイル|*.*"
        OpenFileDialog1.FilterIndex = 2
        OpenFileDialog1.FileName = ""
        Call MsgBox("重ねる画像を指定してください（M2色で塗った範囲が透明になります。K数値調整有り）", MsgBoxStyle.Exclamation, "ガイド")
        If OpenFileDialog1.ShowDialog() = _
                System.Windows.Forms.DialogResult.OK Then
            画像ファイル名 = OpenFileDialog1.FileName
            ' ファイル名から Image を作成
            Dim img As Image = Image.FromFile(OpenFileDialog1.FileName.Replace("\", "/"))
            g.DrawImage(img, New Rectangle(New Point(0, 0), img.Size), _
                     0, 0, img.Width, img.Height, GraphicsUnit.Pixel, ia)
            img.Dispose()
        End If
    End Sub
    Private Sub 重ね合わせ呼び出しToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 重ね合わせ呼び出しToolStripMenuItem.Click
        画像重ね合わせ()
    End Sub

    ''' <summary>
    ''' Converts line records into fill-range form: each type-1 record not already after a type-60
    ''' record gets a type-60 record inserted before it and a type-2 record after it, and ranges are
    ''' closed with type-61 records.
    ''' </summary>
    Private Sub ペイント変換ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ペイント変換ToolStripMenuItem.Click
        Dim j As Integer = 1
        Dim msgkakunin As Integer
        Dim skip As Integer
        Do Until data(5, j) = 0
            ' Types 3 to 59 are not converted, so the user must confirm before the others are
            ' changed.
            If data(5, j) > 2 And data(5, j) < 60 Then skip = 1
            j = j + 1
        Loop
        If skip = 1 Then
            msgkakunin = MsgBox("円、四角、文字には対応していません。[ライン／ペイント]で作成してください。変換しますか？", vbCritical + vbQuestion + vbYesNo, "確認")
            If msgkakunin <> vbYes Then Exit Sub
        End If

        ren = 1
        PictureBox1.Cursor = Cursors.Cross

        j = 1
        Do Until data(5, j) = 0
            If data(5, j) = 1 And data(5, j - 1) <> 60 Then
                ' A type-1 record directly after a type-2 record first gets a closing type-61
                ' record inserted at its place, moving it one row down.
                If data(5, j - 1) = 2 Then
                    データ移動(j)
                    data(1, j) = 0
                    data(2, j) = 0
                    data(3, j) = 0
                    data(4, j) = 0
                    data(5, j) = 61
                    data(6, j) = 太さ : data(7, j) = 赤 : data(8, j) = 緑 : data(9, j) = 青
                    j = j + 1
                End If
                If j > 2 Then
                    ' A type-70 record not already preceded by 61 also gets a closing type-61
                    ' record inserted before it.
                    If data(5, j - 1) = 70 And data(5, j - 2) <> 61 Then
                        データ移動(j - 1)
                        data(1, j - 1) = 0
                        data(2, j - 1) = 0
                        data(3, j - 1) = 0
                        data(4, j - 1) = 0
                        data(5, j - 1) = 61
                        data(6, j - 1) = 太さ : data(7, j - 1) = 赤 : data(8, j - 1) = 緑 : data(9, j - 1) = 青
                        j = j + 1
                    End If
                End If
                データ移動(j)
                data(1, j) = 0
                data(2, j) = 0
                data(3, j) = 0
                data(4, j) = 0
                data(5, j) = 60
                data(6, j) = 太さ : data(7, j) = 赤 : data(8, j) = 緑 : data(9, j) = 青
                ' Steps past the new type-60 record and the original type-1 record, so the type-2
                ' record is inserted right after the line.
                j = j + 2

                データ移動(j)
                data(1, j) = 0
                data(2, j) = 0
                ' The type-2 record's end point is the line's end point plus one in x and y, and
                ' its thickness is copied from the line.
                data(3, j) = data(3, j - 1) + 1
                data(4, j) = data(4, j - 1) + 1
                data(5, j) = 2
                data(6, j) = data(6, j - 1)
                data(7, j) = 赤 : data(8, j) = 緑 : data(9, j) = 青
                ' The line itself takes the M2 colour, while the type-2 record keeps the current
                ' colour.
                data(7, j - 1) = M2赤 : data(8, j - 1) = M2緑 : data(9, j - 1) = M2青

                j = j + 1
            End If
            j = j + 1
        Loop
        j = 1
        Do Until data(5, j) = 0
            ' A type-60 record directly after a type-2 record is turned into a closing type-61
            ' record.
            If data(5, j) = 60 And data(5, j - 1) = 2 Then
                data(1, j) = 0
                data(2, j) = 0
                data(3, j) = 0
                data(4, j) = 0
                data(5, j) = 61
                data(6, j) = 太さ : data(7, j) = 赤 : data(8, j) = 緑 : data(9, j) = 青
                j = j + 1
            End If
            j = j + 1
        Loop

        ' Walks from wherever the shared counter i stands to the first type-0 record and makes it
        ' a closing type-61 record.
        Do Until data(5, i) = 0
            i = i + 1
        Loop
        data(1, i) = 0
        data(2, i) = 0
        data(3, i) = 0
        data(4, i) = 0
        data(5, i) = 61
        data(6, i) = 太さ : data(7, i) = 赤 : data(8, i) = 緑 : data(9, i) = 青

        Refresh()
        描画タイプ = 2
        描画()
        線情報()

    End Sub
    ''' <summary>
    ''' Opens an empty slot at row 行 by copying rows 行 to 最終行 one row down, bottom first so no row
    ''' is overwritten before it is copied. Example: 最終行 = 5 and 行 = 3 copies 5→6, 4→5, 3→4, leaving
    ''' row 3 as a duplicate for the caller to overwrite. The old terminator row is overwritten, so
    ''' the list stays ended only if row 最終行 + 2 already has type 0. The shared counter i is left at
    ''' the old terminator row.
    ''' </summary>
    Sub データ移動(ByVal 行 As Integer)
        Dim i1, i2 As Integer
        i = 1
        Do Until data(5, i) = 0
            i = i + 1
        Loop
        最終行 = i - 1

        For i1 = 1 To 最終行 - 行 + 1    'ライン移動
            For i2 = 1 To 10
                ' All ten data columns move, along with each row's text and font.
                data(i2, 最終行 + 2 - i1) = data(i2, 最終行 + 1 - i1)
            Next i2
            文字(最終行 + 2 - i1) = 文字(最終行 + 1 - i1)
            フォント(最終行 + 2 - i1) = フォント(最終行 + 1 - i1)
        Next i1
    End Sub

    Private Sub M1M2リセットToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles M1M2リセットToolStripMenuItem.Click
        M1M2リセット()
    End Sub
    ''' <summary>
    ''' Resets drawing colour and M1 to black and M2 to white, or to grey 192 when 拡張設定 = 1, then
    ''' sets Label5 to 0 and thickness to 10 and refreshes the line info.
    ''' </summary>
    Sub M1M2リセット()
        If 拡張設定 = 1 Then
            赤 = 0 : 緑 = 0 : 青 = 0
            M1赤 = 0 : M1緑 = 0 : M1青 = 0
            M2赤 = 192 : M2緑 = 192 : M2青 = 192
        Else
            赤 = 0 : 緑 = 0 : 青 = 0
            M1赤 = 0 : M1緑 = 0 : M1青 = 0
            M2赤 = 255 : M2緑 = 255 : M2青 = 255
        End If
        PictureBox5.BackColor = Color.FromArgb(M1赤, M1緑, M1青)
        PictureBox6.BackColor = Color.FromArgb(M2赤, M2緑, M2青)
        Label5.Text = 0 : NumericUpDown1.Value = 10 : 太さ = 10 : 線情報()
        ren = 1
        PictureBox1.Cursor = Cursors.Cross
    End Sub

    Private Sub 最終行のみ変換ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 最終行のみ変換ToolStripMenuItem.Click
        最終行のみ変換()
        Call MsgBox("最終行に[描画後クリア]を追加しました。", MsgBoxStyle.Exclamation, "ガイド")

    End Sub
End Class

' Scales, shifts and retypes the drawing rows kept in the shared data(field,row) table, and
' rotates, flips, zooms or copies the bitmap in PictureBox1. In data, field 5 holds a row's type
' code, and a row whose type is 0 ends the list; suu is the next row index; Label5.Text supplies
' the numeric step, angle, count or style code for several commands. 拡大 and 縮小 record the first
' point in kx/ky, scale the rows, shift them so the first point returns to where it was, store it
' in mx/my, and then call ピンポイント移動. That method applies the mx - kx, my - ky offset and picks the
' redraw path. Menu handlers that append or retype rows finish by advancing suu and calling 描画 or
' paint描画.
Imports System
Imports System.Data
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D
Imports System.Drawing
Imports System.IO


Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Font family chosen in フォントダイアログ; used there as the seed font family when TextBox1 already
    ''' holds text.
    ''' </summary>
    Public フォント名 As String
    ''' <summary>
    ''' Set to 1 by the clipboard paste handler.
    ''' </summary>
    Public 画像呼出 As Integer
    ''' <summary>
    ''' When 射撃 is 1, ピンポイント移動 redraws the rows with 描画タイプ 2 only if this is 1; otherwise it just
    ''' refreshes the form.
    ''' </summary>
    Public 照準器描画 As Integer
    ''' <summary>
    ''' Row count read from Label5.Text by 拡大2 and 縮小2; they process rows 1 through this value
    ''' without looking for the type 0 end marker.
    ''' </summary>
    Public 終了 As Integer

    ''' <summary>
    ''' Y of the anchor point; ピンポイント移動 subtracts ky from it to get the vertical shift.
    ''' </summary>
    Public my As Single

    Private Sub クリップボードより張り付けToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles クリップボードより張り付けToolStripMenuItem.Click
        'クリップボードのデータを呼び出し
        Dim d As IDataObject = Clipboard.GetDataObject()
        ' Replaces PictureBox1.Image only when the clipboard offers a bitmap; the redraw and the
        ' mode values below are set either way.
        If d.GetDataPresent(DataFormats.Bitmap) Then
            PictureBox1.Image = DirectCast( _
            d.GetData(DataFormats.Bitmap), Bitmap)
        End If
        paint描画()
        チェックリスト = 1
        画像呼出 = 1
        作業フォルダ = "\チェックリスト" '描画ファイルダ
        拡張設定 = 5
        MIDI拡張設定 = 0
    End Sub

    ''' <summary>
    ''' Passing True keeps the image on the clipboard after this application exits; nothing is
    ''' copied when no image is loaded.
    ''' </summary>
    Private Sub クリップボードへ保存ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles クリップボードへ保存ToolStripMenuItem.Click
        With PictureBox1
            If Not .Image Is Nothing Then
                'クリップボードにPictureBoxコントロール.Imageの内容を設定する
                Clipboard.SetDataObject(.Image, True)
            End If
        End With
    End Sub

    ''' <summary>
    ''' Grows the control by 10% and stretches the image to fit it, leaving the bitmap unchanged.
    ''' Size takes Integers, so the products are rounded: 300x200 becomes 330x220.
    ''' </summary>
    Private Sub 拡大ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 拡大ToolStripMenuItem1.Click
        With PictureBox1
            .SizeMode = PictureBoxSizeMode.StretchImage
            .Size = New Drawing.Size(.Size.Width * 1.1, .Size.Height * 1.1)
        End With
    End Sub

    ''' <summary>
    ''' Shrinks the control by 10%. Zoom steps don't cancel exactly: a width of 300 goes to 330 on
    ''' zoom-in and only back to 297 here.
    ''' </summary>
    Private Sub 縮小ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 縮小ToolStripMenuItem1.Click
        With PictureBox1
            .SizeMode = PictureBoxSizeMode.StretchImage
            .Size = New Drawing.Size(.Size.Width * 0.9, .Size.Height * 0.9)
        End With

    End Sub

    ''' <summary>
    ''' Scales every row about the first point by 1 + r/1000, where r is Label5.Text clamped to at
    ''' least 1, so r = 100 gives a factor of 1.1. With データ追加 = 1, only 拡大2 runs, and nothing is
    ''' re-anchored or redrawn.
    ''' </summary>
    Public Sub 拡大()
        If データ追加 = 1 Then
            拡大2()
            Exit Sub
        End If
        Me.Refresh()
        Dim mx2 As Single
        Dim my2 As Single

        Dim r As Integer
        Dim q As Integer
        ' Val gives 0 for non-numeric text, and the clamp below turns that into the smallest step,
        ' a factor of 1.001.
        r = Val(Label5.Text)
            If r < 1 Then
                r = 1
            End If
            '始点
            kx = data(1, 1)
            ky = data(2, 1)
            mx = data(1, 1)
            my = data(2, 1)
            ' Stops at data_suu or at the first row of type 0, whichever comes first.
            For q = 1 To data_suu
                i = q
                If data(5, i) = 0 Then Exit For
                '線
                If data(1, i) <> 0 And data(5, i) <> 2 And 拡張設定 = 0 Then
                    data(1, i) = data(1, i) * (1 + r / 1000)
                End If
                If data(2, i) <> 0 And data(5, i) <> 2 Then
                    ' Rows of type 60 or above keep field 2 unscaled.
                    If data(5, i) < 60 Then
                        data(2, i) = data(2, i) * (1 + r / 1000)
                    End If
                End If
                If data(3, i) <> 0 And 拡張設定 = 0 Then
                    data(3, i) = data(3, i) * (1 + r / 1000)
                End If
                ' Fields 4 and 10 are scaled whatever 拡張設定 is, unlike fields 1, 3 and 6.
                If data(4, i) <> 0 Then
                    data(4, i) = data(4, i) * (1 + r / 1000)
                End If
                If data(6, i) <> 0 And 拡張設定 = 0 Then
                    data(6, i) = data(6, i) * (1 + r / 1000)
                End If
                If data(10, i) <> 0 Then
                    data(10, i) = data(10, i) * (1 + r / 1000)
                End If
            Next
            ' Shift that brings the first point back. With r = 100 and a start X of 200, X becomes
            ' 220 and mx2 = -20. A point at 300 then goes to 330 and back to 310, which is 200 +
            ' 100 x 1.1.
            mx2 = mx - data(1, 1)   '移動量
            my2 = my - data(2, 1)   '移動量

        i = 1
        If 太さ = 0 Then
            太さ = 1
        End If
        '移動確認
        Do While data(5, i) <> 0
            ' This loop has no data_suu bound and relies on a type 0 row after the last shape.
            ' Fields 3 and 4 are shifted without the zero and 拡張設定 tests used when scaling.
            If data(1, i) <> 0 And data(5, i) <> 2 And 拡張設定 = 0 Then
                data(1, i) = data(1, i) + mx2
            End If
            If data(2, i) <> 0 And data(5, i) <> 2 Then
                If data(5, i) < 60 Then
                    data(2, i) = data(2, i) + my2
                End If
            End If
            data(3, i) = data(3, i) + mx2
            data(4, i) = data(4, i) + my2
            i = i + 1
        Loop
        ' The first point passes the same tests when scaled and when shifted, so it ends where it
        ' started. Up to rounding, mx - kx and my - ky are then 0, and ピンポイント移動 mostly just
        ' redraws.
        mx = data(1, 1)   '移動量
        my = data(2, 1)   '移動量
        ピンポイント移動()

    End Sub


    ''' <summary>
    ''' Scales rows 1 through Label5.Text by a fixed 1.1, using Label5 as a row count rather than a
    ''' step. It doesn't stop at a type 0 row, shift back to the first point or redraw.
    ''' </summary>
    Public Sub 拡大2()
        Dim r As Integer
        Dim q As Integer
        終了 = Val(Label5.Text)
        r = 100
        If r < 1 Then
            r = 1
        End If
        '始点
        kx = data(1, 1)
        ky = data(2, 1)
        mx = data(1, 1)
        my = data(2, 1)
        ' Label5 = 3 scales rows 1 to 3 only; a value of 0 or non-numeric text scales nothing.
        For q = 1 To 終了
            i = q
            '線
            If data(1, i) <> 0 And data(5, i) <> 2 And 拡張設定 = 0 Then
                data(1, i) = data(1, i) * (1 + r / 1000)
            End If
            If data(2, i) <> 0 And data(5, i) <> 2 Then
                If data(5, i) < 60 Then
                    data(2, i) = data(2, i) * (1 + r / 1000)
                End If
            End If
            If data(3, i) <> 0 And 拡張設定 = 0 Then
                data(3, i) = data(3, i) * (1 + r / 1000)
            End If
            If data(4, i) <> 0 Then
                data(4, i) = data(4, i) * (1 + r / 1000)
            End If
            If data(6, i) <> 0 And 拡張設定 = 0 Then
                data(6, i) = data(6, i) * (1 + r / 1000)
            End If
            If data(10, i) <> 0 Then
                data(10, i) = data(10, i) * (1 + r / 1000)
            End If
        Next
        Return

    End Sub

    ''' <summary>
    ''' Inverse of 拡大: divides by 1 + r/1000, so r = 100 takes 300 to about 272.7, then shifts the
    ''' rows so the first point returns to its original spot. With データ追加 = 1, only 縮小2 runs.
    ''' </summary>
    Public Sub 縮小()
        If データ追加 = 1 Then
            縮小2()
            Exit Sub
        End If
        Me.Refresh()
        Me.Refresh()

        Dim mx2 As Single
        Dim my2 As Single
        Dim r As Integer
        Dim q As Integer
        r = Val(Label5.Text)
            If r < 1 Then
                r = 1
            End If
            '始点
            kx = data(1, 1)
            ky = data(2, 1)
            mx = data(1, 1)
            my = data(2, 1)
            For q = 1 To data_suu
                i = q
                If data(5, i) = 0 Then Exit For
                '線
                If data(1, i) <> 0 And data(5, i) <> 2 And 拡張設定 = 0 Then
                    data(1, i) = data(1, i) / (1 + r / 1000)
                End If
                If data(2, i) <> 0 And data(5, i) <> 2 Then
                    If data(5, i) < 60 Then
                        data(2, i) = data(2, i) / (1 + r / 1000)
                    End If
                End If
                If data(3, i) <> 0 And 拡張設定 = 0 Then
                    data(3, i) = data(3, i) / (1 + r / 1000)
                End If
                If data(4, i) <> 0 Then
                    data(4, i) = data(4, i) / (1 + r / 1000)
                End If
                ' Field 6 has a floor of 2 when shrinking: a width of 2 divided by 1.1 gives 1.82,
                ' which is set back to 2. 拡大 applies no matching limit.
                If data(6, i) <> 0 And 拡張設定 = 0 Then
                    data(6, i) = data(6, i) / (1 + r / 1000)
                    If data(6, i) < 2 Then
                        data(6, i) = 2
                    End If
                End If
                If data(10, i) <> 0 Then
                    data(10, i) = data(10, i) / (1 + r / 1000)
                End If
            Next
            ' Same re-anchoring as in 拡大: a start X of 200 becomes about 181.8, mx2 is about 18.2,
            ' and the shift moves it back to 200.
            mx2 = mx - data(1, 1)   '移動量
            my2 = my - data(2, 1)   '移動量

        i = 1
        If 太さ = 0 Then
            太さ = 1
        End If
        '移動確認
        Do While data(5, i) <> 0
            If data(1, i) <> 0 And data(5, i) <> 2 And 拡張設定 = 0 Then
                data(1, i) = data(1, i) + mx2
            End If
            If data(2, i) <> 0 And data(5, i) <> 2 Then
                If data(5, i) < 60 Then
                    data(2, i) = data(2, i) + my2
                End If
            End If
            data(3, i) = data(3, i) + mx2
            data(4, i) = data(4, i) + my2
            i = i + 1
        Loop
        mx = data(1, 1)   '移動量
        my = data(2, 1)   '移動量
        ピンポイント移動()
    End Sub

    ''' <summary>
    ''' Divides rows 1 through Label5.Text by a fixed 1.1, with the same width floor of 2 as 縮小.
    ''' There is no type 0 check, re-anchoring or redraw.
    ''' </summary>
    Public Sub 縮小2()
        Dim r As Integer
        Dim q As Integer
        終了 = Val(Label5.Text)
        r = 100
        If r < 1 Then
            r = 1
        End If
        '始点
        kx = data(1, 1)
        ky = data(2, 1)
        mx = data(1, 1)
        my = data(2, 1)
        For q = 1 To 終了
            i = q
            '線
            If data(1, i) <> 0 And data(5, i) <> 2 And 拡張設定 = 0 Then
                data(1, i) = data(1, i) / (1 + r / 1000)
            End If
            If data(2, i) <> 0 And data(5, i) <> 2 Then
                If data(5, i) < 60 Then
                    data(2, i) = data(2, i) / (1 + r / 1000)
                End If
            End If
            If data(3, i) <> 0 And 拡張設定 = 0 Then
                data(3, i) = data(3, i) / (1 + r / 1000)
            End If
            If data(4, i) <> 0 Then
                data(4, i) = data(4, i) / (1 + r / 1000)
            End If
            If data(6, i) <> 0 And 拡張設定 = 0 Then
                data(6, i) = data(6, i) / (1 + r / 1000)
                If data(6, i) < 2 Then
                    data(6, i) = 2
                End If
            End If
            If data(10, i) <> 0 Then
                data(10, i) = data(10, i) / (1 + r / 1000)
            End If
        Next
        Return

    End Sub

    ''' <summary>
    ''' Rotates the bitmap itself 90 degrees clockwise. Reassigning Image makes the PictureBox
    ''' repaint it, and the rows are then redrawn with 描画タイプ 0; the rows' coordinates are not
    ''' rotated.
    ''' </summary>
    Private Sub 度ToolStripMenuItem8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 度ToolStripMenuItem8.Click
        With PictureBox1
            If Not .Image Is Nothing Then
                .Image.RotateFlip(RotateFlipType.Rotate90FlipNone)
                .Image = .Image
            End If
        End With
        Me.Refresh()       '画面再表示
        線情報()
        描画タイプ = 0
        描画()

    End Sub

    ''' <summary>
    ''' Draws the image turned by Label5.Text degrees (0 becomes 1) directly onto the control
    ''' surface through CreateGraphics. PictureBox1.Image itself stays unrotated, so the next
    ''' repaint of the control draws over this.
    ''' </summary>
    Private Sub 度ToolStripMenuItem9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 度ToolStripMenuItem9.Click

        '描画先とするImageオブジェクトを作成する
        Dim canvasImg As Graphics = PictureBox1.CreateGraphics()
        '画像を描画するImageオブジェクトを作成する
        Dim grImg As Image = PictureBox1.Image
        '変換行列オブジェクトの作成
        Dim matrix As New Matrix
        Dim r As Integer
        r = Val(Label5.Text)
        If r = 0 Then
            r = 1
        End If
        If Not grImg Is Nothing Then
            ' The pivot is the middle of the bottom edge: for a 400x300 image it is (200, 300).
            ' Positive angles turn clockwise on screen because Y grows downwards.
            matrix.RotateAt(r, New Point(grImg.Width / 2, grImg.Height))
            canvasImg.Transform = matrix
            canvasImg.DrawImage(grImg, New Point(0, 0))
        End If
        matrix.Dispose()
        canvasImg.Dispose()

    End Sub

    ''' <summary>
    ''' Mirrors the bitmap in place; assigning the same Image again makes the PictureBox repaint.
    ''' The drawing rows are not redrawn here, unlike in the 90-degree command.
    ''' </summary>
    Private Sub 左右反転ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 左右反転ToolStripMenuItem.Click

        With PictureBox1
            If Not .Image Is Nothing Then
                .Image.RotateFlip(RotateFlipType.RotateNoneFlipX)
                .Image = .Image
            End If
        End With
    End Sub

    ''' <summary>
    ''' Vertical mirror, done in place like the horizontal one.
    ''' </summary>
    Private Sub 上下反転ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 上下反転ToolStripMenuItem.Click

        With PictureBox1
            If Not .Image Is Nothing Then
                .Image.RotateFlip(RotateFlipType.RotateNoneFlipY)
                .Image = .Image
            End If
        End With
    End Sub
    ''' <summary>
    ''' A 180-degree turn, which is the same as flipping both ways.
    ''' </summary>
    Private Sub 上下左右反転ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 上下左右反転ToolStripMenuItem.Click

        With PictureBox1
            If Not .Image Is Nothing Then
                .Image.RotateFlip(RotateFlipType.Rotate180FlipNone)
                .Image = .Image
            End If
        End With

    End Sub

    ''' <summary>
    ''' Runs グラフィクス回転3, clears the form and redraws the rows with 描画タイプ 0, updating 線情報 first.
    ''' </summary>
    Private Sub 画像操作ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 画像操作ToolStripMenuItem.Click
        グラフィクス回転3()
        Me.Refresh()       '画面再表示
        線情報()
        描画タイプ = 0
        描画()
    End Sub

    ''' <summary>
    ''' Picks the anchor for pin-point moves: row 2 when row 1 has type 60, otherwise row 1. ピンポイント
    ''' then cycles 0 to 1 to 2 to 0. Entering 1 is refused while 射撃 = 1, and any non-zero value
    ''' other than 2 goes to 2.
    ''' </summary>
    Private Sub ピンポイント移動ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ピンポイント移動ToolStripMenuItem.Click
        If data(5, 1) = 60 Then
            mx = data(1, 2)
            my = data(2, 2)
        Else
            mx = data(1, 1)
            my = data(2, 1)
        End If
        If ピンポイント = 0 Then
            If 射撃 <> 1 Then
                ピンポイント = 1
                Me.Refresh()       '画面再表示
                描画タイプ = 2
                描画()
            End If
        Else
            If ピンポイント = 2 Then
                ピンポイント = 0
            Else
                ピンポイント = 2
            End If
        End If
    End Sub

    ''' <summary>
    ''' Moves rows by kx - mx and ky - my: with kx = 100 and mx = 130, a point at X 200 moves to
    ''' 170. Rows are moved only when suu is non-zero, and the loop ends at the first type 0 row.
    ''' The redraw path then depends on 射撃, 照準器描画 and 従来描画.
    ''' </summary>
    Public Sub ピンポイント移動()
        Dim mx2 As Single
        Dim my2 As Single
        mx2 = mx - kx   '移動量
        my2 = my - ky   '移動量
        If suu <> 0 Then
            If 太さ = 0 Then
                太さ = 1
            End If
            i = 1
            Do While data(5, i) <> 0
                ' Fields 1 and 2 move only as a pair, when both are non-zero and the type isn't 2.
                ' Fields 3 and 4 move separately and only for types below 50.
                If data(1, i) <> 0 And data(2, i) <> 0 And data(5, i) <> 2 Then
                    data(1, i) = data(1, i) - mx2
                    data(2, i) = data(2, i) - my2
                End If
                If data(3, i) <> 0 Then
                    If data(5, i) < 50 Then
                        data(3, i) = data(3, i) - mx2
                    End If
                End If
                If data(4, i) <> 0 Then
                    If data(5, i) < 50 Then
                        data(4, i) = data(4, i) - my2
                    End If
                End If
                i = i + 1
            Loop
        End If
        ' In 射撃 mode the form is always cleared, but the rows are drawn again, with 描画タイプ 2, only
        ' when 照準器描画 = 1.
        If 射撃 = 1 Then
            If 照準器描画 = 1 Then
                Me.Refresh()       '画面再表示
                描画タイプ = 2
                描画()
            Else
                Me.Refresh()
            End If
        Else
            If 従来描画 = 1 Then
                Me.Refresh()       '画面再表示
                描画()
            Else
                paint描画()
            End If
        End If
        線情報()


    End Sub

    ''' <summary>
    ''' Needs suu &gt; 1. Copies the rows at suu - 1 and suu into the next two slots with two thirds
    ''' of their width (9 becomes 6) and their old colours, and recolours the originals with the M2
    ''' colours. The result is a wider M2-coloured pair followed by narrower copies. suu ends three
    ''' past where it started.
    ''' </summary>
    Private Sub 枠付きToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 枠付きToolStripMenuItem.Click
        If suu > 1 Then
            suu = suu + 1
            data(1, suu) = data(1, suu - 2)
            data(2, suu) = data(2, suu - 2)
            data(3, suu) = data(3, suu - 2)
            data(4, suu) = data(4, suu - 2)
            data(5, suu) = data(5, suu - 2)
            data(6, suu) = data(6, suu - 2) - data(6, suu - 2) / 3
            data(7, suu) = data(7, suu - 2)
            data(8, suu) = data(8, suu - 2)
            data(9, suu) = data(9, suu - 2)
            suu = suu + 1
            data(1, suu) = data(1, suu - 2)
            data(2, suu) = data(2, suu - 2)
            data(3, suu) = data(3, suu - 2)
            data(4, suu) = data(4, suu - 2)
            data(5, suu) = data(5, suu - 2)
            data(6, suu) = data(6, suu - 2) - data(6, suu - 2) / 3
            data(7, suu) = data(7, suu - 2)
            data(8, suu) = data(8, suu - 2)
            data(9, suu) = data(9, suu - 2)
            data(7, suu - 3) = M2赤
            data(8, suu - 3) = M2緑
            data(9, suu - 3) = M2青
            data(7, suu - 2) = M2赤
            data(8, suu - 2) = M2緑
            data(9, suu - 2) = M2青
            suu = suu + 1
            描画タイプ = 0
            描画()
        End If

    End Sub

    ''' <summary>
    ''' Swaps the text box for PictureBox7, sets Label1 back to the Ｋ数 caption and updates 線情報.
    ''' </summary>
    Private Sub TextBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.Click
        PictureBox7.Visible = True
        TextBox1.Visible = False
        Label1.Text = "Ｋ数="
        線情報()

    End Sub
    ''' <summary>
    ''' Acts only while Label1 shows フォント, previewing style code Label5.Text on TextBox1 at size 17.
    ''' Codes 0 to 11 add bold 1, italic 2, underline 4 and strikeout 8. Code 12 gives bold like 1,
    ''' and any other code leaves the font unchanged.
    ''' </summary>
    Public Sub フォントスタイル()
        'フォントスタイル変更
        If Label1.Text = "フォント" Then
            If Label5.Text = 0 Then
                TextBox1.Font = New Font("", 17)
            End If
            If Label5.Text = 1 Then
                TextBox1.Font = New Font("", 17, FontStyle.Bold)
            End If
            If Label5.Text = 2 Then
                TextBox1.Font = New Font("", 17, FontStyle.Italic)
            End If
            If Label5.Text = 3 Then
                TextBox1.Font = New Font("", 17, FontStyle.Italic Or FontStyle.Bold)
            End If
            If Label5.Text = 4 Then
                TextBox1.Font = New Font("", 17, FontStyle.Underline)
            End If
            If Label5.Text = 5 Then
                TextBox1.Font = New Font("", 17, FontStyle.Underline Or FontStyle.Bold)
            End If
            If Label5.Text = 6 Then
                TextBox1.Font = New Font("", 17, FontStyle.Underline Or FontStyle.Italic)
            End If
            If Label5.Text = 7 Then
                TextBox1.Font = New Font("", 17, FontStyle.Underline Or FontStyle.Italic Or FontStyle.Bold)
            End If
            If Label5.Text = 8 Then
                TextBox1.Font = New Font("", 17, FontStyle.Strikeout)
            End If
            If Label5.Text = 9 Then
                TextBox1.Font = New Font("", 17, FontStyle.Strikeout Or FontStyle.Bold)
            End If
            If Label5.Text = 10 Then
                TextBox1.Font = New Font("", 17, FontStyle.Strikeout Or FontStyle.Italic)
            End If
            If Label5.Text = 11 Then
                TextBox1.Font = New Font("", 17, FontStyle.Strikeout Or FontStyle.Italic Or FontStyle.Bold)
            End If
            If Label5.Text = 12 Then
                TextBox1.Font = New Font("", 17, FontStyle.Bold)
            End If
        End If
    End Sub
    ''' <summary>
    ''' When TextBox1 is empty, loads the text stored for row suu - 1. It takes the style code from
    ''' field 1 and the size from field 6 of row suu, using the same code table as フォントスタイル. After
    ''' the dialog closes, its font becomes TextBox1's font and its family is kept in フォント名.
    ''' </summary>
    Public Sub フォントダイアログ()
        If TextBox1.Text = "" Then
            TextBox1.Text = 文字(suu - 1)
            Label1.Text = "フォント"
            ' Label5 now carries the style code, which フォントスタイル reads back.
            Label5.Text = data(1, suu)
            Select Case data(1, suu)
                Case 0 '標準
                    TextBox1.Font = New Font(フォント(suu), data(6, suu), FontStyle.Regular)
                Case 1 '太文字
                    TextBox1.Font = New Font(フォント(suu), data(6, suu), FontStyle.Bold)
                Case 2 '斜体
                    TextBox1.Font = New Font(フォント(suu), data(6, suu), FontStyle.Italic)
                Case 3 '太文字・斜体
                    TextBox1.Font = New Font(フォント(suu), data(6, suu), FontStyle.Italic Or FontStyle.Bold)
                Case 4 '下線
                    TextBox1.Font = New Font(フォント(suu), data(6, suu), FontStyle.Underline)
                Case 5 '太文字・下線
                    TextBox1.Font = New Font(フォント(suu), data(6, suu), FontStyle.Underline Or FontStyle.Bold)
                Case 6 '斜体/下線
                    TextBox1.Font = New Font(フォント(suu), data(6, suu), FontStyle.Underline Or FontStyle.Italic)
                Case 7 '太文字/下線/斜体
                    TextBox1.Font = New Font(フォント(suu), data(6, suu), FontStyle.Underline Or FontStyle.Italic Or FontStyle.Bold)
                Case 8 '打ち消し線
                    TextBox1.Font = New Font(フォント(suu), data(6, suu), FontStyle.Strikeout)
                Case 9 '打ち消し線太文字
                    TextBox1.Font = New Font(フォント(suu), data(6, suu), FontStyle.Strikeout Or FontStyle.Bold)
                Case 10 '打ち消し線斜体
                    TextBox1.Font = New Font(フォント(suu), data(6, suu), FontStyle.Strikeout Or FontStyle.Italic)
                Case 11 '打ち消し線太文字・斜体
                    TextBox1.Font = New Font(フォント(suu), data(6, suu), FontStyle.Strikeout Or FontStyle.Italic Or FontStyle.Bold)
                Case 12 '太文字
                    TextBox1.Font = New Font(フォント(suu), data(6, suu), FontStyle.Bold)
            End Select
            FontDialog1.Font = TextBox1.Font
        Else
            FontDialog1.Font = New Font(フォント名, 太さ, FontStyle.Regular, GraphicsUnit.Point, CType(128, Byte))
        End If

        ' Whichever branch ran, the dialog is seeded from TextBox1.Font here, so cancelling leaves
        ' TextBox1's font as it was.
        FontDialog1.Font = TextBox1.Font
        FontDialog1.ShowEffects = False
        FontDialog1.ShowDialog()
        フォント名 = FontDialog1.Font.Name
        TextBox1.Font = FontDialog1.Font
        Return

    End Sub

    ''' <summary>
    ''' Shadow mode 1: sets 影 and draws the shadow with 影描画, then draws the rows with 描画タイプ 2.
    ''' </summary>
    Private Sub 影付き描画ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 影付き描画ToolStripMenuItem.Click
        If ライセンス = 0 Then
        End If
        Me.Refresh()       '画面再表示
        影 = 1
        影描画()
        描画タイプ = 2
        描画()

        影 = 1
    End Sub

    ''' <summary>
    ''' Mode 2 uses the reverse order: the rows are drawn first, then 影 is set and 影描画 runs.
    ''' </summary>
    Private Sub 影付き描画ToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 影付き描画ToolStripMenuItem2.Click
        If ライセンス = 0 Then
        End If
        Me.Refresh()       '画面再表示
        描画タイプ = 2
        描画()
        影 = 2
        影描画()

    End Sub

    ''' <summary>
    ''' Mode 3 uses the same order as mode 1.
    ''' </summary>
    Private Sub 影付き描画ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 影付き描画ToolStripMenuItem1.Click
        If ライセンス = 0 Then
        End If
        Me.Refresh()       '画面再表示
        影 = 3
        影描画()
        描画タイプ = 2
        描画()

    End Sub

    ''' <summary>
    ''' Records a dot at the mouse position. Row 開始 is type 1 running from (mou_x, mou_y) to the
    ''' same point. The next row is type 2, with 0 in fields 1 and 2 and an end X one pixel to the
    ''' right. A suu of 0 is treated as 1.
    ''' </summary>
    Private Sub 同位置点()
        'ROUND
        If suu = 0 Then
            suu = 1
        End If
        開始 = suu
        data(1, suu) = mou_x
        data(2, suu) = mou_y
        data(3, suu) = mou_x
        data(4, suu) = mou_y
        data(5, suu) = 1
        data(6, suu) = 太さ
        data(7, suu) = 赤
        data(8, suu) = 緑
        data(9, suu) = 青
        suu = suu + 1
        data(1, suu) = 0
        data(2, suu) = 0
        data(3, suu) = mou_x + 1
        data(4, suu) = mou_y

        data(5, suu) = 2
        data(6, suu) = 太さ
        data(7, suu) = 赤
        data(8, suu) = 緑
        data(9, suu) = 青

        ' suu now points past the pair; 最終行のみ変換 runs for 球技 = 1 before the redraw.
        suu = suu + 1
        If 球技 = 1 Then
            最終行のみ変換()
        End If
        描画タイプ = 0
        描画()

        ' suu ends at 開始 + 3, so slot 開始 + 2 is not written here.
        suu = suu + 1
    End Sub
    ''' <summary>
    ''' Starts a freehand stroke the same way as 同位置点, but with types 3 and 4, drawing with 描画タイプ 2
    ''' and no 球技 step. suu again ends at 開始 + 3.
    ''' </summary>
    Private Sub 自由曲線()
        If suu = 0 Then
            suu = 1
        End If
        開始 = suu
        data(1, suu) = mou_x
        data(2, suu) = mou_y
        data(3, suu) = mou_x
        data(4, suu) = mou_y
        data(5, suu) = 3
        data(6, suu) = 太さ
        data(7, suu) = 赤
        data(8, suu) = 緑
        data(9, suu) = 青
        suu = suu + 1
        data(1, suu) = 0
        data(2, suu) = 0
        data(3, suu) = mou_x + 1
        data(4, suu) = mou_y
        data(5, suu) = 4
        data(6, suu) = 太さ
        data(7, suu) = 赤
        data(8, suu) = 緑
        data(9, suu) = 青

        suu = suu + 1
        描画タイプ = 2
        描画()

        suu = suu + 1
    End Sub

    ''' <summary>
    ''' Always shows the warning first. If an image exists, it redraws without the grid and deletes
    ''' the file named in Form2's Label1. It then shows Form2 with the image and a table of every
    ''' row up to the first type 0 row.
    ''' </summary>
    Private Sub 上書き保存ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 上書き保存ToolStripMenuItem1.Click
        MsgBox("工事中：エラーになります。", MsgBoxStyle.Exclamation, "Error") '工事中
        If Not PictureBox1.Image Is Nothing Then
            If 升目 = 1 Then
                升目 = 0
                Me.Refresh()
                描画タイプ = 0
                描画()
            End If
            Dim F As New Form2()
            If System.IO.File.Exists(F.Label1.Text) Then
                System.IO.File.Delete(F.Label1.Text)
            End If
            With F.DataGridView1
                .ReadOnly = True
                .RowHeadersVisible = False
                .AllowUserToAddRows = False
            End With

            ' dt is reused on each save, so clearing its columns and rows lets the command run
            ' again without adding duplicate columns.
            dt.Columns.Clear()
            dt.Rows.Clear()

            'DataTableに列の追加
            dt.Columns.Add("No", GetType(System.String))
            ' Columns X1 to 青 receive data fields 1 to 9 in order, with field 5 under REN and
            ' field 6 under Size.
            dt.Columns.Add("X1", GetType(System.String))
            dt.Columns.Add("Y1", GetType(System.String))
            dt.Columns.Add("X2", GetType(System.String))
            dt.Columns.Add("Y2", GetType(System.String))
            dt.Columns.Add("REN", GetType(System.String))
            dt.Columns.Add("Size", GetType(System.String))
            dt.Columns.Add("赤", GetType(System.String))
            dt.Columns.Add("緑", GetType(System.String))
            dt.Columns.Add("青", GetType(System.String))

            i = 1
            Dim q As Integer
            Do While data(5, i) <> 0
                '新しいRowオブジェクトの作成
                dr = dt.NewRow()
                'セルに値を設定する
                dr.Item(0) = Str(i)
                For q = 1 To 9
                    dr.Item(q) = data(q, i)
                Next

                'DataTableにRowを追加する
                dt.Rows.Add(dr)

                i = i + 1

            Loop
            F.PictureBox1.Image = PictureBox1.Image
            F.DataGridView1.DataSource = dt
            ' ShowDialog blocks until Form2 closes, and Form2 is disposed right after.
            F.ShowDialog()
            F.Dispose()
        Else
            MsgBox("イメージ画像がないので保存できません！！", MsgBoxStyle.Exclamation, "Error")

        End If

    End Sub

    ''' <summary>
    ''' Needs suu &gt; 1. Turns the previous row into type 40 if it was type 1, marks row suu as
    ''' type 2, advances suu and redraws.
    ''' </summary>
    Private Sub ソリドペンToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ソリドペンToolStripMenuItem.Click
        If suu <= 1 Then Exit Sub
        Me.Refresh()       '画面再表示
        If data(5, suu - 1) = 1 Then
            data(5, suu - 1) = 40
        End If
        data(5, suu) = 2
        suu = suu + 1
        If 従来描画 = 1 Then
            描画()
        Else
            paint描画()
        End If
    End Sub

    ''' <summary>
    ''' Same as the solid pen command but with type 41.
    ''' </summary>
    Private Sub ブラシToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ブラシToolStripMenuItem.Click
        If suu <= 1 Then Exit Sub
        Me.Refresh()       '画面再表示
        If data(5, suu - 1) = 1 Then
            data(5, suu - 1) = 41
        End If
        data(5, suu) = 2
        suu = suu + 1
        If 従来描画 = 1 Then
            描画()
        Else
            paint描画()
        End If
    End Sub
    ''' <summary>
    ''' Type 22 fill: when start and end share an X or a Y, the end is pushed out by the other
    ''' side's length to make a square. For (100,100)-(100,160) the X values match, so end X becomes
    ''' 160, giving (100,100)-(160,160), and the Y test then fails.
    ''' </summary>
    Private Sub ハッチブラシToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ハッチブラシToolStripMenuItem.Click

        If suu <= 1 Then Exit Sub

        data(5, suu - 1) = 22
        data(5, suu) = 2

        If data(1, suu - 1) = data(3, suu) Then
            data(3, suu) = data(3, suu) + Math.Abs(data(2, suu - 1) - data(4, suu))
        End If

        If data(2, suu - 1) = data(4, suu) Then
            data(4, suu) = data(4, suu) + Math.Abs(data(1, suu - 1) - data(3, suu))
        End If
        ren = 1
        Me.PictureBox1.Cursor = Cursors.Cross


        suu = suu + 1
        If 従来描画 = 1 Then
            描画()
        Else
            paint描画()
        End If

    End Sub

    ''' <summary>
    ''' Type 12 fill: same squaring as type 22, then the box grows by a sixth, with each line
    ''' reading values already changed above it. (100,100)-(100,160) becomes (100,100)-(160,160).
    ''' The start then moves by 60/6 to (90,90), and the end by (160-90)/6, about 11.67, to about
    ''' (171.67,171.67).
    ''' </summary>
    Private Sub ハッチブラシToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ハッチブラシToolStripMenuItem1.Click

        If suu <= 1 Then Exit Sub

        data(5, suu - 1) = 12
        data(5, suu) = 2


        If data(1, suu - 1) = data(3, suu) Then
            data(3, suu) = data(3, suu) + Math.Abs(data(2, suu - 1) - data(4, suu))
            data(1, suu - 1) = data(1, suu - 1) - (data(4, suu) - data(2, suu - 1)) / 6
            data(2, suu - 1) = data(2, suu - 1) - (data(4, suu) - data(2, suu - 1)) / 6
            data(3, suu) = data(3, suu) + (data(4, suu) - data(2, suu - 1)) / 6
            data(4, suu) = data(4, suu) + (data(4, suu) - data(2, suu - 1)) / 6
        End If

        ' Runs only when the Y values match at this point. After the first block has squared a
        ' vertical pair, they no longer match unless start and end were the same point.
        If data(2, suu - 1) = data(4, suu) Then
            data(4, suu) = data(4, suu) + Math.Abs(data(1, suu - 1) - data(3, suu))
            data(1, suu - 1) = data(1, suu - 1) - (data(3, suu) - data(1, suu - 1)) / 6
            data(2, suu - 1) = data(2, suu - 1) - (data(3, suu) - data(1, suu - 1)) / 6
            data(3, suu) = data(3, suu) + (data(3, suu) - data(1, suu - 1)) / 6
            data(4, suu) = data(4, suu) + (data(3, suu) - data(1, suu - 1)) / 6
        End If
        ren = 1
        Me.PictureBox1.Cursor = Cursors.Cross


        suu = suu + 1
        描画タイプ = 0
        Me.Refresh()
        描画()

    End Sub

End Class

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Needs at least two points (suu &gt; 1) so that column suu - 1 is a real earlier point.
    ''' Otherwise nothing changes. It tags the previous column's row 5 with brush type 13 and the
    ''' current column's with 2. It then stretches a flat box, advances suu and redraws.
    ''' </summary>
    Private Sub ブラシToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ブラシToolStripMenuItem1.Click
        If suu > 1 Then
            data(5, suu - 1) = 13
            data(5, suu) = 2

            ' When rows 1 and 3 match, row 3 is widened by the row 2 to row 4 gap, then all four
            ' values are pushed out by a sixth of that gap: 10, 0, 10, 60 becomes 0, -10, 80, 70.
            If data(1, suu - 1) = data(3, suu) Then
                data(3, suu) = data(3, suu) + Math.Abs(data(2, suu - 1) - data(4, suu))
                Dim 広げ幅 As Single = (data(4, suu) - data(2, suu - 1)) / 6
                data(1, suu - 1) = data(1, suu - 1) - 広げ幅
                data(2, suu - 1) = data(2, suu - 1) - 広げ幅
                data(3, suu) = data(3, suu) + 広げ幅
                data(4, suu) = data(4, suu) + 広げ幅
            End If

            ' This is the same stretch with the axes swapped, and it tests the values the first
            ' block may have just changed. Example: rows 2 and 4 are both 5, rows 1 and 3 are 0
            ' and 30. Row 4 becomes 35 and the gap is 30 / 6 = 5, so the result is -5, 0, 35, 40.
            If data(2, suu - 1) = data(4, suu) Then
                data(4, suu) = data(4, suu) + Math.Abs(data(1, suu - 1) - data(3, suu))
                Dim 広げ幅 As Single = (data(3, suu) - data(1, suu - 1)) / 6
                data(1, suu - 1) = data(1, suu - 1) - 広げ幅
                data(2, suu - 1) = data(2, suu - 1) - 広げ幅
                data(3, suu) = data(3, suu) + 広げ幅
                data(4, suu) = data(4, suu) + 広げ幅
            End If
            ' suu is advanced before the redraw, so the redraw runs with the new point count.
            ren = 1
            PictureBox1.Cursor = System.Windows.Forms.Cursors.Cross
            suu = suu + 1
            ' A 従来描画 of 1 picks 描画. Any other value uses paint描画.
            If 従来描画 = 1 Then
                描画()
            Else
                paint描画()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Texture brush: it loads a picture into PictureBox2 and then tags the points with type 14.
    ''' The tagging does not depend on whether the dialog was confirmed.
    ''' </summary>
    Private Sub テクスチャーToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles テクスチャーToolStripMenuItem.Click
        OpenFileDialog1.Filter = "txtファイル(*.txt)|*.txt|画像ファイル(*.jpg *.gif *.bmp *.png)|*.jpg;*.gif;*.bmp;*.png|全てのファイル|*.*"
        ' FilterIndex is 1-based, so 2 preselects the image filter rather than txt.
        OpenFileDialog1.FilterIndex = 2
        OpenFileDialog1.FileName = ""
        If OpenFileDialog1.ShowDialog = DialogResult.OK Then
            画像ファイル名 = OpenFileDialog1.FileName
            ' Backslashes are turned into forward slashes before the image is loaded.
            Dim img As Image = Image.FromFile(OpenFileDialog1.FileName.Replace("\", "/"))
            ' Image.FromFile keeps its file locked until disposed, so the old picture is released
            ' before it is replaced.
            If Me.PictureBox2.Image IsNot Nothing Then Me.PictureBox2.Image.Dispose()
            Me.PictureBox2.Image = img
        End If


        ' This runs even when the dialog is cancelled. The previous point is then tagged 14 with
        ' whatever image PictureBox2 already holds.
        If suu > 1 Then
            data(5, suu - 1) = 14
            data(5, suu) = 2
            If data(1, suu - 1) = data(3, suu) Then
                data(3, suu) = data(3, suu) + Math.Abs(data(2, suu - 1) - data(4, suu))
                Dim 広げ幅 As Single = (data(4, suu) - data(2, suu - 1)) / 6
                data(1, suu - 1) = data(1, suu - 1) - 広げ幅
                data(2, suu - 1) = data(2, suu - 1) - 広げ幅
                data(3, suu) = data(3, suu) + 広げ幅
                data(4, suu) = data(4, suu) + 広げ幅
            End If

            If data(2, suu - 1) = data(4, suu) Then
                data(4, suu) = data(4, suu) + Math.Abs(data(1, suu - 1) - data(3, suu))
                Dim 広げ幅 As Single = (data(3, suu) - data(1, suu - 1)) / 6
                data(1, suu - 1) = data(1, suu - 1) - 広げ幅
                data(2, suu - 1) = data(2, suu - 1) - 広げ幅
                data(3, suu) = data(3, suu) + 広げ幅
                data(4, suu) = data(4, suu) + 広げ幅
            End If
            ren = 1
            PictureBox1.Cursor = System.Windows.Forms.Cursors.Cross
            suu = suu + 1
            If 従来描画 = 1 Then
                描画()
            Else
                paint描画()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Gradient fill: this is the same sequence as the brush handler, with type 15.
    ''' </summary>
    Private Sub グラデーションToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles グラデーションToolStripMenuItem2.Click
        If suu > 1 Then
            data(5, suu - 1) = 15
            data(5, suu) = 2
            If data(1, suu - 1) = data(3, suu) Then
                data(3, suu) = data(3, suu) + Math.Abs(data(2, suu - 1) - data(4, suu))
                Dim 広げ幅 As Single = (data(4, suu) - data(2, suu - 1)) / 6
                data(1, suu - 1) = data(1, suu - 1) - 広げ幅
                data(2, suu - 1) = data(2, suu - 1) - 広げ幅
                data(3, suu) = data(3, suu) + 広げ幅
                data(4, suu) = data(4, suu) + 広げ幅
            End If

            If data(2, suu - 1) = data(4, suu) Then
                data(4, suu) = data(4, suu) + Math.Abs(data(1, suu - 1) - data(3, suu))
                Dim 広げ幅 As Single = (data(3, suu) - data(1, suu - 1)) / 6
                data(1, suu - 1) = data(1, suu - 1) - 広げ幅
                data(2, suu - 1) = data(2, suu - 1) - 広げ幅
                data(3, suu) = data(3, suu) + 広げ幅
                data(4, suu) = data(4, suu) + 広げ幅
            End If
            ren = 1
            PictureBox1.Cursor = System.Windows.Forms.Cursors.Cross
            suu = suu + 1
            If 従来描画 = 1 Then
                描画()
            Else
                paint描画()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Type 23 only stretches the flat coordinate by the other axis's span, without the
    ''' sixth-of-gap push. Example: rows 1 and 3 both 10, rows 2 and 4 at 0 and 60. Row 3 becomes 70
    ''' and the rest stay as they were.
    ''' </summary>
    Private Sub ブラシToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ブラシToolStripMenuItem2.Click
        If suu > 1 Then
            data(5, suu - 1) = 23
            data(5, suu) = 2
            If data(1, suu - 1) = data(3, suu) Then
                data(3, suu) = data(3, suu) + Math.Abs(data(2, suu - 1) - data(4, suu))
            End If

            If data(2, suu - 1) = data(4, suu) Then
                data(4, suu) = data(4, suu) + Math.Abs(data(1, suu - 1) - data(3, suu))
            End If
            ren = 1
            PictureBox1.Cursor = System.Windows.Forms.Cursors.Cross
            suu = suu + 1
            If 従来描画 = 1 Then
                描画()
            Else
                paint描画()
            End If
        End If
    End Sub

    ''' <summary>
    ''' This is a texture variant with type 24. It uses the same image loading as the type 14
    ''' handler and the same simpler stretch as type 23.
    ''' </summary>
    Private Sub テクスチャーToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles テクスチャーToolStripMenuItem1.Click
        OpenFileDialog1.Filter = "txtファイル(*.txt)|*.txt|画像ファイル(*.jpg *.gif *.bmp *.png)|*.jpg;*.gif;*.bmp;*.png|全てのファイル|*.*"
        OpenFileDialog1.FilterIndex = 2
        OpenFileDialog1.FileName = ""
        If OpenFileDialog1.ShowDialog = DialogResult.OK Then
            画像ファイル名 = OpenFileDialog1.FileName
            Dim img As Image = Image.FromFile(OpenFileDialog1.FileName.Replace("\", "/"))
            If Me.PictureBox2.Image IsNot Nothing Then Me.PictureBox2.Image.Dispose()
            Me.PictureBox2.Image = img
        End If


        If suu > 1 Then
            data(5, suu - 1) = 24
            data(5, suu) = 2
            If data(1, suu - 1) = data(3, suu) Then
                data(3, suu) = data(3, suu) + Math.Abs(data(2, suu - 1) - data(4, suu))
            End If

            If data(2, suu - 1) = data(4, suu) Then
                data(4, suu) = data(4, suu) + Math.Abs(data(1, suu - 1) - data(3, suu))
            End If
            ren = 1
            PictureBox1.Cursor = System.Windows.Forms.Cursors.Cross
            suu = suu + 1
            If 従来描画 = 1 Then
                描画()
            Else
                paint描画()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Type 30 also stores 太さ in row 6 of the previous column. Unlike the other handlers, it does
    ''' not check suu and does not advance it.
    ''' </summary>
    Private Sub グラデーションToolStripMenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles グラデーションToolStripMenuItem3.Click
        data(5, suu - 1) = 30
        data(5, suu) = 2
        data(6, suu - 1) = 太さ
        If data(1, suu - 1) = data(3, suu) Then
            data(3, suu) = data(3, suu) + Math.Abs(data(2, suu - 1) - data(4, suu))
        End If
        If data(2, suu - 1) = data(4, suu) Then
            data(4, suu) = data(4, suu) + Math.Abs(data(1, suu - 1) - data(3, suu))
        End If
        ' The redraw comes before 線情報, and ren and the cursor are set only afterwards.
        If 従来描画 = 1 Then
            描画()
        Else
            paint描画()
        End If
        線情報()
        ren = 1
        PictureBox1.Cursor = System.Windows.Forms.Cursors.Cross
    End Sub

    ''' <summary>
    ''' This toggles 升目, so any value other than 1 becomes 1. It repaints the form, resets 描画タイプ to
    ''' 0 and always draws through 描画, whatever 従来描画 holds.
    ''' </summary>
    Sub グリッド()
        If 升目 = 1 Then
            升目 = 0
        Else
            升目 = 1
        End If
        Refresh()
        描画タイプ = 0
        描画()
    End Sub

    ''' <summary>
    ''' Refresh only repaints the form. The data array and suu are left unchanged.
    ''' </summary>
    Private Sub クリアToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles クリアToolStripMenuItem.Click
        Refresh()
    End Sub

End Class

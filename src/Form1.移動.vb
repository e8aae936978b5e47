' Edits the shared drawing list in the data array from menu commands. It retypes the last segment
' as a shape, a text item or a thickened entry, swaps colours between two stored colour sets,
' shifts every entry by a step read from Label5, and paints a colour-and-thickness gradient
' between the last two entries. Entry i uses data(1..9, i): row 5 is a type code where 0 ends the
' list, row 6 is thickness and rows 7 to 9 are red, green and blue. A segment's start comes from
' rows 1 and 2 of entry suu-1 and its end from rows 3 and 4 of entry suu. Handlers that change the
' list redraw through 描画 or paint描画, chosen by 従来描画.
Imports Microsoft.VisualBasic


Partial Public Class Form1
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' G描画 forces this to 1. Only the values 1 and 2 enter its drawing branch, and 2 also starts
    ''' the stroke at x0,y0.
    ''' </summary>
    Public 接続 As Integer   '前の線に引き続き描画:2
    '　次は新しい線にも前の線の終点設定で描画:3

    Public speed1 As Integer '実測スピード

    ''' <summary>
    ''' G描画 resets 画数 to 0 and 減色 to 1 at the start of every call.
    ''' </summary>
    Public 画数 As Integer
    Public 減色 As Integer

    'Pointはint:整数ベース x0などはSingle:実数ベース
    Public x0 As Single
    ''' <summary>
    ''' Together with x0, holds the end point of the last stroke G描画 handled, which becomes the next
    ''' start when 接続 is 2.
    ''' </summary>
    Public y0 As Single

    ''' <summary>
    ''' Stamps the current 太さ onto type-2 entries and redraws, unless the extended setting forces a
    ''' fixed thickness of 24. The background is redrawn afterwards whenever slot 10000 of the type
    ''' row is set.
    ''' </summary>
    Private Sub はねToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles はねToolStripMenuItem1.Click

        ' With MIDI拡張設定 at 8 or above, only the thickness value and its spin box change, and no
        ' entry is modified.
        If MIDI拡張設定 >= 8 Then
            太さ = 24
            NumericUpDown1.Value = 24
            線情報()
            Return
        End If

        If suu > 1 Then
            ' When データ追加 is 1, every type-2 entry followed directly by a type-1 entry gets
            ' thickness 太さ. Otherwise only the current entry's thickness is set to 1.
            If データ追加 = 1 Then
                i = 1
                While data(5, i) <> 0
                    If data(5, i + 1) = 1 And data(5, i) = 2 Then
                        data(6, i) = 太さ
                    End If
                    i = i + 1
                End While
                ' The loop stops on the first type-0 entry, so stepping back one lands on the last
                ' stored entry, which has no successor and is checked on its own. For example,
                ' types 1,2,1,2,0 update entries 2 and 4.
                i = i - 1
                If data(5, i) = 2 Then data(6, i) = 太さ
            Else

                data(6, suu) = 1
            End If

            描画タイプ = 0

            If 従来描画 = 1 Then
                描画()
            Else
                paint描画()
            End If

            線情報()
            ren = 1

            PictureBox1.Cursor = Cursors.Cross

        End If


        ' Slot 10000 is tested apart from suu, so the background is redrawn even when the
        ' thickness branch was skipped.
        If data(5, 10000) <> 0 Then
            背景描画()
        End If


    End Sub

    ''' <summary>
    ''' Turns the last segment into a code-10 shape. The start entry gets code 10, the end entry
    ''' gets code 2 and its rows 1 and 2 are reused as two parameters, and suu is advanced past the
    ''' pair.
    ''' </summary>
    Private Sub 塗らないToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 塗らないToolStripMenuItem.Click

        If suu > 1 Then

            data(5, suu - 1) = 10

            data(5, suu) = 2

            ' Below 11 the parameters are the fixed pair 0 and 360. From 11 up they come from
            ' Label5's text and the spin box value.
            If NumericUpDown1.Value < 11 Then
                data(1, suu) = 0
                data(2, suu) = 360
            Else
                data(1, suu) = Label5.Text
                data(2, suu) = NumericUpDown1.Value

            End If

            ' Equal x at both ends would give a zero-width box, so the end x is pushed right by
            ' the vertical distance and both corners spread outward by a sixth of the height. For
            ' example, start (100,50) and end (100,110) become start (90,40) and end (170,120).
            If data(1, suu - 1) = data(3, suu) Then
                data(3, suu) = data(3, suu) + Math.Abs(data(2, suu - 1) - data(4, suu))
                Dim 広げ幅 As Single = (data(4, suu) - data(2, suu - 1)) / 6
                data(1, suu - 1) = data(1, suu - 1) - 広げ幅
                data(2, suu - 1) = data(2, suu - 1) - 広げ幅
                data(3, suu) = data(3, suu) + 広げ幅
                data(4, suu) = data(4, suu) + 広げ幅

            End If
            ' This test sees the values already changed above, so after the equal-x case it
            ' normally no longer matches. For equal y, the end y is pushed down by the horizontal
            ' distance and the same one-sixth spread uses the width.
            If data(2, suu - 1) = data(4, suu) Then
                data(4, suu) = data(4, suu) + Math.Abs(data(1, suu - 1) - data(3, suu))
                Dim 広げ幅 As Single = (data(3, suu) - data(1, suu - 1)) / 6
                data(1, suu - 1) = data(1, suu - 1) - 広げ幅
                data(2, suu - 1) = data(2, suu - 1) - 広げ幅
                data(3, suu) = data(3, suu) + 広げ幅
                data(4, suu) = data(4, suu) + 広げ幅
            End If

            ren = 1

            PictureBox1.Cursor = Cursors.Cross

            suu = suu + 1

            If 従来描画 = 1 Then
                描画()
            Else
                paint描画()
            End If

        End If


    End Sub
    ''' <summary>
    ''' Same marking and widening as the code-10 handler but with code 11. It always repaints the
    ''' form and then redraws through 描画, whatever 従来描画 holds.
    ''' </summary>
    Private Sub 塗りつぶすToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 塗りつぶすToolStripMenuItem2.Click
        If suu > 1 Then

            data(5, suu - 1) = 11
            data(5, suu) = 2

            If NumericUpDown1.Value < 11 Then
                data(1, suu) = 0
                data(2, suu) = 360
            Else
                data(1, suu) = Label5.Text
                data(2, suu) = NumericUpDown1.Value

            End If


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

            PictureBox1.Cursor = Cursors.Cross

            suu = suu + 1

            描画タイプ = 0

            ' Refresh forces an immediate repaint of the form before 描画 draws the list.
            Me.Refresh()

            描画()

        End If

    End Sub

    ''' <summary>
    ''' Marks the last segment with code 20. Unlike the code-10 and code-11 handlers, it squares up
    ''' a zero-width or zero-height box without the one-sixth outward spread. For example, start
    ''' (100,50) and end (100,110) give end (160,110).
    ''' </summary>
    Private Sub 塗らないToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 塗らないToolStripMenuItem1.Click

        If suu > 1 Then

            data(5, suu - 1) = 20
            data(5, suu) = 2

            If NumericUpDown1.Value < 11 Then
                data(1, suu) = 0
                data(2, suu) = 360
            Else
                data(1, suu) = Label5.Text
                data(2, suu) = NumericUpDown1.Value

            End If


            If data(1, suu - 1) = data(3, suu) Then
                data(3, suu) = data(3, suu) + Math.Abs(data(2, suu - 1) - data(4, suu))
            End If
            If data(2, suu - 1) = data(4, suu) Then
                data(4, suu) = data(4, suu) + Math.Abs(data(1, suu - 1) - data(3, suu))
            End If

            ren = 1

            PictureBox1.Cursor = Cursors.Cross

            suu = suu + 1


            If 従来描画 = 1 Then
                描画()
            Else
                paint描画()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Code-21 counterpart of the handler above, with the same squaring and the same choice between
    ''' 描画 and paint描画.
    ''' </summary>
    Private Sub 塗りつぶすToolStripMenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 塗りつぶすToolStripMenuItem3.Click

        If suu > 1 Then

            data(5, suu - 1) = 21
            data(5, suu) = 2

            If NumericUpDown1.Value < 11 Then
                data(1, suu) = 0
                data(2, suu) = 360
            Else
                data(1, suu) = Label5.Text
                data(2, suu) = NumericUpDown1.Value

            End If

            If data(1, suu - 1) = data(3, suu) Then
                data(3, suu) = data(3, suu) + Math.Abs(data(2, suu - 1) - data(4, suu))
            End If
            If data(2, suu - 1) = data(4, suu) Then
                data(4, suu) = data(4, suu) + Math.Abs(data(1, suu - 1) - data(3, suu))
            End If


            ren = 1
            PictureBox1.Cursor = Cursors.Cross
            suu = suu + 1


            If 従来描画 = 1 Then
                描画()
            Else
                paint描画()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Draws a fixed sample string straight onto PictureBox1 at the segment start, sized by the
    ''' segment's vertical extent. It tags the end entry with code 20 without advancing suu.
    ''' </summary>
    Private Sub ゴシック体ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        '文字列指定部分

        Me.Refresh()

        Dim g As Graphics = Me.PictureBox1.CreateGraphics()
        Dim myBrush As SolidBrush = New SolidBrush(Color.FromArgb(赤, 緑, 青))

        If suu > 1 Then


            x1 = data(1, suu - 1)
            y1 = data(2, suu - 1)

            x2 = data(3, suu)
            y2 = data(4, suu)


            data(5, suu) = 20

            ' A start y of 40 and an end y of 70 give a 30-point font. Equal y values give size 0,
            ' which the Font constructor rejects with an exception.
            Dim myFont As Font = New Font("MS PGothic", Math.Abs(y1 - y2))

            g.DrawString("brirerex", myFont, myBrush, x1, y1)

            ren = 1



            PictureBox1.Cursor = Cursors.Cross

        End If


    End Sub

    ''' <summary>
    ''' Recolours every entry with nonzero thickness whose red, green and blue all equal the M1
    ''' colour to the M2 colour, then redraws. Entries already at M2 are untouched.
    ''' </summary>
    Private Sub Ｍ１をＭ２へToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Ｍ１をＭ２へToolStripMenuItem.Click
        Me.Refresh()
        i = 1

        While Me.data(5, i) <> 0
            ' Entries with thickness 0 are never recoloured, even when their colour matches.
            If data(6, i) <> 0 And data(7, i) = M1赤 And data(8, i) = M1緑 And data(9, i) = M1青 Then
                data(7, i) = M2赤 : data(8, i) = M2緑 : data(9, i) = M2青
            End If
            i = i + 1
        End While

        If Me.従来描画 = 1 Then
            描画()
        Else
            paint描画()
        End If
        線情報()

        ren = 1

        PictureBox1.Cursor = Cursors.Cross
    End Sub

    ''' <summary>
    ''' Mirror of the handler above, moving entries from the M2 colour to the M1 colour. Running
    ''' both in turn does not separate entries that were merged into one colour by the first.
    ''' </summary>
    Private Sub Ｍ２をＭ１へToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Ｍ２をＭ１へToolStripMenuItem.Click
        Me.Refresh()
        i = 1

        While Me.data(5, i) <> 0
            If data(6, i) <> 0 And data(7, i) = M2赤 And data(8, i) = M2緑 And data(9, i) = M2青 Then
                data(7, i) = M1赤 : data(8, i) = M1緑 : data(9, i) = M1青
            End If
            i = i + 1
        End While

        If Me.従来描画 = 1 Then
            描画()
        Else
            paint描画()
        End If
        線情報()

        ren = 1

        PictureBox1.Cursor = Cursors.Cross
    End Sub

    ''' <summary>
    ''' Commits typed text as a text item. The start entry gets code 50 with the text and the
    ''' current thickness. The end entry gets code 2 with the font name, a rotation angle in degrees
    ''' and the font size.
    ''' </summary>
    Private Sub 文字列ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 文字列ToolStripMenuItem.Click
        '文字列指定部分

        PictureBox7.Visible = False

        ' The text box is shown and focused on every call. So a first click with no text only
        ' opens entry and shows the prompt, and a later click with text present commits it.
        TextBox1.Visible = True
        TextBox1.Focus()
        Label1.Text = "フォント"
        TextBox1.Font = FontDialog1.Font

        If suu < 2 Then
            MsgBox("線を指定して文字を入力して下さい。[PgUp ／ PgDown]でフォントスタイルが変更できます。", , "文字列")
        ElseIf TextBox1.Text = "" Then
            MsgBox("文字を入力して下さい。[PgUp ／ PgDown]でフォントスタイルが変更できます。", , "文字列")
        Else

            'ダイアログを表示する
            フォントダイアログ()
            フォントスタイル()

            data(5, suu - 1) = 50
            data(5, suu) = 2
            文字(suu - 1) = TextBox1.Text
            フォント(suu) = FontDialog1.Font.Name
            data(6, suu - 1) = 太さ
            ' Row 1 of the end entry takes Label5's value as a mode, and 12 selects the smaller
            ' offset below. A value above 12 also resets Label5 to 0, though the stored value
            ' stays.
            data(1, suu) = Label5.Text


            If data(1, suu) > 12 Then Label5.Text = 0
            Dim mada1 As Double
            Dim mada2 As Double
            ' Atan2 gets the x difference first and the y difference second, and 57.29577951308232
            ' is 180/π. For example, start (100,100) and end (200,100) give -90°, hence 90+90+180
            ' = 360, or 270 in mode 12.
            mada2 = Math.Atan2(data(1, suu - 1) - data(3, suu), data(2, suu - 1) - data(4, suu))
            If data(1, suu) = 12 Then
                mada1 = 90 - 57.29577951308232 * mada2 + 90
            Else
                mada1 = 90 - 57.29577951308232 * mada2 + 180
            End If
            ' One wrap suffices: with Atan2's -180..180 range and either offset, the result stays
            ' within 0 to 360. Adding 0.5 before Int rounds to the nearest degree.
            If mada1 > 360 Then
                mada1 = mada1 - 360

            End If
            data(2, suu) = Int(mada1 + 0.5)

            ' Row 6 of the end entry holds the font size, while row 6 of the start entry holds the
            ' line thickness.
            data(6, suu) = FontDialog1.Font.Size


            ren = 1

            PictureBox1.Cursor = Cursors.Cross

            suu = suu + 1

            PictureBox7.Visible = True


            TextBox1.Visible = False
            Label1.Text = "Ｋ数="

            描画タイプ = 0
            Me.Refresh()
            描画()

        End If


    End Sub

    ''' <summary>
    ''' Each direction menu item only forwards to the shift routine of the same direction, which
    ''' reads its step from Label5.
    ''' </summary>
    Private Sub 右ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 右ToolStripMenuItem.Click
        右移動()
    End Sub
    Private Sub 左ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 左ToolStripMenuItem.Click
        左移動()
    End Sub

    Private Sub 上ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 上ToolStripMenuItem.Click
        上移動()
    End Sub
    Private Sub 下ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 下ToolStripMenuItem.Click
        下移動()
    End Sub


    Private Sub 左上ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 左上ToolStripMenuItem1.Click
        左上移動()
    End Sub

    Private Sub 右上ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 右上ToolStripMenuItem1.Click
        右上移動()
    End Sub

    Private Sub 右下ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 右下ToolStripMenuItem1.Click
        右下移動()
    End Sub

    Private Sub 左下ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 左下ToolStripMenuItem1.Click
        左下移動()
    End Sub


    ''' <summary>
    ''' Shifts every entry right by the whole-number step in Label5, at least 1, leaving type-100
    ''' entries in place. The start x in row 1 moves unless the entry is type 2, whose rows 1 and 2
    ''' hold parameters; the end x in row 3 always moves.
    ''' </summary>
    Sub 右移動()
        ' No entry moves while text entry is open.
        If TextBox1.Visible = True Then Exit Sub
        Dim n As Integer
        ' Val reads the leading number of the label, so "5" gives 5 and non-numeric text gives 0,
        ' which the next line raises to 1.
        n = Val(Label5.Text)
        If n < 1 Then n = 1
        If 太さ = 0 Then 太さ = 1

        i = 1

        While data(5, i) <> 0

            If data(5, i) <> 100 Then

                ' Zero coordinates count as unset and are never shifted. For example, with step 5
                ' a start x of 95 becomes 100.
                If data(1, i) <> 0 And data(5, i) <> 2 Then
                    data(1, i) = data(1, i) + n
                    ' A coordinate landing exactly on 0 is nudged to 0.01 so later shifts still
                    ' treat it as set. For example, -3 moved right by 3 becomes 0.01.
                    If data(1, i) = 0 Then data(1, i) = data(1, i) + 0.01
                End If

                ' Horizontal shifts leave the y rows untouched.
                If data(2, i) <> 0 And data(5, i) <> 2 Then
                End If

                If data(3, i) <> 0 Then
                    data(3, i) = data(3, i) + n
                    If data(3, i) = 0 Then data(3, i) = data(3, i) + 0.01
                End If

                If data(4, i) <> 0 Then
                End If

            End If
            i = i + 1

        End While


        If Me.従来描画 = 1 Then
            描画()
        Else
            paint描画()
        End If
        線情報()

    End Sub
    ''' <summary>
    ''' Moves every entry up, which decreases screen y, by the Label5 step, under the same zero and
    ''' type rules as the horizontal shifts. Unlike those, it does not check the text box.
    ''' </summary>
    Sub 上移動()
        Dim n As Integer
        n = Val(Label5.Text)

        If n < 1 Then n = 1
        If 太さ = 0 Then 太さ = 1

        i = 1

        While data(5, i) <> 0

            If data(5, i) <> 100 Then

                If data(1, i) <> 0 Then
                End If

                If data(2, i) <> 0 And data(5, i) <> 2 Then
                    data(2, i) = data(2, i) - n
                    If data(2, i) = 0 Then data(2, i) = data(2, i) + 0.01

                End If

                If data(3, i) <> 0 And data(5, i) <> 2 Then
                End If

                If data(4, i) <> 0 Then
                    data(4, i) = data(4, i) - n
                    If data(4, i) = 0 Then data(4, i) = data(4, i) + 0.01
                End If

            End If

            i = i + 1

        End While


        If Me.従来描画 = 1 Then
            描画()
        Else
            paint描画()
        End If
        線情報()

    End Sub
    ''' <summary>
    ''' Moves down by the step, so row 2 (unless the entry is type 2) and row 4 grow.
    ''' </summary>
    Sub 下移動()
        Dim n As Integer
        n = Val(Label5.Text)
        If n < 1 Then n = 1
        If 太さ = 0 Then 太さ = 1

        i = 1

        While data(5, i) <> 0
            If data(5, i) <> 100 Then

                If data(1, i) <> 0 Then
                End If

                If data(2, i) <> 0 And data(5, i) <> 2 Then
                    data(2, i) = data(2, i) + n
                    If data(2, i) = 0 Then data(2, i) = data(2, i) + 0.01
                End If

                If data(3, i) <> 0 Then
                End If

                If data(4, i) <> 0 Then
                    data(4, i) = data(4, i) + n
                    If data(4, i) = 0 Then data(4, i) = data(4, i) + 0.01
                End If

            End If

            i = i + 1

        End While

        If Me.従来描画 = 1 Then
            描画()
        Else
            paint描画()
        End If
        線情報()

    End Sub

    ''' <summary>
    ''' Mirror of the right shift, subtracting the step from rows 1 and 3.
    ''' </summary>
    Sub 左移動()
        If TextBox1.Visible = True Then Exit Sub

        Dim n As Integer
        n = Val(Label5.Text)
        If n < 1 Then n = 1
        If 太さ = 0 Then 太さ = 1

        i = 1

        While data(5, i) <> 0

            If data(5, i) <> 100 Then

                If data(1, i) <> 0 And data(5, i) <> 2 Then
                    data(1, i) = data(1, i) - n
                    If data(1, i) = 0 Then data(1, i) = data(1, i) + 0.01
                End If

                If data(2, i) <> 0 And data(5, i) <> 2 Then
                End If

                If data(3, i) <> 0 Then
                    data(3, i) = data(3, i) - n
                    If data(3, i) = 0 Then data(3, i) = data(3, i) + 0.01
                End If

                If data(4, i) <> 0 Then
                End If

            End If

            i = i + 1

        End While

        If Me.従来描画 = 1 Then
            描画()
        Else
            paint描画()
        End If
        線情報()

    End Sub

    ''' <summary>
    ''' Diagonal shifts change both x and y in one pass, under the same rules for type 100, type 2
    ''' and zero values. Up-left subtracts the step from all four rows.
    ''' </summary>
    Sub 左上移動()
        Dim n As Integer
        n = Val(Label5.Text)
        If n < 1 Then n = 1

        If 太さ = 0 Then 太さ = 1

        i = 1

        While data(5, i) <> 0

            If data(5, i) <> 100 Then


                If data(1, i) <> 0 And data(5, i) <> 2 Then
                    data(1, i) = data(1, i) - n
                    If data(1, i) = 0 Then data(1, i) = data(1, i) + 0.01
                End If

                If data(2, i) <> 0 And data(5, i) <> 2 Then
                    data(2, i) = data(2, i) - n
                    If data(2, i) = 0 Then data(2, i) = data(2, i) + 0.01
                End If

                If data(3, i) <> 0 Then
                    data(3, i) = data(3, i) - n
                    If data(3, i) = 0 Then data(3, i) = data(3, i) + 0.01
                End If

                If data(4, i) <> 0 Then
                    data(4, i) = data(4, i) - n
                    If data(4, i) = 0 Then data(4, i) = data(4, i) + 0.01
                End If

            End If

            i = i + 1

        End While


        If Me.従来描画 = 1 Then
            描画()
        Else
            paint描画()
        End If
        線情報()

    End Sub
    ''' <summary>
    ''' Up-right adds the step to the x rows and subtracts it from the y rows.
    ''' </summary>
    Sub 右上移動()
        Dim n As Integer
        n = Val(Label5.Text)
        If n < 1 Then n = 1

        If 太さ = 0 Then 太さ = 1

        i = 1

        While data(5, i) <> 0
            If data(5, i) <> 100 Then


                If data(1, i) <> 0 And data(5, i) <> 2 Then
                    data(1, i) = data(1, i) + n
                    If data(1, i) = 0 Then data(1, i) = data(1, i) + 0.01
                End If

                If data(2, i) <> 0 And data(5, i) <> 2 Then
                    data(2, i) = data(2, i) - n
                    If data(2, i) = 0 Then data(2, i) = data(2, i) + 0.01
                End If

                If data(3, i) <> 0 Then
                    data(3, i) = data(3, i) + n
                    If data(3, i) = 0 Then data(3, i) = data(3, i) + 0.01
                End If

                If data(4, i) <> 0 Then
                    data(4, i) = data(4, i) - n
                    If data(4, i) = 0 Then data(4, i) = data(4, i) + 0.01
                End If

            End If
            i = i + 1

        End While


        If Me.従来描画 = 1 Then
            描画()
        Else
            paint描画()
        End If
        線情報()

    End Sub
    ''' <summary>
    ''' Down-right adds the step to all four rows.
    ''' </summary>
    Sub 右下移動()
        Dim n As Integer
        n = Val(Label5.Text)
        If n < 1 Then n = 1

        If 太さ = 0 Then 太さ = 1

        i = 1

        While data(5, i) <> 0
            If data(5, i) <> 100 Then

                If data(1, i) <> 0 And data(5, i) <> 2 Then
                    data(1, i) = data(1, i) + n
                    If data(1, i) = 0 Then data(1, i) = data(1, i) + 0.01
                End If

                If data(2, i) <> 0 And data(5, i) <> 2 Then
                    data(2, i) = data(2, i) + n
                    If data(2, i) = 0 Then data(2, i) = data(2, i) + 0.01
                End If

                If data(3, i) <> 0 Then
                    data(3, i) = data(3, i) + n
                    If data(3, i) = 0 Then data(3, i) = data(3, i) + 0.01
                End If

                If data(4, i) <> 0 Then
                    data(4, i) = data(4, i) + n
                    If data(4, i) = 0 Then data(4, i) = data(4, i) + 0.01
                End If

            End If
            i = i + 1

        End While


        If Me.従来描画 = 1 Then
            描画()
        Else
            paint描画()
        End If
        線情報()

    End Sub
    ''' <summary>
    ''' Down-left subtracts the step from the x rows and adds it to the y rows.
    ''' </summary>
    Sub 左下移動()
        Dim n As Integer
        n = Val(Label5.Text)
        If n < 1 Then n = 1

        If 太さ = 0 Then 太さ = 1

        i = 1

        While data(5, i) <> 0

            If data(5, i) <> 100 Then

                If data(1, i) <> 0 And data(5, i) <> 2 Then
                    data(1, i) = data(1, i) - n
                    If data(1, i) = 0 Then data(1, i) = data(1, i) + 0.01
                End If

                If data(2, i) <> 0 And data(5, i) <> 2 Then
                    data(2, i) = data(2, i) + n
                    If data(2, i) = 0 Then data(2, i) = data(2, i) + 0.01
                End If

                If data(3, i) <> 0 Then
                    data(3, i) = data(3, i) - n
                    If data(3, i) = 0 Then data(3, i) = data(3, i) + 0.01
                End If

                If data(4, i) <> 0 Then
                    data(4, i) = data(4, i) + n
                    If data(4, i) = 0 Then data(4, i) = data(4, i) + 0.01
                End If

            End If
            i = i + 1

        End While


        If Me.従来描画 = 1 Then
            描画()
        Else
            paint描画()
        End If
        線情報()

    End Sub

    ''' <summary>
    ''' Right-click adopts Label5's value as the thickness and mirrors it to the spin box. Any other
    ''' button writes the current thickness back into the label, which also serves as the move step.
    ''' </summary>
    Private Sub Label5_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Label5.MouseClick
        If e.Button = MouseButtons.Right Then
            太さ = Label5.Text
            NumericUpDown1.Value = 太さ
        Else
            Label5.Text = 太さ
        End If
    End Sub


    ''' <summary>
    ''' Paints a stroke from the start of entry suu-2 to the end of entry suu-1 straight onto
    ''' PictureBox1. It interpolates colour from entry suu-2 toward entry suu-1 and, in some
    ''' directions, thickness from entry suu-2's value toward 太さ.
    ''' </summary>
    Public Sub G描画()
        Application.DoEvents()

        Dim n As Integer

        Dim g As Graphics = PictureBox1.CreateGraphics()
        speed1 = 1
        画数 = 0
        減色 = 1

        ' The start comes from rows 1 and 2 of entry suu-2 and the end from rows 3 and 4 of entry
        ' suu-1.
        x1 = data(1, suu - 2)
        y1 = data(2, suu - 2)

        x2 = data(3, suu - 1)
        y2 = data(4, suu - 1)

        接続 = 1


        赤2 = data(7, suu - 1)
        緑2 = data(8, suu - 1)
        青2 = data(9, suu - 1)

        太さ = data(6, suu - 1)
        If 太さ = 0 Then 太さ = 1

        If 接続 = 1 Then
            If speed1 <> 0 Then

            End If


        End If

        ' 接続 was just set to 1, so this branch always runs and x0,y0 never replace the start here,
        ' though they are updated to the end point.
        If 接続 < 3 And 接続 <> 0 Then
            If 接続 = 2 Then
                x1 = x0
                y1 = y0
            End If
            x0 = x2
            y0 = y2
            x = Math.Abs(x1 - x2)
            y = Math.Abs(y1 - y2)


            ' A zero-length stroke draws nothing, but x0,y0 already hold its end.
            If x = 0 And y = 0 Then Exit Sub


            ' a is the length truncated to whole pixels and divides every per-pixel step below.
            a = Int(Math.Sqrt((x ^ 2) + (y ^ 2)))
            If 太さ = 0 Then 太さ = 1


            太さ調整 = -(data(6, suu - 2) - 太さ) / a

            ' xx and yy are the absolute per-pixel steps. For example, from (0,0) to (30,40), a =
            ' 50, xx = 0.6 and yy = 0.8.
            xx = x / a
            yy = y / a
            赤調整 = (data(7, suu - 2) - data(7, suu - 1)) / a
            緑調整 = (data(8, suu - 2) - data(8, suu - 1)) / a
            青調整 = (data(9, suu - 2) - data(9, suu - 1)) / a
            'データ追加を点で描く


            For i = 1 To a Step 3
                赤2 = Int(data(7, suu - 2) - 赤調整 * i)
                緑2 = Int(data(8, suu - 2) - 緑調整 * i)
                青2 = Int(data(9, suu - 2) - 青調整 * i)

                ' The loop samples every third pixel (i = 1, 4, 7, ...), and each channel is
                ' clamped to 0..255 because Color.FromArgb rejects values outside that range. For
                ' example, red going from 200 to 100 over a = 50 gives 赤調整 = 2, so i = 49 paints
                ' red Int(200 - 98) = 102.
                If 赤2 > 255 Then 赤2 = 255
                If 赤2 < 0 Then 赤2 = 0
                If 緑2 > 255 Then 緑2 = 255
                If 緑2 < 0 Then 緑2 = 0
                If 青2 > 255 Then 青2 = 255
                If 青2 < 0 Then 青2 = 0

                ' The first sample also stamps a disc of size 太1 at the exact start point.
                If i = 1 Then
                    h = n
                    myBrush.Color = Color.FromArgb(赤2, 緑2, 青2)
                    g.FillPie(myBrush, x1, y1, 太1, 太1, 0, 360)

                End If

                ' Branches pick the signs for xx and yy by direction. Up-right and down-left draw
                ' discs of size 太1. Up-left and straight up add a second disc whose diameter
                ' tapers from the start entry's thickness by 太さ調整 per pixel.
                If x1 < x2 And y1 > y2 Then
                    myBrush.Color = Color.FromArgb(赤2, 緑2, 青2)
                    g.FillPie(myBrush, x1 + xx * i, y1 - yy * i, 太1, 太1, 0, 360)

                ElseIf x1 > x2 And y1 > y2 Then
                    myBrush.Color = Color.FromArgb(赤2, 緑2, 青2)
                    g.FillPie(myBrush, x1 - xx * i, y1 - yy * i, data(6, suu - 2) + 太さ調整 * i, data(6, suu - 2) + 太さ調整 * i, 0, 360)

                    myBrush.Color = Color.FromArgb(赤2, 緑2, 青2)
                    g.FillPie(myBrush, x1 - xx * i, y1 - yy * i, 太1, 太1, 0, 360)

                ElseIf x1 > x2 And y1 < y2 Then
                    myBrush.Color = Color.FromArgb(赤2, 緑2, 青2)
                    g.FillPie(myBrush, x1 - xx * i, y1 + yy * i, 太1, 太1, 0, 360)

                ElseIf y1 = y2 And x1 > x2 Then

                    ' Leftward horizontal strokes centre each disc on the line by offsetting half
                    ' its diameter, which grows from 太1 by 太さ調整 per pixel.
                    myBrush.Color = Color.FromArgb(赤2, 緑2, 青2)
                    g.FillPie(myBrush, x1 - xx * i - (太1 + 太さ調整 * i) / 2, y1 - yy * i - (太1 + 太さ調整 * i) / 2, 太1 + 太さ調整 * i, 太1 + 太さ調整 * i, 0, 360)

                ElseIf x1 = x2 And y1 > y2 Then
                    myBrush.Color = Color.FromArgb(赤2, 緑2, 青2)
                    g.FillPie(myBrush, x1, y1 - yy * i, data(6, suu - 2) + 太さ調整 * i, data(6, suu - 2) + 太さ調整 * i, 0, 360)


                    myBrush.Color = Color.FromArgb(赤2, 緑2, 青2)
                    g.FillPie(myBrush, x1, y1 - yy * i, 太1, 太1, 0, 360)

                Else
                    ' The remaining directions (right, down and down-right) draw only the tapered
                    ' disc, anchored at the offset point.
                    myBrush.Color = Color.FromArgb(赤2, 緑2, 青2)
                    g.FillPie(myBrush, x1 + xx * i, y1 + yy * i, data(6, suu - 2) + 太さ調整 * i, data(6, suu - 2) + 太さ調整 * i, 0, 360)

                End If

            Next i
        End If

    End Sub

    Private Sub 左ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 左ToolStripMenuItem1.Click
        G左()
    End Sub
End Class

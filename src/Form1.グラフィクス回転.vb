' Menu, key and helper handlers on Form1 edit the shared data table in place and then redraw it.
' Each record is data(…, i), indexed from 1, with data(5, i) as its kind code. Most loops stop at
' the first record whose code is 0, so a zero code ends the list. Handlers change kind codes, the
' rotation angle, scale or stroke widths, then usually call Me.Refresh, set 描画タイプ and call 描画. The
' rotation and scaling helpers rewrite columns 1 to 4 using the size of PictureBox1, and they
' share the form fields i, 開始, kx, ky, mx, my and ren with the rest of the form.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub 回転ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 回転ToolStripMenuItem1.Click

        ' Refresh repaints the form first, so 描画 draws onto a fresh surface with 回転角 set to 1.
        Me.Refresh()
        回転角 = 1
        描画タイプ = 0
        描画()
    End Sub
    Private Sub ソリッドToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ソリッドToolStripMenuItem.Click
        ' Turns each code-1 record into code 40 when its column 6 matches the next record's column
        ' 6; 戻す turns it back. The last record is compared with the terminating record after it.
        i = 1
        Do While data(5, i) <> 0
            If data(5, i) = 1 And data(6, i) = data(6, i + 1) Then
                data(5, i) = 40
            End If
            i += 1
        Loop

        Me.Refresh()
        描画タイプ = 0
        描画()
    End Sub
    Private Sub ブラシToolStripMenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ブラシToolStripMenuItem3.Click
        ' Works like the ソリッド handler but marks records with code 41, so 戻す can tell neither mark
        ' is lost.
        i = 1
        Do While data(5, i) <> 0
            If data(5, i) = 1 And data(6, i) = data(6, i + 1) Then
                data(5, i) = 41
            End If
            i += 1
        Loop

        Me.Refresh()
        描画タイプ = 0
        描画()
    End Sub
    Private Sub 戻すToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 戻すToolStripMenuItem.Click
        ' Undoes both the 40 and 41 marks, turning them back into code 1, so any mix of ソリッド and
        ' ブラシ marks is reversed in one pass.
        i = 1
        Do While data(5, i) <> 0
            If data(5, i) = 40 Or data(5, i) = 41 Then
                data(5, i) = 1
            End If
            i += 1
        Loop

        Me.Refresh()
        描画タイプ = 0
        描画()
    End Sub

    Private Sub 度ToolStripMenuItem7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 度ToolStripMenuItem7.Click
        ' The 0, 45 and 90 degree handlers call 回転センタリング2 after 回転センタリング; the handlers from 135
        ' upward do not.
        Me.Refresh()
        回転角 = 0
        センタリング()
        回転センタリング()
        回転センタリング2()
        ' Sets 文字ok when any record has code 50. The warning test below reads 回転角 after the three
        ' centering calls have run.
        i = 1
        Dim 文字ok As Integer
        Do While data(5, i) <> 0
            If data(5, i) = 50 Then
                文字ok = 1
            End If
            i = i + 1
        Loop
        ' The warning appears only when the angle is above 0 and at least one code-50 record
        ' exists; drawing goes ahead either way.
        If 回転角 > 0 And 文字ok = 1 Then
            MsgBox("文字描画後の描画はずれますのでご注意下さい。", MsgBoxStyle.Exclamation, "重要")
        End If
        描画タイプ = 0
        描画()
    End Sub

    Private Sub 度ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 度ToolStripMenuItem.Click
        ' Same sequence as the 0 degree handler, with 回転角 set to 45.
        Me.Refresh()
        回転角 = 45
        センタリング()
        回転センタリング()
        回転センタリング2()
        i = 1
        Dim 文字ok As Integer
        Do While data(5, i) <> 0
            If data(5, i) = 50 Then
                文字ok = 1
            End If
            i = i + 1
        Loop
        If 回転角 > 0 And 文字ok = 1 Then
            MsgBox("文字描画後の描画はずれますのでご注意下さい。", MsgBoxStyle.Exclamation, "重要")
        End If
        描画タイプ = 0
        描画()
    End Sub

    Private Sub 度ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 度ToolStripMenuItem1.Click
        ' Same sequence with 回転角 set to 90.
        Me.Refresh()
        回転角 = 90
        センタリング()
        回転センタリング()
        回転センタリング2()
        i = 1
        Dim 文字ok As Integer
        Do While data(5, i) <> 0
            If data(5, i) = 50 Then
                文字ok = 1
            End If
            i = i + 1
        Loop
        If 回転角 > 0 And 文字ok = 1 Then
            MsgBox("文字描画後の描画はずれますのでご注意下さい。", MsgBoxStyle.Exclamation, "重要")
        End If
        描画タイプ = 0
        描画()
    End Sub

    Private Sub 度ToolStripMenuItem2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 度ToolStripMenuItem2.Click
        ' From 135 degrees onward, only センタリング and 回転センタリング run before the code-50 scan.
        Me.Refresh()
        回転角 = 135
        センタリング()
        回転センタリング()
        i = 1
        Dim 文字ok As Integer
        Do While data(5, i) <> 0
            If data(5, i) = 50 Then
                文字ok = 1
            End If
            i = i + 1
        Loop
        If 回転角 > 0 And 文字ok = 1 Then
            MsgBox("文字描画後の描画はずれますのでご注意下さい。", MsgBoxStyle.Exclamation, "重要")
        End If
        描画タイプ = 0
        描画()
    End Sub

    Private Sub 度ToolStripMenuItem3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 度ToolStripMenuItem3.Click
        ' Unlike the other angle handlers, this one calls センタリング before it assigns 回転角 = 180.
        Me.Refresh()
        センタリング()
        回転角 = 180
        回転センタリング()
        i = 1
        Dim 文字ok As Integer
        Do While data(5, i) <> 0
            If data(5, i) = 50 Then
                文字ok = 1
            End If
            i = i + 1
        Loop
        If 回転角 > 0 And 文字ok = 1 Then
            MsgBox("文字描画後の描画はずれますのでご注意下さい。", MsgBoxStyle.Exclamation, "重要")
        End If
        描画タイプ = 0
        描画()
    End Sub

    Private Sub 度ToolStripMenuItem4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 度ToolStripMenuItem4.Click
        ' Same sequence as the 135 degree handler, with 回転角 set to 225.
        Me.Refresh()
        回転角 = 225
        センタリング()
        回転センタリング()
        i = 1
        Dim 文字ok As Integer
        Do While data(5, i) <> 0
            If data(5, i) = 50 Then
                文字ok = 1
            End If
            i = i + 1
        Loop
        If 回転角 > 0 And 文字ok = 1 Then
            MsgBox("文字描画後の描画はずれますのでご注意下さい。", MsgBoxStyle.Exclamation, "重要")
        End If
        描画タイプ = 0
        描画()
    End Sub

    Private Sub 度ToolStripMenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 度ToolStripMenuItem5.Click
        ' Same sequence with 回転角 set to 270.
        Me.Refresh()
        回転角 = 270
        センタリング()
        回転センタリング()
        i = 1
        Dim 文字ok As Integer
        Do While data(5, i) <> 0
            If data(5, i) = 50 Then
                文字ok = 1
            End If
            i = i + 1
        Loop
        If 回転角 > 0 And 文字ok = 1 Then
            MsgBox("文字描画後の描画はずれますのでご注意下さい。", MsgBoxStyle.Exclamation, "重要")
        End If
        描画タイプ = 0
        描画()
    End Sub

    Private Sub 度ToolStripMenuItem6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 度ToolStripMenuItem6.Click
        ' Same sequence with 回転角 set to 315.
        Me.Refresh()
        回転角 = 315
        センタリング()
        回転センタリング()
        i = 1
        Dim 文字ok As Integer
        Do While data(5, i) <> 0
            If data(5, i) = 50 Then
                文字ok = 1
            End If
            i = i + 1
        Loop
        If 回転角 > 0 And 文字ok = 1 Then
            MsgBox("文字描画後の描画はずれますのでご注意下さい。", MsgBoxStyle.Exclamation, "重要")
        End If
        描画タイプ = 0
        描画()
    End Sub

    Private Sub 太さを角度指定ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 太さを角度指定ToolStripMenuItem.Click

        ' Uses the current 太さ value as the rotation angle, so its warning appears whenever 太さ is
        ' positive and text records exist.
        Me.Refresh()
        回転角 = 太さ
        センタリング()
        回転センタリング()
        i = 1
        Dim 文字ok As Integer
        Do While data(5, i) <> 0
            If data(5, i) = 50 Then
                文字ok = 1
            End If
            i = i + 1
        Loop
        If 回転角 > 0 And 文字ok = 1 Then
            MsgBox("文字描画後の描画はずれますのでご注意下さい。", MsgBoxStyle.Exclamation, "重要")
        End If
        描画タイプ = 0
        描画()
    End Sub
    ''' <summary>
    ''' Scales every drawable record so the drawing's extent fits PictureBox1, optionally enlarged
    ''' by the Label5 value, and then recentres. The first pass finds the minimum and maximum
    ''' coordinates; the second pass multiplies the stored values by one factor.
    ''' </summary>
    Sub 拡大縮小()
        Dim 幅 As Single
        Dim maxx As Single
        Dim minx As Single
        Dim maxy As Single
        幅 = PictureBox1.Width
        Dim 高さ As Single
        高さ = PictureBox1.Height

        maxx = 0
        maxy = 0
        minx = 0

        i = 1
        Do While data(5, i) <> 0
            ' Code-100 records take no part in either the extent or the scaling.
            If data(5, i) <> 100 Then

                ' Codes 60, 61 and 70 have columns 3 and 4 cleared before the scan and again after
                ' scaling, so those columns never affect the extent for them.
                If data(5, i) = 60 Or data(5, i) = 61 Or data(5, i) = 70 Then
                    data(3, i) = 0
                    data(4, i) = 0
                End If
                ' Columns 1 and 2 count only for codes below 60 other than 2. Columns 3 and 4
                ' count for every code not skipped above.
                If data(1, i) <> 0 And data(5, i) <> 2 _
                And data(5, i) < 60 Then
                    If 幅 > data(1, i) Then 幅 = data(1, i)
                End If
                If data(2, i) <> 0 And data(5, i) <> 2 _
                And data(5, i) < 60 Then
                    If 高さ > data(2, i) Then 高さ = data(2, i)
                End If
                If data(3, i) <> 0 Then
                    If 幅 > data(3, i) Then 幅 = data(3, i)
                End If
                If data(4, i) <> 0 Then
                    If 高さ > data(4, i) Then 高さ = data(4, i)
                End If

                If data(1, i) > maxx And data(5, i) <> 2 _
                And data(5, i) < 60 Then
                    maxx = data(1, i)
                End If
                If data(3, i) > maxx Then maxx = data(3, i)

                If data(2, i) > maxy And data(5, i) <> 2 _
                And data(5, i) < 60 Then
                    maxy = data(2, i)
                End If
                If data(4, i) > maxy Then maxy = data(4, i)

            End If

            i = i + 1
        Loop
        i = 1
        Dim x, y, z, hh As Single

        ' Example: picture 400 by 300, x from 50 to 250 and y from 20 to 170 give x = 400/200 = 2
        ' and y = 300/150 = 2. The smaller ratio is taken, so the drawing fits both ways.
        x = PictureBox1.Width / (maxx - 幅)
        y = PictureBox1.Height / (maxy - 高さ)
        If x > y Then
            z = y
        Else
            z = x
        End If

        ' hh = 1 + value / 20; a Label5 value of 4 gives hh = 1.2 and enlarges z by 20 percent.
        ' Zero or non-numeric text leaves z as computed.
        If Val(Label5.Text) <> 0 Then
            hh = 1 + (Val(Label5.Text) / 2) / 10
            z = z * hh
        End If

        i = 1
        ' Multiplies the values from the origin rather than from the minimum corner, so the
        ' picture also shifts; the センタリング call at the end follows. Zero entries stay zero, and
        ' columns 6 and 10 are scaled with the coordinates.
        Do While data(5, i) <> 0
            If data(5, i) <> 100 Then

                If data(1, i) <> 0 And data(5, i) <> 2 _
                        And data(5, i) < 60 Then
                    data(1, i) = data(1, i) * z
                End If
                If data(2, i) <> 0 And data(5, i) <> 2 _
                        And data(5, i) < 60 Then
                    data(2, i) = data(2, i) * z
                End If

                If data(3, i) <> 0 Then
                    data(3, i) = data(3, i) * z
                End If
                If data(4, i) <> 0 Then
                    data(4, i) = data(4, i) * z
                End If

                If data(6, i) <> 0 Then
                    data(6, i) = data(6, i) * z
                End If

                If data(10, i) <> 0 Then
                    data(10, i) = data(10, i) * z
                End If

                If data(5, i) = 60 Or data(5, i) = 61 Or data(5, i) = 70 Then
                    data(3, i) = 0
                    data(4, i) = 0
                End If

            End If
            i = i + 1

        Loop
        センタリング()
    End Sub
    ''' <summary>
    ''' A variant of 拡大縮小 with two differences. The extent counts columns 1 and 2 only for codes
    ''' below 50, while scaling still applies them to codes below 60. The size factor comes from 太さ,
    ''' not from Label5.
    ''' </summary>
    Sub 拡大縮小2()
        Dim 幅 As Single
        Dim maxx As Single
        Dim minx As Single
        Dim maxy As Single
        幅 = PictureBox1.Width
        Dim 高さ As Single
        高さ = PictureBox1.Height

        maxx = 0
        maxy = 0
        minx = 0

        i = 1
        ' Sets suu to at least 1 before scaling; the loops below do not read it.
        If suu < 1 Then
            suu = 1
        End If
        Do While data(5, i) <> 0
            If data(5, i) <> 100 Then

                If data(5, i) = 60 Or data(5, i) = 61 Or data(5, i) = 70 Then
                    data(3, i) = 0
                    data(4, i) = 0

                End If
                If data(1, i) <> 0 And data(5, i) <> 2 _
                And data(5, i) < 50 Then
                    If 幅 > data(1, i) Then 幅 = data(1, i)
                End If
                If data(2, i) <> 0 And data(5, i) <> 2 _
                And data(5, i) < 50 Then
                    If 高さ > data(2, i) Then 高さ = data(2, i)
                End If
                If data(3, i) <> 0 Then
                    If 幅 > data(3, i) Then 幅 = data(3, i)
                End If
                If data(4, i) <> 0 Then
                    If 高さ > data(4, i) Then 高さ = data(4, i)
                End If

                If data(1, i) > maxx And data(5, i) <> 2 _
                And data(5, i) < 50 Then
                    maxx = data(1, i)
                End If
                If data(3, i) > maxx Then maxx = data(3, i)

                If data(2, i) > maxy And data(5, i) <> 2 _
                And data(5, i) < 50 Then
                    maxy = data(2, i)
                End If
                If data(4, i) > maxy Then maxy = data(4, i)

            End If

            i = i + 1
        Loop
        i = 1
        Dim x, y, z, hh As Single

        x = PictureBox1.Width / (maxx - 幅)
        y = PictureBox1.Height / (maxy - 高さ)
        If x > y Then
            z = y
        Else
            z = x
        End If


        ' hh = (太さ - 2) / 10, so 太さ 12 keeps the fitted scale, 7 halves it and 2 gives zero. A 太さ
        ' below 2 makes the factor negative.
        hh = (太さ - 2) / 10
        z = z * hh


        ' Scales the same columns, with the same zero-skipping and the same 60/61/70 reset, as the
        ' second pass of 拡大縮小.
        i = 1
        Do While data(5, i) <> 0
            If data(5, i) <> 100 Then

                If data(1, i) <> 0 And data(5, i) <> 2 _
            And data(5, i) < 60 Then
                    data(1, i) = data(1, i) * z
                End If
                If data(2, i) <> 0 And data(5, i) <> 2 _
                   And data(5, i) < 60 Then
                    data(2, i) = data(2, i) * z
                End If
                If data(3, i) <> 0 Then
                    data(3, i) = data(3, i) * z
                End If
                If data(4, i) <> 0 Then
                    data(4, i) = data(4, i) * z
                End If

                If data(6, i) <> 0 Then
                    data(6, i) = data(6, i) * z
                End If

                If data(10, i) <> 0 Then
                    data(10, i) = data(10, i) * z
                End If

                If data(5, i) = 60 Or data(5, i) = 61 Or data(5, i) = 70 Then
                    data(3, i) = 0
                    data(4, i) = 0
                End If

            End If
            i = i + 1

        Loop
        センタリング()
    End Sub

    ''' <summary>
    ''' Clears the form and PictureBox1 to their background colours by drawing on them directly. The
    ''' next repaint of either control draws over this.
    ''' </summary>
    Sub Cls()
        Me.CreateGraphics.Clear(BackColor)
        PictureBox1.CreateGraphics.Clear(PictureBox1.BackColor)
    End Sub

    Private Sub TextBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress
        ' Only the Enter key acts. An empty TextBox1 switches to text-entry mode; otherwise the
        ' text is stored as a new text record pair.
        If e.KeyChar = Chr(Keys.Return) Then
            TextBox1.Font = FontDialog1.Font
            ' Empty text: hides PictureBox7, shows and focuses the text box, calls フォントスタイル and
            ' shows a guidance message. No data changes.
            If TextBox1.Text = "" Then
                PictureBox7.Visible = False
                TextBox1.Visible = True
                TextBox1.Focus()

                Label1.Text = "フォント"
                フォントスタイル()

                MsgBox("テキストボックスに文字を入力して再度文字列をクリックして下さい。[PgUp ／ PgDown]でフォントスタイルが変更できます。", MsgBoxStyle.Exclamation, "ガイド")
            Else

                ' At least two records must exist before a text pair can be built from them.
                If suu < 2 Then
                    MsgBox("線を指定して Enter キーを押して下さい。[PgUp ／ PgDown]でフォントスタイルが変更できます。", MsgBoxStyle.Exclamation, "ガイド")
                    Exit Sub
                End If

                ' Sets suu to the last used record, the one before the first zero code. If no zero
                ' code appears by data_suu, suu keeps its earlier value.
                Dim n As Integer = 1
                Do
                    If data(5, n) = 0 Then
                        suu = n - 1
                        Exit Do
                    End If
                    n = n + 1
                Loop While n <= data_suu
                ' Record suu - 1 becomes the code-50 text record, holding the string in 文字 and 太さ
                ' in column 6. Record suu becomes its code-2 companion, holding the font name, the
                ' Label5 value and, below, the angle and font size.
                data(5, suu - 1) = 50
                data(5, suu) = 2
                文字(suu - 1) = TextBox1.Text
                フォント(suu) = FontDialog1.Font.Name
                data(6, suu - 1) = 太さ
                ' Label5.Text is converted to a number on assignment. Values above 12 reset the
                ' label to "0" but stay stored in the record.
                data(1, suu) = Label5.Text
                If data(1, suu) > 12 Then
                    Label5.Text = "0"
                End If

                Dim mada1, mada2 As Double
                ' Atan2 takes the x difference as its first argument and the y difference as its
                ' second. The differences run from record suu's columns 3 and 4 to record suu -
                ' 1's columns 1 and 2.
                mada2 = Math.Atan2(data(1, suu - 1) - data(3, suu), data(2, suu - 1) - data(4, suu))
                If data(1, suu) = 12 Then
                    ' 90 / (π / 2) is 180 / π, which turns radians into degrees. Example: an x
                    ' difference of 0 and a y difference of 10 give mada2 = 0, so mada1 is 180 when
                    ' the stored value is 12 and 270 otherwise.
                    mada1 = 90 - (90 / (Math.PI / 2)) * mada2 + 90
                Else
                    ' Any stored value other than 12, including values above 12, takes this branch
                    ' and adds 180 instead of 90.
                    mada1 = 90 - (90 / (Math.PI / 2)) * mada2 + 180
                End If
                ' mada2 lies within ±π, so mada1 starts between 0 and 450, and one subtraction is
                ' enough to bring it to 360 or below.
                If mada1 > 360 Then
                    mada1 = mada1 - 360
                End If
                ' Int(mada1 + 0.5) rounds to the nearest whole degree, with halves going up.
                data(2, suu) = Int(mada1 + 0.5)

                ' Column 6 of the companion record holds the font size, while column 6 of the text
                ' record holds 太さ.
                data(6, suu) = FontDialog1.Font.Size
                ren = 1
                PictureBox1.Cursor = Cursors.Cross

                ' Moves suu past the companion record, so the next entry starts after the new
                ' pair.
                suu = suu + 1


                ' Restores the normal view, then calls paint描画 to show the new text.
                PictureBox7.Visible = True
                TextBox1.Visible = False
                Label1.Text = "Ｋ数="
                paint描画()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Toggles free-curve mode and tints PictureBox7 with a translucent blue while the mode is on.
    ''' </summary>
    Private Sub 自由曲線ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 自由曲線ToolStripMenuItem.Click
        If free = 1 Then
            free = 0
            ' When the mode is switched off with more than two records, suu steps back two places
            ' and that record's code is set to 0. This ends the list there and drops the records
            ' after it.
            If suu > 2 Then
                suu = suu - 2
                data(5, suu) = 0
            End If
            PictureBox7.BackColor = Nothing
        Else
            free = 1
            PictureBox7.BackColor = Color.FromArgb(28, Color.Blue)
        End If
        ' Both branches reset ren, restore the cross cursor and refresh PictureBox7 before 線情報
        ' runs.
        ren = 1
        PictureBox1.Cursor = Cursors.Cross
        PictureBox7.Refresh()
        線情報()
    End Sub
    Private Sub 線に変換ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 線に変換ToolStripMenuItem.Click
        ' Gives the first record code 1 and every later record up to the terminator code 2, then
        ' draws with 描画タイプ 2.
        data(5, 1) = 1

        i = 2
        Do While data(5, i) <> 0
            data(5, i) = 2
            i = i + 1
        Loop
        描画タイプ = 2
        Me.Refresh()
        描画()
    End Sub
    Private Sub 太さを変換ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 太さを変換ToolStripMenuItem.Click
        ' Reduces each record's column 6 by 0.8 times the average distance, in columns 3 and 4, to
        ' its neighbours. Record 1 keeps its value.
        data(5, 1) = 1

        i = 2
        Do While data(5, i) <> 0
            ' The scratch values x1, y1, x2, y2 and a are shared form fields, so this loop
            ' overwrites whatever they held.
            x1 = Math.Abs(data(3, i - 1) - data(3, i))
            y1 = Math.Abs(data(4, i - 1) - data(4, i))
            x2 = Math.Abs(data(3, i) - data(3, i + 1))
            y2 = Math.Abs(data(4, i) - data(4, i + 1))
            ' The last record has no next point, so its distance to the previous one counts twice.
            If data(5, i + 1) = 0 Then
                x2 = x1
                y2 = y1
            End If
            ' Example: previous point (0,0), this point (3,4) and next point (3,10) give distances
            ' 5 and 6. Their average is 5.5, times 0.8 is 4.4, so a width of 10 becomes 5.6.
            a = (Math.Sqrt(x1 ^ 2 + y1 ^ 2) + Math.Sqrt(x2 ^ 2 + y2 ^ 2)) / 2
            a = a * 0.8
            data(6, i) = data(6, i) - a
            ' A negative result becomes 0.001; a result of exactly 0 stays 0.
            If data(6, i) < 0 Then
                data(6, i) = 0.001
            End If

            i = i + 1
        Loop
        描画タイプ = 2
        Me.Refresh()
        描画()
    End Sub

    ''' <summary>
    ''' Rotates every record from 開始 to the terminator by a fixed small angle in radians about the
    ''' centre of PictureBox1. It then copies columns 3 and 4 into 1 and 2 for code-1 records and,
    ''' unless data is being added, recentres and updates mx and my.
    ''' </summary>
    Sub グラフィクス回転1()
        Dim dp_x As Single = PictureBox1.Width / 2
        Dim dp_y As Single
        dp_y = PictureBox1.Height / 2

        Dim dpx As Single
        Dim dpy As Single
        Dim 元x As Single

        dpx = dp_x

        ' kx and ky take the start record's columns 1 and 2, or the next record's when the start
        ' record has code 60.
        If data(5, 開始) = 60 Then
            kx = data(1, 開始 + 1)
            ky = data(2, 開始 + 1)
        Else
            kx = data(1, 開始)
            ky = data(2, 開始)
        End If

        Dim x_deg
        ' When 拡張設定 is 1, the step is one tenth of the normal 0.1816. When データ追加 is 1, it is half
        ' the normal step, and that setting wins over 拡張設定.
        If 拡張設定 = 1 Then
            x_deg = 0.018160000000000003
        Else
            x_deg = 0.1816
        End If
        If データ追加 = 1 Then
            x_deg = 0.1816 / 2
        End If

        i = 開始
        Do While data(5, i) <> 0
            元x = data(1, i)
            ' Each point is moved relative to the centre and rotated, and the centre offset is not
            ' added back. Columns 1 and 2 are rotated only for codes below 50 other than 2, and
            ' only when nonzero.
            If data(1, i) <> 0 And data(5, i) <> 2 And data(5, i) < 50 Then
                dpx = data(1, i) - dp_x
                dpy = data(2, i) - dp_y
                data(1, i) = Math.Cos(x_deg) * dpx - _
                    Math.Sin(x_deg) * dpy
            End If
            If data(2, i) <> 0 And data(5, i) <> 2 And data(5, i) < 50 Then
                dpx = 元x - dp_x
                dpy = data(2, i) - dp_y
                data(2, i) = Math.Sin(x_deg) * dpx + _
                    Math.Cos(x_deg) * dpy
            Else
                ' When y is not rotated and the previous record is code 50, column 2 of this
                ' record is increased by 太さ.
                If data(5, i - 1) = 50 Then
                    data(2, i) = data(2, i) + 太さ
                End If
            End If

            元x = data(3, i)
            ' Columns 3 and 4 use the same rotation, applied to every code below 50, code 2
            ' included.
            If data(3, i) <> 0 And data(5, i) < 50 Then
                dpx = data(3, i) - dp_x
                dpy = data(4, i) - dp_y
                data(3, i) = Math.Cos(x_deg) * dpx - _
                    Math.Sin(x_deg) * dpy
            End If
            If data(4, i) <> 0 And data(5, i) < 50 Then
                dpx = 元x - dp_x
                dpy = data(4, i) - dp_y
                data(4, i) = Math.Sin(x_deg) * dpx + _
                    Math.Cos(x_deg) * dpy

            End If

            i = i + 1
        Loop

        ' After rotation, each code-1 record gets its rotated columns 3 and 4 copied into columns
        ' 1 and 2, so the two pairs agree.
        i = 開始
        Do While data(5, i) <> 0
            If data(5, i) = 1 Then
                data(1, i) = data(3, i)
                data(2, i) = data(4, i)
            End If
            i = i + 1
        Loop

        ' While data is being added, the routine stops here, leaving ren, the centering and mx, my
        ' untouched.
        If データ追加 > 0 Then Exit Sub

        ren = 1
        センタリング()

        ' mx and my take record 1's position, or record 2's when record 1 has code 60, matching
        ' the rule used for kx and ky.
        If data(5, 1) = 60 Then
            mx = data(1, 2)
            my = data(2, 2)
        Else
            mx = data(1, 1)
            my = data(2, 1)
        End If

    End Sub

    ''' <summary>
    ''' Rotates only records 開始 through 開始 + Val(Label5.Text), inclusive, by the fixed step 0.1816,
    ''' whatever 拡張設定 holds. Example: 開始 5 with Label5 "3" rotates records 5 to 8. It never calls
    ''' センタリング.
    ''' </summary>
    Sub グラフィクス回転1_2()
        終了 = Val(Label5.Text) + 開始

        Dim dp_x As Single = PictureBox1.Width / 2
        Dim dp_y As Single
        dp_y = PictureBox1.Height / 2

        Dim dpx As Single
        Dim dpy As Single
        Dim 元x As Single

        dpx = dp_x

        If data(5, 開始) = 60 Then
            kx = data(1, 開始 + 1)
            ky = data(2, 開始 + 1)
        Else
            kx = data(1, 開始)
            ky = data(2, 開始)
        End If

        Dim x_deg
        x_deg = 0.1816
        If データ追加 = 1 Then
            x_deg = 0.1816
        End If

        i = 開始
        ' The range is inclusive, so the loop stops once i passes 終了; zero codes inside the range
        ' do not end it.
        Do Until i = 終了 + 1
            元x = data(1, i)
            If data(1, i) <> 0 And data(5, i) <> 2 And data(5, i) < 50 Then
                dpx = data(1, i) - dp_x
                dpy = data(2, i) - dp_y
                data(1, i) = Math.Cos(x_deg) * dpx - _
                    Math.Sin(x_deg) * dpy
            End If
            If data(2, i) <> 0 And data(5, i) <> 2 And data(5, i) < 50 Then
                dpx = 元x - dp_x
                dpy = data(2, i) - dp_y
                data(2, i) = Math.Sin(x_deg) * dpx + _
                    Math.Cos(x_deg) * dpy
            Else
                If data(5, i - 1) = 50 Then
                    data(2, i) = data(2, i) + 太さ
                End If
            End If

            元x = data(3, i)
            If data(3, i) <> 0 And data(5, i) < 50 Then
                dpx = data(3, i) - dp_x
                dpy = data(4, i) - dp_y
                data(3, i) = Math.Cos(x_deg) * dpx - _
                    Math.Sin(x_deg) * dpy
            End If
            If data(4, i) <> 0 And data(5, i) < 50 Then
                dpx = 元x - dp_x
                dpy = data(4, i) - dp_y
                data(4, i) = Math.Sin(x_deg) * dpx + _
                    Math.Cos(x_deg) * dpy

            End If
            i = i + 1
        Loop
        ' Copies columns 3 and 4 into 1 and 2 for code-1 records within the same range only.
        i = 開始
        Do Until i = 終了 + 1
            If data(5, i) = 1 Then
                data(1, i) = data(3, i)
                data(2, i) = data(4, i)
            End If
            i = i + 1
        Loop

        ' With data being added, ren and mx, my are left unchanged.
        If データ追加 > 0 Then Exit Sub
        ren = 1
        If data(5, 1) = 60 Then
            mx = data(1, 2)
            my = data(2, 2)
        Else
            mx = data(1, 1)
            my = data(2, 1)
        End If
    End Sub
    ''' <summary>
    ''' Rotates like グラフィクス回転1 but in the opposite direction. 6.28 - x_deg is close to 2π - x_deg,
    ''' so cos and sin give nearly the values for -x_deg.
    ''' </summary>
    Sub グラフィクス回転2()

        Dim dp_x As Single = PictureBox1.Width / 2
        Dim dp_y As Single
        dp_y = PictureBox1.Height / 2

        Dim dpx As Single
        Dim dpy As Single
        Dim 元x As Single

        If data(5, 開始) = 60 Then
            kx = data(1, 開始 + 1)
            ky = data(2, 開始 + 1)
        Else
            kx = data(1, 開始)
            ky = data(2, 開始)
        End If

        Dim x_deg
        If 拡張設定 = 1 Then
            x_deg = 0.018160000000000003
        Else
            x_deg = 0.1816
        End If
        If データ追加 = 1 Then
            x_deg = 0.1816 / 2
        End If

        i = 開始
        ' Uses the same column rules and the same saved original x as グラフィクス回転1.
        Do While data(5, i) <> 0
            元x = data(1, i)
            If data(1, i) <> 0 And data(5, i) <> 2 And data(5, i) < 50 Then
                dpx = data(1, i) - dp_x
                dpy = data(2, i) - dp_y
                data(1, i) = Math.Cos(6.28 - x_deg) * dpx - _
                        Math.Sin(6.28 - x_deg) * dpy
            End If
            If data(2, i) <> 0 And data(5, i) <> 2 And data(5, i) < 50 Then
                dpx = 元x - dp_x
                dpy = data(2, i) - dp_y
                data(2, i) = Math.Sin(6.28 - x_deg) * dpx + _
                    Math.Cos(6.28 - x_deg) * dpy
            Else
                ' The counterpart of the 太さ adjustment in グラフィクス回転1: here 太さ is subtracted from
                ' column 2 after a code-50 record.
                If data(5, i - 1) = 50 Then
                    data(2, i) = data(2, i) - 太さ
                End If
            End If

            元x = data(3, i)
            If data(3, i) <> 0 And data(5, i) < 50 Then
                dpx = data(3, i) - dp_x
                dpy = data(4, i) - dp_y
                data(3, i) = Math.Cos(6.28 - x_deg) * dpx - _
                    Math.Sin(6.28 - x_deg) * dpy
            End If
            If data(4, i) <> 0 And data(5, i) < 50 Then
                dpx = 元x - dp_x
                dpy = data(4, i) - dp_y
                data(4, i) = Math.Sin(6.28 - x_deg) * dpx + _
                    Math.Cos(6.28 - x_deg) * dpy

            End If
            i = i + 1
        Loop

        ' Brings columns 1 and 2 of code-1 records back in line with their rotated columns 3 and
        ' 4.
        i = 開始
        Do While data(5, i) <> 0
            If data(5, i) = 1 Then
                data(1, i) = data(3, i)
                data(2, i) = data(4, i)
            End If
            i = i + 1
        Loop

        ' Adding data skips ren, the centering and the mx, my update, as in グラフィクス回転1.
        If データ追加 > 0 Then Exit Sub
        ren = 1
        センタリング()

        If data(5, 1) = 60 Then
            mx = data(1, 2)
            my = data(2, 2)
        Else
            mx = data(1, 1)
            my = data(2, 1)
        End If
    End Sub

End Class

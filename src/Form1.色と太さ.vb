' Handles the palette and line-width controls of Form1 and the menu commands that redraw or clear
' its drawing. Drawing records live in the shared data array, one record per column starting at
' index 1. In each record, row 5 holds a type code whose 0 marks the end of the list, row 6 the
' width and rows 7 to 9 the red, green and blue values. Handlers change the current colour (赤, 緑,
' 青) or width (太さ), rewrite records in place, redraw through 描画 or paint描画 and finish with 線情報.
' The reset routines zero the records along with the counters and flags that the drawing commands
' read.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' A value of 8 or more makes the 時間描画 command act only as a width preset of 32.
    ''' </summary>
    Public MIDI拡張設定 As Integer
    ''' <summary>
    ''' 1 selects 描画 for the redraw after a bulk colour or width change; any other value uses
    ''' paint描画.
    ''' </summary>
    Public 従来描画 As Integer
    Public 呼出スタイル As Integer
    ''' <summary>
    ''' 1 makes 時間描画 repeat its refresh and draw pass 太さ times.
    ''' </summary>
    Public 球技 As Integer
    Public 射撃 As Integer
    ''' <summary>
    ''' 1 makes 描画データ初期化 clear only up to the first record whose row 1 is 0.
    ''' </summary>
    Public 背景 As Integer
    Public 自動保存 As Integer
    ''' <summary>
    ''' The colour slot shown on PictureBox5, filled by a left click and recalled by a right click.
    ''' </summary>
    Public M1赤, M1緑, M1青 As Integer


    ''' <summary>
    ''' A right click makes the stored M1 colour current again; any other button stores the current
    ''' colour in M1 and shows it on PictureBox5. Color.FromArgb throws ArgumentException if a
    ''' component lies outside 0 to 255.
    ''' </summary>
    Private Sub PictureBox5_MouseClick(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles PictureBox5.MouseClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            赤 = M1赤
            緑 = M1緑
            青 = M1青
        Else
            PictureBox5.BackColor = System.Drawing.Color.FromArgb(赤, 緑, 青)
            M1赤 = 赤
            M1緑 = 緑
            M1青 = 青
        End If
        色変更()
        線情報()
    End Sub

    ''' <summary>
    ''' Mirrors the PictureBox5 handler for the M2 colour slot.
    ''' </summary>
    Private Sub PictureBox6_MouseClick(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles PictureBox6.MouseClick
        If e.Button = Windows.Forms.MouseButtons.Right Then
            赤 = M2赤
            緑 = M2緑
            青 = M2青
        Else
            PictureBox6.BackColor = System.Drawing.Color.FromArgb(赤, 緑, 青)
            M2赤 = 赤
            M2緑 = 緑
            M2青 = 青
        End If
        色変更()
        線情報()
    End Sub

    ''' <summary>
    ''' Recolours every record before the zero terminator and leaves type codes of 90 and above
    ''' untouched. When 拡張設定 = 1, type 1 records take M1 and type 2 records take M2; all others take
    ''' the current colour. For example, types 1, 3 and 95 become M1, current and unchanged.
    ''' </summary>
    Private Sub 全体を現在の色に変更ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 全体を現在の色に変更ToolStripMenuItem.Click
        If suu <> 0 Then
            i = 1
            Do Until data(5, i) = 0
                If data(5, i) < 90 Then
                    If 拡張設定 = 1 Then
                        If data(5, i) = 1 Then
                            data(7, i) = M1赤
                            data(8, i) = M1緑
                            data(9, i) = M1青
                        ElseIf data(5, i) = 2 Then
                            data(7, i) = M2赤
                            data(8, i) = M2緑
                            data(9, i) = M2青
                        Else
                            data(7, i) = 赤
                            data(8, i) = 緑
                            data(9, i) = 青
                        End If
                    Else
                        data(7, i) = 赤
                        data(8, i) = 緑
                        data(9, i) = 青
                    End If
                End If
                i = i + 1
            Loop
        End If

        ' 拡張設定 = 1 is switched off afterwards, so running the command again paints every record
        ' below 90 with the current colour.
        If 拡張設定 = 1 Then
            拡張設定 = 0
            拡張設定ToolStripMenuItem.BackColor = System.Drawing.Color.White
            拡張２設定ToolStripMenuItem.BackColor = System.Drawing.Color.White
        End If

        If 従来描画 = 1 Then
            描画()
        Else
            paint描画()
        End If
        線情報()
    End Sub
    ''' <summary>
    ''' Reads record 1 directly and, unlike the last-colour command, does not test suu first.
    ''' </summary>
    Private Sub 最初の色のRBGを取得ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 最初の色のRBGを取得ToolStripMenuItem.Click
        赤 = data(7, 1)
        緑 = data(8, 1)
        青 = data(9, 1)
        線情報()
    End Sub

    ''' <summary>
    ''' Walks to the zero terminator and takes the record just before it. For example, if data(5, 4)
    ''' is the first zero, record 3's colour becomes current. When suu = 0 the current colour stays
    ''' as it is.
    ''' </summary>
    Private Sub 最後の色のRGBを取得ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 最後の色のRGBを取得ToolStripMenuItem.Click
        If suu <> 0 Then
            i = 1
            Do Until data(5, i) = 0
                i = i + 1
            Loop
            赤 = data(7, i - 1)
            緑 = data(8, i - 1)
            青 = data(9, i - 1)
        End If
        線情報()
    End Sub

    ''' <summary>
    ''' Every preset below sets 太さ and NumericUpDown1 together; NumericUpDown throws
    ''' ArgumentOutOfRangeException if the value lies outside its Minimum and Maximum. When 拡張設定 =
    ''' 1, マウスクリック also runs with the new width.
    ''' </summary>
    Private Sub ToolStripMenuItem2_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem2.Click
        太さ = 4
        NumericUpDown1.Value = 4
        線情報()
        If 拡張設定 = 1 Then
            マウスクリック()
        End If
    End Sub

    Private Sub ToolStripMenuItem3_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem3.Click
        太さ = 8
        NumericUpDown1.Value = 8
        線情報()
        If 拡張設定 = 1 Then
            マウスクリック()
        End If
    End Sub

    Private Sub ToolStripMenuItem4_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem4.Click
        太さ = 10
        NumericUpDown1.Value = 10
        線情報()
        If 拡張設定 = 1 Then
            マウスクリック()
        End If
    End Sub

    Private Sub ToolStripMenuItem5_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem5.Click
        太さ = 12
        NumericUpDown1.Value = 12
        線情報()
        If 拡張設定 = 1 Then
            マウスクリック()
        End If
    End Sub

    Private Sub ToolStripMenuItem6_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem6.Click
        太さ = 16
        NumericUpDown1.Value = 16
        線情報()
        If 拡張設定 = 1 Then
            マウスクリック()
        End If
    End Sub

    Private Sub ToolStripMenuItem8_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem8.Click
        太さ = 18
        NumericUpDown1.Value = 18
        線情報()
        If 拡張設定 = 1 Then
            マウスクリック()
        End If
    End Sub

    Private Sub ToolStripMenuItem9_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem9.Click
        太さ = 20
        NumericUpDown1.Value = 20
        線情報()
        If 拡張設定 = 1 Then
            マウスクリック()
        End If
    End Sub

    Private Sub ToolStripMenuItem10_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem10.Click
        太さ = 24
        NumericUpDown1.Value = 24
        線情報()
        If 拡張設定 = 1 Then
            マウスクリック()
        End If
    End Sub

    Private Sub ToolStripMenuItem11_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem11.Click
        太さ = 26
        NumericUpDown1.Value = 26
        線情報()
        If 拡張設定 = 1 Then
            マウスクリック()
        End If
    End Sub

    Private Sub ToolStripMenuItem12_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem12.Click
        太さ = 28
        NumericUpDown1.Value = 28
        線情報()
        If 拡張設定 = 1 Then
            マウスクリック()
        End If
    End Sub

    Private Sub ToolStripMenuItem13_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem13.Click
        太さ = 30
        NumericUpDown1.Value = 30
        線情報()
        If 拡張設定 = 1 Then
            マウスクリック()
        End If
    End Sub

    Private Sub ToolStripMenuItem14_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem14.Click
        太さ = 32
        NumericUpDown1.Value = 32
        線情報()
        If 拡張設定 = 1 Then
            マウスクリック()
        End If
    End Sub

    Private Sub ToolStripMenuItem15_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem15.Click
        太さ = 35
        NumericUpDown1.Value = 35
        線情報()
        If 拡張設定 = 1 Then
            マウスクリック()
        End If
    End Sub

    Private Sub ToolStripMenuItem16_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem16.Click
        太さ = 38
        NumericUpDown1.Value = 38
        線情報()
        If 拡張設定 = 1 Then
            マウスクリック()
        End If
    End Sub

    Private Sub ToolStripMenuItem17_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem17.Click
        太さ = 48
        NumericUpDown1.Value = 48
        線情報()
        If 拡張設定 = 1 Then
            マウスクリック()
        End If
    End Sub

    Private Sub ToolStripMenuItem18_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem18.Click
        太さ = 64
        NumericUpDown1.Value = 64
        線情報()
        If 拡張設定 = 1 Then
            マウスクリック()
        End If
    End Sub

    Private Sub ToolStripMenuItem19_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem19.Click
        太さ = 80
        NumericUpDown1.Value = 80
        線情報()
        If 拡張設定 = 1 Then
            マウスクリック()
        End If
    End Sub

    Private Sub ToolStripMenuItem20_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem20.Click
        太さ = 96
        NumericUpDown1.Value = 96
        線情報()
        If 拡張設定 = 1 Then
            マウスクリック()
        End If
    End Sub

    ''' <summary>
    ''' 192 is the largest preset, so NumericUpDown1.Maximum must be at least 192 for this item to
    ''' work.
    ''' </summary>
    Private Sub ToolStripMenuItem21_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem21.Click
        太さ = 192
        NumericUpDown1.Value = 192
        線情報()
        If 拡張設定 = 1 Then
            マウスクリック()
        End If
    End Sub


    ''' <summary>
    ''' Writes the NumericUpDown1 width into every record up to the terminator and makes it current,
    ''' then redraws. When suu = 0, 太さ is left unchanged and only the redraw happens.
    ''' </summary>
    Private Sub ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem1.Click
        If suu <> 0 Then
            i = 1
            Do Until data(5, i) = 0
                data(6, i) = NumericUpDown1.Value
                太さ = NumericUpDown1.Value
                i = i + 1
            Loop
        End If

        If 従来描画 = 1 Then
            描画()
        Else
            paint描画()
        End If
        線情報()
    End Sub

    Private Sub 最初の太さを取得ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles 最初の太さを取得ToolStripMenuItem1.Click
        ' 太さ is read back from the control after record 1's width is loaded into it, and
        ' PictureBox7 is then repainted.
        NumericUpDown1.Value = data(6, 1)
        太さ = NumericUpDown1.Value
        PictureBox7.Refresh()
        線情報()
    End Sub

    ''' <summary>
    ''' Uses the same terminator walk as the last-colour command, taking the width from record i -
    ''' 1.
    ''' </summary>
    Private Sub 最後の太さを取得ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles 最後の太さを取得ToolStripMenuItem1.Click
        If suu <> 0 Then
            i = 1
            Do Until data(5, i) = 0
                i = i + 1
            Loop
            NumericUpDown1.Value = data(6, i - 1)
            太さ = NumericUpDown1.Value
        End If
        PictureBox7.Refresh()
        線情報()
    End Sub


    Private Sub 通常描画ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 通常描画ToolStripMenuItem.Click
        If ライセンス = 0 Then
        End If
        ' The form is repainted first, and 描画タイプ is set before 描画 so that the redraw uses mode 2.
        Me.Refresh()
        描画タイプ = 2
        描画()
        線情報()
    End Sub

    Private Sub 時間描画ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 時間描画ToolStripMenuItem.Click
        ' Returns before any drawing, leaving 描画タイプ unchanged.
        If MIDI拡張設定 >= 8 Then
            太さ = 32
            NumericUpDown1.Value = 32
            線情報()
            Exit Sub
        End If
        If ライセンス = 0 Then
        End If
        ' Negative Label5 text is reset to "0" before drawing.
        If Label5.Text < 0 Then
            Label5.Text = 0
        End If
        ' For example, 太さ = 8 with 球技 = 1 gives eight refresh and mode 4 passes; otherwise there
        ' is one pass.
        If 球技 = 1 Then
            For k = 1 To 太さ
                Me.Refresh()
                描画タイプ = 4
                描画()
            Next
        Else
            Me.Refresh()
            描画タイプ = 4
            描画()
        End If
        線情報()
    End Sub

    Private Sub 手書き風描画ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 手書き風描画ToolStripMenuItem.Click
        ' MsgBox blocks until the warning is dismissed, so the mode 3 drawing starts only after
        ' that.
        MsgBox("描画中は操作しないで下さい。フリーズ状態になったらそのままでお待ち下さい。その後終了してく下さい。", vbExclamation, "重要")
        Me.Refresh()
        描画タイプ = 3
        描画()
        線情報()
    End Sub

    ''' <summary>
    ''' Clears both 楽器コード values and sets Label5 to "0" before 曲呼出 runs.
    ''' </summary>
    Private Sub 描画データ初期化ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 描画データ初期化ToolStripMenuItem.Click
        楽器コード1 = ""
        楽器コード2 = ""
        Label5.Text = "0"
        曲呼出()
    End Sub

    ''' <summary>
    ''' Clears drawing records in one of three ways and, outside the two special work folders, also
    ''' resets counters, flags and menu items.
    ''' </summary>
    Public Sub 描画データ初期化()
        Dim ibb, ibc As Integer
        ' CancelAsync stops any pending PictureBox1.LoadAsync image load before the records are
        ' cleared.
        PictureBox1.CancelAsync()
        ' In \MIDI関係 or \スライドショー only records 1 to data_suu and their text and font are cleared;
        ' suu, ren and every flag keep their values.
        If 作業フォルダ = "\MIDI関係" Or 作業フォルダ = "\スライドショー" Then
            For ibb = 1 To data_suu
                For ibc = 0 To 10
                    data(ibc, ibb) = 0
                Next
                文字(ibb) = ""
                フォント(ibb) = ""
            Next
        Else
            ' 背景 is tested here before it is reset to 0 below. When it is 1, clearing stops at the
            ' first record whose row 1 is 0, after at most 10000 records.
            If 背景 = 1 Then
                For ibb = 1 To 10000
                    If data(1, ibb) = 0 Then
                        Exit For
                    End If
                    For ibc = 0 To 10
                        data(ibc, ibb) = 0
                    Next
                    文字(ibb) = ""
                    フォント(ibb) = ""
                Next
            Else
                ' Otherwise clearing starts from index 0, so column 0 is zeroed too.
                For ibb = 0 To data_suu
                    For ibc = 0 To 10
                        data(ibc, ibb) = 0
                    Next
                    文字(ibb) = ""
                    フォント(ibb) = ""
                Next
            End If

            ' ren restarts at 1 and suu at 0, the empty state that the suu checks in this file
            ' test for.
            ren = 1
            suu = 0
            サイクル = 0
            自動保存 = 0
            呼出開始 = 0
            呼出終了 = 0
            射撃 = 0
            背景 = 0
            碁盤 = 0
            球技 = 0

            ' 拡張設定 = 5 is kept only while チェックリスト = 1; every other case turns it off and whitens
            ' both menu items.
            If チェックリスト = 1 And 拡張設定 = 5 Then

            Else
                拡張設定 = 0
                拡張設定ToolStripMenuItem.BackColor = System.Drawing.Color.White
                拡張２設定ToolStripMenuItem.BackColor = System.Drawing.Color.White
            End If

            MIDI拡張設定 = 0
            従来描画 = 0

            If 作業フォルダ <> "\スライドショー" Then
                If 呼出スタイル = 0 Then
                End If
            End If

            ' Restores the label and menu texts along with the rotation angle.
            Label1.Text = "Ｋ数="
            回転角 = 0

            拡張設定ToolStripMenuItem.Text = "拡張設定１"
            拡張２設定ToolStripMenuItem.Text = "拡張設定２"
        End If

    End Sub
    ''' <summary>
    ''' Clears records 0 to data_suu in every case and resets a smaller set of state; 拡張設定, 碁盤, 球技,
    ''' MIDI拡張設定, Label1 and the menu items keep their values.
    ''' </summary>
    Public Sub 描画データ初期化2()
        Dim iii, ibc As Integer
        PictureBox1.CancelAsync()
        For iii = 0 To data_suu
            For ibc = 0 To 10
                data(ibc, iii) = 0
            Next
            文字(iii) = ""
            フォント(iii) = ""
        Next


        ren = 1
        suu = 0
        サイクル = 0
        自動保存 = 0
        呼出開始 = 0
        呼出終了 = 0
        射撃 = 0
        背景 = 0

        回転角 = 0
    End Sub

    ''' <summary>
    ''' Removes the image from PictureBox1 and repaints through paint描画, while the records and suu
    ''' stay unchanged.
    ''' </summary>
    Private Sub スクリーン初期化ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles スクリーン初期化ToolStripMenuItem.Click
        If ライセンス = 0 Then
        End If
        PictureBox1.Image = Nothing
        射撃 = 0
        paint描画()
        ' ren is set back to 1 after the repaint, and the cursor returns to a cross.
        ren = 1
        PictureBox1.Cursor = Cursors.Cross
    End Sub

End Class

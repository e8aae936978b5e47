Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' キャンバスのクリック。位置は MouseMove が入れた mou_x, mou_y。
    ''' </summary>
    Private Sub PictureBox1_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseClick
        ' 前suu keeps the row count from before マウスクリック runs, so a rise in suu shows the click
        ' added a point, and only such clicks count toward 自動保存.
        Dim 前suu As Integer

        If 射撃 = 1 Then
            If e.Button = MouseButtons.Right Then    '終了
                射撃 = 0
                System.Windows.Forms.Cursor.Show()
                マウス表示 = 1
            Else    '発砲: 照準 (マウス) の位置に弾痕を的の後ろの行に足す
                ' The search starts at row 10000, so shots never overwrite the drawing rows below
                ' it.
                For i = 10000 To data_suu
                    If data(5, i) = 0 Then Exit For
                Next
                ' Start and end are both the cursor, so each hole is a zero-length line with width
                ' 太さ and the current colour.
                data(1, i) = mou_x : data(2, i) = mou_y : data(3, i) = mou_x : data(4, i) = mou_y
                data(5, i) = 1 : data(6, i) = 太さ
                data(7, i) = 赤 : data(8, i) = 緑 : data(9, i) = 青
                背景描画()
            End If
        ElseIf キャリブレーション = 1 Then    'Ｘ１，Ｙ１ の基準座標: この点から新しい線
            キャリブレーション = 0
            ren = 1
            Call マウスクリック()
        ElseIf 作業フォルダ = "\スライドショー" Then
            If e.Button = MouseButtons.Right Then 前のコマ() Else 次のコマ()
        Else
            If 碁盤 = 1 Or 作業フォルダ = "\カレンダー" Then 使用数()
            ' On a board, a left click after the first row adds a stone row from suu + 1 and
            ' records the move. A right click falls through to マウスクリック.
            If e.Button = MouseButtons.Left And suu > 1 And 碁盤 = 1 Then
                開始 = suu + 1
                Call 行追加()    '石
                Call 碁盤記録()    '手
            ElseIf e.Button = MouseButtons.Left And suu > 1 And 作業フォルダ = "\カレンダー" Then
                Call カレンダー行追加()
            Else
                前suu = suu
                Call マウスクリック(e.Button)
                ' 連続作成保存: サイクル 点ごとに (保存回数 + 1).txt に書いて次の絵へ
                If 自動保存 = 1 And suu > 前suu Then
                    ポイント数 = ポイント数 + 1
                    Label5.Text = CStr(ポイント数)
                    ' With サイクル 3 and 保存回数 0, the third added point saves under 1, clears the
                    ' drawing and restarts the count at 0.
                    If ポイント数 = サイクル Then
                        保存回数 = 保存回数 + 1
                        Call 連続保存(保存回数)
                        全クリア()
                        suu = 0
                        ren = 1
                        ポイント数 = 0
                        Me.Refresh()
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' キー。KeyPreview なのでどのコントロールにいても先にここへ来る。
    ''' </summary>
    Private Sub Form1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        ' PgUp/PgDn は TextBox1 に文字を打つ間もフォントスタイルを変える (文字列 の案内)
        If e.KeyCode = Keys.PageUp Or e.KeyCode = Keys.PageDown Then
            ' Val reads empty or non-numeric text as 0, so PageUp on an empty label gives 1. The
            ' move commands read this same label as their repeat count.
            If e.KeyCode = Keys.PageUp Then Label5.Text = CStr(Val(Label5.Text) + 1) Else Label5.Text = CStr(Val(Label5.Text) - 1)
            フォントスタイル()
            e.Handled = True
            Exit Sub
        End If
        ' While TextBox1 is shown, every key except PageUp and PageDown goes to it untouched.
        If TextBox1.Visible = True Then Exit Sub

        ' Handled is set here and cleared only in the last Else, so any key matched by a branch is
        ' consumed.
        e.Handled = True
        If e.KeyCode = Keys.F1 Then
            NumericUpDown1.DownButton()
        ElseIf e.KeyCode = Keys.F2 Then
            NumericUpDown1.UpButton()
        ElseIf MIDI拡張設定 >= 8 Then    '鍵盤
            ' At 8 or more, every key except F1 and F2 goes to midi2, so the slide show and 3D
            ' keys are never reached.
            midi2(e.KeyCode)
        ElseIf e.KeyCode = Keys.Space And e.Control And コマ送り = 1 Then
            次のコマ()
        ElseIf 作業フォルダ = "\スライドショー" And (e.KeyCode = Keys.Space Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Right) Then
            次のコマ()
        ElseIf 作業フォルダ = "\スライドショー" And e.KeyCode = Keys.Up Then
            前のコマ()
        ElseIf 作業フォルダ = "\スライドショー" And (e.KeyCode = Keys.Left Or e.KeyCode = Keys.Home) Then
            開始 = 1
            次のコマ()
        ElseIf 作業フォルダ = "\スライドショー" And e.KeyCode = Keys.End Then
            拡張２設定ToolStripMenuItem.PerformClick()
        ElseIf 拡張設定 = 1 And e.KeyCode = Keys.Left Then    '３Ｄ図形
            反時計方向ToolStripMenuItem1.PerformClick()
        ElseIf 拡張設定 = 1 And e.KeyCode = Keys.Right Then
            時計方向ToolStripMenuItem1.PerformClick()
        ElseIf 拡張設定 = 1 And e.KeyCode = Keys.Up Then
            Ｘ軸反時計ToolStripMenuItem.PerformClick()
        ElseIf 拡張設定 = 1 And e.KeyCode = Keys.Down Then
            Ｘ軸時計ToolStripMenuItem.PerformClick()
        ElseIf データ追加 = 1 And ((e.KeyCode >= Keys.D0 And e.KeyCode <= Keys.D9) Or (e.KeyCode >= Keys.NumPad0 And e.KeyCode <= Keys.NumPad9)) Then
            ' K 行をマウスの位置に。向きはテンキーの方向 (8 上、6 右、2 下、4 左、5 直前の K 行)
            描画タイプ = 2
            ' D5 is 53 and NumPad5 is 101, and both give 5 mod 48, so either key calls 行追加5.
            CallByName(Me, "行追加" & (e.KeyCode Mod 48), CallType.Method)    'D0 は 48、NumPad0 は 96
            使用数()
        Else
            e.Handled = False
        End If
    End Sub

    ''' <summary>
    ''' コマ送り (スライドショー): 開始 のコマを描く。描画 は 開始 を次のコマの最初の行 (最後のコマの後は 1) にする。
    ''' </summary>
    Public Sub 次のコマ()
        コマ送り = 1
        Refresh()
        描画タイプ = 2
        描画()
    End Sub

    ''' <summary>
    ''' 今描いてあるコマ (開始 の前のコマ) の一つ前のコマを描く。最初のコマならそのまま。
    ''' </summary>
    Public Sub 前のコマ()
        Dim r As Integer = 2
        Dim 今 As Integer = 1
        Dim 前 As Integer = 1
        ' A frame starts at row r when row r - 1 has 70 in column 5. With 70 in rows 4 and 9 and
        ' 開始 = 10, the scan stops at r = 10 with 今 = 5 and 前 = 1, so rows 1–4 are drawn next. When
        ' 開始 is 1, the scan runs to the first empty row.
        Do While data(5, r) <> 0 And (r < 開始 Or 開始 = 1)
            If data(5, r - 1) = 70 Then 前 = 今 : 今 = r
            r = r + 1
        Loop
        開始 = 前
        Call 次のコマ()
    End Sub

End Class

' Appends shifted copies of the two newest rows of the shared data table, one direction per
' routine, and redraws after each copy. A mouse-move handler also tracks the cursor over
' PictureBox1. Each shift routine first reconciles the two newest rows: they get the same column 6
' value, and the older one gets a start point if it has none. It then repeats Label5's count of
' passes, copying row suu-2 into suu and row suu-1 into suu+1 with 0.6 × 太さ added to or taken from
' the coordinate columns, then advancing suu by two and calling G描画. A final decrement leaves suu
' on the last row written. The straight moves (G左, G右, G上, G下) also guard suu > 1 and apply the
' チェックリスト/拡張設定 reset, which the diagonal moves do not.
Option Explicit On
Option Strict Off
Imports System.Math
Imports Microsoft.Win32
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Runtime.InteropServices.Marshal
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    '描画

    Public P移動 As Integer
    ''' <summary>
    ''' Number of shift passes. It is re-read from Label5 on every shift call and kept here between
    ''' calls.
    ''' </summary>
    Public 回数 As Integer
    ''' <summary>
    ''' Single-precision fields, as the ! type suffix declares.
    ''' </summary>
    Public 点位置X!, 点位置Y!
    ''' <summary>
    ''' Single that the mouse-move handler sets to column 1 of row 1 while 射撃 or P移動 is on.
    ''' </summary>
    Public mx!

    ''' <summary>
    ''' Shifts the newest row pair left by taking 0.6 × 太さ from columns 1 and 3, once per pass.
    ''' </summary>
    Public Sub G左()
        ' After the increment, suu-1 is the newest row and suu-2 the one before it. That is the
        ' pair this call reconciles and copies.
        suu = suu + 1
        If suu > 1 Then
            ' Both rows end up with the larger column 6 value. For example, 3 and 7 both become 7,
            ' so the copies of the pair carry one value.
            If data(6, suu - 1) <> data(6, suu - 2) Then  '前と色が異なる？
                If data(6, suu - 1) > data(6, suu - 2) Then
                    data(6, suu - 2) = data(6, suu - 1)
                Else
                    data(6, suu - 1) = data(6, suu - 2)
                End If
            End If
            ' A row whose columns 1 and 2 are both zero takes columns 3 and 4 as its start point,
            ' so its copy does not begin at the origin.
            If data(1, suu - 2) = 0 And data(2, suu - 2) = 0 Then
                data(1, suu - 2) = data(3, suu - 2)
                data(2, suu - 2) = data(4, suu - 2)
            End If
        End If
        ' With this reset, suu is 1, so every pass is skipped and the final decrement leaves suu
        ' at 0. Nothing is drawn.
        If チェックリスト = 1 And 拡張設定 = 5 Then
            suu = 1
        End If
        ' A zero 太さ would give a zero offset and lay each copy exactly on its source. The minimum
        ' of 1 gives a 0.6 step.
        If 太さ = 0 Then 太さ = 1
        回数 = Abs(Val(Label5.Text))
        ' Val reads only a leading number, so text such as "abc" gives 0, which becomes one pass
        ' here. Abs turns "-3" into 3 passes.
        If 回数 = 0 Then 回数 = 1
        For n = 1 To 回数
            ' Fewer than two rows means there is no full pair to copy from. The pass is skipped,
            ' but the decrement after the loop still runs.
            If suu > 2 Then
                ' With 太さ = 5, the offset is 3. A source point at x = 100 is copied to x = 97.
                data(1, suu) = data(1, suu - 2) - 太さ * 0.6
                data(2, suu) = data(2, suu - 2)
                data(3, suu) = data(3, suu - 2) - 太さ * 0.6
                data(4, suu) = data(4, suu - 2)
                ' Column 5 is set to 1 for the first row of each written pair and to 2 for the
                ' second.
                data(5, suu) = 1
                data(6, suu) = data(6, suu - 2)
                data(7, suu) = data(7, suu - 2)
                data(8, suu) = data(8, suu - 2)
                data(9, suu) = data(9, suu - 2)
                ' Only columns 3 to 9 of the second row are written. Its columns 1 and 2 keep
                ' whatever the table already held.
                data(3, suu + 1) = data(3, suu - 1) - 太さ * 0.6
                data(4, suu + 1) = data(4, suu - 1)
                data(5, suu + 1) = 2
                data(6, suu + 1) = data(6, suu - 1)
                data(7, suu + 1) = data(7, suu - 1)
                data(8, suu + 1) = data(8, suu - 1)
                data(9, suu + 1) = data(9, suu - 1)
                ' Stepping two rows makes the next pass copy the pair just written, so offsets add
                ' up. With 回数 = 3 and 太さ = 5, the copies sit 3, 6 and 9 left of the source.
                suu = suu + 2
                ' The table is redrawn after every pass, not once at the end.
                G描画()
            End If
        Next
        '点列ごと描画 終了
        suu = suu - 1 '最後Z用

    End Sub

    ''' <summary>
    ''' One click runs a full rightward shift of 回数 passes.
    ''' </summary>
    Private Sub 右ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 右ToolStripMenuItem1.Click
        G右()
    End Sub
    ''' <summary>
    ''' Same steps as G左, but 0.6 × 太さ is added to columns 1 and 3.
    ''' </summary>
    Public Sub G右()
        suu = suu + 1
        If suu > 1 Then
            If data(6, suu - 1) <> data(6, suu - 2) Then  '前と色が異なる？
                If data(6, suu - 1) > data(6, suu - 2) Then
                    data(6, suu - 2) = data(6, suu - 1)
                Else
                    data(6, suu - 1) = data(6, suu - 2)
                End If
            End If
            If data(1, suu - 2) = 0 And data(2, suu - 2) = 0 Then
                data(1, suu - 2) = data(3, suu - 2)
                data(2, suu - 2) = data(4, suu - 2)
            End If
        End If
        If チェックリスト = 1 And 拡張設定 = 5 Then
            suu = 1
        End If
        If 太さ = 0 Then 太さ = 1
        回数 = Abs(Val(Label5.Text))
        If 回数 = 0 Then 回数 = 1
        For n = 1 To 回数
            If suu > 2 Then
                ' With 太さ = 10, each pass moves the pair 6 to the right. Two passes put the second
                ' copy 12 right of the source.
                data(1, suu) = data(1, suu - 2) + 太さ * 0.6
                data(2, suu) = data(2, suu - 2)
                data(3, suu) = data(3, suu - 2) + 太さ * 0.6
                data(4, suu) = data(4, suu - 2)
                data(5, suu) = 1
                data(6, suu) = data(6, suu - 2)
                data(7, suu) = data(7, suu - 2)
                data(8, suu) = data(8, suu - 2)
                data(9, suu) = data(9, suu - 2)
                data(3, suu + 1) = data(3, suu - 1) + 太さ * 0.6
                data(4, suu + 1) = data(4, suu - 1)
                data(5, suu + 1) = 2
                data(6, suu + 1) = data(6, suu - 1)
                data(7, suu + 1) = data(7, suu - 1)
                data(8, suu + 1) = data(8, suu - 1)
                data(9, suu + 1) = data(9, suu - 1)
                suu = suu + 2
                G描画()
            End If
        Next
        '点列ごと描画 終了
        suu = suu - 1 '最後Z用
    End Sub

    ''' <summary>
    ''' One click runs a full upward shift of 回数 passes.
    ''' </summary>
    Private Sub 上ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 上ToolStripMenuItem1.Click
        G上()
    End Sub
    ''' <summary>
    ''' Same steps as G左, but the offset is taken from columns 2 and 4 while columns 1 and 3 are
    ''' copied unchanged.
    ''' </summary>
    Public Sub G上()
        suu = suu + 1
        If suu > 1 Then
            If data(6, suu - 1) <> data(6, suu - 2) Then  '前と色が異なる？
                If data(6, suu - 1) > data(6, suu - 2) Then
                    data(6, suu - 2) = data(6, suu - 1)
                Else
                    data(6, suu - 1) = data(6, suu - 2)
                End If
            End If
            If data(1, suu - 2) = 0 And data(2, suu - 2) = 0 Then
                data(1, suu - 2) = data(3, suu - 2)
                data(2, suu - 2) = data(4, suu - 2)
            End If
        End If
        If チェックリスト = 1 And 拡張設定 = 5 Then
            suu = 1
        End If
        If 太さ = 0 Then 太さ = 1
        回数 = Abs(Val(Label5.Text))
        If 回数 = 0 Then 回数 = 1
        For n = 1 To 回数
            If suu > 2 Then
                data(1, suu) = data(1, suu - 2)
                ' With 太さ = 5, a start at y = 50 is copied to y = 47.
                data(2, suu) = data(2, suu - 2) - 太さ * 0.6
                data(3, suu) = data(3, suu - 2)
                data(4, suu) = data(4, suu - 2) - 太さ * 0.6
                data(5, suu) = 1
                data(6, suu) = data(6, suu - 2)
                data(7, suu) = data(7, suu - 2)
                data(8, suu) = data(8, suu - 2)
                data(9, suu) = data(9, suu - 2)
                data(3, suu + 1) = data(3, suu - 1)
                data(4, suu + 1) = data(4, suu - 1) - 太さ * 0.6
                data(5, suu + 1) = 2
                data(6, suu + 1) = data(6, suu - 1)
                data(7, suu + 1) = data(7, suu - 1)
                data(8, suu + 1) = data(8, suu - 1)
                data(9, suu + 1) = data(9, suu - 1)
                suu = suu + 2
                G描画()
            End If
        Next
        '点列ごと描画 終了
        suu = suu - 1 '最後Z用
    End Sub

    ''' <summary>
    ''' One click runs a full downward shift of 回数 passes.
    ''' </summary>
    Private Sub 下ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 下ToolStripMenuItem1.Click
        G下()
    End Sub
    ''' <summary>
    ''' Same steps as G上, but 0.6 × 太さ is added to columns 2 and 4.
    ''' </summary>
    Public Sub G下()
        suu = suu + 1
        If suu > 1 Then
            If data(6, suu - 1) <> data(6, suu - 2) Then  '前と色が異なる？
                If data(6, suu - 1) > data(6, suu - 2) Then
                    data(6, suu - 2) = data(6, suu - 1)
                Else
                    data(6, suu - 1) = data(6, suu - 2)
                End If
            End If
            If data(1, suu - 2) = 0 And data(2, suu - 2) = 0 Then
                data(1, suu - 2) = data(3, suu - 2)
                data(2, suu - 2) = data(4, suu - 2)
            End If
        End If
        If チェックリスト = 1 And 拡張設定 = 5 Then
            suu = 1
        End If
        If 太さ = 0 Then 太さ = 1
        回数 = Abs(Val(Label5.Text))
        If 回数 = 0 Then 回数 = 1
        For n = 1 To 回数
            If suu > 2 Then
                data(1, suu) = data(1, suu - 2)
                ' With 太さ = 5, a start at y = 50 is copied to y = 53.
                data(2, suu) = data(2, suu - 2) + 太さ * 0.6
                data(3, suu) = data(3, suu - 2)
                data(4, suu) = data(4, suu - 2) + 太さ * 0.6
                data(5, suu) = 1
                data(6, suu) = data(6, suu - 2)
                data(7, suu) = data(7, suu - 2)
                data(8, suu) = data(8, suu - 2)
                data(9, suu) = data(9, suu - 2)
                data(3, suu + 1) = data(3, suu - 1)
                data(4, suu + 1) = data(4, suu - 1) + 太さ * 0.6
                data(5, suu + 1) = 2
                data(6, suu + 1) = data(6, suu - 1)
                data(7, suu + 1) = data(7, suu - 1)
                data(8, suu + 1) = data(8, suu - 1)
                data(9, suu + 1) = data(9, suu - 1)
                suu = suu + 2
                G描画()
            End If
        Next
        '点列ごと描画 終了
        suu = suu - 1 '最後Z用
    End Sub

    ''' <summary>
    ''' One click runs a full up-left shift of 回数 passes.
    ''' </summary>
    Private Sub 左上ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 左上ToolStripMenuItem.Click
        G左上()
    End Sub

    ''' <summary>
    ''' Unlike the straight moves, this has no suu &gt; 1 guard and no チェックリスト reset. Rows
    ''' suu - 1 and suu - 2 are read at once, so suu must be at least 1 on entry. The
    ''' copies are appended after the current row: entering at 10 with 回数 = 2 writes rows 11 to 14
    ''' and leaves suu at 14.
    ''' </summary>
    Public Sub G左上()
        suu = suu + 1

        ' The same column 6 reconciliation runs with no row-count guard, so both indexes must
        ' already be valid rows.
        If data(6, suu - 1) <> data(6, suu - 2) Then  '前と色が異なる？
            If data(6, suu - 1) > data(6, suu - 2) Then
                data(6, suu - 2) = data(6, suu - 1)
            Else
                data(6, suu - 1) = data(6, suu - 2)
            End If
        End If
        If data(1, suu - 2) = 0 And data(2, suu - 2) = 0 Then
            data(1, suu - 2) = data(3, suu - 2)
            data(2, suu - 2) = data(4, suu - 2)
        End If
        If 太さ = 0 Then 太さ = 1
        回数 = Abs(Val(Label5.Text))
        If 回数 = 0 Then 回数 = 1
        For n = 1 To 回数
            ' Entering with suu = 1 makes suu 2 here, so every pass is skipped and the final
            ' decrement returns suu to 1.
            If suu > 2 Then
                ' Both axes move by 0.6 × 太さ, so each diagonal step is about 0.85 × 太さ long. With
                ' 太さ = 5, that is about 4.24.
                data(1, suu) = data(1, suu - 2) - 太さ * 0.6
                data(2, suu) = data(2, suu - 2) - 太さ * 0.6
                data(3, suu) = data(3, suu - 2) - 太さ * 0.6
                data(4, suu) = data(4, suu - 2) - 太さ * 0.6
                data(5, suu) = 1
                data(6, suu) = data(6, suu - 2)
                data(7, suu) = data(7, suu - 2)
                data(8, suu) = data(8, suu - 2)
                data(9, suu) = data(9, suu - 2)
                data(3, suu + 1) = data(3, suu - 1) - 太さ * 0.6
                data(4, suu + 1) = data(4, suu - 1) - 太さ * 0.6
                data(5, suu + 1) = 2
                data(6, suu + 1) = data(6, suu - 1)
                data(7, suu + 1) = data(7, suu - 1)
                data(8, suu + 1) = data(8, suu - 1)
                data(9, suu + 1) = data(9, suu - 1)
                suu = suu + 2
                G描画()
            End If
        Next
        '点列ごと描画 終了
        suu = suu - 1 '最後Z用

    End Sub

    ''' <summary>
    ''' One click runs a full up-right shift of 回数 passes.
    ''' </summary>
    Private Sub 右上ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 右上ToolStripMenuItem.Click
        G右上()
    End Sub
    ''' <summary>
    ''' Adds 0.6 × 太さ to columns 1 and 3 and takes it from columns 2 and 4, with the same unguarded
    ''' reconciliation as G左上.
    ''' </summary>
    Public Sub G右上()
        suu = suu + 1

        If data(6, suu - 1) <> data(6, suu - 2) Then  '前と色が異なる？
            If data(6, suu - 1) > data(6, suu - 2) Then
                data(6, suu - 2) = data(6, suu - 1)
            Else
                data(6, suu - 1) = data(6, suu - 2)
            End If
        End If
        If data(1, suu - 2) = 0 And data(2, suu - 2) = 0 Then
            data(1, suu - 2) = data(3, suu - 2)
            data(2, suu - 2) = data(4, suu - 2)
        End If
        If 太さ = 0 Then 太さ = 1
        回数 = Abs(Val(Label5.Text))
        If 回数 = 0 Then 回数 = 1
        For n = 1 To 回数
            If suu > 2 Then
                data(1, suu) = data(1, suu - 2) + 太さ * 0.6
                data(2, suu) = data(2, suu - 2) - 太さ * 0.6
                data(3, suu) = data(3, suu - 2) + 太さ * 0.6
                data(4, suu) = data(4, suu - 2) - 太さ * 0.6
                data(5, suu) = 1
                data(6, suu) = data(6, suu - 2)
                data(7, suu) = data(7, suu - 2)
                data(8, suu) = data(8, suu - 2)
                data(9, suu) = data(9, suu - 2)
                data(3, suu + 1) = data(3, suu - 1) + 太さ * 0.6
                data(4, suu + 1) = data(4, suu - 1) - 太さ * 0.6
                data(5, suu + 1) = 2
                data(6, suu + 1) = data(6, suu - 1)
                data(7, suu + 1) = data(7, suu - 1)
                data(8, suu + 1) = data(8, suu - 1)
                data(9, suu + 1) = data(9, suu - 1)
                suu = suu + 2
                G描画()
            End If
        Next
        '点列ごと描画 終了
        suu = suu - 1 '最後Z用
    End Sub

    ''' <summary>
    ''' One click runs a full down-right shift of 回数 passes.
    ''' </summary>
    Private Sub 右下ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 右下ToolStripMenuItem.Click
        G右下()
    End Sub
    ''' <summary>
    ''' Adds 0.6 × 太さ to all four coordinate columns, with the same unguarded reconciliation as G左上.
    ''' </summary>
    Public Sub G右下()
        suu = suu + 1

        If data(6, suu - 1) <> data(6, suu - 2) Then  '前と色が異なる？
            If data(6, suu - 1) > data(6, suu - 2) Then
                data(6, suu - 2) = data(6, suu - 1)
            Else
                data(6, suu - 1) = data(6, suu - 2)
            End If
        End If
        If data(1, suu - 2) = 0 And data(2, suu - 2) = 0 Then
            data(1, suu - 2) = data(3, suu - 2)
            data(2, suu - 2) = data(4, suu - 2)
        End If
        If 太さ = 0 Then 太さ = 1
        回数 = Abs(Val(Label5.Text))
        If 回数 = 0 Then 回数 = 1
        For n = 1 To 回数
            If suu > 2 Then
                ' With 太さ = 5, a point at (100, 50) is copied to (103, 53).
                data(1, suu) = data(1, suu - 2) + 太さ * 0.6
                data(2, suu) = data(2, suu - 2) + 太さ * 0.6
                data(3, suu) = data(3, suu - 2) + 太さ * 0.6
                data(4, suu) = data(4, suu - 2) + 太さ * 0.6
                data(5, suu) = 1
                data(6, suu) = data(6, suu - 2)
                data(7, suu) = data(7, suu - 2)
                data(8, suu) = data(8, suu - 2)
                data(9, suu) = data(9, suu - 2)
                data(3, suu + 1) = data(3, suu - 1) + 太さ * 0.6
                data(4, suu + 1) = data(4, suu - 1) + 太さ * 0.6
                data(5, suu + 1) = 2
                data(6, suu + 1) = data(6, suu - 1)
                data(7, suu + 1) = data(7, suu - 1)
                data(8, suu + 1) = data(8, suu - 1)
                data(9, suu + 1) = data(9, suu - 1)
                suu = suu + 2
                G描画()
            End If
        Next
        '点列ごと描画 終了
        suu = suu - 1 '最後Z用
    End Sub

    ''' <summary>
    ''' One click runs a full down-left shift of 回数 passes.
    ''' </summary>
    Private Sub 左下ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 左下ToolStripMenuItem.Click
        G左下()
    End Sub
    ''' <summary>
    ''' Takes 0.6 × 太さ from columns 1 and 3 and adds it to columns 2 and 4, with the same unguarded
    ''' reconciliation as G左上.
    ''' </summary>
    Public Sub G左下()
        suu = suu + 1

        If data(6, suu - 1) <> data(6, suu - 2) Then  '前と色が異なる？
            If data(6, suu - 1) > data(6, suu - 2) Then
                data(6, suu - 2) = data(6, suu - 1)
            Else
                data(6, suu - 1) = data(6, suu - 2)
            End If
        End If
        If data(1, suu - 2) = 0 And data(2, suu - 2) = 0 Then
            data(1, suu - 2) = data(3, suu - 2)
            data(2, suu - 2) = data(4, suu - 2)
        End If
        If 太さ = 0 Then 太さ = 1
        回数 = Abs(Val(Label5.Text))
        If 回数 = 0 Then 回数 = 1
        For n = 1 To 回数
            If suu > 2 Then
                ' With 太さ = 5, a point at (100, 50) is copied to (97, 53).
                data(1, suu) = data(1, suu - 2) - 太さ * 0.6
                data(2, suu) = data(2, suu - 2) + 太さ * 0.6
                data(3, suu) = data(3, suu - 2) - 太さ * 0.6
                data(4, suu) = data(4, suu - 2) + 太さ * 0.6
                data(5, suu) = 1
                data(6, suu) = data(6, suu - 2)
                data(7, suu) = data(7, suu - 2)
                data(8, suu) = data(8, suu - 2)
                data(9, suu) = data(9, suu - 2)
                data(3, suu + 1) = data(3, suu - 1) - 太さ * 0.6
                data(4, suu + 1) = data(4, suu - 1) + 太さ * 0.6
                data(5, suu + 1) = 2
                data(6, suu + 1) = data(6, suu - 1)
                data(7, suu + 1) = data(7, suu - 1)
                data(8, suu + 1) = data(8, suu - 1)
                data(9, suu + 1) = data(9, suu - 1)
                suu = suu + 2
                G描画()
            End If
        Next
        '点列ごと描画 終了
        suu = suu - 1 '最後Z用
    End Sub

    ''' <summary>
    ''' The cursor position is recorded on every move. Point moving or free drawing happens only in
    ''' the mode whose flag is set.
    ''' </summary>
    Private Sub PictureBox1_MouseMove(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseMove
        Dim gx As Graphics = PictureBox1.CreateGraphics()
        '画面上のカーソル座標
        mou_x = e.X : mou_y = e.Y
        ' The 射撃 and P移動 modes share the setup below. They differ only in whether the cursor must
        ' be inside the allowed area.
        If 射撃 = 1 Or P移動 = 1 Then
            ' The shared brush is set to pure red, using RGB 255, 0, 0.
            myBrush.Color = System.Drawing.Color.FromArgb(255, 0, 0)
            ' mx and my take the start of row 1, while kx and ky take the cursor position that
            ' ピンポイント移動 then works with.
            mx = data(1, 1)
            my = data(2, 1)
            kx = e.X
            ky = e.Y
            If 射撃 = 1 Then
                ' In 射撃 mode, the cursor is ignored within the leftmost 50 or topmost 100 pixels.
                ' For example, (40, 150) triggers nothing, but (60, 150) does.
                If kx > 50 And ky > 100 Then
                    ピンポイント移動()
                End If
            Else
                ピンポイント移動()
            End If
        End If
        ' Free curves are extended only while the left button is held. Plain movement with free =
        ' 1 draws nothing.
        If free = 1 And e.Button = Windows.Forms.MouseButtons.Left Then
            自由曲線()
        End If
        ' PictureBox7 is refreshed and 線情報 runs on every move, whatever mode is active.
        PictureBox7.Refresh()
        線情報()
        ' The Graphics from CreateGraphics is disposed on every move, so none accumulates across
        ' events.
        gx.Dispose()
    End Sub

End Class

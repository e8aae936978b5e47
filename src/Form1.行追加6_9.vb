' Pastes copies of the first k drawing records, with k read from Label5, into free slots of the
' shared data table and shifts them so the group's reference corner lands on the mouse point
' (mou_x, mou_y). Each routine copies and shifts the records, may hand them to a グラフィクス回転 routine,
' anchors them again, recolours fields 7 to 9 from the M1 or M2 values when 拡張設定 is above 1, and
' mirrors the group about the centre of PictureBox1 when 拡張設定 is 1 or 3. Then it calls 描画. The
' routines share data, 文字, フォント, 開始, mou_x and mou_y with the rest of Form1, and 開始 is set to the
' first copy's slot again before each step that reads it. They differ only in the middle step:
' 行追加6 calls グラフィクス回転3 once with データ追加 at 6, 行追加7 and 行追加9 call グラフィクス回転2_2 and グラフィクス回転1_2 four
' times each, and 行追加8 calls neither and sets colours while copying.
Option Explicit On

Imports Microsoft.Win32
Imports System.Media

Imports System.Math

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    '追加ラッピングなし6==============================================================================================
    Sub 行追加6()
        ' Copies records 1 to k into free slots, passes them to グラフィクス回転3 with データ追加 set to 6 and
        ' back to 1 afterwards, then anchors, recolours and optionally mirrors them. The reference
        ' corner i_top, i_tai is record 1's fields 1 and 2, or record 2's when both of record 1's
        ' are zero, so a zero start in record 1 is never used as the anchor.
        Dim i, n, i_sosa, k, j, i_top, i_tai As Integer
        ' Val turns a non-numeric label into 0 and the Double is rounded into the Integer. With k
        ' at 0 the copy loop is skipped and n stays 0, so 開始 later becomes 1.
        k = Val(Label5.Text)
        'トップ座標
        If data(1, 1) = 0 And data(2, 1) = 0 Then
            i_top = data(1, 2)
            i_tai = data(2, 2)
        Else
            i_top = data(1, 1)
            i_tai = data(2, 1)
        End If
        ' The sources are always slots 1 to k, and each pass makes one copy of source i_sosa.
        For i_sosa = 1 To k
            '書込み位置
            '----------------------------------------------------------------------------
            i = 1
            ' Field 5 holds the record type and 0 marks a free slot. The search restarts at slot 1
            ' for every copy, so copies take free slots in increasing order, lowest first.
            Do Until data(5, i) = 0
                ' If the last slot is reached with no free space, a message is shown and the
                ' copying stops.
                If i < data_suu Then
                    i = i + 1
                Else
                    ' Copies already placed stay in the table, and 描画 is not reached.
                    MsgBox("データがいっぱいで追加できません。", MsgBoxStyle.Exclamation, "Error")
                    Exit Sub
                End If
            Loop
            n = i
            '----------------------------------------------------------------------------
            For j = 1 To 10
                ' All ten fields are copied first, so the type, the colour and every field the
                ' shift below leaves alone keep the source's values.
                data(j, n) = data(j, i_sosa)
            Next
            'ラッピングなし
            '---------------------------------------------------------------------------
            If data(5, n) = 1 Then
                ' The shift keeps each point's offset from the reference corner, with fields 1 and
                ' 2 and fields 3 and 4 as two x,y pairs. With i_top 100, mou_x 300 and a source
                ' field 1 of 130, the copy gets 330.
                data(1, n) = mou_x + (data(1, i_sosa) - i_top)
                data(2, n) = mou_y + (data(2, i_sosa) - i_tai)
                data(3, n) = mou_x + (data(3, i_sosa) - i_top)
                data(4, n) = mou_y + (data(4, i_sosa) - i_tai)
            End If
            ' Types above 3 are shifted like type 1. Type 3 matches no branch, so its copied
            ' coordinates stay where the source had them.
            If data(5, n) > 3 Then
                data(1, n) = mou_x + (data(1, i_sosa) - i_top)
                data(2, n) = mou_y + (data(2, i_sosa) - i_tai)
                data(3, n) = mou_x + (data(3, i_sosa) - i_top)
                data(4, n) = mou_y + (data(4, i_sosa) - i_tai)
            End If
            ' For type 2, the start pair depends on the record in the slot just before the copy.
            ' Below type 3 clears fields 1 and 2; otherwise they keep the source's unshifted
            ' values. The end pair is shifted in both cases.
            If data(5, n) = 2 Then
                If data(5, n - 1) < 3 Then
                    data(1, n) = 0
                    data(2, n) = 0
                Else
                    data(1, n) = data(1, i_sosa)
                    data(2, n) = data(2, i_sosa)
                End If
                data(3, n) = mou_x + (data(3, i_sosa) - i_top)
                data(4, n) = mou_y + (data(4, i_sosa) - i_tai)
            End If
            ' Types 60 and 61 are tested on the source. They end with all four coordinates
            ' cleared, which overrides the shift they got in the above-3 branch.
            If data(5, i_sosa) = 60 Then
                data(1, n) = 0
                data(2, n) = 0
                data(3, n) = 0
                data(4, n) = 0
            End If
            If data(5, i_sosa) = 61 Then
                data(1, n) = 0
                data(2, n) = 0
                data(3, n) = 0
                data(4, n) = 0
            End If
            文字(n) = 文字(i_sosa)
            フォント(n) = フォント(i_sosa)
        Next
        開始 = n - k + 1
        データ追加 = 6
        グラフィクス回転3()
        データ追加 = 1
        開始 = n - k + 1
        ' 開始 is the first copy's slot when the k copies filled consecutive slots ending at n. For
        ' example, with sources 1 to 3 and free slots 4 to 6, n is 6 and 開始 is 4.
        k = Val(Label5.Text)
        ' The anchor now comes from the copies as they stand after グラフィクス回転3, using the same
        ' zero-start fallback to the second record as for the sources.
        If data(1, 開始) = 0 And data(2, 開始) = 0 Then
            i_top = data(1, 開始 + 1)
            i_tai = data(2, 開始 + 1)
        Else
            i_top = data(1, 開始)
            i_tai = data(2, 開始)
        End If
        ' The range covers the k copies. The reference was captured above because the first
        ' iteration rewrites the first copy's start.
        For i_sosa = 開始 To 開始 + k - 1
            'ラッピングなし
            '---------------------------------------------------------------------------
            If data(5, i_sosa) = 1 Then
                ' A type 1 first copy is collapsed onto the mouse point, with both pairs set to
                ' (mou_x, mou_y), so the offset of its own fields 3 and 4 is dropped.
                If i_sosa = 開始 Then
                    data(1, i_sosa) = mou_x
                    data(2, i_sosa) = mou_y
                    data(3, i_sosa) = mou_x
                    data(4, i_sosa) = mou_y
                Else
                    ' Unlike the copy loop, this pass reads and writes the same slot, so each
                    ' shift starts from the copy's current coordinates.
                    data(1, i_sosa) = mou_x + (data(1, i_sosa) - i_top)
                    data(2, i_sosa) = mou_y + (data(2, i_sosa) - i_tai)
                    data(3, i_sosa) = mou_x + (data(3, i_sosa) - i_top)
                    data(4, i_sosa) = mou_y + (data(4, i_sosa) - i_tai)
                End If
            End If
            If data(5, i_sosa) > 3 Then
                data(1, i_sosa) = mou_x + (data(1, i_sosa) - i_top)
                data(2, i_sosa) = mou_y + (data(2, i_sosa) - i_tai)
                data(3, i_sosa) = mou_x + (data(3, i_sosa) - i_top)
                data(4, i_sosa) = mou_y + (data(4, i_sosa) - i_tai)
            End If
            If data(5, i_sosa) = 2 Then
                ' The type 2 check reads the slot before the current one. For the first copy, that
                ' is the slot before 開始, which can hold a record outside the group. There is no
                ' Else here, so fields 1 and 2 keep their current values.
                If data(5, i_sosa - 1) < 3 Then
                    data(1, i_sosa) = 0
                    data(2, i_sosa) = 0
                End If
                data(3, i_sosa) = mou_x + (data(3, i_sosa) - i_top)
                data(4, i_sosa) = mou_y + (data(4, i_sosa) - i_tai)
            End If
            If data(5, i_sosa) = 60 Then
                data(1, i_sosa) = 0
                data(2, i_sosa) = 0
                data(3, i_sosa) = 0
                data(4, i_sosa) = 0
            End If
            If data(5, i_sosa) = 61 Then
                data(1, i_sosa) = 0
                data(2, i_sosa) = 0
                data(3, i_sosa) = 0
                data(4, i_sosa) = 0
            End If
            文字(i_sosa) = 文字(i_sosa)
            フォント(i_sosa) = フォント(i_sosa)
            '色
            '----------------------------------------------------------------------------
            If 拡張設定 > 1 Then
                ' Type 1 copies take the M1 values in fields 7, 8 and 9, and every other type
                ' takes the M2 values, replacing the colours copied from the sources.
                If data(5, i_sosa) = 1 Then
                    data(7, i_sosa) = M1赤
                    data(8, i_sosa) = M1緑
                    data(9, i_sosa) = M1青
                Else
                    data(7, i_sosa) = M2赤
                    data(8, i_sosa) = M2緑
                    data(9, i_sosa) = M2青
                End If

            End If
        Next
        開始 = n - k + 1
        ' 拡張設定 3 gets both the recolouring above and this flip, 2 gets only the recolouring, and 1
        ' gets only the flip.
        If 拡張設定 = 1 Or 拡張設定 = 3 Then '左右反転
            ' Dividing gives a Double that is rounded into the Integer. A width of 801 gives
            ' 400.5, rounded to even as 400, so xx + xx - x maps x = 100 to 700.
            Dim xx As Integer = PictureBox1.Width / 2

            ' The walk stops at the first slot whose type is 0, not after k records, so every
            ' occupied slot from 開始 up to that point is mirrored.
            i = 開始
            Do Until data(5, i) = 0
                ' A zero field 1 or 3 is left alone, so zeroed points stay at zero instead of
                ' jumping to the far side. Type 2 also keeps its start x unmirrored.
                If data(1, i) <> 0 And data(5, i) <> 2 Then
                    data(1, i) = xx + xx - data(1, i)
                End If
                ' When the previous slot holds type 50, field 2 becomes 360 minus itself, so 90
                ' becomes 270.
                If data(5, i - 1) = 50 Then
                    data(2, i) = 360 - data(2, i)
                End If
                If data(3, i) <> 0 Then
                    data(3, i) = xx + xx - data(3, i)
                End If
                i = i + 1
            Loop
            '計算図形入れ替え
            i = 開始
            Do Until data(5, i) = 0
                ' Types 10 to 39 pair with the next record. This record's fields 1 and 3 take the
                ' next record's field 3, and the next record's field 3 takes this record's field 1.
                ' The next record is visited too, and is handled again if it is also typed 10 to 39.
                If data(5, i) > 9 And data(5, i) < 40 Then
                    ' x1 and x2 are not local to this method, so the swap writes to variables
                    ' shared with other code.
                    x1 = data(1, i)
                    x2 = data(3, i + 1)
                    data(1, i) = x2
                    data(3, i) = x2
                    data(3, i + 1) = x1
                    ' With the next record's field 1 at 30 and field 2 at 60, its field 1 becomes
                    ' 180 - 30 - 60 = 90.
                    data(1, i + 1) = 180 - data(1, i + 1) - data(2, i + 1)
                End If
                i = i + 1
            Loop
            ' Mirroring moved the reference corner, so it is read again, and the pass below moves
            ' the flipped group back so its anchor sits at the mouse point. A first copy mirrored
            ' to 470 with mou_x 300 goes to 300, and one mirrored to 440 lands at 270.
            If data(1, 開始) = 0 And data(2, 開始) = 0 Then
                i_top = data(1, 開始 + 1)
                i_tai = data(2, 開始 + 1)
            Else
                i_top = data(1, 開始)
                i_tai = data(2, 開始)
            End If
            ' This repeats the anchoring pass used before recolouring, without touching the
            ' colours.
            For i_sosa = 開始 To 開始 + k - 1
                'ラッピングなし
                '---------------------------------------------------------------------------
                If data(5, i_sosa) = 1 Then
                    If i_sosa = 開始 Then
                        data(1, i_sosa) = mou_x
                        data(2, i_sosa) = mou_y
                        data(3, i_sosa) = mou_x
                        data(4, i_sosa) = mou_y
                    Else
                        data(1, i_sosa) = mou_x + (data(1, i_sosa) - i_top)
                        data(2, i_sosa) = mou_y + (data(2, i_sosa) - i_tai)
                        data(3, i_sosa) = mou_x + (data(3, i_sosa) - i_top)
                        data(4, i_sosa) = mou_y + (data(4, i_sosa) - i_tai)
                    End If
                End If
                If data(5, i_sosa) > 3 Then
                    data(1, i_sosa) = mou_x + (data(1, i_sosa) - i_top)
                    data(2, i_sosa) = mou_y + (data(2, i_sosa) - i_tai)
                    data(3, i_sosa) = mou_x + (data(3, i_sosa) - i_top)
                    data(4, i_sosa) = mou_y + (data(4, i_sosa) - i_tai)
                End If
                If data(5, i_sosa) = 2 Then
                    If data(5, i_sosa - 1) < 3 Then
                        data(1, i_sosa) = 0
                        data(2, i_sosa) = 0
                    End If
                    data(3, i_sosa) = mou_x + (data(3, i_sosa) - i_top)
                    data(4, i_sosa) = mou_y + (data(4, i_sosa) - i_tai)
                End If
                If data(5, i_sosa) = 60 Then
                    data(1, i_sosa) = 0
                    data(2, i_sosa) = 0
                    data(3, i_sosa) = 0
                    data(4, i_sosa) = 0
                End If
                If data(5, i_sosa) = 61 Then
                    data(1, i_sosa) = 0
                    data(2, i_sosa) = 0
                    data(3, i_sosa) = 0
                    data(4, i_sosa) = 0
                End If
                文字(i_sosa) = 文字(i_sosa)
                フォント(i_sosa) = フォント(i_sosa)
            Next
        End If

        描画()
    End Sub
    '追加ラッピングあり7==============================================================================================
    Sub 行追加7()
        ' Places copies the same way as 行追加6, but runs them through グラフィクス回転2_2 four times,
        ' resetting 開始 to the first copy's slot before each call, and sets no データ追加 value.
        Dim i, n, i_sosa, k, j, i_top, i_tai As Integer
        k = Val(Label5.Text)
        'トップ座標
        If data(1, 1) = 0 And data(2, 1) = 0 Then
            i_top = data(1, 2)
            i_tai = data(2, 2)
        Else
            i_top = data(1, 1)
            i_tai = data(2, 1)
        End If
        For i_sosa = 1 To k
            '書込み位置
            '----------------------------------------------------------------------------
            i = 1
            ' The slot search is the same as in 行追加6, so each copy takes the lowest free slot.
            Do Until data(5, i) = 0
                ' The copying stops with a message once slot data_suu is also taken.
                If i < data_suu Then
                    i = i + 1
                Else
                    MsgBox("データがいっぱいで追加できません。", MsgBoxStyle.Exclamation, "Error")
                    Exit Sub
                End If
            Loop
            n = i
            '----------------------------------------------------------------------------
            For j = 1 To 10
                ' The raw copy includes fields 5 to 10, so type and colour come straight from the
                ' source until the colour step below.
                data(j, n) = data(j, i_sosa)
            Next
            'ラッピングなし
            '---------------------------------------------------------------------------
            If data(5, n) = 1 Then
                data(1, n) = mou_x + (data(1, i_sosa) - i_top)
                data(2, n) = mou_y + (data(2, i_sosa) - i_tai)
                data(3, n) = mou_x + (data(3, i_sosa) - i_top)
                data(4, n) = mou_y + (data(4, i_sosa) - i_tai)
            End If
            If data(5, n) > 3 Then
                data(1, n) = mou_x + (data(1, i_sosa) - i_top)
                data(2, n) = mou_y + (data(2, i_sosa) - i_tai)
                data(3, n) = mou_x + (data(3, i_sosa) - i_top)
                data(4, n) = mou_y + (data(4, i_sosa) - i_tai)
            End If
            ' The type 2 start pair is cleared or kept from the source according to the type in
            ' the slot just before n.
            If data(5, n) = 2 Then
                If data(5, n - 1) < 3 Then
                    data(1, n) = 0
                    data(2, n) = 0
                Else
                    data(1, n) = data(1, i_sosa)
                    data(2, n) = data(2, i_sosa)
                End If
                data(3, n) = mou_x + (data(3, i_sosa) - i_top)
                data(4, n) = mou_y + (data(4, i_sosa) - i_tai)
            End If
            ' The 60 and 61 tests read the source record, and they clear whatever the branches
            ' above wrote into slot n.
            If data(5, i_sosa) = 60 Then
                data(1, n) = 0
                data(2, n) = 0
                data(3, n) = 0
                data(4, n) = 0
            End If
            If data(5, i_sosa) = 61 Then
                data(1, n) = 0
                data(2, n) = 0
                data(3, n) = 0
                data(4, n) = 0
            End If
            文字(n) = 文字(i_sosa)
            フォント(n) = フォント(i_sosa)
        Next
        開始 = n - k + 1
        グラフィクス回転2_2()
        開始 = n - k + 1
        グラフィクス回転2_2()
        開始 = n - k + 1
        グラフィクス回転2_2()
        開始 = n - k + 1
        グラフィクス回転2_2()
        開始 = n - k + 1
        ' After the four calls, k is reread and the anchor is taken from the first copy, or from
        ' the second when the first's fields 1 and 2 are both zero.
        k = Val(Label5.Text)
        If data(1, 開始) = 0 And data(2, 開始) = 0 Then
            i_top = data(1, 開始 + 1)
            i_tai = data(2, 開始 + 1)
        Else
            i_top = data(1, 開始)
            i_tai = data(2, 開始)
        End If
        For i_sosa = 開始 To 開始 + k - 1
            'ラッピングなし
            '---------------------------------------------------------------------------
            If data(5, i_sosa) = 1 Then
                ' Here every type 1 copy is shifted, the first one included. A first copy
                ' therefore keeps the offset of its fields 3 and 4 instead of collapsing onto the
                ' mouse point.
                data(1, i_sosa) = mou_x + (data(1, i_sosa) - i_top)
                data(2, i_sosa) = mou_y + (data(2, i_sosa) - i_tai)
                data(3, i_sosa) = mou_x + (data(3, i_sosa) - i_top)
                data(4, i_sosa) = mou_y + (data(4, i_sosa) - i_tai)
            End If
            If data(5, i_sosa) > 3 Then
                data(1, i_sosa) = mou_x + (data(1, i_sosa) - i_top)
                data(2, i_sosa) = mou_y + (data(2, i_sosa) - i_tai)
                data(3, i_sosa) = mou_x + (data(3, i_sosa) - i_top)
                data(4, i_sosa) = mou_y + (data(4, i_sosa) - i_tai)
            End If
            If data(5, i_sosa) = 2 Then
                ' When the previous slot's type is 3 or more, fields 1 and 2 of a type 2 record
                ' are left as the rotation calls set them.
                If data(5, i_sosa - 1) < 3 Then
                    data(1, i_sosa) = 0
                    data(2, i_sosa) = 0
                End If
                data(3, i_sosa) = mou_x + (data(3, i_sosa) - i_top)
                data(4, i_sosa) = mou_y + (data(4, i_sosa) - i_tai)
            End If
            If data(5, i_sosa) = 60 Then
                data(1, i_sosa) = 0
                data(2, i_sosa) = 0
                data(3, i_sosa) = 0
                data(4, i_sosa) = 0
            End If
            If data(5, i_sosa) = 61 Then
                data(1, i_sosa) = 0
                data(2, i_sosa) = 0
                data(3, i_sosa) = 0
                data(4, i_sosa) = 0
            End If
            文字(i_sosa) = 文字(i_sosa)
            フォント(i_sosa) = フォント(i_sosa)
            '色
            '----------------------------------------------------------------------------
            If 拡張設定 > 1 Then

                ' This replaces the colour copied from the source.
                If data(5, i_sosa) = 1 Then
                    data(7, i_sosa) = M1赤
                    data(8, i_sosa) = M1緑
                    data(9, i_sosa) = M1青
                Else
                    data(7, i_sosa) = M2赤
                    data(8, i_sosa) = M2緑
                    data(9, i_sosa) = M2青
                End If

            End If
        Next
        開始 = n - k + 1
        ' The mirroring and corner swap are identical to 行追加6 and run only for 拡張設定 1 or 3.
        If 拡張設定 = 1 Or 拡張設定 = 3 Then '左右反転
            Dim xx As Integer = PictureBox1.Width / 2

            i = 開始
            Do Until data(5, i) = 0
                If data(1, i) <> 0 And data(5, i) <> 2 Then
                    data(1, i) = xx + xx - data(1, i)
                End If
                ' The type 50 test looks one slot back, so the record just after a type 50 record
                ' has its field 2 reflected through 360.
                If data(5, i - 1) = 50 Then
                    data(2, i) = 360 - data(2, i)
                End If
                If data(3, i) <> 0 Then
                    data(3, i) = xx + xx - data(3, i)
                End If
                i = i + 1
            Loop
            '計算図形入れ替え
            i = 開始
            Do Until data(5, i) = 0
                ' For example, with field 1 here at 50 and the next record's field 3 at 120,
                ' fields 1 and 3 here both become 120 and the next record's field 3 becomes 50.
                If data(5, i) > 9 And data(5, i) < 40 Then
                    x1 = data(1, i)
                    x2 = data(3, i + 1)
                    data(1, i) = x2
                    data(3, i) = x2
                    data(3, i + 1) = x1
                    data(1, i + 1) = 180 - data(1, i + 1) - data(2, i + 1)
                End If
                i = i + 1
            Loop
            ' The flip changed the anchor, so it is read again before the final shift.
            If data(1, 開始) = 0 And data(2, 開始) = 0 Then
                i_top = data(1, 開始 + 1)
                i_tai = data(2, 開始 + 1)
            Else
                i_top = data(1, 開始)
                i_tai = data(2, 開始)
            End If
            For i_sosa = 開始 To 開始 + k - 1
                'ラッピングなし
                '---------------------------------------------------------------------------
                If data(5, i_sosa) = 1 Then
                    ' After the flip, unlike the pass before recolouring, a type 1 first copy is
                    ' collapsed onto the mouse point.
                    If i_sosa = 開始 Then
                        data(1, i_sosa) = mou_x
                        data(2, i_sosa) = mou_y
                        data(3, i_sosa) = mou_x
                        data(4, i_sosa) = mou_y
                    Else
                        data(1, i_sosa) = mou_x + (data(1, i_sosa) - i_top)
                        data(2, i_sosa) = mou_y + (data(2, i_sosa) - i_tai)
                        data(3, i_sosa) = mou_x + (data(3, i_sosa) - i_top)
                        data(4, i_sosa) = mou_y + (data(4, i_sosa) - i_tai)
                    End If
                End If
                If data(5, i_sosa) > 3 Then
                    data(1, i_sosa) = mou_x + (data(1, i_sosa) - i_top)
                    data(2, i_sosa) = mou_y + (data(2, i_sosa) - i_tai)
                    data(3, i_sosa) = mou_x + (data(3, i_sosa) - i_top)
                    data(4, i_sosa) = mou_y + (data(4, i_sosa) - i_tai)
                End If
                If data(5, i_sosa) = 2 Then
                    If data(5, i_sosa - 1) < 3 Then
                        data(1, i_sosa) = 0
                        data(2, i_sosa) = 0
                    End If
                    data(3, i_sosa) = mou_x + (data(3, i_sosa) - i_top)
                    data(4, i_sosa) = mou_y + (data(4, i_sosa) - i_tai)
                End If
                If data(5, i_sosa) = 60 Then
                    data(1, i_sosa) = 0
                    data(2, i_sosa) = 0
                    data(3, i_sosa) = 0
                    data(4, i_sosa) = 0
                End If
                If data(5, i_sosa) = 61 Then
                    data(1, i_sosa) = 0
                    data(2, i_sosa) = 0
                    data(3, i_sosa) = 0
                    data(4, i_sosa) = 0
                End If
                文字(i_sosa) = 文字(i_sosa)
                フォント(i_sosa) = フォント(i_sosa)
            Next
        End If

        描画()
    End Sub

    '追加ラッピングあり==============================================================================================
    Sub 行追加8()

        ' Copies and places records like the other routines, but calls nothing between copying and
        ' mirroring and colours each copy as it is made. When 拡張設定 is neither 1 nor 3, the copies
        ' keep the shift from the copy loop, and a type 1 first copy is not collapsed onto the
        ' mouse point.
        Dim i, n, i_sosa, k, j, i_top, i_tai As Integer
        ' Val of the label gives the number of leading records to copy.
        k = Val(Label5.Text)
        'トップ座標
        If data(1, 1) = 0 And data(2, 1) = 0 Then
            i_top = data(1, 2)
            i_tai = data(2, 2)
        Else
            i_top = data(1, 1)
            i_tai = data(2, 1)
        End If
        For i_sosa = 1 To k
            '書込み位置
            '----------------------------------------------------------------------------
            i = 1
            ' Lowest-free-slot search. If the table is full, the copying stops with a message.
            Do Until data(5, i) = 0
                If i < data_suu Then
                    i = i + 1
                Else
                    MsgBox("データがいっぱいで追加できません。", MsgBoxStyle.Exclamation, "Error")
                    Exit Sub
                End If
            Loop
            ' n is the free slot just found, and the copy of source i_sosa goes there.
            n = i
            'ラッピングあり
            '----------------------------------------------------------------------------
            'データ複写
            '----------------------------------------------------------------------------
            For j = 1 To 10
                ' All ten fields are copied before the shift, so the colour set below overwrites
                ' the copied fields 7 to 9.
                data(j, n) = data(j, i_sosa)
            Next
            'ラッピングなし
            '---------------------------------------------------------------------------
            If data(5, n) = 1 Then
                data(1, n) = mou_x + (data(1, i_sosa) - i_top)
                data(2, n) = mou_y + (data(2, i_sosa) - i_tai)
                data(3, n) = mou_x + (data(3, i_sosa) - i_top)
                data(4, n) = mou_y + (data(4, i_sosa) - i_tai)
            End If
            If data(5, n) > 3 Then
                data(1, n) = mou_x + (data(1, i_sosa) - i_top)
                data(2, n) = mou_y + (data(2, i_sosa) - i_tai)
                data(3, n) = mou_x + (data(3, i_sosa) - i_top)
                data(4, n) = mou_y + (data(4, i_sosa) - i_tai)
            End If
            ' The type 2 start pair follows the same rule as in 行追加6, keyed on the type in slot n
            ' - 1.
            If data(5, n) = 2 Then
                If data(5, n - 1) < 3 Then
                    data(1, n) = 0
                    data(2, n) = 0
                Else
                    data(1, n) = data(1, i_sosa)
                    data(2, n) = data(2, i_sosa)
                End If
                data(3, n) = mou_x + (data(3, i_sosa) - i_top)
                data(4, n) = mou_y + (data(4, i_sosa) - i_tai)
            End If
            If data(5, i_sosa) = 60 Then
                data(1, n) = 0
                data(2, n) = 0
                data(3, n) = 0
                data(4, n) = 0
            End If
            If data(5, i_sosa) = 61 Then
                data(1, n) = 0
                data(2, n) = 0
                data(3, n) = 0
                data(4, n) = 0
            End If
            文字(n) = 文字(i_sosa)
            フォント(n) = フォント(i_sosa)
            '色
            '----------------------------------------------------------------------------
            If 拡張設定 > 1 Then

                ' Colour is chosen from the copy's type straight after copying, so types 60 and
                ' 61, not being 1, get the M2 values.
                If data(5, n) = 1 Then
                    data(7, n) = M1赤
                    data(8, n) = M1緑
                    data(9, n) = M1青
                Else
                    data(7, n) = M2赤
                    data(8, n) = M2緑
                    data(9, n) = M2青
                End If

            End If
        Next
        開始 = n - k + 1
        ' 開始 was just set from n and k, so the flip starts at the first copy when the copies are
        ' consecutive.
        If 拡張設定 = 1 Or 拡張設定 = 3 Then '左右反転
            Dim xx As Integer = PictureBox1.Width / 2

            i = 開始
            Do Until data(5, i) = 0
                ' The reflection is about x = xx, so a point 50 left of centre ends 50 right of
                ' it.
                If data(1, i) <> 0 And data(5, i) <> 2 Then
                    data(1, i) = xx + xx - data(1, i)
                End If
                ' For the first record of the walk, the type 50 test reads the slot before 開始.
                If data(5, i - 1) = 50 Then
                    data(2, i) = 360 - data(2, i)
                End If
                If data(3, i) <> 0 Then
                    data(3, i) = xx + xx - data(3, i)
                End If
                i = i + 1
            Loop
            '計算図形入れ替え
            i = 開始
            Do Until data(5, i) = 0
                ' A record typed 10 to 39 swaps corners with the next one. If the next record is
                ' also typed 10 to 39, it is processed again when the walk reaches it.
                If data(5, i) > 9 And data(5, i) < 40 Then
                    x1 = data(1, i)
                    x2 = data(3, i + 1)
                    data(1, i) = x2
                    data(3, i) = x2
                    data(3, i + 1) = x1
                    ' This uses the next record's fields 1 and 2 as they stand, and its field 3
                    ' has already been replaced by x1.
                    data(1, i + 1) = 180 - data(1, i + 1) - data(2, i + 1)
                End If
                i = i + 1
            Loop

            ' The anchor is read from the mirrored group, so the pass below puts the flipped
            ' copies back at the mouse point.
            If data(1, 開始) = 0 And data(2, 開始) = 0 Then
                i_top = data(1, 開始 + 1)
                i_tai = data(2, 開始 + 1)
            Else
                i_top = data(1, 開始)
                i_tai = data(2, 開始)
            End If
            For i_sosa = 開始 To 開始 + k - 1
                'ラッピングなし
                '---------------------------------------------------------------------------
                If data(5, i_sosa) = 1 Then
                    ' Only this final pass collapses a type 1 first copy onto the mouse point, and
                    ' it runs only when mirroring does.
                    If i_sosa = 開始 Then
                        data(1, i_sosa) = mou_x
                        data(2, i_sosa) = mou_y
                        data(3, i_sosa) = mou_x
                        data(4, i_sosa) = mou_y
                    Else
                        data(1, i_sosa) = mou_x + (data(1, i_sosa) - i_top)
                        data(2, i_sosa) = mou_y + (data(2, i_sosa) - i_tai)
                        data(3, i_sosa) = mou_x + (data(3, i_sosa) - i_top)
                        data(4, i_sosa) = mou_y + (data(4, i_sosa) - i_tai)
                    End If
                End If
                If data(5, i_sosa) > 3 Then
                    data(1, i_sosa) = mou_x + (data(1, i_sosa) - i_top)
                    data(2, i_sosa) = mou_y + (data(2, i_sosa) - i_tai)
                    data(3, i_sosa) = mou_x + (data(3, i_sosa) - i_top)
                    data(4, i_sosa) = mou_y + (data(4, i_sosa) - i_tai)
                End If
                If data(5, i_sosa) = 2 Then
                    ' A type 2 record after a record typed below 3 loses its start pair here as
                    ' well.
                    If data(5, i_sosa - 1) < 3 Then
                        data(1, i_sosa) = 0
                        data(2, i_sosa) = 0
                    End If
                    data(3, i_sosa) = mou_x + (data(3, i_sosa) - i_top)
                    data(4, i_sosa) = mou_y + (data(4, i_sosa) - i_tai)
                End If
                If data(5, i_sosa) = 60 Then
                    data(1, i_sosa) = 0
                    data(2, i_sosa) = 0
                    data(3, i_sosa) = 0
                    data(4, i_sosa) = 0
                End If
                If data(5, i_sosa) = 61 Then
                    data(1, i_sosa) = 0
                    data(2, i_sosa) = 0
                    data(3, i_sosa) = 0
                    data(4, i_sosa) = 0
                End If
                文字(i_sosa) = 文字(i_sosa)
                フォント(i_sosa) = フォント(i_sosa)
            Next
        End If
        描画()
    End Sub
    '追加ラッピングあり9==============================================================================================
    Sub 行追加9()

        ' Same steps as 行追加7, except that the four calls between copying and anchoring go to
        ' グラフィクス回転1_2.
        Dim i, n, i_sosa, k, j, i_top, i_tai As Integer
        ' The count is read before anything else, and every later loop uses this k or the value
        ' reread from the same label.
        k = Val(Label5.Text)
        'トップ座標
        If data(1, 1) = 0 And data(2, 1) = 0 Then
            i_top = data(1, 2)
            i_tai = data(2, 2)
        Else
            i_top = data(1, 1)
            i_tai = data(2, 1)
        End If
        For i_sosa = 1 To k
            '書込み位置
            '----------------------------------------------------------------------------
            i = 1
            ' When the table is full, the message is shown and the copies made so far remain
            ' undrawn.
            Do Until data(5, i) = 0
                If i < data_suu Then
                    i = i + 1
                Else
                    MsgBox("データがいっぱいで追加できません。", MsgBoxStyle.Exclamation, "Error")
                    Exit Sub
                End If
            Loop
            ' The copy lands in slot n, and all four coordinate fields of slot n are derived from
            ' source i_sosa's values.
            n = i
            '----------------------------------------------------------------------------
            For j = 1 To 10
                data(j, n) = data(j, i_sosa)
            Next
            'ラッピングなし
            '---------------------------------------------------------------------------
            If data(5, n) = 1 Then
                data(1, n) = mou_x + (data(1, i_sosa) - i_top)
                data(2, n) = mou_y + (data(2, i_sosa) - i_tai)
                data(3, n) = mou_x + (data(3, i_sosa) - i_top)
                data(4, n) = mou_y + (data(4, i_sosa) - i_tai)
            End If
            If data(5, n) > 3 Then
                data(1, n) = mou_x + (data(1, i_sosa) - i_top)
                data(2, n) = mou_y + (data(2, i_sosa) - i_tai)
                data(3, n) = mou_x + (data(3, i_sosa) - i_top)
                data(4, n) = mou_y + (data(4, i_sosa) - i_tai)
            End If
            ' If the copy's start pair is not cleared, it keeps the source's unshifted start while
            ' only the end pair moves to the mouse.
            If data(5, n) = 2 Then
                If data(5, n - 1) < 3 Then
                    data(1, n) = 0
                    data(2, n) = 0
                Else
                    data(1, n) = data(1, i_sosa)
                    data(2, n) = data(2, i_sosa)
                End If
                data(3, n) = mou_x + (data(3, i_sosa) - i_top)
                data(4, n) = mou_y + (data(4, i_sosa) - i_tai)
            End If
            ' The 60 and 61 tests run last, so any shift given to those types is discarded.
            If data(5, i_sosa) = 60 Then
                data(1, n) = 0
                data(2, n) = 0
                data(3, n) = 0
                data(4, n) = 0
            End If
            If data(5, i_sosa) = 61 Then
                data(1, n) = 0
                data(2, n) = 0
                data(3, n) = 0
                data(4, n) = 0
            End If
            文字(n) = 文字(i_sosa)
            フォント(n) = フォント(i_sosa)
        Next
        開始 = n - k + 1
        グラフィクス回転1_2()
        開始 = n - k + 1
        グラフィクス回転1_2()
        開始 = n - k + 1
        グラフィクス回転1_2()
        開始 = n - k + 1
        グラフィクス回転1_2()
        開始 = n - k + 1
        ' The label is read again and the anchor is taken from the group as グラフィクス回転1_2 left it.
        k = Val(Label5.Text)
        If data(1, 開始) = 0 And data(2, 開始) = 0 Then
            i_top = data(1, 開始 + 1)
            i_tai = data(2, 開始 + 1)
        Else
            i_top = data(1, 開始)
            i_tai = data(2, 開始)
        End If
        For i_sosa = 開始 To 開始 + k - 1
            'ラッピングなし
            '---------------------------------------------------------------------------
            If data(5, i_sosa) = 1 Then
                ' A type 1 first copy is shifted rather than collapsed, the same as in 行追加7.
                data(1, i_sosa) = mou_x + (data(1, i_sosa) - i_top)
                data(2, i_sosa) = mou_y + (data(2, i_sosa) - i_tai)
                data(3, i_sosa) = mou_x + (data(3, i_sosa) - i_top)
                data(4, i_sosa) = mou_y + (data(4, i_sosa) - i_tai)
            End If
            If data(5, i_sosa) > 3 Then
                data(1, i_sosa) = mou_x + (data(1, i_sosa) - i_top)
                data(2, i_sosa) = mou_y + (data(2, i_sosa) - i_tai)
                data(3, i_sosa) = mou_x + (data(3, i_sosa) - i_top)
                data(4, i_sosa) = mou_y + (data(4, i_sosa) - i_tai)
            End If
            ' This reads the slot before the current one, so the first copy is compared with the
            ' record just before the group.
            If data(5, i_sosa) = 2 Then
                If data(5, i_sosa - 1) < 3 Then
                    data(1, i_sosa) = 0
                    data(2, i_sosa) = 0
                End If
                data(3, i_sosa) = mou_x + (data(3, i_sosa) - i_top)
                data(4, i_sosa) = mou_y + (data(4, i_sosa) - i_tai)
            End If
            If data(5, i_sosa) = 60 Then
                data(1, i_sosa) = 0
                data(2, i_sosa) = 0
                data(3, i_sosa) = 0
                data(4, i_sosa) = 0
            End If
            If data(5, i_sosa) = 61 Then
                data(1, i_sosa) = 0
                data(2, i_sosa) = 0
                data(3, i_sosa) = 0
                data(4, i_sosa) = 0
            End If
            文字(i_sosa) = 文字(i_sosa)
            フォント(i_sosa) = フォント(i_sosa)
            '色
            '----------------------------------------------------------------------------
            If 拡張設定 > 1 Then

                ' This overwrites the source colour on every copy.
                If data(5, i_sosa) = 1 Then
                    data(7, i_sosa) = M1赤
                    data(8, i_sosa) = M1緑
                    data(9, i_sosa) = M1青
                Else
                    data(7, i_sosa) = M2赤
                    data(8, i_sosa) = M2緑
                    data(9, i_sosa) = M2青
                End If

            End If
        Next
        開始 = n - k + 1
        ' The flip only happens for 拡張設定 1 or 3, and the colours set above are not changed by it.
        If 拡張設定 = 1 Or 拡張設定 = 3 Then '左右反転
            Dim xx As Integer = PictureBox1.Width / 2

            i = 開始
            Do Until data(5, i) = 0
                ' A type 2 start x and any zero field 1 are left unmirrored.
                If data(1, i) <> 0 And data(5, i) <> 2 Then
                    data(1, i) = xx + xx - data(1, i)
                End If
                If data(5, i - 1) = 50 Then
                    data(2, i) = 360 - data(2, i)
                End If
                If data(3, i) <> 0 Then
                    data(3, i) = xx + xx - data(3, i)
                End If
                i = i + 1
            Loop
            '計算図形入れ替え
            i = 開始
            Do Until data(5, i) = 0
                ' Types 10 to 39 swap corners with the next record (fields 1 and 3 here, field 3
                ' there), and that record's field 1 becomes 180 minus its fields 1 and 2.
                If data(5, i) > 9 And data(5, i) < 40 Then
                    ' x1 holds the original field 1 because that field is overwritten before it is
                    ' moved to the next record.
                    x1 = data(1, i)
                    x2 = data(3, i + 1)
                    data(1, i) = x2
                    data(3, i) = x2
                    data(3, i + 1) = x1
                    data(1, i + 1) = 180 - data(1, i + 1) - data(2, i + 1)
                End If
                i = i + 1
            Loop
            ' Mirroring and swapping moved the anchor, so it is read again from the first copy, or
            ' from the second when the first's fields 1 and 2 are both zero.
            If data(1, 開始) = 0 And data(2, 開始) = 0 Then
                i_top = data(1, 開始 + 1)
                i_tai = data(2, 開始 + 1)
            Else
                i_top = data(1, 開始)
                i_tai = data(2, 開始)
            End If
            For i_sosa = 開始 To 開始 + k - 1
                'ラッピングなし
                '---------------------------------------------------------------------------
                If data(5, i_sosa) = 1 Then
                    ' A type 1 first copy is collapsed onto the mouse point, so it sits exactly at
                    ' (mou_x, mou_y).
                    If i_sosa = 開始 Then
                        data(1, i_sosa) = mou_x
                        data(2, i_sosa) = mou_y
                        data(3, i_sosa) = mou_x
                        data(4, i_sosa) = mou_y
                    Else
                        data(1, i_sosa) = mou_x + (data(1, i_sosa) - i_top)
                        data(2, i_sosa) = mou_y + (data(2, i_sosa) - i_tai)
                        data(3, i_sosa) = mou_x + (data(3, i_sosa) - i_top)
                        data(4, i_sosa) = mou_y + (data(4, i_sosa) - i_tai)
                    End If
                End If
                If data(5, i_sosa) > 3 Then
                    data(1, i_sosa) = mou_x + (data(1, i_sosa) - i_top)
                    data(2, i_sosa) = mou_y + (data(2, i_sosa) - i_tai)
                    data(3, i_sosa) = mou_x + (data(3, i_sosa) - i_top)
                    data(4, i_sosa) = mou_y + (data(4, i_sosa) - i_tai)
                End If
                ' The end pair of a type 2 record is shifted by the same offset as everything else
                ' in the group.
                If data(5, i_sosa) = 2 Then
                    If data(5, i_sosa - 1) < 3 Then
                        data(1, i_sosa) = 0
                        data(2, i_sosa) = 0
                    End If
                    data(3, i_sosa) = mou_x + (data(3, i_sosa) - i_top)
                    data(4, i_sosa) = mou_y + (data(4, i_sosa) - i_tai)
                End If
                ' Types 60 and 61 are cleared again, since the mirroring above can leave their
                ' fields nonzero.
                If data(5, i_sosa) = 60 Then
                    data(1, i_sosa) = 0
                    data(2, i_sosa) = 0
                    data(3, i_sosa) = 0
                    data(4, i_sosa) = 0
                End If
                If data(5, i_sosa) = 61 Then
                    data(1, i_sosa) = 0
                    data(2, i_sosa) = 0
                    data(3, i_sosa) = 0
                    data(4, i_sosa) = 0
                End If
                文字(i_sosa) = 文字(i_sosa)
                フォント(i_sosa) = フォント(i_sosa)
            Next
        End If

        描画()
    End Sub
End Class

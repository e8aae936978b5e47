' Pastes copies of records from the shared data table at the mouse point in four variants, then
' redraws with 描画. Each method reads the count from Label5, picks a reference point from the
' source records, and appends copies into the first empty slots, where a kind code of 0 in data(5,
' r) marks an empty slot. Coordinates are then set relative to (mou_x, mou_y). 行追加2 and 行追加3 turn
' the copies half a turn about that point, and 行追加4 and 行追加5 only shift them. When 拡張設定 asks for
' it, the new block is recoloured from the M1/M2 values, mirrored across the picture box, and
' placed at the mouse again.
Imports Microsoft.VisualBasic.FileIO
Imports System.Media
Imports System.IntPtr

Partial Public Class Form1
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Appends copies of records 1 to mou_suu, each turned half a turn about the mouse point: a
    ''' point p becomes mou - (p - sen). With sen = (100, 50) and the mouse at (300, 200), a point
    ''' at (130, 70) lands at (270, 180).
    ''' </summary>
    Public Sub 行追加2()

        Dim a1, i, i3, sen, mou_suu, sen_y As Integer

        ' Val gives 0 for text with no leading number. Nothing is then copied, i2 stays 0 and 開始
        ' becomes 1, so an enabled mirror pass would start at record 1.
        mou_suu = Val(Label5.Text)



        ' Record 1 is the reference unless both its first two values are zero, in which case
        ' record 2's first pair is used.
        If data(1, 1) = 0 And data(2, 1) = 0 Then
            sen = data(1, 2)
            sen_y = data(2, 2)
        Else
            sen = data(1, 1)
            sen_y = data(2, 1)
        End If

        Dim i2 As Integer

        ' Each pass copies source record i3 into the first empty slot. The scan restarts from
        ' record 1 every time, so gaps earlier in the table are filled first.
        For i3 = 1 To mou_suu

            a1 = 1
            Do Until data(5, a1) = 0

                ' With data_suu slots full, a message is shown and the copying stops here.
                If a1 < data_suu Then
                    a1 = a1 + 1
                Else
                    MsgBox("データがいっぱいで追加できません。", MsgBoxStyle.Exclamation, "Error")
                    Exit Sub
                End If

            Loop

            i2 = a1

            ' All ten fields are copied first. Kinds that no branch below handles, such as 3, keep
            ' the source coordinates unchanged.
            For i = 1 To 10 '９ならバグ？
                data(i, i2) = data(i, i3)
            Next i

            ' Kind 1 and kinds above 3 get both coordinate pairs turned about the mouse point.
            If data(5, i2) = 1 Then
                data(1, i2) = mou_x - (data(1, i3) - sen)
                data(2, i2) = mou_y - (data(2, i3) - sen_y)
                data(3, i2) = mou_x - (data(3, i3) - sen)
                data(4, i2) = mou_y - (data(4, i3) - sen_y)
            End If

            If data(5, i2) > 3 Then
                data(1, i2) = mou_x - (data(1, i3) - sen)
                data(2, i2) = mou_y - (data(2, i3) - sen_y)
                data(3, i2) = mou_x - (data(3, i3) - sen)
                data(4, i2) = mou_y - (data(4, i3) - sen_y)
            End If

            ' For kind 2 the first pair depends on the slot just before the destination. If that
            ' slot's kind is below 3 the pair is cleared; otherwise it is copied unturned. The
            ' second pair is turned like the others.
            If data(5, i2) = 2 Then

                If data(5, i2 - 1) < 3 Then
                    data(1, i2) = 0
                    data(2, i2) = 0
                Else
                    data(1, i2) = data(1, i3)
                    data(2, i2) = data(2, i3)
                End If
                data(3, i2) = mou_x - (data(3, i3) - sen)
                data(4, i2) = mou_y - (data(4, i3) - sen_y)
            End If

            ' Kinds 60 and 61 were already turned by the branch for kinds above 3, and these
            ' checks then zero all four values. The source kind is tested, which equals the copied
            ' kind.
            If data(5, i3) = 60 Then
                data(1, i2) = 0
                data(2, i2) = 0
                data(3, i2) = 0
                data(4, i2) = 0
            End If

            If data(5, i3) = 61 Then
                data(1, i2) = 0
                data(2, i2) = 0
                data(3, i2) = 0
                data(4, i2) = 0
            End If

            文字(i2) = 文字(i3)
            フォント(i2) = フォント(i3)

            ' With 拡張設定 above 1, fields 7 to 9 are overwritten: kind 1 takes the M1 colour and
            ' every other kind takes M2.
            If 拡張設定 > 1 Then
                If data(5, i2) = 1 Then
                    data(7, i2) = M1赤
                    data(8, i2) = M1緑
                    data(9, i2) = M1青
                Else
                    data(7, i2) = M2赤
                    data(8, i2) = M2緑
                    data(9, i2) = M2青
                End If
            End If

        Next

        開始 = i2 - mou_suu + 1

        ' 開始 marks the first new record, assuming the copies landed in consecutive slots; with the
        ' last copy in slot 12 and mou_suu 3 it is 10. Settings 1 and 3 mirror the new records
        ' left to right and then place them at the mouse again.
        If 拡張設定 = 1 Or 拡張設定 = 3 Then
            ' 半分 is an Integer, so Width / 2 is rounded half to even. A width of 401 gives 200 and
            ' a mirror sum of 400, while 403 gives 202 and 404.
            Dim 半分 As Integer
            半分 = PictureBox1.Width / 2

            ' The pass runs from 開始 up to the next empty slot, so it also covers any records
            ' stored after the block. Each x becomes 2·半分 − x; an x of 0 is left alone, as is the
            ' first value of a kind-2 record.
            a1 = 開始
            Do Until data(5, a1) = 0
                If data(1, a1) <> 0 And data(5, a1) <> 2 Then
                    data(1, a1) = 半分 + 半分 - data(1, a1)
                End If

                ' A record that follows a kind-50 record has its second value replaced by 360
                ' minus it, so 90 becomes 270. For 開始 this reads the record just before the block.
                If data(5, a1 - 1) = 50 Then
                    data(2, a1) = 360 - data(2, a1)
                End If

                If data(3, a1) <> 0 Then
                    data(3, a1) = 半分 + 半分 - data(3, a1)
                End If

                a1 = a1 + 1
            Loop

            a1 = 開始
            Do Until data(5, a1) = 0
                ' Types 10 to 39 pair with the next record. This record's first and second x take
                ' the next record's second x, and the next record's second x takes this record's
                ' first x. The next record's first value becomes 180 minus its first two values, so
                ' 30 and 40 give 110.
                If data(5, a1) > 9 And data(5, a1) < 40 Then
                    ' x1 and x2 are not declared in this method, so the swapped values stay in
                    ' them after the call.
                    x1 = data(1, a1)
                    x2 = data(3, a1 + 1)
                    data(1, a1) = x2
                    data(3, a1) = x2
                    data(3, a1 + 1) = x1
                    data(1, a1 + 1) = 180 - data(1, a1 + 1) - data(2, a1 + 1)
                End If

                a1 = a1 + 1
            Loop

            ' The reference is taken again from the mirrored block, with the same zero check as at
            ' the start.
            If data(1, 開始) = 0 And data(2, 開始) = 0 Then
                sen = data(1, 開始 + 1)
                sen_y = data(2, 開始 + 1)
            Else
                sen = data(1, 開始)
                sen_y = data(2, 開始)
            End If

            ' This covers the mou_suu copied records.
            For i = 開始 To 開始 + mou_suu - 1
                If data(5, i) = 1 Then

                    ' The first record of the block, when it is kind 1, is snapped exactly onto
                    ' the mouse point. The others keep their offset from the new reference, p
                    ' becoming mou + (p - sen). With sen = (130, 180) and the mouse at (300, 200),
                    ' (150, 170) moves to (320, 190).
                    If i = 開始 Then
                        data(1, i) = mou_x

                        data(2, i) = mou_y

                        data(3, i) = mou_x

                        data(4, i) = mou_y
                    Else

                        data(1, i) = mou_x + (data(1, i) - sen)
                        data(2, i) = mou_y + (data(2, i) - sen_y)

                        data(3, i) = mou_x + (data(3, i) - sen)
                        data(4, i) = mou_y + (data(4, i) - sen_y)
                    End If
                End If

                If data(5, i) > 3 Then
                    data(1, i) = mou_x + (data(1, i) - sen)
                    data(2, i) = mou_y + (data(2, i) - sen_y)

                    data(3, i) = mou_x + (data(3, i) - sen)
                    data(4, i) = mou_y + (data(4, i) - sen_y)
                End If

                ' Kind 2 clears its first pair only after a record below kind 3; otherwise that
                ' pair keeps its mirrored value.
                If data(5, i) = 2 Then

                    If data(5, i - 1) < 3 Then
                        data(1, i) = 0
                        data(2, i) = 0
                    End If
                    data(3, i) = mou_x + (data(3, i) - sen)
                    data(4, i) = mou_y + (data(4, i) - sen_y)
                End If

                If data(5, i) = 60 Then
                    data(1, i) = 0
                    data(2, i) = 0
                    data(3, i) = 0
                    data(4, i) = 0
                End If

                If data(5, i) = 61 Then
                    data(1, i) = 0
                    data(2, i) = 0
                    data(3, i) = 0
                    data(4, i) = 0
                End If

                文字(i) = 文字(i)
                フォント(i) = フォント(i)

            Next

        End If

        開始 = i2 - mou_suu + 1
        描画()
    End Sub
    ''' <summary>
    ''' Builds the same half-turned copies as 行追加2, then passes the block to グラフィクス回転2_2 four times,
    ''' setting 開始 to the block start before each call and after the last one. The copies are then
    ''' shifted so the reference lands on the mouse and recoloured. When enabled, they are also
    ''' mirrored and placed again.
    ''' </summary>
    Public Sub 行追加3()

        Dim a1, i, i3, sen, mou_suu, sen_y As Integer

        mou_suu = Val(Label5.Text)

        If data(1, 1) = 0 And data(2, 1) = 0 Then
            sen = data(1, 2)
            sen_y = data(2, 2)
        Else
            sen = data(1, 1)
            sen_y = data(2, 1)
        End If

        Dim i2 As Integer

        For i3 = 1 To mou_suu

            a1 = 1
            Do Until data(5, a1) = 0

                ' A full table ends the method here, before グラフィクス回転2_2 and 描画 run, and the
                ' records copied so far remain.
                If a1 < data_suu Then
                    a1 = a1 + 1
                Else
                    MsgBox("データがいっぱいで追加できません。", MsgBoxStyle.Exclamation, "Error")
                    Exit Sub
                End If

            Loop

            i2 = a1


            For i = 1 To 10 '９ならバグ？
                data(i, i2) = data(i, i3)
            Next i

            ' As in 行追加2, each point p becomes mou - (p - sen), a half turn about the mouse point.
            If data(5, i2) = 1 Then
                data(1, i2) = mou_x - (data(1, i3) - sen)
                data(2, i2) = mou_y - (data(2, i3) - sen_y)
                data(3, i2) = mou_x - (data(3, i3) - sen)
                data(4, i2) = mou_y - (data(4, i3) - sen_y)
            End If

            If data(5, i2) > 3 Then
                data(1, i2) = mou_x - (data(1, i3) - sen)
                data(2, i2) = mou_y - (data(2, i3) - sen_y)
                data(3, i2) = mou_x - (data(3, i3) - sen)
                data(4, i2) = mou_y - (data(4, i3) - sen_y)
            End If

            ' Kind 2 clears or copies its first pair according to the kind of the slot before it,
            ' and turns its second pair.
            If data(5, i2) = 2 Then
                If data(5, i2 - 1) < 3 Then
                    data(1, i2) = 0
                    data(2, i2) = 0
                Else
                    data(1, i2) = data(1, i3)
                    data(2, i2) = data(2, i3)
                End If

                data(3, i2) = mou_x - (data(3, i3) - sen)
                data(4, i2) = mou_y - (data(4, i3) - sen_y)
            End If

            ' Kinds 60 and 61 end with all four values zeroed, whatever the branches above wrote.
            If data(5, i3) = 60 Then
                data(1, i2) = 0
                data(2, i2) = 0
                data(3, i2) = 0
                data(4, i2) = 0
            End If

            If data(5, i3) = 61 Then
                data(1, i2) = 0
                data(2, i2) = 0
                data(3, i2) = 0
                data(4, i2) = 0
            End If

            文字(i2) = 文字(i3)
            フォント(i2) = フォント(i3)
        Next

        開始 = i2 - mou_suu + 1

        グラフィクス回転2_2()
        開始 = i2 - mou_suu + 1
        グラフィクス回転2_2()
        開始 = i2 - mou_suu + 1
        グラフィクス回転2_2()
        開始 = i2 - mou_suu + 1
        グラフィクス回転2_2()
        開始 = i2 - mou_suu + 1
        ' The count is read from Label5 again. The reference now comes from the block at 開始, as
        ' left by the four calls, rather than from record 1.
        mou_suu = Val(Label5.Text)
        If data(1, 開始) = 0 And data(2, 開始) = 0 Then
            sen = data(1, 開始 + 1)
            sen_y = data(2, 開始 + 1)
        Else
            sen = data(1, 開始)
            sen_y = data(2, 開始)
        End If

        ' This shift has no first-record case: every kind-1 or above-3 record becomes mou + (p -
        ' sen), so a point equal to the reference lands exactly on the mouse.
        For i = 開始 To 開始 + mou_suu - 1
            If data(5, i) = 1 Then
                data(1, i) = mou_x + (data(1, i) - sen)
                data(2, i) = mou_y + (data(2, i) - sen_y)

                data(3, i) = mou_x + (data(3, i) - sen)
                data(4, i) = mou_y + (data(4, i) - sen_y)
            End If

            If data(5, i) > 3 Then
                data(1, i) = mou_x + (data(1, i) - sen)
                data(2, i) = mou_y + (data(2, i) - sen_y)

                data(3, i) = mou_x + (data(3, i) - sen)
                data(4, i) = mou_y + (data(4, i) - sen_y)
            End If

            ' Kind 2 clears its first pair after a record below kind 3; otherwise that pair is
            ' left as the calls left it.
            If data(5, i) = 2 Then
                If data(5, i - 1) < 3 Then
                    data(1, i) = 0
                    data(2, i) = 0
                End If
                data(3, i) = mou_x + (data(3, i) - sen)
                data(4, i) = mou_y + (data(4, i) - sen_y)
            End If

            If data(5, i) = 60 Then
                data(1, i) = 0
                data(2, i) = 0
                data(3, i) = 0
                data(4, i) = 0
            End If

            If data(5, i) = 61 Then
                data(1, i) = 0
                data(2, i) = 0
                data(3, i) = 0
                data(4, i) = 0
            End If

            文字(i) = 文字(i)
            フォント(i) = フォント(i)
            ' Recolouring happens in this pass, after the calls, with kind 1 taking M1 and the
            ' rest M2.
            If 拡張設定 > 1 Then
                If data(5, i) = 1 Then
                    data(7, i) = M1赤
                    data(8, i) = M1緑
                    data(9, i) = M1青
                Else
                    data(7, i) = M2赤
                    data(8, i) = M2緑
                    data(9, i) = M2青
                End If
            End If
        Next

        開始 = i2 - mou_suu + 1

        ' With 拡張設定 1 or 3, the block is mirrored, pairs of kinds 10 to 39 are swapped, and the
        ' block is shifted once more, in the same steps as 行追加2.
        If 拡張設定 = 1 Or 拡張設定 = 3 Then
            Dim 半分 As Integer
            半分 = PictureBox1.Width / 2

            a1 = 開始
            Do Until data(5, a1) = 0
                If data(1, a1) <> 0 And data(5, a1) <> 2 Then
                    data(1, a1) = 半分 + 半分 - data(1, a1)
                End If

                ' For 開始 this reads the kind of the record before the block.
                If data(5, a1 - 1) = 50 Then
                    data(2, a1) = 360 - data(2, a1)
                End If

                If data(3, a1) <> 0 Then
                    data(3, a1) = 半分 + 半分 - data(3, a1)
                End If

                a1 = a1 + 1
            Loop

            a1 = 開始
            Do Until data(5, a1) = 0
                ' Same pairing as in 行追加2: this record's first x and the next record's second x
                ' trade places. The next record's first value becomes 180 minus its first two
                ' values.
                If data(5, a1) > 9 And data(5, a1) < 40 Then
                    x1 = data(1, a1)
                    x2 = data(3, a1 + 1)
                    data(1, a1) = x2
                    data(3, a1) = x2
                    data(3, a1 + 1) = x1
                    data(1, a1 + 1) = 180 - data(1, a1 + 1) - data(2, a1 + 1)
                End If

                a1 = a1 + 1
            Loop

            If data(1, 開始) = 0 And data(2, 開始) = 0 Then
                sen = data(1, 開始 + 1)
                sen_y = data(2, 開始 + 1)
            Else
                sen = data(1, 開始)
                sen_y = data(2, 開始)
            End If

            For i = 開始 To 開始 + mou_suu - 1
                If data(5, i) = 1 Then

                    ' Only the block's first record snaps onto the mouse; later kind-1 records
                    ' keep their offsets.
                    If i = 開始 Then
                        data(1, i) = mou_x

                        data(2, i) = mou_y

                        data(3, i) = mou_x

                        data(4, i) = mou_y
                    Else

                        data(1, i) = mou_x + (data(1, i) - sen)
                        data(2, i) = mou_y + (data(2, i) - sen_y)

                        data(3, i) = mou_x + (data(3, i) - sen)
                        data(4, i) = mou_y + (data(4, i) - sen_y)
                    End If
                End If

                If data(5, i) > 3 Then
                    data(1, i) = mou_x + (data(1, i) - sen)
                    data(2, i) = mou_y + (data(2, i) - sen_y)

                    data(3, i) = mou_x + (data(3, i) - sen)
                    data(4, i) = mou_y + (data(4, i) - sen_y)
                End If

                If data(5, i) = 2 Then

                    If data(5, i - 1) < 3 Then
                        data(1, i) = 0
                        data(2, i) = 0
                    End If
                    data(3, i) = mou_x + (data(3, i) - sen)
                    data(4, i) = mou_y + (data(4, i) - sen_y)
                End If

                If data(5, i) = 60 Then
                    data(1, i) = 0
                    data(2, i) = 0
                    data(3, i) = 0
                    data(4, i) = 0
                End If

                If data(5, i) = 61 Then
                    data(1, i) = 0
                    data(2, i) = 0
                    data(3, i) = 0
                    data(4, i) = 0
                End If

                文字(i) = 文字(i)
                フォント(i) = フォント(i)

            Next
        End If

        開始 = i2 - mou_suu + 1
        描画()

    End Sub
    ''' <summary>
    ''' Appends copies of records 1 to mou_suu shifted, not turned: each point p becomes mou + (p -
    ''' sen). The block is then passed to グラフィクス回転3 with データ追加 set to 4, and データ追加 is set back to 1
    ''' afterwards. The copies are then shifted again and recoloured. When enabled, they are also
    ''' mirrored.
    ''' </summary>
    Public Sub 行追加4()

        Dim a1, i, i3, sen, mou_suu, sen_y As Integer

        mou_suu = Val(Label5.Text)



        If data(1, 1) = 0 And data(2, 1) = 0 Then
            sen = data(1, 2)
            sen_y = data(2, 2)
        Else
            sen = data(1, 1)
            sen_y = data(2, 1)
        End If

        Dim i2 As Integer

        For i3 = 1 To mou_suu

            a1 = 1
            Do Until data(5, a1) = 0

                ' A full table ends the method here, skipping グラフィクス回転3 and 描画, and データ追加 is left
                ' untouched.
                If a1 < data_suu Then
                    a1 = a1 + 1
                Else
                    MsgBox("データがいっぱいで追加できません。", MsgBoxStyle.Exclamation, "Error")
                    Exit Sub
                End If

            Loop

            i2 = a1

            For i = 1 To 10 '９ならバグ？
                data(i, i2) = data(i, i3)
            Next i

            ' With sen = (100, 50) and the mouse at (300, 200), a point at (130, 70) becomes (330,
            ' 220).
            If data(5, i2) = 1 Then
                data(1, i2) = mou_x + (data(1, i3) - sen)
                data(2, i2) = mou_y + (data(2, i3) - sen_y)
                data(3, i2) = mou_x + (data(3, i3) - sen)
                data(4, i2) = mou_y + (data(4, i3) - sen_y)
            End If

            If data(5, i2) > 3 Then
                data(1, i2) = mou_x + (data(1, i3) - sen)
                data(2, i2) = mou_y + (data(2, i3) - sen_y)
                data(3, i2) = mou_x + (data(3, i3) - sen)
                data(4, i2) = mou_y + (data(4, i3) - sen_y)
            End If

            ' Kind 2 takes its first pair from the source only after a record of kind 3 or above,
            ' and shifts its second pair.
            If data(5, i2) = 2 Then

                If data(5, i2 - 1) < 3 Then
                    data(1, i2) = 0
                    data(2, i2) = 0
                Else
                    data(1, i2) = data(1, i3)
                    data(2, i2) = data(2, i3)
                End If
                data(3, i2) = mou_x + (data(3, i3) - sen)
                data(4, i2) = mou_y + (data(4, i3) - sen_y)
            End If

            ' Kinds 60 and 61 are zeroed after the shift above has run on them.
            If data(5, i3) = 60 Then
                data(1, i2) = 0
                data(2, i2) = 0
                data(3, i2) = 0
                data(4, i2) = 0
            End If

            If data(5, i3) = 61 Then
                data(1, i2) = 0
                data(2, i2) = 0
                data(3, i2) = 0
                data(4, i2) = 0
            End If

            文字(i2) = 文字(i3)
            フォント(i2) = フォント(i3)
        Next

        開始 = i2 - mou_suu + 1
        データ追加 = 4
        グラフィクス回転3()
        データ追加 = 1
        開始 = i2 - mou_suu + 1
        ' After グラフィクス回転3 the reference is taken from the block itself, and the block's first
        ' kind-1 record is snapped onto the mouse below.
        mou_suu = Val(Label5.Text)
        If data(1, 開始) = 0 And data(2, 開始) = 0 Then
            sen = data(1, 開始 + 1)
            sen_y = data(2, 開始 + 1)
        Else
            sen = data(1, 開始)
            sen_y = data(2, 開始)
        End If

        For i = 開始 To 開始 + mou_suu - 1
            If data(5, i) = 1 Then

                ' If the first record is kind 1, all four of its values become the mouse point.
                ' Every other record keeps its offset from the reference.
                If i = 開始 Then
                    data(1, i) = mou_x

                    data(2, i) = mou_y

                    data(3, i) = mou_x

                    data(4, i) = mou_y
                Else
                    data(1, i) = mou_x + (data(1, i) - sen)
                    data(2, i) = mou_y + (data(2, i) - sen_y)

                    data(3, i) = mou_x + (data(3, i) - sen)
                    data(4, i) = mou_y + (data(4, i) - sen_y)
                End If

            End If

            If data(5, i) > 3 Then
                data(1, i) = mou_x + (data(1, i) - sen)
                data(2, i) = mou_y + (data(2, i) - sen_y)

                data(3, i) = mou_x + (data(3, i) - sen)
                data(4, i) = mou_y + (data(4, i) - sen_y)
            End If

            ' Kind 2 clears its first pair after a record below kind 3 and shifts only its second
            ' pair.
            If data(5, i) = 2 Then

                If data(5, i - 1) < 3 Then
                    data(1, i) = 0
                    data(2, i) = 0
                End If
                data(3, i) = mou_x + (data(3, i) - sen)
                data(4, i) = mou_y + (data(4, i) - sen_y)
            End If

            If data(5, i) = 60 Then
                data(1, i) = 0
                data(2, i) = 0
                data(3, i) = 0
                data(4, i) = 0
            End If

            If data(5, i) = 61 Then
                data(1, i) = 0
                data(2, i) = 0
                data(3, i) = 0
                data(4, i) = 0
            End If

            文字(i) = 文字(i)
            フォント(i) = フォント(i)

            ' Fields 7 to 9 get M1 for kind 1 and M2 for the rest when 拡張設定 is above 1.
            If 拡張設定 > 1 Then
                If data(5, i) = 1 Then
                    data(7, i) = M1赤
                    data(8, i) = M1緑
                    data(9, i) = M1青
                Else
                    data(7, i) = M2赤
                    data(8, i) = M2緑
                    data(9, i) = M2青
                End If
            End If

        Next

        開始 = i2 - mou_suu + 1


        ' Settings 1 and 3 mirror the block across 2·半分, swap the paired records, and place the
        ' block at the mouse again.
        If 拡張設定 = 1 Or 拡張設定 = 3 Then
            Dim 半分 As Integer
            半分 = PictureBox1.Width / 2

            a1 = 開始
            Do Until data(5, a1) = 0
                If data(1, a1) <> 0 And data(5, a1) <> 2 Then
                    data(1, a1) = 半分 + 半分 - data(1, a1)
                End If

                ' A kind-50 record before this one turns its second value into 360 minus it.
                If data(5, a1 - 1) = 50 Then
                    data(2, a1) = 360 - data(2, a1)
                End If

                If data(3, a1) <> 0 Then
                    data(3, a1) = 半分 + 半分 - data(3, a1)
                End If

                a1 = a1 + 1
            Loop

            a1 = 開始
            Do Until data(5, a1) = 0
                ' Kinds 10 to 39 exchange x values with the next record and rewrite that record's
                ' first value as 180 minus its first two.
                If data(5, a1) > 9 And data(5, a1) < 40 Then
                    x1 = data(1, a1)
                    x2 = data(3, a1 + 1)
                    data(1, a1) = x2
                    data(3, a1) = x2
                    data(3, a1 + 1) = x1
                    data(1, a1 + 1) = 180 - data(1, a1 + 1) - data(2, a1 + 1)
                End If

                a1 = a1 + 1
            Loop

            If data(1, 開始) = 0 And data(2, 開始) = 0 Then
                sen = data(1, 開始 + 1)
                sen_y = data(2, 開始 + 1)
            Else
                sen = data(1, 開始)
                sen_y = data(2, 開始)
            End If

            For i = 開始 To 開始 + mou_suu - 1
                If data(5, i) = 1 Then

                    ' The first kind-1 record goes exactly to the mouse; the rest move by mou + (p
                    ' - sen).
                    If i = 開始 Then
                        data(1, i) = mou_x

                        data(2, i) = mou_y

                        data(3, i) = mou_x

                        data(4, i) = mou_y
                    Else

                        data(1, i) = mou_x + (data(1, i) - sen)
                        data(2, i) = mou_y + (data(2, i) - sen_y)

                        data(3, i) = mou_x + (data(3, i) - sen)
                        data(4, i) = mou_y + (data(4, i) - sen_y)
                    End If
                End If

                If data(5, i) > 3 Then
                    data(1, i) = mou_x + (data(1, i) - sen)
                    data(2, i) = mou_y + (data(2, i) - sen_y)

                    data(3, i) = mou_x + (data(3, i) - sen)
                    data(4, i) = mou_y + (data(4, i) - sen_y)
                End If

                If data(5, i) = 2 Then

                    If data(5, i - 1) < 3 Then
                        data(1, i) = 0
                        data(2, i) = 0
                    End If
                    data(3, i) = mou_x + (data(3, i) - sen)
                    data(4, i) = mou_y + (data(4, i) - sen_y)
                End If

                If data(5, i) = 60 Then
                    data(1, i) = 0
                    data(2, i) = 0
                    data(3, i) = 0
                    data(4, i) = 0
                End If

                If data(5, i) = 61 Then
                    data(1, i) = 0
                    data(2, i) = 0
                    data(3, i) = 0
                    data(4, i) = 0
                End If

                文字(i) = 文字(i)
                フォント(i) = フォント(i)

            Next
        End If

        描画()

    End Sub

    ''' <summary>
    ''' Repeats the block just before the first empty slot: those mou_suu records are copied again
    ''' and shifted so their reference point lands on the mouse. With the first empty slot at 21 and
    ''' mou_suu 4, records 17 to 20 are copied into 21 onward.
    ''' </summary>
    Public Sub 行追加5()

        Dim a1, i, i3, sen, mou_suu, sen_y As Integer

        mou_suu = Val(Label5.Text)

        ' This scan finds where the used records end. A full table stops here with nothing copied.
        a1 = 1
        Do Until data(5, a1) = 0

            If a1 < data_suu Then
                a1 = a1 + 1
            Else
                MsgBox("データがいっぱいで追加できません。", MsgBoxStyle.Exclamation, "Error")
                Exit Sub
            End If

        Loop

        Dim i4 As Integer
        Dim i2 As Integer
        ' The source block starts at i2 = a1 - mou_suu, whichever mou_suu records precede the
        ' first empty slot.
        i2 = a1 - mou_suu

        ' The reference comes from the source block's first record, or its second when the first
        ' pair is both zero.
        If data(1, i2) = 0 And data(2, i2) = 0 Then
            sen = data(1, i2 + 1)
            sen_y = data(2, i2 + 1)
        Else
            sen = data(1, i2)
            sen_y = data(2, i2)
        End If

        ' Every write goes to an empty slot at or after a1, which lies beyond the source block, so
        ' the records still to be read are not overwritten.
        For i3 = i2 To i2 + mou_suu - 1


            a1 = 1
            Do Until data(5, a1) = 0

                If a1 < data_suu Then
                    a1 = a1 + 1
                Else
                    MsgBox("データがいっぱいで追加できません。", MsgBoxStyle.Exclamation, "Error")
                    Exit Sub
                End If

            Loop

            i4 = a1


            For i = 1 To 10 '９ならバグ？
                data(i, i4) = data(i, i3)
            Next i

            ' Kind 1 and kinds above 3 move by mou + (p - sen), keeping their shape.
            If data(5, i4) = 1 Then
                data(1, i4) = mou_x + (data(1, i3) - sen)
                data(2, i4) = mou_y + (data(2, i3) - sen_y)
                data(3, i4) = mou_x + (data(3, i3) - sen)
                data(4, i4) = mou_y + (data(4, i3) - sen_y)
            End If

            If data(5, i4) > 3 Then
                data(1, i4) = mou_x + (data(1, i3) - sen)
                data(2, i4) = mou_y + (data(2, i3) - sen_y)
                data(3, i4) = mou_x + (data(3, i3) - sen)
                data(4, i4) = mou_y + (data(4, i3) - sen_y)
            End If

            ' For the first copy, the slot before i4 is the last source record, so its kind
            ' decides whether kind 2 keeps its first pair.
            If data(5, i4) = 2 Then
                If data(5, i4 - 1) < 3 Then
                    data(1, i4) = 0
                    data(2, i4) = 0
                Else
                    data(1, i4) = data(1, i3)
                    data(2, i4) = data(2, i3)
                End If

                data(3, i4) = mou_x + (data(3, i3) - sen)
                data(4, i4) = mou_y + (data(4, i3) - sen_y)
            End If

            If data(5, i3) = 60 Then
                data(1, i4) = 0
                data(2, i4) = 0
                data(3, i4) = 0
                data(4, i4) = 0
            End If

            If data(5, i3) = 61 Then
                data(1, i4) = 0
                data(2, i4) = 0
                data(3, i4) = 0
                data(4, i4) = 0
            End If

            文字(i4) = 文字(i3)
            フォント(i4) = フォント(i3)
            ' Recolouring uses M1 for kind 1 and M2 otherwise when 拡張設定 is above 1.
            If 拡張設定 > 1 Then
                If data(5, i4) = 1 Then
                    data(7, i4) = M1赤
                    data(8, i4) = M1緑
                    data(9, i4) = M1青
                Else
                    data(7, i4) = M2赤
                    data(8, i4) = M2緑
                    data(9, i4) = M2青
                End If
            End If

        Next

        開始 = i4 - mou_suu + 1

        ' 開始 is derived from the last copy, i4, so it assumes the copies filled consecutive slots.
        ' Settings 1 and 3 then mirror and re-place them.
        If 拡張設定 = 1 Or 拡張設定 = 3 Then
            Dim 半分 As Integer
            半分 = PictureBox1.Width / 2

            a1 = 開始
            Do Until data(5, a1) = 0
                If data(1, a1) <> 0 And data(5, a1) <> 2 Then
                    data(1, a1) = 半分 + 半分 - data(1, a1)
                End If

                If data(5, a1 - 1) = 50 Then
                    data(2, a1) = 360 - data(2, a1)
                End If

                If data(3, a1) <> 0 Then
                    data(3, a1) = 半分 + 半分 - data(3, a1)
                End If

                a1 = a1 + 1
            Loop

            a1 = 開始
            Do Until data(5, a1) = 0
                ' Kinds 10 to 39 pair with the next record as in the other methods, and x1 and x2
                ' keep the last swapped values.
                If data(5, a1) > 9 And data(5, a1) < 40 Then
                    x1 = data(1, a1)
                    x2 = data(3, a1 + 1)
                    data(1, a1) = x2
                    data(3, a1) = x2
                    data(3, a1 + 1) = x1
                    data(1, a1 + 1) = 180 - data(1, a1 + 1) - data(2, a1 + 1)
                End If

                a1 = a1 + 1
            Loop

            ' The reference is read again from the mirrored block before the final placement.
            If data(1, 開始) = 0 And data(2, 開始) = 0 Then
                sen = data(1, 開始 + 1)
                sen_y = data(2, 開始 + 1)
            Else
                sen = data(1, 開始)
                sen_y = data(2, 開始)
            End If



            For i = 開始 To 開始 + mou_suu - 1
                If data(5, i) = 1 Then

                    ' The block's first record snaps onto the mouse when it is kind 1; the rest
                    ' shift by their offset from the reference.
                    If i = 開始 Then
                        data(1, i) = mou_x

                        data(2, i) = mou_y

                        data(3, i) = mou_x

                        data(4, i) = mou_y
                    Else

                        data(1, i) = mou_x + (data(1, i) - sen)
                        data(2, i) = mou_y + (data(2, i) - sen_y)

                        data(3, i) = mou_x + (data(3, i) - sen)
                        data(4, i) = mou_y + (data(4, i) - sen_y)
                    End If
                End If

                If data(5, i) > 3 Then
                    data(1, i) = mou_x + (data(1, i) - sen)
                    data(2, i) = mou_y + (data(2, i) - sen_y)

                    data(3, i) = mou_x + (data(3, i) - sen)
                    data(4, i) = mou_y + (data(4, i) - sen_y)
                End If

                ' Kind 2 clears its first pair after a record below kind 3 and shifts its second
                ' pair.
                If data(5, i) = 2 Then

                    If data(5, i - 1) < 3 Then
                        data(1, i) = 0
                        data(2, i) = 0
                    End If
                    data(3, i) = mou_x + (data(3, i) - sen)
                    data(4, i) = mou_y + (data(4, i) - sen_y)
                End If

                If data(5, i) = 60 Then
                    data(1, i) = 0
                    data(2, i) = 0
                    data(3, i) = 0
                    data(4, i) = 0
                End If

                If data(5, i) = 61 Then
                    data(1, i) = 0
                    data(2, i) = 0
                    data(3, i) = 0
                    data(4, i) = 0
                End If

                文字(i) = 文字(i)
                フォント(i) = フォント(i)

            Next
        End If

        開始 = i4 - mou_suu + 1

        描画()

    End Sub

End Class

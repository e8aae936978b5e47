' Editing commands for a drawing held in the form-level array data, where each index is one
' record: columns 1 to 4 hold coordinates or angles, column 5 a type code, and columns 6 to 10
' further attributes. A list of records ends at the first record whose type is 0, and a coordinate
' of 0 is treated as unset, so nearly every pass skips zero values. The commands cover undo,
' mirroring, mirrored copies, centring, shifts by the form size, forcing lines horizontal or
' vertical, and line width. Most of them edit data in place, then call センタリング and 線情報 and redraw
' through 描画 or paint描画, as chosen by 従来描画. They share the form-level suu, i, ren and 拡張設定, read
' Label5 as a number, and treat a nonzero type in slot 10000 as a signal to redraw the background.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    '                            '線種、円の始点角度、円の終点角度、空白,複数データ読込
    '                            '文字
    Public ポイント数 As Integer

    ''' <summary>
    ''' Set by the two copy routines to the original record count, so the endpoint swap pass after
    ''' copying starts from that index.
    ''' </summary>
    Public j As Integer      '配列変数

    ''' <summary>
    ''' Removes the last record, or a small group of records, and redraws. With fewer than four
    ''' records it clears the whole list, resets the point counter and sets ren to 1. Otherwise it
    ''' finds the end by scanning rather than trusting suu.
    ''' </summary>
    Private Sub 一つ戻す()

        ' Below four records no partial removal is tried; every slot from index 0 up to 9999 is
        ' wiped.
        If suu < 4 Then
            If ポイント数 > 0 Then
                Label5.Text = Str(0)
                ポイント数 = 0
            End If
            Refresh()
            suu = 0
            ' Slot 10000 lies outside this range, so the column-5 marker checked at the end
            ' survives the wipe.
            For i = suu To 9999
                data(1, i) = 0
                data(2, i) = 0
                data(3, i) = 0
                data(4, i) = 0
                data(5, i) = 0
                data(6, i) = 0
                data(7, i) = 0
                data(8, i) = 0
                data(9, i) = 0
            Next
            ' When 多角形 is 1, the counter in Label5 is raised by one after the wipe, so it reads 1
            ' after being reset to 0.
            If 多角形 = 1 Then
                Label5.Text = Str(Val(Label5.Text) + 1)
            End If
            ren = 1
        Else
            Dim 赤保存 As Integer
            Dim 緑保存 As Integer
            Dim ika As Integer
            Dim k As Integer

            suu = 1

            ' Scans to the first record with type 0, then steps back to the last filled record;
            ' with records 1 to 7 filled, suu ends at 7.
            While data(5, suu) <> 0

                suu = suu + 1
            End While
            suu = suu - 1
            If suu <> 0 Then

                ' A trailing record of type 4, 5 or 6 is removed together with the record before
                ' it.
                If data(5, suu) = 4 Or data(5, suu) = 5 Or data(5, suu) = 6 Then
                    suu = suu - 1       'こうすると最後に画いたパラメータは削除される
                End If
                ' If the record four places back is type 8 or 9, clearing starts there and removes
                ' five records at once; suu = 10 with type 8 at index 6 clears 6 through 10.
                If suu > 4 Then
                    If data(5, suu - 4) = 8 Or data(5, suu - 4) = 9 Then
                        suu = suu - 4
                    End If
                End If
                赤保存 = data(7, suu - 1)
                緑保存 = data(8, suu - 1)
                ika = data(9, suu - 1)
                ' Columns 1 to 9 are cleared from suu upward, so the record at suu itself is the
                ' first one dropped.
                For i = suu To 9999
                    data(1, i) = 0
                    data(2, i) = 0
                    data(3, i) = 0
                    data(4, i) = 0
                    data(5, i) = 0
                    data(6, i) = 0
                    data(7, i) = 0
                    data(8, i) = 0
                    data(9, i) = 0
                Next
                If 多角形 = 1 Then
                    Label5.Text = Str(Val(Label5.Text) + 1)
                End If
                ' When cycling with points counted, one point is taken back off both Label5 and
                ' ポイント数.
                If サイクル > 0 And ポイント数 > 0 Then
                    Label5.Text = Str(Val(Label5.Text) - 1)
                    ポイント数 -= 1
                End If
                ' In 碁盤 mode this also clears the record before the first empty slot, and suu ends
                ' on that record.
                If 碁盤 = 1 Then
                    For k = 1 To 9999
                        If data(5, k) = 0 Then
                            suu = k
                            suu = suu - 1
                            data(5, suu) = 0
                            Exit For
                        End If
                    Next
                End If
                ' 描画タイプ is 1 in mode 1 and 0 in every other mode.
                If 拡張設定 = 1 Then
                    描画タイプ = 1

                Else
                    描画タイプ = 0

                End If


                ' In mode 2 nothing is redrawn, and a message box reports the deletion instead.
                If 拡張設定 <> 2 Then
                    If 従来描画 = 1 Then
                        描画()
                    Else
                        paint描画()
                    End If
                Else
                    MsgBox("最後のデータを削除しました。")

                End If
                線情報()
            End If
        End If
        ' A nonzero type in slot 10000 means a background exists, so it is drawn again after the
        ' undo.
        If (data(5, 10000) <> 0) Then


            背景描画()


        End If
    End Sub
    ''' <summary>
    ''' Walks suu back to the nearest type-1 record, then zeroes the type of every record after it
    ''' up to the end, keeping the type-1 record itself. It relies on a type-1 record existing at or
    ''' before suu. Clearing only column 5 is enough to cut the list, because every scan stops at
    ''' the first zero type.
    ''' </summary>
    Public Sub 連続線削除()


        While data(5, suu) <> 1

            suu -= 1
        End While
        suu += 1
        While data(5, suu) <> 0

            data(5, suu) = 0
            suu += 1
        End While

        ' Always redraws through paint描画 here, whatever 従来描画 says, then sets ren to 2 and restores
        ' the default cursor.
        paint描画()
        ren = 2
        PictureBox1.Cursor = Cursors.Default
    End Sub
    Private Sub 一つ戻すToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 一つ戻すToolStripMenuItem.Click
        一つ戻す()

    End Sub

    Private Sub センタリングToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles センタリングToolStripMenuItem.Click
        ' Refresh repaints the control before the coordinates move and are drawn again.
        Refresh()
        センタリング()
        If 従来描画 = 1 Then
            描画()
        Else
            paint描画()
        End If

    End Sub

    Private Sub 拡大ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 拡大ToolStripMenuItem.Click
        拡大()
    End Sub

    Private Sub 縮小ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 縮小ToolStripMenuItem.Click
        縮小()

    End Sub

    ''' <summary>
    ''' Flips the drawing upside down about the horizontal centre line of PictureBox1. It then swaps
    ''' start and end points for types 10 to 39, re-centres, updates line info and redraws.
    ''' </summary>
    Private Sub 下反転ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 下反転ToolStripMenuItem.Click

        Dim x3 As Integer
        Dim y4 As Integer

        x3 = PictureBox1.Width / 2
        ' Height / 2 is a floating division rounded into the Integer; a height of 400 gives y4 =
        ' 200.
        y4 = PictureBox1.Height / 2

        i = 1
        While data(5, i) <> 0

            ' y becomes 2·y4 − y, so with y4 = 200 a value of 50 becomes 350. Zero values stay
            ' unset, and column 2 of type-2 records is not mirrored.
            If data(2, i) <> 0 And data(5, i) <> 2 Then
                data(2, i) = (y4 + y4) - data(2, i)

            End If
            ' For the record after a type-50 record, column 2 becomes 180 minus itself.
            If data(5, i - 1) = 50 Then
                ' This record's column 2 was already mirrored above when nonzero, so both steps
                ' apply to it in turn.
                data(2, i) = 180 - data(2, i)

            End If

            If data(4, i) <> 0 Then

                data(4, i) = (y4 + y4) - data(4, i)
            End If

            i += 1
        End While
        i = 1
        While data(5, i) <> 0  '反転にしたがい始点終点の逆転も行う
            If data(5, i) > 9 And data(5, i) < 40 Then '始点、終点の逆転
                ' Records i and i+1 trade their vertical values: the old column 4 of i+1 becomes
                ' both columns 2 and 4 of i, and the old column 2 of i moves to column 4 of i+1.
                y1 = data(2, i)
                y2 = data(4, i + 1)
                data(2, i) = y2
                data(4, i) = y2
                data(4, i + 1) = y1
                ' The next record's column 1 becomes 360 minus its columns 1 and 2; values of 30
                ' and 60 give 270.
                data(1, i + 1) = 360 - data(1, i + 1) - data(2, i + 1)
            End If
            i += 1
        End While
        ' The flipped figure is re-centred before line info and redraw.
        Refresh()
        センタリング()
        線情報()
        If 従来描画 = 1 Then
            描画()
        Else
            paint描画()
        End If

    End Sub

    ''' <summary>
    ''' Left-to-right counterpart of the downward flip, working on columns 1 and 3 about the
    ''' vertical centre line. The angle adjustments use 360 and 180 the other way round.
    ''' </summary>
    Private Sub 右反転ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 右反転ToolStripMenuItem.Click
        Dim x3 As Integer
        x3 = PictureBox1.Width / 2

        i = 1
        While data(5, i) <> 0

            If data(1, i) <> 0 And data(5, i) <> 2 Then
                ' With a width of 600, x3 = 300 and x = 100 becomes 500.
                data(1, i) = (x3 + x3) - data(1, i)
            End If

            ' For the record after a type-50 record, column 2 becomes 360 minus itself.
            If data(5, i - 1) = 50 Then
                data(2, i) = 360 - data(2, i)
            End If

            If data(3, i) <> 0 Then
                data(3, i) = (x3 + x3) - data(3, i)
            End If

            i += 1
        End While
        i = 1
        While data(5, i) <> 0  '反転にしたがい始点終点の逆転も行う
            If data(5, i) > 9 And data(5, i) < 40 Then '始点、終点の逆転
                x1 = data(1, i)
                x2 = data(3, i + 1)
                data(1, i) = x2
                data(3, i) = x2
                data(3, i + 1) = x1
                ' The next record's column 1 becomes 180 minus its columns 1 and 2; 30 and 60 give
                ' 90.
                data(1, i + 1) = 180 - data(1, i + 1) - data(2, i + 1)
            End If
            i += 1
        End While
        Refresh()
        センタリング()
        線情報()
        If 従来描画 = 1 Then
            描画()
        Else
            paint描画()
        End If

    End Sub

    ''' <summary>
    ''' Adds a mirrored copy below. The figure is centred, then shifted so its largest coordinates
    ''' sit 太さ short of the picture centre. Each record is then duplicated after the last one with
    ''' its y values mirrored about the centre line. The form-level suu is left at the original
    ''' count.
    ''' </summary>
    Private Sub 下コピーToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles 下コピーToolStripMenuItem1.Click

        センタリング()

        Dim max1 As Integer
        Dim max2 As Integer
        Dim x3 As Integer
        Dim y4 As Integer
        Dim yy3 As Integer
        Dim yy4 As Integer

        x3 = PictureBox1.Width / 2
        y4 = PictureBox1.Height / 2

        i = 1
        ' max1 is the largest x from columns 1 and 3, and max2 the largest y from columns 2 and 4;
        ' both start at 0, so negative values never count.
        While data(5, i) <> 0 'SETnituitemax1andmax2
            If data(1, i) > max1 And data(5, i) <> 2 Then
                max1 = data(1, i)
            End If
            If data(2, i) > max2 And data(5, i) <> 2 Then
                max2 = data(2, i)
            End If
            If data(3, i) > max1 Then
                max1 = data(3, i)
            End If
            If data(4, i) > max2 Then
                max2 = data(4, i)
            End If
            i += 1
        End While

        ' Subtracting these puts the largest x and y at centre − 太さ; max2 = 300, y4 = 200 and 太さ =
        ' 3 give yy4 = 103 and a new maximum of 197.
        yy3 = max1 - x3 + 太さ
        yy4 = max2 - y4 + 太さ

        i = 1
        While data(5, i) <> 0 'subtractfromdata
            If data(1, i) <> 0 And data(5, i) <> 2 Then
                data(1, i) = data(1, i) - yy3
            End If
            If data(2, i) <> 0 And data(5, i) <> 2 Then
                data(2, i) = data(2, i) - yy4
            End If
            If data(3, i) <> 0 Then
                data(3, i) = data(3, i) - yy3
            End If
            If data(4, i) <> 0 Then
                data(4, i) = data(4, i) - yy4
            End If
            i += 1
        End While
        ' i stops at the first empty record, so suu is the record count, and the copies fill
        ' indices suu+1 to 2·suu.
        suu = i - 1

        j = suu
        ' Each copy keeps its x and mirrors its y as 2·y4 − y; with y4 = 200, an original 197
        ' becomes 203, leaving a gap of twice 太さ between the halves.
        For i = 1 To suu 'STEPupdatedatafromcopy
            If data(1, i) <> 0 And data(5, i) <> 2 Then
                data(1, i + suu) = data(1, i)
            End If
            ' For the record after a type-50 record, the 文字 entry one slot back and the フォント entry
            ' at the same slot are carried over to the copy.
            If data(5, i - 1) = 50 Then
                文字(i + suu - 1) = 文字(i - 1)
                フォント(i + suu) = フォント(i)
            End If
            If data(2, i) <> 0 And data(5, i) <> 2 Then
                data(2, i + suu) = (y4 + y4) - data(2, i)
            End If
            ' Such records take column 1 unchanged and column 2 as 180 minus the original,
            ' replacing the mirrored value.
            If data(5, i - 1) = 50 Then
                data(1, i + suu) = data(1, i)
                data(2, i + suu) = 180 - data(2, i)
            End If
            If data(3, i) <> 0 Then
                data(3, i + suu) = data(3, i)
            End If
            If data(4, i) <> 0 Then
                data(4, i + suu) = (y4 + y4) - data(4, i)
            End If

            ' Type and columns 6 to 10 are copied as they are; coordinate columns are written only
            ' when the source value is nonzero.
            data(5, i + suu) = data(5, i)
            data(6, i + suu) = data(6, i)
            data(7, i + suu) = data(7, i)
            data(8, i + suu) = data(8, i)
            data(9, i + suu) = data(9, i)
            data(10, i + suu) = data(10, i)
        Next i

        ' The swap pass runs from index j, the last original record, to the end of the list,
        ' exchanging columns 2 and 4 as in the downward flip but leaving column 1 alone.
        i = j
        While data(5, i) <> 0 '上下反転した時の始点終点の入れ替え
            If data(5, i) > 9 And data(5, i) < 40 Then
                y1 = data(2, i)
                y2 = data(4, i + 1)
                data(2, i) = y2
                data(4, i) = y2
                data(4, i + 1) = y1
            End If
            i += 1
        End While
        ' Line info is updated before the combined figure is centred and redrawn.
        Refresh()

        線情報()
        センタリング()
        If 従来描画 = 1 Then
            描画()
        Else
            paint描画()

        End If

    End Sub

    Private Sub 右コピーToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles 右コピーToolStripMenuItem1.Click
        右コピー()
    End Sub
    ''' <summary>
    ''' Adds a mirrored copy to the right, with the same steps as the downward copy but x and y
    ''' exchanged. Its local i and suu hide the form-level fields, so the form's suu is not changed
    ''' here.
    ''' </summary>
    Public Sub 右コピー()
        センタリング()
        Dim max1 As Integer
        Dim max2 As Integer
        Dim x3 As Integer
        Dim y4 As Integer
        Dim xx3 As Integer
        Dim xx4 As Integer
        Dim i As Integer
        Dim suu As Integer

        x3 = PictureBox1.Width / 2
        y4 = PictureBox1.Height / 2

        i = 1
        While data(5, i) <> 0 'SETnituitemax1andmax2
            If data(1, i) > max1 And data(5, i) <> 2 Then
                max1 = data(1, i)
            End If
            If data(2, i) > max2 And data(5, i) <> 2 Then
                max2 = data(2, i)
            End If
            If data(3, i) > max1 Then
                max1 = data(3, i)
            End If
            If data(4, i) > max2 Then
                max2 = data(4, i)
            End If
            i += 1
        End While

        ' The horizontal gap uses the number shown in Label5 instead of 太さ; with Label5 at 0, the
        ' largest x lands exactly on the centre line.
        xx3 = max1 - x3 + Val(Label5.Text)
        xx4 = max2 - y4 + 太さ

        i = 1
        While data(5, i) <> 0 'subtractfromdata
            If data(1, i) <> 0 And data(5, i) <> 2 Then
                data(1, i) = data(1, i) - xx3
            End If
            If data(2, i) <> 0 And data(5, i) <> 2 Then
                data(2, i) = data(2, i) - xx4
            End If
            If data(3, i) <> 0 Then
                data(3, i) = data(3, i) - xx3
            End If
            If data(4, i) <> 0 Then
                data(4, i) = data(4, i) - xx4
            End If
            i += 1
        End While
        suu = i - 1

        j = suu
        For i = 1 To suu 'STEPupdatedatafromcopy
            If data(1, i) <> 0 And data(5, i) <> 2 Then
                ' Copies mirror x about x3; with x3 = 300, an original 290 becomes 310.
                data(1, i + suu) = x3 + x3 - data(1, i)
            End If
            If data(5, i - 1) = 50 Then
                文字(i + suu - 1) = 文字(i - 1)
                フォント(i + suu) = フォント(i)
            End If
            If data(2, i) <> 0 And data(5, i) <> 2 Then
                data(2, i + suu) = data(2, i)
            End If
            ' For the record after a type-50 record, column 1 is copied without mirroring and
            ' column 2 becomes 360 minus the original.
            If data(5, i - 1) = 50 Then
                data(1, i + suu) = data(1, i)
                data(2, i + suu) = 360 - data(2, i)
            End If
            If data(3, i) <> 0 Then
                data(3, i + suu) = x3 + x3 - data(3, i)
            End If
            If data(4, i) <> 0 Then
                data(4, i + suu) = data(4, i)
            End If

            data(5, i + suu) = data(5, i)
            data(6, i + suu) = data(6, i)
            data(7, i + suu) = data(7, i)
            data(8, i + suu) = data(8, i)
            data(9, i + suu) = data(9, i)
            data(10, i + suu) = data(10, i)
        Next i

        ' The swap pass on columns 1 and 3 runs from j onward and makes no change to the next
        ' record's column 1.
        i = j
        While data(5, i) <> 0 '左右反転した時の始点終点の入れ替え
            If data(5, i) > 9 And data(5, i) < 40 Then
                x1 = data(1, i)
                x2 = data(3, i + 1)
                data(1, i) = x2
                data(3, i) = x2
                data(3, i + 1) = x1
            End If
            i += 1
        End While
        Refresh()

        線情報()
        センタリング()
        If 従来描画 = 1 Then
            描画()
        Else
            paint描画()

        End If
    End Sub


    ''' <summary>
    ''' Moves the drawing so its bounding box sits in the middle of PictureBox1. It measures the box
    ''' over every record except type 100, shifts every nonzero coordinate by one offset, and leaves
    ''' the form-level suu at the first empty index. The locals x1, y1, x2 and y2 hide the
    ''' form-level fields of the same names.
    ''' </summary>
    Public Sub センタリング()

        Dim x1 As Single
        Dim y1 As Single
        Dim x2 As Single
        Dim x4 As Single
        Dim y2 As Single
        Dim y4 As Single

        ' The minimum starts at the picture size and the maximum at 0, so an empty list leaves
        ' nothing to move.
        x1 = PictureBox1.Width
        y1 = PictureBox1.Height
        x2 = 0
        y2 = 0
        i = 1
        suu = 1
        While data(5, suu) <> 0
            suu += 1
        End While
        While data(5, i) <> 0  'STEPsearchs3
            If data(5, i) <> 100 Then


                ' Types 60, 61 and 70 have columns 3 and 4 forced to 0 both here and after the
                ' shift. Their columns 1 and 2 are left out of both the measurement and the shift.
                If data(5, i) = 60 Or data(5, i) = 61 Or data(5, i) = 70 Then
                    data(3, i) = 0
                    data(4, i) = 0
                End If
                If data(1, i) <> 0 And data(5, i) <> 2 And data(5, i) < 60 Then
                    If x1 > data(1, i) Then
                        x1 = data(1, i)
                    End If

                End If
                If data(2, i) <> 0 And data(5, i) <> 2 And data(5, i) < 60 Then
                    If y1 > data(2, i) Then
                        y1 = data(2, i)
                    End If
                End If
                ' Columns 3 and 4 count for any record type whenever they are nonzero.
                If data(3, i) <> 0 Then
                    If x1 > data(3, i) Then
                        x1 = data(3, i)
                    End If
                End If

                If data(4, i) <> 0 Then
                    If y1 > data(4, i) Then
                        y1 = data(4, i)
                    End If
                End If
                If data(1, i) > x2 And data(5, i) <> 2 And data(5, i) < 60 Then
                    x2 = data(1, i)

                End If

                If data(2, i) > y2 And data(5, i) <> 2 And data(5, i) < 60 Then


                    y2 = data(2, i)
                End If
                If data(3, i) > x2 Then
                    x2 = data(3, i)
                End If
                If data(4, i) > y2 Then
                    y2 = data(4, i)

                End If
            End If
            i += 1
        End While
        i = 1
        ' x4 is where the left edge must go: a width of 600 and a box from 100 to 300 give x4 =
        ' 200, moving 100 to 200 and 300 to 400, centred on 300.
        x4 = PictureBox1.Width / 2 - (x2 - x1) / 2  '中心点に割り当てる
        y4 = PictureBox1.Height / 2 - (y2 - y1) / 2   'x4,y4に中心点を作る
        While data(5, i) <> 0
            If data(5, i) <> 100 Then
                ' Each coordinate moves by x4 − x1 or y4 − y1, while zero values stay zero.
                If data(1, i) <> 0 And data(5, i) <> 2 And data(5, i) < 60 Then
                    data(1, i) = data(1, i) - x1 + x4

                End If
                If data(2, i) <> 0 And data(5, i) <> 2 And data(5, i) < 60 Then
                    data(2, i) = data(2, i) - y1 + y4

                End If
                If data(3, i) <> 0 Then
                    data(3, i) = data(3, i) - x1 + x4


                End If
                If data(4, i) <> 0 Then
                    data(4, i) = data(4, i) - y1 + y4

                End If
                If data(5, i) = 60 Or data(5, i) = 61 Or data(5, i) = 70 Then
                    data(3, i) = 0
                    data(4, i) = 0
                End If
            End If
            i += 1


        End While
        線情報()

    End Sub
    ''' <summary>
    ''' Uses the form's own size rather than PictureBox1: half the height shifts y and half the
    ''' width shifts x. Only nonzero coordinates move, and there is no redraw beyond Refresh and
    ''' 線情報.
    ''' </summary>
    Public Sub 回転センタリング()     '画像を-H,-Wだけずらす

        Dim a As Single
        Dim b As Single


        ' A form height of 600 gives a = −300.
        a = Me.Height
        a = 0 - a


        a = a / 2
        b = Me.Width
        b = 0 - b
        b = b / 2                 'この部分は適宜数字を代入してもかまわない

        i = 1
        While data(5, i) <> 0
            If data(1, i) <> 0 And data(5, i) <> 2 Then
                data(1, i) = data(1, i) + b

            End If

            If data(2, i) <> 0 And data(5, i) <> 2 Then
                data(2, i) = data(2, i) + a

            End If
            If data(3, i) <> 0 Then
                data(3, i) = data(3, i) + b

            End If

            If data(4, i) <> 0 Then
                data(4, i) = data(4, i) + a
            End If

            i += 1

        End While


        Refresh()

        線情報()

    End Sub


    ''' <summary>
    ''' Shifts the drawing by an offset chosen from 回転角 using the form's width and height, then
    ''' refreshes and updates line info. Angles 0, 270 and 315, and any angle not listed, leave both
    ''' offsets at 0.
    ''' </summary>
    Public Sub 回転センタリング2()

        Dim x1 As Single
        Dim y1 As Single

        'ここから回転処理
        '回転移動
        Select Case 回転角


            Case Is = 0              '  ☆☆☆☆☆x,yが初期座標、x2、y2が移動後の座標

                '0度の場合の平行移動          x2=x1     そこでx1とx2は一致する
                'y2=y1

                ' 45度の場合の平行移動
            Case Is = 45
                ' At 45 degrees on an 800 by 600 form, x moves by +400 and y by −300.
                x1 = Me.Width / 2
                y1 = 0 - Me.Height / 2
                'x1は＋y1は－
            Case Is = 90
                '90度の場合、ｘ1,|y|  どちらも正にしないと画面外へ行ってしまう。
                x1 = Me.Height / 2
                y1 = 0 - Me.Width / 2
            Case Is = 135

                x1 = 0 - Me.Height / 2
                y1 = Me.Width / 2
            Case Is = 180

                x1 = Me.Width / 2
                y1 = Me.Height / 2
            Case Is = 225
                '右下45度　　　　　　不許可データ－２
                '左上
                x1 = Me.Height / 2
                ' At 225 degrees, half the height is used for both offsets.
                y1 = Me.Height / 2      '横幅＋縦幅としても同じこと
            Case Is = 270
            Case Is = 315
                'x,yに対して計算する

        End Select
        ' A zero 太さ is raised to 1 before the coordinates move.
        If 太さ = 0 Then
            太さ = 1
        End If
        i = 1
        While data(5, i) <> 0
            If data(1, i) <> 0 And data(5, i) <> 2 Then
                data(1, i) = data(1, i) + x1

                ' A coordinate that lands exactly on 0 is nudged by 0.01, because every pass here
                ' treats 0 as unset and would skip it from then on.
                If data(1, i) = 0 Then
                    data(1, i) = data(1, i) + 0.01
                End If

            End If

            If data(2, i) <> 0 And data(5, i) <> 2 Then
                data(2, i) = data(2, i) + y1

                If data(2, i) = 0 Then
                    data(2, i) = data(2, i) + 0.01
                End If
            End If

            If data(3, i) <> 0 Then
                data(3, i) = data(3, i) + x1

                If data(3, i) = 0 Then
                    data(3, i) = data(3, i) + 0.01
                End If
            End If

            If (data(4, i) <> 0) Then
                data(4, i) = data(4, i) + y1
                If data(4, i) = 0 Then
                    data(4, i) = data(4, i) + 0.01
                End If

            End If

            i += 1

        End While


        Refresh()

        線情報()

    End Sub


    Private Sub 再描画ToolStripMenuItem7_Click(sender As Object, e As EventArgs) Handles 再描画ToolStripMenuItem7.Click
        ' Redraws with the renderer chosen by 従来描画, then refreshes line info.
        If 従来描画 = 1 Then
            描画()
        Else
            paint描画()
        End If

        線情報()
    End Sub


    Private Sub 間隔ToolStripMenuItem7_Click(sender As Object, e As EventArgs) Handles 間隔ToolStripMenuItem7.Click
        ' Always redraws through 描画 with 描画タイプ set to 1, whatever 従来描画 says, then restores the
        ' background if slot 10000 is set.
        Refresh()

        描画タイプ = 1
        描画()

        線情報()
        If (data(5, 10000) <> 0) Then

            背景描画()

        End If

    End Sub

    ''' <summary>
    ''' Makes lines horizontal according to 拡張設定. Modes 1 and 2 work group by group, with the group
    ''' size read from Label5, and mode 3 levels the current run. Any other mode levels only the
    ''' last record. When suu is 1 or less, only the background check runs.
    ''' </summary>
    Private Sub 真横ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 真横ToolStripMenuItem.Click
        Dim z1 As Integer
        Dim z2 As Integer
        Dim z3 As Integer
        Dim z4 As Integer
        Dim z11 As Integer
        Refresh()
        If suu <= 1 Then

        Else
            ' Mode 1 gives every later group the y values of the first group.
            If 拡張設定 = 1 And Val(Label5.Text) <> 0 Then
                MsgBox("真横に変換します。", , "編　集")
                z3 = Val(Label5.Text)
                z1 = 1
                While (data(5, z1) <> 0)
                    z1 += 1
                End While
                z4 = z1 - 1
                ' The record count divided by the group size is rounded into an Integer, with
                ' halves going to the even neighbour: 10/4 gives 2 and 14/4 gives 4.
                z2 = z4 / z3

                For z1 = 1 To z2
                    For z11 = 1 To z3
                        ' Record z11 + z1·z3 takes columns 2 and 4 of record z11; with a group
                        ' size of 4, records 5 and 9 both take record 1's values.
                        data(2, z11 + z1 * z3) = data(2, z11)
                        data(4, z11 + z1 * z3) = data(4, z11)
                        ' Type-2 records in those groups have columns 1 and 2 cleared.
                        If data(5, z11 + z1 * z3) = 2 Then
                            data(1, z11 + z1 * z3) = 0
                            data(2, z11 + z1 * z3) = 0

                        End If
                    Next z11
                Next z1
                拡張設定 = 0
                拡張設定ToolStripMenuItem.BackColor = Color.White

                拡張２設定ToolStripMenuItem.BackColor = Color.White

                ' Append mode ends along with the extended mode, and its highlights are reset.
                If (データ追加 = 1) Then
                    データ追加 = 0

                    Label5.BackColor = Color.White

                    直前のデータを追加ToolStripMenuItem.BackColor = Color.White


                End If

            ElseIf 拡張設定 = 2 And Val(Label5.Text) <> 0 Then
                ' In mode 2 the fixed height is column 4 of record z3 + 1, the first record of the
                ' second group.
                MsgBox("横軸を固定して真横に変換します。", , "編　集")
                z3 = Val(Label5.Text)
                z4 = data(4, z3 + 1)
                z1 = 1
                While (data(5, z1) <> 0)
                    z1 += 1
                End While
                z1 -= 1
                z2 = z1 / z3

                For z1 = 1 To z2
                    For z11 = 1 To z3

                        ' Only positions whose first-group record is type 1 change: column 2 is
                        ' lowered to the fixed height if it lies above it, and column 4 is set to
                        ' that height.
                        If (data(5, z11) = 1) Then


                            If (data(2, z11 + z1 * z3) > z4) Then
                                data(2, z11 + z1 * z3) = z4
                            End If
                            data(4, z11 + z1 * z3) = z4
                        End If
                        If (data(5, z11 + z1 * z3) = 2) Then
                            data(1, z11 + z1 * z3) = 0
                            data(2, z11 + z1 * z3) = 0

                        End If
                    Next z11
                Next z1

                拡張設定 = 0

                拡張設定ToolStripMenuItem.BackColor = Color.White

                拡張２設定ToolStripMenuItem.BackColor = Color.White
                If (データ追加 = 1) Then
                    データ追加 = 0

                    Label5.BackColor = Color.White
                    直前のデータを追加ToolStripMenuItem.BackColor = Color.White


                End If
            Else
                ' Mode 3 gives every record after the nearest type-1 record that record's column
                ' 4, then returns without the final background check.
                If 拡張設定 = 3 Then
                    MsgBox("一連の横軸を固定して真横に変換します。", , "編　集")

                    While data(5, suu) <> 1
                        suu = suu - 1
                    End While
                    y = data(4, suu)
                    suu = suu + 1
                    While data(5, suu) <> 0
                        data(4, suu) = y
                        suu = suu + 1
                    End While

                    paint描画()
                    ren = 2
                    PictureBox1.Cursor = Cursors.Default
                    拡張設定 = 0
                    拡張設定ToolStripMenuItem.BackColor = Color.White
                    拡張２設定ToolStripMenuItem.BackColor = Color.White
                    Return
                End If


                ' Outside the extended modes only the last record changes: it copies the previous
                ' record's column 4, lowered by 0.00001 when its column 3 is smaller than the
                ' previous one's.
                If data(3, suu) < data(3, suu - 1) Then
                    data(4, suu) = data(4, suu - 1) - 0.00001
                Else
                    data(4, suu) = data(4, suu - 1)

                End If

            End If

            If 従来描画 = 1 Then
                描画()
            Else
                paint描画()
            End If
            線情報()
            ' After any conversion, ren becomes 2 and the cursor returns to default.
            ren = 2
            PictureBox1.Cursor = Cursors.Default
        End If

        If (data(5, 10000) <> 0) Then

            背景描画()
        End If
    End Sub

    ''' <summary>
    ''' Vertical counterpart of 真横, working on columns 1 and 3 instead of 2 and 4, with the same
    ''' modes and group arithmetic.
    ''' </summary>
    Private Sub 真縦ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles 真縦ToolStripMenuItem1.Click
        Dim z1 As Integer
        Dim z2 As Integer
        Dim z3 As Integer
        Dim z4 As Integer
        Dim z11 As Integer
        Refresh()
        If suu <= 1 Then

        Else
            If 拡張設定 = 1 And Val(Label5.Text) <> 0 Then
                MsgBox("真縦に変換します。", , "編　集")
                z3 = Val(Label5.Text)
                z1 = 1
                While (data(5, z1) <> 0)
                    z1 += 1
                End While
                z4 = z1 - 1
                z2 = z4 / z3


                For z1 = 1 To z2
                    For z11 = 1 To z3


                        data(1, z11 + z1 * z3) = data(1, z11)
                        data(3, z11 + z1 * z3) = data(3, z11)
                        If data(5, z11 + z1 * z3) = 2 Then
                            data(1, z11 + z1 * z3) = 0
                            data(2, z11 + z1 * z3) = 0

                        End If
                    Next z11
                Next z1
                拡張設定 = 0

                拡張設定ToolStripMenuItem.BackColor = Color.White

                拡張２設定ToolStripMenuItem.BackColor = Color.White

                If (データ追加 = 1) Then
                    データ追加 = 0

                    Label5.BackColor = Color.White
                    直前のデータを追加ToolStripMenuItem.BackColor = Color.White


                End If
            ElseIf 拡張設定 = 2 And Val(Label5.Text) <> 0 Then
                MsgBox("縦軸を固定して真縦に変換します。", , "編　集")
                z3 = Val(Label5.Text)
                ' Mode 2 takes the fixed x from column 1 of record z3 + 1 and sets columns 1 and 3
                ' of matching type-1 positions to it, with no capping.
                z4 = data(1, z3 + 1)
                z1 = 1
                While (data(5, z1) <> 0)
                    z1 += 1
                End While
                z1 -= 1
                z2 = z1 / z3


                For z1 = 1 To z2
                    For z11 = 1 To z3
                        If (data(5, z11) = 1) Then
                            data(1, z11 + z1 * z3) = z4
                            data(3, z11 + z1 * z3) = z4
                        End If
                        If (data(5, z11 + z1 * z3) = 2) Then
                            data(1, z11 + z1 * z3) = 0
                            data(2, z11 + z1 * z3) = 0

                        End If

                    Next z11
                Next z1
                拡張設定 = 0

                拡張設定ToolStripMenuItem.BackColor = Color.White

                拡張２設定ToolStripMenuItem.BackColor = Color.White
                If (データ追加 = 1) Then
                    データ追加 = 0

                    Label5.BackColor = Color.White
                    直前のデータを追加ToolStripMenuItem.BackColor = Color.White


                End If
            Else
                If 拡張設定 = 3 Then
                    MsgBox("一連の縦軸を固定して真縦に変換します。", , "編　集")

                    ' Mode 3 copies column 3 of the nearest type-1 record into column 3 of each
                    ' later record.
                    While data(5, suu) <> 1
                        suu = suu - 1
                    End While
                    x = data(3, suu)
                    suu = suu + 1
                    While data(5, suu) <> 0
                        data(3, suu) = x
                        suu = suu + 1
                    End While


                    paint描画()
                    ren = 2
                    PictureBox1.Cursor = Cursors.Default
                    拡張設定 = 0
                    拡張設定ToolStripMenuItem.BackColor = Color.White
                    拡張２設定ToolStripMenuItem.BackColor = Color.White
                    Return
                End If
                ' Otherwise the last record simply takes the previous record's column 3, with no
                ' offset.
                data(3, suu) = data(3, suu - 1)
            End If

            If 従来描画 = 1 Then
                描画()
            Else
                paint描画()
            End If
            線情報()
            ren = 2
            PictureBox1.Cursor = Cursors.Default
        End If

        If data(5, 10000) <> 0 Then


            背景描画()


        End If

    End Sub
    ''' <summary>
    ''' Applies a line width. When MIDI拡張設定 is 8 or more, it sets 太さ and the spinner to 16 and
    ''' returns. Otherwise, with records present, it writes into column 6 and redraws.
    ''' </summary>
    Private Sub 入りToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles 入りToolStripMenuItem1.Click
        If MIDI拡張設定 >= 8 Then
            太さ = 16
            NumericUpDown1.Value = 16
            線情報()
            Return
        End If
        If suu > 1 Then


            ' In append mode every type-1 record gets the current 太さ; otherwise column 6 of record
            ' suu − 1 is set to 1.
            If (データ追加 = 1) Then
                i = 1
                While data(5, i) <> 0

                    If data(5, i) = 1 Then
                        data(6, i) = 太さ

                    End If

                    i += 1
                End While

            Else
                data(6, suu - 1) = 1
            End If
            If 従来描画 = 1 Then
                描画()
            Else
                paint描画()
            End If
        End If

    End Sub


End Class

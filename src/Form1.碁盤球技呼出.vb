' Edits and shows the shared drawing table: data holds columns 1 to 10 per row (coordinates in 1
' to 4, a kind code in 5, colour in 7 to 9), with 文字 and フォント holding per-row text and font name.
' The row-adding methods copy existing rows to the mouse position (mou_x, mou_y), raise suu or
' move 開始, and then call 描画(). The menu handlers load preset row files or background images, reset
' the M1/M2 colours, thickness and 描画タイプ, and then redraw. Other handlers shift or crop
' PictureBox1's image, and 碁盤記録 writes one row's number and text beside the board.
Imports System
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.Drawing.Printing
Imports System.IO

Partial Public Class Form1
  Inherits System.Windows.Forms.Form

  '
  Public Sub 行追加0()
    Dim a, b, c, d, e, f, i As Integer
    Dim 追加開始 As Integer

    ' Val turns non-numeric text into 0, and the For loop below then runs zero times, so nothing
    ' is copied but the mirror step and redraw still run.
    a = Val(Label5.Text)    '行追加数
    b = 1
    ' Finds the first empty row (0 in column 5); the a rows just before it are the block being
    ' copied. If no empty row is found below data_suu, a message is shown and nothing is added.
    Do Until data(5, b) = 0 '行追加位置
      If b < data_suu Then b = b + 1 Else MsgBox("データがいっぱいで追加できません。", MsgBoxStyle.Exclamation, "Error") : Exit Sub
    Loop
    追加開始 = b
    ' Each new row i takes source row c = i - a, so the a rows just above the first empty row are
    ' repeated after it: an empty row 8 with a = 3 copies rows 5, 6 and 7 into rows 8, 9 and 10.
    For i = 追加開始 To 追加開始 + a - 1  '行数分ループ
      c = i - a              '行数分移動
      ' Leaving here also skips the mirror step and 描画(), so the rows copied so far stay
      ' unmirrored and are not redrawn.
      If i > data_suu Then Exit Sub
      For b = 1 To 10
        data(b, i) = data(b, c)
      Next
      ' For a kind-70 row, the loop counter and source index both move on, so the rest of this
      ' pass writes the following row and the For loop resumes after it.
      If data(5, i) = 70 Then   '文字中央行追加
        i = i + 1
        c = c + 1
      End If
      If data(5, i - 1) = 60 And i = 追加開始 + 1 Then
        MsgBox("ペイントの前にLineを入れて下さい。", MsgBoxStyle.Exclamation, "Error")
      Else
        data(1, i) = mou_x
        If data(5, i - 1) < 16 And data(5, i - 1) > 9 Then
        Else   '文字書込み
          data(2, i) = mou_y
        End If
        data(3, i) = mou_x
        data(4, i) = mou_y
      End If
      If data(5, i) = 2 Then
        data(1, i) = 0
        If data(5, i - 1) < 16 And data(5, i - 1) > 9 Then
        Else
          data(2, i) = 0
        End If
      End If
      ' The new position is the mouse plus the source row's end point (columns 3 and 4) measured
      ' from the first copied row's start point: mou_x 200, source column 3 at 150 and the first
      ' row's column 1 at 100 give 250.
      data(1, i) = mou_x + (data(3, c) - data(1, 追加開始 - a))
      ' Column 2 keeps its copied value when the row above has a kind from 10 to 15.
      If data(5, i - 1) < 16 And data(5, i - 1) > 9 Then
      Else   '文字書込み
        data(2, i) = mou_y + (data(4, c) - data(2, 追加開始 - a))
      End If
      data(3, i) = mou_x + (data(3, c) - data(1, 追加開始 - a))
      data(4, i) = mou_y + (data(4, c) - data(2, 追加開始 - a))
      文字(i) = 文字(c)
      フォント(i) = フォント(c)
      If 拡張設定 > 1 Then
        If data(5, i) = 1 Then
        End If
      End If
    Next
    開始 = 追加開始
    ' (d + d) - x reflects x about the picture's vertical centre line: a width of 800 gives d =
    ' 400, and x = 100 becomes 700.
    If 拡張設定 = 1 Or 拡張設定 = 3 Then  '鏡
      d = PictureBox1.Width / 2
      b = 開始
      Do Until data(5, b) = 0
        ' A zero in column 1 is treated as unset and left at zero, and kind-2 rows keep their
        ' column 1.
        If data(1, b) <> 0 And data(5, b) <> 2 Then
          data(1, b) = (d + d) - data(1, b)
        End If
        ' The row after a kind-50 row has its column 2 changed to 360 minus itself, so 30 becomes
        ' 330.
        If data(5, b - 1) = 50 Then   '文字
          data(2, b) = 360 - data(2, b)
        End If
        If data(3, b) <> 0 Then   '矢印開始点
          data(3, b) = (d + d) - data(3, b)
        End If
        b = b + 1
      Loop
      b = 開始
      Do Until data(5, b) = 0
        ' Kinds 10 to 39 work on this row and the next: this row's columns 1 and 3 take the next
        ' row's column 3, the next row's column 3 takes this row's column 1, and the next row's
        ' column 1 becomes 180 minus its columns 1 and 2, e.g. 40 and 20 give 120.
        If data(5, b) > 9 And data(5, b) < 40 Then   '反転図印
          x1 = data(1, b)
          x2 = data(3, b + 1)
          data(1, b) = x2
          data(3, b) = x2
          data(3, b + 1) = x1
          data(1, b + 1) = 180 - data(1, b + 1) - data(2, b + 1)
        End If
        b = b + 1
      Loop
      ' The reference point is the first new row's start, or the next row's start when the first
      ' row is at 0,0. All rows below are moved by their offset from this point.
      If data(1, 開始) = 0 And data(2, 開始) = 0 Then   '複写点
        e = data(1, 開始 + 1)
        f = data(2, 開始 + 1)
      Else
        e = data(1, 開始)
        f = data(2, 開始)
      End If
      ' Covers the a copied rows, from 開始 to 開始 + a - 1.
      For i = 開始 To 開始 + a - 1
        ' For a line row, the first new row is placed exactly at the mouse. Later rows keep their
        ' offset: e = 300, data(1, i) = 350 and mou_x = 100 give 150.
        If data(5, i) = 1 Then   '線
          If i = 開始 Then
            data(1, i) = mou_x
            data(2, i) = mou_y
            data(3, i) = mou_x
            data(4, i) = mou_y
          Else
            data(1, i) = mou_x + (data(1, i) - e)
            data(2, i) = mou_y + (data(2, i) - f)
            data(3, i) = mou_x + (data(3, i) - e)
            data(4, i) = mou_y + (data(4, i) - f)
          End If
        End If
        If data(5, i) > 3 Then   '図印
          data(1, i) = mou_x + (data(1, i) - e)
          data(2, i) = mou_y + (data(2, i) - f)
          data(3, i) = mou_x + (data(3, i) - e)
          data(4, i) = mou_y + (data(4, i) - f)
        End If
        ' For a kind-2 row, only the end point is moved. Its start point is cleared to 0,0 when
        ' the row above has a kind below 3.
        If data(5, i) = 2 Then   '文字
          If data(5, i - 1) < 3 Then
            data(1, i) = 0
            data(2, i) = 0
          End If
          data(3, i) = mou_x + (data(3, i) - e)
          data(4, i) = mou_y + (data(4, i) - f)
        End If
        文字(i) = 文字(i)
        フォント(i) = フォント(i)
        If 拡張設定 > 1 Then
          If data(5, i) = 1 Then   '線
          End If
        End If
      Next
    End If   '鏡
    描画()
  End Sub
  '
  Public Sub 行追加()
    Dim i As Integer

    ' Copies the last two rows (suu - 1 and suu) into suu + 1 and suu + 2 and moves suu on by two.
    ' With suu of 1 or less, nothing is added but the picture is still redrawn.
    If suu > 1 Then
      If 文字(suu - 1) <> "" Then
        For i = 1 To 9
          data(i, suu + 1) = data(i, suu - 1)
          data(i, suu + 2) = data(i, suu)
        Next
        ' A text pair: the new first row starts at the mouse, the new first row takes the text and
        ' the new second row takes the font name.
        data(1, suu + 1) = mou_x
        data(2, suu + 1) = mou_y
        文字(suu + 1) = 文字(suu - 1)
        フォント(suu + 2) = フォント(suu)
        suu = suu + 2
      Else
        For i = 1 To 9
          data(i, suu + 1) = data(i, suu - 1)
          data(i, suu + 2) = data(i, suu)
        Next
        ' Without text, the new pair spans 太さ centred on the mouse (太さ 20 and mou_x 100 give 90 to
        ' 110) and takes the current 赤, 緑 and 青.
        data(1, suu + 1) = mou_x - (太さ / 2)
        data(2, suu + 1) = mou_y - (太さ / 2)
        data(3, suu + 1) = mou_x - (太さ / 2)
        data(4, suu + 1) = mou_y - (太さ / 2)
        data(3, suu + 2) = mou_x + (太さ / 2)
        data(4, suu + 2) = mou_y + (太さ / 2)
        data(7, suu + 2) = 赤
        data(8, suu + 2) = 緑
        data(9, suu + 2) = 青
        suu = suu + 2
      End If
    End If
    描画()
  End Sub
  '
  Public Sub カレンダー行追加()
    Dim i As Integer

    ' 開始 ends at suu - 2, the row just before the new pair; with suu of 1 or less nothing is
    ' added but 開始 still changes.
    If suu > 1 Then

      ' In the text case, only columns 1 to 6 are copied, and both new rows take the current
      ' colour instead of the copied one.
      If 文字(suu - 1) <> "" Then
        For i = 1 To 6
          data(i, suu + 1) = data(i, suu - 1)   '座標コピー
          data(i, suu + 2) = data(i, suu)   '座標コピー
        Next
        data(7, suu + 1) = 赤   '色定義
        data(7, suu + 2) = 赤   '色定義
        data(8, suu + 1) = 緑   '色定義
        data(8, suu + 2) = 緑   '色定義
        data(9, suu + 1) = 青   '色定義
        data(9, suu + 2) = 青   '色定義

        data(1, suu + 1) = mou_x
        data(2, suu + 1) = mou_y
        文字(suu + 1) = 文字(suu - 1)
        フォント(suu + 2) = フォント(suu)
        suu = suu + 2
      Else
        For i = 1 To 9
          data(i, suu + 1) = data(i, suu - 1)   '座標コピー
          data(i, suu + 2) = data(i, suu)   '座標コピー
        Next
        data(1, suu + 1) = mou_x
        data(2, suu + 1) = mou_y
        data(3, suu + 1) = mou_x  '矢印
        data(4, suu + 1) = mou_y   '矢印
        ' The new end point keeps the earlier pair's vector from its start to its end: a start x
        ' of 100 and an end x of 160 put the new end at mou_x + 60.
        data(3, suu + 2) = mou_x - (data(1, suu - 1) - data(3, suu))  '矢印
        data(4, suu + 2) = mou_y - (data(2, suu - 1) - data(4, suu))  '矢印
        data(7, suu + 2) = 赤   '色定義
        data(8, suu + 2) = 緑   '色定義
        data(9, suu + 2) = 青   '色定義
        suu = suu + 2
      End If

    End If
    開始 = suu - 2
    描画()

  End Sub
  '
  Public Sub 碁盤記録()
    Dim x As Integer

    ' Draws straight onto PictureBox1's surface, not into its Image. Each block of 35 rows takes
    ' its own column: x is 670, 780 or 890, then 1010, 1130 or 1250 (steps of 110, then 120), and
    ' y is 20 pixels per row, so suu 40 lands at 780, 81. From suu 211 on, nothing is drawn.
    Dim g As Graphics = PictureBox1.CreateGraphics()
    'SolidBrushのColorプロパティにColor構造体を代入
    '(黒で塗りつぶす)
    myBrush.Color = Color.FromArgb(0, 0, 0)

    '座標変更
    If suu < 36 Then g.TranslateTransform(670, (suu - 1) * 20 + 1)
    If suu > 35 And suu < 71 Then g.TranslateTransform(780, (suu - 36) * 20 + 1)
    If suu > 70 And suu < 106 Then g.TranslateTransform(890, (suu - 71) * 20 + 1)
    If suu > 105 And suu < 141 Then g.TranslateTransform(1010, (suu - 106) * 20 + 1)
    If suu > 140 And suu < 176 Then g.TranslateTransform(1130, (suu - 141) * 20 + 1)
    If suu > 175 And suu < 211 Then g.TranslateTransform(1250, (suu - 176) * 20 + 1)
    g.ScaleTransform(1, 1)
    Dim fnt As New Font("ＭＳ Ｐゴシック", 14)

    '文字列の描画
    If suu < 211 Then
      ' One-digit numbers get a leading space so they line up with two-digit numbers.
      If suu > 9 Then
        g.DrawString(suu & " " & 文字(suu), fnt, myBrush, 0, 0)
      Else
        g.DrawString(" " & suu & " " & 文字(suu), fnt, myBrush, 0, 0)
      End If

    End If
    fnt.Dispose()
    g.Dispose()
    ' Under 描画タイプ 4 this blocks the UI thread for Label5 × 100 ms per row (Label5 "3" gives 300
    ' ms). Rows whose column 7 is 230, and the first row, get no pause.
    If 描画タイプ = 4 And suu > 1 And data(7, suu) <> 230 Then
      '一時停止
      x = Val(Label5.Text) * 100
      System.Threading.Thread.Sleep(x)
    End If
  End Sub
  '
  Private Sub 碁盤ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles 碁盤ToolStripMenuItem.Click
    作業フォルダ = "\碁盤"
    'ファイルを読み込むStreamReaderオブジェクトを作成する
    Dim sr As StreamReader
    ' The file is read as Shift-JIS. Its first line holds 回転角 in field 0, and also サイクル in field 1
    ' when the line has exactly one comma.
    sr = New StreamReader(stCurrentDir & "\碁盤\碁盤.txt", System.Text.Encoding.GetEncoding("shift-jis"))
    Dim sp As String()
    Dim a, b As Integer

    PictureBox1.Image = Nothing
    背景 = 0
    描画データ初期化()   '座標ボタン１本目の項目
    Dim line As String = sr.ReadLine()    '１行目座標ボタンの設定
    sp = line.Split(",")
    If sp(0) <> "" Then
      回転角 = sp(0)    '文字列
    End If
    '
    a = 1
    ' Counts fields: a starts at 1 and goes up by one per comma, so "30,5" gives 2.
    For b = 1 To Len(line)  ' , カンマの数
      If Mid(line, b, 1) = "," Then
        a = a + 1
      End If
    Next
    If a = 2 Then
      サイクル = Val(sp(1))
    End If
    Call 線情報()  '画面左上に点線を表示
    '
    line = sr.ReadLine()    '２行目以降
    ' Loaded rows start at index 10000.
    i = 10000
    While Not IsNothing(line)
      ' Lines whose Val is 0, such as blank lines, are skipped. Each loaded line needs at least 11
      ' fields.
      If Val(line) <> Nothing AndAlso line.Split(",")(0) <> "" Then
        sp = line.Split(",")
        data(1, i) = Val(sp(1))      '座標
        data(2, i) = Val(sp(2))      '座標
        data(3, i) = Val(sp(3))      '座標
        data(4, i) = Val(sp(4))      '座標
        data(5, i) = Val(sp(5))      '座標ボタン
        data(6, i) = Val(sp(6))      '座標使用中フラグ
        data(7, i) = Val(sp(7))      '色
        data(8, i) = Val(sp(8))      '色
        data(9, i) = Val(sp(9))      '色
        ' Kinds 60, 61 and 70 never keep an end point from the file.
        If data(5, i) = 60 Or data(5, i) = 61 Or data(5, i) = 70 Then '文字列
          data(3, i) = 0 : data(4, i) = 0    '座標
        End If
        ' Only values above 255 are clamped, so negative colour values pass through.
        If data(7, i) > 255 Then data(7, i) = 255 '色
        If data(8, i) > 255 Then data(8, i) = 255 '色
        If data(9, i) > 255 Then data(9, i) = 255 '色
        ' Field 10 has three uses: text for a kind-50 row, the font name for the row just after a
        ' kind-50 row, and a number in column 10 for any other row.
        If data(5, i) = 50 Then    '文字
          文字(i) = sp(10)   '文字列
        ElseIf data(5, i - 1) = 50 Then    'フォント
          フォント(i) = sp(10)   'フォント
        Else
          data(10, i) = Val(sp(10))
        End If
      End If
      line = sr.ReadLine()
      ' i moves on for every line read, including skipped ones, so each row index follows its
      ' line's position in the file.
      i = i + 1
    End While
    sr.Close()
    碁盤 = 1
    赤 = 0
    緑 = 0
    青 = 0
    ' M2 is set to black and M1 to white. The drawing colour is set back to black only after 描画()
    ' has run with white.
    PictureBox6.BackColor = Color.FromArgb(赤, 緑, 青)
    M2赤 = 赤
    M2緑 = 緑
    M2青 = 青
    赤 = 255
    緑 = 255
    青 = 255
    PictureBox5.BackColor = Color.FromArgb(赤, 緑, 青)
    M1赤 = 赤
    M1緑 = 緑
    M1青 = 青
    太さ = 35
    NumericUpDown1.Value = 太さ
    PictureBox7.Refresh()
    描画タイプ = 2
    Me.Refresh()   '再描画
    描画()
    赤 = 0
    緑 = 0
    青 = 0
  End Sub
  '
  Private Sub 枠線ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles 枠線ToolStripMenuItem.Click
    'ファイルを読み込むStreamReaderオブジェクトを作成する
    Dim sr As StreamReader
    ' Loads the same way as the 碁盤 handler but from 枠線.txt, and 作業フォルダ is left unchanged.
    sr = New StreamReader(stCurrentDir & "\碁盤\枠線.txt", System.Text.Encoding.GetEncoding("shift-jis"))
    Dim sp As String()
    Dim a, b As Integer

    PictureBox1.Image = Nothing
    背景 = 0
    描画データ初期化()   '座標ボタン１本目の項目
    Dim line As String = sr.ReadLine()    '１行目座標ボタンの設定
    sp = line.Split(",")
    If sp(0) <> "" Then
      回転角 = sp(0)    '文字列
    End If
    '
    a = 1
    For b = 1 To Len(line)  ' , カンマの数
      If Mid(line, b, 1) = "," Then
        a = a + 1
      End If
    Next
    If a = 2 Then
      サイクル = Val(sp(1))
    End If
    Call 線情報()  '画面左上に点線を表示
    '
    line = sr.ReadLine()    '２行目以降
    i = 10000
    While Not IsNothing(line)
      If Val(line) <> Nothing AndAlso line.Split(",")(0) <> "" Then
        sp = line.Split(",")
        data(1, i) = Val(sp(1))      '座標
        data(2, i) = Val(sp(2))      '座標
        data(3, i) = Val(sp(3))      '座標
        data(4, i) = Val(sp(4))      '座標
        data(5, i) = Val(sp(5))      '座標ボタン
        data(6, i) = Val(sp(6))      '座標使用中フラグ
        data(7, i) = Val(sp(7))      '色
        data(8, i) = Val(sp(8))      '色
        data(9, i) = Val(sp(9))      '色
        If data(5, i) = 60 Or data(5, i) = 61 Or data(5, i) = 70 Then '文字列
          data(3, i) = 0 : data(4, i) = 0    '座標
        End If
        If data(7, i) > 255 Then data(7, i) = 255 '色
        If data(8, i) > 255 Then data(8, i) = 255 '色
        If data(9, i) > 255 Then data(9, i) = 255 '色
        If data(5, i) = 50 Then    '文字
          文字(i) = sp(10)   '文字列
        ElseIf data(5, i - 1) = 50 Then    'フォント
          フォント(i) = sp(10)   'フォント
        Else
          data(10, i) = Val(sp(10))
        End If
      End If
      line = sr.ReadLine()
      i = i + 1
    End While
    sr.Close()
    碁盤 = 1
    赤 = 0
    緑 = 0
    青 = 0
    PictureBox6.BackColor = Color.FromArgb(赤, 緑, 青)
    M2赤 = 赤
    M2緑 = 緑
    M2青 = 青
    赤 = 255
    緑 = 255
    青 = 255
    PictureBox5.BackColor = Color.FromArgb(赤, 緑, 青)
    M1赤 = 赤
    M1緑 = 緑
    M1青 = 青
    太さ = 35
    NumericUpDown1.Value = 太さ
    PictureBox7.Refresh()
    描画タイプ = 2
    Me.Refresh()   '再描画
    描画()
    赤 = 0
    緑 = 0
    青 = 0

  End Sub
  '
  Private Sub Label1_Click(sender As System.Object, e As System.EventArgs) Handles Label1.Click
    ' Switches to 描画タイプ 4, the type under which 碁盤記録 pauses between rows.
    Me.Refresh()
    描画タイプ = 4
    描画()
    線情報()
  End Sub
  '
  Private Sub 右移動ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles 右移動ToolStripMenuItem.Click
    ' PictureBox1.Image must be set, because DrawImage throws on Nothing.
    Dim bmp As New Bitmap(PictureBox1.Width, PictureBox1.Height)
    Dim g As Graphics = Graphics.FromImage(bmp)
    Dim img As Image = PictureBox1.Image
    ' The old image is redrawn 10 pixels to one side on a blank bitmap. The pixels pushed past the
    ' edge are lost, and the uncovered strip stays transparent.
    g.DrawImage(img, 10, 0, img.Width, img.Height)
    img.Dispose()
    g.Dispose()
    PictureBox1.Image = bmp
  End Sub
  '
  Private Sub 下移動ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles 下移動ToolStripMenuItem.Click
    Dim bmp As New Bitmap(PictureBox1.Width, PictureBox1.Height)
    Dim g As Graphics = Graphics.FromImage(bmp)
    Dim img As Image = PictureBox1.Image
    g.DrawImage(img, 0, 10, img.Width, img.Height)
    img.Dispose()
    g.Dispose()
    PictureBox1.Image = bmp
  End Sub
  '
  Private Sub 左移動ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles 左移動ToolStripMenuItem.Click
    Dim bmp As New Bitmap(PictureBox1.Width, PictureBox1.Height)
    Dim g As Graphics = Graphics.FromImage(bmp)
    Dim img As Image = PictureBox1.Image
    g.DrawImage(img, -10, 0, img.Width, img.Height)
    img.Dispose()
    g.Dispose()
    PictureBox1.Image = bmp
  End Sub
  '
  Private Sub 上移動ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles 上移動ToolStripMenuItem.Click
    Dim bmp As New Bitmap(PictureBox1.Width, PictureBox1.Height)
    Dim g As Graphics = Graphics.FromImage(bmp)
    Dim img As Image = PictureBox1.Image
    g.DrawImage(img, 0, -10, img.Width, img.Height)
    img.Dispose()
    g.Dispose()
    PictureBox1.Image = bmp
  End Sub
  '
  Private Sub チェックリスト呼出ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles チェックリスト呼出ToolStripMenuItem.Click
    画像呼出 = 1
    拡張設定 = 5
    作業フォルダ = "\チェックリスト"
    全クリア() : M1M2リセット()
    PictureBox1.Image = Nothing
    背景 = 0
    チェックリスト = 1
    描画データ初期化()
    If 拡張設定 = 5 Then
      画像呼び出し()
    Else
      OpenFileDialog1.FileName = "Sample.txt"
      ユーザー指定呼び出し()
      If Strings.Right(ファイル名, 10) = "画像チェック.txt" Then
        拡張設定 = 4
        拡張設定ToolStripMenuItem.BackColor = Color.Gold
        拡張２設定ToolStripMenuItem.BackColor = Color.Gold
        画像呼び出し()
      End If
    End If
    ' Shows the current 太さ, then sets M2 to light grey (225) and M1 to magenta.
    NumericUpDown1.Value = 太さ
    PictureBox7.Refresh()
    赤 = 225
    緑 = 225
    青 = 225
    PictureBox6.BackColor = Color.FromArgb(赤, 緑, 青)
    M2赤 = 赤
    M2緑 = 緑
    M2青 = 青
    赤 = 255
    緑 = 0
    青 = 255
    PictureBox5.BackColor = Color.FromArgb(赤, 緑, 青)
    M1赤 = 赤
    M1緑 = 緑
    M1青 = 青
  End Sub
  '
  Private Sub 画像切取ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles 画像切取ToolStripMenuItem.Click
    If suu > 1 Then
      Dim bmp As New Bitmap(PictureBox1.Width, PictureBox1.Height)
      Dim g As Graphics = Graphics.FromImage(bmp)
      Dim img As Image = PictureBox1.Image
      ' The source rectangle starts at row suu - 1's end point and is as wide and tall as the gap
      ' to row suu's end point: points (100, 50) and (300, 200) give 200 × 150.
      Dim srcRect As New Rectangle(data(3, suu - 1), data(4, suu - 1), Math.Abs(data(3, suu) - data(3, suu - 1)), Math.Abs(data(4, suu) - data(4, suu - 1)))
      Dim destRect As New Rectangle(0, 0, srcRect.Width, srcRect.Height)
      g.DrawImage(img, destRect, srcRect, GraphicsUnit.Pixel)
      g.Dispose()
      PictureBox1.Image = bmp
      MsgBox("Ctrl + Shift + 矢印キー　で移動", MsgBoxStyle.Exclamation, "Error")
      ren = 1
      PictureBox1.Cursor = Cursors.Cross
      ' The crop pair is removed from the table: its first row is marked empty and suu drops by
      ' two.
      data(5, suu - 1) = 0
      suu = suu - 2
      描画タイプ = 0
      描画()
    End If
  End Sub
  '
  Private Sub カレンダー呼び出しToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles カレンダー呼び出しToolStripMenuItem.Click
    作業フォルダ = "\カレンダー"
    背景 = 0
    全クリア() : M1M2リセット()
    画像ファイル名 = stCurrentDir & "\カレンダー\カレンダー.jpg"
    ' The image path uses forward slashes, and Image.FromFile keeps the file open while the image
    ' is in use.
    Dim img As System.Drawing.Image = System.Drawing.Image.FromFile(画像ファイル名.Replace("\", "/"))
    PictureBox1.Image = img
    '座標
    x_max = PictureBox1.Width - Me.Width   '座標
    y_max = PictureBox1.Height - Me.Height  '座標

    描画データ初期化()   '座標ボタン１本目の項目

    ' Sets the file names to sample.txt without showing the dialog, so a later overwrite goes to
    ' that name.
    OpenFileDialog1.FileName = "sample.txt"
    ファイル名 = OpenFileDialog1.FileName
    上書ファイル名 = ファイル名
    Me.Refresh()   '再描画
    描画タイプ = 0
    描画()
    線情報()

  End Sub
  '
  Private Sub 卓球呼出ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles 卓球呼出ToolStripMenuItem.Click
    全クリア() : M1M2リセット()
    作業フォルダ = "\卓球"
    画像ファイル名 = stCurrentDir & "\卓球\卓球台.jpg"
    ' Each court handler follows the same steps. Only the folder, background image, drawing colour
    ' (here 255, 128, 0) and thickness differ.
    Dim img As System.Drawing.Image = System.Drawing.Image.FromFile(画像ファイル名.Replace("\", "/"))
    PictureBox1.Image = img
    '座標
    x_max = PictureBox1.Width - Me.Width   '座標
    y_max = PictureBox1.Height - Me.Height  '座標
    背景 = 0
    呼出スタイル = 1
    描画データ初期化()   '座標ボタン１本目の項目
    OpenFileDialog1.FileName = "sample.txt"
    ユーザー指定呼び出し()
    球技 = 1
    ren = 1
    PictureBox1.Cursor = Cursors.Cross
    赤 = 255
    緑 = 128
    青 = 0
    太さ = 10
    NumericUpDown1.Value = 太さ
    Me.Refresh()   '再描画
    描画タイプ = 0
    描画()
    線情報()
    MsgBox("スタート＝[F6]　《指定回数（太さ）繰り返します。K数値（PgUp/PgDn）で速度が変化します。》", MsgBoxStyle.Exclamation, "ガイド")

  End Sub
  '
  Private Sub テニス呼出ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles テニス呼出ToolStripMenuItem.Click
    全クリア() : M1M2リセット()
    作業フォルダ = "\テニス"
    画像ファイル名 = stCurrentDir & "\テニス\テニスコート.jpg"
    ' Same steps as the table-tennis handler, with colour 255, 236, 2 and thickness 10.
    Dim img As System.Drawing.Image = System.Drawing.Image.FromFile(画像ファイル名.Replace("\", "/"))
    PictureBox1.Image = img
    '座標
    x_max = PictureBox1.Width - Me.Width   '座標
    y_max = PictureBox1.Height - Me.Height  '座標
    背景 = 0
    呼出スタイル = 1
    描画データ初期化()   '座標ボタン１本目の項目
    OpenFileDialog1.FileName = "sample.txt"
    ユーザー指定呼び出し()
    球技 = 1
    ren = 1
    PictureBox1.Cursor = Cursors.Cross
    赤 = 255
    緑 = 236
    青 = 2
    太さ = 10
    NumericUpDown1.Value = 太さ
    Me.Refresh()   '再描画
    描画タイプ = 0
    描画()
    線情報()
    MsgBox("スタート＝[F6]　《指定回数（太さ）繰り返します。K数値（PgUp/PgDn）で速度が変化します。》", MsgBoxStyle.Exclamation, "ガイド")

  End Sub
  '
  Private Sub バドミントン呼出ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles バドミントン呼出ToolStripMenuItem.Click
    全クリア() : M1M2リセット()
    作業フォルダ = "\バドミントン"
    画像ファイル名 = stCurrentDir & "\バドミントン\バドミントンコート.jpg"
    ' Same steps as the table-tennis handler, with colour 255, 255, 200 and thickness 10.
    Dim img As System.Drawing.Image = System.Drawing.Image.FromFile(画像ファイル名.Replace("\", "/"))
    PictureBox1.Image = img
    '座標
    x_max = PictureBox1.Width - Me.Width   '座標
    y_max = PictureBox1.Height - Me.Height  '座標
    背景 = 0
    呼出スタイル = 1
    描画データ初期化()   '座標ボタン１本目の項目
    OpenFileDialog1.FileName = "sample.txt"
    ユーザー指定呼び出し()
    球技 = 1
    ren = 1
    PictureBox1.Cursor = Cursors.Cross
    赤 = 255
    緑 = 255
    青 = 200
    太さ = 10
    NumericUpDown1.Value = 太さ
    Me.Refresh()   '再描画
    描画タイプ = 0
    描画()
    線情報()
    MsgBox("スタート＝[F6]　《指定回数（太さ）繰り返します。K数値（PgUp/PgDn）で速度が変化します。》", MsgBoxStyle.Exclamation, "ガイド")

  End Sub
  '
  Private Sub ユーザー指定呼出ToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ユーザー指定呼出ToolStripMenuItem.Click
    全クリア() : M1M2リセット()
    作業フォルダ = "\ユーザー指定"
    画像ファイル名 = stCurrentDir & "\ユーザー指定\ユーザー指定.jpg"
    ' Same steps as the badminton handler, but with thickness 25.
    Dim img As System.Drawing.Image = System.Drawing.Image.FromFile(画像ファイル名.Replace("\", "/"))
    PictureBox1.Image = img
    '座標
    x_max = PictureBox1.Width - Me.Width   '座標
    y_max = PictureBox1.Height - Me.Height  '座標
    背景 = 0
    呼出スタイル = 1
    描画データ初期化()   '座標ボタン１本目の項目
    OpenFileDialog1.FileName = "sample.txt"
    ユーザー指定呼び出し()
    球技 = 1
    ren = 1
    PictureBox1.Cursor = Cursors.Cross
    赤 = 255
    緑 = 255
    青 = 200
    太さ = 25
    NumericUpDown1.Value = 太さ
    Me.Refresh()   '再描画
    描画タイプ = 0
    描画()
    線情報()
    MsgBox("スタート＝[F6]　《指定回数（太さ）繰り返します。K数値（PgUp/PgDn）で速度が変化します。》", MsgBoxStyle.Exclamation, "ガイド")

  End Sub
  '
End Class

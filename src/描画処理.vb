Imports System.Drawing.Drawing2D

''' <summary>
''' 図の行 (data の列 1-10、文字、フォント) を Graphics に描く。Form1 の 描画・影描画・PictureBox1.Paint と
''' Form2 の HCopy がこれを使う。描くだけで、data も画面の消去もしない。
''' </summary>
Public Class 描画処理
    ''' <summary>
    ''' Indexed as data(column, row). Columns 1-2 hold a start point or corner, 3-4 an end point, 5
    ''' the kind, 6 the thickness or size, and 7-9 red, green and blue. A row whose kind is 0 ends
    ''' the drawing.
    ''' </summary>
    Public data(,) As Single
    Public 文字(), フォント() As String
    ''' <summary>
    ''' K does two jobs: it is the shadow offset, and it is the pen width of the ring drawn for kind
    ''' 80. 升目 = 1 adds the grid, and ペイント描画 = 1 skips kind 60 fills.
    ''' </summary>
    Public 描画タイプ, 太さ, K, ペイント描画, 升目 As Integer
    ''' <summary>
    ''' Read through Val, so text that is not a number rotates by 0 degrees.
    ''' </summary>
    Public 回転角 As String
    Public スライド As String       '種類 90 の画像のフォルダ (末尾 \)
    Public M2 As Color
    Public 影色 As Color            'Empty でなければ影: 全部をこの色で K ずらして描く
    Public テクスチャー As Image
    Public 行後 As Action(Of Integer)   '一行描くごとに呼ぶ (時間描画)
    ''' <summary>
    ''' Holds the kind of the last line start (1, 3, 40 or 41). Continuation rows 2 and 4 use it to
    ''' choose straight pen segments or stamped circles. It is reset to 1 on every call to 描く.
    ''' </summary>
    Private 線種 As Single

    ''' <summary>
    ''' 行 r から種類 0 の行の手前まで描く。コマ送り = 1 なら r より後の種類 70 の行で止め、その次の行を
    ''' 返す。最後まで描いたときは 1 を返す。
    ''' </summary>
    Public Function 描く(ByVal g As Graphics, ByVal r As Integer, ByVal コマ送り As Integer) As Integer
        Dim 最初 As Integer = r
        ' The saved state is restored at the end, so the shadow offset and rotation never stay on
        ' the caller's Graphics.
        Dim 元 As GraphicsState = g.Save()
        描く = 1
        ' In a shadow pass the grid is left out, so it is drawn once and never in the shadow
        ' colour.
        If 升目 = 1 And 影色 = Color.Empty Then Call 升目描画(g)
        ' Transforms are prepended, so points are rotated first and then shifted by (K, K) in
        ' screen axes. With K = 3, each point moves 3 right and 3 down.
        If 影色 <> Color.Empty Then g.TranslateTransform(K, K)
        g.RotateTransform(Val(回転角))
        線種 = 1
        ' The loop needs a kind-0 row after the data, or r runs past the array.
        Do While data(5, r) <> 0
            ' The r > 最初 test lets a frame start on a 70 row. Example: row 1 is a dot, row 2 is 70
            ' and row 3 is a dot. 描く(g, 1, 1) draws row 1 and returns 3. 描く(g, 3, 1) then draws
            ' row 3 and returns 1.
            If コマ送り = 1 And data(5, r) = 70 And r > 最初 Then
                描く = r + 1
                Exit Do
            End If
            ' 行描画 returns the next row to use, so two-row items skip past their partner row.
            Dim 次 As Integer = 行描画(g, r)
            If 行後 IsNot Nothing Then
                ' Flushing first makes the row visible before the per-row callback runs.
                g.Flush()
                行後(r)
            End If
            r = 次
        Loop
        g.Restore(元)
    End Function

    ''' <summary>
    ''' 行 r を描き、次に描く行を返す。10-39 (図形) と 50 (文字) は次の行も使う。
    ''' </summary>
    Private Function 行描画(ByVal g As Graphics, ByVal r As Integer) As Integer
        Dim 種類 As Single = data(5, r)
        Select Case 種類
            ' For kinds 1 and 3 a dot is stamped at the start point. Kinds 40 and 41 draw nothing
            ' until their next row.
            Case 1, 3, 40, 41    '線の始め (40 ソリッド、41 ブラシは直線)
                線種 = 種類
                If 種類 < 40 Then Call 点(g, 行色(r), data(3, r), data(4, r), data(6, r))
            Case 2, 4            '線の続き
                ' Draws a straight segment from the previous row's end point, with this row's
                ' colour and width. Kind 41 rounds the caps so joined segments meet without gaps.
                If 線種 >= 40 Then
                    Dim ペン As New Pen(行色(r), data(6, r))
                    If 線種 = 41 Then ペン.StartCap = LineCap.Round : ペン.EndCap = LineCap.Round
                    g.DrawLine(ペン, data(3, r - 1), data(4, r - 1), data(3, r), data(4, r))
                Else
                    Call 線描画(g, r)
                End If
            Case 10 To 39
                Call 図形描画(g, r)
                Return r + 2
            Case 50
                Call 文字描画(g, r)
                Return r + 2
            Case 60
                If ペイント描画 <> 1 Then Call 塗りつぶし(g, r)
            Case 80              '点を M2 の円で囲む (円の太さ K)
                Call 点(g, 行色(r), data(3, r), data(4, r), data(6, r))
                ' The ring is centred on the point, its diameter is column 6, and its pen is K
                ' wide in M2.
                g.DrawEllipse(New Pen(M2, K), data(3, r) - data(6, r) / 2, data(4, r) - data(6, r) / 2, data(6, r), data(6, r))
            Case 90              'スライド: スライドショーのフォルダの画像、または文字
                ' The file name is 文字(r) appended to スライド, so スライド must end with a backslash.
                If IO.File.Exists(スライド & 文字(r)) Then
                    ' The Using block disposes the image, so the file is not kept locked after
                    ' drawing.
                    Using 絵 As Image = Image.FromFile((スライド & 文字(r)).Replace("\", "/"))
                        g.DrawImage(絵, data(1, r), data(2, r), 絵.Width, 絵.Height)
                    End Using
                ElseIf 文字(r) <> "" And Not 文字(r) Like "*.???" Then
                    g.DrawString(文字(r), New Font("", If(data(6, r) > 0, data(6, r), 12)), New SolidBrush(行色(r)), data(1, r), data(2, r))
                End If
        End Select
        Return r + 1
    End Function

    ''' <summary>
    ''' 前の行の点からこの行の点まで円を押していく。太さと色は前の行の値からこの行の値へ移る
    ''' (マウスクリック の線と同じ)。間隔は 描画タイプ で決まる。
    ''' </summary>
    Private Sub 線描画(ByVal g As Graphics, ByVal r As Integer)
        ' Each segment starts at the previous row's end point, with the previous row's thickness.
        Dim x1 As Single = data(3, r - 1), y1 As Single = data(4, r - 1)
        Dim 太1 As Single = data(6, r - 1), 太2 As Single = data(6, r)
        ' The length is truncated to a whole number. For example, a step of (30, 40) gives 50.
        Dim a As Integer = Int(Math.Sqrt((data(3, r) - x1) ^ 2 + (data(4, r) - y1) ^ 2))    '斜辺
        ' A previous point at (0, 0) counts as having no start. A length of 0 draws nothing and
        ' also avoids dividing by a below.
        If (x1 = 0 And y1 = 0) Or a = 0 Then Exit Sub
        Dim 間隔 As Integer
        Select Case 描画タイプ
            Case 1    '間隔: 細い方の太さごと
                間隔 = Math.Min(太1, 太2)
            Case 2
                間隔 = 1
            Case 3    '手書き風
                間隔 = 太さ
            Case Else
                間隔 = Int(Math.Min(太1, 太2) / 3 + 0.5)
        End Select
        ' Thickness below 1 would give a Step of 0, which never advances.
        If 間隔 < 1 Then 間隔 = 1
        Call 点(g, 行色(r - 1), x1, y1, 太1)
        For i As Integer = 1 To a Step 間隔
            ' Each channel moves in a straight line from the previous row's value to this row's by
            ' i/a, and reaches this row's colour at i = a.
            Dim 色 As Color = 色指定(data(7, r - 1) - (data(7, r - 1) - data(7, r)) / a * i, data(8, r - 1) - (data(8, r - 1) - data(8, r)) / a * i, data(9, r - 1) - (data(9, r - 1) - data(9, r)) / a * i)
            ' With a = 50 and spacing 5, dots fall at i = 1, 6, …, 46. The last dot lands at the
            ' end point only when a - 1 is a multiple of the spacing.
            Call 点(g, 色, x1 + (data(3, r) - x1) / a * i, y1 + (data(4, r) - y1) / a * i, 太1 + (太2 - 太1) / a * i)
        Next
    End Sub

    ''' <summary>
    ''' 角 (行 r の列 1,2) と角 (次の行の列 3,4) の枠に描く。10-15 は円 (次の行の列 1,2 が始まりの角度と
    ''' 広がり、0 は 360)、20-24 と 30 は四角。
    ''' </summary>
    Private Sub 図形描画(ByVal g As Graphics, ByVal r As Integer)
        Dim 種類 As Single = data(5, r)
        ' The corners may come in any order. For example, (100, 80) and (40, 120) give X 40, Y 80,
        ' width 60, height 40.
        Dim 枠 As New RectangleF(Math.Min(data(1, r), data(3, r + 1)), Math.Min(data(2, r), data(4, r + 1)), Math.Abs(data(3, r + 1) - data(1, r)), Math.Abs(data(4, r + 1) - data(2, r)))
        ' In the partner row, column 1 is the start angle and column 2 is the sweep.
        Dim 広がり As Single = data(2, r + 1)
        If 広がり = 0 Then 広がり = 360
        ' A box under one pixel wide or high draws nothing.
        If 枠.Width < 1 Or 枠.Height < 1 Then Exit Sub
        Select Case 種類
            Case 10
                g.DrawArc(New Pen(行色(r), data(6, r)), 枠, data(1, r + 1), 広がり)
            Case 11 To 15
                g.FillPie(塗り(r, 枠), 枠.X, 枠.Y, 枠.Width, 枠.Height, data(1, r + 1), 広がり)
            Case 20
                g.DrawRectangle(New Pen(行色(r), data(6, r)), 枠.X, 枠.Y, 枠.Width, 枠.Height)
            Case 21 To 24, 30
                g.FillRectangle(塗り(r, 枠), 枠)
        End Select
    End Sub

    ''' <summary>
    ''' 図形の塗り: 11/21 単色、12/22 ハッチ、13/23 ブラシ (中心から M2 へ)、14/24 テクスチャー
    ''' (PictureBox2 の画像)、15/30 グラデーション (左から右へ M2 へ)。
    ''' </summary>
    Private Function 塗り(ByVal r As Integer, ByVal 枠 As RectangleF) As Brush
        ' In a shadow pass every fill is plain shadow colour, whatever its style.
        If 影色 <> Color.Empty Then Return New SolidBrush(影色)
        Select Case data(5, r)
            Case 12, 22
                Return New HatchBrush(HatchStyle.DiagonalCross, 行色(r), M2)
            Case 13, 23
                Dim 形 As New GraphicsPath
                ' The gradient path matches the shape: an ellipse for 13 and a rectangle for 23.
                If data(5, r) < 20 Then 形.AddEllipse(枠) Else 形.AddRectangle(枠)
                Dim ブラシ As New PathGradientBrush(形)
                ブラシ.CenterColor = 行色(r)
                ブラシ.SurroundColors = New Color() {M2}
                Return ブラシ
            Case 14, 24
                ' Without a texture this case falls through to the solid brush below.
                If テクスチャー IsNot Nothing Then Return New TextureBrush(テクスチャー)
            Case 15, 30
                Return New LinearGradientBrush(枠, 行色(r), M2, LinearGradientMode.Horizontal)
        End Select
        ' Kinds 11 and 21 land here, and so do 14 and 24 when there is no texture.
        Return New SolidBrush(行色(r))
    End Function

    ''' <summary>
    ''' 行 r の 文字 を列 1,2 から、次の行の列 2 の角度 (度) に回して描く。次の行の列 1 が書式 0-12
    ''' (フォントスタイル の番号、12 は太字の縦書き)、列 6 が大きさ、フォント が書体。
    ''' </summary>
    Private Sub 文字描画(ByVal g As Graphics, ByVal r As Integer)
        ' Column 1 of the partner row is converted to an Integer style code.
        Dim 書式 As Integer = data(1, r + 1)
        Dim 形 As New StringFormat
        If 書式 = 12 Then
            形.FormatFlags = StringFormatFlags.DirectionVertical
            書式 = FontStyle.Bold
        End If
        ' A size of 0 or less draws nothing.
        If data(6, r + 1) <= 0 Then Exit Sub
        Dim 元 As GraphicsState = g.Save()
        ' The text is moved to its origin before rotating, so it turns around its own top-left
        ' corner.
        g.TranslateTransform(data(1, r), data(2, r))
        g.RotateTransform(data(2, r + 1))
        ' And 15 keeps the four FontStyle bits (Bold 1, Italic 2, Underline 4, Strikeout 8), so 3
        ' means bold italic. Appending "" turns a Nothing font name into an empty string.
        g.DrawString(文字(r), New Font(フォント(r + 1) & "", data(6, r + 1), CType(書式 And 15, FontStyle)), New SolidBrush(行色(r)), 0, 0, 形)
        g.Restore(元)
    End Sub

    ''' <summary>
    ''' 種類 60 の行から 61 の行 (なければ終わり) までの行の点を結んだ多角形を 60 の行の色で塗る。
    ''' </summary>
    Private Sub 塗りつぶし(ByVal g As Graphics, ByVal r As Integer)
        Dim 頂点 As New Generic.List(Of PointF)
        Dim j As Integer = r + 1
        ' The scan stops at a 61 row or at the kind-0 end row.
        Do While data(5, j) <> 0 And data(5, j) <> 61
            ' Rows with (0, 0) are treated as having no point and are skipped.
            If data(3, j) <> 0 Or data(4, j) <> 0 Then 頂点.Add(New PointF(data(3, j), data(4, j)))
            j = j + 1
        Loop
        ' A polygon needs at least three vertices, so fewer draws nothing.
        If 頂点.Count > 2 Then g.FillPolygon(New SolidBrush(行色(r)), 頂点.ToArray())
    End Sub

    '升目: 50 ごとの線
    Private Sub 升目描画(ByVal g As Graphics)
        Dim 枠 As RectangleF = g.VisibleClipBounds
        ' A clip 300 wide gets lines at x = 0, 50, …, 300.
        For x As Integer = 0 To 枠.Right Step 50
            g.DrawLine(Pens.Silver, x, 枠.Top, x, 枠.Bottom)
        Next
        For y As Integer = 0 To 枠.Bottom Step 50
            g.DrawLine(Pens.Silver, 枠.Left, y, 枠.Right, y)
        Next
    End Sub

    Private Sub 点(ByVal g As Graphics, ByVal 色 As Color, ByVal x As Single, ByVal y As Single, ByVal 径 As Single)
        g.FillEllipse(New SolidBrush(色), x - 径 / 2, y - 径 / 2, 径, 径)
    End Sub

    Private Function 行色(ByVal r As Integer) As Color
        Return 色指定(data(7, r), data(8, r), data(9, r))
    End Function

    '影のときは影色。RGB は 0-255 に収める
    Private Function 色指定(ByVal 赤 As Single, ByVal 緑 As Single, ByVal 青 As Single) As Color
        ' Every colour becomes the shadow colour, including interpolated line colours.
        If 影色 <> Color.Empty Then Return 影色
        ' Int rounds down before clamping. 260.7 becomes 260 and then 255, and -3.2 becomes -4 and
        ' then 0.
        Return Color.FromArgb(Math.Max(0, Math.Min(255, Int(赤))), Math.Max(0, Math.Min(255, Int(緑))), Math.Max(0, Math.Min(255, Int(青))))
    End Function
End Class

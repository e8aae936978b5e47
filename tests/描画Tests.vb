Imports System.Reflection

Public Class 描画Tests
    ''' <summary>
    ''' The colour is built with FromArgb because Color equality also compares known-colour
    ''' identity, so Color.Red would never equal a GetPixel result.
    ''' </summary>
    Private Shared ReadOnly 赤色 As Color = Color.FromArgb(255, 0, 0)

    ''' <summary>赤、太さ 10 でマウスクリックの点を順に打つ (左クリック)。</summary>
    Private Shared Sub 点を打つ(ByVal f As Form1, ByVal ParamArray 点() As Point)
        ' Colour and thickness are set before the clicks. Each マウスクリック at mou_x, mou_y adds one
        ' row, the first of kind 1 and the later ones of kind 2.
        f.赤 = 255 : f.緑 = 0 : f.青 = 0 : f.太さ = 10
        For Each p As Point In 点
            f.mou_x = p.X : f.mou_y = p.Y
            f.マウスクリック()
        Next
    End Sub

    <Fact>
    Public Sub 線は描画とpaint描画でその点に色を置き他には置かない()
        実行(Sub(f)
               点を打つ(f, New Point(100, 100), New Point(200, 100))
               f.Refresh()
               f.描画タイプ = 2
               f.描画()
               Dim b As Bitmap = 画面の絵(f)
               ' The line runs along y 100 with a width of 10, so (150,103) lies inside the stroke
               ' and (150,150) lies well outside it.
               Assert.Equal(赤色, b.GetPixel(100, 100))
               Assert.Equal(赤色, b.GetPixel(150, 103))
               Assert.NotEqual(赤色, b.GetPixel(150, 150))
               f.Refresh()
               ' Refresh must erase what 描画 drew straight onto the screen. paint描画 then draws
               ' again and must reach the end point (200,100).
               Assert.NotEqual(赤色, 画面の絵(f).GetPixel(150, 100))
               f.paint描画()
               b = 画面の絵(f)
               Assert.Equal(赤色, b.GetPixel(200, 100))
               Assert.NotEqual(赤色, b.GetPixel(100, 120))
           End Sub)
    End Sub

    <Fact>
    Public Sub 塗りつぶした円は二点の枠の円になる()
        実行(Sub(f)
               f.NumericUpDown1.Value = 10
               点を打つ(f, New Point(100, 100), New Point(200, 200))
               f.塗りつぶすToolStripMenuItem2.PerformClick()
               Dim b As Bitmap = 画面の絵(f)
               Assert.Equal(11.0F, f.data(5, 1))
               ' The circle fits the box (100,100)-(200,200), with its centre at (150,150) and a
               ' radius of 50. The point (195,150) lies 45 from the centre and is filled, while
               ' the corner (105,105) lies about 64 away and is not.
               Assert.Equal(赤色, b.GetPixel(150, 150))
               Assert.Equal(赤色, b.GetPixel(195, 150))
               Assert.NotEqual(赤色, b.GetPixel(105, 105))
           End Sub)
    End Sub

    <Fact>
    Public Sub 文字は線の始めから線の向きに描かれる()
        実行(Sub(f)
               点を打つ(f, New Point(100, 100), New Point(300, 100))
               f.Label5.Text = "0"
               f.TextBox1.Text = "■■■"
               ' OnKeyPress is protected, so the Enter key reaches TextBox1 through reflection;
               ' the row then turns into a text row of kind 50.
               GetType(Control).GetMethod("OnKeyPress", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.TextBox1, {New KeyPressEventArgs(ChrW(13))})
               Assert.Equal(50.0F, f.data(5, 1))
               Dim b As Bitmap = 画面の絵(f)
               Dim 文字の中 As Integer
               ' Counts the red pixels in a 61×31 box at the line start; more than 20 means text
               ' was drawn there. The line end (300,100) and a point just before the start must
               ' stay clear.
               For x As Integer = 100 To 160
                   For y As Integer = 100 To 130
                       If b.GetPixel(x, y) = 赤色 Then 文字の中 += 1
                   Next
               Next
               Assert.True(文字の中 > 20, 文字の中.ToString())
               Assert.NotEqual(赤色, b.GetPixel(300, 100))
               Assert.NotEqual(赤色, b.GetPixel(95, 100))
           End Sub)
    End Sub

    <Fact>
    Public Sub 多角形は塗られペイント描画無効で塗られない()
        実行(Sub(f)
               ' 多角形塗りつぶし の最初の押下 (案内の MsgBox の後) が書く 60 の行
               f.赤 = 255 : f.緑 = 0 : f.青 = 0 : f.太さ = 10
               f.suu = 1 : f.多角形 = 1
               ' Row 1 imitates the 60 row that the first polygon press writes, with a thickness
               ' of 10 and red 255; the three clicks then add rows 2 to 4.
               f.data(5, 1) = 60 : f.data(6, 1) = 10 : f.data(7, 1) = 255
               点を打つ(f, New Point(100, 100), New Point(200, 100), New Point(150, 200))
               f.マウスクリック(MouseButtons.Right)
               Assert.Equal({61.0F, 60.0F}, {f.data(5, 5), f.data(5, 6)})
               ' The point (150,133) is the centroid of the triangle
               ' (100,100),(200,100),(150,200), so it is red only if the inside is filled. After
               ' ペイント描画無効, only the edge at (150,100) stays red.
               Assert.Equal(赤色, 画面の絵(f).GetPixel(150, 133))
               f.ペイント描画無効ToolStripMenuItem.PerformClick()
               Dim b As Bitmap = 画面の絵(f)
               Assert.NotEqual(赤色, b.GetPixel(150, 133))
               Assert.Equal(赤色, b.GetPixel(150, 100))
           End Sub)
    End Sub

    <Fact>
    Public Sub 碁盤呼出で背景に移した図も描かれる()
        実行(Sub(f)
               点を打つ(f, New Point(100, 100), New Point(200, 100))
               f.碁盤呼出ToolStripMenuItem.PerformClick()
               Assert.Equal({0.0F, 1.0F}, {f.data(5, 1), f.data(5, 10000)})
               Assert.Equal(赤色, 画面の絵(f).GetPixel(150, 100))
           End Sub)
    End Sub

    <Fact>
    Public Sub 影付き描画は後に回った描き直しに影を消されない()
        実行(Sub(f)
               点を打つ(f, New Point(100, 100), New Point(300, 100))
               f.M2赤 = 0 : f.M2緑 = 255 : f.M2青 = 0 : f.Label5.Text = "7"
               ' メニューが閉じた跡のように、後に回る描き直しを置く
               f.BeginInvoke(New Action(AddressOf f.PictureBox1.Invalidate))
               f.影付き描画ToolStripMenuItem.PerformClick()
               ' The point (200,112) is 12 below the line, past the red stroke's half width of 5,
               ' so any green there comes from the shadow.
               Assert.Equal(Color.FromArgb(0, 255, 0), 画面の絵(f).GetPixel(200, 112))
           End Sub)
    End Sub

    <Fact>
    Public Sub 時間描画は一行ごとに待って終わる()
        実行(Sub(f)
               点を打つ(f, New Point(100, 100), New Point(200, 100), New Point(200, 200))
               f.Label5.Text = "1"
               Dim 時計 As Diagnostics.Stopwatch = Diagnostics.Stopwatch.StartNew()
               f.時間描画ToolStripMenuItem.PerformClick()
               ' The lower bound shows that the drawing really waited, and the upper bound catches
               ' an endless wait; the point (200,150) lies on the second segment.
               Assert.InRange(時計.ElapsedMilliseconds, 300, 5000)
               Assert.Equal(赤色, 画面の絵(f).GetPixel(200, 150))
           End Sub)
    End Sub

    <Fact>
    Public Sub 距離計測は三点の線の全長を出す()
        実行(Sub(f)
               点を打つ(f, New Point(100, 100), New Point(200, 100), New Point(200, 200))
               f.距離計測ToolStripMenuItem.PerformClick()
               ' The three points give 100 along x plus 100 along y. Val reads the leading number
               ' of the text.
               Assert.Equal(200.0, Val(f.TextBox1.Text))
           End Sub)
    End Sub

    <Fact>
    Public Sub グラデーション右は線の後にＫ数の写しを足す()
        実行(Sub(f)
               点を打つ(f, New Point(100, 100), New Point(200, 100))
               f.Label5.Text = "3"
               f.右ToolStripMenuItem1.PerformClick()
               ' K数 3 adds three copies of the two rows, which gives 8 rows. The last copy, in
               ' rows 7 and 8, sits 18 to the right of the original 100 and 200.
               Assert.Equal(8, f.suu)
               Assert.Equal({1.0F, 100, 2, 200}, {f.data(5, 1), f.data(3, 1), f.data(5, 2), f.data(3, 2)})
               Assert.Equal({1.0F, 118, 2, 218}, {f.data(5, 7), f.data(3, 7), f.data(5, 8), f.data(3, 8)})
           End Sub)
    End Sub

    <Fact>
    Public Sub ソリッドは同じ太さの線の始点を40にし戻すで1に戻す()
        実行(Sub(f)
               点を打つ(f, New Point(100, 100), New Point(200, 100))
               f.ソリッドToolStripMenuItem.PerformClick()
               ' Both rows have a thickness of 10, so the start row becomes 40 while row 2 stays
               ' 2.
               Assert.Equal({40.0F, 2}, {f.data(5, 1), f.data(5, 2)})
               f.戻すToolStripMenuItem.PerformClick()
               Assert.Equal(1.0F, f.data(5, 1))
           End Sub)
    End Sub

    <Fact>
    Public Sub 一つ戻すは最後の行を消す()
        実行(Sub(f)
               点を打つ(f, New Point(100, 100), New Point(200, 100), New Point(200, 200), New Point(100, 200))
               f.一つ戻すToolStripMenuItem.PerformClick()
               ' Four clicks give rows 1 to 4, and only row 4 is cleared.
               Assert.Equal({2.0F, 0}, {f.data(5, 3), f.data(5, 4)})
           End Sub)
    End Sub

    <Fact>
    Public Sub 移動の右はどの点もＫ数だけ右に動かす()
        実行(Sub(f)
               点を打つ(f, New Point(100, 100), New Point(200, 100))
               f.Label5.Text = "5"
               f.右ToolStripMenuItem.PerformClick()
               ' Both x values grow by K数 5, while y in column 4 stays 100.
               Assert.Equal({105.0F, 205, 100}, {f.data(3, 1), f.data(3, 2), f.data(4, 2)})
           End Sub)
    End Sub

    <Fact>
    Public Sub 全体を現在の色に変更はどの行も今の色にする()
        実行(Sub(f)
               点を打つ(f, New Point(100, 100), New Point(200, 100))
               f.赤 = 0 : f.緑 = 128 : f.青 = 255
               f.全体を現在の色に変更ToolStripMenuItem.PerformClick()
               ' Columns 7, 8 and 9 must hold the current red, green and blue on every row.
               Assert.Equal({0.0F, 128, 255, 0, 128, 255}, {f.data(7, 1), f.data(8, 1), f.data(9, 1), f.data(7, 2), f.data(8, 2), f.data(9, 2)})
           End Sub)
    End Sub

    <Fact>
    Public Sub 最終行のみ変換は最後の70の行にＫ数を書く()
        実行(Sub(f)
               点を打つ(f, New Point(100, 100), New Point(200, 100))
               f.data(5, 3) = 70
               f.Label5.Text = "7"
               Assert.Equal({"ガイド"}, ダイアログを押しながら(Sub() f.最終行のみ変換ToolStripMenuItem.PerformClick()))
               ' K数 7 goes into column 2 of the 70 row after one ガイド message, and row 4 stays
               ' empty.
               Assert.Equal({70.0F, 7, 0}, {f.data(5, 3), f.data(2, 3), f.data(5, 4)})
           End Sub)
    End Sub

    <Fact>
    Public Sub 背景と入替は1行目からと10000行目からを入れ替える()
        実行(Sub(f)
               点を打つ(f, New Point(100, 100), New Point(200, 100))
               f.data(5, 10000) = 1 : f.data(3, 10000) = 300
               f.背景と入替ToolStripMenuItem.PerformClick()
               ' The background row with x 300 becomes row 1 and the old row 2 is cleared, while
               ' the two-row line moves to rows 10000 and 10001.
               Assert.Equal({1.0F, 300, 0}, {f.data(5, 1), f.data(3, 1), f.data(5, 2)})
               Assert.Equal({1.0F, 2, 200}, {f.data(5, 10000), f.data(5, 10001), f.data(3, 10001)})
           End Sub)
    End Sub

    <Fact>
    Public Sub 画像操作の90度は絵を縦横入れ替える()
        実行(Sub(f)
               f.PictureBox1.Image = New Bitmap(200, 150)
               f.度ToolStripMenuItem8.PerformClick()
               ' A 90-degree turn changes a 200×150 picture into 150×200.
               Assert.Equal(New Size(150, 200), f.PictureBox1.Image.Size)
           End Sub)
    End Sub

    <Fact>
    Public Sub 多角形は残数が0になると今の色の61の行で閉じる()
        実行(Sub(f)
               ' With 角max 3, the remaining count reaches 0 at the third click. The helper wraps
               ' both steps so that the guidance message shown by the menu is dismissed.
               f.角max = 3
               ダイアログを押しながら(Sub()
                                   f.多角形塗りつぶしToolStripMenuItem.PerformClick()
                                   点を打つ(f, New Point(100, 100), New Point(200, 100), New Point(150, 200))
                               End Sub)
               ' 三つ目のクリックで 61 の行が書かれ、その点は 61 の後の新しい線になる
               Assert.Equal({61.0F, 255, 1}, {f.data(5, 4), f.data(7, 4), f.data(5, 5)})
           End Sub)
    End Sub

    <Fact>
    Public Sub 画像操作の回転と反転は絵が無くても止まらない()
        実行(Sub(f)
               f.PictureBox1.Image = Nothing
               For Each 項目 In {f.度ToolStripMenuItem8, f.度ToolStripMenuItem9, f.左右反転ToolStripMenuItem, f.上下反転ToolStripMenuItem, f.上下左右反転ToolStripMenuItem}
                   項目.PerformClick()
               Next
               ' With no image, none of the five rotate and flip items may throw, and
               ' PictureBox1.Image must stay Nothing.
               Assert.Null(f.PictureBox1.Image)
           End Sub)
    End Sub

    <Fact>
    Public Sub 移動の左上は空の終点を空のままにする()
        実行(Sub(f)
               点を打つ(f, New Point(100, 100), New Point(200, 100))
               f.data(5, 3) = 70
               f.Label5.Text = "5"
               f.左上ToolStripMenuItem1.PerformClick()
               ' K数 5 moves both points up and left, to 95 and 195. The 70 row's zero end point
               ' must not become −5.
               Assert.Equal({95.0F, 195, 95, 0, 0}, {f.data(3, 1), f.data(3, 2), f.data(4, 2), f.data(3, 3), f.data(4, 3)})
           End Sub)
    End Sub

    <Fact>
    Public Sub G描画の太さは始めの行の太さから終わりの行の太さへ変わる()
        実行(Sub(f)
               点を打つ(f, New Point(50, 50), New Point(250, 250))
               f.data(6, 1) = 2 : f.data(6, 2) = 30
               f.suu = 3
               f.Refresh()
               f.G描画()
               Dim b As Bitmap = 画面の絵(f)
               ' The width grows from 2 to 30 along (50,50)-(250,250). Both (75,60) and (240,225)
               ' lie about 10.6 from the line (15/√2), which is outside the thin stroke near the
               ' start but inside the wide stroke near the end.
               Assert.NotEqual(赤色, b.GetPixel(75, 60))
               Assert.Equal(赤色, b.GetPixel(240, 225))
           End Sub)
    End Sub

    <Fact>
    Public Sub 座標回転は点を歪めず逆に回すと戻る()
        実行(Sub(f)
               ' 円 (11) の行は始点を 1,2 列と 3,4 列に同じく持ち、終点は次の 2 の行の 3,4 列 (その 2 列は角度 360)
               f.NumericUpDown1.Value = 10
               点を打つ(f, New Point(100, 100), New Point(200, 200))
               f.塗りつぶすToolStripMenuItem2.PerformClick()
               ' 確かめる compares the end point minus the start, so the circle's size and shape are
               ' checked rather than its position. Turning back must restore the offset (100,100).
               Dim 確かめる = Sub(dx As Single, dy As Single)
                                  Assert.InRange(f.data(3, 1) - f.data(1, 1), -0.5, 0.5)
                                  Assert.InRange(f.data(4, 1) - f.data(2, 1), -0.5, 0.5)
                                  Assert.InRange(f.data(3, 2) - f.data(1, 1) - dx, -1, 1)
                                  Assert.InRange(f.data(4, 2) - f.data(2, 1) - dy, -1, 1)
                                  Assert.Equal(360.0F, f.data(2, 2))
                              End Sub
               ' (100, 100) を 0.1816 回すと (80.3, 116.4)
               f.時計方向ToolStripMenuItem.PerformClick()
               確かめる(80.3, 116.4)
               f.反時計方向ToolStripMenuItem.PerformClick()
               確かめる(100, 100)
               ' 行追加 の回転 (開始 から K数 行)
               f.開始 = 1 : f.Label5.Text = "1"
               f.グラフィクス回転1_2()
               確かめる(80.3, 116.4)
               ' グラフィクス回転2_2 is private, so it is called through reflection.
               GetType(Form1).GetMethod("グラフィクス回転2_2", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, Nothing)
               確かめる(100, 100)
           End Sub)
    End Sub

    <Fact>
    Public Sub 拡大縮小は最後の行が2でも始点で幅を合わせる()
        実行(Sub(f)
               ' 右の始点 (300, 100) から左の (100, 150) へ描いた円。suu は最後の 2 の行
               Dim 円 = Sub()
                           f.data(1, 1) = 300 : f.data(2, 1) = 100 : f.data(5, 1) = 11 : f.data(6, 1) = 10
                           f.data(3, 2) = 100 : f.data(4, 2) = 150 : f.data(5, 2) = 2 : f.data(6, 2) = 10
                           f.suu = 2
                       End Sub
               f.Label5.Text = "0" : f.太さ = 12
               円()
               ' 円() is run again before 拡大縮小2 because 拡大縮小 rewrote the rows. Both calls must
               ' stretch the gap between start x 300 and end x 100 to the PictureBox width, within
               ' one pixel.
               f.拡大縮小()
               Assert.InRange(f.data(1, 1) - f.data(3, 2), f.PictureBox1.Width - 1, f.PictureBox1.Width + 1)
               円()
               f.拡大縮小2()
               Assert.InRange(f.data(1, 1) - f.data(3, 2), f.PictureBox1.Width - 1, f.PictureBox1.Width + 1)
           End Sub)
    End Sub

    <Fact>
    Public Sub 透明イメージは色の範囲の外の色を残す()
        実行(Sub(f)
               ' 今の色 (100, 100, 100) と太さ 1 で範囲は (95, 95, 95)～(105, 105, 105)。緑 200 は範囲の外
               Dim 色 As Color = Color.FromArgb(105, 200, 100)
               f.赤 = 100 : f.緑 = 100 : f.青 = 100 : f.太さ = 1
               Dim 絵 As New Bitmap(100, 100)
               Using g As Graphics = Graphics.FromImage(絵)
                   g.Clear(色)
               End Using
               f.PictureBox1.Image = 絵
               ダイアログを押しながら(Sub() f.透明イメージToolStripMenuItem.PerformClick())
               ' The bitmap is filled with a single colour, so the pixel at (50,50) shows whether
               ' that colour was made transparent.
               Assert.Equal(色, 画面の絵(f).GetPixel(50, 50))
           End Sub)
    End Sub

    <Fact>
    Public Sub 表が満杯の行追加はメッセージを出して終わらない()
        ' 満杯の表で End (Environment.Exit) に来ると、テストのプロセスごと終わる
        実行(Sub(f)
               ' Rows 1 to 60000 are all kind 1, so no free row is left; each of the two calls
               ' must report one Error.
               For r As Integer = 1 To 60000
                   f.data(5, r) = 1
               Next
               f.Label5.Text = "1"
               Assert.Equal({"Error", "Error"}, ダイアログを押しながら(Sub()
                                                                 f.行追加2()
                                                                 f.行追加6()
                                                             End Sub))
           End Sub)
    End Sub

    <Fact>
    Public Sub 鏡の行追加で写した図形は枠の幅を保つ()
        実行(Sub(f)
               ' 1-2 行目に四角 (100,100)-(300,120) を置き、鏡 (拡張設定 1) で写す
               For Each 行 As Single() In {New Single() {1, 100, 100, 100, 100, 20, 5, 255}, New Single() {2, 0, 0, 300, 120, 2, 5, 255}}
                   For c As Integer = 1 To 7
                       ' 行(0) is the row number, and 行(1) to 行(7) fill columns 1 to 7.
                       f.data(c, 行(0)) = 行(c)
                   Next
               Next
               f.Label5.Text = "2"
               f.拡張設定 = 1
               f.mou_x = 400 : f.mou_y = 300
               f.行追加1()
               ' The frame is 200 wide (100 to 300). The mirror copy in rows 3 and 4 must not
               ' collapse, and after those rows are cleared, 行追加8 must give exactly 200.
               Assert.True(Math.Abs(f.data(3, 4) - f.data(1, 3)) > 50)
               f.data(5, 3) = 0 : f.data(5, 4) = 0
               f.行追加8()
               Assert.Equal(200.0F, Math.Abs(f.data(3, 4) - f.data(1, 3)))
           End Sub)
    End Sub
End Class

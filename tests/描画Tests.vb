Imports System.Reflection

Public Class 描画Tests
    Private Shared ReadOnly 赤色 As Color = Color.FromArgb(255, 0, 0)

    ''' <summary>赤、太さ 10 でマウスクリックの点を順に打つ (左クリック)。</summary>
    Private Shared Sub 点を打つ(ByVal f As Form1, ByVal ParamArray 点() As Point)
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
               Assert.Equal(赤色, b.GetPixel(100, 100))
               Assert.Equal(赤色, b.GetPixel(150, 103))
               Assert.NotEqual(赤色, b.GetPixel(150, 150))
               f.Refresh()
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
               GetType(Control).GetMethod("OnKeyPress", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f.TextBox1, {New KeyPressEventArgs(ChrW(13))})
               Assert.Equal(50.0F, f.data(5, 1))
               Dim b As Bitmap = 画面の絵(f)
               Dim 文字の中 As Integer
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
               f.data(5, 1) = 60 : f.data(6, 1) = 10 : f.data(7, 1) = 255
               点を打つ(f, New Point(100, 100), New Point(200, 100), New Point(150, 200))
               f.マウスクリック(MouseButtons.Right)
               Assert.Equal({61.0F, 60.0F}, {f.data(5, 5), f.data(5, 6)})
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
               Assert.InRange(時計.ElapsedMilliseconds, 300, 5000)
               Assert.Equal(赤色, 画面の絵(f).GetPixel(200, 150))
           End Sub)
    End Sub
End Class

Imports System.IO
Imports System.Reflection

' キャンバスのクリックとキー: PictureBox1 の MouseMove、MouseClick とフォームの KeyDown を起こす。
Public Class 入力Tests
    Private Shared Sub 起こす(ByVal c As Control, ByVal 名 As String, ByVal e As EventArgs)
        ' Calling the protected On… methods by reflection runs the form's handlers without a real
        ' window message.
        GetType(Control).GetMethod(名, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {e})
    End Sub

    ''' <summary>
    ''' The move comes first, so code that tracks the pointer from MouseMove sees the same position
    ''' as the click.
    ''' </summary>
    Private Shared Sub 動かす(ByVal f As Form1, ByVal x As Integer, ByVal y As Integer)
        起こす(f.PictureBox1, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, x, y, 0))
    End Sub

    Private Shared Sub クリック(ByVal f As Form1, ByVal x As Integer, ByVal y As Integer, Optional ByVal b As MouseButtons = MouseButtons.Left)
        動かす(f, x, y)
        起こす(f.PictureBox1, "OnMouseClick", New MouseEventArgs(b, 1, x, y, 0))
    End Sub

    Private Shared Function 色(ByVal f As Form1, ByVal x As Integer, ByVal y As Integer) As Color
        Return 画面の絵(f).GetPixel(x, y)
    End Function

    <Fact>
    Public Sub 左クリック二回で二点の線になる()
        実行(Sub(f)
               f.赤 = 255
               クリック(f, 100, 100)
               クリック(f, 200, 150)
               ' suu counts the stored rows.
               Assert.Equal(2, f.suu)
               Assert.Equal({1.0F, 100, 100}, {f.data(5, 1), f.data(3, 1), f.data(4, 1)})
               Assert.Equal({2.0F, 200, 150}, {f.data(5, 2), f.data(3, 2), f.data(4, 2)})
               ' (150, 125) is the midpoint of the line, and (150, 50) is far from it.
               Assert.Equal(Color.FromArgb(255, 0, 0), 色(f, 150, 125))
               Assert.NotEqual(Color.FromArgb(255, 0, 0), 色(f, 150, 50))
           End Sub)
    End Sub

    <Fact>
    Public Sub 右クリックで線が終わり次のクリックは新しい線()
        実行(Sub(f)
               クリック(f, 100, 100)
               クリック(f, 200, 150)
               クリック(f, 200, 150, MouseButtons.Right)
               クリック(f, 300, 50)
               Assert.Equal(3, f.suu)
               ' After the right click the next point starts a new kind-1 row, with its position
               ' in columns 1 and 2.
               Assert.Equal({1.0F, 300, 50}, {f.data(5, 3), f.data(1, 3), f.data(2, 3)})
           End Sub)
    End Sub

    <Fact>
    Public Sub 時間描画の後のクリックが戻る()
        実行(Sub(f)
               f.時間描画ToolStripMenuItem.PerformClick()
               クリック(f, 100, 100)
               クリック(f, 200, 150)
               Assert.Equal(2.0F, f.data(5, 2))
           End Sub)
    End Sub

    <Fact>
    Public Sub PgUpでＫ数が上がる()
        実行(Sub(f)
               f.Label5.Text = "3"
               キー(f, Keys.PageUp)
               Assert.Equal(4.0, Val(f.Label5.Text))
           End Sub)
    End Sub

    <Fact>
    Public Sub 文字の入力中はPgDnでフォントスタイルが変わる()
        実行(Sub(f)
               f.TextBox1.Visible = True
               f.Label1.Text = "フォント"
               f.Label5.Text = "2"
               キー(f, Keys.PageDown)
               Assert.True(f.TextBox1.Font.Bold)
           End Sub)
    End Sub

    <Fact>
    Public Sub データ追加でテンキーの数字がマウスの位置にＫ行を足す()
        実行(Sub(f)
               クリック(f, 100, 100)
               クリック(f, 120, 130)
               f.直前のデータを追加ToolStripMenuItem.PerformClick()
               動かす(f, 300, 200)
               キー(f, Keys.NumPad8)
               ' Two rows are added, and the copied line keeps its shape: (100, 100)-(120, 130)
               ' moves to (300, 200)-(320, 230).
               Assert.Equal(4, f.suu)
               Assert.Equal({1.0F, 300, 200}, {f.data(5, 3), f.data(1, 3), f.data(2, 3)})
               Assert.Equal({2.0F, 320, 230}, {f.data(5, 4), f.data(3, 4), f.data(4, 4)})
           End Sub)
    End Sub

    <Fact>
    Public Sub F2で太さが上がる()
        実行(Sub(f)
               f.太さ = 10
               f.NumericUpDown1.Value = 10
               キー(f, Keys.F2)
               Assert.Equal({11, 11}, {f.太さ, CInt(f.NumericUpDown1.Value)})
           End Sub)
    End Sub

    <Fact>
    Public Sub 自動保存はサイクル点ごとに次の番号のファイルに書く()
        ' The file number is 保存回数 40 plus 1.
        Dim 名 As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory), "41.txt")
        File.Delete(名)
        実行(Sub(f)
               f.自動保存 = 1
               f.サイクル = 2
               f.保存回数 = 40
               クリック(f, 100, 100)
               クリック(f, 100, 100)
               ' With サイクル = 2, the second click does not save yet.
               Assert.False(File.Exists(名))
               クリック(f, 200, 100)
               Assert.Equal(3, File.ReadAllLines(名).Length)
               ' After saving, the rows are cleared, so suu is 0 and row 1 is empty.
               Assert.Equal({0, 0.0F}, {f.suu, f.data(5, 1)})
           End Sub)
    End Sub

    <Fact>
    Public Sub 碁盤ではクリックの位置に石を置く()
        実行(Sub(f)
               f.碁盤 = 1
               f.太さ = 35
               クリック(f, 100, 100)
               クリック(f, 135, 135)
               クリック(f, 300, 200)
               Assert.Equal(4, f.suu)
               ' With 太さ 35, the stone clicked at (300, 200) spans 300 ± 17.5 on both axes.
               Assert.Equal({282.5F, 182.5F, 317.5F, 217.5F}, {f.data(3, 3), f.data(4, 3), f.data(3, 4), f.data(4, 4)})
           End Sub)
    End Sub

    <Fact>
    Public Sub カレンダーではクリックの位置に直前の矢印を繰り返す()
        実行(Sub(f)
               f.作業フォルダ = "\カレンダー"
               クリック(f, 100, 100)
               クリック(f, 160, 100)
               クリック(f, 300, 200)
               Assert.Equal(4, f.suu)
               ' The 60-wide arrow from (100, 100) to (160, 100) is repeated from (300, 200) to
               ' (360, 200).
               Assert.Equal({300.0F, 200, 360, 200}, {f.data(1, 3), f.data(2, 3), f.data(3, 4), f.data(4, 4)})
           End Sub)
    End Sub

    <Fact>
    Public Sub 拡張設定1の図形は矢印キーで回る()
        実行(Sub(f)
               クリック(f, 300, 300)
               クリック(f, 400, 300)
               f.data(10, 1) = 100 : f.data(10, 2) = 200
               f.拡張設定 = 1
               Dim 前 As Single = f.data(3, 2) - f.data(3, 1)
               キー(f, Keys.Left)
               ' Only the width changes are compared, so the check does not depend on the rotation
               ' direction.
               Assert.NotEqual(前, f.data(3, 2) - f.data(3, 1))
           End Sub)
    End Sub

    <Fact>
    Public Sub キャリブレーションの次のクリックは新しい線の始点()
        実行(Sub(f)
               クリック(f, 100, 100)
               f.キャリブレーション = 1
               クリック(f, 50, 60, MouseButtons.Right)
               Assert.Equal({1.0F, 50, 60}, {f.data(5, 2), f.data(1, 2), f.data(2, 2)})
               ' The right click uses the calibration mode once and resets the flag to 0.
               Assert.Equal(0, f.キャリブレーション)
           End Sub)
    End Sub

    <Fact>
    Public Sub スライドショーはSpaceと下で次のコマ上で前のコマ()
        実行(Sub(f)
               f.作業フォルダ = "\スライドショー"
               ' Row 1 is a red dot at (50, 50), row 2 is a kind-70 frame break, and row 3 is a
               ' red dot at (150, 50).
               f.data(3, 1) = 50 : f.data(4, 1) = 50 : f.data(5, 1) = 1 : f.data(6, 1) = 20 : f.data(7, 1) = 255
               f.data(5, 2) = 70
               f.data(3, 3) = 150 : f.data(4, 3) = 50 : f.data(5, 3) = 1 : f.data(6, 3) = 20 : f.data(7, 3) = 255
               Dim 赤色 As Color = Color.FromArgb(255, 0, 0)
               キー(f, Keys.Space)
               ' Each key redraws a single frame, so only one of the two dots is red at a time.
               Assert.Equal({True, False}, {色(f, 50, 50) = 赤色, 色(f, 150, 50) = 赤色})
               キー(f, Keys.Down)
               Assert.Equal({False, True}, {色(f, 50, 50) = 赤色, 色(f, 150, 50) = 赤色})
               キー(f, Keys.Up)
               Assert.Equal({True, False}, {色(f, 50, 50) = 赤色, 色(f, 150, 50) = 赤色})
           End Sub)
    End Sub

    <Fact>
    Public Sub 射撃は左で弾痕を的の後に足し右で終わる()
        実行(Sub(f)
               f.射撃 = 1
               クリック(f, 300, 200)
               ' The shot is stored after the target, starting at row 10000.
               Assert.Equal({1.0F, 300, 200}, {f.data(5, 10000), f.data(3, 10000), f.data(4, 10000)})
               クリック(f, 300, 200, MouseButtons.Right)
               Assert.Equal(0, f.射撃)
           End Sub)
    End Sub

    <Fact>
    Public Sub 違うライセンスキーは断られCoroiniが無ければライセンスは0()
        Dim 説明 As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory), "Readme")
        実行(Sub(f)
               f.ライセンス登録ToolStripMenuItem.PerformClick()
               Dim h As Form3 = f.OwnedForms.OfType(Of Form3).Single()
               h.TextBox1.Text = "12345678"
               Assert.Equal({"重要"}, ダイアログを押しながら(Sub() h.Button1.PerformClick()))
               Assert.True(h.IsDisposed)
               Assert.False(Directory.Exists(説明))
               f.ライセンス = 1
               起こす(f, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, 5, 5, 0))
               ' Once the licence check has failed, the next mouse move drops ライセンス to 0.
               Assert.Equal(0, f.ライセンス)
           End Sub)
    End Sub
End Class

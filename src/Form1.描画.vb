Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' 開始 の行から種類 0 の行の手前まで (コマ送り = 1 なら次の種類 70 の行の手前まで) を画面に描き足す。
    ''' 消さないので、描き直すときは呼ぶ側が先に Refresh する。PictureBox1.CreateGraphics に描くので
    ''' PictureBox1.Image (背景の絵) は変わらず、Refresh で図だけが消える。
    ''' 描いた後の 開始 は 1 (コマ送りでは次のコマの最初の行)、suu は最後の行。
    ''' </summary>
    Public Sub 描画()
        ' Mono ではメニューが閉じた跡の描き直しが後に回り、先に描いた図を消すので、それを先に済ませる (影描画、G描画 も)
        Application.DoEvents()
        Dim g As Graphics = PictureBox1.CreateGraphics()
        Dim 処理 As 描画処理 = 描画設定(Color.Empty)
        ' 背景 (10000 行から) があるとき (背景 = 1、碁盤、射撃の的) はそれを先に描く
        If (背景 = 1 Or 碁盤 = 1 Or 射撃 = 1) And 開始 < 10000 Then Call 処理.描く(g, 10000, 0)
        ' 時間描画: 一行ごとに描いた行を画面に出して (DoEvents) Label5 × 100 ms 待ち、種類 70 (描画後クリア) で画面を消す
        If 描画タイプ = 4 Then 処理.行後 = AddressOf 時間待ち
        開始 = 処理.描く(g, Math.Max(開始, 1), コマ送り)
        g.Dispose()
        ' paint描画 と同じく suu を最後の行にする (次のクリックが続きの行に入るように)
        使用数()
    End Sub

    ''' <summary>
    ''' 影付き描画: 図を M2 の色で K (Label5 + 3) だけ右下にずらして描く。影 "1" と "3" の項目はこの後に
    ''' 描画 を呼ぶので影は図の下に、"2" は先に 描画 を呼ぶので図の上になる。開始 は変えない。
    ''' </summary>
    Public Sub 影描画()
        Application.DoEvents()
        Dim g As Graphics = PictureBox1.CreateGraphics()
        Call 描画設定(Color.FromArgb(M2赤, M2緑, M2青)).描く(g, Math.Max(開始, 1), コマ送り)
        g.Dispose()
    End Sub

    ''' <summary>
    ''' paint描画 (背景 = 2) のときだけ全部の行を描く。ほかのときは描かないので、Refresh で図が消える。
    ''' </summary>
    Private Sub PictureBox1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox1.Paint
        If 背景 = 2 Then Call 描画設定(Color.Empty).描く(e.Graphics, 1, 0)
    End Sub

    ''' <summary>
    ''' Me.Refresh() は Windows では子のコントロールもすぐ描き直すが、Mono では PictureBox1 の描き直しが後に
    ''' 回る (そのとき 背景 はもう 0 で、後から描いた図も消える)。フォームを描くときに PictureBox1 も描かせる。
    ''' </summary>
    Private Sub Form1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        PictureBox1.Update()
    End Sub

    Private Function 描画設定(ByVal 影色 As Color) As 描画処理
        Return New 描画処理 With {.data = data, .文字 = 文字, .フォント = フォント, .描画タイプ = 描画タイプ, .太さ = 太さ,
            .K = Val(Label5.Text) + 3, .ペイント描画 = ペイント描画, .升目 = 升目, .回転角 = 回転角,
            .スライド = stCurrentDir & "\スライドショー\", .M2 = Color.FromArgb(M2赤, M2緑, M2青), .影色 = 影色,
            .テクスチャー = PictureBox2.Image}
    End Function

    Private Sub 時間待ち(ByVal r As Integer)
        Application.DoEvents()
        Dim 待ち As Integer = Val(Label5.Text) * 100
        If 待ち > 0 Then System.Threading.Thread.Sleep(待ち)
        If data(5, r) = 70 Then PictureBox1.Refresh()
    End Sub
End Class

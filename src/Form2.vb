' Draws shapes from a grid over a background image and saves the result as a BMP file. Form2_Load
' copies the grid rows into data, 文字 and フォント and keeps PictureBox1.Image as originalImage. HCopy
' then draws that image and the rows through 描画処理, using settings read from labels. The first
' Paint runs HCopy twice, once on screen and once into a bitmap that is saved. Load must therefore
' finish, with PictureBox1.Image already set, before the form paints.
Imports System.IO

Partial Public Class Form2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The first index is the grid column, 0 to 10, and the second is grid row + 1. Index 0 stays
    ''' zero so Load can look back at row k1 - 1.
    ''' </summary>
    Public data(,) As Single
    ''' <summary>
    ''' Holds column-10 text for rows whose column 5 is 50, at the same row index as data. Other
    ''' entries stay Nothing.
    ''' </summary>
    Public 文字() As String
    ''' <summary>
    ''' Holds column 10 of the row that follows each row whose column 5 is 50, stored at that
    ''' following row's index.
    ''' </summary>
    Public フォント() As String
    Public 描画Loadﾌｧｲﾙ名 As String
    Public 画像Loadﾌｧｲﾙ名 As String
    Public 画像Saveﾌｧｲﾙ名 As String
    Private originalImage As System.Drawing.Bitmap
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView

    ''' <summary>
    ''' Draws the picture on screen, then draws it again into a bitmap the size of originalImage and
    ''' saves that as BMP to the path in Label1.Text. The form closes at the end, so the first paint
    ''' both saves and closes.
    ''' </summary>
    Private Sub PictureBox1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox1.Paint
        Call HCopy(e.Graphics)

        ' The saved copy always has the background's own size, whatever size the on-screen box
        ' has.
        Dim bmp1 As New System.Drawing.Bitmap(originalImage.Width, originalImage.Height)
        Dim g As Graphics = Graphics.FromImage(bmp1)
        Call HCopy(g)
        g.Dispose()
        System.IO.File.Exists(Label1.Text)
        Try
            ' Any exception from Save shows the same in-use message. Finally disposes the bitmap
            ' in both cases.
            bmp1.Save(Label1.Text, System.Drawing.Imaging.ImageFormat.Bmp)
        Catch ex As Exception
            MsgBox("このファイル名は現在使用中です！！")
        Finally
            bmp1.Dispose()
        End Try
        Me.Close()
    End Sub

    Private Sub Form2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        PictureBox1.Width = Me.Width      '最大化時の幅
        PictureBox1.Height = Me.Height    '最大化時の高さ

        Dim k1, j1, X1 As Integer

        '基本データ取得

        Dim Row As Integer = DataGridView1.RowCount
        ' 表の行 1..Row と、その後の種類 0 の行 (描く範囲の終わり)
        ReDim data(10, Row + 1), 文字(Row + 1), フォント(Row + 1)
        ' Paint and HCopy read originalImage.Width, so the box must already hold an image here. If
        ' it holds Nothing, they throw.
        originalImage = PictureBox1.Image
        X1 = DataGridView1.ColumnCount      '列数
        For k1 = 1 To Row
            ' Columns 0 to X1 - 2 are parsed, so the last grid column is never read as a number.
            ' Because data's first dimension stops at 10, the grid may have at most 12 columns.
            ' Single.Parse throws on cells that are empty or not numbers.
            For j1 = 1 To X1 - 1
                data(j1 - 1, k1) = Single.Parse(DataGridView1(j1 - 1, k1 - 1).Value)
            Next
            If data(5, k1) = 50 Then
                文字(k1) = DataGridView1.Rows(k1 - 1).Cells(10).Value.ToString
            End If
            ' This looks back one row. For k1 = 1 it reads row 0, which is always zero, so the
            ' first row never gets a font. Example: if grid row 2 has 50 in column 5, 文字(3) gets
            ' its column-10 text and フォント(4) gets column 10 of grid row 3.
            If data(5, k1 - 1) = 50 Then
                フォント(k1) = DataGridView1.Rows(k1 - 1).Cells(10).Value.ToString
            End If

        Next

    End Sub

    ''' <summary>
    ''' 渡された絵と表の行を、Form1 の 描画 と同じ描き方 (描画処理) で g に描く。影 (Label2: "1"・"3" は図の下、
    ''' "2" は上)、K (Label3)、回転角 (Label4)、M2 の色 (Label5-7)、ペイント描画 (Label8) は Form1 が渡した値。
    ''' </summary>
    Sub HCopy(ByVal g As Graphics)
        g.DrawImage(originalImage, 0, 0, originalImage.Width, originalImage.Height)
        ' Val returns 0 for blank or non-numeric label text, so a missing setting becomes zero
        ' rather than an error.
        Dim 処理 As New 描画処理 With {.data = data, .文字 = 文字, .フォント = フォント, .描画タイプ = 2, .K = Val(Label3.Text),
            .ペイント描画 = Val(Label8.Text), .回転角 = Label4.Text, .テクスチャー = PictureBox2.Image,
            .M2 = Color.FromArgb(Val(Label5.Text), Val(Label6.Text), Val(Label7.Text))}
        Dim 影 As Integer = Val(Label2.Text)
        ' Setting 影色 to M2 makes a pass draw the shadow, and resetting it to Color.Empty lets the
        ' next pass draw the figure itself. Any other value of 影 gives a single pass.
        If 影 = 1 Or 影 = 3 Then
            処理.影色 = 処理.M2
            Call 処理.描く(g, 1, 0)
            処理.影色 = Color.Empty
        End If
        Call 処理.描く(g, 1, 0)
        If 影 = 2 Then
            処理.影色 = 処理.M2
            ' 影色 is left set after this pass. HCopy builds a new 描画処理 on each call, so the next
            ' call starts without it.
            Call 処理.描く(g, 1, 0)
        End If
    End Sub

    ''' <summary>
    ''' Uses whatever Filter the shared OpenFileDialog1 last received, such as the one set by
    ''' 描画Loadﾌｧｲﾙ名指定. Cancel leaves 画像Loadﾌｧｲﾙ名 unchanged.
    ''' </summary>
    Private Sub 画像Loadﾌｧｲﾙ名指定()
        'ダイアログを表示する
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            'OKボタンがクリックされたとき
            画像Loadﾌｧｲﾙ名 = OpenFileDialog1.FileName
        End If
    End Sub

    Private Sub 画像Saveﾌｧｲﾙ名指定()
        SaveFileDialog1.Filter = "txtファイル(*.txt)|*.txt|画像ファイル(*.jpg *.gif *.bmp)|*.jpg;*.gif;*.bmp|全てのファイル|*.*"
        ' FilterIndex is 1-based, so 2 preselects the image-file entry.
        SaveFileDialog1.FilterIndex = 2

        If SaveFileDialog1.ShowDialog() = DialogResult.OK Then
            'OKボタンがクリックされたとき
            画像Saveﾌｧｲﾙ名 = SaveFileDialog1.FileName
        End If
    End Sub

    ''' <summary>
    ''' The filter set here stays on OpenFileDialog1 for later calls, including 画像Loadﾌｧｲﾙ名指定.
    ''' </summary>
    Private Sub 描画Loadﾌｧｲﾙ名指定()
        '[ファイルの種類]に表示される選択肢を指定する
        '指定しないとすべてのファイルが表示される
        OpenFileDialog1.Filter = "描画 Files (*.mem)|*.mem|All Files (*.*)|*.*"
        '[ファイルの種類]ではじめに選択されるものを指定する
        OpenFileDialog1.FilterIndex = 1

        'ダイアログを表示する
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            'OKボタンがクリックされたとき
            描画Loadﾌｧｲﾙ名 = OpenFileDialog1.FileName
        End If
    End Sub

End Class

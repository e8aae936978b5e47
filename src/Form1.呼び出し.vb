Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "呼び出し"

    ''' <summary>
    ''' ファイルを選ばせて 1 行目から読み込む (再呼出)。描画はしない。
    ''' </summary>
    Public Sub 呼び出し()
        ' ファイル名 を空にしておかないと 再呼出 はダイアログを出さず前のファイルを読む
        ファイル名 = ""
        ' Without this reset, 再呼出 would not show a dialog and would reload the previous file.
        Call 再呼出()
    End Sub

    ''' <summary>
    ''' stCurrentDir\mei.txt (連続保存、分割保存 が書く) を最初の空き行から続けて読み込む。無ければ例外。
    ''' </summary>
    Public Sub 連続呼び出し(ByVal mei As Object)
        ' i is the shared row index, not a local, and is left at the first row whose type in
        ' column 5 is 0. With rows 1 to 3 in use, the file is read into the rows from 4.
        i = 1
        Do While data(5, i) <> 0
            i = i + 1
        Loop
        ' The number from the caller becomes the file name, so 3 reads stCurrentDir\3.txt.
        Call データ読込(stCurrentDir + "\" & mei & ".txt", i)
    End Sub

    ''' <summary>
    ''' stCurrentDir ＋ 作業フォルダ の OpenFileDialog1.FileName を読み込む。空ならダイアログで選ばせる。
    ''' </summary>
    Public Sub ユーザー指定呼び出し()
        OpenFileDialog1.InitialDirectory = stCurrentDir & 作業フォルダ
        If OpenFileDialog1.FileName = "" Then
            OpenFileDialog1.Filter = "描画 Files (*.txt *.mem *.csv)|*.txt;*.mem;*.csv|All Files (*.*)|*.*"
            OpenFileDialog1.FilterIndex = 1
            OpenFileDialog1.ShowDialog()
        Else
            ' A name that is already set is treated as relative to the work folder.
            OpenFileDialog1.FileName = stCurrentDir & 作業フォルダ & "\" & OpenFileDialog1.FileName
        End If
        ファイル名 = OpenFileDialog1.FileName
        ' If the dialog is cancelled, the name stays empty and nothing is loaded.
        If ファイル名 <> "" Then
            Call データ読込(ファイル名, 1)
        End If
    End Sub

    ''' <summary>
    ''' \MIDI関係 の曲を選ばせて 再呼出 で読み込む (100～102 行を 10000 からに写して midi3 で演奏)。
    ''' </summary>
    Public Sub 曲呼出()
        OpenFileDialog1.InitialDirectory = stCurrentDir + "\MIDI関係"
        OpenFileDialog1.Filter = "描画 Files (*.txt *.mem *.csv)|*.txt;*.mem;*.csv|All Files (*.*)|*.*"
        OpenFileDialog1.FilterIndex = 1
        OpenFileDialog1.FileName = ""
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ファイル名 = OpenFileDialog1.FileName
            Call 再呼出()
        End If
    End Sub

    Private Sub 初回呼び出しToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 初回呼び出しToolStripMenuItem.Click
        PictureBox1.Image = Nothing
        ' The drawing data is cleared first so that the file loads into an empty drawing from row
        ' 1.
        Call 描画データ初期化()
        Call 呼び出し()
        paint描画()
    End Sub

    Private Sub 連続呼び出しToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 連続呼び出しToolStripMenuItem.Click
        Dim j As Integer
        Call 描画データ初期化2()
        ' Ｋ数 の番号から 100 まで、最初の無い番号で止める
        呼出開始 = Val(Label5.Text)
        If 呼出開始 < 1 Then 呼出開始 = 1
        ' The loop reads consecutive numbered files. Starting from 3, it reads 3.txt, 4.txt and so
        ' on, appending each after the rows already loaded.
        For j = 呼出開始 To 100
            Try
                連続呼び出し(j)
            Catch ex As Exception
                ' Any exception stops the loop, so files after a gap in the numbering are never
                ' read.
                Exit For
            End Try
        Next
        paint描画()
    End Sub

    Private Sub サイズ調整呼び出しToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles サイズ調整呼び出しToolStripMenuItem.Click
        ' 呼び出し does not draw, so the drawing is centred and scaled before the single paint below.
        Call 呼び出し()
        センタリング()
        拡大縮小()
        センタリング() : センタリング()
        paint描画()
    End Sub

    Private Sub 背景呼出ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 背景呼出ToolStripMenuItem.Click
        OpenFileDialog1.InitialDirectory = stCurrentDir & 作業フォルダ
        OpenFileDialog1.Filter = "描画 Files (*.txt *.csv)|*.txt;*.csv|All Files (*.*)|*.*"
        OpenFileDialog1.FilterIndex = 1
        OpenFileDialog1.FileName = ""
        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Call 背景クリア()
            ' Background rows start at 10000, away from the drawing rows that start at 1.
            Call データ読込(OpenFileDialog1.FileName, 10000)
            Call 背景描画()
        End If
    End Sub

#End Region

End Class

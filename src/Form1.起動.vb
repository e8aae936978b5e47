' Startup and shutdown for the main form. On load it fits the drawing and text areas to the form
' and sets the starting pen colour, line width and rotation. It stores a white and a black colour
' triple for two swatches and a grey background colour. It also checks a named mutex so that a
' second copy shows a message and closes. The shared fields 赤, 緑 and 青 are overwritten several
' times during load, so the order of assignments decides what each step reads. The mutex taken at
' load is closed when the form closes.
Imports System.Math
Imports System.Threading
Imports System
Imports Microsoft.VisualBasic
Imports System.Drawing
Imports System.Windows.Forms
Partial Public Class Form1
    Inherits System.Windows.Forms.Form
    Friend WithEvents 上移動ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents チェックリスト呼出ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 画像切取ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents カレンダー呼び出しToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 卓球呼出ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents テニス呼出ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents バドミントン呼出ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 拡張設定ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ユーザー指定呼出ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 背景保存ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 背景から戻すToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 移動呼出ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 結合呼出ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents スライドショーToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripContainer1 As System.Windows.Forms.ToolStripContainer
    Friend WithEvents 文字入替呼出ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Full画面ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 拡張２設定ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 短歌等ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 鍵盤ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MIDIToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NumericUpDown2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents 直前のデータを追加ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents F3補助ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents F10補助ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 楽器呼出ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents D回転ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 反時計方向ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 時計方向ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Ｘ軸反時計ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Ｘ軸時計ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 入力時交互に色をToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 背景描画ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ファイルからToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 背景からToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 背景と入替ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 顔面一括作成ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 凹面一括処理ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Ren1ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Named mutex created in Form1_Load and closed in Form1_FormClosed.
    ''' </summary>
    Private objMutex As Mutex
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ライセンス = 1

        ' フォーム自体のサイズが変わった時の処理
        Me.PictureBox1.Width = Me.Width - 20
        ' PictureBox1 and TextBox1 get the same size, 20 px narrower and 70 px shorter than the
        ' form; an 800x600 form gives 780x530.
        Me.PictureBox1.Height = Me.Height - 70
        Me.TextBox1.Width = Me.Width - 20
        Me.TextBox1.Height = Me.Height - 70

        '半角二次(フォーム)
        Me.NumericUpDown1.InterceptArrowKeys = False

        ' マウスポインタのスタイル
        Me.PictureBox1.Cursor = System.Windows.Forms.Cursors.Cross
        ' Empty colour resets the back colour so PictureBox7 takes its parent's colour.
        PictureBox7.BackColor = System.Drawing.Color.Empty
        赤 = 255
        緑 = 0
        青 = 255
        ren = 1

        太さ = NumericUpDown1.Value


        回転角 = CStr(0)

        ' At this point 赤, 緑, 青 hold 255, 0, 255 and 太さ holds the spinner value; these are
        ' reassigned further down, so anything reading them here sees only these values.
        Me.PictureBox7.Refresh()
        Call 線情報()

        ' Stretches PictureBox7 from its left edge to 20 px short of the form's width.
        Me.PictureBox7.Width = Me.Width - Me.PictureBox7.Left - 20

        ' With PictureBox1 sized just above, these come out as -20 and -70.
        x_max = Me.PictureBox1.Width - Me.Width
        y_max = Me.PictureBox1.Height - Me.Height

        ' The starting folder is the current user's desktop.
        stCurrentDir = System.Environment.GetFolderPath(System.Environment.SpecialFolder.DesktopDirectory)

        赤 = 255
        緑 = 255
        青 = 255
        '落書き背景****************************************************
        Me.PictureBox6.BackColor = Color.FromArgb(赤, 緑, 青)
        ' White is kept in the M2 triple and shown on PictureBox6.
        M2赤 = 赤
        M2緑 = 緑
        M2青 = 青
        赤 = 0
        緑 = 0
        青 = 0
        ' Black is kept in the M1 triple and shown on PictureBox5.
        Me.PictureBox5.BackColor = Color.FromArgb(赤, 緑, 青)
        M1赤 = 赤
        M1緑 = 緑
        M1青 = 青

        ' initiallyOwned is False, so the only chance to own the mutex is the WaitOne call. A zero
        ' timeout tests it without blocking. WaitOne returns False when another process already
        ' holds the same name, so this copy reports that and closes.
        objMutex = New Mutex(False, "app476")
        If objMutex.WaitOne(0, False) = False Then
            MessageBox.Show("すでにアプリケーションが起動しています")
            Me.Close()
        End If
        '背景
        im赤 = 225
        ' Light grey 225,225,225 is set before 背景イメージ is called.
        im緑 = 225
        im青 = 225
        Call 背景イメージ()
    End Sub
    Private Sub Form1_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Releases the mutex handle obtained at load.
        objMutex.Close()
    End Sub

End Class

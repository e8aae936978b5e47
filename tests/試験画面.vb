Imports System.Threading

' テストの共通部分: Form1 はすべて一つの画面スレッドで作り、表示し、閉じる
' (Form1_Load の名前付き Mutex はスレッドごとに持たれるため)。
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Module 試験画面
    ''' <summary>
    ''' A hidden owner form whose message loop runs on the single screen thread; 実行 and 画面で marshal
    ''' every piece of work onto that thread with Invoke.
    ''' </summary>
    Private 親 As Form

    Private Sub 画面スレッド開始()
        ' The thread is started once and later calls reuse it; the assembly attribute above keeps
        ' the tests from running in parallel.
        If 親 IsNot Nothing Then Return
        ' The event is signalled on Shown, so 親 has a window handle before anyone calls Invoke on
        ' it.
        Dim 準備 As New ManualResetEvent(False)
        Dim t As New Thread(Sub()
                                親 = New Form With {.ShowInTaskbar = False, .Opacity = 0}
                                AddHandler 親.Shown, Sub() 準備.Set()
                                Application.Run(親)
                            End Sub)
        ' The thread runs in the background so it never keeps the test process alive, and it needs
        ' STA for Windows Forms and its dialogs.
        t.IsBackground = True
        t.SetApartmentState(ApartmentState.STA)
        t.Start()
        準備.WaitOne()
    End Sub

    ''' <summary>画面スレッドで Form1 を作って表示し、作業の後で閉じる。</summary>
    Public Sub 実行(ByVal 作業 As Action(Of Form1))
        画面スレッド開始()
        親.Invoke(Sub()
                     Dim f As New Form1
                     Try
                         f.Show()
                         ' DoEvents lets the newly shown form handle its load and paint messages
                         ' before the work starts.
                         Application.DoEvents()
                         作業(f)
                     Finally
                         ' Mono では閉じただけの Mutex は次の Form1 の WaitOne を通さないので、テストでは放す
                         If Not f.IsDisposed Then CType(GetType(Form1).GetField("objMutex", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f), Mutex).ReleaseMutex()
                         ' Close and Dispose run even when the work throws, so the next test
                         ' starts without this form.
                         f.Close()
                         f.Dispose()
                     End Try
                 End Sub)
    End Sub

    ''' <summary>画面スレッドで作業をする (Form1 の外の画面、Form2 など)。</summary>
    Public Sub 画面で(ByVal 作業 As Action)
        画面スレッド開始()
        親.Invoke(作業)
    End Sub

    ''' <summary>
    ''' たまった描き直しを済ませてから、PictureBox1 の左上 400×300 の画面を読む
    ''' (描画 は CreateGraphics に描くので DrawToBitmap には出ない)。
    ''' </summary>
    Public Function 画面の絵(ByVal f As Form1) As Bitmap
        Application.DoEvents()
        Dim b As New Bitmap(400, 300)
        Using g As Graphics = Graphics.FromImage(b)
            ' CopyFromScreen reads real screen pixels, so the form must be visible and uncovered.
            g.CopyFromScreen(f.PictureBox1.PointToScreen(Point.Empty), Point.Empty, b.Size)
        End Using
        Return b
    End Function

    ''' <summary>
    ''' 作業の間に開いたモーダルの画面 (MsgBox、ファイルのダイアログ。Form2 は除く) の既定のボタンを押し、その題を返す。
    ''' ファイルのダイアログには 名前 を順に名前の欄に入れてから押す (FileName はダイアログが組む)。
    ''' </summary>
    Public Function ダイアログを押しながら(ByVal 作業 As Action, ParamArray 名前() As String) As List(Of String)
        Dim 題 As New List(Of String)
        Dim 名 As New Queue(Of String)(名前)
        ' A Windows Forms timer ticks on this thread, and modal dialogs pump its messages, so
        ' ticks still arrive while 作業 is blocked inside a dialog.
        Dim 押す As New Windows.Forms.Timer With {.Interval = 200}
        AddHandler 押す.Tick, Sub()
                                For Each d As Form In Application.OpenForms
                                    ' Only the first matching modal form is handled on each tick,
                                    ' and its AcceptButton must be a Button.
                                    If TypeOf d.AcceptButton Is Button And d.Modal And Not TypeOf d Is Form2 Then
                                        題.Add(d.Text)
                                        For Each c In d.Controls.OfType(Of ComboBox)()
                                            ' Names are used in order, one per editable combo box.
                                            ' Extra names are ignored, and once none are left a
                                            ' box keeps its own text.
                                            If c.DropDownStyle = ComboBoxStyle.DropDown And 名.Count > 0 Then c.Text = 名.Dequeue()
                                        Next
                                        d.AcceptButton.PerformClick()
                                        Exit For
                                    End If
                                Next
                            End Sub
        押す.Start()
        ' The timer is stopped even if 作業 throws, so no later dialog gets pressed by accident.
        Try
            作業()
        Finally
            押す.Stop()
        End Try
        Return 題
    End Function

    ''' <summary>フォームの KeyDown を起こす (KeyPreview でキーが来たときと同じ)。</summary>
    Public Sub キー(ByVal f As Form1, ByVal k As Keys)
        ' OnKeyDown is protected, so it is invoked through reflection on the form itself.
        GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {New KeyEventArgs(k)})
    End Sub
End Module

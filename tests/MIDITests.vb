' MIDI: 鍵盤モードのキーと和音の記録、midi3 の再生。音は winmm.DLL の代わり (stubs/winmm.c) が
' 標準エラー (fd 2) に "MIDI 状態 ノート 強さ" と書くので、その間だけ fd 2 を一時ファイルに付け替えて読む。
Public Class MIDITests
    ''' <summary>
    ''' The POSIX descriptor calls from libc are used to redirect standard error.
    ''' </summary>
    Private Declare Function dup Lib "libc" (ByVal fd As Integer) As Integer
    Private Declare Function dup2 Lib "libc" (ByVal fd As Integer, ByVal fd2 As Integer) As Integer

    ''' <summary>作業の間に送られたノートオン (状態 90) の行。</summary>
    Private Function ノートオン(ByVal 作業 As Action) As String()
        Dim 名 As String = IO.Path.GetTempFileName()
        ' Keeps a duplicate of the original standard error so it can be put back afterwards.
        Dim 元 As Integer = dup(2)
        Using fs As New IO.FileStream(名, IO.FileMode.Create)
            ' Points descriptor 2 at the temporary file, so anything written to standard error
            ' during the work lands there.
            dup2(CInt(fs.SafeFileHandle.DangerousGetHandle()), 2)
            Try
                作業()
            Finally
                ' Restoring in Finally keeps later output from going to the file even when the
                ' work throws.
                dup2(元, 2)
            End Try
        End Using
        ' The file is read after the stream closes. Only note-on lines are kept, so other MIDI
        ' messages do not affect the assertions.
        Return Array.FindAll(IO.File.ReadAllLines(名), Function(s) s.StartsWith("MIDI 90 "))
    End Function

    ''' <summary>鍵盤 の項目のように鍵盤モードにする (楽器はダイアログの代わりにピアノ、太さは F3補助 の 12)。</summary>
    Private Sub 鍵盤モード(ByVal f As Form1)
        f.MIDI拡張設定 = 8
        f.楽器コード1 = "&H00C0"
        f.楽器コード2 = "&H00C0"
        f.太さ = 12
        f.鍵盤()
    End Sub

    <Fact>
    Public Sub 鍵盤モードでZを押すとその音が記録され鳴る()
        実行(Sub(f)
               鍵盤モード(f)
               Dim 音 = ノートオン(Sub() キー(f, Keys.Z))
               ' Row 10000 must be filled, and row 10001 holds the key's note: kind 100, pitch 48
               ' in column 1, and thickness 12 in column 6.
               Assert.NotEqual(0.0F, f.data(5, 10000))
               Assert.Equal({100.0F, 48.0F, 12.0F}, {f.data(5, 10001), f.data(1, 10001), f.data(6, 10001)})
               ' Exactly one note row is recorded, because the next row is the kind-0 end.
               Assert.Equal(0.0F, f.data(5, 10002))
               Assert.Equal({"MIDI 90 48 96"}, 音)
           End Sub)
    End Sub

    <Fact>
    Public Sub 和音のキーの後に根音のキーで和音が記録される()
        実行(Sub(f)
               鍵盤モード(f)
               Dim 音 = ノートオン(Sub()
                                  キー(f, Keys.E)
                                  キー(f, Keys.Z)
                              End Sub)
               ' E は長9度: Z (48) から 48, 52, 55, 59 の4音。5行目が音の行
               Assert.Equal({100.0F, 48.0F, 52.0F, 55.0F, 59.0F}, {f.data(5, 10004), f.data(1, 10004), f.data(2, 10004), f.data(3, 10004), f.data(4, 10004)})
               Assert.Equal(0.0F, f.data(5, 10005))
               ' One note-on is expected for each chord tone, in the order of the columns.
               Assert.Equal({"MIDI 90 48 96", "MIDI 90 52 96", "MIDI 90 55 96", "MIDI 90 59 96"}, 音)
           End Sub)
    End Sub

    <Fact>
    Public Sub 音の無いキーは鳴らさず記録もしない()
        実行(Sub(f)
               鍵盤モード(f)
               キー(f, Keys.Z)
               ' A は midi2 が先に捨てるキー、F5 は音の無いキー
               Assert.Empty(ノートオン(Sub()
                                        キー(f, Keys.A)
                                        キー(f, Keys.F5)
                                    End Sub))
               ' Neither key adds a row, so row 10002 stays the end row.
               Assert.Equal(0.0F, f.data(5, 10002))
           End Sub)
    End Sub

    <Fact>
    Public Sub 三音の和音は三つの音を鳴らす()
        実行(Sub(f)
               鍵盤モード(f)
               f.和音反転 = 1
               ' 反転した Q (長3度) は Z (48) から 48, 52, 43: 表の音高 0 の行と 48 より下の行を読む
               Assert.Equal({"MIDI 90 48 96", "MIDI 90 52 96", "MIDI 90 43 96"}, ノートオン(Sub()
                                                                                         キー(f, Keys.Q)
                                                                                         キー(f, Keys.Z)
                                                                                     End Sub))
           End Sub)
    End Sub

    <Fact>
    Public Sub 拡張設定2の曲呼出は選んだ曲を読んで鳴らす()
        実行(Sub(f)
               f.拡張設定 = 2
               ' ダイアログ (曲、案内、楽器) には名前を入れて OK を押す
               Dim 音 = ノートオン(Sub() ダイアログを押しながら(Sub() f.描画データ初期化ToolStripMenuItem.PerformClick(), "きらきら星.txt", "ピアノ.txt"))
               ' 鳴った音の高さを比べる (音 0 は除く)
               Assert.Equal({"60", "60", "67", "67", "69", "69", "67"}, Array.FindAll(Array.ConvertAll(音, Function(s) s.Split(" "c)(2)), Function(n) n <> "0"))
           End Sub)
    End Sub

    <Fact>
    Public Sub MIDIは記録した音をmidi3で順に鳴らす()
        実行(Sub(f)
               鍵盤モード(f)
               キー(f, Keys.Z)
               キー(f, Keys.X)
               キー(f, Keys.C)
               ' The three recorded keys play back in recording order, two semitones apart.
               Assert.Equal({"MIDI 90 48 96", "MIDI 90 50 96", "MIDI 90 52 96"}, ノートオン(Sub() f.MIDIToolStripMenuItem.PerformClick()))
           End Sub)
    End Sub

    <Fact>
    Public Sub スライドショーでK数が大きくても鍵盤の音が鳴る()
        実行(Sub(f)
               鍵盤モード(f)
               ' 短歌等 の 575 フォーマットの後のように、スライドショーで K 数 18
               f.作業フォルダ = "\スライドショー"
               ' Label5 shows K, and 18 is the value that follows the 575 format.
               f.Label5.Text = "18"
               Assert.Equal({"MIDI 90 48 96"}, ノートオン(Sub() キー(f, Keys.Z)))
           End Sub)
    End Sub
End Class

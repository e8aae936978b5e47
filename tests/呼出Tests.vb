Imports System.IO

Public Class 呼出Tests
    ''' <summary>
    ''' Joins a name onto the desktop folder; the tests write and read all their files there, and
    ''' writing into a sub-folder such as 手書き風描画 throws unless that folder already exists.
    ''' </summary>
    Private Shared Function 机(ByVal 名前 As String) As String
        Return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory), 名前)
    End Function

    ''' <summary>
    ''' Copies v into columns 1 to 10 of row r, because f.data is indexed (column, row); fewer than
    ''' ten values throw IndexOutOfRangeException. The tests read column 5 as the row kind, where 1
    ''' starts a line and 2 continues it.
    ''' </summary>
    Private Shared Sub 行(ByVal f As Form1, ByVal r As Integer, ParamArray v() As Single)
        For c = 1 To 10
            f.data(c, r) = v(c - 1)
        Next
    End Sub

    ''' <summary>
    ''' Four rows, one carrying text and one a font name, are saved, wiped and read back; row 5 is
    ''' compared too, so an extra row after the last saved one also fails.
    ''' </summary>
    <Fact>
    Public Sub 連続保存したファイルが同じ行に文字とフォントごと戻る()
        実行(Sub(f)
               行(f, 1, 10, 20, 10, 20, 1, 5, 255, 0, 0, 0)
               行(f, 2, 0, 0, 30, 40.5, 2, 6, 0, 0, 255, 7)
               ' Mono の FileOpen/PrintLine はシステムのコードページでなく UTF-8 で書くので (README)、文字は ASCII で確かめる
               行(f, 3, 50, 60, 80, 90, 50, 20, 0, 128, 0, 0) : f.文字(3) = "neko"
               行(f, 4, 3, 45, 80, 90, 2, 12, 0, 128, 0, 0) : f.フォント(4) = "IPAGothic"
               ' Clone snapshots the rows before the save and the wipe touch f.data; it returns
               ' Object, hence the CType back to Single(,).
               Dim 元 = CType(f.data.Clone(), Single(,))
               f.連続保存("往復")
               f.描画データ初期化2()
               f.連続呼び出し("往復")
               For r = 1 To 5
                   For c = 1 To 10
                       Assert.Equal(元(c, r), f.data(c, r))
                   Next
               Next
               Assert.Equal("neko", f.文字(3))
               Assert.Equal("IPAGothic", f.フォント(4))
           End Sub)
    End Sub

    ''' <summary>
    ''' File 91 holds kinds 1 and 2, files 92 and 94 each hold one kind-1 row with x 30, and 93 is
    ''' removed. The expected kinds 1, 2, 1, 0 mean 92 became row 3 and reading stopped at 93 before
    ''' reaching 94.
    ''' </summary>
    <Fact>
    Public Sub 連続呼び出しは最初の無い番号で止まる()
        実行(Sub(f)
               行(f, 1, 10, 10, 10, 10, 1, 5, 0, 0, 0, 0)
               行(f, 2, 0, 0, 20, 20, 2, 5, 0, 0, 0, 0)
               f.連続保存(91)
               f.描画データ初期化2()
               行(f, 1, 30, 30, 30, 30, 1, 5, 0, 0, 0, 0)
               f.連続保存(92)
               f.連続保存(94)
               ' File.Delete does not throw on a missing file, so this only ensures that no 93.txt
               ' lingers from an earlier run.
               File.Delete(机("93.txt"))
               f.描画データ初期化2()
               f.Label5.Text = "91"
               f.連続呼び出しToolStripMenuItem.PerformClick()
               Assert.Equal({1.0F, 2, 1, 0}, {f.data(5, 1), f.data(5, 2), f.data(5, 3), f.data(5, 4)})
               Assert.Equal(30.0F, f.data(1, 3))
               Assert.ThrowsAny(Of IOException)(Sub() f.連続呼び出し(93))
           End Sub)
    End Sub

    <Fact>
    Public Sub 行99999で読込が終わる()
        ' After the header come one row, the 99999 line and a row that must be skipped, so
        ' data(5,2) has to stay 0.
        File.WriteAllLines(机("止め.txt"), {"0", "1,10,10,10,10,1,5,0,0,0,0", "99999", "2,20,20,20,20,1,5,0,0,0,0"}, Text.Encoding.GetEncoding("shift-jis"))
        実行(Sub(f)
               f.作業フォルダ = ""
               f.OpenFileDialog1.FileName = "止め.txt"
               f.ユーザー指定呼び出し()
               ' With 作業フォルダ empty, the file name is expected to resolve to the desktop.
               Assert.Equal(机("") & "\止め.txt", f.ファイル名)
               Assert.Equal(10.0F, f.data(1, 1))
               Assert.Equal(0.0F, f.data(5, 2))
           End Sub)
    End Sub

    <Fact>
    Public Sub チェックリスト呼出でダイアログの絵が出る()
        実行(Sub(f)
               ' ダイアログは InitialDirectory の \ を残して FileName を組む (…Desktop\チェックリスト/チェックリスト.jpg)
               ダイアログを押しながら(Sub() f.チェックリスト呼出ToolStripMenuItem.PerformClick(), "チェックリスト.jpg")
               Assert.NotNull(f.PictureBox1.Image)
           End Sub)
    End Sub

    <Fact>
    Public Sub 短歌等で575フォーマットを選ぶと18に詰める()
        実行(Sub(f)
               ダイアログを押しながら(Sub() f.短歌等ToolStripMenuItem.PerformClick(), "５７５フォーマット.txt", "俳句.txt")
               ' The names go to the dialogs in order, the format first and then the poem; Label5
               ' becomes 18, and 15 full-width spaces precede 古池や.
               Assert.Equal("18", f.Label5.Text)
               Assert.Equal(StrDup(15, "　") & "古池や", f.文字(1))
           End Sub)
    End Sub

    <Fact>
    Public Sub 旧連続データは空の一つ目の欄の次の行も読む()
        ' The first line is empty and every row ends in a comma. The expected column 3 values of
        ' 100 and 200 come from 1000 and 2000 in the file, so this reader divides coordinates by
        ' 10.
        File.WriteAllLines(机("旧.mem"), {"", "1,1000,1000,1000,1000,1,14,255,0,0,", "2,0,0,2000,1000,2,14,255,0,0,"}, Text.Encoding.GetEncoding("shift-jis"))
        実行(Sub(f)
               f.OpenFileDialog1.InitialDirectory = 机("")
               ダイアログを押しながら(Sub() GetType(Form1).GetMethod("旧連続データToolStripMenuItem_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {Nothing, Nothing}), "旧.mem")
               Assert.Equal({1.0F, 100, 2, 200}, {f.data(5, 1), f.data(3, 1), f.data(5, 2), f.data(3, 2)})
           End Sub)
    End Sub

    <Fact>
    Public Sub データ追加でＫ数0の保存と上書き保存は線の行を落とさない()
        実行(Sub(f)
               行(f, 1, 10, 20, 10, 20, 1, 5, 255, 0, 0, 0)
               行(f, 2, 0, 0, 30, 40, 2, 5, 255, 0, 0, 0)
               f.作業フォルダ = ""
               f.データ追加 = 1
               f.Label5.Text = "0"
               ' Each expected line starts with the row number, then holds columns 1 to 9 and an
               ' empty field for column 10, all after the header 0.
               Dim 書いた行 = {"0", "1,10,20,10,20,1,5,255,0,0,", "2,0,0,30,40,2,5,255,0,0,"}
               ダイアログを押しながら(Sub() f.保存(), "追加.txt")
               Assert.Equal(書いた行, File.ReadAllLines(机("追加.txt")))
               ' With the file deleted, 上書き保存 must recreate it under the name chosen in the
               ' earlier save, after showing a single 確認 message.
               File.Delete(机("追加.txt"))
               f.ライセンス = 1
               Assert.Equal({"確認"}, ダイアログを押しながら(Sub() f.上書き保存()))
               Assert.Equal(書いた行, File.ReadAllLines(机("追加.txt")))
           End Sub)
    End Sub

    <Fact>
    Public Sub テクスチャーの画像ファイルにbmpとpngも入る()
        実行(Sub(f)
               For Each 項目 In {f.テクスチャーToolStripMenuItem, f.テクスチャーToolStripMenuItem1}
                   ダイアログを押しながら(Sub() 項目.PerformClick(), 机("カレンダー/カレンダー.jpg"))
                   ' A filter string alternates description and pattern, so index 3 is the pattern
                   ' of the second entry.
                   Assert.Equal({"*.jpg", "*.gif", "*.bmp", "*.png"}, f.OpenFileDialog1.Filter.Split("|"c)(3).Split(";"c))
               Next
               Assert.NotNull(f.PictureBox2.Image)
           End Sub)
    End Sub

    <Fact>
    Public Sub 旧ｽﾃｨｯｸﾋﾟｸﾁｬｰの00の行で次の図を始める()
        ' The expected kinds run as follows: 100,400 gives 1 and 200,200 gives 2, the pair 0,0
        ' adds no row, the next three pairs give 1, 2 and 2, the trailing e becomes 70, and row 7
        ' stays empty.
        File.WriteAllLines(机("旧スティックピクチャー/二つ.2D"), {"二つ", "0", "0", "0", "0", "0", "0", "0", "5", "100,400", "200,200", "0,0", "400,400", "500,200", "300,300", "e"}, Text.Encoding.GetEncoding("shift-jis"))
        実行(Sub(f)
               ダイアログを押しながら(Sub() f.旧ｽﾃｨｯｸﾋﾟｸﾁｬｰToolStripMenuItem.PerformClick(), "二つ.2D")
               ' 0,0 の後の 400,400 は前の図に続けず、始点 (1) になる
               Assert.Equal({1.0F, 2, 1, 2, 2, 70, 0}, Enumerable.Range(1, 7).Select(Function(r) f.data(5, r)).ToArray())
           End Sub)
    End Sub

    <Fact>
    Public Sub 旧呼出は1行目を捨てても読み込む()
        File.WriteAllLines(机("旧.mem"), {"0", "1,1400,1400,1400,1400,5,70,255,0,0", "2,1400,1400,1400,1400,1,70,255,0,0", "3,0,0,4200,2800,2,70,255,0,0"}, Text.Encoding.GetEncoding("shift-jis"))
        実行(Sub(f)
               ダイアログを押しながら(Sub() f.旧呼出ToolStripMenuItem.PerformClick(), "旧.mem")
               ' The data line with 5 in its kind field is not kept. Rows 1 and 2 come from the
               ' next two lines, and row 3 stays empty.
               Assert.Equal({1.0F, 2, 0}, {f.data(5, 1), f.data(5, 2), f.data(5, 3)})
           End Sub)
    End Sub

    <Fact>
    Public Sub 頭の行が空のファイルの後のファイルは太さを倍にしない()
        Dim 線 = {"1,100,100,100,100,1,5,0,0,255,", "2,0,0,300,200,2,5,0,0,255,"}
        File.WriteAllLines(机("手書き風描画/空頭.txt"), {""}.Concat(線), Text.Encoding.GetEncoding("shift-jis"))
        File.WriteAllLines(机("手書き風描画/普通.txt"), {"0"}.Concat(線), Text.Encoding.GetEncoding("shift-jis"))
        実行(Sub(f)
               For Each 項目 In {f.初回呼び出しToolStripMenuItem, f.手書き風呼び出しToolStripMenuItem}
                   ダイアログを押しながら(Sub() 項目.PerformClick(), "空頭.txt")
                   ' The file with an empty first line gives a thickness of 10, double its 5. The
                   ' normal file read next must give 5 again.
                   Assert.Equal(10.0F, f.data(6, 2))
                   ダイアログを押しながら(Sub() 項目.PerformClick(), "普通.txt")
                   Assert.Equal(5.0F, f.data(6, 2))
               Next
           End Sub)
    End Sub

    <Fact>
    Public Sub 移動呼出と結合呼出は短い行や空のファイルを知らせて読めた行を残す()
        File.WriteAllLines(机("短い.txt"), {"", "1,10,10,100,100,1,5,0,0,0,0", "2,50,50"}, Text.Encoding.GetEncoding("shift-jis"))
        File.WriteAllText(机("空.txt"), "")
        実行(Sub(f)
               ' 見出しの角度が空でも行は読まれ、短い行で知らせて止まる
               Assert.Contains("Error", ダイアログを押しながら(Sub() f.移動呼出ToolStripMenuItem.PerformClick(), "短い.txt"))
               Assert.Equal({1.0F, 100, 0}, {f.data(5, 1), f.data(3, 1), f.data(5, 2)})
               Assert.Contains("Error", ダイアログを押しながら(Sub() f.結合呼出ToolStripMenuItem.PerformClick(), "空.txt"))
               ' Opening with FileShare.None fails with an IOException if the read that reported
               ' the error left 短い.txt open.
               File.Open(机("短い.txt"), FileMode.Open, FileAccess.ReadWrite, FileShare.None).Close()
           End Sub)
    End Sub

    <Fact>
    Public Sub ファイル結合は70の所に次の組を入れ尽きた組の後も詰めて続ける()
        実行(Sub(f)
               ' 背景 1,70,3 と結合ファイル 2
               行(f, 10000, 1, 0, 0, 0, 1, 5, 0, 0, 0, 0)
               行(f, 10001, 0, 0, 0, 0, 70, 5, 0, 0, 0, 0)
               行(f, 10002, 3, 0, 0, 0, 1, 5, 0, 0, 0, 0)
               行(f, 20000, 2, 0, 0, 0, 1, 5, 0, 0, 0, 0)
               ' Rows from 10000 are the background and rows from 20000 are the joined file.
               ' Column 1 is only an order marker, and the kind-70 row is the slot that takes the
               ' joined rows.
               f.ファイル結合()
               Assert.Equal({1.0F, 2, 3, 0}, {f.data(1, 1), f.data(1, 2), f.data(1, 3), f.data(5, 4)})
               ' 前景 1,2,3 は元の前景に回り、背景 4,70,6 の 70 の所に入る
               行(f, 10000, 4, 0, 0, 0, 1, 5, 0, 0, 0, 0)
               行(f, 10001, 0, 0, 0, 0, 70, 5, 0, 0, 0, 0)
               行(f, 10002, 6, 0, 0, 0, 1, 5, 0, 0, 0, 0)
               f.ファイル結合()
               ' All three former foreground rows fill the single 70 slot in order, which pushes
               ' the background's 6 down to row 5.
               Assert.Equal({4.0F, 1, 2, 3, 6, 0}, {f.data(1, 1), f.data(1, 2), f.data(1, 3), f.data(1, 4), f.data(1, 5), f.data(5, 6)})
           End Sub)
    End Sub

    <Fact>
    Public Sub 背景呼出は一桁目が0の行の後の背景も消す()
        File.WriteAllLines(机("背景1行.txt"), {"0", "1,5,5,5,5,1,5,0,0,0,0"}, Text.Encoding.GetEncoding("shift-jis"))
        実行(Sub(f)
               行(f, 10000, 10, 10, 20, 20, 1, 5, 0, 0, 0, 0)
               行(f, 10001, 0, 0, 30, 30, 2, 5, 0, 0, 0, 0)
               行(f, 10002, 40, 40, 50, 50, 1, 5, 0, 0, 0, 0)
               f.作業フォルダ = ""
               ダイアログを押しながら(Sub() f.背景呼出ToolStripMenuItem.PerformClick(), "背景1行.txt")
               ' Row 10001 has 0 in column 1, yet it and row 10002 must both be cleared once row
               ' 10000 is replaced.
               Assert.Equal({5.0F, 0, 0}, {f.data(1, 10000), f.data(5, 10001), f.data(5, 10002)})
           End Sub)
    End Sub

    <Fact>
    Public Sub Ｚ座標結合ファイルからは角度の無い見出しや一桁目の無い行の後も読む()
        ' Each line holds a row number, two fields and the Z value. The line that lacks a row
        ' number must not end the read, so row 3 still gets 9 in column 10.
        File.WriteAllLines(机("Ｚ.txt"), {"", "1,0,0,7", ",0,0,5", "3,0,0,9"}, Text.Encoding.GetEncoding("shift-jis"))
        実行(Sub(f)
               For r = 1 To 3
                   行(f, r, 10, 20, 10, 20, 1, 5, 0, 0, 0, 0)
               Next
               f.OpenFileDialog1.InitialDirectory = 机("")
               ダイアログを押しながら(Sub() f.ファイルからToolStripMenuItem.PerformClick(), "Ｚ.txt")
               Assert.Equal({7.0F, 9}, {f.data(10, 1), f.data(10, 3)})
           End Sub)
    End Sub

    <Fact>
    Public Sub 短歌等で見出しの行だけのフォーマットを選んでも止まらない()
        File.WriteAllLines(机("短歌等/フォーマット/見出しだけ.txt"), {"0"}, Text.Encoding.GetEncoding("shift-jis"))
        ' 止まると画面スレッドが戻らないので、決まった間だけ待つ
        Dim 作業 = Threading.Tasks.Task.Run(Sub() 実行(Sub(f) ダイアログを押しながら(Sub() f.短歌等ToolStripMenuItem.PerformClick(), "見出しだけ.txt", "俳句.txt")))
        Assert.True(作業.Wait(60000))
    End Sub
End Class

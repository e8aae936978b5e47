' Desktop/ のデータ: 決まった名前で開くファイルが、読む側のコードで期待どおりの行に入る。
Public Class データTests
    <Fact>
    Public Sub 碁盤は9路の線と星を10000行目からに読む()
        実行(Sub(f)
               f.碁盤ToolStripMenuItem.PerformClick()
               ' 線は 1 (始点) と 2 (終点) の対が 18 本、その後に星が 5 つ
               Assert.Equal({1.0F, 100, 100, 2, 420, 100}, {f.data(5, 10000), f.data(1, 10000), f.data(2, 10000), f.data(5, 10001), f.data(3, 10001), f.data(4, 10001)})
               ' 18 lines of two rows fill rows 10000-10035, so the stars start at 10036. The
               ' third star, at 10038, sits at (260, 260) with size 8.
               Assert.Equal({1.0F, 260, 260, 8}, {f.data(5, 10038), f.data(1, 10038), f.data(2, 10038), f.data(6, 10038)})
               ' Five stars fill rows 10036-10040, so row 10041 is the end row.
               Assert.Equal(0.0F, f.data(5, 10041))
               Assert.Equal(1, f.碁盤)
           End Sub)
    End Sub

    <Fact>
    Public Sub 鍵盤の表で全部のキーに音が付く()
        実行(Sub(f)
               f.MIDI拡張設定 = 8
               f.鍵盤()
               Assert.Equal("ド", f.フォント(20001))
               ' Z S X D C V G B H N J M , L . ; / \ は 48 から半音ずつ
               Dim 鍵 = {90, 83, 88, 68, 67, 86, 71, 66, 72, 78, 74, 77, 188, 76, 190, 187, 191, 226}
               For n = 0 To 17
                   f.midi2(鍵(n))
                   ' Key n gives a row 2 of kind 100 and pitch 48 + n: Z gives 48 and \ gives 65.
                   Assert.Equal({100.0F, 48 + n}, {f.data(5, 2), f.data(1, 2)})
               Next
               ' テンキーと Space も表の音に当たる
               For Each k In {32, 96, 97, 98, 99, 100, 101, 102, 103, 104, 105}
                   f.midi2(k)
                   Assert.Equal(100.0F, f.data(5, 2))
               Next
               Assert.Equal("ド", f.文字(10000))
           End Sub)
    End Sub

    <Fact>
    Public Sub オカリナの表は1音14行で読む()
        実行(Sub(f)
               f.MIDI拡張設定 = 8
               f.オカリナ = 1
               f.鍵盤()
               f.midi2(226)
               ' With the ocarina table, key 226 puts a kind-1 row at 13 and a note row at 14 with
               ' pitch 77.
               Assert.Equal({1.0F, 100, 77}, {f.data(5, 13), f.data(5, 14), f.data(1, 14)})
               Assert.Equal("ファ", f.文字(10012))
           End Sub)
    End Sub

    <Fact>
    Public Sub カレンダーは白紙の台紙を出す()
        実行(Sub(f)
               f.カレンダー呼び出しToolStripMenuItem.PerformClick()
               Assert.Equal(New Size(800, 500), f.PictureBox1.Image.Size)
           End Sub)
    End Sub

    <Fact>
    Public Sub 卓球呼出は卓球台の絵とsampleの行を出す()
        実行(Sub(f)
               Assert.Equal({"ガイド"}, ダイアログを押しながら(Sub() f.卓球呼出ToolStripMenuItem.PerformClick()))
               Assert.Equal(New Size(800, 500), f.PictureBox1.Image.Size)
               ' The sample starts with a kind-1 row at (100, 250). Row 5 ends at x = 700, and row
               ' 6 ends the data.
               Assert.Equal({1.0F, 100, 250, 2, 700, 0}, {f.data(5, 1), f.data(1, 1), f.data(2, 1), f.data(5, 5), f.data(3, 5), f.data(5, 6)})
           End Sub)
    End Sub
End Class

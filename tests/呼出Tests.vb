Imports System.IO

Public Class 呼出Tests
    Private Shared Function 机(ByVal 名前 As String) As String
        Return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory), 名前)
    End Function

    Private Shared Sub 行(ByVal f As Form1, ByVal r As Integer, ParamArray v() As Single)
        For c = 1 To 10
            f.data(c, r) = v(c - 1)
        Next
    End Sub

    <Fact>
    Public Sub 連続保存したファイルが同じ行に文字とフォントごと戻る()
        実行(Sub(f)
               行(f, 1, 10, 20, 10, 20, 1, 5, 255, 0, 0, 0)
               行(f, 2, 0, 0, 30, 40.5, 2, 6, 0, 0, 255, 7)
               ' Mono の FileOpen/PrintLine はシステムのコードページでなく UTF-8 で書くので (README)、文字は ASCII で確かめる
               行(f, 3, 50, 60, 80, 90, 50, 20, 0, 128, 0, 0) : f.文字(3) = "neko"
               行(f, 4, 3, 45, 80, 90, 2, 12, 0, 128, 0, 0) : f.フォント(4) = "IPAGothic"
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
        File.WriteAllLines(机("止め.txt"), {"0", "1,10,10,10,10,1,5,0,0,0,0", "99999", "2,20,20,20,20,1,5,0,0,0,0"}, Text.Encoding.GetEncoding("shift-jis"))
        実行(Sub(f)
               f.作業フォルダ = ""
               f.OpenFileDialog1.FileName = "止め.txt"
               f.ユーザー指定呼び出し()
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
               Assert.Equal("18", f.Label5.Text)
               Assert.Equal(StrDup(15, "　") & "古池や", f.文字(1))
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

Imports System.IO

' 画像save: 名前を入れた保存ダイアログの「保存」を ダイアログを押しながら で押し、Form2 が書く BMP を読む。
Public Class Form2Tests
    ''' <summary>
    ''' GetPixel returns full alpha, and FromArgb(r, g, b) also sets alpha to 255, so equality
    ''' works.
    ''' </summary>
    Private Shared ReadOnly 赤色 As Color = Color.FromArgb(255, 0, 0)

    ''' <summary>緑の 300×200 の絵に赤い線 (50,50)-(150,50) を描き、画像save で保存した BMP を返す。</summary>
    Private Shared Function 保存した絵(ByVal 影 As String) As Bitmap
        ' Each call gets a folder named by a fresh GUID, so runs cannot collide. The folder is
        ' deleted after reading.
        Dim 名前 As String = Path.Combine(Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString())).FullName, "絵.bmp")
        Dim 絵 As Bitmap = Nothing
        実行(Sub(f)
               Dim 緑の絵 As New Bitmap(300, 200)
               Graphics.FromImage(緑の絵).Clear(Color.FromArgb(0, 255, 0))
               f.PictureBox1.Image = 緑の絵
               f.赤 = 255 : f.緑 = 0 : f.青 = 0 : f.太さ = 10
               f.mou_x = 50 : f.mou_y = 50 : f.マウスクリック()
               f.mou_x = 150 : f.マウスクリック()
               f.影 = 影
               f.SaveFileDialog1.FileName = 名前
               ダイアログを押しながら(Sub() f.画像save())
           End Sub)
        ' Copying the bitmap releases the file, so the folder can be deleted.
        Using b As New Bitmap(名前)
            絵 = New Bitmap(b)
        End Using
        Directory.Delete(Path.GetDirectoryName(名前), True)
        Return 絵
    End Function

    <Fact>
    Public Sub 画像saveは絵と線のBMPを書く()
        Dim b As Bitmap = 保存した絵("0")
        Assert.Equal(New Size(300, 200), b.Size)
        ' (100, 50) is on the line's centre, while (100, 150) is still the green background.
        Assert.Equal(赤色, b.GetPixel(100, 50))
        Assert.Equal(Color.FromArgb(0, 255, 0), b.GetPixel(100, 150))
    End Sub

    <Fact>
    Public Sub 影2はM2の色で線の上にK3ずらして描かれる()
        Dim b As Bitmap = 保存した絵("2")
        Assert.Equal(Color.FromArgb(255, 255, 255), b.GetPixel(100, 50))
        Assert.Equal(赤色, b.GetPixel(100, 46))
    End Sub
End Class

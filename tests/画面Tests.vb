Imports System.Reflection

' Form1 の画面: メニューの項目が処理に届くこと、宣言した項目がすべてメニューにあること、Helpe のリソース。
Public Class 画面Tests
    ''' <summary>
    ''' Walks the menu tree depth first, adding every item including separators, and descends only
    ''' into the drop-downs of ToolStripMenuItem entries.
    ''' </summary>
    Private Shared Sub 集める(ByVal 項目 As ToolStripItemCollection, ByVal 先 As List(Of ToolStripItem))
        For Each t As ToolStripItem In 項目
            先.Add(t)
            If TypeOf t Is ToolStripMenuItem Then 集める(DirectCast(t, ToolStripMenuItem).DropDownItems, 先)
        Next
    End Sub

    <Fact>
    Public Sub 線の太さの項目を押すと太さが変わる()
        実行(Sub(f)
               ' Items are looked up by their Name. A missing name yields Nothing, and the next
               ' member access then throws NullReferenceException.
               Dim 線 = DirectCast(f.MenuStrip1.Items("線ToolStripMenuItem"), ToolStripMenuItem)
               Dim 太さ取得 = DirectCast(線.DropDownItems("線の太さ取得ToolStripMenuItem"), ToolStripMenuItem)
               太さ取得.DropDownItems("ToolStripMenuItem10").PerformClick()
               Assert.Equal(24, f.太さ)
               Assert.Equal(24D, f.NumericUpDown1.Value)
           End Sub)
    End Sub

    <Fact>
    Public Sub 宣言した項目はすべてメニューから辿れる()
        実行(Sub(f)
               Dim 届く As New List(Of ToolStripItem)
               集める(f.MenuStrip1.Items, 届く)
               For Each p In GetType(Form1).GetProperties(BindingFlags.Instance Or BindingFlags.NonPublic)
                   ' Every non-public instance property of type ToolStripMenuItem on Form1 must be
                   ' in the collected tree, and the property name serves as the failure message.
                   If p.PropertyType Is GetType(ToolStripMenuItem) Then Assert.True(届く.Contains(DirectCast(p.GetValue(f), ToolStripItem)), p.Name)
               Next
           End Sub)
    End Sub

    <Fact>
    Public Sub Helpeはリソースの絵とアイコンを読む()
        画面で(Sub()
                ' Using disposes the Helpe form after the checks.
                Using h As New Helpe
                    Assert.NotNull(h.PictureBox1.Image)
                    Assert.NotNull(h.Icon)
                End Using
            End Sub)
    End Sub
End Class

Imports System.IO.Path
Imports System.Math
Imports System
Imports Microsoft.Win32 '2013/07/03 レジストリーを使用するため
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each field here is declared WithEvents, so any method whose Handles clause names it stays
    ''' bound to whatever instance the field currently holds. Assigning a new item to the field
    ''' detaches those handlers from the old item and attaches them to the new one, and while the
    ''' field is Nothing no handler runs.
    ''' </summary>
    Friend WithEvents 時計方向９０度ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' This item and the next differ only by the trailing digit, so Handles clauses and other
    ''' references must use the exact suffix to reach the intended item.
    ''' </summary>
    Friend WithEvents 度ToolStripMenuItem8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 度ToolStripMenuItem9 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents テクスチャーToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' This has the same base name as the field above plus a digit, so renaming either one also
    ''' means updating every Handles clause that names it.
    ''' </summary>
    Friend WithEvents テクスチャーToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' This is the only PictureBox among these fields. Being WithEvents, its mouse and paint events
    ''' can be bound through Handles clauses just like the menu items' events.
    ''' </summary>
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents グラデーションToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents グラデーションToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 描画ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 全体指定ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 継続指定ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ヘルプToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Friend access lets any code in the same assembly read or replace this item, not only this
    ''' form, and replacing it rebinds its handlers as described above.
    ''' </summary>
    Friend WithEvents ライセンス登録ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 時間描画ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents アプリケーションの終了ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents センタリングToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ネガティブイメージToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents セピアイメージToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 透明イメージToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 多角形塗りつぶしToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents モノイメージToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' The Click event of a ToolStripMenuItem fires both when the user clicks it and when code
    ''' calls PerformClick, so a handler cannot tell the two apart from the event alone.
    ''' </summary>
    Friend WithEvents 背景色設定ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 重ね合わせ呼び出しToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ペイント変換ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 描画後クリアToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents M1M2リセットToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 中間のみ変換ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 最終行のみ変換ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 戻すToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ポイント描画ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 点ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 影付き点ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 円ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 拡大縮小ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 手書き風描画ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents コマ送り描画ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 旧呼出ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 旧ｽﾃｨｯｸﾋﾟｸﾁｬｰToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 初回呼び出しToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 連続呼び出しToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents サイズ調整呼び出しToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 手書き風呼び出しToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents スティックピクチャー呼出ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents スティックピクチャーToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Like every item here, this field starts as Nothing, so reading its members before it is
    ''' assigned throws a NullReferenceException.
    ''' </summary>
    Friend WithEvents Ｚ座標結合ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class

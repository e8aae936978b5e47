Partial Public Class Form1
    Declare Function midiOutShortMsg Lib "winmm.dll" (ByVal h As Integer, ByVal msg As UInt32) As Integer
    Public Sub 楽器呼び出し()
    End Sub
End Class

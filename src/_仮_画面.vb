Partial Public Class Form1
    Private objMutex As System.Threading.Mutex
End Class
Namespace My.Resources
    Friend Module Resources
        Friend ReadOnly Property Mimi支援Help2() As System.Drawing.Bitmap
            Get
                Return Nothing
            End Get
        End Property
    End Module
End Namespace

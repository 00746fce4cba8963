Namespace My.Resources
    ' The picture on Form1: a blank placeholder image.
    Friend Module Resources
        Friend ReadOnly Property NETMAT1() As System.Drawing.Bitmap
            Get
                Return New System.Drawing.Bitmap(1, 1)
            End Get
        End Property
    End Module
End Namespace

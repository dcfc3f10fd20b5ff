Namespace My.Resources
    ''' <summary>
    ''' The program's images (blank placeholders).
    ''' </summary>
    Friend Module Resources
        ''' <summary>
        ''' Builds a square bitmap with Size pixels per side, so 16 gives a 16 by 16 image, and
        ''' constructs a new Bitmap on every call.
        ''' </summary>
        Private Function Placeholder(ByVal Size As Integer) As Bitmap
            Return New Bitmap(Size, Size)
        End Function

        ''' <summary>
        ''' Each read of a property here returns a separate new image, not a cached one, so two
        ''' reads of the same property give two different objects.
        ''' </summary>
        Friend ReadOnly Property bouser_16x16 As Bitmap
            Get
                Return Placeholder(16)
            End Get
        End Property

        Friend ReadOnly Property bouser_32x32 As Bitmap
            Get
                Return Placeholder(32)
            End Get
        End Property

        Friend ReadOnly Property export_16x16 As Bitmap
            Get
                Return Placeholder(16)
            End Get
        End Property

        Friend ReadOnly Property export_32x32 As Bitmap
            Get
                Return Placeholder(32)
            End Get
        End Property

        ''' <summary>
        ''' Delete, Check and icon_attachment pass 16, the same as the 16x16 images, and only the
        ''' 32x32 properties pass 32.
        ''' </summary>
        Friend ReadOnly Property Delete As Bitmap
            Get
                Return Placeholder(16)
            End Get
        End Property

        Friend ReadOnly Property Check As Bitmap
            Get
                Return Placeholder(16)
            End Get
        End Property

        Friend ReadOnly Property icon_attachment As Bitmap
            Get
                Return Placeholder(16)
            End Get
        End Property
    End Module
End Namespace

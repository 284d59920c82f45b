Namespace My.Resources
    ' The control bar's button images. The art is lost: each is a blank placeholder.
    Friend Module OrchestraResources
        ''' <summary>
        ''' Each getter builds a new 32 by 32 Bitmap on every read, so two reads of the same
        ''' property give two separate objects, and each one belongs to the caller to dispose.
        ''' </summary>
        Friend ReadOnly Property STOP___Available() As Bitmap
            Get
                Return New Bitmap(32, 32)
            End Get
        End Property
        Friend ReadOnly Property RUN___Available() As Bitmap
            Get
                Return New Bitmap(32, 32)
            End Get
        End Property
        Friend ReadOnly Property PAUSE___Available() As Bitmap
            Get
                Return New Bitmap(32, 32)
            End Get
        End Property
        Friend ReadOnly Property Single_STEP___Available() As Bitmap
            Get
                Return New Bitmap(32, 32)
            End Get
        End Property
    End Module

    ''' <summary>
    ''' Same pattern as the module above: nothing is cached, and every read of either property
    ''' allocates another Bitmap.
    ''' </summary>
    Friend Module Resources
        Friend ReadOnly Property EXCEL___Available() As Bitmap
            Get
                Return New Bitmap(32, 32)
            End Get
        End Property
        Friend ReadOnly Property Alerts___Errors() As Bitmap
            Get
                Return New Bitmap(32, 32)
            End Get
        End Property
    End Module
End Namespace

Namespace My.Resources

    ''' <summary>
    ''' The program's images, read from Resources.resx.
    ''' </summary>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("proAIS.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property LED_amber() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("LED_amber"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property LED_blue() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("LED_blue"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property LED_green() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("LED_green"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property LED_off() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("LED_off"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property LED_red() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("LED_red"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Pause() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Pause"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Play() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Play"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Vessel_dimensions_new() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Vessel_dimensions_new"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property diagcross() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("diagcross"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property diagtick() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("diagtick"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property info() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("info"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property tick() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("tick"), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace

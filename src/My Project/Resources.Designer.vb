Namespace My.Resources

    'The images of the connection light in the status bar, from Resources.resx.
    <Global.Microsoft.VisualBasic.HideModuleName()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("FC3_School.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property red_off() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("red_off"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property red_on() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("red_on"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property green_blink() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("green_blink"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property yellow_blink() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("yellow_blink"), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace

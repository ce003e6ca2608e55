Namespace My.Resources

    ''' <summary>
    ''' The project's images, read from the embedded Resources.resx.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("About.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property QR_code() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("QR_code"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btn_donateCC_LG() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btn_donateCC_LG"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property byCaltavel() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("byCaltavel"), Global.System.Drawing.Bitmap)
            End Get
        End Property

    End Module

End Namespace

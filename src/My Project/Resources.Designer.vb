Namespace My.Resources

    ' The program's own images and icons, read from Resources.resx.
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("ZWPClassic.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property rouge() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("rouge"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property vert() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("vert"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property BE_SCREEN_AUTO() As System.Drawing.Icon
            Get
                Return CType(ResourceManager.GetObject("BE_SCREEN_AUTO"), System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property BE_SCREEN_STOP() As System.Drawing.Icon
            Get
                Return CType(ResourceManager.GetObject("BE_SCREEN_STOP"), System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property BE_SCREEN_CONF() As System.Drawing.Icon
            Get
                Return CType(ResourceManager.GetObject("BE_SCREEN_CONF"), System.Drawing.Icon)
            End Get
        End Property
    End Module
End Namespace

Namespace My.Resources

    'The program's resources, read from My Project/Resources.resx.
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("Orar.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property error_img() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("error_img"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property loading_img() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("loading_img"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property update() As Byte()
            Get
                Return CType(ResourceManager.GetObject("update"), Byte())
            End Get
        End Property
    End Module
End Namespace

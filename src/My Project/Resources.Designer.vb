Namespace My.Resources

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("Quasano.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property Folder_Open_icon() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Folder_Open_icon"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property save_xxl() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("save_xxl"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property download1() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("download1"), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace

Namespace My.Resources

    ''' <summary>
    ''' The pictures of My/Resources.resx (placeholders, see README.md), read by the about and
    ''' help dialogs.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("TOFARK.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property HelarkIcon() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("HelarkIcon"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Image() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Image"), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace

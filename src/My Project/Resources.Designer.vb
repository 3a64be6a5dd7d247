Namespace My.Resources

    ''' <summary>
    ''' Silně typované prostředky programu (My Project/Resources.resx).
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("WindowsApplication1.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property evnovo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("evnovo"), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace

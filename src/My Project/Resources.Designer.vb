Namespace My.Resources

    'The project's images, read from My Project\Resources.resx.
    <Global.Microsoft.VisualBasic.HideModuleName()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("ZALROBEX.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property _EVLALOR_Dortedex__aplicações_horizontais_01() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_EVLALOR_Dortedex__aplicações_horizontais_01"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property simbolo32_transparente() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("simbolo32_transparente"), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace

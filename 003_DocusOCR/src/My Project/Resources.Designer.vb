Namespace My.Resources

    ''' <summary>The project's images, from My Project/Resources.resx.</summary>
    <Global.Microsoft.VisualBasic.HideModuleName()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("DocusOCR.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend Property Culture() As Global.System.Globalization.CultureInfo

        Friend ReadOnly Property Aceptar_16() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Aceptar_16", Culture), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Cancelar() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Cancelar", Culture), Global.System.Drawing.Bitmap)
            End Get
        End Property

    End Module

End Namespace

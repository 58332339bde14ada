Namespace My.Resources
    ' The program's images, from Resources.resx (blank placeholders: the original art is not here).
    Friend Module Resources
        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("AutoUpdate.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property conectado As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("conectado"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property desconectado As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("desconectado"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property update As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("update"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property pasta As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("pasta"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property pasta_ok As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("pasta_ok"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property pasta_erro As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("pasta_erro"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property download As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("download"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ok As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ok"), Global.System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace

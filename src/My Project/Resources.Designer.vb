Namespace My.Resources

    ''' <summary>
    ''' The pictures in Resources.resx, read through one ResourceManager.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleName()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("Trimming.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property titletr() As Bitmap
            Get
                Return CType(ResourceManager.GetObject("titletr"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property sikaku() As Bitmap
            Get
                Return CType(ResourceManager.GetObject("sikaku"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property rupe() As Bitmap
            Get
                Return CType(ResourceManager.GetObject("rupe"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property gzmv() As Bitmap
            Get
                Return CType(ResourceManager.GetObject("gzmv"), Bitmap)
            End Get
        End Property

        Friend ReadOnly Property roopes() As Bitmap
            Get
                Return CType(ResourceManager.GetObject("roopes"), Bitmap)
            End Get
        End Property
    End Module
End Namespace

Namespace My.Resources

    '''<summary>
    '''  The plug-in's own resources: the text of the combo placeholders and its images.
    '''</summary>
    <Global.Microsoft.VisualBasic.HideModuleName()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("GarlaRen.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property icon_save() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("icon_save"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property PlugInIcon() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("PlugInIcon"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property strBitteWaehlen() As String
            Get
                Return ResourceManager.GetString("strBitteWaehlen")
            End Get
        End Property
    End Module
End Namespace

Namespace My.Resources
    ''' <summary>
    ''' The program's own resources (Resources.resx): blank placeholder images.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleName()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property arrow_down() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("arrow_down"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property CSBlankoLogo() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("CSBlankoLogo"), Global.System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace

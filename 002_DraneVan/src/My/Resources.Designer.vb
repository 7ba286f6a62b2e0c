Option Strict On
Option Explicit On

Namespace My.Resources

    ''' <summary>
    ''' Die Bilder aus My/Resources.resx.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleName()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("DraneVan.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property cynetor_logo() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("cynetor_logo"), Global.System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace

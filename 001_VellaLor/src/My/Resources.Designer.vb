Option Strict On
Option Explicit On

Namespace My.Resources

    ''' <summary>
    ''' Die Bilder und Klänge aus My/Resources.resx.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleName()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("VellaLor.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property BtnGreen() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("BtnGreen"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property BtnRed() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("BtnRed"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Handy() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Handy"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ICON() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ICON"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Info() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Info"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Lupe() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Lupe"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property MAPIF5L() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("MAPIF5L"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property MSGBOX04() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("MSGBOX04"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property NorsaniaLogoNeu() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("NorsaniaLogoNeu"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Notiz() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Notiz"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SaveIco() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("SaveIco"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Stecker() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Stecker"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property cynetor_logo() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("cynetor_logo"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property cynetor_logo1() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("cynetor_logo1"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property delete() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("delete"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property heimdall() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("heimdall"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ok_green() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ok_green"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property preferences_desktop_wallpaper() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("preferences_desktop_wallpaper"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property printer_green() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("printer_green"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property sound() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("sound"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property sprechender_Mensch() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("sprechender_Mensch"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property time() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("time"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property user_group() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("user_group"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property world_with_ring() As Global.System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("world_with_ring"), Global.System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Alarm1() As Global.System.IO.UnmanagedMemoryStream
            Get
                Return ResourceManager.GetStream("Alarm1")
            End Get
        End Property

        Friend ReadOnly Property Alarm2() As Global.System.IO.UnmanagedMemoryStream
            Get
                Return ResourceManager.GetStream("Alarm2")
            End Get
        End Property

        Friend ReadOnly Property gong() As Global.System.IO.UnmanagedMemoryStream
            Get
                Return ResourceManager.GetStream("gong")
            End Get
        End Property
    End Module
End Namespace

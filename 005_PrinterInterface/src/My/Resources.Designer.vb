Option Strict On
Option Explicit On

Namespace My.Resources

    ''' <summary> The part's resources (blank placeholder art where the original is missing). </summary>
    <Global.Microsoft.VisualBasic.HideModuleName()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("PrinterInterface.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Friend ReadOnly Property ImgMacro() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ImgMacro", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ImgNoImage() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ImgNoImage", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Notepad() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Notepad", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Serial() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Serial", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Windows() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Windows", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ToolStripButton1_Image() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ToolStripButton1_Image", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ToolStripButton2_Image() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ToolStripButton2_Image", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ToolStripButton3_Image() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ToolStripButton3_Image", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ToolStripButton4_Image() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ToolStripButton4_Image", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ToolStripButton5_Image() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ToolStripButton5_Image", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ToolStripButtonQrCode_Image() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ToolStripButtonQrCode_Image", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property add12() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("add12", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property background_editor() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("background_editor", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property btnSave_BackgroundImage() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("btnSave_BackgroundImage", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property download_manager() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("download_manager", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property jalnotro_logo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("jalnotro_logo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property no_image() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("no_image", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        ''' <summary> The Windows BMP-to-PCX converter; the program is not to be had, so there is no data. </summary>
        Friend ReadOnly Property convert() As Byte()
            Get
                Return CType(ResourceManager.GetObject("convert", resourceCulture), Byte())
            End Get
        End Property

    End Module

End Namespace

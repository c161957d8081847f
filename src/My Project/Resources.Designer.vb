Option Strict On
Option Explicit On

' Generated class of My Project/Resources.resx: one property for each image the forms name.
Namespace My.Resources

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("PELNEREX.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property ARPictureBox1001() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ARPictureBox1001", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ARPictureBox10011() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ARPictureBox10011", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ARPictureBox1101() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ARPictureBox1101", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ARPictureBox701() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ARPictureBox701", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ARPictureBox901() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ARPictureBox901", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ARPictureBoxALL01() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ARPictureBoxALL01", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ARPictureBoxARBK01() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ARPictureBoxARBK01", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property CompanyLogo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("CompanyLogo", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property PIQTSIGN() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("PIQTSIGN", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property PictureBox1001() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("PictureBox1001", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property PictureBox101() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("PictureBox101", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property PictureBox1101() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("PictureBox1101", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property PictureBox701() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("PictureBox701", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property PictureBox901() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("PictureBox901", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property PictureBoxARBALL01() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("PictureBoxARBALL01", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property PictureBoxARBK01() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("PictureBoxARBK01", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _0406_10NG() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_0406_10NG", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _0406_10OR() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_0406_10OR", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _07_0331_G1_0101() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_07_0331_G1_0101", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _07_0331_MC1_QF() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_07_0331_MC1_QF", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _07_0331_MC1_SF() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_07_0331_MC1_SF", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _07_0331_UV1_0101() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_07_0331_UV1_0101", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _099510B() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_099510B", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _099510S() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_099510S", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _1037D60N_24R() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_1037D60N_24R", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _1037D60N_28R() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_1037D60N_28R", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _16361_60100() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_16361_60100", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _220901AC() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_220901AC", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _30610_15G01() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_30610_15G01", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _999257GY() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_999257GY", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _999257PN() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_999257PN", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ordersign() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ordersign", resourceCulture), System.Drawing.Bitmap)
            End Get
        End Property

    End Module
End Namespace

Option Strict On
Option Explicit On

Namespace My.Resources

    'The part's resources. Its images are blank placeholders: a name with no entry in Resources.resx gives Nothing.
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("FarPointEx.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property HV() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("HV"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property V() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("V"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property H() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("H"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property D() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("D"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property HVHeader() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("HVHeader"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property VHeader() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("VHeader"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property HHeader() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("HHeader"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property DHeader() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("DHeader"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property HVT() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("HVT"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property VT() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("VT"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property HT() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("HT"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property DT() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("DT"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property HVL() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("HVL"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property VL() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("VL"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property HL() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("HL"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property DL() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("DL"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property HVB() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("HVB"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property VB() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("VB"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property HB() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("HB"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property DB() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("DB"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property HVR() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("HVR"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property VR() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("VR"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property HR() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("HR"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property DR() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("DR"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property HVFoo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("HVFoo"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property VFoo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("VFoo"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property HFoo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("HFoo"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property DFoo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("DFoo"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Down() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Down"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Over() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Over"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property PictureBox1_Image() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("PictureBox1_Image"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property VungInMo() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("VungInMo"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property SheetName() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("SheetName"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Day() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Day"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Time() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Time"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property PNumber() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("PNumber"), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace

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
                    resourceMan = New Global.System.Resources.ResourceManager("LinkExcel.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property Thoat_Sub_Form() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Thoat_Sub_Form"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property open() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("open"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property Chon() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("Chon"), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace

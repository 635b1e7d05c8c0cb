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
                    resourceMan = New Global.System.Resources.ResourceManager("CauKien.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property add_() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("add_"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property dead() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("dead"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property edit() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("edit"), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace

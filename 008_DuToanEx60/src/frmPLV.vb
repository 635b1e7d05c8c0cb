''' <summary>
''' Public class that declares no members, so it adds no behavior itself.
''' </summary>
Public Class frmPLV

End Class

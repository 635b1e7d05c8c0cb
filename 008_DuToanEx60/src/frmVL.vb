''' <summary>
''' Declares the class with no members, so it adds no state or behavior.
''' </summary>
Public Class frmVL
End Class

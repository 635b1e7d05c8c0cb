''' <summary>
''' Declares the public class frmDM, which has no members or logic.
''' </summary>
Public Class frmDM

End Class

''' <summary>
''' Declares the public class frmTDN with an empty body, adding no members here.
''' </summary>
Public Class frmTDN

End Class

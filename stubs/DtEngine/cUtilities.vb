' Stand-in for the host estimate program's object model (COM type library DtEngine): its helpers class.
' 007's cPhuCap imports it for TuDongGianDong; that helper is NhienLieu.cUtilities.TuDongGianDong
' (same signature and logic), reached through 007's project-level import of NhienLieu.cUtilities,
' so it is not written a second time here.
Public Class cUtilities
End Class

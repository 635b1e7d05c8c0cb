''' <summary>
''' Holds one parsed Excel link: NhanCongThuc splits marker-wrapped link text into file, sheet, cell
''' address and stored value, and leaves MaSoLoi at 1 unless every part parses.
''' </summary>
Public Class cCell
Public CongThuc, TenTep, DiaChiDayDu, DiaChiNoiBo, TenSheet, CotDong As String
Public GiaTri As Object
Public MaSoLoi As Integer

Public Sub Clear(Optional ByRef MaSoLoi As Integer = 0)
	CongThuc = Nothing
	TenTep = Nothing
	DiaChiDayDu = Nothing
	DiaChiNoiBo = Nothing
	TenSheet = Nothing
	CotDong = Nothing
    GiaTri = Nothing
    Me.MaSoLoi = MaSoLoi
End Sub
Public Sub NhanCongThuc(ByRef CongThuc As String)
    Dim Tam, CT() As String
    Dim Pos As Short, PhanCach() As String = {"'!"}
    ' Error code 1 stays set on every early exit, so callers can test MaSoLoi for a failed parse.
    Me.Clear(1)
    Me.CongThuc = CongThuc
    If CongThuc.StartsWith(cLinkExcel.FExcel) = False Then Exit Sub
    Tam = CongThuc.Substring(1)
    Pos = Tam.IndexOf(".'")
    If Pos < 1 Then Exit Sub
    TenTep = Tam.Substring(0, Pos)
    Tam = Tam.Substring(Pos)
    ' E.g. FExcel & "C:\a.xls.'S1'!B2" & FExcel & "7" gives TenTep C:\a.xls, TenSheet S1, CotDong
    ' B2, GiaTri 7.
    CT = Tam.Split(cLinkExcel.FExcel)
    If CT.Length < 2 Then Exit Sub
    DiaChiDayDu = TenTep & CT(0)
    DiaChiNoiBo = CT(0).Substring(1)
	If IsNumeric(CT(1)) Then GiaTri = Val(CT(1).Replace(","c, "."c)) Else GiaTri = CT(1)
    CT = DiaChiNoiBo.Split(PhanCach, StringSplitOptions.None)
    TenSheet = CT(0).Substring(1)
    CotDong = CT(1)
    MaSoLoi = 0
    PhanCach = Nothing : Tam = Nothing : CT = Nothing
 End Sub
End Class

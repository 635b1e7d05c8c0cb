' Stand-in for the host estimate program's object model (COM type library DtEngine):
' a norm row (material, labour or machine), a machine's fuel use and the fuels.

''' <summary>The kinds of norm a task holds.</summary>
Public Enum LoaiVatTu
    VatLieu = 0
    NhanCong = 1
    Mtc = 2
End Enum

''' <summary>One norm row of a task: the resource, its quantity per unit of work and its prices.</summary>
Public Class cHaoPhiDinhMuc
    Public MaSo As String
    Public MaChuan As String
    Public TenVatTu As String
    Public DonVi As String
    Public KhoiLuong As Double
    Public KhoiLuongGoc As Double
    Public HeSo As Double
    Public DgGoc As Double
    Public DgTB As Double
    Public DgSauVAT As Double
    Public CuocVc As Double
    Public CuocBo As Double
    Public BenACap As Boolean
    Public GhiChu As String
    ''' <summary>Rows of this norm on the host's sheets.</summary>
    Public DongBuNL As Integer
    Public DongTB As Integer
    Public DongDinhMuc As Integer
    ''' <summary>The machine's fuel use; MayThiCong hands it out.</summary>
    Public May As New cMayThiCong
    ''' <summary>"Other materials" (Z999) and "other machines" (M999): their quantity is a percentage.</summary>
    Public ReadOnly Property LaVatTuKhac() As Boolean
        Get
            Dim Ma As String = If(MaSo, String.Empty).Trim.ToUpper
            Return Ma = "Z999" OrElse Ma = "M999"
        End Get
    End Property
    ''' <summary>Same code, name and unit, trimmed and without regard to case.</summary>
    Public Function CungMaTenDonVi(ByVal Khac As cHaoPhiDinhMuc) As Boolean
        Return String.Equals(If(MaSo, "").Trim, If(Khac.MaSo, "").Trim, StringComparison.OrdinalIgnoreCase) _
            AndAlso String.Equals(If(TenVatTu, "").Trim, If(Khac.TenVatTu, "").Trim, StringComparison.OrdinalIgnoreCase) _
            AndAlso String.Equals(If(DonVi, "").Trim, If(Khac.DonVi, "").Trim, StringComparison.OrdinalIgnoreCase)
    End Function
    ''' <summary>The machine's fuel use (the host fills May, with each fuel's norm); its MaChuan is this norm's.</summary>
    Public Function MayThiCong(ByVal HangMuc As cHangMuc, ByVal TenBangNhienLieu As String) As cMayThiCong
        If May.MaChuan Is Nothing Then May.MaChuan = MaChuan
        ' The fuels take the category's prices of the same code.
        For i As Integer = 0 To May.TongNhienLieu
            For j As Integer = 0 To HangMuc.TongNhienLieu
                If HangMuc.NhienLieus(j).MaSo = May.NhienLieus(i).MaSo Then
                    May.NhienLieus(i).DonGiaGoc = HangMuc.NhienLieus(j).DonGiaGoc
                    May.NhienLieus(i).DonGiaHT = HangMuc.NhienLieus(j).DonGiaHT
                End If
            Next
        Next
        Return May
    End Function
End Class

''' <summary>A machine's fuels and its operator's wage.</summary>
Public Class cMayThiCong
    Inherits cCoNhienLieu
    Public MaChuan As String
    Public LuongThoLai As Double
End Class

''' <summary>A fuel: its norm and its base and current prices.</summary>
Public Class cNhienLieu
    Public MaSo As Short
    Public Ten As String
    Public DonVi As String
    Public DinhMuc As Double
    Public DonGiaGoc As Double
    Public DonGiaHT As Double
    Public HeSo As Double
    ''' <summary>HeSo = current price / base price (1 when there is no base price).</summary>
    Public Sub XacDinhHeSo()
        HeSo = If(DonGiaGoc = 0, 1, DonGiaHT / DonGiaGoc)
    End Sub
End Class

''' <summary>The creatable class of cNhienLieu.</summary>
Public Class cNhienLieuClass
    Inherits cNhienLieu
End Class

' Stand-in for the host estimate program's object model (COM type library DtEngine):
' a task, its norms (materials, labour, machines), its quantity explanation lines and its group.
Imports System.Data

''' <summary>A task (công tác) of a category.</summary>
Public Class cCongTac
    Public MaDonGia As String
    Public TenCongTac As String
    Public DonVi As String
    Public MaPLV As String
    Public KhoiLuong As Double
    ''' <summary>Material coefficient of the task, as text ("" means 1).</summary>
    Public HsVl As String
    ''' <summary>First and last row of the task on the host's 'Công trình' sheet (0-based).</summary>
    Public BatDau As Integer
    Public KetThuc As Integer
    Public Nhom As cNhom
    Public NgayDau As Date
    Public NgayCuoi As Date
    Public DgVL As Double
    Public DgVLP As Double
    Public DgNC As Double
    Public DgMay As Double
    Private ReadOnly mHaoPhi() As List(Of cHaoPhiDinhMuc) = {New List(Of cHaoPhiDinhMuc), New List(Of cHaoPhiDinhMuc), New List(Of cHaoPhiDinhMuc)}
    Private ReadOnly mDienGiais As New List(Of cDienGiaiKhoiLuong)

    Public ReadOnly Property TongHaoPhiVatTu(ByVal Loai As LoaiVatTu) As Integer
        Get
            Return mHaoPhi(Loai).Count - 1
        End Get
    End Property
    Public ReadOnly Property HaoPhiVatTu(ByVal Loai As LoaiVatTu, ByVal Index As Integer) As cHaoPhiDinhMuc
        Get
            Return mHaoPhi(Loai)(Index)
        End Get
    End Property
    Public ReadOnly Property TongHaoPhiVL() As Integer
        Get
            Return TongHaoPhiVatTu(LoaiVatTu.VatLieu)
        End Get
    End Property
    Public ReadOnly Property TongHaoPhiNC() As Integer
        Get
            Return TongHaoPhiVatTu(LoaiVatTu.NhanCong)
        End Get
    End Property
    Public ReadOnly Property TongHaoPhiMay() As Integer
        Get
            Return TongHaoPhiVatTu(LoaiVatTu.Mtc)
        End Get
    End Property
    Public ReadOnly Property HaoPhiVLs(ByVal Index As Integer) As cHaoPhiDinhMuc
        Get
            Return HaoPhiVatTu(LoaiVatTu.VatLieu, Index)
        End Get
    End Property
    Public ReadOnly Property HaoPhiNCs(ByVal Index As Integer) As cHaoPhiDinhMuc
        Get
            Return HaoPhiVatTu(LoaiVatTu.NhanCong, Index)
        End Get
    End Property
    Public ReadOnly Property HaoPhiMays(ByVal Index As Integer) As cHaoPhiDinhMuc
        Get
            Return HaoPhiVatTu(LoaiVatTu.Mtc, Index)
        End Get
    End Property
    Public Sub ThemHaoPhiVL(ByVal HaoPhi As cHaoPhiDinhMuc)
        mHaoPhi(LoaiVatTu.VatLieu).Add(HaoPhi)
    End Sub
    Public Sub ThemHaoPhiNC(ByVal HaoPhi As cHaoPhiDinhMuc)
        mHaoPhi(LoaiVatTu.NhanCong).Add(HaoPhi)
    End Sub
    Public Sub ThemHaoPhiMay(ByVal HaoPhi As cHaoPhiDinhMuc)
        mHaoPhi(LoaiVatTu.Mtc).Add(HaoPhi)
    End Sub
    Public Function XoaToanBoHaoPhiDinhMucVL() As Integer
        mHaoPhi(LoaiVatTu.VatLieu).Clear()
    End Function
    Public Function XoaToanBoHaoPhiDinhMucNC() As Integer
        mHaoPhi(LoaiVatTu.NhanCong).Clear()
    End Function
    Public Function XoaToanBoHaoPhiDinhMucMay() As Integer
        mHaoPhi(LoaiVatTu.Mtc).Clear()
    End Function

    ''' <summary>Norms as text, "code: quantity" joined by "; ".</summary>
    Public ReadOnly Property ChuoiHaoPhiVL() As String
        Get
            Return ChuoiHaoPhi(LoaiVatTu.VatLieu)
        End Get
    End Property
    Public ReadOnly Property ChuoiHaoPhiNC() As String
        Get
            Return ChuoiHaoPhi(LoaiVatTu.NhanCong)
        End Get
    End Property
    Public ReadOnly Property ChuoiHaoPhiMay() As String
        Get
            Return ChuoiHaoPhi(LoaiVatTu.Mtc)
        End Get
    End Property
    Private Function ChuoiHaoPhi(ByVal Loai As LoaiVatTu) As String
        Return String.Join("; ", mHaoPhi(Loai).Select(Function(h) h.MaSo & ": " & h.KhoiLuong))
    End Function

    ''' <summary>
    ''' Unit prices from the norms: Σ quantity × price (LoaiGia 0 base price, 1 average price, 2 price
    ''' after VAT). "Other" norms (LaVatTuKhac) are percentages of the rest of their kind; DgVLP holds
    ''' the other materials' part.
    ''' </summary>
    Public Function TinhLaiDonGia(ByVal LoaiGia As Byte) As Integer
        Dim Phu As Double
        DgVL = DonGia(LoaiVatTu.VatLieu, LoaiGia, Phu) : DgVLP = Phu
        DgNC = DonGia(LoaiVatTu.NhanCong, LoaiGia, Phu) + Phu
        DgMay = DonGia(LoaiVatTu.Mtc, LoaiGia, Phu) + Phu
    End Function
    Private Function DonGia(ByVal Loai As LoaiVatTu, ByVal LoaiGia As Byte, ByRef Phu As Double) As Double
        Dim Tong, PhanTram As Double
        For Each h As cHaoPhiDinhMuc In mHaoPhi(Loai)
            If h.LaVatTuKhac Then
                PhanTram += h.KhoiLuong
            Else
                Tong += h.KhoiLuong * If(h.HeSo = 0, 1, h.HeSo) * If(LoaiGia = 0, h.DgGoc, If(LoaiGia = 1, h.DgTB, h.DgSauVAT))
            End If
        Next
        Phu = Tong * PhanTram / 100
        Return Tong
    End Function

    Public ReadOnly Property TongDienGiai() As Integer
        Get
            Return mDienGiais.Count - 1
        End Get
    End Property
    Public ReadOnly Property DienGiais(ByVal Index As Integer) As cDienGiaiKhoiLuong
        Get
            Return mDienGiais(Index)
        End Get
    End Property
    Public Sub ThemDienGiaiKhoiLong(ByVal DienGiai As cDienGiaiKhoiLuong)
        mDienGiais.Add(DienGiai)
    End Sub
    ''' <summary>Empties the explanation lines.</summary>
    Public Sub Destructor()
        mDienGiais.Clear()
    End Sub
End Class

''' <summary>A group of tasks sharing one quantity; BD is its row on the host's sheet.</summary>
Public Class cNhom
    Public BD As Integer
End Class

''' <summary>A quantity explanation line such as "D12: 2*3.5".</summary>
Public Class cDienGiaiKhoiLuong
    Public DienGiai As String
    ''' <summary>
    ''' Index 4 is the line's quantity: the arithmetic after the last ":" (or the whole line),
    ''' evaluated; any other index is 0.
    ''' </summary>
    Public ReadOnly Property KhoiLuongCauKien(ByVal Index As Integer) As Double
        Get
            If Index <> 4 OrElse String.IsNullOrEmpty(DienGiai) Then Return 0
            Dim BieuThuc As String = DienGiai.Substring(DienGiai.LastIndexOf(":"c) + 1).Trim.Replace(",", ".")
            If BieuThuc = String.Empty Then Return 0
            Return Convert.ToDouble(New DataTable().Compute(BieuThuc, Nothing), Globalization.CultureInfo.InvariantCulture)
        End Get
    End Property
End Class

''' <summary>The creatable class of cDienGiaiKhoiLuong.</summary>
Public Class cDienGiaiKhoiLuongClass
    Inherits cDienGiaiKhoiLuong
End Class

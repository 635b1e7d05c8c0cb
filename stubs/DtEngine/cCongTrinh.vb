' Stand-in for the host estimate program's object model (COM type library DtEngine):
' the project, its categories and its database settings. Collections keep what is added;
' each Tong… is the last index, -1 when empty.

''' <summary>The project: its categories and its database settings.</summary>
Public Class cCongTrinh
    Private ReadOnly mHangMucs As New List(Of cHangMuc)
    Public CSDL As New cCSDL
    Public ReadOnly Property TongHangMuc() As Short
        Get
            Return mHangMucs.Count - 1
        End Get
    End Property
    Public ReadOnly Property HangMucs(ByVal Index As Integer) As cHangMuc
        Get
            Return mHangMucs(Index)
        End Get
    End Property
    Public Sub ThemHangMuc(ByVal HangMuc As cHangMuc)
        HangMuc.CSDL = CSDL
        mHangMucs.Add(HangMuc)
    End Sub
End Class

''' <summary>Names of the price and norm databases the project uses, and its fuel list.</summary>
Public Class cCSDL
    Inherits cCoNhienLieu
    Public TenThuMuc As String
    Public TenBangDonGia As String
    Public TenTepGiaVL As String
    Public TenBangGiaVLGoc As String
    Public TenBangGiaVLTb As String
    Public TenBangGiaMayTb As String
    ''' <summary>The fuel list is the one the host added; returns its last index.</summary>
    Public Function XacDinhHeThongNhienLieu() As Integer
        Return TongNhienLieu
    End Function
End Class

''' <summary>A category (hạng mục): its tasks, fuels, wage and allowance settings.</summary>
Public Class cHangMuc
    Inherits cCoNhienLieu
    Public Ten As String
    Public Hien As Boolean = True
    Public STT As Short
    ''' <summary>First row of the category on the host's sheet.</summary>
    Public BD As Integer
    Friend CSDL As cCSDL
    Public MucLuong As cMucLuong
    Public PhuCap As cPhuCap
    Public HsBuLuongThoLaiMay As Double
    Public HsrMay As Double
    Public HsrMayText As String
    Public HsrMayShow As String
    Public TextBuNL As String
    Private ReadOnly mCongTacs As New List(Of cCongTac)
    Public ReadOnly Property TongCongTac() As Integer
        Get
            Return mCongTacs.Count - 1
        End Get
    End Property
    Public ReadOnly Property CongTacs(ByVal Index As Integer) As cCongTac
        Get
            Return mCongTacs(Index)
        End Get
    End Property
    Public Sub ThemCongTac(ByVal CongTac As cCongTac)
        mCongTacs.Add(CongTac)
    End Sub
    ''' <summary>Distinct materials (same code, name and unit) of the tasks' norms, first seen first.</summary>
    Public ReadOnly Property TongVatLieu() As Integer
        Get
            Return VatTu(LoaiVatTu.VatLieu).Count - 1
        End Get
    End Property
    Public ReadOnly Property VatLieus(ByVal Index As Integer) As cHaoPhiDinhMuc
        Get
            Return VatTu(LoaiVatTu.VatLieu)(Index)
        End Get
    End Property
    ''' <summary>Distinct machines of the tasks' norms; "other machines" (a percentage) is no machine.</summary>
    Public ReadOnly Property TongMay() As Integer
        Get
            Return VatTu(LoaiVatTu.Mtc).Count - 1
        End Get
    End Property
    Public ReadOnly Property Mays(ByVal Index As Integer) As cHaoPhiDinhMuc
        Get
            Return VatTu(LoaiVatTu.Mtc)(Index)
        End Get
    End Property
    Private Function VatTu(ByVal Loai As LoaiVatTu) As List(Of cHaoPhiDinhMuc)
        Dim Ds As New List(Of cHaoPhiDinhMuc)
        For Each CongTac As cCongTac In mCongTacs
            For i As Integer = 0 To CongTac.TongHaoPhiVatTu(Loai)
                Dim HaoPhi As cHaoPhiDinhMuc = CongTac.HaoPhiVatTu(Loai, i)
                If Loai = LoaiVatTu.Mtc AndAlso HaoPhi.LaVatTuKhac Then Continue For
                If Not Ds.Exists(Function(x) x.CungMaTenDonVi(HaoPhi)) Then Ds.Add(HaoPhi)
            Next
        Next
        Return Ds
    End Function
    Public Sub XoaNhienLieu()
        mNhienLieus.Clear()
    End Sub
    ''' <summary>Takes the project database's fuel list as the category's own.</summary>
    Public Sub NhanHeThongNhienLieuTuCSDL()
        mNhienLieus.Clear()
        If CSDL Is Nothing Then Exit Sub
        For i As Integer = 0 To CSDL.TongNhienLieu
            mNhienLieus.Add(CSDL.NhienLieus(i))
        Next
    End Sub
End Class

''' <summary>A fuel list; TongNhienLieu is its last index.</summary>
Public MustInherit Class cCoNhienLieu
    Protected ReadOnly mNhienLieus As New List(Of cNhienLieu)
    Public ReadOnly Property TongNhienLieu() As Short
        Get
            Return mNhienLieus.Count - 1
        End Get
    End Property
    Public ReadOnly Property NhienLieus(ByVal Index As Integer) As cNhienLieu
        Get
            Return mNhienLieus(Index)
        End Get
    End Property
    Public Sub ThemNhienLieu(ByVal NhienLieu As cNhienLieu)
        mNhienLieus.Add(NhienLieu)
    End Sub
End Class

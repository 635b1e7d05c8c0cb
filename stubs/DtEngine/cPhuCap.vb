' Stand-in for the host estimate program's object model (COM type library DtEngine):
' wage levels, allowances and the helpers class.

''' <summary>What an allowance rate applies to (Tinh.mdb TyLePhuCap.TinhTheo C, CB, V).</summary>
Public Enum eTinhTheo
    ChiPhiNhanCong = 1
    ChiPhiVatLieuMayMoc = 2
    ChiPhiMayMoc = 3
End Enum

''' <summary>One allowance: name, base and current rate, what it applies to, its kind.</summary>
Public Structure KieuPhuCap
    Public TenPhuCap As String
    Public TyLeGoc As Double
    Public TyLeHT As Double
    Public TinhTheo As eTinhTheo
    Public LoaiPhuCap As Byte
End Structure

''' <summary>Base and current wage levels of a category.</summary>
Public Class cMucLuong
    Public LuongChungGoc As Double
    Public LuongVungGoc As Double
    Public SoNgayGoc As Double
    Public LuongChungHT As Double
    Public LuongVungHT As Double
    Public SoNgayHT As Double
End Class

''' <summary>The allowances of a category.</summary>
Public Class cPhuCap
    Private ReadOnly mPhuCaps As New List(Of KieuPhuCap)
    Public ReadOnly Property TongPhuCap() As Integer
        Get
            Return mPhuCaps.Count - 1
        End Get
    End Property
    Public ReadOnly Property DsPhuCaps(ByVal Index As Integer) As KieuPhuCap
        Get
            Return mPhuCaps(Index)
        End Get
    End Property
    Public Sub ThemPhuCap(ByVal PhuCap As KieuPhuCap)
        mPhuCaps.Add(PhuCap)
    End Sub
    Public Sub XoaPhuCap()
        mPhuCaps.Clear()
    End Sub
End Class

''' <summary>The creatable class of cPhuCap.</summary>
Public Class cPhuCapClass
    Inherits cPhuCap
End Class

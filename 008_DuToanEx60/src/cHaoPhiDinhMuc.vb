Option Strict On

''' <summary>
''' Holds one resource line of a norm; unset fields stay Nothing, 0 or False.
''' </summary>
Public Class cHaoPhiDinhMuc
    Public MaSo As String 'Mã hao phí trong chương trình
    Public MaChuan As String 'Mã chuẩn của hao phí
    Public TenVatTu As String 'Tên của hao phí
    Public DonVi As String
    Public KhoiLuong As Double
    Public DgGoc As Double
    Public DgTB As Double
    Public DgSauVAT As Double
    Public CuocVC As Double
    Public Chinh As Boolean 'Sử dụng kiểu nhắc khoảng, trừ VL khác lưu ở đây với mã số là '-1'
End Class

''' <summary>
''' Base holding the field name shared by field descriptions such as cOleDbField.
''' </summary>
Public Class cBaseField
#Region "Khai báo biến, hằng số, cấu trúc"
	Public Name As String
#End Region

#Region "Phương thức (Method) hủy (Destructor)"
	''' <summary>
	''' Giải phóng tất cả các biến nội trước khi bị hủy
	''' </summary>
	''' <remarks>
	''' Giải phóng các biến để dành phòng cho
	''' lần sử dụng khác của biến trong vòng sống tiếp theo của nó.
	''' </remarks>
	Public Sub Destructor()
		' Only clears Name. The object itself stays usable afterward.
		Name = Nothing		' Giải phóng tên trường
	End Sub
#End Region
End Class

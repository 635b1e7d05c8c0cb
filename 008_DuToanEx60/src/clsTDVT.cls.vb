' Sets up the editing screen for one kind of material list by filling in the fields and controls
' that the inherited clsVatLieu code works with. The Constructor attaches frmTDVT's controls,
' creates six field editors and lists their database columns in the same order as SQLChuan. The
' grid number formats are also created there, so the Constructor must run before DinhDang or
' HienVatTuTuSheetLenTxt. Destructor runs the base cleanup first and then releases what this class
' created.
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports System.Data.SqlClient
Imports G8Data
Public Class clsTDVT
    Inherits clsVatLieu

    Private WithEvents frmVT As frmTDVT

    Dim TxtTyTrong As TextBox, TxtBacHang As TextBox, TxtNhom As TextBox
    Dim NcTyTrong As NumberCellType, NcBacHang As NumberCellType


    ''' <summary>
    ''' Returns 0 when it finishes normally. On an error it returns Err.Number, after the error has
    ''' been reported through ErrHdObject.
    ''' </summary>
    Friend Overrides Function Constructor() As Integer
        On Error GoTo LoiNghiemTrong

        ChoPhepUnload = False
        LoaiCSDL = eLoaiCSDL.TDVT

        TongTinh = -1 : DaSuaDoi = False
        IDFieldName = "MSVT"
        TenTruongTen = "TenVT"
        CotTen = 1
        CotCanLoc = -1
        CotVuaLoc = -1

        ' frmThat points at the same form, so the base code and this class's events use one
        ' instance.
        frmVT = New frmTDVT
        frmThat = frmVT

        ChkTiep = frmVT.ChkTiep

        txtDG = frmVT.txtDG
        txtDV = frmVT.txtDV
        txtTen = frmVT.txtTen
        txtMS = frmVT.txtMS
        TxtTyTrong = frmVT.txtTyTrong
        TxtBacHang = frmVT.txtBacHang
        TxtNhom = frmVT.txtNhom


        txtLocTheoCot = frmVT.txtLocTheoCot

        cbTinh = frmVT.CbTinh
        cbVT = frmVT.CbVL

        grdVT = frmVT.grdVT
        grdVT.EditModeReplace = True
        grdVT.AutoClipboard = False
        grdVT.ScrollTipPolicy = FarPoint.Win.Spread.ScrollTipPolicy.Vertical

        shVT = grdVT.Sheets(0)
        shVT.DisplayZero = False
        CmdBack = frmVT.cmdBack
        CmdNext = frmVT.cmdNext
        CmdThem = frmVT.cmdThem
        CmdXoa = frmVT.cmdXoa
        CmdSua = frmVT.cmdSua
        CmdNew = frmVT.CmdNew
        CmdShowAll = frmVT.CmdShowAll
        CmdDong = frmVT.CmdDong
        chkTuTrongTu = frmVT.chkTuTrongTu
        CmdXoaBangVT = frmVT.CmdXoaBangVL
        CmdChon = frmVT.cmdChon

        ' TongField = 5 gives indices 0 to 5. Editors 0 to 2 and 5 hold text, and 3 to 4 hold
        ' numbers. Each index matches FieldName and the SELECT column order, because
        ' HienVatTuTuSheetLenTxt copies by position.
        TongField = 5
        ReDim Txt(TongField)
        Dim i As Byte
        For i = 0 To 2
            Txt(i) = New clsNewTextBox(clsNewTextBox.eKieuDuLieu.KieuText)
        Next i
        For i = 3 To 4
            Txt(i) = New clsNewTextBox(clsNewTextBox.eKieuDuLieu.KieuNumber)
        Next i
        Txt(TongField) = New clsNewTextBox(clsNewTextBox.eKieuDuLieu.KieuText)
        Txt(0).pTextBox = txtMS
        Txt(1).pTextBox = txtTen
        Txt(2).pTextBox = txtDV
        Txt(3).pTextBox = TxtTyTrong
        Txt(4).pTextBox = TxtBacHang
        Txt(5).pTextBox = TxtNhom

        ReDim FieldName(TongField)
        FieldName(0) = IDFieldName
        FieldName(1) = TenTruongTen
        FieldName(2) = "DvTinh"
        FieldName(3) = "TyTrongVL"
        FieldName(4) = "BacHang"
        FieldName(5) = "Nhom"

        LayDoRongCot()
        TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        TextCellType.WordWrap = True

        ' Decimal places are 2 for the price, 4 for Tỷ trọng and 0 for Bậc hàng. The 4 matches the
        ' rounding in HienVatTuTuSheetLenTxt.
        NcDonGia = cUtilities.TaoNumberCellType(2, ",", ".", True)
        NcTyTrong = cUtilities.TaoNumberCellType(4, ",", ".", True)
        NcBacHang = cUtilities.TaoNumberCellType(0, ",", ".", True)
        SQLChuan = "Select MSVT, TenVT, DvTinh, TyTrongVL, BacHang, Nhom"

' A normal run also reaches this label, but Err.Number is zero then, so nothing is reported.
LoiNghiemTrong:
        If Err.Number <> 0 Then
            Constructor = Err.Number
            ErrHdObject.Trap(Err.Number, Err.Description, "Dòng : " & Erl() & ". Module : clsTDVT.Constructor")
            Err.Clear()
        End If
    End Function
    Function Destructor() As Integer
        On Error GoTo LoiNghiemTrong
        KQ = MyBase.Destructor()
        NcTyTrong = Nothing : NcBacHang = Nothing : frmVT = Nothing
LoiNghiemTrong:
        If Err.Number <> 0 Then
            Destructor = Err.Number
            ErrHdObject.Trap(Err.Number, Err.Description, "Dòng : " & Erl() & ". Module : Destructor")
            Err.Clear()
        End If
        ' ErrHdObject is cleared whether or not an error occurred.
        ErrHdObject = Nothing
    End Function

    Friend Overrides Sub DinhDang()
        ' On an empty sheet, Rows.Count - 1 would be -1, so the cell ranges below would be
        ' invalid.
        If shVT.Rows.Count = 0 Then Exit Sub
        MyBase.DinhDang()
        shVT.Cells(0, 3, shVT.Rows.Count - 1, 3).CellType = NcTyTrong
        shVT.Cells(0, 4, shVT.Rows.Count - 1, 4).CellType = NcBacHang
        shVT.Columns(4).HorizontalAlignment = CellHorizontalAlignment.Center
    End Sub
    Friend Overrides Sub GanTieuDeCot()
        MyBase.GanTieuDeCot()
        shVT.Columns(3).Label = "Tỷ trọng"
        shVT.Columns(4).Label = "Bậc hàng"
        shVT.Columns(5).Label = "Nhóm"
    End Sub
    Friend Overrides Sub HienVatTuTuSheetLenTxt(ByRef Dong As Integer)
        Dim I As Int16, OldRow As DataRow
        Dim Dbl As Double
        If Dong >= 0 Then
            OldRow = BangVT.Rows(Dong)
            For I = 0 To Txt.GetUpperBound(0)
                If Txt(I).KieuDuLieu = clsNewTextBox.eKieuDuLieu.KieuText Then
                    Txt(I).Text = OldRow(I).ToString
                Else
                    If I <> 3 Then
                        Txt(I).Number = CDbl(OldRow(I))
                    Else
                        ' Only Tỷ trọng is rounded, to the 4 decimals its cell type shows. For
                        ' example, 2.71828 becomes 2.7183.
                        Dbl = CDbl(OldRow(I))
                        Txt(I).Number = Math.Round(Dbl, 4, MidpointRounding.AwayFromZero)
                    End If
                End If
            Next
        End If
        OldRow = Nothing
    End Sub
End Class

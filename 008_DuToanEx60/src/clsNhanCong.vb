' Adapts the shared material-list editor in clsVatLieu to labor records. Constructor fills the
' inherited fields with the controls of a new frmNC, pairs five input boxes with the MSVT to
' MaChuan columns, and sets up the grid and the base query. Destructor clears the base state
' first, then this class's form references. The cmdMaChuan button passes the form's txtMaChuan box
' to ThayMaChuan.
Imports System.Windows.Forms
Public Class clsNhanCong
  Inherits clsVatLieu
    Dim WithEvents cmdMaChuan As Button
    Dim WithEvents frmVT As frmNC

    Friend Overrides Function Constructor() As Integer
        ' Normal completion also falls through to ErrHandler, where Err.Number is zero, so the
        ' function returns 0 on success and the error number otherwise.
        On Error GoTo ErrHandler
        ChoPhepUnload = False
        LoaiCSDL = clsVatLieu.eLoaiCSDL.NhanCong
        TongTinh = -1
        DaSuaDoi = False
        IDFieldName = "MSVT"
        TenTruongTen = "TenVT"
        CotTen = 1
        CotCanLoc = -1
        CotVuaLoc = -1
        frmVT = New frmNC
        ' frmThat holds the same form under the base-class field, so inherited code can reach it.
        frmThat = frmVT
        ChkTiep = frmVT.ChkTiep
        txtDG = frmVT.txtDG
        txtDV = frmVT.txtDV
        txtTen = frmVT.txtTen
        txtMS = frmVT.txtMS
        txtLocTheoCot = frmVT.txtLocTheoCot

        cbTinh = frmVT.CbTinh
        cbVT = frmVT.CbVL
        grdVT = frmVT.grdVT
        grdVT.EditModeReplace = True
        grdVT.AutoClipboard = False
        grdVT.ScrollTipPolicy = (FarPoint.Win.Spread.ScrollTipPolicy.Vertical)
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
        cmdMaChuan = frmVT.cmdMaChuan
        TongField = 4

        ' TongField is an upper bound, so ReDim gives indices 0 to 4, five slots, and Txt and
        ' FieldName share these indices.
        ReDim Txt(TongField)
        Dim J As Byte
        For J = 0 To 2
            Txt(J) = New clsNewTextBox(clsNewTextBox.eKieuDuLieu.KieuText)
        Next
        ' Only index 3, the DGG field, is numeric; the other four boxes take text.
        Txt(3) = New clsNewTextBox(clsNewTextBox.eKieuDuLieu.KieuNumber)
        Txt(4) = New clsNewTextBox(clsNewTextBox.eKieuDuLieu.KieuText)

        Txt(0).pTextBox = txtMS
        Txt(1).pTextBox = txtTen
        Txt(2).pTextBox = txtDV
        Txt(3).pTextBox = txtDG
        Txt(4).pTextBox = frmVT.txtMaChuan

        ReDim FieldName(TongField)
        FieldName(0) = "MSVT"
        FieldName(1) = "TenVT"
        FieldName(2) = "DvTinh"
        FieldName(3) = "DGG"
        FieldName(4) = "MaChuan"

        LayDoRongCot()

        TextCellType = New FarPoint.Win.Spread.CellType.TextCellType()
        CType(TextCellType, FarPoint.Win.Spread.CellType.EditBaseCellType).WordWrap = True
        NcDonGia = G8Data.cUtilities.TaoNumberCellType(2, ",", ".", True)

        ' The columns follow the same order as FieldName.
        SQLChuan = "Select MSVT, TenVT, DvTinh, DGG, MaChuan"
ErrHandler:
        If Err.Number Then
            Constructor = Err.Number
            ErrHdObject.Trap(Err.Number, Err.Description, "Dòng : " & Erl() & ". " & "Module : " & "clsNhanCong.Constructor")
            Err.Clear()
        End If
    End Function
    Overloads Function Destructor() As Integer
        On Error GoTo ErrHandler
        KQ = MyBase.Destructor()
        cmdMaChuan = Nothing
        frmVT = Nothing
ErrHandler:
        If Err.Number Then
            Destructor = Err.Number
            ErrHdObject.Trap(Err.Number, Err.Description, "Dòng : " & Erl() & ". " & "Module : " & "Destructor")
            Err.Clear()
        End If
        ' ErrHdObject is cleared after the handler on every path, error or not.
        ErrHdObject = Nothing
    End Function
    Private Sub cmdMaChuan_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdMaChuan.Click
        ThayMaChuan(clsDinhMuc.eLoaiVT.NhanCong, DuongDan, frmVT.txtMaChuan)
    End Sub
End Class

' Maintains the per-province reference table "Tinh" in the Templates\Tinh.mdb Access file, showing
' one province's rows in a read-only Spread grid and editing them through text boxes tied to the
' columns. Constructor links the form's controls, the 24 text boxes and the field names;
' NapDuLieuLenForm then fills the province list, opens the connection and loads the rows of the
' selected province. The selected province's folder (ThuMuc, taken from TinhTag) filters every
' query. DangTinhToan blocks reloads while a load is running. Six option check boxes are packed
' into the sPath text on save and unpacked from it when the grid cell changes.
Option Strict Off
Option Explicit On
Imports FarPoint.Win.Spread
Imports G8Data.cDataProcess
Imports G8Data.cUtilities
Imports System.Data.OleDb

Public Class clsReferences
    Inherits clsVatLieu

    ''' <summary>
    ''' Held WithEvents so the button handlers below can use Handles clauses; frmThat is pointed at
    ''' the same form in Constructor.
    ''' </summary>
    Private WithEvents frmVT As frmTinh
    ''' <summary>
    ''' Points at the same control as grdVT, so this class gets its own LeaveCell handler on that
    ''' grid.
    ''' </summary>
    Private WithEvents grdTC As FpSpread

    Private WithEvents cmdThemTinh As Button
    Private WithEvents cmdDG As Button
    Private WithEvents cmdDM As Button
    Private WithEvents cmdVL As Button
    Private WithEvents cmdNC As Button
    Private WithEvents cmdBangLuongGoc As Button
    Private WithEvents cmdMay As Button
    Private WithEvents cmdPLV As Button
    Private WithEvents cmdTDVT As Button
    Private WithEvents cmdTdNhom As Button

    Friend Overrides Function Constructor() As Integer
        'Ham nay dung de khoi dong lop
        On Error GoTo Canhbao

        ' TongTinh starts at -1, which tells NapThamChieu1Tinh that TinhTag holds no entries yet.
        ChoPhepUnload = False
        LoaiCSDL = eLoaiCSDL.ThamChieu
        TongTinh = -1
        DaSuaDoi = False
        IDFieldName = "ID"

        'Khoi tao form chua doi tuong
        frmVT = New frmTinh
        frmThat = frmVT 'Gan bien form cua lop CSDL = form ben ngoai
        'Gan con tro
        cbTinh = frmVT.CbTinh
        grdVT = frmVT.grdVT
        grdVT.EditModeReplace = True
        grdVT.AutoClipboard = False
        grdVT.ScrollTipPolicy = ScrollTipPolicy.Vertical
        ' grdTC is the alias that makes grdTC_LeaveCell fire for this grid.
        grdTC = grdVT
        shVT = grdVT.Sheets(0)
        shVT.DisplayZero = False

        Dim i As Byte
        ' Every column is locked, so the grid is read-only and all edits go through the text
        ' boxes.
        For i = 0 To shVT.Columns.Count - 1
            shVT.Columns(i).Locked = True
        Next i

        CmdThem = frmVT.cmdThem
        CmdXoa = frmVT.cmdXoa
        CmdSua = frmVT.cmdSua
        CmdDong = frmVT.CmdDong
        cmdThemTinh = frmVT.cmdThemTinh
        cmdDG = frmVT.cmdDG
        cmdDM = frmVT.cmdDM
        cmdVL = frmVT.cmdVL
        cmdNC = frmVT.cmdNC
        cmdBangLuongGoc = frmVT.cmdBangLuongGoc
        cmdMay = frmVT.cmdMay
        cmdPLV = frmVT.cmdPLV
        cmdTDVT = frmVT.cmdTDVT
        cmdTdNhom = frmVT.cmdTdNhom

        ' TongField is the upper index, not a count: Txt and FieldName each hold 24 entries, 0 to
        ' 23.
        TongField = 23
        ReDim Txt(TongField)

        For i = 0 To TongField
            Txt(i) = New clsNewTextBox(clsNewTextBox.eKieuDuLieu.KieuText)
        Next i

        ' These six indices are the numeric fields: STT, LoaiDinhMuc, LuongChung, LuongVung,
        ' LanPhuCap and Dot. The rest stay text.
        Txt(0).KieuDuLieu = clsNewTextBox.eKieuDuLieu.KieuNumber
        Txt(12).KieuDuLieu = clsNewTextBox.eKieuDuLieu.KieuNumber
        Txt(19).KieuDuLieu = clsNewTextBox.eKieuDuLieu.KieuNumber
        Txt(20).KieuDuLieu = clsNewTextBox.eKieuDuLieu.KieuNumber
        Txt(21).KieuDuLieu = clsNewTextBox.eKieuDuLieu.KieuNumber
        Txt(22).KieuDuLieu = clsNewTextBox.eKieuDuLieu.KieuNumber


        ' The same index k links Txt(k), FieldName(k), the k-th field in SQLChuan and column k in
        ' GanTieuDeCot. If one of these is reordered, all four must be.
        Txt(0).pTextBox = frmVT.txtSTT
        Txt(1).pTextBox = frmVT.txtLoai
        Txt(2).pTextBox = frmVT.txtDG
        Txt(3).pTextBox = frmVT.txtDM
        Txt(4).pTextBox = frmVT.txtVL
        Txt(5).pTextBox = frmVT.txtNC
        Txt(6).pTextBox = frmVT.txtBangLuongGoc
        Txt(7).pTextBox = frmVT.txtTenNhomNC
        Txt(8).pTextBox = frmVT.txtMay
        Txt(9).pTextBox = frmVT.txtPLV
        Txt(10).pTextBox = frmVT.txtTDVT
        Txt(11).pTextBox = frmVT.TxtTdNhom
        Txt(12).pTextBox = frmVT.txtLoaiDM
        Txt(13).pTextBox = frmVT.TxtSBH
        Txt(14).pTextBox = frmVT.txtThuMuc
        Txt(15).pTextBox = frmVT.txtTenTinh
        Txt(16).pTextBox = frmVT.txtsPath
        Txt(17).pTextBox = frmVT.txtChon
        Txt(18).pTextBox = frmVT.txtStatus
        Txt(19).pTextBox = frmVT.txtLuongChung
        Txt(20).pTextBox = frmVT.txtLuongVung
        Txt(21).pTextBox = frmVT.txtLanPhuCap
        Txt(22).pTextBox = frmVT.txtDotBanHanh
        Txt(23).pTextBox = frmVT.txtLinkDG

        ReDim FieldName(TongField)
        FieldName(0) = "STT"
        FieldName(1) = "Loai"
        FieldName(2) = "TenDG"
        FieldName(3) = "TenDM"
        FieldName(4) = "TenGiaVL"
        FieldName(5) = "TenGiaNC"
        FieldName(6) = "TenLuongCB"
        FieldName(7) = "TenNhomNC"
        FieldName(8) = "TenGiaM"
        FieldName(9) = "TenPLV"
        FieldName(10) = "TenTDVT"
        FieldName(11) = "TdNhom"
        FieldName(12) = "LoaiDinhMuc"
        FieldName(13) = "So_BH"
        FieldName(14) = "ThuMuc"
        FieldName(15) = "Ten_Tinh"
        FieldName(16) = "sPath"
        FieldName(17) = "Chon"
        FieldName(18) = "Status"
        FieldName(19) = "LuongChung"
        FieldName(20) = "LuongVung"
        FieldName(21) = "LanPhuCap"
        FieldName(22) = "Dot"
        FieldName(23) = "LinkDG"
        '-------------------------------------------------------
        'Cac cai dat de day du lieu dung dinh dang
        'Lay do rong cac cot mac dinh
        LayDoRongCot()
        'Dat kieu chu la Wordwrap
        TextCellType = New FarPoint.Win.Spread.CellType.TextCellType
        TextCellType.WordWrap = True
        ' Numeric cell type that DinhDang applies to column 0 (STT).
        NcDonGia = TaoNumberCellType(0, ",", ".", True)


        ' Lists the 24 fields in FieldName order, followed by ID, which IDFieldName names. Callers
        ' append the From, Where and Order By clauses.
        SQLChuan = "Select STT, Loai, TenDG, TenDM, TenGiaVL, TenGiaNC, TenLuongCB, TenNhomNC, TenGiaM, TenPLV, " &
            "TenTDVT, TdNhom, LoaiDinhMuc, So_BH, ThuMuc, Ten_Tinh, sPath, Chon, Status, LuongChung, LuongVung, LanPhuCap, " &
            "Dot, LinkDG, ID"


' Reached on normal fall-through as well as on error. The Err.Number test tells them apart, so the
' function returns 0 on success.
Canhbao:
        If Err.Number <> 0 Then
            Constructor = Err.Number
            ErrHdObject.Trap(Err.Number, Err.Description, "Dòng : " & Erl() & ". Module : " & "clsReferences.Constructor")
            Err.Clear()
        End If
    End Function

    ''' <summary>
    ''' Releases this class's control references before the base Destructor runs, and releases the
    ''' form only after it.
    ''' </summary>
    Public Function Destructor() As Integer
        'Ham nay dung de giai phong cac bien su dung cho lop
        On Error GoTo Canhbao

        'Giai phong cac bien con tro
        cmdThemTinh = Nothing
        cmdDG = Nothing
        cmdDM = Nothing
        cmdVL = Nothing
        cmdNC = Nothing
        cmdBangLuongGoc = Nothing
        cmdMay = Nothing
        cmdPLV = Nothing
        cmdTDVT = Nothing
        cmdTdNhom = Nothing
        grdTC = Nothing
        'Goi ham cua lop ben ngoai
        KQ = MyBase.Destructor()
        frmVT = Nothing

Canhbao:
        If Err.Number <> 0 Then
            Destructor = Err.Number
            ErrHdObject.Trap(Err.Number, Err.Description, "Dòng : " & Erl() & ". Module : " & "Destructor")
            Err.Clear()
        End If
        ' ErrHdObject is released on every path, so no error can be trapped through it after this
        ' call.
        ErrHdObject = Nothing
    End Function


    Friend Overrides Function NapDuLieuLenForm() As Integer
        'Ham nay dung de nap du lieu len form
        On Error GoTo Canhbao

        ' Kept True for the whole load, so a province-combo change raised while the list fills
        ' does not trigger a second reload through ComBoChange.
        DangTinhToan = True
        With Me
            'Nap danh sach tinh
            KQ = .NapCacThanhPho
            ' Each step runs only when the step before it returned 0. If the province list fails
            ' to load, no connection is opened and no rows are loaded.
            If KQ = 0 Then
                KQ = .XacDinhTinh
                If KQ = 0 Then
                    TenBangVT = "Tinh"
                    TenTepVT = DuongDan & "\Templates\Tinh.mdb"
                    CreateConnection(CnVT, TenTepVT)
                    ' Looks up the table's fields by the names in FieldName, using the connection
                    ' just opened.
                    Fields = FindOleDbFields(CnVT, TenBangVT, FieldName)
                    'Dien danh sach ten bang nhom nc
                    DienDanhSachTenBangNhomNC()
                    'Doan lenh nap du lieu len form
                    KQ = NapThamChieu1Tinh()
                    'Gan tieu de cot
                    GanTieuDeCot()
                End If
            End If
        End With

Canhbao:
        ' Reset on both the success path and the error path, so a failed load does not leave
        ' ComBoChange disabled.
        DangTinhToan = False
        If Err.Number <> 0 Then
            NapDuLieuLenForm = Err.Number
            ErrHdObject.Trap(Err.Number, Err.Description, "Dòng : " & Erl() & ". Module : " & "clsReferences.NapDuLieuLenForm")
            Err.Clear()
        End If
    End Function

    Private Function NapThamChieu1Tinh() As Integer
        'Ham nay dung de nap tham chieu 1 tinh
        On Error GoTo Canhbao

        Dim i As Integer
        Dim sSQL As String

        i = cbTinh.SelectedIndex
        ' While TongTinh is -1, TinhTag is not read and ThuMuc keeps whatever value it already
        ' had.
        If TongTinh >= 0 Then
            ThuMuc = TinhTag(i).Trim()
        End If

        ' Single quotes in the folder name are doubled: a ThuMuc of O'B becomes 'O''B'. Rows are
        ' ordered by STT, then TenDG.
        sSQL = SQLChuan & " From Tinh" & " Where ThuMuc = '" & Replace(ThuMuc, "'", "''") & "'" &
            " Order By ThuMuc, STT, TenDG"
        KQ = GanDataTableChoSheet(sSQL, True, True)
        ' Called with Nothing because the handler never reads its arguments. It brings the check
        ' boxes and combos in line with the text boxes after the reload.
        grdTC_LeaveCell(Nothing, Nothing)
Canhbao:
        sSQL = vbNullString
        If Err.Number <> 0 Then
            NapThamChieu1Tinh = Err.Number
            ErrHdObject.Trap(Err.Number, Err.Description, "Dòng : " & Erl() & ". Module : " & "clsReferences.NapThamChieu1Tinh")
            Err.Clear()
        End If
    End Function

    ''' <summary>
    ''' Column captions follow the FieldName index order set in Constructor.
    ''' </summary>
    Friend Overrides Sub GanTieuDeCot()
        With shVT
            .Columns(0).Label = "STT"
            .Columns(1).Label = "Loại"
            .Columns(2).Label = "Đơn giá"
            .Columns(3).Label = "Định mức"
            .Columns(4).Label = "Vật liệu"
            .Columns(5).Label = "Nhân công"
            .Columns(6).Label = "Bảng lương"
            .Columns(7).Label = "Nhóm NC"
            .Columns(8).Label = "Máy T.C"
            .Columns(9).Label = "Phụ lục vữa"
            .Columns(10).Label = "Từ điển VT"
            .Columns(11).Label = "Từ điển nhóm"
            .Columns(12).Label = "Loại Đ.M"
            .Columns(13).Label = "Số ban hành"
            .Columns(14).Label = "Thư mục"
            .Columns(15).Label = "Tên tỉnh"
            .Columns(16).Label = "sPath"
            .Columns(17).Label = "Chọn"
            .Columns(18).Label = "Status"
            .Columns(19).Label = "Lương chung"
            .Columns(20).Label = "Lương vùng"
            .Columns(21).Label = "Lần phụ cấp"
            .Columns(22).Label = "Đợt"
            .Columns(23).Label = "Link đơn giá"
        End With
    End Sub

    Friend Overrides Sub DinhDang()
        'Ham nay dung de dinh dang lai du lieu tu dong
        Dim j As Integer

        ' j is the last row index. An empty sheet gives -1 and nothing is formatted.
        j = shVT.Rows.Count - 1
        If j = -1 Then Exit Sub

        'Chuyen du lieu cac so hang
        shVT.Cells(0, 0, j, 0).CellType = NcDonGia
        ' Only columns 1 to 15 get the word-wrapping text type. Column 0 gets the numeric type,
        ' and columns 16 to 23 keep their default type.
        shVT.Cells(0, 1, j, 15).CellType = TextCellType
        '-----------------------------------------
        shVT.Cells(0, 0, j, 22).HorizontalAlignment = CellHorizontalAlignment.Center
        shVT.Cells(0, 0, j, 22).VerticalAlignment = CellVerticalAlignment.Center
        shVT.Cells(0, 13, j, 13).HorizontalAlignment = CellHorizontalAlignment.Left
        '----------------------------------------------------------------------
        shVT.Cells(0, 23, j, 23).HorizontalAlignment = CellHorizontalAlignment.Left
        '----------------------------------------------------------------------
        shVT.Columns(16, 18).Visible = True
        shVT.Columns(23).Visible = True
        'Goi ham cua lop ben trong
        MyBase.DinhDang()
        shVT.Columns(16, 18).Visible = False
        shVT.Columns(23).Visible = False
    End Sub

    Friend Overrides Function ComBoChange(ByRef DoiTinh As Boolean) As Integer
        'Ham nay dung de xu ly khi chuyen tinh
        On Error GoTo Canhbao

        ' Skips the reload while another load holds DangTinhToan. The flag is set around the
        ' reload to block re-entry.
        If DangTinhToan = False Then
            DangTinhToan = True
            KQ = NapThamChieu1Tinh()
            DangTinhToan = False
        End If
Canhbao:
        If Err.Number <> 0 Then
            ComBoChange = Err.Number
            ErrHdObject.Trap(Err.Number, Err.Description, "Dòng : " & Erl() & ". Module : " & "clsReferences.ComboChange")
            Err.Clear()
        End If
    End Function


    Friend Overrides Function ThemSuaBanGhi(ByRef Them As Boolean) As Integer
        'Ham nay dung de chen va them ban ghi vao Form
        'Bien Them: True (Them mot ban ghi trong), False (Sua ban ghi hien hanh)
        Dim Hang As Short
        ' STT is read before the base save, so the new row can be found again after the sheet
        ' reloads. Val of an empty box gives 0.
        Dim STT As Short = Val(frmVT.txtSTT.Text.Trim())
        Dim sPath As String
        Dim Cot As Short
        Dim args As LeaveCellEventArgs

        'Dat lai gia tri
        With frmVT
            'Them tinh vao spath
            sPath = IIf(.chkDM.Checked, "D", "T") & ","
            sPath = sPath & IIf(.chkPLV.Checked, "D", "T") & ","
            sPath = sPath & IIf(.chkTDVT.Checked, "D", "T") & ","
            sPath = sPath & IIf(.chkNC.Checked, "D", "T") & ","
            sPath = sPath & IIf(.chkMay.Checked, "D", "T") & ","
            sPath = sPath & IIf(.chkTDNhom.Checked, "D", "T")

            .txtLoai.Text = .txtLoai.Text.ToUpper()
            ' The folder and province name come from the province combo, not from user input, so a
            ' saved row always belongs to the province on screen.
            .txtThuMuc.Text = TinhTag(cbTinh.SelectedIndex)
            .txtTenTinh.Text = cbTinh.Text
            .txtsPath.Text = sPath
            .txtChon.Text = "True"
            .txtStatus.Text = "True"
            .txtTenNhomNC.Text = .cbTenNhomNC.Text
            ' Stored as a 1-based number: the second combo entry is saved as 2, and no selection
            ' (-1) is saved as 0.
            .txtLoaiDM.Text = .cbLoaiDM.SelectedIndex + 1
        End With
        'Ghi ban ghi
        KQ = MyBase.ThemSuaBanGhi(Them)
        ThemSuaBanGhi = KQ
        '------------------------------------------
        'Sap xep lai thu tu
        If KQ = 0 Then
            If Them = True Then
                'Tim vi tri dat con tro
                'Sap xep lai thu tu
                Cot = shVT.ActiveColumnIndex
                ComBoChange(False)
                For Hang = 0 To shVT.RowCount - 1
                    If shVT.Cells(Hang, 0).Value = STT Then
                        shVT.SetActiveCell(Hang, Cot)
                        Call grdTC.ShowActiveCell(VerticalPosition.Nearest, HorizontalPosition.Nearest)
                        '------------------------------------------------------
                        args = New LeaveCellEventArgs(Nothing, Hang, Cot, Hang, Cot)
                        Call grdVT_LeaveCell(Nothing, args)
                        Call grdTC_LeaveCell(Nothing, Nothing)
                        Exit For
                    End If
                Next Hang
                args = Nothing
            End If
        End If
    End Function

    ''' <summary>
    ''' Checks for the STT only within the current province folder, so the same STT may exist under
    ''' other folders. Val turns non-numeric text into 0.
    ''' </summary>
    Friend Overrides Function KiemTraDaCoBanGhi(ByRef GiaTriKiemTra As String) As Boolean
        'Ham nay dung de kiem tra co ban ghi hay khong?
        'Neu da co tra ve True nguoc lai tra ve False
        Dim rCo As OleDbDataReader
        Dim sSQL As String

        sSQL = "Select Top 1 [" & IDFieldName & "]" &
            " From [" & TenBangVT & "]" &
            " Where STT = " & Val(GiaTriKiemTra) &
            " And ThuMuc = '" & Replace(ThuMuc, "'", "''") & "'"
        KQ = CreateReadOnlyTable(TenTepVT, rCo, CnVT, sSQL, False)
        ' The result is read before the reader is closed. Top 1 limits the query to at most one
        ' row.
        KiemTraDaCoBanGhi = rCo.HasRows
        sSQL = vbNullString
        CloseTable(rCo, True)
    End Function

    Private Function ChonBangCSDL(ByRef TxtObj As TextBox, ByRef TieuDe As String,
                                  Optional ByRef ChkObj As CheckBox = Nothing) As Integer
        'Ham nay dung de chon bang nguon
        On Error GoTo Canhbao

        ' Static, so it keeps its value between calls. The dialog starts at DuongDan only on the
        ' first call; later calls start in the folder the last accepted file was chosen from.
        Static SetDD As Boolean
        Dim sTenBang As String
        Dim sDuoiTep As String
        Dim i As Short
        Dim sThuMuc As String
        Dim sTenTep As String
        Dim sDuoi As String
        Dim sTinh As String

        With frmVT.CdTep
            If SetDD = False Then
                SetDD = True
                .InitialDirectory = DuongDan
            End If
            .Filter = "Tep Access (*.mdb)|*.mdb|Tat ca cac tep ( *.* )|*.*"
            .Title = "Tên tệp " & TieuDe & " cần mở ?"
            .FileName = String.Empty

            ' The target text box's Tag holds the expected file name, uppercased. It chooses the
            ' start folder and is checked against the chosen file's tail below.
            sDuoi = TxtObj.Tag.ToString.ToUpper()
            'Mo theo thu muc mac dinh
            Select Case sDuoi
                ' For these two file names, the dialog opens in DonGia under the current province
                ' folder.
                Case "DONGIA.MDB", "GIAVL.MDB"
                    .InitialDirectory = DuongDan & "\DonGia\" & ThuMuc
            End Select
            KQ = .ShowDialog
            ' Mono's dialog gives the name with / separators; the checks below read it with \ as on Windows.
            sTenTep = .FileName.Replace("/", "\")
            ' A cancelled dialog leaves FileName empty, so nothing changes and the function
            ' returns 0.
            If sTenTep <> String.Empty Then
                If System.IO.File.Exists(sTenTep) Then
                    Select Case sDuoi
                        Case "DONGIA.MDB", "GIAVL.MDB"
                            sTinh = cbTinh.Text.Trim
                            ' The path must contain the province folder as a whole segment,
                            ' ignoring case: with ThuMuc "ABC", a path must contain "\ABC\".
                            ' Otherwise a warning is shown and the function returns KhoatErr
                            ' without reading tables.
                            If InStr(1, sTenTep.ToUpper, "\" & ThuMuc.ToUpper & "\") = 0 Then
                                ChonBangCSDL = KhoatErr
                                KQ = MessageBox.Show("Bạn đang chọn tỉnh : " & sTinh & vbCrLf &
                                                     "Nhưng tệp " & TieuDe & " lại ở tỉnh khác. Xin hãy chọn " & TieuDe &
                                                     " của tỉnh " & sTinh,
                                                     "Cảnh báo !", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                GoTo Canhbao
                            End If
                    End Select
                    ' The last sDuoi.Length characters of the path must equal the Tag name,
                    ' ignoring case. The file name is compared, not only its extension.
                    sDuoiTep = sTenTep.Substring(sTenTep.Length - sDuoi.Length, sDuoi.Length).ToUpper()
                    If sDuoiTep <> sDuoi Then
                        ChonBangCSDL = KhoatErr
                        KQ = MessageBox.Show("Đây không phải tệp " & TieuDe, "Cảnh báo !", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Else
                        ' LayTenBang lets the user pick one table from the file. A non-zero result
                        ' or a Nothing table name leaves the text box unchanged.
                        KQ = LayTenBang(sTenTep, sTenBang)
                        If KQ <> 0 Then
                            ChonBangCSDL = KQ
                        ElseIf sTenBang Is Nothing Then
                            ChonBangCSDL = KQ
                        Else
                            If sTenBang <> String.Empty Then
                                TxtObj.Text = sTenBang
                                'Lay duong dan
                                If Not ChkObj Is Nothing Then
                                    ' Scans backwards for the last backslash to get the folder
                                    ' part of the path. That folder becomes the next dialog's
                                    ' start folder.
                                    For i = sTenTep.Length - 1 To 0 Step -1
                                        If sTenTep.Substring(i, 1) = "\" Then
                                            sThuMuc = sTenTep.Substring(0, i)
                                            .InitialDirectory = sThuMuc
                                            sThuMuc = sThuMuc.ToUpper
                                            Exit For
                                        End If
                                    Next i
                                    ' The check box is ticked only if the uppercased folder
                                    ' contains both "\DINHMUC\" and the uppercased DuongDan with /
                                    ' turned into \. Otherwise it is cleared.
                                    ChkObj.Checked = (InStr(1, sThuMuc, "\DINHMUC\") <> 0) And (InStr(1, sThuMuc, DuongDan.Replace("/", "\").ToUpper) <> 0)
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End With
' Reached on normal exit, after the province warning's GoTo, and on error. The strings are cleared
' on every path.
Canhbao:
        sTenTep = vbNullString
        sThuMuc = vbNullString
        sTenBang = vbNullString
        sDuoiTep = vbNullString
        sDuoi = vbNullString
        sTinh = vbNullString
        If Err.Number <> 0 Then
            ChonBangCSDL = Err.Number
            ErrHdObject.Trap(Err.Number, Err.Description, "Dòng : " & Erl() & ". Module : " & "clsReferences.ChonBangCSDL")
            Err.Clear()
        End If
    End Function

    Private Function LayTenBang(ByRef TenTep As String, ByRef TenBang As String) As Integer
        'Ham nay dung de lay ve ten cac bang trong tep xac dinh
        On Error GoTo Canhbao

        Dim sDanhSach() As String
        Dim frChon As frmChon
        Dim i, Tong As Short

        ' Cleared first, so the caller gets Nothing when the file has no tables or listing them
        ' fails.
        TenBang = vbNullString
        frChon = New frmChon
        sDanhSach = ListTablesInAccessFile(TenTep)
        If Not sDanhSach Is Nothing Then
            ' GetUpperBound(0) is -1 for an empty array, so a file with no tables returns KhoatErr
            ' without showing the picker.
            Tong = sDanhSach.GetUpperBound(0)
            If Tong > -1 Then
                frChon.lstBang.Items.Clear()
                For i = 0 To Tong
                    KQ = frChon.lstBang.Items.Add(sDanhSach(i))
                Next i
                ' The first table is preselected, so the picker always opens with a choice made.
                frChon.lstBang.SelectedIndex = 0
                KQ = frChon.ShowDialog()
                TenBang = frChon.TenBangChon
            Else
                LayTenBang = KhoatErr
            End If
        Else
            LayTenBang = KhoatErr
        End If
        sDanhSach = Nothing
Canhbao:
        ' frChon is created at the top, so this cleanup can always run, even on error. ChoPhepDong
        ' is set before Close on every path.
        frChon.ChoPhepDong = True
        frChon.Close()
        frChon = Nothing
        If Err.Number <> 0 Then
            LayTenBang = Err.Number
            ErrHdObject.Trap(Err.Number, Err.Description, "Dòng : " & Erl() & ". Module : " & "clsReferences.LayTenBang")
            Err.Clear()
        End If
    End Function

    ''' <summary>
    ''' Each browse button passes its target text box and a title. Only the buttons that also pass a
    ''' check box (DM, NC, May, PLV, TDVT, TdNhom) have that box set from the chosen folder.
    ''' </summary>
    Private Sub CmdDG_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDG.Click
        'Dung de chon csld don gia
        KQ = ChonBangCSDL(frmVT.txtDG, "Đơn giá")
    End Sub

    Private Sub CmdDM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDM.Click
        'Dung de chon csdl dinh muc
        KQ = ChonBangCSDL(frmVT.txtDM, "Định mức", frmVT.chkDM)
    End Sub

    Private Sub CmdVL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdVL.Click
        'Dung de chon csld gia vat lieu
        KQ = ChonBangCSDL(frmVT.txtVL, "Vật liệu")
    End Sub

    Private Sub CmdNC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNC.Click
        'Dung de chon csdl luong nhan cong
        KQ = ChonBangCSDL(frmVT.txtNC, "Nhân công", frmVT.chkNC)
    End Sub

    Private Sub cmdBangLuongGoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBangLuongGoc.Click
        'Dung de chon csdl bang luong goc
        KQ = ChonBangCSDL(frmVT.txtBangLuongGoc, "Bảng lương gốc")
    End Sub

    Private Sub CmdMay_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMay.Click
        'Dung de chon ten tep csdl may thi cong
        KQ = ChonBangCSDL(frmVT.txtMay, "Máy thi công", frmVT.chkMay)
    End Sub

    Private Sub CmdPLV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPLV.Click
        'Dung de chon ten tep csdl phu luc vua
        KQ = ChonBangCSDL(frmVT.txtPLV, "Phụ lục vữa", frmVT.chkPLV)
    End Sub

    Private Sub CmdTDVT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTDVT.Click
        'Dung de chon ten tep csdl tu dien vat tu
        KQ = ChonBangCSDL(frmVT.txtTDVT, "Từ điển vật tư", frmVT.chkTDVT)
    End Sub

    Private Sub CmdTdNhom_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTdNhom.Click
        'Dung de chon ten tep csdl tu dien nhom
        KQ = ChonBangCSDL(frmVT.TxtTdNhom, "Từ điển nhóm", frmVT.chkTDNhom)
    End Sub

    Private Sub grdTC_LeaveCell(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles grdTC.LeaveCell
        'Ham nay dung de ghi nhan du lieu trong grid
        'Dat lai gia tri
        With frmVT
            Dim sPath As String
            Dim i As Short
            Dim sMang() As String
            'Dat lai gia tri cac mang
            sPath = .txtsPath.Text
            sPath = sPath.Replace(" ", vbNullString)
            If sPath <> vbNullString Then
                sMang = Split(sPath, ",")
                .chkDM.Checked = (sMang(0) = "D")
                .chkPLV.Checked = (sMang(1) = "D")
                .chkTDVT.Checked = (sMang(2) = "D")
                .chkNC.Checked = (sMang(3) = "D")
                .chkMay.Checked = (sMang(4) = "D")
                .chkTDNhom.Checked = (sMang(5) = "D")
            End If
            '----------------------------------------------------------------
            'Dien ten bang nhom nc
            i = .cbTenNhomNC.FindStringExact(.txtTenNhomNC.Text.Trim)
            .cbTenNhomNC.SelectedIndex = i
            'Dien loai dinh muc
            If .txtLoaiDM.Text <> vbNullString Then
                ' Turns the stored 1-based number back into a combo index: "3" selects index 2.
                ' Values past the end of the list clear the selection.
                i = Val(.txtLoaiDM.Text) - 1
                If i < .cbLoaiDM.Items.Count() Then
                    .cbLoaiDM.SelectedIndex = i
                Else
                    .cbLoaiDM.SelectedIndex = -1
                End If
            Else
                .cbLoaiDM.SelectedIndex = -1
            End If
            '------------------------------------------------------------------
            sPath = vbNullString
            sMang = Nothing
        End With
    End Sub

    Private Sub cmdThemTinh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdThemTinh.Click
        'Dung de them thong tin tinh
        Dim i As Byte
        Dim sTinh As String
        Dim sThuMuc As String

        Dim frThemTinh As frmThemTinh
        frThemTinh = New frmThemTinh
        KQ = frThemTinh.ShowDialog()
        ' A non-empty Tag on the dialog is taken as confirmation. Any other close leaves the form
        ' and the province list untouched.
        If frThemTinh.Tag <> String.Empty Then
            'Xoa trang o text
            For i = 0 To TongField
                Txt(i).Text = String.Empty
            Next i

            sThuMuc = frThemTinh.TxtThuMuc.Text.Trim()
            sTinh = frThemTinh.TxtTenTinh.Text.Trim()

            'Dat lai tep dang xem
            shVT.DataSource = Nothing
            'Gan cac gia tri
            frmVT.txtSTT.Text = 1
            frmVT.txtLoai.Text = String.Empty
            frmVT.txtThuMuc.Text = sThuMuc
            frmVT.txtTenTinh.Text = sTinh
            frmVT.txtsPath.Text = "T,T,T,T,T,T"
            frmVT.txtChon.Text = "True"
            frmVT.txtStatus.Text = "True"

            'Them tinh va thu muc tuong ung
            KQ = frmVT.CbTinh.Items.Add(sTinh)
            'Dat lai bien tong tinh
            TongTinh = TongTinh + 1
            'Tang so luong mang se chua
            ReDim Preserve TinhTag(TongTinh)
            'Gan gia tri moi
            TinhTag(TongTinh) = sThuMuc
            ' TinhTag is filled before the selection changes, so code reading
            ' TinhTag(SelectedIndex) finds the new folder.
            frmVT.CbTinh.SelectedIndex = frmVT.CbTinh.Items.Count - 1
        End If
        sThuMuc = vbNullString
        sTinh = vbNullString
        frThemTinh.ChoPhepDong = True
        frThemTinh.Close()
        frThemTinh = Nothing
    End Sub

    Private Sub DienDanhSachTenBangNhomNC()
        'Ham nay dung de dien danh sach cac bang nhom nc vao combo
        Dim cnBangNhom As OleDbConnection
        Dim rsBangNhom As OleDbDataReader
        Dim sSQL As String
        Dim [sTep] As String

        With frmVT
            ' The list is rebuilt from the ThamChieu table of NhomNC.mdb in descending STT order,
            ' with a blank entry added last.
            .cbTenNhomNC.Items.Clear()
            [sTep] = DuongDan & "\DinhMuc\DinhMuc\NhomNC.mdb"
            sSQL = "Select TenBangNhomNC From ThamChieu Order By STT DESC"
            KQ = CreateReadOnlyTable([sTep], rsBangNhom, cnBangNhom, sSQL, True)
            Do While rsBangNhom.Read()
                KQ = .cbTenNhomNC.Items.Add(rsBangNhom("TenBangNhomNC"))
            Loop
            KQ = .cbTenNhomNC.Items.Add(String.Empty)
            sSQL = vbNullString
            [sTep] = vbNullString
            ' The reader is closed before the connection it reads from.
            CloseTable(rsBangNhom, True)
            CloseConnection(cnBangNhom, True)
        End With
    End Sub
End Class

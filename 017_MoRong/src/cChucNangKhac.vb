' Adds an entry with two interpolation submenus to a host context menu and opens the matching
' interpolation form when one of them is clicked. TaoMenuChucNangKhac builds the menu once,
' guarded by DaTaoMenu. A click creates its form on first use with the interpolation kind set, and
' later clicks reuse the same form. Each click raises an event that passes the form's sheet and
' column fields ByRef so a handler can fill them, then shows the form with HienThi. Destructor
' releases both forms.
Imports FarPoint.Win.Spread
Imports DtEngine
Imports FarPoint.Win.Spread.Model
Imports System.Windows.Forms

Public Class cChucNangKhac

    Public DaTaoMenu As Boolean
    Public WithEvents mnuChucNangKhac As ToolStripMenuItem
    Public WithEvents mnuNoiSuyLapDatXa As ToolStripMenuItem
    Public frmNoiSuyLapDatXa As frmNoiSuyLapDatXa
    Public Event MenuNoiSuyLapDatXaClick(ByRef frmNoiSuyLapDatXa As frmNoiSuyLapDatXa, ByRef shTL As SheetView, ByRef CotMaDG As Byte, ByRef CotGhiChu As Byte, ByRef CotHaoPhiNC As Byte)
    Public WithEvents mnuNoiSuyThayXa As ToolStripMenuItem
    Public frmNoiSuyThayXa As frmNoiSuyLapDatXa
    Public Event MenuNoiSuyThayXaClick(ByRef frmNoiSuyThayXa As frmNoiSuyLapDatXa, ByRef shTL As SheetView, ByRef CotMaDG As Byte, ByRef CotGhiChu As Byte, ByRef CotHaoPhiNC As Byte)

    Public Sub New()
        DaTaoMenu = False
    End Sub

    ''' <summary>
    ''' Calls each created form's own Destructor before dropping it, then releases the menu item
    ''' references.
    ''' </summary>
    Public Sub Destructor()
        If Not frmNoiSuyLapDatXa Is Nothing Then
            frmNoiSuyLapDatXa.Destructor()
            frmNoiSuyLapDatXa = Nothing
        End If
        mnuNoiSuyLapDatXa = Nothing
        If Not frmNoiSuyThayXa Is Nothing Then
            frmNoiSuyThayXa.Destructor()
            frmNoiSuyThayXa = Nothing
        End If
        mnuNoiSuyThayXa = Nothing
        mnuChucNangKhac = Nothing
    End Sub

    Public Sub TaoMenuChucNangKhac(ByRef MainMenu As ContextMenuStrip)

        ' Repeated calls add nothing, so the menu appears once per instance.
        If DaTaoMenu Then Exit Sub

        mnuChucNangKhac = MainMenu.Items.Add("Chức năng khác")
        mnuChucNangKhac.Name = "mnuChucNangKhac"
        DaTaoMenu = True
        TaoCacMenuCon()

    End Sub

    Private Sub TaoCacMenuCon()
        mnuNoiSuyLapDatXa = mnuChucNangKhac.DropDownItems.Add("Nội suy Lắp đặt xà - Mã hiệu D2.6000")
        mnuNoiSuyLapDatXa.Name = "mnuNoiSuyLapDatXa"

        mnuNoiSuyThayXa = mnuChucNangKhac.DropDownItems.Add("Nội suy Thay xà, chụp đầu cột - Mã hiệu 04.03.000")
        mnuNoiSuyThayXa.Name = "mnuNoiSuyThayXa"


    End Sub

    ''' <summary>
    ''' The event is raised before HienThi, so the form is shown only after handlers have supplied
    ''' its sheet and columns.
    ''' </summary>
    Private Sub mnuNoiSuyLapDatXa_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuNoiSuyLapDatXa.Click
        If Me.frmNoiSuyLapDatXa Is Nothing Then
            Me.frmNoiSuyLapDatXa = New frmNoiSuyLapDatXa
            Me.frmNoiSuyLapDatXa.LoaiNoiSuy = MoRong.frmNoiSuyLapDatXa.eLoaiNoiSuy.LapDatXa
        End If
        With Me.frmNoiSuyLapDatXa
            RaiseEvent MenuNoiSuyLapDatXaClick(Me.frmNoiSuyLapDatXa, .shTL, .CotMaDG, .CotGhiChu, .CotHaoPhiNC)
            .HienThi()
        End With
    End Sub

    Private Sub mnuNoiSuyThayXa_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuNoiSuyThayXa.Click
        ' Both menus use the same form class; the second variant differs in its kind and in its
        ' title and label text, which are set only when the form is created.
        If frmNoiSuyThayXa Is Nothing Then
            frmNoiSuyThayXa = New frmNoiSuyLapDatXa
            frmNoiSuyThayXa.LoaiNoiSuy = MoRong.frmNoiSuyLapDatXa.eLoaiNoiSuy.ThayXa
            frmNoiSuyThayXa.Text = "Nội suy Thay xà, chụp đầu cột"
            frmNoiSuyThayXa.lblLoai.Text = "Nội suy Thay xà, chụp đầu cột - Mã hiệu 04.03.000"
        End If
        With frmNoiSuyThayXa
            RaiseEvent MenuNoiSuyThayXaClick(frmNoiSuyThayXa, .shTL, .CotMaDG, .CotGhiChu, .CotHaoPhiNC)
            .HienThi()
        End With
    End Sub

End Class

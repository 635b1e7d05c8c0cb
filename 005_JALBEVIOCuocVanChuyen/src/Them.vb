' Dialog that collects what is needed to create a new tariff table: a province chosen from a combo
' box, a new table name, and a mode chosen by radio buttons. Before showing it, the caller sets
' FileDBTemblates, DDDenDonGiaCacTinh and TenTinhCu, because loading the form reads all three.
' After the form closes, the caller checks OkClick and then reads KieuThem, TenBieuCuocMoi,
' TenTinhMoi and TenThuMucMoi. The IsError setter lets the caller show or clear a duplicate-name
' message in Label2.
Option Explicit On
Friend Class Them
  Inherits System.Windows.Forms.Form

  ''' <summary>
  ''' Mode code: 1 when RdMoi is checked and 2 when RdKeThua is checked. Cancel resets it to 0, and
  ''' it stays 0 if OK is pressed with neither button checked.
  ''' </summary>
  Private kt As Integer = 0
  Private Tenbc As String
  ''' <summary>
  ''' Starts True, but FormClosing sets it False unless BtnDongY set bt1_Click. As a result, OkClick
  ''' is True only after a successful OK.
  ''' </summary>
  Private f As Boolean = True
  Private IsErr As Boolean = False
  Private bt1_Click As Boolean = False
  Private Fun As cDataProvider
  Private ttc As String
  Private ttm As String
  Private tmm As String

  Public FileDBTemblates As String = String.Empty

  Public DDDenDonGiaCacTinh As String = String.Empty

  Public ReadOnly Property KieuThem() As Integer
    Get
      Return kt
    End Get
  End Property

  Public ReadOnly Property TenBieuCuocMoi() As String
    Get
      Return Tenbc
    End Get
  End Property

  Public Property TenTinhCu() As String
    Get
      Return ttc
    End Get
    Set(ByVal Value As String)
      ttc = Value
    End Set
  End Property

  Public Property TenTinhMoi() As String
    Get
      Return ttm
    End Get
    Set(ByVal Value As String)
      ttm = Value
    End Set
  End Property


  Public Property TenThuMucMoi() As String
    Get
      Return tmm
    End Get
    Set(ByVal Value As String)
      tmm = Value
    End Set
  End Property

  Public ReadOnly Property OkClick() As Boolean
    Get
      Return f
    End Get
  End Property

  Public Property IsError() As Boolean
    Get
      Return IsErr
    End Get

    Set(ByVal Value As Boolean)
      IsErr = Value
      If IsErr Then
        Label2.Text = "Đã tồn tại tên này !"

      Else
        Label2.Text = String.Empty
      End If

    End Set
  End Property

  Private Sub BtThoat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtThoat.Click
    kt = 0
    bt1_Click = False
    f = False
    Me.Close()
  End Sub
  ''' <summary>
  ''' Runs on every close path, so closing with the window button also counts as cancel.
  ''' </summary>
  Private Sub Them_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    If Not bt1_Click Then
      f = False
    End If
  End Sub

  Public Sub New()
    MyBase.New()
    Me.InitializeComponent()
    Fun = New cDataProvider
  End Sub
  Private Sub LoadDataComboTinh()
    Dim ds As New DataSet
    Dim sql As String = "SELECT DISTINCT Ten_Tinh,ThuMuc FROM [Tinh] ORDER BY Ten_Tinh"
    Dim P As New cDataProvider
    Combotinh.DropDownStyle = ComboBoxStyle.DropDownList
    ' If the connection fails, the combo box stays empty.
    If Not P.Connect(FileDBTemblates) Then Exit Sub
    If P.OpenDataset(ds, sql) Then

      Dim sh As Short
      For sh = 0 To ds.Tables(0).Rows.Count - 1
        ' Delete only marks the row, so the row indexes stay valid during the loop. AcceptChanges
        ' then removes the marked rows, leaving only provinces whose folder contains Cuocvc.mdb.
        If Not System.IO.File.Exists(DDDenDonGiaCacTinh & "/" & ds.Tables(0).Rows(sh)(1).ToString & "/Cuocvc.mdb") Then
          ds.Tables(0).Rows(sh).Delete()
        End If
      Next
      ds.Tables(0).AcceptChanges()
      Combotinh.DataSource = ds.Tables(0)
      Combotinh.DisplayMember = "Ten_Tinh"
      Combotinh.ValueMember = "ThuMuc"
      ' Preselects the province the caller passed in TenTinhCu.
      Combotinh.Text = ttc
    End If

    'Giai phong bien
    ds.Dispose()
    ds = Nothing
    If P.isOpen Then P.CloseConnect()
    P = Nothing
  End Sub
  Private Sub Them_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    LoadDataComboTinh()
  End Sub

  Private Sub Combotinh_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Combotinh.SelectedIndexChanged
    txtTenbc.Focus()
  End Sub

  Private Sub BtnDongY_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnDongY.Click
    If txtTenbc.Text = String.Empty Then
      txtTenbc.ShowError(True, "Tên biểu cước không được để trống")
      Exit Sub
    Else
      txtTenbc.ShowError(False, String.Empty)
    End If
    Tenbc = txtTenbc.Text
    ttm = Combotinh.Text
    ' The value member is ThuMuc, so this stores the province's folder rather than its display
    ' name.
    tmm = Combotinh.SelectedValue
    bt1_Click = True
    f = True
    If RdMoi.Checked Then
      kt = 1
    ElseIf RdKeThua.Checked Then
      kt = 2
    End If
    Me.Close()
  End Sub
End Class

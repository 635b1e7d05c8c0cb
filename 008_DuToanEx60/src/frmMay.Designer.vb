<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMay
#Region "Windows Form Designer generated code "
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		Try
			If Disposing AndAlso components IsNot Nothing Then
				components.Dispose()
			End If
		Finally
			MyBase.Dispose(Disposing)
		End Try
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMay))
        Me.txtDG = New System.Windows.Forms.TextBox()
        Me.cmdNext = New System.Windows.Forms.Button()
        Me.cmdBack = New System.Windows.Forms.Button()
        Me.cmdXoa = New System.Windows.Forms.Button()
        Me.grdVT = New FarPoint.Win.Spread.FpSpread()
        Me.grdVT_Sheet1 = New FarPoint.Win.Spread.SheetView()
        Me.cmdSua = New System.Windows.Forms.Button()
        Me.ChkTiep = New System.Windows.Forms.CheckBox()
        Me.CmdDong = New System.Windows.Forms.Button()
        Me.cmdChon = New System.Windows.Forms.Button()
        Me.CmdShowAll = New System.Windows.Forms.Button()
        Me.CmdXoaBangVL = New System.Windows.Forms.Button()
        Me.txtTen = New System.Windows.Forms.TextBox()
        Me.CbTinh = New System.Windows.Forms.ComboBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cmdMaChuan = New System.Windows.Forms.Button()
        Me.txtMaChuan = New System.Windows.Forms.TextBox()
        Me.lblMaChuan = New System.Windows.Forms.Label()
        Me.txtLuong = New System.Windows.Forms.TextBox()
        Me.lblLuong = New System.Windows.Forms.Label()
        Me.txtDV = New System.Windows.Forms.TextBox()
        Me.txtMS = New System.Windows.Forms.TextBox()
        Me.cmdThem = New System.Windows.Forms.Button()
        Me.lblMaSo = New System.Windows.Forms.Label()
        Me.lblTen = New System.Windows.Forms.Label()
        Me.lblDonVi = New System.Windows.Forms.Label()
        Me.lblDonGia = New System.Windows.Forms.Label()
        Me.LblTimMa = New System.Windows.Forms.Label()
        Me.CbVL = New System.Windows.Forms.ComboBox()
        Me.LblTinh = New System.Windows.Forms.Label()
        Me.LblVL_8 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdCapNhatTuGiaCaMayTinh = New System.Windows.Forms.Button()
        Me.CmdNew = New System.Windows.Forms.Button()
        Me.txtLocTheoCot = New System.Windows.Forms.TextBox()
        Me.chkTuTrongTu = New System.Windows.Forms.CheckBox()
        CType(Me.grdVT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdVT_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtDG
        '
        Me.txtDG.AcceptsReturn = True
        Me.txtDG.BackColor = System.Drawing.SystemColors.Window
        Me.txtDG.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDG.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDG.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDG.Location = New System.Drawing.Point(498, 11)
        Me.txtDG.MaxLength = 0
        Me.txtDG.Name = "txtDG"
        Me.txtDG.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDG.Size = New System.Drawing.Size(82, 20)
        Me.txtDG.TabIndex = 7
        '
        'cmdNext
        '
        Me.cmdNext.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdNext.Location = New System.Drawing.Point(350, 100)
        Me.cmdNext.Name = "cmdNext"
        Me.cmdNext.Size = New System.Drawing.Size(64, 24)
        Me.cmdNext.TabIndex = 15
        Me.cmdNext.Text = "&Tiếp >>"
        Me.cmdNext.UseVisualStyleBackColor = True
        '
        'cmdBack
        '
        Me.cmdBack.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdBack.Location = New System.Drawing.Point(280, 100)
        Me.cmdBack.Name = "cmdBack"
        Me.cmdBack.Size = New System.Drawing.Size(64, 24)
        Me.cmdBack.TabIndex = 14
        Me.cmdBack.Text = "<< Trước"
        Me.cmdBack.UseVisualStyleBackColor = True
        '
        'cmdXoa
        '
        Me.cmdXoa.Image = Global.DuToanEx60.My.Resources.Resources.Xoa
        Me.cmdXoa.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdXoa.Location = New System.Drawing.Point(591, 40)
        Me.cmdXoa.Name = "cmdXoa"
        Me.cmdXoa.Size = New System.Drawing.Size(64, 24)
        Me.cmdXoa.TabIndex = 12
        Me.cmdXoa.Text = "   &Xóa"
        Me.cmdXoa.UseVisualStyleBackColor = True
        '
        'grdVT
        '
        Me.grdVT.AccessibleDescription = "grdVT, Sheet1, Row 0, Column 0, "
        Me.grdVT.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.grdVT.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdVT.Location = New System.Drawing.Point(5, 189)
        Me.grdVT.Name = "grdVT"
        Me.grdVT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.grdVT.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.grdVT_Sheet1})
        Me.grdVT.Size = New System.Drawing.Size(665, 352)
        Me.grdVT.TabIndex = 20
        Me.grdVT.SetActiveViewport(0, 1, 0)
        '
        'grdVT_Sheet1
        '
        Me.grdVT_Sheet1.Reset()
        Me.grdVT_Sheet1.SheetName = "Sheet1"
        Me.grdVT_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.grdVT_Sheet1.ColumnCount = 6
        Me.grdVT_Sheet1.RowCount = 0
        Me.grdVT_Sheet1.ColumnHeader.DefaultStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdVT_Sheet1.ColumnHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.grdVT_Sheet1.ColumnHeader.DefaultStyle.Parent = "ColumnHeaderEnhanced"
        Me.grdVT_Sheet1.Columns.Get(1).Width = 295.0!
        Me.grdVT_Sheet1.Columns.Get(2).Width = 42.0!
        Me.grdVT_Sheet1.Columns.Get(3).Width = 76.0!
        Me.grdVT_Sheet1.Columns.Get(4).Width = 76.0!
        Me.grdVT_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.grdVT_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'cmdSua
        '
        Me.cmdSua.Image = CType(resources.GetObject("cmdSua.Image"), System.Drawing.Image)
        Me.cmdSua.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSua.Location = New System.Drawing.Point(591, 67)
        Me.cmdSua.Name = "cmdSua"
        Me.cmdSua.Size = New System.Drawing.Size(64, 24)
        Me.cmdSua.TabIndex = 13
        Me.cmdSua.Text = "   &Sửa"
        Me.cmdSua.UseVisualStyleBackColor = True
        '
        'ChkTiep
        '
        Me.ChkTiep.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.ChkTiep.Cursor = System.Windows.Forms.Cursors.Default
        Me.ChkTiep.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkTiep.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ChkTiep.Location = New System.Drawing.Point(424, 102)
        Me.ChkTiep.Name = "ChkTiep"
        Me.ChkTiep.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ChkTiep.Size = New System.Drawing.Size(126, 22)
        Me.ChkTiep.TabIndex = 16
        Me.ChkTiep.Text = "Máy tiếp sau khi sửa"
        Me.ChkTiep.UseVisualStyleBackColor = False
        '
        'CmdDong
        '
        Me.CmdDong.Image = Global.DuToanEx60.My.Resources.Resources.Thoat_Sub_Form
        Me.CmdDong.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CmdDong.Location = New System.Drawing.Point(606, 547)
        Me.CmdDong.Name = "CmdDong"
        Me.CmdDong.Size = New System.Drawing.Size(64, 24)
        Me.CmdDong.TabIndex = 23
        Me.CmdDong.Text = "   Đóng"
        Me.CmdDong.UseVisualStyleBackColor = True
        '
        'cmdChon
        '
        Me.cmdChon.Image = Global.DuToanEx60.My.Resources.Resources.Chon
        Me.cmdChon.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdChon.Location = New System.Drawing.Point(305, 547)
        Me.cmdChon.Name = "cmdChon"
        Me.cmdChon.Size = New System.Drawing.Size(64, 24)
        Me.cmdChon.TabIndex = 22
        Me.cmdChon.Text = "   &Chọn"
        Me.cmdChon.UseVisualStyleBackColor = True
        Me.cmdChon.Visible = False
        '
        'CmdShowAll
        '
        Me.CmdShowAll.Image = Global.DuToanEx60.My.Resources.Resources.Refresh
        Me.CmdShowAll.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CmdShowAll.Location = New System.Drawing.Point(645, 160)
        Me.CmdShowAll.Name = "CmdShowAll"
        Me.CmdShowAll.Size = New System.Drawing.Size(24, 26)
        Me.CmdShowAll.TabIndex = 19
        Me.CmdShowAll.UseVisualStyleBackColor = True
        '
        'CmdXoaBangVL
        '
        Me.CmdXoaBangVL.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.CmdXoaBangVL.FlatAppearance.BorderSize = 0
        Me.CmdXoaBangVL.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmdXoaBangVL.Image = Global.DuToanEx60.My.Resources.Resources.Delete
        Me.CmdXoaBangVL.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CmdXoaBangVL.Location = New System.Drawing.Point(110, 3)
        Me.CmdXoaBangVL.Name = "CmdXoaBangVL"
        Me.CmdXoaBangVL.Size = New System.Drawing.Size(77, 24)
        Me.CmdXoaBangVL.TabIndex = 1
        Me.CmdXoaBangVL.Text = "      Xóa máy"
        Me.CmdXoaBangVL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CmdXoaBangVL.UseVisualStyleBackColor = True
        '
        'txtTen
        '
        Me.txtTen.AcceptsReturn = True
        Me.txtTen.BackColor = System.Drawing.SystemColors.Window
        Me.txtTen.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTen.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTen.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTen.Location = New System.Drawing.Point(80, 38)
        Me.txtTen.MaxLength = 0
        Me.txtTen.Name = "txtTen"
        Me.txtTen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTen.Size = New System.Drawing.Size(501, 20)
        Me.txtTen.TabIndex = 5
        '
        'CbTinh
        '
        Me.CbTinh.BackColor = System.Drawing.SystemColors.Window
        Me.CbTinh.Cursor = System.Windows.Forms.Cursors.Default
        Me.CbTinh.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CbTinh.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CbTinh.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CbTinh.Location = New System.Drawing.Point(226, 3)
        Me.CbTinh.Name = "CbTinh"
        Me.CbTinh.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CbTinh.Size = New System.Drawing.Size(99, 21)
        Me.CbTinh.TabIndex = 2
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cmdMaChuan)
        Me.GroupBox1.Controls.Add(Me.txtMaChuan)
        Me.GroupBox1.Controls.Add(Me.lblMaChuan)
        Me.GroupBox1.Controls.Add(Me.txtLuong)
        Me.GroupBox1.Controls.Add(Me.lblLuong)
        Me.GroupBox1.Controls.Add(Me.txtDG)
        Me.GroupBox1.Controls.Add(Me.cmdNext)
        Me.GroupBox1.Controls.Add(Me.cmdBack)
        Me.GroupBox1.Controls.Add(Me.cmdSua)
        Me.GroupBox1.Controls.Add(Me.ChkTiep)
        Me.GroupBox1.Controls.Add(Me.txtTen)
        Me.GroupBox1.Controls.Add(Me.cmdXoa)
        Me.GroupBox1.Controls.Add(Me.txtDV)
        Me.GroupBox1.Controls.Add(Me.txtMS)
        Me.GroupBox1.Controls.Add(Me.cmdThem)
        Me.GroupBox1.Controls.Add(Me.lblMaSo)
        Me.GroupBox1.Controls.Add(Me.lblTen)
        Me.GroupBox1.Controls.Add(Me.lblDonVi)
        Me.GroupBox1.Controls.Add(Me.lblDonGia)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 25)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(662, 129)
        Me.GroupBox1.TabIndex = 60
        Me.GroupBox1.TabStop = False
        '
        'cmdMaChuan
        '
        Me.cmdMaChuan.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdMaChuan.Location = New System.Drawing.Point(362, 65)
        Me.cmdMaChuan.Name = "cmdMaChuan"
        Me.cmdMaChuan.Size = New System.Drawing.Size(24, 23)
        Me.cmdMaChuan.TabIndex = 10
        Me.cmdMaChuan.Text = "...."
        Me.ToolTip1.SetToolTip(Me.cmdMaChuan, "Click vào đây để chọn lại Mã chuẩn của máy")
        Me.cmdMaChuan.UseVisualStyleBackColor = True
        '
        'txtMaChuan
        '
        Me.txtMaChuan.AcceptsReturn = True
        Me.txtMaChuan.BackColor = System.Drawing.SystemColors.Window
        Me.txtMaChuan.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMaChuan.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMaChuan.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMaChuan.Location = New System.Drawing.Point(280, 66)
        Me.txtMaChuan.MaxLength = 0
        Me.txtMaChuan.Name = "txtMaChuan"
        Me.txtMaChuan.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMaChuan.Size = New System.Drawing.Size(82, 21)
        Me.txtMaChuan.TabIndex = 9
        '
        'lblMaChuan
        '
        Me.lblMaChuan.AutoSize = True
        Me.lblMaChuan.BackColor = System.Drawing.Color.Transparent
        Me.lblMaChuan.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMaChuan.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMaChuan.ForeColor = System.Drawing.Color.Blue
        Me.lblMaChuan.Location = New System.Drawing.Point(219, 69)
        Me.lblMaChuan.Name = "lblMaChuan"
        Me.lblMaChuan.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMaChuan.Size = New System.Drawing.Size(55, 13)
        Me.lblMaChuan.TabIndex = 65
        Me.lblMaChuan.Text = "Mã chuẩn"
        '
        'txtLuong
        '
        Me.txtLuong.AcceptsReturn = True
        Me.txtLuong.BackColor = System.Drawing.SystemColors.Window
        Me.txtLuong.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLuong.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLuong.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLuong.Location = New System.Drawing.Point(80, 66)
        Me.txtLuong.MaxLength = 0
        Me.txtLuong.Name = "txtLuong"
        Me.txtLuong.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLuong.Size = New System.Drawing.Size(83, 20)
        Me.txtLuong.TabIndex = 8
        '
        'lblLuong
        '
        Me.lblLuong.AutoSize = True
        Me.lblLuong.BackColor = System.Drawing.Color.Transparent
        Me.lblLuong.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLuong.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLuong.ForeColor = System.Drawing.Color.Blue
        Me.lblLuong.Location = New System.Drawing.Point(8, 69)
        Me.lblLuong.Name = "lblLuong"
        Me.lblLuong.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLuong.Size = New System.Drawing.Size(55, 13)
        Me.lblLuong.TabIndex = 62
        Me.lblLuong.Text = "Lương thợ"
        '
        'txtDV
        '
        Me.txtDV.AcceptsReturn = True
        Me.txtDV.BackColor = System.Drawing.SystemColors.Window
        Me.txtDV.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDV.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDV.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDV.Location = New System.Drawing.Point(280, 11)
        Me.txtDV.MaxLength = 0
        Me.txtDV.Name = "txtDV"
        Me.txtDV.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDV.Size = New System.Drawing.Size(82, 20)
        Me.txtDV.TabIndex = 6
        '
        'txtMS
        '
        Me.txtMS.AcceptsReturn = True
        Me.txtMS.BackColor = System.Drawing.SystemColors.Window
        Me.txtMS.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMS.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMS.Location = New System.Drawing.Point(80, 11)
        Me.txtMS.MaxLength = 0
        Me.txtMS.Name = "txtMS"
        Me.txtMS.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMS.Size = New System.Drawing.Size(82, 20)
        Me.txtMS.TabIndex = 4
        '
        'cmdThem
        '
        Me.cmdThem.Image = Global.DuToanEx60.My.Resources.Resources.Them
        Me.cmdThem.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdThem.Location = New System.Drawing.Point(591, 13)
        Me.cmdThem.Name = "cmdThem"
        Me.cmdThem.Size = New System.Drawing.Size(64, 24)
        Me.cmdThem.TabIndex = 11
        Me.cmdThem.Text = "   Thê&m"
        Me.cmdThem.UseVisualStyleBackColor = True
        '
        'lblMaSo
        '
        Me.lblMaSo.AutoSize = True
        Me.lblMaSo.BackColor = System.Drawing.Color.Transparent
        Me.lblMaSo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMaSo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMaSo.ForeColor = System.Drawing.Color.Blue
        Me.lblMaSo.Location = New System.Drawing.Point(8, 13)
        Me.lblMaSo.Name = "lblMaSo"
        Me.lblMaSo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMaSo.Size = New System.Drawing.Size(36, 13)
        Me.lblMaSo.TabIndex = 56
        Me.lblMaSo.Text = "Mã số"
        '
        'lblTen
        '
        Me.lblTen.AutoSize = True
        Me.lblTen.BackColor = System.Drawing.Color.Transparent
        Me.lblTen.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTen.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTen.ForeColor = System.Drawing.Color.Blue
        Me.lblTen.Location = New System.Drawing.Point(8, 40)
        Me.lblTen.Name = "lblTen"
        Me.lblTen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTen.Size = New System.Drawing.Size(49, 13)
        Me.lblTen.TabIndex = 55
        Me.lblTen.Text = "Tên Máy"
        '
        'lblDonVi
        '
        Me.lblDonVi.AutoSize = True
        Me.lblDonVi.BackColor = System.Drawing.Color.Transparent
        Me.lblDonVi.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDonVi.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDonVi.ForeColor = System.Drawing.Color.Blue
        Me.lblDonVi.Location = New System.Drawing.Point(219, 13)
        Me.lblDonVi.Name = "lblDonVi"
        Me.lblDonVi.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDonVi.Size = New System.Drawing.Size(38, 13)
        Me.lblDonVi.TabIndex = 54
        Me.lblDonVi.Text = "Đơn vị"
        '
        'lblDonGia
        '
        Me.lblDonGia.AutoSize = True
        Me.lblDonGia.BackColor = System.Drawing.Color.Transparent
        Me.lblDonGia.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDonGia.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDonGia.ForeColor = System.Drawing.Color.Blue
        Me.lblDonGia.Location = New System.Drawing.Point(433, 13)
        Me.lblDonGia.Name = "lblDonGia"
        Me.lblDonGia.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDonGia.Size = New System.Drawing.Size(60, 13)
        Me.lblDonGia.TabIndex = 53
        Me.lblDonGia.Text = "Giá ca máy"
        '
        'LblTimMa
        '
        Me.LblTimMa.AutoSize = True
        Me.LblTimMa.BackColor = System.Drawing.Color.Transparent
        Me.LblTimMa.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblTimMa.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblTimMa.ForeColor = System.Drawing.Color.Maroon
        Me.LblTimMa.Location = New System.Drawing.Point(3, 162)
        Me.LblTimMa.Name = "LblTimMa"
        Me.LblTimMa.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblTimMa.Size = New System.Drawing.Size(117, 13)
        Me.LblTimMa.TabIndex = 58
        Me.LblTimMa.Text = "Lọc theo cột hiện hành"
        '
        'CbVL
        '
        Me.CbVL.BackColor = System.Drawing.SystemColors.Window
        Me.CbVL.Cursor = System.Windows.Forms.Cursors.Default
        Me.CbVL.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CbVL.DropDownWidth = 300
        Me.CbVL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CbVL.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CbVL.Location = New System.Drawing.Point(396, 3)
        Me.CbVL.Name = "CbVL"
        Me.CbVL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CbVL.Size = New System.Drawing.Size(272, 21)
        Me.CbVL.TabIndex = 3
        '
        'LblTinh
        '
        Me.LblTinh.AutoSize = True
        Me.LblTinh.BackColor = System.Drawing.Color.Transparent
        Me.LblTinh.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblTinh.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblTinh.ForeColor = System.Drawing.Color.Blue
        Me.LblTinh.Location = New System.Drawing.Point(193, 7)
        Me.LblTinh.Name = "LblTinh"
        Me.LblTinh.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblTinh.Size = New System.Drawing.Size(28, 13)
        Me.LblTinh.TabIndex = 57
        Me.LblTinh.Text = "Tỉnh"
        '
        'LblVL_8
        '
        Me.LblVL_8.AutoSize = True
        Me.LblVL_8.BackColor = System.Drawing.Color.Transparent
        Me.LblVL_8.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblVL_8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblVL_8.ForeColor = System.Drawing.Color.Blue
        Me.LblVL_8.Location = New System.Drawing.Point(338, 7)
        Me.LblVL_8.Name = "LblVL_8"
        Me.LblVL_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblVL_8.Size = New System.Drawing.Size(54, 13)
        Me.LblVL_8.TabIndex = 56
        Me.LblVL_8.Text = "Bảng máy"
        '
        'cmdCapNhatTuGiaCaMayTinh
        '
        Me.cmdCapNhatTuGiaCaMayTinh.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdCapNhatTuGiaCaMayTinh.Location = New System.Drawing.Point(5, 547)
        Me.cmdCapNhatTuGiaCaMayTinh.Name = "cmdCapNhatTuGiaCaMayTinh"
        Me.cmdCapNhatTuGiaCaMayTinh.Size = New System.Drawing.Size(174, 24)
        Me.cmdCapNhatTuGiaCaMayTinh.TabIndex = 21
        Me.cmdCapNhatTuGiaCaMayTinh.Text = "Cập nhật từ giá ca máy tính toán"
        Me.ToolTip1.SetToolTip(Me.cmdCapNhatTuGiaCaMayTinh, "Cập nhật đơn giá Ca máy, Lương thợ từ kết quả tính toán Đơn giá ca máy theo Thông " & _
                "tư Bộ XD")
        Me.cmdCapNhatTuGiaCaMayTinh.UseVisualStyleBackColor = True
        '
        'CmdNew
        '
        Me.CmdNew.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.CmdNew.FlatAppearance.BorderSize = 0
        Me.CmdNew.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmdNew.Image = Global.DuToanEx60.My.Resources.Resources._New
        Me.CmdNew.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CmdNew.Location = New System.Drawing.Point(2, 3)
        Me.CmdNew.Name = "CmdNew"
        Me.CmdNew.Size = New System.Drawing.Size(105, 24)
        Me.CmdNew.TabIndex = 0
        Me.CmdNew.Text = "      Tạ&o bảng máy"
        Me.CmdNew.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CmdNew.UseVisualStyleBackColor = True
        '
        'txtLocTheoCot
        '
        Me.txtLocTheoCot.AcceptsReturn = True
        Me.txtLocTheoCot.BackColor = System.Drawing.SystemColors.Window
        Me.txtLocTheoCot.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLocTheoCot.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLocTheoCot.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLocTheoCot.Location = New System.Drawing.Point(125, 162)
        Me.txtLocTheoCot.MaxLength = 0
        Me.txtLocTheoCot.Name = "txtLocTheoCot"
        Me.txtLocTheoCot.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLocTheoCot.Size = New System.Drawing.Size(418, 20)
        Me.txtLocTheoCot.TabIndex = 17
        '
        'chkTuTrongTu
        '
        Me.chkTuTrongTu.AutoSize = True
        Me.chkTuTrongTu.Checked = True
        Me.chkTuTrongTu.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkTuTrongTu.Location = New System.Drawing.Point(549, 165)
        Me.chkTuTrongTu.Name = "chkTuTrongTu"
        Me.chkTuTrongTu.Size = New System.Drawing.Size(94, 17)
        Me.chkTuTrongTu.TabIndex = 18
        Me.chkTuTrongTu.Text = "Tìm từ trong từ"
        Me.chkTuTrongTu.UseVisualStyleBackColor = True
        '
        'frmMay
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(675, 575)
        Me.Controls.Add(Me.cmdCapNhatTuGiaCaMayTinh)
        Me.Controls.Add(Me.chkTuTrongTu)
        Me.Controls.Add(Me.grdVT)
        Me.Controls.Add(Me.CmdDong)
        Me.Controls.Add(Me.cmdChon)
        Me.Controls.Add(Me.CmdShowAll)
        Me.Controls.Add(Me.CmdXoaBangVL)
        Me.Controls.Add(Me.CbTinh)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.LblTimMa)
        Me.Controls.Add(Me.CbVL)
        Me.Controls.Add(Me.LblTinh)
        Me.Controls.Add(Me.LblVL_8)
        Me.Controls.Add(Me.CmdNew)
        Me.Controls.Add(Me.txtLocTheoCot)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMay"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Nhập sửa Máy thi công"
        CType(Me.grdVT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdVT_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
	Public WithEvents txtDG As System.Windows.Forms.TextBox
	Friend WithEvents cmdNext As System.Windows.Forms.Button
	Friend WithEvents cmdBack As System.Windows.Forms.Button
	Friend WithEvents cmdXoa As System.Windows.Forms.Button
	Friend WithEvents grdVT As FarPoint.Win.Spread.FpSpread
	Friend WithEvents cmdSua As System.Windows.Forms.Button
	Public WithEvents ChkTiep As System.Windows.Forms.CheckBox
	Friend WithEvents CmdDong As System.Windows.Forms.Button
	Friend WithEvents cmdChon As System.Windows.Forms.Button
	Friend WithEvents CmdShowAll As System.Windows.Forms.Button
	Friend WithEvents CmdXoaBangVL As System.Windows.Forms.Button
	Public WithEvents txtTen As System.Windows.Forms.TextBox
	Public WithEvents CbTinh As System.Windows.Forms.ComboBox
	Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
	Public WithEvents txtDV As System.Windows.Forms.TextBox
	Public WithEvents txtMS As System.Windows.Forms.TextBox
	Friend WithEvents cmdThem As System.Windows.Forms.Button
	Public WithEvents lblMaSo As System.Windows.Forms.Label
	Public WithEvents lblTen As System.Windows.Forms.Label
	Public WithEvents lblDonVi As System.Windows.Forms.Label
	Public WithEvents lblDonGia As System.Windows.Forms.Label
	Public WithEvents LblTimMa As System.Windows.Forms.Label
	Public WithEvents CbVL As System.Windows.Forms.ComboBox
	Public WithEvents LblTinh As System.Windows.Forms.Label
	Public WithEvents LblVL_8 As System.Windows.Forms.Label
	Public WithEvents ToolTip1 As System.Windows.Forms.ToolTip
	Friend WithEvents CmdNew As System.Windows.Forms.Button
	Public WithEvents txtLocTheoCot As System.Windows.Forms.TextBox
	Public WithEvents txtLuong As System.Windows.Forms.TextBox
	Public WithEvents lblLuong As System.Windows.Forms.Label
	Friend WithEvents chkTuTrongTu As System.Windows.Forms.CheckBox
	Friend WithEvents grdVT_Sheet1 As FarPoint.Win.Spread.SheetView
	Public WithEvents txtMaChuan As System.Windows.Forms.TextBox
	Public WithEvents lblMaChuan As System.Windows.Forms.Label
	Friend WithEvents cmdCapNhatTuGiaCaMayTinh As System.Windows.Forms.Button
    Friend WithEvents cmdMaChuan As System.Windows.Forms.Button
#End Region 
End Class

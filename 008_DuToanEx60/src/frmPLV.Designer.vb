<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPLV
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPLV))
        Me.cmdNext = New System.Windows.Forms.Button
        Me.cmdBack = New System.Windows.Forms.Button
        Me.ChkTiep = New System.Windows.Forms.CheckBox
        Me.txtTen = New System.Windows.Forms.TextBox
        Me.CbTinh = New System.Windows.Forms.ComboBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cmdSua = New System.Windows.Forms.Button
        Me.cmdXoa = New System.Windows.Forms.Button
        Me.txtDV = New System.Windows.Forms.TextBox
        Me.txtMS = New System.Windows.Forms.TextBox
        Me.cmdThem = New System.Windows.Forms.Button
        Me.lblMaSo = New System.Windows.Forms.Label
        Me.lblTen = New System.Windows.Forms.Label
        Me.lblDonVi = New System.Windows.Forms.Label
        Me.LblTimMa = New System.Windows.Forms.Label
        Me.CbVL = New System.Windows.Forms.ComboBox
        Me.LblTinh = New System.Windows.Forms.Label
        Me.LblVL_8 = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtLocTheoCot = New System.Windows.Forms.TextBox
        Me.cmdChenDong = New System.Windows.Forms.Button
        Me.cmdVatLieu = New System.Windows.Forms.Button
        Me.cmdXoaHP = New System.Windows.Forms.Button
        Me.CmdDong = New System.Windows.Forms.Button
        Me.cmdChon = New System.Windows.Forms.Button
        Me.CmdShowAll = New System.Windows.Forms.Button
        Me.CmdXoaBangVL = New System.Windows.Forms.Button
        Me.CmdNew = New System.Windows.Forms.Button
        Me.chkTuTrongTu = New System.Windows.Forms.CheckBox
        Me.spcDG = New System.Windows.Forms.SplitContainer
        Me.grdVT = New FarPoint.Win.Spread.FpSpread
        Me.grdVT_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.grdHP = New FarPoint.Win.Spread.FpSpread
        Me.grdHP_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.GroupBox1.SuspendLayout()
        Me.spcDG.Panel1.SuspendLayout()
        Me.spcDG.Panel2.SuspendLayout()
        Me.spcDG.SuspendLayout()
        CType(Me.grdVT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdVT_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdHP, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdHP_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdNext
        '
        Me.cmdNext.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdNext.Location = New System.Drawing.Point(150, 65)
        Me.cmdNext.Name = "cmdNext"
        Me.cmdNext.Size = New System.Drawing.Size(64, 24)
        Me.cmdNext.TabIndex = 11
        Me.cmdNext.Text = "&Tiếp >>"
        Me.cmdNext.UseVisualStyleBackColor = True
        '
        'cmdBack
        '
        Me.cmdBack.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdBack.Location = New System.Drawing.Point(80, 65)
        Me.cmdBack.Name = "cmdBack"
        Me.cmdBack.Size = New System.Drawing.Size(64, 24)
        Me.cmdBack.TabIndex = 10
        Me.cmdBack.Text = "<< Trước"
        Me.cmdBack.UseVisualStyleBackColor = True
        '
        'ChkTiep
        '
        Me.ChkTiep.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.ChkTiep.Cursor = System.Windows.Forms.Cursors.Default
        Me.ChkTiep.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkTiep.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ChkTiep.Location = New System.Drawing.Point(228, 69)
        Me.ChkTiep.Name = "ChkTiep"
        Me.ChkTiep.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ChkTiep.Size = New System.Drawing.Size(126, 18)
        Me.ChkTiep.TabIndex = 12
        Me.ChkTiep.Text = "PLV tiếp sau khi sửa"
        Me.ChkTiep.UseVisualStyleBackColor = False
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
        Me.txtTen.Size = New System.Drawing.Size(376, 20)
        Me.txtTen.TabIndex = 5
        '
        'CbTinh
        '
        Me.CbTinh.BackColor = System.Drawing.SystemColors.Window
        Me.CbTinh.Cursor = System.Windows.Forms.Cursors.Default
        Me.CbTinh.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CbTinh.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CbTinh.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CbTinh.Location = New System.Drawing.Point(290, 3)
        Me.CbTinh.Name = "CbTinh"
        Me.CbTinh.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CbTinh.Size = New System.Drawing.Size(99, 21)
        Me.CbTinh.TabIndex = 2
        '
        'GroupBox1
        '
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
        Me.GroupBox1.Location = New System.Drawing.Point(7, 25)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(559, 96)
        Me.GroupBox1.TabIndex = 60
        Me.GroupBox1.TabStop = False
        '
        'cmdSua
        '
        Me.cmdSua.Image = CType(resources.GetObject("cmdSua.Image"), System.Drawing.Image)
        Me.cmdSua.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSua.Location = New System.Drawing.Point(484, 67)
        Me.cmdSua.Name = "cmdSua"
        Me.cmdSua.Size = New System.Drawing.Size(64, 24)
        Me.cmdSua.TabIndex = 9
        Me.cmdSua.Text = "   &Sửa"
        Me.cmdSua.UseVisualStyleBackColor = True
        '
        'cmdXoa
        '
        Me.cmdXoa.Image = My.Resources.Resources.Xoa
        Me.cmdXoa.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdXoa.Location = New System.Drawing.Point(484, 40)
        Me.cmdXoa.Name = "cmdXoa"
        Me.cmdXoa.Size = New System.Drawing.Size(64, 24)
        Me.cmdXoa.TabIndex = 8
        Me.cmdXoa.Text = "   &Xóa"
        Me.cmdXoa.UseVisualStyleBackColor = True
        '
        'txtDV
        '
        Me.txtDV.AcceptsReturn = True
        Me.txtDV.BackColor = System.Drawing.SystemColors.Window
        Me.txtDV.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDV.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDV.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDV.Location = New System.Drawing.Point(227, 11)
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
        Me.cmdThem.Image = My.Resources.Resources.Them
        Me.cmdThem.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdThem.Location = New System.Drawing.Point(484, 13)
        Me.cmdThem.Name = "cmdThem"
        Me.cmdThem.Size = New System.Drawing.Size(64, 24)
        Me.cmdThem.TabIndex = 7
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
        Me.lblTen.Text = "Tên PLV"
        '
        'lblDonVi
        '
        Me.lblDonVi.AutoSize = True
        Me.lblDonVi.BackColor = System.Drawing.Color.Transparent
        Me.lblDonVi.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDonVi.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDonVi.ForeColor = System.Drawing.Color.Blue
        Me.lblDonVi.Location = New System.Drawing.Point(188, 13)
        Me.lblDonVi.Name = "lblDonVi"
        Me.lblDonVi.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDonVi.Size = New System.Drawing.Size(38, 13)
        Me.lblDonVi.TabIndex = 54
        Me.lblDonVi.Text = "Đơn vị"
        '
        'LblTimMa
        '
        Me.LblTimMa.AutoSize = True
        Me.LblTimMa.BackColor = System.Drawing.Color.Transparent
        Me.LblTimMa.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblTimMa.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblTimMa.ForeColor = System.Drawing.Color.Maroon
        Me.LblTimMa.Location = New System.Drawing.Point(3, 126)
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
        Me.CbVL.DropDownWidth = 150
        Me.CbVL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CbVL.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CbVL.Location = New System.Drawing.Point(463, 3)
        Me.CbVL.Name = "CbVL"
        Me.CbVL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CbVL.Size = New System.Drawing.Size(103, 21)
        Me.CbVL.TabIndex = 3
        '
        'LblTinh
        '
        Me.LblTinh.AutoSize = True
        Me.LblTinh.BackColor = System.Drawing.Color.Transparent
        Me.LblTinh.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblTinh.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblTinh.ForeColor = System.Drawing.Color.Blue
        Me.LblTinh.Location = New System.Drawing.Point(244, 5)
        Me.LblTinh.Name = "LblTinh"
        Me.LblTinh.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblTinh.Size = New System.Drawing.Size(47, 13)
        Me.LblTinh.TabIndex = 57
        Me.LblTinh.Text = "Tỉnh/TP"
        '
        'LblVL_8
        '
        Me.LblVL_8.AutoSize = True
        Me.LblVL_8.BackColor = System.Drawing.Color.Transparent
        Me.LblVL_8.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblVL_8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblVL_8.ForeColor = System.Drawing.Color.Blue
        Me.LblVL_8.Location = New System.Drawing.Point(410, 5)
        Me.LblVL_8.Name = "LblVL_8"
        Me.LblVL_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblVL_8.Size = New System.Drawing.Size(49, 13)
        Me.LblVL_8.TabIndex = 56
        Me.LblVL_8.Text = "Tên PLV"
        '
        'txtLocTheoCot
        '
        Me.txtLocTheoCot.AcceptsReturn = True
        Me.txtLocTheoCot.BackColor = System.Drawing.SystemColors.Window
        Me.txtLocTheoCot.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLocTheoCot.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLocTheoCot.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLocTheoCot.Location = New System.Drawing.Point(125, 126)
        Me.txtLocTheoCot.MaxLength = 0
        Me.txtLocTheoCot.Name = "txtLocTheoCot"
        Me.txtLocTheoCot.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLocTheoCot.Size = New System.Drawing.Size(316, 20)
        Me.txtLocTheoCot.TabIndex = 13
        '
        'cmdChenDong
        '
        Me.cmdChenDong.Image = My.Resources.Resources.ChenDong
        Me.cmdChenDong.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdChenDong.Location = New System.Drawing.Point(5, 580)
        Me.cmdChenDong.Name = "cmdChenDong"
        Me.cmdChenDong.Size = New System.Drawing.Size(77, 24)
        Me.cmdChenDong.TabIndex = 18
        Me.cmdChenDong.Text = "   Chèn"
        Me.cmdChenDong.UseVisualStyleBackColor = True
        '
        'cmdVatLieu
        '
        Me.cmdVatLieu.Image = My.Resources.Resources.ChonCauKien
        Me.cmdVatLieu.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdVatLieu.Location = New System.Drawing.Point(163, 580)
        Me.cmdVatLieu.Name = "cmdVatLieu"
        Me.cmdVatLieu.Size = New System.Drawing.Size(77, 24)
        Me.cmdVatLieu.TabIndex = 20
        Me.cmdVatLieu.Text = "Vật liệu..."
        Me.cmdVatLieu.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdVatLieu.UseVisualStyleBackColor = True
        '
        'cmdXoaHP
        '
        Me.cmdXoaHP.Image = My.Resources.Resources.Delete
        Me.cmdXoaHP.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdXoaHP.Location = New System.Drawing.Point(84, 580)
        Me.cmdXoaHP.Name = "cmdXoaHP"
        Me.cmdXoaHP.Size = New System.Drawing.Size(77, 24)
        Me.cmdXoaHP.TabIndex = 19
        Me.cmdXoaHP.Text = "   Xóa &VL"
        Me.cmdXoaHP.UseVisualStyleBackColor = True
        '
        'CmdDong
        '
        Me.CmdDong.Image = My.Resources.Resources.Thoat_Sub_Form
        Me.CmdDong.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CmdDong.Location = New System.Drawing.Point(502, 580)
        Me.CmdDong.Name = "CmdDong"
        Me.CmdDong.Size = New System.Drawing.Size(64, 24)
        Me.CmdDong.TabIndex = 22
        Me.CmdDong.Text = "   Đóng"
        Me.CmdDong.UseVisualStyleBackColor = True
        '
        'cmdChon
        '
        Me.cmdChon.Image = My.Resources.Resources.Chon
        Me.cmdChon.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdChon.Location = New System.Drawing.Point(434, 580)
        Me.cmdChon.Name = "cmdChon"
        Me.cmdChon.Size = New System.Drawing.Size(64, 24)
        Me.cmdChon.TabIndex = 21
        Me.cmdChon.Text = "   &Chọn"
        Me.cmdChon.UseVisualStyleBackColor = True
        Me.cmdChon.Visible = False
        '
        'CmdShowAll
        '
        Me.CmdShowAll.Image = My.Resources.Resources.Refresh
        Me.CmdShowAll.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CmdShowAll.Location = New System.Drawing.Point(543, 124)
        Me.CmdShowAll.Name = "CmdShowAll"
        Me.CmdShowAll.Size = New System.Drawing.Size(24, 26)
        Me.CmdShowAll.TabIndex = 15
        Me.CmdShowAll.UseVisualStyleBackColor = True
        '
        'CmdXoaBangVL
        '
        Me.CmdXoaBangVL.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.CmdXoaBangVL.FlatAppearance.BorderSize = 0
        Me.CmdXoaBangVL.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmdXoaBangVL.Image = My.Resources.Resources.Delete
        Me.CmdXoaBangVL.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CmdXoaBangVL.Location = New System.Drawing.Point(109, 2)
        Me.CmdXoaBangVL.Name = "CmdXoaBangVL"
        Me.CmdXoaBangVL.Size = New System.Drawing.Size(115, 24)
        Me.CmdXoaBangVL.TabIndex = 1
        Me.CmdXoaBangVL.Text = "      Xóa PLV hiện tại"
        Me.CmdXoaBangVL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CmdXoaBangVL.UseVisualStyleBackColor = True
        '
        'CmdNew
        '
        Me.CmdNew.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.CmdNew.FlatAppearance.BorderSize = 0
        Me.CmdNew.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmdNew.Image = My.Resources.Resources._New
        Me.CmdNew.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CmdNew.Location = New System.Drawing.Point(2, 2)
        Me.CmdNew.Name = "CmdNew"
        Me.CmdNew.Size = New System.Drawing.Size(97, 24)
        Me.CmdNew.TabIndex = 0
        Me.CmdNew.Text = "      Tạ&o PLV mới"
        Me.CmdNew.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CmdNew.UseVisualStyleBackColor = True
        '
        'chkTuTrongTu
        '
        Me.chkTuTrongTu.AutoSize = True
        Me.chkTuTrongTu.Checked = True
        Me.chkTuTrongTu.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkTuTrongTu.Location = New System.Drawing.Point(447, 129)
        Me.chkTuTrongTu.Name = "chkTuTrongTu"
        Me.chkTuTrongTu.Size = New System.Drawing.Size(94, 17)
        Me.chkTuTrongTu.TabIndex = 14
        Me.chkTuTrongTu.Text = "Tìm từ trong từ"
        Me.chkTuTrongTu.UseVisualStyleBackColor = True
        '
        'spcDG
        '
        Me.spcDG.Location = New System.Drawing.Point(7, 152)
        Me.spcDG.Name = "spcDG"
        Me.spcDG.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'spcDG.Panel1
        '
        Me.spcDG.Panel1.Controls.Add(Me.grdVT)
        '
        'spcDG.Panel2
        '
        Me.spcDG.Panel2.Controls.Add(Me.grdHP)
        Me.spcDG.Size = New System.Drawing.Size(559, 425)
        Me.spcDG.SplitterDistance = 259
        Me.spcDG.TabIndex = 61
        '
        'grdVT
        '
        Me.grdVT.AccessibleDescription = "grdVT, Sheet1, Row 0, Column 0, "
        Me.grdVT.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.grdVT.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdVT.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdVT.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.grdVT.Location = New System.Drawing.Point(0, 0)
        Me.grdVT.Name = "grdVT"
        Me.grdVT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.grdVT.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.grdVT_Sheet1})
        Me.grdVT.Size = New System.Drawing.Size(559, 259)
        Me.grdVT.TabIndex = 16
        Me.grdVT.SetActiveViewport(0, 1, 0)
        '
        'grdVT_Sheet1
        '
        Me.grdVT_Sheet1.Reset()
        Me.grdVT_Sheet1.SheetName = "Sheet1"
        '  Formulas and custom names must be loaded with R1C1 reference style
        Me.grdVT_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.grdVT_Sheet1.ColumnCount = 3
        Me.grdVT_Sheet1.RowCount = 0
        Me.grdVT_Sheet1.ColumnHeader.DefaultStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdVT_Sheet1.ColumnHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.grdVT_Sheet1.ColumnHeader.DefaultStyle.Parent = "ColumnHeaderEnhanced"
        Me.grdVT_Sheet1.Columns.Get(1).Width = 390.0!
        Me.grdVT_Sheet1.Columns.Get(2).Width = 53.0!
        Me.grdVT_Sheet1.RowHeader.Columns.Default.Resizable = False
        '  Formulas and custom names must be loaded with R1C1 reference style
        Me.grdVT_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'grdHP
        '
        Me.grdHP.AccessibleDescription = "grdHP, Sheet1, Row 0, Column 0, "
        Me.grdHP.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.grdHP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdHP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdHP.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.grdHP.Location = New System.Drawing.Point(0, 0)
        Me.grdHP.Name = "grdHP"
        Me.grdHP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.grdHP.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.grdHP_Sheet1})
        Me.grdHP.Size = New System.Drawing.Size(559, 162)
        Me.grdHP.TabIndex = 17
        '
        'grdHP_Sheet1
        '
        Me.grdHP_Sheet1.Reset()
        Me.grdHP_Sheet1.SheetName = "Sheet1"
        '  Formulas and custom names must be loaded with R1C1 reference style
        Me.grdHP_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.grdHP_Sheet1.ColumnCount = 4
        Me.grdHP_Sheet1.RowCount = 20
        Me.grdHP_Sheet1.ColumnHeader.Cells.Get(0, 0).Value = "Mã số"
        Me.grdHP_Sheet1.ColumnHeader.Cells.Get(0, 1).Value = "Tên vật liệu"
        Me.grdHP_Sheet1.ColumnHeader.Cells.Get(0, 2).Value = "Đơn vị"
        Me.grdHP_Sheet1.ColumnHeader.Cells.Get(0, 3).Value = "Định mức"
        Me.grdHP_Sheet1.Columns.Get(1).Label = "Tên vật liệu"
        Me.grdHP_Sheet1.Columns.Get(1).Width = 330.0!
        Me.grdHP_Sheet1.Columns.Get(2).Label = "Đơn vị"
        Me.grdHP_Sheet1.Columns.Get(2).Width = 53.0!
        Me.grdHP_Sheet1.RowHeader.Columns.Default.Resizable = False
        '  Formulas and custom names must be loaded with R1C1 reference style
        Me.grdHP_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'frmPLV
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(574, 610)
        Me.Controls.Add(Me.spcDG)
        Me.Controls.Add(Me.chkTuTrongTu)
        Me.Controls.Add(Me.cmdChenDong)
        Me.Controls.Add(Me.cmdVatLieu)
        Me.Controls.Add(Me.cmdXoaHP)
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
        Me.Name = "frmPLV"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Nhập sửa Phụ lục vữa"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.spcDG.Panel1.ResumeLayout(False)
        Me.spcDG.Panel2.ResumeLayout(False)
        Me.spcDG.ResumeLayout(False)
        CType(Me.grdVT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdVT_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdHP, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdHP_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdNext As System.Windows.Forms.Button
    Friend WithEvents cmdBack As System.Windows.Forms.Button
    Friend WithEvents cmdXoa As System.Windows.Forms.Button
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
    Public WithEvents LblTimMa As System.Windows.Forms.Label
    Public WithEvents CbVL As System.Windows.Forms.ComboBox
    Public WithEvents LblTinh As System.Windows.Forms.Label
    Public WithEvents LblVL_8 As System.Windows.Forms.Label
    Public WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents CmdNew As System.Windows.Forms.Button
    Public WithEvents txtLocTheoCot As System.Windows.Forms.TextBox
    Friend WithEvents cmdVatLieu As System.Windows.Forms.Button
    Friend WithEvents cmdXoaHP As System.Windows.Forms.Button
    Friend WithEvents cmdChenDong As System.Windows.Forms.Button
    Friend WithEvents chkTuTrongTu As System.Windows.Forms.CheckBox
    Friend WithEvents spcDG As System.Windows.Forms.SplitContainer
    Friend WithEvents grdVT As FarPoint.Win.Spread.FpSpread
    Friend WithEvents grdVT_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents grdHP As FarPoint.Win.Spread.FpSpread
    Friend WithEvents grdHP_Sheet1 As FarPoint.Win.Spread.SheetView
End Class

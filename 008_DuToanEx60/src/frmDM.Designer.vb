<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDM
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDM))
        Me.txtTen = New System.Windows.Forms.TextBox
        Me.cmdNext = New System.Windows.Forms.Button
        Me.cmdBack = New System.Windows.Forms.Button
        Me.ChkTiep = New System.Windows.Forms.CheckBox
        Me.txtDV = New System.Windows.Forms.TextBox
        Me.txtLocTheoCot = New System.Windows.Forms.TextBox
        Me.txtMS = New System.Windows.Forms.TextBox
        Me.lblMaSo = New System.Windows.Forms.Label
        Me.lblTen = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.CbTinh = New System.Windows.Forms.ComboBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cmdSua = New System.Windows.Forms.Button
        Me.cmdXoa = New System.Windows.Forms.Button
        Me.cmdThem = New System.Windows.Forms.Button
        Me.lblDonVi = New System.Windows.Forms.Label
        Me.LblVL_8 = New System.Windows.Forms.Label
        Me.LblTimMa = New System.Windows.Forms.Label
        Me.CbVL = New System.Windows.Forms.ComboBox
        Me.LblTinh = New System.Windows.Forms.Label
        Me.cmdGopDM = New System.Windows.Forms.Button
        Me.cmdChenDong = New System.Windows.Forms.Button
        Me.cmdVatTu = New System.Windows.Forms.Button
        Me.cmdXoaHP = New System.Windows.Forms.Button
        Me.CmdDong = New System.Windows.Forms.Button
        Me.cmdChon = New System.Windows.Forms.Button
        Me.CmdShowAll = New System.Windows.Forms.Button
        Me.CmdXoaBangVL = New System.Windows.Forms.Button
        Me.CmdNew = New System.Windows.Forms.Button
        Me.chkTuTrongTu = New System.Windows.Forms.CheckBox
        Me.spcDG = New System.Windows.Forms.SplitContainer
        Me.grdVT = New FarPoint.Win.Spread.FpSpread
        Me.shCV = New FarPoint.Win.Spread.SheetView
        Me.grdHP = New FarPoint.Win.Spread.FpSpread
        Me.shHP = New FarPoint.Win.Spread.SheetView
        Me.cmsTraVT = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsTraVL = New System.Windows.Forms.ToolStripMenuItem
        Me.tsTraNC = New System.Windows.Forms.ToolStripMenuItem
        Me.tsTraMay = New System.Windows.Forms.ToolStripMenuItem
        Me.GroupBox1.SuspendLayout()
        Me.spcDG.Panel1.SuspendLayout()
        Me.spcDG.Panel2.SuspendLayout()
        Me.spcDG.SuspendLayout()
        CType(Me.grdVT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.shCV, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdHP, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.shHP, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsTraVT.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtTen
        '
        Me.txtTen.AcceptsReturn = True
        Me.txtTen.BackColor = System.Drawing.SystemColors.Window
        Me.txtTen.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTen.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTen.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTen.Location = New System.Drawing.Point(80, 40)
        Me.txtTen.MaxLength = 0
        Me.txtTen.Name = "txtTen"
        Me.txtTen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTen.Size = New System.Drawing.Size(687, 20)
        Me.txtTen.TabIndex = 5
        '
        'cmdNext
        '
        Me.cmdNext.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdNext.Location = New System.Drawing.Point(546, 67)
        Me.cmdNext.Name = "cmdNext"
        Me.cmdNext.Size = New System.Drawing.Size(64, 24)
        Me.cmdNext.TabIndex = 11
        Me.cmdNext.Text = "&Tiếp >>"
        Me.cmdNext.UseVisualStyleBackColor = True
        '
        'cmdBack
        '
        Me.cmdBack.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdBack.Location = New System.Drawing.Point(476, 67)
        Me.cmdBack.Name = "cmdBack"
        Me.cmdBack.Size = New System.Drawing.Size(64, 24)
        Me.cmdBack.TabIndex = 10
        Me.cmdBack.Text = "<< Trước"
        Me.cmdBack.UseVisualStyleBackColor = True
        '
        'ChkTiep
        '
        Me.ChkTiep.AutoSize = True
        Me.ChkTiep.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.ChkTiep.Cursor = System.Windows.Forms.Cursors.Default
        Me.ChkTiep.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkTiep.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ChkTiep.Location = New System.Drawing.Point(624, 71)
        Me.ChkTiep.Name = "ChkTiep"
        Me.ChkTiep.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ChkTiep.Size = New System.Drawing.Size(148, 17)
        Me.ChkTiep.TabIndex = 12
        Me.ChkTiep.Text = "Định mức tiếp sau khi sửa"
        Me.ChkTiep.UseVisualStyleBackColor = False
        '
        'txtDV
        '
        Me.txtDV.AcceptsReturn = True
        Me.txtDV.BackColor = System.Drawing.SystemColors.Window
        Me.txtDV.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDV.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDV.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDV.Location = New System.Drawing.Point(227, 13)
        Me.txtDV.MaxLength = 0
        Me.txtDV.Name = "txtDV"
        Me.txtDV.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDV.Size = New System.Drawing.Size(82, 20)
        Me.txtDV.TabIndex = 6
        '
        'txtLocTheoCot
        '
        Me.txtLocTheoCot.AcceptsReturn = True
        Me.txtLocTheoCot.BackColor = System.Drawing.SystemColors.Window
        Me.txtLocTheoCot.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLocTheoCot.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLocTheoCot.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLocTheoCot.Location = New System.Drawing.Point(132, 129)
        Me.txtLocTheoCot.MaxLength = 0
        Me.txtLocTheoCot.Name = "txtLocTheoCot"
        Me.txtLocTheoCot.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLocTheoCot.Size = New System.Drawing.Size(600, 20)
        Me.txtLocTheoCot.TabIndex = 13
        '
        'txtMS
        '
        Me.txtMS.AcceptsReturn = True
        Me.txtMS.BackColor = System.Drawing.SystemColors.Window
        Me.txtMS.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMS.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMS.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMS.Location = New System.Drawing.Point(80, 13)
        Me.txtMS.MaxLength = 0
        Me.txtMS.Name = "txtMS"
        Me.txtMS.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMS.Size = New System.Drawing.Size(82, 20)
        Me.txtMS.TabIndex = 4
        '
        'lblMaSo
        '
        Me.lblMaSo.AutoSize = True
        Me.lblMaSo.BackColor = System.Drawing.Color.Transparent
        Me.lblMaSo.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMaSo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMaSo.ForeColor = System.Drawing.Color.Blue
        Me.lblMaSo.Location = New System.Drawing.Point(7, 15)
        Me.lblMaSo.Name = "lblMaSo"
        Me.lblMaSo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMaSo.Size = New System.Drawing.Size(59, 13)
        Me.lblMaSo.TabIndex = 56
        Me.lblMaSo.Text = "Mã số Đ.M"
        '
        'lblTen
        '
        Me.lblTen.AutoSize = True
        Me.lblTen.BackColor = System.Drawing.Color.Transparent
        Me.lblTen.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTen.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTen.ForeColor = System.Drawing.Color.Blue
        Me.lblTen.Location = New System.Drawing.Point(7, 42)
        Me.lblTen.Name = "lblTen"
        Me.lblTen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTen.Size = New System.Drawing.Size(71, 13)
        Me.lblTen.TabIndex = 55
        Me.lblTen.Text = "Tên công tác"
        '
        'CbTinh
        '
        Me.CbTinh.BackColor = System.Drawing.SystemColors.Window
        Me.CbTinh.Cursor = System.Windows.Forms.Cursors.Default
        Me.CbTinh.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CbTinh.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CbTinh.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CbTinh.Location = New System.Drawing.Point(581, 5)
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
        Me.GroupBox1.Location = New System.Drawing.Point(12, 27)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(845, 96)
        Me.GroupBox1.TabIndex = 79
        Me.GroupBox1.TabStop = False
        '
        'cmdSua
        '
        Me.cmdSua.Image = CType(resources.GetObject("cmdSua.Image"), System.Drawing.Image)
        Me.cmdSua.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSua.Location = New System.Drawing.Point(775, 69)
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
        Me.cmdXoa.Location = New System.Drawing.Point(775, 42)
        Me.cmdXoa.Name = "cmdXoa"
        Me.cmdXoa.Size = New System.Drawing.Size(64, 24)
        Me.cmdXoa.TabIndex = 8
        Me.cmdXoa.Text = "   &Xóa"
        Me.cmdXoa.UseVisualStyleBackColor = True
        '
        'cmdThem
        '
        Me.cmdThem.Image = My.Resources.Resources.Them
        Me.cmdThem.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdThem.Location = New System.Drawing.Point(775, 15)
        Me.cmdThem.Name = "cmdThem"
        Me.cmdThem.Size = New System.Drawing.Size(64, 24)
        Me.cmdThem.TabIndex = 7
        Me.cmdThem.Text = "   Thê&m"
        Me.cmdThem.UseVisualStyleBackColor = True
        '
        'lblDonVi
        '
        Me.lblDonVi.AutoSize = True
        Me.lblDonVi.BackColor = System.Drawing.Color.Transparent
        Me.lblDonVi.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDonVi.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDonVi.ForeColor = System.Drawing.Color.Blue
        Me.lblDonVi.Location = New System.Drawing.Point(187, 15)
        Me.lblDonVi.Name = "lblDonVi"
        Me.lblDonVi.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDonVi.Size = New System.Drawing.Size(38, 13)
        Me.lblDonVi.TabIndex = 54
        Me.lblDonVi.Text = "Đơn vị"
        '
        'LblVL_8
        '
        Me.LblVL_8.AutoSize = True
        Me.LblVL_8.BackColor = System.Drawing.Color.Transparent
        Me.LblVL_8.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblVL_8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblVL_8.ForeColor = System.Drawing.Color.Blue
        Me.LblVL_8.Location = New System.Drawing.Point(700, 7)
        Me.LblVL_8.Name = "LblVL_8"
        Me.LblVL_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblVL_8.Size = New System.Drawing.Size(52, 13)
        Me.LblVL_8.TabIndex = 75
        Me.LblVL_8.Text = "Định mức"
        '
        'LblTimMa
        '
        Me.LblTimMa.AutoSize = True
        Me.LblTimMa.BackColor = System.Drawing.Color.Transparent
        Me.LblTimMa.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblTimMa.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblTimMa.ForeColor = System.Drawing.Color.Maroon
        Me.LblTimMa.Location = New System.Drawing.Point(10, 132)
        Me.LblTimMa.Name = "LblTimMa"
        Me.LblTimMa.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblTimMa.Size = New System.Drawing.Size(117, 13)
        Me.LblTimMa.TabIndex = 77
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
        Me.CbVL.Location = New System.Drawing.Point(754, 5)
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
        Me.LblTinh.Location = New System.Drawing.Point(535, 7)
        Me.LblTinh.Name = "LblTinh"
        Me.LblTinh.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblTinh.Size = New System.Drawing.Size(47, 13)
        Me.LblTinh.TabIndex = 76
        Me.LblTinh.Text = "Tỉnh/TP"
        '
        'cmdGopDM
        '
        Me.cmdGopDM.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdGopDM.Image = My.Resources.Resources.Gop
        Me.cmdGopDM.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdGopDM.Location = New System.Drawing.Point(247, 646)
        Me.cmdGopDM.Name = "cmdGopDM"
        Me.cmdGopDM.Size = New System.Drawing.Size(106, 24)
        Me.cmdGopDM.TabIndex = 21
        Me.cmdGopDM.Text = "Gộp định mức..."
        Me.cmdGopDM.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdGopDM.UseVisualStyleBackColor = True
        '
        'cmdChenDong
        '
        Me.cmdChenDong.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdChenDong.Image = My.Resources.Resources.ChenDong
        Me.cmdChenDong.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdChenDong.Location = New System.Drawing.Point(9, 646)
        Me.cmdChenDong.Name = "cmdChenDong"
        Me.cmdChenDong.Size = New System.Drawing.Size(77, 24)
        Me.cmdChenDong.TabIndex = 18
        Me.cmdChenDong.Text = "   Chèn"
        Me.cmdChenDong.UseVisualStyleBackColor = True
        '
        'cmdVatTu
        '
        Me.cmdVatTu.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdVatTu.Image = My.Resources.Resources.ChonCauKien
        Me.cmdVatTu.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdVatTu.Location = New System.Drawing.Point(167, 646)
        Me.cmdVatTu.Name = "cmdVatTu"
        Me.cmdVatTu.Size = New System.Drawing.Size(77, 24)
        Me.cmdVatTu.TabIndex = 20
        Me.cmdVatTu.Text = "Vật tư ..."
        Me.cmdVatTu.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdVatTu.UseVisualStyleBackColor = True
        '
        'cmdXoaHP
        '
        Me.cmdXoaHP.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdXoaHP.Image = My.Resources.Resources.Delete
        Me.cmdXoaHP.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdXoaHP.Location = New System.Drawing.Point(88, 646)
        Me.cmdXoaHP.Name = "cmdXoaHP"
        Me.cmdXoaHP.Size = New System.Drawing.Size(77, 24)
        Me.cmdXoaHP.TabIndex = 19
        Me.cmdXoaHP.Text = "   Xóa VT"
        Me.cmdXoaHP.UseVisualStyleBackColor = True
        '
        'CmdDong
        '
        Me.CmdDong.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CmdDong.Image = My.Resources.Resources.Thoat_Sub_Form
        Me.CmdDong.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CmdDong.Location = New System.Drawing.Point(794, 646)
        Me.CmdDong.Name = "CmdDong"
        Me.CmdDong.Size = New System.Drawing.Size(64, 24)
        Me.CmdDong.TabIndex = 23
        Me.CmdDong.Text = "   Đóng"
        Me.CmdDong.UseVisualStyleBackColor = True
        '
        'cmdChon
        '
        Me.cmdChon.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdChon.Image = My.Resources.Resources.Chon
        Me.cmdChon.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdChon.Location = New System.Drawing.Point(402, 646)
        Me.cmdChon.Name = "cmdChon"
        Me.cmdChon.Size = New System.Drawing.Size(64, 24)
        Me.cmdChon.TabIndex = 22
        Me.cmdChon.Text = "   &Chọn"
        Me.cmdChon.UseVisualStyleBackColor = True
        Me.cmdChon.Visible = False
        '
        'CmdShowAll
        '
        Me.CmdShowAll.Image = My.Resources.Resources.Refresh
        Me.CmdShowAll.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CmdShowAll.Location = New System.Drawing.Point(834, 126)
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
        Me.CmdXoaBangVL.Location = New System.Drawing.Point(139, 4)
        Me.CmdXoaBangVL.Name = "CmdXoaBangVL"
        Me.CmdXoaBangVL.Size = New System.Drawing.Size(102, 24)
        Me.CmdXoaBangVL.TabIndex = 1
        Me.CmdXoaBangVL.Text = "      Xóa định mức"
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
        Me.CmdNew.Location = New System.Drawing.Point(7, 4)
        Me.CmdNew.Name = "CmdNew"
        Me.CmdNew.Size = New System.Drawing.Size(121, 24)
        Me.CmdNew.TabIndex = 0
        Me.CmdNew.Text = "      Tạ&o bảng ĐM mới"
        Me.CmdNew.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CmdNew.UseVisualStyleBackColor = True
        '
        'chkTuTrongTu
        '
        Me.chkTuTrongTu.AutoSize = True
        Me.chkTuTrongTu.Checked = True
        Me.chkTuTrongTu.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkTuTrongTu.Location = New System.Drawing.Point(738, 130)
        Me.chkTuTrongTu.Name = "chkTuTrongTu"
        Me.chkTuTrongTu.Size = New System.Drawing.Size(94, 17)
        Me.chkTuTrongTu.TabIndex = 14
        Me.chkTuTrongTu.Text = "Tìm từ trong từ"
        Me.chkTuTrongTu.UseVisualStyleBackColor = True
        '
        'spcDG
        '
        Me.spcDG.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.spcDG.Location = New System.Drawing.Point(12, 152)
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
        Me.spcDG.Size = New System.Drawing.Size(845, 489)
        Me.spcDG.SplitterDistance = 262
        Me.spcDG.TabIndex = 80
        '
        'grdVT
        '
        Me.grdVT.AccessibleDescription = "grdVT, Sheet1"
        Me.grdVT.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.grdVT.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdVT.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdVT.Location = New System.Drawing.Point(0, 0)
        Me.grdVT.Name = "grdVT"
        Me.grdVT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.grdVT.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.shCV})
        Me.grdVT.Size = New System.Drawing.Size(845, 262)
        Me.grdVT.TabIndex = 16
        Me.grdVT.SetActiveViewport(0, 1, 0)
        '
        'shCV
        '
        Me.shCV.Reset()
        Me.shCV.SheetName = "Sheet1"
        '  Formulas and custom names must be loaded with R1C1 reference style
        Me.shCV.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.shCV.ColumnCount = 3
        Me.shCV.RowCount = 0
        Me.shCV.ColumnHeader.DefaultStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.shCV.ColumnHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.shCV.ColumnHeader.DefaultStyle.Parent = "ColumnHeaderEnhanced"
        Me.shCV.Columns.Get(1).Width = 676.0!
        Me.shCV.Columns.Get(2).Width = 53.0!
        Me.shCV.RowHeader.Columns.Default.Resizable = False
        Me.shCV.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'grdHP
        '
        Me.grdHP.AccessibleDescription = "grdHP, Máy, Row 0, Column 0, "
        Me.grdHP.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.grdHP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdHP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdHP.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.grdHP.Location = New System.Drawing.Point(0, 0)
        Me.grdHP.Name = "grdHP"
        Me.grdHP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.grdHP.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.shHP})
        Me.grdHP.Size = New System.Drawing.Size(845, 223)
        Me.grdHP.TabIndex = 17
        Me.grdHP.TabStrip.ButtonPolicy = FarPoint.Win.Spread.TabStripButtonPolicy.AsNeeded
        Me.grdHP.TabStripInsertTab = False
        Me.grdHP.TabStripPolicy = FarPoint.Win.Spread.TabStripPolicy.AsNeeded
        '
        'shHP
        '
        Me.shHP.Reset()
        Me.shHP.SheetName = "Định mức"
        '  Formulas and custom names must be loaded with R1C1 reference style
        Me.shHP.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.shHP.ColumnCount = 8
        Me.shHP.RowCount = 20
        Me.shHP.Columns.Get(1).Width = 280.0!
        Me.shHP.Columns.Get(2).Width = 53.0!
        Me.shHP.Columns.Get(4).Width = 51.0!
        Me.shHP.Columns.Get(5).Width = 98.0!
        Me.shHP.Columns.Get(6).Width = 98.0!
        Me.shHP.Columns.Get(7).Width = 196.0!
        Me.shHP.RowHeader.Columns.Default.Resizable = False
        Me.shHP.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'cmsTraVT
        '
        Me.cmsTraVT.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsTraVL, Me.tsTraNC, Me.tsTraMay})
        Me.cmsTraVT.Name = "cmsTraVT"
        Me.cmsTraVT.Size = New System.Drawing.Size(165, 70)
        '
        'tsTraVL
        '
        Me.tsTraVL.Name = "tsTraVL"
        Me.tsTraVL.Size = New System.Drawing.Size(164, 22)
        Me.tsTraVL.Text = "Tra vật liệu"
        '
        'tsTraNC
        '
        Me.tsTraNC.Name = "tsTraNC"
        Me.tsTraNC.Size = New System.Drawing.Size(164, 22)
        Me.tsTraNC.Text = "Tra nhân công"
        '
        'tsTraMay
        '
        Me.tsTraMay.Name = "tsTraMay"
        Me.tsTraMay.Size = New System.Drawing.Size(164, 22)
        Me.tsTraMay.Text = "Tra máy thi công"
        '
        'frmDM
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(869, 675)
        Me.Controls.Add(Me.spcDG)
        Me.Controls.Add(Me.chkTuTrongTu)
        Me.Controls.Add(Me.cmdGopDM)
        Me.Controls.Add(Me.cmdChenDong)
        Me.Controls.Add(Me.cmdVatTu)
        Me.Controls.Add(Me.cmdXoaHP)
        Me.Controls.Add(Me.CmdDong)
        Me.Controls.Add(Me.cmdChon)
        Me.Controls.Add(Me.CmdShowAll)
        Me.Controls.Add(Me.CmdXoaBangVL)
        Me.Controls.Add(Me.txtLocTheoCot)
        Me.Controls.Add(Me.CbTinh)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.LblVL_8)
        Me.Controls.Add(Me.LblTimMa)
        Me.Controls.Add(Me.CbVL)
        Me.Controls.Add(Me.LblTinh)
        Me.Controls.Add(Me.CmdNew)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.Name = "frmDM"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Nhập sửa Định mức"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.spcDG.Panel1.ResumeLayout(False)
        Me.spcDG.Panel2.ResumeLayout(False)
        Me.spcDG.ResumeLayout(False)
        CType(Me.grdVT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.shCV, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdHP, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.shHP, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsTraVT.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdChenDong As System.Windows.Forms.Button
    Friend WithEvents cmdVatTu As System.Windows.Forms.Button
    Friend WithEvents cmdSua As System.Windows.Forms.Button
    Public WithEvents txtTen As System.Windows.Forms.TextBox
    Friend WithEvents cmdNext As System.Windows.Forms.Button
    Friend WithEvents cmdBack As System.Windows.Forms.Button
    Friend WithEvents cmdXoaHP As System.Windows.Forms.Button
    Public WithEvents ChkTiep As System.Windows.Forms.CheckBox
    Friend WithEvents CmdDong As System.Windows.Forms.Button
    Friend WithEvents cmdChon As System.Windows.Forms.Button
    Friend WithEvents CmdShowAll As System.Windows.Forms.Button
    Friend WithEvents cmdXoa As System.Windows.Forms.Button
    Friend WithEvents CmdXoaBangVL As System.Windows.Forms.Button
    Public WithEvents txtDV As System.Windows.Forms.TextBox
    Public WithEvents txtLocTheoCot As System.Windows.Forms.TextBox
    Public WithEvents txtMS As System.Windows.Forms.TextBox
    Friend WithEvents cmdThem As System.Windows.Forms.Button
    Public WithEvents lblMaSo As System.Windows.Forms.Label
    Public WithEvents lblTen As System.Windows.Forms.Label
    Public WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents CbTinh As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Public WithEvents lblDonVi As System.Windows.Forms.Label
    Public WithEvents LblVL_8 As System.Windows.Forms.Label
    Public WithEvents LblTimMa As System.Windows.Forms.Label
    Public WithEvents CbVL As System.Windows.Forms.ComboBox
    Public WithEvents LblTinh As System.Windows.Forms.Label
    Friend WithEvents CmdNew As System.Windows.Forms.Button
    Friend WithEvents cmdGopDM As System.Windows.Forms.Button
    Friend WithEvents chkTuTrongTu As System.Windows.Forms.CheckBox
    Friend WithEvents spcDG As System.Windows.Forms.SplitContainer
    Friend WithEvents grdVT As FarPoint.Win.Spread.FpSpread
    Friend WithEvents shCV As FarPoint.Win.Spread.SheetView
    Friend WithEvents grdHP As FarPoint.Win.Spread.FpSpread
    Friend WithEvents shHP As FarPoint.Win.Spread.SheetView
    Friend WithEvents cmsTraVT As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsTraVL As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsTraNC As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsTraMay As System.Windows.Forms.ToolStripMenuItem
End Class

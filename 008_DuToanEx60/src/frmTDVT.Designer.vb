<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTDVT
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTDVT))
        Me.CmdDong = New System.Windows.Forms.Button
        Me.txtTyTrong = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.cmdChon = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtDG = New System.Windows.Forms.TextBox
        Me.CmdShowAll = New System.Windows.Forms.Button
        Me.txtBacHang = New System.Windows.Forms.TextBox
        Me.CmdXoaBangVL = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txtNhom = New System.Windows.Forms.TextBox
        Me.cmdNext = New System.Windows.Forms.Button
        Me.cmdBack = New System.Windows.Forms.Button
        Me.cmdSua = New System.Windows.Forms.Button
        Me.ChkTiep = New System.Windows.Forms.CheckBox
        Me.txtTen = New System.Windows.Forms.TextBox
        Me.cmdXoa = New System.Windows.Forms.Button
        Me.txtDV = New System.Windows.Forms.TextBox
        Me.txtMS = New System.Windows.Forms.TextBox
        Me.cmdThem = New System.Windows.Forms.Button
        Me.lblMaSo = New System.Windows.Forms.Label
        Me.lblTen = New System.Windows.Forms.Label
        Me.lblDonVi = New System.Windows.Forms.Label
        Me.lblDonGia = New System.Windows.Forms.Label
        Me.CbTinh = New System.Windows.Forms.ComboBox
        Me.LblTimMa = New System.Windows.Forms.Label
        Me.CbVL = New System.Windows.Forms.ComboBox
        Me.LblTinh = New System.Windows.Forms.Label
        Me.LblVL_8 = New System.Windows.Forms.Label
        Me.CmdNew = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtLocTheoCot = New System.Windows.Forms.TextBox
        Me.grdVT = New FarPoint.Win.Spread.FpSpread
        Me.shVT = New FarPoint.Win.Spread.SheetView
        Me.chkTuTrongTu = New System.Windows.Forms.CheckBox
        Me.GroupBox1.SuspendLayout()
        CType(Me.grdVT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.shVT, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CmdDong
        '
        Me.CmdDong.Image = Global.DuToanEx60.My.Resources.Resources.Thoat_Sub_Form
        Me.CmdDong.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CmdDong.Location = New System.Drawing.Point(502, 478)
        Me.CmdDong.Name = "CmdDong"
        Me.CmdDong.Size = New System.Drawing.Size(64, 24)
        Me.CmdDong.TabIndex = 22
        Me.CmdDong.Text = "   Đóng"
        Me.CmdDong.UseVisualStyleBackColor = True
        '
        'txtTyTrong
        '
        Me.txtTyTrong.AcceptsReturn = True
        Me.txtTyTrong.BackColor = System.Drawing.SystemColors.Window
        Me.txtTyTrong.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTyTrong.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTyTrong.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTyTrong.Location = New System.Drawing.Point(80, 67)
        Me.txtTyTrong.MaxLength = 0
        Me.txtTyTrong.Name = "txtTyTrong"
        Me.txtTyTrong.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTyTrong.Size = New System.Drawing.Size(82, 20)
        Me.txtTyTrong.TabIndex = 8
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Blue
        Me.Label1.Location = New System.Drawing.Point(8, 70)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(46, 13)
        Me.Label1.TabIndex = 62
        Me.Label1.Text = "Tỷ trọng"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Blue
        Me.Label2.Location = New System.Drawing.Point(171, 70)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(53, 13)
        Me.Label2.TabIndex = 61
        Me.Label2.Text = "Bậc hàng"
        '
        'cmdChon
        '
        Me.cmdChon.Image = Global.DuToanEx60.My.Resources.Resources.Chon
        Me.cmdChon.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdChon.Location = New System.Drawing.Point(252, 478)
        Me.cmdChon.Name = "cmdChon"
        Me.cmdChon.Size = New System.Drawing.Size(64, 24)
        Me.cmdChon.TabIndex = 21
        Me.cmdChon.Text = "   &Chọn"
        Me.cmdChon.UseVisualStyleBackColor = True
        Me.cmdChon.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Blue
        Me.Label3.Location = New System.Drawing.Point(343, 70)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(35, 13)
        Me.Label3.TabIndex = 60
        Me.Label3.Text = "Nhóm"
        '
        'txtDG
        '
        Me.txtDG.AcceptsReturn = True
        Me.txtDG.BackColor = System.Drawing.SystemColors.Window
        Me.txtDG.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDG.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDG.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDG.Location = New System.Drawing.Point(382, 12)
        Me.txtDG.MaxLength = 0
        Me.txtDG.Name = "txtDG"
        Me.txtDG.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDG.Size = New System.Drawing.Size(82, 20)
        Me.txtDG.TabIndex = 7
        '
        'CmdShowAll
        '
        Me.CmdShowAll.Image = Global.DuToanEx60.My.Resources.Resources.Refresh
        Me.CmdShowAll.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CmdShowAll.Location = New System.Drawing.Point(543, 160)
        Me.CmdShowAll.Name = "CmdShowAll"
        Me.CmdShowAll.Size = New System.Drawing.Size(24, 26)
        Me.CmdShowAll.TabIndex = 19
        Me.CmdShowAll.UseVisualStyleBackColor = True
        '
        'txtBacHang
        '
        Me.txtBacHang.AcceptsReturn = True
        Me.txtBacHang.BackColor = System.Drawing.SystemColors.Window
        Me.txtBacHang.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBacHang.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBacHang.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBacHang.Location = New System.Drawing.Point(227, 67)
        Me.txtBacHang.MaxLength = 0
        Me.txtBacHang.Name = "txtBacHang"
        Me.txtBacHang.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBacHang.Size = New System.Drawing.Size(82, 20)
        Me.txtBacHang.TabIndex = 9
        '
        'CmdXoaBangVL
        '
        Me.CmdXoaBangVL.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.CmdXoaBangVL.FlatAppearance.BorderSize = 0
        Me.CmdXoaBangVL.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmdXoaBangVL.Image = Global.DuToanEx60.My.Resources.Resources.Delete
        Me.CmdXoaBangVL.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CmdXoaBangVL.Location = New System.Drawing.Point(138, 3)
        Me.CmdXoaBangVL.Name = "CmdXoaBangVL"
        Me.CmdXoaBangVL.Size = New System.Drawing.Size(87, 24)
        Me.CmdXoaBangVL.TabIndex = 1
        Me.CmdXoaBangVL.Text = "      Xóa TĐVT"
        Me.CmdXoaBangVL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CmdXoaBangVL.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtNhom)
        Me.GroupBox1.Controls.Add(Me.txtBacHang)
        Me.GroupBox1.Controls.Add(Me.txtTyTrong)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label3)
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
        Me.GroupBox1.Location = New System.Drawing.Point(7, 25)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(559, 129)
        Me.GroupBox1.TabIndex = 75
        Me.GroupBox1.TabStop = False
        '
        'txtNhom
        '
        Me.txtNhom.AcceptsReturn = True
        Me.txtNhom.BackColor = System.Drawing.SystemColors.Window
        Me.txtNhom.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNhom.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNhom.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNhom.Location = New System.Drawing.Point(382, 67)
        Me.txtNhom.MaxLength = 0
        Me.txtNhom.Name = "txtNhom"
        Me.txtNhom.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNhom.Size = New System.Drawing.Size(82, 20)
        Me.txtNhom.TabIndex = 10
        '
        'cmdNext
        '
        Me.cmdNext.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdNext.Location = New System.Drawing.Point(245, 96)
        Me.cmdNext.Name = "cmdNext"
        Me.cmdNext.Size = New System.Drawing.Size(64, 24)
        Me.cmdNext.TabIndex = 15
        Me.cmdNext.Text = "&Tiếp >>"
        Me.cmdNext.UseVisualStyleBackColor = True
        '
        'cmdBack
        '
        Me.cmdBack.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdBack.Location = New System.Drawing.Point(174, 96)
        Me.cmdBack.Name = "cmdBack"
        Me.cmdBack.Size = New System.Drawing.Size(64, 24)
        Me.cmdBack.TabIndex = 14
        Me.cmdBack.Text = "<< Trước"
        Me.cmdBack.UseVisualStyleBackColor = True
        '
        'cmdSua
        '
        Me.cmdSua.Image = CType(resources.GetObject("cmdSua.Image"), System.Drawing.Image)
        Me.cmdSua.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSua.Location = New System.Drawing.Point(484, 68)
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
        Me.ChkTiep.Location = New System.Drawing.Point(339, 98)
        Me.ChkTiep.Name = "ChkTiep"
        Me.ChkTiep.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ChkTiep.Size = New System.Drawing.Size(134, 22)
        Me.ChkTiep.TabIndex = 16
        Me.ChkTiep.Text = "Vật tư tiếp sau khi sửa"
        Me.ChkTiep.UseVisualStyleBackColor = False
        '
        'txtTen
        '
        Me.txtTen.AcceptsReturn = True
        Me.txtTen.BackColor = System.Drawing.SystemColors.Window
        Me.txtTen.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTen.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTen.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTen.Location = New System.Drawing.Point(80, 39)
        Me.txtTen.MaxLength = 0
        Me.txtTen.Name = "txtTen"
        Me.txtTen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTen.Size = New System.Drawing.Size(384, 20)
        Me.txtTen.TabIndex = 5
        '
        'cmdXoa
        '
        Me.cmdXoa.Image = Global.DuToanEx60.My.Resources.Resources.Xoa
        Me.cmdXoa.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdXoa.Location = New System.Drawing.Point(484, 41)
        Me.cmdXoa.Name = "cmdXoa"
        Me.cmdXoa.Size = New System.Drawing.Size(64, 24)
        Me.cmdXoa.TabIndex = 12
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
        Me.txtDV.Location = New System.Drawing.Point(227, 12)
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
        Me.txtMS.Location = New System.Drawing.Point(80, 12)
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
        Me.cmdThem.Location = New System.Drawing.Point(484, 14)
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
        Me.lblMaSo.Location = New System.Drawing.Point(8, 14)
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
        Me.lblTen.Location = New System.Drawing.Point(8, 41)
        Me.lblTen.Name = "lblTen"
        Me.lblTen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTen.Size = New System.Drawing.Size(56, 13)
        Me.lblTen.TabIndex = 55
        Me.lblTen.Text = "Tên vật tư"
        '
        'lblDonVi
        '
        Me.lblDonVi.AutoSize = True
        Me.lblDonVi.BackColor = System.Drawing.Color.Transparent
        Me.lblDonVi.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDonVi.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDonVi.ForeColor = System.Drawing.Color.Blue
        Me.lblDonVi.Location = New System.Drawing.Point(187, 14)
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
        Me.lblDonGia.Location = New System.Drawing.Point(334, 14)
        Me.lblDonGia.Name = "lblDonGia"
        Me.lblDonGia.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDonGia.Size = New System.Drawing.Size(44, 13)
        Me.lblDonGia.TabIndex = 53
        Me.lblDonGia.Text = "Đơn giá"
        '
        'CbTinh
        '
        Me.CbTinh.BackColor = System.Drawing.SystemColors.Window
        Me.CbTinh.Cursor = System.Windows.Forms.Cursors.Default
        Me.CbTinh.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CbTinh.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CbTinh.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CbTinh.Location = New System.Drawing.Point(276, 3)
        Me.CbTinh.Name = "CbTinh"
        Me.CbTinh.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CbTinh.Size = New System.Drawing.Size(99, 21)
        Me.CbTinh.TabIndex = 2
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
        Me.LblTimMa.TabIndex = 73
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
        Me.LblTinh.Location = New System.Drawing.Point(230, 5)
        Me.LblTinh.Name = "LblTinh"
        Me.LblTinh.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblTinh.Size = New System.Drawing.Size(47, 13)
        Me.LblTinh.TabIndex = 72
        Me.LblTinh.Text = "Tỉnh/TP"
        '
        'LblVL_8
        '
        Me.LblVL_8.AutoSize = True
        Me.LblVL_8.BackColor = System.Drawing.Color.Transparent
        Me.LblVL_8.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblVL_8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblVL_8.ForeColor = System.Drawing.Color.Blue
        Me.LblVL_8.Location = New System.Drawing.Point(379, 5)
        Me.LblVL_8.Name = "LblVL_8"
        Me.LblVL_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblVL_8.Size = New System.Drawing.Size(81, 13)
        Me.LblVL_8.TabIndex = 71
        Me.LblVL_8.Text = "Bảng giá TĐVT"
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
        Me.CmdNew.Size = New System.Drawing.Size(133, 24)
        Me.CmdNew.TabIndex = 0
        Me.CmdNew.Text = "      Tạ&o bảng TĐVT mới"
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
        Me.txtLocTheoCot.Size = New System.Drawing.Size(316, 20)
        Me.txtLocTheoCot.TabIndex = 17
        '
        'grdVT
        '
        Me.grdVT.AccessibleDescription = "grdVT, Sheet1, Row 0, Column 0, "
        Me.grdVT.BackColor = System.Drawing.SystemColors.Control
        Me.grdVT.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdVT.Location = New System.Drawing.Point(5, 189)
        Me.grdVT.Name = "grdVT"
        Me.grdVT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.grdVT.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.shVT})
        Me.grdVT.Size = New System.Drawing.Size(561, 283)
        Me.grdVT.TabIndex = 20
        Me.grdVT.SetActiveViewport(0, 1, 0)
        '
        'shVT
        '
        Me.shVT.Reset()
        Me.shVT.SheetName = "Sheet1"
        '  Formulas and custom names must be loaded with R1C1 reference style
        Me.shVT.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.shVT.ColumnCount = 6
        Me.shVT.RowCount = 0
        Me.shVT.ColumnHeader.DefaultStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.shVT.ColumnHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.shVT.ColumnHeader.DefaultStyle.Parent = "ColumnHeaderEnhanced"
        Me.shVT.Columns.Get(1).Width = 232.0!
        Me.shVT.Columns.Get(2).Width = 53.0!
        Me.shVT.Columns.Get(3).Width = 50.0!
        Me.shVT.Columns.Get(5).Width = 50.0!
        CType(Me.shVT.RowHeader.Columns.Default, FarPoint.Win.Spread.Column).Resizable = False
        Me.shVT.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'chkTuTrongTu
        '
        Me.chkTuTrongTu.AutoSize = True
        Me.chkTuTrongTu.Checked = True
        Me.chkTuTrongTu.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkTuTrongTu.Location = New System.Drawing.Point(447, 165)
        Me.chkTuTrongTu.Name = "chkTuTrongTu"
        Me.chkTuTrongTu.Size = New System.Drawing.Size(94, 17)
        Me.chkTuTrongTu.TabIndex = 18
        Me.chkTuTrongTu.Text = "Tìm từ trong từ"
        Me.chkTuTrongTu.UseVisualStyleBackColor = True
        '
        'frmTDVT
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(572, 507)
        Me.Controls.Add(Me.chkTuTrongTu)
        Me.Controls.Add(Me.grdVT)
        Me.Controls.Add(Me.CmdDong)
        Me.Controls.Add(Me.cmdChon)
        Me.Controls.Add(Me.CmdShowAll)
        Me.Controls.Add(Me.CmdXoaBangVL)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.CbTinh)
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
        Me.Name = "frmTDVT"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Nhập sửa Từ điển vật tư"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.grdVT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.shVT, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CmdDong As System.Windows.Forms.Button
    Public WithEvents txtTyTrong As System.Windows.Forms.TextBox
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmdChon As System.Windows.Forms.Button
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents txtDG As System.Windows.Forms.TextBox
    Friend WithEvents CmdShowAll As System.Windows.Forms.Button
    Public WithEvents txtBacHang As System.Windows.Forms.TextBox
    Friend WithEvents CmdXoaBangVL As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Public WithEvents txtNhom As System.Windows.Forms.TextBox
    Friend WithEvents cmdNext As System.Windows.Forms.Button
    Friend WithEvents cmdBack As System.Windows.Forms.Button
    Friend WithEvents cmdSua As System.Windows.Forms.Button
    Public WithEvents ChkTiep As System.Windows.Forms.CheckBox
    Public WithEvents txtTen As System.Windows.Forms.TextBox
    Friend WithEvents cmdXoa As System.Windows.Forms.Button
    Public WithEvents txtDV As System.Windows.Forms.TextBox
    Public WithEvents txtMS As System.Windows.Forms.TextBox
    Friend WithEvents cmdThem As System.Windows.Forms.Button
    Public WithEvents lblMaSo As System.Windows.Forms.Label
    Public WithEvents lblTen As System.Windows.Forms.Label
    Public WithEvents lblDonVi As System.Windows.Forms.Label
    Public WithEvents lblDonGia As System.Windows.Forms.Label
    Public WithEvents CbTinh As System.Windows.Forms.ComboBox
    Public WithEvents LblTimMa As System.Windows.Forms.Label
    Public WithEvents CbVL As System.Windows.Forms.ComboBox
    Public WithEvents LblTinh As System.Windows.Forms.Label
    Public WithEvents LblVL_8 As System.Windows.Forms.Label
    Friend WithEvents CmdNew As System.Windows.Forms.Button
    Public WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents txtLocTheoCot As System.Windows.Forms.TextBox
    Friend WithEvents grdVT As FarPoint.Win.Spread.FpSpread
    Friend WithEvents shVT As FarPoint.Win.Spread.SheetView
    Friend WithEvents chkTuTrongTu As System.Windows.Forms.CheckBox
End Class

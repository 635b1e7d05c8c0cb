<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTinh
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTinh))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txtDotBanHanh = New System.Windows.Forms.TextBox
        Me.lblDotBanHanh = New System.Windows.Forms.Label
        Me.txtLoaiDM = New System.Windows.Forms.TextBox
        Me.cbLoaiDM = New System.Windows.Forms.ComboBox
        Me.lblLoaiDM = New System.Windows.Forms.Label
        Me.cbTenNhomNC = New System.Windows.Forms.ComboBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.cmdBangLuongGoc = New System.Windows.Forms.Button
        Me.txtTenNhomNC = New System.Windows.Forms.TextBox
        Me.txtBangLuongGoc = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.txtLuongChung = New System.Windows.Forms.TextBox
        Me.txtLinkDG = New System.Windows.Forms.TextBox
        Me.txtLanPhuCap = New System.Windows.Forms.TextBox
        Me.txtLuongVung = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.txtThuMuc = New System.Windows.Forms.TextBox
        Me.txtStatus = New System.Windows.Forms.TextBox
        Me.txtChon = New System.Windows.Forms.TextBox
        Me.txtsPath = New System.Windows.Forms.TextBox
        Me.txtTenTinh = New System.Windows.Forms.TextBox
        Me.txtSTT = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.txtLoai = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.chkMay = New System.Windows.Forms.CheckBox
        Me.LblTinh = New System.Windows.Forms.Label
        Me.cmdThemTinh = New System.Windows.Forms.Button
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtMay = New System.Windows.Forms.TextBox
        Me.cmdDM = New System.Windows.Forms.Button
        Me.cmdVL = New System.Windows.Forms.Button
        Me.cmdPLV = New System.Windows.Forms.Button
        Me.cmdTDVT = New System.Windows.Forms.Button
        Me.cmdTdNhom = New System.Windows.Forms.Button
        Me.cmdMay = New System.Windows.Forms.Button
        Me.cmdNC = New System.Windows.Forms.Button
        Me.cmdDG = New System.Windows.Forms.Button
        Me.CbTinh = New System.Windows.Forms.ComboBox
        Me.txtDM = New System.Windows.Forms.TextBox
        Me.TxtTdNhom = New System.Windows.Forms.TextBox
        Me.txtTDVT = New System.Windows.Forms.TextBox
        Me.txtPLV = New System.Windows.Forms.TextBox
        Me.TxtSBH = New System.Windows.Forms.TextBox
        Me.txtNC = New System.Windows.Forms.TextBox
        Me.txtVL = New System.Windows.Forms.TextBox
        Me.txtDG = New System.Windows.Forms.TextBox
        Me.chkDM = New System.Windows.Forms.CheckBox
        Me.ChkDungPLV = New System.Windows.Forms.CheckBox
        Me.chkTDNhom = New System.Windows.Forms.CheckBox
        Me.chkTDVT = New System.Windows.Forms.CheckBox
        Me.chkPLV = New System.Windows.Forms.CheckBox
        Me.chkNC = New System.Windows.Forms.CheckBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.txtRed = New System.Windows.Forms.TextBox
        Me.ChkRieng = New System.Windows.Forms.CheckBox
        Me.ChkChung = New System.Windows.Forms.CheckBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.LblForm = New System.Windows.Forms.Label
        Me.grdVT = New FarPoint.Win.Spread.FpSpread
        Me.grdVT_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.CdTep = New System.Windows.Forms.OpenFileDialog
        Me.CmdDong = New System.Windows.Forms.Button
        Me.cmdSua = New System.Windows.Forms.Button
        Me.cmdXoa = New System.Windows.Forms.Button
        Me.cmdThem = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.grdVT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdVT_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.txtDotBanHanh)
        Me.GroupBox1.Controls.Add(Me.lblDotBanHanh)
        Me.GroupBox1.Controls.Add(Me.txtLoaiDM)
        Me.GroupBox1.Controls.Add(Me.cbLoaiDM)
        Me.GroupBox1.Controls.Add(Me.lblLoaiDM)
        Me.GroupBox1.Controls.Add(Me.cbTenNhomNC)
        Me.GroupBox1.Controls.Add(Me.Label18)
        Me.GroupBox1.Controls.Add(Me.cmdBangLuongGoc)
        Me.GroupBox1.Controls.Add(Me.txtTenNhomNC)
        Me.GroupBox1.Controls.Add(Me.txtBangLuongGoc)
        Me.GroupBox1.Controls.Add(Me.Label17)
        Me.GroupBox1.Controls.Add(Me.txtLuongChung)
        Me.GroupBox1.Controls.Add(Me.txtLinkDG)
        Me.GroupBox1.Controls.Add(Me.txtLanPhuCap)
        Me.GroupBox1.Controls.Add(Me.txtLuongVung)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.Label16)
        Me.GroupBox1.Controls.Add(Me.txtThuMuc)
        Me.GroupBox1.Controls.Add(Me.txtStatus)
        Me.GroupBox1.Controls.Add(Me.txtChon)
        Me.GroupBox1.Controls.Add(Me.txtsPath)
        Me.GroupBox1.Controls.Add(Me.txtTenTinh)
        Me.GroupBox1.Controls.Add(Me.txtSTT)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.txtLoai)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.chkMay)
        Me.GroupBox1.Controls.Add(Me.LblTinh)
        Me.GroupBox1.Controls.Add(Me.cmdThemTinh)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.txtMay)
        Me.GroupBox1.Controls.Add(Me.cmdDM)
        Me.GroupBox1.Controls.Add(Me.cmdVL)
        Me.GroupBox1.Controls.Add(Me.cmdPLV)
        Me.GroupBox1.Controls.Add(Me.cmdTDVT)
        Me.GroupBox1.Controls.Add(Me.cmdTdNhom)
        Me.GroupBox1.Controls.Add(Me.cmdMay)
        Me.GroupBox1.Controls.Add(Me.cmdNC)
        Me.GroupBox1.Controls.Add(Me.cmdDG)
        Me.GroupBox1.Controls.Add(Me.CbTinh)
        Me.GroupBox1.Controls.Add(Me.txtDM)
        Me.GroupBox1.Controls.Add(Me.TxtTdNhom)
        Me.GroupBox1.Controls.Add(Me.txtTDVT)
        Me.GroupBox1.Controls.Add(Me.txtPLV)
        Me.GroupBox1.Controls.Add(Me.TxtSBH)
        Me.GroupBox1.Controls.Add(Me.txtNC)
        Me.GroupBox1.Controls.Add(Me.txtVL)
        Me.GroupBox1.Controls.Add(Me.txtDG)
        Me.GroupBox1.Controls.Add(Me.chkDM)
        Me.GroupBox1.Controls.Add(Me.ChkDungPLV)
        Me.GroupBox1.Controls.Add(Me.chkTDNhom)
        Me.GroupBox1.Controls.Add(Me.chkTDVT)
        Me.GroupBox1.Controls.Add(Me.chkPLV)
        Me.GroupBox1.Controls.Add(Me.chkNC)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 20)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(590, 230)
        Me.GroupBox1.TabIndex = 72
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Thông tin về đơn giá"
        '
        'txtDotBanHanh
        '
        Me.txtDotBanHanh.AcceptsReturn = True
        Me.txtDotBanHanh.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDotBanHanh.BackColor = System.Drawing.SystemColors.Window
        Me.txtDotBanHanh.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDotBanHanh.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDotBanHanh.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDotBanHanh.Location = New System.Drawing.Point(529, 204)
        Me.txtDotBanHanh.MaxLength = 0
        Me.txtDotBanHanh.Name = "txtDotBanHanh"
        Me.txtDotBanHanh.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDotBanHanh.Size = New System.Drawing.Size(50, 20)
        Me.txtDotBanHanh.TabIndex = 36
        Me.txtDotBanHanh.Tag = ""
        '
        'lblDotBanHanh
        '
        Me.lblDotBanHanh.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDotBanHanh.AutoSize = True
        Me.lblDotBanHanh.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.lblDotBanHanh.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDotBanHanh.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDotBanHanh.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDotBanHanh.Location = New System.Drawing.Point(457, 207)
        Me.lblDotBanHanh.Name = "lblDotBanHanh"
        Me.lblDotBanHanh.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDotBanHanh.Size = New System.Drawing.Size(72, 13)
        Me.lblDotBanHanh.TabIndex = 138
        Me.lblDotBanHanh.Text = "Đợt ban hành"
        '
        'txtLoaiDM
        '
        Me.txtLoaiDM.AcceptsReturn = True
        Me.txtLoaiDM.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtLoaiDM.BackColor = System.Drawing.SystemColors.Window
        Me.txtLoaiDM.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLoaiDM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLoaiDM.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLoaiDM.Location = New System.Drawing.Point(547, 158)
        Me.txtLoaiDM.MaxLength = 0
        Me.txtLoaiDM.Name = "txtLoaiDM"
        Me.txtLoaiDM.ReadOnly = True
        Me.txtLoaiDM.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLoaiDM.Size = New System.Drawing.Size(36, 20)
        Me.txtLoaiDM.TabIndex = 136
        Me.txtLoaiDM.Tag = ""
        Me.txtLoaiDM.Visible = False
        '
        'cbLoaiDM
        '
        Me.cbLoaiDM.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbLoaiDM.BackColor = System.Drawing.SystemColors.Window
        Me.cbLoaiDM.Cursor = System.Windows.Forms.Cursors.Default
        Me.cbLoaiDM.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbLoaiDM.DropDownWidth = 150
        Me.cbLoaiDM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbLoaiDM.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cbLoaiDM.Items.AddRange(New Object() {"1.) Loại ĐM 24/2005", "2.) Loại ĐM 10/2019"})
        Me.cbLoaiDM.Location = New System.Drawing.Point(418, 155)
        Me.cbLoaiDM.Name = "cbLoaiDM"
        Me.cbLoaiDM.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cbLoaiDM.Size = New System.Drawing.Size(123, 21)
        Me.cbLoaiDM.TabIndex = 29
        '
        'lblLoaiDM
        '
        Me.lblLoaiDM.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblLoaiDM.AutoSize = True
        Me.lblLoaiDM.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.lblLoaiDM.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblLoaiDM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLoaiDM.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblLoaiDM.Location = New System.Drawing.Point(330, 157)
        Me.lblLoaiDM.Name = "lblLoaiDM"
        Me.lblLoaiDM.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLoaiDM.Size = New System.Drawing.Size(74, 13)
        Me.lblLoaiDM.TabIndex = 135
        Me.lblLoaiDM.Text = "Loại định mức"
        '
        'cbTenNhomNC
        '
        Me.cbTenNhomNC.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbTenNhomNC.BackColor = System.Drawing.SystemColors.Window
        Me.cbTenNhomNC.Cursor = System.Windows.Forms.Cursors.Default
        Me.cbTenNhomNC.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbTenNhomNC.DropDownWidth = 150
        Me.cbTenNhomNC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbTenNhomNC.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cbTenNhomNC.Location = New System.Drawing.Point(418, 41)
        Me.cbTenNhomNC.Name = "cbTenNhomNC"
        Me.cbTenNhomNC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cbTenNhomNC.Size = New System.Drawing.Size(123, 21)
        Me.cbTenNhomNC.TabIndex = 16
        '
        'Label18
        '
        Me.Label18.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label18.AutoSize = True
        Me.Label18.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.Label18.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label18.Location = New System.Drawing.Point(330, 45)
        Me.Label18.Name = "Label18"
        Me.Label18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label18.Size = New System.Drawing.Size(79, 13)
        Me.Label18.TabIndex = 133
        Me.Label18.Text = "Bảng nhóm NC"
        '
        'cmdBangLuongGoc
        '
        Me.cmdBangLuongGoc.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdBangLuongGoc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBangLuongGoc.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdBangLuongGoc.Location = New System.Drawing.Point(561, 17)
        Me.cmdBangLuongGoc.Name = "cmdBangLuongGoc"
        Me.cmdBangLuongGoc.Size = New System.Drawing.Size(24, 23)
        Me.cmdBangLuongGoc.TabIndex = 15
        Me.cmdBangLuongGoc.Text = "...."
        Me.cmdBangLuongGoc.UseVisualStyleBackColor = True
        '
        'txtTenNhomNC
        '
        Me.txtTenNhomNC.AcceptsReturn = True
        Me.txtTenNhomNC.BackColor = System.Drawing.SystemColors.Window
        Me.txtTenNhomNC.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTenNhomNC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTenNhomNC.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTenNhomNC.Location = New System.Drawing.Point(45, 43)
        Me.txtTenNhomNC.MaxLength = 0
        Me.txtTenNhomNC.Name = "txtTenNhomNC"
        Me.txtTenNhomNC.ReadOnly = True
        Me.txtTenNhomNC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTenNhomNC.Size = New System.Drawing.Size(45, 20)
        Me.txtTenNhomNC.TabIndex = 16
        Me.txtTenNhomNC.Tag = ""
        Me.txtTenNhomNC.Visible = False
        '
        'txtBangLuongGoc
        '
        Me.txtBangLuongGoc.AcceptsReturn = True
        Me.txtBangLuongGoc.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtBangLuongGoc.BackColor = System.Drawing.SystemColors.Window
        Me.txtBangLuongGoc.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtBangLuongGoc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBangLuongGoc.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBangLuongGoc.Location = New System.Drawing.Point(418, 18)
        Me.txtBangLuongGoc.MaxLength = 0
        Me.txtBangLuongGoc.Name = "txtBangLuongGoc"
        Me.txtBangLuongGoc.ReadOnly = True
        Me.txtBangLuongGoc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBangLuongGoc.Size = New System.Drawing.Size(123, 20)
        Me.txtBangLuongGoc.TabIndex = 14
        Me.txtBangLuongGoc.Tag = "LUONGCB.MDB"
        '
        'Label17
        '
        Me.Label17.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label17.AutoSize = True
        Me.Label17.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.Label17.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label17.Location = New System.Drawing.Point(330, 22)
        Me.Label17.Name = "Label17"
        Me.Label17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label17.Size = New System.Drawing.Size(82, 13)
        Me.Label17.TabIndex = 131
        Me.Label17.Text = "Bảng lương gốc"
        '
        'txtLuongChung
        '
        Me.txtLuongChung.AcceptsReturn = True
        Me.txtLuongChung.BackColor = System.Drawing.SystemColors.Window
        Me.txtLuongChung.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLuongChung.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLuongChung.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLuongChung.Location = New System.Drawing.Point(96, 181)
        Me.txtLuongChung.MaxLength = 0
        Me.txtLuongChung.Name = "txtLuongChung"
        Me.txtLuongChung.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLuongChung.Size = New System.Drawing.Size(60, 20)
        Me.txtLuongChung.TabIndex = 31
        Me.txtLuongChung.Tag = ""
        '
        'txtLinkDG
        '
        Me.txtLinkDG.AcceptsReturn = True
        Me.txtLinkDG.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtLinkDG.BackColor = System.Drawing.SystemColors.Window
        Me.txtLinkDG.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLinkDG.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLinkDG.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLinkDG.Location = New System.Drawing.Point(96, 204)
        Me.txtLinkDG.MaxLength = 0
        Me.txtLinkDG.Name = "txtLinkDG"
        Me.txtLinkDG.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLinkDG.Size = New System.Drawing.Size(330, 20)
        Me.txtLinkDG.TabIndex = 35
        '
        'txtLanPhuCap
        '
        Me.txtLanPhuCap.AcceptsReturn = True
        Me.txtLanPhuCap.BackColor = System.Drawing.SystemColors.Window
        Me.txtLanPhuCap.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLanPhuCap.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLanPhuCap.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLanPhuCap.Location = New System.Drawing.Point(366, 181)
        Me.txtLanPhuCap.MaxLength = 0
        Me.txtLanPhuCap.Name = "txtLanPhuCap"
        Me.txtLanPhuCap.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLanPhuCap.Size = New System.Drawing.Size(60, 20)
        Me.txtLanPhuCap.TabIndex = 33
        Me.txtLanPhuCap.Tag = ""
        '
        'txtLuongVung
        '
        Me.txtLuongVung.AcceptsReturn = True
        Me.txtLuongVung.BackColor = System.Drawing.SystemColors.Window
        Me.txtLuongVung.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLuongVung.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLuongVung.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLuongVung.Location = New System.Drawing.Point(229, 181)
        Me.txtLuongVung.MaxLength = 0
        Me.txtLuongVung.Name = "txtLuongVung"
        Me.txtLuongVung.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLuongVung.Size = New System.Drawing.Size(60, 20)
        Me.txtLuongVung.TabIndex = 32
        Me.txtLuongVung.Tag = ""
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.Location = New System.Drawing.Point(10, 183)
        Me.Label13.Name = "Label13"
        Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label13.Size = New System.Drawing.Size(70, 13)
        Me.Label13.TabIndex = 129
        Me.Label13.Text = "Lương chung"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.Label14.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label14.Location = New System.Drawing.Point(162, 183)
        Me.Label14.Name = "Label14"
        Me.Label14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label14.Size = New System.Drawing.Size(64, 13)
        Me.Label14.TabIndex = 128
        Me.Label14.Text = "Lương vùng"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.Label15.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label15.Location = New System.Drawing.Point(295, 183)
        Me.Label15.Name = "Label15"
        Me.Label15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label15.Size = New System.Drawing.Size(67, 13)
        Me.Label15.TabIndex = 127
        Me.Label15.Text = "Lần phụ cấp"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.Label16.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label16.Location = New System.Drawing.Point(10, 207)
        Me.Label16.Name = "Label16"
        Me.Label16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label16.Size = New System.Drawing.Size(66, 13)
        Me.Label16.TabIndex = 126
        Me.Label16.Text = "Link đơn giá"
        '
        'txtThuMuc
        '
        Me.txtThuMuc.AcceptsReturn = True
        Me.txtThuMuc.BackColor = System.Drawing.SystemColors.Window
        Me.txtThuMuc.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtThuMuc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtThuMuc.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtThuMuc.Location = New System.Drawing.Point(270, 34)
        Me.txtThuMuc.MaxLength = 0
        Me.txtThuMuc.Name = "txtThuMuc"
        Me.txtThuMuc.ReadOnly = True
        Me.txtThuMuc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtThuMuc.Size = New System.Drawing.Size(42, 20)
        Me.txtThuMuc.TabIndex = 121
        Me.txtThuMuc.Tag = ""
        Me.txtThuMuc.Visible = False
        '
        'txtStatus
        '
        Me.txtStatus.AcceptsReturn = True
        Me.txtStatus.BackColor = System.Drawing.SystemColors.Window
        Me.txtStatus.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStatus.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtStatus.Location = New System.Drawing.Point(270, 138)
        Me.txtStatus.MaxLength = 0
        Me.txtStatus.Name = "txtStatus"
        Me.txtStatus.ReadOnly = True
        Me.txtStatus.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtStatus.Size = New System.Drawing.Size(42, 20)
        Me.txtStatus.TabIndex = 120
        Me.txtStatus.Tag = ""
        Me.txtStatus.Text = "True"
        Me.txtStatus.Visible = False
        '
        'txtChon
        '
        Me.txtChon.AcceptsReturn = True
        Me.txtChon.BackColor = System.Drawing.SystemColors.Window
        Me.txtChon.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtChon.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtChon.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtChon.Location = New System.Drawing.Point(270, 112)
        Me.txtChon.MaxLength = 0
        Me.txtChon.Name = "txtChon"
        Me.txtChon.ReadOnly = True
        Me.txtChon.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtChon.Size = New System.Drawing.Size(42, 20)
        Me.txtChon.TabIndex = 119
        Me.txtChon.Tag = ""
        Me.txtChon.Text = "True"
        Me.txtChon.Visible = False
        '
        'txtsPath
        '
        Me.txtsPath.AcceptsReturn = True
        Me.txtsPath.BackColor = System.Drawing.SystemColors.Window
        Me.txtsPath.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtsPath.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtsPath.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtsPath.Location = New System.Drawing.Point(270, 86)
        Me.txtsPath.MaxLength = 0
        Me.txtsPath.Name = "txtsPath"
        Me.txtsPath.ReadOnly = True
        Me.txtsPath.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtsPath.Size = New System.Drawing.Size(42, 20)
        Me.txtsPath.TabIndex = 118
        Me.txtsPath.Tag = ""
        Me.txtsPath.Visible = False
        '
        'txtTenTinh
        '
        Me.txtTenTinh.AcceptsReturn = True
        Me.txtTenTinh.BackColor = System.Drawing.SystemColors.Window
        Me.txtTenTinh.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTenTinh.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTenTinh.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTenTinh.Location = New System.Drawing.Point(270, 56)
        Me.txtTenTinh.MaxLength = 0
        Me.txtTenTinh.Name = "txtTenTinh"
        Me.txtTenTinh.ReadOnly = True
        Me.txtTenTinh.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTenTinh.Size = New System.Drawing.Size(42, 20)
        Me.txtTenTinh.TabIndex = 117
        Me.txtTenTinh.Tag = ""
        Me.txtTenTinh.Visible = False
        '
        'txtSTT
        '
        Me.txtSTT.AcceptsReturn = True
        Me.txtSTT.BackColor = System.Drawing.SystemColors.Window
        Me.txtSTT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSTT.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSTT.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSTT.Location = New System.Drawing.Point(97, 40)
        Me.txtSTT.MaxLength = 0
        Me.txtSTT.Name = "txtSTT"
        Me.txtSTT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSTT.Size = New System.Drawing.Size(64, 20)
        Me.txtSTT.TabIndex = 2
        Me.txtSTT.Tag = ""
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.Label12.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label12.Location = New System.Drawing.Point(11, 42)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label12.Size = New System.Drawing.Size(28, 13)
        Me.Label12.TabIndex = 116
        Me.Label12.Text = "STT"
        '
        'txtLoai
        '
        Me.txtLoai.AcceptsReturn = True
        Me.txtLoai.BackColor = System.Drawing.SystemColors.Window
        Me.txtLoai.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLoai.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLoai.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLoai.Location = New System.Drawing.Point(201, 40)
        Me.txtLoai.MaxLength = 0
        Me.txtLoai.Name = "txtLoai"
        Me.txtLoai.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLoai.Size = New System.Drawing.Size(62, 20)
        Me.txtLoai.TabIndex = 3
        Me.txtLoai.Tag = ""
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(172, 43)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11.Size = New System.Drawing.Size(27, 13)
        Me.Label11.TabIndex = 114
        Me.Label11.Text = "Loại"
        '
        'chkMay
        '
        Me.chkMay.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkMay.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.chkMay.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkMay.Enabled = False
        Me.chkMay.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkMay.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkMay.Location = New System.Drawing.Point(544, 68)
        Me.chkMay.Name = "chkMay"
        Me.chkMay.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkMay.Size = New System.Drawing.Size(15, 13)
        Me.chkMay.TabIndex = 18
        Me.chkMay.Tag = "5"
        Me.chkMay.UseVisualStyleBackColor = False
        '
        'LblTinh
        '
        Me.LblTinh.AutoSize = True
        Me.LblTinh.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.LblTinh.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblTinh.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblTinh.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LblTinh.Location = New System.Drawing.Point(9, 22)
        Me.LblTinh.Name = "LblTinh"
        Me.LblTinh.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblTinh.Size = New System.Drawing.Size(85, 13)
        Me.LblTinh.TabIndex = 112
        Me.LblTinh.Text = "Tỉnh/Thành phố"
        '
        'cmdThemTinh
        '
        Me.cmdThemTinh.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.cmdThemTinh.FlatAppearance.BorderSize = 0
        Me.cmdThemTinh.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdThemTinh.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdThemTinh.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdThemTinh.Location = New System.Drawing.Point(225, 16)
        Me.cmdThemTinh.Name = "cmdThemTinh"
        Me.cmdThemTinh.Size = New System.Drawing.Size(75, 20)
        Me.cmdThemTinh.TabIndex = 1
        Me.cmdThemTinh.Text = "Thêm tỉnh ..."
        Me.cmdThemTinh.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdThemTinh.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.Label5.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(330, 66)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(61, 13)
        Me.Label5.TabIndex = 110
        Me.Label5.Text = "Bảng giá M"
        '
        'txtMay
        '
        Me.txtMay.AcceptsReturn = True
        Me.txtMay.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMay.BackColor = System.Drawing.SystemColors.Window
        Me.txtMay.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMay.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMay.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMay.Location = New System.Drawing.Point(418, 64)
        Me.txtMay.MaxLength = 0
        Me.txtMay.Name = "txtMay"
        Me.txtMay.ReadOnly = True
        Me.txtMay.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMay.Size = New System.Drawing.Size(123, 20)
        Me.txtMay.TabIndex = 17
        Me.txtMay.Tag = "GIAM.MDB"
        '
        'cmdDM
        '
        Me.cmdDM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDM.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdDM.Location = New System.Drawing.Point(240, 84)
        Me.cmdDM.Name = "cmdDM"
        Me.cmdDM.Size = New System.Drawing.Size(24, 23)
        Me.cmdDM.TabIndex = 8
        Me.cmdDM.Text = "...."
        Me.cmdDM.UseVisualStyleBackColor = True
        '
        'cmdVL
        '
        Me.cmdVL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdVL.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdVL.Location = New System.Drawing.Point(240, 107)
        Me.cmdVL.Name = "cmdVL"
        Me.cmdVL.Size = New System.Drawing.Size(24, 23)
        Me.cmdVL.TabIndex = 10
        Me.cmdVL.Text = "...."
        Me.cmdVL.UseVisualStyleBackColor = True
        '
        'cmdPLV
        '
        Me.cmdPLV.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPLV.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPLV.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdPLV.Location = New System.Drawing.Point(561, 84)
        Me.cmdPLV.Name = "cmdPLV"
        Me.cmdPLV.Size = New System.Drawing.Size(24, 23)
        Me.cmdPLV.TabIndex = 22
        Me.cmdPLV.Text = "...."
        Me.cmdPLV.UseVisualStyleBackColor = True
        '
        'cmdTDVT
        '
        Me.cmdTDVT.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdTDVT.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTDVT.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdTDVT.Location = New System.Drawing.Point(561, 106)
        Me.cmdTDVT.Name = "cmdTDVT"
        Me.cmdTDVT.Size = New System.Drawing.Size(24, 23)
        Me.cmdTDVT.TabIndex = 25
        Me.cmdTDVT.Text = "...."
        Me.cmdTDVT.UseVisualStyleBackColor = True
        '
        'cmdTdNhom
        '
        Me.cmdTdNhom.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdTdNhom.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTdNhom.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdTdNhom.Location = New System.Drawing.Point(561, 128)
        Me.cmdTdNhom.Name = "cmdTdNhom"
        Me.cmdTdNhom.Size = New System.Drawing.Size(24, 23)
        Me.cmdTdNhom.TabIndex = 28
        Me.cmdTdNhom.Text = "...."
        Me.cmdTdNhom.UseVisualStyleBackColor = True
        '
        'cmdMay
        '
        Me.cmdMay.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdMay.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMay.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdMay.Location = New System.Drawing.Point(561, 61)
        Me.cmdMay.Name = "cmdMay"
        Me.cmdMay.Size = New System.Drawing.Size(24, 23)
        Me.cmdMay.TabIndex = 19
        Me.cmdMay.Text = "...."
        Me.cmdMay.UseVisualStyleBackColor = True
        '
        'cmdNC
        '
        Me.cmdNC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNC.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdNC.Location = New System.Drawing.Point(240, 130)
        Me.cmdNC.Name = "cmdNC"
        Me.cmdNC.Size = New System.Drawing.Size(24, 23)
        Me.cmdNC.TabIndex = 13
        Me.cmdNC.Text = "...."
        Me.cmdNC.UseVisualStyleBackColor = True
        '
        'cmdDG
        '
        Me.cmdDG.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDG.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdDG.Location = New System.Drawing.Point(240, 61)
        Me.cmdDG.Name = "cmdDG"
        Me.cmdDG.Size = New System.Drawing.Size(24, 23)
        Me.cmdDG.TabIndex = 5
        Me.cmdDG.Text = "...."
        Me.cmdDG.UseVisualStyleBackColor = True
        '
        'CbTinh
        '
        Me.CbTinh.BackColor = System.Drawing.SystemColors.Window
        Me.CbTinh.Cursor = System.Windows.Forms.Cursors.Default
        Me.CbTinh.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CbTinh.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CbTinh.ForeColor = System.Drawing.SystemColors.WindowText
        Me.CbTinh.Location = New System.Drawing.Point(97, 16)
        Me.CbTinh.Name = "CbTinh"
        Me.CbTinh.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CbTinh.Size = New System.Drawing.Size(123, 21)
        Me.CbTinh.TabIndex = 0
        '
        'txtDM
        '
        Me.txtDM.AcceptsReturn = True
        Me.txtDM.BackColor = System.Drawing.SystemColors.Window
        Me.txtDM.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDM.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDM.Location = New System.Drawing.Point(97, 86)
        Me.txtDM.MaxLength = 0
        Me.txtDM.Name = "txtDM"
        Me.txtDM.ReadOnly = True
        Me.txtDM.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDM.Size = New System.Drawing.Size(123, 20)
        Me.txtDM.TabIndex = 6
        Me.txtDM.Tag = "DINHMUC.MDB"
        '
        'TxtTdNhom
        '
        Me.TxtTdNhom.AcceptsReturn = True
        Me.TxtTdNhom.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtTdNhom.BackColor = System.Drawing.SystemColors.Window
        Me.TxtTdNhom.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtTdNhom.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtTdNhom.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtTdNhom.Location = New System.Drawing.Point(418, 131)
        Me.TxtTdNhom.MaxLength = 0
        Me.TxtTdNhom.Name = "TxtTdNhom"
        Me.TxtTdNhom.ReadOnly = True
        Me.TxtTdNhom.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtTdNhom.Size = New System.Drawing.Size(123, 20)
        Me.TxtTdNhom.TabIndex = 26
        Me.TxtTdNhom.Tag = "TDNHOM.MDB"
        '
        'txtTDVT
        '
        Me.txtTDVT.AcceptsReturn = True
        Me.txtTDVT.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTDVT.BackColor = System.Drawing.SystemColors.Window
        Me.txtTDVT.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTDVT.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTDVT.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTDVT.Location = New System.Drawing.Point(418, 109)
        Me.txtTDVT.MaxLength = 0
        Me.txtTDVT.Name = "txtTDVT"
        Me.txtTDVT.ReadOnly = True
        Me.txtTDVT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTDVT.Size = New System.Drawing.Size(123, 20)
        Me.txtTDVT.TabIndex = 23
        Me.txtTDVT.Tag = "TDVT.MDB"
        '
        'txtPLV
        '
        Me.txtPLV.AcceptsReturn = True
        Me.txtPLV.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtPLV.BackColor = System.Drawing.SystemColors.Window
        Me.txtPLV.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtPLV.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPLV.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtPLV.Location = New System.Drawing.Point(418, 87)
        Me.txtPLV.MaxLength = 0
        Me.txtPLV.Name = "txtPLV"
        Me.txtPLV.ReadOnly = True
        Me.txtPLV.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPLV.Size = New System.Drawing.Size(123, 20)
        Me.txtPLV.TabIndex = 20
        Me.txtPLV.Tag = "PLVUA.MDB"
        '
        'TxtSBH
        '
        Me.TxtSBH.AcceptsReturn = True
        Me.TxtSBH.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtSBH.BackColor = System.Drawing.SystemColors.Window
        Me.TxtSBH.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtSBH.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtSBH.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtSBH.Location = New System.Drawing.Point(97, 158)
        Me.TxtSBH.MaxLength = 0
        Me.TxtSBH.Name = "TxtSBH"
        Me.TxtSBH.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtSBH.Size = New System.Drawing.Size(215, 20)
        Me.TxtSBH.TabIndex = 29
        '
        'txtNC
        '
        Me.txtNC.AcceptsReturn = True
        Me.txtNC.BackColor = System.Drawing.SystemColors.Window
        Me.txtNC.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNC.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNC.Location = New System.Drawing.Point(97, 130)
        Me.txtNC.MaxLength = 0
        Me.txtNC.Name = "txtNC"
        Me.txtNC.ReadOnly = True
        Me.txtNC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNC.Size = New System.Drawing.Size(123, 20)
        Me.txtNC.TabIndex = 11
        Me.txtNC.Tag = "GIANC.MDB"
        '
        'txtVL
        '
        Me.txtVL.AcceptsReturn = True
        Me.txtVL.BackColor = System.Drawing.SystemColors.Window
        Me.txtVL.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtVL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVL.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtVL.Location = New System.Drawing.Point(97, 108)
        Me.txtVL.MaxLength = 0
        Me.txtVL.Name = "txtVL"
        Me.txtVL.ReadOnly = True
        Me.txtVL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtVL.Size = New System.Drawing.Size(123, 20)
        Me.txtVL.TabIndex = 9
        Me.txtVL.Tag = "GIAVL.MDB"
        '
        'txtDG
        '
        Me.txtDG.AcceptsReturn = True
        Me.txtDG.BackColor = System.Drawing.SystemColors.Window
        Me.txtDG.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDG.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDG.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDG.Location = New System.Drawing.Point(97, 64)
        Me.txtDG.MaxLength = 0
        Me.txtDG.Name = "txtDG"
        Me.txtDG.ReadOnly = True
        Me.txtDG.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDG.Size = New System.Drawing.Size(123, 20)
        Me.txtDG.TabIndex = 4
        Me.txtDG.Tag = "DONGIA.MDB"
        '
        'chkDM
        '
        Me.chkDM.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.chkDM.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkDM.Enabled = False
        Me.chkDM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDM.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkDM.Location = New System.Drawing.Point(223, 90)
        Me.chkDM.Name = "chkDM"
        Me.chkDM.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkDM.Size = New System.Drawing.Size(15, 13)
        Me.chkDM.TabIndex = 7
        Me.chkDM.Tag = "1"
        Me.chkDM.UseVisualStyleBackColor = False
        '
        'ChkDungPLV
        '
        Me.ChkDungPLV.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ChkDungPLV.AutoSize = True
        Me.ChkDungPLV.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.ChkDungPLV.Checked = True
        Me.ChkDungPLV.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkDungPLV.Cursor = System.Windows.Forms.Cursors.Default
        Me.ChkDungPLV.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkDungPLV.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ChkDungPLV.Location = New System.Drawing.Point(460, 184)
        Me.ChkDungPLV.Name = "ChkDungPLV"
        Me.ChkDungPLV.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ChkDungPLV.Size = New System.Drawing.Size(126, 17)
        Me.ChkDungPLV.TabIndex = 34
        Me.ChkDungPLV.Tag = "0"
        Me.ChkDungPLV.Text = "Có dùng Phụ lục vữa"
        Me.ChkDungPLV.UseVisualStyleBackColor = False
        '
        'chkTDNhom
        '
        Me.chkTDNhom.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkTDNhom.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.chkTDNhom.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkTDNhom.Enabled = False
        Me.chkTDNhom.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTDNhom.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkTDNhom.Location = New System.Drawing.Point(544, 135)
        Me.chkTDNhom.Name = "chkTDNhom"
        Me.chkTDNhom.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkTDNhom.Size = New System.Drawing.Size(15, 13)
        Me.chkTDNhom.TabIndex = 27
        Me.chkTDNhom.Tag = "6"
        Me.chkTDNhom.UseVisualStyleBackColor = False
        '
        'chkTDVT
        '
        Me.chkTDVT.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkTDVT.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.chkTDVT.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkTDVT.Enabled = False
        Me.chkTDVT.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTDVT.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkTDVT.Location = New System.Drawing.Point(544, 113)
        Me.chkTDVT.Name = "chkTDVT"
        Me.chkTDVT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkTDVT.Size = New System.Drawing.Size(15, 13)
        Me.chkTDVT.TabIndex = 24
        Me.chkTDVT.Tag = "3"
        Me.chkTDVT.UseVisualStyleBackColor = False
        '
        'chkPLV
        '
        Me.chkPLV.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkPLV.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.chkPLV.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkPLV.Enabled = False
        Me.chkPLV.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkPLV.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkPLV.Location = New System.Drawing.Point(544, 91)
        Me.chkPLV.Name = "chkPLV"
        Me.chkPLV.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkPLV.Size = New System.Drawing.Size(15, 13)
        Me.chkPLV.TabIndex = 21
        Me.chkPLV.Tag = "2"
        Me.chkPLV.UseVisualStyleBackColor = False
        '
        'chkNC
        '
        Me.chkNC.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.chkNC.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkNC.Enabled = False
        Me.chkNC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkNC.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkNC.Location = New System.Drawing.Point(223, 134)
        Me.chkNC.Name = "chkNC"
        Me.chkNC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkNC.Size = New System.Drawing.Size(15, 13)
        Me.chkNC.TabIndex = 12
        Me.chkNC.Tag = "4"
        Me.chkNC.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(11, 66)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(44, 13)
        Me.Label1.TabIndex = 97
        Me.Label1.Text = "Đơn giá"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(11, 86)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(52, 13)
        Me.Label2.TabIndex = 96
        Me.Label2.Text = "Định mức"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(11, 108)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(65, 13)
        Me.Label3.TabIndex = 95
        Me.Label3.Text = "Bảng giá VL"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(11, 130)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(67, 13)
        Me.Label4.TabIndex = 94
        Me.Label4.Text = "Bảng giá NC"
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.Label6.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(330, 89)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(64, 13)
        Me.Label6.TabIndex = 92
        Me.Label6.Text = "Phụ lục vữa"
        '
        'Label7
        '
        Me.Label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.Label7.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(330, 111)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(61, 13)
        Me.Label7.TabIndex = 91
        Me.Label7.Text = "Từ điển VT"
        '
        'Label8
        '
        Me.Label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(330, 132)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(73, 13)
        Me.Label8.TabIndex = 90
        Me.Label8.Text = "Từ điển nhóm"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.Label9.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(11, 159)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(87, 13)
        Me.Label9.TabIndex = 89
        Me.Label9.Text = "Số ban hành ĐG"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtRed)
        Me.GroupBox2.Controls.Add(Me.ChkRieng)
        Me.GroupBox2.Controls.Add(Me.ChkChung)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.ForeColor = System.Drawing.Color.Red
        Me.GroupBox2.Location = New System.Drawing.Point(229, 259)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(368, 49)
        Me.GroupBox2.TabIndex = 73
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Ghi chú"
        '
        'txtRed
        '
        Me.txtRed.AcceptsReturn = True
        Me.txtRed.BackColor = System.Drawing.Color.Red
        Me.txtRed.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtRed.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtRed.Enabled = False
        Me.txtRed.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRed.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtRed.Location = New System.Drawing.Point(199, 22)
        Me.txtRed.MaxLength = 0
        Me.txtRed.Name = "txtRed"
        Me.txtRed.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRed.Size = New System.Drawing.Size(11, 13)
        Me.txtRed.TabIndex = 32
        '
        'ChkRieng
        '
        Me.ChkRieng.AutoSize = True
        Me.ChkRieng.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.ChkRieng.Cursor = System.Windows.Forms.Cursors.Default
        Me.ChkRieng.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkRieng.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ChkRieng.Location = New System.Drawing.Point(109, 21)
        Me.ChkRieng.Name = "ChkRieng"
        Me.ChkRieng.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ChkRieng.Size = New System.Drawing.Size(74, 17)
        Me.ChkRieng.TabIndex = 41
        Me.ChkRieng.Tag = "0"
        Me.ChkRieng.Text = "Riêng biệt"
        Me.ChkRieng.UseVisualStyleBackColor = False
        '
        'ChkChung
        '
        Me.ChkChung.AutoSize = True
        Me.ChkChung.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.ChkChung.Checked = True
        Me.ChkChung.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ChkChung.Cursor = System.Windows.Forms.Cursors.Default
        Me.ChkChung.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ChkChung.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ChkChung.Location = New System.Drawing.Point(18, 21)
        Me.ChkChung.Name = "ChkChung"
        Me.ChkChung.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ChkChung.Size = New System.Drawing.Size(85, 17)
        Me.ChkChung.TabIndex = 40
        Me.ChkChung.Tag = "0"
        Me.ChkChung.Text = "Dùng chung"
        Me.ChkChung.UseVisualStyleBackColor = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.Label10.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(211, 22)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(144, 13)
        Me.Label10.TabIndex = 51
        Me.Label10.Text = "Chưa xác định đủ các CSDL"
        '
        'LblForm
        '
        Me.LblForm.AutoSize = True
        Me.LblForm.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.LblForm.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblForm.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblForm.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LblForm.Location = New System.Drawing.Point(143, 2)
        Me.LblForm.Name = "LblForm"
        Me.LblForm.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblForm.Size = New System.Drawing.Size(317, 19)
        Me.LblForm.TabIndex = 77
        Me.LblForm.Text = "THAM CHIẾU GIỮA CÁC CƠ SỞ DỮ LIỆU"
        '
        'grdVT
        '
        Me.grdVT.AccessibleDescription = "grdVT, Sheet1"
        Me.grdVT.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdVT.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.grdVT.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdVT.Location = New System.Drawing.Point(4, 315)
        Me.grdVT.Name = "grdVT"
        Me.grdVT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.grdVT.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.grdVT_Sheet1})
        Me.grdVT.Size = New System.Drawing.Size(595, 205)
        Me.grdVT.TabIndex = 42
        Me.grdVT.SetActiveViewport(0, 1, 0)
        '
        'grdVT_Sheet1
        '
        Me.grdVT_Sheet1.Reset()
        Me.grdVT_Sheet1.SheetName = "Sheet1"
        Me.grdVT_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.grdVT_Sheet1.ColumnCount = 24
        Me.grdVT_Sheet1.RowCount = 0
        Me.grdVT_Sheet1.ColumnHeader.DefaultStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdVT_Sheet1.ColumnHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.grdVT_Sheet1.ColumnHeader.DefaultStyle.Parent = "ColumnHeaderEnhanced"
        Me.grdVT_Sheet1.Columns.Get(0).Width = 40.0!
        Me.grdVT_Sheet1.Columns.Get(1).Width = 40.0!
        Me.grdVT_Sheet1.Columns.Get(2).Width = 120.0!
        Me.grdVT_Sheet1.Columns.Get(3).Width = 100.0!
        Me.grdVT_Sheet1.Columns.Get(4).Width = 100.0!
        Me.grdVT_Sheet1.Columns.Get(5).Width = 100.0!
        Me.grdVT_Sheet1.Columns.Get(6).Width = 100.0!
        Me.grdVT_Sheet1.Columns.Get(7).Width = 100.0!
        Me.grdVT_Sheet1.Columns.Get(8).Width = 100.0!
        Me.grdVT_Sheet1.Columns.Get(9).Width = 100.0!
        Me.grdVT_Sheet1.Columns.Get(10).Width = 100.0!
        Me.grdVT_Sheet1.Columns.Get(11).Width = 100.0!
        Me.grdVT_Sheet1.Columns.Get(12).Width = 100.0!
        Me.grdVT_Sheet1.Columns.Get(13).Width = 350.0!
        Me.grdVT_Sheet1.Columns.Get(14).Width = 100.0!
        Me.grdVT_Sheet1.Columns.Get(18).Width = 100.0!
        Me.grdVT_Sheet1.Columns.Get(19).Width = 100.0!
        Me.grdVT_Sheet1.Columns.Get(20).Width = 100.0!
        Me.grdVT_Sheet1.Columns.Get(22).Width = 70.0!
        Me.grdVT_Sheet1.Columns.Get(23).Width = 700.0!
        Me.grdVT_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.grdVT_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'CmdDong
        '
        Me.CmdDong.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CmdDong.Image = My.Resources.Resources.Thoat_Sub_Form
        Me.CmdDong.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CmdDong.Location = New System.Drawing.Point(534, 525)
        Me.CmdDong.Name = "CmdDong"
        Me.CmdDong.Size = New System.Drawing.Size(64, 24)
        Me.CmdDong.TabIndex = 43
        Me.CmdDong.Text = "   Đóng"
        Me.CmdDong.UseVisualStyleBackColor = True
        '
        'cmdSua
        '
        Me.cmdSua.Image = CType(resources.GetObject("cmdSua.Image"), System.Drawing.Image)
        Me.cmdSua.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSua.Location = New System.Drawing.Point(147, 265)
        Me.cmdSua.Name = "cmdSua"
        Me.cmdSua.Size = New System.Drawing.Size(64, 24)
        Me.cmdSua.TabIndex = 39
        Me.cmdSua.Text = "   &Sửa"
        Me.cmdSua.UseVisualStyleBackColor = True
        '
        'cmdXoa
        '
        Me.cmdXoa.Image = My.Resources.Resources.Xoa
        Me.cmdXoa.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdXoa.Location = New System.Drawing.Point(77, 265)
        Me.cmdXoa.Name = "cmdXoa"
        Me.cmdXoa.Size = New System.Drawing.Size(64, 24)
        Me.cmdXoa.TabIndex = 38
        Me.cmdXoa.Text = "   &Xóa"
        Me.cmdXoa.UseVisualStyleBackColor = True
        '
        'cmdThem
        '
        Me.cmdThem.Image = My.Resources.Resources.Them
        Me.cmdThem.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdThem.Location = New System.Drawing.Point(6, 265)
        Me.cmdThem.Name = "cmdThem"
        Me.cmdThem.Size = New System.Drawing.Size(64, 24)
        Me.cmdThem.TabIndex = 37
        Me.cmdThem.Text = "   Thê&m"
        Me.cmdThem.UseVisualStyleBackColor = True
        '
        'frmTinh
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(602, 553)
        Me.Controls.Add(Me.grdVT)
        Me.Controls.Add(Me.CmdDong)
        Me.Controls.Add(Me.LblForm)
        Me.Controls.Add(Me.cmdSua)
        Me.Controls.Add(Me.cmdXoa)
        Me.Controls.Add(Me.cmdThem)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.Name = "frmTinh"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Tham chiếu Đơn giá - Định mức ..."
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.grdVT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdVT_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Public WithEvents txtDM As System.Windows.Forms.TextBox
    Public WithEvents TxtTdNhom As System.Windows.Forms.TextBox
    Public WithEvents txtTDVT As System.Windows.Forms.TextBox
    Public WithEvents txtPLV As System.Windows.Forms.TextBox
    Public WithEvents TxtSBH As System.Windows.Forms.TextBox
    Public WithEvents txtNC As System.Windows.Forms.TextBox
    Public WithEvents txtVL As System.Windows.Forms.TextBox
    Public WithEvents txtDG As System.Windows.Forms.TextBox
    Public WithEvents chkDM As System.Windows.Forms.CheckBox
    Public WithEvents ChkDungPLV As System.Windows.Forms.CheckBox
    Public WithEvents chkTDNhom As System.Windows.Forms.CheckBox
    Public WithEvents chkTDVT As System.Windows.Forms.CheckBox
    Public WithEvents chkPLV As System.Windows.Forms.CheckBox
    Public WithEvents chkNC As System.Windows.Forms.CheckBox
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents Label7 As System.Windows.Forms.Label
    Public WithEvents Label8 As System.Windows.Forms.Label
    Public WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Public WithEvents ChkRieng As System.Windows.Forms.CheckBox
    Public WithEvents ChkChung As System.Windows.Forms.CheckBox
    Public WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cmdSua As System.Windows.Forms.Button
    Friend WithEvents cmdXoa As System.Windows.Forms.Button
    Friend WithEvents cmdThem As System.Windows.Forms.Button
    Public WithEvents LblForm As System.Windows.Forms.Label
    Public WithEvents CbTinh As System.Windows.Forms.ComboBox
    Friend WithEvents cmdDM As System.Windows.Forms.Button
    Friend WithEvents cmdVL As System.Windows.Forms.Button
    Friend WithEvents cmdPLV As System.Windows.Forms.Button
    Friend WithEvents cmdTDVT As System.Windows.Forms.Button
    Friend WithEvents cmdTdNhom As System.Windows.Forms.Button
    Friend WithEvents cmdMay As System.Windows.Forms.Button
    Friend WithEvents cmdNC As System.Windows.Forms.Button
    Friend WithEvents cmdDG As System.Windows.Forms.Button
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents txtMay As System.Windows.Forms.TextBox
    Public WithEvents LblTinh As System.Windows.Forms.Label
    Friend WithEvents cmdThemTinh As System.Windows.Forms.Button
    Public WithEvents txtRed As System.Windows.Forms.TextBox
    Friend WithEvents CmdDong As System.Windows.Forms.Button
    Public WithEvents chkMay As System.Windows.Forms.CheckBox
    Friend WithEvents grdVT As FarPoint.Win.Spread.FpSpread
    Public WithEvents CdTep As System.Windows.Forms.OpenFileDialog
    Public WithEvents txtSTT As System.Windows.Forms.TextBox
    Public WithEvents Label12 As System.Windows.Forms.Label
    Public WithEvents txtLoai As System.Windows.Forms.TextBox
    Public WithEvents Label11 As System.Windows.Forms.Label
    Public WithEvents txtStatus As System.Windows.Forms.TextBox
    Public WithEvents txtChon As System.Windows.Forms.TextBox
    Public WithEvents txtsPath As System.Windows.Forms.TextBox
    Public WithEvents txtTenTinh As System.Windows.Forms.TextBox
    Public WithEvents txtThuMuc As System.Windows.Forms.TextBox
    Friend WithEvents grdVT_Sheet1 As FarPoint.Win.Spread.SheetView
    Public WithEvents txtLuongChung As System.Windows.Forms.TextBox
    Public WithEvents txtLinkDG As System.Windows.Forms.TextBox
    Public WithEvents txtLanPhuCap As System.Windows.Forms.TextBox
    Public WithEvents txtLuongVung As System.Windows.Forms.TextBox
    Public WithEvents Label13 As System.Windows.Forms.Label
    Public WithEvents Label14 As System.Windows.Forms.Label
    Public WithEvents Label15 As System.Windows.Forms.Label
    Public WithEvents Label16 As System.Windows.Forms.Label
    Public WithEvents txtTenNhomNC As System.Windows.Forms.TextBox
    Public WithEvents txtBangLuongGoc As System.Windows.Forms.TextBox
    Public WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents cmdBangLuongGoc As System.Windows.Forms.Button
    Public WithEvents Label18 As System.Windows.Forms.Label
    Public WithEvents cbTenNhomNC As System.Windows.Forms.ComboBox
    Public WithEvents cbLoaiDM As System.Windows.Forms.ComboBox
    Public WithEvents lblLoaiDM As System.Windows.Forms.Label
    Public WithEvents txtLoaiDM As System.Windows.Forms.TextBox
    Public WithEvents txtDotBanHanh As System.Windows.Forms.TextBox
    Public WithEvents lblDotBanHanh As System.Windows.Forms.Label
End Class

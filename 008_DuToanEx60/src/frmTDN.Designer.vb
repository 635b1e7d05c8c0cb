Imports FarPoint.Win.Spread.CellType
Imports FarPoint.Win.Spread
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTDN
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTDN))
        Me.cmdXoaBang = New System.Windows.Forms.Button
        Me.cmdNew = New System.Windows.Forms.Button
        Me.cbTinh = New System.Windows.Forms.ComboBox
        Me.cbTDN = New System.Windows.Forms.ComboBox
        Me.lblTinh = New System.Windows.Forms.Label
        Me.lblTDN = New System.Windows.Forms.Label
        Me.grbChuong = New System.Windows.Forms.GroupBox
        Me.CmdThemMuc = New System.Windows.Forms.Button
        Me.cmdThemChuong = New System.Windows.Forms.Button
        Me.cbMuc = New System.Windows.Forms.ComboBox
        Me.cbChuong = New System.Windows.Forms.ComboBox
        Me.lblChung = New System.Windows.Forms.Label
        Me.lblMuc = New System.Windows.Forms.Label
        Me.lblChuong = New System.Windows.Forms.Label
        Me.grbNhom = New System.Windows.Forms.GroupBox
        Me.cmdUnderline = New System.Windows.Forms.Button
        Me.cmdItalic = New System.Windows.Forms.Button
        Me.cmdBold = New System.Windows.Forms.Button
        Me.cmdSua = New System.Windows.Forms.Button
        Me.cmdXoa = New System.Windows.Forms.Button
        Me.cmdThem = New System.Windows.Forms.Button
        Me.txtMa = New System.Windows.Forms.TextBox
        Me.txtSize = New System.Windows.Forms.TextBox
        Me.txtTen = New System.Windows.Forms.TextBox
        Me.cbFont = New System.Windows.Forms.ComboBox
        Me.txtTPCV = New System.Windows.Forms.RichTextBox
        Me.lblTPCV = New System.Windows.Forms.Label
        Me.lblTen = New System.Windows.Forms.Label
        Me.lblMa = New System.Windows.Forms.Label
        Me.grdTDN = New FarPoint.Win.Spread.FpSpread
        Me.grdTDN_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.cmdDong = New System.Windows.Forms.Button
        Me.grbChuong.SuspendLayout()
        Me.grbNhom.SuspendLayout()
        CType(Me.grdTDN, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdTDN_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdXoaBang
        '
        Me.cmdXoaBang.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.cmdXoaBang.FlatAppearance.BorderSize = 0
        Me.cmdXoaBang.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdXoaBang.Image = My.Resources.Resources.Delete
        Me.cmdXoaBang.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdXoaBang.Location = New System.Drawing.Point(151, 7)
        Me.cmdXoaBang.Name = "cmdXoaBang"
        Me.cmdXoaBang.Size = New System.Drawing.Size(97, 24)
        Me.cmdXoaBang.TabIndex = 41
        Me.cmdXoaBang.Text = "      Xóa Từ điển"
        Me.cmdXoaBang.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdXoaBang.UseVisualStyleBackColor = True
        '
        'cmdNew
        '
        Me.cmdNew.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.cmdNew.FlatAppearance.BorderSize = 0
        Me.cmdNew.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdNew.Image = My.Resources.Resources._New
        Me.cmdNew.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdNew.Location = New System.Drawing.Point(5, 7)
        Me.cmdNew.Name = "cmdNew"
        Me.cmdNew.Size = New System.Drawing.Size(141, 24)
        Me.cmdNew.TabIndex = 40
        Me.cmdNew.Text = "      Tạ&o bảng Từ điển mới"
        Me.cmdNew.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdNew.UseVisualStyleBackColor = True
        '
        'cbTinh
        '
        Me.cbTinh.BackColor = System.Drawing.SystemColors.Window
        Me.cbTinh.Cursor = System.Windows.Forms.Cursors.Default
        Me.cbTinh.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbTinh.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbTinh.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cbTinh.Location = New System.Drawing.Point(305, 7)
        Me.cbTinh.Name = "cbTinh"
        Me.cbTinh.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cbTinh.Size = New System.Drawing.Size(99, 21)
        Me.cbTinh.TabIndex = 42
        '
        'cbTDN
        '
        Me.cbTDN.BackColor = System.Drawing.SystemColors.Window
        Me.cbTDN.Cursor = System.Windows.Forms.Cursors.Default
        Me.cbTDN.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbTDN.DropDownWidth = 150
        Me.cbTDN.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbTDN.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cbTDN.Location = New System.Drawing.Point(478, 7)
        Me.cbTDN.Name = "cbTDN"
        Me.cbTDN.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cbTDN.Size = New System.Drawing.Size(103, 21)
        Me.cbTDN.TabIndex = 43
        '
        'lblTinh
        '
        Me.lblTinh.AutoSize = True
        Me.lblTinh.BackColor = System.Drawing.Color.Transparent
        Me.lblTinh.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTinh.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTinh.ForeColor = System.Drawing.Color.Blue
        Me.lblTinh.Location = New System.Drawing.Point(259, 9)
        Me.lblTinh.Name = "lblTinh"
        Me.lblTinh.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTinh.Size = New System.Drawing.Size(47, 13)
        Me.lblTinh.TabIndex = 45
        Me.lblTinh.Text = "Tỉnh/TP"
        '
        'lblTDN
        '
        Me.lblTDN.AutoSize = True
        Me.lblTDN.BackColor = System.Drawing.Color.Transparent
        Me.lblTDN.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTDN.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTDN.ForeColor = System.Drawing.Color.Blue
        Me.lblTDN.Location = New System.Drawing.Point(414, 9)
        Me.lblTDN.Name = "lblTDN"
        Me.lblTDN.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTDN.Size = New System.Drawing.Size(58, 13)
        Me.lblTDN.TabIndex = 44
        Me.lblTDN.Text = "Bảng TĐN"
        '
        'grbChuong
        '
        Me.grbChuong.Controls.Add(Me.CmdThemMuc)
        Me.grbChuong.Controls.Add(Me.cmdThemChuong)
        Me.grbChuong.Controls.Add(Me.cbMuc)
        Me.grbChuong.Controls.Add(Me.cbChuong)
        Me.grbChuong.Controls.Add(Me.lblChung)
        Me.grbChuong.Controls.Add(Me.lblMuc)
        Me.grbChuong.Controls.Add(Me.lblChuong)
        Me.grbChuong.Location = New System.Drawing.Point(5, 32)
        Me.grbChuong.Name = "grbChuong"
        Me.grbChuong.Size = New System.Drawing.Size(607, 77)
        Me.grbChuong.TabIndex = 46
        Me.grbChuong.TabStop = False
        '
        'CmdThemMuc
        '
        Me.CmdThemMuc.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CmdThemMuc.Location = New System.Drawing.Point(504, 50)
        Me.CmdThemMuc.Name = "CmdThemMuc"
        Me.CmdThemMuc.Size = New System.Drawing.Size(97, 25)
        Me.CmdThemMuc.TabIndex = 42
        Me.CmdThemMuc.Text = "Thêm mục ..."
        Me.CmdThemMuc.UseVisualStyleBackColor = True
        '
        'cmdThemChuong
        '
        Me.cmdThemChuong.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdThemChuong.Location = New System.Drawing.Point(504, 24)
        Me.cmdThemChuong.Name = "cmdThemChuong"
        Me.cmdThemChuong.Size = New System.Drawing.Size(97, 25)
        Me.cmdThemChuong.TabIndex = 41
        Me.cmdThemChuong.Text = "Thêm chương ..."
        Me.cmdThemChuong.UseVisualStyleBackColor = True
        '
        'cbMuc
        '
        Me.cbMuc.BackColor = System.Drawing.SystemColors.Window
        Me.cbMuc.Cursor = System.Windows.Forms.Cursors.Default
        Me.cbMuc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbMuc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbMuc.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cbMuc.Location = New System.Drawing.Point(80, 50)
        Me.cbMuc.Name = "cbMuc"
        Me.cbMuc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cbMuc.Size = New System.Drawing.Size(419, 21)
        Me.cbMuc.TabIndex = 32
        '
        'cbChuong
        '
        Me.cbChuong.BackColor = System.Drawing.SystemColors.Window
        Me.cbChuong.Cursor = System.Windows.Forms.Cursors.Default
        Me.cbChuong.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbChuong.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbChuong.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cbChuong.Location = New System.Drawing.Point(80, 26)
        Me.cbChuong.Name = "cbChuong"
        Me.cbChuong.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cbChuong.Size = New System.Drawing.Size(419, 21)
        Me.cbChuong.TabIndex = 31
        '
        'lblChung
        '
        Me.lblChung.AutoSize = True
        Me.lblChung.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.lblChung.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblChung.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblChung.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblChung.Location = New System.Drawing.Point(6, 7)
        Me.lblChung.Name = "lblChung"
        Me.lblChung.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblChung.Size = New System.Drawing.Size(90, 13)
        Me.lblChung.TabIndex = 35
        Me.lblChung.Text = "TDN dùng chung"
        '
        'lblMuc
        '
        Me.lblMuc.AutoSize = True
        Me.lblMuc.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.lblMuc.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMuc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMuc.ForeColor = System.Drawing.Color.Red
        Me.lblMuc.Location = New System.Drawing.Point(4, 52)
        Me.lblMuc.Name = "lblMuc"
        Me.lblMuc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMuc.Size = New System.Drawing.Size(49, 13)
        Me.lblMuc.TabIndex = 34
        Me.lblMuc.Text = "Tên mục"
        '
        'lblChuong
        '
        Me.lblChuong.AutoSize = True
        Me.lblChuong.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.lblChuong.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblChuong.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblChuong.ForeColor = System.Drawing.Color.Red
        Me.lblChuong.Location = New System.Drawing.Point(4, 28)
        Me.lblChuong.Name = "lblChuong"
        Me.lblChuong.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblChuong.Size = New System.Drawing.Size(65, 13)
        Me.lblChuong.TabIndex = 33
        Me.lblChuong.Text = "Tên chương"
        '
        'grbNhom
        '
        Me.grbNhom.Controls.Add(Me.cmdUnderline)
        Me.grbNhom.Controls.Add(Me.cmdItalic)
        Me.grbNhom.Controls.Add(Me.cmdBold)
        Me.grbNhom.Controls.Add(Me.cmdSua)
        Me.grbNhom.Controls.Add(Me.cmdXoa)
        Me.grbNhom.Controls.Add(Me.cmdThem)
        Me.grbNhom.Controls.Add(Me.txtMa)
        Me.grbNhom.Controls.Add(Me.txtSize)
        Me.grbNhom.Controls.Add(Me.txtTen)
        Me.grbNhom.Controls.Add(Me.cbFont)
        Me.grbNhom.Controls.Add(Me.txtTPCV)
        Me.grbNhom.Controls.Add(Me.lblTPCV)
        Me.grbNhom.Controls.Add(Me.lblTen)
        Me.grbNhom.Controls.Add(Me.lblMa)
        Me.grbNhom.Location = New System.Drawing.Point(5, 112)
        Me.grbNhom.Name = "grbNhom"
        Me.grbNhom.Size = New System.Drawing.Size(607, 203)
        Me.grbNhom.TabIndex = 47
        Me.grbNhom.TabStop = False
        '
        'cmdUnderline
        '
        Me.cmdUnderline.Image = My.Resources.Resources.Underline
        Me.cmdUnderline.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdUnderline.Location = New System.Drawing.Point(309, 59)
        Me.cmdUnderline.Name = "cmdUnderline"
        Me.cmdUnderline.Size = New System.Drawing.Size(26, 23)
        Me.cmdUnderline.TabIndex = 44
        Me.cmdUnderline.UseVisualStyleBackColor = True
        '
        'cmdItalic
        '
        Me.cmdItalic.Image = My.Resources.Resources.Italic
        Me.cmdItalic.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdItalic.Location = New System.Drawing.Point(282, 59)
        Me.cmdItalic.Name = "cmdItalic"
        Me.cmdItalic.Size = New System.Drawing.Size(26, 23)
        Me.cmdItalic.TabIndex = 43
        Me.cmdItalic.UseVisualStyleBackColor = True
        '
        'cmdBold
        '
        Me.cmdBold.Image = My.Resources.Resources.Bold
        Me.cmdBold.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdBold.Location = New System.Drawing.Point(255, 59)
        Me.cmdBold.Name = "cmdBold"
        Me.cmdBold.Size = New System.Drawing.Size(26, 23)
        Me.cmdBold.TabIndex = 42
        Me.cmdBold.UseVisualStyleBackColor = True
        '
        'cmdSua
        '
        Me.cmdSua.Image = CType(resources.GetObject("cmdSua.Image"), System.Drawing.Image)
        Me.cmdSua.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSua.Location = New System.Drawing.Point(521, 139)
        Me.cmdSua.Name = "cmdSua"
        Me.cmdSua.Size = New System.Drawing.Size(64, 24)
        Me.cmdSua.TabIndex = 41
        Me.cmdSua.Text = "   &Sửa"
        Me.cmdSua.UseVisualStyleBackColor = True
        '
        'cmdXoa
        '
        Me.cmdXoa.Image = My.Resources.Resources.Xoa
        Me.cmdXoa.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdXoa.Location = New System.Drawing.Point(521, 111)
        Me.cmdXoa.Name = "cmdXoa"
        Me.cmdXoa.Size = New System.Drawing.Size(64, 24)
        Me.cmdXoa.TabIndex = 40
        Me.cmdXoa.Text = "   &Xóa"
        Me.cmdXoa.UseVisualStyleBackColor = True
        '
        'cmdThem
        '
        Me.cmdThem.Image = My.Resources.Resources.Them
        Me.cmdThem.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdThem.Location = New System.Drawing.Point(521, 84)
        Me.cmdThem.Name = "cmdThem"
        Me.cmdThem.Size = New System.Drawing.Size(64, 24)
        Me.cmdThem.TabIndex = 39
        Me.cmdThem.Text = "   Thê&m"
        Me.cmdThem.UseVisualStyleBackColor = True
        '
        'txtMa
        '
        Me.txtMa.AcceptsReturn = True
        Me.txtMa.BackColor = System.Drawing.SystemColors.Window
        Me.txtMa.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMa.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMa.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMa.Location = New System.Drawing.Point(80, 10)
        Me.txtMa.MaxLength = 0
        Me.txtMa.Name = "txtMa"
        Me.txtMa.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMa.Size = New System.Drawing.Size(83, 20)
        Me.txtMa.TabIndex = 28
        '
        'txtSize
        '
        Me.txtSize.AcceptsReturn = True
        Me.txtSize.BackColor = System.Drawing.SystemColors.Window
        Me.txtSize.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSize.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSize.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSize.Location = New System.Drawing.Point(464, 60)
        Me.txtSize.MaxLength = 0
        Me.txtSize.Name = "txtSize"
        Me.txtSize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSize.Size = New System.Drawing.Size(35, 20)
        Me.txtSize.TabIndex = 31
        '
        'txtTen
        '
        Me.txtTen.AcceptsReturn = True
        Me.txtTen.BackColor = System.Drawing.SystemColors.Window
        Me.txtTen.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTen.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTen.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTen.Location = New System.Drawing.Point(80, 34)
        Me.txtTen.MaxLength = 0
        Me.txtTen.Name = "txtTen"
        Me.txtTen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTen.Size = New System.Drawing.Size(419, 20)
        Me.txtTen.TabIndex = 29
        '
        'cbFont
        '
        Me.cbFont.BackColor = System.Drawing.SystemColors.Window
        Me.cbFont.Cursor = System.Windows.Forms.Cursors.Default
        Me.cbFont.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbFont.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbFont.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cbFont.Location = New System.Drawing.Point(338, 60)
        Me.cbFont.Name = "cbFont"
        Me.cbFont.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cbFont.Size = New System.Drawing.Size(123, 21)
        Me.cbFont.TabIndex = 30
        '
        'txtTPCV
        '
        Me.txtTPCV.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTPCV.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTPCV.HideSelection = False
        Me.txtTPCV.Location = New System.Drawing.Point(80, 84)
        Me.txtTPCV.Name = "txtTPCV"
        Me.txtTPCV.Size = New System.Drawing.Size(419, 115)
        Me.txtTPCV.TabIndex = 32
        Me.txtTPCV.Text = ""
        '
        'lblTPCV
        '
        Me.lblTPCV.AutoSize = True
        Me.lblTPCV.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.lblTPCV.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTPCV.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTPCV.ForeColor = System.Drawing.Color.Blue
        Me.lblTPCV.Location = New System.Drawing.Point(77, 67)
        Me.lblTPCV.Name = "lblTPCV"
        Me.lblTPCV.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTPCV.Size = New System.Drawing.Size(169, 13)
        Me.lblTPCV.TabIndex = 35
        Me.lblTPCV.Text = "Quy định / Thành phần công việc"
        '
        'lblTen
        '
        Me.lblTen.AutoSize = True
        Me.lblTen.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.lblTen.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTen.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTen.ForeColor = System.Drawing.Color.Blue
        Me.lblTen.Location = New System.Drawing.Point(4, 36)
        Me.lblTen.Name = "lblTen"
        Me.lblTen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTen.Size = New System.Drawing.Size(55, 13)
        Me.lblTen.TabIndex = 34
        Me.lblTen.Text = "Tên nhóm"
        '
        'lblMa
        '
        Me.lblMa.AutoSize = True
        Me.lblMa.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.lblMa.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMa.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMa.ForeColor = System.Drawing.Color.Blue
        Me.lblMa.Location = New System.Drawing.Point(4, 12)
        Me.lblMa.Name = "lblMa"
        Me.lblMa.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMa.Size = New System.Drawing.Size(51, 13)
        Me.lblMa.TabIndex = 33
        Me.lblMa.Text = "Mã nhóm"
        '
        'grdTDN
        '
        Me.grdTDN.AccessibleDescription = "grdTDN, Sheet1"
        Me.grdTDN.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.grdTDN.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdTDN.Location = New System.Drawing.Point(5, 321)
        Me.grdTDN.Name = "grdTDN"
        Me.grdTDN.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.grdTDN.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.grdTDN_Sheet1})
        Me.grdTDN.Size = New System.Drawing.Size(608, 183)
        Me.grdTDN.TabIndex = 48
        Me.grdTDN.SetActiveViewport(0, 1, 0)
        '
        'grdTDN_Sheet1
        '
        Me.grdTDN_Sheet1.Reset()
        Me.grdTDN_Sheet1.SheetName = "Sheet1"
        '  Formulas and custom names must be loaded with R1C1 reference style
        Me.grdTDN_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.grdTDN_Sheet1.ColumnCount = 3
        Me.grdTDN_Sheet1.RowCount = 0
        Me.grdTDN_Sheet1.ColumnHeader.Cells.Get(0, 0).Value = "Mã nhóm"
        Me.grdTDN_Sheet1.ColumnHeader.Cells.Get(0, 1).Value = "Tên nhóm"
        Me.grdTDN_Sheet1.ColumnHeader.Cells.Get(0, 2).Value = "Thành phần công việc"
        Me.grdTDN_Sheet1.ColumnHeader.DefaultStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grdTDN_Sheet1.ColumnHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.grdTDN_Sheet1.ColumnHeader.DefaultStyle.Parent = "ColumnHeaderEnhanced"
        Me.grdTDN_Sheet1.Columns.Get(1).Label = "Tên nhóm"
        Me.grdTDN_Sheet1.Columns.Get(1).Width = 500.0!
        '
        'grdTDN_Sheet1.RowHeader
        '
        Me.grdTDN_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.grdTDN_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'cmdDong
        '
        Me.cmdDong.Image = My.Resources.Resources.Thoat_Sub_Form
        Me.cmdDong.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdDong.Location = New System.Drawing.Point(549, 508)
        Me.cmdDong.Name = "cmdDong"
        Me.cmdDong.Size = New System.Drawing.Size(64, 24)
        Me.cmdDong.TabIndex = 49
        Me.cmdDong.Text = "   Đóng"
        Me.cmdDong.UseVisualStyleBackColor = True
        '
        'frmTDN
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(616, 534)
        Me.Controls.Add(Me.cmdDong)
        Me.Controls.Add(Me.grdTDN)
        Me.Controls.Add(Me.grbNhom)
        Me.Controls.Add(Me.grbChuong)
        Me.Controls.Add(Me.cmdXoaBang)
        Me.Controls.Add(Me.cmdNew)
        Me.Controls.Add(Me.cbTinh)
        Me.Controls.Add(Me.cbTDN)
        Me.Controls.Add(Me.lblTinh)
        Me.Controls.Add(Me.lblTDN)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTDN"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Nhập sửa Từ điển nhóm"
        Me.grbChuong.ResumeLayout(False)
        Me.grbChuong.PerformLayout()
        Me.grbNhom.ResumeLayout(False)
        Me.grbNhom.PerformLayout()
        CType(Me.grdTDN, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdTDN_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdXoaBang As System.Windows.Forms.Button
    Friend WithEvents cmdNew As System.Windows.Forms.Button
    Public WithEvents cbTinh As System.Windows.Forms.ComboBox
    Public WithEvents cbTDN As System.Windows.Forms.ComboBox
    Public WithEvents lblTinh As System.Windows.Forms.Label
    Public WithEvents lblTDN As System.Windows.Forms.Label
    Friend WithEvents grbChuong As System.Windows.Forms.GroupBox
    Public WithEvents cbMuc As System.Windows.Forms.ComboBox
    Public WithEvents cbChuong As System.Windows.Forms.ComboBox
    Public WithEvents lblChung As System.Windows.Forms.Label
    Public WithEvents lblMuc As System.Windows.Forms.Label
    Public WithEvents lblChuong As System.Windows.Forms.Label
    Friend WithEvents grbNhom As System.Windows.Forms.GroupBox
    Public WithEvents txtMa As System.Windows.Forms.TextBox
    Public WithEvents txtSize As System.Windows.Forms.TextBox
    Public WithEvents txtTen As System.Windows.Forms.TextBox
    Public WithEvents cbFont As System.Windows.Forms.ComboBox
    Public WithEvents txtTPCV As System.Windows.Forms.RichTextBox
    Public WithEvents lblTPCV As System.Windows.Forms.Label
    Public WithEvents lblTen As System.Windows.Forms.Label
    Public WithEvents lblMa As System.Windows.Forms.Label
    Friend WithEvents cmdSua As System.Windows.Forms.Button
    Friend WithEvents cmdXoa As System.Windows.Forms.Button
    Friend WithEvents cmdThem As System.Windows.Forms.Button
    Friend WithEvents CmdThemMuc As System.Windows.Forms.Button
    Friend WithEvents cmdThemChuong As System.Windows.Forms.Button
    Friend WithEvents grdTDN As FarPoint.Win.Spread.FpSpread
    Friend WithEvents grdTDN_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents cmdDong As System.Windows.Forms.Button
    Friend WithEvents cmdUnderline As System.Windows.Forms.Button
    Friend WithEvents cmdItalic As System.Windows.Forms.Button
    Friend WithEvents cmdBold As System.Windows.Forms.Button
End Class

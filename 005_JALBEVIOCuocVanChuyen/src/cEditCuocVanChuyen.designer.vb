<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class cEditCuocVanChuyen
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.FpSpread1 = New FarPoint.Win.Spread.FpSpread
        Me.FpSpread1_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.GbTxt = New System.Windows.Forms.GroupBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.TxtPTVC = New JALBEVIO.CuocVanChuyen.cNewTextBox
        Me.TxtCuLy = New JALBEVIO.CuocVanChuyen.cNewTextBox
        Me.TxtCuoc = New JALBEVIO.CuocVanChuyen.cNewTextBox
        Me.TxtLoaiDuong = New JALBEVIO.CuocVanChuyen.cNewTextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.BtXoa = New System.Windows.Forms.Button
        Me.BtSua = New System.Windows.Forms.Button
        Me.BtThem = New System.Windows.Forms.Button
        Me.LinkCuocDacBiet = New System.Windows.Forms.LinkLabel
        Me.CbBieuCuoc = New System.Windows.Forms.ComboBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Cbtinh = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.PMain = New System.Windows.Forms.Panel
        Me.PanelFp = New System.Windows.Forms.Panel
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.PanelText = New System.Windows.Forms.Panel
        Me.btDongMo = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.TextBox2 = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.LinkXoaBieuCuoc = New System.Windows.Forms.LinkLabel
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel
        CType(Me.FpSpread1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpSpread1_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GbTxt.SuspendLayout()
        Me.PMain.SuspendLayout()
        Me.PanelFp.SuspendLayout()
        Me.PanelText.SuspendLayout()
        Me.SuspendLayout()
        '
        'FpSpread1
        '
        Me.FpSpread1.AccessibleDescription = "FpSpread1"
        Me.FpSpread1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.FpSpread1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FpSpread1.EditModeReplace = True
        Me.FpSpread1.Location = New System.Drawing.Point(0, 0)
        Me.FpSpread1.Name = "FpSpread1"
        Me.FpSpread1.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.FpSpread1_Sheet1})
        Me.FpSpread1.Size = New System.Drawing.Size(791, 339)
        Me.FpSpread1.TabIndex = 0
        '
        'FpSpread1_Sheet1
        '
        Me.FpSpread1_Sheet1.Reset()
        Me.FpSpread1_Sheet1.SheetName = "Sheet1"
        Me.FpSpread1_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.FpSpread1_Sheet1.ColumnCount = 20
        Me.FpSpread1_Sheet1.RowCount = 30
        Me.FpSpread1_Sheet1.DefaultStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FpSpread1_Sheet1.DefaultStyle.Locked = False
        Me.FpSpread1_Sheet1.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.FpSpread1_Sheet1.DefaultStyle.Parent = "DataAreaDefault"
        Me.FpSpread1_Sheet1.GrayAreaBackColor = System.Drawing.Color.GhostWhite
        Me.FpSpread1_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'GbTxt
        '
        Me.GbTxt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GbTxt.Controls.Add(Me.Label7)
        Me.GbTxt.Controls.Add(Me.Label3)
        Me.GbTxt.Controls.Add(Me.TxtPTVC)
        Me.GbTxt.Controls.Add(Me.TxtCuLy)
        Me.GbTxt.Controls.Add(Me.TxtCuoc)
        Me.GbTxt.Controls.Add(Me.TxtLoaiDuong)
        Me.GbTxt.Controls.Add(Me.Label4)
        Me.GbTxt.Controls.Add(Me.Label10)
        Me.GbTxt.Controls.Add(Me.BtXoa)
        Me.GbTxt.Controls.Add(Me.BtSua)
        Me.GbTxt.Controls.Add(Me.BtThem)
        Me.GbTxt.Location = New System.Drawing.Point(0, -3)
        Me.GbTxt.Name = "GbTxt"
        Me.GbTxt.Size = New System.Drawing.Size(791, 93)
        Me.GbTxt.TabIndex = 0
        Me.GbTxt.TabStop = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(32, 62)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(34, 13)
        Me.Label7.TabIndex = 42
        Me.Label7.Text = "Cự Ly"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(32, 25)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(82, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "PT Vận Chuyển"
        '
        'TxtPTVC
        '
        Me.TxtPTVC.BackColorError = System.Drawing.Color.Empty
        Me.TxtPTVC.ChoPhepSoAm = False
        Me.TxtPTVC.DelayTooltip = 1500
        Me.TxtPTVC.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtPTVC.Kieu = JALBEVIO.CuocVanChuyen.cNewTextBox.Validates.KhongRong
        Me.TxtPTVC.Location = New System.Drawing.Point(119, 21)
        Me.TxtPTVC.MessengerErr = "Tên phương tiện vận chuyển không thể để trống"
        Me.TxtPTVC.Name = "TxtPTVC"
        Me.TxtPTVC.Size = New System.Drawing.Size(107, 21)
        Me.TxtPTVC.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.TxtPTVC, "Phương tiện vận chuyển")
        Me.TxtPTVC.ViTriHienLoi = New System.Drawing.Point(100, 10)
        '
        'TxtCuLy
        '
        Me.TxtCuLy.BackColorError = System.Drawing.Color.Empty
        Me.TxtCuLy.ChoPhepSoAm = False
        Me.TxtCuLy.DelayTooltip = 1500
        Me.TxtCuLy.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtCuLy.Kieu = JALBEVIO.CuocVanChuyen.cNewTextBox.Validates.OnlyNumeric
        Me.TxtCuLy.Location = New System.Drawing.Point(119, 57)
        Me.TxtCuLy.MaxLength = 9
        Me.TxtCuLy.MessengerErr = " Cự ly phải là 1 số khác 0"
        Me.TxtCuLy.Name = "TxtCuLy"
        Me.TxtCuLy.Size = New System.Drawing.Size(107, 21)
        Me.TxtCuLy.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.TxtCuLy, "Cự ly vận chuyển")
        Me.TxtCuLy.ViTriHienLoi = New System.Drawing.Point(100, 10)
        '
        'TxtCuoc
        '
        Me.TxtCuoc.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtCuoc.BackColorError = System.Drawing.Color.Empty
        Me.TxtCuoc.ChoPhepSoAm = False
        Me.TxtCuoc.DelayTooltip = 1500
        Me.TxtCuoc.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtCuoc.Kieu = JALBEVIO.CuocVanChuyen.cNewTextBox.Validates.OnlyNumeric
        Me.TxtCuoc.Location = New System.Drawing.Point(569, 57)
        Me.TxtCuoc.MaxLength = 9
        Me.TxtCuoc.MessengerErr = "Giá cước là một số"
        Me.TxtCuoc.Name = "TxtCuoc"
        Me.TxtCuoc.Size = New System.Drawing.Size(107, 21)
        Me.TxtCuoc.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.TxtCuoc, "Giá cước ứng vói loại đường")
        Me.TxtCuoc.ViTriHienLoi = New System.Drawing.Point(100, 10)
        '
        'TxtLoaiDuong
        '
        Me.TxtLoaiDuong.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtLoaiDuong.BackColorError = System.Drawing.Color.Empty
        Me.TxtLoaiDuong.ChoPhepSoAm = False
        Me.TxtLoaiDuong.DelayTooltip = 1500
        Me.TxtLoaiDuong.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtLoaiDuong.Kieu = JALBEVIO.CuocVanChuyen.cNewTextBox.Validates.KhongRong
        Me.TxtLoaiDuong.Location = New System.Drawing.Point(569, 21)
        Me.TxtLoaiDuong.MaxLength = 9
        Me.TxtLoaiDuong.MessengerErr = "Loại đường không được bỏ trống"
        Me.TxtLoaiDuong.Name = "TxtLoaiDuong"
        Me.TxtLoaiDuong.Size = New System.Drawing.Size(107, 21)
        Me.TxtLoaiDuong.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.TxtLoaiDuong, "Loại đường")
        Me.TxtLoaiDuong.ViTriHienLoi = New System.Drawing.Point(100, 10)
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(502, 62)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(32, 13)
        Me.Label4.TabIndex = 46
        Me.Label4.Text = "Cước"
        '
        'Label10
        '
        Me.Label10.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(502, 25)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(61, 13)
        Me.Label10.TabIndex = 45
        Me.Label10.Text = "Loại đường"
        '
        'BtXoa
        '
        Me.BtXoa.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtXoa.Image = My.Resources.Resources.del
        Me.BtXoa.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtXoa.Location = New System.Drawing.Point(709, 65)
        Me.BtXoa.Name = "BtXoa"
        Me.BtXoa.Size = New System.Drawing.Size(60, 23)
        Me.BtXoa.TabIndex = 10
        Me.BtXoa.Text = "&Xóa"
        Me.BtXoa.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.BtXoa.UseVisualStyleBackColor = True
        '
        'BtSua
        '
        Me.BtSua.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtSua.Image = My.Resources.Resources.edit
        Me.BtSua.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtSua.Location = New System.Drawing.Point(709, 39)
        Me.BtSua.Name = "BtSua"
        Me.BtSua.Size = New System.Drawing.Size(60, 23)
        Me.BtSua.TabIndex = 9
        Me.BtSua.Text = "&Sửa"
        Me.BtSua.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.BtSua.UseVisualStyleBackColor = True
        '
        'BtThem
        '
        Me.BtThem.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtThem.Image = My.Resources.Resources.add
        Me.BtThem.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtThem.Location = New System.Drawing.Point(709, 10)
        Me.BtThem.Name = "BtThem"
        Me.BtThem.Size = New System.Drawing.Size(60, 23)
        Me.BtThem.TabIndex = 8
        Me.BtThem.Text = "&Thêm"
        Me.BtThem.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.BtThem.UseVisualStyleBackColor = True
        '
        'LinkCuocDacBiet
        '
        Me.LinkCuocDacBiet.ActiveLinkColor = System.Drawing.Color.Blue
        Me.LinkCuocDacBiet.AutoSize = True
        Me.LinkCuocDacBiet.DisabledLinkColor = System.Drawing.Color.Black
        Me.LinkCuocDacBiet.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LinkCuocDacBiet.LinkArea = New System.Windows.Forms.LinkArea(0, 18)
        Me.LinkCuocDacBiet.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkCuocDacBiet.LinkColor = System.Drawing.Color.Blue
        Me.LinkCuocDacBiet.Location = New System.Drawing.Point(256, 18)
        Me.LinkCuocDacBiet.Name = "LinkCuocDacBiet"
        Me.LinkCuocDacBiet.Size = New System.Drawing.Size(97, 13)
        Me.LinkCuocDacBiet.TabIndex = 2
        Me.LinkCuocDacBiet.TabStop = True
        Me.LinkCuocDacBiet.Text = "Biểu cước đặc biệt"
        Me.LinkCuocDacBiet.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.LinkCuocDacBiet, "Chỉnh sửa biểu cước đặc biệt ")
        Me.LinkCuocDacBiet.VisitedLinkColor = System.Drawing.Color.Black
        '
        'CbBieuCuoc
        '
        Me.CbBieuCuoc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CbBieuCuoc.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CbBieuCuoc.FormattingEnabled = True
        Me.CbBieuCuoc.Location = New System.Drawing.Point(570, 16)
        Me.CbBieuCuoc.Name = "CbBieuCuoc"
        Me.CbBieuCuoc.Size = New System.Drawing.Size(111, 23)
        Me.CbBieuCuoc.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.CbBieuCuoc, "Chọn biểu cước muốn dùng")
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(512, 20)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(55, 13)
        Me.Label2.TabIndex = 13
        Me.Label2.Text = "Biểu cước"
        '
        'Cbtinh
        '
        Me.Cbtinh.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Cbtinh.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Cbtinh.Location = New System.Drawing.Point(391, 16)
        Me.Cbtinh.Name = "Cbtinh"
        Me.Cbtinh.Size = New System.Drawing.Size(113, 23)
        Me.Cbtinh.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.Cbtinh, "Chọn Tỉnh/Thành Phố muốn dùng biểu cước")
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(359, 21)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(28, 13)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "Tỉnh"
        '
        'PMain
        '
        Me.PMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PMain.Controls.Add(Me.PanelFp)
        Me.PMain.Controls.Add(Me.Splitter1)
        Me.PMain.Controls.Add(Me.PanelText)
        Me.PMain.Location = New System.Drawing.Point(5, 41)
        Me.PMain.Name = "PMain"
        Me.PMain.Size = New System.Drawing.Size(791, 464)
        Me.PMain.TabIndex = 5
        '
        'PanelFp
        '
        Me.PanelFp.Controls.Add(Me.FpSpread1)
        Me.PanelFp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelFp.Location = New System.Drawing.Point(0, 125)
        Me.PanelFp.Name = "PanelFp"
        Me.PanelFp.Size = New System.Drawing.Size(791, 339)
        Me.PanelFp.TabIndex = 7
        '
        'Splitter1
        '
        Me.Splitter1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter1.Location = New System.Drawing.Point(0, 122)
        Me.Splitter1.MinExtra = 0
        Me.Splitter1.MinSize = 30
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(791, 3)
        Me.Splitter1.TabIndex = 1
        Me.Splitter1.TabStop = False
        '
        'PanelText
        '
        Me.PanelText.Controls.Add(Me.btDongMo)
        Me.PanelText.Controls.Add(Me.Button2)
        Me.PanelText.Controls.Add(Me.GbTxt)
        Me.PanelText.Controls.Add(Me.TextBox1)
        Me.PanelText.Controls.Add(Me.TextBox2)
        Me.PanelText.Controls.Add(Me.Label8)
        Me.PanelText.Controls.Add(Me.Label12)
        Me.PanelText.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelText.Location = New System.Drawing.Point(0, 0)
        Me.PanelText.Name = "PanelText"
        Me.PanelText.Size = New System.Drawing.Size(791, 122)
        Me.PanelText.TabIndex = 0
        '
        'btDongMo
        '
        Me.btDongMo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btDongMo.Font = New System.Drawing.Font("Wingdings 3", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.btDongMo.Image = My.Resources.Resources.An
        Me.btDongMo.Location = New System.Drawing.Point(769, 95)
        Me.btDongMo.Name = "btDongMo"
        Me.btDongMo.Size = New System.Drawing.Size(22, 25)
        Me.btDongMo.TabIndex = 46
        Me.ToolTip1.SetToolTip(Me.btDongMo, "Mở rộng")
        Me.btDongMo.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button2.Image = My.Resources.Resources.Refresh
        Me.Button2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button2.Location = New System.Drawing.Point(741, 95)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(22, 25)
        Me.Button2.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.Button2, "Hiển thị tất cả")
        Me.Button2.UseVisualStyleBackColor = True
        '
        'TextBox1
        '
        Me.TextBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1.Location = New System.Drawing.Point(450, 96)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(107, 21)
        Me.TextBox1.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.TextBox1, "Nhập tên phương tiện vận chuyển muốn tìm kiếm rồi Enter")
        '
        'TextBox2
        '
        Me.TextBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox2.Location = New System.Drawing.Point(623, 96)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(107, 21)
        Me.TextBox2.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.TextBox2, "Nhập cự ly muốn tìm kiếm rồi Enter")
        '
        'Label8
        '
        Me.Label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.Label8.Location = New System.Drawing.Point(279, 101)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(168, 13)
        Me.Label8.TabIndex = 5
        Me.Label8.Text = "Tìm phương tiện vận chuyển"
        '
        'Label12
        '
        Me.Label12.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.Label12.Location = New System.Drawing.Point(562, 100)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(58, 13)
        Me.Label12.TabIndex = 44
        Me.Label12.Text = "Tìm cự ly"
        '
        'LinkXoaBieuCuoc
        '
        Me.LinkXoaBieuCuoc.ActiveLinkColor = System.Drawing.Color.Blue
        Me.LinkXoaBieuCuoc.AutoSize = True
        Me.LinkXoaBieuCuoc.DisabledLinkColor = System.Drawing.Color.Black
        Me.LinkXoaBieuCuoc.Image = My.Resources.Resources.dead
        Me.LinkXoaBieuCuoc.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LinkXoaBieuCuoc.LinkArea = New System.Windows.Forms.LinkArea(6, 24)
        Me.LinkXoaBieuCuoc.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkXoaBieuCuoc.LinkColor = System.Drawing.Color.Blue
        Me.LinkXoaBieuCuoc.Location = New System.Drawing.Point(110, 18)
        Me.LinkXoaBieuCuoc.Name = "LinkXoaBieuCuoc"
        Me.LinkXoaBieuCuoc.Size = New System.Drawing.Size(140, 17)
        Me.LinkXoaBieuCuoc.TabIndex = 1
        Me.LinkXoaBieuCuoc.TabStop = True
        Me.LinkXoaBieuCuoc.Text = "      Xóa biểu cước &hiện thời"
        Me.LinkXoaBieuCuoc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.LinkXoaBieuCuoc, "Xóa biểu cước hiện thời")
        Me.LinkXoaBieuCuoc.UseCompatibleTextRendering = True
        Me.LinkXoaBieuCuoc.VisitedLinkColor = System.Drawing.Color.Black
        '
        'LinkLabel1
        '
        Me.LinkLabel1.ActiveLinkColor = System.Drawing.Color.Blue
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.DisabledLinkColor = System.Drawing.Color.Black
        Me.LinkLabel1.Image = My.Resources.Resources.add_
        Me.LinkLabel1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LinkLabel1.LinkArea = New System.Windows.Forms.LinkArea(6, 15)
        Me.LinkLabel1.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkLabel1.LinkColor = System.Drawing.Color.Blue
        Me.LinkLabel1.Location = New System.Drawing.Point(5, 18)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(103, 17)
        Me.LinkLabel1.TabIndex = 0
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "      Thêm biểu &cước"
        Me.LinkLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.LinkLabel1, "Thêm biểu cước mới")
        Me.LinkLabel1.UseCompatibleTextRendering = True
        Me.LinkLabel1.VisitedLinkColor = System.Drawing.Color.Black
        '
        'cEditCuocVanChuyen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.GhostWhite
        Me.ClientSize = New System.Drawing.Size(804, 509)
        Me.Controls.Add(Me.LinkCuocDacBiet)
        Me.Controls.Add(Me.PMain)
        Me.Controls.Add(Me.Cbtinh)
        Me.Controls.Add(Me.LinkXoaBieuCuoc)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.LinkLabel1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.CbBieuCuoc)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KeyPreview = True
        Me.MinimumSize = New System.Drawing.Size(686, 513)
        Me.Name = "cEditCuocVanChuyen"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Biểu cước vận chuyển"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.FpSpread1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpSpread1_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GbTxt.ResumeLayout(False)
        Me.GbTxt.PerformLayout()
        Me.PMain.ResumeLayout(False)
        Me.PanelFp.ResumeLayout(False)
        Me.PanelText.ResumeLayout(False)
        Me.PanelText.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents FpSpread1 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents FpSpread1_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents GbTxt As System.Windows.Forms.GroupBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TxtPTVC As JALBEVIO.CuocVanChuyen.cNewTextBox
    Friend WithEvents TxtCuLy As JALBEVIO.CuocVanChuyen.cNewTextBox
    Friend WithEvents TxtCuoc As JALBEVIO.CuocVanChuyen.cNewTextBox
    Friend WithEvents TxtLoaiDuong As JALBEVIO.CuocVanChuyen.cNewTextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents CbBieuCuoc As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Cbtinh As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents BtThem As System.Windows.Forms.Button
    Friend WithEvents BtSua As System.Windows.Forms.Button
    Friend WithEvents PMain As System.Windows.Forms.Panel
    Friend WithEvents PanelText As System.Windows.Forms.Panel
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents PanelFp As System.Windows.Forms.Panel
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents BtXoa As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkXoaBieuCuoc As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkCuocDacBiet As System.Windows.Forms.LinkLabel
    Friend WithEvents btDongMo As System.Windows.Forms.Button


End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class cEditCuocDacBiet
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(cEditCuocDacBiet))
        Dim TipAppearance2 As FarPoint.Win.Spread.TipAppearance = New FarPoint.Win.Spread.TipAppearance()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.PnelMain = New System.Windows.Forms.Panel()
        Me.PanelFPDM = New System.Windows.Forms.Panel()
        Me.PanelFp = New System.Windows.Forms.Panel()
        Me.FpSpread1 = New FarPoint.Win.Spread.FpSpread()
        Me.Splitter1 = New System.Windows.Forms.Splitter()
        Me.PanelText = New System.Windows.Forms.Panel()
        Me.btDongMo = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.BtnThem = New System.Windows.Forms.Button()
        Me.ComboDonVi = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.BtnXoa = New System.Windows.Forms.Button()
        Me.BtnSua = New System.Windows.Forms.Button()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.LinkTaoBieuCuoc = New System.Windows.Forms.LinkLabel()
        Me.LinkXoaBieuCuoc = New System.Windows.Forms.LinkLabel()
        Me.LbelChuaCo = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.SheetCuocDacBiet = New FarPoint.Win.Spread.SheetView()
        Me.TxtGiaTri = New JALBEVIO.CuocVanChuyen.cNewTextBox()
        Me.TxtTen = New JALBEVIO.CuocVanChuyen.cNewTextBox()
        Me.Txtma = New JALBEVIO.CuocVanChuyen.cNewTextBox()
        Me.PnelMain.SuspendLayout()
        Me.PanelFPDM.SuspendLayout()
        Me.PanelFp.SuspendLayout()
        CType(Me.FpSpread1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelText.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.SheetCuocDacBiet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(488, 23)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(38, 13)
        Me.Label6.TabIndex = 29
        Me.Label6.Text = "Giá Trị"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(11, 23)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(94, 13)
        Me.Label7.TabIndex = 30
        Me.Label7.Text = "Mã Cước Đặc Biệt"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(11, 56)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(98, 13)
        Me.Label9.TabIndex = 32
        Me.Label9.Text = "Tên Cước Đặc Biệt"
        '
        'PnelMain
        '
        Me.PnelMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PnelMain.Controls.Add(Me.PanelFPDM)
        Me.PnelMain.Controls.Add(Me.Splitter1)
        Me.PnelMain.Controls.Add(Me.PanelText)
        Me.PnelMain.Location = New System.Drawing.Point(4, 26)
        Me.PnelMain.Name = "PnelMain"
        Me.PnelMain.Size = New System.Drawing.Size(791, 459)
        Me.PnelMain.TabIndex = 1
        '
        'PanelFPDM
        '
        Me.PanelFPDM.Controls.Add(Me.PanelFp)
        Me.PanelFPDM.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelFPDM.Location = New System.Drawing.Point(0, 130)
        Me.PanelFPDM.Name = "PanelFPDM"
        Me.PanelFPDM.Size = New System.Drawing.Size(791, 329)
        Me.PanelFPDM.TabIndex = 3
        '
        'PanelFp
        '
        Me.PanelFp.Controls.Add(Me.FpSpread1)
        Me.PanelFp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelFp.Location = New System.Drawing.Point(0, 0)
        Me.PanelFp.Name = "PanelFp"
        Me.PanelFp.Size = New System.Drawing.Size(791, 329)
        Me.PanelFp.TabIndex = 7
        '
        'FpSpread1
        '
        Me.FpSpread1.About = "2.5.2013.2005"
        Me.FpSpread1.AccessibleDescription = "FpSpread1"
        Me.FpSpread1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.FpSpread1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FpSpread1.EditModeReplace = True
        Me.FpSpread1.Location = New System.Drawing.Point(0, 0)
        Me.FpSpread1.Name = "FpSpread1"
        Me.FpSpread1.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.SheetCuocDacBiet})
        Me.FpSpread1.Size = New System.Drawing.Size(791, 329)
        Me.FpSpread1.TabIndex = 0
        TipAppearance2.BackColor = System.Drawing.SystemColors.Info
        TipAppearance2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        TipAppearance2.ForeColor = System.Drawing.SystemColors.InfoText
        Me.FpSpread1.TextTipAppearance = TipAppearance2
        '
        'Splitter1
        '
        Me.Splitter1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter1.Location = New System.Drawing.Point(0, 127)
        Me.Splitter1.MinExtra = 12
        Me.Splitter1.MinSize = 0
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(791, 3)
        Me.Splitter1.TabIndex = 2
        Me.Splitter1.TabStop = False
        '
        'PanelText
        '
        Me.PanelText.Controls.Add(Me.btDongMo)
        Me.PanelText.Controls.Add(Me.Button2)
        Me.PanelText.Controls.Add(Me.GroupBox1)
        Me.PanelText.Controls.Add(Me.TextBox2)
        Me.PanelText.Controls.Add(Me.Label8)
        Me.PanelText.Controls.Add(Me.TextBox1)
        Me.PanelText.Controls.Add(Me.Label12)
        Me.PanelText.Dock = System.Windows.Forms.DockStyle.Top
        Me.PanelText.Location = New System.Drawing.Point(0, 0)
        Me.PanelText.Name = "PanelText"
        Me.PanelText.Size = New System.Drawing.Size(791, 127)
        Me.PanelText.TabIndex = 0
        '
        'btDongMo
        '
        Me.btDongMo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btDongMo.Font = New System.Drawing.Font("Wingdings 3", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(2, Byte))
        Me.btDongMo.Image = Global.JALBEVIO.CuocVanChuyen.My.Resources.Resources.An
        Me.btDongMo.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btDongMo.Location = New System.Drawing.Point(768, 100)
        Me.btDongMo.Name = "btDongMo"
        Me.btDongMo.Size = New System.Drawing.Size(23, 25)
        Me.btDongMo.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.btDongMo, "Mở rộng")
        Me.btDongMo.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button2.Image = CType(resources.GetObject("Button2.Image"), System.Drawing.Image)
        Me.Button2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button2.Location = New System.Drawing.Point(740, 101)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(22, 25)
        Me.Button2.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.Button2, "Hiển thị tất cả")
        Me.Button2.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.TxtGiaTri)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.BtnThem)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.TxtTen)
        Me.GroupBox1.Controls.Add(Me.Txtma)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.ComboDonVi)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.BtnXoa)
        Me.GroupBox1.Controls.Add(Me.BtnSua)
        Me.GroupBox1.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(791, 95)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'BtnThem
        '
        Me.BtnThem.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnThem.Image = Global.JALBEVIO.CuocVanChuyen.My.Resources.Resources.add
        Me.BtnThem.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnThem.Location = New System.Drawing.Point(713, 11)
        Me.BtnThem.Name = "BtnThem"
        Me.BtnThem.Size = New System.Drawing.Size(60, 23)
        Me.BtnThem.TabIndex = 4
        Me.BtnThem.Text = "&Thêm"
        Me.BtnThem.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.BtnThem.UseVisualStyleBackColor = True
        '
        'ComboDonVi
        '
        Me.ComboDonVi.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboDonVi.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboDonVi.Font = New System.Drawing.Font("CD Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboDonVi.FormattingEnabled = True
        Me.ComboDonVi.Items.AddRange(New Object() {"%", "®ång"})
        Me.ComboDonVi.Location = New System.Drawing.Point(558, 52)
        Me.ComboDonVi.Name = "ComboDonVi"
        Me.ComboDonVi.Size = New System.Drawing.Size(120, 23)
        Me.ComboDonVi.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.ComboDonVi, "Đơn vị tính")
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(488, 56)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(60, 13)
        Me.Label1.TabIndex = 33
        Me.Label1.Text = "Đơn vị tính"
        '
        'BtnXoa
        '
        Me.BtnXoa.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnXoa.Image = Global.JALBEVIO.CuocVanChuyen.My.Resources.Resources.del
        Me.BtnXoa.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnXoa.Location = New System.Drawing.Point(713, 67)
        Me.BtnXoa.Name = "BtnXoa"
        Me.BtnXoa.Size = New System.Drawing.Size(60, 23)
        Me.BtnXoa.TabIndex = 6
        Me.BtnXoa.Text = "&Xóa"
        Me.BtnXoa.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.BtnXoa.UseVisualStyleBackColor = True
        '
        'BtnSua
        '
        Me.BtnSua.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnSua.Image = Global.JALBEVIO.CuocVanChuyen.My.Resources.Resources.edit
        Me.BtnSua.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnSua.Location = New System.Drawing.Point(713, 39)
        Me.BtnSua.Name = "BtnSua"
        Me.BtnSua.Size = New System.Drawing.Size(60, 23)
        Me.BtnSua.TabIndex = 5
        Me.BtnSua.Text = "&Sửa"
        Me.BtnSua.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.BtnSua.UseVisualStyleBackColor = True
        '
        'TextBox2
        '
        Me.TextBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox2.Font = New System.Drawing.Font("CD Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox2.Location = New System.Drawing.Point(622, 101)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(107, 23)
        Me.TextBox2.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.TextBox2, "Nhập mã cước muốn tìm kiếm rồi Enter")
        '
        'Label8
        '
        Me.Label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.Label8.Location = New System.Drawing.Point(342, 107)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(79, 13)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "Tìm mã cước"
        '
        'TextBox1
        '
        Me.TextBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox1.Font = New System.Drawing.Font("CD Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1.Location = New System.Drawing.Point(424, 101)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(107, 23)
        Me.TextBox1.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.TextBox1, "Nhập mã cước muốn tìm kiếm rồi Enter")
        '
        'Label12
        '
        Me.Label12.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.Label12.Location = New System.Drawing.Point(539, 107)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(81, 13)
        Me.Label12.TabIndex = 44
        Me.Label12.Text = "Tìm tên cước"
        '
        'LinkTaoBieuCuoc
        '
        Me.LinkTaoBieuCuoc.ActiveLinkColor = System.Drawing.Color.Blue
        Me.LinkTaoBieuCuoc.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LinkTaoBieuCuoc.AutoSize = True
        Me.LinkTaoBieuCuoc.DisabledLinkColor = System.Drawing.Color.Black
        Me.LinkTaoBieuCuoc.Image = Global.JALBEVIO.CuocVanChuyen.My.Resources.Resources.add_
        Me.LinkTaoBieuCuoc.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LinkTaoBieuCuoc.LinkArea = New System.Windows.Forms.LinkArea(6, 18)
        Me.LinkTaoBieuCuoc.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkTaoBieuCuoc.LinkColor = System.Drawing.Color.Blue
        Me.LinkTaoBieuCuoc.Location = New System.Drawing.Point(675, 6)
        Me.LinkTaoBieuCuoc.Name = "LinkTaoBieuCuoc"
        Me.LinkTaoBieuCuoc.Size = New System.Drawing.Size(114, 17)
        Me.LinkTaoBieuCuoc.TabIndex = 0
        Me.LinkTaoBieuCuoc.TabStop = True
        Me.LinkTaoBieuCuoc.Text = "      Tạo biểu &cước mới"
        Me.LinkTaoBieuCuoc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.LinkTaoBieuCuoc, "Tạo biểu cước đặc biệt mới")
        Me.LinkTaoBieuCuoc.UseCompatibleTextRendering = True
        Me.LinkTaoBieuCuoc.VisitedLinkColor = System.Drawing.Color.Black
        '
        'LinkXoaBieuCuoc
        '
        Me.LinkXoaBieuCuoc.ActiveLinkColor = System.Drawing.Color.Blue
        Me.LinkXoaBieuCuoc.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LinkXoaBieuCuoc.AutoSize = True
        Me.LinkXoaBieuCuoc.DisabledLinkColor = System.Drawing.Color.Black
        Me.LinkXoaBieuCuoc.Image = Global.JALBEVIO.CuocVanChuyen.My.Resources.Resources.dead
        Me.LinkXoaBieuCuoc.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LinkXoaBieuCuoc.LinkArea = New System.Windows.Forms.LinkArea(6, 24)
        Me.LinkXoaBieuCuoc.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkXoaBieuCuoc.LinkColor = System.Drawing.Color.Blue
        Me.LinkXoaBieuCuoc.Location = New System.Drawing.Point(648, 6)
        Me.LinkXoaBieuCuoc.Name = "LinkXoaBieuCuoc"
        Me.LinkXoaBieuCuoc.Size = New System.Drawing.Size(140, 17)
        Me.LinkXoaBieuCuoc.TabIndex = 0
        Me.LinkXoaBieuCuoc.TabStop = True
        Me.LinkXoaBieuCuoc.Text = "      Xóa biểu cước &hiện thời"
        Me.LinkXoaBieuCuoc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.LinkXoaBieuCuoc, "Xóa biểu cước hiện thời")
        Me.LinkXoaBieuCuoc.UseCompatibleTextRendering = True
        Me.LinkXoaBieuCuoc.VisitedLinkColor = System.Drawing.Color.Black
        '
        'LbelChuaCo
        '
        Me.LbelChuaCo.AutoSize = True
        Me.LbelChuaCo.ForeColor = System.Drawing.Color.Red
        Me.LbelChuaCo.Location = New System.Drawing.Point(29, 71)
        Me.LbelChuaCo.Name = "LbelChuaCo"
        Me.LbelChuaCo.Size = New System.Drawing.Size(433, 13)
        Me.LbelChuaCo.TabIndex = 52
        Me.LbelChuaCo.Text = "Hiện chưa có Biểu Cước Đặc Biệt để tạo Biểu Cước Đặc Biệt nhấn nút Tạo biểu cước " & _
            "mới"
        Me.LbelChuaCo.Visible = False
        '
        'SheetCuocDacBiet
        '
        Me.SheetCuocDacBiet.Reset()
        Me.SheetCuocDacBiet.SheetName = "Sheet1"
        ' Formulas and custom names must be loaded with R1C1 reference style
        Me.SheetCuocDacBiet.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.SheetCuocDacBiet.ColumnCount = 10
        Me.SheetCuocDacBiet.RowCount = 30
        Me.SheetCuocDacBiet.DefaultStyle.Font = New System.Drawing.Font("CD Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SheetCuocDacBiet.DefaultStyle.Locked = False
        Me.SheetCuocDacBiet.DefaultStyle.Parent = "DataAreaDefault"
        Me.SheetCuocDacBiet.GrayAreaBackColor = System.Drawing.Color.GhostWhite
        ' Formulas and custom names must be saved with R1C1 reference style
        Me.SheetCuocDacBiet.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'TxtGiaTri
        '
        Me.TxtGiaTri.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtGiaTri.BackColorError = System.Drawing.Color.Empty
        Me.TxtGiaTri.ChoPhepSoAm = True
        Me.TxtGiaTri.DelayTooltip = 1500
        Me.TxtGiaTri.Font = New System.Drawing.Font("CD Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtGiaTri.Kieu = JALBEVIO.CuocVanChuyen.cNewTextBox.Validates.DauChamDong
        Me.TxtGiaTri.Location = New System.Drawing.Point(558, 20)
        Me.TxtGiaTri.MaxLength = 20
        Me.TxtGiaTri.MessengerErr = "Giá trị là mốt số khác 0"
        Me.TxtGiaTri.Name = "TxtGiaTri"
        Me.TxtGiaTri.Size = New System.Drawing.Size(120, 23)
        Me.TxtGiaTri.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.TxtGiaTri, "Giá trị cước đặc biệt")
        Me.TxtGiaTri.ViTriHienLoi = New System.Drawing.Point(100, 10)
        '
        'TxtTen
        '
        Me.TxtTen.BackColorError = System.Drawing.Color.Empty
        Me.TxtTen.ChoPhepSoAm = False
        Me.TxtTen.DelayTooltip = 1500
        Me.TxtTen.Font = New System.Drawing.Font("CD Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtTen.Kieu = JALBEVIO.CuocVanChuyen.cNewTextBox.Validates.KhongRong
        Me.TxtTen.Location = New System.Drawing.Point(115, 53)
        Me.TxtTen.MaxLength = 255
        Me.TxtTen.MessengerErr = "Tên cước đặc biệt không thể bỏ trống"
        Me.TxtTen.Name = "TxtTen"
        Me.TxtTen.Size = New System.Drawing.Size(118, 23)
        Me.TxtTen.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.TxtTen, "Tên cước đặc biệt")
        Me.TxtTen.ViTriHienLoi = New System.Drawing.Point(100, 10)
        '
        'Txtma
        '
        Me.Txtma.BackColorError = System.Drawing.Color.Empty
        Me.Txtma.ChoPhepSoAm = False
        Me.Txtma.DelayTooltip = 1500
        Me.Txtma.Font = New System.Drawing.Font("CD Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Txtma.Kieu = JALBEVIO.CuocVanChuyen.cNewTextBox.Validates.KhongRong
        Me.Txtma.Location = New System.Drawing.Point(116, 20)
        Me.Txtma.MaxLength = 50
        Me.Txtma.MessengerErr = "Mã cước đặc biệt không thể bỏ trống"
        Me.Txtma.Name = "Txtma"
        Me.Txtma.Size = New System.Drawing.Size(118, 23)
        Me.Txtma.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.Txtma, "Mã cước đặc biệt")
        Me.Txtma.ViTriHienLoi = New System.Drawing.Point(100, 10)
        '
        'cEditCuocDacBiet
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.GhostWhite
        Me.ClientSize = New System.Drawing.Size(800, 490)
        Me.Controls.Add(Me.LinkXoaBieuCuoc)
        Me.Controls.Add(Me.PnelMain)
        Me.Controls.Add(Me.LbelChuaCo)
        Me.Controls.Add(Me.LinkTaoBieuCuoc)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.KeyPreview = True
        Me.Name = "cEditCuocDacBiet"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Cước đặc biệt"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.PnelMain.ResumeLayout(False)
        Me.PanelFPDM.ResumeLayout(False)
        Me.PanelFp.ResumeLayout(False)
        CType(Me.FpSpread1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelText.ResumeLayout(False)
        Me.PanelText.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.SheetCuocDacBiet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TxtLoaiDuong As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents BtnThem As System.Windows.Forms.Button
    Friend WithEvents BtnSua As System.Windows.Forms.Button
    Friend WithEvents PnelMain As System.Windows.Forms.Panel
    Friend WithEvents LbelChuaCo As System.Windows.Forms.Label
    Friend WithEvents PanelText As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ComboDonVi As System.Windows.Forms.ComboBox
    Friend WithEvents Txtma As JALBEVIO.CuocVanChuyen.cNewTextBox
    Friend WithEvents TxtTen As JALBEVIO.CuocVanChuyen.cNewTextBox
    Friend WithEvents TxtGiaTri As JALBEVIO.CuocVanChuyen.cNewTextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents FpSpread1 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents SheetCuocDacBiet As FarPoint.Win.Spread.SheetView
    Friend WithEvents PanelFPDM As System.Windows.Forms.Panel
    Friend WithEvents PanelFp As System.Windows.Forms.Panel
    Friend WithEvents BtnXoa As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents LinkXoaBieuCuoc As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkTaoBieuCuoc As System.Windows.Forms.LinkLabel
    Friend WithEvents btDongMo As System.Windows.Forms.Button
End Class

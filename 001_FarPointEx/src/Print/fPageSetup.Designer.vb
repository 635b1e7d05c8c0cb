Namespace Print
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class fPageSetup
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(fPageSetup))
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.NumSoTrangDT = New System.Windows.Forms.NumericUpDown
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.ComboBox2 = New System.Windows.Forms.ComboBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.ComboBox1 = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.NumMoRong = New System.Windows.Forms.NumericUpDown
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.NumLamVua = New System.Windows.Forms.NumericUpDown
        Me.RadioButton4 = New System.Windows.Forms.RadioButton
        Me.NumTyle = New System.Windows.Forms.NumericUpDown
        Me.RdoChiemTyLe = New System.Windows.Forms.RadioButton
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.BtnXemTruoc1 = New System.Windows.Forms.Button
        Me.BtnIn1 = New System.Windows.Forms.Button
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.RdoDoc = New System.Windows.Forms.RadioButton
        Me.RdoNgang = New System.Windows.Forms.RadioButton
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.Label36 = New System.Windows.Forms.Label
        Me.Label35 = New System.Windows.Forms.Label
        Me.Label34 = New System.Windows.Forms.Label
        Me.Label33 = New System.Windows.Forms.Label
        Me.Label32 = New System.Windows.Forms.Label
        Me.Label31 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.NumFo = New System.Windows.Forms.NumericUpDown
        Me.Label14 = New System.Windows.Forms.Label
        Me.NumHe = New System.Windows.Forms.NumericUpDown
        Me.Label13 = New System.Windows.Forms.Label
        Me.NumPhai = New System.Windows.Forms.NumericUpDown
        Me.Label12 = New System.Windows.Forms.Label
        Me.NumDuoi = New System.Windows.Forms.NumericUpDown
        Me.Label11 = New System.Windows.Forms.Label
        Me.NumTrai = New System.Windows.Forms.NumericUpDown
        Me.Label10 = New System.Windows.Forms.Label
        Me.NumTren = New System.Windows.Forms.NumericUpDown
        Me.PicLeTrang = New System.Windows.Forms.PictureBox
        Me.ChkDoc = New System.Windows.Forms.CheckBox
        Me.ChkNgang = New System.Windows.Forms.CheckBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.BtnXemTruoc2 = New System.Windows.Forms.Button
        Me.BtnIn2 = New System.Windows.Forms.Button
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.PreviewFooter = New FarPointEx.Print.HeaderFoorterPreview
        Me.PreviewHeader = New FarPointEx.Print.HeaderFoorterPreview
        Me.BtnTieuDeDuoi = New System.Windows.Forms.Button
        Me.BtnTieuDeTren = New System.Windows.Forms.Button
        Me.Label17 = New System.Windows.Forms.Label
        Me.ComboBox4 = New System.Windows.Forms.ComboBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.ComboBox3 = New System.Windows.Forms.ComboBox
        Me.BtnXemTruoc3 = New System.Windows.Forms.Button
        Me.BtnIn3 = New System.Windows.Forms.Button
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.Label19 = New System.Windows.Forms.Label
        Me.TxtRColumns = New System.Windows.Forms.TextBox
        Me.TxtRRows = New System.Windows.Forms.TextBox
        Me.BtnC = New System.Windows.Forms.Button
        Me.BtnR = New System.Windows.Forms.Button
        Me.BtnP = New System.Windows.Forms.Button
        Me.TxtVungIn = New System.Windows.Forms.TextBox
        Me.PicSapXep = New System.Windows.Forms.PictureBox
        Me.RdoOver = New System.Windows.Forms.RadioButton
        Me.RdoDown = New System.Windows.Forms.RadioButton
        Me.Label30 = New System.Windows.Forms.Label
        Me.ChkLamVuaDongCot = New System.Windows.Forms.CheckBox
        Me.ChkDoBong = New System.Windows.Forms.CheckBox
        Me.ChkMau = New System.Windows.Forms.CheckBox
        Me.ChkoCoDuLieu = New System.Windows.Forms.CheckBox
        Me.ChkDuongVien = New System.Windows.Forms.CheckBox
        Me.ChkDuongLuoi = New System.Windows.Forms.CheckBox
        Me.ChkDongTieuDe = New System.Windows.Forms.CheckBox
        Me.ChkCotDieuDe = New System.Windows.Forms.CheckBox
        Me.Label29 = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.BtnXemTruoc4 = New System.Windows.Forms.Button
        Me.BtnIn4 = New System.Windows.Forms.Button
        Me.BtnDongY = New System.Windows.Forms.Button
        Me.BtnBoQua = New System.Windows.Forms.Button
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.NumSoTrangDT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumMoRong, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumLamVua, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumTyle, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        CType(Me.NumFo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumHe, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumPhai, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumDuoi, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumTrai, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumTren, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicLeTrang, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage4.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        CType(Me.PicSapXep, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Location = New System.Drawing.Point(6, 8)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(410, 377)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.NumSoTrangDT)
        Me.TabPage1.Controls.Add(Me.Label8)
        Me.TabPage1.Controls.Add(Me.Label7)
        Me.TabPage1.Controls.Add(Me.ComboBox2)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.ComboBox1)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.NumMoRong)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.NumLamVua)
        Me.TabPage1.Controls.Add(Me.RadioButton4)
        Me.TabPage1.Controls.Add(Me.NumTyle)
        Me.TabPage1.Controls.Add(Me.RdoChiemTyLe)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.BtnXemTruoc1)
        Me.TabPage1.Controls.Add(Me.BtnIn1)
        Me.TabPage1.Controls.Add(Me.Panel1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(402, 351)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Trang  "
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'NumSoTrangDT
        '
        Me.NumSoTrangDT.Location = New System.Drawing.Point(115, 235)
        Me.NumSoTrangDT.Maximum = New Decimal(New Integer() {-1530494977, 232830, 0, 0})
        Me.NumSoTrangDT.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumSoTrangDT.Name = "NumSoTrangDT"
        Me.NumSoTrangDT.Size = New System.Drawing.Size(64, 20)
        Me.NumSoTrangDT.TabIndex = 22
        Me.NumSoTrangDT.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(17, 239)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(77, 13)
        Me.Label8.TabIndex = 21
        Me.Label8.Text = "&Trang đầu tiên"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(17, 206)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(61, 13)
        Me.Label7.TabIndex = 20
        Me.Label7.Text = "Print &quality"
        '
        'ComboBox2
        '
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.Location = New System.Drawing.Point(87, 203)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(307, 21)
        Me.ComboBox2.TabIndex = 19
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(17, 179)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(47, 13)
        Me.Label6.TabIndex = 18
        Me.Label6.Text = "&Cỡ trang"
        '
        'ComboBox1
        '
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(87, 176)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(307, 21)
        Me.ComboBox1.TabIndex = 17
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(303, 128)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(24, 13)
        Me.Label5.TabIndex = 16
        Me.Label5.Text = "Tall"
        '
        'NumMoRong
        '
        Me.NumMoRong.Location = New System.Drawing.Point(239, 124)
        Me.NumMoRong.Maximum = New Decimal(New Integer() {99999, 0, 0, 0})
        Me.NumMoRong.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumMoRong.Name = "NumMoRong"
        Me.NumMoRong.Size = New System.Drawing.Size(63, 20)
        Me.NumMoRong.TabIndex = 15
        Me.NumMoRong.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(173, 126)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(65, 13)
        Me.Label4.TabIndex = 14
        Me.Label4.Text = "mở rộng với:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(173, 101)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(129, 13)
        Me.Label3.TabIndex = 13
        Me.Label3.Text = "% kích thước bình thường"
        '
        'NumLamVua
        '
        Me.NumLamVua.Location = New System.Drawing.Point(106, 124)
        Me.NumLamVua.Maximum = New Decimal(New Integer() {99999, 0, 0, 0})
        Me.NumLamVua.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumLamVua.Name = "NumLamVua"
        Me.NumLamVua.Size = New System.Drawing.Size(64, 20)
        Me.NumLamVua.TabIndex = 12
        Me.NumLamVua.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'RadioButton4
        '
        Me.RadioButton4.AutoSize = True
        Me.RadioButton4.Location = New System.Drawing.Point(20, 124)
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.Size = New System.Drawing.Size(69, 17)
        Me.RadioButton4.TabIndex = 11
        Me.RadioButton4.TabStop = True
        Me.RadioButton4.Text = "Làm &vừa:"
        Me.RadioButton4.UseVisualStyleBackColor = True
        '
        'NumTyle
        '
        Me.NumTyle.Location = New System.Drawing.Point(106, 98)
        Me.NumTyle.Maximum = New Decimal(New Integer() {400, 0, 0, 0})
        Me.NumTyle.Minimum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.NumTyle.Name = "NumTyle"
        Me.NumTyle.Size = New System.Drawing.Size(52, 20)
        Me.NumTyle.TabIndex = 10
        Me.NumTyle.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'RdoChiemTyLe
        '
        Me.RdoChiemTyLe.AutoSize = True
        Me.RdoChiemTyLe.Checked = True
        Me.RdoChiemTyLe.Location = New System.Drawing.Point(20, 98)
        Me.RdoChiemTyLe.Name = "RdoChiemTyLe"
        Me.RdoChiemTyLe.Size = New System.Drawing.Size(79, 17)
        Me.RdoChiemTyLe.TabIndex = 9
        Me.RdoChiemTyLe.TabStop = True
        Me.RdoChiemTyLe.Text = "Chiếm tỷ &lệ:"
        Me.RdoChiemTyLe.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label2.Location = New System.Drawing.Point(6, 77)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(30, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Tỷ lệ"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label1.Location = New System.Drawing.Point(6, 7)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(66, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Hướng trang"
        '
        'BtnXemTruoc1
        '
        Me.BtnXemTruoc1.Location = New System.Drawing.Point(312, 322)
        Me.BtnXemTruoc1.Name = "BtnXemTruoc1"
        Me.BtnXemTruoc1.Size = New System.Drawing.Size(75, 23)
        Me.BtnXemTruoc1.TabIndex = 2
        Me.BtnXemTruoc1.Text = "&Xem trước..."
        Me.BtnXemTruoc1.UseVisualStyleBackColor = True
        '
        'BtnIn1
        '
        Me.BtnIn1.Location = New System.Drawing.Point(231, 322)
        Me.BtnIn1.Name = "BtnIn1"
        Me.BtnIn1.Size = New System.Drawing.Size(75, 23)
        Me.BtnIn1.TabIndex = 0
        Me.BtnIn1.Text = "&In..."
        Me.BtnIn1.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.RdoDoc)
        Me.Panel1.Controls.Add(Me.RdoNgang)
        Me.Panel1.Controls.Add(Me.PictureBox1)
        Me.Panel1.Controls.Add(Me.PictureBox2)
        Me.Panel1.Location = New System.Drawing.Point(9, 7)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(385, 67)
        Me.Panel1.TabIndex = 23
        '
        'RdoDoc
        '
        Me.RdoDoc.AutoSize = True
        Me.RdoDoc.Location = New System.Drawing.Point(62, 23)
        Me.RdoDoc.Name = "RdoDoc"
        Me.RdoDoc.Size = New System.Drawing.Size(73, 17)
        Me.RdoDoc.TabIndex = 5
        Me.RdoDoc.TabStop = True
        Me.RdoDoc.Text = "Chiều &dọc"
        Me.RdoDoc.UseVisualStyleBackColor = True
        '
        'RdoNgang
        '
        Me.RdoNgang.AutoSize = True
        Me.RdoNgang.Location = New System.Drawing.Point(215, 23)
        Me.RdoNgang.Name = "RdoNgang"
        Me.RdoNgang.Size = New System.Drawing.Size(85, 17)
        Me.RdoNgang.TabIndex = 6
        Me.RdoNgang.TabStop = True
        Me.RdoNgang.Text = "Chiều &ngang"
        Me.RdoNgang.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(11, 19)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(27, 34)
        Me.PictureBox1.TabIndex = 7
        Me.PictureBox1.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = Global.FarPointEx.My.Resources.Resources.PictureBox1_Image
        Me.PictureBox2.Location = New System.Drawing.Point(162, 22)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(35, 27)
        Me.PictureBox2.TabIndex = 8
        Me.PictureBox2.TabStop = False
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Label36)
        Me.TabPage2.Controls.Add(Me.Label35)
        Me.TabPage2.Controls.Add(Me.Label34)
        Me.TabPage2.Controls.Add(Me.Label33)
        Me.TabPage2.Controls.Add(Me.Label32)
        Me.TabPage2.Controls.Add(Me.Label31)
        Me.TabPage2.Controls.Add(Me.Label15)
        Me.TabPage2.Controls.Add(Me.NumFo)
        Me.TabPage2.Controls.Add(Me.Label14)
        Me.TabPage2.Controls.Add(Me.NumHe)
        Me.TabPage2.Controls.Add(Me.Label13)
        Me.TabPage2.Controls.Add(Me.NumPhai)
        Me.TabPage2.Controls.Add(Me.Label12)
        Me.TabPage2.Controls.Add(Me.NumDuoi)
        Me.TabPage2.Controls.Add(Me.Label11)
        Me.TabPage2.Controls.Add(Me.NumTrai)
        Me.TabPage2.Controls.Add(Me.Label10)
        Me.TabPage2.Controls.Add(Me.NumTren)
        Me.TabPage2.Controls.Add(Me.PicLeTrang)
        Me.TabPage2.Controls.Add(Me.ChkDoc)
        Me.TabPage2.Controls.Add(Me.ChkNgang)
        Me.TabPage2.Controls.Add(Me.Label9)
        Me.TabPage2.Controls.Add(Me.BtnXemTruoc2)
        Me.TabPage2.Controls.Add(Me.BtnIn2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(402, 351)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Lề trang"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(124, 113)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(23, 13)
        Me.Label36.TabIndex = 28
        Me.Label36.Text = "mm"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(227, 217)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(23, 13)
        Me.Label35.TabIndex = 27
        Me.Label35.Text = "mm"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(340, 217)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(23, 13)
        Me.Label34.TabIndex = 26
        Me.Label34.Text = "mm"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(340, 113)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(23, 13)
        Me.Label33.TabIndex = 25
        Me.Label33.Text = "mm"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(224, 32)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(23, 13)
        Me.Label32.TabIndex = 24
        Me.Label32.Text = "mm"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(340, 32)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(23, 13)
        Me.Label31.TabIndex = 23
        Me.Label31.Text = "mm"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(278, 198)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(67, 13)
        Me.Label15.TabIndex = 22
        Me.Label15.Text = "Tiêu đề dưới"
        '
        'NumFo
        '
        Me.NumFo.Location = New System.Drawing.Point(281, 215)
        Me.NumFo.Maximum = New Decimal(New Integer() {99999999, 0, 0, 0})
        Me.NumFo.Name = "NumFo"
        Me.NumFo.Size = New System.Drawing.Size(56, 20)
        Me.NumFo.TabIndex = 21
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(278, 13)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(65, 13)
        Me.Label14.TabIndex = 20
        Me.Label14.Text = "T&iêu đề trên"
        '
        'NumHe
        '
        Me.NumHe.Location = New System.Drawing.Point(281, 30)
        Me.NumHe.Maximum = New Decimal(New Integer() {99999999, 0, 0, 0})
        Me.NumHe.Name = "NumHe"
        Me.NumHe.Size = New System.Drawing.Size(56, 20)
        Me.NumHe.TabIndex = 19
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(278, 94)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(28, 13)
        Me.Label13.TabIndex = 18
        Me.Label13.Text = "&Phải"
        '
        'NumPhai
        '
        Me.NumPhai.Location = New System.Drawing.Point(281, 111)
        Me.NumPhai.Maximum = New Decimal(New Integer() {99999999, 0, 0, 0})
        Me.NumPhai.Name = "NumPhai"
        Me.NumPhai.Size = New System.Drawing.Size(56, 20)
        Me.NumPhai.TabIndex = 17
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(162, 198)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(29, 13)
        Me.Label12.TabIndex = 16
        Me.Label12.Text = "&Dưới"
        '
        'NumDuoi
        '
        Me.NumDuoi.Location = New System.Drawing.Point(165, 215)
        Me.NumDuoi.Maximum = New Decimal(New Integer() {99999999, 0, 0, 0})
        Me.NumDuoi.Name = "NumDuoi"
        Me.NumDuoi.Size = New System.Drawing.Size(56, 20)
        Me.NumDuoi.TabIndex = 15
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(63, 94)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(25, 13)
        Me.Label11.TabIndex = 14
        Me.Label11.Text = "T&rái"
        '
        'NumTrai
        '
        Me.NumTrai.Location = New System.Drawing.Point(66, 111)
        Me.NumTrai.Maximum = New Decimal(New Integer() {99999999, 0, 0, 0})
        Me.NumTrai.Name = "NumTrai"
        Me.NumTrai.Size = New System.Drawing.Size(56, 20)
        Me.NumTrai.TabIndex = 13
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(162, 13)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(29, 13)
        Me.Label10.TabIndex = 12
        Me.Label10.Text = "&Trên"
        '
        'NumTren
        '
        Me.NumTren.Location = New System.Drawing.Point(165, 30)
        Me.NumTren.Maximum = New Decimal(New Integer() {99999999, 0, 0, 0})
        Me.NumTren.Name = "NumTren"
        Me.NumTren.Size = New System.Drawing.Size(56, 20)
        Me.NumTren.TabIndex = 11
        '
        'PicLeTrang
        '
        Me.PicLeTrang.Image = Global.FarPointEx.My.Resources.Resources.D
        Me.PicLeTrang.Location = New System.Drawing.Point(156, 57)
        Me.PicLeTrang.Margin = New System.Windows.Forms.Padding(0)
        Me.PicLeTrang.Name = "PicLeTrang"
        Me.PicLeTrang.Size = New System.Drawing.Size(102, 135)
        Me.PicLeTrang.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PicLeTrang.TabIndex = 9
        Me.PicLeTrang.TabStop = False
        '
        'ChkDoc
        '
        Me.ChkDoc.AutoSize = True
        Me.ChkDoc.Location = New System.Drawing.Point(21, 279)
        Me.ChkDoc.Name = "ChkDoc"
        Me.ChkDoc.Size = New System.Drawing.Size(101, 17)
        Me.ChkDoc.TabIndex = 8
        Me.ChkDoc.Text = "Theo chiều &dọc"
        Me.ChkDoc.UseVisualStyleBackColor = True
        '
        'ChkNgang
        '
        Me.ChkNgang.AutoSize = True
        Me.ChkNgang.Location = New System.Drawing.Point(21, 260)
        Me.ChkNgang.Name = "ChkNgang"
        Me.ChkNgang.Size = New System.Drawing.Size(113, 17)
        Me.ChkNgang.TabIndex = 7
        Me.ChkNgang.Text = "Theo chiều &ngang"
        Me.ChkNgang.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label9.Location = New System.Drawing.Point(6, 239)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(87, 13)
        Me.Label9.TabIndex = 6
        Me.Label9.Text = "Căn giữa trang in"
        '
        'BtnXemTruoc2
        '
        Me.BtnXemTruoc2.Location = New System.Drawing.Point(312, 322)
        Me.BtnXemTruoc2.Name = "BtnXemTruoc2"
        Me.BtnXemTruoc2.Size = New System.Drawing.Size(75, 23)
        Me.BtnXemTruoc2.TabIndex = 5
        Me.BtnXemTruoc2.Text = "&Xem trước..."
        Me.BtnXemTruoc2.UseVisualStyleBackColor = True
        '
        'BtnIn2
        '
        Me.BtnIn2.Location = New System.Drawing.Point(231, 322)
        Me.BtnIn2.Name = "BtnIn2"
        Me.BtnIn2.Size = New System.Drawing.Size(75, 23)
        Me.BtnIn2.TabIndex = 3
        Me.BtnIn2.Text = "&In..."
        Me.BtnIn2.UseVisualStyleBackColor = True
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.PreviewFooter)
        Me.TabPage4.Controls.Add(Me.PreviewHeader)
        Me.TabPage4.Controls.Add(Me.BtnTieuDeDuoi)
        Me.TabPage4.Controls.Add(Me.BtnTieuDeTren)
        Me.TabPage4.Controls.Add(Me.Label17)
        Me.TabPage4.Controls.Add(Me.ComboBox4)
        Me.TabPage4.Controls.Add(Me.Label16)
        Me.TabPage4.Controls.Add(Me.ComboBox3)
        Me.TabPage4.Controls.Add(Me.BtnXemTruoc3)
        Me.TabPage4.Controls.Add(Me.BtnIn3)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(402, 351)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Đầu/Cuối trang"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'PreviewFooter
        '
        Me.PreviewFooter.BackColor = System.Drawing.Color.White
        Me.PreviewFooter.Location = New System.Drawing.Point(8, 194)
        Me.PreviewFooter.Name = "PreviewFooter"
        Me.PreviewFooter.Size = New System.Drawing.Size(387, 50)
        Me.PreviewFooter.TabIndex = 28
        '
        'PreviewHeader
        '
        Me.PreviewHeader.BackColor = System.Drawing.Color.White
        Me.PreviewHeader.Location = New System.Drawing.Point(6, 6)
        Me.PreviewHeader.Name = "PreviewHeader"
        Me.PreviewHeader.Size = New System.Drawing.Size(387, 50)
        Me.PreviewHeader.TabIndex = 27
        '
        'BtnTieuDeDuoi
        '
        Me.BtnTieuDeDuoi.Location = New System.Drawing.Point(223, 113)
        Me.BtnTieuDeDuoi.Name = "BtnTieuDeDuoi"
        Me.BtnTieuDeDuoi.Size = New System.Drawing.Size(118, 26)
        Me.BtnTieuDeDuoi.TabIndex = 17
        Me.BtnTieuDeDuoi.Text = "Chi tiết tiêu đề dưới..."
        Me.BtnTieuDeDuoi.UseVisualStyleBackColor = True
        '
        'BtnTieuDeTren
        '
        Me.BtnTieuDeTren.Location = New System.Drawing.Point(94, 113)
        Me.BtnTieuDeTren.Name = "BtnTieuDeTren"
        Me.BtnTieuDeTren.Size = New System.Drawing.Size(123, 26)
        Me.BtnTieuDeTren.TabIndex = 16
        Me.BtnTieuDeTren.Text = "Chi tiết tiêu đề trên..."
        Me.BtnTieuDeTren.UseVisualStyleBackColor = True
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(7, 146)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(67, 13)
        Me.Label17.TabIndex = 15
        Me.Label17.Text = "Tiêu đề &dưới"
        '
        'ComboBox4
        '
        Me.ComboBox4.FormattingEnabled = True
        Me.ComboBox4.Location = New System.Drawing.Point(7, 164)
        Me.ComboBox4.Name = "ComboBox4"
        Me.ComboBox4.Size = New System.Drawing.Size(388, 21)
        Me.ComboBox4.TabIndex = 14
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(6, 61)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(65, 13)
        Me.Label16.TabIndex = 13
        Me.Label16.Text = "Tiêu đề &trên"
        '
        'ComboBox3
        '
        Me.ComboBox3.FormattingEnabled = True
        Me.ComboBox3.Location = New System.Drawing.Point(6, 79)
        Me.ComboBox3.Name = "ComboBox3"
        Me.ComboBox3.Size = New System.Drawing.Size(388, 21)
        Me.ComboBox3.TabIndex = 12
        '
        'BtnXemTruoc3
        '
        Me.BtnXemTruoc3.Location = New System.Drawing.Point(312, 322)
        Me.BtnXemTruoc3.Name = "BtnXemTruoc3"
        Me.BtnXemTruoc3.Size = New System.Drawing.Size(75, 23)
        Me.BtnXemTruoc3.TabIndex = 11
        Me.BtnXemTruoc3.Text = "&Xem trước..."
        Me.BtnXemTruoc3.UseVisualStyleBackColor = True
        '
        'BtnIn3
        '
        Me.BtnIn3.Location = New System.Drawing.Point(231, 322)
        Me.BtnIn3.Name = "BtnIn3"
        Me.BtnIn3.Size = New System.Drawing.Size(75, 23)
        Me.BtnIn3.TabIndex = 9
        Me.BtnIn3.Text = "&In..."
        Me.BtnIn3.UseVisualStyleBackColor = True
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.Label19)
        Me.TabPage3.Controls.Add(Me.TxtRColumns)
        Me.TabPage3.Controls.Add(Me.TxtRRows)
        Me.TabPage3.Controls.Add(Me.BtnC)
        Me.TabPage3.Controls.Add(Me.BtnR)
        Me.TabPage3.Controls.Add(Me.BtnP)
        Me.TabPage3.Controls.Add(Me.TxtVungIn)
        Me.TabPage3.Controls.Add(Me.PicSapXep)
        Me.TabPage3.Controls.Add(Me.RdoOver)
        Me.TabPage3.Controls.Add(Me.RdoDown)
        Me.TabPage3.Controls.Add(Me.Label30)
        Me.TabPage3.Controls.Add(Me.ChkLamVuaDongCot)
        Me.TabPage3.Controls.Add(Me.ChkDoBong)
        Me.TabPage3.Controls.Add(Me.ChkMau)
        Me.TabPage3.Controls.Add(Me.ChkoCoDuLieu)
        Me.TabPage3.Controls.Add(Me.ChkDuongVien)
        Me.TabPage3.Controls.Add(Me.ChkDuongLuoi)
        Me.TabPage3.Controls.Add(Me.ChkDongTieuDe)
        Me.TabPage3.Controls.Add(Me.ChkCotDieuDe)
        Me.TabPage3.Controls.Add(Me.Label29)
        Me.TabPage3.Controls.Add(Me.Label28)
        Me.TabPage3.Controls.Add(Me.Label25)
        Me.TabPage3.Controls.Add(Me.Label18)
        Me.TabPage3.Controls.Add(Me.BtnXemTruoc4)
        Me.TabPage3.Controls.Add(Me.BtnIn4)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(402, 351)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Sheet"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label19.Location = New System.Drawing.Point(8, 38)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(52, 13)
        Me.Label19.TabIndex = 46
        Me.Label19.Text = "Print titles"
        '
        'TxtRColumns
        '
        Me.TxtRColumns.Location = New System.Drawing.Point(136, 80)
        Me.TxtRColumns.Name = "TxtRColumns"
        Me.TxtRColumns.Size = New System.Drawing.Size(228, 20)
        Me.TxtRColumns.TabIndex = 45
        '
        'TxtRRows
        '
        Me.TxtRRows.Location = New System.Drawing.Point(136, 55)
        Me.TxtRRows.Name = "TxtRRows"
        Me.TxtRRows.Size = New System.Drawing.Size(229, 20)
        Me.TxtRRows.TabIndex = 44
        '
        'BtnC
        '
        Me.BtnC.Image = Global.FarPointEx.My.Resources.Resources.VungInMo
        Me.BtnC.Location = New System.Drawing.Point(364, 80)
        Me.BtnC.Name = "BtnC"
        Me.BtnC.Size = New System.Drawing.Size(22, 20)
        Me.BtnC.TabIndex = 43
        Me.BtnC.UseVisualStyleBackColor = True
        '
        'BtnR
        '
        Me.BtnR.Image = Global.FarPointEx.My.Resources.Resources.VungInMo
        Me.BtnR.Location = New System.Drawing.Point(365, 55)
        Me.BtnR.Name = "BtnR"
        Me.BtnR.Size = New System.Drawing.Size(22, 20)
        Me.BtnR.TabIndex = 43
        Me.BtnR.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.BtnR.UseVisualStyleBackColor = True
        '
        'BtnP
        '
        Me.BtnP.FlatAppearance.BorderSize = 0
        Me.BtnP.Image = Global.FarPointEx.My.Resources.Resources.VungInMo
        Me.BtnP.ImageAlign = System.Drawing.ContentAlignment.TopLeft
        Me.BtnP.Location = New System.Drawing.Point(368, 9)
        Me.BtnP.Name = "BtnP"
        Me.BtnP.Size = New System.Drawing.Size(22, 20)
        Me.BtnP.TabIndex = 43
        Me.BtnP.UseVisualStyleBackColor = True
        '
        'TxtVungIn
        '
        Me.TxtVungIn.Location = New System.Drawing.Point(60, 9)
        Me.TxtVungIn.Name = "TxtVungIn"
        Me.TxtVungIn.Size = New System.Drawing.Size(308, 20)
        Me.TxtVungIn.TabIndex = 42
        '
        'PicSapXep
        '
        Me.PicSapXep.Location = New System.Drawing.Point(213, 246)
        Me.PicSapXep.Name = "PicSapXep"
        Me.PicSapXep.Size = New System.Drawing.Size(76, 51)
        Me.PicSapXep.TabIndex = 41
        Me.PicSapXep.TabStop = False
        '
        'RdoOver
        '
        Me.RdoOver.AutoSize = True
        Me.RdoOver.Location = New System.Drawing.Point(23, 268)
        Me.RdoOver.Name = "RdoOver"
        Me.RdoOver.Size = New System.Drawing.Size(132, 17)
        Me.RdoOver.TabIndex = 40
        Me.RdoOver.Text = "Hết trên rồi xuống &dưới"
        Me.RdoOver.UseVisualStyleBackColor = True
        '
        'RdoDown
        '
        Me.RdoDown.AutoSize = True
        Me.RdoDown.Location = New System.Drawing.Point(23, 245)
        Me.RdoDown.Name = "RdoDown"
        Me.RdoDown.Size = New System.Drawing.Size(126, 17)
        Me.RdoDown.TabIndex = 39
        Me.RdoDown.Text = "Xuống &hết rồi lên trên"
        Me.RdoDown.UseVisualStyleBackColor = True
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label30.Location = New System.Drawing.Point(8, 226)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(84, 13)
        Me.Label30.TabIndex = 38
        Me.Label30.Text = "Sắp xếp trang in"
        '
        'ChkLamVuaDongCot
        '
        Me.ChkLamVuaDongCot.Location = New System.Drawing.Point(213, 198)
        Me.ChkLamVuaDongCot.Name = "ChkLamVuaDongCot"
        Me.ChkLamVuaDongCot.Size = New System.Drawing.Size(120, 22)
        Me.ChkLamVuaDongCot.TabIndex = 37
        Me.ChkLamVuaDongCot.Text = "&Làm vừa Dòng/Cột"
        '
        'ChkDoBong
        '
        Me.ChkDoBong.Location = New System.Drawing.Point(213, 128)
        Me.ChkDoBong.Name = "ChkDoBong"
        Me.ChkDoBong.Size = New System.Drawing.Size(112, 18)
        Me.ChkDoBong.TabIndex = 36
        Me.ChkDoBong.Text = "Đổ &bóng"
        '
        'ChkMau
        '
        Me.ChkMau.Location = New System.Drawing.Point(213, 152)
        Me.ChkMau.Name = "ChkMau"
        Me.ChkMau.Size = New System.Drawing.Size(112, 17)
        Me.ChkMau.TabIndex = 35
        Me.ChkMau.Text = "Có &mầu"
        '
        'ChkoCoDuLieu
        '
        Me.ChkoCoDuLieu.Location = New System.Drawing.Point(213, 176)
        Me.ChkoCoDuLieu.Name = "ChkoCoDuLieu"
        Me.ChkoCoDuLieu.Size = New System.Drawing.Size(120, 17)
        Me.ChkoCoDuLieu.TabIndex = 34
        Me.ChkoCoDuLieu.Text = "Chỉ các ô &có dữ liệu"
        '
        'ChkDuongVien
        '
        Me.ChkDuongVien.Location = New System.Drawing.Point(23, 198)
        Me.ChkDuongVien.Name = "ChkDuongVien"
        Me.ChkDuongVien.Size = New System.Drawing.Size(112, 22)
        Me.ChkDuongVien.TabIndex = 33
        Me.ChkDuongVien.Text = "Đường &viền"
        '
        'ChkDuongLuoi
        '
        Me.ChkDuongLuoi.Location = New System.Drawing.Point(23, 171)
        Me.ChkDuongLuoi.Name = "ChkDuongLuoi"
        Me.ChkDuongLuoi.Size = New System.Drawing.Size(112, 26)
        Me.ChkDuongLuoi.TabIndex = 32
        Me.ChkDuongLuoi.Text = "Đường &lưới"
        '
        'ChkDongTieuDe
        '
        Me.ChkDongTieuDe.Location = New System.Drawing.Point(23, 151)
        Me.ChkDongTieuDe.Name = "ChkDongTieuDe"
        Me.ChkDongTieuDe.Size = New System.Drawing.Size(112, 18)
        Me.ChkDongTieuDe.TabIndex = 31
        Me.ChkDongTieuDe.Text = "Dòn&g tiêu đề"
        '
        'ChkCotDieuDe
        '
        Me.ChkCotDieuDe.Location = New System.Drawing.Point(23, 129)
        Me.ChkCotDieuDe.Name = "ChkCotDieuDe"
        Me.ChkCotDieuDe.Size = New System.Drawing.Size(112, 17)
        Me.ChkCotDieuDe.TabIndex = 30
        Me.ChkCotDieuDe.Text = "Cột tiê&u đề"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.ForeColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label29.Location = New System.Drawing.Point(8, 110)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(39, 13)
        Me.Label29.TabIndex = 29
        Me.Label29.Text = "Chi tiết"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(8, 59)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(114, 13)
        Me.Label28.TabIndex = 28
        Me.Label28.Text = "Rows to Repeat at top"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(8, 84)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(126, 13)
        Me.Label25.TabIndex = 19
        Me.Label25.Text = "Columns to Repeat at left"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label18.Location = New System.Drawing.Point(8, 12)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(43, 13)
        Me.Label18.TabIndex = 9
        Me.Label18.Text = "Vùng in"
        '
        'BtnXemTruoc4
        '
        Me.BtnXemTruoc4.Location = New System.Drawing.Point(312, 322)
        Me.BtnXemTruoc4.Name = "BtnXemTruoc4"
        Me.BtnXemTruoc4.Size = New System.Drawing.Size(75, 23)
        Me.BtnXemTruoc4.TabIndex = 8
        Me.BtnXemTruoc4.Text = "&Xem trước..."
        Me.BtnXemTruoc4.UseVisualStyleBackColor = True
        '
        'BtnIn4
        '
        Me.BtnIn4.Location = New System.Drawing.Point(231, 322)
        Me.BtnIn4.Name = "BtnIn4"
        Me.BtnIn4.Size = New System.Drawing.Size(75, 23)
        Me.BtnIn4.TabIndex = 6
        Me.BtnIn4.Text = "&In..."
        Me.BtnIn4.UseVisualStyleBackColor = True
        '
        'BtnDongY
        '
        Me.BtnDongY.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnDongY.Location = New System.Drawing.Point(256, 390)
        Me.BtnDongY.Name = "BtnDongY"
        Me.BtnDongY.Size = New System.Drawing.Size(75, 23)
        Me.BtnDongY.TabIndex = 1
        Me.BtnDongY.Text = "&Chấp nhận"
        Me.BtnDongY.UseVisualStyleBackColor = True
        '
        'BtnBoQua
        '
        Me.BtnBoQua.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnBoQua.Location = New System.Drawing.Point(337, 390)
        Me.BtnBoQua.Name = "BtnBoQua"
        Me.BtnBoQua.Size = New System.Drawing.Size(75, 23)
        Me.BtnBoQua.TabIndex = 2
        Me.BtnBoQua.Text = "&Hủy bỏ"
        Me.BtnBoQua.UseVisualStyleBackColor = True
        '
        'fPageSetup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(420, 421)
        Me.Controls.Add(Me.BtnBoQua)
        Me.Controls.Add(Me.BtnDongY)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.HelpButton = True
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "fPageSetup"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Chi tiết trang in"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        CType(Me.NumSoTrangDT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumMoRong, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumLamVua, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumTyle, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        CType(Me.NumFo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumHe, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumPhai, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumDuoi, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumTrai, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumTren, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicLeTrang, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        CType(Me.PicSapXep, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents BtnXemTruoc1 As System.Windows.Forms.Button
    Friend WithEvents BtnIn1 As System.Windows.Forms.Button
    Friend WithEvents BtnXemTruoc4 As System.Windows.Forms.Button
    Friend WithEvents BtnIn4 As System.Windows.Forms.Button
    Friend WithEvents BtnXemTruoc3 As System.Windows.Forms.Button
    Friend WithEvents BtnIn3 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents RdoNgang As System.Windows.Forms.RadioButton
    Friend WithEvents RdoDoc As System.Windows.Forms.RadioButton
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents RdoChiemTyLe As System.Windows.Forms.RadioButton
    Friend WithEvents NumTyle As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumLamVua As System.Windows.Forms.NumericUpDown
    Friend WithEvents RadioButton4 As System.Windows.Forms.RadioButton
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents NumMoRong As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents NumSoTrangDT As System.Windows.Forms.NumericUpDown
    Friend WithEvents PicLeTrang As System.Windows.Forms.PictureBox
    Private WithEvents Label10 As System.Windows.Forms.Label
    Private WithEvents Label11 As System.Windows.Forms.Label
    Private WithEvents NumTrai As System.Windows.Forms.NumericUpDown
    Private WithEvents Label12 As System.Windows.Forms.Label
    Private WithEvents NumDuoi As System.Windows.Forms.NumericUpDown
    Private WithEvents Label13 As System.Windows.Forms.Label
    Private WithEvents NumPhai As System.Windows.Forms.NumericUpDown
    Private WithEvents Label15 As System.Windows.Forms.Label
    Private WithEvents Label14 As System.Windows.Forms.Label
    Private WithEvents NumHe As System.Windows.Forms.NumericUpDown
    Private WithEvents TabControl1 As System.Windows.Forms.TabControl
    Private WithEvents BtnDongY As System.Windows.Forms.Button
    Private WithEvents BtnBoQua As System.Windows.Forms.Button
    Private WithEvents BtnXemTruoc2 As System.Windows.Forms.Button
    Private WithEvents BtnIn2 As System.Windows.Forms.Button
    Private WithEvents Label9 As System.Windows.Forms.Label
    Private WithEvents ChkDoc As System.Windows.Forms.CheckBox
    Private WithEvents ChkNgang As System.Windows.Forms.CheckBox
    Private WithEvents NumTren As System.Windows.Forms.NumericUpDown
    Friend WithEvents ComboBox3 As System.Windows.Forms.ComboBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents ComboBox4 As System.Windows.Forms.ComboBox
    Friend WithEvents BtnTieuDeDuoi As System.Windows.Forms.Button
    Friend WithEvents BtnTieuDeTren As System.Windows.Forms.Button
    Private WithEvents NumFo As System.Windows.Forms.NumericUpDown
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents ChkLamVuaDongCot As System.Windows.Forms.CheckBox
    Friend WithEvents ChkDoBong As System.Windows.Forms.CheckBox
    Friend WithEvents ChkMau As System.Windows.Forms.CheckBox
    Friend WithEvents ChkoCoDuLieu As System.Windows.Forms.CheckBox
    Friend WithEvents ChkDuongVien As System.Windows.Forms.CheckBox
    Friend WithEvents ChkDuongLuoi As System.Windows.Forms.CheckBox
    Friend WithEvents ChkDongTieuDe As System.Windows.Forms.CheckBox
    Friend WithEvents ChkCotDieuDe As System.Windows.Forms.CheckBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents RdoOver As System.Windows.Forms.RadioButton
    Friend WithEvents RdoDown As System.Windows.Forms.RadioButton
    Friend WithEvents PicSapXep As System.Windows.Forms.PictureBox
    Friend WithEvents TxtVungIn As System.Windows.Forms.TextBox
    Friend WithEvents BtnP As System.Windows.Forms.Button
    Private WithEvents Label31 As System.Windows.Forms.Label
    Private WithEvents Label36 As System.Windows.Forms.Label
    Private WithEvents Label35 As System.Windows.Forms.Label
    Private WithEvents Label34 As System.Windows.Forms.Label
    Private WithEvents Label33 As System.Windows.Forms.Label
    Private WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents BtnC As System.Windows.Forms.Button
    Friend WithEvents BtnR As System.Windows.Forms.Button
    Friend WithEvents TxtRColumns As System.Windows.Forms.TextBox
    Friend WithEvents TxtRRows As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents PreviewHeader As FarPointEx.Print.HeaderFoorterPreview
    Friend WithEvents PreviewFooter As FarPointEx.Print.HeaderFoorterPreview
End Class
End Namespace

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDG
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDG))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cmdDoiVua = New System.Windows.Forms.Button
        Me.cmdChuyenDoiPLV = New System.Windows.Forms.Button
        Me.cbLoaiVua = New System.Windows.Forms.ComboBox
        Me.cmdPLV1 = New System.Windows.Forms.Button
        Me.txtDinhMuc = New System.Windows.Forms.TextBox
        Me.txtMay = New System.Windows.Forms.TextBox
        Me.txtNhanCong = New System.Windows.Forms.TextBox
        Me.txtVatLieu = New System.Windows.Forms.TextBox
        Me.cmdDinhMuc = New System.Windows.Forms.Button
        Me.cmdTinhLaiToanBoDG = New System.Windows.Forms.Button
        Me.cmdGiaMay = New System.Windows.Forms.Button
        Me.cmdGiaNC = New System.Windows.Forms.Button
        Me.cmdGiaVL = New System.Windows.Forms.Button
        Me.cmdXoaBangVL = New System.Windows.Forms.Button
        Me.cmdNew = New System.Windows.Forms.Button
        Me.cbDonGia = New System.Windows.Forms.ComboBox
        Me.cbTinh = New System.Windows.Forms.ComboBox
        Me._LblDG_8 = New System.Windows.Forms.Label
        Me.LblM0 = New System.Windows.Forms.Label
        Me.LblNC0 = New System.Windows.Forms.Label
        Me.LblVL0 = New System.Windows.Forms.Label
        Me.LblDM0 = New System.Windows.Forms.Label
        Me.LblTinh = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.txtDgVLP = New System.Windows.Forms.TextBox
        Me.lblDgVLP = New System.Windows.Forms.Label
        Me.cmdPLV = New System.Windows.Forms.Button
        Me.cmdTinhLaiDG = New System.Windows.Forms.Button
        Me.txtDgMay = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtDgNC = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtMsPLV = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtMsDM = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtDgVL = New System.Windows.Forms.TextBox
        Me.cmdNext = New System.Windows.Forms.Button
        Me.cmdBack = New System.Windows.Forms.Button
        Me.cmdSua = New System.Windows.Forms.Button
        Me.chkTiep = New System.Windows.Forms.CheckBox
        Me.txtTen = New System.Windows.Forms.TextBox
        Me.cmdXoa = New System.Windows.Forms.Button
        Me.txtDV = New System.Windows.Forms.TextBox
        Me.txtMsDG = New System.Windows.Forms.TextBox
        Me.cmdThem = New System.Windows.Forms.Button
        Me.lblMaSo = New System.Windows.Forms.Label
        Me.lblTen = New System.Windows.Forms.Label
        Me.lblDonVi = New System.Windows.Forms.Label
        Me.lblDonGia = New System.Windows.Forms.Label
        Me.LblTimMa = New System.Windows.Forms.Label
        Me.txtLocTheoCot = New System.Windows.Forms.TextBox
        Me.spcDG = New System.Windows.Forms.SplitContainer
        Me.grdVT = New FarPoint.Win.Spread.FpSpread
        Me.grdVT_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.spcDM = New System.Windows.Forms.SplitContainer
        Me.grdDM = New FarPoint.Win.Spread.FpSpread
        Me.grdDM_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.grdHP = New FarPoint.Win.Spread.FpSpread
        Me.grdHP_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.chkTuTrongTu = New System.Windows.Forms.CheckBox
        Me.cmdHide = New System.Windows.Forms.Button
        Me.cmdTuDienNhom = New System.Windows.Forms.Button
        Me.cmdDong = New System.Windows.Forms.Button
        Me.cmdChon = New System.Windows.Forms.Button
        Me.cmdShowAll = New System.Windows.Forms.Button
        Me.chkHienVLP = New System.Windows.Forms.CheckBox
        Me.txtSoGiaSoSanh = New System.Windows.Forms.TextBox
        Me.lblSoGiaSoSanh = New System.Windows.Forms.Label
        Me.cmdKiemTra = New System.Windows.Forms.Button
        Me.chkHienCongTacSai = New System.Windows.Forms.CheckBox
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.spcDG.Panel1.SuspendLayout()
        Me.spcDG.Panel2.SuspendLayout()
        Me.spcDG.SuspendLayout()
        CType(Me.grdVT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdVT_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.spcDM.Panel1.SuspendLayout()
        Me.spcDM.Panel2.SuspendLayout()
        Me.spcDM.SuspendLayout()
        CType(Me.grdDM, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdDM_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdHP, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdHP_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.cmdDoiVua)
        Me.GroupBox1.Controls.Add(Me.cmdChuyenDoiPLV)
        Me.GroupBox1.Controls.Add(Me.cbLoaiVua)
        Me.GroupBox1.Controls.Add(Me.cmdPLV1)
        Me.GroupBox1.Controls.Add(Me.txtDinhMuc)
        Me.GroupBox1.Controls.Add(Me.txtMay)
        Me.GroupBox1.Controls.Add(Me.txtNhanCong)
        Me.GroupBox1.Controls.Add(Me.txtVatLieu)
        Me.GroupBox1.Controls.Add(Me.cmdDinhMuc)
        Me.GroupBox1.Controls.Add(Me.cmdTinhLaiToanBoDG)
        Me.GroupBox1.Controls.Add(Me.cmdGiaMay)
        Me.GroupBox1.Controls.Add(Me.cmdGiaNC)
        Me.GroupBox1.Controls.Add(Me.cmdGiaVL)
        Me.GroupBox1.Controls.Add(Me.cmdXoaBangVL)
        Me.GroupBox1.Controls.Add(Me.cmdNew)
        Me.GroupBox1.Controls.Add(Me.cbDonGia)
        Me.GroupBox1.Controls.Add(Me.cbTinh)
        Me.GroupBox1.Controls.Add(Me._LblDG_8)
        Me.GroupBox1.Controls.Add(Me.LblM0)
        Me.GroupBox1.Controls.Add(Me.LblNC0)
        Me.GroupBox1.Controls.Add(Me.LblVL0)
        Me.GroupBox1.Controls.Add(Me.LblDM0)
        Me.GroupBox1.Controls.Add(Me.LblTinh)
        Me.GroupBox1.Location = New System.Drawing.Point(3, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(1009, 62)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'cmdDoiVua
        '
        Me.cmdDoiVua.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.cmdDoiVua.FlatAppearance.BorderSize = 0
        Me.cmdDoiVua.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdDoiVua.Image = My.Resources.Resources.ChonCauKien
        Me.cmdDoiVua.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdDoiVua.Location = New System.Drawing.Point(305, 34)
        Me.cmdDoiVua.Name = "cmdDoiVua"
        Me.cmdDoiVua.Size = New System.Drawing.Size(73, 24)
        Me.cmdDoiVua.TabIndex = 7
        Me.cmdDoiVua.Text = "      Đổi vữa"
        Me.cmdDoiVua.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdDoiVua.UseVisualStyleBackColor = True
        '
        'cmdChuyenDoiPLV
        '
        Me.cmdChuyenDoiPLV.AutoSize = True
        Me.cmdChuyenDoiPLV.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.cmdChuyenDoiPLV.FlatAppearance.BorderSize = 0
        Me.cmdChuyenDoiPLV.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdChuyenDoiPLV.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdChuyenDoiPLV.Location = New System.Drawing.Point(380, 34)
        Me.cmdChuyenDoiPLV.Name = "cmdChuyenDoiPLV"
        Me.cmdChuyenDoiPLV.Size = New System.Drawing.Size(99, 24)
        Me.cmdChuyenDoiPLV.TabIndex = 9
        Me.cmdChuyenDoiPLV.Text = "Đổi PLV sang PC"
        Me.cmdChuyenDoiPLV.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdChuyenDoiPLV.UseVisualStyleBackColor = True
        '
        'cbLoaiVua
        '
        Me.cbLoaiVua.BackColor = System.Drawing.SystemColors.Window
        Me.cbLoaiVua.Cursor = System.Windows.Forms.Cursors.Default
        Me.cbLoaiVua.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbLoaiVua.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbLoaiVua.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cbLoaiVua.Items.AddRange(New Object() {"30", "40"})
        Me.cbLoaiVua.Location = New System.Drawing.Point(482, 36)
        Me.cbLoaiVua.Name = "cbLoaiVua"
        Me.cbLoaiVua.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cbLoaiVua.Size = New System.Drawing.Size(39, 21)
        Me.cbLoaiVua.TabIndex = 10
        '
        'cmdPLV1
        '
        Me.cmdPLV1.AutoSize = True
        Me.cmdPLV1.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.cmdPLV1.FlatAppearance.BorderSize = 0
        Me.cmdPLV1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdPLV1.Image = My.Resources.Resources.PLVua
        Me.cmdPLV1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdPLV1.Location = New System.Drawing.Point(407, 9)
        Me.cmdPLV1.Name = "cmdPLV1"
        Me.cmdPLV1.Size = New System.Drawing.Size(92, 24)
        Me.cmdPLV1.TabIndex = 8
        Me.cmdPLV1.Text = "      Phụ lục vữa"
        Me.cmdPLV1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdPLV1.UseVisualStyleBackColor = True
        '
        'txtDinhMuc
        '
        Me.txtDinhMuc.AcceptsReturn = True
        Me.txtDinhMuc.BackColor = System.Drawing.SystemColors.Window
        Me.txtDinhMuc.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDinhMuc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDinhMuc.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDinhMuc.Location = New System.Drawing.Point(902, 10)
        Me.txtDinhMuc.MaxLength = 0
        Me.txtDinhMuc.Name = "txtDinhMuc"
        Me.txtDinhMuc.ReadOnly = True
        Me.txtDinhMuc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDinhMuc.Size = New System.Drawing.Size(100, 20)
        Me.txtDinhMuc.TabIndex = 38
        '
        'txtMay
        '
        Me.txtMay.AcceptsReturn = True
        Me.txtMay.BackColor = System.Drawing.SystemColors.Window
        Me.txtMay.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMay.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMay.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMay.Location = New System.Drawing.Point(902, 36)
        Me.txtMay.MaxLength = 0
        Me.txtMay.Name = "txtMay"
        Me.txtMay.ReadOnly = True
        Me.txtMay.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMay.Size = New System.Drawing.Size(100, 20)
        Me.txtMay.TabIndex = 41
        '
        'txtNhanCong
        '
        Me.txtNhanCong.AcceptsReturn = True
        Me.txtNhanCong.BackColor = System.Drawing.SystemColors.Window
        Me.txtNhanCong.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtNhanCong.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNhanCong.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNhanCong.Location = New System.Drawing.Point(741, 36)
        Me.txtNhanCong.MaxLength = 0
        Me.txtNhanCong.Name = "txtNhanCong"
        Me.txtNhanCong.ReadOnly = True
        Me.txtNhanCong.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNhanCong.Size = New System.Drawing.Size(100, 20)
        Me.txtNhanCong.TabIndex = 40
        '
        'txtVatLieu
        '
        Me.txtVatLieu.AcceptsReturn = True
        Me.txtVatLieu.BackColor = System.Drawing.SystemColors.Window
        Me.txtVatLieu.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtVatLieu.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVatLieu.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtVatLieu.Location = New System.Drawing.Point(585, 36)
        Me.txtVatLieu.MaxLength = 0
        Me.txtVatLieu.Name = "txtVatLieu"
        Me.txtVatLieu.ReadOnly = True
        Me.txtVatLieu.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtVatLieu.Size = New System.Drawing.Size(100, 20)
        Me.txtVatLieu.TabIndex = 39
        '
        'cmdDinhMuc
        '
        Me.cmdDinhMuc.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.cmdDinhMuc.FlatAppearance.BorderSize = 0
        Me.cmdDinhMuc.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdDinhMuc.Image = My.Resources.Resources.DinhMuc
        Me.cmdDinhMuc.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdDinhMuc.Location = New System.Drawing.Point(305, 9)
        Me.cmdDinhMuc.Name = "cmdDinhMuc"
        Me.cmdDinhMuc.Size = New System.Drawing.Size(81, 24)
        Me.cmdDinhMuc.TabIndex = 6
        Me.cmdDinhMuc.Text = "      Định mức"
        Me.cmdDinhMuc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdDinhMuc.UseVisualStyleBackColor = True
        '
        'cmdTinhLaiToanBoDG
        '
        Me.cmdTinhLaiToanBoDG.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.cmdTinhLaiToanBoDG.FlatAppearance.BorderSize = 0
        Me.cmdTinhLaiToanBoDG.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdTinhLaiToanBoDG.Image = My.Resources.Resources.Run
        Me.cmdTinhLaiToanBoDG.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdTinhLaiToanBoDG.Location = New System.Drawing.Point(166, 34)
        Me.cmdTinhLaiToanBoDG.Name = "cmdTinhLaiToanBoDG"
        Me.cmdTinhLaiToanBoDG.Size = New System.Drawing.Size(130, 24)
        Me.cmdTinhLaiToanBoDG.TabIndex = 5
        Me.cmdTinhLaiToanBoDG.Text = "      Tính lại toàn bộ ĐG"
        Me.cmdTinhLaiToanBoDG.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdTinhLaiToanBoDG.UseVisualStyleBackColor = True
        '
        'cmdGiaMay
        '
        Me.cmdGiaMay.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.cmdGiaMay.FlatAppearance.BorderSize = 0
        Me.cmdGiaMay.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdGiaMay.Image = My.Resources.Resources.May
        Me.cmdGiaMay.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdGiaMay.Location = New System.Drawing.Point(232, 9)
        Me.cmdGiaMay.Name = "cmdGiaMay"
        Me.cmdGiaMay.Size = New System.Drawing.Size(74, 24)
        Me.cmdGiaMay.TabIndex = 4
        Me.cmdGiaMay.Text = "      Giá máy"
        Me.cmdGiaMay.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdGiaMay.UseVisualStyleBackColor = True
        '
        'cmdGiaNC
        '
        Me.cmdGiaNC.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.cmdGiaNC.FlatAppearance.BorderSize = 0
        Me.cmdGiaNC.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdGiaNC.Image = My.Resources.Resources.NhanCong1
        Me.cmdGiaNC.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdGiaNC.Location = New System.Drawing.Point(84, 34)
        Me.cmdGiaNC.Name = "cmdGiaNC"
        Me.cmdGiaNC.Size = New System.Drawing.Size(73, 24)
        Me.cmdGiaNC.TabIndex = 3
        Me.cmdGiaNC.Text = "      Giá N.C"
        Me.cmdGiaNC.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdGiaNC.UseVisualStyleBackColor = True
        '
        'cmdGiaVL
        '
        Me.cmdGiaVL.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.cmdGiaVL.FlatAppearance.BorderSize = 0
        Me.cmdGiaVL.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdGiaVL.Image = My.Resources.Resources.VatLieu
        Me.cmdGiaVL.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdGiaVL.Location = New System.Drawing.Point(149, 11)
        Me.cmdGiaVL.Name = "cmdGiaVL"
        Me.cmdGiaVL.Size = New System.Drawing.Size(71, 24)
        Me.cmdGiaVL.TabIndex = 2
        Me.cmdGiaVL.Text = "      Giá V.L"
        Me.cmdGiaVL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdGiaVL.UseVisualStyleBackColor = True
        '
        'cmdXoaBangVL
        '
        Me.cmdXoaBangVL.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.cmdXoaBangVL.FlatAppearance.BorderSize = 0
        Me.cmdXoaBangVL.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdXoaBangVL.Image = My.Resources.Resources.Delete
        Me.cmdXoaBangVL.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdXoaBangVL.Location = New System.Drawing.Point(1, 34)
        Me.cmdXoaBangVL.Name = "cmdXoaBangVL"
        Me.cmdXoaBangVL.Size = New System.Drawing.Size(74, 24)
        Me.cmdXoaBangVL.TabIndex = 1
        Me.cmdXoaBangVL.Text = "      Xóa ĐG"
        Me.cmdXoaBangVL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdXoaBangVL.UseVisualStyleBackColor = True
        '
        'cmdNew
        '
        Me.cmdNew.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.cmdNew.FlatAppearance.BorderSize = 0
        Me.cmdNew.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdNew.Image = My.Resources.Resources._New
        Me.cmdNew.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdNew.Location = New System.Drawing.Point(1, 9)
        Me.cmdNew.Name = "cmdNew"
        Me.cmdNew.Size = New System.Drawing.Size(140, 24)
        Me.cmdNew.TabIndex = 0
        Me.cmdNew.Text = "      Tạ&o bảng đơn giá mới"
        Me.cmdNew.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdNew.UseVisualStyleBackColor = True
        '
        'cbDonGia
        '
        Me.cbDonGia.BackColor = System.Drawing.SystemColors.Window
        Me.cbDonGia.Cursor = System.Windows.Forms.Cursors.Default
        Me.cbDonGia.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbDonGia.DropDownWidth = 330
        Me.cbDonGia.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbDonGia.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cbDonGia.Location = New System.Drawing.Point(741, 10)
        Me.cbDonGia.Name = "cbDonGia"
        Me.cbDonGia.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cbDonGia.Size = New System.Drawing.Size(100, 21)
        Me.cbDonGia.TabIndex = 12
        '
        'cbTinh
        '
        Me.cbTinh.BackColor = System.Drawing.SystemColors.Window
        Me.cbTinh.Cursor = System.Windows.Forms.Cursors.Default
        Me.cbTinh.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbTinh.DropDownWidth = 130
        Me.cbTinh.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbTinh.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cbTinh.Location = New System.Drawing.Point(585, 10)
        Me.cbTinh.Name = "cbTinh"
        Me.cbTinh.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cbTinh.Size = New System.Drawing.Size(100, 21)
        Me.cbTinh.TabIndex = 11
        '
        '_LblDG_8
        '
        Me._LblDG_8.AutoSize = True
        Me._LblDG_8.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me._LblDG_8.Cursor = System.Windows.Forms.Cursors.Default
        Me._LblDG_8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._LblDG_8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me._LblDG_8.Location = New System.Drawing.Point(698, 10)
        Me._LblDG_8.Name = "_LblDG_8"
        Me._LblDG_8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._LblDG_8.Size = New System.Drawing.Size(44, 13)
        Me._LblDG_8.TabIndex = 62
        Me._LblDG_8.Text = "Đơn giá"
        '
        'LblM0
        '
        Me.LblM0.AutoSize = True
        Me.LblM0.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.LblM0.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblM0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblM0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LblM0.Location = New System.Drawing.Point(848, 39)
        Me.LblM0.Name = "LblM0"
        Me.LblM0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblM0.Size = New System.Drawing.Size(47, 13)
        Me.LblM0.TabIndex = 57
        Me.LblM0.Text = "Máy T.C"
        '
        'LblNC0
        '
        Me.LblNC0.AutoSize = True
        Me.LblNC0.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.LblNC0.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblNC0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblNC0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LblNC0.Location = New System.Drawing.Point(698, 39)
        Me.LblNC0.Name = "LblNC0"
        Me.LblNC0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblNC0.Size = New System.Drawing.Size(42, 13)
        Me.LblNC0.TabIndex = 56
        Me.LblNC0.Text = "N.công"
        '
        'LblVL0
        '
        Me.LblVL0.AutoSize = True
        Me.LblVL0.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.LblVL0.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblVL0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblVL0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LblVL0.Location = New System.Drawing.Point(537, 39)
        Me.LblVL0.Name = "LblVL0"
        Me.LblVL0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblVL0.Size = New System.Drawing.Size(42, 13)
        Me.LblVL0.TabIndex = 55
        Me.LblVL0.Text = "Vật liệu"
        '
        'LblDM0
        '
        Me.LblDM0.AutoSize = True
        Me.LblDM0.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.LblDM0.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblDM0.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblDM0.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LblDM0.Location = New System.Drawing.Point(848, 11)
        Me.LblDM0.Name = "LblDM0"
        Me.LblDM0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblDM0.Size = New System.Drawing.Size(52, 13)
        Me.LblDM0.TabIndex = 54
        Me.LblDM0.Text = "Định mức"
        '
        'LblTinh
        '
        Me.LblTinh.AutoSize = True
        Me.LblTinh.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.LblTinh.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblTinh.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblTinh.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.LblTinh.Location = New System.Drawing.Point(536, 11)
        Me.LblTinh.Name = "LblTinh"
        Me.LblTinh.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblTinh.Size = New System.Drawing.Size(47, 13)
        Me.LblTinh.TabIndex = 53
        Me.LblTinh.Text = "Tỉnh/TP"
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.txtDgVLP)
        Me.GroupBox2.Controls.Add(Me.lblDgVLP)
        Me.GroupBox2.Controls.Add(Me.cmdPLV)
        Me.GroupBox2.Controls.Add(Me.cmdTinhLaiDG)
        Me.GroupBox2.Controls.Add(Me.txtDgMay)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.txtDgNC)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.txtMsPLV)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.txtMsDM)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.txtDgVL)
        Me.GroupBox2.Controls.Add(Me.cmdNext)
        Me.GroupBox2.Controls.Add(Me.cmdBack)
        Me.GroupBox2.Controls.Add(Me.cmdSua)
        Me.GroupBox2.Controls.Add(Me.chkTiep)
        Me.GroupBox2.Controls.Add(Me.txtTen)
        Me.GroupBox2.Controls.Add(Me.cmdXoa)
        Me.GroupBox2.Controls.Add(Me.txtDV)
        Me.GroupBox2.Controls.Add(Me.txtMsDG)
        Me.GroupBox2.Controls.Add(Me.cmdThem)
        Me.GroupBox2.Controls.Add(Me.lblMaSo)
        Me.GroupBox2.Controls.Add(Me.lblTen)
        Me.GroupBox2.Controls.Add(Me.lblDonVi)
        Me.GroupBox2.Controls.Add(Me.lblDonGia)
        Me.GroupBox2.Location = New System.Drawing.Point(3, 62)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(1009, 94)
        Me.GroupBox2.TabIndex = 54
        Me.GroupBox2.TabStop = False
        '
        'txtDgVLP
        '
        Me.txtDgVLP.AcceptsReturn = True
        Me.txtDgVLP.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDgVLP.BackColor = System.Drawing.SystemColors.Window
        Me.txtDgVLP.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDgVLP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDgVLP.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDgVLP.Location = New System.Drawing.Point(268, 70)
        Me.txtDgVLP.MaxLength = 0
        Me.txtDgVLP.Name = "txtDgVLP"
        Me.txtDgVLP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDgVLP.Size = New System.Drawing.Size(62, 20)
        Me.txtDgVLP.TabIndex = 20
        '
        'lblDgVLP
        '
        Me.lblDgVLP.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDgVLP.AutoSize = True
        Me.lblDgVLP.BackColor = System.Drawing.Color.Transparent
        Me.lblDgVLP.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDgVLP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDgVLP.ForeColor = System.Drawing.Color.Blue
        Me.lblDgVLP.Location = New System.Drawing.Point(186, 73)
        Me.lblDgVLP.Name = "lblDgVLP"
        Me.lblDgVLP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDgVLP.Size = New System.Drawing.Size(81, 13)
        Me.lblDgVLP.TabIndex = 66
        Me.lblDgVLP.Text = "Đơn giá VL phụ"
        '
        'cmdPLV
        '
        Me.cmdPLV.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPLV.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdPLV.Location = New System.Drawing.Point(756, 10)
        Me.cmdPLV.Name = "cmdPLV"
        Me.cmdPLV.Size = New System.Drawing.Size(24, 23)
        Me.cmdPLV.TabIndex = 16
        Me.cmdPLV.Text = "...."
        Me.cmdPLV.UseVisualStyleBackColor = True
        '
        'cmdTinhLaiDG
        '
        Me.cmdTinhLaiDG.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdTinhLaiDG.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdTinhLaiDG.Location = New System.Drawing.Point(701, 67)
        Me.cmdTinhLaiDG.Name = "cmdTinhLaiDG"
        Me.cmdTinhLaiDG.Size = New System.Drawing.Size(78, 24)
        Me.cmdTinhLaiDG.TabIndex = 26
        Me.cmdTinhLaiDG.Text = "Tính đơn giá"
        Me.cmdTinhLaiDG.UseVisualStyleBackColor = True
        '
        'txtDgMay
        '
        Me.txtDgMay.AcceptsReturn = True
        Me.txtDgMay.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDgMay.BackColor = System.Drawing.SystemColors.Window
        Me.txtDgMay.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDgMay.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDgMay.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDgMay.Location = New System.Drawing.Point(595, 70)
        Me.txtDgMay.MaxLength = 0
        Me.txtDgMay.Name = "txtDgMay"
        Me.txtDgMay.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDgMay.Size = New System.Drawing.Size(62, 20)
        Me.txtDgMay.TabIndex = 22
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Blue
        Me.Label4.Location = New System.Drawing.Point(528, 73)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(67, 13)
        Me.Label4.TabIndex = 64
        Me.Label4.Text = "Đơn giá Máy"
        '
        'txtDgNC
        '
        Me.txtDgNC.AcceptsReturn = True
        Me.txtDgNC.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDgNC.BackColor = System.Drawing.SystemColors.Window
        Me.txtDgNC.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDgNC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDgNC.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDgNC.Location = New System.Drawing.Point(431, 70)
        Me.txtDgNC.MaxLength = 0
        Me.txtDgNC.Name = "txtDgNC"
        Me.txtDgNC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDgNC.Size = New System.Drawing.Size(62, 20)
        Me.txtDgNC.TabIndex = 21
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Blue
        Me.Label3.Location = New System.Drawing.Point(365, 73)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(65, 13)
        Me.Label3.TabIndex = 62
        Me.Label3.Text = "Đơn giá N.C"
        '
        'txtMsPLV
        '
        Me.txtMsPLV.AcceptsReturn = True
        Me.txtMsPLV.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMsPLV.BackColor = System.Drawing.SystemColors.Window
        Me.txtMsPLV.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMsPLV.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMsPLV.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMsPLV.Location = New System.Drawing.Point(703, 11)
        Me.txtMsPLV.MaxLength = 0
        Me.txtMsPLV.Name = "txtMsPLV"
        Me.txtMsPLV.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMsPLV.Size = New System.Drawing.Size(53, 20)
        Me.txtMsPLV.TabIndex = 15
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Blue
        Me.Label2.Location = New System.Drawing.Point(604, 13)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(96, 13)
        Me.Label2.TabIndex = 60
        Me.Label2.Text = "Mã số Phụ lục vữa"
        '
        'txtMsDM
        '
        Me.txtMsDM.AcceptsReturn = True
        Me.txtMsDM.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMsDM.BackColor = System.Drawing.SystemColors.Window
        Me.txtMsDM.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMsDM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMsDM.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMsDM.Location = New System.Drawing.Point(394, 11)
        Me.txtMsDM.MaxLength = 0
        Me.txtMsDM.Name = "txtMsDM"
        Me.txtMsDM.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMsDM.Size = New System.Drawing.Size(62, 20)
        Me.txtMsDM.TabIndex = 14
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Blue
        Me.Label1.Location = New System.Drawing.Point(306, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(84, 13)
        Me.Label1.TabIndex = 58
        Me.Label1.Text = "Mã số Định mức"
        '
        'txtDgVL
        '
        Me.txtDgVL.AcceptsReturn = True
        Me.txtDgVL.BackColor = System.Drawing.SystemColors.Window
        Me.txtDgVL.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDgVL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDgVL.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDgVL.Location = New System.Drawing.Point(77, 70)
        Me.txtDgVL.MaxLength = 0
        Me.txtDgVL.Name = "txtDgVL"
        Me.txtDgVL.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDgVL.Size = New System.Drawing.Size(62, 20)
        Me.txtDgVL.TabIndex = 19
        '
        'cmdNext
        '
        Me.cmdNext.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdNext.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdNext.Location = New System.Drawing.Point(912, 39)
        Me.cmdNext.Name = "cmdNext"
        Me.cmdNext.Size = New System.Drawing.Size(64, 24)
        Me.cmdNext.TabIndex = 28
        Me.cmdNext.Text = "&Tiếp >>"
        Me.cmdNext.UseVisualStyleBackColor = True
        '
        'cmdBack
        '
        Me.cmdBack.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdBack.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdBack.Location = New System.Drawing.Point(912, 12)
        Me.cmdBack.Name = "cmdBack"
        Me.cmdBack.Size = New System.Drawing.Size(64, 24)
        Me.cmdBack.TabIndex = 27
        Me.cmdBack.Text = "<< Trước"
        Me.cmdBack.UseVisualStyleBackColor = True
        '
        'cmdSua
        '
        Me.cmdSua.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSua.Image = CType(resources.GetObject("cmdSua.Image"), System.Drawing.Image)
        Me.cmdSua.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSua.Location = New System.Drawing.Point(814, 67)
        Me.cmdSua.Name = "cmdSua"
        Me.cmdSua.Size = New System.Drawing.Size(64, 24)
        Me.cmdSua.TabIndex = 25
        Me.cmdSua.Text = "   &Sửa"
        Me.cmdSua.UseVisualStyleBackColor = True
        '
        'chkTiep
        '
        Me.chkTiep.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkTiep.AutoSize = True
        Me.chkTiep.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.chkTiep.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkTiep.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTiep.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkTiep.Location = New System.Drawing.Point(885, 72)
        Me.chkTiep.Name = "chkTiep"
        Me.chkTiep.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkTiep.Size = New System.Drawing.Size(119, 17)
        Me.chkTiep.TabIndex = 29
        Me.chkTiep.Text = "ĐG tiếp sau khi sửa"
        Me.chkTiep.UseVisualStyleBackColor = False
        '
        'txtTen
        '
        Me.txtTen.AcceptsReturn = True
        Me.txtTen.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTen.BackColor = System.Drawing.SystemColors.Window
        Me.txtTen.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTen.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTen.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTen.Location = New System.Drawing.Point(77, 38)
        Me.txtTen.MaxLength = 0
        Me.txtTen.Name = "txtTen"
        Me.txtTen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTen.Size = New System.Drawing.Size(580, 20)
        Me.txtTen.TabIndex = 17
        '
        'cmdXoa
        '
        Me.cmdXoa.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdXoa.Image = My.Resources.Resources.Xoa
        Me.cmdXoa.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdXoa.Location = New System.Drawing.Point(814, 39)
        Me.cmdXoa.Name = "cmdXoa"
        Me.cmdXoa.Size = New System.Drawing.Size(64, 24)
        Me.cmdXoa.TabIndex = 24
        Me.cmdXoa.Text = "   &Xóa"
        Me.cmdXoa.UseVisualStyleBackColor = True
        '
        'txtDV
        '
        Me.txtDV.AcceptsReturn = True
        Me.txtDV.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDV.BackColor = System.Drawing.SystemColors.Window
        Me.txtDV.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDV.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDV.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDV.Location = New System.Drawing.Point(702, 40)
        Me.txtDV.MaxLength = 0
        Me.txtDV.Name = "txtDV"
        Me.txtDV.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDV.Size = New System.Drawing.Size(76, 20)
        Me.txtDV.TabIndex = 18
        '
        'txtMsDG
        '
        Me.txtMsDG.AcceptsReturn = True
        Me.txtMsDG.BackColor = System.Drawing.SystemColors.Window
        Me.txtMsDG.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMsDG.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMsDG.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMsDG.Location = New System.Drawing.Point(77, 11)
        Me.txtMsDG.MaxLength = 0
        Me.txtMsDG.Name = "txtMsDG"
        Me.txtMsDG.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMsDG.Size = New System.Drawing.Size(62, 20)
        Me.txtMsDG.TabIndex = 13
        '
        'cmdThem
        '
        Me.cmdThem.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdThem.Image = My.Resources.Resources.Them
        Me.cmdThem.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdThem.Location = New System.Drawing.Point(814, 11)
        Me.cmdThem.Name = "cmdThem"
        Me.cmdThem.Size = New System.Drawing.Size(64, 24)
        Me.cmdThem.TabIndex = 23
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
        Me.lblMaSo.Location = New System.Drawing.Point(1, 13)
        Me.lblMaSo.Name = "lblMaSo"
        Me.lblMaSo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMaSo.Size = New System.Drawing.Size(76, 13)
        Me.lblMaSo.TabIndex = 56
        Me.lblMaSo.Text = "Mã số Đơn giá"
        '
        'lblTen
        '
        Me.lblTen.AutoSize = True
        Me.lblTen.BackColor = System.Drawing.Color.Transparent
        Me.lblTen.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTen.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTen.ForeColor = System.Drawing.Color.Blue
        Me.lblTen.Location = New System.Drawing.Point(1, 40)
        Me.lblTen.Name = "lblTen"
        Me.lblTen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTen.Size = New System.Drawing.Size(71, 13)
        Me.lblTen.TabIndex = 55
        Me.lblTen.Text = "Tên công tác"
        '
        'lblDonVi
        '
        Me.lblDonVi.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblDonVi.AutoSize = True
        Me.lblDonVi.BackColor = System.Drawing.Color.Transparent
        Me.lblDonVi.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDonVi.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDonVi.ForeColor = System.Drawing.Color.Blue
        Me.lblDonVi.Location = New System.Drawing.Point(663, 42)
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
        Me.lblDonGia.Location = New System.Drawing.Point(1, 73)
        Me.lblDonGia.Name = "lblDonGia"
        Me.lblDonGia.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDonGia.Size = New System.Drawing.Size(63, 13)
        Me.lblDonGia.TabIndex = 53
        Me.lblDonGia.Text = "Đơn giá V.L"
        '
        'LblTimMa
        '
        Me.LblTimMa.AutoSize = True
        Me.LblTimMa.BackColor = System.Drawing.Color.Transparent
        Me.LblTimMa.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblTimMa.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblTimMa.ForeColor = System.Drawing.Color.Maroon
        Me.LblTimMa.Location = New System.Drawing.Point(2, 164)
        Me.LblTimMa.Name = "LblTimMa"
        Me.LblTimMa.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblTimMa.Size = New System.Drawing.Size(117, 13)
        Me.LblTimMa.TabIndex = 52
        Me.LblTimMa.Text = "Lọc theo cột hiện hành"
        '
        'txtLocTheoCot
        '
        Me.txtLocTheoCot.AcceptsReturn = True
        Me.txtLocTheoCot.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtLocTheoCot.BackColor = System.Drawing.SystemColors.Window
        Me.txtLocTheoCot.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLocTheoCot.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLocTheoCot.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLocTheoCot.Location = New System.Drawing.Point(124, 161)
        Me.txtLocTheoCot.MaxLength = 0
        Me.txtLocTheoCot.Name = "txtLocTheoCot"
        Me.txtLocTheoCot.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLocTheoCot.Size = New System.Drawing.Size(252, 20)
        Me.txtLocTheoCot.TabIndex = 30
        '
        'spcDG
        '
        Me.spcDG.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.spcDG.Location = New System.Drawing.Point(3, 188)
        Me.spcDG.Name = "spcDG"
        Me.spcDG.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'spcDG.Panel1
        '
        Me.spcDG.Panel1.Controls.Add(Me.grdVT)
        '
        'spcDG.Panel2
        '
        Me.spcDG.Panel2.Controls.Add(Me.spcDM)
        Me.spcDG.Size = New System.Drawing.Size(1010, 477)
        Me.spcDG.SplitterDistance = 274
        Me.spcDG.TabIndex = 57
        '
        'grdVT
        '
        Me.grdVT.AccessibleDescription = "grdVT, Sheet1"
        Me.grdVT.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdVT.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.grdVT.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdVT.Location = New System.Drawing.Point(0, 0)
        Me.grdVT.Name = "grdVT"
        Me.grdVT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.grdVT.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.grdVT_Sheet1})
        Me.grdVT.Size = New System.Drawing.Size(1010, 274)
        Me.grdVT.TabIndex = 39
        Me.grdVT.SetActiveViewport(0, 1, 0)
        '
        'grdVT_Sheet1
        '
        Me.grdVT_Sheet1.Reset()
        Me.grdVT_Sheet1.SheetName = "Sheet1"
        '  Formulas and custom names must be loaded with R1C1 reference style
        Me.grdVT_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.grdVT_Sheet1.ColumnCount = 9
        Me.grdVT_Sheet1.RowCount = 0
        Me.grdVT_Sheet1.ColumnHeader.DefaultStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdVT_Sheet1.ColumnHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.grdVT_Sheet1.ColumnHeader.DefaultStyle.Parent = "ColumnHeaderEnhanced"
        Me.grdVT_Sheet1.Columns.Get(3).Width = 433.0!
        Me.grdVT_Sheet1.Columns.Get(4).Width = 53.0!
        Me.grdVT_Sheet1.Columns.Get(5).Width = 72.0!
        Me.grdVT_Sheet1.Columns.Get(6).Width = 72.0!
        Me.grdVT_Sheet1.Columns.Get(7).Width = 72.0!
        Me.grdVT_Sheet1.Columns.Get(8).Width = 72.0!
        Me.grdVT_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.grdVT_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'spcDM
        '
        Me.spcDM.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.spcDM.Location = New System.Drawing.Point(0, 0)
        Me.spcDM.Name = "spcDM"
        '
        'spcDM.Panel1
        '
        Me.spcDM.Panel1.Controls.Add(Me.grdDM)
        '
        'spcDM.Panel2
        '
        Me.spcDM.Panel2.Controls.Add(Me.grdHP)
        Me.spcDM.Size = New System.Drawing.Size(1010, 199)
        Me.spcDM.SplitterDistance = 501
        Me.spcDM.TabIndex = 0
        '
        'grdDM
        '
        Me.grdDM.AccessibleDescription = "grdDM, Sheet1"
        Me.grdDM.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.grdDM.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdDM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdDM.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.grdDM.Location = New System.Drawing.Point(0, 0)
        Me.grdDM.Name = "grdDM"
        Me.grdDM.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.grdDM.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.grdDM_Sheet1})
        Me.grdDM.Size = New System.Drawing.Size(501, 199)
        Me.grdDM.TabIndex = 40
        Me.grdDM.SetActiveViewport(0, 1, 0)
        '
        'grdDM_Sheet1
        '
        Me.grdDM_Sheet1.Reset()
        Me.grdDM_Sheet1.SheetName = "Sheet1"
        '  Formulas and custom names must be loaded with R1C1 reference style
        Me.grdDM_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.grdDM_Sheet1.ColumnCount = 3
        Me.grdDM_Sheet1.RowCount = 0
        Me.grdDM_Sheet1.ColumnHeader.DefaultStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdDM_Sheet1.ColumnHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.grdDM_Sheet1.ColumnHeader.DefaultStyle.Parent = "ColumnHeaderEnhanced"
        Me.grdDM_Sheet1.Columns.Get(1).Width = 332.0!
        Me.grdDM_Sheet1.Columns.Get(2).Width = 53.0!
        Me.grdDM_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.grdDM_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'grdHP
        '
        Me.grdHP.AccessibleDescription = "grdHP, Sheet1, Row 0, Column 0, "
        Me.grdHP.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdHP.AutoClipboard = False
        Me.grdHP.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.grdHP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdHP.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.grdHP.Location = New System.Drawing.Point(0, 0)
        Me.grdHP.Name = "grdHP"
        Me.grdHP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.grdHP.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.grdHP_Sheet1})
        Me.grdHP.Size = New System.Drawing.Size(505, 199)
        Me.grdHP.TabIndex = 41
        '
        'grdHP_Sheet1
        '
        Me.grdHP_Sheet1.Reset()
        Me.grdHP_Sheet1.SheetName = "Sheet1"
        '  Formulas and custom names must be loaded with R1C1 reference style
        Me.grdHP_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.grdHP_Sheet1.ColumnCount = 6
        Me.grdHP_Sheet1.RowCount = 50
        Me.grdHP_Sheet1.ColumnHeader.DefaultStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdHP_Sheet1.ColumnHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.grdHP_Sheet1.ColumnHeader.DefaultStyle.Parent = "ColumnHeaderEnhanced"
        Me.grdHP_Sheet1.Columns.Get(0).Width = 63.0!
        Me.grdHP_Sheet1.Columns.Get(1).Width = 185.0!
        Me.grdHP_Sheet1.Columns.Get(2).Width = 43.0!
        Me.grdHP_Sheet1.Columns.Get(5).Width = 38.0!
        Me.grdHP_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.grdHP_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'chkTuTrongTu
        '
        Me.chkTuTrongTu.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkTuTrongTu.AutoSize = True
        Me.chkTuTrongTu.Checked = True
        Me.chkTuTrongTu.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkTuTrongTu.Location = New System.Drawing.Point(382, 164)
        Me.chkTuTrongTu.Name = "chkTuTrongTu"
        Me.chkTuTrongTu.Size = New System.Drawing.Size(94, 17)
        Me.chkTuTrongTu.TabIndex = 31
        Me.chkTuTrongTu.Text = "Tìm từ trong từ"
        Me.chkTuTrongTu.UseVisualStyleBackColor = True
        '
        'cmdHide
        '
        Me.cmdHide.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdHide.Image = My.Resources.Resources.HienAnDM1
        Me.cmdHide.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdHide.Location = New System.Drawing.Point(988, 160)
        Me.cmdHide.Name = "cmdHide"
        Me.cmdHide.Size = New System.Drawing.Size(24, 26)
        Me.cmdHide.TabIndex = 38
        Me.cmdHide.UseVisualStyleBackColor = True
        '
        'cmdTuDienNhom
        '
        Me.cmdTuDienNhom.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdTuDienNhom.Image = My.Resources.Resources.Filter
        Me.cmdTuDienNhom.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdTuDienNhom.Location = New System.Drawing.Point(961, 160)
        Me.cmdTuDienNhom.Name = "cmdTuDienNhom"
        Me.cmdTuDienNhom.Size = New System.Drawing.Size(24, 26)
        Me.cmdTuDienNhom.TabIndex = 37
        Me.cmdTuDienNhom.UseVisualStyleBackColor = True
        '
        'cmdDong
        '
        Me.cmdDong.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDong.Image = My.Resources.Resources.Thoat_Sub_Form
        Me.cmdDong.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdDong.Location = New System.Drawing.Point(948, 667)
        Me.cmdDong.Name = "cmdDong"
        Me.cmdDong.Size = New System.Drawing.Size(64, 24)
        Me.cmdDong.TabIndex = 43
        Me.cmdDong.Text = "   Đóng"
        Me.cmdDong.UseVisualStyleBackColor = True
        '
        'cmdChon
        '
        Me.cmdChon.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdChon.Image = My.Resources.Resources.Chon
        Me.cmdChon.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdChon.Location = New System.Drawing.Point(476, 667)
        Me.cmdChon.Name = "cmdChon"
        Me.cmdChon.Size = New System.Drawing.Size(64, 24)
        Me.cmdChon.TabIndex = 42
        Me.cmdChon.Text = "   &Chọn"
        Me.cmdChon.UseVisualStyleBackColor = True
        Me.cmdChon.Visible = False
        '
        'cmdShowAll
        '
        Me.cmdShowAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdShowAll.Image = My.Resources.Resources.Refresh
        Me.cmdShowAll.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdShowAll.Location = New System.Drawing.Point(934, 160)
        Me.cmdShowAll.Name = "cmdShowAll"
        Me.cmdShowAll.Size = New System.Drawing.Size(24, 26)
        Me.cmdShowAll.TabIndex = 36
        Me.cmdShowAll.UseVisualStyleBackColor = True
        '
        'chkHienVLP
        '
        Me.chkHienVLP.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkHienVLP.AutoSize = True
        Me.chkHienVLP.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.chkHienVLP.Checked = True
        Me.chkHienVLP.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkHienVLP.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkHienVLP.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkHienVLP.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkHienVLP.Location = New System.Drawing.Point(480, 164)
        Me.chkHienVLP.Name = "chkHienVLP"
        Me.chkHienVLP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkHienVLP.Size = New System.Drawing.Size(85, 17)
        Me.chkHienVLP.TabIndex = 32
        Me.chkHienVLP.Text = "Hiện VL phụ"
        Me.chkHienVLP.UseVisualStyleBackColor = False
        '
        'txtSoGiaSoSanh
        '
        Me.txtSoGiaSoSanh.AcceptsReturn = True
        Me.txtSoGiaSoSanh.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSoGiaSoSanh.BackColor = System.Drawing.SystemColors.Window
        Me.txtSoGiaSoSanh.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSoGiaSoSanh.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSoGiaSoSanh.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSoGiaSoSanh.Location = New System.Drawing.Point(767, 161)
        Me.txtSoGiaSoSanh.MaxLength = 0
        Me.txtSoGiaSoSanh.Name = "txtSoGiaSoSanh"
        Me.txtSoGiaSoSanh.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSoGiaSoSanh.Size = New System.Drawing.Size(44, 20)
        Me.txtSoGiaSoSanh.TabIndex = 34
        Me.txtSoGiaSoSanh.Text = "3"
        '
        'lblSoGiaSoSanh
        '
        Me.lblSoGiaSoSanh.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSoGiaSoSanh.AutoSize = True
        Me.lblSoGiaSoSanh.BackColor = System.Drawing.Color.Transparent
        Me.lblSoGiaSoSanh.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblSoGiaSoSanh.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSoGiaSoSanh.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblSoGiaSoSanh.Location = New System.Drawing.Point(671, 165)
        Me.lblSoGiaSoSanh.Name = "lblSoGiaSoSanh"
        Me.lblSoGiaSoSanh.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSoGiaSoSanh.Size = New System.Drawing.Size(93, 13)
        Me.lblSoGiaSoSanh.TabIndex = 66
        Me.lblSoGiaSoSanh.Text = "Số gia so sánh (đ)"
        '
        'cmdKiemTra
        '
        Me.cmdKiemTra.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdKiemTra.Image = My.Resources.Resources.KiemTra
        Me.cmdKiemTra.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdKiemTra.Location = New System.Drawing.Point(817, 160)
        Me.cmdKiemTra.Name = "cmdKiemTra"
        Me.cmdKiemTra.Size = New System.Drawing.Size(113, 25)
        Me.cmdKiemTra.TabIndex = 35
        Me.cmdKiemTra.Text = "      Kiểm tra đơn giá"
        Me.cmdKiemTra.UseVisualStyleBackColor = True
        '
        'chkHienCongTacSai
        '
        Me.chkHienCongTacSai.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkHienCongTacSai.AutoSize = True
        Me.chkHienCongTacSai.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.chkHienCongTacSai.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkHienCongTacSai.Enabled = False
        Me.chkHienCongTacSai.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkHienCongTacSai.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkHienCongTacSai.Location = New System.Drawing.Point(568, 164)
        Me.chkHienCongTacSai.Name = "chkHienCongTacSai"
        Me.chkHienCongTacSai.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkHienCongTacSai.Size = New System.Drawing.Size(99, 17)
        Me.chkHienCongTacSai.TabIndex = 33
        Me.chkHienCongTacSai.Text = "Chỉ hiện sai ĐG"
        Me.chkHienCongTacSai.UseVisualStyleBackColor = False
        '
        'frmDG
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(1016, 693)
        Me.Controls.Add(Me.chkHienCongTacSai)
        Me.Controls.Add(Me.cmdKiemTra)
        Me.Controls.Add(Me.txtSoGiaSoSanh)
        Me.Controls.Add(Me.lblSoGiaSoSanh)
        Me.Controls.Add(Me.chkHienVLP)
        Me.Controls.Add(Me.chkTuTrongTu)
        Me.Controls.Add(Me.spcDG)
        Me.Controls.Add(Me.cmdHide)
        Me.Controls.Add(Me.cmdTuDienNhom)
        Me.Controls.Add(Me.cmdDong)
        Me.Controls.Add(Me.cmdChon)
        Me.Controls.Add(Me.cmdShowAll)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.LblTimMa)
        Me.Controls.Add(Me.txtLocTheoCot)
        Me.Controls.Add(Me.GroupBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmDG"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Nhập sửa Đơn giá"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.spcDG.Panel1.ResumeLayout(False)
        Me.spcDG.Panel2.ResumeLayout(False)
        Me.spcDG.ResumeLayout(False)
        CType(Me.grdVT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdVT_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.spcDM.Panel1.ResumeLayout(False)
        Me.spcDM.Panel2.ResumeLayout(False)
        Me.spcDM.ResumeLayout(False)
        CType(Me.grdDM, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdDM_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdHP, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdHP_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Public WithEvents cbDonGia As System.Windows.Forms.ComboBox
    Public WithEvents cbTinh As System.Windows.Forms.ComboBox
    Public WithEvents _LblDG_8 As System.Windows.Forms.Label
    Public WithEvents LblM0 As System.Windows.Forms.Label
    Public WithEvents LblNC0 As System.Windows.Forms.Label
    Public WithEvents LblVL0 As System.Windows.Forms.Label
    Public WithEvents LblDM0 As System.Windows.Forms.Label
    Public WithEvents LblTinh As System.Windows.Forms.Label
    Friend WithEvents cmdXoaBangVL As System.Windows.Forms.Button
    Friend WithEvents cmdNew As System.Windows.Forms.Button
    Friend WithEvents cmdDong As System.Windows.Forms.Button
    Friend WithEvents cmdChon As System.Windows.Forms.Button
    Friend WithEvents cmdShowAll As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Public WithEvents txtDgVL As System.Windows.Forms.TextBox
    Friend WithEvents cmdNext As System.Windows.Forms.Button
    Friend WithEvents cmdBack As System.Windows.Forms.Button
    Friend WithEvents cmdSua As System.Windows.Forms.Button
    Public WithEvents chkTiep As System.Windows.Forms.CheckBox
    Public WithEvents txtTen As System.Windows.Forms.TextBox
    Friend WithEvents cmdXoa As System.Windows.Forms.Button
    Public WithEvents txtDV As System.Windows.Forms.TextBox
    Public WithEvents txtMsDG As System.Windows.Forms.TextBox
    Friend WithEvents cmdThem As System.Windows.Forms.Button
    Public WithEvents lblMaSo As System.Windows.Forms.Label
    Public WithEvents lblTen As System.Windows.Forms.Label
    Public WithEvents lblDonVi As System.Windows.Forms.Label
    Public WithEvents lblDonGia As System.Windows.Forms.Label
    Public WithEvents LblTimMa As System.Windows.Forms.Label
    Public WithEvents txtLocTheoCot As System.Windows.Forms.TextBox
    Friend WithEvents cmdTuDienNhom As System.Windows.Forms.Button
    Friend WithEvents cmdHide As System.Windows.Forms.Button
    Friend WithEvents spcDG As System.Windows.Forms.SplitContainer
    Friend WithEvents grdVT As FarPoint.Win.Spread.FpSpread
    Friend WithEvents spcDM As System.Windows.Forms.SplitContainer
    Friend WithEvents grdHP As FarPoint.Win.Spread.FpSpread
    Friend WithEvents grdDM As FarPoint.Win.Spread.FpSpread
    Public WithEvents txtDgMay As System.Windows.Forms.TextBox
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents txtDgNC As System.Windows.Forms.TextBox
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents txtMsPLV As System.Windows.Forms.TextBox
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents txtMsDM As System.Windows.Forms.TextBox
    Public WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdTinhLaiDG As System.Windows.Forms.Button
    Friend WithEvents cmdPLV As System.Windows.Forms.Button
    Friend WithEvents cmdGiaMay As System.Windows.Forms.Button
    Friend WithEvents cmdGiaNC As System.Windows.Forms.Button
    Friend WithEvents cmdGiaVL As System.Windows.Forms.Button
    Friend WithEvents cmdTinhLaiToanBoDG As System.Windows.Forms.Button
    Friend WithEvents cmdDinhMuc As System.Windows.Forms.Button
    Public WithEvents txtDinhMuc As System.Windows.Forms.TextBox
    Public WithEvents txtMay As System.Windows.Forms.TextBox
    Public WithEvents txtNhanCong As System.Windows.Forms.TextBox
    Public WithEvents txtVatLieu As System.Windows.Forms.TextBox
    Public WithEvents txtDgVLP As System.Windows.Forms.TextBox
    Public WithEvents lblDgVLP As System.Windows.Forms.Label
    Friend WithEvents chkTuTrongTu As System.Windows.Forms.CheckBox
    Friend WithEvents cmdPLV1 As System.Windows.Forms.Button
    Public WithEvents chkHienVLP As System.Windows.Forms.CheckBox
    Friend WithEvents cmdChuyenDoiPLV As System.Windows.Forms.Button
    Public WithEvents cbLoaiVua As System.Windows.Forms.ComboBox
    Friend WithEvents grdVT_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents grdDM_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents grdHP_Sheet1 As FarPoint.Win.Spread.SheetView
    Public WithEvents txtSoGiaSoSanh As System.Windows.Forms.TextBox
    Public WithEvents lblSoGiaSoSanh As System.Windows.Forms.Label
    Friend WithEvents cmdKiemTra As System.Windows.Forms.Button
    Public WithEvents chkHienCongTacSai As System.Windows.Forms.CheckBox
    Friend WithEvents cmdDoiVua As System.Windows.Forms.Button
End Class

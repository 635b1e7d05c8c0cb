<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCM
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCM))
        Me.grbChuongMuc = New System.Windows.Forms.GroupBox
        Me.cmdUnderline = New System.Windows.Forms.Button
        Me.cmdItalic = New System.Windows.Forms.Button
        Me.cmdBold = New System.Windows.Forms.Button
        Me.cmdSua = New System.Windows.Forms.Button
        Me.cmdXoa = New System.Windows.Forms.Button
        Me.cmdThem = New System.Windows.Forms.Button
        Me.txtSize = New System.Windows.Forms.TextBox
        Me.txtTen = New System.Windows.Forms.TextBox
        Me.txtMa = New System.Windows.Forms.TextBox
        Me.cbFont = New System.Windows.Forms.ComboBox
        Me.txtGC = New System.Windows.Forms.RichTextBox
        Me.txtQD = New System.Windows.Forms.RichTextBox
        Me.lblMa = New System.Windows.Forms.Label
        Me.lblTen = New System.Windows.Forms.Label
        Me.lblQD = New System.Windows.Forms.Label
        Me.lblGC = New System.Windows.Forms.Label
        Me.cmdDong = New System.Windows.Forms.Button
        Me.grdCM = New FarPoint.Win.Spread.FpSpread
        Me.grdCM_Sheet1 = New FarPoint.Win.Spread.SheetView
        Me.grbChuongMuc.SuspendLayout()
        CType(Me.grdCM, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdCM_Sheet1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grbChuongMuc
        '
        Me.grbChuongMuc.Controls.Add(Me.cmdUnderline)
        Me.grbChuongMuc.Controls.Add(Me.cmdItalic)
        Me.grbChuongMuc.Controls.Add(Me.cmdBold)
        Me.grbChuongMuc.Controls.Add(Me.cmdSua)
        Me.grbChuongMuc.Controls.Add(Me.cmdXoa)
        Me.grbChuongMuc.Controls.Add(Me.cmdThem)
        Me.grbChuongMuc.Controls.Add(Me.txtSize)
        Me.grbChuongMuc.Controls.Add(Me.txtTen)
        Me.grbChuongMuc.Controls.Add(Me.txtMa)
        Me.grbChuongMuc.Controls.Add(Me.cbFont)
        Me.grbChuongMuc.Controls.Add(Me.txtGC)
        Me.grbChuongMuc.Controls.Add(Me.txtQD)
        Me.grbChuongMuc.Controls.Add(Me.lblMa)
        Me.grbChuongMuc.Controls.Add(Me.lblTen)
        Me.grbChuongMuc.Controls.Add(Me.lblQD)
        Me.grbChuongMuc.Controls.Add(Me.lblGC)
        Me.grbChuongMuc.Location = New System.Drawing.Point(4, 6)
        Me.grbChuongMuc.Name = "grbChuongMuc"
        Me.grbChuongMuc.Size = New System.Drawing.Size(577, 305)
        Me.grbChuongMuc.TabIndex = 0
        Me.grbChuongMuc.TabStop = False
        '
        'cmdUnderline
        '
        Me.cmdUnderline.Image = My.Resources.Resources.Underline
        Me.cmdUnderline.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdUnderline.Location = New System.Drawing.Point(273, 59)
        Me.cmdUnderline.Name = "cmdUnderline"
        Me.cmdUnderline.Size = New System.Drawing.Size(26, 23)
        Me.cmdUnderline.TabIndex = 50
        Me.cmdUnderline.UseVisualStyleBackColor = True
        '
        'cmdItalic
        '
        Me.cmdItalic.Image = My.Resources.Resources.Italic
        Me.cmdItalic.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdItalic.Location = New System.Drawing.Point(246, 59)
        Me.cmdItalic.Name = "cmdItalic"
        Me.cmdItalic.Size = New System.Drawing.Size(26, 23)
        Me.cmdItalic.TabIndex = 49
        Me.cmdItalic.UseVisualStyleBackColor = True
        '
        'cmdBold
        '
        Me.cmdBold.Image = My.Resources.Resources.Bold
        Me.cmdBold.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdBold.Location = New System.Drawing.Point(219, 59)
        Me.cmdBold.Name = "cmdBold"
        Me.cmdBold.Size = New System.Drawing.Size(26, 23)
        Me.cmdBold.TabIndex = 48
        Me.cmdBold.UseVisualStyleBackColor = True
        '
        'cmdSua
        '
        Me.cmdSua.Image = CType(resources.GetObject("cmdSua.Image"), System.Drawing.Image)
        Me.cmdSua.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSua.Location = New System.Drawing.Point(495, 139)
        Me.cmdSua.Name = "cmdSua"
        Me.cmdSua.Size = New System.Drawing.Size(64, 24)
        Me.cmdSua.TabIndex = 47
        Me.cmdSua.Text = "   &Sửa"
        Me.cmdSua.UseVisualStyleBackColor = True
        '
        'cmdXoa
        '
        Me.cmdXoa.Image = My.Resources.Resources.Xoa
        Me.cmdXoa.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdXoa.Location = New System.Drawing.Point(495, 111)
        Me.cmdXoa.Name = "cmdXoa"
        Me.cmdXoa.Size = New System.Drawing.Size(64, 24)
        Me.cmdXoa.TabIndex = 46
        Me.cmdXoa.Text = "   &Xóa"
        Me.cmdXoa.UseVisualStyleBackColor = True
        '
        'cmdThem
        '
        Me.cmdThem.Image = My.Resources.Resources.Them
        Me.cmdThem.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdThem.Location = New System.Drawing.Point(495, 84)
        Me.cmdThem.Name = "cmdThem"
        Me.cmdThem.Size = New System.Drawing.Size(64, 24)
        Me.cmdThem.TabIndex = 45
        Me.cmdThem.Text = "   Thê&m"
        Me.cmdThem.UseVisualStyleBackColor = True
        '
        'txtSize
        '
        Me.txtSize.AcceptsReturn = True
        Me.txtSize.BackColor = System.Drawing.SystemColors.Window
        Me.txtSize.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtSize.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSize.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtSize.Location = New System.Drawing.Point(441, 60)
        Me.txtSize.MaxLength = 0
        Me.txtSize.Name = "txtSize"
        Me.txtSize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSize.Size = New System.Drawing.Size(35, 20)
        Me.txtSize.TabIndex = 24
        '
        'txtTen
        '
        Me.txtTen.AcceptsReturn = True
        Me.txtTen.BackColor = System.Drawing.SystemColors.Window
        Me.txtTen.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTen.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTen.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTen.Location = New System.Drawing.Point(74, 34)
        Me.txtTen.MaxLength = 0
        Me.txtTen.Name = "txtTen"
        Me.txtTen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTen.Size = New System.Drawing.Size(498, 20)
        Me.txtTen.TabIndex = 22
        '
        'txtMa
        '
        Me.txtMa.AcceptsReturn = True
        Me.txtMa.BackColor = System.Drawing.SystemColors.Window
        Me.txtMa.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtMa.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMa.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtMa.Location = New System.Drawing.Point(74, 8)
        Me.txtMa.MaxLength = 0
        Me.txtMa.Name = "txtMa"
        Me.txtMa.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMa.Size = New System.Drawing.Size(134, 20)
        Me.txtMa.TabIndex = 21
        '
        'cbFont
        '
        Me.cbFont.BackColor = System.Drawing.SystemColors.Window
        Me.cbFont.Cursor = System.Windows.Forms.Cursors.Default
        Me.cbFont.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbFont.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbFont.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cbFont.Location = New System.Drawing.Point(303, 60)
        Me.cbFont.Name = "cbFont"
        Me.cbFont.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cbFont.Size = New System.Drawing.Size(123, 21)
        Me.cbFont.TabIndex = 23
        '
        'txtGC
        '
        Me.txtGC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtGC.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGC.HideSelection = False
        Me.txtGC.Location = New System.Drawing.Point(6, 220)
        Me.txtGC.Name = "txtGC"
        Me.txtGC.Size = New System.Drawing.Size(470, 77)
        Me.txtGC.TabIndex = 26
        Me.txtGC.Text = ""
        '
        'txtQD
        '
        Me.txtQD.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtQD.Font = New System.Drawing.Font("Times New Roman", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtQD.HideSelection = False
        Me.txtQD.Location = New System.Drawing.Point(6, 84)
        Me.txtQD.Name = "txtQD"
        Me.txtQD.Size = New System.Drawing.Size(470, 115)
        Me.txtQD.TabIndex = 25
        Me.txtQD.Text = ""
        '
        'lblMa
        '
        Me.lblMa.AutoSize = True
        Me.lblMa.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.lblMa.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblMa.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMa.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblMa.Location = New System.Drawing.Point(6, 8)
        Me.lblMa.Name = "lblMa"
        Me.lblMa.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMa.Size = New System.Drawing.Size(61, 13)
        Me.lblMa.TabIndex = 30
        Me.lblMa.Text = "Mã chương"
        '
        'lblTen
        '
        Me.lblTen.AutoSize = True
        Me.lblTen.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.lblTen.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblTen.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTen.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblTen.Location = New System.Drawing.Point(6, 36)
        Me.lblTen.Name = "lblTen"
        Me.lblTen.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTen.Size = New System.Drawing.Size(65, 13)
        Me.lblTen.TabIndex = 29
        Me.lblTen.Text = "Tên chương"
        '
        'lblQD
        '
        Me.lblQD.AutoSize = True
        Me.lblQD.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.lblQD.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblQD.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblQD.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblQD.Location = New System.Drawing.Point(5, 65)
        Me.lblQD.Name = "lblQD"
        Me.lblQD.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblQD.Size = New System.Drawing.Size(169, 13)
        Me.lblQD.TabIndex = 28
        Me.lblQD.Text = "Quy định / Thành phần công việc"
        '
        'lblGC
        '
        Me.lblGC.AutoSize = True
        Me.lblGC.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.lblGC.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblGC.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGC.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblGC.Location = New System.Drawing.Point(5, 203)
        Me.lblGC.Name = "lblGC"
        Me.lblGC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblGC.Size = New System.Drawing.Size(44, 13)
        Me.lblGC.TabIndex = 27
        Me.lblGC.Text = "Ghi chú"
        '
        'cmdDong
        '
        Me.cmdDong.Image = My.Resources.Resources.Thoat_Sub_Form
        Me.cmdDong.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdDong.Location = New System.Drawing.Point(517, 458)
        Me.cmdDong.Name = "cmdDong"
        Me.cmdDong.Size = New System.Drawing.Size(64, 24)
        Me.cmdDong.TabIndex = 51
        Me.cmdDong.Text = "   Đóng"
        Me.cmdDong.UseVisualStyleBackColor = True
        '
        'grdCM
        '
        Me.grdCM.AccessibleDescription = "grdVT, Sheet1"
        Me.grdCM.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.grdCM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdCM.Location = New System.Drawing.Point(4, 318)
        Me.grdCM.Name = "grdCM"
        Me.grdCM.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.grdCM.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.grdCM_Sheet1})
        Me.grdCM.Size = New System.Drawing.Size(576, 137)
        Me.grdCM.TabIndex = 50
        Me.grdCM.SetActiveViewport(0, 1, 0)
        '
        'grdCM_Sheet1
        '
        Me.grdCM_Sheet1.Reset()
        Me.grdCM_Sheet1.SheetName = "Sheet1"
        Me.grdCM_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.grdCM_Sheet1.ColumnCount = 4
        Me.grdCM_Sheet1.RowCount = 0
        Me.grdCM_Sheet1.ColumnHeader.Cells.Get(0, 0).Value = "Mã"
        Me.grdCM_Sheet1.ColumnHeader.Cells.Get(0, 1).Value = "Tên"
        Me.grdCM_Sheet1.ColumnHeader.DefaultStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.grdCM_Sheet1.ColumnHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.grdCM_Sheet1.ColumnHeader.DefaultStyle.Parent = "ColumnHeaderEnhanced"
        Me.grdCM_Sheet1.Columns.Get(1).Label = "Tên"
        Me.grdCM_Sheet1.Columns.Get(1).Width = 464.0!
        Me.grdCM_Sheet1.RowHeader.Columns.Default.Resizable = False
        Me.grdCM_Sheet1.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'frmCM
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(583, 484)
        Me.Controls.Add(Me.cmdDong)
        Me.Controls.Add(Me.grdCM)
        Me.Controls.Add(Me.grbChuongMuc)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCM"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Chương mục"
        Me.grbChuongMuc.ResumeLayout(False)
        Me.grbChuongMuc.PerformLayout()
        CType(Me.grdCM, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdCM_Sheet1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grbChuongMuc As System.Windows.Forms.GroupBox
    Public WithEvents txtSize As System.Windows.Forms.TextBox
    Public WithEvents txtTen As System.Windows.Forms.TextBox
    Public WithEvents txtMa As System.Windows.Forms.TextBox
    Public WithEvents cbFont As System.Windows.Forms.ComboBox
    Public WithEvents txtGC As System.Windows.Forms.RichTextBox
    Public WithEvents txtQD As System.Windows.Forms.RichTextBox
    Public WithEvents lblMa As System.Windows.Forms.Label
    Public WithEvents lblTen As System.Windows.Forms.Label
    Public WithEvents lblQD As System.Windows.Forms.Label
    Public WithEvents lblGC As System.Windows.Forms.Label
    Friend WithEvents cmdDong As System.Windows.Forms.Button
    Friend WithEvents grdCM As FarPoint.Win.Spread.FpSpread
    Friend WithEvents grdCM_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents cmdSua As System.Windows.Forms.Button
    Friend WithEvents cmdXoa As System.Windows.Forms.Button
    Friend WithEvents cmdThem As System.Windows.Forms.Button
    Friend WithEvents cmdUnderline As System.Windows.Forms.Button
    Friend WithEvents cmdItalic As System.Windows.Forms.Button
    Friend WithEvents cmdBold As System.Windows.Forms.Button
End Class

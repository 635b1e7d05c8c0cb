<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FCauKien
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
        Dim TipAppearance1 As FarPoint.Win.Spread.TipAppearance = New FarPoint.Win.Spread.TipAppearance
        Dim TipAppearance2 As FarPoint.Win.Spread.TipAppearance = New FarPoint.Win.Spread.TipAppearance
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FCauKien))
        Me.FpSpread1 = New FarPoint.Win.Spread.FpSpread
        Me.shCauKienDaChon = New FarPoint.Win.Spread.SheetView
        Me.BtnHuyBo = New System.Windows.Forms.Button
        Me.BtnChapNhan = New System.Windows.Forms.Button
        Me.FpThamSo = New FarPoint.Win.Spread.FpSpread
        Me.shThamSo = New FarPoint.Win.Spread.SheetView
        Me.LnkLoaiBo = New System.Windows.Forms.LinkLabel
        Me.LinkChonCauKien = New System.Windows.Forms.LinkLabel
        Me.LnkSua = New System.Windows.Forms.LinkLabel
        Me.TxtDienGiai = New System.Windows.Forms.RichTextBox
        Me.LbTen = New System.Windows.Forms.Label
        Me.LabTen = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.LnkThem = New System.Windows.Forms.LinkLabel
        Me.PicAnh = New System.Windows.Forms.PictureBox
        Me.TxtTam = New System.Windows.Forms.RichTextBox
        CType(Me.FpSpread1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.shCauKienDaChon, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.FpThamSo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.shThamSo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicAnh, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'FpSpread1
        '
        Me.FpSpread1.About = "3.0.2005.2005"
        Me.FpSpread1.AccessibleDescription = "FpSpread1, Sheet1, Row 0, Column 0, "
        Me.FpSpread1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FpSpread1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.FpSpread1.Location = New System.Drawing.Point(5, 312)
        Me.FpSpread1.Name = "FpSpread1"
        Me.FpSpread1.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.shCauKienDaChon})
        Me.FpSpread1.Size = New System.Drawing.Size(635, 161)
        Me.FpSpread1.TabIndex = 5
        TipAppearance1.BackColor = System.Drawing.SystemColors.Info
        TipAppearance1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        TipAppearance1.ForeColor = System.Drawing.SystemColors.InfoText
        Me.FpSpread1.TextTipAppearance = TipAppearance1
        '
        'shCauKienDaChon
        '
        Me.shCauKienDaChon.Reset()
        Me.shCauKienDaChon.SheetName = "Sheet1"
        Me.shCauKienDaChon.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.shCauKienDaChon.ColumnCount = 5
        Me.shCauKienDaChon.RowCount = 5
        Me.shCauKienDaChon.ColumnHeader.AutoText = FarPoint.Win.Spread.HeaderAutoText.Blank
        Me.shCauKienDaChon.GrayAreaBackColor = System.Drawing.Color.GhostWhite
        Me.shCauKienDaChon.OperationMode = FarPoint.Win.Spread.OperationMode.RowMode
        Me.shCauKienDaChon.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'BtnHuyBo
        '
        Me.BtnHuyBo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnHuyBo.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnHuyBo.Location = New System.Drawing.Point(567, 482)
        Me.BtnHuyBo.Name = "BtnHuyBo"
        Me.BtnHuyBo.Size = New System.Drawing.Size(75, 23)
        Me.BtnHuyBo.TabIndex = 7
        Me.BtnHuyBo.Text = "&Hủy bỏ"
        Me.BtnHuyBo.UseVisualStyleBackColor = True
        '
        'BtnChapNhan
        '
        Me.BtnChapNhan.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnChapNhan.Location = New System.Drawing.Point(486, 482)
        Me.BtnChapNhan.Name = "BtnChapNhan"
        Me.BtnChapNhan.Size = New System.Drawing.Size(75, 23)
        Me.BtnChapNhan.TabIndex = 6
        Me.BtnChapNhan.Text = "&Chấp nhận"
        Me.BtnChapNhan.UseVisualStyleBackColor = True
        '
        'FpThamSo
        '
        Me.FpThamSo.About = "3.0.2005.2005"
        Me.FpThamSo.AccessibleDescription = ""
        Me.FpThamSo.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.FpThamSo.EditModePermanent = True
        Me.FpThamSo.EditModeReplace = True
        Me.FpThamSo.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        Me.FpThamSo.Location = New System.Drawing.Point(483, 19)
        Me.FpThamSo.Name = "FpThamSo"
        Me.FpThamSo.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.shThamSo})
        Me.FpThamSo.Size = New System.Drawing.Size(171, 244)
        Me.FpThamSo.TabIndex = 0
        TipAppearance2.BackColor = System.Drawing.SystemColors.Info
        TipAppearance2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        TipAppearance2.ForeColor = System.Drawing.SystemColors.InfoText
        Me.FpThamSo.TextTipAppearance = TipAppearance2
        Me.FpThamSo.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        '
        'shThamSo
        '
        Me.shThamSo.Reset()
        Me.shThamSo.SheetName = "Sheet1"
        Me.shThamSo.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.shThamSo.ColumnCount = 2
        Me.shThamSo.RowCount = 15
        Me.shThamSo.Columns.Get(0).Locked = True
        Me.shThamSo.GrayAreaBackColor = System.Drawing.Color.GhostWhite
        Me.shThamSo.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'LnkLoaiBo
        '
        Me.LnkLoaiBo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LnkLoaiBo.AutoSize = True
        Me.LnkLoaiBo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LnkLoaiBo.Image = My.Resources.Resources.dead
        Me.LnkLoaiBo.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LnkLoaiBo.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LnkLoaiBo.Location = New System.Drawing.Point(538, 284)
        Me.LnkLoaiBo.Name = "LnkLoaiBo"
        Me.LnkLoaiBo.Size = New System.Drawing.Size(104, 13)
        Me.LnkLoaiBo.TabIndex = 4
        Me.LnkLoaiBo.TabStop = True
        Me.LnkLoaiBo.Text = "      Loại bỏ cấu kiện"
        '
        'LinkChonCauKien
        '
        Me.LinkChonCauKien.AutoSize = True
        Me.LinkChonCauKien.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkChonCauKien.Image = CType(resources.GetObject("LinkChonCauKien.Image"), System.Drawing.Image)
        Me.LinkChonCauKien.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LinkChonCauKien.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LinkChonCauKien.Location = New System.Drawing.Point(2, 284)
        Me.LinkChonCauKien.Name = "LinkChonCauKien"
        Me.LinkChonCauKien.Size = New System.Drawing.Size(121, 13)
        Me.LinkChonCauKien.TabIndex = 1
        Me.LinkChonCauKien.TabStop = True
        Me.LinkChonCauKien.Text = "      Chọn cấu kiện khác"
        '
        'LnkSua
        '
        Me.LnkSua.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LnkSua.AutoSize = True
        Me.LnkSua.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LnkSua.Image = My.Resources.Resources.edit
        Me.LnkSua.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LnkSua.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LnkSua.Location = New System.Drawing.Point(429, 284)
        Me.LnkSua.Name = "LnkSua"
        Me.LnkSua.Size = New System.Drawing.Size(88, 13)
        Me.LnkSua.TabIndex = 3
        Me.LnkSua.TabStop = True
        Me.LnkSua.Text = "      Sửa cấu kiện"
        '
        'TxtDienGiai
        '
        Me.TxtDienGiai.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtDienGiai.BackColor = System.Drawing.SystemColors.Window
        Me.TxtDienGiai.Location = New System.Drawing.Point(207, 281)
        Me.TxtDienGiai.Name = "TxtDienGiai"
        Me.TxtDienGiai.ReadOnly = True
        Me.TxtDienGiai.Size = New System.Drawing.Size(39, 18)
        Me.TxtDienGiai.TabIndex = 2
        Me.TxtDienGiai.Text = ""
        Me.TxtDienGiai.Visible = False
        '
        'LbTen
        '
        Me.LbTen.AutoSize = True
        Me.LbTen.Location = New System.Drawing.Point(2, 264)
        Me.LbTen.Name = "LbTen"
        Me.LbTen.Size = New System.Drawing.Size(76, 13)
        Me.LbTen.TabIndex = 11
        Me.LbTen.Text = "Tên cấu kiện :"
        '
        'LabTen
        '
        Me.LabTen.AutoSize = True
        Me.LabTen.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabTen.Location = New System.Drawing.Point(84, 264)
        Me.LabTen.Name = "LabTen"
        Me.LabTen.Size = New System.Drawing.Size(0, 13)
        Me.LabTen.TabIndex = 13
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(480, 3)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(85, 13)
        Me.Label4.TabIndex = 14
        Me.Label4.Text = "Các tham số :"
        '
        'LnkThem
        '
        Me.LnkThem.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LnkThem.AutoSize = True
        Me.LnkThem.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LnkThem.Image = My.Resources.Resources.add_
        Me.LnkThem.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.LnkThem.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.LnkThem.Location = New System.Drawing.Point(312, 284)
        Me.LnkThem.Name = "LnkThem"
        Me.LnkThem.Size = New System.Drawing.Size(93, 13)
        Me.LnkThem.TabIndex = 2
        Me.LnkThem.TabStop = True
        Me.LnkThem.Text = "     Thêm cấu kiện"
        '
        'PicAnh
        '
        Me.PicAnh.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PicAnh.Location = New System.Drawing.Point(5, 5)
        Me.PicAnh.Name = "PicAnh"
        Me.PicAnh.Size = New System.Drawing.Size(460, 258)
        Me.PicAnh.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicAnh.TabIndex = 4
        Me.PicAnh.TabStop = False
        '
        'TxtTam
        '
        Me.TxtTam.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TxtTam.BackColor = System.Drawing.SystemColors.Window
        Me.TxtTam.Location = New System.Drawing.Point(147, 276)
        Me.TxtTam.Name = "TxtTam"
        Me.TxtTam.ReadOnly = True
        Me.TxtTam.Size = New System.Drawing.Size(52, 30)
        Me.TxtTam.TabIndex = 15
        Me.TxtTam.Text = ""
        Me.TxtTam.Visible = False
        '
        'FCauKien
        '
        Me.AcceptButton = Me.BtnChapNhan
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.GhostWhite
        Me.CancelButton = Me.BtnHuyBo
        Me.ClientSize = New System.Drawing.Size(648, 508)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.LabTen)
        Me.Controls.Add(Me.LbTen)
        Me.Controls.Add(Me.LnkSua)
        Me.Controls.Add(Me.LinkChonCauKien)
        Me.Controls.Add(Me.LnkThem)
        Me.Controls.Add(Me.LnkLoaiBo)
        Me.Controls.Add(Me.FpThamSo)
        Me.Controls.Add(Me.PicAnh)
        Me.Controls.Add(Me.BtnChapNhan)
        Me.Controls.Add(Me.BtnHuyBo)
        Me.Controls.Add(Me.FpSpread1)
        Me.Controls.Add(Me.TxtDienGiai)
        Me.Controls.Add(Me.TxtTam)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FCauKien"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Cấu kiện"
        CType(Me.FpSpread1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.shCauKienDaChon, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.FpThamSo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.shThamSo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicAnh, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents FpSpread1 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents shCauKienDaChon As FarPoint.Win.Spread.SheetView
    Friend WithEvents BtnHuyBo As System.Windows.Forms.Button
    Friend WithEvents BtnChapNhan As System.Windows.Forms.Button
    Friend WithEvents FpThamSo As FarPoint.Win.Spread.FpSpread
    Friend WithEvents shThamSo As FarPoint.Win.Spread.SheetView
    Friend WithEvents LnkLoaiBo As System.Windows.Forms.LinkLabel
    Friend WithEvents LnkThem As System.Windows.Forms.LinkLabel
    Friend WithEvents LinkChonCauKien As System.Windows.Forms.LinkLabel
    Friend WithEvents LnkSua As System.Windows.Forms.LinkLabel
    Friend WithEvents TxtDienGiai As System.Windows.Forms.RichTextBox
    Friend WithEvents LbTen As System.Windows.Forms.Label
    Friend WithEvents LabTen As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents PicAnh As System.Windows.Forms.PictureBox
    Friend WithEvents TxtTam As System.Windows.Forms.RichTextBox

End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FListCauKien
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
        Dim TipAppearance19 As FarPoint.Win.Spread.TipAppearance = New FarPoint.Win.Spread.TipAppearance
        Dim GeneralCellType13 As FarPoint.Win.Spread.CellType.GeneralCellType = New FarPoint.Win.Spread.CellType.GeneralCellType
        Me.BtnChapNhan = New System.Windows.Forms.Button
        Me.BtnHuy = New System.Windows.Forms.Button
        Me.LnkSua = New System.Windows.Forms.LinkLabel
        Me.LnkThem = New System.Windows.Forms.LinkLabel
        Me.LnkXoa = New System.Windows.Forms.LinkLabel
        Me.FpSpread2 = New FarPoint.Win.Spread.FpSpread
        Me.ShCauKien = New FarPoint.Win.Spread.SheetView
        Me.PLoi = New System.Windows.Forms.Panel
        Me.LinkThuLai = New System.Windows.Forms.LinkLabel
        Me.LLoi = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        CType(Me.FpSpread2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ShCauKien, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PLoi.SuspendLayout()
        Me.SuspendLayout()
        '
        'BtnChapNhan
        '
        Me.BtnChapNhan.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnChapNhan.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.BtnChapNhan.Location = New System.Drawing.Point(713, 517)
        Me.BtnChapNhan.Name = "BtnChapNhan"
        Me.BtnChapNhan.Size = New System.Drawing.Size(75, 23)
        Me.BtnChapNhan.TabIndex = 4
        Me.BtnChapNhan.Text = "&Chấp nhận"
        Me.BtnChapNhan.UseVisualStyleBackColor = True
        '
        'BtnHuy
        '
        Me.BtnHuy.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnHuy.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnHuy.Location = New System.Drawing.Point(794, 517)
        Me.BtnHuy.Name = "BtnHuy"
        Me.BtnHuy.Size = New System.Drawing.Size(75, 23)
        Me.BtnHuy.TabIndex = 5
        Me.BtnHuy.Text = "&Hủy bỏ"
        Me.BtnHuy.UseVisualStyleBackColor = True
        '
        'LnkSua
        '
        Me.LnkSua.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LnkSua.AutoSize = True
        Me.LnkSua.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LnkSua.Location = New System.Drawing.Point(653, 5)
        Me.LnkSua.Name = "LnkSua"
        Me.LnkSua.Size = New System.Drawing.Size(85, 16)
        Me.LnkSua.TabIndex = 1
        Me.LnkSua.TabStop = True
        Me.LnkSua.Text = "Sửa cấu kiện"
        '
        'LnkThem
        '
        Me.LnkThem.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LnkThem.AutoSize = True
        Me.LnkThem.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LnkThem.Location = New System.Drawing.Point(551, 5)
        Me.LnkThem.Name = "LnkThem"
        Me.LnkThem.Size = New System.Drawing.Size(96, 16)
        Me.LnkThem.TabIndex = 0
        Me.LnkThem.TabStop = True
        Me.LnkThem.Text = "Thêm cấu kiện"
        '
        'LnkXoa
        '
        Me.LnkXoa.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LnkXoa.AutoSize = True
        Me.LnkXoa.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LnkXoa.Location = New System.Drawing.Point(744, 5)
        Me.LnkXoa.Name = "LnkXoa"
        Me.LnkXoa.Size = New System.Drawing.Size(106, 16)
        Me.LnkXoa.TabIndex = 2
        Me.LnkXoa.TabStop = True
        Me.LnkXoa.Text = "Loại bỏ cấu kiện"
        '
        'FpSpread2
        '
        Me.FpSpread2.About = "3.0.2005.2005"
        Me.FpSpread2.AccessibleDescription = ""
        Me.FpSpread2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FpSpread2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.FpSpread2.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.FpSpread2.Location = New System.Drawing.Point(1, 27)
        Me.FpSpread2.Name = "FpSpread2"
        Me.FpSpread2.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.ShCauKien})
        Me.FpSpread2.Size = New System.Drawing.Size(873, 483)
        Me.FpSpread2.TabIndex = 3
        TipAppearance19.BackColor = System.Drawing.SystemColors.Info
        TipAppearance19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        TipAppearance19.ForeColor = System.Drawing.SystemColors.InfoText
        Me.FpSpread2.TextTipAppearance = TipAppearance19
        Me.FpSpread2.VerticalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        '
        'ShCauKien
        '
        Me.ShCauKien.Reset()
        Me.ShCauKien.SheetName = "Sheet1"
        Me.ShCauKien.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.ShCauKien.ColumnCount = 5
        GeneralCellType13.WordWrap = True
        Me.ShCauKien.DefaultStyle.CellType = GeneralCellType13
        Me.ShCauKien.DefaultStyle.Locked = False
        Me.ShCauKien.DefaultStyle.Parent = "DataAreaDefault"
        Me.ShCauKien.GrayAreaBackColor = System.Drawing.Color.GhostWhite
        Me.ShCauKien.OperationMode = FarPoint.Win.Spread.OperationMode.RowMode
        Me.ShCauKien.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'PLoi
        '
        Me.PLoi.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PLoi.AutoSize = True
        Me.PLoi.BackColor = System.Drawing.Color.GhostWhite
        Me.PLoi.Controls.Add(Me.LinkThuLai)
        Me.PLoi.Controls.Add(Me.LLoi)
        Me.PLoi.Controls.Add(Me.Label1)
        Me.PLoi.Location = New System.Drawing.Point(653, 0)
        Me.PLoi.Name = "PLoi"
        Me.PLoi.Size = New System.Drawing.Size(221, 73)
        Me.PLoi.TabIndex = 15
        Me.PLoi.Visible = False
        '
        'LinkThuLai
        '
        Me.LinkThuLai.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LinkThuLai.AutoSize = True
        Me.LinkThuLai.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkThuLai.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LinkThuLai.Location = New System.Drawing.Point(170, 54)
        Me.LinkThuLai.Name = "LinkThuLai"
        Me.LinkThuLai.Size = New System.Drawing.Size(48, 16)
        Me.LinkThuLai.TabIndex = 2
        Me.LinkThuLai.TabStop = True
        Me.LinkThuLai.Text = "Thử lại"
        '
        'LLoi
        '
        Me.LLoi.AutoSize = True
        Me.LLoi.ForeColor = System.Drawing.Color.IndianRed
        Me.LLoi.Location = New System.Drawing.Point(21, 39)
        Me.LLoi.Name = "LLoi"
        Me.LLoi.Size = New System.Drawing.Size(71, 13)
        Me.LLoi.TabIndex = 1
        Me.LLoi.Text = "Lỗi viết ở đây"
        '
        'Label1
        '
        Me.Label1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Red
        Me.Label1.Location = New System.Drawing.Point(52, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(132, 20)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Đã có lỗi sẩy ra"
        '
        'FListCauKien
        '
        Me.AcceptButton = Me.BtnChapNhan
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.GhostWhite
        Me.CancelButton = Me.BtnHuy
        Me.ClientSize = New System.Drawing.Size(877, 546)
        Me.Controls.Add(Me.FpSpread2)
        Me.Controls.Add(Me.LnkSua)
        Me.Controls.Add(Me.LnkThem)
        Me.Controls.Add(Me.LnkXoa)
        Me.Controls.Add(Me.BtnChapNhan)
        Me.Controls.Add(Me.BtnHuy)
        Me.Controls.Add(Me.PLoi)
        Me.KeyPreview = True
        Me.Name = "FListCauKien"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Các cấu kiện"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.FpSpread2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ShCauKien, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PLoi.ResumeLayout(False)
        Me.PLoi.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BtnChapNhan As System.Windows.Forms.Button
    Friend WithEvents LnkSua As System.Windows.Forms.LinkLabel
    Friend WithEvents LnkThem As System.Windows.Forms.LinkLabel
    Friend WithEvents LnkXoa As System.Windows.Forms.LinkLabel
    Friend WithEvents FpSpread2 As FarPoint.Win.Spread.FpSpread
    Friend WithEvents ShCauKien As FarPoint.Win.Spread.SheetView
    Friend WithEvents PLoi As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents LLoi As System.Windows.Forms.Label
    Friend WithEvents LinkThuLai As System.Windows.Forms.LinkLabel
    Friend WithEvents BtnHuy As System.Windows.Forms.Button
End Class

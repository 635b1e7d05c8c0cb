<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMaChuan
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMaChuan))
        Me.grdVT = New FarPoint.Win.Spread.FpSpread()
        Me.shVT = New FarPoint.Win.Spread.SheetView()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdChon = New System.Windows.Forms.Button()
        Me.chkThayTen = New System.Windows.Forms.CheckBox()
        Me.lbTimKiem = New System.Windows.Forms.Label()
        Me.cmdDong = New System.Windows.Forms.Button()
        Me.lblLuat = New System.Windows.Forms.Label()
        Me.cbLuat = New System.Windows.Forms.ComboBox()
        CType(Me.grdVT, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.shVT, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grdVT
        '
        Me.grdVT.AccessibleDescription = "grdVT, Vật tư, Row 0, Column 0, "
        Me.grdVT.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grdVT.Location = New System.Drawing.Point(7, 73)
        Me.grdVT.Name = "grdVT"
        Me.grdVT.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.shVT})
        Me.grdVT.Size = New System.Drawing.Size(696, 452)
        Me.grdVT.TabIndex = 0
        '
        'shVT
        '
        Me.shVT.Reset()
        Me.shVT.SheetName = "Vật tư"
        '  Formulas and custom names must be loaded with R1C1 reference style
        Me.shVT.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.shVT.ColumnCount = 2
        Me.shVT.RowCount = 1
        Me.shVT.ColumnHeader.Cells.Get(0, 0).Value = "Mã chuẩn"
        Me.shVT.ColumnHeader.Cells.Get(0, 1).Value = "Tên vật tư"
        Me.shVT.Columns.Get(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.shVT.Columns.Get(0).Label = "Mã chuẩn"
        Me.shVT.Columns.Get(1).Label = "Tên vật tư"
        Me.shVT.Columns.Get(1).Width = 580.0!
        Me.shVT.RowHeader.Columns.Default.Resizable = False
        Me.shVT.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(4, 55)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(105, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Danh sách vật tư"
        '
        'cmdChon
        '
        Me.cmdChon.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdChon.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdChon.Image = My.Resources.Resources.Chon
        Me.cmdChon.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdChon.Location = New System.Drawing.Point(314, 538)
        Me.cmdChon.Name = "cmdChon"
        Me.cmdChon.Size = New System.Drawing.Size(81, 23)
        Me.cmdChon.TabIndex = 4
        Me.cmdChon.Text = "    &Chọn"
        Me.cmdChon.UseVisualStyleBackColor = True
        '
        'chkThayTen
        '
        Me.chkThayTen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkThayTen.AutoSize = True
        Me.chkThayTen.Location = New System.Drawing.Point(7, 542)
        Me.chkThayTen.Name = "chkThayTen"
        Me.chkThayTen.Size = New System.Drawing.Size(68, 17)
        Me.chkThayTen.TabIndex = 2
        Me.chkThayTen.Text = "Thay tên"
        Me.chkThayTen.UseVisualStyleBackColor = True
        '
        'lbTimKiem
        '
        Me.lbTimKiem.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lbTimKiem.AutoSize = True
        Me.lbTimKiem.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbTimKiem.ForeColor = System.Drawing.Color.Blue
        Me.lbTimKiem.Location = New System.Drawing.Point(81, 543)
        Me.lbTimKiem.Name = "lbTimKiem"
        Me.lbTimKiem.Size = New System.Drawing.Size(57, 13)
        Me.lbTimKiem.TabIndex = 3
        Me.lbTimKiem.Text = "Tìm kiếm"
        '
        'cmdDong
        '
        Me.cmdDong.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDong.Image = My.Resources.Resources.Thoat_Sub_Form
        Me.cmdDong.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdDong.Location = New System.Drawing.Point(639, 538)
        Me.cmdDong.Name = "cmdDong"
        Me.cmdDong.Size = New System.Drawing.Size(64, 24)
        Me.cmdDong.TabIndex = 5
        Me.cmdDong.Text = "   Đóng"
        Me.cmdDong.UseVisualStyleBackColor = True
        '
        'lblLuat
        '
        Me.lblLuat.AutoSize = True
        Me.lblLuat.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLuat.Location = New System.Drawing.Point(4, 15)
        Me.lblLuat.Name = "lblLuat"
        Me.lblLuat.Size = New System.Drawing.Size(94, 13)
        Me.lblLuat.TabIndex = 4
        Me.lblLuat.Text = "Luật tính lương"
        '
        'cbLuat
        '
        Me.cbLuat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbLuat.FormattingEnabled = True
        Me.cbLuat.Location = New System.Drawing.Point(111, 12)
        Me.cbLuat.Name = "cbLuat"
        Me.cbLuat.Size = New System.Drawing.Size(198, 21)
        Me.cbLuat.TabIndex = 1
        '
        'frmMaChuan
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(708, 568)
        Me.Controls.Add(Me.cbLuat)
        Me.Controls.Add(Me.lblLuat)
        Me.Controls.Add(Me.cmdDong)
        Me.Controls.Add(Me.lbTimKiem)
        Me.Controls.Add(Me.chkThayTen)
        Me.Controls.Add(Me.cmdChon)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.grdVT)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.Name = "frmMaChuan"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Chọn mã chuẩn"
        CType(Me.grdVT, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.shVT, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents grdVT As FarPoint.Win.Spread.FpSpread
    Friend WithEvents shVT As FarPoint.Win.Spread.SheetView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdChon As System.Windows.Forms.Button
    Friend WithEvents chkThayTen As System.Windows.Forms.CheckBox
    Friend WithEvents lbTimKiem As System.Windows.Forms.Label
    Friend WithEvents cmdDong As System.Windows.Forms.Button
    Friend WithEvents lblLuat As System.Windows.Forms.Label
    Friend WithEvents cbLuat As System.Windows.Forms.ComboBox
End Class

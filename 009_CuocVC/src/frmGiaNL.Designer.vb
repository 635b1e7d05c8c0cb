<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGiaNL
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGiaNL))
        Me.cmdHuyBo = New System.Windows.Forms.Button
        Me.cmdChapNhan = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.cbGiaNL = New System.Windows.Forms.ComboBox
        Me.cbNam = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.grdGiaNL = New FarPoint.Win.Spread.FpSpread
        Me.Sheet = New FarPoint.Win.Spread.SheetView
        Me.cbGiaDien = New System.Windows.Forms.ComboBox
        Me.lblWebsiteNL = New System.Windows.Forms.Label
        Me.lblWebsiteDien = New System.Windows.Forms.Label
        Me.cbVung = New System.Windows.Forms.ComboBox
        CType(Me.grdGiaNL, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Sheet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cmdHuyBo
        '
        Me.cmdHuyBo.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdHuyBo.FlatAppearance.BorderSize = 0
        Me.cmdHuyBo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdHuyBo.Image = My.Resources.Resources.Thoat_Sub_Form
        Me.cmdHuyBo.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdHuyBo.Location = New System.Drawing.Point(614, 586)
        Me.cmdHuyBo.Name = "cmdHuyBo"
        Me.cmdHuyBo.Size = New System.Drawing.Size(75, 28)
        Me.cmdHuyBo.TabIndex = 6
        Me.cmdHuyBo.Text = "&Hủy bỏ"
        Me.cmdHuyBo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdHuyBo.UseVisualStyleBackColor = True
        '
        'cmdChapNhan
        '
        Me.cmdChapNhan.FlatAppearance.BorderSize = 0
        Me.cmdChapNhan.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdChapNhan.Image = My.Resources.Resources.Chon
        Me.cmdChapNhan.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdChapNhan.Location = New System.Drawing.Point(480, 586)
        Me.cmdChapNhan.Name = "cmdChapNhan"
        Me.cmdChapNhan.Size = New System.Drawing.Size(97, 28)
        Me.cmdChapNhan.TabIndex = 5
        Me.cmdChapNhan.Text = "&Chấp nhận"
        Me.cmdChapNhan.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdChapNhan.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(5, 4)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(132, 13)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "Áp giá xăng dầu, điện"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(5, 104)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(86, 13)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "2. Giá điện theo:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(5, 26)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(112, 13)
        Me.Label3.TabIndex = 11
        Me.Label3.Text = "1. Giá xăng, dầu theo:"
        '
        'cbGiaNL
        '
        Me.cbGiaNL.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbGiaNL.FormattingEnabled = True
        Me.cbGiaNL.Location = New System.Drawing.Point(114, 69)
        Me.cbGiaNL.Name = "cbGiaNL"
        Me.cbGiaNL.Size = New System.Drawing.Size(272, 21)
        Me.cbGiaNL.TabIndex = 2
        '
        'cbNam
        '
        Me.cbNam.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbNam.FormattingEnabled = True
        Me.cbNam.Location = New System.Drawing.Point(114, 42)
        Me.cbNam.Name = "cbNam"
        Me.cbNam.Size = New System.Drawing.Size(125, 21)
        Me.cbNam.TabIndex = 0
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(5, 132)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(138, 13)
        Me.Label5.TabIndex = 15
        Me.Label5.Text = "3. Chọn giá xăng dầu, điện:"
        '
        'grdGiaNL
        '
        Me.grdGiaNL.AccessibleDescription = "grdGiaNL, Sheet1, Row 0, Column 0, "
        Me.grdGiaNL.Location = New System.Drawing.Point(9, 148)
        Me.grdGiaNL.Name = "grdGiaNL"
        Me.grdGiaNL.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.Sheet})
        Me.grdGiaNL.Size = New System.Drawing.Size(676, 424)
        Me.grdGiaNL.TabIndex = 4
        Me.grdGiaNL.SetActiveViewport(0, 1, 0)
        '
        'Sheet
        '
        Me.Sheet.Reset()
        Me.Sheet.SheetName = "Sheet"
        '  Formulas and custom names must be loaded with R1C1 reference style
        Me.Sheet.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.Sheet.ColumnCount = 7
        Me.Sheet.RowCount = 0
        Me.Sheet.ColumnHeader.Cells.Get(0, 0).Value = "Loại nhiên liệu"
        Me.Sheet.ColumnHeader.Cells.Get(0, 1).Value = "Đơn vị tính"
        Me.Sheet.ColumnHeader.Cells.Get(0, 2).Value = "Đơn giá trước thuế"
        Me.Sheet.ColumnHeader.Cells.Get(0, 3).Value = "Đơn giá sau thuế GTGT 10%"
        Me.Sheet.ColumnHeader.Cells.Get(0, 4).Value = "Chọn"
        Me.Sheet.ColumnHeader.Rows.Get(0).Height = 43.0!
        Me.Sheet.Columns.Get(0).Label = "Loại nhiên liệu"
        Me.Sheet.Columns.Get(0).Width = 306.0!
        Me.Sheet.Columns.Get(1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.Sheet.Columns.Get(1).Label = "Đơn vị tính"
        Me.Sheet.Columns.Get(2).Label = "Đơn giá trước thuế"
        Me.Sheet.Columns.Get(2).Width = 80.0!
        Me.Sheet.Columns.Get(3).Label = "Đơn giá sau thuế GTGT 10%"
        Me.Sheet.Columns.Get(3).Width = 80.0!
        Me.Sheet.Columns.Get(4).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.General
        Me.Sheet.Columns.Get(4).Label = "Chọn"
        Me.Sheet.Columns.Get(4).Width = 50.0!
        Me.Sheet.RowHeader.Columns.Default.Resizable = False
        '  Formulas and custom names must be loaded with R1C1 reference style
        Me.Sheet.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'cbGiaDien
        '
        Me.cbGiaDien.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbGiaDien.FormattingEnabled = True
        Me.cbGiaDien.Location = New System.Drawing.Point(114, 101)
        Me.cbGiaDien.Name = "cbGiaDien"
        Me.cbGiaDien.Size = New System.Drawing.Size(272, 21)
        Me.cbGiaDien.TabIndex = 3
        '
        'lblWebsiteNL
        '
        Me.lblWebsiteNL.AutoSize = True
        Me.lblWebsiteNL.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblWebsiteNL.ForeColor = System.Drawing.Color.Blue
        Me.lblWebsiteNL.Location = New System.Drawing.Point(5, 579)
        Me.lblWebsiteNL.Name = "lblWebsiteNL"
        Me.lblWebsiteNL.Size = New System.Drawing.Size(224, 13)
        Me.lblWebsiteNL.TabIndex = 7
        Me.lblWebsiteNL.Text = "Xem giá xăng dầu trên website của Petrolimex"
        '
        'lblWebsiteDien
        '
        Me.lblWebsiteDien.AutoSize = True
        Me.lblWebsiteDien.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblWebsiteDien.ForeColor = System.Drawing.Color.Blue
        Me.lblWebsiteDien.Location = New System.Drawing.Point(5, 602)
        Me.lblWebsiteDien.Name = "lblWebsiteDien"
        Me.lblWebsiteDien.Size = New System.Drawing.Size(262, 13)
        Me.lblWebsiteDien.TabIndex = 8
        Me.lblWebsiteDien.Text = "Xem giá điện trên website của tập đoàn điện lực EVN"
        '
        'cbVung
        '
        Me.cbVung.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbVung.FormattingEnabled = True
        Me.cbVung.Items.AddRange(New Object() {"Vùng 1", "Vùng 2"})
        Me.cbVung.Location = New System.Drawing.Point(261, 42)
        Me.cbVung.Name = "cbVung"
        Me.cbVung.Size = New System.Drawing.Size(125, 21)
        Me.cbVung.TabIndex = 1
        '
        'frmGiaNL
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdHuyBo
        Me.ClientSize = New System.Drawing.Size(693, 621)
        Me.Controls.Add(Me.cbVung)
        Me.Controls.Add(Me.lblWebsiteDien)
        Me.Controls.Add(Me.lblWebsiteNL)
        Me.Controls.Add(Me.cbGiaDien)
        Me.Controls.Add(Me.grdGiaNL)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.cbNam)
        Me.Controls.Add(Me.cbGiaNL)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdHuyBo)
        Me.Controls.Add(Me.cmdChapNhan)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmGiaNL"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Áp giá xăng dầu, điện"
        CType(Me.grdGiaNL, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Sheet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdHuyBo As System.Windows.Forms.Button
    Friend WithEvents cmdChapNhan As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cbNam As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents grdGiaNL As FarPoint.Win.Spread.FpSpread
    Friend WithEvents Sheet As FarPoint.Win.Spread.SheetView
    Friend WithEvents lblWebsiteNL As System.Windows.Forms.Label
    Friend WithEvents lblWebsiteDien As System.Windows.Forms.Label
    Friend WithEvents cbVung As System.Windows.Forms.ComboBox
    Public WithEvents cbGiaNL As System.Windows.Forms.ComboBox
    Public WithEvents cbGiaDien As System.Windows.Forms.ComboBox
End Class

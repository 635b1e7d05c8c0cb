<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDsDinhMuc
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDsDinhMuc))
        Me.grdDsDM = New FarPoint.Win.Spread.FpSpread
        Me.shDM = New FarPoint.Win.Spread.SheetView
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblVatTu = New System.Windows.Forms.Label
        Me.lblTongSo = New System.Windows.Forms.Label
        Me.CmdDong = New System.Windows.Forms.Button
        CType(Me.grdDsDM, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.shDM, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grdDsDM
        '
        Me.grdDsDM.AccessibleDescription = "grdVT, Sheet1"
        Me.grdDsDM.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.grdDsDM.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdDsDM.Location = New System.Drawing.Point(2, 87)
        Me.grdDsDM.Name = "grdDsDM"
        Me.grdDsDM.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.grdDsDM.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.shDM})
        Me.grdDsDM.Size = New System.Drawing.Size(682, 445)
        Me.grdDsDM.TabIndex = 0
        Me.grdDsDM.SetActiveViewport(0, 1, 0)
        '
        'shDM
        '
        Me.shDM.Reset()
        Me.shDM.SheetName = "Sheet1"
        Me.shDM.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.shDM.ColumnCount = 3
        Me.shDM.RowCount = 0
        Me.shDM.ColumnHeader.Cells.Get(0, 0).Value = "Mã số"
        Me.shDM.ColumnHeader.Cells.Get(0, 1).Value = "Tên công tác"
        Me.shDM.ColumnHeader.Cells.Get(0, 2).Value = "Đơn vị"
        Me.shDM.ColumnHeader.DefaultStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.shDM.ColumnHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.shDM.ColumnHeader.DefaultStyle.Parent = "ColumnHeaderEnhanced"
        Me.shDM.Columns.Get(0).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.shDM.Columns.Get(0).Label = "Mã số"
        Me.shDM.Columns.Get(0).Width = 80.0!
        Me.shDM.Columns.Get(1).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Left
        Me.shDM.Columns.Get(1).Label = "Tên công tác"
        Me.shDM.Columns.Get(1).Width = 473.0!
        Me.shDM.Columns.Get(2).HorizontalAlignment = FarPoint.Win.Spread.CellHorizontalAlignment.Center
        Me.shDM.Columns.Get(2).Label = "Đơn vị"
        Me.shDM.Columns.Get(2).Width = 73.0!
        Me.shDM.RowHeader.Columns.Default.Resizable = False
        Me.shDM.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(-1, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(250, 13)
        Me.Label1.TabIndex = 21
        Me.Label1.Text = "Danh sách các công tác dùng đến vật tư :"
        '
        'lblVatTu
        '
        Me.lblVatTu.AutoSize = True
        Me.lblVatTu.Location = New System.Drawing.Point(-1, 31)
        Me.lblVatTu.Name = "lblVatTu"
        Me.lblVatTu.Size = New System.Drawing.Size(174, 13)
        Me.lblVatTu.TabIndex = 22
        Me.lblVatTu.Text = "Mã số - Tên công tác - Đơn vị tính."
        '
        'lblTongSo
        '
        Me.lblTongSo.AutoSize = True
        Me.lblTongSo.Location = New System.Drawing.Point(-1, 69)
        Me.lblTongSo.Name = "lblTongSo"
        Me.lblTongSo.Size = New System.Drawing.Size(106, 13)
        Me.lblTongSo.TabIndex = 23
        Me.lblTongSo.Text = "Tổng số : 0 công tác"
        '
        'CmdDong
        '
        Me.CmdDong.Image = Global.DuToanEx60.My.Resources.Resources.Thoat_Sub_Form
        Me.CmdDong.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CmdDong.Location = New System.Drawing.Point(311, 538)
        Me.CmdDong.Name = "CmdDong"
        Me.CmdDong.Size = New System.Drawing.Size(64, 24)
        Me.CmdDong.TabIndex = 1
        Me.CmdDong.Text = "   Đóng"
        Me.CmdDong.UseVisualStyleBackColor = True
        '
        'frmDsDinhMuc
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(686, 566)
        Me.Controls.Add(Me.CmdDong)
        Me.Controls.Add(Me.lblTongSo)
        Me.Controls.Add(Me.lblVatTu)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.grdDsDM)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDsDinhMuc"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Danh sách công tác dùng vật tư"
        CType(Me.grdDsDM, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.shDM, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents grdDsDM As FarPoint.Win.Spread.FpSpread
    Friend WithEvents shDM As FarPoint.Win.Spread.SheetView
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblVatTu As System.Windows.Forms.Label
    Friend WithEvents lblTongSo As System.Windows.Forms.Label
    Friend WithEvents CmdDong As System.Windows.Forms.Button
End Class

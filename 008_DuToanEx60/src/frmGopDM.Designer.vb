<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGopDM
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        Try
            If Disposing Then
                If Not components Is Nothing Then
                    components.Dispose()
                End If
            End If
        Finally
            MyBase.Dispose(Disposing)
        End Try
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGopDM))
        Me.spcDG = New System.Windows.Forms.SplitContainer
        Me.chkTuTrongTu = New System.Windows.Forms.CheckBox
        Me.cmdShowAll = New System.Windows.Forms.Button
        Me.txtLocTheoCot = New System.Windows.Forms.TextBox
        Me.LblTimMa = New System.Windows.Forms.Label
        Me.cmdChon = New System.Windows.Forms.Button
        Me.cmdBo = New System.Windows.Forms.Button
        Me.grdDmGoc = New FarPoint.Win.Spread.FpSpread
        Me.shDmGoc = New FarPoint.Win.Spread.SheetView
        Me.grdGop = New FarPoint.Win.Spread.FpSpread
        Me.shGop = New FarPoint.Win.Spread.SheetView
        Me.cmdHuyBo = New System.Windows.Forms.Button
        Me.cmdChapNhan = New System.Windows.Forms.Button
        Me.spcDG.Panel1.SuspendLayout()
        Me.spcDG.Panel2.SuspendLayout()
        Me.spcDG.SuspendLayout()
        CType(Me.grdDmGoc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.shDmGoc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdGop, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.shGop, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'spcDG
        '
        Me.spcDG.Location = New System.Drawing.Point(4, 3)
        Me.spcDG.Name = "spcDG"
        Me.spcDG.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'spcDG.Panel1
        '
        Me.spcDG.Panel1.Controls.Add(Me.chkTuTrongTu)
        Me.spcDG.Panel1.Controls.Add(Me.cmdShowAll)
        Me.spcDG.Panel1.Controls.Add(Me.txtLocTheoCot)
        Me.spcDG.Panel1.Controls.Add(Me.LblTimMa)
        Me.spcDG.Panel1.Controls.Add(Me.cmdChon)
        Me.spcDG.Panel1.Controls.Add(Me.cmdBo)
        Me.spcDG.Panel1.Controls.Add(Me.grdDmGoc)
        '
        'spcDG.Panel2
        '
        Me.spcDG.Panel2.Controls.Add(Me.grdGop)
        Me.spcDG.Size = New System.Drawing.Size(858, 628)
        Me.spcDG.SplitterDistance = 483
        Me.spcDG.TabIndex = 87
        '
        'chkTuTrongTu
        '
        Me.chkTuTrongTu.AutoSize = True
        Me.chkTuTrongTu.Checked = True
        Me.chkTuTrongTu.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkTuTrongTu.Location = New System.Drawing.Point(504, 453)
        Me.chkTuTrongTu.Name = "chkTuTrongTu"
        Me.chkTuTrongTu.Size = New System.Drawing.Size(94, 17)
        Me.chkTuTrongTu.TabIndex = 3
        Me.chkTuTrongTu.Text = "Tìm từ trong từ"
        Me.chkTuTrongTu.UseVisualStyleBackColor = True
        '
        'cmdShowAll
        '
        Me.cmdShowAll.Image = My.Resources.Resources.Refresh
        Me.cmdShowAll.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdShowAll.Location = New System.Drawing.Point(469, 448)
        Me.cmdShowAll.Name = "cmdShowAll"
        Me.cmdShowAll.Size = New System.Drawing.Size(22, 24)
        Me.cmdShowAll.TabIndex = 2
        Me.cmdShowAll.UseVisualStyleBackColor = True
        '
        'txtLocTheoCot
        '
        Me.txtLocTheoCot.AcceptsReturn = True
        Me.txtLocTheoCot.BackColor = System.Drawing.SystemColors.Window
        Me.txtLocTheoCot.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtLocTheoCot.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLocTheoCot.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtLocTheoCot.Location = New System.Drawing.Point(130, 450)
        Me.txtLocTheoCot.MaxLength = 0
        Me.txtLocTheoCot.Name = "txtLocTheoCot"
        Me.txtLocTheoCot.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLocTheoCot.Size = New System.Drawing.Size(339, 20)
        Me.txtLocTheoCot.TabIndex = 1
        '
        'LblTimMa
        '
        Me.LblTimMa.AutoSize = True
        Me.LblTimMa.BackColor = System.Drawing.Color.Transparent
        Me.LblTimMa.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblTimMa.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblTimMa.ForeColor = System.Drawing.Color.Maroon
        Me.LblTimMa.Location = New System.Drawing.Point(8, 453)
        Me.LblTimMa.Name = "LblTimMa"
        Me.LblTimMa.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblTimMa.Size = New System.Drawing.Size(117, 13)
        Me.LblTimMa.TabIndex = 91
        Me.LblTimMa.Text = "Lọc theo cột hiện hành"
        '
        'cmdChon
        '
        Me.cmdChon.Image = My.Resources.Resources.Down
        Me.cmdChon.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdChon.Location = New System.Drawing.Point(789, 452)
        Me.cmdChon.Name = "cmdChon"
        Me.cmdChon.Size = New System.Drawing.Size(64, 24)
        Me.cmdChon.TabIndex = 5
        Me.cmdChon.Text = "   &Chọn"
        Me.cmdChon.UseVisualStyleBackColor = True
        '
        'cmdBo
        '
        Me.cmdBo.Image = My.Resources.Resources.Up
        Me.cmdBo.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdBo.Location = New System.Drawing.Point(719, 452)
        Me.cmdBo.Name = "cmdBo"
        Me.cmdBo.Size = New System.Drawing.Size(64, 24)
        Me.cmdBo.TabIndex = 4
        Me.cmdBo.Text = "   &Bỏ"
        Me.cmdBo.UseVisualStyleBackColor = True
        '
        'grdDmGoc
        '
        Me.grdDmGoc.AccessibleDescription = "grdVT, Sheet1"
        Me.grdDmGoc.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.grdDmGoc.Dock = System.Windows.Forms.DockStyle.Top
        Me.grdDmGoc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdDmGoc.Location = New System.Drawing.Point(0, 0)
        Me.grdDmGoc.Name = "grdDmGoc"
        Me.grdDmGoc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.grdDmGoc.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.shDmGoc})
        Me.grdDmGoc.Size = New System.Drawing.Size(858, 443)
        Me.grdDmGoc.TabIndex = 0
        Me.grdDmGoc.SetActiveViewport(0, 1, 0)
        '
        'shDmGoc
        '
        Me.shDmGoc.Reset()
        Me.shDmGoc.SheetName = "Sheet1"
        '
        'Formulas and custom names disabled for print, copy, or save. 
        'If you wish to use these feature calling the Workbook.Save methods and specifying 
        'the SaveFlags.SaveCustomFormulas or you can override this on the FpSpread control 
        'by setting the EnterFormulaOption or CopyPasteFormulaOption properties.
        Me.shDmGoc.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.shDmGoc.ColumnCount = 3
        Me.shDmGoc.RowCount = 0
        Me.shDmGoc.ColumnHeader.Cells.Get(0, 0).Value = "Mã số"
        Me.shDmGoc.ColumnHeader.Cells.Get(0, 1).Value = "Tên công tác"
        Me.shDmGoc.ColumnHeader.Cells.Get(0, 2).Value = "Đơn vị"
        Me.shDmGoc.ColumnHeader.DefaultStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.shDmGoc.ColumnHeader.DefaultStyle.NoteIndicatorColor = System.Drawing.Color.Red
        Me.shDmGoc.ColumnHeader.DefaultStyle.Parent = "ColumnHeaderEnhanced"
        Me.shDmGoc.Columns.Get(1).Label = "Tên công tác"
        Me.shDmGoc.Columns.Get(1).Width = 686.0!
        Me.shDmGoc.Columns.Get(2).Label = "Đơn vị"
        Me.shDmGoc.Columns.Get(2).Width = 55.0!
        Me.shDmGoc.RowHeader.Columns.Default.Resizable = False
        Me.shDmGoc.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'grdGop
        '
        Me.grdGop.AccessibleDescription = "grdHP, Gộp ĐM, Row 0, Column 0, "
        Me.grdGop.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.grdGop.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdGop.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdGop.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.AsNeeded
        Me.grdGop.Location = New System.Drawing.Point(0, 0)
        Me.grdGop.Name = "grdGop"
        Me.grdGop.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.grdGop.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.shGop})
        Me.grdGop.Size = New System.Drawing.Size(858, 141)
        Me.grdGop.TabIndex = 6
        Me.grdGop.TabStrip.ButtonPolicy = FarPoint.Win.Spread.TabStripButtonPolicy.ScrollBar
        Me.grdGop.TabStripInsertTab = False
        Me.grdGop.TabStripPolicy = FarPoint.Win.Spread.TabStripPolicy.Always
        '
        'shGop
        '
        Me.shGop.Reset()
        Me.shGop.SheetName = "Gộp ĐM"
        '
        'Formulas and custom names disabled for print, copy, or save. 
        'If you wish to use these feature calling the Workbook.Save methods and specifying 
        'the SaveFlags.SaveCustomFormulas or you can override this on the FpSpread control 
        'by setting the EnterFormulaOption or CopyPasteFormulaOption properties.
        Me.shGop.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        Me.shGop.ColumnCount = 4
        Me.shGop.RowCount = 15
        Me.shGop.ColumnHeader.Cells.Get(0, 0).Value = "Mã số"
        Me.shGop.ColumnHeader.Cells.Get(0, 1).Value = "Tên công tác"
        Me.shGop.ColumnHeader.Cells.Get(0, 2).Value = "Đơn vị"
        Me.shGop.ColumnHeader.Cells.Get(0, 3).Value = "Hệ số"
        Me.shGop.Columns.Get(1).Label = "Tên công tác"
        Me.shGop.Columns.Get(1).Width = 622.0!
        Me.shGop.Columns.Get(2).Label = "Đơn vị"
        Me.shGop.Columns.Get(2).Width = 57.0!
        Me.shGop.Columns.Get(3).Label = "Hệ số"
        Me.shGop.Columns.Get(3).Width = 62.0!
        Me.shGop.RowHeader.Columns.Default.Resizable = False
        Me.shGop.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'cmdHuyBo
        '
        Me.cmdHuyBo.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdHuyBo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHuyBo.Image = My.Resources.Resources.Delete
        Me.cmdHuyBo.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdHuyBo.Location = New System.Drawing.Point(781, 644)
        Me.cmdHuyBo.Name = "cmdHuyBo"
        Me.cmdHuyBo.Size = New System.Drawing.Size(81, 23)
        Me.cmdHuyBo.TabIndex = 8
        Me.cmdHuyBo.Text = "    &Hủy bỏ"
        Me.cmdHuyBo.UseVisualStyleBackColor = True
        '
        'cmdChapNhan
        '
        Me.cmdChapNhan.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdChapNhan.Image = My.Resources.Resources.Chon
        Me.cmdChapNhan.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdChapNhan.Location = New System.Drawing.Point(688, 644)
        Me.cmdChapNhan.Name = "cmdChapNhan"
        Me.cmdChapNhan.Size = New System.Drawing.Size(81, 23)
        Me.cmdChapNhan.TabIndex = 7
        Me.cmdChapNhan.Text = "&Chấp nhận"
        Me.cmdChapNhan.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdChapNhan.UseVisualStyleBackColor = True
        '
        'frmGopDM
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(867, 673)
        Me.Controls.Add(Me.cmdHuyBo)
        Me.Controls.Add(Me.cmdChapNhan)
        Me.Controls.Add(Me.spcDG)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmGopDM"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Gộp định mức"
        Me.spcDG.Panel1.ResumeLayout(False)
        Me.spcDG.Panel1.PerformLayout()
        Me.spcDG.Panel2.ResumeLayout(False)
        Me.spcDG.ResumeLayout(False)
        CType(Me.grdDmGoc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.shDmGoc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdGop, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.shGop, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents spcDG As System.Windows.Forms.SplitContainer
    Friend WithEvents grdDmGoc As FarPoint.Win.Spread.FpSpread
    Friend WithEvents shDmGoc As FarPoint.Win.Spread.SheetView
    Friend WithEvents grdGop As FarPoint.Win.Spread.FpSpread
    Friend WithEvents shGop As FarPoint.Win.Spread.SheetView
    Friend WithEvents cmdChon As System.Windows.Forms.Button
    Friend WithEvents cmdBo As System.Windows.Forms.Button
    Friend WithEvents chkTuTrongTu As System.Windows.Forms.CheckBox
    Friend WithEvents cmdShowAll As System.Windows.Forms.Button
    Public WithEvents txtLocTheoCot As System.Windows.Forms.TextBox
    Public WithEvents LblTimMa As System.Windows.Forms.Label
    Friend WithEvents cmdHuyBo As System.Windows.Forms.Button
    Friend WithEvents cmdChapNhan As System.Windows.Forms.Button
#End Region 
End Class

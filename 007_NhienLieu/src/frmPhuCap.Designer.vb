<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPhuCap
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPhuCap))
        Me.optCapNhatTatCaHM = New System.Windows.Forms.RadioButton
        Me.optCapNhatHmHienHanh = New System.Windows.Forms.RadioButton
        Me.cmdLuu = New System.Windows.Forms.Button
        Me.cmdChapNhan = New System.Windows.Forms.Button
        Me.shPhuCap = New FarPoint.Win.Spread.SheetView
        Me.lblTyLePhuCap = New System.Windows.Forms.Label
        Me.cmdHuyBo = New System.Windows.Forms.Button
        Me.grdPhuCap = New FarPoint.Win.Spread.FpSpread
        CType(Me.shPhuCap, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.grdPhuCap, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'optCapNhatTatCaHM
        '
        Me.optCapNhatTatCaHM.AutoSize = True
        Me.optCapNhatTatCaHM.Location = New System.Drawing.Point(4, 279)
        Me.optCapNhatTatCaHM.Name = "optCapNhatTatCaHM"
        Me.optCapNhatTatCaHM.Size = New System.Drawing.Size(166, 17)
        Me.optCapNhatTatCaHM.TabIndex = 2
        Me.optCapNhatTatCaHM.Text = "Cập nhật tất cả các giai đoạn"
        Me.optCapNhatTatCaHM.UseVisualStyleBackColor = True
        '
        'optCapNhatHmHienHanh
        '
        Me.optCapNhatHmHienHanh.AutoSize = True
        Me.optCapNhatHmHienHanh.Checked = True
        Me.optCapNhatHmHienHanh.Location = New System.Drawing.Point(4, 247)
        Me.optCapNhatHmHienHanh.Name = "optCapNhatHmHienHanh"
        Me.optCapNhatHmHienHanh.Size = New System.Drawing.Size(165, 17)
        Me.optCapNhatHmHienHanh.TabIndex = 1
        Me.optCapNhatHmHienHanh.TabStop = True
        Me.optCapNhatHmHienHanh.Text = "Cập nhật giai đoạn hiện hành"
        Me.optCapNhatHmHienHanh.UseVisualStyleBackColor = True
        '
        'cmdLuu
        '
        Me.cmdLuu.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdLuu.Location = New System.Drawing.Point(4, 334)
        Me.cmdLuu.Name = "cmdLuu"
        Me.cmdLuu.Size = New System.Drawing.Size(100, 24)
        Me.cmdLuu.TabIndex = 3
        Me.cmdLuu.Text = "&Lưu tỷ lệ phụ cấp"
        Me.cmdLuu.UseVisualStyleBackColor = True
        '
        'cmdChapNhan
        '
        Me.cmdChapNhan.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdChapNhan.Location = New System.Drawing.Point(403, 334)
        Me.cmdChapNhan.Name = "cmdChapNhan"
        Me.cmdChapNhan.Size = New System.Drawing.Size(68, 24)
        Me.cmdChapNhan.TabIndex = 4
        Me.cmdChapNhan.Text = "&Cập nhật"
        Me.cmdChapNhan.UseVisualStyleBackColor = True
        '
        'shPhuCap
        '
        Me.shPhuCap.Reset()
        Me.shPhuCap.SheetName = "Sheet1"
        Me.shPhuCap.ColumnCount = 1I
        Me.shPhuCap.RowCount = 1I
        '
        'lblTyLePhuCap
        '
        Me.lblTyLePhuCap.AutoSize = True
        Me.lblTyLePhuCap.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTyLePhuCap.Location = New System.Drawing.Point(2, 3)
        Me.lblTyLePhuCap.Name = "lblTyLePhuCap"
        Me.lblTyLePhuCap.Size = New System.Drawing.Size(85, 13)
        Me.lblTyLePhuCap.TabIndex = 35
        Me.lblTyLePhuCap.Text = "Tỷ lệ phụ cấp"
        '
        'cmdHuyBo
        '
        Me.cmdHuyBo.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdHuyBo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHuyBo.Location = New System.Drawing.Point(477, 334)
        Me.cmdHuyBo.Name = "cmdHuyBo"
        Me.cmdHuyBo.Size = New System.Drawing.Size(68, 24)
        Me.cmdHuyBo.TabIndex = 5
        Me.cmdHuyBo.Text = "&Hủy bỏ"
        Me.cmdHuyBo.UseVisualStyleBackColor = True
        '
        'grdPhuCap
        '
        Me.grdPhuCap.AccessibleDescription = ""
        Me.grdPhuCap.EditModeReplace = True
        Me.grdPhuCap.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdPhuCap.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Never
        Me.grdPhuCap.Location = New System.Drawing.Point(3, 20)
        Me.grdPhuCap.Name = "grdPhuCap"
        Me.grdPhuCap.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.shPhuCap})
        Me.grdPhuCap.Size = New System.Drawing.Size(546, 205)
        Me.grdPhuCap.TabIndex = 0
        '
        'frmPhuCap
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(552, 367)
        Me.Controls.Add(Me.optCapNhatTatCaHM)
        Me.Controls.Add(Me.optCapNhatHmHienHanh)
        Me.Controls.Add(Me.cmdLuu)
        Me.Controls.Add(Me.cmdChapNhan)
        Me.Controls.Add(Me.lblTyLePhuCap)
        Me.Controls.Add(Me.cmdHuyBo)
        Me.Controls.Add(Me.grdPhuCap)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPhuCap"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Tỷ lệ phụ cấp"
        CType(Me.shPhuCap, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.grdPhuCap, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents optCapNhatTatCaHM As System.Windows.Forms.RadioButton
    Friend WithEvents optCapNhatHmHienHanh As System.Windows.Forms.RadioButton
    Friend WithEvents cmdLuu As System.Windows.Forms.Button
    Friend WithEvents cmdChapNhan As System.Windows.Forms.Button
    Friend WithEvents shPhuCap As FarPoint.Win.Spread.SheetView
    Friend WithEvents lblTyLePhuCap As System.Windows.Forms.Label
    Friend WithEvents cmdHuyBo As System.Windows.Forms.Button
    Friend WithEvents grdPhuCap As FarPoint.Win.Spread.FpSpread

End Class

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
        Me.grdGiaNL = New FarPoint.Win.Spread.FpSpread
        Me.shGiaNL = New FarPoint.Win.Spread.SheetView
        Me.cmdHuyBo = New System.Windows.Forms.Button
        Me.lblGiaNL = New System.Windows.Forms.Label
        Me.cmdChapNhan = New System.Windows.Forms.Button
        Me.cmdLuu = New System.Windows.Forms.Button
        Me.optCapNhatHmHienHanh = New System.Windows.Forms.RadioButton
        Me.optCapNhatTatCaHM = New System.Windows.Forms.RadioButton
        CType(Me.grdGiaNL, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.shGiaNL, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grdGiaNL
        '
        Me.grdGiaNL.AccessibleDescription = ""
        Me.grdGiaNL.EditModeReplace = True
        Me.grdGiaNL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grdGiaNL.HorizontalScrollBarPolicy = FarPoint.Win.Spread.ScrollBarPolicy.Always
        Me.grdGiaNL.Location = New System.Drawing.Point(4, 29)
        Me.grdGiaNL.Name = "grdGiaNL"
        Me.grdGiaNL.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.shGiaNL})
        Me.grdGiaNL.Size = New System.Drawing.Size(396, 184)
        Me.grdGiaNL.TabIndex = 0
        '
        'shGiaNL
        '
        Me.shGiaNL.Reset()
        Me.shGiaNL.SheetName = "Sheet1"
        Me.shGiaNL.ColumnCount = 3
        Me.shGiaNL.RowCount = 20
        '
        'cmdHuyBo
        '
        Me.cmdHuyBo.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdHuyBo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHuyBo.Location = New System.Drawing.Point(331, 256)
        Me.cmdHuyBo.Name = "cmdHuyBo"
        Me.cmdHuyBo.Size = New System.Drawing.Size(68, 24)
        Me.cmdHuyBo.TabIndex = 5
        Me.cmdHuyBo.Text = "&Hủy bỏ"
        Me.cmdHuyBo.UseVisualStyleBackColor = True
        '
        'lblGiaNL
        '
        Me.lblGiaNL.AutoSize = True
        Me.lblGiaNL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGiaNL.Location = New System.Drawing.Point(2, 12)
        Me.lblGiaNL.Name = "lblGiaNL"
        Me.lblGiaNL.Size = New System.Drawing.Size(85, 13)
        Me.lblGiaNL.TabIndex = 28
        Me.lblGiaNL.Text = "Giá nhiên liệu"
        '
        'cmdChapNhan
        '
        Me.cmdChapNhan.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdChapNhan.Location = New System.Drawing.Point(257, 256)
        Me.cmdChapNhan.Name = "cmdChapNhan"
        Me.cmdChapNhan.Size = New System.Drawing.Size(68, 24)
        Me.cmdChapNhan.TabIndex = 4
        Me.cmdChapNhan.Text = "&Cập nhật"
        Me.cmdChapNhan.UseVisualStyleBackColor = True
        '
        'cmdLuu
        '
        Me.cmdLuu.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdLuu.Location = New System.Drawing.Point(4, 256)
        Me.cmdLuu.Name = "cmdLuu"
        Me.cmdLuu.Size = New System.Drawing.Size(68, 24)
        Me.cmdLuu.TabIndex = 3
        Me.cmdLuu.Text = "&Lưu giá"
        Me.cmdLuu.UseVisualStyleBackColor = True
        '
        'optCapNhatHmHienHanh
        '
        Me.optCapNhatHmHienHanh.AutoSize = True
        Me.optCapNhatHmHienHanh.Checked = True
        Me.optCapNhatHmHienHanh.Location = New System.Drawing.Point(4, 224)
        Me.optCapNhatHmHienHanh.Name = "optCapNhatHmHienHanh"
        Me.optCapNhatHmHienHanh.Size = New System.Drawing.Size(165, 17)
        Me.optCapNhatHmHienHanh.TabIndex = 1
        Me.optCapNhatHmHienHanh.TabStop = True
        Me.optCapNhatHmHienHanh.Text = "Cập nhật giai đoạn hiện hành"
        Me.optCapNhatHmHienHanh.UseVisualStyleBackColor = True
        '
        'optCapNhatTatCaHM
        '
        Me.optCapNhatTatCaHM.AutoSize = True
        Me.optCapNhatTatCaHM.Location = New System.Drawing.Point(193, 224)
        Me.optCapNhatTatCaHM.Name = "optCapNhatTatCaHM"
        Me.optCapNhatTatCaHM.Size = New System.Drawing.Size(166, 17)
        Me.optCapNhatTatCaHM.TabIndex = 2
        Me.optCapNhatTatCaHM.Text = "Cập nhật tất cả các giai đoạn"
        Me.optCapNhatTatCaHM.UseVisualStyleBackColor = True
        '
        'frmGiaNL
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.CancelButton = Me.cmdHuyBo
        Me.ClientSize = New System.Drawing.Size(405, 285)
        Me.Controls.Add(Me.optCapNhatTatCaHM)
        Me.Controls.Add(Me.optCapNhatHmHienHanh)
        Me.Controls.Add(Me.cmdLuu)
        Me.Controls.Add(Me.cmdChapNhan)
        Me.Controls.Add(Me.lblGiaNL)
        Me.Controls.Add(Me.cmdHuyBo)
        Me.Controls.Add(Me.grdGiaNL)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmGiaNL"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Nhập sửa giá Nhiên liệu"
        CType(Me.grdGiaNL, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.shGiaNL, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents grdGiaNL As FarPoint.Win.Spread.FpSpread
    Friend WithEvents shGiaNL As FarPoint.Win.Spread.SheetView
    Friend WithEvents cmdHuyBo As System.Windows.Forms.Button
    Friend WithEvents lblGiaNL As System.Windows.Forms.Label
    Friend WithEvents cmdChapNhan As System.Windows.Forms.Button
    Friend WithEvents cmdLuu As System.Windows.Forms.Button
    Friend WithEvents optCapNhatHmHienHanh As System.Windows.Forms.RadioButton
    Friend WithEvents optCapNhatTatCaHM As System.Windows.Forms.RadioButton
End Class

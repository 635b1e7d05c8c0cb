<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLinkExcel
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLinkExcel))
        Me.Grd = New FarPoint.Win.Spread.FpSpread()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cmdHuyBo = New System.Windows.Forms.Button()
        Me.cmdMoFileExcel = New System.Windows.Forms.Button()
        Me.cmdChapNhan = New System.Windows.Forms.Button()
        CType(Me.Grd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Grd
        '
        Me.Grd.AccessibleDescription = ""
        Me.Grd.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or _
                    System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Grd.Location = New System.Drawing.Point(12, 28)
        Me.Grd.Name = "Grd"
        Me.Grd.Size = New System.Drawing.Size(970, 623)
        Me.Grd.TabIndex = 0
        Me.Grd.TabStripInsertTab = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(9, 8)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(382, 13)
        Me.Label9.TabIndex = 70
        Me.Label9.Text = "Hãy chọn ô cần liên kết dữ liệu rồi nháy kép chuột hoặc nhấn nút ""Chấp nhận"""
        '
        'cmdHuyBo
        '
        Me.cmdHuyBo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdHuyBo.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdHuyBo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHuyBo.Image = My.Resources.Resources.Thoat_Sub_Form
        Me.cmdHuyBo.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdHuyBo.Location = New System.Drawing.Point(902, 661)
        Me.cmdHuyBo.Name = "cmdHuyBo"
        Me.cmdHuyBo.Size = New System.Drawing.Size(86, 24)
        Me.cmdHuyBo.TabIndex = 3
        Me.cmdHuyBo.Text = "    &Hủy bỏ"
        Me.cmdHuyBo.UseVisualStyleBackColor = True
        '
        'cmdMoFileExcel
        '
        Me.cmdMoFileExcel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdMoFileExcel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMoFileExcel.Image = My.Resources.Resources.open
        Me.cmdMoFileExcel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdMoFileExcel.Location = New System.Drawing.Point(10, 661)
        Me.cmdMoFileExcel.Name = "cmdMoFileExcel"
        Me.cmdMoFileExcel.Size = New System.Drawing.Size(124, 24)
        Me.cmdMoFileExcel.TabIndex = 1
        Me.cmdMoFileExcel.Text = "    &Mở tệp Excel khác"
        Me.cmdMoFileExcel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdMoFileExcel.UseVisualStyleBackColor = True
        '
        'cmdChapNhan
        '
        Me.cmdChapNhan.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdChapNhan.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdChapNhan.Image = My.Resources.Resources.Chon
        Me.cmdChapNhan.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdChapNhan.Location = New System.Drawing.Point(809, 661)
        Me.cmdChapNhan.Name = "cmdChapNhan"
        Me.cmdChapNhan.Size = New System.Drawing.Size(86, 24)
        Me.cmdChapNhan.TabIndex = 2
        Me.cmdChapNhan.Text = "    &Chấp nhận"
        Me.cmdChapNhan.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdChapNhan.UseVisualStyleBackColor = True
        '
        'frmLinkExcel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdHuyBo
        Me.ClientSize = New System.Drawing.Size(994, 691)
        Me.Controls.Add(Me.cmdMoFileExcel)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Grd)
        Me.Controls.Add(Me.cmdHuyBo)
        Me.Controls.Add(Me.cmdChapNhan)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.Name = "frmLinkExcel"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Link dữ liệu từ Excel"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.Grd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Grd As FarPoint.Win.Spread.FpSpread
    Friend WithEvents cmdHuyBo As System.Windows.Forms.Button
    Friend WithEvents cmdChapNhan As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cmdMoFileExcel As System.Windows.Forms.Button
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTimCongTac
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTimCongTac))
        Me.cmdDong = New System.Windows.Forms.Button
        Me.cmdThayToanBo = New System.Windows.Forms.Button
        Me.optTimCotHT = New System.Windows.Forms.RadioButton
        Me.optTimTatCacCot = New System.Windows.Forms.RadioButton
        Me.lblTim = New System.Windows.Forms.Label
        Me.lblThay = New System.Windows.Forms.Label
        Me.cmdThayThe = New System.Windows.Forms.Button
        Me.cmdTimKiem = New System.Windows.Forms.Button
        Me.cbTim = New System.Windows.Forms.ComboBox
        Me.cbThay = New System.Windows.Forms.ComboBox
        Me.optTimVungChon = New System.Windows.Forms.RadioButton
        Me.chkTimDongHT = New System.Windows.Forms.CheckBox
        Me.SuspendLayout()
        '
        'cmdDong
        '
        Me.cmdDong.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDong.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdDong.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDong.Image = My.Resources.Resources.Thoat_Sub_Form
        Me.cmdDong.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdDong.Location = New System.Drawing.Point(400, 150)
        Me.cmdDong.Name = "cmdDong"
        Me.cmdDong.Size = New System.Drawing.Size(57, 24)
        Me.cmdDong.TabIndex = 9
        Me.cmdDong.Text = "Đóng"
        Me.cmdDong.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdDong.UseVisualStyleBackColor = True
        '
        'cmdThayToanBo
        '
        Me.cmdThayToanBo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdThayToanBo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdThayToanBo.Image = CType(resources.GetObject("cmdThayToanBo.Image"), System.Drawing.Image)
        Me.cmdThayToanBo.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdThayToanBo.Location = New System.Drawing.Point(237, 150)
        Me.cmdThayToanBo.Name = "cmdThayToanBo"
        Me.cmdThayToanBo.Size = New System.Drawing.Size(96, 24)
        Me.cmdThayToanBo.TabIndex = 8
        Me.cmdThayToanBo.Text = "Thay toàn bộ"
        Me.cmdThayToanBo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdThayToanBo.UseVisualStyleBackColor = True
        '
        'optTimCotHT
        '
        Me.optTimCotHT.AutoSize = True
        Me.optTimCotHT.Checked = True
        Me.optTimCotHT.Location = New System.Drawing.Point(12, 16)
        Me.optTimCotHT.Name = "optTimCotHT"
        Me.optTimCotHT.Size = New System.Drawing.Size(110, 17)
        Me.optTimCotHT.TabIndex = 0
        Me.optTimCotHT.TabStop = True
        Me.optTimCotHT.Text = "Tìm cột hiện hành"
        Me.optTimCotHT.UseVisualStyleBackColor = True
        '
        'optTimTatCacCot
        '
        Me.optTimTatCacCot.AutoSize = True
        Me.optTimTatCacCot.Location = New System.Drawing.Point(237, 16)
        Me.optTimTatCacCot.Name = "optTimTatCacCot"
        Me.optTimTatCacCot.Size = New System.Drawing.Size(111, 17)
        Me.optTimTatCacCot.TabIndex = 2
        Me.optTimTatCacCot.Text = "Tìm tất cả các cột"
        Me.optTimTatCacCot.UseVisualStyleBackColor = True
        '
        'lblTim
        '
        Me.lblTim.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblTim.AutoSize = True
        Me.lblTim.Location = New System.Drawing.Point(7, 77)
        Me.lblTim.Name = "lblTim"
        Me.lblTim.Size = New System.Drawing.Size(57, 13)
        Me.lblTim.TabIndex = 8
        Me.lblTim.Text = "Từ cần tìm"
        '
        'lblThay
        '
        Me.lblThay.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblThay.AutoSize = True
        Me.lblThay.Location = New System.Drawing.Point(7, 104)
        Me.lblThay.Name = "lblThay"
        Me.lblThay.Size = New System.Drawing.Size(76, 13)
        Me.lblThay.TabIndex = 9
        Me.lblThay.Text = "Thay thế bằng"
        '
        'cmdThayThe
        '
        Me.cmdThayThe.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdThayThe.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdThayThe.Image = CType(resources.GetObject("cmdThayThe.Image"), System.Drawing.Image)
        Me.cmdThayThe.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdThayThe.Location = New System.Drawing.Point(158, 150)
        Me.cmdThayThe.Name = "cmdThayThe"
        Me.cmdThayThe.Size = New System.Drawing.Size(75, 24)
        Me.cmdThayThe.TabIndex = 7
        Me.cmdThayThe.Text = "Thay thế"
        Me.cmdThayThe.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdThayThe.UseVisualStyleBackColor = True
        '
        'cmdTimKiem
        '
        Me.cmdTimKiem.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdTimKiem.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTimKiem.Image = CType(resources.GetObject("cmdTimKiem.Image"), System.Drawing.Image)
        Me.cmdTimKiem.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdTimKiem.Location = New System.Drawing.Point(81, 150)
        Me.cmdTimKiem.Name = "cmdTimKiem"
        Me.cmdTimKiem.Size = New System.Drawing.Size(73, 24)
        Me.cmdTimKiem.TabIndex = 6
        Me.cmdTimKiem.Text = "Tìm kiếm"
        Me.cmdTimKiem.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdTimKiem.UseVisualStyleBackColor = True
        '
        'cbTim
        '
        Me.cbTim.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbTim.FormattingEnabled = True
        Me.cbTim.Location = New System.Drawing.Point(81, 75)
        Me.cbTim.Name = "cbTim"
        Me.cbTim.Size = New System.Drawing.Size(376, 21)
        Me.cbTim.TabIndex = 4
        '
        'cbThay
        '
        Me.cbThay.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbThay.FormattingEnabled = True
        Me.cbThay.Location = New System.Drawing.Point(81, 102)
        Me.cbThay.Name = "cbThay"
        Me.cbThay.Size = New System.Drawing.Size(376, 21)
        Me.cbThay.TabIndex = 5
        '
        'optTimVungChon
        '
        Me.optTimVungChon.AutoSize = True
        Me.optTimVungChon.Location = New System.Drawing.Point(237, 42)
        Me.optTimVungChon.Name = "optTimVungChon"
        Me.optTimVungChon.Size = New System.Drawing.Size(96, 17)
        Me.optTimVungChon.TabIndex = 3
        Me.optTimVungChon.Text = "Tìm vùng chọn"
        Me.optTimVungChon.UseVisualStyleBackColor = True
        '
        'chkTimDongHT
        '
        Me.chkTimDongHT.AutoSize = True
        Me.chkTimDongHT.Location = New System.Drawing.Point(12, 42)
        Me.chkTimDongHT.Name = "chkTimDongHT"
        Me.chkTimDongHT.Size = New System.Drawing.Size(132, 17)
        Me.chkTimDongHT.TabIndex = 1
        Me.chkTimDongHT.Text = "Tìm từ dòng hiện hành"
        Me.chkTimDongHT.UseVisualStyleBackColor = True
        '
        'frmTimCongTac
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdDong
        Me.ClientSize = New System.Drawing.Size(467, 180)
        Me.Controls.Add(Me.chkTimDongHT)
        Me.Controls.Add(Me.optTimVungChon)
        Me.Controls.Add(Me.cbThay)
        Me.Controls.Add(Me.cbTim)
        Me.Controls.Add(Me.cmdThayThe)
        Me.Controls.Add(Me.cmdTimKiem)
        Me.Controls.Add(Me.lblThay)
        Me.Controls.Add(Me.lblTim)
        Me.Controls.Add(Me.optTimTatCacCot)
        Me.Controls.Add(Me.optTimCotHT)
        Me.Controls.Add(Me.cmdDong)
        Me.Controls.Add(Me.cmdThayToanBo)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTimCongTac"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Tìm kiếm"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdDong As System.Windows.Forms.Button
    Friend WithEvents cmdThayToanBo As System.Windows.Forms.Button
    Friend WithEvents optTimCotHT As System.Windows.Forms.RadioButton
    Friend WithEvents optTimTatCacCot As System.Windows.Forms.RadioButton
    Friend WithEvents lblTim As System.Windows.Forms.Label
    Friend WithEvents lblThay As System.Windows.Forms.Label
    Friend WithEvents cmdThayThe As System.Windows.Forms.Button
    Friend WithEvents cmdTimKiem As System.Windows.Forms.Button
    Friend WithEvents cbTim As System.Windows.Forms.ComboBox
    Friend WithEvents cbThay As System.Windows.Forms.ComboBox
    Friend WithEvents optTimVungChon As System.Windows.Forms.RadioButton
    Friend WithEvents chkTimDongHT As System.Windows.Forms.CheckBox
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDoiXiCatDat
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDoiXiCatDat))
        Me.cmdHuyBo = New System.Windows.Forms.Button
        Me.cmdChapNhan = New System.Windows.Forms.Button
        Me.lblHuongDan = New System.Windows.Forms.Label
        Me.chkTinhLaiDonGiaVL = New System.Windows.Forms.CheckBox
        Me.lblChucNang = New System.Windows.Forms.Label
        Me.lblDoiCho = New System.Windows.Forms.Label
        Me.cbDoiCho = New System.Windows.Forms.ComboBox
        Me.lblTyLeXi = New System.Windows.Forms.Label
        Me.txtTyLeXi = New System.Windows.Forms.TextBox
        Me.txtTyLeCat = New System.Windows.Forms.TextBox
        Me.lblTyLeCat = New System.Windows.Forms.Label
        Me.chkGiamDa = New System.Windows.Forms.CheckBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'cmdHuyBo
        '
        Me.cmdHuyBo.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdHuyBo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHuyBo.Image = My.Resources.Resources.Thoat_Sub_Form
        Me.cmdHuyBo.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdHuyBo.Location = New System.Drawing.Point(270, 263)
        Me.cmdHuyBo.Name = "cmdHuyBo"
        Me.cmdHuyBo.Size = New System.Drawing.Size(86, 24)
        Me.cmdHuyBo.TabIndex = 6
        Me.cmdHuyBo.Text = "    &Hủy bỏ"
        Me.cmdHuyBo.UseVisualStyleBackColor = True
        '
        'cmdChapNhan
        '
        Me.cmdChapNhan.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdChapNhan.Image = My.Resources.Resources.Chon
        Me.cmdChapNhan.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdChapNhan.Location = New System.Drawing.Point(177, 263)
        Me.cmdChapNhan.Name = "cmdChapNhan"
        Me.cmdChapNhan.Size = New System.Drawing.Size(86, 24)
        Me.cmdChapNhan.TabIndex = 5
        Me.cmdChapNhan.Text = "    &Chấp nhận"
        Me.cmdChapNhan.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdChapNhan.UseVisualStyleBackColor = True
        '
        'lblHuongDan
        '
        Me.lblHuongDan.AutoSize = True
        Me.lblHuongDan.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHuongDan.Location = New System.Drawing.Point(19, 228)
        Me.lblHuongDan.Name = "lblHuongDan"
        Me.lblHuongDan.Size = New System.Drawing.Size(335, 13)
        Me.lblHuongDan.TabIndex = 70
        Me.lblHuongDan.Text = "(Tính lại đơn giá VL cho các công tác đã được điều chỉnh định mức)"
        '
        'chkTinhLaiDonGiaVL
        '
        Me.chkTinhLaiDonGiaVL.AutoSize = True
        Me.chkTinhLaiDonGiaVL.Checked = True
        Me.chkTinhLaiDonGiaVL.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkTinhLaiDonGiaVL.Location = New System.Drawing.Point(6, 208)
        Me.chkTinhLaiDonGiaVL.Name = "chkTinhLaiDonGiaVL"
        Me.chkTinhLaiDonGiaVL.Size = New System.Drawing.Size(138, 17)
        Me.chkTinhLaiDonGiaVL.TabIndex = 4
        Me.chkTinhLaiDonGiaVL.Text = "Tính lại đơn giá vật liệu"
        Me.chkTinhLaiDonGiaVL.UseVisualStyleBackColor = True
        '
        'lblChucNang
        '
        Me.lblChucNang.AutoSize = True
        Me.lblChucNang.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblChucNang.Location = New System.Drawing.Point(6, 14)
        Me.lblChucNang.Name = "lblChucNang"
        Me.lblChucNang.Size = New System.Drawing.Size(325, 13)
        Me.lblChucNang.TabIndex = 74
        Me.lblChucNang.Text = "Điều chỉnh định mức xi măng, cát, đá trong vữa bê tông"
        '
        'lblDoiCho
        '
        Me.lblDoiCho.AutoSize = True
        Me.lblDoiCho.Location = New System.Drawing.Point(32, 50)
        Me.lblDoiCho.Name = "lblDoiCho"
        Me.lblDoiCho.Size = New System.Drawing.Size(79, 13)
        Me.lblDoiCho.TabIndex = 83
        Me.lblDoiCho.Text = "Điều chỉnh cho"
        '
        'cbDoiCho
        '
        Me.cbDoiCho.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbDoiCho.DropDownWidth = 150
        Me.cbDoiCho.FormattingEnabled = True
        Me.cbDoiCho.Items.AddRange(New Object() {"Toàn bộ công trình", "Các công tác được chọn"})
        Me.cbDoiCho.Location = New System.Drawing.Point(164, 47)
        Me.cbDoiCho.Name = "cbDoiCho"
        Me.cbDoiCho.Size = New System.Drawing.Size(170, 21)
        Me.cbDoiCho.TabIndex = 0
        '
        'lblTyLeXi
        '
        Me.lblTyLeXi.AutoSize = True
        Me.lblTyLeXi.Location = New System.Drawing.Point(32, 85)
        Me.lblTyLeXi.Name = "lblTyLeXi"
        Me.lblTyLeXi.Size = New System.Drawing.Size(114, 13)
        Me.lblTyLeXi.TabIndex = 84
        Me.lblTyLeXi.Text = "Tăng xi măng thêm (%)"
        '
        'txtTyLeXi
        '
        Me.txtTyLeXi.Location = New System.Drawing.Point(164, 82)
        Me.txtTyLeXi.Name = "txtTyLeXi"
        Me.txtTyLeXi.Size = New System.Drawing.Size(41, 20)
        Me.txtTyLeXi.TabIndex = 1
        Me.txtTyLeXi.Text = "5"
        '
        'txtTyLeCat
        '
        Me.txtTyLeCat.Location = New System.Drawing.Point(164, 114)
        Me.txtTyLeCat.Name = "txtTyLeCat"
        Me.txtTyLeCat.Size = New System.Drawing.Size(41, 20)
        Me.txtTyLeCat.TabIndex = 2
        Me.txtTyLeCat.Text = "12"
        '
        'lblTyLeCat
        '
        Me.lblTyLeCat.AutoSize = True
        Me.lblTyLeCat.Location = New System.Drawing.Point(32, 117)
        Me.lblTyLeCat.Name = "lblTyLeCat"
        Me.lblTyLeCat.Size = New System.Drawing.Size(93, 13)
        Me.lblTyLeCat.TabIndex = 86
        Me.lblTyLeCat.Text = "Tăng cát thêm (%)"
        '
        'chkGiamDa
        '
        Me.chkGiamDa.AutoSize = True
        Me.chkGiamDa.Checked = True
        Me.chkGiamDa.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkGiamDa.Location = New System.Drawing.Point(32, 169)
        Me.chkGiamDa.Name = "chkGiamDa"
        Me.chkGiamDa.Size = New System.Drawing.Size(299, 17)
        Me.chkGiamDa.TabIndex = 3
        Me.chkGiamDa.Text = "Giảm đá tương ứng với khối lượng xi măng và cát tăng lên"
        Me.chkGiamDa.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(32, 138)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(200, 13)
        Me.Label1.TabIndex = 87
        Me.Label1.Text = "(Tăng nhập số dương, Giảm nhập số âm)"
        '
        'frmDoiXiCatDat
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdHuyBo
        Me.ClientSize = New System.Drawing.Size(359, 292)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.chkGiamDa)
        Me.Controls.Add(Me.txtTyLeCat)
        Me.Controls.Add(Me.lblTyLeCat)
        Me.Controls.Add(Me.txtTyLeXi)
        Me.Controls.Add(Me.lblTyLeXi)
        Me.Controls.Add(Me.lblDoiCho)
        Me.Controls.Add(Me.cbDoiCho)
        Me.Controls.Add(Me.lblChucNang)
        Me.Controls.Add(Me.lblHuongDan)
        Me.Controls.Add(Me.chkTinhLaiDonGiaVL)
        Me.Controls.Add(Me.cmdHuyBo)
        Me.Controls.Add(Me.cmdChapNhan)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDoiXiCatDat"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Điều chỉnh định mức xi măng, cát, đá"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdHuyBo As System.Windows.Forms.Button
    Friend WithEvents cmdChapNhan As System.Windows.Forms.Button
    Friend WithEvents lblHuongDan As System.Windows.Forms.Label
    Friend WithEvents chkTinhLaiDonGiaVL As System.Windows.Forms.CheckBox
    Friend WithEvents lblChucNang As System.Windows.Forms.Label
    Friend WithEvents lblDoiCho As System.Windows.Forms.Label
    Friend WithEvents lblTyLeXi As System.Windows.Forms.Label
    Friend WithEvents txtTyLeXi As System.Windows.Forms.TextBox
    Friend WithEvents txtTyLeCat As System.Windows.Forms.TextBox
    Friend WithEvents lblTyLeCat As System.Windows.Forms.Label
    Friend WithEvents chkGiamDa As System.Windows.Forms.CheckBox
    Public WithEvents cbDoiCho As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCapNhatDinhMuc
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCapNhatDinhMuc))
        Me.cmdHuyBo = New System.Windows.Forms.Button
        Me.cmdChapNhan = New System.Windows.Forms.Button
        Me.chkThayTen = New System.Windows.Forms.CheckBox
        Me.lblDoiCho = New System.Windows.Forms.Label
        Me.lblChucNang = New System.Windows.Forms.Label
        Me.chkThayDonVi = New System.Windows.Forms.CheckBox
        Me.lblDinhMuc = New System.Windows.Forms.Label
        Me.chkDinhMuc = New System.Windows.Forms.CheckBox
        Me.chkTinhLaiDonGia = New System.Windows.Forms.CheckBox
        Me.cbDinhMuc = New System.Windows.Forms.ComboBox
        Me.cbDoiCho = New System.Windows.Forms.ComboBox
        Me.SuspendLayout()
        '
        'cmdHuyBo
        '
        Me.cmdHuyBo.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdHuyBo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHuyBo.Image = My.Resources.Resources.Thoat_Sub_Form
        Me.cmdHuyBo.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdHuyBo.Location = New System.Drawing.Point(269, 223)
        Me.cmdHuyBo.Name = "cmdHuyBo"
        Me.cmdHuyBo.Size = New System.Drawing.Size(86, 24)
        Me.cmdHuyBo.TabIndex = 7
        Me.cmdHuyBo.Text = "    &Hủy bỏ"
        Me.cmdHuyBo.UseVisualStyleBackColor = True
        '
        'cmdChapNhan
        '
        Me.cmdChapNhan.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdChapNhan.Image = My.Resources.Resources.Chon
        Me.cmdChapNhan.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdChapNhan.Location = New System.Drawing.Point(176, 223)
        Me.cmdChapNhan.Name = "cmdChapNhan"
        Me.cmdChapNhan.Size = New System.Drawing.Size(86, 24)
        Me.cmdChapNhan.TabIndex = 6
        Me.cmdChapNhan.Text = "    &Chấp nhận"
        Me.cmdChapNhan.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdChapNhan.UseVisualStyleBackColor = True
        '
        'chkThayTen
        '
        Me.chkThayTen.AutoSize = True
        Me.chkThayTen.Checked = True
        Me.chkThayTen.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkThayTen.Location = New System.Drawing.Point(19, 136)
        Me.chkThayTen.Name = "chkThayTen"
        Me.chkThayTen.Size = New System.Drawing.Size(132, 17)
        Me.chkThayTen.TabIndex = 3
        Me.chkThayTen.Text = "Cập nhật tên công tác"
        Me.chkThayTen.UseVisualStyleBackColor = True
        '
        'lblDoiCho
        '
        Me.lblDoiCho.AutoSize = True
        Me.lblDoiCho.Location = New System.Drawing.Point(19, 77)
        Me.lblDoiCho.Name = "lblDoiCho"
        Me.lblDoiCho.Size = New System.Drawing.Size(71, 13)
        Me.lblDoiCho.TabIndex = 88
        Me.lblDoiCho.Text = "Cập nhật cho"
        '
        'lblChucNang
        '
        Me.lblChucNang.AutoSize = True
        Me.lblChucNang.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblChucNang.Location = New System.Drawing.Point(9, 12)
        Me.lblChucNang.Name = "lblChucNang"
        Me.lblChucNang.Size = New System.Drawing.Size(312, 13)
        Me.lblChucNang.TabIndex = 87
        Me.lblChucNang.Text = "Cập nhật định mức cho các công tác trong công trình"
        '
        'chkThayDonVi
        '
        Me.chkThayDonVi.AutoSize = True
        Me.chkThayDonVi.Checked = True
        Me.chkThayDonVi.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkThayDonVi.Location = New System.Drawing.Point(19, 164)
        Me.chkThayDonVi.Name = "chkThayDonVi"
        Me.chkThayDonVi.Size = New System.Drawing.Size(124, 17)
        Me.chkThayDonVi.TabIndex = 4
        Me.chkThayDonVi.Text = "Cập nhật đơn vị tính"
        Me.chkThayDonVi.UseVisualStyleBackColor = True
        '
        'lblDinhMuc
        '
        Me.lblDinhMuc.AutoSize = True
        Me.lblDinhMuc.Location = New System.Drawing.Point(19, 45)
        Me.lblDinhMuc.Name = "lblDinhMuc"
        Me.lblDinhMuc.Size = New System.Drawing.Size(79, 13)
        Me.lblDinhMuc.TabIndex = 90
        Me.lblDinhMuc.Text = "Theo định mức"
        '
        'chkDinhMuc
        '
        Me.chkDinhMuc.AutoSize = True
        Me.chkDinhMuc.Checked = True
        Me.chkDinhMuc.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDinhMuc.Enabled = False
        Me.chkDinhMuc.Location = New System.Drawing.Point(19, 109)
        Me.chkDinhMuc.Name = "chkDinhMuc"
        Me.chkDinhMuc.Size = New System.Drawing.Size(176, 17)
        Me.chkDinhMuc.TabIndex = 2
        Me.chkDinhMuc.Text = "Cập nhật định mức VL,NC, Máy"
        Me.chkDinhMuc.UseVisualStyleBackColor = True
        '
        'chkTinhLaiDonGia
        '
        Me.chkTinhLaiDonGia.AutoSize = True
        Me.chkTinhLaiDonGia.Checked = True
        Me.chkTinhLaiDonGia.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkTinhLaiDonGia.Location = New System.Drawing.Point(19, 192)
        Me.chkTinhLaiDonGia.Name = "chkTinhLaiDonGia"
        Me.chkTinhLaiDonGia.Size = New System.Drawing.Size(230, 17)
        Me.chkTinhLaiDonGia.TabIndex = 5
        Me.chkTinhLaiDonGia.Text = "Tính lại đơn giá VL, NC, Máy của công tác"
        Me.chkTinhLaiDonGia.UseVisualStyleBackColor = True
        '
        'cbDinhMuc
        '
        Me.cbDinhMuc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbDinhMuc.FormattingEnabled = True
        Me.cbDinhMuc.Items.AddRange(New Object() {"Định mức 09/2024/TT-BXD ngày 30/08/2024", "Định mức 02/VBHN-BXD ngày 24/02/2025", "Định mức 08/2025/TT-BXD ngày 30/05/2025"})
        Me.cbDinhMuc.Location = New System.Drawing.Point(103, 42)
        Me.cbDinhMuc.Margin = New System.Windows.Forms.Padding(2)
        Me.cbDinhMuc.Name = "cbDinhMuc"
        Me.cbDinhMuc.Size = New System.Drawing.Size(250, 21)
        Me.cbDinhMuc.TabIndex = 0
        '
        'cbDoiCho
        '
        Me.cbDoiCho.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbDoiCho.FormattingEnabled = True
        Me.cbDoiCho.Items.AddRange(New Object() {"Toàn bộ công trình", "Các công tác được chọn"})
        Me.cbDoiCho.Location = New System.Drawing.Point(103, 73)
        Me.cbDoiCho.Margin = New System.Windows.Forms.Padding(2)
        Me.cbDoiCho.Name = "cbDoiCho"
        Me.cbDoiCho.Size = New System.Drawing.Size(250, 21)
        Me.cbDoiCho.TabIndex = 1
        '
        'frmCapNhatDinhMuc
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdHuyBo
        Me.ClientSize = New System.Drawing.Size(360, 252)
        Me.Controls.Add(Me.cbDoiCho)
        Me.Controls.Add(Me.cbDinhMuc)
        Me.Controls.Add(Me.chkTinhLaiDonGia)
        Me.Controls.Add(Me.chkDinhMuc)
        Me.Controls.Add(Me.lblDinhMuc)
        Me.Controls.Add(Me.chkThayTen)
        Me.Controls.Add(Me.lblDoiCho)
        Me.Controls.Add(Me.lblChucNang)
        Me.Controls.Add(Me.chkThayDonVi)
        Me.Controls.Add(Me.cmdHuyBo)
        Me.Controls.Add(Me.cmdChapNhan)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(2)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCapNhatDinhMuc"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Cập nhật định mức"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdHuyBo As System.Windows.Forms.Button
    Friend WithEvents cmdChapNhan As System.Windows.Forms.Button
    Friend WithEvents chkThayTen As System.Windows.Forms.CheckBox
    Friend WithEvents lblDoiCho As System.Windows.Forms.Label
    Friend WithEvents lblChucNang As System.Windows.Forms.Label
    Friend WithEvents chkThayDonVi As System.Windows.Forms.CheckBox
    Friend WithEvents lblDinhMuc As System.Windows.Forms.Label
    Friend WithEvents chkDinhMuc As System.Windows.Forms.CheckBox
    Friend WithEvents chkTinhLaiDonGia As System.Windows.Forms.CheckBox
    Friend WithEvents cbDinhMuc As System.Windows.Forms.ComboBox
    Public WithEvents cbDoiCho As System.Windows.Forms.ComboBox
End Class

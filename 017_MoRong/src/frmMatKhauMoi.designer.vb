<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMatKhauMoi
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMatKhauMoi))
        Me.lblMatKhauCu = New System.Windows.Forms.Label
        Me.lblMatKhau1 = New System.Windows.Forms.Label
        Me.lblMatKhau2 = New System.Windows.Forms.Label
        Me.lblLuuY = New System.Windows.Forms.Label
        Me.txtMatKhauCu = New System.Windows.Forms.TextBox
        Me.txtMatKhau1 = New System.Windows.Forms.TextBox
        Me.txtMatKhau2 = New System.Windows.Forms.TextBox
        Me.txtLuuY = New System.Windows.Forms.TextBox
        Me.cmdChapNhan = New System.Windows.Forms.Button
        Me.cmdHuyBo = New System.Windows.Forms.Button
        Me.lblDatMatKhau = New System.Windows.Forms.Label
        Me.chkHienMatKhauCu = New System.Windows.Forms.CheckBox
        Me.chkHienMatKhau1 = New System.Windows.Forms.CheckBox
        Me.chkHienMatKhau2 = New System.Windows.Forms.CheckBox
        Me.lblMaHoa = New System.Windows.Forms.Label
        Me.optAES128 = New System.Windows.Forms.RadioButton
        Me.optAES192 = New System.Windows.Forms.RadioButton
        Me.optAES256 = New System.Windows.Forms.RadioButton
        Me.chkXacNhan = New System.Windows.Forms.CheckBox
        Me.lblGoiY = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'lblMatKhauCu
        '
        Me.lblMatKhauCu.AutoSize = True
        Me.lblMatKhauCu.Location = New System.Drawing.Point(3, 31)
        Me.lblMatKhauCu.Name = "lblMatKhauCu"
        Me.lblMatKhauCu.Size = New System.Drawing.Size(67, 13)
        Me.lblMatKhauCu.TabIndex = 99
        Me.lblMatKhauCu.Text = "Mật khẩu cũ"
        '
        'lblMatKhau1
        '
        Me.lblMatKhau1.AutoSize = True
        Me.lblMatKhau1.Location = New System.Drawing.Point(3, 70)
        Me.lblMatKhau1.Name = "lblMatKhau1"
        Me.lblMatKhau1.Size = New System.Drawing.Size(71, 13)
        Me.lblMatKhau1.TabIndex = 99
        Me.lblMatKhau1.Text = "Mật khẩu mới"
        '
        'lblMatKhau2
        '
        Me.lblMatKhau2.AutoSize = True
        Me.lblMatKhau2.Location = New System.Drawing.Point(3, 97)
        Me.lblMatKhau2.Name = "lblMatKhau2"
        Me.lblMatKhau2.Size = New System.Drawing.Size(119, 13)
        Me.lblMatKhau2.TabIndex = 99
        Me.lblMatKhau2.Text = "Xác nhận mật khẩu mới"
        '
        'lblLuuY
        '
        Me.lblLuuY.AutoSize = True
        Me.lblLuuY.Font = New System.Drawing.Font("Times New Roman", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLuuY.ForeColor = System.Drawing.Color.Red
        Me.lblLuuY.Location = New System.Drawing.Point(3, 188)
        Me.lblLuuY.Name = "lblLuuY"
        Me.lblLuuY.Size = New System.Drawing.Size(84, 14)
        Me.lblLuuY.TabIndex = 99
        Me.lblLuuY.Text = "THỎA THUẬN:"
        '
        'txtMatKhauCu
        '
        Me.txtMatKhauCu.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMatKhauCu.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMatKhauCu.Location = New System.Drawing.Point(126, 27)
        Me.txtMatKhauCu.Name = "txtMatKhauCu"
        Me.txtMatKhauCu.Size = New System.Drawing.Size(316, 22)
        Me.txtMatKhauCu.TabIndex = 0
        Me.txtMatKhauCu.UseSystemPasswordChar = True
        '
        'txtMatKhau1
        '
        Me.txtMatKhau1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMatKhau1.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMatKhau1.Location = New System.Drawing.Point(126, 65)
        Me.txtMatKhau1.Name = "txtMatKhau1"
        Me.txtMatKhau1.Size = New System.Drawing.Size(316, 22)
        Me.txtMatKhau1.TabIndex = 2
        Me.txtMatKhau1.UseSystemPasswordChar = True
        '
        'txtMatKhau2
        '
        Me.txtMatKhau2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMatKhau2.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMatKhau2.Location = New System.Drawing.Point(126, 93)
        Me.txtMatKhau2.Name = "txtMatKhau2"
        Me.txtMatKhau2.Size = New System.Drawing.Size(316, 22)
        Me.txtMatKhau2.TabIndex = 4
        Me.txtMatKhau2.UseSystemPasswordChar = True
        '
        'txtLuuY
        '
        Me.txtLuuY.Location = New System.Drawing.Point(5, 206)
        Me.txtLuuY.Multiline = True
        Me.txtLuuY.Name = "txtLuuY"
        Me.txtLuuY.ReadOnly = True
        Me.txtLuuY.Size = New System.Drawing.Size(485, 139)
        Me.txtLuuY.TabIndex = 9
        Me.txtLuuY.Text = resources.GetString("txtLuuY.Text")
        '
        'cmdChapNhan
        '
        Me.cmdChapNhan.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdChapNhan.Enabled = False
        Me.cmdChapNhan.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdChapNhan.Image = My.Resources.Resources.Chon
        Me.cmdChapNhan.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdChapNhan.Location = New System.Drawing.Point(308, 359)
        Me.cmdChapNhan.Name = "cmdChapNhan"
        Me.cmdChapNhan.Size = New System.Drawing.Size(85, 23)
        Me.cmdChapNhan.TabIndex = 11
        Me.cmdChapNhan.Text = "Chấp nhận"
        Me.cmdChapNhan.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdChapNhan.UseVisualStyleBackColor = True
        '
        'cmdHuyBo
        '
        Me.cmdHuyBo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdHuyBo.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdHuyBo.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdHuyBo.Image = My.Resources.Resources.Thoat_Sub_Form
        Me.cmdHuyBo.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdHuyBo.Location = New System.Drawing.Point(405, 359)
        Me.cmdHuyBo.Name = "cmdHuyBo"
        Me.cmdHuyBo.Size = New System.Drawing.Size(85, 23)
        Me.cmdHuyBo.TabIndex = 12
        Me.cmdHuyBo.Text = "Hủy bỏ"
        Me.cmdHuyBo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdHuyBo.UseVisualStyleBackColor = True
        '
        'lblDatMatKhau
        '
        Me.lblDatMatKhau.AutoSize = True
        Me.lblDatMatKhau.Location = New System.Drawing.Point(3, 3)
        Me.lblDatMatKhau.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblDatMatKhau.Name = "lblDatMatKhau"
        Me.lblDatMatKhau.Size = New System.Drawing.Size(142, 13)
        Me.lblDatMatKhau.TabIndex = 99
        Me.lblDatMatKhau.Text = "Đặt mật khẩu cho công trình"
        '
        'chkHienMatKhauCu
        '
        Me.chkHienMatKhauCu.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkHienMatKhauCu.AutoSize = True
        Me.chkHienMatKhauCu.Location = New System.Drawing.Point(449, 31)
        Me.chkHienMatKhauCu.Margin = New System.Windows.Forms.Padding(2)
        Me.chkHienMatKhauCu.Name = "chkHienMatKhauCu"
        Me.chkHienMatKhauCu.Size = New System.Drawing.Size(48, 17)
        Me.chkHienMatKhauCu.TabIndex = 1
        Me.chkHienMatKhauCu.Text = "Hiện"
        Me.chkHienMatKhauCu.UseVisualStyleBackColor = True
        '
        'chkHienMatKhau1
        '
        Me.chkHienMatKhau1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkHienMatKhau1.AutoSize = True
        Me.chkHienMatKhau1.Location = New System.Drawing.Point(449, 69)
        Me.chkHienMatKhau1.Margin = New System.Windows.Forms.Padding(2)
        Me.chkHienMatKhau1.Name = "chkHienMatKhau1"
        Me.chkHienMatKhau1.Size = New System.Drawing.Size(48, 17)
        Me.chkHienMatKhau1.TabIndex = 3
        Me.chkHienMatKhau1.Text = "Hiện"
        Me.chkHienMatKhau1.UseVisualStyleBackColor = True
        '
        'chkHienMatKhau2
        '
        Me.chkHienMatKhau2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkHienMatKhau2.AutoSize = True
        Me.chkHienMatKhau2.Location = New System.Drawing.Point(449, 97)
        Me.chkHienMatKhau2.Margin = New System.Windows.Forms.Padding(2)
        Me.chkHienMatKhau2.Name = "chkHienMatKhau2"
        Me.chkHienMatKhau2.Size = New System.Drawing.Size(48, 17)
        Me.chkHienMatKhau2.TabIndex = 5
        Me.chkHienMatKhau2.Text = "Hiện"
        Me.chkHienMatKhau2.UseVisualStyleBackColor = True
        '
        'lblMaHoa
        '
        Me.lblMaHoa.AutoSize = True
        Me.lblMaHoa.Location = New System.Drawing.Point(3, 157)
        Me.lblMaHoa.Margin = New System.Windows.Forms.Padding(2, 0, 2, 0)
        Me.lblMaHoa.Name = "lblMaHoa"
        Me.lblMaHoa.Size = New System.Drawing.Size(85, 13)
        Me.lblMaHoa.TabIndex = 99
        Me.lblMaHoa.Text = "Mức độ bảo mật"
        '
        'optAES128
        '
        Me.optAES128.AutoSize = True
        Me.optAES128.Checked = True
        Me.optAES128.Location = New System.Drawing.Point(125, 157)
        Me.optAES128.Margin = New System.Windows.Forms.Padding(2)
        Me.optAES128.Name = "optAES128"
        Me.optAES128.Size = New System.Drawing.Size(114, 17)
        Me.optAES128.TabIndex = 6
        Me.optAES128.TabStop = True
        Me.optAES128.Text = "Bảo mật trung bình"
        Me.optAES128.UseVisualStyleBackColor = True
        '
        'optAES192
        '
        Me.optAES192.AutoSize = True
        Me.optAES192.Location = New System.Drawing.Point(245, 157)
        Me.optAES192.Margin = New System.Windows.Forms.Padding(2)
        Me.optAES192.Name = "optAES192"
        Me.optAES192.Size = New System.Drawing.Size(85, 17)
        Me.optAES192.TabIndex = 7
        Me.optAES192.Text = "Bảo mật cao"
        Me.optAES192.UseVisualStyleBackColor = True
        '
        'optAES256
        '
        Me.optAES256.AutoSize = True
        Me.optAES256.Location = New System.Drawing.Point(348, 157)
        Me.optAES256.Margin = New System.Windows.Forms.Padding(2)
        Me.optAES256.Name = "optAES256"
        Me.optAES256.Size = New System.Drawing.Size(100, 17)
        Me.optAES256.TabIndex = 8
        Me.optAES256.Text = "Bảo mật rất cao"
        Me.optAES256.UseVisualStyleBackColor = True
        '
        'chkXacNhan
        '
        Me.chkXacNhan.AutoSize = True
        Me.chkXacNhan.Location = New System.Drawing.Point(5, 363)
        Me.chkXacNhan.Margin = New System.Windows.Forms.Padding(2)
        Me.chkXacNhan.Name = "chkXacNhan"
        Me.chkXacNhan.Size = New System.Drawing.Size(283, 17)
        Me.chkXacNhan.TabIndex = 10
        Me.chkXacNhan.Text = "Xác nhận: Tôi đã đọc Thỏa thuận, tôi hiểu và đồng ý."
        Me.chkXacNhan.UseVisualStyleBackColor = True
        '
        'lblGoiY
        '
        Me.lblGoiY.Location = New System.Drawing.Point(122, 120)
        Me.lblGoiY.Name = "lblGoiY"
        Me.lblGoiY.Size = New System.Drawing.Size(316, 31)
        Me.lblGoiY.TabIndex = 99
        Me.lblGoiY.Text = "(Gợi ý: Bạn nên đặt mật khẩu từ 8 ký tự trở lên, bao gồm: chữ, số và các ký tự đặc" & _
            " biệt)"
        '
        'frmMatKhauMoi
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdHuyBo
        Me.ClientSize = New System.Drawing.Size(501, 392)
        Me.Controls.Add(Me.lblGoiY)
        Me.Controls.Add(Me.chkXacNhan)
        Me.Controls.Add(Me.optAES256)
        Me.Controls.Add(Me.optAES192)
        Me.Controls.Add(Me.optAES128)
        Me.Controls.Add(Me.lblMaHoa)
        Me.Controls.Add(Me.chkHienMatKhau2)
        Me.Controls.Add(Me.chkHienMatKhau1)
        Me.Controls.Add(Me.chkHienMatKhauCu)
        Me.Controls.Add(Me.lblDatMatKhau)
        Me.Controls.Add(Me.cmdHuyBo)
        Me.Controls.Add(Me.cmdChapNhan)
        Me.Controls.Add(Me.txtLuuY)
        Me.Controls.Add(Me.txtMatKhau2)
        Me.Controls.Add(Me.txtMatKhau1)
        Me.Controls.Add(Me.txtMatKhauCu)
        Me.Controls.Add(Me.lblLuuY)
        Me.Controls.Add(Me.lblMatKhau2)
        Me.Controls.Add(Me.lblMatKhau1)
        Me.Controls.Add(Me.lblMatKhauCu)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMatKhauMoi"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Đặt mật khẩu"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblMatKhauCu As System.Windows.Forms.Label
    Friend WithEvents lblMatKhau1 As System.Windows.Forms.Label
    Friend WithEvents lblMatKhau2 As System.Windows.Forms.Label
    Friend WithEvents lblLuuY As System.Windows.Forms.Label
    Friend WithEvents txtMatKhauCu As System.Windows.Forms.TextBox
    Friend WithEvents txtMatKhau1 As System.Windows.Forms.TextBox
    Friend WithEvents txtMatKhau2 As System.Windows.Forms.TextBox
    Friend WithEvents txtLuuY As System.Windows.Forms.TextBox
    Friend WithEvents cmdChapNhan As System.Windows.Forms.Button
    Friend WithEvents cmdHuyBo As System.Windows.Forms.Button
    Friend WithEvents lblDatMatKhau As System.Windows.Forms.Label
    Friend WithEvents chkHienMatKhauCu As System.Windows.Forms.CheckBox
    Friend WithEvents chkHienMatKhau1 As System.Windows.Forms.CheckBox
    Friend WithEvents chkHienMatKhau2 As System.Windows.Forms.CheckBox
    Friend WithEvents lblMaHoa As System.Windows.Forms.Label
    Friend WithEvents optAES128 As System.Windows.Forms.RadioButton
    Friend WithEvents optAES192 As System.Windows.Forms.RadioButton
    Friend WithEvents optAES256 As System.Windows.Forms.RadioButton
    Friend WithEvents chkXacNhan As System.Windows.Forms.CheckBox
    Friend WithEvents lblGoiY As System.Windows.Forms.Label
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMatKhau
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMatKhau))
        Me.chkHienMatKhau = New System.Windows.Forms.CheckBox
        Me.lblDatMatKhau = New System.Windows.Forms.Label
        Me.cmdHuyBo = New System.Windows.Forms.Button
        Me.cmdChapNhan = New System.Windows.Forms.Button
        Me.txtLuuY = New System.Windows.Forms.TextBox
        Me.txtMatKhau = New System.Windows.Forms.TextBox
        Me.lblLuuY = New System.Windows.Forms.Label
        Me.lblMatKhau = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'chkHienMatKhau
        '
        Me.chkHienMatKhau.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkHienMatKhau.AutoSize = True
        Me.chkHienMatKhau.Location = New System.Drawing.Point(471, 46)
        Me.chkHienMatKhau.Name = "chkHienMatKhau"
        Me.chkHienMatKhau.Size = New System.Drawing.Size(48, 17)
        Me.chkHienMatKhau.TabIndex = 1
        Me.chkHienMatKhau.Text = "Hiện"
        Me.chkHienMatKhau.UseVisualStyleBackColor = True
        '
        'lblDatMatKhau
        '
        Me.lblDatMatKhau.AutoSize = True
        Me.lblDatMatKhau.Location = New System.Drawing.Point(4, 8)
        Me.lblDatMatKhau.Name = "lblDatMatKhau"
        Me.lblDatMatKhau.Size = New System.Drawing.Size(171, 13)
        Me.lblDatMatKhau.TabIndex = 18
        Me.lblDatMatKhau.Text = "Xác nhận mật khẩu của công trình"
        '
        'cmdHuyBo
        '
        Me.cmdHuyBo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdHuyBo.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdHuyBo.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdHuyBo.Image = My.Resources.Resources.Thoat_Sub_Form
        Me.cmdHuyBo.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdHuyBo.Location = New System.Drawing.Point(424, 280)
        Me.cmdHuyBo.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdHuyBo.Name = "cmdHuyBo"
        Me.cmdHuyBo.Size = New System.Drawing.Size(85, 23)
        Me.cmdHuyBo.TabIndex = 4
        Me.cmdHuyBo.Text = "Hủy bỏ"
        Me.cmdHuyBo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdHuyBo.UseVisualStyleBackColor = True
        '
        'cmdChapNhan
        '
        Me.cmdChapNhan.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdChapNhan.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.cmdChapNhan.Image = My.Resources.Resources.Chon
        Me.cmdChapNhan.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdChapNhan.Location = New System.Drawing.Point(329, 280)
        Me.cmdChapNhan.Margin = New System.Windows.Forms.Padding(4)
        Me.cmdChapNhan.Name = "cmdChapNhan"
        Me.cmdChapNhan.Size = New System.Drawing.Size(85, 23)
        Me.cmdChapNhan.TabIndex = 3
        Me.cmdChapNhan.Text = "Chấp nhận"
        Me.cmdChapNhan.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdChapNhan.UseVisualStyleBackColor = True
        '
        'txtLuuY
        '
        Me.txtLuuY.Location = New System.Drawing.Point(8, 105)
        Me.txtLuuY.Margin = New System.Windows.Forms.Padding(4)
        Me.txtLuuY.Multiline = True
        Me.txtLuuY.Name = "txtLuuY"
        Me.txtLuuY.ReadOnly = True
        Me.txtLuuY.Size = New System.Drawing.Size(501, 156)
        Me.txtLuuY.TabIndex = 2
        Me.txtLuuY.Text = resources.GetString("txtLuuY.Text")
        '
        'txtMatKhau
        '
        Me.txtMatKhau.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMatKhau.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMatKhau.Location = New System.Drawing.Point(61, 43)
        Me.txtMatKhau.Margin = New System.Windows.Forms.Padding(4)
        Me.txtMatKhau.Name = "txtMatKhau"
        Me.txtMatKhau.Size = New System.Drawing.Size(403, 22)
        Me.txtMatKhau.TabIndex = 0
        Me.txtMatKhau.UseSystemPasswordChar = True
        '
        'lblLuuY
        '
        Me.lblLuuY.AutoSize = True
        Me.lblLuuY.Font = New System.Drawing.Font("Times New Roman", 8.25!)
        Me.lblLuuY.ForeColor = System.Drawing.Color.Red
        Me.lblLuuY.Location = New System.Drawing.Point(4, 86)
        Me.lblLuuY.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblLuuY.Name = "lblLuuY"
        Me.lblLuuY.Size = New System.Drawing.Size(45, 14)
        Me.lblLuuY.TabIndex = 14
        Me.lblLuuY.Text = "LƯU Ý:"
        '
        'lblMatKhau
        '
        Me.lblMatKhau.AutoSize = True
        Me.lblMatKhau.Location = New System.Drawing.Point(4, 47)
        Me.lblMatKhau.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblMatKhau.Name = "lblMatKhau"
        Me.lblMatKhau.Size = New System.Drawing.Size(52, 13)
        Me.lblMatKhau.TabIndex = 12
        Me.lblMatKhau.Text = "Mật khẩu"
        '
        'frmMatKhau
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.cmdHuyBo
        Me.ClientSize = New System.Drawing.Size(520, 316)
        Me.Controls.Add(Me.chkHienMatKhau)
        Me.Controls.Add(Me.lblDatMatKhau)
        Me.Controls.Add(Me.cmdHuyBo)
        Me.Controls.Add(Me.cmdChapNhan)
        Me.Controls.Add(Me.txtLuuY)
        Me.Controls.Add(Me.txtMatKhau)
        Me.Controls.Add(Me.lblLuuY)
        Me.Controls.Add(Me.lblMatKhau)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMatKhau"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Xác nhận mật khẩu"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents chkHienMatKhau As System.Windows.Forms.CheckBox
    Friend WithEvents lblDatMatKhau As System.Windows.Forms.Label
    Friend WithEvents cmdHuyBo As System.Windows.Forms.Button
    Friend WithEvents cmdChapNhan As System.Windows.Forms.Button
    Friend WithEvents txtLuuY As System.Windows.Forms.TextBox
    Friend WithEvents txtMatKhau As System.Windows.Forms.TextBox
    Friend WithEvents lblLuuY As System.Windows.Forms.Label
    Friend WithEvents lblMatKhau As System.Windows.Forms.Label
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Them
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
        Me.RdMoi = New System.Windows.Forms.RadioButton
        Me.RdKeThua = New System.Windows.Forms.RadioButton
        Me.BtThoat = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.Combotinh = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtTenbc = New JALBEVIO.CuocVanChuyen.cNewTextBox
        Me.BtnDongY = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'RdMoi
        '
        Me.RdMoi.AutoSize = True
        Me.RdMoi.Location = New System.Drawing.Point(11, 26)
        Me.RdMoi.Name = "RdMoi"
        Me.RdMoi.Size = New System.Drawing.Size(121, 17)
        Me.RdMoi.TabIndex = 0
        Me.RdMoi.Text = "&Thêm biểu cước mới"
        Me.RdMoi.UseVisualStyleBackColor = True
        '
        'RdKeThua
        '
        Me.RdKeThua.AutoSize = True
        Me.RdKeThua.Checked = True
        Me.RdKeThua.Location = New System.Drawing.Point(11, 50)
        Me.RdKeThua.Name = "RdKeThua"
        Me.RdKeThua.Size = New System.Drawing.Size(263, 17)
        Me.RdKeThua.TabIndex = 1
        Me.RdKeThua.TabStop = True
        Me.RdKeThua.Text = "Thêm biểu cước mới, &kế thừa biểu cước hiện hành"
        Me.RdKeThua.UseVisualStyleBackColor = True
        '
        'BtThoat
        '
        Me.BtThoat.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtThoat.Location = New System.Drawing.Point(262, 209)
        Me.BtThoat.Name = "BtThoat"
        Me.BtThoat.Size = New System.Drawing.Size(71, 25)
        Me.BtThoat.TabIndex = 4
        Me.BtThoat.Text = "&Hủy bỏ"
        Me.BtThoat.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(23, 33)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(83, 13)
        Me.Label3.TabIndex = 13
        Me.Label3.Text = "Tỉnh,Thành phố"
        '
        'Combotinh
        '
        Me.Combotinh.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Combotinh.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Combotinh.FormattingEnabled = True
        Me.Combotinh.Location = New System.Drawing.Point(115, 30)
        Me.Combotinh.Name = "Combotinh"
        Me.Combotinh.Size = New System.Drawing.Size(218, 23)
        Me.Combotinh.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(23, 68)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(76, 13)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "Tên biểu cước"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.RdMoi)
        Me.GroupBox1.Controls.Add(Me.RdKeThua)
        Me.GroupBox1.Location = New System.Drawing.Point(26, 102)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(307, 88)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Chi tiết thêm"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.Red
        Me.Label2.Location = New System.Drawing.Point(29, 11)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(0, 13)
        Me.Label2.TabIndex = 15
        '
        'txtTenbc
        '
        Me.txtTenbc.BackColorError = System.Drawing.Color.Empty
        Me.txtTenbc.ChoPhepSoAm = False
        Me.txtTenbc.DelayTooltip = 1500
        Me.txtTenbc.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTenbc.Kieu = JALBEVIO.CuocVanChuyen.cNewTextBox.Validates.KhongRong
        Me.txtTenbc.Location = New System.Drawing.Point(116, 65)
        Me.txtTenbc.MessengerErr = " "
        Me.txtTenbc.Name = "txtTenbc"
        Me.txtTenbc.Size = New System.Drawing.Size(217, 21)
        Me.txtTenbc.TabIndex = 1
        Me.txtTenbc.ViTriHienLoi = New System.Drawing.Point(100, 10)
        '
        'BtnDongY
        '
        Me.BtnDongY.Location = New System.Drawing.Point(185, 209)
        Me.BtnDongY.Name = "BtnDongY"
        Me.BtnDongY.Size = New System.Drawing.Size(71, 25)
        Me.BtnDongY.TabIndex = 16
        Me.BtnDongY.Text = "&Chấp nhận"
        Me.BtnDongY.UseVisualStyleBackColor = True
        '
        'Them
        '
        Me.AcceptButton = Me.BtnDongY
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.GhostWhite
        Me.CancelButton = Me.BtThoat
        Me.ClientSize = New System.Drawing.Size(360, 246)
        Me.Controls.Add(Me.BtnDongY)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Combotinh)
        Me.Controls.Add(Me.txtTenbc)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.BtThoat)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Them"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Thêm mới biểu cước vận chuyển"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents RdMoi As System.Windows.Forms.RadioButton
    Friend WithEvents RdKeThua As System.Windows.Forms.RadioButton
    Friend WithEvents BtThoat As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Combotinh As System.Windows.Forms.ComboBox
    Friend WithEvents txtTenbc As JALBEVIO.CuocVanChuyen.cNewTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents BtnDongY As System.Windows.Forms.Button
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmChuyenDoiDoSut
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmChuyenDoiDoSut))
        Me.cmdHuyBo = New System.Windows.Forms.Button
        Me.cmdChapNhan = New System.Windows.Forms.Button
        Me.grChuyenDoiVua = New System.Windows.Forms.GroupBox
        Me.chkChuyenDa = New System.Windows.Forms.CheckBox
        Me.chkChuyenDoSut = New System.Windows.Forms.CheckBox
        Me.cbKtDa = New System.Windows.Forms.ComboBox
        Me.cbDoSut = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.chkChuyenCat = New System.Windows.Forms.CheckBox
        Me.cbKtCat = New System.Windows.Forms.ComboBox
        Me.grChuyenDoiVua.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdHuyBo
        '
        Me.cmdHuyBo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdHuyBo.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdHuyBo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHuyBo.Image = My.Resources.Resources.Thoat_Sub_Form
        Me.cmdHuyBo.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdHuyBo.Location = New System.Drawing.Point(285, 253)
        Me.cmdHuyBo.Name = "cmdHuyBo"
        Me.cmdHuyBo.Size = New System.Drawing.Size(86, 24)
        Me.cmdHuyBo.TabIndex = 7
        Me.cmdHuyBo.Text = "    &Hủy bỏ"
        Me.cmdHuyBo.UseVisualStyleBackColor = True
        '
        'cmdChapNhan
        '
        Me.cmdChapNhan.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdChapNhan.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdChapNhan.Image = My.Resources.Resources.Chon
        Me.cmdChapNhan.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdChapNhan.Location = New System.Drawing.Point(192, 253)
        Me.cmdChapNhan.Name = "cmdChapNhan"
        Me.cmdChapNhan.Size = New System.Drawing.Size(86, 24)
        Me.cmdChapNhan.TabIndex = 6
        Me.cmdChapNhan.Text = "    &Chấp nhận"
        Me.cmdChapNhan.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdChapNhan.UseVisualStyleBackColor = True
        '
        'grChuyenDoiVua
        '
        Me.grChuyenDoiVua.Controls.Add(Me.chkChuyenDa)
        Me.grChuyenDoiVua.Controls.Add(Me.chkChuyenDoSut)
        Me.grChuyenDoiVua.Controls.Add(Me.cbKtDa)
        Me.grChuyenDoiVua.Controls.Add(Me.cbDoSut)
        Me.grChuyenDoiVua.Location = New System.Drawing.Point(9, 46)
        Me.grChuyenDoiVua.Name = "grChuyenDoiVua"
        Me.grChuyenDoiVua.Size = New System.Drawing.Size(361, 95)
        Me.grChuyenDoiVua.TabIndex = 69
        Me.grChuyenDoiVua.TabStop = False
        Me.grChuyenDoiVua.Text = "Chuyển đổi vữa Bê tông"
        '
        'chkChuyenDa
        '
        Me.chkChuyenDa.AutoSize = True
        Me.chkChuyenDa.Checked = True
        Me.chkChuyenDa.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkChuyenDa.Location = New System.Drawing.Point(30, 61)
        Me.chkChuyenDa.Name = "chkChuyenDa"
        Me.chkChuyenDa.Size = New System.Drawing.Size(104, 17)
        Me.chkChuyenDa.TabIndex = 2
        Me.chkChuyenDa.Text = "Chuyển sang đá"
        Me.chkChuyenDa.UseVisualStyleBackColor = True
        '
        'chkChuyenDoSut
        '
        Me.chkChuyenDoSut.AutoSize = True
        Me.chkChuyenDoSut.Checked = True
        Me.chkChuyenDoSut.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkChuyenDoSut.Location = New System.Drawing.Point(30, 33)
        Me.chkChuyenDoSut.Name = "chkChuyenDoSut"
        Me.chkChuyenDoSut.Size = New System.Drawing.Size(121, 17)
        Me.chkChuyenDoSut.TabIndex = 0
        Me.chkChuyenDoSut.Text = "Chuyển sang độ sụt"
        Me.chkChuyenDoSut.UseVisualStyleBackColor = True
        '
        'cbKtDa
        '
        Me.cbKtDa.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbKtDa.FormattingEnabled = True
        Me.cbKtDa.Items.AddRange(New Object() {"Đá 0,5 x 1 cm", "Đá 1 x 2 cm", "Đá 2 x 4 cm", "Đá 4 x 6 cm"})
        Me.cbKtDa.Location = New System.Drawing.Point(155, 58)
        Me.cbKtDa.Name = "cbKtDa"
        Me.cbKtDa.Size = New System.Drawing.Size(170, 21)
        Me.cbKtDa.TabIndex = 3
        '
        'cbDoSut
        '
        Me.cbDoSut.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbDoSut.FormattingEnabled = True
        Me.cbDoSut.Items.AddRange(New Object() {"Độ sụt 0,5 ÷ 1 cm", "Độ sụt 2 ÷ 4 cm", "Độ sụt 6 ÷ 8 cm", "Độ sụt 10 ÷ 12 cm", "Độ sụt 14 ÷ 17 cm", "Độ sụt 18 ÷ 22 cm"})
        Me.cbDoSut.Location = New System.Drawing.Point(155, 31)
        Me.cbDoSut.Name = "cbDoSut"
        Me.cbDoSut.Size = New System.Drawing.Size(170, 21)
        Me.cbDoSut.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(6, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(253, 13)
        Me.Label1.TabIndex = 74
        Me.Label1.Text = "Chuyển đổi Độ sụt vữa, Kích thước cát, đá"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkChuyenCat)
        Me.GroupBox1.Controls.Add(Me.cbKtCat)
        Me.GroupBox1.Location = New System.Drawing.Point(9, 163)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(361, 74)
        Me.GroupBox1.TabIndex = 76
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Chuyển đổi vữa Xây, Trát, Ốp, Lát v...v"
        '
        'chkChuyenCat
        '
        Me.chkChuyenCat.AutoSize = True
        Me.chkChuyenCat.Checked = True
        Me.chkChuyenCat.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkChuyenCat.Location = New System.Drawing.Point(30, 38)
        Me.chkChuyenCat.Name = "chkChuyenCat"
        Me.chkChuyenCat.Size = New System.Drawing.Size(106, 17)
        Me.chkChuyenCat.TabIndex = 4
        Me.chkChuyenCat.Text = "Chuyển sang cát"
        Me.chkChuyenCat.UseVisualStyleBackColor = True
        '
        'cbKtCat
        '
        Me.cbKtCat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbKtCat.FormattingEnabled = True
        Me.cbKtCat.Items.AddRange(New Object() {"Cát vàng ML > 2", "Cát mịn ML = 1,5 ÷ 2,0", "Cát mịn ML = 0,7 ÷ 1,4"})
        Me.cbKtCat.Location = New System.Drawing.Point(155, 36)
        Me.cbKtCat.Name = "cbKtCat"
        Me.cbKtCat.Size = New System.Drawing.Size(170, 21)
        Me.cbKtCat.TabIndex = 5
        '
        'frmChuyenDoiDoSut
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdHuyBo
        Me.ClientSize = New System.Drawing.Size(378, 283)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.grChuyenDoiVua)
        Me.Controls.Add(Me.cmdHuyBo)
        Me.Controls.Add(Me.cmdChapNhan)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmChuyenDoiDoSut"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Chuyển đổi vữa"
        Me.grChuyenDoiVua.ResumeLayout(False)
        Me.grChuyenDoiVua.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdHuyBo As System.Windows.Forms.Button
    Friend WithEvents cmdChapNhan As System.Windows.Forms.Button
    Friend WithEvents grChuyenDoiVua As System.Windows.Forms.GroupBox
    Friend WithEvents cbDoSut As System.Windows.Forms.ComboBox
    Friend WithEvents cbKtDa As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cbKtCat As System.Windows.Forms.ComboBox
    Friend WithEvents chkChuyenDa As System.Windows.Forms.CheckBox
    Friend WithEvents chkChuyenDoSut As System.Windows.Forms.CheckBox
    Friend WithEvents chkChuyenCat As System.Windows.Forms.CheckBox
End Class

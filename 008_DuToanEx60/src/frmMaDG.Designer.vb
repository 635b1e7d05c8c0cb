<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMaDG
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMaDG))
        Me.optGH = New System.Windows.Forms.RadioButton
        Me.optTB = New System.Windows.Forms.RadioButton
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.chkLayDM = New System.Windows.Forms.CheckBox
        Me.txtDenMa = New System.Windows.Forms.TextBox
        Me.txtTuMa = New System.Windows.Forms.TextBox
        Me.cmdHB = New System.Windows.Forms.Button
        Me.cmdCN = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'optGH
        '
        Me.optGH.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.optGH.Cursor = System.Windows.Forms.Cursors.Default
        Me.optGH.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optGH.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optGH.Location = New System.Drawing.Point(44, 6)
        Me.optGH.Name = "optGH"
        Me.optGH.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optGH.Size = New System.Drawing.Size(224, 17)
        Me.optGH.TabIndex = 0
        Me.optGH.Text = "Giới hạn trong số Đơn giá đang hiển thị :"
        Me.optGH.UseVisualStyleBackColor = False
        '
        'optTB
        '
        Me.optTB.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.optTB.Checked = True
        Me.optTB.Cursor = System.Windows.Forms.Cursors.Default
        Me.optTB.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optTB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optTB.Location = New System.Drawing.Point(44, 90)
        Me.optTB.Name = "optTB"
        Me.optTB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optTB.Size = New System.Drawing.Size(207, 25)
        Me.optTB.TabIndex = 3
        Me.optTB.TabStop = True
        Me.optTB.Text = "Tính lại toàn bộ Đơn giá đang hiển thị"
        Me.optTB.UseVisualStyleBackColor = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.Label2.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(81, 58)
        Me.Label2.Name = "Label2"
        Me.Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label2.Size = New System.Drawing.Size(44, 14)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "Đến mã"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.Label1.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Location = New System.Drawing.Point(81, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label1.Size = New System.Drawing.Size(37, 14)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Từ mã"
        '
        'chkLayDM
        '
        Me.chkLayDM.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.chkLayDM.Cursor = System.Windows.Forms.Cursors.Default
        Me.chkLayDM.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkLayDM.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkLayDM.Location = New System.Drawing.Point(44, 130)
        Me.chkLayDM.Name = "chkLayDM"
        Me.chkLayDM.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.chkLayDM.Size = New System.Drawing.Size(246, 19)
        Me.chkLayDM.TabIndex = 4
        Me.chkLayDM.Text = "Lấy cả mã Định mức không có trong Đơn giá"
        Me.chkLayDM.UseVisualStyleBackColor = False
        '
        'txtDenMa
        '
        Me.txtDenMa.AcceptsReturn = True
        Me.txtDenMa.BackColor = System.Drawing.SystemColors.Window
        Me.txtDenMa.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDenMa.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDenMa.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDenMa.Location = New System.Drawing.Point(125, 56)
        Me.txtDenMa.MaxLength = 0
        Me.txtDenMa.Name = "txtDenMa"
        Me.txtDenMa.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDenMa.Size = New System.Drawing.Size(101, 20)
        Me.txtDenMa.TabIndex = 2
        '
        'txtTuMa
        '
        Me.txtTuMa.AcceptsReturn = True
        Me.txtTuMa.BackColor = System.Drawing.SystemColors.Window
        Me.txtTuMa.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtTuMa.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTuMa.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtTuMa.Location = New System.Drawing.Point(125, 28)
        Me.txtTuMa.MaxLength = 0
        Me.txtTuMa.Name = "txtTuMa"
        Me.txtTuMa.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTuMa.Size = New System.Drawing.Size(101, 20)
        Me.txtTuMa.TabIndex = 1
        '
        'cmdHB
        '
        Me.cmdHB.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdHB.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHB.Image = My.Resources.Resources.Delete
        Me.cmdHB.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdHB.Location = New System.Drawing.Point(214, 170)
        Me.cmdHB.Name = "cmdHB"
        Me.cmdHB.Size = New System.Drawing.Size(81, 23)
        Me.cmdHB.TabIndex = 6
        Me.cmdHB.Text = "    &Hủy bỏ"
        Me.cmdHB.UseVisualStyleBackColor = True
        '
        'cmdCN
        '
        Me.cmdCN.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCN.Image = My.Resources.Resources.Chon
        Me.cmdCN.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdCN.Location = New System.Drawing.Point(121, 170)
        Me.cmdCN.Name = "cmdCN"
        Me.cmdCN.Size = New System.Drawing.Size(81, 23)
        Me.cmdCN.TabIndex = 5
        Me.cmdCN.Text = "&Chấp nhận"
        Me.cmdCN.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdCN.UseVisualStyleBackColor = True
        '
        'frmMaDG
        '
        Me.AcceptButton = Me.cmdCN
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.CancelButton = Me.cmdHB
        Me.ClientSize = New System.Drawing.Size(301, 198)
        Me.Controls.Add(Me.cmdHB)
        Me.Controls.Add(Me.cmdCN)
        Me.Controls.Add(Me.optGH)
        Me.Controls.Add(Me.optTB)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.chkLayDM)
        Me.Controls.Add(Me.txtDenMa)
        Me.Controls.Add(Me.txtTuMa)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmMaDG"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Lấy mã số"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents optGH As System.Windows.Forms.RadioButton
    Public WithEvents optTB As System.Windows.Forms.RadioButton
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents chkLayDM As System.Windows.Forms.CheckBox
    Public WithEvents txtDenMa As System.Windows.Forms.TextBox
    Public WithEvents txtTuMa As System.Windows.Forms.TextBox
    Friend WithEvents cmdHB As System.Windows.Forms.Button
    Friend WithEvents cmdCN As System.Windows.Forms.Button
End Class

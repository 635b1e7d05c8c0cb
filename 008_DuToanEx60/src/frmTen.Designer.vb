<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTen
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		Try
			If Disposing Then
				If Not components Is Nothing Then
					components.Dispose()
				End If
			End If
		Finally
			MyBase.Dispose(Disposing)
		End Try
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public WithEvents ToolTip1 As System.Windows.Forms.ToolTip
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTen))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.TxtDG = New System.Windows.Forms.TextBox
        Me.OptBangKT = New System.Windows.Forms.RadioButton
        Me.OptBang = New System.Windows.Forms.RadioButton
        Me.LblDG = New System.Windows.Forms.Label
        Me.CmdHB = New System.Windows.Forms.Button
        Me.CmdCN = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'TxtDG
        '
        Me.TxtDG.AcceptsReturn = True
        Me.TxtDG.BackColor = System.Drawing.SystemColors.Window
        Me.TxtDG.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtDG.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtDG.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtDG.Location = New System.Drawing.Point(124, 8)
        Me.TxtDG.MaxLength = 0
        Me.TxtDG.Name = "TxtDG"
        Me.TxtDG.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtDG.Size = New System.Drawing.Size(178, 21)
        Me.TxtDG.TabIndex = 5
        '
        'OptBangKT
        '
        Me.OptBangKT.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.OptBangKT.Checked = True
        Me.OptBangKT.Cursor = System.Windows.Forms.Cursors.Default
        Me.OptBangKT.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptBangKT.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptBangKT.Location = New System.Drawing.Point(14, 66)
        Me.OptBangKT.Name = "OptBangKT"
        Me.OptBangKT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OptBangKT.Size = New System.Drawing.Size(288, 19)
        Me.OptBangKT.TabIndex = 7
        Me.OptBangKT.TabStop = True
        Me.OptBangKT.Text = "Tạo đơn giá mới - kế thừa đơn giá hiện hành"
        Me.OptBangKT.UseVisualStyleBackColor = False
        '
        'OptBang
        '
        Me.OptBang.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.OptBang.Cursor = System.Windows.Forms.Cursors.Default
        Me.OptBang.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OptBang.ForeColor = System.Drawing.SystemColors.ControlText
        Me.OptBang.Location = New System.Drawing.Point(14, 39)
        Me.OptBang.Name = "OptBang"
        Me.OptBang.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.OptBang.Size = New System.Drawing.Size(289, 19)
        Me.OptBang.TabIndex = 6
        Me.OptBang.TabStop = True
        Me.OptBang.Text = "Tạo đơn giá mới"
        Me.OptBang.UseVisualStyleBackColor = False
        '
        'LblDG
        '
        Me.LblDG.AutoSize = True
        Me.LblDG.BackColor = System.Drawing.Color.Transparent
        Me.LblDG.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblDG.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblDG.ForeColor = System.Drawing.Color.Blue
        Me.LblDG.Location = New System.Drawing.Point(4, 11)
        Me.LblDG.Name = "LblDG"
        Me.LblDG.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblDG.Size = New System.Drawing.Size(65, 13)
        Me.LblDG.TabIndex = 8
        Me.LblDG.Text = "Tên đơn giá"
        '
        'CmdHB
        '
        Me.CmdHB.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CmdHB.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdHB.Image = My.Resources.Resources.Delete
        Me.CmdHB.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CmdHB.Location = New System.Drawing.Point(160, 102)
        Me.CmdHB.Name = "CmdHB"
        Me.CmdHB.Size = New System.Drawing.Size(81, 23)
        Me.CmdHB.TabIndex = 10
        Me.CmdHB.Text = "    &Hủy bỏ"
        Me.CmdHB.UseVisualStyleBackColor = True
        '
        'CmdCN
        '
        Me.CmdCN.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdCN.Image = My.Resources.Resources.Chon
        Me.CmdCN.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CmdCN.Location = New System.Drawing.Point(67, 102)
        Me.CmdCN.Name = "CmdCN"
        Me.CmdCN.Size = New System.Drawing.Size(81, 23)
        Me.CmdCN.TabIndex = 9
        Me.CmdCN.Text = "&Chấp nhận"
        Me.CmdCN.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CmdCN.UseVisualStyleBackColor = True
        '
        'frmTen
        '
        Me.AcceptButton = Me.CmdCN
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.CancelButton = Me.CmdHB
        Me.ClientSize = New System.Drawing.Size(306, 132)
        Me.Controls.Add(Me.CmdHB)
        Me.Controls.Add(Me.CmdCN)
        Me.Controls.Add(Me.TxtDG)
        Me.Controls.Add(Me.OptBangKT)
        Me.Controls.Add(Me.OptBang)
        Me.Controls.Add(Me.LblDG)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTen"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Tạo mới"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
	Friend WithEvents CmdHB As System.Windows.Forms.Button
	Friend WithEvents CmdCN As System.Windows.Forms.Button
	Public WithEvents TxtDG As System.Windows.Forms.TextBox
	Public WithEvents OptBangKT As System.Windows.Forms.RadioButton
	Public WithEvents OptBang As System.Windows.Forms.RadioButton
	Public WithEvents LblDG As System.Windows.Forms.Label
#End Region 
End Class

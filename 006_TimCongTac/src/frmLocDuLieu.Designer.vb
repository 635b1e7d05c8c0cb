<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLocDuLieu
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLocDuLieu))
        Me.cbLoc = New System.Windows.Forms.ComboBox
        Me.lblLoc = New System.Windows.Forms.Label
        Me.cbLocTheo = New System.Windows.Forms.ComboBox
        Me.lblLocTheo = New System.Windows.Forms.Label
        Me.chkHienDongTrong = New System.Windows.Forms.CheckBox
        Me.lblMucDich = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmdLoc = New System.Windows.Forms.Button
        Me.cmdDong = New System.Windows.Forms.Button
        Me.cmdBoLoc = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'cbLoc
        '
        Me.cbLoc.FormattingEnabled = True
        Me.cbLoc.Location = New System.Drawing.Point(76, 42)
        Me.cbLoc.Name = "cbLoc"
        Me.cbLoc.Size = New System.Drawing.Size(246, 21)
        Me.cbLoc.TabIndex = 0
        '
        'lblLoc
        '
        Me.lblLoc.AutoSize = True
        Me.lblLoc.Location = New System.Drawing.Point(9, 44)
        Me.lblLoc.Name = "lblLoc"
        Me.lblLoc.Size = New System.Drawing.Size(58, 13)
        Me.lblLoc.TabIndex = 12
        Me.lblLoc.Text = "Từ cần lọc"
        '
        'cbLocTheo
        '
        Me.cbLocTheo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbLocTheo.FormattingEnabled = True
        Me.cbLocTheo.Items.AddRange(New Object() {"Chứa từ cần lọc", "Chứa từ cần lọc ở đầu", "Chỉ có từ cần lọc"})
        Me.cbLocTheo.Location = New System.Drawing.Point(76, 71)
        Me.cbLocTheo.Name = "cbLocTheo"
        Me.cbLocTheo.Size = New System.Drawing.Size(246, 21)
        Me.cbLocTheo.TabIndex = 1
        '
        'lblLocTheo
        '
        Me.lblLocTheo.AutoSize = True
        Me.lblLocTheo.Location = New System.Drawing.Point(9, 74)
        Me.lblLocTheo.Name = "lblLocTheo"
        Me.lblLocTheo.Size = New System.Drawing.Size(49, 13)
        Me.lblLocTheo.TabIndex = 15
        Me.lblLocTheo.Text = "Lọc theo"
        '
        'chkHienDongTrong
        '
        Me.chkHienDongTrong.AutoSize = True
        Me.chkHienDongTrong.Checked = True
        Me.chkHienDongTrong.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkHienDongTrong.Location = New System.Drawing.Point(9, 107)
        Me.chkHienDongTrong.Name = "chkHienDongTrong"
        Me.chkHienDongTrong.Size = New System.Drawing.Size(102, 17)
        Me.chkHienDongTrong.TabIndex = 2
        Me.chkHienDongTrong.Text = "Hiện dòng trống"
        Me.chkHienDongTrong.UseVisualStyleBackColor = True
        '
        'lblMucDich
        '
        Me.lblMucDich.AutoSize = True
        Me.lblMucDich.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMucDich.Location = New System.Drawing.Point(9, 11)
        Me.lblMucDich.Name = "lblMucDich"
        Me.lblMucDich.Size = New System.Drawing.Size(152, 13)
        Me.lblMucDich.TabIndex = 16
        Me.lblMucDich.Text = "Lọc dữ liệu cột hiện hành"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(5, 126)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(267, 13)
        Me.Label1.TabIndex = 17
        Me.Label1.Text = "(Vẫn hiển thị dòng không có dữ liệu trên cột hiện hành)"
        '
        'cmdLoc
        '
        Me.cmdLoc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdLoc.Image = My.Resources.Filter_New
        Me.cmdLoc.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdLoc.Location = New System.Drawing.Point(76, 158)
        Me.cmdLoc.Name = "cmdLoc"
        Me.cmdLoc.Size = New System.Drawing.Size(88, 24)
        Me.cmdLoc.TabIndex = 3
        Me.cmdLoc.Text = "Lọc dữ liệu"
        Me.cmdLoc.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdLoc.UseVisualStyleBackColor = True
        '
        'cmdDong
        '
        Me.cmdDong.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdDong.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdDong.Image = My.Resources.Thoat_Sub_Form
        Me.cmdDong.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdDong.Location = New System.Drawing.Point(266, 158)
        Me.cmdDong.Name = "cmdDong"
        Me.cmdDong.Size = New System.Drawing.Size(57, 24)
        Me.cmdDong.TabIndex = 5
        Me.cmdDong.Text = "Đóng"
        Me.cmdDong.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdDong.UseVisualStyleBackColor = True
        '
        'cmdBoLoc
        '
        Me.cmdBoLoc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBoLoc.Image = My.Resources.XoaFilter
        Me.cmdBoLoc.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdBoLoc.Location = New System.Drawing.Point(167, 158)
        Me.cmdBoLoc.Name = "cmdBoLoc"
        Me.cmdBoLoc.Size = New System.Drawing.Size(88, 24)
        Me.cmdBoLoc.TabIndex = 4
        Me.cmdBoLoc.Text = "Bỏ lọc    ."
        Me.cmdBoLoc.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdBoLoc.UseVisualStyleBackColor = True
        '
        'frmLocDuLieu
        '
        Me.AcceptButton = Me.cmdLoc
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdDong
        Me.ClientSize = New System.Drawing.Size(333, 191)
        Me.Controls.Add(Me.cmdBoLoc)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblMucDich)
        Me.Controls.Add(Me.chkHienDongTrong)
        Me.Controls.Add(Me.lblLocTheo)
        Me.Controls.Add(Me.cbLocTheo)
        Me.Controls.Add(Me.cbLoc)
        Me.Controls.Add(Me.cmdLoc)
        Me.Controls.Add(Me.lblLoc)
        Me.Controls.Add(Me.cmdDong)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmLocDuLieu"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Lọc dữ liệu"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cbLoc As System.Windows.Forms.ComboBox
    Friend WithEvents cmdLoc As System.Windows.Forms.Button
    Friend WithEvents lblLoc As System.Windows.Forms.Label
    Friend WithEvents cmdDong As System.Windows.Forms.Button
    Friend WithEvents cbLocTheo As System.Windows.Forms.ComboBox
    Friend WithEvents lblLocTheo As System.Windows.Forms.Label
    Public WithEvents chkHienDongTrong As System.Windows.Forms.CheckBox
    Friend WithEvents lblMucDich As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdBoLoc As System.Windows.Forms.Button
End Class

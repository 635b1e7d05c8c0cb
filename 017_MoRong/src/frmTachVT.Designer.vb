<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTachVT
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTachVT))
        Me.optBoTach = New System.Windows.Forms.RadioButton
        Me.grTach = New System.Windows.Forms.GroupBox
        Me.chkTachMay = New System.Windows.Forms.CheckBox
        Me.chkTachNC = New System.Windows.Forms.CheckBox
        Me.chkTachVL = New System.Windows.Forms.CheckBox
        Me.cmdChapNhan = New System.Windows.Forms.Button
        Me.cmdHuyBo = New System.Windows.Forms.Button
        Me.optTach = New System.Windows.Forms.RadioButton
        Me.grTach.SuspendLayout()
        Me.SuspendLayout()
        '
        'optBoTach
        '
        Me.optBoTach.AutoSize = True
        Me.optBoTach.Location = New System.Drawing.Point(13, 198)
        Me.optBoTach.Name = "optBoTach"
        Me.optBoTach.Size = New System.Drawing.Size(243, 17)
        Me.optBoTach.TabIndex = 4
        Me.optBoTach.TabStop = True
        Me.optBoTach.Text = "Bỏ tách VL, NC, Máy theo tỉnh, chuyên ngành"
        Me.optBoTach.UseVisualStyleBackColor = True
        '
        'grTach
        '
        Me.grTach.Controls.Add(Me.chkTachMay)
        Me.grTach.Controls.Add(Me.chkTachNC)
        Me.grTach.Controls.Add(Me.chkTachVL)
        Me.grTach.Location = New System.Drawing.Point(12, 23)
        Me.grTach.Name = "grTach"
        Me.grTach.Size = New System.Drawing.Size(335, 160)
        Me.grTach.TabIndex = 2
        Me.grTach.TabStop = False
        '
        'chkTachMay
        '
        Me.chkTachMay.AutoSize = True
        Me.chkTachMay.Checked = True
        Me.chkTachMay.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkTachMay.Location = New System.Drawing.Point(27, 109)
        Me.chkTachMay.Name = "chkTachMay"
        Me.chkTachMay.Size = New System.Drawing.Size(114, 17)
        Me.chkTachMay.TabIndex = 3
        Me.chkTachMay.Text = "Tách máy thi công"
        Me.chkTachMay.UseVisualStyleBackColor = True
        '
        'chkTachNC
        '
        Me.chkTachNC.AutoSize = True
        Me.chkTachNC.Checked = True
        Me.chkTachNC.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkTachNC.Location = New System.Drawing.Point(27, 71)
        Me.chkTachNC.Name = "chkTachNC"
        Me.chkTachNC.Size = New System.Drawing.Size(105, 17)
        Me.chkTachNC.TabIndex = 2
        Me.chkTachNC.Text = "Tách nhân công"
        Me.chkTachNC.UseVisualStyleBackColor = True
        '
        'chkTachVL
        '
        Me.chkTachVL.AutoSize = True
        Me.chkTachVL.Location = New System.Drawing.Point(27, 33)
        Me.chkTachVL.Name = "chkTachVL"
        Me.chkTachVL.Size = New System.Drawing.Size(88, 17)
        Me.chkTachVL.TabIndex = 1
        Me.chkTachVL.Text = "Tách vật liệu"
        Me.chkTachVL.UseVisualStyleBackColor = True
        '
        'cmdChapNhan
        '
        Me.cmdChapNhan.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdChapNhan.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdChapNhan.Image = My.Resources.Resources.Chon
        Me.cmdChapNhan.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdChapNhan.Location = New System.Drawing.Point(161, 238)
        Me.cmdChapNhan.Name = "cmdChapNhan"
        Me.cmdChapNhan.Size = New System.Drawing.Size(85, 24)
        Me.cmdChapNhan.TabIndex = 5
        Me.cmdChapNhan.Text = "&Chấp nhận"
        Me.cmdChapNhan.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdChapNhan.UseVisualStyleBackColor = True
        '
        'cmdHuyBo
        '
        Me.cmdHuyBo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdHuyBo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHuyBo.Image = My.Resources.Resources.Thoat_Sub_Form
        Me.cmdHuyBo.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdHuyBo.Location = New System.Drawing.Point(262, 238)
        Me.cmdHuyBo.Name = "cmdHuyBo"
        Me.cmdHuyBo.Size = New System.Drawing.Size(85, 24)
        Me.cmdHuyBo.TabIndex = 6
        Me.cmdHuyBo.Text = "&Hủy bỏ"
        Me.cmdHuyBo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdHuyBo.UseVisualStyleBackColor = True
        '
        'optTach
        '
        Me.optTach.AutoSize = True
        Me.optTach.Checked = True
        Me.optTach.Location = New System.Drawing.Point(13, 21)
        Me.optTach.Name = "optTach"
        Me.optTach.Size = New System.Drawing.Size(231, 17)
        Me.optTach.TabIndex = 0
        Me.optTach.TabStop = True
        Me.optTach.Text = "Tách VL, NC, Máy theo tỉnh, chuyên ngành"
        Me.optTach.UseVisualStyleBackColor = True
        '
        'frmTachVT
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdHuyBo
        Me.ClientSize = New System.Drawing.Size(358, 271)
        Me.Controls.Add(Me.optTach)
        Me.Controls.Add(Me.cmdChapNhan)
        Me.Controls.Add(Me.cmdHuyBo)
        Me.Controls.Add(Me.grTach)
        Me.Controls.Add(Me.optBoTach)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTachVT"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Tách vật tư theo tỉnh, chuyên ngành"
        Me.grTach.ResumeLayout(False)
        Me.grTach.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents grTach As System.Windows.Forms.GroupBox
    Friend WithEvents cmdChapNhan As System.Windows.Forms.Button
    Friend WithEvents cmdHuyBo As System.Windows.Forms.Button
    Public WithEvents optBoTach As System.Windows.Forms.RadioButton
    Public WithEvents chkTachMay As System.Windows.Forms.CheckBox
    Public WithEvents chkTachNC As System.Windows.Forms.CheckBox
    Public WithEvents chkTachVL As System.Windows.Forms.CheckBox
    Public WithEvents optTach As System.Windows.Forms.RadioButton
End Class

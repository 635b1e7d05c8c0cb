<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMucLuc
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMucLuc))
        Me.tvTdNhom = New System.Windows.Forms.TreeView
        Me.CmdChapNhan = New System.Windows.Forms.Button
        Me.CmdDong = New System.Windows.Forms.Button
        Me.CmdBung = New System.Windows.Forms.Button
        Me.CmdGap = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'tvTdNhom
        '
        Me.tvTdNhom.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.tvTdNhom.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.tvTdNhom.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tvTdNhom.Indent = 24
        Me.tvTdNhom.LabelEdit = True
        Me.tvTdNhom.Location = New System.Drawing.Point(4, 37)
        Me.tvTdNhom.Name = "tvTdNhom"
        Me.tvTdNhom.Size = New System.Drawing.Size(805, 546)
        Me.tvTdNhom.TabIndex = 2
        '
        'CmdChapNhan
        '
        Me.CmdChapNhan.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CmdChapNhan.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CmdChapNhan.Location = New System.Drawing.Point(371, 592)
        Me.CmdChapNhan.Name = "CmdChapNhan"
        Me.CmdChapNhan.Size = New System.Drawing.Size(70, 22)
        Me.CmdChapNhan.TabIndex = 3
        Me.CmdChapNhan.Text = "   Chọn"
        Me.CmdChapNhan.UseVisualStyleBackColor = True
        '
        'CmdDong
        '
        Me.CmdDong.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CmdDong.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CmdDong.Location = New System.Drawing.Point(736, 592)
        Me.CmdDong.Name = "CmdDong"
        Me.CmdDong.Size = New System.Drawing.Size(70, 22)
        Me.CmdDong.TabIndex = 4
        Me.CmdDong.Text = "   Đóng"
        Me.CmdDong.UseVisualStyleBackColor = True
        '
        'CmdBung
        '
        Me.CmdBung.AutoSize = True
        Me.CmdBung.FlatAppearance.BorderSize = 0
        Me.CmdBung.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmdBung.Image = My.Resources.Resources.Down
        Me.CmdBung.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CmdBung.Location = New System.Drawing.Point(116, 5)
        Me.CmdBung.Name = "CmdBung"
        Me.CmdBung.Size = New System.Drawing.Size(110, 25)
        Me.CmdBung.TabIndex = 1
        Me.CmdBung.Text = "     Bung toàn bộ ra"
        Me.CmdBung.UseVisualStyleBackColor = True
        '
        'CmdGap
        '
        Me.CmdGap.AutoSize = True
        Me.CmdGap.FlatAppearance.BorderSize = 0
        Me.CmdGap.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.CmdGap.Image = My.Resources.Resources.Up
        Me.CmdGap.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CmdGap.Location = New System.Drawing.Point(3, 5)
        Me.CmdGap.Name = "CmdGap"
        Me.CmdGap.Size = New System.Drawing.Size(108, 25)
        Me.CmdGap.TabIndex = 0
        Me.CmdGap.Text = "     Gập toàn bộ lại"
        Me.CmdGap.UseVisualStyleBackColor = True
        '
        'frmMucLuc
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(812, 617)
        Me.Controls.Add(Me.CmdDong)
        Me.Controls.Add(Me.CmdChapNhan)
        Me.Controls.Add(Me.CmdBung)
        Me.Controls.Add(Me.CmdGap)
        Me.Controls.Add(Me.tvTdNhom)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.Name = "frmMucLuc"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Lọc công tác theo nhóm"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents tvTdNhom As System.Windows.Forms.TreeView
    Friend WithEvents CmdGap As System.Windows.Forms.Button
    Friend WithEvents CmdBung As System.Windows.Forms.Button
    Friend WithEvents CmdChapNhan As System.Windows.Forms.Button
    Friend WithEvents CmdDong As System.Windows.Forms.Button
End Class

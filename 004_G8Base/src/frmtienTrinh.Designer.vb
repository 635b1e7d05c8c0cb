<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTienTrinh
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
        Me.lblTienTrinh = New System.Windows.Forms.Label
        Me.prTienTrinh = New System.Windows.Forms.ProgressBar
        Me.cmdDungLai = New System.Windows.Forms.Button
        Me.lblPhanTram = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'lblTienTrinh
        '
        Me.lblTienTrinh.AutoSize = True
        Me.lblTienTrinh.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTienTrinh.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTienTrinh.Location = New System.Drawing.Point(13, 15)
        Me.lblTienTrinh.Name = "lblTienTrinh"
        Me.lblTienTrinh.Size = New System.Drawing.Size(62, 15)
        Me.lblTienTrinh.TabIndex = 19
        Me.lblTienTrinh.Text = "Đang tải..."
        '
        'prTienTrinh
        '
        Me.prTienTrinh.Location = New System.Drawing.Point(16, 60)
        Me.prTienTrinh.Name = "prTienTrinh"
        Me.prTienTrinh.Size = New System.Drawing.Size(447, 22)
        Me.prTienTrinh.TabIndex = 18
        '
        'cmdDungLai
        '
        Me.cmdDungLai.FlatAppearance.BorderSize = 0
        Me.cmdDungLai.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdDungLai.Image = Global.G8Base.My.Resources.Resources.Delete
        Me.cmdDungLai.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdDungLai.Location = New System.Drawing.Point(393, 95)
        Me.cmdDungLai.Name = "cmdDungLai"
        Me.cmdDungLai.Size = New System.Drawing.Size(75, 28)
        Me.cmdDungLai.TabIndex = 0
        Me.cmdDungLai.Text = "Dừng lại"
        Me.cmdDungLai.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdDungLai.UseVisualStyleBackColor = True
        '
        'lblPhanTram
        '
        Me.lblPhanTram.AutoSize = True
        Me.lblPhanTram.BackColor = System.Drawing.SystemColors.Control
        Me.lblPhanTram.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPhanTram.ForeColor = System.Drawing.Color.Blue
        Me.lblPhanTram.Location = New System.Drawing.Point(228, 38)
        Me.lblPhanTram.Name = "lblPhanTram"
        Me.lblPhanTram.Size = New System.Drawing.Size(23, 13)
        Me.lblPhanTram.TabIndex = 20
        Me.lblPhanTram.Text = "0%"
        '
        'frmTienTrinh
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(478, 130)
        Me.Controls.Add(Me.lblPhanTram)
        Me.Controls.Add(Me.lblTienTrinh)
        Me.Controls.Add(Me.prTienTrinh)
        Me.Controls.Add(Me.cmdDungLai)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTienTrinh"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblTienTrinh As System.Windows.Forms.Label
    Friend WithEvents prTienTrinh As System.Windows.Forms.ProgressBar
    Friend WithEvents cmdDungLai As System.Windows.Forms.Button
    Friend WithEvents lblPhanTram As System.Windows.Forms.Label
End Class

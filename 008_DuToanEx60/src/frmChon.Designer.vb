<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmChon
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
    Public WithEvents lstBang As System.Windows.Forms.ListBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmChon))
        Me.lstBang = New System.Windows.Forms.ListBox
        Me.cmdHB = New System.Windows.Forms.Button
        Me.cmdCN = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lstBang
        '
        Me.lstBang.BackColor = System.Drawing.SystemColors.Window
        Me.lstBang.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstBang.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstBang.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstBang.Location = New System.Drawing.Point(1, 4)
        Me.lstBang.Name = "lstBang"
        Me.lstBang.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstBang.Size = New System.Drawing.Size(254, 121)
        Me.lstBang.TabIndex = 0
        '
        'cmdHB
        '
        Me.cmdHB.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdHB.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHB.Image = My.Resources.Resources.Delete
        Me.cmdHB.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdHB.Location = New System.Drawing.Point(139, 144)
        Me.cmdHB.Name = "cmdHB"
        Me.cmdHB.Size = New System.Drawing.Size(81, 23)
        Me.cmdHB.TabIndex = 2
        Me.cmdHB.Text = "    &Hủy bỏ"
        Me.cmdHB.UseVisualStyleBackColor = True
        '
        'cmdCN
        '
        Me.cmdCN.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCN.Image = My.Resources.Resources.Chon
        Me.cmdCN.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdCN.Location = New System.Drawing.Point(46, 144)
        Me.cmdCN.Name = "cmdCN"
        Me.cmdCN.Size = New System.Drawing.Size(81, 23)
        Me.cmdCN.TabIndex = 1
        Me.cmdCN.Text = "&Chấp nhận"
        Me.cmdCN.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdCN.UseVisualStyleBackColor = True
        '
        'frmChon
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(257, 173)
        Me.Controls.Add(Me.cmdHB)
        Me.Controls.Add(Me.cmdCN)
        Me.Controls.Add(Me.lstBang)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmChon"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Chọn 1 bảng trong CSDL"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents cmdHB As System.Windows.Forms.Button
    Friend WithEvents cmdCN As System.Windows.Forms.Button
End Class

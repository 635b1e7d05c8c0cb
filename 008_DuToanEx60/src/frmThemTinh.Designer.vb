<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmThemTinh
#Region " Windows Form Designer generated code "

    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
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
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmThemTinh))
        Me.TxtThuMuc = New System.Windows.Forms.TextBox
        Me.TxtTenTinh = New System.Windows.Forms.TextBox
        Me.LblThuMuc = New System.Windows.Forms.Label
        Me.LblTinh = New System.Windows.Forms.Label
        Me.CmdHB = New System.Windows.Forms.Button
        Me.CmdCN = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'TxtThuMuc
        '
        Me.TxtThuMuc.AcceptsReturn = True
        Me.TxtThuMuc.BackColor = System.Drawing.SystemColors.Window
        Me.TxtThuMuc.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtThuMuc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtThuMuc.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtThuMuc.Location = New System.Drawing.Point(139, 64)
        Me.TxtThuMuc.MaxLength = 0
        Me.TxtThuMuc.Name = "TxtThuMuc"
        Me.TxtThuMuc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtThuMuc.Size = New System.Drawing.Size(141, 20)
        Me.TxtThuMuc.TabIndex = 1
        '
        'TxtTenTinh
        '
        Me.TxtTenTinh.AcceptsReturn = True
        Me.TxtTenTinh.BackColor = System.Drawing.SystemColors.Window
        Me.TxtTenTinh.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.TxtTenTinh.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtTenTinh.ForeColor = System.Drawing.SystemColors.WindowText
        Me.TxtTenTinh.Location = New System.Drawing.Point(139, 18)
        Me.TxtTenTinh.MaxLength = 0
        Me.TxtTenTinh.Name = "TxtTinh"
        Me.TxtTenTinh.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TxtTenTinh.Size = New System.Drawing.Size(141, 20)
        Me.TxtTenTinh.TabIndex = 0
        '
        'LblThuMuc
        '
        Me.LblThuMuc.AutoSize = True
        Me.LblThuMuc.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.LblThuMuc.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblThuMuc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblThuMuc.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LblThuMuc.Location = New System.Drawing.Point(3, 66)
        Me.LblThuMuc.Name = "LblThuMuc"
        Me.LblThuMuc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblThuMuc.Size = New System.Drawing.Size(115, 13)
        Me.LblThuMuc.TabIndex = 7
        Me.LblThuMuc.Text = "Thư mục chứa đơn giá"
        '
        'LblTinh
        '
        Me.LblTinh.AutoSize = True
        Me.LblTinh.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.LblTinh.Cursor = System.Windows.Forms.Cursors.Default
        Me.LblTinh.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblTinh.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LblTinh.Location = New System.Drawing.Point(3, 18)
        Me.LblTinh.Name = "LblTinh"
        Me.LblTinh.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LblTinh.Size = New System.Drawing.Size(126, 13)
        Me.LblTinh.TabIndex = 6
        Me.LblTinh.Text = "Tên tỉnh / Chuyên ngành"
        '
        'CmdHB
        '
        Me.CmdHB.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CmdHB.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdHB.Image = My.Resources.Resources.Delete
        Me.CmdHB.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CmdHB.Location = New System.Drawing.Point(151, 137)
        Me.CmdHB.Name = "CmdHB"
        Me.CmdHB.Size = New System.Drawing.Size(81, 23)
        Me.CmdHB.TabIndex = 3
        Me.CmdHB.Text = "    &Hủy bỏ"
        Me.CmdHB.UseVisualStyleBackColor = True
        '
        'CmdCN
        '
        Me.CmdCN.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmdCN.Image = My.Resources.Resources.Chon
        Me.CmdCN.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CmdCN.Location = New System.Drawing.Point(58, 137)
        Me.CmdCN.Name = "CmdCN"
        Me.CmdCN.Size = New System.Drawing.Size(81, 23)
        Me.CmdCN.TabIndex = 2
        Me.CmdCN.Text = "&Chấp nhận"
        Me.CmdCN.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CmdCN.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Maroon
        Me.Label1.Location = New System.Drawing.Point(12, 34)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(106, 13)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "(Gõ Unicode có dấu)"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Maroon
        Me.Label2.Location = New System.Drawing.Point(3, 83)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(119, 13)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "(Thường gõ không dấu)"
        '
        'frmThemTinh
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(287, 166)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.CmdHB)
        Me.Controls.Add(Me.CmdCN)
        Me.Controls.Add(Me.TxtThuMuc)
        Me.Controls.Add(Me.TxtTenTinh)
        Me.Controls.Add(Me.LblThuMuc)
        Me.Controls.Add(Me.LblTinh)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmThemTinh"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Thêm tỉnh"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents TxtThuMuc As System.Windows.Forms.TextBox
    Public WithEvents TxtTenTinh As System.Windows.Forms.TextBox
    Public WithEvents LblThuMuc As System.Windows.Forms.Label
    Public WithEvents LblTinh As System.Windows.Forms.Label
    Friend WithEvents CmdHB As System.Windows.Forms.Button
    Friend WithEvents CmdCN As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label

#End Region
End Class

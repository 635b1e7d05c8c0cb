<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAutoUpdate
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAutoUpdate))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.optHuyBo = New System.Windows.Forms.RadioButton()
        Me.optAuto2 = New System.Windows.Forms.RadioButton()
        Me.optAuto1 = New System.Windows.Forms.RadioButton()
        Me.cmdHuyBo = New System.Windows.Forms.Button()
        Me.cmdChapNhan = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.optHuyBo)
        Me.GroupBox1.Controls.Add(Me.optAuto2)
        Me.GroupBox1.Controls.Add(Me.optAuto1)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(6, 14)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(500, 286)
        Me.GroupBox1.TabIndex = 3
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Thiết lập chế độ Tự động kiểm tra cập nhật G8"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(41, 55)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(449, 132)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = resources.GetString("Label1.Text")
        '
        'optHuyBo
        '
        Me.optHuyBo.AutoSize = True
        Me.optHuyBo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optHuyBo.Location = New System.Drawing.Point(22, 253)
        Me.optHuyBo.Name = "optHuyBo"
        Me.optHuyBo.Size = New System.Drawing.Size(198, 17)
        Me.optHuyBo.TabIndex = 2
        Me.optHuyBo.Text = "Không tự động kiểm tra cập nhật G8"
        Me.optHuyBo.UseVisualStyleBackColor = True
        '
        'optAuto2
        '
        Me.optAuto2.AutoSize = True
        Me.optAuto2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optAuto2.Location = New System.Drawing.Point(22, 201)
        Me.optAuto2.Name = "optAuto2"
        Me.optAuto2.Size = New System.Drawing.Size(209, 17)
        Me.optAuto2.TabIndex = 1
        Me.optAuto2.Text = "Có thể khiến G8 treo trong một vài giây"
        Me.optAuto2.UseVisualStyleBackColor = True
        '
        'optAuto1
        '
        Me.optAuto1.AutoSize = True
        Me.optAuto1.Checked = True
        Me.optAuto1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optAuto1.Location = New System.Drawing.Point(22, 33)
        Me.optAuto1.Name = "optAuto1"
        Me.optAuto1.Size = New System.Drawing.Size(206, 17)
        Me.optAuto1.TabIndex = 0
        Me.optAuto1.TabStop = True
        Me.optAuto1.Text = " Không ảnh hưởng đến G8 đang chạy"
        Me.optAuto1.UseVisualStyleBackColor = True
        '
        'cmdHuyBo
        '
        Me.cmdHuyBo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHuyBo.Image = Global.MoRong.My.Resources.Resources.Thoat_Sub_Form
        Me.cmdHuyBo.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdHuyBo.Location = New System.Drawing.Point(419, 356)
        Me.cmdHuyBo.Name = "cmdHuyBo"
        Me.cmdHuyBo.Size = New System.Drawing.Size(86, 24)
        Me.cmdHuyBo.TabIndex = 4
        Me.cmdHuyBo.Text = "    &Hủy bỏ"
        Me.cmdHuyBo.UseVisualStyleBackColor = True
        '
        'cmdChapNhan
        '
        Me.cmdChapNhan.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdChapNhan.Image = Global.MoRong.My.Resources.Resources.Chon
        Me.cmdChapNhan.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdChapNhan.Location = New System.Drawing.Point(326, 356)
        Me.cmdChapNhan.Name = "cmdChapNhan"
        Me.cmdChapNhan.Size = New System.Drawing.Size(86, 24)
        Me.cmdChapNhan.TabIndex = 3
        Me.cmdChapNhan.Text = "    &Chấp nhận"
        Me.cmdChapNhan.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdChapNhan.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(6, 320)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(277, 72)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "Ghi chú:" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Cập" & _
            " nhật G8 bao gồm: Cập nhật Đơn giá, định mức do các Bộ, các Tỉnh TP ban hành và " & _
            "Cập nhật phiên bản mới của G8."
        '
        'frmAutoUpdate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(512, 397)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cmdHuyBo)
        Me.Controls.Add(Me.cmdChapNhan)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAutoUpdate"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Tự động kiểm tra cập nhật"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents optHuyBo As System.Windows.Forms.RadioButton
    Friend WithEvents optAuto2 As System.Windows.Forms.RadioButton
    Friend WithEvents optAuto1 As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdHuyBo As System.Windows.Forms.Button
    Friend WithEvents cmdChapNhan As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FThemCauKien
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.PicAnh = New System.Windows.Forms.PictureBox
        Me.LnkAnh = New System.Windows.Forms.LinkLabel
        Me.BtnChapNhan = New System.Windows.Forms.Button
        Me.BtnHuyBo = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.TxtDienGiai = New System.Windows.Forms.RichTextBox
        Me.TxtTen = New CauKien.RENLABEXControl.TextBoxValidate
        CType(Me.PicAnh, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PicAnh
        '
        Me.PicAnh.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PicAnh.Location = New System.Drawing.Point(1, 3)
        Me.PicAnh.Name = "PicAnh"
        Me.PicAnh.Size = New System.Drawing.Size(460, 258)
        Me.PicAnh.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicAnh.TabIndex = 5
        Me.PicAnh.TabStop = False
        '
        'LnkAnh
        '
        Me.LnkAnh.AutoSize = True
        Me.LnkAnh.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LnkAnh.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.LnkAnh.Location = New System.Drawing.Point(-2, 274)
        Me.LnkAnh.Name = "LnkAnh"
        Me.LnkAnh.Size = New System.Drawing.Size(84, 16)
        Me.LnkAnh.TabIndex = 0
        Me.LnkAnh.TabStop = True
        Me.LnkAnh.Text = "Ảnh cấu kiện"
        '
        'BtnChapNhan
        '
        Me.BtnChapNhan.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.BtnChapNhan.Location = New System.Drawing.Point(386, 469)
        Me.BtnChapNhan.Name = "BtnChapNhan"
        Me.BtnChapNhan.Size = New System.Drawing.Size(75, 23)
        Me.BtnChapNhan.TabIndex = 3
        Me.BtnChapNhan.Text = "&Chấp nhận"
        Me.BtnChapNhan.UseVisualStyleBackColor = True
        '
        'BtnHuyBo
        '
        Me.BtnHuyBo.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.BtnHuyBo.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.BtnHuyBo.Location = New System.Drawing.Point(386, 498)
        Me.BtnHuyBo.Name = "BtnHuyBo"
        Me.BtnHuyBo.Size = New System.Drawing.Size(75, 23)
        Me.BtnHuyBo.TabIndex = 4
        Me.BtnHuyBo.Text = "&Hủy bỏ"
        Me.BtnHuyBo.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(104, 276)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(70, 13)
        Me.Label1.TabIndex = 15
        Me.Label1.Text = "&Tên cấu kiện"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(-2, 297)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(48, 13)
        Me.Label3.TabIndex = 17
        Me.Label3.Text = "&Diễn giải"
        '
        'TxtDienGiai
        '
        Me.TxtDienGiai.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtDienGiai.Location = New System.Drawing.Point(1, 313)
        Me.TxtDienGiai.Name = "TxtDienGiai"
        Me.TxtDienGiai.Size = New System.Drawing.Size(293, 209)
        Me.TxtDienGiai.TabIndex = 2
        Me.TxtDienGiai.Text = ""
        '
        'TxtTen
        '
        Me.TxtTen.BackColorError = System.Drawing.Color.Empty
        Me.TxtTen.ChoPhepSoAm = False
        Me.TxtTen.DelayTooltip = 1500
        Me.TxtTen.Kieu = CauKien.RENLABEXControl.TextBoxValidate.Validates.KhongRong
        Me.TxtTen.Location = New System.Drawing.Point(180, 274)
        Me.TxtTen.MessengerErr = " Tên cấu kiện không được bỏ trống"
        Me.TxtTen.Name = "TxtTen"
        Me.TxtTen.Size = New System.Drawing.Size(281, 20)
        Me.TxtTen.TabIndex = 1
        Me.TxtTen.ViTriHienLoi = New System.Drawing.Point(100, 10)
        '
        'FThemCauKien
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.GhostWhite
        Me.ClientSize = New System.Drawing.Size(463, 525)
        Me.Controls.Add(Me.TxtTen)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.BtnChapNhan)
        Me.Controls.Add(Me.BtnHuyBo)
        Me.Controls.Add(Me.LnkAnh)
        Me.Controls.Add(Me.PicAnh)
        Me.Controls.Add(Me.TxtDienGiai)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FThemCauKien"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Thêm cấu kiện mới"
        CType(Me.PicAnh, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PicAnh As System.Windows.Forms.PictureBox
    Friend WithEvents LnkAnh As System.Windows.Forms.LinkLabel
    Friend WithEvents BtnChapNhan As System.Windows.Forms.Button
    Friend WithEvents BtnHuyBo As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TxtDienGiai As System.Windows.Forms.RichTextBox
    Friend WithEvents TxtTen As RENLABEXControl.TextBoxValidate

End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTuyChon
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTuyChon))
        Me.grHeSoKmay = New System.Windows.Forms.GroupBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.chkBuLuongVaoKmay = New System.Windows.Forms.CheckBox
        Me.chkBuNLVaoKmay = New System.Windows.Forms.CheckBox
        Me.grBu1Ca = New System.Windows.Forms.GroupBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.chkBuLuongVaoBu1Ca = New System.Windows.Forms.CheckBox
        Me.chkBuNLVaoBu1Ca = New System.Windows.Forms.CheckBox
        Me.cmdChapNhan = New System.Windows.Forms.Button
        Me.cmdHuyBo = New System.Windows.Forms.Button
        Me.grLuong = New System.Windows.Forms.GroupBox
        Me.cbVungGoc = New System.Windows.Forms.ComboBox
        Me.lblVungGoc = New System.Windows.Forms.Label
        Me.lblLuongHT = New System.Windows.Forms.Label
        Me.cbVungHT = New System.Windows.Forms.ComboBox
        Me.lblVungHT = New System.Windows.Forms.Label
        Me.cbLuongHT = New System.Windows.Forms.ComboBox
        Me.lblLuongGoc = New System.Windows.Forms.Label
        Me.cbLuongGoc = New System.Windows.Forms.ComboBox
        Me.grMay = New System.Windows.Forms.GroupBox
        Me.lblTinhMayTheo = New System.Windows.Forms.Label
        Me.cbTinhMayTheo = New System.Windows.Forms.ComboBox
        Me.grHeSoKmay.SuspendLayout()
        Me.grBu1Ca.SuspendLayout()
        Me.grLuong.SuspendLayout()
        Me.grMay.SuspendLayout()
        Me.SuspendLayout()
        '
        'grHeSoKmay
        '
        Me.grHeSoKmay.Controls.Add(Me.Label2)
        Me.grHeSoKmay.Controls.Add(Me.Label1)
        Me.grHeSoKmay.Controls.Add(Me.chkBuLuongVaoKmay)
        Me.grHeSoKmay.Controls.Add(Me.chkBuNLVaoKmay)
        Me.grHeSoKmay.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grHeSoKmay.Location = New System.Drawing.Point(13, 239)
        Me.grHeSoKmay.Name = "grHeSoKmay"
        Me.grHeSoKmay.Size = New System.Drawing.Size(435, 123)
        Me.grHeSoKmay.TabIndex = 0
        Me.grHeSoKmay.TabStop = False
        Me.grHeSoKmay.Text = "Tùy chọn Tính hệ số điều chỉnh K máy"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(38, 97)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(279, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "( Có tính bù Lương vào hệ số điều chỉnh K máy không ? )"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(38, 47)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(313, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "( Có tính bù giá Nhiên liệu vào hệ số điều chỉnh K máy không ? )"
        '
        'chkBuLuongVaoKmay
        '
        Me.chkBuLuongVaoKmay.AutoSize = True
        Me.chkBuLuongVaoKmay.Checked = True
        Me.chkBuLuongVaoKmay.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkBuLuongVaoKmay.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkBuLuongVaoKmay.Location = New System.Drawing.Point(23, 78)
        Me.chkBuLuongVaoKmay.Name = "chkBuLuongVaoKmay"
        Me.chkBuLuongVaoKmay.Size = New System.Drawing.Size(121, 17)
        Me.chkBuLuongVaoKmay.TabIndex = 6
        Me.chkBuLuongVaoKmay.Text = "Bù lương vào K máy"
        Me.chkBuLuongVaoKmay.UseVisualStyleBackColor = True
        '
        'chkBuNLVaoKmay
        '
        Me.chkBuNLVaoKmay.AutoSize = True
        Me.chkBuNLVaoKmay.Checked = True
        Me.chkBuNLVaoKmay.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkBuNLVaoKmay.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkBuNLVaoKmay.Location = New System.Drawing.Point(23, 28)
        Me.chkBuNLVaoKmay.Name = "chkBuNLVaoKmay"
        Me.chkBuNLVaoKmay.Size = New System.Drawing.Size(140, 17)
        Me.chkBuNLVaoKmay.TabIndex = 5
        Me.chkBuNLVaoKmay.Text = "Bù nhiên liệu vào K máy"
        Me.chkBuNLVaoKmay.UseVisualStyleBackColor = True
        '
        'grBu1Ca
        '
        Me.grBu1Ca.Controls.Add(Me.Label3)
        Me.grBu1Ca.Controls.Add(Me.Label4)
        Me.grBu1Ca.Controls.Add(Me.chkBuLuongVaoBu1Ca)
        Me.grBu1Ca.Controls.Add(Me.chkBuNLVaoBu1Ca)
        Me.grBu1Ca.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grBu1Ca.Location = New System.Drawing.Point(13, 377)
        Me.grBu1Ca.Name = "grBu1Ca"
        Me.grBu1Ca.Size = New System.Drawing.Size(435, 123)
        Me.grBu1Ca.TabIndex = 1
        Me.grBu1Ca.TabStop = False
        Me.grBu1Ca.Text = "Tùy chọn Bù giá nhiên liệu và bù lương"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(38, 96)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(304, 13)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "( Có tính bù Lương thợ lái máy vào Bù 1 ca, Tổng bù không ? )"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(38, 46)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(285, 13)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "( Có tính bù giá Nhiên liệu vào Bù 1 ca, Tổng bù không ? )"
        '
        'chkBuLuongVaoBu1Ca
        '
        Me.chkBuLuongVaoBu1Ca.AutoSize = True
        Me.chkBuLuongVaoBu1Ca.Checked = True
        Me.chkBuLuongVaoBu1Ca.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkBuLuongVaoBu1Ca.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkBuLuongVaoBu1Ca.Location = New System.Drawing.Point(23, 77)
        Me.chkBuLuongVaoBu1Ca.Name = "chkBuLuongVaoBu1Ca"
        Me.chkBuLuongVaoBu1Ca.Size = New System.Drawing.Size(129, 17)
        Me.chkBuLuongVaoBu1Ca.TabIndex = 8
        Me.chkBuLuongVaoBu1Ca.Text = "Bù lương vào Bù 1 ca"
        Me.chkBuLuongVaoBu1Ca.UseVisualStyleBackColor = True
        '
        'chkBuNLVaoBu1Ca
        '
        Me.chkBuNLVaoBu1Ca.AutoSize = True
        Me.chkBuNLVaoBu1Ca.Checked = True
        Me.chkBuNLVaoBu1Ca.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkBuNLVaoBu1Ca.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkBuNLVaoBu1Ca.Location = New System.Drawing.Point(23, 27)
        Me.chkBuNLVaoBu1Ca.Name = "chkBuNLVaoBu1Ca"
        Me.chkBuNLVaoBu1Ca.Size = New System.Drawing.Size(165, 17)
        Me.chkBuNLVaoBu1Ca.TabIndex = 7
        Me.chkBuNLVaoBu1Ca.Text = "Bù giá nhiên liệu vào Bù 1 ca"
        Me.chkBuNLVaoBu1Ca.UseVisualStyleBackColor = True
        '
        'cmdChapNhan
        '
        Me.cmdChapNhan.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdChapNhan.Location = New System.Drawing.Point(307, 512)
        Me.cmdChapNhan.Name = "cmdChapNhan"
        Me.cmdChapNhan.Size = New System.Drawing.Size(68, 24)
        Me.cmdChapNhan.TabIndex = 9
        Me.cmdChapNhan.Text = "&Chấp nhận"
        Me.cmdChapNhan.UseVisualStyleBackColor = True
        '
        'cmdHuyBo
        '
        Me.cmdHuyBo.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdHuyBo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHuyBo.Location = New System.Drawing.Point(381, 512)
        Me.cmdHuyBo.Name = "cmdHuyBo"
        Me.cmdHuyBo.Size = New System.Drawing.Size(68, 24)
        Me.cmdHuyBo.TabIndex = 10
        Me.cmdHuyBo.Text = "&Hủy bỏ"
        Me.cmdHuyBo.UseVisualStyleBackColor = True
        '
        'grLuong
        '
        Me.grLuong.Controls.Add(Me.cbVungGoc)
        Me.grLuong.Controls.Add(Me.lblVungGoc)
        Me.grLuong.Controls.Add(Me.lblLuongHT)
        Me.grLuong.Controls.Add(Me.cbVungHT)
        Me.grLuong.Controls.Add(Me.lblVungHT)
        Me.grLuong.Controls.Add(Me.cbLuongHT)
        Me.grLuong.Controls.Add(Me.lblLuongGoc)
        Me.grLuong.Controls.Add(Me.cbLuongGoc)
        Me.grLuong.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grLuong.Location = New System.Drawing.Point(13, 4)
        Me.grLuong.Name = "grLuong"
        Me.grLuong.Size = New System.Drawing.Size(435, 134)
        Me.grLuong.TabIndex = 11
        Me.grLuong.TabStop = False
        Me.grLuong.Text = "Văn bản luật tính lương thợ lái máy"
        '
        'cbVungGoc
        '
        Me.cbVungGoc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbVungGoc.DropDownWidth = 216
        Me.cbVungGoc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbVungGoc.FormattingEnabled = True
        Me.cbVungGoc.Location = New System.Drawing.Point(138, 48)
        Me.cbVungGoc.Name = "cbVungGoc"
        Me.cbVungGoc.Size = New System.Drawing.Size(216, 21)
        Me.cbVungGoc.TabIndex = 1
        '
        'lblVungGoc
        '
        Me.lblVungGoc.AutoSize = True
        Me.lblVungGoc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVungGoc.Location = New System.Drawing.Point(5, 52)
        Me.lblVungGoc.Name = "lblVungGoc"
        Me.lblVungGoc.Size = New System.Drawing.Size(53, 13)
        Me.lblVungGoc.TabIndex = 18
        Me.lblVungGoc.Text = "Vùng gốc"
        '
        'lblLuongHT
        '
        Me.lblLuongHT.AutoSize = True
        Me.lblLuongHT.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLuongHT.Location = New System.Drawing.Point(5, 79)
        Me.lblLuongHT.Name = "lblLuongHT"
        Me.lblLuongHT.Size = New System.Drawing.Size(120, 13)
        Me.lblLuongHT.TabIndex = 16
        Me.lblLuongHT.Text = "Tính lương hiện tại theo"
        '
        'cbVungHT
        '
        Me.cbVungHT.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbVungHT.DropDownWidth = 216
        Me.cbVungHT.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbVungHT.FormattingEnabled = True
        Me.cbVungHT.Location = New System.Drawing.Point(138, 104)
        Me.cbVungHT.Name = "cbVungHT"
        Me.cbVungHT.Size = New System.Drawing.Size(216, 21)
        Me.cbVungHT.TabIndex = 3
        '
        'lblVungHT
        '
        Me.lblVungHT.AutoSize = True
        Me.lblVungHT.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVungHT.Location = New System.Drawing.Point(5, 106)
        Me.lblVungHT.Name = "lblVungHT"
        Me.lblVungHT.Size = New System.Drawing.Size(69, 13)
        Me.lblVungHT.TabIndex = 15
        Me.lblVungHT.Text = "Vùng hiện tại"
        '
        'cbLuongHT
        '
        Me.cbLuongHT.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbLuongHT.DropDownWidth = 216
        Me.cbLuongHT.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbLuongHT.FormattingEnabled = True
        Me.cbLuongHT.Items.AddRange(New Object() {"Thông tư 17/2019/TT-BLĐTBXH", "Quyết định 129/2021/QĐ-BTTTT", "Nghị định 205/2004/NĐ-CP", "Thông tư 01/2015/TT-BXD", "Thông tư 05/2016/TT-BXD", "Thông tư 15/2019/TT-BXD"})
        Me.cbLuongHT.Location = New System.Drawing.Point(138, 76)
        Me.cbLuongHT.Name = "cbLuongHT"
        Me.cbLuongHT.Size = New System.Drawing.Size(216, 21)
        Me.cbLuongHT.TabIndex = 2
        '
        'lblLuongGoc
        '
        Me.lblLuongGoc.AutoSize = True
        Me.lblLuongGoc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLuongGoc.Location = New System.Drawing.Point(5, 22)
        Me.lblLuongGoc.Name = "lblLuongGoc"
        Me.lblLuongGoc.Size = New System.Drawing.Size(104, 13)
        Me.lblLuongGoc.TabIndex = 12
        Me.lblLuongGoc.Text = "Tính lương gốc theo"
        '
        'cbLuongGoc
        '
        Me.cbLuongGoc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbLuongGoc.DropDownWidth = 216
        Me.cbLuongGoc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbLuongGoc.FormattingEnabled = True
        Me.cbLuongGoc.Items.AddRange(New Object() {"Thông tư 17/2019/TT-BLĐTBXH", "Quyết định 129/2021/QĐ-BTTTT", "Nghị định 205/2004/NĐ-CP", "Thông tư 01/2015/TT-BXD", "Thông tư 05/2016/TT-BXD", "Thông tư 15/2019/TT-BXD"})
        Me.cbLuongGoc.Location = New System.Drawing.Point(138, 19)
        Me.cbLuongGoc.Name = "cbLuongGoc"
        Me.cbLuongGoc.Size = New System.Drawing.Size(216, 21)
        Me.cbLuongGoc.TabIndex = 0
        '
        'grMay
        '
        Me.grMay.Controls.Add(Me.lblTinhMayTheo)
        Me.grMay.Controls.Add(Me.cbTinhMayTheo)
        Me.grMay.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grMay.Location = New System.Drawing.Point(13, 154)
        Me.grMay.Name = "grMay"
        Me.grMay.Size = New System.Drawing.Size(435, 69)
        Me.grMay.TabIndex = 12
        Me.grMay.TabStop = False
        Me.grMay.Text = "Văn bản luật tính đơn giá Ca máy"
        '
        'lblTinhMayTheo
        '
        Me.lblTinhMayTheo.AutoSize = True
        Me.lblTinhMayTheo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTinhMayTheo.Location = New System.Drawing.Point(5, 34)
        Me.lblTinhMayTheo.Name = "lblTinhMayTheo"
        Me.lblTinhMayTheo.Size = New System.Drawing.Size(76, 13)
        Me.lblTinhMayTheo.TabIndex = 12
        Me.lblTinhMayTheo.Text = "Tính máy theo"
        '
        'cbTinhMayTheo
        '
        Me.cbTinhMayTheo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbTinhMayTheo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbTinhMayTheo.FormattingEnabled = True
        Me.cbTinhMayTheo.Items.AddRange(New Object() {"Thông tư 06/2010/TT-BXD", "Định mức 1134/2015/QĐ-BXD", "Thông tư 11/2019 & 02/2020/TT-BXD", "Thông tư 13/2021/TT-BXD", "Thông tư 01/2025/TT-BXD", "Thông tư 37/2026/TT-BXD"})
        Me.cbTinhMayTheo.Location = New System.Drawing.Point(138, 31)
        Me.cbTinhMayTheo.Name = "cbTinhMayTheo"
        Me.cbTinhMayTheo.Size = New System.Drawing.Size(216, 21)
        Me.cbTinhMayTheo.TabIndex = 4
        '
        'frmTuyChon
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(460, 543)
        Me.Controls.Add(Me.grMay)
        Me.Controls.Add(Me.grLuong)
        Me.Controls.Add(Me.cmdChapNhan)
        Me.Controls.Add(Me.cmdHuyBo)
        Me.Controls.Add(Me.grBu1Ca)
        Me.Controls.Add(Me.grHeSoKmay)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTuyChon"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Tùy chọn bù giá ca máy"
        Me.grHeSoKmay.ResumeLayout(False)
        Me.grHeSoKmay.PerformLayout()
        Me.grBu1Ca.ResumeLayout(False)
        Me.grBu1Ca.PerformLayout()
        Me.grLuong.ResumeLayout(False)
        Me.grLuong.PerformLayout()
        Me.grMay.ResumeLayout(False)
        Me.grMay.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grHeSoKmay As System.Windows.Forms.GroupBox
    Friend WithEvents chkBuLuongVaoKmay As System.Windows.Forms.CheckBox
    Friend WithEvents chkBuNLVaoKmay As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents grBu1Ca As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents chkBuLuongVaoBu1Ca As System.Windows.Forms.CheckBox
    Friend WithEvents chkBuNLVaoBu1Ca As System.Windows.Forms.CheckBox
    Friend WithEvents cmdChapNhan As System.Windows.Forms.Button
    Friend WithEvents cmdHuyBo As System.Windows.Forms.Button
    Friend WithEvents grLuong As System.Windows.Forms.GroupBox
    Friend WithEvents lblLuongGoc As System.Windows.Forms.Label
    Friend WithEvents cbLuongGoc As System.Windows.Forms.ComboBox
    Friend WithEvents cbLuongHT As System.Windows.Forms.ComboBox
    Friend WithEvents cbVungHT As System.Windows.Forms.ComboBox
    Friend WithEvents lblVungHT As System.Windows.Forms.Label
    Friend WithEvents grMay As System.Windows.Forms.GroupBox
    Friend WithEvents lblTinhMayTheo As System.Windows.Forms.Label
    Friend WithEvents cbTinhMayTheo As System.Windows.Forms.ComboBox
    Friend WithEvents lblLuongHT As System.Windows.Forms.Label
    Friend WithEvents cbVungGoc As System.Windows.Forms.ComboBox
    Friend WithEvents lblVungGoc As System.Windows.Forms.Label
End Class

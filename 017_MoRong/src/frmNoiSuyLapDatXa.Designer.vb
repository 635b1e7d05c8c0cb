<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNoiSuyLapDatXa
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNoiSuyLapDatXa))
        Me.txtTrongLuong = New System.Windows.Forms.TextBox
        Me.lblTrongLuong = New System.Windows.Forms.Label
        Me.lblLoai = New System.Windows.Forms.Label
        Me.optCotDo = New System.Windows.Forms.RadioButton
        Me.optCotHinh = New System.Windows.Forms.RadioButton
        Me.optCotDup = New System.Windows.Forms.RadioButton
        Me.optCotNeo = New System.Windows.Forms.RadioButton
        Me.lblLoaiCot = New System.Windows.Forms.Label
        Me.txtKetQua = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.cmdHuyBo = New System.Windows.Forms.Button
        Me.cmdChapNhan = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.cbHeSo = New System.Windows.Forms.ComboBox
        Me.SuspendLayout()
        '
        'txtTrongLuong
        '
        Me.txtTrongLuong.Location = New System.Drawing.Point(186, 54)
        Me.txtTrongLuong.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtTrongLuong.Name = "txtTrongLuong"
        Me.txtTrongLuong.Size = New System.Drawing.Size(346, 26)
        Me.txtTrongLuong.TabIndex = 0
        '
        'lblTrongLuong
        '
        Me.lblTrongLuong.AutoSize = True
        Me.lblTrongLuong.Location = New System.Drawing.Point(14, 57)
        Me.lblTrongLuong.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTrongLuong.Name = "lblTrongLuong"
        Me.lblTrongLuong.Size = New System.Drawing.Size(161, 20)
        Me.lblTrongLuong.TabIndex = 5
        Me.lblTrongLuong.Text = "1. Trọng lượng xà (kg)"
        '
        'lblLoai
        '
        Me.lblLoai.AutoSize = True
        Me.lblLoai.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLoai.Location = New System.Drawing.Point(4, 14)
        Me.lblLoai.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblLoai.Name = "lblLoai"
        Me.lblLoai.Size = New System.Drawing.Size(326, 20)
        Me.lblLoai.TabIndex = 6
        Me.lblLoai.Text = "Nội suy Lắp đặt xà - Mã hiệu D2.6000"
        '
        'optCotDo
        '
        Me.optCotDo.AutoSize = True
        Me.optCotDo.Checked = True
        Me.optCotDo.Location = New System.Drawing.Point(34, 134)
        Me.optCotDo.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.optCotDo.Name = "optCotDo"
        Me.optCotDo.Size = New System.Drawing.Size(81, 24)
        Me.optCotDo.TabIndex = 1
        Me.optCotDo.TabStop = True
        Me.optCotDo.Text = "Cột đỡ"
        Me.optCotDo.UseVisualStyleBackColor = True
        '
        'optCotHinh
        '
        Me.optCotHinh.AutoSize = True
        Me.optCotHinh.Location = New System.Drawing.Point(404, 134)
        Me.optCotHinh.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.optCotHinh.Name = "optCotHinh"
        Me.optCotHinh.Size = New System.Drawing.Size(129, 24)
        Me.optCotHinh.TabIndex = 4
        Me.optCotHinh.Text = "Cột hình ∏, A"
        Me.optCotHinh.UseVisualStyleBackColor = True
        '
        'optCotDup
        '
        Me.optCotDup.AutoSize = True
        Me.optCotDup.Location = New System.Drawing.Point(279, 134)
        Me.optCotDup.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.optCotDup.Name = "optCotDup"
        Me.optCotDup.Size = New System.Drawing.Size(90, 24)
        Me.optCotDup.TabIndex = 3
        Me.optCotDup.Text = "Cột đúp"
        Me.optCotDup.UseVisualStyleBackColor = True
        '
        'optCotNeo
        '
        Me.optCotNeo.AutoSize = True
        Me.optCotNeo.Location = New System.Drawing.Point(158, 134)
        Me.optCotNeo.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.optCotNeo.Name = "optCotNeo"
        Me.optCotNeo.Size = New System.Drawing.Size(90, 24)
        Me.optCotNeo.TabIndex = 2
        Me.optCotNeo.Text = "Cột néo"
        Me.optCotNeo.UseVisualStyleBackColor = True
        '
        'lblLoaiCot
        '
        Me.lblLoaiCot.AutoSize = True
        Me.lblLoaiCot.Location = New System.Drawing.Point(14, 103)
        Me.lblLoaiCot.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblLoaiCot.Name = "lblLoaiCot"
        Me.lblLoaiCot.Size = New System.Drawing.Size(86, 20)
        Me.lblLoaiCot.TabIndex = 12
        Me.lblLoaiCot.Text = "2. Loại cột:"
        '
        'txtKetQua
        '
        Me.txtKetQua.BackColor = System.Drawing.SystemColors.Window
        Me.txtKetQua.Location = New System.Drawing.Point(20, 263)
        Me.txtKetQua.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.txtKetQua.Multiline = True
        Me.txtKetQua.Name = "txtKetQua"
        Me.txtKetQua.ReadOnly = True
        Me.txtKetQua.Size = New System.Drawing.Size(512, 95)
        Me.txtKetQua.TabIndex = 6
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.Maroon
        Me.Label2.Location = New System.Drawing.Point(14, 234)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(139, 20)
        Me.Label2.TabIndex = 14
        Me.Label2.Text = "Công thức nội suy:"
        '
        'cmdHuyBo
        '
        Me.cmdHuyBo.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdHuyBo.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdHuyBo.Image = Global.MoRong.My.Resources.Resources.Thoat_Sub_Form
        Me.cmdHuyBo.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdHuyBo.Location = New System.Drawing.Point(408, 385)
        Me.cmdHuyBo.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.cmdHuyBo.Name = "cmdHuyBo"
        Me.cmdHuyBo.Size = New System.Drawing.Size(129, 37)
        Me.cmdHuyBo.TabIndex = 8
        Me.cmdHuyBo.Text = "    &Hủy bỏ"
        Me.cmdHuyBo.UseVisualStyleBackColor = True
        '
        'cmdChapNhan
        '
        Me.cmdChapNhan.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdChapNhan.Image = Global.MoRong.My.Resources.Resources.Chon
        Me.cmdChapNhan.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdChapNhan.Location = New System.Drawing.Point(268, 385)
        Me.cmdChapNhan.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.cmdChapNhan.Name = "cmdChapNhan"
        Me.cmdChapNhan.Size = New System.Drawing.Size(129, 37)
        Me.cmdChapNhan.TabIndex = 7
        Me.cmdChapNhan.Text = "    &Chấp nhận"
        Me.cmdChapNhan.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdChapNhan.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(14, 186)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(147, 20)
        Me.Label3.TabIndex = 15
        Me.Label3.Text = "3. Hệ số nhân công"
        '
        'cbHeSo
        '
        Me.cbHeSo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbHeSo.FormattingEnabled = True
        Me.cbHeSo.Items.AddRange(New Object() {"Hệ số: 1", "Cột vuông, mắt chéo: 1,3", "Cột ly tâm, cột gỗ, cột thép ống: 1,5", "Cột hình ∏, A: 1,7"})
        Me.cbHeSo.Location = New System.Drawing.Point(186, 182)
        Me.cbHeSo.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.cbHeSo.Name = "cbHeSo"
        Me.cbHeSo.Size = New System.Drawing.Size(346, 28)
        Me.cbHeSo.TabIndex = 5
        '
        'frmNoiSuyLapDatXa
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(9.0!, 20.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.cmdHuyBo
        Me.ClientSize = New System.Drawing.Size(548, 431)
        Me.Controls.Add(Me.cbHeSo)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cmdHuyBo)
        Me.Controls.Add(Me.cmdChapNhan)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtKetQua)
        Me.Controls.Add(Me.lblLoaiCot)
        Me.Controls.Add(Me.optCotHinh)
        Me.Controls.Add(Me.optCotDup)
        Me.Controls.Add(Me.optCotNeo)
        Me.Controls.Add(Me.optCotDo)
        Me.Controls.Add(Me.lblLoai)
        Me.Controls.Add(Me.lblTrongLuong)
        Me.Controls.Add(Me.txtTrongLuong)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmNoiSuyLapDatXa"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Nội suy Lắp đặt xà"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtTrongLuong As System.Windows.Forms.TextBox
    Friend WithEvents lblTrongLuong As System.Windows.Forms.Label
    Friend WithEvents lblLoai As System.Windows.Forms.Label
    Friend WithEvents optCotDo As System.Windows.Forms.RadioButton
    Friend WithEvents optCotHinh As System.Windows.Forms.RadioButton
    Friend WithEvents optCotDup As System.Windows.Forms.RadioButton
    Friend WithEvents optCotNeo As System.Windows.Forms.RadioButton
    Friend WithEvents lblLoaiCot As System.Windows.Forms.Label
    Friend WithEvents txtKetQua As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmdHuyBo As System.Windows.Forms.Button
    Friend WithEvents cmdChapNhan As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cbHeSo As System.Windows.Forms.ComboBox
End Class

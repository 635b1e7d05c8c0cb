<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTaiExcel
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTaiExcel))
        Me.Grd = New FarPoint.Win.Spread.FpSpread()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cbCotKL = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmdMoFileExcel = New System.Windows.Forms.Button()
        Me.cbCotTien = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtDenDong = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtTuDong = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.prTienTrinh = New System.Windows.Forms.ProgressBar()
        Me.lblThoiGian = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblTieuDeDong = New System.Windows.Forms.Label()
        Me.lblTrang = New System.Windows.Forms.Label()
        Me.lblKQ = New System.Windows.Forms.Label()
        Me.cmdDong = New System.Windows.Forms.Button()
        Me.cmdTaiLen = New System.Windows.Forms.Button()
        Me.txtHD = New System.Windows.Forms.TextBox()
        CType(Me.Grd, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Grd
        '
        Me.Grd.AccessibleDescription = ""
        Me.Grd.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Grd.Location = New System.Drawing.Point(12, 103)
        Me.Grd.Name = "Grd"
        Me.Grd.Size = New System.Drawing.Size(970, 433)
        Me.Grd.TabIndex = 0
        Me.Grd.TabStripInsertTab = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label9.Location = New System.Drawing.Point(9, 8)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(306, 13)
        Me.Label9.TabIndex = 70
        Me.Label9.Text = "Tải đơn giá thầu lên website đấu thầu của Bộ KHĐT"
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.Controls.Add(Me.cbCotKL)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.cmdMoFileExcel)
        Me.GroupBox1.Controls.Add(Me.cbCotTien)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.txtDenDong)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.txtTuDong)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(11, 547)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(398, 138)
        Me.GroupBox1.TabIndex = 71
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Thông số dữ liệu trong tệp Excel được tải lên"
        '
        'cbCotKL
        '
        Me.cbCotKL.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbCotKL.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbCotKL.FormattingEnabled = True
        Me.cbCotKL.Location = New System.Drawing.Point(77, 23)
        Me.cbCotKL.Name = "cbCotKL"
        Me.cbCotKL.Size = New System.Drawing.Size(95, 23)
        Me.cbCotKL.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(6, 26)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(39, 13)
        Me.Label2.TabIndex = 13
        Me.Label2.Text = "Cột KL"
        '
        'cmdMoFileExcel
        '
        Me.cmdMoFileExcel.FlatAppearance.BorderSize = 0
        Me.cmdMoFileExcel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdMoFileExcel.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMoFileExcel.Image = My.Resources.Resources.excel
        Me.cmdMoFileExcel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdMoFileExcel.Location = New System.Drawing.Point(4, 106)
        Me.cmdMoFileExcel.Name = "cmdMoFileExcel"
        Me.cmdMoFileExcel.Size = New System.Drawing.Size(124, 28)
        Me.cmdMoFileExcel.TabIndex = 5
        Me.cmdMoFileExcel.Text = "    &Mở tệp Excel khác"
        Me.cmdMoFileExcel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdMoFileExcel.UseVisualStyleBackColor = True
        '
        'cbCotTien
        '
        Me.cbCotTien.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbCotTien.Font = New System.Drawing.Font("Times New Roman", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbCotTien.FormattingEnabled = True
        Me.cbCotTien.Location = New System.Drawing.Point(77, 52)
        Me.cbCotTien.Name = "cbCotTien"
        Me.cbCotTien.Size = New System.Drawing.Size(95, 23)
        Me.cbCotTien.TabIndex = 2
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(6, 49)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(63, 31)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "Cột dữ liệu cần tải lên"
        '
        'txtDenDong
        '
        Me.txtDenDong.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDenDong.Location = New System.Drawing.Point(290, 52)
        Me.txtDenDong.Name = "txtDenDong"
        Me.txtDenDong.Size = New System.Drawing.Size(95, 20)
        Me.txtDenDong.TabIndex = 4
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(224, 55)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(54, 13)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Đến dòng"
        '
        'txtTuDong
        '
        Me.txtTuDong.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTuDong.Location = New System.Drawing.Point(290, 23)
        Me.txtTuDong.Name = "txtTuDong"
        Me.txtTuDong.Size = New System.Drawing.Size(95, 20)
        Me.txtTuDong.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(224, 26)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(47, 13)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Từ dòng"
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.prTienTrinh)
        Me.GroupBox2.Controls.Add(Me.lblThoiGian)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.lblTieuDeDong)
        Me.GroupBox2.Controls.Add(Me.lblTrang)
        Me.GroupBox2.Controls.Add(Me.lblKQ)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(426, 547)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(341, 138)
        Me.GroupBox2.TabIndex = 79
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Trạng thái tải dữ liệu lên"
        '
        'prTienTrinh
        '
        Me.prTienTrinh.Location = New System.Drawing.Point(12, 84)
        Me.prTienTrinh.Name = "prTienTrinh"
        Me.prTienTrinh.Size = New System.Drawing.Size(316, 22)
        Me.prTienTrinh.TabIndex = 84
        '
        'lblThoiGian
        '
        Me.lblThoiGian.AutoSize = True
        Me.lblThoiGian.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblThoiGian.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblThoiGian.Location = New System.Drawing.Point(9, 112)
        Me.lblThoiGian.Name = "lblThoiGian"
        Me.lblThoiGian.Size = New System.Drawing.Size(58, 15)
        Me.lblThoiGian.TabIndex = 83
        Me.lblThoiGian.Text = "Thời gian"
        Me.lblThoiGian.Visible = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(9, 26)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(108, 15)
        Me.Label6.TabIndex = 81
        Me.Label6.Text = "Trang trên website"
        '
        'lblTieuDeDong
        '
        Me.lblTieuDeDong.AutoSize = True
        Me.lblTieuDeDong.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTieuDeDong.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTieuDeDong.Location = New System.Drawing.Point(9, 49)
        Me.lblTieuDeDong.Name = "lblTieuDeDong"
        Me.lblTieuDeDong.Size = New System.Drawing.Size(172, 15)
        Me.lblTieuDeDong.TabIndex = 82
        Me.lblTieuDeDong.Text = "Dòng trên tệp Excel hiện hành"
        '
        'lblTrang
        '
        Me.lblTrang.AutoSize = True
        Me.lblTrang.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTrang.ForeColor = System.Drawing.Color.DarkBlue
        Me.lblTrang.Location = New System.Drawing.Point(199, 26)
        Me.lblTrang.Name = "lblTrang"
        Me.lblTrang.Size = New System.Drawing.Size(39, 15)
        Me.lblTrang.TabIndex = 79
        Me.lblTrang.Text = "Trang"
        '
        'lblKQ
        '
        Me.lblKQ.AutoSize = True
        Me.lblKQ.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblKQ.ForeColor = System.Drawing.Color.DarkBlue
        Me.lblKQ.Location = New System.Drawing.Point(199, 49)
        Me.lblKQ.Name = "lblKQ"
        Me.lblKQ.Size = New System.Drawing.Size(37, 15)
        Me.lblKQ.TabIndex = 80
        Me.lblKQ.Text = "Dòng"
        '
        'cmdDong
        '
        Me.cmdDong.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDong.FlatAppearance.BorderSize = 0
        Me.cmdDong.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdDong.Image = My.Resources.Resources.Thoat_Sub_Form
        Me.cmdDong.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdDong.Location = New System.Drawing.Point(915, 659)
        Me.cmdDong.Name = "cmdDong"
        Me.cmdDong.Size = New System.Drawing.Size(75, 28)
        Me.cmdDong.TabIndex = 7
        Me.cmdDong.Text = "Đóng"
        Me.cmdDong.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdDong.UseVisualStyleBackColor = True
        '
        'cmdTaiLen
        '
        Me.cmdTaiLen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdTaiLen.FlatAppearance.BorderSize = 0
        Me.cmdTaiLen.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdTaiLen.Image = My.Resources.Resources.Up
        Me.cmdTaiLen.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdTaiLen.Location = New System.Drawing.Point(781, 659)
        Me.cmdTaiLen.Name = "cmdTaiLen"
        Me.cmdTaiLen.Size = New System.Drawing.Size(102, 28)
        Me.cmdTaiLen.TabIndex = 6
        Me.cmdTaiLen.Text = "Tải dữ liệu lên"
        Me.cmdTaiLen.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdTaiLen.UseVisualStyleBackColor = True
        '
        'txtHD
        '
        Me.txtHD.BackColor = System.Drawing.SystemColors.Control
        Me.txtHD.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtHD.Location = New System.Drawing.Point(13, 29)
        Me.txtHD.Multiline = True
        Me.txtHD.Name = "txtHD"
        Me.txtHD.ReadOnly = True
        Me.txtHD.Size = New System.Drawing.Size(968, 68)
        Me.txtHD.TabIndex = 80
        Me.txtHD.Text = resources.GetString("txtHD.Text")
        '
        'frmTaiExcel
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(994, 691)
        Me.Controls.Add(Me.txtHD)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.cmdDong)
        Me.Controls.Add(Me.cmdTaiLen)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Grd)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.Name = "frmTaiExcel"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Dự toán G8 - [Đấu thầu online]"
        Me.TopMost = True
        CType(Me.Grd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Grd As FarPoint.Win.Spread.FpSpread
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cbCotTien As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtDenDong As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtTuDong As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmdDong As System.Windows.Forms.Button
    Friend WithEvents cmdTaiLen As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lblThoiGian As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblTieuDeDong As System.Windows.Forms.Label
    Friend WithEvents lblTrang As System.Windows.Forms.Label
    Friend WithEvents lblKQ As System.Windows.Forms.Label
    Friend WithEvents cmdMoFileExcel As System.Windows.Forms.Button
    Friend WithEvents prTienTrinh As System.Windows.Forms.ProgressBar
    Friend WithEvents txtHD As System.Windows.Forms.TextBox
    Friend WithEvents cbCotKL As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class

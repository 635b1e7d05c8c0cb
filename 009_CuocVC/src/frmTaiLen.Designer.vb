<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTaiLen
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTaiLen))
        Me.lblTieuDeChinh = New System.Windows.Forms.Label
        Me.lblKQ = New System.Windows.Forms.Label
        Me.prTienTrinh = New System.Windows.Forms.ProgressBar
        Me.lblTrang = New System.Windows.Forms.Label
        Me.txtHD = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.lblTieuDeDong = New System.Windows.Forms.Label
        Me.lblThoiGian = New System.Windows.Forms.Label
        Me.cmdDong = New System.Windows.Forms.Button
        Me.cmdTaiLen = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.cbCotTien = New System.Windows.Forms.ComboBox
        Me.SuspendLayout()
        '
        'lblTieuDeChinh
        '
        Me.lblTieuDeChinh.AutoSize = True
        Me.lblTieuDeChinh.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTieuDeChinh.Location = New System.Drawing.Point(8, 9)
        Me.lblTieuDeChinh.Name = "lblTieuDeChinh"
        Me.lblTieuDeChinh.Size = New System.Drawing.Size(306, 13)
        Me.lblTieuDeChinh.TabIndex = 2
        Me.lblTieuDeChinh.Text = "Tải đơn giá thầu lên website đấu thầu của Bộ KHĐT"
        '
        'lblKQ
        '
        Me.lblKQ.AutoSize = True
        Me.lblKQ.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblKQ.ForeColor = System.Drawing.Color.DarkBlue
        Me.lblKQ.Location = New System.Drawing.Point(199, 183)
        Me.lblKQ.Name = "lblKQ"
        Me.lblKQ.Size = New System.Drawing.Size(37, 15)
        Me.lblKQ.TabIndex = 5
        Me.lblKQ.Text = "Dòng"
        '
        'prTienTrinh
        '
        Me.prTienTrinh.Location = New System.Drawing.Point(11, 205)
        Me.prTienTrinh.Name = "prTienTrinh"
        Me.prTienTrinh.Size = New System.Drawing.Size(447, 22)
        Me.prTienTrinh.TabIndex = 3
        '
        'lblTrang
        '
        Me.lblTrang.AutoSize = True
        Me.lblTrang.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTrang.ForeColor = System.Drawing.Color.DarkBlue
        Me.lblTrang.Location = New System.Drawing.Point(199, 160)
        Me.lblTrang.Name = "lblTrang"
        Me.lblTrang.Size = New System.Drawing.Size(39, 15)
        Me.lblTrang.TabIndex = 4
        Me.lblTrang.Text = "Trang"
        '
        'txtHD
        '
        Me.txtHD.BackColor = System.Drawing.SystemColors.Control
        Me.txtHD.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtHD.Location = New System.Drawing.Point(13, 36)
        Me.txtHD.Multiline = True
        Me.txtHD.Name = "txtHD"
        Me.txtHD.ReadOnly = True
        Me.txtHD.Size = New System.Drawing.Size(445, 83)
        Me.txtHD.TabIndex = 13
        Me.txtHD.Text = "HƯỚNG DẪN" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "1. Xin hãy mở: ""Bảng tổng" & _
            " hợp giá dự thầu"" trên website của Bộ KHĐT" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "trong trì" & _
            "nh duyệt web Google Chrome do G8 vừa mở ra." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "2." & _
            " Chọn cột dữ liệu cần tải lên" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "3. Click nút: Tải dữ liệu lên"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(9, 160)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(108, 15)
        Me.Label2.TabIndex = 14
        Me.Label2.Text = "Trang trên website"
        '
        'lblTieuDeDong
        '
        Me.lblTieuDeDong.AutoSize = True
        Me.lblTieuDeDong.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTieuDeDong.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblTieuDeDong.Location = New System.Drawing.Point(9, 183)
        Me.lblTieuDeDong.Name = "lblTieuDeDong"
        Me.lblTieuDeDong.Size = New System.Drawing.Size(182, 15)
        Me.lblTieuDeDong.TabIndex = 15
        Me.lblTieuDeDong.Text = "Dòng trên sheet Dự thầu của G8"
        '
        'lblThoiGian
        '
        Me.lblThoiGian.AutoSize = True
        Me.lblThoiGian.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblThoiGian.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblThoiGian.Location = New System.Drawing.Point(9, 240)
        Me.lblThoiGian.Name = "lblThoiGian"
        Me.lblThoiGian.Size = New System.Drawing.Size(58, 15)
        Me.lblThoiGian.TabIndex = 16
        Me.lblThoiGian.Text = "Thời gian"
        Me.lblThoiGian.Visible = False
        '
        'cmdDong
        '
        Me.cmdDong.FlatAppearance.BorderSize = 0
        Me.cmdDong.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdDong.Image = Global.CuocVC.My.Resources.Resources.Thoat_Sub_Form
        Me.cmdDong.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdDong.Location = New System.Drawing.Point(391, 235)
        Me.cmdDong.Name = "cmdDong"
        Me.cmdDong.Size = New System.Drawing.Size(75, 28)
        Me.cmdDong.TabIndex = 2
        Me.cmdDong.Text = "Đóng"
        Me.cmdDong.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdDong.UseVisualStyleBackColor = True
        '
        'cmdTaiLen
        '
        Me.cmdTaiLen.FlatAppearance.BorderSize = 0
        Me.cmdTaiLen.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdTaiLen.Image = Global.CuocVC.My.Resources.Resources.Up
        Me.cmdTaiLen.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdTaiLen.Location = New System.Drawing.Point(253, 235)
        Me.cmdTaiLen.Name = "cmdTaiLen"
        Me.cmdTaiLen.Size = New System.Drawing.Size(102, 28)
        Me.cmdTaiLen.TabIndex = 1
        Me.cmdTaiLen.Text = "Tải dữ liệu lên"
        Me.cmdTaiLen.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdTaiLen.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 133)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(206, 13)
        Me.Label1.TabIndex = 17
        Me.Label1.Text = "Cột dữ liệu trong sheet Dự thầu cần tải lên"
        '
        'cbCotTien
        '
        Me.cbCotTien.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbCotTien.FormattingEnabled = True
        Me.cbCotTien.Location = New System.Drawing.Point(222, 129)
        Me.cbCotTien.Name = "cbCotTien"
        Me.cbCotTien.Size = New System.Drawing.Size(66, 21)
        Me.cbCotTien.TabIndex = 0
        '
        'frmTaiLen
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(470, 269)
        Me.Controls.Add(Me.cbCotTien)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblThoiGian)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblTieuDeDong)
        Me.Controls.Add(Me.txtHD)
        Me.Controls.Add(Me.lblTrang)
        Me.Controls.Add(Me.prTienTrinh)
        Me.Controls.Add(Me.lblKQ)
        Me.Controls.Add(Me.cmdDong)
        Me.Controls.Add(Me.lblTieuDeChinh)
        Me.Controls.Add(Me.cmdTaiLen)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTaiLen"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Dự toán G8 - [Đấu thầu online]"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdTaiLen As System.Windows.Forms.Button
    Friend WithEvents lblTieuDeChinh As System.Windows.Forms.Label
    Friend WithEvents cmdDong As System.Windows.Forms.Button
    Friend WithEvents lblKQ As System.Windows.Forms.Label
    Friend WithEvents prTienTrinh As System.Windows.Forms.ProgressBar
    Friend WithEvents lblTrang As System.Windows.Forms.Label
    Friend WithEvents txtHD As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblTieuDeDong As System.Windows.Forms.Label
    Friend WithEvents lblThoiGian As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cbCotTien As System.Windows.Forms.ComboBox
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBaoGia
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBaoGia))
        Me.grdBaoGia = New FarPoint.Win.Spread.FpSpread
        Me.shBaoGia = New FarPoint.Win.Spread.SheetView
        Me.grbLuaChon = New System.Windows.Forms.GroupBox
        Me.cmdCapNhat = New System.Windows.Forms.Button
        Me.lstTinh = New System.Windows.Forms.CheckedListBox
        Me.lstNhaSX = New System.Windows.Forms.CheckedListBox
        Me.lstTenVT = New System.Windows.Forms.CheckedListBox
        Me.lblTinh = New System.Windows.Forms.Label
        Me.lblNhaSX = New System.Windows.Forms.Label
        Me.lblTenVT = New System.Windows.Forms.Label
        Me.cmdDong = New System.Windows.Forms.Button
        Me.cmdChon = New System.Windows.Forms.Button
        Me.rtThongTin = New System.Windows.Forms.RichTextBox
        Me.lblThongTinNhaSX = New System.Windows.Forms.Label
        Me.optMay = New System.Windows.Forms.RadioButton
        Me.optVL = New System.Windows.Forms.RadioButton
        CType(Me.grdBaoGia, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.shBaoGia, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grbLuaChon.SuspendLayout()
        Me.SuspendLayout()
        '
        'grdBaoGia
        '
        Me.grdBaoGia.AccessibleDescription = "grdBaoGia, Sheet1, Row 0, Column 0, "
        Me.grdBaoGia.Location = New System.Drawing.Point(6, 241)
        Me.grdBaoGia.Name = "grdBaoGia"
        Me.grdBaoGia.Sheets.AddRange(New FarPoint.Win.Spread.SheetView() {Me.shBaoGia})
        Me.grdBaoGia.Size = New System.Drawing.Size(830, 266)
        Me.grdBaoGia.TabIndex = 6
        '
        'shBaoGia
        '
        Me.shBaoGia.Reset()
        Me.shBaoGia.SheetName = "Báo giá"
        Me.shBaoGia.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.R1C1
        '
        'Formulas and Names
        '
        Me.shBaoGia.ColumnCount = 8
        Me.shBaoGia.RowCount = 100
        Me.shBaoGia.ColumnHeader.Cells.Get(0, 0).Value = "STT"
        Me.shBaoGia.ColumnHeader.Cells.Get(0, 1).Value = "Tên / chủng loại vật tư"
        Me.shBaoGia.ColumnHeader.Cells.Get(0, 2).Value = "Đơn vị"
        Me.shBaoGia.ColumnHeader.Cells.Get(0, 3).Value = "Số lượng"
        Me.shBaoGia.ColumnHeader.Cells.Get(0, 4).Value = "Đơn giá"
        Me.shBaoGia.ColumnHeader.Cells.Get(0, 5).Value = "Ngày báo giá"
        Me.shBaoGia.ColumnHeader.Cells.Get(0, 6).Value = "Mã số nhà SX"
        Me.shBaoGia.Columns.Get(1).Label = "Tên / chủng loại vật tư"
        Me.shBaoGia.Columns.Get(1).Width = 299.0!
        Me.shBaoGia.Columns.Get(2).Label = "Đơn vị"
        Me.shBaoGia.Columns.Get(2).Width = 80.0!
        Me.shBaoGia.Columns.Get(3).Label = "Số lượng"
        Me.shBaoGia.Columns.Get(3).Width = 101.0!
        Me.shBaoGia.Columns.Get(4).Label = "Đơn giá"
        Me.shBaoGia.Columns.Get(4).Width = 143.0!
        Me.shBaoGia.Columns.Get(5).Label = "Ngày báo giá"
        Me.shBaoGia.Columns.Get(5).Width = 91.0!
        Me.shBaoGia.Columns.Get(6).Label = "Mã số nhà SX"
        Me.shBaoGia.Columns.Get(6).Width = 82.0!
        Me.shBaoGia.RowHeader.Columns.Default.Resizable = False
        Me.shBaoGia.ReferenceStyle = FarPoint.Win.Spread.Model.ReferenceStyle.A1
        '
        'grbLuaChon
        '
        Me.grbLuaChon.Controls.Add(Me.optMay)
        Me.grbLuaChon.Controls.Add(Me.optVL)
        Me.grbLuaChon.Controls.Add(Me.cmdCapNhat)
        Me.grbLuaChon.Controls.Add(Me.lstTinh)
        Me.grbLuaChon.Controls.Add(Me.lstNhaSX)
        Me.grbLuaChon.Controls.Add(Me.lstTenVT)
        Me.grbLuaChon.Controls.Add(Me.lblTinh)
        Me.grbLuaChon.Controls.Add(Me.lblNhaSX)
        Me.grbLuaChon.Controls.Add(Me.lblTenVT)
        Me.grbLuaChon.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grbLuaChon.Location = New System.Drawing.Point(6, 5)
        Me.grbLuaChon.Name = "grbLuaChon"
        Me.grbLuaChon.Size = New System.Drawing.Size(830, 230)
        Me.grbLuaChon.TabIndex = 9
        Me.grbLuaChon.TabStop = False
        Me.grbLuaChon.Text = "Phân loại vật tư theo :"
        '
        'cmdCapNhat
        '
        Me.cmdCapNhat.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdCapNhat.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.cmdCapNhat.FlatAppearance.BorderSize = 0
        Me.cmdCapNhat.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdCapNhat.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmdCapNhat.Image = Global.BaoGia.My.Resources.Resources.Down
        Me.cmdCapNhat.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdCapNhat.Location = New System.Drawing.Point(337, 200)
        Me.cmdCapNhat.Name = "cmdCapNhat"
        Me.cmdCapNhat.Size = New System.Drawing.Size(157, 24)
        Me.cmdCapNhat.TabIndex = 5
        Me.cmdCapNhat.Text = "      Cập nhật danh sách"
        Me.cmdCapNhat.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdCapNhat.UseVisualStyleBackColor = True
        '
        'lstTinh
        '
        Me.lstTinh.CheckOnClick = True
        Me.lstTinh.FormattingEnabled = True
        Me.lstTinh.Location = New System.Drawing.Point(634, 60)
        Me.lstTinh.Name = "lstTinh"
        Me.lstTinh.ScrollAlwaysVisible = True
        Me.lstTinh.Size = New System.Drawing.Size(189, 139)
        Me.lstTinh.TabIndex = 4
        '
        'lstNhaSX
        '
        Me.lstNhaSX.CheckOnClick = True
        Me.lstNhaSX.FormattingEnabled = True
        Me.lstNhaSX.Location = New System.Drawing.Point(403, 60)
        Me.lstNhaSX.Name = "lstNhaSX"
        Me.lstNhaSX.ScrollAlwaysVisible = True
        Me.lstNhaSX.Size = New System.Drawing.Size(222, 139)
        Me.lstNhaSX.TabIndex = 3
        '
        'lstTenVT
        '
        Me.lstTenVT.CheckOnClick = True
        Me.lstTenVT.FormattingEnabled = True
        Me.lstTenVT.Location = New System.Drawing.Point(9, 60)
        Me.lstTenVT.Name = "lstTenVT"
        Me.lstTenVT.ScrollAlwaysVisible = True
        Me.lstTenVT.Size = New System.Drawing.Size(384, 139)
        Me.lstTenVT.TabIndex = 2
        '
        'lblTinh
        '
        Me.lblTinh.AutoSize = True
        Me.lblTinh.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTinh.Location = New System.Drawing.Point(631, 42)
        Me.lblTinh.Name = "lblTinh"
        Me.lblTinh.Size = New System.Drawing.Size(85, 13)
        Me.lblTinh.TabIndex = 14
        Me.lblTinh.Text = "Tỉnh - thành phố"
        '
        'lblNhaSX
        '
        Me.lblNhaSX.AutoSize = True
        Me.lblNhaSX.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNhaSX.Location = New System.Drawing.Point(400, 42)
        Me.lblNhaSX.Name = "lblNhaSX"
        Me.lblNhaSX.Size = New System.Drawing.Size(126, 13)
        Me.lblNhaSX.TabIndex = 12
        Me.lblNhaSX.Text = "Nhà sản xuất / cung cấp"
        '
        'lblTenVT
        '
        Me.lblTenVT.AutoSize = True
        Me.lblTenVT.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTenVT.Location = New System.Drawing.Point(6, 42)
        Me.lblTenVT.Name = "lblTenVT"
        Me.lblTenVT.Size = New System.Drawing.Size(87, 13)
        Me.lblTenVT.TabIndex = 10
        Me.lblTenVT.Text = "Chủng loại vật tư"
        '
        'cmdDong
        '
        Me.cmdDong.Image = Global.BaoGia.My.Resources.Resources.Thoat_Sub_Form
        Me.cmdDong.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdDong.Location = New System.Drawing.Point(774, 666)
        Me.cmdDong.Name = "cmdDong"
        Me.cmdDong.Size = New System.Drawing.Size(64, 24)
        Me.cmdDong.TabIndex = 9
        Me.cmdDong.Text = "   Đóng"
        Me.cmdDong.UseVisualStyleBackColor = True
        '
        'cmdChon
        '
        Me.cmdChon.Image = Global.BaoGia.My.Resources.Resources.Chon
        Me.cmdChon.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdChon.Location = New System.Drawing.Point(389, 666)
        Me.cmdChon.Name = "cmdChon"
        Me.cmdChon.Size = New System.Drawing.Size(64, 24)
        Me.cmdChon.TabIndex = 8
        Me.cmdChon.Text = "   &Chọn"
        Me.cmdChon.UseVisualStyleBackColor = True
        '
        'rtThongTin
        '
        Me.rtThongTin.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rtThongTin.Location = New System.Drawing.Point(6, 526)
        Me.rtThongTin.Name = "rtThongTin"
        Me.rtThongTin.Size = New System.Drawing.Size(830, 136)
        Me.rtThongTin.TabIndex = 7
        Me.rtThongTin.Text = ""
        '
        'lblThongTinNhaSX
        '
        Me.lblThongTinNhaSX.AutoSize = True
        Me.lblThongTinNhaSX.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblThongTinNhaSX.Location = New System.Drawing.Point(3, 510)
        Me.lblThongTinNhaSX.Name = "lblThongTinNhaSX"
        Me.lblThongTinNhaSX.Size = New System.Drawing.Size(103, 13)
        Me.lblThongTinNhaSX.TabIndex = 25
        Me.lblThongTinNhaSX.Text = "Thông tin liên hệ"
        '
        'optMay
        '
        Me.optMay.AutoSize = True
        Me.optMay.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optMay.Location = New System.Drawing.Point(91, 18)
        Me.optMay.Name = "optMay"
        Me.optMay.Size = New System.Drawing.Size(91, 17)
        Me.optMay.TabIndex = 1
        Me.optMay.Text = "Máy xây dựng"
        Me.optMay.UseVisualStyleBackColor = True
        '
        'optVL
        '
        Me.optVL.AutoSize = True
        Me.optVL.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optVL.Location = New System.Drawing.Point(10, 18)
        Me.optVL.Name = "optVL"
        Me.optVL.Size = New System.Drawing.Size(60, 17)
        Me.optVL.TabIndex = 0
        Me.optVL.Text = "Vật liệu"
        Me.optVL.UseVisualStyleBackColor = True
        '
        'frmBaoGia
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(843, 693)
        Me.Controls.Add(Me.lblThongTinNhaSX)
        Me.Controls.Add(Me.rtThongTin)
        Me.Controls.Add(Me.cmdDong)
        Me.Controls.Add(Me.cmdChon)
        Me.Controls.Add(Me.grbLuaChon)
        Me.Controls.Add(Me.grdBaoGia)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmBaoGia"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Báo giá vật tư"
        CType(Me.grdBaoGia, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.shBaoGia, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grbLuaChon.ResumeLayout(False)
        Me.grbLuaChon.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents grdBaoGia As FarPoint.Win.Spread.FpSpread
    Friend WithEvents shBaoGia As FarPoint.Win.Spread.SheetView
    Friend WithEvents grbLuaChon As System.Windows.Forms.GroupBox
    Friend WithEvents lblTinh As System.Windows.Forms.Label
    Friend WithEvents lblNhaSX As System.Windows.Forms.Label
    Friend WithEvents lblTenVT As System.Windows.Forms.Label
    Friend WithEvents lstTenVT As System.Windows.Forms.CheckedListBox
    Friend WithEvents lstTinh As System.Windows.Forms.CheckedListBox
    Friend WithEvents lstNhaSX As System.Windows.Forms.CheckedListBox
    Friend WithEvents cmdDong As System.Windows.Forms.Button
    Friend WithEvents cmdChon As System.Windows.Forms.Button
    Friend WithEvents rtThongTin As System.Windows.Forms.RichTextBox
    Friend WithEvents lblThongTinNhaSX As System.Windows.Forms.Label
    Friend WithEvents cmdCapNhat As System.Windows.Forms.Button
    Friend WithEvents optMay As System.Windows.Forms.RadioButton
    Friend WithEvents optVL As System.Windows.Forms.RadioButton
End Class

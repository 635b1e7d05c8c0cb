<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBDS
    Inherits System.Windows.Forms.Form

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.tsMo = New System.Windows.Forms.ToolStripButton()
        Me.tsXuatExcel = New System.Windows.Forms.ToolStripButton()
        Me.tsInAn = New System.Windows.Forms.ToolStripButton()
        Me.lblO = New System.Windows.Forms.Label()
        Me.txtFormula = New FarPoint.Win.Spread.FormulaTextBox()
        Me.grdBDS = New FarPoint.Win.Spread.FpSpread()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsMo, Me.tsXuatExcel, Me.tsInAn})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(800, 25)
        '
        'tsMo
        '
        Me.tsMo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsMo.Name = "tsMo"
        Me.tsMo.Text = "Mở"
        '
        'tsXuatExcel
        '
        Me.tsXuatExcel.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsXuatExcel.Name = "tsXuatExcel"
        Me.tsXuatExcel.Text = "Xuất Excel"
        '
        'tsInAn
        '
        Me.tsInAn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsInAn.Name = "tsInAn"
        Me.tsInAn.Text = "In ấn"
        '
        'lblO
        '
        Me.lblO.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblO.Location = New System.Drawing.Point(0, 28)
        Me.lblO.Name = "lblO"
        Me.lblO.Size = New System.Drawing.Size(60, 20)
        Me.lblO.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtFormula
        '
        Me.txtFormula.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.txtFormula.Location = New System.Drawing.Point(62, 28)
        Me.txtFormula.Name = "txtFormula"
        Me.txtFormula.Size = New System.Drawing.Size(738, 20)
        '
        'grdBDS
        '
        Me.grdBDS.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.grdBDS.Location = New System.Drawing.Point(0, 50)
        Me.grdBDS.Name = "grdBDS"
        Me.grdBDS.Size = New System.Drawing.Size(800, 500)
        '
        'frmBDS
        '
        Me.ClientSize = New System.Drawing.Size(800, 550)
        Me.Controls.Add(Me.grdBDS)
        Me.Controls.Add(Me.txtFormula)
        Me.Controls.Add(Me.lblO)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Name = "frmBDS"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Đánh giá đầu tư bất động sản"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents tsMo As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsXuatExcel As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsInAn As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblO As System.Windows.Forms.Label
    Friend WithEvents txtFormula As FarPoint.Win.Spread.FormulaTextBox
    Friend WithEvents grdBDS As FarPoint.Win.Spread.FpSpread
End Class

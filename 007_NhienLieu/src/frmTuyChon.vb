' A modal options dialog for picking the base and current provincial wage documents, their
' regions, a machine-calculation mode and four compensation checkboxes. NhapTuyChon copies the
' caller's check states and selections into the dialog's own controls and fills the wage lists
' from CnLuongCB. It then shows the form modally. Only when the accept handler sets
' DialogResult.Yes are the dialog's items, selected indices and check states copied back into the
' caller's controls. Picking a wage document reloads the matching region list.
Imports System.Data.OleDb
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType


Public Class frmTuyChon

    ''' <summary>
    ''' Receives the return values of MessageBox.Show and ShowDialog; the decisions below read
    ''' Me.DialogResult instead.
    ''' </summary>
    Dim KQ As DialogResult
    ''' <summary>
    ''' Passed to the wage and region list-filling calls, so the caller assigns it before calling
    ''' NhapTuyChon.
    ''' </summary>
    Friend CnLuongCB As OleDbConnection
    ''' <summary>
    ''' Supplies TongLuatNCTrungUong, the rule check and the separate connection used when the user
    ''' accepts; the caller assigns it beforehand.
    ''' </summary>
    Friend NhienLieu As cNhienLieu

    Private Sub cmdHuyBo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdHuyBo.Click
        ' No ends ShowDialog without Yes, so NhapTuyChon leaves the caller's controls untouched.
        Me.DialogResult = DialogResult.No
        Me.Hide()
    End Sub

    Private Sub cmdChapNhan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdChapNhan.Click
        If Me.cbLuongGoc.Text.Trim = String.Empty Then
            KQ = MessageBox.Show("Xin hãy chọn văn bản lương nhân công gốc do Tỉnh công bố.", "Thông báo !", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        If Me.cbLuongHT.Text.Trim = String.Empty Then
            KQ = MessageBox.Show("Xin hãy chọn văn bản lương nhân công hiện tại do Tỉnh công bố.", "Thông báo !", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        ' A region is required only when the selected document index is above TongLuatNCTrungUong.
        ' For example, with a value of 3, index 3 passes without a region, while index 4 with an
        ' empty region is rejected.
        If Me.cbVungGoc.Text.Trim = String.Empty _
        AndAlso Me.cbLuongGoc.SelectedIndex > NhienLieu.TongLuatNCTrungUong Then
            KQ = MessageBox.Show("Xin hãy chọn Vùng gốc trong bảng lương do Tỉnh công bố.", "Thông báo !", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        If Me.cbVungHT.Text.Trim = String.Empty _
        AndAlso Me.cbLuongHT.SelectedIndex > NhienLieu.TongLuatNCTrungUong Then
            KQ = MessageBox.Show("Xin hãy chọn Vùng hiện tại trong bảng lương do Tỉnh công bố.", "Thông báo !", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        ' At least one of the two compensations must feed the K machine coefficient.
        If Me.chkBuNLVaoKmay.Checked = False _
        AndAlso Me.chkBuLuongVaoKmay.Checked = False Then
            KQ = MessageBox.Show("Bạn đã bỏ cả hai lựa chọn : bù Lương và bù Nhiên liệu vào việc tính Hệ số điều chỉnh K máy." & vbCrLf & vbCrLf & _
                "Điều này không phù hợp. Xin hãy tíck chọn lại.", _
                "Thông báo !", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        If Me.chkBuNLVaoBu1Ca.Checked = False _
        AndAlso Me.chkBuLuongVaoBu1Ca.Checked = False Then
            KQ = MessageBox.Show("Bạn đã bỏ cả hai lựa chọn : bù Nhiên liệu và bù Lương vào việc tính Bù 1 ca và Tổng bù." & vbCrLf & vbCrLf & _
                "Điều này không phù hợp. Xin hãy tíck chọn lại.", _
                "Thông báo !", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' Opens NhienLieu's connection from TenTepLuongCB only if it is not already held.
        If NhienLieu.CnLuongCB Is Nothing Then _
            cDataProcess.CreateConnection(NhienLieu.CnLuongCB, NhienLieu.TenTepLuongCB)
        ' On a failed rule check the connection is released and the dialog stays open, so the user
        ' can correct the choices.
        If NhienLieu.KiemTraLuatTinhNcMay(Me.cbLuongHT, Me.cbTinhMayTheo) = False Then
            If Not NhienLieu.CnLuongCB Is Nothing Then
                NhienLieu.CnLuongCB.Close()
                NhienLieu.CnLuongCB = Nothing
            End If
            Exit Sub
        End If
        ' Also released on success, so every accept reopens it through the check above.
        If Not NhienLieu.CnLuongCB Is Nothing Then
            NhienLieu.CnLuongCB.Close()
            NhienLieu.CnLuongCB = Nothing
        End If

        ' Yes is the only result that makes NhapTuyChon copy the choices back.
        Me.DialogResult = DialogResult.Yes

        Me.Hide()

    End Sub

    Friend Sub NhapTuyChon( _
        ByRef cbLuongGoc As ComboBox, _
        ByRef cbLuongHT As ComboBox, _
        ByRef cbTinhMayTheo As ComboBox, _
        ByRef chkBuNLVaoKmay As CheckBox, _
        ByRef chkBuLuongVaoKmay As CheckBox, _
        ByRef chkBuNLVaoBu1Ca As CheckBox, _
        ByRef chkBuLuongVaoBu1Ca As CheckBox, _
        ByRef cbVungGoc As ComboBox, _
        ByRef cbVungHT As ComboBox)
        Dim DienTiep As String

        Me.chkBuNLVaoKmay.Checked = chkBuNLVaoKmay.Checked
        Me.chkBuLuongVaoKmay.Checked = chkBuLuongVaoKmay.Checked
        Me.chkBuNLVaoBu1Ca.Checked = chkBuNLVaoBu1Ca.Checked
        Me.chkBuLuongVaoBu1Ca.Checked = chkBuLuongVaoBu1Ca.Checked
        '------------------
        Call cNhienLieu.DienVanBanLuongTinhCongBo(Me.CnLuongCB, Me.cbLuongGoc, False, True)
        Call cUtilities.CopyItems(Me.cbLuongGoc, Me.cbLuongHT)
        Me.cbLuongHT.DropDownWidth = Me.cbLuongGoc.DropDownWidth
        Call cUtilities.CopyItems(cbTinhMayTheo, Me.cbTinhMayTheo)
        Call cUtilities.AutosizeComboBox(Me.cbTinhMayTheo)
        ' Selections are restored by matching trimmed, upper-cased text, and an empty caller text
        ' leaves that list unselected. Wage documents are restored before regions, because a
        ' change of wage selection refills the region list through the handlers below.
        DienTiep = cbLuongGoc.Text.Trim.ToUpper
        If DienTiep <> String.Empty Then Call cUtilities.NhaySelectedIndex(Me.cbLuongGoc, DienTiep)
        DienTiep = cbLuongHT.Text.Trim.ToUpper
        If DienTiep <> String.Empty Then Call cUtilities.NhaySelectedIndex(Me.cbLuongHT, DienTiep)
        DienTiep = cbVungGoc.Text.Trim.ToUpper
        If DienTiep <> String.Empty Then Call cUtilities.NhaySelectedIndex(Me.cbVungGoc, DienTiep)
        DienTiep = cbVungHT.Text.Trim.ToUpper
        If DienTiep <> String.Empty Then Call cUtilities.NhaySelectedIndex(Me.cbVungHT, DienTiep)

        ' Copying the index directly works because these items were copied from the caller's combo
        ' in the same order.
        Me.cbTinhMayTheo.SelectedIndex = cbTinhMayTheo.SelectedIndex
        '------------------

        With Me

            KQ = .ShowDialog
            If .DialogResult = Windows.Forms.DialogResult.Yes Then
                ' Items are copied before indices so each index points at the same entry in the
                ' caller's combo.
                Call cUtilities.CopyItems(.cbLuongGoc, cbLuongGoc)
                Call cUtilities.CopyItems(.cbLuongHT, cbLuongHT)
                Call cUtilities.CopyItems(.cbVungGoc, cbVungGoc)
                Call cUtilities.CopyItems(.cbVungHT, cbVungHT)
                cbLuongGoc.SelectedIndex = .cbLuongGoc.SelectedIndex
                cbLuongHT.SelectedIndex = .cbLuongHT.SelectedIndex
                cbVungGoc.SelectedIndex = .cbVungGoc.SelectedIndex
                cbVungHT.SelectedIndex = .cbVungHT.SelectedIndex

                cbTinhMayTheo.SelectedIndex = .cbTinhMayTheo.SelectedIndex

                chkBuNLVaoKmay.Checked = .chkBuNLVaoKmay.Checked
                chkBuLuongVaoKmay.Checked = .chkBuLuongVaoKmay.Checked

                chkBuNLVaoBu1Ca.Checked = .chkBuNLVaoBu1Ca.Checked
                chkBuLuongVaoBu1Ca.Checked = .chkBuLuongVaoBu1Ca.Checked

                DienTiep = Nothing
            End If
        End With

    End Sub

    ''' <summary>
    ''' Every change of base document refills cbVungGoc with the regions listed under that
    ''' document's trimmed text.
    ''' </summary>
    Private Sub cbLuongGoc_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbLuongGoc.SelectedIndexChanged
        Dim TuKhoa As String = Me.cbLuongGoc.Text.Trim
        Call cNhienLieu.DienVungLuongTinhCongBo(Me.CnLuongCB, TuKhoa, Me.cbVungGoc, False, Nothing)
        TuKhoa = Nothing
    End Sub

    ''' <summary>
    ''' Does the same for the current document, refilling cbVungHT.
    ''' </summary>
    Private Sub cbLuongHT_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbLuongHT.SelectedIndexChanged
        Dim TuKhoa As String = Me.cbLuongHT.Text.Trim
        Call cNhienLieu.DienVungLuongTinhCongBo(Me.CnLuongCB, TuKhoa, Me.cbVungHT, False, Nothing)
        TuKhoa = Nothing
    End Sub
End Class

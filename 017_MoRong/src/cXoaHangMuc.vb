' Deletes the categories the user checks, each being the sheet rows BD(k) to KT(k) named by
' TenHM(k). After confirmation, HienThi removes the chosen blocks and records their indices in
' DsChon. XoaHet reports whether every category was removed.
Imports FarPoint.Win.Spread

Public Class cXoaHangMuc
    Inherits frmHienHM
    Public XoaHet As Boolean
    Public TenHM() As String
    Private TongHM As Short
    Public BD() As Integer, KT() As Integer
    Public DsChon() As Short
    Public Sheet As SheetView
    Public Sub New(ByRef Sheet As SheetView, ByRef TenHM() As String, ByRef BD() As Integer, ByRef KT() As Integer)
        MyBase.New()
        CanXacNhan = True : Me.Text = "Xóa hạng mục"
        With Me.lblHangMuc : .Text = "Chọn các hạng mục để xóa" : .ForeColor = Color.Red : End With
        Me.TenHM = TenHM : TongHM = TenHM.Length - 1
        Me.BD = BD : Me.KT = KT : Me.Sheet = Sheet
        With cmdChapNhan
            .Image = My.Resources.Delete : .Text = "&Xóa" : .Width = 65
        End With
    End Sub
    Public Overrides Sub Destructor()
        TenHM = Nothing : BD = Nothing : KT = Nothing : DsChon = Nothing
        Sheet = Nothing : MyBase.Destructor()
    End Sub
    Public Overrides Sub HienThi(ByRef tsHienHM As ToolStripItem)
        DsChon = Nothing : TongChon = -1 : XoaHet = False : clbHangMuc.Items.Clear()
        For i As Short = 0 To TongHM
            KQ = clbHangMuc.Items.Add(TenHM(i))
        Next
        DatCheDoPhang(tsHienHM) : DialogResult = Windows.Forms.DialogResult.None
        KQ = ShowDialog() : If KQ <> 1 Then Exit Sub
        ' Working from the last category to the first means removing a block never shifts the rows
        ' of blocks still to be processed. A block with KT below BD has no rows and is skipped.
        For i As Short = TongHM To 0 Step -1
            If clbHangMuc.GetItemChecked(i) AndAlso KT(i) >= BD(i) Then
                ' DsChon is filled in descending index order, and TongChon ends as the count minus
                ' one.
                TongChon += 1 : ReDim Preserve DsChon(TongChon) : DsChon(TongChon) = i
                Sheet.Rows.Remove(BD(i), KT(i) - BD(i) + 1)
            End If
        Next
        ' XoaHet is true only when the number removed equals the number of categories.
        XoaHet = TongChon = TongHM
    End Sub
End Class

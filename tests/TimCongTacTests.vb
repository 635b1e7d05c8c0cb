Imports System.Data
Imports FarPoint.Win.Spread
Imports TimCongTac

Public Class TimCongTacTests
    ''' <summary>
    ''' Each entry splits on "|" into code, name and unit for grid columns 1 to 3, and row i gets
    ''' STT i+1. The tests lean on the units: rows 0, 1 and 4 read "m3", row 9 reads "100m3", and
    ''' rows 2 and 10 read "tấn".
    ''' </summary>
    Private Shared ReadOnly CongTac As String() = {
        "AB.11213|Đào móng băng|m3", "AF.11111|Bê tông lót móng|m3", "AF.61120|Cốt thép móng|tấn",
        "AF.81111|Ván khuôn móng|100m2", "AE.22110|Xây tường gạch|m3", "AK.21120|Trát tường|m2",
        "AK.84114|Sơn tường|m2", "AH.11112|Lắp cửa đi|m2", "AK.51250|Lát nền gạch|m2",
        "AB.13111|Đắp đất nền|100m3", "AI.11121|Lắp xà gồ thép|tấn", "AK.12220|Lợp mái tôn|m2"}

    ''' <summary>The host's grid of a dozen tasks (STT, code, name, unit), in a shown window; bound to a table when Bang is given.</summary>
    Private Shared Function LuoiChu(Optional ByVal Bang As DataTable = Nothing) As FpSpread
        Dim Grid As New FpSpread
        Dim Sheet As New SheetView
        Grid.Sheets.AddRange(New SheetView() {Sheet})
        If Bang IsNot Nothing Then
            For Each Ten As String In {"STT", "MaHieu", "Ten", "DonVi"}
                Bang.Columns.Add(Ten)
            Next
            For i As Integer = 0 To 11
                Bang.Rows.Add({CStr(i + 1)}.Concat(CongTac(i).Split("|"c)).ToArray())
            Next
            ' Accepting the loaded rows leaves them all Unchanged, so the replace test can tell
            ' edited rows (Modified) from untouched ones.
            Bang.AcceptChanges()
            Sheet.DataSource = Bang
        Else
            ' There are 15 rows but only 12 filled, so rows 12 to 14 stay empty.
            Sheet.RowCount = 15
            Sheet.ColumnCount = 4
            For i As Integer = 0 To 11
                ' In the unbound grid STT is stored as an Integer, yet the search box shows it as
                ' the text "2".
                Sheet.Cells(i, 0).Value = i + 1
                For c As Integer = 0 To 2
                    Sheet.Cells(i, c + 1).Value = CongTac(i).Split("|"c)(c)
                Next
            Next
        End If
        Dim Host As New Form
        Host.Controls.Add(Grid)
        ' A visible host window gives the grid a form, which each test reaches through
        ' Grid.FindForm to dispose it.
        Host.Show()
        Return Grid
    End Function

    ''' <summary>Shows the dialog through Hien; once it is up, runs Steps on it and closes it; rethrows what Steps threw.</summary>
    Private Shared Sub KhiHien(ByVal F As Form, ByVal Steps As Action, ByVal Hien As Action)
        Dim Loi As Exception = Nothing
        ' BeginInvoke queues Steps until after the Shown handlers return, so they run inside the
        ' dialog's own message loop while Hien is still blocked on it.
        AddHandler F.Shown, Sub() F.BeginInvoke(Sub()
                                                    Try
                                                        Steps()
                                                    Catch ex As Exception
                                                        ' The failure is kept rather than thrown from the
                                                        ' message loop, so the dialog still gets closed
                                                        ' below and Hien can return.
                                                        Loi = ex
                                                    End Try
                                                    Nut(F, "cmdDong").PerformClick()
                                                End Sub)
        ' Hien runs inside PressWhenShown, keyed to the "Thông báo !" caption and its "OK" button.
        PressWhenShown("Thông báo !", "OK", Hien)
        ' ExceptionDispatchInfo rethrows the captured failure with its original stack trace.
        If Loi IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(Loi).Throw()
    End Sub

    Private Shared Function Nut(ByVal F As Form, ByVal Ten As String) As Object
        ' The recursive Find looks through nested containers, and the first match is taken. It
        ' returns Object, so the callers' Text, Checked and PerformClick are late-bound.
        Return F.Controls.Find(Ten, True)(0)
    End Function

    <Fact>
    Sub TimCongTac_FindsWholeValueInCotSTT_SkipsHiddenRows_SearchesSelection()
        Dim Grid = LuoiChu()
        Dim Sheet = Grid.ActiveSheet
        Sheet.SetActiveCell(1, 0)
        Dim Tim As New frmTimCongTac With {.grdCT = Grid, .CotSTT = 0}
        KhiHien(Tim, Sub()
                         Assert.Equal("2", Nut(Tim, "cbTim").Text)
                         Nut(Tim, "cmdTimKiem").PerformClick()
                         Assert.Equal({1, 0}, {Sheet.ActiveRowIndex, Sheet.ActiveColumnIndex})
                         ' Row 11's STT of 12 contains "2", yet the search ignores it, and the
                         ' button's caption returns to "Tìm kiếm".
                         Nut(Tim, "cmdTimKiem").PerformClick() ' "12" is no whole-value match: the table is done
                         Assert.Equal({1, 0}, {Sheet.ActiveRowIndex, Sheet.ActiveColumnIndex})
                         Assert.Equal("Tìm kiếm", Nut(Tim, "cmdTimKiem").Text)
                         Nut(Tim, "optTimTatCacCot").Checked = True
                         Nut(Tim, "cbTim").Text = "MÓNG"
                         Sheet.Rows(1).Visible = False
                         ' The search is case-insensitive: "MÓNG" matches the lower-case names of
                         ' rows 0 to 3. With row 1 hidden, two clicks end on row 2's name in
                         ' column 2.
                         Nut(Tim, "cmdTimKiem").PerformClick()
                         Nut(Tim, "cmdTimKiem").PerformClick()
                         Assert.Equal({2, 2}, {Sheet.ActiveRowIndex, Sheet.ActiveColumnIndex})
                         ' The selection covers rows 6 to 8 in columns 1 and 2. The lower-case
                         ' "ak" first matches code AK.84114 at (6, 1).
                         Sheet.AddSelection(6, 1, 3, 2)
                         Nut(Tim, "optTimVungChon").Checked = True
                         Nut(Tim, "cbTim").Text = "ak"
                         Nut(Tim, "cmdTimKiem").PerformClick()
                         Assert.Equal({6, 1}, {Sheet.ActiveRowIndex, Sheet.ActiveColumnIndex})
                     End Sub, Sub() Tim.TimCongTac(True))
        ' Searching alone leaves ThayDoi False.
        Assert.False(Tim.ThayDoi)
        Tim.Destructor()
        Grid.FindForm.Dispose()
    End Sub

    <Fact>
    Sub TimCongTac_ReplaceAndReplaceAll_SkipLockedCells_ReportChanges_EndBoundRows()
        Dim Bang As New DataTable
        Dim Grid = LuoiChu(Bang)
        Dim Sheet = Grid.ActiveSheet
        Sheet.SetActiveCell(1, 3)
        ' Locked row 4 holds "m3" but must stay untouched.
        Sheet.Cells(4, 3).Locked = True
        Dim Tim As New frmTimCongTac With {.grdCT = Grid, .CotSTT = 0}
        Dim Bao As New List(Of Integer)
        ' The handler records the active row at each replacement, so Bao can be checked against
        ' DongThayDoi.
        AddHandler Tim.VuaThayThe, Sub(ByRef S As SheetView, ByRef C As Cell) Bao.Add(S.ActiveRowIndex)
        CType(Nut(Tim, "chkTimDongHT"), CheckBox).Checked = True
        KhiHien(Tim, Sub()
                         ' The trailing space does not stop row 1's "m3" from being replaced.
                         Nut(Tim, "cbTim").Text = "m3 "
                         Nut(Tim, "cbThay").Text = "m³"
                         Nut(Tim, "cmdThayThe").PerformClick()
                         Assert.Equal("Thay tiếp", Nut(Tim, "cmdThayThe").Text)
                         ' Replacement starts from active row 1 and moves down. Row 0 keeps "m3",
                         ' locked row 4 stays Unchanged, and row 9's "100m3" becomes Modified.
                         ' That gives rows {1, 9}.
                         Nut(Tim, "cmdThayToanBo").PerformClick()
                     End Sub, Sub() Tim.TimCongTac(True))
        Assert.True(Tim.ThayDoi)
        Assert.Equal(1, Tim.TongDongThayDoi)
        Assert.Equal({1, 9}, Tim.DongThayDoi)
        Assert.Equal({1, 9}, Bao)
        Assert.Equal({"m3", "m³", "tấn", "100m2", "m3"}, Bang.Rows.Cast(Of DataRow).Take(5).Select(Function(R) R("DonVi")))
        Assert.Equal(DataRowState.Modified, Bang.Rows(9).RowState)
        Assert.Equal(DataRowState.Unchanged, Bang.Rows(4).RowState)
        Tim.Destructor()
        Grid.FindForm.Dispose()
    End Sub

    <Fact>
    Sub LocDuLieu_FiltersActiveColumn_KeepsBlankRows_BoLocShowsAll()
        Dim Grid = LuoiChu()
        Dim Sheet = Grid.ActiveSheet
        ' Blanking row 6's unit gives the filter an empty cell to keep or drop.
        Sheet.Cells(6, 3).Value = Nothing
        Sheet.SetActiveCell(0, 3)
        Dim Loc As New frmLocDuLieu With {.grdCT = Grid}
        ' Lists the indexes of whichever of the 12 data rows are still visible.
        Dim Hien = Function() Enumerable.Range(0, 12).Where(Function(i) Sheet.Rows(i).Visible).ToArray()
        KhiHien(Loc, Sub()
                         Assert.Equal("m3", Nut(Loc, "cbLoc").Text)
                         ' "Chứa từ", which Activated picks; Mono raises no Activated without a window manager
                         Nut(Loc, "cbLocTheo").SelectedIndex = 0
                         ' Choosing the mode alone refilters the grid. Rows 0, 1, 4 and 9 contain
                         ' "m3", and blank row 6 stays visible.
                         Assert.Equal({0, 1, 4, 6, 9}, Hien())
                         CType(Nut(Loc, "chkHienDongTrong"), CheckBox).Checked = False
                         Nut(Loc, "cmdLoc").PerformClick()
                         Assert.Equal({0, 1, 4, 9}, Hien())
                         ' Mode index 2 drops row 9's "100m3".
                         Nut(Loc, "cbLocTheo").SelectedIndex = 2
                         Assert.Equal({0, 1, 4}, Hien())
                         Nut(Loc, "cbLoc").Text = "T"
                         Nut(Loc, "cbLocTheo").SelectedIndex = 1
                         ' Rows 2 and 10 are the two "tấn" units.
                         Assert.Equal({2, 10}, Hien())
                         Nut(Loc, "cmdBoLoc").PerformClick()
                         Assert.Equal(Enumerable.Range(0, 12), Hien())
                     End Sub, Sub() Loc.HienThi())
        ' CoLocDuLieu stays True even after cmdBoLoc has shown every row.
        Assert.True(Loc.CoLocDuLieu)
        Loc.Destructor()
        Grid.FindForm.Dispose()
    End Sub
End Class

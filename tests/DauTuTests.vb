Imports System.Drawing
Imports System.Reflection
Imports FarPoint.Win.Spread
Imports DauTu

Public Class DauTuTests
    ''' <summary>Calls a non-public method of a control, as a click or key on it would.</summary>
    Private Shared Function Goi(ByVal O As Object, ByVal Ten As String, ParamArray Args As Object()) As Object
        Return O.GetType().GetMethod(Ten, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(O, Args)
    End Function

    ''' <summary>Clicks the sheet tab Index of the grid.</summary>
    Private Shared Sub BamTab(ByVal Grid As FpSpread, ByVal Index As Integer)
        Dim Tab As Rectangle = CType(Goi(Grid, "TabRects"), List(Of Rectangle))(Index)
        Goi(Grid, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, Tab.X + 3, Tab.Y + 3, 0))
    End Sub

    ''' <summary>Runs TinhBDS (it shows frmBDS modally); once the form is up, runs Steps on its grid and closes it.</summary>
    Private Shared Sub KhiHienBDS(ByVal Steps As Action(Of Form, FpSpread), ByVal Hien As Action)
        Dim Loi As Exception = Nothing, Xong As Boolean = False
        Dim Poll As New Timer With {.Interval = 100}
        AddHandler Poll.Tick, Sub()
                                  Dim F As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(x) x.Name = "frmBDS" AndAlso x.Visible)
                                  If F Is Nothing OrElse Xong Then Return
                                  Xong = True
                                  Try
                                      Steps(F, CType(F.Controls.Find("grdBDS", True)(0), FpSpread))
                                  Catch ex As Exception
                                      Loi = ex
                                  End Try
                                  F.Close()
                              End Sub
        Poll.Start()
        Hien()
        Poll.Dispose()
        If Loi IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(Loi).Throw()
    End Sub

    Private Shared Function XepLoai(ByVal Sheet As SheetView) As String()
        Return {4, 6, 8, 10, 12}.Select(Function(r) Sheet.Cells(r, 2).Text).ToArray()
    End Function

    ''' <summary>The example's job: the template opens, the result tab grades the five indicators; an edit on the input
    ''' sheet (typed in the formula box) re-grades them and changes the verdict.</summary>
    <Fact>
    Sub TinhBDS_GradesIndicators_ReGradesAfterInputEdit()
        Dim BDS As New cBatDongSan With {.DuongDan = JetFiles.App()}
        BDS.Constructor()
        KhiHienBDS(Sub(F, Grid)
                       Dim KetQua As SheetView = Grid.Sheets(1)
                       BamTab(Grid, 1)
                       Assert.Equal({"TỒI TỆ", "TRUNG BÌNH", "KÉM", "TỒI TỆ", "TỐT"}, XepLoai(KetQua))
                       Assert.Equal(Color.Red, KetQua.Cells(4, 2).ForeColor)
                       Assert.Contains("VẪN HƠN GỬI TIẾT KIỆM", KetQua.Cells(14, 0).Text)
                       Assert.StartsWith("+   Tuy nhiên", KetQua.Cells(15, 0).Text)
                       Assert.False(KetQua.Columns(4).Visible)
                       BamTab(Grid, 0)
                       Grid.ActiveSheet.SetActiveCell(5, 3)
                       Dim O As Control = F.Controls.Find("txtFormula", True)(0)
                       O.Text = "30000000"
                       Goi(O, "OnKeyDown", New KeyEventArgs(Keys.Enter))
                       BamTab(Grid, 1)
                       Assert.Equal({"RẤT TỐT", "TỐT", "RẤT TỐT", "RẤT TỐT", "RẤT TỐT"}, XepLoai(KetQua))
                       Assert.Contains("QUÁ TỐT, MUA NGAY", KetQua.Cells(14, 0).Text)
                       Assert.Equal("", KetQua.Cells(16, 0).Text)
                       ' Costs of 20,000,000 a month leave a small positive cash flow (KÉM): no loss to cover.
                       BamTab(Grid, 0)
                       Grid.ActiveSheet.SetActiveCell(6, 3)
                       O.Text = "20000000"
                       Goi(O, "OnKeyDown", New KeyEventArgs(Keys.Enter))
                       BamTab(Grid, 1)
                       Assert.Equal("KÉM", KetQua.Cells(6, 2).Text)
                       Assert.DoesNotContain("KHÔNG MUA", KetQua.Cells(14, 0).Text)
                   End Sub, AddressOf BDS.TinhBDS)
        BDS.Destructor()
    End Sub

    ''' <summary>MoTepExcel: 0 with the workbook's sheets in the grid (formulas kept or not); not 0 for a missing or bad file.</summary>
    <Fact>
    Sub MoTepExcel_LoadsSheets_FormulasOnRequest_FailsOnBadFile()
        Dim File As String = JetFiles.App() & "/CauHinh/BDS.xlsx", Grid As New FpSpread
        Assert.Equal(0, cUtilities.MoTepExcel(Grid, File, True, "", Nothing))
        Assert.Equal({"Đầu vào", "Kết quả"}, Grid.Sheets.Cast(Of SheetView).Select(Function(s) s.SheetName))
        Assert.Equal(2060000000.0, Grid.Sheets(1).Cells(2, 3).Value)
        Assert.False(String.IsNullOrEmpty(Grid.Sheets(1).Cells(2, 3).Formula))
        Assert.NotEqual(0, cUtilities.MoTepExcel(Grid, File & ".khong", True, "", Nothing))
        Dim Hong As String = JetFiles.NewFolder() & "/hong.xlsx"
        IO.File.WriteAllText(Hong, "not a workbook")
        Assert.NotEqual(0, cUtilities.MoTepExcel(Grid, Hong, False, "", Nothing))
    End Sub
End Class

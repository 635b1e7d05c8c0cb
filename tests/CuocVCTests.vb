Imports System.Data.SqlClient
Imports FarPoint.Win.Spread
Imports CuocVC

Public Class CuocVCTests
    ''' <summary>The SQL Server stand-in on a free port serving the CuocVC database built from data/, and a connection to it opened as the host opens it.</summary>
    Private Shared Function KetNoi(ByRef MayChu As SqlServer.TdsServer, ByRef App As String) As SqlConnection
        App = JetFiles.App()
        MayChu = New SqlServer.TdsServer(App & "/SqlServer/CuocVC.mdb", 0)
        MayChu.Start()
        KetNoi = New SqlConnection("Data Source=127.0.0.1," & MayChu.Port & ";User ID=sa;Password=sa;Pooling=false")
        KetNoi.Open()
    End Function

    ''' <summary>NapDuLieu and ShowDialog as the host runs the picker; Steps run on the shown form, then "Chấp nhận" is pressed.</summary>
    Private Shared Function Chon(ByVal Steps As Action(Of frmGiaNL, SheetView)) As frmGiaNL
        Dim MayChu As SqlServer.TdsServer = Nothing, App As String = Nothing
        Dim Cn As SqlConnection = KetNoi(MayChu, App)
        Dim Frm As New frmGiaNL With {.DuongDan = App}
        Frm.NapDuLieu(Cn)
        Dim Loi As Exception = Nothing
        AddHandler Frm.Shown, Sub() Frm.BeginInvoke(Sub()
                                                        Try
                                                            Steps(Frm, CType(Frm.Controls("grdGiaNL"), FpSpread).ActiveSheet)
                                                        Catch ex As Exception
                                                            Loi = ex
                                                        End Try
                                                        FindButton(Frm, "&Chấp nhận").PerformClick()
                                                    End Sub)
        Frm.ShowDialog()
        Cn.Close()
        MayChu.Stop()
        If Loi IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(Loi).Throw()
        Return Frm
    End Function

    Private Shared Function Hop(ByVal Frm As frmGiaNL, ByVal Ten As String) As ComboBox
        Return CType(Frm.Controls(Ten), ComboBox)
    End Function

    ''' <summary>The names of the ticked rows.</summary>
    Private Shared Function DaChon(ByVal Sheet As SheetView) As String()
        Return Enumerable.Range(0, Sheet.RowCount).Where(Function(R) True.Equals(Sheet.Cells(R, 4).Value)).Select(Function(R) CStr(Sheet.Cells(R, 0).Value)).ToArray()
    End Function

    ''' <summary>The example's job: the lists from the stand-in server, the default ticks, their prices before VAT returned.</summary>
    <Fact>
    Sub GiaNL_ReturnsTheTickedPricesBeforeVat()
        Dim Ticks As String() = Nothing
        Dim Frm As frmGiaNL = Chon(Sub(F, Sheet) Ticks = DaChon(Sheet))
        Assert.Equal({"Năm 2024", "Năm 2023"}, Hop(Frm, "cbNam").Items.Cast(Of String))
        Assert.Equal("Công bố của Petrolimex ngày 20/06/2024", Hop(Frm, "cbGiaNL").Text)
        Assert.Equal("Quyết định 2941/QĐ-BCT ngày 08/11/2023", Hop(Frm, "cbGiaDien").Text)
        Assert.Equal({"Xăng E5 RON 92-II", "Dầu diezel 0,05S-II", "Cấp điện áp dưới 6 KV, giờ bình thường"}, Ticks)
        Assert.Equal(DialogResult.OK, Frm.DialogResult)
        Assert.Equal({20000.0, 18000.0, 0.0, 1809.0}, {Frm.GiaXang, Frm.GiaDiezel, Frm.GiaMazut, Frm.GiaDien})
        Frm.Destructor()
    End Sub

    ''' <summary>Region 2 of a list with mazut: mazut per litre (x 0.87), and a new tick unticks the other of its kind.</summary>
    <Fact>
    Sub GiaNL_MazutPerLitreAndOneTickPerKind()
        Dim Ticks As String() = Nothing
        Dim Frm As frmGiaNL = Chon(Sub(F, Sheet)
                                       Hop(F, "cbGiaNL").SelectedIndex = 1
                                       Hop(F, "cbVung").SelectedIndex = 1
                                       Sheet.ActiveRowIndex = 1
                                       Sheet.ActiveColumnIndex = 4
                                       Dim Grid As FpSpread = F.Controls("grdGiaNL")
                                       GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Grid, {New KeyEventArgs(Keys.Space)})
                                       Ticks = DaChon(Sheet)
                                   End Sub)
        Assert.Equal({"Xăng RON 95-V", "Dầu diezel 0,05S-II", "Dầu mazut N0 2B (3,5S)", "Cấp điện áp dưới 6 KV, giờ bình thường"}, Ticks)
        Assert.Equal({22536.36, 18400.0, 14181.0, 1809.0}, {Frm.GiaXang, Frm.GiaDiezel, Frm.GiaMazut, Frm.GiaDien})
        Frm.Destructor()
    End Sub

    ''' <summary>Another year lists its own price lists; with nothing ticked "Chấp nhận" gives Cancel and no prices.</summary>
    <Fact>
    Sub GiaNL_NothingTicked_GivesCancel()
        Dim Lists As String() = Nothing
        Dim Frm As frmGiaNL = Chon(Sub(F, Sheet)
                                       Hop(F, "cbNam").SelectedIndex = 1
                                       Lists = Hop(F, "cbGiaNL").Items.Cast(Of String).ToArray()
                                       For R As Integer = 0 To Sheet.RowCount - 1
                                           If True.Equals(Sheet.Cells(R, 4).Value) Then Sheet.Cells(R, 4).Value = False
                                       Next
                                   End Sub)
        Assert.Equal({"Công bố của Petrolimex ngày 21/12/2023"}, Lists)
        Assert.Equal(DialogResult.Cancel, Frm.DialogResult)
        Assert.Equal({0.0, 0.0, 0.0, 0.0}, {Frm.GiaXang, Frm.GiaDiezel, Frm.GiaMazut, Frm.GiaDien})
        Frm.Destructor()
    End Sub

    ''' <summary>The example's job: the browser window opens through the Internet Explorer stand-in, with its menu bar.</summary>
    <Fact>
    Sub MoIE_OpensTheBrowserWindow()
        Assert.Equal(0, cIE.MoIE())
        Dim Ie As Form = Application.OpenForms.Cast(Of Form).Single(Function(F) F.Text = "about:blank - Internet Explorer")
        Assert.True(Ie.Visible AndAlso Ie.MainMenuStrip.Visible)
        Ie.Close()
    End Sub
End Class

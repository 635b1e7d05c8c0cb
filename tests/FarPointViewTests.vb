Imports System.Data
Imports System.Drawing
Imports FarPoint.Win.Spread

''' <summary>The FarPoint stand-in's display, driven by keys and mouse on a shown form.</summary>
Public Class FarPointViewTests
    ''' <summary>Gives the tests the control's own input handlers.</summary>
    Private Class Grid
        Inherits FpSpread
        Sub Press(ByVal Key As Keys)
            OnKeyDown(New KeyEventArgs(Key))
        End Sub
        Sub Type(ByVal Text As String)
            For Each Ch In Text : OnKeyPress(New KeyPressEventArgs(Ch)) : Next
        End Sub
        Sub Click(ByVal P As Point)
            OnMouseDown(New MouseEventArgs(MouseButtons.Left, 1, P.X, P.Y, 0))
            OnMouseUp(New MouseEventArgs(MouseButtons.Left, 1, P.X, P.Y, 0))
        End Sub
    End Class

    ''' <summary>A form showing a grid of two sheets, the first bound to a table of three rows.</summary>
    Private Function Show(ByRef G As Grid, ByRef T As DataTable) As Form
        T = New DataTable
        T.Columns.Add("Ma") : T.Columns.Add("KL", GetType(Double))
        T.Rows.Add("A", 1.0) : T.Rows.Add("B", 2.0) : T.Rows.Add("C", 3.0)
        G = New Grid With {.Dock = DockStyle.Fill}
        G.Sheets.AddRange({New SheetView("Bang"), New SheetView("Khac")})
        G.Sheets(0).DataSource = T
        G.Sheets(0).Protect = False
        Dim F As New Form With {.Width = 400, .Height = 250}
        F.Controls.Add(G)
        F.Show()
        G.Focus()
        Application.DoEvents()
        Return F
    End Function

    <Fact>
    Public Sub TypingAndEnterWriteTheBoundRowAndEscapeDropsTheEdit()
        Dim G As Grid = Nothing, T As DataTable = Nothing
        Using F = Show(G, T)
            Dim Seen As New List(Of String)
            AddHandler G.Change, Sub(s, e) Seen.Add("change " & e.Row & "," & e.Column)
            AddHandler G.EditModeOn, Sub(s, e) Seen.Add("on")
            AddHandler G.EditModeOff, Sub(s, e) Seen.Add("off")
            G.ActiveSheet.SetActiveCell(1, 1)
            G.Type("12")
            Assert.True(G.EditMode)
            G.Press(Keys.Enter)
            Assert.Equal(12.0, CDbl(T.Rows(1)("KL")))
            Assert.Equal({"on", "change 1,1", "off"}, Seen)
            Assert.Equal(1, G.ActiveSheet.ActiveRowIndex)
            G.Press(Keys.F2) : G.Type("5") : G.Press(Keys.Escape)
            Assert.Equal(12.0, CDbl(T.Rows(1)("KL")))
            G.ActiveSheet.Cells(1, 1).Locked = True
            G.ActiveSheet.Protect = True
            G.Type("9")
            Assert.False(G.EditMode)
        End Using
    End Sub

    <Fact>
    Public Sub ArrowKeysMoveTheActiveCellUnlessLeaveCellIsCanceled()
        Dim G As Grid = Nothing, T As DataTable = Nothing
        Using F = Show(G, T)
            Dim Seen As New List(Of String), Cancel As Boolean
            AddHandler G.LeaveCell, Sub(s, e)
                                        Seen.Add("leave " & e.Row & "," & e.Column & ">" & e.NewRow & "," & e.NewColumn)
                                        e.Cancel = Cancel
                                    End Sub
            AddHandler G.EnterCell, Sub(s, e) Seen.Add("enter " & e.Row & "," & e.Column)
            G.Press(Keys.Down) : G.Press(Keys.Right)
            Assert.Equal({"leave 0,0>1,0", "enter 1,0", "leave 1,0>1,1", "enter 1,1"}, Seen)
            Cancel = True
            G.Press(Keys.Up)
            Assert.Equal(1, G.ActiveSheet.ActiveRowIndex)
            Assert.Equal(5, Seen.Count)
        End Using
    End Sub

    <Fact>
    Public Sub ClickingASheetTabSwitchesSheets()
        Dim G As Grid = Nothing, T As DataTable = Nothing
        Using F = Show(G, T)
            Dim Clicked As Integer = -1
            AddHandler G.SheetTabClick, Sub(s, e) Clicked = e.SheetTabIndex
            G.Click(New Point(60, G.ClientSize.Height - 5))
            Assert.Equal(1, Clicked)
            Assert.Equal(1, G.ActiveSheetIndex)
        End Using
    End Sub
End Class

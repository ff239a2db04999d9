Imports TORTERIO.BLL.Forms

Public Class ReportTests
    Public Sub New()
        ' Every test starts with emptied tables and no open forms, so no test sees rows or windows
        ' left by an earlier one.
        TestHost.Reset()
    End Sub

    Private Shared Sub ClickReports(ByVal main As AuftragMain)
        ' Opens a report through the header's "Berichte" button. DoEvents lets the new window
        ' appear before the test looks for it.
        main.panTop.Controls.OfType(Of ucHeader).Single.Controls.OfType(Of Button).First(Function(b) b.Text = "Berichte").PerformClick()
        Application.DoEvents()
    End Sub

    Private Shared Function Reports() As List(Of FReports)
        Return Application.OpenForms.OfType(Of FReports).ToList
    End Function

    Private Shared Sub Click(ByVal frm As Form, ByVal text As String)
        ' Clicks a report window's own button by its caption. The form must hold exactly one
        ' FlowLayoutPanel, or Single throws.
        frm.Controls.OfType(Of FlowLayoutPanel).Single.Controls.OfType(Of Button).First(Function(b) b.Text = text).PerformClick()
        Application.DoEvents()
    End Sub

    <Fact>
    Public Sub ReportsShowListedOrdersAndWindowsAreArranged()
        ' Only user 1's orders with erledigt 0 are expected in the list, so the third order
        ' (erledigt 100) and user 2's order stay out.
        AddStaff(1, 2)
        Dim proj = AddProject("Alpha"), prod = AddProduct("Kartierung", "Neuaufnahme")
        Dim first = AddOrder(1, proj, prod, 202600001), second = AddOrder(1, proj, prod, 202600002)
        AddOrder(1, proj, prod, 202600003, erledigt:=100)
        AddOrder(2, proj, prod, 202600004)
        Dim main = Start(1)

        ClickReports(main)
        Dim report = Reports.Single
        ' The id list starts with the later order, while the grid below shows order numbers
        ' ascending.
        Assert.Equal(second & "," & first, report.SQLParameters("@aufids"))
        Dim shown = report.Controls.OfType(Of DataGridView).Single
        Assert.Equal({202600001, 202600002}, Rows(shown).Select(Function(r) CInt(r("auftragsnummer"))))
        Assert.Equal("Alpha", Rows(shown)(0)("proj_name"))

        ClickReports(main)
        Dim windows = Reports()
        Assert.Equal(2, windows.Count)
        ' Arranging two windows halves the working width: a 1920-pixel area gives lefts 0 and 960,
        ' each window 960 wide.
        Click(windows(1), "Anordnen")
        Dim width = Screen.FromHandle(windows(0).Handle).WorkingArea.Width
        Assert.Equal({0, width \ 2}, windows.Select(Function(w) w.Left).OrderBy(Function(x) x))
        Assert.True(windows.All(Function(w) w.Width = width \ 2))
        Click(windows(0), "Minimieren")
        ' Window state changes pass through the window manager, so Eventually polls instead of
        ' checking once.
        Assert.True(Eventually(Function() windows.All(Function(w) w.WindowState = FormWindowState.Minimized)))
        Click(windows(0), "Wiederherstellen")
        Assert.True(Eventually(Function() windows.All(Function(w) w.WindowState = FormWindowState.Normal)))

        windows(0).Close()
        ' With one window left, arranging gives it the full working width.
        Click(windows(1), "Anordnen")
        Assert.Equal(width, windows(1).Width)
    End Sub

    <Fact>
    Public Sub NoListedOrderGivesMessageAndNoWindow()
        AddStaff(1)
        Dim main = Start(1)
        ' Message presses "OK" and returns every text of the box, so Contains finds the notice
        ' among them.
        Assert.Contains("Keine Aufträge in der aktuellen Auswahl vorhanden!", Message(Sub() ClickReports(main), "OK"))
        Assert.Empty(Reports)
    End Sub

    <Fact>
    Public Sub PersonSearchListsMatchingPersons()
        Dim main = Start(1)
        ' The search dialog is modal. The checks run inside it while it is open and expect one row
        ' whose three columns are joined with "|".
        InDialog(Sub() main.tsbSuchePerson.PerformClick(),
                 Sub(dlg)
                     dlg.Controls.OfType(Of FlowLayoutPanel).Single.Controls.OfType(Of TextBox).Single.Text = "fink"
                     dlg.Controls.OfType(Of FlowLayoutPanel).Single.Controls.OfType(Of Button).Single.PerformClick()
                     Assert.Equal({"Frieda Fink|K102|BAU1"}, Rows(dlg.Controls.OfType(Of DataGridView).Single).Select(Function(r) String.Join("|", r.ItemArray)))
                 End Sub)
    End Sub
End Class

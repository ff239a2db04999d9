Imports TORTERIO.XMLStructure

Public Class OrderListTests
    Public Sub New()
        ' xUnit builds a new instance for each test, so Reset runs before each one.
        TestHost.Reset()
    End Sub

    ''' <summary>
    ''' The default view lists staff 1's orders whose Erledigt is below 100, newest number first,
    ''' with project names decrypted. The sums grid has one row counting those two orders.
    ''' </summary>
    <Fact>
    Public Sub StartShowsOwnOpenOrdersWithDecryptedProjectsAndSums()
        AddStaff(1, 2)
        Dim alpha = AddProject("Alpha"), beta = AddProject("Beta")
        Dim prod = AddProduct("Kartierung", "Neuaufnahme")
        AddOrder(1, alpha, prod, 202600001)
        AddOrder(1, beta, prod, 202600002)
        AddOrder(1, alpha, prod, 202600003, erledigt:=100)
        AddOrder(2, alpha, prod, 202600004)

        Dim main = Start(1)

        Dim listed = Rows(main.dgAuftrag)
        ' The numbers run in descending order, so sequence 2 comes before sequence 1.
        Assert.Equal({202600002, 202600001}, listed.Select(Function(r) CInt(r("auftragsnummer"))))
        Assert.Equal({"Beta", "Alpha"}, listed.Select(Function(r) CStr(r("proj_name"))))
        Dim sums = Rows(main.dgSums)
        Assert.Equal(1, sums.Count)
        Assert.Equal("Anna Albers", sums(0)("name_bearbeiter"))
        Assert.Equal(2, sums(0)("AggCount"))
    End Sub

    ''' <summary>
    ''' With no staff 99, starting must show no message and still set filter index 0 and show the
    ''' sums panel.
    ''' </summary>
    <Fact>
    Public Sub StartWithoutSignedInUserStillSetsUpTheList()
        Dim main As AuftragMain = Nothing
        Assert.Null(Message(Sub() main = Start(99), "OK"))
        Assert.Equal(0, main.tscAuftragFilter.SelectedIndex)
        Assert.False(main.splList.Panel2Collapsed)
    End Sub

    <Fact>
    Public Sub LoadErrorIsShown()
        ' The host form is built for user 1, and then its data source is pointed at a missing
        ' database before the form is shown, so its first load fails.
        Dim frm = Host.Program.CreateHostForm(ConnectionString, "Reports", 1)
        ' Replace is case-sensitive and needs the exact text "Database=garlaren" in
        ' ConnectionString. Without it, the data source keeps the real database and no error
        ' appears.
        XMLProject.ActiveProject.AddDataSource(GarlaRen.My.Settings.DataSource, New TORTERIODataSource(ConnectionString.Replace("Database=garlaren", "Database=fehlt")))
        Assert.Contains("Fehler beim Laden", Message(Sub() frm.Show(), "OK"))
    End Sub

    Private Function Numbers(ByVal main As AuftragMain) As List(Of Integer)
        ' Sorted in ascending order so the checks don't depend on the grid's order.
        Return Rows(main.dgAuftrag).Select(Function(r) CInt(r("auftragsnummer"))).OrderBy(Function(n) n).ToList
    End Function

    ''' <summary>
    ''' For staff 1, who is assigned staff 2, the filter indexes mean: 0 own open, 1 own all, 2
    ''' assigned staff's all, 3 assigned staff's open, 4 own and assigned all, 5 own and assigned
    ''' open.
    ''' </summary>
    <Fact>
    Public Sub MainFilterShowsOwnAssignedAndOpenOrders()
        AddStaff(1, 2, 3)
        Dim proj = AddProject("Alpha"), prod = AddProduct("Kartierung", "Neuaufnahme")
        AddOrder(1, proj, prod, 202600001)
        AddOrder(1, proj, prod, 202600002, erledigt:=100)
        AddOrder(2, proj, prod, 202600003, erledigt:=50)
        AddOrder(2, proj, prod, 202600004, erledigt:=100)
        AddOrder(3, proj, prod, 202600005)
        ' Staff 1 is assigned staff 2, and staff 2 is assigned all staff through -1.
        Db.ExcecuteNonQuery("INSERT INTO ATB_Bearbeiter_zu_Bearbeiter (S_UID, D_UID) VALUES (1, 2), (2, -1)")

        Dim main = Start(1)
        ' Orders 1 and 2 belong to staff 1 (2 is done), orders 3 and 4 to staff 2 (4 is done), and
        ' order 5 to staff 3. So index 5 gives {1, 3}, the open orders of staff 1 and staff 2.
        Dim expected = {({1}), ({1, 2}), ({3, 4}), ({3}), ({1, 2, 3, 4}), ({1, 3})}
        For i = 0 To 5
            main.tscAuftragFilter.SelectedIndex = i
            Assert.Equal(expected(i).Select(Function(n) 202600000 + n), Numbers(main))
        Next

        ' D_UID -1 lets user 2 see the orders of all staff.
        main = Start(2)
        main.tscAuftragFilter.SelectedIndex = 2
        ' Staff 2's own orders 3 and 4 are not among these, so index 2 covers other staff only.
        Assert.Equal({202600001, 202600002, 202600005}, Numbers(main))
    End Sub

    ''' <summary>
    ''' A reload over a lost connection must show a message, empty both grids and disable the
    ''' project filter. The following reload must then work again.
    ''' </summary>
    <Fact>
    Public Sub FailedReloadIsShownAndLeavesNoStaleList()
        AddStaff(1)
        Dim proj = AddProject("Alpha"), prod = AddProduct("Kartierung", "Neuaufnahme")
        AddOrder(1, proj, prod, 202600001)
        Dim main = Start(1)
        ' The plug-in's connection to the database is lost.
        For Each row As DataRow In Db.RunQuery("SELECT ID FROM information_schema.PROCESSLIST WHERE ID<>CONNECTION_ID() AND DB='garlaren'").Rows
            Db.ExcecuteNonQuery("KILL " & row("ID"))
        Next
        Assert.Contains("Fehler beim Laden der Aufträge", Message(Sub() main.tscAuftragFilter.SelectedIndex = 1, "OK"))
        Assert.Empty(main.dgAuftrag.Rows)
        Assert.Empty(main.dgSums.Rows)
        Assert.False(main.tscProjekt.Enabled)

        ' The next reload reconnects.
        main.tscAuftragFilter.SelectedIndex = 0
        Assert.Equal({202600001}, Numbers(main))
    End Sub

    ''' <summary>
    ''' Each column filter narrows the list, the other filter combos then list only the values
    ''' present in the shown orders, and the filters combine.
    ''' </summary>
    <Fact>
    Public Sub ColumnFiltersNarrowListAndOtherCombos()
        AddStaff(1)
        Dim alpha = AddProject("Alpha"), beta = AddProject("Beta")
        ' The apostrophe in "Plan'A" must not break the filtering.
        Dim quoted = AddProduct("Plan'A", "Neuaufnahme"), other = AddProduct("Kartierung", "Pflege")
        AddOrder(1, alpha, quoted, 202600001)
        AddOrder(1, beta, other, 202600002, client:="K102")
        AddOrder(1, beta, quoted, 202600003)

        Dim main = Start(1)
        main.tscTeilprodukt.ComboBox.SelectedIndex = Texts(main.tscTeilprodukt).IndexOf("Plan'A")
        Assert.Equal({202600001, 202600003}, Numbers(main))
        ' Orders 1 and 3 remain and share one client and one type, so each combo has a single
        ' value after its "all" entry.
        Assert.Equal({"Alle Auftraggeber anzeigen...", "Ernst Eckert"}, Texts(main.tscAuftraggeber))
        Assert.Equal({"Alle Auftragstypen anzeigen...", "Neuaufnahme"}, Texts(main.tscAuftragstyp))

        main.tscProjekt.ComboBox.SelectedIndex = Texts(main.tscProjekt).IndexOf("Beta")
        ' The product and project filters combine, and order 3 is the only Plan'A order in Beta.
        Assert.Equal({202600003}, Numbers(main))

        main.tscTeilprodukt.ComboBox.SelectedIndex = 0
        ' Index 0 is the "all" entry, which lifts that filter.
        Assert.Equal({202600002, 202600003}, Numbers(main))
        main.tscProjekt.ComboBox.SelectedIndex = 0
        Assert.Equal({202600001, 202600002, 202600003}, Numbers(main))

        main.tscBearbeiter.ComboBox.SelectedIndex = 1
        ' The client chosen here is the one of order 2, which was created with client K102.
        main.tscAuftraggeber.ComboBox.SelectedIndex = Texts(main.tscAuftraggeber).IndexOf("Frieda Fink")
        Assert.Equal({202600002}, Numbers(main))
        main.tscAuftragstyp.ComboBox.SelectedIndex = Texts(main.tscAuftragstyp).IndexOf("Pflege")
        Assert.Equal({202600002}, Numbers(main))
    End Sub

    ''' <summary>
    ''' The range counts whole days: orders within its first and last day are kept whatever their
    ''' time, orders from the day before or the day after are dropped, and turning the range off
    ''' shows all orders again.
    ''' </summary>
    <Fact>
    Public Sub DateRangeKeepsWholeLastDayAndCanBeSwitchedOff()
        AddStaff(1)
        Dim proj = AddProject("Alpha"), prod = AddProduct("Kartierung", "Neuaufnahme")
        AddOrder(1, proj, prod, 202600001, datum:=#3/1/2026 8:00:00 AM#)
        AddOrder(1, proj, prod, 202600002, datum:=#3/10/2026 11:30:00 PM#)
        AddOrder(1, proj, prod, 202600003, datum:=#3/11/2026 10:00:00 AM#)
        AddOrder(1, proj, prod, 202600004, datum:=#2/28/2026 11:00:00 PM#)
        Dim main = Start(1)

        WhenDialog(Sub(dlg)
                       Dim frm = DirectCast(dlg, FDate)
                       frm.datVon.Value = #3/1/2026 3:00:00 PM#
                       frm.datTo.Value = #3/10/2026 9:00:00 AM#
                       frm.chkEnable.Checked = True
                       Press(frm, "OK")
                   End Sub)
        main.tsbDateRange.PerformClick()
        Assert.True(main.tsbDateRange.Checked)
        ' The chosen start lies later in the day than order 1, and the chosen end earlier than
        ' order 2, yet both orders stay listed.
        Assert.Equal({202600001, 202600002}, Numbers(main))

        WhenDialog(Sub(dlg)
                       DirectCast(dlg, FDate).chkEnable.Checked = False
                       Press(dlg, "OK")
                   End Sub)
        main.tsbDateRange.PerformClick()
        Assert.Equal({202600001, 202600002, 202600003, 202600004}, Numbers(main))
    End Sub

    ''' <summary>Clicks the roll-up checkbox where the list panel shows it, beside the save button; fails when it can't be seen.</summary>
    Private Shared Sub ClickRollUps(ByVal main As AuftragMain)
        Dim chk = main.chkRollUps, save = main.cmdSaveAuftragMngmtAnsicht
        ' The checkbox must be visible and lie wholly inside Panel1's client area.
        Assert.True(chk.Visible AndAlso main.splList.Panel1.ClientRectangle.Contains(chk.Bounds), "not on screen: " & chk.Bounds.ToString)
        ' It must end to the left of the save button and share its bottom edge.
        Assert.True(chk.Right <= save.Left AndAlso chk.Bottom = save.Bottom, "not beside the save button: " & chk.Bounds.ToString)
        ' GetChildAtPoint returns whatever child lies at the checkbox's centre, so a control
        ' covering the checkbox would get the click instead and the test would fail.
        Raise(main.splList.Panel1.GetChildAtPoint(New Drawing.Point(chk.Left + chk.Width \ 2, chk.Top + chk.Height \ 2)), "OnClick", EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' The sums per staff are checked in the open view of own and assigned orders, then again with
    ''' roll-ups on: subtotal rows, coloured rows and collapsing the sums panel.
    ''' </summary>
    <Fact>
    Public Sub SumsByStaffAndRollUpsWithSubtotalColours()
        AddStaff(1, 2)
        Db.ExcecuteNonQuery("INSERT INTO ATB_Bearbeiter_zu_Bearbeiter (S_UID, D_UID) VALUES (1, 2)")
        Dim alpha = AddProject("Alpha"), beta = AddProject("Beta"), prod = AddProduct("Kartierung", "Neuaufnahme")
        AddOrder(1, alpha, prod, 202600001, erledigt:=20, flaeche:=1.5D)
        AddOrder(1, beta, prod, 202600002, erledigt:=40, flaeche:=2D)
        AddOrder(2, alpha, prod, 202600003, erledigt:=90, flaeche:=4D)
        Dim main = Start(1)
        main.tscAuftragFilter.SelectedIndex = 5

        Dim sums = Rows(main.dgSums)
        Assert.Equal({"Anna Albers", "Bernd Brandt"}, sums.Select(Function(r) CStr(r("name_bearbeiter"))))
        ' Staff 1's 3.5 is 1.5 plus 2 from their two orders.
        Assert.Equal({3.5D, 4D}, sums.Select(Function(r) CDec(r("sumFL"))))
        ' Staff 1's 30 is the mean of 20 and 40, not their total.
        Assert.Equal({30, 90}, sums.Select(Function(r) CInt(r("sumERG"))))

        ClickRollUps(main)
        sums = Rows(main.dgSums)
        ' Per staff member and project: the order, then its subtotals; each staff total, and the grand total last.
        Assert.Equal(12, sums.Count)
        ' Row 6, with a count of 2, closes staff 1, and row 11, with a count of 3, is the grand
        ' total.
        Assert.Equal({1, 1, 1, 1, 1, 1, 2, 1, 1, 1, 1, 3}, sums.Select(Function(r) CInt(r("AggCount"))))
        Dim colours = Enumerable.Range(0, sums.Count).Select(Function(i)
                                                                   ' Reading FormattedValue makes the grid format the
                                                                   ' cell and raise CellFormatting before the row's
                                                                   ' colour is read.
                                                                   Dim unused = main.dgSums.Rows(i).Cells(0).FormattedValue
                                                                   Return main.dgSums.Rows(i).DefaultCellStyle.BackColor
                                                               End Function).ToList
        Assert.Equal(Drawing.Color.Silver, colours(1))
        Assert.Equal(Drawing.Color.LightGreen, colours(6))
        Assert.Equal(Drawing.Color.LightGreen, colours(11))
        ' Order rows keep Color.Empty, subtotals are Silver, and the staff and grand totals are
        ' LightGreen.
        Assert.Equal(Drawing.Color.Empty, colours(0))

        ClickRollUps(main)
        ' A second click turns roll-ups off, going back to one row per staff member.
        Assert.Equal(2, main.dgSums.Rows.Count)

        Raise(main.lnkExpand, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(Nothing))
        Assert.True(main.splList.Panel2Collapsed)
        ' Collapsing the panel hides the checkbox with it; expanding again and clicking the
        ' checkbox brings back the 12 roll-up rows.
        Assert.False(main.chkRollUps.Visible)
        Assert.Equal("Summen anzeigen...", main.lnkExpand.Text)
        Raise(main.lnkExpand, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(Nothing))
        ClickRollUps(main)
        Assert.Equal(12, main.dgSums.Rows.Count)
    End Sub

    ''' <summary>
    ''' Delete asks first: No keeps both orders, and Yes removes the selected one.
    ''' </summary>
    <Fact>
    Public Sub DeleteAsksAndRemovesOnlyOnYes()
        AddStaff(1)
        Dim proj = AddProject("Alpha"), prod = AddProduct("Kartierung", "Neuaufnahme")
        AddOrder(1, proj, prod, 202600001)
        AddOrder(1, proj, prod, 202600002)
        Dim main = Start(1)
        ' Row 0 is order 2, since the list runs newest first.
        SelectRow(main.dgAuftrag, 0)

        WhenDialog(Sub(dlg) Press(dlg, "No"))
        main.tsbDelete.PerformClick()
        Assert.Equal(2L, Db.GetValue("SELECT COUNT(*) FROM ATB_Auftragserfassung"))

        WhenDialog(Sub(dlg) Press(dlg, "Yes"))
        main.tsbDelete.PerformClick()
        Assert.Equal({202600001}, Numbers(main))
        Assert.Equal(202600001, Db.GetValue("SELECT Auftragsnummer FROM ATB_Auftragserfassung"))
    End Sub

    <Fact>
    Public Sub SelectingAnOrderShowsItsDescription()
        AddStaff(1)
        Dim proj = AddProject("Alpha"), prod = AddProduct("Kartierung", "Neuaufnahme")
        AddOrder(1, proj, prod, 202600001, desc:="Erste Beschreibung")
        AddOrder(1, proj, prod, 202600002, desc:="Zweite Beschreibung")
        Dim main = Start(1)
        SelectRow(main.dgAuftrag, 1)
        Assert.Equal("Erste Beschreibung", main.txtBeschreibung.Text)
    End Sub

    ''' <summary>
    ''' The column widths and order that staff 1 saves come back on their next start, while staff 2
    ''' still gets the designed layout.
    ''' </summary>
    <Fact>
    Public Sub SavedLayoutIsAppliedForThatUserOnly()
        AddStaff(1, 2)
        Dim main = Start(1)
        Dim layout = Function(m As AuftragMain) m.dgAuftrag.Columns.Cast(Of DataGridViewColumn).Select(Function(c) c.Width & "/" & c.DisplayIndex).ToList
        Dim designed = layout(main)
        main.colProjName.Width = 222
        main.colProjName.DisplayIndex = 2
        Dim saved = layout(main)
        ' Answers the box that the save shows.
        WhenDialog(Sub(dlg) Press(dlg, "OK"))
        main.cmdSaveAuftragMngmtAnsicht.PerformClick()

        Assert.Equal(saved, layout(Start(1)))
        Assert.Equal(designed, layout(Start(2)))
    End Sub

    ''' <summary>
    ''' Staff 1 sees every button and editor icon. Staff 3 lacks the staff and assignment buttons,
    ''' the add-on separator and the product icons, but keeps the project icon. Staff 4 can't
    ''' create, edit or delete orders, not even through the number link.
    ''' </summary>
    <Fact>
    Public Sub RightsGateButtonsLinkAndEditorIcons()
        AddStaff(1, 3, 4)
        Dim proj = AddProject("Alpha"), prod = AddProduct("Kartierung", "Neuaufnahme")
        ' The orders for staff 4 and staff 3 give each of them a row to select.
        AddOrder(4, proj, prod, 202600001)
        AddOrder(3, proj, prod, 202600002)

        Dim main = Start(1)
        Assert.True({main.tsbNew.Visible, main.tsbEditUsers.Visible, main.tsbEditUser2User.Visible, main.tsbUser2Project.Visible, main.tsepAddOns.Visible}.All(Function(v) v))
        main.tsbNew.PerformClick()
        Dim editor = main.panMain.Controls.OfType(Of ucAuftragEdit).Single
        Assert.True(editor.picEditProjects.Visible AndAlso editor.picTeilprodukt.Visible AndAlso editor.picAuftragstyp.Visible)

        main = Start(3)
        Assert.False(main.tsbEditUsers.Visible Or main.tsbEditUser2User.Visible Or main.tsbUser2Project.Visible Or main.tsepAddOns.Visible)
        main.tsbNew.PerformClick()
        editor = main.panMain.Controls.OfType(Of ucAuftragEdit).Single
        Assert.True(editor.picEditProjects.Visible)
        Assert.False(editor.picTeilprodukt.Visible Or editor.picAuftragstyp.Visible)

        main = Start(4)
        Assert.False(main.tsbNew.Enabled)
        SelectRow(main.dgAuftrag, 0)
        Assert.False(main.tsbEdit.Enabled Or main.tsbDelete.Enabled)
        Raise(main.dgAuftrag, "OnCellContentClick", New DataGridViewCellEventArgs(main.colAuftragsnummer.Index, 0))
        ' The link click opens no editor for staff 4.
        Assert.Empty(main.panMain.Controls.OfType(Of ucAuftragEdit))
    End Sub
End Class

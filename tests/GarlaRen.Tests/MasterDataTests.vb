Imports TORTERIO.Crypto

''' <summary>
''' Each test opens a master-data dialog from the main form or from the order editor's icons, works
''' its controls as a user would, and then checks the dialog's lists and the rows left in the
''' database.
''' </summary>
Public Class MasterDataTests
    Public Sub New()
        ' xUnit creates a new instance of the class for every test, so TestHost.Reset runs before
        ' each one.
        TestHost.Reset()
    End Sub

    ''' <summary>
    ''' Gives one string per row, in display order, by joining the texts of all its sub-items with
    ''' "|". SubItems starts with the item's own text, so a row with four columns reads like
    ''' "1|P001|name|mail".
    ''' </summary>
    Private Shared Function ListTexts(ByVal lst As ListView) As List(Of String)
        Return lst.Items.Cast(Of ListViewItem).Select(Function(i) String.Join("|", i.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text))).ToList
    End Function

    Private Shared Function Items(ByVal ctl As ListControl) As List(Of String)
        ' The cast to IList gives both branches of If a common type, since the ComboBox and
        ' ListBox item collections are different classes. Any ListControl that is not a ComboBox
        ' has to be a ListBox, or the DirectCast throws.
        Dim list As IList = If(TypeOf ctl Is ComboBox, CType(DirectCast(ctl, ComboBox).Items, IList), DirectCast(ctl, ListBox).Items)
        ' GetItemText applies the control's DisplayMember, so the strings are what the user sees
        ' rather than the bound objects.
        Return list.Cast(Of Object).Select(Function(o) ctl.GetItemText(o)).ToList
    End Function

    Private Shared Function Decrypted(ByVal sql As String) As List(Of String)
        ' Every column of every row is decrypted with the test key and joined with "|". The rows
        ' are then sorted so that comparisons don't depend on the query's row order. A project
        ' whose description decrypts to nothing reads as its name followed by a bare "|".
        Return Db.RunQuery(sql).Rows.Cast(Of DataRow).Select(Function(r) String.Join("|", r.ItemArray.Select(Function(v) AESCrypto.Decrypt(v, Key)))).OrderBy(Function(t) t).ToList
    End Function

    ''' <summary>
    ''' Opens a new order in the editor and clicks one of its icons inside InDialog, so work
    ''' receives the dialog that icon opens.
    ''' </summary>
    Private Shared Sub OpenEditorIcon(ByVal main As AuftragMain, ByVal icon As String, ByVal work As Action(Of Form))
        main.tsbNew.PerformClick()
        ' Lets pending messages run before looking for the editor, which Single requires to be
        ' present exactly once.
        Application.DoEvents()
        Dim ed = main.panMain.Controls.OfType(Of ucAuftragEdit).Single
        ' Only "projects" picks the projects icon; any other value, such as "products", clicks the
        ' part-product icon.
        InDialog(Sub() Raise(If(icon = "projects", ed.picEditProjects, ed.picTeilprodukt), "OnClick", EventArgs.Empty), work)
    End Sub

    ''' <summary>
    ''' Staff 1 starts as the only listed user and owns an order, so the dialog must refuse to
    ''' delete them. The newly added staff 2 can be removed again.
    ''' </summary>
    <Fact>
    Public Sub StaffAddAndDelete()
        AddStaff(1)
        Dim proj = AddProject("Alpha"), prod = AddProduct("Kartierung", "Neuaufnahme")
        AddOrder(1, proj, prod, 202600001)
        Dim main = Start(1)
        InDialog(Sub() main.tsbEditUsers.PerformClick(),
                 Sub(dlg)
                     Dim frm = DirectCast(dlg, FBearbeiter)
                     ' The combo offers only the staff not yet in the list, after its placeholder.
                     Assert.Equal({"Bitte wählen...", "Bernd Brandt", "Clara Conrad", "Dieter Dahl"}, Items(frm.cmbUsers))
                     Assert.Equal({"1|P001|Anna Albers|anna.albers@example.org"}, ListTexts(frm.lstUser))

                     Assert.Contains("Bitte wählen Sie zuerst einen Bearbeiter aus!", Message(Sub() frm.cmdAdd.PerformClick(), "OK"))
                     ' SelectedValue takes a user id, so this picks staff 2.
                     frm.cmbUsers.SelectedValue = 2
                     frm.cmdAdd.PerformClick()
                     ' Adding moves the user out of the combo and into the list.
                     Assert.Equal({"Bitte wählen...", "Clara Conrad", "Dieter Dahl"}, Items(frm.cmbUsers))
                     Assert.Equal(2, frm.lstUser.Items.Count)

                     ' Item 0 is staff 1, and their order makes the delete fail.
                     frm.lstUser.Items(0).Selected = True
                     Assert.Contains("Bearbeiter kann nicht gelöscht werden", Message(Sub() frm.cmdDelete.PerformClick(), "OK"))
                     frm.lstUser.Items(1).Selected = True
                     ' Answering "Yes" confirms the delete; the deleted user goes back into the
                     ' combo.
                     Assert.Contains("wirklich löschen", Message(Sub() frm.cmdDelete.PerformClick(), "Yes"))
                     Assert.Equal({"1|P001|Anna Albers|anna.albers@example.org"}, ListTexts(frm.lstUser))
                     Assert.Contains("Bernd Brandt", Items(frm.cmbUsers))
                 End Sub)
        ' After the dialog closes, only staff 1 is left in ATB_Bearbeiter.
        Assert.Equal({1}, Db.RunQuery("SELECT UID FROM ATB_Bearbeiter").Rows.Cast(Of DataRow).Select(Function(r) CInt(r(0))))
    End Sub

    ''' <summary>
    ''' Delete must be off whenever the list has no selection, both after a delete and after an add
    ''' that reloads the list.
    ''' </summary>
    <Fact>
    Public Sub DeleteIsOffOnceNoStaffIsSelected()
        AddStaff(1, 2)
        Dim main = Start(1)
        InDialog(Sub() main.tsbEditUsers.PerformClick(),
                 Sub(dlg)
                     Dim frm = DirectCast(dlg, FBearbeiter)
                     frm.lstUser.Items(1).Selected = True
                     Message(Sub() frm.cmdDelete.PerformClick(), "Yes")
                     ' The deleted row was the selected one, so nothing stays selected.
                     Assert.False(frm.cmdDelete.Enabled)
                     frm.lstUser.Items(0).Selected = True
                     frm.cmbUsers.SelectedValue = 3
                     ' Staff 3 is added while item 0 is selected; the add leaves no row selected,
                     ' so Delete has to be off again.
                     frm.cmdAdd.PerformClick()
                     Assert.False(frm.cmdDelete.Enabled)
                 End Sub)
    End Sub

    ''' <summary>
    ''' Assigning staff 2, and later all staff, to staff 1 changes which orders the main form's
    ''' filter index 2 shows.
    ''' </summary>
    <Fact>
    Public Sub StaffToStaffAssignments()
        AddStaff(1, 2, 3)
        Dim proj = AddProject("Alpha"), prod = AddProduct("Kartierung", "Neuaufnahme")
        AddOrder(2, proj, prod, 202600002)
        AddOrder(3, proj, prod, 202600003)
        Dim main = Start(1)
        InDialog(Sub() main.tsbEditUser2User.PerformClick(),
                 Sub(dlg)
                     Dim frm = DirectCast(dlg, FBearbeiter2Bearb)
                     frm.cmbBearbSrc.SelectedValue = 1
                     ' The source user is left out of the target combo, and "Alle Bearbeiter"
                     ' stands first.
                     Assert.Equal({"Alle Bearbeiter", "Bernd Brandt", "Clara Conrad"}, Items(frm.cmbBearbDest))
                     frm.cmbBearbDest.SelectedValue = 2
                     ' An assigned user leaves the combo and shows in the list.
                     frm.cmdZuw.PerformClick()
                     Assert.Equal({"Bernd Brandt"}, Items(frm.lstBearb))
                     Assert.Equal({"Alle Bearbeiter", "Clara Conrad"}, Items(frm.cmbBearbDest))
                 End Sub)
        main.tscAuftragFilter.SelectedIndex = 2
        ' Staff 1 has no orders, so index 2 shows only the order of the assigned staff 2 and not
        ' that of staff 3.
        Assert.Equal({202600002}, Rows(main.dgAuftrag).Select(Function(r) CInt(r("auftragsnummer"))))

        InDialog(Sub() main.tsbEditUser2User.PerformClick(),
                 Sub(dlg)
                     Dim frm = DirectCast(dlg, FBearbeiter2Bearb)
                     frm.cmbBearbSrc.SelectedValue = 1
                     ' Value -1 is the "Alle Bearbeiter" entry.
                     frm.cmbBearbDest.SelectedValue = -1
                     frm.cmdZuw.PerformClick()
                     ' With "all" assigned, the combo keeps only staff 3, the one user who is
                     ' neither assigned nor the source.
                     Assert.Equal({"Clara Conrad"}, Items(frm.cmbBearbDest))
                     Assert.Equal({"Alle Bearbeiter", "Bernd Brandt"}, Items(frm.lstBearb))
                     frm.lstBearb.SelectedValue = 2
                     ' Removing staff 2 leaves the "all" entry, which still covers every user.
                     frm.cmdDelete.PerformClick()
                     Assert.Equal({"Alle Bearbeiter"}, Items(frm.lstBearb))
                 End Sub)
        ' Going through index 4 makes index 2 a real change again. Setting the index the combo
        ' already has would not raise SelectedIndexChanged, so the list would not reload.
        main.tscAuftragFilter.SelectedIndex = 4
        main.tscAuftragFilter.SelectedIndex = 2
        ' Through the "all" entry, staff 1 now sees the orders of both staff 2 and staff 3.
        Assert.Equal({202600002, 202600003}, Rows(main.dgAuftrag).Select(Function(r) CInt(r("auftragsnummer"))).OrderBy(Function(n) n))
    End Sub

    ''' <summary>
    ''' Projects assigned to a user are either included or excluded, and a double-click switches
    ''' between the two. The order editor then offers only the included projects.
    ''' </summary>
    <Fact>
    Public Sub StaffToProjectIncludesAndExcludes()
        AddStaff(1)
        ' The projects are created out of name order to show that the combo sorts by name rather
        ' than by id.
        Dim beta = AddProject("Beta"), alpha = AddProject("Alpha"), gamma = AddProject("Gamma")
        Dim main = Start(1)
        InDialog(Sub() main.tsbUser2Project.PerformClick(),
                 Sub(dlg)
                     Dim frm = DirectCast(dlg, FBearbeiter2Projekt)
                     frm.cmbBear.SelectedValue = 1
                     Assert.Equal({"Alpha", "Beta", "Gamma"}, Items(frm.cmbProjekt))
                     frm.cmbProjekt.SelectedValue = beta
                     frm.cmdZuw.PerformClick()
                     frm.cmbProjekt.SelectedValue = gamma
                     frm.cmdZuw.PerformClick()
                     Assert.Equal({"Alpha"}, Items(frm.cmbProjekt))
                     ' Assigned projects leave the combo, and the list shows each one with its
                     ' state in brackets.
                     Assert.Equal({"Beta (Aufgenommen)", "Gamma (Aufgenommen)"}, Items(frm.lstProjekt))

                     frm.lstProjekt.SelectedValue = gamma
                     Assert.True(ShowsCurrentState(frm.lstProjekt))
                     ' A left double-click at (5,5) turns the selected Gamma from included to
                     ' excluded.
                     Raise(frm.lstProjekt, "OnMouseDoubleClick", New MouseEventArgs(MouseButtons.Left, 2, 5, 5, 0))
                     Assert.Equal({"Beta (Aufgenommen)", "Gamma (Nicht aufgenommen)"}, Items(frm.lstProjekt))
                     Assert.True(ShowsCurrentState(frm.lstProjekt), "the list still shows the old text")
                 End Sub)
        ' The excluded state is stored as Aufnehmen false for Gamma.
        Assert.Equal(False, Db.GetValue("SELECT Aufnehmen FROM ATB_Bearbeiter_zu_Projekt WHERE [Projekt-id]=@p", Db.GetNewParameter("p", gamma)))

        ' The editor lists the included projects only, without the excluded one.
        OpenEditorIcon(main, "projects", Sub(dlg) Return)
        Dim ed = main.panMain.Controls.OfType(Of ucAuftragEdit).Single
        Assert.Equal({"Bitte wählen...", "Beta"}, Items(ed.cmbProjekt))

        InDialog(Sub() main.tsbUser2Project.PerformClick(),
                 Sub(dlg)
                     Dim frm = DirectCast(dlg, FBearbeiter2Projekt)
                     frm.cmbBear.SelectedValue = 1
                     frm.lstProjekt.SelectedValue = beta
                     ' Deleting the assignment of Beta leaves only Gamma, both in the list and in
                     ' the table.
                     frm.cmdDelete.PerformClick()
                     Assert.Equal({"Gamma (Nicht aufgenommen)"}, Items(frm.lstProjekt))
                 End Sub)
        Assert.Equal(1L, Db.GetValue("SELECT COUNT(*) FROM ATB_Bearbeiter_zu_Projekt"))
    End Sub

    ''' <summary>
    ''' Add checks the name rules, and Delete is refused for a project that has orders. Merging
    ''' moves the orders from a source project to a target, and then the source is removed.
    ''' </summary>
    <Fact>
    Public Sub ProjectsAddDeleteEditAndMerge()
        AddStaff(1)
        Dim prod = AddProduct("Kartierung", "Neuaufnahme")
        Dim used = AddProject("Benutzt"), other = AddProject("Zweit")
        ' Only "Benutzt" has an order; "Zweit" starts empty and receives that order through the
        ' merge.
        Dim ordered = AddOrder(1, used, prod, 202600001)
        Dim main = Start(1)
        OpenEditorIcon(main, "projects",
            Sub(dlg)
                Dim frm = DirectCast(dlg, FProjekte)
                frm.cmbProjects.Text = "Neubau"
                frm.txtDesc.Text = "Beschreibung eins"
                Assert.Contains("erfoldreich angelegt", Message(Sub() frm.cmdAdd.PerformClick(), "OK"))
                frm.cmbProjects.Text = "NEUBAU"
                ' The duplicate check ignores case, so "NEUBAU" clashes with "Neubau".
                Assert.Contains("exsistiert bereits", Message(Sub() frm.cmdAdd.PerformClick(), "OK"))
                frm.cmbProjects.Text = ""
                Assert.Contains("muß bitte ausfüllt werden", Message(Sub() frm.cmdAdd.PerformClick(), "OK"))
                ' The list stays sorted by name, so the new project sits between the two old ones.
                Assert.Equal({"Benutzt", "Neubau", "Zweit"}, ListTexts(frm.lstProjekte))

                frm.lstProjekte.Items(0).Selected = True
                Assert.Contains("noch Aufträge zugewiesen", Message(Sub() frm.cmdDelete.PerformClick(), "OK"))

                frm.lstProjekte.Items(1).Selected = True
                ' Selecting a project fills txtDesc with its stored description.
                Assert.Equal("Beschreibung eins", frm.txtDesc.Text)

                ' Merge "Benutzt" into "Zweit"; a cancelled merge first clears the marks.
                frm.lstProjekte.Items(2).Selected = True
                frm.mnuDestProj.PerformClick()
                frm.lstProjekte.Items(0).Selected = True
                frm.mnuSrcProjects.PerformClick()
                ' A marked source is shown in LightCoral; cancelling resets it to White and turns
                ' the merge entry off.
                Assert.Equal(Drawing.Color.LightCoral, frm.lstProjekte.Items(0).BackColor)
                frm.mnuCancelUnion.PerformClick()
                Assert.Equal(Drawing.Color.White, frm.lstProjekte.Items(0).BackColor)
                Assert.False(frm.mnuProjektUnion.Enabled)
                frm.lstProjekte.Items(2).Selected = True
                frm.mnuDestProj.PerformClick()
                frm.lstProjekte.Items(0).Selected = True
                frm.mnuSrcProjects.PerformClick()
                ' Item 2 is the target and item 0 the source; after the merge, the source row is
                ' gone.
                frm.mnuProjektUnion.PerformClick()
                Assert.Equal({"Neubau", "Zweit"}, ListTexts(frm.lstProjekte))

                frm.lstProjekte.Items(0).Selected = True
                ' Item 0 is now "Neubau", which has no orders, so the delete only asks for
                ' confirmation.
                Assert.Contains("wirklich löschen", Message(Sub() frm.cmdDelete.PerformClick(), "Yes"))

            End Sub)
        ' Only the merge target is left, with no description.
        Assert.Equal({"Zweit|"}, Decrypted("SELECT Name, Beschreibung FROM ATB_Projekte"))
        ' The order that belonged to "Benutzt" now points at the target's id.
        Assert.Equal(other, Db.GetValue("SELECT [Projekt-id] FROM ATB_Auftragserfassung"))
    End Sub

    ''' <summary>
    ''' The menu stops a project from being source and target at once. The merge moves every order
    ''' of the source to the target.
    ''' </summary>
    <Fact>
    Public Sub MergeKeepsTheTargetProject()
        AddStaff(1)
        Dim prod = AddProduct("Kartierung", "Neuaufnahme")
        Dim quelle = AddProject("Quelle"), ziel = AddProject("Ziel")
        AddOrder(1, quelle, prod, 202600001)
        AddOrder(1, ziel, prod, 202600002)
        Dim main = Start(1)
        OpenEditorIcon(main, "projects",
            Sub(dlg)
                Dim frm = DirectCast(dlg, FProjekte)
                ' A source can't become the target, nor the target a source.
                frm.lstProjekte.Items(1).Selected = True
                frm.mnuSrcProjects.PerformClick()
                frm.mnuDestProj.PerformClick()
                ' Ziel is already a source, so it is not taken as the target and the Tag stays
                ' Nothing.
                Assert.Null(frm.mnuDestProj.Tag)
                frm.mnuCancelUnion.PerformClick()
                frm.mnuDestProj.PerformClick()
                frm.mnuSrcProjects.PerformClick()
                ' Once Ziel is the target, the source menu gets no entry for it.
                Assert.Equal(0, frm.mnuSrcProjects.DropDownItems.Count)
                frm.lstProjekte.Items(0).Selected = True
                frm.mnuSrcProjects.PerformClick()
                frm.mnuProjektUnion.PerformClick()
                Assert.Equal({"Ziel"}, ListTexts(frm.lstProjekte))
            End Sub)
        Assert.Equal({"Ziel|"}, Decrypted("SELECT Name, Beschreibung FROM ATB_Projekte"))
        ' Both orders now refer to Ziel's id.
        Assert.Equal({ziel, ziel}, Db.RunQuery("SELECT [Projekt-id] FROM ATB_Auftragserfassung").Rows.Cast(Of DataRow).Select(Function(r) CInt(r(0))))
    End Sub

    ''' <summary>
    ''' As in the staff dialog, Delete must be off whenever no project row is selected, both after a
    ''' delete and after an add.
    ''' </summary>
    <Fact>
    Public Sub DeleteIsOffOnceNoProjectIsSelected()
        AddStaff(1)
        AddProject("Alpha") : AddProject("Beta")
        Dim main = Start(1)
        OpenEditorIcon(main, "projects",
            Sub(dlg)
                Dim frm = DirectCast(dlg, FProjekte)
                frm.lstProjekte.Items(1).Selected = True
                Message(Sub() frm.cmdDelete.PerformClick(), "Yes")
                Assert.False(frm.cmdDelete.Enabled)
                frm.lstProjekte.Items(0).Selected = True
                frm.cmbProjects.Text = "Gamma"
                Message(Sub() frm.cmdAdd.PerformClick(), "OK")
                Assert.False(frm.cmdDelete.Enabled)
            End Sub)
    End Sub

    ''' <summary>
    ''' Picking a construction project adds a project named "name (number)", and adding the same one
    ''' a second time is refused.
    ''' </summary>
    <Fact>
    Public Sub AddsProjectFromConstructionProjectOnce()
        AddStaff(1)
        Dim main = Start(1)
        OpenEditorIcon(main, "projects",
            Sub(dlg)
                Dim frm = DirectCast(dlg, FProjekte)
                Assert.Equal({"Bitte wählen...", "1001 Neubau Rathaus", "1002 Sanierung Schule"}, Items(frm.cmbBaupProjekte))
                ' The add button stays off while the placeholder is selected.
                Assert.False(frm.cmdAddBaup.Enabled)
                frm.cmbBaupProjekte.SelectedIndex = 2
                Assert.True(frm.cmdAddBaup.Enabled)
                Assert.Contains("erfoldreich angelegt", Message(Sub() frm.cmdAddBaup.PerformClick(), "OK"))
                Assert.Contains("exsistiert bereits", Message(Sub() frm.cmdAddBaup.PerformClick(), "OK"))
                ' The entry "1002 Sanierung Schule" is stored as "Sanierung Schule (1002)", with
                ' the number moved behind the name in brackets.
                Assert.Equal({"Sanierung Schule (1002)"}, ListTexts(frm.lstProjekte))
                Assert.Equal({"Bitte einen Namen eingeben", "Sanierung Schule (1002)"}, Items(frm.cmbProjects))
            End Sub)
        Assert.Equal({"Sanierung Schule (1002)|"}, Decrypted("SELECT Name, Beschreibung FROM ATB_Projekte"))
        ' After the dialog closes, the open editor's project combo also lists the new project.
        Assert.Equal({"Bitte wählen...", "Sanierung Schule (1002)"}, Items(main.panMain.Controls.OfType(Of ucAuftragEdit).Single.cmbProjekt))
    End Sub

    ''' <summary>
    ''' On OK, the text editor opened by cmdEditText writes its text as the project's stored
    ''' description.
    ''' </summary>
    <Fact>
    Public Sub EditedDescriptionIsStored()
        AddStaff(1)
        AddProject("Alpha", "alt")
        Dim main = Start(1)
        OpenEditorIcon(main, "projects",
            Sub(dlg)
                Dim frm = DirectCast(dlg, FProjekte)
                frm.lstProjekte.Items(0).Selected = True
                ' The handler is set before the click, since the click is what opens the text
                ' editor.
                WhenDialog(Sub(edit)
                               DirectCast(edit, FTextEdit).txtEdit.Text = "neu"
                               Press(edit, "OK")
                           End Sub)
                frm.cmdEditText.PerformClick()
            End Sub)
        Assert.Equal({"Alpha|neu"}, Decrypted("SELECT Name, Beschreibung FROM ATB_Projekte"))
    End Sub

    ''' <summary>
    ''' Products are pairs of part product and order type. A pair that an order uses can't be
    ''' deleted, while an unused pair is deleted without a question.
    ''' </summary>
    <Fact>
    Public Sub ProductCatalogueAddAndDelete()
        AddStaff(1)
        Dim used = AddProduct("Kartierung", "Neuaufnahme")
        AddOrder(1, AddProject("Alpha"), used, 202600001)
        Dim main = Start(1)
        OpenEditorIcon(main, "products",
            Sub(dlg)
                Dim frm = DirectCast(dlg, FTeilprodukt)
                frm.cmbTeilprodukt.Text = "Kartierung"
                frm.cmbAuftragstyp.Text = "Pflege"
                frm.cmdCreate.PerformClick()
                Assert.Equal({"Kartierung|Neuaufnahme", "Kartierung|Pflege"}, ListTexts(frm.lstItems))
                frm.cmbTeilprodukt.Text = "Kartierung"
                frm.cmbAuftragstyp.Text = "Pflege"
                ' Entering the same pair again is refused.
                Assert.Contains("bereits ein Produkt", Message(Sub() frm.cmdCreate.PerformClick(), "OK"))
                frm.cmbAuftragstyp.Text = " "
                ' A type that is only a blank counts as missing.
                Assert.Contains("vollständig aus", Message(Sub() frm.cmdCreate.PerformClick(), "OK"))

                frm.lstItems.Items(0).Selected = True
                Assert.Contains("wird noch verwendet", Message(Sub() frm.cmdDelete.PerformClick(), "OK"))
                frm.lstItems.Items(1).Selected = True
                ' No confirmation is shown, and after the delete no row is selected, so Delete is
                ' off.
                frm.cmdDelete.PerformClick()
                Assert.Equal({"Kartierung|Neuaufnahme"}, ListTexts(frm.lstItems))
                Assert.False(frm.cmdDelete.Enabled)
            End Sub)
        ' The table holds the remaining pair, stored encrypted.
        Assert.Equal({"Kartierung|Neuaufnahme"}, Decrypted("SELECT Teilprodukt, Auftragstyp FROM ATB_Produktkatalog"))
    End Sub

    ''' <summary>
    ''' A catalogue row that can't be decrypted makes the reload after Create fail. The dialog must
    ''' report this and show an empty list rather than the old rows.
    ''' </summary>
    <Fact>
    Public Sub FailedReloadOfCatalogueIsShown()
        AddStaff(1)
        AddProduct("Kartierung", "Neuaufnahme")
        Dim main = Start(1)
        OpenEditorIcon(main, "products",
            Sub(dlg)
                Dim frm = DirectCast(dlg, FTeilprodukt)
                ' Another program stores a row it did not encrypt.
                Db.ExcecuteNonQuery("INSERT INTO ATB_Produktkatalog (Teilprodukt, Auftragstyp) VALUES ('Vermessung', 'Absteckung')")
                frm.cmbTeilprodukt.Text = "Kartierung"
                frm.cmbAuftragstyp.Text = "Pflege"
                Assert.Contains("Fehler beim Laden der Produkte", Message(Sub() frm.cmdCreate.PerformClick(), "OK"))
                Assert.Empty(frm.lstItems.Items)
                ' The plain row is removed before the dialog closes, so no later load in this test
                ' meets it.
                Db.ExcecuteNonQuery("DELETE FROM ATB_Produktkatalog WHERE Teilprodukt='Vermessung'")
            End Sub)
    End Sub
End Class

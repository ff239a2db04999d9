Imports TORTERIO.Crypto

''' <summary>
''' Every test starts from staff 1 and 2, the projects Alpha, Beta and Gamma, and three products,
''' two of which share the part product Kartierung.
''' </summary>
Public Class OrderEditorTests
    ''' <summary>
    ''' These are the ids returned by AddProject and AddProduct, used as SelectedValue for the
    ''' editor's combos.
    ''' </summary>
    Private ReadOnly m_Alpha, m_Beta, m_Gamma, m_Pflege As Integer

    Public Sub New()
        TestHost.Reset()
        AddStaff(1, 2)
        m_Alpha = AddProject("Alpha") : m_Beta = AddProject("Beta") : m_Gamma = AddProject("Gamma")
        AddProduct("Kartierung", "Neuaufnahme")
        m_Pflege = AddProduct("Kartierung", "Pflege")
        AddProduct("Vermessung", "Absteckung")
    End Sub

    Private Shared Function Editor(ByVal main As AuftragMain) As ucAuftragEdit
        Application.DoEvents()
        ' DoEvents first lets a closed editor leave panMain; a result of Nothing means no editor
        ' is open.
        Return main.panMain.Controls.OfType(Of ucAuftragEdit).SingleOrDefault
    End Function

    Private Shared Function Items(ByVal cmb As ComboBox) As List(Of String)
        Return Enumerable.Range(0, cmb.Items.Count).Select(Function(i) cmb.GetItemText(cmb.Items(i))).ToList
    End Function

    ''' <summary>
    ''' The part product is set before the order type, because the type combo lists only the types
    ''' of the chosen part product.
    ''' </summary>
    Private Shared Sub Fill(ByVal ed As ucAuftragEdit, ByVal client As String, ByVal proj As Integer, ByVal teil As String, ByVal typ As Integer)
        ed.cmbAuftraggeber.SelectedValue = client
        ed.cmbProjekt.SelectedValue = proj
        ed.cmbTeilprodukt.SelectedValue = teil
        ed.cmbAuftragstyp.SelectedValue = typ
    End Sub

    Private Shared Function Count() As Long
        ' Returned as Long, so the tests compare it with 1L and 0L.
        Return Db.GetValue("SELECT COUNT(*) FROM ATB_Auftragserfassung")
    End Function

    ''' <summary>
    ''' In year Y, a new order gets Y*100000+1 even when last year reached a higher sequence, and
    ''' the next order gets Y*100000+2.
    ''' </summary>
    <Fact>
    Public Sub NewOrderCascadesValidatesNumbersAndSaves()
        ' Staff 2 excludes Beta, and Beta is then missing from the editor's project combo below.
        Db.ExcecuteNonQuery("INSERT INTO ATB_Bearbeiter_zu_Projekt (UID, [Projekt-id], Aufnehmen) VALUES (2, @p, 0)", Db.GetNewParameter("p", m_Beta))
        ' This is last year's order with sequence 7, which must not push this year's numbering
        ' forward.
        AddOrder(1, m_Alpha, m_Pflege, (Date.Today.Year - 1) * 100000 + 7)
        Dim main = Start(1)
        main.tsbNew.PerformClick()
        Dim ed = Editor(main)
        ' The list panel is hidden while the editor is open.
        Assert.False(main.panAuftrag.Visible)

        Assert.Equal({"Bitte wählen...", "BAU1", "BAU2"}, Items(ed.cmbDSTNRK))
        Assert.Equal("BAU1", ed.cmbDSTNRK.SelectedValue)
        Assert.Equal({"Bitte wählen...", "Ernst Eckert", "Frieda Fink"}, Items(ed.cmbAuftraggeber))
        Assert.Equal(1, ed.cmbBearbeiter.SelectedValue)
        Assert.Equal({"Bitte wählen...", "Alpha", "Gamma"}, Items(ed.cmbProjekt))
        Assert.Equal({"Bitte wählen...", "Kartierung", "Vermessung"}, Items(ed.cmbTeilprodukt))
        ed.cmbTeilprodukt.SelectedValue = "Kartierung"
        Assert.Equal({"Bitte wählen...", "Neuaufnahme", "Pflege"}, Items(ed.cmbAuftragstyp))

        ' A missing choice is marked and nothing is saved.
        For Each missing In {ed.cmbAuftraggeber, ed.cmbBearbeiter, ed.cmbProjekt, ed.cmbTeilprodukt, ed.cmbAuftragstyp}
            Fill(ed, "K101", m_Alpha, "Kartierung", m_Pflege)
            ed.cmbBearbeiter.SelectedValue = 1
            ' The staff combo is cleared with index -1, and the others by choosing their
            ' placeholder at index 0.
            missing.SelectedIndex = If(missing Is ed.cmbBearbeiter, -1, 0)
            ed.cmdSave.PerformClick()
            Assert.Equal(1L, Count())
            ' The cleared combo is marked through the ErrorProvider, and the row count stays at 1.
            Assert.NotEqual("", ed.errProv.GetError(missing))
        Next
        ed.cmbBearbeiter.SelectedValue = 1

        Fill(ed, "K101", m_Alpha, "Kartierung", m_Pflege)
        ed.txtBeschreibung.Text = "Neue Beschreibung"
        ' A key press changes the box's text, not its Value.
        ed.numStk.Text = "3"
        ed.cmdSave.PerformClick()
        Assert.Null(Editor(main))
        Assert.True(main.panAuftrag.Visible)

        Dim stored = Db.RunQuery("SELECT * FROM ATB_Auftragserfassung WHERE Bearbeiter=1 ORDER BY [Auto-id] DESC").Rows(0)
        ' Year Y gives Y*100000+1, since last year's +7 belongs to another year.
        Assert.Equal(Date.Today.Year * 100000 + 1, stored("Auftragsnummer"))
        Assert.NotEqual("Neue Beschreibung", stored("Beschreibung"))
        ' The description is stored encrypted and decrypts with the test key.
        Assert.Equal("Neue Beschreibung", AESCrypto.Decrypt(stored("Beschreibung"), Key))
        Assert.Equal("K101", stored("Auftraggeber"))
        ' The typed 3 is the value that gets saved.
        Assert.Equal(3, CInt(stored("Anzahl")))
        ' Saving also writes one T_TERMIN row whose ObjektId is the new order's Auto-id.
        Assert.Equal(1L, Db.GetValue("SELECT COUNT(*) FROM T_TERMIN WHERE ObjektId=@id", Db.GetNewParameter("id", stored("Auto-id"))))
        Assert.Contains(Date.Today.Year * 100000 + 1, Rows(main.dgAuftrag).Select(Function(r) CInt(r("auftragsnummer"))))

        ' The next number of the year continues the highest.
        main.tsbNew.PerformClick()
        ed = Editor(main)
        Fill(ed, "K102", m_Gamma, "Kartierung", m_Pflege)
        ed.cmdSave.PerformClick()
        Assert.Equal(Date.Today.Year * 100000 + 2, Db.GetValue("SELECT MAX(Auftragsnummer) FROM ATB_Auftragserfassung"))
    End Sub

    ''' <summary>
    ''' Editing loads every stored field into the editor, and saving updates the same row rather
    ''' than adding a new one.
    ''' </summary>
    <Fact>
    Public Sub EditShowsStoredValuesAndUpdatesSameRow()
        Dim id = AddOrder(1, m_Gamma, m_Pflege, 202600005, erledigt:=30, client:="K201", desc:="Alt", flaeche:=2.5D)
        Dim main = Start(1)
        SelectRow(main.dgAuftrag, 0)
        main.tsbEdit.PerformClick()
        Dim ed = Editor(main)
        Assert.Equal("Auftrag bearbeiten", ed.lblAuftrag.Text)
        ' The order number is split into its first four digits and its last five, zero padded, so
        ' sequence 5 shows as "00005".
        Assert.Equal({"2026", "00005"}, {ed.txtAuftragsnummerT1.Text, ed.txtAuftragsnummerT2.Text})
        Assert.Equal("BAU2", ed.cmbDSTNRK.SelectedValue)
        Assert.Equal("K201", ed.cmbAuftraggeber.SelectedValue)
        Assert.Equal(m_Gamma, ed.cmbProjekt.SelectedValue)
        Assert.Equal("Kartierung", ed.cmbTeilprodukt.SelectedValue)
        Assert.Equal(m_Pflege, ed.cmbAuftragstyp.SelectedValue)
        Assert.Equal("Alt", ed.txtBeschreibung.Text)
        Assert.Equal(2.5D, ed.numFlaeche.Value)
        Assert.Equal(30D, ed.numErledigt.Value)

        ed.numErledigt.Value = 60
        ed.cmbProjekt.SelectedValue = m_Alpha
        ed.cmdSave.PerformClick()
        Dim stored = Db.RunQuery("SELECT * FROM ATB_Auftragserfassung").Rows
        Assert.Equal(1, stored.Count)
        ' Auto-id and number stay the same; only the project and Erledigt change.
        Assert.Equal({id, 202600005, 60, m_Alpha}, {stored(0)("Auto-id"), stored(0)("Auftragsnummer"), stored(0)("Erledigt"), stored(0)("Projekt-id")})
        Assert.Equal("Alpha", Rows(main.dgAuftrag)(0)("proj_name"))

        ' Through the order number's link; Cancel goes back without reloading the list.
        Raise(main.dgAuftrag, "OnCellContentClick", New DataGridViewCellEventArgs(main.colAuftragsnummer.Index, 0))
        ed = Editor(main)
        Assert.Equal("00005", ed.txtAuftragsnummerT2.Text)
        ' This order is added while the editor is open and must not appear after Cancel, since
        ' Cancel does not reload the list.
        AddOrder(1, m_Alpha, m_Pflege, 202600006)
        ed.cmdCancel.PerformClick()
        Assert.Null(Editor(main))
        Assert.Equal({202600005}, Rows(main.dgAuftrag).Select(Function(r) CInt(r("auftragsnummer"))))
    End Sub

    ''' <summary>
    ''' The only assignment row is staff 2's exclusion of Beta, and the editor for staff 1 still
    ''' offers Alpha and Gamma.
    ''' </summary>
    <Fact>
    Public Sub EditWithOnlyExcludedProjectsListsAllOthers()
        Db.ExcecuteNonQuery("INSERT INTO ATB_Bearbeiter_zu_Projekt (UID, [Projekt-id], Aufnehmen) VALUES (2, @p, 0)", Db.GetNewParameter("p", m_Beta))
        AddOrder(1, m_Gamma, m_Pflege, 202600005)
        Dim main = Start(1)
        SelectRow(main.dgAuftrag, 0)
        main.tsbEdit.PerformClick()
        Assert.Equal({"Bitte wählen...", "Alpha", "Gamma"}, Items(Editor(main).cmbProjekt))
    End Sub

    ''' <summary>
    ''' The editor can't show an Aufwand of 150. Loading reports this, Save is turned off, and the
    ''' stored values stay as they were.
    ''' </summary>
    <Fact>
    Public Sub StoredValueTheEditorCannotShowIsReportedAndNotOverwritten()
        AddOrder(1, m_Gamma, m_Pflege, 202600005, erledigt:=30)
        Db.ExcecuteNonQuery("UPDATE ATB_Auftragserfassung SET Aufwand=150")
        Dim main = Start(1)
        SelectRow(main.dgAuftrag, 0)
        Assert.Contains("Fehler beim Laden des Auftrags", Message(Sub() main.tsbEdit.PerformClick(), "OK"))
        Dim ed = Editor(main)
        Assert.False(ed.cmdSave.Enabled)
        ' PerformClick does nothing on a disabled button, so the stored row is left unchanged.
        ed.cmdSave.PerformClick()
        Dim stored = Db.RunQuery("SELECT Aufwand, Erledigt FROM ATB_Auftragserfassung").Rows(0)
        Assert.Equal({150D, 30D}, {CDec(stored("Aufwand")), CDec(stored("Erledigt"))})
        ed.cmdCancel.PerformClick()
        Assert.Null(Editor(main))
    End Sub

    ''' <summary>
    ''' Cancel in the text editor keeps the editor's description, while OK takes the edited text.
    ''' </summary>
    <Fact>
    Public Sub LongTextEditorTakesTextOnlyOnOK()
        Dim main = Start(1)
        main.tsbNew.PerformClick()
        Dim ed = Editor(main)
        ed.txtBeschreibung.Text = "Entwurf"
        Dim shown As String = Nothing
        WhenDialog(Sub(dlg)
                       Dim frm = DirectCast(dlg, FTextEdit)
                       shown = frm.txtEdit.Text
                       frm.txtEdit.Text = "Verworfen"
                       Press(frm, "Abbrechen")
                   End Sub)
        ed.cmdOpenEdit.PerformClick()
        ' The dialog opens with the current description.
        Assert.Equal("Entwurf", shown)
        Assert.Equal("Entwurf", ed.txtBeschreibung.Text)

        WhenDialog(Sub(dlg)
                       DirectCast(dlg, FTextEdit).txtEdit.Text = "Langer Text"
                       Press(dlg, "OK")
                   End Sub)
        ed.cmdOpenEdit.PerformClick()
        Assert.Equal("Langer Text", ed.txtBeschreibung.Text)
    End Sub

    ''' <summary>
    ''' Staff 1's address is proposed, and a changed address is stored and loaded again when the
    ''' order is edited.
    ''' </summary>
    <Fact>
    Public Sub ReminderAddressIsProposedSavedAndShownAgain()
        Dim main = Start(1)
        main.tsbNew.PerformClick()
        Dim ed = Editor(main)
        Assert.Equal("anna.albers@example.org", ed.txtEmail.Text)
        Fill(ed, "K101", m_Alpha, "Kartierung", m_Pflege)
        ed.txtEmail.Text = "team@example.org"
        ed.cmdSave.PerformClick()

        SelectRow(main.dgAuftrag, 0)
        main.tsbEdit.PerformClick()
        Assert.Equal("team@example.org", Editor(main).txtEmail.Text)
    End Sub

    ''' <summary>
    ''' A 740-character description is refused on save: a box titled "Speichern..." is shown, no row
    ''' is written and the editor stays open.
    ''' </summary>
    <Fact>
    Public Sub TooLongDescriptionGivesMessageAndSavesNothing()
        Dim main = Start(1)
        main.tsbNew.PerformClick()
        Dim ed = Editor(main)
        Fill(ed, "K101", m_Alpha, "Kartierung", m_Pflege)
        ed.txtBeschreibung.Text = New String("x"c, 740)
        Dim message As String = Nothing
        WhenDialog(Sub(dlg)
                       ' dlg.Text is the box's caption.
                       message = dlg.Text
                       Press(dlg, "OK")
                   End Sub)
        ed.cmdSave.PerformClick()
        Assert.Equal("Speichern...", message)
        Assert.Equal(0L, Count())
        Assert.Same(ed, Editor(main))
    End Sub
End Class

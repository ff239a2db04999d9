' Edits one order (Auftrag), either as a new record or over the DataRow passed in, and reports the
' outcome through Result and the EndEdit event. On load it derives the AES key into m_Key, fills
' the lookup combos from queries on m_ds, decrypting names where needed, and in edit mode copies
' the row into the fields. Picking a DSTNRK refills the Auftraggeber combo, and picking a
' Teilprodukt refills the Auftragstyp combo, so these pairs must be set in that order. Saving
' checks the combos only while m_ValidatingEnabled is set. It then inserts or updates with
' parameters from GetParameters and stores the reminder and completion dates through
' FMTerminLayer. Each combo starts with a placeholder row whose value is -1, and validation treats
' that row as no choice.
Imports System.ComponentModel
Imports TORTERIO.BLL
Imports TORTERIO.Crypto

''' <summary>
''' The host reads Result after EndEdit fires: OK after a successful save, Cancel after the cancel
''' button, None before either.
''' </summary>
Public Class ucAuftragEdit
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' New inserts a record with a freshly numbered order. Edit updates the record whose auto-id is
    ''' in the row passed to the constructor.
    ''' </summary>
    Public Enum EditMode

        [New]
        [Edit]

    End Enum

    ''' <summary>
    ''' Used only as the key for loading the order's date record in FillTermine. Saving uses the
    ''' row's auto-id or the newest id instead.
    ''' </summary>
    Private m_Id As Integer
    Private m_Mode As EditMode
    Private m_ds As TORTERIO.XMLStructure.TORTERIODataSource
    Private m_Result As DialogResult = DialogResult.None
    ''' <summary>
    ''' Needed whenever the mode is not New, because FillBearbeiterCombo, FillProjectCombo and the
    ''' save path read it without a null check.
    ''' </summary>
    Private m_EditData As DataRow = Nothing
    ''' <summary>
    ''' Validating also fires on ordinary focus changes. This flag makes ValidateForm check the
    ''' combos only during cmdSave_Click.
    ''' </summary>
    Private m_ValidatingEnabled As Boolean = False

    Public Event EndEdit As EventHandler

    ''' <summary>
    ''' Base64 text of 32 derived bytes, used as the key for every AESCrypto call here. It is empty
    ''' until Load runs, so no decrypting fill may run before Load.
    ''' </summary>
    Private m_Key As String


    ''' <summary>
    ''' Bereich and Subbereich identify this control's date records, both when loading in
    ''' FillTermine and when saving in cmdSave_Click. TerminName is only put into the Termin object.
    ''' </summary>
    Private Const TerminName = "Auftrag"
    Private Const TerminBereich = "Auftragsmanagement"
    Private Const TerminSubbereich = "Auftrag"

    Public Sub New(ByVal ds As TORTERIO.XMLStructure.TORTERIODataSource, ByVal mode As EditMode, ByVal Id As Integer, ByVal EditRow As DataRow, ByVal GroupLevel As Integer)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_ds = ds
        m_Mode = mode
        m_Id = Id
        m_EditData = EditRow
        ' Lower group levels see more buttons. For example, 150 shows the project editor button
        ' but hides the Teilprodukt and Auftragstyp buttons; 100 or less shows all three.
        picEditProjects.Visible = GroupLevel <= 200
        picTeilprodukt.Visible = GroupLevel <= 100
        picAuftragstyp.Visible = GroupLevel <= 100

    End Sub

    ''' <summary>
    ''' Any error during loading is shown, and the control shows whatever was filled up to that
    ''' point.
    ''' </summary>
    Private Sub ucAuftragEdit_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The key must exist before the fill calls below, since the project and product fills
            ' decrypt with it.
            Dim arrKey() As Byte = PasswordDeriveBytes.DeriveBytes(32, "<password>", "<salt>")

            m_Key = Convert.ToBase64String(arrKey)

            If m_Mode = EditMode.Edit Then
                lblAuftrag.Text = "Auftrag bearbeiten"
            Else
                lblAuftrag.Text = "Neuer Auftrag"
            End If

            ' FillDSTNRKCombo may preselect a DSTNRK, which through its change handler fills the
            ' Auftraggeber combo. Binding the Teilprodukt combo likewise fills the Auftragstyp
            ' combo. Both must happen before FillValues selects stored values in those lists.
            FillDSTNRKCombo()
            FillBearbeiterCombo()
            FillProjectCombo()
            FillTeilproduktCombo()
            FillTermine()


            If m_Mode = EditMode.Edit Then
                FillValues()
            End If

            ' Email comes from the stored date record when there is one; otherwise it falls back
            ' to the current user's address. Appending an empty string turns a missing address
            ' into empty text.
            If txtEmail.Text = String.Empty Then
                txtEmail.Text = DRARALIOSecurityProvider.CurrentUser.EMail & ""
            End If
        Catch ex As Exception
            MsgBox("Fehler beim Laden des Auftrags!" & vbCrLf & ex.Message, MsgBoxStyle.Exclamation, "Fehler...")
        End Try
    End Sub

    Public ReadOnly Property Result() As DialogResult
        Get
            Return m_Result
        End Get
    End Property

    Private Sub FillDSTNRKCombo()

        ' RTrim with GROUP BY gives one row per distinct DSTNRK code. The code is returned twice
        ' so value and display can be bound separately.
        Dim strSQL As String = "SELECT RTrim(DSTNRK) AS DSTNRK, RTrim(DSTNRK) AS DisplayDSTNRK FROM T_FMS_PERSON GROUP BY DSTNRK ORDER BY DSTNRK"

        Dim dt As DataTable = m_ds.RunQuery(strSQL)

        AddFirstRow(dt, "DSTNRK", "-1", "DisplayDSTNRK", My.Resources.strBitteWaehlen)

        cmbDSTNRK.ValueMember = "DisplayDSTNRK"
        cmbDSTNRK.DisplayMember = "DisplayDSTNRK"
        cmbDSTNRK.DataSource = dt

        ' Assigning SelectedValue raises SelectedValueChanged, which loads the Auftraggeber list
        ' for the user's own DSTNRZK.
        If DRARALIOSecurityProvider.CurrentUser IsNot Nothing Then
            If DRARALIOSecurityProvider.CurrentUser.DSTNRZK <> String.Empty Then
                cmbDSTNRK.SelectedValue = DRARALIOSecurityProvider.CurrentUser.DSTNRZK
            End If
        End If

    End Sub

    ''' <summary>
    ''' Lists persons of type 10 with DVERNR '1' for the given DSTNRK. It also keeps the person
    ''' already selected in the list through the OR clause, then selects them again. For example,
    ''' with PNR 4711 chosen and the DSTNRK switched, the new list holds that DSTNRK's persons plus
    ''' 4711, and 4711 stays selected. An empty DSTNRK leaves the combo unchanged.
    ''' </summary>
    Private Sub FillAuftraggeberCombo(ByVal DSTNRK As String)
        Try
            If DSTNRK <> String.Empty Then

                Dim pNr As String = Nothing

                If cmbAuftraggeber.SelectedValue IsNot Nothing AndAlso cmbAuftraggeber.SelectedValue <> String.Empty Then
                    pNr = cmbAuftraggeber.SelectedValue
                End If

                ' Quotes in the code are doubled so the value stays inside its SQL string literal.
                Dim strSQL As String = "SELECT RTrim(IDENT) as IDENT, PNR FROM T_FMS_PERSON WHERE PersType=10 AND DVERNR='1' AND (RTrim(DSTNRK)='" & DSTNRK.Replace("'", "''") & "'"

                If pNr <> String.Empty Then
                    strSQL &= " OR PNR='" & pNr.Replace("'", "''") & "'"
                End If

                strSQL &= ") ORDER BY IDENT"

                Dim dt As DataTable = m_ds.RunQuery(strSQL)

                AddFirstRow(dt, "PNR", "-1", "IDENT", My.Resources.strBitteWaehlen)
                cmbAuftraggeber.DisplayMember = "IDENT"
                cmbAuftraggeber.ValueMember = "PNR"
                cmbAuftraggeber.DataSource = dt

                If pNr <> String.Empty Then
                    cmbAuftraggeber.SelectedValue = pNr
                End If
            End If
        Catch ex As Exception
            MsgBox("Fehler beim Laden der Auftraggeber!" & vbCrLf & ex.Message, MsgBoxStyle.Exclamation, "Fehler...")
        End Try
    End Sub

    ''' <summary>
    ''' Bearbeiter are users present in both ATB_Bearbeiter and ixUser, joined on UID and sorted by
    ''' name.
    ''' </summary>
    Private Sub FillBearbeiterCombo()
        Dim Dt As DataTable = m_ds.RunQuery("SELECT UID, Name FROM ATB_Bearbeiter INNER JOIN ixUser on ATB_Bearbeiter.UID=ixUser.ID ORDER BY Name")

        ' With no Bearbeiter, the combo is disabled and holds only a -1 row with a hint text.
        ' ValidateCombo then rejects it, so no order can be saved.
        If Dt Is Nothing OrElse Dt.Rows.Count = 0 Then

            cmbBearbeiter.Enabled = False
            Dt = New DataTable
            Dt.Columns.Add("UID", GetType(Integer))
            Dt.Columns.Add("Name", GetType(String))
            AddFirstRow(Dt, "UID", "-1", "Name", "keine Bearbeiter definiert!")

        End If

        cmbBearbeiter.DisplayMember = "Name"
        cmbBearbeiter.ValueMember = "UID"
        cmbBearbeiter.DataSource = Dt

        ' New orders default to the current user; edited orders show the stored uid_bearbeiter.
        If Me.m_Mode = EditMode.New Then
            If DRARALIOSecurityProvider.CurrentUser IsNot Nothing Then
                cmbBearbeiter.SelectedValue = DRARALIOSecurityProvider.CurrentUser.ID
            End If
        Else
            cmbBearbeiter.SelectedValue = m_EditData("uid_bearbeiter")
        End If

    End Sub

    ''' <summary>
    ''' Builds the project list from ATB_Projekte, filtered by the exclude and include lists read
    ''' from every row of ATB_Bearbeiter_zu_Projekt. Rows with Aufnehmen 0 go to the exclude list
    ''' and all others to the include list.
    ''' </summary>
    Private Sub FillProjectCombo()
        Dim dt As DataTable = m_ds.RunQuery("SELECT * FROM ATB_Bearbeiter_zu_Projekt")
        Dim AddProjectIdIN As String = ""
        Dim RemoveProjectIdIN As String = ""
        Dim strSQL As String

        If dt IsNot Nothing AndAlso dt.Rows.Count > 0 Then


            For Each Row As DataRow In dt.Rows

                If Row("Aufnehmen") = 0 Then
                    RemoveProjectIdIN &= Row("Projekt-Id") & ","
                Else
                    AddProjectIdIN &= Row("Projekt-Id") & ","
                End If

            Next

        End If

        ' Where there is an include list, the order's current project is added to it, but an ID that
        ' is also on the exclude list still drops out, because both conditions are ANDed.
        If m_Mode = EditMode.Edit AndAlso AddProjectIdIN <> String.Empty Then
            ' No comma follows this id, but TrimEnd below only strips trailing commas, so the list
            ' stays well formed either way.
            AddProjectIdIN &= m_EditData("proj_id")
        End If

        strSQL = ""
        Dim IDLogic As String = ""
        Dim KeyLogic As String = ""


        strSQL = "SELECT * FROM ATB_Projekte "
        If RemoveProjectIdIN <> String.Empty Then
            IDLogic = " [auto-id] not in (" & RemoveProjectIdIN.TrimEnd(","c) & ") "
        End If

        If AddProjectIdIN <> String.Empty Then
            KeyLogic = " [auto-id] in (" & AddProjectIdIN.TrimEnd(","c) & ") "
        End If

        ' For example, rows (5, Aufnehmen 0), (7, 1) and (9, 1) in edit mode with project 12 give
        ' WHERE [auto-id] not in (5) AND [auto-id] in (7,9,12). With no rows in the mapping table,
        ' no WHERE is added and all projects are listed.
        If IDLogic <> String.Empty And KeyLogic <> String.Empty Then
            strSQL &= "WHERE " & IDLogic & " AND " & KeyLogic
        ElseIf IDLogic <> String.Empty Then
            strSQL &= " WHERE " & IDLogic
        ElseIf KeyLogic <> String.Empty Then
            strSQL &= " WHERE " & KeyLogic
        End If

        Dim ProjectList As DataTable = m_ds.RunQuery(strSQL)

        'Name und Beschreibung entschlüsseln
        For Each Row As DataRow In ProjectList.Rows
            ' Names and descriptions are decrypted only in the in-memory table. The sort below
            ' therefore works on plain text.
            Row("Name") = AESCrypto.Decrypt(Row("Name"), m_Key)
            Row("Beschreibung") = AESCrypto.Decrypt(Row("Beschreibung"), m_Key)
        Next

        ' The DataView sorts by the decrypted Name, and ToTable copies the rows in that order. The
        ' placeholder is inserted afterwards at index 0 so it stays at the top.
        Dim dv As New DataView(ProjectList, "", "Name", DataViewRowState.CurrentRows)

        ProjectList = dv.ToTable

        AddFirstRow(ProjectList, "auto-id", "-1", "Name", My.Resources.strBitteWaehlen)

        cmbProjekt.DisplayMember = "Name"
        cmbProjekt.ValueMember = "auto-id"
        cmbProjekt.DataSource = ProjectList

    End Sub

    Private Sub FillTeilproduktCombo()

        ' The same column is read under two names because both the display and the value of this
        ' combo are the decrypted Teilprodukt name.
        Dim Dt As DataTable = m_ds.RunQuery("SELECT TEILProdukt,Teilprodukt as TeilName FROM ATB_Produktkatalog")

        'Namen entschlüsseln
        For Each Row As DataRow In Dt.Rows

            Row("TEILProdukt") = TORTERIO.Crypto.AESCrypto.Decrypt(Row("TEILProdukt"), m_Key)
            Row("TeilName") = TORTERIO.Crypto.AESCrypto.Decrypt(Row("TeilName"), m_Key)

        Next

        Dim dv As New DataView(Dt, "", "TEILProdukt", DataViewRowState.CurrentRows)

        ' ToTable with distinct set drops repeated names, so a Teilprodukt with several catalog
        ' rows appears once.
        Dt = dv.ToTable(True, "TEILProdukt", "TeilName")

        ' DataTable column lookup ignores case, so "Teilprodukt" here addresses the TEILProdukt
        ' column.
        AddFirstRow(Dt, "TeilName", "-1", "Teilprodukt", My.Resources.strBitteWaehlen)

        cmbTeilprodukt.DisplayMember = "Teilprodukt"
        cmbTeilprodukt.ValueMember = "TeilName"
        cmbTeilprodukt.DataSource = Dt

    End Sub

    ''' <summary>
    ''' Fills the Auftragstyp combo with the catalog rows of one Teilprodukt. Its value is the
    ''' catalog auto-id, which is saved as Produkt-id.
    ''' </summary>
    Private Sub FillAuftragstyp(ByVal Produkt As String)
        Dim Dt As DataTable = Nothing

        If Produkt <> String.Empty Then

            ' The whole catalog is read and filtered in memory after decrypting, because the
            ' filter compares against the plain-text name.
            Dt = m_ds.RunQuery("SELECT Teilprodukt,Auftragstyp,[Auto-id] FROM ATB_Produktkatalog")

            'Namen entschlüsseln
            For Each Row As DataRow In Dt.Rows
                Row("Auftragstyp") = TORTERIO.Crypto.AESCrypto.Decrypt(Row("Auftragstyp"), m_Key)
                Row("Teilprodukt") = TORTERIO.Crypto.AESCrypto.Decrypt(Row("Teilprodukt"), m_Key)
            Next

            ' Quotes are doubled for the DataView filter expression, and rows are sorted by the
            ' decrypted Auftragstyp.
            Dim dv As New DataView(Dt, "Teilprodukt='" & Produkt.Replace("'", "''") & "'", "Auftragstyp", DataViewRowState.CurrentRows)
            Dt = dv.ToTable
        Else
            ' With no Teilprodukt, an empty table with the two bound columns is built, so the
            ' combo shows only the placeholder.
            Dt = New DataTable
            Dt.Columns.Add("Auftragstyp", GetType(String))
            Dt.Columns.Add("auto-id", GetType(Integer))

        End If

        AddFirstRow(Dt, "auto-id", "-1", "auftragstyp", My.Resources.strBitteWaehlen)

        cmbAuftragstyp.DisplayMember = "auftragstyp"
        cmbAuftragstyp.ValueMember = "auto-id"
        cmbAuftragstyp.DataSource = Dt

    End Sub

    ''' <summary>
    ''' In edit mode, takes the email stored with the order's date record. Any error is ignored,
    ''' which leaves the email empty so Load falls back to the user's address.
    ''' </summary>
    Private Sub FillTermine()
        Try
            If m_Mode = EditMode.Edit Then
                Dim Terminwerte As TORTERIO.BLL.PM.Parameters.Termin = TORTERIO.BLL.FMTerminLayer.LoadDateValues(m_ds, TerminBereich, TerminSubbereich, m_Id, String.Empty)

                If Terminwerte IsNot Nothing Then
                    txtEmail.Text = Terminwerte.Email1
                End If
            End If
        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Appending an empty string turns a missing selection into empty text, which
    ''' FillAuftraggeberCombo ignores.
    ''' </summary>
    Private Sub cmbDSTNRK_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbDSTNRK.SelectedValueChanged
        FillAuftraggeberCombo(cmbDSTNRK.SelectedValue & "")
    End Sub

    ''' <summary>
    ''' The selected value is the decrypted Teilprodukt name. The placeholder value -1, or no
    ''' selection at all, empties the Auftragstyp list.
    ''' </summary>
    Private Sub cmbTeilprodukt_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTeilprodukt.SelectedValueChanged
        If cmbTeilprodukt.SelectedValue Is Nothing OrElse cmbTeilprodukt.SelectedValue = "-1" Then
            FillAuftragstyp("")
        Else
            FillAuftragstyp(cmbTeilprodukt.SelectedValue)
        End If
    End Sub

    Private Sub FillValues()
        Try
            ' The stored number is split into the first four characters and the rest.
            ' GetParameters joins them again, so an update writes the number back unchanged. A
            ' shorter value throws here, and the catch below then skips every remaining field,
            ' shows the error and blocks saving.
            txtAuftragsnummerT1.Text = m_EditData("auftragsnummer").ToString.Substring(0, 4)
            ' Mid counts from 1, so position 5 is the first character after the four-character
            ' part.
            txtAuftragsnummerT2.Text = Mid(m_EditData("auftragsnummer"), 5)

            datAuftragsdatum.Value = m_EditData("Auftragsdatum")
            ' Order matters: the DSTNRK goes before the Auftraggeber, and the Teilprodukt before
            ' the Auftragstyp, because each first value fills the list the second value is chosen
            ' from.
            cmbDSTNRK.SelectedValue = m_EditData("dstnrk_auftraggeber")
            cmbAuftraggeber.SelectedValue = m_EditData("auftraggeber")
            cmbProjekt.SelectedValue = m_EditData("proj_id")
            cmbTeilprodukt.SelectedValue = m_EditData("teilprodukt")
            cmbAuftragstyp.SelectedValue = m_EditData("produkt-id")
            txtBeschreibung.Text = m_EditData("Beschreibung").ToString
            ' Non-numeric stored values, including DBNull, show as 0.
            numFlaeche.Value = IIf(IsNumeric(m_EditData("flaeche")), m_EditData("flaeche"), 0)
            numStk.Value = IIf(IsNumeric(m_EditData("anzahl")), m_EditData("anzahl"), 0)
            numHour.Value = IIf(IsNumeric(m_EditData("aufwand")), m_EditData("aufwand"), 0)
            ' NumericUpDown throws when a value lies outside Minimum..Maximum. The maximums are
            ' 100 for erledigt and aufwand, 1000 for anzahl and 100000 for flaeche. Such a row
            ' aborts FillValues at that field, and the order can't be saved over.
            numErledigt.Value = IIf(IsNumeric(m_EditData("erledigt")), m_EditData("erledigt"), 0)
            ' A null date leaves the picker unchanged. Setting a value raises ValueChanged, which
            ' fills the text box that marks the date as set for saving.
            If Not IsDBNull(m_EditData("erledigungsdatum")) Then
                datErledigt.Value = m_EditData("erledigungsdatum")
            End If
            If Not IsDBNull(m_EditData("erinnerungsdatum")) Then
                datErinnerung.Value = m_EditData("erinnerungsdatum")
            End If

        Catch ex As Exception
            MsgBox("Fehler beim Laden des Auftrags!" & vbCrLf & ex.Message, MsgBoxStyle.Exclamation, "Fehler...")
            cmdSave.Enabled = False
        End Try
    End Sub

    ''' <summary>
    ''' Puts a placeholder row at index 0, so a freshly bound combo shows it first. The string value
    ''' is converted to the column's type, for example to -1 in an Integer column.
    ''' </summary>
    Private Sub AddFirstRow(ByVal dt As DataTable, ByVal ValueMember As String, ByVal Value As String, ByVal DisplayValueMember As String, ByVal DisplayValue As String)
        Dim newRow As DataRow = dt.NewRow

        newRow(ValueMember) = Value
        newRow(DisplayValueMember) = DisplayValue

        dt.Rows.InsertAt(newRow, 0)

    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        m_Result = Windows.Forms.DialogResult.Cancel
        RaiseEvent EndEdit(Me, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' ValidateChildren raises Validating on each child control; ValidateForm cancels it for a
    ''' combo left on its placeholder, and the whole save is then skipped.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        m_ValidatingEnabled = True
        If Me.ValidateChildren Then

            Dim ErinnDat As Nullable(Of Date) = Nothing
            Dim ErledDat As Nullable(Of Date) = Nothing

            ' A date picker always holds a value, so the text box beside it decides whether the
            ' date is set. An empty text box saves no date.
            If txtDatErinnerung.Text <> String.Empty Then
                ErinnDat = datErinnerung.Value
            End If

            If txtDatErledigt.Text <> String.Empty Then
                ErledDat = datErledigt.Value
            End If

            Dim Id As Object = Nothing
            Dim Auftragsnummer As Object = Nothing
            Dim InsertOrUpdateError As Boolean = False
            Dim Betreff As String

            If m_Mode = EditMode.Edit Then
                Id = m_EditData("auto-id")
                Auftragsnummer = m_EditData("auftragsnummer")
                InsertOrUpdateError = Not Me.UpdateContent

            Else
                InsertOrUpdateError = Not Me.InsertContent
                If Not InsertOrUpdateError Then
                    ' After an insert, the record is taken to be the one with the highest auto-id,
                    ' and its order number is read back for the subject line.
                    Id = m_ds.GetValue("select max([auto-id]) as maxid from atb_auftragserfassung")
                    Auftragsnummer = m_ds.GetValue("select auftragsnummer from atb_auftragserfassung where [auto-id]=" & Id)
                End If
            End If

            If InsertOrUpdateError = False Then
                ' For example, order number 00042 under project A gives "00042 - A - ..." followed
                ' by the Teilprodukt and Auftragstyp texts shown in the combos.
                Betreff = Auftragsnummer & " - " & cmbProjekt.Text & " - " & cmbTeilprodukt.Text & " - " & cmbAuftragstyp.Text

                Dim Termin As New TORTERIO.BLL.PM.Parameters.Termin(String.Empty _
                                                                    , TerminName _
                                                                    , TerminBereich _
                                                                    , TerminSubbereich _
                                                                    , Id _
                                                                    , String.Empty _
                                                                    , ErinnDat _
                                                                    , ErledDat _
                                                                    , Nothing _
                                                                    , -1 _
                                                                    , -1)
                Termin.Beschreibung = Betreff
                Termin.Email1 = txtEmail.Text
                ' Both calls use the same Bereich, Subbereich and Id that FillTermine loads with,
                ' so a later edit finds these dates again.
                TORTERIO.BLL.FMTerminLayer.HandleTerminEvent(m_ds, Termin, DRARALIOSecurityProvider.CurrentUser.ID)
                TORTERIO.BLL.FMTerminLayer.SaveDates(m_ds, TerminBereich, TerminSubbereich, Id, String.Empty, ErinnDat, Nothing, ErledDat, -1, -1, TerminBereich, Betreff)


                ' Result and EndEdit are set only after a successful save. On failure the control
                ' stays open with its inputs as they were.
                m_Result = DialogResult.OK
                RaiseEvent EndEdit(Me, EventArgs.Empty)
            End If

        End If
        ' Cleared again so later focus changes don't show validation errors.
        m_ValidatingEnabled = False

    End Sub

    ''' <summary>
    ''' Numbers new orders as the current year's four digits followed by a five-digit sequence, one
    ''' above the highest number of that year. Then it inserts the record.
    ''' </summary>
    Private Function InsertContent() As Boolean
        Dim result As Boolean

        Try

            Dim NewAufKtnr As String = Now.Year.ToString
            Dim MaxAufKtnr As String = m_ds.GetValue("SELECT Max(Auftragsnummer) FROM ATB_Auftragserfassung Where left(auftragsnummer,4)='" & NewAufKtnr & "'") & ""

            ' For example, with 41 as this year's highest sequence, Val gives 41, and 42 is padded
            ' to 00042. With no number yet this year, the max is empty, Val gives 0, and the
            ' sequence is 00001. Past 99999, Right keeps the last five digits, so 100000 gives
            ' 00000.
            NewAufKtnr &= Strings.Right("00000" & Val(Mid(MaxAufKtnr, 5)) + 1, 5)
            ' The text boxes are updated because GetParameters builds the aufnummer parameter from
            ' them.
            txtAuftragsnummerT1.Text = NewAufKtnr.Substring(0, 4)
            txtAuftragsnummerT2.Text = Mid(NewAufKtnr, 5)

            Dim strSQL As String = "INSERT INTO ATB_Auftragserfassung ([Projekt-id],Auftragsdatum,Auftragsnummer,Auftraggeber,Bearbeiter,"
            strSQL &= vbCrLf
            strSQL &= "[Produkt-id],Beschreibung,Flaeche,Anzahl,Aufwand,Erledigt,Erledigungsdatum,Erinnerungsdatum) Values ("
            strSQL &= vbCrLf
            strSQL &= "@projid,@aufdat,@aufnummer,@auftraggeber,@bearbeiter,@prodid,@beschr,@flaeche,@anzahl,@aufwand,@erledigt,@erledigungsdatum,@erinnerungsdatum)"
            strSQL &= vbCrLf

            ' GetParameters can throw for a long description. That is caught below, shown, and
            ' reported as False.
            m_ds.ExcecuteNonQuery(strSQL, GetParameters)

            result = True

        Catch ex As Exception
            MsgBox("Fehler beim Speichern des Auftrags!" & vbCrLf & ex.Message, MsgBoxStyle.Critical, "Speichern...")
            result = False
        End Try

        Return result
    End Function

    Private Function UpdateContent() As Boolean
        Dim result As Boolean

        Try

            Dim strSQL As String = "UPDATE ATB_Auftragserfassung Set [Projekt-id]=@projid,Auftragsdatum=@aufdat,Auftragsnummer=@aufnummer,"
            strSQL &= vbCrLf
            strSQL &= "Auftraggeber=@auftraggeber,Bearbeiter=@bearbeiter,[Produkt-id]=@prodid,Beschreibung=@beschr,"
            strSQL &= vbCrLf
            strSQL &= "Flaeche=@flaeche,Anzahl=@anzahl,Aufwand=@aufwand,Erledigt=@erledigt,Erledigungsdatum=@erledigungsdatum,Erinnerungsdatum=@erinnerungsdatum" & vbCrLf
            ' The row is chosen by the edit row's auto-id. All columns, including the order number
            ' from the text boxes, are written back.
            strSQL &= "WHERE [Auto-Id]=" & m_EditData("Auto-id")

            m_ds.ExcecuteNonQuery(strSQL, GetParameters)

            result = True

        Catch ex As Exception
            MsgBox("Fehler beim Speichern des Auftrags!" & vbCrLf & ex.Message, MsgBoxStyle.Critical, "Speichern...")
            result = False
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Builds the parameters shared by the insert and the update. The names match the @
    ''' placeholders in both statements.
    ''' </summary>
    Private Function GetParameters() As System.Data.Common.DbParameter()
        Dim Params As New List(Of System.Data.Common.DbParameter)
        Dim NewParam As System.Data.Common.DbParameter
        Dim Beschreibung As String = AESCrypto.Encrypt(txtBeschreibung.Text, m_Key)

        ' The length check runs on the encrypted text, so a description shorter than 1000
        ' characters can still be rejected once encrypted.
        If Beschreibung.Length >= 1000 Then
            Throw New ArgumentOutOfRangeException("Beschreibung", "Die Beschreibung ist länger als 1000 Zeichen!")
        End If
        Params.Add(m_ds.GetNewParameter("projid", cmbProjekt.SelectedValue))
        NewParam = m_ds.GetNewParameter("aufdat", datAuftragsdatum.Value)
        NewParam.DbType = DbType.DateTime
        Params.Add(NewParam)
        Params.Add(m_ds.GetNewParameter("aufnummer", txtAuftragsnummerT1.Text & txtAuftragsnummerT2.Text))
        Params.Add(m_ds.GetNewParameter("auftraggeber", cmbAuftraggeber.SelectedValue))
        Params.Add(m_ds.GetNewParameter("bearbeiter", cmbBearbeiter.SelectedValue))
        Params.Add(m_ds.GetNewParameter("prodid", cmbAuftragstyp.SelectedValue))
        Params.Add(m_ds.GetNewParameter("beschr", Beschreibung))
        ' Mono's NumericUpDown can take the user's first key for a change of its own (its ChangingText
        ' flag stays set when a value leaves the text as it was), and Value then ignores the text.
        ' Emptying and setting the text again makes the box read what the user typed.
        For Each num As NumericUpDown In {numFlaeche, numStk, numHour, numErledigt}
            Dim typed As String = num.Text
            num.Text = String.Empty
            num.Text = typed
        Next
        Params.Add(m_ds.GetNewParameter("flaeche", numFlaeche.Value))
        Params.Add(m_ds.GetNewParameter("anzahl", numStk.Value))
        Params.Add(m_ds.GetNewParameter("aufwand", numHour.Value))
        Params.Add(m_ds.GetNewParameter("erledigt", numErledigt.Value))
        ' An empty shadow text box stores DBNull, and otherwise the picker's value is stored. This
        ' mirrors the checks in cmdSave_Click.
        Params.Add(m_ds.GetNewParameter("erledigungsdatum", IIf(txtDatErledigt.Text = String.Empty, DBNull.Value, datErledigt.Value)))
        NewParam = m_ds.GetNewParameter("erinnerungsdatum", IIf(txtDatErinnerung.Text = String.Empty, DBNull.Value, datErinnerung.Value))
        NewParam.DbType = DbType.DateTime
        Params.Add(NewParam)

        Return Params.ToArray

    End Function

    ''' <summary>
    ''' Any change of the picker marks the date as set by copying it into the text box that saving
    ''' checks.
    ''' </summary>
    Private Sub datErledigt_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles datErledigt.ValueChanged
        txtDatErledigt.Text = datErledigt.Value.ToString
    End Sub

    Private Sub datErinnerung_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles datErinnerung.ValueChanged
        txtDatErinnerung.Text = datErinnerung.Value.ToString
    End Sub

    ''' <summary>
    ''' The old error is cleared first so a corrected combo loses its icon. Setting e.Cancel makes
    ''' ValidateChildren return False. cmbDSTNRK is wired here but has no case, so it never fails.
    ''' </summary>
    Private Sub ValidateForm(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cmbDSTNRK.Validating, cmbBearbeiter.Validating, cmbAuftraggeber.Validating, cmbProjekt.Validating, cmbTeilprodukt.Validating, cmbAuftragstyp.Validating
        errProv.SetError(sender, String.Empty)

        Dim strError As String = String.Empty

        If m_ValidatingEnabled Then
            Select Case CType(sender, Control).Name
                Case cmbAuftraggeber.Name
                    If Not Me.ValidateCombo(sender) Then
                        strError = "Bitte wählen Sie einen Auftraggeber aus!"
                    End If
                Case cmbBearbeiter.Name
                    If Not Me.ValidateCombo(sender) Then
                        strError = "Bitte wählen Sie einen Bearbeiter aus!"
                    End If
                Case cmbProjekt.Name
                    If Not Me.ValidateCombo(sender) Then
                        strError = "Bitte wählen Sie ein Projekt aus!"
                    End If
                Case cmbTeilprodukt.Name
                    If Not Me.ValidateCombo(sender) Then
                        strError = "Bitte wählen Sie ein Teilprodukt aus!"
                    End If
                Case cmbAuftragstyp.Name
                    If Not Me.ValidateCombo(sender) Then
                        strError = "Bitte wählen Sie einen Auftragstyp aus!"
                    End If

            End Select


            If strError <> String.Empty Then
                errProv.SetIconAlignment(sender, ErrorIconAlignment.MiddleLeft)
                errProv.SetError(sender, strError)
                e.Cancel = True
            End If

        End If

    End Sub


    ''' <summary>
    ''' Compares by late binding: an Integer -1 value also equals "-1", so the placeholder is caught
    ''' whether the value column holds text or numbers.
    ''' </summary>
    Private Function ValidateCombo(ByVal combo As ComboBox) As Boolean
        Dim returnValue As Boolean

        If combo.SelectedValue Is Nothing OrElse combo.SelectedValue = "-1" Then
            returnValue = False
        Else
            returnValue = True
        End If

        Return returnValue
    End Function

    ''' <summary>
    ''' Back or Delete clears the text box, so the date is saved as null while the picker keeps its
    ''' value.
    ''' </summary>
    Private Sub txtDatErledigt_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDatErledigt.KeyDown
        If e.KeyData = Keys.Back Or e.KeyData = Keys.Delete Then
            txtDatErledigt.Text = String.Empty
        End If
    End Sub

    Private Sub txtDatErinnerung_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDatErinnerung.KeyDown
        If e.KeyData = Keys.Back Or e.KeyData = Keys.Delete Then
            txtDatErinnerung.Text = String.Empty
        End If
    End Sub

    ''' <summary>
    ''' Edits the description in a larger dialog. The text is copied back only when the dialog
    ''' returns OK.
    ''' </summary>
    Private Sub cmdOpenEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOpenEdit.Click
        Dim dlg As New FTextEdit
        dlg.txtEdit.Text = txtBeschreibung.Text
        If dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtBeschreibung.Text = dlg.txtEdit.Text
        End If
        dlg.Dispose()
    End Sub

    ''' <summary>
    ''' The project list is reloaded after the dialog closes so its changes show in the combo.
    ''' </summary>
    Private Sub picEditProjects_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picEditProjects.Click
        Dim dlg As New FProjekte(m_ds)
        dlg.ShowDialog()
        dlg.Dispose()

        FillProjectCombo()
    End Sub

    ''' <summary>
    ''' Both buttons open the same dialog. Refilling the Teilprodukt combo rebinds it, which through
    ''' its change handler also rebuilds the Auftragstyp list.
    ''' </summary>
    Private Sub picTeilprodukt_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picTeilprodukt.Click, picAuftragstyp.Click
        Dim dlg As New FTeilprodukt(m_ds)
        dlg.ShowDialog()
        dlg.Dispose()

        FillTeilproduktCombo()
    End Sub


    ''' <summary>
    ''' Clears the placeholder text on entry so typing does not start after the prompt.
    ''' </summary>
    Private Sub ComboGotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbBearbeiter.Enter, cmbAuftraggeber.Enter, cmbDSTNRK.Enter, cmbProjekt.Enter, cmbTeilprodukt.Enter, cmbAuftragstyp.Enter
        Dim combo As ComboBox = sender
        If combo.Text = My.Resources.strBitteWaehlen Then
            combo.Text = ""
        End If

    End Sub

    Private Sub ComboLostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbBearbeiter.Leave, cmbAuftraggeber.Leave, cmbDSTNRK.Leave, cmbProjekt.Leave, cmbTeilprodukt.Leave, cmbAuftragstyp.Leave
        Dim combo As ComboBox = sender
        ' Restores the prompt text on leaving while the placeholder row is still selected.
        If combo.SelectedValue & "" = "-1" Then
            combo.Text = My.Resources.strBitteWaehlen
        End If

    End Sub

End Class

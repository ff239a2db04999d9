' Shows the rows from FMAuftragserfassung.GetAuftraegeFromCurrentUser in dgAuftrag and lets the
' user narrow them with the preset in tscAuftragFilter, an optional date range and the five combos
' in m_FilterCmbs. FillList loads the table into m_Auftragstable, adds derived columns and passes
' it through ViewFromCurrentTable. The combo handler runs that same view again and filters it
' further, so both paths start from m_Auftragstable. New and edited rows are handled by a
' ucAuftragEdit control that replaces panAuftrag until it raises EndEdit; on OK the list is
' reloaded. Report windows opened from the header are tracked in m_ReportWindows and receive the
' ids of the rows shown in the grid, and an optional panel shows sums grouped over those rows.
Imports TORTERIO
Imports TORTERIO.PlugInLib
Imports TORTERIO.XMLStructure
Imports TORTERIO.BLL
Imports TORTERIO.BLL.Forms
Imports TORTERIO.BLL.DRARALIO

<PlugInInfo(AuftragMain.ProvidedName, True, "", False, "", True), SecurityInfo(AuftragMain.ProvidedName)> _
Public Class AuftragMain
    Inherits AbstractPlugInUC

    ''' <summary>
    ''' Taken from the active project in Main_Load, so it is Nothing until the control has loaded;
    ''' every database call in this class goes through it.
    ''' </summary>
    Private m_datasource As TORTERIODataSource
    ''' <summary>
    ''' Read once in the constructor. AllowWrite gates new, edit and delete, and GroupLevel also
    ''' gates the admin tools and is passed on to the editor control.
    ''' </summary>
    Private m_SecPolicy As DRARALIOSecurityPolicy
    ''' <summary>
    ''' The current user's ID, or -1 when no user is logged in. It is inserted into the preset
    ''' filters and also keys the saved grid layout.
    ''' </summary>
    Private m_UID As Integer = -1
    ''' <summary>
    ''' The full table as last loaded. Every filtered view is built from it, and after a failed load
    ''' it is Nothing.
    ''' </summary>
    Private m_Auftragstable As DataTable = Nothing
    ''' <summary>
    ''' Cleared while the combos are rebound. Setting a DataSource raises SelectedValueChanged, and
    ''' without this flag that would re-enter the filter handler.
    ''' </summary>
    Private m_EnableEvents As Boolean = True
    ''' <summary>
    ''' Holds the inner ComboBox of each filter, in the order added in Main_Load. The filter handler
    ''' walks this list to build its row filter.
    ''' </summary>
    Private m_FilterCmbs As New List(Of ComboBox)
    Public Const ProvidedName As String = "Auftragsmanagement"
    Private m_DockContentHandler As WeifenLuo.WinFormsUI.Docking.DockContent
    ''' <summary>
    ''' Start of the date range. tsbDateRange_Click truncates it to midnight, and it only takes
    ''' effect while tsbDateRange is checked.
    ''' </summary>
    Private m_DateFrom As DateTime = Now
    ''' <summary>
    ''' End of the date range, also truncated to midnight. ViewFromCurrentTable adds one day to it
    ''' so that rows from the whole end day stay in.
    ''' </summary>
    Private m_DateTo As DateTime = Now
    ''' <summary>
    ''' Open report windows keyed by their ID. ReportFormClosing removes entries, and the arrange,
    ''' minimize and restore handlers act on every entry.
    ''' </summary>
    Private m_ReportWindows As New Dictionary(Of Guid, FReports)

    ''' <summary>
    ''' Only the designer's columns appear in either grid, because AutoGenerateColumns is off. The
    ''' sums panel starts collapsed, so UpdateSum does nothing until lnkExpand opens it.
    ''' </summary>
    Public Sub New()
        Me.InitializeComponent()
        If DRARALIOSecurityProvider.CurrentUser IsNot Nothing Then
            Me.m_UID = DRARALIOSecurityProvider.CurrentUser.ID
        End If
        Me.m_SecPolicy = DRARALIOSecurityProvider.GetInheritedSecPolicy(ProvidedName)

        Me.dgAuftrag.AutoGenerateColumns = False
        Me.dgSums.AutoGenerateColumns = False

        Me.splList.Panel2Collapsed = True

    End Sub

#Region "General form operations (Init, Load, etc.)"
    ''' <summary>
    ''' Adjusts the hosting form. The minimum size is padded by 10 and 30 pixels over this control's
    ''' own minimum, so a 600 by 400 control gives a 610 by 430 form.
    ''' </summary>
    Private Sub InitializeControlState()
        Me.SuspendLayout()
        Me.BackColor = Color.White
        MyBase.ContainerFormMenu.Visible = False
        MyBase.ContainerForm.MinimumSize = New Size(Me.MinimumSize.Width + 10, Me.MinimumSize.Height + 30)
        MyBase.ContainerForm.Icon = System.Drawing.Icon.FromHandle(My.Resources.PlugInIcon.GetHicon)
        Me.ResumeLayout(True)

    End Sub


    ''' <summary>
    ''' The order of steps matters. The data source must be set before the saved column layout is
    ''' applied. The combo handlers are attached before the first selection. Setting
    ''' tscAuftragFilter.SelectedIndex to 0 raises SelectedIndexChanged, which performs the first
    ''' FillList. Any exception is shown to the user and ends the load.
    ''' </summary>
    Private Sub Main_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try


            Me.m_datasource = XMLProject.ActiveProject.GetDataSource(My.Settings.DataSource)

            Me.LoadHeader()
            Me.InitializeControlState()

            Me.ApplyRights()

            BLL.FMWPFLayer.ApplyListenansicht(Me.m_datasource, ProvidedName, "Uebersicht", Me.m_UID, Me.dgAuftrag)

            Me.m_FilterCmbs.Add(Me.tscBearbeiter.ComboBox)
            Me.m_FilterCmbs.Add(Me.tscProjekt.ComboBox)
            Me.m_FilterCmbs.Add(Me.tscAuftraggeber.ComboBox)
            Me.m_FilterCmbs.Add(Me.tscTeilprodukt.ComboBox)
            Me.m_FilterCmbs.Add(Me.tscAuftragstyp.ComboBox)
            For Each cmb As ComboBox In Me.m_FilterCmbs
                AddHandler cmb.SelectedValueChanged, AddressOf DistinctSortCombo_SelectedValueChanged
            Next
            Me.tscBearbeiter.SelectedIndex = 0
            Me.tscAuftragFilter.SelectedIndex = 0

            ' Called with empty arguments. Because the constructor collapsed the sums panel, this
            ' call expands it and computes the first sums.
            Me.lnkExpand_LinkClicked(Me, Nothing)

        Catch ex As Exception
            LogHandler.ShowError(GetType(AuftragMain), "Fehler beim Laden des Auftragsmanagements " & vbNewLine & ex.Message, ex)
        End Try
    End Sub

#End Region

#Region "Add ons..."
    ''' <summary>
    ''' The admin tools and their separator are shown only when GroupLevel is 100 or less and write
    ''' access is granted. For example, level 100 with write shows them, while level 101 or
    ''' read-only hides them.
    ''' </summary>
    Private Sub ApplyRights()
        Me.tsbNew.Enabled = Me.m_SecPolicy.AllowWrite
        Me.tsbEditUsers.Visible = (Me.m_SecPolicy.GroupLevel <= 100 And Me.m_SecPolicy.AllowWrite)
        Me.tsbEditUser2User.Visible = (Me.m_SecPolicy.GroupLevel <= 100 And Me.m_SecPolicy.AllowWrite)
        Me.tsbUser2Project.Visible = (Me.m_SecPolicy.GroupLevel <= 100 And Me.m_SecPolicy.AllowWrite)
        Me.tsepAddOns.Visible = (Me.m_SecPolicy.GroupLevel <= 100 And Me.m_SecPolicy.AllowWrite)

    End Sub

    ''' <summary>
    ''' The header fills panTop, and its ReportClicked event is the only way cmdReports_Click is
    ''' reached.
    ''' </summary>
    Private Sub LoadHeader()
        Dim ucheader As New ucHeader()
        Me.panTop.Controls.Add(ucheader)
        ucheader.Title = ProvidedName
        ucheader.ShowReports = True
        ucheader.ShowHelp = False

        AddHandler ucheader.ReportClicked, AddressOf Me.cmdReports_Click

        ucheader.Dock = DockStyle.Fill
    End Sub

    Private Sub tscAuftragFilter_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tscAuftragFilter.SelectedIndexChanged
        Me.FillList()
    End Sub

    ''' <summary>
    ''' Reloads from the database. The grid position is saved first and restored after rebinding.
    ''' The combos are filled from the unfiltered view, so a reload resets every combo filter to the
    ''' rows of the current preset. The sums follow the same view.
    ''' </summary>
    Private Sub FillList()
        Try
            Me.SaveRestoreDataGridPos(Me.dgAuftrag, True)

            Me.m_Auftragstable = FMAuftragserfassung.GetAuftraegeFromCurrentUser(m_datasource, Me.m_UID)
            If Me.m_Auftragstable IsNot Nothing Then

                ' These are expression columns, recomputed by the DataTable itself. The number is
                ' split after its fourth character, so "12345678" is shown as "1234-5678", and
                ' adding '' turns a numeric value into text before SUBSTRING.
                Me.m_Auftragstable.Columns.Add("comb_auftraggeber", GetType(String), "name_auftraggeber + ' (' + auftraggeber + ')'")
                Me.m_Auftragstable.Columns.Add("form_auftragsnummer", GetType(String), "substring(auftragsnummer + '',1,4) + '-' + substring(auftragsnummer + '',5,100)")
                ' The two _sort columns hold dates as yyyyMMdd text, so a plain string sort
                ' matches date order. Rows whose date is not a date keep DBNull there.
                Me.m_Auftragstable.Columns.Add("Erledigungsdatum_sort", GetType(String))
                Me.m_Auftragstable.Columns.Add("Erinnerungsdatum_sort", GetType(String))
                ' These ID columns give the Teilprodukt and Auftragstyp combos values to bind.
                ' auftragstyp_id joins the two codes with a dash.
                Me.m_Auftragstable.Columns.Add("teilprodukt_id", GetType(String), "teilprodukt")
                Me.m_Auftragstable.Columns.Add("auftragstyp_id", GetType(String), "teilprodukt + '-' + auftragstyp")

                For Each row As DataRow In Me.m_Auftragstable.Rows
                    If IsDate(row("Erledigungsdatum")) Then
                        row("Erledigungsdatum_sort") = Format(row("Erledigungsdatum"), "yyyyMMdd")
                    End If
                    If IsDate(row("Erinnerungsdatum")) Then
                        row("Erinnerungsdatum_sort") = Format(row("Erinnerungsdatum"), "yyyyMMdd")
                    End If
                Next

                Dim myDV As DataView = Me.ViewFromCurrentTable()

                Me.dgAuftrag.DataSource = myDV
                Me.SaveRestoreDataGridPos(Me.dgAuftrag, False)

                ' ToTable gives a separate copy, so the combos and the sum DataSet never hold the
                ' table that is bound to the grid.
                Dim dt As DataTable = myDV.ToTable
                Me.FillDistinctSortCombos(dt, Nothing)

                Me.UpdateSum(dt)
            End If


        Catch ex As Exception
            ' After a failed load, m_Auftragstable is Nothing, so the grid, the sums and the filter
            ' combos are emptied too.
            Me.m_Auftragstable = Nothing
            Me.dgAuftrag.DataSource = Nothing
            Me.dgSums.DataSource = Nothing
            Me.FillDistinctSortCombos(Nothing, Nothing)
            LogHandler.ShowError(GetType(AuftragMain), "Fehler beim Laden der Aufträge " & vbNewLine & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Fills tscBearbeiter the same way FillDistinctSortCombo does, with a -1 row first whose text
    ''' offers all entries, or a disabled placeholder when the table is Nothing or empty.
    ''' </summary>
    Private Sub FillBearbeiterCombo(ByVal dtCurrent As DataTable)
        Try
            If dtCurrent IsNot Nothing AndAlso dtCurrent.Rows.Count > 0 Then
                Dim dv As New DataView(dtCurrent, "", "name_bearbeiter", DataViewRowState.CurrentRows)
                Dim dt As DataTable = dv.ToTable(True, "uid_bearbeiter", "name_bearbeiter")
                Dim drAll As DataRow = dt.NewRow
                drAll("name_bearbeiter") = "Alle Bearbeiter anzeigen..."
                drAll("uid_bearbeiter") = -1
                dt.Rows.InsertAt(drAll, 0)

                Me.tscBearbeiter.Enabled = True
                If Me.tscBearbeiter.ComboBox.DataSource Is Nothing Then Me.tscBearbeiter.Items.Clear()
                Me.tscBearbeiter.ComboBox.DisplayMember = "name_bearbeiter"
                Me.tscBearbeiter.ComboBox.ValueMember = "uid_bearbeiter"
                Me.tscBearbeiter.ComboBox.DataSource = dt
            Else
                Me.tscBearbeiter.ComboBox.DataSource = Nothing
                Me.tscBearbeiter.Items.Add("keine Bearbeiter geladen.")
                Me.tscBearbeiter.SelectedIndex = 0
                Me.tscBearbeiter.Enabled = False
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' When sender is Nothing, all five combos are rebuilt. When sender is any string, the combo
    ''' that has focus is skipped, so the list the user is choosing from is not replaced under the
    ''' mouse.
    ''' </summary>
    Private Sub FillDistinctSortCombos(ByVal dt As DataTable, ByVal sender As String)
        If sender Is Nothing OrElse Not Me.tscBearbeiter.Focused Then Me.FillDistinctSortCombo(dt, Me.tscBearbeiter, "uid_bearbeiter", "name_bearbeiter", "Alle Bearbeiter anzeigen...", "keine Bearbeiter geladen.")
        If sender Is Nothing OrElse Not Me.tscProjekt.Focused Then Me.FillDistinctSortCombo(dt, Me.tscProjekt, "proj_id", "proj_name", "Alle Projekte anzeigen...", "keine Projekte geladen.")
        If sender Is Nothing OrElse Not Me.tscAuftraggeber.Focused Then Me.FillDistinctSortCombo(dt, Me.tscAuftraggeber, "auftraggeber", "name_auftraggeber", "Alle Auftraggeber anzeigen...", "keine Auftraggeber geladen.")
        If sender Is Nothing OrElse Not Me.tscTeilprodukt.Focused Then Me.FillDistinctSortCombo(dt, Me.tscTeilprodukt, "teilprodukt_id", "teilprodukt", "Alle Teilprodukte anzeigen...", "keine Teilprodukte geladen.")
        If sender Is Nothing OrElse Not Me.tscAuftragstyp.Focused Then Me.FillDistinctSortCombo(dt, Me.tscAuftragstyp, "produkt-id", "auftragstyp", "Alle Auftragstypen anzeigen...", "keine Auftragstypen geladen.")
    End Sub

    ''' <summary>
    ''' Binds cmb to the distinct values of dtCurrent, sorted by display text. A row with value -1
    ''' is placed first, and the filter handler treats it as "no filter". A previous selection other
    ''' than -1 is reselected if it is still present; otherwise the combo falls back to -1. Errors
    ''' are swallowed, leaving the combo as it was.
    ''' </summary>
    Private Sub FillDistinctSortCombo(ByVal dtCurrent As DataTable, ByVal cmb As ToolStripComboBox, ByVal ValueColumn As String, ByVal DisplayColumn As String, ByVal FirstRowText As String, ByVal EmptyText As String)
        Try
            If dtCurrent IsNot Nothing AndAlso dtCurrent.Rows.Count > 0 Then
                Dim dv As New DataView(dtCurrent, "", DisplayColumn, DataViewRowState.CurrentRows)
                Dim dt As DataTable = Nothing
                ' When value and display are the same column, ToTable must receive it only once.
                ' This comparison ignores case.
                If ValueColumn.ToUpper = DisplayColumn.ToUpper Then
                    dt = dv.ToTable(True, ValueColumn)
                Else
                    dt = dv.ToTable(True, ValueColumn, DisplayColumn)
                End If

                Dim drAll As DataRow = dt.NewRow
                drAll(DisplayColumn) = FirstRowText
                drAll(ValueColumn) = -1
                dt.Rows.InsertAt(drAll, 0)
                Dim selVal As Object = Nothing
                ' The selection is captured before rebinding, because assigning a new DataSource
                ' resets SelectedValue.
                If cmb.ComboBox.SelectedValue IsNot Nothing AndAlso cmb.ComboBox.SelectedValue <> "-1" Then selVal = cmb.ComboBox.SelectedValue

                cmb.Enabled = True
                ' A combo without a DataSource may still hold the placeholder item added in the
                ' empty branch. It is cleared before binding.
                If cmb.ComboBox.DataSource Is Nothing Then cmb.Items.Clear()
                cmb.ComboBox.DisplayMember = DisplayColumn
                cmb.ComboBox.ValueMember = ValueColumn
                cmb.ComboBox.DataSource = dt
                If selVal IsNot Nothing Then cmb.ComboBox.SelectedValue = selVal
                ' If the old value is not in the new list, SelectedValue stays Nothing, and "-1"
                ' selects the first row.
                If cmb.ComboBox.SelectedValue Is Nothing Then cmb.ComboBox.SelectedValue = "-1"

            Else
                ' With no rows, the binding is removed and a disabled combo shows only EmptyText.
                cmb.ComboBox.DisplayMember = String.Empty
                cmb.ComboBox.ValueMember = String.Empty
                cmb.ComboBox.DataSource = Nothing

                If cmb.ComboBox.DataSource IsNot Nothing Then
                    DirectCast(cmb.ComboBox.DataSource, DataTable).Rows.Clear()
                    DirectCast(cmb.ComboBox.DataSource, DataTable).Columns.Clear()
                    cmb.ComboBox.DataSource = Nothing
                Else
                    cmb.Items.Add(EmptyText)
                    cmb.SelectedIndex = 0
                    cmb.Enabled = False
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Applies the preset from tscAuftragFilter, then the optional date range, and returns an
    ''' unfiltered, unsorted view over a fresh table. That table keeps the preset sort of Erledigt,
    ''' then Auftragsnummer descending. Indexes 0 to 3 compare UID_BEARBEITER with m_UID, so with no
    ''' user (-1) the "own" presets (0 and 1) match only rows whose editor ID is -1.
    ''' </summary>
    Private Function ViewFromCurrentTable() As DataView
        Dim sort As String = "Erledigt, Auftragsnummer DESC"
        Dim view As DataView = Nothing
        Select Case Me.tscAuftragFilter.SelectedIndex
            Case 0
                view = New DataView(Me.m_Auftragstable, "UID_BEARBEITER=" & Me.m_UID & " AND Erledigt < 100", sort, DataViewRowState.CurrentRows)
            Case 1
                view = New DataView(Me.m_Auftragstable, "UID_BEARBEITER=" & Me.m_UID, sort, DataViewRowState.CurrentRows)
            Case 2
                view = New DataView(Me.m_Auftragstable, "UID_BEARBEITER<>" & Me.m_UID, sort, DataViewRowState.CurrentRows)
            Case 3
                view = New DataView(Me.m_Auftragstable, "UID_BEARBEITER<>" & Me.m_UID & " AND Erledigt < 100", sort, DataViewRowState.CurrentRows)
            Case 4
                view = New DataView(Me.m_Auftragstable, "", sort, DataViewRowState.CurrentRows)
            Case 5
                view = New DataView(Me.m_Auftragstable, "Erledigt < 100", sort, DataViewRowState.CurrentRows)
        End Select

        Dim table = view.ToTable

        ' A row is kept when its Auftragsdatum lies from m_DateFrom through midnight after
        ' m_DateTo. For example, a range from day 1 to day 3 keeps rows from day 1 at 00:00 up to
        ' day 4 at 00:00.
        If Me.tsbDateRange.Checked Then
            ' Counting down keeps the indexes of unvisited rows valid if Delete removes a row from
            ' the collection at once. AcceptChanges then drops any rows still marked deleted.
            For i As Integer = table.Rows.Count - 1 To 0 Step -1
                Dim row = table.Rows(i)
                If row("Auftragsdatum") > Me.m_DateTo + TimeSpan.FromDays(1) OrElse _
                   row("Auftragsdatum") < Me.m_DateFrom Then
                    row.Delete()
                End If
            Next
            table.AcceptChanges()
        End If

        Return New DataView(table, "", "", DataViewRowState.CurrentRows)
    End Function

    ''' <summary>
    ''' Rebuilds the grid from ViewFromCurrentTable, adding one equality term per combo whose value
    ''' is neither "-1" nor empty. Two active combos give, for example, "[proj_id]=7 AND
    ''' [auftraggeber]='Ab''c'". String values have their single quotes doubled, while other values
    ''' are inserted as they are.
    ''' </summary>
    Private Sub DistinctSortCombo_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If Me.m_EnableEvents AndAlso DirectCast(sender, ComboBox).SelectedValue IsNot Nothing Then
            Me.SaveRestoreDataGridPos(Me.dgAuftrag, True)

            Dim viewCurrent As DataView = Me.ViewFromCurrentTable
            Dim strFilter As String = ""
            For Each cmb As ComboBox In Me.m_FilterCmbs
                If cmb.SelectedValue & "" <> "-1" AndAlso cmb.SelectedValue & "" <> String.Empty Then
                    If TypeOf cmb.SelectedValue Is String Then
                        strFilter &= "[" & cmb.ValueMember & "]='" & CStr(cmb.SelectedValue).Replace("'", "''") & "' AND "
                    Else
                        strFilter &= "[" & cmb.ValueMember & "]=" & cmb.SelectedValue & " AND "
                    End If
                End If
            Next
            ' Five characters is the length of the trailing " AND ", so only the last separator is
            ' cut off.
            If strFilter <> String.Empty Then strFilter = strFilter.Substring(0, strFilter.Length - 5)
            Dim myDV As New DataView(viewCurrent.ToTable, strFilter, "Erledigt,Auftragsnummer DESC", DataViewRowState.CurrentRows)
            Me.dgAuftrag.DataSource = myDV
            ' While the combos are rebuilt from the filtered rows, events stay off. Passing ""
            ' instead of Nothing keeps the focused combo's list unchanged.
            Me.m_EnableEvents = False

            Me.FillDistinctSortCombos(myDV.ToTable, "")

            Me.m_EnableEvents = True
            Me.SaveRestoreDataGridPos(Me.dgAuftrag, False)

            Me.UpdateSum(myDV.ToTable)
        End If
    End Sub

    ''' <summary>
    ''' These fields hold the state saved by SaveRestoreDataGridPos(..., True) until the matching
    ''' False call. -100 and (-1, -1) mean nothing was selected.
    ''' </summary>
    Dim m_strtDisplayRow As Integer
    Dim m_strtSelRow As Integer
    Dim m_strtSortedColName As String
    Dim m_strtSortDir As System.Windows.Forms.SortOrder
    Dim m_gdCurrentCellPos As Point
    ''' <summary>
    ''' Call with Save True before changing DataSource and with False afterwards. Rows are restored
    ''' by index, not by key, so after a reload the same position may show a different row. Scroll
    ''' and selected row are restored only for indexes above 0 that still exist. Sorting is
    ''' reapplied by column name, and anything other than Ascending is restored as Descending.
    ''' </summary>
    Private Sub SaveRestoreDataGridPos(ByVal dg As DataGridView, ByVal Save As Boolean)
        If Save Then
            m_strtDisplayRow = dg.FirstDisplayedScrollingRowIndex
            m_strtSelRow = -100
            m_strtSortedColName = String.Empty
            m_strtSortDir = SortOrder.None
            m_gdCurrentCellPos = New Point(-1, -1)
            If dg.SelectionMode = DataGridViewSelectionMode.CellSelect Then
                If dg.SelectedCells.Count > 0 Then
                    m_gdCurrentCellPos = New Point(dg.SelectedCells(0).ColumnIndex, dg.SelectedCells(0).RowIndex)
                End If
            ElseIf dg.SelectionMode = DataGridViewSelectionMode.FullRowSelect Then
                If dg.SelectedRows.Count > 0 Then
                    m_gdCurrentCellPos = New Point(0, dg.SelectedRows(0).Index)
                End If
            End If
            If dg.SelectedRows.Count > 0 Then
                m_strtSelRow = dg.SelectedRows(0).Index
            End If
            If dg.SortedColumn IsNot Nothing Then
                m_strtSortedColName = dg.SortedColumn.Name
                m_strtSortDir = dg.SortOrder
            End If
        Else
            If dg.Rows.Count > m_strtDisplayRow AndAlso m_strtDisplayRow > 0 Then dg.FirstDisplayedScrollingRowIndex = m_strtDisplayRow
            If dg.Rows.Count > m_strtSelRow AndAlso m_strtSelRow > 0 Then dg.Rows(m_strtSelRow).Selected = True
            Dim sortdir As System.ComponentModel.ListSortDirection
            If m_strtSortDir = Windows.Forms.SortOrder.Ascending Then
                sortdir = System.ComponentModel.ListSortDirection.Ascending
            Else
                sortdir = System.ComponentModel.ListSortDirection.Descending
            End If
            If m_strtSortedColName <> String.Empty Then dg.Sort(dg.Columns(m_strtSortedColName), sortdir)
            If m_gdCurrentCellPos.X >= 0 Then
                If dg.SelectionMode = DataGridViewSelectionMode.CellSelect Then
                    ' In CellSelect mode, unlike FullRowSelect, the saved row index is used
                    ' without checking that it still exists.
                    dg.Rows(m_gdCurrentCellPos.Y).Cells(m_gdCurrentCellPos.X).Selected = True
                ElseIf dg.SelectionMode = DataGridViewSelectionMode.FullRowSelect Then
                    If dg.Rows.Count > m_gdCurrentCellPos.Y Then dg.Rows(m_gdCurrentCellPos.Y).Selected = True
                End If
            End If
        End If
    End Sub

    Private Sub splAuftrag_SplitterMoved(ByVal sender As Object, ByVal e As System.Windows.Forms.SplitterEventArgs) Handles splAuftrag.SplitterMoved
        Me.Focus()
    End Sub

    ''' <summary>
    ''' A click on the Auftragsnummer link opens the editor for the row that SelectionChanged last
    ''' stored in tsbEdit.Tag. This happens only with write access.
    ''' </summary>
    Private Sub dgAuftrag_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgAuftrag.CellContentClick
        If e.ColumnIndex = Me.colAuftragsnummer.Index AndAlso e.RowIndex >= 0 Then
            If Me.m_SecPolicy.AllowWrite Then
                Me.tsbEdit_Click(Nothing, System.EventArgs.Empty)
            End If
        End If
    End Sub

    Private Sub dgAuftrag_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgAuftrag.CellDoubleClick

    End Sub

    Private Sub dgAuftrag_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgAuftrag.SelectionChanged
        ' Under Mono a row that is being removed can still be selected, without a bound item.
        If Me.dgAuftrag.SelectedRows.Count > 0 AndAlso Me.dgAuftrag.SelectedRows.Item(0).DataBoundItem IsNot Nothing Then
            ' The bound row is stored in the Tag of both buttons, and tsbEdit_Click and
            ' tsbDelete_Click read it from there. It belongs to the copy bound to the grid, not to
            ' m_Auftragstable.
            Dim row As DataRow = DirectCast(Me.dgAuftrag.SelectedRows.Item(0).DataBoundItem, DataRowView).Row
            Me.txtBeschreibung.Text = row("Beschreibung").ToString
            Me.tsbEdit.Tag = row
            Me.tsbEdit.Enabled = Me.m_SecPolicy.AllowWrite
            Me.tsbDelete.Tag = row
            Me.tsbDelete.Enabled = Me.m_SecPolicy.AllowWrite
        Else
            Me.txtBeschreibung.Text = ""
            Me.tsbEdit.Enabled = False
            Me.tsbDelete.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' The editor control takes panMain while the list panel is hidden. OnEndEdit undoes both
    ''' steps.
    ''' </summary>
    Private Sub tsbNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbNew.Click
        Me.panAuftrag.Visible = False
        Dim ctl As New ucAuftragEdit(Me.m_datasource, ucAuftragEdit.EditMode.[New], -1, Nothing, Me.m_SecPolicy.GroupLevel)

        Me.panMain.Controls.Add(ctl)
        ctl.Dock = DockStyle.Fill
        AddHandler ctl.EndEdit, AddressOf OnEndEdit
    End Sub

    Private Sub tsbEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbEdit.Click
        Me.panAuftrag.Visible = False
        ' The editor receives the row's auto-id and the row itself, so tsbEdit.Tag must hold a
        ' DataRow. The first selection in the grid makes that true.
        Dim ctl As New ucAuftragEdit(Me.m_datasource, ucAuftragEdit.EditMode.Edit, DirectCast(Me.tsbEdit.Tag, DataRow).Item("auto-id"), DirectCast(Me.tsbEdit.Tag, DataRow), Me.m_SecPolicy.GroupLevel)

        Me.panMain.Controls.Add(ctl)
        ctl.Dock = DockStyle.Fill
        AddHandler ctl.EndEdit, AddressOf OnEndEdit
    End Sub

    ''' <summary>
    ''' Removes and disposes the editor and shows the list again. The list is reloaded only when the
    ''' editor ended with OK, so a cancel keeps the current filters and position.
    ''' </summary>
    Private Sub OnEndEdit(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim ctl As ucAuftragEdit = DirectCast(sender, ucAuftragEdit)
        Me.panMain.Controls.Remove(ctl)
        If ctl.Result = DialogResult.OK Then
            Me.FillList()
        End If
        ctl.Dispose()
        sender = Nothing
        Me.panAuftrag.Visible = True
    End Sub

    ''' <summary>
    ''' Deletes in the database first, then locally. row.Delete acts on the grid's copy, and the
    ''' matching row in m_Auftragstable is looked up by auto-id and removed as well, so later filter
    ''' runs no longer show it. Local errors are ignored once the database delete has run.
    ''' </summary>
    Private Sub tsbDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbDelete.Click
        If MsgBox("Wollen Sie diesen Auftrag wirklich löschen?", MsgBoxStyle.YesNo Or MsgBoxStyle.Critical Or MsgBoxStyle.Question, "Auftrag löschen...") = MsgBoxResult.Yes Then
            Dim row As DataRow = Me.tsbDelete.Tag
            m_datasource.ExcecuteNonQuery("DELETE FROM ATB_Auftragserfassung WHERE [auto-id]=" & row("auto-id"))
            Try
                Dim id As Integer = row("auto-id")
                row.Delete()
                Dim rows As DataRow() = Me.m_Auftragstable.Select("[auto-id]=" & id)
                If rows IsNot Nothing AndAlso rows.Length > 0 Then Me.m_Auftragstable.Rows.Remove(rows(0))
            Catch
            End Try
        End If
    End Sub

    Private Sub tsbEditUsers_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbEditUsers.Click
        Dim myForm As New FBearbeiter(Me.m_datasource)
        myForm.ShowDialog()
        myForm.Dispose()
    End Sub

    Private Sub tsbDateRange_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbDateRange.Click
        Dim frm As New FDate()
        frm.datVon.Value = Me.m_DateFrom
        frm.datTo.Value = Me.m_DateTo
        frm.chkEnable.Checked = Me.tsbDateRange.Checked
        If frm.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            Me.m_DateFrom = frm.datVon.Value
            Me.m_DateTo = frm.datTo.Value
            Me.m_DateFrom = New DateTime(Me.m_DateFrom.Year, Me.m_DateFrom.Month, Me.m_DateFrom.Day, 0, 0, 0)
            Me.m_DateTo = New DateTime(Me.m_DateTo.Year, Me.m_DateTo.Month, Me.m_DateTo.Day, 0, 0, 0)
            Me.tsbDateRange.Checked = frm.chkEnable.Checked
            Me.FillList()
        End If
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' Returns the auto-id of every row bound to the grid as a comma list. Rows 5, 9 and 12 give
    ''' "5,9,12", no rows give "", and any error also gives "".
    ''' </summary>
    Private Function GetCurrentIds() As String
        Try
            Dim dt As DataTable = Nothing
            If TypeOf Me.dgAuftrag.DataSource Is DataTable Then
                dt = DirectCast(Me.dgAuftrag.DataSource, DataTable)
            ElseIf TypeOf Me.dgAuftrag.DataSource Is DataView Then
                dt = DirectCast(Me.dgAuftrag.DataSource, DataView).ToTable
            End If

            ' alle ids ermitteln...
            Dim strTmp As String = ""
            If dt IsNot Nothing Then
                For Each row As DataRow In dt.Rows
                    strTmp &= row("Auto-id") & ","
                Next
                strTmp = strTmp.TrimEnd(",")
            End If
            Return strTmp
        Catch ex As Exception

        End Try
        Return String.Empty
    End Function

    Private Sub cmdReports_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        Try

            'Liste der Kundennummern
            Dim objList As String() = {"000000-000-000"}
            Dim strPrinter As String = ""
            Dim strIds As String = ""

            strIds = Me.GetCurrentIds

            If strIds <> String.Empty Then

                Dim reportpath As String = PlugInManager.ReportsPath

                Dim myFReports As New FReports(reportpath, "AUFTRAG", objList, Me.m_datasource.Connection, strPrinter, DRARALIOSecurityProvider.CurrentUser.Name, ReportWindowStyle.Normal, EnumReportAusgabe.Normal)
                myFReports.Filter = FReports.FilterScope.Mine
                AddHandler myFReports.FormClosing, AddressOf ReportFormClosing
                AddHandler myFReports.ArrangeReportWindows, AddressOf Me.ArrangeReportWindows
                AddHandler myFReports.MinimizeReportWindows, AddressOf Me.MinimizeWindows
                AddHandler myFReports.RestoreReportWindows, AddressOf Me.RestoreWindows
                AddHandler myFReports.UpdateReportDataSetEvent, AddressOf UpdateReportDataSet

                myFReports.SQLParameters.Add("@aufids", strIds)

                Me.m_ReportWindows.Add(myFReports.ID, myFReports)
                myFReports.StartPosition = FormStartPosition.CenterScreen
                myFReports.Show()
            Else
                MsgBox("Keine Aufträge in der aktuellen Auswahl vorhanden!", MsgBoxStyle.Information, "Auftragsmanagement...")
            End If
        Catch ex As Exception
            LogHandler.ShowError(GetType(AuftragMain), "Fehler beim Öffnen der Berichte " & vbNewLine & ex.Message, ex)
        End Try

    End Sub

    Private Sub UpdateReportDataSet(ByVal sender As Object, ByVal e As UpdateReportDataSetEventArgs)
        TORTERIO.BLL.Report.UpdateReportDataSet.Auftrag(sender, e)
    End Sub
    ''' <summary>
    ''' A window closed by the user removes itself from m_ReportWindows. Windows tagged "IGNORE" are
    ''' being closed by CloseAllReportWindows, which clears the dictionary itself after its loop.
    ''' </summary>
    Private Sub ReportFormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs)
        Try
            Dim myF As FReports = DirectCast(sender, FReports)
            Dim id As Guid = myF.ID
            If m_ReportWindows.ContainsKey(id) Then
                If myF.Tag <> "IGNORE" Then m_ReportWindows.Remove(id)
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Each window is tagged before Close, so ReportFormClosing does not remove entries from the
    ''' dictionary while this loop enumerates it.
    ''' </summary>
    Private Sub CloseAllReportWindows()
        Try
            For Each Window As FReports In m_ReportWindows.Values
                Window.Tag = "IGNORE"
                Window.Close()
                Window.Dispose()
            Next
            m_ReportWindows.Clear()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub UpdateReportWindows()
        'Liste der Kundennummern
        Dim objList As String() = {"000000-000-000"}
        Dim strPrinter As String = ""
        Dim strIds As String = GetCurrentIds()
        For Each Window As FReports In m_ReportWindows.Values
            Window.SelectedObjects = strPrinter
            Window.ObjectList = objList
            Window.SQLParameters.Item("@aufids") = strIds
        Next
    End Sub
    Private Sub ArrangeReportWindows(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The screen is the one showing the window that raised the event. All tracked windows are
        ' laid out on that screen.
        Dim scrn As System.Windows.Forms.Screen = System.Windows.Forms.Screen.FromHandle(DirectCast(sender, FReports).Handle)

        Dim workingArea As Rectangle
        Dim itemWidth, currentLeft As Integer
        workingArea = scrn.WorkingArea
        ' Each report window gets an equal share of the screen width, placed side by side from the
        ' working area's left edge. For example, a working area 1920 wide with three windows gives
        ' 640 each, at 0, 640 and 1280 from that edge.
        itemWidth = CInt(workingArea.Width / m_ReportWindows.Count)
        currentLeft = 0
        For Each myF As Form In m_ReportWindows.Values
            myF.WindowState = FormWindowState.Normal
            myF.Location = New Point(workingArea.Left + itemWidth * currentLeft, workingArea.Top)
            myF.Size = New Size(itemWidth, scrn.WorkingArea.Height)
            currentLeft += 1

        Next
    End Sub
    Private Sub MinimizeWindows(ByVal sender As Object, ByVal e As System.EventArgs)
        For Each myF As Form In m_ReportWindows.Values
            myF.WindowState = FormWindowState.Minimized
        Next
    End Sub
    Private Sub RestoreWindows(ByVal sender As Object, ByVal e As System.EventArgs)
        For Each myF As Form In m_ReportWindows.Values
            myF.WindowState = FormWindowState.Normal
        Next
    End Sub

    Private Sub tsbEnc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbEnc.Click

    End Sub

#End Region

#Region "Summen..."

    ''' <summary>
    ''' Works only while the sums panel is open. A Nothing argument means the rows now bound to the
    ''' grid. The table is renamed and added to a new DataSet, and it is then grouped with
    ''' DataSetHelper into AuftraegeGrouped. Errors leave dgSums as it was.
    ''' </summary>
    Private Sub UpdateSum(ByVal dtSrc As DataTable)
        If Not Me.splList.Panel2Collapsed Then
            Try
                If dtSrc Is Nothing Then
                    If TypeOf Me.dgAuftrag.DataSource Is DataView Then
                        dtSrc = DirectCast(Me.dgAuftrag.DataSource, DataView).ToTable
                    ElseIf TypeOf Me.dgAuftrag.DataSource Is DataTable Then
                        dtSrc = DirectCast(Me.dgAuftrag.DataSource, DataTable)
                    End If
                End If

                If dtSrc IsNot Nothing Then
                    Dim ds As New DataSet
                    Dim helper As New DataSetHelper(ds)

                    dtSrc.TableName = "Auftraege"
                    ds.Tables.Add(dtSrc)

                    ' With roll-ups on, grouping runs over four columns and the checkbox value is
                    ' passed on as the last argument. Otherwise grouping is by editor name only.
                    If Me.chkRollUps.Checked Then
                        helper.SelectGroupByInto("AuftraegeGrouped", _
                                                 ds.Tables("Auftraege"), _
                                                 "name_bearbeiter, proj_name, teilprodukt, auftragstyp, " + _
                                                 "sum(Flaeche) SumFL, " + _
                                                 "sum(Anzahl) sumANZ, " + _
                                                 "sum(Aufwand) sumAUF, " + _
                                                 "sum(Erledigt) sumER", _
                                                  "", _
                                                  "name_bearbeiter, proj_name, teilprodukt, auftragstyp", _
                                                  Me.chkRollUps.Checked _
                                                )
                    Else
                        helper.SelectGroupByInto("AuftraegeGrouped", _
                                                 ds.Tables("Auftraege"), _
                                                 "name_bearbeiter, " + _
                                                 "sum(Flaeche) SumFL, " + _
                                                 "sum(Anzahl) sumANZ, " + _
                                                 "sum(Aufwand) sumAUF, " + _
                                                 "sum(Erledigt) sumER", _
                                                 "", _
                                                 "name_bearbeiter", _
                                                 Me.chkRollUps.Checked _
                                                )
                    End If
                    ' sumERG divides the summed Erledigt by the AggCount column of the grouped
                    ' table and is typed Integer.
                    ds.Tables("AuftraegeGrouped").Columns.Add("sumERG", GetType(Integer), "sumER / AggCount")

                    Me.dgSums.DataSource = ds.Tables("AuftraegeGrouped")
                End If
            Catch ex As Exception

            End Try
        End If
    End Sub
    ''' <summary>
    ''' Toggles the sums panel. Opening it recalculates the sums at once, because UpdateSum skips
    ''' all work while the panel is collapsed.
    ''' </summary>
    Private Sub lnkExpand_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkExpand.LinkClicked
        If Me.splList.Panel2Collapsed Then
            Me.lnkExpand.Text = "Summen ausblenden..."
            Me.splList.Panel2Collapsed = False
            ' Mono moves only visible controls with their anchors, so the hidden checkbox kept its
            ' designer place while the panel grew; it is put back left of the save button.
            Me.chkRollUps.Location = New Point(Me.cmdSaveAuftragMngmtAnsicht.Left - Me.chkRollUps.Width - 3, Me.cmdSaveAuftragMngmtAnsicht.Bottom - Me.chkRollUps.Height)
            Me.chkRollUps.Visible = True
            Me.UpdateSum(Nothing)
        Else
            Me.lnkExpand.Text = "Summen anzeigen..."
            Me.splList.Panel2Collapsed = True
            Me.chkRollUps.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Colours rows only in the four-column grouping. A row with an empty grouping cell is treated
    ''' as a sum row. If project, sub-product and type are all empty it is light green; otherwise it
    ''' is silver.
    ''' </summary>
    Private Sub dgSums_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles dgSums.CellFormatting
        If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then
            Dim row = DirectCast(Me.dgSums.Rows(e.RowIndex).DataBoundItem, DataRowView).Row
            If row.Table.Columns.Contains("proj_name") Then
                If row("name_bearbeiter") & "" = String.Empty OrElse row("proj_name") & "" = String.Empty OrElse row("teilprodukt") & "" = String.Empty OrElse row("auftragstyp") & "" = String.Empty Then
                    'Summe
                    If row("proj_name") & "" = String.Empty AndAlso row("teilprodukt") & "" = String.Empty AndAlso row("auftragstyp") & "" = String.Empty Then
                        Me.dgSums.Rows(e.RowIndex).DefaultCellStyle.BackColor = Color.LightGreen
                    Else
                        Me.dgSums.Rows(e.RowIndex).DefaultCellStyle.BackColor = Color.Silver
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub chkRollUps_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkRollUps.CheckedChanged
        Me.UpdateSum(Nothing)
    End Sub
#End Region

#Region "Edit tools"
    Private Sub tsbEditUser2User_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbEditUser2User.Click
        Dim myForm As New FBearbeiter2Bearb(Me.m_datasource)
        If myForm.ShowDialog() = Windows.Forms.DialogResult.OK Then

        End If
        myForm.Dispose()

    End Sub

    Private Sub tsbUser2Project_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbUser2Project.Click
        Dim myForm As New FBearbeiter2Projekt(Me.m_datasource)
        If myForm.ShowDialog() = Windows.Forms.DialogResult.OK Then

        End If
        myForm.Dispose()
    End Sub

#End Region

    Private Sub tsbSuchePerson_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbSuchePerson.Click

        Dim mySuchePersonForm As New FIPAFindPers(Me.m_datasource)
        mySuchePersonForm.ShowDialog()
        mySuchePersonForm.Dispose()
    End Sub

    ''' <summary>
    ''' Stores each column's width and display index for this user under ProvidedName and
    ''' "Uebersicht". These are the keys ApplyListenansicht reads in Main_Load.
    ''' </summary>
    Private Sub cmdSaveAuftragMngmtAnsicht_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSaveAuftragMngmtAnsicht.Click
        Try
            For Each col As DataGridViewColumn In Me.dgAuftrag.Columns

                BLL.FMWPFLayer.SaveListenansicht(Me.m_datasource, ProvidedName, "Uebersicht", Me.m_UID, col.Name, "Width", col.Width)
                BLL.FMWPFLayer.SaveListenansicht(Me.m_datasource, ProvidedName, "Uebersicht", Me.m_UID, col.Name, "Index", col.DisplayIndex)

            Next
            MsgBox("Speichern der Ansichtseinstellungen erfolgreich", MsgBoxStyle.Information)
        Catch ex As Exception
            LogHandler.ShowError(GetType(AuftragMain), "Fehler beim Speichern der Ansichtseinstellungen " & vbNewLine & ex.Message, ex)
        End Try
    End Sub
End Class

' Maintains a table of projects in ATB_Projekte whose Name and Beschreibung columns are stored
' AES-encrypted, and shows them in a sorted list and a name combo. Both are filled by decrypting
' the rows in memory with the key built on load, so that key must exist before any fill runs.
' Adding a project checks the combo's table for the same name in any letter case. Deleting works
' only when no orders refer to the project. Merging needs a target and one or more sources picked
' through menus: orders are moved to the target, then the sources are deleted.
Imports TORTERIO.XMLStructure
Imports TORTERIO.Crypto

Public Class FProjekte

    ''' <summary>
    ''' Data source from the constructor; every query and update in this form goes through it.
    ''' </summary>
    Private m_ds As TORTERIODataSource
    ''' <summary>
    ''' Base64 of the 32 derived bytes, used for every Encrypt and Decrypt call here, so rows
    ''' written by this form decrypt with the same key.
    ''' </summary>
    Private m_key As String

    Public Sub New(ByVal ds As TORTERIODataSource)
        InitializeComponent()
        m_ds = ds
    End Sub

    Private Sub FProjekte_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Must run before the fill calls below, because they decrypt with m_key.
        m_key = Convert.ToBase64String(TORTERIO.Crypto.PasswordDeriveBytes.DeriveBytes(32, "<password>", "<salt>"))
        FillCmb()
        FillCmbBaup()
        FillList()
    End Sub

    ''' <summary>
    ''' Binds the name combo to decrypted names, with ID copying the name and UpperName holding the
    ''' upper-case form that cmdAdd_Click searches for duplicates.
    ''' </summary>
    Private Sub FillCmb()
        Dim l_sqlString As String = "SELECT NAME FROM ATB_Projekte"
        Dim dtProj As DataTable = m_ds.RunQuery(l_sqlString)
        dtProj.Columns.Add("ID", GetType(String))
        dtProj.Columns.Add("UpperName", GetType(String))
        For Each r As DataRow In dtProj.Rows
            r("Name") = TORTERIO.Crypto.AESCrypto.Decrypt(r("Name"), m_key)
            r("ID") = r("Name")
            r("UpperName") = UCase(r("Name"))
        Next
        ' Sorting happens after decryption, since an SQL ORDER BY would sort ciphertext; ToTable
        ' gives a new table in name order.
        Dim dtView As New DataView(dtProj, "", "Name", DataViewRowState.CurrentRows)
        dtProj = dtView.ToTable()
        Dim row As DataRow = dtProj.NewRow

        ' The placeholder goes in after sorting so it stays at index 0; its UpperName stays empty,
        ' so the duplicate check never matches it.
        row("NAME") = "Bitte einen Namen eingeben"
        row("ID") = -1
        dtProj.Rows.InsertAt(row, 0)
        cmbProjects.DisplayMember = "NAME"
        cmbProjects.ValueMember = "ID"
        cmbProjects.DataSource = dtProj
    End Sub

    ''' <summary>
    ''' Binds the second combo to one row per Projektnr and Projektname pair, shown as number and
    ''' name; if the query fails, the exception is swallowed and the combo stays unbound.
    ''' </summary>
    Private Sub FillCmbBaup()

        Try
            Dim l_sqlString As String = "select Projektnr,Projektname, projektnr + ' ' + projektname as projbeschr from T_BAUP_PROJEKTDATEN" & vbNewLine
            l_sqlString &= "group by Projektnr,Projektname" & vbNewLine
            l_sqlString &= "order by Projektname,Projektnr" & vbNewLine
            Dim dtProj As DataTable = m_ds.RunQuery(l_sqlString)
            Dim row As DataRow = dtProj.NewRow

            ' The value -1 marks the placeholder, which cmbBaupProjekte_SelectedValueChanged uses
            ' to keep cmdAddBaup disabled.
            row("projektnr") = -1
            row("projektname") = "Bitte wählen..."
            row("projbeschr") = "Bitte wählen..."
            dtProj.Rows.InsertAt(row, 0)
            cmbBaupProjekte.DisplayMember = "projbeschr"
            cmbBaupProjekte.ValueMember = "projektnr"
            cmbBaupProjekte.DataSource = dtProj
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds the list from decrypted, name-sorted rows, with each item's Tag holding its
    ''' DataRow, which the other handlers read for auto-id and Beschreibung.
    ''' </summary>
    Private Sub FillList()

        ' A pending merge selection is cancelled first, since the menus hold references to list
        ' items that are about to be replaced.
        If mnuCancelUnion.Enabled Then
            mnuCancelUnion_Click(Nothing, Nothing)
        End If

        Dim l_sqlString As String = "SELECT * FROM ATB_Projekte"
        Dim dt As DataTable = m_ds.RunQuery(l_sqlString)
        For Each row As DataRow In dt.Rows
            row("Name") = TORTERIO.Crypto.AESCrypto.Decrypt(row("Name"), m_key)
            row("Beschreibung") = TORTERIO.Crypto.AESCrypto.Decrypt(row("Beschreibung"), m_key)
        Next

        Dim dtView As New DataView(dt, "", "Name", DataViewRowState.CurrentRows)
        dt = dtView.ToTable()

        lstProjekte.Items.Clear()
        ' Mono raises no ItemSelectionChanged for cleared or removed items, so cmdDelete is turned off here.
        cmdDelete.Enabled = False
        For Each r As DataRow In dt.Rows
            Dim item As ListViewItem = lstProjekte.Items.Add(r("Name"))
            item.Name = "Name"
            item.Tag = r
        Next
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Enables the row buttons and shows the tagged row's description only while an item is
    ''' selected.
    ''' </summary>
    Private Sub lstUser_ItemSelectionChanged(sender As Object, e As ListViewItemSelectionChangedEventArgs) Handles lstProjekte.ItemSelectionChanged
        cmdDelete.Enabled = lstProjekte.SelectedItems.Count > 0
        cmdEditText.Enabled = lstProjekte.SelectedItems.Count > 0

        If lstProjekte.SelectedItems.Count > 0 Then
            txtDesc.Text = (DirectCast(lstProjekte.SelectedItems(0).Tag, DataRow))("Beschreibung").ToString
        Else
            txtDesc.Text = ""
        End If

    End Sub

    ''' <summary>
    ''' Counts orders in ATB_Auftragserfassung with this project's id and deletes only at zero,
    ''' after confirmation; the item is removed directly instead of reloading the list.
    ''' </summary>
    Private Sub cmdDelete_Click(sender As Object, e As EventArgs) Handles cmdDelete.Click
        Dim l_item As ListViewItem = lstProjekte.SelectedItems(0)
        Dim l_row As DataRow = l_item.Tag
        If CInt(m_ds.GetValue("SELECT Count([projekt-id]) FROM ATB_Auftragserfassung WHERE [projekt-id]=" & CInt(l_row("auto-id")))) = 0 Then
            If MsgBox("Wollen Sie dieses Projekt wirklich löschen?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "Projekt löschen...") = MsgBoxResult.Yes Then
                m_ds.RunQuery("DELETE FROM ATB_Projekte WHERE [auto-ID]=" & CInt(l_row("auto-id")))
                lstProjekte.Items.Remove(l_item)
                cmdDelete.Enabled = False
                ' The combo is refilled so the deleted name no longer blocks adding it again.
                FillCmb()
            End If
        Else
            MsgBox("Projekt kann nicht gelöscht werden, da dem Projekt noch Aufträge zugewiesen sind!", MsgBoxStyle.Exclamation, "Bearbeiter löschen...")
        End If

    End Sub

    ''' <summary>
    ''' Rejects a name whose upper-case form is already in the combo table; for example, with
    ''' "Alpha" stored, typing "alpha" gives "ALPHA", which matches UpperName.
    ''' </summary>
    Private Sub cmdAdd_Click(sender As Object, e As EventArgs) Handles cmdAdd.Click
        If cmbProjects.Text <> String.Empty Then

            If cmbProjects.DataSource IsNot Nothing Then
                ' Single quotes are doubled so the name fits inside the quoted filter expression.
                Dim RowArray As DataRow() = DirectCast(cmbProjects.DataSource, DataTable).Select("UpperName='" & cmbProjects.Text.ToUpper.Replace("'", "''") & "'")
                If Not RowArray Is Nothing Then
                    If RowArray.Length > 0 Then
                        MsgBox("Ein Projekt mit dem selben Namem exsistiert bereits!", MsgBoxStyle.Exclamation, "Projekt anlegen...")
                        Return
                    End If
                End If
            End If

            Dim l_params(1) As System.Data.Common.DbParameter
            ' Name and description are encrypted before the insert, matching how the fill methods
            ' decrypt them.
            l_params(0) = m_ds.GetNewParameter("name", AESCrypto.Encrypt(cmbProjects.Text, m_key))
            l_params(1) = m_ds.GetNewParameter("desc", AESCrypto.Encrypt(txtDesc.Text, m_key))

            m_ds.ExcecuteNonQuery("INSERT INTO ATB_Projekte (Name,Beschreibung) VALUES (@name,@desc)", l_params)
            FillCmb()
            FillList()
            MsgBox("Projekt wurde erfoldreich angelegt!", MsgBoxStyle.Information, "Projekt anlegen...")
        Else
            MsgBox("Der Name für das Projekt muß bitte ausfüllt werden!", MsgBoxStyle.Exclamation, "Projekt anlegen...")
        End If
    End Sub

    ''' <summary>
    ''' Edits the selected project's description in FTextEdit; on OK it stores the encrypted text
    ''' and also updates the tagged row, so reselecting shows the new text without a reload.
    ''' </summary>
    Private Sub cmdEditText_Click(sender As Object, e As EventArgs) Handles cmdEditText.Click
        If lstProjekte.SelectedItems.Count > 0 Then
            Dim row As DataRow = lstProjekte.SelectedItems(0).Tag
            Dim fTxt As New FTextEdit
            fTxt.txtEdit.Text = txtDesc.Text
            If fTxt.ShowDialog = System.Windows.Forms.DialogResult.OK Then
                txtDesc.Text = fTxt.txtEdit.Text
                Dim l_sqlString As String = "UPDATE ATB_Projekte SET Beschreibung=@desc WHERE [Auto-id]=" & CInt(row("auto-id"))
                m_ds.RunQuery(l_sqlString, m_ds.GetNewParameter("desc", AESCrypto.Encrypt(txtDesc.Text, m_key)))
                row("Beschreibung") = txtDesc.Text
            End If
            fTxt.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Marks the single selected item green as the merge target and resets any earlier target to
    ''' white; merging is enabled only once at least one source exists.
    ''' </summary>
    Private Sub mnuDestProj_Click(sender As Object, e As EventArgs) Handles mnuDestProj.Click
        ' A project already chosen as a source can't become the target.
        If lstProjekte.SelectedItems.Count = 1 AndAlso Not mnuSrcProjects.DropDownItems.Cast(Of ToolStripItem).Any(Function(itm) itm.Tag Is lstProjekte.SelectedItems(0)) Then
            If mnuDestProj.Tag IsNot Nothing Then DirectCast(mnuDestProj.Tag, ListViewItem).BackColor = Color.White
            mnuDestProj.Tag = lstProjekte.SelectedItems(0)
            lstProjekte.SelectedItems(0).BackColor = Color.LightGreen
            mnuDestProj.Text = "Zielprojekt (" & lstProjekte.SelectedItems(0).Text & ")"
            mnuProjektUnion.Enabled = mnuSrcProjects.DropDownItems.Count > 0
            mnuCancelUnion.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Adds the selected item as a source, coloured coral, with a submenu entry whose click removes
    ''' it again.
    ''' </summary>
    Private Sub mnuSrcProjects_Click(sender As Object, e As EventArgs) Handles mnuSrcProjects.Click
        ' The target can't be a source too, or the merge would delete it.
        If lstProjekte.SelectedItems.Count = 1 AndAlso lstProjekte.SelectedItems(0) IsNot mnuDestProj.Tag Then
            Dim l_item As ToolStripItem = mnuSrcProjects.DropDownItems.Add(lstProjekte.SelectedItems(0).Text & " entfernen", Nothing, AddressOf SrcProjectSubItemClicked)
            l_item.Tag = lstProjekte.SelectedItems(0)

            lstProjekte.SelectedItems(0).BackColor = Color.LightCoral
            mnuProjektUnion.Enabled = mnuDestProj.Tag IsNot Nothing
            mnuCancelUnion.Enabled = True

        End If
    End Sub

    ''' <summary>
    ''' Removes a source entry, restores its item's colour and enables merging only while a target
    ''' and a source remain.
    ''' </summary>
    Private Sub SrcProjectSubItemClicked(sender As Object, e As EventArgs)
        mnuSrcProjects.DropDownItems.Remove(sender)
        DirectCast(DirectCast(sender, ToolStripItem).Tag, ListViewItem).BackColor = Color.White
        mnuProjektUnion.Enabled = mnuDestProj.Tag IsNot Nothing AndAlso mnuSrcProjects.DropDownItems.Count > 0
    End Sub

    ''' <summary>
    ''' Builds the source id list; for example, sources with Auto-Id 4 and 7 give "4,7," and then
    ''' "4,7" after the trailing comma is trimmed.
    ''' </summary>
    Private Sub mnuProjektUnion_Click(sender As Object, e As EventArgs) Handles mnuProjektUnion.Click
        Try
            Dim l_DestRow As DataRow = DirectCast(mnuDestProj.Tag, ListViewItem).Tag
            Dim DestId As Integer = l_DestRow("Auto-Id")

            Dim l_ProjectList As String = ""
            For Each itm As ToolStripItem In mnuSrcProjects.DropDownItems
                l_ProjectList &= CInt(DirectCast(DirectCast(itm.Tag, ListViewItem).Tag, DataRow)("Auto-Id")) & ","
            Next

            l_ProjectList = l_ProjectList.TrimEnd(",")

            ' Orders are moved before the delete, so no order is left pointing at a deleted
            ' project id.
            m_ds.ExcecuteNonQuery("Update ATB_Auftragserfassung set [projekt-id]=" & DestId & " where [projekt-id] in (" & l_ProjectList & ")")
            m_ds.ExcecuteNonQuery("delete from atb_projekte where [auto-id] in (" & l_ProjectList & ")")


            ' FillList also cancels the merge selection, because mnuCancelUnion is still enabled
            ' at this point.
            FillCmb()
            FillList()
        Catch ex As Exception
            MsgBox("Fehler beim Zusammenführen der Projekte!" & vbCrLf & ex.Message, MsgBoxStyle.Exclamation, "Projekte zusammenführen...")
        End Try


    End Sub

    ''' <summary>
    ''' Restores the colours of all marked items and clears the target, sources and menu state.
    ''' </summary>
    Private Sub mnuCancelUnion_Click(sender As Object, e As EventArgs) Handles mnuCancelUnion.Click
        For Each itm As ToolStripItem In mnuSrcProjects.DropDownItems
            DirectCast(itm.Tag, ListViewItem).BackColor = Color.White
        Next

        If mnuDestProj.Tag IsNot Nothing Then
            DirectCast(mnuDestProj.Tag, ListViewItem).BackColor = Color.White
        End If

        mnuSrcProjects.DropDownItems.Clear()
        mnuDestProj.Text = "Zielprojekt"
        mnuDestProj.Tag = Nothing
        mnuProjektUnion.Enabled = False
        mnuCancelUnion.Enabled = False
    End Sub

    Private Sub cmbBaupProjekte_SelectedValueChanged(sender As Object, e As EventArgs) Handles cmbBaupProjekte.SelectedValueChanged
        ' The value is compared as a string, so the -1 placeholder disables the button whether it
        ' arrives as a number or as text.
        cmdAddBaup.Enabled = cmbBaupProjekte.SelectedValue IsNot Nothing AndAlso Not (cmbBaupProjekte.SelectedValue.ToString = "-1")
    End Sub

    ''' <summary>
    ''' Fills the name box with "Projektname (Projektnr)", for example "Neubau (1234)", then runs
    ''' cmdAdd_Click, so the duplicate check and encryption apply and txtDesc becomes the
    ''' description.
    ''' </summary>
    Private Sub cmdAddBaup_Click(sender As Object, e As EventArgs) Handles cmdAddBaup.Click
        Dim rw As DataRowView = CType(cmbBaupProjekte.SelectedItem, DataRowView)
        If rw IsNot Nothing Then
            cmbProjects.Text = rw("projektname") & " (" & rw("projektnr") & ")"
            cmdAdd.PerformClick()
        End If
    End Sub
End Class

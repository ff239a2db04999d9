''' <summary>
''' A dialog that maintains which users from ixUser are staff members, meaning they have a row in
''' ATB_Bearbeiter. On load, the combo box lists users without such a row and the list view lists
''' users with one. Adding inserts a row for the user chosen in the combo and refills both controls.
''' Deleting removes the selected user's row, but only when no orders reference it, and then refills
''' the combo.
''' </summary>
Public Class FBearbeiter
    Private m_ds As TORTERIO.XMLStructure.TORTERIODataSource

    Public Sub New(ByVal ds As TORTERIO.XMLStructure.TORTERIODataSource)
        InitializeComponent()

        m_ds = ds
    End Sub

    Private Sub FBearbeiter_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        FillCmb()
        FillList()
    End Sub

    Private Sub FillCmb()
        Dim tb As DataTable

        ' The subquery leaves out users who are already staff members, so only unassigned users
        ' can be chosen.
        tb = m_ds.RunQuery("SELECT * FROM ixUser WHERE ID Not IN (SELECT DISTINCT UID FROM ATB_Bearbeiter) ORDER BY NAME")

        Dim dr As DataRow

        ' The prompt row gets ID -1 and is inserted at index 0, so the combo starts on it;
        ' cmdAdd_Click rejects -1.
        dr = tb.NewRow()
        dr("NAME") = "Bitte wählen..."
        dr("ID") = -1

        tb.Rows.InsertAt(dr, 0)

        cmbUsers.DisplayMember = "NAME"
        cmbUsers.ValueMember = "ID"
        cmbUsers.DataSource = tb
    End Sub

    Private Sub FillList()
        Dim tb As DataTable

        tb = m_ds.RunQuery("SELECT * FROM ixUser where ID in (SELECT UID FROM ATB_BEARBEITER) ORDER by NAME")

        Me.lstUser.Items.Clear()
        ' The list has just been cleared, so nothing is selected; ItemSelectionChanged enables the
        ' button again.
        Me.cmdDelete.Enabled = False

        For Each dr As DataRow In tb.Rows
            With dr
                Dim lvi As ListViewItem
                lvi = lstUser.Items.Add(.Item("ID"))
                ' The first subitem (the ID) is named too, since cmdDelete_Click looks it up by
                ' "UID" and Mono does not name it with the item.
                lvi.Name = "UID"
                lvi.SubItems(0).Name = "UID"
                lvi.SubItems.Add(.Item("PNR")).Name = "PNR"
                lvi.SubItems.Add(.Item("Name")).Name = "NAME"
                lvi.SubItems.Add(.Item("eMail")).Name = "MAIL"
            End With
        Next
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        DialogResult = Windows.Forms.DialogResult.OK

        Me.Close()
    End Sub

    Private Sub lstUser_ItemSelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles lstUser.ItemSelectionChanged
        Me.cmdDelete.Enabled = (lstUser.SelectedItems.Count > 0)
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Dim lvi As ListViewItem

        ' Index 0 is always present here, because cmdDelete is only enabled while at least one
        ' item is selected.
        lvi = Me.lstUser.SelectedItems(0)

        ' A staff member still referenced by any order in ATB_Auftragserfassung is never deleted.
        If CInt(m_ds.GetValue("SELECT Count(bearbeiter) FROM ATB_Auftragserfassung WHERE bearbeiter=" & CLng(lvi.SubItems.Item("UID").Text))) = 0 Then
            If MsgBox("Wollen Sie diesen Bearbeiter wirklich löschen?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "Bearbeiter löschen...") = MsgBoxResult.Yes Then

                m_ds.RunQuery("DELETE FROM ATB_BEARBEITER WHERE UID=" & CLng(lvi.SubItems.Item("UID").Text))

                Me.lstUser.Items.Remove(lvi)
                Me.cmdDelete.Enabled = False

                ' Refilling the combo makes the removed user selectable again.
                FillCmb()
            End If
        Else
            MsgBox("Bearbeiter kann nicht gelöscht werden, da ihm noch Aufträge zugewiesen sind!", MsgBoxStyle.Exclamation, "Bearbeiter löschen...")
        End If
    End Sub

    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        ' Blocks both an empty combo and the placeholder row.
        If cmbUsers.SelectedValue Is Nothing OrElse (cmbUsers.SelectedValue = -1) Then
            MsgBox("Bitte wählen Sie zuerst einen Bearbeiter aus!", MsgBoxStyle.Information, "Bearbeiter anlegen...")

            Exit Sub
        End If

        ' The user ID is forced to a number by CLng, and the short code is always stored as 'xxx'.
        m_ds.ExcecuteNonQuery("INSERT INTO ATB_BEARBEITER (UID,Kurzzeichen) VALUES (" & CLng(cmbUsers.SelectedValue) & ",'xxx')")

        ' Both controls are refilled so the new staff member moves from the combo to the list.
        FillCmb()
        FillList()

    End Sub
End Class

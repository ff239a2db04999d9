' Maintains which users a chosen source user is assigned to, stored as S_UID/D_UID pairs in
' ATB_Bearbeiter_zu_Bearbeiter. Loading the form fills the source combo. Picking a source fills
' the destination combo with users not yet assigned and the list with the current assignments.
' Assigning or deleting writes one row and then refills both controls from the database, so they
' always match the table. Every query and write goes through m_ds, and each button is enabled only
' while its control holds an Integer ID.
Imports TORTERIO.XMLStructure


Public Class FBearbeiter2Bearb
    ''' <summary>
    ''' Set only by the constructor; every query in the form reads or writes through it.
    ''' </summary>
    Dim m_ds As TORTERIODataSource

    Sub New(ByVal ds As TORTERIODataSource)

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        m_ds = ds

    End Sub


    Private Sub FBearbeiter2Bearb_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        FillBearbeiter()
    End Sub

    Private Sub FillBearbeiter()
        Dim select_bearb As String = "SELECT Name, ID FROM ixUser where id in (select uid from atb_bearbeiter) ORDER BY NAME"

        Dim dt_bearb As DataTable = m_ds.RunQuery(select_bearb)

        cmbBearbSrc.DisplayMember = "Name"
        cmbBearbSrc.ValueMember = "ID"
        ' DataSource is assigned after DisplayMember and ValueMember, so the first selection
        ' change already reports the ID column as SelectedValue.
        cmbBearbSrc.DataSource = dt_bearb
    End Sub

    Private Sub cmbBearbSrc_SelectedValueChanged(sender As Object, e As EventArgs) Handles cmbBearbSrc.SelectedValueChanged
        ' Only an Integer ID counts as a real source selection; anything else, such as an empty
        ' table, clears and disables the dependent controls.
        If TypeOf cmbBearbSrc.SelectedValue Is Integer Then
            FillDestCombo()
            FillList()
        Else
            cmbBearbDest.DisplayMember = Nothing
            cmbBearbDest.ValueMember = Nothing
            cmbBearbDest.DataSource = Nothing
            cmbBearbDest.Enabled = False
            lstBearb.DataSource = Nothing
        End If
    End Sub

    Private Sub FillDestCombo()
        ' Leaves out the source itself and everyone already assigned to it. For example, with
        ' source 5 and a stored pair (5,7), neither user 5 nor user 7 is offered.
        Dim select_bearb_dest As String = "SELECT Name, ID FROM ixuser where id in (select uid from atb_bearbeiter) and id <>" & cmbBearbSrc.SelectedValue & vbNewLine
        select_bearb_dest &= "AND ID NOT IN (select D_UID from ATB_Bearbeiter_zu_Bearbeiter WHERE S_UID=" & cmbBearbSrc.SelectedValue & ")" & vbNewLine
        select_bearb_dest &= " ORDER BY NAME"

        Dim dt_bearb_dest As DataTable = m_ds.RunQuery(select_bearb_dest)

        Dim dr As DataRow = dt_bearb_dest.NewRow
        ' Looks for an existing "all" assignment (D_UID -1) for this source. The "Alle Bearbeiter"
        ' entry with ID -1 goes to the top only when none is found, so it cannot be assigned
        ' twice.
        Dim obj As Object = m_ds.GetValue("SELECT D_UID FROM ATB_Bearbeiter_zu_Bearbeiter Where D_UID=-1 AND S_UID=" & cmbBearbSrc.SelectedValue)

        If obj Is Nothing OrElse IsDBNull(obj) Then
            dr("Name") = "Alle Bearbeiter"
            dr("ID") = -1
            dt_bearb_dest.Rows.InsertAt(dr, 0)
        End If

        cmbBearbDest.DisplayMember = "Name"
        cmbBearbDest.ValueMember = "ID"
        cmbBearbDest.DataSource = dt_bearb_dest
        cmbBearbDest.Enabled = True
    End Sub

    Private Sub FillList()

        ' The union adds a -1/'Alle Bearbeiter' row, so a stored D_UID of -1 appears with a
        ' readable name among the real users.
        Dim select_lst_bearb As String = "SELECT Name, ID FROM (select -1 as ID,'Alle Bearbeiter' as [Name] union select id, name from ixuser) as xx where id in " & vbNewLine
        select_lst_bearb &= "(select D_UID from ATB_Bearbeiter_zu_Bearbeiter WHERE S_UID=" & cmbBearbSrc.SelectedValue & ")" & vbNewLine
        select_lst_bearb &= " ORDER BY NAME"

        Dim dt_lst_bearb As DataTable = m_ds.RunQuery(select_lst_bearb)

        lstBearb.DisplayMember = "Name"
        lstBearb.ValueMember = "ID"
        lstBearb.DataSource = dt_lst_bearb

    End Sub

    Private Sub cmbBearbDest_SelectedValueChanged(sender As Object, e As EventArgs) Handles cmbBearbDest.SelectedValueChanged
        If TypeOf cmbBearbDest.SelectedValue Is Integer Then
            cmdZuw.Enabled = True
        Else
            cmdZuw.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Also runs on DataSourceChanged, because while the list is being rebound the value may be
    ''' missing or not an Integer. Delete stays disabled in every such state, including when an
    ''' exception occurs.
    ''' </summary>
    Private Sub lstBearb_SelectedValueChanged(sender As Object, e As EventArgs) Handles lstBearb.DataSourceChanged, lstBearb.SelectedIndexChanged, lstBearb.SelectedValueChanged
        ' DataSource wird von Nothing auf neuen Datasource gesetzt und 
        ' beim hinzufügen von Feldern gelöscht, das ist nicht wirklich gut!
        Try
            If lstBearb.DataSource IsNot Nothing AndAlso lstBearb.ValueMember <> String.Empty Then
                If TypeOf lstBearb.SelectedValue Is Integer Then
                    cmdDelete.Enabled = True
                Else
                    cmdDelete.Enabled = False
                End If
            Else
                cmdDelete.Enabled = False
            End If
        Catch ex As Exception
            cmdDelete.Enabled = False
        End Try
    End Sub

    Private Sub cmdZuw_Click(sender As Object, e As EventArgs) Handles cmdZuw.Click
        Try
            ' Refilling both controls afterwards moves the chosen user out of the destination
            ' combo and into the list. On failure only a message is shown.
            m_ds.ExcecuteNonQuery("INSERT INTO ATB_Bearbeiter_zu_Bearbeiter (S_UID,D_UID) VALUES (" & cmbBearbSrc.SelectedValue & "," & cmbBearbDest.SelectedValue & ")")

            FillDestCombo()
            FillList()

        Catch ex As Exception
            MsgBox("Fehler beim Zuweisen des Bearbeiters!" & vbCrLf & ex.Message, MsgBoxStyle.Exclamation, "Fehler...")
        End Try

    End Sub

    Private Sub cmdDelete_Click(sender As Object, e As EventArgs) Handles cmdDelete.Click
        Try
            ' Removes the single pair made of the source and the selected list ID. The refill then
            ' offers that user, or "Alle Bearbeiter" for -1, in the destination combo again.
            m_ds.ExcecuteNonQuery("DELETE FROM ATB_Bearbeiter_zu_Bearbeiter WHERE [S_UID]=" & cmbBearbSrc.SelectedValue & " AND D_UID=" & lstBearb.SelectedValue)

            FillDestCombo()
            FillList()

        Catch ex As Exception
            MsgBox("Fehler beim Entfernen der Zuweisung!" & vbCrLf & ex.Message, MsgBoxStyle.Exclamation, "Fehler...")
        End Try
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
End Class

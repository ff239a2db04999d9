' A dialog for assigning projects to users from atb_bearbeiter. Choosing a user fills cmbProjekt
' with the projects not yet linked to that user and lstProjekt with the projects that are linked,
' so the two lists never overlap. Project names are stored encrypted and are decrypted in memory
' with m_key, which must be derived in Load before any list is filled. Assign, delete and
' double-click each change ATB_Bearbeiter_zu_Projekt, and assign and delete then refill both
' project lists.
Imports TORTERIO.XMLStructure
Imports System.Data
Imports TORTERIO.Crypto

Public Class FBearbeiter2Projekt
    ''' <summary>
    ''' The data source passed in by the caller, used for every query and change on this form.
    ''' </summary>
    Private m_ds As TORTERIODataSource
    ''' <summary>
    ''' Base64 text of the 32 derived bytes, passed as the key to every AESCrypto.Decrypt call on
    ''' project names.
    ''' </summary>
    Private m_key As String
    Public Sub New(ByVal ds As TORTERIODataSource)
        '
        ' Dieser Aufruf ist für den Windows Form-Designer erforderlich
        '
        InitializeComponent()
        m_ds = ds
    End Sub

    Private Sub FBearbeiter2Projekt_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim bKey() As Byte = PasswordDeriveBytes.DeriveBytes(32, "<password>", "<salt>")
        ' The key is set before FillBearbeiter because binding cmbBear can raise
        ' SelectedValueChanged, which decrypts project names at once.
        m_key = Convert.ToBase64String(bKey)
        Me.FillBearbeiter()
    End Sub

    Private Sub FillBearbeiter()
        Try
            ' Only users found in atb_bearbeiter are offered, and SQL sorts them because user
            ' names are not encrypted.
            Dim dt As DataTable = m_ds.RunQuery("SELECT Name, ID FROM ixUser where id in (select uid from atb_bearbeiter) ORDER BY NAME")
            Me.cmbBear.DisplayMember = "Name"
            Me.cmbBear.ValueMember = "ID"
            Me.cmbBear.DataSource = dt
        Catch ex As Exception
            MsgBox("Fehler beim Laden der Bearbeiter!" & vbCrLf & ex.Message, MsgBoxStyle.Exclamation, "Fehler...")
        End Try
    End Sub

    Private Sub cmbBear_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbBear.SelectedValueChanged
        ' Only an Integer ID counts as a selected user; any other value, such as Nothing for an
        ' empty list, clears and disables the project controls.
        If TypeOf Me.cmbBear.SelectedValue Is Integer Then
            Me.FillProjectCombo()
            Me.FillList()
        Else
            ' Unbinding lstProjekt raises its DataSourceChanged, so cmdDelete is disabled as well.
            Me.cmbProjekt.DisplayMember = Nothing
            Me.cmbProjekt.ValueMember = Nothing
            Me.cmbProjekt.DataSource = Nothing
            Me.cmbProjekt.Enabled = False
            Me.lstProjekt.DataSource = Nothing
        End If
    End Sub

    Private Sub FillProjectCombo()
        Dim sSql As String
        Try
            ' The subquery leaves out projects already linked to this user, so a project is either
            ' in the combo or in the list.
            sSql = "SELECT [Auto-id],NAME FROM ATB_Projekte WHERE [auto-ID] Not IN (SELECT [Projekt-id] FROM ATB_Bearbeiter_zu_Projekt WHERE UID=" & Me.cmbBear.SelectedValue & ")"
            Dim dt As DataTable = m_ds.RunQuery(sSql)
            For Each row As DataRow In dt.Rows
                ' The cipher text is replaced only in the DataTable; the database keeps the
                ' encrypted names.
                row("Name") = AESCrypto.Decrypt(CStr(row("Name")), m_key)
            Next

            Me.cmbProjekt.DisplayMember = "Name"
            Me.cmbProjekt.ValueMember = "Auto-id"
            ' The DataView sorts by the decrypted Name, which SQL ORDER BY could not do on
            ' encrypted values.
            Me.cmbProjekt.DataSource = New DataView(dt, "", "Name", DataViewRowState.CurrentRows)
            Me.cmbProjekt.Enabled = True

        Catch ex As Exception
            MsgBox("Fehler beim Laden der Projekte!" & vbCrLf & ex.Message, MsgBoxStyle.Exclamation, "Fehler...")
        End Try
    End Sub

    Private Sub FillList()
        Dim sSql As String
        Try
            sSql = "SELECT ATB_Projekte.[Auto-id],ATB_Projekte.[NAME],ATB_Bearbeiter_zu_Projekt.Aufnehmen FROM ATB_Bearbeiter_zu_Projekt" & vbCrLf
            sSql &= "INNER JOIN ATB_Projekte ON ATB_Bearbeiter_zu_Projekt.[Projekt-id]=ATB_Projekte.[Auto-id] " & vbCrLf
            sSql &= "WHERE ATB_Bearbeiter_zu_Projekt.UID =" & Me.cmbBear.SelectedValue
            Dim dt As DataTable = m_ds.RunQuery(sSql)
            For Each row As DataRow In dt.Rows
                row("Name") = AESCrypto.Decrypt(CStr(row("Name")), m_key)
            Next
            ' The expression column treats any non-zero Aufnehmen as true, so the name Alpha with
            ' Aufnehmen -1 shows as "Alpha (Aufgenommen)".
            dt.Columns.Add("NameAuf", GetType(String), "Name + ' (' + iif(Aufnehmen,'Aufgenommen','Nicht aufgenommen') + ')'")
            Me.lstProjekt.DisplayMember = "NameAuf"
            Me.lstProjekt.ValueMember = "Auto-id"
            Me.lstProjekt.DataSource = New DataView(dt, "", "Name", DataViewRowState.CurrentRows)

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Three events are handled so cmdDelete follows both user selection and rebinding of the list.
    ''' </summary>
    Private Sub lstProjekt_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstProjekt.SelectedValueChanged, _
        lstProjekt.SelectedIndexChanged, lstProjekt.DataSourceChanged
        Try
            If Not Me.lstProjekt.DataSource Is Nothing AndAlso Me.lstProjekt.ValueMember <> String.Empty Then
                If TypeOf Me.lstProjekt.SelectedValue Is Integer Then
                    Me.cmdDelete.Enabled = True
                Else
                    Me.cmdDelete.Enabled = False
                End If
            Else
                Me.cmdDelete.Enabled = False
            End If
        Catch ex As Exception
            Me.cmdDelete.Enabled = False
        End Try
    End Sub

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cmdZuw_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdZuw.Click
        Try
            ' A new link starts with Aufnehmen -1, the same value the double-click toggle writes
            ' for "Aufgenommen".
            m_ds.ExcecuteNonQuery("INSERT INTO ATB_Bearbeiter_zu_Projekt (UID,[Projekt-id],Aufnehmen) VALUES (" & Me.cmbBear.SelectedValue & "," & Me.cmbProjekt.SelectedValue & ",-1)")
            ' Refilling both lists moves the project from the combo into the list.
            Me.FillProjectCombo()
            Me.FillList()
        Catch ex As Exception
            MsgBox("Fehler beim Zuweisen des Projekts!" & vbCrLf & ex.Message, MsgBoxStyle.Exclamation, "Fehler...")
        End Try
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Try
            ' After the refill the unlinked project reappears in the combo.
            m_ds.ExcecuteNonQuery("DELETE FROM ATB_Bearbeiter_zu_Projekt WHERE UID=" & Me.cmbBear.SelectedValue & " AND [Projekt-Id]=" & Me.lstProjekt.SelectedValue)
            Me.FillProjectCombo()
            Me.FillList()
        Catch ex As Exception
            MsgBox("Fehler beim Entfernen der Zuweisung!" & vbCrLf & ex.Message, MsgBoxStyle.Exclamation, "Fehler...")
        End Try
    End Sub

    Private Sub lstProjekt_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstProjekt.MouseDoubleClick
        Try
            ' SelectedItem is a DataRowView from the DataView bound in FillList, so its Row
            ' belongs to the table the list shows.
            Dim row As DataRow = CType(Me.lstProjekt.SelectedItem, DataRowView).Row
            Dim bAuf As Integer = CInt(row("Aufnehmen"))
            ' 0 becomes -1, and any non-zero value becomes 0.
            If bAuf = 0 Then
                bAuf = -1
            Else
                bAuf = 0
            End If
            m_ds.ExcecuteNonQuery("UPDATE ATB_Bearbeiter_zu_Projekt Set Aufnehmen=" & bAuf & " WHERE UID=" & Me.cmbBear.SelectedValue & " AND [Projekt-Id]=" & Me.lstProjekt.SelectedValue)
            ' The in-memory row is changed only after the UPDATE returns, so NameAuf refreshes
            ' without a requery. If the UPDATE throws, the row stays as it was. Mono does not
            ' repaint the list for the changed row, so it is repainted here.
            row("Aufnehmen") = bAuf
            Me.lstProjekt.Invalidate()
        Catch ex As Exception
            MsgBox("Fehler beim Ändern der Zuweisung!" & vbCrLf & ex.Message, MsgBoxStyle.Exclamation, "Fehler...")
        End Try
    End Sub

    Private Sub cmbProjekt_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbProjekt.SelectedValueChanged
        ' When every project is already linked the combo is empty and assigning stays disabled.
        If TypeOf Me.cmbProjekt.SelectedValue Is Integer Then
            Me.cmdZuw.Enabled = True
        Else
            Me.cmdZuw.Enabled = False
        End If
    End Sub
End Class

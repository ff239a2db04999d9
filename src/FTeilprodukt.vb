' Manages a catalogue of Teilprodukt/Auftragstyp pairs that are stored encrypted in
' ATB_Produktkatalog. On load a key is derived, and every row is read and decrypted into m_dtprod.
' That table then feeds the list, both combo boxes and the duplicate check. Create and delete
' write to the database and then reload in a fixed order (LoadProducts, FillList,
' FillTeilprodukt), because both fill methods read m_dtprod. Delete is refused while an
' ATB_Auftragserfassung row refers to the product.
Imports TORTERIO.Crypto
Imports TORTERIO.XMLStructure
Public Class FTeilprodukt

    Private m_ds As TORTERIODataSource
    ''' <summary>
    ''' Base64 text of the 32 derived key bytes, set in Load before any Encrypt or Decrypt call uses
    ''' it.
    ''' </summary>
    Private m_key As String
    ''' <summary>
    ''' Decrypted in-memory copy of the catalogue, shared by the list, both combos and the duplicate
    ''' check.
    ''' </summary>
    Private m_dtprod As DataTable

    Public Sub New(ds As TORTERIODataSource)
        InitializeComponent()

        Me.m_ds = ds
    End Sub

    Private Sub FTeilprodukt_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim key = PasswordDeriveBytes.DeriveBytes(32, "<password>", "<salt>")
        m_key = Convert.ToBase64String(key)

        ' LoadProducts must come first, since it builds m_dtprod, which the two fill calls read.
        LoadProducts()
        FillList()
        FillTeilprodukt()
    End Sub


    Private Sub LoadProducts()
        Try
            ' An error here is shown, and m_dtprod is then an empty table, so no half-read list is
            ' shown.
            m_dtprod = m_ds.RunQuery("SELECT * FROM ATB_Produktkatalog")
            If Not m_dtprod Is Nothing AndAlso m_dtprod.Rows.Count > 0 Then

                For Each r As DataRow In m_dtprod.Rows
                    ' Decrypts in place, so filters and comparisons on m_dtprod work on plain text
                    ' while Auto-Id stays as read.
                    r("Teilprodukt") = AESCrypto.Decrypt(r("Teilprodukt"), m_key)
                    r("Auftragstyp") = AESCrypto.Decrypt(r("Auftragstyp"), m_key)
                Next

            End If
        Catch ex As Exception
            ' The fallback table has no Auto-Id column and no rows, so FillList adds nothing and
            ' no delete can start.
            m_dtprod = New DataTable
            m_dtprod.Columns.Add("Teilprodukt")
            m_dtprod.Columns.Add("Auftragstyp")
            MsgBox("Fehler beim Laden der Produkte!" & vbCrLf & ex.Message, MsgBoxStyle.Exclamation, "Fehler...")
        End Try
    End Sub

    Private Sub FillTeilprodukt()
        Dim dv As New DataView(m_dtprod, "", "Teilprodukt", DataViewRowState.CurrentRows)
        ' Distinct names only; for example, rows (A,X), (A,Y) and (B,X) give A and B.
        Dim dtTeilprodukt = dv.ToTable(True, "Teilprodukt")

        cmbTeilprodukt.DisplayMember = "Teilprodukt"
        cmbTeilprodukt.ValueMember = "Teilprodukt"
        ' DataSource is set after the members, so SelectedValue is the name string that the
        ' SelectedValueChanged handler expects.
        cmbTeilprodukt.DataSource = dtTeilprodukt
    End Sub

    Private Sub FillAuftragstyp(Teilprodukt As String)
        ' Single quotes are doubled so a name stays inside the filter literal; for example, O'Neil
        ' becomes 'O''Neil'.
        Dim dv As New DataView(m_dtprod, "Teilprodukt='" & Teilprodukt.Replace("'", "''") & "'", "Auftragstyp", DataViewRowState.CurrentRows)
        Dim dtAuftragstyp = dv.ToTable(True, "Auftragstyp")

        cmbAuftragstyp.DisplayMember = "Auftragstyp"
        cmbAuftragstyp.ValueMember = "Auftragstyp"
        cmbAuftragstyp.DataSource = dtAuftragstyp
    End Sub

    Private Sub FillList()
        lstItems.Items.Clear()
        ' Mono raises no SelectedIndexChanged for cleared items, so cmdDelete is turned off here.
        cmdDelete.Enabled = False
        If Not m_dtprod Is Nothing AndAlso m_dtprod.Rows.Count > 0 Then

            Dim dv As New DataView(m_dtprod, "", "Teilprodukt,Auftragstyp", DataViewRowState.CurrentRows)

            For Each n As DataRowView In dv
                Dim lvi = lstItems.Items.Add(n("Teilprodukt"))
                lvi.SubItems.Add(n("Auftragstyp"))
                ' The Tag keeps the DataRowView so cmdDelete_Click can read its Auto-Id.
                lvi.Tag = n
            Next

        End If
    End Sub

    Private Sub cmbTeilprodukt_SelectedValueChanged(sender As Object, e As EventArgs) Handles cmbTeilprodukt.SelectedValueChanged
        ' While binding, SelectedValue can be Nothing or a non-string, and only a string fills the
        ' second combo.
        If TypeOf cmbTeilprodukt.SelectedValue Is String Then
            FillAuftragstyp(cmbTeilprodukt.SelectedValue)
        End If
    End Sub

    Private Sub lstItems_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstItems.SelectedIndexChanged
        cmdDelete.Enabled = lstItems.SelectedItems.Count > 0
    End Sub

    Private Sub cmdCreate_Click(sender As Object, e As EventArgs) Handles cmdCreate.Click
        If Not Trim(cmbTeilprodukt.Text) = String.Empty AndAlso Not Trim(cmbAuftragstyp.Text) = String.Empty Then

            'Prüfen ob die Kombination aus Teilprodukt und Auftragstyp noch nicht existiert
            If Not m_dtprod Is Nothing AndAlso m_dtprod.Rows.Count > 0 Then
                ' Checked against the decrypted table, so both sides are plain text; DataTable
                ' comparison ignores case by default, so "a" and "A" count as the same.
                Dim dr() = m_dtprod.Select("Teilprodukt='" & cmbTeilprodukt.Text.Replace("'", "''") & "' AND Auftragstyp='" & cmbAuftragstyp.Text.Replace("'", "''") & "'")
                If Not dr Is Nothing AndAlso dr.Length > 0 Then
                    MsgBox("Es ist bereits ein Produkt mit dem selben Namen angelegt!", MsgBoxStyle.Exclamation, "Produkt anlegen...")
                    Exit Sub
                End If
            End If

            Try
                Dim params(1) As Data.Common.DbParameter
                ' Encrypted with the same key that LoadProducts uses to decrypt.
                params(0) = m_ds.GetNewParameter("teil", AESCrypto.Encrypt(cmbTeilprodukt.Text, m_key))
                params(1) = m_ds.GetNewParameter("auftrag", AESCrypto.Encrypt(cmbAuftragstyp.Text, m_key))
                m_ds.ExcecuteNonQuery("INSERT INTO ATB_Produktkatalog (Teilprodukt,Auftragstyp) VALUES (@teil,@auftrag)", params)

                ' Reloads from the database instead of adding the row locally, so the list picks
                ' up the new Auto-Id.
                LoadProducts()
                FillList()
                FillTeilprodukt()
            Catch ex As Exception
                MsgBox("Fehler beim Anlegen des Produkts!" & vbCrLf & ex.Message, MsgBoxStyle.Exclamation, "Produkt anlegen...")
            End Try

        Else
            MsgBox("Bitte füllten Sie Teilprodukt und Auftragstyp vollständig aus!", MsgBoxStyle.Exclamation, "Produkt anlegen...")
        End If
    End Sub

    Private Sub cmdDelete_Click(sender As Object, e As EventArgs) Handles cmdDelete.Click
        Try
            ' cmdDelete is enabled only with a selection, so item 0 normally exists; any failure
            ' lands in the Catch.
            Dim dv = CType(lstItems.SelectedItems(0).Tag, DataRowView)
            'Prüfen ob das zu löschende Produkt noch in einem Auftrag verwendet wird
            Dim o = m_ds.GetValue("SELECT [Produkt-Id] FROM ATB_Auftragserfassung WHERE [Produkt-Id]=" & dv.Item("Auto-Id"))
            ' Nothing means no order row refers to this product, so the delete may go ahead.
            If o Is Nothing Then
                Dim params(0) As Data.Common.DbParameter
                params(0) = m_ds.GetNewParameter("id", dv.Item("Auto-Id"))
                m_ds.ExcecuteNonQuery("DELETE FROM ATB_Produktkatalog WHERE [AUTO-ID]=@id", params)

                LoadProducts()
                FillList()
                FillTeilprodukt()
            Else
                MsgBox("Das Produkt wird noch verwendet und kann leider nicht gelöscht werden!", MsgBoxStyle.Exclamation, "Produkt löschen...")
            End If



        Catch ex As Exception
            MsgBox("Fehler beim Löschen des Produkts!" & vbCrLf & ex.Message, MsgBoxStyle.Exclamation, "Produkt löschen...")
        End Try
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Setting DialogResult lets the caller of ShowDialog see OK after Close.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class

' Stand-in for the host's business layer: the order list, saved list layouts, reminders and the
' order report's data. Names and descriptions are decrypted with the plug-in's key.
Imports System.Data.Common
Imports TORTERIO.Crypto
Imports TORTERIO.XMLStructure

Namespace BLL
    Public Class FMAuftragserfassung
        Private Const OrderSelect As String = _
            "SELECT a.[Auto-id] AS [auto-id], a.Auftragsnummer AS auftragsnummer, a.Auftragsdatum AS auftragsdatum, " & _
            "a.Auftraggeber AS auftraggeber, RTrim(p.IDENT) AS name_auftraggeber, RTrim(u.DSTNRZK) AS dstnrzk, " & _
            "RTrim(p.DSTNRK) AS dstnrk_auftraggeber, a.[Projekt-id] AS proj_id, pr.Name AS proj_name, " & _
            "a.[Produkt-id] AS [produkt-id], k.Teilprodukt AS teilprodukt, k.Auftragstyp AS auftragstyp, " & _
            "a.Flaeche AS flaeche, a.Anzahl AS anzahl, a.Aufwand AS aufwand, a.Erledigt AS erledigt, " & _
            "a.Erledigungsdatum AS erledigungsdatum, a.Erinnerungsdatum AS erinnerungsdatum, " & _
            "a.Bearbeiter AS uid_bearbeiter, u.Name AS name_bearbeiter, a.Beschreibung AS beschreibung " & _
            "FROM ATB_Auftragserfassung a INNER JOIN ixUser u ON u.ID=a.Bearbeiter " & _
            "LEFT JOIN T_FMS_PERSON p ON p.PNR=a.Auftraggeber " & _
            "LEFT JOIN ATB_Projekte pr ON pr.[Auto-id]=a.[Projekt-id] " & _
            "LEFT JOIN ATB_Produktkatalog k ON k.[Auto-id]=a.[Produkt-id] "

        Friend Shared ReadOnly Property PlugInKey() As String
            Get
                Return Convert.ToBase64String(PasswordDeriveBytes.DeriveBytes(32, "<password>", "<salt>"))
            End Get
        End Property

        ''' <summary>The user's own orders, those of staff assigned to them, and all where they hold D_UID -1.</summary>
        Public Shared Function GetAuftraegeFromCurrentUser(ByVal ds As TORTERIODataSource, ByVal uid As Integer) As DataTable
            Return GetOrders(ds, "WHERE a.Bearbeiter=@uid OR a.Bearbeiter IN (SELECT D_UID FROM ATB_Bearbeiter_zu_Bearbeiter WHERE S_UID=@uid) " & _
                             "OR EXISTS (SELECT 1 FROM ATB_Bearbeiter_zu_Bearbeiter WHERE S_UID=@uid AND D_UID=-1)", ds.GetNewParameter("uid", uid))
        End Function

        Friend Shared Function GetOrders(ByVal ds As TORTERIODataSource, ByVal where As String, ByVal ParamArray params() As DbParameter) As DataTable
            Dim dt = ds.RunQuery(OrderSelect & where, params)
            Dim key = PlugInKey
            For Each row As DataRow In dt.Rows
                For Each col In {"proj_name", "teilprodukt", "auftragstyp", "beschreibung"}
                    If Not IsDBNull(row(col)) Then row(col) = AESCrypto.Decrypt(row(col), key)
                Next
            Next
            Return dt
        End Function
    End Class

    ''' <summary>Column layouts of a list, per area, view and user, in the host table T_LISTENANSICHT.</summary>
    Public Class FMWPFLayer
        Public Shared Sub SaveListenansicht(ByVal ds As TORTERIODataSource, ByVal area As String, ByVal view As String, ByVal uid As Integer, ByVal column As String, ByVal name As String, ByVal value As Object)
            ' The data source detaches the parameters after each statement, so the insert reuses the keys.
            Dim params As New List(Of DbParameter) From {ds.GetNewParameter("area", area), ds.GetNewParameter("view", view), ds.GetNewParameter("uid", uid), ds.GetNewParameter("col", column), ds.GetNewParameter("name", name)}
            ds.ExcecuteNonQuery("DELETE FROM T_LISTENANSICHT WHERE Bereich=@area AND Ansicht=@view AND UID=@uid AND Spalte=@col AND Eigenschaft=@name", params.ToArray)
            params.Add(ds.GetNewParameter("value", CStr(value)))
            ds.ExcecuteNonQuery("INSERT INTO T_LISTENANSICHT (Bereich, Ansicht, UID, Spalte, Eigenschaft, Wert) VALUES (@area, @view, @uid, @col, @name, @value)", params.ToArray)
        End Sub

        Public Shared Sub ApplyListenansicht(ByVal ds As TORTERIODataSource, ByVal area As String, ByVal view As String, ByVal uid As Integer, ByVal dg As DataGridView)
            Dim dt = ds.RunQuery("SELECT Spalte, Eigenschaft, Wert FROM T_LISTENANSICHT WHERE Bereich=@area AND Ansicht=@view AND UID=@uid", _
                                 ds.GetNewParameter("area", area), ds.GetNewParameter("view", view), ds.GetNewParameter("uid", uid))
            ' Widths first; then, in the saved order, each column is moved behind all others. Mono
            ' renumbers the display indices after each change and takes an index past the last one.
            For Each row In dt.Rows.Cast(Of DataRow).OrderBy(Function(r) If(r("Eigenschaft") = "Index", CInt(r("Wert")), -1))
                If Not dg.Columns.Contains(row("Spalte")) Then Continue For
                Dim col = dg.Columns(row("Spalte"))
                If row("Eigenschaft") = "Width" Then col.Width = CInt(row("Wert"))
                If row("Eigenschaft") = "Index" Then col.DisplayIndex = dg.Columns.Count
            Next
        End Sub
    End Class

    ''' <summary>An order's reminder, kept in the host table T_TERMIN; nothing is mailed.</summary>
    Public Class FMTerminLayer
        Private Const TerminKey As String = "Bereich=@area AND Subbereich=@sub AND ObjektId=@id AND Schluessel=@key"

        Private Shared Function KeyParams(ByVal ds As TORTERIODataSource, ByVal area As String, ByVal subArea As String, ByVal id As Integer, ByVal key As String) As List(Of DbParameter)
            Return New List(Of DbParameter) From {ds.GetNewParameter("area", area), ds.GetNewParameter("sub", subArea), ds.GetNewParameter("id", id), ds.GetNewParameter("key", key)}
        End Function

        Public Shared Function LoadDateValues(ByVal ds As TORTERIODataSource, ByVal area As String, ByVal subArea As String, ByVal id As Integer, ByVal key As String) As PM.Parameters.Termin
            Dim dt = ds.RunQuery("SELECT * FROM T_TERMIN WHERE " & TerminKey, KeyParams(ds, area, subArea, id, key).ToArray)
            If dt.Rows.Count = 0 Then Return Nothing
            Dim row = dt.Rows(0)
            Dim termin As New PM.Parameters.Termin(String.Empty, row("Name") & "", area, subArea, id, key, _
                                                   If(IsDBNull(row("Erinnerungsdatum")), Nothing, CType(row("Erinnerungsdatum"), Date?)), _
                                                   If(IsDBNull(row("Erledigungsdatum")), Nothing, CType(row("Erledigungsdatum"), Date?)), Nothing, -1, -1)
            termin.Beschreibung = row("Betreff") & ""
            termin.Email1 = row("Email1") & ""
            Return termin
        End Function

        ''' <summary>Stores the reminder as given, replacing the one stored for the same object.</summary>
        Public Shared Sub HandleTerminEvent(ByVal ds As TORTERIODataSource, ByVal termin As PM.Parameters.Termin, ByVal uid As Integer)
            Dim params = KeyParams(ds, termin.Bereich, termin.Subbereich, termin.ObjektId, termin.Schluessel)
            ds.ExcecuteNonQuery("DELETE FROM T_TERMIN WHERE " & TerminKey, params.ToArray)
            params.Add(ds.GetNewParameter("name", termin.Name))
            params.Add(ds.GetNewParameter("betreff", termin.Beschreibung))
            params.Add(ds.GetNewParameter("mail", termin.Email1))
            params.Add(ds.GetNewParameter("erinn", termin.Erinnerungsdatum))
            params.Add(ds.GetNewParameter("erled", termin.Erledigungsdatum))
            params.Add(ds.GetNewParameter("uid", uid))
            ds.ExcecuteNonQuery("INSERT INTO T_TERMIN (Bereich, Subbereich, ObjektId, Schluessel, Name, Betreff, Email1, Erinnerungsdatum, Erledigungsdatum, UID) " & _
                                "VALUES (@area, @sub, @id, @key, @name, @betreff, @mail, @erinn, @erled, @uid)", params.ToArray)
        End Sub

        ''' <summary>Sets the dates and subject of the stored reminder.</summary>
        Public Shared Sub SaveDates(ByVal ds As TORTERIODataSource, ByVal area As String, ByVal subArea As String, ByVal id As Integer, ByVal key As String, _
                                    ByVal erinnerung As Date?, ByVal ende As Date?, ByVal erledigt As Date?, ByVal x As Integer, ByVal y As Integer, ByVal source As String, ByVal betreff As String)
            Dim params = KeyParams(ds, area, subArea, id, key)
            params.Add(ds.GetNewParameter("erinn", erinnerung))
            params.Add(ds.GetNewParameter("erled", erledigt))
            params.Add(ds.GetNewParameter("betreff", betreff))
            ds.ExcecuteNonQuery("UPDATE T_TERMIN SET Erinnerungsdatum=@erinn, Erledigungsdatum=@erled, Betreff=@betreff WHERE " & TerminKey, params.ToArray)
        End Sub
    End Class

    Namespace PM.Parameters
        Public Class Termin
            Public Property ID As String
            Public Property Name As String
            Public Property Bereich As String
            Public Property Subbereich As String
            Public Property ObjektId As Integer
            Public Property Schluessel As String
            Public Property Erinnerungsdatum As Date?
            Public Property Erledigungsdatum As Date?
            Public Property Beschreibung As String
            Public Property Email1 As String

            Public Sub New(ByVal id As String, ByVal name As String, ByVal bereich As String, ByVal subbereich As String, ByVal objektId As Integer, ByVal schluessel As String, _
                           ByVal erinnerung As Date?, ByVal erledigt As Date?, ByVal ende As Date?, ByVal x As Integer, ByVal y As Integer)
                Me.ID = id
                Me.Name = name
                Me.Bereich = bereich
                Me.Subbereich = subbereich
                Me.ObjektId = objektId
                Me.Schluessel = schluessel
                Me.Erinnerungsdatum = erinnerung
                Me.Erledigungsdatum = erledigt
            End Sub
        End Class
    End Namespace

    Namespace Report
        Public Class UpdateReportDataSet
            ''' <summary>Fills the report's data set with the orders whose ids @aufids lists.</summary>
            Public Shared Sub Auftrag(ByVal sender As Object, ByVal e As Forms.UpdateReportDataSetEventArgs)
                Dim ds As New TORTERIODataSource(e.Connection.ConnectionString)
                Dim ids = CStr(e.SQLParameters("@aufids")).Split(","c)
                Dim params As New List(Of DbParameter)
                For i = 0 To ids.Length - 1
                    params.Add(ds.GetNewParameter("id" & i, CInt(ids(i))))
                Next
                Dim dt = FMAuftragserfassung.GetOrders(ds, "WHERE a.[Auto-id] IN (@id" & String.Join(",@id", Enumerable.Range(0, ids.Length)) & ") ORDER BY a.Auftragsnummer", params.ToArray)
                dt.TableName = "Auftrag"
                e.DataSet.Tables.Add(dt)
            End Sub
        End Class
    End Namespace
End Namespace

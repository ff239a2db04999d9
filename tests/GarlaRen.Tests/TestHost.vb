Imports System.Configuration
Imports TORTERIO.Crypto
Imports TORTERIO.XMLStructure

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>Starts the plug-in through the example host and makes test data in the ATB tables.</summary>
Public Module TestHost
    Public ReadOnly Property ConnectionString As String
        Get
            Dim cfg = ConfigurationManager.OpenExeConfiguration(GetType(Host.Program).Assembly.Location)
            Return cfg.ConnectionStrings.ConnectionStrings("GarlaRen").ConnectionString
        End Get
    End Property

    Private ReadOnly s_Timers As New List(Of Timer)
    Public ReadOnly Db As New TORTERIODataSource(ConnectionString)
    Public ReadOnly Key As String = Convert.ToBase64String(PasswordDeriveBytes.DeriveBytes(32, "<password>", "<salt>"))

    ''' <summary>Empties the plug-in's tables and the host's layout and reminder tables.</summary>
    Public Sub Reset()
        For Each table In {"ATB_Auftragserfassung", "ATB_Projekte", "ATB_Produktkatalog", "ATB_Bearbeiter", "ATB_Bearbeiter_zu_Bearbeiter", "ATB_Bearbeiter_zu_Projekt", "T_LISTENANSICHT", "T_TERMIN"}
            Db.ExcecuteNonQuery("DELETE FROM " & table)
        Next
        For Each t In s_Timers
            t.Stop()
        Next
        For Each form In Application.OpenForms.Cast(Of Form).ToList
            form.Dispose()
        Next
    End Sub

    Public Function AddProject(ByVal name As String, Optional ByVal desc As String = "") As Integer
        Db.ExcecuteNonQuery("INSERT INTO ATB_Projekte (Name, Beschreibung) VALUES (@n, @d)", Db.GetNewParameter("n", AESCrypto.Encrypt(name, Key)), Db.GetNewParameter("d", AESCrypto.Encrypt(desc, Key)))
        Return Db.GetValue("SELECT MAX([Auto-id]) FROM ATB_Projekte")
    End Function

    Public Function AddProduct(ByVal teil As String, ByVal typ As String) As Integer
        Db.ExcecuteNonQuery("INSERT INTO ATB_Produktkatalog (Teilprodukt, Auftragstyp) VALUES (@t, @a)", Db.GetNewParameter("t", AESCrypto.Encrypt(teil, Key)), Db.GetNewParameter("a", AESCrypto.Encrypt(typ, Key)))
        Return Db.GetValue("SELECT MAX([Auto-id]) FROM ATB_Produktkatalog")
    End Function

    Public Sub AddStaff(ByVal ParamArray uids() As Integer)
        For Each uid In uids
            Db.ExcecuteNonQuery("INSERT INTO ATB_Bearbeiter (UID, Kurzzeichen) VALUES (@u, 'xxx')", Db.GetNewParameter("u", uid))
        Next
    End Sub

    Public Function AddOrder(ByVal uid As Integer, ByVal proj As Integer, ByVal prod As Integer, ByVal nummer As Integer, Optional ByVal erledigt As Integer = 0, _
                             Optional ByVal client As String = "K101", Optional ByVal datum As Date? = Nothing, Optional ByVal desc As String = "", Optional ByVal flaeche As Decimal = 1) As Integer
        Db.ExcecuteNonQuery("INSERT INTO ATB_Auftragserfassung ([Projekt-id], Auftragsdatum, Auftragsnummer, Auftraggeber, Bearbeiter, [Produkt-id], Beschreibung, Flaeche, Anzahl, Aufwand, Erledigt) " & _
                            "VALUES (@p, @d, @n, @c, @u, @k, @b, @f, 1, 2, @e)", Db.GetNewParameter("p", proj), Db.GetNewParameter("d", If(datum, Date.Today)), _
                            Db.GetNewParameter("n", nummer), Db.GetNewParameter("c", client), Db.GetNewParameter("u", uid), Db.GetNewParameter("k", prod), _
                            Db.GetNewParameter("b", AESCrypto.Encrypt(desc, Key)), Db.GetNewParameter("f", flaeche), Db.GetNewParameter("e", erledigt))
        Return Db.GetValue("SELECT MAX([Auto-id]) FROM ATB_Auftragserfassung")
    End Function

    ''' <summary>Starts the host signed in as uid, as Host.exe does, and returns the plug-in.</summary>
    Public Function Start(ByVal uid As Integer) As AuftragMain
        Dim frm = Host.Program.CreateHostForm(ConnectionString, "Reports", uid)
        frm.Show()
        Application.DoEvents()
        Return frm.Controls.OfType(Of AuftragMain).Single
    End Function

    ''' <summary>The rows the grid shows, as its data rows.</summary>
    Public Function Rows(ByVal dg As DataGridView) As List(Of DataRow)
        Return dg.Rows.Cast(Of DataGridViewRow).Select(Function(r) DirectCast(r.DataBoundItem, DataRowView).Row).ToList
    End Function

    ''' <summary>
    ''' Answers the next modal dialog or message box: a timer started before the click finds the
    ''' newest open modal form and hands it to answer.
    ''' </summary>
    Public Function WhenDialog(ByVal answer As Action(Of Form)) As Timer
        Dim known = Application.OpenForms.Cast(Of Form).ToList
        Dim t As New Timer With {.Interval = 200}
        s_Timers.Add(t)
        AddHandler t.Tick, Sub()
                               Dim dlg = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(f) Not known.Contains(f) AndAlso f.Visible AndAlso f.Modal)
                               If dlg Is Nothing Then Return
                               t.Stop()
                               answer(dlg)
                           End Sub
        t.Start()
        Return t
    End Function

    ''' <summary>
    ''' Runs open, which shows a modal dialog, and work on that dialog while it is open; then closes
    ''' it. A failure inside work is thrown once the dialog is closed.
    ''' </summary>
    Public Sub InDialog(ByVal open As Action, ByVal work As Action(Of Form))
        Dim failure As Exception = Nothing
        WhenDialog(Sub(dlg)
                       Try
                           work(dlg)
                       Catch ex As Exception
                           failure = ex
                       End Try
                       If Not dlg.IsDisposed Then dlg.Close()
                   End Sub)
        open()
        If failure IsNot Nothing Then Throw New Exception("in dialog", failure)
    End Sub

    ''' <summary>Runs click and returns the texts of the message box it shows, pressing its button.</summary>
    Public Function Message(ByVal click As Action, ByVal button As String) As String
        Dim text As String = Nothing
        WhenDialog(Sub(dlg)
                       Dim all As New List(Of String)
                       Dim walk As Action(Of Control) = Sub(c)
                                                             all.Add(c.Text)
                                                             For Each child As Control In c.Controls
                                                                 walk(child)
                                                             Next
                                                         End Sub
                       walk(dlg)
                       ' Mono's message box paints its text from a field of its own.
                       For Each field In dlg.GetType.GetFields(Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Where(Function(f) f.FieldType Is GetType(String))
                           all.Add(CStr(field.GetValue(dlg)))
                       Next
                       text = String.Join(" ", all)
                       Press(dlg, button)
                   End Sub)
        click()
        Application.DoEvents()
        Return text
    End Function

    ''' <summary>Presses the button of a dialog or message box whose text starts with text.</summary>
    Public Sub Press(ByVal dlg As Form, ByVal text As String)
        Dim buttons = New List(Of Button)
        Dim walk As Action(Of Control) = Sub(c)
                                              If TypeOf c Is Button Then buttons.Add(c)
                                              For Each child As Control In c.Controls
                                                  walk(child)
                                              Next
                                          End Sub
        walk(dlg)
        buttons.First(Function(b) b.Text.Replace("&", "").StartsWith(text)).PerformClick()
    End Sub
End Module

Public Module UiHelpers
    ''' <summary>Waits up to two seconds for the window manager to make condition true.</summary>
    Public Function Eventually(ByVal condition As Func(Of Boolean)) As Boolean
        For i = 1 To 40
            If condition() Then Return True
            Threading.Thread.Sleep(50)
            Application.DoEvents()
        Next
        Return condition()
    End Function

    ''' <summary>Selects a grid row as a click would.</summary>
    Public Sub SelectRow(ByVal dg As DataGridView, ByVal index As Integer)
        dg.ClearSelection()
        dg.CurrentCell = dg.Rows(index).Cells(1)
        dg.Rows(index).Selected = True
        Application.DoEvents()
    End Sub

    ''' <summary>Raises a control's event as the user's click does, through its protected On... method.</summary>
    Public Sub Raise(ByVal ctl As Control, ByVal method As String, ByVal e As EventArgs)
        ctl.GetType.GetMethod(method, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance, Nothing, {e.GetType}, Nothing).Invoke(ctl, {e})
        Application.DoEvents()
    End Sub

    ''' <summary>True when the screen shows the control as a new paint of it does, once waiting paints are done.</summary>
    Public Function ShowsCurrentState(ByVal ctl As Control) As Boolean
        Application.DoEvents()
        Dim shown = OnScreen(ctl)
        ctl.Refresh()
        Return shown.SequenceEqual(OnScreen(ctl))
    End Function

    Private Function OnScreen(ByVal ctl As Control) As Byte()
        Dim r = ctl.RectangleToScreen(ctl.ClientRectangle)
        Using bmp As New Drawing.Bitmap(r.Width, r.Height), g = Drawing.Graphics.FromImage(bmp), stream As New IO.MemoryStream
            g.CopyFromScreen(r.Location, Drawing.Point.Empty, r.Size)
            bmp.Save(stream, Drawing.Imaging.ImageFormat.Bmp)
            Return stream.ToArray
        End Using
    End Function

    Public Function Texts(ByVal cmb As ToolStripComboBox) As List(Of String)
        Return Enumerable.Range(0, cmb.ComboBox.Items.Count).Select(Function(i) cmb.ComboBox.GetItemText(cmb.ComboBox.Items(i))).ToList
    End Function
End Module

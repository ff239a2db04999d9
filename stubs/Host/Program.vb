' The example host: signs in a user and shows the plug-in in a window, as the host program does.
Imports System.Configuration
Imports TORTERIO.BLL
Imports TORTERIO.PlugInLib
Imports TORTERIO.XMLStructure

Public Module Program

    ''' <summary>Usage: Host.exe [user id], the ID of a row in ixUser (default 1).</summary>
    <STAThread()> _
    Public Sub Main(ByVal args As String())
        Application.EnableVisualStyles()
        Dim uid As Integer = If(args.Length > 0, CInt(args(0)), 1)
        Application.Run(CreateHostForm(ConfigurationManager.ConnectionStrings("GarlaRen").ConnectionString, ConfigurationManager.AppSettings("ReportsPath"), uid))
    End Sub

    ''' <summary>Everything the host does after reading its settings; the tests start the plug-in through it too.</summary>
    Public Function CreateHostForm(ByVal connectionString As String, ByVal reportsPath As String, ByVal uid As Integer) As Form
        Dim ds As New TORTERIODataSource(connectionString)
        XMLProject.ActiveProject.AddDataSource(GarlaRen.My.Settings.DataSource, ds)
        DRARALIOSecurityProvider.SignIn(ds, uid)
        PlugInManager.ReportsPath = reportsPath

        Dim frm As New Form With {.Text = GarlaRen.AuftragMain.ProvidedName, .Size = New Drawing.Size(1280, 900)}
        Dim menu As New MenuStrip()
        menu.Items.Add("Datei")
        Dim plugIn As New GarlaRen.AuftragMain With {.ContainerForm = frm, .ContainerFormMenu = menu, .Dock = DockStyle.Fill}
        frm.Controls.Add(plugIn)
        frm.Controls.Add(menu)
        frm.MainMenuStrip = menu
        Return frm
    End Function
End Module

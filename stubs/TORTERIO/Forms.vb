' Stand-ins for the host's forms: the plug-in header, the report window (a grid in place of the
' host's report renderer) and the person search.
Imports System.Data.Common
Imports TORTERIO.XMLStructure

Namespace BLL.Forms
    Public Enum ReportWindowStyle
        Normal
    End Enum

    Public Enum EnumReportAusgabe
        Normal
    End Enum

    Public Class UpdateReportDataSetEventArgs
        Inherits EventArgs
        Public ReadOnly Property DataSet As New DataSet
        Public Property Connection As DbConnection
        Public Property SQLParameters As Dictionary(Of String, Object)
    End Class

    Public Class ucHeader
        Inherits UserControl
        Friend WithEvents lblTitle As New Label With {.Dock = DockStyle.Fill, .Font = New Font("Arial", 16.0!, FontStyle.Bold), .TextAlign = ContentAlignment.MiddleLeft}
        Friend WithEvents cmdReports As New Button With {.Dock = DockStyle.Right, .Text = "Berichte", .Width = 80}
        Friend WithEvents cmdHelp As New Button With {.Dock = DockStyle.Right, .Text = "Hilfe", .Width = 80}

        Public Event ReportClicked As EventHandler

        Public Sub New()
            Me.Controls.AddRange(New Control() {Me.lblTitle, Me.cmdHelp, Me.cmdReports})
        End Sub

        Public Property Title As String
            Get
                Return Me.lblTitle.Text
            End Get
            Set(ByVal value As String)
                Me.lblTitle.Text = value
            End Set
        End Property

        Public WriteOnly Property ShowReports As Boolean
            Set(ByVal value As Boolean)
                Me.cmdReports.Visible = value
            End Set
        End Property

        Public WriteOnly Property ShowHelp As Boolean
            Set(ByVal value As Boolean)
                Me.cmdHelp.Visible = value
            End Set
        End Property

        Private Sub cmdReports_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdReports.Click
            RaiseEvent ReportClicked(Me, EventArgs.Empty)
        End Sub
    End Class

    Public Class FReports
        Inherits Form

        Public Enum FilterScope
            Mine
            All
        End Enum

        Public ReadOnly Property ID As Guid = Guid.NewGuid
        Public Property Filter As FilterScope
        Public ReadOnly Property SQLParameters As New Dictionary(Of String, Object)
        Public Property SelectedObjects As String
        Public Property ObjectList As String()
        Private m_Connection As DbConnection

        Friend WithEvents dgReport As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False}
        Friend WithEvents cmdArrange As New Button With {.Text = "Anordnen", .Width = 110}
        Friend WithEvents cmdMinimize As New Button With {.Text = "Minimieren", .Width = 110}
        Friend WithEvents cmdRestore As New Button With {.Text = "Wiederherstellen", .Width = 110}

        Public Event UpdateReportDataSetEvent(ByVal sender As Object, ByVal e As UpdateReportDataSetEventArgs)
        Public Event ArrangeReportWindows As EventHandler
        Public Event MinimizeReportWindows As EventHandler
        Public Event RestoreReportWindows As EventHandler

        Public Sub New(ByVal reportPath As String, ByVal reportName As String, ByVal objectList As String(), ByVal connection As DbConnection, ByVal printer As String, ByVal userName As String, ByVal style As ReportWindowStyle, ByVal ausgabe As EnumReportAusgabe)
            Me.ObjectList = objectList
            Me.SelectedObjects = printer
            m_Connection = connection
            Me.Text = "Bericht " & reportName & " (" & userName & ")"
            Dim buttons As New FlowLayoutPanel With {.Dock = DockStyle.Top, .Height = 32}
            buttons.Controls.AddRange(New Control() {Me.cmdArrange, Me.cmdMinimize, Me.cmdRestore})
            Me.Controls.AddRange(New Control() {Me.dgReport, buttons})
        End Sub

        Private Sub FReports_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
            Dim args As New UpdateReportDataSetEventArgs With {.Connection = m_Connection, .SQLParameters = Me.SQLParameters}
            RaiseEvent UpdateReportDataSetEvent(Me, args)
            If args.DataSet.Tables.Count > 0 Then Me.dgReport.DataSource = args.DataSet.Tables(0)
        End Sub

        Private Sub cmdArrange_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdArrange.Click
            RaiseEvent ArrangeReportWindows(Me, EventArgs.Empty)
        End Sub

        Private Sub cmdMinimize_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdMinimize.Click
            RaiseEvent MinimizeReportWindows(Me, EventArgs.Empty)
        End Sub

        Private Sub cmdRestore_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdRestore.Click
            RaiseEvent RestoreReportWindows(Me, EventArgs.Empty)
        End Sub
    End Class

    ''' <summary>Person search over T_FMS_PERSON by name or personnel number.</summary>
    Public Class FIPAFindPers
        Inherits Form
        Private m_ds As TORTERIODataSource

        Friend WithEvents txtSearch As New TextBox With {.Width = 250}
        Friend WithEvents cmdSearch As New Button With {.Text = "Suchen"}
        Friend WithEvents dgPersons As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False}

        Public Sub New(ByVal ds As TORTERIODataSource)
            m_ds = ds
            Me.Text = "Suche Person"
            Me.AcceptButton = Me.cmdSearch
            Dim top As New FlowLayoutPanel With {.Dock = DockStyle.Top, .Height = 32}
            top.Controls.AddRange(New Control() {Me.txtSearch, Me.cmdSearch})
            Me.Controls.AddRange(New Control() {Me.dgPersons, top})
        End Sub

        Private Sub cmdSearch_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdSearch.Click
            Me.dgPersons.DataSource = m_ds.RunQuery("SELECT RTrim(IDENT) AS Name, PNR, RTrim(DSTNRK) AS Abteilung FROM T_FMS_PERSON WHERE IDENT LIKE @s OR PNR LIKE @s ORDER BY IDENT", _
                                                    m_ds.GetNewParameter("s", "%" & Me.txtSearch.Text & "%"))
        End Sub
    End Class
End Namespace

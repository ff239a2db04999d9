<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucAuftragEdit
    Inherits System.Windows.Forms.UserControl

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ucAuftragEdit))
        Me.lblAuftrag = New System.Windows.Forms.Label()
        Me.datAuftragsdatum = New System.Windows.Forms.DateTimePicker()
        Me.cmbDSTNRK = New System.Windows.Forms.ComboBox()
        Me.cmbAuftraggeber = New System.Windows.Forms.ComboBox()
        Me.cmbBearbeiter = New System.Windows.Forms.ComboBox()
        Me.cmbProjekt = New System.Windows.Forms.ComboBox()
        Me.tabPanel = New System.Windows.Forms.TableLayoutPanel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cmbTeilprodukt = New System.Windows.Forms.ComboBox()
        Me.cmbAuftragstyp = New System.Windows.Forms.ComboBox()
        Me.txtBeschreibung = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.numFlaeche = New System.Windows.Forms.NumericUpDown()
        Me.numStk = New System.Windows.Forms.NumericUpDown()
        Me.numHour = New System.Windows.Forms.NumericUpDown()
        Me.txtAuftragsnummerT2 = New System.Windows.Forms.TextBox()
        Me.txtAuftragsnummerT1 = New System.Windows.Forms.TextBox()
        Me.picTeilprodukt = New System.Windows.Forms.PictureBox()
        Me.picAuftragstyp = New System.Windows.Forms.PictureBox()
        Me.picEditProjects = New System.Windows.Forms.PictureBox()
        Me.cmdOpenEdit = New System.Windows.Forms.Button()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.numErledigt = New System.Windows.Forms.NumericUpDown()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtDatErledigt = New System.Windows.Forms.TextBox()
        Me.datErledigt = New System.Windows.Forms.DateTimePicker()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtDatErinnerung = New System.Windows.Forms.TextBox()
        Me.datErinnerung = New System.Windows.Forms.DateTimePicker()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.components = New System.ComponentModel.Container()
        Me.errProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.tabPanel.SuspendLayout()
        CType(Me.numFlaeche, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numStk, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numHour, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picTeilprodukt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picAuftragstyp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picEditProjects, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numErledigt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.errProv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblAuftrag
        '
        Me.lblAuftrag.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.lblAuftrag.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAuftrag.Location = New System.Drawing.Point(144, 9)
        Me.lblAuftrag.Name = "lblAuftrag"
        Me.lblAuftrag.Size = New System.Drawing.Size(271, 23)
        Me.lblAuftrag.TabIndex = 0
        Me.lblAuftrag.Text = "Auftrag"
        Me.lblAuftrag.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'datAuftragsdatum
        '
        Me.tabPanel.SetColumnSpan(Me.datAuftragsdatum, 3)
        Me.datAuftragsdatum.Location = New System.Drawing.Point(138, 28)
        Me.datAuftragsdatum.Name = "datAuftragsdatum"
        Me.datAuftragsdatum.Size = New System.Drawing.Size(200, 20)
        Me.datAuftragsdatum.TabIndex = 2
        '
        'cmbDSTNRK
        '
        Me.cmbDSTNRK.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabPanel.SetColumnSpan(Me.cmbDSTNRK, 3)
        Me.cmbDSTNRK.FormattingEnabled = True
        Me.cmbDSTNRK.Location = New System.Drawing.Point(138, 53)
        Me.cmbDSTNRK.Name = "cmbDSTNRK"
        Me.cmbDSTNRK.Size = New System.Drawing.Size(353, 21)
        Me.cmbDSTNRK.TabIndex = 3
        '
        'cmbAuftraggeber
        '
        Me.tabPanel.SetColumnSpan(Me.cmbAuftraggeber, 4)
        Me.cmbAuftraggeber.FormattingEnabled = True
        Me.cmbAuftraggeber.Location = New System.Drawing.Point(138, 78)
        Me.cmbAuftraggeber.Name = "cmbAuftraggeber"
        Me.cmbAuftraggeber.Size = New System.Drawing.Size(375, 21)
        Me.cmbAuftraggeber.TabIndex = 4
        '
        'cmbBearbeiter
        '
        Me.tabPanel.SetColumnSpan(Me.cmbBearbeiter, 4)
        Me.cmbBearbeiter.FormattingEnabled = True
        Me.cmbBearbeiter.Location = New System.Drawing.Point(138, 114)
        Me.cmbBearbeiter.Name = "cmbBearbeiter"
        Me.cmbBearbeiter.Size = New System.Drawing.Size(375, 21)
        Me.cmbBearbeiter.TabIndex = 5
        '
        'cmbProjekt
        '
        Me.cmbProjekt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabPanel.SetColumnSpan(Me.cmbProjekt, 3)
        Me.cmbProjekt.FormattingEnabled = True
        Me.cmbProjekt.Location = New System.Drawing.Point(138, 150)
        Me.cmbProjekt.Name = "cmbProjekt"
        Me.cmbProjekt.Size = New System.Drawing.Size(353, 21)
        Me.cmbProjekt.TabIndex = 6
        '
        'tabPanel
        '
        Me.tabPanel.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabPanel.AutoScroll = True
        Me.tabPanel.AutoScrollMargin = New System.Drawing.Size(0, 10)
        Me.tabPanel.ColumnCount = 5
        Me.tabPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 135.0!))
        Me.tabPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 83.0!))
        Me.tabPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 108.0!))
        Me.tabPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 168.0!))
        Me.tabPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tabPanel.Controls.Add(Me.Label2, 0, 0)
        Me.tabPanel.Controls.Add(Me.Label3, 0, 1)
        Me.tabPanel.Controls.Add(Me.cmbBearbeiter, 1, 5)
        Me.tabPanel.Controls.Add(Me.Label4, 0, 2)
        Me.tabPanel.Controls.Add(Me.cmbAuftraggeber, 1, 3)
        Me.tabPanel.Controls.Add(Me.Label5, 0, 3)
        Me.tabPanel.Controls.Add(Me.cmbDSTNRK, 1, 2)
        Me.tabPanel.Controls.Add(Me.datAuftragsdatum, 1, 1)
        Me.tabPanel.Controls.Add(Me.Panel1, 0, 4)
        Me.tabPanel.Controls.Add(Me.Label6, 0, 5)
        Me.tabPanel.Controls.Add(Me.Label7, 0, 7)
        Me.tabPanel.Controls.Add(Me.cmbProjekt, 1, 7)
        Me.tabPanel.Controls.Add(Me.Label8, 0, 8)
        Me.tabPanel.Controls.Add(Me.Label9, 0, 9)
        Me.tabPanel.Controls.Add(Me.Label10, 0, 10)
        Me.tabPanel.Controls.Add(Me.cmbTeilprodukt, 1, 8)
        Me.tabPanel.Controls.Add(Me.cmbAuftragstyp, 1, 9)
        Me.tabPanel.Controls.Add(Me.txtBeschreibung, 1, 10)
        Me.tabPanel.Controls.Add(Me.Label12, 0, 14)
        Me.tabPanel.Controls.Add(Me.Label13, 0, 15)
        Me.tabPanel.Controls.Add(Me.Label11, 0, 16)
        Me.tabPanel.Controls.Add(Me.Panel2, 0, 6)
        Me.tabPanel.Controls.Add(Me.Panel3, 0, 13)
        Me.tabPanel.Controls.Add(Me.numFlaeche, 1, 14)
        Me.tabPanel.Controls.Add(Me.numStk, 1, 15)
        Me.tabPanel.Controls.Add(Me.numHour, 1, 16)
        Me.tabPanel.Controls.Add(Me.txtAuftragsnummerT2, 2, 0)
        Me.tabPanel.Controls.Add(Me.txtAuftragsnummerT1, 1, 0)
        Me.tabPanel.Controls.Add(Me.picTeilprodukt, 4, 8)
        Me.tabPanel.Controls.Add(Me.picAuftragstyp, 4, 9)
        Me.tabPanel.Controls.Add(Me.picEditProjects, 4, 7)
        Me.tabPanel.Controls.Add(Me.cmdOpenEdit, 0, 11)
        Me.tabPanel.Controls.Add(Me.Label15, 2, 14)
        Me.tabPanel.Controls.Add(Me.numErledigt, 3, 14)
        Me.tabPanel.Controls.Add(Me.Label14, 2, 15)
        Me.tabPanel.Controls.Add(Me.txtDatErledigt, 3, 15)
        Me.tabPanel.Controls.Add(Me.datErledigt, 4, 15)
        Me.tabPanel.Controls.Add(Me.Label1, 2, 16)
        Me.tabPanel.Controls.Add(Me.txtDatErinnerung, 3, 16)
        Me.tabPanel.Controls.Add(Me.datErinnerung, 4, 16)
        Me.tabPanel.Controls.Add(Me.Label16, 2, 17)
        Me.tabPanel.Controls.Add(Me.txtEmail, 3, 17)
        Me.tabPanel.Location = New System.Drawing.Point(3, 38)
        Me.tabPanel.Name = "tabPanel"
        Me.tabPanel.RowCount = 18
        Me.tabPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.tabPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.tabPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.tabPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.tabPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 11.0!))
        Me.tabPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.tabPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 11.0!))
        Me.tabPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.tabPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.tabPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.tabPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.tabPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.tabPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 56.0!))
        Me.tabPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 11.0!))
        Me.tabPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.tabPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.tabPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.tabPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tabPanel.Size = New System.Drawing.Size(557, 459)
        Me.tabPanel.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(5, 5)
        Me.Label2.Margin = New System.Windows.Forms.Padding(5)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(83, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Auftragsnummer"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(5, 30)
        Me.Label3.Margin = New System.Windows.Forms.Padding(5)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(75, 13)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Auftragsdatum"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(5, 55)
        Me.Label4.Margin = New System.Windows.Forms.Padding(5)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(119, 13)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Dienststelle Vorauswahl"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(5, 80)
        Me.Label5.Margin = New System.Windows.Forms.Padding(5)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(68, 13)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Auftraggeber"
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = TORTERIO.TORTERIO_Theming.Theming.CurrentTheme.AccentColor
        Me.tabPanel.SetColumnSpan(Me.Panel1, 5)
        Me.Panel1.Location = New System.Drawing.Point(3, 103)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(551, 3)
        Me.Panel1.TabIndex = 15
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(5, 116)
        Me.Label6.Margin = New System.Windows.Forms.Padding(5)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(55, 13)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "Bearbeiter"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(5, 152)
        Me.Label7.Margin = New System.Windows.Forms.Padding(5)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(40, 13)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "Projekt"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(5, 177)
        Me.Label8.Margin = New System.Windows.Forms.Padding(5)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(60, 13)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "Teilprodukt"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(5, 202)
        Me.Label9.Margin = New System.Windows.Forms.Padding(5)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(60, 13)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "Auftragstyp"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(5, 227)
        Me.Label10.Margin = New System.Windows.Forms.Padding(5)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(72, 13)
        Me.Label10.TabIndex = 0
        Me.Label10.Text = "Beschreibung"
        '
        'cmbTeilprodukt
        '
        Me.cmbTeilprodukt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabPanel.SetColumnSpan(Me.cmbTeilprodukt, 3)
        Me.cmbTeilprodukt.FormattingEnabled = True
        Me.cmbTeilprodukt.Location = New System.Drawing.Point(138, 175)
        Me.cmbTeilprodukt.Name = "cmbTeilprodukt"
        Me.cmbTeilprodukt.Size = New System.Drawing.Size(353, 21)
        Me.cmbTeilprodukt.TabIndex = 7
        '
        'cmbAuftragstyp
        '
        Me.cmbAuftragstyp.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabPanel.SetColumnSpan(Me.cmbAuftragstyp, 3)
        Me.cmbAuftragstyp.FormattingEnabled = True
        Me.cmbAuftragstyp.Location = New System.Drawing.Point(138, 200)
        Me.cmbAuftragstyp.Name = "cmbAuftragstyp"
        Me.cmbAuftragstyp.Size = New System.Drawing.Size(353, 21)
        Me.cmbAuftragstyp.TabIndex = 8
        '
        'txtBeschreibung
        '
        Me.txtBeschreibung.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tabPanel.SetColumnSpan(Me.txtBeschreibung, 4)
        Me.txtBeschreibung.Location = New System.Drawing.Point(138, 225)
        Me.txtBeschreibung.Multiline = True
        Me.txtBeschreibung.Name = "txtBeschreibung"
        Me.tabPanel.SetRowSpan(Me.txtBeschreibung, 3)
        Me.txtBeschreibung.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtBeschreibung.Size = New System.Drawing.Size(416, 100)
        Me.txtBeschreibung.TabIndex = 9
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(5, 344)
        Me.Label12.Margin = New System.Windows.Forms.Padding(5)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(62, 13)
        Me.Label12.TabIndex = 0
        Me.Label12.Text = "Fläche [m2]"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(5, 369)
        Me.Label13.Margin = New System.Windows.Forms.Padding(5)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(92, 13)
        Me.Label13.TabIndex = 0
        Me.Label13.Text = "Druckanzahl [Stk]"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(5, 394)
        Me.Label11.Margin = New System.Windows.Forms.Padding(5)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(93, 13)
        Me.Label11.TabIndex = 0
        Me.Label11.Text = "Stundenanzahl [h]"
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.BackColor = TORTERIO.TORTERIO_Theming.Theming.CurrentTheme.AccentColor
        Me.tabPanel.SetColumnSpan(Me.Panel2, 5)
        Me.Panel2.Location = New System.Drawing.Point(3, 139)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(551, 3)
        Me.Panel2.TabIndex = 15
        '
        'Panel3
        '
        Me.Panel3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel3.BackColor = TORTERIO.TORTERIO_Theming.Theming.CurrentTheme.AccentColor
        Me.tabPanel.SetColumnSpan(Me.Panel3, 5)
        Me.Panel3.Location = New System.Drawing.Point(3, 331)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(551, 3)
        Me.Panel3.TabIndex = 15
        '
        'numFlaeche
        '
        Me.numFlaeche.Location = New System.Drawing.Point(138, 342)
        Me.numFlaeche.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.numFlaeche.Name = "numFlaeche"
        Me.numFlaeche.Size = New System.Drawing.Size(77, 20)
        Me.numFlaeche.TabIndex = 11
        '
        'numStk
        '
        Me.numStk.Location = New System.Drawing.Point(138, 367)
        Me.numStk.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.numStk.Name = "numStk"
        Me.numStk.Size = New System.Drawing.Size(77, 20)
        Me.numStk.TabIndex = 12
        '
        'numHour
        '
        Me.numHour.DecimalPlaces = 1
        Me.numHour.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.numHour.Location = New System.Drawing.Point(138, 392)
        Me.numHour.Name = "numHour"
        Me.numHour.Size = New System.Drawing.Size(77, 20)
        Me.numHour.TabIndex = 13
        '
        'txtAuftragsnummerT2
        '
        Me.txtAuftragsnummerT2.BackColor = TORTERIO.TORTERIO_Theming.Theming.CurrentTheme.InfoColor
        Me.txtAuftragsnummerT2.Location = New System.Drawing.Point(221, 3)
        Me.txtAuftragsnummerT2.Name = "txtAuftragsnummerT2"
        Me.txtAuftragsnummerT2.ReadOnly = True
        Me.txtAuftragsnummerT2.Size = New System.Drawing.Size(100, 20)
        Me.txtAuftragsnummerT2.TabIndex = 1
        Me.txtAuftragsnummerT2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtAuftragsnummerT1
        '
        Me.txtAuftragsnummerT1.BackColor = TORTERIO.TORTERIO_Theming.Theming.CurrentTheme.InfoColor
        Me.txtAuftragsnummerT1.Location = New System.Drawing.Point(138, 3)
        Me.txtAuftragsnummerT1.Name = "txtAuftragsnummerT1"
        Me.txtAuftragsnummerT1.ReadOnly = True
        Me.txtAuftragsnummerT1.Size = New System.Drawing.Size(77, 20)
        Me.txtAuftragsnummerT1.TabIndex = 0
        Me.txtAuftragsnummerT1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'picTeilprodukt
        '
        Me.picTeilprodukt.Image = CType(resources.GetObject("picTeilprodukt.Image"), System.Drawing.Image)
        Me.picTeilprodukt.Location = New System.Drawing.Point(497, 175)
        Me.picTeilprodukt.Name = "picTeilprodukt"
        Me.picTeilprodukt.Size = New System.Drawing.Size(57, 19)
        Me.picTeilprodukt.TabIndex = 20
        Me.picTeilprodukt.TabStop = False
        Me.picTeilprodukt.Visible = False
        '
        'picAuftragstyp
        '
        Me.picAuftragstyp.Image = CType(resources.GetObject("picAuftragstyp.Image"), System.Drawing.Image)
        Me.picAuftragstyp.Location = New System.Drawing.Point(497, 200)
        Me.picAuftragstyp.Name = "picAuftragstyp"
        Me.picAuftragstyp.Size = New System.Drawing.Size(57, 19)
        Me.picAuftragstyp.TabIndex = 20
        Me.picAuftragstyp.TabStop = False
        Me.picAuftragstyp.Visible = False
        '
        'picEditProjects
        '
        Me.picEditProjects.Image = CType(resources.GetObject("picEditProjects.Image"), System.Drawing.Image)
        Me.picEditProjects.Location = New System.Drawing.Point(497, 150)
        Me.picEditProjects.Name = "picEditProjects"
        Me.picEditProjects.Size = New System.Drawing.Size(57, 19)
        Me.picEditProjects.TabIndex = 20
        Me.picEditProjects.TabStop = False
        Me.picEditProjects.Visible = False
        '
        'cmdOpenEdit
        '
        Me.cmdOpenEdit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOpenEdit.Location = New System.Drawing.Point(8, 248)
        Me.cmdOpenEdit.Margin = New System.Windows.Forms.Padding(1)
        Me.cmdOpenEdit.Name = "cmdOpenEdit"
        Me.cmdOpenEdit.Size = New System.Drawing.Size(126, 23)
        Me.cmdOpenEdit.TabIndex = 10
        Me.cmdOpenEdit.Text = "In Editor öffnen -->"
        Me.cmdOpenEdit.UseVisualStyleBackColor = True
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(223, 344)
        Me.Label15.Margin = New System.Windows.Forms.Padding(5)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(59, 13)
        Me.Label15.TabIndex = 0
        Me.Label15.Text = "Erledigt [%]"
        '
        'numErledigt
        '
        Me.numErledigt.Location = New System.Drawing.Point(329, 342)
        Me.numErledigt.Name = "numErledigt"
        Me.numErledigt.Size = New System.Drawing.Size(72, 20)
        Me.numErledigt.TabIndex = 14
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(223, 369)
        Me.Label14.Margin = New System.Windows.Forms.Padding(5)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(91, 13)
        Me.Label14.TabIndex = 0
        Me.Label14.Text = "Erledigungsdatum"
        '
        'txtDatErledigt
        '
        Me.txtDatErledigt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDatErledigt.BackColor = TORTERIO.TORTERIO_Theming.Theming.CurrentTheme.InfoColor
        Me.txtDatErledigt.Location = New System.Drawing.Point(329, 367)
        Me.txtDatErledigt.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.txtDatErledigt.Name = "txtDatErledigt"
        Me.txtDatErledigt.ReadOnly = True
        Me.txtDatErledigt.Size = New System.Drawing.Size(165, 20)
        Me.txtDatErledigt.TabIndex = 15
        '
        'datErledigt
        '
        Me.datErledigt.Location = New System.Drawing.Point(495, 367)
        Me.datErledigt.Margin = New System.Windows.Forms.Padding(1, 3, 3, 3)
        Me.datErledigt.Name = "datErledigt"
        Me.datErledigt.Size = New System.Drawing.Size(18, 20)
        Me.datErledigt.TabIndex = 17
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(223, 394)
        Me.Label1.Margin = New System.Windows.Forms.Padding(5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(92, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Erinnerungsdatum"
        '
        'txtDatErinnerung
        '
        Me.txtDatErinnerung.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDatErinnerung.BackColor = TORTERIO.TORTERIO_Theming.Theming.CurrentTheme.InfoColor
        Me.txtDatErinnerung.Location = New System.Drawing.Point(329, 392)
        Me.txtDatErinnerung.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.txtDatErinnerung.Name = "txtDatErinnerung"
        Me.txtDatErinnerung.ReadOnly = True
        Me.txtDatErinnerung.Size = New System.Drawing.Size(165, 20)
        Me.txtDatErinnerung.TabIndex = 15
        '
        'datErinnerung
        '
        Me.datErinnerung.Location = New System.Drawing.Point(495, 392)
        Me.datErinnerung.Margin = New System.Windows.Forms.Padding(1, 3, 3, 3)
        Me.datErinnerung.Name = "datErinnerung"
        Me.datErinnerung.Size = New System.Drawing.Size(18, 20)
        Me.datErinnerung.TabIndex = 17
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(223, 421)
        Me.Label16.Margin = New System.Windows.Forms.Padding(5, 7, 5, 5)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(36, 13)
        Me.Label16.TabIndex = 0
        Me.Label16.Text = "E-Mail"
        '
        'txtEmail
        '
        Me.txtEmail.BackColor = System.Drawing.SystemColors.Window
        Me.tabPanel.SetColumnSpan(Me.txtEmail, 2)
        Me.txtEmail.Location = New System.Drawing.Point(329, 417)
        Me.txtEmail.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(184, 20)
        Me.txtEmail.TabIndex = 15
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.Location = New System.Drawing.Point(485, 503)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 2
        Me.cmdCancel.Text = "Abbrechen"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'cmdSave
        '
        Me.cmdSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSave.Image = CType(resources.GetObject("cmdSave.Image"), System.Drawing.Image)
        Me.cmdSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSave.Location = New System.Drawing.Point(399, 503)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(80, 23)
        Me.cmdSave.TabIndex = 1
        Me.cmdSave.Text = "Speichern"
        Me.cmdSave.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdSave.UseVisualStyleBackColor = True
        '
        'errProv
        '
        Me.errProv.BlinkStyle = System.Windows.Forms.ErrorBlinkStyle.NeverBlink
        Me.errProv.ContainerControl = Me
        '
        'ucAuftragEdit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.tabPanel)
        Me.Controls.Add(Me.lblAuftrag)
        Me.Name = "ucAuftragEdit"
        Me.Size = New System.Drawing.Size(563, 529)
        Me.tabPanel.ResumeLayout(False)
        Me.tabPanel.PerformLayout()
        CType(Me.numFlaeche, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numStk, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numHour, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picTeilprodukt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picAuftragstyp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picEditProjects, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numErledigt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.errProv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblAuftrag As System.Windows.Forms.Label
    Friend WithEvents datAuftragsdatum As System.Windows.Forms.DateTimePicker
    Friend WithEvents cmbDSTNRK As System.Windows.Forms.ComboBox
    Friend WithEvents cmbAuftraggeber As System.Windows.Forms.ComboBox
    Friend WithEvents cmbBearbeiter As System.Windows.Forms.ComboBox
    Friend WithEvents cmbProjekt As System.Windows.Forms.ComboBox
    Friend WithEvents tabPanel As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents cmbTeilprodukt As System.Windows.Forms.ComboBox
    Friend WithEvents cmbAuftragstyp As System.Windows.Forms.ComboBox
    Friend WithEvents txtBeschreibung As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents datErledigt As System.Windows.Forms.DateTimePicker
    Friend WithEvents numErledigt As System.Windows.Forms.NumericUpDown
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents numFlaeche As System.Windows.Forms.NumericUpDown
    Friend WithEvents numStk As System.Windows.Forms.NumericUpDown
    Friend WithEvents numHour As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtAuftragsnummerT2 As System.Windows.Forms.TextBox
    Friend WithEvents txtAuftragsnummerT1 As System.Windows.Forms.TextBox
    Friend WithEvents picEditProjects As System.Windows.Forms.PictureBox
    Friend WithEvents picTeilprodukt As System.Windows.Forms.PictureBox
    Friend WithEvents picAuftragstyp As System.Windows.Forms.PictureBox
    Friend WithEvents cmdOpenEdit As System.Windows.Forms.Button
    Friend WithEvents txtDatErledigt As System.Windows.Forms.TextBox
    Friend WithEvents errProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtDatErinnerung As System.Windows.Forms.TextBox
    Friend WithEvents datErinnerung As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox

End Class

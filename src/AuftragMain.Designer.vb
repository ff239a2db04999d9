<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AuftragMain
    Inherits TORTERIO.PlugInLib.AbstractPlugInUC

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Control Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As TORTERIO.TORTERIO_AlternatingRowsDefaultCellStyleDG = New TORTERIO.TORTERIO_AlternatingRowsDefaultCellStyleDG()
        Dim DefaultTheme1 As TORTERIO.TORTERIO_Theming.Themes.DefaultTheme = New TORTERIO.TORTERIO_Theming.Themes.DefaultTheme()
        Dim DataGridViewCellStyle2 As TORTERIO.TORTERIO_ColumnHeadersDefaultCellStyleDG = New TORTERIO.TORTERIO_ColumnHeadersDefaultCellStyleDG()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As TORTERIO.TORTERIO_RowHeadersDefaultCellStyleDG = New TORTERIO.TORTERIO_RowHeadersDefaultCellStyleDG()
        Dim DefaultTheme2 As TORTERIO.TORTERIO_Theming.Themes.DefaultTheme = New TORTERIO.TORTERIO_Theming.Themes.DefaultTheme()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As TORTERIO.TORTERIO_AlternatingRowsDefaultCellStyleDG = New TORTERIO.TORTERIO_AlternatingRowsDefaultCellStyleDG()
        Dim DataGridViewCellStyle9 As TORTERIO.TORTERIO_ColumnHeadersDefaultCellStyleDG = New TORTERIO.TORTERIO_ColumnHeadersDefaultCellStyleDG()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As TORTERIO.TORTERIO_RowHeadersDefaultCellStyleDG = New TORTERIO.TORTERIO_RowHeadersDefaultCellStyleDG()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AuftragMain))
        Me.panTop = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.panAuftrag = New System.Windows.Forms.Panel()
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip()
        Me.tscAuftragFilter = New System.Windows.Forms.ToolStripComboBox()
        Me.tscBearbeiter = New System.Windows.Forms.ToolStripComboBox()
        Me.tscAuftraggeber = New System.Windows.Forms.ToolStripComboBox()
        Me.tscProjekt = New System.Windows.Forms.ToolStripComboBox()
        Me.tscTeilprodukt = New System.Windows.Forms.ToolStripComboBox()
        Me.tscAuftragstyp = New System.Windows.Forms.ToolStripComboBox()
        Me.splAuftrag = New System.Windows.Forms.SplitContainer()
        Me.grpAuftragList = New System.Windows.Forms.GroupBox()
        Me.splList = New System.Windows.Forms.SplitContainer()
        Me.cmdSaveAuftragMngmtAnsicht = New System.Windows.Forms.Button()
        Me.chkRollUps = New System.Windows.Forms.CheckBox()
        Me.lnkExpand = New System.Windows.Forms.LinkLabel()
        Me.dgAuftrag = New TORTERIO.TORTERIO_DataGridView()
        Me.colAutoId = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colAuftragsnummer = New TORTERIO.TORTERIO_LinkColumn()
        Me.colAuftragsdatum = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colAuftraggeber = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colAbt = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colProjName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colTeilprodukt = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colAuftragstyp = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colFlaeche = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colAnzahl = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colAufwand = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colErledigt = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colErledigungsdatum = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colErinnerungsdatum = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colBearbeiter = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colFill = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgSums = New TORTERIO.TORTERIO_DataGridView()
        Me.colSum_Bearbeiter = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSum_Project = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSum_Teilprodukt = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSum_Auftragstyp = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSum_Flaeche = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSum_Anzahl = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSum_Aufwand = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSum_Erledigt = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colAggCount = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn13 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.txtBeschreibung = New System.Windows.Forms.TextBox()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.tsbNew = New System.Windows.Forms.ToolStripButton()
        Me.tsbEdit = New System.Windows.Forms.ToolStripButton()
        Me.tsbDelete = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbDateRange = New System.Windows.Forms.ToolStripButton()
        Me.tsepAddOns = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbEditUsers = New System.Windows.Forms.ToolStripButton()
        Me.tsbEditUser2User = New System.Windows.Forms.ToolStripButton()
        Me.tsbUser2Project = New System.Windows.Forms.ToolStripButton()
        Me.tsbEnc = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbSuchePerson = New System.Windows.Forms.ToolStripButton()
        Me.panMain = New System.Windows.Forms.Panel()
        Me.panAuftrag.SuspendLayout()
        Me.ToolStrip2.SuspendLayout()
        CType(Me.splAuftrag, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splAuftrag.Panel1.SuspendLayout()
        Me.splAuftrag.Panel2.SuspendLayout()
        Me.splAuftrag.SuspendLayout()
        Me.grpAuftragList.SuspendLayout()
        CType(Me.splList, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.splList.Panel1.SuspendLayout()
        Me.splList.Panel2.SuspendLayout()
        Me.splList.SuspendLayout()
        CType(Me.dgAuftrag, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgSums, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.panMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'panTop
        '
        Me.panTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.panTop.Location = New System.Drawing.Point(0, 0)
        Me.panTop.Name = "panTop"
        Me.panTop.Size = New System.Drawing.Size(1045, 60)
        Me.panTop.TabIndex = 2
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = TORTERIO.TORTERIO_Theming.Theming.CurrentTheme.AccentColor
        Me.Panel1.Location = New System.Drawing.Point(3, 66)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1038, 4)
        Me.Panel1.TabIndex = 133
        '
        'panAuftrag
        '
        Me.panAuftrag.Controls.Add(Me.ToolStrip2)
        Me.panAuftrag.Controls.Add(Me.splAuftrag)
        Me.panAuftrag.Controls.Add(Me.ToolStrip1)
        Me.panAuftrag.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panAuftrag.Location = New System.Drawing.Point(0, 0)
        Me.panAuftrag.Name = "panAuftrag"
        Me.panAuftrag.Size = New System.Drawing.Size(1038, 439)
        Me.panAuftrag.TabIndex = 135
        '
        'ToolStrip2
        '
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tscAuftragFilter, Me.tscBearbeiter, Me.tscAuftraggeber, Me.tscProjekt, Me.tscTeilprodukt, Me.tscAuftragstyp})
        Me.ToolStrip2.Location = New System.Drawing.Point(0, 25)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.Size = New System.Drawing.Size(1038, 27)
        Me.ToolStrip2.TabIndex = 1
        Me.ToolStrip2.Text = "ToolStrip2"
        '
        'tscAuftragFilter
        '
        Me.tscAuftragFilter.AutoSize = False
        Me.tscAuftragFilter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.tscAuftragFilter.DropDownWidth = 121
        Me.tscAuftragFilter.Items.AddRange(New Object() {"Meine Aufträge (offen)", "Meine Aufträge (alle)", "Aufträge anderer", "Aufträge anderer (offen)", "Alle Aufträge", "Alle Aufträge (offen)"})
        Me.tscAuftragFilter.Name = "tscAuftragFilter"
        Me.tscAuftragFilter.Size = New System.Drawing.Size(150, 23)
        Me.tscAuftragFilter.ToolTipText = "Welche Aufträge sollen angezeigt werden?"
        '
        'tscBearbeiter
        '
        Me.tscBearbeiter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.tscBearbeiter.Enabled = False
        Me.tscBearbeiter.Items.AddRange(New Object() {"keine Bearbeiter geladen."})
        Me.tscBearbeiter.Name = "tscBearbeiter"
        Me.tscBearbeiter.Size = New System.Drawing.Size(180, 27)
        Me.tscBearbeiter.ToolTipText = "Welcher Bearbeiter soll angezeigt werden?"
        '
        'tscAuftraggeber
        '
        Me.tscAuftraggeber.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.tscAuftraggeber.Enabled = False
        Me.tscAuftraggeber.Name = "tscAuftraggeber"
        Me.tscAuftraggeber.Size = New System.Drawing.Size(180, 27)
        '
        'tscProjekt
        '
        Me.tscProjekt.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.tscProjekt.Enabled = False
        Me.tscProjekt.Name = "tscProjekt"
        Me.tscProjekt.Size = New System.Drawing.Size(180, 27)
        '
        'tscTeilprodukt
        '
        Me.tscTeilprodukt.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.tscTeilprodukt.Enabled = False
        Me.tscTeilprodukt.Name = "tscTeilprodukt"
        Me.tscTeilprodukt.Size = New System.Drawing.Size(180, 27)
        '
        'tscAuftragstyp
        '
        Me.tscAuftragstyp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.tscAuftragstyp.Enabled = False
        Me.tscAuftragstyp.Name = "tscAuftragstyp"
        Me.tscAuftragstyp.Size = New System.Drawing.Size(180, 23)
        '
        'splAuftrag
        '
        Me.splAuftrag.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.splAuftrag.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.splAuftrag.Location = New System.Drawing.Point(0, 33)
        Me.splAuftrag.Margin = New System.Windows.Forms.Padding(3, 5, 3, 3)
        Me.splAuftrag.Name = "splAuftrag"
        Me.splAuftrag.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splAuftrag.Panel1
        '
        Me.splAuftrag.Panel1.Controls.Add(Me.grpAuftragList)
        '
        'splAuftrag.Panel2
        '
        Me.splAuftrag.Panel2.Controls.Add(Me.GroupBox2)
        Me.splAuftrag.Size = New System.Drawing.Size(1038, 406)
        Me.splAuftrag.SplitterDistance = 288
        Me.splAuftrag.TabIndex = 1
        '
        'grpAuftragList
        '
        Me.grpAuftragList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpAuftragList.Controls.Add(Me.splList)
        Me.grpAuftragList.Location = New System.Drawing.Point(0, 20)
        Me.grpAuftragList.Name = "grpAuftragList"
        Me.grpAuftragList.Padding = New System.Windows.Forms.Padding(6)
        Me.grpAuftragList.Size = New System.Drawing.Size(1038, 268)
        Me.grpAuftragList.TabIndex = 1
        Me.grpAuftragList.TabStop = False
        Me.grpAuftragList.Text = "Aufträge"
        '
        'splList
        '
        Me.splList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.splList.FixedPanel = System.Windows.Forms.FixedPanel.Panel2
        Me.splList.Location = New System.Drawing.Point(3, 19)
        Me.splList.Name = "splList"
        Me.splList.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'splList.Panel1
        '
        Me.splList.Panel1.Controls.Add(Me.cmdSaveAuftragMngmtAnsicht)
        Me.splList.Panel1.Controls.Add(Me.chkRollUps)
        Me.splList.Panel1.Controls.Add(Me.lnkExpand)
        Me.splList.Panel1.Controls.Add(Me.dgAuftrag)
        '
        'splList.Panel2
        '
        Me.splList.Panel2.Controls.Add(Me.dgSums)
        Me.splList.Size = New System.Drawing.Size(1029, 246)
        Me.splList.SplitterDistance = 142
        Me.splList.TabIndex = 1
        '
        'cmdSaveAuftragMngmtAnsicht
        '
        Me.cmdSaveAuftragMngmtAnsicht.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSaveAuftragMngmtAnsicht.Image = My.Resources.Resources.icon_save
        Me.cmdSaveAuftragMngmtAnsicht.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSaveAuftragMngmtAnsicht.Location = New System.Drawing.Point(903, 119)
        Me.cmdSaveAuftragMngmtAnsicht.Name = "cmdSaveAuftragMngmtAnsicht"
        Me.cmdSaveAuftragMngmtAnsicht.Size = New System.Drawing.Size(123, 23)
        Me.cmdSaveAuftragMngmtAnsicht.TabIndex = 32
        Me.cmdSaveAuftragMngmtAnsicht.Text = "Ansicht speichern"
        Me.cmdSaveAuftragMngmtAnsicht.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdSaveAuftragMngmtAnsicht.UseVisualStyleBackColor = True
        '
        'chkRollUps
        '
        Me.chkRollUps.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkRollUps.AutoSize = True
        Me.chkRollUps.Location = New System.Drawing.Point(743, 125)
        Me.chkRollUps.Name = "chkRollUps"
        Me.chkRollUps.Size = New System.Drawing.Size(157, 17)
        Me.chkRollUps.TabIndex = 3
        Me.chkRollUps.Text = "Zwischensummen anzeigen"
        Me.chkRollUps.UseVisualStyleBackColor = True
        Me.chkRollUps.Visible = False
        '
        'lnkExpand
        '
        Me.lnkExpand.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lnkExpand.AutoSize = True
        Me.lnkExpand.Location = New System.Drawing.Point(0, 129)
        Me.lnkExpand.Name = "lnkExpand"
        Me.lnkExpand.Size = New System.Drawing.Size(103, 13)
        Me.lnkExpand.TabIndex = 2
        Me.lnkExpand.TabStop = True
        Me.lnkExpand.Text = "Summen anzeigen..."
        '
        'dgAuftrag
        '
        Me.dgAuftrag.AllowUserToAddRows = False
        Me.dgAuftrag.AllowUserToDeleteRows = False
        Me.dgAuftrag.AllowUserToOrderColumns = True
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(246, Byte), Integer))
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(121, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle1.Theme = DefaultTheme1
        Me.dgAuftrag.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dgAuftrag.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgAuftrag.BackgroundColor = System.Drawing.Color.White
        Me.dgAuftrag.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgAuftrag.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleHorizontal
        Me.dgAuftrag.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(242, Byte), Integer))
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(35, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(32, Byte), Integer))
        DataGridViewCellStyle2.Padding = New System.Windows.Forms.Padding(0, 5, 0, 5)
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(242, Byte), Integer))
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(35, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(32, Byte), Integer))
        DataGridViewCellStyle2.Theme = DefaultTheme1
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgAuftrag.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.dgAuftrag.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgAuftrag.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colAutoId, Me.colAuftragsnummer, Me.colAuftragsdatum, Me.colAuftraggeber, Me.colAbt, Me.colProjName, Me.colTeilprodukt, Me.colAuftragstyp, Me.colFlaeche, Me.colAnzahl, Me.colAufwand, Me.colErledigt, Me.colErledigungsdatum, Me.colErinnerungsdatum, Me.colBearbeiter, Me.colFill})
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Arial", 9.0!)
        DataGridViewCellStyle3.ForeColor = TORTERIO.TORTERIO_Theming.Theming.CurrentTheme.TextColor
        DataGridViewCellStyle3.SelectionBackColor = TORTERIO.TORTERIO_Theming.Theming.CurrentTheme.AccentColor
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgAuftrag.DefaultCellStyle = DataGridViewCellStyle3
        Me.dgAuftrag.EnableHeadersVisualStyles = False
        Me.dgAuftrag.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.dgAuftrag.GridColor = System.Drawing.Color.White
        Me.dgAuftrag.Location = New System.Drawing.Point(1, 0)
        Me.dgAuftrag.Margin = New System.Windows.Forms.Padding(7)
        Me.dgAuftrag.MultiSelect = False
        Me.dgAuftrag.Name = "dgAuftrag"
        Me.dgAuftrag.ReadOnly = True
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Arial", 9.0!)
        DataGridViewCellStyle4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(35, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(32, Byte), Integer))
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(121, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle4.Theme = DefaultTheme1
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgAuftrag.RowHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.dgAuftrag.RowHeadersVisible = False
        Me.dgAuftrag.RowHeadersWidth = 21
        Me.dgAuftrag.RowTemplate.Height = 24
        Me.dgAuftrag.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgAuftrag.Size = New System.Drawing.Size(1028, 122)
        Me.dgAuftrag.TabIndex = 0
        Me.dgAuftrag.Theme = DefaultTheme2
        '
        'colAutoId
        '
        Me.colAutoId.DataPropertyName = "auto-id"
        Me.colAutoId.HeaderText = "ID"
        Me.colAutoId.Name = "colAutoId"
        Me.colAutoId.ReadOnly = True
        Me.colAutoId.Visible = False
        Me.colAutoId.Width = 45
        '
        'colAuftragsnummer
        '
        Me.colAuftragsnummer.DataPropertyName = "form_auftragsnummer"
        Me.colAuftragsnummer.HeaderText = "AuftragsNr"
        Me.colAuftragsnummer.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.colAuftragsnummer.Name = "colAuftragsnummer"
        Me.colAuftragsnummer.ReadOnly = True
        Me.colAuftragsnummer.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.colAuftragsnummer.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.colAuftragsnummer.Theme = DefaultTheme2
        Me.colAuftragsnummer.Width = 73
        '
        'colAuftragsdatum
        '
        Me.colAuftragsdatum.DataPropertyName = "auftragsdatum"
        DataGridViewCellStyle5.Format = "d"
        DataGridViewCellStyle5.NullValue = Nothing
        Me.colAuftragsdatum.DefaultCellStyle = DataGridViewCellStyle5
        Me.colAuftragsdatum.HeaderText = "Auftragsdatum"
        Me.colAuftragsdatum.Name = "colAuftragsdatum"
        Me.colAuftragsdatum.ReadOnly = True
        '
        'colAuftraggeber
        '
        Me.colAuftraggeber.DataPropertyName = "comb_auftraggeber"
        Me.colAuftraggeber.HeaderText = "Auftraggeber"
        Me.colAuftraggeber.Name = "colAuftraggeber"
        Me.colAuftraggeber.ReadOnly = True
        Me.colAuftraggeber.Width = 210
        '
        'colAbt
        '
        Me.colAbt.DataPropertyName = "dstnrzk"
        Me.colAbt.HeaderText = "Abteilung"
        Me.colAbt.Name = "colAbt"
        Me.colAbt.ReadOnly = True
        Me.colAbt.Width = 120
        '
        'colProjName
        '
        Me.colProjName.DataPropertyName = "proj_name"
        Me.colProjName.HeaderText = "Projekt"
        Me.colProjName.Name = "colProjName"
        Me.colProjName.ReadOnly = True
        Me.colProjName.Width = 120
        '
        'colTeilprodukt
        '
        Me.colTeilprodukt.DataPropertyName = "teilprodukt"
        Me.colTeilprodukt.HeaderText = "Teilprodukt"
        Me.colTeilprodukt.Name = "colTeilprodukt"
        Me.colTeilprodukt.ReadOnly = True
        Me.colTeilprodukt.Width = 180
        '
        'colAuftragstyp
        '
        Me.colAuftragstyp.DataPropertyName = "auftragstyp"
        Me.colAuftragstyp.HeaderText = "Auftragstyp"
        Me.colAuftragstyp.Name = "colAuftragstyp"
        Me.colAuftragstyp.ReadOnly = True
        Me.colAuftragstyp.Width = 200
        '
        'colFlaeche
        '
        Me.colFlaeche.DataPropertyName = "flaeche"
        Me.colFlaeche.HeaderText = "Fläche"
        Me.colFlaeche.Name = "colFlaeche"
        Me.colFlaeche.ReadOnly = True
        Me.colFlaeche.Width = 50
        '
        'colAnzahl
        '
        Me.colAnzahl.DataPropertyName = "anzahl"
        Me.colAnzahl.HeaderText = "Anzahl"
        Me.colAnzahl.Name = "colAnzahl"
        Me.colAnzahl.ReadOnly = True
        Me.colAnzahl.Width = 50
        '
        'colAufwand
        '
        Me.colAufwand.DataPropertyName = "aufwand"
        Me.colAufwand.HeaderText = "Aufwand"
        Me.colAufwand.Name = "colAufwand"
        Me.colAufwand.ReadOnly = True
        Me.colAufwand.Width = 70
        '
        'colErledigt
        '
        Me.colErledigt.DataPropertyName = "erledigt"
        Me.colErledigt.HeaderText = "Erledigt"
        Me.colErledigt.Name = "colErledigt"
        Me.colErledigt.ReadOnly = True
        Me.colErledigt.Width = 50
        '
        'colErledigungsdatum
        '
        Me.colErledigungsdatum.DataPropertyName = "Erledigungsdatum"
        DataGridViewCellStyle6.Format = "d"
        Me.colErledigungsdatum.DefaultCellStyle = DataGridViewCellStyle6
        Me.colErledigungsdatum.HeaderText = "Erledigungsdatum"
        Me.colErledigungsdatum.Name = "colErledigungsdatum"
        Me.colErledigungsdatum.ReadOnly = True
        Me.colErledigungsdatum.Width = 80
        '
        'colErinnerungsdatum
        '
        Me.colErinnerungsdatum.DataPropertyName = "Erinnerungsdatum"
        DataGridViewCellStyle7.Format = "d"
        Me.colErinnerungsdatum.DefaultCellStyle = DataGridViewCellStyle7
        Me.colErinnerungsdatum.HeaderText = "Erinnerungsdatum"
        Me.colErinnerungsdatum.Name = "colErinnerungsdatum"
        Me.colErinnerungsdatum.ReadOnly = True
        Me.colErinnerungsdatum.Width = 80
        '
        'colBearbeiter
        '
        Me.colBearbeiter.DataPropertyName = "name_bearbeiter"
        Me.colBearbeiter.HeaderText = "Bearbeiter"
        Me.colBearbeiter.Name = "colBearbeiter"
        Me.colBearbeiter.ReadOnly = True
        Me.colBearbeiter.Width = 160
        '
        'colFill
        '
        Me.colFill.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.colFill.HeaderText = ""
        Me.colFill.Name = "colFill"
        Me.colFill.ReadOnly = True
        Me.colFill.Width = 5
        '
        'dgSums
        '
        Me.dgSums.AllowUserToAddRows = False
        Me.dgSums.AllowUserToDeleteRows = False
        Me.dgSums.AllowUserToOrderColumns = True
        DataGridViewCellStyle8.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(246, Byte), Integer))
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(121, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle8.Theme = DefaultTheme1
        Me.dgSums.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle8
        Me.dgSums.BackgroundColor = System.Drawing.Color.White
        Me.dgSums.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgSums.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleHorizontal
        Me.dgSums.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle9.BackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(242, Byte), Integer))
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(35, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(32, Byte), Integer))
        DataGridViewCellStyle9.Padding = New System.Windows.Forms.Padding(0, 5, 0, 5)
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(241, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(242, Byte), Integer))
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(35, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(32, Byte), Integer))
        DataGridViewCellStyle9.Theme = DefaultTheme1
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgSums.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle9
        Me.dgSums.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgSums.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colSum_Bearbeiter, Me.colSum_Project, Me.colSum_Teilprodukt, Me.colSum_Auftragstyp, Me.colSum_Flaeche, Me.colSum_Anzahl, Me.colSum_Aufwand, Me.colSum_Erledigt, Me.colAggCount, Me.DataGridViewTextBoxColumn13})
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle10.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Arial", 9.0!)
        DataGridViewCellStyle10.ForeColor = TORTERIO.TORTERIO_Theming.Theming.CurrentTheme.TextColor
        DataGridViewCellStyle10.SelectionBackColor = TORTERIO.TORTERIO_Theming.Theming.CurrentTheme.AccentColor
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dgSums.DefaultCellStyle = DataGridViewCellStyle10
        Me.dgSums.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgSums.EnableHeadersVisualStyles = False
        Me.dgSums.Font = New System.Drawing.Font("Arial", 9.0!)
        Me.dgSums.GridColor = System.Drawing.Color.White
        Me.dgSums.Location = New System.Drawing.Point(0, 0)
        Me.dgSums.Margin = New System.Windows.Forms.Padding(7)
        Me.dgSums.MultiSelect = False
        Me.dgSums.Name = "dgSums"
        Me.dgSums.ReadOnly = True
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle11.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Arial", 9.0!)
        DataGridViewCellStyle11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(35, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(32, Byte), Integer))
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(121, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle11.Theme = DefaultTheme1
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgSums.RowHeadersDefaultCellStyle = DataGridViewCellStyle11
        Me.dgSums.RowHeadersVisible = False
        Me.dgSums.RowHeadersWidth = 21
        Me.dgSums.RowTemplate.Height = 24
        Me.dgSums.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgSums.Size = New System.Drawing.Size(1029, 100)
        Me.dgSums.TabIndex = 1
        Me.dgSums.Theme = DefaultTheme2
        '
        'colSum_Bearbeiter
        '
        Me.colSum_Bearbeiter.DataPropertyName = "name_bearbeiter"
        Me.colSum_Bearbeiter.HeaderText = "Bearbeiter"
        Me.colSum_Bearbeiter.Name = "colSum_Bearbeiter"
        Me.colSum_Bearbeiter.ReadOnly = True
        Me.colSum_Bearbeiter.Width = 160
        '
        'colSum_Project
        '
        Me.colSum_Project.DataPropertyName = "proj_name"
        Me.colSum_Project.HeaderText = "Projekt"
        Me.colSum_Project.Name = "colSum_Project"
        Me.colSum_Project.ReadOnly = True
        Me.colSum_Project.Width = 120
        '
        'colSum_Teilprodukt
        '
        Me.colSum_Teilprodukt.DataPropertyName = "teilprodukt"
        Me.colSum_Teilprodukt.HeaderText = "Teilprodukt"
        Me.colSum_Teilprodukt.Name = "colSum_Teilprodukt"
        Me.colSum_Teilprodukt.ReadOnly = True
        Me.colSum_Teilprodukt.Width = 180
        '
        'colSum_Auftragstyp
        '
        Me.colSum_Auftragstyp.DataPropertyName = "auftragstyp"
        Me.colSum_Auftragstyp.HeaderText = "Auftragstyp"
        Me.colSum_Auftragstyp.Name = "colSum_Auftragstyp"
        Me.colSum_Auftragstyp.ReadOnly = True
        Me.colSum_Auftragstyp.Width = 200
        '
        'colSum_Flaeche
        '
        Me.colSum_Flaeche.DataPropertyName = "sumFL"
        DataGridViewCellStyle12.Format = "N1"
        DataGridViewCellStyle12.NullValue = Nothing
        Me.colSum_Flaeche.DefaultCellStyle = DataGridViewCellStyle12
        Me.colSum_Flaeche.HeaderText = "Fläche"
        Me.colSum_Flaeche.Name = "colSum_Flaeche"
        Me.colSum_Flaeche.ReadOnly = True
        Me.colSum_Flaeche.Width = 50
        '
        'colSum_Anzahl
        '
        Me.colSum_Anzahl.DataPropertyName = "sumANZ"
        DataGridViewCellStyle13.Format = "N0"
        DataGridViewCellStyle13.NullValue = Nothing
        Me.colSum_Anzahl.DefaultCellStyle = DataGridViewCellStyle13
        Me.colSum_Anzahl.HeaderText = "Anzahl"
        Me.colSum_Anzahl.Name = "colSum_Anzahl"
        Me.colSum_Anzahl.ReadOnly = True
        Me.colSum_Anzahl.Width = 50
        '
        'colSum_Aufwand
        '
        Me.colSum_Aufwand.DataPropertyName = "sumAUF"
        DataGridViewCellStyle14.Format = "N1"
        Me.colSum_Aufwand.DefaultCellStyle = DataGridViewCellStyle14
        Me.colSum_Aufwand.HeaderText = "Aufwand"
        Me.colSum_Aufwand.Name = "colSum_Aufwand"
        Me.colSum_Aufwand.ReadOnly = True
        Me.colSum_Aufwand.Width = 70
        '
        'colSum_Erledigt
        '
        Me.colSum_Erledigt.DataPropertyName = "sumERG"
        DataGridViewCellStyle15.Format = "N1"
        Me.colSum_Erledigt.DefaultCellStyle = DataGridViewCellStyle15
        Me.colSum_Erledigt.HeaderText = "Erledigt"
        Me.colSum_Erledigt.Name = "colSum_Erledigt"
        Me.colSum_Erledigt.ReadOnly = True
        Me.colSum_Erledigt.Width = 50
        '
        'colAggCount
        '
        Me.colAggCount.DataPropertyName = "AggCount"
        Me.colAggCount.HeaderText = "Anzahl Aufträge"
        Me.colAggCount.Name = "colAggCount"
        Me.colAggCount.ReadOnly = True
        Me.colAggCount.Width = 110
        '
        'DataGridViewTextBoxColumn13
        '
        Me.DataGridViewTextBoxColumn13.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn13.HeaderText = ""
        Me.DataGridViewTextBoxColumn13.Name = "DataGridViewTextBoxColumn13"
        Me.DataGridViewTextBoxColumn13.ReadOnly = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtBeschreibung)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox2.Location = New System.Drawing.Point(0, 0)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(6)
        Me.GroupBox2.Size = New System.Drawing.Size(1038, 114)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Beschreibung"
        '
        'txtBeschreibung
        '
        Me.txtBeschreibung.BackColor = TORTERIO.TORTERIO_Theming.Theming.CurrentTheme.InfoColor
        Me.txtBeschreibung.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtBeschreibung.Location = New System.Drawing.Point(6, 19)
        Me.txtBeschreibung.Multiline = True
        Me.txtBeschreibung.Name = "txtBeschreibung"
        Me.txtBeschreibung.ReadOnly = True
        Me.txtBeschreibung.Size = New System.Drawing.Size(1026, 89)
        Me.txtBeschreibung.TabIndex = 0
        Me.txtBeschreibung.TabStop = False
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbNew, Me.tsbEdit, Me.tsbDelete, Me.ToolStripSeparator1, Me.tsbDateRange, Me.tsepAddOns, Me.tsbEditUsers, Me.tsbEditUser2User, Me.tsbUser2Project, Me.tsbEnc, Me.ToolStripSeparator2, Me.tsbSuchePerson})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Margin = New System.Windows.Forms.Padding(3)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1038, 25)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'tsbNew
        '
        Me.tsbNew.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbNew.Image = CType(resources.GetObject("tsbNew.Image"), System.Drawing.Image)
        Me.tsbNew.ImageTransparentColor = System.Drawing.Color.White
        Me.tsbNew.Name = "tsbNew"
        Me.tsbNew.Size = New System.Drawing.Size(23, 22)
        Me.tsbNew.Text = "Neu..."
        Me.tsbNew.ToolTipText = "Einen neuen Auftrag anlegen..."
        '
        'tsbEdit
        '
        Me.tsbEdit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbEdit.Enabled = False
        Me.tsbEdit.Image = CType(resources.GetObject("tsbEdit.Image"), System.Drawing.Image)
        Me.tsbEdit.ImageTransparentColor = System.Drawing.Color.White
        Me.tsbEdit.Name = "tsbEdit"
        Me.tsbEdit.Size = New System.Drawing.Size(23, 22)
        Me.tsbEdit.Text = "Bearbeiten..."
        Me.tsbEdit.ToolTipText = "Ausgewählten Auftrag bearbeiten..."
        '
        'tsbDelete
        '
        Me.tsbDelete.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbDelete.Enabled = False
        Me.tsbDelete.Image = CType(resources.GetObject("tsbDelete.Image"), System.Drawing.Image)
        Me.tsbDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbDelete.Name = "tsbDelete"
        Me.tsbDelete.Size = New System.Drawing.Size(23, 22)
        Me.tsbDelete.Text = "Auftrag löschen"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'tsbDateRange
        '
        Me.tsbDateRange.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbDateRange.Image = CType(resources.GetObject("tsbDateRange.Image"), System.Drawing.Image)
        Me.tsbDateRange.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbDateRange.Name = "tsbDateRange"
        Me.tsbDateRange.Size = New System.Drawing.Size(23, 22)
        Me.tsbDateRange.Text = "Datumsfilterbereich"
        Me.tsbDateRange.ToolTipText = "Datumsfilterbereich festlegen..."
        '
        'tsepAddOns
        '
        Me.tsepAddOns.Name = "tsepAddOns"
        Me.tsepAddOns.Size = New System.Drawing.Size(6, 25)
        '
        'tsbEditUsers
        '
        Me.tsbEditUsers.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbEditUsers.Image = CType(resources.GetObject("tsbEditUsers.Image"), System.Drawing.Image)
        Me.tsbEditUsers.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbEditUsers.Name = "tsbEditUsers"
        Me.tsbEditUsers.Size = New System.Drawing.Size(23, 22)
        Me.tsbEditUsers.Text = "Bearbeiter verwalten"
        Me.tsbEditUsers.ToolTipText = "Bearbeiter verwalten."
        '
        'tsbEditUser2User
        '
        Me.tsbEditUser2User.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbEditUser2User.Image = CType(resources.GetObject("tsbEditUser2User.Image"), System.Drawing.Image)
        Me.tsbEditUser2User.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbEditUser2User.Name = "tsbEditUser2User"
        Me.tsbEditUser2User.Size = New System.Drawing.Size(135, 22)
        Me.tsbEditUser2User.Text = "Bearbeiter zu Bearbeiter"
        '
        'tsbUser2Project
        '
        Me.tsbUser2Project.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbUser2Project.Image = CType(resources.GetObject("tsbUser2Project.Image"), System.Drawing.Image)
        Me.tsbUser2Project.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbUser2Project.Name = "tsbUser2Project"
        Me.tsbUser2Project.Size = New System.Drawing.Size(119, 22)
        Me.tsbUser2Project.Text = "Bearbeiter zu Projekt"
        '
        'tsbEnc
        '
        Me.tsbEnc.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.tsbEnc.Image = CType(resources.GetObject("tsbEnc.Image"), System.Drawing.Image)
        Me.tsbEnc.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbEnc.Name = "tsbEnc"
        Me.tsbEnc.Size = New System.Drawing.Size(81, 22)
        Me.tsbEnc.Text = "Verschlüsseln"
        Me.tsbEnc.Visible = False
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'tsbSuchePerson
        '
        Me.tsbSuchePerson.Image = CType(resources.GetObject("tsbSuchePerson.Image"), System.Drawing.Image)
        Me.tsbSuchePerson.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbSuchePerson.Name = "tsbSuchePerson"
        Me.tsbSuchePerson.Size = New System.Drawing.Size(98, 22)
        Me.tsbSuchePerson.Text = "Suche Person"
        '
        'panMain
        '
        Me.panMain.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.panMain.Controls.Add(Me.panAuftrag)
        Me.panMain.Location = New System.Drawing.Point(3, 79)
        Me.panMain.Name = "panMain"
        Me.panMain.Size = New System.Drawing.Size(1038, 439)
        Me.panMain.TabIndex = 136
        '
        'AuftragMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.panMain)
        Me.Controls.Add(Me.panTop)
        Me.MinimumSize = New System.Drawing.Size(802, 521)
        Me.Name = "AuftragMain"
        Me.Size = New System.Drawing.Size(1045, 521)
        Me.panAuftrag.ResumeLayout(False)
        Me.panAuftrag.PerformLayout()
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.splAuftrag.Panel1.ResumeLayout(False)
        Me.splAuftrag.Panel2.ResumeLayout(False)
        CType(Me.splAuftrag, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splAuftrag.ResumeLayout(False)
        Me.grpAuftragList.ResumeLayout(False)
        Me.splList.Panel1.ResumeLayout(False)
        Me.splList.Panel1.PerformLayout()
        Me.splList.Panel2.ResumeLayout(False)
        CType(Me.splList, System.ComponentModel.ISupportInitialize).EndInit()
        Me.splList.ResumeLayout(False)
        CType(Me.dgAuftrag, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgSums, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.panMain.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents colDelete As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents panTop As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents panAuftrag As System.Windows.Forms.Panel
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents splAuftrag As System.Windows.Forms.SplitContainer
    Friend WithEvents dgAuftrag As TORTERIO.TORTERIO_DataGridView
    Friend WithEvents grpAuftragList As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtBeschreibung As System.Windows.Forms.TextBox
    Friend WithEvents tscAuftragFilter As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents tscBearbeiter As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents tsbNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbEdit As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsepAddOns As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbEditUsers As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbEditUser2User As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbUser2Project As System.Windows.Forms.ToolStripButton
    Friend WithEvents panMain As System.Windows.Forms.Panel
    Friend WithEvents tsbDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents tscAuftraggeber As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents tscProjekt As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStrip2 As System.Windows.Forms.ToolStrip
    Friend WithEvents tscTeilprodukt As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents tscAuftragstyp As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents tsbDateRange As System.Windows.Forms.ToolStripButton
    Friend WithEvents tsbEnc As System.Windows.Forms.ToolStripButton
    Friend WithEvents splList As System.Windows.Forms.SplitContainer
    Friend WithEvents dgSums As TORTERIO.TORTERIO_DataGridView
    Friend WithEvents lnkExpand As System.Windows.Forms.LinkLabel
    Friend WithEvents chkRollUps As System.Windows.Forms.CheckBox
    Friend WithEvents colSum_Bearbeiter As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colSum_Project As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colSum_Teilprodukt As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colSum_Auftragstyp As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colSum_Flaeche As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colSum_Anzahl As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colSum_Aufwand As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colSum_Erledigt As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colAggCount As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn13 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbSuchePerson As System.Windows.Forms.ToolStripButton
    Friend WithEvents colAutoId As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colAuftragsnummer As TORTERIO.TORTERIO_LinkColumn
    Friend WithEvents colAuftragsdatum As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colAuftraggeber As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colAbt As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colProjName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colTeilprodukt As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colAuftragstyp As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colFlaeche As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colAnzahl As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colAufwand As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colErledigt As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colErledigungsdatum As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colErinnerungsdatum As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colBearbeiter As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colFill As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cmdSaveAuftragMngmtAnsicht As System.Windows.Forms.Button

End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FProjekte
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FProjekte))
Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
Me.OK_Button = New System.Windows.Forms.Button()
Me.cmbProjects = New System.Windows.Forms.ComboBox()
Me.Label1 = New System.Windows.Forms.Label()
Me.lstProjekte = New TORTERIO.TORTERIO_ListView()
Me.colName = New System.Windows.Forms.ColumnHeader()
Me.cmnuProjects = New System.Windows.Forms.ContextMenuStrip(Me.components)
Me.mnuDestProj = New System.Windows.Forms.ToolStripMenuItem()
Me.mnuSrcProjects = New System.Windows.Forms.ToolStripMenuItem()
Me.mnuProjektUnion = New System.Windows.Forms.ToolStripMenuItem()
Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
Me.mnuCancelUnion = New System.Windows.Forms.ToolStripMenuItem()
Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
Me.cmdAdd = New System.Windows.Forms.Button()
Me.txtDesc = New System.Windows.Forms.TextBox()
Me.Label2 = New System.Windows.Forms.Label()
Me.cmdEditText = New System.Windows.Forms.Button()
Me.Label3 = New System.Windows.Forms.Label()
Me.cmbBaupProjekte = New System.Windows.Forms.ComboBox()
Me.cmdAddBaup = New System.Windows.Forms.Button()
Me.cmdDelete = New System.Windows.Forms.Button()
Me.TableLayoutPanel1.SuspendLayout()
Me.cmnuProjects.SuspendLayout()
Me.TableLayoutPanel2.SuspendLayout()
Me.SuspendLayout()
'
'TableLayoutPanel1
'
Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
Me.TableLayoutPanel1.ColumnCount = 1
Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
Me.TableLayoutPanel1.Location = New System.Drawing.Point(476, 345)
Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
Me.TableLayoutPanel1.RowCount = 1
Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
Me.TableLayoutPanel1.Size = New System.Drawing.Size(79, 29)
Me.TableLayoutPanel1.TabIndex = 0
'
'OK_Button
'
Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
Me.OK_Button.Location = New System.Drawing.Point(6, 3)
Me.OK_Button.Name = "OK_Button"
Me.OK_Button.Size = New System.Drawing.Size(67, 23)
Me.OK_Button.TabIndex = 0
Me.OK_Button.Text = "OK"
'
'cmbProjects
'
Me.cmbProjects.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
Me.cmbProjects.FormattingEnabled = True
Me.cmbProjects.Location = New System.Drawing.Point(95, 29)
Me.cmbProjects.MaxDropDownItems = 20
Me.cmbProjects.Name = "cmbProjects"
Me.cmbProjects.Size = New System.Drawing.Size(349, 21)
Me.cmbProjects.TabIndex = 0
'
'Label1
'
Me.Label1.AutoSize = True
Me.Label1.Location = New System.Drawing.Point(6, 32)
Me.Label1.Margin = New System.Windows.Forms.Padding(6)
Me.Label1.Name = "Label1"
Me.Label1.Size = New System.Drawing.Size(43, 13)
Me.Label1.TabIndex = 2
Me.Label1.Text = "Projekt:"
'
'lstProjekte
'
Me.lstProjekte.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
Me.lstProjekte.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colName})
Me.TableLayoutPanel2.SetColumnSpan(Me.lstProjekte, 3)
Me.lstProjekte.ContextMenuStrip = Me.cmnuProjects
Me.lstProjekte.FullRowSelect = True
Me.lstProjekte.HideSelection = False
Me.lstProjekte.Location = New System.Drawing.Point(3, 55)
Me.lstProjekte.MultiSelect = False
Me.lstProjekte.Name = "lstProjekte"
Me.TableLayoutPanel2.SetRowSpan(Me.lstProjekte, 2)
Me.lstProjekte.Size = New System.Drawing.Size(537, 157)
Me.lstProjekte.TabIndex = 2
Me.lstProjekte.UseCompatibleStateImageBehavior = False
Me.lstProjekte.View = System.Windows.Forms.View.Details
'
'colName
'
Me.colName.Text = "Name"
Me.colName.Width = 479
'
'cmnuProjects
'
Me.cmnuProjects.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuDestProj, Me.mnuSrcProjects, Me.mnuProjektUnion, Me.ToolStripSeparator1, Me.mnuCancelUnion})
Me.cmnuProjects.Name = "cmnuProjects"
Me.cmnuProjects.Size = New System.Drawing.Size(219, 98)
'
'mnuDestProj
'
Me.mnuDestProj.Name = "mnuDestProj"
Me.mnuDestProj.Size = New System.Drawing.Size(218, 22)
Me.mnuDestProj.Text = "Zielprojekt"
'
'mnuSrcProjects
'
Me.mnuSrcProjects.Name = "mnuSrcProjects"
Me.mnuSrcProjects.Size = New System.Drawing.Size(218, 22)
Me.mnuSrcProjects.Text = "Quellprojekt"
'
'mnuProjektUnion
'
Me.mnuProjektUnion.Enabled = False
Me.mnuProjektUnion.Name = "mnuProjektUnion"
Me.mnuProjektUnion.Size = New System.Drawing.Size(218, 22)
Me.mnuProjektUnion.Text = "Projekte vereinigen"
'
'ToolStripSeparator1
'
Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
Me.ToolStripSeparator1.Size = New System.Drawing.Size(215, 6)
'
'mnuCancelUnion
'
Me.mnuCancelUnion.Enabled = False
Me.mnuCancelUnion.Name = "mnuCancelUnion"
Me.mnuCancelUnion.Size = New System.Drawing.Size(218, 22)
Me.mnuCancelUnion.Text = "Aktuelle Auswahl aufheben"
'
'TableLayoutPanel2
'
Me.TableLayoutPanel2.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
Me.TableLayoutPanel2.ColumnCount = 3
Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 92.0!))
Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
Me.TableLayoutPanel2.Controls.Add(Me.cmbProjects, 1, 1)
Me.TableLayoutPanel2.Controls.Add(Me.Label1, 0, 1)
Me.TableLayoutPanel2.Controls.Add(Me.lstProjekte, 0, 2)
Me.TableLayoutPanel2.Controls.Add(Me.cmdAdd, 2, 1)
Me.TableLayoutPanel2.Controls.Add(Me.txtDesc, 0, 5)
Me.TableLayoutPanel2.Controls.Add(Me.Label2, 0, 4)
Me.TableLayoutPanel2.Controls.Add(Me.cmdEditText, 1, 4)
Me.TableLayoutPanel2.Controls.Add(Me.Label3, 0, 0)
Me.TableLayoutPanel2.Controls.Add(Me.cmbBaupProjekte, 1, 0)
Me.TableLayoutPanel2.Controls.Add(Me.cmdAddBaup, 2, 0)
Me.TableLayoutPanel2.Location = New System.Drawing.Point(12, 12)
Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
Me.TableLayoutPanel2.RowCount = 7
Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 26.0!))
Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 24.0!))
Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 67.0!))
Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
Me.TableLayoutPanel2.Size = New System.Drawing.Size(543, 327)
Me.TableLayoutPanel2.TabIndex = 4
'
'cmdAdd
'
Me.cmdAdd.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
Me.cmdAdd.Location = New System.Drawing.Point(448, 27)
Me.cmdAdd.Margin = New System.Windows.Forms.Padding(1)
Me.cmdAdd.Name = "cmdAdd"
Me.cmdAdd.Size = New System.Drawing.Size(94, 24)
Me.cmdAdd.TabIndex = 1
Me.cmdAdd.Text = "Hinzufügen"
Me.cmdAdd.UseVisualStyleBackColor = True
'
'txtDesc
'
Me.txtDesc.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
Me.txtDesc.BackColor = TORTERIO.TORTERIO_Theming.Theming.CurrentTheme.InfoColor
Me.TableLayoutPanel2.SetColumnSpan(Me.txtDesc, 3)
Me.txtDesc.Location = New System.Drawing.Point(3, 243)
Me.txtDesc.Multiline = True
Me.txtDesc.Name = "txtDesc"
Me.txtDesc.ReadOnly = True
Me.TableLayoutPanel2.SetRowSpan(Me.txtDesc, 2)
Me.txtDesc.Size = New System.Drawing.Size(537, 81)
Me.txtDesc.TabIndex = 4
Me.txtDesc.TabStop = False
'
'Label2
'
Me.Label2.AutoSize = True
Me.Label2.Location = New System.Drawing.Point(6, 221)
Me.Label2.Margin = New System.Windows.Forms.Padding(6)
Me.Label2.Name = "Label2"
Me.Label2.Size = New System.Drawing.Size(75, 13)
Me.Label2.TabIndex = 2
Me.Label2.Text = "Beschreibung:"
'
'cmdEditText
'
Me.cmdEditText.Enabled = False
Me.cmdEditText.Location = New System.Drawing.Point(93, 216)
Me.cmdEditText.Margin = New System.Windows.Forms.Padding(1)
Me.cmdEditText.Name = "cmdEditText"
Me.cmdEditText.Size = New System.Drawing.Size(94, 23)
Me.cmdEditText.TabIndex = 3
Me.cmdEditText.Text = "Bearbeiten..."
Me.cmdEditText.UseVisualStyleBackColor = True
'
'Label3
'
Me.Label3.AutoSize = True
Me.Label3.Location = New System.Drawing.Point(6, 6)
Me.Label3.Margin = New System.Windows.Forms.Padding(6)
Me.Label3.Name = "Label3"
Me.Label3.Size = New System.Drawing.Size(61, 13)
Me.Label3.TabIndex = 2
Me.Label3.Text = "Bauprojekt:"
'
'cmbBaupProjekte
'
Me.cmbBaupProjekte.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
Me.cmbBaupProjekte.FormattingEnabled = True
Me.cmbBaupProjekte.Location = New System.Drawing.Point(95, 3)
Me.cmbBaupProjekte.MaxDropDownItems = 20
Me.cmbBaupProjekte.Name = "cmbBaupProjekte"
Me.cmbBaupProjekte.Size = New System.Drawing.Size(349, 21)
Me.cmbBaupProjekte.TabIndex = 0
'
'cmdAddBaup
'
Me.cmdAddBaup.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
Me.cmdAddBaup.Enabled = False
Me.cmdAddBaup.Location = New System.Drawing.Point(448, 1)
Me.cmdAddBaup.Margin = New System.Windows.Forms.Padding(1)
Me.cmdAddBaup.Name = "cmdAddBaup"
Me.cmdAddBaup.Size = New System.Drawing.Size(94, 24)
Me.cmdAddBaup.TabIndex = 1
Me.cmdAddBaup.Text = "Hinzufügen"
Me.cmdAddBaup.UseVisualStyleBackColor = True
'
'cmdDelete
'
Me.cmdDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
Me.cmdDelete.Enabled = False
Me.cmdDelete.Image = CType(resources.GetObject("cmdDelete.Image"), System.Drawing.Image)
Me.cmdDelete.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
Me.cmdDelete.Location = New System.Drawing.Point(15, 348)
Me.cmdDelete.Name = "cmdDelete"
Me.cmdDelete.Size = New System.Drawing.Size(73, 23)
Me.cmdDelete.TabIndex = 0
Me.cmdDelete.Text = "Löschen"
Me.cmdDelete.TextAlign = System.Drawing.ContentAlignment.MiddleRight
Me.cmdDelete.UseVisualStyleBackColor = True
'
'FProjekte
'
Me.AcceptButton = Me.OK_Button
Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
Me.ClientSize = New System.Drawing.Size(567, 386)
Me.Controls.Add(Me.cmdDelete)
Me.Controls.Add(Me.TableLayoutPanel2)
Me.Controls.Add(Me.TableLayoutPanel1)
Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
Me.MaximizeBox = False
Me.MinimizeBox = False
Me.Name = "FProjekte"
Me.ShowInTaskbar = False
Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
Me.Text = "Projekte verwalten..."
Me.TableLayoutPanel1.ResumeLayout(False)
Me.cmnuProjects.ResumeLayout(False)
Me.TableLayoutPanel2.ResumeLayout(False)
Me.TableLayoutPanel2.PerformLayout()
Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents cmbProjects As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lstProjekte As System.Windows.Forms.ListView
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents colName As System.Windows.Forms.ColumnHeader
    Friend WithEvents cmdDelete As System.Windows.Forms.Button
    Friend WithEvents cmdAdd As System.Windows.Forms.Button
    Friend WithEvents txtDesc As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmdEditText As System.Windows.Forms.Button
    Friend WithEvents cmnuProjects As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuDestProj As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSrcProjects As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuProjektUnion As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuCancelUnion As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmbBaupProjekte As System.Windows.Forms.ComboBox
    Friend WithEvents cmdAddBaup As System.Windows.Forms.Button

End Class

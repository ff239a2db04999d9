<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FBearbeiter2Projekt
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FBearbeiter2Projekt))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.cmdDelete = New System.Windows.Forms.Button()
        Me.cmdZuw = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lstProjekt = New System.Windows.Forms.ListBox()
        Me.cmbProjekt = New System.Windows.Forms.ComboBox()
        Me.cmbBear = New System.Windows.Forms.ComboBox()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(324, 251)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(75, 29)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(4, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'cmdDelete
        '
        Me.cmdDelete.Enabled = False
        Me.cmdDelete.Image = CType(resources.GetObject("cmdDelete.Image"), System.Drawing.Image)
        Me.cmdDelete.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdDelete.Location = New System.Drawing.Point(326, 67)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(75, 23)
        Me.cmdDelete.TabIndex = 4
        Me.cmdDelete.Text = "Löschen  "
        Me.cmdDelete.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdDelete.UseVisualStyleBackColor = True
        '
        'cmdZuw
        '
        Me.cmdZuw.Enabled = False
        Me.cmdZuw.Location = New System.Drawing.Point(326, 40)
        Me.cmdZuw.Name = "cmdZuw"
        Me.cmdZuw.Size = New System.Drawing.Size(75, 21)
        Me.cmdZuw.TabIndex = 2
        Me.cmdZuw.Text = "Zuweisen"
        Me.cmdZuw.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 43)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(43, 13)
        Me.Label3.TabIndex = 11
        Me.Label3.Text = "Projekt:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(58, 13)
        Me.Label1.TabIndex = 10
        Me.Label1.Text = "Bearbeiter:"
        '
        'lstProjekt
        '
        Me.lstProjekt.FormattingEnabled = True
        Me.lstProjekt.Location = New System.Drawing.Point(15, 67)
        Me.lstProjekt.Name = "lstProjekt"
        Me.lstProjekt.Size = New System.Drawing.Size(305, 173)
        Me.lstProjekt.TabIndex = 3
        '
        'cmbProjekt
        '
        Me.cmbProjekt.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbProjekt.FormattingEnabled = True
        Me.cmbProjekt.Location = New System.Drawing.Point(61, 40)
        Me.cmbProjekt.MaxDropDownItems = 20
        Me.cmbProjekt.Name = "cmbProjekt"
        Me.cmbProjekt.Size = New System.Drawing.Size(259, 21)
        Me.cmbProjekt.TabIndex = 1
        '
        'cmbBear
        '
        Me.cmbBear.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBear.FormattingEnabled = True
        Me.cmbBear.Location = New System.Drawing.Point(90, 16)
        Me.cmbBear.MaxDropDownItems = 20
        Me.cmbBear.Name = "cmbBear"
        Me.cmbBear.Size = New System.Drawing.Size(230, 21)
        Me.cmbBear.TabIndex = 0
        '
        'FBearbeiter2Projekt
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(411, 292)
        Me.Controls.Add(Me.cmdDelete)
        Me.Controls.Add(Me.cmdZuw)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lstProjekt)
        Me.Controls.Add(Me.cmbProjekt)
        Me.Controls.Add(Me.cmbBear)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FBearbeiter2Projekt"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Bearbeiter zu Projekt..."
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents cmdDelete As System.Windows.Forms.Button
    Friend WithEvents cmdZuw As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lstProjekt As System.Windows.Forms.ListBox
    Friend WithEvents cmbProjekt As System.Windows.Forms.ComboBox
    Friend WithEvents cmbBear As System.Windows.Forms.ComboBox

End Class

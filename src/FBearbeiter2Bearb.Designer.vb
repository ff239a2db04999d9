<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FBearbeiter2Bearb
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FBearbeiter2Bearb))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.cmbBearbSrc = New System.Windows.Forms.ComboBox()
        Me.cmbBearbDest = New System.Windows.Forms.ComboBox()
        Me.lstBearb = New System.Windows.Forms.ListBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmdZuw = New System.Windows.Forms.Button()
        Me.cmdDelete = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 1
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(326, 264)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(72, 29)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(66, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'cmbBearbSrc
        '
        Me.cmbBearbSrc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBearbSrc.FormattingEnabled = True
        Me.cmbBearbSrc.Location = New System.Drawing.Point(115, 23)
        Me.cmbBearbSrc.Name = "cmbBearbSrc"
        Me.cmbBearbSrc.Size = New System.Drawing.Size(205, 21)
        Me.cmbBearbSrc.TabIndex = 1
        '
        'cmbBearbDest
        '
        Me.cmbBearbDest.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbBearbDest.FormattingEnabled = True
        Me.cmbBearbDest.Location = New System.Drawing.Point(115, 47)
        Me.cmbBearbDest.Name = "cmbBearbDest"
        Me.cmbBearbDest.Size = New System.Drawing.Size(205, 21)
        Me.cmbBearbDest.TabIndex = 2
        '
        'lstBearb
        '
        Me.lstBearb.FormattingEnabled = True
        Me.lstBearb.Location = New System.Drawing.Point(15, 74)
        Me.lstBearb.Name = "lstBearb"
        Me.lstBearb.Size = New System.Drawing.Size(305, 173)
        Me.lstBearb.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 26)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(97, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Bearbeiter (Quelle):"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 50)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(84, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Bearbeiter (Ziel):"
        '
        'cmdZuw
        '
        Me.cmdZuw.Enabled = False
        Me.cmdZuw.Location = New System.Drawing.Point(326, 47)
        Me.cmdZuw.Name = "cmdZuw"
        Me.cmdZuw.Size = New System.Drawing.Size(75, 21)
        Me.cmdZuw.TabIndex = 6
        Me.cmdZuw.Text = "Zuweisen"
        Me.cmdZuw.UseVisualStyleBackColor = True
        '
        'cmdDelete
        '
        Me.cmdDelete.Enabled = False
        Me.cmdDelete.Image = CType(resources.GetObject("cmdDelete.Image"), System.Drawing.Image)
        Me.cmdDelete.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdDelete.Location = New System.Drawing.Point(326, 74)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(75, 23)
        Me.cmdDelete.TabIndex = 6
        Me.cmdDelete.Text = "Löschen  "
        Me.cmdDelete.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdDelete.UseVisualStyleBackColor = True
        '
        'FBearbeiter2Bearb
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(410, 305)
        Me.Controls.Add(Me.cmdDelete)
        Me.Controls.Add(Me.cmdZuw)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lstBearb)
        Me.Controls.Add(Me.cmbBearbDest)
        Me.Controls.Add(Me.cmbBearbSrc)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FBearbeiter2Bearb"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Bearbeiter zu Bearbeiter..."
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents cmbBearbSrc As System.Windows.Forms.ComboBox
    Friend WithEvents cmbBearbDest As System.Windows.Forms.ComboBox
    Friend WithEvents lstBearb As System.Windows.Forms.ListBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmdZuw As System.Windows.Forms.Button
    Friend WithEvents cmdDelete As System.Windows.Forms.Button
End Class

' Stand-in for the host's themed controls: plain WinForms controls that carry a Theme.
Namespace TORTERIO_Theming
    Public Class Theming
        Private Shared s_Current As New Themes.DefaultTheme()

        Public Shared ReadOnly Property CurrentTheme() As Themes.DefaultTheme
            Get
                Return s_Current
            End Get
        End Property
    End Class

    Namespace Themes
        Public Class DefaultTheme
            Public Property AccentColor As Color = Color.FromArgb(31, 121, 255)
            Public Property TextColor As Color = Color.FromArgb(35, 31, 32)
            Public Property InfoColor As Color = Color.FromArgb(255, 255, 225)
        End Class
    End Namespace
End Namespace

Public Class TORTERIO_DataGridView
    Inherits DataGridView
    Public Property Theme As TORTERIO_Theming.Themes.DefaultTheme
End Class

Public Class TORTERIO_ListView
    Inherits ListView
End Class

Public Class TORTERIO_LinkColumn
    Inherits DataGridViewLinkColumn
    Public Property Theme As TORTERIO_Theming.Themes.DefaultTheme
End Class

Public Class TORTERIO_AlternatingRowsDefaultCellStyleDG
    Inherits DataGridViewCellStyle
    Public Property Theme As TORTERIO_Theming.Themes.DefaultTheme
End Class

Public Class TORTERIO_ColumnHeadersDefaultCellStyleDG
    Inherits TORTERIO_AlternatingRowsDefaultCellStyleDG
End Class

Public Class TORTERIO_RowHeadersDefaultCellStyleDG
    Inherits TORTERIO_AlternatingRowsDefaultCellStyleDG
End Class

''' <summary>Stand-in for the host's error log: shows the error.</summary>
Public Class LogHandler
    Public Shared Sub ShowError(ByVal source As Type, ByVal text As String, ByVal ex As Exception)
        MsgBox(text, MsgBoxStyle.Critical, source.Name)
    End Sub
End Class

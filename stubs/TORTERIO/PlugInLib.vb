' Stand-in for the host's plug-in library: the base control and attributes the host loads plug-ins by.
Namespace PlugInLib
    Public Class AbstractPlugInUC
        Inherits UserControl

        ''' <summary>The host's window and its menu, set by the host before the control loads.</summary>
        Public Property ContainerForm As Form
        Public Property ContainerFormMenu As MenuStrip
    End Class

    <AttributeUsage(AttributeTargets.Class)> _
    Public Class PlugInInfoAttribute
        Inherits Attribute
        Public ReadOnly Name As String

        Public Sub New(ByVal name As String, ByVal visible As Boolean, ByVal group As String, ByVal singleInstance As Boolean, ByVal help As String, ByVal dockable As Boolean)
            Me.Name = name
        End Sub
    End Class

    <AttributeUsage(AttributeTargets.Class)> _
    Public Class SecurityInfoAttribute
        Inherits Attribute
        Public ReadOnly Area As String

        Public Sub New(ByVal area As String)
            Me.Area = area
        End Sub
    End Class

    Public Class PlugInManager
        Public Shared Property ReportsPath As String
    End Class
End Namespace

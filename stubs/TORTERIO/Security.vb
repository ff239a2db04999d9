' Stand-in for the host's sign-in and rights (DRARALIO): the signed-in user and their rights come
' from the user's row in the host table ixUser.
Imports TORTERIO.XMLStructure

Namespace BLL
    Public Class DRARALIOUser
        Public Property ID As Integer
        Public Property Name As String
        Public Property EMail As String
        Public Property DSTNRZK As String
    End Class

    Public Class DRARALIOSecurityProvider
        Private Shared s_User As DRARALIOUser
        Private Shared s_Policy As New DRARALIO.DRARALIOSecurityPolicy()

        Public Shared ReadOnly Property CurrentUser() As DRARALIOUser
            Get
                Return s_User
            End Get
        End Property

        ''' <summary>Signs in the ixUser with this ID; an unknown ID leaves nobody signed in and no rights.</summary>
        Public Shared Sub SignIn(ByVal ds As TORTERIODataSource, ByVal uid As Integer)
            Dim dt = ds.RunQuery("SELECT ID, Name, eMail, DSTNRZK, GroupLevel, AllowWrite FROM ixUser WHERE ID=@id", ds.GetNewParameter("id", uid))
            s_User = Nothing
            s_Policy = New DRARALIO.DRARALIOSecurityPolicy()
            If dt.Rows.Count = 0 Then Return
            Dim row = dt.Rows(0)
            s_User = New DRARALIOUser With {.ID = row("ID"), .Name = row("Name") & "", .EMail = row("eMail") & "", .DSTNRZK = row("DSTNRZK") & ""}
            s_Policy = New DRARALIO.DRARALIOSecurityPolicy With {.AllowWrite = row("AllowWrite"), .GroupLevel = row("GroupLevel")}
        End Sub

        Public Shared Function GetInheritedSecPolicy(ByVal area As String) As DRARALIO.DRARALIOSecurityPolicy
            Return s_Policy
        End Function
    End Class

    Namespace DRARALIO
        Public Class DRARALIOSecurityPolicy
            Public Property AllowWrite As Boolean = False
            Public Property GroupLevel As Integer = Integer.MaxValue
        End Class
    End Namespace
End Namespace

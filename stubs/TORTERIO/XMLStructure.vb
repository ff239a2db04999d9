' Stand-in for the host's project and data source layer, over MariaDB through MySqlConnector.
Imports System.Data.Common
Imports System.Text.RegularExpressions
Imports MySqlConnector

Namespace XMLStructure
    Public Class XMLProject
        Private Shared s_Active As New XMLProject()
        Private m_Sources As New Dictionary(Of String, TORTERIODataSource)(StringComparer.OrdinalIgnoreCase)

        Public Shared ReadOnly Property ActiveProject() As XMLProject
            Get
                Return s_Active
            End Get
        End Property

        Public Sub AddDataSource(ByVal name As String, ByVal ds As TORTERIODataSource)
            m_Sources(name) = ds
        End Sub

        Public Function GetDataSource(ByVal name As String) As TORTERIODataSource
            Return m_Sources(name)
        End Function
    End Class

    Public Class TORTERIODataSource
        Private m_Connection As MySqlConnection

        Public Sub New(ByVal connectionString As String)
            m_Connection = New MySqlConnection(connectionString)
        End Sub

        Public ReadOnly Property Connection() As DbConnection
            Get
                Return m_Connection
            End Get
        End Property

        Private Function NewCommand(ByVal sql As String, ByVal params() As DbParameter) As MySqlCommand
            If m_Connection.State <> ConnectionState.Open Then m_Connection.Open()
            ' SQL Server joins strings with +, which MariaDB computes as a number; in MSSQL mode it joins
            ' them with || (PIPES_AS_CONCAT). A + outside the literals and beside one becomes ||.
            sql = Regex.Replace(sql, "'(?:[^']|'')*'|(?<='\s*)\+|\+(?=\s*')", Function(m) If(m.Value = "+", "||", m.Value))
            Dim cmd As New MySqlCommand(sql, m_Connection)
            If params IsNot Nothing Then cmd.Parameters.AddRange(params)
            Return cmd
        End Function

        ''' <summary>Runs any statement; a query's rows come back as a writable table.</summary>
        Public Function RunQuery(ByVal sql As String, ByVal ParamArray params() As DbParameter) As DataTable
            Dim dt As New DataTable()
            Using cmd = NewCommand(sql, params), adapter As New MySqlDataAdapter(cmd)
                adapter.Fill(dt)
                cmd.Parameters.Clear()
            End Using
            Return dt
        End Function

        ''' <summary>The first column of the first row, Nothing when there is no row.</summary>
        Public Function GetValue(ByVal sql As String, ByVal ParamArray params() As DbParameter) As Object
            Using cmd = NewCommand(sql, params)
                Dim value = cmd.ExecuteScalar()
                cmd.Parameters.Clear()
                Return value
            End Using
        End Function

        Public Function ExcecuteNonQuery(ByVal sql As String, ByVal ParamArray params() As DbParameter) As Integer
            Using cmd = NewCommand(sql, params)
                Dim count = cmd.ExecuteNonQuery()
                cmd.Parameters.Clear()
                Return count
            End Using
        End Function

        Public Function GetNewParameter(ByVal name As String, ByVal value As Object) As DbParameter
            Return New MySqlParameter(name, If(value, DBNull.Value))
        End Function
    End Class
End Namespace

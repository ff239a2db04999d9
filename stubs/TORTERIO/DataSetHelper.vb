' Stand-in for the host's DataSetHelper: grouped copies of a table, with optional roll-ups.
Imports System.Text.RegularExpressions

Public Class DataSetHelper
    Private m_ds As DataSet

    Public Sub New(ByVal ds As DataSet)
        m_ds = ds
    End Sub

    ''' <summary>
    ''' Adds a table with the group fields, each "sum(X) Alias" and AggCount (rows in the group). With
    ''' rollUp, each group is followed by subtotal rows whose trailing group fields are empty, and a
    ''' grand total comes last.
    ''' </summary>
    Public Function SelectGroupByInto(ByVal tableName As String, ByVal source As DataTable, ByVal fieldList As String, ByVal rowFilter As String, ByVal groupBy As String, ByVal rollUp As Boolean) As DataTable
        Dim groups = groupBy.Split(","c).Select(Function(f) f.Trim).ToArray
        Dim sumSources As New List(Of String), sumAliases As New List(Of String)
        Dim result As New DataTable(tableName)
        For Each field In fieldList.Split(","c).Select(Function(f) f.Trim)
            Dim m = Regex.Match(field, "^sum\((.+)\)\s+(?:as\s+)?(\w+)$", RegexOptions.IgnoreCase)
            If m.Success Then
                sumSources.Add(m.Groups(1).Value.Trim)
                sumAliases.Add(m.Groups(2).Value)
                result.Columns.Add(m.Groups(2).Value, GetType(Decimal))
            Else
                result.Columns.Add(field, source.Columns(field).DataType)
            End If
        Next
        result.Columns.Add("AggCount", GetType(Integer))

        ' acc(level) sums the rows whose first "level" group fields equal those of the current row.
        Dim n = groups.Length
        Dim acc(n)() As Decimal, counts(n) As Integer
        For level = 0 To n
            acc(level) = New Decimal(sumSources.Count - 1) {}
        Next
        Dim previous As DataRow = Nothing
        Dim emit = Sub(level As Integer)
                       Dim row = result.NewRow
                       For i = 0 To level - 1
                           row(groups(i)) = previous(groups(i))
                       Next
                       For i = 0 To sumSources.Count - 1
                           row(sumAliases(i)) = acc(level)(i)
                           acc(level)(i) = 0
                       Next
                       row("AggCount") = counts(level)
                       counts(level) = 0
                       result.Rows.Add(row)
                   End Sub
        Dim lowest = If(rollUp, 0, n)
        For Each current In source.Select(rowFilter, String.Join(",", groups))
            If previous IsNot Nothing Then
                Dim changed = 0
                While changed < n AndAlso Object.Equals(current(groups(changed)), previous(groups(changed)))
                    changed += 1
                End While
                For level = n To Math.Max(changed + 1, lowest) Step -1
                    emit(level)
                Next
            End If
            For level = lowest To n
                counts(level) += 1
                For i = 0 To sumSources.Count - 1
                    If Not IsDBNull(current(sumSources(i))) Then acc(level)(i) += CDec(current(sumSources(i)))
                Next
            Next
            previous = current
        Next
        If previous IsNot Nothing Then
            For level = n To lowest Step -1
                emit(level)
            Next
        End If
        m_ds.Tables.Add(result)
        Return result
    End Function
End Class

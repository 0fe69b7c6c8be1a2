' Stand-in for DevExpress.DataAccess.Sql (SqlDataSource, SelectQuery, Table, Column, ColumnExpression).
' The designer-built queries run through MySqlConnection on the connection string the program sets in
' SqlDataSource.ConnectionStringOverride (its own Koneksi.ini connection); ConnectionName is only kept.
Imports System.Data
Imports MySql.Data.MySqlClient

Namespace DevExpress.DataAccess.Sql

    Partial Public Class Table
        Public Property Name As String = ""
    End Class

    Partial Public Class ColumnExpression
        Public Property ColumnName As String = ""
        Public Property Table As Table
    End Class

    Partial Public Class Column
        Public Property Expression As ColumnExpression
    End Class

    Partial Public MustInherit Class SqlQuery
        Public Property Name As String = ""
        ''' <summary>The SQL text this query runs.</summary>
        Public MustOverride Function GetSql() As String
    End Class

    Partial Public Class SelectQuery
        Inherits SqlQuery
        Public ReadOnly Property Columns As New List(Of Column)
        Public ReadOnly Property Tables As New List(Of Table)

        ''' <summary>
        ''' Builds only a column list over a comma-separated table list, so two tables give every
        ''' pairing of their rows; DevExpress also applies the query's relations (joins), filter and
        ''' sorting.
        ''' </summary>
        Public Overrides Function GetSql() As String
            Dim cols As New List(Of String)
            For Each c In Columns
                If c.Expression Is Nothing OrElse c.Expression.ColumnName = "" Then Continue For
                Dim t = If(c.Expression.Table IsNot Nothing, c.Expression.Table.Name, "")
                Dim s = If(t <> "", "`" & t & "`.", "") & "`" & c.Expression.ColumnName & "`"
                cols.Add(s)
            Next
            Dim from = String.Join(", ", Tables.Select(Function(x) "`" & x.Name & "`"))
            Return "SELECT " & If(cols.Count = 0, "*", String.Join(", ", cols)) & " FROM " & from
        End Function
    End Class

    Partial Public Class SqlQueryCollection
        Inherits ObjectModel.Collection(Of SqlQuery)
        Public Sub AddRange(queries As IEnumerable(Of SqlQuery))
            For Each q In queries
                Add(q)
            Next
        End Sub
        Default Public Overloads ReadOnly Property Item(name As String) As SqlQuery
            Get
                Return Me.FirstOrDefault(Function(q) String.Equals(q.Name, name, StringComparison.OrdinalIgnoreCase))
            End Get
        End Property
    End Class

    Partial Public Class SqlDataSource
        Inherits Component

        ''' <summary>Connection string for every SqlDataSource; the program sets it from its own connection (Koneksi.ini).</summary>
        Public Shared Property ConnectionStringOverride As String = ""

        Public Property ConnectionName As String = ""
        Public Property Name As String = ""
        Public Property ResultSchemaSerializable As String
        Public ReadOnly Property Queries As New SqlQueryCollection()
        ''' <summary>Tables filled by the last Fill, one per query name.</summary>
        Public ReadOnly Property Result As New DataSet()

        Public Sub New()
        End Sub
        Public Sub New(container As IContainer)
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        ''' <summary>Runs every query into Result (nothing happens without ConnectionStringOverride).</summary>
        Public Sub Fill()
            Result.Tables.Clear()
            If String.IsNullOrWhiteSpace(ConnectionStringOverride) Then
                Trace.WriteLine("DevExpress stand-in: SqlDataSource " & Name & " has no connection string (SqlDataSource.ConnectionStringOverride).")
                Return
            End If
            Using conn As New MySqlConnection(ConnectionStringOverride)
                conn.Open()
                For Each q In Queries
                    Dim t As New DataTable(If(q.Name, ""))
                    Using da As New MySqlDataAdapter(q.GetSql(), conn)
                        da.Fill(t)
                    End Using
                    Result.Tables.Add(t)
                Next
            End Using
        End Sub

        ''' <summary>The table for a query name (the first query when empty), filling first if needed.</summary>
        Friend Function GetResult(member As String) As DataTable
            Try
                If Result.Tables.Count = 0 Then Fill()
            Catch ex As Exception
                Trace.WriteLine("DevExpress stand-in: SqlDataSource " & Name & " failed: " & ex.Message)
                Return Nothing
            End Try
            If Result.Tables.Count = 0 Then Return Nothing
            If Not String.IsNullOrEmpty(member) AndAlso Result.Tables.Contains(member) Then Return Result.Tables(member)
            Return Result.Tables(0)
        End Function
    End Class

End Namespace

' Stand-in helper for DevExpress reports, charts and pivot grids: turns whatever the code hands over as a
' data source (DataTable, DataView, DataSet + member, BindingSource, list, SqlDataSource) into plain rows.
Imports System.Data

Namespace DevExpress
    Friend NotInheritable Class StandinRows
        Private Sub New()
        End Sub

        ''' <summary>Rows of the source as name/value maps (names case-insensitive); Nothing when there is no source.</summary>
        Public Shared Function GetRows(source As Object, member As String) As List(Of Dictionary(Of String, Object))
            If source Is Nothing Then Return Nothing
            Dim result As New List(Of Dictionary(Of String, Object))
            member = If(member, "").Trim()

            Dim sql = TryCast(source, DevExpress.DataAccess.Sql.SqlDataSource)
            If sql IsNot Nothing Then
                source = sql.GetResult(member)
                If source Is Nothing Then Return result
            End If

            Dim ds = TryCast(source, DataSet)
            If ds IsNot Nothing Then
                Dim tableName = member
                If tableName.Contains(".") AndAlso Not ds.Tables.Contains(tableName) Then tableName = tableName.Substring(tableName.LastIndexOf("."c) + 1)
                Dim t As DataTable = Nothing
                If tableName <> "" AndAlso ds.Tables.Contains(tableName) Then
                    t = ds.Tables(tableName)
                ElseIf ds.Tables.Count > 0 Then
                    t = ds.Tables(0)
                End If
                If t Is Nothing Then Return result
                source = t
            End If

            Dim table = TryCast(source, DataTable)
            If table IsNot Nothing Then
                For Each r As DataRow In table.Rows
                    If r.RowState <> DataRowState.Deleted Then result.Add(FromDataRow(r))
                Next
                Return result
            End If

            Dim bs = TryCast(source, BindingSource)
            If bs IsNot Nothing Then
                source = bs.List
            End If

            Dim ls = TryCast(source, IListSource)
            If ls IsNot Nothing Then source = ls.GetList()

            Dim en = TryCast(source, IEnumerable)
            If en IsNot Nothing AndAlso Not TypeOf source Is String Then
                For Each item In en
                    result.Add(FromItem(item))
                Next
                Return result
            End If

            result.Add(FromItem(source))
            Return result
        End Function

        Public Shared Function FromDataRow(r As DataRow) As Dictionary(Of String, Object)
            Dim d As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
            For Each c As DataColumn In r.Table.Columns
                d(c.ColumnName) = r(c)
            Next
            Return d
        End Function

        Public Shared Function FromItem(item As Object) As Dictionary(Of String, Object)
            If TypeOf item Is DataRowView Then Return FromDataRow(DirectCast(item, DataRowView).Row)
            If TypeOf item Is DataRow Then Return FromDataRow(DirectCast(item, DataRow))
            Dim existing = TryCast(item, Dictionary(Of String, Object))
            If existing IsNot Nothing Then Return New Dictionary(Of String, Object)(existing, StringComparer.OrdinalIgnoreCase)
            Dim d As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
            If item Is Nothing Then Return d
            For Each p As PropertyDescriptor In TypeDescriptor.GetProperties(item)
                Try
                    d(p.Name) = p.GetValue(item)
                Catch
                End Try
            Next
            Return d
        End Function

        ''' <summary>Value of a field in a row: exact name first, then the part after the last dot.</summary>
        Public Shared Function FieldValue(row As Dictionary(Of String, Object), name As String, ByRef found As Boolean) As Object
            found = False
            If row Is Nothing OrElse String.IsNullOrEmpty(name) Then Return Nothing
            Dim v As Object = Nothing
            If row.TryGetValue(name, v) Then found = True : Return v
            Dim i = name.LastIndexOf("."c)
            If i >= 0 AndAlso row.TryGetValue(name.Substring(i + 1), v) Then found = True : Return v
            Return Nothing
        End Function
    End Class
End Namespace

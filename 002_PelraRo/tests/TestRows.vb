Module TestRows
    ''' <summary>One DataRow holding the given values, each column typed by its value.</summary>
    Function RowOf(ByVal values As Dictionary(Of String, Object)) As DataRow
        Dim table As New DataTable()
        For Each name In values.Keys
            table.Columns.Add(name, values(name).GetType())
        Next
        Return table.Rows.Add(values.Values.ToArray())
    End Function
End Module

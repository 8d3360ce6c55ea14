''' <summary>
''' Shared helpers of the report screens.
''' </summary>
Public Class clsUtil

    ''' <summary>
    ''' The valueColumn of the first row whose keyColumn equals keyValue; "" where none does.
    ''' </summary>
    Public Shared Function GetDataFromDatatable(ByVal table As DataTable, ByVal keyColumn As String, ByVal valueColumn As String, ByVal keyValue As String) As String
        For Each row As DataRow In table.Rows
            If CStr(IsDbNull(row(keyColumn), "")) = keyValue Then
                Return CStr(IsDbNull(row(valueColumn), ""))
            End If
        Next
        Return ""
    End Function

    Public Shared Function IsDbNull(ByVal value As Object, ByVal defaultValue As Object) As Object
        If value Is Nothing OrElse TypeOf value Is DBNull Then
            Return defaultValue
        End If
        Return value
    End Function

    ''' <summary>
    ''' Writes a header line of the column names, then a line a row. An I/O error reaches the caller.
    ''' </summary>
    Public Shared Function ConvertToCsv(ByVal table As DataTable, ByVal fileName As String) As Boolean
        Using writer As New IO.StreamWriter(fileName)
            writer.WriteLine(String.Join(",", table.Columns.Cast(Of DataColumn)().Select(Function(column) CsvField(column.ColumnName))))
            For Each row As DataRow In table.Rows
                writer.WriteLine(String.Join(",", row.ItemArray.Select(Function(value) CsvField(CStr(IsDbNull(value, ""))))))
            Next
        End Using
        Return True
    End Function

    ' A value holding a comma, a quote or a line break is quoted, with its quotes doubled.
    Private Shared Function CsvField(ByVal value As String) As String
        If value.IndexOfAny(New Char() {","c, """"c, ControlChars.Cr, ControlChars.Lf}) < 0 Then
            Return value
        End If
        Return """" & value.Replace("""", """""") & """"
    End Function

End Class

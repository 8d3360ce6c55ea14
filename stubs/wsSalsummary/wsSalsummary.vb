' Stand-in for the HRD web service wsSalsummary. It answers the four calls of the report screen
' from the data file App_Data/wsSalsummary.xml; user names and password are taken as given.
Imports System.Web.Services

<WebService([Namespace]:="http://tempuri.org/")> _
<WebServiceBinding(ConformsTo:=WsiProfiles.BasicProfile1_1)> _
Public Class wsSalsummary
    Inherits WebService

    ' The data file holds one table per procedure, named after it.
    Private Function Table(ByVal name As String) As DataTable
        Dim data As New DataSet
        data.ReadXml(Server.MapPath("~/App_Data/wsSalsummary.xml"))
        If Not data.Tables.Contains(name) Then
            Throw New ArgumentException("Unknown procedure: " & name)
        End If
        Return data.Tables(name)
    End Function

    ' The procedure's rows that match the criteria (a row filter) and, where the table has one, the channel.
    Private Function Fill(ByVal procedure As String, ByVal criteria As String, ByVal channel_id As String) As DataTable
        Dim rows As DataTable = Table(procedure)
        Dim filters As New List(Of String)
        If criteria <> "" Then filters.Add("(" & criteria & ")")
        If channel_id <> "" AndAlso rows.Columns.Contains("channel_id") Then
            filters.Add("channel_id = '" & channel_id.Replace("'", "''") & "'")
        End If
        Return New DataView(rows, String.Join(" AND ", filters), "", DataViewRowState.CurrentRows).ToTable()
    End Function

    Private Shared Function Answer(ByVal rows As IEnumerable(Of DataRow), ByVal schema As DataTable) As DataSet
        Dim result As DataTable = schema.Clone()
        For Each row As DataRow In rows
            result.ImportRow(row)
        Next
        Dim ds As New DataSet
        ds.Tables.Add(result)
        Return ds
    End Function

    <WebMethod()> _
    Public Sub DataFill(ByRef ds As DataSet, ByVal procedure As String, ByVal criteria As String, ByVal channel_id As String, ByVal username As String, ByVal username_log As String, ByVal password As String)
        Dim rows As DataTable = Fill(procedure, criteria, channel_id)
        ds = Answer(rows.Rows.Cast(Of DataRow)(), rows)
    End Sub

    <WebMethod()> _
    Public Sub DataFillLimit(ByRef ds As DataSet, ByVal procedure As String, ByVal criteria As String, ByVal limit As Integer, ByVal channel_id As String, ByVal username As String, ByVal username_log As String, ByVal password As String)
        Dim rows As DataTable = Fill(procedure, criteria, channel_id)
        ds = Answer(rows.Rows.Cast(Of DataRow)().Take(limit), rows)
    End Sub

    ' Page currpage, counted from 1, of page rows.
    <WebMethod()> _
    Public Sub DataFillPage(ByRef ds As DataSet, ByVal procedure As String, ByVal criteria As String, ByVal currpage As Integer, ByVal page As Integer, ByVal channel_id As String, ByVal username As String, ByVal username_log As String, ByVal password As String)
        Dim rows As DataTable = Fill(procedure, criteria, channel_id)
        ds = Answer(rows.Rows.Cast(Of DataRow)().Skip((currpage - 1) * page).Take(page), rows)
    End Sub

    ' The channel's warning records dated from date_from to date_to by calendar date, of one type; every type for "" or "0".
    <WebMethod()> _
    Public Sub RetrieveReportRekapPasal(ByRef ds As DataSet, ByVal date_from As Date, ByVal date_to As Date, ByVal jns_warning As String, ByVal channel_id As String, ByVal username As String, ByVal username_log As String, ByVal password As String)
        Dim records As DataTable = Fill("RekapPasal", "", channel_id)
        Dim rows As IEnumerable(Of DataRow) = records.Rows.Cast(Of DataRow)().Where( _
            Function(row) CDate(row("employee_pasaldate")).Date >= date_from.Date _
                AndAlso CDate(row("employee_pasaldate")).Date <= date_to.Date _
                AndAlso (jns_warning = "" OrElse jns_warning = "0" OrElse CStr(row("employee_warning")) = jns_warning))
        ds = Answer(rows, records)
    End Sub

End Class

Option Strict Off
Option Explicit On

Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Web.Services.Description

Namespace wsSalsummary

    ''' <summary>
    ''' Client of the HRD web service wsSalsummary (SOAP, document/literal). Each call answers through
    ''' its ByRef DataSet.
    ''' </summary>
    <WebServiceBinding(Name:="wsSalsummarySoap", [Namespace]:="http://tempuri.org/")> _
    Partial Public Class wsSalsummary
        Inherits SoapHttpClientProtocol

        ''' <summary>
        ''' The endpoint URL comes from the application settings entry that uiBase.ServiceUrl also
        ''' defaults to, so pointing the client at another server means changing that setting or
        ''' assigning Url after construction.
        ''' </summary>
        Public Sub New()
            MyBase.New()
            Me.Url = Global.HRDPSLRPTWS.My.MySettings.Default.HRDSALRPTWS_wsSalsummary_wsSalsummary
        End Sub

        ''' <summary>
        ''' With literal use and the wrapped style, the request is one element named after the
        ''' method in the tempuri.org namespace, holding one child per parameter in the order of the
        ''' object array below, so names and order must match the service.
        ''' </summary>
        <SoapDocumentMethod("http://tempuri.org/DataFill", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)> _
        Public Sub DataFill(ByRef ds As DataSet, ByVal procedure As String, ByVal criteria As String, ByVal channel_id As String, ByVal username As String, ByVal username_log As String, ByVal password As String)
            ' The ByRef ds is sent as well, and results(0) is the DataSet the service hands back
            ' through it; the caller's variable is replaced by that object, not filled in place.
            Dim results() As Object = Me.Invoke("DataFill", New Object() {ds, procedure, criteria, channel_id, username, username_log, password})
            ds = CType(results(0), DataSet)
        End Sub

        <SoapDocumentMethod("http://tempuri.org/DataFillLimit", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)> _
        Public Sub DataFillLimit(ByRef ds As DataSet, ByVal procedure As String, ByVal criteria As String, ByVal limit As Integer, ByVal channel_id As String, ByVal username As String, ByVal username_log As String, ByVal password As String)
            ' Same as DataFill, with limit sitting between criteria and channel_id in both the
            ' signature and the object array.
            Dim results() As Object = Me.Invoke("DataFillLimit", New Object() {ds, procedure, criteria, limit, channel_id, username, username_log, password})
            ds = CType(results(0), DataSet)
        End Sub

        <SoapDocumentMethod("http://tempuri.org/DataFillPage", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)> _
        Public Sub DataFillPage(ByRef ds As DataSet, ByVal procedure As String, ByVal criteria As String, ByVal currpage As Integer, ByVal page As Integer, ByVal channel_id As String, ByVal username As String, ByVal username_log As String, ByVal password As String)
            ' currpage and page are both Integer, so swapping them still compiles and is still
            ' accepted; against the service's Skip((currpage - 1) * page).Take(page), currpage 2
            ' with page 2 returns rows 3 and 4, while the swap returns none of them.
            Dim results() As Object = Me.Invoke("DataFillPage", New Object() {ds, procedure, criteria, currpage, page, channel_id, username, username_log, password})
            ds = CType(results(0), DataSet)
        End Sub

        <SoapDocumentMethod("http://tempuri.org/RetrieveReportRekapPasal", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)> _
        Public Sub RetrieveReportRekapPasal(ByRef ds As DataSet, ByVal date_from As Date, ByVal date_to As Date, ByVal jns_warning As String, ByVal channel_id As String, ByVal username As String, ByVal username_log As String, ByVal password As String)
            ' The two dates travel with their time of day, and the service compares calendar dates
            ' only, so a date_from of 3 PM still takes in that whole day.
            Dim results() As Object = Me.Invoke("RetrieveReportRekapPasal", New Object() {ds, date_from, date_to, jns_warning, channel_id, username, username_log, password})
            ds = CType(results(0), DataSet)
        End Sub
    End Class
End Namespace

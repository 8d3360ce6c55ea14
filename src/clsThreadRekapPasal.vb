' Fetches the RetrieveReportRekapPasal report from the wsSalsummary service on a background thread
' for a uiRptPasalEmp window. The constructor stores the endpoint, proxy, date range, jns_warning,
' channel and credentials. RetrieveReport is used as the thread's entry point: it fills the shared
' DataSet, hands it to ReceiveThread and then aborts its own thread.
Imports System.Threading
Imports HRDPSLRPTWS.wsSalsummary
Public Class clsThreadRekapPasal
    Private m_MainWindow As uiRptPasalEmp
    Private m_NotifyMainWindow As NotifyMainWindow
    Private m_Args() As Object = New Object(1) {}

    Private Delegate Sub NotifyMainWindow(ByVal ds As DataSet, ByVal finish As Boolean, ByVal worker As Boolean)
    Private wsDataset As wsSalsummary.wsSalsummary = New wsSalsummary.wsSalsummary
    ''' <summary>
    ''' This holds the caller's DataSet once the constructor runs; the service fills it in place,
    ''' and the window receives the same object.
    ''' </summary>
    Private ds As DataSet
    Private limit As Integer
    Private procedure, criteria, channel_id, musername, mpassword As String
    Private ID As String
    Private mdate_from, mdate_to As DateTime
    Private jns_warning As String

    Friend proxyObject As System.Net.WebProxy
    ''' <summary>
    ''' The warning type is stored in jns_warning, and that is what RetrieveReportRekapPasal
    ''' receives.
    ''' </summary>
    Public Sub New(ByVal mds As DataSet, _
                   ByVal url As String, _
                   ByRef mainwindow As uiRptPasalEmp, _
                   ByVal date_from As DateTime, _
                   ByVal date_to As DateTime, _
                   ByVal mjns_warning As String, _
                   ByVal mchannel_id As String, _
                   ByVal mlimit As Integer, _
                   ByVal mproxy As String, _
                   ByVal mproxyip As String, _
                   ByVal mproxyport As String, _
                    ByVal username As String, _
                    ByVal password As String _
                   )


        Me.m_MainWindow = mainwindow
        Me.wsDataset.Url = url
        ' The proxy rules are the same as in clsThread: only exactly "noproxy" skips the proxy,
        ' and a non-numeric port makes CInt throw.
        If mproxy <> "noproxy" Then
            Me.proxyObject = New System.Net.WebProxy(mproxyip, CInt(mproxyport))
            proxyObject.BypassProxyOnLocal = True
            wsDataset.Proxy = proxyObject
        End If
        ' This changes a process-wide setting, so it applies to every later HTTP request in the
        ' application.
        System.Net.ServicePointManager.Expect100Continue = False
        channel_id = mchannel_id
        ds = mds
        limit = mlimit
        musername = username
        mpassword = password
        mdate_from = date_from
        mdate_to = date_to
        jns_warning = mjns_warning
    End Sub


    ''' <summary>
    ''' This must run on its own thread, because the Finally block aborts the current thread after
    ''' either path, so the loop body runs once, after a one-second pause on success.
    ''' </summary>
    Public Sub RetrieveReport()
        While True
            Try
                Me.wsDataset.RetrieveReportRekapPasal(ds, mdate_from, mdate_to, jns_warning, channel_id, musername, musername, mpassword)
                Me.m_MainWindow.ReceiveThread(ds, True, True)
                Thread.Sleep(1000)
            Catch ex As Exception
                ' On failure the error is shown from this worker thread, and ReceiveThread still
                ' gets finish True together with whatever the DataSet holds.
                MessageBox.Show(ex.Message)
                Me.m_MainWindow.ReceiveThread(ds, True, True)
            Finally
                If Thread.CurrentThread.IsAlive Then
                    Thread.CurrentThread.Abort()
                End If
            End Try
        End While
    End Sub
End Class

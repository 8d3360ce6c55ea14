' Runs a wsSalsummary web service fill on a background thread and hands the filled DataSet back to
' a clsDataFiller. A constructor stores the endpoint, an optional proxy, the query parameters and
' the credentials. One of the three StartThread methods is then started as a thread's entry point.
' It calls the matching service method on the shared DataSet, reports to ReceiveThread on success
' or failure, and then ends its own thread.
Imports System.Threading
Imports HRDPSLRPTWS.wsSalsummary
Public Class clsThread
    Private m_MainWindow As clsDataFiller
    Private m_Args() As Object = New Object(1) {}
    Private m_NotifyMainWindow As NotifyMainWindow

    Private Delegate Sub NotifyMainWindow(ByVal ds As DataSet, ByVal finish As Boolean, ByVal worker As Boolean)

    Private wsDataset As wsSalsummary.wsSalsummary = New wsSalsummary.wsSalsummary
    Private procedure, criteria, channel_id, musername, mpassword As String
    Private limit As Integer
    Private ds As DataSet = New DataSet

    Friend proxyObject As System.Net.WebProxy
    Private page As Integer
    Private Currpage As Integer

    ''' <summary>
    ''' This constructor is used for full and limited fills; Currpage and page keep their default 0
    ''' here.
    ''' </summary>
    Public Sub New(ByVal mds As DataSet, _
                   ByVal url As String, _
                   ByRef mainwindow As clsDataFiller, _
                   ByVal mprocedure As String, _
                   ByVal mcriteria As String, _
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
        ' Any value other than exactly "noproxy" turns the proxy on, and mproxyport must then
        ' parse as an integer or CInt throws; for example "8080" gives port 8080.
        If mproxy <> "noproxy" Then
            Me.proxyObject = New System.Net.WebProxy(mproxyip, CInt(mproxyport))
            ' With this set, requests to local addresses skip the proxy and go direct.
            proxyObject.BypassProxyOnLocal = True
            wsDataset.Proxy = proxyObject
        End If
        ' This is a process-wide ServicePointManager setting, so it also affects every later HTTP
        ' request in the application, not only this service.
        System.Net.ServicePointManager.Expect100Continue = False
        procedure = mprocedure
        criteria = mcriteria
        channel_id = mchannel_id
        ' ds now refers to the caller's DataSet, replacing the one created at declaration; the
        ' service fills it, and ReceiveThread gets this same object.
        ds = mds
        limit = mlimit
        musername = username
        mpassword = password
    End Sub

    Public Sub New(ByVal mds As DataSet, _
                   ByVal url As String, _
                   ByRef mainwindow As clsDataFiller, _
                   ByVal mprocedure As String, _
                   ByVal mcriteria As String, _
                   ByVal mchannel_id As String, _
                   ByVal mCurrPage As Integer, _
                   ByVal mPage As Integer, _
                    ByVal mproxy As String, _
                    ByVal mproxyip As String, _
                    ByVal mproxyport As String, _
                    ByVal username As String, _
                    ByVal password As String _
                   )
        ' In the paged constructor limit stays 0 and Expect100Continue is left as it was; Currpage
        ' and page are read only by StartThreadFillPage.
        Me.m_MainWindow = mainwindow
        Me.wsDataset.Url = url
        If mproxy <> "noproxy" Then
            Me.proxyObject = New System.Net.WebProxy(mproxyip, CInt(mproxyport))
            proxyObject.BypassProxyOnLocal = True
            wsDataset.Proxy = proxyObject
        End If

        procedure = mprocedure
        criteria = mcriteria
        channel_id = mchannel_id
        page = mPage
        Currpage = mCurrPage
        ds = mds
        musername = username
        mpassword = password
    End Sub


    ''' <summary>
    ''' This is meant as a worker thread's entry point, because the Finally block aborts whichever
    ''' thread runs it.
    ''' </summary>
    Public Sub StartThreadFill()
        While True
            Try
                wsDataset.DataFill(ds, procedure, criteria, channel_id, musername, musername, mpassword)
                m_MainWindow.ReceiveThread(ds, True, True)
                Thread.Sleep(1000)
            Catch ex As Exception
                ' The message box blocks this worker until it is closed; ReceiveThread is still
                ' called with finish True, so the receiver learns that the fill ended even on
                ' failure.
                MessageBox.Show(ex.Message)
                m_MainWindow.ReceiveThread(ds, True, True)
            Finally
                ' The Finally block runs after both the success and the error path, and the
                ' current thread always reports itself alive, so Abort ends the thread and the
                ' loop body runs once; on success the one-second sleep only delays that end.
                If Thread.CurrentThread.IsAlive Then
                    Thread.CurrentThread.Abort()
                End If
            End Try
        End While
    End Sub

    ''' <summary>
    ''' This follows the same single-pass pattern as StartThreadFill, adding limit to the
    ''' DataFillLimit call.
    ''' </summary>
    Public Sub StartThreadFillLimit()
        While True
            Try
                wsDataset.DataFillLimit(ds, procedure, criteria, limit, channel_id, musername, musername, mpassword)
                m_MainWindow.ReceiveThread(ds, True, True)
                Thread.Sleep(1000)
            Catch ex As Exception
                MessageBox.Show(ex.Message)
                m_MainWindow.ReceiveThread(ds, True, True)
            Finally
                If Thread.CurrentThread.IsAlive Then
                    Thread.CurrentThread.Abort()
                End If
            End Try
        End While
    End Sub

    ''' <summary>
    ''' This follows the same single-pass pattern, sending Currpage and page to DataFillPage.
    ''' </summary>
    Public Sub StartThreadFillPage()
        While True
            Try
                wsDataset.DataFillPage(ds, procedure, criteria, Currpage, page, channel_id, musername, musername, mpassword)
                m_MainWindow.ReceiveThread(ds, True, True)
                Thread.Sleep(1000)
            Catch ex As Exception
                MessageBox.Show(ex.Message)
                m_MainWindow.ReceiveThread(ds, True, True)
            Finally
                If Thread.CurrentThread.IsAlive Then
                    Thread.CurrentThread.Abort()
                End If
            End Try
        End While
    End Sub

End Class

Imports System.IO
Imports System.Reflection
Imports HRDPSLRPTWS.Datasource
Imports Xunit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The screen's jobs, run the way its host runs them, against the stand-in web service.
''' </summary>
Public Class ScreenTests
    Implements IDisposable

    ''' <summary>
    ''' The two CANBE flags are read with GetBolValueFromParameter, so "True" goes through CBool,
    ''' and a missing key reads as False.
    ''' </summary>
    Private Const AllFlags As String = "CHANNEL=HR;CHANNEL_CANBE_CHANGED=True;CHANNEL_CANBE_BROWSED=True"
    ''' <summary>
    ''' xUnit builds a new instance for each test, so each test gets its own window, which Dispose
    ''' closes.
    ''' </summary>
    Private ReadOnly m_Window As New Form

    ''' <summary>
    ''' Name, Browser and Parameter are set before the control joins the shown window, in the same
    ''' order as the host's Main; a url given here replaces ServiceUrl before any fill can use it.
    ''' </summary>
    Private Function Open(ByVal parameter As String, Optional ByVal name As String = "MainControl", Optional ByVal url As String = Nothing) As uiRptPasalEmp
        Dim screen As New uiRptPasalEmp
        If url IsNot Nothing Then screen.ServiceUrl = url
        screen.Name = name
        screen.Browser = m_Window
        screen.Parameter = parameter
        m_Window.Controls.Add(screen)
        m_Window.Show()
        Return screen
    End Function

    ' Loads the report through the toolbar and returns the rows handed to the viewer.
    Private Shared Function LoadReport(ByVal screen As uiRptPasalEmp, ByVal dateFrom As Date, ByVal dateTo As Date, ByVal type As String) As List(Of clsPasal)
        screen.obj_date_from.Value = dateFrom
        screen.obj_date_to.Value = dateTo
        screen.obj_jns_warning.Text = type
        ' PerformClick raises tbtnLoad.Click, which uiBase routes to the overridable
        ' btnLoad_Click; the cast below fails if the screen binds anything but an ArrayList of
        ' clsPasal.
        screen.tbtnLoad.PerformClick()
        Return CType(screen.ReportViewer1.LocalReport.DataSources(0).Value, ArrayList).Cast(Of clsPasal)().ToList()
    End Function

    Private Shared Function Shown(ByVal screen As uiRptPasalEmp) As String
        ' The viewer's only control is its TextBox, so this text holds the parameters that have a
        ' value, the field header and the current page's rows.
        Return screen.ReportViewer1.Controls(0).Text
    End Function

    ' A worker sleeps a second after handing on its DataSet, then ends itself. Mono aborts a worker
    ' still asleep when the run ends, and the worker shows that abort in a message box: wait it out.
    Public Sub Dispose() Implements IDisposable.Dispose
        m_Window.Dispose()
        ' 1200 ms is a little over the worker's one-second sleep.
        Threading.Thread.Sleep(1200)
    End Sub

    <Fact()> _
    Public Sub Open_ListsTheChannelsAndTakesTheParameterString()
        Dim screen As uiRptPasalEmp = Open("CHANNEL=FIN;CHANNEL_CANBE_CHANGED=True;CHANNEL_CANBE_BROWSED=True")
        Assert.Equal(4, screen.cboSearchChannel.Items.Count)
        Assert.Equal("FIN", screen.cboSearchChannel.SelectedValue)
        Assert.True(screen.cboSearchChannel.Enabled)
        Assert.Equal(New String() {"Pertama", "Kedua", "Ketiga"}, screen.obj_jns_warning.Items.Cast(Of String)())
    End Sub

    <Fact()> _
    Public Sub Load_ShowsJustTheRecordsOfTheCalendarDatesAndType()
        Dim screen As uiRptPasalEmp = Open(AllFlags)
        ' The 3 PM start still takes in records dated 11 Feb, because the service compares
        ' calendar dates, and the periode label shows dates only.
        Dim rows As List(Of clsPasal) = LoadReport(screen, #2/11/2026 3:00:00 PM#, #3/18/2026#, "Kedua")
        Assert.Equal(New String() {"P010", "P011", "P016"}, rows.Select(Function(row) row.employee_personalid))
        Assert.Equal(New Integer() {1, 2, 3}, rows.Select(Function(row) row.no))
        Assert.Contains("channel_name: PT Contoh Human Resources", Shown(screen))
        Assert.Contains("periode: 11 Feb 2026 sampai 18 Mar 2026", Shown(screen))
        Assert.Contains("warning: Kedua", Shown(screen))
    End Sub

    <Fact()> _
    Public Sub Load_TellsTheUserWhenTheServiceFails()
        ' Nothing listens on port 1, so the fill fails, and the name other than MainControl keeps
        ' the channel list from loading first.
        Dim screen As uiRptPasalEmp = Open("CHANNEL=HR", "OtherControl", "http://localhost:1/webservice/wsSalsummary.asmx")
        ' Closes each message box as it opens: the worker's, then the screen's own on this thread.
        Dim boxes As New List(Of Form)
        Dim screenBoxes As Integer = 0
        ' The timer runs on this thread, so its ticks keep coming while RunThread pumps DoEvents;
        ' a box whose InvokeRequired is False belongs to this thread, so it is the screen's own
        ' box, while the worker's box lives on the worker thread and is closed through
        ' BeginInvoke.
        Dim closer As New Timer With {.Interval = 100}
        AddHandler closer.Tick, Sub()
                                    For Each box As Form In Application.OpenForms.Cast(Of Form)().Except(boxes).Where(Function(f) f IsNot m_Window AndAlso Not TypeOf f Is frmLoading).ToList()
                                        boxes.Add(box)
                                        If Not box.InvokeRequired Then screenBoxes += 1
                                        box.BeginInvoke(New MethodInvoker(AddressOf box.Close))
                                    Next
                                End Sub
        closer.Start()
        ' A failed load still binds a list, and that list is empty.
        Assert.Empty(LoadReport(screen, #1/1/2026#, #1/31/2026#, ""))
        closer.Dispose()
        Assert.Equal(1, screenBoxes)
    End Sub

    <Fact()> _
    Public Sub Paging_MovesThePageAndSetsTheButtons()
        Dim screen As uiRptPasalEmp = Open(AllFlags)
        ' 12 rows at RowsPerPage 5 give (12 + 4) \ 5 = 3 pages, and page 1 starts with Prev and
        ' First disabled.
        Assert.Equal(12, LoadReport(screen, #1/1/2026#, #12/31/2026#, "Pertama").Count)
        Assert.False(screen.tbtnPrev.Enabled Or screen.tbtnFirst.Enabled)

        screen.tbtnNext.PerformClick()
        Assert.Equal(2, screen.ReportViewer1.CurrentPage)
        Assert.True(screen.tbtnPrev.Enabled And screen.tbtnFirst.Enabled And screen.tbtnNext.Enabled)

        ' Last goes to page 3, the final one, which turns off Next and Last.
        screen.tbtnLast.PerformClick()
        Assert.Equal(3, screen.ReportViewer1.CurrentPage)
        Assert.False(screen.tbtnNext.Enabled Or screen.tbtnLast.Enabled)

        screen.tbtnPrev.PerformClick()
        Assert.Equal(2, screen.ReportViewer1.CurrentPage)
        Assert.True(screen.tbtnNext.Enabled And screen.tbtnLast.Enabled)

        screen.tbtnFirst.PerformClick()
        Assert.Equal(1, screen.ReportViewer1.CurrentPage)
        Assert.False(screen.tbtnPrev.Enabled Or screen.tbtnFirst.Enabled)
    End Sub

    <Fact()> _
    Public Sub Export_WritesTheLoadedRowsAsCsv()
        Dim screen As uiRptPasalEmp = Open(AllFlags)
        LoadReport(screen, #1/1/2026#, #1/31/2026#, "Kedua")
        ' The table that the Export button hands to ExportToCsv.
        Dim loaded As DataTable = CType(GetType(uiRptPasalEmp).GetField("tbl_Export", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(screen), DataTable)
        Dim csvPath As String = Path.GetTempFileName()
        Assert.True(clsUtil.ConvertToCsv(loaded, csvPath))
        Dim lines() As String = File.ReadAllLines(csvPath)
        File.Delete(csvPath)
        ' The header plus the two records of type Kedua in January; the field with a comma is
        ' quoted by CsvField.
        Assert.Equal(3, lines.Length)
        Assert.StartsWith("employee_personalid,employee_name,unit_name,", lines(0))
        Assert.StartsWith("P004,Dewi,IT,Staff,Kedua,""Terlambat, tiga kali"",", lines(1))
    End Sub

    <Fact()> _
    Public Sub LimitAndPageFills_ReturnTheRowsTheirArgumentsSelect()
        Dim url As String = New wsSalsummary.wsSalsummary().Url
        Dim filler As New clsDataFiller
        Dim limit As New clsThread(New DataSet, url, filler, "ms_MstChannel_Select", "", "", 2, "noproxy", "", "", "user", "secret")
        ' Both threads share one filler, which works because RunThread resets worker and finish
        ' after each wait. Limit 2 gives the first two channels; the page fill drops HR, leaving
        ' three rows, and page 2 of two rows skips two of them, which leaves MKT.
        Dim page As New clsThread(New DataSet, url, filler, "ms_MstChannel_Select", "channel_id <> 'HR'", "", 2, 2, "noproxy", "", "", "user", "secret")
        Assert.Equal(New String() {"HR", "FIN"}, ChannelIds(filler.RunThread(AddressOf limit.StartThreadFillLimit)))
        Assert.Equal(New String() {"MKT"}, ChannelIds(filler.RunThread(AddressOf page.StartThreadFillPage)))
    End Sub

    Private Shared Function ChannelIds(ByVal ds As DataSet) As IEnumerable(Of String)
        ' Only the first table of the returned DataSet is read.
        Return ds.Tables(0).Rows.Cast(Of DataRow)().Select(Function(row) CStr(row("channel_id")))
    End Function

    ' The rules the jobs rest on.

    <Fact()> _
    Public Sub MissingKeysAndChannel_LeaveTheComboDisabledAndTheReportLoading()
        ' Under another name than MainControl the channel list stays empty.
        Dim screen As uiRptPasalEmp = Open("CHANNEL=HR", "OtherControl")
        ' No channels are listed and both controls stay disabled, yet the load still returns the
        ' six January records of every type.
        Assert.Equal(0, screen.cboSearchChannel.Items.Count)
        Assert.False(screen.cboSearchChannel.Enabled Or screen.chkSearchChannel.Enabled)
        Assert.Equal(6, LoadReport(screen, #1/1/2026#, #1/31/2026#, "").Count)
        ' The channel_name line still shows, so its value is "" rather than Nothing, since Render
        ' skips parameters without a value.
        Assert.Contains("channel_name: " & Environment.NewLine, Shown(screen))
    End Sub

    <Fact()> _
    Public Sub BlankOrZeroType_GivesEveryTypeAndTheAllTypesLabel()
        Dim screen As uiRptPasalEmp = Open(AllFlags)
        ' The service treats "" and "0" alike as every type, and the screen labels both Semua
        ' Jenis Peringatan; one screen loads twice here.
        For Each type As String In New String() {"", "0"}
            Assert.Equal(6, LoadReport(screen, #1/1/2026#, #1/31/2026#, type).Count)
            Assert.Contains("warning: Semua Jenis Peringatan", Shown(screen))
        Next
    End Sub

End Class

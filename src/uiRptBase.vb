' Renders an RDLC report embedded in the assembly for one channel, and lets the user page through
' it. On load, the channel and its browse flag come from the host parameters when a Browser
' exists, and the channel lookup is filled. Pressing Load runs Report, which builds the header
' parameters, asks RetrieveReport for rows and swaps a newly built viewer into Panel1. Derived
' screens set rptRdlcName and DataSourceName and override RetrieveReport, because the base returns
' Nothing. The navigation overrides move ReportViewer1 between pages and enable the first,
' previous, next and last buttons to match the position.
Imports Microsoft.Reporting.WinForms
Imports System.IO
Imports System.Reflection
Imports C1.C1Zip

Public Class uiRptBase

    Private Const mUiName As String = "uiRptBase"
    Dim objFormError As New ErrorProvider
    Friend tbl_MstChannel As New DataTable
    Friend tbl_MstRegion As New DataTable
    Friend tbl_MstBranch As New DataTable
    Friend tbl_MstGroup As New DataTable
    Friend tbl_MstSubGroup As New DataTable
    Friend tbl_MstCurrency As New DataTable
    Friend tbl_MstIteminventory As New DataTable
    ''' <summary>
    ''' Manifest resource name of the report definition and the dataset name it binds to; derived
    ''' screens set both to match their own embedded RDLC.
    ''' </summary>
    Friend rptRdlcName As String = ""
    Friend DataSourceName As String = ""
    Friend objReportViewer As Microsoft.Reporting.WinForms.ReportViewer
    Friend objReportParameters As IEnumerable(Of ReportParameter)
    ''' <summary>
    ''' Channel key matched against the channel_id column of tbl_MstChannel; it stays "HR" unless
    ''' the host parameters supply CHANNEL.
    ''' </summary>
    Friend _CHANNEL As String = "HR"
    Friend _CHANNEL_CANBE_CHANGED As Boolean = False
    Friend _CHANNEL_CANBE_BROWSED As Boolean = False

    ''' <summary>
    ''' Builds a new viewer on each call instead of reusing ReportViewer1, then places it in the
    ''' panel.
    ''' </summary>
    Public Overridable Function Report() As Boolean
        Dim objParamAddress, objParamName As ReportParameter
        Dim tmpArray As ArrayList
        Dim objParamDepartment As ReportParameter

        Dim objAssembly As System.Reflection.Assembly = Me.GetType().Assembly
        Dim objpictRDLC As ReportParameter


        Dim objReportDataSource As New ReportDataSource

        tmpArray = New ArrayList
        ' Name and address are read from the tbl_MstChannel row whose channel_id equals _CHANNEL,
        ' so that table needs to be filled first, as the Load handler does.
        objParamName = New ReportParameter("channel_name", clsUtil.GetDataFromDatatable(tbl_MstChannel, "channel_id", "channel_namereport", _CHANNEL))
        objParamAddress = New ReportParameter("channel_address", clsUtil.GetDataFromDatatable(tbl_MstChannel, "channel_id", "channel_address", _CHANNEL))

        'add img path
        objpictRDLC = New ReportParameter("imageURL", SptServer & "/Solutions/images/" & _CHANNEL & ".jpg")

        'add param time
        Dim objParamPeriode As ReportParameter
        ' The title, period and department parameters are created without values.
        Dim objParamTitle As New ReportParameter("ReportTitle")
        objParamPeriode = New ReportParameter("periode")
        objParamDepartment = New ReportParameter("department")

        objReportViewer = New Microsoft.Reporting.WinForms.ReportViewer
        objReportViewer.Reset()
        'clear datasource
        objReportViewer.LocalReport.DataSources.Clear()
        ' External images are enabled because imageURL points at a server path; for example,
        ' channel HR gives .../Solutions/images/HR.jpg.
        objReportViewer.LocalReport.EnableExternalImages = True
        objReportViewer.Name = "ReportViewer1"
        ' The assembly comes from the runtime type, so a derived screen finds the RDLC embedded in
        ' its own assembly.
        objReportViewer.LocalReport.LoadReportDefinition(objAssembly.GetManifestResourceStream(rptRdlcName))
        ' Whatever list the override returns becomes the data source value below.
        tmpArray = RetrieveReport()

        objReportViewer.LocalReport.SetParameters(New ReportParameter() {objParamName, objParamAddress, objpictRDLC, objParamTitle, objParamPeriode, objParamDepartment})
        objReportDataSource.Name = DataSourceName
        objReportDataSource.Value = tmpArray

        objReportViewer.LocalReport.DataSources.Add(objReportDataSource)
        objReportViewer.RefreshReport()

        ' Layout is suspended while the viewer is swapped, so the panel lays out only once.
        Panel1.SuspendLayout()
        ' The old viewer leaves the panel and is disposed before the new one is added, so only one
        ' viewer is docked there.
        Panel1.Controls.Remove(ReportViewer1)
        ReportViewer1.Dispose()
        ReportViewer1 = Nothing
        ReportViewer1 = objReportViewer


        Panel1.Controls.Add(ReportViewer1)
        ReportViewer1.Dock = DockStyle.Fill
        Panel1.ResumeLayout()

    End Function

    Public Overridable Function RetrieveReport() As ArrayList


        Return Nothing

    End Function

    Private Sub uiRptBase_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim setCol As Collection = New Microsoft.VisualBasic.Collection

        ' Without a Browser, the channel and its flags keep their field defaults.
        If Not Browser Is Nothing Then
            setCol = GetParameterCollection(Parameter)
            _CHANNEL = GetValueFromParameter(setCol, "CHANNEL")
            _CHANNEL_CANBE_CHANGED = GetBolValueFromParameter(setCol, "CHANNEL_CANBE_CHANGED")
            _CHANNEL_CANBE_BROWSED = GetBolValueFromParameter(setCol, "CHANNEL_CANBE_BROWSED")
        End If
        ReportViewer1.Dock = DockStyle.Fill
        
        ' And binds tighter than Or, so the channel table loads either when hosted as MainControl
        ' or when running without a Browser outside TransBrowser.
        If Not Browser Is Nothing And Name = "MainControl" Or _
            Browser Is Nothing And Not Application.ProductName = "TransBrowser" Then
            DataFillFromCache(tbl_MstChannel, "ms_MstChannel_Select", "", "")
            ComboLink(cboSearchChannel, "channel_id", "channel_name", tbl_MstChannel, True)
        End If

        ' Without browse permission, the channel selector stays locked on the configured channel.
        chkSearchChannel.Enabled = _CHANNEL_CANBE_BROWSED
        cboSearchChannel.Enabled = _CHANNEL_CANBE_BROWSED
        cboSearchChannel.SelectedValue = _CHANNEL

    End Sub

    Public Overrides Function btnLoad_Click() As Boolean

        Me.Cursor = Cursors.WaitCursor
        Report()
        Me.Cursor = Cursors.Arrow
        ' A freshly loaded report opens on its first page, so the backward buttons start disabled.
        tbtnPrev.Enabled = False
        tbtnFirst.Enabled = False

        btnLoad_Click = MyBase.btnLoad_Click()
    End Function

    Public Overrides Function btnNext_Click() As Boolean

        Me.Cursor = Cursors.WaitCursor

        ReportViewer1.CurrentPage = ReportViewer1.CurrentPage + 1
        tbtnPrev.Enabled = True
        tbtnFirst.Enabled = True
        ' Example: with 3 pages, stepping from page 2 to 3 equals the total, which disables Next
        ' and Last.
        If ReportViewer1.CurrentPage = ReportViewer1.LocalReport.GetTotalPages Then
            tbtnNext.Enabled = False
            tbtnLast.Enabled = False
            tbtnPrev.Enabled = True
            tbtnFirst.Enabled = True
        End If

        Me.Cursor = Cursors.Arrow

        btnNext_Click = MyBase.btnNext_Click()

    End Function
    Public Overrides Function btnPrev_Click() As Boolean

        Me.Cursor = Cursors.WaitCursor

        ' At page 1 the page does not change; only the buttons are reset.
        If ReportViewer1.CurrentPage = 1 Then
            tbtnPrev.Enabled = False
            tbtnFirst.Enabled = False
            tbtnNext.Enabled = True
            tbtnLast.Enabled = True
        Else
            ReportViewer1.CurrentPage = ReportViewer1.CurrentPage - 1
            tbtnNext.Enabled = True
            tbtnLast.Enabled = True
        End If

        Me.Cursor = Cursors.Arrow

        btnPrev_Click = MyBase.btnPrev_Click()

    End Function
    Public Overrides Function btnFirst_Click() As Boolean

        Me.Cursor = Cursors.WaitCursor

        ReportViewer1.CurrentPage = 1
        tbtnPrev.Enabled = False
        tbtnFirst.Enabled = False
        tbtnNext.Enabled = True
        tbtnLast.Enabled = True

        Me.Cursor = Cursors.Arrow

        btnFirst_Click = MyBase.btnFirst_Click()
    End Function
    Public Overrides Function btnLast_Click() As Boolean

        Me.Cursor = Cursors.WaitCursor

        ' GetTotalPages doubles as the number of the last page.
        ReportViewer1.CurrentPage = ReportViewer1.LocalReport.GetTotalPages
        tbtnNext.Enabled = False
        tbtnLast.Enabled = False
        tbtnPrev.Enabled = True
        tbtnFirst.Enabled = True

        Me.Cursor = Cursors.Arrow

        btnLast_Click = MyBase.btnLast_Click()
    End Function

End Class

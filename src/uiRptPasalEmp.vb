' Builds a report of employee warning records for a chosen date range and warning type, and can
' export the same rows to CSV. RetrieveReport starts a clsThreadRekapPasal worker on a background
' thread, passing it Me. It then waits in a DoEvents loop until ReceiveThread sets finish. After
' that it turns the first table of the received dataset into clsPasal rows and sets the report
' parameters. The table is also kept in tbl_Export, which Button1 passes to ExportToCsv.
Imports HRDPSLRPTWS.Datasource
Imports HRDPSLRPTWS.clsUtil
Imports Microsoft.Reporting.WinForms
Imports HRDPSLRPTWS.clsReportEvents
Public Class uiRptPasalEmp
    Inherits uiRptBase
    Dim wsDataset As New wsSalsummary.wsSalsummary
    Private WithEvents fLoadingIndicator As New frmLoading
    Private dataset As DataSet
    Private criteria As String
    ''' <summary>
    ''' Keeps the wait loop in RetrieveReport running; it is reset to True after each wait so the
    ''' next retrieval blocks again.
    ''' </summary>
    Public worker As Boolean = True
    ''' <summary>
    ''' Set True through ReceiveThread to end the wait loop.
    ''' </summary>
    Public finish As Boolean = False
    Dim tbl_MstMonth As New DataTable
    Dim tbl_Department As New DataTable
    Dim tbl_Unit As New DataTable
    ''' <summary>
    ''' Last table loaded by RetrieveReport, read by the CSV export button; it has no rows until a
    ''' retrieval succeeds.
    ''' </summary>
    Dim tbl_Export As New DataTable

    Dim employee_warning As String
    Public Overrides Function RetrieveReport() As ArrayList
        Dim results As New ArrayList
        Dim myDS As New DataSet
        Dim view_record As DataView

        Dim c1 As New clsPasal
        Dim param_title As New ReportParameter
        Dim param_periode As New ReportParameter
        Dim param_warning As New ReportParameter
        Dim date_process As New DataTable
        Dim i_record As Integer
        Dim criteria_check As String = ""

        fLoadingIndicator.Show()
        fLoadingIndicator.SetMessage("")
        fLoadingIndicator.Refresh()
        Try

            Try

                ' Empties the previous result before a new retrieval replaces it through
                ' ReceiveThread.
                If Not dataset Is Nothing Then
                    dataset.Clear()
                End If

                Dim _thread As System.Threading.Thread
                ' Receives the picked dates, the warning-type text and this form, so the result
                ' comes back through ReceiveThread rather than a return value.
                Dim _clsThreadRekapPasal = New clsThreadRekapPasal(myDS, wsDataset.Url, Me, obj_date_from.Value, obj_date_to.Value, obj_jns_warning.Text, _CHANNEL, 0, proxy, proxyip, proxyport, UserNameweb, UserPassword)

                _thread = New System.Threading.Thread(AddressOf _clsThreadRekapPasal.RetrieveReport)
                _thread.IsBackground = True
                _thread.Start()

                ' DoEvents keeps the form and loading indicator responsive while the thread runs,
                ' and the loop ends only once finish is True.
                While worker = True
                    Application.DoEvents()
                    If finish = True Then
                        worker = False
                    End If
                End While

                worker = True
                finish = False

                ' If no dataset arrived, date_process stays a new empty table, so the loop below
                ' adds nothing and the report is empty.
                If Not dataset Is Nothing Then
                    date_process = dataset.Tables(0)
                End If

                date_process.DefaultView.RowFilter = criteria_check
            Catch ex As Exception
                ' Only the message is passed on; the outer Catch shows it and the method returns
                ' whatever rows were collected.
                Throw New Exception(ex.Message)
            Finally


            End Try

            view_record = date_process.DefaultView
            tbl_Export = date_process


            ' Each visible row becomes one clsPasal with a 1-based number, so the third row gets
            ' no = 3.
            For i_record = 0 To view_record.Count - 1 Step 1
                c1 = New clsPasal
                With c1
                    .no = i_record + 1
                    .employee_personalid = IsDbNull(view_record(i_record)("employee_personalid"), "")
                    .employee_name = IsDbNull(view_record(i_record)("employee_name"), "")
                    .unit_name = IsDbNull(view_record(i_record)("unit_name"), "")
                    .position_name = IsDbNull(view_record(i_record)("position_name"), "")
                    .employee_warning = IsDbNull(view_record(i_record)("employee_warning"), "")
                    .employee_description = IsDbNull(view_record(i_record)("employee_description"), "")
                    .employee_pasaldate = IsDbNull(view_record(i_record)("employee_pasaldate"), "")
                    .employee_enddate = IsDbNull(view_record(i_record)("employee_enddate"), "")
                End With

                results.Add(c1)
            Next

            ' A blank selection or "0" is shown on the report as all warning types.
            If obj_jns_warning.Text = "" Or obj_jns_warning.Text = "0" Then
                employee_warning = "Semua Jenis Peringatan"
            Else
                employee_warning = obj_jns_warning.Text
            End If

            param_title = New ReportParameter("ReportTitle", "Report HRD")
            ' The period is both dates formatted as day, short month name and four-digit year,
            ' joined by " sampai ".
            param_periode = New ReportParameter("periode", Format(obj_date_from.Value, "dd MMM yyyy") & " sampai " & Format(obj_date_to.Value, "dd MMM yyyy"))
            param_warning = New ReportParameter("warning", employee_warning)
            objReportViewer.LocalReport.SetParameters(New ReportParameter() {param_title})
            objReportViewer.LocalReport.SetParameters(New ReportParameter() {param_periode})
            objReportViewer.LocalReport.SetParameters(New ReportParameter() {param_warning})
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            ' Runs on success and failure, so the indicator never stays on screen.
            fLoadingIndicator.Hide()
        End Try

        Return results
    End Function

    ''' <summary>
    ''' Stores the thread's dataset and both loop flags in one call.
    ''' </summary>
    Sub ReceiveThread(ByVal mds As DataSet, ByVal mfinish As Boolean, ByVal mworker As Boolean)
        dataset = mds
        finish = mfinish
        worker = mworker
    End Sub

    Private Sub ComboBox3_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub uiRptPasalEmp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The base class uses these names to find the embedded report layout and its data source.
        rptRdlcName = "HRDPSLRPTWS.rptRekapRptPasal.rdlc"
        DataSourceName = "HRDPSLRPTWS_Datasource_clsPasal"
        wsDataset.Url = ServiceUrl
        If Browser IsNot Nothing And Me.Name = "MainControl" Or _
           Browser Is Nothing And Application.ProductName <> "TransBrowser" Then

        End If

        ' Clearing first stops the three fixed warning types from repeating if Load runs again.
        obj_jns_warning.Items.Clear()

        obj_jns_warning.Items.Add("Pertama")
        obj_jns_warning.Items.Add("Kedua")
        obj_jns_warning.Items.Add("Ketiga")
    End Sub

    Public Function ExportToCsv(ByVal dt As DataTable) As Boolean
        Dim str_filename As String = ""
        Dim res As Boolean = False
        Dim SaveFileDialog1 As New SaveFileDialog

        ' Set Dialog Box Settings
        With SaveFileDialog1
            .FileName = Me.Name & "1.csv"
            .DefaultExt = "csv"
            .Filter = "All Files (*.*)|*.*|CSV (*.csv)|*.csv|Text Files (*.txt)|*.txt"
            ' FilterIndex is 1-based, so 2 selects the CSV entry.
            .FilterIndex = 2
            .Title = "Save File As"
        End With

        ' The save dialog appears only when the table has rows; otherwise nothing is written.
        If Not dt Is Nothing And dt.Rows.Count <> 0 Then
            ' Display Dialog Box
            If SaveFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
                str_filename = SaveFileDialog1.FileName

                Try
                    Me.Cursor = Cursors.WaitCursor
                    ' ConvertToCsv writes the file, and any exception it throws is reported in the
                    ' message box below.
                    res = ConvertToCsv(dt, str_filename)
                    MessageBox.Show("Data Has Been Exported.")
                Catch ex As Exception
                    MessageBox.Show(" Failed to Export " & vbCrLf & " Message : " & ex.Message, "Failed", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Finally
                    ' Restores the normal cursor after a success or a failure.
                    Me.Cursor = Cursors.Arrow

                End Try

            End If
        End If

        Return True

    End Function

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Exports the table from the most recent RetrieveReport call.
        ExportToCsv(tbl_Export)
    End Sub
End Class

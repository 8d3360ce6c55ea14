' Stand-in for Microsoft's WinForms report viewer (Microsoft.Reporting.WinForms), which is not to be
' had here. It renders no report: it shows the parameters that have a value and the rows of the
' definition's data set as plain text, a fixed number of rows a page.

Public Class ReportViewer
    Inherits UserControl

    Private ReadOnly m_Text As New TextBox With {.Multiline = True, .ReadOnly = True, .WordWrap = False, .ScrollBars = ScrollBars.Both, .Dock = DockStyle.Fill}
    Private m_Page As Integer = 1

    Public Sub New()
        Controls.Add(m_Text)
    End Sub

    Public Property LocalReport As New LocalReport

    Public Sub Reset()
        LocalReport = New LocalReport
        m_Page = 1
        m_Text.Text = ""
    End Sub

    Public Sub RefreshReport()
        m_Page = 1
        m_Text.Lines = LocalReport.Render(m_Page)
    End Sub

    ''' <summary>
    ''' A page outside 1 to GetTotalPages is ignored.
    ''' </summary>
    Public Property CurrentPage As Integer
        Get
            Return m_Page
        End Get
        Set(ByVal value As Integer)
            If value >= 1 AndAlso value <= LocalReport.GetTotalPages() Then
                m_Page = value
                m_Text.Lines = LocalReport.Render(m_Page)
            End If
        End Set
    End Property
End Class

Public Class LocalReport
    Friend Const RowsPerPage As Integer = 5
    ' Declared parameter names, in order, with their values; Nothing while a parameter has none.
    Private ReadOnly m_Parameters As New List(Of KeyValuePair(Of String, String))
    Private ReadOnly m_Fields As New List(Of String)
    Private m_DataSetName As String = ""

    Public ReadOnly Property DataSources As New ObjectModel.Collection(Of ReportDataSource)
    Public Property EnableExternalImages As Boolean

    ''' <summary>
    ''' Reads the declared report parameters and the data set's name and fields.
    ''' </summary>
    Public Sub LoadReportDefinition(ByVal definition As IO.Stream)
        Dim report As XElement = XDocument.Load(definition).Root
        Dim ns As XNamespace = report.Name.Namespace
        m_Parameters.Clear()
        For Each parameter As XElement In report.Descendants(ns + "ReportParameter")
            m_Parameters.Add(New KeyValuePair(Of String, String)(parameter.@Name, Nothing))
        Next
        Dim dataSet As XElement = report.Descendants(ns + "DataSet").First()
        m_DataSetName = dataSet.@Name
        m_Fields.Clear()
        m_Fields.AddRange(dataSet.Descendants(ns + "Field").Select(Function(field) field.@Name))
    End Sub

    ''' <summary>
    ''' Refuses a name the definition doesn't declare; a parameter with no value keeps the one it has.
    ''' </summary>
    Public Sub SetParameters(ByVal parameters As IEnumerable(Of ReportParameter))
        For Each parameter As ReportParameter In parameters
            Dim index As Integer = m_Parameters.FindIndex(Function(declared) declared.Key = parameter.Name)
            If index < 0 Then
                Throw New ArgumentException("The report parameter '" & parameter.Name & "' is not declared in the report definition.")
            End If
            If parameter.Value IsNot Nothing Then
                m_Parameters(index) = New KeyValuePair(Of String, String)(parameter.Name, parameter.Value)
            End If
        Next
    End Sub

    Public Function GetTotalPages() As Integer
        Return Math.Max(1, (Rows().Count + RowsPerPage - 1) \ RowsPerPage)
    End Function

    Private Function Rows() As List(Of Object)
        Dim source As ReportDataSource = DataSources.FirstOrDefault(Function(candidate) candidate.Name = m_DataSetName)
        If source Is Nothing OrElse source.Value Is Nothing Then Return New List(Of Object)
        Return CType(source.Value, IEnumerable).Cast(Of Object)().ToList()
    End Function

    Friend Function Render(ByVal page As Integer) As String()
        Dim lines As New List(Of String)
        For Each parameter As KeyValuePair(Of String, String) In m_Parameters.Where(Function(p) p.Value IsNot Nothing)
            lines.Add(parameter.Key & ": " & parameter.Value)
        Next
        lines.Add("")
        lines.Add(String.Join(" | ", m_Fields))
        For Each item As Object In Rows().Skip((page - 1) * RowsPerPage).Take(RowsPerPage)
            lines.Add(String.Join(" | ", m_Fields.Select(Function(field) Convert.ToString(item.GetType().GetProperty(field)?.GetValue(item, Nothing)))))
        Next
        lines.Add("")
        lines.Add("Page " & page & " of " & GetTotalPages())
        Return lines.ToArray()
    End Function
End Class

Public Class ReportParameter
    Friend ReadOnly Name As String
    Friend ReadOnly Value As String

    Public Sub New()
    End Sub

    Public Sub New(ByVal name As String)
        Me.Name = name
    End Sub

    Public Sub New(ByVal name As String, ByVal value As String)
        Me.Name = name
        Me.Value = value
    End Sub
End Class

Public Class ReportDataSource
    Public Property Name As String
    Public Property Value As Object
End Class

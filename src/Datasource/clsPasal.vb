Namespace Datasource
''' <summary>
''' One warning record, exposed as properties for report binding. Report fields bind by property
''' name, so renaming a property breaks every report field that refers to it.
''' </summary>
Public Class clsPasal
    ''' <summary>
    ''' Each private field is read and written only through its same-named property below, with no
    ''' checks, trimming or conversion, so a report shows exactly what the code filling the record
    ''' stored.
    ''' </summary>
    Private m_no As Integer
    ''' <summary>
    ''' String fields start as Nothing, and the getters return Nothing as is, so a report bound to
    ''' an unset text field receives a null rather than an empty string.
    ''' </summary>
    Private m_employee_pasalid As String
    Private m_employee_name As String
    Private m_employee_personalid As String
    Private m_position_name As String
    Private m_unit_name As String
    Private m_employee_warning As String
    Private m_pasal_name As String
    Private m_employee_description As String
    ''' <summary>
    ''' Date fields cannot be Nothing. If never set, they hold Date.MinValue, and a report shows
    ''' that value instead of a blank.
    ''' </summary>
    Private m_employee_pasaldate As Date
    ''' <summary>
    ''' Nothing here ties this to m_employee_pasaldate: either date can be set alone, and no order
    ''' between them is enforced.
    ''' </summary>
    Private m_employee_enddate As Date
    Private m_pasal_huruf As String
    Private m_pasal_descr As String

    ''' <summary>
    ''' This defaults to 0 unless whoever fills the record sets it.
    ''' </summary>
    Public Property no() As Integer
        Get
            Return m_no
        End Get
        Set(ByVal value As Integer)
            ' Any Integer is accepted, including zero, negatives or repeats across records; any
            ' numbering must come from the code that fills the records.
            m_no = value
        End Set
    End Property
    Public Property employee_pasalid() As String
        Get
            Return m_employee_pasalid
        End Get
        Set(ByVal value As String)
            m_employee_pasalid = value
        End Set
    End Property
    Public Property employee_name() As String
        Get
            Return m_employee_name
        End Get
        Set(ByVal value As String)
            m_employee_name = value
        End Set
    End Property
    Public Property employee_personalid() As String
        Get
            Return m_employee_personalid
        End Get
        Set(ByVal value As String)
            m_employee_personalid = value
        End Set
    End Property

    ''' <summary>
    ''' Position and unit are plain strings copied onto the record, so changing them here never
    ''' affects any other record.
    ''' </summary>
    Public Property position_name() As String
        Get
            Return m_position_name
        End Get
        Set(ByVal value As String)
            m_position_name = value
        End Set
    End Property
    Public Property unit_name() As String
        Get
            Return m_unit_name
        End Get
        Set(ByVal value As String)
            m_unit_name = value
        End Set
    End Property
    Public Property employee_warning() As String
        Get
            Return m_employee_warning
        End Get
        Set(ByVal value As String)
            m_employee_warning = value
        End Set
    End Property
    Public Property pasal_name() As String
        Get
            Return m_pasal_name
        End Get
        Set(ByVal value As String)
            m_pasal_name = value
        End Set
    End Property
    Public Property employee_description() As String
        Get
            Return m_employee_description
        End Get
        Set(ByVal value As String)
            m_employee_description = value
        End Set
    End Property
    ''' <summary>
    ''' The Date is passed through with its time part intact; a report that wants only the day must
    ''' apply its own date format.
    ''' </summary>
    Public Property employee_pasaldate() As Date
        Get
            Return m_employee_pasaldate
        End Get
        Set(ByVal value As Date)
            m_employee_pasaldate = value
        End Set
    End Property
    ''' <summary>
    ''' Set this explicitly when a record has no end date in its source, since the default described
    ''' above otherwise appears in the report.
    ''' </summary>
    Public Property employee_enddate() As Date
        Get
            Return m_employee_enddate
        End Get
        Set(ByVal value As Date)
            m_employee_enddate = value
        End Set
    End Property
    Public Property pasal_huruf() As String
        Get
            Return m_pasal_huruf
        End Get
        Set(ByVal value As String)
            ' The value is stored exactly as given, with no trimming or case change.
            m_pasal_huruf = value
        End Set
    End Property
    Public Property pasal_descr() As String
        Get
            ' Reads back exactly what the setter stored, or Nothing if it was never set.
            Return m_pasal_descr
        End Get
        Set(ByVal value As String)
            m_pasal_descr = value
        End Set
    End Property

End Class
End Namespace

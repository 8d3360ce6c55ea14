''' <summary>
''' Base for the screens that a host window loads: the toolbar, the host's parameter string, the
''' connection values and the cached web-service fill.
''' </summary>
Public Class uiBase

    ' Result sets shared by the screens, by procedure, criteria and channel.
    Private Shared ReadOnly m_Cache As New Dictionary(Of String, DataTable)

    ''' <summary>
    ''' The host window that holds the screen; Nothing when the screen runs alone.
    ''' </summary>
    Public Browser As Form
    ''' <summary>
    ''' KEY=VALUE pairs separated by ";", e.g. CHANNEL=HR;CHANNEL_CANBE_CHANGED=True.
    ''' </summary>
    Public Parameter As String = ""
    Public ServiceUrl As String = My.Settings.HRDSALRPTWS_wsSalsummary_wsSalsummary
    Public proxy As String = "noproxy"
    Public proxyip As String = ""
    Public proxyport As String = ""
    Public UserNameweb As String = ""
    Public UserPassword As String = ""
    Public SptServer As String = ""

    Public Overridable Function btnLoad_Click() As Boolean
        Return True
    End Function

    Public Overridable Function btnFirst_Click() As Boolean
        Return True
    End Function

    Public Overridable Function btnPrev_Click() As Boolean
        Return True
    End Function

    Public Overridable Function btnNext_Click() As Boolean
        Return True
    End Function

    Public Overridable Function btnLast_Click() As Boolean
        Return True
    End Function

    Private Sub tbtnLoad_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tbtnLoad.Click
        btnLoad_Click()
    End Sub

    Private Sub tbtnFirst_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tbtnFirst.Click
        btnFirst_Click()
    End Sub

    Private Sub tbtnPrev_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tbtnPrev.Click
        btnPrev_Click()
    End Sub

    Private Sub tbtnNext_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tbtnNext.Click
        btnNext_Click()
    End Sub

    Private Sub tbtnLast_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tbtnLast.Click
        btnLast_Click()
    End Sub

    Public Function GetParameterCollection(ByVal parameter As String) As Collection
        Dim result As New Collection
        For Each pair As String In parameter.Split(";"c)
            Dim parts() As String = pair.Split(New Char() {"="c}, 2)
            If parts.Length = 2 AndAlso Not result.Contains(parts(0).Trim()) Then
                result.Add(parts(1).Trim(), parts(0).Trim())
            End If
        Next
        Return result
    End Function

    Public Function GetValueFromParameter(ByVal collection As Collection, ByVal key As String) As String
        If collection.Contains(key) Then
            Return CStr(collection(key))
        End If
        Return ""
    End Function

    Public Function GetBolValueFromParameter(ByVal collection As Collection, ByVal key As String) As Boolean
        Dim value As String = GetValueFromParameter(collection, key)
        Return value <> "" AndAlso CBool(value)
    End Function

    ''' <summary>
    ''' Fills the table in place with the procedure's result set, fetched once through clsThread.
    ''' </summary>
    Public Sub DataFillFromCache(ByVal table As DataTable, ByVal procedure As String, ByVal criteria As String, ByVal channel_id As String)
        Dim key As String = procedure & "|" & criteria & "|" & channel_id
        If Not m_Cache.ContainsKey(key) Then
            Dim filler As New clsDataFiller
            Dim fill As New clsThread(New DataSet, ServiceUrl, filler, procedure, criteria, channel_id, 0, proxy, proxyip, proxyport, UserNameweb, UserPassword)
            Dim ds As DataSet = filler.RunThread(AddressOf fill.StartThreadFill)
            ' A failed fill has been reported by the worker and is not kept.
            If ds.Tables.Count = 0 Then Return
            m_Cache(key) = ds.Tables(0)
        End If
        table.Clear()
        table.Merge(m_Cache(key))
    End Sub

    Public Sub ComboLink(ByVal combo As ComboBox, ByVal valueMember As String, ByVal displayMember As String, ByVal table As DataTable, ByVal flag As Boolean)
        combo.DisplayMember = displayMember
        combo.ValueMember = valueMember
        combo.DataSource = table
    End Sub

End Class

''' <summary>
''' Progress form whose two setters replace the status or message label text and repaint that label
''' at once, so the change shows even while the calling thread stays busy.
''' </summary>
Public Class frmLoading

    Public Function SetStatus(ByVal str As String) As Boolean
        lblStatus.Text = str
        lblStatus.Refresh()
    End Function
    Public Function SetMessage(ByVal str As String) As Boolean
        lblMessage.Text = str
        lblMessage.Refresh()
    End Function

End Class

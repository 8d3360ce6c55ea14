''' <summary>
''' Receives the DataSet that a clsThread worker fetches, and waits for it on the calling thread.
''' </summary>
Public Class clsDataFiller
    Private dataset As DataSet
    Public worker As Boolean = True
    Public finish As Boolean = False

    Sub ReceiveThread(ByVal mds As DataSet, ByVal mfinish As Boolean, ByVal mworker As Boolean)
        dataset = mds
        finish = mfinish
        worker = mworker
    End Sub

    ''' <summary>
    ''' Runs a clsThread start method (StartThreadFill, StartThreadFillLimit or StartThreadFillPage)
    ''' on a background thread and returns the DataSet it hands back.
    ''' </summary>
    Public Function RunThread(ByVal start As System.Threading.ThreadStart) As DataSet
        Dim _thread As New System.Threading.Thread(start)
        _thread.IsBackground = True
        _thread.Start()

        ' DoEvents keeps the screen painting until ReceiveThread sets finish.
        While worker = True
            Application.DoEvents()
            If finish = True Then
                worker = False
            End If
        End While

        ' Reset both flags so the next call waits again.
        worker = True
        finish = False
        Return dataset
    End Function
End Class

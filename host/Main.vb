''' <summary>
''' An example host: a window holding the report screen. Given a parameter string, it does what the
''' host program does: names the screen MainControl and hands it the window and the string.
''' </summary>
Module Main

    <STAThread()> _
    Sub Main(ByVal args() As String)
        Dim window As New Form
        Dim screen As New HRDPSLRPTWS.uiRptPasalEmp
        window.Text = "Rekap Pasal"
        window.ClientSize = New Drawing.Size(800, 600)
        screen.Dock = DockStyle.Fill
        If args.Length > 0 Then
            screen.Name = "MainControl"
            screen.Browser = window
            screen.Parameter = args(0)
        End If
        window.Controls.Add(screen)
        Application.Run(window)
    End Sub

End Module

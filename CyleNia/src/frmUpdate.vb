''' <summary>
''' Downloads a file named on the command line into the program folder, showing its percentage in
''' the title, then starts a program and closes. Load reads the source URL, target path, program and
''' optional arguments, then starts an asynchronous download whose events drive the rest. A failed
''' download shows its message instead of launching, and the form closes either way.
''' </summary>
Public Class frmUpdate
    Dim launchprog As String
    ''' <summary>
    ''' WithEvents lets Handles clauses receive this WebClient's download events.
    ''' </summary>
    Dim WithEvents Download As New Net.WebClient
    Dim source As String
    Dim dest As String
    Dim root As String
    Dim launchargs As String

    Private Sub frmUpdate_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim args As ObjectModel.ReadOnlyCollection(Of String) = My.Application.CommandLineArgs
        source = args(0)
        dest = args(1)
        launchprog = args(2)
        ' Without a fourth argument launchargs stays Nothing.
        If args.Count > 3 Then launchargs = args(3)
        root = Application.StartupPath
        Download.DownloadFileAsync(New Uri(source), IO.Path.Combine(root, dest))
    End Sub

    Private Sub Download_DownloadProgressChanged(ByVal sender As Object, ByVal e As Net.DownloadProgressChangedEventArgs) Handles Download.DownloadProgressChanged
        Text = e.ProgressPercentage & "%"
    End Sub

    Private Sub Download_DownloadFileCompleted(ByVal sender As Object, ByVal e As ComponentModel.AsyncCompletedEventArgs) Handles Download.DownloadFileCompleted
        If e.Error IsNot Nothing Then
            MsgBox(e.Error.Message, MsgBoxStyle.Critical, "Update")
        Else
            Process.Start(IO.Path.Combine(root, launchprog), launchargs)
        End If
        Close()
    End Sub
End Class

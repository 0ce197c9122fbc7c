Imports System.Reflection
Imports CyleNia

Public Class UpdateTests
    Inherits FormTest

    ''' <summary>Starts frmUpdate as CyleNia.exe would with these command-line arguments.</summary>
    Private Function Update(ByVal ParamArray args() As String) As frmUpdate
        Dim app As Object = CyleNia.My.MyProject.Application
        ' The non-public InternalCommandLine of ConsoleApplicationBase is set by reflection, so
        ' frmUpdate reads these arguments as its command line.
        GetType(ApplicationServices.ConsoleApplicationBase).GetProperty("InternalCommandLine", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(app, New ObjectModel.ReadOnlyCollection(Of String)(args))
        Dim f As New frmUpdate
        Shown.Clear()
        f.Show()
        ' frmUpdate closes itself when it is done, so the test waits until it is disposed.
        Assert.True(WaitFor(Function() f.IsDisposed))
        Return f
    End Function

    <Fact>
    Public Sub DownloadArrivesAndTheProgramStarts()
        Dim folder As String = Path.Combine(Path.GetTempPath(), "cylenia-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Dim program As String = Path.Combine(folder, "started.sh")
        ' The script writes the arguments it receives to started.txt. chmod is needed so that it
        ' can be started as a program.
        File.WriteAllText(program, "#!/bin/sh" & vbLf & "echo ""$@"" > """ & folder & "/started.txt""" & vbLf)
        Process.Start("chmod", "+x " & program).WaitForExit()
        ' The arguments are the source URL, the zip path to save to, the program to start, and the
        ' argument handed on to that program.
        Update(Server.Address & "down/ezt_7.zip", Path.Combine(folder, "update.zip"), program, "now")
        Assert.True(New FileInfo(Path.Combine(folder, "update.zip")).Length > 0)
        Assert.True(WaitFor(Function() File.Exists(Path.Combine(folder, "started.txt"))))
        Assert.Equal("now", File.ReadAllText(Path.Combine(folder, "started.txt")).Trim())
        ' A successful update shows no message box.
        Assert.Empty(Shown)
    End Sub

    <Fact>
    Public Sub SourceThatIsNotThereShowsTheErrorAndStartsNothing()
        Dim folder As String = Path.Combine(Path.GetTempPath(), "cylenia-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        ' There is no fourth argument, and never.sh does not exist. The single message shown must
        ' contain the server's 404.
        Update(Server.Address & "down/none_1.zip", Path.Combine(folder, "update.zip"), Path.Combine(folder, "never.sh"))
        Assert.Contains("404", Shown.Single())
    End Sub
End Class

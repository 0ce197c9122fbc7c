Imports System.Reflection
Imports FenraRio

Public Class LoginTests
    Inherits FormTest
    <Fact>
    Public Sub StartsOnFrmLoginWithTheSettingsOfThisMachine()
        ' The VB application framework's protected startup methods are invoked by reflection, in
        ' the order a real start runs them, without starting the message loop.
        Dim app As Object = FenraRio.My.MyProject.Application
        app.GetType().GetMethod("OnStartup", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(app, {New ApplicationServices.StartupEventArgs(New ObjectModel.ReadOnlyCollection(Of String)(New List(Of String)))})
        app.GetType().GetMethod("OnCreateMainForm", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(app, Nothing)
        Assert.IsType(Of frmLogin)(app.GetType().GetProperty("MainForm", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(app))
        ' These expect the settings this machine's startup produces: the server on port 8123 and
        ' the tester folder under the startup path.
        Assert.Equal("http://127.0.0.1:8123/", phttpAdd)
        Assert.Equal(Path.Combine(Application.StartupPath, "fenrario\tester"), pExSaveLocation)
    End Sub

    <Fact>
    Public Sub EmptyFieldIsRefusedAndNothingIsSent()
        ' The address is one where nothing listens. If the empty-field check let the login
        ' through, a connection error would be shown instead of the expected message.
        phttpAdd = "http://127.0.0.1:1/"
        Dim f As New frmLogin
        f.Show()
        f.txtUser.Text = "홍길동"
        Shown.Clear()
        Click(f.picOK)
        ' WaitFor keeps the message loop running. That lets the Ui timer close the message box and
        ' record its text in Shown.
        WaitFor(Function() Shown.Count > 0)
        Assert.Equal({"입력란이 비었습니다."}, Shown)
        f.Close()
    End Sub
End Class

Public Class LoginServerTests
    Inherits FormTest
    Private Function Login(ByVal user As String, ByVal examid As String) As frmLogin
        ' Each login gets new folders and the test server's address. pReTest is cleared so a
        ' retest from an earlier test cannot carry over.
        UseNewFolders()
        pReTest = False
        Dim f As New frmLogin
        f.Show()
        f.txtUser.Text = user
        f.txtJumin1.Text = examid
        Shown.Clear()
        Click(f.picOK)
        WaitFor(Function() Shown.Count > 0)
        Return f
    End Function

    <Fact>
    Public Sub KnownExamineeLogsInAndTheDownloadStarts()
        Login("홍길동", "N2026001")
        Assert.Equal({"홍길동님 로그인 하였습니다."}, Shown)
        Assert.Equal("N2026001", pExamID)
        Assert.Equal("down/", pWebDir)
        Assert.Equal("neat_3.zip", pWebFile)
        Assert.Equal("NORBEVO", pNorbevoKind)
        ' Or, not OrElse: the download form may still be open, or it may already have handed over
        ' to the intro.
        Assert.True(Application.OpenForms.OfType(Of frmDown).Any() Or Application.OpenForms.OfType(Of frmTestNeat1).Any())
        Assert.True(WaitFor(Function() Application.OpenForms.OfType(Of frmTestNeat1).Any()))
        ' The package named by the server's reply must end up in the tester folder.
        Assert.True(File.Exists(pExSaveLocation & "\neat_3.zip"))
        Application.OpenForms.OfType(Of frmTestNeat1).Single().Close()
    End Sub

    <Fact>
    Public Sub ErrorReplyShowsTheServersMessageAndNoDownload()
        Dim f As frmLogin = Login("홍길동", "WRONG")
        ' A second message box follows the server's own message, so the test waits until both are
        ' recorded before checking the first.
        WaitFor(Function() Shown.Count > 1)
        Assert.Equal("등록된 응시자가 아닙니다. 이름과 응시번호를 확인하십시오.", Shown(0))
        Assert.False(Application.OpenForms.OfType(Of frmDown).Any())
        f.Close()
    End Sub

    <Fact>
    Public Sub FailedDownloadSaysSoAndBringsTheLoginScreenBack()
        ' Login is skipped here; the download target is set directly to a file the server does not
        ' have.
        UseNewFolders()
        pWebDir = "down/"
        pWebFile = "none_1.zip"
        Shown.Clear()
        Call New frmDown().Show()
        Assert.True(WaitFor(Function() Application.OpenForms.OfType(Of frmLogin).Any()))
        Assert.StartsWith("시험 문제를 받지 못하였습니다.", Shown.Single())
        Assert.False(Application.OpenForms.OfType(Of frmDown).Any())
    End Sub

    <Fact>
    Public Sub ExamineeWhoSentIsRefused()
        ' N2026002 is refused with the same text that ExEndTests expects once an examinee has
        ' sent.
        Dim f As frmLogin = Login("이철수", "N2026002")
        Assert.Equal({"로그인이 거부 되었습니다. 이미 응시하였거나 유효기간이 지났습니다."}, Shown)
        f.Close()
    End Sub
End Class

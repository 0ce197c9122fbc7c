Imports System.Reflection
Imports FenraRio

Public Class LoginTests
    <Fact>
    Public Sub StartsOnFrmLoginWithTheSettingsOfThisMachine()
        Dim app As Object = FenraRio.My.MyProject.Application
        app.GetType().GetMethod("OnStartup", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(app, {New ApplicationServices.StartupEventArgs(New ObjectModel.ReadOnlyCollection(Of String)(New List(Of String)))})
        app.GetType().GetMethod("OnCreateMainForm", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(app, Nothing)
        Assert.IsType(Of frmLogin)(app.GetType().GetProperty("MainForm", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(app))
        Assert.Equal("http://127.0.0.1:8123/", phttpAdd)
        Assert.Equal(Path.Combine(Application.StartupPath, "fenrario\tester"), pExSaveLocation)
    End Sub

    <Fact>
    Public Sub EmptyFieldIsRefusedAndNothingIsSent()
        phttpAdd = "http://127.0.0.1:1/"
        Dim f As New frmLogin
        f.Show()
        f.txtUser.Text = "홍길동"
        Shown.Clear()
        Click(f.picOK)
        WaitFor(Function() Shown.Count > 0)
        Assert.Equal({"입력란이 비었습니다."}, Shown)
        f.Close()
    End Sub
End Class

Imports FenraRio

Public Class NeatTests
    Inherits FormTest
    ''' <summary>Logs in as an examinee of the stand-in server and waits for the section intro.</summary>
    Friend Shared Function LogIn(Of T As Form)(ByVal user As String, ByVal examid As String) As T
        UseNewFolders()
        pReTest = False
        pStepSe = 0
        Dim f As New frmLogin
        f.Show()
        f.txtUser.Text = user
        f.txtJumin1.Text = examid
        Click(f.picOK)
        Assert.True(WaitFor(Function() Application.OpenForms.OfType(Of T).Any()))
        Return Application.OpenForms.OfType(Of T).Single()
    End Function

    <Fact>
    Public Sub IntroShowsTheSectionTextOfTheDownloadedPackage()
        Dim f As frmTestNeat1 = LogIn(Of frmTestNeat1)("홍길동", "N2026001")
        WaitFor(Function() f.Web1.Document IsNot Nothing AndAlso f.Web1.Document.All.Count > 5, 5)
        Assert.Contains(f.Web1.Document.All.Cast(Of HtmlElement), Function(e) e.InnerText = "Reading: read each question and choose or write the answer.")
        Assert.Equal("reading", pSectionKind)
        f.Close()
    End Sub
End Class

Public Class NeatReadingTests
    Inherits FormTest

    ''' <summary>The page's WinForms view of its inputs (the stand-in engine's).</summary>
    Friend Shared Function Inputs(Of T As Control)(ByVal web As WebBrowser) As List(Of T)
        Return web.Controls(0).Controls.OfType(Of T).ToList()
    End Function

    Friend Shared Function StartReading() As frmTestNeat3
        Dim intro As frmTestNeat1 = NeatTests.LogIn(Of frmTestNeat1)("홍길동", "N2026001")
        Click(intro.picStart)
        Assert.True(WaitFor(Function() Application.OpenForms.OfType(Of frmTestNeat3).Any()))
        Dim f As frmTestNeat3 = Application.OpenForms.OfType(Of frmTestNeat3).Single()
        Click(f.picGoNext)
        Return f
    End Function

    <Fact>
    Public Sub RadioClickedInThePageIsWhatTheAnswerCheckStores()
        Dim f As frmTestNeat3 = StartReading()
        Click(Inputs(Of RadioButton)(f.Web1)(1))
        Click(f.picGoNext)
        Assert.Equal(Chr(15) & "2" & Chr(15) & Chr(16) & Chr(16) & Chr(17) & Chr(18), pQuAn(0))
    End Sub
End Class

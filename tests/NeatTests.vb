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

Imports FenraRio

Public Class ResumeTests
    Inherits FormTest

    <Fact>
    Public Sub ExamClosedInItsSecondSectionResumesThereWithTheFirstSectionsAnswers()
        NeatSectionTests.SitListening()
        ' The listening answer must be stored before the forms are closed.
        Assert.True(WaitFor(Function() pQuAn(5) <> ""))
        ' A copy is taken because LogIn sets pQuAn to Nothing and the resume reloads it.
        Dim saved() As String = CType(pQuAn.Clone(), String())
        Dispose()

        Dim intro As frmTestNeatRe = NeatTests.LogIn(Of frmTestNeatRe)("홍길동", "N2026001", retest:=True)
        ' pStepSe is 2, so the exam resumes at the second section.
        Assert.Equal(2, pStepSe)
        Assert.Equal(saved.Take(6), pQuAn.Take(6))
        Assert.Equal("listening", pSectionKind)
        Click(intro.picStart)
        Assert.True(WaitFor(Function() Application.OpenForms.OfType(Of frmExEnd).Any(), 60))
        ' The first five answers come through unchanged, and index 6 holds the new recording.
        Assert.Equal(saved.Take(5), pQuAn.Take(5))
        Assert.Equal("N2026001_7.mp3", pQuAn(6))
    End Sub

    <Fact>
    Public Sub RetestWithNoSavedProgressSaysSoAndUnticksTheBox()
        ' New, empty folders mean there is no saved progress to resume.
        UseNewFolders()
        Dim f As New frmLogin
        f.Show()
        f.txtUser.Text = "홍길동"
        f.txtJumin1.Text = "N2026001"
        f.chkReTest.Checked = True
        Shown.Clear()
        Click(f.picOK)
        Assert.Equal("재시험에 필요한 이전 정보가 없습니다. 체크를 해제하고 시험을 처음부터 시작하십시오.", Shown.Last())
        Assert.False(f.chkReTest.Checked)
        ' The retest is refused before any download starts.
        Assert.False(Application.OpenForms.OfType(Of frmDown).Any())
    End Sub
End Class

Imports FenraRio

Public Class PrevTests
    Inherits FormTest

    ''' <summary>Sits the ezt exam's speaking section in frmTestPrev2, up to the next intro.</summary>
    Friend Shared Sub SitSpeaking()
        ' G2026001 is an ezt examinee whose first section is speaking, so the intro comes up in
        ' frmTestPrev1.
        Dim intro As frmTestPrev1 = NeatTests.LogIn(Of frmTestPrev1)("김영희", "G2026001")
        Assert.Equal("speaking", pSectionKind)
        Click(intro.picStart)
        Assert.True(WaitFor(Function() Application.OpenForms.OfType(Of frmTestPrev2).Any()))
        Dim f As frmTestPrev2 = Application.OpenForms.OfType(Of frmTestPrev2).Single()
        ' The section's second clip plays after its last part.
        Assert.True(WaitFor(Function() f.wmpExam.URL = pExSaveLocation & "\temp\intro.wav", 60))
        Assert.True(WaitFor(Function() Application.OpenForms.OfType(Of frmTestPrev1).Any(), 60))
        Assert.Equal("reading", pSectionKind)
    End Sub

    ''' <summary>Then answers its reading section with a radio in frmTestPrev3.</summary>
    Friend Shared Sub SitExam()
        SitSpeaking()
        Click(Application.OpenForms.OfType(Of frmTestPrev1).Single().picStart)
        Assert.True(WaitFor(Function() Application.OpenForms.OfType(Of frmTestPrev3).Any()))
        Dim f As frmTestPrev3 = Application.OpenForms.OfType(Of frmTestPrev3).Single()
        Assert.True(WaitFor(Function() NeatReadingTests.Inputs(Of RadioButton)(f.Web1).Any()))
        ' One radio and no Next: the reading section ends by itself after intro.wav plays.
        Click(NeatReadingTests.Inputs(Of RadioButton)(f.Web1)(0))
        Assert.True(WaitFor(Function() f.wmpExam.URL = pExSaveLocation & "\temp\intro.wav", 60))
        Assert.True(WaitFor(Function() Application.OpenForms.OfType(Of frmExEnd).Any(), 60))
    End Sub

    <Fact>
    Public Sub EztExamRunsThroughThePrevFormsToTheEnd()
        SitExam()
        ' pQuAn(0) holds the first speaking question's recording, and pQuAn(3) holds the reading
        ' answer "1" from the first radio.
        Assert.Equal("G2026001_1.mp3", pQuAn(0))
        Assert.True(New FileInfo(pExSaveOutput & "\G2026001_1.mp3").Length > 0)
        Assert.Equal(Chr(15) & "1" & Chr(15) & Chr(16) & Chr(16), pQuAn(3))
    End Sub

    <Fact>
    Public Sub QuestionAfterAGroupIsAskedAndRecorded()
        SitSpeaking()
        ' The question after the group sits at index 2 but is recorded under the number 3.
        Assert.Equal("G2026001_3.mp3", pQuAn(2))
        Assert.True(File.Exists(pExSaveOutput & "\G2026001_3.mp3"))
    End Sub

    <Fact>
    Public Sub ListeningSectionOfFourteenPartsStartsAtItsFirstPart()
        ' For the eztG kind the section is shown in frmTestPrev3, and with fourteen parts
        ' btnPart11 is expected to be visible.
        Assert.True(NeatTests.StartFourteenParts(Of frmTestPrev3)("eztG", "G2026101").btnPart11.Visible)
    End Sub
End Class

Public Class PrevResumeTests
    Inherits FormTest

    <Fact>
    Public Sub EztExamClosedInTheMiddleResumesThroughFrmTestPrevRe()
        Dim intro As frmTestPrev1 = NeatTests.LogIn(Of frmTestPrev1)("김영희", "G2026001")
        Click(intro.picStart)
        ' The wait is for the progress file G2026001_111.nfo that the retest needs. Dispose then
        ' closes every form, as if the program were closed in the middle of the section.
        Assert.True(WaitFor(Function() File.Exists(pExSaveOutput & "\G2026001_111.nfo"), 30))
        Dispose()

        ' Because retest is True the folders are kept. pQuAn(0) is already restored from the saved
        ' progress before start is clicked.
        Dim again As frmTestPrevRe = NeatTests.LogIn(Of frmTestPrevRe)("김영희", "G2026001", retest:=True)
        Assert.Equal("G2026001_1.mp3", pQuAn(0))
        Assert.Equal("speaking", pSectionKind)
        Click(again.picStart)
        Assert.True(WaitFor(Function() Application.OpenForms.OfType(Of frmTestPrev1).Any(), 60))
        Assert.Equal("reading", pSectionKind)
        Assert.Equal("G2026001_1.mp3", pQuAn(0))
        ' The rest of the speaking section then runs and records question 3.
        Assert.True(WaitFor(Function() File.Exists(pExSaveOutput & "\G2026001_3.mp3")))
    End Sub
End Class

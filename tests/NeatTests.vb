Imports FenraRio

Public Class NeatTests
    Inherits FormTest
    ''' <summary>Logs in as an examinee of the stand-in server and waits for the section intro.</summary>
    Friend Shared Function LogIn(Of T As Form)(ByVal user As String, ByVal examid As String, Optional ByVal retest As Boolean = False) As T
        ' On a retest the folders of the earlier run are kept, because the saved progress in them
        ' is what gets resumed.
        If Not retest Then UseNewFolders()
        pReTest = False
        pUseFileName = ""
        ' These globals live for the whole test process. A previous test may have left answers,
        ' steps or exam data in them, so they are reset before each login.
        pQuAn = Nothing
        ' A new process's state: one exam per run of the program.
        pStepSe = 0
        pStepPa = 0
        pStepQu = 0
        ' A new DataSet keeps the previous test's exam XML from mixing with this one's.
        pExamxmlDS = New DataSet
        Dim f As New frmLogin
        f.Show()
        f.txtUser.Text = user
        f.txtJumin1.Text = examid
        ' With the box ticked the login takes the resume path, so T is a resume intro such as
        ' frmTestNeatRe or frmTestPrevRe.
        f.chkReTest.Checked = retest
        Click(f.picOK)
        ' One wait covers the whole chain: the login reply, the download and the opening of form
        ' T.
        Assert.True(WaitFor(Function() Application.OpenForms.OfType(Of T).Any()))
        Return Application.OpenForms.OfType(Of T).Single()
    End Function

    ''' <summary>Logs in an examinee of the kind to the test exam data/exams/parts.xml and starts its
    ''' section of 14 parts in T, up to its first part.</summary>
    Friend Shared Function StartFourteenParts(Of T As Form)(ByVal kind As String, ByVal examid As String) As T
        ' This adds an examinee at run time, named parts, whose Exam is parts and whose Sent is
        ' False so the login is accepted. Each caller passes its own exam number.
        ExamServer.Examinees.Add(<Examinee><Name>parts</Name><ExamNo><%= examid %></ExamNo><Kind><%= kind %></Kind><Level>LEVEL1</Level><Exam>parts</Exam><Pack>3</Pack><Sent>False</Sent></Examinee>)
        ' The intro's start button opens form T.
        Click(LogIn(Of frmTestNeat1)("parts", examid).picStart)
        Assert.True(WaitFor(Function() Application.OpenForms.OfType(Of T).Any()))
        Dim f As T = Application.OpenForms.OfType(Of T).Single()
        ' The wait lasts up to 5 seconds, until btnPart1 turns white; that colour is what the test
        ' takes as reaching the first part. Find searches all child controls, and (0) throws if
        ' there is no btnPart1.
        Assert.True(WaitFor(Function() f.Controls.Find("btnPart1", True)(0).ForeColor = Drawing.Color.White, 5))
        Return f
    End Function

    <Fact>
    Public Sub IntroShowsTheSectionTextOfTheDownloadedPackage()
        Dim f As frmTestNeat1 = LogIn(Of frmTestNeat1)("홍길동", "N2026001")
        ' Document stays Nothing until the page loads. The wait continues until it has more than
        ' five elements, for at most 5 seconds.
        WaitFor(Function() f.Web1.Document IsNot Nothing AndAlso f.Web1.Document.All.Count > 5, 5)
        Assert.Contains(f.Web1.Document.All.Cast(Of HtmlElement), Function(e) e.InnerText = "Reading: read each question and choose or write the answer.")
        ' pSectionKind comes from the downloaded package's first section.
        Assert.Equal("reading", pSectionKind)
        f.Close()
    End Sub
End Class

Public Class NeatReadingTests
    Inherits FormTest

    ''' <summary>The page's WinForms view of its inputs (the stand-in engine's).</summary>
    Friend Shared Function Inputs(Of T As Control)(ByVal web As WebBrowser) As List(Of T)
        ' The page's inputs are looked for exactly one level below the browser's own child
        ' controls; nothing deeper is searched.
        Return web.Controls.Cast(Of Control).SelectMany(Function(v) v.Controls.OfType(Of T)).ToList()
    End Function

    Friend Shared Function StartReading() As frmTestNeat3
        Dim intro As frmTestNeat1 = NeatTests.LogIn(Of frmTestNeat1)("홍길동", "N2026001")
        Click(intro.picStart)
        Assert.True(WaitFor(Function() Application.OpenForms.OfType(Of frmTestNeat3).Any()))
        Dim f As frmTestNeat3 = Application.OpenForms.OfType(Of frmTestNeat3).Single()
        ' The first Next leaves the section text for the first question. The wait is for that
        ' question's radios.
        Click(f.picGoNext)
        Assert.True(WaitFor(Function() Inputs(Of RadioButton)(f.Web1).Count > 0))
        Return f
    End Function

    <Fact>
    Public Sub RadioClickedInThePageIsWhatTheAnswerCheckStores()
        Dim f As frmTestNeat3 = StartReading()
        ' Index 1 is the second radio.
        Click(Inputs(Of RadioButton)(f.Web1)(1))
        Click(f.picGoNext)
        ' Moving on stores the first question's answer in pQuAn(0). Its first field, between the
        ' two Chr(15), holds "2" from the second radio.
        Assert.Equal(Chr(15) & "2" & Chr(15) & Chr(16) & Chr(16) & Chr(17) & Chr(18), pQuAn(0))
    End Sub

    Friend Shared Function Shows(ByVal f As frmTestNeat3, ByVal text As String) As Boolean
        Return f.Web1.Document.All.Cast(Of HtmlElement).Any(Function(e) e.InnerText.StartsWith(text))
    End Function

    <Fact>
    Public Sub TwoSavedWordsComeBackEachInItsOwnBox()
        Dim f As frmTestNeat3 = StartReading()
        ' The second question has two text boxes.
        Click(f.picGoNext)
        Assert.True(WaitFor(Function() Inputs(Of TextBox)(f.Web1).Count = 2))
        Inputs(Of TextBox)(f.Web1)(0).Text = "go"
        Inputs(Of TextBox)(f.Web1)(1).Text = "the"
        ' Leaving the question and coming back must refill each box with its own word, in order.
        Click(f.picGoPrev)
        Click(f.picGoNext)
        Assert.Equal({"go", "the"}, Inputs(Of TextBox)(f.Web1).Select(Function(t) t.Text))
        Click(f.picGoPrev)
        ' The radio field between the Chr(15) pair is empty here. Each word follows its own
        ' Chr(17).
        Assert.Equal(Chr(15) & Chr(15) & Chr(16) & Chr(16) & Chr(17) & "go" & Chr(17) & "the" & Chr(17) & Chr(18), pQuAn(1))
    End Sub

    <Fact>
    Public Sub NextFromTheLastQuestionOfAGroupGoesOnToTheQuestionAfterIt()
        Dim f As frmTestNeat3 = StartReading()
        ' Question 2, then the group, then the group's next page: after the third Next the page
        ' shows "3-4.".
        Click(f.picGoNext)
        Click(f.picGoNext)
        Click(f.picGoNext)
        Assert.True(Shows(f, "3-4."))
        ' Next from the group goes straight on to question 5. It does not open the message panel,
        ' which the last assert checks.
        Click(f.picGoNext)
        Assert.True(Shows(f, "5."))
        Click(f.picGoPrev)
        Assert.True(Shows(f, "3-4."))
        Click(f.picGoNext)
        Assert.True(Shows(f, "5."))
        Assert.False(f.panMessge.Visible)
    End Sub

    <Fact>
    Public Sub NextFromTheSecondQuestionOfAGroupMarksTheWholeGroupAnswered()
        Dim f As frmTestNeat3 = StartReading()
        Click(f.picGoNext)
        Click(f.picGoNext)
        ' btnQu2 switches to the group's second question. Only that one is answered, yet moving on
        ' must still turn btnQu1 white.
        Click(f.btnQu2)
        Click(Inputs(Of RadioButton)(f.Web1)(0))
        Click(f.picGoNext)
        Assert.True(Shows(f, "5."))
        Assert.Equal(Drawing.Color.White, f.btnQu1.ForeColor)
    End Sub

    <Fact>
    Public Sub SectionWhoseTimeRunsOutUnansweredClosesToTheNextIntro()
        Dim f As frmTestNeat3 = StartReading()
        ' The private field vTicksA is set to 1 by reflection; the test relies on this to make the
        ' section's time run out with nothing answered.
        f.GetType().GetField("vTicksA", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(f, 1)
        Assert.True(WaitFor(Function() Application.OpenForms.OfType(Of frmTestNeat1).Any()))
        ' The time running out leads to the next section's intro, which is listening.
        Assert.Equal("listening", pSectionKind)
    End Sub
End Class

Public Class NeatSectionTests
    Inherits FormTest

    ''' <summary>Answers the reading section (a radio, two words) and completes it.</summary>
    Friend Shared Sub SitReading()
        Dim f As frmTestNeat3 = NeatReadingTests.StartReading()
        ' The first radio answers question 1; Next then shows question 2's two word boxes.
        Click(NeatReadingTests.Inputs(Of RadioButton)(f.Web1)(0))
        Click(f.picGoNext)
        Dim boxes As List(Of TextBox) = NeatReadingTests.Inputs(Of TextBox)(f.Web1)
        boxes(0).Text = "go"
        boxes(1).Text = "the"
        ' picComplete asks for confirmation, picYes gives it, and picNextMsg closes the message
        ' and moves on.
        Click(f.picComplete)
        Click(f.picYes)
        Click(f.picNextMsg)
    End Sub

    <Fact>
    Public Sub ReadingSectionRunsToTheNextSectionsIntro()
        SitReading()
        Assert.True(WaitFor(Function() Application.OpenForms.OfType(Of frmTestNeat1).Any()))
        Assert.Equal("listening", pSectionKind)
        ' The first radio gives "1" in the first field.
        Assert.Equal(Chr(15) & "1" & Chr(15) & Chr(16) & Chr(16) & Chr(17) & Chr(18), pQuAn(0))
        Assert.Equal(Chr(15) & Chr(15) & Chr(16) & Chr(16) & Chr(17) & "go" & Chr(17) & "the" & Chr(17) & Chr(18), pQuAn(1))
        ' Completing the section writes its answers to N2026001_101.nfo in the output folder,
        ' which the send in ExEndTests later uploads.
        Assert.True(File.Exists(pExSaveOutput & "\N2026001_101.nfo"))
    End Sub

    ''' <summary>Sits the reading section, then answers the listening question with its second radio.</summary>
    Friend Shared Sub SitListening()
        SitReading()
        Assert.True(WaitFor(Function() Application.OpenForms.OfType(Of frmTestNeat1).Any()))
        Click(Application.OpenForms.OfType(Of frmTestNeat1).Single().picStart)
        Assert.True(WaitFor(Function() Application.OpenForms.OfType(Of frmTestNeat2).Any()))
        Dim f As frmTestNeat2 = Application.OpenForms.OfType(Of frmTestNeat2).Single()
        Assert.True(WaitFor(Function() NeatReadingTests.Inputs(Of RadioButton)(f.Web1).Any()))
        ' No Next is clicked after the radio: the listening section moves on by itself.
        Click(NeatReadingTests.Inputs(Of RadioButton)(f.Web1)(1))
    End Sub

    ''' <summary>Sits the NORBEVO exam from login to frmExEnd.</summary>
    Friend Shared Sub SitExam()
        SitListening()
        Dim f As frmTestNeat2 = Application.OpenForms.OfType(Of frmTestNeat2).Single()
        ' The section's second clip plays after its last part.
        Assert.True(WaitFor(Function() f.wmpExam.URL = pExSaveLocation & "\temp\intro.wav", 60))
        Assert.True(WaitFor(Function() Application.OpenForms.OfType(Of frmExEnd).Any(), 60))
    End Sub

    <Fact>
    Public Sub ListeningAndSpeakingSectionRecordsAndRunsToTheEnd()
        SitExam()
        ' pQuAn(5) holds the listening answer "2". pQuAn(6) holds the file name of the recording,
        ' which must not be empty.
        Assert.Equal(Chr(15) & "2" & Chr(15) & Chr(16) & Chr(16), pQuAn(5))
        Assert.Equal("N2026001_7.mp3", pQuAn(6))
        Assert.True(New FileInfo(pExSaveOutput & "\N2026001_7.mp3").Length > 0)
    End Sub

    <Fact>
    Public Sub ListeningSectionOfFourteenPartsStartsAtItsFirstPart()
        ' A distinct exam number keeps this examinee apart from N2026001. With fourteen parts,
        ' btnPart13 is expected to be visible.
        Assert.True(NeatTests.StartFourteenParts(Of frmTestNeat2)("NORBEVO", "N2026101").btnPart13.Visible)
    End Sub
End Class

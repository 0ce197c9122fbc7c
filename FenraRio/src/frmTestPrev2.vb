' Runs one section of a timed exam on a form. Parts and questions come from the three tables of
' pExamxmlDS; their fields are decoded with vSec, the text is written as HTML into Web1, and clips
' play in wmpExam. Control moves as a chain of events. ChangPart shows a part and its intro clip,
' then timQuStart calls ChangQu. Each question runs an optional clip, a first countdown
' (timTimeB), an optional sub-clip, then CamCapStart and a second countdown (timTimeA), and
' timNext or picNext_Click saves the answer and calls ChangQu again. Answers go to pQuAn and,
' encoded, to the QuestionAn column, and speaking answers are recorded with NAudio. The counters
' vPaN, vQuN, vQuNs and vQuAllN and the shared pStepPa and pStepQu must move together, because
' every answer slot is computed from them.
Imports System.Security.Cryptography
Imports System.Timers
Imports System.Windows.Forms
Imports NAudio.Wave

Public Class frmTestPrev2
    Inherits System.Windows.Forms.Form

#Region "Member Variables"
    ''' <summary>
    ''' Recorder and WAV writer for the current speaking question; both are created together in
    ''' CamCapStart and released in waveIn_FinishedRecording or when the form closes.
    ''' </summary>
    Dim vRecwaveIn As WaveIn
    Dim vWriter As WaveFileWriter
    ''' <summary>
    ''' True while vRecwaveIn is recording, so picNext_Click calls StopRecording only once per
    ''' question.
    ''' </summary>
    Dim vRecBool As Boolean

    'Declare DataView variable
    Dim dgViewSe As Data.DataView = New DataView 'Create a DataView object
    ''' <summary>
    ''' Each view is set in Load to a table's DefaultView, so a RowFilter set here filters that
    ''' table's default view; filters used only for counting are cleared right after, and rows
    ''' addressed by index through .Table.Rows ignore the filter.
    ''' </summary>
    Dim dgViewPa As Data.DataView = New DataView 'Create a DataView object
    Dim dgViewQu As Data.DataView = New DataView 'Create a DataView object

    'Declare 변수
    Dim vNowPQ As Integer 'Currently shown Exam
    ''' <summary>
    ''' 1-based position of the current part within the section; ChangPart raises it and treats any
    ''' value past vPartCount or 11 as the end of the section.
    ''' </summary>
    Dim vPaN As Integer 'Curr Part Number
    ''' <summary>
    ''' 1-based position of the shown question within the current part, in display order; 0 between
    ''' parts.
    ''' </summary>
    Dim vQuN As Integer 'Curr Question Number
    ''' <summary>
    ''' Running question number within the section, used as the caption of the question buttons;
    ''' ChangPart resets it to the number of questions in earlier parts.
    ''' </summary>
    Dim vQuNs As Integer 'Curr ALLQ Number
    ''' <summary>
    ''' Questions in the current part plus all earlier parts of the section, so vQuAllN - vQuCount
    ''' is the section offset of this part's first question.
    ''' </summary>
    Dim vQuAllN As Integer 'Curr Section All Q Number
    ''' <summary>
    ''' The question's two times in seconds, read in ChangQu; B is counted down by timTimeB before
    ''' recording and A by timTimeA after CamCapStart.
    ''' </summary>
    Dim vQuTimeA As Integer
    Dim vQuTimeB As Integer
    Dim vQuTimeAS As String
    Dim vQuTimeBS As String
    ''' <summary>
    ''' Tick counters, ten per counted second: a 30-second time starts at 300, and the seconds value
    ''' drops each time the counter reaches a multiple of ten.
    ''' </summary>
    Dim vTicksA As Integer
    Dim vTicksB As Integer
    ''' <summary>
    ''' WAV file name of the current speaking answer, built from pExamID and pStepQu, e.g.
    ''' ID_12.wav; the stored answer uses the same name ending in .mp3.
    ''' </summary>
    Dim vQuAn As String

    Dim vPartCount As Integer
    ''' <summary>
    ''' Set by ChangPart to the number of questions in the current part, which is also how many
    ''' question buttons are shown and the length of vRandList.
    ''' </summary>
    Dim vQuCount As Integer 'Total number of Question in BTA's
    ''' <summary>
    ''' Counts shown on panMsg before timNext moves on: 1 for the general kind, otherwise 3.
    ''' </summary>
    Dim vNextCount As Integer
    ''' <summary>
    ''' How many part clips have ended: after the first the questions start, after the second the
    ''' next part starts.
    ''' </summary>
    Dim vPartPlayN As Integer
    ''' <summary>
    ''' Index into vListExam of the question clip to play after the first one has ended.
    ''' </summary>
    Dim vExamPlayN As Integer

    ''' <summary>
    ''' Blink state of the microphone icon, toggled by timVoice.
    ''' </summary>
    Dim vRecOn As Boolean

    'Declare Security Variable
    Dim vSec As New securecode.clsSecure

    ''' <summary>
    ''' The part's PartRan value; only the exact string True shuffles the question order.
    ''' </summary>
    Dim vQuRandom As String
    ''' <summary>
    ''' Display order of the part's questions: vRandList(i) is the 1-based row, within the
    ''' part-filtered question view, of the question shown at position i+1.
    ''' </summary>
    Dim vRandList As Integer()

    ''' <summary>
    ''' Key passed to vSec with every field decoded from the current part or question row; each row
    ''' carries its own.
    ''' </summary>
    Dim vPartSecCode As String
    Dim vExamSecCode As String
    ''' <summary>
    ''' Decoded, lower-cased question style; any value containing speak makes the question a
    ''' recorded one.
    ''' </summary>
    Dim vExamStyle As String

    ''' <summary>
    ''' Question count of each part of the section, indexed by part position and filled once in
    ''' Load.
    ''' </summary>
    Dim vPartCounts() As Integer

    ''' <summary>
    ''' Chosen by SectEnd: True sends the user on to frmTestPrev1, False to frmExEnd.
    ''' </summary>
    Dim vPrevBool As Boolean

    Dim clsAudio As New clsAudios
    Private clsWebTag As New clsWebTag

    ''' <summary>
    ''' File path queues: vListSect holds the section's closing clip, vListPart the part's clips and
    ''' vListExam up to two question clips; they are used here only as lists of paths.
    ''' </summary>
    Dim vListSect As New ListBox
    Dim vListPart As New ListBox
    Dim vListExam As New ListBox

    Dim vOldStepPa As Integer
    ''' <summary>
    ''' Index in pQuAn and in table 3 of the section's first question; every answer slot is
    ''' vOldStepQu plus a section offset.
    ''' </summary>
    Dim vOldStepQu As Integer

    ''' <summary>
    ''' Group size of the current question (vmStyle) and its position in the group (vmStyle2); a
    ''' size above 1 makes one answer fill several consecutive slots.
    ''' </summary>
    Dim vmStyle As Integer
    Dim vmStyle2 As Integer
    Dim vmStyleOld As Integer

    ''' <summary>
    ''' Part wait in seconds from PartTime; it sets timQuStart's interval.
    ''' </summary>
    Dim vPartTime As Long
    ''' <summary>
    ''' True when the question has a third clip queued in wmpQuView, played once just before
    ''' recording starts.
    ''' </summary>
    Dim vSubMovie As Boolean

    ''' <summary>
    ''' Window of the loaded page, held WithEvents so its script errors can be swallowed.
    ''' </summary>
    Private WithEvents ScriptWindow As HtmlWindow
#End Region

#Region "HTML Script Error Events"
    Private Sub ScriptWindow_Error(ByVal sender As Object, ByVal e As System.Windows.Forms.HtmlElementErrorEventArgs) Handles ScriptWindow.Error
        ' Marking the error handled keeps script errors in exam pages from raising dialogs.
        e.Handled = True
    End Sub
    Private Sub SuppressScriptErrors()
        If Not Web1.Document Is Nothing Then
            ScriptWindow = Web1.Document.Window
        End If
    End Sub
    ''' <summary>
    ''' The document window is replaced on each navigation, so the error handler is reattached to
    ''' the new one here.
    ''' </summary>
    Private Sub web1_Navigated(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserNavigatedEventArgs) Handles Web1.Navigated
        If Not Web1.Document Is Nothing Then
            ScriptWindow = Web1.Document.Window
        End If
    End Sub
#End Region

#Region "Form Events"
    Private Sub frmTestPrev2_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Errors are ignored so the form always finishes closing even if the recorder was already
        ' released.
        On Error Resume Next
        vSec = Nothing
        ' vWriter is only created together with vRecwaveIn in CamCapStart, so this one check
        ' covers both.
        If Not vRecwaveIn Is Nothing Then
            vWriter.Dispose()
            vWriter.Close()
            vRecwaveIn.Dispose()
        End If
        clsAudio = Nothing
        Me.clsWebTag = Nothing
    End Sub
    Private Sub frmTestPrev2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The eleven part buttons; a section shows at most 11 parts.
        Dim vButtonS(10) As Button
        Try
            Me.Cursor = Cursors.WaitCursor
            ' Center the frame and both message panels on the form.
            panFrame.Left = ((Me.Width - panFrame.Width) / 2)
            panFrame.Top = ((Me.Height - panFrame.Height) / 2)
            panMsg.Left = ((Me.Width - panMsg.Width) / 2)
            panMsg.Top = ((Me.Height - panMsg.Height) / 2)
            panMessge.Left = ((Me.Width - panMessge.Width) / 2)
            panMessge.Top = ((Me.Height - panMessge.Height) / 2)
            panMsg.Visible = False
            panMessge.Visible = False

            lblPart.Text = "NORBEVO 모의시험"
            lblKind.Text = pNorbevoKind & " " & pKind
            lblKor_Name.Text = pUserName
            ' Only the first 8 characters of the exam ID are shown, followed by an asterisk.
            lblJumin.Text = Strings.Left(pExamID, 8) & "*"

            panFrame.Visible = True

            ' Loading a blank page and pumping messages makes Web1.Document exist before ChangPart
            ' writes into it.
            Web1.Navigate("about:blank")
            Application.DoEvents()

            CamSet()
            vButtonS(0) = btnPart1
            vButtonS(1) = btnPart2
            vButtonS(2) = btnPart3
            vButtonS(3) = btnPart4
            vButtonS(4) = btnPart5
            vButtonS(5) = btnPart6
            vButtonS(6) = btnPart7
            vButtonS(7) = btnPart8
            vButtonS(8) = btnPart9
            vButtonS(9) = btnPart10
            vButtonS(10) = btnPart11

            ' Tables 1, 2 and 3 of the exam data hold sections, parts and questions; pStepSe is
            ' the 1-based section number.
            dgViewSe = pExamxmlDS.Tables(1).DefaultView
            dgViewPa = pExamxmlDS.Tables(2).DefaultView
            dgViewQu = pExamxmlDS.Tables(3).DefaultView

            Dim X As Integer

            Dim vSeTitle As String = LCase(vSec.secDeCode(dgViewSe.Table.Rows(pStepSe - 1).Item("SectionSecCode").ToString, dgViewSe.Table.Rows(pStepSe - 1).Item("SectionmKind").ToString, pCerCode))

            ' Parts of this section have section_id equal to pStepSe - 1; their count decides how
            ' many part buttons appear.
            dgViewPa.RowFilter = "section_id=" & (pStepSe - 1)
            vPartCount = dgViewPa.Count
            dgViewPa.RowFilter = ""
            ReDim vPartCounts(vPartCount - 1)

            For X = 0 To vPartCount - 1
                ' There are only eleven buttons, so the loop stops after X = 10.
                If X > 10 Then
                    Exit For
                End If
                ' When resuming, parts before pStepPaN are drawn as done.
                If pReTest = True And X < pStepPaN Then
                    vButtonS(X).BackgroundImage = picPartOn.Image
                    vButtonS(X).ForeColor = Color.White
                Else
                    vButtonS(X).BackgroundImage = picPartOff.Image
                    vButtonS(X).ForeColor = Color.Black
                End If
                vButtonS(X).Visible = True
            Next X

            vNowPQ = 0
            vQuNs = 0
            vQuN = 0
            vOldStepQu = pStepQu
            ' Resume path: pStepPa and pStepPaN point at the part to restart, so the first part id
            ' is pStepPa - pStepPaN, and both are stepped back by one because ChangPart steps them
            ' forward before use.
            If pReTest = True Then
                For X = 0 To vPartCount - 1
                    dgViewQu.RowFilter = "part_id=" & pStepPa - pStepPaN + X
                    vPartCounts(X) = dgViewQu.Count
                    dgViewQu.RowFilter = ""
                Next X
                pStepPa = pStepPa - 1
                vPaN = pStepPaN - 1

                ' vQuNs becomes the number of section questions in the parts before the resumed
                ' one.
                For X = 0 To vPaN - 1
                    vQuNs = vQuNs + vPartCounts(X)
                Next X

                ' If pStepQu is above pStepQuNS, the difference becomes the base vOldStepQu and
                ' pStepQu moves past the earlier parts; e.g. pStepQu 25, pStepQuNS 20 and vQuNs 6
                ' give vOldStepQu 5 and pStepQu 11. Otherwise the base is 0 and pStepQu equals
                ' vQuNs.
                If pStepQu > pStepQuNS Then
                    pStepQu = pStepQu - pStepQuNS
                    vOldStepQu = pStepQu
                    pStepQu = pStepQu + vQuNs
                Else
                    pStepQu = vQuNs
                    vOldStepQu = 0
                End If
                pReTest = False
            Else
                ' Fresh start: pStepPa is the part_id of the section's first part, and vOldStepQu
                ' keeps the incoming pStepQu as the section base.
                For X = 0 To vPartCount - 1
                    dgViewQu.RowFilter = "part_id=" & pStepPa + X
                    vPartCounts(X) = dgViewQu.Count
                    dgViewQu.RowFilter = ""
                Next X
            End If

            Dim vMovieP As String

            ' SectionMovie is a comma-separated list; only its second entry, if not blank, is
            ' queued as the clip played after the last part.
            vMovieP = vSec.secDeCode(dgViewSe.Table.Rows(pStepSe - 1).Item("SectionSecCode").ToString, dgViewSe.Table.Rows(pStepSe - 1).Item("SectionMovie").ToString, pCerCode)

            Dim vMovieS() As String
            vMovieS = Split(vMovieP, ",")

            If vMovieS.Length > 1 Then
                If vMovieS.Length > 1 Then
                    If Trim(vMovieS(1)) <> "" Then
                        vListSect.Items.Add(pExSaveLocation & "\temp\" & Trim(vMovieS(1)))
                    End If
                End If
            End If
            Me.Cursor = Cursors.Default
            ' Starts the first or the resumed part.
            ChangPart()
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MsgBox("(200)알 수 없는 에러가 발생했습니다. Alt-F4를 눌러 강제 종료 하세요.", vbCritical, "에러")
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Moves to the next part: shows its text, builds its question order and buttons, and starts
    ''' either its intro clip or timQuStart, both of which lead to ChangQu.
    ''' </summary>
    Private Sub ChangPart()
        On Error Resume Next
        If wmpExam.playState <> WMPLib.WMPPlayState.wmppsStopped Then
            wmpExam.Ctlcontrols.stop()
        End If
        ' 1 marks part clips for wmpExam_PlayStateChange, 3 marks the section clip, and ChangQu
        ' sets 2 for question clips.
        vNowPQ = 1
        pStepPa = pStepPa + 1
        vPaN = vPaN + 1
        ' Past the last part or the eleventh: play the section's closing clip, whose end calls
        ' SectEnd, or call SectEnd at once.
        If vPaN > vPartCount Or vPaN > 11 Or vPaN < 1 Then
            If vListSect.Items.Count > 0 Then
                vNowPQ = 3
                wmpExam.URL = vListSect.Items(0)
                wmpExam.Ctlcontrols.play()
            Else
                SectEnd()
            End If
            Exit Sub
        End If

        dgViewQu.RowFilter = ""
        ' pStepPa was just raised, so part_id pStepPa - 1 and table row pStepPa - 1 are the same
        ' part; this filter stays on while the part runs, because ChangQu reads its rows from this
        ' view.
        dgViewQu.RowFilter = "part_id=" & pStepPa - 1

        Dim vButtonP(10) As Button
        Dim vButtonQ(17) As Button

        vButtonP(0) = btnPart1
        vButtonP(1) = btnPart2
        vButtonP(2) = btnPart3
        vButtonP(3) = btnPart4
        vButtonP(4) = btnPart5
        vButtonP(5) = btnPart6
        vButtonP(6) = btnPart7
        vButtonP(7) = btnPart8
        vButtonP(8) = btnPart9
        vButtonP(9) = btnPart10
        vButtonP(10) = btnPart11

        vButtonP(vPaN - 1).BackgroundImage = picPartOn.Image
        vButtonP(vPaN - 1).ForeColor = Color.White
        vPartSecCode = dgViewPa.Table.Rows(pStepPa - 1).Item("PartSecCode").ToString
        ' PartTime is decoded to seconds; e.g. 5 gives a 5000 ms wait, while 0 or a non-number
        ' falls back to 3000 ms.
        vPartTime = Val(vSec.secDeCode(vPartSecCode, dgViewPa.Table.Rows(pStepPa - 1).Item("PartTime").ToString, pCerCode))

        If vPartTime > 0 Then
            timQuStart.Interval = vPartTime * 1000
        Else
            timQuStart.Interval = 3000
        End If

        ' Replace the browser page with the part's decoded text, wrapped by clsWebTag.WebTag.
        Web1.Document.OpenNew(True)
        Web1.Document.Write(clsWebTag.WebTag(vSec.secDeCode(vPartSecCode, dgViewPa.Table.Rows(pStepPa - 1).Item("PartText").ToString, pCerCode)))

        vQuRandom = dgViewPa.Table.Rows(pStepPa - 1).Item("PartRan").ToString

        vQuCount = dgViewQu.Count
        vQuAllN = 0

        Dim X As Integer
        ' Includes the current part, so vQuAllN is the section offset just past this part.
        For X = 0 To vPaN - 1
            vQuAllN = vQuAllN + vPartCounts(X)
        Next

        Dim vRand As New Random

        ReDim vRandList(vQuCount - 1)

        Dim X2, Y2, Z2 As Integer
        Dim Check As Boolean
        'Check Random or Not
        If vQuRandom = "True" Then
            ' Draw numbers from 1 to vQuCount and keep each one only if not already taken, until
            ' all slots are filled; a 3-question part might give 2, 3, 1. Unfilled slots hold 0,
            ' which no draw matches.
            X2 = 0
            Do While X2 < vQuCount
                Check = True
                Z2 = vRand.Next(1, vQuCount + 1)
                For Y2 = 0 To X2
                    If vRandList(Y2) = Z2 Then
                        Check = False
                        Exit For
                    End If
                Next Y2
                If Check = True Then
                    vRandList(X2) = Z2
                    X2 = X2 + 1
                End If
            Loop
        Else
            ' Unshuffled order is simply 1, 2, ..., vQuCount.
            For Z2 = 0 To vQuCount - 1
                vRandList(Z2) = Z2 + 1
            Next
        End If

        vListPart.Items.Clear()
        vPartPlayN = 0
        Dim vMoviePart As String
        ' PartMovie is a comma-separated list of file names in the temp folder; blank entries are
        ' skipped. The first clip plays now and the second, if any, is played by ChangQu after the
        ' last question.
        vMoviePart = vSec.secDeCode(vPartSecCode, dgViewPa.Table.Rows(pStepPa - 1).Item("PartMovie").ToString, pCerCode)

        If vMoviePart <> "" Then
            Dim vPartMovie() As String

            vPartMovie = Split(vMoviePart, ",")
            vMoviePart = ""

            For X2 = 0 To vPartMovie.Length - 1
                If vPartMovie(X2) <> "" Then
                    vListPart.Items.Add(pExSaveLocation & "\temp\" & vPartMovie(X2))
                    If vMoviePart = "" Then vMoviePart = vPartMovie(X2)
                End If
            Next
        End If

        If vListPart.Items.Count > 0 Then
            wmpExam.URL = vListPart.Items(0)
            wmpExam.Ctlcontrols.play()
        Else
            ' With no clip, the timer alone starts the first question after the part wait.
            timQuStart.Enabled = True
        End If

        vButtonQ(0) = btnQu1
        vButtonQ(1) = btnQu2
        vButtonQ(2) = btnQu3
        vButtonQ(3) = btnQu4
        vButtonQ(4) = btnQu5
        vButtonQ(5) = btnQu6
        vButtonQ(6) = btnQu7
        vButtonQ(7) = btnQu8
        vButtonQ(8) = btnQu9
        vButtonQ(9) = btnQu10
        vButtonQ(10) = btnQu11
        vButtonQ(11) = btnQu12
        vButtonQ(12) = btnQu13
        vButtonQ(13) = btnQu14
        vButtonQ(14) = btnQu15
        vButtonQ(15) = btnQu16
        vButtonQ(16) = btnQu17
        vButtonQ(17) = btnQu18

        ' Number of section questions before this part, so the button captions continue the
        ' section's numbering.
        vQuNs = vQuAllN - vQuCount

        For X = 0 To vButtonQ.Length - 1
            If X < vQuCount Then
                vButtonQ(X).Visible = True
                Dim vLoc As Integer

                ' Button X shows running number vQuNs + X + 1 but maps to the shuffled question
                ' vRandList(X); e.g. vQuAllN 10, vQuCount 4 and vRandList(0) 3 give slot 8, and
                ' the button is drawn as answered if pQuAn holds text there.
                vButtonQ(X).Text = vQuNs + X + 1
                vLoc = vQuAllN - vQuCount + vRandList(X) - 1

                If pQuAn(vOldStepQu + vLoc) <> "" Then
                    vButtonQ(X).BackgroundImage = picQuOn.Image
                    vButtonQ(X).ForeColor = Color.White
                Else
                    vButtonQ(X).BackgroundImage = picQuOff.Image
                    vButtonQ(X).ForeColor = Color.Black
                End If
            Else
                vButtonQ(X).Visible = False
            End If
        Next X
        panExam.Visible = True

    End Sub

    ''' <summary>
    ''' Advances to the next question of the part in display order, shows it, prepares its answer
    ''' slot and timers, and starts its first step; past the last question it hands control back to
    ''' the part.
    ''' </summary>
    Private Sub ChangQu()
        On Error Resume Next
        If wmpExam.playState <> WMPLib.WMPPlayState.wmppsStopped Then
            wmpExam.Ctlcontrols.stop()
        End If
        vNowPQ = 2 '문제를 보여주고 있다는 표시
        pStepQu = pStepQu + 1
        vQuN = vQuN + 1 '현재 문항번호 1증가
        vQuNs = vQuNs + 1 '현재 문항번호 1증가

        ' No question left: undo the counters, then either play the part's second clip (vPartPlayN
        ' is 1 by now) or go straight to the next part.
        If vQuN < 1 Or vQuN > vQuCount Then
            pStepQu = pStepQu - 1
            vQuNs = vQuNs - 1
            vQuN = 0

            If vListPart.Items.Count > 1 Then
                vNowPQ = 1
                wmpExam.URL = vListPart.Items(vPartPlayN)
                wmpExam.Ctlcontrols.play()
            Else
                ChangPart()
            End If
            Exit Sub

        End If
        Dim X As Integer
        Dim vArray As WMPLib.IWMPPlaylist
        Dim vButton(17) As Button

        vButton(0) = btnQu1
        vButton(1) = btnQu2
        vButton(2) = btnQu3
        vButton(3) = btnQu4
        vButton(4) = btnQu5
        vButton(5) = btnQu6
        vButton(6) = btnQu7
        vButton(7) = btnQu8
        vButton(8) = btnQu9
        vButton(9) = btnQu10
        vButton(10) = btnQu11
        vButton(11) = btnQu12
        vButton(12) = btnQu13
        vButton(13) = btnQu14
        vButton(14) = btnQu15
        vButton(15) = btnQu16
        vButton(16) = btnQu17
        vButton(17) = btnQu18

        vButton(vQuN - 1).BackgroundImage = picQuOn.Image
        vButton(vQuN - 1).ForeColor = Color.White

        ' vRandList maps the display position to a 1-based row of the part-filtered view; every
        ' field below comes from that row and is decoded with its QuestionSecCode.
        vExamSecCode = dgViewQu.Item(vRandList(vQuN - 1) - 1).Item("QuestionSecCode").ToString

        Web1.Document.OpenNew(True)
        Web1.Document.Write(clsWebTag.WebTag(vSec.secDeCode(vExamSecCode, dgViewQu.Item(vRandList(vQuN - 1) - 1).Item("QuestionText").ToString, pCerCode)))

        vExamStyle = LCase(vSec.secDeCode(vExamSecCode, dgViewQu.Item(vRandList(vQuN - 1) - 1).Item("QuestionStyle").ToString, pCerCode))
        ' Both times are seconds turned into ticks at ten per second, so a 20-second time gives a
        ' full bar of 200.
        vQuTimeA = vSec.secDeCode(vExamSecCode, dgViewQu.Item(vRandList(vQuN - 1) - 1).Item("QuestionTimeA").ToString, pCerCode)
        vQuTimeB = vSec.secDeCode(vExamSecCode, dgViewQu.Item(vRandList(vQuN - 1) - 1).Item("QuestionTimeB").ToString, pCerCode)
        vmStyle = Val(dgViewQu.Item(vRandList(vQuN - 1) - 1).Item("QuestionmStyle").ToString)
        vmStyle2 = Val(dgViewQu.Item(vRandList(vQuN - 1) - 1).Item("QuestionmStyle2").ToString)
        vTicksB = vQuTimeB * 10
        ' A zero B time hides its bar, and the flow then skips the first countdown.
        If vQuTimeB > 0 Then
            pBar2.Maximum = vQuTimeB * 10
            pBar2.Value = vQuTimeB * 10
            pBar2.Visible = True
        Else
            pBar2.Maximum = 0
            pBar2.Value = 0
            pBar2.Visible = False
        End If

        vTicksA = vQuTimeA * 10
        lblTimerA.Text = TimeConvert(vQuTimeA)
        pbar1.Maximum = vQuTimeA * 10
        pbar1.Value = vQuTimeA * 10

        ' X is the question's section offset, the same formula as in ChangPart, so
        ' pQuAn(vOldStepQu + X) is its answer slot.
        X = vQuAllN - vQuCount + vRandList(vQuN - 1) - 1
        If vExamStyle <> "" Then
            ' A speaking answer is known before recording: its slot gets the .mp3 file name, e.g.
            ' ID_12.mp3, also encoded into QuestionAn; any other style clears the slot until
            ' AnCheck fills it.
            If InStr(vExamStyle, "speak") > 0 Then
                vQuAn = pExamID & "_" & pStepQu & ".wav"
                pQuAn(vOldStepQu + X) = Replace(vQuAn, ".wav", ".mp3")
                pExamxmlDS.Tables(3).Rows(vOldStepQu + X).Item("QuestionAn") = vSec.secInCode(vExamSecCode, pQuAn(vOldStepQu + X), pCerCode)
            Else
                pQuAn(vOldStepQu + X) = ""
                pExamxmlDS.Tables(3).Rows(vOldStepQu + X).Item("QuestionAn") = ""
            End If
        Else
            pQuAn(vOldStepQu + X) = ""
            pExamxmlDS.Tables(3).Rows(vOldStepQu + X).Item("QuestionAn") = ""
        End If

        ' QuestionMovie: its first two entries play in wmpExam, before and after the B countdown;
        ' a third entry goes into wmpQuView's own playlist and plays just before recording.
        vListExam.Items.Clear()
        vSubMovie = False
        vExamPlayN = 0
        Dim vMovieExam As String
        vMovieExam = vSec.secDeCode(vExamSecCode, dgViewQu.Item(vRandList(vQuN - 1) - 1).Item("QuestionMovie").ToString, pCerCode)

        If vMovieExam <> "" Then
            Dim vExamMovie() As String

            vExamMovie = Split(vMovieExam, ",")
            vMovieExam = ""
            For X = 0 To vExamMovie.Length - 1
                If X < 2 Then
                    If vExamMovie(X) <> "" Then
                        vListExam.Items.Add(pExSaveLocation & "\temp\" & vExamMovie(X))
                        If vMovieExam = "" Then vMovieExam = vExamMovie(X)
                    End If
                End If
            Next
            If vExamMovie.Length > 2 AndAlso vExamMovie(2) <> "" Then
                wmpQuView.currentPlaylist.clear()
                vArray = wmpQuView.newPlaylist("QuSubs", "")
                vArray.appendItem(wmpQuView.newMedia(pExSaveLocation & "\temp\" & vExamMovie(2)))
                wmpQuView.currentPlaylist = vArray
                vSubMovie = True
            End If
        End If

        ' Start the first step: the first clip, else countdown B, else the sub-clip, else
        ' recording.
        If vListExam.Items.Count > 0 Then
            wmpExam.URL = vListExam.Items(0)
            wmpExam.Ctlcontrols.play()
        Else
            If vQuTimeB > 0 Then
                timTimeB.Enabled = True
            Else
                If vSubMovie = True Then
                    vSubMovie = False
                    wmpQuView.Visible = True
                    wmpQuView.Ctlcontrols.play()
                Else
                    CamCapStart()
                End If
            End If
        End If

    End Sub

#Region "Video Part"
    ''' <summary>
    ''' One-shot: the part wait or the intro clip has ended, so the first question is shown.
    ''' </summary>
    Private Sub timQuStart_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timQuStart.Tick
        timQuStart.Enabled = False
        ChangQu()
    End Sub

    ''' <summary>
    ''' Moves the flow on when a wmpExam clip ends; vNowPQ tells which kind of clip it was.
    ''' </summary>
    Private Sub wmpExam_PlayStateChange(ByVal sender As Object, ByVal e As AxWMPLib._WMPOCXEvents_PlayStateChangeEvent) Handles wmpExam.PlayStateChange
        On Error GoTo L0
        Select Case e.newState
            Case WMPLib.WMPPlayState.wmppsReady
                Exit Sub
            Case WMPLib.WMPPlayState.wmppsMediaEnded
                wmpExam.Ctlcontrols.stop()
                If vNowPQ = 1 Then
                    ' Part clip: after the intro, wait on timQuStart; after the closing clip, go
                    ' to the next part.
                    vPartPlayN = vPartPlayN + 1
                    If vPartPlayN = 1 Then
                        timQuStart.Enabled = True
                    Else
                        ChangPart()
                    End If
                ElseIf vNowPQ = 2 Then
                    ' Question clip: countdown B if its time is still above zero, else the
                    ' sub-clip or recording. Once B has run, vQuTimeB is 0, so the second clip's
                    ' end leads on to recording.
                    vExamPlayN = vExamPlayN + 1
                    If vQuTimeB > 0 Then
                        timTimeB.Enabled = True
                    Else
                        If vSubMovie = True Then
                            vSubMovie = False
                            wmpQuView.Visible = True
                            wmpQuView.Ctlcontrols.play()
                        Else
                            CamCapStart()
                        End If
                    End If
                Else
                    ' Any other value (3) means the section's closing clip ended.
                    SectEnd()
                End If
            Case WMPLib.WMPPlayState.wmppsTransitioning
        End Select

        Exit Sub

L0:
        MsgBox("(201)알 수 없는 에러가 발생했습니다. Alt-F4를 눌러 강제 종료 하세요.", vbCritical, "에러")
    End Sub

    ''' <summary>
    ''' Counts B down: the tick count falls by one per tick and the seconds value by one per ten
    ''' ticks.
    ''' </summary>
    Private Sub timTimeB_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timTimeB.Tick
        Dim ex As Exception
        Try
            'Time second
            vTicksB = vTicksB - 1
            If vTicksB <= 0 Then
                vTicksB = 0
                vQuTimeB = 0
            ElseIf vTicksB Mod 10 = 0 Then
                vQuTimeB = vQuTimeB - 1
            End If

            Application.DoEvents()

            pBar2.Value = vTicksB
            Application.DoEvents()

            ' At zero, play the second question clip if there is one (vExamPlayN is 1 by then),
            ' else go on to the sub-clip or recording.
            If vTicksB = 0 Then
                timTimeB.Enabled = False
                If vListExam.Items.Count > 1 Then
                    wmpExam.URL = vListExam.Items(vExamPlayN)
                    wmpExam.Ctlcontrols.play()
                Else
                    If vSubMovie = True Then
                        vSubMovie = False
                        wmpQuView.Visible = True
                        wmpQuView.Ctlcontrols.play()
                    Else
                        CamCapStart()
                    End If
                End If

            ElseIf vTicksB = 50 Then
                ' At 50 ticks, five counted seconds before the end, the bar turns red.
                pBar2.ForeColor = Color.Red
            End If
        Catch ex
        End Try


    End Sub

    ''' <summary>
    ''' When the sub-clip ends, it is hidden and recording begins.
    ''' </summary>
    Private Sub wmpQuView_PlayStateChange(ByVal sender As Object, ByVal e As AxWMPLib._WMPOCXEvents_PlayStateChangeEvent) Handles wmpQuView.PlayStateChange
        Select Case e.newState
            Case WMPLib.WMPPlayState.wmppsMediaEnded
                wmpQuView.Visible = False
                CamCapStart()
        End Select
    End Sub

#End Region

#Region "Camera & Audio Part"
    Private Sub CamSet()
    End Sub
    ''' <summary>
    ''' Starts the answer phase: shows the preview frame, starts recording for a speaking question,
    ''' plays the cue sound and arms timGap, which then starts countdown A.
    ''' </summary>
    Private Sub CamCapStart()
        On Error GoTo L0
        Me.Cursor = Cursors.WaitCursor
        PreviewFrame.Visible = True
        Dim vRate As Integer = pSampleRate
        Dim vChannel As Integer = pChannels
        ' Only a speaking question is recorded, as picNext_Click stops the recorder only for one.
        If InStr(vExamStyle, "speak") > 0 Then
            vRecwaveIn = New WaveIn()
            ' NAudio's WaveFormat(rate, channels) is 16-bit PCM; the file goes to pExSaveOutput
            ' under the vQuAn name set in ChangQu.
            vRecwaveIn.WaveFormat = New NAudio.Wave.WaveFormat(vRate, vChannel)
            vWriter = New WaveFileWriter(pExSaveOutput & "\" & vQuAn, vRecwaveIn.WaveFormat)
            AddHandler vRecwaveIn.DataAvailable, New EventHandler(Of WaveInEventArgs)(AddressOf waveIn_DataAvailable)
            AddHandler vRecwaveIn.RecordingStopped, New EventHandler(Of StoppedEventArgs)(AddressOf waveIn_FinishedRecording)
            vRecwaveIn.StartRecording()
            vRecBool = True

            ' Blinks the microphone icon while recording.
            timVoice.Enabled = True
        End If
        My.Computer.Audio.Play(pExProgram & "\" & pSoundFile)
        timGap.Enabled = True
        Me.Cursor = Cursors.Default
        Exit Sub
L0:
        Me.Cursor = Cursors.Default
        MsgBox("(203)알 수 없는 에러가 발생했습니다. Alt-F4를 눌러 강제 종료 하세요.", vbCritical, "에러")
    End Sub

    ''' <summary>
    ''' One-shot delay between the cue sound and the answer countdown.
    ''' </summary>
    Private Sub timGap_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timGap.Tick
        timGap.Enabled = False
        timTimeA.Enabled = True
    End Sub

    ''' <summary>
    ''' Counts A down the same way timTimeB counts B and shows it as mm:ss; at zero the answer phase
    ''' ends through CamCapEnd, and at 50 ticks the label and bar turn red.
    ''' </summary>
    Private Sub timTimeA_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timTimeA.Tick
        Dim ex As Exception
        Try
            'Time second
            vTicksA = vTicksA - 1
            If vTicksA <= 0 Then
                vTicksA = 0
                vQuTimeA = 0
            ElseIf vTicksA Mod 10 = 0 Then
                vQuTimeA = vQuTimeA - 1
            End If

            Application.DoEvents()

            lblTimerA.Text = TimeConvert(vQuTimeA)
            pbar1.Value = vTicksA
            Application.DoEvents()

            If vTicksA = 0 Then
                lblTimerA.Text = "00:00"
                timTimeA.Enabled = False
                CamCapEnd()
            ElseIf vTicksA = 50 Then
                lblTimerA.ForeColor = Color.Red
                pbar1.ForeColor = Color.Red
            End If

        Catch ex
        End Try
    End Sub
    Private Sub timVoice_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timVoice.Tick
        If vRecOn = True Then
            PreviewFrame.BackgroundImage = picMicOff.Image
            vRecOn = False
        Else
            PreviewFrame.BackgroundImage = picMicOn.Image
            vRecOn = True
        End If
    End Sub

    ''' <summary>
    ''' Ends the answer phase: hides the preview and shows panMsg with a short countdown that
    ''' timNext runs down to picNext_Click; recording is stopped there, not here.
    ''' </summary>
    Private Sub CamCapEnd()
        On Error GoTo L0
        wmpExam.Ctlcontrols.stop()
        PreviewFrame.Visible = False
        PreviewFrame.BackgroundImage = Nothing
        timQuStart.Enabled = False

        ' The general kind moves on after one tick of timNext, other kinds after three.
        If LCase(pKind) = "general" Then
            vNextCount = 1
        Else
            vNextCount = 3
        End If
        timNext.Enabled = True
        lblNextCount.Text = ""
        panMsg.Visible = True
        Exit Sub
L0:
        MsgBox("(204)알 수 없는 에러가 발생했습니다. Alt-F4를 눌러 강제 종료 하세요.", vbCritical, "에러")
    End Sub
#End Region

    ''' <summary>
    ''' Shows the remaining count, and at 0 acts as if picNext had been clicked.
    ''' </summary>
    Private Sub timNext_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timNext.Tick
        On Error Resume Next
        vNextCount = vNextCount - 1
        lblNextCount.Text = vNextCount
        Application.DoEvents()
        If vNextCount = 0 Then
            picNext_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Saves the answer only while a question is shown, resets every timer and bar, then shows the
    ''' next question through ChangQu; also reached from timNext and Button1, so a click ends the
    ''' question early.
    ''' </summary>
    Private Sub picNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picNext.Click
        On Error Resume Next
        If vNowPQ = 2 Then
            If vExamStyle <> "" Then
                If InStr(vExamStyle, "speak") > 0 Then
                    ' Stopping raises RecordingStopped, whose handler closes the WAV and saves the
                    ' MP3; the answer text itself was already set in ChangQu.
                    If IsNothing(vRecwaveIn) = False Then
                        If vRecBool = True Then
                            vRecwaveIn.StopRecording()
                            vRecBool = False
                        End If
                    End If
                    timVoice.Enabled = False
                    AnCheckSpeaking()
                Else
                    AnCheck()
                End If
            Else
                AnCheck()
            End If
        End If

        ' All timers are disabled here, so no late tick from this question fires during the next
        ' one.
        wmpExam.Ctlcontrols.stop()
        pbar1.Value = 0
        pBar2.Value = 0
        pBar2.ForeColor = Color.Green
        pbar1.ForeColor = Color.Green
        vTicksB = 0
        vQuTimeB = 0
        vTicksA = 0
        vQuTimeA = 0
        lblTimerA.Text = ""
        lblTimerA.ForeColor = Color.Blue
        timGap.Enabled = False
        timTimeB.Enabled = False
        timTimeA.Enabled = False
        timQuStart.Enabled = False
        timNext.Enabled = False
        panMsg.Visible = False
        lblNextCount.Text = "0"

        'Choose Next Question
        wmpQuView.Visible = False

        Application.DoEvents()
        ChangQu()
    End Sub

    ''' <summary>
    ''' Formats seconds as zero-padded mm:ss; e.g. 125 gives 2 minutes and 5 seconds, 02:05, and 7
    ''' gives 00:07.
    ''' </summary>
    Private Function TimeConvert(ByVal sec As Integer) As String
        On Error Resume Next
        Dim vM As Integer
        Dim vS As Integer

        If sec >= 60 Then
            vM = Int(sec / 60)
            vS = Convert.ToInt32(sec Mod 60)
        Else
            vM = 0
            vS = sec
        End If
        Return StrDup(2 - Len(CStr(vM)), "0") & vM & ":" & StrDup(2 - Len(CStr(vS)), "0") & vS
    End Function

    ''' <summary>
    ''' Called when the section's parts are done. If more section rows follow pStepSe, the next stop
    ''' is frmTestPrev1, otherwise frmExEnd; either way the message shows until timEnd fires or
    ''' picNextEnd is clicked.
    ''' </summary>
    Private Sub SectEnd()
        On Error Resume Next
        If pStepSe < dgViewSe.Table.Rows.Count Then
            ' Undoes the increment ChangPart made for the part that did not exist.
            pStepPa = pStepPa - 1
            vPaN = 0
            lblMessege.Text = "본 영역의 문제가 모두 끝났습니다. 계속합니다."
            panMessge.Visible = True
            vPrevBool = True
            timEnd.Enabled = True
        Else
            lblMessege.Text = "모든 시험이 종료 되었습니다. 답안을 확인하고 전송하여 주십시오."
            panMessge.Visible = True
            vPrevBool = False
            timEnd.Enabled = True
        End If
    End Sub

    Private Sub timEnd_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timEnd.Tick
        timEnd.Enabled = False
        picNextEnd_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Opens the next form and closes this one, which releases the recorder in FormClosing.
    ''' </summary>
    Private Sub picNextEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picNextEnd.Click
        panMessge.Visible = False
        If vPrevBool = True Then
            frmTestPrev1.Show()
        Else
            frmExEnd.Show()
        End If
        Me.Close()
    End Sub

#Region "Answer"
    ''' <summary>
    ''' Reads the user's answer from the form controls in the question page, stores it in pQuAn and,
    ''' encoded, in table 3, then backs up progress.
    ''' </summary>
    Private Sub AnCheck()
        Dim Z1 As Integer
        Dim vCheckboxN As Integer = 0
        Dim vRadioN As Integer = 0
        Dim vElCount As Integer
        Dim X As Integer
        Dim vAns As String
        Dim vQuSecCode As String
        ' Each answer kind starts with its own control character, so the parts can be told apart
        ' in the stored string.
        Dim vRadioAns As String = Chr(15)
        Dim vCheckboxAns As String = Chr(16)
        Dim vTextAns As String = Chr(17)
        Dim vTextareaAns As String = Chr(18)

        Dim elements As HtmlElementCollection

        elements = Web1.Document.All

        vElCount = elements.Count
        Try
            ' Radios and checkboxes are numbered in page order, each kind separately; each checked
            ' one adds its number and a comma, e.g. the second radio checked gives Chr(15)
            ' followed by 2 and a comma.
            For Z1 = 0 To vElCount - 1
                If elements(Z1).GetAttribute("type") = "radio" Then
                    vRadioN = vRadioN + 1
                    If LCase(elements(Z1).GetAttribute("checked").ToString) = "true" Or LCase(elements(Z1).GetAttribute("checked").ToString) = "on" Then
                        vRadioAns = vRadioAns & vRadioN & ","
                    End If
                ElseIf elements(Z1).GetAttribute("type") = "checkbox" Then
                    vCheckboxN = vCheckboxN + 1
                    If LCase(elements(Z1).GetAttribute("checked").ToString) = "true" Or LCase(elements(Z1).GetAttribute("checked").ToString) = "on" Then
                        vCheckboxAns = vCheckboxAns & vCheckboxN & ","
                    End If
                ElseIf elements(Z1).GetAttribute("type") = "text" Then
                    ' Text inputs and textareas add their contents followed by their own marker
                    ' character.
                    vTextAns = vTextAns & elements(Z1).GetAttribute("value") & Chr(17)
                ElseIf elements(Z1).GetAttribute("type") = "textarea" Then
                    vTextareaAns = vTextareaAns & elements(Z1).InnerText & Chr(18)
                End If
            Next

            If vRadioAns <> "" Then
                If Strings.Right(vRadioAns, 1) = "," Then vRadioAns = Strings.Left(vRadioAns, Len(vRadioAns) - 1)
            End If

            If vCheckboxAns <> "" Then
                If Strings.Right(vCheckboxAns, 1) = "," Then vCheckboxAns = Strings.Left(vCheckboxAns, Len(vCheckboxAns) - 1)
            End If

            ' A text part holding only markers and spaces counts as empty.
            If Trim(Replace(vTextAns, Chr(17), "")) = "" Then vTextAns = ""
            If Trim(Replace(vTextareaAns, Chr(18), "")) = "" Then vTextareaAns = ""

            ' Layout: radio part, Chr(15), checkbox part, Chr(16), then the text and textarea
            ' parts; if nothing was chosen or typed, the answer becomes an empty string and the
            ' slot stays unanswered.
            vAns = vRadioAns & Chr(15) & vCheckboxAns & Chr(16) & vTextAns & vTextareaAns
            ' Same section offset as ChangQu uses for this question.
            X = vQuAllN - vQuCount + vRandList(vQuN - 1) - 1

            If Trim(Replace(vAns, Chr(15), "").Replace(Chr(16), "")) = "" Then vAns = ""

            ' Grouped question: one answer fills vmStyle slots around X, placed by vmStyle2. With
            ' vmStyle 3, vmStyle2 1 fills X to X+2, vmStyle2 3 fills X-2 to X, and vmStyle2 2
            ' fills X-1 to X+1.
            If vmStyle > 1 Then
                If vmStyle2 = 1 Then
                    For Z1 = 0 To vmStyle - 1
                        pQuAn(vOldStepQu + X + Z1) = vAns
                        ' Each slot is encoded with the key of its own row.
                        vQuSecCode = pExamxmlDS.Tables(3).Rows(vOldStepQu + X + Z1).Item("QuestionSecCode").ToString
                        pExamxmlDS.Tables(3).Rows(vOldStepQu + X + Z1).Item("QuestionAn") = SecReCheck(vQuSecCode, vAns)
                    Next Z1
                ElseIf vmStyle2 = vmStyle Then
                    For Z1 = 0 To vmStyle - 1
                        pQuAn(vOldStepQu + X - Z1) = vAns
                        vQuSecCode = pExamxmlDS.Tables(3).Rows(vOldStepQu + X - Z1).Item("QuestionSecCode").ToString
                        pExamxmlDS.Tables(3).Rows(vOldStepQu + X - Z1).Item("QuestionAn") = SecReCheck(vQuSecCode, vAns)
                    Next Z1
                ElseIf vmStyle2 > 1 And vmStyle2 < vmStyle Then
                    For Z1 = 0 To vmStyle2 - 1
                        pQuAn(vOldStepQu + X - Z1) = vAns
                        vQuSecCode = pExamxmlDS.Tables(3).Rows(vOldStepQu + X - Z1).Item("QuestionSecCode").ToString
                        pExamxmlDS.Tables(3).Rows(vOldStepQu + X - Z1).Item("QuestionAn") = SecReCheck(vQuSecCode, vAns)
                    Next Z1
                    For Z1 = 1 To vmStyle - vmStyle2
                        pQuAn(vOldStepQu + X + Z1) = vAns
                        vQuSecCode = pExamxmlDS.Tables(3).Rows(vOldStepQu + X + Z1).Item("QuestionSecCode").ToString
                        pExamxmlDS.Tables(3).Rows(vOldStepQu + X + Z1).Item("QuestionAn") = SecReCheck(vQuSecCode, vAns)
                    Next Z1
                End If
            Else
                pQuAn(vOldStepQu + X) = vAns
                vQuSecCode = pExamxmlDS.Tables(3).Rows(vOldStepQu + X).Item("QuestionSecCode").ToString
                pExamxmlDS.Tables(3).Rows(vOldStepQu + X).Item("QuestionAn") = SecReCheck(vQuSecCode, vAns)
            End If

            ' Saves the current positions before the counters below skip ahead.
            xmlBackup(pStepSe, pStepPa, vPaN, pStepQu, vQuN, vQuNs, pSectionTimeUse)

            ' Marks the rest of the group answered and moves the counters past it, so the next
            ' ChangQu shows the question after the group; e.g. vmStyle 3 at vQuN 4 lights buttons
            ' 4 to 6 and the next question is 7.
            If vmStyle > 1 Then
                Dim vButtonQ(17) As Button

                vButtonQ(0) = btnQu1
                vButtonQ(1) = btnQu2
                vButtonQ(2) = btnQu3
                vButtonQ(3) = btnQu4
                vButtonQ(4) = btnQu5
                vButtonQ(5) = btnQu6
                vButtonQ(6) = btnQu7
                vButtonQ(7) = btnQu8
                vButtonQ(8) = btnQu9
                vButtonQ(9) = btnQu10
                vButtonQ(10) = btnQu11
                vButtonQ(11) = btnQu12
                vButtonQ(12) = btnQu13
                vButtonQ(13) = btnQu14
                vButtonQ(14) = btnQu15
                vButtonQ(15) = btnQu16
                vButtonQ(16) = btnQu17
                vButtonQ(17) = btnQu18

                For Z1 = 0 To vmStyle - 1
                    vButtonQ(vQuN + Z1 - 1).BackgroundImage = picQuOn.Image
                    vButtonQ(vQuN + Z1 - 1).ForeColor = Color.White
                Next
                vQuN = vQuN + vmStyle - 1
                vQuNs = vQuNs + vmStyle - 1
                pStepQu = pStepQu + vmStyle - 1
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' For a speaking question the answer was already set in ChangQu; this only backs up progress
    ''' and skips the rest of a group the same way AnCheck does.
    ''' </summary>
    Private Sub AnCheckSpeaking()
        Dim X As Integer
        Try
            xmlBackup(pStepSe, pStepPa, vPaN, pStepQu, vQuN, vQuNs, pSectionTimeUse)
        Catch ex1 As Exception
        End Try

        If vmStyle > 1 Then
            Dim vButtonQ() As Button

            vButtonQ = New Button(17) {btnQu1, btnQu2, btnQu3, btnQu4, btnQu5, btnQu6, btnQu7, btnQu8, btnQu9, _
                                         btnQu10, btnQu11, btnQu12, btnQu13, btnQu14, btnQu15, btnQu16, btnQu17, btnQu18}
            For X = 0 To vmStyle - 1
                vButtonQ(vQuN + X - 1).BackgroundImage = picQuOn.Image
                vButtonQ(vQuN + X - 1).ForeColor = Color.White
            Next
            vQuN = vQuN + vmStyle - 1
            vQuNs = vQuNs + vmStyle - 1
            pStepQu = pStepQu + vmStyle - 1
        End If


    End Sub

    ''' <summary>
    ''' Same action as picNext.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        picNext_Click(sender, e)
    End Sub


    ''' <summary>
    ''' Encodes an answer with secInCode and decodes it again, trying up to three times; a try
    ''' succeeds when neither call throws, and its encoded text is returned. If all three throw, the
    ''' plain text is returned instead.
    ''' </summary>
    Private Function SecReCheck(ByVal vCode As String, ByVal vText As String) As String
        Dim vRecode As String
        Dim vDecode As String
        Dim vCheckText As String

        Try
            vRecode = vSec.secInCode(vCode, vText, pCerCode)
            vDecode = vSec.secDeCode(vCode, vRecode, pCerCode)
            vCheckText = vRecode
        Catch ex1 As Exception
            Try
                vRecode = vSec.secInCode(vCode, vText, pCerCode)
                vDecode = vSec.secDeCode(vCode, vRecode, pCerCode)
                vCheckText = vRecode
            Catch ex2 As Exception
                Try
                    vRecode = vSec.secInCode(vCode, vText, pCerCode)
                    vDecode = vSec.secDeCode(vCode, vRecode, pCerCode)
                    vCheckText = vRecode
                Catch ex3 As Exception
                    vCheckText = vText
                End Try
            End Try
        End Try

        Return vCheckText
    End Function

#End Region

#Region "Record"
    ''' <summary>
    ''' Called by NAudio with each captured buffer; the bytes go to the WAV file through
    ''' WriteToFile.
    ''' </summary>
    Private Sub waveIn_DataAvailable(ByVal sender As Object, ByVal e As WaveInEventArgs)
        Dim vShort As Short
        Dim vFloat As Single
        Try
            WriteToFile(e.Buffer, e.BytesRecorded)
            Dim Z As Integer
            For Z = 0 To e.BytesRecorded - 1 Step 2
                vShort = CShort((e.Buffer(Z + 1) << 8) Or e.Buffer(Z + 0))
                vFloat = vShort / 32768.0F
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Runs after StopRecording: disposing the writer completes the WAV file, then the recorder is
    ''' released and the WAV is converted to the .mp3 name stored in pQuAn. The slot is worked out
    ''' from vQuN, vQuAllN and vRandList, so these must still describe the recorded question.
    ''' </summary>
    Private Sub waveIn_FinishedRecording(ByVal sender As Object, ByVal e As EventArgs)
        Try
            vWriter.Dispose()
            vWriter.Close()
            vRecwaveIn.Dispose()

            Dim X As Integer
            X = vQuAllN - vQuCount + vRandList(vQuN - 1) - 1

            clsAudio.mp3Save(pExSaveOutput & "\" & vQuAn, pExSaveOutput & "\" & pQuAn(vOldStepQu + X))
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Caps each recording at 600 seconds; at 16,000 Hz mono 16-bit, 32,000 bytes per second, the
    ''' limit is 19,200,000 bytes. A buffer is cut to what still fits, and once nothing fits
    ''' recording is stopped, which ends in waveIn_FinishedRecording.
    ''' </summary>
    Private Sub WriteToFile(ByVal buffer As Byte(), ByVal bytesRecorded As Integer)
        Try
            Dim maxFileLength As Long = Me.vRecwaveIn.WaveFormat.AverageBytesPerSecond * 600
            Dim toWrite As Integer = CInt(Math.Min(maxFileLength - Me.vWriter.Length, bytesRecorded))
            If toWrite > 0 Then
                Me.vWriter.WriteData(buffer, 0, toWrite)
            Else
                vRecwaveIn.StopRecording()
            End If
        Catch ex As Exception
        End Try
    End Sub
#End Region

End Class

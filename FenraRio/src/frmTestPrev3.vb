' Runs one section of a practice exam in this form, using tables 1 to 3 of pExamxmlDS for
' sections, parts and questions, and shows each part's and question's decoded HTML in Web1 with
' its media in wmpExam. Load sets up the counters and per-part question counts, then calls
' ChangPart. Each question then moves through ChangQu, its media, a preparation countdown
' (timTimeB), an optional wmpQuView clip, CamCapStart, timGap, the answer countdown (timTimeA),
' CamCapEnd, timNext and picNext_Click, which saves through AnCheck and calls ChangQu again. When
' a part's questions run out ChangQu falls back to ChangPart, and when the parts run out the
' section media plays and SectEnd hands over to the next form. Answers are packed with the
' separators Chr(15) to Chr(18) into pQuAn and the QuestionAn column, and vNowPQ, vPaN, vQuN,
' vQuNs, pStepPa and pStepQu must move together.
Imports System.Data.SqlTypes
Imports Microsoft.Win32
Imports System.Runtime.InteropServices

Imports NAudio
Imports NAudio.Wave

Public Class frmTestPrev3
    ''' <summary>
    ''' Views over the section, part and question tables, assigned in Load. RowFilter is set and
    ''' cleared on them many times to count rows or to select the current part's questions.
    ''' Positional lookups through .Table.Rows ignore the filter.
    ''' </summary>
    Dim dgViewSe As New DataView
    Dim dgViewPa As New DataView
    Dim dgViewQu As New DataView

    ''' <summary>
    ''' vNowPQ tells wmpExam_PlayStateChange what ended: 1 is part media, 2 is question media and 3
    ''' is section media. vPaN is the 1-based part within the section and vQuN the 1-based question
    ''' within the part. vQuNs is the section-wide question number, and vQuAllN is the number of
    ''' questions through the end of the current part.
    ''' </summary>
    Dim vNowPQ, vPaN, vQuN, vQuNs, vQuAllN As Integer
    ''' <summary>
    ''' Question times in whole seconds. vTicksA and vTicksB hold the same times times ten and drop
    ''' by one per timer tick, so the seconds value falls once every ten ticks.
    ''' </summary>
    Dim vQuTimeA, vQuTimeB As Integer
    Dim vQuTimeAS, vQuTimeBS As String
    Dim vTicksA, vTicksB As Integer
    ''' <summary>
    ''' File name recorded for a spoken answer. It is set in ChangQu when the question style
    ''' contains "speak".
    ''' </summary>
    Dim vQuAn As String
    ''' <summary>
    ''' vPartCount is the number of parts in the current section, counted in Load. vQuCount is the
    ''' number of questions in the current part, taken from the filtered question view in ChangPart.
    ''' </summary>
    Dim vPartCount, vQuCount As Integer
    ''' <summary>
    ''' Seconds left in the countdown that timNext shows before it moves to the next question
    ''' automatically.
    ''' </summary>
    Dim vNextCount As Integer
    ''' <summary>
    ''' Counts how many part items and question items have finished in wmpExam. The count also works
    ''' as the index of the follow-up item to play from vListPart or vListExam.
    ''' </summary>
    Dim vPartPlayN, vExamPlayN As Integer
    Dim vRecOn As Boolean
    Dim vSec As New securecode.clsSecure

    ''' <summary>
    ''' vQuRandom is the raw PartRan text; "True" shuffles the part's questions. vRandList(i) is the
    ''' 1-based position, within the filtered question view, of the question shown as button i+1.
    ''' </summary>
    Dim vQuRandom As String
    Dim vRandList() As Integer

    Dim vPartSecCode As String
    Dim vExamSecCode As String
    Dim vExamStyle As String

    ''' <summary>
    ''' One question count per part of the section, indexed by part number minus one. The counts are
    ''' summed to turn a part-relative index into a section-relative one.
    ''' </summary>
    Dim vPartCounts() As Integer

    ''' <summary>
    ''' Chooses the next form in picNextEnd_Click: True opens frmTestPrev1 for another section, and
    ''' False opens frmExEnd.
    ''' </summary>
    Dim vPrevBool As Boolean
    Dim clsAudio As New clsAudios
    Private clsWebTag As New clsWebTag

    ''' <summary>
    ''' ListBoxes that are never shown. They are used as plain lists of full media paths for the
    ''' section, the current part and the current question.
    ''' </summary>
    Private vListSect As New ListBox
    Private vListPart As New ListBox
    Private vListExam As New ListBox

    ''' <summary>
    ''' vOldStepQu is the offset added to a section-relative question index to reach the matching
    ''' slot in pQuAn and the matching row of table 3.
    ''' </summary>
    Private vOldStepPa, vOldStepQu As Integer

    ''' <summary>
    ''' Per question, from QuestionmStyle and QuestionmStyle2. AnCheck treats vmStyle as the size of
    ''' a group of consecutive rows that share one answer, and vmStyle2 as the current row's 1-based
    ''' position in that group.
    ''' </summary>
    Private vmStyle, vmStyle2, vmStyleOld As Integer
    Private vPartShow As String
    ''' <summary>
    ''' True when the first comma field of the part's Setup column is "True". It turns on Prev/Next
    ''' navigation, restoring of saved answers, and one timer for the whole part instead of
    ''' per-question pacing.
    ''' </summary>
    Private vPartFreeMove As Boolean
    ''' <summary>
    ''' Part time in seconds, and the per-tick countdown of it that timPartTime uses in free-move
    ''' parts.
    ''' </summary>
    Private vPartTime As Long
    Private vPartTicks As Integer

    ''' <summary>
    ''' Set when a question lists a third media file. That file is loaded into wmpQuView and played
    ''' after the question's own media and preparation time, before recording starts.
    ''' </summary>
    Private vSubMovie As Boolean

    ''' <summary>
    ''' Declared WithEvents so the Error event of the current page's window can be handled.
    ''' </summary>
    Private WithEvents ScriptWindow As HtmlWindow

    ''' <summary>
    ''' Marking the error as handled stops script errors in the exam HTML from raising dialogs
    ''' during the test.
    ''' </summary>
    Private Sub ScriptWindow_Error(ByVal sender As Object, ByVal e As System.Windows.Forms.HtmlElementErrorEventArgs) Handles ScriptWindow.Error
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Binds the error handler to the window of the document currently loaded, when there is one.
    ''' </summary>
    Private Sub SuppressScriptErrors()
        If Me.Web1.Document IsNot Nothing Then
            Me.ScriptWindow = Me.Web1.Document.Window
        End If
    End Sub

    ''' <summary>
    ''' Rebinds on each navigation so the handler follows the window of the newly loaded document.
    ''' </summary>
    Private Sub web1_Navigated(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserNavigatedEventArgs) Handles Web1.Navigated
        If Me.Web1.Document IsNot Nothing Then
            Me.ScriptWindow = Me.Web1.Document.Window
        End If
    End Sub

    ''' <summary>
    ''' Releases the helper objects on close. Errors are ignored so that closing cannot be blocked.
    ''' </summary>
    Private Sub frmTestPrev3_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        On Error Resume Next
        vSec = Nothing
        clsAudio = Nothing
        clsWebTag = Nothing
    End Sub

    Private Sub frmTestPrev3_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Any error jumps to L0, which restores the cursor and shows message code 200.
        On Error GoTo L0
        Me.Cursor = Cursors.WaitCursor

        ' Centres the three panels on the form. The Double results of the division are converted
        ' to Integer when assigned.
        Me.panFrame.Left = (Me.Width - panFrame.Width) / 2
        Me.panFrame.Top = (Me.Height - panFrame.Height) / 2

        Me.panMsg.Left = (Me.Width - Me.panMsg.Width) / 2
        Me.panMsg.Top = (Me.Height - Me.panMsg.Height) / 2

        Me.panMessge.Left = (Me.Width - Me.panMessge.Width) / 2
        Me.panMessge.Top = (Me.Height - Me.panMessge.Height) / 2

        Me.panMsg.Visible = False
        Me.panMessge.Visible = False

        lblPart.Text = "NORBEVO 모의시험"
        lblKind.Text = pNorbevoKind & " " & pKind
        lblKor_Name.Text = pUserName
        ' Shows only the first eight characters of pExamID, followed by an asterisk.
        lblJumin.Text = Microsoft.VisualBasic.Left(pExamID, 8) & "*"

        Me.panFrame.Visible = True

        ' Loading about:blank and pumping messages gives Web1 a Document before ChangPart calls
        ' OpenNew and Write on it.
        Me.Web1.Navigate("about:blank")
        Application.DoEvents()

        ' Maps part number minus one to its button. The eleven buttons are the reason part numbers
        ' above 11 are skipped in the loop and cut off in ChangPart.
        Dim btnPart(10) As Button

        btnPart(0) = Me.btnPart1
        btnPart(1) = Me.btnPart2
        btnPart(2) = Me.btnPart3
        btnPart(3) = Me.btnPart4
        btnPart(4) = Me.btnPart5
        btnPart(5) = Me.btnPart6
        btnPart(6) = Me.btnPart7
        btnPart(7) = Me.btnPart8
        btnPart(8) = Me.btnPart9
        btnPart(9) = Me.btnPart10
        btnPart(10) = Me.btnPart11

        dgViewSe = pExamxmlDS.Tables(1).DefaultView
        dgViewPa = pExamxmlDS.Tables(2).DefaultView
        dgViewQu = pExamxmlDS.Tables(3).DefaultView


        Dim vSectionPwd As String

        vSectionPwd = LCase(vSec.secDeCode(dgViewSe.Table.Rows(pStepSe - 1).Item("SectionSecCode").ToString, dgViewSe.Table.Rows(pStepSe - 1).Item("SectionmKind").ToString, pCerCode))


        ' section_id is zero-based, so pStepSe - 1 selects the current section's parts. The filter
        ' is cleared right after the count so that later filtering starts from all rows.
        dgViewPa.RowFilter = "section_id=" & pStepSe - 1
        vPartCount = dgViewPa.Count
        dgViewPa.RowFilter = ""


        ReDim vPartCounts(vPartCount - 1)

        ' Shows one button per part, up to eleven. When resuming, the parts before pStepPaN are
        ' drawn as already done.
        For i As Integer = 0 To vPartCount - 1
            If i > 10 Then Exit For

            If pReTest = True And i < pStepPaN Then
                btnPart(i).BackgroundImage = Me.picPartOn.Image
                btnPart(i).ForeColor = Color.White
            Else
                btnPart(i).BackgroundImage = Me.picPartOff.Image
                btnPart(i).ForeColor = Color.Black
            End If

            btnPart(i).Visible = True
        Next

        vNowPQ = 0
        vQuNs = 0
        vQuN = 0
        vOldStepQu = pStepQu

        ' Resume path. Here pStepPa is the 1-based row of the part being resumed and pStepPaN its
        ' 1-based number in the section, so pStepPa - pStepPaN is the part_id of the section's
        ' first part. For example, 7 - 2 gives 5, and counts are taken for part_ids 5, 6 and so
        ' on.
        If pReTest = True Then
            For i As Integer = 0 To vPartCount - 1
                dgViewQu.RowFilter = "part_id=" & pStepPa - pStepPaN + i
                vPartCounts(i) = dgViewQu.Count
                dgViewQu.RowFilter = ""
            Next

            ' Both counters are set one step back because ChangPart adds one to each before using
            ' them, which lands on the resumed part again.
            pStepPa -= 1
            vPaN = pStepPaN - 1
            ' vQuNs becomes the number of questions in the parts before the resumed one. For
            ' example, counts {4,6,...} with pStepPaN 3 give 10.
            For i As Integer = 0 To vPaN - 1
                vQuNs += vPartCounts(i)
            Next

            ' pStepQuNS is subtracted to find the global index of the section's first question,
            ' kept in vOldStepQu. For example, pStepQu 25 and pStepQuNS 7 give vOldStepQu 18, and
            ' with vQuNs 10, pStepQu becomes 28, just before the resumed part's first question.
            If pStepQu > pStepQuNS Then
                pStepQu -= pStepQuNS
                vOldStepQu = pStepQu
                pStepQu += vQuNs
            Else
                pStepQu = vQuNs
                vOldStepQu = 0
            End If

            ' Clearing the flag makes the resume adjustment happen once; a later Load for the next
            ' section takes the fresh-start path.
            pReTest = False
        Else
            ' Fresh start. Here pStepPa holds the part_id of the section's first part, so parts
            ' pStepPa to pStepPa + vPartCount - 1 are counted. vOldStepQu was already set to
            ' pStepQu, the number of questions before this section.
            For i As Integer = 0 To vPartCount - 1
                dgViewQu.RowFilter = "part_id=" & pStepPa + i
                vPartCounts(i) = dgViewQu.Count
                dgViewQu.RowFilter = ""
            Next
        End If


        Dim vPaMovie As String
        Dim vSe, vPa As String

        ' SectionMovie decodes to a comma list. Only its second entry is queued, as the media
        ' played after the last part; its path is built under pExSaveLocation\temp.
        vPaMovie = vSec.secDeCode(dgViewSe.Table.Rows(pStepSe - 1).Item("SectionSecCode").ToString, dgViewSe.Table.Rows(pStepSe - 1).Item("SectionMovie").ToString, pCerCode)


        Dim SectionMovies() As String

        SectionMovies = Split(vPaMovie, ",")

        If SectionMovies.Length > 1 Then
            If SectionMovies.Length > 1 Then
                If Trim(SectionMovies(1)) <> "" Then
                    Me.vListSect.Items.Add(pExSaveLocation & "\temp\" & Trim(SectionMovies(1)))
                End If
            End If
        End If

        Me.Cursor = Cursors.Default

        ' Starts the first part, or the resumed one.
        Call ChangPart()

        Exit Sub
L0:
        Me.Cursor = Cursors.Default
        MsgBox("(200)알 수 없는 에러가 발생했습니다. Alt-F4를 눌러 강제 종료 하세요.", vbCritical, "에러")
    End Sub

    ''' <summary>
    ''' Starts the next part. It advances the part counters, writes the part's decoded HTML, fixes
    ''' the question order, starts the part media or the timQuStart delay, and redraws the question
    ''' buttons. Errors are skipped line by line.
    ''' </summary>
    Private Sub ChangPart()
        On Error Resume Next

        ' Stops any item still playing so it does not run on into the new part.
        If Not wmpExam.playState = WMPLib.WMPPlayState.wmppsStopped Then
            Me.wmpExam.Ctlcontrols.stop()
        End If

        ' Any media that ends from here until the first question is treated as part media.
        vNowPQ = 1
        pStepPa += 1
        vPaN += 1

        ' Past the last part, or past the eleven-button limit, the section is finished. The
        ' section media plays with vNowPQ 3 so that its end calls SectEnd; with no section media,
        ' SectEnd runs at once.
        If vPaN > vPartCount Or vPaN > 11 Or vPaN < 1 Then
            If vListSect.Items.Count > 0 Then
                vNowPQ = 3
                ' The last three characters of the path decide the display: mp3, wma and wav play
                ' with the player hidden, and anything else is shown as video.
                Select Case LCase(Microsoft.VisualBasic.Right(vListSect.Items(0).ToString, 3))
                    Case "mp3", "wma", "wav"
                        Me.wmpExam.Visible = False
                    Case Else
                        Me.wmpExam.Visible = True
                End Select
                Me.wmpExam.URL = vListSect.Items(0)
                Me.wmpExam.Ctlcontrols.play()
            Else
                Call SectEnd()
            End If
            Exit Sub
        End If

        dgViewQu.RowFilter = ""
        ' The part's part_id equals its zero-based row, pStepPa - 1. After this filter,
        ' dgViewQu.Item(n) is the n-th question of this part, which vRandList and ChangQu rely on.
        dgViewQu.RowFilter = "part_id=" & pStepPa - 1


        Dim btnPart(10) As Button

        btnPart(0) = Me.btnPart1
        btnPart(1) = Me.btnPart2
        btnPart(2) = Me.btnPart3
        btnPart(3) = Me.btnPart4
        btnPart(4) = Me.btnPart5
        btnPart(5) = Me.btnPart6
        btnPart(6) = Me.btnPart7
        btnPart(7) = Me.btnPart8
        btnPart(8) = Me.btnPart9
        btnPart(9) = Me.btnPart10
        btnPart(10) = Me.btnPart11


        ' vPaN is 1 to 11 here because of the check above, so the index is always within btnPart.
        btnPart(vPaN - 1).BackgroundImage = Me.picPartOn.Image
        btnPart(vPaN - 1).ForeColor = Color.White

        vPartFreeMove = False
        ' The Setup column is optional. When it is absent or empty, the part keeps normal timed
        ' pacing.
        If dgViewPa.Table.Columns.Contains("Setup") = True Then
            Dim vPartName As String
            Dim vPartSetup As String
            Dim vPartNames() As String
            Dim vPartSetups() As String

            vPartSetup = dgViewPa.Table.Rows(pStepPa - 1).Item("Setup").ToString
            If vPartSetup <> "" Then
                vPartSetups = Split(vPartSetup, ",")
                If vPartSetups(0) = "True" Then
                    vPartFreeMove = True
                End If
            End If
        End If

        vPartSecCode = dgViewPa.Table.Rows(pStepPa - 1).Item("PartSecCode").ToString
        ' Val turns the decoded text into seconds, and text that is not a number gives 0.
        vPartTime = Val(vSec.secDeCode(vPartSecCode, dgViewPa.Table.Rows(pStepPa - 1).Item("PartTime").ToString, pCerCode))

        ' In a timed part, timQuStart shows the part page for PartTime seconds (for example, 40
        ' gives 40000 ms), or 3 s when no time is set. In a free-move part, the page waits 3 s and
        ' timPartTime counts PartTime down for the whole part.
        If vPartFreeMove = False Then
            If vPartTime > 0 Then
                timQuStart.Interval = vPartTime * 1000
            Else
                timQuStart.Interval = 3000
            End If
        Else
            timQuStart.Interval = 3000
            vPartTicks = vPartTime
            lblTimerA.Text = Me.TimeConvert(vPartTime)
            Me.timPartTime.Enabled = True
        End If


        ' OpenNew(True) replaces the current page, and Write puts in the decoded part text after
        ' clsWebTag.WebTag wraps it.
        Me.Web1.Document.OpenNew(True)
        Me.Web1.Document.Write(clsWebTag.WebTag(vSec.secDeCode(vPartSecCode, dgViewPa.Table.Rows(pStepPa - 1).Item("PartText").ToString, pCerCode)))

        vQuRandom = dgViewPa.Table.Rows(pStepPa - 1).Item("PartRan").ToString
        vQuCount = dgViewQu.Count

        ' Sums the counts through the current part. With counts {4,6,5} and vPaN 2, the sum is 10,
        ' so this part holds section positions 4 to 9 (zero-based).
        vQuAllN = 0
        For i As Integer = 0 To vPaN - 1
            vQuAllN += vPartCounts(i)
        Next

        Dim ransu As New Random
        ' With no questions, ReDim to -1 gives an empty array and neither fill loop runs.
        ReDim vRandList(vQuCount - 1)
        Dim Ran, x As Integer
        Dim vRanBool As Boolean

        ' Draws numbers from 1 to vQuCount and rejects repeats until each position is placed. The
        ' scan includes slot x, which still holds 0 from ReDim and so cannot match a draw.
        If vQuRandom = "True" Then
            x = 0
            While x < vQuCount
                vRanBool = True
                Ran = ransu.Next(1, vQuCount + 1)
                For i As Integer = 0 To x
                    If vRandList(i) = Ran Then
                        vRanBool = False
                        Exit For
                    End If
                Next

                If vRanBool = True Then
                    vRandList(x) = Ran
                    x += 1
                End If
            End While
        Else
            ' Without shuffling, button i+1 shows the (i+1)-th question in table order.
            For i As Integer = 0 To vQuCount - 1
                vRandList(i) = i + 1
            Next
        End If

        vListPart.Items.Clear()
        vPartPlayN = 0

        Dim vMulMovie As String
        Dim vVoices() As String

        ' PartMovie is a comma list of file names, and each non-empty name is queued with its full
        ' temp path.
        vMulMovie = vSec.secDeCode(vPartSecCode, dgViewPa.Table.Rows(pStepPa - 1).Item("PartMovie").ToString, pCerCode)
        If vMulMovie <> "" Then
            vVoices = Split(vMulMovie, ",")
            vMulMovie = ""
            For i As Integer = 0 To vVoices.Length - 1
                If vVoices(i) <> "" Then
                    Me.vListPart.Items.Add(pExSaveLocation & "\temp\" & vVoices(i))
                    If vMulMovie = "" Then
                        vMulMovie = vVoices(i)
                    End If
                End If
            Next
        End If

        ' Only the first part item is played here. The second is played by ChangQu after the
        ' part's last question, and its end then leads to ChangPart. With no part media,
        ' timQuStart alone starts the first question.
        If vListPart.Items.Count > 0 Then
            Select Case LCase(Microsoft.VisualBasic.Right(vListPart.Items(0).ToString, 3))
                Case "mp3", "wma", "wav"
                    Me.wmpExam.Visible = False
                Case Else
                    Me.wmpExam.Visible = True
            End Select
            Me.wmpExam.URL = vListPart.Items(0)
            Me.wmpExam.Ctlcontrols.play()
        Else
            Me.timQuStart.Enabled = True
        End If

        Dim btnQu(17) As Button

        btnQu(0) = Me.btnQu1
        btnQu(1) = Me.btnQu2
        btnQu(2) = Me.btnQu3
        btnQu(3) = Me.btnQu4
        btnQu(4) = Me.btnQu5
        btnQu(5) = Me.btnQu6
        btnQu(6) = Me.btnQu7
        btnQu(7) = Me.btnQu8
        btnQu(8) = Me.btnQu9
        btnQu(9) = Me.btnQu10
        btnQu(10) = Me.btnQu11
        btnQu(11) = Me.btnQu12
        btnQu(12) = Me.btnQu13
        btnQu(13) = Me.btnQu14
        btnQu(14) = Me.btnQu15
        btnQu(15) = Me.btnQu16
        btnQu(16) = Me.btnQu17
        btnQu(17) = Me.btnQu18

        ' vQuNs goes back to the number of questions before this part, so the buttons show
        ' section-wide numbers. With vQuAllN 10 and vQuCount 6, the labels run from 5 to 10.
        vQuNs = vQuAllN - vQuCount
        For i As Integer = 0 To btnQu.Length - 1
            If i < vQuCount Then
                btnQu(i).Visible = True
                btnQu(i).Text = vQuNs + i + 1

                ' Section-relative index of the row behind button i. With 4 earlier questions and
                ' vRandList(i) = 3, it is 6, and a non-empty pQuAn(vOldStepQu + 6) draws the
                ' button as answered.
                Ran = vQuAllN - vQuCount + vRandList(i) - 1

                If pQuAn(vOldStepQu + Ran) <> "" Then
                    btnQu(i).BackgroundImage = Me.picQuOn.Image
                    btnQu(i).ForeColor = Color.White
                Else
                    btnQu(i).BackgroundImage = Me.picQuOff.Image
                    btnQu(i).ForeColor = Color.Black
                End If

            Else
                btnQu(i).Visible = False
            End If
        Next

        Me.panExam.Visible = True

    End Sub

    ''' <summary>
    ''' Moves to the next question of the current part, shows it and starts its media and timing
    ''' chain. Past the last question, it finishes the part instead.
    ''' </summary>
    Private Sub ChangQu()
        On Error Resume Next

        If Not wmpExam.playState = WMPLib.WMPPlayState.wmppsStopped Then
            Me.wmpExam.Ctlcontrols.stop()
        End If

        vNowPQ = 2
        ' The three counters advance together. picGoPrev subtracts 2 before calling here so that
        ' the net move is one question back.
        pStepQu += 1
        vQuN += 1
        vQuNs += 1

        Dim btnQu(17) As Button
        Dim Ran As Integer

        ' The part is out of questions, so the increments are undone. If the part has a follow-up
        ' item it plays with vNowPQ 1, and its end calls ChangPart; otherwise ChangPart runs now.
        If vQuN < 1 Or vQuN > vQuCount Then
            pStepQu -= 1
            vQuNs -= 1
            vQuN = 0

            If vListPart.Items.Count > 1 Then
                vNowPQ = 1
                Select Case LCase(Microsoft.VisualBasic.Right(Me.vListPart.Items(vPartPlayN).ToString, 3))
                    Case "mp3", "wma", "wav"
                        Me.wmpExam.Visible = False
                    Case Else
                        Me.wmpExam.Visible = True
                End Select
                Me.wmpExam.URL = Me.vListPart.Items(vPartPlayN)
                Me.wmpExam.Ctlcontrols.play()
            Else
                Call ChangPart()
            End If

            Exit Sub
        End If

        btnQu(0) = Me.btnQu1
        btnQu(1) = Me.btnQu2
        btnQu(2) = Me.btnQu3
        btnQu(3) = Me.btnQu4
        btnQu(4) = Me.btnQu5
        btnQu(5) = Me.btnQu6
        btnQu(6) = Me.btnQu7
        btnQu(7) = Me.btnQu8
        btnQu(8) = Me.btnQu9
        btnQu(9) = Me.btnQu10
        btnQu(10) = Me.btnQu11
        btnQu(11) = Me.btnQu12
        btnQu(12) = Me.btnQu13
        btnQu(13) = Me.btnQu14
        btnQu(14) = Me.btnQu15
        btnQu(15) = Me.btnQu16
        btnQu(16) = Me.btnQu17
        btnQu(17) = Me.btnQu18

        ' Marks the current question's button as visited. vQuN is between 1 and vQuCount at this
        ' point.
        btnQu(vQuN - 1).BackgroundImage = Me.picQuOn.Image
        btnQu(vQuN - 1).ForeColor = Color.White

        ' The row in the filtered view comes from vRandList. Its QuestionSecCode is the key for
        ' decoding every other field of the question.
        vExamSecCode = dgViewQu.Item(vRandList(vQuN - 1) - 1).Item("QuestionSecCode").ToString
        Me.Web1.Document.OpenNew(True)
        Me.Web1.Document.Write(clsWebTag.WebTag(vSec.secDeCode(vExamSecCode, dgViewQu.Item(vRandList(vQuN - 1) - 1).Item("QuestionText").ToString, pCerCode)))

        vExamStyle = LCase(vSec.secDeCode(vExamSecCode, dgViewQu.Item(vRandList(vQuN - 1) - 1).Item("QuestionStyle").ToString, pCerCode))

        ' The decoded text is converted to Integer on assignment. Under Resume Next, a failed
        ' conversion leaves the earlier value in place.
        vQuTimeA = vSec.secDeCode(vExamSecCode, dgViewQu.Item(vRandList(vQuN - 1) - 1).Item("QuestionTimeA").ToString, pCerCode)
        vQuTimeB = vSec.secDeCode(vExamSecCode, dgViewQu.Item(vRandList(vQuN - 1) - 1).Item("QuestionTimeB").ToString, pCerCode)

        vmStyle = Val(dgViewQu.Item(vRandList(vQuN - 1) - 1).Item("QuestionmStyle").ToString)
        vmStyle2 = Val(dgViewQu.Item(vRandList(vQuN - 1) - 1).Item("QuestionmStyle2").ToString)


        ' Preparation time in tenths. For example, 15 s sets the bar to 150. A time of 0 hides the
        ' bar, and timTimeB is not used for this question.
        vTicksB = vQuTimeB * 10
        If vQuTimeB > 0 Then
            Me.pBar2.Maximum = vQuTimeB * 10
            Me.pBar2.Value = vQuTimeB * 10
            Me.pBar2.Visible = True
        Else
            Me.pBar2.Maximum = 0
            Me.pBar2.Value = 0
            Me.pBar2.Visible = False
        End If

        vTicksA = vQuTimeA * 10
        lblTimerA.Text = Me.TimeConvert(vQuTimeA)
        Me.pbar1.Maximum = vQuTimeA * 10
        Me.pbar1.Value = vQuTimeA * 10

        ' Same section-relative index as in ChangPart, used to find this question's slot in pQuAn
        ' and its row in table 3.
        Ran = vQuAllN - vQuCount + vRandList(vQuN - 1) - 1

        ' A spoken question counts as answered at once. Its answer is the file name built from
        ' pExamID and pStepQu with an .mp3 extension, encoded into QuestionAn with the question's
        ' own key.
        If vExamStyle <> "" Then
            If InStr(vExamStyle, "speak") > 0 Then
                vQuAn = pExamID & "_" & pStepQu & ".wav"
                pQuAn(vOldStepQu + Ran) = Replace(vQuAn, ".wav", ".mp3")

                pExamxmlDS.Tables(3).Rows(vOldStepQu + Ran).Item("QuestionAn") = _
                    Me.SecReCheck(vExamSecCode, pQuAn(vOldStepQu + Ran))
            Else
                ' Free-move parts put the saved answer back into the page. Timed parts clear the
                ' stored answer, so AnCheck has to store it again after this visit.
                If vPartFreeMove = True Then
                    Call QuAnsShow()
                Else
                    pQuAn(vOldStepQu + Ran) = ""
                    pExamxmlDS.Tables(3).Rows(vOldStepQu + Ran).Item("QuestionAn") = ""
                End If
            End If
        Else
            If vPartFreeMove = True Then
                Call QuAnsShow()
            Else
                pQuAn(vOldStepQu + Ran) = ""
                pExamxmlDS.Tables(3).Rows(vOldStepQu + Ran).Item("QuestionAn") = ""
            End If
        End If

        vListExam.Items.Clear()
        vSubMovie = False
        vExamPlayN = 0

        Dim vExamMovie As String
        Dim vVoices() As String
        Dim vSubMovies As String

        ' The first two comma entries go into vListExam: the first plays now, and the second plays
        ' after the preparation time. A third entry becomes the wmpQuView clip.
        vExamMovie = vSec.secDeCode(vExamSecCode, dgViewQu.Item(vRandList(vQuN - 1) - 1).Item("QuestionMovie").ToString, pCerCode)

        If vExamMovie <> "" Then
            vVoices = Split(vExamMovie, ",")
            vExamMovie = ""
            For i As Integer = 0 To vVoices.Length - 1
                If i < 2 Then
                    If vVoices(i) <> "" Then
                        Me.vListExam.Items.Add(pExSaveLocation & "\temp\" & vVoices(i))
                        If vExamMovie = "" Then
                            vExamMovie = vVoices(i)
                        End If
                    End If
                End If
            Next

            If vVoices.Length > 2 AndAlso vVoices(2) <> "" Then
                ' Builds a one-item playlist for wmpQuView. It does not play until the preparation
                ' step is over.
                Me.wmpQuView.currentPlaylist.clear()
                Dim NewPlaylist As WMPLib.IWMPPlaylist = Me.wmpQuView.newPlaylist("QuSubs", "")
                NewPlaylist.appendItem(wmpQuView.newMedia(pExSaveLocation & "\temp\" & vVoices(2)))
                Me.wmpQuView.currentPlaylist = NewPlaylist
                vSubMovie = True
            End If
        End If

        ' With no question media, the chain starts straight away: preparation timer if there is
        ' one, otherwise the clip, otherwise recording.
        If vListExam.Items.Count > 0 Then
            Select Case LCase(Microsoft.VisualBasic.Right(vListExam.Items(0).ToString, 3))
                Case "mp3", "wma", "wav"
                    Me.wmpExam.Visible = False
                Case Else
                    Me.wmpExam.Visible = True
            End Select
            Me.wmpExam.URL = vListExam.Items(0)
            Me.wmpExam.Ctlcontrols.play()
        Else
            If vQuTimeB > 0 Then
                Me.timTimeB.Enabled = True
            ElseIf vSubMovie = True Then
                vSubMovie = False
                Me.wmpQuView.Visible = True
                Me.wmpQuView.Ctlcontrols.play()
            Else
                Call CamCapStart()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Puts a saved answer back into the current page. It reverses AnCheck's format: Chr(15) radios
    ''' Chr(15) Chr(16) checkboxes Chr(16), then optional Chr(17)-separated text values and
    ''' Chr(18)-separated textarea values.
    ''' </summary>
    Private Sub QuAnsShow()
        Dim vQuAnStr, vAnInputX, vAnTextareaX As String
        Dim vAnRadio, vAnCheckbox As String
        Dim vAnRadioArr, vAnCheckboxArr, vAnInputArr, vAnTextareaArr As String()
        Dim Ran As Integer

        Ran = vQuAllN - vQuCount + vRandList(vQuN - 1) - 1

        vQuAnStr = pQuAn(vOldStepQu + Ran)

        ' An empty string means there is no saved answer, and the page stays as written.
        If vQuAnStr = "" Then Exit Sub

        ' Drops the leading Chr(15) and cuts up to the next one. For example,
        ' Chr(15)"1,3"Chr(15)Chr(16)Chr(16) gives the radio list "1,3".
        vQuAnStr = Microsoft.VisualBasic.Mid(vQuAnStr, 2)
        vAnRadio = Microsoft.VisualBasic.Left(vQuAnStr, InStr(vQuAnStr, Chr(15)) - 1)
        If vAnRadio <> "" Then
            vAnRadioArr = Split(vAnRadio, ",")
        Else
            ReDim vAnRadioArr(0)
            vAnRadioArr(0) = ""
        End If

        vQuAnStr = Microsoft.VisualBasic.Mid(vQuAnStr, InStr(vQuAnStr, Chr(15)) + 1)

        ' Drops the Chr(16) that opens the checkbox section and cuts up to the Chr(16) that closes
        ' it.
        vQuAnStr = Microsoft.VisualBasic.Mid(vQuAnStr, 2)
        vAnCheckbox = Microsoft.VisualBasic.Left(vQuAnStr, InStr(vQuAnStr, Chr(16)) - 1)
        If vAnCheckbox <> "" Then
            vAnCheckboxArr = Split(vAnCheckbox, ",")
        Else
            ReDim vAnCheckboxArr(0)
            vAnCheckboxArr(0) = ""
        End If

        vQuAnStr = Microsoft.VisualBasic.Mid(vQuAnStr, InStr(vQuAnStr, Chr(16)) + 1)
        ' The first character of the rest is the opening separator of whichever text section
        ' follows. The text values run up to the last Chr(17). For example,
        ' Chr(17)"ab"Chr(17)"cd"Chr(17) gives {"ab","cd"}.
        If vQuAnStr <> "" Then
            vQuAnStr = Microsoft.VisualBasic.Mid(vQuAnStr, 2)

            If InStrRev(vQuAnStr, Chr(17)) > 0 Then
                vAnInputX = Microsoft.VisualBasic.Left(vQuAnStr, InStrRev(vQuAnStr, Chr(17)) - 1)
            Else
                vAnInputX = ""
            End If
            If vAnInputX <> "" Then
                vAnInputArr = Split(vAnInputX, Chr(17))
            Else
                ReDim vAnInputArr(0)
                vAnInputArr(0) = ""
            End If
        Else
            vAnInputX = ""
            ReDim vAnInputArr(0)
            vAnInputArr(0) = ""
        End If

        If vQuAnStr <> "" Then


            ' Takes up to the last Chr(18), then drops everything through the first Chr(18). Any
            ' text section before it is removed, leaving the textarea values. With no text
            ' section, the opening Chr(18) was already dropped above, and the second cut finds
            ' none and keeps the whole value.
            If InStrRev(vQuAnStr, Chr(18)) > 0 Then
                vAnTextareaX = Microsoft.VisualBasic.Left(vQuAnStr, InStrRev(vQuAnStr, Chr(18)) - 1)
                vAnTextareaX = Microsoft.VisualBasic.Mid(vAnTextareaX, InStr(vAnTextareaX, Chr(18)) + 1)
            Else
                vAnTextareaX = ""
            End If

            If vAnTextareaX <> "" Then
                vAnTextareaArr = Split(vAnTextareaX, Chr(18))
            Else
                ReDim vAnTextareaArr(0)
                vAnTextareaArr(0) = ""
            End If
        Else
            vAnTextareaX = ""
            ReDim vAnTextareaArr(0)
            vAnTextareaArr(0) = ""
        End If


        Dim htmlElems As HtmlElementCollection
        Dim vCnt, x, vAnRadioN, vAnCheckboxN, vAnIputN, vAnTextareaN As Integer

        htmlElems = Me.Web1.Document.All
        vCnt = htmlElems.Count

        ' Controls are matched by order of appearance. The n-th radio or checkbox is checked when
        ' n is in the saved list, and the n-th text or textarea takes the n-th saved value. Text
        ' fields named wordn or wordlen are skipped.
        For x = 0 To vCnt - 1
            If htmlElems.Item(x).GetAttribute("type") = "radio" Then
                If vAnRadio <> "" Then
                    vAnRadioN += 1
                    For i As Integer = 0 To vAnRadioArr.Length - 1
                        If Val(vAnRadioArr(i)) = vAnRadioN Then
                            htmlElems.Item(x).SetAttribute("checked", "on")
                            Exit For
                        End If
                    Next
                End If
            ElseIf htmlElems.Item(x).GetAttribute("type") = "checkbox" Then
                If vAnCheckbox <> "" Then
                    vAnCheckboxN += 1
                    For i As Integer = 0 To vAnCheckboxArr.Length - 1
                        If Val(vAnCheckboxArr(i)) = vAnCheckboxN Then
                            htmlElems.Item(x).SetAttribute("checked", "True")
                            Exit For
                        End If
                    Next
                End If
            ElseIf LCase(htmlElems.Item(x).GetAttribute("type")) = "text" And _
                LCase(htmlElems.Item(x).Name) <> "wordn" And _
                LCase(htmlElems.Item(x).Name) <> "wordlen" Then
                If vAnInputX <> "" Then
                    vAnIputN += 1
                    htmlElems.Item(x).SetAttribute("value", vAnInputArr(vAnIputN - 1))
                End If
            ElseIf LCase(htmlElems.Item(x).GetAttribute("type")) = "textarea" And _
                LCase(htmlElems.Item(x).Name) <> "wordn" And _
                LCase(htmlElems.Item(x).Name) <> "wordlen" Then
                If vAnTextareaX <> "" Then
                    vAnTextareaN += 1
                    htmlElems.Item(x).InnerText = vAnTextareaArr(vAnTextareaN - 1)
                End If
            ElseIf LCase(htmlElems.Item(x).GetAttribute("type")) = "textarea" Then
                If vAnTextareaX <> "" Then
                    vAnTextareaN += 1
                    htmlElems.Item(x).InnerText = vAnTextareaArr(vAnTextareaN - 1)
                End If
            End If
        Next


    End Sub

    ''' <summary>
    ''' One-shot timer that ends the part page delay. It sets the navigation buttons for the part's
    ''' mode, then shows the first question.
    ''' </summary>
    Private Sub timQuStart_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timQuStart.Tick
        ' Free-move parts get Prev and Next and no Save. Timed parts show Save and keep Next
        ' disabled until picSave_Click finds an answer.
        If vPartFreeMove = True Then
            picGoPrev.Visible = True
            picGoNext.Enabled = True
            picGoNext.Image = picGoNext_on.Image
            picGoPrev.Image = picGoPrev_on.Image
            picSave.Visible = False
        Else
            picGoNext.Enabled = False
            picGoNext.Image = picGoNext_off.Image
            picSave.Visible = True
            picSave.Image = picSave_off.Image
            picGoPrev.Visible = False
        End If
        timQuStart.Enabled = False

        Call ChangQu()
    End Sub

    ''' <summary>
    ''' Drives the media chain from wmpExam's end-of-media events. Any error shows message code 201.
    ''' </summary>
    Private Sub wmpExam_PlayStateChange(ByVal sender As Object, ByVal e As AxWMPLib._WMPOCXEvents_PlayStateChangeEvent) Handles wmpExam.PlayStateChange
        On Error GoTo L0
        Dim vState As Integer
        vState = e.newState

        Select Case vState
            ' 10 is the player's Ready state and 8 is MediaEnded. Other states do nothing.
            Case 10 '  Ready
                Exit Sub
            Case 8 '  MediaEnded:
                Me.wmpExam.Ctlcontrols.stop()
                Me.wmpExam.Visible = False

                ' The first part item ending starts the timQuStart delay. The follow-up item,
                ' played by ChangQu after the last question, raises vPartPlayN to 2 and so moves
                ' to the next part.
                If vNowPQ = 1 Then
                    vPartPlayN += 1
                    If vPartPlayN = 1 Then
                        timQuStart.Enabled = True
                    Else
                        Call ChangPart()
                    End If
                ElseIf vNowPQ = 2 Then
                    vExamPlayN += 1
                    If vQuTimeB > 0 Then
                        Me.timTimeB.Enabled = True
                    Else
                        If vSubMovie = True Then
                            vSubMovie = False
                            Me.wmpQuView.Visible = True
                            Me.wmpQuView.Ctlcontrols.play()
                        Else
                            Call CamCapStart()
                        End If
                    End If
                Else
                    ' Reached when vNowPQ is neither 1 nor 2, which includes the section media set
                    ' up with 3 in ChangPart.
                    Call SectEnd()
                End If
        End Select

        Exit Sub
L0:
        MsgBox("(201)알 수 없는 에러가 발생했습니다. Alt-F4를 눌러 강제 종료 하세요.", _
                    vbCritical, "에러")
    End Sub

    ''' <summary>
    ''' Counts the preparation time down one tick at a time, updating the bar. At zero it plays the
    ''' question's second item or moves on toward recording. Exceptions are swallowed.
    ''' </summary>
    Private Sub timTimeB_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timTimeB.Tick
        Try
            vTicksB -= 1

            If vTicksB <= 0 Then
                vTicksB = 0
                vQuTimeB = 0
            ElseIf vTicksB Mod 10 = 0 Then
                vQuTimeB -= 1
            End If

            Application.DoEvents()
            Me.pBar2.Value = vTicksB
            Application.DoEvents()

            If vTicksB = 0 Then
                timTimeB.Enabled = False

                ' vExamPlayN is 1 after the first item ended, so the second item plays, and its
                ' end brings the handler above back with vQuTimeB now 0.
                If vListExam.Items.Count > 1 Then
                    Select Case LCase(Microsoft.VisualBasic.Right(vListExam.Items(vExamPlayN).ToString, 3))
                        Case "mp3", "wma", "wav"
                            Me.wmpExam.Visible = False
                        Case Else
                            Me.wmpExam.Visible = True
                    End Select
                    Me.wmpExam.URL = vListExam.Items(vExamPlayN)
                    Me.wmpExam.Ctlcontrols.play()
                    Exit Sub
                Else
                    If vSubMovie = True Then
                        vSubMovie = False
                        Me.wmpQuView.Visible = True
                        Me.wmpQuView.Ctlcontrols.play()
                    Else
                        Call CamCapStart()
                    End If
                    Exit Sub
                End If

            ElseIf vTicksB = 50 Then
                Me.pBar2.ForeColor = Color.Red
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' When the wmpQuView clip finishes, the view is hidden and recording begins.
    ''' </summary>
    Private Sub wmpQuView_PlayStateChange(ByVal sender As Object, ByVal e As AxWMPLib._WMPOCXEvents_PlayStateChangeEvent) Handles wmpQuView.PlayStateChange
        Dim istate As WMPLib.WMPPlayState
        istate = e.newState

        Select Case istate
            Case WMPLib.WMPPlayState.wmppsMediaEnded
                Me.wmpQuView.Visible = False
                Call CamCapStart()
        End Select
    End Sub

    ''' <summary>
    ''' Plays the cue sound and enables Save. timGap then sets a pause before the answer countdown
    ''' begins. Any error shows message code 203.
    ''' </summary>
    Private Sub CamCapStart()
        On Error GoTo L0
        My.Computer.Audio.Play(pExProgram & "\" & pSoundFile)
        Me.picSave.Enabled = True
        Me.picSave.Image = picSave_on.Image
        timGap.Enabled = True
        Exit Sub

L0:
        MsgBox("(203)알 수 없는 에러가 발생했습니다. Alt-F4를 눌러 강제 종료 하세요.", _
                vbCritical, "에러")
    End Sub

    ''' <summary>
    ''' One-shot delay between the cue sound and the start of the answer countdown.
    ''' </summary>
    Private Sub timGap_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timGap.Tick
        timGap.Enabled = False
        timTimeA.Enabled = True
    End Sub

    ''' <summary>
    ''' Counts the answer time down like timTimeB_Tick, updating the label and bar. It turns red at
    ''' 50 ticks and calls CamCapEnd at zero.
    ''' </summary>
    Private Sub timTimeA_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timTimeA.Tick
        Try
            vTicksA -= 1

            If vTicksA <= 0 Then
                vTicksA = 0
                vQuTimeA = 0
            ElseIf vTicksA Mod 10 = 0 Then
                vQuTimeA -= 1
            End If

            Application.DoEvents()
            lblTimerA.Text = Me.TimeConvert(vQuTimeA)
            Me.pbar1.Value = vTicksA
            Application.DoEvents()

            If vTicksA = 0 Then
                lblTimerA.Text = "00:00"
                timTimeA.Enabled = False
                Call CamCapEnd()
            ElseIf vTicksA = 50 Then
                lblTimerA.ForeColor = Color.Red
                Me.pbar1.ForeColor = Color.Red
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Ends the answer time: shows panMsg and starts the countdown to the next question, 1 second
    ''' for pKind "general" and 3 for other kinds. Any error shows message code 204.
    ''' </summary>
    Private Sub CamCapEnd()
        On Error GoTo L0
        timQuStart.Enabled = False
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
        MsgBox("(204)알 수 없는 에러가 발생했습니다. Alt-F4를 눌러 강제 종료 하세요.", _
            vbCritical, "에러")
    End Sub

    ''' <summary>
    ''' Each tick shows the remaining count. At zero it moves on as if Next were clicked; for
    ''' example, 3 shows 2, 1, 0 and then advances.
    ''' </summary>
    Private Sub timNext_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timNext.Tick
        On Error Resume Next

        vNextCount -= 1
        lblNextCount.Text = vNextCount
        Application.DoEvents()

        If vNextCount = 0 Then
            Call picNext_Click(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Moves to the next question. It stores the answer when a question is showing, stops playback,
    ''' and resets all bars, clocks and timers so no leftover tick fires during the next question,
    ''' then calls ChangQu.
    ''' </summary>
    Private Sub picNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picNext.Click
        On Error Resume Next

        If vNowPQ = 2 Then AnCheck()

        Me.wmpExam.Ctlcontrols.stop()

        Me.pbar1.Value = 0
        Me.pBar2.Value = 0
        Me.pBar2.ForeColor = Color.Green
        Me.pbar1.ForeColor = Color.Green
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

        ' Free-move parts keep their Next and Save buttons. Timed parts disable both until the
        ' next question's timing enables them again.
        If vPartFreeMove = True Then

        Else
            Me.picGoNext.Enabled = False
            Me.picGoNext.Image = picGoNext_off.Image

            Me.picSave.Enabled = False
            Me.picSave.Image = picSave_off.Image
        End If

        Me.wmpQuView.Visible = False

        Application.DoEvents()
        Call ChangQu()
    End Sub

    ''' <summary>
    ''' Formats seconds as mm:ss. For example, 125 gives a Min of 2 and a Sec2 of 5, and StrDup pads
    ''' each to "02:05".
    ''' </summary>
    Private Function TimeConvert(ByVal sec As Integer) As String
        On Error Resume Next

        Dim Min, Sec2 As Integer

        If sec >= 60 Then
            Min = System.Math.Truncate(sec / 60)
            Sec2 = Math.Truncate(sec Mod 60)
        Else
            Min = 0
            Sec2 = sec
        End If

        Return StrDup(2 - Len(CStr(Min)), "0") & CStr(Min) & ":" & _
            StrDup(2 - Len(CStr(Sec2)), "0") & CStr(Sec2)
    End Function

    ''' <summary>
    ''' Ends the section. The message panel is shown, and timEnd later calls picNextEnd_Click, which
    ''' opens frmTestPrev1 when more sections remain and frmExEnd after the last one.
    ''' </summary>
    Private Sub SectEnd()
        On Error Resume Next

        ' Another section follows. pStepPa goes back by the extra step ChangPart took past the
        ' last part, so the next form receives the last real part.
        If pStepSe < dgViewSe.Table.Rows.Count Then
            pStepPa -= 1
            vPaN = 0

            Me.lblMessege.Text = "본 영역의 문제가 모두 끝났습니다. 계속합니다."
            Me.panMessge.Visible = True
            vPrevBool = True
            Me.timEnd.Enabled = True

        Else
            Me.lblMessege.Text = "모든 시험이 종료 되었습니다. 답안을 확인하고 전송하여 주십시오."
            Me.panMessge.Visible = True
            vPrevBool = False
            Me.timEnd.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' One-shot delay that keeps the end message on screen before the form is switched.
    ''' </summary>
    Private Sub timEnd_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timEnd.Tick
        Me.timEnd.Enabled = False
        picNextEnd_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Whole-part clock for free-move parts. At zero, vQuN is set to vQuCount so that the increment
    ''' in ChangQu runs past the last question and ends the part. The label turns red at 10 ticks.
    ''' </summary>
    Private Sub timPartTime_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timPartTime.Tick
        Try
            vPartTicks -= 1
            If vPartTicks <= 0 Then
                vPartTicks = 0
                vPartTime = 0
                lblTimerA.Text = "00:00"
                Me.timPartTime.Enabled = False
                vQuN = vQuCount
                picNext_Click(sender, Nothing)
            ElseIf vPartTicks = 10 Then
                lblTimerA.ForeColor = Color.Red
            End If
            lblTimerA.Text = Me.TimeConvert(vPartTicks)
            Application.DoEvents()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub picGoPrev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picGoPrev.Click
        ' Any error moves on to the next statement, so a failed save or stop does not block going
        ' back. The current answer is saved before leaving it.
        On Error Resume Next
        ' Checks run after the save, so a blocked move still keeps what was entered.
        If vNowPQ = 2 Then AnCheck()
        Me.wmpExam.Ctlcontrols.stop()

        ' Going back is refused during part or section media, and on the part's first question.
        If vNowPQ = 0 Or vNowPQ = 1 Or vQuN = 1 Then
            MsgBox("더이상 이전으로 갈수 없습니다.", MsgBoxStyle.Exclamation, "확인")
            Exit Sub
        End If
        ' Every question clock and timer is reset, so the earlier question starts with fresh timing.
        vTicksB = 0
        vQuTimeB = 0
        vTicksA = 0
        vQuTimeA = 0
        timGap.Enabled = False
        timTimeB.Enabled = False
        timTimeA.Enabled = False
        timQuStart.Enabled = False
        timNext.Enabled = False
        vNextCount = 4
        Me.wmpQuView.Visible = False
        panMsg.Visible = False
        lblNextCount.Text = "0"
        Application.DoEvents()

        ' Subtracting 2 before ChangQu adds 1 moves back one question. For example, a vQuN of 4
        ' ends at 3. If the question now shown has vmStyle2 above 1, the same step repeats and
        ' moves back one more row.
        vQuN -= 2
        vQuNs -= 2
        pStepQu -= 2
        ChangQu()
        If vmStyle2 > 1 Then
            vQuN -= 2
            vQuNs -= 2
            pStepQu -= 2
            ChangQu()
        End If
    End Sub

    ''' <summary>
    ''' Hides the message panel, opens the next form chosen by vPrevBool and closes this one.
    ''' </summary>
    Private Sub picNextEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picNextEnd.Click
        Me.panMessge.Visible = False
        If vPrevBool Then
            frmTestPrev1.Show()
        Else
            frmExEnd.Show()
        End If
        Me.Close()
    End Sub


    ''' <summary>
    ''' Reads the current page's answers and packs them into the stored answer format. The result
    ''' goes into pQuAn and the QuestionAn column (encoded), and the position is passed to
    ''' xmlBackup. Any exception ends the save silently, possibly after some rows are already
    ''' written.
    ''' </summary>
    Private Sub AnCheck()
        Try
            Dim vAns As String
            Dim htmlElems As HtmlElementCollection
            Dim vCnt, x, vRadion, vCheckboxn As Integer
            Dim vRs, vCs, vIs, vTs, vSs As String

            vRs = Chr(15)
            vCs = Chr(16)
            vIs = Chr(17)
            vTs = Chr(18)
            vSs = Chr(19)

            htmlElems = Me.Web1.Document.All
            vCnt = htmlElems.Count
            ' Radios and checkboxes are numbered by order in the page, and the checked ones are
            ' listed. Every text input and textarea adds its value followed by a separator.
            For x = 0 To vCnt - 1
                If htmlElems.Item(x).GetAttribute("type") = "radio" Then
                    vRadion += 1
                    If LCase(htmlElems.Item(x).GetAttribute("checked").ToString) = "true" Or _
                        LCase(htmlElems.Item(x).GetAttribute("checked").ToString) = "on" Then
                        vRs = vRs & CStr(vRadion) & ","
                    End If
                ElseIf htmlElems.Item(x).GetAttribute("type") = "checkbox" Then
                    vCheckboxn += 1
                    If LCase(htmlElems.Item(x).GetAttribute("checked").ToString) = "true" Or _
                        LCase(htmlElems.Item(x).GetAttribute("checked").ToString) = "on" Then
                        vCs = vCs & CStr(vCheckboxn) & ","
                    End If
                ElseIf htmlElems.Item(x).GetAttribute("type") = "text" Then
                    vIs = vIs & htmlElems.Item(x).GetAttribute("value") & Chr(17)
                ElseIf htmlElems.Item(x).GetAttribute("type") = "textarea" Then
                    vTs = vTs & htmlElems.Item(x).InnerText & Chr(18)
                End If
            Next
            ' Strips the trailing comma. For example, radios 1 and 3 checked give Chr(15)"1,3".
            If vRs <> "" Then
                If Microsoft.VisualBasic.Right(vRs, 1) = "," Then
                    vRs = Microsoft.VisualBasic.Left(vRs, Len(vRs) - 1)
                End If
            End If
            If vCs <> "" Then
                If Microsoft.VisualBasic.Right(vCs, 1) = "," Then
                    vCs = Microsoft.VisualBasic.Left(vCs, Len(vCs) - 1)
                End If
            End If
            ' A text section that holds only separators or blanks is dropped, so an untouched page
            ' stores no text.
            If Microsoft.VisualBasic.Trim(Replace(vIs, Chr(17), "")) = "" Then
                vIs = ""
            End If
            If Microsoft.VisualBasic.Trim(Replace(vTs, Chr(18), "")) = "" Then
                vTs = ""
            End If
            ' For example, radio 2 checked and one text value "ab" give
            ' Chr(15)"2"Chr(15)Chr(16)Chr(16)Chr(17)"ab"Chr(17), the layout QuAnsShow reads back.
            vAns = vRs & Chr(15) & vCs & Chr(16) & vIs & vTs
            Dim ArsQuN As Integer = vQuAllN - vQuCount + vRandList(vQuN - 1) - 1
            ' If nothing but the two fixed separators remains, the answer becomes empty, which
            ' ChangPart and QuAnsShow treat as unanswered.
            If Microsoft.VisualBasic.Trim(Replace(vAns, Chr(15), "").Replace(Chr(16), "")) = "" Then
                vAns = ""
            End If


            ' Group questions copy the same answer to each row of the group. From position 1 it
            ' writes forward vmStyle rows, and from the last position it writes backward. From a
            ' middle position it writes vmStyle2 rows backward and the rest forward. Each row is
            ' encoded with its own key.
            If vmStyle > 1 Then
                If vmStyle2 = 1 Then
                    For x = 0 To vmStyle - 1
                        pQuAn(vOldStepQu + ArsQuN + x) = vAns

                        Dim vTmpSec As String
                        vTmpSec = pExamxmlDS.Tables(3).Rows(vOldStepQu + ArsQuN + x).Item("QuestionSecCode").ToString

                        pExamxmlDS.Tables(3).Rows(vOldStepQu + ArsQuN + x).Item("QuestionAn") = _
                            Me.SecReCheck(vTmpSec, vAns)
                    Next
                ElseIf vmStyle2 = vmStyle Then
                    For x = 0 To vmStyle - 1
                        pQuAn(vOldStepQu + ArsQuN - x) = vAns

                        Dim vTmpSec As String
                        vTmpSec = pExamxmlDS.Tables(3).Rows(vOldStepQu + ArsQuN - x).Item("QuestionSecCode").ToString

                        pExamxmlDS.Tables(3).Rows(vOldStepQu + ArsQuN - x).Item("QuestionAn") = _
                            Me.SecReCheck(vTmpSec, vAns)
                    Next
                ElseIf vmStyle2 > 1 And vmStyle2 < vmStyle Then
                    For x = 0 To vmStyle2 - 1
                        pQuAn(vOldStepQu + ArsQuN - x) = vAns

                        Dim vTmpSec As String
                        vTmpSec = pExamxmlDS.Tables(3).Rows(vOldStepQu + ArsQuN - x).Item("QuestionSecCode").ToString

                        pExamxmlDS.Tables(3).Rows(vOldStepQu + ArsQuN - x).Item("QuestionAn") = _
                            Me.SecReCheck(vTmpSec, vAns)
                    Next

                    For x = 1 To vmStyle - vmStyle2
                        pQuAn(vOldStepQu + ArsQuN + x) = vAns

                        Dim vTmpSec As String
                        vTmpSec = pExamxmlDS.Tables(3).Rows(vOldStepQu + ArsQuN + x).Item("QuestionSecCode").ToString

                        pExamxmlDS.Tables(3).Rows(vOldStepQu + ArsQuN + x).Item("QuestionAn") = _
                            Me.SecReCheck(vTmpSec, vAns)
                    Next
                End If
            Else
                pQuAn(vOldStepQu + ArsQuN) = vAns

                Dim vTmpSec As String
                vTmpSec = pExamxmlDS.Tables(3).Rows(vOldStepQu + ArsQuN).Item("QuestionSecCode").ToString

                pExamxmlDS.Tables(3).Rows(vOldStepQu + ArsQuN).Item("QuestionAn") = _
                    Me.SecReCheck(vTmpSec, vAns)
            End If

            xmlBackup(pStepSe, pStepPa, vPaN, pStepQu, vQuN, vQuNs, pSectionTimeUse)

            ' For a group, the buttons from the current one onward are marked, and the counters
            ' jump by vmStyle - 1. For example, vmStyle 3 at vQuN 2 leaves vQuN at 4, so the next
            ' ChangQu shows question 5.
            If vmStyle > 1 Then
                Dim btnQu(17) As Button

                btnQu(0) = Me.btnQu1
                btnQu(1) = Me.btnQu2
                btnQu(2) = Me.btnQu3
                btnQu(3) = Me.btnQu4
                btnQu(4) = Me.btnQu5
                btnQu(5) = Me.btnQu6
                btnQu(6) = Me.btnQu7
                btnQu(7) = Me.btnQu8
                btnQu(8) = Me.btnQu9
                btnQu(9) = Me.btnQu10
                btnQu(10) = Me.btnQu11
                btnQu(11) = Me.btnQu12
                btnQu(12) = Me.btnQu13
                btnQu(13) = Me.btnQu14
                btnQu(14) = Me.btnQu15
                btnQu(15) = Me.btnQu16
                btnQu(16) = Me.btnQu17
                btnQu(17) = Me.btnQu18

                For x = 0 To vmStyle - 1
                    btnQu(vQuN + x - 1).BackgroundImage = Me.picQuOn.Image
                    btnQu(vQuN + x - 1).ForeColor = Color.White
                Next


                vQuN += vmStyle - 1
                vQuNs += vmStyle - 1
                pStepQu += vmStyle - 1
            End If

        Catch ex As Exception

        End Try
    End Sub

    Private Sub picGoNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picGoNext.Click
        Call picNext_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Next is enabled only when the page has some answer. The answer itself is stored by AnCheck
    ''' when Next is pressed.
    ''' </summary>
    Private Sub picSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picSave.Click
        If AnsSaveCheck() Then
            Me.picSave.Enabled = False
            Me.picGoNext.Enabled = True

            Me.picSave.Image = picSave_off.Image
            Me.picGoNext.Image = picGoNext_on.Image
        End If
    End Sub

    ''' <summary>
    ''' Does the same as picNext_Click.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Call picNext_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Returns True when the page has any checked radio or checkbox or any non-blank text. It
    ''' builds the same pieces as AnCheck, removes every separator, and tests whether anything is
    ''' left.
    ''' </summary>
    Private Function AnsSaveCheck() As Boolean
        Dim vRadion, vCheckboxn, vCnt, x, vRadionSub, vCheckNsub As Integer

        Dim vAns As String
        Dim vRs, vCs, vIs, vTs, vSs, vChecks_tmp As String
        Dim htmlElems As HtmlElementCollection


        vRs = Chr(15)
        vCs = Chr(16)
        vIs = Chr(17)
        vTs = Chr(18)
        vSs = Chr(19)

        vRadionSub = 0
        vCheckNsub = 0

        vChecks_tmp = ""

        htmlElems = Me.Web1.Document.All
        vCnt = htmlElems.Count

        Dim vOptName, vOptName_tmp As String
        vOptName_tmp = ""

        ' A change of the name attribute from the previous control starts a new group, restarting
        ' the in-group count and adding a Chr(19) marker to vChecks_tmp.
        For x = 0 To vCnt - 1
            If htmlElems.Item(x).GetAttribute("type") = "radio" Then
                vOptName = htmlElems.Item(x).GetAttribute("name").ToString
                If vOptName_tmp <> vOptName Then
                    vRadionSub = 0
                    vChecks_tmp &= Chr(19)
                End If

                vRadion += 1
                vRadionSub += 1

                If LCase(htmlElems.Item(x).GetAttribute("checked").ToString) = "true" Or _
                    LCase(htmlElems.Item(x).GetAttribute("checked").ToString) = "on" Then
                    vRs = vRs & CStr(vRadion) & ","
                    vChecks_tmp &= CStr(vRadionSub) & ","
                End If
                vOptName_tmp = vOptName
            ElseIf htmlElems.Item(x).GetAttribute("type") = "checkbox" Then
                vOptName = htmlElems.Item(x).GetAttribute("name").ToString
                If vOptName_tmp <> vOptName Then
                    vCheckNsub = 0
                    vChecks_tmp &= Chr(19)
                End If

                vCheckboxn += 1
                vCheckNsub += 1

                If LCase(htmlElems.Item(x).GetAttribute("checked").ToString) = "true" Or _
                    LCase(htmlElems.Item(x).GetAttribute("checked").ToString) = "on" Then
                    vCs = vCs & CStr(vCheckboxn) & ","
                    vChecks_tmp &= CStr(vCheckNsub) & ","
                End If
                vOptName_tmp = vOptName
            ElseIf htmlElems.Item(x).GetAttribute("type") = "text" And _
                LCase(htmlElems.Item(x).Name) <> "wordn" And _
                LCase(htmlElems.Item(x).Name) <> "wordlen" Then
                vIs = vIs & htmlElems.Item(x).GetAttribute("value") & Chr(17)
            ElseIf htmlElems.Item(x).GetAttribute("type") = "textarea" And _
                LCase(htmlElems.Item(x).Name) <> "wordn" And _
                LCase(htmlElems.Item(x).Name) <> "wordlen" Then
                vTs = vTs & htmlElems.Item(x).InnerText & Chr(18)
            ElseIf htmlElems.Item(x).GetAttribute("type") = "textarea" Then
                vTs = vTs & htmlElems.Item(x).InnerText & Chr(18)
            End If
        Next

        If vRs <> "" Then
            If Microsoft.VisualBasic.Right(vRs, 1) = "," Then
                vRs = Microsoft.VisualBasic.Left(vRs, Len(vRs) - 1)
            End If
        End If
        If vCs <> "" Then
            If Microsoft.VisualBasic.Right(vCs, 1) = "," Then
                vCs = Microsoft.VisualBasic.Left(vCs, Len(vCs) - 1)
            End If
        End If
        If Microsoft.VisualBasic.Trim(Replace(vIs, Chr(17), "")) = "" Then
            vIs = ""
        End If
        If Microsoft.VisualBasic.Trim(Replace(vTs, Chr(18), "")) = "" Then
            vTs = ""
        End If

        ' All separators are removed, so the position lists of checked items and any kept text
        ' count as an answer, while untouched controls do not.
        vAns = Microsoft.VisualBasic.Trim(vRs & vCs & vIs & vTs)

        vAns = Replace(vAns, Chr(15), "").Replace(Chr(16), "").Replace(Chr(17), "").Replace(Chr(18), "").Replace(Chr(19), "")

        If vAns = "" Then Return False
        Return True
    End Function

    ''' <summary>
    ''' Encodes vText with the question key through secInCode and decodes the result. The decoded
    ''' text is not kept; the decode only raises an exception when the output does not read back,
    ''' which moves on to the next attempt. After three failures the text is returned unencoded.
    ''' </summary>
    Private Function SecReCheck(ByVal vCode As String, ByVal vText As String) As String
        Dim varTmp, vTmp As String

        Try
            varTmp = vSec.secInCode(vCode, vText, pCerCode)
            vTmp = vSec.secDeCode(vCode, varTmp, pCerCode)

            Return varTmp
        Catch ex As Exception
            Try
                varTmp = vSec.secInCode(vCode, vText, pCerCode)
                vTmp = vSec.secDeCode(vCode, varTmp, pCerCode)

                Return varTmp
            Catch ex2 As Exception
                Try
                    varTmp = vSec.secInCode(vCode, vText, pCerCode)
                    vTmp = vSec.secDeCode(vCode, varTmp, pCerCode)

                    Return varTmp
                Catch ex3 As Exception
                    Return vText
                End Try
            End Try
        End Try
    End Function

End Class

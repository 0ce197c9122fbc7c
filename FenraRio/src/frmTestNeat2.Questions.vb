' Runs the question-by-question flow of an exam form: it shows each question's decoded HTML in
' Web1, plays the question's media, counts down a preparation time and an answer time, records
' spoken answers to WAV and then MP3, and moves on to the next question. Control passes in a chain
' of events and timers: ChangQu, then wmpExam's end-of-media event, then timTimeB, then an
' optional wmpQuView clip, then CamCapStart, timGap and timTimeA, then CamCapEnd and timNext, and
' finally picNext_Click, which calls ChangQu again. These steps share form-level state: vNowPQ (1
' while part media plays, 2 during a question), the question counters, the tick counters and the
' media list vListExam. When the questions run out, control goes back to part media, ChangPart or
' SectEnd.
Imports NAudio
Imports NAudio.Wave

Partial Public Class frmTestNeat2
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Moves to the next question in vRandList order and prepares its page, timers, answer slot and
    ''' media. A question can end in four ways: its media starts, the timeB countdown starts, a
    ''' subsidiary clip starts, or capture begins directly.
    ''' </summary>
    Private Sub ChangQu()
        On Error Resume Next

        If wmpExam.playState <> WMPLib.WMPPlayState.wmppsStopped Then wmpExam.Ctlcontrols.stop()

        ' Value 2 marks the question phase, and wmpExam_PlayStateChange and picNext_Click both
        ' read it. The three counters are advanced before the range check, which undoes them if no
        ' question is left.
        vNowPQ = 2
        pStepQu += 1
        vQuN += 1
        vQuNs += 1
        Dim i, k As Integer

        k = vQuCount

        ' When the counter passes vQuCount, the question set is over. The counters are rolled back
        ' and vQuN returns to 0. If the part has more than one media item, the item at vPartPlayN
        ' is played in the part phase (vNowPQ = 1), and the end-of-media handler then decides
        ' between ChangPart and restarting questions.
        If vQuN < 1 Or vQuN > k Then
            timPartTime.Enabled = False
            lblTimerA.Text = ""
            lblTimerA.ForeColor = System.Drawing.Color.Blue
            pStepQu -= 1
            vQuNs -= 1
            vQuN = 0
            If vListPart.Items.Count > 1 Then
                vNowPQ = 1
                wmpExam.URL = vListPart.Items(vPartPlayN)
                wmpExam.Ctlcontrols.play()
            Else
                panExam.Visible = False
                ChangPart()
            End If
            Exit Sub
        End If

        ' Maps the 22 numbered buttons to indexes 0–21 so the current question's button can be lit
        ' by vQuN - 1.
        Dim btnQu(21) As Button
        Dim QuMovieTmp, arrMovie() As String
        btnQu(0) = btnQu1
        btnQu(1) = btnQu2
        btnQu(2) = btnQu3
        btnQu(3) = btnQu4
        btnQu(4) = btnQu5
        btnQu(5) = btnQu6
        btnQu(6) = btnQu7
        btnQu(7) = btnQu8
        btnQu(8) = btnQu9
        btnQu(9) = btnQu10
        btnQu(10) = btnQu11
        btnQu(11) = btnQu12
        btnQu(12) = btnQu13
        btnQu(13) = btnQu14
        btnQu(14) = btnQu15
        btnQu(15) = btnQu16
        btnQu(16) = btnQu17
        btnQu(17) = btnQu18
        btnQu(18) = btnQu19
        btnQu(19) = btnQu20
        btnQu(20) = btnQu21
        btnQu(21) = btnQu22

        btnQu(vQuN - 1).BackgroundImage = picQuOn.Image
        btnQu(vQuN - 1).ForeColor = Color.White

        ' vRandList holds 1-based row numbers in shuffled order. For example, vQuN = 3 with
        ' vRandList(2) = 5 reads row 4 of dgViewQu. The row's section code is read first because
        ' every later secDeCode call for this row needs it along with pCerCode.
        vExamSecCode = dgViewQu(vRandList(vQuN - 1) - 1)("QuestionSecCode").ToString
        Web1.Document.OpenNew(True)
        Web1.Document.Write(clsWebTag.WebTag(vSec.secDeCode(CType(vExamSecCode, Integer), dgViewQu(vRandList(vQuN - 1) - 1)("QuestionText").ToString, pCerCode)))

        vExamStyle = LCase(vSec.secDeCode(CInt(vExamSecCode), dgViewQu(vRandList(vQuN - 1) - 1)("QuestionStyle").ToString, pCerCode))
        vQuTimeA = vSec.secDeCode(CInt(vExamSecCode), dgViewQu(vRandList(vQuN - 1) - 1)("QuestionTimeA").ToString, pCerCode)
        vQuTimeB = vSec.secDeCode(CInt(vExamSecCode), dgViewQu(vRandList(vQuN - 1) - 1)("QuestionTimeB").ToString, pCerCode)
        vmStyle = Val(dgViewQu(vRandList(vQuN - 1) - 1)("QuestionmStyle").ToString)
        vmStyle2 = Val(dgViewQu(vRandList(vQuN - 1) - 1)("QuestionmStyle2").ToString)
        ' Each time value is in seconds and becomes ten ticks per second, so vQuTimeA = 30 gives
        ' vTicksA = 300 and a full pbar1. A timeA of 0 hides both bars and shows a fixed text
        ' instead of a countdown. In free-move mode no countdown is set up at all.
        If vPartFreeMove = False Then
            If vQuTimeA > 0 Then
                pbar1.Visible = True
                pBar2.Visible = True
                vPartTicks = 0
                vTicksB = vQuTimeB * 10
                If vQuTimeB > 0 Then
                    lblTimerB.Text = TimeConvert(vQuTimeB)
                    pBar2.Maximum = vQuTimeB * 10
                    pBar2.Value = vQuTimeB * 10
                    pBar2.Visible = True
                Else
                    lblTimerB.Text = ""
                    pBar2.Maximum = 0
                    pBar2.Value = 0
                    pBar2.Visible = False
                End If

                vTicksA = vQuTimeA * 10
                lblTimerA.Text = TimeConvert(vQuTimeA)
                pbar1.Maximum = vQuTimeA * 10
                pbar1.Value = vQuTimeA * 10
            Else
                vTicksB = 0
                vTicksA = 0
                pbar1.Visible = False
                pBar2.Visible = False
                vPartTicks = 0
                lblTimerA.Text = "무제한"
            End If
        Else
            vTicksB = 0
            vTicksA = 0
            pbar1.Visible = False
            pBar2.Visible = False
        End If


        ' Builds the index of this question's answer slot in pQuAn and in table 3, counting from
        ' the first question of the current set. For example, vQuAllN = 10, vQuCount = 4 and
        ' vRandList(0) = 2 give k = 6 + 2 - 1 = 7, which is then offset by vOldStepQu. QuAnsShow
        ' and waveIn_FinishedRecording repeat this formula, so all three must stay in step.
        k = (vQuAllN - vQuCount) + vRandList(vQuN - 1) - 1

        If vExamStyle <> "" Then
            ' A speaking question gets the recording name pExamID_pStepQu.wav. The answer slot
            ' stores the .mp3 name, which waveIn_FinishedRecording later converts to, and table 3
            ' stores that name after it passes through SecReCheck.
            If InStr(vExamStyle, "speak") > 0 Then
                vQuAn = pExamID & "_" & CStr(pStepQu) & ".wav"
                pQuAn(vOldStepQu + k) = Replace(vQuAn, ".wav", ".mp3")
                pExamxmlDS.Tables(3).Rows(vOldStepQu + k)("QuestionAn") = SecReCheck(vExamSecCode, (pQuAn(vOldStepQu + k)))
            Else
                ' In free-move mode any earlier answer is restored into the page. Otherwise the
                ' slot is cleared so that a stale answer is not kept.
                If vPartFreeMove = True Then
                    QuAnsShow()
                Else
                    pQuAn(vOldStepQu + k) = ""
                    pExamxmlDS.Tables(3).Rows(vOldStepQu + k)("QuestionAn") = ""
                End If
            End If
        Else
            If vPartFreeMove = True Then
                QuAnsShow()
            Else
                pQuAn(vOldStepQu + k) = ""
                pExamxmlDS.Tables(3).Rows(vOldStepQu + k)("QuestionAn") = ""
            End If
        End If

        vListExam.Items.Clear()


        vSubMovie = False
        vExamPlayN = 0

        ' The decoded movie field is a comma list. Entries 1 and 2 (when not empty) are queued in
        ' vListExam as files under temp and played through wmpExam. Entry 3 is loaded into
        ' wmpQuView as a one-item playlist and played later, after the countdowns.
        QuMovieTmp = vSec.secDeCode(vExamSecCode, dgViewQu(vRandList(vQuN - 1) - 1)("QuestionMovie").ToString, pCerCode)

        If QuMovieTmp <> "" Then
            arrMovie = Split(QuMovieTmp, ",")
            QuMovieTmp = ""
            For i = 0 To arrMovie.Length - 1
                If i < 2 Then
                    If arrMovie(i) <> "" Then
                        vListExam.Items.Add(pExSaveLocation + "\temp\" + arrMovie(i))

                        If QuMovieTmp = "" Then
                            QuMovieTmp = arrMovie(i)
                        End If
                    End If
                End If
            Next
            If arrMovie.Length > 2 AndAlso arrMovie(2) <> "" Then
                wmpQuView.currentPlaylist.clear()
                Dim wPlay As WMPLib.IWMPPlaylist = wmpQuView.newPlaylist("QuSubs", "")
                wPlay.appendItem(wmpQuView.newMedia(pExSaveLocation + "\temp\" + arrMovie(2)))
                wmpQuView.currentPlaylist = wPlay
                vSubMovie = True
            End If
        End If

        ' With media queued, playback starts and the rest of the sequence waits for the
        ' end-of-media event. With no media, the same choice the event would make is taken here
        ' right away.
        If vListExam.Items.Count > 0 Then
            wmpExam.URL = vListExam.Items(0)
            wmpExam.Ctlcontrols.play()
            vExamPlayN = 0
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


    ''' <summary>
    ''' Restores a saved answer into the form controls of the page in Web1. It reads the slot's
    ''' string in four segments, separated by the characters Chr(15), Chr(16), Chr(17) and Chr(18).
    ''' Each segment begins with one character that is skipped. An empty slot leaves the page as it
    ''' is.
    ''' </summary>
    Private Sub QuAnsShow()
        Dim k As Integer = (vQuAllN - vQuCount) + vRandList(vQuN - 1) - 1
        Dim strQuAn As String = pQuAn(vOldStepQu + k)
        If strQuAn <> "" Then
            ' The first segment, up to Chr(15), is a comma list of 1-based ordinals of the radio
            ' buttons to check. An empty list becomes a one-element array with an empty string.
            strQuAn = Mid(strQuAn, 2)
            Dim str4w As String = Strings.Left(strQuAn, InStr(strQuAn, Chr(15)) - 1)
            Dim strc4w(0) As String

            If str4w <> "" Then
                strc4w = Split(str4w, ",")
            Else
                strc4w(0) = ""
            End If

            ' The second segment, up to Chr(16), lists the checkbox ordinals in the same way.
            strQuAn = Mid(strQuAn, InStr(strQuAn, Chr(15)) + 1)
            strQuAn = Mid(strQuAn, 2)
            Dim str4c As String = Strings.Left(strQuAn, InStr(strQuAn, Chr(16)) - 1)
            Dim strc4c(0) As String

            If str4c <> "" Then
                strc4c = Split(str4c, ",")
            Else
                strc4c(0) = ""
            End If

            strQuAn = Mid(strQuAn, InStr(strQuAn, Chr(16)) + 1)
            Dim strInput, strText, arrInput(0), arrText(0) As String
            If strQuAn <> "" Then
                strQuAn = Mid(strQuAn, 2)
                ' Text-input values are taken from before the last Chr(17), keeping only the part
                ' after the Chr(17) before it, or from the start if there is none. The textarea
                ' text below is cut in the same way on Chr(18) from this same remaining string.
                If InStrRev(strQuAn, Chr(17)) > 0 Then
                    strInput = Strings.Left(strQuAn, InStrRev(strQuAn, Chr(17)) - 1)
                    strInput = Mid(strInput, InStrRev(strInput, Chr(17)) + 1)
                Else
                    strInput = ""
                End If
                If strInput <> "" Then
                    arrInput = Split(strInput, Chr(17))
                Else
                    arrInput(0) = ""
                End If
            Else
                strInput = ""
                arrInput(0) = ""
            End If


            If strQuAn <> "" Then
                If InStrRev(strQuAn, Chr(18)) > 0 Then
                    strText = Strings.Left(strQuAn, InStrRev(strQuAn, Chr(18)) - 1)
                    strText = Mid(strText, InStrRev(strText, Chr(18)) + 1)
                Else
                    strText = ""
                End If
                If strText <> "" Then
                    arrText = Split(strText, Chr(18))
                Else
                    arrText(0) = ""
                End If
            Else
                strText = ""
                arrText(0) = ""
            End If

            ' Walks every element in document order with a separate counter for each kind. For
            ' example, a radio list of "2,4" checks the 2nd and 4th radio buttons met. Text inputs
            ' named wordn or wordlen are skipped and do not use up an entry. Textareas take the
            ' next entry from arrText whatever their name, because both textarea branches do the
            ' same thing.
            Dim htmC As HtmlElementCollection = Web1.Document.All
            Dim htmCount As Integer = htmC.Count
            Dim r, o, i, s, t, u As Integer
            For r = 0 To htmCount - 1
                If htmC(r).GetAttribute("type") = "radio" Then
                    If str4w <> "" Then
                        s = s + 1
                        For i = 0 To strc4w.Length - 1
                            If Val(strc4w(i)) = s Then
                                htmC(r).SetAttribute("checked", "on")
                                Exit For
                            End If
                        Next
                    End If
                ElseIf htmC(r).GetAttribute("type") = "checkbox" Then
                    If str4c <> "" Then
                        o = o + 1
                        For i = 0 To strc4c.Length - 1
                            If Val(strc4c(i)) = o Then
                                htmC(r).SetAttribute("checked", "True")
                                Exit For
                            End If
                        Next
                    End If
                ElseIf LCase(htmC(r).GetAttribute("type")) = "text" And LCase(htmC(r).Name) <> "wordn" And LCase(htmC(r).Name) <> "wordlen" Then
                    If strInput <> "" Then
                        t = t + 1
                        htmC(r).SetAttribute("value", arrInput(t - 1))
                    End If
                ElseIf LCase(htmC(r).GetAttribute("type")) = "textarea" And LCase(htmC(r).Name) <> "wordn" And LCase(htmC(r).Name) <> "wordlen" Then
                    If strText <> "" Then
                        u = u + 1
                        htmC(r).InnerText = arrText(u - 1)
                    End If
                ElseIf LCase(htmC(r).GetAttribute("type")) = "textarea" Then
                    If strText <> "" Then
                        u = u + 1
                        htmC(r).InnerText = arrText(u - 1)
                    End If
                End If
            Next
        End If

    End Sub


    ''' <summary>
    ''' A one-shot delay. It is turned off before ChangQu so that it starts only one question.
    ''' </summary>
    Private Sub timQuStart_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles timQuStart.Tick
        timQuStart.Enabled = False
        ChangQu()
    End Sub
    ''' <summary>
    ''' Reacts only to the end of wmpExam media. In the part phase, the first part item finishing
    ''' starts the questions through timQuStart, and any later item ends the part through ChangPart.
    ''' In the question phase, vExamPlayN advances and the flow goes on to timeB, the subsidiary
    ''' clip or capture. Any other phase ends the section.
    ''' </summary>
    Private Sub wmpExam_PlayStateChange(ByVal sender As Object, ByVal e As AxWMPLib._WMPOCXEvents_PlayStateChangeEvent) Handles wmpExam.PlayStateChange
        On Error GoTo L0
        Select Case e.newState
            Case WMPLib.WMPPlayState.wmppsMediaEnded
                wmpExam.Visible = False
                wmpExam.Ctlcontrols.stop()
                If vNowPQ = 1 Then
                    vPartPlayN += 1

                    If vPartPlayN = 1 Then
                        timQuStart.Enabled = True
                    Else
                        panExam.Visible = False
                        ChangPart()
                    End If

                ElseIf vNowPQ = 2 Then
                    vExamPlayN += 1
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
                    SectEnd()
                End If

            Case WMPLib.WMPPlayState.wmppsReady
        End Select
        Exit Sub
L0:
        MsgBox("(201)알 수 없는 에러가 발생했습니다. Alt-F4를 눌러 강제 종료 하세요.", vbCritical + vbApplicationModal, "에러")
    End Sub
    ''' <summary>
    ''' Counts down the preparation time one tick at a time and lowers the seconds value every tenth
    ''' tick. For example, 300 ticks reach 290 after ten ticks, and vQuTimeB goes from 30 to 29.
    ''' </summary>
    Private Sub timTimeB_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles timTimeB.Tick
        Try
            vTicksB -= 1

            If vTicksB <= 0 Then
                vTicksB = 0
                vQuTimeB = 0
            Else
                If (vTicksB Mod 10) = 0 Then
                    vQuTimeB -= 1
                End If
            End If
            Application.DoEvents()
            lblTimerB.Text = TimeConvert(vQuTimeB)
            pBar2.Value = vTicksB
            Application.DoEvents()
            If vTicksB = 0 Then
                lblTimerB.Text = "00:00"
                timTimeB.Enabled = False
                ' When the countdown ends and a second media item exists, vExamPlayN is already 1,
                ' so that item plays. Its end event then finds vQuTimeB = 0 and goes on to the
                ' clip or to capture rather than counting down again.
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
            Else
                ' At 50 ticks, which is five seconds left, the label and bar turn red.
                ' picNext_Click resets them to blue and green.
                If vTicksB = 50 Then
                    lblTimerB.ForeColor = Color.Red
                    pBar2.ForeColor = Color.Red
                End If
            End If

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' When the subsidiary clip ends, the player is hidden and answering begins.
    ''' </summary>
    Private Sub wmpQuView_PlayStateChange(ByVal sender As Object, ByVal e As AxWMPLib._WMPOCXEvents_PlayStateChangeEvent) Handles wmpQuView.PlayStateChange
        Select Case e.newState
            Case WMPLib.WMPPlayState.wmppsMediaEnded
                wmpQuView.Visible = False
                CamCapStart()
        End Select
    End Sub
    ''' <summary>
    ''' Starts the answer phase. It plays a cue sound from pExProgram. For speaking questions it
    ''' opens a new WaveIn at pSampleRate and pChannels, writes to pExSaveOutput\vQuAn, and starts
    ''' the mic blink. For other questions it only enables the save button. timGap then starts
    ''' timTimeA after a short delay.
    ''' </summary>
    Private Sub CamCapStart()
        On Error GoTo L0
        Me.Cursor = Cursors.WaitCursor

        My.Computer.Audio.Play(pExProgram & "\" & pSoundFile)

        If vExamStyle <> "" Then
            If InStr(vExamStyle, "speak") > 0 Then

                Dim sampleRate As Integer = pSampleRate
                Dim channels As Integer = pChannels

                ' New handlers are attached to each new WaveIn object. vRecBool tells
                ' picNext_Click that StopRecording is still needed.
                vRecwaveIn = New WaveIn()
                vRecwaveIn.WaveFormat = New WaveFormat(sampleRate, channels)
                vWriter = New WaveFileWriter(pExSaveOutput & "\" & vQuAn, vRecwaveIn.WaveFormat)
                AddHandler vRecwaveIn.DataAvailable, AddressOf waveIn_DataAvailable
                AddHandler vRecwaveIn.RecordingStopped, AddressOf waveIn_FinishedRecording
                vRecwaveIn.StartRecording()
                vRecBool = True

                timVoice.Enabled = True

            Else
                picSave.Enabled = True
                picSave.BackgroundImage = picSave_on.Image

            End If
        Else
            picSave.Enabled = True
            picSave.BackgroundImage = picSave_on.Image
        End If


        PreviewFrame.Visible = True
        PreviewFrame.Image = Nothing
        timGap.Enabled = True
        Me.Cursor = Cursors.Default
        Exit Sub
L0:
        Me.Cursor = Cursors.Default
        MsgBox("(203)알 수 없는 에러가 발생했습니다. Alt-F4를 눌러 강제 종료 하세요.", vbCritical + vbApplicationModal, "에러")
    End Sub

    ''' <summary>
    ''' A one-shot delay between starting capture and the answer countdown. The countdown runs only
    ''' when there is a limit and free move is off.
    ''' </summary>
    Private Sub timGap_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles timGap.Tick
        timGap.Enabled = False
        If vQuTimeA > 0 And vPartFreeMove = False Then
            timTimeA.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Works like timTimeB_Tick, but for the answer time. When it reaches zero, answering is closed
    ''' through CamCapEnd.
    ''' </summary>
    Private Sub timTimeA_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles timTimeA.Tick
        Try
            vTicksA -= 1

            If vTicksA <= 0 Then
                vTicksA = 0
                vQuTimeA = 0
            Else
                If (vTicksA Mod 10) = 0 Then
                    vQuTimeA -= 1
                End If
            End If
            Application.DoEvents()
            lblTimerA.Text = TimeConvert(vQuTimeA)
            pbar1.Value = vTicksA
            Application.DoEvents()
            If vTicksA = 0 Then
                lblTimerA.Text = "00:00"
                timTimeA.Enabled = False
                CamCapEnd()
            Else
                If vTicksA = 50 Then
                    lblTimerA.ForeColor = Color.Red
                    pbar1.ForeColor = Color.Red
                End If
            End If

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Closes the answer phase and opens the short countdown panel before the next question. The
    ''' countdown is 1 tick when pKind is "general" and 3 otherwise. timNext runs it down.
    ''' </summary>
    Private Sub CamCapEnd()
        On Error GoTo L0
        PreviewFrame.Visible = False
        PreviewFrame.Image = Nothing
        timQuStart.Enabled = False
        timNext.Enabled = True

        If LCase(pKind) = "general" Then
            vNextCount = 1
        Else
            vNextCount = 3
        End If

        lblNextCount.Text = ""
        panMsg.Visible = True
        Exit Sub
L0:
        MsgBox("(204)알 수 없는 에러가 발생했습니다. Alt-F4를 눌러 강제 종료 하세요.", vbCritical + vbApplicationModal, "에러")
    End Sub
    ''' <summary>
    ''' Counts vNextCount down and moves on through picNext_Click when it reaches 0.
    ''' </summary>
    Private Sub timNext_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles timNext.Tick
        On Error Resume Next
        vNextCount -= 1
        lblNextCount.Text = vNextCount
        Application.DoEvents()
        If vNextCount = 0 Then
            picNext_Click(sender, e)
        End If
    End Sub
    ''' <summary>
    ''' Moves on from the current question, either by timNext or by the user. In the question phase
    ''' it first stops any running recording, which raises RecordingStopped and starts the MP3
    ''' conversion. It then checks the answer, with AnCheckSpeaking for speaking questions and
    ''' AnCheck for the rest.
    ''' </summary>
    Private Sub picNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picNext.Click
        On Error Resume Next
        If vNowPQ = 2 Then
            If vExamStyle <> "" Then
                If InStr(vExamStyle, "speak") > 0 Then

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

        ' Clears every countdown value, bar, colour and timer so that nothing from this question
        ' fires while ChangQu sets up the next one. Free-move mode keeps the timeA label and the
        ' navigation buttons as they are.
        wmpExam.Ctlcontrols.stop()
        pbar1.Value = 0
        pBar2.Value = 0
        pBar2.ForeColor = Color.Green
        pbar1.ForeColor = Color.Green


        vTicksB = 0
        vQuTimeB = 0
        vTicksA = 0
        vQuTimeA = 0
        lblTimerB.Text = ""
        lblTimerB.ForeColor = Color.Blue
        If vPartFreeMove = False Then
            lblTimerA.Text = ""
            lblTimerA.ForeColor = Color.Blue
            picSave.Enabled = False
            picGoNext.Enabled = False
            picGoNext.BackgroundImage = picGoNext_off.Image
            picSave.BackgroundImage = picSave_off.Image
        End If
        timGap.Enabled = False
        timTimeB.Enabled = False
        timTimeA.Enabled = False

        timQuStart.Enabled = False



        timNext.Enabled = False
        wmpQuView.Visible = False
        panMsg.Visible = False
        lblNextCount.Text = "0"
        Application.DoEvents()

        ChangQu()
    End Sub
    ''' <summary>
    ''' Switches the preview between the mic-on and mic-off images on each tick while recording.
    ''' </summary>
    Private Sub timVoice_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles timVoice.Tick
        If vRecOn = True Then
            PreviewFrame.Image = picMicOff.Image
            vRecOn = False
        Else
            PreviewFrame.Image = picMicOn.Image
            vRecOn = True
        End If
    End Sub

    ''' <summary>
    ''' Formats seconds as mm:ss with leading zeros. For example, 125 gives Minute = 2 and Second =
    ''' 5, which produces "02:05".
    ''' </summary>
    Private Function TimeConvert(ByVal sec As Integer) As String
        On Error Resume Next
        Dim Minute As Integer
        Dim Second As Integer
        If sec >= 60 Then
            Minute = Int(sec / 60)
            Second = Int(sec Mod 60)
        Else
            Minute = 0
            Second = sec
        End If

        TimeConvert = StrDup(2 - Len(CStr(Minute)), "0") + CStr(Minute) + ":" + StrDup(2 - Len(CStr(Second)), "0") + CStr(Second)

    End Function

    ''' <summary>
    ''' Decides where the form goes after the last question of a section. If pStepSe is still below
    ''' the section row count, pStepPa steps back, vPaN resets, and vPrevBool = True makes
    ''' picNextEnd return to frmTestNeat1. Otherwise vPrevBool = False sends it to frmExEnd.
    ''' </summary>
    Private Sub SectEnd()
        On Error Resume Next
        If pStepSe < dgViewSe.Table.Rows.Count Then
            pStepPa -= 1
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

    ''' <summary>
    ''' Opens the form chosen by SectEnd through vPrevBool, then closes this one.
    ''' </summary>
    Private Sub picNextEnd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picNextEnd.Click
        panMessge.Visible = False

        If vPrevBool = True Then
            frmTestNeat1.Show()
        Else
            frmExEnd.Show()
        End If
        Me.Close()
    End Sub

    ''' <summary>
    ''' Passes each recorded buffer to WriteToFile. The loop joins every two bytes as a
    ''' little-endian 16-bit sample and scales it by 32768.
    ''' </summary>
    Private Sub waveIn_DataAvailable(ByVal sender As Object, ByVal e As WaveInEventArgs)
        Try
            WriteToFile(e.Buffer, e.BytesRecorded)
            Dim i As Integer
            Dim sample16 As Short
            Dim sample32 As Single
            For i = 0 To e.BytesRecorded - 1 Step 2
                sample16 = CType((e.Buffer(i + 1) << 8) Or e.Buffer(i + 0), Short)
                sample32 = CType(sample16 / 32768, Single)
            Next
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Runs when recording stops. It disposes the writer and the WaveIn, then converts the WAV to
    ''' the MP3 name held in the answer slot. It rebuilds k from the current vQuN, so vQuN must
    ''' still point at the recorded question when this runs.
    ''' </summary>
    Private Sub waveIn_FinishedRecording(ByVal sender As Object, ByVal e As EventArgs)
        Try
            vWriter.Dispose()
            vWriter.Close()
            vRecwaveIn.Dispose()

            Dim k As Integer = (vQuAllN - vQuCount) + vRandList(vQuN - 1) - 1
            Call clsAudio.mp3Save(pExSaveOutput + "\" + vQuAn, pExSaveOutput + "\" + pQuAn(vOldStepQu + k))
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Limits a recording to 600 seconds of audio. For example, 16000 Hz mono 16-bit audio is 32000
    ''' bytes per second, so the limit is 19,200,000 bytes. A buffer that would pass the limit is
    ''' cut short, and once nothing more fits, recording is stopped.
    ''' </summary>
    Private Sub WriteToFile(ByVal buffer() As Byte, ByVal bytesRecorded As Integer)
        Try
            Dim maxFileLength As Long = vRecwaveIn.WaveFormat.AverageBytesPerSecond * 600
            Dim toWrite As Integer = CInt(Math.Min(maxFileLength - vWriter.Length, bytesRecorded))
            If toWrite > 0 Then
                vWriter.WriteData(buffer, 0, toWrite)
            Else
                vRecwaveIn.StopRecording()
            End If
        Catch ex As Exception

        End Try
    End Sub

End Class

' Handles moving through one exam section on this form: next and previous question, jumps between
' parts, the countdown, ending the section, and saving answers. Form fields shared by all handlers
' hold the position. vNowPQ is 0 before the first part, 1 on a part intro, 2 on a question, and 3
' while the section's closing media plays. vPaN and vQuN are 1-based positions within the section,
' and pStepPa and pStepQu count parts and questions from earlier sections. Before a handler leaves
' a question it calls AnsCheck, which saves the answer and sets vAnsCheckBool for the button
' colour. CamCapEnd closes the section and sets vPrevTarget, which picNextMsg_Click then follows,
' either directly or through timEnd.
Imports C1.C1Zip
Imports securecode
Imports System.Web
Imports System.Security.Cryptography
Imports AxWMPLib


Partial Public Class frmTestNeat3
    Inherits System.Windows.Forms.Form


#Region "다음문제 가기"
    ''' <summary>
    ''' Picks its action by vNowPQ. At 0 it opens part 1, and at 1 it enters question 1 of the
    ''' current part. At 2 it saves the answer, then moves forward by one question, by the rest of a
    ''' linked group, or into the next part. Exceptions are swallowed, so a step that fails leaves
    ''' the view as far as it got.
    ''' </summary>
    Private Sub picGoNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picGoNext.Click
        Dim Ci As Integer
        Try
            ' Part and question number n maps to index n-1, so these arrays cover at most 13 parts
            ' and 22 questions per part.
            Dim btnPart() As Button = {btnPart1, btnPart2, btnPart3, btnPart4, btnPart5, btnPart6, btnPart7, btnPart8, btnPart9, btnPart10, btnPart11, btnPart12, btnPart13}
            Dim btnQu() As Button = {btnQu1, btnQu2, btnQu3, btnQu4, btnQu5, btnQu6, btnQu7, btnQu8, btnQu9, btnQu10, btnQu11, btnQu12, btnQu13, _
                                    btnQu14, btnQu15, btnQu16, btnQu17, btnQu18, btnQu19, btnQu20, btnQu21, btnQu22}
            '첫 화면
            If vNowPQ = 0 Then
                'Part 1st로..
                vPaN = 1
                ' vPaNs is the exam-wide part number: with 4 parts in earlier sections, this
                ' section's first part is 5.
                vPaNs = pStepPa + 1
                'All Qu count
                vQuAllN = 0
                ' vQuAllN becomes the number of questions up to and including the current part;
                ' AnsCheck subtracts vQuCount from it to find where this part starts.
                For Ci = 0 To vPaN - 1
                    vQuAllN = vQuAllN + vPartCounts(Ci)
                Next
                'then
                panExam.Visible = False
                ChangPart()
            ElseIf vNowPQ = 1 Then
                ' From a part intro the first question of the part opens, and vQuNs moves forward
                ' by one.
                vQuN = 1
                vQuNs = vQuNs + 1
                'Move quNow from End to First
                btnQu(vQuN - 1).BackgroundImage = picQuNow.Image
                btnQu(vQuN - 1).ForeColor = Color.White
                ChangQu()
            ElseIf vNowPQ = 2 Then
                '문제 중간, 답안 체크
                AnsCheck()
                '다음 문제 있나?
                If vQuN < vQuCount Then
                    '여러문제인가?
                    If vmStyle > 1 Then
                        '여러문제 첫번째 문제를 맞히고 있다면..
                        If vQuN + vmStyle - vmStyle2 + 1 > vQuCount Then
                            '다음 파트 있나?
                            If vPaN < vPartCount Then
                                ' Reached when the current group runs to the end of the part.
                                ' vmStyle is the group size and vmStyle2 is the current question's
                                ' 1-based place in it, so vQuN + vmStyle - vmStyle2 is the group's
                                ' last question. For example, vQuN 5, vmStyle 3 and vmStyle2 2
                                ' give 6; if vQuCount is 6, the part is finished.
                                vPaNs = vPaNs + 1
                                vPaN = vPaN + 1
                                ' Highlights the new part and gives the part just left the visited
                                ' image.
                                btnPart(vPaN - 1).BackgroundImage = picPartNow.Image
                                btnPart(vPaN - 1).ForeColor = Color.White
                                If vPaN > 1 Then
                                    btnPart(vPaN - 2).BackgroundImage = picPartOn.Image
                                    btnPart(vPaN - 2).ForeColor = Color.White
                                End If
                                'All Qu count
                                vQuAllN = 0
                                For Ci = 0 To vPaN - 1
                                    vQuAllN = vQuAllN + vPartCounts(Ci)
                                Next
                                'then
                                panExam.Visible = False
                                ChangPart()
                            Else
                                ' No part follows in this section, so only the message panel
                                ' appears; vNowPQ stays 2 and the position is unchanged.
                                lblMessege.Text = "마지막 문제 입니다. 더이상 다음으로 갈 수 없습니다."
                                panMessge.Visible = True
                            End If
                        Else
                            'Qu Pan: End
                            If vQuN >= 1 Then
                                ' vAnsCheckBool was set by the AnsCheck call above: an unanswered
                                ' question gets the off image, an answered one the on image.
                                If vAnsCheckBool = False Then
                                    ' Colours vmStyle buttons starting at the group's first
                                    ' question, the same rows AnsCheck wrote.
                                    For Ci = 0 To vmStyle - 1
                                        btnQu(vQuN - vmStyle2 + Ci).BackgroundImage = picQuOff.Image
                                        btnQu(vQuN - vmStyle2 + Ci).ForeColor = Color.Black
                                    Next
                                Else
                                    For Ci = 0 To vmStyle - 1
                                        btnQu(vQuN - vmStyle2 + Ci).BackgroundImage = picQuOn.Image
                                        btnQu(vQuN - vmStyle2 + Ci).ForeColor = Color.White
                                    Next
                                End If
                            End If
                            'Qu Pan: Next
                            vQuN = vQuN + vmStyle - vmStyle2 + 1
                            ' Both counters skip past the rest of the group; with vQuN 5, vmStyle
                            ' 3 and vmStyle2 2 the next question is 7.
                            vQuNs = vQuNs + vmStyle - vmStyle2 + 1
                        End If
                    Else
                        'Qu Pan: End
                        If vQuN >= 1 Then
                            If vAnsCheckBool = False Then
                                ' Only the single question being left is recoloured.
                                btnQu(vQuN - 1).BackgroundImage = picQuOff.Image
                                btnQu(vQuN - 1).ForeColor = Color.Black
                            Else
                                btnQu(vQuN - 1).BackgroundImage = picQuOn.Image
                                btnQu(vQuN - 1).ForeColor = Color.White
                            End If
                        End If
                        'Qu Pan: Next
                        vQuN = vQuN + 1
                        vQuNs = vQuNs + 1
                    End If
                    'Move quNow from End to First
                    btnQu(vQuN - 1).BackgroundImage = picQuNow.Image
                    btnQu(vQuN - 1).ForeColor = Color.White
                    If vNowPQ = 2 Then
                        ChangQu()
                    End If
                ElseIf vPaN < vPartCount Then
                    'Part Next
                    vPaNs = vPaNs + 1
                    ' Reached when vQuN is already the part's last question; the part advances the
                    ' same way as in the group case above.
                    vPaN = vPaN + 1
                    btnPart(vPaN - 1).BackgroundImage = picPartNow.Image
                    btnPart(vPaN - 1).ForeColor = Color.White
                    If vPaN > 1 Then
                        btnPart(vPaN - 2).BackgroundImage = picPartOn.Image
                        btnPart(vPaN - 2).ForeColor = Color.White
                    End If
                    'All Qu count
                    vQuAllN = 0
                    For Ci = 0 To vPaN - 1
                        vQuAllN = vQuAllN + vPartCounts(Ci)
                    Next
                    'then
                    panExam.Visible = False
                    ChangPart()
                Else
                    '시험 끝 문구
                    lblMessege.Text = "마지막 문제 입니다. 더이상 다음으로 갈 수 없습니다."
                    ' End of the section's questions; nothing moves, and the section closes only
                    ' through CamCapEnd.
                    panMessge.Visible = True
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "이전문제 가기"
    ''' <summary>
    ''' Mirrors picGoNext_Click. At 0 it shows the start message. At 1 it goes back to the last
    ''' question of the previous part. At 2 it saves the answer, then steps back one question or to
    ''' before the current group, or returns to the part intro from question 1.
    ''' </summary>
    Private Sub picGoPrev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picGoPrev.Click
        Dim Ci As Integer
        Try
            Dim btnPart() As Button = {btnPart1, btnPart2, btnPart3, btnPart4, btnPart5, btnPart6, btnPart7, btnPart8, btnPart9, btnPart10, btnPart11, btnPart12, btnPart13}
            Dim btnQu() As Button = {btnQu1, btnQu2, btnQu3, btnQu4, btnQu5, btnQu6, btnQu7, btnQu8, btnQu9, btnQu10, btnQu11, btnQu12, btnQu13, _
                                    btnQu14, btnQu15, btnQu16, btnQu17, btnQu18, btnQu19, btnQu20, btnQu21, btnQu22}
            '처음 문구
            If vNowPQ = 0 Then
                lblMessege.Text = "처음 시작 입니다. 더이상 이전으로 갈 수 없습니다."
                panMessge.Visible = True
            ElseIf vNowPQ = 1 Then
                'Part 이전 파트는..
                If vPaN > 1 Then
                    ' After the decrement, btnPart(vPaN) is the part just left, and it gets the
                    ' visited image.
                    vPaNs = vPaNs - 1
                    vPaN = vPaN - 1
                    btnPart(vPaN - 1).BackgroundImage = picPartNow.Image
                    btnPart(vPaN - 1).ForeColor = Color.White
                    If vPaN < vPartCount Then
                        btnPart(vPaN).BackgroundImage = picPartOn.Image
                        btnPart(vPaN).ForeColor = Color.White
                    End If
                    'All Qu count
                    vQuAllN = 0
                    For Ci = 0 To vPaN - 1
                        vQuAllN = vQuAllN + vPartCounts(Ci)
                    Next
                    'then
                    vQuCount = vPartCounts(vPaN - 1)
                    panExam.Visible = False
                    ChangPart()
                    vQuN = vQuCount
                    ' vQuNs takes vQuAllN, the number of questions through that part, which equals
                    ' the position of its last question.
                    vQuNs = vQuAllN
                    'Move quNow from First to End
                    btnQu(vQuN - 1).BackgroundImage = picQuNow.Image
                    btnQu(vQuN - 1).ForeColor = Color.White
                    ChangQu()
                Else
                    lblMessege.Text = "처음 시작 입니다. 더이상 이전으로 갈 수 없습니다."
                    panMessge.Visible = True
                End If
            ElseIf vNowPQ = 2 Then
                '문제 중간, 답안 체크
                AnsCheck()

                '이전 문제 있나?
                If vQuN > 1 Then
                    '여러문제인가?
                    If vmStyle > 1 Then
                        '여러문제 첫번째 문제를 맞히고 있다면..
                        If vQuN - vmStyle2 < 1 Then
                            ' The group starts at question 1 when vQuN - vmStyle2 is 0 (e.g. vQuN
                            ' 2, vmStyle2 2), so going back leaves the questions for the part
                            ' intro; vQuNs is not changed here.
                            vQuN = 1
                            panExam.Visible = False
                            ChangPart()
                        Else
                            'Qu Pan: Previous
                            vQuN = vQuN - vmStyle2
                            ' Moves to the question just before the group's first: with vQuN 6 and
                            ' vmStyle2 2, this gives 4.
                            vQuNs = vQuNs - vmStyle2
                            '연속문제의 시작우투리를 출력하는것이 아님으로.
                            If vQuN < vQuCount Then
                                ' Buttons at 0-based vQuN up to vQuN + vmStyle2 - 1 are the
                                ' group's questions from its first up to the one being left; they
                                ' take the answer colour.
                                If vAnsCheckBool = False Then
                                    For Ci = 0 To vmStyle2 - 1
                                        btnQu(vQuN + Ci).BackgroundImage = picQuOff.Image
                                        btnQu(vQuN + Ci).ForeColor = Color.Black
                                    Next
                                Else
                                    For Ci = 0 To vmStyle2 - 1
                                        btnQu(vQuN + Ci).BackgroundImage = picQuOn.Image
                                        btnQu(vQuN + Ci).ForeColor = Color.White
                                    Next
                                End If
                            End If
                            'Qu Pan: UnMove
                        End If
                    Else
                        'Qu Pan: Previous
                        vQuN = vQuN - 1
                        ' After the decrement, btnQu(vQuN) is the question just left.
                        vQuNs = vQuNs - 1
                        '연속문제의 시작우투리를 출력하는것이 아님으로.
                        If vQuN < vQuCount Then
                            If vAnsCheckBool = False Then
                                btnQu(vQuN).BackgroundImage = picQuOff.Image
                                btnQu(vQuN).ForeColor = Color.Black
                            Else
                                btnQu(vQuN).BackgroundImage = picQuOn.Image
                                btnQu(vQuN).ForeColor = Color.White
                            End If
                        End If
                    End If
                    'Move quNow from End to First
                    btnQu(vQuN - 1).BackgroundImage = picQuNow.Image
                    btnQu(vQuN - 1).ForeColor = Color.White
                    If vNowPQ = 2 Then
                        ChangQu()
                    End If
                Else
                    ' Going back from question 1 shows the part intro again; vQuNs stays as it
                    ' was.
                    vQuN = 1
                    panExam.Visible = False
                    ChangPart()
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "타이머"
    ''' <summary>
    ''' Lowers vTicksA by one per tick and stops it at 0. TimeConvert shows vTicksA as seconds in
    ''' HH:MM:SS form. At 0 the timer stops and the section ends through CamCapEnd.
    ''' </summary>
    Private Sub timTimeA_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles timTimeA.Tick
        Try
            vTicksA = vTicksA - 1
            If vTicksA <= 0 Then
                vTicksA = 0
            End If
            ' DoEvents before and after the update lets pending window messages run so the label
            ' repaints.
            Application.DoEvents()
            lblTimerA.Text = TimeConvert(vTicksA)
            Application.DoEvents()
            If vTicksA = 0 Then
                lblTimerA.Text = "00:00:00"
                ' The timer is stopped before CamCapEnd, which turns it back on only when
                ' unanswered questions remain and time is left; at 0 that branch cannot run.
                timTimeA.Enabled = False
                CamCapEnd()
            ElseIf vTicksA = 60 Then
                lblTimerA.ForeColor = Color.Red
            End If
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region "시험 종료"
    ''' <summary>
    ''' Saves the open question's answer, then checks for unanswered questions through
    ''' AllAnsCheckMsg, where a non-empty result is a warning. If the section can close, it moves
    ''' the exam-wide offsets past this section and chooses the next form through vPrevTarget. It
    ''' then either plays the section's closing media or shows the message with timEnd running.
    ''' </summary>
    Private Sub CamCapEnd()
        On Error GoTo err_
        If vNowPQ = 2 Then
            AnsCheck()
        End If

        '미답안 체크
        Dim vAn As String = AllAnsCheckMsg()
        ' While time is left, a warning sets vPrevTarget 3, which matches no branch in
        ' picNextMsg_Click. The timed close then only hides the warning, and the candidate stays on
        ' this section with the exam timer running again. When the time is up, the section closes.
        If vAn <> "" And vTicksA > 0 Then
            lblMessege.Text = vAn
            vPrevTarget = 3
            panMessge.Visible = True
            timTimeA.Enabled = True
            timEnd.Enabled = True
            Exit Sub
        End If


        ' AnsCheck indexes pQuAn and the dataset rows from pStepQu, so these offsets must grow
        ' once for each section that closes.
        pStepPa = pStepPa + vPartCount 'All Part count
        pStepQu = pStepQu + vExamCount 'All Qu count
        ' If pStepSe is below the row count of dgViewSe, another section remains. vPrevTarget 1
        ' makes picNextMsg_Click open frmTestNeat1, and 2 opens frmExEnd.
        If pStepSe < dgViewSe.Table.Rows.Count Then
            '다음 섹션은 다음 시험
            vPaN = 0
            vPaNs = 0
            lblMessege.Text = "본 영역의 문제가 모두 끝났습니다. 계속합니다."
            vPrevTarget = 1
        Else
            '마지막 시험
            lblMessege.Text = "모든 시험이 종료 되었습니다. 답안을 확인하고 전송하여 주십시오."
            vPrevTarget = 2
        End If
        ' vNowPQ 3 stops the next and previous handlers, which act only on 0 to 2.
        ' wmpExam_PlayStateChange shows the message when playback ends.
        If vListSect.Items.Count > 0 Then
            vNowPQ = 3
            wmpExam.URL = vListSect.Items(0)
            wmpExam.Ctlcontrols.play()
        Else
            panMessge.Visible = True
            timEnd.Enabled = True
        End If
        Exit Sub
err_:
        ' Any error here shows a fatal message and leaves the section state as far as it got.
        MsgBox("(204)알 수 없는 에러가 발생했습니다. Alt-F4를 눌러 강제 종료 하세요.", MsgBoxStyle.Critical, "에러")
    End Sub
#End Region

#Region "CheckBox StateChanged"
    ''' <summary>
    ''' When the closing media ends, the player is hidden and the message set by CamCapEnd appears.
    ''' timEnd then follows vPrevTarget; other play states are ignored.
    ''' </summary>
    Private Sub wmpExam_PlayStateChange(ByVal sender As System.Object, ByVal e As AxWMPLib._WMPOCXEvents_PlayStateChangeEvent) Handles wmpExam.PlayStateChange
        On Error GoTo err_

        Select Case e.newState
            Case WMPLib.WMPPlayState.wmppsMediaEnded
                ' 동영상 종료
                Me.wmpExam.Visible = False
                panMessge.Visible = True
                timEnd.Enabled = True
            Case WMPLib.WMPPlayState.wmppsTransitioning
                ' 전환중
            Case WMPLib.WMPPlayState.wmppsReady
                ' 준비
        End Select
        Exit Sub
err_:
        MsgBox("(210)알 수 없는 에러가 발생했습니다. Alt-F4를 눌러 강제 종료 하세요.", MsgBoxStyle.Critical, "에러")
    End Sub
#End Region

#Region "답안 체크"
    ''' <summary>
    ''' Walks every element in Web1's document and builds one answer string. It then decides whether
    ''' anything was answered and writes the string to the current question's rows, or to every row
    ''' of its group. Afterwards it backs up the position and remaining time through xmlBackup.
    ''' </summary>
    Private Sub AnsCheck()
        Dim vCheckCB, vCheckRA As Integer

        Try
            '------------------------------------------------------------------------------------
            'Get Answer
            Dim vStringAns$, vStringReCheck$
            ' Chr(15) to Chr(18) separate the four answer parts, and each accumulator starts with
            ' its own separator.
            Dim vCBAns As String = Chr(15)
            Dim vRAAns As String = Chr(16)
            Dim vTA1Ans As String = Chr(17)
            Dim vTA2Ans As String = Chr(18)
            Dim vCheckCol As HtmlElementCollection
            Dim vCheckSum As Integer

            vCheckCol = Web1.Document.All
            vCheckSum = vCheckCol.Count
            Dim I As Integer
            Try
                For I = 0 To vCheckSum - 1
                    '이런 경우가 발생한다고 한다.
                    '애매모호한 <input type="checkbox" id="CB3" checked="">
                    '답을  클릭하지 않은 문제를 체크된 것으로 생각한다.
                    '<input type="checkbox" checked="checked"></td>
                    '<input type="radio" id="RAD31" name="RAD3" checked="checked">
                    '<input type="text" class="" id="W01" name="W01" maxlength="50" size="7px">
                    '<textarea tabindex="7" class="" id="W04" name="W04" rows="4" style="width: 100%;" onkeydown="javascript:isKorean('한글만 입력할 수 있습니다.')">

                    If vCheckCol(I).GetAttribute("type") = "radio" Then
                        '라디오 카운트
                        vCheckRA = vCheckRA + 1
                        ' The radio and checkbox counters number those inputs 1-based in document
                        ' order across the page. Each checked one appends its number and a comma:
                        ' if the third radio is checked, "3," is added. The checked attribute is
                        ' compared case-insensitively with "true" or "on".
                        If LCase(vCheckCol(I).GetAttribute("checked").ToString) = "true" Or _
                            LCase(vCheckCol(I).GetAttribute("checked").ToString) = "on" Then
                            '체크되어있다. Restore
                            vCBAns += vCheckRA.ToString + ","
                        End If
                    ElseIf vCheckCol(I).GetAttribute("type") = "checkbox" Then
                        '체크박스 카운트
                        vCheckCB = vCheckCB + 1
                        If LCase(vCheckCol(I).GetAttribute("checked").ToString) = "true" Or _
                            LCase(vCheckCol(I).GetAttribute("checked").ToString) = "on" Then
                            '체크되어있다. Restore
                            vRAAns += vCheckCB.ToString + ","
                        End If
                    ElseIf vCheckCol(I).GetAttribute("type") = "text" And LCase(vCheckCol(I).Name) <> "wordn" And LCase(vCheckCol(I).Name) <> "wordlen" Then
                        ' Text inputs named wordn or wordlen are skipped; every other text value
                        ' is followed by Chr(17).
                        vTA1Ans += vCheckCol(I).GetAttribute("value") + Chr(17)
                    ElseIf vCheckCol(I).GetAttribute("type") = "textarea" And LCase(vCheckCol(I).Name) <> "wordn" And LCase(vCheckCol(I).Name) <> "wordlen" Then
                        ' Textareas are read through InnerText and followed by Chr(18). The next
                        ' branch also takes those named wordn or wordlen, so every textarea is
                        ' included.
                        vTA2Ans += vCheckCol(I).InnerText + Chr(18)
                    ElseIf vCheckCol(I).GetAttribute("type") = "textarea" Then
                        vTA2Ans += vCheckCol(I).InnerText + Chr(18)
                    End If
                Next I
            Catch ex As Exception
                ' If reading the elements throws, "98," is appended, and the answers gathered so
                ' far are still saved.
                vCBAns += "98,"
            End Try

            If vCBAns <> "" Then
                ' Only the first non-empty accumulator in this chain loses its trailing comma.
                If Microsoft.VisualBasic.Right(vCBAns, 1) = "," Then
                    vCBAns = Microsoft.VisualBasic.Left(vCBAns, Len(vCBAns) - 1)
                End If
            ElseIf vRAAns <> "" Then
                If Microsoft.VisualBasic.Right(vRAAns, 1) = "," Then
                    vRAAns = Microsoft.VisualBasic.Left(vRAAns, Len(vRAAns) - 1)
                End If
            ElseIf Trim(Replace(vTA1Ans, Chr(17), "")) = "" Then
                vTA1Ans = ""
            ElseIf Trim(Replace(vTA2Ans, Chr(18), "")) = "" Then
                vTA2Ans = ""
            Else
                vCBAns = vCBAns & "99"
            End If

            ' Layout: the vCBAns text, Chr(15), the vRAAns text, Chr(16), then the text-input and
            ' textarea parts, each keeping its own separators.
            vStringAns = vCBAns & Chr(15) & vRAAns & Chr(16) & vTA1Ans & vTA2Ans

            Dim vVirInd As Integer
            ' vVirInd is the question's 0-based index within the section. vQuAllN - vQuCount
            ' counts the questions before this part, and vRandList gives the stored 1-based
            ' position for the displayed one. With parts of 5 and 4, in part 2 with vRandList(vQuN
            ' - 1) = 2, the result is 9 - 4 + 2 - 1 = 6.
            vVirInd = vQuAllN - vQuCount + vRandList(vQuN - 1) - 1

            ' If only separators and spaces remain, the answer is stored as empty and
            ' vAnsCheckBool becomes False.
            If Trim(Replace(vStringAns, Chr(15), "").Replace(Chr(16), "").Replace(Chr(17), "").Replace(Chr(18), "")) = "" Then
                vStringAns = ""
                vAnsCheckBool = False
            Else
                vAnsCheckBool = True
            End If

            '------------------------------------------------------------------------------------
            'Save Answer
            Try
                ' For a group, each row gets the same answer. When vmStyle2 is 1 the rows run
                ' forward from this one, and when vmStyle2 is vmStyle they run backward. In
                ' between, rows run backward to the group's first, then forward to its last: with
                ' vmStyle 3, vmStyle2 2 and index 6, that is rows 6, 5 and 7.
                If vmStyle > 1 Then
                    If vmStyle2 = 1 Then
                        For I = 0 To vmStyle - 1
                            pQuAn(pStepQu + vVirInd + I) = vStringAns
                            vStringReCheck = pExamxmlDS.Tables(3).Rows(pStepQu + vVirInd + I).Item("QuestionSecCode").ToString
                            ' QuestionAn gets SecReCheck of the row's QuestionSecCode and the
                            ' answer, and Setup keeps the raw answer string.
                            pExamxmlDS.Tables(3).Rows(pStepQu + vVirInd + I).Item("QuestionAn") = SecReCheck(vStringReCheck, vStringAns)
                            pExamxmlDS.Tables(3).Rows(pStepQu + vVirInd + I).Item("Setup") = vStringAns
                        Next
                    ElseIf vmStyle2 = vmStyle Then
                        For I = 0 To vmStyle - 1
                            pQuAn(pStepQu + vVirInd - I) = vStringAns
                            vStringReCheck = pExamxmlDS.Tables(3).Rows(pStepQu + vVirInd - I).Item("QuestionSecCode").ToString
                            pExamxmlDS.Tables(3).Rows(pStepQu + vVirInd - I).Item("QuestionAn") = SecReCheck(vStringReCheck, vStringAns)
                            pExamxmlDS.Tables(3).Rows(pStepQu + vVirInd - I).Item("Setup") = vStringAns
                        Next
                    ElseIf vmStyle2 > 1 And vmStyle2 < vmStyle Then
                        For I = 0 To vmStyle2 - 1
                            pQuAn(pStepQu + vVirInd - I) = vStringAns
                            vStringReCheck = pExamxmlDS.Tables(3).Rows(pStepQu + vVirInd - I).Item("QuestionSecCode").ToString
                            pExamxmlDS.Tables(3).Rows(pStepQu + vVirInd - I).Item("QuestionAn") = SecReCheck(vStringReCheck, vStringAns)
                            pExamxmlDS.Tables(3).Rows(pStepQu + vVirInd - I).Item("Setup") = vStringAns
                        Next
                        For I = 1 To vmStyle - vmStyle2
                            pQuAn(pStepQu + vVirInd + I) = vStringAns
                            vStringReCheck = pExamxmlDS.Tables(3).Rows(pStepQu + vVirInd + I).Item("QuestionSecCode").ToString
                            pExamxmlDS.Tables(3).Rows(pStepQu + vVirInd + I).Item("QuestionAn") = SecReCheck(vStringReCheck, vStringAns)
                            pExamxmlDS.Tables(3).Rows(pStepQu + vVirInd + I).Item("Setup") = vStringAns
                        Next
                    End If
                Else
                    pQuAn(pStepQu + vVirInd) = vStringAns
                    vStringReCheck = pExamxmlDS.Tables(3).Rows(pStepQu + vVirInd).Item("QuestionSecCode").ToString
                    pExamxmlDS.Tables(3).Rows(pStepQu + vVirInd).Item("QuestionAn") = SecReCheck(vStringReCheck, vStringAns)
                    pExamxmlDS.Tables(3).Rows(pStepQu + vVirInd).Item("Setup") = vStringAns
                End If
                '------------------------------------------------------------------------------------
                xmlBackup(pStepSe, pStepPa, vPaN, pStepQu, vQuN, vQuNs, vTicksA)
            Catch ex As Exception
                ' On failure the answer counts as missing, an error is shown, and PartFirstGo
                ' runs; the calling navigation handler then carries on.
                vAnsCheckBool = False
                MsgBox("(301)알수 없는 오류로 인해 답안이 정상적으로 기록되지 않았습니다. 되돌아가서 답을 확인 하십시오.", MsgBoxStyle.Critical, "기록오류")
                PartFirstGo()
            End Try
        Catch ex As Exception
            vAnsCheckBool = False
            MsgBox("(302)알수 없는 오류로 인해 답안이 정상적으로 기록되지 않았습니다. 되돌아가서 답을 확인 하십시오.", MsgBoxStyle.Critical, "기록오류")
            PartFirstGo()
        End Try
    End Sub
#End Region

#Region "시험 종료시 시간환산 함수"
    ''' <summary>
    ''' Turns seconds into zero-padded HH:MM:SS: 3725 gives 62 minutes and 5 seconds, then 1 hour
    ''' and 2 minutes, so "01:02:05".
    ''' </summary>
    Private Function TimeConvert(ByVal sec As Integer) As String
        On Error Resume Next
        Dim vHour, vMin, vSec As Integer
        If sec >= 60 Then
            vHour = 0
            ' The / operator divides as floating point, so Fix truncates to whole minutes or
            ' hours.
            vMin = Fix(sec / 60)
            vSec = Fix(sec Mod 60)
            If vMin >= 60 Then
                vHour = Fix(vMin / 60)
                vMin = Fix(vMin Mod 60)
            End If
        Else
            vHour = 0
            vMin = 0
            vSec = sec
        End If

        TimeConvert = StrDup(2 - Len(CStr(vHour)), "0") & vHour & ":" & StrDup(2 - Len(CStr(vMin)), "0") & vMin & ":" & StrDup(2 - Len(CStr(vSec)), "0") & vSec
    End Function
#End Region

#Region "메시지 버튼"
    ''' <summary>
    ''' vPrevTarget 1 opens the next exam form and 2 the end form, each closing this one; any other
    ''' value only hides the panel.
    ''' </summary>
    Private Sub picNextMsg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picNextMsg.Click
        panMessge.Visible = False
        If vPrevTarget = 1 Then
            frmTestNeat1.Show()
            Me.Close()
        ElseIf vPrevTarget = 2 Then
            frmExEnd.Show()
            Me.Close()
        End If
    End Sub
#End Region

#Region "문제끄기"
    ''' <summary>
    ''' Only shows the confirmation panel; nothing is saved and the position does not change here.
    ''' </summary>
    Private Sub picComplete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picComplete.Click
        lblMessegeEnd.Text = "본 영역을 종료 합니다. 종료 하면 되돌아 갈수 없습니다." & vbCrLf & "정말 종료 하시겠습니까?"
        panMessgeEnd.Visible = True
    End Sub
#End Region

#Region "MessgeEnd Time Over"
    ''' <summary>
    ''' Runs only once: it turns itself off, then acts as a click on the message button, so the
    ''' message closes on its own.
    ''' </summary>
    Private Sub timEnd_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles timEnd.Tick
        timEnd.Enabled = False
        picNextMsg_Click(sender, e)
    End Sub
#End Region

#Region "Part 점프"
    ''' <summary>
    ''' Reads the part number from the button name, so btnPart4 gives 4. A name without a number
    ''' gives 0 and is ignored, as is a click on the current part.
    ''' </summary>
    Private Sub btnPart_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim SetPaN, Ci, setPartQu As Integer
        SetPaN = Val(Replace(sender.Name, "btnPart", ""))
        If SetPaN < 1 Or vPaN = SetPaN Then
            Exit Sub
        End If
        If vNowPQ = 2 Then
            AnsCheck()
        End If
        '------------------------------------------------------------------------------------
        Dim btnPart() As Button = {btnPart1, btnPart2, btnPart3, btnPart4, btnPart5, btnPart6, btnPart7, btnPart8, btnPart9, btnPart10, btnPart11, btnPart12, btnPart13}
        '문제 색상 리셋
        If vPaN > 0 Then
            btnPart(vPaN - 1).BackgroundImage = picPartOn.Image
            btnPart(vPaN - 1).ForeColor = Color.White
        End If
        btnPart(SetPaN - 1).BackgroundImage = picPartNow.Image
        btnPart(SetPaN - 1).ForeColor = Color.White
        ' vPaNs is set the same way as on the forward path, with pStepPa plus the part number.
        vPaNs = pStepPa + SetPaN
        vPaN = SetPaN
        'PartList에 지나온 파트의 문제수를 더해준다.
        For Ci = 0 To SetPaN - 1
            If Ci < SetPaN - 1 Then
                setPartQu = setPartQu + vPartCounts(Ci)
            End If
        Next
        'All Qu count
        vQuAllN = 0
        For Ci = 0 To vPaN - 1
            vQuAllN = vQuAllN + vPartCounts(Ci)
        Next
        'then
        panExam.Visible = False
        ChangPart()
        ' Focus returns to Web1 after ChangPart, so keyboard input goes to the exam page.
        Web1.Focus()
    End Sub
#End Region

End Class

' Reads the answers from the HTML question page in Web1 and turns them into one string, split into
' sections by control characters. It stores that string in pQuAn and, after passing it through
' SecReCheck, in the QuestionAn column of pExamxmlDS table 3, then saves progress with xmlBackup.
' The navigation handlers move the counters vQuN, vQuNs, pStepQu, vPaN and pStepPa and call
' ChangQu or ChangPart to redraw the page. Answers must be captured before the counters move,
' because AnCheck finds its row from vQuN and vOldStepQu. panMessge2, with its Y, N and OK
' buttons, is the confirmation panel shared by forward and backward moves.
Imports System.Data.OleDb

Partial Public Class frmTestNeat2
    Inherits System.Windows.Forms.Form

    '===Variable
    '說說看功能宣告-----

#Region "設定-內容之函式"
    ''' <summary>
    ''' Reads the current page's inputs and writes the answer to the row or rows of the current
    ''' question. Any exception, such as a null Web1.Document or a row or button index out of range,
    ''' is swallowed by the empty Catch, so nothing is saved and the counters are left unchanged.
    ''' </summary>
    Private Sub AnCheck() '檢查是否有選(現放於picNext_Click之中)
        Try
            Dim vCheckan As String
            Dim vCn1, vCn2, vCn3 As Integer
            Dim ii As Integer
            Dim vQuSecCode As String
            Dim vDoneStateQz As String
            Dim vDoneStateChoose As String
            Dim vDoneStateText As String
            Dim vDoneStateMemo As String
            ' Each section starts with its own marker character. Text values end with Chr(17) and
            ' textarea values end with Chr(18), so a later reader can split the string back into
            ' sections.
            vDoneStateQz = Chr(15)
            vDoneStateChoose = Chr(16)
            vDoneStateText = Chr(17)
            vDoneStateMemo = Chr(18)
            Dim vtags As HtmlElementCollection
            Dim vCns As Integer
            vtags = Web1.Document.All
            vCns = vtags.Count
            '============================================
            For ii = 0 To vCns - 1
                If vtags(ii).GetAttribute("type") = "radio" Then
                    vCn1 += 1
                    If LCase(vtags(ii).GetAttribute("checked").ToString) = "true" Or LCase(vtags(ii).GetAttribute("checked").ToString) = "on" Then
                        vDoneStateQz += CStr(vCn1) + ","
                    End If
                ElseIf vtags(ii).GetAttribute("type") = "checkbox" Then
                    vCn2 += 1
                    If LCase(vtags(ii).GetAttribute("checked").ToString) = "true" Or LCase(vtags(ii).GetAttribute("checked").ToString) = "on" Then
                        vDoneStateChoose += CStr(vCn2) + ","
                    End If
                ElseIf vtags(ii).GetAttribute("type") = "text" Then
                    vDoneStateText += CStr(vtags(ii).GetAttribute("value")) + Chr(17)
                ElseIf vtags(ii).GetAttribute("type") = "textarea" Then
                    vDoneStateMemo += CStr(vtags(ii).InnerText) + Chr(18)
                End If
            Next

            If vDoneStateQz = "" Then
            Else
                ' Drops the trailing comma, so a marker followed by "1,3," becomes the marker
                ' followed by "1,3".
                If Microsoft.VisualBasic.Right(vDoneStateQz, 1) = "," Then vDoneStateQz = Microsoft.VisualBasic.Left(vDoneStateQz, Len(vDoneStateQz) - 1)
            End If
            If vDoneStateChoose = "" Then
            Else
                If Microsoft.VisualBasic.Right(vDoneStateChoose, 1) = "," Then vDoneStateChoose = Microsoft.VisualBasic.Left(vDoneStateChoose, Len(vDoneStateChoose) - 1)
            End If
            If Trim(Replace(vDoneStateText, Chr(17), "")) = "" Then vDoneStateText = ""
            If Trim(Replace(vDoneStateMemo, Chr(18), "")) = "" Then vDoneStateMemo = ""

            ' Layout is: Chr(15), radio indexes, Chr(15), Chr(16), checkbox indexes, Chr(16), text
            ' values, then memo values. For example, with only radio 2 checked the string is
            ' Chr(15) "2" Chr(15) Chr(16) Chr(16).
            vCheckan = vDoneStateQz + Chr(15) + vDoneStateChoose + Chr(16) + vDoneStateText + vDoneStateMemo
            ' Row offset of the current question within table 3 and pQuAn, found through vRandList
            ' at the 1-based position vQuN. For example, vQuAllN=30, vQuCount=10 and
            ' vRandList(vQuN-1)=4 give 30-10+4-1=23, so the row is vOldStepQu+23.
            vCn3 = vQuAllN - vQuCount + vRandList(vQuN - 1) - 1
            ' When nothing but the radio and checkbox markers remains, an empty string is stored
            ' to mark the question as unanswered.
            If Trim(Replace(vCheckan, Chr(15), "").Replace(Chr(16), "")) = "" Then vCheckan = ""
            ' When vmStyle questions share one stem, the same answer is written to every row in
            ' the group. vmStyle2 decides which way to walk from the current row: forward when it
            ' is 1, backward when it equals vmStyle, and both ways otherwise.
            If vmStyle > 1 Then '前題多題的狀況下,其他幾題也跟著題項轉換
                If vmStyle2 = 1 Then
                    For ii = 0 To vmStyle - 1
                        pQuAn(vOldStepQu + vCn3 + ii) = vCheckan '目前作答狀況記錄
                        vQuSecCode = pExamxmlDS.Tables(3).Rows(vOldStepQu + vCn3 + ii)("QuestionSecCode").ToString
                        ' The stored value is encoded with the row's own QuestionSecCode. pQuAn
                        ' keeps the plain string.
                        pExamxmlDS.Tables(3).Rows(vOldStepQu + vCn3 + ii)("QuestionAn") = SecReCheck(vQuSecCode, vCheckan) '儲存作答結果
                    Next
                ElseIf vmStyle2 = vmStyle Then
                    For ii = 0 To vmStyle - 1
                        pQuAn(vOldStepQu + vCn3 - ii) = vCheckan '目前作答狀況記錄
                        vQuSecCode = pExamxmlDS.Tables(3).Rows(vOldStepQu + vCn3 - ii)("QuestionSecCode").ToString
                        pExamxmlDS.Tables(3).Rows(vOldStepQu + vCn3 - ii)("QuestionAn") = SecReCheck(vQuSecCode, vCheckan) '儲存作答結果
                    Next
                ElseIf vmStyle2 > 1 And vmStyle2 < vmStyle Then
                    For ii = 0 To vmStyle2 - 1
                        pQuAn(vOldStepQu + vCn3 - ii) = vCheckan '目前作答狀況記錄
                        vQuSecCode = pExamxmlDS.Tables(3).Rows(vOldStepQu + vCn3 - ii)("QuestionSecCode").ToString
                        pExamxmlDS.Tables(3).Rows(vOldStepQu + vCn3 - ii)("QuestionAn") = SecReCheck(vQuSecCode, vCheckan) '儲存作答結果
                    Next
                    For ii = 1 To vmStyle - vmStyle2
                        pQuAn(vOldStepQu + vCn3 + ii) = vCheckan '目前作答狀況記錄
                        vQuSecCode = pExamxmlDS.Tables(3).Rows(vOldStepQu + vCn3 + ii)("QuestionSecCode").ToString
                        pExamxmlDS.Tables(3).Rows(vOldStepQu + vCn3 + ii)("QuestionAn") = SecReCheck(vQuSecCode, vCheckan) '儲存作答結果
                    Next
                End If
            Else
                pQuAn(vOldStepQu + vCn3) = vCheckan '目前作答狀況記錄
                vQuSecCode = pExamxmlDS.Tables(3).Rows(vOldStepQu + vCn3)("QuestionSecCode").ToString
                pExamxmlDS.Tables(3).Rows(vOldStepQu + vCn3)("QuestionAn") = SecReCheck(vQuSecCode, vCheckan) '儲存作答結果
            End If
            ' Saves progress after the DataSet rows are updated, so the backup includes this
            ' answer.
            xmlBackup(pStepSe, pStepPa, vPaN, pStepQu, vQuN, vQuNs, pSectionTimeUse)

            If vmStyle > 1 Then '前題多題
                ' Maps question positions 1 to 22 to their buttons. Position vQuN sits at index
                ' vQuN-1, so vQuN+vmStyle-1 beyond 22 throws and ends the method in the Catch.
                Dim vCsbtn(21) As Button
                vCsbtn(0) = btnQu1
                vCsbtn(1) = btnQu2
                vCsbtn(2) = btnQu3
                vCsbtn(3) = btnQu4
                vCsbtn(4) = btnQu5
                vCsbtn(5) = btnQu6
                vCsbtn(6) = btnQu7
                vCsbtn(7) = btnQu8
                vCsbtn(8) = btnQu9
                vCsbtn(9) = btnQu10
                vCsbtn(10) = btnQu11
                vCsbtn(11) = btnQu12
                vCsbtn(12) = btnQu13
                vCsbtn(13) = btnQu14
                vCsbtn(14) = btnQu15
                vCsbtn(15) = btnQu16
                vCsbtn(16) = btnQu17
                vCsbtn(17) = btnQu18
                vCsbtn(18) = btnQu19
                vCsbtn(19) = btnQu20
                vCsbtn(20) = btnQu21
                vCsbtn(21) = btnQu22
                For ii = 0 To vmStyle - 1
                    vCsbtn(vQuN + ii - 1).BackgroundImage = picQuOn.Image '給已作答過的題目亮燈
                    vCsbtn(vQuN + ii - 1).ForeColor = Color.White
                Next
                ' Moves all three counters to the last question of the group, so the whole group
                ' counts as answered together.
                vQuN += vmStyle - 1
                vQuNs += vmStyle - 1
                pStepQu += vmStyle - 1
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Speaking-mode counterpart of AnCheck. It collects no page inputs and only saves progress and
    ''' marks the group. Only xmlBackup is inside the Try; an error while marking buttons reaches
    ''' the caller.
    ''' </summary>
    Private Sub AnCheckSpeaking()
        Try
            xmlBackup(pStepSe, pStepPa, vPaN, pStepQu, vQuN, vQuNs, pSectionTimeUse)
        Catch ex As Exception
        End Try
        If vmStyle > 1 Then '前題多題
            Dim vCn3 As Integer
            Dim vCsbtn(21) As Button
            vCsbtn(0) = btnQu1
            vCsbtn(1) = btnQu2
            vCsbtn(2) = btnQu3
            vCsbtn(3) = btnQu4
            vCsbtn(4) = btnQu5
            vCsbtn(5) = btnQu6
            vCsbtn(6) = btnQu7
            vCsbtn(7) = btnQu8
            vCsbtn(8) = btnQu9
            vCsbtn(9) = btnQu10
            vCsbtn(10) = btnQu11
            vCsbtn(11) = btnQu12
            vCsbtn(12) = btnQu13
            vCsbtn(13) = btnQu14
            vCsbtn(14) = btnQu15
            vCsbtn(15) = btnQu16
            vCsbtn(16) = btnQu17
            vCsbtn(17) = btnQu18
            vCsbtn(18) = btnQu19
            vCsbtn(19) = btnQu20
            vCsbtn(20) = btnQu21
            vCsbtn(21) = btnQu22
            ' Same group marking and counter advance as AnCheck. vQuN is 1-based, so button index
            ' vQuN+vCn3-1 starts at the current question.
            For vCn3 = 0 To vmStyle - 1
                vCsbtn(vQuN + vCn3 - 1).BackgroundImage = picQuOn.Image '給已作答過的題目亮燈
                vCsbtn(vQuN + vCn3 - 1).ForeColor = Color.White
            Next
            vQuN += vmStyle - 1
            vQuNs += vmStyle - 1
            pStepQu += vmStyle - 1
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Forward button. Leaving the part, or leaving an untimed recorded question, first asks for
    ''' confirmation on panMessge2. The Yes answer is then handled by picPartEndY_Click; every other
    ''' case goes straight to picNext_Click.
    ''' </summary>
    Private Sub picGoNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picGoNext.Click
        If vPartFreeMove Then
            If vNowPQ = 2 Then
                ' In free-move mode, a vQuN below 1 or at vQuCount or above means the next step
                ' leaves the current part.
                If vQuN < 1 Or vQuN >= vQuCount Then
                    lblMessege2.Text = "현재 문제를 벗어나면 현재 파트로 더이상 되돌아 올수 없습니다. 계속 하시겠습니까?"
                    picPartEndY.Visible = True
                    picPartEndN.Visible = True
                    picPartEndOK.Visible = False
                    panMessge2.Visible = True
                Else
                    picNext_Click(sender, e) '執行一般問題的下一題
                End If
            Else
                picNext_Click(sender, e) '執行一般問題的下一題
            End If
        Else
            ' In fixed mode, a warning is shown only when vQuTimeA is zero and lblTimerA holds the
            ' marker text that picPartEndY_Click also checks.
            If vQuTimeA = 0 And lblTimerA.Text = "무제한" Then
                If vNowPQ = 2 Then
                    lblMessege2.Text = "현재 문제를 벗어나면 되돌아 올수 없으며 현재 문제의 녹음이 종료 됩니다. 계속 하시겠습니까?"
                    picPartEndY.Visible = True
                    picPartEndN.Visible = True
                    picPartEndOK.Visible = False
                    panMessge2.Visible = True
                Else
                    picNext_Click(sender, e) '執行一般問題的下一題
                End If
            Else
                picNext_Click(sender, e) '執行一般問題的下一題
            End If
        End If

    End Sub

    ''' <summary>
    ''' Disables itself before acting, so it fires only once per enabling.
    ''' </summary>
    Private Sub timEnd_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timEnd.Tick
        timEnd.Enabled = False
        picNextEnd_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Back button. With On Error Resume Next, a failing statement is skipped and the remaining
    ''' steps still run. While a question is shown (vNowPQ=2), the current answer is saved first,
    ''' and in speaking mode any active recording is stopped.
    ''' </summary>
    Private Sub picGoPrev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picGoPrev.Click
        On Error Resume Next
        If vNowPQ = 2 Then '尚未進入段落說明,無須作答紀錄---------在此先記錄作答狀況
            If vExamStyle <> "" Then
                If InStr(vExamStyle, "speak") > 0 Then '說說看功能
                    If Not IsNothing(vRecwaveIn) Then
                        If vRecBool Then
                            vRecwaveIn.StopRecording()
                            vRecBool = False
                        End If
                    End If
                    timVoice.Enabled = False
                    AnCheckSpeaking()
                Else '不是說說看
                    AnCheck()
                End If
            Else '沒設定字串
                AnCheck()
            End If
        End If
        wmpExam.Ctlcontrols.stop()

        ' Going back is refused on intro screens (vNowPQ 0 or 1) and on the first question of a
        ' part.
        If vNowPQ = 0 Or vNowPQ = 1 Or vQuN = 1 Then
            lblMessege2.Text = "더이상 이전으로 갈수 없습니다."
            picPartEndY.Visible = False
            picPartEndN.Visible = False
            picPartEndOK.Visible = True
            panMessge2.Visible = True
            Exit Sub
        Else
            ' Clears both question timers and turns off every timer, so none of them fires while
            ' the page is redrawn.
            vTicksB = 0
            vQuTimeB = 0
            vTicksA = 0
            vQuTimeA = 0
            lblTimerB.Text = ""
            lblTimerB.ForeColor = Color.Blue
            If vPartFreeMove = False Then
                lblTimerA.Text = ""
                lblTimerA.ForeColor = Color.Blue
            End If
            timGap.Enabled = False
            timTimeB.Enabled = False
            timTimeA.Enabled = False
            timQuStart.Enabled = False
            timNext.Enabled = False
            vNextCount = 4
            wmpQuView.Visible = False
            panMsg.Visible = False
            lblNextCount.Text = "0"
            Application.DoEvents()

            ' Keeps the group size from before the question is redrawn.
            vmStyleOld = vmStyle

            If vNowPQ = 2 Then
                ' All three counters drop by 2 before ChangQu. The same -2 step is repeated once
                ' more when vmStyle2 > 1.
                If vQuN > 1 Then '最後一題改用別的按鈕控制
                    vQuN -= 2
                    vQuNs -= 2
                    pStepQu -= 2
                    ChangQu() '轉寫題目
                    If vmStyle2 > 1 Then
                        vQuN -= 2
                        vQuNs -= 2
                        pStepQu -= 2
                        ChangQu() '轉寫題目
                    End If
                Else '退到第X部分的說明段落
                    ' Setting vQuN to 0 and stepping vPaN and pStepPa back by one makes ChangPart
                    ' show a part description again.
                    vQuN = 0
                    vQuNs -= 2
                    pStepQu -= 2
                    vPaN -= 1
                    pStepPa -= 1

                    panExam.Visible = False
                    ChangPart()
                End If
            ElseIf vNowPQ = 1 Then
                If vPaN > 1 Then
                    vPaN -= 2
                    pStepPa -= 2
                    ChangPart() '轉寫考試段落
                    vQuN = vQuCount - 1
                    vQuNs -= 1
                    pStepQu -= 1
                    ChangQu() '轉寫題目
                    If vmStyle2 > 1 Then
                        vQuN = vQuCount - 2
                        vQuNs -= 2
                        pStepQu -= 2
                        ChangQu() '轉寫題目
                    End If
                Else
                    lblMessege2.Text = "더이상 이전으로 갈수 없습니다."
                    picPartEndY.Visible = False
                    picPartEndN.Visible = False
                    picPartEndOK.Visible = True
                    panMessge2.Visible = True
                    Exit Sub
                End If
            End If
        End If
        ' In fixed mode, after going back, Save and Next are disabled. The answer has to be saved
        ' again through picSave_Click, which turns Next back on.
        If vPartFreeMove = False Then
            picSave.Enabled = False
            picGoNext.Enabled = False
            picSave.BackgroundImage = picSave_off.Image
            picGoNext.BackgroundImage = picGoNext_off.Image
        End If

    End Sub

    ''' <summary>
    ''' Yes on the confirmation panel. In the untimed-recording case it calls CamCapEnd. Otherwise,
    ''' while a question is shown, it stops the part timer and sets vQuN to vQuCount before calling
    ''' picNext_Click.
    ''' </summary>
    Private Sub picPartEndY_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picPartEndY.Click
        panMessge2.Visible = False
        If vQuTimeA = 0 And lblTimerA.Text = "무제한" Then
            CamCapEnd()
        Else
            If vNowPQ = 2 Then
                vPartTicks = 0
                vPartTime = 0
                lblTimerA.Text = "00:00"
                timPartTime.Enabled = False
                vQuN = vQuCount
            End If
            picNext_Click(sender, e) '執行一般部分的下一部
        End If
    End Sub

    Private Sub picPartEndN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picPartEndN.Click
        panMessge2.Visible = False
    End Sub

    Private Sub picPartEndOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picPartEndOK.Click
        panMessge2.Visible = False
    End Sub

    ''' <summary>
    ''' Part countdown, one unit per tick. At 10 the label turns red. At zero the timer stops, vQuN
    ''' is set to vQuCount and picNext_Click is called with Nothing as the event args. The label is
    ''' refreshed through TimeConvert on every tick, including the last.
    ''' </summary>
    Private Sub timPartTime_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timPartTime.Tick
        Try
            vPartTicks -= 1
            If vPartTicks <= 0 Then
                vPartTicks = 0
                vPartTime = 0
                lblTimerA.Text = "00:00"
                timPartTime.Enabled = False
                vQuN = vQuCount
                picNext_Click(sender, Nothing) '執行一般部分的下一部,( Nothing表示強制跳部分)
            ElseIf vPartTicks = 10 Then
                lblTimerA.ForeColor = Color.Red
            End If
            lblTimerA.Text = TimeConvert(vPartTicks)
            Application.DoEvents()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Save button, not used in speaking mode. Only when AnsSaveCheck finds at least one answer
    ''' does it swap the enabled state and images of Save and Next.
    ''' </summary>
    Private Sub picSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picSave.Click
        If InStr(vExamStyle, "speak") <= 0 Then '不是說說看才執行
            If AnsSaveCheck() Then '檢查有無選項
                picSave.Enabled = False
                picGoNext.Enabled = True
                picSave.BackgroundImage = picSave_off.Image
                picGoNext.BackgroundImage = picGoNext_on.Image
            End If
        End If
    End Sub

    ''' <summary>
    ''' Calls picNext_Click directly, with none of the confirmation checks in picGoNext_Click.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        picNext_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Returns True when the page holds any answer at all: a checked radio or checkbox, or a
    ''' non-blank text box or textarea. It reads the same inputs as AnCheck but stores nothing.
    ''' </summary>
    Private Function AnsSaveCheck() As Boolean
        Dim vCheckan As String
        Dim vCn1, vCn2, vCn1a, vCn2a As Integer
        Dim vCn3 As String
        Dim ii As Integer
        Dim vDoneStateQz As String
        Dim vDoneStateChoose As String
        Dim vDoneStateText As String
        Dim vDoneStateMemo As String
        vDoneStateQz = Chr(15)
        vDoneStateChoose = Chr(16)
        vDoneStateText = Chr(17)
        vDoneStateMemo = Chr(18)
        Dim vtags As HtmlElementCollection
        Dim vCns As Integer
        vCn1 = 0
        vCn2 = 0
        vCn3 = ""
        vtags = Web1.Document.All
        vCns = vtags.Count
        Dim vTagName As String = ""
        Dim vFTagName As String
        For ii = 0 To vCns - 1
            If vtags(ii).GetAttribute("type") = "radio" Then
                vFTagName = vtags(ii).GetAttribute("name").ToString
                ' A change in the name attribute starts a new input group, and the index within
                ' the group restarts at 1.
                If vTagName <> vFTagName Then
                    vCn1 = 0
                    vCn3 += Chr(19)
                End If
                vCn1a += 1
                vCn1 += 1
                If LCase(vtags(ii).GetAttribute("checked").ToString) = "true" Or LCase(vtags(ii).GetAttribute("checked").ToString) = "on" Then
                    vDoneStateQz += CStr(vCn1a) + ","
                    vCn3 += CStr(vCn1) + ","
                End If
                vTagName = vFTagName
            ElseIf vtags(ii).GetAttribute("type") = "checkbox" Then
                vFTagName = vtags(ii).GetAttribute("name").ToString
                If vTagName <> vFTagName Then
                    vCn2 = 0
                    vCn3 += Chr(19)
                End If
                vCn2a += 1
                vCn2 += 1
                If LCase(vtags(ii).GetAttribute("checked").ToString) = "true" Or LCase(vtags(ii).GetAttribute("checked").ToString) = "on" Then
                    vDoneStateChoose += CStr(vCn2a) + ","
                    vCn3 += CStr(vCn2) + ","
                End If
                vTagName = vFTagName
            ElseIf vtags(ii).GetAttribute("type") = "text" And LCase(vtags(ii).Name) <> "wordn" And LCase(vtags(ii).Name) <> "wordlen" Then
                vDoneStateText += CStr(vtags(ii).GetAttribute("value")) + Chr(17)
            ElseIf vtags(ii).GetAttribute("type") = "textarea" And LCase(vtags(ii).Name) <> "wordn" And LCase(vtags(ii).Name) <> "wordlen" Then
                vDoneStateMemo += CStr(vtags(ii).InnerText) + Chr(18)
            ElseIf vtags(ii).GetAttribute("type") = "textarea" Then
                vDoneStateMemo += CStr(vtags(ii).InnerText) + Chr(18)
            End If
        Next

        If vDoneStateQz = "" Then
        Else
            If Microsoft.VisualBasic.Right(vDoneStateQz, 1) = "," Then vDoneStateQz = Microsoft.VisualBasic.Left(vDoneStateQz, Len(vDoneStateQz) - 1)
        End If
        If vDoneStateChoose = "" Then
        Else
            If Microsoft.VisualBasic.Right(vDoneStateChoose, 1) = "," Then vDoneStateChoose = Microsoft.VisualBasic.Left(vDoneStateChoose, Len(vDoneStateChoose) - 1)
        End If
        If Trim(Replace(vDoneStateText, Chr(17), "")) = "" Then vDoneStateText = ""
        If Trim(Replace(vDoneStateMemo, Chr(18), "")) = "" Then vDoneStateMemo = ""

        ' Removes every marker character, so only real content decides the result. For example,
        ' radio 3 checked leaves "3" and gives True, while untouched inputs leave "" and give
        ' False.
        vCheckan = Trim(vDoneStateQz + vDoneStateChoose + vDoneStateText + vDoneStateMemo)
        vCheckan = Replace(vCheckan, Chr(15), "").Replace(Chr(16), "").Replace(Chr(17), "").Replace(Chr(18), "").Replace(Chr(19), "")
        If vCheckan = "" Then
            Return False
        Else
            Return True
        End If

    End Function

    ''' <summary>
    ''' Encodes vText with vSec.secInCode, using vCode converted to an integer and pCerCode, and
    ''' returns the encoded text. Each of the three nested Try blocks repeats the same attempt. If
    ''' all three fail, for example because CInt throws on a non-numeric vCode, vText is returned
    ''' unchanged.
    ''' </summary>
    Private Function SecReCheck(ByVal vCode As String, ByVal vText As String) As String
        Dim vntext, vREntext As String
        Try
            vntext = vSec.secInCode(CInt(vCode), vText, pCerCode)
            vREntext = vSec.secDeCode(CInt(vCode), vntext, pCerCode)
            SecReCheck = vntext
        Catch ex As Exception
            Try
                vntext = vSec.secInCode(CInt(vCode), vText, pCerCode)
                vREntext = vSec.secDeCode(CInt(vCode), vntext, pCerCode)
                SecReCheck = vntext
            Catch ex1 As Exception
                Try
                    vntext = vSec.secInCode(CInt(vCode), vText, pCerCode)
                    vREntext = vSec.secDeCode(CInt(vCode), vntext, pCerCode)
                    SecReCheck = vntext
                Catch ex2 As Exception
                    SecReCheck = vText
                End Try
            End Try
        End Try

    End Function

End Class

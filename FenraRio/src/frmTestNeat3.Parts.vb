' Runs one timed section of a mock test inside a form. Load reads the exam DataSet, counts the
' section's parts and questions, and starts the countdown. It then either resumes at a stored part
' or hands off to picGoNext_Click. ChangPart renders a part's HTML in Web1, fixes that part's
' question order in vRandList (kept in the part row's RanOK column) and sets up the question
' buttons. ChangQu renders one question through that order and writes the saved answer string from
' pQuAn back into the page's form elements. Because ChangQu reads the filtered dgViewQu,
' vRandList, vQuAllN and vQuCount left by ChangPart, ChangPart must run for the current part
' first.
Partial Public Class frmTestNeat3
    Inherits System.Windows.Forms.Form

#Region "HTML 스크립트 에러 핸들링"
    ''' <summary>
    ''' Declared WithEvents so the Handles clause below can attach to whichever window object is
    ''' assigned here.
    ''' </summary>
    Dim WithEvents ScriptWindow As HtmlWindow

    ''' <summary>
    ''' Marking the error handled stops the browser from showing its script error dialog for the
    ''' hosted exam HTML.
    ''' </summary>
    Private Sub ScriptWindow_Error(ByVal sender As Object, ByVal e As System.Windows.Forms.HtmlElementErrorEventArgs) Handles ScriptWindow.Error
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Hooks the current document's window; does nothing while the browser has no document yet.
    ''' </summary>
    Private Sub SuppressScriptErrors()
        If Web1.Document IsNot Nothing Then ScriptWindow = Web1.Document.Window
    End Sub

#End Region

    ''' <summary>
    ''' Each navigation gives the document a new window object, so the error hook is reattached here
    ''' or later pages would show script errors again.
    ''' </summary>
    Private Sub web1_Navigated(ByVal sender As Object, ByVal e As WebBrowserNavigatedEventArgs) Handles Web1.Navigated
        If Web1.Document IsNot Nothing Then ScriptWindow = Web1.Document.Window
    End Sub

    ''' <summary>
    ''' Drops the form's references to the decoding and HTML-wrapping helpers when the form closes.
    ''' </summary>
    Private Sub frmTestNeat3_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        vSec = Nothing
        clsWebTag = Nothing
    End Sub

    ''' <summary>
    ''' Any runtime error in the setup jumps to errhanle, which restores the cursor and shows a
    ''' fatal message instead of leaving a half-built screen.
    ''' </summary>
    Private Sub frmTestNeat3_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error GoTo errhanle

        Me.Cursor = Cursors.WaitCursor

        '* 모의시험 화면 배치 --------------------------
        panFrame.Left = (Me.Width - panFrame.Width) / 2
        ' Centers each panel in the form by halving the leftover width and height, e.g. a 600-wide
        ' panel in a 1000-wide form gets Left = 200.
        panFrame.Top = (Me.Height - panFrame.Height) / 2

        panMessge.Left = (Me.Width - panMessge.Width) / 2
        panMessge.Top = (Me.Height - panMessge.Height) / 2
        panMessgeEnd.Left = (Me.Width - panMessgeEnd.Width) / 2
        panMessgeEnd.Top = (Me.Height - panMessgeEnd.Height) / 2

        panMessge.Visible = False
        panMessgeEnd.Visible = False
        '-------------------------------
        '--------시험파트 및 쪽수 표시
        lblPart.Text = "NORBEVO 모의시험"
        lblKind.Text = pNorbevoKind & " " & pKind
        lblKor_Name.Text = pUserName
        ' Shows only the first 8 characters of the exam ID followed by an asterisk.
        lblJumin.Text = Strings.Left(pExamID, 8) & "*"
        '-------------------------------

        '소개영상 삭제 제어 변수
        vPrevTarget = 0
        vPartShow = ""

        panFrame.Visible = True
        '---------------------------------------------------------------

        '-- Web1.Navigate("about:blank")이것 꼭 해야함.
        '-- 웹브라우져로 HTML Tag문자열을 로딩하는데 이것을 로딩하려면 먼저 해줘야함.
        '-- 초기화 메서드 같은 것임.
        Web1.Navigate("about:blank")
        ' The blank page gives Web1 a Document, and OpenNew clears it so that later Write calls
        ' can inject HTML strings directly; DoEvents lets the browser process this before the data
        ' work starts.
        Web1.Document.OpenNew(True)
        Application.DoEvents()

        ' Tables 1, 2 and 3 of the exam DataSet are used as sections, parts and questions; the
        ' views are shared with ChangPart and ChangQu.
        dgViewSe = pExamxmlDS.Tables(1).DefaultView
        dgViewPa = pExamxmlDS.Tables(2).DefaultView
        dgViewQu = pExamxmlDS.Tables(3).DefaultView

        ' RanOK holds each part's question order as a comma list; AcceptChanges keeps the schema
        ' change from leaving pending row changes.
        If dgViewPa.Table.Columns.Contains("RanOK") = False Then
            dgViewPa.Table.Columns.Add("RanOK")
            dgViewPa.Table.AcceptChanges()
        End If

        '--섹션의 파트클릭
        '----------------------------------------------------------------------
        Dim vPartButtons() As Button = {btnPart1, btnPart2, btnPart3, btnPart4, btnPart5, _
                                      btnPart6, btnPart7, btnPart8, btnPart9, btnPart10, _
                                      btnPart11, btnPart12, btnPart13}
        Dim vi As Integer

        ' One question count per part button, indexed from 0, so at most 13 parts are tracked.
        ReDim vPartCounts(0 To vPartButtons.Length - 1)
        For vi = 0 To vPartButtons.Length - 1
            ' All part buttons share btnPart_Click.
            AddHandler vPartButtons(vi).Click, AddressOf btnPart_Click
        Next
        '-----------------------------------------------------------------------
        '--문제번호 클릭
        '----------------------------------------------------------------------
        Dim vQuButtons() As Button = {btnQu1, btnQu2, btnQu3, btnQu4, btnQu5, _
                                btnQu6, btnQu7, btnQu8, btnQu9, btnQu10, _
                                btnQu11, btnQu12, btnQu13, btnQu14, btnQu15, _
                                btnQu16, btnQu17, btnQu18, btnQu19, btnQu20, _
                                btnQu21, btnQu22}
        Dim vj As Integer
        For vj = 0 To vQuButtons.Length - 1
            ' All question buttons share btnQu_Click; the 22 buttons cap how many questions one
            ' part can display.
            AddHandler vQuButtons(vj).Click, AddressOf btnQu_Click
        Next
        '-----------------------------------------------------------------------
        '--파트수, 문제수세기
        '-----------------------------------------------------------------------
        dgViewPa.RowFilter = "section_id=" & pStepSe - 1
        ' Section IDs in the data are 0-based, so pStepSe - 1 selects the current section's parts.
        ' The filter is cleared right after counting because dgViewPa is indexed by raw table row
        ' elsewhere.
        vPartCount = dgViewPa.Count
        dgViewPa.RowFilter = ""
        vExamCount = 0
        For vi = 0 To vPartCount - 1
            ' Parts beyond the thirteenth have no button and are neither shown nor counted.
            If vi > 12 Then


                Exit For

            End If
            ' When resuming, parts before pStepPaN are drawn with the "on" image to show they were
            ' already reached.
            If pReTest = True And vi < pStepPaN Then
                vPartButtons(vi).BackgroundImage = picPartOn.Image
                vPartButtons(vi).ForeColor = Color.White
            Else
                vPartButtons(vi).BackgroundImage = picPartOff.Image
                vPartButtons(vi).ForeColor = Color.Black
            End If
            vPartButtons(vi).Visible = True
            ' Part IDs run consecutively from pStepPa, so part vi of this section is pStepPa + vi.
            ' vExamCount accumulates the section total, e.g. parts of 5 and 4 questions give 9.
            dgViewQu.RowFilter = "part_id=" & pStepPa + vi
            vPartCounts(vi) = dgViewQu.Count
            vExamCount = vExamCount + dgViewQu.Count
            dgViewQu.RowFilter = ""
        Next
        '------------------------------------------------------------------------------
        Dim vTemp As String

        '------------------------------------------------------------------------------
        '-- 화면에 시작시 차트에 클릭된 섹션을 보여주는 부분
        vTemp = vSec.secDeCode(dgViewSe.Table.Rows(pStepSe - 1)("SectionSecCode").ToString(), dgViewSe.Table.Rows(pStepSe - 1)("SectionMovie").ToString(), pCerCode)
        ' The decoded section text is comma separated; element 1, when present, names a file under
        ' pExSaveLocation\temp that is queued in vListSect.
        Dim vTempAry() As String = Split(vTemp, ",")
        If vTempAry.Length > 1 Then
            If vTempAry.Length > 1 Then
                If Trim(vTempAry(1)) <> "" Then
                    vListSect.Items.Add(pExSaveLocation & "\temp\" & Trim(vTempAry(1)))
                End If
            End If
        End If
        '------------------------------------------------------------------------------
        vNowPQ = 0
        vPaNs = pStepPa
        vQuNs = 0
        ' Resume path: jump directly to part pStepPaN and rebuild vQuAllN as the sum of question
        ' counts up to and including that part, which ChangPart needs to offset answer indexes.
        If pReTest = True Then

            '-------------------------------------------------------------------------
            '이어서 볼 때(이미 풀어서 시간을 모두 사용하지 않아
            '그 시간이 남았을 때)
            vTicksA = Val(pSectionTime)
            vPaN = pStepPaN
            vPaNs = pStepPa + vPaN
            vQuAllN = 0
            For vi = 0 To vPaN - 1
                vQuAllN = vQuAllN + vPartCounts(vi)
            Next
            ChangPart()

            lblTimerA.Text = TimeConvert(vTicksA)
            timTimeA.Enabled = True

            ' Cleared so that the next load of the form starts fresh.
            pReTest = False
        Else
            vTicksA = Val(pSectionTime) * 60
            vNowPQ = 0

            lblTimerA.Text = TimeConvert(vTicksA)
            timTimeA.Enabled = True

            ' A fresh start reuses the Next button's handler to move to the first part instead of
            ' calling ChangPart here.
            picGoNext_Click(sender, e)
        End If
        Me.Cursor = Cursors.Default

        ' Only writing and reading sections offer the complete button.
        If LCase(pSectionKind) = "writing" Or LCase(pSectionKind) = "reading" Then
            picComplete.Visible = True
        End If

        Exit Sub
errhanle:
        Me.Cursor = Cursors.Default
        MsgBox("(200)알 수 없는 에러가 발생했습니다. Alt-F4를 눌러 강제 종료 하세요.", _
                vbOKOnly + vbCritical, "에러")
    End Sub
    ''' <summary>
    ''' Expects vPaN (1-based part position in the section), vPaNs (pStepPa + vPaN) and vQuAllN
    ''' (questions through this part) to be set by the caller.
    ''' </summary>
    Private Function ChangPart() As Boolean
        Dim vi As Integer
        Dim vQuAn As Integer
        Dim intRandom As Integer


        On Error Resume Next

        Dim vj As Integer
        Dim vRanList As String = ""

        vNowPQ = 1


        dgViewQu.RowFilter = ""
        ' Leaves dgViewQu filtered to this part; ChangQu indexes rows of this filtered view
        ' through vRandList.
        dgViewQu.RowFilter = "part_id=" & vPaNs - 1

        vPartSecCode = dgViewPa.Table.Rows(vPaNs - 1)("PartSecCode").ToString()
        Web1.Document.OpenNew(True)
        Web1.Document.Write(clsWebTag.WebTag(vSec.secDeCode(vPartSecCode, dgViewPa.Table.Rows(vPaNs - 1)("PartText").ToString(), pCerCode)))

        '-- 찾을 파트의 문제수 목록을 받아서 확인함
        vQuRandom = dgViewPa.Table.Rows(vPaNs - 1)("PartRan").ToString()
        ' vPaNs - 1 is both the part's row in the parts table and its part_id, matching the
        ' part_id = pStepPa + vi filter used in Load.
        vQuCount = vPartCounts(vPaN - 1)

        Dim vQuButtons() As Button
        Dim Rnd As New Random()
        ReDim vRandList(0 To vQuCount - 1)

        Dim vTmpAry() As String
        Dim vRanChk As Boolean

        '문제지생성이 완료된 문제집
        If dgViewPa.Table.Rows(vPaNs - 1)("RanOK").ToString() <> "" Then
            vTmpAry = Split(dgViewPa.Table.Rows(vPaNs - 1)("RanOK").ToString(), ",")
            For vi = 0 To vTmpAry.Length - 1
                vRandList(vi) = Val(vTmpAry(vi))
            Next
        Else
            ''문제지생성이 아직 생성되지 않았슴
            If vQuRandom = "True" Then

                vj = 0
                Do While vj < vQuCount

                    vRanChk = True
                    ' Rejection sampling: draws 1..vQuCount and keeps a value only if it is not
                    ' already placed. The check also covers slot vj, which still holds 0 and so
                    ' never matches. Example with 3 questions: draws 2, 2, 3, 1 yield 2,3,1.
                    intRandom = Rnd.Next(1, vQuCount + 1)
                    For vi = 0 To vj
                        If vRandList(vi) = intRandom Then
                            vRanChk = False
                            Exit For
                        End If
                    Next

                    If vRanChk = True Then
                        vRandList(vj) = intRandom
                        vj = vj + 1
                    End If
                Loop


            Else
                For vi = 0 To vQuCount - 1

                    ' Without randomizing, the order is simply 1..vQuCount.
                    vRandList(vi) = vi + 1

                Next

            End If

            For vi = 0 To vQuCount - 1
                vRanList = vRanList & vRandList(vi) & ","

            Next

            If vRanList <> "" Then
                ' Removes the trailing comma, so 2,3,1 is stored as "2,3,1".
                vRanList = Strings.Left(vRanList, Len(vRanList) - 1)
            End If

            dgViewPa.Table.Rows(vPaNs - 1)("RanOK") = vRanList

        End If


        vQuButtons = New Button() {btnQu1, btnQu2, btnQu3, btnQu4, btnQu5, _
                   btnQu6, btnQu7, btnQu8, btnQu9, btnQu10, _
                   btnQu11, btnQu12, btnQu13, btnQu14, btnQu15, _
                   btnQu16, btnQu17, btnQu18, btnQu19, btnQu20, _
                   btnQu21, btnQu22}
        ' Questions in earlier parts of the section, used to continue the button numbers. Example:
        ' parts of 5 and 4 questions, second part gives vQuNs = 5 and buttons labeled 6 to 9.
        vQuNs = vQuAllN - vQuCount

        For vj = 0 To vQuButtons.Length - 1
            If vj < vQuCount Then
                vQuButtons(vj).Visible = True
                vQuButtons(vj).Text = vQuNs + vj + 1
                ' Index of this question in the section's answer array: earlier-part questions
                ' plus the shuffled slot value minus one. With the example above and slot value 3:
                ' 9 - 4 + 3 - 1 = 7, read at pQuAn(pStepQu + 7).
                vQuAn = vQuAllN - vQuCount + vRandList(vj) - 1
                ' A non-empty saved answer marks the button as already answered.
                If pQuAn(pStepQu + vQuAn) <> "" Then
                    vQuButtons(vj).BackgroundImage = picQuOn.Image
                    vQuButtons(vj).ForeColor = Color.White
                Else
                    vQuButtons(vj).BackgroundImage = picQuOff.Image
                    vQuButtons(vj).ForeColor = Color.Black
                End If
            Else
                vQuButtons(vj).Visible = False
            End If
        Next

        For vj = 0 To vQuCount - 1
            vQuAn = vQuAllN - vQuCount + vRandList(vj) - 1
        Next

        panPart.Visible = True
        panExam.Visible = True

    End Function
    ''' <summary>
    ''' Expects vQuN, the 1-based button position, and the state left by ChangPart for the current
    ''' part.
    ''' </summary>
    Private Function ChangQu() As Boolean
        On Error Resume Next
        '-----------------------------------------------------------------------
        '재정의함
        '-----------------------------------------------------------------------
        vNowPQ = 2
        ' vRandList maps the button position to a 1-based row in the part-filtered question view,
        ' hence the - 1 when indexing dgViewQu.
        Dim vFullAn As String
        Dim varr As Integer

        '-- 선택한 문제를 2차원배열에 참조~
        vExamSecCode = dgViewQu.Item(vRandList(vQuN - 1) - 1)("QuestionSecCode").ToString()
        '2012-02-14 변경
        Web1.Document.OpenNew(True)
        Web1.Document.Write(clsWebTag.WebTag(vSec.secDeCode(vExamSecCode, dgViewQu.Item(vRandList(vQuN - 1) - 1)("QuestionText").ToString(), pCerCode)))
        vExamStyle = LCase(vSec.secDeCode(vExamSecCode, dgViewQu.Item(vRandList(vQuN - 1) - 1)("QuestionStyle").ToString(), pCerCode))
        vmStyle = Val(dgViewQu.Item(vRandList(vQuN - 1) - 1)("QuestionmStyle").ToString())
        vmStyle2 = Val(dgViewQu.Item(vRandList(vQuN - 1) - 1)("QuestionmStyle2").ToString())
        ' The copy and paste buttons appear only for questions whose decoded style contains
        ' "write".
        If InStr(vExamStyle, "write") > 0 Then
            picCopy.Image = picCopy_on.Image
            picCopy.Visible = True
            picPaste.Visible = True
        Else
            picCopy.Visible = False
            picPaste.Visible = False
        End If



        '//중요//중요----------------------------------------
        '문제의 갯수에 따라서 정답배열의 문제번호가 달라짐
        varr = vQuAllN - vQuCount + vRandList(vQuN - 1) - 1
        '//중요//중요----------------------------------------
        vFullAn = pQuAn(pStepQu + varr)

        Dim vCheckboxAry() As String
        Dim IntArr As Integer, Intiz As Integer, intj As Integer
        Dim intChkN As Integer, vJNs As Integer, vKNs As Integer


        ' The saved answer is one string of sections, each after a leading marker character. Radio
        ' ordinals end at Chr(15), checkbox ordinals end at Chr(16), text input values are
        ' separated by Chr(17), and textarea values are delimited by Chr(18). The radio and
        ' checkbox lists are comma separated; an empty section becomes a single empty entry.
        If vFullAn <> "" Then
            vFullAn = Mid(vFullAn, 2)
            Dim vQuCount As Integer
            Dim vHtmlAll As HtmlElementCollection
            Dim vRadioAnsAry() As String
            Dim vRadioAns As String = vFullAn
            vRadioAns = Strings.Left(vRadioAns, InStr(vRadioAns, Chr(15)) - 1)
            If vRadioAns <> "" Then
                vRadioAnsAry = Split(vRadioAns, ",")
            Else
                ReDim vRadioAnsAry(0)
                vRadioAnsAry(0) = ""
            End If

            vFullAn = Mid(vFullAn, InStr(vFullAn, Chr(15)) + 1) '라디오 떼냄
            ' Drops the marker character that precedes the checkbox section.
            vFullAn = Mid(vFullAn, 2)

            Dim vCheckboxAns As String = vFullAn
            vCheckboxAns = Strings.Left(vCheckboxAns, InStr(vCheckboxAns, Chr(16)) - 1)

            If vCheckboxAns <> "" Then
                vCheckboxAry = Split(vCheckboxAns, ",")
            Else
                ReDim vCheckboxAry(0)
                vCheckboxAry(0) = ""
            End If
            vFullAn = Mid(vFullAn, InStr(vFullAn, Chr(16)) + 1)

            Dim vInputAns As String
            Dim vInputAryq() As String

            If vFullAn <> "" Then
                vFullAn = Mid(vFullAn, 2)
                ' Input values are taken up to the last Chr(17), so a trailing separator is not
                ' returned as an extra value.
                If InStrRev(vFullAn, Chr(17)) > 0 Then
                    vInputAns = Strings.Left(vFullAn, InStrRev(vFullAn, Chr(17)) - 1)
                Else

                    vInputAns = ""
                End If


                '--대체문자에 의해서 각입력부분은 나뉘어 졌는데
                '--파라메타로 들어온 값
                If vInputAns <> "" Then
                    vInputAryq = Split(vInputAns, Chr(17))
                Else


                    ReDim vInputAryq(0)
                    vInputAryq(0) = ""

                End If

            Else


                vInputAns = ""
                ReDim vInputAryq(0)
                vInputAryq(0) = ""

            End If

            Dim vTextareaAns As String
            Dim vTextareaAryq() As String

            If vFullAn <> "" Then


                ' The textarea part is the text between the first and last Chr(18), then split on
                ' Chr(18).
                If InStrRev(vFullAn, Chr(18)) > 0 Then
                    vTextareaAns = Strings.Left(vFullAn, InStrRev(vFullAn, Chr(18)) - 1)
                    vTextareaAns = Mid(vTextareaAns, InStr(vTextareaAns, Chr(18)) + 1)
                Else

                    vTextareaAns = ""
                End If

                If vTextareaAns <> "" Then
                    vTextareaAryq = Split(vTextareaAns, Chr(18))
                Else


                    ReDim vTextareaAryq(0)
                    vTextareaAryq(0) = ""


                End If
            Else

                vTextareaAns = ""
                ReDim vTextareaAryq(0)
                vTextareaAryq(0) = ""



            End If


            '-----------------------------------
            '여기부터 데이타 배열  반복문상에서 정답을 넣어줌
            '-----------------------------------
            vHtmlAll = Web1.Document.All
            ' Answers are restored by walking every element in document order, so the saved values
            ' must follow the page's element order.
            vQuCount = vHtmlAll.Count

            For IntArr = 0 To vQuCount - 1
                If vHtmlAll(IntArr).GetAttribute("type") = "radio" Then

                    '--라디오, 체크박스 타입만 컨트롤의 인스턴스가 달라서 IntArr과는 별도의 순번매김을함
                    If vRadioAns <> "" Then
                        ' Radios are counted separately from the element index, 1-based. A stored
                        ' list "2,4" checks the second and fourth radio buttons on the page.
                        Intiz = Intiz + 1

                        For intj = 0 To vRadioAnsAry.Length - 1

                            If Val(vRadioAnsAry(intj)) = Intiz Then

                                vHtmlAll(IntArr).SetAttribute("checked", "on")

                                Exit For

                            End If

                        Next


                    End If

                ElseIf vHtmlAll(IntArr).GetAttribute("type") = "checkbox" Then
                    If vCheckboxAns <> "" Then
                        ' Checkboxes use their own 1-based counter in the same way.
                        intChkN = intChkN + 1

                        For intj = 0 To vCheckboxAry.Length - 1

                            If Val(vCheckboxAry(intj)) = intChkN Then

                                vHtmlAll(IntArr).SetAttribute("checked", "True")

                                Exit For

                            End If

                        Next

                    End If


                ElseIf LCase(vHtmlAll(IntArr).GetAttribute("type")) = "text" And Not LCase(vHtmlAll(IntArr).Name) = "wordn" And Not LCase(vHtmlAll(IntArr).Name) = "wordlen" Then


                    If vInputAns <> "" Then

                        vJNs = vJNs + 1

                        vHtmlAll(IntArr).SetAttribute("value", vInputAryq(vJNs - 1))

                    End If

                ElseIf LCase(vHtmlAll(IntArr).GetAttribute("type")) = "textarea" And Not LCase(vHtmlAll(IntArr).Name) = "wordn" And Not LCase(vHtmlAll(IntArr).Name) = "wordlen" Then

                    If vTextareaAns <> "" Then
                        vKNs = vKNs + 1
                        vHtmlAll(IntArr).InnerText = vTextareaAryq(vKNs - 1)

                    End If
                ElseIf LCase(vHtmlAll(IntArr).GetAttribute("type")) = "textarea" Then

                    If vTextareaAns <> "" Then
                        vKNs = vKNs + 1

                        vHtmlAll(IntArr).InnerText = vTextareaAryq(vKNs - 1)

                    End If
                End If

            Next


        End If
        ' Switches the save button to its active image after each question is shown.
        picSave.Image = picSave_on.Image
    End Function
End Class

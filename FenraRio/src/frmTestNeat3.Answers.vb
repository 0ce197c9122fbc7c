' Handles the answer side of the exam form. A question-number button recolours the previous
' question by whether it was answered, marks the clicked one as current, updates the shared
' question variables and loads the question through ChangQu. AnsSaveCheck walks every element of
' the Web1 page and decides whether any choice or text was entered. Other handlers confirm or
' dismiss the end message, swap the complete-button image on hover, and copy or paste through the
' page. The rest retry the vSec encoding, open the first question of a part, and build a warning
' when too many stored answers in a part are blank.
Partial Public Class frmTestNeat3
    Inherits System.Windows.Forms.Form

    '○-------- 변수선언 --------○

    '***************************************************************************************************
    '◎---------------------[   Click 함수 Part   ]-----------------------◎
    '***************************************************************************************************

    '[문제번호버튼 선택] 버튼클릭 함수
    Private Sub btnQu_Click(sender As Object, e As EventArgs)

        '에러방지
        On Error Resume Next


        '현재 문제번호 구하기
        Dim vNewN As Integer = Val(Replace(sender.Name, "btnQu", ""))


        '문제번호 배열
        If vNewN < 1 Then
            ' vNewN comes from the button name with "btnQu" removed, so "btnQu7" gives 7. Val
            ' gives 0 for a name with no trailing number, and such clicks stop here.
            Exit Sub
        Else
            ' Element k-1 is question button k, so only 1 to 22 index it. Under On Error Resume
            ' Next, an index outside that range skips the statement instead of raising.
            Dim vbtnQus() As Button = {btnQu1, btnQu2, btnQu3, btnQu4, btnQu5, btnQu6, btnQu7, btnQu8, btnQu9, btnQu10,
                                       btnQu11, btnQu12, btnQu13, btnQu14, btnQu15, btnQu16, btnQu17, btnQu18, btnQu19, btnQu20,
                                       btnQu21, btnQu22} '임시배열 

            '이전문제에 답을 선택하였는지 확인하고, '현재 문제번호 색깔 조절
            If vNowPQ = 2 Then
                ' The previous question is recoloured only when vNowPQ is 2. vQuN still holds the
                ' old number at this point, and AnsCheck sets vAnsCheckBool.
                AnsCheck()  '문제 답안선택 체크
                If vAnsCheckBool = False Then
                    ' An unanswered question gets the off image with black text, and an answered
                    ' one gets the on image with white text.
                    vbtnQus(vQuN - 1).BackgroundImage = picQuOff.Image
                    vbtnQus(vQuN - 1).ForeColor = Color.Black
                Else
                    vbtnQus(vQuN - 1).BackgroundImage = picQuOn.Image
                    vbtnQus(vQuN - 1).ForeColor = Color.White
                End If
            End If

            '클릭된 문제번호 색깔 조절
            vbtnQus(vNewN - 1).BackgroundImage = picQuNow.Image
            ' This runs after the previous button is recoloured, so clicking the current question
            ' again still leaves it shown as current.
            vbtnQus(vNewN - 1).ForeColor = Color.White

            'Public변수 변경
            vQuNs = sender.text
            ' vQuN changes only after its old value was used above, which keeps the
            ' previous-button recolouring correct.
            vQuN = vNewN
        End If

        '문제 창 띄우기
        Call ChangQu()

        ' Focus goes back to the browser so keyboard input reaches the question page.
        Web1.Focus()
    End Sub

    Private Sub picYes_Click(sender As Object, e As EventArgs) Handles picYes.Click
        panMessgeEnd.Visible = False '메시지 전체패널 없애기
        ' The exam timer is stopped before CamCapEnd runs.
        timTimeA.Enabled = False        '응시시간 멈추기

        Call CamCapEnd()
    End Sub

    Private Sub picNo_Click(sender As Object, e As EventArgs) Handles picNo.Click
        ' Dismissing only hides the panel, and the exam timer keeps running.
        panMessgeEnd.Visible = False '메시지 전체패널 없애기
    End Sub

    '[문제번호 임시저장] 클릭 함수
    Private Sub picSave_Click(sender As Object, e As EventArgs) Handles picSave.Click
        '임시저장 비활성화된 상태에서는 버튼 클릭 못하게 함
        If InStr(vExamStyle, "speak") > 0 Then
            ' In speaking exams (vExamStyle containing "speak"), and on pages with no answer, the
            ' save image stays unchanged.
            Exit Sub
        ElseIf AnsSaveCheck() = False Then  'Web Browsing에서 답을 선택했는지 확인
            Exit Sub
        End If

        picSave.Image = picSave_off.Image
    End Sub
    'Web Browsing 영역에서 답을 선택했는지 확인
    Private Function AnsSaveCheck() As Boolean
        ' Each buffer starts with its own marker character, and all markers are stripped at the
        ' end before the emptiness test.
        Dim vCharAn As String = Chr(15) '<<답 코드(label value 속성)
        Dim vCharAns As String = Chr(16) '<<답 코드(checkbox 속성)
        Dim vCharText As String = Chr(17) '<<텍스트(input type=text) 입력값
        Dim vCharTextArea As String = Chr(18) '<<텍스트 입력값

        Dim vNx As Integer
        Dim vC1 As Integer
        Dim vC As Integer
        Dim vC2 As Integer
        Dim vC12 As Integer
        Dim vC22 As Integer

        Dim vElCo As HtmlElementCollection

        Dim vAnTemp As String
        Dim vNameTemp As String
        Dim vName As String
        Dim vCharTempN As String

        ' vC2 and vC count positions within the current radio or checkbox group and reset when the
        ' name changes. vC12 and vC22 count across the whole page and are never reset.
        vC2 = 0 '<< 문제번호 계산변수(SingleAn의 radio 일련번호)
        vC = 0 '<< 문제번호 계산변수(MultiAn의 checkbox 일련번호)
        vCharTempN = ""

        vElCo = Web1.Document.All

        vC1 = vElCo.Count
        vName = ""

        For vNx = 0 To vC1 - 1
            If vElCo(vNx).GetAttribute("type") = "radio" Then '○----[단일 객관식문제]----○                
                vNameTemp = vElCo(vNx).GetAttribute("name").ToString

                ' vName holds the previous element's group name. A different name means a new
                ' question, so a Chr(19) separator is added to vCharTempN.
                If vName <> vNameTemp Then
                    vC2 = 0
                    vCharTempN = vCharTempN & Chr(19)  '<<다른 문제 표시 코드
                End If

                vC12 = vC12 + 1
                vC2 = vC2 + 1

                ' For example, if the fifth radio on the page is the second one in its group and
                ' is checked, vCharAn gets "5," and vCharTempN gets "2,".
                If LCase(vElCo(vNx).GetAttribute("checked").ToString) = "true" Or LCase(vElCo(vNx).GetAttribute("checked").ToString) = "on" Then

                    vCharAn = vCharAn & vC12 & ","
                    vCharTempN = vCharTempN & vC2 & ","
                End If

                vName = vNameTemp
            ElseIf vElCo(vNx).GetAttribute("type") = "checkbox" Then '◎ [복수 객관식문제]----○
                vNameTemp = vElCo(vNx).GetAttribute("name").ToString

                If vName <> vNameTemp Then
                    vC = 0
                    vCharTempN = vCharTempN & Chr(19)  '<<다른 문제 표시 코드
                End If

                vC22 = vC22 + 1
                vC = vC + 1

                If LCase(vElCo(vNx).GetAttribute("checked").ToString) = "true" Or LCase(vElCo(vNx).GetAttribute("checked").ToString) = "on" Then

                    vCharAns = vCharAns & vC22 & ","
                    vCharTempN = vCharTempN & vC & ","
                End If

                vName = vNameTemp
            ElseIf vElCo(vNx).GetAttribute("type") = "text" And LCase(vElCo(vNx).Name) <> "wordn" And LCase(vElCo(vNx).Name) <> "wordlen" Then '◎ [주관식[1줄입력] 문제]
                vCharText = vCharText & vElCo(vNx).GetAttribute("value") & Chr(17)
            ElseIf vElCo(vNx).GetAttribute("type") = "textarea" And LCase(vElCo(vNx).Name) <> "wordn" And LCase(vElCo(vNx).Name) <> "wordlen" Then '◎ [주관식[다줄입력] 문제]
                vCharTextArea = vCharTextArea & vElCo(vNx).InnerText & Chr(18)
            ElseIf vElCo(vNx).GetAttribute("type") = "textarea" Then '◎ [듣고 쓰기 문제]
                vCharTextArea = vCharTextArea & vElCo(vNx).InnerText & Chr(18)
            End If
        Next vNx

        ' The trailing comma left by the loop is removed from the choice lists.
        If vCharAn <> "" Then
            If Strings.Right(vCharAn, 1) = "," Then
                vCharAn = Strings.Left(vCharAn, Len(vCharAn) - 1)
            End If
        End If

        If vCharAns <> "" Then
            If Strings.Right(vCharAns, 1) = "," Then
                vCharAns = Strings.Left(vCharAns, Len(vCharAns) - 1)
            End If
        End If

        ' A text buffer holding only separators and spaces is emptied, so blank fields do not
        ' count as answers.
        If Trim(Replace(vCharText, Chr(17), "")) = "" Then
            vCharText = ""
        End If

        If Trim(Replace(vCharTextArea, Chr(18), "")) = "" Then
            vCharTextArea = ""
        End If

        vAnTemp = Trim(vCharAn & vCharAns & vCharText & vCharTextArea)
        ' Once every marker is removed, any remaining character means at least one choice was
        ' checked or some non-blank text was entered.
        vAnTemp = Replace(vAnTemp, Chr(15), "").Replace(Chr(16), "").Replace(Chr(17), "").Replace(Chr(18), "").Replace(Chr(19), "")

        If vAnTemp = "" Then
            Return False
        Else
            Return True
        End If
    End Function



    '응시완료 버튼에 마우스가 Over되면 바뀌기
    Private Sub picComplete_MouseEnter(sender As Object, e As EventArgs) Handles picComplete.MouseEnter
        '아래 변수가 True일 경우, 함수 실행 안됨
        If vCompleteOn = True Then
            ' vCompleteOn records the hover state so the image swaps only once per enter and
            ' leave.
            Exit Sub
        ElseIf vCompleteOn = False Then
            'Mouse Over상태일 때 배경화면으로 출력
            picComplete.Image = picComplete_off.Image
            vCompleteOn = True
        End If
    End Sub
    '응시완료 버튼에 마우스가 Out되면 바뀌기
    Private Sub picComplete_MouseLeave(sender As Object, e As EventArgs) Handles picComplete.MouseLeave
        If vCompleteOn = True Then
            picComplete.Image = picComplete_on.Image
            vCompleteOn = False
        ElseIf vCompleteOn = False Then
            Exit Sub
        End If
    End Sub

    Private Sub picCopy_Click(sender As Object, e As EventArgs) Handles picCopy.Click
        ' The copy acts on the current selection in the page, and the paste button is then shown
        ' as available.
        Web1.Document.ExecCommand("Copy", False, Nothing)
        picPaste.Image = picPaste_on.Image
    End Sub

    Private Sub picPaste_Click(sender As Object, e As EventArgs) Handles picPaste.Click
        Web1.Document.ExecCommand("Paste", False, Nothing)
    End Sub

    '***************************************************************************************************
    '◎--------------------[ Sub 프로시저   Part ]----------------------◎
    '***************************************************************************************************

    'secInCode의 에러가 발생하지 않을 때 까지 반복시도
    Private Function SecReCheck(ByVal vCode As String, ByVal vText As String) As String

        Dim vChar As String
        Dim vChar2 As String
        Dim vTemp As String

        ' Up to three attempts are made, each encoding vText and then decoding the result. The
        ' decoded value is not returned and serves only to raise an error. If all three attempts
        ' throw, the plain vText is returned.
        Try
            vChar = vSec.secInCode(vCode, vText, pCerCode)
            vChar2 = vSec.secDeCode(vCode, vChar, pCerCode)
            vTemp = vChar

            Exit Try
        Catch ex As Exception
            Try
                vChar = vSec.secInCode(vCode, vText, pCerCode)
                vChar2 = vSec.secDeCode(vCode, vChar, pCerCode)
                vTemp = vChar
                Exit Try
            Catch ex2 As Exception

                Try
                    vChar = vSec.secInCode(vCode, vText, pCerCode)
                    vChar2 = vSec.secDeCode(vCode, vChar, pCerCode)
                    vTemp = vChar
                    Exit Try
                Catch ex22 As Exception
                    vTemp = vText
                    Exit Try
                End Try

                Exit Try
            End Try
        End Try

        Return vTemp

    End Function

    '첫번째 문제 출력까지 수행하는 기본 함수
    Private Sub PartFirstGo()
        ' vPaN is a 1-based part number, and btnPart1 to btnPart13 cover parts 1 to 13.
        Dim vbtnPart() As Button
        Dim vNx, vNNx As Integer '<<카운트 변수
        Dim vQuStart As Integer

        '↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓ 파트(단계)번호 버튼 활성화 작업 ↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓
        vNx = vPaN

        '파트(단계)번호 버튼 배열
        vbtnPart = {btnPart1, btnPart2, btnPart3, btnPart4, btnPart5, btnPart6, btnPart7, btnPart8, btnPart9,
                    btnPart10, btnPart11, btnPart12, btnPart13}

        '파트(단계)번호 버튼 배경화면 바꾸기
        vbtnPart(vNx - 1).BackgroundImage = picPartNow.Image
        vbtnPart(vNx - 1).ForeColor = System.Drawing.Color.White
        '↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑ 파트(단계)번호 버튼 활성화 작업 ↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑

        '마지막 파트(단계)번호, 문제번호 넘버 변수 적용
        vPaNs = pStepPa + vNx


        '↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓ 현재 파트의 처음 번호로 문제번호 변수 설정 ↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓
        For vNNx = 0 To vNx - 1
            ' vQuStart sums the counts of the parts before the current one, while vQuAllN below
            ' includes the current part. For example, with vPartCounts {5,7,4} and vPaN 3,
            ' vQuStart is 12 and vQuAllN is 16.
            If vNNx < vNx - 1 Then
                vQuStart = vQuStart + vPartCounts(vNNx)
            End If
        Next vNNx

        vQuAllN = 0
        For vNNx = 0 To vNx - 1
            vQuAllN = vQuAllN + vPartCounts(vNNx)
        Next vNNx
        '↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑ 현재 파트의 처음 번호로 문제번호 변수 설정 ↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑

        panExam.Visible = False  '문제번호 이동버튼을 모두 감춘다. 영역(영상음성 평가에서는 문제번호 이동버튼 사용).

        '↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓↓
        ChangPart()          '영역(파트)바뀔 때 수행하는 작업
        ' Focus goes back to the question page after ChangPart.
        Web1.Focus()
        '↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑↑
    End Sub

    '현재 파트의 모든문제에 답을 선택하지 않았으면 경고 메시지 보여주기
    Private Function AllAnsCheckMsg() As String
        Dim vNx As Integer
        Dim vAnsCheck As Integer = 0
        Try
            For vNx = 0 To vExamCount - 1
                ' The check reads vExamCount rows of table 3, starting at row pStepQu, and tests
                ' the QuestionAn column. Any exception ends the loop with the count reached so
                ' far.
                If Trim(pExamxmlDS.Tables(3).Rows(pStepQu + vNx).Item("QuestionAn").ToString) = "" Then
                    vAnsCheck = vAnsCheck + 1
                End If
            Next vNx
        Catch ex As Exception

        End Try

        ' The warning is returned when every question in the part is blank or more than 10 are.
        ' For example, 11 blanks out of 20 return it, and an empty string means no warning.
        If vAnsCheck >= vExamCount Or vAnsCheck > 10 Then
            Return "현재 영역에서 PC에 문제가 있어 답안저장이 되지 않았습니다. 현재 영역을 새로 시작합니다." & vbCrLf & "(화면 상단의 문제 표시 부분 색이 파락색으로 변하면 답안저장이 된 것입니다.)"
        Else
            Return ""
        End If

    End Function

End Class

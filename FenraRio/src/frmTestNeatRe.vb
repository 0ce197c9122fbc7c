' Prepares one section of a practice exam before it starts. On load, the form shows the
' candidate's details, unpacks the exam archive into a temp folder, decodes the question file into
' the shared pExamxmlDS and the per-question arrays, and renders the current section's text in the
' browser control. PrevXmlOpen runs only after PrevZipOpen succeeds, and it reads from the temp
' folder that PrevZipOpen recreates. When the section video ends, or at once if there is none,
' timNext calls picStart_Click, which opens the exam form that matches the section kind.
Imports C1.C1Zip
Imports System.Xml

Public Class frmTestNeatRe

    ''' <summary>
    ''' Archive name taken from pWebFile; the text after its first underscore selects the archive
    ''' password.
    ''' </summary>
    Dim vExZipName As String
    ''' <summary>
    ''' Holds the .nfo name while decoding and the .xml name afterwards, which PrevXmlOpen's error
    ''' handler deletes.
    ''' </summary>
    Dim vExXmlName As String

    ''' <summary>
    ''' True only when both the archive and the question file opened; picStart_Click will not move
    ''' on otherwise.
    ''' </summary>
    Dim LoadOk As Boolean

    Dim clsWebTag As New clsWebTag

    '웹브라우져 변수
    Dim WithEvents ScriptWindow As HtmlWindow

    ''' <summary>
    ''' Marks each script error from the page as handled, so no script error dialog interrupts the
    ''' exam screen.
    ''' </summary>
    Private Sub ScriptWindow_Error(ByVal sender As Object, ByVal e As System.Windows.Forms.HtmlElementErrorEventArgs) Handles ScriptWindow.Error
        e.Handled = True
    End Sub

    '스크립트 오류 제거
    Private Sub SuppressScriptErrors()
        If Not Web1.Document Is Nothing Then
            ScriptWindow = Web1.Document.Window
        End If
    End Sub

    ''' <summary>
    ''' Each navigation brings a new document window, so ScriptWindow is rehooked here; otherwise
    ''' errors from the new page would not reach ScriptWindow_Error.
    ''' </summary>
    Private Sub web1_Navigated(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserNavigatedEventArgs) _
    Handles Web1.Navigated
        If Not Web1.Document Is Nothing Then
            ScriptWindow = Web1.Document.Window
        End If
    End Sub

    Private Sub frmTestNeatRe_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' With Resume Next, a failed layout or label step does not stop loading; both open
        ' functions trap their own errors and report them through their return values.
        On Error Resume Next
        Cursor = Cursors.WaitCursor

        ' Centres both panels on the form; for example, a form 1024 wide and a panel 600 wide
        ' gives Left 212.
        panFrame.Left = (Me.Width - panFrame.Width) / 2
        panFrame.Top = (Me.Height - panFrame.Height) / 2

        panMessge.Left = (Me.Width - panMessge.Width) / 2
        panMessge.Top = (Me.Height - panMessge.Height) / 2

        ' The two passes normalise the kind, so Level3 becomes LEVEL3 and then LEVEL 3; the label
        ' is then overwritten below by the combined kind text.
        pKind = Replace(pKind, "Level", "LEVEL")
        pKind = Replace(pKind, "LEVEL", "LEVEL ")
        lblKind.Text = pKind


        lblPart.Text = "NORBEVO 모의시험"

        lblKind.Text = pNorbevoKind & " " & pKind
        lblKor_Name.Text = pUserName

        ' Shows only the first eight characters of pExamID plus an asterisk, so 1234567890 becomes
        ' 12345678*.
        lblJumin.Text = Strings.Left(pExamID, 8) & "*"
        panFrame.Visible = True

        Dim LoadOk1 As Boolean

        ' The question file is decoded only if extraction succeeded; each failure shows its own
        ' message and leaves LoadOk False.
        LoadOk1 = PrevZipOpen()
        If LoadOk1 = True Then
            LoadOk1 = PrevXmlOpen()
            If LoadOk1 = False Then
                lblMessege.Text = "문제 정보가 없습니다. 시험을 진행 할 수 없습니다."
                panMessge.Visible = True

            End If
        Else
            lblMessege.Text = "문제가 없습니다. 시험을 진행 할 수 없습니다."
            panMessge.Visible = True

        End If
        LoadOk = LoadOk1

        Cursor = Cursors.Default
    End Sub

    Private Sub frmTestNeatRe_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        clsWebTag = Nothing
    End Sub

    Private Function PrevZipOpen() As Boolean
        On Error GoTo Err_1

        Dim vZipName As String
        Dim vSaveLocation As String

        Dim zipMaker As C1ZipFile
        Dim item As C1ZipEntry
        Dim vBasePath As String
        Dim vTargetPath As String

        vExZipName = pWebFile

        ' A missing archive returns False before the temp folder is touched.
        If Not System.IO.File.Exists(pExSaveLocation & "\" & vExZipName) Then
            Return False

        End If

        ' The temp folder is wiped and recreated so that no files from an earlier section remain
        ' beside the new ones.
        If System.IO.Directory.Exists(pExSaveLocation & "\temp") = True Then
            System.IO.Directory.Delete(pExSaveLocation & "\temp", True)
        End If

        System.IO.Directory.CreateDirectory(pExSaveLocation & "\temp")

        ' A name without an underscore has no number to pick a password with, so extraction stops.
        If InStr(vExZipName, "_") < 1 Then Return False

        Dim UseExCnt As String
        ' Takes the text between the first underscore and the last dot, so exam_3.zip gives 3.
        UseExCnt = Mid(vExZipName, InStr(vExZipName, "_") + 1)
        UseExCnt = Strings.Left(UseExCnt, InStrRev(UseExCnt, ".") - 1)

        vZipName = pExSaveLocation & "\" & pWebFile
        vSaveLocation = pExSaveLocation & "\temp\"

        zipMaker = New C1ZipFile

        zipMaker.Open(vZipName)
        ' The number is 1-based against the zero-based pzipPass array, so 3 selects pzipPass(2); a
        ' non-numeric value raises an error that reaches Err_1.
        zipMaker.Password = pzipPass(UseExCnt - 1)

        vBasePath = System.IO.Path.GetFullPath(vSaveLocation)

        ' Entries with no uncompressed data, such as folder entries, are skipped. An entry is
        ' written only if its full path lies under the temp folder, and the base path ends with a
        ' separator, so an entry named ..\x.txt is not extracted.
        For Each item In zipMaker.Entries
            If item.SizeUncompressed > 0 Then
                vTargetPath = System.IO.Path.GetFullPath(vSaveLocation & item.FileName)
                If vTargetPath.StartsWith(vBasePath, StringComparison.OrdinalIgnoreCase) Then
                    zipMaker.Entries.Extract(item.FileName, vTargetPath)
                End If
            End If
        Next
        zipMaker.Close()

        Return True
' Any error closes the archive, if it was created, and returns False.
Err_1:
        If zipMaker IsNot Nothing Then zipMaker.Close()
        Return False
    End Function

    Private Function PrevXmlOpen() As Boolean
        On Error GoTo Err_1
        vExXmlName = ""

        ' A copy in the output folder replaces any same-named file in temp; otherwise the file
        ' must already be in temp, for example from the archive, or the reader below fails.
        If System.IO.File.Exists(pExSaveOutput & "\" & pUseFileXml) Then
            System.IO.File.Copy(pExSaveOutput & "\" & pUseFileXml, pExSaveLocation & "\temp\" & pUseFileXml, True)
        End If

        vExXmlName = pUseFileXml
        Dim cSC As New securecode.clsSecure
        Dim UseExCnt As String
        ' The key is the text between the first underscore and the next dot, so q_2.nfo gives 2;
        ' with pCerCode it decodes the whole file.
        UseExCnt = Mid(vExXmlName, InStr(vExXmlName, "_") + 1)
        UseExCnt = Strings.Left(UseExCnt, InStr(UseExCnt, ".") - 1)

        Dim tReader As System.IO.TextReader
        tReader = New System.IO.StreamReader(pExSaveLocation & "\temp\" & vExXmlName)
        Dim strTemp1 As String

        strTemp1 = tReader.ReadToEnd
        strTemp1 = cSC.secDeCode(UseExCnt, strTemp1, pCerCode)
        tReader.Close()
        tReader = Nothing

        Dim xWriter As System.IO.TextWriter
        ' The decoded text goes to a .xml beside the .nfo, and the .nfo is then deleted.
        xWriter = New System.IO.StreamWriter(pExSaveLocation & "\temp\" & Replace(vExXmlName, ".nfo", ".xml"), False)
        xWriter.WriteLine(strTemp1)
        xWriter.Flush()
        xWriter.Close()
        xWriter = Nothing

        If System.IO.File.Exists(pExSaveLocation & "\temp\" & vExXmlName) Then
            System.IO.File.Delete(pExSaveLocation & "\temp\" & vExXmlName)
        End If


        vExXmlName = Replace(vExXmlName, ".nfo", ".xml")

        Dim objReader As XmlTextReader = New System.Xml.XmlTextReader(pExSaveLocation & "\temp\" & vExXmlName)
        objReader.WhitespaceHandling = WhitespaceHandling.None
        ' With no resolver, the reader does not fetch external resources that the XML refers to.
        objReader.XmlResolver = Nothing

        pExamxmlDS.ReadXml(objReader)
        objReader.Close()
        objReader = Nothing
        ' The .xml is removed once loaded, so from here on the data exists only in pExamxmlDS.
        If System.IO.File.Exists(pExSaveLocation & "\temp\" & vExXmlName) Then
            System.IO.File.Delete(pExSaveLocation & "\temp\" & vExXmlName)
        End If

        ' Exactly four tables are expected, and they are used by index below.
        If pExamxmlDS.Tables.Count <> 4 Then Return False

        Dim objDViewPhotoPath = New DataView
        Dim objDViewSpeakingSection = New DataView
        Dim objDViewSpeakingQuestion = New DataView
        Dim objDViewSpeakingTest = New DataView

        objDViewPhotoPath = pExamxmlDS.Tables(0).DefaultView
        objDViewSpeakingSection = pExamxmlDS.Tables(1).DefaultView
        objDViewSpeakingQuestion = pExamxmlDS.Tables(2).DefaultView
        objDViewSpeakingTest = pExamxmlDS.Tables(3).DefaultView

        Dim i As Integer, n As Integer
        Dim secCd As String
        n = objDViewSpeakingTest.Table.Rows.Count
        ' All eight arrays take the row count of the fourth table, so index i means the same
        ' question in each; with zero rows they end up empty and the loop is skipped.
        ReDim pQuAn(n - 1)
        ReDim pQuAnPoint(n - 1)
        ReDim pQuAnPointSub(n - 1)
        ReDim pQuAnText(n - 1)
        ReDim pQuAnStyle(n - 1)
        ReDim pQuAnmStyle(n - 1)
        ReDim pQuAnmStyle2(n - 1)
        ReDim pQuidx(n - 1)

        For i = 0 To n - 1
            secCd = objDViewSpeakingTest.Table.Rows(i).Item("QuestionSecCode").ToString    '문제섹션 코드(웹용)

            ' An empty answer is left unset. Each other encoded field is decoded with its own
            ' row's section code as key, while the two mStyle fields are stored as read.
            If objDViewSpeakingTest.Table.Rows(i).Item("QuestionAn").ToString <> "" Then
                pQuAn(i) = cSC.secDeCode(objDViewSpeakingTest.Table.Rows(i).Item("QuestionSecCode").ToString, objDViewSpeakingTest.Table.Rows(i).Item("QuestionAn").ToString, pCerCode)
            End If

            pQuAnPoint(i) = cSC.secDeCode(secCd, objDViewSpeakingTest.Table.Rows(i).Item("point1").ToString, pCerCode)
            pQuAnPointSub(i) = cSC.secDeCode(secCd, objDViewSpeakingTest.Table.Rows(i).Item("point2").ToString, pCerCode)
            pQuAnText(i) = cSC.secDeCode(secCd, objDViewSpeakingTest.Table.Rows(i).Item("point3").ToString, pCerCode)

            pQuAnStyle(i) = cSC.secDeCode(secCd, objDViewSpeakingTest.Table.Rows(i).Item("QuestionStyle").ToString, pCerCode)  '제목스타일
            pQuAnmStyle(i) = objDViewSpeakingTest.Table.Rows(i).Item("QuestionmStyle").ToString
            pQuAnmStyle2(i) = objDViewSpeakingTest.Table.Rows(i).Item("QuestionmStyle2").ToString
            pQuidx(i) = cSC.secDeCode(secCd, objDViewSpeakingTest.Table.Rows(i).Item("QuestionID").ToString, pCerCode)  '문제순번
        Next i

        ' Stores the archive name in the first row of the first table, for the forms that read
        ' pExamxmlDS later.
        pExamxmlDS.Tables(0).Rows(0).Item("UseFileID") = pWebFile
        '[------------------------------------------------]
        '[--------------- TEST level 섹션 --------------]
        '[------------------------------------------------]

        pTestSecCode = objDViewPhotoPath.Table.Rows(0).Item("TestSecCode").ToString
        ' Test-level fields are decoded with the first row's TestSecCode as key; the decoded kind
        ' is then replaced by what incodeTestKind returns.
        pTestKind = cSC.secDeCode(pTestSecCode, objDViewPhotoPath.Table.Rows(0).Item("Testkind").ToString, pCerCode)
        pTestmKind = cSC.secDeCode(pTestSecCode, objDViewPhotoPath.Table.Rows(0).Item("TestmKind").ToString, pCerCode)

        pTestKind = incodeTestKind(pTestKind)

        pTestID = objDViewPhotoPath.Table.Rows(0).Item("TestID").ToString    '시험이름

        '----------------------------------
        '문제 문서 기재
        '----------------------------------
        Dim Total As String
        Dim WebMovie As String

        Dim secCode As String
        ' pStepSe is 1-based, so section 1 reads row 0; a number past the last row raises an error
        ' and the function returns False.
        secCode = objDViewSpeakingSection.Table.Rows(pStepSe - 1).Item("SectionSecCode").ToString
        Total = clsWebTag.WebTag(cSC.secDeCode(secCode, objDViewSpeakingSection.Table.Rows(pStepSe - 1).Item("SectionText").ToString, pCerCode))
        pSectionKind = cSC.secDeCode(secCode, objDViewSpeakingSection.Table.Rows(pStepSe - 1).Item("SectionmKind").ToString, pCerCode)
        pSectionTime = cSC.secDeCode(secCode, objDViewSpeakingSection.Table.Rows(pStepSe - 1).Item("SectionTime").ToString, pCerCode)
        ' On a retest, pSectionTimeUse replaces the stored section time.
        If pReTest = True Then
            pSectionTime = pSectionTimeUse
        End If
        WebMovie = cSC.secDeCode(secCode, objDViewSpeakingSection.Table.Rows(pStepSe - 1).Item("SectionMovie").ToString, pCerCode)
        '페이지 로드 전 닫기 해야만이, 문서 열기가 됨(오류방지)
        Web1.Navigate("about:blank")
        Web1.Document.OpenNew(True)

        '문서에 출력
        Web1.DocumentText = Total

        Dim Documents() As String
        Dim VideoLoad As Boolean

        ' SectionMovie is a comma-separated list, and only its first name is played, from the temp
        ' folder; for example, intro.mp4, b.mp4 plays temp\intro.mp4.
        If WebMovie <> "" Then
            Documents = Split(WebMovie, ",")

            If Trim(Documents(0)) <> "" Then
                VideoLoad = True
                wmpSect.URL = pExSaveLocation & "\temp\" & Trim(Documents(0))
                wmpSect.Ctlcontrols.play()
            End If
        End If

        ' Without a video, the timer starts now and moves on at its first tick; with one,
        ' wmpSect_PlayStateChange starts it when playback ends.
        If VideoLoad = False Then timNext.Enabled = True
        cSC = Nothing

        Return True
Err_1:
        ' Closes whichever reader was opened; the .xml is deleted only once its reader exists.
        If tReader IsNot Nothing Then tReader.Close()
        If objReader IsNot Nothing Then
            objReader.Close()
            System.IO.File.Delete(pExSaveLocation & "\temp\" & vExXmlName)
        End If
        Return False
    End Function

    Private Sub picStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picStart.Click
        On Error Resume Next

        ' Stops the section video first, since a click can arrive while it plays.
        If wmpSect.playState <> WMPLib.WMPPlayState.wmppsStopped Then
            wmpSect.Ctlcontrols.stop()
        End If

        If LoadOk = True Then
            ' Reading and writing sections, matched case-insensitively, open frmTestNeat3; any
            ' other kind opens frmTestNeat2, and this form closes.
            If LCase(pSectionKind) = "reading" Or LCase(pSectionKind) = "writing" Then
                frmTestNeat3.Show()
            Else
                frmTestNeat2.Show()
            End If
            Me.Close()
            Exit Sub
        End If
        lblMessege.Text = "문제를 열기 중 문제가 있어 시작할 수 없습니다. 시험을 진행 할 수 없습니다."
        panMessge.Visible = True

    End Sub

    Private Sub wmpSect_PlayStateChange(ByVal sender As Object, ByVal e As AxWMPLib._WMPOCXEvents_PlayStateChangeEvent) Handles wmpSect.PlayStateChange
        On Error Resume Next

        Select Case e.newState  ' Process based on new state.
            ' State 10 (wmppsReady) is ignored; state 8 (wmppsMediaEnded) starts the timer with a
            ' one-second wait.
            Case 10

                Exit Sub

            Case 8

                timNext.Interval = 1000
                timNext.Enabled = True
        End Select

    End Sub


    ''' <summary>
    ''' Closes the form from the failure message without opening an exam form.
    ''' </summary>
    Private Sub picNextEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picNextEnd.Click
        panMessge.Visible = False
        Me.Close()
    End Sub

    Private Sub timNext_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timNext.Tick

        ' The timer is disabled first so it fires only once, then it takes the same path as a
        ' click on Start.
        timNext.Enabled = False
        Call picStart_Click(sender, e)

    End Sub
End Class

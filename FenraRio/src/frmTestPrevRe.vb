''' <summary>
''' A test-preview form that unpacks a password-protected question archive into a temp folder,
''' decodes an encrypted question file into the shared dataset pExamxmlDS, and then shows one
''' section's text and optional video. On load, PrevZipOpen must succeed before PrevXmlOpen runs,
''' and the joint result is kept in LoadOk. Starting the test, whether by the start picture or by
''' the timer, goes through picStart_Click. That method opens the speaking or non-speaking test form
''' according to the decoded section kind, then closes this form. Most inputs and outputs are
''' module-level values such as pExSaveLocation, pStepSe, pQuAn and pSectionTime.
''' </summary>
Public Class frmTestPrevRe
    Dim vExZipName As String
    Dim vExXmlName As String
    Dim LoadOk As Boolean
    Dim clsWebTag As New clsWebTag
    ''' <summary>
    ''' Assigned on each navigation so that its Error event is wired to the page's current window.
    ''' </summary>
    Dim WithEvents ScriptWindow As System.Windows.Forms.HtmlWindow
    Private Sub ScriptWindow_Error(ByVal sender As System.Object, ByVal e As System.Windows.Forms.HtmlElementErrorEventArgs) Handles ScriptWindow.Error
        ' Marking the script error as handled keeps the browser from showing its own error dialog.
        e.Handled = True
    End Sub

    Private Sub SuppressScriptErrors()
        If Not Web1.Document Is Nothing Then
            ScriptWindow = Web1.Document.Window
        End If
    End Sub

    Private Sub web1_Navigated(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserNavigatedEventArgs) Handles Web1.Navigated
        If Not Web1.Document Is Nothing Then
            ScriptWindow = Web1.Document.Window
        End If
    End Sub
    Private Sub frmTestPrevRe_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Errors anywhere in this handler are skipped. A failure inside PrevZipOpen or PrevXmlOpen
        ' still comes back as False through their own handlers.
        On Error Resume Next
        Dim checkValue As Boolean

        Cursor = Cursors.WaitCursor

        ' Centers the panel in the form. For example, a form width of 800 and a panel width of 400
        ' give Left = 200.
        panFrame.Left = (Width - panFrame.Width) / 2
        panFrame.Top = (Height - panFrame.Height) / 2

        panMessge.Left = (Width - panMessge.Width) / 2
        panMessge.Top = (Height - panMessge.Height) / 2

        lblPart.Text = "NORBEVO 모의시험"
        lblKind.Text = pNorbevoKind & " " & pKind
        lblKor_Name.Text = pUserName
        ' Only the first 8 characters of the ID are shown, followed by a mask character.
        lblJumin.Text = Strings.Left(pExamID, 8) & "*"
        panFrame.Visible = True

        checkValue = PrevZipOpen() '문제를 오픈 한다.
        If checkValue Then
            checkValue = PrevXmlOpen() '문제정보 출력
            If Not checkValue Then
                lblMessege.Text = "문제 정보가 없습니다. 시험을 진행 할 수 없습니다."
                panMessge.Visible = True
            End If
        Else
            lblMessege.Text = "문제가 없습니다. 시험을 진행 할 수 없습니다."
            panMessge.Visible = True
        End If

        ' LoadOk is True only when both the archive and the question file opened. picStart_Click
        ' checks it before moving on.
        LoadOk = checkValue
        Cursor = Cursors.Default
    End Sub
    Private Sub frmTestPrevRe_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        clsWebTag = Nothing
    End Sub
    Private Function PrevZipOpen() As Boolean
        On Error GoTo Err_PrevZipOpen
        Dim SourceFileNamePath As String
        Dim DestinationPath As String
        Dim zfile As C1.C1Zip.C1ZipFile
        Dim zEntries As C1.C1Zip.C1ZipEntry
        Dim sNum As String
        Dim baseFolder As String
        Dim entryPath As String

        vExZipName = pWebFile   ' 압축 파일 이름 만들기
        ' Returns False when the archive is missing, before the temp folder is touched.
        If Not System.IO.File.Exists(pExSaveLocation & "\" & vExZipName) Then
            Return False
        End If

        ' Clears any temp folder left from an earlier run so that stale extracted files cannot mix
        ' with this archive's files.
        If System.IO.Directory.Exists(pExSaveLocation & "\temp") Then
            '파일 삭제를 한다.
            System.IO.Directory.Delete(pExSaveLocation & "\temp", True)
        End If

        System.IO.Directory.CreateDirectory(pExSaveLocation & "\temp")

        If InStr(vExZipName, "_") < 1 Then
            Return False
        Else
            ' The archive password is chosen by the number after "_". For example, "A_3.zip" gives
            ' sNum "3" and uses pzipPass(2). A name that is not numeric, or an index out of
            ' range, jumps to the error handler and returns False.
            sNum = Mid(vExZipName, InStr(vExZipName, "_") + 1)
            ' Trims from the last "." onward, so "A_3.zip" yields "3".
            sNum = Strings.Left(sNum, InStrRev(sNum, ".") - 1)
        End If

        SourceFileNamePath = pExSaveLocation & "\" & pWebFile
        DestinationPath = pExSaveLocation & "\temp\"

        zfile = New C1.C1Zip.C1ZipFile

        zfile.Open(SourceFileNamePath)
        zfile.Password = pzipPass(sNum - 1)

        baseFolder = System.IO.Path.GetFullPath(DestinationPath)

        For Each zEntries In zfile.Entries
            ' Zero-size entries are not extracted.
            If zEntries.SizeUncompressed > 0 Then
                entryPath = System.IO.Path.GetFullPath(DestinationPath & zEntries.FileName)
                ' An entry whose full path falls outside the temp folder, for example one
                ' containing "..", is skipped instead of extracted.
                If entryPath.StartsWith(baseFolder, StringComparison.OrdinalIgnoreCase) Then
                    zfile.Entries.Extract(zEntries.FileName, DestinationPath & zEntries.FileName)
                End If
            End If
        Next zEntries
        zfile.Close()

        Return True

Err_PrevZipOpen:
        ' Closes the archive if it was created before the failure.
        If zfile IsNot Nothing Then zfile.Close()
        Return False
    End Function
    Private Function PrevXmlOpen() As Boolean
        On Error GoTo Err_PrevXmlOpen
        Dim i As Integer
        Dim workDv As System.Data.DataView
        Dim workDv1 As System.Data.DataView
        Dim workDv2 As System.Data.DataView
        Dim workDv3 As System.Data.DataView
        Dim sNum As String
        Dim M_Str As String
        Dim secTextCode As String
        Dim sectionText As String
        Dim sectionMovie As String
        Dim SectMovie() As String
        Dim xmlRow As Integer
        Dim scode As securecode.clsSecure
        Dim TextReader As System.IO.TextReader
        Dim TextWriter As System.IO.TextWriter

        scode = New securecode.clsSecure

        Dim xmlRead As System.Xml.XmlTextReader

        vExXmlName = ""

        '문제 불러 오기
        If System.IO.File.Exists(pExSaveOutput & "\" & pUseFileXml) Then
            ' The copy overwrites any existing file of that name in temp. If the source is
            ' missing, the later read from temp fails into the error handler unless a copy already
            ' exists there.
            System.IO.File.Copy(pExSaveOutput & "\" & pUseFileXml, pExSaveLocation & "\temp\" & pUseFileXml, True)
        End If
        vExXmlName = pUseFileXml

        '문제 파일을 Load 시킨다.
        sNum = Mid(vExXmlName, InStr(vExXmlName, "_") + 1)
        ' Unlike the archive name, this cuts at the first "." after the "_". So "Q_12.nfo" yields
        ' "12", which becomes the decode key passed to secDeCode.
        sNum = Strings.Left(sNum, InStr(sNum, ".") - 1)

        '문제 정보를 출력 한다.
        TextReader = New System.IO.StreamReader(pExSaveLocation & "\temp\" & vExXmlName)
        M_Str = TextReader.ReadToEnd
        M_Str = scode.secDeCode(sNum, M_Str, pCerCode)
        TextReader.Close()
        TextReader = Nothing

        ' The decoded text is written beside the source with ".nfo" replaced by ".xml". The
        ' encoded file is then deleted, so only the plain XML remains until it is loaded.
        TextWriter = New System.IO.StreamWriter(pExSaveLocation & "\temp\" & Replace(vExXmlName, ".nfo", ".xml"), False)
        TextWriter.WriteLine(M_Str)
        TextWriter.Flush()
        TextWriter.Close()
        TextWriter = Nothing
        If System.IO.File.Exists(pExSaveLocation & "\temp\" & vExXmlName) Then
            System.IO.File.Delete(pExSaveLocation & "\temp\" & vExXmlName)
        End If

        vExXmlName = Replace(vExXmlName, ".nfo", ".xml")

        xmlRead = New System.Xml.XmlTextReader(pExSaveLocation & "\temp\" & vExXmlName)
        xmlRead.WhitespaceHandling = System.Xml.WhitespaceHandling.None
        xmlRead.XmlResolver = Nothing
        pExamxmlDS.ReadXml(xmlRead)
        xmlRead.Close()
        xmlRead = Nothing
        ' The plain XML file is deleted as soon as the dataset has read it.
        If System.IO.File.Exists(pExSaveLocation & "\temp\" & vExXmlName) Then
            System.IO.File.Delete(pExSaveLocation & "\temp\" & vExXmlName)
        End If

        ' The code below expects exactly four tables: test header, sections, a third table not
        ' used here, and questions.
        If pExamxmlDS.Tables.Count <> 4 Then
            Return False
        End If

        workDv = New System.Data.DataView
        workDv1 = New System.Data.DataView
        workDv2 = New System.Data.DataView
        workDv3 = New System.Data.DataView
        workDv = pExamxmlDS.Tables(0).DefaultView
        workDv1 = pExamxmlDS.Tables(1).DefaultView
        workDv2 = pExamxmlDS.Tables(2).DefaultView
        workDv3 = pExamxmlDS.Tables(3).DefaultView
        '문제
        xmlRow = workDv3.Table.Rows.Count
        ' pQuAn holds one slot per question row. A row with an empty QuestionAn leaves its slot as
        ' Nothing.
        ReDim pQuAn(xmlRow - 1)
        For i = 0 To xmlRow - 1
            If workDv3.Table.Rows(i).Item("QuestionAn").ToString <> "" Then
                pQuAn(i) = scode.secDeCode(workDv3.Table.Rows(i).Item("QuestionSecCode").ToString, workDv3.Table.Rows(i).Item("QuestionAn").ToString, pCerCode)
            End If
        Next i


        ' Records the archive name on the dataset's first header row.
        pExamxmlDS.Tables(0).Rows(0).Item("UseFileID") = pWebFile

        pTestSecCode = workDv.Table.Rows(0).Item("TestSecCode").ToString
        pTestKind = scode.secDeCode(pTestSecCode, workDv.Table.Rows(0).Item("Testkind").ToString, pCerCode)
        pTestmKind = scode.secDeCode(pTestSecCode, workDv.Table.Rows(0).Item("TestmKind").ToString, pCerCode)
        pTestID = workDv.Table.Rows(0).Item("TestID").ToString
        ' pStepSe is 1-based, so step 1 reads section row 0. A step beyond the row count raises an
        ' error and returns False.
        secTextCode = workDv1.Table.Rows(pStepSe - 1).Item("SectionSecCode").ToString
        sectionText = clsWebTag.WebTag(scode.secDeCode(secTextCode, workDv1.Table.Rows(pStepSe - 1).Item("SectionText").ToString, pCerCode))
        pSectionKind = scode.secDeCode(secTextCode, workDv1.Table.Rows(pStepSe - 1).Item("SectionmKind").ToString, pCerCode)
        pSectionTime = scode.secDeCode(secTextCode, workDv1.Table.Rows(pStepSe - 1).Item("SectionTime").ToString, pCerCode)

        ' On a retest, the decoded section time is replaced by the time carried over in
        ' pSectionTimeUse.
        If pReTest = True Then
            pSectionTime = pSectionTimeUse
        End If

        sectionMovie = scode.secDeCode(secTextCode, workDv1.Table.Rows(pStepSe - 1).Item("SectionMovie").ToString, pCerCode)
        '페이지 내용 출력
        Web1.Navigate("about:blank")
        Web1.Document.OpenNew(True)

        Web1.DocumentText = sectionText

        Dim flgMove As Boolean = False
        If sectionMovie <> "" Then
            ' Only the first comma-separated name is played. For example, "intro.wmv,b.wmv" plays
            ' temp\intro.wmv.
            SectMovie = Split(sectionMovie, ",")
            '화면 감상 파일

            If Trim(SectMovie(0)) <> "" Then
                flgMove = True
                wmpSect.URL = pExSaveLocation & "\temp\" & Trim(SectMovie(0))
                wmpSect.Ctlcontrols.play()
            End If
        End If

        If flgMove = False Then
            ' With no video, the timer starts at once and later starts the test through
            ' timNext_Tick.
            timNext.Enabled = True
        End If

        scode = Nothing

        Return True
Err_PrevXmlOpen:
        If TextReader IsNot Nothing Then TextReader.Close()
        ' If the reader was opened, the plain XML file may still be on disk, so it is deleted
        ' here.
        If xmlRead IsNot Nothing Then
            xmlRead.Close()
            System.IO.File.Delete(pExSaveLocation & "\temp\" & vExXmlName)
        End If
        Return False
    End Function
    Private Sub picStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picStart.Click

        On Error Resume Next
        ' Any playing video is stopped before this form closes.
        If wmpSect.playState <> WMPLib.WMPPlayState.wmppsStopped Then
            wmpSect.Ctlcontrols.stop()
        End If

        If LoadOk Then
            ' The comparison ignores case, so "Speaking" also opens frmTestPrev2.
            If LCase(pSectionKind) = "speaking" Then
                frmTestPrev2.Show()
            Else
                frmTestPrev3.Show()
            End If
            Me.Close()

            Exit Sub
        End If

        lblMessege.Text = "문제를 열기 중 문제가 있어 시작할 수 없습니다. 시험을 진행 할 수 없습니다."
        panMessge.Visible = True

    End Sub
    Private Sub wmpSect_PlayStateChange(ByVal sender As Object, ByVal e As AxWMPLib._WMPOCXEvents_PlayStateChangeEvent) Handles wmpSect.PlayStateChange
        On Error Resume Next
        Select Case e.newState
            Case 8 '재생이 끝났을떄
                ' When playback ends, the timer fires once after one second and starts the test.
                timNext.Interval = 1000
                timNext.Enabled = True
            Case 10
        End Select
    End Sub
    Private Sub picNextEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picNextEnd.Click
        ' Hides the message panel and closes the form without opening a test form.
        panMessge.Visible = False
        Me.Close()
    End Sub
    Private Sub timNext_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timNext.Tick
        ' The timer is switched off first so that it starts the test only once.
        timNext.Enabled = False
        picStart_Click(sender, e)
    End Sub
End Class

' Runs one section's intro screen for a NORBEVO mock test, driven by the shared step counter
' pStepSe. On the first step the form unpacks the downloaded zip into a temp folder, decodes its
' .nfo file into XML and loads it into pExamxmlDS. It also fills the shared per-answer arrays and
' test fields. On later steps it reuses the loaded data set and reads only the section row for the
' current step. Both paths render the section HTML in Web1, may play a sound file and set LoadOk,
' which the start button checks before it opens the section form and closes this one.
Imports C1.C1Zip
Imports System.IO
Imports System.Xml

Public Class frmTestNeat1
    Dim vExZipName As String
    Dim vExXmlName As String
    Dim LoadOk As Boolean
    Dim clsWebTag As New clsWebTag()

    ''' <summary>
    ''' Held WithEvents so that ScriptWindow_Error fires for the current page's window; it is
    ''' reassigned whenever a new document is loaded.
    ''' </summary>
    Private WithEvents ScriptWindow As HtmlWindow

    ''' <summary>
    ''' Setting Handled stops the browser control from showing its own script error dialog for pages
    ''' shown in Web1.
    ''' </summary>
    Private Sub ScriptWindow_Error(sender As Object, e As HtmlElementErrorEventArgs) Handles ScriptWindow.Error
        e.Handled = True
    End Sub

    Private Sub SuppressScriptErrors()
        If Web1.Document IsNot Nothing Then
            ScriptWindow = Web1.Document.Window
        End If
    End Sub

    ''' <summary>
    ''' Each navigation creates a new document window, so the error handler must be reattached here
    ''' or later pages would raise script error dialogs again.
    ''' </summary>
    Private Sub web1_Navigated(sender As System.Object, e As System.Windows.Forms.WebBrowserNavigatedEventArgs) Handles Web1.Navigated
        If Web1.Document IsNot Nothing Then
            ScriptWindow = Web1.Document.Window
        End If
    End Sub

    Private Sub frmTestNeat1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        clsWebTag = Nothing
    End Sub

    ''' <summary>
    ''' On Error Resume Next skips any failing step here, so LoadOk keeps its default False unless
    ''' one of the load paths returns True.
    ''' </summary>
    Private Sub frmTestNeat1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error Resume Next

        ' Centers the panels, for example a form width of 800 and a panel width of 600 gives Left
        ' = 100.
        panFrame.Left = (Me.Width - panFrame.Width) / 2
        panFrame.Top = (Me.Height - panFrame.Height) / 2

        panMessge.Left = (Me.Width - panMessge.Width) / 2
        panMessge.Top = (Me.Height - panMessge.Height) / 2

        lblPart.Text = "NORBEVO 모의시험"
        lblKind.Text = pNorbevoKind & " " & pKind

        lblKor_Name.Text = pUserName
        ' Shows only the first 8 characters of pExamID followed by "*".
        lblJumin.Text = Microsoft.VisualBasic.Left(pExamID, 8) & "*"

        panFrame.Visible = True

        ' pStepSe is shared with the other test forms and goes up by one each time this form
        ' loads, so step 1 does the full unpack and later steps reuse pExamxmlDS.
        pStepSe += 1

        If pStepSe = 1 Then
            Dim bOk As Boolean
            bOk = PrevZipOpen()
            If bOk = True Then
                bOk = PrevXmlOpen()
                If bOk = False Then
                    lblMessege.Text = "문제 정보가 없습니다. 시험을 진행 할 수 없습니다."
                    panMessge.Visible = True
                End If
            Else
                lblMessege.Text = "문제가 없습니다. 시험을 진행 할 수 없습니다."
                panMessge.Visible = True
            End If
            ' Carries the result to picStart_Click, which refuses to start when this is False.
            LoadOk = bOk
        Else
            LoadOk = Section2Start()
        End If

        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Returns False when the zip is missing, its name has no "_" or anything fails while opening
    ''' or extracting; errors jump to L0, which closes the archive.
    ''' </summary>
    Private Function PrevZipOpen() As Boolean
        On Error GoTo L0
        Dim SourceFileNamePath As String
        Dim DestinationPath As String

        vExZipName = pWebFile
        If File.Exists(pExSaveLocation & "\" & vExZipName) = False Then
            Return False
        End If
        ' The temp folder is wiped and recreated before the name checks, so even a failed open
        ' leaves an empty temp folder.
        If Directory.Exists(pExSaveLocation & "\temp") Then
            Directory.Delete(pExSaveLocation & "\temp", True)
        End If

        Directory.CreateDirectory(pExSaveLocation & "\temp")

        If InStr(vExZipName, "_") < 1 Then
            Return False
        End If

        ' The password index comes from the text between the first "_" and the last ".", for
        ' example "exam_3.zip" gives "3" and pzipPass(2); a non-numeric value fails in CDbl and
        ' returns False.
        Dim scode As String = Mid(vExZipName, InStr(vExZipName, "_") + 1)
        scode = Microsoft.VisualBasic.Left(scode, InStrRev(scode, ".") - 1)

        SourceFileNamePath = pExSaveLocation & "\" & pWebFile
        DestinationPath = pExSaveLocation & "\temp\"

        Dim zip As C1ZipFile = New C1ZipFile()
        Dim ze As C1ZipEntry

        zip.Open(SourceFileNamePath)
        zip.Password = pzipPass(CDbl(scode) - 1)
        Dim DestinationFullPath As String = Path.GetFullPath(DestinationPath)
        For Each ze In zip.Entries
            ' Entries with an uncompressed size of zero are not extracted.
            If ze.SizeUncompressed > 0 Then
                Dim EntryFullPath As String = Path.GetFullPath(DestinationPath & ze.FileName)
                ' An entry is extracted only if its resolved path still lies under the temp
                ' folder; entries whose names resolve outside it are skipped.
                If EntryFullPath.StartsWith(DestinationFullPath, StringComparison.OrdinalIgnoreCase) Then
                    zip.Entries.Extract(ze.FileName, DestinationPath & ze.FileName)
                End If
            End If
        Next
        zip.Close()

        Return True
L0:
        If zip IsNot Nothing Then zip.Close()
        Return False
    End Function
    ''' <summary>
    ''' Needs PrevZipOpen to have filled the temp folder first. It decodes the first .nfo file,
    ''' loads the XML into pExamxmlDS, fills the shared arrays and test fields, and shows section
    ''' row pStepSe - 1.
    ''' </summary>
    Private Function PrevXmlOpen() As Boolean
        On Error GoTo L0
        Dim pTotCheck As Integer
        Dim ScodeGub As String
        vExXmlName = ""

        Dim di As DirectoryInfo = New DirectoryInfo(pExSaveLocation & "\temp")
        Dim di2() As FileInfo = di.GetFiles("*.nfo")
        If di2.Length < 1 Then
            Return False
        End If

        Dim fi As FileInfo

        ' Takes the first file, in GetFiles order, whose name contains "_"; other .nfo files are
        ' ignored.
        For Each fi In di2
            If InStr(fi.Name, "_") > 0 Then
                vExXmlName = fi.Name
                Exit For
            End If
        Next

        If vExXmlName = "" Then
            Return False
        End If

        Dim cSecure As New securecode.clsSecure
        Dim sNum As String
        Dim ScodeMode As Boolean

        ' The decode key is the text between "_" and the next ".", for example "q_12.nfo" gives
        ' "12".
        sNum = Mid(vExXmlName, InStr(vExXmlName, "_") + 1)
        sNum = Microsoft.VisualBasic.Left(sNum, InStr(sNum, ".") - 1)

        '파일 암호화 해제
        Dim tr As System.IO.TextReader
        Dim tw As System.IO.TextWriter
        Dim cresult As String

        tr = New System.IO.StreamReader(pExSaveLocation & "\temp\" & vExXmlName)
        cresult = tr.ReadToEnd()
        cresult = cSecure.secDeCode(sNum, cresult, pCerCode)
        tr.Close()
        tr = Nothing

        tw = New System.IO.StreamWriter(pExSaveLocation & "\temp\" & Replace(vExXmlName, ".nfo", ".xml"), False)
        tw.WriteLine(cresult)
        tw.Flush()
        tw.Close()
        tw = Nothing

        ' Both the .nfo and the decoded .xml are deleted after use, so only the data set keeps the
        ' content.
        If System.IO.File.Exists(pExSaveLocation & "\temp\" & vExXmlName) = True Then
            System.IO.File.Delete(pExSaveLocation & "\temp\" & vExXmlName)
        End If

        vExXmlName = Replace(vExXmlName, ".nfo", ".xml")
        Dim xmlReader As New XmlTextReader(pExSaveLocation & "\temp\" & vExXmlName) '읽어들일 경로

        xmlReader.WhitespaceHandling = WhitespaceHandling.None
        ' With no resolver, the reader does not fetch external entities or DTDs named in the XML.
        xmlReader.XmlResolver = Nothing
        pExamxmlDS.ReadXml(xmlReader)
        xmlReader.Close()
        xmlReader = Nothing
        If System.IO.File.Exists(pExSaveLocation & "\temp\" & vExXmlName) = True Then
            System.IO.File.Delete(pExSaveLocation & "\temp\" & vExXmlName)
        End If

        ' The later code reads the tables by position (0 test, 1 section, 2 question, 3 answer),
        ' so any other table count is treated as a load failure.
        If pExamxmlDS.Tables.Count <> 4 Then
            Return False
        End If

        '<TestInfo>
        Dim vTestInfo As New DataView
        '<SectionInfo>
        Dim vSectionInfo As New DataView
        '<QuestionInfo>
        Dim vQuestionInfo As New DataView
        '<AnserInfo>
        Dim vAnserInfo As New DataView

        vTestInfo = pExamxmlDS.Tables(0).DefaultView
        vSectionInfo = pExamxmlDS.Tables(1).DefaultView
        vQuestionInfo = pExamxmlDS.Tables(2).DefaultView
        vAnserInfo = pExamxmlDS.Tables(3).DefaultView
        pTotCheck = vAnserInfo.Table.Rows.Count
        ' All eight arrays share one index, the answer row number; with zero answer rows,
        ' ReDim(-1) leaves them empty.
        ReDim pQuAn(pTotCheck - 1)
        ReDim pQuAnPoint(pTotCheck - 1)
        ReDim pQuAnPointSub(pTotCheck - 1)
        ReDim pQuAnText(pTotCheck - 1)
        ReDim pQuAnStyle(pTotCheck - 1)
        ReDim pQuAnmStyle(pTotCheck - 1)
        ReDim pQuAnmStyle2(pTotCheck - 1)
        ReDim pQuidx(pTotCheck - 1)

        For i As Integer = 0 To pTotCheck - 1
            ' Each answer row is decoded with its own QuestionSecCode as the key, while the two
            ' mStyle fields are copied as stored.
            ScodeGub = vAnserInfo.Table.Rows(i).Item("QuestionSecCode").ToString
            pQuAnPoint(i) = cSecure.secDeCode(ScodeGub, vAnserInfo.Table.Rows(i).Item("point1").ToString, pCerCode)
            pQuAnPointSub(i) = cSecure.secDeCode(ScodeGub, vAnserInfo.Table.Rows(i).Item("point2").ToString, pCerCode)
            pQuAnText(i) = cSecure.secDeCode(ScodeGub, vAnserInfo.Table.Rows(i).Item("point3").ToString, pCerCode)
            pQuAnStyle(i) = cSecure.secDeCode(ScodeGub, vAnserInfo.Table.Rows(i).Item("QuestionStyle").ToString, pCerCode)
            pQuAnmStyle(i) = vAnserInfo.Table.Rows(i).Item("QuestionmStyle").ToString
            pQuAnmStyle2(i) = vAnserInfo.Table.Rows(i).Item("QuestionmStyle2").ToString
            pQuidx(i) = cSecure.secDeCode(ScodeGub, vAnserInfo.Table.Rows(i).Item("QuestionID").ToString, pCerCode)
        Next

        ' Stores the zip file name in the first TestInfo row of the shared data set.
        pExamxmlDS.Tables(0).Rows(0).Item("UseFileID") = pWebFile

        pTestSecCode = vTestInfo.Table.Rows(0).Item("TestSecCode").ToString
        pTestKind = cSecure.secDeCode(pTestSecCode, vTestInfo.Table.Rows(0).Item("Testkind").ToString, pCerCode)
        pTestmKind = cSecure.secDeCode(pTestSecCode, vTestInfo.Table.Rows(0).Item("TestmKind").ToString, pCerCode)
        pTestKind = incodeTestKind(pTestKind)
        pTestID = vTestInfo.Table.Rows(0).Item("TestID").ToString

        Dim pSecCode As String
        Dim pHtmlMovie As String
        Dim array() As String
        Dim bMovie As Boolean
        Dim pHtmlText As String
        ' Uses section row pStepSe - 1; on this path pStepSe is 1, so row 0 is read.
        pSecCode = vSectionInfo.Table.Rows(pStepSe - 1).Item("SectionSecCode").ToString
        pHtmlText = clsWebTag.WebTag(cSecure.secDeCode(pSecCode, vSectionInfo.Table.Rows(pStepSe - 1).Item("SectionText").ToString, pCerCode))
        pSectionKind = cSecure.secDeCode(pSecCode, vSectionInfo.Table.Rows(pStepSe - 1).Item("SectionmKind").ToString, pCerCode)
        pSectionTime = cSecure.secDeCode(pSecCode, vSectionInfo.Table.Rows(pStepSe - 1).Item("SectionTime").ToString, pCerCode)
        pHtmlMovie = cSecure.secDeCode(pSecCode, vSectionInfo.Table.Rows(pStepSe - 1).Item("SectionMovie").ToString, pCerCode)

        '목소리 파일이 존재합니까.
        Web1.Navigate("about:blank")
        Web1.Document.OpenNew(True)
        Web1.DocumentText = pHtmlText

        If pHtmlMovie <> "" Then
            ' Only the first comma-separated name is played, from the temp folder, for example
            ' "a.mp3, b.mp3" plays temp\a.mp3.
            array = Split(pHtmlMovie, ",")
            If Trim(array(0)) <> "" Then
                bMovie = True
                wmpSect.URL = pExSaveLocation & "\temp\" & Trim(array(0))
                wmpSect.Ctlcontrols.play()
            End If
        End If

        cSecure = Nothing
        Return True
' On error, closes any open reader and deletes the decoded XML if the XML reader had been created.
L0:
        If tr IsNot Nothing Then tr.Close()
        If xmlReader IsNot Nothing Then
            xmlReader.Close()
            File.Delete(pExSaveLocation & "\temp\" & vExXmlName)
        End If
        Return False
    End Function
    ''' <summary>
    ''' Used from step 2 on; it needs pExamxmlDS to be loaded by an earlier step, and a missing
    ''' section row for pStepSe raises an error that returns False.
    ''' </summary>
    Private Function Section2Start() As Boolean
        On Error GoTo L0
        Dim ScodeGub As String
        '<TestInfo>
        Dim vTestInfo As New DataView
        '<SectionInfo>
        Dim vSectionInfo As New DataView
        '<QuestionInfo>
        Dim vQuestionInfo As New DataView
        '<AnserInfo>
        Dim vAnserInfo As New DataView

        vTestInfo = pExamxmlDS.Tables(0).DefaultView
        vSectionInfo = pExamxmlDS.Tables(1).DefaultView
        vQuestionInfo = pExamxmlDS.Tables(2).DefaultView
        vAnserInfo = pExamxmlDS.Tables(3).DefaultView

        '<TestInfo>
        Dim cSecure As New securecode.clsSecure

        pTestSecCode = vTestInfo.Table.Rows(0).Item("TestSecCode").ToString
        pTestKind = cSecure.secDeCode(pTestSecCode, vTestInfo.Table.Rows(0).Item("Testkind").ToString, pCerCode)
        pTestmKind = cSecure.secDeCode(pTestSecCode, vTestInfo.Table.Rows(0).Item("TestmKind").ToString, pCerCode)
        pTestKind = incodeTestKind(pTestKind)
        pTestID = vTestInfo.Table.Rows(0).Item("TestID").ToString

        Dim pSecCode As String
        Dim pHtmlMovie As String
        Dim array() As String
        Dim bMovie As Boolean
        Dim pHtmlText As String
        pSecCode = vSectionInfo.Table.Rows(pStepSe - 1).Item("SectionSecCode").ToString
        pHtmlText = clsWebTag.WebTag(cSecure.secDeCode(pSecCode, vSectionInfo.Table.Rows(pStepSe - 1).Item("SectionText").ToString, pCerCode))
        pSectionKind = cSecure.secDeCode(pSecCode, vSectionInfo.Table.Rows(pStepSe - 1).Item("SectionmKind").ToString, pCerCode)
        pSectionTime = cSecure.secDeCode(pSecCode, vSectionInfo.Table.Rows(pStepSe - 1).Item("SectionTime").ToString, pCerCode)
        pHtmlMovie = cSecure.secDeCode(pSecCode, vSectionInfo.Table.Rows(pStepSe - 1).Item("SectionMovie").ToString, pCerCode)

        ' A non-empty section kind selects the decoded test kind, otherwise pKind is used;
        ' "LEVEL2" is shown as "LEVEL 2".
        If pSectionKind <> "" Then
            lblKind.Text = "NORBEVO 모의시험 " & Replace(pTestKind, "LEVEL", "LEVEL ")
        Else
            lblKind.Text = "NORBEVO 모의시험 " & Replace(pKind, "LEVEL", "LEVEL ")
        End If

        '목소리 파일이 존재합니까.
        Web1.Navigate("about:blank")
        Web1.Document.OpenNew(True)
        Web1.DocumentText = pHtmlText

        If pHtmlMovie <> "" Then
            array = Split(pHtmlMovie, ",")
            If Trim(array(0)) <> "" Then
                bMovie = True
                wmpSect.URL = pExSaveLocation & "\temp\" & Trim(array(0))
                wmpSect.Ctlcontrols.play()
            End If
        End If

        cSecure = Nothing
        Return True
L0:
        Return False
    End Function

    ''' <summary>
    ''' Stops any sound first. Only when loading succeeded does it open the section form and close
    ''' this one; otherwise it shows the error panel.
    ''' </summary>
    Private Sub picStart_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picStart.Click
        On Error Resume Next
        If wmpSect.playState <> WMPLib.WMPPlayState.wmppsStopped Then
            wmpSect.Ctlcontrols.stop()
        End If

        If LoadOk = True Then
            ShowSection()
            Close()
            Exit Sub
        End If

        lblMessege.Text = "문제를 열기 중 문제가 있어 시작할 수 없습니다. 시험을 진행 할 수 없습니다."

        panMessge.Visible = True
    End Sub

    ''' <summary>
    ''' The check ignores case: "Reading" and "writing" both open frmTestNeat3, and every other
    ''' value, including an empty one, opens frmTestNeat2.
    ''' </summary>
    Protected Overridable Sub ShowSection()
        If LCase(pSectionKind) = "reading" Or LCase(pSectionKind) = "writing" Then
            frmTestNeat3.Show()
        Else
            frmTestNeat2.Show()
        End If
    End Sub

    Private Sub wmpSect_PlayStateChange(ByVal sender As System.Object, ByVal e As AxWMPLib._WMPOCXEvents_PlayStateChangeEvent) Handles wmpSect.PlayStateChange
        On Error Resume Next
        Select Case e.newState
            Case WMPLib.WMPPlayState.wmppsReady
                Exit Sub
            Case 8 'wmppsMediaEnded
                Exit Sub
        End Select
    End Sub

    Private Sub picNextEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picNextEnd.Click
        panMessge.Visible = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' Disables itself first, so the timer starts the test at most once through the same path as
    ''' the start button.
    ''' </summary>
    Private Sub timNext_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timNext.Tick
        timNext.Enabled = False
        picStart_Click(sender, e)
    End Sub
End Class

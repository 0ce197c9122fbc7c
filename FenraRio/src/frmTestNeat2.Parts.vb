' Runs one section of a mock exam inside a form. The load handler lays out the screen, builds
' DataView views over the exam dataset's section, part and question tables, and counts the
' questions in each part. On a retest it rewinds the part and question cursors so that the first
' ChangPart call resumes the interrupted part. Each ChangPart call advances one part, sets
' navigation and timers from the decoded part row, writes the part text into the browser, orders
' the questions, and starts either the part's media or the question timer. Past the last part it
' plays the section media or ends the section.
Imports System.IO.Compression
Imports FenraRio.My.Resources
Imports System.Windows
Imports System.Web
Imports NAudio
Imports NAudio.Wave
Imports C1.C1Zip

Partial Public Class frmTestNeat2
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Holds the browser's document window so its Error event can be handled; web1_Navigated
    ''' reassigns it after each navigation.
    ''' </summary>
    Private WithEvents ScriptWindow As System.Windows.Forms.HtmlWindow
#Region "식별"
    Private Sub ScriptWindow_Error(ByVal sender As Object, ByVal e As System.Windows.Forms.HtmlElementErrorEventArgs) Handles ScriptWindow.Error
        e.Handled = True ' Suppress script errors.
    End Sub
    ''' <summary>
    ''' Does nothing while Web1 has no document yet.
    ''' </summary>
    Private Sub SuppressScriptErrors()
        If Web1.Document Is Nothing = False Then
            ScriptWindow = Web1.Document.Window
        End If
    End Sub


    ''' <summary>
    ''' Runs for every navigation, including the about:blank one started during load, so the handler
    ''' stays attached to the current document's window.
    ''' </summary>
    Private Sub web1_Navigated(ByVal sender As Object, ByVal e As WebBrowserNavigatedEventArgs) Handles Web1.Navigated
        If Web1.Document Is Nothing = False Then
            ScriptWindow = Web1.Document.Window
        End If
    End Sub
#End Region
    Private Sub frmTestNeat2_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' A failure while releasing resources is skipped, so the form still closes.
        On Error Resume Next
        ' Only the recorder is checked; the writer is released with it, before the input device.
        If vRecwaveIn Is Nothing = False Then
            vWriter.Dispose()
            vWriter.Close()
            vRecwaveIn.Dispose()
        End If

        vSec = Nothing
        clsAudio = Nothing
        clsWebTag = Nothing

    End Sub
    Private Sub frmTestNeat2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim btnPr As Button()
        Try
            Cursor = Cursors.WaitCursor

            ' Centres each panel on the form; the Double result of / is rounded when it is stored
            ' in the integer position.
            panFrame.Left = (Width - panFrame.Width) / 2
            panFrame.Top = (Height - panFrame.Height) / 2


            panMsg.Left = (Width - panMsg.Width) / 2
            panMsg.Top = (Height - panMsg.Height) / 2

            panMessge.Left = (Width - panMessge.Width) / 2
            panMessge.Top = (Height - panMessge.Height) / 2

            panMessge2.Left = (Width - panMessge2.Width) / 2
            panMessge2.Top = (Height - panMessge2.Height) / 2

            panMsg.Visible = False
            panMessge.Visible = False
            panMessge2.Visible = False

            lblPart.Text = "NORBEVO 모의시험"
            lblKind.Text = pNorbevoKind & " " & pKind
            lblKor_Name.Text = pUserName
            ' Shows the first eight characters of the exam ID followed by an asterisk; a shorter
            ' ID is shown whole.
            lblJumin.Text = Strings.Left(pExamID, 8) & "*"
            panFrame.Visible = True
            ' Loading about:blank gives Web1 a document that ChangPart later clears and rewrites;
            ' DoEvents lets the navigation run first.
            Web1.Navigate("about:blank")
            Application.DoEvents()

            ' Tables 1, 2 and 3 hold sections, parts and questions; later code indexes their rows
            ' directly by pStepSe - 1 and pStepPa - 1.
            dgViewSe = pExamxmlDS.Tables(1).DefaultView
            dgViewPa = pExamxmlDS.Tables(2).DefaultView
            dgViewQu = pExamxmlDS.Tables(3).DefaultView

            btnPr = New Button() {btnPart1, btnPart2, btnPart3, btnPart4, btnPart5, btnPart6, btnPart7, btnPart8, btnPart9, btnPart10, btnPart11,
                    btnPart12, btnPart13}
            ' The current section's id is pStepSe - 1. Each filter is cleared right after
            ' counting, so later code sees the whole table.
            dgViewPa.RowFilter = "section_id=" & pStepSe - 1
            vPartCount = dgViewPa.Count
            dgViewPa.RowFilter = ""

            ReDim vPartCounts(0 To vPartCount - 1)

            For i = 0 To vPartCount - 1
                ' Only 13 part buttons exist, so parts past the 13th get no button or count here.
                If i > 12 Then
                    Exit For
                End If
                ' On a retest, parts before the resume part pStepPaN show the "on" image.
                If pReTest = True And i < pStepPaN Then
                    btnPr(i).BackgroundImage = picPartOn.Image
                    btnPr(i).ForeColor = Color.White
                Else
                    btnPr(i).BackgroundImage = picPartOff.Image
                    btnPr(i).ForeColor = Color.Black
                End If

                btnPr(i).Visible = True
                dgViewQu.RowFilter = "part_id=" & pStepPa + i
                vPartCounts(i) = dgViewQu.Count
                vExamCount = vExamCount + dgViewQu.Count
                dgViewQu.RowFilter = ""
            Next


            vNowPQ = 0
            vQuNs = 0
            vQuN = 0
            ' vOldStepQu is an offset added to question indexes into pQuAn when answered buttons
            ' are marked in ChangPart.
            vOldStepQu = pStepQu
            ' ChangPart advances pStepPa and vPaN before using them, so both are moved back one
            ' here. Example: pStepPa 7 and pStepPaN 3 count part ids 4, 5, 6 and so on; ChangPart
            ' then shows part id 6 as the third part.
            If pReTest = True Then
                For i = 0 To vPartCount - 1
                    dgViewQu.RowFilter = "part_id=" & pStepPa - pStepPaN + i
                    vPartCounts(i) = dgViewQu.Count
                    dgViewQu.RowFilter = ""
                Next
                pStepPa = pStepPa - 1
                vPaN = pStepPaN - 1
                ' vQuNs becomes the number of questions in the parts before the resume part.
                For i = 0 To vPaN - 1
                    vQuNs = vQuNs + vPartCounts(i)
                Next
                ' Example: pStepQu 12, pStepQuNS 10 and vQuNs 8 give vOldStepQu 2 and pStepQu 10.
                ' When pStepQu is not above pStepQuNS, pStepQu becomes vQuNs and the offset is
                ' zero.
                If pStepQu > pStepQuNS Then

                    pStepQu = pStepQu - pStepQuNS
                    vOldStepQu = pStepQu
                    pStepQu = pStepQu + vQuNs
                Else
                    pStepQu = vQuNs
                    vOldStepQu = 0
                End If

                ' Cleared so the rewind happens only once.
                pReTest = False
            Else
                For i = 0 To vPartCount - 1
                    dgViewQu.RowFilter = "part_id=" & pStepPa + i
                    vPartCounts(i) = dgViewQu.Count
                    dgViewQu.RowFilter = ""
                Next
            End If

            ' The section media field is decoded with the section's own code. Only its second
            ' comma-separated entry, trimmed, is queued as a temp-folder file under
            ' pExSaveLocation; ChangPart plays it after the last part.
            Dim vPathName As String = vSec.secDeCode(dgViewSe.Table.Rows(pStepSe - 1).Item("SectionSecCode").ToString, dgViewSe.Table.Rows(pStepSe - 1).Item("SectionMovie").ToString, pCerCode)
            Dim StrTemp() As String
            StrTemp = Split(vPathName, ",")
            If StrTemp.Length > 1 Then
                If StrTemp.Length > 1 Then
                    If Trim(StrTemp(1)) <> "" Then
                        vListSect.Items.Add(pExSaveLocation & "\temp\" & Trim(StrTemp(1)))
                    End If
                End If
            End If

            ' The comparison ignores case.
            If LCase(pSectionKind) = "writing" Or LCase(pSectionKind) = "reading" Then
                picComplete.Visible = True

            End If

            Cursor = Cursors.Default

            ' Must run after the counts and cursors above are set, because it advances them before
            ' use.
            ChangPart()
        Catch ex As Exception
            ' Any failure stops the load; the cursor is restored before the message appears.
            Cursor = Cursors.Default
            MsgBox("(200)알 수 없는 에러가 발생했습니다. Alt-F4를 눌러 강제 종료 하세요.", MsgBoxStyle.Critical, "에러")
        End Try
    End Sub

    ''' <summary>
    ''' Advances to the next part and builds its screen. pStepPa and vPaN must be positioned one
    ''' before the wanted part.
    ''' </summary>
    Private Sub ChangPart()
        ' A failing statement is skipped and the rest of the setup still runs, so a bad row leaves
        ' a partly built part instead of raising an error.
        On Error Resume Next
        Dim btnRd As Button()
        Dim randomInt As Integer
        Dim rndGen As System.Random
        Dim vPlaySplit As String()
        Dim vPlayName As String
        Dim vPart1 As Boolean
        Dim i As Integer

        If wmpExam.playState <> WMPLib.WMPPlayState.wmppsStopped Then
            wmpExam.Ctlcontrols.stop()
        End If
        ' vNowPQ records which media plays: 1 for part media, set here, and 3 for section media,
        ' set below.
        vNowPQ = 1
        pStepPa = pStepPa + 1
        vPaN = vPaN + 1
        ' There are only 13 part buttons. Past the last part the section ends, but first the
        ' section media is played if the list holds an entry.
        If vPaN > vPartCount Or vPaN > 13 Or vPaN < 1 Then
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

        ' After the increment, pStepPa is one past the current part id, so the question filter and
        ' the part row index both use pStepPa - 1.
        dgViewQu.RowFilter = "part_id=" & pStepPa - 1

        btnRd = New Button() {btnPart1, btnPart2, btnPart3, btnPart4, btnPart5, btnPart6, btnPart7, btnPart8, btnPart9, btnPart10, btnPart11,
        btnPart12, btnPart13}

        btnRd(vPaN - 1).BackgroundImage = picPartOn.Image
        btnRd(vPaN - 1).ForeColor = Color.White
        vPartSecCode = dgViewPa.Table.Rows(pStepPa - 1).Item("PartSecCode").ToString
        vPartStyle = vSec.secDeCode(vPartSecCode, dgViewPa.Table.Rows(pStepPa - 1).Item("PartStyle").ToString, pCerCode)
        ' Non-speak parts show a disabled next button and save button, while speak parts hide all
        ' three.
        If LCase(vPartStyle) <> "speak" Then
            picGoPrev.BackgroundImage = picGoPrev_off.Image
            picGoNext.BackgroundImage = picGoNext_off.Image
            picSave.BackgroundImage = picSave_off.Image
            picGoPrev.Visible = False
            picGoNext.Visible = True
            picGoPrev.Enabled = False
            picGoNext.Enabled = False
            picSave.Visible = True
            picSave.Enabled = False
        Else
            picGoPrev.Visible = False
            picGoNext.Visible = False
            picSave.Visible = False


        End If
        vPartFreeMove = False
        ' The Setup column is optional. Free movement needs its first comma field to equal "True"
        ' exactly, and it is never enabled for speak parts.
        If dgViewPa.Table.Columns.Contains("Setup") = True Then
            Dim vSetup As String = dgViewPa.Table.Rows(pStepPa - 1).Item("Setup").ToString
            If vSetup <> "" Then
                Dim vArrSetup() As String = Split(vSetup, ",")
                If vArrSetup(0) = "True" And LCase(vPartStyle) <> "speak" Then
                    vPartFreeMove = True
                    picGoPrev.BackgroundImage = picGoPrev_on.Image
                    picGoNext.BackgroundImage = picGoNext_on.Image
                    picGoPrev.Visible = True
                    picGoNext.Visible = True
                    picGoPrev.Enabled = True
                    picGoNext.Enabled = True
                    picSave.Visible = False

                End If
            End If
        End If
        ' Val turns a blank or non-numeric decoded time into 0, which falls back to 3000 ms.
        ' Example: 90 gives an interval of 90000 ms. In free movement the interval stays 3000 and
        ' timPartTime counts down from vPartTime instead.
        vPartTime = Val(vSec.secDeCode(vPartSecCode, dgViewPa.Table.Rows(pStepPa - 1).Item("PartTime").ToString, pCerCode))
        If vPartFreeMove = False Then
            If vPartTime > 0 Then
                timQuStart.Interval = vPartTime * 1000
            Else
                timQuStart.Interval = 3000
            End If
        Else

            timQuStart.Interval = 3000
            vPartTicks = vPartTime
            lblTimerA.Text = TimeConvert(vPartTime)
            timPartTime.Enabled = True
        End If

        ' OpenNew(True) replaces the current document, so each part's text is written onto a blank
        ' page.
        Web1.Document.OpenNew(True)

        Web1.Document.Write(clsWebTag.WebTag(
            vSec.secDeCode(vPartSecCode, dgViewPa.Table.Rows(pStepPa - 1).Item("PartText").ToString, pCerCode)))

        vQuRandom = dgViewPa.Table.Rows(pStepPa - 1).Item("PartRan").ToString
        vQuCount = dgViewQu.Count
        vQuAllN = 0
        ' vQuAllN is the number of questions in all parts up to and including this one.
        For i = 0 To vPaN - 1
            vQuAllN = vQuAllN + vPartCounts(i)
        Next

        rndGen = New System.Random

        ' vRandList maps each button position to a 1-based question number within the part; ReDim
        ' resets every slot to 0.
        ReDim vRandList(0 To vQuCount - 1)
        If vQuRandom = "True" Then
            ' Next(1, vQuCount + 1) draws 1 to vQuCount, and a draw is kept only if it is not
            ' already present. i advances only on new values, so the loop ends with a permutation.
            ' Slot i is still 0 when checked, so checking it is harmless. Example: with 3
            ' questions, draws 2, 2, 3, 1 give {2, 3, 1}.
            i = 0
            While (i < vQuCount)
                vPart1 = True
                randomInt = rndGen.Next(1, vQuCount + 1)

                For vvn = 0 To i
                    If vRandList(vvn) = randomInt Then
                        vPart1 = False
                        Exit For
                    End If
                Next

                If vPart1 = True Then
                    vRandList(i) = randomInt : i = i + 1
                End If
            End While
        Else
            For i = 0 To vQuCount - 1
                vRandList(i) = i + 1
            Next

        End If
        vListPart.Items.Clear()
        vPartPlayN = 0
        ' Non-empty comma-separated entries are queued as temp-folder paths, and the first one
        ' plays now.
        vPlayName = vSec.secDeCode(vPartSecCode, dgViewPa.Table.Rows(pStepPa - 1).Item("PartMovie").ToString, pCerCode)

        If vPlayName <> "" Then
            vPlaySplit = Split(vPlayName, ",")

            vPlayName = ""

            For i = 0 To vPlaySplit.Length - 1
                If vPlaySplit(i) <> "" Then
                    vListPart.Items.Add(pExSaveLocation & "\temp\" & vPlaySplit(i))
                    If vPlayName = "" Then
                        vPlayName = vPlaySplit(i)
                    End If
                End If

            Next

        End If

        ' Without media, timQuStart is enabled here, so its interval counts from this point.
        If vListPart.Items.Count > 0 Then

            wmpExam.URL = vListPart.Items(0)
            wmpExam.Ctlcontrols.play()
        Else

            timQuStart.Enabled = True
        End If
        ' There are 22 question buttons, so questions past the 22nd get no button.
        btnRd = New Button() {btnQu1, btnQu2, btnQu3, btnQu4, btnQu5, btnQu6, btnQu7, btnQu8, btnQu9, btnQu10, btnQu11,
                           btnQu12, btnQu13, btnQu14, btnQu15, btnQu16, btnQu17, btnQu18, btnQu19, btnQu20, btnQu21, btnQu22}

        ' vQuNs counts the questions in earlier parts, so button labels use numbering across the
        ' whole section.
        vQuNs = vQuAllN - vQuCount
        For i = 0 To btnRd.Length - 1
            If i < vQuCount Then
                btnRd(i).Visible = True
                btnRd(i).Text = vQuNs + i + 1
                ' Example: parts of 5 and 4 questions, now on the second part, give vQuAllN 9 and
                ' vQuCount 4. Button 0 is labelled 6, and with vRandList(0) = 3 it checks
                ' pQuAn(vOldStepQu + 7).
                randomInt = vQuAllN - vQuCount + vRandList(i) - 1
                ' A non-empty stored answer marks the question as answered with the "on" image.
                If pQuAn(vOldStepQu + randomInt) <> "" Then
                    btnRd(i).BackgroundImage = picQuOn.Image
                    btnRd(i).ForeColor = Color.White
                Else
                    btnRd(i).BackgroundImage = picQuOff.Image
                    btnRd(i).ForeColor = Color.Black
                End If

            Else
                btnRd(i).Visible = False
            End If
        Next

        panExam.Visible = True
    End Sub

End Class

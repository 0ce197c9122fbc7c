' Logs an examinee into a remote test server and, when resuming, restores progress from a locally
' saved encrypted file before opening the download form. OK_Click trims the name and exam code,
' optionally calls ReTestCheck, then requests login.aspx and splits the reply into module-level
' values such as pRidx and pWebDir. When resuming, ReTestCheck must succeed first: it confirms
' with loginre.aspx, finds a matching .nfo file and has PrevXmlOpen decode it, which sets
' pUseFileName (sent as the retest parameter) and the saved section, part, question and time. In
' server replies, an error text sits between two character-15 delimiters and data fields are
' separated by character-16 delimiters.
Imports System.Text
Imports securecode
Imports System.IO
Imports System.Net
Imports System.Xml

Public Class frmLogin

    ''' <summary>
    ''' Maximizes the form and fills it with the background table; because of On Error Resume Next,
    ''' any failing step is skipped silently.
    ''' </summary>
    Private Sub frmLogin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        On Error Resume Next

        Me.WindowState = FormWindowState.Maximized
        tableBack.Dock = DockStyle.Fill

        Exit Sub
EndLoad:
        MsgBox("알 수 없는 에러가 발생했습니다. Alt-F4를 눌러 강제 종료 하세요.", MsgBoxStyle.Critical, "에러")

    End Sub

    ''' <summary>
    ''' The form closes only when the user answers Yes to the confirmation.
    ''' </summary>
    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picCancel.Click

        Dim msgbut As Integer = MsgBox("프로그램을 종료 합니다. 정말 종료 하시겠습니까?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.Critical, "종료")

        If msgbut = MsgBoxResult.Yes Then
            Me.Close()
        End If

    End Sub
    Private Sub OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picOK.Click

        On Error GoTo EndOK
        Dim vUser As String
        Dim vcode As String

        Dim Arr() As String

        vUser = Trim(txtUser.Text)
        vcode = Trim(txtJumin1.Text)

        ' Both fields are required, and input made only of spaces counts as empty after Trim.
        If vUser = "" Or vcode = "" Then

            MsgBox("입력란이 비었습니다.", MsgBoxStyle.Exclamation, "오류")
            Exit Sub
        End If

        ' ReTestCheck has to run before the login request because it sets pUseFileName, which goes
        ' into the retest parameter; on failure the box is unchecked so the next attempt starts
        ' fresh.
        If chkReTest.Checked = True Then

            If ReTestCheck(vUser, vcode) = False Then

                MsgBox("재시험에 필요한 이전 정보가 없습니다. 체크를 해제하고 시험을 처음부터 시작하십시오.", MsgBoxStyle.Exclamation, "확인")
                chkReTest.Checked = False
                Exit Sub
            End If

        End If

        Dim ws As WebClient
        Dim vurl As String
        Dim temp As String

        ' The name is URL-encoded with the EUC-KR code page, while the exam code is appended as
        ' typed.
        vurl = "tooltester/login.aspx?examid=" & vcode & "&user=" & System.Web.HttpUtility.UrlEncode(vUser, System.Text.Encoding.GetEncoding("euc-kr")) & "&retest=" & pUseFileName
        ws = New WebClient

        temp = ws.DownloadString(phttpAdd & vurl)

        If temp <> "" Then

            ' The text between the first and second Chr(15) is shown, e.g. "x{15}bad id{15}"
            ' yields "bad id", followed by the generic failure message.
            If InStr(temp, Chr(15)) > 0 Then

                temp = Mid(temp, InStr(temp, Chr(15)) + 1)
                temp = Mid(temp, 1, InStr(temp, Chr(15)) - 1)

                MsgBox(temp, MsgBoxStyle.Exclamation, "오류")
                MsgBox("로그인 하지 못하였습니다. 이름과 응시번호를 확인 하십시오. ", MsgBoxStyle.Exclamation, "접속 불가")
                Exit Sub
            End If

            ' Example "ok{16}7{16}Y{16}...{16}dir\f.htm{16}": the prefix up to the first delimiter
            ' is dropped, the tail after the last one is cut, then the rest is split. Indexes 0–5
            ' and 8 are read, so fewer than nine fields raise an error that jumps to EndOK.
            If InStr(temp, Chr(16)) > 0 Then '0이면 실패

                temp = Mid(temp, InStr(temp, Chr(16)) + 1)

                temp = Microsoft.VisualBasic.Left(temp, InStrRev(temp, Chr(16)) - 1)

                Arr = Split(temp, Chr(16))

                pRidx = Arr(0)
                pGroupYN = Arr(1)
                pTestday = Arr(2)
                pNorbevoKind = Arr(3)
                pKind = Arr(4)
                pExPass = Arr(5)

                pExamID = vcode
                pUserName = vUser
                pWebDir = Arr(8)

                ' Example "exam\web\q.htm" gives pWebFile "q.htm" and pWebDir "exam/web/", keeping
                ' the trailing slash.
                If pWebDir <> "" Then

                    pWebDir = Replace(pWebDir, "\", "/")

                    pWebFile = Mid(pWebDir, InStrRev(pWebDir, "/") + 1)

                    pWebDir = Microsoft.VisualBasic.Left(pWebDir, InStrRev(pWebDir, "/"))

                End If

                pExLocal = "web"

                MsgBox(pUserName & "님 로그인 하였습니다.", MsgBoxStyle.Information, "로그인")

            Else

                MsgBox("로그인이 거부 되었습니다. 이미 응시하였거나 유효기간이 지났습니다.", MsgBoxStyle.Exclamation, "접속 불가")
                Exit Sub

            End If
        Else
            MsgBox("로그인 하지 못하였습니다. 인터넷이 연결 또는 시험 서버에 접속이 되는지 확인 하십시오. ", MsgBoxStyle.Exclamation, "접속 불가")
            Exit Sub


        End If

        ' Reached only after a successful parse, because every failure path exits earlier without
        ' disposing the client.
        ws.Dispose()

        ws = Nothing

        frmDown.Show()

        ' DoEvents lets frmDown handle pending messages such as painting before this form closes.
        System.Windows.Forms.Application.DoEvents()

        Me.Close()

        Exit Sub
' Any runtime error, including a failed download, ends here.
EndOK: MsgBox("에러가 발생하여 로그인 하지 못하였습니다. ", MsgBoxStyle.Exclamation, "접속 불가")

    End Sub
    ''' <summary>
    ''' Returns True only when the server accepts the retest and a matching saved file decodes.
    ''' Every message path leaves the False set at the start.
    ''' </summary>
    Private Function ReTestCheck(ByVal vuser As String, ByVal vexamid As String) As Boolean

        On Error GoTo EndLogin


        Dim ws As WebClient
        Dim rb As Boolean
        Dim vurl As String
        Dim temp As String
        Dim ld As Boolean
        ReTestCheck = False

        ws = New WebClient

        vurl = "tooltester/loginre.aspx?examid=" & vexamid & "&user=" & System.Web.HttpUtility.UrlEncode(vuser, System.Text.Encoding.GetEncoding("euc-kr"))

        temp = ws.DownloadString(phttpAdd & vurl)

        If temp <> "" Then

            If InStr(temp, Chr(15)) > 0 Then

                rb = False
                temp = Mid(temp, InStr(temp, Chr(15)) + 1)
                temp = Mid(temp, 1, InStr(temp, Chr(15)) - 1)

                MsgBox(temp, MsgBoxStyle.Exclamation, "오류")
                MsgBox("로그인 하지 못하였습니다. 아이디나 응시번호를 확인 하십시오. ", MsgBoxStyle.Exclamation, "접속 불가")
                Exit Function
            End If

            ' The server's first field replaces the typed exam code, and that value is both stored
            ' in pExamID and used to match file names.
            If InStr(temp, Chr(16)) > 0 Then '0이면 실패

                rb = True
                temp = Mid(temp, InStr(temp, Chr(16)) + 1)
                vexamid = Mid(temp, 1, InStr(temp, Chr(16)) - 1)

            Else
                rb = False

                MsgBox("로그인 하지 못하였습니다. 이미 응시하였거나 시험 기간이 아닙니다.", MsgBoxStyle.Exclamation, "접속 불가")

                Exit Function

            End If
        Else
            rb = False
            MsgBox("로그인 하지 못하였습니다. 인터넷이 연결 또는 시험 서버에 접속이 되는지 확인 하십시오. ", MsgBoxStyle.Exclamation, "접속 불가")
            Exit Function

        End If

        ws.Dispose()

        ws = Nothing

        If rb = True Then

            Dim dinfo As New IO.DirectoryInfo(pExSaveOutput)

            Dim finfoArray() As IO.FileInfo = dinfo.GetFiles("*.nfo")

            ld = False

            pExamID = vexamid


            If finfoArray.Length > 0 Then

                ' Names shorter than 12 characters are ignored. The first name containing the exam
                ' code, ignoring case, is decoded and the loop stops, so later matches are never
                ' tried; with no match ld stays False.
                For Each s As IO.FileInfo In finfoArray

                    If Len(s.Name) >= 12 Then

                        If InStr(LCase(s.Name), LCase(vexamid)) > 0 Then

                            ld = PrevXmlOpen(s.Name)

                            If ld Then

                                pReTest = True

                            Else

                                ' Clears pUseFileName so the login request does not send a value
                                ' from an earlier decode.
                                pReTest = False
                                pUseFileName = ""

                            End If


                            Exit For
                        End If

                    End If

                Next


                ReTestCheck = ld

            Else

                ReTestCheck = False

            End If
            Exit Function
        End If


        Exit Function
' Shows the message and returns the False set at the start.
EndLogin:
        MsgBox("재시험을 시작할 수 있는 정보가 없습니다." & vbCrLf & " 처음부터 응시 하시기 바랍니다.", MsgBoxStyle.Critical + MsgBoxStyle.YesNo, "오류")

    End Function

    ''' <summary>
    ''' Decodes a saved progress file and fills the resume values; returns True and sets pExStart
    ''' only when decoding and parsing succeed and the DataSet holds exactly four tables.
    ''' </summary>
    Private Function PrevXmlOpen(ByVal vFilename As String) As Boolean

        On Error GoTo EndOpen

        Dim vds As New Data.DataSet
        Dim tmp1 As String
        Dim clssecure As securecode.clsSecure
        Dim vreader As TextReader
        Dim cSection As String
        Dim dView As DataView
        Dim doPart As String

        PrevXmlOpen = True

        pUseFileXml = vFilename

        clssecure = New clsSecure

        ' The section number is taken from between the first "_" and the next ".", e.g.
        ' "A123456789_3.nfo" gives "3", which is passed to secDeCode; a non-numeric value makes
        ' CInt fail and jumps to EndOpen.
        cSection = Mid(vFilename, InStr(vFilename, "_") + 1)
        cSection = Microsoft.VisualBasic.Left(cSection, InStr(cSection, ".") - 1)

        vreader = New StreamReader(pExSaveOutput & "\" & vFilename)
        tmp1 = vreader.ReadToEnd
        tmp1 = clssecure.secDeCode(CInt(cSection), tmp1, pCerCode)
        vreader.Close()

        vreader = Nothing
        vFilename = Replace(vFilename, ".nfo", ".xml")

        ' The plaintext is written to a sibling .xml file so XmlTextReader can load it; that file
        ' is deleted right after reading and also in the error handler.
        Dim vwriter As TextWriter = New StreamWriter(pExSaveOutput & "\" & vFilename, False)
        vwriter.WriteLine(tmp1)
        vwriter.Flush()
        vwriter.Close()
        vwriter = Nothing
        Dim reader1 As XmlTextReader = New XmlTextReader(pExSaveOutput & "\" & vFilename)
        reader1.WhitespaceHandling = WhitespaceHandling.None
        ' A Nothing resolver stops the reader from fetching external DTDs or entities.
        reader1.XmlResolver = Nothing

        vds.ReadXml(reader1)
        reader1.Close()

        reader1 = Nothing
        If File.Exists(pExSaveOutput & "\" & vFilename) Then
            File.Delete(pExSaveOutput & "\" & vFilename)
        End If

        ' A table count other than four marks the result False, but the first row is still read,
        ' so the step values are set either way.
        If vds.Tables.Count <> 4 Then

            PrevXmlOpen = False

        End If

        dView = vds.Tables(0).DefaultView

        pUseFileName = dView.Table.Rows(0).Item("UseFileID").ToString
        pStepSe = dView.Table.Rows(0).Item("UseSection").ToString
        doPart = dView.Table.Rows(0).Item("UsePart").ToString

        If doPart <> "" Then

            ' "2|5" gives pStepPa 2 and pStepPaN 5; a non-empty value without "|" raises an error
            ' that ends in EndOpen.
            pStepPa = Val(Microsoft.VisualBasic.Left(doPart, (InStr(doPart, "|") - 1)))
            pStepPaN = Val(Mid(doPart, InStr(doPart, "|") + 1))

        Else

            pStepPa = 0
            pStepPaN = 0

        End If

        ' Three fields are expected here: "1|4|7" gives pStepQu 1, pStepQuN 4, pStepQuNS 7.
        doPart = dView.Table.Rows(0).Item("UseQuestion").ToString
        If doPart <> "" Then
            pStepQu = Val(Microsoft.VisualBasic.Left(doPart, (InStr(doPart, "|") - 1)))
            doPart = Mid(doPart, InStr(doPart, "|") + 1)

            pStepQuN = Val(Microsoft.VisualBasic.Left(doPart, (InStr(doPart, "|") - 1)))

            pStepQuNS = Val(Mid(doPart, InStr(doPart, "|") + 1))

        Else

            pStepQu = 0
            pStepQuN = 0
            pStepQuNS = 0

        End If

        ' Val yields 0 for an empty or non-numeric time.
        pSectionTimeUse = Val(dView.Table.Rows(0).Item("UseTime").ToString)

        clssecure = Nothing

        vds = Nothing

        If PrevXmlOpen = True Then

            pExStart = True
            Return True
        Else

            pExStart = False
            Return False
        End If

        Exit Function
EndOpen:
        ' Closes whichever reader is open, and removes the temporary .xml only if the XML reader
        ' was created.
        If vreader IsNot Nothing Then vreader.Close()
        If reader1 IsNot Nothing Then
            reader1.Close()
            File.Delete(pExSaveOutput & "\" & vFilename)
        End If
        PrevXmlOpen = False

    End Function

    ''' <summary>
    ''' Keeps panBox centred: a 1000-wide panel and a 400-wide box give Left 300. The table is shown
    ''' once a resize has placed the box.
    ''' </summary>
    Private Sub panBack_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles panBack.Resize

        panBox.Left = (panBack.Width - panBox.Width) / 2
        panBox.Top = (panBack.Height - panBox.Height) / 2
        tableBack.Visible = True


    End Sub
    ''' <summary>
    ''' Checking the box only shows an explanation; unchecking shows nothing.
    ''' </summary>
    Private Sub chkReTest_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkReTest.CheckedChanged

        If chkReTest.Checked = True Then

            MsgBox("재시험은 중단된 지점부터 시험을 다시 시작합니다." & vbCrLf & " 만약 이전 시험 기록이 없거나 이미 시험이 종료 되었거나 또는 답안이 전송 되었다면 재시험은 불가능합니다.", MsgBoxStyle.Information, "재시험")

        End If

    End Sub
End Class

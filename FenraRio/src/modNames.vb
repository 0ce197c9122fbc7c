''' <summary>
''' Shared global state for the exam client: fixed folder and web locations, the current exam's
''' identifiers and step counters, answer arrays and two DataSets. DelTemp clears the working data
''' folder, and incodeTestKind turns a kind name into its numeric code. xmlBackup writes progress
''' counters into the first row of pExamxmlDS's first table. It saves that DataSet as XML, reads it
''' back, encodes the text with clsSecure and stores it as an .nfo file. pExamxmlDS must already
''' hold that table and row, and pExamID and pTestSecCode must be set before xmlBackup runs, since
''' they form the output file names.
''' </summary>
Module modNames

    '--==================================================================
    '--==================================================================
    '-- Public 변수
    '--======================================================ASP에서 넘어온 값
    Public phttpAdd As String = "http://www.exam-host.example/" '--파일받기위해
    Public pExSaveLocation As String = "c:\fenrario\tester" '-- 데이터 임시보관 위치
    Public pExSaveOutput As String = "c:\fenrario\output" '-- 출력파일 임시 보관
    Public pExProgram As String = "c:\fenrario\program" '-- 프로그램 위치
    Public pExLocal As String '-- 전달 선택 로컬/본사
    Public pUserName As String '-- 로그인된 사용자ID
    Public pExamID As String '-- 시험관리번호
    Public pExPass As String '-- 시험보는 비밀번호
    Public pNorbevoKind As String '-- 종류별 / NORBEVO - home, eztG - general, eztT - teens, eztJ2 - junior2, eztJ1 - junior1, eztK - kids,  eztR - research
    Public pKind As String
    Public pTestday As String
    Public pPackNo As String
    Public pRidx As String
    Public pGroupYN As String '-- 단체여부 코드번호


    Public pWebDir As String
    Public pWebFile As String
    Public pStepSe As Integer
    Public pStepPa As Integer
    Public pStepQu As Integer
    Public pStepPaN As Integer
    Public pStepQuN As Integer
    Public pStepQuNS As Integer
    Public pTestKind As String
    Public pTestmKind As String

    Public pCerCode As String = "@$#1qaz"
    ''' <summary>
    ''' Ten entries, indexed from 0 to 9.
    ''' </summary>
    Public pzipPass() As String = {"ZIP_PASSWORD_1",
                                    "ZIP_PASSWORD_2",
                                    "ZIP_PASSWORD_3",
                                    "ZIP_PASSWORD_4",
                                    "ZIP_PASSWORD_5",
                                    "ZIP_PASSWORD_6",
                                    "ZIP_PASSWORD_7",
                                    "ZIP_PASSWORD_8",
                                    "ZIP_PASSWORD_9",
                                    "ZIP_PASSWORD_10"}

    Public WebSCode As String = "etext"

    Public pPrevxmlDS As New DataSet 'xml데이터 문서 로드
    Public pExamxmlDS As New DataSet

    Public pTestID As String
    Public pTestSecCode As String
    Public pSectionKind As String

    Public pExStart As Boolean '-- 끝내고 시작했는지 파악

    '--==================================================================
    '--==================================================================
    '-- 기존방식 대체
    Public pesptHomeWeb As String = "http://www.exam-host.example/"
    Public pLocalTemp As String = "file:///c:/espttestee/tester/temp/"
    Public pLocalTemp2 As String = "file:///c:/fenrario/tester/temp/"
    Public pSoundFile As String = "DingDong.wav"


    '-- xml 백업사용 구간 마련
    Public pSectionTime As String
    Public pSectionTimeUse As Integer
    Public pUseFileName As String
    Public pUseFileXml As String
    Public pReStepSe As Integer
    ''' <summary>
    ''' Declared without a size, so these arrays are Nothing until they are dimensioned.
    ''' </summary>
    Public pQuAn() As String
    Public pQuAnPoint() As String
    Public pQuAnPointSub() As String
    Public pQuAnText() As String
    Public pQuAnStyle() As String
    Public pQuAnmStyle() As String
    Public pQuAnmStyle2() As String
    Public pQuidx() As String
    Public pReTest As Boolean

    Public pMP3Convert As String = "lame.exe" '-- mp3 변환
    Public pMP3Convert64 As String = "lame64.exe" '-- mp3 변환
    Public pChannels As Integer = 2
    Public pSampleRate As Integer = 11000
    Public pSpeaktest As String = "speaktest.wmv"
    Public pUserDown As String = "userdown/"
    Public pOS64 As Boolean

#Region "시험디렉토리 삭제"
    '--==================================================================
    '--==================================================================
    '-- 시험디렉토리 삭제
    Function DelTemp() As Boolean
        ' Any failure, such as a file in use or access being denied, jumps to er, so the caller
        ' gets False rather than an exception.
        On Error GoTo er

        ' The delete is recursive. A folder that is already missing counts as success and returns
        ' True.
        If System.IO.Directory.Exists(pExSaveLocation) = True Then System.IO.Directory.Delete(pExSaveLocation, True)
        Return True

er:
        Return False
    End Function
#End Region

#Region "xml 문서생성 새로 하는걸로 수정"
    ''' <summary>
    ''' Pairs and triples are joined with "|". For example, part 2 of 5 is stored as "2|5", and
    ''' question values 3, 7 and 1 become "3|7|1". Any exception returns False.
    ''' </summary>
    Function xmlBackup(ByVal vUseSection As Integer, ByVal vUsePart As Integer, ByVal vUsePartN As Integer, ByVal vUseQuestion As Integer, ByVal vUseQuestionN As Integer, ByVal vUseQuestionNS As Integer, ByVal vUseTime As Integer) As Boolean

        Dim vXml As String
        Dim vSec As New securecode.clsSecure

        Try
            ' This needs table 0 with a row 0 and the five Use* columns, otherwise the method
            ' throws and returns False.
            pExamxmlDS.Tables(0).Rows(0).Item("UseSection") = vUseSection
            pExamxmlDS.Tables(0).Rows(0).Item("UsePart") = vUsePart & "|" & vUsePartN
            pExamxmlDS.Tables(0).Rows(0).Item("UseQuestion") = vUseQuestion & "|" & vUseQuestionN & "|" & vUseQuestionNS
            pExamxmlDS.Tables(0).Rows(0).Item("UseTime") = vUseTime
            ' Stored in the current culture's date format, so the text differs between machines
            ' with different regional settings.
            pExamxmlDS.Tables(0).Rows(0).Item("UseLocalTime") = Date.Now.ToString

            ' For exam "E1" and section "S2", this writes c:\fenrario\output\E1_S2.xml. The encoded
            ' copy goes to E1_S2.nfo in the same folder.
            pExamxmlDS.WriteXml(pExSaveOutput & "\" & pExamID & "_" & pTestSecCode & ".xml")
            ' The plain XML is read back in full so it can be encoded as a single string, with the
            ' section code and pCerCode as inputs.
            Dim mReader As System.IO.TextReader = New System.IO.StreamReader(pExSaveOutput & "\" & pExamID & "_" & pTestSecCode & ".xml")
            vXml = mReader.ReadToEnd()

            vXml = vSec.secInCode(pTestSecCode, vXml, pCerCode)

            ' The reader must be closed before the XML file is deleted further down.
            mReader.Close()
            mReader = Nothing

            ' Append is False, so each backup replaces the previous .nfo for the same exam and
            ' section.
            Dim mWriter As System.IO.TextWriter = New System.IO.StreamWriter(pExSaveOutput & "\" & pExamID & "_" & pTestSecCode & ".nfo", False)
            mWriter.WriteLine(vXml)
            mWriter.Flush()
            mWriter.Close()
            mWriter = Nothing

            ' Removing the plain XML leaves only the encoded .nfo copy on disk.
            If System.IO.File.Exists(pExSaveOutput & "\" & pExamID & "_" & pTestSecCode & ".xml") = True Then
                System.IO.File.Delete(pExSaveOutput & "\" & pExamID & "_" & pTestSecCode & ".xml")
            End If

            Return True

        Catch ex As Exception
            Return False
        End Try

    End Function
#End Region

    ''' <summary>
    ''' The match ignores case, so "Teens" returns "3". Unknown names such as "research" come back
    ''' unchanged with their original casing. No name maps to "2".
    ''' </summary>
    Public Function incodeTestKind(ByVal vKind As String) As String
        '' 1 - general, teens - 3,  j2 - 4,  j1 - 5,  kids - 6

        Select Case LCase(vKind)
            Case "general"
                Return "1"
            Case "teens"
                Return "3"
            Case "junior2"
                Return "4"
            Case "junior1"
                Return "5"
            Case "kids"
                Return "6"
            Case Else
                Return vKind
        End Select

    End Function


End Module

' Stand-in for the exam server, which can't be had: a small HttpListener server on 127.0.0.1 that
' answers tooltester/login.aspx, loginre.aspx and upload.aspx, and builds each exam package from
' the plain exams in data/ (fields encrypted with securecode, zipped under the client's password).
Imports System.Net
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.Web
Imports ICSharpCode.SharpZipLib.Zip
Imports FenraRio

Public Module ExamServer
    ReadOnly Euc As Encoding = Encoding.GetEncoding("euc-kr")
    ReadOnly Folder As String = AppDomain.CurrentDomain.BaseDirectory
    ReadOnly Sec As New securecode.clsSecure
    ' The fields that the client decrypts, each table's row key first.
    ReadOnly Encrypted As New Dictionary(Of String, String()) From {
        {"TestInfo", {"TestSecCode", "Testkind", "TestmKind"}},
        {"SectionInfo", {"SectionSecCode", "SectionText", "SectionmKind", "SectionTime", "SectionMovie"}},
        {"QuestionInfo", {"PartSecCode", "PartText", "PartStyle", "PartTime", "PartMovie"}},
        {"AnserInfo", {"QuestionSecCode", "QuestionID", "QuestionText", "QuestionStyle", "QuestionTimeA", "QuestionTimeB", "QuestionMovie", "QuestionAn", "point1", "point2", "point3"}}}
    Public Examinees As XElement = XElement.Load(Path.Combine(Folder, "data", "examinees.xml"))

    Sub Main(ByVal args As String())
        Dim listener As New HttpListener
        listener.Prefixes.Add("http://127.0.0.1:" & args(0) & "/")
        listener.Start()
        Console.WriteLine("exam server on http://127.0.0.1:" & args(0) & "/")
        Do
            Dim ctx As HttpListenerContext = listener.GetContext()
            Try
                Dim reply As Byte() = Answer(ctx.Request.RawUrl, ctx.Request)
                ctx.Response.ContentType = "text/plain; charset=utf-8"
                ctx.Response.OutputStream.Write(reply, 0, reply.Length)
            Catch ex As Exception
                Console.WriteLine(ctx.Request.RawUrl & ": " & ex.Message)
                ctx.Response.StatusCode = 404
            End Try
            ctx.Response.Close()
        Loop
    End Sub

    Public Function Answer(ByVal url As String, ByVal request As HttpListenerRequest) As Byte()
        Dim page As String = url.Split("?"c)(0).ToLower()
        Dim q = HttpUtility.ParseQueryString(If(url.Contains("?"), url.Substring(url.IndexOf("?") + 1), ""), Euc)
        Dim who As XElement = Examinees.Elements("Examinee").FirstOrDefault(Function(x) x.<Name>.Value = q("user") And x.<ExamNo>.Value = q("examid"))
        Dim reply As String
        If Not page.StartsWith("/tooltester/") Then
            Return Package(Path.GetFileName(page))
        ElseIf who Is Nothing Then
            reply = Chr(15) & "등록된 응시자가 아닙니다. 이름과 응시번호를 확인하십시오." & Chr(15)
        ElseIf who.<Sent>.Value = "True" Then
            reply = "이미 답안을 전송하였습니다."
        ElseIf page = "/tooltester/loginre.aspx" Then
            reply = Chr(16) & who.<ExamNo>.Value & Chr(16)
        ElseIf page = "/tooltester/login.aspx" Then
            reply = Chr(16) & String.Join(Chr(16), {who.<ExamNo>.Value, "N", Date.Today.ToString("yyyy-MM-dd"), who.<Kind>.Value, who.<Level>.Value, "", "", "", "down\" & who.<Exam>.Value & "_" & who.<Pack>.Value & ".zip"}) & Chr(16)
        Else
            reply = Upload(request, who)
        End If
        Return Encoding.UTF8.GetBytes(reply)
    End Function

    ''' <summary>down/exam_N.zip: the exam's fields encrypted under their row keys, the whole XML
    ''' under TestSecCode into exam_TestSecCode.nfo, zipped with its media under pzipPass(N-1).</summary>
    Function Package(ByVal name As String) As Byte()
        Dim base As String = name.Substring(0, name.IndexOf("_"))
        Dim n As Integer = CInt(name.Substring(base.Length + 1, name.LastIndexOf(".") - base.Length - 1))
        Dim exam As XElement = XElement.Load(Path.Combine(Folder, "data", "exams", base & ".xml"))
        Dim plain As String = exam.ToString()
        For Each row As XElement In exam.Elements()
            Dim f As String() = Encrypted(row.Name.LocalName)
            For Each e As XElement In row.Elements().Where(Function(x) f.Skip(1).Contains(x.Name.LocalName) And x.Value <> "")
                e.Value = Sec.secInCode(CInt(row.Element(f(0)).Value), e.Value, pCerCode)
            Next
        Next
        Dim secCode As Integer = CInt(exam.<TestInfo>.<TestSecCode>.Value)
        Using ms As New MemoryStream
            Using zip As New ZipOutputStream(ms)
                zip.Password = pzipPass(n - 1)
                AddEntry(zip, base & "_" & secCode & ".nfo", Encoding.UTF8.GetBytes(Sec.secInCode(secCode, exam.ToString(), pCerCode)))
                For Each m As String In Directory.GetFiles(Path.Combine(Folder, "data", "media"))
                    If plain.Contains(Path.GetFileName(m)) Then AddEntry(zip, Path.GetFileName(m), File.ReadAllBytes(m))
                Next
            End Using
            Return ms.ToArray()
        End Using
    End Function

    Sub AddEntry(ByVal zip As ZipOutputStream, ByVal name As String, ByVal data As Byte())
        zip.PutNextEntry(New ZipEntry(name))
        zip.Write(data, 0, data.Length)
    End Sub

    ''' <summary>upload.aspx: keeps each file under received/examid; the progress .nfo is decrypted,
    ''' its answers printed, and the examinee marked as sent.</summary>
    Function Upload(ByVal request As HttpListenerRequest, ByVal who As XElement) As String
        Dim body As Byte()
        Using ms As New MemoryStream
            request.InputStream.CopyTo(ms)
            body = ms.ToArray()
        End Using
        Dim text As String = Encoding.GetEncoding(28591).GetString(body)
        Dim boundary As String = vbCrLf & "--" & request.ContentType.Substring(request.ContentType.IndexOf("boundary=") + 9)
        Dim start As Integer = text.IndexOf(vbCrLf & vbCrLf) + 4
        Dim name As String = Path.GetFileName(Regex.Match(text, "filename=""([^""]*)""").Groups(1).Value.Replace("\", "/"))
        Dim target As String = Path.Combine(Folder, "received", who.<ExamNo>.Value, name)
        Directory.CreateDirectory(Path.GetDirectoryName(target))
        File.WriteAllBytes(target, body.Skip(start).Take(text.IndexOf(boundary, start) - start).ToArray())
        Console.WriteLine("received " & name & " from " & who.<Name>.Value)
        If name.EndsWith(".nfo") Then
            Dim ds As New Data.DataSet
            ds.ReadXml(New StringReader(Sec.secDeCode(CInt(name.Split("_"c, "."c)(1)), File.ReadAllText(target).Trim(), pCerCode)))
            For Each r As Data.DataRow In ds.Tables("AnserInfo").Rows
                Dim k As Integer = CInt(r("QuestionSecCode"))
                Console.WriteLine(Sec.secDeCode(k, r("QuestionID").ToString(), pCerCode) & vbTab & Regex.Replace(Sec.secDeCode(k, r("QuestionAn").ToString(), pCerCode), "[\x0F-\x12]", "|"))
            Next
            who.SetElementValue("Sent", "True")
        End If
        Return "OK"
    End Function
End Module

Imports FenraRio

Public Class ExEndTests
    Inherits FormTest

    <Fact>
    Public Sub SendingUploadsTheAnswersTheServerDecryptsAndEndsTheExam()
        ' SitExam takes the NORBEVO examinee from login through both sections to frmExEnd, so
        ' btnSend has real saved answers and a real recording to upload.
        NeatSectionTests.SitExam()
        Dim f As frmExEnd = Application.OpenForms.OfType(Of frmExEnd).Single()
        Dim printed As New StringWriter
        Dim console As TextWriter = System.Console.Out
        ' What the server prints while it decrypts the upload is captured here. The Finally
        ' restores the console even if the click throws, so later tests don't write into this
        ' writer.
        System.Console.SetOut(printed)
        Shown.Clear()
        Try
            Click(f.btnSend)
        Finally
            System.Console.SetOut(console)
        End Try
        Assert.Equal({"답안이 전송 되었습니다."}, Shown)
        Dim received As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "received", "N2026001")
        Assert.True(File.Exists(Path.Combine(received, "N2026001_101.nfo")))
        Assert.True(File.Exists(Path.Combine(received, "N2026001_7.mp3")))
        ' Each printed line is a question key, a tab and its decrypted answer. R2 carries the two
        ' words typed in the reading section.
        Assert.Contains("R1" & vbTab & "|1|||", printed.ToString())
        Assert.Contains("R2" & vbTab & "|||||go|the||", printed.ToString())
        Assert.Contains("L1" & vbTab & "|2|||", printed.ToString())
        Assert.Contains("S1" & vbTab & "N2026001_7.mp3", printed.ToString())
        ' After a successful send the tester folder is gone.
        Assert.False(Directory.Exists(pExSaveLocation))

        Dim again As New frmLogin
        again.Show()
        again.txtUser.Text = "홍길동"
        again.txtJumin1.Text = "N2026001"
        Shown.Clear()
        Click(again.picOK)
        Assert.Equal({"로그인이 거부 되었습니다. 이미 응시하였거나 유효기간이 지났습니다."}, Shown)
        ' This puts back the server's Sent flag so other tests can log in as N2026001 again. It
        ' runs only when every assert above has passed.
        ExamServer.ExamServer.Examinees.Elements("Examinee").First().SetElementValue("Sent", "False")
    End Sub

    <Fact>
    Public Sub FailedSendingSaysSoAndKeepsTheButton()
        NeatSectionTests.SitExam()
        Dim f As frmExEnd = Application.OpenForms.OfType(Of frmExEnd).Single()
        ' Nothing listens on port 1, so the upload fails.
        phttpAdd = "http://127.0.0.1:1/"
        Shown.Clear()
        Click(f.btnSend)
        Assert.StartsWith("답안을 전송하지 못하였습니다.", Shown.Single())
        Assert.True(f.btnSend.Visible)
        ' After a failed send the tester folder is kept, so the answers can still be sent later.
        Assert.True(Directory.Exists(pExSaveLocation))
    End Sub
End Class

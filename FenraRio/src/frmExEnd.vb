Imports System.IO
Imports System.Net

''' <summary>
''' The exam's end: sends the progress file and the recorded answers to the server.
''' </summary>
Public Class frmExEnd
    Inherits System.Windows.Forms.Form
    Friend lblEnd As New Label With {.Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter}
    Friend WithEvents btnSend As New Button With {.Dock = DockStyle.Bottom, .Height = 40}

    Private Sub frmExEnd_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Text = "NORBEVO NEAT"
        Size = New Size(400, 200)
        StartPosition = FormStartPosition.CenterScreen
        lblEnd.Text = "시험이 종료 되었습니다. 답안을 전송하여 주십시오."
        btnSend.Text = "답안 전송"
        Controls.Add(lblEnd)
        Controls.Add(btnSend)
    End Sub

    Private Sub btnSend_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSend.Click
        ' The user name is URL-encoded as EUC-KR bytes, while pExamID is appended without
        ' encoding, so it must already be URL-safe.
        Dim vurl As String = phttpAdd & "tooltester/upload.aspx?examid=" & pExamID & "&user=" & System.Web.HttpUtility.UrlEncode(pUserName, System.Text.Encoding.GetEncoding("euc-kr"))
        Try
            Using ws As New WebClient
                ' 녹음 파일을 먼저, 진행 파일(.nfo)을 마지막에 보낸다
                For Each vFile As String In pQuAn
                    ' Each non-empty pQuAn entry is treated as a file name under pExSaveOutput and
                    ' is sent only if that file exists. Every upload posts to the same URL.
                    If vFile <> "" AndAlso File.Exists(pExSaveOutput & "\" & vFile) Then ws.UploadFile(vurl, pExSaveOutput & "\" & vFile)
                Next
                ' The .nfo file is sent without an existence check, so a missing file throws into
                ' the Catch below and leaves Send available.
                ws.UploadFile(vurl, pExSaveOutput & "\" & pExamID & "_" & pTestSecCode & ".nfo")
            End Using
        Catch ex As Exception
            MsgBox("답안을 전송하지 못하였습니다. 다시 전송하여 주십시오. " & ex.Message, MsgBoxStyle.Exclamation, "전송 실패")
            Exit Sub
        End Try
        ' DelTemp and the success message are reached only after every upload has returned without
        ' error.
        DelTemp()
        btnSend.Visible = False
        lblEnd.Text = "답안이 전송 되었습니다. 창을 닫으면 프로그램이 종료됩니다."
        MsgBox("답안이 전송 되었습니다.", MsgBoxStyle.Information, "전송")
    End Sub
End Class

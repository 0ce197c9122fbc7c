Imports System.ComponentModel
Imports System.IO
Imports System.Net

''' <summary>
''' Downloads the exam package into the tester folder, then opens the section intro.
''' </summary>
Public Class frmDown
    Inherits System.Windows.Forms.Form
    Friend lblDown As New Label With {.Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter}
    Friend WithEvents Down As New WebClient

    Private Sub frmDown_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Text = "NORBEVO NEAT"
        Size = New Size(400, 150)
        StartPosition = FormStartPosition.CenterScreen
        lblDown.Text = "시험 문제를 받고 있습니다. 잠시 기다려 주십시오."
        Controls.Add(lblDown)
        ' CreateDirectory leaves folders that already exist as they are, so files from earlier
        ' runs stay.
        Directory.CreateDirectory(pExSaveLocation)
        Directory.CreateDirectory(pExSaveOutput)
        ' The URL is joined by plain concatenation, so phttpAdd and pWebDir must carry their own
        ' trailing slashes, and the saved file keeps the name pWebFile.
        Down.DownloadFileAsync(New Uri(phttpAdd & pWebDir & pWebFile), pExSaveLocation & "\" & pWebFile)
    End Sub

    Private Sub Down_DownloadFileCompleted(ByVal sender As Object, ByVal e As AsyncCompletedEventArgs) Handles Down.DownloadFileCompleted
        ' A failed download returns to the login form. Otherwise pNorbevoKind chooses between the
        ' frmTestNeat and frmTestPrev forms, and pReTest chooses the retest form within that pair.
        If e.Error IsNot Nothing Then
            MsgBox("시험 문제를 받지 못하였습니다. " & e.Error.Message, MsgBoxStyle.Exclamation, "오류")
            frmLogin.Show()
        ElseIf pNorbevoKind = "NORBEVO" Then
            If pReTest Then frmTestNeatRe.Show() Else frmTestNeat1.Show()
        Else
            If pReTest Then frmTestPrevRe.Show() Else frmTestPrev1.Show()
        End If
        ' This form closes after each of the three outcomes.
        Close()
    End Sub
End Class

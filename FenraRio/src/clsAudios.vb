Public Class clsAudios

    '-- 녹음한 wav 를 mp3 로 변환 (변환 프로그램이 끝날 때까지 기다린다)
    Public Sub mp3Save(ByVal wavPath As String, ByVal mp3Path As String)
        Dim vConvert As String = pMP3Convert
        If pOS64 = True Then vConvert = pMP3Convert64
        Process.Start(pExProgram & "\" & vConvert, """" & wavPath & """ """ & mp3Path & """").WaitForExit()
    End Sub

End Class

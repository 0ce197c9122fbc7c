Namespace My

    Partial Friend Class MyApplication

        '-- 서버 주소와 폴더는 설정(app.config)에서, 상대 경로는 프로그램 폴더 기준
        Private Sub MyApplication_Startup(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) Handles Me.Startup
            phttpAdd = My.Settings.phttpAdd
            ' Path.Combine returns the second path unchanged when it is already rooted, so only
            ' relative settings end up under the program folder.
            pExSaveLocation = IO.Path.Combine(Windows.Forms.Application.StartupPath, My.Settings.pExSaveLocation)
            pExSaveOutput = IO.Path.Combine(Windows.Forms.Application.StartupPath, My.Settings.pExSaveOutput)
            pExProgram = IO.Path.Combine(Windows.Forms.Application.StartupPath, My.Settings.pExProgram)
            ' clsAudios.mp3Save reads pOS64 to choose pMP3Convert64 over pMP3Convert.
            pOS64 = Environment.Is64BitOperatingSystem
        End Sub

    End Class
End Namespace

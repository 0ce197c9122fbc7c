' Stand-in for NAudio's WaveIn (winmm.dll), a microphone that can't be had here. It "records" the WAV
' file named by the environment variable FENRARIO_MIC (silence where none is named), converted to the
' WaveFormat set, and raises DataAvailable on the form's thread about ten times a second.
Imports NAudio.Wave
Imports NAudio.Wave.SampleProviders

Namespace NAudio.Wave
    Public Class WaveIn
        Implements IWaveIn

        Public Property WaveFormat As WaveFormat = New WaveFormat(8000, 16, 1) Implements IWaveIn.WaveFormat
        Public Event DataAvailable As EventHandler(Of WaveInEventArgs) Implements IWaveIn.DataAvailable
        Public Event RecordingStopped As EventHandler(Of StoppedEventArgs) Implements IWaveIn.RecordingStopped

        Private WithEvents tick As New Timer With {.Interval = 100}
        Private input As IWaveProvider

        Public Sub StartRecording() Implements IWaveIn.StartRecording
            Dim file As String = Environment.GetEnvironmentVariable("FENRARIO_MIC")
            If file <> "" AndAlso IO.File.Exists(file) Then
                Dim sp As ISampleProvider = New WaveFileReader(file).ToSampleProvider()
                If sp.WaveFormat.Channels = 1 And WaveFormat.Channels = 2 Then sp = New MonoToStereoSampleProvider(sp)
                If sp.WaveFormat.Channels = 2 And WaveFormat.Channels = 1 Then sp = New StereoToMonoSampleProvider(sp)
                If sp.WaveFormat.SampleRate <> WaveFormat.SampleRate Then sp = New WdlResamplingSampleProvider(sp, WaveFormat.SampleRate)
                input = New SampleToWaveProvider16(sp)
            End If
            tick.Start()
        End Sub

        Private Sub tick_Tick(sender As Object, e As EventArgs) Handles tick.Tick
            Dim buffer(WaveFormat.AverageBytesPerSecond \ 10 \ WaveFormat.BlockAlign * WaveFormat.BlockAlign - 1) As Byte
            If input IsNot Nothing Then input.Read(buffer, 0, buffer.Length)
            RaiseEvent DataAvailable(Me, New WaveInEventArgs(buffer, buffer.Length))
        End Sub

        Public Sub StopRecording() Implements IWaveIn.StopRecording
            tick.Stop()
            RaiseEvent RecordingStopped(Me, New StoppedEventArgs())
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            tick.Dispose()
        End Sub
    End Class
End Namespace

Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives the forms as a person would: clicks, waits with the message loop running, and answers the
''' message boxes that the code shows, keeping their texts.
''' </summary>
Public Module Ui
    Public Shown As New List(Of String)

    Private WithEvents answer As New Timer With {.Interval = 50, .Enabled = True}

    Private Sub answer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles answer.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If f.GetType().Name = "MessageBoxForm" Then
                Shown.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                f.Close()
            End If
        Next
    End Sub

    Public Sub Click(ByVal c As Control)
        c.GetType().GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {EventArgs.Empty})
    End Sub

    ''' <summary>Runs the message loop until done is True or the seconds run out.</summary>
    Public Function WaitFor(ByVal done As Func(Of Boolean), Optional ByVal seconds As Integer = 20) As Boolean
        Dim until As Date = Date.Now.AddSeconds(seconds)
        Do Until done()
            If Date.Now > until Then Return False
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        Loop
        Return True
    End Function
End Module

''' <summary>The stand-in exam server, started once in the test process, and folders of a test's own.</summary>
Public Module Server
    Public ReadOnly Address As String = Start()

    Private Function Start() As String
        Dim t As New Threading.Thread(Sub() ExamServer.ExamServer.Main({"8124"})) With {.IsBackground = True}
        t.Start()
        Threading.Thread.Sleep(500)
        Return "http://127.0.0.1:8124/"
    End Function

    ''' <summary>Points the client at the server and at tester and output folders that don't exist yet: the program makes them.</summary>
    Public Sub UseNewFolders()
        FenraRio.phttpAdd = Address
        Dim root As String = Path.Combine(Path.GetTempPath(), "fenrario-" & Guid.NewGuid().ToString("N"))
        FenraRio.pExSaveLocation = Path.Combine(root, "tester")
        FenraRio.pExSaveOutput = Path.Combine(root, "output")
        FenraRio.pExProgram = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "program")
    End Sub
End Module

''' <summary>Closes every form a test left open, so that none is finalized with its browser engine.</summary>
Public MustInherit Class FormTest
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            f.Close()
        Next
        WaitFor(Function() Application.OpenForms.Count = 0, 5)
    End Sub
End Class

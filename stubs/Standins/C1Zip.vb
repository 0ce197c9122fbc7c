' Replacement for ComponentOne's C1.C1Zip (not served): the members the client calls, handing the
' work on to SharpZipLib with the password applied.
Imports ICSharpCode.SharpZipLib.Zip

Namespace C1.C1Zip
    Public Class C1ZipFile
        Private zip As ZipFile
        Public Entries As C1ZipEntryCollection

        Public Sub Open(ByVal fileName As String)
            zip = New ZipFile(New MemoryStream(File.ReadAllBytes(fileName)))
            Entries = New C1ZipEntryCollection(zip)
        End Sub

        Public Sub Close()
            If zip IsNot Nothing Then zip.Close()
        End Sub

        ''' <summary>
        ''' Write-only here, and setting it before Open fails because zip is still Nothing; the
        ''' ComponentOne property can also be read.
        ''' </summary>
        Public WriteOnly Property Password As String
            Set(ByVal value As String)
                zip.Password = value
            End Set
        End Property
    End Class

    Public Class C1ZipEntry
        Public FileName As String
        Public SizeUncompressed As Long
    End Class

    Public Class C1ZipEntryCollection
        Implements IEnumerable(Of C1ZipEntry)
        Private zip As ZipFile

        Public Sub New(ByVal zip As ZipFile)
            Me.zip = zip
        End Sub

        Public Sub Extract(ByVal name As String, ByVal destination As String)
            Using s As Stream = zip.GetInputStream(zip.GetEntry(name)), f As FileStream = File.Create(destination)
                s.CopyTo(f)
            End Using
        End Sub

        Public Function GetEnumerator() As IEnumerator(Of C1ZipEntry) Implements IEnumerable(Of C1ZipEntry).GetEnumerator
            Dim list As New List(Of C1ZipEntry)
            For Each e As ZipEntry In zip
                list.Add(New C1ZipEntry With {.FileName = e.Name, .SizeUncompressed = e.Size})
            Next
            Return list.GetEnumerator()
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class
End Namespace

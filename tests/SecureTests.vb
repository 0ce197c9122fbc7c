Imports securecode

Public Class SecureTests
    Const CerCode As String = "@$#1qaz"

    <Fact>
    Public Sub TextComesBackUnderTheCertificationCodeOnly()
        Dim s As New clsSecure
        ' The same number, 101, goes to both calls. With any code other than CerCode both calls
        ' return "".
        Dim enc As String = s.secInCode(101, "<p>시험 Reading</p>", CerCode)
        Assert.NotEqual("", enc)
        Assert.Equal("<p>시험 Reading</p>", s.secDeCode(101, enc, CerCode))
        Assert.Equal("", s.secInCode(101, "x", "wrong"))
        Assert.Equal("", s.secDeCode(101, enc, "wrong"))
    End Sub

    <Fact>
    Public Sub FileScrambledAndUnscrambledComesBackByteForByte()
        Dim s As New clsSecure
        Dim f As String = Path.GetTempFileName()
        ' 3001 random bytes (indexes 0 to 3000), with a fixed seed so every run uses the same
        ' data.
        Dim data(3000) As Byte
        Call New Random(1).NextBytes(data)
        File.WriteAllBytes(f, data)
        Assert.True(s.FileIncode(f))
        Assert.NotEqual(data, File.ReadAllBytes(f))
        Assert.True(s.FileDecode(f))
        Assert.Equal(data, File.ReadAllBytes(f))
        ' Both calls are expected to return False for this 64-byte file.
        File.WriteAllBytes(f, New Byte(63) {})
        Assert.False(s.FileIncode(f))
        Assert.False(s.FileDecode(f))
        File.Delete(f)
    End Sub
End Class

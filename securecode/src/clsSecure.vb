Imports System.Security.Cryptography
Imports System.IO
Imports System.Text

''' <summary>
''' Provides two reversible transforms: Rijndael encryption of strings to Base64 and back, and an
''' in-place scramble of a file's two ends. The public string methods compare a caller code with a
''' fixed field before calling private helpers. Both helpers derive key and IV from PassCode joined
''' with the integer argument, so decoding needs the same integer that was used to encode. The file
''' methods read the whole file, swap and reverse its leading and trailing blocks, and rewrite it.
''' Because that swap undoes itself, FileIncode and FileDecode run identical steps.
''' </summary>
Public Class clsSecure
    Dim CerCode As String = "@$#1qaz"
    Dim PassCode As String = "$%^"
    Public Function secInCode(ByVal vint As Integer, ByVal vstr As String, ByVal vcCode As String) As String
        ' A wrong caller code returns an empty string, the same result as empty input, so callers
        ' cannot tell the two cases apart.
        If vcCode <> CerCode Then Return ""
        If vstr <> "" Then
            Return inSec1(vint, vstr)
        Else
            Return ""
        End If
    End Function
    Public Function secDeCode(ByVal vint As Integer, ByVal vstr As String, ByVal vcCode As String) As String
        ' Exceptions from deSec1, such as for bad Base64 or a different vint, propagate to the
        ' caller, because nothing here catches them.
        If vcCode <> CerCode Then Return ""
        If vstr <> "" Then
            Return deSec1(vint, vstr)
        Else
            Return ""
        End If
    End Function
    Private Function inSec1(ByVal vint As Integer, ByVal vcode As String) As String
        ' vint is appended as decimal text, so 42 gives PassCode followed by "42"; deSec1 must
        ' build the same string.
        Dim password As String = PassCode & vint
        Dim rijndael As New RijndaelManaged
        Dim plaintext As Byte() = System.Text.Encoding.Unicode.GetBytes(vcode)
        ' The salt is just the ASCII digits of the password length, so it changes with how many
        ' digits vint has, not with its value.
        Dim salttext() As Byte = System.Text.Encoding.ASCII.GetBytes(password.Length.ToString)
        Dim derivedPassword As New PasswordDeriveBytes(password, salttext)
        ' The two GetBytes calls continue one derived stream, giving a 32-byte key and then a
        ' separate 16-byte IV that matches the default 128-bit block; deSec1 must request them in
        ' the same order.
        Dim encryptor As ICryptoTransform = rijndael.CreateEncryptor(derivedPassword.GetBytes(32), derivedPassword.GetBytes(16))
        Dim memoryStream As New MemoryStream()
        Dim cryptoStream As New CryptoStream(memoryStream, encryptor, CryptoStreamMode.Write)

        cryptoStream.Write(plaintext, 0, plaintext.Length)
        ' Writes the padded final block; without this call, ToArray would lack the last ciphertext
        ' block.
        cryptoStream.FlushFinalBlock()

        Dim ciphertext() As Byte = memoryStream.ToArray

        memoryStream.Close()
        cryptoStream.Close()

        Return Convert.ToBase64String(ciphertext)
    End Function
    Private Function deSec1(ByVal vint As Integer, ByVal vcode As String) As String
        Dim password As String = PassCode & vint
        Dim rijndael As New RijndaelManaged
        ' Throws FormatException for text that is not valid Base64.
        Dim ciphertext As Byte() = Convert.FromBase64String(vcode)
        Dim salttext() As Byte = System.Text.Encoding.ASCII.GetBytes(password.Length.ToString)
        Dim derivedPassword As New PasswordDeriveBytes(password, salttext)
        Dim decryptor As ICryptoTransform = rijndael.CreateDecryptor(derivedPassword.GetBytes(32), derivedPassword.GetBytes(16))
        Dim memoryStream As New MemoryStream(ciphertext)
        Dim cryptoStream As New CryptoStream(memoryStream, decryptor, CryptoStreamMode.Read)
        ' VB sizes arrays by upper bound, so this buffer holds ciphertext.Length + 1 bytes; with
        ' padding, plaintext is never longer than ciphertext.
        Dim plaintextBytes(ciphertext.Length) As Byte
        Dim decryptedByteCount As Integer = cryptoStream.Read(plaintextBytes, 0, plaintextBytes.Length)
        memoryStream.Close()
        cryptoStream.Close()
        ' decryptedByteCount cuts off the unused end of the buffer.
        Return Encoding.Unicode.GetString(plaintextBytes, 0, decryptedByteCount)
    End Function
    Public Function FileIncode(ByVal filename As String) As Boolean
        If IO.File.Exists(filename) = False Then Return False
        Dim fileinfo As New IO.FileInfo(filename)
        Dim readlength As Integer
        ' The block sizes keep head and tail from overlapping: over 2048 bytes fits two 1024-byte
        ' blocks, and over 64 bytes fits two 32-byte blocks; smaller files stay unchanged and
        ' return False.
        If fileinfo.Length > 2048 Then
            readlength = 1024
        ElseIf fileinfo.Length > 64 Then
            readlength = 32
        Else
            Return False
        End If
        Dim head(readlength - 1) As Byte
        Dim tail(readlength - 1) As Byte
        Try
            Dim fs As New IO.FileStream(filename, IO.FileMode.Open)
            Dim br As New IO.BinaryReader(fs)
            Dim intotal() As Byte = br.ReadBytes(fs.Length)
            Dim i As Integer
            For i = 0 To (readlength - 1)
                head(i) = intotal(i)
            Next
            For i = 0 To (readlength - 1)
                tail(i) = intotal(intotal.Length - i - 1)
            Next
            ' Each end is copied in reverse: with readlength 32 in a 100-byte file, byte 0 moves
            ' to position 99 and byte 99 to position 0, so a second pass restores the file.
            For i = 0 To (readlength - 1)
                intotal(intotal.Length - i - 1) = head(i)
            Next
            For i = 0 To (readlength - 1)
                intotal(i) = tail(i)
            Next
            ' The read handle is closed before FileMode.Create reopens and truncates the same
            ' file.
            br.Close()
            fs.Close()
            Dim newfs As New IO.FileStream(filename, IO.FileMode.Create)
            Dim newbw As New IO.BinaryWriter(newfs)
            newbw.Write(intotal)
            newbw.Flush()
            newbw.Close()
            newfs.Close()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Same steps as FileIncode; because the swap is its own inverse, each method undoes the other.
    ''' </summary>
    Public Function FileDecode(ByVal filename As String) As Boolean
        If IO.File.Exists(filename) = False Then Return False
        Dim fileinfo As New IO.FileInfo(filename)
        Dim readlength As Integer
        If fileinfo.Length > 2048 Then
            readlength = 1024
        ElseIf fileinfo.Length > 64 Then
            readlength = 32
        Else
            Return False
        End If
        Dim head(readlength - 1) As Byte
        Dim tail(readlength - 1) As Byte
        Try
            Dim fs As New IO.FileStream(filename, IO.FileMode.Open)
            Dim br As New IO.BinaryReader(fs)
            Dim intotal() As Byte = br.ReadBytes(fs.Length)
            Dim i As Integer
            For i = 0 To (readlength - 1)
                head(i) = intotal(i)
            Next
            For i = 0 To (readlength - 1)
                tail(i) = intotal(intotal.Length - i - 1)
            Next
            For i = 0 To (readlength - 1)
                intotal(intotal.Length - i - 1) = head(i)
            Next
            For i = 0 To (readlength - 1)
                intotal(i) = tail(i)
            Next
            br.Close()
            fs.Close()
            Dim newfs As New IO.FileStream(filename, IO.FileMode.Create)
            Dim newbw As New IO.BinaryWriter(newfs)
            newbw.Write(intotal)
            newbw.Flush()
            newbw.Close()
            newfs.Close()
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
End Class

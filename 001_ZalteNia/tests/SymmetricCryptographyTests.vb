Imports Xunit

Public Class SymmetricCryptographyTests

    ''' <summary>
    ''' xUnit creates a new instance of this class for each test, so each test gets its own Rijndael
    ''' object.
    ''' </summary>
    Private ReadOnly rijndael As New ZalteNia.SymmetricCryptography.Rijndael()

    Private Shared Function TempFile() As String
        ' A new GUID for each call keeps every test's cipher file apart in the shared temp folder.
        Return IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString() & ".enc")
    End Function

    <Fact>
    Public Sub EncryptFile_WritesCipherTextThatTheKeyAndIVOfThePasswordDecrypt()
        Dim file As String = TempFile()
        Assert.Equal("OK", rijndael.EncryptFile("Meet me at noon", file, "pa55word"))
        Dim cipher As Byte() = IO.File.ReadAllBytes(file)
        ' The 15-character text is expected to come out as exactly 16 bytes of cipher text, so a
        ' change of block size or padding in the library fails here.
        Assert.Equal(16, cipher.Length)
        Assert.NotEqual("Meet me at noon", Text.Encoding.ASCII.GetString(cipher))
        ' This assertion holds only if CreateKey and CreateIV give, from the password alone, the
        ' same key and IV that EncryptFile used.
        Dim key As Byte() = ZalteNia.SymmetricCryptography.CreateKey("pa55word")
        Dim iv As Byte() = ZalteNia.SymmetricCryptography.CreateIV("pa55word")
        Assert.Equal("Meet me at noon", ZalteNia.SymmetricCryptography.DecryptFileToString(file, key, iv))
    End Sub

    <Fact>
    Public Sub DecryptFile_GivesBackTheTextEncryptedWithTheSamePassword()
        Dim file As String = TempFile()
        Dim key As Byte() = ZalteNia.SymmetricCryptography.CreateKey("pa55word")
        Dim iv As Byte() = ZalteNia.SymmetricCryptography.CreateIV("pa55word")
        ' é and € are outside ASCII and the text spans more than one block, so the round trip
        ' checks both the text encoding and multi-block decryption.
        Assert.Equal("OK", ZalteNia.SymmetricCryptography.EncryptStringToFile("Longer than one block: perché costa 5 €", file, key, iv))
        Assert.Equal("Longer than one block: perché costa 5 €", rijndael.DecryptFile(file, "pa55word"))
    End Sub

    <Fact>
    Public Sub DecryptFile_WithAWrongPasswordOrAMissingFile_GivesItsMessage()
        Dim file As String = TempFile()
        rijndael.EncryptFile("secret", file, "right")
        ' DecryptFile reports failures by returning these messages instead of throwing, and the
        ' test compares them character for character.
        Assert.Equal("Please check to make sure that you entered the correct password.", rijndael.DecryptFile(file, "wrong"))
        ' A fresh GUID name that was never written gives a file that does not exist.
        Assert.Equal("Please check to make sure the path and filenameare correct and if the file exists.", rijndael.DecryptFile(TempFile(), "right"))
    End Sub

    <Fact>
    Public Sub EncryptFileFromBytes_WritesCipherTextThatDecryptsToTheBytes()
        Dim file As String = TempFile()
        Dim data As Byte() = {0, 1, 2, 254, 255, 10, 13}
        Assert.Equal("OK", rijndael.EncryptFileFromBytes(data, file, "bytes"))
        Assert.NotEqual(data, IO.File.ReadAllBytes(file))
        Dim key As Byte() = ZalteNia.SymmetricCryptography.CreateKey("bytes")
        Dim iv As Byte() = ZalteNia.SymmetricCryptography.CreateIV("bytes")
        Assert.Equal(data, ZalteNia.SymmetricCryptography.DecryptFileToBytes(file, key, iv))
    End Sub

    <Fact>
    Public Sub DecryptFileFromBytes_GivesBackTheBytes_AndNothingForAWrongPassword()
        Dim file As String = TempFile()
        ' In VB, data(5000) declares an upper bound, so the array holds 5001 bytes whose values
        ' cycle 0 to 255, about 19.5 times.
        Dim data(5000) As Byte
        For i As Integer = 0 To data.Length - 1
            data(i) = CByte(i Mod 256)
        Next
        Dim key As Byte() = ZalteNia.SymmetricCryptography.CreateKey("bytes")
        Dim iv As Byte() = ZalteNia.SymmetricCryptography.CreateIV("bytes")
        Assert.Equal("OK", ZalteNia.SymmetricCryptography.EncryptBytesToFile(data, file, key, iv))
        Assert.Equal(data, rijndael.DecryptFileFromBytes(file, "bytes"))
        ' Unlike DecryptFile, which returns a message, the byte form gives Nothing for a wrong
        ' password.
        Assert.Null(rijndael.DecryptFileFromBytes(file, "other"))
    End Sub

    <Fact>
    Public Sub ByteArrayToString_JoinsTheNumbersWithSpaces()
        ' The decimal values are joined by single spaces, with no space at either end.
        Assert.Equal("7 0 255", ZalteNia.SymmetricCryptography.byteArrayToString(New Byte() {7, 0, 255}))
    End Sub

End Class

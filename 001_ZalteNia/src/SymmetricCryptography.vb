Imports System.Security.Cryptography
Imports System.Text
Imports System.IO

''' <summary>
''' Encrypts text or bytes into a file, and decrypts such a file back into text or bytes, with
''' RijndaelManaged. The 256-bit key and 128-bit IV are cut from one SHA-512 digest of a password by
''' CreateKey and CreateIV. The nested Rijndael class is the password-based entry point: each of its
''' methods derives the key and IV, then calls the matching shared Encrypt or Decrypt function, so
''' one password always yields the same key and IV. The file and memory streams live in Shared
''' fields that every call reassigns and that the Catch blocks close on failure. Errors come back as
''' return values: "OK" or a message from the encrypt functions, text or a message from
''' DecryptFileToString, and Nothing from DecryptFileToBytes.
''' </summary>
Public Class SymmetricCryptography


    Private Shared strFileToEncrypt As String
    Private Shared strFileToDecrypt As String

    Private Shared strOutputEncrypt As String
    Private Shared strOutputDecrypt As String

    ''' <summary>
    ''' The streams are held here rather than as locals so the Catch blocks can close whichever one
    ''' was opened before the failure.
    ''' </summary>
    Private Shared fsInput As FileStream
    Private Shared fsOutput As FileStream

    Private Shared msInput As MemoryStream
    Private Shared msOutput As MemoryStream

    Public Enum CryptoAction
        ActionEncrypt = 1
        ActionDecrypt = 2
    End Enum


    ''' <summary>
    ''' Turns each password character into one byte, hashes those bytes with SHA-512 and keeps the
    ''' first 32 of the 64 digest bytes as the key; an empty password gives a zero-length array
    ''' (upper bound -1) that is still hashed.
    ''' </summary>
    Public Shared Function CreateKey(ByVal strPassword As String) As Byte()
        'Convert strPassword to an array and store in chrData.
        Dim chrData() As Char = strPassword.ToCharArray
        'Use intLength to get strPassword size.
        Dim intLength As Integer = chrData.GetUpperBound(0)
        'Declare bytDataToHash and make it the same size as chrData.
        Dim bytDataToHash((intLength)) As  Byte

        'Use For Next to convert and store chrData into bytDataToHash.
        Dim i As Integer
        For i = 0 To chrData.GetUpperBound(0)
            ' Asc returns the character's code in the current ANSI code page; a code above 255
            ' makes CType throw OverflowException, which only the Rijndael wrappers catch.
            bytDataToHash(i) = CType(Asc(chrData(i)), Byte)
        Next

        'Declare what hash to use.
        Dim SHA512 As New System.Security.Cryptography.SHA512Managed
        'Declare bytResult, Hash bytDataToHash and store it in bytResult.
        Dim bytResult As Byte() = SHA512.ComputeHash(bytDataToHash)

        'Declare bytKey(31).  It will hold 256 bits.
        Dim bytKey(31) As Byte

        'Use For Next to put a specific size (256 bits) of 
        'bytResult into bytKey. The 0 To 31 will put the first 256 bits
        'of 512 bits into bytKey.
        Dim j As Integer
        ' Bytes 0 to 31 here, and 32 to 47 in CreateIV, are disjoint slices of the same digest, so
        ' the key and IV never share bytes.
        For j = 0 To 31
            bytKey(j) = bytResult(j)
        Next

        Return bytKey 'Return the key.
    End Function

    ''' <summary>
    ''' Repeats CreateKey's conversion and hash, so the same password gives the same digest, and
    ''' takes bytes 32 to 47 as the 16-byte IV that matches Rijndael's default 128-bit block.
    ''' </summary>
    Public Shared Function CreateIV(ByVal strPassword As String) As Byte()
        'Convert strPassword to an array and store in chrData.
        Dim chrData() As Char = strPassword.ToCharArray
        'Use intLength to get strPassword size.
        Dim intLength As Integer = chrData.GetUpperBound(0)
        'Declare bytDataToHash and make it the same size as chrData.
        Dim bytDataToHash((intLength)) As Byte

        'Use For Next to convert and store chrData into bytDataToHash.
        Dim i As Integer
        For i = 0 To chrData.GetUpperBound(0)
            bytDataToHash(i) = CType(Asc(chrData(i)), Byte)
        Next

        'Declare what hash to use.
        Dim SHA512 As New System.Security.Cryptography.SHA512Managed
        'Declare bytResult, Hash bytDataToHash and store it in bytResult.
        Dim bytResult As Byte() = SHA512.ComputeHash(bytDataToHash)

        'Declare bytIV(15).  It will hold 128 bits.
        Dim bytIV(15) As Byte

        'Use For Next to put a specific size (128 bits) of
        'bytResult into bytIV.
        'The 32 To 47 will put the next 128 bits into bytIV.
        Dim j As Integer
        For j = 32 To 47
            ' The index shift maps digest byte 32 to bytIV(0) and byte 47 to bytIV(15).
            bytIV(j - 32) = bytResult(j)
        Next

        Return bytIV 'Return the IV.
    End Function

    ''' <summary>
    ''' Encodes the string as UTF-8, which DecryptFileToString reads back through StreamReader's
    ''' default UTF-8 decoding.
    ''' </summary>
    Public Shared Function EncryptStringToFile(ByVal strToEncrypt As String, ByVal strOutputFile As String, ByVal bytKey As Byte(), ByVal bytIV As Byte()) As String
        Try
            Dim bytBuffer() As Byte = Encoding.UTF8.GetBytes(strToEncrypt)
            msInput = New MemoryStream(bytBuffer)
            fsOutput = New FileStream(strOutputFile, FileMode.OpenOrCreate, FileAccess.Write)
            ' OpenOrCreate keeps old content, so truncating here stops a shorter ciphertext from
            ' leaving stale bytes of an earlier, longer file.
            fsOutput.SetLength(0)
            ' The array has 4097 elements (upper bound 4096), but each Read fills at most the
            ' first 4096.
            Dim bytBuffer2(4096) As Byte
            Dim intRead As Integer
            Dim lngLimit As Long = 0
            Dim lngTotal As Long = msInput.Length
            Dim Rijndael As RijndaelManaged = New RijndaelManaged()
            Dim objStream As CryptoStream = New CryptoStream(fsOutput, Rijndael.CreateEncryptor(bytKey, bytIV), _
                CryptoStreamMode.Write)
            ' Reads blocks of up to 4096 bytes until the running count reaches the input length;
            ' for example, 10000 bytes take reads of 4096, 4096 and 1808.
            While (lngLimit < lngTotal)
                intRead = msInput.Read(bytBuffer2, 0, 4096)
                objStream.Write(bytBuffer2, 0, intRead)
                lngLimit = (lngLimit + intRead)
            End While
            ' Closing the CryptoStream writes the final padded block and also closes fsOutput;
            ' without it the file would lack its last block. With the default PKCS7 padding a
            ' 10-byte input gives a 16-byte file and a 16-byte input gives 32 bytes.
            objStream.Close()
            msInput.Close()
            fsOutput.Close()
            Return "OK"
        Catch ex As System.Exception
            ' Err.Number 53 is Visual Basic's file-not-found code, set from the caught exception.
            If Err.Number = 53 Then
                Return "Please check to make sure the path and filenameare correct and if the file exists."
            End If
            ' The ?. operator skips a stream that is still Nothing because the failure came before
            ' it was created.
            msInput?.Close()
            fsOutput?.Close()
            Return ex.ToString

        End Try
    End Function

    ''' <summary>
    ''' Same flow as EncryptStringToFile, but it takes the plaintext bytes directly, so no text
    ''' encoding is involved.
    ''' </summary>
    Public Shared Function EncryptBytesToFile(ByVal bytToEncrypt As Byte(), ByVal strOutputFile As String, ByVal bytKey As Byte(), ByVal bytIV As Byte()) As String
        Try
            msInput = New MemoryStream(bytToEncrypt)
            fsOutput = New FileStream(strOutputFile, FileMode.OpenOrCreate, FileAccess.Write)
            fsOutput.SetLength(0)
            Dim bytBuffer2(4096) As Byte
            Dim intRead As Integer
            Dim lngLimit As Long = 0
            Dim lngTotal As Long = msInput.Length
            Dim Rijndael As RijndaelManaged = New RijndaelManaged()
            Dim objStream As CryptoStream = New CryptoStream(fsOutput, Rijndael.CreateEncryptor(bytKey, bytIV), _
                CryptoStreamMode.Write)
            While (lngLimit < lngTotal)
                intRead = msInput.Read(bytBuffer2, 0, 4096)
                objStream.Write(bytBuffer2, 0, intRead)
                lngLimit = (lngLimit + intRead)
            End While
            objStream.Close()
            msInput.Close()
            fsOutput.Close()
            Return "OK"
        Catch ex As System.Exception
            If Err.Number = 53 Then
                Return "Please check to make sure the path and filenameare correct and if the file exists."
            End If
            msInput?.Close()
            fsOutput?.Close()
            Return ex.ToString

        End Try
    End Function

    ''' <summary>
    ''' Converts a string to a byte array.
    ''' </summary>
    ''' <param name="str">Converts a string to a byte array.</param>
    ''' <returns>The string as a byte array</returns>
    Public Shared Function stringToByteArray(ByVal str As String) As Byte()
            ' Gives one byte per character, so "AB" becomes {65, 66}; an empty string yields a
            ' zero-length array, and Convert.ToByte throws OverflowException for any character
            ' above 255.
            Dim tempBytes(str.Length - 1) As Byte

            Dim myIterator As Integer
            For myIterator = 0 To str.Length - 1
                tempBytes(myIterator) = Convert.ToByte(str(myIterator))
            Next

            Return tempBytes
    End Function

    ''' <summary>
    ''' Decrypts the whole file into memory; a wrong key or IV usually surfaces as a padding error
    ''' when objStream closes, which the Catch turns into the password message.
    ''' </summary>
    Public Shared Function DecryptFileToString(ByVal strInputFile As String, ByVal bytKey As Byte(), ByVal bytIV As Byte()) As String
        Try
            fsInput = New FileStream(strInputFile, FileMode.Open, FileAccess.Read)
            msOutput = New MemoryStream()
            Dim bytBuffer(4096) As Byte
            Dim lngLimit As Long = 0
            Dim lngTotal As Long = fsInput.Length
            Dim Rijndael As RijndaelManaged = New RijndaelManaged()
            Dim objStream As CryptoStream = New CryptoStream(msOutput, Rijndael.CreateDecryptor(bytKey, bytIV), _
                CryptoStreamMode.Write)
            Dim intRead As Integer
            While (lngLimit < lngTotal)
                intRead = fsInput.Read(bytBuffer, 0, 4096)
                objStream.Write(bytBuffer, 0, intRead)
                lngLimit = (lngLimit + intRead)
            End While
            ' Close processes the final block and strips the padding, so this is where most
            ' wrong-password failures throw.
            objStream.Close()
            fsInput.Close()
            msOutput.Close()
            ' ToArray works on a closed MemoryStream, so the decrypted bytes are still available
            ' after the Close calls above.
            Return New StreamReader(New MemoryStream(msOutput.ToArray())).ReadToEnd()
        Catch ex As System.Exception
            If Err.Number = 53 Then
                Return "Please check to make sure the path and filenameare correct and if the file exists."
            End If
            fsInput?.Close()
            msOutput?.Close()
            ' Every exception other than file-not-found ends here, so this message covers padding
            ' errors as well as other I/O failures.
            Return "Please check to make sure that you entered the correct password."
        End Try
    End Function


    ''' <summary>
    ''' Byte counterpart of DecryptFileToString; every failure, file-not-found included, returns
    ''' Nothing, so callers must check for Nothing before using the result.
    ''' </summary>
    Public Shared Function DecryptFileToBytes(ByVal strInputFile As String, ByVal bytKey As Byte(), ByVal bytIV As Byte()) As Byte()
        Try
            fsInput = New FileStream(strInputFile, FileMode.Open, FileAccess.Read)
            msOutput = New MemoryStream()
            Dim bytBuffer(4096) As Byte
            Dim lngLimit As Long = 0
            Dim lngTotal As Long = fsInput.Length
            Dim Rijndael As RijndaelManaged = New RijndaelManaged()
            Dim objStream As CryptoStream = New CryptoStream(msOutput, Rijndael.CreateDecryptor(bytKey, bytIV), _
                CryptoStreamMode.Write)
            Dim intRead As Integer
            While (lngLimit < lngTotal)
                intRead = fsInput.Read(bytBuffer, 0, 4096)
                objStream.Write(bytBuffer, 0, intRead)
                lngLimit = (lngLimit + intRead)
            End While
            objStream.Close()
            fsInput.Close()
            msOutput.Close()
            Return msOutput.ToArray()
        Catch ex As System.Exception
            If Err.Number = 53 Then
                Return Nothing
            End If
            fsInput?.Close()
            msOutput?.Close()
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Writes each byte's value to the console and builds a space-separated decimal string, so {65,
    ''' 66, 67} gives "65 66 67"; an empty array gives "".
    ''' </summary>
    Public Shared Function byteArrayToString(ByVal b As Byte()) As String
        Dim myBuilder As New System.Text.StringBuilder
        Dim myIterator As Integer
        For myIterator = 0 To (b.Length - 1)
            System.Console.WriteLine(CInt(b(myIterator)))
            'Append each element to string with delimiter of a space
            If myIterator <> (b.Length - 1) Then
                myBuilder.Append(b(myIterator) & " ")
            Else
                myBuilder.Append(b(myIterator))
            End If
        Next
        Return myBuilder.ToString
    End Function





    ''' <summary>
    ''' Instance wrapper that takes a password instead of a key and IV; each method derives both
    ''' with CreateKey and CreateIV, so encrypting and decrypting with the same password pair up.
    ''' </summary>
    Public Class Rijndael


        Public Function EncryptFile(ByVal StringToEncrypt As String, ByVal DestinationPath As String, ByVal Psw As String) As String
            Try
                ' This Catch mostly sees failures from key derivation, such as a Nothing password
                ' or a character CreateKey cannot convert, because EncryptStringToFile catches its
                ' own errors.
                Dim bytKey As Byte() = CreateKey(Psw)
                Dim bytIV As Byte() = CreateIV(Psw)
                Return EncryptStringToFile(StringToEncrypt, DestinationPath, bytKey, bytIV)
            Catch ex As System.Exception
                Return ex.ToString
            End Try

        End Function

        Public Function EncryptFileFromBytes(ByVal BytesToEncrypt As Byte(), ByVal DestinationPath As String, ByVal Psw As String) As String
            Try
                Dim bytKey As Byte() = CreateKey(Psw)
                Dim bytIV As Byte() = CreateIV(Psw)
                Return EncryptBytesToFile(BytesToEncrypt, DestinationPath, bytKey, bytIV)
            Catch ex As System.Exception
                Return ex.ToString
            End Try

        End Function


        ''' <summary>
        ''' Returns either the plaintext or one of DecryptFileToString's messages.
        ''' </summary>
        Public Function DecryptFile(ByVal SourcePath As String, ByVal Psw As String) As String
            Try
                Dim bytKey As Byte() = CreateKey(Psw)
                Dim bytIV As Byte() = CreateIV(Psw)
                Return DecryptFileToString(SourcePath, bytKey, bytIV)
            Catch ex As System.Exception
                Return ex.ToString
            End Try

        End Function

        Public Function DecryptFileFromBytes(ByVal SourcePath As String, ByVal Psw As String) As Byte()
            Try
                Dim bytKey As Byte() = CreateKey(Psw)
                Dim bytIV As Byte() = CreateIV(Psw)
                Return DecryptFileToBytes(SourcePath, bytKey, bytIV)
            Catch ex As System.Exception
                ' Returns Nothing just as DecryptFileToBytes does, so key-derivation failures and
                ' decryption failures look the same to the caller.
                Return Nothing
            End Try

        End Function

    End Class

End Class

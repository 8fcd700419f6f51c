' Encrypts a text to a file with a password, decrypts the file back and prints both.
' Usage: mono ZalteNiaExample.exe [text] [password] [file]
Module Program

    Sub Main(ByVal args As String())
        Dim text As String = If(args.Length > 0, args(0), "Hello from ZalteNia")
        Dim password As String = If(args.Length > 1, args(1), "my password")
        Dim file As String = If(args.Length > 2, args(2), IO.Path.Combine(IO.Path.GetTempPath(), "zaltenia-example.enc"))
        Dim rijndael As New ZalteNia.SymmetricCryptography.Rijndael()
        Console.WriteLine("Encrypting: " & text)
        Console.WriteLine("Result:     " & rijndael.EncryptFile(text, file, password) & " (" & file & ")")
        Console.WriteLine("Decrypted:  " & rijndael.DecryptFile(file, password))
    End Sub

End Module

' Calls a few operations of each MellaRio proxy and prints their answers.
' Start the web services stand-in first (see README): the proxies' URLs point at it.
Module Program

    Sub Main()
        Dim sms As New MellaRio.wsCALDETRO.CALDETRO()
        Console.WriteLine("CALDETRO at " & sms.Url)
        Console.WriteLine("  goSMS: " & sms.goSMS("key", "user", "password", "licence", "+39 0123 456789", "Back end", "Hello by SMS", False, "", False, 1))
        Console.WriteLine("  RestituisceDirectoryLavoro: " & sms.RestituisceDirectoryLavoro("key"))

        Dim registry As New MellaRio.wsGalviDor.ScriviDatiSoftwareRemoti()
        Console.WriteLine("ScriviDatiSoftwareRemoti at " & registry.Url)
        Console.WriteLine("  TestConnessione: " & registry.TestConnessione())
        ' TrasmettiDati takes 22 positional arguments, and their order must match the proxy's
        ' parameter list.
        Console.WriteLine("  TrasmettiDati: " & registry.TrasmettiDati("key", True, "remote key", "ExampleApp", Environment.MachineName, "Active", Date.Now, Environment.UserName, "Linux", "", 1, "Example Ltd", Date.Today, "Italy", "", "Milan", "", "", "", "", "", "1.0.0.0"))
        Console.WriteLine("  RestituisceNumeroSoftwarePerNomeSoftwareEPerStato(ExampleApp, Active): " & registry.RestituisceNumeroSoftwarePerNomeSoftwareEPerStato("key", "ExampleApp", "Active"))

        Dim files As New MellaRio.wsGalviDorSendMail.file_manager()
        ' strReturn is passed by reference: UploadFile fills it with the stored path, the next
        ' call reads that file from the data folder root, and the mail call then overwrites
        ' strReturn with its delivery text.
        Dim strReturn As String = Nothing
        Console.WriteLine("file_manager at " & files.Url)
        ' Operands of & are evaluated left to right, so the bracketed strReturn shows the value
        ' the call has just set.
        Console.WriteLine("  UploadFile: " & files.UploadFile("user", "password", "hello.txt", Text.Encoding.UTF8.GetBytes("Hello, file"), strReturn) & " (" & strReturn & ")")
        Console.WriteLine("  ReceiveKeysWebStream: " & files.ReceiveKeysWebStream("user", "password", "", "hello.txt"))
        Console.WriteLine("  SendEmailUploadedFileNoExistAttachment: " & files.SendEmailUploadedFileNoExistAttachment("user", "password", strReturn, "me@example.com", "you@example.com", "Hello", "Hello by e-mail") & " (" & strReturn & ")")
    End Sub

End Module

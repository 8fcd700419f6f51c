' Stand-in for the three SOAP web services that MellaRio's proxies call: CALDETRO (SMS gateway),
' dbSoftware.asmx (software registration) and file_manager (files and e-mail). It is not the real
' service: a small HttpListener server on this machine that answers SOAP 1.1 requests and keeps its
' data in a folder. No SMS or e-mail leaves the machine (SMS go to outbox.xml, mail to the pickup
' folder mail/), user names, passwords and keys are not checked, the banner licence answers False
' and the subscription checks always refuse.
' Usage: mono WebServicesStandIn.exe [prefix, default http://localhost:8731/] [data folder, default .]
Module Program

    Private ReadOnly soap As XNamespace = "http://schemas.xmlsoap.org/soap/envelope/"
    Private dataFolder As String

    Sub Main(ByVal args As String())
        Dim prefix As String = If(args.Length > 0, args(0), "http://localhost:8731/")
        dataFolder = IO.Path.GetFullPath(If(args.Length > 1, args(1), "."))
        Dim listener As New Net.HttpListener()
        listener.Prefixes.Add(prefix)
        listener.Start()
        Console.WriteLine("Web services stand-in listening on " & prefix & ", data in " & dataFolder)
        Do
            Handle(listener.GetContext())
        Loop
    End Sub

    Private Sub Handle(ByVal context As Net.HttpListenerContext)
        Dim reply As XElement
        Try
            Dim body As XElement = XElement.Load(context.Request.InputStream).Element(soap + "Body")
            reply = Answer(body.Elements().First())
        Catch ex As Exception
            context.Response.StatusCode = 500
            reply = New XElement(soap + "Fault", New XElement("faultcode", "soap:Server"), New XElement("faultstring", ex.Message), New XElement("detail"))
        End Try
        Dim envelope As New XElement(soap + "Envelope", New XAttribute(XNamespace.Xmlns + "soap", soap), New XElement(soap + "Body", reply))
        Dim bytes As Byte() = Text.Encoding.UTF8.GetBytes(envelope.ToString(SaveOptions.DisableFormatting))
        context.Response.ContentType = "text/xml; charset=utf-8"
        context.Response.OutputStream.Write(bytes, 0, bytes.Length)
        context.Response.Close()
    End Sub

    ' Computes the answer of one operation from its parameters, the child elements by name.
    Private Function Answer(ByVal op As XElement) As XElement
        Dim ns As XNamespace = op.Name.Namespace
        Dim arg = Function(name As String) CStr(op.Element(ns + name))
        Dim required = Function(name As String) As String
                           If String.IsNullOrEmpty(arg(name)) Then Throw New ArgumentException(name & " is required.")
                           Return arg(name)
                       End Function
        Dim reply = Function(result As Object, strReturn As String) As XElement
                        Dim response As New XElement(ns + (op.Name.LocalName & "Response"), New XElement(ns + (op.Name.LocalName & "Result"), result))
                        If strReturn IsNot Nothing Then response.Add(New XElement(ns + "strReturn", strReturn))
                        Return response
                    End Function
        Select Case op.Name.LocalName
            Case "goSMS"
                required("NrPhone") : required("SMSText")
                Append("outbox.xml", New XElement("sms", From name In {"NrPhone", "Sender", "SMSText", "FlashFormat", "EmailConfirmSend", "SplitMessage", "QualitaSMS"} Select New XElement(name, arg(name))))
                Return reply("Queued SMS to " & arg("NrPhone") & " from " & arg("Sender") & ": " & arg("SMSText"), Nothing)
            Case "RestituisceDirectoryLavoro"
                Return reply(dataFolder, Nothing)
            Case "TestConnessione"
                Return reply("Connected to " & ns.NamespaceName, Nothing)
            Case "TrasmettiDati"
                Return reply(Append("software.xml", New XElement(op)).Elements().Count() & " records stored", Nothing)
            Case "RestituisceNumeroSoftwarePerNomeSoftwareEPerStato"
                Dim records As XElement = Append("software.xml", Nothing)
                Return reply(records.Elements().Count(Function(r) CStr(r.Element(ns + "NomeSoftware")) = arg("NomeSoftware") AndAlso CStr(r.Element(ns + "Stato")) = arg("Stato")), Nothing)
            Case "RestituisceUltimaVersioneSoftwarePubblicataClickOnce"
                Dim manifest As XElement = XElement.Load(IO.Path.Combine(dataFolder, required("PathFisicoConNomeFileManifesto")))
                Return reply(manifest.DescendantsAndSelf().First(Function(e) e.Name.LocalName = "assemblyIdentity").Attribute("version").Value, Nothing)
            Case "RestituisceSeBannerAbilitatoInLicenzaPrimaria"
                Return reply(False, Nothing)
            Case "GestioneBanner"
                Return reply(Append("banner.xml", New XElement(op)).Elements().Count() & " banner events recorded", Nothing)
            Case "UploadFile", "SendNewKeysUploadedFile", "SendWebStreamUploadedFile"
                Dim stored As String = Store(arg)
                Return reply(If(op.Name.LocalName = "SendWebStreamUploadedFile", CObj(New IO.FileInfo(stored).Length & " bytes stored"), True), stored)
            Case "ReceiveKeysWebStream"
                Return reply(IO.File.ReadAllText(IO.Path.Combine(dataFolder, If(arg("SubDirectory"), ""), required("strFileNameDestination"))), Nothing)
            Case "SendEmailUploadedFile", "SendEmailUploadedFileNoSaveAttachment", "SendEmailUploadedFileNoExistAttachment"
                Using message As New Net.Mail.MailMessage(required("emailFROM"), required("emailTO"), arg("emailSUBJECT"), arg("emailBODY"))
                    If op.Name.LocalName = "SendEmailUploadedFile" Then
                        message.Attachments.Add(New Net.Mail.Attachment(Store(arg)))
                    ElseIf op.Name.LocalName = "SendEmailUploadedFileNoSaveAttachment" Then
                        message.Attachments.Add(New Net.Mail.Attachment(New IO.MemoryStream(Convert.FromBase64String(required("objFile"))), IO.Path.GetFileName(required("strFileName"))))
                    End If
                    Dim pickup As String = IO.Directory.CreateDirectory(IO.Path.Combine(dataFolder, "mail")).FullName
                    Dim client As New Net.Mail.SmtpClient("localhost") With {.DeliveryMethod = Net.Mail.SmtpDeliveryMethod.SpecifiedPickupDirectory, .PickupDirectoryLocation = pickup}
                    client.Send(message)
                    Dim delivered As String = "Mail to " & message.To.ToString() & " delivered to " & pickup
                    Return reply(If(op.Name.LocalName = "SendEmailUploadedFileNoSaveAttachment", CObj(delivered), True), delivered)
                End Using
            Case "ControllaAbbonamentoCryptoTools", "ControllaAbbonamentoCryptoUtility"
                Return reply(False, Nothing)
        End Select
        Throw New NotSupportedException("Unknown operation " & op.Name.ToString())
    End Function

    ' Adds the record (if any) to the data file and gives back all the records it holds.
    Private Function Append(ByVal fileName As String, ByVal record As XElement) As XElement
        Dim path As String = IO.Path.Combine(dataFolder, fileName)
        Dim records As XElement = If(IO.File.Exists(path), XElement.Load(path), New XElement("records"))
        If record IsNot Nothing Then
            records.Add(record)
            records.Save(path)
        End If
        Return records
    End Function

    ' Writes objFile under the data folder, in SubDirectory and under strFileNameDestination where
    ' given, and gives back the full path.
    Private Function Store(ByVal arg As Func(Of String, String)) As String
        Dim folder As String = IO.Directory.CreateDirectory(IO.Path.Combine(dataFolder, If(arg("SubDirectory"), ""))).FullName
        Dim name As String = If(String.IsNullOrEmpty(arg("strFileNameDestination")), arg("strFileName"), arg("strFileNameDestination"))
        If String.IsNullOrEmpty(name) Then Throw New ArgumentException("strFileName is required.")
        Dim path As String = IO.Path.Combine(folder, IO.Path.GetFileName(name))
        IO.File.WriteAllBytes(path, Convert.FromBase64String(If(arg("objFile"), "")))
        Return path
    End Function

End Module

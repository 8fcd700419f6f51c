Imports MellaRio.wsCALDETRO
Imports MellaRio.wsGalviDor
Imports MellaRio.wsGalviDorSendMail
Imports Xunit

' Starts the web services stand-in on the proxies' default endpoint, with a fresh data folder.
Public Class StandInFixture
    Implements IDisposable

    ''' <summary>
    ''' Each fixture makes its own folder under the temp path, named by a new GUID; since the whole
    ''' test class shares one fixture, every test writes into this folder, so file names, software
    ''' names and mail subjects are kept distinct between tests.
    ''' </summary>
    Public ReadOnly DataFolder As String = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString())).FullName
    Private ReadOnly process As Process

    Public Sub New()
        Dim exe As String = IO.Path.Combine(IO.Path.GetDirectoryName(New Uri(GetType(StandInFixture).Assembly.CodeBase).LocalPath), "WebServicesStandIn.exe")
        process = Process.Start(New ProcessStartInfo("mono", """" & exe & """ http://localhost:8731/ """ & DataFolder & """") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        If process.StandardOutput.ReadLine() Is Nothing Then Throw New InvalidOperationException("The web services stand-in did not start (is port 8731 taken?)")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        process.Kill()
    End Sub
End Class

''' <summary>
''' xUnit builds one StandInFixture for all tests of this class and a new ProxyTests per test, so
''' the three proxies are fresh for each test while the server and its data persist.
''' </summary>
Public Class ProxyTests
    Implements IClassFixture(Of StandInFixture)

    Private ReadOnly data As String
    Private ReadOnly sms As New CALDETRO()
    Private ReadOnly registry As New ScriviDatiSoftwareRemoti()
    Private ReadOnly files As New file_manager()

    Public Sub New(ByVal fixture As StandInFixture)
        data = fixture.DataFolder
    End Sub

    Private Function Mail(ByVal subject As String) As String
        Return IO.Directory.GetFiles(IO.Path.Combine(data, "mail")).Select(AddressOf IO.File.ReadAllText).Single(Function(text) text.Contains("Subject: " & subject))
    End Function

    Private Function Register(ByVal software As String, ByVal state As String) As String
        ' Only software and state vary between calls, the two fields that the count query matches
        ' on.
        Return registry.TrasmettiDati("key", True, "remote", software, "pc", state, Date.Now, "user", "Linux", "", 1, "Firm", Date.Today, "Italia", "", "Roma", "", "", "", "", "", "1.0")
    End Function

    <Fact>
    Public Sub GoSMS_QueuesTheMessageInTheOutbox()
        Assert.Equal("Queued SMS to 3331234567 from Shop: Your order is ready", sms.goSMS("key", "user", "pw", "lic", "3331234567", "Shop", "Your order is ready", True, "", False, 2))
        ' outbox.xml gathers every SMS sent during the class run, so Last picks the one this test
        ' has just queued.
        Dim queued As XElement = XElement.Load(IO.Path.Combine(data, "outbox.xml")).Elements().Last()
        Assert.Equal("Your order is ready", CStr(queued.Element("SMSText")))
        Assert.Equal("true", CStr(queued.Element("FlashFormat")))
        Assert.Equal("2", CStr(queued.Element("QualitaSMS")))
    End Sub

    <Fact>
    Public Sub AFault_ReachesTheCallerAsSoapException()
        Dim fault = Assert.Throws(Of Web.Services.Protocols.SoapException)(Function() sms.goSMS("key", "user", "pw", "lic", "", "Shop", "text", False, "", False, 1))
        Assert.Contains("NrPhone is required", fault.Message)
    End Sub

    <Fact>
    Public Sub RestituisceDirectoryLavoro_GivesTheWorkingFolder()
        Assert.Equal(data, sms.RestituisceDirectoryLavoro("key"))
    End Sub

    <Fact>
    Public Sub TestConnessione_AnswersFromTheService()
        Assert.StartsWith("Connected to", registry.TestConnessione())
    End Sub

    <Fact>
    Public Sub TrasmettiDati_StoresRecords_ThatAreCountedByNameAndState()
        Register("Counted", "Attivo")
        Register("Counted", "Scaduto")
        Register("Counted", "Attivo")
        ' Three records are stored and two have state Attivo, giving "2". No other test uses the
        ' name Counted, so the shared software.xml does not skew the count.
        Assert.Equal("2", registry.RestituisceNumeroSoftwarePerNomeSoftwareEPerStato("key", "Counted", "Attivo"))
    End Sub

    <Fact>
    Public Sub RestituisceSeBannerAbilitatoInLicenzaPrimaria_AnswersFalse()
        Assert.Equal("false", registry.RestituisceSeBannerAbilitatoInLicenzaPrimaria("key", 7))
    End Sub

    <Fact>
    Public Sub RestituisceUltimaVersione_ReadsTheManifestVersion()
        Dim manifest As String = IO.Path.Combine(data, "app.application")
        IO.File.WriteAllText(manifest, "<asmv1:assembly xmlns:asmv1=""urn:schemas-microsoft-com:asm.v1"" xmlns=""urn:schemas-microsoft-com:asm.v2""><assemblyIdentity name=""app.application"" version=""2.3.4.5"" /></asmv1:assembly>")
        Assert.Equal("2.3.4.5", registry.RestituisceUltimaVersioneSoftwarePubblicataClickOnce("key", manifest))
    End Sub

    <Fact>
    Public Sub GestioneBanner_RecordsTheEvent()
        registry.GestioneBanner("App", "key", "BannerClicked", "banner-42", "", "user", "remote", "2026-12-16 10:00", "Italia", "", "Roma")
        Assert.Contains("banner-42", IO.File.ReadAllText(IO.Path.Combine(data, "banner.xml")))
    End Sub

    <Fact>
    Public Sub UploadFile_StoresTheBytes_ThatReceiveKeysWebStreamGivesBack()
        Dim strReturn As String = Nothing
        ' strReturn is filled from the response's strReturn element: the full path where the bytes
        ' were written, which is the data folder root because no subdirectory is given.
        Assert.True(files.UploadFile("user", "pw", "keys.txt", Text.Encoding.UTF8.GetBytes("key-one key-two"), strReturn))
        Assert.Equal(IO.Path.Combine(data, "keys.txt"), strReturn)
        ' An empty subdirectory makes ReceiveKeysWebStream read from that same root.
        Assert.Equal("key-one key-two", files.ReceiveKeysWebStream("user", "pw", "", "keys.txt"))
    End Sub

    <Fact>
    Public Sub SendNewKeysUploadedFile_StoresTheFileInTheSubDirectory()
        Dim strReturn As String = Nothing
        ' Bytes 65, 66 and 67 are the ASCII text ABC that is read back from the customer1
        ' subfolder.
        Assert.True(files.SendNewKeysUploadedFile("user", "pw", "new.keys", New Byte() {65, 66, 67}, strReturn, "customer1"))
        Assert.Equal(IO.Path.Combine(data, "customer1", "new.keys"), strReturn)
        Assert.Equal("ABC", files.ReceiveKeysWebStream("user", "pw", "customer1", "new.keys"))
    End Sub

    <Fact>
    Public Sub SendWebStreamUploadedFile_StoresTheFileUnderItsDestinationName()
        Dim strReturn As String = Nothing
        Assert.Equal("4 bytes stored", files.SendWebStreamUploadedFile("user", "pw", "source.bin", New Byte() {1, 2, 3, 4}, strReturn, "stream", "target.bin"))
        Assert.Equal(IO.Path.Combine(data, "stream", "target.bin"), strReturn)
        Assert.Equal(New Byte() {1, 2, 3, 4}, IO.File.ReadAllBytes(strReturn))
    End Sub

    <Fact>
    Public Sub SendEmailUploadedFile_StoresTheFileAndMailsItAsAttachment()
        Dim strReturn As String = Nothing
        Assert.True(files.SendEmailUploadedFile("user", "pw", "report.txt", Text.Encoding.UTF8.GetBytes("report"), strReturn, "mailed", "a@example.com", "b@example.com", "Stored report", "See attachment"))
        Assert.True(IO.File.Exists(IO.Path.Combine(data, "mailed", "report.txt")))
        ' The attachment's file name appears in the headers of the mail file.
        Assert.Contains("report.txt", Mail("Stored report"))
    End Sub

    <Fact>
    Public Sub SendEmailUploadedFileNoSaveAttachment_MailsTheAttachmentWithoutStoringIt()
        Dim strReturn As String = Nothing
        ' For this operation the result is text naming the recipients and the pickup folder
        ' instead of True, hence the Contains check.
        Assert.Contains("b@example.com", files.SendEmailUploadedFileNoSaveAttachment("user", "pw", "unsaved.txt", Text.Encoding.UTF8.GetBytes("x"), strReturn, "a@example.com", "b@example.com", "Unsaved", "body", "skypeuser"))
        Assert.Contains("unsaved.txt", Mail("Unsaved"))
        ' The attachment is built from memory, so nothing is written to the data folder.
        Assert.False(IO.File.Exists(IO.Path.Combine(data, "unsaved.txt")))
    End Sub

    <Fact>
    Public Sub SendEmailUploadedFileNoExistAttachment_MailsTheTextAlone()
        Dim strReturn As String = Nothing
        Assert.True(files.SendEmailUploadedFileNoExistAttachment("user", "pw", strReturn, "a@example.com", "c@example.com", "Plain note", "Only text"))
        Dim message As String = Mail("Plain note")
        Assert.Contains("c@example.com", message)
        ' No attachment is added for this operation, so the mail file has no attachment part.
        Assert.DoesNotContain("Content-Disposition: attachment", message)
    End Sub

    <Fact>
    Public Sub SubscriptionChecks_Refuse()
        Assert.Equal("false", files.ControllaAbbonamentoCryptoTools("user", "pw", "skypeuser"))
        Assert.Equal("false", files.ControllaAbbonamentoCryptoUtility("user", "pw", "skypeuser"))
    End Sub

    <Fact>
    Public Sub AsyncForms_RaiseTheirCompletedEvent_WithResultAndStrReturn()
        ' One AutoResetEvent serves all three calls: each successful WaitOne consumes the signal
        ' and resets it, so every later wait needs the next handler's Set.
        Dim done As New Threading.AutoResetEvent(False)
        Dim folder As RestituisceDirectoryLavoroCompletedEventArgs = Nothing
        ' The handler may run on another thread; it stores the event args before calling Set, so
        ' they are in place when WaitOne returns.
        AddHandler sms.RestituisceDirectoryLavoroCompleted, Sub(sender, e)
                                                               folder = e
                                                               done.Set()
                                                           End Sub
        sms.RestituisceDirectoryLavoroAsync("key")
        ' The ten-second timeout turns a missing event into a failed assertion instead of a hang.
        Assert.True(done.WaitOne(10000))
        Assert.Equal(data, folder.Result)

        Dim connection As TestConnessioneCompletedEventArgs = Nothing
        AddHandler registry.TestConnessioneCompleted, Sub(sender, e)
                                                         connection = e
                                                         done.Set()
                                                     End Sub
        registry.TestConnessioneAsync()
        Assert.True(done.WaitOne(10000))
        Assert.StartsWith("Connected to", connection.Result)

        Dim upload As UploadFileCompletedEventArgs = Nothing
        AddHandler files.UploadFileCompleted, Sub(sender, e)
                                                 upload = e
                                                 done.Set()
                                             End Sub
        ' strReturn goes out as Nothing; the completed event args carry the value that comes back
        ' in the response.
        files.UploadFileAsync("user", "pw", "async.txt", New Byte() {33}, Nothing)
        Assert.True(done.WaitOne(10000))
        Assert.True(upload.Result)
        Assert.Equal(IO.Path.Combine(data, "async.txt"), upload.strReturn)
    End Sub

    <Fact>
    Public Sub Url_FromSettings_LocalTurnsDefaultCredentialsOn_LeavingTurnsThemOff_UnlessSetExplicitly()
        ' Each proxy is held as Object, so Url and UseDefaultCredentials are reached by late
        ' binding, which needs Option Strict Off.
        For Each create As Func(Of Object) In New Func(Of Object)() {Function() New CALDETRO(), Function() New ScriviDatiSoftwareRemoti(), Function() New file_manager()}
            Dim proxy As Object = create()
            Assert.StartsWith("http://localhost:8731/", CStr(proxy.Url))
            ' A fresh proxy starts with its default localhost:8731 Url and with default
            ' credentials on.
            Assert.True(CBool(proxy.UseDefaultCredentials))
            proxy.Url = "http://LocalHost:9000/moved.asmx"
            ' Moving to LocalHost, in another letter case and on another port, keeps default
            ' credentials on.
            Assert.True(CBool(proxy.UseDefaultCredentials))
            proxy.Url = "http://localhost/moved.asmx"
            ' Moving to localhost with no port turns them off.
            Assert.False(CBool(proxy.UseDefaultCredentials))
            proxy = create()
            proxy.Url = "http://127.0.0.1:8731/moved.asmx"
            Assert.False(CBool(proxy.UseDefaultCredentials))
            proxy = create()
            ' Once UseDefaultCredentials is set to True by hand, it stays on through the same
            ' change of Url.
            proxy.UseDefaultCredentials = True
            proxy.Url = "http://127.0.0.1:8731/moved.asmx"
            Assert.True(CBool(proxy.UseDefaultCredentials))
        Next
    End Sub

End Class

''' <summary>
''' The functions of ModuleMails against the stand-ins that .ci/setup starts: ServiceSMS writes
''' each mail to Outbox, the FTP server keeps its files under FtpRoot.
''' </summary>
Public Class ModuleMailsTests

    ''' <summary>
    ''' Tests read mails from this directory, so it has to be the outbox the mail service writes to.
    ''' </summary>
    Private Const Outbox As String = "/tmp/intrasell/outbox"
    ''' <summary>
    ''' An uploaded file is expected under this root plus the path part of the FTP URL.
    ''' </summary>
    Private Const FtpRoot As String = "/tmp/intrasell/ftp"

    ''' <summary>
    ''' xUnit builds a new instance for each test, so every test starts from truncated tables and
    ''' only these vars.
    ''' </summary>
    Public Sub New()
        TestDatabase.Reset()
        SetVarValue("ServiceSMS_URL", "https://localhost:8443/ServiceSMS/ServiceSMS.svc")
        SetVarValue("Steuerberater_FTP_URL", "ftp://127.0.0.1:2121/steuerberater/")
        SetVarValue("Steuerberater_Email", "stb@example.com")
        SetVarValue("Firma_Email", "firma@example.com")
        ' The value is decimal, and the mails must show it in hex: 255 becomes ff.
        SetVarValue("REG_KASSE_ZERTIFIKAT", "255")
        SetVarValue("REG_KASSE_IDENTIFIKATION", "KASSE-7")
    End Sub

    ''' <summary>
    ''' Runs a mail function, which must return True, and checks that it sent two mails: to the
    ''' tax adviser, then the same copy to the firm. Returns the first.
    ''' </summary>
    Private Shared Function MailOf(send As Func(Of Boolean)) As String
        ' The outbox is never emptied, so only files that appear after this snapshot count as this
        ' test's mails.
        Dim before = Directory.GetFiles(Outbox)
        Assert.True(send())
        ' Sorting by file name gives the sending order, because each name starts with the time of
        ' writing and a running counter.
        Dim mails = Directory.GetFiles(Outbox).Except(before).OrderBy(Function(f) f).Select(AddressOf File.ReadAllText).ToArray()
        Assert.Equal(2, mails.Length)
        Dim header = "From: firma@example.com" & vbCrLf & "To: "
        Assert.StartsWith(header & "stb@example.com" & vbCrLf, mails(0))
        ' The copy may differ from the first mail only in the recipient, so turning "stb@" into
        ' "firma@" in the To header must reproduce it exactly.
        Assert.Equal(mails(0).Replace(header & "stb@", header & "firma@"), mails(1))
        Return mails(0)
    End Function

    <Fact>
    Public Sub EmailSendenSendsTheHtmlDataAndTheDownloadLink()
        Dim html = Path.GetTempFileName()
        File.WriteAllText(html, "<table><tr><td>Umsatz 1.234,50</td></tr></table>")

        Dim mail = MailOf(Function() EmailSenden("KEY42", "umsatz.txt", html))

        Assert.Contains("Subject: Umsatz - Mandant Ihre Firma" & vbCrLf, mail)
        Assert.Contains("<table><tr><td>Umsatz 1.234,50</td></tr></table>", mail)
        Assert.Contains("index.php?f=KEY42", mail)
    End Sub

    <Fact>
    Public Sub EmailSendenStartbelegSendsTheRegistrationData()
        SetVarValue("Firma", "Testfirma")

        Dim mail = MailOf(Function() EmailSendenStartbeleg("Startbeleg", "QR1"))

        Assert.Contains("Subject: Startbeleg - Mandant: Testfirma" & vbCrLf, mail)
        Assert.Contains("Kassenidentifikation: KASSE-7", mail)
        ' The certificate number 255 is printed as ff, followed by a bare LF and not CRLF.
        Assert.Contains("Zertifikatsnummer (HEX): ff" & vbLf, mail)
        Assert.Contains("Registrierung eine Registrierkasse", mail)
    End Sub

    <Fact>
    Public Sub EmailSendenMonatsbelegSendsTheDataWithoutTheRegistrationSteps()
        Dim mail = MailOf(Function() EmailSendenMonatsbeleg("Monatsbeleg", "QR2"))

        Assert.Contains("Subject: Monatsbeleg - Mandant: Ihre Firma" & vbCrLf, mail)
        Assert.Contains("Kassenidentifikation: KASSE-7", mail)
        Assert.Contains("Zertifikatsnummer (HEX): ff" & vbLf, mail)
        Assert.DoesNotContain("Registrierung eine Registrierkasse", mail)
    End Sub

    <Fact>
    Public Sub AMailTheAdviserDoesNotGetIsReportedAsFailedAndTheCopyStillGoesOut()
        ' An empty recipient is rejected by the mail service, so each function reports False.
        SetVarValue("Steuerberater_Email", "")
        Dim before = Directory.GetFiles(Outbox)

        Assert.False(EmailSenden("KEY42", "umsatz.txt", Path.GetTempFileName()))
        Assert.False(EmailSendenStartbeleg("Startbeleg", "QR1"))
        Assert.False(EmailSendenMonatsbeleg("Monatsbeleg", "QR2"))
        Assert.False(EmailSendenEinladungBerichte("Einladung", "M42"))

        ' Four calls give four new files: the firm's copy from each call.
        Assert.Equal(4, Directory.GetFiles(Outbox).Except(before).Count())
    End Sub

    <Fact>
    Public Sub AnInvalidCertificateNumberThrowsBeforeAnyMail()
        ' "12AB" is not a decimal number, so the conversion fails before any mail is sent and the
        ' outbox stays unchanged.
        SetVarValue("REG_KASSE_ZERTIFIKAT", "12AB")
        Dim before = Directory.GetFiles(Outbox)

        Assert.Throws(Of FormatException)(Function() EmailSendenStartbeleg("Startbeleg", "QR1"))
        Assert.Throws(Of FormatException)(Function() EmailSendenMonatsbeleg("Monatsbeleg", "QR1"))

        Assert.Equal(before, Directory.GetFiles(Outbox))
    End Sub

    <Fact>
    Public Sub TheStartRunsEmailSendenEinladungBerichteAndPrintsItsResult()
        ' Main prints its result to the console, so output is redirected to capture the printed
        ' Boolean and then put back.
        Dim stdout = Console.Out
        Dim output As New StringWriter

        Dim mail = MailOf(Function()
                              Console.SetOut(output)
                              ModuleMain.Main({"EmailSendenEinladungBerichte", "Einladung", "M42"})
                              Console.SetOut(stdout)
                              Return output.ToString() = "True" & Environment.NewLine
                          End Function)

        Assert.Contains("Subject: Einladung - Mandant: Ihre Firma" & vbCrLf, mail)
        Assert.Contains("http://portal.example/account/Steuerberater/M42", mail)
    End Sub

    <Fact>
    Public Sub DatenSendenUploadsTheFileAndKeepsItsPath()
        Dim zip = Path.GetTempFileName()
        ' The bytes repeat every 251 values, so a lost or misplaced block of the 70000 bytes
        ' changes what the comparison sees.
        Dim data = Enumerable.Range(0, 70000).Select(Function(i) CByte(i Mod 251)).ToArray()
        File.WriteAllBytes(zip, data)
        SetVarValue("Steuerberater_FTP_User", "intrasell")
        SetVarValue("Steuerberater_FTP_Password", "intrasell")

        Assert.True(DatenSenden(zip, "export-test.zip"))

        Assert.Equal(data, File.ReadAllBytes(FtpRoot & "/steuerberater/export-test.zip"))
        ' The var holds the local source path, not the remote name.
        Assert.Equal(zip, VarValue("Steuerberater_Upload_File"))
    End Sub
End Class

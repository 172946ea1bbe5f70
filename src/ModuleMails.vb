' Sends a client's sales data and cash-register registration details to the tax advisor, either by
' uploading a file over FTP or by mailing a message through the ServiceSMS web service. Each mail
' function builds one KundenNotifizierung with SMS off and email on, and fills sender, recipient,
' subject and body from stored settings read with VarValue and VarValue_Default. It then hands the
' object to SendSync twice: first addressed to Steuerberater_Email, then, with only the recipient
' changed, to Firma_Email. SendSync opens a fresh service client for each message and reports the
' service's SendEmailOK flag. An exception from the first SendSync stops the sequence, so the
' second mail is not attempted.
Imports IntraSell_DLL.FunctionsVars

Module ModuleMails


    ''' <summary>
    ''' Returns True only after UploadFile finishes without throwing. A missing local file returns
    ''' False after showing a blocking error box, while upload failures surface as exceptions
    ''' instead of False.
    ''' </summary>
    Public Function DatenSenden(ByVal zipPath As String, targetName As String) As Boolean
        If System.IO.File.Exists(zipPath) Then
            ' The target is the configured base URL with targetName appended as it is, so the base
            ' must end with a slash. For example, a base ending in "steuerberater/" plus "x.zip"
            ' gives a path ending in "steuerberater/x.zip". True shows a progress dialog, and 5000
            ' is the connection timeout in milliseconds.
            My.Computer.Network.UploadFile(zipPath,
                   VarValue_Default("Steuerberater_FTP_URL", "ftp://www.vendor.example/steuerberater/") & targetName,
                   VarValue_Default("Steuerberater_FTP_User", "<FTP_USER>"), VarValue_Default("Steuerberater_FTP_Password", "<FTP_PASSWORD>"), True, 5000)
            ' This runs only after the upload returns without an exception, so the stored setting
            ' names the last file whose upload completed.
            SetVarValue("Steuerberater_Upload_File", zipPath)
            Return True
        Else
            MsgBox("Datei " & zipPath & " wurde nicht gefunden!", MsgBoxStyle.Critical)
            Return False
        End If
    End Function

    ''' <summary>
    ''' Mails the turnover summary. The body embeds the full contents of the file at filekeyHTML
    ''' inside an html wrapper and links to the download page keyed by filekey.
    ''' </summary>
    Public Function EmailSenden(ByVal filekey As String, ByVal filekeyText As String, ByVal filekeyHTML As String) As Boolean
        ' filekey is appended unescaped as the f query value, so it has to be URL-safe already.
        Dim dlurl As String = "https://www.vendor.example/steuerberater/index.php?f=" & filekey
        Dim nachb As New ServiceSMS.KundenNotifizierung()
        nachb.SendSMS = False
        nachb.SendEmail = True

        nachb.EmailAdresseAbsender = VarValue("Firma_Email")
        nachb.EmailAdresseEmpfaenger = VarValue("Steuerberater_Email")
        nachb.EmailBetreff = "Umsatz - Mandant " & VarValue_Default("Firma", "Ihre Firma")
        nachb.Nachricht = ""
        nachb.Nachricht &= "<html>"
        nachb.Nachricht &= "Sehr geehrte/r Steuerberater/in!"
        nachb.Nachricht &= vbNewLine
        nachb.Nachricht &= "<br>Anbei erhalten Sie die Umsatzzahlen für Mandant " & VarValue_Default("Firma", "Ihre Firma")
        nachb.Nachricht &= "<br>Daten in HTML Format:" & vbNewLine
        ' ReadAllText runs before anything is sent, so a missing or unreadable HTML file throws
        ' and neither mail goes out.
        nachb.Nachricht &= System.IO.File.ReadAllText(filekeyHTML)
        nachb.Nachricht &= vbNewLine & "<br>Die Datei und die Anleitung finden Sie unter: " & dlurl
        nachb.Nachricht &= vbNewLine
        nachb.Nachricht &= vbNewLine & "<br>Diese Email wurde mit Kassensystem IntraSell.net erstellt."
        nachb.Nachricht &= vbNewLine & "<br>Kassensysteme mit Schnittstelle für den Steuerberater - Informationen auf https://VENDOR.EXAMPLE oder 0660/1234567"
        nachb.Nachricht &= "</html>"
        ' The copy to Firma_Email is sent either way; True means both mails were accepted.
        Dim steuerberaterOK = SendSync(nachb)
        ' Only the recipient changes. Sender, subject and body stay the same, so the company
        ' receives an identical copy of what the advisor got.
        nachb.EmailAdresseEmpfaenger = VarValue("Firma_Email")
        Return SendSync(nachb) AndAlso steuerberaterOK
    End Function

    ''' <summary>
    ''' Mails the data needed to register the cash register with the tax portal: identification, AES
    ''' key, certificate serial, the QR code value passed as Filekey, a download link and a
    ''' four-step guide. The body is plain text joined with vbNewLine, without the html wrapper used
    ''' by EmailSenden.
    ''' </summary>
    Public Function EmailSendenStartbeleg(ByVal Betreff As String, ByVal Filekey As String) As Boolean
        Dim dlurl As String = "https://www.vendor.example/steuerberater/index.php?f=" & Filekey
        Dim nachb As New ServiceSMS.KundenNotifizierung()
        nachb.SendSMS = False
        nachb.SendEmail = True

        nachb.EmailAdresseAbsender = VarValue("Firma_Email")
        nachb.EmailAdresseEmpfaenger = VarValue("Steuerberater_Email")
        nachb.EmailBetreff = Betreff & " - Mandant: " & VarValue_Default("Firma", "Ihre Firma")
        nachb.Nachricht = "Sehr geehrte/r Steuerberater/in!"
        nachb.Nachricht &= vbNewLine
        nachb.Nachricht &= vbNewLine & "Wir ersuchen Sie die Registrierung der der Kasse in Finanzonline (FON) vorzunehmen."
        nachb.Nachricht &= vbNewLine & "Für die Registrierung werden folgende Informationen benötigt: "
        nachb.Nachricht &= vbNewLine & "Kassenidentifikation: " & VarValue("REG_KASSE_IDENTIFIKATION")
        nachb.Nachricht &= vbNewLine & "AES Key: " & VarValue("REG_KASSE_AES")
        ' Integer.Parse expects a decimal integer in REG_KASSE_ZERTIFIKAT and throws otherwise,
        ' before any mail is sent. ToString("x") gives lowercase hex with no prefix or padding;
        ' for example, 255 becomes ff.
        nachb.Nachricht &= vbNewLine & "Zertifikatsnummer (HEX): " & Integer.Parse(VarValue("REG_KASSE_ZERTIFIKAT")).ToString("x")
        nachb.Nachricht &= vbNewLine & "QR_CODE: " & Filekey
        nachb.Nachricht &= vbNewLine & "Klicken Sie auf DOWNLOAD um den Start/Monatsbeleg für die neue Kasse herunterzuladen: " & dlurl
        nachb.Nachricht &= vbNewLine
        nachb.Nachricht &= vbNewLine & "Schritt für Schritt Einleitung:"

        nachb.Nachricht &= vbNewLine & "1. Registrieren Sie die Signatureinheit in FON unter Punkt: Eingaben / Registrierkassen / Registrierung eine Signatureinheit: "
        nachb.Nachricht &= vbNewLine & "Art der Sicherheits­einrichtung: Signaturkarte"
        nachb.Nachricht &= vbNewLine & "Vertrauens­dienste­anbieter: A-Trust"
        ' The same conversion runs again, so both places in the mail show the same serial.
        nachb.Nachricht &= vbNewLine & "Serien­nummer: " & Integer.Parse(VarValue("REG_KASSE_ZERTIFIKAT")).ToString("x")
        nachb.Nachricht &= vbNewLine
        nachb.Nachricht &= vbNewLine & "2. Registrieren Sie die Kasse in FON unter Punkt: Eingaben / Registrierkassen / Registrierung eine Registrierkasse:"
        nachb.Nachricht &= vbNewLine & "Kassen­identifikations­nummer: " & VarValue("REG_KASSE_IDENTIFIKATION")
        nachb.Nachricht &= vbNewLine & "Bemerkung: VENDOR.EXAMPLE"
        nachb.Nachricht &= vbNewLine & "Benutzer­schlüssel AES-256: " & VarValue("REG_KASSE_AES")
        nachb.Nachricht &= vbNewLine & "Prüfwert für Benutzer­schlüssel: LEER "
        nachb.Nachricht &= vbNewLine
        nachb.Nachricht &= vbNewLine & "3. Erstellen Sie Startbeleg Prüfcode in FON unter Punkt:   Eingaben / Registrierkassen /Verwaltung von Authentifizierungscodes für App zur Prüfung der Kassenbelege"
        nachb.Nachricht &= vbNewLine
        nachb.Nachricht &= vbNewLine & "4. Prüfen Sie den Startbeleg mit der Finanzamt App auf Ihrem Smartphone: " & dlurl
        nachb.Nachricht &= vbNewLine
        nachb.Nachricht &= vbNewLine & "Diese Email wurde mit IntraSell.net erstellt."
        nachb.Nachricht &= vbNewLine & "Kassensysteme mit Schnittstelle für den Steuerberater - Informationen auf https://VENDOR.EXAMPLE oder 0660/1234567"

        ' As in EmailSenden, True only when both mails were accepted.
        Dim steuerberaterOK = SendSync(nachb)
        nachb.EmailAdresseEmpfaenger = VarValue("Firma_Email")
        Return SendSync(nachb) AndAlso steuerberaterOK
    End Function

    ''' <summary>
    ''' Uses the same header data as EmailSendenStartbeleg, but the guide has only the two steps for
    ''' creating the check code and checking the receipt. The signature-unit and register
    ''' registration steps are left out.
    ''' </summary>
    Public Function EmailSendenMonatsbeleg(ByVal Betreff As String, ByVal Filekey As String) As Boolean
        Dim dlurl As String = "https://www.vendor.example/steuerberater/index.php?f=" & Filekey
        Dim nachb As New ServiceSMS.KundenNotifizierung()
        nachb.SendSMS = False
        nachb.SendEmail = True

        nachb.EmailAdresseAbsender = VarValue("Firma_Email")
        nachb.EmailAdresseEmpfaenger = VarValue("Steuerberater_Email")
        nachb.EmailBetreff = Betreff & " - Mandant: " & VarValue_Default("Firma", "Ihre Firma")
        nachb.Nachricht = "Sehr geehrte/r Steuerberater/in!"
        nachb.Nachricht &= vbNewLine
        nachb.Nachricht &= vbNewLine & "Wir ersuchen Sie die Registrierung der der Kasse in Finanzonline (FON) vorzunehmen."
        nachb.Nachricht &= vbNewLine & "Für die Registrierung werden folgende Informationen benötigt: "
        nachb.Nachricht &= vbNewLine & "Kassenidentifikation: " & VarValue("REG_KASSE_IDENTIFIKATION")
        nachb.Nachricht &= vbNewLine & "AES Key: " & VarValue("REG_KASSE_AES")
        ' As in EmailSendenStartbeleg, a non-numeric certificate setting throws here, before
        ' either mail is sent.
        nachb.Nachricht &= vbNewLine & "Zertifikatsnummer (HEX): " & Integer.Parse(VarValue("REG_KASSE_ZERTIFIKAT")).ToString("x")
        nachb.Nachricht &= vbNewLine & "QR_CODE: " & Filekey
        nachb.Nachricht &= vbNewLine & "Klicken Sie auf DOWNLOAD um den Monatsbeleg für die neue Kasse herunterzuladen: " & dlurl
        nachb.Nachricht &= vbNewLine
        nachb.Nachricht &= vbNewLine & "Schritt für Schritt Einleitung:"
        nachb.Nachricht &= vbNewLine
        nachb.Nachricht &= vbNewLine & "1. Erstellen Sie Startbeleg Prüfcode in FON unter Punkt:   Eingaben / Registrierkassen /Verwaltung von Authentifizierungscodes für App zur Prüfung der Kassenbelege"
        nachb.Nachricht &= vbNewLine
        nachb.Nachricht &= vbNewLine & "2. Prüfen Sie den Startbeleg mit der Finanzamt App auf Ihrem Smartphone: " & dlurl
        nachb.Nachricht &= vbNewLine
        nachb.Nachricht &= vbNewLine & "Diese Email wurde mit IntraSell.net erstellt."
        nachb.Nachricht &= vbNewLine & "Kassensysteme mit Schnittstelle für den Steuerberater - Informationen auf https://VENDOR.EXAMPLE oder 0660/1234567"

        Dim steuerberaterOK = SendSync(nachb)
        nachb.EmailAdresseEmpfaenger = VarValue("Firma_Email")
        Return SendSync(nachb) AndAlso steuerberaterOK
    End Function


    ''' <summary>
    ''' Invites the tax advisor to fetch monthly reports from a web portal. String.Format inserts
    ''' weborderMandant, unescaped, as the last path segment of the link.
    ''' </summary>
    Public Function EmailSendenEinladungBerichte(ByVal Betreff As String, weborderMandant As String) As Boolean
        Dim dlurl As String = String.Format("http://portal.example/account/Steuerberater/{0}", weborderMandant)
        Dim nachb As New ServiceSMS.KundenNotifizierung()
        nachb.SendSMS = False
        nachb.SendEmail = True

        nachb.EmailAdresseAbsender = VarValue("Firma_Email")
        nachb.EmailAdresseEmpfaenger = VarValue("Steuerberater_Email")
        nachb.EmailBetreff = Betreff & " - Mandant: " & VarValue_Default("Firma", "Ihre Firma")
        nachb.Nachricht = "Sehr geehrte/r Steuerberater/in!"
        nachb.Nachricht &= vbNewLine
        nachb.Nachricht &= vbNewLine & "Sie werden eingeladen unsere Kassa-Monatsberichte selbständig abzurufen."
        nachb.Nachricht &= vbNewLine & "Erstellen Sie einen Account für unsere Firma mit dem folgenden Link: " & dlurl
        nachb.Nachricht &= vbNewLine
        nachb.Nachricht &= vbNewLine & "Schritt für Schritt Anleitung:"
        nachb.Nachricht &= vbNewLine
        nachb.Nachricht &= vbNewLine & "1. Account anlegen bzw. einloggen"
        nachb.Nachricht &= vbNewLine
        nachb.Nachricht &= vbNewLine & "2. Kassaberichte herunterladen (Achtung funktioniert NUR wenn die Kassa Online ist)"
        nachb.Nachricht &= vbNewLine
        nachb.Nachricht &= vbNewLine & "Diese Email wurde mit IntraSell.net erstellt."
        nachb.Nachricht &= vbNewLine & "Kassensysteme mit Schnittstelle für den Steuerberater - Informationen auf https://VENDOR.EXAMPLE oder 0660/1234567"

        Dim steuerberaterOK = SendSync(nachb)
        ' Uses the same two-step send as the other mail functions, so the result is False if
        ' either call reports a False SendEmailOK.
        nachb.EmailAdresseEmpfaenger = VarValue("Firma_Email")
        Return SendSync(nachb) AndAlso steuerberaterOK
    End Function

    ''' <summary>
    ''' Creates a new client for every call, so each mail opens its own channel, and closes it.
    ''' </summary>
    Public Function SendSync(ByVal nachricht As ServiceSMS.KundenNotifizierung) As Boolean
        ' The parameterless constructor takes its binding from configuration. Binding and address
        ' are changed here, before Send first runs, because the channel is created on that first
        ' call.
        Dim client As New ServiceSMS.ServiceSMSClient
        Dim basicBinding = TryCast(client.Endpoint.Binding, System.ServiceModel.BasicHttpBinding)
        ' A BasicHttpBinding with security None accepts only http addresses, so switching to
        ' Transport lets the https default below be used. Other binding types are left as
        ' configured.
        If basicBinding IsNot Nothing AndAlso basicBinding.Security.Mode = System.ServiceModel.BasicHttpSecurityMode.None Then
            basicBinding.Security.Mode = System.ServiceModel.BasicHttpSecurityMode.Transport
        End If
        ' The configured address overrides the one from configuration. This affects only this
        ' client, because every call creates a new one.
        client.Endpoint.Address = New System.ServiceModel.EndpointAddress(VarValue_Default("ServiceSMS_URL", "https://www.vendor.example/ServiceSMS/ServiceSMS.svc"))
        ' This is written into the message on every call, so any earlier DebugText is replaced by
        ' the stored SMS_API_KEY value.
        nachricht.DebugText = VarValue_Default("SMS_API_KEY", "Sie brauchen einen SMS Key. Anfrage: info@vendor.example")
        ' Exceptions from the service call propagate to the caller, after the channel is aborted.
        Try
            Dim ret = client.Send(nachricht)
            client.Close()
            ' The flag is read from the object the service returns, not from nachricht.
            Return ret.SendEmailOK
        Catch
            client.Abort()
            Throw
        End Try
    End Function
End Module

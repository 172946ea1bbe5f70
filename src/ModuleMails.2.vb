Imports IntraSell_DLL

Module ModuleMails

    ''' <summary>
    ''' DatenSenden uploads the file at zipPath to the fixed FTP folder under the name targetName.
    ''' It then records zipPath with SetVarValue and returns True. If the file is missing, it shows
    ''' an error box and returns False. Because there is no As clause, the result is returned as
    ''' Object.
    ''' </summary>
    Function DatenSenden(zipPath As String, targetName As String)

        ' The existence check covers only a missing file. Network, credential or timeout errors
        ' from UploadFile surface as exceptions, not as a False result.
        If IO.File.Exists(zipPath) Then

            ' User and password come from VarValue_Default, with the second argument as the
            ' fallback. True shows the upload progress dialog, and 5000 is the connection timeout
            ' in milliseconds.
            My.Computer.Network.UploadFile(zipPath, "ftp://www.talsavik.example/steuerberater/" & targetName, VarValue_Default("Steuerberater_FTP_User", "FTP_USER"), VarValue_Default("Steuerberater_FTP_Password", "FTP_PASSWORD"), True, 5000)
            ' This runs only after UploadFile returns without throwing, so a failed upload leaves
            ' the previously stored path in place.
            SetVarValue("Steuerberater_Upload_File", zipPath)

            Return True
        Else
            MsgBox("Datei " & zipPath & " wurde nicht gefunden!", MsgBoxStyle.Critical)
        End If

        Return False
    End Function


    ''' <summary>
    ''' EmailSenden mails an HTML body to the address from the Steuerberater_Email setting. The body
    ''' embeds the full text of the file at filekeyHTML and a download link built from filekey. It
    ''' then sends the same message as a copy to the Firma_Email address. The result is True only
    ''' when both sends report SendEmailOK. Because the function has no As clause, that Boolean is
    ''' returned as Object.
    ''' </summary>
    Function EmailSenden(filekey As String, filekeyText As String, filekeyHTML As String)

        ' The link passes filekey unchanged as the f query value, so the same filekey must be the
        ' one the download page expects.
        Dim link As String = "http://www.talsavik.example/steuerberater/index.php?f=" & filekey

        Dim Nachricht As New IntraSell_Steuerberater.ServiceSMS.KundenNotifizierung With {
                .SendSMS = False,
                .SendEmail = True,
                .EmailAdresseAbsender = VarValue("Firma_Email"),
                .EmailAdresseEmpfaenger = VarValue("Steuerberater_Email"),
                .EmailBetreff = "Umsatz - Mandant " & VarValue_Default("Firma", "Ihre Firma"),
                .Nachricht = ""
            }

        ' Each append goes through the Nachricht setter. A concatenated string is always a new
        ' instance, so every append raises PropertyChanged.
        Nachricht.Nachricht &= "<html>"
        Nachricht.Nachricht &= "Sehr geehrte/r Steuerberater/in!"
        Nachricht.Nachricht &= vbNewLine

        Nachricht.Nachricht &= "<br>Anbei erhalten Sie die Umsatzzahlen für Mandant " & VarValue_Default("Firma", "Ihre Firma")
        Nachricht.Nachricht &= "<br>Daten in HTML Format:" & vbNewLine
        ' ReadAllText throws if filekeyHTML does not exist, and it does so before anything is
        ' sent.
        Nachricht.Nachricht &= IO.File.ReadAllText(filekeyHTML)
        Nachricht.Nachricht &= vbNewLine & "<br>Die Datei und die Anleitung finden Sie unter: " & link

        Nachricht.Nachricht &= vbNewLine
        Nachricht.Nachricht &= vbNewLine & "<br>Diese Email wurde mit Kassensystem IntraSell.net erstellt."
        Nachricht.Nachricht &= vbNewLine & "<br>Kassensysteme mit Schnittstelle für den Steuerberater - Informationen auf http://TALSAVIK.EXAMPLE oder 0123/4567890"
        Nachricht.Nachricht &= "</html>"

        ' The first send goes to the tax advisor. Its result is kept so that the copy below is
        ' still sent when this send returns False. If SendSync throws, no copy is sent.
        Dim SteuerberaterOK = SendSync(Nachricht)

        ' The same object is reused, so the copy has the identical subject and body and differs
        ' only in recipient.
        Nachricht.EmailAdresseEmpfaenger = VarValue("Firma_Email")
        ' SendSync is evaluated before AndAlso checks SteuerberaterOK. This ordering makes the
        ' copy go out even after a failed first send. Reversing the operands would skip the copy
        ' whenever the first send failed.
        Return SendSync(Nachricht) AndAlso SteuerberaterOK


    End Function


    ''' <summary>
    ''' EmailSendenStartbeleg sends a plain-text mail with no HTML tags. It carries the register
    ''' data read from settings, the download link for Filekey and numbered registration steps. It
    ''' follows the same two-send pattern as EmailSenden: advisor first, then a copy to the company
    ''' address.
    ''' </summary>
    Function EmailSendenStartbeleg(Betreff As String, Filekey As String)
        Dim link As String = "http://www.talsavik.example/steuerberater/index.php?f=" & Filekey

        Dim Nachricht As New IntraSell_Steuerberater.ServiceSMS.KundenNotifizierung With {
                .SendSMS = False,
                .SendEmail = True,
                .EmailAdresseAbsender = VarValue("Firma_Email"),
                .EmailAdresseEmpfaenger = VarValue("Steuerberater_Email"),
                .EmailBetreff = Betreff & " - Mandant: " & VarValue_Default("Firma", "Ihre Firma"),
                .Nachricht = "Sehr geehrte/r Steuerberater/in!"
            }

        Nachricht.Nachricht &= vbNewLine
        Nachricht.Nachricht &= vbNewLine & "Wir ersuchen Sie die Registrierung der der Kasse in Finanzonline (FON) vorzunehmen."
        Nachricht.Nachricht &= vbNewLine & "Für die Registrierung werden folgende Informationen benötigt: "
        Nachricht.Nachricht &= vbNewLine & "Kassenidentifikation: " & VarValue("REG_KASSE_IDENTIFIKATION")
        Nachricht.Nachricht &= vbNewLine & "AES Key: " & VarValue("REG_KASSE_AES")
        ' Integer.Parse throws if the setting is empty, non-numeric or outside the Int32 range,
        ' and then nothing is sent. "x" gives lowercase hex, so 255 becomes "ff". The same parse
        ' is repeated for the serial number below and yields the same text.
        Nachricht.Nachricht &= vbNewLine & "Zertifikatsnummer (HEX): " & Integer.Parse(VarValue("REG_KASSE_ZERTIFIKAT")).ToString("x")
        Nachricht.Nachricht &= vbNewLine & "QR_CODE: " & Filekey

        Nachricht.Nachricht &= vbNewLine & "Klicken Sie auf DOWNLOAD um den Start/Monatsbeleg für die neue Kasse herunterzuladen: " & link
        Nachricht.Nachricht &= vbNewLine
        Nachricht.Nachricht &= vbNewLine & "Schritt für Schritt Einleitung:"

        Nachricht.Nachricht &= vbNewLine & "1. Registrieren Sie die Signatureinheit in FON unter Punkt: Eingaben / Registrierkassen / Registrierung eine Signatureinheit: "
        Nachricht.Nachricht &= vbNewLine & "Art der Sicherheits­einrichtung: Signaturkarte"
        Nachricht.Nachricht &= vbNewLine & "Vertrauens­dienste­anbieter: A-Trust"
        Nachricht.Nachricht &= vbNewLine & "Serien­nummer: " & Integer.Parse(VarValue("REG_KASSE_ZERTIFIKAT")).ToString("x")
        Nachricht.Nachricht &= vbNewLine
        Nachricht.Nachricht &= vbNewLine & "2. Registrieren Sie die Kasse in FON unter Punkt: Eingaben / Registrierkassen / Registrierung eine Registrierkasse:"
        Nachricht.Nachricht &= vbNewLine & "Kassen­identifikations­nummer: " & VarValue("REG_KASSE_IDENTIFIKATION")
        Nachricht.Nachricht &= vbNewLine & "Bemerkung: TALSAVIK.EXAMPLE"
        Nachricht.Nachricht &= vbNewLine & "Benutzer­schlüssel AES-256: " & VarValue("REG_KASSE_AES")
        Nachricht.Nachricht &= vbNewLine & "Prüfwert für Benutzer­schlüssel: LEER "
        Nachricht.Nachricht &= vbNewLine
        Nachricht.Nachricht &= vbNewLine & "3. Erstellen Sie Startbeleg Prüfcode in FON unter Punkt:   Eingaben / Registrierkassen /Verwaltung von Authentifizierungscodes für App zur Prüfung der Kassenbelege"

        Nachricht.Nachricht &= vbNewLine
        Nachricht.Nachricht &= vbNewLine & "4. Prüfen Sie den Startbeleg mit der Finanzamt App auf Ihrem Smartphone: " & link

        Nachricht.Nachricht &= vbNewLine
        Nachricht.Nachricht &= vbNewLine & "Diese Email wurde mit IntraSell.net erstellt."
        Nachricht.Nachricht &= vbNewLine & "Kassensysteme mit Schnittstelle für den Steuerberater - Informationen auf http://TALSAVIK.EXAMPLE oder 0123/4567890"
        ' As in EmailSenden, the advisor result is kept, the recipient is switched, and the copy
        ' is always attempted.
        Dim SteuerberaterOK = SendSync(Nachricht)

        Nachricht.EmailAdresseEmpfaenger = VarValue("Firma_Email")
        Return SendSync(Nachricht) AndAlso SteuerberaterOK
    End Function


    ''' <summary>
    ''' EmailSendenMonatsbeleg builds the same header and register data as EmailSendenStartbeleg.
    ''' Its steps list only creating the check code and checking the receipt. It uses the same
    ''' advisor-then-copy sending and the same combined result.
    ''' </summary>
    Function EmailSendenMonatsbeleg(Betreff As String, Filekey As String)
        Dim link As String = "http://www.talsavik.example/steuerberater/index.php?f=" & Filekey

        Dim Nachricht As New IntraSell_Steuerberater.ServiceSMS.KundenNotifizierung With {
                .SendSMS = False,
                .SendEmail = True,
                .EmailAdresseAbsender = VarValue("Firma_Email"),
                .EmailAdresseEmpfaenger = VarValue("Steuerberater_Email"),
                .EmailBetreff = Betreff & " - Mandant: " & VarValue_Default("Firma", "Ihre Firma"),
                .Nachricht = "Sehr geehrte/r Steuerberater/in!"
            }

        Nachricht.Nachricht &= vbNewLine
        Nachricht.Nachricht &= vbNewLine & "Wir ersuchen Sie die Registrierung der der Kasse in Finanzonline (FON) vorzunehmen."
        Nachricht.Nachricht &= vbNewLine & "Für die Registrierung werden folgende Informationen benötigt: "
        Nachricht.Nachricht &= vbNewLine & "Kassenidentifikation: " & VarValue("REG_KASSE_IDENTIFIKATION")
        Nachricht.Nachricht &= vbNewLine & "AES Key: " & VarValue("REG_KASSE_AES")
        ' The parse can throw before sending and produces lowercase hex, as in the start-receipt
        ' mail.
        Nachricht.Nachricht &= vbNewLine & "Zertifikatsnummer (HEX): " & Integer.Parse(VarValue("REG_KASSE_ZERTIFIKAT")).ToString("x")
        Nachricht.Nachricht &= vbNewLine & "QR_CODE: " & Filekey

        Nachricht.Nachricht &= vbNewLine & "Klicken Sie auf DOWNLOAD um den Monatsbeleg für die neue Kasse herunterzuladen: " & link
        Nachricht.Nachricht &= vbNewLine
        Nachricht.Nachricht &= vbNewLine & "Schritt für Schritt Einleitung:"
        Nachricht.Nachricht &= vbNewLine
        Nachricht.Nachricht &= vbNewLine & "1. Erstellen Sie Startbeleg Prüfcode in FON unter Punkt:   Eingaben / Registrierkassen /Verwaltung von Authentifizierungscodes für App zur Prüfung der Kassenbelege"
        Nachricht.Nachricht &= vbNewLine
        Nachricht.Nachricht &= vbNewLine & "2. Prüfen Sie den Startbeleg mit der Finanzamt App auf Ihrem Smartphone: " & link

        Nachricht.Nachricht &= vbNewLine
        Nachricht.Nachricht &= vbNewLine & "Diese Email wurde mit IntraSell.net erstellt."
        Nachricht.Nachricht &= vbNewLine & "Kassensysteme mit Schnittstelle für den Steuerberater - Informationen auf http://TALSAVIK.EXAMPLE oder 0123/4567890"
        ' The first send's result is stored so that the copy is still sent. The return value is
        ' True only if both sends succeed.
        Dim SteuerberaterOK = SendSync(Nachricht)

        Nachricht.EmailAdresseEmpfaenger = VarValue("Firma_Email")
        Return SendSync(Nachricht) AndAlso SteuerberaterOK
    End Function


    'Die Variablen Emailadressen können vor dem Senden der Nachricht geändert werden

    Function SendSync(nachricht As ServiceSMS.KundenNotifizierung)
        ' Each call creates a new client. The endpoint address is overwritten with a fixed URL, so
        ' only the binding comes from configuration.
        Dim Service As New ServiceSMS.ServiceSMSClient
        Service.Endpoint.Address = New System.ServiceModel.EndpointAddress("http://www.talsavik.example/ServiceSMS/ServiceSMS.svc")

        ' DebugText is set before every send and overwrites any earlier value. When no SMS_API_KEY
        ' setting exists, the fallback text is sent in its place.
        nachricht.DebugText = VarValue_Default("SMS_API_KEY", "Sie brauchen einen SMS Key. Anfrage: info@talsavik.example")

        Try
            ' The result is read from the returned object, not from the nachricht argument.
            Dim Ergebnis = Service.Send(nachricht)
            Service.Close()
            Return Ergebnis.SendEmailOK
        Catch
            ' A faulted channel can throw on Close, so Abort releases it instead. Throw rethrows
            ' the original exception to the caller. A failure inside Close also lands here.
            Service.Abort()
            Throw
        End Try
    End Function
End Module

''' <summary>
''' Sends one plain-text mail over SMTP, taking host, port, sender, subject, body file, to-file and
''' optional cc and bcc files from args in that order. Main fills a MailMessage from the Body text
''' and the file_addresses arrays, sends it, then prints the body line count and the total address
''' count.
''' </summary>
Public Module Program
    Public Sub Main(args As String())
        Dim Mail_Body As New Body
        Dim Adressen As New file_addresses
        Mail_Body.Body_Einlesen(args(4))
        Adressen.Mail_Adressen_einlesen(args(5), "to")
        If args.Length > 6 Then Adressen.Mail_Adressen_einlesen(args(6), "cc")
        If args.Length > 7 Then Adressen.Mail_Adressen_einlesen(args(7), "bcc")

        Dim Mail As New MailMessage
        Mail.From = New MailAddress(args(2))
        Mail.Subject = args(3)
        Mail.Body = Mail_Body.Body_Text
        Adressen_hinzufuegen(Mail.To, Adressen.to_mail, Adressen.to_anzahl)
        Adressen_hinzufuegen(Mail.CC, Adressen.cc_mail, Adressen.cc_anzahl)
        Adressen_hinzufuegen(Mail.Bcc, Adressen.bcc_mail, Adressen.bcc_anzahl)
        Using Server As New SmtpClient(args(0), args(1))
            Server.Send(Mail)
        End Using
        Console.WriteLine("Mail sent: " & Mail_Body.Body_Anzahl_Zeilen & " body lines, " & (Adressen.to_anzahl + Adressen.cc_anzahl + Adressen.bcc_anzahl) & " addresses")
    End Sub

    ''' <summary>
    ''' Adds only the first Anzahl entries, so array slots past that count are ignored, and an
    ''' Anzahl of zero adds nothing.
    ''' </summary>
    Private Sub Adressen_hinzufuegen(Liste As MailAddressCollection, Mail_Adressen As String(), Anzahl As Double)
        For i = 0 To Anzahl - 1
            Liste.Add(Mail_Adressen(i))
        Next
    End Sub
End Module

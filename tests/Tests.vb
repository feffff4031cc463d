''' <summary>
''' Runs Main end to end against a local netDumbster SMTP server and checks Body and file_addresses
''' directly, feeding each its input through temporary files written by Datei.
''' </summary>
Public Class Tests
    ''' <summary>
    ''' Returns the path of a new temp file holding Inhalt.
    ''' </summary>
    Private Function Datei(Inhalt As String) As String
        Datei = System.IO.Path.GetTempFileName()
        System.IO.File.WriteAllText(Datei, Inhalt)
    End Function

    <Fact>
    Public Sub Main_sends_body_to_and_cc()
        Using Server = netDumbster.smtp.SimpleSmtpServer.Start()
            ' The path "/no/bcc" names no file, yet the test expects Main to finish and the server
            ' to receive exactly one mail.
            Program.Main({"127.0.0.1", Server.Configuration.Port, "from@example.org", "Betreff",
                          Datei("Zeile 1" & vbLf & "Zeile 2"), Datei("a@example.org" & vbLf & "b@example.org"), Datei("c@example.org"), "/no/bcc"})
            Assert.Equal(1, Server.ReceivedEmailCount)
            Dim Mail = Server.ReceivedEmail(0)
            Assert.Equal({"a@example.org", "b@example.org"}, Mail.ToAddresses.Select(Function(a) a.Address))
            Assert.Equal("c@example.org", Mail.CcAddresses.Single().Address)
            ' The expected body starts with a break because Body puts one before every line,
            ' including the first.
            Assert.Equal(vbLf & "Zeile 1" & vbLf & "Zeile 2", Mail.MessageParts(0).BodyData)
        End Using
    End Sub

    <Fact>
    Public Sub Body_puts_a_break_before_each_line_and_counts_them()
        Dim Text As New Body
        Text.Body_Einlesen(Datei("eins" & vbLf & "zwei"))
        Assert.Equal(vbCrLf & "eins" & vbCrLf & "zwei", Text.Body_Text)
        Assert.Equal(2, Text.Body_Anzahl_Zeilen)
        Text.Body_Einlesen(Datei(""))
        Text.Body_Einlesen("/no/such/body.txt")
        Assert.Equal(0, Text.Body_Anzahl_Zeilen)
    End Sub

    <Fact>
    Public Sub Addresses_go_to_their_list_and_append()
        Dim Adressen As New file_addresses
        Adressen.Mail_Adressen_einlesen(Datei("a@x" & vbLf & "b@x"), "to")
        Adressen.Mail_Adressen_einlesen(Datei("c@x"), "cc")
        Adressen.Mail_Adressen_einlesen(Datei("d@x"), "bcc")
        Adressen.Mail_Adressen_einlesen(Datei("e@x"), "to")
        Adressen.Mail_Adressen_einlesen(Datei(""), "cc")
        ' The test expects f@x under upper-case TO to land in none of the three lists asserted
        ' below.
        Adressen.Mail_Adressen_einlesen(Datei("f@x"), "TO")
        Assert.Equal({"a@x", "b@x", "e@x"}, Adressen.to_mail.Take(Adressen.to_anzahl))
        Assert.Equal({"c@x"}, Adressen.cc_mail.Take(Adressen.cc_anzahl))
        Assert.Equal({"d@x"}, Adressen.bcc_mail.Take(Adressen.bcc_anzahl))
    End Sub
End Class

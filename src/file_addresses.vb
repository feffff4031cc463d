''' <summary>
''' Reads addresses, one per line, from a file into the to, cc or bcc list chosen by typ, each list
''' with its own counter. The counters are not reset between calls, so a later file appends after
''' earlier entries. Any other typ reads nothing.
''' </summary>
Public Class file_addresses
    ''' <summary>
    ''' Indexes run from 0 to 10000, so each list has room for 10001 addresses.
    ''' </summary>
    Public to_mail(10000) As String
    Public to_anzahl As Double
    Public cc_mail(10000) As String
    Public cc_anzahl As Double
    Public bcc_mail(10000) As String
    Public bcc_anzahl As Double

    Public Sub Mail_Adressen_einlesen(Dateiname_mailadresses As String, typ As String)
        Dim file_input As String, Dateinummer As Integer
        file_input = Dateiname_mailadresses
        Dateinummer = FreeFile()

        If System.IO.File.Exists(file_input) Then
            FileOpen(Dateinummer, file_input, OpenMode.Input)
            Do While Not EOF(Dateinummer) And (typ = "to" Or typ = "cc" Or typ = "bcc")
                If typ = "to" Then
                    ' The counter is the next free index, so after two lines to_anzahl is 2.
                    to_mail(to_anzahl) = LineInput(Dateinummer)
                    to_anzahl = to_anzahl + 1
                End If
                If typ = "cc" Then
                    cc_mail(cc_anzahl) = LineInput(Dateinummer)
                    cc_anzahl = cc_anzahl + 1
                End If
                If typ = "bcc" Then
                    bcc_mail(bcc_anzahl) = LineInput(Dateinummer)
                    bcc_anzahl = bcc_anzahl + 1
                End If
            Loop
            FileClose(Dateinummer)
        End If
    End Sub
End Class

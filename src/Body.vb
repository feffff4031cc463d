''' <summary>
''' Loads a text file into Body_Text line by line and counts the lines; both are reset on each call,
''' so a missing file leaves Nothing and zero.
''' </summary>
Public Class Body

    Public Body_Text As String
    Public Body_Anzahl_Zeilen As Double
    Public Sub Body_Einlesen(Dateiname_Body As String)
        Dim file_input As String, Dateinummer As Integer
        file_input = Dateiname_Body
        Dateinummer = FreeFile()
        Body_Anzahl_Zeilen = 0
        Body_Text = Nothing
        If System.IO.File.Exists(file_input) Then

            FileOpen(Dateinummer, file_input, OpenMode.Input)
            Do While Not EOF(Dateinummer)
                ' Every line gets a leading vbNewLine, so lines a and b yield vbNewLine a
                ' vbNewLine b.
                Body_Text = Body_Text & vbNewLine & LineInput(Dateinummer)

                Body_Anzahl_Zeilen = Body_Anzahl_Zeilen + 1
            Loop
            FileClose(Dateinummer)
        End If
    End Sub

End Class

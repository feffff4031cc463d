Public Class Body

    Public Body_Text As String
    Public Body_Anzahl_Zeilen As Double
    Public Sub Body_Einlesen(Dateiname_Body As String)
        Dim file_input As String, Dateiname As String
        file_input = Dateiname_Body
        Dateiname = FreeFile()
        Body_Anzahl_Zeilen = 0
        Body_Text = Nothing
        ' A missing file adds no lines, so the count stays at zero.
        If System.IO.File.Exists(file_input) Then

            FileOpen(Dateiname, file_input, OpenMode.Input)
            Do While Not EOF(Dateiname)
                ' Each line gets a line break in front, so the collected text starts with a break.
                Body_Text = Body_Text & vbNewLine & LineInput(Dateiname)

                Body_Anzahl_Zeilen = Body_Anzahl_Zeilen + 1
            Loop
            FileClose(Dateiname)
        End If
    End Sub

End Class

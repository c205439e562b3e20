Module Konten

    ''' <summary>
    ''' Betrag eines Zellentextes wie "1.234,56 €" oder "-30,00 €"; ein leerer Text gibt 0.
    ''' </summary>
    Public Function KetteZuBetrag(ByVal Kette As Object) As Double
        Return Betragformatieren(Convert.ToString(Kette))
    End Function

    ''' <summary>
    ''' Ein als Datum lesbarer Text kommt als "dd.MM.yyyy" zurück, alles andere als "30.12.1899".
    ''' </summary>
    Public Function DatumPrüfung(ByVal Kette As String) As String
        If IsDate(Kette) Then Return Format(CDate(Kette), "dd.MM.yyyy")
        Return "30.12.1899"
    End Function

    ''' <summary>
    ''' Der Teil des Pfades hinter "\Konten\", z. B. "Neu\Dezember2026.kon".
    ''' </summary>
    Public Function DateiKürzel(ByVal Pfad As String) As String
        Return Mid(Pfad, InStr(Pfad, "\Konten\") + 8)
    End Function

    ''' <summary>
    ''' Entfernt die Zeichen, die ein Dateiname nicht enthalten darf; \ / : bleiben nur, wenn ein
    ''' ganzer Pfad erlaubt ist.
    ''' </summary>
    Public Function UnzulässigeZeichenentfernen(ByVal Text As String, ByVal PfadErlaubt As Boolean) As String
        Dim Unzulässig As String = "*?""<>|"
        If Not PfadErlaubt Then Unzulässig &= "\/:"
        For Each Zeichen As Char In Unzulässig
            Text = Replace(Text, Zeichen, "")
        Next
        Return Text
    End Function

End Module

Imports System.IO
Imports System.Text

''' <summary>
''' Liest und schreibt Einträge einer INI-Datei ([Sektion], Schlüssel=Wert) in verwaltetem Code.
''' Sektionen und Schlüssel werden ohne Beachtung der Groß- und Kleinschreibung verglichen; die
''' Datei wird als UTF-8 geschrieben.
''' </summary>
Public Class IniDatei

    Public Property Pfad As String

    ''' <summary>
    ''' Liefert den Wert oder Standard, wenn Datei, Sektion oder Schlüssel fehlen; höchstens
    ''' Länge - 1 Zeichen.
    ''' </summary>
    Public Function WertLesen(ByVal Sektion As String, ByVal Schlüssel As String, ByVal Standard As String, ByVal Länge As Integer) As String
        Dim Zeilen As List(Of String) = ZeilenLesen()
        Dim Zeile As Integer = SchlüsselSuchen(Zeilen, SektionSuchen(Zeilen, Sektion), Schlüssel)
        Dim Wert As String = Standard
        If Zeile >= 0 Then Wert = Zeilen(Zeile).Substring(Zeilen(Zeile).IndexOf("="c) + 1)
        If Len(Wert) > Länge - 1 Then Wert = Mid(Wert, 1, Länge - 1)
        Return Wert
    End Function

    ''' <summary>
    ''' Legt Datei, Sektion oder Schlüssel an, wenn sie fehlen, oder ersetzt den Wert.
    ''' </summary>
    Public Sub WertSchreiben(ByVal Sektion As String, ByVal Schlüssel As String, ByVal Wert As Object)
        Dim Zeilen As List(Of String) = ZeilenLesen()
        Dim Kopf As Integer = SektionSuchen(Zeilen, Sektion)
        Dim Eintrag As String = Schlüssel & "=" & Convert.ToString(Wert)
        If Kopf < 0 Then
            Zeilen.Add("[" & Sektion & "]")
            Zeilen.Add(Eintrag)
        Else
            Dim Zeile As Integer = SchlüsselSuchen(Zeilen, Kopf, Schlüssel)
            If Zeile >= 0 Then
                Zeilen(Zeile) = Eintrag
            Else
                ' Neue Schlüssel kommen hinter den letzten Eintrag der Sektion.
                Zeile = Kopf + 1
                Do While Zeile < Zeilen.Count AndAlso Not Zeilen(Zeile).TrimStart().StartsWith("[")
                    Zeile += 1
                Loop
                Do While Zeile > Kopf + 1 AndAlso Zeilen(Zeile - 1).Trim() = ""
                    Zeile -= 1
                Loop
                Zeilen.Insert(Zeile, Eintrag)
            End If
        End If
        File.WriteAllLines(Pfad, Zeilen, New UTF8Encoding(False))
    End Sub

    Private Function ZeilenLesen() As List(Of String)
        If Not File.Exists(Pfad) Then Return New List(Of String)
        Return New List(Of String)(File.ReadAllLines(Pfad, Encoding.UTF8))
    End Function

    Private Function SektionSuchen(ByVal Zeilen As List(Of String), ByVal Sektion As String) As Integer
        For i As Integer = 0 To Zeilen.Count - 1
            If String.Equals(Zeilen(i).Trim(), "[" & Sektion & "]", StringComparison.OrdinalIgnoreCase) Then Return i
        Next
        Return -1
    End Function

    Private Function SchlüsselSuchen(ByVal Zeilen As List(Of String), ByVal Kopf As Integer, ByVal Schlüssel As String) As Integer
        If Kopf < 0 Then Return -1
        For i As Integer = Kopf + 1 To Zeilen.Count - 1
            If Zeilen(i).TrimStart().StartsWith("[") Then Exit For
            Dim Stelle As Integer = Zeilen(i).IndexOf("="c)
            If Stelle > 0 AndAlso String.Equals(Zeilen(i).Substring(0, Stelle).Trim(), Schlüssel, StringComparison.OrdinalIgnoreCase) Then Return i
        Next
        Return -1
    End Function

End Class

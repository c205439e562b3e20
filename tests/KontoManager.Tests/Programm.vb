Imports System.Reflection

''' <summary>
''' Startet das Hauptfenster wie das Programm (Standardinstanz aus My.Forms) auf einem eigenen
''' STA-Thread und beantwortet modale Dialoge der Reihe nach über einen Timer.
''' </summary>
Module Programm

    Public ReadOnly Ordner As String = Path.GetDirectoryName(GetType(Hauptfenster).Assembly.Location)
    Public ReadOnly Monat As String = Kalfunk.MonatsName(Now.Month, Now.Year) & Now.Year
    Public Meldungen As New List(Of String)
    Private Antworten As New Queue(Of Tuple(Of Func(Of Form, Boolean), Action(Of Form)))

    Sub New()
        Aufräumen()
    End Sub

    ''' <summary>Entfernt die Konten, die ein Test angelegt hat.</summary>
    Sub Aufräumen()
        If Directory.Exists(Path.Combine(Ordner, "Konten")) Then Directory.Delete(Path.Combine(Ordner, "Konten"), True)
    End Sub

    ''' <summary>Ein Wert aus einer INI-Datei, gelesen mit der IniDatei des Programms.</summary>
    Function Wert(Datei As String, Sektion As String, Schlüssel As String) As String
        Return New IniDatei With {.Pfad = Path.Combine(Ordner, Datei)}.WertLesen(Sektion, Schlüssel, "", 1024)
    End Function

    Function Kontendatei(Benutzer As String, Optional Endung As String = ".kon") As String
        Return Path.Combine(Ordner, "Konten", Benutzer, Monat & Endung)
    End Function

    ''' <summary>
    ''' Legt ein Monatsblatt an: je Buchung "Datum|Zweck|Ausgaben|Einnahmen", davor wahlweise "Nummer|".
    ''' </summary>
    Sub BlattAnlegen(Benutzer As String, Vortrag As String, ParamArray Buchungen() As String)
        Dim Zeilen As New List(Of String) From {"[Zeilen]", "Max=" & Buchungen.Length, "[Konto]", "Saldovortrag=" & Vortrag}
        For i As Integer = 1 To Buchungen.Length
            Dim Teil As New List(Of String)(Buchungen(i - 1).Split("|"c))
            If Teil.Count = 4 Then Teil.Insert(0, CStr(i))
            Zeilen.AddRange({"[Zeile" & i & "]", "Nummer=" & Teil(0), "Datum=" & Teil(1), "Zweck=" & Teil(2), "Ausgaben=" & Teil(3), "Einnahmen=" & Teil(4)})
        Next
        Directory.CreateDirectory(Path.Combine(Ordner, "Konten", Benutzer))
        File.WriteAllLines(Kontendatei(Benutzer), Zeilen)
    End Sub

    Private Sub Antwort(Passt As Func(Of Form, Boolean), Aktion As Action(Of Form))
        Antworten.Enqueue(Tuple.Create(Passt, Aktion))
    End Sub

    ''' <summary>
    ''' Beantwortet den nächsten Dialog vom Typ T: Aktion, dann Ergebnis; OK über die OK-Taste.
    ''' </summary>
    Sub Dialog(Of T As Form)(Aktion As Action(Of T), Optional Ergebnis As DialogResult = DialogResult.OK)
        Antwort(Function(f) TypeOf f Is T,
                Sub(f)
                    Aktion(CType(f, T))
                    If Ergebnis = DialogResult.OK AndAlso f.AcceptButton IsNot Nothing Then CType(f.AcceptButton, Button).PerformClick() Else f.DialogResult = Ergebnis
                End Sub)
    End Sub

    ''' <summary>Beantwortet die nächste MsgBox und merkt sich ihren Text in Meldungen.</summary>
    Sub Meldung(Optional Ergebnis As DialogResult = DialogResult.OK)
        Antwort(Function(f) f.GetType().Name = "MessageBoxForm",
                Sub(f)
                    Meldungen.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                    f.DialogResult = Ergebnis
                End Sub)
    End Sub

    ''' <summary>Beantwortet die nächste InputBox mit Text (OK).</summary>
    Sub Eingabe(Text As String)
        Antwort(Function(f) f.GetType() Is GetType(Form),
                Sub(f)
                    f.Controls.OfType(Of TextBox).First().Text = Text
                    f.DialogResult = DialogResult.OK
                End Sub)
    End Sub

    ''' <summary>Schließt den nächsten Dialog vom Typ T, sobald Fertig True liefert.</summary>
    Sub Warten(Of T As Form)(Fertig As Func(Of Boolean))
        Antwort(Function(f) TypeOf f Is T AndAlso Fertig(), Sub(f) f.DialogResult = DialogResult.OK)
    End Sub

    ''' <summary>
    ''' Schreibt KontoManager.ini, öffnet das Hauptfenster, führt Test aus und entfernt danach die
    ''' Konten. Ohne Ini-Angabe steht die Restzeit der Registrierung auf 600 Sekunden.
    ''' Antworten auf Dialoge beim Öffnen werden vor dem Aufruf bestellt.
    ''' </summary>
    Sub Starten(Test As Action(Of Hauptfenster), Optional Ini As String = "[Einstellungen]" & vbLf & "Restzeit=600")
        Dim Fehler As Exception = New Exception("Der Test lief nicht zu Ende.")
        File.WriteAllText(Path.Combine(Ordner, "KontoManager.ini"), Ini)
        Dim Faden As New Threading.Thread(
            Sub()
                Dim Uhr As Timer = Nothing
                Try
                    Uhr = New Timer With {.Interval = 50}
                    AddHandler Uhr.Tick, Sub()
                                         If Antworten.Count = 0 Then Exit Sub
                                         Dim Offen As Form = Application.OpenForms.Cast(Of Form).Where(Function(f) f.Modal AndAlso f.Visible).LastOrDefault(Antworten.Peek().Item1)
                                         ' Die Aktion kann einen weiteren Dialog öffnen; sie läuft darum außerhalb
                                         ' des Timers, der unter Mono während seines Tick nicht erneut tickt.
                                         If Offen IsNot Nothing Then
                                             Dim Aktion As Action(Of Form) = Antworten.Dequeue().Item2
                                             Offen.BeginInvoke(Sub() Aktion(Offen))
                                         End If
                                     End Sub
                    Uhr.Start()
                    Dim Fenster As Hauptfenster = Global.KontoManager.My.MyProject.Forms.Hauptfenster
                    Fenster.Show()
                    Application.DoEvents()
                    Test(Fenster)
                    Fehler = Nothing
                Catch ex As Exception
                    Fehler = ex
                Finally
                    If Uhr IsNot Nothing Then Uhr.Stop()
                    For Each Übrig As Form In Application.OpenForms.Cast(Of Form).ToList()
                        Übrig.Dispose()
                    Next
                End Try
            End Sub)
        Faden.SetApartmentState(Threading.ApartmentState.STA)
        Faden.IsBackground = True
        Faden.Start()
        If Not Faden.Join(TimeSpan.FromSeconds(60)) Then Fehler = New TimeoutException("Ein Dialog blieb offen: " & String.Join(", ", Application.OpenForms.Cast(Of Form).Select(Function(f) f.GetType().Name)))
        Aufräumen()
        Dim Unbeantwortet As Integer = Antworten.Count
        Antworten.Clear()
        Meldungen.Clear()
        If Fehler IsNot Nothing Then Throw New Exception(Fehler.Message, Fehler)
        Assert.True(Unbeantwortet = 0, Unbeantwortet & " erwartete Dialoge sind nicht erschienen.")
    End Sub

End Module

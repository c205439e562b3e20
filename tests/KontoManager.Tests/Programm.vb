Imports System.Reflection

''' <summary>
''' Startet das Hauptfenster wie das Programm (Standardinstanz aus My.Forms) auf einem eigenen
''' STA-Thread und beantwortet modale Dialoge der Reihe nach über einen Timer.
''' </summary>
Module Programm

    Public ReadOnly Ordner As String = Path.GetDirectoryName(GetType(Hauptfenster).Assembly.Location)
    Public ReadOnly Monat As String = Kalfunk.MonatsName(Now.Month, Now.Year) & Now.Year
    Public Meldungen As New List(Of String)
    Private Antworten As New Queue(Of Func(Of Form, Boolean))

    Sub New()
        Aufräumen()
    End Sub

    ''' <summary>Entfernt die Konten, die ein Test angelegt hat.</summary>
    Sub Aufräumen()
        If Directory.Exists(Path.Combine(Ordner, "Konten")) Then Directory.Delete(Path.Combine(Ordner, "Konten"), True)
    End Sub

    Function Kontendatei(Benutzer As String, Optional Endung As String = ".kon") As String
        Return Path.Combine(Ordner, "Konten", Benutzer, Monat & Endung)
    End Function

    ''' <summary>
    ''' Legt ein Monatsblatt an: je Buchung "Datum|Zweck|Ausgaben|Einnahmen".
    ''' </summary>
    Sub BlattAnlegen(Benutzer As String, Vortrag As String, ParamArray Buchungen() As String)
        Dim Zeilen As New List(Of String) From {"[Zeilen]", "Max=" & Buchungen.Length, "[Konto]", "Saldovortrag=" & Vortrag}
        For i As Integer = 1 To Buchungen.Length
            Dim Teil() As String = Buchungen(i - 1).Split("|"c)
            Zeilen.AddRange({"[Zeile" & i & "]", "Nummer=" & i, "Datum=" & Teil(0), "Zweck=" & Teil(1), "Ausgaben=" & Teil(2), "Einnahmen=" & Teil(3)})
        Next
        Directory.CreateDirectory(Path.Combine(Ordner, "Konten", Benutzer))
        File.WriteAllLines(Kontendatei(Benutzer), Zeilen)
    End Sub

    ''' <summary>Beantwortet den nächsten Dialog vom Typ T: Aktion, dann Ergebnis.</summary>
    Sub Dialog(Of T As Form)(Aktion As Action(Of T), Optional Ergebnis As DialogResult = DialogResult.OK)
        Antworten.Enqueue(Function(f)
                              If Not TypeOf f Is T Then Return False
                              Aktion(CType(f, T))
                              f.DialogResult = Ergebnis
                              Return True
                          End Function)
    End Sub

    ''' <summary>Beantwortet die nächste MsgBox und merkt sich ihren Text in Meldungen.</summary>
    Sub Meldung(Optional Ergebnis As DialogResult = DialogResult.OK)
        Antworten.Enqueue(Function(f)
                              If f.GetType().Name <> "MessageBoxForm" Then Return False
                              Meldungen.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                              f.DialogResult = Ergebnis
                              Return True
                          End Function)
    End Sub

    ''' <summary>Beantwortet die nächste InputBox mit Text (OK).</summary>
    Sub Eingabe(Text As String)
        Antworten.Enqueue(Function(f)
                              If f.GetType() IsNot GetType(Form) Then Return False
                              f.Controls.OfType(Of TextBox).First().Text = Text
                              f.DialogResult = DialogResult.OK
                              Return True
                          End Function)
    End Sub

    ''' <summary>Beantwortet den nächsten Dialog vom Typ T, sobald Fertig True liefert.</summary>
    Sub Warten(Of T As Form)(Fertig As Func(Of Boolean), Optional Ergebnis As DialogResult = DialogResult.OK)
        Antworten.Enqueue(Function(f)
                              If Not TypeOf f Is T OrElse Not Fertig() Then Return False
                              f.DialogResult = Ergebnis
                              Return True
                          End Function)
    End Sub

    ''' <summary>
    ''' Schreibt KontoManager.ini, öffnet das Hauptfenster, führt Test aus und entfernt danach die
    ''' Konten. Ohne Ini-Angabe steht die Restzeit der Registrierung auf 600 Sekunden.
    ''' </summary>
    Sub Starten(Test As Action(Of Hauptfenster), Optional Ini As String = "[Einstellungen]" & vbLf & "Restzeit=600")
        Dim Fehler As Exception = New Exception("Der Test lief nicht zu Ende.")
        Antworten.Clear()
        Meldungen.Clear()
        File.WriteAllText(Path.Combine(Ordner, "KontoManager.ini"), Ini)
        Dim Faden As New Threading.Thread(
            Sub()
                Dim Uhr As Timer = Nothing
                Try
                    Uhr = New Timer With {.Interval = 50}
                    AddHandler Uhr.Tick, Sub()
                                         If Antworten.Count = 0 Then Exit Sub
                                         For Each Offen As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.Modal AndAlso f.Visible).Reverse().ToList()
                                             If Antworten.Peek()(Offen) Then Antworten.Dequeue() : Exit For
                                         Next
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
                    For Each Offen As Form In Application.OpenForms.Cast(Of Form).ToList()
                        Offen.Dispose()
                    Next
                End Try
            End Sub)
        Faden.SetApartmentState(Threading.ApartmentState.STA)
        Faden.Start()
        Faden.Join()
        Aufräumen()
        If Fehler IsNot Nothing Then Throw New Exception(Fehler.Message, Fehler)
        Assert.True(Antworten.Count = 0, Antworten.Count & " erwartete Dialoge sind nicht erschienen.")
    End Sub

End Module

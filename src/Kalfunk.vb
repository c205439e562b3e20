''' <summary>
''' Converts between a day count and dates in a chain of historical calendars, where day 0 is the
''' first day of year -752, printed as 753 v. Chr. ZahlZuDatum walks forward through the TageImJahr
''' and TageImMonat tables to build a "dd.mm.yyyy hh:mm:ss" string, and DatumZuZahl sums the same
''' tables to go back, so each year's month lengths must add up to its year length. Wochentag and
''' Feiertag parse ZahlZuDatum's text, and Feiertag also calls DatumZuZahl and Wochentag for movable
''' feasts. DateToWeek and CalendarWeek work separately on Date values, with weeks that start on
''' Monday and a week 1 that holds 4 January.
''' </summary>
Module Kalfunk

    Public Const WinDatumNullpunkt As Integer = 965288

    ''' <summary>
    ''' The whole part equals the highest day count that ZahlZuDatum and Wochentag accept; the
    ''' fraction is 86399/86400 of a day, one second short of midnight.
    ''' </summary>
    Public Const MaxKalenderDatum As Double = 3923753.999988426  ' = 3 923 753 Tage + 23:59:59

    ''' <summary>
    ''' Turns a day count into text in the form "dd.mm.yyyy hh:mm:ss", or "dd.mm.N v. Chr. hh:mm:ss"
    ''' for astronomical years up to 0. The whole part of Wert selects the day, with day 0 as the
    ''' first day of year -752, and the fraction gives the time. Outside 0 to 3923753 it returns one
    ''' of two fixed error texts instead. Wochentag and Feiertag read day, month and year back out
    ''' of this text by position, so its layout is part of their contract.
    ''' </summary>
    Public Function ZahlZuDatum(ByVal Wert As Double) As String

        ' *Alle Kalenderdaten ab dem jeweiligen Epochenstart (Jahr 0) sind in dieser Funktion verfügbar*
        '
        ' *GÜLTIGKEIT DES GREGORIANISCHEN KALENDERS: ab dem 15.10.1582
        ' *GÜLTIGKEIT DES JULIANISCHEN KALENDERS / Alte Römischer Kalender; Julisches Jahr: ab 1.1.45 v.Chr. bis 31.12.8 n.Chr.
        ' *GÜLTIGKEIT DES ALTEN ROMISCHEN KALENDERS: Vom Kalenderbeginn bis 31.12.46 v.Chr. (Regnalis Jahr 704 bis 707)

        Dim Tag, Monat, Jahr As Integer
        Dim Datum As String
        Dim Stunde, Minute, Sekunde As Integer
        ' Int rounds down, so a Wert of -0.5 gives -1 and the first error text. t is the same day
        ' as a 1-based ordinal that the loops consume: Wert 0.5 gives t = 1, the first day of year
        ' -752.
        Dim ganzerTag As Double = Int(Wert)
        Dim t As Integer = Int(Wert) + 1

        '// Anhand der Gesamttage die Anzahl der Jahre, Monate und Tage zählen:
        If (ganzerTag < 0) Then Return "Datum liegt vor Kalenderbeginn"
        ' The upper bound is the whole part of MaxKalenderDatum; counts above it skip the loops
        ' and return the second error text.
        If ganzerTag >= 0 AndAlso ganzerTag <= 3923753 Then '// Zuerst die Jahre und Tage zählen.

            Jahr = -752 '// Erstes Jahr des Kalenders (753 v.Chr)

            ' Subtracts whole years while t is larger than the current year: with t = 356 and
            ' TageImJahr(-752) = 355, t becomes 1 and Jahr becomes -751. The loop runs once per
            ' year passed, about 2750 times for a count in year 2000.
            While t > TageImJahr(Jahr) '// Solange die Gesamttage größer als die Tage des Jahres sind.
                t -= TageImJahr(Jahr) '// Anzahl der Tage abziehen.
                Jahr += 1 '// Ins nächste Jahr schreiten.
            End While

            Monat = 1

            ' Same walk over the months. It ends inside the year only because the lengths
            ' TageImMonat gives for months 1 to MonateImJahr add up to TageImJahr for that year.
            ' Monat can reach 13 in intercalary Roman years and 15 in year -45.
            While t > TageImMonat(Monat, Jahr)
                t -= TageImMonat(Monat, Jahr)   '// Die Verbleibenden Tage in Monate umrechnen.
                Monat += 1  '// In den nächsten Monat schreiten.
            End While

            ' At this point Tag is the plain ordinal within the month; the two shifts below change
            ' only how it is printed.
            Tag = t '// Der Rest sind die Übrigen Tage des Monats


            '// GEFUNDENE DATUM WERTE ÜBERARBEITEN UND FEHLERKORRIGIEREN:
            If (Jahr = -44) And (Monat = 1) Then Tag += 1 '//! Für den Umstieg vom Alten Römischer Kalender auf den Julianisches Kalenders. 
            ' January of -44 has 30 days in TageImMonat, and every one of its days is printed one
            ' higher, so its first day shows as 02.01. October 1582 has 21 days there, and
            ' ordinals 5 to 21 print as 15 to 31, so 04.10 is followed by 15.10. DatumZuZahl
            ' subtracts 2 and 11 in the same cases to undo these shifts.
            If (Jahr = 1582) And (Monat = 10) And (Tag >= 5) Then Tag += 10    '//! Für den Umstieg vom Julianisches Kalender auf den Gregorianischen Kalender.
            ' The "0#" format pads to two digits, so 5 becomes "05". This keeps the year starting
            ' at character 7, the position from which DatumZuZahl, Wochentag and Feiertag read it.
            Datum = Format(Tag, "0#") & "." & Format(Monat, "0#") & "."

            ' Years up to 0 print as 1 - Jahr followed by " v. Chr.": -752 becomes 753 and 0
            ' becomes 1. Later years print unpadded, so the year can have one to four digits.
            ' DatumZuZahl and Feiertag detect the BC form by searching for "v.".
            If Jahr <= 0 Then Datum &= 0 - Jahr + 1 & " v. Chr." Else Datum &= Jahr

            '// Die Uhrzeit wird bei 0 beginnend im 24 Stunden Rhythmus, bei 0:00 Uhr zurückfallend, angegeben.
            Stunde = Int((Wert - Int(Wert)) * 24) '// Stunden, 1 Tag = 24Std
            ' Each unit is taken from the whole-day fraction, scaled to that unit and reduced Mod
            ' 60, not from the remainder of the previous unit. For Wert 10.75 the fraction 0.75
            ' gives hours Int(18) = 18, minutes Int(1080) Mod 60 = 0 and seconds Int(64800) Mod 60
            ' = 0, so 18:00:00.
            Minute = (Int((Wert - Int(Wert)) * 1440)) Mod 60 '// Minuten, 1 Std = 60Min
            Sekunde = (Int((Wert - Int(Wert)) * 86400)) Mod 60  '// Sekunden, 1 Min = 60s

            ' The time always follows one space after the year, so the first space in the text
            ' marks where the year ends; Feiertag uses that to read years of any length.
            Datum &= " " & Format(Stunde, "0#") & ":" & Format(Minute, "0#") & ":" & Format(Sekunde, "0#") '// Uhrzeit anhängen.

            Return Datum '// Datum Rückgabe

        Else
            Return "Maximaler Kalenderzeitraum überschritten"
        End If

    End Function

    ''' <summary>
    ''' Returns the length in days of an astronomical year, the amount ZahlZuDatum subtracts and
    ''' DatumZuZahl adds per year. Irregular Roman-era years and 1582 return directly from the
    ''' Select Case; the other ranges only set lSchaltJahr and reach the 364/365/366 decision at the
    ''' end. Select Case takes the first matching Case, so 1582 never reaches the 8 To 1582 rule.
    ''' Years in no listed range, such as -43, -42, -7 to 7, below -752 or above 9999, count as 365
    ''' days.
    ''' </summary>
    Public Function TageImJahr(ByVal Jahr As Integer) As Integer

        ' *GÜLTIGKEIT DES GREGORIANISCHEN KALENDERS: ab dem 15.10.1582

        Dim lSchaltJahr As Boolean

        Select Case Jahr

            ' These years have no intercalation: TageImMonat's matching branch gives 4 × 31 + 7 ×
            ' 29 + 28 = 355 days.
            Case -752 To -450, -217 To -200
                Return 355
            Case -449 To -218, -199 To -154, -152 To -47  '//! RichtjahrKalender (korrekt)

                ' VB's Mod keeps the sign of the dividend, so for these negative years the
                ' remainder runs from -23 to 0. The four lists below cover all 24 values: 13
                ' common years of 355 days and 11 longer ones. Example: -449 Mod 24 = -17, so year
                ' -449 has 377 days. The same 13 common-year remainders reappear in TageImMonat,
                ' MonatsName, MonateImJahr, Wochentag and Feiertag, and all copies must stay
                ' identical.
                Select Case Jahr Mod 24 '// 24 Jährige Schaltjahres-Modus des Alten Römischer Kalender.
                    Case -22, -20, -19, -18, -16, -14, -12, -10, -8, -6, -4, -2, 0 : Return 355 '// Gemeinjahr
                    Case -21 : Return 376 '// Schaltmonatsviertel
                    Case -17, -13, -9, -5, -1 : Return 377 '// Schaltmonatshälfte
                    Case -23, -15, -11, -7, -3 : Return 378 '// Schaltmonatsdreiviertel
                    Case Else
                        Return 0
                End Select

            ' Year -153 keeps only ten months, which TageImMonat's quarter branch makes 4 × 31 + 6
            ' × 29 = 298 days, matching MonateImJahr(-153) = 10.
            Case -153 : Return 298 '//! Der Kalendertag zum Kalenderreset vom Alten Römischer Kalender auf den julianischen Kalender wird ausgelassen.
            ' Years -46 and -45 return the sums of their own month tables in TageImMonat: ten
            ' months ending with a 13-day month 10 give 279, and fifteen months give 445.
            Case -46 : Return 279 '// Präquartal
            Case -45 : Return 445 '// Annus Confusionis
            ' 1582 Mod 4 = 2, so the year would have 365 days. The value 355 removes the ten days
            ' that ZahlZuDatum skips in October, where TageImMonat gives 21 days.
            Case 1582 : Return 355 '// Kalenderumstellung Julianischer Kalender auf Gregorianischen Kalender: 5. bis 14.10.1582 werden ausgelassen.
            ' The remainders are negative again: -41 Mod 3 = -2, so the leap years are -41, -38
            ' and so on down to -8, twelve in all.
            Case -41 To -8 : If Jahr Mod 3 = -2 Then lSchaltJahr = True Else lSchaltJahr = False '//! Leider kein architektonischer Modus, es regiert hier die reine Willkür.
            Case 8 To 1582 : If Jahr Mod 4 = 0 Then lSchaltJahr = True Else lSchaltJahr = False '// Julianischen Schaltjahresmodus.
            ' In this single-line form each Else binds to the nearest If. A year divisible by 4 is
            ' a leap year unless it is divisible by 100 but not by 400, so 2000 is a leap year and
            ' 1900 is not.
            Case 1583 To 9999 : If Jahr Mod 4 = 0 Then If Jahr Mod 100 = 0 Then If Jahr Mod 400 = 0 Then lSchaltJahr = True Else lSchaltJahr = False Else lSchaltJahr = True Else lSchaltJahr = False '// Gregorianischen Schaltjahresmodus.
            Case Else
                lSchaltJahr = False
        End Select

        ' Year -44 matches no Case above and arrives here. The value 364 equals its month table in
        ' TageImMonat, where January has 30 days, and ZahlZuDatum prints that January as days 2 to
        ' 31.
        If Jahr = -44 Then '//! Der Kalendertag zum Kalenderreset vom Alten Römischer Kalender auf den Julianischen Kalendermodus wird ausgelassen.
            Return 364
        Else
            If lSchaltJahr Then Return 366 Else Return 365 '// Schaltjahr und Gemeinjahr.
        End If

    End Function

    ''' <summary>
    ''' Returns the length of month Monat in astronomical year Jahr, or 0 for month numbers a branch
    ''' does not list. Numbering follows each era's own month order, whose names MonatsName gives,
    ''' so the same number can mean different months in different eras. For every year, months 1 to
    ''' MonateImJahr(Jahr) must add up to TageImJahr(Jahr); ZahlZuDatum's month walk and
    ''' DatumZuZahl's month sum both depend on that.
    ''' </summary>
    Public Function TageImMonat(ByVal Monat As Integer, ByVal Jahr As Integer) As Integer

        ' *GÜLTIGKEIT DES GREGORIANISCHEN KALENDERS: ab dem 15.10.1582

        Dim lSchaltJahr As Boolean

        Select Case Jahr

            ' Month 1 is Martius in this era (see MonatsName), so the 31-day months 1, 3, 5 and 8
            ' are Martius, Maius, Quintilis and October, and month 12, Februarius, has 28 days.
            Case -752 To -450, -217 To -200  '// Im ersten Zeitraum Monatstage Lesen.

                Select Case Monat
                    Case 12 : Return 28
                    Case 2, 4, 6, 7, 9, 10, 11 : Return 29
                    Case 1, 3, 5, 8 : Return 31
                    Case Else
                        Return 0
                End Select

            ' Common years keep the 355-day layout. In the other 11 remainders month 12 shrinks to
            ' 23 days and month 13 takes 26, 27 or 28, giving 327 + 23 + 26, 27 or 28 = 376, 377
            ' or 378, as in TageImJahr. Year -153 is in this range too, but because it has ten
            ' months only months 1 to 10 count for it.
            Case -449 To -218, -199 To -153 '//! Quartalskalender (korrekt)

                Select Case Monat

                        '//! Quartalskalender Vorschub um 1 Monat!

                    Case 13 '* Differenz Monat 13 <-> 1: 12

                        ' Common-year remainders return 0 here, since MonateImJahr gives those
                        ' years 12 months and month 13 is never reached.
                        Select Case Jahr Mod 24
                            Case -21 : Return 26
                            Case -17, -13, -9, -5, -1 : Return 27 '// Schaltmonatshälfte
                            Case -23, -15, -11, -7, -3 : Return 28
                            Case Else
                                Return 0
                        End Select

                    Case 12 '* Differenz Monat 12 <-> 1: 11

                        Select Case Jahr Mod 24
                            ' The 13 common remainders keep 28 days; all 11 intercalary ones fall
                            ' to Case Else and get 23.
                            Case -22, -20, -19, -18, -16, -14, -12, -10, -8, -6, -4, -2, 0 : Return 28
                            Case Else
                                Return 23 '// Gemeinmonat Februar (Verlust von 5 Tagen)
                        End Select

                    Case 2, 4, 6, 7, 9, 10, 11 '* Differenz Monat 2 <-> 1: 1, usw...

                        Return 29 '// Gemeinmonate

                    Case 1, 3, 5, 8 : Return 31  '* Differenz Monat 3 <-> 1: 2, usw...

                    Case Else : Return 0
                End Select

            ' From -152 the year starts with Ianuarius. In intercalary years month 3 is the
            ' inserted month and the regular months move one number later, which is why months 4
            ' to 11 swap their 29 and 31 day lengths when lSchaltMonat is set. Example: -149 Mod
            ' 24 = -5 gives 29 + 23 + 27 + 4 × 31 + 6 × 29 = 377.
            Case -152 To -46 '//! RichtjahrKalender (korrekt)

                Dim lSchaltMonat As Boolean
                Select Case Jahr Mod 24 ' Falsche Gemeinjahre zu Schaltmonatsganze setzen und als RichtJahr angeben.
                    Case -22, -20, -19, -18, -16, -14, -12, -10, -8, -6, -4, -2, 0 : lSchaltMonat = False '// Gemeinmonat Februar
                    Case Else
                        lSchaltMonat = True '// Schaltmonat Februar & März
                End Select

                Select Case Monat
                    Case 1 : Return 29 '// Max. kürzer Monat: Januar
                    Case 2 : If lSchaltMonat Then Return 23 Else Return 28 '// Februar
                    Case 3
                        If lSchaltMonat Then
                            ' The inserted month takes 26, 27 or 28 days by remainder, the same
                            ' split as month 13 in the earlier quarter branch. Common remainders
                            ' never reach this Select because lSchaltMonat is False for them.
                            Select Case Jahr Mod 24 'Anpassung des richtigen Schaltmonatsumfangs. 
                                Case -21 : Return 26
                                Case -17, -13, -9, -5, -1 : Return 27 '// Schaltmonatshälfte
                                Case -23, -15, -11, -7, -3 : Return 28
                                Case Else
                                    Return 0
                            End Select
                        Else
                            Return 31 '// Gemeinmonat März
                        End If
                    Case 4, 6, 8, 11 : If lSchaltMonat Then Return 31 Else Return 29
                    Case 5, 7, 10
                        ' Year -46 ends after month 10, and that month keeps only 13 days, so 29 +
                        ' 28 + 31 + 3 × 29 + 2 × 31 + 29 + 13 = 279, which is TageImJahr(-46).
                        If Jahr = -46 And Monat = 10 Then
                            Return 13
                        Else
                            If lSchaltMonat Then Return 29 Else Return 31
                        End If
                    ' Month 13 only counts in intercalary years, where MonateImJahr returns 13. A
                    ' common year's 12 months already total 355, so the month walk stops before
                    ' it.
                    Case 9, 12, 13 : Return 29

                    Case Else
                        Return 0
                End Select

            ' Year -45 has 15 months totalling 23 + 28 + 7 × 29 + 4 × 31 + 33 + 34 = 445.
            Case -45 '//! QuartallRichtjahr (korrekt)

                Select Case Monat
                    Case 2 : Return 23 '// Februar: Gemeinmonat
                    Case 3 : Return 28 '// März:
                    Case 1, 5, 7, 9, 10, 12, 15 : Return 29
                    Case 4, 6, 8, 11 : Return 31
                    Case 13 : Return 33
                    Case 14 : Return 34
                    Case Else
                        Return 0
                End Select

            Case Else

                ' These leap rules repeat those in TageImJahr with the same ranges, so a change to
                ' one copy must also be made in the other.
                Select Case Jahr
                    Case -41 To -8 : If Jahr Mod 3 = -2 Then lSchaltJahr = True Else lSchaltJahr = False ' Bisheriger Modus Jeder 3. Schalt.
                    Case 8 To 1582 : If Jahr Mod 4 = 0 Then lSchaltJahr = True Else lSchaltJahr = False ' Julianischer Schaltjahresmodus.
                    Case 1583 To 9999 : If Jahr Mod 4 = 0 Then If Jahr Mod 100 = 0 Then If Jahr Mod 400 = 0 Then lSchaltJahr = True Else lSchaltJahr = False Else lSchaltJahr = True Else lSchaltJahr = False ' Gregorianischen Schaltjahresmodus.
                    Case Else : lSchaltJahr = False
                End Select

                Select Case Monat '// Alle Monatstage mit Schaltjahr-Einfluss.
                    Case 2 : If lSchaltJahr Then Return 29 Else Return 28 '// Februar -> Schaltjahr: Februar 29, Gemeinjahr: 28 Tage
                    Case 4, 6, 9, 11 : Return 30 '// Folgende Monate -> April, Juni, September, November haben 30 Tage.
                    Case 1, 3, 5, 7, 8, 10, 12
                        ' A 30-day January in -44 and a 21-day October in 1582 give the year
                        ' lengths 364 and 355 that TageImJahr returns; 1582 is not a leap year, so
                        ' its length is 365 - 10. ZahlZuDatum renumbers the days of these two
                        ' months when printing.
                        If Jahr = -44 And Monat = 1 Then
                            Return 30
                        ElseIf Jahr = 1582 And Monat = 10 Then
                            Return 21
                        Else
                            Return 31 '// Alle anderen sind Lang mit 31 Tagen.
                        End If
                    Case Else
                        Return 0
                End Select

        End Select

    End Function

    ''' <summary>
    ''' Returns the name of a month in astronomical year Jahr, using the same per-era numbering as
    ''' TageImMonat, or an empty string for numbers outside the era's list. Years before -752 fall
    ''' to Case Else together with those after 1750 and get the modern German names.
    ''' </summary>
    Public Function MonatsName(ByVal Monat As Integer, ByVal Jahr As Integer) As String

        ' *GÜLTIGKEIT DES GREGORIANISCHEN KALENDERS: ab dem 15.10.1582

        Dim lSchaltJahr As Boolean

        Select Case Jahr

            ' Here the year begins with Martius and month 12 is Februarius, followed in
            ' intercalary years by month 13. Year -153 has ten months, so it ends with December
            ' and -152 opens with Ianuarius.
            Case -752 To -153 '// Alter Römischer Kalender bis zum Kalenderreset
                Select Case Monat
                    Case 1 : Return "Martius"
                    Case 2 : Return "Aprilis"
                    Case 3 : Return "Maius"
                    Case 4 : Return "Iunius"
                    Case 5 : Return "Quintilis"
                    Case 6 : Return "Sextilis"
                    Case 7 : Return "September"
                    Case 8 : Return "October"
                    Case 9 : Return "November"
                    Case 10 : Return "December"
                    Case 11 : Return "Ianuarius"
                    Case 12 : Return "Februarius"
                    Case 13 : Return "Mensis intercalaris" '// Merkurmonat
                    Case Else
                        Return ""
                End Select

            Case -152 To -46
                ' lSchaltJahr marks a year with the inserted month. Month 3 becomes Mensis
                ' intercalaris and each later number names the month one before its common-year
                ' name, which pushes December to 13. The remainder list matches the lSchaltMonat
                ' test in TageImMonat, so names and lengths line up; for example, the 31-day month
                ' 4 is Martius.
                Select Case Jahr Mod 24 '* Falsche Gemeinjahre zu Schaltmonatsganze setzen und als RichtJahr angeben.
                    Case -22, -20, -19, -18, -16, -14, -12, -10, -8, -6, -4, -2, 0 : lSchaltJahr = False '// Gemeinmonat Februar
                    Case Else
                        lSchaltJahr = True '// Schaltmonat Februar & März
                End Select

                Select Case Monat
                    Case 1 : Return "Ianuarius"
                    Case 2 : Return "Februarius"
                    Case 3 : If lSchaltJahr Then Return "Mensis intercalaris" Else Return "Martius"
                    Case 4 : If lSchaltJahr Then Return "Martius" Else Return "Aprilis"
                    Case 5 : If lSchaltJahr Then Return "Aprilis" Else Return "Maius"
                    Case 6 : If lSchaltJahr Then Return "Maius" Else Return "Iunius"
                    Case 7 : If lSchaltJahr Then Return "Iunius" Else Return "Quintilis"
                    Case 8 : If lSchaltJahr Then Return "Quintilis" Else Return "Sextilis"
                    Case 9 : If lSchaltJahr Then Return "Sextilis" Else Return "September"
                    Case 10 : If lSchaltJahr Then Return "September" Else Return "October"
                    Case 11 : If lSchaltJahr Then Return "October" Else Return "November"
                    Case 12 : If lSchaltJahr Then Return "November" Else Return "December"
                    Case 13 : Return "December"
                    Case Else
                        Return ""
                End Select

            ' Year -45 has three inserted months, numbered 3, 13 and 14, so December moves to 15;
            ' this numbering matches the 15-entry table in TageImMonat.
            Case -45

                Select Case Monat
                    Case 1 : Return "Ianuarius"
                    Case 2 : Return "Februarius"
                    Case 3 : Return "Mensis intercalaris I"
                    Case 4 : Return "Martius"
                    Case 5 : Return "Aprilis"
                    Case 6 : Return "Maius"
                    Case 7 : Return "Iunius"
                    Case 8 : Return "Quintilis"
                    Case 9 : Return "Sextilis"
                    Case 10 : Return "September"
                    Case 11 : Return "October"
                    Case 12 : Return "November"
                    Case 13 : Return "Mensis intercalaris II"
                    Case 14 : Return "Mensis intercalaris III"
                    Case 15 : Return "December"
                    Case Else
                        Return ""
                End Select

            Case -44 To 799

                Select Case Monat '// Julianischer Modus mit unveränderten alt Römischer Kalender Monatsnamen.
                    Case 1 : Return "Ianuarius"
                    Case 2 : Return "Februarius"
                    Case 3 : Return "Martius"
                    Case 4 : Return "Aprilis"
                    Case 5 : Return "Maius"
                    Case 6 : Return "Iunius"
                    Case 7 : Return "Quintilis"
                    Case 8 : Return "Sextilis"
                    Case 9 : Return "September"
                    Case 10 : Return "October"
                    Case 11 : Return "November"
                    Case 12 : Return "December"
                    Case Else
                        Return ""
                End Select

            ' The set of names changes by year alone: 799 still uses the Latin names, 800 to 1750
            ' the old German ones, and 1751 onward the modern ones, regardless of the 1582
            ' calendar change.
            Case 800 To 1750 '// Altdeutsche Monatsnamen bis 1750.

                Select Case Monat
                    Case 1 : Return "Hartung"
                    Case 2 : Return "Hornung"
                    Case 3 : Return "Lenzing"
                    Case 4 : Return "Ostermond"
                    Case 5 : Return "Wonnemond"
                    Case 6 : Return "Brachet"
                    Case 7 : Return "Heuert"
                    Case 8 : Return "Ernting"
                    Case 9 : Return "Scheiding"
                    Case 10 : Return "Gilbhard"
                    Case 11 : Return "Nebelung"
                    Case 12 : Return "Julmond"
                    Case Else
                        Return ""
                End Select
            Case Else
                Select Case Monat '// Der aktuelle Gregorianische Kalender.
                    Case 1 : Return "Januar"
                    Case 2 : Return "Februar"
                    Case 3 : Return "März"
                    Case 4 : Return "April"
                    Case 5 : Return "Mai"
                    Case 6 : Return "Juni"
                    Case 7 : Return "Juli"
                    Case 8 : Return "August"
                    Case 9 : Return "September"
                    Case 10 : Return "Oktober"
                    Case 11 : Return "November"
                    Case 12 : Return "Dezember"
                    Case Else
                        Return ""
                End Select
        End Select

    End Function

    ''' <summary>
    ''' Returns how many month numbers a year uses, which is the upper bound for TageImMonat and
    ''' MonatsName. That is 13 in intercalary years from -449 to -47 (outside -217 to -200 and
    ''' -153), 10 for -153 and -46, 15 for -45 and 12 otherwise. The remainder test is the one in
    ''' TageImJahr, so a 13-month year is exactly a year longer than 355 days there.
    ''' </summary>
    Public Function MonateImJahr(ByVal Jahr As Integer) As Integer

        ' *GÜLTIGKEIT DES GREGORIANISCHEN KALENDERS: ab dem 15.10.1582

        Select Case Jahr

            Case -752 To -450, -217 To -200
                Return 12 '// 12 Monate im Jahr.

            Case -449 To -218, -199 To -154, -152 To -47 '//! RichtjahrKalender (korrekt)

                Select Case Jahr Mod 24 '// 24 Jährige Schaltjahres-Modus des Alten Römischer Kalender.
                    Case -22, -20, -19, -18, -16, -14, -12, -10, -8, -6, -4, -2, 0 : Return 12 '// 12 Monate bei Gemeinjahr.
                    Case Else
                        Return 13 '// 13 Monate bei Schaltjahr.
                End Select

            Case -153
                '//! Kalenderreset vom Alten Römischer Kalender auf den Julianischen Kalender.

                Return 10

            Case -46 : Return 10 '// Präquartal
            Case -45 : Return 15 '// ANNUS CONFUSIONIS
            Case Else
                Return 12 '// Regulärer Kalender mit 12 Monaten

        End Select

    End Function

    ''' <summary>
    ''' Returns a weekday label for a day count. Up to day 271693, the last day before year 1, it
    ''' gives a letter A to H from an eight-day cycle, worked out from the day and month in
    ''' ZahlZuDatum's text. From day 271694 it gives a German weekday name from the count Mod 7.
    ''' Outside 0 to 3923753 it returns the same error texts as ZahlZuDatum, and it returns an empty
    ''' string where no table entry applies.
    ''' </summary>
    Public Function Wochentag(ByVal Wert As Double) As String

        ' *GÜLTIGKEIT DES GREGORIANISCHEN KALENDERS: ab dem 15.10.1582

        Dim Datum As String
        Dim Tag, Monat, Jahr As Integer

        Dim ganzerTag As Integer = Int(Wert)

        If ganzerTag < 0 Then Return "Datum liegt vor Kalenderbeginn"

        Select Case ganzerTag
            Case 0 To 271693
                Datum = ZahlZuDatum(Wert)
                ' Every day in this range lies in a year up to 0, so the text carries " v. Chr."
                ' and the four characters from position 7 read as a BC year from 1 to 753; Val
                ' takes the digits and stops at the "v". Example: "05.03.150 v. Chr." gives Jahr
                ' 150, which is astronomical year -149.
                Tag = Val(Mid(Datum, 1, 2))
                Monat = Val(Mid(Datum, 4, 2))
                Jahr = Val(Mid(Datum, 7, 4))

                ' Jahr is a BC number here: 1 to 45 are astronomical years 0 to -44, 46 is -45, 47
                ' to 153 are -46 to -152, and 154 to 753 are -153 to -752. These bands match the
                ' eras of the month tables.
                Select Case Jahr

                    Case 1 To 45
                        Select Case Monat
                            Case 1, 5, 11
                                ' Letters come from (Tag + offset) Mod 8, with 0 shown as H and 1
                                ' to 7 as Chr(65) to Chr(71), that is A to G; only the offset
                                ' differs between Case lines. Example: day 3 of month 1 gives 3 →
                                ' C, day 8 gives 0 → H, and day 6 of month 4 gives (6 + 2) Mod 8 =
                                ' 0 → H.
                                If Tag Mod 8 = 0 Then Return "H" Else Return Chr(Tag Mod 8 + 64)
                            Case 10
                                If (Tag + 1) Mod 8 = 0 Then Return "H" Else Return Chr((Tag + 1) Mod 8 + 64)
                            Case 4
                                If (Tag + 2) Mod 8 = 0 Then Return "H" Else Return Chr((Tag + 2) Mod 8 + 64)
                            Case 3, 9
                                If (Tag + 3) Mod 8 = 0 Then Return "H" Else Return Chr((Tag + 3) Mod 8 + 64)
                            Case 8
                                If (Tag + 4) Mod 8 = 0 Then Return "H" Else Return Chr((Tag + 4) Mod 8 + 64)
                            Case 7
                                If (Tag + 5) Mod 8 = 0 Then Return "H" Else Return Chr((Tag + 5) Mod 8 + 64)
                            Case 12
                                If (Tag + 6) Mod 8 = 0 Then Return "H" Else Return Chr((Tag + 6) Mod 8 + 64)
                            Case 2, 6
                                If (Tag + 7) Mod 8 = 0 Then Return "H" Else Return Chr((Tag + 7) Mod 8 + 64)
                            Case Else
                                Return ""
                        End Select

                    Case 46
                        ' Year -45 uses the day count itself instead of day and month, so its
                        ' fifteen months need no offset table. Its first day, 254813, gives
                        ' (254813 + 6) Mod 8 = 3 → C.
                        If (ganzerTag + 6) Mod 8 = 0 Then Return "H" Else Return Chr((ganzerTag + 6) Mod 8 + 64)

                        '// Alter Römischer Kalendermodus: Richt- und PräQuartalsysteme.

                    Case 47 To 153

                        Datum = ZahlZuDatum(Wert)
                        Tag = Val(Mid(Datum, 1, 2))
                        Monat = Val(Mid(Datum, 4, 2))
                        Jahr = Val(Mid(Datum, 7, 4))

                        Dim lSchaltJahr As Boolean

                        ' (Jahr - 1) × -1 turns the BC number back into the astronomical year so
                        ' the usual remainder list applies: Jahr 150 → -149, and -149 Mod 24 = -5,
                        ' an intercalary year.
                        Select Case (((Jahr - 1)) * -1) Mod 24
                            Case -22, -20, -19, -18, -16, -14, -12, -10, -8, -6, -4, -2, 0 : lSchaltJahr = False '// Gemeinjahr ohne Schaltmonat.
                            Case Else
                                lSchaltJahr = True '// Jahr mit Schaltmonat.
                        End Select

                        If lSchaltJahr Then '// Klammert den verlängerten Alten Römischen Monat im Februar aus.

                            ' In intercalary years the inserted month 3 becomes 0, which has its
                            ' own offset, and months 4 and up drop by one so the rest of the year
                            ' reuses the common-year offsets. For example, month 4, which is
                            ' Martius in such a year, is looked up as month 3.
                            If Monat = 3 Then Monat = 0
                            If Monat >= 4 Then Monat -= 1

                        End If

                        ' After that renumbering, days from the 7th of month 9 onward take month
                        ' 1's offset instead of month 9's.
                        If Monat = 9 And Tag >= 7 Then Monat = 1

                        Select Case Monat '//! Wochentag-Bestimmung ist beim Alten Römischer Kalender unterschiedlich!
                            Case 1, 4, 8 : If Tag Mod 8 = 0 Then Return "H" Else Return Chr(Tag Mod 8 + 64)
                            Case 3, 7, 12 : If (Tag + 1) Mod 8 = 0 Then Return "H" Else Return Chr((Tag + 1) Mod 8 + 64)
                            Case 6, 11 : If (Tag + 4) Mod 8 = 0 Then Return "H" Else Return Chr((Tag + 4) Mod 8 + 64)
                            Case 2, 5, 9, 10 : If (Tag + 5) Mod 8 = 0 Then Return "H" Else Return Chr((Tag + 5) Mod 8 + 64)
                            Case 0 : If (Tag + 6) Mod 8 = 0 Then Return "H" Else Return Chr((Tag + 6) Mod 8 + 64)
                            Case Else
                                Return ""
                        End Select

                    Case 154 To 753

                        Datum = ZahlZuDatum(Wert)
                        Tag = Val(Mid(Datum, 1, 2))
                        Monat = Val(Mid(Datum, 4, 2))
                        Jahr = Val(Mid(Datum, 7, 4))

                        ' Up to -153 the inserted month is month 13, which has its own offset, so
                        ' no renumbering is needed. Days from the 7th of month 7 onward take month
                        ' 2's offset.
                        If Monat = 7 And Tag >= 7 Then Monat = 2

                        Select Case Monat '//! Wochentag-Bestimmung ist beim Alten Römischer Kalender unterschiedlich!
                            Case 2, 6, 11 : If Tag Mod 8 = 0 Then Return "H" Else Return Chr(Tag Mod 8 + 64)
                            Case 1, 5, 10 : If (Tag + 1) Mod 8 = 0 Then Return "H" Else Return Chr((Tag + 1) Mod 8 + 64)
                            Case 4, 9 : If (Tag + 4) Mod 8 = 0 Then Return "H" Else Return Chr((Tag + 4) Mod 8 + 64)
                            Case 3, 7, 8, 12 : If (Tag + 5) Mod 8 = 0 Then Return "H" Else Return Chr((Tag + 5) Mod 8 + 64)
                            Case 13 : If (Tag + 6) Mod 8 = 0 Then Return "H" Else Return Chr((Tag + 6) Mod 8 + 64)
                            Case Else
                                Return ""
                        End Select

                    Case Else
                        Return ""

                End Select

            Case 271694 To 3923753

                ' From year 1 the cycle has seven days, and remainder 0 is Donnerstag. Day 271694,
                ' the first day of year 1, gives 271694 Mod 7 = 3 → Sonntag. Feiertag compares
                ' these exact names in its Select Case blocks.
                Select Case ganzerTag Mod 7
                    Case 0 : Return "Donnerstag"
                    Case 1 : Return "Freitag"
                    Case 2 : Return "Samstag"
                    Case 3 : Return "Sonntag"
                    Case 4 : Return "Montag"
                    Case 5 : Return "Dienstag"
                    Case 6 : Return "Mittwoch"
                End Select

                Return ""

            Case Else
                Return "Maximaler Kalenderzeitraum überschritten"

        End Select

    End Function

    ''' <summary>
    ''' Returns the year and two-digit week of a Date under CalendarWeek's rule (weeks start on
    ''' Monday, and week 1 holds 4 January), so dates near New Year can belong to the neighbouring
    ''' year's numbering. On or after next year's week-1 Monday, the result is that year with week
    ''' 01. Before this year's week-1 Monday, it takes the previous year and the week of 28
    ''' December, which lies seven days before the next 4 January and so always falls in its year's
    ''' last week.
    ''' </summary>
    Public Function DateToWeek(ByVal dDate As Date) As String
        'Formatiert ein Datum in das Format "JJJJWW"

        Dim dDate2 As Date
        Dim dDate1 As Date

        ' Both week-1 Mondays are needed because the first days of January and the last days of
        ' December can fall under the other year's week numbering.
        dDate1 = CalendarWeek(1, dDate.Year)
        dDate2 = CalendarWeek(1, dDate.Year + 1)

        If dDate >= dDate2 Then
            Return CStr(dDate.Year + 1) & "01"
        ElseIf dDate < dDate1 Then
            Return CStr(dDate.Year - 1) & CStr(DatePart(DateInterval.WeekOfYear,
                            New DateTime((dDate.Year - 1), 12, 28),
                            FirstDayOfWeek.Monday,
                            FirstWeekOfYear.FirstFourDays))
        Else
            ' Otherwise the week is the number of whole weeks since this year's week-1 Monday,
            ' plus one: a date 10 days after it gives 10 \ 7 + 1 = 2, printed as "02".
            Return CStr(dDate.Year) & Format(dDate.Subtract(dDate1).Days \ 7 + 1, "00")
        End If

    End Function

    ''' <summary>
    ''' Returns the Monday at midnight that starts week nWeek of nYear, where week 1 is the week
    ''' containing 4 January. An nWeek below 1 or past the year's last week lands in a neighbouring
    ''' year. The Date constructor accepts only years 1 to 9999, so any other nYear raises an
    ''' exception.
    ''' </summary>
    Public Function CalendarWeek(ByVal nWeek As Integer, ByVal nYear As Integer) As Date
        'Gibt den Zeitpunkt des Anfangs der gewünschten Kalenderwoche zurück

        Dim dReturn As Date
        ' nDay becomes the weekday of 4 January, as 1 for Monday to 7 for Sunday: DayOfWeek counts
        ' Sunday as 0, and (value + 6) Mod 7 + 1 shifts it. For a Thursday (4), nDay is 4, so
        ' adding -nDay + 1 = -3 days reaches Monday, and adding (nWeek - 1) × 7 days then reaches
        ' the requested week.
        Dim nDay As Integer

        'Der 4. Januar liegt immer in der 1. Kalenderwoche
        dReturn = New Date(nYear, 1, 4)

        'Welcher Wochentag ist der 4. Januar? 1=Mo, 7=So
        nDay = ((dReturn.DayOfWeek + 6) Mod 7) + 1

        'An den Montag der 1. Woche
        dReturn = dReturn.AddDays(-nDay + 1)

        'An den Montag der gewünschten Woche
        dReturn = dReturn.AddDays((nWeek - 1) * 7)

        Return dReturn
    End Function

    ''' <summary>
    ''' Turns "dd.mm.yyyy", or "dd.mm.N v. Chr.", with an optional "hh:mm:ss" time, back into
    ''' ZahlZuDatum's day count. Day and month are read from fixed positions and the year from the
    ''' four characters at position 7. The count is the sum of TageImJahr for every year from -752
    ''' up to the previous one, plus TageImMonat for the earlier months, plus the day offset and the
    ''' time fraction. Text with no colon gives a whole number, which Feiertag's "21.03." &amp; Jahr
    ''' calls rely on.
    ''' </summary>
    Public Function DatumZuZahl(ByVal Datum As String) As Double

        ' *Alle Kalenderdaten ab dem Jahr 0 werden Verarbeitet.

        Dim JahresTage, Tag, Monat, Jahr, p As Integer
        Dim Stunden, Minuten, Sekunden As Integer
        Dim i As Integer

        ' Day and month come from characters 1 to 2 and 4 to 5, the layout ZahlZuDatum writes; Val
        ' turns a non-numeric field into 0.
        Tag = Val(Mid(Datum, 1, 2))
        Monat = Val(Mid(Datum, 4, 2))

        p = InStr(Datum, "v.")
        ' A "v." anywhere in the text marks a BC year and maps it back to the astronomical year:
        ' 753 gives -(753 - 1) = -752, and 1 gives 0.
        If p = 0 Then Jahr = Val(Mid(Datum, 7, 4)) Else Jahr = -(Val(Mid(Datum, 7, 4)) - 1)

        p = InStr(Datum, ":")
        If p = 0 Then
            Stunden = 0
            Minuten = 0
            Sekunden = 0
        Else
            ' Expects "hh:mm:ss" around the first colon: hours are the two characters before it,
            ' minutes the two after it, and seconds the two after the second colon.
            Stunden = Val(Mid(Datum, p - 2, 2))
            Minuten = Val(Mid(Datum, p + 1, 2))
            Sekunden = Val(Mid(Datum, p + 4, 2))
        End If

        JahresTage = 0

        ' For Jahr = -752 the loop does not run. Otherwise it adds one yearly length per year,
        ' 2752 of them for Jahr 2000, and Feiertag makes four such calls for every day from year 1
        ' on.
        For i = -752 To Jahr - 1 '// Die Tage aller Jahre vor dem jeweiligen Jahr werden addiert.
            JahresTage = JahresTage + TageImJahr(i)
        Next i

        For i = 1 To Monat - 1 '// Die Tage aller Monate vor dem jeweiligen Monat werden addiert.
            JahresTage = JahresTage + TageImMonat(i, Jahr)
        Next i

        ' These offsets undo ZahlZuDatum's renumbering. In January of -44 the printed day 2 is the
        ' first day of the year (2 - 2 = 0 days in), and in October 1582 the printed 15 is the
        ' fifth day of the month (15 - 11 = 4 days in).
        If Jahr = -44 And Monat = 1 Then '//! Für den Umstieg vom Alten Römischer Kalender auf den Julianischen Kalenders. 
            JahresTage = JahresTage + Tag - 2
        ElseIf Jahr = 1582 And Monat = 10 And Tag >= 15 Then '//! Für den Umstieg vom Julianischen Kalender auf den Gregorianischen Kalender.
            JahresTage = JahresTage + Tag - 11
        Else
            JahresTage = JahresTage + Tag - 1
        End If

        ' The time is added as fractions of a day: 12:30:00 adds 12/24 + 30/1440 = 0.520833.
        Return JahresTage + Stunden / 24 + Minuten / 1440 + Sekunden / 86400

    End Function

    ''' <summary>
    ''' Returns a feast or holiday name for the day of Wert, or an empty string. It rebuilds day,
    ''' month and astronomical year from ZahlZuDatum's text, then picks a table by day-number range.
    ''' Roman festivals cover the eras before year 1, with intercalary years and year -45 shifting
    ''' the month numbers, and from day 271694 on it uses German fixed and movable holidays. Each
    ''' matching If overwrites the result, so when two rules hit the same day the later line wins.
    ''' </summary>
    Public Function Feiertag(ByVal Wert As Double, Optional ByVal Bundesland As String = "", Optional ByVal Stadt As String = "") As String

        Dim Datum As String
        Dim Tag, Monat, Jahr As Integer
        Dim Festtage_Jahr_Nr As Integer
        Dim p As Integer
        ' Ganzer_Tag is the day without its time; every range test and every Easter comparison
        ' below uses it.
        Dim Ganzer_Tag As Integer = Int(Wert)
        Dim Schaltjahr As Boolean

        ' The time is cut off first, so the text ends in " 00:00:00" and contains at least one
        ' space.
        Datum = ZahlZuDatum(Ganzer_Tag)
        Tag = Val(Mid(Datum, 1, 2))
        Monat = Val(Mid(Datum, 4, 2))
        Festtage_Jahr_Nr = InStr(Datum, " ")
        p = InStr(Datum, "v.")
        ' The year runs from character 7 up to the first space, so years of any digit count are
        ' read in full. A "v." marks a BC year and is mapped back to the astronomical year, as in
        ' DatumZuZahl.
        If p = 0 Then Jahr = Val(Mid(Datum, 7, Festtage_Jahr_Nr - 7)) Else Jahr = -(Val(Mid(Datum, 7, Festtage_Jahr_Nr - 7)) - 1)

        ' Assigning to the function name sets the return value. The If lines below overwrite it,
        ' and whatever was assigned last is returned when the function ends.
        Feiertag = ""

        Select Case Ganzer_Tag

            ' Days 0 to 215806 are the years -752 to -153, where month 1 is Martius. This table
            ' therefore lists under month 1 the festivals that later tables list under Martius,
            ' such as Navigium Isidis on the 5th.
            Case 0 To 215806 '// Alter Römischer Kalender Feiertage

                If Monat = 1 And Tag = 5 Then Feiertag = "Navigium Isidis"
                If Monat = 1 And Tag = 15 Then Feiertag = "Feriae Annae Perennae"
                If Monat = 1 And Tag = 17 Then Feiertag = "Agonium"
                If Monat = 1 And Tag = 19 Then Feiertag = "Quinquatrus"
                If Monat = 1 And Tag = 21 Then Feiertag = "Quando Rex Comitiavit Fas"
                If Monat = 1 And Tag = 30 Then Feiertag = "Feiertag der Salus"

                If Monat = 2 And Tag = 1 Then Feiertag = "Veneralien"
                If Monat = 2 And Tag = 4 Then Feiertag = "Ludi Megalenses"
                If Monat = 2 And Tag = 15 Then Feiertag = "Fordicidien"
                If Monat = 2 And Tag = 21 Then Feiertag = "Parilia"
                If Monat = 2 And Tag = 23 Then Feiertag = "Vinalia Priora"
                If Monat = 2 And Tag = 25 Then Feiertag = "Robigalia"
                If Monat = 2 And Tag = 28 Then Feiertag = "Floralia"

                If Monat = 3 And Tag = 1 Then Feiertag = "Feiertag der Bona Dea/Maia"
                If Monat = 3 And Tag = 3 Then Feiertag = "Ludi Florales"
                If Monat = 3 And Tag = 9 Then Feiertag = "Lemuria"
                If Monat = 3 And Tag = 15 Then Feiertag = "Mercuralia"
                If Monat = 3 And Tag = 21 Then Feiertag = "Agonium"
                If Monat = 3 And Tag = 22 Then Feiertag = "Quando Rex Comitiavit Fas"

                If Monat = 4 And Tag = 1 Then Feiertag = "Carnaria"
                If Monat = 4 And Tag = 3 Then Feiertag = "Feiertag zu Ehren von Bellona"
                If Monat = 4 And Tag = 7 Then Feiertag = "Ludi Piscatores"
                If Monat = 4 And Tag = 9 Then Feiertag = "Vestalia"
                If Monat = 4 And Tag = 11 Then Feiertag = "Matr(on)alia"
                If Monat = 4 And Tag = 13 Then Feiertag = "Quinquatrus Minusculae"
                If Monat = 4 And Tag = 15 Then Feiertag = "Quando Stercum Delatum Fas"
                If Monat = 4 And Tag = 20 Then Feiertag = "Feiertag zu Ehren von Summanus"
                If Monat = 4 And Tag = 23 Then Feiertag = "Tag des bösen Omens"
                If Monat = 4 And Tag = 25 Then Feiertag = "Fest der Fors fortuna"
                If Monat = 4 And Tag = 29 Then Feiertag = "Weihefest des Quirinustempels"

                If Monat = 5 And Tag = 4 Then Feiertag = "Stiftungstag der Ara Pacis des Augustus"
                If Monat = 5 And Tag = 5 Then Feiertag = "Poplifugia"
                If Monat = 5 And Tag = 6 Then Feiertag = "Ludi Apollinares"
                If Monat = 5 And Tag = 7 Then Feiertag = "Nonae Capratinae"
                If Monat = 5 And Tag = 18 Then Feiertag = "Tag des bösen Omens"
                If Monat = 5 And Tag = 19 Then Feiertag = "Lucarien"
                If Monat = 5 And Tag = 23 Then Feiertag = "Neptunalia"
                If Monat = 5 And Tag = 25 Then Feiertag = "Furrinalia"

                If Monat = 6 And Tag = 1 Then Feiertag = "Einnahme Alexandrias"
                If Monat = 6 And Tag = 2 Then Feiertag = "Sieg über Pharnakes II"
                If Monat = 6 And Tag = 9 Then Feiertag = "Sieg bei Pharsalus"
                If Monat = 6 And Tag = 10 Then Feiertag = "Feiertag zu Ehren von Ops"
                If Monat = 6 And Tag = 13 Then Feiertag = "Vertumnalia"
                If Monat = 6 And Tag = 17 Then Feiertag = "Portunalia"
                If Monat = 6 And Tag = 19 Then Feiertag = "Vinalia Rustica"
                If Monat = 6 And Tag = 21 Then Feiertag = "Ludi Consualia"
                If Monat = 6 And Tag = 23 Then Feiertag = "Vulcanalia"
                If Monat = 6 And Tag = 25 Then Feiertag = "Opiconsivia"
                If Monat = 6 And Tag = 27 Then Feiertag = "Volturnalia"

                If Monat = 7 And Tag = 2 Then Feiertag = "Sieg bei Actium"
                If Monat = 7 And Tag = 4 Then Feiertag = "Ludi Romani"
                If Monat = 7 And Tag = 15 Then Feiertag = "Feier der Verschwörungsaufdeckung"
                If Monat = 7 And Tag = 21 Then Feiertag = "Consualia I"

                If Monat = 8 And Tag = 6 Then Feiertag = "Tag des bösen Omens"
                If Monat = 8 And Tag = 11 Then Feiertag = "Meditrinalia"
                If Monat = 8 And Tag = 13 Then Feiertag = "Fontinalia"
                If Monat = 8 And Tag = 15 Then Feiertag = "Equirria"
                If Monat = 8 And Tag = 19 Then Feiertag = "Armilustrium"

                If Monat = 9 And Tag = 3 Then Feiertag = "Inventio Osiridis"
                If Monat = 9 And Tag = 4 Then Feiertag = "Ludi Plebii"
                If Monat = 9 And Tag = 13 Then Feiertag = "Epulum Jovis"
                If Monat = 9 And Tag = 15 Then Feiertag = "Feiertag zu Ehren von Feronia"
                If Monat = 9 And Tag = 24 Then Feiertag = "Beginn der Brumalien"

                If Monat = 10 And Tag = 4 Then Feiertag = "Bona Dea"
                If Monat = 10 And Tag = 5 Then Feiertag = "Faunalia"
                If Monat = 10 And Tag = 11 Then Feiertag = "Agonium Indigeti"
                If Monat = 10 And Tag = 15 Then Feiertag = "Consualia II"
                If Monat = 10 And Tag = 17 Then Feiertag = "Saturnalien"
                If Monat = 10 And Tag = 19 Then Feiertag = "Opalia"
                If Monat = 10 And Tag = 21 Then Feiertag = "Divalia"
                If Monat = 10 And Tag = 23 Then Feiertag = "Larentalia"
                If Monat = 10 And Tag = 25 Then Feiertag = "Dies Natalis Invicti"
                If Monat = 10 And Tag = 30 Then Feiertag = "Compitalia"

                If Monat = 11 And Tag = 1 Then Feiertag = "Tag des Konsuln"
                If Monat = 11 And Tag = 3 Then Feiertag = "Friedensfest"
                If Monat = 11 And Tag = 9 Then Feiertag = "Agonium"
                If Monat = 11 And Tag = 11 Then Feiertag = "Carmentalia"
                If Monat = 11 And Tag = 15 Then Feiertag = "Carmentalia"
                If Monat = 11 And Tag = 24 Then Feiertag = "Sementivae"

                If Monat = 12 And Tag = 13 Then Feiertag = "Parentalia"
                If Monat = 12 And Tag = 15 Then Feiertag = "Lupercalien"
                If Monat = 12 And Tag = 17 Then Feiertag = "Quirinalia"
                If Monat = 12 And Tag = 21 Then Feiertag = "Feralia"
                If Monat = 12 And Tag = 22 Then Feiertag = "Caristia"
                If Monat = 12 And Tag = 23 Then Feiertag = "Terminalia"
                If Monat = 12 And Tag = 24 Then Feiertag = "Regifugium"
                If Monat = 12 And Tag = 27 Then Feiertag = "Equirria"

            ' Days 215807 to 254812 are the years -152 to -46. In intercalary years, found with
            ' the remainder list used by TageImJahr, month 3 is the inserted month, so the feasts
            ' from Martius onward sit one month number later. For example, Navigium Isidis is
            ' month 3 day 5 in a common year and month 4 day 5 in an intercalary one. The
            ' Schaltjahr and Not Schaltjahr conditions keep such pairs from overwriting each
            ' other.
            Case 215807 To 254812 '// Alter Römischer Kalender Feiertage mit Schaltjahren

                Select Case Jahr Mod 24
                    Case -22, -20, -19, -18, -16, -14, -12, -10, -8, -6, -4, -2, 0 : Schaltjahr = False
                    Case Else
                        Schaltjahr = True
                End Select

                If Monat = 1 And Tag = 1 Then Feiertag = "Tag des Konsuln"
                If Monat = 1 And Tag = 3 Then Feiertag = "Friedensfest"
                If Monat = 1 And Tag = 9 Then Feiertag = "Agonium"
                If Monat = 1 And Tag = 11 Then Feiertag = "Carmentalia"
                If Monat = 1 And Tag = 15 Then Feiertag = "Carmentalia"
                If Monat = 1 And Tag = 24 Then Feiertag = "Sementivae"

                If Monat = 2 And Tag = 13 Then Feiertag = "Parentalia"
                If Monat = 2 And Tag = 15 Then Feiertag = "Lupercalien"
                If Monat = 2 And Tag = 17 Then Feiertag = "Quirinalia"
                If Monat = 2 And Tag = 21 Then Feiertag = "Feralia"
                If Monat = 2 And Tag = 22 Then Feiertag = "Caristia"
                If Monat = 2 And Tag = 23 Then Feiertag = "Terminalia"
                If Monat = 2 And Tag = 24 Then Feiertag = "Regifugium"
                If Monat = 2 And Tag = 27 Then Feiertag = "Equirria"

                If Monat = 3 And Tag = 5 And Not Schaltjahr Then Feiertag = "Navigium Isidis"
                If Monat = 3 And Tag = 15 And Not Schaltjahr Then Feiertag = "Feriae Annae Perennae"
                If Monat = 3 And Tag = 17 And Not Schaltjahr Then Feiertag = "Agonium"
                If Monat = 3 And Tag = 19 And Not Schaltjahr Then Feiertag = "Quinquatrus"
                If Monat = 3 And Tag = 21 And Not Schaltjahr Then Feiertag = "Quando Rex Comitiavit Fas"
                If Monat = 3 And Tag = 30 And Not Schaltjahr Then Feiertag = "Feiertag der Salus"

                If Monat = 4 And Tag = 1 And Not Schaltjahr Then Feiertag = "Veneralien"
                If Monat = 4 And Tag = 4 And Not Schaltjahr Then Feiertag = "Ludi Megalenses"

                If Monat = 4 And Tag = 5 And Schaltjahr Then Feiertag = "Navigium Isidis"
                If Monat = 4 And Tag = 15 And Schaltjahr Then Feiertag = "Feriae Annae Perennae"

                If Monat = 4 And Tag = 15 And Not Schaltjahr Then Feiertag = "Fordicidien"
                If Monat = 4 And Tag = 17 And Schaltjahr Then Feiertag = "Agonium"
                If Monat = 4 And Tag = 19 And Schaltjahr Then Feiertag = "Quinquatrus"
                If Monat = 4 And Tag = 21 And Schaltjahr Then Feiertag = "Quando Rex Comitiavit Fas"
                If Monat = 4 And Tag = 21 And Not Schaltjahr Then Feiertag = "Parilia"
                If Monat = 4 And Tag = 23 And Not Schaltjahr Then Feiertag = "Vinalia Priora"
                If Monat = 4 And Tag = 25 And Not Schaltjahr Then Feiertag = "Robigalia"
                If Monat = 4 And Tag = 28 And Not Schaltjahr Then Feiertag = "Floralia"
                If Monat = 4 And Tag = 30 And Schaltjahr Then Feiertag = "Feiertag der Salus"

                If Monat = 5 And Tag = 1 And Schaltjahr Then Feiertag = "Veneralien"
                If Monat = 5 And Tag = 1 And Not Schaltjahr Then Feiertag = "Feiertag der Bona Dea/Maia"
                If Monat = 5 And Tag = 3 And Not Schaltjahr Then Feiertag = "Ludi Florales"
                If Monat = 5 And Tag = 4 And Schaltjahr Then Feiertag = "Ludi Megalenses"
                If Monat = 5 And Tag = 9 And Not Schaltjahr Then Feiertag = "Lemuria"

                If Monat = 5 And Tag = 15 And Schaltjahr Then Feiertag = "Fordicidien"
                If Monat = 5 And Tag = 15 And Not Schaltjahr Then Feiertag = "Mercuralia"
                If Monat = 5 And Tag = 21 And Schaltjahr Then Feiertag = "Parilia"
                If Monat = 5 And Tag = 21 And Not Schaltjahr Then Feiertag = "Agonium"
                If Monat = 5 And Tag = 22 And Not Schaltjahr Then Feiertag = "Quando Rex Comitiavit Fas"
                If Monat = 5 And Tag = 23 And Schaltjahr Then Feiertag = "Vinalia Priora"
                If Monat = 5 And Tag = 25 And Schaltjahr Then Feiertag = "Robigalia"
                If Monat = 5 And Tag = 28 And Schaltjahr Then Feiertag = "Floralia"

                If Monat = 6 And Tag = 1 And Schaltjahr Then Feiertag = "Feiertag der Bona Dea/Maia"
                If Monat = 6 And Tag = 1 And Not Schaltjahr Then Feiertag = "Carnaria"
                If Monat = 6 And Tag = 3 And Schaltjahr Then Feiertag = "Ludi Florales"
                If Monat = 6 And Tag = 3 And Not Schaltjahr Then Feiertag = "Feiertag zu Ehren von Bellona"
                If Monat = 6 And Tag = 7 And Not Schaltjahr Then Feiertag = "Ludi Piscatores"
                If Monat = 6 And Tag = 9 And Schaltjahr Then Feiertag = "Lemuria"
                If Monat = 6 And Tag = 9 And Not Schaltjahr Then Feiertag = "Vestalia"
                If Monat = 6 And Tag = 11 And Not Schaltjahr Then Feiertag = "Matr(on)alia"
                If Monat = 6 And Tag = 13 And Not Schaltjahr Then Feiertag = "Quinquatrus Minusculae"
                If Monat = 6 And Tag = 15 And Schaltjahr Then Feiertag = "Mercuralia"
                If Monat = 6 And Tag = 15 And Not Schaltjahr Then Feiertag = "Quando Stercum Delatum Fas"
                If Monat = 6 And Tag = 20 And Not Schaltjahr Then Feiertag = "Feiertag zu Ehren von Summanus"
                If Monat = 6 And Tag = 21 And Schaltjahr Then Feiertag = "Agonium"
                If Monat = 6 And Tag = 22 And Schaltjahr Then Feiertag = "Quando Rex Comitiavit Fas"
                If Monat = 6 And Tag = 23 And Not Schaltjahr Then Feiertag = "Tag des bösen Omens"
                If Monat = 6 And Tag = 25 And Not Schaltjahr Then Feiertag = "Fest der Fors fortuna"
                If Monat = 6 And Tag = 29 And Not Schaltjahr Then Feiertag = "Weihefest des Quirinustempels"

                If Monat = 7 And Tag = 1 And Schaltjahr Then Feiertag = "Carnaria"
                If Monat = 7 And Tag = 3 And Schaltjahr Then Feiertag = "Feiertag zu Ehren von Bellona"
                If Monat = 7 And Tag = 4 And Not Schaltjahr Then Feiertag = "Stiftungstag der Ara Pacis des Augustus"
                If Monat = 7 And Tag = 5 And Not Schaltjahr Then Feiertag = "Poplifugia"
                If Monat = 7 And Tag = 6 And Not Schaltjahr Then Feiertag = "Ludi Apollinares"
                If Monat = 7 And Tag = 7 And Schaltjahr Then Feiertag = "Ludi Piscatores"
                If Monat = 7 And Tag = 7 And Not Schaltjahr Then Feiertag = "Nonae Capratinae"
                If Monat = 7 And Tag = 9 And Schaltjahr Then Feiertag = "Vestalia"
                If Monat = 7 And Tag = 11 And Schaltjahr Then Feiertag = "Matr(on)alia"
                If Monat = 7 And Tag = 13 And Schaltjahr Then Feiertag = "Quinquatrus Minusculae"
                If Monat = 7 And Tag = 15 And Schaltjahr Then Feiertag = "Quando Stercum Delatum Fas"
                If Monat = 7 And Tag = 18 And Not Schaltjahr Then Feiertag = "Tag des bösen Omens"
                If Monat = 7 And Tag = 19 And Not Schaltjahr Then Feiertag = "Lucarien"
                If Monat = 7 And Tag = 20 And Schaltjahr Then Feiertag = "Feiertag zu Ehren von Summanus"
                If Monat = 7 And Tag = 23 And Schaltjahr Then Feiertag = "Tag des bösen Omens"
                If Monat = 7 And Tag = 23 And Not Schaltjahr Then Feiertag = "Neptunalia"
                If Monat = 7 And Tag = 25 And Schaltjahr Then Feiertag = "Fest der Fors fortuna"
                If Monat = 7 And Tag = 25 And Not Schaltjahr Then Feiertag = "Furrinalia"
                If Monat = 7 And Tag = 29 And Schaltjahr Then Feiertag = "Weihefest des Quirinustempels"

                If Monat = 8 And Tag = 1 And Not Schaltjahr Then Feiertag = "Einnahme Alexandrias"
                If Monat = 8 And Tag = 2 And Not Schaltjahr Then Feiertag = "Sieg über Pharnakes II"
                If Monat = 8 And Tag = 4 And Schaltjahr Then Feiertag = "Stiftungstag der Ara Pacis des Augustus"
                If Monat = 8 And Tag = 5 And Schaltjahr Then Feiertag = "Poplifugia"
                If Monat = 8 And Tag = 6 And Schaltjahr Then Feiertag = "Ludi Apollinares"
                If Monat = 8 And Tag = 7 And Schaltjahr Then Feiertag = "Nonae Capratinae"
                If Monat = 8 And Tag = 9 And Not Schaltjahr Then Feiertag = "Sieg bei Pharsalus"
                If Monat = 8 And Tag = 10 And Not Schaltjahr Then Feiertag = "Feiertag zu Ehren von Ops"
                If Monat = 8 And Tag = 13 And Not Schaltjahr Then Feiertag = "Vertumnalia"
                If Monat = 8 And Tag = 17 And Not Schaltjahr Then Feiertag = "Portunalia"
                If Monat = 8 And Tag = 18 And Schaltjahr Then Feiertag = "Tag des bösen Omens"
                If Monat = 8 And Tag = 19 And Schaltjahr Then Feiertag = "Lucarien"
                If Monat = 8 And Tag = 19 And Not Schaltjahr Then Feiertag = "Vinalia Rustica"
                If Monat = 8 And Tag = 21 And Not Schaltjahr Then Feiertag = "Ludi Consualia"
                If Monat = 8 And Tag = 23 And Schaltjahr Then Feiertag = "Neptunalia"
                If Monat = 8 And Tag = 23 And Not Schaltjahr Then Feiertag = "Vulcanalia"
                If Monat = 8 And Tag = 25 And Schaltjahr Then Feiertag = "Furrinalia"
                If Monat = 8 And Tag = 25 And Not Schaltjahr Then Feiertag = "Opiconsivia"
                If Monat = 8 And Tag = 27 And Not Schaltjahr Then Feiertag = "Volturnalia"

                If Monat = 9 And Tag = 1 And Schaltjahr Then Feiertag = "Einnahme Alexandrias"
                If Monat = 9 And Tag = 2 And Schaltjahr Then Feiertag = "Sieg über Pharnakes II"
                If Monat = 9 And Tag = 2 And Not Schaltjahr Then Feiertag = "Sieg bei Actium"
                If Monat = 9 And Tag = 4 And Not Schaltjahr Then Feiertag = "Ludi Romani"
                If Monat = 9 And Tag = 9 And Schaltjahr Then Feiertag = "Sieg bei Pharsalus"
                If Monat = 9 And Tag = 10 And Schaltjahr Then Feiertag = "Feiertag zu Ehren von Ops"
                If Monat = 9 And Tag = 13 And Schaltjahr Then Feiertag = "Vertumnalia"
                If Monat = 9 And Tag = 15 And Not Schaltjahr Then Feiertag = "Feier der Verschwörungsaufdeckung"
                If Monat = 9 And Tag = 17 And Schaltjahr Then Feiertag = "Portunalia"
                If Monat = 9 And Tag = 19 And Schaltjahr Then Feiertag = "Vinalia Rustica"
                If Monat = 9 And Tag = 21 And Schaltjahr Then Feiertag = "Ludi Consualia"
                If Monat = 9 And Tag = 21 And Not Schaltjahr Then Feiertag = "Consualia I"
                If Monat = 9 And Tag = 23 And Schaltjahr Then Feiertag = "Vulcanalia"
                If Monat = 9 And Tag = 25 And Schaltjahr Then Feiertag = "Opiconsivia"
                If Monat = 9 And Tag = 27 And Schaltjahr Then Feiertag = "Volturnalia"

                If Monat = 10 And Tag = 2 And Schaltjahr Then Feiertag = "Sieg bei Actium"
                If Monat = 10 And Tag = 4 And Schaltjahr Then Feiertag = "Ludi Romani"
                If Monat = 10 And Tag = 6 And Not Schaltjahr Then Feiertag = "Tag des bösen Omens"
                If Monat = 10 And Tag = 11 And Not Schaltjahr Then Feiertag = "Meditrinalia"
                If Monat = 10 And Tag = 13 And Not Schaltjahr Then Feiertag = "Fontinalia"
                If Monat = 10 And Tag = 15 And Schaltjahr Then Feiertag = "Feier der Verschwörungsaufdeckung"
                If Monat = 10 And Tag = 15 And Not Schaltjahr Then Feiertag = "Equirria"
                If Monat = 10 And Tag = 19 And Not Schaltjahr Then Feiertag = "Armilustrium"
                If Monat = 10 And Tag = 21 And Schaltjahr Then Feiertag = "Consualia I"

                If Monat = 11 And Tag = 3 And Not Schaltjahr Then Feiertag = "Inventio Osiridis"
                If Monat = 11 And Tag = 4 And Not Schaltjahr Then Feiertag = "Ludi Plebii"
                If Monat = 11 And Tag = 6 And Schaltjahr Then Feiertag = "Tag des bösen Omens"
                If Monat = 11 And Tag = 11 And Schaltjahr Then Feiertag = "Meditrinalia"
                If Monat = 11 And Tag = 13 And Schaltjahr Then Feiertag = "Fontinalia"
                If Monat = 11 And Tag = 13 And Not Schaltjahr Then Feiertag = "Epulum Jovis"

                If Monat = 11 And Tag = 15 And Schaltjahr Then Feiertag = "Equirria"
                If Monat = 11 And Tag = 15 And Not Schaltjahr Then Feiertag = "Feiertag zu Ehren von Feronia"
                If Monat = 11 And Tag = 19 And Schaltjahr Then Feiertag = "Armilustrium"
                If Monat = 11 And Tag = 24 And Not Schaltjahr Then Feiertag = "Beginn der Brumalien"

                If Monat = 12 And Tag = 3 And Schaltjahr Then Feiertag = "Inventio Osiridis"
                If Monat = 12 And Tag = 4 And Schaltjahr Then Feiertag = "Ludi Plebii"
                If Monat = 12 And Tag = 4 And Not Schaltjahr Then Feiertag = "Bona Dea"
                If Monat = 12 And Tag = 5 And Not Schaltjahr Then Feiertag = "Faunalia"
                If Monat = 12 And Tag = 11 And Not Schaltjahr Then Feiertag = "Agonium Indigeti"
                If Monat = 12 And Tag = 13 And Schaltjahr Then Feiertag = "Epulum Jovis"
                If Monat = 12 And Tag = 15 And Schaltjahr Then Feiertag = "Feiertag zu Ehren von Feronia"
                If Monat = 12 And Tag = 15 And Not Schaltjahr Then Feiertag = "Consualia II"
                If Monat = 12 And Tag = 17 And Not Schaltjahr Then Feiertag = "Saturnalien"
                If Monat = 12 And Tag = 19 And Not Schaltjahr Then Feiertag = "Opalia"
                If Monat = 12 And Tag = 21 And Not Schaltjahr Then Feiertag = "Divalia"
                If Monat = 12 And Tag = 23 And Not Schaltjahr Then Feiertag = "Larentalia"
                If Monat = 12 And Tag = 24 And Schaltjahr Then Feiertag = "Beginn der Brumalien"
                If Monat = 12 And Tag = 25 And Not Schaltjahr Then Feiertag = "Dies Natalis Invicti"
                If Monat = 12 And Tag = 30 And Not Schaltjahr Then Feiertag = "Compitalia"

                '//! Schaltjahr: Monat 13

                If Monat = 13 And Tag = 4 Then Feiertag = "Bona Dea"
                ' Month 13 exists only in intercalary years, where it is December, so these
                ' entries repeat the common-year month 12 list.
                If Monat = 13 And Tag = 5 Then Feiertag = "Faunalia"
                If Monat = 13 And Tag = 11 Then Feiertag = "Agonium Indigeti"
                If Monat = 13 And Tag = 15 Then Feiertag = "Consualia II"
                If Monat = 13 And Tag = 17 Then Feiertag = "Saturnalien"
                If Monat = 13 And Tag = 19 Then Feiertag = "Opalia"
                If Monat = 13 And Tag = 21 Then Feiertag = "Divalia"
                If Monat = 13 And Tag = 23 Then Feiertag = "Larentalia"
                If Monat = 13 And Tag = 25 Then Feiertag = "Dies Natalis Invicti"
                If Monat = 13 And Tag = 30 Then Feiertag = "Compitalia"

            ' Days 254813 to 255257, 445 days in all, are year -45 with its fifteen-month layout.
            ' Martius is month 4, the inserted months are 3, 13 and 14, and December is month 15,
            ' so the December feasts sit under 15.
            Case 254813 To 255257 '// Annus Confusionis

                If Monat = 1 And Tag = 1 Then Feiertag = "Tag des Konsuln"
                If Monat = 1 And Tag = 3 Then Feiertag = "Friedensfest"
                If Monat = 1 And Tag = 9 Then Feiertag = "Agonium"
                If Monat = 1 And Tag = 11 Then Feiertag = "Carmentalia"
                If Monat = 1 And Tag = 15 Then Feiertag = "Carmentalia"
                If Monat = 1 And Tag = 24 Then Feiertag = "Sementivae"

                If Monat = 2 And Tag = 13 Then Feiertag = "Parentalia"
                If Monat = 2 And Tag = 15 Then Feiertag = "Lupercalien"
                If Monat = 2 And Tag = 17 Then Feiertag = "Quirinalia"
                If Monat = 2 And Tag = 21 Then Feiertag = "Feralia"
                If Monat = 2 And Tag = 22 Then Feiertag = "Caristia"
                If Monat = 2 And Tag = 23 Then Feiertag = "Terminalia"
                If Monat = 2 And Tag = 24 Then Feiertag = "Regifugium"
                If Monat = 2 And Tag = 27 Then Feiertag = "Equirria"

                If Monat = 4 And Tag = 5 Then Feiertag = "Navigium Isidis"
                If Monat = 4 And Tag = 15 Then Feiertag = "Feriae Annae Perennae"
                If Monat = 4 And Tag = 17 Then Feiertag = "Agonium"
                If Monat = 4 And Tag = 19 Then Feiertag = "Quinquatrus"
                If Monat = 4 And Tag = 21 Then Feiertag = "Quando Rex Comitiavit Fas"
                If Monat = 4 And Tag = 30 Then Feiertag = "Feiertag der Salus"

                If Monat = 5 And Tag = 1 Then Feiertag = "Veneralien"
                If Monat = 5 And Tag = 4 Then Feiertag = "Ludi Megalenses"
                If Monat = 5 And Tag = 15 Then Feiertag = "Fordicidien"
                If Monat = 5 And Tag = 21 Then Feiertag = "Parilia"
                If Monat = 5 And Tag = 23 Then Feiertag = "Vinalia Priora"
                If Monat = 5 And Tag = 25 Then Feiertag = "Robigalia"
                If Monat = 5 And Tag = 28 Then Feiertag = "Floralia"

                If Monat = 6 And Tag = 1 Then Feiertag = "Feiertag der Bona Dea/Maia"
                If Monat = 6 And Tag = 3 Then Feiertag = "Ludi Florales"
                If Monat = 6 And Tag = 9 Then Feiertag = "Lemuria"
                If Monat = 6 And Tag = 15 Then Feiertag = "Mercuralia"
                If Monat = 6 And Tag = 21 Then Feiertag = "Agonium"
                If Monat = 6 And Tag = 22 Then Feiertag = "Quando Rex Comitiavit Fas"

                If Monat = 7 And Tag = 1 Then Feiertag = "Carnaria"
                If Monat = 7 And Tag = 3 Then Feiertag = "Feiertag zu Ehren von Bellona"
                If Monat = 7 And Tag = 7 Then Feiertag = "Ludi Piscatores"
                If Monat = 7 And Tag = 9 Then Feiertag = "Vestalia"
                If Monat = 7 And Tag = 11 Then Feiertag = "Matr(on)alia"
                If Monat = 7 And Tag = 13 Then Feiertag = "Quinquatrus Minusculae"
                If Monat = 7 And Tag = 15 Then Feiertag = "Quando Stercum Delatum Fas"
                If Monat = 7 And Tag = 20 Then Feiertag = "Feiertag zu Ehren von Summanus"
                If Monat = 7 And Tag = 23 Then Feiertag = "Tag des bösen Omens"
                If Monat = 7 And Tag = 25 Then Feiertag = "Fest der Fors fortuna"
                If Monat = 7 And Tag = 29 Then Feiertag = "Weihefest des Quirinustempels"

                If Monat = 8 And Tag = 4 Then Feiertag = "Stiftungstag der Ara Pacis des Augustus"
                If Monat = 8 And Tag = 5 Then Feiertag = "Poplifugia"
                If Monat = 8 And Tag = 6 Then Feiertag = "Ludi Apollinares"
                If Monat = 8 And Tag = 7 Then Feiertag = "Nonae Capratinae"
                If Monat = 8 And Tag = 18 Then Feiertag = "Tag des bösen Omens"
                If Monat = 8 And Tag = 19 Then Feiertag = "Lucarien"
                If Monat = 8 And Tag = 23 Then Feiertag = "Neptunalia"
                If Monat = 8 And Tag = 25 Then Feiertag = "Furrinalia"

                If Monat = 9 And Tag = 1 Then Feiertag = "Einnahme Alexandrias"
                If Monat = 9 And Tag = 2 Then Feiertag = "Sieg über Pharnakes II"
                If Monat = 9 And Tag = 9 Then Feiertag = "Sieg bei Pharsalus"
                If Monat = 9 And Tag = 10 Then Feiertag = "Feiertag zu Ehren von Ops"
                If Monat = 9 And Tag = 13 Then Feiertag = "Vertumnalia"
                If Monat = 9 And Tag = 17 Then Feiertag = "Portunalia"
                If Monat = 9 And Tag = 19 Then Feiertag = "Vinalia Rustica"
                If Monat = 9 And Tag = 21 Then Feiertag = "Ludi Consualia"
                If Monat = 9 And Tag = 23 Then Feiertag = "Vulcanalia"
                If Monat = 9 And Tag = 25 Then Feiertag = "Opiconsivia"
                If Monat = 9 And Tag = 27 Then Feiertag = "Volturnalia"

                If Monat = 10 And Tag = 2 Then Feiertag = "Sieg bei Actium"
                If Monat = 10 And Tag = 4 Then Feiertag = "Ludi Romani"
                If Monat = 10 And Tag = 15 Then Feiertag = "Feier der Verschwörungsaufdeckung"
                If Monat = 10 And Tag = 21 Then Feiertag = "Consualia I"

                If Monat = 11 And Tag = 6 Then Feiertag = "Tag des bösen Omens"
                If Monat = 11 And Tag = 11 Then Feiertag = "Meditrinalia"
                If Monat = 11 And Tag = 13 Then Feiertag = "Fontinalia"
                If Monat = 11 And Tag = 15 Then Feiertag = "Equirria"
                If Monat = 11 And Tag = 19 Then Feiertag = "Armilustrium"

                If Monat = 12 And Tag = 3 Then Feiertag = "Inventio Osiridis"
                If Monat = 12 And Tag = 4 Then Feiertag = "Ludi Plebii"
                If Monat = 12 And Tag = 13 Then Feiertag = "Epulum Jovis"
                If Monat = 12 And Tag = 15 Then Feiertag = "Feiertag zu Ehren von Feronia"
                If Monat = 12 And Tag = 24 Then Feiertag = "Beginn der Brumalien"

                If Monat = 15 And Tag = 4 Then Feiertag = "Bona Dea"
                If Monat = 15 And Tag = 5 Then Feiertag = "Faunalia"
                If Monat = 15 And Tag = 11 Then Feiertag = "Agonium Indigeti"
                If Monat = 15 And Tag = 15 Then Feiertag = "Consualia II"
                If Monat = 15 And Tag = 17 Then Feiertag = "Saturnalien"
                If Monat = 15 And Tag = 19 Then Feiertag = "Opalia"
                If Monat = 15 And Tag = 21 Then Feiertag = "Divalia"
                If Monat = 15 And Tag = 23 Then Feiertag = "Larentalia"
                If Monat = 15 And Tag = 25 Then Feiertag = "Dies Natalis Invicti"
                If Monat = 15 And Tag = 30 Then Feiertag = "Compitalia"

            ' Days 255258 to 271693 are years -44 to 0: 364 + 2 × 365 + 34 × 365 + 12 + 8 × 365 =
            ' 16436 days, which matches the range. These years use twelve months starting from
            ' Ianuarius, so the table equals the common-year layout above.
            Case 255258 To 271693 '//! Julianische Jahre mit 12 Monaten pro Jahr!

                If Monat = 1 And Tag = 1 Then Feiertag = "Tag des Konsuln"
                If Monat = 1 And Tag = 3 Then Feiertag = "Friedensfest"
                If Monat = 1 And Tag = 9 Then Feiertag = "Agonium"
                If Monat = 1 And Tag = 11 Then Feiertag = "Carmentalia"
                If Monat = 1 And Tag = 15 Then Feiertag = "Carmentalia"
                If Monat = 1 And Tag = 24 Then Feiertag = "Sementivae"

                If Monat = 2 And Tag = 13 Then Feiertag = "Parentalia"
                If Monat = 2 And Tag = 15 Then Feiertag = "Lupercalien"
                If Monat = 2 And Tag = 17 Then Feiertag = "Quirinalia"
                If Monat = 2 And Tag = 21 Then Feiertag = "Feralia"
                If Monat = 2 And Tag = 22 Then Feiertag = "Caristia"
                If Monat = 2 And Tag = 23 Then Feiertag = "Terminalia"
                If Monat = 2 And Tag = 24 Then Feiertag = "Regifugium"
                If Monat = 2 And Tag = 27 Then Feiertag = "Equirria"

                If Monat = 3 And Tag = 5 Then Feiertag = "Navigium Isidis"
                If Monat = 3 And Tag = 15 Then Feiertag = "Feriae Annae Perennae"
                If Monat = 3 And Tag = 17 Then Feiertag = "Agonium"
                If Monat = 3 And Tag = 19 Then Feiertag = "Quinquatrus"
                If Monat = 3 And Tag = 21 Then Feiertag = "Quando Rex Comitiavit Fas"
                If Monat = 3 And Tag = 30 Then Feiertag = "Feiertag der Salus"

                If Monat = 4 And Tag = 1 Then Feiertag = "Veneralien"
                If Monat = 4 And Tag = 4 Then Feiertag = "Ludi Megalenses"
                If Monat = 4 And Tag = 15 Then Feiertag = "Fordicidien"
                If Monat = 4 And Tag = 21 Then Feiertag = "Parilia"
                If Monat = 4 And Tag = 23 Then Feiertag = "Vinalia Priora"
                If Monat = 4 And Tag = 25 Then Feiertag = "Robigalia"
                If Monat = 4 And Tag = 28 Then Feiertag = "Floralia"

                If Monat = 5 And Tag = 1 Then Feiertag = "Feiertag der Bona Dea/Maia"
                If Monat = 5 And Tag = 3 Then Feiertag = "Ludi Florales"
                If Monat = 5 And Tag = 9 Then Feiertag = "Lemuria"
                If Monat = 5 And Tag = 15 Then Feiertag = "Mercuralia"
                If Monat = 5 And Tag = 21 Then Feiertag = "Agonium"
                If Monat = 5 And Tag = 22 Then Feiertag = "Quando Rex Comitiavit Fas"

                If Monat = 6 And Tag = 1 Then Feiertag = "Carnaria"
                If Monat = 6 And Tag = 3 Then Feiertag = "Feiertag zu Ehren von Bellona"
                If Monat = 6 And Tag = 7 Then Feiertag = "Ludi Piscatores"
                If Monat = 6 And Tag = 9 Then Feiertag = "Vestalia"
                If Monat = 6 And Tag = 11 Then Feiertag = "Matr(on)alia"
                If Monat = 6 And Tag = 13 Then Feiertag = "Quinquatrus Minusculae"
                If Monat = 6 And Tag = 15 Then Feiertag = "Quando Stercum Delatum Fas"
                If Monat = 6 And Tag = 20 Then Feiertag = "Feiertag zu Ehren von Summanus"
                If Monat = 6 And Tag = 23 Then Feiertag = "Tag des bösen Omens"
                If Monat = 6 And Tag = 25 Then Feiertag = "Fest der Fors fortuna"
                If Monat = 6 And Tag = 29 Then Feiertag = "Weihefest des Quirinustempels"

                If Monat = 7 And Tag = 4 Then Feiertag = "Stiftungstag der Ara Pacis des Augustus"
                If Monat = 7 And Tag = 5 Then Feiertag = "Poplifugia"
                If Monat = 7 And Tag = 6 Then Feiertag = "Ludi Apollinares"
                If Monat = 7 And Tag = 7 Then Feiertag = "Nonae Capratinae"
                If Monat = 7 And Tag = 18 Then Feiertag = "Tag des bösen Omens"
                If Monat = 7 And Tag = 19 Then Feiertag = "Lucarien"
                If Monat = 7 And Tag = 23 Then Feiertag = "Neptunalia"
                If Monat = 7 And Tag = 25 Then Feiertag = "Furrinalia"

                If Monat = 8 And Tag = 1 Then Feiertag = "Einnahme Alexandrias"
                If Monat = 8 And Tag = 2 Then Feiertag = "Sieg über Pharnakes II"
                If Monat = 8 And Tag = 9 Then Feiertag = "Sieg bei Pharsalus"
                If Monat = 8 And Tag = 10 Then Feiertag = "Feiertag zu Ehren von Ops"
                If Monat = 8 And Tag = 13 Then Feiertag = "Vertumnalia"
                If Monat = 8 And Tag = 17 Then Feiertag = "Portunalia"
                If Monat = 8 And Tag = 19 Then Feiertag = "Vinalia Rustica"
                If Monat = 8 And Tag = 21 Then Feiertag = "Ludi Consualia"
                If Monat = 8 And Tag = 23 Then Feiertag = "Vulcanalia"
                If Monat = 8 And Tag = 25 Then Feiertag = "Opiconsivia"
                If Monat = 8 And Tag = 27 Then Feiertag = "Volturnalia"

                If Monat = 9 And Tag = 2 Then Feiertag = "Sieg bei Actium"
                If Monat = 9 And Tag = 4 Then Feiertag = "Ludi Romani"
                If Monat = 9 And Tag = 15 Then Feiertag = "Feier der Verschwörungsaufdeckung"
                If Monat = 9 And Tag = 21 Then Feiertag = "Consualia I"

                If Monat = 10 And Tag = 6 Then Feiertag = "Tag des bösen Omens"
                If Monat = 10 And Tag = 11 Then Feiertag = "Meditrinalia"
                If Monat = 10 And Tag = 13 Then Feiertag = "Fontinalia"
                If Monat = 10 And Tag = 15 Then Feiertag = "Equirria"
                If Monat = 10 And Tag = 19 Then Feiertag = "Armilustrium"

                If Monat = 11 And Tag = 3 Then Feiertag = "Inventio Osiridis"
                If Monat = 11 And Tag = 4 Then Feiertag = "Ludi Plebii"
                If Monat = 11 And Tag = 13 Then Feiertag = "Epulum Jovis"
                If Monat = 11 And Tag = 15 Then Feiertag = "Feiertag zu Ehren von Feronia"
                If Monat = 11 And Tag = 24 Then Feiertag = "Beginn der Brumalien"

                If Monat = 12 And Tag = 4 Then Feiertag = "Bona Dea"
                If Monat = 12 And Tag = 5 Then Feiertag = "Faunalia"
                If Monat = 12 And Tag = 11 Then Feiertag = "Agonium Indigeti"
                If Monat = 12 And Tag = 15 Then Feiertag = "Consualia II"
                If Monat = 12 And Tag = 17 Then Feiertag = "Saturnalien"
                If Monat = 12 And Tag = 19 Then Feiertag = "Opalia"
                If Monat = 12 And Tag = 21 Then Feiertag = "Divalia"
                If Monat = 12 And Tag = 23 Then Feiertag = "Larentalia"
                If Monat = 12 And Tag = 25 Then Feiertag = "Dies Natalis Invicti"
                If Monat = 12 And Tag = 30 Then Feiertag = "Compitalia"

            ' From year 1 on, fixed German holidays come first, followed by Easter-based and
            ' Sunday-based ones, which overwrite a fixed entry on the same day. A leading # is set
            ' either unconditionally or when the regional test fails, so callers can tell the two
            ' kinds apart. Bundesland and Stadt must match the spellings used here exactly.
            Case 271694 To 3923753

                'Feste Feiertage

                If Monat = 1 And Tag = 1 Then Feiertag = "Neujahr"
                ' In these single-line forms the Else belongs to the inner If, so on any other
                ' date nothing is assigned and the earlier value stays.
                If Monat = 1 And Tag = 6 Then If Bundesland = "Baden-Württemberg" Or Bundesland = "Bayern" Or Bundesland = "Sachsen-Anhalt" Then Feiertag = "Heilige Drei Könige" Else Feiertag = "#Heilige Drei Könige"
                If Monat = 2 And Tag = 14 Then Feiertag = "#Valentinstag"
                If Monat = 3 And Tag = 8 Then If Stadt = "Berlin" Or Bundesland = "Berlin" Then Feiertag = "Frauentag" Else Feiertag = "#Frauentag"
                If Monat = 5 And Tag = 1 Then Feiertag = "Maiferiertag"
                ' The day comes without # only in Berlin and only when Jahr Mod 25 = 20, as for
                ' 2020 or 2045.
                If Monat = 5 And Tag = 8 Then If (Stadt = "Berlin" Or Bundesland = "Berlin") And Jahr Mod 25 = 20 Then Feiertag = "Befreiung vom Nationalsozialismus" Else Feiertag = "#Befreiung vom Nationalsozialismus"
                If Monat = 6 And Tag = 24 Then Feiertag = "#Johannistag"
                If Monat = 6 And Tag = 27 Then Feiertag = "#Siebenschläfer"
                If Monat = 8 And Tag = 8 Then If Stadt = "Augsburg" Then Feiertag = "Friedensfest" Else Feiertag = "#Friedensfest"
                If Monat = 8 And Tag = 15 Then If (Bundesland = "Bayern" Or Bundesland = "Saarland") Then Feiertag = "Mariä Himmelfahrt" Else Feiertag = "#Mariä Himmelfahrt"
                If Monat = 9 And Tag = 20 Then If Bundesland = "Thüringen" Then Feiertag = "Weltkindertag" Else Feiertag = "#Weltkindertag"
                If Monat = 10 And Tag = 3 Then Feiertag = "Nationalfeiertag"
                ' Jahr Mod 100 = 17 drops the # in every region, for example in 2017.
                If Monat = 10 And Tag = 31 Then If Bundesland = "Brandenburg" Or Bundesland = "Mecklenburg-Vorpommern" Or Bundesland = "Sachsen" Or Bundesland = "Sachsen-Anhalt" Or Bundesland = "Thüringen" Or Jahr Mod 100 = 17 Then Feiertag = "Reformationstag" Else Feiertag = "#Reformationstag"
                If Monat = 11 And Tag = 1 Then If Bundesland = "Baden-Württemberg" Or Bundesland = "Bayern" Or Bundesland = "Nordrhein-Westfalen" Or Bundesland = "Rheinland-Pfalz" Or Bundesland = "Saarland" Then Feiertag = "Allerheiligen" Else Feiertag = "#Allerheiligen"
                If Monat = 11 And Tag = 2 Then Feiertag = "#Allerseelen"
                If Monat = 11 And Tag = 11 Then Feiertag = "#Martinstag"
                If Monat = 12 And Tag = 6 Then Feiertag = "#Nikolaustag"

                '//  Weihnachtsfeiertage:

                If Monat = 12 And Tag = 24 Then Feiertag = "#Heiligabend"
                If Monat = 12 And Tag = 25 Then Feiertag = "1. Weihnachtsfeiertag"
                If Monat = 12 And Tag = 26 Then Feiertag = "2. Weihnachtsfeiertag"
                If Monat = 12 And Tag = 31 Then Feiertag = "#Sylwester"

                'Bewegliche Feiertage

                '/// Tage die unmittelbar vom Oster-Berechnungsdatum erlangt werden: ///
                Dim ASimmer, Turnus, Tgswoche, Oster_Berechnungsdatum, JulOsterDatun, Kalenderreset, Oster_Kalender_Datum As Integer

                '/// Oster-Berechnungsdatum ///
                ASimmer = Jahr Mod 19
                ' With a = ASimmer (Jahr Mod 19), b = Turnus (Jahr Mod 4), c = Tgswoche (Jahr Mod
                ' 7) and k = Int(Jahr / 100), the next lines build M = (15 + k - Int(k / 4) -
                ' Int((8k + 13) / 25)) Mod 30 and N = (4 + k - Int(k / 4)) Mod 7. The -2 in both
                ' helper terms cancels in M, and in N it turns 6 into 4.
                Turnus = Jahr Mod 4
                Tgswoche = Jahr Mod 7
                Oster_Berechnungsdatum = Int((8 * Int(Jahr / 100) + 13) / 25) - 2
                Kalenderreset = Int(Jahr / 100) - Int(Jahr / 400) - 2
                Oster_Berechnungsdatum = (15 + Kalenderreset - Oster_Berechnungsdatum) Mod 30
                JulOsterDatun = (6 + Kalenderreset) Mod 7
                ' d = (19a + M) Mod 30 is the day offset from 22 March before the weekday step.
                ' The next line lowers 29 to 28, and lowers 28 to 27 when a is 11 or more.
                Oster_Kalender_Datum = (Oster_Berechnungsdatum + 19 * ASimmer) Mod 30
                If Oster_Kalender_Datum = 29 Then Oster_Kalender_Datum = 28 Else If Oster_Kalender_Datum = 28 And ASimmer >= 11 Then Oster_Kalender_Datum = 27
                ' Tgswoche is reused here: it held c and now becomes e = (2b + 4c + 6d + N) Mod 7.
                ' Example for Jahr 2000: a = 5, b = 0, c = 5, k = 20, M = (15 + 13 - 4) Mod 30 =
                ' 24, N = 19 Mod 7 = 5, d = 119 Mod 30 = 29, lowered to 28, and e = 193 Mod 7 = 4.
                ' Easter Sunday therefore lands 28 + 4 + 1 = 33 days after 21 March.
                Tgswoche = (2 * Turnus + 4 * Tgswoche + 6 * Oster_Kalender_Datum + JulOsterDatun) Mod 7
                ' Ostersamstag holds the day number of 21 March of the year, so Oster is that
                ' number + d + e + 1. The text has no time, so the Double from DatumZuZahl is a
                ' whole number.
                Dim Ostersamstag As Integer = DatumZuZahl("21.03." & Jahr)
                Dim Oster As Integer = Ostersamstag + (Oster_Kalender_Datum + Tgswoche + 1)
                '/ Korrektur für die Jahre vor der Gregorianischen Kalenderreform
                Select Case Jahr
                    ' For years 1 to 1582 the result is shifted by a fixed count per band of
                    ' centuries, from +2 days down to -10. Years 200 to 299 and all years from
                    ' 1583 keep the unshifted value.
                    Case 1 To 3 : Oster += 1
                    Case 4 To 99 : Oster += 2
                    Case 100 To 199 : Oster += 1
                    Case 300 To 499 : Oster -= 1
                    Case 500 To 599 : Oster -= 2
                    Case 600 To 699 : Oster -= 3
                    Case 700 To 899 : Oster -= 4
                    Case 900 To 999 : Oster -= 5
                    Case 1000 To 1099 : Oster -= 6
                    Case 1100 To 1299 : Oster -= 7
                    Case 1300 To 1399 : Oster -= 8
                    Case 1400 To 1499 : Oster -= 9
                    Case 1500 To 1582 : Oster -= 10
                End Select

                ' Movable days are matched by comparing Ganzer_Tag with Oster as exact day
                ' numbers; for example, Rosenmontag is 48 days before and Pfingstmontag 50 after.
                ' These lines run after the fixed dates and replace them, for example Christi
                ' Himmelfahrt (Oster + 39) on a day already set as Maiferiertag.
                If Ganzer_Tag = Oster - 48 Then Feiertag = "#Rosenmontag"
                If Ganzer_Tag = Oster - 47 Then Feiertag = "#Fastnacht"
                If Ganzer_Tag = Oster - 46 Then Feiertag = "#Aschermittwoch"

                If Ganzer_Tag = Oster - 7 Then Feiertag = "#Palmsonntag"
                If Ganzer_Tag = Oster - 3 Then Feiertag = "#Gründonnerstag"
                If Ganzer_Tag = Oster - 2 Then Feiertag = "Karfreitag"
                If Ganzer_Tag = Oster Then Feiertag = "Ostersonntag"
                If Ganzer_Tag = Oster + 1 Then Feiertag = "Ostermontag"

                '/// Tage die unmittelbar vom Ostersonntag erlangt werden: ///
                If Ganzer_Tag = Oster + 7 Then Feiertag = "#Weißer Sonntag"
                If Ganzer_Tag = Oster + 39 Then Feiertag = "Christi Himmelfahrt"
                If Ganzer_Tag = Oster + 49 Then Feiertag = "Pfingstsonntag"
                If Ganzer_Tag = Oster + 50 Then Feiertag = "Pfingstmontag"
                ' Fronleichnam, Oster + 60, comes without # only for the listed Bundesland values
                ' and the two Stadt values.
                If Ganzer_Tag = Oster + 60 Then If Bundesland = "Baden-Württemberg" Or Bundesland = "Bayern" Or Bundesland = "Hessen" Or Bundesland = "Nordrhein-Westfalen" Or Bundesland = "Rheinland-Pfalz" Or Bundesland = "Saarland" Or Stadt = "Bautzen" Or Stadt = "Westlausitzkreis" Then Feiertag = "Fronleichnam" Else Feiertag = "#Fronleichnam"

                'Muttertag: 2. Sonntag im Mai.

                Select Case Wochentag(DatumZuZahl("01.05." & Jahr))
                    ' The weekday of 1 May fixes the second Sunday. If the 1st is a Monday, the
                    ' Sundays fall on the 7th and 14th, so the 14th is chosen; if the 1st is a
                    ' Sunday, the result is the 8th. This relies on Wochentag returning its German
                    ' names, which it does for all years from 1, the only years that reach this
                    ' block.
                    Case "Montag" : If Monat = 5 And Tag = 14 Then Feiertag = "#Muttertag"
                    Case "Dienstag" : If Monat = 5 And Tag = 13 Then Feiertag = "#Muttertag"
                    Case "Mittwoch" : If Monat = 5 And Tag = 12 Then Feiertag = "#Muttertag"
                    Case "Donnerstag" : If Monat = 5 And Tag = 11 Then Feiertag = "#Muttertag"
                    Case "Freitag" : If Monat = 5 And Tag = 10 Then Feiertag = "#Muttertag"
                    Case "Samstag" : If Monat = 5 And Tag = 9 Then Feiertag = "#Muttertag"
                    Case "Sonntag" : If Monat = 5 And Tag = 8 Then Feiertag = "#Muttertag"
                End Select

                'Erntedankfest: 1. Sonntag im Oktober.

                Select Case Wochentag(DatumZuZahl("01.10." & Jahr))
                    ' The first Sunday of October is found the same way: a Monday on 1 October
                    ' puts it on the 7th, and a Sunday puts it on the 1st.
                    Case "Montag" : If Monat = 10 And Tag = 7 Then Feiertag = "#Erntedankfest"
                    Case "Dienstag" : If Monat = 10 And Tag = 6 Then Feiertag = "#Erntedankfest"
                    Case "Mittwoch" : If Monat = 10 And Tag = 5 Then Feiertag = "#Erntedankfest"
                    Case "Donnerstag" : If Monat = 10 And Tag = 4 Then Feiertag = "#Erntedankfest"
                    Case "Freitag" : If Monat = 10 And Tag = 3 Then Feiertag = "#Erntedankfest"
                    Case "Samstag" : If Monat = 10 And Tag = 2 Then Feiertag = "#Erntedankfest"
                    Case "Sonntag" : If Monat = 10 And Tag = 1 Then Feiertag = "#Erntedankfest"
                End Select

                'Advent: Die vier Sonntage vor Weihnachten, abhängig vom Wochentag des 1.12.
                'Volkstrauertag: 2. Sonntag vor dem ersten Advent.
                'Buß- und Bettag: Mittwoch vor dem Totensonntag.

                Select Case Wochentag(DatumZuZahl("01.12." & Jahr))
                    ' 1. Advent is the Sunday from 27 November to 3 December, so with 1 December a
                    ' Monday it falls on 30 November. Totensonntag is one week earlier (the 23rd),
                    ' Buß- und Bettag four days before that (the 19th), and Volkstrauertag a week
                    ' before Totensonntag (the 16th). Only Buß- und Bettag in Sachsen comes
                    ' without #, and the other Case blocks shift this pattern by one day each.
                    Case "Montag" : If Monat = 11 And Tag = 16 Then Feiertag = "#Volkstrauertag"
                        If Monat = 11 And Tag = 19 Then If Bundesland = "Sachsen" Then Feiertag = "Buß- und Bettag" Else Feiertag = "#Buß- und Bettag"
                        If Monat = 11 And Tag = 23 Then Feiertag = "#Totensonntag"
                        If Monat = 11 And Tag = 30 Then Feiertag = "#1. Advent"
                        If Monat = 12 And Tag = 7 Then Feiertag = "#2. Advent"
                        If Monat = 12 And Tag = 14 Then Feiertag = "#3. Advent"
                        If Monat = 12 And Tag = 21 Then Feiertag = "#4. Advent"
                    Case "Dienstag" : If Monat = 11 And Tag = 15 Then Feiertag = "#Volkstrauertag"
                        If Monat = 11 And Tag = 18 Then If Bundesland = "Sachsen" Then Feiertag = "Buß- und Bettag" Else Feiertag = "#Buß- und Bettag"
                        If Monat = 11 And Tag = 22 Then Feiertag = "#Totensonntag"
                        If Monat = 11 And Tag = 29 Then Feiertag = "#1. Advent"
                        If Monat = 12 And Tag = 6 Then Feiertag = "#2. Advent"
                        If Monat = 12 And Tag = 13 Then Feiertag = "#3. Advent"
                        If Monat = 12 And Tag = 20 Then Feiertag = "#4. Advent"
                    Case "Mittwoch" : If Monat = 11 And Tag = 14 Then Feiertag = "#Volkstrauertag"
                        If Monat = 11 And Tag = 17 Then If Bundesland = "Sachsen" Then Feiertag = "Buß- und Bettag" Else Feiertag = "#Buß- und Bettag"
                        If Monat = 11 And Tag = 21 Then Feiertag = "#Totensonntag"
                        If Monat = 11 And Tag = 28 Then Feiertag = "#1. Advent"
                        If Monat = 12 And Tag = 5 Then Feiertag = "#2. Advent"
                        If Monat = 12 And Tag = 12 Then Feiertag = "#3. Advent"
                        If Monat = 12 And Tag = 19 Then Feiertag = "#4. Advent"
                    Case "Donnerstag" : If Monat = 11 And Tag = 13 Then Feiertag = "#Volkstrauertag"
                        If Monat = 11 And Tag = 16 Then If Bundesland = "Sachsen" Then Feiertag = "Buß- und Bettag" Else Feiertag = "#Buß- und Bettag"
                        If Monat = 11 And Tag = 20 Then Feiertag = "#Totensonntag"
                        If Monat = 11 And Tag = 27 Then Feiertag = "#1. Advent"
                        If Monat = 12 And Tag = 4 Then Feiertag = "#2. Advent"
                        If Monat = 12 And Tag = 11 Then Feiertag = "#3. Advent"
                        If Monat = 12 And Tag = 18 Then Feiertag = "#4. Advent"
                    Case "Freitag" : If Monat = 11 And Tag = 19 Then Feiertag = "#Volkstrauertag"
                        If Monat = 11 And Tag = 22 Then If Bundesland = "Sachsen" Then Feiertag = "Buß- und Bettag" Else Feiertag = "#Buß- und Bettag"
                        If Monat = 11 And Tag = 26 Then Feiertag = "#Totensonntag"
                        If Monat = 12 And Tag = 3 Then Feiertag = "#1. Advent"
                        If Monat = 12 And Tag = 10 Then Feiertag = "#2. Advent"
                        If Monat = 12 And Tag = 17 Then Feiertag = "#3. Advent"
                        ' With 1 December a Friday the fourth Advent is 24 December. This line
                        ' runs after the fixed dates, so it replaces "#Heiligabend".
                        If Monat = 12 And Tag = 24 Then Feiertag = "#4. Advent"
                    Case "Samstag" : If Monat = 11 And Tag = 18 Then Feiertag = "#Volkstrauertag"
                        If Monat = 11 And Tag = 21 Then If Bundesland = "Sachsen" Then Feiertag = "Buß- und Bettag" Else Feiertag = "#Buß- und Bettag"
                        If Monat = 11 And Tag = 25 Then Feiertag = "#Totensonntag"
                        If Monat = 12 And Tag = 2 Then Feiertag = "#1. Advent"
                        If Monat = 12 And Tag = 9 Then Feiertag = "#2. Advent"
                        If Monat = 12 And Tag = 16 Then Feiertag = "#3. Advent"
                        If Monat = 12 And Tag = 23 Then Feiertag = "#4. Advent"

                    Case "Sonntag" : If Monat = 11 And Tag = 17 Then Feiertag = "#Volkstrauertag"
                        If Monat = 11 And Tag = 20 Then If Bundesland = "Sachsen" Then Feiertag = "Buß- und Bettag" Else Feiertag = "#Buß- und Bettag"
                        If Monat = 11 And Tag = 24 Then Feiertag = "#Totensonntag"
                        If Monat = 12 And Tag = 1 Then Feiertag = "#1. Advent"
                        If Monat = 12 And Tag = 8 Then Feiertag = "#2. Advent"
                        If Monat = 12 And Tag = 15 Then Feiertag = "#3. Advent"
                        If Monat = 12 And Tag = 22 Then Feiertag = "#4. Advent"
                End Select

        End Select


    End Function

 End Module

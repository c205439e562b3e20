''' <summary>
''' Checks statistics, sorting, balance recalculation and renumbering on a four-row sheet spanning
''' two months and two years. The Statistik helper and the month test set up the options dialog,
''' optionally the extended-criteria dialog, and then read labels of the result dialog, in the order
''' the command shows them. Expected figures follow from the sample: carry-over 100 and balances 85,
''' -415, -422,50 and 577,50 in stored order. Cafe has both an expense and an income and is counted
''' as two bookings.
''' </summary>
Public Class DatenTests

    Private Shared Sub Beispielblatt()
        ' Rows carry their own numbers 3, 1, 4, 2 and mix dates from November and December 2026
        ' with one from 2025.
        BlattAnlegen("Neu", "100", "3|05.12.2026|Cafe|20,00 €|5,00 €", "1|01.12.2026|Miete|500,00 €|", "4|03.11.2026|Apotheke|7,50 €|", "2|10.12.2025|Gehalt||1.000,00 €")
    End Sub

    Private Shared Function Spalte(Fenster As Hauptfenster, Nr As Integer) As String
        ' Joins column Nr of all rows from top to bottom with |, so order and formatting are
        ' checked together.
        Return String.Join("|", Fenster.DataGridView1.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells(Nr).Value.ToString))
    End Function

    ''' <summary>Statistik mit den Einstellungen; liefert Titel, Zusammenfassung und Minima/Maxima.</summary>
    Private Shared Function Statistik(Fenster As Hauptfenster, Einstellen As Action(Of StatistikDialog), Optional Erweitert As Action(Of ErweiterteStatistikDialog) = Nothing) As String
        Dim Ergebnis As String = ""
        Dialog(Of StatistikDialog)(Einstellen)
        If Erweitert IsNot Nothing Then Dialog(Of ErweiterteStatistikDialog)(Erweitert)
        ' Label1 is the title, Label43 the two-line summary joined into one line, Label7 and
        ' Label8 the smallest and largest expense, Label37 and Label33 the lowest and highest
        ' balance.
        Dialog(Of StatistikAnzeigeDialog)(Sub(d) Ergebnis = d.Label1.Text & " | " & d.Label43.Text.Replace(vbCrLf, " ") & " | " & d.Label7.Text & " " & d.Label8.Text & " " & d.Label37.Text & " " & d.Label33.Text)
        Fenster.StatistikToolStripMenuItem.PerformClick()
        Return Ergebnis
    End Function

    <Fact>
    Public Sub Statistik_über_den_Monat_zeigt_Kleinste_Größte_Schnitt_und_Summen()
        Beispielblatt()
        Dim Anzeige As New Dictionary(Of Integer, String)
        Starten(Sub(Fenster)
                    ' Only December 2026 counts: Cafe and Miete, not Apotheke in November or
                    ' Gehalt in 2025.
                    Dialog(Of StatistikDialog)(Sub(d) d.DateTimePicker1.Value = #12/1/2026#)
                    Dialog(Of StatistikAnzeigeDialog)(Sub(d)
                                                          For Each Nr As Integer In {1, 5, 6, 7, 8, 9, 10, 12, 14, 17, 19, 21, 25, 31, 33, 37, 38, 39, 43}
                                                              ' Friend WithEvents controls are exposed as
                                                              ' non-public instance properties, so the labels are
                                                              ' read by reflection with those binding flags.
                                                              Anzeige(Nr) = CType(GetType(StatistikAnzeigeDialog).GetProperty("Label" & Nr, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(d), Label).Text
                                                          Next
                                                      End Sub)
                    Fenster.ToolStripButton1.PerformClick()
                End Sub)
        Assert.Equal("Statistik über den Monat Dezember 2026", Anzeige(1))
        ' Expenses 20 and 500: smallest Cafe on 05.12., largest Miete on 01.12., average 260 and
        ' sum 520.
        Assert.Equal({"05.12.2026", "Cafe", "20,00 €", "500,00 €", "Miete", "01.12.2026", "260,00 €", "520,00 €"}, {5, 6, 7, 8, 9, 10, 12, 14}.Select(Function(n) Anzeige(n)))
        ' All four income figures show the single income of 5,00 €.
        Assert.Equal({"5,00 €", "5,00 €", "5,00 €", "5,00 €"}, {25, 21, 19, 17}.Select(Function(n) Anzeige(n)))
        ' Lowest balance -415 for Miete on 01.12., highest 85, and their mean (85 - 415) / 2 =
        ' -165.
        Assert.Equal({"01.12.2026", "Miete", "-415,00 €", "85,00 €", "-165,00 €"}, {39, 38, 37, 33, 31}.Select(Function(n) Anzeige(n)))
        ' Three bookings, two expenses and one income; saldo 5 - 520 = -515.
        Assert.Equal("Insgesamt 3 Buchungen. Davon sind 2 Soll-, und 1 Habenbuchungen." & vbCrLf & "Saldo der berücksichtigten Buchungen: -515,00 €", Anzeige(43))
    End Sub

    <Fact>
    Public Sub Statistik_nach_Jahr_Zweck_Datei_Markierung_und_erweiterten_Kriterien()
        Beispielblatt()
        Starten(Sub(Fenster)
                    ' Year 2025 holds only Gehalt, so both expense labels are empty, leaving just
                    ' the separating spaces, and the lowest and highest balance are both 577,50.
                    Assert.Equal("Statistik über das Jahr 2025 | Insgesamt 1 Buchungen. Davon sind 0 Soll-, und 1 Habenbuchungen. Saldo der berücksichtigten Buchungen: 1.000,00 € |   577,50 € 577,50 €", Statistik(Fenster, Sub(d)
                                                                                                                                                                                                                              d.RadioButton2.Checked = True
                                                                                                                                                                                                                              d.NumericUpDown1.Value = 2025
                                                                                                                                                                                                                          End Sub))
                    ' With CheckBox1 only the purpose Miete itself counts.
                    Assert.StartsWith("Statistik über den Verwendungszweck Miete | Insgesamt 1 Buchungen.", Statistik(Fenster, Sub(d)
                                                                                                                                    d.RadioButton3.Checked = True
                                                                                                                                    d.TextBox1.Text = "Miete"
                                                                                                                                    d.CheckBox1.Checked = True
                                                                                                                                End Sub))
                    ' The purpose choice from the previous call still applies, as the title shows;
                    ' e occurs in all four purposes, giving five bookings because Cafe counts
                    ' twice.
                    Assert.StartsWith("Statistik über den Verwendungszweck e | Insgesamt 5 Buchungen. Davon sind 3 Soll-", Statistik(Fenster, Sub(d)
                                                                                                                                                         d.TextBox1.Text = "e"
                                                                                                                                                         d.CheckBox1.Checked = False
                                                                                                                                                     End Sub))
                    ' The saldo counts bookings only, not the carry-over: 1005 - 527,50 = 477,50.
                    Assert.EndsWith("Saldo der berücksichtigten Buchungen: 477,50 € | 7,50 € 500,00 € -422,50 € 577,50 €", Statistik(Fenster, Sub(d) d.RadioButton4.Checked = True))
                    Fenster.DataGridView1.ClearSelection()
                    Fenster.DataGridView1.Rows(2).Selected = True
                    ' Only the Apotheke row is selected: one expense of 7,50 and its balance
                    ' -422,50 as both extremes.
                    Assert.Equal("Statistik über markierte Buchungen | Insgesamt 1 Buchungen. Davon sind 1 Soll-, und 0 Habenbuchungen. Saldo der berücksichtigten Buchungen: -7,50 € | 7,50 € 7,50 € -422,50 € -422,50 €", Statistik(Fenster, Sub(d) d.RadioButton5.Checked = True))
                    Dim Erweitert As Action(Of StatistikDialog) = Sub(d) d.RadioButton6.Checked = True
                    Dim Kriterien As New List(Of Action(Of ErweiterteStatistikDialog)) From {
                        Sub(d)
                            d.NumericUpDown1.Value = 2
                            ' Booking numbers 2 to 3 select Gehalt and Cafe: 1000 + 5 - 20 = 985.
                            d.NumericUpDown2.Value = 3
                        End Sub,
                        Sub(d)
                            d.RadioButton2.Checked = True
                            d.DateTimePicker1.Value = #11/1/2026#
                            ' Dates from 01.11. to 01.12.2026, both ends included, select Apotheke
                            ' and Miete: -7,50 - 500.
                            d.DateTimePicker2.Value = #12/1/2026#
                        End Sub,
                        Sub(d)
                            d.RadioButton3.Checked = True
                            ' The pattern *e* matches every purpose, giving 477,50 as for the
                            ' whole sheet.
                            d.TextBox1.Text = "*e*"
                        End Sub,
                        Sub(d)
                            d.RadioButton4.Checked = True
                            d.NumericUpDown3.Value = 10
                            ' Rows whose expense lies between 10 and 600 are Cafe and Miete,
                            ' counted with Cafe's income: -20 + 5 - 500 = -515.
                            d.NumericUpDown4.Value = 600
                        End Sub,
                        Sub(d)
                            d.RadioButton5.Checked = True
                            d.NumericUpDown6.Value = 1
                            ' These limits select the rows with income, Cafe and Gehalt, again
                            ' 985.
                            d.NumericUpDown5.Value = 0
                        End Sub,
                        Sub(d)
                            d.RadioButton6.Checked = True
                            d.NumericUpDown8.Value = -500
                            ' Balances from -500 to 0 select Miete (-415) and Apotheke (-422,50):
                            ' -507,50.
                            d.NumericUpDown7.Value = 0
                        End Sub,
                        Sub(d)
                            d.RadioButton3.Checked = True
                            ' An empty pattern selects nothing, so the saldo is 0,00 €.
                            d.TextBox1.Text = ""
                        End Sub}
                    Dim Summen As New List(Of String)
                    For Each Kriterium In Kriterien
                        Dim Text As String = Statistik(Fenster, Erweitert, Kriterium)
                        Assert.StartsWith("Statistik mit freier Eingabe der Suchbegriffe", Text)
                        ' 38 is the length of "Saldo der berücksichtigten Buchungen: ", so the
                        ' next ten characters hold the amount, trimmed of padding and the
                        ' following |.
                        Summen.Add(Text.Substring(Text.IndexOf("Saldo der") + 38, 10).Trim(" "c, "|"c))
                    Next
                    Assert.Equal({"985,00 €", "-507,50 €", "477,50 €", "-515,00 €", "985,00 €", "-507,50 €", "0,00 €"}, Summen)
                    ' After the extended dialog is cancelled the first dialog is expected again;
                    ' cancelling that too ends without a result dialog.
                    Dialog(Of StatistikDialog)(Erweitert)
                    Dialog(Of ErweiterteStatistikDialog)(Sub(d) d.RadioButton1.Checked = True, DialogResult.Cancel)
                    Dialog(Of StatistikDialog)(Sub(d) d.RadioButton4.Checked = True, DialogResult.Cancel)
                    Fenster.StatistikToolStripMenuItem.PerformClick()
                End Sub)
    End Sub

    <Fact>
    Public Sub Sortieren_nach_jeder_Spalte_auf_und_absteigend()
        Beispielblatt()
        Starten(Sub(Fenster)
                    Dim Erwartet As String() = {"1|2|3|4", "03.11.2026|05.12.2026|01.12.2026|10.12.2025", "Apotheke|Cafe|Gehalt|Miete",
                                                "|7,50 €|20,00 €|500,00 €", "||5,00 €|1.000,00 €", "-422,50 €|-415,00 €|85,00 €|577,50 €"}
                    ' A cancelled sort keeps the stored order.
                    Dialog(Of SortierenDialog)(Sub(d) d.RadioButton3.Checked = True, DialogResult.Cancel)
                    Fenster.SortierenToolStripMenuItem.PerformClick()
                    Assert.Equal("Cafe|Miete|Apotheke|Gehalt", Spalte(Fenster, 2))
                    For Nr As Integer = 0 To 5
                        Dim Kopf As String = Fenster.DataGridView1.Columns(Nr).HeaderText
                        Dialog(Of SortierenDialog)(Sub(d)
                                                       ' The column is picked by the radio button whose
                                                       ' text equals its header; sorting with RadioButton13
                                                       ' and then RadioButton12 leaves each column
                                                       ' ascending.
                                                       d.GroupBox1.Controls.OfType(Of RadioButton).First(Function(r) r.Text = Kopf).Checked = True
                                                       d.RadioButton13.Checked = True
                                                   End Sub)
                        Fenster.ToolStripButton3.PerformClick()
                        Dialog(Of SortierenDialog)(Sub(d) d.RadioButton12.Checked = True)
                        Fenster.SortierenToolStripMenuItem.PerformClick()
                        If Nr = 1 Then
                            ' Dates sort by calendar, not as text, so 10.12.2025 comes first.
                            Assert.Equal("10.12.2025|03.11.2026|01.12.2026|05.12.2026", Spalte(Fenster, 1))
                        Else
                            ' Amounts sort by value with empty cells first: 7,50 before 20,00, and
                            ' -422,50 before -415,00.
                            Assert.Equal(Erwartet(Nr), Spalte(Fenster, Nr))
                        End If
                    Next
                    ' Sorting counts as a change, so closing asks and Cancel keeps the window.
                    Meldung(DialogResult.Cancel)
                    Fenster.BeendenToolStripMenuItem.PerformClick()
                    Assert.False(Fenster.IsDisposed)
                End Sub)
        BlattAnlegen("Neu", "0", "02.12.2026|Auto|200.000,01 €|", "01.12.2026|Lohn||200.000,02 €")
        Starten(Sub(Fenster)
                    Dialog(Of SortierenDialog)(Sub(d)
                                                   d.RadioButton2.Checked = True
                                                   d.RadioButton12.Checked = True
                                               End Sub)
                    Fenster.SortierenToolStripMenuItem.PerformClick()
                    Assert.Equal("|200.000,01 €", Spalte(Fenster, 3))
                    ' Sorting by date puts Lohn first, and each row keeps the balance from the
                    ' stored order: Lohn's 0,01 € is -200.000,01 + 200.000,02, so six-digit
                    ' amounts are read to the cent.
                    Assert.Equal("0,01 €|-200.000,01 €", Spalte(Fenster, 5))
                End Sub)
    End Sub

    <Fact>
    Public Sub Salden_neu_berechnen_bereinigt_und_warnt()
        ' Neither row uses the stored format: one has no date, and the amounts lack cents and €.
        BlattAnlegen("Neu", "0", "kein Datum|Bargeld|50|", "1.12.2026|Bargeld|100,5|")
        Directory.CreateDirectory(Path.Combine(Ordner, "Konten", "Neu"))
        File.WriteAllLines(Path.Combine(Ordner, "Konten", "Neu", "Optionen.opt"), {"[Optionen]", "KreditlimitAktiv=True", "MindestguthabenAktiv=True", "Kreditlimit=-100", "Mindestguthaben=0"})
        ' Six message answers are set up for the messages this recalculation shows.
        For i As Integer = 1 To 6
            Meldung()
        Next
        Starten(Sub(Fenster)
                    Fenster.SaldenNeuBerechnenToolStripMenuItem.PerformClick()
                    Assert.Equal("30.12.1899|01.12.2026", Spalte(Fenster, 1))
                    Assert.Equal("50,00 €|100,50 €", Spalte(Fenster, 3))
                    ' The unreadable date becomes 30.12.1899, amounts get two decimals and €, and
                    ' balances run 0 - 50 = -50 and -50 - 100,50 = -150,50.
                    Assert.Equal("-50,00 €|-150,50 €", Spalte(Fenster, 5))
                    Assert.Equal(Color.Red, Fenster.DataGridView1(5, 1).Style.ForeColor)
                    ' In the last three messages, -50 and -150,50 both fall below the minimum
                    ' balance 0, and only -150,50 falls below the credit limit -100.
                    Assert.Equal({"Mindestguthaben", "Mindestguthaben", "Kreditlimit"}, Meldungen.Skip(3).Select(Function(m) If(m.Contains("Kreditlimit"), "Kreditlimit", "Mindestguthaben")))
                End Sub, "[Einstellungen]" & vbLf & "Restzeit=600" & vbLf & "E2=True" & vbLf & "E3=True")
    End Sub

    <Fact>
    Public Sub Buchungen_neu_nummerieren_ab_der_Startnummer()
        Beispielblatt()
        Starten(Sub(Fenster)
                    Dialog(Of NummerierungsDialog)(Sub(d) d.NumericUpDown1.Value = 65533)
                    Fenster.BuchungenNeuNummerierenToolStripMenuItem.PerformClick()
                    ' Numbering from 65533 stops at 65535, so the fourth row repeats it.
                    Assert.Equal("65533|65534|65535|65535", Spalte(Fenster, 0))
                    ' A cancelled dialog leaves the numbers as they are.
                    Dialog(Of NummerierungsDialog)(Sub(d) d.NumericUpDown1.Value = 7, DialogResult.Cancel)
                    Fenster.BuchungenNeuNummerierenToolStripMenuItem.PerformClick()
                    Assert.Equal("65533|65534|65535|65535", Spalte(Fenster, 0))
                    ' Renumbering marks the sheet as changed, so closing asks and Cancel keeps the
                    ' window open.
                    Meldung(DialogResult.Cancel)
                    Fenster.BeendenToolStripMenuItem.PerformClick()
                    Assert.False(Fenster.IsDisposed)
                End Sub)
    End Sub

End Class

''' <summary>
''' Drives the main window's editing commands on small sample sheets and checks grid cells,
''' selections, status text and saved values. Each test writes a sheet with BlattAnlegen and hands a
''' lambda to Starten, which receives the window. An optional second argument to Starten supplies
''' settings text whose E flags change how some commands behave. Answers for message boxes, input
''' prompts and dialogs are set up with Meldung, Eingabe and Dialog before the click that needs
''' them, so they must be given in the order in which the command asks. Meldungen collects the
''' message texts shown.
''' </summary>
Public Class BearbeitenTests

    ''' <summary>
    ''' Carry-over 100 and four December rows in date|purpose|expense|income order, so the balances
    ''' run 1.100, 600, 550 and 510 €; several tests below rely on these figures.
    ''' </summary>
    Private Shared Sub Beispielblatt()
        BlattAnlegen("Neu", "100", "01.12.2026|Gehalt||1.000,00 €", "02.12.2026|Miete|500,00 €|", "03.12.2026|Miete Garage|50,00 €|", "04.12.2026|Strom|40,00 €|")
    End Sub

    ''' <summary>
    ''' The grid indexer takes the column first and then the row, so Zelle(Fenster, 5, 4) is the
    ''' balance of the fifth row; ToString throws if the cell's Value is Nothing.
    ''' </summary>
    Private Shared Function Zelle(Fenster As Hauptfenster, Spalte As Integer, Zeile As Integer) As String
        Return Fenster.DataGridView1(Spalte, Zeile).Value.ToString
    End Function

    ''' <summary>
    ''' Lists the selected cells as row/column pairs, sorted as text and joined by spaces, e.g.
    ''' "1/2"; text sorting is enough for the single-digit indexes used here.
    ''' </summary>
    Private Shared Function Markiert(Fenster As Hauptfenster) As String
        Return String.Join(" ", Fenster.DataGridView1.SelectedCells.Cast(Of DataGridViewCell).Select(Function(c) c.RowIndex & "/" & c.ColumnIndex).OrderBy(Function(t) t))
    End Function

    <Fact>
    Public Sub Erweitern_nummeriert_und_datiert_nach_den_Einstellungen()
        Beispielblatt()
        Starten(Sub(Fenster)
                    ' Without settings, the appended fifth row gets number 4, repeats the last
                    ' date 04.12.2026 and carries the balance 510,00 €.
                    Fenster.ErweiternToolStripMenuItem.PerformClick()
                    Assert.Equal("4", Zelle(Fenster, 0, 4))
                    Assert.Equal("04.12.2026", Zelle(Fenster, 1, 4))
                    Assert.Equal("510,00 €", Zelle(Fenster, 5, 4))
                End Sub)
        Beispielblatt()
        Starten(Sub(Fenster)
                    ' With E1 and E8 set, the toolbar button appends a row numbered 5 and dated
                    ' today instead.
                    Fenster.ToolStripButton5.PerformClick()
                    Assert.Equal("5", Zelle(Fenster, 0, 4))
                    Assert.Equal(Format(Now, "dd.MM.yyyy"), Zelle(Fenster, 1, 4))
                End Sub, "[Einstellungen]" & vbLf & "Restzeit=600" & vbLf & "E1=True" & vbLf & "E8=True")
        BlattAnlegen("Neu", "0")
        Starten(Sub(Fenster)
                    ' On an empty sheet there is no previous row to copy from, so the first row
                    ' gets today's date.
                    Fenster.ErweiternToolStripMenuItem.PerformClick()
                    Assert.Equal(Format(Now, "dd.MM.yyyy"), Zelle(Fenster, 1, 0))
                End Sub)
    End Sub

    <Fact>
    Public Sub Unregistriert_endet_ein_Monat_bei_80_Buchungen()
        ' Eighty identical rows fill the month; extending must leave 80 rows, and Single fails
        ' unless exactly one message was shown.
        BlattAnlegen("Neu", "0", Enumerable.Repeat("01.12.2026|Bargeld|1,00 €|", 80).ToArray())
        Starten(Sub(Fenster)
                    Meldung()
                    Fenster.ErweiternToolStripMenuItem.PerformClick()
                    Assert.Equal(80, Fenster.DataGridView1.RowCount)
                    Assert.StartsWith("Sie haben die maximale Anzahl", Meldungen.Single())
                End Sub)
    End Sub

    <Fact>
    Public Sub Zeile_einfügen_und_löschen_an_der_aktuellen_Zeile()
        Beispielblatt()
        Starten(Sub(Fenster)
                    Fenster.DataGridView1.CurrentCell = Fenster.DataGridView1(0, 2)
                    ' Insertion happens at the current row: the new empty row takes index 2 and
                    ' number 3, and Miete Garage moves down to index 3.
                    Fenster.ZeileEinfügenToolStripMenuItem.PerformClick()
                    Assert.Equal(5, Fenster.DataGridView1.RowCount)
                    Assert.Equal("3", Zelle(Fenster, 0, 2))
                    Assert.Equal("", Zelle(Fenster, 2, 2))
                    Assert.Equal("Miete Garage", Zelle(Fenster, 2, 3))
                    Fenster.DataGridView1.CurrentCell = Fenster.DataGridView1(0, 1)
                    ' The first delete is refused with No, so the count stays 5; both prompts name
                    ' row 2, the 1-based position of index 1.
                    Meldung(DialogResult.No)
                    Fenster.ZeileLöschenToolStripMenuItem.PerformClick()
                    Assert.Equal(5, Fenster.DataGridView1.RowCount)
                    Meldung(DialogResult.Yes)
                    Fenster.ZeileLöschenToolStripMenuItem.PerformClick()
                    Assert.Equal({"Möchten Sie Zeile 2 wirklich löschen?", "Möchten Sie Zeile 2 wirklich löschen?"}, Meldungen)
                    Assert.Equal("Gehalt|Miete Garage", Zelle(Fenster, 2, 0) & "|" & Zelle(Fenster, 2, 2))
                    ' The remaining rows Gehalt, empty, Miete Garage and Strom give 100 + 1000 -
                    ' 50 - 40 = 1.010,00 €, so deleting recomputes the status balance.
                    Assert.Equal("Stand: 1.010,00 €", Fenster.ToolStripStatusLabel3.Text)
                End Sub)
        BlattAnlegen("Neu", "0")
        ' Deleting on an empty sheet must not throw.
        Starten(Sub(Fenster) Fenster.ZeileLöschenToolStripMenuItem.PerformClick())
    End Sub

    <Fact>
    Public Sub Suchen_und_Weitersuchen_markieren_die_Treffer_nacheinander()
        Beispielblatt()
        Starten(Sub(Fenster)
                    ' Miete matches Miete at row 1 and, as a substring, Miete Garage at row 2,
                    ' both in the purpose column.
                    Dialog(Of SuchenDialog)(Sub(d) d.TextBox1.Text = "Miete")
                    Fenster.ToolStripButton4.PerformClick()
                    Assert.Equal("1/2", Markiert(Fenster))
                    Fenster.WeitersuchenToolStripMenuItem.PerformClick()
                    Assert.Equal("2/2", Markiert(Fenster))
                    ' After the last hit, the next search reports that the term is missing; the
                    ' search after that wraps back to the first hit.
                    Meldung()
                    Fenster.WeitersuchenToolStripMenuItem.PerformClick()
                    Assert.Equal("Der Suchbegriff ist nicht vorhanden", Meldungen.Single())
                    Fenster.WeitersuchenToolStripMenuItem.PerformClick()
                    Assert.Equal("1/2", Markiert(Fenster))
                    ' A cancelled dialog leaves the previous selection untouched.
                    Dialog(Of SuchenDialog)(Sub(d) d.TextBox1.Text = "x", DialogResult.Cancel)
                    Fenster.SuchenToolStripMenuItem.PerformClick()
                    Assert.Equal("1/2", Markiert(Fenster))
                End Sub)
    End Sub

    <Fact>
    Public Sub Suche_nach_Feldern_bleibt_in_der_Spalte()
        Beispielblatt()
        Starten(Sub(Fenster)
                    Dialog(Of FeldSuchenDialog)(Sub(d)
                                                    d.TextBox1.Text = "0,00"
                                                    ' RadioButton4 keeps the search in the expense
                                                    ' column: 500,00, 50,00 and 40,00 contain 0,00,
                                                    ' while 1.000,00 € in the income column and balances
                                                    ' such as 1.100,00 € are skipped.
                                                    d.RadioButton4.Checked = True
                                                End Sub)
                    Fenster.SucheNachFeldernToolStripMenuItem.PerformClick()
                    Assert.Equal("1/3", Markiert(Fenster))
                    Fenster.WeitersuchenToolStripMenuItem.PerformClick()
                    Assert.Equal("2/3", Markiert(Fenster))
                    Fenster.WeitersuchenToolStripMenuItem.PerformClick()
                    Assert.Equal("3/3", Markiert(Fenster))
                    ' One message follows the third hit, then the search wraps to row 1.
                    Meldung()
                    Fenster.WeitersuchenToolStripMenuItem.PerformClick()
                    Fenster.WeitersuchenToolStripMenuItem.PerformClick()
                    Assert.Equal("1/3", Markiert(Fenster))
                End Sub)
    End Sub

    <Fact>
    Public Sub Ersetzen_im_Verwendungszweck_mit_ganzen_Feldern_und_Bestätigung()
        Beispielblatt()
        Starten(Sub(Fenster)
                    Dialog(Of ErsetzenDialog)(Sub(d)
                                                  d.TextBox1.Text = "Miete"
                                                  d.TextBox2.Text = "Pacht"
                                              End Sub)
                    ' Without options every occurrence is replaced, also inside Miete Garage.
                    Fenster.SuchenUndErsetzenToolStripMenuItem.PerformClick()
                    Assert.Equal("Pacht|Pacht Garage", Zelle(Fenster, 2, 1) & "|" & Zelle(Fenster, 2, 2))
                    Dialog(Of ErsetzenDialog)(Sub(d)
                                                  d.TextBox1.Text = "Pacht"
                                                  d.TextBox2.Text = "Miete"
                                                  ' With CheckBox1 only the whole field Pacht matches,
                                                  ' so Pacht Garage stays; with CheckBox2 the
                                                  ' replacement is confirmed, here once with Yes.
                                                  d.CheckBox1.Checked = True
                                                  d.CheckBox2.Checked = True
                                              End Sub)
                    Meldung(DialogResult.Yes)
                    Fenster.SuchenUndErsetzenToolStripMenuItem.PerformClick()
                    Assert.Equal("Miete|Pacht Garage", Zelle(Fenster, 2, 1) & "|" & Zelle(Fenster, 2, 2))
                    Dialog(Of ErsetzenDialog)(Sub(d)
                                                  d.TextBox1.Text = "e"
                                                  d.TextBox2.Text = "E"
                                                  d.CheckBox1.Checked = False
                                              End Sub)
                    ' No skips Gehalt and Cancel then stops before Miete, so nothing changes;
                    ' Meldungen(1) is the second message of this test, the first being the Yes
                    ' prompt above.
                    Meldung(DialogResult.No)
                    Meldung(DialogResult.Cancel)
                    Fenster.SuchenUndErsetzenToolStripMenuItem.PerformClick()
                    Assert.Equal("Soll 'Gehalt' durch 'GEhalt' ersetzt werden?", Meldungen(1))
                    Assert.Equal("Gehalt|Miete|Pacht Garage", Zelle(Fenster, 2, 0) & "|" & Zelle(Fenster, 2, 1) & "|" & Zelle(Fenster, 2, 2))
                End Sub)
    End Sub

    <Fact>
    Public Sub Markierungen_springen_und_löschen()
        Beispielblatt()
        Starten(Sub(Fenster)
                    Meldung()
                    ' With no rows selected yet, jumping reports that no rows are marked.
                    Fenster.ZurNächstenMarkierungSpringenToolStripMenuItem.PerformClick()
                    Assert.Equal("Es sind keine markierten Zeilen vorhanden.", Meldungen.Single())
                    Fenster.DataGridView1.ClearSelection()
                    Fenster.DataGridView1.Rows(1).Selected = True
                    Fenster.DataGridView1.Rows(3).Selected = True
                    ' Jumps visit the selected rows in order, scrolling each to the top, and wrap
                    ' from row 3 back to row 1.
                    Fenster.ZurNächstenMarkierungSpringenToolStripMenuItem.PerformClick()
                    Assert.Equal(1, Fenster.DataGridView1.FirstDisplayedScrollingRowIndex)
                    Fenster.ZurNächstenMarkierungSpringenToolStripMenuItem.PerformClick()
                    Assert.Equal(3, Fenster.DataGridView1.FirstDisplayedScrollingRowIndex)
                    Fenster.ZurNächstenMarkierungSpringenToolStripMenuItem.PerformClick()
                    Assert.Equal(1, Fenster.DataGridView1.FirstDisplayedScrollingRowIndex)
                    Meldung(DialogResult.Yes)
                    ' Deleting the marked rows 1 and 3 leaves Gehalt and Miete Garage: 100 + 1000
                    ' - 50 = 1.050,00 €.
                    Fenster.MarkierungenLöschenToolStripMenuItem.PerformClick()
                    Assert.Equal("Gehalt|Miete Garage", Zelle(Fenster, 2, 0) & "|" & Zelle(Fenster, 2, 1))
                    Assert.Equal("Stand: 1.050,00 €", Fenster.ToolStripStatusLabel3.Text)
                End Sub)
    End Sub

    <Fact>
    Public Sub Saldovortrag_ändert_jeden_Kontostand()
        Beispielblatt()
        Starten(Sub(Fenster)
                    ' An empty answer leaves the carry-over at 100, so the first balance stays
                    ' 1.100,00 €.
                    Eingabe("")
                    Fenster.SaldovortragToolStripMenuItem.PerformClick()
                    Assert.Equal("1.100,00 €", Zelle(Fenster, 5, 0))
                    ' A new carry-over shifts every balance: -200,50 + 1000 = 799,50 for row 0,
                    ' and 799,50 - 500 - 50 - 40 = 209,50 for row 3.
                    Eingabe("-200,50 €")
                    Fenster.SaldovortragToolStripMenuItem.PerformClick()
                    Assert.Equal("799,50 €", Zelle(Fenster, 5, 0))
                    Assert.Equal("209,50 €", Zelle(Fenster, 5, 3))
                End Sub)
    End Sub

    <Fact>
    Public Sub Zelle_bearbeiten_sortiert_rechnet_speichert_und_schlägt_vor()
        Beispielblatt()
        ' Places the sample options next to the sheet; settings E4, E5 and E6 are passed to
        ' Starten below.
        File.Copy(Path.Combine(Ordner, "Beispiel", "Optionen.opt"), Path.Combine(Ordner, "Konten", "Neu", "Optionen.opt"))
        Starten(Sub(Fenster)
                    Dim Gitter As DataGridView = Fenster.DataGridView1
                    Gitter.CurrentCell = Gitter(1, 0)
                    Gitter.BeginEdit(True)
                    Gitter.EditingControl.Text = "05.12.2026"
                    Gitter.EndEdit()
                    ' Dating Gehalt 05.12.2026 re-sorts the rows: Miete moves to row 0 and Gehalt
                    ' to row 3 with balance 510,00 €, while row 0's balance 100 - 500 = -400 is
                    ' shown red.
                    Assert.Equal("Miete|Gehalt|510,00 €", Zelle(Fenster, 2, 0) & "|" & Zelle(Fenster, 2, 3) & "|" & Zelle(Fenster, 5, 3))
                    Assert.Equal(Color.Red, Gitter(5, 0).Style.ForeColor)
                    Gitter.CurrentCell = Gitter(2, 3)
                    Gitter.BeginEdit(True)
                    Gitter.EditingControl.Text = "Miete"
                    Gitter.EndEdit()
                    ' Typing Miete as the purpose fills the expense with 750,00 € and writes the
                    ' sheet at once; the saved balance keeps Gehalt's income: 100 - 500 - 50 - 40
                    ' + 1000 - 750 = -240.
                    Assert.Equal("Miete|750,00 €", Zelle(Fenster, 2, 3) & "|" & Zelle(Fenster, 3, 3))
                    Assert.Equal("750,00 €", Wert(Kontendatei("Neu"), "Zeile4", "Ausgaben"))
                    Assert.Equal("-240", Wert(Kontendatei("Neu"), "Konto", "Stand"))
                    Gitter.CurrentCell = Gitter(1, 3)
                    Gitter.BeginEdit(True)
                    Gitter.EditingControl.Text = "abc"
                    Gitter.EndEdit()
                    ' An unreadable date moves the 750,00 € row to the top, ahead of every valid
                    ' date.
                    Assert.Equal("750,00 €", Zelle(Fenster, 3, 0))
                End Sub, "[Einstellungen]" & vbLf & "Restzeit=600" & vbLf & "E4=True" & vbLf & "E5=True" & vbLf & "E6=True")
    End Sub

End Class

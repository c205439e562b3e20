''' <summary>
''' Checks the window's file commands: month and year switches, new, open, save with backup, copy,
''' export, delete, rename and closing. Sheets are files named by month and year under
''' Konten\&lt;user&gt;, and the status bar shows that relative path, so most asserts read
''' ToolStripStatusLabel4 or a key from a saved file through Wert. Answers for prompts and messages
''' are set up with Eingabe and Meldung before the click that asks for them.
''' </summary>
Public Class DateiTests

    <Fact>
    Public Sub Monatswechsel_übernimmt_den_Stand_des_Vormonats()
        Starten(Sub(Fenster)
                    Dim Vormonat As String = Path.Combine(Ordner, "Konten", "Neu", "Mai" & Now.Year & ".kon")
                    ' A May sheet with the saved balance 123,45 is written before June is
                    ' selected, so the new June sheet takes it over as both carry-over and
                    ' balance.
                    File.WriteAllLines(Vormonat, {"[Zeilen]", "Max=0", "[Konto]", "Saldovortrag=0", "Stand=123,45"})
                    ' Index 5 is June, as the month list starts with January at index 0.
                    Fenster.ComboBox1.SelectedIndex = 5
                    Assert.Equal("Neu\Juni" & Now.Year & ".kon", Fenster.ToolStripStatusLabel4.Text)
                    Assert.Equal("Stand: 123,45 €", Fenster.ToolStripStatusLabel3.Text)
                    Assert.Equal("123,45", Wert(Path.Combine(Ordner, "Konten", "Neu", "Juni" & Now.Year & ".kon"), "Konto", "Saldovortrag"))
                    Assert.Equal("123,45", Wert(Path.Combine(Ordner, "Konten", "Neu", "Juni" & Now.Year & ".kon"), "Konto", "Stand"))
                    ' The new sheet starts with a row dated the first day of the month.
                    Assert.Equal("01.06." & Now.Year, Fenster.DataGridView1(1, 0).Value.ToString)
                    ' No May sheet exists for the previous year, so that June starts at 0,00 €.
                    Fenster.NumericUpDown1.Value = Now.Year - 1
                    Assert.Equal("Neu\Juni" & (Now.Year - 1) & ".kon", Fenster.ToolStripStatusLabel4.Text)
                    Assert.Equal("Stand: 0,00 €", Fenster.ToolStripStatusLabel3.Text)
                End Sub)
    End Sub

    <Fact>
    Public Sub Neu_und_Öffnen_wechseln_den_Benutzer()
        Starten(Sub(Fenster)
                    Eingabe("Anna")
                    ' New switches to the user named by the input and creates that user's sheet
                    ' for the current month.
                    Fenster.NeuToolStripMenuItem.PerformClick()
                    Assert.Equal("Anna\" & Monat & ".kon", Fenster.ToolStripStatusLabel4.Text)
                    Assert.True(File.Exists(Kontendatei("Anna")))
                    Eingabe("")
                    ' An empty name is ignored and the current user stays.
                    Fenster.NeuToolStripButton.PerformClick()
                    Assert.Equal("Anna\" & Monat & ".kon", Fenster.ToolStripStatusLabel4.Text)
                    Eingabe("B*o:b?/")
                    ' The characters * : ? / are stripped, so B*o:b?/ opens the user Bob.
                    Fenster.ÖffnenToolStripMenuItem.PerformClick()
                    Assert.Equal("Bob\" & Monat & ".kon", Fenster.ToolStripStatusLabel4.Text)
                End Sub)
    End Sub

    <Fact>
    Public Sub Speichern_schreibt_das_Blatt_und_die_Sicherung()
        BlattAnlegen("Neu", "100", "01.12.2026|Miete|30,00 €|")
        Starten(Sub(Fenster)
                    Eingabe("50")
                    ' Carry-over 50 minus the 30,00 € expense gives the saved balance 20.
                    Fenster.SaldovortragToolStripMenuItem.PerformClick()
                    Fenster.SpeichernToolStripMenuItem.PerformClick()
                    Assert.Equal("50", Wert(Kontendatei("Neu"), "Konto", "Saldovortrag"))
                    Assert.Equal("20", Wert(Kontendatei("Neu"), "Konto", "Stand"))
                    Assert.Equal("Miete", Wert(Kontendatei("Neu"), "Zeile1", "Zweck"))
                    Assert.Equal("30,00 €", Wert(Kontendatei("Neu"), "Zeile1", "Ausgaben"))
                    ' With E7 set, the backup still holds the carry-over 100 from before the save.
                    Assert.Equal("100", Wert(Kontendatei("Neu", ".bak"), "Konto", "Saldovortrag"))
                    ' Mod 12 selects the next month, with December wrapping to January at index 0,
                    ' and the next line returns; the status then shows the balance 20 from the
                    ' saved sheet.
                    Fenster.ComboBox1.SelectedIndex = (Now.Month Mod 12)
                    Fenster.ComboBox1.SelectedIndex = Now.Month - 1
                    Assert.Equal("Stand: 20,00 €", Fenster.ToolStripStatusLabel3.Text)
                End Sub, "[Einstellungen]" & vbLf & "Restzeit=600" & vbLf & "E7=True")
    End Sub

    <Fact>
    Public Sub Kopieren_und_Exportieren_hängen_die_Endung_an()
        BlattAnlegen("Neu", "0", "01.12.2026|Gehalt||2.000,00 €")
        Starten(Sub(Fenster)
                    Eingabe(Path.Combine(Ordner, "Ko|pie"))
                    ' The | is removed and .kon appended, so the copy is Kopie.kon with one row
                    ' and balance 0 + 2000.
                    Fenster.KopierenToolStripMenuItem.PerformClick()
                    Assert.Equal("Gehalt", Wert(Path.Combine(Ordner, "Kopie.kon"), "Zeile1", "Zweck"))
                    Assert.Equal("1|2000", Wert(Path.Combine(Ordner, "Kopie.kon"), "Zeilen", "Max") & "|" & Wert(Path.Combine(Ordner, "Kopie.kon"), "Konto", "Stand"))
                    Eingabe(Path.Combine(Ordner, "Tabelle"))
                    ' Export appends .xml and writes the purpose as a Verwendungszweck element.
                    Fenster.ExportierenToolStripMenuItem.PerformClick()
                    Assert.Contains("<Verwendungszweck>Gehalt</Verwendungszweck>", File.ReadAllText(Path.Combine(Ordner, "Tabelle.xml")))
                    ' Names without a folder end up in the working directory, so they are deleted
                    ' afterwards.
                    Eingabe("Kop")
                    Fenster.KopierenToolStripMenuItem.PerformClick()
                    Eingabe("Tab")
                    Fenster.ExportierenToolStripMenuItem.PerformClick()
                    Assert.True(File.Exists("Kop.kon") And File.Exists("Tab.xml"))
                    File.Delete("Kop.kon")
                    File.Delete("Tab.xml")
                End Sub)
    End Sub

    <Fact>
    Public Sub Löschen_fragt_und_entfernt_die_Dateien_des_Monats()
        Starten(Sub(Fenster)
                    Fenster.SpeichernToolStripButton.PerformClick()
                    ' With E7, the second save finds the first file and keeps it as the .bak
                    ' backup.
                    Fenster.SpeichernToolStripButton.PerformClick()
                    Assert.True(File.Exists(Kontendatei("Neu", ".bak")))
                    Meldung(DialogResult.No)
                    ' No keeps the sheet; Yes then removes both the sheet and its backup.
                    Fenster.LöschenToolStripMenuItem.PerformClick()
                    Assert.True(File.Exists(Kontendatei("Neu")))
                    Meldung(DialogResult.Yes)
                    Fenster.LöschenToolStripMenuItem.PerformClick()
                    Assert.False(File.Exists(Kontendatei("Neu")))
                    Assert.False(File.Exists(Kontendatei("Neu", ".bak")))
                End Sub, "[Einstellungen]" & vbLf & "Restzeit=600" & vbLf & "E7=True")
    End Sub

    <Fact>
    Public Sub Umbenennen_verschiebt_das_Blatt()
        Starten(Sub(Fenster)
                    Eingabe("Carla")
                    ' Renaming moves the current month's sheet from Neu to Carla and updates the
                    ' status path.
                    Fenster.UmbenennenToolStripMenuItem.PerformClick()
                    Assert.False(File.Exists(Kontendatei("Neu")))
                    Assert.True(File.Exists(Kontendatei("Carla")))
                    Assert.Equal("Carla\" & Monat & ".kon", Fenster.ToolStripStatusLabel4.Text)
                End Sub)
    End Sub

    <Fact>
    Public Sub Beenden_fragt_nach_Änderungen()
        Starten(Sub(Fenster)
                    ' An unchanged sheet closes without a question and records Neu as LetzteDatei
                    ' in KontoManager.ini.
                    Fenster.BeendenToolStripMenuItem.PerformClick()
                    Assert.True(Fenster.IsDisposed)
                    Assert.Empty(Meldungen)
                    Assert.Equal("Neu", Wert("KontoManager.ini", "Einstellungen", "LetzteDatei"))
                End Sub)
        Starten(Sub(Fenster)
                    Eingabe("75")
                    Fenster.SaldovortragToolStripMenuItem.PerformClick()
                    ' After a change, Cancel keeps the window open; Yes on Close saves before
                    ' disposing, so the carry-over 75 is on disk.
                    Meldung(DialogResult.Cancel)
                    Fenster.BeendenToolStripMenuItem.PerformClick()
                    Assert.False(Fenster.IsDisposed)
                    Meldung(DialogResult.Yes)
                    Fenster.Close()
                    Assert.True(Fenster.IsDisposed)
                    Assert.Equal("75", Wert(Kontendatei("Neu"), "Konto", "Saldovortrag"))
                End Sub)
    End Sub

End Class

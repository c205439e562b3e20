' Loads one month's account sheet from an INI-style file into a DataTable bound to the grid, and
' handles the grid's editing, search, replace, printing and trial-registration events.
' DatenblattÖffnen creates missing folders and files, carries the closing balance of the previous
' month into a new month, then rebuilds every row with a running balance. Ini is one shared reader
' and writer whose Pfad is repointed before each access, so whichever file was set last is the one
' read or written next. Search state (SuchBegriff, SuchPos, Spaltensuche) persists between calls
' so Weitersuchen resumes after the previous hit.
Imports System.Drawing.Printing

Imports KontoManager.Kalfunk
Imports KontoManager.Konten
Imports KontoManager.Allgemein
Imports KontoManager.Module1

Partial Public Class Hauptfenster
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Does nothing until Geladen is set. Afterwards KontenDatei and Ini.Pfad both name the month
    ''' file of user Benutzer for the month in ComboBox1 and the year in NumericUpDown1.
    ''' </summary>
    Sub DatenblattÖffnen()
        Dim KontenPfad As String
        Dim Zeilenanzahl As Int32
        Dim Betrag As Double
        Dim Alt As String
        Dim Monatsanzahl As Int32
        Dim Jahr As Int32
        Dim Neu As String

        If Not Geladen Then Exit Sub
        ' The user and example folders are created first because the copies and writes below go
        ' into them.
        KontenPfad = My.Application.Info.DirectoryPath + "\Konten\" + Benutzer
        If Not My.Computer.FileSystem.DirectoryExists(KontenPfad) Then My.Computer.FileSystem.CreateDirectory(KontenPfad)
        KontenPfad = My.Application.Info.DirectoryPath + "\Konten\Beispiel"
        If Not My.Computer.FileSystem.DirectoryExists(KontenPfad) Then My.Computer.FileSystem.CreateDirectory(KontenPfad)
        KontenPfad = My.Application.Info.DirectoryPath + "\Konten\Beispiel\" + ComboBox1.Text & NumericUpDown1.Value & ".kon"
        ' The template month file and its options file are copied only when that month's file is
        ' missing from the example folder; the options file is then overwritten.
        If Not My.Computer.FileSystem.FileExists(KontenPfad) Then
            Neu = My.Application.Info.DirectoryPath + "\Beispiel\Beispiel.kon"
            My.Computer.FileSystem.CopyFile(Neu, KontenPfad)
            KontenPfad = My.Application.Info.DirectoryPath + "\Konten\Beispiel\Optionen.opt"
            Neu = My.Application.Info.DirectoryPath + "\Beispiel\Optionen.opt"
            My.Computer.FileSystem.CopyFile(Neu, KontenPfad, True)
        End If
        ' A user without an options file gets one with both limits switched off.
        KontenPfad = My.Application.Info.DirectoryPath + "\Konten\" + Benutzer + "\Optionen.opt"
        If Not My.Computer.FileSystem.FileExists(KontenPfad) Then
            With Ini
                .Pfad = KontenPfad
                .WertSchreiben("Optionen", "KreditlimitAktiv", "False")
                .WertSchreiben("Optionen", "MindestguthabenAktiv", "False")
            End With
        End If
        ' The month file name is the month text in ComboBox1 followed directly by the year digits.
        KontenPfad = My.Application.Info.DirectoryPath + "\Konten\" + Benutzer + "\" + ComboBox1.Text & NumericUpDown1.Value & ".kon"
        Ini.Pfad = KontenPfad
        KontenDatei = KontenPfad
        If Not My.Computer.FileSystem.FileExists(KontenPfad) Then
            'Daten vom Vormonat suchen
            Monatsanzahl = ComboBox1.Items.IndexOf(ComboBox1.Text)
            Jahr = NumericUpDown1.Value
            If Monatsanzahl = 0 Then
                Monatsanzahl = 12
                Jahr -= 1
            End If
            Dim Vormonat As String
            ' The previous month is derived from the month chosen in ComboBox1 and the year in
            ' NumericUpDown1. January rolls back to December of the previous year.
            Vormonat = My.Application.Info.DirectoryPath + "\Konten\" + Benutzer + "\" + Kalfunk.MonatsName(Monatsanzahl, Jahr) & Jahr & ".kon"
            If My.Computer.FileSystem.FileExists(Vormonat) Then
                'Letzten Kontostand vom Vormonat auslesen 
                Ini.Pfad = Vormonat
                Alt = Ini.WertLesen("Konto", "Stand", "", 1024)
                SaldoVortrag = KetteZuBetrag(Alt)
            Else
                SaldoVortrag = 0
            End If
            Ini.Pfad = KontenPfad
            ' A new month file starts with one line and with both the carry-over and the current
            ' balance set to the carried amount, so the loop below shows a single row.
            Ini.WertSchreiben("Zeilen", "Max", 1)
            Ini.WertSchreiben("Konto", "Saldovortrag", SaldoVortrag)
            Ini.WertSchreiben("Konto", "Stand", SaldoVortrag)
            If SaldoVortrag = 0 Then
                If Einstellungen(1) Then Ini.WertSchreiben("Zeile1", "Datum", Mid(Now.Date(), 1, 10)) Else Ini.WertSchreiben("Zeile1", "Datum", "30.12.1899")
            Else
                ' The first of the chosen month and year.
                Ini.WertSchreiben("Zeile1", "Datum", "01." & Format(ComboBox1.Items.IndexOf(ComboBox1.Text) + 1, "00") & "." & NumericUpDown1.Value)
            End If
        End If
        MyDataTable.Clear()
        ' A missing or empty Max key gives Val 0, so the loop is skipped and the grid stays empty.
        Zeilenanzahl = Val(Ini.WertLesen("Zeilen", "Max", "", 1024))
        Alt = Ini.WertLesen("Konto", "Saldovortrag", "", 1024)
        SaldoVortrag = KetteZuBetrag(Alt)
        ' The running balance starts at the carry-over and each row subtracts its expenses, then
        ' adds its income. Example: 100 carried, a row with 30 expenses shows 70, a next row with
        ' 50 income shows 120.
        Stand = SaldoVortrag
        For i As Int32 = 1 To Zeilenanzahl
            Dr = MyDataTable.NewRow()
            Dr(0) = Ini.WertLesen("Zeile" & i, "Nummer", "", 1024)
            Dr(1) = Ini.WertLesen("Zeile" & i, "Datum", "", 1024)
            Dr(2) = Ini.WertLesen("Zeile" & i, "Zweck", "", 1024)
            Alt = Ini.WertLesen("Zeile" & i, "Ausgaben", "", 1024)
            Betrag = KetteZuBetrag(Alt)
            Stand -= Betrag
            ' A missing key leaves the cell empty instead of showing a formatted amount, while the
            ' balance still uses whatever KetteZuBetrag returned.
            If Not Alt = "" Then
                Dr(3) = Format(Betrag, "Currency")
            End If
            Alt = Ini.WertLesen("Zeile" & i, "Einnahmen", "", 1024)
            Betrag = KetteZuBetrag(Alt)
            Stand += Betrag
            If Not Alt = "" Then
                Dr(4) = Format(Betrag, "Currency")
            End If
            Dr(5) = Format(Stand, "Currency")
            MyDataTable.Rows.Add(Dr)
        Next
        DataGridView1.DataSource = MyDataTable
        ' Widths and alignments are set after binding because the columns come from the DataTable.
        DataGridView1.Columns(0).Width = 40
        DataGridView1.Columns(1).Width = 62
        DataGridView1.Columns(2).Width = 300

        DataGridView1.Columns(0).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridView1.Columns(3).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridView1.Columns(4).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DataGridView1.Columns(5).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        StatusAnzeigen()
        OptionenDialog.ListView1.Items.Clear()
        ' Sorting stays off while OptionenLaden fills the list, and switching it to ascending
        ' afterwards sorts the loaded items once.
        OptionenDialog.ListView1.Sorting = SortOrder.None
        OptionenLaden()
        OptionenDialog.ListView1.Sorting = SortOrder.Ascending
        SaldenNeuBerechnen()
        ' The sheet just loaded counts as unchanged, so closing does not ask to save it.
        Geändert = False
    End Sub

    Sub StatusAnzeigen()
        ToolStripStatusLabel1.Text = "Buchungen:  " & DataGridView1.RowCount
        ' ZeilenNummer is zero-based, so one is added to show the row number.
        ToolStripStatusLabel2.Text = "Zugriff: " & ZeilenNummer + 1
        ToolStripStatusLabel3.Text = "Stand: " + Format(Stand, "Currency")
        ToolStripStatusLabel4.Text = DateiKürzel(KontenDatei)
    End Sub

    Private Sub HilfeAnzeigenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HilfeAnzeigenToolStripMenuItem.Click
        HilfeDialog.ShowDialog()
    End Sub

    Private Sub RegistrierungToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RegistrierungToolStripMenuItem.Click
        If Registriert Then
            MsgBox("Dieses Programm ist bereits für Sie registriert." & vbNewLine & "Sie brauchen nichts mehr weiter zu tun.", MsgBoxStyle.Information)
        Else
            ' The timer is paused while the login dialog is open so a tick cannot open it a second
            ' time.
            Me.Timer1.Enabled = False
            LoginForm1.ShowDialog()
            Me.Timer1.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Each tick counts RegZeit down by one. At zero the stored credentials in KontoManager.ini are
    ''' checked, and while they fail the login dialog is shown and the countdown restarts at 600.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        RegZeit -= 1
        If RegZeit <= 0 Then
            ' The timer stays off during the check and the modal dialog so no further tick fires
            ' meanwhile.
            Timer1.Enabled = False
            Dim Passwort, EMail As String
            Dim Serie As Int32
            ' Ini.Pfad is moved to the program settings file here, so afterwards Ini no longer
            ' points at the month file.
            Ini.Pfad = My.Application.Info.DirectoryPath + "\KontoManager.ini"
            Passwort = Ini.WertLesen("Einstellungen", "Passwort", "", 1024)
            EMail = Ini.WertLesen("Einstellungen", "E-Mail", "", 1024)
            Serie = Val(Ini.WertLesen("Einstellungen", "Serie", "", 1024))
            If Passwort = "" Or EMail = "" Then
                Registriert = False
            Else
                If LoginForm1.PasswortOK(Passwort, EMail, Serie) Then
                    Registriert = True
                Else
                    Registriert = False
                End If
            End If
            ' After the dialog the credentials are read again, because the dialog may have stored
            ' new ones.
            If Not Registriert Then
                LoginForm1.ShowDialog()
                Ini.Pfad = My.Application.Info.DirectoryPath + "\KontoManager.ini"
                Passwort = Ini.WertLesen("Einstellungen", "Passwort", "", 1024)
                EMail = Ini.WertLesen("Einstellungen", "E-Mail", "", 1024)
                Serie = Val(Ini.WertLesen("Einstellungen", "Serie", "", 1024))
                If Passwort = "" Or EMail = "" Then
                    Registriert = False
                    RegZeit = 600
                Else
                    If LoginForm1.PasswortOK(Passwort, EMail, Serie) Then
                        Registriert = True
                    Else
                        Registriert = False
                        RegZeit = 600
                    End If
                End If
            End If
            ' The timer is re-enabled in every case, also once registration has succeeded.
            Me.Timer1.Enabled = True
        End If
    End Sub

    Private Sub Hauptfenster_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Dim Antwort As Int32
        ' Remaining time and the current user are written before the save prompt, so they are
        ' stored even if closing is cancelled.
        Ini.Pfad = My.Application.Info.DirectoryPath & "\KontoManager.ini"
        Ini.WertSchreiben("Einstellungen", "Restzeit", RegZeit)
        Ini.WertSchreiben("Einstellungen", "LetzteDatei", Benutzer)
        If Geändert Then
            Antwort = MsgBox("Die aktuelle Kontendatei von " & Benutzer & " wurde geändert. Möchten Sie diese Änderungen speichern, bevor Sie das Programm beenden?", MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question)
            ' Yes saves and closes, No closes without saving, Cancel keeps the form open.
            Select Case Antwort
                Case vbYes : DatenblattSpeichern()
                Case vbNo
                Case vbCancel : e.Cancel = True
            End Select
        End If
    End Sub

    Private Sub ErweiternToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ErweiternToolStripMenuItem.Click
        NeueZeile()
    End Sub

    Sub NeueZeile()
        ' Without registration a month is limited to 80 rows.
        If Registriert = False Then
            If DataGridView1.RowCount = 80 Then
                MsgBox("Sie haben die maximale Anzahl der Buchungen für diesen Monat erreicht. Registrieren Sie sich, um belieg viele viele Buchungen pro Monat einzutragen.", MsgBoxStyle.Information)
                Exit Sub
            End If
        End If
        Dim Merker As Int32
        If DataGridView1.RowCount = 0 Then
            Merker = 1
        Else
            ' With option 8 the new row gets the last row's number plus one (last 7 gives 8);
            ' otherwise it repeats the last number. Val turns a non-numeric number into 0.
            If Einstellungen(8) Then
                Merker = Val(MyDataTable(DataGridView1.RowCount - 1)(0).ToString) + 1
            Else
                Merker = Val(MyDataTable(DataGridView1.RowCount - 1)(0).ToString)
            End If
        End If
        Dr = MyDataTable.NewRow()
        Dr(0) = Merker
        ' An empty grid has no last row to take the date from.
        If Einstellungen(1) Or DataGridView1.RowCount = 0 Then
            Dr(1) = Mid(Now.Date(), 1, 10)
        Else
            Dr(1) = MyDataTable(DataGridView1.RowCount - 1)(1)
        End If
        Dr(2) = ""
        Dr(3) = ""
        Dr(4) = ""
        ' The new row shows the current balance, since it has no amounts yet.
        Dr(5) = Format(Stand, "Currency")
        MyDataTable.Rows.Add(Dr)
    End Sub

    Private Sub DataGridView1_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles DataGridView1.CellEndEdit
        Geändert = True
        ' Shortcut codes typed into the purpose column are expanded only for registered users.
        ' ZeilenNummer and SpaltenNummer must already name the edited cell.
        If SpaltenNummer = 2 And Registriert Then
            Select Case MyDataTable(ZeilenNummer)(2).ToString
                Case "!D" : MyDataTable(ZeilenNummer)(2) = Mid(Now.Date(), 1, 10)
                Case "!J" : MyDataTable(ZeilenNummer)(2) = Now.Year
                Case "!M" : MyDataTable(ZeilenNummer)(2) = Format(Now.Month, "0#")
                Case "!Q"
                    Select Case Now.Month
                        Case 1 To 3 : MyDataTable(ZeilenNummer)(2) = "1. Quartal"
                        Case 4 To 6 : MyDataTable(ZeilenNummer)(2) = "2. Quartal"
                        Case 7 To 9 : MyDataTable(ZeilenNummer)(2) = "3. Quartal"
                        Case 10 To 12 : MyDataTable(ZeilenNummer)(2) = "4. Quartal"
                    End Select
                Case "!T" : MyDataTable(ZeilenNummer)(2) = Format(Now.Day, "0#")
                Case "!W"
                    Dim Merker As String
                    Dim Stelle As Int32
                    ' The currency symbol is taken from formatting zero as currency: up to three
                    ' characters after the first space. If that text is "0,00 €", the space is at
                    ' 5 and the result is "€". Without a space InStr is 0 and the first three
                    ' characters are taken.
                    Merker = Format(0, "Currency")
                    Stelle = InStr(Merker, " ")
                    MyDataTable(ZeilenNummer)(2) = Mid(Merker, Stelle + 1, 3)
            End Select
        End If
        ' Sorting runs before recalculation, so the balances follow the new order, and saving
        ' comes last so the stored file holds both.
        If Einstellungen(6) Then
            Sortieren(True)
        End If
        If Einstellungen(5) Then
            SaldenNeuBerechnen()
        End If
        If Einstellungen(4) Then
            DatenblattSpeichern()
        End If
    End Sub

    Private Sub SuchenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SuchenToolStripMenuItem.Click
        Suchen()
    End Sub

    ''' <summary>
    ''' Resetting SuchPos to -1 and Spaltensuche to 0 makes the first step land on row 0, column 0
    ''' with no column restriction.
    ''' </summary>
    Sub Suchen()
        SuchenDialog.ShowDialog()
        If SuchenDialog.DialogResult = Windows.Forms.DialogResult.OK Then
            SuchBegriff = SuchenDialog.TextBox1.Text
            Spaltensuche = 0
            SuchPos = -1
            Weitersuchen()
        End If
    End Sub

    Private Sub WeitersuchenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles WeitersuchenToolStripMenuItem.Click
        Weitersuchen()
    End Sub

    ''' <summary>
    ''' The grid is searched as one flat sequence of cells, position = row * 6 + column. The loop
    ''' stops at the first hit, and SuchPos keeps that position so the next call continues after it.
    ''' </summary>
    Sub Weitersuchen()
        Dim Spalte As Int32
        Dim Zelle As Int32
        Dim Gefunden As Boolean
        Dim Merker As String
        Dim Ende As Int32

        Gefunden = False
        ' Ende is the flat position of the last cell: 3 rows give 17.
        Ende = DataGridView1.RowCount * 6 - 1
        ' All cells are deselected first so only the new hit is highlighted.
        For Zelle = 1 To DataGridView1.RowCount
            For Spalte = 0 To 5
                DataGridView1(Spalte, Zelle - 1).Selected = False
            Next
        Next
        Do
            ' Without a column restriction every cell is visited. With a restriction the step is
            ' 6, so the column stays fixed and the loop leaves as soon as the next row would be
            ' past the end.
            If Spaltensuche = 0 Then
                SuchPos = SuchPos + 1
            Else
                SuchPos = SuchPos + 6
                If SuchPos > Ende Then Exit Do
            End If

            ' Example: SuchPos 14 gives row 2, column 2.
            Zelle = Int(SuchPos / 6)
            Spalte = SuchPos Mod 6
            Merker = MyDataTable(Zelle).Item(Spalte).ToString
            ' The match is a case-sensitive substring test, and empty cells never match.
            If Merker <> "" And InStr(Merker, SuchBegriff) <> 0 Then
                Gefunden = True
                DataGridView1(Spalte, Zelle).Selected = True
            End If
        Loop Until Gefunden Or SuchPos = Ende
        If Not Gefunden Then
            MsgBox("Der Suchbegriff ist nicht vorhanden", MsgBoxStyle.Information)
        End If
        ' After reaching the end the position is reset, so the following call starts over from the
        ' top, in the same column when a column was chosen.
        If SuchPos >= Ende Then
            If Spaltensuche = 0 Then
                SuchPos = -1
            Else
                SuchPos = Spaltensuche
            End If
        End If
    End Sub

    ''' <summary>
    ''' Replaces only in the purpose column, row by row. Every matching row is processed unless the
    ''' user cancels.
    ''' </summary>
    Private Sub SuchenUndErsetzenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SuchenUndErsetzenToolStripMenuItem.Click
        Dim Zeilen, Antwort, Stelle, Länge As Int32
        Dim Merker, Neu As String

        ErsetzenDialog.ShowDialog()
        If ErsetzenDialog.DialogResult = Windows.Forms.DialogResult.OK Then
            SuchBegriff = ErsetzenDialog.TextBox1.Text
            ErsatzBegriff = ErsetzenDialog.TextBox2.Text
            GanzeWörter = ErsetzenDialog.CheckBox1.Checked
            Bestätigung = ErsetzenDialog.CheckBox2.Checked
            Zeilen = DataGridView1.RowCount
            For n As Int32 = 1 To Zeilen
                ' The whole selection is cleared on each row so only the row being asked about is
                ' highlighted.
                For Zelle As Int32 = 1 To DataGridView1.RowCount
                    For Spalte As Int32 = 0 To 5
                        DataGridView1(Spalte, Zelle - 1).Selected = False
                    Next
                Next
                Merker = MyDataTable(n - 1).Item(2).ToString
                ' In whole-word mode the entire cell must equal the search term. Otherwise only
                ' the first occurrence in the cell is replaced.
                If GanzeWörter Then
                    If Merker = SuchBegriff Then
                        DataGridView1(2, n - 1).Selected = True
                        If Bestätigung Then
                            Antwort = MsgBox("Soll '" & SuchBegriff & "' durch '" & ErsatzBegriff & "' ersetzt werden?", MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question)
                        Else
                            Antwort = vbYes
                        End If
                        Select Case Antwort
                            Case vbYes : MyDataTable(n - 1).Item(2) = ErsatzBegriff
                            ' Cancel stops the whole replace run, while No only skips this row.
                            Case vbCancel : Exit For
                        End Select

                    End If
                Else
                    If Merker <> "" And InStr(Merker, SuchBegriff) <> 0 Then
                        DataGridView1(2, n - 1).Selected = True
                        Neu = Merker
                        ' Example: "Miete Mai" with term "Mai" gives position 7 and length 3. The
                        ' three characters at 7 are removed and the replacement is inserted at 7.
                        Stelle = InStr(Merker, SuchBegriff)
                        Länge = Len(SuchBegriff)
                        Neu = ZeichenLöschen(Neu, Stelle, Länge)
                        Neu = ZeichenEinfügen(Neu, ErsatzBegriff, Stelle)
                        If Bestätigung Then
                            Antwort = MsgBox("Soll '" & Merker & "' durch '" & Neu & "' ersetzt werden?", MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question)

                        Else
                            Antwort = vbYes
                        End If
                        Select Case Antwort
                            Case vbYes : MyDataTable(n - 1).Item(2) = Neu
                            Case vbCancel : Exit For
                        End Select
                    End If
                End If
            Next
        End If
    End Sub

    Private Sub SucheNachFeldernToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SucheNachFeldernToolStripMenuItem.Click
        FeldSuchenDialog.ShowDialog()
        If FeldSuchenDialog.DialogResult = Windows.Forms.DialogResult.OK Then
            SuchBegriff = FeldSuchenDialog.TextBox1.Text
            ' Each choice is set six below a column index, from -6 for column 0 to -1 for column
            ' 5, so the first step of 6 lands on that column in row 0.
            If FeldSuchenDialog.RadioButton1.Checked Then SuchPos = -6
            If FeldSuchenDialog.RadioButton2.Checked Then SuchPos = -5
            If FeldSuchenDialog.RadioButton3.Checked Then SuchPos = -4
            If FeldSuchenDialog.RadioButton4.Checked Then SuchPos = -3
            If FeldSuchenDialog.RadioButton5.Checked Then SuchPos = -2
            If FeldSuchenDialog.RadioButton6.Checked Then SuchPos = -1
            ' Spaltensuche keeps the same starting value, so it is never zero here and
            ' Weitersuchen uses column steps and resets to it at the end.
            Spaltensuche = SuchPos
            Weitersuchen()
        End If
    End Sub

    Private Sub DruckenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DruckenToolStripMenuItem.Click
        Drucken()
    End Sub

    Public Sub Drucken()
        DruckenDialog.ShowDialog()
        If DruckenDialog.DialogResult = Windows.Forms.DialogResult.OK Then
            ' The preview dialog is disposed when the Using block ends, after it has been closed.
            Using Vorschau As New System.Windows.Forms.PrintPreviewDialog()

                ' Der Einfachheit halber Querformat aus.
                PrintDocument1.DefaultPageSettings.Landscape = False
                PrintDocument1.DocumentName = "Kontoauszug"

                ' Mono's preview collects the pages only when the document has no preview controller
                ' yet, so the one left by an earlier preview is removed.
                PrintDocument1.PrintController = Nothing
                ' Das PrintDocument muss gesetzt werden.
                Vorschau.Document = PrintDocument1
                ' The preview renders the pages through PrintDocument1's events, so BeginPrint
                ' runs for it as well.
                Vorschau.ShowDialog()
            End Using
        End If

    End Sub

    Private Sub PrintDocument1_BeginPrint(sender As Object, e As PrintEventArgs) Handles PrintDocument1.BeginPrint
        ' Start row and page count are reset, so each print job, the preview's and a print from
        ' it included, begins at the first row.
        Anfang = 1
        Seiten = 1
    End Sub

End Class

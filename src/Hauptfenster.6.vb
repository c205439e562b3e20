' Event handlers and helpers for the main window's account sheet: menu and toolbar commands edit
' the rows of MyDataTable, which DataGridView1 displays. SaldenNeuBerechnen then normalises each
' row and rebuilds the running balance from SaldoVortrag. The options (shortcuts, credit limit,
' minimum balance) live in OptionenDialog and are read from and written to a per-user Optionen.opt
' file through Ini. Grid events record the current cell in SpaltenNummer, ZeilenNummer and
' Sprungmarke, which the autocomplete and jump commands read later. Opening or creating an account
' file first offers to save pending changes flagged by Geändert, then switches Benutzer and
' reloads the sheet.
Imports System.IO

Partial Public Class Hauptfenster
    Inherits System.Windows.Forms.Form

    Private Sub MarkierungenLöschenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MarkierungenLöschenToolStripMenuItem.Click

        Dim Antwort As Integer

        Antwort = MsgBox("Möchten Sie die markierten Zeilen wirklich löschen?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo)
        ' Any answer other than Yes deletes nothing.
        If Antwort = MsgBoxResult.Yes Then

            Dim MaxCount As Integer
            Dim Zähler As Integer

            MaxCount = DataGridView1.RowCount
            ' Rows are walked from the bottom up so that removing a row does not shift the indices
            ' of rows still to be checked; grid row i is assumed to show table row i.
            For Zähler = MaxCount To 1 Step -1
                If DataGridView1.Rows(Zähler - 1).Selected = True Then MyDataTable.Rows.RemoveAt(Zähler - 1)
            Next Zähler

        End If

        ' Runs whatever the answer was, so balances are refreshed even when nothing was deleted.
        SaldenNeuBerechnen()

    End Sub

    ''' <summary>
    ''' Rebuilds every row in place: clamps the running number, normalises the date, reformats debit
    ''' and credit, writes the running balance and colours it, and warns about limits; sets Geändert
    ''' because it rewrites cells.
    ''' </summary>
    Sub SaldenNeuBerechnen()

        Dim ErsteLeerzeile, ZeilenZähler As Integer
        ErsteLeerzeile = DataGridView1.RowCount

        Dim Kette As String
        Dim Betrag As Double
        Dim GeprüftesDatum As String
        Dim GeprüfteLaufendeNummer As Integer

        ' The balance restarts from the carried-forward value on every call, so it never
        ' accumulates across recalculations.
        Stand = SaldoVortrag
        Geändert = True 'Nach der Neuberechnung gilt die Datei als geändert

        For ZeilenZähler = 1 To ErsteLeerzeile

            Kette = MyDataTable(ZeilenZähler - 1).Item(0).ToString 'Laufende Nummer konvertieren
            ' Only the first five characters count, e.g. "123456" becomes "12345"; text such as
            ' "abc" gives Val 0 and is then raised to 1.
            If Len(Kette) > 5 Then Kette = Mid(Kette, 1, 5)
            GeprüfteLaufendeNummer = Val(Kette)
            If GeprüfteLaufendeNummer < 1 Then GeprüfteLaufendeNummer = 1
            If GeprüfteLaufendeNummer > 65535 Then GeprüfteLaufendeNummer = 65535
            MyDataTable.Rows.Item(ZeilenZähler - 1).Item(0) = GeprüfteLaufendeNummer

            Kette = MyDataTable(ZeilenZähler - 1).Item(1).ToString 'Datum konvertieren
            GeprüftesDatum = DatumPrüfung(Kette)
            ' The cell is written back only when DatumPrüfung changed the text, leaving valid
            ' dates untouched.
            If GeprüftesDatum <> Kette Then MyDataTable(ZeilenZähler - 1).Item(1) = GeprüftesDatum

            Kette = MyDataTable(ZeilenZähler - 1).Item(3).ToString ' Sollbetrag
            Betrag = KetteZuBetrag(Kette)
            ' Debit subtracts and credit adds: from 100 with a debit of 30 and a credit of 5 the
            ' balance becomes 75.
            Stand = Stand - Betrag
            ' Only non-empty amount cells are rewritten in currency format, so blank cells stay
            ' blank.
            If Kette <> "" Then MyDataTable(ZeilenZähler - 1).Item(3) = Format(Betrag, "Currency")

            Kette = MyDataTable(ZeilenZähler - 1).Item(4).ToString ' Habenbetrag
            Betrag = KetteZuBetrag(Kette)
            Stand = Stand + Betrag
            If Kette <> "" Then MyDataTable(ZeilenZähler - 1).Item(4) = Format(Betrag, "Currency")

            MyDataTable(ZeilenZähler - 1).Item(5) = Format(Stand, "Currency") ' Kontostand

            ' A negative running balance shows in red, anything else in black; the style is set on
            ' the grid cell, not the table.
            If Stand < 0 Then
                DataGridView1.Rows(ZeilenZähler - 1).Cells(5).Style.ForeColor = Color.Red
            Else
                DataGridView1.Rows(ZeilenZähler - 1).Cells(5).Style.ForeColor = Color.Black
            End If

            ' Both the dialog checkbox and the matching Einstellungen flag must be set; since the
            ' check is inside the loop, every row below the threshold raises its own message box.
            If OptionenDialog.CheckBox2.Checked = True And Einstellungen(3) = True And Stand < OptionenDialog.NumericUpDown2.Value Then
                MsgBox("Vorsicht! Der Kontostand liegt unter Ihrem gewünschten Mindestguthaben!", MsgBoxStyle.Critical + MsgBoxStyle.OkCancel)
            End If

            If OptionenDialog.CheckBox1.Checked = True And Einstellungen(2) = True And Stand < OptionenDialog.NumericUpDown1.Value Then
                MsgBox("Vorsicht! Sie haben das Kreditlimit für dieses Konto überschritten!", MsgBoxStyle.Critical + MsgBoxStyle.OkCancel)
            End If

        Next ZeilenZähler

        ' Reassigning the data source and refreshing makes the grid show the values just written
        ' into the table.
        DataGridView1.DataSource = MyDataTable
        DataGridView1.Refresh()

        StatusAnzeigen()

    End Sub

    Private Sub SaldenNeuBerechnenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaldenNeuBerechnenToolStripMenuItem.Click
        SaldenNeuBerechnen()
    End Sub

    Private Sub BuchungenNeuNummerierenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BuchungenNeuNummerierenToolStripMenuItem.Click

        NummerierungsDialog.ShowDialog()

        ' Numbering starts at the dialog's value and rises by one per row from the top.
        If NummerierungsDialog.DialogResult = Windows.Forms.DialogResult.OK Then

            Dim ErsteLeerzeile As Integer
            Dim Laufende_Nummer As Integer
            Dim ZeilenZähler As Integer

            ErsteLeerzeile = DataGridView1.RowCount
            Laufende_Nummer = NummerierungsDialog.NumericUpDown1.Value

            For ZeilenZähler = 1 To ErsteLeerzeile
                MyDataTable(ZeilenZähler - 1).Item(0) = Laufende_Nummer
                Laufende_Nummer += 1
                ' Numbers are capped at 65535, so with a start of 65534 and three rows the last
                ' two both get 65535.
                If Laufende_Nummer > 65535 Then Laufende_Nummer = 65535
            Next ZeilenZähler
            Geändert = True

        End If

    End Sub

    ''' <summary>
    ''' Scrolls to the next selected row, searching from Sprungmarke to the end and, if nothing is
    ''' found, once more from the top.
    ''' </summary>
    Private Sub ZurNächstenMarkierungSpringenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ZurNächstenMarkierungSpringenToolStripMenuItem.Click

        Dim GefundeneMarkierung As Boolean
        Dim ZeilenZähler As Integer

        GefundeneMarkierung = False
        For ZeilenZähler = Sprungmarke To DataGridView1.RowCount - 1
            If DataGridView1.Rows(ZeilenZähler).Selected Then
                DataGridView1.FirstDisplayedScrollingRowIndex = ZeilenZähler
                ' Remembering the row after the hit makes the next call continue past it instead
                ' of finding it again.
                Sprungmarke = ZeilenZähler + 1
                GefundeneMarkierung = True
                Exit For
            End If
        Next ZeilenZähler

        If Not GefundeneMarkierung Then

            ' Wrap-around: the second pass scans the whole grid from row 0.
            Sprungmarke = 0

            For ZeilenZähler = Sprungmarke To DataGridView1.RowCount - 1
                If DataGridView1.Rows(ZeilenZähler).Selected Then
                    DataGridView1.FirstDisplayedScrollingRowIndex = ZeilenZähler
                    Sprungmarke = ZeilenZähler + 1
                    GefundeneMarkierung = True
                    Exit For
                End If
            Next ZeilenZähler

        End If

        If Not GefundeneMarkierung Then MsgBox("Es sind keine markierten Zeilen vorhanden.")

    End Sub

    Private Sub ZeileLöschenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ZeileLöschenToolStripMenuItem.Click

        If DataGridView1.RowCount = 0 Then Exit Sub

        Dim InhaltNummer As Integer
        Dim Antwort As Integer

        ' The index of the current row. Its text, which the number used to be read from, reads
        ' differently under Mono.
        InhaltNummer = DataGridView1.CurrentRow.Index

        ' The prompt shows the index plus one, so the user sees rows counted from 1.
        Antwort = MsgBox("Möchten Sie Zeile " & InhaltNummer + 1 & " wirklich löschen?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo)
        If Antwort = MsgBoxResult.Yes Then MyDataTable.Rows.RemoveAt(InhaltNummer)

        SaldenNeuBerechnen()

    End Sub

    ''' <summary>
    ''' Inserts an empty booking above the current row; the balance is not recalculated here.
    ''' </summary>
    Private Sub ZeileEinfügenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ZeileEinfügenToolStripMenuItem.Click

        If DataGridView1.RowCount = 0 Then Exit Sub

        Dim InhaltNummer As Integer
        Dim Laufende_Nummer As Integer

        InhaltNummer = DataGridView1.CurrentRow.Index

        If InhaltNummer = 0 Then
            Laufende_Nummer = 1
        Else
            ' The new number follows the row above, e.g. 7 above gives 8; at the top the number is
            ' 1.
            Laufende_Nummer = Val(MyDataTable(InhaltNummer - 1).Item(0)) + 1
        End If

        Dr = MyDataTable.NewRow

        Dr.Item(0) = Laufende_Nummer
        ' Takes the first ten characters of today's date converted to text.
        Dr.Item(1) = Mid(Now.Date, 1, 10)
        Dr.Item(2) = ""
        Dr.Item(3) = ""
        Dr.Item(4) = ""
        ' The new row shows the balance as it stood after the last recalculation.
        Dr.Item(5) = Format(Stand, "Currency")

        ' Inserting at the current index pushes the current row and all rows below it down by one.
        MyDataTable.Rows.InsertAt(Dr, InhaltNummer)

    End Sub

    Private Sub OptionenToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OptionenToolStripMenuItem1.Click
        OptionenAnzeigen()
    End Sub

    Sub OptionenAnzeigen()

        OptionenDialog.ShowDialog()
        ' OK persists the dialog's state to the options file.
        If OptionenDialog.DialogResult = Windows.Forms.DialogResult.OK Then
            OptionenSpeichern()
        Else
            ' Abbrechen drops what was added or removed: the list is loaded again from the file.
            OptionenDialog.ListView1.Items.Clear()
            ' With sorting active, Add places items at their sorted position, but OptionenLaden
            ' attaches sub-items to the last item, so sorting is off while loading and switched
            ' back on afterwards.
            OptionenDialog.ListView1.Sorting = SortOrder.None
            OptionenLaden()
            OptionenDialog.ListView1.Sorting = SortOrder.Ascending
        End If

    End Sub

    ''' <summary>
    ''' Fills OptionenDialog from the user's options file: Max gives the count of sections Option1
    ''' to OptionN, each holding Art, Zweck and Betrag; the limit checkboxes and values follow.
    ''' </summary>
    Sub OptionenLaden()

        ' The path depends on Benutzer, so it must be set before this is called.
        Ini.Pfad = My.Application.Info.DirectoryPath & "\Konten\" & Benutzer & "\Optionen.opt"

        Dim Anzahl As Integer
        Dim Kommastelle As Integer

        Dim ZeilenZähler As Integer
        Anzahl = Val(Ini.WertLesen("Optionen", "Max", "", 1024))
        For ZeilenZähler = 1 To Anzahl

            Dim Kette As String
            OptionenDialog.ListView1.Items.Add(Ini.WertLesen("Option" & ZeilenZähler, "Art", "", 1024))
            OptionenDialog.ListView1.Items.Item(OptionenDialog.ListView1.Items.Count - 1).SubItems.Add(Ini.WertLesen("Option" & ZeilenZähler, "Zweck", "", 1024))
            Kette = Ini.WertLesen("Option" & ZeilenZähler, "Betrag", "", 1024)
            Kommastelle = InStr(Kette, ",")
            ' Val only accepts a point as decimal separator, so the first comma is swapped:
            ' "12,50" becomes "12.50" and reads as 12.5.
            If Kommastelle <> 0 Then Mid(Kette, Kommastelle, 1) = "."
            OptionenDialog.ListView1.Items.Item(OptionenDialog.ListView1.Items.Count - 1).SubItems.Add(Format(Val(Kette), "Currency"))

        Next ZeilenZähler

        Dim Entscheidung As String

        Entscheidung = Ini.WertLesen("Optionen", "KreditlimitAktiv", "", 1024)
        ' Only the exact text "True", as written by Boolean.ToString in OptionenSpeichern, checks
        ' the box; anything else, including a missing key, clears it.
        If Entscheidung = "True" Then
            OptionenDialog.CheckBox1.Checked = True
        Else
            OptionenDialog.CheckBox1.Checked = False
        End If

        Entscheidung = Ini.WertLesen("Optionen", "MindestguthabenAktiv", "", 1024)
        If Entscheidung = "True" Then
            OptionenDialog.CheckBox2.Checked = True
        Else
            OptionenDialog.CheckBox2.Checked = False
        End If

        Dim Wert As String
        Wert = Ini.WertLesen("Optionen", "Kreditlimit", "", 1024)
        Kommastelle = InStr(Wert, ",")
        If Kommastelle <> 0 Then Mid(Wert, Kommastelle, 1) = "."
        ' NumericUpDown accepts only values within its Minimum and Maximum.
        OptionenDialog.NumericUpDown1.Value = Val(Wert)

        Dim Betrag As String
        Betrag = Ini.WertLesen("Optionen", "Mindestguthaben", "", 1024)
        Kommastelle = InStr(Betrag, ",")
        If Kommastelle <> 0 Then Mid(Betrag, Kommastelle, 1) = "."
        OptionenDialog.NumericUpDown2.Value = Val(Betrag)

    End Sub

    ''' <summary>
    ''' Writes the dialog state back in the layout OptionenLaden reads.
    ''' </summary>
    Sub OptionenSpeichern()

        Ini.Pfad = My.Application.Info.DirectoryPath & "\Konten\" & Benutzer & "\Optionen.opt"
        ' Max is written first; sections numbered above it from earlier saves stay in the file,
        ' but OptionenLaden never reads past Max.
        Ini.WertSchreiben("Optionen", "Max", OptionenDialog.ListView1.Items.Count)

        Dim Betrag As Single

        Dim ZeilenZähler As Integer
        For ZeilenZähler = 1 To OptionenDialog.ListView1.Items.Count

            Ini.WertSchreiben("Option" & ZeilenZähler, "Art", OptionenDialog.ListView1.Items.Item(ZeilenZähler - 1).Text)
            Ini.WertSchreiben("Option" & ZeilenZähler, "Zweck", OptionenDialog.ListView1.Items.Item(ZeilenZähler - 1).SubItems(1).Text)
            ' The list shows amounts in currency format, so they are parsed back to a number
            ' before being stored.
            Betrag = KetteZuBetrag(OptionenDialog.ListView1.Items.Item(ZeilenZähler - 1).SubItems(2).Text)
            Ini.WertSchreiben("Option" & ZeilenZähler, "Betrag", Betrag)

        Next ZeilenZähler

        Ini.WertSchreiben("Optionen", "KreditlimitAktiv", OptionenDialog.CheckBox1.Checked.ToString)
        Ini.WertSchreiben("Optionen", "MindestguthabenAktiv", OptionenDialog.CheckBox2.Checked.ToString)
        Ini.WertSchreiben("Optionen", "Kreditlimit", OptionenDialog.NumericUpDown1.Value)
        Ini.WertSchreiben("Optionen", "Mindestguthaben", OptionenDialog.NumericUpDown2.Value)

    End Sub

    ''' <summary>
    ''' Records the entered cell for the autocomplete handlers and makes the next jump search start
    ''' at this row.
    ''' </summary>
    Private Sub DataGridView1_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellEnter

        SpaltenNummer = e.ColumnIndex
        ZeilenNummer = e.RowIndex
        Sprungmarke = ZeilenNummer
        StatusAnzeigen()

    End Sub

    Private Sub DataGridView1_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles DataGridView1.EditingControlShowing

        ' Autocomplete is offered only in column 2, with each option's Zweck as a suggestion.
        If SpaltenNummer = 2 Then

            If DataGridView1.CurrentCell.EditType Is GetType(DataGridViewTextBoxEditingControl) Then

                Dim TBox As TextBox
                TBox = CType(e.Control, DataGridViewTextBoxEditingControl)

                Dim ZeilenZähler As Integer
                For ZeilenZähler = 1 To OptionenDialog.ListView1.Items.Count
                    TBox.AutoCompleteCustomSource.Add(OptionenDialog.ListView1.Items.Item(ZeilenZähler - 1).SubItems(1).Text)
                Next ZeilenZähler

                TBox.AutoCompleteMode = AutoCompleteMode.Suggest
                TBox.AutoCompleteSource = AutoCompleteSource.CustomSource

                'Handler einfügen - ACHTUNG
                ' The editing control is reused, so a handler from an earlier edit is removed first.
                RemoveHandler TBox.TextChanged, AddressOf AutoVervollständigen
                AddHandler TBox.TextChanged, AddressOf AutoVervollständigen

            End If
        End If

    End Sub

    ''' <summary>
    ''' On every text change of the column-2 editor, looks for an option whose Zweck equals the
    ''' typed text and fills row ZeilenNummer from the first match according to its Art.
    ''' </summary>
    Sub AutoVervollständigen(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim Eingabe As String
        ' The typed text is taken from character 63 of the sender's string form onwards.
        Eingabe = Mid(sender.ToString, 63, Len(sender.ToString))

        Dim ZeilenZähler As Integer
        Dim Inhalt As String
        Dim Betrag As Single

        For ZeilenZähler = 1 To OptionenDialog.ListView1.Items.Count

            If OptionenDialog.ListView1.Items.Item(ZeilenZähler - 1).SubItems(1).Text = Eingabe Then

                Inhalt = OptionenDialog.ListView1.Items.Item(ZeilenZähler - 1).Text

                Select Case Inhalt
                    Case "Kürzel"

                        MyDataTable(ZeilenNummer).Item(2) = Eingabe ' Bezeichnung eintragen aus Kürzel

                        Betrag = KetteZuBetrag(OptionenDialog.ListView1.Items.Item(ZeilenZähler - 1).SubItems(2).Text)
                        ' A negative amount goes into debit as a positive value (-25 gives 25 in
                        ' currency format), a positive one into credit; zero writes neither.
                        If Betrag < 0 Then MyDataTable(ZeilenNummer).Item(3) = Format((0 - Betrag), "Currency") ' Sollwert eintragen aus Kürzel

                        If Betrag > 0 Then MyDataTable(ZeilenNummer).Item(4) = Format(Betrag, "Currency") ' Habenwert eintragen aus Kürzel

                    Case "Dauerauftrag", "Lastschrift"

                        MyDataTable(ZeilenNummer).Item(2) = Eingabe ' Bezeichnung eintragen aus Kürzel

                        Betrag = KetteZuBetrag(OptionenDialog.ListView1.Items.Item(ZeilenZähler - 1).SubItems(2).Text)
                        ' For these kinds the stored amount goes into debit exactly as stored,
                        ' without a sign test.
                        MyDataTable(ZeilenNummer).Item(3) = Format(Betrag, "Currency") ' Sollwert eintragen aus Kürzel

                    Case "Gutschrift"

                        MyDataTable(ZeilenNummer).Item(2) = Eingabe ' Bezeichnung eintragen aus Kürzel

                        Betrag = KetteZuBetrag(OptionenDialog.ListView1.Items.Item(ZeilenZähler - 1).SubItems(2).Text)
                        MyDataTable(ZeilenNummer).Item(4) = Format(Betrag, "Currency") ' Habenwert eintragen aus Kürzel

                    Case "Sammelbuchung"

                        MyDataTable(ZeilenNummer).Item(2) = Eingabe ' Bezeichnung eintragen aus Kürzel

                        Betrag = KetteZuBetrag(OptionenDialog.ListView1.Items.Item(ZeilenZähler - 1).SubItems(2).Text)
                        If Betrag < 0 Then MyDataTable(ZeilenNummer).Item(3) = Format((0 - Betrag), "Currency") ' Sollwert eintragen aus Kürzel

                        If Betrag > 0 Then MyDataTable(ZeilenNummer).Item(4) = Format(Betrag, "Currency") ' Habenwert eintragen aus Kürzel

                        ' A collective booking is used once: it leaves the list, and the removal
                        ' reaches the file only when the options are saved.
                        OptionenDialog.ListView1.Items.Item(ZeilenZähler - 1).Remove()

                    Case Else

                End Select

                ' Stopping at the first match also keeps the loop away from indices shifted by the
                ' removal above.
                Exit For

            End If

        Next ZeilenZähler

    End Sub

    Private Sub NeuToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NeuToolStripMenuItem.Click
        NeueKontendateiAnlegen()
    End Sub

    Private Sub NeuToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NeuToolStripButton.Click
        NeueKontendateiAnlegen()
    End Sub

    ''' <summary>
    ''' Yes saves and continues, No continues, Cancel or closing the box stops; without pending
    ''' changes it continues at once.
    ''' </summary>
    Sub NeueKontendateiAnlegen()

        Dim Antwort As Integer
        If Geändert = True Then
            Antwort = MsgBox("Die aktuelle Kontendatei von " + Benutzer + " wurde geändert. Möchten Sie diese Änderungen speichern, bevor Sie eine neue Kontendatei anlegen?", MsgBoxStyle.Question Or MsgBoxStyle.YesNoCancel)
        Else
            Antwort = MsgBoxResult.No
        End If

        Dim WeiterMachen As Boolean
        Select Case Antwort
            Case MsgBoxResult.Yes
                DatenblattSpeichern()
                WeiterMachen = True
            Case MsgBoxResult.No
                WeiterMachen = True
            Case Else
                WeiterMachen = False
        End Select

        If WeiterMachen Then

            Dim BenutzerName As String
            BenutzerName = InputBox("Bitte geben Sie einen neuen Benutzernamen ein:")
            ' A cancelled InputBox gives an empty string, which skips the switch below.
            BenutzerName = UnzulässigeZeichenentfernen(BenutzerName, False)

            If BenutzerName <> "" Then

                Benutzer = BenutzerName

                ' The sheet reopens at the current month and year.
                ComboBox1.Text = MonatsName(Now.Month, Now.Year)
                NumericUpDown1.Value = Now.Year

                DatenblattÖffnen()

                ' Reset after loading so the freshly opened sheet counts as unchanged.
                Geändert = False

            End If

        End If

    End Sub

    Private Sub ÖffnenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ÖffnenToolStripMenuItem.Click
        Dateiauswahl()
    End Sub

    Private Sub ÖffnenToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ÖffnenToolStripButton.Click
        Dateiauswahl()
    End Sub

    ''' <summary>
    ''' Same save prompt as for a new file, then the account to open is picked from a list when
    ''' Registriert is set, or typed otherwise.
    ''' </summary>
    Sub Dateiauswahl()

        Dim Antwort As Integer
        If Geändert = True Then
            Antwort = MsgBox("Die aktuelle Kontendatei von " + Benutzer + " wurde geändert. Möchten Sie diese Änderungen speichern, bevor Sie eine neue Kontendatei anlegen?", MsgBoxStyle.Question Or MsgBoxStyle.YesNoCancel)
        Else
            Antwort = MsgBoxResult.No
        End If

        Dim WeiterMachen As Boolean
        Select Case Antwort
            Case MsgBoxResult.Yes
                DatenblattSpeichern()
                WeiterMachen = True
            Case MsgBoxResult.No
                WeiterMachen = True
            Case Else
                WeiterMachen = False
        End Select

        If WeiterMachen Then

            Dim BenutzerName As String

            If Registriert = True Then

                Dim Entfernung As Integer

                BenutzerDialog.ListBox1.Items.Clear()

                Dim Verzeichnis As String ' Variable muß als String deklariert werden, da GetDirectories() einen string-Wert zurückgibt.

                ' Each subfolder of Konten is one account; its name is the part after the last
                ' backslash, e.g. X\konten\Haushalt gives Haushalt.
                Dim outputStrings() As String = Directory.GetDirectories(My.Application.Info.DirectoryPath + "\konten")
                For Each outputString As String In outputStrings
                    Verzeichnis = outputString
                    Do
                        Entfernung = InStr(Verzeichnis, "\")
                        If Entfernung <> 0 Then Verzeichnis = Mid(Verzeichnis, Entfernung + 1, Len(Verzeichnis))
                    Loop Until Entfernung = 0

                    BenutzerDialog.ListBox1.Items.Add(Verzeichnis)
                Next outputString

                BenutzerDialog.ShowDialog()
                If BenutzerDialog.DialogResult = Windows.Forms.DialogResult.OK Then
                    ' No selection or a cancelled dialog leaves the name empty, so nothing is
                    ' opened.
                    If BenutzerDialog.ListBox1.SelectedIndex = -1 Then
                        BenutzerName = ""
                    Else
                        BenutzerName = BenutzerDialog.ListBox1.SelectedItem
                    End If
                Else
                    BenutzerName = ""
                End If

            Else

                BenutzerName = InputBox("Bitte geben Sie Benutzernamen des zu öffnenden Kontos ein:")
                BenutzerName = UnzulässigeZeichenentfernen(BenutzerName, False)

            End If

            If BenutzerName <> "" Then

                Benutzer = BenutzerName

                ComboBox1.Text = MonatsName(Now.Month, Now.Year)
                NumericUpDown1.Value = Now.Year

                DatenblattÖffnen()

                Geändert = False

            End If

        End If

    End Sub

    ''' <summary>
    ''' One handler serves both the toolbar button and the menu entry.
    ''' </summary>
    Private Sub SpeichernToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SpeichernToolStripButton.Click, SpeichernToolStripMenuItem.Click
        DatenblattSpeichern()
    End Sub

    Private Sub BeendenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BeendenToolStripMenuItem.Click
        Me.Close()
    End Sub

End Class

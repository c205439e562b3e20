Partial Public Class Hauptfenster
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds figures over a chosen set of booking rows and shows them in StatistikAnzeigeDialog.
    ''' The user first picks a mode in StatistikDialog. For that mode, one block walks every grid
    ''' row, and each matching row feeds the same accumulators. For debit, credit and balance these
    ''' hold the smallest and largest amount with that row's date and purpose text, the running sum
    ''' and a count. The display part turns these into label texts, so every block has to update the
    ''' arrays in the same way. If the dialog closes with any result other than OK, nothing is
    ''' computed and nothing is shown.
    ''' </summary>
    Public Sub StatistikAnzeigen()
        '###########################################################################
        Dim VonNummer As Integer
        ' Upper end of the ID filter. When it is below VonNummer, the filter has no upper end and
        ' takes every ID from VonNummer up.
        Dim BisNummer As Integer
        ' Ends of the date range of the extended date filter, taken from the two pickers of
        ' ErweiterteStatistikDialog. Both ends are inclusive.
        Dim VonDatum As Date
        Dim BisDatum As Date
        ' Date of the row under test in the date filter. It is converted from the text of the date
        ' column.
        Dim Buchungsdatum As Date
        '###########################################################################
        Dim BtrMax(3) As Single
        ' In BtrMax, BtrMin and BtrSum, index 1 is debit, 2 is credit and 3 is balance. Index 0 of
        ' these three arrays is never read or written.
        Dim BtrMin(3) As Single
        ' Running totals per kind. Adding a zero changes nothing, so zero debits and credits are
        ' added without a check, while the counts skip them.
        Dim BtrSum(3) As Single
        ' Daten holds the date and Zwecke the purpose text of the row that set an extreme.
        ' Indexes 1 to 3 belong to the minimum of debit, credit and balance, and 4 to 6 to the
        ' maximum. Index 0 is scratch for the row being tested.
        Dim Daten(6) As String
        Dim Zwecke(6) As String
        ' Counts the entries that enter each average. For debit and credit this excludes
        ' zeros.
        Dim AnzBtr(3) As Integer
        ' Cell text of the amount under test. KetteZuBetrag turns it into the Single held in
        ' Betrag.
        Dim BtrString As String
        ' Reused for every amount of a row. In the amount filters it first holds the filtered
        ' column, then is overwritten by the debit, credit and balance of the same row.
        Dim Betrag As Single
        ' Month and year read from the date text of the row, used only by the month and year
        ' modes.
        Dim Monat As Integer
        Dim Jahr As Integer
        '###########################################################################
        Dim Gefunden(6) As Boolean
        ' ID of the row under test, compared with VonNummer and BisNummer.
        Dim TrefferNr As Integer
        ' Amount range of the debit, credit and balance filters. Both ends are inclusive, and when
        ' BtrBis is below BtrVon the range is open upward.
        Dim BtrVon As Single
        Dim BtrBis As Single
        '###########################################################################
        StatistikDialog.DateTimePicker1.Value = Now.Date
        ' Preset so that the dialog opens on the current month and year. NumericUpDown throws when
        ' Value lies outside its Minimum and Maximum, so that range has to include the current
        ' year.
        StatistikDialog.NumericUpDown1.Value = Now.Year
        ' ShowDialog blocks until the dialog closes. The choices made in it are then read back
        ' from its controls, and its DialogResult decides whether any statistics are built.
        StatistikDialog.ShowDialog()
        '###########################################################################
        If StatistikDialog.DialogResult = Windows.Forms.DialogResult.OK Then

            ' Only indexes 1 to 3 are reset. Slots 4 to 6 are written together with their
            ' flag, and only the flag decides whether they are read.
            For x = 1 To 3
                ' These sentinels are replaced by the first amount that qualifies. As a Single
                ' the literal is held only to about seven significant digits. The display uses
                ' the Gefunden flags, not these values, to tell whether anything was found.
                BtrMax(x) = -999999999999
                ' Any amount below this value replaces it, so the first nonzero debit or credit
                ' becomes the first minimum, and the same holds for the first balance.
                BtrMin(x) = 999999999999
                ' Sums start at 0, so a mode with no matching row shows a formatted zero as its
                ' total.
                BtrSum(x) = 0
                ' Daten(0) and Zwecke(0) are not reset here, because each loop that uses them
                ' writes them for the row before reading them.
                Daten(x) = ""
                Zwecke(x) = ""
                ' A count of 0 makes the display print a formatted zero as the average instead of
                ' dividing by it.
                AnzBtr(x) = 0
            Next
            '-----------------------------------
            For BgffNr = 1 To 6
                ' Clearing the flags makes an empty result show blank minimum and maximum
                ' fields instead of the sentinels.
                Gefunden(BgffNr) = False
            Next
            '-----------------------------------
            If StatistikDialog.RadioButton1.Checked Then
                '###########################################################################
                For Reihe = 1 To DataGridView1.RowCount
                    ' Grid row Reihe is read as row Reihe - 1 of MyDataTable, so the table rows
                    ' and the grid rows must line up one to one. The loop runs up to the grid's
                    ' RowCount, not up to a count taken from the table.
                    Daten(0) = MyDataTable(Reihe - 1).Item(1)
                    ' The date text is read as dd.mm.yyyy: characters 4 and 5 are the month, 7
                    ' to 10 the year. Val gives 0 for text without digits, so such a row never
                    ' matches.
                    Monat = Val(Mid(Daten(0), 4, 2))
                    ' The positions are fixed, so the text must carry a two-digit day and a
                    ' two-digit month for Monat and Jahr to come out right.
                    Jahr = Val(Mid(Daten(0), 7, 4))
                    '-----------------------------------
                    If StatistikDialog.DateTimePicker1.Value.Month = Monat And StatistikDialog.DateTimePicker1.Value.Year = Jahr Then
                        ' Label1 is set by every matching row. If no row matches, it keeps the
                        ' text it had before.
                        StatistikAnzeigeDialog.Label1.Text = "Statistik über den Monat " & MonatsName(Monat, Jahr) & " " & Jahr
                        '-----------------------------------
                        For BgffNr = 1 To 2
                            ' BgffNr 1 reads column 3 (debit) and BgffNr 2 reads column 4
                            ' (credit).
                            BtrString = MyDataTable(Reihe - 1).Item(2 + BgffNr).ToString
                            ' BgffNr is both the column offset and the array index, so column 3
                            ' feeds index 1 and column 4 feeds index 2 of BtrMin, BtrMax, BtrSum
                            ' and AnzBtr.
                            Betrag = KetteZuBetrag(BtrString)
                            '-----------------------------------
                            If Betrag < BtrMin(BgffNr) And Betrag <> 0 Then
                                ' The strict < keeps the earliest row when two rows share the
                                ' lowest amount. Debits 30, 10 and 10 keep the date and purpose
                                ' text of the second row.
                                BtrMin(BgffNr) = Betrag
                                ' Date and purpose text are stored next to the amount, so the
                                ' display can name the row that set this minimum.
                                Daten(BgffNr) = MyDataTable(Reihe - 1).Item(1)          'Datum
                                Zwecke(BgffNr) = MyDataTable(Reihe - 1).Item(2)     'VerwZweck
                                ' The display reads this flag, not the sentinel, to decide whether
                                ' a minimum was found.
                                Gefunden(BgffNr) = True
                            End If
                            '-----------------------------------
                            If Betrag > BtrMax(BgffNr) And Betrag <> 0 Then
                                ' Minimum and maximum are separate tests, so one row can set both.
                                ' With a single matching debit of 25, both fields show 25 and the
                                ' same row.
                                BtrMax(BgffNr) = Betrag
                                ' BgffNr + 3 moves to the maximum slots: 4 for the debit, 5 for
                                ' the credit.
                                Daten(BgffNr + 3) = MyDataTable(Reihe - 1).Item(1)          'Datum
                                Zwecke(BgffNr + 3) = MyDataTable(Reihe - 1).Item(2)     'VerwZweck
                                Gefunden(BgffNr + 3) = True
                            End If
                            '-----------------------------------
                            BtrSum(BgffNr) = BtrSum(BgffNr) + Betrag
                            ' Only nonzero amounts are counted. A row that has only a credit
                            ' raises AnzBtr(2) but leaves AnzBtr(1) unchanged.
                            If Betrag <> 0 Then AnzBtr(BgffNr) = AnzBtr(BgffNr) + 1
                        Next
                        '-----------------------------------
                        BtrString = MyDataTable(Reihe - 1).Item(5)
                        ' Assigning the cell directly to the String BtrString converts it
                        ' implicitly, where the debit and credit reads above call .ToString.
                        Betrag = KetteZuBetrag(BtrString)
                        '-----------------------------------
                        If Betrag < BtrMin(3) Then
                            ' Unlike debit and credit, a balance of 0 also takes part in the
                            ' minimum and maximum, so a zero or negative balance can become the
                            ' minimum.
                            BtrMin(3) = Betrag
                            Daten(3) = MyDataTable(Reihe - 1).Item(1)
                            Zwecke(3) = MyDataTable(Reihe - 1).Item(2)
                            ' The first matching row always sets this flag and Gefunden(6),
                            ' because its balance replaces both sentinels as long as it lies
                            ' between them.
                            Gefunden(3) = True
                        End If
                        '-----------------------------------
                        If Betrag > BtrMax(3) Then
                            ' Balances 50, -20 and 80 leave -20 with its row in slot 3 and 80 with
                            ' its row in slot 6.
                            BtrMax(3) = Betrag
                            Daten(6) = MyDataTable(Reihe - 1).Item(1)
                            Zwecke(6) = MyDataTable(Reihe - 1).Item(2)
                            Gefunden(6) = True
                        End If
                        '-----------------------------------
                        BtrSum(3) = BtrSum(3) + Betrag
                        ' Every matching row counts once for the balance average, even when
                        ' its debit and credit are both 0.
                        AnzBtr(3) = AnzBtr(3) + 1
                    End If
                Next
                '###########################################################################
            End If
            '-----------------------------------
            If StatistikDialog.RadioButton2.Checked Then
                '###########################################################################
                For Reihe = 1 To DataGridView1.RowCount
                    ' The year mode reads only characters 7 to 10 of the date text and ignores the
                    ' month.
                    Daten(0) = MyDataTable(Reihe - 1).Item(1)
                    ' Jahr is compared below with NumericUpDown1.Value, a Decimal. Jahr is widened
                    ' to Decimal, and the year must match exactly.
                    Jahr = Val(Mid(Daten(0), 7, 4))
                    '-----------------------------------
                    If StatistikDialog.NumericUpDown1.Value = Jahr Then
                        ' Every matching row writes the same label text. It is written inside the
                        ' loop, so it appears only when at least one row is from the chosen year.
                        StatistikAnzeigeDialog.Label1.Text = "Statistik über das Jahr " & Jahr
                        '-----------------------------------
                        For BgffNr = 1 To 2
                            ' Same column layout as in the month mode: BgffNr 1 reads the debit in
                            ' column 3 and BgffNr 2 the credit in column 4.
                            BtrString = MyDataTable(Reihe - 1).Item(2 + BgffNr).ToString
                            Betrag = KetteZuBetrag(BtrString)
                            '-----------------------------------
                            If Betrag < BtrMin(BgffNr) And Betrag <> 0 Then
                                ' Without the <> 0 test, any row whose debit or credit cell gives
                                ' 0 would pull that minimum down to 0.
                                BtrMin(BgffNr) = Betrag
                                Daten(BgffNr) = MyDataTable(Reihe - 1).Item(1)          'Datum
                                Zwecke(BgffNr) = MyDataTable(Reihe - 1).Item(2)     'VerwZweck
                                Gefunden(BgffNr) = True
                            End If
                            '-----------------------------------
                            If Betrag > BtrMax(BgffNr) And Betrag <> 0 Then
                                ' Only zero is left out here, so a negative debit or credit still
                                ' takes part and can become the minimum.
                                BtrMax(BgffNr) = Betrag
                                Daten(BgffNr + 3) = MyDataTable(Reihe - 1).Item(1)          'Datum
                                Zwecke(BgffNr + 3) = MyDataTable(Reihe - 1).Item(2)     'VerwZweck
                                Gefunden(BgffNr + 3) = True
                            End If
                            '-----------------------------------
                            BtrSum(BgffNr) = BtrSum(BgffNr) + Betrag
                            ' Year figures use the same counting rule as the month figures, so the
                            ' averages of the two modes stay comparable.
                            If Betrag <> 0 Then AnzBtr(BgffNr) = AnzBtr(BgffNr) + 1
                        Next
                        '-----------------------------------
                        BtrString = MyDataTable(Reihe - 1).Item(5)
                        Betrag = KetteZuBetrag(BtrString)
                        '-----------------------------------
                        If Betrag < BtrMin(3) Then
                            ' Zero is not excluded for the balance, so the balance slots are
                            ' filled as soon as one row of the year matches.
                            BtrMin(3) = Betrag
                            Daten(3) = MyDataTable(Reihe - 1).Item(1)
                            Zwecke(3) = MyDataTable(Reihe - 1).Item(2)
                            Gefunden(3) = True
                        End If
                        '-----------------------------------
                        If Betrag > BtrMax(3) Then
                            BtrMax(3) = Betrag
                            Daten(6) = MyDataTable(Reihe - 1).Item(1)
                            Zwecke(6) = MyDataTable(Reihe - 1).Item(2)
                            Gefunden(6) = True
                        End If
                        '-----------------------------------
                        BtrSum(3) = BtrSum(3) + Betrag
                        ' AnzBtr(3) counts matching rows, while AnzBtr(1) and AnzBtr(2) count only
                        ' nonzero amounts. The balance average therefore can divide by more
                        ' entries than either of the other two.
                        AnzBtr(3) = AnzBtr(3) + 1
                    End If
                Next
                '###########################################################################
            End If
            '-----------------------------------
            If StatistikDialog.RadioButton3.Checked And StatistikDialog.CheckBox1.Checked = True Then
                '###########################################################################
                For Reihe = 1 To DataGridView1.RowCount
                    ' With RadioButton3, CheckBox1 chooses exact matching in this block and
                    ' substring matching in the next one. Its two states exclude each other, so
                    ' only one of the two blocks runs. The mode blocks are separate If statements
                    ' that share all accumulators, so a row is taken once for each block whose
                    ' test holds.
                    Zwecke(0) = MyDataTable(Reihe - 1).Item(2)
                    '-----------------------------------
                    If StatistikDialog.TextBox1.Text = Zwecke(0) Then
                        ' The label repeats the search text as entered, not the purpose text of
                        ' the matched row.
                        StatistikAnzeigeDialog.Label1.Text = "Statistik über den Verwendungszweck " & StatistikDialog.TextBox1.Text
                        '-----------------------------------
                        For BgffNr = 1 To 2
                            ' The accumulation below is the same as in the date modes. Only the
                            ' row test above differs.
                            BtrString = MyDataTable(Reihe - 1).Item(2 + BgffNr).ToString
                            Betrag = KetteZuBetrag(BtrString)
                            '-----------------------------------
                            If Betrag < BtrMin(BgffNr) And Betrag <> 0 Then
                                BtrMin(BgffNr) = Betrag
                                Daten(BgffNr) = MyDataTable(Reihe - 1).Item(1)          'Datum
                                Zwecke(BgffNr) = MyDataTable(Reihe - 1).Item(2)     'VerwZweck
                                ' For an exact match all rows share one purpose text, so the
                                ' Zwecke slots all hold that same text and the dates tell the rows
                                ' apart.
                                Gefunden(BgffNr) = True
                            End If
                            '-----------------------------------
                            If Betrag > BtrMax(BgffNr) And Betrag <> 0 Then
                                BtrMax(BgffNr) = Betrag
                                Daten(BgffNr + 3) = MyDataTable(Reihe - 1).Item(1)          'Datum
                                Zwecke(BgffNr + 3) = MyDataTable(Reihe - 1).Item(2)     'VerwZweck
                                Gefunden(BgffNr + 3) = True
                            End If
                            '-----------------------------------
                            BtrSum(BgffNr) = BtrSum(BgffNr) + Betrag
                            If Betrag <> 0 Then AnzBtr(BgffNr) = AnzBtr(BgffNr) + 1
                        Next
                        '-----------------------------------
                        BtrString = MyDataTable(Reihe - 1).Item(5)
                        Betrag = KetteZuBetrag(BtrString)
                        '-----------------------------------
                        If Betrag < BtrMin(3) Then
                            BtrMin(3) = Betrag
                            Daten(3) = MyDataTable(Reihe - 1).Item(1)
                            Zwecke(3) = MyDataTable(Reihe - 1).Item(2)
                            Gefunden(3) = True
                        End If
                        '-----------------------------------
                        If Betrag > BtrMax(3) Then
                            BtrMax(3) = Betrag
                            Daten(6) = MyDataTable(Reihe - 1).Item(1)
                            Zwecke(6) = MyDataTable(Reihe - 1).Item(2)
                            Gefunden(6) = True
                        End If
                        '-----------------------------------
                        BtrSum(3) = BtrSum(3) + Betrag
                        ' One count per matching row, so AnzBtr(3) here is the number of bookings
                        ' whose purpose text equals the search text.
                        AnzBtr(3) = AnzBtr(3) + 1
                    End If
                Next
                '###########################################################################
            End If
            '-----------------------------------
            If StatistikDialog.RadioButton3.Checked And StatistikDialog.CheckBox1.Checked = False Then
                '###########################################################################
                For Reihe = 1 To DataGridView1.RowCount
                    ' InStr gives the 1-based position of TextBox1.Text in the purpose text, or 0
                    ' if it is absent, and the If takes any nonzero position as True. "Miete" in
                    ' "Miete Mai" gives 1, and in "Nebenkosten" it gives 0. An empty search text
                    ' gives 1 for every non-empty purpose text.
                    Zwecke(0) = MyDataTable(Reihe - 1).Item(2)
                    '-----------------------------------
                    If InStr(Zwecke(0), StatistikDialog.TextBox1.Text) Then
                        ' Both purpose modes write the same label text, so the result dialog does
                        ' not show whether the match was exact or partial.
                        StatistikAnzeigeDialog.Label1.Text = "Statistik über den Verwendungszweck " & StatistikDialog.TextBox1.Text
                        '-----------------------------------
                        For BgffNr = 1 To 2
                            ' From here on a partial match is handled exactly like an exact match.
                            BtrString = MyDataTable(Reihe - 1).Item(2 + BgffNr).ToString
                            Betrag = KetteZuBetrag(BtrString)
                            '-----------------------------------
                            If Betrag < BtrMin(BgffNr) And Betrag <> 0 Then
                                BtrMin(BgffNr) = Betrag
                                Daten(BgffNr) = MyDataTable(Reihe - 1).Item(1)          'Datum
                                Zwecke(BgffNr) = MyDataTable(Reihe - 1).Item(2)     'VerwZweck
                                Gefunden(BgffNr) = True
                            End If
                            '-----------------------------------
                            If Betrag > BtrMax(BgffNr) And Betrag <> 0 Then
                                BtrMax(BgffNr) = Betrag
                                Daten(BgffNr + 3) = MyDataTable(Reihe - 1).Item(1)          'Datum
                                Zwecke(BgffNr + 3) = MyDataTable(Reihe - 1).Item(2)     'VerwZweck
                                Gefunden(BgffNr + 3) = True
                            End If
                            '-----------------------------------
                            BtrSum(BgffNr) = BtrSum(BgffNr) + Betrag
                            If Betrag <> 0 Then AnzBtr(BgffNr) = AnzBtr(BgffNr) + 1
                        Next
                        '-----------------------------------
                        BtrString = MyDataTable(Reihe - 1).Item(5)
                        Betrag = KetteZuBetrag(BtrString)
                        '-----------------------------------
                        If Betrag < BtrMin(3) Then
                            BtrMin(3) = Betrag
                            Daten(3) = MyDataTable(Reihe - 1).Item(1)
                            Zwecke(3) = MyDataTable(Reihe - 1).Item(2)
                            Gefunden(3) = True
                        End If
                        '-----------------------------------
                        If Betrag > BtrMax(3) Then
                            BtrMax(3) = Betrag
                            Daten(6) = MyDataTable(Reihe - 1).Item(1)
                            Zwecke(6) = MyDataTable(Reihe - 1).Item(2)
                            Gefunden(6) = True
                        End If
                        '-----------------------------------
                        BtrSum(3) = BtrSum(3) + Betrag
                        ' Rows whose purpose text merely contains the search text are counted here
                        ' too, so this count is never below the count of the exact mode for the
                        ' same text.
                        AnzBtr(3) = AnzBtr(3) + 1
                    End If
                Next
                '###########################################################################
            End If
            '-----------------------------------
            If StatistikDialog.RadioButton4.Checked Then
                '###########################################################################
                For Reihe = 1 To DataGridView1.RowCount
                    ' The path only labels the result: this mode takes every row without a
                    ' filter. ComboBox1.Text and NumericUpDown1.Value are joined directly, so
                    ' "Giro" and 3 give "Giro3.kon".
                    StatistikAnzeigeDialog.Label1.Text = "Statistik der Datei " & My.Application.Info.DirectoryPath & "\Konten\" & Benutzer & "\" & ComboBox1.Text & NumericUpDown1.Value & ".kon"
                    '-----------------------------------
                    For BgffNr = 1 To 2
                        ' Every grid row is taken in this mode, so the figures cover the whole
                        ' table. ComboBox1 and NumericUpDown1 in the label above belong to this
                        ' form, not to StatistikDialog.
                        BtrString = MyDataTable(Reihe - 1).Item(2 + BgffNr).ToString
                        Betrag = KetteZuBetrag(BtrString)
                        '-----------------------------------
                        If Betrag < BtrMin(BgffNr) And Betrag <> 0 Then
                            ' With all rows taken, these slots end up holding the smallest and
                            ' largest nonzero debit and credit of the whole table.
                            BtrMin(BgffNr) = Betrag
                            Daten(BgffNr) = MyDataTable(Reihe - 1).Item(1)          'Datum
                            Zwecke(BgffNr) = MyDataTable(Reihe - 1).Item(2)     'VerwZweck
                            Gefunden(BgffNr) = True
                        End If
                        '-----------------------------------
                        If Betrag > BtrMax(BgffNr) And Betrag <> 0 Then
                            BtrMax(BgffNr) = Betrag
                            Daten(BgffNr + 3) = MyDataTable(Reihe - 1).Item(1)          'Datum
                            Zwecke(BgffNr + 3) = MyDataTable(Reihe - 1).Item(2)     'VerwZweck
                            Gefunden(BgffNr + 3) = True
                        End If
                        '-----------------------------------
                        BtrSum(BgffNr) = BtrSum(BgffNr) + Betrag
                        If Betrag <> 0 Then AnzBtr(BgffNr) = AnzBtr(BgffNr) + 1
                    Next
                    '-----------------------------------
                    BtrString = MyDataTable(Reihe - 1).Item(5)
                    Betrag = KetteZuBetrag(BtrString)
                    '-----------------------------------
                    If Betrag < BtrMin(3) Then
                        BtrMin(3) = Betrag
                        Daten(3) = MyDataTable(Reihe - 1).Item(1)
                        Zwecke(3) = MyDataTable(Reihe - 1).Item(2)
                        Gefunden(3) = True
                    End If
                    '-----------------------------------
                    If Betrag > BtrMax(3) Then
                        BtrMax(3) = Betrag
                        Daten(6) = MyDataTable(Reihe - 1).Item(1)
                        Zwecke(6) = MyDataTable(Reihe - 1).Item(2)
                        Gefunden(6) = True
                    End If
                    '-----------------------------------
                    BtrSum(3) = BtrSum(3) + Betrag
                    ' Here AnzBtr(3) ends equal to the grid's RowCount, because every row is
                    ' counted.
                    AnzBtr(3) = AnzBtr(3) + 1
                Next
                '###########################################################################
            End If
            '-----------------------------------
            If StatistikDialog.RadioButton5.Checked Then
                '###########################################################################
                For Reihe = 1 To DataGridView1.RowCount
                    ' Only rows selected as a whole count. Selecting single cells does not set
                    ' a row's Selected property.
                    If DataGridView1.Rows(Reihe - 1).Selected Then
                        ' Written only when at least one whole row is selected, so with no
                        ' selection the figures stay at their empty starting values.
                        StatistikAnzeigeDialog.Label1.Text = "Statistik über markierte Buchungen"
                        '-----------------------------------
                        For BgffNr = 1 To 2
                            ' Selected rows go through the same accumulation as the other modes.
                            ' Their order in the grid, not the order of selection, decides ties
                            ' for the minimum and maximum.
                            BtrString = MyDataTable(Reihe - 1).Item(2 + BgffNr).ToString
                            Betrag = KetteZuBetrag(BtrString)
                            '-----------------------------------
                            If Betrag < BtrMin(BgffNr) And Betrag <> 0 Then
                                BtrMin(BgffNr) = Betrag
                                Daten(BgffNr) = MyDataTable(Reihe - 1).Item(1)          'Datum
                                Zwecke(BgffNr) = MyDataTable(Reihe - 1).Item(2)     'VerwZweck
                                Gefunden(BgffNr) = True
                            End If
                            '-----------------------------------
                            If Betrag > BtrMax(BgffNr) And Betrag <> 0 Then
                                BtrMax(BgffNr) = Betrag
                                Daten(BgffNr + 3) = MyDataTable(Reihe - 1).Item(1)          'Datum
                                Zwecke(BgffNr + 3) = MyDataTable(Reihe - 1).Item(2)     'VerwZweck
                                Gefunden(BgffNr + 3) = True
                            End If
                            '-----------------------------------
                            BtrSum(BgffNr) = BtrSum(BgffNr) + Betrag
                            If Betrag <> 0 Then AnzBtr(BgffNr) = AnzBtr(BgffNr) + 1
                        Next
                        '-----------------------------------
                        BtrString = MyDataTable(Reihe - 1).Item(5)
                        Betrag = KetteZuBetrag(BtrString)
                        '-----------------------------------
                        If Betrag < BtrMin(3) Then
                            BtrMin(3) = Betrag
                            Daten(3) = MyDataTable(Reihe - 1).Item(1)
                            Zwecke(3) = MyDataTable(Reihe - 1).Item(2)
                            Gefunden(3) = True
                        End If
                        '-----------------------------------
                        If Betrag > BtrMax(3) Then
                            BtrMax(3) = Betrag
                            Daten(6) = MyDataTable(Reihe - 1).Item(1)
                            Zwecke(6) = MyDataTable(Reihe - 1).Item(2)
                            Gefunden(6) = True
                        End If
                        '-----------------------------------
                        BtrSum(3) = BtrSum(3) + Betrag
                        AnzBtr(3) = AnzBtr(3) + 1
                    End If
                Next
                '###########################################################################
            End If
            '-----------------------------------
            If StatistikDialog.RadioButton6.Checked Then
                '###########################################################################
                If ErweiterteStatistikDialog.RadioButton1.Checked Then                              'Für ID-Nummer
                    ' This method does not open ErweiterteStatistikDialog. Each extended filter
                    ' reads whatever that dialog's controls hold when StatistikDialog returns OK.
                    ' Convert.ToInt32 rounds a Decimal to the nearest integer, with halves going
                    ' to the even neighbour.
                    VonNummer = Convert.ToInt32(ErweiterteStatistikDialog.NumericUpDown1.Value)
                    BisNummer = Convert.ToInt32(ErweiterteStatistikDialog.NumericUpDown2.Value)
                    '-----------------------------------
                    For Reihe = 1 To DataGridView1.RowCount
                        ' Val reads the leading number of the ID text. Text without digits
                        ' yields 0.
                        TrefferNr = Val(MyDataTable(Reihe - 1)(0).ToString)
                        '-----------------------------------
                        If (TrefferNr >= VonNummer And BisNummer < VonNummer) Or (TrefferNr >= VonNummer And TrefferNr <= BisNummer) Then
                            ' TrefferNr >= VonNummer is always required, and the upper end applies
                            ' only when BisNummer is not below VonNummer. Von 10 and Bis 20 take
                            ' IDs 10 to 20. Von 10 and Bis 5 take every ID from 10 up.
                            StatistikAnzeigeDialog.Label1.Text = "Statistik mit freier Eingabe der Suchbegriffe"

                            ' Every extended filter feeds the same accumulation as the plain
                            ' modes, so their results fill the same labels.
                            For BgffNr = 1 To 2
                                BtrString = MyDataTable(Reihe - 1).Item(2 + BgffNr).ToString
                                Betrag = KetteZuBetrag(BtrString)
                                '-----------------------------------
                                If Betrag < BtrMin(BgffNr) And Betrag <> 0 Then
                                    BtrMin(BgffNr) = Betrag
                                    Daten(BgffNr) = MyDataTable(Reihe - 1).Item(1)          'Datum
                                    Zwecke(BgffNr) = MyDataTable(Reihe - 1).Item(2)     'VerwZweck
                                    Gefunden(BgffNr) = True
                                End If
                                '-----------------------------------
                                If Betrag > BtrMax(BgffNr) And Betrag <> 0 Then
                                    BtrMax(BgffNr) = Betrag
                                    Daten(BgffNr + 3) = MyDataTable(Reihe - 1).Item(1)          'Datum
                                    Zwecke(BgffNr + 3) = MyDataTable(Reihe - 1).Item(2)     'VerwZweck
                                    Gefunden(BgffNr + 3) = True
                                End If
                                '-----------------------------------
                                BtrSum(BgffNr) = BtrSum(BgffNr) + Betrag
                                If Betrag <> 0 Then AnzBtr(BgffNr) = AnzBtr(BgffNr) + 1
                            Next
                            '-----------------------------------
                            BtrString = MyDataTable(Reihe - 1).Item(5)
                            Betrag = KetteZuBetrag(BtrString)
                            '-----------------------------------
                            If Betrag < BtrMin(3) Then
                                BtrMin(3) = Betrag
                                Daten(3) = MyDataTable(Reihe - 1).Item(1)
                                Zwecke(3) = MyDataTable(Reihe - 1).Item(2)
                                Gefunden(3) = True
                            End If
                            '-----------------------------------
                            If Betrag > BtrMax(3) Then
                                BtrMax(3) = Betrag
                                Daten(6) = MyDataTable(Reihe - 1).Item(1)
                                Zwecke(6) = MyDataTable(Reihe - 1).Item(2)
                                Gefunden(6) = True
                            End If
                            '-----------------------------------
                            BtrSum(3) = BtrSum(3) + Betrag
                            ' One count per row whose ID lies in the range.
                            AnzBtr(3) = AnzBtr(3) + 1
                        End If
                    Next
                End If
                '-----------------------------------
                If ErweiterteStatistikDialog.RadioButton2.Checked Then                              'Für Datum
                    ' The two picker values are taken as they stand, and each row's Buchungsdatum
                    ' is compared with them using Date comparison.
                    VonDatum = ErweiterteStatistikDialog.DateTimePicker1.Value
                    BisDatum = ErweiterteStatistikDialog.DateTimePicker2.Value
                    '-----------------------------------
                    For Reihe = 1 To DataGridView1.RowCount
                        ' The date text is converted to Date using the current culture's date
                        ' format. Text that does not parse throws here.
                        Buchungsdatum = MyDataTable(Reihe - 1)(1).ToString
                        '-----------------------------------
                        If (Buchungsdatum >= VonDatum And BisDatum < VonDatum) Or (Buchungsdatum >= VonDatum And Buchungsdatum <= BisDatum) Then
                            ' Same open upper end as the ID filter. When BisDatum lies before
                            ' VonDatum, every row dated on or after VonDatum is taken. Otherwise
                            ' both ends are inclusive.
                            StatistikAnzeigeDialog.Label1.Text = "Statistik mit freier Eingabe der Suchbegriffe"

                            ' Debit and credit of the rows in the date range go through the shared
                            ' accumulation.
                            For BgffNr = 1 To 2
                                BtrString = MyDataTable(Reihe - 1).Item(2 + BgffNr).ToString
                                Betrag = KetteZuBetrag(BtrString)
                                '-----------------------------------
                                If Betrag < BtrMin(BgffNr) And Betrag <> 0 Then
                                    BtrMin(BgffNr) = Betrag
                                    Daten(BgffNr) = MyDataTable(Reihe - 1).Item(1)          'Datum
                                    Zwecke(BgffNr) = MyDataTable(Reihe - 1).Item(2)     'VerwZweck
                                    Gefunden(BgffNr) = True
                                End If
                                '-----------------------------------
                                If Betrag > BtrMax(BgffNr) And Betrag <> 0 Then
                                    BtrMax(BgffNr) = Betrag
                                    Daten(BgffNr + 3) = MyDataTable(Reihe - 1).Item(1)          'Datum
                                    Zwecke(BgffNr + 3) = MyDataTable(Reihe - 1).Item(2)     'VerwZweck
                                    Gefunden(BgffNr + 3) = True
                                End If
                                '-----------------------------------
                                BtrSum(BgffNr) = BtrSum(BgffNr) + Betrag
                                If Betrag <> 0 Then AnzBtr(BgffNr) = AnzBtr(BgffNr) + 1
                            Next
                            '-----------------------------------
                            BtrString = MyDataTable(Reihe - 1).Item(5)
                            Betrag = KetteZuBetrag(BtrString)
                            '-----------------------------------
                            If Betrag < BtrMin(3) Then
                                BtrMin(3) = Betrag
                                Daten(3) = MyDataTable(Reihe - 1).Item(1)
                                Zwecke(3) = MyDataTable(Reihe - 1).Item(2)
                                Gefunden(3) = True
                            End If
                            '-----------------------------------
                            If Betrag > BtrMax(3) Then
                                BtrMax(3) = Betrag
                                Daten(6) = MyDataTable(Reihe - 1).Item(1)
                                Zwecke(6) = MyDataTable(Reihe - 1).Item(2)
                                Gefunden(6) = True
                            End If
                            '-----------------------------------
                            BtrSum(3) = BtrSum(3) + Betrag
                            AnzBtr(3) = AnzBtr(3) + 1
                        End If
                    Next
                End If
                '-----------------------------------
                If ErweiterteStatistikDialog.RadioButton3.Checked Then                              'Für Suchbegriff
                    ' Raw search text with an optional '*' at its start, its end or both. The
                    ' checks below turn it into Suchart and the bare term in SuchBegriff.
                    Dim SuchBegriffRaw As String = ErweiterteStatistikDialog.TextBox1.Text
                    ' 0 means equal, 1 starts with, 2 ends with and 3 contains.
                    Dim Suchart As Byte
                    ' Position of the term in the purpose text, used by the ends-with and contains
                    ' cases.
                    Dim SuchpunktPos As Integer
                    ' Purpose text of the row under test.
                    Dim InString As String
                    '-----------------------------------
                    ' A "*" inside the term is no wildcard; such a term is compared as it stands.
                    If Strings.Left(SuchBegriffRaw, 1) <> "*" And Strings.Right(SuchBegriffRaw, 1) <> "*" Then
                        ' "Miete" keeps Suchart 0 and is compared unchanged. An empty TextBox1
                        ' also lands here, and then only rows with an empty purpose text match.
                        Suchart = 0
                        ' Every input reaches at least one of these branches, so Suchart and
                        ' SuchBegriff are always set before the loop. SuchBegriff is not declared
                        ' in this method.
                        SuchBegriff = SuchBegriffRaw                                                'Gleicher Suchbegriff
                    End If
                    '-----------------------------------
                    If Strings.Right(SuchBegriffRaw, 1) = "*" Then
                        ' "Miete*" gives Suchart 1 and the term "Miete".
                        Suchart = 1
                        ' Len - 1 drops only the trailing '*'.
                        SuchBegriff = Mid(SuchBegriffRaw, 1, Len(SuchBegriffRaw) - 1)               'beginnt mit Suchbegriff
                    End If
                    '-----------------------------------
                    If Mid(SuchBegriffRaw, 1, 1) = "*" Then
                        ' For "*Miete*" this check also runs and sets Suchart 2 with "Miete*",
                        ' which the both-ends check that follows replaces.
                        Suchart = 2
                        ' A Mid length running past the end stops at the last character, so
                        ' "*Miete" becomes "Miete".
                        SuchBegriff = Mid(SuchBegriffRaw, 2, Len(SuchBegriffRaw))                   'endet mit Suchbegriff
                    End If
                    '-----------------------------------
                    If Strings.Right(SuchBegriffRaw, 1) = "*" And Mid(SuchBegriffRaw, 1, 1) = "*" Then
                        Suchart = 3
                        ' This check runs last so that a term with '*' at both ends overrides
                        ' what the two checks above set. For the single input "*", Len - 2 is
                        ' -1 and Mid would throw on a negative length. Math.Max keeps that
                        ' length at 0, so the term becomes empty.
                        SuchBegriff = Mid(SuchBegriffRaw, 2, Math.Max(Len(SuchBegriffRaw) - 2, 0))  'enthält Suchbegriff
                    End If
                    '-----------------------------------
                    For Reihe = 1 To DataGridView1.RowCount
                        ' Column 2 is the purpose text, and .ToString turns the cell into a String
                        ' whatever its value.
                        InString = MyDataTable(Reihe - 1)(2).ToString
                        ' Index 0 is the per-row match flag for the search-term mode. It has
                        ' to be cleared for each row, or a match on the previous row would
                        ' carry over.
                        Gefunden(0) = False
                        '-----------------------------------
                        Select Case Suchart
                            ' Case 0 compares the whole strings with =.
                            Case 0
                                If InString = SuchBegriff Then Gefunden(0) = True                 'Gleicher Suchbegriff
                            ' For "Miete" the text "Miete Mai" gives position 1 and matches, while
                            ' "Mai Miete" gives 5 and does not.
                            Case 1
                                ' Only position 1 counts as starting with the term. A later
                                ' occurrence gives a larger position.
                                If InStr(InString, SuchBegriff) = 1 Then Gefunden(0) = True       'beginnt mit Suchbegriff
                            Case 2
                                ' InStrRev finds the last occurrence. "Miete" in "Miete Mai Miete"
                                ' is found at 11, and Mid(…, 11, 5) is "Miete", so the row
                                ' matches.
                                SuchpunktPos = InStrRev(InString, SuchBegriff)
                                ' A result of 0 means the term does not occur at all. For "Miete
                                ' Mai", InStrRev gives 1, and Mid from there to the end is "Miete
                                ' Mai", which is not "Miete", so the row does not match.
                                If SuchpunktPos <> 0 Then
                                    ' The row matches only when the text from the last
                                    ' occurrence of the term to the end equals the term, that
                                    ' is, when that occurrence runs to the last character.
                                    If Mid(InString, SuchpunktPos, Len(InString) - SuchpunktPos + 1) = SuchBegriff Then
                                        Gefunden(0) = True                                        'endet mit Suchbegriff
                                    End If
                                End If
                            Case 3
                                ' InStr finds the first occurrence, and any position counts as
                                ' containing the term.
                                SuchpunktPos = InStr(InString, SuchBegriff)
                                If SuchpunktPos <> 0 Then
                                    ' For an empty term, InStr returns 1 on any non-empty
                                    ' purpose text. So "*" alone selects every row that has a
                                    ' purpose text, while an empty purpose text returns 0 and
                                    ' stays out.
                                    Gefunden(0) = True                                            'enthält Suchbegriff
                                End If
                        End Select
                        '-----------------------------------
                        If Gefunden(0) = True Then
                            ' Gefunden(0) holds only this row's result from the Select Case above.
                            StatistikAnzeigeDialog.Label1.Text = "Statistik mit freier Eingabe der Suchbegriffe"
                            '-----------------------------------
                            For BgffNr = 1 To 2
                                ' Rows chosen by the search term feed the same accumulators as
                                ' every other mode.
                                BtrString = MyDataTable(Reihe - 1).Item(2 + BgffNr).ToString
                                Betrag = KetteZuBetrag(BtrString)
                                '-----------------------------------
                                If Betrag < BtrMin(BgffNr) And Betrag <> 0 Then
                                    BtrMin(BgffNr) = Betrag
                                    Daten(BgffNr) = MyDataTable(Reihe - 1).Item(1)          'Datum
                                    Zwecke(BgffNr) = MyDataTable(Reihe - 1).Item(2)     'VerwZweck
                                    Gefunden(BgffNr) = True
                                End If
                                '-----------------------------------
                                If Betrag > BtrMax(BgffNr) And Betrag <> 0 Then
                                    BtrMax(BgffNr) = Betrag
                                    Daten(BgffNr + 3) = MyDataTable(Reihe - 1).Item(1)          'Datum
                                    Zwecke(BgffNr + 3) = MyDataTable(Reihe - 1).Item(2)     'VerwZweck
                                    Gefunden(BgffNr + 3) = True
                                End If
                                '-----------------------------------
                                BtrSum(BgffNr) = BtrSum(BgffNr) + Betrag
                                If Betrag <> 0 Then AnzBtr(BgffNr) = AnzBtr(BgffNr) + 1
                            Next
                            '-----------------------------------
                            BtrString = MyDataTable(Reihe - 1).Item(5)
                            Betrag = KetteZuBetrag(BtrString)
                            '-----------------------------------
                            If Betrag < BtrMin(3) Then
                                BtrMin(3) = Betrag
                                Daten(3) = MyDataTable(Reihe - 1).Item(1)
                                Zwecke(3) = MyDataTable(Reihe - 1).Item(2)
                                Gefunden(3) = True
                            End If
                            '-----------------------------------
                            If Betrag > BtrMax(3) Then
                                BtrMax(3) = Betrag
                                Daten(6) = MyDataTable(Reihe - 1).Item(1)
                                Zwecke(6) = MyDataTable(Reihe - 1).Item(2)
                                Gefunden(6) = True
                            End If
                            '-----------------------------------
                            BtrSum(3) = BtrSum(3) + Betrag
                            AnzBtr(3) = AnzBtr(3) + 1
                        End If
                    Next
                End If
                '-----------------------------------
                If ErweiterteStatistikDialog.RadioButton4.Checked Then                              'Für Soll-Betrag
                    ' The Decimal control values are narrowed to Single so they compare with
                    ' Betrag.
                    BtrVon = Convert.ToSingle(ErweiterteStatistikDialog.NumericUpDown3.Value)
                    ' The Single values are compared with Betrag, which here first holds the debit
                    ' from column 3 for the range test and is then reused for the accumulation.
                    BtrBis = Convert.ToSingle(ErweiterteStatistikDialog.NumericUpDown4.Value)
                    '-----------------------------------
                    For Reihe = 1 To DataGridView1.RowCount
                        ' With BtrVon 0 and BtrBis 0, only rows whose debit is exactly 0 pass,
                        ' which takes in rows that have only a credit.
                        BtrString = MyDataTable(Reihe - 1).Item(3).ToString
                        Betrag = KetteZuBetrag(BtrString)
                        '-----------------------------------
                        If (Betrag >= BtrVon And BtrBis < BtrVon) Or (Betrag >= BtrVon And Betrag <= BtrBis) Then
                            ' With BtrVon 100 and BtrBis 0, every debit of at least 100 passes,
                            ' because BtrBis is below BtrVon.
                            StatistikAnzeigeDialog.Label1.Text = "Statistik mit freier Eingabe der Suchbegriffe"

                            ' The loop reads column 3 again, so the debit is counted only if it is
                            ' nonzero, even though it passed the range test.
                            For BgffNr = 1 To 2
                                BtrString = MyDataTable(Reihe - 1).Item(2 + BgffNr).ToString
                                Betrag = KetteZuBetrag(BtrString)
                                '-----------------------------------
                                If Betrag < BtrMin(BgffNr) And Betrag <> 0 Then
                                    BtrMin(BgffNr) = Betrag
                                    Daten(BgffNr) = MyDataTable(Reihe - 1).Item(1)          'Datum
                                    Zwecke(BgffNr) = MyDataTable(Reihe - 1).Item(2)     'VerwZweck
                                    Gefunden(BgffNr) = True
                                End If
                                '-----------------------------------
                                If Betrag > BtrMax(BgffNr) And Betrag <> 0 Then
                                    BtrMax(BgffNr) = Betrag
                                    Daten(BgffNr + 3) = MyDataTable(Reihe - 1).Item(1)          'Datum
                                    Zwecke(BgffNr + 3) = MyDataTable(Reihe - 1).Item(2)     'VerwZweck
                                    Gefunden(BgffNr + 3) = True
                                End If
                                '-----------------------------------
                                BtrSum(BgffNr) = BtrSum(BgffNr) + Betrag
                                If Betrag <> 0 Then AnzBtr(BgffNr) = AnzBtr(BgffNr) + 1
                            Next
                            '-----------------------------------
                            BtrString = MyDataTable(Reihe - 1).Item(5)
                            Betrag = KetteZuBetrag(BtrString)
                            '-----------------------------------
                            If Betrag < BtrMin(3) Then
                                BtrMin(3) = Betrag
                                Daten(3) = MyDataTable(Reihe - 1).Item(1)
                                Zwecke(3) = MyDataTable(Reihe - 1).Item(2)
                                Gefunden(3) = True
                            End If
                            '-----------------------------------
                            If Betrag > BtrMax(3) Then
                                BtrMax(3) = Betrag
                                Daten(6) = MyDataTable(Reihe - 1).Item(1)
                                Zwecke(6) = MyDataTable(Reihe - 1).Item(2)
                                Gefunden(6) = True
                            End If
                            '-----------------------------------
                            BtrSum(3) = BtrSum(3) + Betrag
                            AnzBtr(3) = AnzBtr(3) + 1
                        End If
                    Next
                End If
                '-----------------------------------
                If ErweiterteStatistikDialog.RadioButton5.Checked Then                              'Für Haben-Betrag
                    ' Here the lower bound comes from NumericUpDown6 and the upper from
                    ' NumericUpDown5, the reverse of the control order in the debit filter.
                    BtrVon = Convert.ToSingle(ErweiterteStatistikDialog.NumericUpDown6.Value)
                    ' The credit filter tests column 4 with the same range rule as the debit
                    ' filter.
                    BtrBis = Convert.ToSingle(ErweiterteStatistikDialog.NumericUpDown5.Value)
                    '-----------------------------------
                    For Reihe = 1 To DataGridView1.RowCount
                        BtrString = MyDataTable(Reihe - 1).Item(4).ToString
                        Betrag = KetteZuBetrag(BtrString)
                        '-----------------------------------
                        If (Betrag >= BtrVon And BtrBis < BtrVon) Or (Betrag >= BtrVon And Betrag <= BtrBis) Then
                            ' With BtrVon 50 and BtrBis 200, credits from 50 to 200 pass, both
                            ' ends included.
                            StatistikAnzeigeDialog.Label1.Text = "Statistik mit freier Eingabe der Suchbegriffe"

                            For BgffNr = 1 To 2
                                BtrString = MyDataTable(Reihe - 1).Item(2 + BgffNr).ToString
                                Betrag = KetteZuBetrag(BtrString)
                                '-----------------------------------
                                If Betrag < BtrMin(BgffNr) And Betrag <> 0 Then
                                    BtrMin(BgffNr) = Betrag
                                    Daten(BgffNr) = MyDataTable(Reihe - 1).Item(1)          'Datum
                                    Zwecke(BgffNr) = MyDataTable(Reihe - 1).Item(2)     'VerwZweck
                                    Gefunden(BgffNr) = True
                                End If
                                '-----------------------------------
                                If Betrag > BtrMax(BgffNr) And Betrag <> 0 Then
                                    BtrMax(BgffNr) = Betrag
                                    Daten(BgffNr + 3) = MyDataTable(Reihe - 1).Item(1)          'Datum
                                    Zwecke(BgffNr + 3) = MyDataTable(Reihe - 1).Item(2)     'VerwZweck
                                    Gefunden(BgffNr + 3) = True
                                End If
                                '-----------------------------------
                                BtrSum(BgffNr) = BtrSum(BgffNr) + Betrag
                                If Betrag <> 0 Then AnzBtr(BgffNr) = AnzBtr(BgffNr) + 1
                            Next
                            '-----------------------------------
                            BtrString = MyDataTable(Reihe - 1).Item(5)
                            Betrag = KetteZuBetrag(BtrString)
                            '-----------------------------------
                            If Betrag < BtrMin(3) Then
                                BtrMin(3) = Betrag
                                Daten(3) = MyDataTable(Reihe - 1).Item(1)
                                Zwecke(3) = MyDataTable(Reihe - 1).Item(2)
                                Gefunden(3) = True
                            End If
                            '-----------------------------------
                            If Betrag > BtrMax(3) Then
                                BtrMax(3) = Betrag
                                Daten(6) = MyDataTable(Reihe - 1).Item(1)
                                Zwecke(6) = MyDataTable(Reihe - 1).Item(2)
                                Gefunden(6) = True
                            End If
                            '-----------------------------------
                            BtrSum(3) = BtrSum(3) + Betrag
                            AnzBtr(3) = AnzBtr(3) + 1
                        End If
                    Next
                End If
                '-----------------------------------
                If ErweiterteStatistikDialog.RadioButton6.Checked Then                              'Für Saldo-Betrag
                    ' As for credits, NumericUpDown8 is the lower and NumericUpDown7 the upper
                    ' bound. The test is on the balance in column 5.
                    BtrVon = Convert.ToSingle(ErweiterteStatistikDialog.NumericUpDown8.Value)
                    ' The balance filter tests column 5 with the same inclusive, open-upward range
                    ' rule.
                    BtrBis = Convert.ToSingle(ErweiterteStatistikDialog.NumericUpDown7.Value)
                    '-----------------------------------
                    For Reihe = 1 To DataGridView1.RowCount
                        BtrString = MyDataTable(Reihe - 1).Item(5).ToString
                        Betrag = KetteZuBetrag(BtrString)
                        '-----------------------------------
                        If (Betrag >= BtrVon And BtrBis < BtrVon) Or (Betrag >= BtrVon And Betrag <= BtrBis) Then
                            ' A balance of 0 passes whenever 0 lies in the range, because the
                            ' balance test has no zero exclusion.
                            StatistikAnzeigeDialog.Label1.Text = "Statistik mit freier Eingabe der Suchbegriffe"

                            For BgffNr = 1 To 2
                                BtrString = MyDataTable(Reihe - 1).Item(2 + BgffNr).ToString
                                Betrag = KetteZuBetrag(BtrString)
                                '-----------------------------------
                                If Betrag < BtrMin(BgffNr) And Betrag <> 0 Then
                                    BtrMin(BgffNr) = Betrag
                                    Daten(BgffNr) = MyDataTable(Reihe - 1).Item(1)          'Datum
                                    Zwecke(BgffNr) = MyDataTable(Reihe - 1).Item(2)     'VerwZweck
                                    Gefunden(BgffNr) = True
                                End If
                                '-----------------------------------
                                If Betrag > BtrMax(BgffNr) And Betrag <> 0 Then
                                    BtrMax(BgffNr) = Betrag
                                    Daten(BgffNr + 3) = MyDataTable(Reihe - 1).Item(1)          'Datum
                                    Zwecke(BgffNr + 3) = MyDataTable(Reihe - 1).Item(2)     'VerwZweck
                                    Gefunden(BgffNr + 3) = True
                                End If
                                '-----------------------------------
                                BtrSum(BgffNr) = BtrSum(BgffNr) + Betrag
                                If Betrag <> 0 Then AnzBtr(BgffNr) = AnzBtr(BgffNr) + 1
                            Next
                            '-----------------------------------
                            BtrString = MyDataTable(Reihe - 1).Item(5)
                            Betrag = KetteZuBetrag(BtrString)
                            '-----------------------------------
                            If Betrag < BtrMin(3) Then
                                BtrMin(3) = Betrag
                                Daten(3) = MyDataTable(Reihe - 1).Item(1)
                                Zwecke(3) = MyDataTable(Reihe - 1).Item(2)
                                Gefunden(3) = True
                            End If
                            '-----------------------------------
                            If Betrag > BtrMax(3) Then
                                BtrMax(3) = Betrag
                                Daten(6) = MyDataTable(Reihe - 1).Item(1)
                                Zwecke(6) = MyDataTable(Reihe - 1).Item(2)
                                Gefunden(6) = True
                            End If
                            '-----------------------------------
                            BtrSum(3) = BtrSum(3) + Betrag
                            ' One count per row whose balance lies in the range.
                            AnzBtr(3) = AnzBtr(3) + 1
                        End If
                    Next
                End If
                '###########################################################################
            End If
            '-----------------------------------
            If Gefunden(1) = True Then
                ' Slot 1 holds the minimum debit. Its date, purpose text and amount fill Label5,
                ' Label6 and Label7.
                StatistikAnzeigeDialog.Label5.Text = Daten(1)
                StatistikAnzeigeDialog.Label6.Text = Zwecke(1)
                ' "Currency" formats with the current culture's currency symbol and decimals.
                StatistikAnzeigeDialog.Label7.Text = Format(BtrMin(1), "Currency")
            Else
                ' Blank texts, not the sentinel, when no nonzero debit matched.
                StatistikAnzeigeDialog.Label5.Text = ""
                StatistikAnzeigeDialog.Label6.Text = ""
                StatistikAnzeigeDialog.Label7.Text = ""
            End If
            '-----------------------------------
            If Gefunden(4) = True Then
                ' Slot 4 and BtrMax(1) give the date, purpose text and amount of the largest
                ' debit.
                StatistikAnzeigeDialog.Label10.Text = Daten(4)
                StatistikAnzeigeDialog.Label9.Text = Zwecke(4)
                StatistikAnzeigeDialog.Label8.Text = Format(BtrMax(1), "Currency")
            Else
                StatistikAnzeigeDialog.Label10.Text = ""
                StatistikAnzeigeDialog.Label9.Text = ""
                StatistikAnzeigeDialog.Label8.Text = ""
            End If
            '-----------------------------------
            If AnzBtr(1) = 0 Then
                ' With no counted debit, the average shows a formatted zero while the minimum and
                ' maximum fields stay blank.
                StatistikAnzeigeDialog.Label12.Text = Format(0, "Currency")
            Else
                ' Debits of 20, 0 and 40 give a sum of 60 over 2 counted entries, so the
                ' average is 30. The zero is not counted.
                StatistikAnzeigeDialog.Label12.Text = Format(BtrSum(1) / AnzBtr(1), "Currency")
            End If
            ' The debit total is shown in every case, as zero when nothing matched.
            StatistikAnzeigeDialog.Label14.Text = Format(BtrSum(1), "Currency")
            '-----------------------------------
            If Gefunden(2) = True Then
                ' Slot 2 and BtrMin(2) give the smallest nonzero credit.
                StatistikAnzeigeDialog.Label27.Text = Daten(2)
                StatistikAnzeigeDialog.Label26.Text = Zwecke(2)
                StatistikAnzeigeDialog.Label25.Text = Format(BtrMin(2), "Currency")
            Else
                StatistikAnzeigeDialog.Label27.Text = ""
                StatistikAnzeigeDialog.Label26.Text = ""
                StatistikAnzeigeDialog.Label25.Text = ""
            End If
            '-----------------------------------
            If Gefunden(5) = True Then
                ' Slot 5 and BtrMax(2) give the largest credit.
                StatistikAnzeigeDialog.Label23.Text = Daten(5)
                StatistikAnzeigeDialog.Label22.Text = Zwecke(5)
                StatistikAnzeigeDialog.Label21.Text = Format(BtrMax(2), "Currency")
            Else
                StatistikAnzeigeDialog.Label23.Text = ""
                StatistikAnzeigeDialog.Label22.Text = ""
                StatistikAnzeigeDialog.Label21.Text = ""
            End If
            '-----------------------------------
            If AnzBtr(2) = 0 Then
                StatistikAnzeigeDialog.Label19.Text = Format(0, "Currency")
            Else
                ' Credits 100 and 50 over 2 counted entries give an average of 75.
                StatistikAnzeigeDialog.Label19.Text = Format(BtrSum(2) / AnzBtr(2), "Currency")
            End If
            ' The credit total ignores zeros, which add nothing.
            StatistikAnzeigeDialog.Label17.Text = Format(BtrSum(2), "Currency")
            '-----------------------------------
            If Gefunden(3) = True Then
                ' Slot 3 and BtrMin(3) give the smallest balance, zero and negative values
                ' included.
                StatistikAnzeigeDialog.Label39.Text = Daten(3)
                StatistikAnzeigeDialog.Label38.Text = Zwecke(3)
                StatistikAnzeigeDialog.Label37.Text = Format(BtrMin(3), "Currency")
            Else
                StatistikAnzeigeDialog.Label39.Text = ""
                StatistikAnzeigeDialog.Label38.Text = ""
                StatistikAnzeigeDialog.Label37.Text = ""
            End If
            '-----------------------------------
            If Gefunden(6) = True Then
                ' Slot 6 and BtrMax(3) give the largest balance.
                StatistikAnzeigeDialog.Label35.Text = Daten(6)
                StatistikAnzeigeDialog.Label34.Text = Zwecke(6)
                StatistikAnzeigeDialog.Label33.Text = Format(BtrMax(3), "Currency")
            Else
                StatistikAnzeigeDialog.Label35.Text = ""
                StatistikAnzeigeDialog.Label34.Text = ""
                StatistikAnzeigeDialog.Label33.Text = ""
            End If
            '-----------------------------------
            If AnzBtr(3) = 0 Then
                ' This shows only when no row matched, since every matching row raises AnzBtr(3).
                StatistikAnzeigeDialog.Label31.Text = Format(0, "Currency")
            Else
                ' The balance average divides by every matching row, zeros included.
                StatistikAnzeigeDialog.Label31.Text = Format(BtrSum(3) / AnzBtr(3), "Currency")
            End If
            ' AnzBtr(1) + AnzBtr(2) is added before it is joined, because + binds tighter than
            ' &. With 3 debits and 2 credits this prints "Insgesamt 5". A row with both a
            ' debit and a credit counts twice, and a row with neither is not counted. The
            ' balance shown is credits minus debits: credits 100 and debits 80 give 20.
            StatistikAnzeigeDialog.Label43.Text = "Insgesamt " & AnzBtr(1) + AnzBtr(2) & " Buchungen. Davon sind " & AnzBtr(1) & " Soll-, und " & AnzBtr(2) & " Habenbuchungen." & Chr(13) + Chr(10) & "Saldo der berücksichtigten Buchungen: " & Format(BtrSum(2) - BtrSum(1), "Currency")
            ' Shown modally, so this method returns only after the user closes the result dialog.
            ' The label texts stay on the dialog until the next run overwrites them.
            StatistikAnzeigeDialog.ShowDialog()
        End If
    End Sub
End Class

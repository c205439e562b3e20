Partial Public Class Hauptfenster
    Inherits Form


    ''' <summary>
    ''' Sorts the ledger in place by swapping cell values between neighbouring rows of MyDataTable,
    ''' then recolours the balance cells of each swapped pair. With Autosortieren False the dialog
    ''' is shown, and nothing changes unless it closes with OK. With True the dialog is not shown,
    ''' and its choices are forced to the two buttons set below. Each column choice is a separate
    ''' If, and the closing entry-number or date pass runs in every case, so one call performs at
    ''' least two full sorts.
    ''' </summary>
    Public Sub Sortieren(ByVal Autosortieren As Boolean)
        ' The Boolean argument alone picks the path: False lets the user choose through
        ' SortierenDialog, True sets the choices in code without showing anything. In both paths
        ' the radio buttons on the same SortierenDialog object are what every block below reads.
        ' Whatever they hold after the dialog closes, or after the presets, is therefore the whole
        ' sort specification for this call.
        If Autosortieren = False Then
            ' ShowDialog blocks until the dialog closes. The result is read from
            ' SortierenDialog.DialogResult below, not from the return value.
            SortierenDialog.ShowDialog()
        Else

            ' Automatic sorting presets RadioButton12, which makes Aufsteigend True and the
            ' comparisons ascending, and RadioButton2, the date choice. Together with the closing
            ' If at the end of the method, this combination runs a date sort followed by an
            ' entry-number sort. If the other choice buttons share a container with RadioButton2,
            ' setting it clears them, so only the date block runs first.
            SortierenDialog.RadioButton12.Checked = True
            ' Nothing in this branch shows the form or sets its DialogResult. The Or test below
            ' lets the sort run on these presets alone.
            SortierenDialog.RadioButton2.Checked = True
        End If

        ' Or evaluates both sides. In automatic mode the Autosortieren test makes any DialogResult
        ' left over from an earlier showing irrelevant. In dialog mode only OK proceeds, and
        ' Cancel or closing the window leaves the rows untouched.
        If SortierenDialog.DialogResult = DialogResult.OK Or Autosortieren = True Then
            ' Geändert is set as soon as the sort is accepted, before any comparison. It therefore
            ' ends up True even when every row is already in order and no cell is written. A
            ' cancelled dialog leaves it as it was.
            Geändert = True


            ' Scratch values for one pair. Suffix 1 always belongs to the earlier row (Bubble_2 -
            ' 1) and suffix 2 to the later row (Bubble_2). Columns are 0 entry number, 1 date, 2
            ' text, 3 debit, 4 credit and 5 balance. Debit uses Betrag1 and Betrag2, credit uses
            ' Betrag3 and Betrag4.
            Dim Aufsteigend As Boolean
            ' Zeile1 and Zeile2 are Integer, so an entry number is written back as a whole number
            ' whenever its row takes part in a swap. A cell reading "007" stays "007" while its
            ' row never moves, and becomes 7 after its first swap.
            Dim Zeile1, Zeile2 As Integer
            ' Datum1 and Datum2 are Date. Assigning cell text to them converts it under the
            ' current culture, and passing them to Mid converts them back to text. The date
            ' comparisons therefore act on Date values, while the cells always receive text.
            Dim Datum1, Datum2 As Date
            Dim Text1, Text2 As String
            ' Betrag1 and Betrag2 hold the debit of the earlier and later row of a pair. They are
            ' Double, so the debit comparison is numeric, and two exactly equal amounts are never
            ' swapped.
            Dim Betrag1, Betrag2 As Double
            ' Betrag3 and Betrag4 play the same role for the credit column. They also decide blank
            ' or formatted text when credit cells are written back.
            Dim Betrag3, Betrag4 As Double
            ' Saldo1 and Saldo2 serve twice in every swap: as the values written back to column 5
            ' and as the test that picks red or black for the two balance cells. The balance pass
            ' also uses them as its sort key.
            Dim Saldo1, Saldo2 As Double
            ' X is a scratch buffer for a cell's text before KetteZuBetrag reads it. It is
            ' overwritten before every call, so it only ever holds the most recent cell read.
            Dim X As String


            ' True sorts ascending: every block swaps a pair when the later row's key is smaller
            ' than the earlier row's. False reverses the comparison and sorts descending. The
            ' value is read once, so all passes in this call use the same direction.
            Aufsteigend = SortierenDialog.RadioButton12.Checked

            ' A date that does not read as one becomes "30.12.1899", as SaldenNeuBerechnen
            ' writes it, before the sort converts the dates.
            For Each Reihe As DataRow In MyDataTable.Rows
                ' The date column of every row in MyDataTable.Rows is rewritten once, before both
                ' rounds, whether or not any swap happens later. Every later conversion of column
                ' 1 to Date depends on what DatumPrüfung writes here. This loop covers all table
                ' rows, while the sort passes stop at DataGridView1.RowCount.
                Reihe(1) = DatumPrüfung(Reihe(1).ToString)
            Next

            ' The chosen column is sorted twice: the closing pass runs only after the first
            ' round, and the second round sorts the chosen column again. The bubble sort is
            ' stable, so the chosen column decides the order and the closing pass orders only the
            ' rows that tie on it.
            For Durchgang As Integer = 1 To 2

            ' Entry-number sort on column 0. The choice blocks are separate Ifs, so each checked
            ' button among 1 to 6 runs its own sort, in the order they appear here.
            If SortierenDialog.RadioButton1.Checked = True Then
                ' Adjacent-swap sort: RowCount passes over RowCount - 1 neighbouring pairs. 50
                ' rows cost 50 × 49 = 2,450 comparisons per sort, and a call runs at least two
                ' sorts. With zero or one row the inner loop is empty and nothing changes. Every
                ' index up to RowCount - 1 is read from MyDataTable, so the table must hold at
                ' least as many rows as the grid reports. A grid that shows a new-row line counts
                ' that line in RowCount.
                For Bubble_1 = 1 To DataGridView1.RowCount
                    ' Each inner step compares row Bubble_2 - 1 with row Bubble_2, so with
                    ' RowCount rows the last pair is rows RowCount - 2 and RowCount - 1. Trace,
                    ' ascending, entry numbers 3, 1, 2: Bubble_2 = 1 swaps them to 1, 3, 2, and
                    ' Bubble_2 = 2 swaps them to 1, 2, 3. The remaining passes find nothing to
                    ' swap but still run, because there is no early exit. Bubble_1 only counts
                    ' passes and is never read.
                    For Bubble_2 = 1 To DataGridView1.RowCount - 1
                        ' Val reads leading digits with a period as the decimal point and stops at
                        ' the first other character. "12a" gives 12, "1,5" gives 1, and text
                        ' without leading digits gives 0. The Double result is rounded to even
                        ' when it is assigned to Integer, so 12.5 becomes 12 and 13.5 becomes 14.
                        ' Values outside the Integer range throw an OverflowException.
                        Zeile1 = Val(MyDataTable(Bubble_2 - 1).Item(0).ToString)
                        ' Both keys are read afresh at every step rather than cached per pass,
                        ' because a swap at the previous step may have put a different value into
                        ' row Bubble_2 - 1. In the trace 3, 1, 2, the 3 moved into row 1 at
                        ' Bubble_2 = 1 is the value compared with row 2 at Bubble_2 = 2.
                        Zeile2 = Val(MyDataTable(Bubble_2).Item(0).ToString)
                        ' Aufsteigend does not change inside the loops, so each pass takes the
                        ' same branch. The two branches differ only in the comparison operator and
                        ' contain the same swap code.
                        If Aufsteigend = True Then
                            ' Equal numbers are not swapped, so rows with the same entry number
                            ' keep their relative order.
                            If Zeile2 < Zeile1 Then

                                ' A row swap is done column by column: entry number, date, text,
                                ' debit, credit, then balance. If a later read or conversion
                                ' throws, this pair keeps some columns exchanged and the rest not,
                                ' and the remaining passes do not run. The entry number is written
                                ' back as an Integer, not as the cell's former text.
                                MyDataTable(Bubble_2 - 1).Item(0) = Zeile2
                                ' The keys are written from the Integer copies taken for the
                                ' comparison, so column 0 is not read again. Columns 1 to 5 are
                                ' handled only after this, and each of them is read before either
                                ' of its two cells is written.
                                MyDataTable(Bubble_2).Item(0) = Zeile1

                                ' The cell text is converted to Date on assignment, using the
                                ' current culture. The dates were cleaned above, so each converts.
                                Datum1 = MyDataTable(Bubble_2 - 1).Item(1).ToString
                                ' The entry-number comparison never looks at column 1. The dates
                                ' of a pair are converted through Date only when this pass swaps
                                ' them.
                                Datum2 = MyDataTable(Bubble_2).Item(1).ToString
                                ' Mid keeps the first ten characters of the date's text form. For
                                ' a date whose text carries a time after a ten-character date,
                                ' such as "05.03.2021 14:30:00", only "05.03.2021" is written
                                ' back. A time of day in the cell is lost as soon as its row is
                                ' swapped.
                                MyDataTable(Bubble_2 - 1).Item(1) = Mid(Datum2, 1, 10)
                                MyDataTable(Bubble_2).Item(1) = Mid(Datum1, 1, 10)

                                ' ToString turns a DBNull cell into an empty string, so a text
                                ' cell without a value is written back as an empty string, not as
                                ' DBNull.
                                Text1 = MyDataTable(Bubble_2 - 1).Item(2).ToString
                                Text2 = MyDataTable(Bubble_2).Item(2).ToString

                                ' Both texts are copied into Text1 and Text2 before either cell is
                                ' written. Without the copies the earlier row's text would be
                                ' lost, because the second assignment would copy back the value
                                ' just written. Every column in every swap keeps the same order:
                                ' read both cells, then write both.
                                MyDataTable(Bubble_2 - 1).Item(2) = Text2
                                MyDataTable(Bubble_2).Item(2) = Text1

                                ' Columns 0 to 2 of the pair are already exchanged at this point,
                                ' but column 3 is still untouched, so X gets the earlier row's
                                ' original debit.
                                X = MyDataTable(Bubble_2 - 1).Item(3).ToString

                                ' KetteZuBetrag turns the cell text into an amount held as Double.
                                ' The amount written back is formatted from that value and is not
                                ' a copy of the original text.
                                Betrag1 = KetteZuBetrag(X)
                                X = MyDataTable(Bubble_2).Item(3).ToString

                                ' Betrag2 is the later row's debit and is written into the earlier
                                ' row below. Later passes read the written currency text back
                                ' through KetteZuBetrag. The sort therefore relies on
                                ' KetteZuBetrag returning the same amount from Format's output;
                                ' otherwise an amount would change each time its row moves.
                                Betrag2 = KetteZuBetrag(X)

                                ' A zero debit is written as a blank instead of a formatted zero.
                                ' After a swap, a cell that showed a formatted zero shows nothing.
                                ' Later passes read this blank back through KetteZuBetrag.
                                If Betrag2 = 0 Then
                                    MyDataTable(Bubble_2 - 1).Item(3) = ""
                                Else
                                    ' Format with "Currency" uses the current culture's currency
                                    ' pattern and its number of decimals. An amount with more
                                    ' decimals than that pattern shows is rounded in the text
                                    ' written here. Example, with a two-decimal pattern: an amount
                                    ' held as 10.5 is written as the culture's form of 10.50.
                                    MyDataTable(Bubble_2 - 1).Item(3) = Format(Betrag2, "Currency")
                                End If
                                If Betrag1 = 0 Then
                                    MyDataTable(Bubble_2).Item(3) = ""
                                Else
                                    MyDataTable(Bubble_2).Item(3) = Format(Betrag1, "Currency")
                                End If

                                ' Credit is handled after debit and in the same way. Betrag3 takes
                                ' the earlier row's column 4 and Betrag4 the later row's, both
                                ' before either credit cell changes.
                                X = MyDataTable(Bubble_2 - 1).Item(4).ToString

                                Betrag3 = KetteZuBetrag(X)
                                X = MyDataTable(Bubble_2).Item(4).ToString

                                Betrag4 = KetteZuBetrag(X)

                                ' Credit follows the same blank-for-zero rule as debit. The
                                ' earlier row gets the later row's value first.
                                If Betrag4 = 0 Then
                                    MyDataTable(Bubble_2 - 1).Item(4) = ""
                                Else
                                    MyDataTable(Bubble_2 - 1).Item(4) = Format(Betrag4, "Currency")
                                End If

                                If Betrag3 = 0 Then
                                    MyDataTable(Bubble_2).Item(4) = ""
                                Else
                                    MyDataTable(Bubble_2).Item(4) = Format(Betrag3, "Currency")
                                End If

                                ' The balance is read from the table text like the amounts. A
                                ' balance that was never formatted by this method is converted
                                ' through KetteZuBetrag here and is rewritten in currency form on
                                ' its first swap.
                                X = MyDataTable(Bubble_2 - 1).Item(5).ToString

                                Saldo1 = KetteZuBetrag(X)
                                X = MyDataTable(Bubble_2).Item(5).ToString

                                Saldo2 = KetteZuBetrag(X)

                                ' The balance is always formatted, even when it is zero, unlike
                                ' debit and credit. Balances move with their rows and nothing here
                                ' recomputes them. Each balance stays with the entry it was stored
                                ' with, whatever the new order.
                                MyDataTable(Bubble_2 - 1).Item(5) = Format(Saldo2, "Currency")
                                ' After this write all six columns of the pair hold each other's
                                ' former values. The DataRow objects themselves stay at their
                                ' positions in MyDataTable.Rows; only their contents move.
                                MyDataTable(Bubble_2).Item(5) = Format(Saldo1, "Currency")

                                ' The colour is set on the grid cell at the same row index as the
                                ' table row just written. It matches the value only while the grid
                                ' shows MyDataTable's rows in table order. Cell styles stay with
                                ' the grid position, not with the value, so both cells of the pair
                                ' are recoloured after every swap. A zero balance is shown black,
                                ' and rows that are never swapped keep the colour they already
                                ' had.
                                If Saldo2 < 0 Then
                                    ' Saldo2 now belongs to row Bubble_2 - 1, so its sign decides
                                    ' that cell's colour. Example: earlier balance -20 and later
                                    ' balance 35, once swapped, leave row Bubble_2 - 1 showing 35
                                    ' in black and row Bubble_2 showing -20 in red.
                                    DataGridView1.Rows(Bubble_2 - 1).Cells(5).Style.ForeColor = Color.Red
                                Else
                                    DataGridView1.Rows(Bubble_2 - 1).Cells(5).Style.ForeColor = Color.Black
                                End If
                                If Saldo1 < 0 Then
                                    DataGridView1.Rows(Bubble_2).Cells(5).Style.ForeColor = Color.Red
                                Else
                                    DataGridView1.Rows(Bubble_2).Cells(5).Style.ForeColor = Color.Black
                                End If

                            End If
                        Else
                            ' Descending: the same swap as the ascending branch with the
                            ' comparison reversed. Equal keys are never swapped in this direction
                            ' either, which keeps the sort stable.
                            If Zeile2 > Zeile1 Then

                                ' Descending reuses the Zeile values read for the comparison, as
                                ' the ascending branch does. Trace, entry numbers 1, 3, 2:
                                ' Bubble_2 = 1 swaps them to 3, 1, 2, and Bubble_2 = 2 swaps them
                                ' to 3, 2, 1.
                                MyDataTable(Bubble_2 - 1).Item(0) = Zeile2
                                MyDataTable(Bubble_2).Item(0) = Zeile1

                                Datum1 = MyDataTable(Bubble_2 - 1).Item(1).ToString
                                Datum2 = MyDataTable(Bubble_2).Item(1).ToString
                                MyDataTable(Bubble_2 - 1).Item(1) = Mid(Datum2, 1, 10)
                                ' As in the ascending branch, only the first ten characters of
                                ' each date's text form are kept. How much of a date survives
                                ' therefore depends on the length of the current culture's date
                                ' text.
                                MyDataTable(Bubble_2).Item(1) = Mid(Datum1, 1, 10)

                                Text1 = MyDataTable(Bubble_2 - 1).Item(2).ToString
                                Text2 = MyDataTable(Bubble_2).Item(2).ToString

                                MyDataTable(Bubble_2 - 1).Item(2) = Text2
                                MyDataTable(Bubble_2).Item(2) = Text1

                                X = MyDataTable(Bubble_2 - 1).Item(3).ToString

                                Betrag1 = KetteZuBetrag(X)
                                X = MyDataTable(Bubble_2).Item(3).ToString

                                Betrag2 = KetteZuBetrag(X)

                                If Betrag2 = 0 Then
                                    MyDataTable(Bubble_2 - 1).Item(3) = ""
                                Else
                                    MyDataTable(Bubble_2 - 1).Item(3) = Format(Betrag2, "Currency")
                                End If
                                If Betrag1 = 0 Then
                                    MyDataTable(Bubble_2).Item(3) = ""
                                Else
                                    MyDataTable(Bubble_2).Item(3) = Format(Betrag1, "Currency")
                                End If

                                X = MyDataTable(Bubble_2 - 1).Item(4).ToString

                                Betrag3 = KetteZuBetrag(X)
                                X = MyDataTable(Bubble_2).Item(4).ToString

                                Betrag4 = KetteZuBetrag(X)

                                If Betrag4 = 0 Then
                                    MyDataTable(Bubble_2 - 1).Item(4) = ""
                                Else
                                    MyDataTable(Bubble_2 - 1).Item(4) = Format(Betrag4, "Currency")
                                End If

                                If Betrag3 = 0 Then
                                    MyDataTable(Bubble_2).Item(4) = ""
                                Else
                                    MyDataTable(Bubble_2).Item(4) = Format(Betrag3, "Currency")
                                End If

                                X = MyDataTable(Bubble_2 - 1).Item(5).ToString

                                Saldo1 = KetteZuBetrag(X)
                                X = MyDataTable(Bubble_2).Item(5).ToString

                                Saldo2 = KetteZuBetrag(X)

                                MyDataTable(Bubble_2 - 1).Item(5) = Format(Saldo2, "Currency")
                                ' This completes the descending swap. The next step compares row
                                ' Bubble_2 with row Bubble_2 + 1, so the smaller key that just
                                ' moved down keeps travelling towards the end within the same
                                ' pass.
                                MyDataTable(Bubble_2).Item(5) = Format(Saldo1, "Currency")


                                If Saldo2 < 0 Then
                                    DataGridView1.Rows(Bubble_2 - 1).Cells(5).Style.ForeColor = Color.Red
                                Else
                                    DataGridView1.Rows(Bubble_2 - 1).Cells(5).Style.ForeColor = Color.Black
                                End If
                                If Saldo1 < 0 Then
                                    DataGridView1.Rows(Bubble_2).Cells(5).Style.ForeColor = Color.Red
                                Else
                                    DataGridView1.Rows(Bubble_2).Cells(5).Style.ForeColor = Color.Black
                                End If
                            End If
                        End If
                    Next
                Next
            End If


            ' Date sort on column 1. Both dates are converted before the comparison; the dates
            ' were cleaned above, so every row's date cell converts.
            If SortierenDialog.RadioButton2.Checked = True Then
                ' The date pass has the same loop bounds as the entry-number pass: RowCount passes
                ' over RowCount - 1 pairs, with no early exit.
                For Bubble_1 = 1 To DataGridView1.RowCount
                    For Bubble_2 = 1 To DataGridView1.RowCount - 1
                        ' Both date cells are converted to Date at every step, whether or not the
                        ' pair swaps. With 50 rows that is 2 × 2,450 = 4,900 conversions per date
                        ' sort. A text that does not convert throws InvalidCastException here, and
                        ' any swaps already made remain in the table.
                        Datum1 = MyDataTable(Bubble_2 - 1).Item(1).ToString
                        Datum2 = MyDataTable(Bubble_2).Item(1).ToString
                        ' Example, ascending: dates 3 March, 1 March, 2 March. Bubble_2 = 1 swaps
                        ' them to 1 March, 3 March, 2 March, and Bubble_2 = 2 swaps them to 1
                        ' March, 2 March, 3 March.
                        If Aufsteigend = True Then
                            ' The comparison uses Date values, so the order is chronological
                            ' rather than by cell text. Two dates on the same day compare by their
                            ' time part, if the text carried one.
                            If Datum2 < Datum1 Then

                                ' The date pass compares dates, so the entry numbers are read only
                                ' now, for the swap. They are written back as Integer, as in the
                                ' entry-number pass.
                                Zeile1 = Val(MyDataTable(Bubble_2 - 1).Item(0).ToString)
                                Zeile2 = Val(MyDataTable(Bubble_2).Item(0).ToString)

                                MyDataTable(Bubble_2 - 1).Item(0) = Zeile2
                                MyDataTable(Bubble_2).Item(0) = Zeile1

                                ' Datum1 and Datum2 were read before the comparison and are reused
                                ' here instead of being read again.
                                MyDataTable(Bubble_2 - 1).Item(1) = Mid(Datum2, 1, 10)
                                ' The reused values are Date, not the original text. A date stored
                                ' in a different but convertible form is therefore rewritten in
                                ' the current culture's form, cut to ten characters, once its row
                                ' moves.
                                MyDataTable(Bubble_2).Item(1) = Mid(Datum1, 1, 10)

                                ' Text is the only column exchanged as plain strings. Every other
                                ' column passes through a conversion during a swap: Val and
                                ' Integer for column 0, Date for column 1, KetteZuBetrag and
                                ' Format for columns 3 to 5.
                                Text1 = MyDataTable(Bubble_2 - 1).Item(2).ToString
                                Text2 = MyDataTable(Bubble_2).Item(2).ToString

                                MyDataTable(Bubble_2 - 1).Item(2) = Text2
                                MyDataTable(Bubble_2).Item(2) = Text1

                                X = MyDataTable(Bubble_2 - 1).Item(3).ToString

                                Betrag1 = KetteZuBetrag(X)
                                X = MyDataTable(Bubble_2).Item(3).ToString

                                Betrag2 = KetteZuBetrag(X)

                                If Betrag2 = 0 Then
                                    MyDataTable(Bubble_2 - 1).Item(3) = ""
                                Else
                                    MyDataTable(Bubble_2 - 1).Item(3) = Format(Betrag2, "Currency")
                                End If
                                If Betrag1 = 0 Then
                                    MyDataTable(Bubble_2).Item(3) = ""
                                Else
                                    MyDataTable(Bubble_2).Item(3) = Format(Betrag1, "Currency")
                                End If

                                X = MyDataTable(Bubble_2 - 1).Item(4).ToString

                                Betrag3 = KetteZuBetrag(X)
                                X = MyDataTable(Bubble_2).Item(4).ToString

                                Betrag4 = KetteZuBetrag(X)


                                If Betrag4 = 0 Then
                                    MyDataTable(Bubble_2 - 1).Item(4) = ""
                                Else
                                    MyDataTable(Bubble_2 - 1).Item(4) = Format(Betrag4, "Currency")
                                End If

                                If Betrag3 = 0 Then
                                    MyDataTable(Bubble_2).Item(4) = ""
                                Else
                                    MyDataTable(Bubble_2).Item(4) = Format(Betrag3, "Currency")
                                End If


                                X = MyDataTable(Bubble_2 - 1).Item(5).ToString

                                Saldo1 = KetteZuBetrag(X)
                                X = MyDataTable(Bubble_2).Item(5).ToString

                                Saldo2 = KetteZuBetrag(X)


                                MyDataTable(Bubble_2 - 1).Item(5) = Format(Saldo2, "Currency")
                                MyDataTable(Bubble_2).Item(5) = Format(Saldo1, "Currency")

                                If Saldo2 < 0 Then
                                    DataGridView1.Rows(Bubble_2 - 1).Cells(5).Style.ForeColor = Color.Red
                                Else
                                    DataGridView1.Rows(Bubble_2 - 1).Cells(5).Style.ForeColor = Color.Black
                                End If
                                If Saldo1 < 0 Then
                                    DataGridView1.Rows(Bubble_2).Cells(5).Style.ForeColor = Color.Red
                                Else
                                    DataGridView1.Rows(Bubble_2).Cells(5).Style.ForeColor = Color.Black
                                End If
                            End If
                        Else
                            ' Descending puts the latest date first. Example: 1 March, 3 March, 2
                            ' March becomes 3 March, 1 March, 2 March at Bubble_2 = 1, and 3
                            ' March, 2 March, 1 March at Bubble_2 = 2.
                            If Datum2 > Datum1 Then

                                Zeile1 = Val(MyDataTable(Bubble_2 - 1).Item(0).ToString)
                                Zeile2 = Val(MyDataTable(Bubble_2).Item(0).ToString)

                                MyDataTable(Bubble_2 - 1).Item(0) = Zeile2
                                MyDataTable(Bubble_2).Item(0) = Zeile1

                                MyDataTable(Bubble_2 - 1).Item(1) = Mid(Datum2, 1, 10)
                                MyDataTable(Bubble_2).Item(1) = Mid(Datum1, 1, 10)

                                Text1 = MyDataTable(Bubble_2 - 1).Item(2).ToString
                                Text2 = MyDataTable(Bubble_2).Item(2).ToString

                                MyDataTable(Bubble_2 - 1).Item(2) = Text2
                                MyDataTable(Bubble_2).Item(2) = Text1

                                X = MyDataTable(Bubble_2 - 1).Item(3).ToString

                                Betrag1 = KetteZuBetrag(X)
                                X = MyDataTable(Bubble_2).Item(3).ToString

                                Betrag2 = KetteZuBetrag(X)

                                If Betrag2 = 0 Then
                                    MyDataTable(Bubble_2 - 1).Item(3) = ""
                                Else
                                    MyDataTable(Bubble_2 - 1).Item(3) = Format(Betrag2, "Currency")
                                End If
                                If Betrag1 = 0 Then
                                    MyDataTable(Bubble_2).Item(3) = ""
                                Else
                                    MyDataTable(Bubble_2).Item(3) = Format(Betrag1, "Currency")
                                End If

                                X = MyDataTable(Bubble_2 - 1).Item(4).ToString

                                Betrag3 = KetteZuBetrag(X)
                                X = MyDataTable(Bubble_2).Item(4).ToString

                                Betrag4 = KetteZuBetrag(X)


                                If Betrag4 = 0 Then
                                    MyDataTable(Bubble_2 - 1).Item(4) = ""
                                Else
                                    MyDataTable(Bubble_2 - 1).Item(4) = Format(Betrag4, "Currency")
                                End If

                                If Betrag3 = 0 Then
                                    MyDataTable(Bubble_2).Item(4) = ""
                                Else
                                    MyDataTable(Bubble_2).Item(4) = Format(Betrag3, "Currency")
                                End If


                                X = MyDataTable(Bubble_2 - 1).Item(5).ToString

                                Saldo1 = KetteZuBetrag(X)
                                X = MyDataTable(Bubble_2).Item(5).ToString

                                Saldo2 = KetteZuBetrag(X)


                                MyDataTable(Bubble_2 - 1).Item(5) = Format(Saldo2, "Currency")
                                MyDataTable(Bubble_2).Item(5) = Format(Saldo1, "Currency")


                                If Saldo2 < 0 Then
                                    DataGridView1.Rows(Bubble_2 - 1).Cells(5).Style.ForeColor = Color.Red
                                Else
                                    DataGridView1.Rows(Bubble_2 - 1).Cells(5).Style.ForeColor = Color.Black
                                End If
                                If Saldo1 < 0 Then
                                    DataGridView1.Rows(Bubble_2).Cells(5).Style.ForeColor = Color.Red
                                Else
                                    DataGridView1.Rows(Bubble_2).Cells(5).Style.ForeColor = Color.Black
                                End If

                            End If
                        End If
                    Next
                Next
            End If

            ' Text sort on column 2. Text1 and Text2 are read before the comparison and written
            ' back directly. The description moves unchanged, apart from DBNull becoming an empty
            ' string.
            If SortierenDialog.RadioButton3.Checked = True Then
                ' The text pass sorts column 2 with the same loop bounds. Unlike the date pass it
                ' converts nothing, so the keys are compared exactly as stored, apart from DBNull
                ' reading as an empty string.
                For Bubble_1 = 1 To DataGridView1.RowCount
                    For Bubble_2 = 1 To DataGridView1.RowCount - 1
                        ' An empty description, including DBNull read through ToString, is the
                        ' smallest string, so ascending moves rows without text to the top.
                        ' Example: "Rent", "", "Bank" becomes "", "Rent", "Bank" at Bubble_2 = 1,
                        ' and "", "Bank", "Rent" at Bubble_2 = 2.
                        Text1 = MyDataTable(Bubble_2 - 1).Item(2).ToString
                        Text2 = MyDataTable(Bubble_2).Item(2).ToString
                        If Aufsteigend = True Then
                            ' String < follows the file's Option Compare setting. Under the
                            ' default Binary setting it orders by character code: capitals come
                            ' before lower-case letters, and accented letters come after z.
                            If Text2 < Text1 Then

                                Zeile1 = Val(MyDataTable(Bubble_2 - 1).Item(0).ToString)
                                Zeile2 = Val(MyDataTable(Bubble_2).Item(0).ToString)

                                MyDataTable(Bubble_2 - 1).Item(0) = Zeile2
                                MyDataTable(Bubble_2).Item(0) = Zeile1


                                ' The text pass does not compare the dates, yet they still pass
                                ' through Date on a swap. A text sort therefore also rewrites the
                                ' date text of every row it moves into ten characters of the
                                ' current culture's form.
                                Datum1 = MyDataTable(Bubble_2 - 1).Item(1).ToString
                                Datum2 = MyDataTable(Bubble_2).Item(1).ToString
                                MyDataTable(Bubble_2 - 1).Item(1) = Mid(Datum2, 1, 10)
                                MyDataTable(Bubble_2).Item(1) = Mid(Datum1, 1, 10)

                                MyDataTable(Bubble_2 - 1).Item(2) = Text2
                                MyDataTable(Bubble_2).Item(2) = Text1

                                ' The text pass does not compare amounts, so debit, credit and
                                ' balance are parsed only for pairs that swap.
                                X = MyDataTable(Bubble_2 - 1).Item(3).ToString
                                Betrag1 = KetteZuBetrag(X)
                                X = MyDataTable(Bubble_2).Item(3).ToString
                                Betrag2 = KetteZuBetrag(X)


                                If Betrag2 = 0 Then
                                    MyDataTable(Bubble_2 - 1).Item(3) = ""
                                Else
                                    ' Only an amount of exactly 0 becomes a blank. A very small
                                    ' non-zero amount such as 0.001 is formatted, and with a
                                    ' two-decimal currency pattern it displays as a currency zero
                                    ' rather than a blank.
                                    MyDataTable(Bubble_2 - 1).Item(3) = Format(Betrag2, "Currency")
                                End If
                                If Betrag1 = 0 Then
                                    MyDataTable(Bubble_2).Item(3) = ""
                                Else
                                    MyDataTable(Bubble_2).Item(3) = Format(Betrag1, "Currency")
                                End If

                                X = MyDataTable(Bubble_2 - 1).Item(4).ToString
                                Betrag3 = KetteZuBetrag(X)
                                X = MyDataTable(Bubble_2).Item(4).ToString

                                Betrag4 = KetteZuBetrag(X)

                                If Betrag4 = 0 Then
                                    MyDataTable(Bubble_2 - 1).Item(4) = ""
                                Else
                                    MyDataTable(Bubble_2 - 1).Item(4) = Format(Betrag4, "Currency")
                                End If

                                If Betrag3 = 0 Then
                                    MyDataTable(Bubble_2).Item(4) = ""
                                Else
                                    MyDataTable(Bubble_2).Item(4) = Format(Betrag3, "Currency")
                                End If
                                X = MyDataTable(Bubble_2 - 1).Item(5).ToString
                                Saldo1 = KetteZuBetrag(X)
                                X = MyDataTable(Bubble_2).Item(5).ToString
                                Saldo2 = KetteZuBetrag(X)


                                MyDataTable(Bubble_2 - 1).Item(5) = Format(Saldo2, "Currency")
                                MyDataTable(Bubble_2).Item(5) = Format(Saldo1, "Currency")

                                If Saldo2 < 0 Then
                                    DataGridView1.Rows(Bubble_2 - 1).Cells(5).Style.ForeColor = Color.Red
                                Else
                                    DataGridView1.Rows(Bubble_2 - 1).Cells(5).Style.ForeColor = Color.Black
                                End If
                                If Saldo1 < 0 Then
                                    DataGridView1.Rows(Bubble_2).Cells(5).Style.ForeColor = Color.Red
                                Else
                                    DataGridView1.Rows(Bubble_2).Cells(5).Style.ForeColor = Color.Black
                                End If
                            End If
                        Else
                            ' Descending puts the greatest string first. Under the default Binary
                            ' comparison lower-case initials then come before capitals. Example:
                            ' "bank", "Rent" is left as it is, while "Rent", "bank" is swapped.
                            If Text2 > Text1 Then

                                Zeile1 = Val(MyDataTable(Bubble_2 - 1).Item(0).ToString)
                                Zeile2 = Val(MyDataTable(Bubble_2).Item(0).ToString)

                                MyDataTable(Bubble_2 - 1).Item(0) = Zeile2
                                MyDataTable(Bubble_2).Item(0) = Zeile1


                                Datum1 = MyDataTable(Bubble_2 - 1).Item(1).ToString
                                Datum2 = MyDataTable(Bubble_2).Item(1).ToString
                                MyDataTable(Bubble_2 - 1).Item(1) = Mid(Datum2, 1, 10)
                                MyDataTable(Bubble_2).Item(1) = Mid(Datum1, 1, 10)

                                MyDataTable(Bubble_2 - 1).Item(2) = Text2
                                MyDataTable(Bubble_2).Item(2) = Text1

                                X = MyDataTable(Bubble_2 - 1).Item(3).ToString
                                Betrag1 = KetteZuBetrag(X)
                                X = MyDataTable(Bubble_2).Item(3).ToString
                                Betrag2 = KetteZuBetrag(X)


                                If Betrag2 = 0 Then
                                    MyDataTable(Bubble_2 - 1).Item(3) = ""
                                Else
                                    MyDataTable(Bubble_2 - 1).Item(3) = Format(Betrag2, "Currency")
                                End If
                                If Betrag1 = 0 Then
                                    MyDataTable(Bubble_2).Item(3) = ""
                                Else
                                    MyDataTable(Bubble_2).Item(3) = Format(Betrag1, "Currency")
                                End If


                                X = MyDataTable(Bubble_2 - 1).Item(4).ToString
                                Betrag3 = KetteZuBetrag(X)
                                X = MyDataTable(Bubble_2).Item(4).ToString

                                Betrag4 = KetteZuBetrag(X)


                                If Betrag4 = 0 Then
                                    MyDataTable(Bubble_2 - 1).Item(4) = ""
                                Else
                                    MyDataTable(Bubble_2 - 1).Item(4) = Format(Betrag4, "Currency")
                                End If

                                If Betrag3 = 0 Then
                                    MyDataTable(Bubble_2).Item(4) = ""
                                Else
                                    MyDataTable(Bubble_2).Item(4) = Format(Betrag3, "Currency")
                                End If


                                X = MyDataTable(Bubble_2 - 1).Item(5).ToString
                                Saldo1 = KetteZuBetrag(X)
                                X = MyDataTable(Bubble_2).Item(5).ToString
                                Saldo2 = KetteZuBetrag(X)

                                MyDataTable(Bubble_2 - 1).Item(5) = Format(Saldo2, "Currency")
                                MyDataTable(Bubble_2).Item(5) = Format(Saldo1, "Currency")

                                If Saldo2 < 0 Then
                                    DataGridView1.Rows(Bubble_2 - 1).Cells(5).Style.ForeColor = Color.Red
                                Else
                                    DataGridView1.Rows(Bubble_2 - 1).Cells(5).Style.ForeColor = Color.Black
                                End If
                                If Saldo1 < 0 Then
                                    DataGridView1.Rows(Bubble_2).Cells(5).Style.ForeColor = Color.Red
                                Else
                                    DataGridView1.Rows(Bubble_2).Cells(5).Style.ForeColor = Color.Black
                                End If
                            End If
                        End If
                    Next
                Next
            End If


            ' Debit sort on column 3. Betrag1 and Betrag2 are parsed before the comparison and
            ' reused for the write-back, so the compared value and the written value are the same
            ' Double.
            If SortierenDialog.RadioButton4.Checked = True Then
                For Bubble_1 = 1 To DataGridView1.RowCount
                    For Bubble_2 = 1 To DataGridView1.RowCount - 1
                        ' Unlike the passes above, the debit pass parses both amounts at every
                        ' step, swapped or not. KetteZuBetrag therefore runs twice per comparison,
                        ' 4,900 times per sort with 50 rows, before any calls made during swaps.
                        X = MyDataTable(Bubble_2 - 1).Item(3).ToString
                        Betrag1 = KetteZuBetrag(X)
                        X = MyDataTable(Bubble_2).Item(3).ToString
                        Betrag2 = KetteZuBetrag(X)
                        If Aufsteigend = True Then
                            ' A blank debit is compared by whatever KetteZuBetrag returns for it.
                            ' The write-back turns any zero result into a blank again.
                            If Betrag2 < Betrag1 Then

                                Zeile1 = Val(MyDataTable(Bubble_2 - 1).Item(0).ToString)
                                Zeile2 = Val(MyDataTable(Bubble_2).Item(0).ToString)

                                MyDataTable(Bubble_2 - 1).Item(0) = Zeile2
                                MyDataTable(Bubble_2).Item(0) = Zeile1


                                Datum1 = MyDataTable(Bubble_2 - 1).Item(1).ToString
                                Datum2 = MyDataTable(Bubble_2).Item(1).ToString
                                MyDataTable(Bubble_2 - 1).Item(1) = Mid(Datum2, 1, 10)
                                MyDataTable(Bubble_2).Item(1) = Mid(Datum1, 1, 10)

                                Text1 = MyDataTable(Bubble_2 - 1).Item(2).ToString
                                Text2 = MyDataTable(Bubble_2).Item(2).ToString

                                MyDataTable(Bubble_2 - 1).Item(2) = Text2
                                MyDataTable(Bubble_2).Item(2) = Text1

                                ' Example, ascending: debits 50, blank, 20. If KetteZuBetrag
                                ' returns 0 for the blank, the order becomes blank, 50, 20 at
                                ' Bubble_2 = 1, and blank, 20, 50 at Bubble_2 = 2. The blank stays
                                ' blank when it moves, because its value is 0.
                                If Betrag2 = 0 Then
                                    MyDataTable(Bubble_2 - 1).Item(3) = ""
                                Else
                                    MyDataTable(Bubble_2 - 1).Item(3) = Format(Betrag2, "Currency")
                                End If

                                If Betrag1 = 0 Then
                                    MyDataTable(Bubble_2).Item(3) = ""
                                Else
                                    MyDataTable(Bubble_2).Item(3) = Format(Betrag1, "Currency")
                                End If

                                X = MyDataTable(Bubble_2 - 1).Item(4).ToString

                                ' Credit is not the sort key in this pass, so Betrag3 and Betrag4
                                ' are parsed only when the pair swaps.
                                Betrag3 = KetteZuBetrag(X)
                                X = MyDataTable(Bubble_2).Item(4).ToString

                                Betrag4 = KetteZuBetrag(X)


                                If Betrag4 = 0 Then
                                    MyDataTable(Bubble_2 - 1).Item(4) = ""
                                Else
                                    MyDataTable(Bubble_2 - 1).Item(4) = Format(Betrag4, "Currency")
                                End If

                                If Betrag3 = 0 Then
                                    MyDataTable(Bubble_2).Item(4) = ""
                                Else
                                    MyDataTable(Bubble_2).Item(4) = Format(Betrag3, "Currency")
                                End If


                                X = MyDataTable(Bubble_2 - 1).Item(5).ToString

                                ' The debit pass does not compare balances, but they are still
                                ' parsed here. The swap has to write them back in currency form
                                ' and recolour both cells.
                                Saldo1 = KetteZuBetrag(X)
                                X = MyDataTable(Bubble_2).Item(5).ToString

                                Saldo2 = KetteZuBetrag(X)

                                MyDataTable(Bubble_2 - 1).Item(5) = Format(Saldo2, "Currency")
                                MyDataTable(Bubble_2).Item(5) = Format(Saldo1, "Currency")

                                If Saldo2 < 0 Then
                                    DataGridView1.Rows(Bubble_2 - 1).Cells(5).Style.ForeColor = Color.Red
                                Else
                                    DataGridView1.Rows(Bubble_2 - 1).Cells(5).Style.ForeColor = Color.Black
                                End If
                                If Saldo1 < 0 Then
                                    DataGridView1.Rows(Bubble_2).Cells(5).Style.ForeColor = Color.Red
                                Else
                                    DataGridView1.Rows(Bubble_2).Cells(5).Style.ForeColor = Color.Black
                                End If
                            End If
                        Else
                            ' Descending puts the largest debit first. Example: 20, 50, 30 becomes
                            ' 50, 20, 30 at Bubble_2 = 1, and 50, 30, 20 at Bubble_2 = 2. A
                            ' negative debit, if KetteZuBetrag returns one, sorts below every
                            ' blank that reads as 0.
                            If Betrag2 > Betrag1 Then

                                Zeile1 = Val(MyDataTable(Bubble_2 - 1).Item(0).ToString)
                                Zeile2 = Val(MyDataTable(Bubble_2).Item(0).ToString)

                                MyDataTable(Bubble_2 - 1).Item(0) = Zeile2
                                MyDataTable(Bubble_2).Item(0) = Zeile1


                                Datum1 = MyDataTable(Bubble_2 - 1).Item(1).ToString
                                Datum2 = MyDataTable(Bubble_2).Item(1).ToString
                                MyDataTable(Bubble_2 - 1).Item(1) = Mid(Datum2, 1, 10)
                                MyDataTable(Bubble_2).Item(1) = Mid(Datum1, 1, 10)

                                Text1 = MyDataTable(Bubble_2 - 1).Item(2).ToString
                                Text2 = MyDataTable(Bubble_2).Item(2).ToString

                                MyDataTable(Bubble_2 - 1).Item(2) = Text2
                                MyDataTable(Bubble_2).Item(2) = Text1

                                If Betrag2 = 0 Then
                                    MyDataTable(Bubble_2 - 1).Item(3) = ""
                                Else
                                    MyDataTable(Bubble_2 - 1).Item(3) = Format(Betrag2, "Currency")
                                End If
                                If Betrag1 = 0 Then
                                    MyDataTable(Bubble_2).Item(3) = ""
                                Else
                                    MyDataTable(Bubble_2).Item(3) = Format(Betrag1, "Currency")
                                End If

                                X = MyDataTable(Bubble_2 - 1).Item(4).ToString

                                Betrag3 = KetteZuBetrag(X)
                                X = MyDataTable(Bubble_2).Item(4).ToString

                                Betrag4 = KetteZuBetrag(X)

                                If Betrag4 = 0 Then
                                    MyDataTable(Bubble_2 - 1).Item(4) = ""
                                Else
                                    MyDataTable(Bubble_2 - 1).Item(4) = Format(Betrag4, "Currency")
                                End If

                                If Betrag3 = 0 Then
                                    MyDataTable(Bubble_2).Item(4) = ""
                                Else
                                    MyDataTable(Bubble_2).Item(4) = Format(Betrag3, "Currency")
                                End If

                                X = MyDataTable(Bubble_2 - 1).Item(5).ToString

                                Saldo1 = KetteZuBetrag(X)
                                X = MyDataTable(Bubble_2).Item(5).ToString

                                Saldo2 = KetteZuBetrag(X)

                                MyDataTable(Bubble_2 - 1).Item(5) = Format(Saldo2, "Currency")
                                MyDataTable(Bubble_2).Item(5) = Format(Saldo1, "Currency")

                                If Saldo2 < 0 Then
                                    DataGridView1.Rows(Bubble_2 - 1).Cells(5).Style.ForeColor = Color.Red
                                Else
                                    DataGridView1.Rows(Bubble_2 - 1).Cells(5).Style.ForeColor = Color.Black
                                End If
                                If Saldo1 < 0 Then
                                    DataGridView1.Rows(Bubble_2).Cells(5).Style.ForeColor = Color.Red
                                Else
                                    DataGridView1.Rows(Bubble_2).Cells(5).Style.ForeColor = Color.Black
                                End If
                            End If
                        End If
                    Next
                Next
            End If


            ' Credit sort on column 4, built like the debit block. Betrag3 and Betrag4 are parsed
            ' once before the comparison and reused for the write-back, while the debit column is
            ' parsed only for pairs that are swapped.
            If SortierenDialog.RadioButton5.Checked = True Then
                For Bubble_1 = 1 To DataGridView1.RowCount
                    For Bubble_2 = 1 To DataGridView1.RowCount - 1

                        X = MyDataTable(Bubble_2 - 1).Item(4).ToString
                        Betrag3 = KetteZuBetrag(X)
                        X = MyDataTable(Bubble_2).Item(4).ToString
                        Betrag4 = KetteZuBetrag(X)
                        If Aufsteigend = True Then
                            ' Example, ascending by credit: 100, 40, 70 becomes 40, 100, 70 at
                            ' Bubble_2 = 1, and 40, 70, 100 at Bubble_2 = 2. Equal credits keep
                            ' the order the earlier passes gave them.
                            If Betrag4 < Betrag3 Then

                                Zeile1 = Val(MyDataTable(Bubble_2 - 1).Item(0).ToString)
                                Zeile2 = Val(MyDataTable(Bubble_2).Item(0).ToString)

                                MyDataTable(Bubble_2 - 1).Item(0) = Zeile2
                                MyDataTable(Bubble_2).Item(0) = Zeile1


                                Datum1 = MyDataTable(Bubble_2 - 1).Item(1).ToString
                                Datum2 = MyDataTable(Bubble_2).Item(1).ToString
                                MyDataTable(Bubble_2 - 1).Item(1) = Mid(Datum2, 1, 10)
                                MyDataTable(Bubble_2).Item(1) = Mid(Datum1, 1, 10)

                                Text1 = MyDataTable(Bubble_2 - 1).Item(2).ToString
                                Text2 = MyDataTable(Bubble_2).Item(2).ToString

                                MyDataTable(Bubble_2 - 1).Item(2) = Text2
                                MyDataTable(Bubble_2).Item(2) = Text1

                                ' The debit column is not the key of this pass. Its two values are
                                ' read and parsed only here, after the credit comparison has
                                ' chosen to swap.
                                X = MyDataTable(Bubble_2 - 1).Item(3).ToString
                                Betrag1 = KetteZuBetrag(X)
                                X = MyDataTable(Bubble_2).Item(3).ToString
                                Betrag2 = KetteZuBetrag(X)

                                If Betrag2 = 0 Then
                                    MyDataTable(Bubble_2 - 1).Item(3) = ""
                                Else
                                    MyDataTable(Bubble_2 - 1).Item(3) = Format(Betrag2, "Currency")
                                End If
                                If Betrag1 = 0 Then
                                    MyDataTable(Bubble_2).Item(3) = ""
                                Else
                                    MyDataTable(Bubble_2).Item(3) = Format(Betrag1, "Currency")
                                End If

                                ' Betrag4 is the later row's credit taken for the comparison. It
                                ' goes to the earlier row, and a zero becomes a blank as in every
                                ' swap.
                                If Betrag4 = 0 Then
                                    MyDataTable(Bubble_2 - 1).Item(4) = ""
                                Else
                                    MyDataTable(Bubble_2 - 1).Item(4) = Format(Betrag4, "Currency")
                                End If

                                If Betrag3 = 0 Then
                                    MyDataTable(Bubble_2).Item(4) = ""
                                Else
                                    MyDataTable(Bubble_2).Item(4) = Format(Betrag3, "Currency")
                                End If

                                X = MyDataTable(Bubble_2 - 1).Item(5).ToString

                                Saldo1 = KetteZuBetrag(X)
                                X = MyDataTable(Bubble_2).Item(5).ToString

                                Saldo2 = KetteZuBetrag(X)

                                MyDataTable(Bubble_2 - 1).Item(5) = Format(Saldo2, "Currency")
                                MyDataTable(Bubble_2).Item(5) = Format(Saldo1, "Currency")

                                If Saldo2 < 0 Then
                                    DataGridView1.Rows(Bubble_2 - 1).Cells(5).Style.ForeColor = Color.Red
                                Else
                                    DataGridView1.Rows(Bubble_2 - 1).Cells(5).Style.ForeColor = Color.Black
                                End If
                                If Saldo1 < 0 Then
                                    DataGridView1.Rows(Bubble_2).Cells(5).Style.ForeColor = Color.Red
                                Else
                                    DataGridView1.Rows(Bubble_2).Cells(5).Style.ForeColor = Color.Black
                                End If
                            End If
                        Else
                            ' Descending puts the largest credit first. A pair with equal credits,
                            ' such as two blanks that both read as 0, is not swapped.
                            If Betrag4 > Betrag3 Then

                                Zeile1 = Val(MyDataTable(Bubble_2 - 1).Item(0).ToString)
                                Zeile2 = Val(MyDataTable(Bubble_2).Item(0).ToString)

                                MyDataTable(Bubble_2 - 1).Item(0) = Zeile2
                                MyDataTable(Bubble_2).Item(0) = Zeile1


                                Datum1 = MyDataTable(Bubble_2 - 1).Item(1).ToString
                                Datum2 = MyDataTable(Bubble_2).Item(1).ToString
                                MyDataTable(Bubble_2 - 1).Item(1) = Mid(Datum2, 1, 10)
                                MyDataTable(Bubble_2).Item(1) = Mid(Datum1, 1, 10)

                                Text1 = MyDataTable(Bubble_2 - 1).Item(2).ToString
                                Text2 = MyDataTable(Bubble_2).Item(2).ToString

                                MyDataTable(Bubble_2 - 1).Item(2) = Text2
                                MyDataTable(Bubble_2).Item(2) = Text1

                                X = MyDataTable(Bubble_2 - 1).Item(3).ToString
                                Betrag1 = KetteZuBetrag(X)
                                X = MyDataTable(Bubble_2).Item(3).ToString
                                Betrag2 = KetteZuBetrag(X)

                                If Betrag2 = 0 Then
                                    MyDataTable(Bubble_2 - 1).Item(3) = ""
                                Else
                                    MyDataTable(Bubble_2 - 1).Item(3) = Format(Betrag2, "Currency")
                                End If
                                If Betrag1 = 0 Then
                                    MyDataTable(Bubble_2).Item(3) = ""
                                Else
                                    MyDataTable(Bubble_2).Item(3) = Format(Betrag1, "Currency")
                                End If

                                If Betrag4 = 0 Then
                                    MyDataTable(Bubble_2 - 1).Item(4) = ""
                                Else
                                    MyDataTable(Bubble_2 - 1).Item(4) = Format(Betrag4, "Currency")
                                End If

                                If Betrag3 = 0 Then
                                    MyDataTable(Bubble_2).Item(4) = ""
                                Else
                                    MyDataTable(Bubble_2).Item(4) = Format(Betrag3, "Currency")
                                End If

                                X = MyDataTable(Bubble_2 - 1).Item(5).ToString

                                Saldo1 = KetteZuBetrag(X)
                                X = MyDataTable(Bubble_2).Item(5).ToString

                                Saldo2 = KetteZuBetrag(X)

                                MyDataTable(Bubble_2 - 1).Item(5) = Format(Saldo2, "Currency")
                                MyDataTable(Bubble_2).Item(5) = Format(Saldo1, "Currency")

                                If Saldo2 < 0 Then
                                    DataGridView1.Rows(Bubble_2 - 1).Cells(5).Style.ForeColor = Color.Red
                                Else
                                    DataGridView1.Rows(Bubble_2 - 1).Cells(5).Style.ForeColor = Color.Black
                                End If
                                If Saldo1 < 0 Then
                                    DataGridView1.Rows(Bubble_2).Cells(5).Style.ForeColor = Color.Red
                                Else
                                    DataGridView1.Rows(Bubble_2).Cells(5).Style.ForeColor = Color.Black
                                End If
                            End If
                        End If
                    Next
                Next
            End If

            ' Balance sort on column 5. Saldo1 and Saldo2 are parsed before the comparison and
            ' written back as they were parsed.
            If SortierenDialog.RadioButton6.Checked = True Then
                For Bubble_1 = 1 To DataGridView1.RowCount
                    For Bubble_2 = 1 To DataGridView1.RowCount - 1
                        ' The balance pass parses the stored balance text of both rows at every
                        ' step. The same two values are the sort key and, when the pair swaps, the
                        ' basis for both colours.
                        X = MyDataTable(Bubble_2 - 1).Item(5).ToString
                        Saldo1 = KetteZuBetrag(X)
                        X = MyDataTable(Bubble_2).Item(5).ToString
                        Saldo2 = KetteZuBetrag(X)
                        If Aufsteigend = True Then
                            ' Example, ascending: balances 10, -5, 0 become -5, 10, 0 at Bubble_2
                            ' = 1, and -5, 0, 10 at Bubble_2 = 2. After these swaps the row
                            ' holding -5 has a red balance and the other two are black.
                            If Saldo2 < Saldo1 Then

                                ' In the balance pass the entry number, date, text, debit and
                                ' credit all follow the key. The entry number is read only here,
                                ' after the balance comparison.
                                Zeile1 = Val(MyDataTable(Bubble_2 - 1).Item(0).ToString)
                                Zeile2 = Val(MyDataTable(Bubble_2).Item(0).ToString)

                                MyDataTable(Bubble_2 - 1).Item(0) = Zeile2
                                MyDataTable(Bubble_2).Item(0) = Zeile1


                                Datum1 = MyDataTable(Bubble_2 - 1).Item(1).ToString
                                Datum2 = MyDataTable(Bubble_2).Item(1).ToString
                                MyDataTable(Bubble_2 - 1).Item(1) = Mid(Datum2, 1, 10)
                                MyDataTable(Bubble_2).Item(1) = Mid(Datum1, 1, 10)

                                Text1 = MyDataTable(Bubble_2 - 1).Item(2).ToString
                                Text2 = MyDataTable(Bubble_2).Item(2).ToString

                                MyDataTable(Bubble_2 - 1).Item(2) = Text2
                                MyDataTable(Bubble_2).Item(2) = Text1

                                X = MyDataTable(Bubble_2 - 1).Item(3).ToString
                                Betrag1 = KetteZuBetrag(X)
                                X = MyDataTable(Bubble_2).Item(3).ToString
                                Betrag2 = KetteZuBetrag(X)

                                If Betrag2 = 0 Then
                                    MyDataTable(Bubble_2 - 1).Item(3) = ""
                                Else
                                    MyDataTable(Bubble_2 - 1).Item(3) = Format(Betrag2, "Currency")
                                End If
                                If Betrag1 = 0 Then
                                    MyDataTable(Bubble_2).Item(3) = ""
                                Else
                                    MyDataTable(Bubble_2).Item(3) = Format(Betrag1, "Currency")
                                End If

                                X = MyDataTable(Bubble_2 - 1).Item(4).ToString

                                Betrag3 = KetteZuBetrag(X)
                                X = MyDataTable(Bubble_2).Item(4).ToString

                                Betrag4 = KetteZuBetrag(X)


                                If Betrag4 = 0 Then
                                    MyDataTable(Bubble_2 - 1).Item(4) = ""
                                Else
                                    MyDataTable(Bubble_2 - 1).Item(4) = Format(Betrag4, "Currency")
                                End If

                                If Betrag3 = 0 Then
                                    MyDataTable(Bubble_2).Item(4) = ""
                                Else
                                    MyDataTable(Bubble_2).Item(4) = Format(Betrag3, "Currency")
                                End If

                                MyDataTable(Bubble_2 - 1).Item(5) = Format(Saldo2, "Currency")
                                MyDataTable(Bubble_2).Item(5) = Format(Saldo1, "Currency")

                                ' The colour test uses the sort keys themselves, so after this
                                ' swap the red cells are exactly the negative keys just moved.
                                If Saldo2 < 0 Then
                                    DataGridView1.Rows(Bubble_2 - 1).Cells(5).Style.ForeColor = Color.Red
                                Else
                                    DataGridView1.Rows(Bubble_2 - 1).Cells(5).Style.ForeColor = Color.Black
                                End If
                                If Saldo1 < 0 Then
                                    DataGridView1.Rows(Bubble_2).Cells(5).Style.ForeColor = Color.Red
                                Else
                                    DataGridView1.Rows(Bubble_2).Cells(5).Style.ForeColor = Color.Black
                                End If
                            End If
                        Else
                            ' Descending puts the highest balance first, so negative balances
                            ' collect at the bottom. Example: -5, 10, 0 becomes 10, -5, 0 at
                            ' Bubble_2 = 1, and 10, 0, -5 at Bubble_2 = 2.
                            If Saldo2 > Saldo1 Then

                                Zeile1 = Val(MyDataTable(Bubble_2 - 1).Item(0).ToString)
                                Zeile2 = Val(MyDataTable(Bubble_2).Item(0).ToString)

                                MyDataTable(Bubble_2 - 1).Item(0) = Zeile2
                                MyDataTable(Bubble_2).Item(0) = Zeile1


                                Datum1 = MyDataTable(Bubble_2 - 1).Item(1).ToString
                                Datum2 = MyDataTable(Bubble_2).Item(1).ToString
                                MyDataTable(Bubble_2 - 1).Item(1) = Mid(Datum2, 1, 10)
                                MyDataTable(Bubble_2).Item(1) = Mid(Datum1, 1, 10)

                                Text1 = MyDataTable(Bubble_2 - 1).Item(2).ToString
                                Text2 = MyDataTable(Bubble_2).Item(2).ToString

                                MyDataTable(Bubble_2 - 1).Item(2) = Text2
                                MyDataTable(Bubble_2).Item(2) = Text1

                                ' Debit and credit of the pair are parsed only now, after the
                                ' balance comparison has decided to swap.
                                X = MyDataTable(Bubble_2 - 1).Item(3).ToString
                                Betrag1 = KetteZuBetrag(X)
                                X = MyDataTable(Bubble_2).Item(3).ToString
                                Betrag2 = KetteZuBetrag(X)


                                If Betrag2 = 0 Then
                                    MyDataTable(Bubble_2 - 1).Item(3) = ""
                                Else
                                    MyDataTable(Bubble_2 - 1).Item(3) = Format(Betrag2, "Currency")
                                End If
                                If Betrag1 = 0 Then
                                    MyDataTable(Bubble_2).Item(3) = ""
                                Else
                                    MyDataTable(Bubble_2).Item(3) = Format(Betrag1, "Currency")
                                End If

                                X = MyDataTable(Bubble_2 - 1).Item(4).ToString

                                Betrag3 = KetteZuBetrag(X)
                                X = MyDataTable(Bubble_2).Item(4).ToString

                                Betrag4 = KetteZuBetrag(X)

                                If Betrag4 = 0 Then
                                    MyDataTable(Bubble_2 - 1).Item(4) = ""
                                Else
                                    MyDataTable(Bubble_2 - 1).Item(4) = Format(Betrag4, "Currency")
                                End If

                                If Betrag3 = 0 Then
                                    MyDataTable(Bubble_2).Item(4) = ""
                                Else
                                    MyDataTable(Bubble_2).Item(4) = Format(Betrag3, "Currency")
                                End If


                                MyDataTable(Bubble_2 - 1).Item(5) = Format(Saldo2, "Currency")
                                MyDataTable(Bubble_2).Item(5) = Format(Saldo1, "Currency")

                                If Saldo2 < 0 Then
                                    DataGridView1.Rows(Bubble_2 - 1).Cells(5).Style.ForeColor = Color.Red
                                Else
                                    DataGridView1.Rows(Bubble_2 - 1).Cells(5).Style.ForeColor = Color.Black
                                End If
                                If Saldo1 < 0 Then
                                    DataGridView1.Rows(Bubble_2).Cells(5).Style.ForeColor = Color.Red
                                Else
                                    DataGridView1.Rows(Bubble_2).Cells(5).Style.ForeColor = Color.Black
                                End If
                            End If
                        End If
                    Next
                Next
            End If

            ' This pass runs after the first round of the chosen column sort. Pairs are swapped
            ' only when they are strictly out of order, so the sort is stable. With the date
            ' button set, this is an entry-number sort, so the numbers order rows with equal
            ' dates. The direction again follows Aufsteigend.
            If Durchgang = 1 Then
            ' With the date button the tie-breaker is the entry number. Example, ascending: rows
            ' (2 March, 5), (1 March, 7), (2 March, 3). Round one's date sort gives (1 March, 7),
            ' (2 March, 5), (2 March, 3). This pass gives (2 March, 3), (2 March, 5), (1 March,
            ' 7). Round two's date sort gives (1 March, 7), (2 March, 3), (2 March, 5).
            If SortierenDialog.RadioButton2.Checked = True Then
                ' This pass scans DataGridView1.RowCount rows like the sort passes, so the
                ' tie-breaker covers exactly the rows the chosen sort covered.
                For Bubble_1 = 1 To DataGridView1.RowCount
                    For Bubble_2 = 1 To DataGridView1.RowCount - 1
                        ' Both entry numbers go through Val into Integer at every step, as in the
                        ' first block, so the same rounding applies to the tie-breaker.
                        Zeile1 = Val(MyDataTable(Bubble_2 - 1).Item(0).ToString)
                        Zeile2 = Val(MyDataTable(Bubble_2).Item(0).ToString)
                        If Aufsteigend = True Then
                            ' Rows with equal entry numbers, including rows whose numbers both
                            ' read as 0, stay in the order the date sort left them.
                            If Zeile2 < Zeile1 Then

                                ' Same swap as the entry-number block at the top. This time it
                                ' runs as the last sort, so its order is the one the user sees.
                                MyDataTable(Bubble_2 - 1).Item(0) = Zeile2
                                MyDataTable(Bubble_2).Item(0) = Zeile1


                                Datum1 = MyDataTable(Bubble_2 - 1).Item(1).ToString
                                Datum2 = MyDataTable(Bubble_2).Item(1).ToString
                                MyDataTable(Bubble_2 - 1).Item(1) = Mid(Datum2, 1, 10)
                                MyDataTable(Bubble_2).Item(1) = Mid(Datum1, 1, 10)

                                Text1 = MyDataTable(Bubble_2 - 1).Item(2).ToString
                                Text2 = MyDataTable(Bubble_2).Item(2).ToString

                                MyDataTable(Bubble_2 - 1).Item(2) = Text2
                                MyDataTable(Bubble_2).Item(2) = Text1


                                X = MyDataTable(Bubble_2 - 1).Item(3).ToString

                                Betrag1 = KetteZuBetrag(X)
                                X = MyDataTable(Bubble_2).Item(3).ToString

                                Betrag2 = KetteZuBetrag(X)


                                If Betrag2 = 0 Then
                                    MyDataTable(Bubble_2 - 1).Item(3) = ""
                                Else
                                    MyDataTable(Bubble_2 - 1).Item(3) = Format(Betrag2, "Currency")
                                End If
                                If Betrag1 = 0 Then
                                    MyDataTable(Bubble_2).Item(3) = ""
                                Else
                                    MyDataTable(Bubble_2).Item(3) = Format(Betrag1, "Currency")
                                End If

                                X = MyDataTable(Bubble_2 - 1).Item(4).ToString

                                Betrag3 = KetteZuBetrag(X)
                                X = MyDataTable(Bubble_2).Item(4).ToString

                                Betrag4 = KetteZuBetrag(X)


                                If Betrag4 = 0 Then
                                    MyDataTable(Bubble_2 - 1).Item(4) = ""
                                Else
                                    MyDataTable(Bubble_2 - 1).Item(4) = Format(Betrag4, "Currency")
                                End If

                                If Betrag3 = 0 Then
                                    MyDataTable(Bubble_2).Item(4) = ""
                                Else
                                    MyDataTable(Bubble_2).Item(4) = Format(Betrag3, "Currency")
                                End If


                                X = MyDataTable(Bubble_2 - 1).Item(5).ToString

                                Saldo1 = KetteZuBetrag(X)
                                X = MyDataTable(Bubble_2).Item(5).ToString

                                Saldo2 = KetteZuBetrag(X)


                                MyDataTable(Bubble_2 - 1).Item(5) = Format(Saldo2, "Currency")
                                MyDataTable(Bubble_2).Item(5) = Format(Saldo1, "Currency")

                                ' The tie-breaker swap recolours its pair like every other swap,
                                ' so a balance cell moved by this pass also gets its colour from
                                ' its new value.
                                If Saldo2 < 0 Then
                                    DataGridView1.Rows(Bubble_2 - 1).Cells(5).Style.ForeColor = Color.Red
                                Else
                                    DataGridView1.Rows(Bubble_2 - 1).Cells(5).Style.ForeColor = Color.Black
                                End If
                                If Saldo1 < 0 Then
                                    DataGridView1.Rows(Bubble_2).Cells(5).Style.ForeColor = Color.Red
                                Else
                                    DataGridView1.Rows(Bubble_2).Cells(5).Style.ForeColor = Color.Black
                                End If

                            End If
                        Else
                            ' Descending, the tie-breaker also runs from the highest entry number
                            ' down. Once round two has sorted the dates again, rows that share a
                            ' date end with their largest entry number first.
                            If Zeile2 > Zeile1 Then

                                MyDataTable(Bubble_2 - 1).Item(0) = Zeile2
                                MyDataTable(Bubble_2).Item(0) = Zeile1


                                Datum1 = MyDataTable(Bubble_2 - 1).Item(1).ToString
                                Datum2 = MyDataTable(Bubble_2).Item(1).ToString
                                MyDataTable(Bubble_2 - 1).Item(1) = Mid(Datum2, 1, 10)
                                MyDataTable(Bubble_2).Item(1) = Mid(Datum1, 1, 10)

                                Text1 = MyDataTable(Bubble_2 - 1).Item(2).ToString
                                Text2 = MyDataTable(Bubble_2).Item(2).ToString

                                MyDataTable(Bubble_2 - 1).Item(2) = Text2
                                MyDataTable(Bubble_2).Item(2) = Text1


                                X = MyDataTable(Bubble_2 - 1).Item(3).ToString

                                Betrag1 = KetteZuBetrag(X)
                                X = MyDataTable(Bubble_2).Item(3).ToString

                                Betrag2 = KetteZuBetrag(X)


                                If Betrag2 = 0 Then
                                    MyDataTable(Bubble_2 - 1).Item(3) = ""
                                Else
                                    MyDataTable(Bubble_2 - 1).Item(3) = Format(Betrag2, "Currency")
                                End If
                                If Betrag1 = 0 Then
                                    MyDataTable(Bubble_2).Item(3) = ""
                                Else
                                    MyDataTable(Bubble_2).Item(3) = Format(Betrag1, "Currency")
                                End If

                                X = MyDataTable(Bubble_2 - 1).Item(4).ToString

                                Betrag3 = KetteZuBetrag(X)
                                X = MyDataTable(Bubble_2).Item(4).ToString

                                Betrag4 = KetteZuBetrag(X)


                                If Betrag4 = 0 Then
                                    MyDataTable(Bubble_2 - 1).Item(4) = ""
                                Else
                                    MyDataTable(Bubble_2 - 1).Item(4) = Format(Betrag4, "Currency")
                                End If

                                If Betrag3 = 0 Then
                                    MyDataTable(Bubble_2).Item(4) = ""
                                Else
                                    MyDataTable(Bubble_2).Item(4) = Format(Betrag3, "Currency")
                                End If


                                X = MyDataTable(Bubble_2 - 1).Item(5).ToString

                                Saldo1 = KetteZuBetrag(X)
                                X = MyDataTable(Bubble_2).Item(5).ToString

                                Saldo2 = KetteZuBetrag(X)


                                MyDataTable(Bubble_2 - 1).Item(5) = Format(Saldo2, "Currency")
                                MyDataTable(Bubble_2).Item(5) = Format(Saldo1, "Currency")

                                If Saldo2 < 0 Then
                                    DataGridView1.Rows(Bubble_2 - 1).Cells(5).Style.ForeColor = Color.Red
                                Else
                                    DataGridView1.Rows(Bubble_2 - 1).Cells(5).Style.ForeColor = Color.Black
                                End If
                                If Saldo1 < 0 Then
                                    DataGridView1.Rows(Bubble_2).Cells(5).Style.ForeColor = Color.Red
                                Else
                                    DataGridView1.Rows(Bubble_2).Cells(5).Style.ForeColor = Color.Black
                                End If

                            End If
                        End If
                    Next
                Next
            Else

                ' This pass is reached for every choice other than the date button, including
                ' entry number and no choice at all. The dates then order the rows that tie on
                ' the chosen column. Example, ascending by debit: rows (1 March, 50), (28
                ' February, 50), (1 March, 20) end as (1 March, 20), (28 February, 50), (1 March,
                ' 50).
                For Bubble_1 = 1 To DataGridView1.RowCount
                    ' With none of the six sort buttons checked, this date sort is the only
                    ' reordering in the call, because round two then finds no block to run.
                    For Bubble_2 = 1 To DataGridView1.RowCount - 1
                        ' As in the date block, Datum1 and Datum2 are read before the comparison
                        ' and reused in the swap. Every moved row goes through the same conversion
                        ' to Date and back.
                        Datum1 = MyDataTable(Bubble_2 - 1).Item(1).ToString
                        Datum2 = MyDataTable(Bubble_2).Item(1).ToString
                        If Aufsteigend = True Then
                            ' A pair with equal dates is left as it is. Rows that tie on both the
                            ' chosen column and the date therefore keep the order they had before
                            ' the call, because all three sorts in the call are stable.
                            If Datum2 < Datum1 Then

                                Zeile1 = Val(MyDataTable(Bubble_2 - 1).Item(0).ToString)
                                Zeile2 = Val(MyDataTable(Bubble_2).Item(0).ToString)

                                MyDataTable(Bubble_2 - 1).Item(0) = Zeile2
                                MyDataTable(Bubble_2).Item(0) = Zeile1
                                ' This pass rewrites the date of every pair it moves as
                                ' ten-character text. In the default path, a time of day in the
                                ' date column is therefore dropped for every row this pass moves.
                                MyDataTable(Bubble_2 - 1).Item(1) = Mid(Datum2, 1, 10)
                                MyDataTable(Bubble_2).Item(1) = Mid(Datum1, 1, 10)

                                Text1 = MyDataTable(Bubble_2 - 1).Item(2).ToString
                                Text2 = MyDataTable(Bubble_2).Item(2).ToString

                                MyDataTable(Bubble_2 - 1).Item(2) = Text2
                                MyDataTable(Bubble_2).Item(2) = Text1


                                X = MyDataTable(Bubble_2 - 1).Item(3).ToString

                                Betrag1 = KetteZuBetrag(X)
                                X = MyDataTable(Bubble_2).Item(3).ToString

                                Betrag2 = KetteZuBetrag(X)

                                If Betrag2 = 0 Then
                                    MyDataTable(Bubble_2 - 1).Item(3) = ""
                                Else
                                    MyDataTable(Bubble_2 - 1).Item(3) = Format(Betrag2, "Currency")
                                End If
                                If Betrag1 = 0 Then
                                    MyDataTable(Bubble_2).Item(3) = ""
                                Else
                                    MyDataTable(Bubble_2).Item(3) = Format(Betrag1, "Currency")
                                End If

                                X = MyDataTable(Bubble_2 - 1).Item(4).ToString

                                Betrag3 = KetteZuBetrag(X)
                                X = MyDataTable(Bubble_2).Item(4).ToString

                                Betrag4 = KetteZuBetrag(X)


                                If Betrag4 = 0 Then
                                    MyDataTable(Bubble_2 - 1).Item(4) = ""
                                Else
                                    MyDataTable(Bubble_2 - 1).Item(4) = Format(Betrag4, "Currency")
                                End If

                                If Betrag3 = 0 Then
                                    MyDataTable(Bubble_2).Item(4) = ""
                                Else
                                    MyDataTable(Bubble_2).Item(4) = Format(Betrag3, "Currency")
                                End If

                                X = MyDataTable(Bubble_2 - 1).Item(5).ToString

                                Saldo1 = KetteZuBetrag(X)
                                X = MyDataTable(Bubble_2).Item(5).ToString

                                Saldo2 = KetteZuBetrag(X)


                                MyDataTable(Bubble_2 - 1).Item(5) = Format(Saldo2, "Currency")
                                MyDataTable(Bubble_2).Item(5) = Format(Saldo1, "Currency")

                                If Saldo2 < 0 Then
                                    DataGridView1.Rows(Bubble_2 - 1).Cells(5).Style.ForeColor = Color.Red
                                Else
                                    DataGridView1.Rows(Bubble_2 - 1).Cells(5).Style.ForeColor = Color.Black
                                End If
                                If Saldo1 < 0 Then
                                    DataGridView1.Rows(Bubble_2).Cells(5).Style.ForeColor = Color.Red
                                Else
                                    DataGridView1.Rows(Bubble_2).Cells(5).Style.ForeColor = Color.Black
                                End If
                            End If
                        Else
                            ' Descending, rows that tie on the chosen column end with the latest
                            ' date first after round two. Example, descending by credit: (1 March,
                            ' 30), (5 March, 30) ends as (5 March, 30), (1 March, 30).
                            If Datum2 > Datum1 Then

                                Zeile1 = Val(MyDataTable(Bubble_2 - 1).Item(0).ToString)
                                Zeile2 = Val(MyDataTable(Bubble_2).Item(0).ToString)

                                MyDataTable(Bubble_2 - 1).Item(0) = Zeile2
                                MyDataTable(Bubble_2).Item(0) = Zeile1

                                MyDataTable(Bubble_2 - 1).Item(1) = Mid(Datum2, 1, 10)
                                MyDataTable(Bubble_2).Item(1) = Mid(Datum1, 1, 10)

                                Text1 = MyDataTable(Bubble_2 - 1).Item(2).ToString
                                Text2 = MyDataTable(Bubble_2).Item(2).ToString

                                MyDataTable(Bubble_2 - 1).Item(2) = Text2
                                MyDataTable(Bubble_2).Item(2) = Text1


                                X = MyDataTable(Bubble_2 - 1).Item(3).ToString

                                Betrag1 = KetteZuBetrag(X)
                                X = MyDataTable(Bubble_2).Item(3).ToString

                                Betrag2 = KetteZuBetrag(X)


                                If Betrag2 = 0 Then
                                    MyDataTable(Bubble_2 - 1).Item(3) = ""
                                Else
                                    MyDataTable(Bubble_2 - 1).Item(3) = Format(Betrag2, "Currency")
                                End If
                                If Betrag1 = 0 Then
                                    MyDataTable(Bubble_2).Item(3) = ""
                                Else
                                    MyDataTable(Bubble_2).Item(3) = Format(Betrag1, "Currency")
                                End If

                                X = MyDataTable(Bubble_2 - 1).Item(4).ToString

                                Betrag3 = KetteZuBetrag(X)
                                X = MyDataTable(Bubble_2).Item(4).ToString

                                Betrag4 = KetteZuBetrag(X)


                                If Betrag4 = 0 Then
                                    MyDataTable(Bubble_2 - 1).Item(4) = ""
                                Else
                                    MyDataTable(Bubble_2 - 1).Item(4) = Format(Betrag4, "Currency")
                                End If

                                If Betrag3 = 0 Then
                                    MyDataTable(Bubble_2).Item(4) = ""
                                Else
                                    MyDataTable(Bubble_2).Item(4) = Format(Betrag3, "Currency")
                                End If


                                X = MyDataTable(Bubble_2 - 1).Item(5).ToString

                                Saldo1 = KetteZuBetrag(X)
                                X = MyDataTable(Bubble_2).Item(5).ToString

                                Saldo2 = KetteZuBetrag(X)


                                MyDataTable(Bubble_2 - 1).Item(5) = Format(Saldo2, "Currency")
                                MyDataTable(Bubble_2).Item(5) = Format(Saldo1, "Currency")


                                If Saldo2 < 0 Then
                                    ' This is the last colouring in the tie-breaker. Round two
                                    ' then runs the chosen column's block again, and only the
                                    ' pairs that block swaps are recoloured after this.
                                    DataGridView1.Rows(Bubble_2 - 1).Cells(5).Style.ForeColor = Color.Red
                                Else
                                    DataGridView1.Rows(Bubble_2 - 1).Cells(5).Style.ForeColor = Color.Black
                                End If
                                If Saldo1 < 0 Then
                                    DataGridView1.Rows(Bubble_2).Cells(5).Style.ForeColor = Color.Red
                                Else
                                    DataGridView1.Rows(Bubble_2).Cells(5).Style.ForeColor = Color.Black
                                End If

                            End If
                        End If
                    Next
                Next
            End If
            End If
            Next

        End If
    End Sub



End Class

' Prints MyDataTable as a six-column table, one row per line, picking rows by the checked
' DruckenDialog option: an account-number, date or amount range, a "*" search term, selected grid
' rows, or all rows. PrintPage runs once per page; Anfang, kept outside the handler, holds the
' 1-based row where the next page starts, and Seiten counts page breaks. Each cell passes through
' Label1, whose pixel width places the text and whose font and colour style it. Once the line
' position passes the bottom limit, the next row goes into Anfang and another page is requested.
Partial Public Class Hauptfenster
    Inherits System.Windows.Forms.Form

    'Drucken
    Private Sub PrintDocument1_PrintPage(sender As Object, e As Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage
        ' Each call brings the Graphics for the page being printed. Positions given to DrawString
        ' are read in this Graphics' page unit, which is switched to millimetres before anything
        ' is drawn.
        Dim g As Graphics = e.Graphics
        ' Top of the current line in whole millimetres; it only grows during a page and is not
        ' kept from one page to the next.
        Dim YPos As Integer
        Dim XPos As Integer
        ' Scratch text with two jobs: the string form of Label1.Font that the parsing steps cut
        ' apart, and, in the search and amount modes, the cell text being tested. Each use
        ' overwrites the previous one.
        Dim TextArbeit As String '-für Text
        ' Whole number taken from Label1's pixel height; it serves as the printed font size, in
        ' the unit parsed from the font text, and halved as the line spacing in millimetres.
        Dim Schriftgröße As Integer
        Dim Einheit As Integer
        Dim Zeichensatz As Integer
        ' NameF through endeF hold the 1-based positions InStr reports for the keys of the font
        ' text, or 0 when a key is absent; each cut below is measured from these positions.
        Dim NameF As Integer
        Dim SizeF As Integer
        Dim UnitF As Integer
        Dim GdiCharSetF As Integer
        Dim GdiVerticalFontF As Integer
        Dim endeF As Integer
        ' Only the family name is taken from Label1's font, and every DrawString call asks for
        ' FontStyle.Regular, so a bold or italic label still prints in the regular style.
        Dim Pnamef As String
        Dim Psizef As String
        Dim Kommastelle As Integer
        ' Single that receives KetteZuBetrag's result for a cell; the three amount modes compare
        ' it with their bounds, and the last column tests its sign.
        Dim Ganzbetrag As Single
        Dim Vertikalschrift As Boolean
        ' Read once per page, so every cell and line on a page shares one font size and one line
        ' spacing.
        Dim Labelhöhe As Integer

        ' A page counts as the last until a page break sets the flag, so a row loop that runs out
        ' of rows ends the print job.
        e.HasMorePages = False
        ' Label1's height is the single input for the printed size; resizing Label1 on the form
        ' changes the printed row height and with it the number of rows per page.
        Labelhöhe = Label1.Height
        'Druck mit festen Einheiten
        XPos = 15
        ' The 15 mm top margin applies to every page because YPos is local and starts afresh on
        ' each call.
        YPos = 15
        ' From here, New Point coordinates are millimetres. Pixel widths from Label1 are turned
        ' into millimetres by dividing by 3.7795275591 before they are used as offsets.
        g.PageUnit = Drawing.GraphicsUnit.Millimeter

        ' Each print mode is its own If on a radio button, and every mode repeats the same per-row
        ' drawing, line step and page break. When no option is checked, the page stays empty and
        ' HasMorePages stays False.
        If DruckenDialog.RadioButton1.Checked = True Then
            'Drucken für ausgewählte Kontonumern
            Dim vonkontonummer As Integer = DruckenDialog.NumericUpDown1.Value
            Dim biskontonummer As Integer = DruckenDialog.NumericUpDown2.Value
            Dim kontonummer As Integer
            ' i is a 1-based row number from Anfang to DataGridView1.RowCount, and MyDataTable is
            ' read at i - 1, so the table has to hold at least as many rows as the grid reports.
            ' When Anfang is already past RowCount, the loop does not run.
            For i = Anfang To DataGridView1.RowCount

                ' Val reads only the number at the start of the text: "1200" gives 1200, "12a"
                ' gives 12 and an empty cell gives 0. Storing the Double in an Integer rounds it,
                ' and a value outside Integer range raises an overflow error.
                kontonummer = Val(MyDataTable(i - 1).Item(0).ToString)
                ' Inclusive range on the account number; when the upper bound is below the lower
                ' one, only the lower bound applies. Example: 1000 to 2000 prints accounts 1000
                ' through 2000, while 1000 to 500 prints every account from 1000 upward.
                If (kontonummer >= vonkontonummer And biskontonummer < vonkontonummer) Or (kontonummer >= vonkontonummer And kontonummer <= biskontonummer) Then
                    ' Label1 receives each cell text in turn so that its width, read for
                    ' placement, matches that text; after printing, the label is left holding the
                    ' last cell printed.
                    Label1.Text = MyDataTable(i - 1).Item(0).ToString
                    ' The row starts black because the last column of the previous row may have
                    ' turned Label1 red.
                    Label1.ForeColor = Color.Black
                    ' Inhalt Label 1
                    TextArbeit = Label1.Font.ToString
                    ' Each key is found at its first occurrence, so the cuts rely on the family
                    ' name containing none of the key words; a name containing "Size" would move
                    ' SizeF into the name.
                    NameF = InStr(TextArbeit, "Name", vbBinaryCompare)
                    SizeF = InStr(TextArbeit, "Size", vbBinaryCompare)
                    UnitF = InStr(TextArbeit, "Units", vbBinaryCompare)
                    GdiCharSetF = InStr(TextArbeit, "GdiCharSet", vbBinaryCompare)
                    GdiVerticalFontF = InStr(TextArbeit, "GdiVerticalFont", vbBinaryCompare)
                    endeF = InStr(TextArbeit, "]", vbBinaryCompare)
                    ' The family name begins after "Name=" (5 characters) and stops before the ",
                    ' " ahead of "Size", which gives the length SizeF - NameF - 7. In the sample
                    ' that is Mid(text, 13, 3), "Abc".
                    Pnamef = Mid(TextArbeit, NameF + 5, SizeF - NameF - 7)
                    Psizef = Mid(TextArbeit, SizeF + 5, UnitF - SizeF - 7)
                    Kommastelle = InStr(Psizef, ",", vbBinaryCompare)
                    If Kommastelle <> 0 Then Mid(Psizef, Kommastelle, 1) = "."
                    ' 3.7795275591 equals 96 / 25.4, the pixels per millimetre at 96 dots per
                    ' inch, so the label's pixel height becomes millimetres, rounded into the
                    ' Integer. Example: a height of 23 pixels gives 6.09, stored as 6.
                    Schriftgröße = Labelhöhe / 3.7795275591   '----Zeichengröße zum Zeichnen
                    ' "Units=" is 6 characters and the value ends before the ", " ahead of
                    ' "GdiCharSet". In the sample, Mid(text, 35, 38 - 29 - 8) is "3", and Val
                    ' gives 3, which as a GraphicsUnit is Point; the printed font size is then
                    ' counted in that unit.
                    Einheit = Val(Mid(TextArbeit, UnitF + 6, GdiCharSetF - UnitF - 8))
                    ' "GdiCharSet=" is 11 characters, and the value runs up to the ", " before
                    ' "GdiVerticalFont". In the sample Mid(text, 49, 52 - 38 - 13) is "1". The
                    ' Integer is narrowed to the Byte the Font constructor takes.
                    Zeichensatz = Val(Mid(TextArbeit, GdiCharSetF + 11, GdiVerticalFontF - GdiCharSetF - 13))
                    Psizef = Mid(TextArbeit, GdiVerticalFontF + 16, endeF - Kommastelle - 16)
                    ' Only the exact text "False" gives False; any other text gives True.
                    If Psizef = "False" Then Vertikalschrift = False Else Vertikalschrift = True
                    ' The brush copies Label1's current colour channel by channel, so whatever
                    ' colour the label holds at this moment is the printed colour.
                    Dim a As Byte = Label1.ForeColor.A
                    Dim r As Byte = Label1.ForeColor.R
                    Dim gr As Byte = Label1.ForeColor.G
                    Dim b As Byte = Label1.ForeColor.B
                    Dim Brushfarbe As Brush = New SolidBrush(Color.FromArgb(a, r, gr, b))
                    ' The x value centres the text on 15 mm by subtracting half the label width in
                    ' millimetres. Example: a label 30 pixels wide gives 15 - 3.97 = 11.03,
                    ' rounded to 11 when the Point is built. The size comes from the label height,
                    ' not from the size in the font text.
                    g.DrawString(Label1.Text, New Font(Pnamef, Schriftgröße, FontStyle.Regular, CType(Einheit, GraphicsUnit), Zeichensatz, Vertikalschrift), Brushfarbe, New Point((15 - Label1.Width / 3.7795275591 / 2), YPos))

                    ' The second cell goes through the same parse; its width is never used because
                    ' it prints left-aligned.
                    Label1.Text = MyDataTable(i - 1).Item(1).ToString
                    ' Inhalt Label 2
                    TextArbeit = Label1.Font.ToString
                    ' Label1.Font is not changed anywhere in this handler, so this parse and those
                    ' for the later cells give the same family, unit, character set and flag as
                    ' the first; only the text, width and colour differ from cell to cell.
                    NameF = InStr(TextArbeit, "Name", vbBinaryCompare)
                    SizeF = InStr(TextArbeit, "Size", vbBinaryCompare)
                    UnitF = InStr(TextArbeit, "Units", vbBinaryCompare)
                    GdiCharSetF = InStr(TextArbeit, "GdiCharSet", vbBinaryCompare)
                    GdiVerticalFontF = InStr(TextArbeit, "GdiVerticalFont", vbBinaryCompare)
                    endeF = InStr(TextArbeit, "]", vbBinaryCompare)
                    Pnamef = Mid(TextArbeit, NameF + 5, SizeF - NameF - 7)
                    Psizef = Mid(TextArbeit, SizeF + 5, UnitF - SizeF - 7)
                    Kommastelle = InStr(Psizef, ",", vbBinaryCompare)
                    If Kommastelle <> 0 Then Mid(Psizef, Kommastelle, 1) = "."
                    Schriftgröße = Labelhöhe / 3.7795275591   '----Zeichengröße zum Zeichnen
                    Einheit = Val(Mid(TextArbeit, UnitF + 6, GdiCharSetF - UnitF - 8))
                    Zeichensatz = Val(Mid(TextArbeit, GdiCharSetF + 11, GdiVerticalFontF - GdiCharSetF - 13))
                    Psizef = Mid(TextArbeit, GdiVerticalFontF + 16, endeF - Kommastelle - 16)
                    If Psizef = "False" Then Vertikalschrift = False Else Vertikalschrift = True
                    a = Label1.ForeColor.A
                    r = Label1.ForeColor.R
                    gr = Label1.ForeColor.G
                    b = Label1.ForeColor.B
                    Brushfarbe = New SolidBrush(Color.FromArgb(a, r, gr, b))
                    ' Left-aligned at 18 mm, just right of the centred first column. Passing
                    ' Einheit as an Integer where a GraphicsUnit is expected, and narrowing
                    ' Zeichensatz to Byte, rely on implicit conversions that compile only with
                    ' Option Strict Off.
                    g.DrawString(Label1.Text, New Font(Pnamef, Schriftgröße, FontStyle.Regular, Einheit, CType(Zeichensatz, Integer), Vertikalschrift), Brushfarbe, New Point(15 + 3, YPos))

                    ' The third cell is the text column: it is the one the search mode compares,
                    ' and the only cell cut to a maximum width before it prints.
                    Label1.Text = MyDataTable(i - 1).Item(2).ToString
                    ' Inhalt Label 3   '------Abschneiden,falls der Text zum Druck zu lang ist
                    While Label1.Width > 699
                        ' Drops the last character until Label1 is at most 699 pixels wide, about
                        ' 185 mm at 3.7795 pixels per millimetre. The loop depends on Label1's
                        ' width shrinking with its text, and it measures the on-screen label, not
                        ' the printed font.
                        Label1.Text = Mid(Label1.Text, 1, Len(Label1.Text) - 1)
                    End While
                    TextArbeit = Label1.Font.ToString
                    NameF = InStr(TextArbeit, "Name", vbBinaryCompare)
                    SizeF = InStr(TextArbeit, "Size", vbBinaryCompare)
                    UnitF = InStr(TextArbeit, "Units", vbBinaryCompare)
                    GdiCharSetF = InStr(TextArbeit, "GdiCharSet", vbBinaryCompare)
                    GdiVerticalFontF = InStr(TextArbeit, "GdiVerticalFont", vbBinaryCompare)
                    endeF = InStr(TextArbeit, "]", vbBinaryCompare)
                    Pnamef = Mid(TextArbeit, NameF + 5, SizeF - NameF - 7)
                    Psizef = Mid(TextArbeit, SizeF + 5, UnitF - SizeF - 7)
                    Kommastelle = InStr(Psizef, ",", vbBinaryCompare)
                    If Kommastelle <> 0 Then Mid(Psizef, Kommastelle, 1) = "."
                    Schriftgröße = Labelhöhe / 3.7795275591   '----Zeichengröße zum Zeichnen
                    Einheit = Val(Mid(TextArbeit, UnitF + 6, GdiCharSetF - UnitF - 8))
                    Zeichensatz = Val(Mid(TextArbeit, GdiCharSetF + 11, GdiVerticalFontF - GdiCharSetF - 13))
                    Psizef = Mid(TextArbeit, GdiVerticalFontF + 16, endeF - Kommastelle - 16)
                    If Psizef = "False" Then Vertikalschrift = False Else Vertikalschrift = True
                    a = Label1.ForeColor.A
                    r = Label1.ForeColor.R
                    gr = Label1.ForeColor.G
                    b = Label1.ForeColor.B
                    Brushfarbe = New SolidBrush(Color.FromArgb(a, r, gr, b))
                    ' Left-aligned at 34 mm; the width cap above is what keeps long texts from
                    ' running further to the right.
                    g.DrawString(Label1.Text, New Font(Pnamef, Schriftgröße, FontStyle.Regular, Einheit, Zeichensatz, Vertikalschrift), Brushfarbe, New Point(20 + 14, YPos))

                    ' The fourth cell holds the column the Bestand mode filters on, printed as its
                    ' stored text.
                    Label1.Text = MyDataTable(i - 1).Item(3).ToString
                    ' Inhalt Label 4
                    TextArbeit = Label1.Font.ToString
                    NameF = InStr(TextArbeit, "Name", vbBinaryCompare)
                    SizeF = InStr(TextArbeit, "Size", vbBinaryCompare)
                    UnitF = InStr(TextArbeit, "Units", vbBinaryCompare)
                    GdiCharSetF = InStr(TextArbeit, "GdiCharSet", vbBinaryCompare)
                    GdiVerticalFontF = InStr(TextArbeit, "GdiVerticalFont", vbBinaryCompare)
                    endeF = InStr(TextArbeit, "]", vbBinaryCompare)
                    Pnamef = Mid(TextArbeit, NameF + 5, SizeF - NameF - 7)
                    Psizef = Mid(TextArbeit, SizeF + 5, UnitF - SizeF - 7)
                    Kommastelle = InStr(Psizef, ",", vbBinaryCompare)
                    If Kommastelle <> 0 Then Mid(Psizef, Kommastelle, 1) = "."
                    Schriftgröße = Labelhöhe / 3.7795275591   '----Zeichengröße zum Zeichnen
                    Einheit = Val(Mid(TextArbeit, UnitF + 6, GdiCharSetF - UnitF - 8))
                    Zeichensatz = Val(Mid(TextArbeit, GdiCharSetF + 11, GdiVerticalFontF - GdiCharSetF - 13))
                    Psizef = Mid(TextArbeit, GdiVerticalFontF + 16, endeF - Kommastelle - 16)
                    If Psizef = "False" Then Vertikalschrift = False Else Vertikalschrift = True
                    a = Label1.ForeColor.A
                    r = Label1.ForeColor.R
                    gr = Label1.ForeColor.G
                    b = Label1.ForeColor.B
                    Brushfarbe = New SolidBrush(Color.FromArgb(a, r, gr, b))
                    ' Centred on 151 mm. Example: a label 60 pixels wide is 15.88 mm, half of it
                    ' 7.94, so the text starts at 143.06, rounded to 143. The last three columns
                    ' are centred 22 mm apart, at 151, 173 and 195 mm.
                    g.DrawString(Label1.Text, New Font(Pnamef, Schriftgröße, FontStyle.Regular, Einheit, Zeichensatz, Vertikalschrift), Brushfarbe, New Point(151 - Label1.Width / 3.7795275591 / 2, YPos))

                    ' The fifth cell holds the column the Summe mode filters on.
                    Label1.Text = MyDataTable(i - 1).Item(4).ToString
                    ' Inhalt Label 5
                    TextArbeit = Label1.Font.ToString
                    NameF = InStr(TextArbeit, "Name", vbBinaryCompare)
                    SizeF = InStr(TextArbeit, "Size", vbBinaryCompare)
                    UnitF = InStr(TextArbeit, "Units", vbBinaryCompare)
                    GdiCharSetF = InStr(TextArbeit, "GdiCharSet", vbBinaryCompare)
                    GdiVerticalFontF = InStr(TextArbeit, "GdiVerticalFont", vbBinaryCompare)
                    endeF = InStr(TextArbeit, "]", vbBinaryCompare)
                    Pnamef = Mid(TextArbeit, NameF + 5, SizeF - NameF - 7)
                    Psizef = Mid(TextArbeit, SizeF + 5, UnitF - SizeF - 7)
                    Kommastelle = InStr(Psizef, ",", vbBinaryCompare)
                    If Kommastelle <> 0 Then Mid(Psizef, Kommastelle, 1) = "."
                    Schriftgröße = Labelhöhe / 3.7795275591   '----Zeichengröße zum Zeichnen
                    Einheit = Val(Mid(TextArbeit, UnitF + 6, GdiCharSetF - UnitF - 8))
                    Zeichensatz = Val(Mid(TextArbeit, GdiCharSetF + 11, GdiVerticalFontF - GdiCharSetF - 13))
                    Psizef = Mid(TextArbeit, GdiVerticalFontF + 16, endeF - Kommastelle - 16)
                    If Psizef = "False" Then Vertikalschrift = False Else Vertikalschrift = True
                    a = Label1.ForeColor.A
                    r = Label1.ForeColor.R
                    gr = Label1.ForeColor.G
                    b = Label1.ForeColor.B
                    Brushfarbe = New SolidBrush(Color.FromArgb(a, r, gr, b))
                    ' Centred on 173 mm. Label1 still has the black set at the start of the row,
                    ' so this cell prints black in every mode.
                    g.DrawString(Label1.Text, New Font(Pnamef, Schriftgröße, FontStyle.Regular, CType(Einheit, GraphicsUnit), Zeichensatz, Vertikalschrift), Brushfarbe, New Point(173 - Label1.Width / 3.7795275591 / 2, YPos))


                    ' The text is set before the colour is chosen, so the width used for centring
                    ' belongs to this cell.
                    Label1.Text = MyDataTable(i - 1).Item(5).ToString
                    ' Farbabfrage und Betrag darstellung
                    TextArbeit = MyDataTable(i - 1).Item(5).ToString
                    ' The amount is kept as a Single in Ganzbetrag; only its sign is used here.
                    Ganzbetrag = KetteZuBetrag(TextArbeit)
                    ' Negative values print red; zero and positive values print black. The colour
                    ' stays on Label1 until the first cell of the next row resets it.
                    If Ganzbetrag < 0 Then Label1.ForeColor = Color.Red Else Label1.ForeColor = Color.Black
                    ' Inhalt Label 6
                    TextArbeit = Label1.Font.ToString
                    NameF = InStr(TextArbeit, "Name", vbBinaryCompare)
                    SizeF = InStr(TextArbeit, "Size", vbBinaryCompare)
                    UnitF = InStr(TextArbeit, "Units", vbBinaryCompare)
                    GdiCharSetF = InStr(TextArbeit, "GdiCharSet", vbBinaryCompare)
                    GdiVerticalFontF = InStr(TextArbeit, "GdiVerticalFont", vbBinaryCompare)
                    endeF = InStr(TextArbeit, "]", vbBinaryCompare)
                    Pnamef = Mid(TextArbeit, NameF + 5, SizeF - NameF - 7)
                    Psizef = Mid(TextArbeit, SizeF + 5, UnitF - SizeF - 7)
                    Kommastelle = InStr(Psizef, ",", vbBinaryCompare)
                    If Kommastelle <> 0 Then Mid(Psizef, Kommastelle, 1) = "."
                    Schriftgröße = Labelhöhe / 3.7795275591   '----Zeichengröße zum Zeichnen
                    Einheit = Val(Mid(TextArbeit, UnitF + 6, GdiCharSetF - UnitF - 8))
                    Zeichensatz = Val(Mid(TextArbeit, GdiCharSetF + 11, GdiVerticalFontF - GdiCharSetF - 13))
                    Psizef = Mid(TextArbeit, GdiVerticalFontF + 16, endeF - Kommastelle - 16)
                    If Psizef = "False" Then Vertikalschrift = False Else Vertikalschrift = True
                    a = Label1.ForeColor.A
                    r = Label1.ForeColor.R
                    gr = Label1.ForeColor.G
                    b = Label1.ForeColor.B
                    Brushfarbe = New SolidBrush(Color.FromArgb(a, r, gr, b))
                    ' Centred on 195 mm, the rightmost column, in the colour chosen just above.
                    ' Example: a 40-pixel label starts at 195 - 5.29 = 189.71, rounded to 190 mm.
                    g.DrawString(Label1.Text, New Font(Pnamef, Schriftgröße, FontStyle.Regular, CType(Einheit, GraphicsUnit), Zeichensatz, Vertikalschrift), Brushfarbe, New Point(195 - Label1.Width / 3.7795275591 / 2, YPos))

                    ' The line step is half the font size in millimetres, and the sum is rounded
                    ' into the Integer YPos with halves going to the even number. With size 6,
                    ' rows land at 15, 18, 21 mm; with size 7 the half step is 3.5 and rows land
                    ' at 15, 18, 22, 26 mm.
                    YPos = YPos + Schriftgröße / 2 '-Schreibposition um eine Zeile weiterstellen
                    ' The limit leaves 15 mm at the bottom of the 297 mm the code takes as page
                    ' height, plus half a font size. With size 6 it is 279: the row printed at 279
                    ' moves YPos to 282, which ends the page, so 89 rows fit on one page.
                    If YPos > 297 - 15 - Schriftgröße / 2 Then '-Überlauf nach unten abfragen und Seitenwechsel anfordern
                        ' The next call resumes at the row after the one just printed; rows
                        ' already passed over by the filter are not tested again.
                        Anfang = i + 1
                        ' Seiten grows by one for each page break requested here; the first page
                        ' adds nothing to it.
                        Seiten = Seiten + 1
                        ' The print system responds by calling this handler again for the next
                        ' page, where the loop starts at the new Anfang.
                        e.HasMorePages = True
                        ' Leaves the row loop at once; the checks for the other modes that follow
                        ' do nothing unless their own radio button is checked.
                        Exit For
                    End If
                    ' Set after every printed row, so the flag is False whenever the loop runs to
                    ' its end without a break.
                    e.HasMorePages = False
                End If
            Next
        End If

        ' Date mode: the second column decides, and the drawing, line step and page break are the
        ' same as in the account-number mode.
        If DruckenDialog.RadioButton2.Checked = True Then
            'Drucken für ausgewählte Datumsbereiche
            ' DateTimePicker values carry a time of day. The lower bound is taken from midnight,
            ' so rows on its day print; the upper bound keeps its time of day.
            Dim vondatum As Date = DruckenDialog.DateTimePicker1.Value.Date
            Dim bisdatum As Date = DruckenDialog.DateTimePicker2.Value
            Dim datum As Date
            ' The loop visits every remaining row; only rows whose date falls in range use up
            ' space on the page.
            For i = Anfang To DataGridView1.RowCount

                ' The cell text becomes a Date by Visual Basic's string-to-date conversion, which
                ' follows the current culture and compiles only with Option Strict Off; text that
                ' is not a date raises an InvalidCastException that this handler does not catch.
                datum = MyDataTable(i - 1).Item(1).ToString
                ' The range is inclusive. An upper date earlier than the lower date leaves only
                ' the lower bound, so every row from the lower date on prints.
                If (datum >= vondatum And bisdatum < vondatum) Or (datum >= vondatum And datum <= bisdatum) Then

                    Label1.Text = MyDataTable(i - 1).Item(0).ToString
                    Label1.ForeColor = Color.Black
                    ' Inhalt Label 1
                    TextArbeit = Label1.Font.ToString
                    NameF = InStr(TextArbeit, "Name", vbBinaryCompare)
                    SizeF = InStr(TextArbeit, "Size", vbBinaryCompare)
                    UnitF = InStr(TextArbeit, "Units", vbBinaryCompare)
                    GdiCharSetF = InStr(TextArbeit, "GdiCharSet", vbBinaryCompare)
                    GdiVerticalFontF = InStr(TextArbeit, "GdiVerticalFont", vbBinaryCompare)
                    endeF = InStr(TextArbeit, "]", vbBinaryCompare)
                    Pnamef = Mid(TextArbeit, NameF + 5, SizeF - NameF - 7)
                    Psizef = Mid(TextArbeit, SizeF + 5, UnitF - SizeF - 7)
                    Kommastelle = InStr(Psizef, ",", vbBinaryCompare)
                    If Kommastelle <> 0 Then Mid(Psizef, Kommastelle, 1) = "."
                    ' Example: a label 30 pixels high gives 7.94, stored as 8, so lines lie 4 mm
                    ' apart and the bottom limit is 297 - 15 - 4 = 278; rows then print at 15, 19
                    ' and on up to 275 mm, 66 per page.
                    Schriftgröße = Labelhöhe / 3.7795275591   '----Zeichengröße zum Zeichnen
                    Einheit = Val(Mid(TextArbeit, UnitF + 6, GdiCharSetF - UnitF - 8))
                    Zeichensatz = Val(Mid(TextArbeit, GdiCharSetF + 11, GdiVerticalFontF - GdiCharSetF - 13))
                    Psizef = Mid(TextArbeit, GdiVerticalFontF + 16, endeF - Kommastelle - 16)
                    If Psizef = "False" Then Vertikalschrift = False Else Vertikalschrift = True
                    Dim a As Byte = Label1.ForeColor.A
                    Dim r As Byte = Label1.ForeColor.R
                    Dim gr As Byte = Label1.ForeColor.G
                    Dim b As Byte = Label1.ForeColor.B
                    Dim Brushfarbe As Brush = New SolidBrush(Color.FromArgb(a, r, gr, b))
                    ' New Point takes Integer coordinates, so every position on paper falls on a
                    ' whole millimetre; the pixel-to-millimetre offset is computed as a Double and
                    ' rounded only here.
                    g.DrawString(Label1.Text, New Font(Pnamef, Schriftgröße, FontStyle.Regular, CType(Einheit, GraphicsUnit), Zeichensatz, Vertikalschrift), Brushfarbe, New Point((15 - Label1.Width / 3.7795275591 / 2), YPos))

                    ' The date cell prints as the text stored in the table, not as the converted
                    ' datum, so its format is whatever the table holds.
                    Label1.Text = MyDataTable(i - 1).Item(1).ToString
                    ' Inhalt Label 2
                    TextArbeit = Label1.Font.ToString
                    NameF = InStr(TextArbeit, "Name", vbBinaryCompare)
                    SizeF = InStr(TextArbeit, "Size", vbBinaryCompare)
                    UnitF = InStr(TextArbeit, "Units", vbBinaryCompare)
                    GdiCharSetF = InStr(TextArbeit, "GdiCharSet", vbBinaryCompare)
                    GdiVerticalFontF = InStr(TextArbeit, "GdiVerticalFont", vbBinaryCompare)
                    endeF = InStr(TextArbeit, "]", vbBinaryCompare)
                    Pnamef = Mid(TextArbeit, NameF + 5, SizeF - NameF - 7)
                    Psizef = Mid(TextArbeit, SizeF + 5, UnitF - SizeF - 7)
                    Kommastelle = InStr(Psizef, ",", vbBinaryCompare)
                    If Kommastelle <> 0 Then Mid(Psizef, Kommastelle, 1) = "."
                    Schriftgröße = Labelhöhe / 3.7795275591   '----Zeichengröße zum Zeichnen
                    Einheit = Val(Mid(TextArbeit, UnitF + 6, GdiCharSetF - UnitF - 8))
                    Zeichensatz = Val(Mid(TextArbeit, GdiCharSetF + 11, GdiVerticalFontF - GdiCharSetF - 13))
                    Psizef = Mid(TextArbeit, GdiVerticalFontF + 16, endeF - Kommastelle - 16)
                    If Psizef = "False" Then Vertikalschrift = False Else Vertikalschrift = True
                    a = Label1.ForeColor.A
                    r = Label1.ForeColor.R
                    gr = Label1.ForeColor.G
                    b = Label1.ForeColor.B
                    Brushfarbe = New SolidBrush(Color.FromArgb(a, r, gr, b))
                    ' Left-aligned at 18 mm, so the date needs no measurement; a long text simply
                    ' runs on toward the third column at 34 mm.
                    g.DrawString(Label1.Text, New Font(Pnamef, Schriftgröße, FontStyle.Regular, Einheit, CType(Zeichensatz, Integer), Vertikalschrift), Brushfarbe, New Point(15 + 3, YPos))

                    Label1.Text = MyDataTable(i - 1).Item(2).ToString
                    ' Inhalt Label 3   '------Abschneiden,falls der Text zum Druck zu lang ist
                    While Label1.Width > 699
                        ' Mid with length Len - 1 keeps all but the last character, so "abcd"
                        ' becomes "abc"; the loop repeats while the label is still wider than 699
                        ' pixels.
                        Label1.Text = Mid(Label1.Text, 1, Len(Label1.Text) - 1)
                    End While
                    TextArbeit = Label1.Font.ToString
                    NameF = InStr(TextArbeit, "Name", vbBinaryCompare)
                    SizeF = InStr(TextArbeit, "Size", vbBinaryCompare)
                    UnitF = InStr(TextArbeit, "Units", vbBinaryCompare)
                    GdiCharSetF = InStr(TextArbeit, "GdiCharSet", vbBinaryCompare)
                    GdiVerticalFontF = InStr(TextArbeit, "GdiVerticalFont", vbBinaryCompare)
                    endeF = InStr(TextArbeit, "]", vbBinaryCompare)
                    Pnamef = Mid(TextArbeit, NameF + 5, SizeF - NameF - 7)
                    Psizef = Mid(TextArbeit, SizeF + 5, UnitF - SizeF - 7)
                    Kommastelle = InStr(Psizef, ",", vbBinaryCompare)
                    If Kommastelle <> 0 Then Mid(Psizef, Kommastelle, 1) = "."
                    Schriftgröße = Labelhöhe / 3.7795275591   '----Zeichengröße zum Zeichnen
                    Einheit = Val(Mid(TextArbeit, UnitF + 6, GdiCharSetF - UnitF - 8))
                    Zeichensatz = Val(Mid(TextArbeit, GdiCharSetF + 11, GdiVerticalFontF - GdiCharSetF - 13))
                    Psizef = Mid(TextArbeit, GdiVerticalFontF + 16, endeF - Kommastelle - 16)
                    If Psizef = "False" Then Vertikalschrift = False Else Vertikalschrift = True
                    a = Label1.ForeColor.A
                    r = Label1.ForeColor.R
                    gr = Label1.ForeColor.G
                    b = Label1.ForeColor.B
                    Brushfarbe = New SolidBrush(Color.FromArgb(a, r, gr, b))
                    ' The shortened text is what gets drawn, so a cut text on paper ends at the
                    ' last character that still fitted the 699-pixel label.
                    g.DrawString(Label1.Text, New Font(Pnamef, Schriftgröße, FontStyle.Regular, Einheit, Zeichensatz, Vertikalschrift), Brushfarbe, New Point(20 + 14, YPos))

                    Label1.Text = MyDataTable(i - 1).Item(3).ToString
                    ' Inhalt Label 4
                    TextArbeit = Label1.Font.ToString
                    NameF = InStr(TextArbeit, "Name", vbBinaryCompare)
                    SizeF = InStr(TextArbeit, "Size", vbBinaryCompare)
                    UnitF = InStr(TextArbeit, "Units", vbBinaryCompare)
                    GdiCharSetF = InStr(TextArbeit, "GdiCharSet", vbBinaryCompare)
                    GdiVerticalFontF = InStr(TextArbeit, "GdiVerticalFont", vbBinaryCompare)
                    endeF = InStr(TextArbeit, "]", vbBinaryCompare)
                    Pnamef = Mid(TextArbeit, NameF + 5, SizeF - NameF - 7)
                    Psizef = Mid(TextArbeit, SizeF + 5, UnitF - SizeF - 7)
                    Kommastelle = InStr(Psizef, ",", vbBinaryCompare)
                    If Kommastelle <> 0 Then Mid(Psizef, Kommastelle, 1) = "."
                    Schriftgröße = Labelhöhe / 3.7795275591   '----Zeichengröße zum Zeichnen
                    Einheit = Val(Mid(TextArbeit, UnitF + 6, GdiCharSetF - UnitF - 8))
                    Zeichensatz = Val(Mid(TextArbeit, GdiCharSetF + 11, GdiVerticalFontF - GdiCharSetF - 13))
                    Psizef = Mid(TextArbeit, GdiVerticalFontF + 16, endeF - Kommastelle - 16)
                    If Psizef = "False" Then Vertikalschrift = False Else Vertikalschrift = True
                    a = Label1.ForeColor.A
                    r = Label1.ForeColor.R
                    gr = Label1.ForeColor.G
                    b = Label1.ForeColor.B
                    Brushfarbe = New SolidBrush(Color.FromArgb(a, r, gr, b))
                    ' Centred on 151 mm whatever its length; unlike the third column, this column
                    ' and the two after it are never shortened.
                    g.DrawString(Label1.Text, New Font(Pnamef, Schriftgröße, FontStyle.Regular, Einheit, Zeichensatz, Vertikalschrift), Brushfarbe, New Point(151 - Label1.Width / 3.7795275591 / 2, YPos))

                    Label1.Text = MyDataTable(i - 1).Item(4).ToString
                    ' Inhalt Label 5
                    TextArbeit = Label1.Font.ToString
                    NameF = InStr(TextArbeit, "Name", vbBinaryCompare)
                    SizeF = InStr(TextArbeit, "Size", vbBinaryCompare)
                    UnitF = InStr(TextArbeit, "Units", vbBinaryCompare)
                    GdiCharSetF = InStr(TextArbeit, "GdiCharSet", vbBinaryCompare)
                    GdiVerticalFontF = InStr(TextArbeit, "GdiVerticalFont", vbBinaryCompare)
                    endeF = InStr(TextArbeit, "]", vbBinaryCompare)
                    Pnamef = Mid(TextArbeit, NameF + 5, SizeF - NameF - 7)
                    Psizef = Mid(TextArbeit, SizeF + 5, UnitF - SizeF - 7)
                    Kommastelle = InStr(Psizef, ",", vbBinaryCompare)
                    If Kommastelle <> 0 Then Mid(Psizef, Kommastelle, 1) = "."
                    Schriftgröße = Labelhöhe / 3.7795275591   '----Zeichengröße zum Zeichnen
                    Einheit = Val(Mid(TextArbeit, UnitF + 6, GdiCharSetF - UnitF - 8))
                    Zeichensatz = Val(Mid(TextArbeit, GdiCharSetF + 11, GdiVerticalFontF - GdiCharSetF - 13))
                    Psizef = Mid(TextArbeit, GdiVerticalFontF + 16, endeF - Kommastelle - 16)
                    If Psizef = "False" Then Vertikalschrift = False Else Vertikalschrift = True
                    a = Label1.ForeColor.A
                    r = Label1.ForeColor.R
                    gr = Label1.ForeColor.G
                    b = Label1.ForeColor.B
                    Brushfarbe = New SolidBrush(Color.FromArgb(a, r, gr, b))
                    ' Centred on 173 mm. Example: a label 100 pixels wide is 26.46 mm, so the text
                    ' starts at 173 - 13.23 = 159.77, rounded to 160.
                    g.DrawString(Label1.Text, New Font(Pnamef, Schriftgröße, FontStyle.Regular, CType(Einheit, GraphicsUnit), Zeichensatz, Vertikalschrift), Brushfarbe, New Point(173 - Label1.Width / 3.7795275591 / 2, YPos))


                    Label1.Text = MyDataTable(i - 1).Item(5).ToString
                    ' Farbabfrage und Betrag darstellung
                    TextArbeit = MyDataTable(i - 1).Item(5).ToString
                    ' The colour test converts the sixth column through KetteZuBetrag on every
                    ' printed row, independently of the date filter.
                    Ganzbetrag = KetteZuBetrag(TextArbeit)
                    If Ganzbetrag < 0 Then Label1.ForeColor = Color.Red Else Label1.ForeColor = Color.Black
                    ' Inhalt Label 6
                    TextArbeit = Label1.Font.ToString
                    NameF = InStr(TextArbeit, "Name", vbBinaryCompare)
                    SizeF = InStr(TextArbeit, "Size", vbBinaryCompare)
                    UnitF = InStr(TextArbeit, "Units", vbBinaryCompare)
                    GdiCharSetF = InStr(TextArbeit, "GdiCharSet", vbBinaryCompare)
                    GdiVerticalFontF = InStr(TextArbeit, "GdiVerticalFont", vbBinaryCompare)
                    endeF = InStr(TextArbeit, "]", vbBinaryCompare)
                    Pnamef = Mid(TextArbeit, NameF + 5, SizeF - NameF - 7)
                    Psizef = Mid(TextArbeit, SizeF + 5, UnitF - SizeF - 7)
                    Kommastelle = InStr(Psizef, ",", vbBinaryCompare)
                    If Kommastelle <> 0 Then Mid(Psizef, Kommastelle, 1) = "."
                    Schriftgröße = Labelhöhe / 3.7795275591   '----Zeichengröße zum Zeichnen
                    Einheit = Val(Mid(TextArbeit, UnitF + 6, GdiCharSetF - UnitF - 8))
                    Zeichensatz = Val(Mid(TextArbeit, GdiCharSetF + 11, GdiVerticalFontF - GdiCharSetF - 13))
                    Psizef = Mid(TextArbeit, GdiVerticalFontF + 16, endeF - Kommastelle - 16)
                    If Psizef = "False" Then Vertikalschrift = False Else Vertikalschrift = True
                    a = Label1.ForeColor.A
                    r = Label1.ForeColor.R
                    gr = Label1.ForeColor.G
                    b = Label1.ForeColor.B
                    Brushfarbe = New SolidBrush(Color.FromArgb(a, r, gr, b))
                    g.DrawString(Label1.Text, New Font(Pnamef, Schriftgröße, FontStyle.Regular, CType(Einheit, GraphicsUnit), Zeichensatz, Vertikalschrift), Brushfarbe, New Point(195 - Label1.Width / 3.7795275591 / 2, YPos))

                    ' Only rows that pass the date test reach this step, so skipped rows take no
                    ' space on the page.
                    YPos = YPos + Schriftgröße / 2 '-Schreibposition um eine Zeile weiterstellen
                    ' The limit is recomputed for every row, but Schriftgröße is the same across a
                    ' page because Labelhöhe is read once, so the limit stays fixed within a page.
                    If YPos > 297 - 15 - Schriftgröße / 2 Then '-Überlauf nach unten abfragen und Seitenwechsel anfordern
                        ' Anfang moves past the row just printed even in this filtered mode, so
                        ' the next page starts testing dates at the following row.
                        Anfang = i + 1
                        Seiten = Seiten + 1
                        e.HasMorePages = True
                        Exit For
                    End If
                    e.HasMorePages = False
                End If
            Next

        End If

        ' Search mode: the dialog text is turned into a search mode and a term, then the third
        ' column of every remaining row is tested against it.
        If DruckenDialog.RadioButton3.Checked = True Then
            'Drucken für einen Schlagwortbereich
            Dim begriff As String = DruckenDialog.TextBox1.Text
            ' Mode 0 needs an exact match and mode 1 needs the text to start with the term. Mode 2
            ' checks from the last occurrence to the end, and mode 3 needs the term anywhere.
            Dim Suchart As Integer '-für Suchoptionen festlegen
            ' 1-based position that InStr or InStrRev reports for the term, 0 when it is absent.
            Dim SuchpunktPos As Integer '-für Suchoptionen festlegen
            Dim Gefunden As Boolean
            ' A term with no "*" at either end is compared whole, and a "*" in the middle is an
            ' ordinary character: "a*b" matches only the text "a*b".
            If Strings.Left(begriff, 1) <> "*" And Strings.Right(begriff, 1) <> "*" Then Suchart = 0 : SuchBegriff = begriff '-kein "*"-Zeichen am Anfang oder Ende
            ' The checks run in order, and each later one overwrites the mode and term set by an
            ' earlier one. An empty term stays in mode 0. Example: "abc*" gives mode 1 with the
            ' term "abc".
            If Strings.Right(begriff, 1) = "*" Then Suchart = 1 : SuchBegriff = Mid(begriff, 1, Len(begriff) - 1) '-"*"-Zeichen am Ende
            ' A leading "*" selects mode 2 and drops that one character; Mid with length
            ' Len(begriff) simply runs to the end, so "*xyz" leaves the term "xyz".
            If Mid(begriff, 1, 1) = "*" Then Suchart = 2 : SuchBegriff = Mid(begriff, 2, Len(begriff)) '-"*"-Zeichen am Anfang
            ' Checked last, so a term with "*" at both ends ends up in mode 3 even though the two
            ' lines above already set modes 1 and 2. A lone "*" counts as both ends and leaves an
            ' empty term; Math.Max keeps the length from going negative.
            If Strings.Right(begriff, 1) = "*" And Mid(begriff, 1, 1) = "*" Then Suchart = 3 : SuchBegriff = Mid(begriff, 2, Math.Max(Len(begriff) - 2, 0)) '-*Zeichen vorn und am Ende
            ' SuchBegriff lives outside this handler and is rebuilt from the dialog text on every
            ' call before this loop, so each page searches with the term as the dialog holds it at
            ' that moment.
            For i = Anfang To DataGridView1.RowCount
                ' Only the third column (Item(2)) is searched; the other five columns play no part
                ' in the match.
                TextArbeit = MyDataTable(i - 1).Item(2).ToString
                ' Reset for every row before testing, so a hit on one row never carries over to
                ' the next.
                Gefunden = False
                ' InStr, InStrRev and = without a compare argument follow the module's Option
                ' Compare setting; under the default binary setting the search is case-sensitive,
                ' so "Abc" does not match "abc".
                Select Case Suchart '-Sucharten
                    Case 0
                        ' Exact match. With an empty dialog text the term is empty too, so only
                        ' rows whose third column is empty print.
                        If TextArbeit = SuchBegriff Then Gefunden = True
                    Case 1
                        ' A position of 1 means the term begins the text: "abc" matches "abcdef"
                        ' but not "xabcdef", where InStr returns 2.
                        If InStr(TextArbeit, SuchBegriff) = 1 Then Gefunden = True
                    Case 2
                        ' InStrRev finds the last occurrence, so a text holding the term more than
                        ' once is judged by its final copy: for the term "xyz", "xyzaxyz" has it
                        ' at 5, and the rest from there is "xyz", a match.
                        SuchpunktPos = InStrRev(TextArbeit, SuchBegriff)
                        ' Takes the text from the last occurrence of the term to the end and
                        ' requires that rest to equal the term exactly. Example: the term "xyz"
                        ' matches "abcxyz", because it occurs at position 4 and the rest is "xyz".
                        ' It does not match "xyzabc".
                        If SuchpunktPos <> 0 Then If Mid(TextArbeit, SuchpunktPos, Len(TextArbeit) - SuchpunktPos + 1) = SuchBegriff Then Gefunden = True
                    Case 3
                        ' Any position other than 0 counts as a hit, wherever the term sits in the
                        ' text.
                        SuchpunktPos = InStr(TextArbeit, SuchBegriff)
                        ' With the empty term a lone "*" leaves, InStr returns 1 for any non-empty
                        ' text, so every such row prints.
                        If SuchpunktPos <> 0 Then Gefunden = True
                End Select
                ' Only matching rows are drawn and move the line down; the page break and Anfang
                ' work as in the range modes.
                If Gefunden = True Then
                    Label1.Text = MyDataTable(i - 1).Item(0).ToString
                    Label1.ForeColor = Color.Black
                    ' Inhalt Label 1
                    TextArbeit = Label1.Font.ToString
                    NameF = InStr(TextArbeit, "Name", vbBinaryCompare)
                    SizeF = InStr(TextArbeit, "Size", vbBinaryCompare)
                    UnitF = InStr(TextArbeit, "Units", vbBinaryCompare)
                    GdiCharSetF = InStr(TextArbeit, "GdiCharSet", vbBinaryCompare)
                    GdiVerticalFontF = InStr(TextArbeit, "GdiVerticalFont", vbBinaryCompare)
                    endeF = InStr(TextArbeit, "]", vbBinaryCompare)
                    Pnamef = Mid(TextArbeit, NameF + 5, SizeF - NameF - 7)
                    Psizef = Mid(TextArbeit, SizeF + 5, UnitF - SizeF - 7)
                    Kommastelle = InStr(Psizef, ",", vbBinaryCompare)
                    If Kommastelle <> 0 Then Mid(Psizef, Kommastelle, 1) = "."
                    Schriftgröße = Labelhöhe / 3.7795275591   '----Zeichengröße zum Zeichnen
                    Einheit = Val(Mid(TextArbeit, UnitF + 6, GdiCharSetF - UnitF - 8))
                    Zeichensatz = Val(Mid(TextArbeit, GdiCharSetF + 11, GdiVerticalFontF - GdiCharSetF - 13))
                    Psizef = Mid(TextArbeit, GdiVerticalFontF + 16, endeF - Kommastelle - 16)
                    If Psizef = "False" Then Vertikalschrift = False Else Vertikalschrift = True
                    Dim a As Byte = Label1.ForeColor.A
                    Dim r As Byte = Label1.ForeColor.R
                    Dim gr As Byte = Label1.ForeColor.G
                    Dim b As Byte = Label1.ForeColor.B
                    Dim Brushfarbe As Brush = New SolidBrush(Color.FromArgb(a, r, gr, b))
                    ' Centred on 15 mm as in every mode. Example: an 80-pixel label is 21.17 mm
                    ' wide, half of it 10.58, so the text starts at 4.42, rounded to 4 mm.
                    g.DrawString(Label1.Text, New Font(Pnamef, Schriftgröße, FontStyle.Regular, CType(Einheit, GraphicsUnit), Zeichensatz, Vertikalschrift), Brushfarbe, New Point(15 - Label1.Width / 3.7795275591 / 2, YPos))

                    Label1.Text = MyDataTable(i - 1).Item(1).ToString
                    ' Inhalt Label 2
                    TextArbeit = Label1.Font.ToString
                    NameF = InStr(TextArbeit, "Name", vbBinaryCompare)
                    SizeF = InStr(TextArbeit, "Size", vbBinaryCompare)
                    UnitF = InStr(TextArbeit, "Units", vbBinaryCompare)
                    GdiCharSetF = InStr(TextArbeit, "GdiCharSet", vbBinaryCompare)
                    GdiVerticalFontF = InStr(TextArbeit, "GdiVerticalFont", vbBinaryCompare)
                    endeF = InStr(TextArbeit, "]", vbBinaryCompare)
                    Pnamef = Mid(TextArbeit, NameF + 5, SizeF - NameF - 7)
                    Psizef = Mid(TextArbeit, SizeF + 5, UnitF - SizeF - 7)
                    Kommastelle = InStr(Psizef, ",", vbBinaryCompare)
                    If Kommastelle <> 0 Then Mid(Psizef, Kommastelle, 1) = "."
                    Schriftgröße = Labelhöhe / 3.7795275591   '----Zeichengröße zum Zeichnen
                    Einheit = Val(Mid(TextArbeit, UnitF + 6, GdiCharSetF - UnitF - 8))
                    Zeichensatz = Val(Mid(TextArbeit, GdiCharSetF + 11, GdiVerticalFontF - GdiCharSetF - 13))
                    Psizef = Mid(TextArbeit, GdiVerticalFontF + 16, endeF - Kommastelle - 16)
                    If Psizef = "False" Then Vertikalschrift = False Else Vertikalschrift = True
                    a = Label1.ForeColor.A
                    r = Label1.ForeColor.R
                    gr = Label1.ForeColor.G
                    b = Label1.ForeColor.B
                    Brushfarbe = New SolidBrush(Color.FromArgb(a, r, gr, b))
                    g.DrawString(Label1.Text, New Font(Pnamef, Schriftgröße, FontStyle.Regular, Einheit, CType(Zeichensatz, Integer), Vertikalschrift), Brushfarbe, New Point(15 + 3, YPos))

                    ' This third cell is the one the term was matched against; it may still be
                    ' shortened below, so a match found near the end of a long text can be cut off
                    ' on paper.
                    Label1.Text = MyDataTable(i - 1).Item(2).ToString
                    ' Inhalt Label 3   '------Abschneiden,falls der Text zum Druck zu lang ist
                    While Label1.Width > 699
                        ' Each pass shortens the text by one character and reads the width again,
                        ' so a text far over the cap takes one pass per surplus character.
                        Label1.Text = Mid(Label1.Text, 1, Len(Label1.Text) - 1)
                    End While
                    TextArbeit = Label1.Font.ToString
                    NameF = InStr(TextArbeit, "Name", vbBinaryCompare)
                    SizeF = InStr(TextArbeit, "Size", vbBinaryCompare)
                    UnitF = InStr(TextArbeit, "Units", vbBinaryCompare)
                    GdiCharSetF = InStr(TextArbeit, "GdiCharSet", vbBinaryCompare)
                    GdiVerticalFontF = InStr(TextArbeit, "GdiVerticalFont", vbBinaryCompare)
                    endeF = InStr(TextArbeit, "]", vbBinaryCompare)
                    Pnamef = Mid(TextArbeit, NameF + 5, SizeF - NameF - 7)
                    Psizef = Mid(TextArbeit, SizeF + 5, UnitF - SizeF - 7)
                    Kommastelle = InStr(Psizef, ",", vbBinaryCompare)
                    If Kommastelle <> 0 Then Mid(Psizef, Kommastelle, 1) = "."
                    Schriftgröße = Labelhöhe / 3.7795275591   '----Zeichengröße zum Zeichnen
                    Einheit = Val(Mid(TextArbeit, UnitF + 6, GdiCharSetF - UnitF - 8))
                    Zeichensatz = Val(Mid(TextArbeit, GdiCharSetF + 11, GdiVerticalFontF - GdiCharSetF - 13))
                    Psizef = Mid(TextArbeit, GdiVerticalFontF + 16, endeF - Kommastelle - 16)
                    If Psizef = "False" Then Vertikalschrift = False Else Vertikalschrift = True
                    a = Label1.ForeColor.A
                    r = Label1.ForeColor.R
                    gr = Label1.ForeColor.G
                    b = Label1.ForeColor.B
                    Brushfarbe = New SolidBrush(Color.FromArgb(a, r, gr, b))
                    g.DrawString(Label1.Text, New Font(Pnamef, Schriftgröße, FontStyle.Regular, Einheit, Zeichensatz, Vertikalschrift), Brushfarbe, New Point(20 + 14, YPos))

                    Label1.Text = MyDataTable(i - 1).Item(3).ToString
                    ' Inhalt Label 4
                    TextArbeit = Label1.Font.ToString
                    NameF = InStr(TextArbeit, "Name", vbBinaryCompare)
                    SizeF = InStr(TextArbeit, "Size", vbBinaryCompare)
                    UnitF = InStr(TextArbeit, "Units", vbBinaryCompare)
                    GdiCharSetF = InStr(TextArbeit, "GdiCharSet", vbBinaryCompare)
                    GdiVerticalFontF = InStr(TextArbeit, "GdiVerticalFont", vbBinaryCompare)
                    endeF = InStr(TextArbeit, "]", vbBinaryCompare)
                    Pnamef = Mid(TextArbeit, NameF + 5, SizeF - NameF - 7)
                    Psizef = Mid(TextArbeit, SizeF + 5, UnitF - SizeF - 7)
                    Kommastelle = InStr(Psizef, ",", vbBinaryCompare)
                    If Kommastelle <> 0 Then Mid(Psizef, Kommastelle, 1) = "."
                    Schriftgröße = Labelhöhe / 3.7795275591   '----Zeichengröße zum Zeichnen
                    Einheit = Val(Mid(TextArbeit, UnitF + 6, GdiCharSetF - UnitF - 8))
                    Zeichensatz = Val(Mid(TextArbeit, GdiCharSetF + 11, GdiVerticalFontF - GdiCharSetF - 13))
                    Psizef = Mid(TextArbeit, GdiVerticalFontF + 16, endeF - Kommastelle - 16)
                    If Psizef = "False" Then Vertikalschrift = False Else Vertikalschrift = True
                    a = Label1.ForeColor.A
                    r = Label1.ForeColor.R
                    gr = Label1.ForeColor.G
                    b = Label1.ForeColor.B
                    Brushfarbe = New SolidBrush(Color.FromArgb(a, r, gr, b))
                    g.DrawString(Label1.Text, New Font(Pnamef, Schriftgröße, FontStyle.Regular, Einheit, Zeichensatz, Vertikalschrift), Brushfarbe, New Point(151 - Label1.Width / 3.7795275591 / 2, YPos))

                    Label1.Text = MyDataTable(i - 1).Item(4).ToString
                    ' Inhalt Label 5
                    TextArbeit = Label1.Font.ToString
                    NameF = InStr(TextArbeit, "Name", vbBinaryCompare)
                    SizeF = InStr(TextArbeit, "Size", vbBinaryCompare)
                    UnitF = InStr(TextArbeit, "Units", vbBinaryCompare)
                    GdiCharSetF = InStr(TextArbeit, "GdiCharSet", vbBinaryCompare)
                    GdiVerticalFontF = InStr(TextArbeit, "GdiVerticalFont", vbBinaryCompare)
                    endeF = InStr(TextArbeit, "]", vbBinaryCompare)
                    Pnamef = Mid(TextArbeit, NameF + 5, SizeF - NameF - 7)
                    Psizef = Mid(TextArbeit, SizeF + 5, UnitF - SizeF - 7)
                    Kommastelle = InStr(Psizef, ",", vbBinaryCompare)
                    If Kommastelle <> 0 Then Mid(Psizef, Kommastelle, 1) = "."
                    Schriftgröße = Labelhöhe / 3.7795275591   '----Zeichengröße zum Zeichnen
                    Einheit = Val(Mid(TextArbeit, UnitF + 6, GdiCharSetF - UnitF - 8))
                    Zeichensatz = Val(Mid(TextArbeit, GdiCharSetF + 11, GdiVerticalFontF - GdiCharSetF - 13))
                    Psizef = Mid(TextArbeit, GdiVerticalFontF + 16, endeF - Kommastelle - 16)
                    If Psizef = "False" Then Vertikalschrift = False Else Vertikalschrift = True
                    a = Label1.ForeColor.A
                    r = Label1.ForeColor.R
                    gr = Label1.ForeColor.G
                    b = Label1.ForeColor.B
                    Brushfarbe = New SolidBrush(Color.FromArgb(a, r, gr, b))
                    g.DrawString(Label1.Text, New Font(Pnamef, Schriftgröße, FontStyle.Regular, CType(Einheit, GraphicsUnit), Zeichensatz, Vertikalschrift), Brushfarbe, New Point(173 - Label1.Width / 3.7795275591 / 2, YPos))


                    Label1.Text = MyDataTable(i - 1).Item(5).ToString
                    ' Farbabfrage und Betrag darstellung
                    TextArbeit = MyDataTable(i - 1).Item(5).ToString
                    ' The sixth cell is converted here only for its sign; the search mode itself
                    ' never looks at amounts.
                    Ganzbetrag = KetteZuBetrag(TextArbeit)
                    If Ganzbetrag < 0 Then Label1.ForeColor = Color.Red Else Label1.ForeColor = Color.Black
                    ' Inhalt Label 6
                    TextArbeit = Label1.Font.ToString
                    NameF = InStr(TextArbeit, "Name", vbBinaryCompare)
                    SizeF = InStr(TextArbeit, "Size", vbBinaryCompare)
                    UnitF = InStr(TextArbeit, "Units", vbBinaryCompare)
                    GdiCharSetF = InStr(TextArbeit, "GdiCharSet", vbBinaryCompare)
                    GdiVerticalFontF = InStr(TextArbeit, "GdiVerticalFont", vbBinaryCompare)
                    endeF = InStr(TextArbeit, "]", vbBinaryCompare)
                    Pnamef = Mid(TextArbeit, NameF + 5, SizeF - NameF - 7)
                    Psizef = Mid(TextArbeit, SizeF + 5, UnitF - SizeF - 7)
                    Kommastelle = InStr(Psizef, ",", vbBinaryCompare)
                    If Kommastelle <> 0 Then Mid(Psizef, Kommastelle, 1) = "."
                    Schriftgröße = Labelhöhe / 3.7795275591   '----Zeichengröße zum Zeichnen
                    Einheit = Val(Mid(TextArbeit, UnitF + 6, GdiCharSetF - UnitF - 8))
                    Zeichensatz = Val(Mid(TextArbeit, GdiCharSetF + 11, GdiVerticalFontF - GdiCharSetF - 13))
                    Psizef = Mid(TextArbeit, GdiVerticalFontF + 16, endeF - Kommastelle - 16)
                    If Psizef = "False" Then Vertikalschrift = False Else Vertikalschrift = True
                    a = Label1.ForeColor.A
                    r = Label1.ForeColor.R
                    gr = Label1.ForeColor.G
                    b = Label1.ForeColor.B
                    Brushfarbe = New SolidBrush(Color.FromArgb(a, r, gr, b))
                    g.DrawString(Label1.Text, New Font(Pnamef, Schriftgröße, FontStyle.Regular, CType(Einheit, GraphicsUnit), Zeichensatz, Vertikalschrift), Brushfarbe, New Point(195 - Label1.Width / 3.7795275591 / 2, YPos))

                    ' Rows that fail the search take no space, so a page may cover many more table
                    ' rows than it has printed lines.
                    YPos = YPos + Schriftgröße / 2 '-Schreibposition um eine Zeile weiterstellen
                    ' Same bottom limit as in the other modes: once YPos passes it, no further row
                    ' is tested on this page.
                    If YPos > 297 - 15 - Schriftgröße / 2 Then '-Überlauf nach unten abfragen und Seitenwechsel anfordern
                        ' The next page resumes the search at the row after the last match printed
                        ' on this one.
                        Anfang = i + 1
                        Seiten = Seiten + 1
                        e.HasMorePages = True
                        Exit For
                    End If
                    e.HasMorePages = False
                End If
            Next

        End If

        ' Bestand mode: the fourth column, converted by KetteZuBetrag, must lie in the range from
        ' NumericUpDown3 to NumericUpDown4.
        If DruckenDialog.RadioButton4.Checked = True Then
            'Drucken für ausgewählte Bestand
            Dim vonbestand As Single = DruckenDialog.NumericUpDown3.Value
            ' Upper bound; when it is below the lower bound, only the lower one counts.
            Dim bisbestand As Single = DruckenDialog.NumericUpDown4.Value
            For i = Anfang To DataGridView1.RowCount

                ' The filter reads the fourth column (Item(3)) before anything is drawn, so rows
                ' outside the range are skipped without touching Label1.
                TextArbeit = MyDataTable(i - 1).Item(3).ToString
                ' Converted by KetteZuBetrag and kept as a Single, so the comparison below is made at
                ' Single precision.
                Ganzbetrag = KetteZuBetrag(TextArbeit)
                ' Inclusive range. Example: bounds 0 and 100 print every row whose value is from 0
                ' to 100; bounds 100 and 0 print every row of 100 or more.
                If (Ganzbetrag >= vonbestand And bisbestand < vonbestand) Or (Ganzbetrag >= vonbestand And Ganzbetrag <= bisbestand) Then

                    Label1.Text = MyDataTable(i - 1).Item(0).ToString
                    Label1.ForeColor = Color.Black
                    ' Inhalt Label 1
                    TextArbeit = Label1.Font.ToString
                    NameF = InStr(TextArbeit, "Name", vbBinaryCompare)
                    SizeF = InStr(TextArbeit, "Size", vbBinaryCompare)
                    UnitF = InStr(TextArbeit, "Units", vbBinaryCompare)
                    GdiCharSetF = InStr(TextArbeit, "GdiCharSet", vbBinaryCompare)
                    GdiVerticalFontF = InStr(TextArbeit, "GdiVerticalFont", vbBinaryCompare)
                    endeF = InStr(TextArbeit, "]", vbBinaryCompare)
                    Pnamef = Mid(TextArbeit, NameF + 5, SizeF - NameF - 7)
                    Psizef = Mid(TextArbeit, SizeF + 5, UnitF - SizeF - 7)
                    Kommastelle = InStr(Psizef, ",", vbBinaryCompare)
                    If Kommastelle <> 0 Then Mid(Psizef, Kommastelle, 1) = "."
                    ' Example: a label 19 pixels high gives 5.03, stored as 5; the half step of
                    ' 2.5 is then rounded to even, so rows land at 15, 18, 20, 22 mm and on in 2
                    ' mm steps.
                    Schriftgröße = Labelhöhe / 3.7795275591   '----Zeichengröße zum Zeichnen
                    Einheit = Val(Mid(TextArbeit, UnitF + 6, GdiCharSetF - UnitF - 8))
                    Zeichensatz = Val(Mid(TextArbeit, GdiCharSetF + 11, GdiVerticalFontF - GdiCharSetF - 13))
                    Psizef = Mid(TextArbeit, GdiVerticalFontF + 16, endeF - Kommastelle - 16)
                    If Psizef = "False" Then Vertikalschrift = False Else Vertikalschrift = True
                    Dim a As Byte = Label1.ForeColor.A
                    Dim r As Byte = Label1.ForeColor.R
                    Dim gr As Byte = Label1.ForeColor.G
                    Dim b As Byte = Label1.ForeColor.B
                    Dim Brushfarbe As Brush = New SolidBrush(Color.FromArgb(a, r, gr, b))
                    g.DrawString(Label1.Text, New Font(Pnamef, Schriftgröße, FontStyle.Regular, CType(Einheit, GraphicsUnit), Zeichensatz, Vertikalschrift), Brushfarbe, New Point(15 - Label1.Width / 3.7795275591 / 2, YPos))

                    Label1.Text = MyDataTable(i - 1).Item(1).ToString
                    ' Inhalt Label 2
                    TextArbeit = Label1.Font.ToString
                    NameF = InStr(TextArbeit, "Name", vbBinaryCompare)
                    SizeF = InStr(TextArbeit, "Size", vbBinaryCompare)
                    UnitF = InStr(TextArbeit, "Units", vbBinaryCompare)
                    GdiCharSetF = InStr(TextArbeit, "GdiCharSet", vbBinaryCompare)
                    GdiVerticalFontF = InStr(TextArbeit, "GdiVerticalFont", vbBinaryCompare)
                    endeF = InStr(TextArbeit, "]", vbBinaryCompare)
                    Pnamef = Mid(TextArbeit, NameF + 5, SizeF - NameF - 7)
                    Psizef = Mid(TextArbeit, SizeF + 5, UnitF - SizeF - 7)
                    Kommastelle = InStr(Psizef, ",", vbBinaryCompare)
                    If Kommastelle <> 0 Then Mid(Psizef, Kommastelle, 1) = "."
                    Schriftgröße = Labelhöhe / 3.7795275591   '----Zeichengröße zum Zeichnen
                    Einheit = Val(Mid(TextArbeit, UnitF + 6, GdiCharSetF - UnitF - 8))
                    Zeichensatz = Val(Mid(TextArbeit, GdiCharSetF + 11, GdiVerticalFontF - GdiCharSetF - 13))
                    Psizef = Mid(TextArbeit, GdiVerticalFontF + 16, endeF - Kommastelle - 16)
                    If Psizef = "False" Then Vertikalschrift = False Else Vertikalschrift = True
                    a = Label1.ForeColor.A
                    r = Label1.ForeColor.R
                    gr = Label1.ForeColor.G
                    b = Label1.ForeColor.B
                    Brushfarbe = New SolidBrush(Color.FromArgb(a, r, gr, b))
                    g.DrawString(Label1.Text, New Font(Pnamef, Schriftgröße, FontStyle.Regular, Einheit, CType(Zeichensatz, Integer), Vertikalschrift), Brushfarbe, New Point(15 + 3, YPos))

                    Label1.Text = MyDataTable(i - 1).Item(2).ToString
                    ' Inhalt Label 3   '------Abschneiden,falls der Text zum Druck zu lang ist
                    While Label1.Width > 699
                        Label1.Text = Mid(Label1.Text, 1, Len(Label1.Text) - 1)
                    End While
                    TextArbeit = Label1.Font.ToString
                    NameF = InStr(TextArbeit, "Name", vbBinaryCompare)
                    SizeF = InStr(TextArbeit, "Size", vbBinaryCompare)
                    UnitF = InStr(TextArbeit, "Units", vbBinaryCompare)
                    GdiCharSetF = InStr(TextArbeit, "GdiCharSet", vbBinaryCompare)
                    GdiVerticalFontF = InStr(TextArbeit, "GdiVerticalFont", vbBinaryCompare)
                    endeF = InStr(TextArbeit, "]", vbBinaryCompare)
                    Pnamef = Mid(TextArbeit, NameF + 5, SizeF - NameF - 7)
                    Psizef = Mid(TextArbeit, SizeF + 5, UnitF - SizeF - 7)
                    Kommastelle = InStr(Psizef, ",", vbBinaryCompare)
                    If Kommastelle <> 0 Then Mid(Psizef, Kommastelle, 1) = "."
                    Schriftgröße = Labelhöhe / 3.7795275591   '----Zeichengröße zum Zeichnen
                    Einheit = Val(Mid(TextArbeit, UnitF + 6, GdiCharSetF - UnitF - 8))
                    Zeichensatz = Val(Mid(TextArbeit, GdiCharSetF + 11, GdiVerticalFontF - GdiCharSetF - 13))
                    Psizef = Mid(TextArbeit, GdiVerticalFontF + 16, endeF - Kommastelle - 16)
                    If Psizef = "False" Then Vertikalschrift = False Else Vertikalschrift = True
                    a = Label1.ForeColor.A
                    r = Label1.ForeColor.R
                    gr = Label1.ForeColor.G
                    b = Label1.ForeColor.B
                    Brushfarbe = New SolidBrush(Color.FromArgb(a, r, gr, b))
                    g.DrawString(Label1.Text, New Font(Pnamef, Schriftgröße, FontStyle.Regular, Einheit, Zeichensatz, Vertikalschrift), Brushfarbe, New Point(20 + 14, YPos))

                    ' This cell is the one the filter tested, but it prints as its stored text,
                    ' not as the number KetteZuBetrag made of it.
                    Label1.Text = MyDataTable(i - 1).Item(3).ToString
                    ' Inhalt Label 4
                    TextArbeit = Label1.Font.ToString
                    NameF = InStr(TextArbeit, "Name", vbBinaryCompare)
                    SizeF = InStr(TextArbeit, "Size", vbBinaryCompare)
                    UnitF = InStr(TextArbeit, "Units", vbBinaryCompare)
                    GdiCharSetF = InStr(TextArbeit, "GdiCharSet", vbBinaryCompare)
                    GdiVerticalFontF = InStr(TextArbeit, "GdiVerticalFont", vbBinaryCompare)
                    endeF = InStr(TextArbeit, "]", vbBinaryCompare)
                    Pnamef = Mid(TextArbeit, NameF + 5, SizeF - NameF - 7)
                    Psizef = Mid(TextArbeit, SizeF + 5, UnitF - SizeF - 7)
                    Kommastelle = InStr(Psizef, ",", vbBinaryCompare)
                    If Kommastelle <> 0 Then Mid(Psizef, Kommastelle, 1) = "."
                    Schriftgröße = Labelhöhe / 3.7795275591   '----Zeichengröße zum Zeichnen
                    Einheit = Val(Mid(TextArbeit, UnitF + 6, GdiCharSetF - UnitF - 8))
                    Zeichensatz = Val(Mid(TextArbeit, GdiCharSetF + 11, GdiVerticalFontF - GdiCharSetF - 13))
                    Psizef = Mid(TextArbeit, GdiVerticalFontF + 16, endeF - Kommastelle - 16)
                    If Psizef = "False" Then Vertikalschrift = False Else Vertikalschrift = True
                    a = Label1.ForeColor.A
                    r = Label1.ForeColor.R
                    gr = Label1.ForeColor.G
                    b = Label1.ForeColor.B
                    Brushfarbe = New SolidBrush(Color.FromArgb(a, r, gr, b))
                    g.DrawString(Label1.Text, New Font(Pnamef, Schriftgröße, FontStyle.Regular, Einheit, Zeichensatz, Vertikalschrift), Brushfarbe, New Point(151 - Label1.Width / 3.7795275591 / 2, YPos))

                    Label1.Text = MyDataTable(i - 1).Item(4).ToString
                    ' Inhalt Label 5
                    TextArbeit = Label1.Font.ToString
                    NameF = InStr(TextArbeit, "Name", vbBinaryCompare)
                    SizeF = InStr(TextArbeit, "Size", vbBinaryCompare)
                    UnitF = InStr(TextArbeit, "Units", vbBinaryCompare)
                    GdiCharSetF = InStr(TextArbeit, "GdiCharSet", vbBinaryCompare)
                    GdiVerticalFontF = InStr(TextArbeit, "GdiVerticalFont", vbBinaryCompare)
                    endeF = InStr(TextArbeit, "]", vbBinaryCompare)
                    Pnamef = Mid(TextArbeit, NameF + 5, SizeF - NameF - 7)
                    Psizef = Mid(TextArbeit, SizeF + 5, UnitF - SizeF - 7)
                    Kommastelle = InStr(Psizef, ",", vbBinaryCompare)
                    If Kommastelle <> 0 Then Mid(Psizef, Kommastelle, 1) = "."
                    Schriftgröße = Labelhöhe / 3.7795275591   '----Zeichengröße zum Zeichnen
                    Einheit = Val(Mid(TextArbeit, UnitF + 6, GdiCharSetF - UnitF - 8))
                    Zeichensatz = Val(Mid(TextArbeit, GdiCharSetF + 11, GdiVerticalFontF - GdiCharSetF - 13))
                    Psizef = Mid(TextArbeit, GdiVerticalFontF + 16, endeF - Kommastelle - 16)
                    If Psizef = "False" Then Vertikalschrift = False Else Vertikalschrift = True
                    a = Label1.ForeColor.A
                    r = Label1.ForeColor.R
                    gr = Label1.ForeColor.G
                    b = Label1.ForeColor.B
                    Brushfarbe = New SolidBrush(Color.FromArgb(a, r, gr, b))
                    g.DrawString(Label1.Text, New Font(Pnamef, Schriftgröße, FontStyle.Regular, CType(Einheit, GraphicsUnit), Zeichensatz, Vertikalschrift), Brushfarbe, New Point(173 - Label1.Width / 3.7795275591 / 2, YPos))


                    Label1.Text = MyDataTable(i - 1).Item(5).ToString
                    ' Farbabfrage und Betrag darstellung
                    TextArbeit = MyDataTable(i - 1).Item(5).ToString
                    ' Converted again, now for the sixth column, so after this line Ganzbetrag no
                    ' longer holds the fourth-column value the filter compared.
                    Ganzbetrag = KetteZuBetrag(TextArbeit)
                    If Ganzbetrag < 0 Then Label1.ForeColor = Color.Red Else Label1.ForeColor = Color.Black
                    ' Inhalt Label 6
                    TextArbeit = Label1.Font.ToString
                    NameF = InStr(TextArbeit, "Name", vbBinaryCompare)
                    SizeF = InStr(TextArbeit, "Size", vbBinaryCompare)
                    UnitF = InStr(TextArbeit, "Units", vbBinaryCompare)
                    GdiCharSetF = InStr(TextArbeit, "GdiCharSet", vbBinaryCompare)
                    GdiVerticalFontF = InStr(TextArbeit, "GdiVerticalFont", vbBinaryCompare)
                    endeF = InStr(TextArbeit, "]", vbBinaryCompare)
                    Pnamef = Mid(TextArbeit, NameF + 5, SizeF - NameF - 7)
                    Psizef = Mid(TextArbeit, SizeF + 5, UnitF - SizeF - 7)
                    Kommastelle = InStr(Psizef, ",", vbBinaryCompare)
                    If Kommastelle <> 0 Then Mid(Psizef, Kommastelle, 1) = "."
                    Schriftgröße = Labelhöhe / 3.7795275591   '----Zeichengröße zum Zeichnen
                    Einheit = Val(Mid(TextArbeit, UnitF + 6, GdiCharSetF - UnitF - 8))
                    Zeichensatz = Val(Mid(TextArbeit, GdiCharSetF + 11, GdiVerticalFontF - GdiCharSetF - 13))
                    Psizef = Mid(TextArbeit, GdiVerticalFontF + 16, endeF - Kommastelle - 16)
                    If Psizef = "False" Then Vertikalschrift = False Else Vertikalschrift = True
                    a = Label1.ForeColor.A
                    r = Label1.ForeColor.R
                    gr = Label1.ForeColor.G
                    b = Label1.ForeColor.B
                    Brushfarbe = New SolidBrush(Color.FromArgb(a, r, gr, b))
                    g.DrawString(Label1.Text, New Font(Pnamef, Schriftgröße, FontStyle.Regular, CType(Einheit, GraphicsUnit), Zeichensatz, Vertikalschrift), Brushfarbe, New Point(195 - Label1.Width / 3.7795275591 / 2, YPos))

                    YPos = YPos + Schriftgröße / 2 '-Schreibposition um eine Zeile weiterstellen
                    ' The test is strictly greater, so a line whose new position equals the limit
                    ' does not break the page.
                    If YPos > 297 - 15 - Schriftgröße / 2 Then '-Überlauf nach unten abfragen und Seitenwechsel anfordern
                        ' The next page's range test starts at the row after the last one printed.
                        Anfang = i + 1
                        Seiten = Seiten + 1
                        e.HasMorePages = True
                        Exit For
                    End If
                    e.HasMorePages = False
                End If
            Next
        End If

        ' Summe mode: the fifth column, converted by KetteZuBetrag, decides which rows print.
        If DruckenDialog.RadioButton5.Checked = True Then
            'Drucken für ausgewählte Summenbereich
            Dim vonsumme As Single = DruckenDialog.NumericUpDown6.Value
            Dim bissumme As Single = DruckenDialog.NumericUpDown5.Value
            For i = Anfang To DataGridView1.RowCount

                ' Reads the fifth column (Item(4)) into the scratch text before the conversion.
                TextArbeit = MyDataTable(i - 1).Item(4).ToString
                Ganzbetrag = KetteZuBetrag(TextArbeit)
                ' Inclusive range with the same rule for a reversed pair. Example: -50 to 50
                ' prints every sum from -50 to 50; 50 to -50 prints every sum of 50 or more.
                If (Ganzbetrag >= vonsumme And bissumme < vonsumme) Or (Ganzbetrag >= vonsumme And Ganzbetrag <= bissumme) Then

                    Label1.Text = MyDataTable(i - 1).Item(0).ToString
                    Label1.ForeColor = Color.Black
                    ' Inhalt Label 1
                    TextArbeit = Label1.Font.ToString
                    NameF = InStr(TextArbeit, "Name", vbBinaryCompare)
                    SizeF = InStr(TextArbeit, "Size", vbBinaryCompare)
                    UnitF = InStr(TextArbeit, "Units", vbBinaryCompare)
                    GdiCharSetF = InStr(TextArbeit, "GdiCharSet", vbBinaryCompare)
                    GdiVerticalFontF = InStr(TextArbeit, "GdiVerticalFont", vbBinaryCompare)
                    endeF = InStr(TextArbeit, "]", vbBinaryCompare)
                    Pnamef = Mid(TextArbeit, NameF + 5, SizeF - NameF - 7)
                    Psizef = Mid(TextArbeit, SizeF + 5, UnitF - SizeF - 7)
                    Kommastelle = InStr(Psizef, ",", vbBinaryCompare)
                    If Kommastelle <> 0 Then Mid(Psizef, Kommastelle, 1) = "."
                    ' Example: a label 26 pixels high gives 6.88, stored as 7; the bottom limit is
                    ' then 297 - 15 - 3.5 = 278.5.
                    Schriftgröße = Labelhöhe / 3.7795275591   '----Zeichengröße zum Zeichnen
                    Einheit = Val(Mid(TextArbeit, UnitF + 6, GdiCharSetF - UnitF - 8))
                    Zeichensatz = Val(Mid(TextArbeit, GdiCharSetF + 11, GdiVerticalFontF - GdiCharSetF - 13))
                    Psizef = Mid(TextArbeit, GdiVerticalFontF + 16, endeF - Kommastelle - 16)
                    If Psizef = "False" Then Vertikalschrift = False Else Vertikalschrift = True
                    Dim a As Byte = Label1.ForeColor.A
                    Dim r As Byte = Label1.ForeColor.R
                    Dim gr As Byte = Label1.ForeColor.G
                    Dim b As Byte = Label1.ForeColor.B
                    Dim Brushfarbe As Brush = New SolidBrush(Color.FromArgb(a, r, gr, b))
                    g.DrawString(Label1.Text, New Font(Pnamef, Schriftgröße, FontStyle.Regular, CType(Einheit, GraphicsUnit), Zeichensatz, Vertikalschrift), Brushfarbe, New Point(15 - Label1.Width / 3.7795275591 / 2, YPos))

                    Label1.Text = MyDataTable(i - 1).Item(1).ToString
                    ' Inhalt Label 2
                    TextArbeit = Label1.Font.ToString
                    NameF = InStr(TextArbeit, "Name", vbBinaryCompare)
                    SizeF = InStr(TextArbeit, "Size", vbBinaryCompare)
                    UnitF = InStr(TextArbeit, "Units", vbBinaryCompare)
                    GdiCharSetF = InStr(TextArbeit, "GdiCharSet", vbBinaryCompare)
                    GdiVerticalFontF = InStr(TextArbeit, "GdiVerticalFont", vbBinaryCompare)
                    endeF = InStr(TextArbeit, "]", vbBinaryCompare)
                    Pnamef = Mid(TextArbeit, NameF + 5, SizeF - NameF - 7)
                    Psizef = Mid(TextArbeit, SizeF + 5, UnitF - SizeF - 7)
                    Kommastelle = InStr(Psizef, ",", vbBinaryCompare)
                    If Kommastelle <> 0 Then Mid(Psizef, Kommastelle, 1) = "."
                    Schriftgröße = Labelhöhe / 3.7795275591   '----Zeichengröße zum Zeichnen
                    Einheit = Val(Mid(TextArbeit, UnitF + 6, GdiCharSetF - UnitF - 8))
                    Zeichensatz = Val(Mid(TextArbeit, GdiCharSetF + 11, GdiVerticalFontF - GdiCharSetF - 13))
                    Psizef = Mid(TextArbeit, GdiVerticalFontF + 16, endeF - Kommastelle - 16)
                    If Psizef = "False" Then Vertikalschrift = False Else Vertikalschrift = True
                    a = Label1.ForeColor.A
                    r = Label1.ForeColor.R
                    gr = Label1.ForeColor.G
                    b = Label1.ForeColor.B
                    Brushfarbe = New SolidBrush(Color.FromArgb(a, r, gr, b))
                    g.DrawString(Label1.Text, New Font(Pnamef, Schriftgröße, FontStyle.Regular, Einheit, CType(Zeichensatz, Integer), Vertikalschrift), Brushfarbe, New Point(15 + 3, YPos))

                    Label1.Text = MyDataTable(i - 1).Item(2).ToString
                    ' Inhalt Label 3   '------Abschneiden,falls der Text zum Druck zu lang ist
                    While Label1.Width > 699
                        Label1.Text = Mid(Label1.Text, 1, Len(Label1.Text) - 1)
                    End While
                    TextArbeit = Label1.Font.ToString
                    NameF = InStr(TextArbeit, "Name", vbBinaryCompare)
                    SizeF = InStr(TextArbeit, "Size", vbBinaryCompare)
                    UnitF = InStr(TextArbeit, "Units", vbBinaryCompare)
                    GdiCharSetF = InStr(TextArbeit, "GdiCharSet", vbBinaryCompare)
                    GdiVerticalFontF = InStr(TextArbeit, "GdiVerticalFont", vbBinaryCompare)
                    endeF = InStr(TextArbeit, "]", vbBinaryCompare)
                    Pnamef = Mid(TextArbeit, NameF + 5, SizeF - NameF - 7)
                    Psizef = Mid(TextArbeit, SizeF + 5, UnitF - SizeF - 7)
                    Kommastelle = InStr(Psizef, ",", vbBinaryCompare)
                    If Kommastelle <> 0 Then Mid(Psizef, Kommastelle, 1) = "."
                    Schriftgröße = Labelhöhe / 3.7795275591   '----Zeichengröße zum Zeichnen
                    Einheit = Val(Mid(TextArbeit, UnitF + 6, GdiCharSetF - UnitF - 8))
                    Zeichensatz = Val(Mid(TextArbeit, GdiCharSetF + 11, GdiVerticalFontF - GdiCharSetF - 13))
                    Psizef = Mid(TextArbeit, GdiVerticalFontF + 16, endeF - Kommastelle - 16)
                    If Psizef = "False" Then Vertikalschrift = False Else Vertikalschrift = True
                    a = Label1.ForeColor.A
                    r = Label1.ForeColor.R
                    gr = Label1.ForeColor.G
                    b = Label1.ForeColor.B
                    Brushfarbe = New SolidBrush(Color.FromArgb(a, r, gr, b))
                    g.DrawString(Label1.Text, New Font(Pnamef, Schriftgröße, FontStyle.Regular, Einheit, Zeichensatz, Vertikalschrift), Brushfarbe, New Point(20 + 14, YPos))

                    Label1.Text = MyDataTable(i - 1).Item(3).ToString
                    ' Inhalt Label 4
                    TextArbeit = Label1.Font.ToString
                    NameF = InStr(TextArbeit, "Name", vbBinaryCompare)
                    SizeF = InStr(TextArbeit, "Size", vbBinaryCompare)
                    UnitF = InStr(TextArbeit, "Units", vbBinaryCompare)
                    GdiCharSetF = InStr(TextArbeit, "GdiCharSet", vbBinaryCompare)
                    GdiVerticalFontF = InStr(TextArbeit, "GdiVerticalFont", vbBinaryCompare)
                    endeF = InStr(TextArbeit, "]", vbBinaryCompare)
                    Pnamef = Mid(TextArbeit, NameF + 5, SizeF - NameF - 7)
                    Psizef = Mid(TextArbeit, SizeF + 5, UnitF - SizeF - 7)
                    Kommastelle = InStr(Psizef, ",", vbBinaryCompare)
                    If Kommastelle <> 0 Then Mid(Psizef, Kommastelle, 1) = "."
                    Schriftgröße = Labelhöhe / 3.7795275591   '----Zeichengröße zum Zeichnen
                    Einheit = Val(Mid(TextArbeit, UnitF + 6, GdiCharSetF - UnitF - 8))
                    Zeichensatz = Val(Mid(TextArbeit, GdiCharSetF + 11, GdiVerticalFontF - GdiCharSetF - 13))
                    Psizef = Mid(TextArbeit, GdiVerticalFontF + 16, endeF - Kommastelle - 16)
                    If Psizef = "False" Then Vertikalschrift = False Else Vertikalschrift = True
                    a = Label1.ForeColor.A
                    r = Label1.ForeColor.R
                    gr = Label1.ForeColor.G
                    b = Label1.ForeColor.B
                    Brushfarbe = New SolidBrush(Color.FromArgb(a, r, gr, b))
                    g.DrawString(Label1.Text, New Font(Pnamef, Schriftgröße, FontStyle.Regular, Einheit, Zeichensatz, Vertikalschrift), Brushfarbe, New Point(151 - Label1.Width / 3.7795275591 / 2, YPos))

                    ' The fifth cell is the value the filter tested, printed here as its stored
                    ' text, centred on 173 mm.
                    Label1.Text = MyDataTable(i - 1).Item(4).ToString
                    ' Inhalt Label 5
                    TextArbeit = Label1.Font.ToString
                    NameF = InStr(TextArbeit, "Name", vbBinaryCompare)
                    SizeF = InStr(TextArbeit, "Size", vbBinaryCompare)
                    UnitF = InStr(TextArbeit, "Units", vbBinaryCompare)
                    GdiCharSetF = InStr(TextArbeit, "GdiCharSet", vbBinaryCompare)
                    GdiVerticalFontF = InStr(TextArbeit, "GdiVerticalFont", vbBinaryCompare)
                    endeF = InStr(TextArbeit, "]", vbBinaryCompare)
                    Pnamef = Mid(TextArbeit, NameF + 5, SizeF - NameF - 7)
                    Psizef = Mid(TextArbeit, SizeF + 5, UnitF - SizeF - 7)
                    Kommastelle = InStr(Psizef, ",", vbBinaryCompare)
                    If Kommastelle <> 0 Then Mid(Psizef, Kommastelle, 1) = "."
                    Schriftgröße = Labelhöhe / 3.7795275591   '----Zeichengröße zum Zeichnen
                    Einheit = Val(Mid(TextArbeit, UnitF + 6, GdiCharSetF - UnitF - 8))
                    Zeichensatz = Val(Mid(TextArbeit, GdiCharSetF + 11, GdiVerticalFontF - GdiCharSetF - 13))
                    Psizef = Mid(TextArbeit, GdiVerticalFontF + 16, endeF - Kommastelle - 16)
                    If Psizef = "False" Then Vertikalschrift = False Else Vertikalschrift = True
                    a = Label1.ForeColor.A
                    r = Label1.ForeColor.R
                    gr = Label1.ForeColor.G
                    b = Label1.ForeColor.B
                    Brushfarbe = New SolidBrush(Color.FromArgb(a, r, gr, b))
                    g.DrawString(Label1.Text, New Font(Pnamef, Schriftgröße, FontStyle.Regular, CType(Einheit, GraphicsUnit), Zeichensatz, Vertikalschrift), Brushfarbe, New Point(173 - Label1.Width / 3.7795275591 / 2, YPos))


                    Label1.Text = MyDataTable(i - 1).Item(5).ToString
                    ' Farbabfrage und Betrag darstellung
                    TextArbeit = MyDataTable(i - 1).Item(5).ToString
                    ' The sign test reads the sixth column, not the fifth one the filter used, so
                    ' a row within the sum range may still print its last cell red.
                    Ganzbetrag = KetteZuBetrag(TextArbeit)
                    If Ganzbetrag < 0 Then Label1.ForeColor = Color.Red Else Label1.ForeColor = Color.Black
                    ' Inhalt Label 6
                    TextArbeit = Label1.Font.ToString
                    NameF = InStr(TextArbeit, "Name", vbBinaryCompare)
                    SizeF = InStr(TextArbeit, "Size", vbBinaryCompare)
                    UnitF = InStr(TextArbeit, "Units", vbBinaryCompare)
                    GdiCharSetF = InStr(TextArbeit, "GdiCharSet", vbBinaryCompare)
                    GdiVerticalFontF = InStr(TextArbeit, "GdiVerticalFont", vbBinaryCompare)
                    endeF = InStr(TextArbeit, "]", vbBinaryCompare)
                    Pnamef = Mid(TextArbeit, NameF + 5, SizeF - NameF - 7)
                    Psizef = Mid(TextArbeit, SizeF + 5, UnitF - SizeF - 7)
                    Kommastelle = InStr(Psizef, ",", vbBinaryCompare)
                    If Kommastelle <> 0 Then Mid(Psizef, Kommastelle, 1) = "."
                    Schriftgröße = Labelhöhe / 3.7795275591   '----Zeichengröße zum Zeichnen
                    Einheit = Val(Mid(TextArbeit, UnitF + 6, GdiCharSetF - UnitF - 8))
                    Zeichensatz = Val(Mid(TextArbeit, GdiCharSetF + 11, GdiVerticalFontF - GdiCharSetF - 13))
                    Psizef = Mid(TextArbeit, GdiVerticalFontF + 16, endeF - Kommastelle - 16)
                    If Psizef = "False" Then Vertikalschrift = False Else Vertikalschrift = True
                    a = Label1.ForeColor.A
                    r = Label1.ForeColor.R
                    gr = Label1.ForeColor.G
                    b = Label1.ForeColor.B
                    Brushfarbe = New SolidBrush(Color.FromArgb(a, r, gr, b))
                    g.DrawString(Label1.Text, New Font(Pnamef, Schriftgröße, FontStyle.Regular, CType(Einheit, GraphicsUnit), Zeichensatz, Vertikalschrift), Brushfarbe, New Point(195 - Label1.Width / 3.7795275591 / 2, YPos))

                    YPos = YPos + Schriftgröße / 2 '-Schreibposition um eine Zeile weiterstellen
                    ' Same limit test as in the other modes; with size 7 a row that moves YPos to
                    ' 279 or more breaks the page.
                    If YPos > 297 - 15 - Schriftgröße / 2 Then '-Überlauf nach unten abfragen und Seitenwechsel anfordern
                        ' The next page starts checking sums at the row after the last one
                        ' printed.
                        Anfang = i + 1
                        Seiten = Seiten + 1
                        e.HasMorePages = True
                        Exit For
                    End If
                    e.HasMorePages = False
                End If
            Next
        End If

        ' Ergebnis mode: the sixth column, the same one whose sign sets the colour, decides which
        ' rows print.
        If DruckenDialog.RadioButton6.Checked = True Then
            'Drucken für ausgewählte Ergebnisbereich
            Dim vonergebnis As Single = DruckenDialog.NumericUpDown8.Value
            Dim bisergebnis As Single = DruckenDialog.NumericUpDown7.Value
            For i = Anfang To DataGridView1.RowCount

                ' Reads the sixth column (Item(5)). The colour test converts this same cell, so
                ' bounds both below 0, say -100 to -1, pick rows whose last cell the colour test
                ' also finds negative and prints red.
                TextArbeit = MyDataTable(i - 1).Item(5).ToString
                Ganzbetrag = KetteZuBetrag(TextArbeit)
                ' Inclusive; when bisergebnis is below vonergebnis, every row from vonergebnis
                ' upward prints.
                If (Ganzbetrag >= vonergebnis And bisergebnis < vonergebnis) Or (Ganzbetrag >= vonergebnis And Ganzbetrag <= bisergebnis) Then

                    Label1.Text = MyDataTable(i - 1).Item(0).ToString
                    Label1.ForeColor = Color.Black
                    ' Inhalt Label 1
                    TextArbeit = Label1.Font.ToString
                    NameF = InStr(TextArbeit, "Name", vbBinaryCompare)
                    SizeF = InStr(TextArbeit, "Size", vbBinaryCompare)
                    UnitF = InStr(TextArbeit, "Units", vbBinaryCompare)
                    GdiCharSetF = InStr(TextArbeit, "GdiCharSet", vbBinaryCompare)
                    GdiVerticalFontF = InStr(TextArbeit, "GdiVerticalFont", vbBinaryCompare)
                    endeF = InStr(TextArbeit, "]", vbBinaryCompare)
                    Pnamef = Mid(TextArbeit, NameF + 5, SizeF - NameF - 7)
                    Psizef = Mid(TextArbeit, SizeF + 5, UnitF - SizeF - 7)
                    Kommastelle = InStr(Psizef, ",", vbBinaryCompare)
                    If Kommastelle <> 0 Then Mid(Psizef, Kommastelle, 1) = "."
                    Schriftgröße = Labelhöhe / 3.7795275591   '----Zeichengröße zum Zeichnen
                    Einheit = Val(Mid(TextArbeit, UnitF + 6, GdiCharSetF - UnitF - 8))
                    Zeichensatz = Val(Mid(TextArbeit, GdiCharSetF + 11, GdiVerticalFontF - GdiCharSetF - 13))
                    Psizef = Mid(TextArbeit, GdiVerticalFontF + 16, endeF - Kommastelle - 16)
                    If Psizef = "False" Then Vertikalschrift = False Else Vertikalschrift = True
                    Dim a As Byte = Label1.ForeColor.A
                    Dim r As Byte = Label1.ForeColor.R
                    Dim gr As Byte = Label1.ForeColor.G
                    Dim b As Byte = Label1.ForeColor.B
                    Dim Brushfarbe As Brush = New SolidBrush(Color.FromArgb(a, r, gr, b))
                    g.DrawString(Label1.Text, New Font(Pnamef, Schriftgröße, FontStyle.Regular, CType(Einheit, GraphicsUnit), Zeichensatz, Vertikalschrift), Brushfarbe, New Point(15 - Label1.Width / 3.7795275591 / 2, YPos))

                    Label1.Text = MyDataTable(i - 1).Item(1).ToString
                    ' Inhalt Label 2
                    TextArbeit = Label1.Font.ToString
                    NameF = InStr(TextArbeit, "Name", vbBinaryCompare)
                    SizeF = InStr(TextArbeit, "Size", vbBinaryCompare)
                    UnitF = InStr(TextArbeit, "Units", vbBinaryCompare)
                    GdiCharSetF = InStr(TextArbeit, "GdiCharSet", vbBinaryCompare)
                    GdiVerticalFontF = InStr(TextArbeit, "GdiVerticalFont", vbBinaryCompare)
                    endeF = InStr(TextArbeit, "]", vbBinaryCompare)
                    Pnamef = Mid(TextArbeit, NameF + 5, SizeF - NameF - 7)
                    Psizef = Mid(TextArbeit, SizeF + 5, UnitF - SizeF - 7)
                    Kommastelle = InStr(Psizef, ",", vbBinaryCompare)
                    If Kommastelle <> 0 Then Mid(Psizef, Kommastelle, 1) = "."
                    Schriftgröße = Labelhöhe / 3.7795275591   '----Zeichengröße zum Zeichnen
                    Einheit = Val(Mid(TextArbeit, UnitF + 6, GdiCharSetF - UnitF - 8))
                    Zeichensatz = Val(Mid(TextArbeit, GdiCharSetF + 11, GdiVerticalFontF - GdiCharSetF - 13))
                    Psizef = Mid(TextArbeit, GdiVerticalFontF + 16, endeF - Kommastelle - 16)
                    If Psizef = "False" Then Vertikalschrift = False Else Vertikalschrift = True
                    a = Label1.ForeColor.A
                    r = Label1.ForeColor.R
                    gr = Label1.ForeColor.G
                    b = Label1.ForeColor.B
                    Brushfarbe = New SolidBrush(Color.FromArgb(a, r, gr, b))
                    g.DrawString(Label1.Text, New Font(Pnamef, Schriftgröße, FontStyle.Regular, Einheit, CType(Zeichensatz, Integer), Vertikalschrift), Brushfarbe, New Point(15 + 3, YPos))

                    Label1.Text = MyDataTable(i - 1).Item(2).ToString
                    ' Inhalt Label 3   '------Abschneiden,falls der Text zum Druck zu lang ist
                    While Label1.Width > 699
                        Label1.Text = Mid(Label1.Text, 1, Len(Label1.Text) - 1)
                    End While
                    TextArbeit = Label1.Font.ToString
                    NameF = InStr(TextArbeit, "Name", vbBinaryCompare)
                    SizeF = InStr(TextArbeit, "Size", vbBinaryCompare)
                    UnitF = InStr(TextArbeit, "Units", vbBinaryCompare)
                    GdiCharSetF = InStr(TextArbeit, "GdiCharSet", vbBinaryCompare)
                    GdiVerticalFontF = InStr(TextArbeit, "GdiVerticalFont", vbBinaryCompare)
                    endeF = InStr(TextArbeit, "]", vbBinaryCompare)
                    Pnamef = Mid(TextArbeit, NameF + 5, SizeF - NameF - 7)
                    Psizef = Mid(TextArbeit, SizeF + 5, UnitF - SizeF - 7)
                    Kommastelle = InStr(Psizef, ",", vbBinaryCompare)
                    If Kommastelle <> 0 Then Mid(Psizef, Kommastelle, 1) = "."
                    Schriftgröße = Labelhöhe / 3.7795275591   '----Zeichengröße zum Zeichnen
                    Einheit = Val(Mid(TextArbeit, UnitF + 6, GdiCharSetF - UnitF - 8))
                    Zeichensatz = Val(Mid(TextArbeit, GdiCharSetF + 11, GdiVerticalFontF - GdiCharSetF - 13))
                    Psizef = Mid(TextArbeit, GdiVerticalFontF + 16, endeF - Kommastelle - 16)
                    If Psizef = "False" Then Vertikalschrift = False Else Vertikalschrift = True
                    a = Label1.ForeColor.A
                    r = Label1.ForeColor.R
                    gr = Label1.ForeColor.G
                    b = Label1.ForeColor.B
                    Brushfarbe = New SolidBrush(Color.FromArgb(a, r, gr, b))
                    g.DrawString(Label1.Text, New Font(Pnamef, Schriftgröße, FontStyle.Regular, Einheit, Zeichensatz, Vertikalschrift), Brushfarbe, New Point(20 + 14, YPos))

                    Label1.Text = MyDataTable(i - 1).Item(3).ToString
                    ' Inhalt Label 4
                    TextArbeit = Label1.Font.ToString
                    NameF = InStr(TextArbeit, "Name", vbBinaryCompare)
                    SizeF = InStr(TextArbeit, "Size", vbBinaryCompare)
                    UnitF = InStr(TextArbeit, "Units", vbBinaryCompare)
                    GdiCharSetF = InStr(TextArbeit, "GdiCharSet", vbBinaryCompare)
                    GdiVerticalFontF = InStr(TextArbeit, "GdiVerticalFont", vbBinaryCompare)
                    endeF = InStr(TextArbeit, "]", vbBinaryCompare)
                    Pnamef = Mid(TextArbeit, NameF + 5, SizeF - NameF - 7)
                    Psizef = Mid(TextArbeit, SizeF + 5, UnitF - SizeF - 7)
                    Kommastelle = InStr(Psizef, ",", vbBinaryCompare)
                    If Kommastelle <> 0 Then Mid(Psizef, Kommastelle, 1) = "."
                    Schriftgröße = Labelhöhe / 3.7795275591   '----Zeichengröße zum Zeichnen
                    Einheit = Val(Mid(TextArbeit, UnitF + 6, GdiCharSetF - UnitF - 8))
                    Zeichensatz = Val(Mid(TextArbeit, GdiCharSetF + 11, GdiVerticalFontF - GdiCharSetF - 13))
                    Psizef = Mid(TextArbeit, GdiVerticalFontF + 16, endeF - Kommastelle - 16)
                    If Psizef = "False" Then Vertikalschrift = False Else Vertikalschrift = True
                    a = Label1.ForeColor.A
                    r = Label1.ForeColor.R
                    gr = Label1.ForeColor.G
                    b = Label1.ForeColor.B
                    Brushfarbe = New SolidBrush(Color.FromArgb(a, r, gr, b))
                    g.DrawString(Label1.Text, New Font(Pnamef, Schriftgröße, FontStyle.Regular, Einheit, Zeichensatz, Vertikalschrift), Brushfarbe, New Point(151 - Label1.Width / 3.7795275591 / 2, YPos))

                    Label1.Text = MyDataTable(i - 1).Item(4).ToString
                    ' Inhalt Label 5
                    TextArbeit = Label1.Font.ToString
                    NameF = InStr(TextArbeit, "Name", vbBinaryCompare)
                    SizeF = InStr(TextArbeit, "Size", vbBinaryCompare)
                    UnitF = InStr(TextArbeit, "Units", vbBinaryCompare)
                    GdiCharSetF = InStr(TextArbeit, "GdiCharSet", vbBinaryCompare)
                    GdiVerticalFontF = InStr(TextArbeit, "GdiVerticalFont", vbBinaryCompare)
                    endeF = InStr(TextArbeit, "]", vbBinaryCompare)
                    Pnamef = Mid(TextArbeit, NameF + 5, SizeF - NameF - 7)
                    Psizef = Mid(TextArbeit, SizeF + 5, UnitF - SizeF - 7)
                    Kommastelle = InStr(Psizef, ",", vbBinaryCompare)
                    If Kommastelle <> 0 Then Mid(Psizef, Kommastelle, 1) = "."
                    Schriftgröße = Labelhöhe / 3.7795275591   '----Zeichengröße zum Zeichnen
                    Einheit = Val(Mid(TextArbeit, UnitF + 6, GdiCharSetF - UnitF - 8))
                    Zeichensatz = Val(Mid(TextArbeit, GdiCharSetF + 11, GdiVerticalFontF - GdiCharSetF - 13))
                    Psizef = Mid(TextArbeit, GdiVerticalFontF + 16, endeF - Kommastelle - 16)
                    If Psizef = "False" Then Vertikalschrift = False Else Vertikalschrift = True
                    a = Label1.ForeColor.A
                    r = Label1.ForeColor.R
                    gr = Label1.ForeColor.G
                    b = Label1.ForeColor.B
                    Brushfarbe = New SolidBrush(Color.FromArgb(a, r, gr, b))
                    g.DrawString(Label1.Text, New Font(Pnamef, Schriftgröße, FontStyle.Regular, CType(Einheit, GraphicsUnit), Zeichensatz, Vertikalschrift), Brushfarbe, New Point(173 - Label1.Width / 3.7795275591 / 2, YPos))


                    Label1.Text = MyDataTable(i - 1).Item(5).ToString
                    ' Farbabfrage und Betrag darstellung
                    TextArbeit = MyDataTable(i - 1).Item(5).ToString
                    ' Same cell the filter tested for this row, converted once more so the sign
                    ' test has its own value in Ganzbetrag.
                    Ganzbetrag = KetteZuBetrag(TextArbeit)
                    If Ganzbetrag < 0 Then Label1.ForeColor = Color.Red Else Label1.ForeColor = Color.Black
                    ' Inhalt Label 6
                    TextArbeit = Label1.Font.ToString
                    NameF = InStr(TextArbeit, "Name", vbBinaryCompare)
                    SizeF = InStr(TextArbeit, "Size", vbBinaryCompare)
                    UnitF = InStr(TextArbeit, "Units", vbBinaryCompare)
                    GdiCharSetF = InStr(TextArbeit, "GdiCharSet", vbBinaryCompare)
                    GdiVerticalFontF = InStr(TextArbeit, "GdiVerticalFont", vbBinaryCompare)
                    endeF = InStr(TextArbeit, "]", vbBinaryCompare)
                    Pnamef = Mid(TextArbeit, NameF + 5, SizeF - NameF - 7)
                    Psizef = Mid(TextArbeit, SizeF + 5, UnitF - SizeF - 7)
                    Kommastelle = InStr(Psizef, ",", vbBinaryCompare)
                    If Kommastelle <> 0 Then Mid(Psizef, Kommastelle, 1) = "."
                    Schriftgröße = Labelhöhe / 3.7795275591   '----Zeichengröße zum Zeichnen
                    Einheit = Val(Mid(TextArbeit, UnitF + 6, GdiCharSetF - UnitF - 8))
                    Zeichensatz = Val(Mid(TextArbeit, GdiCharSetF + 11, GdiVerticalFontF - GdiCharSetF - 13))
                    Psizef = Mid(TextArbeit, GdiVerticalFontF + 16, endeF - Kommastelle - 16)
                    If Psizef = "False" Then Vertikalschrift = False Else Vertikalschrift = True
                    a = Label1.ForeColor.A
                    r = Label1.ForeColor.R
                    gr = Label1.ForeColor.G
                    b = Label1.ForeColor.B
                    Brushfarbe = New SolidBrush(Color.FromArgb(a, r, gr, b))
                    g.DrawString(Label1.Text, New Font(Pnamef, Schriftgröße, FontStyle.Regular, CType(Einheit, GraphicsUnit), Zeichensatz, Vertikalschrift), Brushfarbe, New Point(195 - Label1.Width / 3.7795275591 / 2, YPos))

                    YPos = YPos + Schriftgröße / 2 '-Schreibposition um eine Zeile weiterstellen
                    If YPos > 297 - 15 - Schriftgröße / 2 Then '-Überlauf nach unten abfragen und Seitenwechsel anfordern
                        ' The next page continues with the row after the last printed one.
                        Anfang = i + 1
                        Seiten = Seiten + 1
                        e.HasMorePages = True
                        Exit For
                    End If
                    e.HasMorePages = False
                End If
            Next
        End If

        ' Selection mode: prints the rows selected in DataGridView1, with the selection read anew
        ' on each page as it stands at that moment.
        If DruckenDialog.RadioButton7.Checked = True Then
            'Drucken für ausgewählte Einträge
            For i = Anfang To DataGridView1.RowCount

                ' The grid row and the table row share the index i - 1, so what prints is the
                ' MyDataTable row at the same position as the selected grid row; this matches the
                ' grid only while both list their rows in the same order.
                If DataGridView1.Rows(i - 1).Selected = True Then

                    ' Label1 is reused here too, so printing changes the label's text and colour
                    ' on the form while the grid selection stays as it was.
                    Label1.Text = MyDataTable(i - 1).Item(0).ToString
                    Label1.ForeColor = Color.Black
                    ' Inhalt Label 1
                    TextArbeit = Label1.Font.ToString
                    NameF = InStr(TextArbeit, "Name", vbBinaryCompare)
                    SizeF = InStr(TextArbeit, "Size", vbBinaryCompare)
                    UnitF = InStr(TextArbeit, "Units", vbBinaryCompare)
                    GdiCharSetF = InStr(TextArbeit, "GdiCharSet", vbBinaryCompare)
                    GdiVerticalFontF = InStr(TextArbeit, "GdiVerticalFont", vbBinaryCompare)
                    endeF = InStr(TextArbeit, "]", vbBinaryCompare)
                    Pnamef = Mid(TextArbeit, NameF + 5, SizeF - NameF - 7)
                    Psizef = Mid(TextArbeit, SizeF + 5, UnitF - SizeF - 7)
                    Kommastelle = InStr(Psizef, ",", vbBinaryCompare)
                    If Kommastelle <> 0 Then Mid(Psizef, Kommastelle, 1) = "."
                    Schriftgröße = Labelhöhe / 3.7795275591   '----Zeichengröße zum Zeichnen
                    Einheit = Val(Mid(TextArbeit, UnitF + 6, GdiCharSetF - UnitF - 8))
                    Zeichensatz = Val(Mid(TextArbeit, GdiCharSetF + 11, GdiVerticalFontF - GdiCharSetF - 13))
                    Psizef = Mid(TextArbeit, GdiVerticalFontF + 16, endeF - Kommastelle - 16)
                    If Psizef = "False" Then Vertikalschrift = False Else Vertikalschrift = True
                    Dim a As Byte = Label1.ForeColor.A
                    Dim r As Byte = Label1.ForeColor.R
                    Dim gr As Byte = Label1.ForeColor.G
                    Dim b As Byte = Label1.ForeColor.B
                    Dim Brushfarbe As Brush = New SolidBrush(Color.FromArgb(a, r, gr, b))
                    g.DrawString(Label1.Text, New Font(Pnamef, Schriftgröße, FontStyle.Regular, CType(Einheit, GraphicsUnit), Zeichensatz, Vertikalschrift), Brushfarbe, New Point(15 - Label1.Width / 3.7795275591 / 2, YPos))

                    Label1.Text = MyDataTable(i - 1).Item(1).ToString
                    ' Inhalt Label 2
                    TextArbeit = Label1.Font.ToString
                    NameF = InStr(TextArbeit, "Name", vbBinaryCompare)
                    SizeF = InStr(TextArbeit, "Size", vbBinaryCompare)
                    UnitF = InStr(TextArbeit, "Units", vbBinaryCompare)
                    GdiCharSetF = InStr(TextArbeit, "GdiCharSet", vbBinaryCompare)
                    GdiVerticalFontF = InStr(TextArbeit, "GdiVerticalFont", vbBinaryCompare)
                    endeF = InStr(TextArbeit, "]", vbBinaryCompare)
                    Pnamef = Mid(TextArbeit, NameF + 5, SizeF - NameF - 7)
                    Psizef = Mid(TextArbeit, SizeF + 5, UnitF - SizeF - 7)
                    Kommastelle = InStr(Psizef, ",", vbBinaryCompare)
                    If Kommastelle <> 0 Then Mid(Psizef, Kommastelle, 1) = "."
                    Schriftgröße = Labelhöhe / 3.7795275591   '----Zeichengröße zum Zeichnen
                    Einheit = Val(Mid(TextArbeit, UnitF + 6, GdiCharSetF - UnitF - 8))
                    Zeichensatz = Val(Mid(TextArbeit, GdiCharSetF + 11, GdiVerticalFontF - GdiCharSetF - 13))
                    Psizef = Mid(TextArbeit, GdiVerticalFontF + 16, endeF - Kommastelle - 16)
                    If Psizef = "False" Then Vertikalschrift = False Else Vertikalschrift = True
                    a = Label1.ForeColor.A
                    r = Label1.ForeColor.R
                    gr = Label1.ForeColor.G
                    b = Label1.ForeColor.B
                    Brushfarbe = New SolidBrush(Color.FromArgb(a, r, gr, b))
                    g.DrawString(Label1.Text, New Font(Pnamef, Schriftgröße, FontStyle.Regular, Einheit, CType(Zeichensatz, Integer), Vertikalschrift), Brushfarbe, New Point(15 + 3, YPos))

                    Label1.Text = MyDataTable(i - 1).Item(2).ToString
                    ' Inhalt Label 3   '------Abschneiden,falls der Text zum Druck zu lang ist
                    While Label1.Width > 699
                        ' Same 699-pixel cap as in the other modes, so selected rows with long
                        ' texts print shortened.
                        Label1.Text = Mid(Label1.Text, 1, Len(Label1.Text) - 1)
                    End While
                    TextArbeit = Label1.Font.ToString
                    NameF = InStr(TextArbeit, "Name", vbBinaryCompare)
                    SizeF = InStr(TextArbeit, "Size", vbBinaryCompare)
                    UnitF = InStr(TextArbeit, "Units", vbBinaryCompare)
                    GdiCharSetF = InStr(TextArbeit, "GdiCharSet", vbBinaryCompare)
                    GdiVerticalFontF = InStr(TextArbeit, "GdiVerticalFont", vbBinaryCompare)
                    endeF = InStr(TextArbeit, "]", vbBinaryCompare)
                    Pnamef = Mid(TextArbeit, NameF + 5, SizeF - NameF - 7)
                    Psizef = Mid(TextArbeit, SizeF + 5, UnitF - SizeF - 7)
                    Kommastelle = InStr(Psizef, ",", vbBinaryCompare)
                    If Kommastelle <> 0 Then Mid(Psizef, Kommastelle, 1) = "."
                    Schriftgröße = Labelhöhe / 3.7795275591   '----Zeichengröße zum Zeichnen
                    Einheit = Val(Mid(TextArbeit, UnitF + 6, GdiCharSetF - UnitF - 8))
                    Zeichensatz = Val(Mid(TextArbeit, GdiCharSetF + 11, GdiVerticalFontF - GdiCharSetF - 13))
                    Psizef = Mid(TextArbeit, GdiVerticalFontF + 16, endeF - Kommastelle - 16)
                    If Psizef = "False" Then Vertikalschrift = False Else Vertikalschrift = True
                    a = Label1.ForeColor.A
                    r = Label1.ForeColor.R
                    gr = Label1.ForeColor.G
                    b = Label1.ForeColor.B
                    Brushfarbe = New SolidBrush(Color.FromArgb(a, r, gr, b))
                    g.DrawString(Label1.Text, New Font(Pnamef, Schriftgröße, FontStyle.Regular, Einheit, Zeichensatz, Vertikalschrift), Brushfarbe, New Point(20 + 14, YPos))

                    Label1.Text = MyDataTable(i - 1).Item(3).ToString
                    ' Inhalt Label 4
                    TextArbeit = Label1.Font.ToString
                    NameF = InStr(TextArbeit, "Name", vbBinaryCompare)
                    SizeF = InStr(TextArbeit, "Size", vbBinaryCompare)
                    UnitF = InStr(TextArbeit, "Units", vbBinaryCompare)
                    GdiCharSetF = InStr(TextArbeit, "GdiCharSet", vbBinaryCompare)
                    GdiVerticalFontF = InStr(TextArbeit, "GdiVerticalFont", vbBinaryCompare)
                    endeF = InStr(TextArbeit, "]", vbBinaryCompare)
                    Pnamef = Mid(TextArbeit, NameF + 5, SizeF - NameF - 7)
                    Psizef = Mid(TextArbeit, SizeF + 5, UnitF - SizeF - 7)
                    Kommastelle = InStr(Psizef, ",", vbBinaryCompare)
                    If Kommastelle <> 0 Then Mid(Psizef, Kommastelle, 1) = "."
                    Schriftgröße = Labelhöhe / 3.7795275591   '----Zeichengröße zum Zeichnen
                    Einheit = Val(Mid(TextArbeit, UnitF + 6, GdiCharSetF - UnitF - 8))
                    Zeichensatz = Val(Mid(TextArbeit, GdiCharSetF + 11, GdiVerticalFontF - GdiCharSetF - 13))
                    Psizef = Mid(TextArbeit, GdiVerticalFontF + 16, endeF - Kommastelle - 16)
                    If Psizef = "False" Then Vertikalschrift = False Else Vertikalschrift = True
                    a = Label1.ForeColor.A
                    r = Label1.ForeColor.R
                    gr = Label1.ForeColor.G
                    b = Label1.ForeColor.B
                    Brushfarbe = New SolidBrush(Color.FromArgb(a, r, gr, b))
                    g.DrawString(Label1.Text, New Font(Pnamef, Schriftgröße, FontStyle.Regular, Einheit, Zeichensatz, Vertikalschrift), Brushfarbe, New Point(151 - Label1.Width / 3.7795275591 / 2, YPos))

                    Label1.Text = MyDataTable(i - 1).Item(4).ToString
                    ' Inhalt Label 5
                    TextArbeit = Label1.Font.ToString
                    NameF = InStr(TextArbeit, "Name", vbBinaryCompare)
                    SizeF = InStr(TextArbeit, "Size", vbBinaryCompare)
                    UnitF = InStr(TextArbeit, "Units", vbBinaryCompare)
                    GdiCharSetF = InStr(TextArbeit, "GdiCharSet", vbBinaryCompare)
                    GdiVerticalFontF = InStr(TextArbeit, "GdiVerticalFont", vbBinaryCompare)
                    endeF = InStr(TextArbeit, "]", vbBinaryCompare)
                    Pnamef = Mid(TextArbeit, NameF + 5, SizeF - NameF - 7)
                    Psizef = Mid(TextArbeit, SizeF + 5, UnitF - SizeF - 7)
                    Kommastelle = InStr(Psizef, ",", vbBinaryCompare)
                    If Kommastelle <> 0 Then Mid(Psizef, Kommastelle, 1) = "."
                    Schriftgröße = Labelhöhe / 3.7795275591   '----Zeichengröße zum Zeichnen
                    Einheit = Val(Mid(TextArbeit, UnitF + 6, GdiCharSetF - UnitF - 8))
                    Zeichensatz = Val(Mid(TextArbeit, GdiCharSetF + 11, GdiVerticalFontF - GdiCharSetF - 13))
                    Psizef = Mid(TextArbeit, GdiVerticalFontF + 16, endeF - Kommastelle - 16)
                    If Psizef = "False" Then Vertikalschrift = False Else Vertikalschrift = True
                    a = Label1.ForeColor.A
                    r = Label1.ForeColor.R
                    gr = Label1.ForeColor.G
                    b = Label1.ForeColor.B
                    Brushfarbe = New SolidBrush(Color.FromArgb(a, r, gr, b))
                    g.DrawString(Label1.Text, New Font(Pnamef, Schriftgröße, FontStyle.Regular, CType(Einheit, GraphicsUnit), Zeichensatz, Vertikalschrift), Brushfarbe, New Point(173 - Label1.Width / 3.7795275591 / 2, YPos))


                    Label1.Text = MyDataTable(i - 1).Item(5).ToString
                    ' Farbabfrage und Betrag darstellung
                    TextArbeit = MyDataTable(i - 1).Item(5).ToString
                    Ganzbetrag = KetteZuBetrag(TextArbeit)
                    If Ganzbetrag < 0 Then Label1.ForeColor = Color.Red Else Label1.ForeColor = Color.Black
                    ' Inhalt Label 6
                    TextArbeit = Label1.Font.ToString
                    NameF = InStr(TextArbeit, "Name", vbBinaryCompare)
                    SizeF = InStr(TextArbeit, "Size", vbBinaryCompare)
                    UnitF = InStr(TextArbeit, "Units", vbBinaryCompare)
                    GdiCharSetF = InStr(TextArbeit, "GdiCharSet", vbBinaryCompare)
                    GdiVerticalFontF = InStr(TextArbeit, "GdiVerticalFont", vbBinaryCompare)
                    endeF = InStr(TextArbeit, "]", vbBinaryCompare)
                    Pnamef = Mid(TextArbeit, NameF + 5, SizeF - NameF - 7)
                    Psizef = Mid(TextArbeit, SizeF + 5, UnitF - SizeF - 7)
                    Kommastelle = InStr(Psizef, ",", vbBinaryCompare)
                    If Kommastelle <> 0 Then Mid(Psizef, Kommastelle, 1) = "."
                    Schriftgröße = Labelhöhe / 3.7795275591   '----Zeichengröße zum Zeichnen
                    Einheit = Val(Mid(TextArbeit, UnitF + 6, GdiCharSetF - UnitF - 8))
                    Zeichensatz = Val(Mid(TextArbeit, GdiCharSetF + 11, GdiVerticalFontF - GdiCharSetF - 13))
                    Psizef = Mid(TextArbeit, GdiVerticalFontF + 16, endeF - Kommastelle - 16)
                    If Psizef = "False" Then Vertikalschrift = False Else Vertikalschrift = True
                    a = Label1.ForeColor.A
                    r = Label1.ForeColor.R
                    gr = Label1.ForeColor.G
                    b = Label1.ForeColor.B
                    Brushfarbe = New SolidBrush(Color.FromArgb(a, r, gr, b))
                    g.DrawString(Label1.Text, New Font(Pnamef, Schriftgröße, FontStyle.Regular, CType(Einheit, GraphicsUnit), Zeichensatz, Vertikalschrift), Brushfarbe, New Point(195 - Label1.Width / 3.7795275591 / 2, YPos))

                    ' Unselected rows take no space, so selected rows print one after another
                    ' without gaps.
                    YPos = YPos + Schriftgröße / 2 '-Schreibposition um eine Zeile weiterstellen
                    If YPos > 297 - 15 - Schriftgröße / 2 Then '-Überlauf nach unten abfragen und Seitenwechsel anfordern
                        ' The next page resumes with the row after the last printed one and prints
                        ' the selected rows from there.
                        Anfang = i + 1
                        Seiten = Seiten + 1
                        e.HasMorePages = True
                        Exit For
                    End If
                    e.HasMorePages = False
                End If
            Next
        End If

        ' All-rows mode: no filter, so every row from Anfang onward prints until the page is full.
        If DruckenDialog.RadioButton8.Checked = True Then
            'Drucken für alles
            For i = Anfang To DataGridView1.RowCount

                ' With no filter, every loop pass draws a row, so each full page holds a fixed
                ' number of rows set by the font size: 89 at size 6.
                Label1.Text = MyDataTable(i - 1).Item(0).ToString
                Label1.ForeColor = Color.Black
                ' Inhalt Label 1
                TextArbeit = Label1.Font.ToString
                NameF = InStr(TextArbeit, "Name", vbBinaryCompare)
                SizeF = InStr(TextArbeit, "Size", vbBinaryCompare)
                UnitF = InStr(TextArbeit, "Units", vbBinaryCompare)
                GdiCharSetF = InStr(TextArbeit, "GdiCharSet", vbBinaryCompare)
                GdiVerticalFontF = InStr(TextArbeit, "GdiVerticalFont", vbBinaryCompare)
                endeF = InStr(TextArbeit, "]", vbBinaryCompare)
                Pnamef = Mid(TextArbeit, NameF + 5, SizeF - NameF - 7)
                Psizef = Mid(TextArbeit, SizeF + 5, UnitF - SizeF - 7)
                Kommastelle = InStr(Psizef, ",", vbBinaryCompare)
                If Kommastelle <> 0 Then Mid(Psizef, Kommastelle, 1) = "."
                Schriftgröße = Labelhöhe / 3.7795275591   '----Zeichengröße zum Zeichnen
                Einheit = Val(Mid(TextArbeit, UnitF + 6, GdiCharSetF - UnitF - 8))
                Zeichensatz = Val(Mid(TextArbeit, GdiCharSetF + 11, GdiVerticalFontF - GdiCharSetF - 13))
                Psizef = Mid(TextArbeit, GdiVerticalFontF + 16, endeF - Kommastelle - 16)
                If Psizef = "False" Then Vertikalschrift = False Else Vertikalschrift = True
                Dim a As Byte = Label1.ForeColor.A
                Dim r As Byte = Label1.ForeColor.R
                Dim gr As Byte = Label1.ForeColor.G
                Dim b As Byte = Label1.ForeColor.B
                Dim Brushfarbe As Brush = New SolidBrush(Color.FromArgb(a, r, gr, b))
                g.DrawString(Label1.Text, New Font(Pnamef, Schriftgröße, FontStyle.Regular, CType(Einheit, GraphicsUnit), Zeichensatz, Vertikalschrift), Brushfarbe, New Point(15 - Label1.Width / 3.7795275591 / 2, YPos))

                Label1.Text = MyDataTable(i - 1).Item(1).ToString
                ' Inhalt Label 2
                TextArbeit = Label1.Font.ToString
                NameF = InStr(TextArbeit, "Name", vbBinaryCompare)
                SizeF = InStr(TextArbeit, "Size", vbBinaryCompare)
                UnitF = InStr(TextArbeit, "Units", vbBinaryCompare)
                GdiCharSetF = InStr(TextArbeit, "GdiCharSet", vbBinaryCompare)
                GdiVerticalFontF = InStr(TextArbeit, "GdiVerticalFont", vbBinaryCompare)
                endeF = InStr(TextArbeit, "]", vbBinaryCompare)
                Pnamef = Mid(TextArbeit, NameF + 5, SizeF - NameF - 7)
                Psizef = Mid(TextArbeit, SizeF + 5, UnitF - SizeF - 7)
                Kommastelle = InStr(Psizef, ",", vbBinaryCompare)
                If Kommastelle <> 0 Then Mid(Psizef, Kommastelle, 1) = "."
                Schriftgröße = Labelhöhe / 3.7795275591   '----Zeichengröße zum Zeichnen
                Einheit = Val(Mid(TextArbeit, UnitF + 6, GdiCharSetF - UnitF - 8))
                Zeichensatz = Val(Mid(TextArbeit, GdiCharSetF + 11, GdiVerticalFontF - GdiCharSetF - 13))
                Psizef = Mid(TextArbeit, GdiVerticalFontF + 16, endeF - Kommastelle - 16)
                If Psizef = "False" Then Vertikalschrift = False Else Vertikalschrift = True
                a = Label1.ForeColor.A
                r = Label1.ForeColor.R
                gr = Label1.ForeColor.G
                b = Label1.ForeColor.B
                Brushfarbe = New SolidBrush(Color.FromArgb(a, r, gr, b))
                g.DrawString(Label1.Text, New Font(Pnamef, Schriftgröße, FontStyle.Regular, Einheit, CType(Zeichensatz, Integer), Vertikalschrift), Brushfarbe, New Point(15 + 3, YPos))

                Label1.Text = MyDataTable(i - 1).Item(2).ToString
                ' Inhalt Label 3   '------Abschneiden,falls der Text zum Druck zu lang ist
                While Label1.Width > 699
                    Label1.Text = Mid(Label1.Text, 1, Len(Label1.Text) - 1)
                End While
                TextArbeit = Label1.Font.ToString
                NameF = InStr(TextArbeit, "Name", vbBinaryCompare)
                SizeF = InStr(TextArbeit, "Size", vbBinaryCompare)
                UnitF = InStr(TextArbeit, "Units", vbBinaryCompare)
                GdiCharSetF = InStr(TextArbeit, "GdiCharSet", vbBinaryCompare)
                GdiVerticalFontF = InStr(TextArbeit, "GdiVerticalFont", vbBinaryCompare)
                endeF = InStr(TextArbeit, "]", vbBinaryCompare)
                Pnamef = Mid(TextArbeit, NameF + 5, SizeF - NameF - 7)
                Psizef = Mid(TextArbeit, SizeF + 5, UnitF - SizeF - 7)
                Kommastelle = InStr(Psizef, ",", vbBinaryCompare)
                If Kommastelle <> 0 Then Mid(Psizef, Kommastelle, 1) = "."
                Schriftgröße = Labelhöhe / 3.7795275591   '----Zeichengröße zum Zeichnen
                Einheit = Val(Mid(TextArbeit, UnitF + 6, GdiCharSetF - UnitF - 8))
                Zeichensatz = Val(Mid(TextArbeit, GdiCharSetF + 11, GdiVerticalFontF - GdiCharSetF - 13))
                Psizef = Mid(TextArbeit, GdiVerticalFontF + 16, endeF - Kommastelle - 16)
                If Psizef = "False" Then Vertikalschrift = False Else Vertikalschrift = True
                a = Label1.ForeColor.A
                r = Label1.ForeColor.R
                gr = Label1.ForeColor.G
                b = Label1.ForeColor.B
                Brushfarbe = New SolidBrush(Color.FromArgb(a, r, gr, b))
                g.DrawString(Label1.Text, New Font(Pnamef, Schriftgröße, FontStyle.Regular, Einheit, Zeichensatz, Vertikalschrift), Brushfarbe, New Point(20 + 14, YPos))

                Label1.Text = MyDataTable(i - 1).Item(3).ToString
                ' Inhalt Label 4
                TextArbeit = Label1.Font.ToString
                NameF = InStr(TextArbeit, "Name", vbBinaryCompare)
                SizeF = InStr(TextArbeit, "Size", vbBinaryCompare)
                UnitF = InStr(TextArbeit, "Units", vbBinaryCompare)
                GdiCharSetF = InStr(TextArbeit, "GdiCharSet", vbBinaryCompare)
                GdiVerticalFontF = InStr(TextArbeit, "GdiVerticalFont", vbBinaryCompare)
                endeF = InStr(TextArbeit, "]", vbBinaryCompare)
                Pnamef = Mid(TextArbeit, NameF + 5, SizeF - NameF - 7)
                Psizef = Mid(TextArbeit, SizeF + 5, UnitF - SizeF - 7)
                Kommastelle = InStr(Psizef, ",", vbBinaryCompare)
                If Kommastelle <> 0 Then Mid(Psizef, Kommastelle, 1) = "."
                Schriftgröße = Labelhöhe / 3.7795275591   '----Zeichengröße zum Zeichnen
                Einheit = Val(Mid(TextArbeit, UnitF + 6, GdiCharSetF - UnitF - 8))
                Zeichensatz = Val(Mid(TextArbeit, GdiCharSetF + 11, GdiVerticalFontF - GdiCharSetF - 13))
                Psizef = Mid(TextArbeit, GdiVerticalFontF + 16, endeF - Kommastelle - 16)
                If Psizef = "False" Then Vertikalschrift = False Else Vertikalschrift = True
                a = Label1.ForeColor.A
                r = Label1.ForeColor.R
                gr = Label1.ForeColor.G
                b = Label1.ForeColor.B
                Brushfarbe = New SolidBrush(Color.FromArgb(a, r, gr, b))
                g.DrawString(Label1.Text, New Font(Pnamef, Schriftgröße, FontStyle.Regular, Einheit, Zeichensatz, Vertikalschrift), Brushfarbe, New Point(151 - Label1.Width / 3.7795275591 / 2, YPos))

                Label1.Text = MyDataTable(i - 1).Item(4).ToString
                ' Inhalt Label 5
                TextArbeit = Label1.Font.ToString
                NameF = InStr(TextArbeit, "Name", vbBinaryCompare)
                SizeF = InStr(TextArbeit, "Size", vbBinaryCompare)
                UnitF = InStr(TextArbeit, "Units", vbBinaryCompare)
                GdiCharSetF = InStr(TextArbeit, "GdiCharSet", vbBinaryCompare)
                GdiVerticalFontF = InStr(TextArbeit, "GdiVerticalFont", vbBinaryCompare)
                endeF = InStr(TextArbeit, "]", vbBinaryCompare)
                Pnamef = Mid(TextArbeit, NameF + 5, SizeF - NameF - 7)
                Psizef = Mid(TextArbeit, SizeF + 5, UnitF - SizeF - 7)
                Kommastelle = InStr(Psizef, ",", vbBinaryCompare)
                If Kommastelle <> 0 Then Mid(Psizef, Kommastelle, 1) = "."
                Schriftgröße = Labelhöhe / 3.7795275591   '----Zeichengröße zum Zeichnen
                Einheit = Val(Mid(TextArbeit, UnitF + 6, GdiCharSetF - UnitF - 8))
                Zeichensatz = Val(Mid(TextArbeit, GdiCharSetF + 11, GdiVerticalFontF - GdiCharSetF - 13))
                Psizef = Mid(TextArbeit, GdiVerticalFontF + 16, endeF - Kommastelle - 16)
                If Psizef = "False" Then Vertikalschrift = False Else Vertikalschrift = True
                a = Label1.ForeColor.A
                r = Label1.ForeColor.R
                gr = Label1.ForeColor.G
                b = Label1.ForeColor.B
                Brushfarbe = New SolidBrush(Color.FromArgb(a, r, gr, b))
                g.DrawString(Label1.Text, New Font(Pnamef, Schriftgröße, FontStyle.Regular, CType(Einheit, GraphicsUnit), Zeichensatz, Vertikalschrift), Brushfarbe, New Point(173 - Label1.Width / 3.7795275591 / 2, YPos))


                Label1.Text = MyDataTable(i - 1).Item(5).ToString
                ' Farbabfrage und Betrag darstellung
                TextArbeit = MyDataTable(i - 1).Item(5).ToString
                Ganzbetrag = KetteZuBetrag(TextArbeit)
                If Ganzbetrag < 0 Then Label1.ForeColor = Color.Red Else Label1.ForeColor = Color.Black
                ' Inhalt Label 6
                TextArbeit = Label1.Font.ToString
                NameF = InStr(TextArbeit, "Name", vbBinaryCompare)
                SizeF = InStr(TextArbeit, "Size", vbBinaryCompare)
                UnitF = InStr(TextArbeit, "Units", vbBinaryCompare)
                GdiCharSetF = InStr(TextArbeit, "GdiCharSet", vbBinaryCompare)
                GdiVerticalFontF = InStr(TextArbeit, "GdiVerticalFont", vbBinaryCompare)
                endeF = InStr(TextArbeit, "]", vbBinaryCompare)
                Pnamef = Mid(TextArbeit, NameF + 5, SizeF - NameF - 7)
                Psizef = Mid(TextArbeit, SizeF + 5, UnitF - SizeF - 7)
                Kommastelle = InStr(Psizef, ",", vbBinaryCompare)
                If Kommastelle <> 0 Then Mid(Psizef, Kommastelle, 1) = "."
                Schriftgröße = Labelhöhe / 3.7795275591   '----Zeichengröße zum Zeichnen
                Einheit = Val(Mid(TextArbeit, UnitF + 6, GdiCharSetF - UnitF - 8))
                Zeichensatz = Val(Mid(TextArbeit, GdiCharSetF + 11, GdiVerticalFontF - GdiCharSetF - 13))
                Psizef = Mid(TextArbeit, GdiVerticalFontF + 16, endeF - Kommastelle - 16)
                If Psizef = "False" Then Vertikalschrift = False Else Vertikalschrift = True
                a = Label1.ForeColor.A
                r = Label1.ForeColor.R
                gr = Label1.ForeColor.G
                b = Label1.ForeColor.B
                Brushfarbe = New SolidBrush(Color.FromArgb(a, r, gr, b))
                g.DrawString(Label1.Text, New Font(Pnamef, Schriftgröße, FontStyle.Regular, CType(Einheit, GraphicsUnit), Zeichensatz, Vertikalschrift), Brushfarbe, New Point(195 - Label1.Width / 3.7795275591 / 2, YPos))

                YPos = YPos + Schriftgröße / 2 '-Schreibposition um eine Zeile weiterstellen
                ' When this test never fires, the loop ends at the last row and HasMorePages stays
                ' False, which ends the print job.
                If YPos > 297 - 15 - Schriftgröße / 2 Then '-Überlauf nach unten abfragen und Seitenwechsel anfordern
                    ' Because no row is skipped here, Anfang after a page is the page's first row
                    ' plus the rows printed; starting at row 1 with size 6, the second page starts
                    ' at 1 + 89 = 90.
                    Anfang = i + 1
                    Seiten = Seiten + 1
                    e.HasMorePages = True
                    Exit For
                End If
                e.HasMorePages = False
            Next
        End If

    End Sub

End Class

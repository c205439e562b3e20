''' <summary>
''' Collects standalone helpers for converting numbers and strings: byte-size and duration
''' formatting, reading German-style amounts, padding decimals, letter case in the Latin-1 range,
''' Roman numerals, hex, a two-character number code, German number and fraction words, and simple
''' number tests. The functions keep no module-level state, so they can be called in any order. Most
''' of them work with the 1-based VB string functions Mid, InStr and Len. ZeichenLöschen is the
''' helper the others build on: Zahlwort and Bruchwort use it to drop each processed digit group,
''' and Bruchwort also uses it with Großbuchstaben to shape its ending. ZahlZuHex gets each digit
''' from HexZeichen.
''' </summary>
Module Allgemein
    ''' <summary>
    ''' Divides by 1024 until the value drops below 1024, counting the steps in T, then picks the
    ''' unit from that count. Each division floors, so 1536 gives 1 with T=1, which returns "1 KB",
    ''' and 1048575 returns "1023 KB". Values below 1024, negatives included, come back unchanged
    ''' with " Bytes".
    ''' </summary>
    Public Function KMG(ByVal B As Long) As String
        Dim T As Byte, G As String
        G = "0 Bytes"
        Do Until B < 1024
            B = Int(B / 1024)
            T = T + 1
        Loop
        If T = 0 Then G = CStr(B) + " Bytes"
        If T = 1 Then G = CStr(B) + " KB"
        If T = 2 Then G = CStr(B) + " MB"
        If T = 3 Then G = CStr(B) + " GB"
        If T = 4 Then G = CStr(B) + " TB"
        If T = 5 Then G = CStr(B) + " PB"
        If T = 6 Then G = CStr(B) + " EB"
        If T = 7 Then G = CStr(B) + " ZB"
        If T = 8 Then G = CStr(B) + " YB"
        Return G
    End Function

    ''' <summary>
    ''' Reads an amount that uses dots as thousands separators and a comma as the decimal mark. All
    ''' dots are removed, the first comma becomes a dot, and Val reads the result, since Val expects
    ''' a dot. "1.234,56" becomes "1234,56", then "1234.56", then 1234.56.
    ''' </summary>
    Public Function Betragformatieren(ByVal Kette As String) As Double
        Dim P As Integer
        Do While InStr(Kette, ".") <> 0
            P = InStr(Kette, ".")
            ' Rebuilds the string without the dot at P. The loop repeats until InStr finds no more
            ' dots.
            Kette = Mid(Kette, 1, P - 1) + Mid(Kette, P + 1, Len(Kette))
        Loop
        P = InStr(Kette, ",")
        If P <> 0 Then Mid(Kette, P, 1) = "."
        Return Val(Kette)
    End Function

    ''' <summary>
    ''' Treats both arguments as times counted in days and multiplies their difference by 86400 to
    ''' get seconds. It then picks a display by size: seconds with hundredths, minutes, hours, days,
    ''' months or years, each followed by the next smaller unit taken from the fractional part.
    ''' Months and years use average lengths: 2629746 s is 30.436875 days and 31556952 s is 365.2425
    ''' days. For 150 s, ZP is 2.5 and the result is "02 M 30 S". A difference of 100 years or more
    ''' leaves the result empty.
    ''' </summary>
    Public Function RestZeit(ByVal AktZeit As Double, ByVal ZielZeit As Double) As String
        Dim DifZeit As Double, ZP As Double, WErg As String
        DifZeit = ZielZeit - AktZeit
        DifZeit = DifZeit * 86400
        WErg = ""

        If DifZeit < 60 Then
            ZP = DifZeit
            ' The fractional second is scaled by 100, so 12.345 s shows as "12 S 34 H".
            WErg = Format(Int(ZP), "0#") + " S " + Format(Int((ZP - Int(ZP)) * 100), "0#") + " H"
        ElseIf DifZeit < 3600 Then
            ZP = DifZeit / 60
            WErg = Format(Int(ZP), "0#") + " M " + Format(Int((ZP - Int(ZP)) * 60), "0#") + " S"
        ElseIf DifZeit < 86400 Then
            ZP = DifZeit / 3600
            WErg = Format(Int(ZP), "0#") + " S " + Format(Int((ZP - Int(ZP)) * 60), "0#") + " M"
        ElseIf DifZeit < 2629746 Then
            ZP = DifZeit / 86400
            WErg = Format(Int(ZP), "0#") + " T " + Format(Int((ZP - Int(ZP)) * 24), "0#") + " S"
        ElseIf DifZeit < 31556952 Then
            ZP = DifZeit / 2629746
            ' 30.436875 is the day count of one average month, so the fractional month is turned
            ' into whole days.
            WErg = Format(Int(ZP), "0#") + " M " + Format(Int((ZP - Int(ZP)) * 30.436875), "0#") + " T"
        ElseIf DifZeit < 3155695200 Then
            ZP = DifZeit / 31556952
            WErg = Format(Int(ZP), "0#") + " J " + Format(Int((ZP - Int(ZP)) * 12), "0#") + " M"
        End If

        Return WErg
    End Function

    ''' <summary>
    ''' Returns a whole number from Min to Max inclusive. Rnd lies in [0,1), so the product stays
    ''' below Max-Min+1 and Int yields 0 to Max-Min before Min is added. Min=1 and Max=6 give 1
    ''' through 6.
    ''' </summary>
    Public Function Zufallszahl(ByVal Min As Long, ByVal Max As Long) As Long
        Randomize()
        Return Int((Max - Min + 1) * Rnd()) + Min
    End Function

    ''' <summary>
    ''' Picks one unit for a duration in seconds and moves to the next larger unit once the smaller
    ''' one would reach 100. Minutes start at 100 s, hours at 6000 s (100 min), days at 360000 s
    ''' (100 h), months at 8640000 s (100 days) and years at 262974600 s (100 months). Each later If
    ''' overwrites the result, so the largest matching unit wins: 7200 gives "2 Std". Int floors, so
    ''' 5999 s gives "99 Min".
    ''' </summary>
    Public Function Zeitformat(ByVal Zeit As Long) As String
        Dim WErg As String, WP As Long
        WP = Zeit
        WErg = CStr(WP) + " Sek"
        If Zeit >= 100 Then
            WP = Int(Zeit / 60)
            WErg = CStr(WP) + " Min"
        End If
        If Zeit >= 6000 Then
            WP = Int(Zeit / 3600)
            WErg = CStr(WP) + " Std"
        End If
        If Zeit >= 360000 Then
            WP = Int(Zeit / 86400)
            WErg = CStr(WP) + " Tage"
        End If
        If Zeit >= 8640000 Then
            WP = Int(Zeit / 2629746)
            WErg = CStr(WP) + " Mon"
        End If
        If Zeit >= 262974600 Then
            WP = Int(Zeit / 31556952)
            WErg = CStr(WP) + " Jahre"
        End If
        Return WErg
    End Function

    ''' <summary>
    ''' Pads the text of Wert with zeros until it has at least Stellen digits after the comma. It
    ''' expects CStr to write a comma as the decimal mark and never shortens a longer fraction. In
    ''' such a culture, 3.5 with 2 places gives "3,50", and 4 gives "4,00" because a comma is
    ''' appended first.
    ''' </summary>
    Public Function Nachkommastellen(ByVal Wert As Double, ByVal Stellen As Integer) As String
        Dim WErg As String, WP As String
        Dim W1 As Integer
        WErg = CStr(Wert)
        W1 = InStr(WErg, ",")
        If W1 = 0 Then
            WErg = WErg + ","
            WP = ""
        Else
            WP = Mid(WErg, W1 + 1, Len(WErg))
        End If
        ' Runs zero times when the fraction already has Stellen or more digits, because the upper
        ' bound is then below 1.
        For W1 = 1 To Stellen - Len(WP)
            WErg = WErg + "0"
        Next

        Return WErg
    End Function

    ''' <summary>
    ''' Sums the decimal digits by reading the number's text one character at a time, so 4711 gives
    ''' 13. A leading minus sign reads as 0 through Val, so -123 gives 6.
    ''' </summary>
    Public Function Quersumme(ByVal zahl As Integer) As Integer
        Dim anz, i, Sum As Integer, WZahl As String
        Sum = 0
        WZahl = zahl.ToString
        anz = Len(WZahl)
        For i = 1 To anz
            Sum = Sum + Val(Mid(WZahl, i, 1))
        Next
        Return Sum
    End Function

    ''' <summary>
    ''' Moves a-z and codes 224 to 255 down by 32 to their capitals, mirroring Kleinbuchstaben. WErg
    ''' starts as a copy of Wort, so every other character stays in place and the length never
    ''' changes.
    ''' </summary>
    Public Function Großbuchstaben(ByVal Wort As String) As String
        Dim WErg As String, I As Integer
        WErg = Wort
        For I = 1 To Len(Wort)
            If (Asc(Mid$(Wort, I, 1)) >= 97 And _
                Asc(Mid$(Wort, I, 1)) <= 122) _
                Or (Asc(Mid$(Wort, I, 1)) >= 224 _
                And Asc(Mid$(Wort, I, 1)) <= 255) _
                Then Mid$(WErg, I, 1) = Chr(Asc(Mid$(Wort, I, 1)) - 32)
        Next
        Return WErg
    End Function

    Public Function Kleinbuchstaben(ByVal Wort As String) As String
        Dim WErg As String, I As Integer
        WErg = Wort
        For I = 1 To Len(Wort)
            ' Relies on the Latin-1 layout, where A-Z and 192..222 sit 32 below their small
            ' letters; 223 is the sharp s, which is already small.
            If (Asc(Mid$(Wort, I, 1)) >= 65 And Asc(Mid$(Wort, I, 1)) <= 90) Or (Asc(Mid$(Wort, I, 1)) >= 192 And Asc(Mid$(Wort, I, 1)) <= 222) Then _
            Mid$(WErg, I, 1) = Chr(Asc(Mid$(Wort, I, 1)) + 32)
        Next I
        Return WErg
    End Function

    ''' <summary>
    ''' Builds the numeral greedily: each pass appends the largest symbol or subtractive pair that
    ''' still fits and subtracts its value, until nothing is left. 1994 gives M, CM, XC and IV, that
    ''' is "MCMXCIV". The loop test comes after the body and no case matches 0, so an input of 0
    ''' returns an empty string.
    ''' </summary>
    Public Function ZahlZuRömisch(ByVal Zahl As Integer) As String
        Dim WP As Integer, WErg As String
        WP = Zahl
        WErg = ""
        Do
            ' Select takes the first matching case, so these cases must stay ordered from largest
            ' to smallest.
            Select Case WP
                Case Is >= 1000
                    WErg = WErg + "M"
                    WP = WP - 1000
                Case Is >= 900
                    WErg = WErg + "CM"
                    WP = WP - 900
                Case Is >= 500
                    WErg = WErg + "D"
                    WP = WP - 500
                Case Is >= 400
                    WErg = WErg + "CD"
                    WP = WP - 400
                Case Is >= 100
                    WErg = WErg + "C"
                    WP = WP - 100
                Case Is >= 90
                    WErg = WErg + "XC"
                    WP = WP - 90
                Case Is >= 50
                    WErg = WErg + "L"
                    WP = WP - 50
                Case Is >= 40
                    WErg = WErg + "XL"
                    WP = WP - 40
                Case Is >= 10
                    WErg = WErg + "X"
                    WP = WP - 10
                Case Is >= 9
                    WErg = WErg + "IX"
                    WP = WP - 9
                Case Is >= 5
                    WErg = WErg + "V"
                    WP = WP - 5
                Case Is >= 4
                    WErg = WErg + "IV"
                    WP = WP - 4
                Case Is >= 1
                    WErg = WErg + "I"
                    WP = WP - 1
            End Select
        Loop While WP <> 0
        Return WErg
    End Function

    ''' <summary>
    ''' Removes Länge characters starting at the 1-based Start. A start of 1 keeps only the tail, a
    ''' range that reaches the end keeps only the head, and otherwise head and tail are joined.
    ''' ("ABCDEF", 2, 3) gives "A" + "EF" = "AEF".
    ''' </summary>
    Public Function ZeichenLöschen(ByVal ZeichenFolge As String, ByVal Start As Integer, ByVal Länge As Integer) As String
        Dim WErg As String, WP As Integer
        If Start = 1 Then
            WErg = Mid(ZeichenFolge, Länge + 1, Len(ZeichenFolge))
            Return WErg
        End If
        WP = Start + Länge - 1
        If WP >= Len(ZeichenFolge) Then
            WErg = Mid(ZeichenFolge, 1, Start - 1)
            Return WErg
        End If
        WErg = Mid(ZeichenFolge, 1, Start - 1) + Mid(ZeichenFolge, Start + Länge, Len(ZeichenFolge))
        Return WErg
    End Function

    ''' <summary>
    ''' Reverses ZahlZuDoppelzeichen. The first character's code minus 35 counts units of 221, and
    ''' the second character's code minus 35 adds the remainder. Codes 37 and 93 give 2 * 221 + 58 =
    ''' 500.
    ''' </summary>
    Public Function DoppelzeichenZuZahl(ByVal Zeichen As String) As Integer
        Dim WErg As Integer
        WErg = (Asc(Mid(Zeichen, 1, 1)) - 35) * 221
        WErg = WErg + Asc(Mid(Zeichen, 2, 1)) - 35
        Return WErg
    End Function

    ''' <summary>
    ''' Encodes a number as two base-221 digits, each offset by 35, so both characters fall in codes
    ''' 35 to 255 for numbers from 0 to 48840. For 500 the first digit is Int(500/221) = 2, written
    ''' as code 37, and the remainder 58 is written as code 93.
    ''' </summary>
    Public Function ZahlZuDoppelzeichen(ByVal Zahl As Integer) As String
        Dim WErg As String, WP As Integer, WZahl As Integer
        WP = Zahl
        WZahl = Int(WP / 221)
        WErg = Chr(WZahl + 35)
        WP = WP - (WZahl * 221)
        WErg = WErg + Chr(WP + 35)
        Return WErg
    End Function

    ''' <summary>
    ''' Spells an Integer as a German number word. The decimal text is cut into groups of three
    ''' digits from the left, and the first group is padded with zeros to three digits. Each group's
    ''' hundreds, tens and ones are turned into words, with ones placed before tens and joined by
    ''' "und". A scale word follows each nonzero group. For 1234, the string "001234" yields
    ''' "eintausend", then "234" yields "zweihundertvierunddreißig".
    ''' </summary>
    Public Function Zahlwort(ByVal Zahl As Integer) As String
        Dim ZahlStr, VorzString As String, WL, WPgruppe, lg, ziff As Integer
        Dim zE, zZ, zH As Integer, ZhW, ZzW, ZeW As String
        ZahlStr = CStr(Zahl)
        WL = ZahlStr.Length
        ' Index of the leading group. Seven digits give Int(6/3) = 2, so groups 2, 1 and 0 are
        ' read, matching the scale-word checks below.
        WPgruppe = Int((ZahlStr.Length - 1) / 3)
        If Zahl < 0 Then
            VorzString = "Minus "
        Else
            VorzString = ""
        End If
        Dim I As Integer
        For I = WPgruppe To 0 Step -1
            If I = WPgruppe Then
                ' Digit count of the leading group, from 1 to 3; every later group has three. For
                ' 7 digits this is 1, so two zeros are padded.
                WL = (WL - 1) Mod 3 + 1
            Else
                WL = 3
            End If
            If WL = 1 Then ZahlStr = "00" + ZahlStr
            If WL = 2 Then ZahlStr = "0" + ZahlStr
            For lg = 3 To 1 Step -1
                ' lg runs 3, 2, 1 and reads positions 1, 2, 3 of the current group, so hundreds,
                ' tens and ones land in zH, zZ and zE.
                ziff = Val(Mid(ZahlStr, 4 - lg, 1))
                If lg = 1 Then zE = ziff
                If lg = 2 Then zZ = ziff
                If lg = 3 Then zH = ziff
            Next lg
            ZhW = ""
            ZzW = ""
            ZeW = ""
            If zH = 0 Then ZhW = ""
            If zH = 1 Then ZhW = "einhundert"
            If zH = 2 Then ZhW = "zweihundert"
            If zH = 3 Then ZhW = "dreihundert"
            If zH = 4 Then ZhW = "vierhundert"
            If zH = 5 Then ZhW = "fünfhundert"
            If zH = 6 Then ZhW = "sechshundert"
            If zH = 7 Then ZhW = "siebenhundert"
            If zH = 8 Then ZhW = "achthundert"
            If zH = 9 Then ZhW = "neunhundert"
            If zZ = 0 Then ZzW = ""
            If zZ = 1 Then ZzW = "zehn"
            If zZ = 2 Then ZzW = "zwanzig"
            If zZ = 3 Then ZzW = "dreißig"
            If zZ = 4 Then ZzW = "vierzig"
            If zZ = 5 Then ZzW = "fünfzig"
            If zZ = 6 Then ZzW = "sechzig"
            If zZ = 7 Then ZzW = "siebzig"
            If zZ = 8 Then ZzW = "achtzig"
            If zZ = 9 Then ZzW = "neunzig"
            If zE = 0 Then ZeW = ""
            If zE = 1 Then ZeW = "ein"
            If zE = 2 Then ZeW = "zwei"
            If zE = 3 Then ZeW = "drei"
            If zE = 4 Then ZeW = "vier"
            If zE = 5 Then ZeW = "fünf"
            If zE = 6 Then ZeW = "sechs"
            If zE = 7 Then ZeW = "sieben"
            If zE = 8 Then ZeW = "acht"
            If zE = 9 Then ZeW = "neun"
            ' Teens are handled first: 10, 11, 12, 16 and 17 have their own forms, and the others
            ' join the ones word with "zehn", as in "dreizehn". A lone one becomes "eine " before
            ' millions and billions, and "ein" before thousands or at the end.
            If zH = 0 And zZ = 0 And zE = 0 Then
                VorzString = VorzString + ""
            ElseIf zZ = 1 And zE = 0 Then
                VorzString = VorzString + ZhW + ZzW
            ElseIf zZ = 1 And zE = 1 Then
                VorzString = VorzString + ZhW + "elf"
            ElseIf zZ = 1 And zE = 2 Then
                VorzString = VorzString + ZhW + "zwölf"
            ElseIf zZ = 1 And zE = 6 Then
                VorzString = VorzString + ZhW + "sechzehn"
            ElseIf zZ = 1 And zE = 7 Then
                VorzString = VorzString + ZhW + "siebzehn"
            ElseIf zZ = 1 Then
                VorzString = VorzString + ZhW + ZeW + ZzW
            ElseIf zE = 1 And zZ = 0 And zH = 0 And I >= 2 Then
                VorzString = VorzString + "eine "
            ElseIf zE = 1 And zZ = 0 And zH = 0 And I < 2 Then
                VorzString = VorzString + "ein"
            ElseIf zZ = 0 Then
                VorzString = VorzString + ZhW + ZeW
            ElseIf zE = 0 Then
                VorzString = VorzString + ZhW + ZeW + ZzW
            Else
                VorzString = VorzString + ZhW + ZeW + "und" + ZzW
            End If
            If I = 3 And (zH <> 0 Or zZ <> 0 Or zE <> 0) Then VorzString = VorzString + "milliarden"
            If I = 2 And (zH <> 0 Or zZ <> 0 Or zE <> 0) Then VorzString = VorzString + "millionen"
            If I = 1 And (zH <> 0 Or zZ <> 0 Or zE <> 0) Then VorzString = VorzString + "tausend"
            ' Standing alone at the end, one is "eins", e.g. 101 gives "einhunderteins".
            If I = 0 And zZ = 0 And zE = 1 Then VorzString = VorzString + "s"
            ' Drops the three digits just read, so the next group starts at position 1.
            ZahlStr = ZeichenLöschen(ZahlStr, 1, 3)
        Next I

        ' Only zero leaves the text empty, since every nonzero group adds words.
        If VorzString = "" Then VorzString = "null"
        Return VorzString
    End Function

    ''' <summary>
    ''' Builds the German fraction word for a denominator. The cardinal is spelled as in Zahlwort
    ''' but without a sign and without the final "s". The ending is then chosen from the last two
    ''' digits, and the first letter is capitalised. 4 gives "Viertel", 25 gives
    ''' "Fünfundzwanzigstel" and 100 gives "Einhundertstel".
    ''' </summary>
    Public Function Bruchwort(ByVal Zahl As Integer) As String
        Dim ZahlStr, VorzString As String, WL, WPgruppe, lg, ziff As Integer
        Dim zE, zZ, zH As Integer, ZhW, ZzW, ZeW As String
        ZahlStr = CStr(Zahl)
        WL = ZahlStr.Length
        WPgruppe = Int((ZahlStr.Length - 1) / 3)
        VorzString = ""
        Dim I As Integer
        For I = WPgruppe To 0 Step -1
            If I = WPgruppe Then
                WL = (WL - 1) Mod 3 + 1
            Else
                WL = 3
            End If
            If WL = 1 Then ZahlStr = "00" + ZahlStr
            If WL = 2 Then ZahlStr = "0" + ZahlStr
            For lg = 3 To 1 Step -1
                ziff = Val(Mid(ZahlStr, 4 - lg, 1))
                If lg = 1 Then zE = ziff
                If lg = 2 Then zZ = ziff
                If lg = 3 Then zH = ziff
            Next lg
            ZhW = ""
            ZzW = ""
            ZeW = ""
            If zH = 0 Then ZhW = ""
            If zH = 1 Then ZhW = "einhundert"
            If zH = 2 Then ZhW = "zweihundert"
            If zH = 3 Then ZhW = "dreihundert"
            If zH = 4 Then ZhW = "vierhundert"
            If zH = 5 Then ZhW = "fünfhundert"
            If zH = 6 Then ZhW = "sechshundert"
            If zH = 7 Then ZhW = "siebenhundert"
            If zH = 8 Then ZhW = "achthundert"
            If zH = 9 Then ZhW = "neunhundert"
            If zZ = 0 Then ZzW = ""
            If zZ = 1 Then ZzW = "zehn"
            If zZ = 2 Then ZzW = "zwanzig"
            If zZ = 3 Then ZzW = "dreißig"
            If zZ = 4 Then ZzW = "vierzig"
            If zZ = 5 Then ZzW = "fünfzig"
            If zZ = 6 Then ZzW = "sechzig"
            If zZ = 7 Then ZzW = "siebzig"
            If zZ = 8 Then ZzW = "achtzig"
            If zZ = 9 Then ZzW = "neunzig"
            If zE = 0 Then ZeW = ""
            If zE = 1 Then ZeW = "ein"
            If zE = 2 Then ZeW = "zwei"
            If zE = 3 Then ZeW = "drei"
            If zE = 4 Then ZeW = "vier"
            If zE = 5 Then ZeW = "fünf"
            If zE = 6 Then ZeW = "sechs"
            If zE = 7 Then ZeW = "sieben"
            If zE = 8 Then ZeW = "acht"
            If zE = 9 Then ZeW = "neun"
            If zH = 0 And zZ = 0 And zE = 0 Then
                VorzString = VorzString + ""
            ElseIf zZ = 1 And zE = 0 Then
                VorzString = VorzString + ZhW + ZzW
            ElseIf zZ = 1 And zE = 1 Then
                VorzString = VorzString + ZhW + "elf"
            ElseIf zZ = 1 And zE = 2 Then
                VorzString = VorzString + ZhW + "zwölf"
            ElseIf zZ = 1 And zE = 6 Then
                VorzString = VorzString + ZhW + "sechzehn"
            ElseIf zZ = 1 And zE = 7 Then
                VorzString = VorzString + ZhW + "siebzehn"
            ElseIf zZ = 1 Then
                VorzString = VorzString + ZhW + ZeW + ZzW
            ElseIf zE = 1 And zZ = 0 And zH = 0 And I >= 2 Then
                VorzString = VorzString + "eine "
            ElseIf zE = 1 And zZ = 0 And zH = 0 And I < 2 Then
                VorzString = VorzString + "ein"
            ElseIf zZ = 0 Then
                VorzString = VorzString + ZhW + ZeW
            ElseIf zE = 0 Then
                VorzString = VorzString + ZhW + ZeW + ZzW
            Else
                VorzString = VorzString + ZhW + ZeW + "und" + ZzW
            End If
            If I = 3 And (zH <> 0 Or zZ <> 0 Or zE <> 0) Then VorzString = VorzString + "milliarden"
            If I = 2 And (zH <> 0 Or zZ <> 0 Or zE <> 0) Then VorzString = VorzString + "millionen"
            If I = 1 And (zH <> 0 Or zZ <> 0 Or zE <> 0) Then VorzString = VorzString + "tausend"
            ZahlStr = ZeichenLöschen(ZahlStr, 1, 3)
        Next I

        If VorzString = "" Then VorzString = "null"
        ' The digits are read again from a fresh copy because the loop used up ZahlStr group by
        ' group. A tens digit exists only from 10 upward, so shorter numbers count it as 0.
        ZahlStr = CStr(Zahl)
        zE = Val(Mid(ZahlStr, Len(ZahlStr), 1))
        If Zahl >= 10 Then
            zZ = Val(Mid(ZahlStr, Len(ZahlStr) - 1, 1))
        Else
            zZ = 0
        End If
        ' Chooses the ending by the last two digits. Exactly 2 gives "halb", and tens and ones
        ' both zero give "stel". A 3 or 7 with no tens replaces "drei" or "sieben" (the last 4 or
        ' 6 letters) with "drittel" or "siebtel". Other endings from 1 to 19 take "tel", and all
        ' the rest take "stel". For 103 this gives "einhundertdrittel".
        If Zahl = 2 Then
            VorzString = "halb"
        ElseIf zE = 0 And zZ = 0 Then
            VorzString = VorzString + "stel"
        ElseIf zE = 3 And zZ = 0 Then
            VorzString = ZeichenLöschen(VorzString, Len(VorzString) - 3, 4)
            VorzString = VorzString + "drittel"
        ElseIf zE = 7 And zZ = 0 Then
            VorzString = ZeichenLöschen(VorzString, Len(VorzString) - 5, 6)
            VorzString = VorzString + "siebtel"
        ElseIf zE = 8 And zZ = 0 Then
            ' "acht" ends in t already, so only "el" is appended: "achtel".
            VorzString = VorzString + "el"
        ElseIf zZ = 0 Or zZ = 1 Then
            VorzString = VorzString + "tel"
        Else
            VorzString = VorzString + "stel"
        End If
        ' Used as a statement, Mid overwrites the first character in place with its capital.
        Mid(VorzString, 1, 1) = Großbuchstaben(Mid(VorzString, 1, 1))
        Return (VorzString)
    End Function

    ''' <summary>
    ''' Writes Zahl as HexStellen bytes, two hex digits per loop pass, lowest first, each prepended
    ''' to the result. A negative value is first raised by 16 ^ (2 * HexStellen), its two's
    ''' complement at that width: -1 with one byte becomes 255, "FF". 300 with two bytes gives
    ''' "012C".
    ''' </summary>
    Public Function ZahlZuHex(ByVal Zahl As Long, ByVal HexStellen As Integer) As String
        Dim Konstante, WP As Long, Restwert As Integer
        Dim WErg As String, I As Integer

        If Zahl < 0 Then
            Konstante = 16 ^ (HexStellen * 2)
            WP = Konstante + Zahl
        Else
            WP = Zahl
        End If

        WErg = ""
        For I = 1 To HexStellen
            Restwert = WP Mod 16
            WErg = HexZeichen(Restwert) + WErg
            WP = Int(WP / 16)
            Restwert = WP Mod 16
            WErg = HexZeichen(Restwert) + WErg
            WP = Int(WP / 16)
        Next I

        Return WErg
    End Function

    ''' <summary>
    ''' Maps 0 to 9 to their digit and 10 to 15 to 'A' to 'F', because Chr(55 + 10) is code 65. Any
    ''' other value returns "0".
    ''' </summary>
    Public Function HexZeichen(ByVal Restwert As Integer) As Char
        Dim WErg As Char = "0"
        Select Case Restwert
            Case 0 To 9
                WErg = Restwert.ToString
            Case 10 To 15
                WErg = Chr(55 + Restwert)
        End Select
        Return WErg
    End Function

    ''' <summary>
    ''' Adds each digit times 16 to the power of its distance from the end, measured on the full
    ''' length. Characters outside the two Select ranges therefore add nothing but still take up a
    ''' position. The Long sum is then read as a 32-bit two's complement: "FFFFFFFF" is 4294967295,
    ''' which is above 2147483647 and becomes -2147483648 + 2147483647 = -1.
    ''' </summary>
    Public Function HexZuZahl([HexFolge] As String) As Integer
        Dim WErg As Long, I As Integer,
            WStellenWert As Long, WP As Long, WK As Long

        WErg = 0
        For I = 1 To Len([HexFolge])
            Select Case Mid([HexFolge], I, 1)
                Case "0" To "9"
                    WP = Len([HexFolge])
                    WStellenWert = 16 ^ (WP - I)
                    WK = Asc(Mid([HexFolge], I, 1)) - 48
                    WErg = WErg + (WK * WStellenWert)
                Case "A" To "F"
                    WP = Len([HexFolge])
                    WStellenWert = 16 ^ (WP - I)
                    WK = Asc(Mid([HexFolge], I, 1)) - 55
                    WErg = WErg + (WK * WStellenWert)
            End Select
        Next I

        If WErg > 2147483647.0 Then
            WErg = WErg - 2147483648.0
            WErg = -2147483648.0 + WErg
        End If

        Return WErg

    End Function

    ''' <summary>
    ''' Uses trial division by each whole number from 2 up to the square root, since any divisor
    ''' above the root pairs with one below it. For 9 the loop finds 3. The root of 3 is below 2, so
    ''' the loop body never runs and 3 counts as prime.
    ''' </summary>
    Public Function IstPrimzahl(ByVal Zahl As Integer) As Boolean
        Dim Teiler As Double, Wurzel As Double
        Dim Quotient As Double, IstTeiler As Boolean
        IstTeiler = False
        Quotient = 0

        Select Case Zahl
            Case Is <= 1
                Return False
            Case 2
                Return True
        End Select

        Wurzel = Math.Sqrt(Zahl)
        For Teiler = 2 To Wurzel
            Quotient = Zahl Mod Teiler
            If Quotient = 0 Then
                IstTeiler = True
                Exit For
            End If
        Next

        Return Not IstTeiler
    End Function

    ''' <summary>
    ''' Adds 1, 2, 3 and so on to S and compares after each step. The number is triangular if a
    ''' partial sum hits it exactly, and the search ends once the sum reaches or passes it. 10 is
    ''' reached as 1+2+3+4, while 8 is passed at 10 and gives False. Values of 0 or below give False
    ''' on the first pass.
    ''' </summary>
    Public Function IstDreieckzahl(ByVal Zahl As Integer) As Boolean
        Dim S As Integer, K As Double

        K = 1
        S = 0
        IstDreieckzahl = False
        Do
            S = S + K
            If S = Zahl Then IstDreieckzahl = True
            If S >= Zahl Then Exit Do
            K = K + 1
        Loop While K <= 2147483647
    End Function

    ''' <summary>
    ''' Inserts Einsatz so that it starts at the 1-based Position: ("ABC", "x", 2) gives "AxBC".
    ''' Position 1 prepends, and any position past the end appends.
    ''' </summary>
    Public Function ZeichenEinfügen(ByVal ZeichenFolge As String, ByVal Einsatz As String, ByVal Position As Integer)
        Dim WLinks, WRechts As String
        If Position = 1 Then Return Einsatz + ZeichenFolge
        If Position > Len(ZeichenFolge) Then Return ZeichenFolge + Einsatz

        WLinks = Mid(ZeichenFolge, 1, Position - 1)
        WRechts = Mid(ZeichenFolge, Position, Len(ZeichenFolge))

        Return WLinks + Einsatz + WRechts
    End Function
End Module

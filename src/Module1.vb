Module Module1

    ''' <summary>
    ''' True, wenn beide Daten ("dd.mm.yyyy") in derselben Kalenderwoche liegen.
    ''' </summary>
    Public Function InWoche(ByVal Datum1 As String, ByVal Datum2 As String) As Boolean
        Return DateToWeek(CDate(Datum1)) = DateToWeek(CDate(Datum2))
    End Function

    ''' <summary>
    ''' True, wenn beide Daten im selben Quartal desselben Jahres liegen.
    ''' </summary>
    Public Function InQuartal(ByVal Datum1 As String, ByVal Datum2 As String) As Boolean
        Return Year(CDate(Datum1)) = Year(CDate(Datum2)) And (Month(CDate(Datum1)) - 1) \ 3 = (Month(CDate(Datum2)) - 1) \ 3
    End Function

End Module

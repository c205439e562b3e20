Public Class AllgemeinTests

    <Fact>
    Public Sub Wörter_und_Feiertage_der_Hilfsmodule()
        Assert.Equal("straße", Allgemein.Kleinbuchstaben("STRAßE"))
        Assert.Equal("Achtel", Allgemein.Bruchwort(8))
        ' 101 v. Chr. ist ein Jahr ohne Schaltmonat: der 5. März bleibt im März.
        Assert.Equal("Navigium Isidis", Kalfunk.Feiertag(Kalfunk.DatumZuZahl("05.03.101 v. Chr.")))
    End Sub

End Class

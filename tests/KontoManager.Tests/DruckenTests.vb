Imports System.Drawing.Printing

Public Class DruckenTests

    ''' <summary>
    ''' Druckt über Datei > Drucken mit dem eingestellten Filter und liefert die gedruckten
    ''' Verwendungszwecke des letzten Druckdurchgangs mit ihrer Seite ("1:Zeile02").
    ''' </summary>
    Private Shared Function Drucken(Fenster As Hauptfenster, Filter As Action(Of DruckenDialog)) As String
        Dim Gedruckt As New List(Of String)
        Dim Seite As Integer = 1
        Dim Fertig As Boolean = False
        Dim Merken As EventHandler = Sub(s, e) If Fenster.Label1.Text.StartsWith("Zeile") Then Gedruckt.Add(Seite & ":" & Fenster.Label1.Text)
        Dim Beginn As PrintEventHandler = Sub(s, e)
                                              Gedruckt.Clear()
                                              Seite = 1
                                          End Sub
        Dim Weiter As PrintPageEventHandler = Sub(s, e)
                                                  Seite += 1
                                                  Fertig = Not e.HasMorePages
                                              End Sub
        AddHandler Fenster.Label1.TextChanged, Merken
        AddHandler Fenster.PrintDocument1.PrintPage, Weiter
        AddHandler Fenster.PrintDocument1.BeginPrint, Beginn
        Dialog(Of DruckenDialog)(Filter)
        Warten(Of PrintPreviewDialog)(Function() Fertig)
        Fenster.DruckenToolStripMenuItem.PerformClick()
        RemoveHandler Fenster.Label1.TextChanged, Merken
        RemoveHandler Fenster.PrintDocument1.PrintPage, Weiter
        RemoveHandler Fenster.PrintDocument1.BeginPrint, Beginn
        Return String.Join(" ", Gedruckt)
    End Function

    <Fact>
    Public Sub Drucken_zeigt_die_gefilterten_Buchungen_in_der_Vorschau()
        BlattAnlegen("Neu", "0", Enumerable.Range(1, 95).Select(Function(i) Format(i, "00") & ".12.2026|Zeile" & Format(i, "00") & "|" & i & ",00 €|").ToArray())
        Starten(Sub(Fenster)
                    Assert.Equal("1:Zeile02 1:Zeile03", Drucken(Fenster, Sub(d)
                                                                         d.RadioButton1.Checked = True
                                                                         d.NumericUpDown1.Value = 2
                                                                         d.NumericUpDown2.Value = 3
                                                                     End Sub))
                    Dim Alle As String() = Drucken(Fenster, Sub(d) d.RadioButton8.Checked = True).Split(" "c)
                    Assert.Equal(95, Alle.Length)
                    Assert.Equal("1:Zeile01", Alle(0))
                    Assert.Equal("2:Zeile95", Alle(94))
                    Assert.True(Alle.Count(Function(z) z.StartsWith("1:")) > 50)
                End Sub)
    End Sub

End Class

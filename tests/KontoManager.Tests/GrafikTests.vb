''' <summary>
''' Checks the values the chart dialog computes for the reference date 15.12.2026 on a sheet with a
''' carry-over of 100. The balances run in sheet order: 100 + 1000 = 1100, then 600, 560, 540, 532,5
''' after the November expense and 632,5 after the January income. Each period option keeps only the
''' balances it covers, so RadioButton2 gives 600 and 560. RadioButton8 switches to signed amounts,
''' and with RadioButton2 chosen again only -500 and -40 remain.
''' </summary>
Public Class GrafikTests

    <Fact>
    Public Sub Grafik_zeigt_die_Werte_des_gewählten_Zeitraums()
        BlattAnlegen("Neu", "100", "01.12.2026|Gehalt||1.000,00 €", "15.12.2026|Miete|500,00 €|", "20.12.2026|Strom|40,00 €|", "21.12.2026|Cafe|20,00 €|", "05.11.2026|Apotheke|7,50 €|", "10.01.2026|Bonus||100,00 €")
        Dim Werte As New List(Of String)
        Starten(Sub(Fenster)
                    Dialog(Of GrafikDialog)(Sub(d)
                                                d.DateTimePicker1.Value = #12/15/2026#
                                                For Each Zeitraum As RadioButton In {d.RadioButton1, d.RadioButton2, d.RadioButton3, d.RadioButton4, d.RadioButton5, d.RadioButton6}
                                                    Zeitraum.Checked = True
                                                    Werte.Add(String.Join(" ", d.Werte()))
                                                Next
                                                d.RadioButton8.Checked = True
                                                Werte.Add(String.Join(" ", d.Werte()))
                                                d.RadioButton2.Checked = True
                                                Werte.Add(String.Join(" ", d.Werte()))
                                            End Sub)
                    Fenster.ToolStripButton6.PerformClick()
                End Sub)
        Assert.Equal({"600", "600 560", "1100 600 560 540", "1100 600 560 540 532,5", "1100 600 560 540 532,5 632,5", "1100 600 560 540 532,5 632,5",
                      "1000 -500 -40 -20 -7,5 100", "-500 -40"}, Werte)
    End Sub

End Class

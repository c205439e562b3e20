Imports System.Drawing.Printing

''' <summary>
''' Drives the print filter end to end: each test seeds a sheet with BlattAnlegen, opens the main
''' window through Starten and calls Drucken once per filter, comparing the recorded "page:purpose"
''' strings.
''' </summary>
Public Class DruckenTests

    ''' <summary>Die Seiten, die die letzte Druckvorschau zeigt.</summary>
    Private Shared Vorschauseiten As Integer

    ''' <summary>
    ''' Druckt über Datei > Drucken mit dem eingestellten Filter und liefert die gedruckten
    ''' Verwendungszwecke des letzten Druckdurchgangs mit ihrer Seite ("1:Zeile02").
    ''' </summary>
    Private Shared Function Drucken(Fenster As Hauptfenster, Filter As Action(Of DruckenDialog)) As String
        Dim Gedruckt As New List(Of String)
        ' Page number attached to recorded texts; BeginPrint resets it and the PrintPage handler
        ' raises it after each page.
        Dim Seite As Integer = 1
        ' Set on the last page and polled by the Warten predicate, so the preview is closed only
        ' once every page has been produced.
        Dim Fertig As Boolean = False
        ' Each Label1 text starting with "Zeile" is recorded with the current page; all purposes
        ' in these tests begin with "Zeile", so other texts shown there are ignored.
        Dim Merken As EventHandler = Sub(s, e) If Fenster.Label1.Text.StartsWith("Zeile") Then Gedruckt.Add(Seite & ":" & Fenster.Label1.Text)
        Dim Beginn As PrintEventHandler = Sub(s, e)
                                              ' Clearing at each BeginPrint keeps only the last
                                              ' print pass, so a repeated rendering does not
                                              ' double the entries.
                                              Gedruckt.Clear()
                                              Seite = 1
                                          End Sub
        Dim Weiter As PrintPageEventHandler = Sub(s, e)
                                                  ' Attached after any handler already on PrintPage,
                                                  ' so texts set while a page is drawn still carry
                                                  ' that page's number before it rises.
                                                  Seite += 1
                                                  Fertig = Not e.HasMorePages
                                              End Sub
        ' Handlers go on before the click, because PerformClick returns only after the queued
        ' answers have closed the modal dialogs.
        AddHandler Fenster.Label1.TextChanged, Merken
        AddHandler Fenster.PrintDocument1.PrintPage, Weiter
        AddHandler Fenster.PrintDocument1.BeginPrint, Beginn
        ' Queue order matters: the filter dialog is answered first, then the preview it leads to.
        Dialog(Of DruckenDialog)(Filter)
        Warten(Of PrintPreviewDialog)(Function()
                                          ' Once finished, the page count comes from the private
                                          ' page_infos field of the preview control via
                                          ' reflection; Single() expects exactly one open preview
                                          ' dialog.
                                          If Fertig Then Vorschauseiten = CType(GetType(PrintPreviewControl).GetField("page_infos", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(Application.OpenForms.OfType(Of PrintPreviewDialog).Single().PrintPreviewControl), Array).Length
                                          Return Fertig
                                      End Function)
        Fenster.DruckenToolStripMenuItem.PerformClick()
        ' Removed so that the next call on the same window does not keep earlier handlers writing
        ' into earlier lists.
        RemoveHandler Fenster.Label1.TextChanged, Merken
        RemoveHandler Fenster.PrintDocument1.PrintPage, Weiter
        RemoveHandler Fenster.PrintDocument1.BeginPrint, Beginn
        ' No recorded purpose gives an empty string, as in the last expected result of the filter
        ' test.
        Return String.Join(" ", Gedruckt)
    End Function

    <Fact>
    Public Sub Druckfilter_nach_Datum_Schlagwort_Beträgen_und_Markierung()
        ' Three bookings with carry-over 0: Zeile1 Miete, an expense of 500 on 01.12; Zeile2
        ' Gehalt, an income of 900 on 05.12; Zeile3 Miete Garage, an expense of 50 on 09.12.
        BlattAnlegen("Neu", "0", "01.12.2026|Zeile1 Miete|500,00 €|", "05.12.2026|Zeile2 Gehalt||900,00 €", "09.12.2026|Zeile3 Miete Garage|50,00 €|")
        Starten(Sub(Fenster)
                    Dim Filter As New List(Of Action(Of DruckenDialog)) From {
                        Sub(d)
                            ' The date range 05.12 to 09.12 takes Zeile2 and Zeile3.
                            d.RadioButton2.Checked = True
                            d.DateTimePicker1.Value = #12/5/2026#
                            d.DateTimePicker2.Value = #12/9/2026#
                        End Sub,
                        Sub(d)
                            ' The next three filters only change TextBox1, so their expected
                            ' results assume the dialog keeps this search option: "*Garage" finds
                            ' Zeile3, "Zeile1*" finds Zeile1 and "*Miete*" finds both Miete lines.
                            d.RadioButton3.Checked = True
                            d.TextBox1.Text = "Zeile1 Miete"
                        End Sub,
                        Sub(d) d.TextBox1.Text = "*Garage",
                        Sub(d) d.TextBox1.Text = "Zeile1*",
                        Sub(d) d.TextBox1.Text = "*Miete*",
                        Sub(d)
                            d.RadioButton4.Checked = True
                            ' Only the 500,00 € expense is expected here; the 50,00 € expense and
                            ' the income line stay out.
                            d.NumericUpDown3.Value = 100
                            d.NumericUpDown4.Value = 0
                        End Sub,
                        Sub(d)
                            d.RadioButton5.Checked = True
                            ' With 1 and 1000 only the 900,00 € income line, Zeile2, is expected.
                            d.NumericUpDown6.Value = 1
                            d.NumericUpDown5.Value = 1000
                        End Sub,
                        Sub(d)
                            d.RadioButton6.Checked = True
                            ' With -600 and 0 only Zeile1 is expected, not the 50,00 € expense
                            ' Zeile3.
                            d.NumericUpDown8.Value = -600
                            d.NumericUpDown7.Value = 0
                        End Sub,
                        Sub(d) d.RadioButton7.Checked = True,
                        Sub(d)
                            d.RadioButton2.Checked = True
                            ' The range starts at 8:00, yet the booking dated 09.12 is still
                            ' expected, so only the date part decides.
                            d.DateTimePicker1.Value = #12/9/2026 8:00:00 AM#
                            d.DateTimePicker2.Value = #12/9/2026 11:00:00 PM#
                        End Sub,
                        Sub(d)
                            d.RadioButton3.Checked = True
                            ' An empty search text matches nothing and yields an empty result.
                            d.TextBox1.Text = ""
                        End Sub}
                    Fenster.DataGridView1.ClearSelection()
                    ' Row index 1 is Zeile2 Gehalt, the only line the RadioButton7 filter is
                    ' expected to print.
                    Fenster.DataGridView1.Rows(1).Selected = True
                    ' Select is lazy, so Assert.Equal runs Drucken once per filter, in list order,
                    ' on the same window after the selection above.
                    Assert.Equal({"1:Zeile2 Gehalt 1:Zeile3 Miete Garage", "1:Zeile1 Miete", "1:Zeile3 Miete Garage", "1:Zeile1 Miete", "1:Zeile1 Miete 1:Zeile3 Miete Garage",
                                  "1:Zeile1 Miete", "1:Zeile2 Gehalt", "1:Zeile1 Miete", "1:Zeile2 Gehalt", "1:Zeile3 Miete Garage", ""}, Filter.Select(Function(f) Drucken(Fenster, f)))
                End Sub)
    End Sub

    <Fact>
    Public Sub Drucken_zeigt_die_gefilterten_Buchungen_in_der_Vorschau()
        ' 95 bookings, Zeile01 to Zeile95, with expenses of 1 to 95 €; the four-part form lets
        ' BlattAnlegen number them 1 to 95.
        BlattAnlegen("Neu", "0", Enumerable.Range(1, 95).Select(Function(i) Format(i, "00") & ".12.2026|Zeile" & Format(i, "00") & "|" & i & ",00 €|").ToArray())
        Starten(Sub(Fenster)
                    Assert.Equal("1:Zeile02 1:Zeile03", Drucken(Fenster, Sub(d)
                                                                         d.RadioButton1.Checked = True
                                                                         ' Bounds 2 and 3 select exactly the second and third
                                                                         ' bookings, both on page 1.
                                                                         d.NumericUpDown1.Value = 2
                                                                         d.NumericUpDown2.Value = 3
                                                                     End Sub))
                    Dim Alle As String() = Drucken(Fenster, Sub(d) d.RadioButton8.Checked = True).Split(" "c)
                    Assert.Equal(95, Alle.Length)
                    ' Two preview pages, and the recorded lines confirm the split: Zeile01 on page
                    ' 1, Zeile95 on page 2, more than 50 lines on page 1.
                    Assert.Equal(2, Vorschauseiten)
                    Assert.Equal("1:Zeile01", Alle(0))
                    Assert.Equal("2:Zeile95", Alle(94))
                    Assert.True(Alle.Count(Function(z) z.StartsWith("1:")) > 50)
                End Sub)
    End Sub

End Class

''' <summary>
''' Opens help, about and info dialogs through their menu items, queuing each answer before the
''' click. Clicking HilfeToolStripMenuItem alone must leave the help text empty, which shows that no
''' dialog opened. The info pattern fixes the booking and entry counts and the balance of 600,00 €
''' (100 + 1.000,00 − 500,00). Its trailing digits are the lengths of the two last labels, written
''' side by side.
''' </summary>
Public Class HilfeTests

    <Fact>
    Public Sub Hilfe_Info_und_Systeminfo_werden_angezeigt()
        BlattAnlegen("Neu", "100", "01.12.2026|Miete|500,00 €|", "02.12.2026|Gehalt||1.000,00 €")
        Directory.CreateDirectory(Path.Combine(Ordner, "Konten", "Neu"))
        File.Copy(Path.Combine(Ordner, "Beispiel", "Optionen.opt"), Path.Combine(Ordner, "Konten", "Neu", "Optionen.opt"))
        Dim Hilfe As String = "", Über As String = "", Info As String = ""
        Starten(Sub(Fenster)
                    Dialog(Of HilfeDialog)(Sub(d) Hilfe = d.TextBox1.Text)
                    Fenster.HilfeToolStripMenuItem.PerformClick()
                    Assert.Equal("", Hilfe)
                    Fenster.HilfeAnzeigenToolStripMenuItem.PerformClick()
                    Dialog(Of AboutBox1)(Sub(d) Über = d.Label1.Text & " " & d.Label2.Text)
                    Fenster.InfoÜberKontoManagerToolStripMenuItem.PerformClick()
                    Dialog(Of InfoDialog)(Sub(d) Info = String.Join("|", {d.Label3, d.Label5, d.Label7, d.Label9, d.Label10, d.Label12, d.Label14, d.Label16, d.Label18}.Select(Function(l) l.Text)) & "|" & d.Label28.Text.Length & d.Label32.Text.Length)
                    Fenster.DateiUndSysteminfoToolStripMenuItem.PerformClick()
                End Sub)
        Assert.Contains("Statistik (F3)", Hilfe)
        Assert.Equal("Konto-Manager Version 1.0.0.0", Über)
        Assert.Matches("^Neu\\" & Monat & "\.kon\|\d+ Bytes\|2 Buchungen\|78 Buchungen\|1 Einträge\|1 Einträge\|1 Einträge\|1 Einträge\|600,00 €\|[1-9]+$", Info)
    End Sub

End Class

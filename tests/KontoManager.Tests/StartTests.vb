''' <summary>
''' Without seeding a sheet, checks that startup creates the current month's sheet for Neu plus the
''' Beispiel sheet and options, shows the Neu path in the status bar, reports one booking and
''' selects the current month.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub Start_öffnet_den_Monat_des_Benutzers_Neu()
        Starten(Sub(Fenster)
                    Assert.True(File.Exists(Kontendatei("Neu")))
                    Assert.True(File.Exists(Path.Combine(Ordner, "Konten", "Beispiel", Monat & ".kon")))
                    Assert.True(File.Exists(Path.Combine(Ordner, "Konten", "Beispiel", "Optionen.opt")))
                    Assert.Equal("Neu\" & Monat & ".kon", Fenster.ToolStripStatusLabel4.Text)
                    Assert.Equal("Buchungen:  1", Fenster.ToolStripStatusLabel1.Text)
                    Assert.Equal(Kalfunk.MonatsName(Now.Month, Now.Year), Fenster.ComboBox1.Text)
                End Sub)
    End Sub

End Class

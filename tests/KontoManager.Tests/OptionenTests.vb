''' <summary>
''' Round-trips settings between dialogs and files, queuing each dialog answer before the click that
''' opens it. The options test adds two entries and removes the first. After reopening, the
''' remaining Lastschrift/Müll entry still carries the −12,50 € entered earlier, and a cancelled
''' dialog leaves that single entry in Optionen.opt. The settings test reads E2 and E3 from the ini
''' as 01100000 and expects only the changes made in the OK dialog in E1 to E8. With Restzeit=2 the
''' registration dialog must reappear within ten seconds, and closing the window writes
''' Restzeit=600.
''' </summary>
Public Class OptionenTests

    <Fact>
    Public Sub Optionen_werden_gespeichert_und_wieder_geladen()
        Dim Liste As String = ""
        Starten(Sub(Fenster)
                    Dialog(Of OptionenDialog)(Sub(d)
                                                  d.ComboBox1.SelectedItem = "Kürzel"
                                                  d.TextBox1.Text = "Kino"
                                                  d.NumericUpDown3.Value = -12.5D
                                                  d.Button1.PerformClick()
                                                  d.ComboBox1.SelectedItem = "Lastschrift"
                                                  d.TextBox1.Text = "Müll"
                                                  d.Button1.PerformClick()
                                                  d.ListView1.Items(0).Selected = True
                                                  d.Button2.PerformClick()
                                                  d.CheckBox1.Checked = True
                                                  d.NumericUpDown1.Value = -250.75D
                                              End Sub)
                    Fenster.OptionenToolStripMenuItem1.PerformClick()
                    Fenster.ComboBox1.SelectedIndex = (Now.Month Mod 12)
                    Dialog(Of OptionenDialog)(Sub(d)
                                                  Liste = String.Join("|", d.ListView1.Items.Cast(Of ListViewItem).Select(Function(i) i.Text & ";" & i.SubItems(1).Text & ";" & i.SubItems(2).Text)) & "|" & d.CheckBox1.Checked & d.NumericUpDown1.Value
                                                  d.Button1.PerformClick()
                                              End Sub, DialogResult.Cancel)
                    Fenster.ToolStripButton2.PerformClick()
                    Assert.Equal(1, Global.KontoManager.My.MyProject.Forms.OptionenDialog.ListView1.Items.Count)
                    Assert.Equal("Lastschrift", Wert("Konten\Neu\Optionen.opt", "Option1", "Art"))
                    Assert.Equal("Müll", Wert("Konten\Neu\Optionen.opt", "Option1", "Zweck"))
                End Sub)
        Assert.Equal("Lastschrift;Müll;-12,50 €|True-250,75", Liste)
    End Sub

    <Fact>
    Public Sub Einstellungen_kommen_aus_der_Ini_und_gehen_dorthin()
        Dim Haken As String = ""
        Starten(Sub(Fenster)
                    Dialog(Of EinstellungenDialog)(Sub(d)
                                                       Haken = String.Concat({d.CheckBox1, d.CheckBox2, d.CheckBox3, d.CheckBox4, d.CheckBox5, d.CheckBox6, d.CheckBox7, d.CheckBox8}.Select(Function(c) If(c.Checked, "1", "0")))
                                                       d.CheckBox3.Checked = False
                                                       d.CheckBox8.Checked = True
                                                   End Sub)
                    Fenster.EinstellungenToolStripMenuItem.PerformClick()
                    Dialog(Of EinstellungenDialog)(Sub(d) d.CheckBox1.Checked = True, DialogResult.Cancel)
                    Fenster.EinstellungenToolStripMenuItem.PerformClick()
                End Sub, "[Einstellungen]" & vbLf & "Restzeit=600" & vbLf & "E2=True" & vbLf & "E3=True")
        Assert.Equal("01100000", Haken)
        Assert.Equal({"False", "True", "False", "False", "False", "False", "False", "True"}, Enumerable.Range(1, 8).Select(Function(i) Wert("KontoManager.ini", "Einstellungen", "E" & i)))
    End Sub

    <Fact>
    Public Sub Registrierung_speichert_die_Angaben_und_bleibt_unregistriert()
        Starten(Sub(Fenster)
                    Dialog(Of LoginForm1)(Sub(d)
                                              d.EMailTextBox.Text = "anna@example.org"
                                              d.PasswortTextBox.Text = "geheim"
                                              d.SerieTextBox.Text = "7"
                                          End Sub)
                    Meldung()
                    Fenster.RegistrierungToolStripMenuItem.PerformClick()
                    Assert.Equal("anna@example.org|geheim|7", String.Join("|", {"E-Mail", "Passwort", "Serie"}.Select(Function(k) Wert("KontoManager.ini", "Einstellungen", k))))
                    Assert.Contains("ungültig", Meldungen.Single())
                    Dim Zurück As Boolean = False
                    Dialog(Of LoginForm1)(Sub(d) Zurück = True, DialogResult.Cancel)
                    Dim Ende As Date = Now.AddSeconds(10)
                    Do Until Zurück OrElse Now > Ende
                        Application.DoEvents()
                        Threading.Thread.Sleep(20)
                    Loop
                    Assert.True(Zurück, "Nach Ablauf der Restzeit erscheint die Registrierung wieder.")
                    Fenster.Close()
                    Assert.Equal("600", Wert("KontoManager.ini", "Einstellungen", "Restzeit"))
                End Sub, "[Einstellungen]" & vbLf & "Restzeit=2")
    End Sub

End Class

''' <summary>
''' Help dialog showing the program's usage text in a read-only box.
''' </summary>
Public Class HilfeDialog
    Inherits System.Windows.Forms.Form

    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents OK_Button As Button

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.TextBox1 = New TextBox
        Me.OK_Button = New Button
        Me.SuspendLayout()
        Me.TextBox1.Location = New Point(12, 12)
        Me.TextBox1.Multiline = True
        Me.TextBox1.ReadOnly = True
        Me.TextBox1.ScrollBars = ScrollBars.Vertical
        Me.TextBox1.Size = New Size(560, 400)
        Me.TextBox1.Text = String.Join(vbCrLf, New String() {
            "Konto-Manager führt für jeden Benutzer ein Kontenblatt je Monat (Konten\<Benutzer>\<Monat><Jahr>.kon).",
            "Monat und Jahr oben links öffnen das Blatt dieses Monats; ein neuer Monat übernimmt den letzten Kontostand des Vormonats.",
            "",
            "Datei: Neu legt ein Konto für einen neuen Benutzer an, Öffnen öffnet das Konto eines Benutzers, Speichern schreibt das Blatt,",
            "Kopieren und Exportieren (XML) schreiben es unter einen anderen Namen, Löschen entfernt das Blatt des Monats,",
            "Umbenennen verschiebt es zu einem anderen Benutzer, Drucken (F7) zeigt eine Druckvorschau der ausgewählten Buchungen.",
            "",
            "Bearbeiten: Erweitern (F2) hängt eine Buchung an, Zeile einfügen (Einfg) und Zeile löschen (Entf) wirken auf die aktuelle Zeile.",
            "Suchen (F8), Weitersuchen (Strg+L), Suchen und Ersetzen (Alt+F8) im Verwendungszweck und Suche nach Feldern (Strg+F8) in einer Spalte.",
            "Markierungen löschen (Strg+Entf) entfernt die markierten Zeilen, Saldovortrag (Alt+V) setzt den Übertrag des Monats.",
            "Markierung: Zur nächsten Markierung springen (Strg+M).",
            "",
            "Daten: Statistik (F3), Grafik (F5), Sortieren (F6), Salden neu berechnen (Alt+F2), Buchungen neu nummerieren (Alt+F3).",
            "",
            "Optionen: Registrierung (Alt+F7); Optionen (F4) verwaltet Daueraufträge, Lastschriften, Gutschriften, Kürzel und",
            "Sammelbuchungen, die beim Eintippen des Verwendungszwecks vorgeschlagen werden, sowie Kreditlimit und Mindestguthaben;",
            "Einstellungen (Alt+I) legt fest, was nach jeder Eingabe geschieht, ob eine Sicherungskopie (.bak) angelegt wird und",
            "wie neue Buchungen nummeriert und datiert werden.",
            "",
            "Ohne Registrierung sind 80 Buchungen je Monat möglich; Benutzer und Dateinamen werden dann eingetippt."})
        Me.OK_Button.DialogResult = DialogResult.OK
        Me.OK_Button.Location = New Point(497, 422)
        Me.OK_Button.Text = "OK"
        Me.AcceptButton = Me.OK_Button
        Me.CancelButton = Me.OK_Button
        Me.ClientSize = New Size(584, 456)
        Me.Controls.AddRange(New Control() {Me.TextBox1, Me.OK_Button})
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Text = "Hilfe"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class

' Keeps the current account's rows on disk and manages the files behind them. Each account maps to
' files under Konten\<Benutzer>\ in the application folder, named from ComboBox1.Text plus
' NumericUpDown1.Value, with the extensions .kon (data), .opt and .bak. Saving, copying and
' exporting all write through Ini: Ini.Pfad is set first, then a Zeilen/Max count, the Konto
' values and one Zeile<n> section per row are written. Registriert decides whether a target path
' comes from SaveFileDialog1 or from a typed InputBox entry. Renaming moves all three files to
' another user folder before Benutzer is changed, and the toolbar handlers only delegate to other
' methods of the form.
Partial Public Class Hauptfenster
    Inherits System.Windows.Forms.Form

    'Daten speichern
    Public Sub DatenblattSpeichern()
        If Einstellungen(7) Then
            'Alte Version löschen, falls vorhanden
            Dim Datei As String = My.Application.Info.DirectoryPath & "\Konten\" & Benutzer & "\" & ComboBox1.Text & NumericUpDown1.Value & ".bak"
            ' The old .bak is removed first because CopyFile without the overwrite flag throws
            ' when the target already exists, so the backup step would fail on every save after
            ' the first.
            If My.Computer.FileSystem.FileExists(Datei) Then
                My.Computer.FileSystem.DeleteFile(Datei)
            End If

            'Alte Version als Sicherheitsdatei kopieren
            Dim Quelle As String = My.Application.Info.DirectoryPath & "\Konten\" & Benutzer & "\" & ComboBox1.Text & NumericUpDown1.Value & ".kon"
            Dim Ziel As String = My.Application.Info.DirectoryPath & "\Konten\" & Benutzer & "\" & ComboBox1.Text & NumericUpDown1.Value & ".bak"
            ' On the first save of a new account there is no .kon yet, so no backup is made and
            ' only the new file is written.
            If My.Computer.FileSystem.FileExists(Quelle) Then
                My.Computer.FileSystem.CopyFile(Quelle, Ziel)
            End If
        End If

        'Neue Version schreiben
        Dim NeuDatei As String = My.Application.Info.DirectoryPath & "\Konten\" & Benutzer & "\" & ComboBox1.Text & NumericUpDown1.Value & ".kon"
        ' Ini.Pfad is set before any write so that the values below land in this account's .kon
        ' file rather than in whatever file was written last.
        Ini.Pfad = NeuDatei
        Ini.WertSchreiben("Zeilen", "Max", DataGridView1.RowCount)
        Ini.WertSchreiben("Konto", "Saldovortrag", SaldoVortrag)
        Ini.WertSchreiben("Konto", "Stand", Stand)

        ' Sections are numbered from 1 while table rows start at 0: with RowCount = 3, rows 0, 1
        ' and 2 go to Zeile1, Zeile2 and Zeile3. With no rows the loop is skipped and only Max,
        ' Saldovortrag and Stand are written.
        For Index As Integer = 1 To DataGridView1.RowCount
            Ini.WertSchreiben("Zeile" & Index, "Nummer", MyDataTable(Index - 1).Item(0))
            Ini.WertSchreiben("Zeile" & Index, "Datum", MyDataTable(Index - 1).Item(1))
            Ini.WertSchreiben("Zeile" & Index, "Zweck", MyDataTable(Index - 1).Item(2))
            Ini.WertSchreiben("Zeile" & Index, "Ausgaben", MyDataTable(Index - 1).Item(3).ToString)
            Ini.WertSchreiben("Zeile" & Index, "Einnahmen", MyDataTable(Index - 1).Item(4))
        Next
    End Sub

    'Daten komplett kopieren
    Private Sub KopierenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles KopierenToolStripMenuItem.Click
        ' Only when Registriert is set does the user get a file dialog; otherwise the path has to
        ' be typed into an InputBox.
        If Registriert Then
            SaveFileDialog1.Filter = "Kontendateien|*.kon"
            SaveFileDialog1.DefaultExt = "kon"
            SaveFileDialog1.FileName = "Kopie"
            If SaveFileDialog1.ShowDialog = DialogResult.OK Then
                Dim Datei As String = SaveFileDialog1.FileName
                Ini.Pfad = Datei
                Ini.WertSchreiben("Zeilen", "Max", DataGridView1.RowCount)
                Ini.WertSchreiben("Konto", "Saldovortrag", SaldoVortrag)
                Ini.WertSchreiben("Konto", "Stand", Stand)

                ' Same row layout as DatenblattSpeichern, so the copy can be read like a normal
                ' .kon file.
                For Index As Integer = 1 To DataGridView1.RowCount
                    Ini.WertSchreiben("Zeile" & Index, "Nummer", MyDataTable(Index - 1).Item(0))
                    Ini.WertSchreiben("Zeile" & Index, "Datum", MyDataTable(Index - 1).Item(1))
                    Ini.WertSchreiben("Zeile" & Index, "Zweck", MyDataTable(Index - 1).Item(2))
                    Ini.WertSchreiben("Zeile" & Index, "Ausgaben", MyDataTable(Index - 1).Item(3))
                    Ini.WertSchreiben("Zeile" & Index, "Einnahmen", MyDataTable(Index - 1).Item(4))
                Next
            End If
        Else
            Dim Datei As String = InputBox("Welchen Dateinamen (inkl. Pfad) soll die Kopie der Kontendatei erhalten?")
            ' InputBox returns an empty string when cancelled or left blank, and in that case
            ' nothing is written.
            If Datei <> "" Then
                Datei = UnzulässigeZeichenentfernen(Datei, True)
                ' The extension is appended only if it is missing: "Kopie" becomes "Kopie.kon",
                ' while "Kopie.kon" stays as it is.
                If Strings.Right(Datei, 4) <> ".kon" Then
                    Datei &= ".kon"
                End If
                Ini.Pfad = Datei
                Ini.WertSchreiben("Zeilen", "Max", DataGridView1.RowCount)
                Ini.WertSchreiben("Konto", "Saldovortrag", SaldoVortrag)
                Ini.WertSchreiben("Konto", "Stand", Stand)

                For Index As Integer = 1 To DataGridView1.RowCount
                    Ini.WertSchreiben("Zeile" & Index, "Nummer", MyDataTable(Index - 1).Item(0))
                    Ini.WertSchreiben("Zeile" & Index, "Datum", MyDataTable(Index - 1).Item(1))
                    Ini.WertSchreiben("Zeile" & Index, "Zweck", MyDataTable(Index - 1).Item(2))
                    Ini.WertSchreiben("Zeile" & Index, "Ausgaben", MyDataTable(Index - 1).Item(3))
                    Ini.WertSchreiben("Zeile" & Index, "Einnahmen", MyDataTable(Index - 1).Item(4))
                Next
            End If
        End If
    End Sub

    Private Sub ExportierenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExportierenToolStripMenuItem.Click
        If Registriert Then
            SaveFileDialog1.FileName = "Tabelle"
            SaveFileDialog1.DefaultExt = "xml"
            SaveFileDialog1.Filter = "XML-Datei|*.xml"
            If SaveFileDialog1.ShowDialog = DialogResult.OK Then
                MyDataTable.WriteXml(SaveFileDialog1.FileName)
            End If
        Else
            Dim Datei As String = InputBox("Wohin soll die Tabelle (inkl. Pfad und Dateiname) exportiert werden?")
            If Datei <> "" Then
                Datei = UnzulässigeZeichenentfernen(Datei, True)
                If Strings.Right(Datei, 4) <> ".xml" Then
                    Datei &= ".xml"
                End If
                ' Only this branch names the table after user, account and number before writing
                ' the XML; the dialog branch writes with whatever TableName is already set.
                MyDataTable.TableName = Benutzer & "\" & ComboBox1.Text & NumericUpDown1.Value
                MyDataTable.WriteXml(Datei)
            End If
        End If
    End Sub

    Private Sub DruckenToolStripButton_Click(sender As Object, e As EventArgs) Handles DruckenToolStripButton.Click
        Drucken()
    End Sub

    Private Sub LöschenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LöschenToolStripMenuItem.Click
        ' Nothing is deleted unless the user answers Yes.
        Dim Antwort As Integer = MsgBox("Möchten Sie das aktuelle Konto von " & Benutzer & " wirklich löschen?", vbQuestion + vbYesNo)
        If Antwort = vbYes Then
            ' The .kon, .opt and .bak files are each deleted only if present, so an account
            ' missing any of them is still removed without an error.
            Dim Datei As String = My.Application.Info.DirectoryPath & "\Konten\" & Benutzer & "\" & ComboBox1.Text & NumericUpDown1.Value & ".kon"
            If My.Computer.FileSystem.FileExists(Datei) Then
                My.Computer.FileSystem.DeleteFile(Datei)
            End If
            Datei = My.Application.Info.DirectoryPath & "\Konten\" & Benutzer & "\" & ComboBox1.Text & NumericUpDown1.Value & ".opt"
            If My.Computer.FileSystem.FileExists(Datei) Then
                My.Computer.FileSystem.DeleteFile(Datei)
            End If
            Datei = My.Application.Info.DirectoryPath & "\Konten\" & Benutzer & "\" & ComboBox1.Text & NumericUpDown1.Value & ".bak"
            If My.Computer.FileSystem.FileExists(Datei) Then
                My.Computer.FileSystem.DeleteFile(Datei)
            End If
        End If
    End Sub

    Private Sub UmbenennenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles UmbenennenToolStripMenuItem.Click
        Dim NeuName As String = InputBox("Wie soll der neue Dateiname lauten?")
        If NeuName <> "" Then
            ' Unlike the copy and export paths, the entered name is cleaned with False because it
            ' becomes a folder name under Konten, not a full path.
            NeuName = UnzulässigeZeichenentfernen(NeuName, False)
            Dim Datei As String = My.Application.Info.DirectoryPath & "\Konten\" & Benutzer & "\" & ComboBox1.Text & NumericUpDown1.Value & ".kon"
            Dim NeuerPfad As String = My.Application.Info.DirectoryPath & "\Konten\" & NeuName & "\" & ComboBox1.Text & NumericUpDown1.Value & ".kon"
            ' KontenDatei is pointed at the new location even when there is no .kon to move.
            KontenDatei = NeuerPfad
            If My.Computer.FileSystem.FileExists(Datei) Then
                ' MoveFile without the overwrite flag throws if a file with the same name already
                ' exists in the target user folder.
                My.Computer.FileSystem.MoveFile(Datei, NeuerPfad)
            End If
            Datei = My.Application.Info.DirectoryPath & "\Konten\" & Benutzer & "\" & ComboBox1.Text & NumericUpDown1.Value & ".opt"
            NeuerPfad = My.Application.Info.DirectoryPath & "\Konten\" & NeuName & "\" & ComboBox1.Text & NumericUpDown1.Value & ".opt"
            If My.Computer.FileSystem.FileExists(Datei) Then
                My.Computer.FileSystem.MoveFile(Datei, NeuerPfad)
            End If
            Datei = My.Application.Info.DirectoryPath & "\Konten\" & Benutzer & "\" & ComboBox1.Text & NumericUpDown1.Value & ".bak"
            NeuerPfad = My.Application.Info.DirectoryPath & "\Konten\" & NeuName & "\" & ComboBox1.Text & NumericUpDown1.Value & ".bak"
            If My.Computer.FileSystem.FileExists(Datei) Then
                My.Computer.FileSystem.MoveFile(Datei, NeuerPfad)
            End If
            ' Benutzer is changed only after all three moves, because every source path above is
            ' built from the old value; changing it earlier would make source and target the same.
            Benutzer = NeuName
            ' Refreshes the status display so it shows the new user name.
            StatusAnzeigen()
        End If
    End Sub

    Private Sub ToolStripButton2_Click(sender As Object, e As EventArgs) Handles ToolStripButton2.Click
        OptionenAnzeigen()
    End Sub

    Private Sub ToolStripButton3_Click(sender As Object, e As EventArgs) Handles ToolStripButton3.Click
        Sortieren(False)
    End Sub

    Private Sub HilfeToolStripButton_Click(sender As Object, e As EventArgs) Handles HilfeToolStripButton.Click
        HilfeDialog.ShowDialog()
    End Sub

    Private Sub ToolStripButton4_Click(sender As Object, e As EventArgs) Handles ToolStripButton4.Click
        Suchen()
    End Sub

    Private Sub ToolStripButton5_Click(sender As Object, e As EventArgs) Handles ToolStripButton5.Click
        NeueZeile()
    End Sub

    ''' <summary>
    ''' This toolbar button and the Statistik menu item below both open the same statistics view.
    ''' </summary>
    Private Sub ToolStripButton1_Click(sender As Object, e As EventArgs) Handles ToolStripButton1.Click
        StatistikAnzeigen()
    End Sub

    Private Sub StatistikToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles StatistikToolStripMenuItem.Click
        StatistikAnzeigen()
    End Sub

End Class

' Handles several main-window commands: opening the chart dialog, editing the carried-forward
' balance, editing and saving eight on/off settings, and filling an info dialog with booking,
' list, drive and memory figures. GetKontodaten reads one row of MyDataTable and checks whether
' the row's date string falls in the chosen period around a given date. If it does, it returns
' either column 5 or column 4 minus column 3 as a Single. A row outside the period, or one with an
' empty date, yields a fixed sentinel. The handlers share module-level state such as MyDataTable,
' Einstellungen, SaldoVortrag and the dialog instances, and they fill dialog controls before
' calling ShowDialog.
Partial Public Class Hauptfenster
    Inherits System.Windows.Forms.Form

    Private Sub GrafikToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GrafikToolStripMenuItem.Click
        GrafikAnzeigen()
    End Sub

    Private Sub ToolStripButton6_Click(sender As Object, e As EventArgs) Handles ToolStripButton6.Click
        GrafikAnzeigen()
    End Sub

    ''' <summary>
    ''' Resets the chart dialog to today's date and the first radio option each time it opens, so
    ''' earlier choices do not carry over; the menu item and the toolbar button both route here.
    ''' </summary>
    Sub GrafikAnzeigen()
        GrafikDialog.DateTimePicker1.Value = Now.Date
        GrafikDialog.RadioButton1.Checked = True
        GrafikDialog.ShowDialog()
    End Sub

    ''' <summary>
    ''' Buchungsnummer is a zero-based row position in MyDataTable, and Zeitraum selects which date
    ''' comparison applies (0 to 5). With AnzeigeModus true a matching row returns column 5 via
    ''' KetteZuBetrag; otherwise it returns column 4 minus column 3.
    ''' </summary>
    Function GetKontodaten(Buchungsnummer As Integer, Zeitraum As Byte, Buchungsdatum As Date, AnzeigeModus As Boolean) As Single

        ' An empty date cell returns the same fixed value 3.14159265358979F as the final no-match
        ' branch, so the two cases cannot be told apart by the result.
        If MyDataTable.AsEnumerable.ElementAtOrDefault(Buchungsnummer)(1).ToString = "" Then Return 3.14159265358979F

        ' Compares the first ten characters of Buchungsdatum's string form with the row's date
        ' cell; that string form follows the current culture's date format.
        If Zeitraum = 0 And MyDataTable.AsEnumerable.ElementAtOrDefault(Buchungsnummer)(1) = Mid(Buchungsdatum, 1, 10) Then
            If AnzeigeModus Then Return KetteZuBetrag(MyDataTable.AsEnumerable.ElementAtOrDefault(Buchungsnummer)(5))
            Dim x As Single = KetteZuBetrag(MyDataTable.AsEnumerable.ElementAtOrDefault(Buchungsnummer)(4))
            Dim y As Single = KetteZuBetrag(MyDataTable.AsEnumerable.ElementAtOrDefault(Buchungsnummer)(3))
            ' Worked example: column 4 holding 120 and column 3 holding 45.5 give 74.5.
            Return (x - y)
        ElseIf Zeitraum = 1 And InWoche(MyDataTable.AsEnumerable.ElementAtOrDefault(Buchungsnummer)(1), Mid(Buchungsdatum, 1, 10)) Then
            If AnzeigeModus Then Return KetteZuBetrag(MyDataTable.AsEnumerable.ElementAtOrDefault(Buchungsnummer)(5))
            Dim x As Single = KetteZuBetrag(MyDataTable.AsEnumerable.ElementAtOrDefault(Buchungsnummer)(4))
            Dim y As Single = KetteZuBetrag(MyDataTable.AsEnumerable.ElementAtOrDefault(Buchungsnummer)(3))
            Return (x - y)
        ElseIf Zeitraum = 2 And Mid(MyDataTable.AsEnumerable.ElementAtOrDefault(Buchungsnummer)(1), 4, 7) = Mid(Buchungsdatum, 4, 7) Then
            If AnzeigeModus Then Return KetteZuBetrag(MyDataTable.AsEnumerable.ElementAtOrDefault(Buchungsnummer)(5))
            Dim x As Single = KetteZuBetrag(MyDataTable.AsEnumerable.ElementAtOrDefault(Buchungsnummer)(4))
            Dim y As Single = KetteZuBetrag(MyDataTable.AsEnumerable.ElementAtOrDefault(Buchungsnummer)(3))
            Return (x - y)
        ElseIf Zeitraum = 3 And InQuartal(MyDataTable.AsEnumerable.ElementAtOrDefault(Buchungsnummer)(1), Mid(Buchungsdatum, 1, 10)) Then
            If AnzeigeModus Then Return KetteZuBetrag(MyDataTable.AsEnumerable.ElementAtOrDefault(Buchungsnummer)(5))
            Dim x As Single = KetteZuBetrag(MyDataTable.AsEnumerable.ElementAtOrDefault(Buchungsnummer)(4))
            Dim y As Single = KetteZuBetrag(MyDataTable.AsEnumerable.ElementAtOrDefault(Buchungsnummer)(3))
            Return (x - y)
        ElseIf Zeitraum = 4 And Mid(MyDataTable.AsEnumerable.ElementAtOrDefault(Buchungsnummer)(1), 7, 4) = Mid(Buchungsdatum, 7, 4) Then
            If AnzeigeModus Then Return KetteZuBetrag(MyDataTable.AsEnumerable.ElementAtOrDefault(Buchungsnummer)(5))
            Dim x As Single = KetteZuBetrag(MyDataTable.AsEnumerable.ElementAtOrDefault(Buchungsnummer)(4))
            Dim y As Single = KetteZuBetrag(MyDataTable.AsEnumerable.ElementAtOrDefault(Buchungsnummer)(3))
            Return (x - y)
        ElseIf Zeitraum = 5 Then
            If AnzeigeModus Then Return KetteZuBetrag(MyDataTable.AsEnumerable.ElementAtOrDefault(Buchungsnummer)(5))
            Dim x As Single = KetteZuBetrag(MyDataTable.AsEnumerable.ElementAtOrDefault(Buchungsnummer)(4).ToString)
            Dim y As Single = KetteZuBetrag(MyDataTable.AsEnumerable.ElementAtOrDefault(Buchungsnummer)(3).ToString)
            Return (x - y)
        Else : Return 3.14159265358979F
        End If

    End Function

    Private Sub DateiUndSysteminfoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DateiUndSysteminfoToolStripMenuItem.Click
        Dim Kontodatei As IO.FileInfo
        Dim Dauerauftrag As Integer
        Dim Gutschrift As Integer
        Dim Kürzel As Integer
        Dim Lastschrift As Integer

        ' DriveInfo is built from the first character of the application directory, so the
        ' capacity figures below describe the drive the program runs from.
        Dim LW As System.IO.DriveInfo = New System.IO.DriveInfo(Mid(My.Application.Info.DirectoryPath, 1, 1))

        Dauerauftrag = 0
        Gutschrift = 0
        Kürzel = 0

        ' KontenDatei supplies the path of the account file whose name and size are shown.
        Kontodatei = My.Computer.FileSystem.GetFileInfo(KontenDatei)

        InfoDialog.Label3.Text = DateiKürzel(KontenDatei)
        InfoDialog.Label5.Text = KMG(Kontodatei.Length)
        InfoDialog.Label7.Text = DataGridView1.RowCount & " Buchungen"

        ' The remaining capacity is a fixed limit minus the current grid rows: 65535 when
        ' Registriert is set, 80 otherwise. For example, 30 rows while unregistered shows 50.
        If Registriert Then InfoDialog.Label9.Text = (65535 - DataGridView1.RowCount) & " Buchungen" Else InfoDialog.Label9.Text = (80 - DataGridView1.RowCount) & " Buchungen"

        ' Counts the entries of OptionenDialog's list by exact item text, and texts matching none
        ' of the four cases are ignored. The loop counter starts at 1, hence the i - 1 index.
        For i As Integer = 1 To OptionenDialog.ListView1.Items.Count
            Select Case OptionenDialog.ListView1.Items.Item(i - 1).Text
                Case "Dauerauftrag"
                    Dauerauftrag += 1
                Case "Gutschrift"
                    Gutschrift += 1
                Case "Kürzel"
                    Kürzel += 1
                Case "Lastschrift"
                    Lastschrift += 1
            End Select
        Next

        InfoDialog.Label10.Text = Dauerauftrag & " Einträge"
        InfoDialog.Label12.Text = Lastschrift & " Einträge"
        InfoDialog.Label14.Text = Gutschrift & " Einträge"
        InfoDialog.Label16.Text = Kürzel & " Einträge"

        InfoDialog.Label18.Text = Format(Stand, "Currency")

        InfoDialog.Label36.Text = Mid(My.Application.Info.DirectoryPath, 1, 2)
        InfoDialog.Label34.Text = My.Application.Info.DirectoryPath


        InfoDialog.Label33.Text = ("Gesamtkapazität von " & Mid(My.Application.Info.DirectoryPath, 1, 2))
        InfoDialog.Label32.Text = KMG(LW.TotalSize)

        InfoDialog.Label31.Text = ("Freie Kapazität von " & Mid(My.Application.Info.DirectoryPath, 1, 2))
        InfoDialog.Label30.Text = KMG(LW.TotalFreeSpace)

        InfoDialog.Label28.Text = KMG(My.Computer.Info.TotalPhysicalMemory)
        InfoDialog.Label26.Text = KMG(My.Computer.Info.AvailablePhysicalMemory)

        InfoDialog.ShowDialog()

    End Sub

    Private Sub SaldovortragToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SaldovortragToolStripMenuItem.Click

        ' Offers the current carried-forward balance, formatted as currency, as the default
        ' answer.
        Dim Vortrag As String = InputBox("Geben Sie den Vortrag/Übertrag für das Konto ein:", "", Format(SaldoVortrag, "Currency"))

        ' An empty reply, which InputBox also returns on Cancel, leaves SaldoVortrag unchanged and
        ' skips the recalculation.
        If Not Vortrag = "" Then SaldoVortrag = KetteZuBetrag(Vortrag) Else Exit Sub

        ' The running balances depend on the carried-forward value, so they are recomputed after
        ' every accepted change.
        SaldenNeuBerechnen()

    End Sub

    Private Sub EinstellungenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EinstellungenToolStripMenuItem.Click

        ' Einstellungen is used from index 1 to 8, mapping one-to-one onto CheckBox1 to CheckBox8.
        EinstellungenDialog.CheckBox1.Checked = Einstellungen(1)
        EinstellungenDialog.CheckBox2.Checked = Einstellungen(2)
        EinstellungenDialog.CheckBox3.Checked = Einstellungen(3)
        EinstellungenDialog.CheckBox4.Checked = Einstellungen(4)
        EinstellungenDialog.CheckBox5.Checked = Einstellungen(5)
        EinstellungenDialog.CheckBox6.Checked = Einstellungen(6)
        EinstellungenDialog.CheckBox7.Checked = Einstellungen(7)
        EinstellungenDialog.CheckBox8.Checked = Einstellungen(8)

        EinstellungenDialog.ShowDialog()
        ' Values are copied back and saved only when the dialog closes with OK; any other result
        ' discards the checkbox changes.
        If EinstellungenDialog.DialogResult = DialogResult.OK Then
            Einstellungen(1) = EinstellungenDialog.CheckBox1.Checked
            Einstellungen(2) = EinstellungenDialog.CheckBox2.Checked
            Einstellungen(3) = EinstellungenDialog.CheckBox3.Checked
            Einstellungen(4) = EinstellungenDialog.CheckBox4.Checked
            Einstellungen(5) = EinstellungenDialog.CheckBox5.Checked
            Einstellungen(6) = EinstellungenDialog.CheckBox6.Checked
            Einstellungen(7) = EinstellungenDialog.CheckBox7.Checked
            Einstellungen(8) = EinstellungenDialog.CheckBox8.Checked
            ' The INI path is set before writing. The eight values therefore go to
            ' KontoManager.ini in the application directory, under section Einstellungen with keys
            ' E1 to E8, as Boolean strings.
            Ini.Pfad = My.Application.Info.DirectoryPath & "\" & "KontoManager.ini"
            For i As Integer = 1 To 8
                Ini.WertSchreiben("Einstellungen", "E" & i, Einstellungen(i).ToString)
            Next
        End If
    End Sub

    Private Sub InfoÜberKontoManagerToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles InfoÜberKontoManagerToolStripMenuItem.Click
        AboutBox1.ShowDialog()
    End Sub

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block ensures the base Form cleanup runs even if disposing the component
        ' container throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Windows Form-Designer benötigt.

End Class

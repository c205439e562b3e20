''' <summary>
''' Chart dialog: the period buttons, the Stichtag date and the Kontostand/Buchungsbetrag choice
''' feed Werte, which calls Hauptfenster.GetKontodaten once per row of the main grid.
''' PictureBox1_Paint scales the resulting list into bars. Neuzeichnen invalidates the picture box
''' on each input change, so every repaint reads the grid again.
''' </summary>
Public Class GrafikDialog
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label1 As Label
    Friend WithEvents DateTimePicker1 As DateTimePicker
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents RadioButton1 As RadioButton
    Friend WithEvents RadioButton2 As RadioButton
    Friend WithEvents RadioButton3 As RadioButton
    Friend WithEvents RadioButton4 As RadioButton
    Friend WithEvents RadioButton5 As RadioButton
    Friend WithEvents RadioButton6 As RadioButton
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents RadioButton7 As RadioButton
    Friend WithEvents RadioButton8 As RadioButton
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents OK_Button As Button

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.Label1 = New Label
        Me.DateTimePicker1 = New DateTimePicker
        Me.GroupBox1 = New GroupBox
        Me.RadioButton1 = New RadioButton
        Me.RadioButton2 = New RadioButton
        Me.RadioButton3 = New RadioButton
        Me.RadioButton4 = New RadioButton
        Me.RadioButton5 = New RadioButton
        Me.RadioButton6 = New RadioButton
        Me.GroupBox2 = New GroupBox
        Me.RadioButton7 = New RadioButton
        Me.RadioButton8 = New RadioButton
        Me.PictureBox1 = New PictureBox
        Me.OK_Button = New Button
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        Me.Label1.Location = New Point(12, 15)
        Me.Label1.Size = New Size(60, 18)
        Me.Label1.Text = "Stichtag:"
        Me.DateTimePicker1.Format = DateTimePickerFormat.Short
        Me.DateTimePicker1.Location = New Point(75, 12)
        Me.DateTimePicker1.Size = New Size(100, 20)
        Me.RadioButton1.Checked = True
        Me.RadioButton1.Text = "Tag"
        Me.RadioButton2.Text = "Woche"
        Me.RadioButton3.Text = "Monat"
        Me.RadioButton4.Text = "Quartal"
        Me.RadioButton5.Text = "Jahr"
        Me.RadioButton6.Text = "Alle"
        Dim Spalte As Integer = 0
        For Each Zeitraum As RadioButton In New RadioButton() {Me.RadioButton1, Me.RadioButton2, Me.RadioButton3, Me.RadioButton4, Me.RadioButton5, Me.RadioButton6}
            Zeitraum.Location = New Point(10 + Spalte * 72, 18)
            Zeitraum.Size = New Size(70, 22)
            Spalte += 1
        Next
        Me.GroupBox1.Controls.AddRange(New Control() {Me.RadioButton1, Me.RadioButton2, Me.RadioButton3, Me.RadioButton4, Me.RadioButton5, Me.RadioButton6})
        Me.GroupBox1.Location = New Point(190, 4)
        Me.GroupBox1.Size = New Size(446, 46)
        Me.GroupBox1.Text = "Zeitraum"
        Me.RadioButton7.Checked = True
        Me.RadioButton7.Location = New Point(10, 18)
        Me.RadioButton7.Size = New Size(90, 22)
        Me.RadioButton7.Text = "Kontostand"
        Me.RadioButton8.Location = New Point(100, 18)
        Me.RadioButton8.Size = New Size(120, 22)
        Me.RadioButton8.Text = "Buchungsbetrag"
        Me.GroupBox2.Controls.AddRange(New Control() {Me.RadioButton7, Me.RadioButton8})
        Me.GroupBox2.Location = New Point(646, 4)
        Me.GroupBox2.Size = New Size(230, 46)
        Me.GroupBox2.Text = "Anzeige"
        Me.PictureBox1.BackColor = Color.White
        Me.PictureBox1.BorderStyle = BorderStyle.FixedSingle
        Me.PictureBox1.Location = New Point(12, 58)
        Me.PictureBox1.Size = New Size(864, 400)
        Me.OK_Button.DialogResult = DialogResult.OK
        Me.OK_Button.Location = New Point(801, 468)
        Me.OK_Button.Text = "Schließen"
        Me.AcceptButton = Me.OK_Button
        Me.CancelButton = Me.OK_Button
        Me.ClientSize = New Size(888, 502)
        Me.Controls.AddRange(New Control() {Me.Label1, Me.DateTimePicker1, Me.GroupBox1, Me.GroupBox2, Me.PictureBox1, Me.OK_Button})
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Text = "Grafik"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub

    ''' <summary>
    ''' Die Werte der Buchungen im gewählten Zeitraum, in Buchungsreihenfolge: Kontostand oder
    ''' Einnahme minus Ausgabe. Buchungen, die GetKontodaten mit 3.14159265358979 kennzeichnet,
    ''' bleiben weg.
    ''' </summary>
    Function Werte() As List(Of Single)
        Dim Liste As New List(Of Single)
        ' Index of the checked button in array order, 0 for Tag through 5 for Alle; RadioButton1
        ' starts checked.
        Dim Zeitraum As Byte = Array.FindIndex({RadioButton1, RadioButton2, RadioButton3, RadioButton4, RadioButton5, RadioButton6}, Function(Knopf) Knopf.Checked)
        For Buchung As Integer = 0 To Hauptfenster.DataGridView1.RowCount - 1
            Dim Wert As Single = Hauptfenster.GetKontodaten(Buchung, Zeitraum, DateTimePicker1.Value, RadioButton7.Checked)
            If Wert <> 3.14159265358979F Then Liste.Add(Wert)
        Next
        Return Liste
    End Function

    ''' <summary>
    ''' Ein Balken je Wert, Einnahmen und positive Stände grün über, negative rot unter der
    ''' Nulllinie.
    ''' </summary>
    Private Sub PictureBox1_Paint(sender As Object, e As PaintEventArgs) Handles PictureBox1.Paint
        Dim Liste As List(Of Single) = Werte()
        Dim Höhe As Integer = PictureBox1.ClientSize.Height
        Dim Breite As Integer = PictureBox1.ClientSize.Width
        If Liste.Count = 0 Then
            e.Graphics.DrawString("Keine Buchungen im gewählten Zeitraum", Me.Font, Brushes.Black, 10, 10)
            Exit Sub
        End If
        ' The plotted range always includes zero: values 50 and −30 give Oben 50 and Unten −30,
        ' and an all-positive list gets Unten 0.
        Dim Oben As Single = Math.Max(0, Liste.Max())
        Dim Unten As Single = Math.Min(0, Liste.Min())
        ' All-zero values would divide by zero on the next line; setting Oben to 1 draws a flat
        ' chart with the zero line at the bottom.
        If Oben = Unten Then Oben = 1
        ' Leaves 20 pixels at top and bottom. Höhe 400 with a range of 50 to −30 gives Maßstab 360
        ' / 80 = 4.5 and a zero line at 20 + 225 = 245, so the −30 bar runs down to 380.
        Dim Maßstab As Single = (Höhe - 40) / (Oben - Unten)
        Dim Nulllinie As Single = 20 + Oben * Maßstab
        ' Each value gets an equal slot inside 10-pixel side margins, and its bar fills the middle
        ' 80 % of that slot.
        Dim Balken As Single = (Breite - 20) / Liste.Count
        e.Graphics.DrawLine(Pens.Black, 10, Nulllinie, Breite - 10, Nulllinie)
        For i As Integer = 0 To Liste.Count - 1
            Dim Länge As Single = Math.Abs(Liste(i)) * Maßstab
            Dim Pinsel As Brush = If(Liste(i) < 0, Brushes.Red, Brushes.Green)
            e.Graphics.FillRectangle(Pinsel, 10 + i * Balken + Balken * 0.1F, If(Liste(i) < 0, Nulllinie, Nulllinie - Länge), Balken * 0.8F, Länge)
        Next
        e.Graphics.DrawString(Format(Oben, "Currency"), Me.Font, Brushes.Black, 12, 2)
        e.Graphics.DrawString(Format(Unten, "Currency"), Me.Font, Brushes.Black, 12, Höhe - 18)
    End Sub

    ''' <summary>
    ''' Checking RadioButton8 unchecks RadioButton7, whose CheckedChanged still fires, so
    ''' RadioButton8 needs no handler here.
    ''' </summary>
    Private Sub Neuzeichnen(sender As Object, e As EventArgs) Handles DateTimePicker1.ValueChanged, RadioButton1.CheckedChanged, RadioButton2.CheckedChanged, RadioButton3.CheckedChanged, RadioButton4.CheckedChanged, RadioButton5.CheckedChanged, RadioButton6.CheckedChanged, RadioButton7.CheckedChanged
        PictureBox1.Invalidate()
    End Sub

End Class

''' <summary>
''' Print-selection form with eight radio buttons, all direct children of the form and so one
''' exclusive group; Alle Buchungen starts checked. The number bounds default to 1 and 65535 and
''' both dates to today, and the six amount fields take two decimals within ±100000000.
''' </summary>
Public Class DruckenDialog
    Inherits System.Windows.Forms.Form

    Friend WithEvents RadioButton1 As RadioButton
    Friend WithEvents RadioButton2 As RadioButton
    Friend WithEvents RadioButton3 As RadioButton
    Friend WithEvents RadioButton4 As RadioButton
    Friend WithEvents RadioButton5 As RadioButton
    Friend WithEvents RadioButton6 As RadioButton
    ''' <summary>
    ''' ErweiterteStatistikDialog removes these two from its Controls, which leaves six criteria.
    ''' </summary>
    Friend WithEvents RadioButton7 As RadioButton
    Friend WithEvents RadioButton8 As RadioButton
    Friend WithEvents NumericUpDown1 As NumericUpDown
    Friend WithEvents NumericUpDown2 As NumericUpDown
    Friend WithEvents NumericUpDown3 As NumericUpDown
    Friend WithEvents NumericUpDown4 As NumericUpDown
    ''' <summary>
    ''' NumericUpDown6 is the lower Einnahmen bound and 5 the upper; for Kontostand, 8 is lower and
    ''' 7 upper.
    ''' </summary>
    Friend WithEvents NumericUpDown5 As NumericUpDown
    Friend WithEvents NumericUpDown6 As NumericUpDown
    Friend WithEvents NumericUpDown7 As NumericUpDown
    Friend WithEvents NumericUpDown8 As NumericUpDown
    Friend WithEvents DateTimePicker1 As DateTimePicker
    Friend WithEvents DateTimePicker2 As DateTimePicker
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents OK_Button As Button
    Friend WithEvents Cancel_Button As Button

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.RadioButton1 = New RadioButton
        Me.RadioButton2 = New RadioButton
        Me.RadioButton3 = New RadioButton
        Me.RadioButton4 = New RadioButton
        Me.RadioButton5 = New RadioButton
        Me.RadioButton6 = New RadioButton
        Me.RadioButton7 = New RadioButton
        Me.RadioButton8 = New RadioButton
        Me.NumericUpDown1 = New NumericUpDown
        Me.NumericUpDown2 = New NumericUpDown
        Me.NumericUpDown3 = New NumericUpDown
        Me.NumericUpDown4 = New NumericUpDown
        Me.NumericUpDown5 = New NumericUpDown
        Me.NumericUpDown6 = New NumericUpDown
        Me.NumericUpDown7 = New NumericUpDown
        Me.NumericUpDown8 = New NumericUpDown
        Me.DateTimePicker1 = New DateTimePicker
        Me.DateTimePicker2 = New DateTimePicker
        Me.TextBox1 = New TextBox
        Me.Label1 = New Label
        Me.Label2 = New Label
        Me.Label3 = New Label
        Me.Label4 = New Label
        Me.Label5 = New Label
        Me.Label6 = New Label
        Me.OK_Button = New Button
        Me.Cancel_Button = New Button
        Me.SuspendLayout()
        Me.RadioButton1.Location = New Point(12, 12)
        Me.RadioButton1.Size = New Size(125, 24)
        Me.RadioButton1.Text = "Nr. von"
        Me.NumericUpDown1.Location = New Point(140, 14)
        Me.NumericUpDown1.Maximum = 65535
        Me.NumericUpDown1.Size = New Size(100, 20)
        Me.NumericUpDown1.Value = 1
        Me.Label1.Location = New Point(250, 16)
        Me.Label1.Size = New Size(25, 20)
        Me.Label1.Text = "bis"
        Me.NumericUpDown2.Location = New Point(280, 14)
        Me.NumericUpDown2.Maximum = 65535
        Me.NumericUpDown2.Size = New Size(100, 20)
        Me.NumericUpDown2.Value = 65535
        Me.RadioButton2.Location = New Point(12, 42)
        Me.RadioButton2.Size = New Size(125, 24)
        Me.RadioButton2.Text = "Datum von"
        Me.DateTimePicker1.Format = DateTimePickerFormat.Short
        Me.DateTimePicker1.Location = New Point(140, 44)
        Me.DateTimePicker1.Size = New Size(100, 20)
        Me.DateTimePicker1.Value = Date.Today
        Me.Label2.Location = New Point(250, 46)
        Me.Label2.Size = New Size(25, 20)
        Me.Label2.Text = "bis"
        Me.DateTimePicker2.Format = DateTimePickerFormat.Short
        Me.DateTimePicker2.Location = New Point(280, 44)
        Me.DateTimePicker2.Size = New Size(100, 20)
        Me.DateTimePicker2.Value = Date.Today
        Me.RadioButton3.Location = New Point(12, 72)
        Me.RadioButton3.Size = New Size(125, 24)
        Me.RadioButton3.Text = "Schlagwort"
        Me.TextBox1.Location = New Point(140, 74)
        Me.TextBox1.Size = New Size(240, 20)
        Me.Label6.Location = New Point(140, 96)
        Me.Label6.Size = New Size(240, 16)
        Me.Label6.Text = "* am Anfang oder Ende als Platzhalter"
        Me.RadioButton4.Location = New Point(12, 116)
        Me.RadioButton4.Size = New Size(125, 24)
        Me.RadioButton4.Text = "Ausgaben von"
        Me.NumericUpDown3.Location = New Point(140, 118)
        Me.Label3.Location = New Point(250, 120)
        Me.Label3.Size = New Size(25, 20)
        Me.Label3.Text = "bis"
        Me.NumericUpDown4.Location = New Point(280, 118)
        Me.RadioButton5.Location = New Point(12, 146)
        Me.RadioButton5.Size = New Size(125, 24)
        Me.RadioButton5.Text = "Einnahmen von"
        Me.NumericUpDown6.Location = New Point(140, 148)
        Me.Label4.Location = New Point(250, 150)
        Me.Label4.Size = New Size(25, 20)
        Me.Label4.Text = "bis"
        Me.NumericUpDown5.Location = New Point(280, 148)
        Me.RadioButton6.Location = New Point(12, 176)
        Me.RadioButton6.Size = New Size(125, 24)
        Me.RadioButton6.Text = "Kontostand von"
        Me.NumericUpDown8.Location = New Point(140, 178)
        Me.Label5.Location = New Point(250, 180)
        Me.Label5.Size = New Size(25, 20)
        Me.Label5.Text = "bis"
        Me.NumericUpDown7.Location = New Point(280, 178)
        For Each Betragsfeld As NumericUpDown In New NumericUpDown() {Me.NumericUpDown3, Me.NumericUpDown4, Me.NumericUpDown5, Me.NumericUpDown6, Me.NumericUpDown7, Me.NumericUpDown8}
            Betragsfeld.DecimalPlaces = 2
            Betragsfeld.Maximum = 100000000
            Betragsfeld.Minimum = -100000000
            Betragsfeld.Size = New Size(100, 20)
        Next
        Me.RadioButton7.Location = New Point(12, 206)
        Me.RadioButton7.Size = New Size(200, 24)
        Me.RadioButton7.Text = "Markierte Zeilen"
        Me.RadioButton8.Checked = True
        Me.RadioButton8.Location = New Point(12, 232)
        Me.RadioButton8.Size = New Size(200, 24)
        Me.RadioButton8.Text = "Alle Buchungen"
        Me.OK_Button.DialogResult = DialogResult.OK
        Me.OK_Button.Location = New Point(224, 266)
        Me.OK_Button.Text = "OK"
        Me.Cancel_Button.DialogResult = DialogResult.Cancel
        Me.Cancel_Button.Location = New Point(305, 266)
        Me.Cancel_Button.Text = "Abbrechen"
        Me.AcceptButton = Me.OK_Button
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New Size(394, 302)
        Me.Controls.AddRange(New Control() {Me.RadioButton1, Me.NumericUpDown1, Me.Label1, Me.NumericUpDown2, Me.RadioButton2, Me.DateTimePicker1, Me.Label2, Me.DateTimePicker2, Me.RadioButton3, Me.TextBox1, Me.Label6, Me.RadioButton4, Me.NumericUpDown3, Me.Label3, Me.NumericUpDown4, Me.RadioButton5, Me.NumericUpDown6, Me.Label4, Me.NumericUpDown5, Me.RadioButton6, Me.NumericUpDown8, Me.Label5, Me.NumericUpDown7, Me.RadioButton7, Me.RadioButton8, Me.OK_Button, Me.Cancel_Button})
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Text = "Drucken"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class

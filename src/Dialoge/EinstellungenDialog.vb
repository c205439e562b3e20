''' <summary>
''' Settings dialog: a loop stacks the eight checkboxes 26 pixels apart (row n at y = 12 + 26n, so
''' CheckBox8 sits at 194) above OK and Abbrechen at 226.
''' </summary>
Public Class EinstellungenDialog
    Inherits System.Windows.Forms.Form

    Friend WithEvents CheckBox1 As CheckBox
    Friend WithEvents CheckBox2 As CheckBox
    Friend WithEvents CheckBox3 As CheckBox
    Friend WithEvents CheckBox4 As CheckBox
    Friend WithEvents CheckBox5 As CheckBox
    Friend WithEvents CheckBox6 As CheckBox
    Friend WithEvents CheckBox7 As CheckBox
    Friend WithEvents CheckBox8 As CheckBox
    Friend WithEvents OK_Button As Button
    Friend WithEvents Cancel_Button As Button

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.CheckBox1 = New CheckBox
        Me.CheckBox2 = New CheckBox
        Me.CheckBox3 = New CheckBox
        Me.CheckBox4 = New CheckBox
        Me.CheckBox5 = New CheckBox
        Me.CheckBox6 = New CheckBox
        Me.CheckBox7 = New CheckBox
        Me.CheckBox8 = New CheckBox
        Me.OK_Button = New Button
        Me.Cancel_Button = New Button
        Me.SuspendLayout()
        Me.CheckBox1.Text = "Neue Buchungen mit dem heutigen Datum anlegen"
        Me.CheckBox2.Text = "Warnen, wenn das Kreditlimit überschritten wird"
        Me.CheckBox3.Text = "Warnen, wenn das Mindestguthaben unterschritten wird"
        Me.CheckBox4.Text = "Nach jeder Eingabe speichern"
        Me.CheckBox5.Text = "Nach jeder Eingabe die Salden neu berechnen"
        Me.CheckBox6.Text = "Nach jeder Eingabe sortieren"
        Me.CheckBox7.Text = "Beim Speichern eine Sicherungskopie (.bak) anlegen"
        Me.CheckBox8.Text = "Buchungsnummern fortlaufend hochzählen"
        Dim Zeile As Integer = 0
        For Each Einstellung As CheckBox In New CheckBox() {Me.CheckBox1, Me.CheckBox2, Me.CheckBox3, Me.CheckBox4, Me.CheckBox5, Me.CheckBox6, Me.CheckBox7, Me.CheckBox8}
            Einstellung.Location = New Point(15, 12 + Zeile * 26)
            Einstellung.Size = New Size(340, 24)
            Zeile += 1
        Next
        Me.OK_Button.DialogResult = DialogResult.OK
        Me.OK_Button.Location = New Point(194, 226)
        Me.OK_Button.Text = "OK"
        Me.Cancel_Button.DialogResult = DialogResult.Cancel
        Me.Cancel_Button.Location = New Point(275, 226)
        Me.Cancel_Button.Text = "Abbrechen"
        Me.AcceptButton = Me.OK_Button
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New Size(364, 262)
        Me.Controls.AddRange(New Control() {Me.CheckBox1, Me.CheckBox2, Me.CheckBox3, Me.CheckBox4, Me.CheckBox5, Me.CheckBox6, Me.CheckBox7, Me.CheckBox8, Me.OK_Button, Me.Cancel_Button})
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Text = "Einstellungen"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class

''' <summary>
''' Field-search dialog: a search term plus one column chosen from six radio buttons. GroupBox1
''' holds the buttons, which makes them exclusive of each other, and Nr. starts selected.
''' </summary>
Public Class FeldSuchenDialog
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label1 As Label
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents RadioButton1 As RadioButton
    Friend WithEvents RadioButton2 As RadioButton
    Friend WithEvents RadioButton3 As RadioButton
    Friend WithEvents RadioButton4 As RadioButton
    Friend WithEvents RadioButton5 As RadioButton
    Friend WithEvents RadioButton6 As RadioButton
    Friend WithEvents OK_Button As Button
    Friend WithEvents Cancel_Button As Button

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.Label1 = New Label
        Me.TextBox1 = New TextBox
        Me.GroupBox1 = New GroupBox
        Me.RadioButton1 = New RadioButton
        Me.RadioButton2 = New RadioButton
        Me.RadioButton3 = New RadioButton
        Me.RadioButton4 = New RadioButton
        Me.RadioButton5 = New RadioButton
        Me.RadioButton6 = New RadioButton
        Me.OK_Button = New Button
        Me.Cancel_Button = New Button
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        Me.Label1.AutoSize = True
        Me.Label1.Location = New Point(12, 15)
        Me.Label1.Text = "Suchbegriff:"
        Me.TextBox1.Location = New Point(100, 12)
        Me.TextBox1.Size = New Size(220, 20)
        Me.RadioButton1.Checked = True
        Me.RadioButton1.Location = New Point(15, 20)
        Me.RadioButton1.Text = "Nr."
        Me.RadioButton2.Location = New Point(15, 44)
        Me.RadioButton2.Text = "Datum"
        Me.RadioButton3.Location = New Point(15, 68)
        Me.RadioButton3.Size = New Size(130, 24)
        Me.RadioButton3.Text = "Verwendungszweck"
        Me.RadioButton4.Location = New Point(160, 20)
        Me.RadioButton4.Text = "Ausgaben"
        Me.RadioButton5.Location = New Point(160, 44)
        Me.RadioButton5.Text = "Einnahmen"
        Me.RadioButton6.Location = New Point(160, 68)
        Me.RadioButton6.Text = "Kontostand"
        Me.GroupBox1.Controls.AddRange(New Control() {Me.RadioButton1, Me.RadioButton2, Me.RadioButton3, Me.RadioButton4, Me.RadioButton5, Me.RadioButton6})
        Me.GroupBox1.Location = New Point(12, 42)
        Me.GroupBox1.Size = New Size(308, 100)
        Me.GroupBox1.Text = "Spalte"
        Me.OK_Button.DialogResult = DialogResult.OK
        Me.OK_Button.Location = New Point(164, 152)
        Me.OK_Button.Text = "OK"
        Me.Cancel_Button.DialogResult = DialogResult.Cancel
        Me.Cancel_Button.Location = New Point(245, 152)
        Me.Cancel_Button.Text = "Abbrechen"
        Me.AcceptButton = Me.OK_Button
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New Size(334, 188)
        Me.Controls.AddRange(New Control() {Me.Label1, Me.TextBox1, Me.GroupBox1, Me.OK_Button, Me.Cancel_Button})
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Text = "Suche nach Feldern"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class

''' <summary>
''' Lets the user choose one of six sort keys and a direction, defaulting to number and ascending.
''' Each group box makes its radio buttons exclusive only among themselves, so one key and one
''' direction are always set.
''' </summary>
Public Class SortierenDialog
    Inherits System.Windows.Forms.Form

    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents RadioButton1 As RadioButton
    Friend WithEvents RadioButton2 As RadioButton
    Friend WithEvents RadioButton3 As RadioButton
    Friend WithEvents RadioButton4 As RadioButton
    Friend WithEvents RadioButton5 As RadioButton
    Friend WithEvents RadioButton6 As RadioButton
    Friend WithEvents RadioButton12 As RadioButton
    Friend WithEvents RadioButton13 As RadioButton
    Friend WithEvents OK_Button As Button
    Friend WithEvents Cancel_Button As Button

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.GroupBox1 = New GroupBox
        Me.GroupBox2 = New GroupBox
        Me.RadioButton1 = New RadioButton
        Me.RadioButton2 = New RadioButton
        Me.RadioButton3 = New RadioButton
        Me.RadioButton4 = New RadioButton
        Me.RadioButton5 = New RadioButton
        Me.RadioButton6 = New RadioButton
        Me.RadioButton12 = New RadioButton
        Me.RadioButton13 = New RadioButton
        Me.OK_Button = New Button
        Me.Cancel_Button = New Button
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        Me.RadioButton1.Checked = True
        Me.RadioButton1.Location = New Point(15, 20)
        Me.RadioButton1.Text = "Nr."
        Me.RadioButton2.Location = New Point(15, 44)
        Me.RadioButton2.Text = "Datum"
        Me.RadioButton3.Location = New Point(15, 68)
        Me.RadioButton3.Size = New Size(130, 24)
        Me.RadioButton3.Text = "Verwendungszweck"
        Me.RadioButton4.Location = New Point(15, 92)
        Me.RadioButton4.Text = "Ausgaben"
        Me.RadioButton5.Location = New Point(15, 116)
        Me.RadioButton5.Text = "Einnahmen"
        Me.RadioButton6.Location = New Point(15, 140)
        Me.RadioButton6.Text = "Kontostand"
        Me.GroupBox1.Controls.AddRange(New Control() {Me.RadioButton1, Me.RadioButton2, Me.RadioButton3, Me.RadioButton4, Me.RadioButton5, Me.RadioButton6})
        Me.GroupBox1.Location = New Point(12, 12)
        Me.GroupBox1.Size = New Size(160, 172)
        Me.GroupBox1.Text = "Sortieren nach"
        Me.RadioButton12.Checked = True
        Me.RadioButton12.Location = New Point(15, 20)
        Me.RadioButton12.Text = "aufsteigend"
        Me.RadioButton13.Location = New Point(15, 44)
        Me.RadioButton13.Text = "absteigend"
        Me.GroupBox2.Controls.AddRange(New Control() {Me.RadioButton12, Me.RadioButton13})
        Me.GroupBox2.Location = New Point(184, 12)
        Me.GroupBox2.Size = New Size(140, 76)
        Me.GroupBox2.Text = "Reihenfolge"
        Me.OK_Button.DialogResult = DialogResult.OK
        Me.OK_Button.Location = New Point(168, 194)
        Me.OK_Button.Text = "OK"
        Me.Cancel_Button.DialogResult = DialogResult.Cancel
        Me.Cancel_Button.Location = New Point(249, 194)
        Me.Cancel_Button.Text = "Abbrechen"
        Me.AcceptButton = Me.OK_Button
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New Size(336, 228)
        Me.Controls.AddRange(New Control() {Me.GroupBox1, Me.GroupBox2, Me.OK_Button, Me.Cancel_Button})
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Text = "Sortieren"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class

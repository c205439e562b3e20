''' <summary>
''' Search-and-replace dialog taking a search text and a replacement text plus two options: whole
''' fields only, and confirm each replacement.
''' </summary>
Public Class ErsetzenDialog
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents TextBox2 As TextBox
    Friend WithEvents CheckBox1 As CheckBox
    Friend WithEvents CheckBox2 As CheckBox
    Friend WithEvents OK_Button As Button
    Friend WithEvents Cancel_Button As Button

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.Label1 = New Label
        Me.Label2 = New Label
        Me.TextBox1 = New TextBox
        Me.TextBox2 = New TextBox
        Me.CheckBox1 = New CheckBox
        Me.CheckBox2 = New CheckBox
        Me.OK_Button = New Button
        Me.Cancel_Button = New Button
        Me.SuspendLayout()
        Me.Label1.AutoSize = True
        Me.Label1.Location = New Point(12, 15)
        Me.Label1.Text = "Suchen nach:"
        Me.TextBox1.Location = New Point(110, 12)
        Me.TextBox1.Size = New Size(210, 20)
        Me.Label2.AutoSize = True
        Me.Label2.Location = New Point(12, 41)
        Me.Label2.Text = "Ersetzen durch:"
        Me.TextBox2.Location = New Point(110, 38)
        Me.TextBox2.Size = New Size(210, 20)
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New Point(15, 68)
        Me.CheckBox1.Text = "Nur ganze Felder"
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Location = New Point(15, 91)
        Me.CheckBox2.Text = "Jedes Ersetzen bestätigen"
        Me.OK_Button.DialogResult = DialogResult.OK
        Me.OK_Button.Location = New Point(164, 120)
        Me.OK_Button.Text = "OK"
        Me.Cancel_Button.DialogResult = DialogResult.Cancel
        Me.Cancel_Button.Location = New Point(245, 120)
        Me.Cancel_Button.Text = "Abbrechen"
        Me.AcceptButton = Me.OK_Button
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New Size(334, 156)
        Me.Controls.AddRange(New Control() {Me.Label1, Me.TextBox1, Me.Label2, Me.TextBox2, Me.CheckBox1, Me.CheckBox2, Me.OK_Button, Me.Cancel_Button})
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Text = "Suchen und Ersetzen"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class

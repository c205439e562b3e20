''' <summary>
''' Dialog listing users in ListBox1 to pick one; OK and Abbrechen close it with the matching
''' DialogResult.
''' </summary>
Public Class BenutzerDialog
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label1 As Label
    Friend WithEvents ListBox1 As ListBox
    Friend WithEvents OK_Button As Button
    Friend WithEvents Cancel_Button As Button

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.Label1 = New Label
        Me.ListBox1 = New ListBox
        Me.OK_Button = New Button
        Me.Cancel_Button = New Button
        Me.SuspendLayout()
        Me.Label1.AutoSize = True
        Me.Label1.Location = New Point(12, 9)
        Me.Label1.Text = "Benutzer:"
        Me.ListBox1.Location = New Point(12, 28)
        Me.ListBox1.Size = New Size(230, 160)
        Me.OK_Button.DialogResult = DialogResult.OK
        Me.OK_Button.Location = New Point(86, 198)
        Me.OK_Button.Text = "OK"
        Me.Cancel_Button.DialogResult = DialogResult.Cancel
        Me.Cancel_Button.Location = New Point(167, 198)
        Me.Cancel_Button.Text = "Abbrechen"
        Me.AcceptButton = Me.OK_Button
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New Size(254, 234)
        Me.Controls.AddRange(New Control() {Me.Label1, Me.ListBox1, Me.OK_Button, Me.Cancel_Button})
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Text = "Konto öffnen"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class

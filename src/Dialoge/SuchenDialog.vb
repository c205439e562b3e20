''' <summary>
''' Fixed-size search prompt whose OK and Cancel buttons, also bound to Enter and Escape, close it
''' by setting the form's DialogResult.
''' </summary>
Public Class SuchenDialog
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label1 As Label
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents OK_Button As Button
    Friend WithEvents Cancel_Button As Button

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.Label1 = New Label
        Me.TextBox1 = New TextBox
        Me.OK_Button = New Button
        Me.Cancel_Button = New Button
        Me.SuspendLayout()
        Me.Label1.AutoSize = True
        Me.Label1.Location = New Point(12, 15)
        Me.Label1.Text = "Suchbegriff:"
        Me.TextBox1.Location = New Point(100, 12)
        Me.TextBox1.Size = New Size(220, 20)
        Me.OK_Button.DialogResult = DialogResult.OK
        Me.OK_Button.Location = New Point(164, 48)
        Me.OK_Button.Text = "OK"
        Me.Cancel_Button.DialogResult = DialogResult.Cancel
        Me.Cancel_Button.Location = New Point(245, 48)
        Me.Cancel_Button.Text = "Abbrechen"
        Me.AcceptButton = Me.OK_Button
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New Size(334, 84)
        Me.Controls.AddRange(New Control() {Me.Label1, Me.TextBox1, Me.OK_Button, Me.Cancel_Button})
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Text = "Suchen"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class

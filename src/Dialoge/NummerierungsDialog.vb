''' <summary>
''' Modal prompt for a first booking number from 1 to 65535; OK and Cancel close it.
''' </summary>
Public Class NummerierungsDialog
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label1 As Label
    Friend WithEvents NumericUpDown1 As NumericUpDown
    Friend WithEvents OK_Button As Button
    Friend WithEvents Cancel_Button As Button

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.Label1 = New Label
        Me.NumericUpDown1 = New NumericUpDown
        Me.OK_Button = New Button
        Me.Cancel_Button = New Button
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        Me.Label1.AutoSize = True
        Me.Label1.Location = New Point(12, 15)
        Me.Label1.Text = "Erste Buchungsnummer:"
        Me.NumericUpDown1.Location = New Point(150, 12)
        Me.NumericUpDown1.Maximum = 65535
        Me.NumericUpDown1.Minimum = 1
        Me.NumericUpDown1.Size = New Size(80, 20)
        Me.NumericUpDown1.Value = 1
        Me.OK_Button.DialogResult = DialogResult.OK
        Me.OK_Button.Location = New Point(74, 48)
        Me.OK_Button.Text = "OK"
        Me.Cancel_Button.DialogResult = DialogResult.Cancel
        Me.Cancel_Button.Location = New Point(155, 48)
        Me.Cancel_Button.Text = "Abbrechen"
        Me.AcceptButton = Me.OK_Button
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New Size(244, 84)
        Me.Controls.AddRange(New Control() {Me.Label1, Me.NumericUpDown1, Me.OK_Button, Me.Cancel_Button})
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Text = "Buchungen neu nummerieren"
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class

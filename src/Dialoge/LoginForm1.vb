''' <summary>
''' A fixed-size registration dialog that collects an e-mail address, a password and a series
''' number. Pressing OK stores all three in the settings file and then checks them. Both buttons
''' close the form through their DialogResult, so the caller sees OK even when the check fails.
''' </summary>
Public Class LoginForm1
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents EMailTextBox As TextBox
    Friend WithEvents PasswortTextBox As TextBox
    Friend WithEvents SerieTextBox As TextBox
    Friend WithEvents OK_Button As Button
    Friend WithEvents Cancel_Button As Button

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.Label1 = New Label
        Me.Label2 = New Label
        Me.Label3 = New Label
        Me.EMailTextBox = New TextBox
        Me.PasswortTextBox = New TextBox
        Me.SerieTextBox = New TextBox
        Me.OK_Button = New Button
        Me.Cancel_Button = New Button
        Me.SuspendLayout()
        Me.Label1.Location = New Point(12, 15)
        Me.Label1.Size = New Size(80, 18)
        Me.Label1.Text = "E-Mail:"
        Me.EMailTextBox.Location = New Point(100, 12)
        Me.EMailTextBox.Size = New Size(220, 20)
        Me.Label2.Location = New Point(12, 41)
        Me.Label2.Size = New Size(80, 18)
        Me.Label2.Text = "Passwort:"
        Me.PasswortTextBox.Location = New Point(100, 38)
        Me.PasswortTextBox.PasswordChar = "*"c
        Me.PasswortTextBox.Size = New Size(220, 20)
        Me.Label3.Location = New Point(12, 67)
        Me.Label3.Size = New Size(80, 18)
        Me.Label3.Text = "Serie:"
        Me.SerieTextBox.Location = New Point(100, 64)
        Me.SerieTextBox.Size = New Size(80, 20)
        Me.OK_Button.DialogResult = DialogResult.OK
        Me.OK_Button.Location = New Point(164, 100)
        Me.OK_Button.Text = "OK"
        Me.Cancel_Button.DialogResult = DialogResult.Cancel
        Me.Cancel_Button.Location = New Point(245, 100)
        Me.Cancel_Button.Text = "Abbrechen"
        Me.AcceptButton = Me.OK_Button
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New Size(334, 136)
        Me.Controls.AddRange(New Control() {Me.Label1, Me.EMailTextBox, Me.Label2, Me.PasswortTextBox, Me.Label3, Me.SerieTextBox, Me.OK_Button, Me.Cancel_Button})
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Text = "Registrierung"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    ''' <summary>
    ''' Die Lizenzprüfung. Wie ein gültiges Passwort gebildet wird, steht nicht in diesen Dateien:
    ''' sie nimmt keines an.
    ''' </summary>
    Public Function PasswortOK(ByVal Passwort As String, ByVal EMail As String, ByVal Serie As Integer) As Boolean
        Return False
    End Function

    ''' <summary>
    ''' Legt die Eingaben in KontoManager.ini ab, wo Timer1_Tick sie wieder liest.
    ''' </summary>
    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        Dim Ini As New IniDatei
        Ini.Pfad = My.Application.Info.DirectoryPath & "\KontoManager.ini"
        Ini.WertSchreiben("Einstellungen", "E-Mail", EMailTextBox.Text)
        Ini.WertSchreiben("Einstellungen", "Passwort", PasswortTextBox.Text)
        Ini.WertSchreiben("Einstellungen", "Serie", SerieTextBox.Text)
        ' The values are written before the check, so rejected input is stored as well. Val reads
        ' only the leading number, so "12a" gives 12 and an empty box gives 0.
        If Not PasswortOK(PasswortTextBox.Text, EMailTextBox.Text, Val(SerieTextBox.Text)) Then MsgBox("Die Registrierungsdaten sind ungültig. Das Programm bleibt unregistriert.", MsgBoxStyle.Exclamation)
    End Sub

End Class

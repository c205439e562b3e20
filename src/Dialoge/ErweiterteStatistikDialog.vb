''' <summary>
''' Die sechs Suchkriterien der erweiterten Statistik; Aufbau und Felder wie im DruckenDialog, ohne
''' dessen Optionen für markierte Zeilen und alle Buchungen.
''' </summary>
Public Class ErweiterteStatistikDialog
    Inherits DruckenDialog

    Public Sub New()
        MyBase.New()
        Me.Controls.Remove(Me.RadioButton7)
        Me.Controls.Remove(Me.RadioButton8)
        Me.RadioButton1.Checked = True
        Me.RadioButton3.Text = "Suchbegriff"
        Me.RadioButton4.Text = "Soll von"
        Me.RadioButton5.Text = "Haben von"
        Me.RadioButton6.Text = "Saldo von"
        Me.OK_Button.Top = 214
        Me.Cancel_Button.Top = 214
        Me.ClientSize = New Size(394, 250)
        Me.Text = "Erweiterte Statistik"
    End Sub

End Class

''' <summary>
''' Chooses the scope of a statistic: a month, a year from 1753 to 9998, a purpose text with an
''' exact-match flag, the whole file, the marked bookings, or an extended query. Unlike Cancel, the
''' OK button has no DialogResult, so its handler decides when the form closes.
''' </summary>
Public Class StatistikDialog
    Inherits System.Windows.Forms.Form

    Friend WithEvents RadioButton1 As RadioButton
    Friend WithEvents RadioButton2 As RadioButton
    Friend WithEvents RadioButton3 As RadioButton
    Friend WithEvents RadioButton4 As RadioButton
    Friend WithEvents RadioButton5 As RadioButton
    Friend WithEvents RadioButton6 As RadioButton
    Friend WithEvents DateTimePicker1 As DateTimePicker
    Friend WithEvents NumericUpDown1 As NumericUpDown
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents CheckBox1 As CheckBox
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
        Me.DateTimePicker1 = New DateTimePicker
        Me.NumericUpDown1 = New NumericUpDown
        Me.TextBox1 = New TextBox
        Me.CheckBox1 = New CheckBox
        Me.OK_Button = New Button
        Me.Cancel_Button = New Button
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        Me.RadioButton1.Checked = True
        Me.RadioButton1.Location = New Point(12, 12)
        Me.RadioButton1.Size = New Size(140, 24)
        Me.RadioButton1.Text = "Monat"
        Me.DateTimePicker1.CustomFormat = "MMMM yyyy"
        Me.DateTimePicker1.Format = DateTimePickerFormat.Custom
        Me.DateTimePicker1.Location = New Point(160, 14)
        Me.DateTimePicker1.Size = New Size(150, 20)
        Me.RadioButton2.Location = New Point(12, 40)
        Me.RadioButton2.Size = New Size(140, 24)
        Me.RadioButton2.Text = "Jahr"
        Me.NumericUpDown1.Location = New Point(160, 42)
        Me.NumericUpDown1.Maximum = 9998
        Me.NumericUpDown1.Minimum = 1753
        Me.NumericUpDown1.Size = New Size(80, 20)
        Me.NumericUpDown1.Value = 2000
        Me.RadioButton3.Location = New Point(12, 68)
        Me.RadioButton3.Size = New Size(140, 24)
        Me.RadioButton3.Text = "Verwendungszweck"
        Me.TextBox1.Location = New Point(160, 70)
        Me.TextBox1.Size = New Size(150, 20)
        Me.CheckBox1.Location = New Point(160, 94)
        Me.CheckBox1.Size = New Size(150, 24)
        Me.CheckBox1.Text = "genau"
        Me.RadioButton4.Location = New Point(12, 122)
        Me.RadioButton4.Size = New Size(200, 24)
        Me.RadioButton4.Text = "Ganze Datei"
        Me.RadioButton5.Location = New Point(12, 148)
        Me.RadioButton5.Size = New Size(200, 24)
        Me.RadioButton5.Text = "Markierte Buchungen"
        Me.RadioButton6.Location = New Point(12, 174)
        Me.RadioButton6.Size = New Size(200, 24)
        Me.RadioButton6.Text = "Erweiterte Statistik ..."
        Me.OK_Button.Location = New Point(154, 208)
        Me.OK_Button.Text = "OK"
        Me.Cancel_Button.DialogResult = DialogResult.Cancel
        Me.Cancel_Button.Location = New Point(235, 208)
        Me.Cancel_Button.Text = "Abbrechen"
        Me.AcceptButton = Me.OK_Button
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New Size(324, 244)
        Me.Controls.AddRange(New Control() {Me.RadioButton1, Me.DateTimePicker1, Me.RadioButton2, Me.NumericUpDown1, Me.RadioButton3, Me.TextBox1, Me.CheckBox1, Me.RadioButton4, Me.RadioButton5, Me.RadioButton6, Me.OK_Button, Me.Cancel_Button})
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Text = "Statistik"
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    ''' <summary>
    ''' Bei der erweiterten Statistik werden die Suchkriterien abgefragt; ohne sie bleibt der
    ''' Dialog offen.
    ''' </summary>
    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        ' AndAlso opens the criteria dialog only for the sixth option; if that dialog returns
        ' anything but OK, the handler exits and this form stays open.
        If RadioButton6.Checked AndAlso ErweiterteStatistikDialog.ShowDialog() <> DialogResult.OK Then Exit Sub
        ' Setting DialogResult closes the modal form. Enter also reaches this line because OK is
        ' the AcceptButton.
        Me.DialogResult = DialogResult.OK
    End Sub

End Class

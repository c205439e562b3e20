''' <summary>
''' Edits a list of bookings, each with a type, a purpose and an amount, plus an optional credit
''' limit and an optional minimum balance. Rows are built from the fields below the list, and all
''' three amount boxes share two decimals and a range of ±100,000,000. This form neither loads nor
''' saves the list; OK and Cancel only close it.
''' </summary>
Public Class OptionenDialog
    Inherits System.Windows.Forms.Form

    Friend WithEvents ListView1 As ListView
    Friend WithEvents ColumnHeader1 As ColumnHeader
    Friend WithEvents ColumnHeader2 As ColumnHeader
    Friend WithEvents ColumnHeader3 As ColumnHeader
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents ComboBox1 As ComboBox
    Friend WithEvents TextBox1 As TextBox
    Friend WithEvents NumericUpDown3 As NumericUpDown
    Friend WithEvents Button1 As Button
    Friend WithEvents Button2 As Button
    Friend WithEvents CheckBox1 As CheckBox
    Friend WithEvents CheckBox2 As CheckBox
    Friend WithEvents NumericUpDown1 As NumericUpDown
    Friend WithEvents NumericUpDown2 As NumericUpDown
    Friend WithEvents OK_Button As Button
    Friend WithEvents Cancel_Button As Button

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.ListView1 = New ListView
        Me.ColumnHeader1 = New ColumnHeader
        Me.ColumnHeader2 = New ColumnHeader
        Me.ColumnHeader3 = New ColumnHeader
        Me.Label1 = New Label
        Me.Label2 = New Label
        Me.Label3 = New Label
        Me.ComboBox1 = New ComboBox
        Me.TextBox1 = New TextBox
        Me.NumericUpDown3 = New NumericUpDown
        Me.Button1 = New Button
        Me.Button2 = New Button
        Me.CheckBox1 = New CheckBox
        Me.CheckBox2 = New CheckBox
        Me.NumericUpDown1 = New NumericUpDown
        Me.NumericUpDown2 = New NumericUpDown
        Me.OK_Button = New Button
        Me.Cancel_Button = New Button
        Me.SuspendLayout()
        Me.ColumnHeader1.Text = "Art"
        Me.ColumnHeader1.Width = 110
        Me.ColumnHeader2.Text = "Zweck"
        Me.ColumnHeader2.Width = 220
        Me.ColumnHeader3.Text = "Betrag"
        Me.ColumnHeader3.TextAlign = HorizontalAlignment.Right
        Me.ColumnHeader3.Width = 100
        Me.ListView1.Columns.AddRange(New ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3})
        Me.ListView1.FullRowSelect = True
        Me.ListView1.HideSelection = False
        Me.ListView1.Location = New Point(12, 12)
        Me.ListView1.Size = New Size(460, 200)
        Me.ListView1.View = View.Details
        Me.Label1.Location = New Point(12, 222)
        Me.Label1.Size = New Size(110, 16)
        Me.Label1.Text = "Art:"
        Me.ComboBox1.DropDownStyle = ComboBoxStyle.DropDownList
        Me.ComboBox1.Items.AddRange(New Object() {"Dauerauftrag", "Lastschrift", "Gutschrift", "Kürzel", "Sammelbuchung"})
        Me.ComboBox1.Location = New Point(12, 240)
        Me.ComboBox1.Size = New Size(110, 21)
        Me.ComboBox1.SelectedIndex = 0
        Me.Label2.Location = New Point(128, 222)
        Me.Label2.Size = New Size(200, 16)
        Me.Label2.Text = "Zweck:"
        Me.TextBox1.Location = New Point(128, 240)
        Me.TextBox1.Size = New Size(200, 20)
        Me.Label3.Location = New Point(334, 222)
        Me.Label3.Size = New Size(100, 16)
        Me.Label3.Text = "Betrag:"
        Me.NumericUpDown3.Location = New Point(334, 240)
        Me.Button1.Location = New Point(12, 268)
        Me.Button1.Size = New Size(110, 23)
        Me.Button1.Text = "Hinzufügen"
        Me.Button2.Location = New Point(128, 268)
        Me.Button2.Size = New Size(130, 23)
        Me.Button2.Text = "Markierte entfernen"
        Me.CheckBox1.Location = New Point(12, 306)
        Me.CheckBox1.Size = New Size(140, 24)
        Me.CheckBox1.Text = "Kreditlimit"
        Me.NumericUpDown1.Location = New Point(160, 308)
        Me.CheckBox2.Location = New Point(12, 334)
        Me.CheckBox2.Size = New Size(140, 24)
        Me.CheckBox2.Text = "Mindestguthaben"
        Me.NumericUpDown2.Location = New Point(160, 336)
        For Each Betragsfeld As NumericUpDown In New NumericUpDown() {Me.NumericUpDown1, Me.NumericUpDown2, Me.NumericUpDown3}
            Betragsfeld.DecimalPlaces = 2
            Betragsfeld.Maximum = 100000000
            Betragsfeld.Minimum = -100000000
            Betragsfeld.Size = New Size(110, 20)
        Next
        Me.OK_Button.DialogResult = DialogResult.OK
        Me.OK_Button.Location = New Point(316, 370)
        Me.OK_Button.Text = "OK"
        Me.Cancel_Button.DialogResult = DialogResult.Cancel
        Me.Cancel_Button.Location = New Point(397, 370)
        Me.Cancel_Button.Text = "Abbrechen"
        Me.AcceptButton = Me.OK_Button
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New Size(484, 406)
        Me.Controls.AddRange(New Control() {Me.ListView1, Me.Label1, Me.ComboBox1, Me.Label2, Me.TextBox1, Me.Label3, Me.NumericUpDown3, Me.Button1, Me.Button2, Me.CheckBox1, Me.NumericUpDown1, Me.CheckBox2, Me.NumericUpDown2, Me.OK_Button, Me.Cancel_Button})
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Text = "Optionen"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    ''' <summary>
    ''' No check is made for an empty purpose or a duplicate row. The type column always holds one
    ''' of the five list entries because the combo box is a drop-down list.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Der Betrag wird wie beim Laden der Optionen als Währung angezeigt.
        With ListView1.Items.Add(ComboBox1.Text)
            .SubItems.Add(TextBox1.Text)
            ' The currency format follows the current culture, so under German settings 1234.5
            ' shows as "1.234,50 €".
            .SubItems.Add(Format(NumericUpDown3.Value, "Currency"))
        End With
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' Every selected row is removed, including several at once; with no selection nothing
        ' happens.
        For Each Eintrag As ListViewItem In ListView1.SelectedItems
            Eintrag.Remove()
        Next
    End Sub

End Class

''' <summary>
''' Info dialog built from caption/value label pairs on 20-pixel rows, with captions at x 24 and
''' values at x 200, under the bold headings Label1 and Label20. The value labels stay empty unless
''' they are set before the dialog is shown.
''' </summary>
Public Class InfoDialog
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Label9 As Label
    ''' <summary>
    ''' From here each caption pairs with the next lower number: Label11 shows its value in Label10,
    ''' 13 in 12, and so on up to 19 in 18.
    ''' </summary>
    Friend WithEvents Label11 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents Label15 As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents Label17 As Label
    Friend WithEvents Label16 As Label
    Friend WithEvents Label19 As Label
    Friend WithEvents Label18 As Label
    Friend WithEvents Label20 As Label
    ''' <summary>
    ''' In the System block, 35 pairs with 36 and 37 with 34, then 33, 31, 29 and 27 each pair with
    ''' the next lower label.
    ''' </summary>
    Friend WithEvents Label35 As Label
    Friend WithEvents Label36 As Label
    Friend WithEvents Label37 As Label
    Friend WithEvents Label34 As Label
    Friend WithEvents Label33 As Label
    Friend WithEvents Label32 As Label
    Friend WithEvents Label31 As Label
    Friend WithEvents Label30 As Label
    Friend WithEvents Label29 As Label
    Friend WithEvents Label28 As Label
    Friend WithEvents Label27 As Label
    Friend WithEvents Label26 As Label
    Friend WithEvents OK_Button As Button

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.Label1 = New Label
        Me.Label2 = New Label
        Me.Label3 = New Label
        Me.Label4 = New Label
        Me.Label5 = New Label
        Me.Label6 = New Label
        Me.Label7 = New Label
        Me.Label8 = New Label
        Me.Label9 = New Label
        Me.Label11 = New Label
        Me.Label10 = New Label
        Me.Label13 = New Label
        Me.Label12 = New Label
        Me.Label15 = New Label
        Me.Label14 = New Label
        Me.Label17 = New Label
        Me.Label16 = New Label
        Me.Label19 = New Label
        Me.Label18 = New Label
        Me.Label20 = New Label
        Me.Label35 = New Label
        Me.Label36 = New Label
        Me.Label37 = New Label
        Me.Label34 = New Label
        Me.Label33 = New Label
        Me.Label32 = New Label
        Me.Label31 = New Label
        Me.Label30 = New Label
        Me.Label29 = New Label
        Me.Label28 = New Label
        Me.Label27 = New Label
        Me.Label26 = New Label
        Me.OK_Button = New Button
        Me.SuspendLayout()
        Me.Label1.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold)
        Me.Label1.Location = New Point(12, 12)
        Me.Label1.Size = New Size(400, 18)
        Me.Label1.Text = "Kontendatei"
        Me.Label2.Location = New Point(24, 34)
        Me.Label2.Size = New Size(170, 18)
        Me.Label2.Text = "Datei:"
        Me.Label3.Location = New Point(200, 34)
        Me.Label3.Size = New Size(260, 18)
        Me.Label4.Location = New Point(24, 54)
        Me.Label4.Size = New Size(170, 18)
        Me.Label4.Text = "Dateigröße:"
        Me.Label5.Location = New Point(200, 54)
        Me.Label5.Size = New Size(260, 18)
        Me.Label6.Location = New Point(24, 74)
        Me.Label6.Size = New Size(170, 18)
        Me.Label6.Text = "Buchungen:"
        Me.Label7.Location = New Point(200, 74)
        Me.Label7.Size = New Size(260, 18)
        Me.Label8.Location = New Point(24, 94)
        Me.Label8.Size = New Size(170, 18)
        Me.Label8.Text = "Noch möglich:"
        Me.Label9.Location = New Point(200, 94)
        Me.Label9.Size = New Size(260, 18)
        Me.Label11.Location = New Point(24, 114)
        Me.Label11.Size = New Size(170, 18)
        Me.Label11.Text = "Daueraufträge:"
        Me.Label10.Location = New Point(200, 114)
        Me.Label10.Size = New Size(260, 18)
        Me.Label13.Location = New Point(24, 134)
        Me.Label13.Size = New Size(170, 18)
        Me.Label13.Text = "Lastschriften:"
        Me.Label12.Location = New Point(200, 134)
        Me.Label12.Size = New Size(260, 18)
        Me.Label15.Location = New Point(24, 154)
        Me.Label15.Size = New Size(170, 18)
        Me.Label15.Text = "Gutschriften:"
        Me.Label14.Location = New Point(200, 154)
        Me.Label14.Size = New Size(260, 18)
        Me.Label17.Location = New Point(24, 174)
        Me.Label17.Size = New Size(170, 18)
        Me.Label17.Text = "Kürzel:"
        Me.Label16.Location = New Point(200, 174)
        Me.Label16.Size = New Size(260, 18)
        Me.Label19.Location = New Point(24, 194)
        Me.Label19.Size = New Size(170, 18)
        Me.Label19.Text = "Kontostand:"
        Me.Label18.Location = New Point(200, 194)
        Me.Label18.Size = New Size(260, 18)
        Me.Label20.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold)
        Me.Label20.Location = New Point(12, 222)
        Me.Label20.Size = New Size(400, 18)
        Me.Label20.Text = "System"
        Me.Label35.Location = New Point(24, 244)
        Me.Label35.Size = New Size(170, 18)
        Me.Label35.Text = "Laufwerk:"
        Me.Label36.Location = New Point(200, 244)
        Me.Label36.Size = New Size(260, 18)
        Me.Label37.Location = New Point(24, 264)
        Me.Label37.Size = New Size(170, 18)
        Me.Label37.Text = "Programmordner:"
        Me.Label34.Location = New Point(200, 264)
        Me.Label34.Size = New Size(260, 18)
        Me.Label33.Location = New Point(24, 284)
        Me.Label33.Size = New Size(170, 18)
        Me.Label33.Text = "Gesamtkapazität"
        Me.Label32.Location = New Point(200, 284)
        Me.Label32.Size = New Size(260, 18)
        Me.Label31.Location = New Point(24, 304)
        Me.Label31.Size = New Size(170, 18)
        Me.Label31.Text = "Freie Kapazität"
        Me.Label30.Location = New Point(200, 304)
        Me.Label30.Size = New Size(260, 18)
        Me.Label29.Location = New Point(24, 324)
        Me.Label29.Size = New Size(170, 18)
        Me.Label29.Text = "Arbeitsspeicher gesamt:"
        Me.Label28.Location = New Point(200, 324)
        Me.Label28.Size = New Size(260, 18)
        Me.Label27.Location = New Point(24, 344)
        Me.Label27.Size = New Size(170, 18)
        Me.Label27.Text = "Arbeitsspeicher frei:"
        Me.Label26.Location = New Point(200, 344)
        Me.Label26.Size = New Size(260, 18)
        Me.OK_Button.DialogResult = DialogResult.OK
        Me.OK_Button.Location = New Point(385, 372)
        Me.OK_Button.Text = "OK"
        Me.AcceptButton = Me.OK_Button
        Me.CancelButton = Me.OK_Button
        Me.ClientSize = New Size(472, 408)
        Me.Controls.AddRange(New Control() {Me.Label1, Me.Label2, Me.Label3, Me.Label4, Me.Label5, Me.Label6, Me.Label7, Me.Label8, Me.Label9, Me.Label11, Me.Label10, Me.Label13, Me.Label12, Me.Label15, Me.Label14, Me.Label17, Me.Label16, Me.Label19, Me.Label18, Me.Label20, Me.Label35, Me.Label36, Me.Label37, Me.Label34, Me.Label33, Me.Label32, Me.Label31, Me.Label30, Me.Label29, Me.Label28, Me.Label27, Me.Label26, Me.OK_Button})
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Text = "Datei- und Systeminfo"
        Me.ResumeLayout(False)
    End Sub

End Class

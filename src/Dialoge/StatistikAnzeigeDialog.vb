''' <summary>
''' A read-only result sheet with debit (Soll), credit (Haben) and balance (Saldo) blocks. Each
''' block has smallest and largest booking rows with date, purpose and amount cells, plus an
''' average. Debit and credit also have a sum. The untitled labels are the cells to fill, and
''' Label43 is a blank two-line note at the bottom.
''' </summary>
Public Class StatistikAnzeigeDialog
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label1 As Label
    Friend WithEvents Label40 As Label
    Friend WithEvents Label41 As Label
    Friend WithEvents Label42 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    ''' <summary>
    ''' Label5, Label6 and Label7 are the date, purpose and amount of the smallest debit booking;
    ''' Label10, Label9 and Label8 hold these for the largest, and Label12 and Label14 hold the
    ''' average and the sum.
    ''' </summary>
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents Label15 As Label
    Friend WithEvents Label16 As Label
    Friend WithEvents Label27 As Label
    ''' <summary>
    ''' Credit cells: Label27, Label26 and Label25 for the smallest booking, Label23, Label22 and
    ''' Label21 for the largest, Label19 for the average and Label17 for the sum.
    ''' </summary>
    Friend WithEvents Label26 As Label
    Friend WithEvents Label25 As Label
    Friend WithEvents Label18 As Label
    Friend WithEvents Label23 As Label
    Friend WithEvents Label22 As Label
    Friend WithEvents Label21 As Label
    Friend WithEvents Label20 As Label
    Friend WithEvents Label19 As Label
    Friend WithEvents Label24 As Label
    Friend WithEvents Label17 As Label
    Friend WithEvents Label28 As Label
    Friend WithEvents Label29 As Label
    Friend WithEvents Label39 As Label
    ''' <summary>
    ''' Balance cells: Label39, Label38 and Label37 for the smallest booking, Label35, Label34 and
    ''' Label33 for the largest, and Label31 for the average.
    ''' </summary>
    Friend WithEvents Label38 As Label
    Friend WithEvents Label37 As Label
    Friend WithEvents Label30 As Label
    Friend WithEvents Label35 As Label
    Friend WithEvents Label34 As Label
    Friend WithEvents Label33 As Label
    Friend WithEvents Label32 As Label
    Friend WithEvents Label31 As Label
    Friend WithEvents Label43 As Label
    ''' <summary>
    ''' This button is both AcceptButton and CancelButton, so Enter and Escape both close the sheet
    ''' with OK.
    ''' </summary>
    Friend WithEvents OK_Button As Button

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.Label1 = New Label
        Me.Label40 = New Label
        Me.Label41 = New Label
        Me.Label42 = New Label
        Me.Label2 = New Label
        Me.Label3 = New Label
        Me.Label5 = New Label
        Me.Label6 = New Label
        Me.Label7 = New Label
        Me.Label4 = New Label
        Me.Label10 = New Label
        Me.Label9 = New Label
        Me.Label8 = New Label
        Me.Label11 = New Label
        Me.Label12 = New Label
        Me.Label13 = New Label
        Me.Label14 = New Label
        Me.Label15 = New Label
        Me.Label16 = New Label
        Me.Label27 = New Label
        Me.Label26 = New Label
        Me.Label25 = New Label
        Me.Label18 = New Label
        Me.Label23 = New Label
        Me.Label22 = New Label
        Me.Label21 = New Label
        Me.Label20 = New Label
        Me.Label19 = New Label
        Me.Label24 = New Label
        Me.Label17 = New Label
        Me.Label28 = New Label
        Me.Label29 = New Label
        Me.Label39 = New Label
        Me.Label38 = New Label
        Me.Label37 = New Label
        Me.Label30 = New Label
        Me.Label35 = New Label
        Me.Label34 = New Label
        Me.Label33 = New Label
        Me.Label32 = New Label
        Me.Label31 = New Label
        Me.Label43 = New Label
        Me.OK_Button = New Button
        Me.SuspendLayout()
        Me.Label1.Font = New Font("Microsoft Sans Serif", 10.0!, FontStyle.Bold)
        Me.Label1.Location = New Point(12, 9)
        Me.Label1.Size = New Size(538, 24)
        Me.Label1.Text = "Statistik"
        Me.Label40.Location = New Point(150, 40)
        Me.Label40.Size = New Size(90, 18)
        Me.Label40.Text = "Datum"
        Me.Label40.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold)
        Me.Label41.Location = New Point(245, 40)
        Me.Label41.Size = New Size(200, 18)
        Me.Label41.Text = "Verwendungszweck"
        Me.Label41.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold)
        Me.Label42.Location = New Point(450, 40)
        Me.Label42.Size = New Size(100, 18)
        Me.Label42.Text = "Betrag"
        Me.Label42.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold)
        Me.Label42.TextAlign = ContentAlignment.TopRight
        Me.Label2.Location = New Point(12, 64)
        Me.Label2.Size = New Size(130, 18)
        Me.Label2.Text = "Soll"
        Me.Label2.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold)
        Me.Label3.Location = New Point(24, 84)
        Me.Label3.Size = New Size(120, 18)
        Me.Label3.Text = "kleinste Buchung:"
        Me.Label5.Location = New Point(150, 84)
        Me.Label5.Size = New Size(90, 18)
        Me.Label6.Location = New Point(245, 84)
        Me.Label6.Size = New Size(200, 18)
        Me.Label7.Location = New Point(450, 84)
        Me.Label7.Size = New Size(100, 18)
        Me.Label7.TextAlign = ContentAlignment.TopRight
        Me.Label4.Location = New Point(24, 104)
        Me.Label4.Size = New Size(120, 18)
        Me.Label4.Text = "größte Buchung:"
        Me.Label10.Location = New Point(150, 104)
        Me.Label10.Size = New Size(90, 18)
        Me.Label9.Location = New Point(245, 104)
        Me.Label9.Size = New Size(200, 18)
        Me.Label8.Location = New Point(450, 104)
        Me.Label8.Size = New Size(100, 18)
        Me.Label8.TextAlign = ContentAlignment.TopRight
        Me.Label11.Location = New Point(24, 124)
        Me.Label11.Size = New Size(120, 18)
        Me.Label11.Text = "Durchschnitt:"
        Me.Label12.Location = New Point(450, 124)
        Me.Label12.Size = New Size(100, 18)
        Me.Label12.TextAlign = ContentAlignment.TopRight
        Me.Label13.Location = New Point(24, 144)
        Me.Label13.Size = New Size(120, 18)
        Me.Label13.Text = "Summe:"
        Me.Label14.Location = New Point(450, 144)
        Me.Label14.Size = New Size(100, 18)
        Me.Label14.TextAlign = ContentAlignment.TopRight
        Me.Label15.Location = New Point(12, 172)
        Me.Label15.Size = New Size(130, 18)
        Me.Label15.Text = "Haben"
        Me.Label15.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold)
        Me.Label16.Location = New Point(24, 192)
        Me.Label16.Size = New Size(120, 18)
        Me.Label16.Text = "kleinste Buchung:"
        Me.Label27.Location = New Point(150, 192)
        Me.Label27.Size = New Size(90, 18)
        Me.Label26.Location = New Point(245, 192)
        Me.Label26.Size = New Size(200, 18)
        Me.Label25.Location = New Point(450, 192)
        Me.Label25.Size = New Size(100, 18)
        Me.Label25.TextAlign = ContentAlignment.TopRight
        Me.Label18.Location = New Point(24, 212)
        Me.Label18.Size = New Size(120, 18)
        Me.Label18.Text = "größte Buchung:"
        Me.Label23.Location = New Point(150, 212)
        Me.Label23.Size = New Size(90, 18)
        Me.Label22.Location = New Point(245, 212)
        Me.Label22.Size = New Size(200, 18)
        Me.Label21.Location = New Point(450, 212)
        Me.Label21.Size = New Size(100, 18)
        Me.Label21.TextAlign = ContentAlignment.TopRight
        Me.Label20.Location = New Point(24, 232)
        Me.Label20.Size = New Size(120, 18)
        Me.Label20.Text = "Durchschnitt:"
        Me.Label19.Location = New Point(450, 232)
        Me.Label19.Size = New Size(100, 18)
        Me.Label19.TextAlign = ContentAlignment.TopRight
        Me.Label24.Location = New Point(24, 252)
        Me.Label24.Size = New Size(120, 18)
        Me.Label24.Text = "Summe:"
        Me.Label17.Location = New Point(450, 252)
        Me.Label17.Size = New Size(100, 18)
        Me.Label17.TextAlign = ContentAlignment.TopRight
        Me.Label28.Location = New Point(12, 280)
        Me.Label28.Size = New Size(130, 18)
        Me.Label28.Text = "Saldo"
        Me.Label28.Font = New Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold)
        Me.Label29.Location = New Point(24, 300)
        Me.Label29.Size = New Size(120, 18)
        Me.Label29.Text = "kleinste Buchung:"
        Me.Label39.Location = New Point(150, 300)
        Me.Label39.Size = New Size(90, 18)
        Me.Label38.Location = New Point(245, 300)
        Me.Label38.Size = New Size(200, 18)
        Me.Label37.Location = New Point(450, 300)
        Me.Label37.Size = New Size(100, 18)
        Me.Label37.TextAlign = ContentAlignment.TopRight
        Me.Label30.Location = New Point(24, 320)
        Me.Label30.Size = New Size(120, 18)
        Me.Label30.Text = "größte Buchung:"
        Me.Label35.Location = New Point(150, 320)
        Me.Label35.Size = New Size(90, 18)
        Me.Label34.Location = New Point(245, 320)
        Me.Label34.Size = New Size(200, 18)
        Me.Label33.Location = New Point(450, 320)
        Me.Label33.Size = New Size(100, 18)
        Me.Label33.TextAlign = ContentAlignment.TopRight
        Me.Label32.Location = New Point(24, 340)
        Me.Label32.Size = New Size(120, 18)
        Me.Label32.Text = "Durchschnitt:"
        Me.Label31.Location = New Point(450, 340)
        Me.Label31.Size = New Size(100, 18)
        Me.Label31.TextAlign = ContentAlignment.TopRight
        Me.Label43.Location = New Point(12, 368)
        Me.Label43.Size = New Size(538, 36)
        Me.OK_Button.DialogResult = DialogResult.OK
        Me.OK_Button.Location = New Point(475, 412)
        Me.OK_Button.Text = "OK"
        Me.AcceptButton = Me.OK_Button
        Me.CancelButton = Me.OK_Button
        Me.ClientSize = New Size(562, 448)
        Me.Controls.AddRange(New Control() {Me.Label1, Me.Label40, Me.Label41, Me.Label42, Me.Label2, Me.Label3, Me.Label5, Me.Label6, Me.Label7, Me.Label4, Me.Label10, Me.Label9, Me.Label8, Me.Label11, Me.Label12, Me.Label13, Me.Label14, Me.Label15, Me.Label16, Me.Label27, Me.Label26, Me.Label25, Me.Label18, Me.Label23, Me.Label22, Me.Label21, Me.Label20, Me.Label19, Me.Label24, Me.Label17, Me.Label28, Me.Label29, Me.Label39, Me.Label38, Me.Label37, Me.Label30, Me.Label35, Me.Label34, Me.Label33, Me.Label32, Me.Label31, Me.Label43, Me.OK_Button})
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Text = "Statistik"
        Me.ResumeLayout(False)
    End Sub

End Class

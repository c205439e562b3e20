''' <summary>
''' About box filled on Load from My.Application.Info: the title goes in the caption, and the
''' product name, version and description go in the three labels. OK is both the accept and the
''' cancel button, so Enter and Esc both close it.
''' </summary>
Public Class AboutBox1
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents OK_Button As Button

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub InitializeComponent()
        Me.Label1 = New Label
        Me.Label2 = New Label
        Me.Label3 = New Label
        Me.OK_Button = New Button
        Me.SuspendLayout()
        Me.Label1.Font = New Font("Microsoft Sans Serif", 12.0!, FontStyle.Bold)
        Me.Label1.Location = New Point(12, 12)
        Me.Label1.Size = New Size(330, 24)
        Me.Label2.Location = New Point(12, 42)
        Me.Label2.Size = New Size(330, 18)
        Me.Label3.Location = New Point(12, 66)
        Me.Label3.Size = New Size(330, 36)
        Me.OK_Button.DialogResult = DialogResult.OK
        Me.OK_Button.Location = New Point(267, 108)
        Me.OK_Button.Text = "OK"
        Me.AcceptButton = Me.OK_Button
        Me.CancelButton = Me.OK_Button
        Me.ClientSize = New Size(354, 142)
        Me.Controls.AddRange(New Control() {Me.Label1, Me.Label2, Me.Label3, Me.OK_Button})
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.ResumeLayout(False)
    End Sub

    Private Sub AboutBox1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Text = "Info über " & My.Application.Info.Title
        Label1.Text = My.Application.Info.ProductName
        Label2.Text = "Version " & My.Application.Info.Version.ToString
        Label3.Text = My.Application.Info.Description
    End Sub

End Class

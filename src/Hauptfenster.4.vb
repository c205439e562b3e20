Partial Public Class Hauptfenster
    Inherits System.Windows.Forms.Form

    Private Sub SortierenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SortierenToolStripMenuItem.Click
        ' Re-sorts the listed accounts, passing False for the sort's option.
        Sortieren(False)
    End Sub

End Class

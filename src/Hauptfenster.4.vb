Partial Public Class Hauptfenster
    Inherits System.Windows.Forms.Form

    Private Sub SortierenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SortierenToolStripMenuItem.Click
        ' False shows the sort dialog first.
        Sortieren(False)
    End Sub

End Class

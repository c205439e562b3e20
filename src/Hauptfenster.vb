' Main window that loads saved settings, sets the month and year selectors to today, and opens the
' data sheet. On load it points Ini at KontoManager.ini beside the executable, then reads the
' remaining time, the last file and eight switches from the "Einstellungen" section. The last file
' becomes the user name, or "Neu" if none is stored. A six-column table is built before
' DatenblattÖffnen is called, and any later month or year change calls it again.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class Hauptfenster
    Inherits System.Windows.Forms.Form


#Region "Globale Variablen"
    Dim Benutzer As String
    Dim Ini As New IniDatei
    Dim MyDataTable As DataTable
    Dim Geladen As Boolean
    Dim Dr As DataRow
    Dim Stand As Double
    Dim RegZeit As Integer
    Dim Registriert As Boolean
    Dim KontenDatei As String
    Dim SuchBegriff As String
    Dim SuchPos As Integer
    Dim ErsatzBegriff As String
    Dim Bestätigung As Boolean
    Dim GanzeWörter As Boolean
    Dim Spaltensuche As Integer
    Dim ZeilenNummer As Integer
    Dim Anfang As Integer
    Dim Seiten As Integer
    Dim Sprungmarke As Integer
    Dim SpaltenNummer As Integer
    Dim Geändert As Boolean
    Dim SaldoVortrag As Double
    ''' <summary>
    ''' Only indexes 1 to 8 are filled by the load loop; index 0 stays False.
    ''' </summary>
    Dim Einstellungen(8) As Boolean

#End Region

    'Erforderlich für den Windows Form-Designer
    Private components As System.ComponentModel.IContainer

    Public Sub New()
        InitializeComponent()
    End Sub

#Region "Form Load"

    Private Sub Hauptfenster_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

#Region "INI- bzw. Progn.-Dtei sichern Pfad = Ini.Pfad"



        ' The path must be set before any WertLesen call below, because every read goes to this
        ' file.
        Ini.Pfad = My.Application.Info.DirectoryPath & "\KontoManager.ini"

#Region "Registrierungsstatus überprüfen"

        ' Val turns an empty or non-numeric entry into 0, so a missing key leaves RegZeit at 0.
        RegZeit = CInt(Val(Ini.WertLesen("Einstellungen", "Restzeit", "", 1024)))



#End Region

#Region "Einstellungen"


        Dim Text As String = Ini.WertLesen("Einstellungen", "LetzteDatei", "", 1024)

        Dim HV As String

        For t As Integer = 1 To 8
            HV = Ini.WertLesen("Einstellungen", "E" & t, "", 1024)

            ' Only the exact text "True" sets a switch; an absent key reads as empty and gives
            ' False.
            If HV = "True" Then
                Einstellungen(t) = True
            Else
                Einstellungen(t) = False
            End If
        Next
#End Region

#End Region

#Region "Combo1 und NumericUpDown1 queren und setzen"


        ComboBox1.Text = Kalfunk.MonatsName(Now.Month, Now.Year)
        NumericUpDown1.Value = Now.Year

#End Region

#Region "Benutzer besimmen"
        If Text = "" Then
            Benutzer = "Neu"
        Else
            Benutzer = Text
        End If

#End Region

#Region "DatenTable.Columns setzen"
        MyDataTable = New DataTable
        MyDataTable.Columns.Add("Nr.")
        MyDataTable.Columns.Add("Datum")
        MyDataTable.Columns.Add("Verwendungszweck")
        MyDataTable.Columns.Add("Ausgaben")
        MyDataTable.Columns.Add("Einnahmen")
        MyDataTable.Columns.Add("Kontostand")

        ' NewRow only creates a row with this table's columns; it is not added to the table here.
        Dr = MyDataTable.NewRow()
        Geladen = True
#End Region


        DatenblattÖffnen()

    End Sub

#End Region

#Region "Combo1 / NumericUpDown1"


    Private Sub ComboBox1_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        DatenblattÖffnen()
    End Sub

    Private Sub NumericUpDown1_ValueChanged(sender As System.Object, e As System.EventArgs) Handles NumericUpDown1.ValueChanged

        DatenblattÖffnen()

    End Sub
#End Region
End Class

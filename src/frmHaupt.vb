''' <summary>
''' Main window that owns one instance of each sub-form and the master-data tables, which are filled
''' once at startup from Daten.StammEinlesen(True). If loading fails, the entry and display buttons
''' are disabled, and Starten warns the user when the logo is clicked or the timer fires. Entry
''' starts by showing frmPersonal and hiding this window. FensterZurücksetzen clears the sub-forms
''' and resets the time fields.
''' </summary>
Public Class frmHaupt
    'Variable Formulardeklarieren
    Public frmPersonal As New frmPersonal
    Public frmKulturen As New frmKulturen
    Public frmStandorte As New frmStandorte
    Public frmTätigkeiten As New frmTätigkeiten
    Public frmZeitDatErl As New frmZeitDatErl
    Public frmAnzeigen As New frmAnzeigen
    Public Modus As Integer = 1

    Public StammPersTab As New DataTable
    Public StammKultTab As New DataTable
    Public StammStandTab As New DataTable
    Public StammTätigTab As New DataTable
    Public StammArbeitenTab As New DataTable
    Public Daten As New Synchro
    Public blnStammdatenVorhanden As Boolean = False

    Private Sub frmHaupt_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Stammdaten intern verarbeiten

        blnStammdatenVorhanden = Daten.StammEinlesen(True)

        ' Tables are taken from Daten only on success; otherwise they stay the empty DataTables
        ' created with the fields.
        If blnStammdatenVorhanden Then
            StammPersTab = Daten.Personal
            StammKultTab = Daten.Kulturen
            StammStandTab = Daten.Standorte
            StammTätigTab = Daten.Tätigkeiten
        Else
            btnNeu.Enabled = False
            btnAnzeigen.Enabled = False
        End If
       
    End Sub

    Public Sub FensterZurücksetzen()

        'hier werden die Fensterfelder nach Abspeichern des aktuellen Datensatzes zurückgesetzt
        btnNeu.Text = "Eingabe"

        ' A checked chbHalten keeps that form's entries, so consecutive records can share the same
        ' person, culture, site or activity.
        If frmPersonal.chbHalten.Checked = False Then
            frmPersonal.EingabenLoeschen()
        End If

        If frmKulturen.chbHalten.Checked = False Then
            frmKulturen.Reset()
        End If

        If frmStandorte.chbHalten.Checked = False Then
            frmStandorte.Reset()
        End If

        If frmTätigkeiten.chbHalten.Checked = False Then
            frmTätigkeiten.Reset()
        End If

        ' Hours and minutes go back to their first list entry and the date to the current moment.
        frmZeitDatErl.cbxStunden.SelectedIndex = 0
        frmZeitDatErl.cbxMinuten.SelectedIndex = 0
        frmZeitDatErl.dtpDatum.Value = Now
    End Sub

    'Zeitverzögerung für den Start der Eingabe
    Private Sub ptbLogo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ptbLogo.Click

        Starten()

    End Sub

    ''' <summary>
    ''' Shared by the logo click and the timer tick; each call hides the logo and warns whenever
    ''' master data is missing.
    ''' </summary>
    Private Sub Starten()
        If blnStammdatenVorhanden = False Then
            MsgBox("Stammdaten konnten nicht eingelesen werden!", MsgBoxStyle.Critical)
        End If
        ptbLogo.Visible = False
    End Sub

    Private Sub btnNeu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNeu.Click
        Me.frmPersonal.Visible = True
        Me.Hide()
    End Sub

    Private Sub btnAnzeigen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAnzeigen.Click
        Me.frmAnzeigen.Visible = True
    End Sub

    Private Sub btnEnde_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnde.Click
        Me.Close()
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Disabled first so this tick calls Starten only once.
        Timer1.Enabled = False

        Starten()
    End Sub
End Class

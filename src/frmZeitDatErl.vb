''' <summary>
''' Records a time entry for the staff, crops, locations and tasks picked on the main form's
''' selection forms. The duration comes from the hour and minute boxes, along with a date and a
''' note. On save it checks the selections that the current frmHaupt.Modus requires, reads all
''' stored work records through Synchro, and appends one record for each combination of the
''' selections, all sharing one new ArbeitsgangID. The whole collection, old records plus new ones,
''' is then written back through Synchro, and the main window is reset and shown again. The back and
''' cancel buttons only switch windows and save nothing.
''' </summary>
Public Class frmZeitDatErl
    ''' <summary>
    ''' Holds the stored records plus the new ones between reading and writing. It is emptied at the
    ''' start of each save, so records from an earlier save on this form are not kept twice.
    ''' </summary>
    Public Arbeitsgaenge As New clsArbeitsgaenge


    ''' <summary>
    ''' Order matters here: selections are checked and placeholders added before the counts are
    ''' taken, and the stored records are read before the new ID is chosen from them.
    ''' </summary>
    Sub btnSpeichern_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSpeichern.Click
        Dim Sync As New Synchro(), ArbeitsgangID As Integer, dauer As Single
        Dim n As Integer
        Dim zaehler As Integer
        Dim i As Integer
        Dim k As Integer
        Dim w As Integer
        Dim t As Integer

        ArbeitsgangID = 0
        ' The text comparison refuses an entry with no hours and no minutes, and this is checked
        ' before any selection is looked at.
        If cbxStunden.Text = "0" And cbxMinuten.Text = "0" Then
            MsgBox("Bitte geben Sie eine Zeitdauer ein", MsgBoxStyle.Information, "BeTaMobil")
            Exit Sub
        End If

        ' Nicht alle Daten eingegeben
        If frmHaupt.Modus = 1 Then
            '-------------------------------------------------------------------
            ' Pflichtangaben              (Kultur; Standort; Tätigkeit; Personal)
            '-------------------------------------------------------------------
            If frmHaupt.frmPersonal.PersAuswahlTab.Rows.Count = 0 Then
                MsgBox("Kein Personal eingegeben!", MsgBoxStyle.Information, "BeTaMobil")
                Exit Sub
            End If

            If frmHaupt.frmKulturen.KultAuswahlTab.Rows.Count = 0 Then
                MsgBox("Keine Kultur eingegeben!", MsgBoxStyle.Information, "BeTaMobil")
                Exit Sub
            End If

            If frmHaupt.frmStandorte.StandAuswahlTab.Rows.Count = 0 Then
                MsgBox("Keinen Standort eingegeben!", MsgBoxStyle.Information, "BeTaMobil")
                Exit Sub
            End If

            If frmHaupt.frmTätigkeiten.TätigAuswahlTab.Rows.Count = 0 Then
                MsgBox("Keine Tätigkeit eingegeben!", MsgBoxStyle.Information, "BeTaMobil")
                Exit Sub
            End If
        End If

        ' Mode 2 needs staff, crop and task; a missing location is replaced by a single
        ' placeholder row holding "Sta1000", so the location loop below still runs once.
        If frmHaupt.Modus = 2 Then
            If frmHaupt.frmPersonal.PersAuswahlTab.Rows.Count = 0 Then
                MsgBox("Kein Personal eingegeben!", MsgBoxStyle.Information, "BeTaMobil")
                Exit Sub
            End If
            If frmHaupt.frmKulturen.KultAuswahlTab.Rows.Count = 0 Then
                MsgBox("Keine Kultur eingegeben!", MsgBoxStyle.Information, "BeTaMobil")
                Exit Sub
            End If
            If frmHaupt.frmTätigkeiten.TätigAuswahlTab.Rows.Count = 0 Then
                MsgBox("Keine Tätigkeit eingegeben!", MsgBoxStyle.Information, "BeTaMobil")
                Exit Sub
            End If
            If frmHaupt.frmStandorte.StandAuswahlTab.Rows.Count = 0 Then
                frmHaupt.frmStandorte.StandAuswahlTab.Rows().Add()
                frmHaupt.frmStandorte.StandAuswahlTab.Columns().Add()

                frmHaupt.frmStandorte.StandAuswahlTab.Rows(0).Item(0) = "Sta1000"
            End If
        End If

        ' This mode requires staff, crop and task.
        If frmHaupt.Modus = 4 Then
            If frmHaupt.frmPersonal.PersAuswahlTab.Rows.Count = 0 Then
                MsgBox("Kein Personal eingegeben!", MsgBoxStyle.Information, "BeTaMobil")
                Exit Sub
            End If
            If frmHaupt.frmKulturen.KultAuswahlTab.Rows.Count = 0 Then
                MsgBox("Keine Kultur eingegeben!", MsgBoxStyle.Information, "BeTaMobil")
                Exit Sub
            End If
            If frmHaupt.frmTätigkeiten.TätigAuswahlTab.Rows.Count = 0 Then
                MsgBox("Keine Tätigkeit eingegeben!", MsgBoxStyle.Information, "BeTaMobil")
                Exit Sub
            End If
            ' As in mode 2, a missing location becomes the single placeholder "Sta1000".
            If frmHaupt.frmStandorte.StandAuswahlTab.Rows.Count = 0 Then
                frmHaupt.frmStandorte.StandAuswahlTab.Rows().Add()
                frmHaupt.frmStandorte.StandAuswahlTab.Columns().Add()

                frmHaupt.frmStandorte.StandAuswahlTab.Rows(0).Item(0) = "Sta1000"
            End If
            If frmHaupt.frmTätigkeiten.TätigAuswahlTab.Rows.Count = 0 Then
                frmHaupt.frmTätigkeiten.TätigAuswahlTab.Rows().Add()
                frmHaupt.frmStandorte.StandAuswahlTab.Columns().Add()

                frmHaupt.frmTätigkeiten.TätigAuswahlTab.Rows(0).Item(0) = "StdT1000"
            End If
        End If


        Dim Anzahl1 As Integer
        Dim Anzahl2 As Integer
        Dim Anzahl3 As Integer
        Dim Anzahl4 As Integer

        ' The counts are taken after any placeholder is added, so an added location row counts as
        ' one. In modes 1, 2 and 4 each count is at least 1 here; in any other mode nothing is
        ' checked, and a count of 0 makes the loops below add no records.
        Anzahl1 = frmHaupt.frmPersonal.PersAuswahlTab.Rows.Count()
        Anzahl2 = frmHaupt.frmKulturen.KultAuswahlTab.Rows.Count()
        Anzahl3 = frmHaupt.frmStandorte.StandAuswahlTab.Rows.Count()
        Anzahl4 = frmHaupt.frmTätigkeiten.TätigAuswahlTab.Rows.Count()

        ' An empty note is stored as a single space, so the note field in the new records is never
        ' empty.
        If txtErläut.Text = "" Then
            txtErläut.Text = " "
        End If


        ' Stored work that can't be read would be lost by the rewrite below, so nothing is saved
        ' then.
        If Not Sync.ArbeitenEinlesen() Then
            MsgBox("Gespeicherte Arbeiten konnten nicht eingelesen werden!", MsgBoxStyle.Critical, "BeTaMobil")
            Exit Sub
        End If

        ' The collection then holds only what is read now plus the new records. ArbeitenSpeichern
        ' below writes this whole collection, so a read record left out of it here would not be
        ' written back.
        Arbeitsgaenge.Clear()

        ' Einlesen der Stammdatendatei
        For zaehler = 0 To Sync.StammArbeitenTabTemp.Rows.Count - 1
            n = Arbeitsgaenge.Add()
            Arbeitsgaenge.Kultur(n) = Sync.StammArbeitenTabTemp.Rows(zaehler).Item(0)
            Arbeitsgaenge.Standort(n) = Sync.StammArbeitenTabTemp.Rows(zaehler).Item(1)
            Arbeitsgaenge.Personal(n) = Sync.StammArbeitenTabTemp.Rows(zaehler).Item(2)
            Arbeitsgaenge.Taetigkeit(n) = Sync.StammArbeitenTabTemp.Rows(zaehler).Item(3)
            Arbeitsgaenge.Datum(n) = Sync.StammArbeitenTabTemp.Rows(zaehler).Item(4)
            Arbeitsgaenge.Dauer(n) = Sync.StammArbeitenTabTemp.Rows(zaehler).Item(5)
            Arbeitsgaenge.Erlaeuterung(n) = Sync.StammArbeitenTabTemp.Rows(zaehler).Item(6)
            Arbeitsgaenge.ArbeitsgangID(n) = Sync.StammArbeitenTabTemp.Rows(zaehler).Item(7)
            ' ArbeitsgangID ends up as the highest existing one, or 0 if there are no records,
            ' so the new ID below is one higher (1 for an empty file).
            If (Sync.StammArbeitenTabTemp.Rows(zaehler).Item(7) > ArbeitsgangID) Then
                ArbeitsgangID = Sync.StammArbeitenTabTemp.Rows(zaehler).Item(7)
            End If
        Next
        ' AWG-IDs eins größer machen

        ' Alle Daten eingegeben
        ArbeitsgangID += 1

        ' The box texts are converted to numbers implicitly: hours "2" and minutes "30" give 2 +
        ' 30 / 60 = 2.5 hours.
        dauer = cbxStunden.Text + cbxMinuten.Text / 60

        ' Builds every combination of the four selections, e.g. 2 staff, 1 crop, 1 location and 3
        ' tasks give 2 × 1 × 1 × 3 = 6 records. Each record takes the first column of its
        ' selection row, and all carry the same date, duration, note and ID, so the ID groups one
        ' entry rather than naming one record.
        For i = 0 To (Anzahl1 - 1) ' Personalindex
            For k = 0 To (Anzahl2 - 1) ' Kulturindex
                For w = 0 To (Anzahl3 - 1) ' Standortindex
                    For t = 0 To (Anzahl4 - 1) ' Tätigkeitsindex
                        n = Arbeitsgaenge.Add()
                        Arbeitsgaenge.Kultur(n) = frmHaupt.frmKulturen.KultAuswahlTab.Rows(k).Item(0)
                        Arbeitsgaenge.Standort(n) = frmHaupt.frmStandorte.StandAuswahlTab.Rows(w).Item(0)
                        Arbeitsgaenge.Personal(n) = frmHaupt.frmPersonal.PersAuswahlTab.Rows(i).Item(0)
                        Arbeitsgaenge.Taetigkeit(n) = frmHaupt.frmTätigkeiten.TätigAuswahlTab.Rows(t).Item(0)

                        ' .Date drops the time of day from the picker value.
                        Arbeitsgaenge.Datum(n) = dtpDatum.Value.Date
                        Arbeitsgaenge.Dauer(n) = dauer
                        ' "#" ends a field and a line break a record in the file, so neither stays in
                        ' the note.
                        Arbeitsgaenge.Erlaeuterung(n) = Replace(Replace(Replace(txtErläut.Text, "#", " "), vbCr, ""), vbLf, " ")
                        Arbeitsgaenge.ArbeitsgangID(n) = ArbeitsgangID
                    Next t
                Next w
            Next k
        Next i
        ' Writes the full collection: first the stored records, then the new ones, in the order
        ' they were added.
        Sync.ArbeitenSpeichern(Arbeitsgaenge)

        ' The main window is reset and shown before this form hides, and the display is refreshed
        ' last, after the save.
        frmHaupt.FensterZurücksetzen()
        frmHaupt.Visible = True
        Me.Hide()

        frmHaupt.frmAnzeigen.DatenAktualisieren()
    End Sub

    ''' <summary>
    ''' Returns to the task selection window without saving; the selections and the values on this
    ''' form stay as they are.
    ''' </summary>
    Private Sub btnZurück_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnZurück.Click
        frmHaupt.frmTätigkeiten.Visible = True
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Cancels without saving, but resets and shows the main window just as a save does.
    ''' </summary>
    Private Sub btnAbbrech_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAbbrech.Click
        frmHaupt.FensterZurücksetzen()
        frmHaupt.Visible = True
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Selects the first item of each box on load, so neither box starts with empty text.
    ''' </summary>
    Private Sub frmZeitDatErl_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cbxStunden.SelectedIndex = 0
        cbxMinuten.SelectedIndex = 0
    End Sub
End Class

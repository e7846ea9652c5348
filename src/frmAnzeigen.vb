Public Class frmAnzeigen
    ''' <summary>
    ''' Holds one entry per work row, filled by DatenAktualisieren with the same column mapping as
    ''' Arbeiten. AGLoeschen removes the shown session's entries from it and saves what remains.
    ''' </summary>
    Public Arbeitsgaenge As New clsArbeitsgaenge
    Private Arbeiten As DataTable
    ''' <summary>
    ''' Highest session number found in column 7 of Arbeiten, set by ZeigeArbeitsgang. btnVor_Click
    ''' uses it as the upper limit for paging.
    ''' </summary>
    Private arbeitsgängeanzahl As Integer
    Private Personal As DataTable
    Private Kulturen As DataTable
    Private Standorte As DataTable
    Private Tätigkeiten As DataTable
    ''' <summary>
    ''' Session number (the column 7 value) currently shown. It starts at 1 and is reset to 1 on
    ''' each ordinary activation.
    ''' </summary>
    Private Position As Integer = 1
    ''' <summary>
    ''' True only while the delete confirmation box is open, so that the activation it causes does
    ''' not reset Position.
    ''' </summary>
    Private blnLoeschenBestaetigen As Boolean

    ''' <summary>
    ''' Each activation rereads the data and starts again at session 1, so changes made on other
    ''' screens show up here. Only the activation on closing the delete confirmation keeps the
    ''' session shown, which is the one to delete.
    ''' </summary>
    Private Sub frmAnzeigen_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        'Werte aktualisieren
        If Not blnLoeschenBestaetigen Then Position = 1
        ' The reload must come first: ZeigeArbeitsgang reads Arbeiten, which is Nothing until
        ' DatenAktualisieren has run once.
        DatenAktualisieren()
        ZeigeArbeitsgang()
    End Sub

    Public Sub frmAnzeige_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub

    ''' <summary>
    ''' Rebuilds the list for session Position from every Arbeiten row whose column 7 equals it. The
    ''' list shows a header, the date, and then personnel, cultures, locations and activities, each
    ''' looked up by key in the master tables. The duration is inserted last, at index 1.
    ''' </summary>
    Public Sub ZeigeArbeitsgang()
        Dim i As Integer
        Dim j As Integer
        Dim bereitsvergeben As Boolean
        Dim counter As Integer
        Dim dauer As Single = 0
        Dim nochmalsvergeben As Boolean = False

        bereitsvergeben = False
        arbeitsgängeanzahl = 0

        'Liste löschen
        lstArbeitsgänge.Items.Clear()

        'Zuschauen ob bereits Daten erfasst worden sind
        If Arbeiten.Rows.Count = 0 Then
            ' With no rows the list stays empty and arbeitsgängeanzahl stays 0, so btnVor's test
            ' (Position <= -1) never passes.
            Exit Sub
        End If

        'Ermitteln wieviele arbeitsgänge es bereits gibt
        For i = 0 To Arbeiten.Rows.Count - 1
            ' Takes the maximum session number. For example, rows with IDs 1, 2, 2, 3 give 3, and
            ' the header reads "Arbeitsgang: 2 von 3" while session 2 is shown.
            If Arbeiten.Rows(i).Item(7) > arbeitsgängeanzahl Then
                arbeitsgängeanzahl = Arbeiten.Rows(i).Item(7)
            End If
        Next

        'Kopfzeile anzeigen
        lstArbeitsgänge.ForeColor = Color.Blue
        lstArbeitsgänge.Items.Add("Arbeitsgang: " & Position & " von " & arbeitsgängeanzahl)
        lstArbeitsgänge.ForeColor = Color.Black

        'Datum anzeigen
        For i = 0 To Arbeiten.Rows.Count - 1
            ' Only the first row of the session supplies the date.
            If Arbeiten.Rows(i).Item(7) = Position Then
                lstArbeitsgänge.Items.Add("Datum: " & Arbeiten.Rows(i).Item(4))
                Exit For
            End If
        Next i

        'Personal zuschauen und entsprechende anzeigen
        lstArbeitsgänge.Items.Add("")
        lstArbeitsgänge.Items.Add("Personal:")
        Personal = frmHaupt.Daten.Personal
        For i = 0 To Arbeiten.Rows.Count - 1
            If Arbeiten.Rows(i).Item(7) = Position Then
                For j = 0 To Personal.Rows.Count - 1
                    ' Column 2 of the work row is matched against the personnel key in column 0.
                    ' The entry shown is column 2, a space, then column 1 of the personnel row.
                    If Arbeiten.Rows(i).Item(2) = Personal.Rows(j).Item(0) Then
                        nochmalsvergeben = False
                        ' The duplicate test scans the whole list, headings and earlier sections
                        ' included. A person listed on several rows of one session therefore
                        ' appears once.
                        For counter = 0 To lstArbeitsgänge.Items.Count - 1
                            If lstArbeitsgänge.Items(counter) = Personal.Rows(j).Item(2) & " " & Personal.Rows(j).Item(1) Then
                                nochmalsvergeben = True
                            End If
                        Next
                        If nochmalsvergeben = False Then
                            lstArbeitsgänge.Items.Add(Personal.Rows(j).Item(2) & " " & Personal.Rows(j).Item(1))
                        End If
                    End If
                Next j
            End If
        Next i

        'Sicherstellen dass zweimal das gleiche nicht angezeigt wird
        nochmalsvergeben = False

        'Kulturen zuschauen und entprechende anzeigen
        bereitsvergeben = False

        lstArbeitsgänge.Items.Add("")
        lstArbeitsgänge.Items.Add("Kulturen:")
        Kulturen = frmHaupt.Daten.Kulturen
        For i = 0 To Arbeiten.Rows.Count - 1
            If Arbeiten.Rows(i).Item(7) = Position Then
                For j = 0 To Kulturen.Rows.Count - 1
                    ' Column 0 of the work row holds the culture key; the name shown comes from
                    ' column 1.
                    If Arbeiten.Rows(i).Item(0) = Kulturen.Rows(j).Item(0) Then
                        nochmalsvergeben = False
                        For counter = 0 To lstArbeitsgänge.Items.Count - 1
                            If lstArbeitsgänge.Items(counter) = Kulturen.Rows(j).Item(1) Then
                                nochmalsvergeben = True
                            End If
                        Next
                        If nochmalsvergeben = False Then

                            lstArbeitsgänge.Items.Add(Kulturen.Rows(j).Item(1))

                        End If
                    End If
                Next j
            End If
        Next i

        'Standorte zuschauen und entsprechende anzeigen

        bereitsvergeben = False

        Standorte = frmHaupt.Daten.Standorte
        For i = 0 To Arbeiten.Rows.Count - 1
            If Arbeiten.Rows(i).Item(7) = Position Then
                For j = 0 To Standorte.Rows.Count - 1
                    ' Rows with this location code contribute no location. If every row of the
                    ' session has it, the "Standorte:" heading is never added.
                    If Arbeiten.Rows(i).Item(1) = "Sta1000" Then
                        Exit For
                    End If
                    If Arbeiten.Rows(i).Item(1) = Standorte.Rows(j).Item(0) Then
                        ' The heading is added only on the first real match, unlike the other
                        ' sections, whose headings are always written.
                        If bereitsvergeben = False Then
                            lstArbeitsgänge.Items.Add("")
                            lstArbeitsgänge.Items.Add("Standorte:")
                            bereitsvergeben = True
                        End If
                        nochmalsvergeben = False
                        For counter = 0 To lstArbeitsgänge.Items.Count - 1

                            If lstArbeitsgänge.Items(counter) = Standorte.Rows(j).Item(1) Then
                                nochmalsvergeben = True
                            End If
                        Next
                        If nochmalsvergeben = False Then

                            lstArbeitsgänge.Items.Add(Standorte.Rows(j).Item(1))
                        End If
                    End If
                Next j
            End If
        Next i
        bereitsvergeben = False

        'Tätigkeiten zuschauen und entsprechende anzeigen    

        lstArbeitsgänge.Items.Add("")
        lstArbeitsgänge.Items.Add("Tätigkeiten:")
        Tätigkeiten = frmHaupt.Daten.Tätigkeiten
        For i = 0 To Arbeiten.Rows.Count - 1
            If Arbeiten.Rows(i).Item(7) = Position Then
                For j = 0 To Tätigkeiten.Rows.Count - 1
                    ' Column 3 of the work row holds the activity key; the name shown is column 1
                    ' of the activity row.
                    If Arbeiten.Rows(i).Item(3) = Tätigkeiten.Rows(j).Item(0) Then
                        nochmalsvergeben = False
                        For counter = 0 To lstArbeitsgänge.Items.Count - 1
                            If lstArbeitsgänge.Items(counter) = Tätigkeiten.Rows(j).Item(1) Then
                                nochmalsvergeben = True
                            End If
                        Next
                        If nochmalsvergeben = False Then

                            lstArbeitsgänge.Items.Add(Tätigkeiten.Rows(j).Item(1))

                        End If
                    End If
                Next j
            End If
        Next i
        bereitsvergeben = False

        'Nun noch Stunden anzeigen
        For i = 0 To Arbeiten.Rows.Count - 1
            If Arbeiten.Rows(i).Item(7) = Position Then
                ' Each matching row overwrites dauer, so the value shown is the last row's column
                ' 5, not a sum. For example, rows with 1.5 and 2 show 2.
                dauer = Arbeiten.Rows(i).Item(5)
            End If
        Next i
        ' Index 1 places the duration directly below the header, ahead of the date. Rounding keeps
        ' three decimals, so 1.23456 shows as 1.235.
        lstArbeitsgänge.Items.Insert(1, "Dauer: " & Math.Round(dauer, 3) & " Stunden")
    End Sub

    Private Sub btnEnde_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEnde.Click
        ' The form is hidden rather than closed. The same instance is kept, and showing it again
        ' fires Activated, which reloads the data.
        frmHaupt.Visible = True
        Me.Hide()
    End Sub

    Private Sub btnRück_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRück.Click
        If Position > 1 Then
            Position = Position - 1
            ZeigeArbeitsgang()
        End If
    End Sub

    Private Sub btnVor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVor.Click
        ' Advances only while Position is below the highest session number, so it stops at the
        ' last one.
        If Position <= arbeitsgängeanzahl - 1 Then

            Position = Position + 1
            ZeigeArbeitsgang()
        End If
    End Sub

    ''' <summary>
    ''' Rereads master data and work rows through frmHaupt.Daten, points Arbeiten at the work table,
    ''' and copies every row into Arbeitsgaenge. Columns map as follows: 0 culture, 1 location, 2
    ''' personnel, 3 activity, 4 date, 5 duration, 6 explanation, 7 session number.
    ''' </summary>
    Public Sub DatenAktualisieren()

        frmHaupt.Daten.StammEinlesen(False)
        frmHaupt.Daten.ArbeitenEinlesen()
        Arbeiten = frmHaupt.Daten.ArbeitenAbr

        'Alle Arbeiten in die Klasse laden
        Dim zeile As Integer
        Dim ag As Integer
        Dim ArbeitsgangID As Integer

        ' The collection is emptied before refilling, so repeated activations and deletions do not
        ' accumulate entries.
        Arbeitsgaenge.Clear()

        For ag = 0 To Arbeiten.Rows.Count - 1
            zeile = Arbeitsgaenge.Add()
            Arbeitsgaenge.Kultur(zeile) = Arbeiten.Rows(ag).Item(0)
            Arbeitsgaenge.Standort(zeile) = Arbeiten.Rows(ag).Item(1)
            Arbeitsgaenge.Personal(zeile) = Arbeiten.Rows(ag).Item(2)
            Arbeitsgaenge.Taetigkeit(zeile) = Arbeiten.Rows(ag).Item(3)
            Arbeitsgaenge.Datum(zeile) = Arbeiten.Rows(ag).Item(4)
            Arbeitsgaenge.Dauer(zeile) = Arbeiten.Rows(ag).Item(5)
            Arbeitsgaenge.Erlaeuterung(zeile) = Arbeiten.Rows(ag).Item(6)
            Arbeitsgaenge.ArbeitsgangID(zeile) = Arbeiten.Rows(ag).Item(7)
            'Herausfinden wie der größte AG-Werte ist zwecks Neuberechnung
            If Arbeiten.Rows(ag).Item(7) > ArbeitsgangID Then
                ArbeitsgangID = Arbeiten.Rows(ag).Item(7)
            End If
        Next ag
        ArbeitsgangID = ArbeitsgangID + 1

    End Sub

    Private Sub btnLoeschen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoeschen.Click
        Dim RueckLoeschen As MsgBoxResult

        blnLoeschenBestaetigen = True
        RueckLoeschen = MsgBox("Bitte Löschen bestätigen", vbOKCancel, "BeTaMobil")
        ' The flag is cleared immediately after the box closes, so later activations again start
        ' at session 1.
        blnLoeschenBestaetigen = False
        If RueckLoeschen = MsgBoxResult.Ok Then
            AGLoeschen()
        End If
    End Sub

    ''' <summary>
    ''' Deletes every entry of the shown session from Arbeitsgaenge, commits with Update, writes the
    ''' result through Synchro, then reloads and redisplays. Stored work is read first so the save
    ''' does not run on an unread state.
    ''' </summary>
    Private Sub AGLoeschen()
        'Löschen eines ganzen Arbeitsgangs

        Dim z As Integer
        Dim gesamt As Integer
        Dim SYNC As New Synchro

        ' Stored work that can't be read would be lost by the rewrite below, so nothing is deleted
        ' then.
        If Not SYNC.ArbeitenEinlesen() Then
            MsgBox("Gespeicherte Arbeiten konnten nicht eingelesen werden!", MsgBoxStyle.Critical, "BeTaMobil")
            Exit Sub
        End If

        gesamt = 0
        gesamt = Arbeitsgaenge.AnzahlTeilArbeitsgaenge

        ' A session spans several rows, so all entries carrying its number are removed, not just
        ' one.
        For z = 1 To gesamt

            If Arbeitsgaenge.ArbeitsgangID(z) = Position Then
                Arbeitsgaenge.Delete(z)
            End If
        Next z

        Arbeitsgaenge.Update()

        'Position dekrementieren
        Position = Position - 1
        If Position = 0 Then Position = 1

        SYNC.ArbeitenSpeichern(Arbeitsgaenge)

        ' Reloading after the save makes Arbeiten, Arbeitsgaenge and the session count reflect the
        ' stored state before the list is rebuilt.
        DatenAktualisieren()
        ZeigeArbeitsgang()

    End Sub

End Class

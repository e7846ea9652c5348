''' <summary>
''' Drives the entry path through the selection screens to the time and date screen and checks what
''' saving writes to the work file. Saving expands chosen groups to their members and writes one
''' line per staff and location pair under one new ID. It refuses when the stored file can't be
''' read, when the duration is 0:00 or when a required selection is missing. Back and cancel are
''' checked for which selections they keep.
''' </summary>
Public Class Eingabe
    Inherits ProgrammTest

    <Fact>
    Public Sub SpeichernSchreibtJedeKombinationUnterDerNaechstenNummer()
        ' Both groups expand, Kolonne to P11 and P21 and Tunnel to Sta11 and Sta21, giving four
        ' lines.
        Erfassen(" Kolonne", "Tomaten", " Tunnel", "Gießen")
        With Haupt.frmZeitDatErl
            .cbxStunden.SelectedIndex = 2
            ' Hours index 2 and minutes index 3 give 2.75 hours, as the expected line shows.
            .cbxMinuten.SelectedIndex = 3
            .dtpDatum.Value = New Date(2026, 12, 2, 15, 30, 0)
            ' The "#" and the line break each become a space in the stored note, and the time of
            ' day is dropped from the date.
            .txtErläut.Text = "Reihe#3" & vbCrLf & "Nord"
            ' A stored record that can't be read, written with a "#" in its note, keeps the file
            ' and the screen as they are.
            Programm.Schreibe("SyncArbeiten.dat", "K1#Sta1#P1#StdT1#12/01/2026#1#Reihe #3#3#" & vbCrLf)
            Using m As New Meldungen
                .btnSpeichern.PerformClick()
                Assert.Equal(1, m.Anzahl)
            End Using
            Assert.Equal({"K1#Sta1#P1#StdT1#12/01/2026#1#Reihe #3#3#"}, Programm.Arbeiten())
            Assert.True(.Visible)

            Programm.Schreibe("SyncArbeiten.dat", "K1#Sta1#P1#StdT1#12/01/2026#1#alt#3#" & vbCrLf)
            Using m As New Meldungen
                .btnSpeichern.PerformClick()
                Assert.Equal(0, m.Anzahl)
            End Using
            Assert.False(.Visible)
        End With
        Assert.True(Haupt.Visible)

        ' Date and hours are written in the current culture's format. The new ID is 4, one above
        ' the highest stored ID of 3. Within each staff member the location varies fastest.
        Dim neu As String = "#" & CStr(New Date(2026, 12, 2)) & "#" & CStr(2.75!) & "#Reihe 3 Nord#4#"
        Assert.Equal({"K1#Sta1#P1#StdT1#12/01/2026#1#alt#3#",
                      "K1#Sta11#P11#StdT1" & neu, "K1#Sta21#P11#StdT1" & neu,
                      "K1#Sta11#P21#StdT1" & neu, "K1#Sta21#P21#StdT1" & neu}, Programm.Arbeiten())
    End Sub

    <Fact>
    Public Sub OhneDauerOderPflichtangabeWirdNichtsGespeichert()
        Dim auswahl As String() = {"Hans Meier", "Tomaten", "Haus 1", "Gießen"}
        ' -1: everything chosen but the duration left at 0:00; otherwise that selection is missing,
        ' 4 being the staff in mode 4.
        For fehlt As Integer = -1 To 4
            If fehlt = 4 Then Haupt.Modus = 4
            ' VB's Mod keeps the dividend's sign, so -1 Mod 4 is -1 and nothing is left out, while
            ' 4 Mod 4 is 0, which means the staff again.
            Dim f As Integer = fehlt Mod 4
            Dim a As String() = auswahl.Select(Function(s, i) If(i = f, Nothing, s)).ToArray()
            Erfassen(a(0), a(1), a(2), a(3))
            ' One hour is set so that only the missing selection can cause the refusal.
            If fehlt >= 0 Then Haupt.frmZeitDatErl.cbxStunden.SelectedIndex = 1
            Using m As New Meldungen
                Haupt.frmZeitDatErl.btnSpeichern.PerformClick()
                Assert.Equal(1, m.Anzahl)
            End Using
            ' No file is written, so it is still absent after the base constructor deleted it.
            Assert.False(File.Exists(Programm.Ordner & "SyncArbeiten.dat"))
            Haupt.frmZeitDatErl.btnAbbrech.PerformClick()
        Next
    End Sub

    <Fact>
    Public Sub Modus2OhneStandortSpeichertPlatzhalter()
        Haupt.Modus = 2
        Erfassen("Hans Meier", "Tomaten", Nothing, "Gießen")
        Haupt.frmZeitDatErl.cbxMinuten.SelectedIndex = 1
        Haupt.frmZeitDatErl.btnSpeichern.PerformClick()
        ' Sta1000 is the same placeholder that the display data uses for a work item without a
        ' location.
        Assert.Equal("Sta1000", Programm.Arbeiten().Single().Split("#"c)(1))
    End Sub

    <Fact>
    Public Sub AbbrechenLeertNichtGehalteneAuswahl_ZurueckSetztEingabeFort()
        Haupt.btnNeu.PerformClick()
        Hinzufuegen(Haupt.frmPersonal.trvPers1, Haupt.frmPersonal.btnRein, "Hans Meier")
        ' Going back keeps the selection made so far, and the main button offers to continue.
        Haupt.frmPersonal.btnZurück.PerformClick()
        Assert.False(Haupt.frmPersonal.Visible)
        Assert.True(Haupt.Visible)
        Assert.Equal("Eingabe fortsetzen", Haupt.btnNeu.Text)

        Haupt.btnNeu.PerformClick()
        Assert.Equal({"Hans Meier"}, Texte(Haupt.frmPersonal.lstPers2))
        Haupt.frmPersonal.btnWeiter.PerformClick()
        Hinzufuegen(Haupt.frmKulturen.trvKult1, Haupt.frmKulturen.btnRein, "Tomaten")
        Haupt.frmKulturen.chbHalten.Checked = True
        ' Cancel clears the staff selection, which isn't held, but keeps the held crop selection.
        Haupt.frmKulturen.btnAbbrech.PerformClick()
        Assert.False(Haupt.frmKulturen.Visible)
        Assert.True(Haupt.Visible)
        Assert.Equal("Eingabe", Haupt.btnNeu.Text)
        Assert.Empty(Texte(Haupt.frmPersonal.lstPers2))
        Assert.Equal({"Tomaten"}, Texte(Haupt.frmKulturen.lstKult2))
    End Sub
End Class

''' <summary>
''' Pages through saved work on the display screen. Each case writes a fixed work file, opens the
''' screen from the main window and reads its list back after each button press. Lines that share an
''' ID form one Arbeitsgang, so the four lines below show as three, and deleting one renumbers the
''' IDs that follow it.
''' </summary>
Public Class Anzeige
    Inherits ProgrammTest

    ''' <summary>
    ''' Fields are Kultur, Standort, Personal, Tätigkeit, date, hours, note and Arbeitsgang ID. The
    ''' second and third lines share ID 2 and differ only in staff, so they form one Arbeitsgang
    ''' listing two people. Sta1000 is the placeholder location, which gets no Standorte section.
    ''' </summary>
    Private Const Arbeiten As String = "K1#Sta1#P1#StdT1#12/01/2026#1#eins#1#
K11#Sta1000#P11#StdT11#12/02/2026#2.5#zwei#2#
K11#Sta1000#P21#StdT11#12/02/2026#2.5#zwei#2#
K21#Sta21#P21#StdT21#12/03/2026#0.75#drei#3#
"

    Private Function Liste() As String()
        Return Texte(Haupt.frmAnzeigen.lstArbeitsgänge)
    End Function

    Private Sub Oeffnen()
        Programm.Schreibe("SyncArbeiten.dat", Arbeiten)
        Haupt.btnAnzeigen.PerformClick()
        ' Activated is raised by hand because nothing else raises it here, and the list assertions
        ' that follow need the screen to have reacted to it.
        Programm.Aktivieren(Haupt.frmAnzeigen)
    End Sub

    <Fact>
    Public Sub BlaettertDurchDieArbeitsgaenge()
        Oeffnen()
        Assert.Equal({"Arbeitsgang: 1 von 3", "Dauer: " & 1 & " Stunden", "Datum: 12/01/2026", "", "Personal:", "Hans Meier",
                      "", "Kulturen:", "Tomaten", "", "Standorte:", "Haus 1", "", "Tätigkeiten:", "Gießen"}, Liste())
        ' Going back from the first entry stays on it instead of wrapping round.
        Haupt.frmAnzeigen.btnRück.PerformClick()
        Assert.Equal("Arbeitsgang: 1 von 3", Liste()(0))
        Haupt.frmAnzeigen.btnVor.PerformClick()
        Assert.Equal({"Arbeitsgang: 2 von 3", "Dauer: " & 2.5 & " Stunden", "Datum: 12/02/2026", "", "Personal:", "Eva Huber", "Tim Koch",
                      "", "Kulturen:", "Basilikum", "", "Tätigkeiten:", "Hacken"}, Liste())
        ' From 2 of 3, two steps forward stop at 3, since the press past the end changes nothing.
        Haupt.frmAnzeigen.btnVor.PerformClick()
        Haupt.frmAnzeigen.btnVor.PerformClick()
        Assert.Equal("Arbeitsgang: 3 von 3", Liste()(0))
    End Sub

    <Fact>
    Public Sub LoeschenEntferntArbeitsgangUndSchliesstDieLuecke()
        Oeffnen()
        Haupt.frmAnzeigen.btnVor.PerformClick()
        ' The screen is given as owner so that it is activated again as the box closes. Answering
        ' Cancel must leave every line of the file in place.
        Using New Meldungen(DialogResult.Cancel, Haupt.frmAnzeigen)
            Haupt.frmAnzeigen.btnLoeschen.PerformClick()
        End Using
        Assert.Equal(Arbeiten.Split({vbCr, vbLf}, StringSplitOptions.RemoveEmptyEntries), Programm.Arbeiten())
        Assert.Equal("Arbeitsgang: 2 von 3", Liste()(0))

        ' Once confirmed, both lines of ID 2 go, the ID-3 line becomes ID 2, and the screen
        ' returns to the first of two.
        Using New Meldungen(DialogResult.OK, Haupt.frmAnzeigen)
            Haupt.frmAnzeigen.btnLoeschen.PerformClick()
        End Using
        Assert.Equal({"K1#Sta1#P1#StdT1#12/01/2026#1#eins#1#", "K21#Sta21#P21#StdT21#12/03/2026#0.75#drei#2#"}, Programm.Arbeiten())
        Assert.Equal("Arbeitsgang: 1 von 2", Liste()(0))

        ' A record that can't be read, written with a "#" in its note, keeps the file as it is.
        Programm.Schreibe("SyncArbeiten.dat", Arbeiten & "K1#Sta1#P1#StdT1#12/04/2026#1#Reihe #3#4#" & vbCrLf)
        ' Two boxes are answered and all five lines stay; the fifth has one field too many.
        Using m As New Meldungen(DialogResult.OK, Haupt.frmAnzeigen)
            Haupt.frmAnzeigen.btnLoeschen.PerformClick()
            Assert.Equal(2, m.Anzahl)
        End Using
        Assert.Equal(5, Programm.Arbeiten().Length)
    End Sub
End Class

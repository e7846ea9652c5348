''' <summary>
''' Exercises Synchro and the work item collection directly, without the screens. Covers how master
''' and work files are split into fields, what makes a read fail, and how deleting work items
''' renumbers the rest.
''' </summary>
Public Class Regeln
    Inherits ProgrammTest

    <Fact>
    Public Sub StammdatenZerlegen()
        ' Lines before the first category heading are skipped and text after the last "#" is
        ' dropped. Empty fields stay empty strings, and a category missing from the file leaves
        ' its table empty.
        Programm.Schreibe("SyncStamm.dat", "1
vor#der#Kategorie#
Personal
P1#Meier##P0#Falsch#Rest
Kulturen
K1#Tomaten#K0#Falsch#
#Gurken#K0#Falsch#
")
        Dim daten As New Synchro
        Assert.True(daten.StammEinlesen(False))
        Assert.Equal({"P1", "Meier", "", "P0", "Falsch"}, daten.StammPersTabTemp.Rows.Cast(Of DataRow).Single().ItemArray)
        Assert.Equal({New Object() {"K1", "Tomaten", "K0", "Falsch"}, New Object() {"", "Gurken", "K0", "Falsch"}},
                     daten.StammKultTabTemp.Rows.Cast(Of DataRow).Select(Function(r) r.ItemArray))
        Assert.Equal(0, daten.StammStandTabTemp.Rows.Count)
    End Sub

    <Fact>
    Public Sub UnlesbareDateiGibtFalschUndWirdFreigegeben()
        Programm.Schreibe("SyncStamm.dat", "Personal
P1#Meier#Hans#P0#Falsch#
")
        ' Without the leading mode line the file is rejected.
        Assert.False(New Synchro().StammEinlesen(False))
        ' The failed read has let go of the file, so the office side can replace it.
        Programm.Schreibe("SyncStamm.dat", Programm.Stammdaten)

        Programm.Schreibe("SyncArbeiten.dat", "K1#Sta1#P1#StdT1#12/01/2026#1#Reihe #3#3#" & vbCrLf)
        ' A record with one field too many, caused by a "#" in its note, makes the work read fail.
        ' The write after it shows again that the file was let go.
        Assert.False(New Synchro().ArbeitenEinlesen())
        Programm.Schreibe("SyncArbeiten.dat", "")
    End Sub

    <Fact>
    Public Sub ArbeitenSpeichernUndEinlesen()
        Programm.Schreibe("SyncArbeiten.dat", "K9#Sta9#P9#StdT9#12/09/2026#9#alt#9#" & vbCrLf)
        Dim ag As New clsArbeitsgaenge
        For Each id As Integer In {1, 2}
            Dim n As Integer = ag.Add()
            ag.Kultur(n) = "K" & id
            ag.Standort(n) = ""
            ag.Personal(n) = "P1"
            ag.Taetigkeit(n) = "StdT1"
            ag.Datum(n) = "12/02/2026"
            ag.Dauer(n) = "1.5"
            ag.Erlaeuterung(n) = "Beet vor dem Haus"
            ag.ArbeitsgangID(n) = id
        Next
        Dim daten As New Synchro
        daten.ArbeitenSpeichern(ag)
        daten.ArbeitenEinlesen()
        ' Saving replaces the file: the old K9 line is gone and only the two new lines remain. An
        ' empty location stays empty, and the ID comes back as a string.
        Assert.Equal(2, daten.ArbeitenAbr.Rows.Count)
        Assert.Equal({"K2", "", "P1", "StdT1", "12/02/2026", "1.5", "Beet vor dem Haus", "2"}, daten.ArbeitenAbr.Rows(1).ItemArray)
    End Sub

    <Fact>
    Public Sub UpdateZaehltJedenGeloeschtenArbeitsgangEinmal()
        Dim ag As New clsArbeitsgaenge
        ' Add returns indices 1 to 5, holding IDs 1, 2, 2, 3 and 4, so deleting indices 2 to 4
        ' removes IDs 2, 2 and 3.
        For Each id As Integer In {1, 2, 2, 3, 4}
            ag.ArbeitsgangID(ag.Add()) = id
        Next
        ag.Delete(2)
        ag.Delete(3)
        ag.Delete(4)
        ag.Update()
        ' Two items remain, and ID 4 becomes 2: four minus the two distinct deleted IDs, not minus
        ' the three deleted records.
        Assert.Equal(2, ag.AnzahlTeilArbeitsgaenge)
        Assert.Equal({1L, 2L}, {ag.ArbeitsgangID(1), ag.ArbeitsgangID(2)})
    End Sub
End Class

''' <summary>
''' Each selection screen: a single entry "a" and a group "g" at the top, holding "b" and the
''' nested group "h" with "c".
''' </summary>
Public Class Auswahl
    Inherits ProgrammTest

    ''' <summary>
    ''' Checks the tree shape against the master data. Adding an entry twice lists it once, and
    ''' adding a group appends its leaves b and c but not the nested group h itself. Removing index
    ''' 1 then takes out b alone.
    ''' </summary>
    Private Shared Sub Pruefe(ByVal baum As TreeView, ByVal liste As ListBox, ByVal rein As Button, ByVal raus As Button, ByVal a As String, ByVal g As String, ByVal b As String, ByVal h As String, ByVal c As String)
        Assert.Equal({a, g}, Texte(baum.Nodes))
        Assert.Equal({b, h}, Texte(baum.Nodes(1).Nodes))
        Assert.Equal({c}, Texte(baum.Nodes(1).Nodes(1).Nodes))
        Hinzufuegen(baum, rein, a)
        Hinzufuegen(baum, rein, a)
        Assert.Equal({a}, Texte(liste))
        Hinzufuegen(baum, rein, g)
        Assert.Equal({a, b, c}, Texte(liste))
        liste.SelectedIndex = 1
        raus.PerformClick()
        Assert.Equal({a, c}, Texte(liste))
    End Sub

    <Fact>
    Public Sub PersonalWaehlen()
        Haupt.btnNeu.PerformClick()
        With Haupt.frmPersonal
            ' Top group names keep the leading space from the master data, while nested ones such
            ' as Azubis have none there.
            Pruefe(.trvPers1, .lstPers2, .btnRein, .btnRaus, "Hans Meier", " Kolonne", "Eva Huber", "Azubis", "Tim Koch")
        End With
    End Sub

    <Fact>
    Public Sub KulturenWaehlen()
        Haupt.btnNeu.PerformClick()
        Haupt.frmPersonal.btnWeiter.PerformClick()
        With Haupt.frmKulturen
            Pruefe(.trvKult1, .lstKult2, .btnRein, .btnRaus, "Tomaten", " Kräuter", "Basilikum", "Topfkräuter", "Minze")
        End With
    End Sub

    <Fact>
    Public Sub StandorteWaehlen()
        Haupt.btnNeu.PerformClick()
        Haupt.frmPersonal.btnWeiter.PerformClick()
        Haupt.frmKulturen.btnWeiter.PerformClick()
        With Haupt.frmStandorte
            Pruefe(.trvStand1, .lstStand2, .btnRein, .btnRaus, "Haus 1", " Tunnel", "Tunnel A", "Außen", "Beet 3")
        End With
    End Sub

    <Fact>
    Public Sub TaetigkeitenWaehlen()
        ' The activities screen is reached backwards from the entry screen, with nothing chosen on
        ' the way.
        Erfassen(Nothing, Nothing, Nothing, Nothing)
        Haupt.frmZeitDatErl.btnZurück.PerformClick()
        With Haupt.frmTätigkeiten
            Pruefe(.trvTätig1, .lstTätig2, .btnRein, .btnRaus, "Gießen", " Pflege", "Hacken", "Schnitt", "Ausgeizen")
        End With
    End Sub
End Class

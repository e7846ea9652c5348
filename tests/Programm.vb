''' <summary>
''' Starts the program once for all tests as My.Application does: master data in place, then the
''' main window (the default instance) shown. A work folder that was there before is kept aside
''' and put back afterwards.
''' </summary>
Public Class Programm
    Implements IDisposable

    Public Const Ordner As String = "/My Documents/BeTaMobil/"
    Private Const Beiseite As String = "/My Documents/BeTaMobil vor den Tests"

    ''' <summary>
    ''' Each category: a single entry, a group with one member and a nested group with one member.
    ''' The top groups' names start with a space, as names from the office side may.
    ''' </summary>
    Public Const Stammdaten As String = "1
Personal
P1#Meier#Hans#P0#Falsch#
P10# Kolonne##P0#Wahr#
P11#Huber#Eva#P10#Falsch#
P20#Azubis##P10#Wahr#
P21#Koch#Tim#P20#Falsch#
Kulturen
K1#Tomaten#K0#Falsch#
K10# Kräuter#K0#Wahr#
K11#Basilikum#K10#Falsch#
K20#Topfkräuter#K10#Wahr#
K21#Minze#K20#Falsch#
Standorte
Sta1#Haus 1#Sta0#Falsch#
Sta10# Tunnel#Sta0#Wahr#
Sta11#Tunnel A#Sta10#Falsch#
Sta20#Außen#Sta10#Wahr#
Sta21#Beet 3#Sta20#Falsch#
Taetigkeiten
StdT1#Gießen#StdT0#Falsch#
StdT10# Pflege#StdT0#Wahr#
StdT11#Hacken#StdT10#Falsch#
StdT20#Schnitt#StdT10#Wahr#
StdT21#Ausgeizen#StdT20#Falsch#
"

    Public Sub New()
        If Directory.Exists(Ordner) Then Directory.Move(Ordner, Beiseite)
        Directory.CreateDirectory(Ordner)
        Schreibe("SyncStamm.dat", Stammdaten)
        My.Forms.frmHaupt.Show()
    End Sub

    Public Shared Sub Schreibe(ByVal datei As String, ByVal text As String)
        File.WriteAllText(Ordner & datei, text, Encoding.Default)
    End Sub

    Public Shared Function Arbeiten() As String()
        Return File.ReadAllLines(Ordner & "SyncArbeiten.dat", Encoding.Default)
    End Function

    ''' <summary>
    ''' Raises the form's Activated, as the window system does when the form is shown or a box over
    ''' it closes; without a window manager nothing else does.
    ''' </summary>
    Public Shared Sub Aktivieren(ByVal f As Form)
        GetType(Form).GetMethod("OnActivated", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {EventArgs.Empty})
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.Delete(Ordner, True)
        If Directory.Exists(Beiseite) Then Directory.Move(Beiseite, Ordner)
    End Sub
End Class

<CollectionDefinition("Programm")>
Public Class ProgrammSammlung
    Implements ICollectionFixture(Of Programm)
End Class

''' <summary>
''' Every test starts at the main window with the test master data, no saved work and empty
''' selections.
''' </summary>
<Collection("Programm")>
Public MustInherit Class ProgrammTest
    Protected ReadOnly Haupt As frmHaupt = My.Forms.frmHaupt

    Protected Sub New()
        Programm.Schreibe("SyncStamm.dat", Programm.Stammdaten)
        File.Delete(Programm.Ordner & "SyncArbeiten.dat")
        Haupt.Daten.StammEinlesen(False)
        For Each f As Form In New Form() {Haupt.frmPersonal, Haupt.frmKulturen, Haupt.frmStandorte, Haupt.frmTätigkeiten, Haupt.frmZeitDatErl, Haupt.frmAnzeigen}
            f.Hide()
        Next
        Haupt.frmPersonal.chbHalten.Checked = False
        Haupt.frmKulturen.chbHalten.Checked = False
        Haupt.frmStandorte.chbHalten.Checked = False
        Haupt.frmTätigkeiten.chbHalten.Checked = False
        Haupt.FensterZurücksetzen()
        Haupt.Show()
    End Sub

    Protected Shared Function Texte(ByVal knoten As TreeNodeCollection) As String()
        Return knoten.Cast(Of TreeNode).Select(Function(k) k.Text).ToArray()
    End Function

    Protected Shared Function Texte(ByVal liste As ListBox) As String()
        Return liste.Items.Cast(Of Object).Select(Function(o) CStr(o)).ToArray()
    End Function

    ''' <summary>
    ''' From the main window through the selection screens to the entry screen, adding the named
    ''' entry on each screen; Nothing adds none there.
    ''' </summary>
    Protected Sub Erfassen(ByVal person As String, ByVal kultur As String, ByVal standort As String, ByVal taetigkeit As String)
        Haupt.btnNeu.PerformClick()
        Hinzufuegen(Haupt.frmPersonal.trvPers1, Haupt.frmPersonal.btnRein, person)
        Haupt.frmPersonal.btnWeiter.PerformClick()
        Hinzufuegen(Haupt.frmKulturen.trvKult1, Haupt.frmKulturen.btnRein, kultur)
        Haupt.frmKulturen.btnWeiter.PerformClick()
        Hinzufuegen(Haupt.frmStandorte.trvStand1, Haupt.frmStandorte.btnRein, standort)
        Haupt.frmStandorte.btnWeiter.PerformClick()
        Hinzufuegen(Haupt.frmTätigkeiten.trvTätig1, Haupt.frmTätigkeiten.btnRein, taetigkeit)
        Haupt.frmTätigkeiten.btnWeiter.PerformClick()
    End Sub

    Protected Shared Sub Hinzufuegen(ByVal baum As TreeView, ByVal rein As Button, ByVal text As String)
        If text Is Nothing Then Return
        baum.SelectedNode = baum.Nodes.Cast(Of TreeNode).Single(Function(k) k.Text = text)
        rein.PerformClick()
    End Sub
End Class

''' <summary>
''' Answers every message box that the program shows while it lives, and counts them, so that no
''' test leaves a modal box open. The form given as owner is activated again as the box closes.
''' </summary>
Public Class Meldungen
    Implements IDisposable

    Public Anzahl As Integer
    Private ReadOnly Antwort As DialogResult
    Private ReadOnly Besitzer As Form
    Private WithEvents Uhr As New Timer With {.Interval = 50, .Enabled = True}

    Public Sub New(Optional ByVal antwort As DialogResult = DialogResult.OK, Optional ByVal besitzer As Form = Nothing)
        Me.Antwort = antwort
        Me.Besitzer = besitzer
    End Sub

    Private Sub Uhr_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Uhr.Tick
        For Each f As Form In Application.OpenForms
            If f.Modal AndAlso f.DialogResult = DialogResult.None Then
                f.DialogResult = Antwort
                Anzahl += 1
                If Besitzer IsNot Nothing Then Programm.Aktivieren(Besitzer)
                Exit For
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Uhr.Dispose()
    End Sub
End Class

''' <summary>
''' Lets the user pick cultures from a tree of frmHaupt's master culture table and collect them in a
''' selection table. Rows whose parent column holds "K0" are top-level entries. Rows flagged "Wahr"
''' are groups, and their children carry the group's number in the parent column, so both tree
''' building and group selection recurse on that link. Adding a single entry copies its row into
''' KultAuswahlTab unless a row with the same trimmed name is already there, and adding a group
''' copies its non-group descendants. Every change rebuilds the list box from KultAuswahlTab in row
''' order, keeping list indexes equal to row indexes for removal.
''' </summary>
Public Class frmKulturen
    ''' <summary>
    ''' Holds the same table object as frmHaupt.StammKultTab, not a copy, read by position: 0
    ''' number, 1 name, 2 parent number, 3 group flag.
    ''' </summary>
    Dim KultTab As DataTable
    Public KultAuswahlTab As New DataTable

    Private Sub btnWeiter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWeiter.Click
        frmHaupt.frmStandorte.Visible = True
        Me.Hide()
    End Sub

    Private Sub btnZurück_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnZurück.Click
        frmHaupt.frmPersonal.Visible = True
        Me.Hide()
    End Sub

    Private Sub btnAbbrech_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAbbrech.Click
        frmHaupt.FensterZurücksetzen()
        frmHaupt.Visible = True
        Me.Hide()
    End Sub

    Private Sub frmKulturen_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        KultTab = frmHaupt.StammKultTab

        ' Four unnamed columns take copied ItemArray values by position, matching the positions
        ' read from KultTab.
        KultAuswahlTab.Columns.Add()
        KultAuswahlTab.Columns.Add()
        KultAuswahlTab.Columns.Add()
        KultAuswahlTab.Columns.Add()
        Aktualisieren()
    End Sub

    Private Sub btnRein_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRein.Click
        'Auswahl 
        For i As Integer = 0 To (KultTab.Rows.Count - 1)
            Try
                ' TreeNode.ToString yields "TreeNode: " followed by the text, so Mid from position
                ' 11 drops that 10-character prefix before names are compared. With no node
                ' selected the call throws in every pass and the Catch swallows it, so nothing is
                ' added.
                If LTrim(Mid(trvKult1.SelectedNode.ToString, 11)) = LTrim(KultTab.Rows(i).Item(1)) Then
                    If KultTab.Rows(i).Item(3) = "Falsch" Then 'Einzelselektion 
                        'Kultur 
                        For j As Integer = 0 To (KultAuswahlTab.Rows.Count - 1)
                            If LTrim(KultTab.Rows(i).Item(1)) = LTrim(KultAuswahlTab.Rows(j).Item(1)) Then
                                ' Jumping to Weiter skips the add, so a name already chosen is not
                                ' added a second time.
                                GoTo Weiter
                            End If
                        Next
                        KultAuswahlTab.Rows.Add(KultTab.Rows(i).ItemArray)
                        AktualisierenKultAuswahl()
                        Exit For
                    Else 'Mehreren Elementen 
                        Dim strUeNr As String = KultTab.Rows(i).Item(0)
                        ' A group is never added itself; its members are collected instead.
                        GruppenMitgliederAuswaehlen(strUeNr)
                    End If
                End If
            Catch ex As Exception 'Fehlerbehandlung
            End Try
Weiter:
        Next
    End Sub
    Private Sub GruppenMitgliederAuswaehlen(ByVal strUeNr As String)
        'Selektion 
        For i As Integer = 0 To (KultTab.Rows.Count - 1)
            Try
                If KultTab.Rows(i).Item(2) = strUeNr Then
                    If KultTab.Rows(i).Item(3) = "Falsch" Then  'Einzelselektion 
                        'Kultur 
                        For j As Integer = 0 To (KultAuswahlTab.Rows.Count - 1)
                            If LTrim(KultTab.Rows(i).Item(1)) = LTrim(KultAuswahlTab.Rows(j).Item(1)) Then
                                GoTo Weiter
                            End If
                        Next
                        ' Nested groups recurse, so only non-group rows reach this add; for
                        ' example, group A holding group B holding X adds just X.
                        KultAuswahlTab.Rows.Add(KultTab.Rows(i).ItemArray)
                        AktualisierenKultAuswahl()
                    Else 'Mehreren Elementen 
                        Dim strNeueUeNr As String = KultTab.Rows(i).Item(0)
                        GruppenMitgliederAuswaehlen(strNeueUeNr)
                    End If
                End If
            Catch ex As Exception  'Fehlerbehandlung
            End Try
Weiter:
        Next
    End Sub

    Private Sub btnraus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRaus.Click
        'Auswahl aus Kulturliste entfernen 
        If lstKult2.SelectedItem <> "" Then
            ' The list index can address the table row because AktualisierenKultAuswahl fills the
            ' list in row order.
            KultAuswahlTab.Rows.Remove(KultAuswahlTab.Rows(lstKult2.SelectedIndex))
            AktualisierenKultAuswahl()
        End If
    End Sub
    Private Sub AktualisierenKultAuswahl()
        'Kulturauswahliste aktualisieren 
        lstKult2.Items.Clear()
        For i As Integer = 0 To (KultAuswahlTab.Rows.Count - 1)
            lstKult2.Items.Add(KultAuswahlTab.Rows(i).Item(1))
        Next
    End Sub
    Public Sub Aktualisieren()
        'treeview erzeugen 
        Dim Zähler As Integer
        ' Zähler is the index of the node just added, so the recursive call fills that node; after
        ' Clear, the first node gets index 0.
        Zähler = -1
        trvKult1.Nodes.Clear()
        For i As Integer = 0 To (KultTab.Rows.Count - 1)
            If KultTab.Rows(i).Item(2) = "K0" Then
                If KultTab.Rows(i).Item(3) <> "Wahr" Then
                    'Single item 
                    Dim mytext As String
                    mytext = KultTab.Rows(i).Item(1)
                    trvKult1.Nodes.Add(mytext)
                    Zähler = Zähler + 1
                Else
                    'SubGruppe(n)
                    Dim mytext As String
                    mytext = KultTab.Rows(i).Item(1)
                    trvKult1.Nodes.Add(mytext)
                    Dim NummerAktiv As String = KultTab.Rows(i).Item(0)
                    Zähler = Zähler + 1
                    EbeneHinzufuegen(NummerAktiv, trvKult1.Nodes(Zähler))
                End If
            End If
        Next
    End Sub
    Public Sub EbeneHinzufuegen(ByVal strUeNr As String, ByVal tn As TreeNode)
        'Subwerte eintragen rekursiv 
        Dim Zähler As Integer
        ' The node passed in was just created, so its child indexes also start at 0 and Zähler
        ' stays in step with tn.Nodes.
        Zähler = -1
        For i As Integer = 0 To (KultTab.Rows.Count - 1)
            If KultTab.Rows(i).Item(2) = strUeNr Then
                If KultTab.Rows(i).Item(3) <> "Wahr" Then
                    'Single items 
                    Dim mytext As String
                    mytext = KultTab.Rows(i).Item(1)
                    tn.Nodes.Add(mytext)
                    Zähler = Zähler + 1
                Else
                    'SubGruppe(n)
                    Dim mytext As String
                    mytext = KultTab.Rows(i).Item(1)
                    tn.Nodes.Add(mytext)
                    Dim NummerAktiv As String = KultTab.Rows(i).Item(0)
                    Zähler = Zähler + 1
                    EbeneHinzufuegen(NummerAktiv, tn.Nodes(Zähler))
                End If
            End If
        Next
    End Sub
    Public Sub Reset()
        KultTab = frmHaupt.StammKultTab
        ' Clear removes the rows but keeps the four columns, so later additions still fit; the
        ' tree is not rebuilt here.
        KultAuswahlTab.Clear()
        AktualisierenKultAuswahl()
    End Sub
End Class

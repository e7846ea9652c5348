''' <summary>
''' Lets the user pick locations from a hierarchy held in the shared table frmHaupt.StammStandTab.
''' In that table, column 0 is an entry's number, column 1 its name, column 2 its parent's number
''' ("Sta0" for top level) and column 3 is "Wahr" for a group or "Falsch" for a single location. On
''' load the tree is built recursively from that table. Choosing a tree node copies the matching
''' location, or every location below a group, into StandAuswahlTab, which the list box mirrors. The
''' navigation buttons hide this form and show the previous, next or main form.
''' </summary>
Public Class frmStandorte

    Dim StandTab As DataTable
    Public StandAuswahlTab As New DataTable

    '__________________________________________________________________________

    Private Sub btnWeiter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWeiter.Click
        frmHaupt.frmTätigkeiten.Visible = True
        Me.Hide()
    End Sub

    '__________________________________________________________________________

    Private Sub btnZurück_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnZurück.Click
        frmHaupt.frmKulturen.Visible = True
        Me.Hide()
    End Sub

    '__________________________________________________________________________

    Private Sub btnAbbrech_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAbbrech.Click
        frmHaupt.FensterZurücksetzen()
        frmHaupt.Visible = True
        Me.Hide()
    End Sub

    '__________________________________________________________________________

    Private Sub frmStandorte_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Holds a reference to the master table; every lookup below reads its rows by column
        ' index.
        StandTab = frmHaupt.StammStandTab

        'Spaltenstruktur des einzutragenden Feldes wird vorgegeben

        StandAuswahlTab.Columns.Add()
        StandAuswahlTab.Columns.Add()
        StandAuswahlTab.Columns.Add()
        StandAuswahlTab.Columns.Add()

        Call Aktualisieren()

    End Sub

    '__________________________________________________________________________

    Private Sub btnRein_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRein.Click

        Dim strUeNr As String

        ' Looks for the row whose name equals the selected node's text. TreeNode.ToString yields
        ' "TreeNode: " followed by the text, so Mid from position 11 strips that prefix. Any
        ' exception, such as when no node is selected, is swallowed and the next row is tried.
        For i = 0 To StandTab.Rows.Count - 1
            Try
                'Übernimmt alle Elementknoten mit deren Unterknoten in lboStandAuswahl

                If LTrim(Mid(trvStand1.SelectedNode.ToString, 11)) = LTrim(CStr(StandTab.Rows(i)(1))) Then
                    'falsch muss nicht überprüft werden
                    If StandTab.Rows(i)(3) = "Falsch" Then

                        ' Names are the duplicate key: if the name is already chosen, GoTo jumps
                        ' to the outer Next and nothing is added.
                        For k = 0 To StandAuswahlTab.Rows.Count - 1
                            'falls Eintrag vorhanden -> ignorieren
                            If LTrim(CStr(StandTab.Rows(i)(1))) = LTrim(CStr(StandAuswahlTab.Rows(k)(1))) Then GoTo UeberspringeElement
                        Next

                        Me.StandAuswahlTab.Rows.Add(StandTab.Rows(i).ItemArray)
                        Call AktualisierenStandAuswahl()
                        ' A single location has been added, so the search stops here.
                        Exit For
                    Else
                        ' The row is a group, so its number is passed on and all its descendants
                        ' are collected.
                        strUeNr = StandTab.Rows(i)(0)
                        Call GruppenMitgliederAuswaehlen(strUeNr)
                    End If
                End If
            Catch ex As Exception

            End Try
UeberspringeElement:
        Next
    End Sub

    '__________________________________________________________________________

    Private Sub GruppenMitgliederAuswaehlen(ByVal strUeNr As String)
        'läuft rekursiv alle Elemente in „StandTab“ durch
        'fügt jeden "falsch" Eintrag in „StandAuswahlTab" hinzu
        Dim strUeNr2 As String
        ' Collects the children of the given group number. Single locations are added unless their
        ' name is already chosen, while subgroups recurse, so a whole subtree ends up flat in the
        ' selection.
        For i = 0 To StandTab.Rows.Count - 1
            Try
                'wenn Eintrag gefunden
                If StandTab.Rows(i)(2) = strUeNr Then
                    If StandTab.Rows(i)(3) = "Falsch" Then

                        For k = 0 To StandAuswahlTab.Rows.Count - 1
                            'falls Eintrag vorhanden -> ignorieren
                            If LTrim(CStr(StandTab.Rows(i)(1))) = LTrim(CStr(StandAuswahlTab.Rows(k)(1))) Then GoTo UeberspringeElement
                        Next

                        Me.StandAuswahlTab.Rows.Add(StandTab.Rows(i).ItemArray)
                        Call AktualisierenStandAuswahl()


                    Else
                        strUeNr2 = StandTab.Rows(i)(0)
                        GruppenMitgliederAuswaehlen(strUeNr2)
                    End If
                End If
            Catch ex As Exception

            End Try
UeberspringeElement:
        Next
    End Sub

    '__________________________________________________________________________

    Private Sub btnraus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRaus.Click
        ' With nothing selected, SelectedItem is Nothing, which VB compares equal to an empty
        ' string, so the removal is skipped.
        If lstStand2.SelectedItem <> "" Then
            ' The list index equals the row index, because the list is always rebuilt from the
            ' table in row order.
            Me.StandAuswahlTab.Rows.Remove(StandAuswahlTab.Rows(lstStand2.SelectedIndex))
            Call AktualisierenStandAuswahl()
        End If
    End Sub


    Private Sub AktualisierenStandAuswahl()
        'Files werden vollständig gelöscht und anschliessend neu eingetragen, da die Reihenfolge aufgrund des Remove verändert wird
        Dim i As Integer
        Me.lstStand2.Items.Clear()

        For i = 0 To StandAuswahlTab.Rows.Count - 1
            Me.lstStand2.Items.Add(StandAuswahlTab.Rows(i)(1))
        Next
    End Sub


    Public Sub Aktualisieren()

        ' Zeilenanz starts at -1 and is raised after each Add, so it is the index of the node just
        ' added. For example, a leaf root followed by a group root gives indexes 0 and 1, and
        ' Nodes(1) receives the group's children.
        Dim Zeilenanz As Integer = -1
        trvStand1.Nodes.Clear()

        'Traversiert alle Root-Knoten.
        'Rekursive Anwendung der Funktion EbeneHinzufuegen für Kinder-Knoten.

        For i = 0 To StandTab.Rows.Count - 1
            ' Only rows whose parent is "Sta0" are top level; any value other than "Wahr" is shown
            ' as a plain node without children.
            If StandTab.Rows(i)(2) = "Sta0" Then
                If StandTab.Rows(i)(3) <> "Wahr" Then
                    Dim strName As String
                    strName = StandTab.Rows(i)(1)
                    trvStand1.Nodes.Add(strName)
                    Zeilenanz = Zeilenanz + 1
                Else
                    Dim strName As String, strUeNr As String
                    strName = StandTab.Rows(i)(1)
                    trvStand1.Nodes.Add(strName)
                    strUeNr = StandTab.Rows(i)(0)
                    Zeilenanz = Zeilenanz + 1
                    EbeneHinzufuegen(strUeNr, trvStand1.Nodes(Zeilenanz))
                End If

            End If
        Next
    End Sub

    '__________________________________________________________________________

    Public Sub EbeneHinzufuegen(ByVal strUeNr As String, ByVal tn As TreeNode)

        'Traversiert alle Element-Einträge.
        'Rekursive Anwendung der gleichen Funktion für Wahr-Einträge.

        Dim Zeilenanz As Integer = -1

        ' Same scheme one level down: each row whose parent is strUeNr becomes a child of tn, and
        ' each group recurses with its own number.
        For i = 0 To StandTab.Rows.Count - 1
            If StandTab.Rows(i)(2) = strUeNr Then
                If StandTab.Rows(i)(3) <> "Wahr" Then
                    Dim strName As String
                    strName = StandTab.Rows(i)(1)
                    tn.Nodes.Add(strName)
                    Zeilenanz = Zeilenanz + 1
                Else
                    Dim strName As String, strUeNr2 As String
                    strName = StandTab.Rows(i)(1)
                    tn.Nodes.Add(strName)
                    strUeNr2 = StandTab.Rows(i)(0)
                    Zeilenanz = Zeilenanz + 1
                    'Hier wird rekursiv die Funktion Ebenehinzufuegen angewendet
                    EbeneHinzufuegen(strUeNr2, tn.Nodes(Zeilenanz))
                End If

            End If
        Next
    End Sub

    '__________________________________________________________________________

    Public Sub Reset()

        ' Clear removes the rows but keeps the four columns; the tree itself is not rebuilt here.
        StandTab = frmHaupt.StammStandTab
        StandAuswahlTab.Clear()
        Call AktualisierenStandAuswahl()
    End Sub

End Class

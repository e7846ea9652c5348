' Lets the user pick people from a hierarchy held in frmHaupt.StammPersTab into PersAuswahlTab.
' Load fills a tree whose roots are rows with column 3 equal to "P0"; rows flagged "Wahr" in
' column 4 become group nodes whose children are the rows whose column 3 equals the group's column
' 0, built recursively. Adding a person copies its row unless the same name is already selected,
' while adding a group walks its members recursively. lstPers2 is rebuilt from PersAuswahlTab in
' row order, so a list index equals a row index.
Imports System.Data.OleDb
Public Class frmPersonal
    Dim PersTab As New DataTable
    Public PersAuswahlTab As New DataTable

    Private Sub btnWeiter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWeiter.Click
        ' The form is hidden rather than closed, so PersAuswahlTab keeps its rows for later steps.
        frmHaupt.frmKulturen.Visible = True
        Me.Hide()

    End Sub

    Private Sub btnZurück_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnZurück.Click
        frmHaupt.btnNeu.Text = "Eingabe fortsetzen"
        frmHaupt.Visible = True
        Me.Hide()
    End Sub

    Private Sub btnAbbrech_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAbbrech.Click
        frmHaupt.FensterZurücksetzen()
        frmHaupt.Visible = True
        Me.Hide()
    End Sub

    Private Sub frmPersonal_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Assigns the reference, so PersTab and frmHaupt.StammPersTab are the same table object.
        PersTab = frmHaupt.StammPersTab

        ' Five default-named columns receive the copied ItemArray, keeping name parts at indices 1
        ' and 2 as in PersTab.
        PersAuswahlTab.Columns.Add()
        PersAuswahlTab.Columns.Add()
        PersAuswahlTab.Columns.Add()
        PersAuswahlTab.Columns.Add()
        PersAuswahlTab.Columns.Add()

        Aktualisieren()
    End Sub

    Private Sub btnRein_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRein.Click
        Dim i As Integer
        Dim j As Integer
        Dim strUeNr As String
        For i = 0 To PersTab.Rows.Count - 1
            ' Any exception in a row, such as no selected node, is swallowed and the scan moves to
            ' the next row.
            Try


                ' TreeNode.ToString yields "TreeNode: " plus the text, so Mid from 11 keeps only
                ' the text: "TreeNode: Anna Berg" gives "Anna Berg". Group nodes show only column
                ' 1, so they match when column 2 is empty and LTrim drops the leading space.
                If LTrim(Mid(trvPers1.SelectedNode.ToString, 11)) = LTrim(PersTab.Rows(i).Item(2) & " " & PersTab.Rows(i).Item(1)) Then
                    If PersTab.Rows(i).Item(4) = "Falsch" Then


                        For j = 0 To PersAuswahlTab.Rows.Count - 1


                            If LTrim(PersTab.Rows(i).Item(2) & " " & PersTab.Rows(i).Item(1)) = LTrim(PersAuswahlTab.Rows(j).Item(2) & " " & PersAuswahlTab.Rows(j).Item(1)) Then
                                ' Name already selected: skip to the next row without adding.
                                GoTo weiter2
                            End If


                        Next

                        PersAuswahlTab.Rows.Add(PersTab.Rows(i).ItemArray)
                        AktualisierenPersAuswahl()


                        ' Stops the whole scan after the first person is added.
                        GoTo ausgleich2
                    Else
                        strUeNr = PersTab.Rows(i).Item(0)
                        GruppenMitgliederAuswaehlen(strUeNr)


                    End If

                End If

weiter2:
            Catch ex As Exception

            End Try
        Next
ausgleich2:

    End Sub

    ''' <summary>
    ''' Adds every "Falsch" row whose column 3 equals strUeNr and recurses into member groups;
    ''' unlike btnRein_Click it never stops early.
    ''' </summary>
    Private Sub GruppenMitgliederAuswaehlen(ByVal strUeNr As String)
        Dim i As Integer
        Dim j As Integer
        Dim strNeueUeNr As String


        For i = 0 To PersTab.Rows.Count - 1
            Try


                If PersTab.Rows(i).Item(3) = strUeNr Then
                    If PersTab.Rows(i).Item(4) = "Falsch" Then

                        For j = 0 To PersAuswahlTab.Rows.Count - 1
                            If (LTrim(PersTab.Rows(i).Item(2) & " " & PersTab.Rows(i).Item(1))) = (LTrim(PersAuswahlTab.Rows(j).Item(2) & " " & PersAuswahlTab.Rows(j).Item(1))) Then
                                GoTo weiter3
                            End If
                        Next
                        PersAuswahlTab.Rows.Add(PersTab.Rows(i).ItemArray)
                        AktualisierenPersAuswahl()
                    Else
                        strNeueUeNr = PersTab.Rows(i).Item(0)
                        GruppenMitgliederAuswaehlen(strNeueUeNr)
                    End If

weiter3:
                End If

            Catch ex As Exception

            End Try
        Next
    End Sub

    Private Sub btnraus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRaus.Click
        ' With no selection SelectedItem is Nothing, which compares equal to "" here, so nothing
        ' is removed.
        If lstPers2.SelectedItem <> "" Then
            PersAuswahlTab.Rows.Remove(PersAuswahlTab.Rows(lstPers2.SelectedIndex))
            AktualisierenPersAuswahl()
        End If
    End Sub
    Private Sub AktualisierenPersAuswahl()
        Dim i As Integer

        lstPers2.Items.Clear()
        For i = 0 To PersAuswahlTab.Rows.Count - 1

            lstPers2.Items.Add(PersAuswahlTab.Rows(i).Item(2) & " " & PersAuswahlTab.Rows(i).Item(1))

        Next

    End Sub
    Public Sub Aktualisieren()
        Dim i As Integer
        ' j is the index of the last root node added, so the recursive call attaches to that node;
        ' roots at rows 0 and 3 give j = 0, then 1.
        Dim j As Integer = -1
        Dim strName As String
        Dim strUeNr As String

        trvPers1.Nodes.Clear()
        For i = 0 To PersTab.Rows.Count - 1

            If PersTab.Rows(i).Item(3) = "P0" Then


                If PersTab.Rows(i).Item(4) <> "Wahr" Then

                    strName = PersTab.Rows(i).Item(2) & " " & PersTab.Rows(i).Item(1)
                    trvPers1.Nodes.Add(strName)
                    j = j + 1
                Else
                    strName = PersTab.Rows(i).Item(1)
                    trvPers1.Nodes.Add(strName)
                    strUeNr = PersTab.Rows(i).Item(0)
                    j = j + 1
                    EbeneHinzufuegen(strUeNr, trvPers1.Nodes(j))
                End If
            End If


        Next


    End Sub
    Public Sub EbeneHinzufuegen(ByVal strUeNr As String, ByVal tn As TreeNode)
        Dim i As Integer
        ' j counts children added to tn, so tn.Nodes(j) is the group node just created.
        Dim j As Integer = -1
        Dim strUeNrName As String
        Dim strNeueUeNr As String
        For i = 0 To PersTab.Rows.Count - 1

            If PersTab.Rows(i).Item(3) = strUeNr Then
                If PersTab.Rows(i).Item(4) <> "Wahr" Then
                    strUeNrName = PersTab.Rows(i).Item(2) & " " & PersTab.Rows(i).Item(1)
                    tn.Nodes.Add(strUeNrName)
                    j = j + 1

                Else
                    strUeNrName = PersTab.Rows(i).Item(1)
                    tn.Nodes.Add(strUeNrName)
                    strNeueUeNr = PersTab.Rows(i).Item(0)
                    j = j + 1
                    EbeneHinzufuegen(strNeueUeNr, tn.Nodes(j))

                End If
            End If
        Next


    End Sub
    Public Sub EingabenLoeschen()
        ' Clears the selection and list but leaves the tree as it is.
        PersTab = frmHaupt.StammPersTab
        PersAuswahlTab.Clear()
        AktualisierenPersAuswahl()

    End Sub
End Class

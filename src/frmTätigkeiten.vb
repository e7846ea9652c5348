' Lets the user build a selection of activities from a master table shown as a tree, as one step
' in a chain of forms reached through frmHaupt. On load the form takes frmHaupt.StammTätigTab,
' gives the public TätigAuswahlTab four columns and fills the tree. Each row's column 2 names its
' parent by column 0, with StdT0 marking the top level, and column 3 says whether the row is a
' group. Adding a leaf copies its row into TätigAuswahlTab, adding a group copies its descendants
' marked Falsch, and after each change the list box is rebuilt from TätigAuswahlTab so its indexes
' match the table rows.
Imports System.Data.OleDb
Public Class frmTätigkeiten
    Dim TätigTab As DataTable
    ''' <summary>
    ''' Holds the chosen master rows; the form is only hidden here, never closed, so the selection
    ''' stays while moving between steps.
    ''' </summary>
    Public TätigAuswahlTab As New DataTable

    Private Sub btnWeiter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnWeiter.Click
        ' Hiding keeps this form's tree and selection intact for when it is shown again.
        frmHaupt.frmZeitDatErl.Visible = True
        Me.Hide()
    End Sub

    Private Sub btnZurück_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnZurück.Click
        frmHaupt.frmStandorte.Visible = True
        Me.Hide()
    End Sub

    Private Sub btnAbbrech_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAbbrech.Click
        frmHaupt.FensterZurücksetzen()
        frmHaupt.Visible = True
        Me.Hide()
    End Sub

    Private Sub frmTätigkeiten_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TätigTab = frmHaupt.StammTätigTab
        ' Four untyped columns receive the ItemArray of master rows; only column 1, the name, is
        ' shown in the list.
        TätigAuswahlTab.Columns.Add()
        TätigAuswahlTab.Columns.Add()
        TätigAuswahlTab.Columns.Add()
        TätigAuswahlTab.Columns.Add()
        Aktualisieren()
    End Sub

    Private Sub btnRein_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRein.Click
        Dim intTäZ As Integer
        Dim intTäSp As Integer
        Dim strUeNr As String
        Dim bolGefunden As Boolean
        Dim e1 As Exception
    
        For intTäZ = 0 To TätigTab.Rows.Count - 1
            Try
                ' TreeNode.ToString yields "TreeNode: " plus the text, so Mid from position 11
                ' leaves the node's name, matched against column 1; with no node selected this
                ' throws and the Catch skips the row, so nothing is added.
                If LTrim(Mid(trvTätig1.SelectedNode.ToString, 11)) = LTrim(TätigTab.Rows(intTäZ).Item(1)) Then
                    If TätigTab.Rows(intTäZ).Item(3) = "Falsch" Then
                        bolGefunden = False
                        ' Names are compared after LTrim, so an entry already selected is not
                        ' added twice.
                        For intTäSp = 0 To TätigAuswahlTab.Rows.Count - 1
                            If LTrim(TätigTab.Rows(intTäZ).Item(1)) = LTrim(TätigAuswahlTab.Rows(intTäSp).Item(1)) Then
                                bolGefunden = True
                                Exit For
                            End If
                        Next

                        If bolGefunden = True Then
                            ' A duplicate skips only this row; scanning goes on in case another
                            ' master row has the same name.
                            Continue For
                        End If

                        TätigAuswahlTab.Rows.Add(TätigTab.Rows(intTäZ).ItemArray)
                        AktualisierenTätigAuswahl()
                        ' Stops at the first matching leaf that gets added.
                        Exit For
                    Else
                        ' Any flag other than Falsch treats the row as a group and adds its
                        ' members by its number in column 0.
                        strUeNr = TätigTab.Rows(intTäZ).Item(0)
                        GruppenMitgliederAuswaehlen(strUeNr)
                    End If
                End If
            Catch e1
            End Try
        Next

    End Sub

    ''' <summary>
    ''' Walks the rows whose parent number equals strUeNr, adding each new leaf and recursing into
    ''' each subgroup; e.g. group A holding leaf x and group B with leaf y adds both x and y.
    ''' </summary>
    Private Sub GruppenMitgliederAuswaehlen(ByVal strUeNr As String)
        Dim intTäZ As Integer
        Dim strUeUeNr As String
        Dim intTäSp As Integer
        Dim bolGefunden As Boolean
        Dim e1 As Exception

        For intTäZ = 0 To TätigTab.Rows.Count - 1
            Try
                If TätigTab.Rows(intTäZ).Item(2) = strUeNr Then
                    If TätigTab.Rows(intTäZ).Item(3) = "Falsch" Then
                        bolGefunden = False
                        For intTäSp = 0 To TätigAuswahlTab.Rows.Count - 1
                            If LTrim(TätigTab.Rows(intTäZ).Item(1)) = LTrim(TätigAuswahlTab.Rows(intTäSp).Item(1)) Then
                                bolGefunden = True
                                Exit For
                            End If
                        Next

                        If bolGefunden = True Then
                            Continue For
                        End If

                        TätigAuswahlTab.Rows.Add(TätigTab.Rows(intTäZ).ItemArray)
                        AktualisierenTätigAuswahl()
                    Else
                        strUeUeNr = TätigTab.Rows(intTäZ).Item(0)
                        GruppenMitgliederAuswaehlen(strUeUeNr)
                    End If
                End If
            Catch e1
            End Try
        Next

    End Sub

    Private Sub btnraus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRaus.Click
        ' With nothing selected SelectedItem is Nothing, which VB compares equal to an empty
        ' string, so nothing is removed.
        If lstTätig2.SelectedItem <> "" Then
            ' SelectedIndex addresses the table row directly because the list is rebuilt from the
            ' table in row order.
            TätigAuswahlTab.Rows.Remove(TätigAuswahlTab.Rows(Me.lstTätig2.SelectedIndex))
            AktualisierenTätigAuswahl()
        End If

    End Sub

    Private Sub AktualisierenTätigAuswahl()
        Dim intTäZ As Integer

        lstTätig2.Items.Clear()

        For intTäZ = 0 To TätigAuswahlTab.Rows.Count - 1
            lstTätig2.Items.Add(TätigAuswahlTab.Rows(intTäZ).Item(1))
        Next

    End Sub

    ''' <summary>
    ''' Fills the tree from rows whose parent is StdT0, in row order; rows flagged Wahr get their
    ''' children through EbeneHinzufuegen, all others become plain nodes.
    ''' </summary>
    Sub Aktualisieren()
        Dim intTäZ As Integer
        Dim strName As String
        Dim strUeNr As String
        Dim intNeueKnoten As Integer
        ' The counter starts at -1 and rises with each add, so after the third node it is 2, the
        ' index of the node just added, which holds because the tree was cleared first.
        intNeueKnoten = -1

        trvTätig1.Nodes.Clear()

        For intTäZ = 0 To TätigTab.Rows.Count - 1
            If TätigTab.Rows(intTäZ).Item(2) = "StdT0" Then
                If TätigTab.Rows(intTäZ).Item(3) <> "Wahr" Then
                    strName = TätigTab.Rows(intTäZ).Item(1)
                    trvTätig1.Nodes.Add(strName)
                    intNeueKnoten = intNeueKnoten + 1
                Else
                    strName = TätigTab.Rows(intTäZ).Item(1)
                    trvTätig1.Nodes.Add(strName)
                    strUeNr = TätigTab.Rows(intTäZ).Item(0)
                    intNeueKnoten = intNeueKnoten + 1
                    EbeneHinzufuegen(strUeNr, trvTätig1.Nodes(intNeueKnoten))
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Adds the rows whose parent is strUeNr below tn and recurses for rows flagged Wahr; the same
    ''' counter indexes the new child because tn starts with no children.
    ''' </summary>
    Sub EbeneHinzufuegen(ByVal strUeNr As String, ByVal tn As TreeNode)
        Dim intTäZ As Integer
        Dim strName As String
        Dim strNeueUeNr As String
        Dim intNeueKnoten As Integer
        intNeueKnoten = -1

        For intTäZ = 0 To TätigTab.Rows.Count - 1
            If TätigTab.Rows(intTäZ).Item(2) = strUeNr Then
                If TätigTab.Rows(intTäZ).Item(3) <> "Wahr" Then
                    strName = TätigTab.Rows(intTäZ).Item(1)
                    tn.Nodes.Add(strName)
                    intNeueKnoten = intNeueKnoten + 1
                Else
                    strName = TätigTab.Rows(intTäZ).Item(1)
                    tn.Nodes.Add(strName)
                    strNeueUeNr = TätigTab.Rows(intTäZ).Item(0)
                    intNeueKnoten = intNeueKnoten + 1
                    EbeneHinzufuegen(strNeueUeNr, tn.Nodes(intNeueKnoten))
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Takes the master table again and empties the selection and its list; the tree is not rebuilt
    ''' here.
    ''' </summary>
    Sub Reset()
        TätigTab = frmHaupt.StammTätigTab
        TätigAuswahlTab.Clear()
        AktualisierenTätigAuswahl()
    End Sub

End Class

''' <summary>
''' Keeps an ordered list of clsTeilArbeitsgang records in an array whose entries run from 1 to the
''' count, with slot 0 left empty, and exposes their fields by index. Add appends a blank record and
''' returns its index, which callers then pass to the per-field indexed properties or to the default
''' Wert property with a column number. Removal takes two steps: Delete and DeleteCancel only set or
''' clear a flag, and Update then drops the flagged records and renumbers the ArbeitsgangID of the
''' ones kept.
''' </summary>
Public Class clsArbeitsgaenge

    ''' <summary>
    ''' Live records sit at indices 1 to intAnzahl, and the upper bound always equals intAnzahl
    ''' after Add, Clear or Update.
    ''' </summary>
    Private AG() As clsTeilArbeitsgang
    ''' <summary>
    ''' Scratch array used only inside Update to gather the kept records.
    ''' </summary>
    Private AGTemp() As clsTeilArbeitsgang
    Private intAnzahl As Integer

    Public Sub New()
        intAnzahl = 0
    End Sub

    'PUBLIC PROPERTIES

    Property AnzahlTeilArbeitsgaenge() As Integer
        Get
            Return intAnzahl
        End Get
        Set(ByVal Value As Integer)
        End Set
    End Property

    'PUBLIC FUNCTIONS

    Public Function Add() As Integer

        ' The count is raised first so that it doubles as the new upper bound and the returned
        ' index, e.g. a list of 2 grows to AG(0..3) and Add returns 3.
        intAnzahl = intAnzahl + 1
        ReDim Preserve AG(intAnzahl)
        AG(intAnzahl) = New clsTeilArbeitsgang()
        Add = intAnzahl

    End Function

    Public Sub Clear()

        ' Leaves a single empty slot 0, so the loops that start at 1 in DeleteCancel and Update
        ' find nothing to do.
        intAnzahl = 0
        ReDim AG(0)

    End Sub

    Public Sub Delete(ByVal intID As Integer)

        ' Only marks the record, so Update must run before it leaves the array.
        AG(intID).Geloescht = True

    End Sub

    Public Sub DeleteCancel()

        Dim i As Integer
        ' Clears every flag set since the last Update.
        For i = 1 To AG.GetUpperBound(0)
            AG(i).Geloescht = False
        Next i

    End Sub

    Public Sub Update()

        Dim i As Integer
        Dim intTemp As Integer
        Dim intAnzahlTemp As Integer
        Dim intNeueID As Integer

        ' intTemp remembers the last deleted ID seen, and intNeueID counts the distinct deleted
        ' IDs met so far.
        intTemp = 0
        intNeueID = 0
        For i = 1 To AG.GetUpperBound(0)
            If Not AG(i).Geloescht Then
                intAnzahlTemp = intAnzahlTemp + 1
                ReDim Preserve AGTemp(intAnzahlTemp)
                AGTemp(intAnzahlTemp) = AG(i)
                ' Each kept record's ID drops by the number of deleted IDs before it: with IDs
                ' 1,2,2,3 and both 2s deleted, the 3 becomes 2.
                AGTemp(intAnzahlTemp).ArbeitsgangID = AGTemp(intAnzahlTemp).ArbeitsgangID - intNeueID
            Else
                ' Deleted records that share an ID and sit next to each other count only once.
                If Not intTemp = AG(i).ArbeitsgangID Then
                    intNeueID = intNeueID + 1
                    intTemp = AG(i).ArbeitsgangID
                End If
            End If
        Next i
        intAnzahl = intAnzahlTemp
        ' The kept objects are the same references as before, so their lowered IDs persist.
        AG = AGTemp
        ReDim AGTemp(0)

    End Sub

    'PUBLIC PROPERTIES OF SINGLE ARBEITSGANG

    Default Property Wert(ByVal intID As Integer, ByVal intStelle As Integer) As String
        Get
            ' Columns 0 to 7 map to fields, and any other column gives an empty string.
            Select Case intStelle
                Case 0
                    Return AG(intID).Kultur
                Case 1
                    Return AG(intID).Standort
                Case 2
                    Return AG(intID).Personal
                Case 3
                    Return AG(intID).Taetigkeit
                Case 4
                    Return AG(intID).Datum
                Case 5
                    Return AG(intID).Dauer
                Case 6
                    Return AG(intID).Erlaeuterung
                Case 7
                    ' The Long ID is turned into text implicitly.
                    Return AG(intID).ArbeitsgangID
                Case Else
                    Return ""
            End Select
        End Get
        Set(ByVal Value As String)
        End Set
    End Property

    Property ArbeitsgangID(ByVal intID As Integer) As Long
        Get
            Return AG(intID).ArbeitsgangID
        End Get
        Set(ByVal Value As Long)
            AG(intID).ArbeitsgangID = Value
        End Set
    End Property

    Property Kultur(ByVal intID As Integer) As String
        Get
            Return AG(intID).Kultur
        End Get
        Set(ByVal Value As String)
            AG(intID).Kultur = Value
        End Set
    End Property

    Property Standort(ByVal intID As Integer) As String
        Get
            Return AG(intID).Standort
        End Get
        Set(ByVal Value As String)
            AG(intID).Standort = Value
        End Set
    End Property

    Property Personal(ByVal intID As Integer) As String
        Get
            Return AG(intID).Personal
        End Get
        Set(ByVal Value As String)
            AG(intID).Personal = Value
        End Set
    End Property

    Property Taetigkeit(ByVal intID As Integer) As String
        Get
            Return AG(intID).Taetigkeit
        End Get
        Set(ByVal Value As String)
            AG(intID).Taetigkeit = Value
        End Set
    End Property

    Property Datum(ByVal intID As Integer) As String
        Get
            Return AG(intID).Datum
        End Get
        Set(ByVal Value As String)
            AG(intID).Datum = Value
        End Set
    End Property

    Property Dauer(ByVal intID As Integer) As String
        Get
            Return AG(intID).Dauer
        End Get
        Set(ByVal Value As String)
            AG(intID).Dauer = Value
        End Set
    End Property

    Property Erlaeuterung(ByVal intID As Integer) As String
        Get
            Return AG(intID).Erlaeuterung
        End Get
        Set(ByVal Value As String)
            AG(intID).Erlaeuterung = Value
        End Set
    End Property

End Class

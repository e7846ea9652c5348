''' <summary>
''' Holds one record's text fields, a numeric ArbeitsgangID and a deletion flag as plain get/set
''' properties, with no checks on the values stored. clsArbeitsgaenge creates these records, reads
''' the flag in its Update and lowers the ID there when earlier records are removed.
''' </summary>
Public Class clsTeilArbeitsgang

    ''' <summary>
    ''' Not set in the constructor, so a new record has ID 0 until a caller assigns one.
    ''' </summary>
    Private lngArbeitsgangID As Long
    ''' <summary>
    ''' Set by clsArbeitsgaenge.Delete and read by its Update to decide whether the record is kept.
    ''' </summary>
    Private blnGeloescht As Boolean
    Private strKultur As String
    Private strStandort As String
    Private strPersonal As String
    Private strTaetigkeit As String
    Private strDatum As String
    Private strDauer As String
    Private strErlaeuterung As String

    Public Sub New()
        ' Every text field starts as an empty string rather than Nothing, so a new record read
        ' through Wert returns empty text.
        blnGeloescht = False
        strKultur = ""
        strStandort = ""
        strPersonal = ""
        strTaetigkeit = ""
        strDatum = ""
        strDauer = ""
        strErlaeuterung = ""
    End Sub


    'PUBLIC PROPERTIES

    Public Property ArbeitsgangID() As Long
        Get
            Return lngArbeitsgangID
        End Get
        Set(ByVal Value As Long)
            ' clsArbeitsgaenge.Update writes here to shift the ID down after removals.
            lngArbeitsgangID = Value
        End Set
    End Property

    Public Property Geloescht() As Boolean
        Get
            Return blnGeloescht
        End Get
        Set(ByVal Value As Boolean)
            ' Storing True does not remove the record by itself, since only the owning list's
            ' Update drops flagged records.
            blnGeloescht = Value
        End Set
    End Property

    Public Property Kultur() As String
        Get
            Return strKultur
        End Get
        Set(ByVal Value As String)
            strKultur = Value
        End Set
    End Property

    Public Property Standort() As String
        Get
            Return strStandort
        End Get
        Set(ByVal Value As String)
            strStandort = Value
        End Set
    End Property

    Public Property Personal() As String
        Get
            Return strPersonal
        End Get
        Set(ByVal Value As String)
            strPersonal = Value
        End Set
    End Property

    Public Property Taetigkeit() As String
        Get
            Return strTaetigkeit
        End Get
        Set(ByVal Value As String)
            strTaetigkeit = Value
        End Set
    End Property

    Public Property Datum() As String
        Get
            Return strDatum
        End Get
        Set(ByVal Value As String)
            ' Date and duration are kept as free text and are not parsed here.
            strDatum = Value
        End Set
    End Property

    Public Property Dauer() As String
        Get
            Return strDauer
        End Get
        Set(ByVal Value As String)
            strDauer = Value
        End Set
    End Property

    Public Property Erlaeuterung() As String
        Get
            Return strErlaeuterung
        End Get
        Set(ByVal Value As String)
            strErlaeuterung = Value
        End Set
    End Property

End Class

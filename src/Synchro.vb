''' <summary>
''' Loads master data and recorded work from '#'-delimited text files in the BeTaMobil folder into
''' DataTables held in public fields, and writes the work back to disk. StammEinlesen reads
''' SyncStamm.dat. Its first line becomes frmHaupt.Modus, and the remaining lines are grouped under
''' the headers Personal, Kulturen, Standorte and Taetigkeiten into four tables; with reset on, four
''' forms are then reset. ArbeitenEinlesen fills the work table from SyncArbeiten.dat, and
''' ArbeitenSpeichern rewrites that file from a clsArbeitsgaenge with eight fields per line, the
''' same count of columns the reader creates. Reading clears and refills the table objects in place,
''' so a caller holding a table from a property sees later reloads; ArbeitenÜbergeben swaps in a
''' caller's table for the next read to fill.
''' </summary>
Public Class Synchro
    Public StammPersTabTemp As New DataTable
    Public StammKultTabTemp As New DataTable
    Public StammStandTabTemp As New DataTable
    Public StammTätigTabTemp As New DataTable
    Public StammArbeitenTabTemp As New DataTable

    ''' <summary>
    ''' Declared without a type, so it returns Object; callers get the same DataTable object that
    ''' StammEinlesenCode clears and refills.
    ''' </summary>
    Public ReadOnly Property Personal()
        Get
            Return StammPersTabTemp
        End Get
    End Property
    Public ReadOnly Property Kulturen()
        Get
            Return StammKultTabTemp
        End Get
    End Property
    Public ReadOnly Property Standorte()
        Get
            Return StammStandTabTemp
        End Get
    End Property
    Public ReadOnly Property Tätigkeiten()
        Get
            Return StammTätigTabTemp
        End Get
    End Property
    Public ReadOnly Property ArbeitenAbr()
        Get
            Return StammArbeitenTabTemp
        End Get
    End Property
    ''' <summary>
    ''' Replaces the reference rather than copying rows, so the next ArbeitenEinlesenCode clears and
    ''' fills the caller's table; if that table already has columns, none are added.
    ''' </summary>
    Public Sub ArbeitenÜbergeben(ByVal tabelle As DataTable)
        StammArbeitenTabTemp = tabelle
    End Sub
    ''' <summary>
    ''' Any exception from reading yields False, including a missing file or a line with more fields
    ''' than columns. Rows added before the failure stay, and the forms are not reset.
    ''' </summary>
    Public Function StammEinlesen(Optional ByVal blnReset As Boolean = True) As Boolean
        Try
            StammEinlesenCode(blnReset)
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Sub StammEinlesenCode(Optional ByVal blnReset As Boolean = True)
        Dim i As Integer
        Dim P As Integer = 0
        Dim K As Integer = 0
        Dim S As Integer = 0
        Dim T1 As Integer = 0
        Dim Stammkategorie As String = ""
        Dim blnFirst As Boolean = True
        Dim blnKat As Boolean = False
        Dim position As Integer
        Dim Zeichen As String
        Dim Zeichenzaehler As Integer
        ' Encoding.Default is the system ANSI code page, while SyncArbeiten.dat is written and
        ' read as UTF-8 by File.AppendText and File.OpenText.
        Using Textdatei As New System.IO.StreamReader("\My Documents\BeTaMobil\SyncStamm.dat", System.Text.Encoding.Default)

            'Tabelle leeren:
            StammPersTabTemp.Clear()
            StammKultTabTemp.Clear()
            StammStandTabTemp.Clear()
            StammTätigTabTemp.Clear()
            ' Clear removes rows but keeps columns, so columns are only added on the first load:
            ' five for Personal and four for each other table. A line with more '#'-ended fields
            ' than its table has columns throws.
            If StammPersTabTemp.Columns.Count = 0 Then
                StammPersTabTemp.Columns.Add()
                StammPersTabTemp.Columns.Add()
                StammPersTabTemp.Columns.Add()
                StammPersTabTemp.Columns.Add()
                StammPersTabTemp.Columns.Add()
            End If

            If StammKultTabTemp.Columns.Count = 0 Then
                StammKultTabTemp.Columns.Add()
                StammKultTabTemp.Columns.Add()
                StammKultTabTemp.Columns.Add()
                StammKultTabTemp.Columns.Add()
            End If

            If StammStandTabTemp.Columns.Count = 0 Then
                StammStandTabTemp.Columns.Add()
                StammStandTabTemp.Columns.Add()
                StammStandTabTemp.Columns.Add()
                StammStandTabTemp.Columns.Add()
            End If

            If StammTätigTabTemp.Columns.Count = 0 Then
                StammTätigTabTemp.Columns.Add()
                StammTätigTabTemp.Columns.Add()
                StammTätigTabTemp.Columns.Add()
                StammTätigTabTemp.Columns.Add()
            End If

            ' Lines after the mode line but before the first category header are skipped, because
            ' Stammkategorie is still empty.
            Do While Textdatei.Peek <> -1
                Dim Line As String = Textdatei.ReadLine
                Select Case Line
                    Case "Personal"
                        Stammkategorie = Line
                        blnKat = True
                    Case "Kulturen"
                        Stammkategorie = Line
                        blnKat = True
                    Case "Standorte"
                        Stammkategorie = Line
                        blnKat = True
                    Case "Taetigkeiten"
                        Stammkategorie = Line
                        blnKat = True
                    Case Else
                        blnKat = False
                End Select
                ' The first line is taken as the mode. It still reaches the parse check below, but
                ' with no category set it adds no row; if it is itself a header name, it also
                ' starts that category.
                If blnFirst = True Then
                    frmHaupt.Modus = Line
                    blnFirst = False
                End If
                If blnFirst = False And blnKat = False Then
                    '****************************************************
                    'Zeile in einzelne Werte aufsplitten:
                    '****************************************************

                    If Stammkategorie = "Personal" Then
                        ' P, K, S and T1 count the rows added to each table since this load
                        ' cleared it, so each equals the index of the row just added. An empty
                        ' line still adds a row with no values set.
                        StammPersTabTemp.Rows.Add()
                        position = 0
                        Zeichenzaehler = 0
                        For i = 1 To Len(Line)
                            Zeichenzaehler += 1
                            Zeichen = Mid(Line, i, 1)
                            'alles bis zu einem Hashtag auslesen:
                            If Zeichen = "#" Then
                                'hier noch überprüfen ob doppeltes Hashtag:
                                If i = 1 OrElse Not Mid(Line, i - 1, 1) = "#" Then
                                    ' Fields end at each "#"; text after the last "#" is dropped.
                                    ' Example: "12#Meier##" gives "12", "Meier", "".
                                    ' Zeichenzaehler counts the characters since the previous "#",
                                    ' including the "#" itself.
                                    StammPersTabTemp.Rows(P)(position) = Mid(Line, i - (Zeichenzaehler - 1), Zeichenzaehler - 1)
                                    position += 1
                                    Zeichenzaehler = 0
                                Else
                                    StammPersTabTemp.Rows(P)(position) = ""
                                    position += 1
                                    Zeichenzaehler = 0
                                End If
                            End If
                        Next
                        P += 1
                    End If
                    If Stammkategorie = "Kulturen" Then
                        ' Same field split as for Personal, here into four columns.
                        StammKultTabTemp.Rows.Add()
                        position = 0
                        Zeichenzaehler = 0
                        For i = 1 To Len(Line)
                            Zeichenzaehler += 1
                            Zeichen = Mid(Line, i, 1)
                            'alles bis zu einem Hashtag auslesen:
                            If Zeichen = "#" Then
                                If i = 1 OrElse Not Mid(Line, i - 1, 1) = "#" Then
                                    StammKultTabTemp.Rows(K)(position) = Mid(Line, i - (Zeichenzaehler - 1), Zeichenzaehler - 1)
                                    position += 1
                                    Zeichenzaehler = 0
                                Else
                                    StammKultTabTemp.Rows(K)(position) = ""
                                    position += 1
                                    Zeichenzaehler = 0
                                End If


                            End If
                        Next
                        K += 1
                    End If
                    If Stammkategorie = "Standorte" Then
                        StammStandTabTemp.Rows.Add()
                        position = 0
                        Zeichenzaehler = 0
                        For i = 1 To Len(Line)
                            Zeichenzaehler += 1
                            Zeichen = Mid(Line, i, 1)
                            'alles bis zu einem Hashtag auslesen:
                            If Zeichen = "#" Then
                                If i = 1 OrElse Not Mid(Line, i - 1, 1) = "#" Then
                                    StammStandTabTemp.Rows(S)(position) = Mid(Line, i - (Zeichenzaehler - 1), Zeichenzaehler - 1)
                                    position += 1
                                    Zeichenzaehler = 0
                                Else
                                    StammStandTabTemp.Rows(S)(position) = ""
                                    position += 1
                                    Zeichenzaehler = 0
                                End If


                            End If
                        Next
                        S += 1
                    End If
                    If Stammkategorie = "Taetigkeiten" Then
                        StammTätigTabTemp.Rows.Add()
                        position = 0
                        Zeichenzaehler = 0
                        For i = 1 To Len(Line)
                            Zeichenzaehler += 1
                            Zeichen = Mid(Line, i, 1)
                            'alles bis zu einem Hashtag auslesen:
                            If Zeichen = "#" Then
                                If i = 1 OrElse Not Mid(Line, i - 1, 1) = "#" Then
                                    StammTätigTabTemp.Rows(T1)(position) = Mid(Line, i - (Zeichenzaehler - 1), Zeichenzaehler - 1)
                                    position += 1
                                    Zeichenzaehler = 0
                                Else
                                    StammTätigTabTemp.Rows(T1)(position) = ""
                                    position += 1
                                    Zeichenzaehler = 0
                                End If


                            End If
                        Next
                        T1 += 1
                    End If
                End If
                blnKat = False
            Loop
            ' The forms are reset only after the whole file was read without an exception.
            If blnReset Then
                frmPersonal.EingabenLoeschen()
                frmKulturen.Reset()
                frmStandorte.Reset()
                frmTätigkeiten.Reset()
            End If
        End Using
    End Sub
    ''' <summary>
    ''' Returns False on any exception but a missing file, which means no work is saved yet. Rows
    ''' read before the error stay in the table.
    ''' </summary>
    Public Function ArbeitenEinlesen() As Boolean
        Try
            ArbeitenEinlesenCode()
            Return True
        Catch ex As IO.FileNotFoundException
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    Public Sub ArbeitenEinlesenCode()
        Dim i As Integer
        ' A missing file throws here, before Clear, so ArbeitenEinlesen returns True while the
        ' table keeps its previous rows.
        Using ArbeitsBearbeitungstext As System.IO.StreamReader = IO.File.OpenText("\My Documents\BeTaMobil\SyncArbeiten.dat")
            Dim Arbeitzeile As String
            Dim Arbeitzaehler As Integer = 0
            Dim Zeichen As String
            Dim position As Integer
            ' P starts at -1 and is raised before each Rows.Add, so it always indexes the row just
            ' appended; every line, even an empty one, adds a row.
            Dim P As Integer = -1
            StammArbeitenTabTemp.Clear()
            If StammArbeitenTabTemp.Columns.Count = 0 Then
                StammArbeitenTabTemp.Columns.Add()
                StammArbeitenTabTemp.Columns.Add()
                StammArbeitenTabTemp.Columns.Add()
                StammArbeitenTabTemp.Columns.Add()
                StammArbeitenTabTemp.Columns.Add()
                StammArbeitenTabTemp.Columns.Add()
                StammArbeitenTabTemp.Columns.Add()
                StammArbeitenTabTemp.Columns.Add()
            End If

            Do While ArbeitsBearbeitungstext.Peek <> -1
                Arbeitzeile = ArbeitsBearbeitungstext.ReadLine
                position = 0
                P += 1
                StammArbeitenTabTemp.Rows.Add()
                For i = 1 To Len(Arbeitzeile)
                    ' Arbeitzaehler is reset only at a '#', not at each new line; lines written by
                    ' ArbeitenSpeichern end in '#', so each one starts at zero. Example: "A#B#"
                    ' stores "A" at i=2 and "B" at i=4, with the counter at 2 each time.
                    Arbeitzaehler += 1
                    Zeichen = Mid(Arbeitzeile, i, 1)
                    If Zeichen = "#" Then
                        ' Every "#" ends a field, so "##" stores an empty one. The counter is reset on
                        ' every "#".
                        StammArbeitenTabTemp.Rows(P).Item(position) = Mid(Arbeitzeile, i - (Arbeitzaehler - 1), Arbeitzaehler - 1)
                        position += 1
                        Arbeitzaehler = 0
                    End If

                Next i
            Loop
        End Using

    End Sub

    Public Sub ArbeitenSpeichern(ByVal AG As clsArbeitsgaenge)
        ' File.Delete does not throw when the file is absent, so the first save works; AppendText
        ' then creates the file fresh.
        System.IO.File.Delete("\My Documents\BeTaMobil\SyncArbeiten.dat") 'löschen
        Dim i, k As Integer
        Dim ArbeitsgangText As String = ""
        Dim SaveArbeitsgaengeTxt As System.IO.StreamWriter = System.IO.File.AppendText("\My Documents\BeTaMobil\SyncArbeiten.dat")
        ' AG is indexed from 1 up to AnzahlTeilArbeitsgaenge, one file line per item; a count of
        ' zero or less leaves an empty file.
        For i = 1 To AG.AnzahlTeilArbeitsgaenge
            ArbeitsgangText = ""
            ' Eight fields, each followed by '#', match the eight columns ArbeitenEinlesenCode
            ' creates; a value containing '#' is read back as extra fields.
            For k = 0 To 7
                ArbeitsgangText &= AG(i, k) & "#"

            Next k
            SaveArbeitsgaengeTxt.WriteLine(ArbeitsgangText)
        Next i
        SaveArbeitsgaengeTxt.Close()
    End Sub
    ''' <summary>
    ''' Removes rows only; the columns stay, so a later StammEinlesenCode skips adding them.
    ''' </summary>
    Public Sub StLöschen()
        StammPersTabTemp.Clear()
        StammKultTabTemp.Clear()
        StammStandTabTemp.Clear()
        StammTätigTabTemp.Clear()
    End Sub
    ''' <summary>
    ''' Clears the current work table, which after ArbeitenÜbergeben is the caller's table.
    ''' </summary>
    Public Sub ArbLöschen()
        StammArbeitenTabTemp.Clear()
    End Sub
End Class

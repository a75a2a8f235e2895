' Keeps a list of clScheduling entries for zones and rooms, plus free-floating defaults that
' Valori hands back when no entry covers a date. CreaStagionale and CreaAnnuale append ready-made
' entries whose seasonal limits come from ClGlobal.prog.istanzaComune DataInizio and DataFine.
' Valori and ScheduleAttivo map any date into a reference year before matching entries.
' SostituisciCampi_Stampa uses ScheduleAttivo to fill a TX Text Control table. Save and Load
' persist through the custom WriteXml/ReadXml pair, and Clone gives either a header-only copy or a
' full binary deep copy.
Imports TERMOLOG.WordProcessor
Imports System.IO
Imports System.Xml
Imports System.Drawing
Imports TERMOLOG.Strumenti
Namespace DIAGNOSI
''' <summary>
''' Clone() binary-serializes the whole object graph, so every stored clScheduling must be
''' serializable too; if that fails, the error is skipped and Clone returns Nothing.
''' </summary>
<Serializable>
Public Class clSchedulings
    Inherits List(Of clScheduling)
    Implements ICloneable
    Implements System.Xml.Serialization.IXmlSerializable

    ''' <summary>
    ''' Each new instance gets a fresh GUID; ReadXml replaces it with the "g" attribute, and
    ''' Clone(True) copies it, so a header clone keeps the same identity.
    ''' </summary>
    Public Property GUID As String = System.Guid.NewGuid.ToString
    Public Overloads Property Name As String
    Public Overloads Property GUIDZONA As String
    Public Overloads Property GUIDLOCALE As String
    Public Overloads Property Note As String
    ''' <summary>
    ''' These defaults are what Valori returns for hours not covered by any used entry; ReadXml
    ''' overwrites them from the file.
    ''' </summary>
    Public Sub New()
        MyBase.new()
        FreeFloatingTetaH = -999
        FreeFloatingTetaC = 999
        FreeFloatingVent = 150
        FreeFloatingIGains = 400
        FreeFloatingMoisture = 0.3
        FreeFloatingInletAirTemp = 999
    End Sub

    ''' <summary>
    ''' Tries palette indices 0 to 21 in order, which is all 22 colours from getColore, and returns
    ''' the first whose RGB no entry already uses. For example, if entries use Blue and Green, the
    ''' search stops at index 2 and returns Cyan. If every colour is taken, c is left at the last
    ''' one tried, Black.
    ''' </summary>
    Public Function ProssimoColore() As Color
        'colore  di default
        Dim c As Color
        Dim trovato As Boolean

        On Error Resume Next
        For i = 0 To 21
            c = getColore(i)
            'verifica se è già stato usato
            trovato = True
            For k = 0 To Count - 1
                ' Stored colours carry alpha 100, and ToArgb includes alpha, so each stored colour
                ' is rebuilt opaque from its RGB before it is compared with the opaque palette
                ' colour.
                Dim c1 = Color.FromArgb(CInt(Me.Item(k).Colore.R), CInt(Me.Item(k).Colore.G), CInt(Me.Item(k).Colore.B))
                If c.ToArgb = c1.ToArgb Then
                    trovato = False
                    Exit For
                End If
            Next k
            If trovato Then Exit For
        Next i
        ' The result is given alpha 100 out of 255, so every colour handed out is
        ' semi-transparent, which is why the comparison above ignores alpha.
        Return Color.FromArgb(100, CInt(c.R), CInt(c.G), CInt(c.B))

    End Function

    ''' <summary>
    ''' Maps a 0-based index to a fixed colour; quale + 1 shifts it onto the 1-based case labels. An
    ''' index outside 0 to 21 matches no case, so the function returns the default Color value.
    ''' </summary>
    Public Shared Function getColore(quale As Integer) As Color
        Select Case quale + 1
            Case 1
                Return Color.Blue
            Case 2
                Return Color.Green
            Case 3
                Return Color.Cyan
            Case 4
                Return Color.Red
            Case 5
                Return Color.Magenta
            Case 6
                Return Color.Yellow
            Case 7
                Return Color.White
                'riciclo
            Case 8
                Return Color.Gray
            Case 9
                Return Color.LightBlue
            Case 10
                Return Color.LightGreen
            Case 11
                Return Color.LightCyan
            Case 12
                Return Color.LightCoral
            Case 13
                Return Color.LightGray
            Case 14
                Return Color.LightYellow
            Case 15
                Return Color.LightPink
            Case 16
                Return Color.DarkGreen
            Case 17
                Return Color.DarkCyan
            Case 18
                Return Color.DarkKhaki
            Case 19
                Return Color.DarkGray
            Case 20
                Return Color.DarkGoldenrod
            Case 21
                Return Color.DarkSalmon

            Case 22
                Return Color.Black

        End Select
    End Function


    ''' <summary>
    ''' An existing file is overwritten, and errors are passed to the caller.
    ''' </summary>
    Public Sub Save(nf As String)
        Dim sw As New StreamWriter(nf)
        Try
            ' WriteXml writes only the "schs" element and no XML declaration, so the file starts
            ' directly with that element, which Load relies on.
            Dim xmlTextWrite As New XmlTextWriter(sw)
            WriteXml(xmlTextWrite)
            xmlTextWrite.Close()
        Finally
            sw.Close()
        End Try
    End Sub
    ''' <summary>
    ''' A missing file returns silently and leaves the list as it is. Entries that are read are
    ''' added to the existing ones without clearing them first, and any error is skipped.
    ''' </summary>
    Public Sub Load(nf As String)
        On Error Resume Next
        If Not File.Exists(nf) Then Exit Sub
        Dim sr As New StreamReader(nf)
        Dim myxm As New XmlTextReader(sr)
        ' A new reader sits before the first node with an empty Name; one Read moves it to the
        ' first node. That node must be the "schs" element, otherwise ReadXml loads nothing.
        If myxm.Name = "" Then myxm.Read()
        ReadXml(myxm)
        myxm.Close()
        sr.Close()
    End Sub
    Public Overloads Property FreeFloatingTetaH As Double
    Public Overloads Property FreeFloatingTetaC As Double
    Public Overloads Property FreeFloatingVent As Double
    Public Overloads Property FreeFloatingIGains As Double
    Public Overloads Property FreeFloatingMoisture As Double
    Public Overloads Property FreeFloatingInletAirTemp As Double

    ''' <summary>
    ''' With soloProperty True, returns a new empty list carrying only the header fields, including
    ''' the same GUID. With False, returns Nothing.
    ''' </summary>
    Public Function Clone(soloProperty As Boolean) As clSchedulings
        If soloProperty Then
            Dim sc As New clSchedulings
            sc.GUID = GUID
            sc.Name = Name
            sc.GUIDZONA = GUIDZONA
            sc.GUIDLOCALE = GUIDLOCALE
            sc.Note = Note
            sc.FreeFloatingTetaH = FreeFloatingTetaH
            sc.FreeFloatingTetaC = FreeFloatingTetaC
            sc.FreeFloatingVent = FreeFloatingVent
            sc.FreeFloatingIGains = FreeFloatingIGains
            sc.FreeFloatingMoisture = FreeFloatingMoisture
            sc.FreeFloatingInletAirTemp = FreeFloatingInletAirTemp

            Return sc
        Else
            Return Nothing


        End If
    End Function


    ''' <summary>
    ''' Performs a deep copy by serializing to memory and deserializing back, so the entries are
    ''' copied as well.
    ''' </summary>
    Public Function Clone() As Object Implements ICloneable.Clone
        On Error Resume Next
        Dim memStream As New MemoryStream()
        Dim binaryFormatter As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter()
        binaryFormatter.Serialize(memStream, Me)
        memStream.Seek(0, SeekOrigin.Begin)
        Dim objectCopy As clSchedulings = CType(binaryFormatter.Deserialize(memStream), clSchedulings)
        memStream.Close()
        Return objectCopy
    End Function
    ''' <summary>
    ''' Matches only zone-level entries, those whose GUIDLOCALE is empty; room entries in the same
    ''' zone are excluded. FindLocale, by contrast, matches on the room alone and ignores the zone.
    ''' </summary>
    Public Function FindZona(guidZONA As String) As List(Of clScheduling)
        Return Me.Where(Function(x) (x.GUIDZONA = guidZONA And x.GUIDLOCALE = "")).ToList
    End Function
    Public Function FindLocale(guidLOCALE As String) As List(Of clScheduling)
        Return Me.Where(Function(x) (x.GUIDLOCALE = guidLOCALE)).ToList
    End Function
    ''' <summary>
    ''' Builds a separate list first, so removal by GUID never changes the collection being
    ''' enumerated. Entries with a nonzero IdSerramento count as True and are kept. The result is
    ''' True whenever any zone entry matched, even if all of them were skipped.
    ''' </summary>
    Public Function RemoveZona(guidZONA As String) As Boolean
        On Error Resume Next
        Dim s = FindZona(guidZONA)
        If s.Count = 0 Then Return False
        For Each sa In s
            If sa.IdSerramento Then Continue For
            If guidZONA = "" AndAlso sa.IdSerramento = 0 Then
                Remove(sa.GUID)
            Else
                Remove(sa.GUID)
            End If
        Next
        Return True
    End Function
    ''' <summary>
    ''' Same rules as RemoveZona, applied to the entries that FindLocale returns for the room.
    ''' </summary>
    Public Function RemoveLocale(guidLOCALE As String) As Boolean
        On Error Resume Next
        Dim s = FindLocale(guidLOCALE)
        If s.Count = 0 Then Return False
        For Each sa In s
            If sa.IdSerramento Then Continue For 'finestra
            If guidLOCALE = "" AndAlso sa.IdSerramento = 0 Then
                Remove(sa.GUID)
            Else
                Remove(sa.GUID)
            End If
        Next
        Return True
    End Function
    ''' <summary>
    ''' Linear scan that returns the first entry with that GUID, or Nothing.
    ''' </summary>
    Public Function Find(guid As String) As clScheduling
        For i = 0 To Count - 1
            If Item(i).GUID = guid Then Return Item(i)
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' Removes only the first match and returns straight away, because RemoveAt shifts the later
    ''' indices.
    ''' </summary>
    Public Overloads Function Remove(guid As String) As Boolean
        For i = 0 To Count - 1
            If Item(i).GUID = guid Then
                Me.RemoveAt(i)
                Return True
            End If
        Next
        Return False
    End Function
    ''' <summary>
    ''' Counts only entries marked Usato that match both the zone and the diagnosis. Room-level
    ''' entries of that zone are counted too.
    ''' </summary>
    Public Function contaSchedulingPerZona(guidZona As String, GUIDDIAGNOSI As String) As Integer
        Dim contatore As Integer
        For i = 0 To Count - 1
            If Not Item(i).Usato Then Continue For
            If Item(i).GUIDZONA = guidZona AndAlso Item(i).GUIDDIAGNOSI = GUIDDIAGNOSI Then
                contatore += 1
            End If
        Next

        Return contatore
    End Function
    ''' <summary>
    ''' Appends three used entries that cover anno: winter from 1 January to DataFine, summer from
    ''' the day after DataFine to the day before DataInizio, and winter again from DataInizio to 31
    ''' December.
    ''' </summary>
    Public Sub CreaStagionale(anno As Integer, guidZona As String, guidDiagnosi As String, destinazione As Integer,
                              Tinv As Double, Traff As Double, guidlocale As String)
        On Error Resume Next
        Dim aa As String
        Dim cc As Color
        Dim Tinv1 As Double
        Dim Tinv2 As Double
        Dim Traff1 As Double
        Dim Traff2 As Double
        Dim sc As clScheduling
        'stagionale
        Tinv1 = Tinv - 2
        Tinv2 = 999
        Traff1 = Traff
        Traff2 = 999

        sc = New clScheduling(destinazione)
        sc.Crea(Tinv, Tinv1, Tinv2, Tinv2)
        sc.Name = My.Resources.inverno
        sc.GUIDZONA = guidZona
        sc.GUIDLOCALE = guidlocale
        sc.GUIDDIAGNOSI = guidDiagnosi
        sc.Dal = New Date(anno, 1, 1)
        sc.Al = New Date(anno, ClGlobal.prog.istanzaComune.DataFine.Month, ClGlobal.prog.istanzaComune.DataFine.Day)
        ' This entry takes its colour before it is added, so the summer entry's later
        ' ProssimoColore call sees the colour as used and gets a different one.
        sc.Colore = ProssimoColore()
        ' The colour and GUID are kept so the closing winter entry can share the colour and point
        ' back to this entry.
        cc = sc.Colore
        aa = sc.GUID
        sc.Usato = True
        MyBase.Add(sc)


        sc = New clScheduling(destinazione)
        ' The summer entry gets -999 in the first two slots, Traff in the third and 999 in the
        ' fourth.
        sc.Crea(-999, -999, Traff1, Traff2)
        sc.Name = My.Resources.Estate
        sc.GUIDZONA = guidZona
        sc.GUIDLOCALE = guidlocale
        sc.GUIDDIAGNOSI = guidDiagnosi
        sc.Dal = New Date(anno, ClGlobal.prog.istanzaComune.DataFine.Month, ClGlobal.prog.istanzaComune.DataFine.Day)
        ' The one-day shifts make summer start just after winter ends and stop just before it
        ' resumes, so the three ranges do not overlap. Overlap matters because Valori lets a later
        ' matching entry overwrite an earlier one.
        sc.Dal = sc.Dal.AddDays(1)
        sc.Al = New Date(anno, ClGlobal.prog.istanzaComune.DataInizio.Month, ClGlobal.prog.istanzaComune.DataInizio.Day)
        sc.Al = sc.Al.AddDays(-1)
        sc.Colore = ProssimoColore()
        sc.Usato = True
        MyBase.Add(sc)

        'inverno


        sc = New clScheduling(destinazione)
        sc.Crea(Tinv, Tinv1, Tinv2, Tinv2)
        sc.Name = My.Resources.inverno
        sc.GUIDZONA = guidZona
        sc.GUIDLOCALE = guidlocale
        sc.GUIDDIAGNOSI = guidDiagnosi
        ' GUIDMadre links this second winter period to the first one, and it reuses that period's
        ' colour instead of taking a new one.
        sc.GUIDMadre = aa
        sc.Dal = New Date(anno, ClGlobal.prog.istanzaComune.DataInizio.Month, ClGlobal.prog.istanzaComune.DataInizio.Day)
        sc.Al = New Date(anno, 12, 31)
        sc.Colore = cc
        sc.Usato = True
        MyBase.Add(sc)

    End Sub
    ''' <summary>
    ''' Appends a single used entry from 1 January to 31 December of anno, built from Tinv and Tinv
    ''' - 2.
    ''' </summary>
    Public Sub CreaAnnuale(anno As Integer, guidZona As String, guidDiagnosi As String, destinazione As Integer, Tinv As Double, Traff As Double, guidLocale As String)
        On Error Resume Next
        Dim aa As String
        Dim cc As Color
        Dim Tinv1 As Double
        Dim Tinv2 As Double
        Dim Traff1 As Double
        Dim Traff2 As Double
        Dim sc As clScheduling
        'stagionale
        Tinv1 = Tinv - 2
        Tinv2 = 999
        Traff1 = 26
        Traff2 = 999


        'ANNUALE--------------------
        sc = New clScheduling(destinazione)
        sc.Crea(Tinv, Tinv1, Tinv2, Tinv2)
        sc.Name = My.Resources.profilo
        sc.GUIDZONA = guidZona
        sc.GUIDLOCALE = guidLocale
        sc.GUIDDIAGNOSI = guidDiagnosi
        sc.Dal = New Date(anno, 1, 1)
        sc.Al = New Date(anno, 12, 31)
        sc.Colore = ProssimoColore()
        cc = sc.Colore
        aa = sc.GUID
        sc.Usato = True
        MyBase.Add(sc)
    End Sub
    ''' <summary>
    ''' Sets every value output to its free-floating default, maps the date into the reference year,
    ''' then scans all used entries whose month/day window holds it. For each calculation of a known
    ''' type it copies Value and Presente for giorno and ora into the matching output. A later
    ''' matching entry overwrites earlier values, and types an entry lacks keep their prior value.
    ''' The presenza flags are only written on a match, so callers must set them first.
    ''' </summary>
    Public Function Valori(data As Date, giorno As Integer, ora As Integer,
                           ByRef tetaH As Double, ByRef tetaC As Double, ByRef vent As Double,
                           ByRef igains As Double, ByRef moisture As Double, ByRef tempImm As Double,
                           ByRef presenzaH As Boolean, ByRef presenzaC As Boolean, ByRef presenzaV As Boolean,
                           ByRef presenzaIg As Boolean, ByRef presenzaM As Boolean, ByRef presenzaIa As Boolean) As Boolean
        On Error Resume Next
        Dim dataI As Date
        Dim dataF As Date
        Dim TrovatoScheduling As Boolean
        Dim AnnoRiferimento As Integer

        tetaC = FreeFloatingTetaC
        tetaH = FreeFloatingTetaH
        igains = FreeFloatingIGains
        vent = FreeFloatingVent
        moisture = FreeFloatingMoisture
        tempImm = FreeFloatingInletAirTemp

        'Anno di riferimento
        'Il 2010 è stato preferito come anno di rifermento perchè quello in cui giorno 1 è lunedì e il giorno dopo, mercoledi 0 sabato è festivo
        'In questo modo si hanno 2 medaggi feriali è 1 festivo tutte le settimane
        'Le schedulazioni calendariali erano partite dal sabato.
        'Con il 2010, facendo parare le schedulazioni dal Lunedì, si hanno 2 schedulazioni feriali e 1 festiva
        'Se si avesse mantenuto come anno di riferimento il 2008, partiremmo da Mercoledi, e si avrebbero n schedulazioni feriali con 3 dissimili e 1 scheduling festivo

        'RIZERO
        data = data.Date

        'FEBBRAIO BISESTILE
        If Date.IsLeapYear(data.Year) Then
            ' 29 February moves to 1 March, because the reference year may not be a leap year and
            ' New Date for that day would fail.
            If data.Month = 2 AndAlso data.Day = 29 Then
                data = data.AddDays(1)
            End If
        End If
        'fine febbraio bisestile

        'AGGIUSTO ANNO di riferimento
        AnnoRiferimento = 2010
        ' The reference year comes from the engine's climate data when an engine is loaded,
        ' otherwise it stays 2010.
        If ClGlobal.motoreh IsNot Nothing Then
            AnnoRiferimento = ClGlobal.motoreh.climate(336).year
        End If
        'ANNO RIFERIMENTO, USATO PER VERRSIONE PRE 2010
        If data.Year <> AnnoRiferimento Then
            data = New Date(AnnoRiferimento, data.Month, data.Day)
        End If

        'trovo lo scheduling che rientra nel range delle date
        For i = 0 To Count - 1
            If Not Item(i).Usato Then Continue For
            dataI = Item(i).Dal.Date
            dataF = Item(i).Al.Date
            ' Only months and days are compared, so an entry's own year does not matter. A window
            ' must run forward within a year: one from November to March fails the month test for
            ' every date.
            If dataI.Month <= data.Month AndAlso data.Month <= dataF.Month Then

                ' For example, an entry starting on the 16th is skipped for the 10th of that same
                ' month.
                If dataI.Month = data.Month AndAlso Item(i).Dal.Day > data.Day Then Continue For
                If dataF.Month = data.Month AndAlso Item(i).Al.Day < data.Day Then Continue For


                TrovatoScheduling = True
                For K = 0 To Item(i).ListaCalcolo.Count - 1
                    Select Case Item(i).ListaCalcolo(K).Tipo
                        Case clSchedulingCalcolo.E_TIPO_CALCOLO.ThetaH
                            tetaH = Item(i).ListaCalcolo(K).Value(giorno, ora)
                            presenzaH = Item(i).ListaCalcolo(K).Presente(giorno, ora) <> 0
                        Case clSchedulingCalcolo.E_TIPO_CALCOLO.ThetaC
                            tetaC = Item(i).ListaCalcolo(K).Value(giorno, ora)
                            presenzaC = Item(i).ListaCalcolo(K).Presente(giorno, ora) <> 0
                        Case clSchedulingCalcolo.E_TIPO_CALCOLO.Ventilation
                            vent = Item(i).ListaCalcolo(K).Value(giorno, ora)
                            presenzaV = Item(i).ListaCalcolo(K).Presente(giorno, ora) <> 0
                        Case clSchedulingCalcolo.E_TIPO_CALCOLO.InternalGain
                            igains = Item(i).ListaCalcolo(K).Value(giorno, ora)
                            presenzaIg = Item(i).ListaCalcolo(K).Presente(giorno, ora) <> 0
                        Case clSchedulingCalcolo.E_TIPO_CALCOLO.Moisture
                            moisture = Item(i).ListaCalcolo(K).Value(giorno, ora)
                            presenzaM = Item(i).ListaCalcolo(K).Presente(giorno, ora) <> 0
                        Case clSchedulingCalcolo.E_TIPO_CALCOLO.TemperaturaImmissioneAria
                            tempImm = Item(i).ListaCalcolo(K).Value(giorno, ora)
                            presenzaIa = Item(i).ListaCalcolo(K).Presente(giorno, ora) <> 0
                    End Select

                Next
            End If
        Next

        ' True when at least one entry covered the date; otherwise every value output still holds
        ' its free-floating default.
        Return TrovatoScheduling
    End Function
    ''' <summary>
    ''' Normalises the date the same way as Valori but compares whole dates, so Dal and Al must fall
    ''' in the reference year. Returns the Codice of the last matching entry. If ClGlobal.motoreh is
    ''' Nothing, the failing lines are skipped and the date keeps its own year.
    ''' </summary>
    Public Function ScheduleAttivo(data As Date, ByRef codice As String) As Boolean
        On Error Resume Next
        Dim dataI As Date
        Dim dataF As Date
        Dim TrovatoScheduling As Boolean
        Dim AnnoRiferimento As Integer

        codice = String.Empty

        'Anno di riferimento
        'Il 2010 è stato preferito come anno di rifermento perchè quello in cui giorno 1 è lunedì e il giorno dopo, mercoledi 0 sabato è festivo
        'In questo modo si hanno 2 medaggi feriali è 1 festivo tutte le settimane
        'Le schedulazioni calendariali erano partite dal sabato.
        'Con il 2010, facendo parare le schedulazioni dal Lunedì, si hanno 2 schedulazioni feriali e 1 festiva
        'Se si avesse mantenuto come anno di riferimento il 2008, partiremmo da Mercoledi, e si avrebbero n schedulazioni feriali con 3 dissimili e 1 scheduling festivo

        'RIZERO
        data = data.Date
        'FEBBRAIO BISESTILE
        If Date.IsLeapYear(data.Year) Then
            If data.Month = 2 AndAlso data.Day = 29 Then
                data = data.AddDays(1)
            End If
        End If
        'fine febbraio bisestile

        'AGGIUSTO ANNO di riferimento

        AnnoRiferimento = ClGlobal.motoreh.climate(336).year
        'ANNO RIFERIMENTO, USATO PER VERRSIONE PRE 2010
        If data.Year <> AnnoRiferimento Then
            data = New Date(AnnoRiferimento, data.Month, data.Day)
        End If

        'trovo lo scheduling che rientra nel range delle date
        For i = 0 To Count - 1
            If Not Item(i).Usato Then Continue For
            dataI = Item(i).Dal.Date
            dataF = Item(i).Al.Date
            If dataI <= data AndAlso data <= dataF Then
                TrovatoScheduling = True
                codice = Item(i).Codice
            End If
        Next
        Return TrovatoScheduling
    End Function


    ''' <summary>
    ''' Copies scheduling.xml in foldertemp to the per-scenario name, overwriting any earlier copy.
    ''' Returns the new path, or an empty string when the source file does not exist.
    ''' </summary>
    Public Shared Function CreaFilePerConfronta(foldertemp As String, guidscenario As String) As String
        On Error Resume Next

        Const nomefile As String = "scheduling.xml"
        Dim sourcefile As String
        sourcefile = IO.Path.Combine(foldertemp, nomefile)
        If IO.File.Exists(sourcefile) Then
            Dim sNewFilename As String
            sNewFilename = clSchedulings.GetNomeFilePerConfronta(foldertemp, guidscenario)
            IO.File.Copy(sourcefile, sNewFilename, True)
            Return sNewFilename
        End If
        Return ""
    End Function
    ''' <summary>
    ''' Combines first and formats afterwards, so the {0} placeholder in the file name is filled
    ''' with guidscenario.
    ''' </summary>
    Public Shared Function GetNomeFilePerConfronta(foldertemp As String, guidscenario As String) As String
        On Error Resume Next
        Const nomefile As String = "scheduling_{0}.xml"
        Dim s As String
        s = IO.Path.Combine(foldertemp, nomefile)
        s = String.Format(s, guidscenario)
        Return s
    End Function

#Region "Interfaccia xml"
    Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
        Return Nothing
    End Function
    ''' <summary>
    ''' Acts only when the reader is on "schs": it reads the header attributes, then reads exactly
    ''' np child entries in sequence, each through clScheduling.ReadXml. Entries with an empty zone
    ''' and a zero IdSerramento are dropped, the same filter WriteXml applies.
    ''' </summary>
    Public Sub ReadXml(ByVal reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
        On Error Resume Next
        If reader.Name = "schs" Then
            Me.Name = reader.GetAttribute("n")
            Me.GUID = reader.GetAttribute("g")
            Me.Note = reader.GetAttribute("t")
            Me.GUIDZONA = reader.GetAttribute("g1")
            Me.GUIDLOCALE = reader.GetAttribute("g2")
            Me.FreeFloatingTetaH = Val(reader.GetAttribute("ffH"))
            Me.FreeFloatingTetaC = Val(reader.GetAttribute("ffC"))
            Me.FreeFloatingVent = Val(reader.GetAttribute("ffV"))
            Me.FreeFloatingIGains = Val(reader.GetAttribute("ffG"))
            Me.FreeFloatingMoisture = Val(reader.GetAttribute("ffM"))
            Me.FreeFloatingInletAirTemp = Val(reader.GetAttribute("ffT"))
            ' Val returns 0 for a missing attribute, so a missing ffT is restored to the
            ' constructor default of 999. Any other missing ff attribute stays 0.
            If Me.FreeFloatingInletAirTemp = 0 Then Me.FreeFloatingInletAirTemp = 999

            Dim ric = CInt(reader.GetAttribute("np"))
            ' The presence of "c" marks files written by WriteXml. MoveToElement returns from the
            ' attribute to the element so that ReadStartElement can consume the opening tag.
            Dim trovato = reader.MoveToAttribute("c")
            If trovato Then reader.MoveToElement()
            If reader.NodeType = Xml.XmlNodeType.Element Then reader.ReadStartElement("schs")
            For i = 1 To ric
                ' Each entry starts as Residenziale, and its own ReadXml then fills it from the
                ' next child element.
                Dim s As New clScheduling(clSchedulingCalcolo.E_DESTINAZIONE_USO_NEW.Residenziale)
                s.ReadXml(reader)
                If s.GUIDZONA <> "" OrElse s.IdSerramento Then
                    Me.Add(s)
                End If

            Next
            ' Consumes the closing tag so the reader is left past this element for the caller.
            If reader.Name = "schs" AndAlso reader.NodeType = Xml.XmlNodeType.EndElement Then reader.ReadEndElement()

            ' Without "c", every entry is given a palette colour in list order, and each call sees
            ' the colours assigned before it.
            If Not trovato Then
                For i = 0 To Count - 1
                    'se non è trovato se lo è messo a mano. in questo caso utilizzo i colori dei codici
                    Item(i).Colore = Me.ProssimoColore()
                Next
            End If
        End If
    End Sub
    ''' <summary>
    ''' np is counted with the same filter as the write loop below, so ReadXml's loop reads exactly
    ''' the children written. Str always writes '.' as the decimal separator, with a leading space
    ''' that Trim removes, and Val parses '.' in any culture, so the numbers round-trip.
    ''' </summary>
    Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
        On Error Resume Next
        writer.WriteStartElement("schs")
        writer.WriteAttributeString("n", Me.Name)
        writer.WriteAttributeString("g", Me.GUID)
        writer.WriteAttributeString("t", Me.Note)
        writer.WriteAttributeString("g1", Me.GUIDZONA)
        writer.WriteAttributeString("g2", Me.GUIDLOCALE)
        writer.WriteAttributeString("ffH", Str(Me.FreeFloatingTetaH).Trim)
        writer.WriteAttributeString("ffC", Str(Me.FreeFloatingTetaC).Trim)
        writer.WriteAttributeString("ffV", Str(Me.FreeFloatingVent).Trim)
        writer.WriteAttributeString("ffG", Str(Me.FreeFloatingIGains).Trim)
        writer.WriteAttributeString("ffM", Str(Me.FreeFloatingMoisture).Trim)
        writer.WriteAttributeString("ffT", Str(Me.FreeFloatingInletAirTemp).Trim)

        'conto il numero degli schedulign da salvare
        Dim np As Integer
        For k = 0 To Count - 1
            If Me.Item(k).GUIDZONA <> "" OrElse Me.Item(k).IdSerramento Then
                np += 1
            End If
        Next
        writer.WriteAttributeString("np", np.ToString)

        ' The value is written as the text of True; ReadXml only checks whether the attribute is
        ' present.
        writer.WriteAttributeString("c", True)
        'scrive solo quelli che servono
        For k = 0 To Count - 1
            If Me.Item(k).GUIDZONA <> "" OrElse Me.Item(k).IdSerramento Then
                Me.Item(k).WriteXml(writer)
            End If
        Next
        writer.WriteEndElement()
    End Sub
#End Region

    ''' <summary>
    ''' Fills the table starting at row 4, using two rows per month: days 1 to 16 go in columns 2 to
    ''' 17, and the remaining days go on the next row in columns 2 to 16. A day with no active entry
    ''' shows "-". Each month advances three rows, so January uses rows 4 and 5 and February rows 7
    ''' and 8.
    ''' </summary>
    Public Sub SostituisciCampi_Stampa(ByRef txText As TXTextControl.TextControl, ByRef tabella As TXTextControl.Table)
        On Error Resume Next
        If txText Is Nothing OrElse tabella Is Nothing Then Exit Sub
        Dim rc As Integer = 4 'RiGa iNIZIO SCRITTURA
        Dim trovato As Boolean = False
        Dim codice As String = String.Empty
        For mm As Short = 1 To 12
            Dim gg As Short = 1
            Do
                ' Dates are built in 2010, and ScheduleAttivo then moves them into its reference
                ' year.
                Dim dataI As Date = New Date(2010, mm, gg)
                trovato = ScheduleAttivo(dataI, codice)
                If Not trovato Then codice = "-"
                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, rc, gg + 1, codice)
                txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                gg += 1S
            Loop While gg <= 16
            rc += 1 'vado alla riga per stampare la seconda parte di tabella
            For gg = 17 To Date.DaysInMonth(2010, mm)
                Dim dataI As Date = New Date(2010, mm, gg)
                trovato = ScheduleAttivo(dataI, codice)
                If Not trovato Then codice = "-"
                ' gg - 15 puts day 17 back in column 2, lining up with day 1 in the row above.
                GestoreTxtControl.ScriviCella_TabelleVariabili(txText, tabella, rc, gg - 15, codice)
                txText.Selection.ParagraphFormat.Alignment = TXTextControl.HorizontalAlignment.Center
                If gg = 16 Then rc += 1

            Next gg

            ' Together with the earlier increment, this moves three rows per month, leaving one
            ' row between months.
            rc += 2
        Next mm
    End Sub

End Class
End Namespace

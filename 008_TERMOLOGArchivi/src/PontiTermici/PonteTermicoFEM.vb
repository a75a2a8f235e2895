' Holds a two-dimensional thermal-bridge model: material polygons, boundary conditions,
' measurement and refinement segments, probes, dimensions and callouts, plus temperatures, surface
' resistances and calculation settings. It saves all of this as hand-written XML. Carica and Salva
' wrap ReadXml and WriteXml in a PONTEFEM root element, and ReadXml reads elements strictly in the
' order WriteXml writes them, so the two must change together. Geometry helpers find vertices and
' polygons by GUID or by coordinates, cut polygons along a line, compute bounding boxes, and move
' or lengthen measurement lines until their ends leave the material. Calculation helpers sum
' thicknesses and boundary values along a line, switch to a ground formula when asked, and read or
' set boundary temperatures by position.
Imports System.Drawing
Imports System.Xml
Imports System.Xml.Serialization
Imports System.IO
Imports WW.Math.Geometry
Imports WW.Math
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.Edificio

Namespace PontiTermici
    ''' <summary>
    ''' Serializable is required by Clone, which copies the whole object graph through
    ''' BinaryFormatter, so every type reachable from these properties must be serializable too;
    ''' IXmlSerializable supplies the file format used by Carica and Salva.
    ''' </summary>
    <Serializable()> _
    Public Class PonteTermicoFEM
        Implements System.Xml.Serialization.IXmlSerializable
        Implements ICloneable

        ''' <summary>
        ''' The constructor sets this True, but ReadXml sets it False whenever the dc element is
        ''' absent, so files without dc load with it off.
        ''' </summary>
        Public Property DoppioCalcolo As Boolean
        ''' <summary>
        ''' Used as the depth in the ground formula of CalcolaUDaPuntoAPunto for non-vertical lines,
        ''' and that formula applies only when it is greater than zero; ReadXml resets it to 0 when
        ''' hz is missing.
        ''' </summary>
        Public Property hZ As Double
        ''' <summary>
        ''' Defaults to Z; when a file has no dire element, ReadXml picks Z or Y from Archetipo
        ''' instead.
        ''' </summary>
        Public Property DirezionePeso As E_DIREZIONE_PESO
        ''' <summary>
        ''' These three flags are stored as cam, hpt and detr; ReadXml reads hpt only right after
        ''' cam, so the two must stay adjacent in the file.
        ''' </summary>
        Public Property VerificaCAM As Boolean = True
        Public Property VerificaHPRIMOT As Boolean
        Public Property VerificaDetrazioni As Boolean = True
        Public Property VerificaSuperficiale As PonteTermicoFEM_CondensaSuperficiale
        Public Property TrasmittanzaEquivalente As PonteTermicoFEM_CalcoloTrasmittanzaEquivalente
        Public Property QualitaMESH As PonteTermicoFEM_CalcoloQualitàMesh
        Public Property CalcoloPSI As PonteTermicoFEM_CalcoloPSI
        ''' <summary>
        ''' Written only when positive, so a file without it keeps the constructor value 0.001;
        ''' nTriangoliMax follows the same rule with 10000.
        ''' </summary>
        Public Property AreaMaxMesh As Double
        Public Property nTriangoliMax As Double = 10000
        ''' <summary>
        ''' Persisted as ntr, and only when greater than zero.
        ''' </summary>
        Public Property NumTriangoli As Integer
        Public Property Edificio As String
        Public Property Nome As String
        Public Property Note As String
        Public Property Autore As String
        Public Property DataModifica As DateTime
        Public Property DataCreazione As DateTime
        ''' <summary>
        ''' Created fresh by the constructor and overwritten from the file; Clone copies it, so a
        ''' clone carries the same identity as its source.
        ''' </summary>
        Public Property GUID As String
        ''' <summary>
        ''' An empty string marks a model read from a file with no v element, and ReadXml then runs
        ''' the glazing adjustment on boundary conditions; WriteXml always writes a v tag, so a
        ''' saved file never triggers it again.
        ''' </summary>
        Public Property Versione As String
        Public Property Immagine As String
        Public Property Progettista As clAnagrafica
        Public Property Città As Città
        ''' <summary>
        ''' Polygon order matters: getIndexOf_Poligono returns positions, the range overload of
        ''' getBoundingBox walks indices, and TagliaLungoUnSegmento appends replacement pieces at
        ''' the end.
        ''' </summary>
        Public Property Poligoni As List(Of PonteTermicoFEM_Poligono)
        Public Property SegmentiDiMisura As List(Of PonteTermicoFEM_SegmentoDiMisura)
        Public Property SegmentiInfittimento As List(Of PonteTermicoFEM_SegmentoInfittimento)
        Public Property Sonde As List(Of PonteTermicoFEM_Punto)
        ''' <summary>
        ''' Each condition carries a Posizione (Esterno, Interno, Terreno, Znr), which
        ''' GetCondizioni, SetCondizioni and PonteSuLocaleNonRiscaldato switch on.
        ''' </summary>
        Public Property CondizioniAlContorno As List(Of PonteTermicoFEM_CondizioneAlContorno)
        Public Property Quote As List(Of PonteTermicoFEM_Quota)
        ''' <summary>
        ''' Read from sc; a file without sc gets 1.
        ''' </summary>
        Public Property ScalaQuote As Double
        Public Property Callout As List(Of PonteTermicoFEM_CallOut)
        Public Property LineeCostruzione As List(Of PonteTermicoFEM_LineaCostruzione)
        Public Property TemperaturaEsterna As Double
        Public Property TemperaturaInterna As Double
        Public Property TemperaturaTerreno As Double
        ''' <summary>
        ''' Defaults to 10, and ReadXml overwrites it only when a Tz element is present.
        ''' </summary>
        Public Property TemperaturaZnr As Double
        Public Property TemperaturaZnrLocked As Boolean
        ''' <summary>
        ''' btrx accepts values 0 to 10, a wider range than the four listed here; the constructor
        ''' starts at 2.
        ''' </summary>
        Public Property AmbienteEsterno As Integer '0=normale 1= sottoportico 2=veranda 3=veranda ad alto fattore di visione
        ''' <summary>
        ''' Surface resistances for horizontal flow and for upward and downward vertical flow. Files
        ''' store them as rsi/rse, rsi2/rse2 and rsi3/rse3, with the Su pair under the 2 tags and
        ''' the Giu pair under the 3 tags. The constructor sets 0.13 inside and 0.04 outside for all
        ''' three pairs.
        ''' </summary>
        Public Property RsiH As Double
        Public Property RseH As Double
        Public Property RsiVGiu As Double
        Public Property RseVGiu As Double
        Public Property RsiVSu As Double
        Public Property RseVSu As Double
        Public Property Griglia As PonteTermicoFEM_Griglia
        ''' <summary>
        ''' Saved as Idstr to Idstr4 only when non-zero, so zero means unset and reloads as zero.
        ''' </summary>
        Public Property IdStrutturaPrincipale As Integer
        Public Property IdStrutturaSecondaria As Integer
        Public Property IdStrutturaTerziaria As Integer
        Public Property IdStrutturaQuarta As Integer
        ''' <summary>
        ''' Drives Categoria and the default DirezionePeso that ReadXml chooses; the glazing
        ''' adjustment in ReadXml runs only for Parete_con_serramento.
        ''' </summary>
        Public Property Archetipo As E_ARCHETIPO_PONTE_TERMICO
        Public Property Wizard As PonteTermicoFEM_Wizard

        Public Property committente As clAnagrafica
        ''' <summary>
        ''' Stored as Leqv, which ReadXml reads without a name check.
        ''' </summary>
        Public Property LunghezzaEquivalente As Double
        ''' <summary>
        ''' Floor area, perimeter and wall thickness are written as A, P and lw, and only when
        ''' non-zero.
        ''' </summary>
        Public Property AreaPavimento As Double
        Public Property PerimetroPavimento As Double
        Public Property SpessorePareteSuPavimento As Double

        'NUOVO CALCOLO PSI
        Public Property PersonalizzaCalcoloPSI As Boolean
        'fine nuovo calcolo

        Public ReadOnly Property Categoria As String
            Get
                ' Maps the archetype to a grouping label, and several archetypes share one label;
                ' any archetype not listed, such as nessuno or Solaio_cassonetto, yields an empty
                ' string.
                Select Case Archetipo
                    Case E_ARCHETIPO_PONTE_TERMICO.Angolo_rientrante
                        Return "ANGOLI"
                    Case E_ARCHETIPO_PONTE_TERMICO.Angolo_sporgente
                        Return "ANGOLI"
                    Case E_ARCHETIPO_PONTE_TERMICO.Balcone
                        Return "BALCONI"
                    Case E_ARCHETIPO_PONTE_TERMICO.Compluvi_e_displuvi
                        Return "COMPLUVI-DISPLUVI"
                    Case E_ARCHETIPO_PONTE_TERMICO.Parete_con_copertura_inclinata
                        Return "COPERTURE"
                    Case E_ARCHETIPO_PONTE_TERMICO.Parete_con_copertura_piana
                        Return "COPERTURE"
                    Case E_ARCHETIPO_PONTE_TERMICO.Parete_con_pilastro
                        Return "PARETE CON PILASTRO"
                    Case E_ARCHETIPO_PONTE_TERMICO.Parete_con_serramento
                        Return "SERRAMENTI"
                    Case E_ARCHETIPO_PONTE_TERMICO.Parete_esterna_con_parete_interna
                        Return "PARETI INTERNE"
                    Case E_ARCHETIPO_PONTE_TERMICO.Parete_solaio
                        Return "PAVIMENTI"
                    Case E_ARCHETIPO_PONTE_TERMICO.Pavimento_su_terreno
                        Return "PAVIMENTI SU TERRENO"
                    Case E_ARCHETIPO_PONTE_TERMICO.parete12
                        Return "ANGOLI"
                    Case E_ARCHETIPO_PONTE_TERMICO.angolo12
                        Return "ANGOLI"
                    Case E_ARCHETIPO_PONTE_TERMICO.Parete_cassonetto
                        Return "SERRAMENTI"
                    Case E_ARCHETIPO_PONTE_TERMICO.velux
                        Return "SERRAMENTI"
                    Case Else
                        Return String.Empty
                End Select
            End Get
        End Property

        Public ReadOnly Property btrx As Double
            Get
                'btrx
                'Dipende anch'essa come ftrx dall'ambiente non riscaldato adiacente
                'a seconda dell'esposizione di quest'ultimo avremo:
                Dim fattore As Double
                ' The constructor default 2 gives 0.6. Any value outside 0 to 10 matches no case
                ' and leaves fattore at its Double default of 0.
                Select Case AmbienteEsterno
                    Case 0 'normale
                        fattore = 0.4
                    Case 1 'sottoportici
                        fattore = 0.5
                    Case 2 'veranda
                        fattore = 0.6
                    Case 3 'veranda con fattore di visione elevato
                        fattore = 0.8
                    Case 4 'cantina
                        fattore = 0.5
                    Case 5 'mansarda
                        fattore = 0.8
                    Case 6 'nessuna esposizione 1
                        fattore = 1.0
                    Case 7 'nessuna esposizione 2
                        fattore = 0.9
                    Case 8 'nessuna esposizione 3
                        fattore = 0.7
                    Case 9 'superficie in acqua
                        fattore = 0.0
                    Case 10 'superficie in aria 10°C
                        fattore = 1.0
                End Select
                Return fattore
            End Get
        End Property

        ''' <summary>
        ''' Returns True as soon as any boundary condition sits on Znr; an empty list gives False.
        ''' </summary>
        Public ReadOnly Property PonteSuLocaleNonRiscaldato As Boolean
            Get
                For Each Cc In Me.CondizioniAlContorno
                    If Cc.Posizione = E_POSIZIONE.Znr Then
                        Return True
                    End If
                Next
                Return False

            End Get
        End Property

        ''' <summary>
        ''' True when no measurement segment has Numerico set, which includes an empty list.
        ''' </summary>
        Public ReadOnly Property HasLineeDiCalcolo As Boolean
            Get
                On Error Resume Next
                Dim r As Boolean
                For i = 0 To SegmentiDiMisura.Count - 1
                    If SegmentiDiMisura(i).Numerico = True Then
                        r = True
                        Exit For
                    End If
                Next
                Return Not r
            End Get
        End Property

        ''' <summary>
        ''' The mirror of HasLineeDiCalcolo: True when no segment has Numerico False, which also
        ''' holds for an empty list.
        ''' </summary>
        Public ReadOnly Property HasValoriPerCalcoloU As Boolean
            Get
                On Error Resume Next
                Dim r As Boolean
                For i = 0 To SegmentiDiMisura.Count - 1
                    If SegmentiDiMisura(i).Numerico = False Then
                        r = True
                        Exit For
                    End If
                Next
                Return Not r
            End Get
        End Property

        ''' <summary>
        ''' Creates every collection and sub-object, so ReadXml, WriteXml and the geometry methods
        ''' can use them without null checks. A new model starts at 0, 20, 5 and 10 degrees and with
        ''' AmbienteEsterno 2. Autore comes from My.User.Name, and both time stamps come from Now.
        ''' </summary>
        Sub New()
            MyBase.New()
            Versione = ""
            ScalaQuote = 1
            DoppioCalcolo = True
            DirezionePeso = E_DIREZIONE_PESO.Z
            hZ = 0
            Me.VerificaSuperficiale = New PonteTermicoFEM_CondensaSuperficiale
            Me.TrasmittanzaEquivalente = New PonteTermicoFEM_CalcoloTrasmittanzaEquivalente
            Me.CalcoloPSI = New PonteTermicoFEM_CalcoloPSI
            Me.QualitaMESH = New PonteTermicoFEM_CalcoloQualitàMesh
            Città = New Città
            Progettista = New clAnagrafica
            Nome = "Nuovo ponte termico"
            GUID = System.Guid.NewGuid.ToString
            DataCreazione = Now
            DataModifica = Now
            Autore = My.User.Name
            Note = ""
            Immagine = ""
            Poligoni = New List(Of PonteTermicoFEM_Poligono)
            SegmentiDiMisura = New List(Of PonteTermicoFEM_SegmentoDiMisura)
            CondizioniAlContorno = New List(Of PonteTermicoFEM_CondizioneAlContorno)
            SegmentiInfittimento = New List(Of PonteTermicoFEM_SegmentoInfittimento)
            Quote = New List(Of PonteTermicoFEM_Quota)
            Callout = New List(Of PonteTermicoFEM_CallOut)
            LineeCostruzione = New List(Of PonteTermicoFEM_LineaCostruzione)
            Sonde = New List(Of PonteTermicoFEM_Punto)
            Griglia = New PonteTermicoFEM_Griglia
            AreaMaxMesh = 0.001
            nTriangoliMax = 10000
            Edificio = ""
            TemperaturaEsterna = 0
            ScalaQuote = 1.0
            TemperaturaInterna = 20
            TemperaturaTerreno = 5
            TemperaturaZnr = 10
            TemperaturaZnrLocked = True
            AmbienteEsterno = 2
            Archetipo = E_ARCHETIPO_PONTE_TERMICO.nessuno
            Wizard = New PonteTermicoFEM_Wizard
            RseH = 0.04
            RsiH = 0.13
            RsiVGiu = 0.13
            RsiVSu = 0.13
            RseVSu = 0.04
            RseVGiu = 0.04
            committente = New clAnagrafica
        End Sub

        ''' <summary>
        ''' Loads into this instance, and ReadXml appends to the lists, so call it on a fresh
        ''' object. The resolver is cleared so the reader does not resolve external resources. Any
        ''' error is swallowed, which leaves the object partly filled and gives the caller no
        ''' indication.
        ''' </summary>
        Public Sub Carica(nome As String)
            On Error Resume Next
            Dim sr = New IO.StreamReader(nome)
            Dim xr As XmlTextReader = New XmlTextReader(sr)
            xr.XmlResolver = Nothing
            xr.ReadStartElement("PONTEFEM")
            Me.ReadXml(xr)
            xr.ReadEndElement()
            xr.Close()
            sr.Close()
        End Sub

        ''' <summary>
        ''' Writes the model inside a PONTEFEM root, replacing the file's contents.
        ''' </summary>
        Public Sub Salva(nome As String)
            On Error Resume Next
            Dim sw = New IO.StreamWriter(nome)
            Dim xw As XmlTextWriter = New XmlTextWriter(sw)
            xw.WriteStartElement("PONTEFEM")
            Me.WriteXml(xw)
            xw.WriteEndElement()
            xw.Close()
            sw.Close()
            ' Statements after a failure still run, so the writer and stream get closed; the last
            ' recorded error is then rethrown once On Error GoTo 0 has restored normal handling.
            Dim errSalva As Exception = Err.GetException()
            On Error GoTo 0
            If errSalva IsNot Nothing Then Throw errSalva
        End Sub
        ''' <summary>
        ''' Reads elements by position. Optional elements are guarded by a reader.Name check; the
        ''' rest are read unconditionally and must appear in exactly this order. Nothing is read
        ''' unless the reader is on a PonteTermicoFEM element. Under On Error Resume Next, a bad
        ''' value skips that assignment and reading continues.
        ''' </summary>
        Public Sub ReadXml(reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
            On Error Resume Next
            Dim DirezioneLetta As Boolean
            If reader.Name = "PonteTermicoFEM" Then
                reader.ReadStartElement("PonteTermicoFEM")
                If reader.Name = "v" Then
                    Versione = reader.ReadElementString("v")
                End If
                ' GUID and the two dates have no guard, so every file must contain them.
                GUID = reader.ReadElementString("GUID")
                If reader.Name = "AreaMaxMesh" Then AreaMaxMesh = Val(reader.ReadElementString("AreaMaxMesh"))
                If reader.Name = "nTriangoliMax" Then nTriangoliMax = Val(reader.ReadElementString("nTriangoliMax"))
                If reader.Name = "Edificio" Then Edificio = reader.ReadElementString("Edificio")
                If reader.Name = "Nome" Then Nome = reader.ReadElementString("Nome")
                ' WriteXml stores the dates in UTC, and they are converted back to local time
                ' here.
                DataCreazione = CDate(reader.ReadElementString("DataCreazione")).ToLocalTime
                DataModifica = CDate(reader.ReadElementString("DataModifica")).ToLocalTime
                If reader.Name = "Autore" Then Autore = reader.ReadElementString("Autore")
                If reader.Name = "Note" Then Note = reader.ReadElementString("Note")
                If reader.Name = "Immagine" Then Immagine = reader.ReadElementString("Immagine")
                ' The id values are converted implicitly from element text to Integer.
                If reader.Name = "Idstr" Then IdStrutturaPrincipale = reader.ReadElementString("Idstr")
                If reader.Name = "Idstr2" Then IdStrutturaSecondaria = reader.ReadElementString("Idstr2")
                If reader.Name = "Idstr3" Then IdStrutturaTerziaria = reader.ReadElementString("Idstr3")
                If reader.Name = "Idstr4" Then IdStrutturaQuarta = reader.ReadElementString("Idstr4")
                If reader.Name = "ntr" Then NumTriangoli = reader.ReadElementString("ntr")
                ' Archetipo is stored as the enum's numeric value and converted back implicitly.
                Archetipo = reader.ReadElementString("Archetipo")
                ' Val always parses with a dot as the decimal separator, matching the Str output
                ' of WriteXml, so the values do not depend on the machine's culture.
                RsiH = Val(reader.ReadElementString("rsi"))
                RseH = Val(reader.ReadElementString("rse"))
                RsiVSu = Val(reader.ReadElementString("rsi2"))
                RseVSu = Val(reader.ReadElementString("rse2"))
                RsiVGiu = Val(reader.ReadElementString("rsi3"))
                RseVGiu = Val(reader.ReadElementString("rse3"))
                CalcoloPSI.PsiE = Val(reader.ReadElementString("psie"))
                CalcoloPSI.PsiI = Val(reader.ReadElementString("psii"))
                CalcoloPSI.FlussoE = Val(reader.ReadElementString("fie"))
                CalcoloPSI.FlussoI = Val(reader.ReadElementString("fii"))
                TemperaturaEsterna = Val(reader.ReadElementString("Te"))
                TemperaturaInterna = Val(reader.ReadElementString("Ti"))
                TemperaturaTerreno = Val(reader.ReadElementString("Tt"))
                ' Missing optional tags are handled in two ways here: missing Tz, Tz1 and Tz2 keep
                ' the current values, while missing sc, hz, dc and pps are reset to fixed
                ' defaults.
                If reader.Name = "Tz" Then TemperaturaZnr = Val(reader.ReadElementString("Tz"))
                If reader.Name = "sc" Then
                    ScalaQuote = Val(reader.ReadElementString("sc"))
                Else
                    ScalaQuote = 1
                End If
                If reader.Name = "Tz1" Then TemperaturaZnrLocked = reader.ReadElementString("Tz1")
                If reader.Name = "Tz2" Then AmbienteEsterno = Val(reader.ReadElementString("Tz2"))
                ' DirezioneLetta records whether dire was found; if it was not, the
                ' archetype-based default at the end of the method applies.
                If reader.Name = "dire" Then DirezionePeso = Val(reader.ReadElementString("dire")) : DirezioneLetta = True
                If reader.Name = "hz" Then hZ = Val(reader.ReadElementString("hz")) Else hZ = 0
                ' Read without a name argument because the Name test has already matched dc.
                If reader.Name = "dc" Then DoppioCalcolo = reader.ReadElementString Else DoppioCalcolo = False
                CalcoloPSI.L2D = Val(reader.ReadElementString("L2D"))
                LunghezzaEquivalente = Val(reader.ReadElementString("Leqv"))
                ' Tm carries no value used here and is only skipped.
                If reader.Name = "Tm" Then reader.ReadElementString()
                ' hpt is read only inside the cam branch, so it must directly follow cam.
                If reader.Name = "cam" Then
                    VerificaCAM = reader.ReadElementString("cam")
                    VerificaHPRIMOT = reader.ReadElementString("hpt")
                End If
                If reader.Name = "detr" Then VerificaDetrazioni = reader.ReadElementString("detr")
                If reader.Name = "A" Then AreaPavimento = Val(reader.ReadElementString("A"))
                If reader.Name = "P" Then PerimetroPavimento = Val(reader.ReadElementString("P"))
                If reader.Name = "lw" Then SpessorePareteSuPavimento = Val(reader.ReadElementString("lw"))

                'NUOVO CALCOLO PSI
                If reader.Name = "pps" Then PersonalizzaCalcoloPSI = reader.ReadElementString("pps") Else PersonalizzaCalcoloPSI = False
                'FINE NUOVO CALCOLO PSI

                Città.ReadXml(reader)
                ' Each sub-object reads its own elements from the shared reader, in the same
                ' sequence WriteXml uses.
                Progettista.ReadXml(reader)
                If reader.Name = "Poligoni" Then
                    ' The n attribute sets how many children are read, and it must be taken before
                    ' ReadStartElement moves past the element.
                    Dim n = CInt(reader.GetAttribute("n"))
                    reader.ReadStartElement("Poligoni")
                    For i = 1 To n
                        Dim pol As New PonteTermicoFEM_Poligono
                        pol.ReadXml(reader)

                        Me.Poligoni.Add(pol)
                    Next
                    ' WriteXml produces a self-closing element when a list is empty, and
                    ' ReadStartElement then leaves no end tag to consume; this check handles that
                    ' case.
                    If reader.NodeType = XmlNodeType.EndElement Then
                        reader.ReadEndElement()
                    End If
                End If

                If reader.Name = "CCS" Then
                    Dim n = CInt(reader.GetAttribute("n"))
                    reader.ReadStartElement("CCS")
                    For i = 1 To n
                        Dim CC As New PonteTermicoFEM_CondizioneAlContorno
                        CC.ReadXml(reader)
                        Me.CondizioniAlContorno.Add(CC)
                    Next
                    If reader.NodeType = XmlNodeType.EndElement Then
                        reader.ReadEndElement()
                    End If

                    'PARTE PER SPOSTARE il vetro sul lato esterno dell'infisso 
                    If Versione = "" Then
                        ' Adjustment for files with no version tag. For window archetypes it marks
                        ' as Vetro the Esterno condition and the Interno condition that reach the
                        ' highest y. Both trackers start at Single.MinValue and keep the maximum.
                        ' Example: Esterno conditions with endpoints at y 0.2/0.5 and 0.8/0.3 give
                        ' yMax 0.8 and mark the second condition.
                        Dim idxMax As Integer = -1
                        Dim idxMin As Integer = -1
                        Dim yMin As Single = Single.MinValue
                        Dim yMax As Single = Single.MinValue
                        If Me.Archetipo = E_ARCHETIPO_PONTE_TERMICO.Parete_con_serramento Then
                            For i = 0 To CondizioniAlContorno.Count - 1
                                Dim CC = Me.CondizioniAlContorno(i)
                                If CC.Posizione = E_POSIZIONE.Esterno Then
                                    If yMax < CC.PuntoA.y Then
                                        yMax = CC.PuntoA.y
                                        idxMax = i
                                    End If
                                    If yMax < CC.PuntoB.y Then
                                        yMax = CC.PuntoB.y
                                        idxMax = i
                                    End If
                                End If

                                If CC.Posizione = E_POSIZIONE.Interno Then
                                    If yMin < CC.PuntoA.y Then
                                        yMin = CC.PuntoA.y
                                        idxMin = i
                                    End If
                                    If yMin < CC.PuntoB.y Then
                                        yMin = CC.PuntoB.y
                                        idxMin = i
                                    End If
                                End If

                            Next
                        End If
                        ' An index stays -1 when no matching condition exists or the archetype is
                        ' different, and Vetro is then left untouched.
                        If idxMin <> -1 Then
                            Me.CondizioniAlContorno(idxMin).Vetro = True
                        End If
                        If idxMax <> -1 Then
                            Me.CondizioniAlContorno(idxMax).Vetro = True
                        End If
                    End If
                    'FINE PARTE PER SPOSTARE IL VETRO

                End If

                ' Measurement segments, refinement segments, probes, dimensions, callouts and
                ' construction lines each follow the same counted-list pattern as Poligoni.
                If reader.Name = "Segmenti" Then
                    Dim n = CInt(reader.GetAttribute("n"))
                    reader.ReadStartElement("Segmenti")
                    For i = 1 To n
                        Dim SS As New PonteTermicoFEM_SegmentoDiMisura
                        SS.ReadXml(reader)

                        Me.SegmentiDiMisura.Add(SS)
                    Next
                    If reader.NodeType = XmlNodeType.EndElement Then
                        reader.ReadEndElement()
                    End If
                End If

                If reader.Name = "Infitti" Then
                    Dim n = CInt(reader.GetAttribute("n"))
                    reader.ReadStartElement("Infitti")
                    For i = 1 To n
                        Dim SI As New PonteTermicoFEM_SegmentoInfittimento
                        SI.ReadXml(reader)

                        Me.SegmentiInfittimento.Add(SI)
                    Next
                    If reader.NodeType = XmlNodeType.EndElement Then
                        reader.ReadEndElement()
                    End If
                End If

                If reader.Name = "Sonde" Then
                    Dim n = CInt(reader.GetAttribute("n"))
                    reader.ReadStartElement("Sonde")
                    For i = 1 To n
                        Dim PP As New PonteTermicoFEM_Punto
                        PP.ReadXml(reader)

                        Me.Sonde.Add(PP)
                    Next
                    If reader.NodeType = XmlNodeType.EndElement Then
                        reader.ReadEndElement()
                    End If
                End If

                If reader.Name = "Quote" Then
                    Dim n = CInt(reader.GetAttribute("n"))
                    reader.ReadStartElement("Quote")
                    For i = 1 To n
                        Dim PP As New PonteTermicoFEM_Quota
                        PP.ReadXml(reader)

                        Me.Quote.Add(PP)
                    Next
                    If reader.NodeType = XmlNodeType.EndElement Then
                        reader.ReadEndElement()
                    End If
                End If

                If reader.Name = "Callouts" Then
                    Dim n = CInt(reader.GetAttribute("n"))
                    reader.ReadStartElement("Callouts")
                    For i = 1 To n
                        Dim PP As New PonteTermicoFEM_CallOut
                        PP.ReadXml(reader)

                        Me.Callout.Add(PP)
                    Next
                    If reader.NodeType = XmlNodeType.EndElement Then
                        reader.ReadEndElement()
                    End If
                End If

                If reader.Name = "Rifs" Then
                    Dim n = CInt(reader.GetAttribute("n"))
                    reader.ReadStartElement("Rifs")
                    For i = 1 To n
                        Dim R As New PonteTermicoFEM_LineaCostruzione
                        R.ReadXml(reader)

                        Me.LineeCostruzione.Add(R)
                    Next
                    If reader.NodeType = XmlNodeType.EndElement Then
                        reader.ReadEndElement()
                    End If
                End If

                ' These sub-objects have no name guard; each is read in turn and must match the
                ' order used in WriteXml.
                Griglia.ReadXml(reader)
                Wizard.ReadXml(reader)

                committente.ReadXml(reader)

                VerificaSuperficiale.ReadXml(reader)
                QualitaMESH.ReadXml(reader)
                CalcoloPSI.ReadXml(reader)
                TrasmittanzaEquivalente.ReadXml(reader)

                ' Consumes the closing PonteTermicoFEM tag.
                If reader.NodeType = XmlNodeType.EndElement Then
                    reader.ReadEndElement()
                End If

            End If
            ' Runs even when the reader was not on PonteTermicoFEM. Archetypes whose Case is
            ' empty, and any archetype not listed, keep Z; the listed ones with a body switch to
            ' Y. PonteTermicoFEMHelper.SistemaDirezioneFlussiCC then receives this model with the
            ' new DirezionePeso.
            If DirezioneLetta = False Then
                DirezionePeso = E_DIREZIONE_PESO.Z
                Dim DirezioneFlussoOrtogonale As E_DIREZIONE_FLUSSO = E_DIREZIONE_FLUSSO.ORIZZONTALE
                Select Case Archetipo
                    Case E_ARCHETIPO_PONTE_TERMICO.angolo12
                    Case E_ARCHETIPO_PONTE_TERMICO.Angolo_rientrante
                    Case E_ARCHETIPO_PONTE_TERMICO.Angolo_sporgente
                    Case E_ARCHETIPO_PONTE_TERMICO.Balcone
                        DirezionePeso = E_DIREZIONE_PESO.Y
                    Case E_ARCHETIPO_PONTE_TERMICO.Compluvi_e_displuvi
                        DirezionePeso = E_DIREZIONE_PESO.Y
                    Case E_ARCHETIPO_PONTE_TERMICO.parete12
                    Case E_ARCHETIPO_PONTE_TERMICO.Parete_cassonetto
                        DirezionePeso = E_DIREZIONE_PESO.Y
                    Case E_ARCHETIPO_PONTE_TERMICO.velux
                        DirezionePeso = E_DIREZIONE_PESO.Y
                    Case E_ARCHETIPO_PONTE_TERMICO.Parete_con_copertura_inclinata
                        DirezionePeso = E_DIREZIONE_PESO.Y
                    Case E_ARCHETIPO_PONTE_TERMICO.Parete_con_pilastro
                    Case E_ARCHETIPO_PONTE_TERMICO.Parete_con_serramento
                        DirezionePeso = E_DIREZIONE_PESO.Y
                    Case E_ARCHETIPO_PONTE_TERMICO.Parete_esterna_con_parete_interna
                    Case E_ARCHETIPO_PONTE_TERMICO.Parete_solaio
                        DirezionePeso = E_DIREZIONE_PESO.Y
                    Case E_ARCHETIPO_PONTE_TERMICO.Pavimento_su_terreno
                        DirezionePeso = E_DIREZIONE_PESO.Y
                    Case E_ARCHETIPO_PONTE_TERMICO.Solaio_cassonetto
                        DirezionePeso = E_DIREZIONE_PESO.Y
                End Select
                Call PonteTermicoFEMHelper.SistemaDirezioneFlussiCC(Me, False)
            End If

        End Sub

        ''' <summary>
        ''' Writes the elements ReadXml expects, in the same order. Optional elements are left out
        ''' when empty or zero, so on reading those properties keep their constructor defaults; for
        ''' example, an empty Nome reloads as the constructor's default name.
        ''' </summary>
        Public Sub WriteXml(writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
            On Error Resume Next

            writer.WriteStartElement("PonteTermicoFEM")
            ' Always tags the output with a version, so ReadXml skips the glazing adjustment when
            ' the file is reloaded.
            writer.WriteElementString("v", "2018")
            writer.WriteElementString("GUID", GUID)
            ' Str writes numbers with a dot separator and a leading space for non-negative values,
            ' and Val accepts both on reading.
            If AreaMaxMesh > 0 Then writer.WriteElementString("AreaMaxMesh", Str(AreaMaxMesh))
            If nTriangoliMax > 0 Then writer.WriteElementString("nTriangoliMax", Str(nTriangoliMax))
            If Edificio <> "" Then writer.WriteElementString("Edificio", Edificio)
            If Nome <> "" Then writer.WriteElementString("Nome", Nome)
            ' Dates are written in UTC and converted to text implicitly.
            writer.WriteElementString("DataCreazione", DataCreazione.ToUniversalTime)
            writer.WriteElementString("DataModifica", DataModifica.ToUniversalTime)
            If Autore <> "" Then writer.WriteElementString("Autore", Autore)
            If Note <> "" Then writer.WriteElementString("Note", Note)
            If Immagine <> "" Then
                writer.WriteElementString("Immagine", Immagine)
            End If
            If IdStrutturaPrincipale <> 0 Then writer.WriteElementString("Idstr", IdStrutturaPrincipale)
            If IdStrutturaSecondaria <> 0 Then writer.WriteElementString("Idstr2", IdStrutturaSecondaria)
            If IdStrutturaTerziaria <> 0 Then writer.WriteElementString("Idstr3", IdStrutturaTerziaria)
            If IdStrutturaQuarta <> 0 Then writer.WriteElementString("Idstr4", IdStrutturaQuarta)
            If NumTriangoli > 0 Then writer.WriteElementString("ntr", NumTriangoli)

            ' Enum values and Booleans are written through implicit string conversion, giving the
            ' numeric value and True or False.
            writer.WriteElementString("Archetipo", Archetipo)
            writer.WriteElementString("rsi", Str(RsiH))
            writer.WriteElementString("rse", Str(RseH))
            writer.WriteElementString("rsi2", Str(RsiVSu))
            writer.WriteElementString("rse2", Str(RseVSu))
            writer.WriteElementString("rsi3", Str(RsiVGiu))
            writer.WriteElementString("rse3", Str(RseVGiu))

            writer.WriteElementString("psie", Str(CalcoloPSI.PsiE))
            writer.WriteElementString("psii", Str(CalcoloPSI.PsiI))
            writer.WriteElementString("fie", Str(CalcoloPSI.FlussoE))
            writer.WriteElementString("fii", Str(CalcoloPSI.FlussoI))
            writer.WriteElementString("Te", Str(TemperaturaEsterna))
            writer.WriteElementString("Ti", Str(TemperaturaInterna))
            writer.WriteElementString("Tt", Str(TemperaturaTerreno))
            writer.WriteElementString("Tz", Str(TemperaturaZnr))
            writer.WriteElementString("sc", Str(ScalaQuote))
            writer.WriteElementString("Tz1", TemperaturaZnrLocked)
            writer.WriteElementString("Tz2", Str(AmbienteEsterno))
            writer.WriteElementString("dire", DirezionePeso)
            writer.WriteElementString("hz", Str(hZ))
            writer.WriteElementString("dc", DoppioCalcolo)
            writer.WriteElementString("L2D", Str(CalcoloPSI.L2D))
            writer.WriteElementString("Leqv", Str(LunghezzaEquivalente))
            writer.WriteElementString("Tm", 0) 'obsoleto

            writer.WriteElementString("cam", VerificaCAM)
            writer.WriteElementString("hpt", VerificaHPRIMOT)
            writer.WriteElementString("detr", VerificaDetrazioni)

            If AreaPavimento <> 0 Then writer.WriteElementString("A", Str(AreaPavimento))
            If PerimetroPavimento <> 0 Then writer.WriteElementString("P", Str(PerimetroPavimento))
            If SpessorePareteSuPavimento <> 0 Then writer.WriteElementString("lw", Str(SpessorePareteSuPavimento))

            'NUOVO CALCOLO PSI
            If PersonalizzaCalcoloPSI Then writer.WriteElementString("pps", PersonalizzaCalcoloPSI)
            'FINE CALCOLO PSI

            Me.Città.WriteXml(writer)
            ' Each collection is wrapped in its own element with an n count attribute, which
            ' ReadXml uses as its loop bound.
            Me.Progettista.WriteXml(writer)
            writer.WriteStartElement("Poligoni")
            writer.WriteAttributeString("n", Poligoni.Count.ToString)
            For i = 0 To Poligoni.Count - 1
                Poligoni(i).WriteXml(writer)
            Next
            writer.WriteEndElement()

            writer.WriteStartElement("CCS")
            writer.WriteAttributeString("n", CondizioniAlContorno.Count.ToString)
            For i = 0 To CondizioniAlContorno.Count - 1
                CondizioniAlContorno(i).WriteXml(writer)
            Next
            writer.WriteEndElement()

            writer.WriteStartElement("Segmenti")
            writer.WriteAttributeString("n", SegmentiDiMisura.Count.ToString)
            For i = 0 To SegmentiDiMisura.Count - 1
                SegmentiDiMisura(i).WriteXml(writer)
            Next
            writer.WriteEndElement()

            writer.WriteStartElement("Infitti")
            writer.WriteAttributeString("n", SegmentiInfittimento.Count.ToString)
            For i = 0 To SegmentiInfittimento.Count - 1
                SegmentiInfittimento(i).WriteXml(writer)
            Next
            writer.WriteEndElement()

            writer.WriteStartElement("Sonde")
            writer.WriteAttributeString("n", Sonde.Count.ToString)
            For i = 0 To Sonde.Count - 1
                Sonde(i).WriteXml(writer)
            Next
            writer.WriteEndElement()

            writer.WriteStartElement("Quote")
            writer.WriteAttributeString("n", Quote.Count.ToString)
            For i = 0 To Quote.Count - 1
                Quote(i).WriteXml(writer)
            Next
            writer.WriteEndElement()
            writer.WriteStartElement("Callouts")
            writer.WriteAttributeString("n", Callout.Count.ToString)
            For i = 0 To Callout.Count - 1
                Callout(i).WriteXml(writer)
            Next
            writer.WriteEndElement()

            writer.WriteStartElement("Rifs")
            writer.WriteAttributeString("n", LineeCostruzione.Count.ToString)
            For i = 0 To LineeCostruzione.Count - 1
                LineeCostruzione(i).WriteXml(writer)
            Next
            writer.WriteEndElement()
            ' The trailing sub-objects follow in the order ReadXml reads them.
            Griglia.WriteXml(writer)
            Wizard.WriteXml(writer)

            Me.committente.WriteXml(writer)

            VerificaSuperficiale.WriteXml(writer)
            QualitaMESH.WriteXml(writer)
            CalcoloPSI.WriteXml(writer)
            TrasmittanzaEquivalente.WriteXml(writer)

            writer.WriteEndElement()
        End Sub

        ''' <summary>
        ''' No schema is supplied; the format is defined only by WriteXml and ReadXml.
        ''' </summary>
        Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
            Return Nothing
        End Function

        ''' <summary>
        ''' Snaps a coordinate to an existing polygon vertex. The first vertex within 0.0001 on both
        ''' axes, in polygon then vertex order, supplies its exact coordinates. With no match, the
        ''' new point keeps x and y as passed. Example: (1.00005, 2) with a vertex at (1, 2) returns
        ''' (1, 2).
        ''' </summary>
        Public Function getPunto(x As Double, y As Double) As PonteTermicoFEM_Punto
            On Error Resume Next
            'trova il punto nella lista dei punti
            Dim p1 As New PonteTermicoFEM_Punto(x, y)
            Dim dx, dy As Double
            For j = 0 To Poligoni.Count - 1
                For i = 0 To Poligoni(j).Punti.Count - 1
                    dx = Math.Abs(Poligoni(j).Punti(i).x - x)
                    If dx <= 0.0001 Then
                        dy = Math.Abs(Poligoni(j).Punti(i).y - y)
                        If dy <= 0.0001 Then
                            p1.x = Poligoni(j).Punti(i).x
                            p1.y = Poligoni(j).Punti(i).y
                            Return p1
                        End If
                    End If
                Next
            Next
            Return p1
        End Function

        ''' <summary>
        ''' True when the point lies inside any polygon's outline from getPoligono; with overlapping
        ''' polygons, one hit is enough.
        ''' </summary>
        Public Function PuntoInterno(p As Point2D) As Boolean
            For i = 0 To Poligoni.Count - 1
                Dim poly = Poligoni(i).getPoligono(False, False, 4)
                If poly.IsInside(p) Then
                    Return True
                End If
            Next
            Return False
        End Function

        ''' <summary>
        ''' Returns the position in Poligoni of the first polygon with that GUID, or -1.
        ''' </summary>
        Public Function getIndexOf_Poligono(guid As String) As Integer
            For i = 0 To Poligoni.Count - 1
                If Poligoni(i).GUID = guid Then
                    Return i
                End If
            Next
            Return -1
        End Function

        ''' <summary>
        ''' Returns the vertex's index within its own polygon, not a global index; pair it with
        ''' getIndexOf_PoligonoFromPunto to learn which polygon. Returns -1 when no vertex matches.
        ''' </summary>
        Public Function getIndexOf_Punto(guid As String) As Integer
            For i = 0 To Poligoni.Count - 1
                For j = 0 To Poligoni(i).Punti.Count - 1
                    If Poligoni(i).Punti(j).GUID = guid Then
                        Return j
                    End If
                Next
            Next
            Return -1
        End Function

        ''' <summary>
        ''' Same search as getIndexOf_Punto, but returns the polygon's position.
        ''' </summary>
        Public Function getIndexOf_PoligonoFromPunto(guid As String) As Integer
            For i = 0 To Poligoni.Count - 1
                For j = 0 To Poligoni(i).Punti.Count - 1
                    If Poligoni(i).Punti(j).GUID = guid Then
                        Return i
                    End If
                Next
            Next
            Return -1
        End Function

        ''' <summary>
        ''' Linear search in which the first match wins and -1 means not found; the two methods
        ''' below follow the same rule.
        ''' </summary>
        Public Function getIndexOf_CC(guid As String) As Integer
            For i = 0 To CondizioniAlContorno.Count - 1
                If CondizioniAlContorno(i).GUID = guid Then
                    Return i
                End If
            Next
            Return -1
        End Function

        Public Function getIndexOf_SegmentiMisura(guid As String) As Integer
            For i = 0 To SegmentiDiMisura.Count - 1
                If SegmentiDiMisura(i).GUID = guid Then
                    Return i
                End If
            Next
            Return -1
        End Function

        Public Function getIndexOf_SegmentiInfittimento(guid As String) As Integer
            For i = 0 To SegmentiInfittimento.Count - 1
                If SegmentiInfittimento(i).GUID = guid Then
                    Return i
                End If
            Next
            Return -1
        End Function

        ''' <summary>
        ''' Each polygon is asked to cut itself along the line into OneS, which is reused on every
        ''' iteration; a polygon that yields pieces is queued for removal. Removal happens after the
        ''' loop so indices stay valid. The pieces are appended at the end, which changes polygon
        ''' order. If no polygon is cut, the list is unchanged.
        ''' </summary>
        Public Sub TagliaLungoUnSegmento(x1 As Double, y1 As Double, x2 As Double, y2 As Double)
            On Error Resume Next
            Dim OneS As New List(Of PonteTermicoFEM_Poligono)
            Dim AllS As New List(Of PonteTermicoFEM_Poligono)
            Dim DaT As New List(Of PonteTermicoFEM_Poligono)
            For i = 0 To Poligoni.Count - 1
                Poligoni(i).TagliaLungoSegmento(x1, y1, x2, y2, OneS)
                If OneS.Count > 0 Then
                    AllS.AddRange(OneS.ToArray)
                    DaT.Add(Poligoni(i))
                End If
            Next
            If AllS.Count > 0 Then
                For i = 0 To DaT.Count - 1
                    Poligoni.Remove(DaT(i))
                Next
                Poligoni.AddRange(AllS.ToArray)
            End If

        End Sub

        ''' <summary>
        ''' Combines the polygon boxes into a rectangle anchored at (xmin, ymax) with height ymin
        ''' minus ymax. That height is negative whenever ymax exceeds ymin, so Top holds ymax and
        ''' Bottom holds ymin, matching how each polygon box is read. Example: polygons spanning x 0
        ''' to 2 and y 0 to 1 give location (0, 1) and size (2, -1).
        ''' </summary>
        Public Function getBoundingBox() As RectangleF
            On Error Resume Next
            Dim xmin As Double = Double.MaxValue
            Dim xmax As Double = Double.MinValue
            Dim ymin As Double = Double.MaxValue
            Dim ymax As Double = Double.MinValue
            For i = 0 To Poligoni.Count - 1
                Dim rt = Poligoni(i).getBoundingBox
                xmin = Math.Min(rt.Left, xmin)
                xmax = Math.Max(rt.Right, xmax)
                ymin = Math.Min(rt.Bottom, ymin)
                ymax = Math.Max(rt.Top, ymax)
            Next
            Dim R = New RectangleF(New PointF(CSng(xmin), CSng(ymax)), New SizeF(CSng(xmax - xmin), CSng(ymin - ymax)))
            Return R
        End Function

        ''' <summary>
        ''' With no polygons, the outputs stay at Double.MaxValue and Double.MinValue, so callers
        ''' get an inverted range rather than an error.
        ''' </summary>
        Public Sub getBoundingBox(ByRef xmin As Double, ByRef xmax As Double, ByRef ymin As Double, ByRef ymax As Double)
            On Error Resume Next
            xmin = Double.MaxValue
            xmax = Double.MinValue
            ymin = Double.MaxValue
            ymax = Double.MinValue
            Dim tx1, tx2, ty1, ty2 As Double
            For i = 0 To Poligoni.Count - 1
                Poligoni(i).getBoundingBox(tx1, tx2, ty1, ty2)
                xmin = Math.Min(xmin, tx1)
                ymin = Math.Min(ymin, ty1)
                xmax = Math.Max(xmax, tx2)
                ymax = Math.Max(ymax, ty2)
            Next

        End Sub
        ''' <summary>
        ''' Same as the overload above, but over the inclusive index range daPoligono to aPoligono;
        ''' an index past the end raises an error that On Error Resume Next passes over.
        ''' </summary>
        Public Sub getBoundingBox(ByRef xmin As Double, ByRef xmax As Double, ByRef ymin As Double, ByRef ymax As Double, daPoligono As Integer, aPoligono As Integer)
            On Error Resume Next
            xmin = Double.MaxValue
            xmax = Double.MinValue
            ymin = Double.MaxValue
            ymax = Double.MinValue
            Dim tx1, tx2, ty1, ty2 As Double
            For i = daPoligono To aPoligono
                Poligoni(i).getBoundingBox(tx1, tx2, ty1, ty2)
                xmin = Math.Min(xmin, tx1)
                ymin = Math.Min(ymin, ty1)
                xmax = Math.Max(xmax, tx2)
                ymax = Math.Max(ymax, ty2)
            Next

        End Sub

        ''' <summary>
        ''' Rebuilds each polygon's PuntiDiCalcolo from clones of its Punti, then lets every
        ''' refinement segment split the matching sides using its LunghezzaSegmento. Clearing first
        ''' makes each call start from the current vertices, so edits to Punti are reflected only
        ''' after this runs again.
        ''' </summary>
        Public Sub DeterminaPuntiDICalcolo()
            On Error Resume Next
            For i = 0 To Poligoni.Count - 1
                Poligoni(i).PuntiDiCalcolo.Clear()
                For j = 0 To Poligoni(i).Punti.Count - 1
                    Poligoni(i).PuntiDiCalcolo.Add(Poligoni(i).Punti(j).Clone)
                Next
                For j = 0 To SegmentiInfittimento.Count - 1
                    Dim pp = SegmentiInfittimento(j)
                    Poligoni(i).SpezzaLato(pp.PuntoA.x, pp.PuntoA.y, pp.PuntoB.x, pp.PuntoB.y, pp.LunghezzaSegmento)
                Next
            Next
        End Sub

        ''' <summary>
        ''' Finds the first single-letter name not yet used by a measurement segment, with the
        ''' prefix and a space in front when a prefix is given. Each collision moves to the next
        ''' character code after 65 and restarts the scan from the first segment, so list order does
        ''' not matter. Example: with A and C taken, A collides and B is returned; with prefix L,
        ''' the candidates are L A, L B and so on.
        ''' </summary>
        Public Function getNomeLineaDiCalcolo(prefisso As String) As String
            Dim formato As String
            If prefisso <> "" Then
                formato = prefisso & " {0}"
            Else
                formato = "{0}"
            End If

            Dim n = 0
            Dim nomeUsed = String.Format(formato, "A"c)
findIt:
            For a = 0 To SegmentiDiMisura.Count - 1
                If SegmentiDiMisura(a).Nome = nomeUsed Then
                    n += 1
                    nomeUsed = String.Format(formato, Chr(65 + n))
                    GoTo findIt
                End If
            Next a
            Return nomeUsed
        End Function
        ''' <summary>
        ''' Il metodo testa che non ci siano le linee di misura che si vuole usare per il calcolo 
        ''' non hanno una zona di confusione in cui lo spessore non è ben determinato.
        ''' caso analogo accade se si chiede al programma il calcolo del dw con una u incognita.
        ''' </summary>
        ''' <returns></returns>
        Public Function TestaLineeDiCalcolo() As List(Of String)
            ' For each non-numeric measurement segment, reports at most one problem, formatted as
            ' text|segment index|code: code 9 when an end lies inside material, code 10 when the
            ' line overlaps a polygon side. Unnamed segments are given a name here, so the call
            ' changes the model.
            On Error Resume Next
            Dim ris As New List(Of String)
            Dim risTrovate As New List(Of String)
            Dim x1 As Double
            Dim y1 As Double
            Dim x2 As Double
            Dim y2 As Double
            For i = 0 To SegmentiDiMisura.Count - 1
                Dim SD = SegmentiDiMisura(i)
                If SD.Numerico Then Continue For
                If SD.Nome = "" Then
                    SD.Nome = getNomeLineaDiCalcolo("")
                End If
                x1 = SD.PuntoA.x
                y1 = SD.PuntoA.y
                x2 = SD.PuntoB.x
                y2 = SD.PuntoB.y
                Dim p1 As New WW.Math.Point2D(x1, y1)
                Dim p2 As New WW.Math.Point2D(x2, y2)
                Dim SG As New WW.Math.Geometry.Segment2D(x1, y1, x2, y2)
                Dim n As Integer
                Dim SP As WW.Math.Geometry.Segment2D
                For j = 0 To Poligoni.Count - 1
                    ' Transparent polygons are ignored. The others are grown by 0.005 before the
                    ' inside test, so an end lying on a boundary counts as inside.
                    If Poligoni(j).Trasparente Then Continue For
                    Dim poly = Poligoni(j).getPoligono(False, False, 4)
                    poly.Outset(0.005)
                    poly = Poligoni(j).getPoligonoPulito(poly)
                    If poly.IsInside(p1) OrElse poly.IsInside(p2) Then
                        ris.Add(String.Format("La linea di misura {0} della trasmittanza è interna ad uno o più materiali: estendere la linea|{1}|9", SD.Nome, i.ToString))
                        ' Leaves the polygon loop before the closing vertex is added, so there is
                        ' nothing to remove.
                        Exit For
                    End If
                    ' Temporarily appends a copy of the first vertex so the edge loop also covers
                    ' the closing side; it is removed below, and the add and the remove must stay
                    ' paired.
                    Poligoni(j).Punti.Add(Poligoni(j).Punti(0).Clone)
                    Dim trovato = False
                    For k = 0 To Poligoni(j).Punti.Count - 2
                        ' n counts coincidences within 0.0001: line ends lying on the side and
                        ' side ends lying on the line. Two or more means they run together.
                        ' Example: line (0,0)-(2,0) and side (0.5,0)-(1.5,0) give n of 2 from the
                        ' side's ends.
                        n = 0
                        SP = New WW.Math.Geometry.Segment2D(Poligoni(j).Punti(k).x, Poligoni(j).Punti(k).y, Poligoni(j).Punti(k + 1).x, Poligoni(j).Punti(k + 1).y)
                        If SP.GetDistance(p1) < 0.0001 Then n += 1
                        If SP.GetDistance(p2) < 0.0001 Then n += 1

                        If SG.GetDistance(SP.Start) < 0.0001 Then n += 1
                        If SG.GetDistance(SP.End) < 0.0001 Then n += 1

                        If n >= 2 Then
                            ris.Add(String.Format("La linea di misura {0} è sovrapposta ad un segmento: spostare la linea|{1}|10", SD.Nome, i.ToString))
                            trovato = True
                            Exit For
                        End If
                    Next
                    Poligoni(j).Punti.RemoveAt(Poligoni(j).Punti.Count - 1)
                    If trovato Then Exit For
                Next
            Next
            Return ris
        End Function

        ''' <summary>
        ''' Pushes the ends of a measurement segment outward along its own direction until neither
        ''' lies inside a non-transparent polygon grown by 0.005. A steps backward and B forward by
        ''' 0.1, and each move is written into the segment. Example: an A sitting 0.25 inside a wall
        ''' along the line needs three steps and ends 0.3 further out.
        ''' </summary>
        Public Sub EstendiSegmentoDiMisura(id As Integer)
            On Error Resume Next
            'provo ad estendere il segmento in direzione della retta che lo contiene alle estremità
            'in modo da vedere se posso incontrare due distinte componenti separate del ponte termico
            'faccio procedere lungo la retta di emanazione secondo un passo h e trovo 
            Dim S = SegmentiDiMisura(id)
            Dim PpA As Point2D = New Point2D(S.PuntoA.x, S.PuntoA.y)
            Dim PpB As Point2D = New Point2D(S.PuntoB.x, S.PuntoB.y)

            Dim vv As New Vector2D(PpB.X - PpA.X, PpB.Y - PpA.Y)
            vv.Normalize()
            Dim H As Double = 0.1
            Dim trovato, cambiato As Boolean
            Dim maxT As Integer = 1000
            Do
                trovato = True
                For i = 0 To Poligoni.Count - 1
                    If Poligoni(i).Trasparente Then Continue For

                    Dim poly = Poligoni(i).getPoligono(False, False, 4)
                    poly.Outset(0.005)
                    ' Once a step is taken, cambiato stays True, so the inner loop exits early
                    ' only when its first test moves nothing; otherwise it keeps testing up to 101
                    ' times.
                    cambiato = False
                    For j = 0 To 100
                        If poly.IsInside(PpA) Then
                            PpA.X -= vv.X * H
                            PpA.Y -= vv.Y * H

                            S.PuntoA.x = PpA.X
                            S.PuntoA.y = PpA.Y
                            cambiato = True
                            trovato = False
                        End If

                        If poly.IsInside(PpB) Then
                            PpB.X += vv.X * H
                            PpB.Y += vv.Y * H

                            S.PuntoB.x = PpB.X
                            S.PuntoB.y = PpB.Y
                            cambiato = True
                            trovato = False
                        End If

                        If cambiato = False Then Exit For
                    Next
                Next
                ' A pass that moves nothing ends the loop. Otherwise passes repeat, because moving
                ' out of one polygon can place an end inside an earlier one; maxT limits this to
                ' about a thousand passes.
                If trovato = True Or maxT <= 0 Then Exit Do
                maxT -= 1
            Loop


        End Sub

        ''' <summary>
        ''' Nudges a measurement segment by 0.001 along its normal. For nearly vertical or
        ''' horizontal segments, the normal's main component is set to point toward the nearer side
        ''' of the model's bounding box; slanted segments move along the unit normal as computed.
        ''' Example: segment (1,0)-(1,2) in a box spanning x 0 to 5 has normal (-1,0), is nearer
        ''' xmin, and moves to x 0.999.
        ''' </summary>
        Public Sub SpostaSegmentoDiMisura(id As Integer)
            On Error Resume Next
            Dim SMO = SegmentiDiMisura(id)
            Dim vv As New Vector2D(-(SMO.PuntoB.y - SMO.PuntoA.y), SMO.PuntoB.x - SMO.PuntoA.x)
            vv.Normalize()
            Dim xmin, xmax, ymin, ymax As Double
            getBoundingBox(xmin, xmax, ymin, ymax)
            If Math.Abs(vv.X) > 0.99 Then
                If Math.Abs(SMO.PuntoA.x - xmin) < Math.Abs(SMO.PuntoA.x - xmax) Then
                    vv.X = -1
                Else
                    vv.X = 1
                End If
            Else
                If Math.Abs(vv.Y) > 0.99 Then
                    If Math.Abs(SMO.PuntoA.y - ymin) < Math.Abs(SMO.PuntoA.y - ymax) Then
                        vv.Y = -1
                    Else
                        vv.Y = 1
                    End If

                Else

                End If
            End If

            Dim delta = 0.001
            SMO.PuntoA.x += vv.X * delta
            SMO.PuntoA.y += vv.Y * delta
            SMO.PuntoB.x += vv.X * delta
            SMO.PuntoB.y += vv.Y * delta

        End Sub
        ''' <summary>
        ''' Moves the segment parallel to itself by the distance of the click along the normal.
        ''' delta is the projection of the click minus the midpoint onto the unit normal, and a
        ''' negative value flips the normal. Example: segment (0,0)-(2,0) has normal (0,1); a click
        ''' at (1,0.3) gives delta 0.3, and the segment moves to y 0.3.
        ''' </summary>
        Public Sub SpostaSegmentoDiMisura(id As Integer, pCliccato As Point2D)
            On Error Resume Next
            Dim SMO = SegmentiDiMisura(id)
            Dim vv As New Vector2D(-(SMO.PuntoB.y - SMO.PuntoA.y), SMO.PuntoB.x - SMO.PuntoA.x)
            vv.Normalize()

            Dim delta As Double
            Dim vv1 As New Vector2D(pCliccato.X - (SMO.PuntoA.x + SMO.PuntoB.x) / 2, pCliccato.Y - (SMO.PuntoA.y + SMO.PuntoB.y) / 2)
            delta = Vector2D.DotProduct(vv1, vv)
            If delta < 0 Then vv *= -1
            delta = Math.Abs(delta)

            SMO.PuntoA.x += vv.X * delta
            SMO.PuntoA.y += vv.Y * delta
            SMO.PuntoB.x += vv.X * delta
            SMO.PuntoB.y += vv.Y * delta

        End Sub

        ''' <summary>
        ''' Calcola il parametro u nel punto compreso tra i punti A e B usando la definizione originale della UNI EN ISO 10211
        ''' sommando le intersezioni
        ''' 
        ''' (Sum(a_i*Lambda_i))^-1
        ''' </summary>
        ''' <param name="x1">Coordinata X punto A</param>
        ''' <param name="y1">Coordinata Y punto A</param>
        ''' <param name="x2">Coordinata X punto B</param>
        ''' <param name="y2">Coordinata Y punto B</param>
        ''' <returns></returns>
        Public Function CalcolaUDaPuntoAPunto(x1 As Double, y1 As Double, x2 As Double, y2 As Double, ByRef nome As String, terreno As Boolean,
                                              Optional dw As Double = 0, Optional dt As Double = 0) As Double
            ' Each polygon the line crosses adds its crossed length divided by the value
            ' GetSpessore returns in tmp1, and boundary conditions add their positive intersection
            ' values. R is the reciprocal of the sum and stays 0 when nothing is crossed. nome
            ' receives the name of the first crossed polygon.
            On Error Resume Next
            nome = ""
            Dim l As Double
            Dim uartot As Double
            Dim R As Double
            Dim rp As Double
            Dim tmp1 As Double
            Dim tmp2 As Double
            For i = 0 To Poligoni.Count - 1
                l = Poligoni(i).GetSpessore(x1, y1, x2, y2, tmp1)
                ' tmp2 takes Lambda from the last polygon of material type 3 or 34, whether or not
                ' the line crosses it; the ground formulas below use it.
                If Poligoni(i).Materiale.Tipo = 3 OrElse Poligoni(i).Materiale.Tipo = 34 Then
                    tmp2 = Poligoni(i).Materiale.Lambda
                End If
                If l > 0 Then
                    If nome = "" Then nome = Poligoni(i).Nome
                    uartot += l / tmp1
                End If
            Next
            For j = 0 To CondizioniAlContorno.Count - 1
                rp = CondizioniAlContorno(j).GetIntersezione(x1, y1, x2, y2)
                If rp > 0 Then uartot += rp
            Next
            If uartot > 0 Then R = 1 / uartot

            ' With terreno set, the result is replaced by a ground formula. A nearly vertical
            ' line, within 0.01 in x, uses dt with a fixed depth of 8: for dt below 8, R =
            ' 2·tmp2/(8π+dt)·ln(8π/dt+1). Example: tmp2 of 2 and dt of 0.5 give 4/25.633 ×
            ' ln(51.27) ≈ 0.614.
            If terreno Then
                Dim RIG, ris As Double
                Dim Hlimit = 8
                If Math.Abs(x1 - x2) < 0.01 Then
                    If dt < Hlimit Then
                        RIG = (2 * tmp2 / (Math.PI * Hlimit + dt) * Math.Log(Math.PI * Hlimit / dt + 1))
                    Else
                        RIG = tmp2 / (0.457 * Hlimit + dt)
                    End If
                    R = RIG
                Else
                    ' For other lines, dw is raised to at least dt and the formula uses hZ; when
                    ' hZ is not positive, R keeps the value summed above.
                    If dw < dt Then dw = dt
                    If hZ > 0 Then
                        ris = (2 * tmp2 / (Math.PI * hZ)) * (1 + dt / (2 * (dt + hZ))) * Math.Log(hZ / dw + 1)
                        R = ris
                    End If
                End If
            End If


            Return R
        End Function

        ''' <summary>
        ''' Calcola la resistenza della parete nella sua parte interna ed esterna
        ''' secondo le specifiche dell'appendice C della UNI EN ISO 10209-2
        ''' al fine di poterla usare nel calcolo delle condizioni di disaccoppiamento
        ''' </summary>
        Public Sub CalcolaUDaPuntoAPuntodwdt(ByRef dw As Double, ByRef dt As Double)
            ' Scans only segments flagged as the wall or the floor of the foundation node. Crossed
            ' lengths and their ratios are summed separately for the floor (dT2, uarDT) and the
            ' wall (dW2, uarDW) over all such segments, with no reset between segments. Boundary
            ' values go to the wall sum when that segment crossed any polygon as a wall line, and
            ' otherwise to the floor sum.
            On Error Resume Next
            Dim uarDW As Double
            Dim uarDT As Double
            Dim R As Double
            Dim rp As Double
            Dim tmp1 As Double
            Dim tmp2 As Double
            Dim dW2 As Double
            Dim dT2 As Double
            Dim x1, y1, x2, y2 As Double
            Dim daA As Boolean
            For K = 0 To SegmentiDiMisura.Count - 1
                If Not (SegmentiDiMisura(K).NodoFondazioneParete_Parete OrElse SegmentiDiMisura(K).NodoFondazioneParete_Pavimento) Then Continue For
                daA = False
                x1 = SegmentiDiMisura(K).PuntoA.x
                y1 = SegmentiDiMisura(K).PuntoA.y
                x2 = SegmentiDiMisura(K).PuntoB.x
                y2 = SegmentiDiMisura(K).PuntoB.y

                For i = 0 To Poligoni.Count - 1
                    tmp1 = Poligoni(i).GetSpessore(x1, y1, x2, y2, tmp2)
                    ' R holds the Lambda of the last polygon of material type 3 or 34 found in any
                    ' segment, and it scales the summed ratios into thicknesses.
                    If Poligoni(i).Materiale.Tipo = 3 OrElse Poligoni(i).Materiale.Tipo = 34 Then
                        R = Poligoni(i).Materiale.Lambda
                    End If
                    If tmp1 > 0 Then
                        If SegmentiDiMisura(K).NodoFondazioneParete_Pavimento Then
                            uarDT += tmp1 / tmp2
                            dT2 += tmp1
                        Else
                            uarDW += tmp1 / tmp2
                            dW2 += tmp1
                            daA = True
                        End If

                    End If
                Next
                For j = 0 To CondizioniAlContorno.Count - 1
                    rp = CondizioniAlContorno(j).GetIntersezione(x1, y1, x2, y2)
                    If daA Then
                        If rp > 0 Then uarDW += rp
                    Else
                        If rp > 0 Then uarDT += rp
                    End If
                Next
            Next
            ' dt is the wall thickness plus the floor's ratio sum scaled by R, and dw is the
            ' wall's ratio sum scaled by R. Example: wall lengths of 0.3, a floor sum of 2.5 and R
            ' of 2 give dt 5.3; a wall sum of 1.5 gives dw 3.0.
            dt = dW2 + R * uarDT
            dw = R * uarDW
        End Sub

        ''' <summary>
        ''' Starts all four outputs from the first condition's temperature, so positions with no
        ''' condition take that value; a later condition with the same position overrides an earlier
        ''' one. Terreno reports whether any ground condition exists.
        ''' </summary>
        Public Sub GetCondizioni(ByRef TEst As Double, ByRef TInt As Double, ByRef TZnr As Double, ByRef TTerra As Double, ByRef Terreno As Boolean)
            On Error Resume Next
            TEst = CondizioniAlContorno(0).Temperatura
            TInt = TEst
            TZnr = TEst
            TTerra = TEst
            Terreno = False
            For j = 0 To CondizioniAlContorno.Count - 1
                Select Case CondizioniAlContorno(j).Posizione
                    Case E_POSIZIONE.Esterno : TEst = CondizioniAlContorno(j).Temperatura
                    Case E_POSIZIONE.Interno : TInt = CondizioniAlContorno(j).Temperatura
                    Case E_POSIZIONE.Terreno : TTerra = CondizioniAlContorno(j).Temperatura : Terreno = True
                    Case E_POSIZIONE.Znr : TZnr = CondizioniAlContorno(j).Temperatura
                End Select

            Next
        End Sub
        ''' <summary>
        ''' Writes each temperature to every condition with the matching position; conditions with
        ''' other positions are left unchanged.
        ''' </summary>
        Public Sub SetCondizioni(TEst As Double, TInt As Double, TZnr As Double, TTerra As Double)
            On Error Resume Next
            For j = 0 To CondizioniAlContorno.Count - 1
                Select Case CondizioniAlContorno(j).Posizione
                    Case E_POSIZIONE.Esterno : CondizioniAlContorno(j).Temperatura = TEst
                    Case E_POSIZIONE.Interno : CondizioniAlContorno(j).Temperatura = TInt
                    Case E_POSIZIONE.Terreno : CondizioniAlContorno(j).Temperatura = TTerra
                    Case E_POSIZIONE.Znr : CondizioniAlContorno(j).Temperatura = TZnr
                End Select
            Next
        End Sub

        ''' <summary>
        ''' verifica se due ponti termici sono diversi
        ''' </summary>
        ''' <param name="p1">primo ponte</param>
        ''' <param name="p2">secondo ponte</param>
        ''' <returns>
        ''' True      i ponti sono diversi
        ''' False   i ponti sono uguali
        ''' </returns>
        ''' <remarks></remarks>
        Public Shared Function PonteCambiato(p1 As PonteTermicoFEM, p2 As PonteTermicoFEM) As Boolean
            ' Compares only the polygons. A Nothing argument counts as unchanged, a different
            ' count as changed, and each polygon of p1 must have a GUID match in p2 that is Equal.
            ' Boundary conditions, temperatures and other settings do not affect the result.
            On Error Resume Next
            If p1 Is Nothing OrElse p2 Is Nothing Then Return False
            If p1.Poligoni.Count <> p2.Poligoni.Count Then Return True
            Dim trovato As Boolean
            For i = 0 To p1.Poligoni.Count - 1
                trovato = False
                For j = 0 To p2.Poligoni.Count - 1
                    If p1.Poligoni(i).GUID = p2.Poligoni(j).GUID Then
                        trovato = True
                        If Not p1.Poligoni(i).Equals(p2.Poligoni(j)) Then Return True
                    End If
                Next
                If Not trovato Then Return True
            Next
            Return False
        End Function

        ''' <summary>
        ''' Makes a deep copy through a binary serialization round trip in memory; the copy keeps
        ''' the same GUID, and every nested object is duplicated rather than shared.
        ''' </summary>
        Public Function Clone() As Object Implements System.ICloneable.Clone
            Dim stream As New MemoryStream
            Dim formatter As New Runtime.Serialization.Formatters.Binary.BinaryFormatter
            formatter.Serialize(stream, Me)
            stream.Seek(0, SeekOrigin.Begin)
            Dim PTF As PonteTermicoFEM = formatter.Deserialize(stream)
            stream.Close()
            Return PTF
        End Function

        ''' <summary>
        ''' Produces two lines: the model name, then the city's own text.
        ''' </summary>
        Public Overrides Function ToString() As String
            Dim str = String.Format("{0}{1}{2}", Nome, vbCrLf, Città.ToString)
            Return str
        End Function

    End Class
End Namespace

' Holds the descriptive and computed properties of a building element whose Materiali list runs
' from the inside surface at index 0 to the outside surface at the last index, and derives thermal
' figures from that list. Resistance, transmittance, areal heat capacity, mass and thickness are
' each summed layer by layer. Layers of Tipo 0 are either treated as whole-layer conductances or
' left out, depending on the method. CreaVetro builds such a stack for a glazing, computes its U
' and writes it to a database, while Ulimite maps Tipo and Disposizione to a limit category with
' the same split that IsSolaio mirrors and then scales the limit from ULimiteStruttura.
' PosizioneIsolante classifies where insulating layers sit across the thickness, and most
' properties simply get and set p_ fields.
Imports LOGICAL.Archivio
Imports Servizi
Imports TERMOLOG.Strumenti
Imports System.Drawing

Namespace Elementi

    Partial Public Class Opaca
        Inherits Base
        Implements System.Xml.Serialization.IXmlSerializable

#Region "STATIC"

#End Region

#Region "Costanti"

        ''' <summary>
        ''' Builds a glazing as a layer stack, computes its transmittance, stores it and returns the
        ''' resulting Id. Layers are read by name or by fixed record id from
        ''' Strumenti.Programma.Nome_db, while the finished element is written to nomedb. On Error
        ''' Resume Next covers the whole body, so a failed lookup or write is passed over and the
        ''' method still reaches its return.
        ''' </summary>
        Public Overloads Shared Function CreaVetro(nomedb As String, nome As String, lastre As Integer, slastra As Integer, gas As Opaca.E_GAS, sinter As Integer, bassoemissivo As Boolean) As Integer

            Dim vetro As Integer
            On Error Resume Next

            'crea oggetto
            Dim opa As New Opaca
            ' Fixed defaults for every created glazing: vertical, losing heat toward the exterior,
            ' current year, zone index 4, with the Glaser, phase-shift and transmittance flags
            ' off.
            opa.Tipo = Opaca.TIPO_DB_VETRO
            opa.Nome = nome
            opa.Disposizione = "Verticale"
            opa.ComuneSfasamento = "Milano"
            opa.siGlaser = False
            opa.siSfasa = False
            opa.siTrasm = False
            opa.DisperdeVerso = "Esterno"
            opa.Anno_Struttura = Now.Year
            opa.IndiceZona_Struttura = 4
            opa.Visibile = True
            Dim mat As Materiale
            'setta resistenze inter
            mat = New Materiale
            ' The internal surface layer goes in first, so index 0 of Materiali is the inside
            ' face; the external one is appended last, after the panes.
            mat.RetrieveFromName(Strumenti.Programma.Nome_db, "Adduttanza interna (flusso orizzontale)", "", Nothing)
            opa.Materiali.Add(mat)
            ' Non-positive thicknesses fall back to 4 for a pane and 12 for a gap, in the same
            ' unit as Spessore, which the other methods divide by 1000 to get metres.
            If slastra <= 0 Then slastra = 4
            If sinter <= 0 Then sinter = 12

            ' With lastre = 1 a single pane is added with its loaded emissivities, and 2 or 3 give
            ' alternating panes and gaps. Any other count adds no pane at all, leaving only the
            ' two surface layers.
            Select Case lastre
                Case 1
                    mat = New Materiale
                    mat.RetrieveFromId(Strumenti.Programma.Nome_db, 1998, True)
                    mat.Spessore = slastra
                    opa.Materiali.Add(mat)
                Case 2, 3
                    ' Each pass appends one pane and the gap after it, so lastre - 1 passes plus
                    ' the closing pane below give lastre panes and lastre - 1 gaps. For lastre = 2
                    ' with 4 and 12 the stack is: inner surface, pane 4, gap 12, pane 4, outer
                    ' surface.
                    For i = 1 To lastre - 1
                        'aggiunge lastra
                        mat = New Materiale
                        mat.RetrieveFromId(Strumenti.Programma.Nome_db, 1998, True)
                        mat.Spessore = slastra
                        mat.EpsilonEsterno = 0.89
                        mat.EpsilonInterno = 0.89

                        ' With bassoemissivo, the pane added on the pass where i = lastre - 1 gets
                        ' inner emissivity 0.17, and so does the closing pane below. For lastre =
                        ' 3 the second and third panes take 0.17 and the first keeps 0.89; for
                        ' lastre = 2 both panes take 0.17.
                        If i = lastre - 1 And bassoemissivo Then
                            mat.EpsilonInterno = 0.17
                        End If

                        opa.Materiali.Add(mat)

                        'aggiunge intercapedine
                        Select Case gas
                            ' Each gas choice selects a different material record id for the gap;
                            ' when gas matches none of the five cases, vetro keeps the value from
                            ' a previous pass.
                            Case E_GAS.argon
                                vetro = 1994
                            Case E_GAS.aria
                                vetro = 1993
                            Case E_GAS.kripton
                                vetro = 1996
                            Case E_GAS.SF6
                                vetro = 1995
                            Case E_GAS.XENO
                                vetro = 1997
                        End Select
                        mat = New Materiale
                        mat.RetrieveFromId(Strumenti.Programma.Nome_db, vetro, True)
                        ' The gap takes sinter as its thickness, overriding whatever the loaded
                        ' record held.
                        mat.Spessore = sinter
                        opa.Materiali.Add(mat)
                    Next i

                    'aggiunge lastra
                    mat = New Materiale
                    ' Closing pane, nearest the exterior; adding it outside the loop makes the
                    ' stack end with a pane rather than a gap.
                    mat.RetrieveFromId(Strumenti.Programma.Nome_db, 1998, True)
                    mat.Spessore = slastra
                    mat.EpsilonEsterno = 0.89
                    mat.EpsilonInterno = 0.89
                    If bassoemissivo Then
                        mat.EpsilonInterno = 0.17
                    End If
                    opa.Materiali.Add(mat)


            End Select

            'setta resistenze est
            mat = New Materiale
            ' External surface layer, appended last so it sits at the outside end of the stack.
            mat.RetrieveFromName(Strumenti.Programma.Nome_db, "Adduttanza esterna (flusso orizzontale)", "", Nothing)
            opa.Materiali.Add(mat)
            '
            opa.Vetro673 = True
            ' CalcolaU first fills U from the layer sum. The next lines then overwrite U with
            ' VETRO_calcoloUg.VETRO.Ug, read after Calcola_Vetro_Ug runs, so the stored U is that
            ' Ug figure rather than the layer-sum result.
            opa.CalcolaU()
            opa.Calcola_Vetro_Ug()
            ' Once U is set, the element is written to nomedb, and the Id the object holds
            ' afterwards becomes the return value.
            opa.U = opa.VETRO_calcoloUg.VETRO.Ug

            'scrive su db
            opa.writeOnDB(nomedb, True, False, False, Nothing)

            'restituisce id creato
            CreaVetro = opa.Id


        End Function


#End Region


        Public Property indexBtrx As Integer
            Get
                indexBtrx = p_indexBtrx
            End Get
            Set(value As Integer)
                p_indexBtrx = value
            End Set
        End Property
        Public Property Btrx As Single
            Get
                Btrx = pBtrx
            End Get
            Set(value As Single)
                pBtrx = value
            End Set
        End Property
        ''' <summary>
        ''' Read by Ulimite through p_indexACvsTerreno when the element faces the ground: 0 or 1
        ''' divide the limit by 0.45, 2 divides it by 0.8, and other values leave it unchanged.
        ''' </summary>
        Public Property indexACvsTerreno As Integer
            Get
                indexACvsTerreno = p_indexACvsTerreno
            End Get
            Set(value As Integer)
                p_indexACvsTerreno = value
            End Set
        End Property

        Public Property VelocitaVento_rse_rsi As Double
            Get
                VelocitaVento_rse_rsi = pVelocitaVento_rse_rsi
            End Get
            Set(value As Double)
                pVelocitaVento_rse_rsi = value
            End Set
        End Property

        ''' <summary>
        ''' Set to True by CreaVetro just before the glazing's U is computed.
        ''' </summary>
        Public Property Vetro673 As Boolean
            Get
                Vetro673 = pVetro673
            End Get
            Set(value As Boolean)
                pVetro673 = value
            End Set
        End Property


        Private _CipPrima As Double   ' transitori

        ''' <summary>
        ''' siTrasm, siSfasa and siGlaser are all set to False by CreaVetro for a new glazing.
        ''' </summary>
        Public Property siTrasm As Boolean
            Get
                siTrasm = p_siTrasm
            End Get
            Set(value As Boolean)
                p_siTrasm = value
            End Set
        End Property

        Public Property siSfasa As Boolean
            Get
                siSfasa = p_siSfasa
            End Get
            Set(value As Boolean)
                p_siSfasa = value
            End Set
        End Property


        Public Property chkSfasa As Boolean
            Get
                chkSfasa = p_chkSfasa
            End Get
            Set(value As Boolean)
                p_chkSfasa = value
            End Set
        End Property
        Public Property siGlaser As Boolean
            Get
                siGlaser = p_siGlaser
            End Get
            Set(value As Boolean)
                p_siGlaser = value
            End Set
        End Property
        Public Property siCip As Boolean
            Get
                siCip = p_siCip
            End Get
            Set(value As Boolean)
                p_siCip = value
            End Set
        End Property
        ''' <summary>
        ''' Unlike its neighbours, backed by the private _CipPrima field declared above rather than
        ''' a p_ field.
        ''' </summary>
        Public Property CipPrima As Double
            Get
                CipPrima = _CipPrima
            End Get
            Set(value As Double)
                _CipPrima = value
            End Set
        End Property


        Public Property siDisCAM As Boolean
            Get
                siDisCAM = p_siDisCAM
            End Get
            Set(value As Boolean)
                p_siDisCAM = value
            End Set
        End Property

        Public Property boolMuroTrombe As Boolean
            Get
                boolMuroTrombe = p_boolMuroTrombe
            End Get
            Set(value As Boolean)
                p_boolMuroTrombe = value
            End Set
        End Property

        Public Property Vv_sw As Double
            Get
                Vv_sw = p_Vv_sw
            End Get
            Set(value As Double)
                p_Vv_sw = value
            End Set
        End Property


        Public Property TInt As Double
            Get
                TInt = p_TInt
            End Get
            Set(value As Double)
                p_TInt = value
            End Set
        End Property

        Public Property Ac As Double
            Get
                Ac = p_Ac
            End Get
            Set(value As Double)
                p_Ac = value
            End Set
        End Property

        Public Property boolMuroTrombe_opaca As Boolean
            Get
                boolMuroTrombe_opaca = p_boolMuroTrombe_opaca
            End Get
            Set(value As Boolean)
                p_boolMuroTrombe_opaca = value
            End Set
        End Property


        'sfasamento

        Public Property Sfasamento_TSupInterna() As Double()
            Get
                ' The Sfasamento arrays are handed over by reference in both directions, so a
                ' caller that edits a returned array changes the element's stored data.
                Sfasamento_TSupInterna = p_Sfasamento_TSupInterna
            End Get
            Set(value() As Double)
                p_Sfasamento_TSupInterna = value
            End Set
        End Property

        Public Property Sfasamento_TSupEsterna() As Double()
            Get
                Sfasamento_TSupEsterna = p_Sfasamento_TSupEsterna
            End Get
            Set(value() As Double)
                p_Sfasamento_TSupEsterna = value
            End Set
        End Property
        Public Property Sfasamento_Irraggiamento() As Double()
            Get
                Sfasamento_Irraggiamento = p_Sfasamento_Irraggiamento
            End Get
            Set(value() As Double)
                p_Sfasamento_Irraggiamento = value
            End Set
        End Property
        Public Property Sfasamento_TEsterna() As Double()
            Get
                Sfasamento_TEsterna = p_Sfasamento_TEsterna
            End Get
            Set(value() As Double)
                p_Sfasamento_TEsterna = value
            End Set
        End Property


        Public Property Sfasamento_Y12_Modulo As Double
            Get
                Sfasamento_Y12_Modulo = p_Sfasamento_Y12_Modulo
            End Get
            Set(value As Double)
                p_Sfasamento_Y12_Modulo = value
            End Set
        End Property
        Public Property Sfasamento_Y22_Sfasamento As Double
            Get
                Sfasamento_Y22_Sfasamento = p_Sfasamento_Y22_Sfasamento
            End Get
            Set(value As Double)
                p_Sfasamento_Y22_Sfasamento = value
            End Set
        End Property
        Public Property Sfasamento_Y22_Modulo As Double
            Get
                Sfasamento_Y22_Modulo = p_Sfasamento_Y22_Modulo
            End Get
            Set(value As Double)
                p_Sfasamento_Y22_Modulo = value
            End Set
        End Property
        Public Property Sfasamento_Y11_Sfasamento As Double
            Get
                Sfasamento_Y11_Sfasamento = p_Sfasamento_Y11_Sfasamento
            End Get
            Set(value As Double)
                p_Sfasamento_Y11_Sfasamento = value
            End Set
        End Property
        Public Property Sfasamento_Y11_Modulo As Double
            Get
                Sfasamento_Y11_Modulo = p_Sfasamento_Y11_Modulo
            End Get
            Set(value As Double)
                p_Sfasamento_Y11_Modulo = value
            End Set
        End Property
        Public Property Sfasamento_C2 As Double
            Get
                Sfasamento_C2 = p_Sfasamento_C2
            End Get
            Set(value As Double)
                p_Sfasamento_C2 = value
            End Set
        End Property
        Public Property Sfasamento_C1 As Double
            Get
                Sfasamento_C1 = p_Sfasamento_C1
            End Get
            Set(value As Double)
                p_Sfasamento_C1 = value
            End Set
        End Property

        Public Property SfasamentoAttenuazione As Double
            Get
                SfasamentoAttenuazione = p_SfasamentoAttenuazione
            End Get
            Set(value As Double)
                p_SfasamentoAttenuazione = value
            End Set
        End Property

        Public Property SfasamentoTemporale As Double
            Get
                SfasamentoTemporale = p_SfasamentoTemporale
            End Get
            Set(value As Double)
                p_SfasamentoTemporale = value
            End Set
        End Property

        Public Property SfasamentoColore As Integer
            Get
                SfasamentoColore = p_SfasamentoColore
            End Get
            Set(value As Integer)
                p_SfasamentoColore = value
            End Set
        End Property
        ''' <summary>
        ''' p_U is written directly by CalcolaU, bypassing this setter, and CreaVetro overwrites it
        ''' with the glazing Ug.
        ''' </summary>
        Public Property U As Single
            Get
                U = p_U
            End Get
            Set(value As Single)
                p_U = value
            End Set
        End Property
        ''' <summary>
        ''' Maps Esposizione codes 0 to 9 to labels, with codes 6 to 9 taken from constants; any
        ''' other code yields an empty string.
        ''' </summary>
        Public ReadOnly Property Esposizione_Stringa() As String
            Get

                Select Case Esposizione
                    Case 0 : Esposizione_Stringa = "Nessun irraggiamento"
                    Case 1 : Esposizione_Stringa = "Orizzontale"
                    Case 2 : Esposizione_Stringa = "N"
                    Case 3 : Esposizione_Stringa = "S"
                    Case 4 : Esposizione_Stringa = "E"
                    Case 5 : Esposizione_Stringa = "W"
                    Case 6 : Esposizione_Stringa = NORD_OVEST
                    Case 7 : Esposizione_Stringa = NORD_EST
                    Case 8 : Esposizione_Stringa = SUD_OVEST
                    Case 9 : Esposizione_Stringa = SUD_EST
                    Case Else
                        Esposizione_Stringa = String.Empty
                End Select

            End Get
        End Property
        ''' <summary>
        ''' Sums thickness/1000 divided by Lambda over all layers except Tipo 0 ones and those with
        ''' non-positive Lambda, then inverts the total. Example: 200 at Lambda 0.5 gives 0.4 and
        ''' 100 at Lambda 0.04 gives 2.5, so Rt = 2.9 and the result is about 0.345. An empty or
        ''' fully excluded list returns 0.
        ''' </summary>
        Public ReadOnly Property USenzah() As Double
            Get
                Dim Rt As Double

                On Error Resume Next


                For i As Integer = 0 To p_Materiali.Count - 1

                    ' Tipo 0 layers are skipped here, whereas R and CalcolaU count them as
                    ' 1/Lambda without thickness.
                    If p_Materiali.Item(i).Tipo = 0 Then GoTo salta
                    'se la lambda è nulla lo escludo
                    If p_Materiali.Item(i).Lambda > 0 Then
                        Rt += (p_Materiali.Item(i).Spessore / 1000) / p_Materiali.Item(i).Lambda
                    End If
salta:
                Next

                If Rt <> 0 Then
                    USenzah = 1 / Rt
                Else
                    USenzah = 0
                End If

            End Get
        End Property

        Private _Tipo As String

        ''' <summary>
        ''' Compared case-insensitively against the TIPO_ constants by IsSolaio, IsVetro and
        ''' Ulimite. Ulimite calls ToLower on it with no error handler, so the value must be set
        ''' before Ulimite runs.
        ''' </summary>
        Public Property Tipo As String
            Get
                Tipo = _Tipo
            End Get
            Set(value As String)
                _Tipo = value
            End Set
        End Property


        Public Property AreaImposta As Double
            Get
                AreaImposta = p_AreaImposta
            End Get
            Set(value As Double)
                p_AreaImposta = value
            End Set
        End Property

        ''' <summary>
        ''' Only the values orizzontale and inclinata, in any case, change behaviour: a parete with
        ''' either is treated as a solaio and given the Copertura limit category.
        ''' </summary>
        Public Property Disposizione As String
            Get
                Disposizione = pDisposizione
            End Get
            Set(value As String)
                pDisposizione = value
            End Set
        End Property

        ''' <summary>
        ''' Without materials the stored SpessoreNonCalcolato is returned. Otherwise every layer's
        ''' Spessore is summed, Tipo 0 layers included, so their thickness also counts toward the
        ''' total that PosizioneIsolante splits.
        ''' </summary>
        Public ReadOnly Property Spessore As Double
            Get

                If pSenzaMateriali Then
                    Spessore = pSpessoreNonCalcolato
                Else
                    Return p_Materiali.Sum(Function(p) p.Spessore)
                End If


            End Get

        End Property

        ''' <summary>
        ''' Read by Spessore in place of the layer sum whenever pSenzaMateriali is set; it has no
        ''' effect on Spessore otherwise.
        ''' </summary>
        Public Property SpessoreNonCalcolato As Double
            Get
                SpessoreNonCalcolato = pSpessoreNonCalcolato
            End Get
            Set(value As Double)
                pSpessoreNonCalcolato = value
            End Set
        End Property

        ''' <summary>
        ''' Adds thickness/1000/Lambda for ordinary layers and 1/Lambda for Tipo 0 layers, in which
        ''' Lambda acts as a conductance of the whole layer. Example: Tipo 0 layers at 8 and 25 give
        ''' 0.125 and 0.04, and 300 at Lambda 0.5 gives 0.6, so R = 0.765. Ordinary layers with
        ''' non-positive Lambda are skipped.
        ''' </summary>
        Public ReadOnly Property R As Double
            Get
                'ritorna la resistenza parziale
                On Error Resume Next


                For i As Integer = 0 To p_Materiali.Count - 1

                    If p_Materiali.Item(i).Tipo = 0 Then
                        R += 1 / p_Materiali.Item(i).Lambda
                    Else
                        If p_Materiali.Item(i).Lambda > 0 Then
                            R += (p_Materiali.Item(i).Spessore / 1000) / p_Materiali.Item(i).Lambda
                        End If
                    End If

                Next
            End Get

        End Property
        ''' <summary>
        ''' Sums thickness in metres times Ro times Capacita over all layers, Tipo 0 ones included.
        ''' Example: 200 with Ro 1800 and Capacita 1000 gives 0.2 × 1800 × 1000 = 360000. An empty
        ''' list gives 0.
        ''' </summary>
        Public ReadOnly Property CapacitàTermicaAreica As Double
            Get

                For i As Integer = 0 To p_Materiali.Count - 1

                    CapacitàTermicaAreica = CapacitàTermicaAreica + (p_Materiali.Item(i).Spessore / 1000 * p_Materiali.Item(i).Ro * p_Materiali.Item(i).Capacita)

                Next
            End Get

        End Property

        ' comune della struttura
        Public Property ComuneSfasamento As String
            Get
                ComuneSfasamento = p_ComuneSfasamento
            End Get
            Set(value As String)
                p_ComuneSfasamento = value
            End Set
        End Property


        'anno e indice zona della struttura
        Public Property Anno_Struttura As Integer
            Get
                ' Anno_Struttura and IndiceZona_Struttura feed Ulimite only when LavoroSuArchivio
                ' is set, as the year of the reference date and the zone index.
                Anno_Struttura = p_Anno_Struttura
            End Get
            Set(value As Integer)
                p_Anno_Struttura = value
            End Set
        End Property
        Public Property IndiceZona_Struttura As Integer
            Get
                IndiceZona_Struttura = p_IndiceZona_Struttura
            End Get
            Set(value As Integer)
                p_IndiceZona_Struttura = value
            End Set
        End Property


        Private _Immagine As String

        Public Property Immagine As String
            Get
                Immagine = _Immagine
            End Get
            Set(value As String)
                _Immagine = value
            End Set
        End Property
        ''' <summary>
        ''' Resolves the image path for this element from its own Id via the shared overload.
        ''' </summary>
        Public Function getNomeImmagine() As String
            Return getNomeImmagine(MyBase.Id)
        End Function
        ''' <summary>
        ''' Builds the file name from the id inside Strumenti.Programma.Folder_Immagini; for id 42
        ''' the name is opaca-42.bmp. The path is only composed, and the file is not checked for
        ''' existence.
        ''' </summary>
        Public Shared Function getNomeImmagine(id As Integer) As String
            Return IO.Path.Combine(Strumenti.Programma.Folder_Immagini, String.Format("opaca-{0}.bmp", id.ToString))
        End Function

        ''' <summary>
        ''' Converted to an enum by VERSO_DaStringaAEnum in Ulimite; a TERRENO result triggers the
        ''' ground divisor there.
        ''' </summary>
        Public Property DisperdeVerso As String
            Get
                DisperdeVerso = p_DisperdeVerso
            End Get
            Set(value As String)
                p_DisperdeVerso = value
            End Set
        End Property

        ''' <summary>
        ''' Holds the text that Ulimite turns into a limits XML name through
        ''' LimitiENormative.GETNomeXML_DaTesto in the archive branch.
        ''' </summary>
        Public Property Limiti_Archivio As String
            Get
                Limiti_Archivio = p_Limiti_Archivio
            End Get
            Set(value As String)
                p_Limiti_Archivio = value
            End Set
        End Property

        ''' <summary>
        ''' Returns True for pavimento, soffitto and copertura, and for parete when Disposizione is
        ''' orizzontale or inclinata. Vetro, porta, cassonetto, other parete layouts and unmatched
        ''' types give False. For the same inputs, the category mapping in Ulimite yields Copertura,
        ''' Pavimento or Soffitto exactly where this returns True.
        ''' </summary>
        Public Function IsSolaio() As Boolean
            Dim solaio As Boolean

            On Error Resume Next

            'in caso vada modificata la isSolaio, modificare anche la pagina di setup del progetto per il calcolo di ULimite
            'la logica del ULimite si basa infatti su questa "strana" simmetria
            Select Case Tipo.ToLower

                Case TIPO_DB_VETRO.ToLower
                    solaio = False
                ' A parete with a layout other than the two listed leaves solaio at its initial
                ' False.
                Case TIPO_FRM_DB_PARETE.ToLower

                    Select Case Disposizione.ToLower
                        Case "orizzontale", "inclinata"
                            solaio = True

                    End Select

                Case TIPO_FRM_DB_PAVIMENTO.ToLower
                    solaio = True
                Case TIPO_FRM_DB_SOFFITTO.ToLower
                    solaio = True
                Case TIPO_FRM_DB_COPERTURA.ToLower
                    solaio = True
                Case TIPO_FRM_DB_PORTA.ToLower
                    solaio = False
                Case TIPO_FRM_DB_CASSONETTO.ToLower
                    solaio = False

            End Select

            IsSolaio = solaio

        End Function

        Public Function IsVetro() As Boolean

            On Error Resume Next
            ' Case-insensitive match against the database vetro constant only. A Tipo holding
            ' TIPO_FRM_VETRO, as FromTipoToString returns, matches only if both constants lower to
            ' the same text.
            IsVetro = Tipo.ToLower = TIPO_DB_VETRO.ToLower


        End Function

        ''' <summary>
        ''' Computes surface mass as the sum of thickness in metres times Ro, or returns the stored
        ''' pRoNonCalcolata when the element has no materials. Unless IncludiIntonaci is True,
        ''' layers whose name contains intonaco or intonaci in any case are left out. Example: 15
        ''' with Ro 1400 named Intonaco interno is skipped and 250 with Ro 800 adds 200, giving 200;
        ''' with IncludiIntonaci the result is 221.
        ''' </summary>
        Public Function MassaTotale(Optional IncludiIntonaci As Boolean = False) As Single
            Dim calcolaLostrato As Boolean

            On Error Resume Next

            If pSenzaMateriali Then
                'epb ro fissato
                MassaTotale = pRoNonCalcolata

            Else
                ' Each layer starts as counted and the name test below can only exclude it; a
                ' layer with an empty name is always counted.
                For i As Integer = 0 To p_Materiali.Count - 1

                    calcolaLostrato = True

                    If Not IncludiIntonaci Then
                        'escludo gli intonaci
                        If p_Materiali.Item(i).Nome <> "" Then

                            If InStr(p_Materiali.Item(i).Nome.ToLower, "intonaco") > 0 Then
                                calcolaLostrato = False
                            ElseIf InStr(p_Materiali.Item(i).Nome.ToLower, "intonaci") > 0 Then
                                calcolaLostrato = False
                            End If
                        End If
                    End If

                    If calcolaLostrato Then MassaTotale = MassaTotale + p_Materiali.Item(i).Spessore / 1000 * p_Materiali.Item(i).Ro
                Next

            End If

        End Function

        ''' <summary>
        ''' Dispatches to the shared inside or outside search, passing this element's own layers.
        ''' </summary>
        Public Function getPosizioneIdealeCappotto(interno As Boolean) As Integer

            On Error Resume Next

            If interno Then

                getPosizioneIdealeCappotto = getPosizioneIdealeCappottoInterno(p_Materiali)

            Else

                getPosizioneIdealeCappotto = getPosizioneIdealeCappottoEsterno(p_Materiali)


            End If

        End Function
        ''' <summary>
        ''' Walks from the last layer toward index 0, skipping layers flagged isAdduttanzaIntonaco,
        ''' and decides on the first other one. A layer 30 or thicker returns its own index, and a
        ''' thinner one returns the index before it. Example with five layers where 4 and 3 are
        ''' flagged: layer 2 at 250 returns 2, and at 20 it returns 1. An empty list or an
        ''' all-flagged list returns -1, and a single layer returns 0.
        ''' </summary>
        Public Shared Function getPosizioneIdealeCappottoEsterno(strati As List(Of Materiale)) As Integer

            On Error Resume Next

            If strati.Count = 0 Then Return -1
            If strati.Count = 1 Then Return 0

            For id As Integer = strati.Count - 1 To 0 Step -1

                If strati.Item(id).isAdduttanzaIntonaco Then
                    'skippiamo
                ElseIf strati.Item(id).Spessore < 30 Then
                    Return id - 1
                Else
                    Return id
                End If
            Next
            Return -1

        End Function
        ''' <summary>
        ''' Walks from index 0 and returns the index of the first layer not flagged
        ''' isAdduttanzaIntonaco; with flagged layers at 0 and 1 it returns 2. An empty or
        ''' all-flagged list gives -1, and a single layer returns 1 rather than 0.
        ''' </summary>
        Public Shared Function getPosizioneIdealeCappottoInterno(strati As List(Of Materiale)) As Integer

            On Error Resume Next

            If strati.Count = 0 Then Return -1
            If strati.Count = 1 Then Return 1

            For id As Integer = 0 To strati.Count - 1
                If strati.Item(id).isAdduttanzaIntonaco Then
                    'skippiamo
                Else
                    Return id
                End If
            Next
            Return -1

        End Function
        ''' <summary>
        ''' Returns 0 without any calculation when pfolderTemp is empty, because ULimiteStruttura is
        ''' built from that folder. Otherwise it picks a category from Tipo and Disposizione and
        ''' sets the loss direction. It then loads limits for either the archive year and zone or
        ''' the current project, and computes the limit for Legge90_STATO_DI_FATTO. Finally it
        ''' scales that limit for ground contact and Insufflaggio.
        ''' </summary>
        Public Function Ulimite() As Double

            Dim ulim As ULimiteStruttura

            If pfolderTemp = "" Then GoTo esci

            ulim = New ULimiteStruttura(pfolderTemp)

            Dim CategoriaStruttura As ULimiteStruttura.Enum_CategoriaStruttura
            'in caso vada modificata la isSolaio, modificare anche la pagina di setup del progetto per il calcolo di ULimite
            'la logica del ULimite si basa infatti su questa "strana" simmetria
            Select Case Tipo.ToLower

                Case TIPO_DB_VETRO.ToLower
                    CategoriaStruttura = ULimiteStruttura.Enum_CategoriaStruttura.Vetro_Legge192
                ' A parete laid orizzontale or inclinata is judged as a Copertura, matching
                ' IsSolaio, and any other layout is Opaca_verticale. A Tipo matching no case
                ' leaves CategoriaStruttura at the enum's default value.
                Case TIPO_FRM_DB_PARETE.ToLower

                    Select Case Disposizione.ToLower
                        Case "orizzontale", "inclinata"
                            CategoriaStruttura = ULimiteStruttura.Enum_CategoriaStruttura.Copertura
                        Case Else
                            CategoriaStruttura = ULimiteStruttura.Enum_CategoriaStruttura.Opaca_verticale
                    End Select

                Case TIPO_FRM_DB_PAVIMENTO.ToLower
                    CategoriaStruttura = ULimiteStruttura.Enum_CategoriaStruttura.Pavimento
                Case TIPO_FRM_DB_SOFFITTO.ToLower
                    CategoriaStruttura = ULimiteStruttura.Enum_CategoriaStruttura.Soffitto
                Case TIPO_FRM_DB_COPERTURA.ToLower
                    CategoriaStruttura = ULimiteStruttura.Enum_CategoriaStruttura.Copertura
                Case TIPO_FRM_DB_PORTA.ToLower
                    CategoriaStruttura = ULimiteStruttura.Enum_CategoriaStruttura.Porta
                Case TIPO_FRM_DB_CASSONETTO.ToLower
                    CategoriaStruttura = ULimiteStruttura.Enum_CategoriaStruttura.Cassonetto

            End Select

            ulim.CategoriaStruttura = CategoriaStruttura
            ulim.Verso = VERSO_DaStringaAEnum(DisperdeVerso)

            ' In the archive branch the reference date and zone come from the element's own
            ' Anno_Struttura and IndiceZona_Struttura; otherwise they come from progettoCorrente,
            ' which must then be set.
            If LavoroSuArchivio Then

                ' The reference date is 15 June of Anno_Struttura.
                ulim.E_UnaStruttura_Archivio(DateSerial(Anno_Struttura, 6, 15), Me.IndiceZona_Struttura, LimitiENormative.GETNomeXML_DaTesto(Me.Limiti_Archivio))


            Else

                Dim d As DateTime = Me.progettoCorrente.DataDIA

                ' A project flagged only for certification and not SuperBonus is judged at a fixed
                ' date set here instead of its DataDIA.
                If Me.progettoCorrente.SoloCERTIFICAZIONE AndAlso Not Me.progettoCorrente.SuperBonus Then
                    d = New DateTime(2021, 1, 1)
                End If

                ulim.E_UnaStruttura_Relazione(Me.progettoCorrente, d, "")

            End If

            ' The base limit is computed first; the ground divisor and the Insufflaggio factor
            ' below are then applied to it in turn.
            Ulimite = ulim.CalcolaULimite_Struttura(E_COSA_CALCOLO.Legge90_STATO_DI_FATTO)

            'se è RIVOLTO VERSO IL TERRENO VA DIVISO PER 0,45
            If ulim.Verso = E_VERSO.TERRENO Then
                ' Example: a base limit of 0.36 becomes 0.8 with index 0 or 1 and 0.45 with index
                ' 2; any other index leaves it at 0.36.
                Select Case Me.p_indexACvsTerreno
                    Case 0, 1
                        Ulimite /= 0.45
                    Case 2
                        Ulimite /= 0.8
                End Select
            End If

            ' Insufflaggio 2 or 3 raises the limit by 30%, so the 0.8 from the example above
            ' becomes 1.04.
            If Me.Insufflaggio = 2 OrElse Me.Insufflaggio = 3 Then Ulimite *= 1.3

            ' sgancio eventualmente collegamento dal recordset archivio inutilizzato
            ' evito di chiudere il recordset prima di sganciare il collegamento

            ulim = Nothing

esci:

        End Function

        ''' <summary>
        ''' Maps each E_TIPO to its type constant: VETRO uses TIPO_FRM_VETRO and the others use
        ''' TIPO_FRM_DB_ constants. Unlisted values return an empty string.
        ''' </summary>
        Public Shared Function FromTipoToString(Tipo As E_TIPO) As String


            Select Case Tipo
                Case E_TIPO.COPERTURA
                    FromTipoToString = Opaca.TIPO_FRM_DB_COPERTURA
                Case E_TIPO.PARETE
                    FromTipoToString = Opaca.TIPO_FRM_DB_PARETE
                Case E_TIPO.PAVIMENTO
                    FromTipoToString = Opaca.TIPO_FRM_DB_PAVIMENTO
                Case E_TIPO.PORTA
                    FromTipoToString = Opaca.TIPO_FRM_DB_PORTA
                Case E_TIPO.CASSONETTO
                    FromTipoToString = Opaca.TIPO_FRM_DB_CASSONETTO
                Case E_TIPO.VETRO
                    FromTipoToString = Opaca.TIPO_FRM_VETRO
                Case E_TIPO.SOFFITTO
                    FromTipoToString = Opaca.TIPO_FRM_DB_SOFFITTO

                Case Else
                    FromTipoToString = String.Empty
            End Select
        End Function
        ''' <summary>
        ''' Case-insensitive match of fixed words rather than the TIPO_ constants. An unknown word
        ''' falls into the empty Case Else and returns the default E_TIPO value. A Nothing argument
        ''' throws, since there is no error handler here.
        ''' </summary>
        Public Shared Function FromStringToTipo(TipoStr As String) As E_TIPO

            Select Case TipoStr.ToLower
                Case "copertura"
                    FromStringToTipo = E_TIPO.COPERTURA
                Case "parete"
                    FromStringToTipo = E_TIPO.PARETE
                Case "pavimento"
                    FromStringToTipo = E_TIPO.PAVIMENTO
                Case "porta"
                    FromStringToTipo = E_TIPO.PORTA
                Case "cassonetto"
                    FromStringToTipo = E_TIPO.CASSONETTO
                Case "vetro"
                    FromStringToTipo = E_TIPO.VETRO
                Case "soffitto"
                    FromStringToTipo = E_TIPO.SOFFITTO
                Case Else

            End Select
        End Function
        ''' <summary>
        ''' Classifies where the insulation sits by splitting the total thickness into thirds and
        ''' placing each qualifying layer by its midpoint. A layer qualifies when it is not Tipo 0,
        ''' has Lambda at or below lambdaCutOff and is not isIntercapedine. lIso returns the summed
        ''' thickness of qualifying layers and lNonIso that of the other non-Tipo-0 layers. Only a
        ''' qualifying layer whose Lambda is strictly below every earlier qualifying one sets a
        ''' flag, so a later, less insulating layer cannot change the result.
        ''' </summary>
        Public Function PosizioneIsolante(lambdaCutOff As Double, Optional ByRef lIso As Double = 0, Optional ByRef lNonIso As Double = 0) As E_POSIZIONE_ISOLANTE

            Dim sTot As Double
            Dim sPari As Double
            Dim sDispari As Double

            Dim sLordo As Double
            Dim prima As Boolean
            Dim centrale As Boolean
            Dim dopo As Boolean

            Dim idPrimoMateriale As Integer
            Dim idUltimoMateriale As Integer

            Dim distanzaDaPrimo As Single
            Dim distanzaDaMeta As Single
            Dim distanzaDaUltimo As Single

            On Error Resume Next

            ' sTot comes from Spessore, so Tipo 0 layers count toward it; a zero total returns
            ' INDETERMINATO with both ByRef sums already reset to 0.
            sTot = Spessore
            lIso = 0
            lNonIso = 0
            If sTot = 0 Then
                PosizioneIsolante = E_POSIZIONE_ISOLANTE.INDETERMINATO
                Exit Function
            End If

            ' Boundaries of the inner and outer thirds: for sTot = 300 they are 100 and 200.
            sPari = sTot / 3
            sDispari = sTot * 2 / 3


            ' Indexes of the first and last layers that are not Tipo 0, considering only the two
            ' ends; a qualifying layer at one of these indexes that falls in the middle third is
            ' forced to prima or dopo.
            idPrimoMateriale = IIf(Materiali.Item(0).Tipo = 0, 1, 0)
            idUltimoMateriale = IIf(Materiali.Item(Materiali.Count - 1).Tipo = 0, Materiali.Count - 2, Materiali.Count - 1)

            Const maxValue As Double = Double.MaxValue
            ' Running minimum Lambda among qualifying layers; it starts at Double.MaxValue so the
            ' first qualifying layer always sets a flag.
            Dim lamdaMinima As Double = maxValue

            For i As Integer = 0 To Materiali.Count - 1
                ' si somma la metà spessore del materiale corrente
                sLordo += Materiali.Item(i).Spessore / 2

                If Materiali.Item(i).Tipo = 0 Then
                    'salta intercapedine
                ElseIf Materiali.Item(i).Lambda <= lambdaCutOff And Not Materiali.Item(i).isIntercapedine Then
                    lIso += Materiali.Item(i).Spessore
                    If lamdaMinima > Materiali.Item(i).Lambda Then

                        'se metto l'isolante esterno, lo valuto esterno se mi trovo a sLordo maggiore di spessore/3, indipendentemente 
                        ' dalla sua posizione interna/esterna, se è tipo cappotto
                        ' si configura come "cumulo" anche se solo ad esempio il 10% del materiale si trova nella seconda parte

                        If sLordo <= sPari Then
                            ' Example with sTot 300: an insulating layer from 200 to 300 has its
                            ' midpoint at 250, past 200, so dopo is set and the result is ESTERNO;
                            ' a layer from 0 to 80 has midpoint 40 and sets prima.
                            prima = True
                        ElseIf sLordo >= sDispari Then
                            dopo = True
                        Else

                            ' In the middle third the layer is placed by the nearest of three
                            ' points: distanzaDaPrimo measures to sPari, distanzaDaMeta to
                            ' sDispari and distanzaDaUltimo to sTot / 2. Example with sTot 300 and
                            ' midpoint 140: the distances are 40, 60 and 10, so centrale is set
                            ' unless the layer is the first or last one.
                            distanzaDaPrimo = Math.Abs(sPari - sLordo)
                            distanzaDaMeta = Math.Abs(sDispari - sLordo)
                            distanzaDaUltimo = Math.Abs(sTot / 2 - sLordo)
                            If (distanzaDaPrimo < distanzaDaMeta And distanzaDaPrimo < distanzaDaUltimo) Or i = idPrimoMateriale Then
                                prima = True
                            ElseIf (distanzaDaMeta < distanzaDaPrimo And distanzaDaMeta < distanzaDaUltimo) Or i = idUltimoMateriale Then
                                dopo = True
                            Else
                                centrale = True
                            End If
                        End If
                        lamdaMinima = Materiali.Item(i).Lambda
                    End If
                Else
                    ' Every non-Tipo-0 layer that fails the lambda or isIntercapedine test is
                    ' counted here, including isIntercapedine layers with low Lambda.
                    lNonIso += Materiali.Item(i).Spessore
                End If
                ' si somma di nuovo la metà spessore del materiale corrente
                sLordo += Materiali.Item(i).Spessore / 2

            Next

            ' Order matters: prima alone gives INTERNO and dopo alone gives ESTERNO. IE is reached
            ' only when both are set without centrale, and centrale alone is CENTRALE. No flag at
            ' all gives NONISOLATA, and centrale together with prima or dopo falls to
            ' INDETERMINATO.
            Select Case True

                Case prima And Not dopo
                    PosizioneIsolante = E_POSIZIONE_ISOLANTE.INTERNO

                Case Not prima And dopo
                    PosizioneIsolante = E_POSIZIONE_ISOLANTE.ESTERNO

                Case (prima And Not centrale) Or (dopo And Not centrale)
                    PosizioneIsolante = E_POSIZIONE_ISOLANTE.IE

                Case Not prima And centrale And Not dopo
                    PosizioneIsolante = E_POSIZIONE_ISOLANTE.CENTRALE

                Case Not prima And Not centrale And Not dopo
                    PosizioneIsolante = E_POSIZIONE_ISOLANTE.NONISOLATA

                Case Else
                    PosizioneIsolante = E_POSIZIONE_ISOLANTE.INDETERMINATO
            End Select

        End Function
        ''' <summary>
        ''' Places the single layer idStrato by its midpoint, using quarters instead of thirds, and
        ''' stops at that layer. Only one flag can be set, so the result is INTERNO, ESTERNO,
        ''' CENTRALE or NONISOLATA. A Tipo 0 or out-of-range idStrato sets no flag and gives
        ''' NONISOLATA, and a zero total gives INDETERMINATO.
        ''' </summary>
        Public Function PosizioneIsolante(idStrato As Integer) As E_POSIZIONE_ISOLANTE
            Dim distanzaDall0 As Double
            Dim sTot As Double
            Dim sPari As Double
            Dim sDispari As Double
            Dim prima As Boolean
            Dim centrale As Boolean
            Dim dopo As Boolean

            Dim distanzaDaPrimo As Single
            Dim distanzaDaMeta As Single
            Dim distanzaDaUltimo As Single

            On Error Resume Next

            sTot = Spessore

            If sTot = 0 Then
                PosizioneIsolante = E_POSIZIONE_ISOLANTE.INDETERMINATO
                Exit Function
            End If

            ' Example with sTot 300: the bounds are 75 and 225. A midpoint of 150 is 75 from each
            ' bound and 0 from the half, so it gives CENTRALE. A midpoint of 100 is 25 from 75,
            ' 125 from 225 and 50 from 150, so it gives INTERNO.
            sPari = sTot / 4
            sDispari = sTot * 3 / 4

            Const maxValue As Double = Double.MaxValue
            Dim lamdaMinima As Double = maxValue

            For i As Integer = 0 To Materiali.Count - 1
                ' si somma la metà spessore del materiale corrente
                distanzaDall0 += Materiali.Item(i).Spessore / 2
                If Materiali.Item(i).Tipo = 0 Then
                    'salta intercapedine
                ElseIf i = idStrato Then

                    If distanzaDall0 <= sPari Then
                        prima = True
                    ElseIf distanzaDall0 >= sDispari Then
                        dopo = True
                    Else

                        distanzaDaPrimo = Math.Abs(sPari - distanzaDall0)
                        distanzaDaMeta = Math.Abs(sDispari - distanzaDall0)
                        distanzaDaUltimo = Math.Abs(sTot / 2 - distanzaDall0)
                        If (distanzaDaPrimo < distanzaDaMeta And distanzaDaPrimo < distanzaDaUltimo) Then
                            prima = True
                        ElseIf (distanzaDaMeta < distanzaDaPrimo And distanzaDaMeta < distanzaDaUltimo) Then
                            dopo = True
                        Else
                            centrale = True
                        End If
                    End If
                    ' Leaving the loop here skips the second half-thickness addition, which no
                    ' later step reads.
                    Exit For

                End If
                ' si somma di nuovo la metà spessore del materiale corrente
                distanzaDall0 += Materiali.Item(i).Spessore / 2

            Next

            Select Case True

                Case prima And Not dopo
                    PosizioneIsolante = E_POSIZIONE_ISOLANTE.INTERNO

                Case Not prima And dopo
                    PosizioneIsolante = E_POSIZIONE_ISOLANTE.ESTERNO

                Case (prima And Not centrale) Or (dopo And Not centrale)
                    PosizioneIsolante = E_POSIZIONE_ISOLANTE.IE

                Case Not prima And centrale And Not dopo
                    PosizioneIsolante = E_POSIZIONE_ISOLANTE.CENTRALE

                Case Not prima And Not centrale And Not dopo
                    PosizioneIsolante = E_POSIZIONE_ISOLANTE.NONISOLATA


                Case Else
                    PosizioneIsolante = E_POSIZIONE_ISOLANTE.INDETERMINATO
            End Select


        End Function
        ''' <summary>
        ''' Stores the shared layer-sum result in p_U directly, so the U setter is not involved.
        ''' </summary>
        Public Sub CalcolaU()
            'ritorna la trasmittanza U
            On Error Resume Next

            p_U = CalcolaU(p_Materiali)
        End Sub

        ''' <summary>
        ''' Sums resistances over every layer with non-zero Lambda: Tipo 0 layers add 1/Lambda and
        ''' others add thickness/1000/Lambda. It then returns 1/Rt as a Single, or 0 when nothing
        ''' contributed. Example: Tipo 0 layers at 8 and 25 plus 300 at 0.5 give Rt 0.765 and U
        ''' about 1.307.
        ''' </summary>
        Public Shared Function CalcolaU(strati As List(Of Materiale)) As Single
            Dim spessoreInMetri As Double
            Dim Rt As Double

            On Error Resume Next

            For Each m As Materiale In strati
                'se la lambda è nulla lo escludo
                If m.Lambda <> 0 Then
                    If m.Tipo <> 0 Then spessoreInMetri = m.Spessore / 1000 Else spessoreInMetri = 1
                    Rt += (spessoreInMetri) / m.Lambda
                End If
            Next

            If Rt <> 0 Then
                CalcolaU = 1 / Rt
            End If


        End Function
        ''' <summary>
        ''' Same sum as CalcolaU but with every Tipo 0 layer skipped, giving the inverse of the
        ''' material resistances alone. Example: 300 at 0.5 and 100 at 0.04 give 0.6 + 2.5 = 3.1 and
        ''' a result of about 0.323. With no qualifying layer it returns 0.
        ''' </summary>
        Public Function CalcolaConduttanza() As Double
            Dim Rt As Double
            Dim spessoreInMetri As Double

            On Error Resume Next

            For i As Integer = 0 To p_Materiali.Count - 1
                If p_Materiali.Item(i).Tipo = 0 Then GoTo salta

                'se la lambda è nulla lo escludo
                If p_Materiali.Item(i).Lambda <> 0 Then


                    If p_Materiali.Item(i).Tipo <> 0 Then
                        spessoreInMetri = p_Materiali.Item(i).Spessore / 1000

                        Rt += (spessoreInMetri) / p_Materiali.Item(i).Lambda
                    End If
                End If
salta:
            Next

            If Rt <> 0 Then
                CalcolaConduttanza = 1 / Rt
            End If

        End Function

    End Class

End Namespace

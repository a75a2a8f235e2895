' Models a layered building element (wall or glazing) as the ordered list Materiali, with index 0
' on the interior side, where the interior surface conductance goes and which Calcola_Vetro_Ug
' reads as Rsi. Geometry helpers find, split, copy or trim layers by a distance measured from that
' first layer. Calculators read the same list: the glazing Ug, the minimum fRsi, panes and
' emissivity for glass, and periodic heat capacities through Sfasamento_Calcolo. ResettaAdduttanze
' rebuilds the surface conductance layers from the database, and XML round-trips go through the
' IXmlSerializable members. Most methods run under On Error Resume Next, so a failing statement is
' skipped and the method carries on.
Imports System.Data.SqlServerCe
Imports System.IO
Imports System.Xml
Imports System.Xml.Serialization

Namespace Elementi

    Partial Public Class Opaca
        Inherits Base
        Implements IXmlSerializable

#Region "Sfasamento"
        Public fast As Boolean = False
        ''' <summary>
        ''' Folder passed to the project constructor; stays empty when the parameterless constructor
        ''' is used.
        ''' </summary>
        Private pfolderTemp As String = ""

#Region "Progetto"
        'Calcolo delta e Delta temp per il calcolo dell'umidità di carico e risc
        Public gw_MuroTrombe(11) As Double '[Kg/m²]
        Public Sfi_MuroTrombe(11) As Double
        Public Irradianza_MuroTrombe(11) As Double
        Public Qgn_sw_MuroTrombe(11) As Double
        Public Qht_al_MuroTrombe(11) As Double
        Public Gamma_al_MuroTrombe(11) As Double
        Public delta_MuroTrombe(11) As Double
        Public deltaU_MuroTrombe(11) As Double
        Public UMensile_Risc_MuroTrombe(11) As Double
#End Region

#Region "VETRO"
        'Variabili per vetri

#End Region


#Region "Calcoli"
        'Calcolo Transitorio
        Private p_te(7) As Double
        ''' <summary>
        ''' Eight entries each, indices 0 to 7.
        ''' </summary>
        Private p_ti(7) As Double
        Private p_Fie(7) As Double
        Private p_Fii(7) As Double
        Private p_n(7) As Double

        Public valori As Object = New Object()

#End Region
        Private _MeseCritico As String = ""
        ' lasciato per compatibilità con vecchi progetti
        Private _cmbTipoInterpolazione_SelectedIndex As Short = 2
        ' Materiali
        Private p_siTrasm As Boolean = True
        Private p_siSfasa As Boolean = True
        Private p_chkSfasa As Boolean = False
        Private p_siGlaser As Boolean = True
        Private p_siCip As Boolean = True
        Private p_siDisCAM As Boolean = True
        'Muro Trombe
        Private p_boolMuroTrombe As Boolean = False
        Private p_boolMuroTrombe_opaca As Boolean = False
        '****************************************** Calcolo Transitorio / Sfasamento Periodico
        Private p_Sfasamento_TSupInterna(23) As Double
        Private p_Sfasamento_TSupEsterna(23) As Double
        Private p_Sfasamento_Irraggiamento(23) As Double
        Private p_Sfasamento_TEsterna(23) As Double

#End Region

#Region "Costanti"

#End Region

#Region "Costruttori"

        ''' <summary>
        ''' Builds a standalone element with no project, an empty layer list, a fresh GUID and wall
        ''' settings from initH. Because of On Error Resume Next, a failing step does not stop the
        ''' ones after it.
        ''' </summary>
        Public Sub New()
            On Error Resume Next
            init()
            p_Materiali = New List(Of Materiale)
            pfolderTemp = ""
            progettoCorrente = Nothing
            GUID = System.Guid.NewGuid().ToString()
            StrutturaOggettoIntervento = False
            initH(E_TIPO.PARETE)
        End Sub

        ''' <summary>
        ''' Same as the parameterless constructor, but bound to a project and a folder. The wind
        ''' speed is copied only when both the project and its municipality instance exist;
        ''' otherwise VelocitaVento_rse_rsi keeps its prior value.
        ''' </summary>
        Public Sub New(ByVal _progettoCorrente As clProgetto, ByVal folder As String)
            On Error Resume Next
            init()
            p_Materiali = New List(Of Materiale)
            pfolderTemp = folder
            progettoCorrente = _progettoCorrente
            GUID = System.Guid.NewGuid().ToString()
            If progettoCorrente IsNot Nothing Then
                If progettoCorrente.istanzaComune IsNot Nothing Then
                    VelocitaVento_rse_rsi = progettoCorrente.istanzaComune.Velvento_2013
                End If
            End If
            StrutturaOggettoIntervento = False
            initH(E_TIPO.PARETE)
        End Sub

        ''' <summary>
        ''' Sets every descriptive string to empty rather than Nothing, so code such as Tipo.ToLower
        ''' in FrsiMin has a string to work on after construction.
        ''' </summary>
        Private Sub init()
            CCGlaserOLD = ""
            Nome = ""
            Codice = ""
            Immagine = ""
            Note = ""
            Autore = ""
            Programma = ""
            Percorso = ""
            Disposizione = ""
            Tipo = ""
            ComuneSfasamento = ""
            RicavatoDa = ""
            DisperdeVerso = ""
            Limiti_Archivio = ""
        End Sub

#End Region

#Region "Procedure"

        ''' <summary>
        ''' Runs a periodic calculation over this element with its database and orientation, then
        ''' copies the two heat capacities and the modulus of Y12 back into the element's
        ''' properties. The results are read only after Calcola(24) returns.
        ''' </summary>
        Public Sub CalcolaC()

            On Error Resume Next


            Dim calcolo As TERMOLOG.Archivi.Sfasamento.Sfasamento_Calcolo = New TERMOLOG.Archivi.Sfasamento.Sfasamento_Calcolo(Me, 0, NomeDB, Orientamento, True)


            Select Case SfasamentoColore
                Case 0
                    calcolo.Colore = TERMOLOG.Archivi.Sfasamento.Sfasamento_Calcolo.E_COLORE.E_CHIARO
                Case 1
                    calcolo.Colore = TERMOLOG.Archivi.Sfasamento.Sfasamento_Calcolo.E_COLORE.E_MEDIO
                Case 2
                    calcolo.Colore = TERMOLOG.Archivi.Sfasamento.Sfasamento_Calcolo.E_COLORE.E_SCURO
            End Select
            ' The colour actually used is SfasamentoColore cast straight to E_COLORE, which
            ' overwrites whatever the Select Case above assigned.
            calcolo.Colore = CType(SfasamentoColore, TERMOLOG.Archivi.Sfasamento.Sfasamento_Calcolo.E_COLORE)


            calcolo.Direzione = Orientamento
            calcolo.Calcola(24)
            Sfasamento_C1 = calcolo.Risultati.CapacitaTermica1
            Sfasamento_C2 = calcolo.Risultati.CapacitaTermica2
            Sfasamento_Y12_Modulo = calcolo.Risultati.Y12.Modulo
        End Sub

        ''' <summary>
        ''' Finds the smallest positive emissivity on either face of any layer that is not a surface
        ''' conductance, and reports low-emissivity when it is below 0.88. Example: faces at 0.84
        ''' and 0.04 give a minimum of 0.04, so the result is True. If no face is positive,
        ''' EpsilonMin stays at Double.MaxValue and the result is False.
        ''' </summary>
        Public Function VETRO_isBassoEmissivo() As Boolean

            On Error Resume Next

            Dim EpsilonMin As Double

            EpsilonMin = Double.MaxValue

            For i As Integer = 0 To Materiali.Count - 1
                If Materiali(i).Tipo = TERMOLOG.Archivi.Elementi.Materiale.E_TIPO_MATERIALE.E_ADDUTTANZA Then Continue For
                If Materiali(i).EpsilonEsterno > 0 Then EpsilonMin = Math.Min(Materiali(i).EpsilonEsterno, EpsilonMin)
                If Materiali(i).EpsilonInterno > 0 Then EpsilonMin = Math.Min(Materiali(i).EpsilonInterno, EpsilonMin)
            Next

            Return EpsilonMin > 0 And EpsilonMin < 0.88

        End Function

        ''' <summary>
        ''' Counts the layers with Lambda above 0.5 as panes and fills up to three thickness slots
        ''' in order. Example: glass, gas gap (low lambda), glass gives 2. A slot counts as free
        ''' while its value is 0, so a pane of zero thickness leaves its slot free for the next
        ''' pane.
        ''' </summary>
        Public Function VETRO_numeroLastre() As Integer

            On Error Resume Next

            Dim n As Integer = 0

            Dim lastra01, lastra02, lastra03 As Double

            For i As Integer = 0 To Materiali.Count - 1

                If Materiali(i).Tipo = TERMOLOG.Archivi.Elementi.Materiale.E_TIPO_MATERIALE.E_ADDUTTANZA Then Continue For


                If Materiali(i).Lambda > 0.5 And lastra01 = 0 Then
                    lastra01 = Materiali(i).Spessore
                    n += 1
                ElseIf Materiali(i).Lambda > 0.5 And lastra02 = 0 Then
                    lastra02 = Materiali(i).Spessore
                    n += 1

                ElseIf Materiali(i).Lambda > 0.5 And lastra03 = 0 Then
                    lastra03 = Materiali(i).Spessore
                    n += 1
                End If
            Next

            Return n
        End Function

        ''' <summary>
        ''' Permette di aggiungere un punto di spezzatura nell'opaca
        ''' </summary>
        ''' <param name="x">Ascissa a cui effettuare la spezzatura</param>
        ''' <remarks></remarks>
        Public Sub Spezza(ByVal x As Single)
            ' Single-point overload; it wraps the distance in a one-item list.
            Dim L As New List(Of Single)
            L.Add(x)
            Spezza(L)
        End Sub

        ''' <summary>
        ''' Processes each distance against the current list, so earlier cuts are visible to later
        ''' ones. For each distance it walks the layers and accumulates their start position. The
        ''' first layer of positive thickness that contains the point, and is more than 0.01 from
        ''' both of its edges, is cut in two. Example: layers 100 and 200 with x = 150 give layers
        ''' 100, 50 and 150. A point on or near a boundary, or a repeated point, changes nothing.
        ''' </summary>
        Public Sub Spezza(ByVal ListaDistanze As List(Of Single))

            On Error Resume Next

            Dim ascissa As Single
            Dim xx As Single
            Dim indice As Integer
            Dim spessoreBackup As Single

            For i As Integer = 0 To ListaDistanze.Count - 1

                xx = ListaDistanze(i)
                indice = 0
                ascissa = 0
                For Each mat As Materiale In Materiali
                    indice += 1
                    If ascissa <= xx And xx <= ascissa + mat.Spessore And mat.Spessore > 0 Then
                        'ok può essere spezzato
                        If Math.Abs(xx - ascissa) > 0.01 And Math.Abs(xx - ascissa - mat.Spessore) > 0.01 Then
                            'faccio lo spezza
                            spessoreBackup = mat.Spessore
                            ' The original keeps the part before the point. The clone is inserted
                            ' at indice, which is right after mat, and gets the remainder
                            ' spessoreBackup minus that part.
                            mat.Spessore = xx - ascissa
                            Dim nmat As Materiale = mat.Clone
                            Materiali.Insert(indice, nmat)
                            nmat.Spessore = spessoreBackup - mat.Spessore
                            ' Leaving the loop right after Insert is required: the list has
                            ' changed, and going on with the For Each enumerator would raise.
                            Exit For
                        End If
                    End If
                    ascissa += mat.Spessore
                Next

            Next


        End Sub

        ''' <summary>
        ''' Restituisce il materiale centrale rispetto all'ascissa
        ''' </summary>
        ''' <param name="Ascissa"></param>
        ''' <returns></returns>
        Public Function getMaterialeAt(ByVal Ascissa As Single) As Materiale
            'ritorna il materiale centrale rispetto all'ascissa
            Dim ascissa2, ascissa3 As Single

            ' ascissa3 is the start of the current layer and ascissa2 is its end. The method
            ' returns a clone of the first positive-thickness layer that contains Ascissa strictly
            ' inside it. Example: with layers 100 and 200, Ascissa 150 returns a copy of the
            ' second layer. Ascissa 100 or 0, which sit exactly on a boundary, return Nothing.
            For Each mat As Materiale In Materiali
                ascissa2 += mat.Spessore
                If ascissa2 <= Ascissa Then
                    'continua....    "=" messa così x aggiungere dopo
                ElseIf Ascissa < ascissa2 And Ascissa > ascissa3 And mat.Spessore > 0 Then
                    'appartiene a questo!!!
                    Return mat.Clone
                End If
                ascissa3 = ascissa2
            Next


            Return Nothing
        End Function

        ''' <summary>
        ''' Restituisce la sottostruttura prima del punto di ascissa passato
        ''' </summary>
        ''' <param name="Ascissa">Ascissa</param>
        ''' <returns>Lista degli elementi interni alla parete</returns>
        Public Function SottoStrutturaPrima(ByVal Ascissa As Single) As List(Of Materiale)
            ' Clones every layer that ends at or before Ascissa, including zero-thickness ones. It
            ' then adds the layer that straddles Ascissa, trimmed to Ascissa minus that layer's
            ' start, and stops. Example: layers 100 and 200 with Ascissa 150 give 100 and 50.
            ' Ascissa 100 gives only the first layer, and an Ascissa past the total thickness
            ' copies every layer.
            Dim r As New List(Of Materiale)
            Dim ascissa2, ascissa3 As Single

            For Each mat As Materiale In Materiali
                ascissa2 += mat.Spessore
                If ascissa2 <= Ascissa Then
                    r.Add(mat.Clone)
                ElseIf Ascissa < ascissa2 And Ascissa > ascissa3 And mat.Spessore > 0 Then
                    'spezza
                    r.Add(mat.Clone)
                    r(r.Count - 1).Spessore = Ascissa - ascissa3
                    ' A trimmed piece thinner than 0.001 is dropped rather than kept as a sliver.
                    If Math.Abs(r(r.Count - 1).Spessore) < 0.001 Then r.RemoveAt(r.Count - 1)

                    Exit For
                End If
                ascissa3 = ascissa2
            Next

            Return r
        End Function

        ''' <summary>
        ''' Restituisce la sottostruttura dopo il punto di ascissa passato
        ''' </summary>
        ''' <param name="Ascissa">Ascissa</param>
        ''' <returns>Lista degli elementi interni alla parete</returns>
        Public Function SottoStrutturaDopo(ByVal Ascissa As Single) As List(Of Materiale)
            'dopo l'ascissa
            's0 s1 s2 s3
            '     ^ascissa
            Dim r As New List(Of Materiale)
            ' This is the mirror of SottoStrutturaPrima; here ascissa2 is the start of the current
            ' layer. The layer with start < Ascissa <= end is cloned and reduced by Ascissa minus
            ' its start, and every layer starting at or after Ascissa is cloned whole. Example:
            ' layers 100 and 200 give 150 for Ascissa 150. Ascissa 100 gives 200, because the zero
            ' remainder of the first layer is dropped. Ascissa 0 gives every layer.
            Dim ascissa2 As Single

            For Each mat As Materiale In Materiali
                If ascissa2 < Ascissa And Ascissa <= ascissa2 + mat.Spessore And mat.Spessore > 0 Then
                    'split
                    r.Add(mat.Clone)
                    r(r.Count - 1).Spessore -= Ascissa - ascissa2
                    If Math.Abs(r(r.Count - 1).Spessore) < 0.001 Then r.RemoveAt(r.Count - 1)
                ElseIf Ascissa <= ascissa2 Then
                    'copy
                    r.Add(mat.Clone)
                End If
                ascissa2 += mat.Spessore
            Next

            Return r
        End Function

        ''' <summary>
        ''' Elimina tutti i materiali prima dell'ascissa specificata
        ''' </summary>
        ''' <param name="ascissa">Ascissa prima della quale tutti i materiali vengono eliminati</param>
        Public Sub EliminaMateriali(ByVal ascissa As Single)
            On Error Resume Next


            ' The remaining layers are fully computed before Clear, because SottoStrutturaDopo
            ' reads Materiali; clearing first would leave nothing to copy.
            Dim _temp As New List(Of Materiale)

            Dim sl As List(Of Materiale) = SottoStrutturaDopo(ascissa)

            For Each m As Materiale In sl
                _temp.Add(m.Clone)
            Next

            Materiali.Clear()

            For Each m As Materiale In _temp
                Materiali.Add(m)
            Next

        End Sub

        ''' <summary>
        ''' Does nothing unless Vetro673 is set; otherwise it builds a fresh CalcoloUg on every
        ''' call. A surface conductance at position 0 gives Rsi = 1/Lambda, and one anywhere else
        ''' gives Rse; for example, Lambda 8 gives 0.125. Gas-gap layers become cavities that take
        ''' the emissivities of the facing surfaces of their neighbours, so a gap needs a layer on
        ''' each side. Inner-type layers become panes, and the glass Lambda is the one from the last
        ''' pane.
        ''' </summary>
        Public Sub Calcola_Vetro_Ug()

            On Error Resume Next

            If Vetro673 = False Then Exit Sub

            VETRO_calcoloUg = New CalcoloUg()

            Dim i As Integer = 0
            For Each mat As Materiale In Materiali

                Select Case mat.Tipo

                    Case TERMOLOG.Archivi.Elementi.Materiale.E_TIPO_P.E_ADDUTTANZA
                        If i = 0 Then
                            'INTERNO
                            VETRO_calcoloUg.VETRO.Rsi = 1 / mat.Lambda
                        Else
                            'ESTERNO
                            VETRO_calcoloUg.VETRO.Rse = 1 / mat.Lambda
                        End If

                    Case TERMOLOG.Archivi.Elementi.Materiale.E_TIPO_P.E_INTERVENTO_ARIA
                        Dim intercapedine As New CalcoloUg.structINTERCAPEDINE
                        intercapedine.nMat_da0 = i
                        ' Layer thickness is in millimetres; the cavity wants metres, so 16
                        ' becomes 0.016. Pane thickness is passed on in millimetres.
                        intercapedine.spessoreIntercapedine_m = mat.Spessore / 1000
                        intercapedine.E_n_Interna_input = Materiali(i - 1).EpsilonEsterno
                        intercapedine.E_n_Esterna_input = Materiali(i + 1).EpsilonInterno
                        intercapedine.MassaVolumica_Rho = mat.Ro
                        intercapedine.Conduttivita_Lambda = mat.Lambda
                        intercapedine.CapacitaTermicaSpecifica_c = mat.Capacita
                        intercapedine.ViscositaDinamica_Mu = mat.ViscositaDinamica
                        intercapedine.Gas = mat.Nome
                        VETRO_calcoloUg.VETRO.Intercapedini.Add(intercapedine)

                    Case TERMOLOG.Archivi.Elementi.Materiale.E_TIPO_P.E_INTERVENTO_INTERNO
                        Dim lastra As New CalcoloUg.structLASTRA
                        lastra.nMat_da0 = i
                        lastra.spessoreLastra_mm = mat.Spessore
                        VETRO_calcoloUg.VETRO.Lastre.Add(lastra)
                        VETRO_calcoloUg.VETRO.Lambda = mat.Lambda

                End Select

                i = i + 1
            Next


            ' CInt rounds Angolo to the nearest integer, with halves going to the even value.
            VETRO_calcoloUg.VETRO_calcolaUg(CInt(Angolo))

        End Sub

        Public Function FrsiMin() As Single
            ' restituisce il rsi (o frsi) minimo normativo ($$E.5 UNI EN ISO
            '   13788:2001)
            ' NOTA: inoltre le pareti a contatto con garage non riscaldati e
            '   spazi non riscaldati non debbono avere rsi<0.45 m²K/W
            '   (Circolare Min. LL.PP. n. 16633, 20 Giugno 1992)

            On Error Resume Next

            ' Tipo is compared case-insensitively with TIPO_DB_VETRO. For glass, the total
            ' resistance is 1/p_U. For an opaque element, it adds thickness/1000/Lambda for each
            ' layer, skipping zero Lambda, counts a conductance in first position as a fixed 0.25
            ' and any other conductance as 1/Lambda. Example: interior conductance, 300 mm at
            ' Lambda 0.5 (0.6) and an exterior conductance with Lambda 25 (0.04) give rsp = 0.89,
            ' so the result is (0.89 - 0.25) / 0.89 ≈ 0.719.
            Dim Rsi_norm, Resp, rsp As Single

            Select Case Tipo.ToLower
                Case TIPO_DB_VETRO.ToLower
                    ' vetro singolo (dal database)
                    Rsi_norm = 0.13
                    rsp = 1 / p_U
                Case Else
                    ' elemento opaco
                    Rsi_norm = 0.25
                    For i = 0 To p_Materiali.Count - 1
                        If p_Materiali(i).Lambda = 0 Then Continue For
                        If p_Materiali(i).Tipo <> TERMOLOG.Archivi.Elementi.Materiale.E_TIPO_P.E_ADDUTTANZA Then
                            Resp = p_Materiali(i).Spessore / 1000
                            rsp += (Resp / p_Materiali(i).Lambda)
                        Else
                            If i = 0 Then
                                rsp += 0.25
                            Else
                                rsp += 1 / p_Materiali(i).Lambda
                            End If
                        End If
                    Next
            End Select

            ' If no layer adds any resistance, rsp is 0 and the floating-point division gives
            ' negative infinity instead of raising.
            FrsiMin = (rsp - Rsi_norm) / rsp

        End Function
#End Region

#Region "Methods"

        ''' <summary>
        ''' Wraps the string in a reader and advances it once, so ReadXml starts on the first node
        ''' of the document.
        ''' </summary>
        Public Sub FromXML(ByVal xml As String)
            On Error Resume Next
            Dim sr As New StringReader(xml)
            Dim x As New XmlTextReader(sr)
            x.Read()
            Me.ReadXml(x)
            x.Close()
        End Sub

        ''' <summary>
        ''' Serialises through WriteXml into a memory stream, flushes so the buffered text reaches
        ''' the stream, rewinds it and reads it back. The read happens inside Using because
        ''' disposing the StreamWriter also closes the memory stream. If anything fails, an empty
        ''' string is returned.
        ''' </summary>
        Public Function ToXML() As String
            On Error Resume Next

            Dim x As String = ""
            Dim ms As New IO.MemoryStream
            Using sw As New IO.StreamWriter(ms)

                Dim xmlData As New XmlTextWriter(sw)
                WriteXml(xmlData)
                xmlData.Flush()
                ms.Position = 0
                Dim sr As New IO.StreamReader(ms)

                x = sr.ReadToEnd

            End Using

            Return x
        End Function

#End Region

        ''' <summary>
        ''' Ff is indexed by glass type (0 single, 1 double, 2 triple), by orientation column (0
        ''' north, 1 east-west, 2 southeast-southwest, 3 south) and by month index 0 to 11.
        ''' </summary>
        Public Shared Function function_prospetto20_Fw(ByVal nMeseDa0a11 As Integer, ByVal finestra_TipoVetro As Integer, ByVal gamma As Double, ByVal Direzione As String) As Double


            On Error Resume Next
            '
            'fattore di riduzione atmosferica dell'irradianza (Fw)
            'Prospetto 20: UNI ENV 832:2001  -  UNI 10345
            'Per l'uso leggere: UNI 10344
            '
            Dim Ff(2, 3, 11) As Double

            ' vetro singolo
            ' nord
            Ff(0, 0, 0) = 0.984
            Ff(0, 0, 1) = 0.967
            Ff(0, 0, 2) = 0.933
            Ff(0, 0, 3) = 0.888
            Ff(0, 0, 4) = 0.852
            Ff(0, 0, 5) = 0.838
            Ff(0, 0, 6) = 0.835
            Ff(0, 0, 7) = 0.861
            Ff(0, 0, 8) = 0.911
            Ff(0, 0, 9) = 0.957
            Ff(0, 0, 10) = 0.981
            Ff(0, 0, 11) = 0.987
            ' est-ovest
            Ff(0, 1, 0) = 0.902
            Ff(0, 1, 1) = 0.923
            Ff(0, 1, 2) = 0.932
            Ff(0, 1, 3) = 0.938
            Ff(0, 1, 4) = 0.941
            Ff(0, 1, 5) = 0.941
            Ff(0, 1, 6) = 0.941
            Ff(0, 1, 7) = 0.94
            Ff(0, 1, 8) = 0.935
            Ff(0, 1, 9) = 0.925
            Ff(0, 1, 10) = 0.912
            Ff(0, 1, 11) = 0.903
            ' sud-est - sud-ovest
            Ff(0, 2, 0) = 0.932
            Ff(0, 2, 1) = 0.932
            Ff(0, 2, 2) = 0.931
            Ff(0, 2, 3) = 0.921
            Ff(0, 2, 4) = 0.895
            Ff(0, 2, 5) = 0.877
            Ff(0, 2, 6) = 0.877
            Ff(0, 2, 7) = 0.905
            Ff(0, 2, 8) = 0.93
            Ff(0, 2, 9) = 0.931
            Ff(0, 2, 10) = 0.931
            Ff(0, 2, 11) = 0.932
            ' sud
            Ff(0, 3, 0) = 0.876
            Ff(0, 3, 1) = 0.902
            Ff(0, 3, 2) = 0.931
            Ff(0, 3, 3) = 0.949
            Ff(0, 3, 4) = 0.955
            Ff(0, 3, 5) = 0.955
            Ff(0, 3, 6) = 0.956
            Ff(0, 3, 7) = 0.952
            Ff(0, 3, 8) = 0.94
            Ff(0, 3, 9) = 0.912
            Ff(0, 3, 10) = 0.88
            Ff(0, 3, 11) = 0.858

            ' vetro doppio
            ' nord
            Ff(1, 0, 0) = 0.978
            Ff(1, 0, 1) = 0.95
            Ff(1, 0, 2) = 0.897
            Ff(1, 0, 3) = 0.833
            Ff(1, 0, 4) = 0.787
            Ff(1, 0, 5) = 0.77
            Ff(1, 0, 6) = 0.766
            Ff(1, 0, 7) = 0.797
            Ff(1, 0, 8) = 0.865
            Ff(1, 0, 9) = 0.933
            Ff(1, 0, 10) = 0.971
            Ff(1, 0, 11) = 0.982
            ' est-ovest
            Ff(1, 1, 0) = 0.861
            Ff(1, 1, 1) = 0.89
            Ff(1, 1, 2) = 0.904
            Ff(1, 1, 3) = 0.912
            Ff(1, 1, 4) = 0.916
            Ff(1, 1, 5) = 0.915
            Ff(1, 1, 6) = 0.915
            Ff(1, 1, 7) = 0.915
            Ff(1, 1, 8) = 0.907
            Ff(1, 1, 9) = 0.894
            Ff(1, 1, 10) = 0.876
            Ff(1, 1, 11) = 0.862
            ' sud-est - sud-ovest
            Ff(1, 2, 0) = 0.901
            Ff(1, 2, 1) = 0.901
            Ff(1, 2, 2) = 0.901
            Ff(1, 2, 3) = 0.89
            Ff(1, 2, 4) = 0.854
            Ff(1, 2, 5) = 0.831
            Ff(1, 2, 6) = 0.831
            Ff(1, 2, 7) = 0.87
            Ff(1, 2, 8) = 0.899
            Ff(1, 2, 9) = 0.9
            Ff(1, 2, 10) = 0.901
            Ff(1, 2, 11) = 0.901
            ' sud
            Ff(1, 3, 0) = 0.812
            Ff(1, 3, 1) = 0.851
            Ff(1, 3, 2) = 0.895
            Ff(1, 3, 3) = 0.923
            Ff(1, 3, 4) = 0.933
            Ff(1, 3, 5) = 0.934
            Ff(1, 3, 6) = 0.935
            Ff(1, 3, 7) = 0.928
            Ff(1, 3, 8) = 0.909
            Ff(1, 3, 9) = 0.865
            Ff(1, 3, 10) = 0.818
            Ff(1, 3, 11) = 0.789

            ' vetro triplo
            ' nord
            Ff(2, 0, 0) = 0.972
            Ff(2, 0, 1) = 0.937
            Ff(2, 0, 2) = 0.872
            Ff(2, 0, 3) = 0.796
            Ff(2, 0, 4) = 0.747
            Ff(2, 0, 5) = 0.731
            Ff(2, 0, 6) = 0.724
            Ff(2, 0, 7) = 0.756
            Ff(2, 0, 8) = 0.833
            Ff(2, 0, 9) = 0.915
            Ff(2, 0, 10) = 0.964
            Ff(2, 0, 11) = 0.977
            ' est-ovest
            Ff(2, 1, 0) = 0.833
            Ff(2, 1, 1) = 0.868
            Ff(2, 1, 2) = 0.884
            Ff(2, 1, 3) = 0.894
            Ff(2, 1, 4) = 0.898
            Ff(2, 1, 5) = 0.898
            Ff(2, 1, 6) = 0.898
            Ff(2, 1, 7) = 0.898
            Ff(2, 1, 8) = 0.888
            Ff(2, 1, 9) = 0.872
            Ff(2, 1, 10) = 0.851
            Ff(2, 1, 11) = 0.834
            ' sud-est - sud-ovest
            Ff(2, 2, 0) = 0.88
            Ff(2, 2, 1) = 0.88
            Ff(2, 2, 2) = 0.879
            Ff(2, 2, 3) = 0.868
            Ff(2, 2, 4) = 0.828
            Ff(2, 2, 5) = 0.802
            Ff(2, 2, 6) = 0.801
            Ff(2, 2, 7) = 0.846
            Ff(2, 2, 8) = 0.877
            Ff(2, 2, 9) = 0.878
            Ff(2, 2, 10) = 0.879
            Ff(2, 2, 11) = 0.88
            ' sud
            Ff(2, 3, 0) = 0.77
            Ff(2, 3, 1) = 0.817
            Ff(2, 3, 2) = 0.871
            Ff(2, 3, 3) = 0.906
            Ff(2, 3, 4) = 0.918
            Ff(2, 3, 5) = 0.92
            Ff(2, 3, 6) = 0.921
            Ff(2, 3, 7) = 0.912
            Ff(2, 3, 8) = 0.887
            Ff(2, 3, 9) = 0.833
            Ff(2, 3, 10) = 0.776
            Ff(2, 3, 11) = 0.744


            ' The sign of the azimuth is discarded, so gamma and -gamma give the same factor.
            gamma = System.Math.Abs(gamma)
            Dim gamma_min As Double = gamma

            Dim v1 As Double, v2 As Double
            Dim wl As Double, wh As Double


            '----------------------------------------
            '   TIPO VETRO
            '----------------------------------------
            '   singolo
            '       vetro a credato singolo
            '----------------------------------------
            '   doppio
            '       vetri a credato doppio
            '       vetri a credato doppio  -  vetro ad alto potere isolante spettrale
            '   triplo
            '       vetri a credato triplo
            '----------------------------------------
            Dim TipoVetro As e_VETRO_Prospetto20
            ' Codes 0, 1-2 and 3-5 map to single, double and triple glazing. Any other code leaves
            ' TipoVetro at its default value.
            Select Case finestra_TipoVetro
                Case 0 '   singolo
                    TipoVetro = e_VETRO_Prospetto20.Singolo
                Case 1, 2 '   doppio
                    TipoVetro = e_VETRO_Prospetto20.Doppio
                Case 3, 4, 5 '   tripli
                    TipoVetro = e_VETRO_Prospetto20.Triplo
            End Select

            ' A direction of "-" skips interpolation and returns the south column for that month
            ' directly.
            Select Case Direzione
                Case "-"
                    Return Ff(TipoVetro, 3, nMeseDa0a11)
                Case Else

                    '----------------------------------------
                    '   ORIENTAMENTO
                    '----------------------------------------
                    '       V1          V2          V3
                    '-----------------------------------
                    '   V1  nord        est-ovest   sud
                    '-----------------------------------

                    Select Case gamma
                        ' Select Case takes the first branch that matches, so gamma = 90 falls
                        ' here and gives exactly the east-west value. Example: single glazing,
                        ' month 0, gamma 45 gives (0.902 - 0.984) × 45 / 90 + 0.984 = 0.943.
                        Case 0 To 90
                            'nord-est  /  est
                            v1 = 0
                            wl = Ff(TipoVetro, 0, nMeseDa0a11)
                            v2 = 90
                            wh = Ff(TipoVetro, 1, nMeseDa0a11)
                        Case 90 To 180
                            'est  /  sud-est
                            v1 = 90
                            wl = Ff(TipoVetro, 1, nMeseDa0a11)
                            v2 = 180
                            wh = Ff(TipoVetro, 2, nMeseDa0a11)
                    End Select

            End Select


            Dim Fm As Double

            'eq. 19: UNI 832:2001
            Fm = ((wh - wl) * (gamma_min - v1)) / (v2 - v1) + wl

            ' When gamma is above 180, neither branch sets the bounds, so the formula computes
            ' 0/0. That NaN, like any infinity, comes back as 0.
            If isNumero(Fm) = False Then Fm = 0

            Return Fm

        End Function

        ''' <summary>
        ''' True only for finite values; NaN and both infinities give False.
        ''' </summary>
        Public Shared Function isNumero(ByVal d As Double) As Boolean

            On Error Resume Next

            If Double.IsNaN(d) Then Return False
            If Double.IsInfinity(d) Then Return False
            Return True

        End Function

        ''' <summary>
        ''' Rebuilds the surface conductance layers for non-glass elements. It first removes every
        ''' existing conductance layer, then reads the heat-loss direction. If needed it opens its
        ''' own connection, and it closes only a connection it opened. The interior conductance is
        ''' always put first. The last layer is exterior for the exterior and unheated-to-exterior
        ''' directions, absent for ground, and interior for any other direction. If no usable
        ''' connection is available, the element is left with no conductance layers at all.
        ''' </summary>
        Public Sub ResettaAdduttanze(Optional ByVal connection As SqlCeConnection = Nothing)

            On Error Resume Next

            If IsVetro() Then Exit Sub

            '#0 Adduttanze

            If Materiali.Count > 0 Then
                ' Walks backwards so that RemoveAt never shifts an index the loop has not visited
                ' yet.
                For j As Short = Materiali.Count - 1 To 0 Step -1
                    If Materiali(j).Tipo = Materiale.E_TIPO_MATERIALE.E_ADDUTTANZA Then
                        Materiali.RemoveAt(j)
                    End If
                Next
            End If

            Dim v As ClGlobal.E_VERSO = ClGlobal.VERSO_DaStringaAEnum(DisperdeVerso)
            Dim closeConnection As Boolean


            If connection Is Nothing Then
                connection = clHelperDBSqlCE.getConnection(NomeDB)
                closeConnection = True 'da chiudere se ho aperto io

            End If

            If Not connection Is Nothing Then
                If connection.State <> ConnectionState.Closed And connection.State <> ConnectionState.Broken Then

                    Materiali.Insert(0, Me.GetAdduttanzaDefault(True, connection))
                    Select Case v
                        Case ClGlobal.E_VERSO.ESTERNO, ClGlobal.E_VERSO.DA_ZONA_NON_RISCALDATA_VERSO_ESTERNO
                            Materiali.Add(Me.GetAdduttanzaDefault(False, connection))
                        Case ClGlobal.E_VERSO.TERRENO
                        Case Else
                            Materiali.Add(Me.GetAdduttanzaDefault(True, connection))
                    End Select

                    ' initH is run again after the layers change, using the element's current
                    ' type.
                    initH(TipoOpaca)

                    If closeConnection Then
                        connection.Close()
                    End If
                End If
            End If
        End Sub

        ''' <summary>
        ''' Returns the index of the thickest layer among the interior, structural, exterior and
        ''' cladding intervention types, or -1 if there is none. The strict comparison keeps the
        ''' earliest layer on ties. Example: thicknesses 20, 250 and 250 return 1.
        ''' </summary>
        Public Function GetStratoStrutturale() As Integer
            On Error Resume Next
            Dim Massimo As Single = Single.MinValue
            Dim posizione As Integer = -1

            For i As Integer = 0 To Materiali.Count - 1
                If Materiali(i).Tipo = Materiale.E_TIPO_P.E_INTERVENTO_INTERNO _
                OrElse Materiali(i).Tipo = Materiale.E_TIPO_P.E_INTERVENTO_STRUTTURALE _
                OrElse Materiali(i).Tipo = Materiale.E_TIPO_P.E_INTERVENTO_ESTERNO _
                OrElse Materiali(i).Tipo = Materiale.E_TIPO_P.E_INTERVENTO_RIVESTIMENTO Then
                    If Massimo < Materiali(i).Spessore Then posizione = i : Massimo = Materiali(i).Spessore

                End If
            Next

            Return posizione

        End Function

        ''' <summary>
        ''' Checks only the two ends of the list, and a single-layer list checks only index 0. For
        ''' ground contact, only the interior end counts. For any other direction, either end being
        ''' a conductance is enough, so a wall missing its exterior conductance still returns True.
        ''' </summary>
        Public Function haAdduttanze() As Boolean

            On Error Resume Next

            Dim AddInterna, AddEsterna As Boolean
            Select Case True
                Case Materiali.Count = 0
                    'no
                Case Materiali.Count = 1
                    AddInterna = (Materiali(0).Tipo = Materiale.E_TIPO_P.E_ADDUTTANZA)
                Case Else
                    AddInterna = (Materiali(0).Tipo = Materiale.E_TIPO_P.E_ADDUTTANZA)
                    AddEsterna = (Materiali(Materiali.Count - 1).Tipo = Materiale.E_TIPO_P.E_ADDUTTANZA)
            End Select

            Select Case ClGlobal.VERSO_DaStringaAEnum(DisperdeVerso)
                Case ClGlobal.E_VERSO.TERRENO
                    Return AddInterna
                Case Else

                    Return AddInterna OrElse AddEsterna

            End Select

        End Function

        ''' <summary>
        ''' Builds the archive name from the side and the heat flow. When isVerticale is true the
        ''' flow text is "orizzontale"; otherwise it is vertical, ascending or descending according
        ''' to Flusso. Example: interior side of a vertical element gives "Adduttanza interna
        ''' (flusso orizzontale)". If no conductance with that name exists in NomeDB, a blank new
        ''' Materiale is returned.
        ''' </summary>
        Private Function GetAdduttanzaDefault(ByVal interna As Boolean, Optional ByVal connection As SqlCeConnection = Nothing) As Materiale

            On Error Resume Next

            Dim interne_esterna As String = IIf(interna, "interna", "esterna")
            Dim verticale_orizzontale As String = IIf(isVerticale, "orizzontale", "verticale " & IIf(Flusso = Opaca.E_DIREZIONE_FLUSSO.ASCENDENTE, "ascendente", "discendente"))
            Dim NomeAdd As String = String.Format("Adduttanza {0} (flusso {1})", interne_esterna, verticale_orizzontale)
            Dim addutt As New Materiale

            Dim idAddutt As Integer
            If Materiale.MaterialeEsiste(NomeDB, NomeAdd, TERMOLOG.Archivi.Elementi.Materiale.E_TIPO_P.E_ADDUTTANZA, idAddutt, connection) Then
                addutt.RetrieveFromId2(connection, idAddutt, False)
            End If


            Return addutt

        End Function

    End Class

End Namespace

' Restores a clSolarePhv from a Fotovoltaico XML element by reading its children in one fixed
' sequence. Before each optional element the method compares reader.Name: a match is consumed, and
' otherwise the member either keeps its current value or takes the default given in an Else
' branch. Many obsolete elements are read into throwaway locals only so the reader moves past
' them. Nested objects such as Ostacoli, clSole, ImpiantoAccumulo, wizard, Condominio and
' Revisioni are created fresh and given the same reader where their elements are expected, so the
' call order here must match the order in which the elements are written. Under On Error Resume
' Next, a failing statement is skipped and reading goes on with the next one.
Imports TERMOLOG.Archivi.Calcoli.Solare
Imports TERMOLOG.Archivi.Solare
Imports System.Math
Imports Microsoft.VisualBasic
Imports LOGICAL.ArchivioBase
Imports LOGICAL.ControlliBase


Namespace Solare


    Partial Public Class clSolarePhv
        Implements System.Xml.Serialization.IXmlSerializable


        ''' <summary>
        ''' Reads forward only, one element at a time, and never seeks back. An element found out of
        ''' its expected position is therefore not assigned, and a later ReadElementString that
        ''' names a different element fails and is skipped.
        ''' </summary>
        Public Sub ReadXml(ByVal reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
            ' Any exception, including a failed CInt, CBool or CDate conversion or a name mismatch
            ' inside ReadElementString, abandons only the current statement. The member involved
            ' keeps its prior value, and the next line runs.
            On Error Resume Next

            ' The reader must be positioned on the Fotovoltaico element. After this call it sits
            ' on the first child, which is what every reader.Name test below inspects.
            reader.ReadStartElement("Fotovoltaico")
            ' Members read without an Else branch, such as GUID, Progetto and Indirizzo, keep
            ' whatever value the object held before the call when their element is absent.
            If reader.Name = "guid" Then GUID = reader.ReadElementString("guid")
            If reader.Name = "Progetto" Then Me.Progetto = reader.ReadElementString("Progetto")
            If reader.Name = "Indirizzo" Then Indirizzo = reader.ReadElementString("Indirizzo")
            ' Unlike Indirizzo above, Civico is reset to an empty string when its element is
            ' missing, so a reused instance does not keep a stale house number.
            If reader.Name = "Civico" Then Civico = reader.ReadElementString("Civico") Else Civico = ""
            If reader.Name = "Committente" Then Committente = reader.ReadElementString("Committente")
            If reader.Name = "Proprietario" Then Proprietario = reader.ReadElementString("Proprietario")
            If reader.Name = "Progettista" Then Progettista = reader.ReadElementString("Progettista")
            '''''''''''''''''''''''''''''''
            If reader.Name = "IdCommittente" Then IdCommittente = CInt(reader.ReadElementString("IdCommittente")) Else IdCommittente = 0
            ' A missing id element yields 0 rather than leaving the previous id in place.
            If reader.Name = "IdProprietario" Then IdProprietario = CInt(reader.ReadElementString("IdProprietario")) Else IdProprietario = 0
            If reader.Name = "IdProgettista" Then IdProgettista = CInt(reader.ReadElementString("IdProgettista")) Else IdProgettista = 0

            If reader.Name = "Note" Then Note = reader.ReadElementString("Note")
            If reader.Name = "FotoImpiantoFotovoltaico" Then FotoImpiantoFotovoltaico = reader.ReadElementString("FotoImpiantoFotovoltaico")
            ' Val accepts only a period as the decimal separator and stops at the first character
            ' it cannot parse. For example, "12.5" gives 12.5 but "12,5" gives 12, and non-numeric
            ' text gives 0 instead of raising an error.
            If reader.Name = "AngNord" Then angoloRispettoAlNord = Val(reader.ReadElementString("AngNord")) Else angoloRispettoAlNord = 0
            ' Because the If already checked the name, the parameterless ReadElementString reads
            ' whatever element is current.
            If reader.Name = "lat" Then Latitudine = Val(reader.ReadElementString())
            If reader.Name = "lon" Then Longitudine = Val(reader.ReadElementString())

            ' IdCollettore has no default, so it keeps its prior value when the element is
            ' missing.
            If reader.Name = "IdCollettore" Then IdCollettore = CInt(reader.ReadElementString("IdCollettore"))
            ' The IdBollitore value is read and discarded; this only advances the reader past the
            ' element.
            If reader.Name = "IdBollitore" Then Dim t = reader.ReadElementString("IdBollitore")
            If reader.Name = "nomeCollettore" Then NomeCollettore = reader.ReadElementString("nomeCollettore")

            ' The integer is stored in an enum-typed member. When the element is absent, the type
            ' falls back to GridConnected.
            If reader.Name = "tipoImpianto" Then TipoImpianto = CInt(reader.ReadElementString()) Else TipoImpianto = E_TIPO_IMPIANTO.GridConnected
            ' When absent, Intervento and TipoEdificio fall back to the clWizardPhv enum values
            ' shown, and NumUnita falls back to 1.
            If reader.Name = "Intervento" Then Intervento = CInt(reader.ReadElementString()) Else Intervento = clWizardPhv.ETIPO.Riqualificazione
            If reader.Name = "TipoEdificio" Then TipoEdificio = CInt(reader.ReadElementString()) Else TipoEdificio = clWizardPhv.ETIPOEDIFICIO.Altro
            If reader.Name = "Nuni" Then NumUnita = CInt(reader.ReadElementString()) Else NumUnita = 1

            ' The value is written straight to the p_Comune field.
            If reader.Name = "Comune" Then p_Comune = reader.ReadElementString("Comune")
            If reader.Name = "Provincia" Then Provincia = reader.ReadElementString("Provincia")

            'LEGACY 1.6.2
            If reader.Name = "boolSemplice_InclinazioneEsposizione" Then Dim t = reader.ReadElementString("boolSemplice_InclinazioneEsposizione")
            ' v is reused by the three legacy angle elements that follow. Each value passes
            ' through Converti before CDbl, which, unlike Val, parses according to the current
            ' culture.
            Dim v As String
            ' A legacy intEsposizione element sets Azimut. The later Pannelli fallback reads
            ' Azimut, so these values also feed the single default panel.
            If reader.Name = "intEsposizione" Then : v = reader.ReadElementString("intEsposizione") : v = Converti(v) : Azimut = CDbl(v) : End If
            If reader.Name = "intInclinazione" Then : v = reader.ReadElementString("intInclinazione") : v = Converti(v) : Inclinazione = CDbl(v) : End If
            If reader.Name = "intRiflettivitàSuolo" Then : v = reader.ReadElementString("intRiflettivitàSuolo") : v = Converti(v) : intRiflettivitàSuolo = CDbl(v) : End If


            '12/12/2019 
            If reader.Name = "intNPersone" Then Dim n As String = reader.ReadElementString("intNPersone")
            If reader.Name = "dblConsumoMedioPersona" Then Dim n As String = reader.ReadElementString("dblConsumoMedioPersona")
            If reader.Name = "boolScaldabagno" Then Dim n As String = reader.ReadElementString("boolScaldabagno")
            If reader.Name = "strCaldaia" Then Dim n As String = reader.ReadElementString("strCaldaia")
            If reader.Name = "dblTemperaturaAcqua" Then Dim n As String = reader.ReadElementString("dblTemperaturaAcqua")
            If reader.Name = "dblTemperaturaAcquaSorgente" Then Dim n As String = reader.ReadElementString("dblTemperaturaAcquaSorgente")

            If reader.Name = "dblCapacitaAccumulo" Then Dim n As String = reader.ReadElementString("dblCapacitaAccumulo")
            If reader.Name = "dblTemperaturaAccumulo" Then Dim n As String = reader.ReadElementString("dblTemperaturaAccumulo")
            If reader.Name = "dblBollitoreAuto" Then Dim n As String = reader.ReadElementString("dblBollitoreAuto")

            ' dblArea fills AreaINPUT_o_MinimaNecessaria, and numPannelli below fills numPannelli;
            ' both are reused when no Pannelli element is present.
            If reader.Name = "dblArea" Then Me.AreaINPUT_o_MinimaNecessaria = Val(reader.ReadElementString("dblArea"))
            If reader.Name = "boolArea" Then boolCalcolaAreaMinimaNecessaria = CBool(reader.ReadElementString("boolArea"))

            If reader.Name = "numPannelli" Then numPannelli = CInt(reader.ReadElementString("numPannelli"))


            'GESTIONE CARICO MENSILE DOMESTICO

            If reader.Name = "dblPercGennaio" Then Dim n As String = reader.ReadElementString("dblPercGennaio")
            If reader.Name = "dblPercFebbraio" Then Dim n As String = reader.ReadElementString("dblPercFebbraio")
            If reader.Name = "dblPercMarzo" Then Dim n As String = reader.ReadElementString("dblPercMarzo")
            If reader.Name = "dblPercAprile" Then Dim n As String = reader.ReadElementString("dblPercAprile")
            If reader.Name = "dblPercMaggio" Then Dim n As String = reader.ReadElementString("dblPercMaggio")
            If reader.Name = "dblPercGiugno" Then Dim n As String = reader.ReadElementString("dblPercGiugno")
            If reader.Name = "dblPercLuglio" Then Dim n As String = reader.ReadElementString("dblPercLuglio")
            If reader.Name = "dblPercAgosto" Then Dim n As String = reader.ReadElementString("dblPercAgosto")
            If reader.Name = "dblPercSettembre" Then Dim n As String = reader.ReadElementString("dblPercSettembre")
            If reader.Name = "dblPercOttobre" Then Dim n As String = reader.ReadElementString("dblPercOttobre")
            If reader.Name = "dblPercNovembre" Then Dim n As String = reader.ReadElementString("dblPercNovembre")
            If reader.Name = "dblPercDicembre" Then Dim n As String = reader.ReadElementString("dblPercDicembre")

            If reader.Name = "strTipoImpianto" Then Dim s As String = reader.ReadElementString("strTipoImpianto")
            If reader.Name = "strTipoCollettore" Then Dim s As String = reader.ReadElementString("strTipoCollettore")

            ' Twelve monthly temperature elements are likewise consumed and ignored.
            If reader.Name = "dblTempGennaio" Then Dim n As String = reader.ReadElementString("dblTempGennaio")
            If reader.Name = "dblTempFebbraio" Then Dim n As String = reader.ReadElementString("dblTempFebbraio")
            If reader.Name = "dblTempMarzo" Then Dim n As String = reader.ReadElementString("dblTempMarzo")
            If reader.Name = "dblTempAprile" Then Dim n As String = reader.ReadElementString("dblTempAprile")
            If reader.Name = "dblTempMaggio" Then Dim n As String = reader.ReadElementString("dblTempMaggio")
            If reader.Name = "dblTempGiugno" Then Dim n As String = reader.ReadElementString("dblTempGiugno")
            If reader.Name = "dblTempLuglio" Then Dim n As String = reader.ReadElementString("dblTempLuglio")
            If reader.Name = "dblTempAgosto" Then Dim n As String = reader.ReadElementString("dblTempAgosto")
            If reader.Name = "dblTempSettembre" Then Dim n As String = reader.ReadElementString("dblTempSettembre")
            If reader.Name = "dblTempOttobre" Then Dim n As String = reader.ReadElementString("dblTempOttobre")
            If reader.Name = "dblTempNovembre" Then Dim n As String = reader.ReadElementString("dblTempNovembre")
            If reader.Name = "dblTempDicembre" Then Dim n As String = reader.ReadElementString("dblTempDicembre")

            ' These panel parameters are stored under different member names than their tags:
            ' dblEfficienzaOttica goes to dblEffPannello and dblk1 goes to dblVarEffTemp.
            If reader.Name = "dblEfficienzaOttica" Then Me.dblEffPannello = Val(reader.ReadElementString("dblEfficienzaOttica"))
            If reader.Name = "dblk1" Then Me.dblVarEffTemp = Val(reader.ReadElementString("dblk1"))
            If reader.Name = "dbleffinverter" Then dblEffInverter = Val(reader.ReadElementString("dbleffinverter"))
            If reader.Name = "dblNOCT" Then Me.dblNOCT = Val(reader.ReadElementString("dblNOCT"))

            ' Likewise, dblEff2 is stored as AltrePerdite and dblWpuntoaux as PotenzaEl_Ausiliari.
            If reader.Name = "dblEff2" Then Me.AltrePerdite = Val(reader.ReadElementString("dblEff2"))
            If reader.Name = "dblWpuntoaux" Then Me.PotenzaEl_Ausiliari = Val(reader.ReadElementString("dblWpuntoaux"))

            If reader.Name = "dblPerditaPerDispersione" Then Dim n As String = reader.ReadElementString("dblPerditaPerDispersione")
            If reader.Name = "dblPerditaNeveSporco" Then Dim n As String = reader.ReadElementString("dblPerditaNeveSporco")
            If reader.Name = "dblTemperaturaMinima" Then Dim n As String = reader.ReadElementString("dblTemperaturaMinima")
            If reader.Name = "dblTemperaturaMassima" Then Dim n As String = reader.ReadElementString("dblTemperaturaMassima")

            ' Only dblK and dblAngoloK in this group are kept, in their backing fields; the
            ' elements around them are consumed and dropped.
            If reader.Name = "dblK" Then p_dblK = Val(reader.ReadElementString("dblK"))
            If reader.Name = "dblAngoloK" Then p_dblAngoloK = Val(reader.ReadElementString("dblAngoloK"))
            If reader.Name = "dblFrazioneF" Then Dim n As String = reader.ReadElementString("dblFrazioneF")

            If reader.Name = "boolFrazioneAnnua" Then Dim y As String = reader.ReadElementString("boolFrazioneAnnua")

            'aggiunto 11/07/2015 per docVB
            If reader.Name = "RendimentoCarico" Then Dim sf = reader.ReadElementString("RendimentoCarico")

            'Si ipotizza correttamente che il carico etto. sia distribuito uniformemente durante tutto il giorno, 
            'o mette in FALSO il relativo flag/combobox e assegnare il carico giorno per giorno
            '(nella pratica in modo semplificato ma operativamente solo utilizzabile, assegnato un carico
            'mensile al giorno 13 del mese)


            Ostacoli = New clOstacoli
            ' Ostacoli is always replaced by a new instance and handed the reader unconditionally,
            ' whether or not its element is next.
            Ostacoli.ReadXml(reader)

            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            If reader.Name = "CaricoElettrico" Then
                'carico elettrico è obbligatorio
                reader.ReadStartElement("CaricoElettrico")

                ' Index 0 is January and index 11 is December. A month missing from the block
                ' leaves that slot of p_CaricoMensile unchanged.
                If reader.Name = "CaricoGennaio" Then p_CaricoMensile(0) = Val(reader.ReadElementString("CaricoGennaio"))
                If reader.Name = "CaricoFebbraio" Then p_CaricoMensile(1) = Val(reader.ReadElementString("CaricoFebbraio"))
                If reader.Name = "CaricoMarzo" Then p_CaricoMensile(2) = Val(reader.ReadElementString("CaricoMarzo"))
                If reader.Name = "CaricoAprile" Then p_CaricoMensile(3) = Val(reader.ReadElementString("CaricoAprile"))
                If reader.Name = "CaricoMaggio" Then p_CaricoMensile(4) = Val(reader.ReadElementString("CaricoMaggio"))
                If reader.Name = "CaricoGiugno" Then p_CaricoMensile(5) = Val(reader.ReadElementString("CaricoGiugno"))
                If reader.Name = "CaricoLuglio" Then p_CaricoMensile(6) = Val(reader.ReadElementString("CaricoLuglio"))
                If reader.Name = "CaricoAgosto" Then p_CaricoMensile(7) = Val(reader.ReadElementString("CaricoAgosto"))
                If reader.Name = "CaricoSettembre" Then p_CaricoMensile(8) = Val(reader.ReadElementString("CaricoSettembre"))
                If reader.Name = "CaricoOttobre" Then p_CaricoMensile(9) = Val(reader.ReadElementString("CaricoOttobre"))
                If reader.Name = "CaricoNovembre" Then p_CaricoMensile(10) = Val(reader.ReadElementString("CaricoNovembre"))
                If reader.Name = "CaricoDicembre" Then p_CaricoMensile(11) = Val(reader.ReadElementString("CaricoDicembre"))

                ' This consumes the closing CaricoElettrico tag, so all twelve months must appear
                ' in order for the reader to land on it.
                reader.ReadEndElement()
            End If

            If reader.Name = "DescrizioneCaricoElettrico" Then
                'carico elettrico è obbligatorio
                reader.ReadStartElement("DescrizioneCaricoElettrico")
                ' The monthly descriptions follow the same 0 to 11 month indexing as
                ' p_CaricoMensile.
                If reader.Name = "DescrizioneCaricoGennaio" Then p_CaricoMensileDescrizione(0) = reader.ReadElementString("DescrizioneCaricoGennaio")
                If reader.Name = "DescrizioneCaricoFebbraio" Then p_CaricoMensileDescrizione(1) = reader.ReadElementString("DescrizioneCaricoFebbraio")
                If reader.Name = "DescrizioneCaricoMarzo" Then p_CaricoMensileDescrizione(2) = reader.ReadElementString("DescrizioneCaricoMarzo")
                If reader.Name = "DescrizioneCaricoAprile" Then p_CaricoMensileDescrizione(3) = reader.ReadElementString("DescrizioneCaricoAprile")
                If reader.Name = "DescrizioneCaricoMaggio" Then p_CaricoMensileDescrizione(4) = reader.ReadElementString("DescrizioneCaricoMaggio")
                If reader.Name = "DescrizioneCaricoGiugno" Then p_CaricoMensileDescrizione(5) = reader.ReadElementString("DescrizioneCaricoGiugno")
                If reader.Name = "DescrizioneCaricoLuglio" Then p_CaricoMensileDescrizione(6) = reader.ReadElementString("DescrizioneCaricoLuglio")
                If reader.Name = "DescrizioneCaricoAgosto" Then p_CaricoMensileDescrizione(7) = reader.ReadElementString("DescrizioneCaricoAgosto")
                If reader.Name = "DescrizioneCaricoSettembre" Then p_CaricoMensileDescrizione(8) = reader.ReadElementString("DescrizioneCaricoSettembre")
                If reader.Name = "DescrizioneCaricoOttobre" Then p_CaricoMensileDescrizione(9) = reader.ReadElementString("DescrizioneCaricoOttobre")
                If reader.Name = "DescrizioneCaricoNovembre" Then p_CaricoMensileDescrizione(10) = reader.ReadElementString("DescrizioneCaricoNovembre")
                If reader.Name = "DescrizioneCaricoDicembre" Then p_CaricoMensileDescrizione(11) = reader.ReadElementString("DescrizioneCaricoDicembre")
                reader.ReadEndElement()
            End If
            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            CaricoMensileH = Nothing 'H
            ' All seven alias lists are cleared first, so any list whose element is absent ends up
            ' Nothing rather than holding data from an earlier load.
            CaricoMensileW = Nothing 'W
            CaricoMensileC = Nothing ' C
            CaricoMensileL = Nothing ' L
            CaricoMensileV = Nothing ' V
            CaricoMensileT = Nothing ' T
            CaricoMensileA = Nothing 'A
            ' array is a reference to whichever alias list is being filled in the current pass.
            Dim array As Generic.List(Of Single)
            Dim alias0 As String
            ' i is the 1-based position passed to Choose: 1 selects "H" and 7 selects "A".
            Dim i As Integer = 1

            ' One pass per alias, in the order H, W, C, L, V, T, A. Each element is optional, but one
            ' written out of this order is not matched.
            Do
                ' This is cleared each pass so that no list from the previous alias is reused.
                array = Nothing

                ' Choose returns its i-th argument, counting from 1. For example, i = 3 gives "C",
                ' so the element tested is CaricoMensileC.
                alias0 = Choose(i, "H", "W", "C", "L", "V", "T", "A")


                ' Only the element name is compared here. A missing alias simply lets i advance to
                ' the next one.
                If (reader.Name = "CaricoMensile" & alias0) Then

                    Dim arrayCount As Integer = 0
                    ' The n attribute holds the number of stored values, which are kept as
                    ' attributes rather than child elements.
                    arrayCount = reader.GetAttribute("n")

                    ' Each case creates the list for its alias and points array at it, so the
                    ' values added below go straight into that member.
                    Select Case i
                        Case 1
                            CaricoMensileH = New Generic.List(Of Single)
                            array = CaricoMensileH
                            alias0 = "H"
                        Case 2
                            CaricoMensileW = New Generic.List(Of Single)
                            array = CaricoMensileW
                            alias0 = "W"
                        Case 3
                            CaricoMensileC = New Generic.List(Of Single)
                            array = CaricoMensileC
                            alias0 = "C"
                        Case 4
                            CaricoMensileL = New Generic.List(Of Single)
                            array = CaricoMensileL
                            alias0 = "L"
                        Case 5
                            CaricoMensileV = New Generic.List(Of Single)
                            array = CaricoMensileV
                            alias0 = "V"
                        Case 6
                            CaricoMensileT = New Generic.List(Of Single)
                            array = CaricoMensileT
                            alias0 = "T"
                        Case 7
                            CaricoMensileA = New Generic.List(Of Single)
                            array = CaricoMensileA
                            alias0 = "A"
                    End Select

                    ' The values are attributes v0 to v(n-1). For example, n="3" v0="1.5" v1="2"
                    ' v2="0" produces the list 1.5, 2, 0.
                    For iv As Integer = 0 To arrayCount - 1
                        array.Add(Val(reader.GetAttribute("v" & iv.ToString)))
                    Next

                    ' Attributes can only be read while the reader is on the element itself, so
                    ' this step comes after the values are collected.
                    reader.ReadStartElement()

                    ' If the element was written with a separate closing tag and no content, the
                    ' reader now sits on that tag, which is consumed here. A self-closing element
                    ' has already been passed.
                    If reader.NodeType = Xml.XmlNodeType.EndElement Then
                        reader.ReadEndElement()
                    End If
                End If

                ' The loop makes exactly seven passes, one per alias, whether or not each element
                ' is found.
                i += 1
            Loop Until i > 7

            ' This flag has no default and keeps its prior value when the element is absent.
            If reader.Name = "boolCalcoloAutomaticoEfficienza" Then
                boolCalcoloAutomaticoEfficienza = CBool(reader.ReadElementString("boolCalcoloAutomaticoEfficienza"))
            End If

            ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            If reader.Name = "cmbGradoVentilazione" Then cmbGradoVentilazione = Val(reader.ReadElementString("cmbGradoVentilazione"))

            ' p_Sole is always replaced with a new clSole(0). It is populated from XML only when a
            ' Sole element is current.
            p_Sole = New clSole(0)
            If reader.Name = "Sole" Then p_Sole.ReadXml(reader)


            ' These print-section flags are read in a fixed order, and each one keeps its prior
            ' value if missing.
            If reader.Name = "chkStampa_CopDatiGen" Then chkStampa_CopDatiGen = CBool(reader.ReadElementString("chkStampa_CopDatiGen")) ', Dati Generali
            If reader.Name = "chkStampa_Clima" Then chkStampa_Clima = CBool(reader.ReadElementString("chkStampa_Clima")) ', Clima
            If reader.Name = "chkStampa_Ombre" Then chkStampa_Ombre = CBool(reader.ReadElementString("chkStampa_Ombre")) ', Ombre
            If reader.Name = "chkStampa_Impianto" Then chkStampa_Impianto = CBool(reader.ReadElementString("chkStampa_Impianto")) ', Cop.Impianto
            If reader.Name = "chkStampa_CarichiElettrici" Then chkStampa_CarichiElettrici = CBool(reader.ReadElementString("chkStampa_CarichiElettrici")) ', Carichi
            If reader.Name = "chkStampa_Calcoli" Then chkStampa_Calcoli = CBool(reader.ReadElementString("chkStampa_Calcoli")) ', Calcoli
            If reader.Name = "chkStampa_Riassunto" Then chkStampa_Riassunto = CBool(reader.ReadElementString("chkStampa_Riassunto")) ', Riassunto

            'CALCOLI CARICO ELETTRICO
            If reader.Name = "CaricoEl_Convenevlarix" Then CaricoEl_Convenevlarix = CBool(reader.ReadElementString("CaricoEl_Convenevlarix")) 'Metodo Convenevlarix 
            ' CaricoEl_Superficie is read only when its element directly follows, or replaces,
            ' CaricoEl_Convenevlarix.
            If reader.Name = "CaricoEl_Superficie" Then CaricoEl_Superficie = Val(reader.ReadElementString("CaricoEl_Superficie")) 'Se non convenevlarix Valore in W/m2 dellUTENZA

            'CALCOLI
            'Ogni mese ha le sue utenze
            Dim i0 As Integer
            ' One pass per month from 0 to 11, expecting that month's CaricoEl_Specifico and then
            ' its ListaUtenze block before the next month's.
            For i0 = 0 To 11
                ' Each month gets a fresh list, so a month with no ListaUtenze element ends with
                ' an empty list rather than Nothing. p_ListaUtenzeMensile must already have room
                ' for 12 entries.
                p_ListaUtenzeMensile(i0) = New Generic.List(Of clUtenzaPhv)

                ' The prefix test matches any month, but ReadElementString demands the name with
                ' the current index. For example, CaricoEl_Specifico3 is read only on pass 3.
                If reader.Name.StartsWith("CaricoEl_Specifico") Then p_CaricoEl_Specifico(i0) = Val(reader.ReadElementString("CaricoEl_Specifico" & i0))

                While reader.Name.StartsWith("ListaUtenze")
                    ' The start tag must carry the current month index. For month 0 that is
                    ' ListaUtenze0.
                    reader.ReadStartElement("ListaUtenze" & i0.ToString)

                    ' Each Utenza element becomes one clUtenzaPhv, filled from its children in the
                    ' fixed order below.
                    While reader.Name = "Utenza"
                        reader.ReadStartElement("Utenza")

                        Dim clu As New clUtenzaPhv

                        ' When absent, TipoCarico defaults to Generico and Tipo defaults to
                        ' Diretto.
                        If reader.Name = "TipoC" Then clu.TipoCarico = CInt(reader.ReadElementString("TipoC")) Else clu.TipoCarico = clUtenzaPhv.ETIPOCARICO.Generico
                        If reader.Name = "Tipo" Then clu.Tipo = CInt(reader.ReadElementString("Tipo")) Else clu.Tipo = clUtenzaPhv.ETIPOUTENZA.Diretto
                        ' Parte is consumed and discarded.
                        If reader.Name = "Parte" Then Dim parteImp = reader.ReadElementString("Parte")
                        If reader.Name = "Descrizione" Then clu.Descrizione = reader.ReadElementString("Descrizione")
                        If reader.Name = "CaricoComune" Then clu.CaricoPartiComuni = CBool(reader.ReadElementString("CaricoComune"))
                        If reader.Name = "Potenza" Then clu.Potenza = Val(reader.ReadElementString("Potenza"))
                        If reader.Name = "Durata" Then clu.Durata = Val(reader.ReadElementString("Durata"))

                        If reader.Name = "NggUtilizzo" Then clu.NggUtilizzo = Val(reader.ReadElementString("NggUtilizzo"))
                        If reader.Name = "Protetto" Then clu.Protetto = CBool(reader.ReadElementString("Protetto"))
                        If reader.Name = "Energia" Then clu.Energia = Val(reader.ReadElementString("Energia"))
                        ' Numero defaults to 1 and GUIDUnita to an empty string when their
                        ' elements are missing.
                        If reader.Name = "Numero" Then clu.Numero = Val(reader.ReadElementString("Numero")) Else clu.Numero = 1

                        If reader.Name = "GUIDU" Then clu.GUIDUnita = reader.ReadElementString("GUIDU") Else clu.GUIDUnita = ""

                        ' UsoSettimanale is created only when an Uso element is present; otherwise
                        ' the new clUtenzaPhv keeps whatever its constructor set.
                        If reader.Name = "Uso" Then
                            clu.UsoSettimanale = New Generic.List(Of Boolean())
                            reader.ReadStartElement("Uso")
                            While reader.Name = "giorno"
                                ' Each giorno element is a string of hour flags, and one
                                ' Boolean(23) array is added per giorno in file order.
                                Dim t As String = reader.ReadElementString("giorno")
                                Dim vUsoOrario(23) As Boolean
                                For ii = 0 To 23
                                    ' Hour ii is true when character ii is "1". For example,
                                    ' "110000000000000000000000" marks hours 0 and 1 only.
                                    vUsoOrario(ii) = (t(ii)) = "1"
                                Next
                                clu.UsoSettimanale.Add(vUsoOrario)
                            End While
                            ' This consumes the closing Uso tag only when the reader is actually
                            ' on it.
                            If reader.Name = "Uso" AndAlso reader.NodeType = Xml.XmlNodeType.EndElement Then reader.ReadEndElement()
                        End If

                        ' The utility is added even if none of its children matched, in which case
                        ' it carries only the defaults above.
                        p_ListaUtenzeMensile(i0).Add(clu)
                        clu = Nothing
                        ' A closing Utenza tag is consumed only when present; a self-closing
                        ' Utenza was already passed by ReadStartElement.
                        If reader.Name = "Utenza" AndAlso reader.NodeType = Xml.XmlNodeType.EndElement Then reader.ReadEndElement()
                    End While

                    ' The month's closing ListaUtenze tag must carry the same index as its start
                    ' tag to be consumed.
                    If reader.Name = ("ListaUtenze" & i0.ToString) AndAlso reader.NodeType = Xml.XmlNodeType.EndElement Then reader.ReadEndElement()
                End While
            Next

            'ESTRAZIONE CARICI
            If reader.Name = "boolPercentualeAnnuale" Then boolPercentualeAnnuale = CBool(reader.ReadElementString("boolPercentualeAnnuale"))
            ' PercAnnuale is parsed with Val and keeps its prior value when the element is absent.
            If reader.Name = "PercAnnuale" Then PercAnnuale = Val(reader.ReadElementString("PercAnnuale"))

            ' Monthly percentages use index 0 for January through 11 for December, matching
            ' p_CaricoMensile.
            If reader.Name = "PercentualeMensile" Then
                reader.ReadStartElement("PercentualeMensile")
                If reader.Name = "PercentualeGennaio" Then p_PercMensile(0) = Val(reader.ReadElementString("PercentualeGennaio"))
                If reader.Name = "PercentualeFebbraio" Then p_PercMensile(1) = Val(reader.ReadElementString("PercentualeFebbraio"))
                If reader.Name = "PercentualeMarzo" Then p_PercMensile(2) = Val(reader.ReadElementString("PercentualeMarzo"))
                If reader.Name = "PercentualeAprile" Then p_PercMensile(3) = Val(reader.ReadElementString("PercentualeAprile"))
                If reader.Name = "PercentualeMaggio" Then p_PercMensile(4) = Val(reader.ReadElementString("PercentualeMaggio"))
                If reader.Name = "PercentualeGiugno" Then p_PercMensile(5) = Val(reader.ReadElementString("PercentualeGiugno"))
                If reader.Name = "PercentualeLuglio" Then p_PercMensile(6) = Val(reader.ReadElementString("PercentualeLuglio"))
                If reader.Name = "PercentualeAgosto" Then p_PercMensile(7) = Val(reader.ReadElementString("PercentualeAgosto"))
                If reader.Name = "PercentualeSettembre" Then p_PercMensile(8) = Val(reader.ReadElementString("PercentualeSettembre"))
                If reader.Name = "PercentualeOttobre" Then p_PercMensile(9) = Val(reader.ReadElementString("PercentualeOttobre"))
                If reader.Name = "PercentualeNovembre" Then p_PercMensile(10) = Val(reader.ReadElementString("PercentualeNovembre"))
                If reader.Name = "PercentualeDicembre" Then p_PercMensile(11) = Val(reader.ReadElementString("PercentualeDicembre"))
                reader.ReadEndElement()
            End If

            If reader.Name = "Slorda" Then Slorda = Val(reader.ReadElementString("Slorda"))
            If reader.Name = "NUIRes" Then NUIRes = Val(reader.ReadElementString("NUIRes"))
            If reader.Name = "MQUINonRes" Then MQUINonRes = Val(reader.ReadElementString("MQUINonRes"))
            If reader.Name = "destPrevRes" Then destPrevRes = CBool(reader.ReadElementString("destPrevRes"))

            ' This stores the annual total as last written. It is loaded as saved, not
            ' recalculated here.
            If reader.Name = "EnergiaCaptataConvertitaAnnuale" Then p_EnergiaCaptataConvertitaAnnuale_UltimoCalcolato = Val(reader.ReadElementString("EnergiaCaptataConvertitaAnnuale"))

            ' The three monthly values are interleaved, so the expected order is
            ' EnergiaCaptataConvertita_0, f_0, EnergiaElSovrapproduzione_0, then the same three
            ' for month 1, and so on.
            For ml As Integer = 0 To 11
                If reader.Name = "EnergiaCaptataConvertita_" & ml.ToString Then p_EnergiaCaptataConvertita(ml) = Val(reader.ReadElementString("EnergiaCaptataConvertita_" & ml.ToString))
                If reader.Name = "f_" & ml.ToString Then p_f(ml) = Val(reader.ReadElementString("f_" & ml.ToString))
                If reader.Name = "EnergiaElSovrapproduzione_" & ml.ToString Then p_EnergiaElSovrapproduzione(ml) = Val(reader.ReadElementString("EnergiaElSovrapproduzione_" & ml.ToString))
            Next

            '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
            Pannelli = New Generic.List(Of clSolare.SingoloPannello)
            ' Pannelli is always rebuilt. When the element is present, its numero child comes
            ' first and gives the panel count.
            If reader.Name = "Pannelli" Then
                'collettore è obbligatorio
                reader.ReadStartElement("Pannelli")
                ' Val turns a missing or non-numeric count into 0, which means the loop below adds
                ' no panels.
                Dim npann As Integer = Val(reader.ReadElementString("numero"))
                Dim aa, nn, ii, zz As Double
                For i3 = 1 To npann
                    aa = Val(reader.ReadElementString("A"))
                    nn = Val(reader.ReadElementString("n"))
                    ii = Val(reader.ReadElementString("I"))
                    zz = Val(reader.ReadElementString("Az"))
                    Dim k3 As New clSolare.SingoloPannello
                    k3.Area = aa
                    k3.Numero = nn
                    k3.Inclinazione = ii
                    k3.Azimut = zz
                    Pannelli.Add(k3)
                Next
                ' The closing Pannelli tag is consumed only when the reader is on it.
                If reader.Name = "Pannelli" Then
                    reader.ReadEndElement() 'necessita spesso quando c'è solo un elemento
                End If
            End If
            ' Older files without a Pannelli list get one panel built from the single-panel
            ' values. For example, dblArea 20 and numPannelli 12 give one SingoloPannello of area
            ' 20 and number 12, with the Inclinazione and Azimut read above.
            If Pannelli.Count = 0 Then
                Dim k4 As New clSolare.SingoloPannello
                k4.Area = Me.AreaINPUT_o_MinimaNecessaria
                k4.Numero = numPannelli
                k4.Inclinazione = Inclinazione
                k4.Azimut = Azimut
                Pannelli.Add(k4)
            End If

            ' These panel catalogue fields keep their prior values when their elements are absent.
            If reader.Name = "Depliant" Then Depliant = reader.ReadElementString("Depliant")
            If reader.Name = "Marca" Then Marca = reader.ReadElementString("Marca")
            If reader.Name = "Modello" Then Modello = reader.ReadElementString("Modello")
            If reader.Name = "Descrizione" Then Descrizione = reader.ReadElementString("Descrizione")
            If reader.Name = "SupAss" Then SupAss = Val(reader.ReadElementString("SupAss"))
            If reader.Name = "TipoPannello_PerStampa" Then TipoPannello_PerStampa = reader.ReadElementString("TipoPannello_PerStampa")
            If reader.Name = "Collettore_DaArchivio" Then Collettore_DaArchivio = CBool(reader.ReadElementString("Collettore_DaArchivio"))

            ' inserito 09/01/2017
            If reader.Name = "Storico" Then EdificioInCentroStorico = CBool(reader.ReadElementString("Storico")) Else EdificioInCentroStorico = False
            ' A missing flag resets to False, and a missing DataProgetto is set to the current
            ' date and time. CDate parses according to the current culture.
            If reader.Name = "Pubblico" Then EdificioPubblico = CBool(reader.ReadElementString("Pubblico")) Else EdificioPubblico = False
            If reader.Name = "DataProgetto" Then DataProgetto = CDate(reader.ReadElementString("DataProgetto")) Else DataProgetto = Now

            ' When absent, Normativa defaults to NORMA_28 and InterventoPerNorma to
            ' NUOVO_NZEB_DEMOLIZIONE_RICOSTRUZIONE.
            If reader.Name = "Normativa" Then Normativa = CInt(reader.ReadElementString("Normativa")) Else Normativa = E_NORMA.NORMA_28
            If reader.Name = "InterventoPerNorma" Then InterventoPerNorma = CInt(reader.ReadElementString("InterventoPerNorma")) Else InterventoPerNorma = E_INTERVENTO.NUOVO_NZEB_DEMOLIZIONE_RICOSTRUZIONE

            If reader.Name = "ManutenzioneStraordinaria" Then ManutenzioneStraordinaria = CBool(reader.ReadElementString("ManutenzioneStraordinaria")) Else ManutenzioneStraordinaria = False
            ' The year elements are assigned as read, without numeric parsing.
            If reader.Name = "AnnoInstallazione" Then AnnoInstallazione = reader.ReadElementString("AnnoInstallazione")
            If reader.Name = "AnnoUltimaManutenzione" Then AnnoUltimaManutenzione = reader.ReadElementString("AnnoUltimaManutenzione")
            If reader.Name = "CodiceCatastoRegionale" Then CodiceCatastoRegionale = reader.ReadElementString("CodiceCatastoRegionale")

            If reader.Name = "Utilizza_DatiClimatici_10349_2013" Then Utilizza_DatiClimatici_10349_2013 = CBool(reader.ReadElementString("Utilizza_DatiClimatici_10349_2013"))
            ' The element above is only consumed. This flag always ends True, whatever the file
            ' holds.
            Utilizza_DatiClimatici_10349_2013 = True

            ' CalcoloOrario_MeseVisualizzato has no default and keeps its prior value when the
            ' element is missing.
            If reader.Name = "orarioMese" Then CalcoloOrario_MeseVisualizzato = CInt(reader.ReadElementString("orarioMese"))

            'tipo impianto
            If reader.Name = "tensione" Then
                ' When the tensione element is absent, TensioneImpianto falls back to
                ' BASSATENSIONE.
                TensioneImpianto = CInt(reader.ReadElementString("tensione"))
            Else
                TensioneImpianto = ETENSIONEIMPIANTO.BASSATENSIONE
            End If

            ' TipoInstallazione and TipoSupporto are integer codes, while their Altro companions
            ' hold free text.
            If reader.Name = "inst" Then TipoInstallazione = CInt(reader.ReadElementString("inst"))
            If reader.Name = "instAltro" Then TipoInstallazioneAltro = reader.ReadElementString("instAltro")

            If reader.Name = "supp" Then TipoSupporto = CInt(reader.ReadElementString("supp"))
            If reader.Name = "suppAltro" Then TipoSupportoAltro = reader.ReadElementString("suppAltro")


            ' A fresh ImpiantoAccumulo is always created and handed the reader at this point.
            ImpiantoAccumulo = New clImpiantoAccumuloFotovoltaico
            ImpiantoAccumulo.ReadXml(reader)
            ' An empty Accumulo list discards the object, so ImpiantoAccumulo is Nothing whenever
            ' no storage units were read.
            If ImpiantoAccumulo.Accumulo.Count = 0 Then ImpiantoAccumulo = Nothing
            ' For Storage plants that kept their storage object, an efficiency of zero or less is
            ' replaced by 90.
            If Not ImpiantoAccumulo Is Nothing AndAlso (Me.TipoImpianto = E_TIPO_IMPIANTO.Storage) Then
                If Accumulo.Efficienza <= 0 Then Accumulo.Efficienza = 90
            End If


            ' wizard, ScambioSulPosto and ComunitaEnergetica each read their own part, in this
            ' order, and are set to Nothing when their esiste flag is false.
            wizard = New clWizardPhv
            wizard.ReadXml(reader)
            If Not wizard.esiste Then wizard = Nothing

            ScambioSulPosto = New clScambioSulPostoPhv
            ScambioSulPosto.ReadXml(reader)
            If Not ScambioSulPosto.esiste Then ScambioSulPosto = Nothing

            'comunita energetica
            'inserita 25/03/2024
            ComunitaEnergetica = New clComunitaEnergeticaPhv
            ' ComunitaEnergetica is read after ScambioSulPosto and before SchemiImpianto, so it
            ' must be written in that same position.
            ComunitaEnergetica.ReadXml(reader)
            If Not ComunitaEnergetica.esiste Then ComunitaEnergetica = Nothing

            ' inserito 13/01/2017
            SchemiSelezionati = New Generic.List(Of String)
            ' SchemiSelezionati is always a new list and stays empty when no SchemiImpianto
            ' element is present.
            If reader.Name = "SchemiImpianto" Then
                reader.ReadStartElement("SchemiImpianto")
                ' Every consecutive Schema child adds one string in file order.
                While reader.Name = "Schema"
                    SchemiSelezionati.Add(reader.ReadElementString("Schema"))
                End While
                reader.ReadEndElement()
            End If

            'inserito 31/01/2017
            If reader.Name = "ConsumiReali" Then
                ' Bollette is replaced only when ConsumiReali is present; otherwise it keeps its
                ' prior value.
                Bollette = New Generic.List(Of Archivi.DIAGNOSI.clBollette)
                reader.ReadStartElement("ConsumiReali")
                If reader.Name = "Cr" Then
                    While reader.Name = "Cr"
                        ' The Cr start tag is consumed here, clBollette reads the contents, and
                        ' the closing Cr tag is consumed afterwards when the reader is on it.
                        reader.ReadStartElement("Cr")

                        Dim k22 As New Archivi.DIAGNOSI.clBollette
                        k22.ReadXml(reader)

                        Bollette.Add(k22)
                        If reader.Name = "Cr" Then reader.ReadEndElement()
                    End While
                End If

                ' The closing ConsumiReali tag is consumed only if the reader reached it.
                If reader.Name = "ConsumiReali" Then reader.ReadEndElement()
            End If

            'inserito 01/01/2018
            Condominio = New Archivi.Contabilizzazione.Condominio
            ' Condominio is always replaced by a new instance and given the reader at this point.
            Condominio.ReadXml(reader)


            'Hot fix 1.6.2 ??
            If reader.Name = "PannelloLocale" Then
                ' The panel's data sits inside a PannelloLocale wrapper. This method consumes both
                ' wrapper tags and leaves the inner content to clPannelloFotovoltaico.
                reader.ReadStartElement("PannelloLocale")
                Me.pannelloFv = New Archivi.Elementi.clPannelloFotovoltaico
                pannelloFv.ReadXml(reader)
                reader.ReadEndElement()
            End If

            ' Revisioni is always rebuilt from the reader. Its element is expected just before
            ' igg.
            Me.Revisioni = New Archivi.Revisioni.clRevisioni
            Me.Revisioni.ReadXml(reader)

            ' igg defaults to False when absent.
            If reader.Name = "igg" Then
                AzimutInclinazioneInputGrafico = CBool(reader.ReadElementString())
            Else : AzimutInclinazioneInputGrafico = False
            End If

            ' The closing Fotovoltaico tag is consumed only when the reader is on an end element,
            ' leaving the reader positioned after this object for the caller.
            If reader.NodeType = Xml.XmlNodeType.EndElement Then reader.ReadEndElement()

        End Sub


    End Class


End Namespace

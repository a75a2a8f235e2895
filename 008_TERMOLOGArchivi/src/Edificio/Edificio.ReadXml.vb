' Rebuilds a building project from the XML stream that `IXmlSerializable` hands to `ReadXml`,
' reading the children of `Edificio` one after another in a fixed order. Many children are
' optional: their presence is tested through `reader.Name` before reading, while the others are
' read unconditionally. Nested objects (people, systems, pipes, views, lights, buildings) consume
' their own subtrees through their own `ReadXml`, so the order of calls here must match the order
' in which elements appear in the file. After reading, it normalises the state: it guarantees a
' protected horizontal section plane, moves the active light from slot 4 to slot 1, repoints
' housing units at existing buildings, and turns unversioned files into explicit building records.
Imports System.Xml
Imports System.Xml.Serialization
Imports TERMOLOG.Archivi.ElementiGrafici
Imports TERMOLOG.Archivi.Contabilizzazione
Imports TERMOLOG.Archivi.DXF
Imports TERMOLOG.Strumenti.UtilitaFiles
Imports TERMOLOG.Strumenti
Imports Newtonsoft.Json
Imports TXTextControl
Imports TERMOLOG.WordProcessor

Imports <xmlns:ns="TERMOLOG.xsd">

Namespace Edificio
Partial Public Class Edificio
    Implements IXmlSerializable, ICloneable

    ''' <summary>
    ''' Fills this instance from the reader, which must be positioned on the `Edificio` start
    ''' element. Collections are cleared or replaced before loading, but only when their element is
    ''' present. When an element is absent, a default is assigned in some cases and the current
    ''' value is kept in the others, so the result depends on the instance state before the call.
    ''' </summary>
    Public Sub ReadXml(reader As XmlReader) Implements IXmlSerializable.ReadXml
        ' Any exception raised by a statement makes execution continue with the next statement. A
        ' failed read therefore does not abort the load: the target of a failed assignment keeps
        ' whatever value it already had.
        On Error Resume Next
        ' Consumes the root start tag, so the reader now sits on the first child element.
        reader.ReadStartElement("Edificio")
        '------------------------------AnteprimaOpzioni (elemento cancellato nella serializzaione dal 5-7/2022
        If reader.Name.StartsWith("op") Then
            ' The display options `op1`..`op30` are matched by name, and each match consumes one
            ' element; `op2` is read and discarded only to advance the reader.
            If reader.Name = "op1" Then My_Settings_TREDAntiAlias = reader.ReadElementString()
            If reader.Name = "op2" Then reader.ReadElementString()
            If reader.Name = "op3" Then My_Settings_TREDGriglia = reader.ReadElementString()
            If reader.Name = "op4" Then My_Settings_TREDNomi = reader.ReadElementString()
            If reader.Name = "op5" Then My_Settings_TREDOmbra = reader.ReadElementString()
            ' The two assignments here read the next two elements whatever their name, so they
            ' rely on the file keeping these two options in exactly these positions.
            My_Settings_TREDOpacità = reader.ReadElementString()
            My_Settings_TREDSepara = reader.ReadElementString()
            If reader.Name = "op8" Then My_Settings_TREDSeparare = reader.ReadElementString()
            If reader.Name = "op9" Then My_Settings_TREDSfondo = reader.ReadElementString()
            If reader.Name = "op10" Then My_Settings_TREDSolido = reader.ReadElementString()
            If reader.Name = "op11" Then My_Settings_TREDVista = reader.ReadElementString()
            If reader.Name = "op12" Then My_Settings_TRED_gEO = reader.ReadElementString()
            If reader.Name = "op13" Then My_Settings_TREDLineeNascoste = reader.ReadElementString()
            If reader.Name = "op14" Then My_Settings_TREDEdificioGrigio = reader.ReadElementString()
            If reader.Name = "op15" Then My_Settings_ColoriStrutture = reader.ReadElementString()
            If reader.Name = "op16" Then My_Settings_Proiezione3D = reader.ReadElementString()
            If reader.Name = "op17" Then My_Settings_AttenuaSfondo = reader.ReadElementString()
            If reader.Name = "op18" Then My_Settings_AttenuaSfondo_Colore = reader.ReadElementString()

            ' From `op19` onward a missing option resets the field to a fixed default (False or 0)
            ' instead of keeping the previous value.
            If reader.Name = "op19" Then My_Settings_SunChart = reader.ReadElementString() Else My_Settings_SunChart = False
            ' `Val` parses the leading numeric part with a period as the decimal separator and
            ' returns 0 for non-numeric text; for example "12.5" gives 12.5 and "abc" gives 0.
            If reader.Name = "op20" Then SunChart_R = Val(reader.ReadElementString()) Else SunChart_R = 0
            If reader.Name = "op21" Then SunChart_x = Val(reader.ReadElementString()) Else SunChart_x = 0
            If reader.Name = "op22" Then SunChart_y = Val(reader.ReadElementString()) Else SunChart_y = 0
            If reader.Name = "op23" Then My_Settings_TREDLivelli = reader.ReadElementString() Else My_Settings_TREDLivelli = False
            'AnteprimaOpzioni (elemento cancellato nella serializzaione dal 5-7/2022----------------------------------------------
            If reader.Name = "op24" Then My_Settings_TREDBase = reader.ReadElementString() Else My_Settings_TREDBase = True
            ' `op24` defaults to True and `op25` defaults to False when absent.
            If reader.Name = "op25" Then SunChart_Fatto = reader.ReadElementString() Else SunChart_Fatto = False
            If reader.Name = "op26" Then My_Settings_TREDNomi_Quali = reader.ReadElementString()


            If reader.Name = "op27" Then My_Settings_Abaco = reader.ReadElementString()
            '*** colore di sfondo del progetto (rimasta nella lettura ma storicizzata nella scrittura dal 5-7//2022
            If reader.Name = "op28" Then My_Settings_CameraX = Val(reader.ReadElementString())
            ' Camera coordinates have no default branch, so when they are missing the values
            ' already held remain.
            If reader.Name = "op29" Then My_Settings_CameraY = Val(reader.ReadElementString())
            If reader.Name = "op30" Then My_Settings_CameraZ = Val(reader.ReadElementString())

            ' Four colour components are read positionally, without checking names.
            Dim r As Integer = reader.ReadElementString()
            Dim g As Integer = reader.ReadElementString()
            Dim b As Integer = reader.ReadElementString()
            Dim a As Integer = reader.ReadElementString()
            ' The `Color.FromArgb` overload with four integers takes alpha, red, green and blue in
            ' that order, so the values go in as read order. Each must be in the range 0 to 255,
            ' or the call throws and the colour is left unchanged.
            My_Settings_TREDColoreLuce = Color.FromArgb(r, g, b, a)
            '*** colore di sfondo del progetto (rimasta nella lettura ma storicizzata nella scrittura dal 5-7//2022
            '------------------------------AnteprimaOpzioni (elemento cancellato nella serializzaione dal 5-7/2022
        End If
        ' A missing `Versione` yields an empty string, which later triggers the conversion of unit
        ' building names at the end of this method.
        If reader.Name = "Versione" Then Versione = reader.ReadElementString("Versione") Else Versione = ""
        ' `pGUID` may appear here or near the end of the file (see the second check further down);
        ' whichever is found last wins.
        If reader.Name = "pGUID" Then GUID = reader.ReadElementString("pGUID")
        ' `Descrizione`, `NomeProgetto`, `TipoEdificio` and `TipoIntervento` are mandatory in this
        ' sequence. `NumeroPersone` is optional and sits between them.
        Descrizione = reader.ReadElementString("Descrizione")
        If reader.Name = "NumeroPersone" Then NumeroPersone = reader.ReadElementString("NumeroPersone")
        NomeProgetto = reader.ReadElementString("NomeProgetto")
        TipoEdificio = reader.ReadElementString("TipoEdificio")
        TipoIntervento = reader.ReadElementString("TipoIntervento")
        Dim pImpiantoCorrente As String = ""
        If reader.Name = "ImpalcatoCorrente" Then pImpiantoCorrente = reader.ReadElementString("ImpalcatoCorrente")
        ' The `UltimoProgettoTT` element is consumed without storing its value, only to keep the
        ' reader aligned.
        reader.ReadElementString("UltimoProgettoTT")
        SottoTitolo = reader.ReadElementString("SottoTitolo")
        Note = reader.ReadElementString("Note")
        If reader.Name = "pAngoloOrientamento" Then AngoloOrientamento = reader.ReadElementString("pAngoloOrientamento")
        If reader.Name = "pAlNetto" Then AlNetto = reader.ReadElementString("pAlNetto")
        ' `QuoteLibere` is optional and keeps its previous value when absent.
        If reader.Name = "QuoteLibere" Then QuoteLibere = reader.ReadElementString("QuoteLibere")
        ''******************************disponibile dal 2021_11
        RendimentiConsip = New clRendimentiConsip
        ' A fresh instance is created before reading, so no values carry over from a previous
        ' load.
        RendimentiConsip.ReadXml(reader)
        ''******************************disponibile dal 2022_11
        Città.ReadXml(reader)
        'ScegliLoc
        Progettista.ReadXml(reader)
        ' The people and studio objects each read their own subtree, in the same order in which
        ' they were written.
        DirettoreLavori.ReadXml(reader)
        Studio.ReadXml(reader)
        Committente.ReadXml(reader)
        'pSimulatore_Soggetti 21_10 l'ho tolto nel 2023-8

        If reader.Name = "Anagrafica" Then Dim cA As New Anagrafica : cA.ReadXml(reader)

        ' `pNormativa` is mandatory at this point and is read so that the reader moves past it.
        Dim ss = reader.ReadElementString("pNormativa")

        ' The print section holds repeated `Singolo` pairs, each a chapter followed by a file
        ' name, read in that order.
        If reader.Name = "Stampa" Then
            reader.ReadStartElement("Stampa")
            Do While reader.Name = "Singolo"
                reader.ReadStartElement("Singolo")
                Stampa_Capitoli.Add(reader.ReadElementString("Capitolo"))
                Stampa_NomiFile.Add(reader.ReadElementString("NomeFile"))
                ' Closes each `Singolo` after its two children have been consumed.
                reader.ReadEndElement()
            Loop
            If reader.Name = "Stampa" Then reader.ReadEndElement()
        End If
        Stampa_NomiFile.Clear()
        Stampa_Capitoli.Clear()
        ' `Immagine` is mandatory and is read as a plain string.
        Immagine = reader.ReadElementString("Immagine")
        ' The acoustic section only carries the room category and is optional.
        If reader.Name = "Acustica" Then
            reader.ReadStartElement("Acustica")
            CatAmbienti = reader.ReadElementString("CatAmbienti")
            reader.ReadEndElement()
        End If
        ' The unit list is emptied only when the element exists, so an older file without it keeps
        ' the current units.
        If reader.Name = "UnitaImmobiliari" Then
            UnitàImmobiliari.Clear()
            reader.ReadStartElement("UnitaImmobiliari")
            ' The loop relies on `UnitàImmobiliare.ReadXml` advancing past its own `Unita`
            ' element; otherwise the name test would never change.
            Do While reader.Name = "Unita"
                Dim cUnità As New UnitàImmobiliare
                cUnità.ReadXml(reader)
                UnitàImmobiliari.Add(cUnità)
            Loop
            If reader.Name = "UnitaImmobiliari" Then
                reader.ReadEndElement()
            End If
        End If

        If reader.Name = "pEdificiImpianto" Then
            ' `Skip` jumps over the whole `pEdificiImpianto` subtree without interpreting it.
            reader.Skip()
        End If

        ' Levels are replaced from the file; if the element is missing, an information message is
        ' shown and reading carries on with the existing levels.
        If reader.Name = "Livelli" Then
            Livelli.Clear()
            reader.ReadStartElement("Livelli")
            Do While reader.Name = "Livello"
                Dim cLivello As New Livello
                cLivello.ReadXml(reader)
                Livelli.Add(cLivello)
            Loop
            If reader.Name = "Livelli" Then reader.ReadEndElement()
        Else
            MsgBox("Errore durante la lettura dell'input grafico", MsgBoxStyle.Information, "Attenzione")
        End If
        ' The rooms container uses the name held in `cLayerLocali` rather than a literal.
        If reader.Name = cLayerLocali Then
            Locali.Clear()
            reader.ReadStartElement(cLayerLocali)
            Do While reader.Name = "Locale"
                Dim clo As New Locale
                clo.ReadXml(reader)
                Locali.Add(clo)
            Loop
            If reader.Name = cLayerLocali Then reader.ReadEndElement()
        End If
        If reader.Name = "ElementiGraficiPrimitivi" Then
            ElementiGraficiPrimitivi.Clear()
            reader.ReadStartElement("ElementiGraficiPrimitivi")
            Do While reader.Name = "Primitiva"
                ' Each primitive is built with type `NONSO` and no flags, then its `ReadXml` fills
                ' in the actual data.
                Dim cEG As New Primitiva(Primitiva.ETIPO.NONSO, False, False)
                cEG.ReadXml(reader)
                ElementiGraficiPrimitivi.Add(cEG)
            Loop
            If reader.Name = "ElementiGraficiPrimitivi" Then reader.ReadEndElement()
        End If

        ' Layers are rebuilt from the file; post-processing runs only when this element was
        ' present.
        If reader.Name = "Layers" Then
            Layers.Clear()
            reader.ReadStartElement("Layers")
            Do While reader.Name = "Layer"
                Dim cL As New LayerDXF()
                cL.ReadXml(reader)
                Layers.Add(cL)
            Loop
            If reader.Name = "Layers" Then reader.ReadEndElement()
            ' If the layer at index 3 is the windows layer, it is moved to index 9. For example,
            ' with layers 0 to 11 it is removed from position 3 (the later ones shift down by one)
            ' and reinserted so that it ends up at position 9.
            If Layers(3).Nome = cLayerFinestre Then
                Dim L As LayerDXF = Layers(3).Clone
                Layers.RemoveAt(3)
                Layers.Insert(9, L)
            End If
            ' Adds any standard layers that the file lacked, after the reordering.
            Layers.AggiungiLayersMancanti()
        End If
        ' `Varie` wraps a single value, the fixed wire setting.
        If reader.Name = "Varie" Then
            reader.ReadStartElement("Varie")
            FiloFisso = reader.ReadElementString("pFiloFisso")
            reader.ReadEndElement()
        End If
        ' The snap, grid, ruler and view settings follow in a strict sequence. Only `SnapORTHOx`,
        ' `SnapORTHOy` and `GridQuad` are optional.
        SnapGUIDE = reader.ReadElementString("SnapGUIDE")
        SnapOGGETTI = reader.ReadElementString("SnapOGGETTI")
        SnapVICINO = reader.ReadElementString("SnapVICINO")
        SnapORTHO = reader.ReadElementString("SnapORTHO")
        SnapGriglia = reader.ReadElementString("SnapGriglia")
        SnapDXF = reader.ReadElementString("SnapDXF")
        SnapMagnete = reader.ReadElementString("SnapMagnete")
        DimCursore = reader.ReadElementString("DimCursore")
        If reader.Name = "SnapORTHOx" Then SnapORTHO_X = reader.ReadElementString("SnapORTHOx")
        If reader.Name = "SnapORTHOy" Then SnapORTHO_Y = reader.ReadElementString("SnapORTHOy")
        GridON = reader.ReadElementString("GridON")
        GridSHOW = reader.ReadElementString("GridSHOW")
        RighelliON = reader.ReadElementString("RighelliON")
        Dx = Val(reader.ReadElementString("Dx"))
        Dy = Val(reader.ReadElementString("Dy"))
        ' The `Ox` and `Oy` elements are stored in `OxZ` and `OyZ`.
        OxZ = Val(reader.ReadElementString("Ox"))
        OyZ = Val(reader.ReadElementString("Oy"))
        Scala = Val(reader.ReadElementString("Scala"))
        GridX = Val(reader.ReadElementString("pGridX"))
        GridY = Val(reader.ReadElementString("pGridY"))
        If reader.Name = "GridQuad" Then GridQuad = reader.ReadElementString("GridQuad") Else GridQuad = False
        ' `pConfigurazione` and `pImpiantiTuttiUguali` are read only to move past them.
        If reader.Name = "pConfigurazione" Then Dim ss3 = reader.ReadElementString("pConfigurazione")
        If reader.Name = "pImpiantiTuttiUguali" Then Dim ss6 = reader.ReadElementString("pImpiantiTuttiUguali")
        'InputAutomatico 21_08
        If reader.Name = "pAggettiAutomatici" Then AggettiAutomatici = reader.ReadElementString("pAggettiAutomatici")
        ' The automatic overhang option for roofs defaults to False when absent.
        If reader.Name = "A2" Then AggettiAutomatici_CopertureAggettanti = reader.ReadElementString("A2") Else AggettiAutomatici_CopertureAggettanti = False
        If reader.Name = "CENTRALIZZATO" Then CENTRALIZZATO_Riscaldamento = reader.ReadElementString("CENTRALIZZATO")
        ' A `CENTRALIZZATO_ACS` element found before `Proprietà` is consumed but not stored. Only
        ' the occurrence after `Proprietà` sets `CENTRALIZZATO_ACS`.
        If reader.Name = "CENTRALIZZATO_ACS" Then Dim s_ = reader.ReadElementString("CENTRALIZZATO_ACS")
        If reader.Name = "CENTRALIZZATO_Raffrescamento" Then CENTRALIZZATO_Raffrescamento = reader.ReadElementString("CENTRALIZZATO_Raffrescamento")
        If reader.Name = "pDisegnaLivelloPrecedente" Then DisegnaLivelloPrecedente = reader.ReadElementString("pDisegnaLivelloPrecedente")
        If reader.Name = "DisegnaLivelloSuperiore" Then DisegnaLivelloSuperiore = reader.ReadElementString("DisegnaLivelloSuperiore")
        ' `Proprietà` reads its own subtree, and its position splits the two possible locations of
        ' the hot water flag.
        Proprietà.ReadXml(reader)
        'mi trovo qui se ho versione precedente 21_08
        If reader.Name = "CENTRALIZZATO_ACS" Then CENTRALIZZATO_ACS = reader.ReadElementString("CENTRALIZZATO_ACS")
        ' Heating systems: the list is cleared and refilled only when the container exists. Each
        ' child `ReadXml` must consume its own element so that the loop moves forward.
        If reader.Name = "pSistemiImpiantistici_H" Then
            SistemiImpiantistici_H.Clear()
            reader.ReadStartElement("pSistemiImpiantistici_H")
            Do While reader.Name = "SistemaImpiantistico_H"
                Dim cSi As New cl_SistemaImpiantistico_H
                cSi.ReadXml(reader)
                SistemiImpiantistici_H.Add(cSi)
            Loop
            If reader.Name = "pSistemiImpiantistici_H" Then reader.ReadEndElement()

        End If
        ' Same pattern for water systems; the container and item names must match exactly, or the
        ' items are left unread.
        If reader.Name = "pSistemiImpiantistici_W" Then
            SistemiImpiantistici_W.Clear()
            reader.ReadStartElement("pSistemiImpiantistici_W")
            Do While reader.Name = "SistemaImpiantistico_W"
                Dim cSi As New cl_SistemaImpiantistico_W
                cSi.ReadXml(reader)
                SistemiImpiantistici_W.Add(cSi)
            Loop
            If reader.Name = "pSistemiImpiantistici_W" Then reader.ReadEndElement()

        End If
        ' Same pattern for cooling systems.
        If reader.Name = "pSistemiImpiantistici_C" Then
            SistemiImpiantistici_C.Clear()
            reader.ReadStartElement("pSistemiImpiantistici_C")
            Do While reader.Name = "SistemaImpiantistico_C"
                Dim cSi As New cl_SistemaImpiantistico_C
                cSi.ReadXml(reader)
                SistemiImpiantistici_C.Add(cSi)
            Loop
            If reader.Name = "pSistemiImpiantistici_C" Then reader.ReadEndElement()

        End If
        ' Central plants, solar thermal, wind, photovoltaic and storage collections follow in this
        ' order, each optional and each replaced as a whole.
        If reader.Name = "pCentraliTermiche" Then
            CentraliTermiche.Clear()
            reader.ReadStartElement("pCentraliTermiche")
            Do While reader.Name = "CentraleTermica"
                Dim cEle As New cl_CentraleTermica
                cEle.ReadXml(reader)
                CentraliTermiche.Add(cEle)
            Loop
            If reader.Name = "pCentraliTermiche" Then reader.ReadEndElement()
        End If
        If reader.Name = "pSolariTermici" Then
            SolariTermici.Clear()
            reader.ReadStartElement("pSolariTermici")
            Do While reader.Name = "SolareTermico"
                Dim cEle As New cl_SolareTermico
                cEle.ReadXml(reader)
                SolariTermici.Add(cEle)
            Loop
            If reader.Name = "pSolariTermici" Then reader.ReadEndElement()
        End If
        If reader.Name = "pMiniEolici" Then
            MiniEolici.Clear()
            reader.ReadStartElement("pMiniEolici")
            Do While reader.Name = "MiniEolico"
                Dim cEle As New cl_MiniEolico
                cEle.ReadXml(reader)
                MiniEolici.Add(cEle)
            Loop
            If reader.Name = "pMiniEolici" Then reader.ReadEndElement()
        End If

        If reader.Name = "pSolariFotovoltaici" Then
            SolariFotovoltaici.Clear()
            reader.ReadStartElement("pSolariFotovoltaici")
            Do While reader.Name = "SolareFotovoltaico"
                Dim cEle As New cl_SolareFotovoltaico
                cEle.ReadXml(reader)
                SolariFotovoltaici.Add(cEle)
            Loop
            If reader.Name = "pSolariFotovoltaici" Then reader.ReadEndElement()
        End If
        'pAccumuli 21_10 
        If reader.Name = "pAccumuli" Then
            Accumuli.Clear()
            reader.ReadStartElement("pAccumuli")
            Do While reader.Name = "Accumulo"
                Dim cEle As New cl_Accumulo
                cEle.ReadXml(reader)
                Accumuli.Add(cEle)
            Loop
            If reader.Name = "pAccumuli" Then reader.ReadEndElement()
        End If
        ' Air handling units use `UTA` both as the collection field name and as the item element
        ' name.
        If reader.Name = "pUTA" Then
            UTA.Clear()
            reader.ReadStartElement("pUTA")
            Do While reader.Name = "UTA"
                Dim cEle As New cl_UTA
                cEle.ReadXml(reader)
                UTA.Add(cEle)
            Loop
            If reader.Name = "pUTA" Then reader.ReadEndElement()
        End If
        ' Lighting environments close the run of optional plant collections.
        If reader.Name = "pAmbientiIlluminazione" Then
            AmbientiIlluminazione.Clear()
            reader.ReadStartElement("pAmbientiIlluminazione")
            Do While reader.Name = "AmbienteIlluminazione"
                Dim cEle As New cl_AmbienteIlluminazione
                cEle.ReadXml(reader)
                AmbientiIlluminazione.Add(cEle)
            Loop
            If reader.Name = "pAmbientiIlluminazione" Then reader.ReadEndElement()
        End If
        ' The pipe collections are always recreated and always asked to read, whatever the current
        ' element. Each one's `ReadXml` therefore decides for itself whether its data is present.
        Tubazioni_ACQUA_Utenza_Secondario_H = New clCollezioneTubazioni
        Tubazioni_ACQUA_Utenza_Secondario_H.ReadXml(reader)
        Tubazioni_ACQUA_Terziario_H = New clCollezioneTubazioni
        Tubazioni_ACQUA_Terziario_H.ReadXml(reader)
        Tubazioni_ACQUA_Utenza_Secondario_W = New clCollezioneTubazioni
        Tubazioni_ACQUA_Utenza_Secondario_W.ReadXml(reader)
        Tubazioni_ACQUA_Utenza_Secondario_C = New clCollezioneTubazioni
        Tubazioni_ACQUA_Utenza_Secondario_C.ReadXml(reader)
        Tubazioni_ACQUA_Terziario_C = New clCollezioneTubazioni
        Tubazioni_ACQUA_Terziario_C.ReadXml(reader)
        ' The air duct collections use their own collection type but follow the same unconditional
        ' pattern.
        Tubazioni_ARIA_Utenza_Secondario_H = New clCollezioneTubazioni_Aria
        Tubazioni_ARIA_Utenza_Secondario_H.ReadXml(reader)
        Tubazioni_ARIA_Utenza_Secondario_C = New clCollezioneTubazioni_Aria
        Tubazioni_ARIA_Utenza_Secondario_C.ReadXml(reader)
        ' A new `Squadratura` is assigned even when the element is absent, so a previous sheet
        ' frame is never kept.
        Squadratura = New Squadratura
        If reader.Name = "Squadratura" Then
            reader.ReadStartElement("Squadratura")
            Squadratura.ReadXml(reader)
            reader.ReadEndElement()
        End If
        ' `SVAuto` is stored in `SVAuto_2013`.
        If reader.Name = "SVAuto" Then SVAuto_2013 = reader.ReadElementString("SVAuto")
        If reader.Name = "pGUID" Then GUID = reader.ReadElementString("pGUID")
        ' `Prescrizioni` reads its own subtree unconditionally.
        Prescrizioni.ReadXml(reader)
        'pSimulatore_DiagnosiEnergetica_30_08
        If reader.Name = "Legge10_chkCasoComma1Punto5_3Allegato1" Then Legge10_chkCasoComma1Punto5_3Allegato1 = reader.ReadElementString("Legge10_chkCasoComma1Punto5_3Allegato1")
        If reader.Name = "Legge10_chkEseguitaDiagnosiEnergeticaRichiesta" Then Legge10_chkEseguitaDiagnosiEnergeticaRichiesta = reader.ReadElementString("Legge10_chkEseguitaDiagnosiEnergeticaRichiesta")
        If reader.Name = "Legge90_DiagnosiEnergeticaRichiesta" Then Legge90_DiagnosiEnergeticaRichiesta = reader.ReadElementString("Legge90_DiagnosiEnergeticaRichiesta")

        ' The transport objects (lifts, goods lifts, stair lifts, escalators) and `IFC` read their
        ' subtrees unconditionally, in this fixed order.
        Trasporto_Ascensori.ReadXml(reader)
        'pSimulatore_Calcolo 21_10
        Trasporto_MontaCarichi.ReadXml(reader)
        Trasporto_MontaScale.ReadXml(reader)
        'pSimulatore_Calcolo 21_10
        Trasporto_ScaleMobili.ReadXml(reader)
        'pSimulatore_Calcolo 21_10
        IFC.ReadXml(reader)
        ' Buildings are cleared before reading. The unit checks after the main read depend on this
        ' list.
        Edifici.Clear()
        Edifici.ReadXml(reader)
        ' Real consumption data replaces `Bollette` only when present; each bill is wrapped in its
        ' own `Cr` element.
        If reader.Name = "ConsumiReali" Then
            Bollette = New List(Of DIAGNOSI.clBollette)
            reader.ReadStartElement("ConsumiReali")
            If reader.Name = "Cr" Then
                Do While reader.Name = "Cr"
                    reader.ReadStartElement("Cr")
                    Dim cre As New DIAGNOSI.clBollette
                    cre.ReadXml(reader)
                    Bollette.Add(cre)
                    ' The end tag is consumed only if the reader is still on a `Cr` name, so a
                    ' bill reader that already moved past it does not cause a double close.
                    If reader.Name = "Cr" Then reader.ReadEndElement()
                Loop
            End If
            If reader.Name = "ConsumiReali" Then reader.ReadEndElement()
        End If
        ' `pNomiDefaultCaricati` becomes True only when `seme1` is present in the file.
        pNomiDefaultCaricati = False
        'pPareti 21_08 in testo "seme" modificato in in item1
        If reader.Name = "seme1" Then
            Seme_Livello = reader.ReadElementString()
            pNomiDefaultCaricati = True
        End If
        If reader.Name = "seme2" Then Seme_Pareti = reader.ReadElementString()
        ' Fondamentale spostare qui causa mancanza di nomi 2022_05
        If reader.Name = "Consumi" Then
            ' A new consumption object is created only if the element exists, otherwise the
            ' current one stays.
            Consumi = New DIAGNOSI.clConsumi
            reader.ReadStartElement("Consumi")
            Consumi.ReadXml(reader)
            ' The closing tag is consumed only when the reader really sits on the `Consumi` end
            ' element, since the inner reader may already have passed it.
            If reader.Name = "Consumi" AndAlso reader.NodeType = XmlNodeType.EndElement Then
                reader.ReadEndElement()
            End If

        End If

        ' Section planes are always recreated. The logic below guarantees that index 0 is a
        ' protected horizontal (XY) plane.
        PianiDiTAglio = New PianiDiSezione

        If reader.Name = "pianiditaglio" Then
            reader.ReadStartElement("pianiditaglio")
            PianiDiTAglio.ReadXml(reader)
            If reader.Name = "pianiditaglio" AndAlso reader.NodeType = XmlNodeType.EndElement Then
                reader.ReadEndElement()
            End If
            ' If the first plane read is already XY it is just locked. Otherwise a new inactive XY
            ' plane named "Sezione orizzontale" is inserted in front of it; for example, file
            ' planes [XZ, YZ] become [XY, XZ, YZ].
            If PianiDiTAglio.Count > 0 Then
                If PianiDiTAglio(0).Tipo = PianoDiSezione.E_TIPO_SEZIONE.XY Then
                    PianiDiTAglio(0).Protetto = True
                Else
                    PianiDiTAglio.Insert(0, New PianoDiSezione)
                    PianiDiTAglio(0).Nome = "Sezione orizzontale"
                    PianiDiTAglio(0).Protetto = True
                    PianiDiTAglio(0).Tipo = PianoDiSezione.E_TIPO_SEZIONE.XY
                    PianiDiTAglio(0).Attivo = False
                End If
            End If

        End If
        ' When no planes were read at all, the single default horizontal plane is created,
        ' inactive and protected.
        If PianiDiTAglio.Count = 0 Then
            PianiDiTAglio.Add(New PianoDiSezione)
            PianiDiTAglio(0).Nome = "Sezione orizzontale"
            PianiDiTAglio(0).Protetto = True
            PianiDiTAglio(0).Tipo = PianoDiSezione.E_TIPO_SEZIONE.XY
            PianiDiTAglio(0).Attivo = False

        End If
        If reader.Name = "viste" Then

            reader.ReadStartElement("viste")

            ' Views are replaced only when the element exists.
            Viste = New Viste

            Viste.ReadXml(reader)

            If reader.Name = "viste" AndAlso reader.NodeType = XmlNodeType.EndElement Then
                reader.ReadEndElement()
            End If

        End If
        If reader.Name = "Luci" Then

            reader.ReadStartElement("Luci")

            ' Lights are replaced only when the element exists.
            Luci = New Luci

            Luci.ReadXml(reader)
            If reader.Name = "Luci" AndAlso reader.NodeType = XmlNodeType.EndElement Then
                reader.ReadEndElement()
            End If

        End If
        ' If light 4 is active after loading, activation moves to light 1, so the two are never
        ' left active together by this step.
        If Luci(4).Attiva Then
            Luci(1).Attiva = True
            Luci(4).Attiva = False
        End If
        ' Automatic floors default to False when absent.
        If reader.Name = "PavimentiAutomatici" Then PavimentiAutomatici = reader.ReadElementString() Else PavimentiAutomatici = False
        ' The root end tag is consumed only if the reader is actually on it.
        If reader.Name = "Edificio" AndAlso reader.NodeType = XmlNodeType.EndElement Then reader.ReadEndElement()

        ' Each unit whose building reference has no match in `Edifici` is repointed to the GUID of
        ' the first building. Empty references are left alone, and when `Edifici` is empty nothing
        ' changes, so legacy names survive to the conversion below.
        For i = 0 To UnitàImmobiliari.Count - 1
            'Conto è un puntatore e se non lo passo il compilatore mette un warning e quindi caso per caso può funzionare e caso no
            Dim c As Contabilizzazione.Edificio
            If UnitàImmobiliari(i).Edificio <> "" Then
                c = Edifici.Find(UnitàImmobiliari(i).Edificio)
                If c Is Nothing Then
                    If Edifici.Count > 0 Then
                        UnitàImmobiliari(i).Edificio = Edifici(0).GUID  'soluzione di default se non lo trova
                    End If
                End If
            End If
        Next
        ' An empty `Versione` marks a legacy file in which units hold building names instead of
        ' GUIDs. Those names are converted into building records here.
        If Versione = "" Then
            ' The sorted dictionary collects each distinct non-empty name once. The `ContainsKey`
            ' test avoids the exception that `Add` raises on a duplicate key.
            Dim cEdPresenti As New SortedDictionary(Of String, String)
            Dim pTagDaEliminare As New List(Of Integer)
            For i = 0 To UnitàImmobiliari.Count - 1
                If UnitàImmobiliari(i).Edificio <> "" Then
                    If Not cEdPresenti.ContainsKey(UnitàImmobiliari(i).Edificio) Then
                        cEdPresenti.Add(UnitàImmobiliari(i).Edificio, UnitàImmobiliari(i).Edificio)
                    End If
                End If
            Next
            If cEdPresenti.Count > 0 Then
                ' One building is created per distinct name, in sorted order, and units with that
                ' name are switched to its GUID. For example, units named "B", "A", "A", ""
                ' produce buildings A then B: units 2 and 3 get A's GUID, unit 1 gets B's, and
                ' unit 4 stays empty.
                For Each Ediici As KeyValuePair(Of String, String) In cEdPresenti
                    Dim nuovo As New Contabilizzazione.Edificio
                    nuovo.Nome = Ediici.Value
                    For i = 0 To UnitàImmobiliari.Count - 1
                        If UnitàImmobiliari(i).Edificio <> "" Then
                            If UnitàImmobiliari(i).Edificio = Ediici.Value Then
                                UnitàImmobiliari(i).Edificio = nuovo.GUID
                            End If
                        End If
                    Next
                    Edifici.Add(nuovo)
                Next
            Else
                ' When no unit names a building, a single building "Edificio" tagged "A" is
                ' created and every unit, including those with an empty reference, is attached to
                ' it.
                Dim nuovo As New Contabilizzazione.Edificio
                nuovo.Nome = "Edificio"
                nuovo.Tag = "A"
                For i = 0 To UnitàImmobiliari.Count - 1
                    UnitàImmobiliari(i).Edificio = nuovo.GUID
                Next
                Edifici.Add(nuovo)
            End If
            ' The in-memory version is set to "2017.01" once the conversion is done.
            Versione = "2017.01"
        End If

    End Sub


End Class
End Namespace

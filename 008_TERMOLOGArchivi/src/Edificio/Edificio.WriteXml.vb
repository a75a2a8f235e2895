' Writes the whole building model to XML and provides helpers that fill combo boxes with
' UnitàImmobiliari entries and find levels and structures by GUID. WriteXml emits flat elements
' for view, snap and grid settings, then hands each child object or collection to its own
' WriteXml, in a fixed order, usually inside a named container element. The combo loaders and
' Nascondo_Scelta_UI_Certificazione_Riscaldamento share CENTRALIZZATO_Riscaldamento and the
' UnitàImmobiliari list. The loaders decide which items go into the combo (a "Tutte" placeholder,
' the whole building, each unit), and the hiding function reads those items back to decide whether
' the choice is shown. GetLivello and GetLocale scan Livelli linearly and return the first match.
Imports System.Xml.Serialization
Imports System.Xml
Imports TERMOLOG.Strumenti

Namespace Edificio

    Partial Public Class Edificio
        Implements IXmlSerializable, System.ICloneable


        'Serializzazione dell'edificio
        Public Sub WriteXml(ByVal writer As XmlWriter) Implements IXmlSerializable.WriteXml
            'Versione 1.2 (11/2009)
            'Versione 1.1 (05/2004)
            'Versione 1.0 (Storica)

            On Error Resume Next ' Ulteriore implementazione di On error resume next...

            ' Settings 2.0 (2004)
            If My_Settings_TREDAntiAlias Then writer.WriteElementString("op1", True)
            ' Flag options such as op1, op2 and op5 are written only when True, so a missing
            ' element stands for False. Value options such as op6, op7 and op11 are always written
            ' through ToString.
            If My_Settings_TREDBordi Then writer.WriteElementString("op2", True)
            If My_Settings_TREDGriglia Then writer.WriteElementString("op3", True)
            If My_Settings_TREDNomi Then writer.WriteElementString("op4", True)
            If My_Settings_TREDOmbra Then writer.WriteElementString("op5", True)
            writer.WriteElementString("op6", My_Settings_TREDOpacità.ToString)
            writer.WriteElementString("op7", My_Settings_TREDSepara.ToString)
            If My_Settings_TREDSeparare Then writer.WriteElementString("op8", True)
            If My_Settings_TREDSfondo Then writer.WriteElementString("op9", True)
            If My_Settings_TREDSolido Then writer.WriteElementString("op10", True)
            writer.WriteElementString("op11", My_Settings_TREDVista.ToString)
            If My_Settings_TRED_gEO Then writer.WriteElementString("op12", True)
            If My_Settings_TREDLineeNascoste Then writer.WriteElementString("op13", True)
            If My_Settings_TREDEdificioGrigio Then writer.WriteElementString("op14", True)
            writer.WriteElementString("op15", My_Settings_ColoriStrutture.ToString)
            writer.WriteElementString("op16", My_Settings_Proiezione3D.ToString)
            If My_Settings_AttenuaSfondo Then writer.WriteElementString("op17", True)
            writer.WriteElementString("op18", My_Settings_AttenuaSfondo_Colore.ToString)

            ' pSunChart
            If My_Settings_SunChart Then writer.WriteElementString("op19", My_Settings_SunChart)
            ' Str gives a culture-invariant number with a period decimal and a leading space for
            ' non-negative values, e.g. Str(12.5) = " 12.5". The radius is written only when
            ' positive, and x and y only when non-zero, so zero offsets produce no element.
            If SunChart_R > 0 Then writer.WriteElementString("op20", Str$(SunChart_R))
            If Not SunChart_x = 0 Then writer.WriteElementString("op21", Str$(SunChart_x))
            If Not SunChart_y = 0 Then writer.WriteElementString("op22", Str$(SunChart_y))

            ' op23 and op24 are conditional like the flags above, while op25 and op26 below are
            ' written whatever their value.
            If My_Settings_TREDLivelli Then writer.WriteElementString("op23", My_Settings_TREDLivelli)
            If My_Settings_TREDBase Then writer.WriteElementString("op24", My_Settings_TREDBase)

            writer.WriteElementString("op25", SunChart_Fatto)

            writer.WriteElementString("op26", My_Settings_TREDNomi_Quali)

            ' abaco
            writer.WriteElementString("op27", My_Settings_Abaco)

            ' camera (posizione)
            writer.WriteElementString("op28", Str(My_Settings_CameraX))
            ' The camera coordinates use Str, so the decimal separator does not depend on the
            ' current culture, e.g. Str(-1.5) = "-1.5".
            writer.WriteElementString("op29", Str(My_Settings_CameraY))
            writer.WriteElementString("op30", Str(My_Settings_CameraZ))

            ' 2.2
            ' pColoreLuce
            writer.WriteElementString("opc_a", My_Settings_TREDColoreLuce.A.ToString)
            ' The light colour is split into its four byte components, each 0 to 255, written as
            ' separate decimal strings, e.g. an opaque colour gives opc_a = "255".
            writer.WriteElementString("opc_r", My_Settings_TREDColoreLuce.R.ToString)
            writer.WriteElementString("opc_g", My_Settings_TREDColoreLuce.G.ToString)
            writer.WriteElementString("opc_b", My_Settings_TREDColoreLuce.B.ToString)

            ' Settings Secondari (2.0)
            writer.WriteElementString("Versione", Versione)
            ' These text and number fields are written with an implicit conversion to string, with
            ' no empty or default check, so each element always appears.
            writer.WriteElementString("Descrizione", Descrizione)
            writer.WriteElementString("NumeroPersone", NumeroPersone)

            ' Pre-Settings
            writer.WriteElementString("NomeProgetto", NomeProgetto)
            writer.WriteElementString("TipoEdificio", TipoEdificio)
            writer.WriteElementString("TipoIntervento", TipoIntervento)
            'm2008
            writer.WriteElementString("UltimoProgettoTT", "")
            writer.WriteElementString("SottoTitolo", SottoTitolo)
            writer.WriteElementString("Note", Note)

            'nord+niente normativa
            writer.WriteElementString("pAngoloOrientamento", AngoloOrientamento)
            ' The orientation angle and AlNetto are written under p-prefixed names, which differ
            ' from the property names.
            writer.WriteElementString("pAlNetto", AlNetto)

            ' CStr formats with the current culture, unlike Str, which is used for most other
            ' numbers in this method.
            writer.WriteElementString("QuoteLibere", CStr(QuoteLibere))

            ' Each of these child objects writes its own elements straight into the current parent
            ' with no wrapper added here, so the element names depend on each child's WriteXml,
            ' and the call order sets their order in the output.
            RendimentiConsip.WriteXml(writer)

            Città.WriteXml(writer)

            Progettista.WriteXml(writer)

            DirettoreLavori.WriteXml(writer)

            Studio.WriteXml(writer)

            Committente.WriteXml(writer)

            ' pNormativa is always written with fixed empty content, whatever the building holds.
            writer.WriteElementString("pNormativa", "")

            ' Impostazioni stampa (Capitoli_...)
            writer.WriteStartElement("Stampa")
            ' Stampa_Capitoli and Stampa_NomiFile are parallel lists read with the same index, and
            ' the loop is bounded by Capitoli's count. Two chapters give two Singolo elements,
            ' each pairing Capitolo(i) with NomeFile(i).
            For i = 0 To Stampa_Capitoli.Count - 1
                writer.WriteStartElement("Singolo")
                writer.WriteElementString("Capitolo", Stampa_Capitoli(i))
                writer.WriteElementString("NomeFile", Stampa_NomiFile(i))
                writer.WriteEndElement()
            Next i
            writer.WriteEndElement()

            ' Immagini dell'edificio
            writer.WriteElementString("Immagine", Immagine)

            ' Acustica
            writer.WriteStartElement("Acustica")
            ' The Acustica wrapper holds a single CatAmbienti value.
            writer.WriteElementString("CatAmbienti", CatAmbienti)
            writer.WriteEndElement()

            ' Unità Immobiliari
            writer.WriteStartElement("UnitaImmobiliari")
            ' DirectCast to List(Of UnitàImmobiliare) makes the indexer return that type so
            ' WriteXml can be called; it needs the runtime object to be exactly that list type.
            For i = 0 To UnitàImmobiliari.Count - 1
                DirectCast(UnitàImmobiliari, List(Of UnitàImmobiliare))(i).WriteXml(writer)
            Next i
            writer.WriteEndElement()

            ' Serializza livelli
            writer.WriteStartElement("Livelli")
            ' Each level writes itself inside Livelli. An empty list still produces an empty
            ' Livelli element, so the container is always present.
            For i = 0 To Livelli.Count - 1
                Livelli(i).WriteXml(writer)
            Next i
            writer.WriteEndElement()


            ' The container name comes from the constant cLayerLocali instead of a literal.
            writer.WriteStartElement(cLayerLocali)
            For i = 0 To Locali.Count - 1
                Locali(i).WriteXml(writer)
            Next i
            writer.WriteEndElement()


            ' Serializza elementi graficamente primitivi
            writer.WriteStartElement("ElementiGraficiPrimitivi")
            ' Primitive graphic elements and layers follow the same pattern: a container always
            ' written, then one child per item in list order.
            For i = 0 To ElementiGraficiPrimitivi.Count - 1
                ElementiGraficiPrimitivi(i).WriteXml(writer)
            Next i
            writer.WriteEndElement()

            ' Serializza layers
            writer.WriteStartElement("Layers")
            For i = 0 To Layers.Count - 1
                Layers(i).WriteXml(writer)
            Next i
            writer.WriteEndElement()

            ' Ulteriori impostazioni (n2006)


            ' Serializzazione pFiloFisso
            writer.WriteStartElement("Varie")
            ' Varie wraps only FiloFisso.
            writer.WriteElementString("pFiloFisso", FiloFisso)
            writer.WriteEndElement()

            'm2008
            writer.WriteElementString("SnapGUIDE", SnapGUIDE)
            ' Snap, grid and ruler options are written as plain siblings, with no container and no
            ' conditions.
            writer.WriteElementString("SnapOGGETTI", SnapOGGETTI)
            writer.WriteElementString("SnapVICINO", SnapVICINO)
            writer.WriteElementString("SnapORTHO", SnapORTHO)
            writer.WriteElementString("SnapGriglia", SnapGriglia)
            writer.WriteElementString("SnapDXF", SnapDXF)
            writer.WriteElementString("SnapMagnete", SnapMagnete)
            writer.WriteElementString("DimCursore", DimCursore)
            writer.WriteElementString("SnapORTHOx", SnapORTHO_X)
            writer.WriteElementString("SnapORTHOy", SnapORTHO_Y)
            writer.WriteElementString("GridON", GridON)
            writer.WriteElementString("GridSHOW", GridSHOW)
            writer.WriteElementString("RighelliON", RighelliON)
            ' Offsets, origin, scale and grid steps use Str for culture-invariant output.
            ' CStr(12.5) in a comma-decimal culture would give "12,5", while Str(12.5) gives "
            ' 12.5".
            writer.WriteElementString("Dx", Str(Dx))
            writer.WriteElementString("Dy", Str(Dy))
            writer.WriteElementString("Ox", Str(OxZ))
            writer.WriteElementString("Oy", Str(OyZ))
            writer.WriteElementString("Scala", Str(Scala))
            writer.WriteElementString("pGridX", Str(GridX))
            writer.WriteElementString("pGridY", Str(GridY))
            ' GridQuad is the one grid value formatted with CStr.
            writer.WriteElementString("GridQuad", CStr(GridQuad))

            ' pAggettiAutomatici
            writer.WriteElementString("pAggettiAutomatici", AggettiAutomatici)
            ' A2 stores the covering sub-option of AggettiAutomatici under a short element name.
            writer.WriteElementString("A2", AggettiAutomatici_CopertureAggettanti)

            ' pCENTRALIZZATO
            writer.WriteElementString("CENTRALIZZATO", Str(CENTRALIZZATO_Riscaldamento))

            ' pCENTRALIZZATO
            writer.WriteElementString("CENTRALIZZATO_Raffrescamento", Str(CENTRALIZZATO_Raffrescamento))

            ' pDisegnaLivelloPrecedente
            writer.WriteElementString("pDisegnaLivelloPrecedente", DisegnaLivelloPrecedente)

            ' DisegnaLivelloSuperiore is written only when True, while DisegnaLivelloPrecedente
            ' above is always written.
            If DisegnaLivelloSuperiore Then writer.WriteElementString("DisegnaLivelloSuperiore", DisegnaLivelloSuperiore)

            ' Serializza settings 2013
            Proprietà.WriteXml(writer)

            ' Serializza ACS Centralizzato
            writer.WriteElementString("CENTRALIZZATO_ACS", Str(CENTRALIZZATO_ACS))

            '20150810: pSistemiImpiantistici (CtrlH)
            writer.WriteStartElement("pSistemiImpiantistici_H")
            ' The system lists are each wrapped in their own p-prefixed container, written even
            ' when empty, with items in list order.
            For i = 0 To SistemiImpiantistici_H.Count - 1
                SistemiImpiantistici_H.Item(i).WriteXml(writer)
            Next i
            writer.WriteEndElement()

            writer.WriteStartElement("pSistemiImpiantistici_W")
            For i = 0 To SistemiImpiantistici_W.Count - 1
                SistemiImpiantistici_W(i).WriteXml(writer)
            Next i
            writer.WriteEndElement()

            writer.WriteStartElement("pSistemiImpiantistici_C")
            For i = 0 To SistemiImpiantistici_C.Count - 1
                SistemiImpiantistici_C(i).WriteXml(writer)
            Next i
            writer.WriteEndElement()

            writer.WriteStartElement("pCentraliTermiche")
            For i = 0 To CentraliTermiche.Count - 1
                ' The plant lists use the same DirectCast pattern as UnitàImmobiliari, which needs
                ' each runtime object to be the matching List(Of cl_...) type.
                DirectCast(CentraliTermiche, List(Of cl_CentraleTermica))(i).WriteXml(writer)
            Next i
            writer.WriteEndElement()

            writer.WriteStartElement("pSolariTermici")
            For i = 0 To SolariTermici.Count - 1
                DirectCast(SolariTermici, List(Of cl_SolareTermico))(i).WriteXml(writer)
            Next i
            writer.WriteEndElement()

            writer.WriteStartElement("pMiniEolici")
            For i = 0 To MiniEolici.Count - 1
                DirectCast(MiniEolici, List(Of cl_MiniEolico))(i).WriteXml(writer)
            Next i
            writer.WriteEndElement()

            writer.WriteStartElement("pSolariFotovoltaici")
            For i = 0 To SolariFotovoltaici.Count - 1
                DirectCast(SolariFotovoltaici, List(Of cl_SolareFotovoltaico))(i).WriteXml(writer)
            Next i
            writer.WriteEndElement()

            writer.WriteStartElement("pAccumuli")
            For i = 0 To Accumuli.Count - 1
                DirectCast(Accumuli, List(Of cl_Accumulo))(i).WriteXml(writer)
            Next i
            writer.WriteEndElement()

            writer.WriteStartElement("pUTA")
            For i = 0 To UTA.Count - 1
                DirectCast(UTA, List(Of cl_UTA))(i).WriteXml(writer)
            Next i
            writer.WriteEndElement()

            writer.WriteStartElement("pAmbientiIlluminazione")
            For i = 0 To AmbientiIlluminazione.Count - 1
                DirectCast(AmbientiIlluminazione, List(Of cl_AmbienteIlluminazione))(i).WriteXml(writer)
            Next i
            writer.WriteEndElement()

            '20170420 Secondario 
            Tubazioni_ACQUA_Utenza_Secondario_H.WriteXml(writer)
            ' The pipe objects write their own elements with no wrapper here, so their order in
            ' these calls sets the output order.
            Tubazioni_ACQUA_Terziario_H.WriteXml(writer)

            Tubazioni_ACQUA_Utenza_Secondario_W.WriteXml(writer)

            Tubazioni_ACQUA_Utenza_Secondario_C.WriteXml(writer)
            Tubazioni_ACQUA_Terziario_C.WriteXml(writer)

            Tubazioni_ARIA_Utenza_Secondario_H.WriteXml(writer)

            Tubazioni_ARIA_Utenza_Secondario_C.WriteXml(writer)

            writer.WriteStartElement("Squadratura")
            ' Unlike the pipe objects, Squadratura gets an explicit wrapper element around its own
            ' output.
            Squadratura.WriteXml(writer)
            writer.WriteEndElement()

            ' SVAuto_2013 goes through Str, and the GUID is written as stored under pGUID.
            writer.WriteElementString("SVAuto", Str(SVAuto_2013))
            writer.WriteElementString("pGUID", GUID)

            ' Prescrizioni writes its elements directly into the building element.
            Prescrizioni.WriteXml(writer)

            'Legge 90
            writer.WriteElementString("Legge10_chkCasoComma1Punto5_3Allegato1", Str(Legge10_chkCasoComma1Punto5_3Allegato1))
            ' The two check values use Str, and the diagnosis text is written as it is.
            writer.WriteElementString("Legge10_chkEseguitaDiagnosiEnergeticaRichiesta", Str(Legge10_chkEseguitaDiagnosiEnergeticaRichiesta))
            writer.WriteElementString("Legge90_DiagnosiEnergeticaRichiesta", Legge90_DiagnosiEnergeticaRichiesta)

            'Ascensori
            Trasporto_Ascensori.WriteXml(writer)
            ' The four transport objects each serialise themselves in turn, followed by IFC and
            ' Edifici.
            Trasporto_MontaCarichi.WriteXml(writer)
            Trasporto_MontaScale.WriteXml(writer)
            Trasporto_ScaleMobili.WriteXml(writer)

            IFC.WriteXml(writer)

            Edifici.WriteXml(writer)

            ' A Nothing Bollette list leaves out ConsumiReali entirely. A Nothing entry still gets
            ' an empty Cr element, so positions are kept: entries [b0, Nothing, b2] give three Cr
            ' elements with the second empty.
            If Not Bollette Is Nothing Then
                writer.WriteStartElement("ConsumiReali")
                For c = 0 To Bollette.Count - 1
                    writer.WriteStartElement("Cr")
                    If Not Bollette.Item(c) Is Nothing Then Bollette.Item(c).WriteXml(writer)
                    writer.WriteEndElement()
                Next c
                writer.WriteEndElement()
            End If

            ' seme1 and seme2 store Seme_Livello and Seme_Pareti under short names.
            writer.WriteElementString("seme1", Seme_Livello)
            writer.WriteElementString("seme2", Seme_Pareti)

            writer.WriteStartElement("Consumi")
            ' Consumi is not checked for Nothing, unlike Bollette above.
            For i = 0 To Consumi.Count - 1
                Consumi(i).WriteXml(writer)
            Next
            writer.WriteEndElement()

            ' The cutting planes, views and lights are optional; each gets its wrapper only when
            ' the object exists, otherwise no element is written at all.
            If Not PianiDiTAglio Is Nothing Then
                writer.WriteStartElement("pianiditaglio")
                PianiDiTAglio.WriteXml(writer)
                writer.WriteEndElement()
            End If

            If Not Viste Is Nothing Then
                writer.WriteStartElement("viste")
                Viste.WriteXml(writer)
                writer.WriteEndElement()
            End If

            If Not Luci Is Nothing Then
                writer.WriteStartElement("Luci")
                Luci.WriteXml(writer)
                writer.WriteEndElement()
            End If

            ' Se attivi
            If PavimentiAutomatici Then writer.WriteElementString("PavimentiAutomatici", PavimentiAutomatici)

        End Sub

        ''' <summary>
        ''' Returns True when the unit choice should be hidden. With exactly one unit it hides. With
        ''' more than one, a "Tutte" first item shows the choice; otherwise a centralised system
        ''' hides it, and an autonomous one hides only when the combo holds a single item. comb is
        ''' late-bound, so its Items members are resolved at run time.
        ''' </summary>
        Public Function Nascondo_Scelta_UI_Certificazione_Riscaldamento(comb As Object) As Boolean
            ' se c'è solo una UI in certificazione..
            ' oppure se c'è seleziona le unità riscaldate
            ' allora nascondi la selezione..
            On Error Resume Next

            ' Example: three units, not centralised, combo holding three unit items gives False,
            ' so the choice is shown.
            Select Case UnitàImmobiliari.Count
                Case 1
                    ' Una singola UI: non serve scegliere le UI da certificare.. 
                    ' è una.

                    Return True
                Case Is > 1
                    ' se la prima opzione è "tutte", siamo in fase iniziale-provvisoria
                    ' lasciamo caricare la prima UI così capiamo che ci sono più UI
                    ' e viene visualizzata la scelta della UI da certificare


                    If comb.Items.count > 0 AndAlso TypeOf (comb.Items(0)) Is clElementoComboInfoAggiuntiva Then
                        ' A first item whose Text is "Tutte" comes from
                        ' CaricaInCombo_Certificazione_Riscaldamento_2013_Tutte, which always puts
                        ' that placeholder at index 0.
                        If comb.Items(0).Text = "Tutte" Then
                            Return False
                        End If
                    End If

                    If CENTRALIZZATO_Riscaldamento = True Then
                        ' Caso centralizzato: scegliere l'intera UI o le singole
                        Return True
                    Else
                        ' caso autonomo/stagioni: combo con una sola unità, non viene presentata la scelta
                        If comb.Items.Count = 1 Then
                            Return True
                        Else
                            Return False
                        End If

                    End If
                ' With no units no Return runs, so the function returns the Boolean default False.
                Case Else
                    'non ci sono Unita Immobiliari: il messaggio è di avviso che non ci sono ambienti. non si vede niente e non si carica niente.
            End Select

        End Function

        '20140918
        Public Sub CaricaInCombo_Certificazione_Riscaldamento_2013(progettoCorrente As clProgetto, combo As Object, Optional aggiungiEdificio As Boolean = False)
            ' CARICA LE UI aggiungendo l'opzione "Intero Edificio"
            ' se è centralizzato, infatti, le unità immobiliari possono essere scelte singolarmente, oppure
            ' verificando l'intero edificio. 
            ' Se non è centralizzato, l'opzione "intero edificio" non viene caricata perchè non ha nessun senso!

            On Error Resume Next

            ' OPZIONE "INTERO EDIFICIO"
            ' cancella caricamento precedente e carica intero edificio..
            combo.items.clear()

            ' When centralised the combo gets only one whole-building item keyed by the building
            ' GUID. Otherwise it gets one item per unit keyed by that unit's GUID and showing its
            ' Nome.
            Dim esito As clElementoComboInfoAggiuntiva

            If Me.CENTRALIZZATO_Riscaldamento = True Then

                esito = New clElementoComboInfoAggiuntiva
                esito.InfoAggiuntiva = GUID
                esito.Text = My.Resources.Intero_edificio

                combo.Items.add(esito)

            Else
                ' Prepara la lista
                For i = 0 To UnitàImmobiliari.Count - 1

                    esito = New clElementoComboInfoAggiuntiva

                    esito.InfoAggiuntiva = UnitàImmobiliari(i).GUID
                    esito.Text = UnitàImmobiliari(i).Nome

                    combo.Items.add(esito)

                Next
            End If

            ' The whole-building item is added only when the combo already has more than one item.
            ' The centralised branch leaves exactly one, so in practice this applies to the
            ' per-unit list: three units with aggiungiEdificio give four items, the last being the
            ' whole building.
            If aggiungiEdificio Then
                If combo.Items.count > 1 Then
                    esito = New clElementoComboInfoAggiuntiva
                    esito.InfoAggiuntiva = GUID
                    esito.Text = My.Resources.Intero_edificio

                    combo.Items.Add(esito)
                End If
            End If

            ' DisplayMember "Text" makes the combo show each clElementoComboInfoAggiuntiva through
            ' its Text property.
            combo.DisplayMember = "Text"

        End Sub

        '20150814: caricamento generico
        Public Sub CaricaInCombo_UI(comb As Object, Optional aggiungiEdificio As Boolean = False)
            ' The optional whole-building entry here is a plain resource string, not a
            ' clElementoComboInfoAggiuntiva, so the list mixes one string first with
            ' UnitàImmobiliare objects after it.
            On Error Resume Next

            ' Carica le UI in colonna "UNITAIMMOBILIARI"
            comb.Items.Clear()

            If aggiungiEdificio Then comb.Items.Add(My.Resources.Intero_edificio)

            ' ToArray copies the current units into the combo in one AddRange; later changes to
            ' the list are not reflected until the combo is reloaded.
            comb.items.addrange(UnitàImmobiliari.ToArray)
            comb.DisplayMember = "Nome"

        End Sub

        '20120418: CARICA LE UI AGGIUNGENDO L'OPZIONE "TUTTE"
        Public Sub CaricaInCombo_Certificazione_Riscaldamento_2013_Tutte(combo As ComboBox)
            On Error Resume Next

            ' OPZIONE "TUTTE"
            combo.Items.Clear()

            ' Items are added in a fixed order: the "Tutte" placeholder with empty InfoAggiuntiva,
            ' then the whole building when centralised, then each unit.
            ' Nascondo_Scelta_UI_Certificazione_Riscaldamento depends on "Tutte" staying at index
            ' 0.
            Dim esito As New clElementoComboInfoAggiuntiva

            esito.InfoAggiuntiva = ""
            esito.Text = "Tutte"

            combo.Items.Add(esito)

            If Me.CENTRALIZZATO_Riscaldamento = True Then

                esito = New clElementoComboInfoAggiuntiva

                esito.InfoAggiuntiva = GUID
                esito.Text = My.Resources.Intero_edificio

                combo.Items.Add(esito)
            End If

            ' Prepara la lista
            For i = 0 To UnitàImmobiliari.Count - 1

                esito = New clElementoComboInfoAggiuntiva

                esito.InfoAggiuntiva = UnitàImmobiliari(i).GUID
                esito.Text = UnitàImmobiliari(i).Nome

                combo.Items.Add(esito)
            Next


            combo.DisplayMember = "Text"

        End Sub

        '20140727: CARICA LE UI AGGIUNGENDO L'OPZIONE "INTERO EDIFICIO"
        Public Sub CaricaInCombo_UI_Tutte(comb As ComboBox, Optional aggiungiEdificio As Boolean = False)
            On Error Resume Next

            ' BeginUpdate and EndUpdate bracket the changes so the ComboBox redraws once instead
            ' of after each added item.
            comb.BeginUpdate()
            comb.Items.Clear()

            If aggiungiEdificio Then comb.Items.Add(My.Resources.Intero_edificio)

            comb.Items.AddRange(UnitàImmobiliari.ToArray)
            comb.DisplayMember = "Nome"
            comb.EndUpdate()


        End Sub

        ''' <summary>
        ''' Linear scan returning the first level whose GUID matches. With no match the loop ends
        ''' without a Return and the result is Nothing.
        ''' </summary>
        Public Function GetLivello(GUID As String) As Livello
            On Error Resume Next

            For i = 0 To Livelli.Count - 1
                If Livelli(i).GUID = GUID Then Return Livelli(i)
            Next

        End Function

        ''' <summary>
        ''' Searches the Strutture of every level for an item that is both of type E_LOCALE and has
        ''' the given GUID. A structure with that GUID but another type is skipped, and Nothing is
        ''' returned when no level holds a match.
        ''' </summary>
        Public Function GetLocale(GUID As String) As ElementiGrafici.Struttura
            On Error Resume Next
            For i = 0 To Livelli.Count - 1
                For j = 0 To Livelli(i).Strutture.Count - 1
                    If Livelli(i).Strutture(j).Tipo = ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_LOCALE AndAlso Livelli(i).Strutture(j).GUID = GUID Then Return Livelli(i).Strutture(j)
                Next
            Next


            Return Nothing

        End Function


    End Class

End Namespace

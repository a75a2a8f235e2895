' Decides which tax-deduction schemes a building intervention can use and writes an HTML
' explanation for each, reading flags, costs and counts from DatiInput and filling the
' AccessoDetrazioni entries of DatiOutput. Calcola or CalcolaDaAnteOperam clears the output and
' sets the surface and quality flags. CalcolaDetrazione then copies spending figures from a
' supplied ValutazioniMassimaliSpesa into each entry and judges it by bonus type, and
' ControllaScadenzaSuperbonus may then revoke an accessible Superbonus entry. Paired private and
' Shared functions compute spending caps from unit counts, powers and a percentage, and all of
' them end in the same reconstruction and Articolo10bis multipliers. The object saves and loads
' itself as XML.
Imports System.Xml
Imports System.Xml.Serialization
Imports TERMOLOG.Archivi.BonusFiscali.clSingoloBonus
Imports System.IO
Imports TERMOLOG.Archivi.BonusFiscali
Imports TERMOLOG.Strumenti


Namespace Certificazione

    ''' <summary>
    ''' Serialized through IXmlSerializable rather than member by member. The XmlRoot name VD
    ''' applies when an XmlSerializer writes the object, while Salva and Carica wrap the same
    ''' content in a Detrazioni element instead.
    ''' </summary>
    <Serializable(), System.Xml.Serialization.XmlRoot("VD")> Public Class ValutazioneDetrazioni
        Implements System.ICloneable
        Implements System.Xml.Serialization.IXmlSerializable

        ''' <summary>
        ''' Holds the flags, costs and counts read by the evaluation and by the cap functions; the
        ''' Shared cap functions take an object of this type as a parameter instead of using this
        ''' instance.
        ''' </summary>
        Public Property DatiInput As Input_ValutazioneDetrazioni
        ''' <summary>
        ''' Receives the results of a run. Calcola clears it before anything else, and the keys of
        ''' its AccessoDetrazioni dictionary decide which bonus types CalcolaDetrazione evaluates.
        ''' </summary>
        Public Property DatiOutput As Output_ValutazioneDetrazioni

#Region "Proprieta'"
        ''' <summary>
        ''' Creating both parts here lets Calcola, the cap functions and WriteXml use them on a new
        ''' instance straight away.
        ''' </summary>
        Public Sub New()
            DatiInput = New Input_ValutazioneDetrazioni
            DatiOutput = New Output_ValutazioneDetrazioni
        End Sub

        ''' <summary>
        ''' True when the project-level SuperBonusProgettista flag is on and the Legge90
        ''' intervention type is new construction or demolition and rebuilding; otherwise true when
        ''' either the generator or the structure intervention is flagged as trainante. It reads
        ''' ClGlobal.prog on every access, so the answer follows the current global project as well
        ''' as DatiInput.
        ''' </summary>
        Public ReadOnly Property InterventoTrainante As Boolean
            Get
                If ClGlobal.prog.SuperBonusProgettista Then
                    If ClGlobal.prog.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.NN_Nuova_costruzione_o_demolizione_e_ricostruzione Then Return True
                End If

                Return (DatiInput.InterventoSuGeneratoreTrainante OrElse DatiInput.InterventoSuStruttureTrainante)
            End Get
        End Property

        ''' <summary>
        ''' Shared test on a classification value: E_1_1, E_1_2, E_3 and E_6_3 return True and every
        ''' other value returns False, so making another classification qualify means adding it to
        ''' this Case list.
        ''' </summary>
        Public Shared ReadOnly Property ClassificazioneAccedeSuperbonus(Classificazione As clProgetto.E_CLASSIFICAZIONE) As Boolean
            Get
                Select Case Classificazione
                    Case clProgetto.E_CLASSIFICAZIONE.E_1_1, clProgetto.E_CLASSIFICAZIONE.E_1_2, clProgetto.E_CLASSIFICAZIONE.E_3, clProgetto.E_CLASSIFICAZIONE.E_6_3
                        Return True

                    Case Else
                        Return False
                End Select
            End Get
        End Property

#End Region

        Private Sub Logga(s As String)
            On Error Resume Next
            Return

            If Not Programma.isLogical Then Exit Sub

            If swrScrivi Is Nothing Then
                Dim filename As String = Path.Combine(Programma.Folder_Temp_Risultati(ClGlobal.folderTemp), "ValutazioneSuperbonus.txt")
                swrScrivi = New IO.StreamWriter(filename, False)
            End If

            If swrScrivi IsNot Nothing Then swrScrivi.WriteLine(s)
        End Sub

        ''' <summary>
        ''' Closes the writer and sets the field back to Nothing, so a later Logga call in another
        ''' run finds no writer rather than a closed one; errors while closing are ignored.
        ''' </summary>
        Private Sub ChiudiLog()
            On Error Resume Next
            If swrScrivi IsNot Nothing Then
                swrScrivi.Close()
                swrScrivi = Nothing
            End If
        End Sub

        ''' <summary>
        ''' Writer shared by Logga and ChiudiLog within one run; Calcola and CalcolaDaAnteOperam
        ''' call ChiudiLog as their last step on the normal path.
        ''' </summary>
        Private swrScrivi As StreamWriter

#Region "Funzioni comuni"
        ''' <summary>
        ''' Returning Nothing is what IXmlSerializable expects when no schema is supplied; the
        ''' element layout is defined only by ReadXml and WriteXml.
        ''' </summary>
        Public Function GetSchema() As Schema.XmlSchema Implements IXmlSerializable.GetSchema
            Return Nothing
        End Function

        ''' <summary>
        ''' Loads a file written by Salva, which has an outer Detrazioni element, and hands the
        ''' reader to ReadXml positioned inside it. A missing file leaves the current data
        ''' untouched. Under On Error Resume Next any read error skips to the next statement, so a
        ''' partly read file can leave DatiInput or DatiOutput half filled with no error reported.
        ''' </summary>
        Public Sub Carica(fileName As String)
            On Error Resume Next
            If Not File.Exists(fileName) Then Exit Sub

            Dim s As New StreamReader(fileName)
            Dim r As New XmlTextReader(s)
            ' With no resolver the reader does not fetch external entities or DTD references named
            ' in the file.
            r.XmlResolver = Nothing

            ' This name must match the wrapper written by Salva. If it does not, the call raises
            ' an error that is skipped, the reader stays on the outer element, and ReadXml then
            ' sees neither expected name and loads nothing.
            r.ReadStartElement("Detrazioni")
            ReadXml(r)
            r.ReadEndElement()

            r.Close()
            s.Close()
        End Sub

        ''' <summary>
        ''' Picks each section by the reader's current element name. The DatiOutput test runs after
        ''' DatiInput.ReadXml, so it sees wherever that call left the reader. Sections must
        ''' therefore come in the order WriteXml emits them, input first; a file with the order
        ''' swapped loads only DatiOutput.
        ''' </summary>
        Public Sub ReadXml(reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
            On Error Resume Next
            If reader.Name = "DatiInput" Then DatiInput.ReadXml(reader)
            If reader.Name = "DatiOutput" Then DatiOutput.ReadXml(reader)
        End Sub

        ''' <summary>
        ''' Writes the Detrazioni wrapper around WriteXml's output, which is the layout Carica reads
        ''' back. The StreamWriter overwrites any existing file. The XmlTextWriter is closed before
        ''' the stream, which flushes its buffered XML.
        ''' </summary>
        Public Sub Salva(fileName As String)
            On Error Resume Next

            Dim s As New StreamWriter(fileName)

            Dim xm As New System.Xml.XmlTextWriter(s)

            xm.WriteStartElement("Detrazioni")
            WriteXml(xm)
            xm.WriteEndElement()

            xm.Close()
            s.Close()
        End Sub

        ''' <summary>
        ''' Emits DatiInput and then DatiOutput, each inside its own named element; ReadXml depends
        ''' on both these names and on this order.
        ''' </summary>
        Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
            On Error Resume Next
            writer.WriteStartElement("DatiInput")
            DatiInput.WriteXml(writer)
            writer.WriteEndElement()

            writer.WriteStartElement("DatiOutput")
            DatiOutput.WriteXml(writer)
            writer.WriteEndElement()
        End Sub

        ''' <summary>
        ''' Builds a new instance, whose constructor creates fresh input and output, then replaces
        ''' both with the results of their own Clone methods. If one of those calls fails, the error
        ''' is skipped and that slot keeps the constructor's empty object.
        ''' </summary>
        Public Function Clone() As Object Implements System.ICloneable.Clone
            On Error Resume Next
            Dim d As New ValutazioneDetrazioni
            d.DatiInput = CType(DatiInput.Clone, Input_ValutazioneDetrazioni)
            d.DatiOutput = CType(DatiOutput.Clone, Output_ValutazioneDetrazioni)
            Return d
        End Function

        ''' <summary>
        ''' Builds a map from fixed key names to costs for each work category. Serramenti, opache,
        ''' opache_parti_comuni, copertura_ZNR and centrale_termica are added on every call, with
        ''' their VAT subtracted. The last five keys appear only when their cost object exists and
        ''' sum CostoMiTE and AltriCosti with no VAT step, so callers should test ContainsKey for
        ''' those. There is no On Error Resume Next here, so an exception from a DatiInput member
        ''' reaches the caller.
        ''' </summary>
        Public Function CreaDizionarioCompensi() As Dictionary(Of String, Single)
            Dim lDizionario As New Dictionary(Of String, Single)

            ' a and s are reused as the cost and VAT scratch values for each entry in turn.
            Dim a As Single
            Dim s As Single
            With DatiInput
                ' 1
                lDizionario.Add("serramenti", .CostoSerramenti - .CostiPerStruttura(Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA).IVA - .CostiPerStrutturaComune(Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA).IVA)

                ' 2
                If InterventoTrainante AndAlso DatiOutput.Superficie25 Then
                    ' With a trainante intervention over the surface threshold, opaque costs are
                    ' split between private and common parts. Example: CostoOpache 10000,
                    ' CostoOpacheComuni 4000, IVAOpache 1000 and IVAOpacheComuni 400 give opache
                    ' 6000 - 600 = 5400 and opache_parti_comuni 4000 - 400 = 3600.
                    a = .CostoOpache - .CostoOpacheComuni
                    s = .IVAOpache - .IVAOpacheComuni
                    lDizionario.Add("opache", a - s)

                    a = .CostoOpacheComuni
                    s = .IVAOpacheComuni
                    lDizionario.Add("opache_parti_comuni", a - s)
                Else
                    ' With the same figures this branch gives opache 10000 - 1000 = 9000, so the
                    ' sum of the two keys is the same in either branch; only the split changes.
                    a = .CostoOpache
                    s = .IVAOpache
                    ' Otherwise the whole opaque cost, net of VAT, goes under opache, and the
                    ' common-part key is still added with 0.
                    lDizionario.Add("opache", a - s)
                    lDizionario.Add("opache_parti_comuni", 0)
                End If

                ' 3
                a = .CostoOpacheZNR
                s = .IVAOpacheZNR
                lDizionario.Add("copertura_ZNR", a - s)

                ' 4, 5, 6
                a = .CostoGeneratori + .CostoSolareTermico
                s = .CostiPerGeneratore.IVA + .CostiPerSolareTermico.IVA
                lDizionario.Add("centrale_termica", a - s)

                ' 7
                If .CostiPerFotovoltaico IsNot Nothing Then lDizionario.Add("pannelli_fotovoltaici", .CostiPerFotovoltaico.CostoMiTE + .CostiPerFotovoltaico.AltriCosti)

                ' 8
                If .CostiPerBatterieFotovoltaico IsNot Nothing Then lDizionario.Add("batterie_fotovoltaico", .CostiPerBatterieFotovoltaico.CostoMiTE + .CostiPerBatterieFotovoltaico.AltriCosti)

                ' 9
                If .CostiPerColonnina IsNot Nothing Then lDizionario.Add("colonnine_ricarica", .CostiPerColonnina.CostoMiTE + .CostiPerColonnina.AltriCosti)

                ' 10
                If .CostiPerBACS IsNot Nothing Then lDizionario.Add("sistemi_BACS", .CostiPerBACS.CostoMiTE + .CostiPerBACS.AltriCosti)

                ' 11
                If .CostiPerEliminazioneBarriere IsNot Nothing Then lDizionario.Add("eliminazione_barriere", .CostiPerEliminazioneBarriere.CostoMiTE + .CostiPerEliminazioneBarriere.AltriCosti)
            End With

            Return lDizionario
        End Function
#End Region

        ''' <summary>
        ''' Runs a full evaluation, using the user-entered share of common surface for the 25% test.
        ''' The output is cleared first, so a run that exits early leaves DatiOutput cleared rather
        ''' than holding the previous results. The run stops when none of the six intervention flags
        ''' is set; InterventoBACS on its own, for example, does not start an evaluation.
        ''' </summary>
        Public Sub Calcola(ValutazioneMassimaliSpesa As ValutazioniMassimaliSpesa)
            On Error Resume Next

            Logga("Valutazione accesso Superbonus 110%")
            Logga(String.Empty)

            DatiOutput.Clear()

            If Not (DatiInput.InterventoSuStrutture OrElse
                    DatiInput.InterventoSuSerramenti OrElse
                    DatiInput.InterventoSuGeneratore OrElse
                    DatiInput.InterventoSuSolareFotovoltaico OrElse
                    DatiInput.InterventoSuSolareTermico OrElse
                    DatiInput.InterventoBarriere) Then Exit Sub


            ' The comparison is strictly greater than 25, so exactly 25 leaves Superficie25 False.
            ' That moves the structure caps to the per-unit branch and blocks the condominium
            ' Ecobonus cases that require the flag.
            DatiOutput.Superficie25 = (DatiInput.InterventoSuperficieComunePerc > 25)

            ' MiglioratoPrestazione needs winter and summer quality both Basso before the
            ' intervention and both different from Basso after it. Example: if only the winter
            ' indicator improves and summer stays Basso, the flag remains False.
            If DatiInput.QualitàInverno1 = clCertificazione_Immagini_Legge90.E_INDICATORE_PRESTAZIONI_ENERGETICHE.Basso AndAlso
                 DatiInput.QualitàEstate1 = clCertificazione_Immagini_Legge90.E_INDICATORE_PRESTAZIONI_ENERGETICHE.Basso Then
                If DatiInput.QualitàInverno2 <> clCertificazione_Immagini_Legge90.E_INDICATORE_PRESTAZIONI_ENERGETICHE.Basso AndAlso
                 DatiInput.QualitàEstate2 <> clCertificazione_Immagini_Legge90.E_INDICATORE_PRESTAZIONI_ENERGETICHE.Basso Then
                    DatiOutput.MiglioratoPrestazione = True
                End If
            End If

            ' Must follow the two flag assignments above, since the accessibility rules read
            ' Superficie25 and MiglioratoPrestazione.
            CalcolaDetrazione(ValutazioneMassimaliSpesa)

            ChiudiLog()
        End Sub

        ''' <summary>
        ''' Same sequence as Calcola, except that the 25% flag is taken from IsolamentoOpachePiu25
        ''' on the global project instead of from InterventoSuperficieComunePerc. A change to the
        ''' shared steps has to be made in both methods.
        ''' </summary>
        Public Sub CalcolaDaAnteOperam(ValutazioneMassimaliSpesa As ValutazioniMassimaliSpesa)
            On Error Resume Next

            Logga("Valutazione accesso Superbonus 110%")
            Logga(String.Empty)

            DatiOutput.Clear()

            If Not (DatiInput.InterventoSuStrutture OrElse
                    DatiInput.InterventoSuSerramenti OrElse
                    DatiInput.InterventoSuGeneratore OrElse
                    DatiInput.InterventoSuSolareFotovoltaico OrElse
                    DatiInput.InterventoSuSolareTermico OrElse
                    DatiInput.InterventoBarriere) Then Exit Sub


            DatiOutput.Superficie25 = ClGlobal.prog.InterventiProgetto.IsolamentoOpachePiu25

            If DatiInput.QualitàInverno1 = clCertificazione_Immagini_Legge90.E_INDICATORE_PRESTAZIONI_ENERGETICHE.Basso AndAlso
                 DatiInput.QualitàEstate1 = clCertificazione_Immagini_Legge90.E_INDICATORE_PRESTAZIONI_ENERGETICHE.Basso Then
                If DatiInput.QualitàInverno2 <> clCertificazione_Immagini_Legge90.E_INDICATORE_PRESTAZIONI_ENERGETICHE.Basso AndAlso
                 DatiInput.QualitàEstate2 <> clCertificazione_Immagini_Legge90.E_INDICATORE_PRESTAZIONI_ENERGETICHE.Basso Then
                    DatiOutput.MiglioratoPrestazione = True
                End If
            End If

            CalcolaDetrazione(ValutazioneMassimaliSpesa)

            ChiudiLog()
        End Sub

        ''' <summary>
        ''' For each bonus type present as a key in DatiOutput.AccessoDetrazioni, this copies cost,
        ''' maximum spend, deductible spend and deduction from the matching
        ''' ValutazioneMassimaliSpesa entry. It then sets Accessibile and writes an HTML Note
        ''' through a Select on the type. The loop only updates existing entries and adds no keys.
        ''' Types not named in the Select keep the copied figures, and their Accessibile and Note
        ''' are not touched by this method.
        ''' </summary>
        Private Sub CalcolaDetrazione(ValutazioneMassimaliSpesa As ValutazioniMassimaliSpesa)
            On Error Resume Next

            ' Battery cap filled by reference by CalcolaLimiteSpesaSuperbonus_Fotovoltaico in the
            ' Superbonus cases. It is declared outside the loop, so a value set while handling one
            ' Superbonus variant is still present for the next.
            Dim cl As Single = 0
            ' Staging variables let the figures read in the first With block be written in the
            ' second, which targets a different object.
            Dim lCosto, lSpesaMassima, lSpesaDetraibile, lDetrazione As Single

            For Each k In DatiOutput.AccessoDetrazioni.Keys

                ' Indexed by the same bonus-type key; this method only reads the caller's spending
                ' figures and never writes them back.
                With ValutazioneMassimaliSpesa(k)
                    lCosto = .CostoComplessivo
                    lSpesaMassima = .SpesaMassima
                    lSpesaDetraibile = .SpesaDetraibile
                    lDetrazione = .Detrazione
                End With

                With DatiOutput.AccessoDetrazioni(k)
                    .Costo = lCosto
                    .SpesaMassima = lSpesaMassima
                    ' DetrazioneMassima is derived rather than copied: spend cap times the bonus
                    ' percentage. Example: SpesaMassima 96000 with Percentuale 50 gives 48000. It
                    ' reads .SpesaMassima, so it has to come after the line that sets that value.
                    .DetrazioneMassima = CSng(.SpesaMassima * .Bonus.Percentuale / 100)
                    .SpesaDetraibile = lSpesaDetraibile
                    .Detrazione = lDetrazione

                    Select Case k

                        ' Requires a residential building, an IRPEF owner and an intervention that
                        ' is not new construction.
                        Case E_TIPO_BONUS.BONUSCASA
                            .Accessibile = (DatiInput.Residenziale AndAlso DatiInput.IRPEF AndAlso Not DatiInput.NuovaCostruzione)

                            ' Later tests overwrite the reason, so new construction wins over a
                            ' non-IRPEF owner, which wins over the default. The non-residential
                            ' default is correct when neither later test matches, because then
                            ' IRPEF is true and new construction false, which leaves Residenziale
                            ' as the failing condition.
                            If Not .Accessibile Then
                                Dim Note As String = "L’edificio su cui si sta intervenendo ha una destinazione d’uso <b>non residenziale</b>."
                                If Not DatiInput.IRPEF Then
                                    Note = "Il proprietario dell’edificio su cui si sta intervenendo <b>non è un soggetto IRPEF</b>."
                                End If

                                If DatiInput.NuovaCostruzione Then
                                    Note = "L'intervento è riferito ad un edificio di <b>nuova costruzione</b>"
                                End If

                                .Note = String.Format("Lo scenario proposto non può accedere alla detrazione fiscale del {0}% prevista dal Bonus Casa poiché l’incentivo riguarda esclusivamente interventi di restauro e risanamento conservativo di edificio con destinazione d’uso residenziale appartenenti a soggetti IRPEF.<br/>{1}", .Bonus.Percentuale, Note)
                            Else
                                ' Picks the wording joined to the word ammontare through
                                ' placeholder {2}, and a cost equal to the cap counts as exceeding
                                ' it. Example: Costo 60000 with SpesaMassima 48000 chooses the
                                ' superiore text, while Costo 30000 chooses contenuto.
                                Dim s As String = IIf(.Costo >= .SpesaMassima, "superiore all’", "contenuto nell’")
                                .Note = String.Format("Lo scenario proposto potrebbe accedere alla detrazione fiscale del {0}% prevista dal Bonus Casa.<br/>Il costo dell’intervento è pari a <b>€ {1}</b> ed è {2}ammontare complessivo massimo di spesa ammissibile di <b>€ {3}</b>.<br/>La detrazione fiscale per lo scenario proposto ammonta a <b>€ {4}</b>.", .Bonus.Percentuale, Math.Round(.Costo, 2).ToString("N2"), s, Math.Round(.SpesaMassima, 2).ToString("N2"), Math.Round(.Detrazione, 2).ToString("N2"))
                                ' The extra sentence offers the unused room, SpesaMassima minus
                                ' SpesaDetraibile. Example: a cap of 48000 with 30000 deductible
                                ' suggests 18000 of further work to reach DetrazioneMassima.
                                If .SpesaDetraibile < .SpesaMassima Then
                                    .Note &= String.Format("<br/>Per sfruttare la detrazione massima di <b>€ {0}</b> sarebbe possibile eseguire ulteriori interventi per un ammontare di <b>€ {1}</b>.", Math.Round(.DetrazioneMassima, 2).ToString("N2"), Math.Round(.SpesaMassima - .SpesaDetraibile, 2).ToString("N2"))
                                End If
                            End If

                        Case E_TIPO_BONUS.ECOBONUS
                            ' Generators count only when the new generator is biomass or
                            ' condensing, and window work qualifies on its own. The owner must be
                            ' IRPEF or the property Strumentale, and new construction is excluded.
                            Dim confgeneratori As Boolean = (DatiInput.InterventoSuGeneratore AndAlso (DatiInput.postBiomassa OrElse DatiInput.postCondensazione))
                            .Accessibile = ((DatiInput.InterventoSuSerramenti OrElse confgeneratori) AndAlso (DatiInput.IRPEF OrElse DatiInput.Strumentale) AndAlso Not DatiInput.NuovaCostruzione)

                            ' The reasons again take priority from the bottom up: new construction
                            ' first, then an owner that is neither IRPEF nor Strumentale, then the
                            ' default about windows and generators.
                            If Not .Accessibile Then
                                Dim Note As String = "L’intervento proposto non riguarda i <b>serramenti</b> o i <b>generatori</b> dell’intervento non sono caldaie a condensazione o generatori a biomassa"
                                If Not DatiInput.Strumentale AndAlso Not DatiInput.IRPEF Then
                                    Note = "L’intervento proposto è eseguito su un immobile <b>non strumentale</b>"
                                End If

                                If DatiInput.NuovaCostruzione Then
                                    Note = "L'intervento è riferito ad un edificio di <b>nuova costruzione</b>"
                                End If

                                .Note = String.Format("Lo scenario proposto non può accedere alla detrazione fiscale del {0}% prevista dall’Ecobonus poiché l’incentivo riguarda esclusivamente interventi su serramenti di singole unità immobiliari.<br/>{1}.", .Bonus.Percentuale, Note)
                            Else
                                .Note = String.Format("Lo scenario proposto potrebbe accedere alla detrazione fiscale del {0}% prevista dall’Ecobonus.<br/>Il costo dell’intervento è pari a <b>€ {1}</b>, limitatamente alle spese per serramenti e infissi.<br/>", .Bonus.Percentuale, Math.Round(.Costo, 2).ToString("N2"))
                                ' Compares the deduction that the deductible spend would give at
                                ' the bonus percentage with DetrazioneMassima; a value equal to
                                ' the maximum goes to the second sentence. Example at 50%: 20000
                                ' deductible gives 10000, below a maximum of 60000, so the note
                                ' reports the deduction and the spend still available. 150000
                                ' deductible gives 75000, and the note reports the maximum
                                ' instead.
                                If (.SpesaDetraibile * .Bonus.Percentuale / 100) < .DetrazioneMassima Then
                                    .Note &= String.Format("La detrazione fiscale per lo scenario proposto ammonta a <b>€ {0}</b> ed è compreso nel valore massimo di detrazione previsto dall’incentivo.<br/>Per sfruttare la detrazione massima di <b>€ {1}</b> sarebbe possibile eseguire ulteriori interventi per un ammontare di <b>€ {2}</b>.", Math.Round(.Detrazione, 2).ToString("N2"), Math.Round(.DetrazioneMassima, 2).ToString("N2"), Math.Round(.SpesaMassima - .SpesaDetraibile, 2).ToString("N2"))
                                Else
                                    .Note &= String.Format("La detrazione fiscale per lo scenario proposto ammonterebbe a <b>€ {0}</b>, ma il valore massimo di detrazione previsto dall’incentivo è <b>€ {1}</b>.", Math.Round(.SpesaDetraibile * .Bonus.Percentuale / 100, 2).ToString("N2"), Math.Round(.DetrazioneMassima, 2).ToString("N2"))
                                End If
                            End If

                        Case E_TIPO_BONUS.ECOBONUS_PARTICOMUNI_SOTTO_25
                            ' Generators qualify if condensing with thermoregulation, or if
                            ' postPDCoIbrido or GeneratoreCOGE is set. Envelope work qualifies
                            ' when any opaque surface is recorded, with no 25% test in this case.
                            ' Solar thermal or BACS work also qualifies on its own. The owner and
                            ' new-construction rules are the same as for ECOBONUS.
                            Dim confgeneratoriCond As Boolean = (DatiInput.InterventoSuGeneratore AndAlso ((DatiInput.postCondensazione AndAlso DatiInput.InterventoTermoregolazione) OrElse DatiInput.postPDCoIbrido OrElse DatiInput.GeneratoreCOGE))
                            Dim solo25InvolucroCond As Boolean = (DatiInput.InterventoSuStrutture AndAlso DatiInput.SuperficieOpache > 0)
                            .Accessibile = ((solo25InvolucroCond OrElse confgeneratoriCond OrElse DatiInput.InterventoSuSolareTermico OrElse DatiInput.InterventoBACS) AndAlso (DatiInput.IRPEF OrElse DatiInput.Strumentale) AndAlso Not DatiInput.NuovaCostruzione)

                            ' The reasons take priority from last to first: new construction, an
                            ' owner that is neither IRPEF nor Strumentale, a condensing generator
                            ' without thermoregulation, and finally the envelope default.
                            If Not .Accessibile Then
                                Dim Note As String = "L’intervento proposto non riguarda l’<b>involucro</b> dell’edificio o <b>tutti serramenti di tutte le unità immobiliari</b>"
                                If DatiInput.postCondensazione Then
                                    If Not DatiInput.InterventoTermoregolazione Then Note = "L’intervento proposto riguarda il generatore, ma non prevede un <b>sistema di termoregolazione</b>"
                                End If
                                If Not DatiInput.Strumentale AndAlso Not DatiInput.IRPEF Then
                                    Note = "L’intervento proposto è eseguito su un immobile <b>non strumentale</b>"
                                End If

                                If DatiInput.NuovaCostruzione Then
                                    Note = "L'intervento è riferito ad un edificio di <b>nuova costruzione</b>"
                                End If

                                .Note = String.Format("Lo scenario proposto non può accedere alla detrazione fiscale del {0}% prevista dall’Ecobonus poiché l’incentivo riguarda esclusivamente interventi sui serramenti di tutte le unità immobiliari o interventi di coibentazione dell’involucro dell’edificio e di parti comuni.<br/>{1}.", .Bonus.Percentuale, Note)
                            Else
                                .Note = String.Format("Lo scenario proposto potrebbe accedere alla detrazione fiscale del {0}% prevista dall’Ecobonus.<br/>Il costo dell’intervento è pari a <b>€ {1}</b>.<br/>", .Bonus.Percentuale, Math.Round(.Costo, 2).ToString("N2"))
                                If (.SpesaDetraibile * .Bonus.Percentuale / 100) < .DetrazioneMassima Then
                                    .Note &= String.Format("La detrazione fiscale per lo scenario proposto ammonta a <b>€ {0}</b> ed è compreso nel valore massimo di detrazione previsto dall’incentivo.<br/>Per sfruttare la detrazione massima di <b>€ {1}</b> sarebbe possibile eseguire ulteriori interventi per un ammontare di <b>€ {2}</b>.", Math.Round(.Detrazione, 2).ToString("N2"), Math.Round(.DetrazioneMassima, 2).ToString("N2"), Math.Round(.SpesaMassima - .SpesaDetraibile, 2).ToString("N2"))
                                Else
                                    .Note &= String.Format("La detrazione fiscale per lo scenario proposto ammonterebbe a <b>€ {0}</b>, ma il valore massimo di detrazione previsto dall’incentivo è <b>€ {1}</b>.", Math.Round(.SpesaDetraibile * .Bonus.Percentuale / 100, 2).ToString("N2"), Math.Round(.DetrazioneMassima, 2).ToString("N2"))
                                End If

                                ' On an accessible entry this warning can appear only when another
                                ' condition made the entry accessible, because a condensing
                                ' generator without thermoregulation does not satisfy
                                ' confgeneratoriCond on its own.
                                If DatiInput.postCondensazione AndAlso Not DatiInput.InterventoTermoregolazione Then
                                    .Note &= "<br/>Attenzione: Il sistema di termoregolazione applicato deve essere di tipo avanzato (classi V, VI, VII comunicazione Commissione 2014/C - 207/2)."
                                End If
                            End If

                        Case E_TIPO_BONUS.ECOBONUS_PARTICOMUNI_SOPRA_25
                            ' Needs a condominium and Superficie25, plus the same owner and
                            ' new-construction rules as the other Ecobonus cases.
                            .Accessibile = (DatiInput.Condominio AndAlso DatiOutput.Superficie25 AndAlso (DatiInput.IRPEF OrElse DatiInput.Strumentale) AndAlso Not DatiInput.NuovaCostruzione)

                            If Not .Accessibile Then
                                ' The default covers both conditions failing. When only one fails,
                                ' the Condominio or Superficie25 test narrows the reason to the
                                ' other one; if only the condominium flag fails, the hint added
                                ' depends on whether NrUI is 1. The owner and new-construction
                                ' reasons override all of these.
                                Dim Note As String = "L’intervento proposto interessa una superficie <b>inferiore al 25%</b> della superficie disperdente dell’edificio e questo non è un <b>condominio</b>"
                                If DatiInput.Condominio Then
                                    Note = "L’intervento proposto interessa una superficie <b>inferiore al 25%</b> della superficie disperdente dell’edificio."
                                End If
                                If DatiOutput.Superficie25 Then
                                    Note = "L’intervento proposto interessa una superficie superiore al 25% della superficie disperdente dell’edificio, ma questo non è un <b>condominio</b>." &
                                        IIf(DatiInput.NrUI = 1, " Non puoi eseguire una valutazione su unità indipendenti", " Devi eseguire una valutazione per l’intero immobile")
                                End If
                                If Not DatiInput.Strumentale AndAlso Not DatiInput.IRPEF Then
                                    Note = "L’intervento proposto è eseguito su un immobile <b>non strumentale</b>"
                                End If

                                If DatiInput.NuovaCostruzione Then
                                    Note = "L'intervento è riferito ad un edificio di <b>nuova costruzione</b>"
                                End If

                                .Note = String.Format("Lo scenario proposto non può accedere alla detrazione fiscale del {0}% prevista dall’Ecobonus Condomini poiché l’incentivo riguarda esclusivamente interventi di coibentazione dell’involucro delle parti comuni dei condomini con una superficie interessata dall’intervento pari a più del 25% della superficie disperdente dell’edificio.<br/>{1}.", .Bonus.Percentuale, Note)
                            Else
                                Dim s As String = IIf(.Costo >= .SpesaMassima, "superiore all’", "contenuto nell’")
                                .Note = String.Format("Lo scenario proposto potrebbe accedere alla detrazione fiscale del {0}% prevista dall’Ecobonus Condomini.<br/>Il costo dell’intervento è pari a <b>€ {1}</b> ed è {2}ammontare complessivo massimo di spesa ammissibile di <b>€ {3}</b>.<br/>La detrazione fiscale per lo scenario proposto ammonta a <b>€ {4}</b>.", .Bonus.Percentuale, Math.Round(.Costo, 2).ToString("N2"), s, Math.Round(.SpesaMassima, 2).ToString("N2"), Math.Round(.Detrazione, 2).ToString("N2"))
                                If .SpesaDetraibile < .SpesaMassima Then
                                    .Note &= String.Format("<br/>Per sfruttare la detrazione massima di <b>€ {0}</b> sarebbe possibile eseguire ulteriori interventi per un ammontare di <b>€ {1}</b>.", Math.Round(.DetrazioneMassima, 2).ToString("N2"), Math.Round(.SpesaMassima - .SpesaDetraibile, 2).ToString("N2"))
                                End If

                                ' Added whenever any window cost is present: only windows inside
                                ' the common opaque structures count toward this deduction.
                                If DatiInput.CostoSerramenti > 0 Then
                                    .Note &= "<br/>Attenzione: La spesa relativa ai serramenti rientra nella detrazione solo per i serramenti che appartengono alle strutture opache delle parti comuni oggetto di questo intervento."
                                End If
                            End If

                        Case E_TIPO_BONUS.ECOBONUS_PARTICOMUNI_SOPRA_25_QUALITA_MEDIA
                            ' Here barrier removal can stand in for the 25% surface. When the
                            ' project's SuperBonus flag is set, accessibility also requires
                            ' MiglioratoPrestazione from Calcola. Without that flag, quality is
                            ' not checked and the note states it as a condition to meet.
                            .Accessibile = (DatiInput.Condominio AndAlso (DatiOutput.Superficie25 OrElse DatiInput.InterventoBarriere) AndAlso (DatiInput.IRPEF OrElse DatiInput.Strumentale) AndAlso Not DatiInput.NuovaCostruzione)
                            If ClGlobal.prog.SuperBonus Then .Accessibile = .Accessibile AndAlso DatiOutput.MiglioratoPrestazione

                            If Not .Accessibile Then
                                Dim Note As String = "L’intervento proposto interessa una superficie <b>inferiore al 25%</b> della superficie disperdente dell’edificio e questo non è un <b>condominio</b>"
                                If DatiInput.Condominio Then
                                    Note = "L’intervento proposto interessa una superficie <b>inferiore al 25%</b> della superficie disperdente dell’edificio"
                                End If
                                If DatiOutput.Superficie25 Then
                                    Note = "L’intervento proposto interessa una superficie superiore al 25% della superficie disperdente dell’edificio, ma questo non è un <b>condominio</b>." &
                                        IIf(DatiInput.NrUI = 1, " Non puoi eseguire una valutazione su unità indipendenti", " Devi eseguire una valutazione per l’intero immobile")
                                End If
                                If Not DatiInput.Strumentale AndAlso Not DatiInput.IRPEF Then
                                    Note = "L’intervento proposto è eseguito su un immobile <b>non strumentale</b>"
                                End If

                                ' With SuperBonus on, the quality reason overrides every other
                                ' reason, because it is the last assignment before the note is
                                ' formatted.
                                If ClGlobal.prog.SuperBonus Then
                                    If Not DatiOutput.MiglioratoPrestazione Then
                                        Note = "L’involucro dell’edificio deve avere, prima dell’intervento, <b>qualità bassa</b> e, dopo l’intervento, almeno <b>qualità media</b>"
                                    End If
                                End If

                                .Note = String.Format("Lo scenario proposto non può accedere alla detrazione fiscale del {0}% prevista dall’Ecobonus Condomini poiché l’incentivo riguarda esclusivamente interventi di coibentazione dell’involucro delle parti comuni dei condomini con una superficie interessata dall’intervento pari a più del 25% della superficie disperdente dell’edificio e si attesti il raggiungimento di almeno la qualità media del fabbricato.<br/>{1}.", .Bonus.Percentuale, Note)
                            Else
                                Dim s As String = IIf(.Costo >= .SpesaMassima, "superiore all’", "contenuto nell’")

                                .Note = "Lo scenario proposto"
                                ' Without SuperBonus the quality clause is inserted between the
                                ' opening words and the potrebbe accedere sentence, so the note
                                ' reads as conditional.
                                If Not ClGlobal.prog.SuperBonus Then .Note &= ", nel caso in cui attesti anche il raggiungimento di almeno la <b>qualità media del fabbricato</b>,"

                                .Note &= String.Format(" potrebbe accedere alla detrazione fiscale del {0}% prevista dall’Ecobonus Condomini.<br/>Il costo dell’intervento è pari a <b>€ {1}</b> ed è {2}ammontare complessivo massimo di spesa ammissibile di <b>€ {3}</b>.<br/>La detrazione fiscale per lo scenario proposto ammonta a <b>€ {4}</b>.", .Bonus.Percentuale, Math.Round(.Costo, 2).ToString("N2"), s, Math.Round(.SpesaMassima, 2).ToString("N2"), Math.Round(.Detrazione, 2).ToString("N2"))
                                If .SpesaDetraibile < .SpesaMassima Then
                                    .Note &= String.Format("<br/>Per sfruttare la detrazione massima di <b>€ {0}</b> sarebbe possibile eseguire ulteriori interventi per un ammontare di <b>€ {1}</b>.", Math.Round(.DetrazioneMassima, 2).ToString("N2"), Math.Round(.SpesaMassima - .SpesaDetraibile, 2).ToString("N2"))
                                End If

                                If DatiInput.CostoSerramenti > 0 Then
                                    .Note &= "<br/>Attenzione: La spesa relativa ai serramenti rientra nella detrazione solo per i serramenti che appartengono alle strutture opache delle parti comuni oggetto di questo intervento."
                                End If
                            End If

                        Case E_TIPO_BONUS.BONUS_BARRIERE
                            ' Window replacement counts here only when the project's DataDIA is on
                            ' or before this fixed cut-off (Date.Compare <= 0 includes the cut-off
                            ' day itself). Declared barrier work qualifies whatever the date. New
                            ' construction is excluded, and this case checks no owner type.
                            Dim data As Date = New Date(2023, 12, 30)
                            Dim lSerramentiAmmessi As Boolean = (DatiInput.InterventoSuSerramenti AndAlso Date.Compare(ClGlobal.prog.DataDIA, data) <= 0)
                            .Accessibile = ((DatiInput.InterventoBarriere OrElse lSerramentiAmmessi) AndAlso Not DatiInput.NuovaCostruzione)

                            If Not .Accessibile Then
                                Dim Note As String = "L’intervento proposto non riguarda l’<b>eliminazione delle barriere architettoniche</b>"

                                ' The date-specific reason replaces the default only when windows
                                ' were flagged and DataDIA is after the cut-off; new construction
                                ' still overrides it.
                                If DatiInput.InterventoSuSerramenti AndAlso Date.Compare(ClGlobal.prog.DataDIA, data) > 0 Then
                                    Note = "L'intervento proposto riguarda la sostituzione di serramenti con <b>titolo edilizio successivo al 30/12/2023</b>"
                                End If

                                If DatiInput.NuovaCostruzione Then
                                    Note = "L'intervento è riferito ad un edificio di <b>nuova costruzione</b>"
                                End If

                                .Note = String.Format("Lo scenario proposto non può accedere alla detrazione fiscale del {0}% prevista dal Bonus Barriere poiché l’incentivo riguarda esclusivamente interventi di eliminazione delle barriere architettoniche.<br/>{1}.", .Bonus.Percentuale, Note)
                            Else
                                Dim s As String = IIf(.Costo >= .SpesaMassima, "superiore all’", "contenuto nell’")
                                .Note = String.Format("Lo scenario proposto potrebbe accedere alla detrazione fiscale del {0}% prevista dal Bonus Barriere.<br/>Il costo dell’intervento è pari a <b>€ {1}</b> ed è {2}ammontare complessivo massimo di spesa ammissibile di <b>€ {3}</b>.<br/>La detrazione fiscale per lo scenario proposto ammonta a <b>€ {4}</b>.", .Bonus.Percentuale, Math.Round(.Costo, 2).ToString("N2"), s, Math.Round(.SpesaMassima, 2).ToString("N2"), Math.Round(.Detrazione, 2).ToString("N2"))
                                If .SpesaDetraibile < .SpesaMassima Then
                                    .Note &= String.Format("<br/>Per sfruttare la detrazione massima di <b>€ {0}</b> sarebbe possibile eseguire ulteriori interventi per un ammontare di <b>€ {1}</b>.", Math.Round(.DetrazioneMassima, 2).ToString("N2"), Math.Round(.SpesaMassima - .SpesaDetraibile, 2).ToString("N2"))
                                End If
                            End If

                        Case E_TIPO_BONUS.BONUS_FACCIATE
                            ' This case zeroes the spend cap and maximum deduction copied above,
                            ' and its notes mention neither. SpesaDetraibile and Detrazione are
                            ' set again to the same copied values.
                            .SpesaMassima = 0
                            .DetrazioneMassima = 0
                            .SpesaDetraibile = lSpesaDetraibile
                            .Detrazione = lDetrazione

                            ' Requires zone A or B, a positive facade surface and an intervention
                            ' that is not new construction.
                            .Accessibile = (DatiInput.ZonaAB AndAlso DatiInput.SuperficieFacciata > 0 AndAlso Not DatiInput.NuovaCostruzione)

                            If Not .Accessibile Then
                                Dim Note As String = "L’edificio su cui si sta intervenendo non è situato in <b>zona A o B</b> e l’intervento proposto non riguarda le <b>pareti esterne</b>"
                                ' When exactly one of zone and facade holds, the matching partial
                                ' text replaces the default. When both hold, the entry can only be
                                ' inaccessible because of new construction, and that text
                                ' overrides both.
                                If DatiInput.ZonaAB Then
                                    Note = "L’edificio su cui si sta intervenendo è situato in zona A o B, ma l’intervento proposto non riguarda le <b>pareti esterne</b>"
                                End If
                                If DatiInput.SuperficieFacciata > 0 Then
                                    Note = "L’intervento proposto riguarda le pareti esterne, ma l’edificio su cui si sta intervenendo non è situato in <b>zona A o B</b>"
                                End If

                                If DatiInput.NuovaCostruzione Then
                                    Note = "L'intervento è riferito ad un edificio di <b>nuova costruzione</b>"
                                End If

                                .Note = String.Format("Lo scenario proposto non può accedere alla detrazione fiscale del {0}% prevista dal Bonus Facciate poiché l’incentivo riguarda esclusivamente interventi sulle sole facciate esterne di immobili situati in zona A o B.<br/>{1}.", .Bonus.Percentuale, Note)
                            Else
                                .Note = String.Format("Lo scenario proposto potrebbe accedere alla detrazione fiscale del {0}% prevista dal Bonus Facciate.<br/>Il costo dell’intervento è pari a <b>€ {1}</b>, limitatamente alla facciata.<br/>La detrazione fiscale per lo scenario proposto ammonta a <b>€ {2}</b>.", .Bonus.Percentuale, Math.Round(.Costo, 2).ToString("N2"), Math.Round(.Detrazione, 2).ToString("N2"))
                            End If

                        Case E_TIPO_BONUS.SUPERBONUS, E_TIPO_BONUS.SUPERBONUS_90, E_TIPO_BONUS.SUPERBONUS_70, E_TIPO_BONUS.SUPERBONUS_65
                            ' Called for its ByRef output: cl receives the battery cap when
                            ' photovoltaic work is flagged and is read only by the battery
                            ' sentence below.
                            CalcolaLimiteSpesaSuperbonus_Fotovoltaico(cl)

                            Dim lSaltoDueClassi As Boolean = DatiInput.SaltoDueClassi

                            ' When Vincolato is set, only the two-class jump is required.
                            ' Otherwise the building must be ONLUS, have a qualifying
                            ' classification or be residential, the intervention must be trainante
                            ' (see InterventoTrainante), and the two-class jump must be reached.
                            ' The classification test is DatiInput's own
                            ' ClassificazioneAccedeSuperbonus, not this class's Shared property.
                            If DatiInput.Vincolato Then
                                .Accessibile = lSaltoDueClassi
                            Else
                                .Accessibile = (DatiInput.ONLUS OrElse DatiInput.ClassificazioneAccedeSuperbonus OrElse DatiInput.Residenziale) AndAlso InterventoTrainante AndAlso lSaltoDueClassi
                            End If

                            If Not .Accessibile Then
                                If DatiInput.Vincolato Then
                                    ' With Vincolato only the two-class jump can fail, so one
                                    ' fixed sentence is enough.
                                    .Note = String.Format("Lo scenario proposto non può accedere alla detrazione fiscale prevista dal Superbonus {0}% poiché non permette di realizzare un salto di almeno due classi energetiche.", .Bonus.Percentuale)
                                Else
                                    Dim Note As String = String.Empty

                                    ' Reasons build up in order: the residential remark, then at
                                    ' most one trainante reason, then the two-class remark, joined
                                    ' by <br/> separators.
                                    If DatiInput.Residenziale = False Then
                                        Note &= "La circolare applicativa 24/E dell’Agenzia delle Entrate limita l’accesso al Superbonus ad <b>immobili di tipo residenziale</b>"
                                    End If

                                    ' Inside this block each later matching condition replaces
                                    ' the sentence added before it, keeping the residential remark,
                                    ' so only the last matching one is shown.
                                    If Not InterventoTrainante Then
                                        If Note <> "" Then Note &= "<br/>"
                                        ' lNotaResidenziale is a snapshot of the note including
                                        ' its trailing separator, so each replacement below keeps
                                        ' the residential remark. Example: a non-residential
                                        ' building below 25%, in a condominium with Autonomo
                                        ' heating and work on the H generator, ends with the
                                        ' residential remark followed only by the
                                        ' centralised-system sentence.
                                        Dim lNotaResidenziale As String = Note
                                        If Not DatiOutput.Superficie25 Then
                                            Note = lNotaResidenziale & "L’intervento proposto interessa una superficie <b>inferiore al 25%</b> della superficie disperdente dell’edificio"
                                        End If

                                        If DatiInput.Condominio AndAlso ((DatiInput.InterventoSuGeneratoreH AndAlso DatiInput.Autonomo) OrElse (DatiInput.InterventoSuGeneratoreW AndAlso DatiInput.AutonomoW)) Then
                                            Note = lNotaResidenziale & "L’intervento proposto non interessa <b>parti comuni di impianto centralizzato</b>"
                                        End If

                                        If DatiInput.postTeleriscaldamento AndAlso DatiInput.ComuneMontano AndAlso DatiInput.ComuneSoggettoAdInfrazione AndAlso (Not DatiInput.Condominio OrElse Not DatiInput.Autonomo) Then
                                            Note = lNotaResidenziale & "Il passaggio a teleriscaldamento è consentito solamente in comuni montani non soggetti a procedura di infrazione"
                                        End If

                                        If DatiInput.postBiomassa AndAlso DatiInput.NrUI = 1 AndAlso DatiInput.ComuneMontano AndAlso (DatiInput.ComuneSoggettoAdInfrazione OrElse Not DatiInput.AreaNonMetanizzata) Then
                                            Note = lNotaResidenziale & "La sostituzione con impianto a biomasse è consentita solamente in comuni montani non soggetti a procedura di infrazione"
                                        End If
                                    End If

                                    If Not lSaltoDueClassi Then
                                        If Note <> "" Then Note &= "<br/>"
                                        Note &= "L’intervento proposto non permette di realizzare un salto di almeno due classi energetiche"
                                    End If

                                    .Note = String.Format("Lo scenario proposto non può accedere alla detrazione fiscale prevista dal Superbonus {0}% poiché l’incentivo riguarda esclusivamente interventi di coibentazione dell’involucro opaco con una superficie interessata dall’intervento superiore al 25% della superficie disperdente dell’edificio che permettano di realizzare un salto di almeno due classi energetiche.<br/>{1}.", .Bonus.Percentuale, Note)
                                End If
                            Else
                                Dim s As String = IIf(.SpesaDetraibile >= .SpesaMassima, "superiore all’", "contenuto nell’")
                                ' After the base sentence, an extra paragraph is added for the
                                ' plain SUPERBONUS type only, and the battery sentence is added
                                ' when cl is positive and a battery cost was entered.
                                .Note = String.Format("Lo scenario proposto potrebbe accedere alla detrazione fiscale del {0}% prevista dal SuperBonus.", .Bonus.Percentuale)
                                If k = E_TIPO_BONUS.SUPERBONUS Then
                                    .Note &= "<br/>Nel caso in cui si sia raggiunto uno stato di avanzamento dei lavori non inferiore al 60 per cento al 31/12/2023, è previsto uno specifico contributo, riservato ai percettori di redditi inferiori a 15.000 euro, in relazione alle spese sostenute dal 1° gennaio 2024 al 31 ottobre 2024."
                                End If
                                If cl > 0 AndAlso DatiInput.CostoBatterieFotovoltaico > 0 Then .Note &= "<br/>Il costo per l'installazione delle batterie di accumulo fotovoltaico è di <b>€ " & DatiInput.CostoBatterieFotovoltaico.ToString("N2") & "</b> per un tetto massimo di <b>€ " & cl.ToString("N2") & "</b>"
                            End If

                            ' From here on, remarks are appended whether or not the entry is
                            ' accessible, so they also follow a rejection text.
                            If DatiInput.Vincolato Then .Note &= "<br/>L'edificio è sottoposto a" & ChrW(&H202F) & "vincolo previsto dal D.Lgs 42/2004."
                            ' When a reconstruction contribution was requested, the note says
                            ' spending is deductible net of that contribution; otherwise it says
                            ' caps rise by half. The cap functions apply the matching 1.5 factor
                            ' in the ContributoRicostruzione functions, which also depend on the
                            ' DIA year.
                            If DatiInput.ComuneSisma Then
                                .Note &= "<br/>Il comune rientra nell’elenco dei comuni soggetti ad eventi sismici dopo il 2008 (DL 189/2016): "
                                If DatiInput.ContributoRicostruzioneRichiesto Then
                                    .Note &= String.Format("la spesa sostenuta è detraibile al {0}% al netto del contributo richiesto per la Ricostruzione.", .Bonus.Percentuale)
                                Else
                                    .Note &= "le spese massime ammissibili sono aumentate del 50%."
                                End If
                            End If
                            ' ONLUS also counts in the accessibility test above, but IRES and
                            ' CategoriaCatastaleNonPermessa only add remarks and do not change
                            ' Accessibile in this method.
                            If DatiInput.ONLUS Then .Note &= "<br/>Nell’edificio sono presenti beneficiari classificati come ONLUS."
                            If DatiInput.IRES Then .Note &= String.Format("<br/>Nell’edificio sono presenti beneficiari classificati come soggetti IRES. Per questi beneficiari è possibile detrarre al {0}% unicamente le spese sostenute per gli interventi sulle parti comuni.", .Bonus.Percentuale)
                            If DatiInput.CategoriaCatastaleNonPermessa Then .Note &= String.Format("<br/>Attenzione: Il Superbonus {0}% non è applicabile per le unità immobiliari appartenenti alle categorie catastali A/1 (abitazioni di tipo signorile), A/8 (abitazioni in ville) o A/9 (castelli).", .Bonus.Percentuale)
                            ' The expiry check runs last and only for accessible entries. When it
                            ' revokes one, it replaces the whole Note, so the remarks appended
                            ' above are lost for that entry.
                            If .Accessibile Then ControllaScadenzaSuperbonus(DatiOutput.AccessoDetrazioni(k))

                    End Select


                End With
            Next k
        End Sub

        ''' <summary>
        ''' Decides from DataDIA, condominium status, unit count and project flags whether an
        ''' accessible Superbonus variant stays valid. Each path either exits, keeping the entry and
        ''' its note, or sets lSblocca with a reason. A revoked entry gets Accessibile False and a
        ''' Note made of one sentence carrying the reason.
        ''' </summary>
        Private Sub ControllaScadenzaSuperbonus(AccessoDetrazioni As AccessoDetrazione)
            On Error Resume Next
            Dim lSblocca As Boolean = False
            Dim lMotivoSblocco As String

            ' CalcolaDetrazione calls this only from its four Superbonus cases; the flags read the
            ' entry's own Bonus.TipoDiBonus.
            Dim lSuperbonus As Boolean = (AccessoDetrazioni.Bonus.TipoDiBonus = E_TIPO_BONUS.SUPERBONUS)
            Dim lSuperbonus90 As Boolean = (AccessoDetrazioni.Bonus.TipoDiBonus = E_TIPO_BONUS.SUPERBONUS_90)
            Dim lSuperbonus70 As Boolean = (AccessoDetrazioni.Bonus.TipoDiBonus = E_TIPO_BONUS.SUPERBONUS_70)
            Dim lSuperbonus65 As Boolean = (AccessoDetrazioni.Bonus.TipoDiBonus = E_TIPO_BONUS.SUPERBONUS_65)

            ' Fixed cut-offs compared with ClGlobal.prog.DataDIA. Date.Compare <= 0 means on or
            ' before the cut-off, and > 0 means strictly after it.
            Dim lDataDiaFine_Superbonus As Date = New Date(2022, 12, 31)
            Dim lDataLavori_CondominioMaxUI As Date = New Date(2022, 11, 25)
            Dim lDataLavori_Condominio As Date = New Date(2022, 11, 18)
            Dim lDataLavori_Senza_Condominio As Date = New Date(2022, 6, 30)

            ' For new construction with DataDIA on or before lDataDiaFine_Superbonus, only
            ' SUPERBONUS_90 is revoked and the other variants leave unchanged. Because this branch
            ' is tested first, such cases never reach the seismic or condominium rules.
            If DatiInput.NuovaCostruzione AndAlso Date.Compare(ClGlobal.prog.DataDIA, lDataDiaFine_Superbonus) <= 0 Then
                If Not lSuperbonus90 Then Exit Sub
                lSblocca = True
                lMotivoSblocco = "riguarda una demolizione e ricostruzione con titolo edilizio successivo al 31/12/2022"
            ElseIf DatiInput.ComuneSisma Then
                If lSuperbonus Then Exit Sub
                lSblocca = True
                lMotivoSblocco = "riguarda un edificio danneggiato da eventi sismici dal 2009. L’unica detrazione prevista in questi casi è al 110% fino al 2025"
            ElseIf DatiInput.Condominio Then
                ' For a condominium with DataDIA on or before lDataLavori_Condominio nothing is
                ' revoked; plain SUPERBONUS only gains a warning line about its expiry.
                If Date.Compare(ClGlobal.prog.DataDIA, lDataLavori_Condominio) <= 0 Then
                    If lSuperbonus Then AccessoDetrazioni.Note &= "<br/>Attenzione: Il Superbonus " & AccessoDetrazioni.Bonus.Percentuale & "% con titolo edilizio antecedente il 18/11/2022 ha data di scadenza al 31/12/2022."
                    Exit Sub
                ElseIf DatiInput.NrUI <= 4 Then
                    ' Condomini con 4 unita'
                    If Date.Compare(ClGlobal.prog.DataDIA, lDataLavori_CondominioMaxUI) <= 0 AndAlso lSuperbonus90 Then
                        ' For up to four units after lDataLavori_Condominio, SUPERBONUS_90 is
                        ' revoked when DataDIA is on or before lDataLavori_CondominioMaxUI. Plain
                        ' SUPERBONUS is revoked when DataDIA is after lDataDiaFine_Superbonus.
                        ' Every other combination keeps the entry.
                        lSblocca = True
                        lMotivoSblocco = "in questi casi è concessa la detrazione al 110% fino al 2023"
                    ElseIf lSuperbonus AndAlso Date.Compare(ClGlobal.prog.DataDIA, lDataDiaFine_Superbonus) > 0 Then
                        lSblocca = True
                        lMotivoSblocco = "riguarda un titolo edilizio successivo al 31/12/2022"
                    Else
                        Exit Sub
                    End If
                Else
                    ' Larger condominiums split on lDataLavori_CondominioMaxUI, then on the
                    ' DataVerbale_Tra19e24 and DataVerbale_Entro18 flags. Example: DataDIA after
                    ' the MaxUI cut-off with DataVerbale_Tra19e24 set revokes SUPERBONUS_90 and
                    ' keeps every other variant. That includes plain SUPERBONUS even when DataDIA
                    ' is after lDataDiaFine_Superbonus, because that test sits in a later ElseIf.
                    If Date.Compare(ClGlobal.prog.DataDIA, lDataLavori_CondominioMaxUI) > 0 Then
                        If ClGlobal.prog.DataVerbale_Tra19e24 Then
                            If Not lSuperbonus90 Then
                                Exit Sub
                            Else
                                lSblocca = True
                                lMotivoSblocco = "in questi casi è concessa la detrazione al 110% fino al 2023"
                            End If
                        ElseIf ClGlobal.prog.DataVerbale_Entro18 AndAlso Date.Compare(ClGlobal.prog.DataDIA, lDataDiaFine_Superbonus) <= 0 Then
                            If Not lSuperbonus90 Then
                                Exit Sub
                            Else
                                lSblocca = True
                                lMotivoSblocco = "in questi casi è concessa la detrazione al 110% fino al 2023"
                            End If
                        ElseIf lSuperbonus AndAlso Date.Compare(ClGlobal.prog.DataDIA, lDataDiaFine_Superbonus) > 0 Then
                            lSblocca = True
                            lMotivoSblocco = "riguarda un titolo edilizio successivo al 31/12/2022"
                        Else
                            Exit Sub
                        End If
                    Else
                        ' Same pattern when DataDIA is on or before the MaxUI cut-off, except that
                        ' only DataVerbale_Entro18 is consulted.
                        If Date.Compare(ClGlobal.prog.DataDIA, lDataDiaFine_Superbonus) <= 0 AndAlso ClGlobal.prog.DataVerbale_Entro18 Then
                            If Not lSuperbonus90 Then
                                Exit Sub
                            Else
                                lSblocca = True
                                lMotivoSblocco = "in questi casi è concessa la detrazione al 110% fino al 2023"
                            End If
                        ElseIf lSuperbonus AndAlso Date.Compare(ClGlobal.prog.DataDIA, lDataDiaFine_Superbonus) > 0 Then
                            lSblocca = True
                            lMotivoSblocco = "riguarda un titolo edilizio successivo al 31/12/2022"
                        Else
                            Exit Sub
                        End If
                    End If
                End If
            Else
                ' Outside condominiums, this branch revokes SUPERBONUS_70 and SUPERBONUS_65 at
                ' once. For the other two variants the ElseIf chain is tested in order and the
                ' first match decides, so a DataDIA before lDataLavori_Senza_Condominio takes
                ' precedence over the two project flags.
                If lSuperbonus70 OrElse lSuperbonus65 Then
                    lSblocca = True
                    lMotivoSblocco = "non è realizzato su un condominio"
                ElseIf Date.Compare(ClGlobal.prog.DataDIA, lDataLavori_Senza_Condominio) < 0 Then
                    If Not lSuperbonus90 Then
                        Exit Sub
                    Else
                        lSblocca = True
                        lMotivoSblocco = "in questi casi è concessa la detrazione al 110% fino al 2022"
                    End If
                ElseIf ClGlobal.prog.SuperBonus_AvanzamentoLavori Then
                    If Not lSuperbonus90 Then
                        Exit Sub
                    Else
                        lSblocca = True
                        lMotivoSblocco = "in questi casi è concessa la detrazione al 110% fino al 2023"
                    End If
                ElseIf ClGlobal.prog.SuperBonus_Reddito Then
                    If lSuperbonus90 Then
                        Exit Sub
                    Else
                        lSblocca = True
                        lMotivoSblocco = "l’unica detrazione prevista in questi casi è al 90% fino al 2023"
                    End If
                ElseIf Date.Compare(ClGlobal.prog.DataDIA, lDataDiaFine_Superbonus) > 0 Then
                    lSblocca = True
                    If lSuperbonus90 Then
                        lMotivoSblocco = "al 30/09/2022 non è stato raggiunto il 30% dei lavori e il reddito di riferimento è superiore a 15000€"
                    Else
                        lMotivoSblocco = "riguarda un titolo edilizio successivo al 31/12/2022"
                    End If
                Else
                    If Not lSuperbonus90 Then
                        Exit Sub
                    Else
                        lSblocca = True
                        lMotivoSblocco = "in questi casi è concessa la detrazione al 110% fino al 2022"
                    End If
                End If
            End If

            ' Every path that sets lSblocca also assigns lMotivoSblocco, so the reason is defined
            ' whenever this sentence is built.
            If lSblocca Then
                AccessoDetrazioni.Accessibile = False
                AccessoDetrazioni.Note = String.Format("Lo scenario proposto non può accedere alla detrazione fiscale prevista dal Superbonus {0}% poiché {1}.", AccessoDetrazioni.Bonus.Percentuale, lMotivoSblocco)
            End If
        End Sub

        ''' <summary>
        ''' Instance cap that combines opaque, window and shading work into one total. With
        ''' Superficie25 the opaque cap is tiered by NrUI_Pertinenze: 50000 for one unit, 40000 per
        ''' unit up to eight, then 320000 plus 30000 for each unit beyond eight. Example: 12 units
        ''' give 320000 + 120000 = 440000, and eight units give 320000 by either formula, so the
        ''' tiers meet without a jump. Zero units fall into the middle tier and give 0.
        ''' </summary>
        Private Function CalcolaLimiteSpesaSuperbonus_Strutture(perc As Single) As Single
            On Error Resume Next
            Logga("- STRUTTURE")

            Dim s As Single = 0

            If DatiOutput.Superficie25 Then
                Logga("Intervento trainante: superficie > 25%")
                Select Case DatiInput.NrUI_Pertinenze
                    Case 1
                        s += 50000.0
                        Logga("Opache (50000.0): " & s)
                    Case Is <= 8
                        s += 40000.0 * DatiInput.NrUI_Pertinenze
                        Logga("Opache (40000.0 * NrUI): " & s)
                    Case Else
                        s += 320000.0 + 30000.0 * (DatiInput.NrUI_Pertinenze - 8)
                        Logga("Opache (40000.0 * 8 + 30000.0 * (NrUI - 8)): " & s)
                End Select

                If DatiInput.InterventoSuSerramenti Then
                    ' parti comuni
                    If DatiInput.SuperficiePerStrutturaComune(Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA) > 0 Then
                        ' Per-unit amounts are multiplied by 100 / perc, so the cap rises as perc
                        ' falls. Example: NrUI 2 with perc 110 gives 40000 * 2 * 100 / 110 =
                        ' 72727.27 for common windows and 109090.91 for private ones.
                        s += 40000.0 * DatiInput.NrUI * 100.0 / perc
                        Logga("Serramenti comuni: " & 36363.64 * DatiInput.NrUI)
                    End If
                    ' parti non comuni
                    If DatiInput.SuperficiePerStruttura(Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA) > 0 Then
                        s += 60000.0 * DatiInput.NrUI * 100.0 / perc
                        Logga("Serramenti non comuni (54545.45 * NrUI): " & 54545.45 * DatiInput.NrUI)
                    End If
                End If

                ' Shading adds 60000 per NrUI scaled by perc, with common and private parts
                ' treated together.
                If DatiInput.InterventoSuSchermature Then
                    ' parti comuni e non 
                    s += 60000.0 * DatiInput.NrUI * 100.0 / perc
                    Logga("Schermature/Pellicole/Chiusure (54545.45 * NrUI): " & 54545.45 * DatiInput.NrUI)
                End If

            Else
                Logga("Intervento trainato: superficie < 25%")
                ' Below the threshold, opaque and window work share one per-unit cap, added once
                ' even when both are present. A perc of 0 would make the Double division give
                ' infinity rather than raise an error.
                If DatiInput.InterventoSuSerramenti OrElse DatiInput.SuperficieOpache > 0 Then
                    s += 60000.0 * DatiInput.NrUI * 100.0 / perc
                    Logga("Opache + Serramenti (54545.45 * NrUI): " & 54545.45 * DatiInput.NrUI)
                End If
            End If

            ' The incentive multipliers are applied once to the combined total. The Shared
            ' functions apply them to each part separately, which gives the same sum because both
            ' factors are multiplications.
            CalcolaLimiteSpesaSuperbonus_ConIncentivi(s)

            Logga("Tetto di spesa: " & s)

            Return s
        End Function

        ''' <summary>
        ''' Shared form for callers that hold only an input object and an explicit sup25 flag. It
        ''' covers opaque work alone: windows and shading come from LimiteSpesaSuperbonus_Serramenti
        ''' and LimiteSpesaSuperbonus_Schermature. Below the threshold only SuperficieOpache &gt; 0
        ''' adds the per-unit cap, without the InterventoSuSerramenti alternative of the instance
        ''' version.
        ''' </summary>
        Public Shared Function LimiteSpesaSuperbonus_Strutture(DatiInput As Input_ValutazioneDetrazioni, sup25 As Boolean, perc As Single) As Single
            On Error Resume Next
            Dim s As Single = 0

            If sup25 Then
                Select Case DatiInput.NrUI_Pertinenze
                    Case 1
                        s += 50000.0
                    Case Is <= 8
                        s += 40000.0 * DatiInput.NrUI_Pertinenze
                    Case Else
                        s += 320000.0 + 30000.0 * (DatiInput.NrUI_Pertinenze - 8)
                End Select
            Else
                If DatiInput.SuperficieOpache > 0 Then
                    s += 60000.0 * DatiInput.NrUI * 100.0 / perc
                End If
            End If

            Return LimiteSpesaSuperbonus_ConIncentivi(DatiInput, s)
        End Function

        ''' <summary>
        ''' Above the threshold, common and private windows each add a per-unit cap only when their
        ''' finestra surface is positive. Below it, the window flag alone adds the 60000-per-unit
        ''' cap. Example below the threshold with NrUI 3 and perc 110: 60000 * 3 * 100 / 110 =
        ''' 163636.36.
        ''' </summary>
        Public Shared Function LimiteSpesaSuperbonus_Serramenti(DatiInput As Input_ValutazioneDetrazioni, sup25 As Boolean, perc As Single) As Single
            On Error Resume Next
            Dim s As Single = 0

            If sup25 Then
                If DatiInput.InterventoSuSerramenti Then
                    ' parti comuni
                    If DatiInput.SuperficiePerStrutturaComune(Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA) > 0 Then
                        s += 40000.0 * DatiInput.NrUI * 100.0 / perc
                    End If
                    ' parti non comuni
                    If DatiInput.SuperficiePerStruttura(Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA) > 0 Then
                        s += 60000.0 * DatiInput.NrUI * 100.0 / perc
                    End If
                End If
            Else
                If DatiInput.InterventoSuSerramenti Then
                    s += 60000.0 * DatiInput.NrUI * 100.0 / perc
                End If
            End If

            Return LimiteSpesaSuperbonus_ConIncentivi(DatiInput, s)
        End Function

        ''' <summary>
        ''' Both branches are identical, so sup25 does not change the result; the cap depends only
        ''' on the shading flag, NrUI and perc.
        ''' </summary>
        Public Shared Function LimiteSpesaSuperbonus_Schermature(DatiInput As Input_ValutazioneDetrazioni, sup25 As Boolean, perc As Single) As Single
            On Error Resume Next
            Dim s As Single = 0

            If sup25 Then
                If DatiInput.InterventoSuSchermature Then
                    ' parti comuni e non 
                    s += 60000.0 * DatiInput.NrUI * 100.0 / perc
                End If
            Else
                If DatiInput.InterventoSuSchermature Then
                    ' parti comuni e non 
                    s += 60000.0 * DatiInput.NrUI * 100.0 / perc
                End If
            End If

            Return LimiteSpesaSuperbonus_ConIncentivi(DatiInput, s)
        End Function

        ''' <summary>
        ''' Applies when generator or solar thermal work is flagged. A trainante generator uses unit
        ''' tiers of 30000 for one unit, 20000 per unit up to eight, and 160000 plus 15000 per extra
        ''' unit; otherwise the cap is 30000 per NrUI scaled by 100 / perc. Example: 10 units
        ''' trainante give 160000 + 30000 = 190000, and one unit trainato at perc 110 gives
        ''' 27272.73.
        ''' </summary>
        Private Function CalcolaLimiteSpesaSuperbonus_Generatore(perc As Single) As Single
            On Error Resume Next
            Logga("- GENERATORE")

            Dim s As Single = 0

            If DatiInput.InterventoSuGeneratore OrElse DatiInput.InterventoSuSolareTermico Then
                If DatiInput.InterventoSuGeneratoreTrainante Then
                    Logga("Intervento trainante")
                    Select Case DatiInput.NrUI_Pertinenze
                        Case 1
                            s += 30000.0
                            Logga("Generatore (30000.0): " & s)

                        Case Is <= 8
                            s += 20000.0 * DatiInput.NrUI_Pertinenze
                            Logga("Generatore (20000.0 * NrUI): " & s)

                        Case Else
                            s += 160000.0 + 15000.0 * (DatiInput.NrUI_Pertinenze - 8)
                            Logga("Generatore (20000.0 * 8 + 15000.0 * (NrUI - 8)): " & s)
                    End Select
                Else
                    Logga("Intervento trainato")
                    s += 30000.0 * DatiInput.NrUI * 100.0 / perc
                    Logga("Generatore (27272.73 * NrUI): " & s)
                End If
            End If

            CalcolaLimiteSpesaSuperbonus_ConIncentivi(s)

            Logga("Tetto di spesa: " & s)

            Return s
        End Function

        ''' <summary>
        ''' Mirrors the instance generator cap without logging, so a change to one formula has to be
        ''' repeated in the other for both paths to agree.
        ''' </summary>
        Public Shared Function LimiteSpesaSuperbonus_Generatore(DatiInput As Input_ValutazioneDetrazioni, perc As Single) As Single
            On Error Resume Next
            Dim s As Single = 0

            If DatiInput.InterventoSuGeneratore OrElse DatiInput.InterventoSuSolareTermico Then
                If DatiInput.InterventoSuGeneratoreTrainante Then
                    Select Case DatiInput.NrUI_Pertinenze
                        Case 1
                            s += 30000.0

                        Case Is <= 8
                            s += 20000.0 * DatiInput.NrUI_Pertinenze

                        Case Else
                            s += 160000.0 + 15000.0 * (DatiInput.NrUI_Pertinenze - 8)
                    End Select
                Else
                    s += 30000.0 * DatiInput.NrUI * 100.0 / perc
                End If
            End If

            Return LimiteSpesaSuperbonus_ConIncentivi(DatiInput, s)
        End Function

        ''' <summary>
        ''' When solar thermal work goes with a trainante generator and SolareTermicoPerH is set, it
        ''' adds nothing; the log line records it as included in the generator cap. Otherwise it
        ''' adds 60000 per NrUI scaled by 100 / perc.
        ''' </summary>
        Private Function CalcolaLimiteSpesaSuperbonus_SolareTermico(perc As Single) As Single
            On Error Resume Next
            Logga("- SOLARE TERMICO")

            Dim s As Single = 0

            If DatiInput.InterventoSuSolareTermico Then
                If DatiInput.InterventoSuGeneratoreTrainante AndAlso DatiInput.SolareTermicoPerH Then
                    Logga("Intervento trainante")
                    Logga("Solare inglobato nell'intervento trainante per generatore")
                Else
                    Logga("Intervento trainato")
                    s += 60000.0 * DatiInput.NrUI * 100.0 / perc
                    Logga("Solare (27272.73 * NrUI): " & s)
                End If
            End If

            CalcolaLimiteSpesaSuperbonus_ConIncentivi(s)

            Logga("Tetto di spesa: " & s)

            Return s
        End Function

        ''' <summary>
        ''' The empty Then branch is the case that adds nothing, matching the instance version.
        ''' </summary>
        Public Shared Function LimiteSpesaSuperbonus_SolareTermico(DatiInput As Input_ValutazioneDetrazioni, perc As Single) As Single
            On Error Resume Next
            Dim s As Single = 0

            If DatiInput.InterventoSuSolareTermico Then
                If DatiInput.InterventoSuGeneratoreTrainante AndAlso DatiInput.SolareTermicoPerH Then
                Else
                    s += 60000.0 * DatiInput.NrUI * 100.0 / perc
                End If
            End If

            Return LimiteSpesaSuperbonus_ConIncentivi(DatiInput, s)
        End Function

        ''' <summary>
        ''' The cap is 2400 per unit of PotenzaFotovoltaico, limited to 48000, which is reached at a
        ''' power of 20; a power of 6 gives 14400. The battery cap of 1000 per unit of
        ''' PotenzaBatterieFotovoltaico goes out through spesabatterie only when photovoltaic work
        ''' is flagged; otherwise the caller's value stays. The incentive multipliers change s but
        ''' not spesabatterie.
        ''' </summary>
        Private Function CalcolaLimiteSpesaSuperbonus_Fotovoltaico(ByRef spesabatterie As Single) As Single
            On Error Resume Next
            Logga("- FOTOVOLTAICO")

            Dim s As Single = 0

            If DatiInput.InterventoSuSolareFotovoltaico Then
                s += Math.Min(2400.0 * DatiInput.PotenzaFotovoltaico, 48000.0)
                Logga("Tetto di spesa (2400.0 * PotenzaFotovoltaico o 48000.0): " & s)

                spesabatterie = 1000.0 * DatiInput.PotenzaBatterieFotovoltaico
                Logga("Tetto batterie (1000.0 * PotenzaBatterieFotovoltaico): " & spesabatterie)
            End If

            CalcolaLimiteSpesaSuperbonus_ConIncentivi(s)

            Return s
        End Function

        ''' <summary>
        ''' These overloads pass the stored power from DatiInput as a Single, while the two-argument
        ''' form accepts any other power the caller supplies.
        ''' </summary>
        Public Shared Function LimiteSpesaSuperbonus_Fotovoltaico(DatiInput As Input_ValutazioneDetrazioni) As Single
            On Error Resume Next
            Return LimiteSpesaSuperbonus_Fotovoltaico(DatiInput, CSng(DatiInput.PotenzaFotovoltaico))
        End Function

        Public Shared Function LimiteSpesaSuperbonus_Fotovoltaico(DatiInput As Input_ValutazioneDetrazioni, PotenzaFotovoltaico As Single) As Single
            On Error Resume Next
            Dim s As Single = 0

            If DatiInput.InterventoSuSolareFotovoltaico Then
                s = Math.Min(2400.0 * PotenzaFotovoltaico, 48000.0)
            End If

            Return LimiteSpesaSuperbonus_ConIncentivi(DatiInput, s)
        End Function

        Public Shared Function LimiteSpesaSuperbonus_Batterie(DatiInput As Input_ValutazioneDetrazioni) As Single
            On Error Resume Next
            Return LimiteSpesaSuperbonus_Batterie(DatiInput, CSng(DatiInput.PotenzaBatterieFotovoltaico))
        End Function

        ''' <summary>
        ''' Unlike the instance version's spesabatterie, this Shared battery cap passes through the
        ''' incentive multipliers.
        ''' </summary>
        Public Shared Function LimiteSpesaSuperbonus_Batterie(DatiInput As Input_ValutazioneDetrazioni, PotenzaBatterie As Single) As Single
            On Error Resume Next
            Dim s As Single = 0

            If DatiInput.InterventoSuSolareFotovoltaico Then
                s = 1000.0 * PotenzaBatterie
            End If

            Return LimiteSpesaSuperbonus_ConIncentivi(DatiInput, s)
        End Function

        ''' <summary>
        ''' Returns 0 at once when no charging points are declared. With DataDIA_Legge178_2020 set,
        ''' the count is first limited to NrUI_Pertinenze and then tiered: 2000 for one, 1500 each
        ''' up to eight, 12000 plus 1200 per extra. Example: 5 points on 3 units count as 3 and give
        ''' 4500, and 10 points on 12 units give 12000 + 2400 = 14400. Without the flag the cap is a
        ''' flat 3000 whatever the count.
        ''' </summary>
        Private Function CalcolaLimiteSpesaSuperbonus_Colonnine() As Single
            On Error Resume Next
            Logga("- COLONNINE")
            Logga("Numero di colonnine: " & DatiInput.NumeroColonnine)

            If DatiInput.NumeroColonnine = 0 Then Return 0
            Dim s As Single = 0

            If ClGlobal.prog.DataDIA_Legge178_2020 Then
                Logga("Data DIA post 30/12/2020")
                Dim ncolonnine As Integer = DatiInput.NumeroColonnine
                If ncolonnine > DatiInput.NrUI_Pertinenze Then ncolonnine = DatiInput.NrUI_Pertinenze
                Logga("Colonnine in detrazione: " & ncolonnine)
                Select Case ncolonnine
                    Case 1
                        s += 2000.0
                        Logga("Colonnine (2000.0): " & s)
                    Case Is <= 8
                        s += 1500.0 * ncolonnine
                        Logga("Colonnine (1500.0 * Colonnine): " & s)
                    Case Else
                        s += 12000.0 + 1200.0 * (ncolonnine - 8)
                        Logga("Colonnine (1500.0 * 8 + 1200.0 * (Colonnine - 8)): " & s)
                End Select
            Else
                Logga("Data DIA precedente 30/12/2020")
                s = 3000
                Logga("Colonnine (3000.0): " & s)
            End If

            CalcolaLimiteSpesaSuperbonus_ConIncentivi(s)

            Return s
        End Function

        ''' <summary>
        ''' Same rules as the instance colonnine cap without logging, ending in the value-returning
        ''' incentive function.
        ''' </summary>
        Public Shared Function LimiteSpesaSuperbonus_Colonnine(DatiInput As Input_ValutazioneDetrazioni) As Single
            On Error Resume Next
            If DatiInput.NumeroColonnine = 0 Then Return 0
            Dim s As Single = 0

            If ClGlobal.prog.DataDIA_Legge178_2020 Then
                Dim ncolonnine As Integer = DatiInput.NumeroColonnine
                If ncolonnine > DatiInput.NrUI_Pertinenze Then ncolonnine = DatiInput.NrUI_Pertinenze
                Select Case ncolonnine
                    Case 1
                        s += 2000.0
                    Case Is <= 8
                        s += 1500.0 * ncolonnine
                    Case Else
                        s += 12000.0 + 1200.0 * (ncolonnine - 8)
                End Select
            Else
                s = 3000
            End If

            Return LimiteSpesaSuperbonus_ConIncentivi(DatiInput, s)
        End Function

        ''' <summary>
        ''' Returns 0 only when CostoBACS is exactly 0; otherwise the cap is 15000 per NrUI scaled
        ''' by 100 / perc. Example: NrUI 2 with perc 110 gives 27272.73.
        ''' </summary>
        Private Function CalcolaLimiteSpesaSuperbonus_BACS(perc As Single) As Single
            On Error Resume Next
            Logga("- BACS")
            If DatiInput.CostoBACS = 0 Then Return 0

            Dim s As Single = 0

            s = 15000.0 * DatiInput.NrUI * 100.0 / perc
            Logga("BACS (15000.0 detrazione): " & s)

            CalcolaLimiteSpesaSuperbonus_ConIncentivi(s)

            Return s
        End Function

        Public Shared Function LimiteSpesaSuperbonus_BACS(DatiInput As Input_ValutazioneDetrazioni, perc As Single) As Single
            On Error Resume Next
            If DatiInput.CostoBACS = 0 Then Return 0

            Dim s As Single = 0

            s = 15000.0 * DatiInput.NrUI * 100.0 / perc

            Return LimiteSpesaSuperbonus_ConIncentivi(DatiInput, s)
        End Function

        ''' <summary>
        ''' Uses NrUI_Pertinenze rather than NrUI, at 96000 per unit scaled by 100 / perc. Example:
        ''' 2 units at perc 75 give 96000 * 2 * 100 / 75 = 256000. A zero barrier cost returns 0
        ''' before the multipliers.
        ''' </summary>
        Private Function CalcolaLimiteSpesaSuperbonus_Barriere(perc As Single) As Single
            On Error Resume Next
            Logga("- Barriere architettoniche")
            If DatiInput.CostoEliminazioneBarriere = 0 Then Return 0

            Dim s As Single = 0

            s = 96000 * DatiInput.NrUI_Pertinenze * 100 / perc
            Logga("Barriere (96000.0 detrazione): " & s)

            CalcolaLimiteSpesaSuperbonus_ConIncentivi(s)

            Return s
        End Function

        Public Shared Function LimiteSpesaSuperbonus_Barriere(DatiInput As Input_ValutazioneDetrazioni, perc As Single) As Single
            On Error Resume Next
            If DatiInput.CostoEliminazioneBarriere = 0 Then Return 0

            Dim s As Single = 0

            s = 96000 * DatiInput.NrUI_Pertinenze * 100 / perc

            Return LimiteSpesaSuperbonus_ConIncentivi(DatiInput, s)
        End Function

        ''' <summary>
        ''' Cap for the separate barrier bonus. It uses the same unit tiers as the opaque structure
        ''' cap, then scales by 100 / 75, with the percentage fixed in the code. Example: one unit
        ''' gives 50000 * 100 / 75 = 66666.67. The incentive multipliers are not applied here.
        ''' </summary>
        Public Shared Function LimiteSpesaBonusBarriere(DatiInput As Input_ValutazioneDetrazioni) As Single
            On Error Resume Next
            Dim s As Single = 0

            Select Case DatiInput.NrUI_Pertinenze
                Case 1
                    s += 50000.0
                Case Is <= 8
                    s += 40000.0 * DatiInput.NrUI_Pertinenze
                Case Else
                    s += 320000.0 + 30000.0 * (DatiInput.NrUI_Pertinenze - 8)
            End Select

            s = s * 100 / 75


            Return s
        End Function

        ''' <summary>
        ''' Applies the reconstruction factor and then the Articolo10bis ratio to s in place; each
        ''' instance cap function passes its total through here. Both steps are multiplications, so
        ''' their order changes nothing beyond Single rounding.
        ''' </summary>
        Private Sub CalcolaLimiteSpesaSuperbonus_ConIncentivi(ByRef s As Single)
            On Error Resume Next
            CalcolaLimiteSpesaSuperbonus_ContributoRicostruzione(s)
            CalcolaLimiteSpesaSuperbonus_Articolo10bis(s)
        End Sub

        ''' <summary>
        ''' Value-returning twin used by every Shared cap function except LimiteSpesaBonusBarriere.
        ''' Because s is ByVal, the caller's variable is not changed.
        ''' </summary>
        Public Shared Function LimiteSpesaSuperbonus_ConIncentivi(DatiInput As Input_ValutazioneDetrazioni, s As Single) As Single
            On Error Resume Next
            s = LimiteSpesaSuperbonus_ContributoRicostruzione(DatiInput, s)
            s = LimiteSpesaSuperbonus_Articolo10bis(DatiInput, s)
            Return s
        End Function

        ''' <summary>
        ''' Multiplies the cap by 1.5 only when annoDataDIA is below the year tested on the first
        ''' line, the municipality is ComuneSisma and no reconstruction contribution was requested.
        ''' Example: 100000 becomes 150000, while with the contribution requested it stays 100000.
        ''' All three conditions must hold, so the order of the exits does not matter.
        ''' </summary>
        Private Sub CalcolaLimiteSpesaSuperbonus_ContributoRicostruzione(ByRef s As Single)
            On Error Resume Next
            If ClGlobal.prog.annoDataDIA >= 2023 Then Exit Sub
            If Not DatiInput.ComuneSisma Then Exit Sub
            If DatiInput.ContributoRicostruzioneRichiesto Then Exit Sub

            Logga("Contributo ricostruzione non richiesto: spesa * 1.5")
            s *= 1.5
        End Sub

        Public Shared Function LimiteSpesaSuperbonus_ContributoRicostruzione(DatiInput As Input_ValutazioneDetrazioni, s As Single) As Single
            On Error Resume Next
            If ClGlobal.prog.annoDataDIA >= 2023 Then Return s
            If Not DatiInput.ComuneSisma Then Return s
            If DatiInput.ContributoRicostruzioneRichiesto Then Return s

            Return s * 1.5
        End Function

        ''' <summary>
        ''' Scales the cap by RapportoSupArticolo10bis when Articolo10bis is set and the ratio is
        ''' positive; a zero or negative ratio leaves the cap unchanged instead of zeroing it.
        ''' Example: 200000 with a ratio of 1.25 becomes 250000, and a ratio below 1 lowers the cap.
        ''' </summary>
        Private Sub CalcolaLimiteSpesaSuperbonus_Articolo10bis(ByRef s As Single)
            On Error Resume Next
            If Not DatiInput.Articolo10bis Then Exit Sub
            If DatiInput.RapportoSupArticolo10bis <= 0 Then Exit Sub

            Logga("Articolo10bis (ospedali, caserme e RSA): spesa * " & DatiInput.RapportoSupArticolo10bis.ToString("N2"))
            s *= DatiInput.RapportoSupArticolo10bis
        End Sub

        ''' <summary>
        ''' Same guards as the instance version but returns the result, so the Shared and instance
        ''' cap paths give the same figures only while both sets of guards match.
        ''' </summary>
        Public Shared Function LimiteSpesaSuperbonus_Articolo10bis(DatiInput As Input_ValutazioneDetrazioni, s As Single) As Single
            On Error Resume Next
            If Not DatiInput.Articolo10bis Then Return s
            If DatiInput.RapportoSupArticolo10bis <= 0 Then Return s

            Return s * DatiInput.RapportoSupArticolo10bis
        End Function

    End Class


End Namespace

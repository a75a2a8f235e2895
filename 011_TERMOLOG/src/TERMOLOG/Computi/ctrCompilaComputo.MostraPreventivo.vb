' Builds the rows of the estimate grid either from a cloud estimate object or from an XML stream.
' In both cases each row goes to aggiungiRigaComputo, and then the total row, the save button
' state and the column widths are rebuilt in that order. The JSON path joins products to their
' measures, prices, units and grouping properties by ID, orders rows by the numeric part of the
' measure ID and reads QTO types from the shared dictQTO dictionary. The XML path reads numbered
' elements item by item and remaps legacy category codes through convertiRaggruppatoriCategoria.
' Both paths read the mite lists as parallel lists indexed together.
Imports LOGICAL_STR_TeamSystem.CPM
Imports LOGICAL_STR_TeamSystem.CPM.JSON

Imports TERMOLOG.Computi.Computi
Imports TERMOLOG.Computi.Computi.Strutture
Imports TERMOLOG.Computi.Computi.clQTO
Imports TERMOLOG.Computi

Namespace TERMOLOG.Computi
Partial Public Class ctrCompilaComputo
    Inherits LOGICAL_ControlliBase.Controlli.LogicalUserControl
    Implements ITermoUI

#Region "Strutture e Variabili"

#End Region

#Region "Funzioni e Subroutines di Popolamento"

    ''' <summary>
    ''' Mostra il computo passato come parametro.
    ''' </summary>  
    ''' <param name="estProd">Collection contenente tutti gli item del preventivo</param> 
    ''' <remarks>Richiama le funzioni per pulire la griglia e per costruire la griglia una riga per volta. </remarks>
    Private Sub mostraPreventivo(estProd As EstimatesProductJSON, Optional includiVociProtette As Boolean = False)
        ' Errors do not stop the load: the handler at gestisciErrore sets this flag and continues,
        ' so a bad measure loses only the values that failed, and the flag triggers the warning at
        ' the end.
        Dim erroreCaricamento As Boolean = False
        On Error GoTo gestisciErrore

        ' Keyed by the numeric value of the measure ID, so rows reach the grid in ascending
        ' measure order, not in the order of the product list.
        Dim dictRighe As New SortedDictionary(Of Integer, structRigaComputo)

        If Not IsNothing(estProd.ProdottiPreventivo) Then
            ' The grid is cleared only when the estimate has products; with no products the
            ' existing rows stay and a message is shown instead.
            svuotaGrigliaComputi()

            ' Fetched once before the loops and used only to translate a measure's
            ' WorkBreakdownElementId into its mnemonic for the mite data.
            Dim wbsBase As WBSProgetto = t.getWBSdiProgetto(dammiIdProgetto(Me.pNomeProgetto))

            For c = 0 To estProd.ProdottiPreventivo.Count - 1
                Dim prod As New Classi.Prodotto

                prod.Codice = estProd.ProdottiPreventivo.Item(c).MnemonicId
                prod.DescrizioneCompleta = estProd.ProdottiPreventivo(c).CompleteDescription

                ' Every measure is scanned for every product, so a product yields one grid row per
                ' measure whose ProductId equals its ProjectProductId, and none if no measure
                ' matches.
                For k = 0 To estProd.MisurePreventivo.Count - 1

                    ' Reset for each measure, so a measure without grouping properties gets empty
                    ' strings rather than the values of the previous row.
                    Dim UM As String = ""
                    Dim descUM As String = ""
                    Dim cat As String = ""
                    Dim int As String = ""
                    Dim descCat As String = ""
                    Dim descInt As String = ""

                    If estProd.MisurePreventivo.Item(k).ProductId = estProd.ProdottiPreventivo.Item(c).ProjectProductId Then
                        prod = New Classi.Prodotto
                        prod.Codice = estProd.ProdottiPreventivo.Item(c).MnemonicId
                        prod.DescrizioneCompleta = estProd.ProdottiPreventivo(c).CompleteDescription
                        Dim quantità As String = estProd.MisurePreventivo.Item(k).MeasuresQuantity
                        Dim ID As String = estProd.MisurePreventivo.Item(k).MnemonicId
                        ' IVA is taken from each matching measure, and each row has its own
                        ' product object.
                        prod.IVA = estProd.MisurePreventivo.Item(k).VatPerc
                        Dim idMisura As String = estProd.MisurePreventivo.Item(k).EstimateMeasurementId

                        For p = 0 To estProd.PrezziProdottiPreventivo.Count - 1
                            If estProd.PrezziProdottiPreventivo.Item(p).ProjectProductPriceId = estProd.ProdottiPreventivo.Item(c).ProjectCatalogPriceId Then
                                ' Str formats with a dot and a leading blank for non-negative
                                ' values, so 12.5 becomes " 12.5" and then "12,5". If no price
                                ' matches, Prezzo keeps whatever the new Prodotto starts with.
                                prod.Prezzo = Str(estProd.PrezziProdottiPreventivo.Item(p).Price).Replace(".", ",").Trim
                                Exit For
                            End If
                        Next

                        For p = 0 To estProd.UMProdottiPreventivo.Count - 1
                            ' Same first-match lookup for the unit of measure, through the
                            ' product's UnitId.
                            If estProd.UMProdottiPreventivo.Item(p).ProjectUnitId = estProd.ProdottiPreventivo.Item(c).UnitId Then
                                prod.UnitàMisura = estProd.UMProdottiPreventivo.Item(p).Description
                                Exit For
                            End If
                        Next

                        ' For each custom property value of the measure, finds the grouping item
                        ' with that CustomPropertyId and then its group; the group's upper-cased
                        ' description decides which of the three slots the item fills. A later
                        ' match of the same kind overwrites an earlier one, so the last one wins.
                        ' Skipped entirely when groups is Nothing.
                        If Not IsNothing(groups) Then
                            For xc = 0 To estProd.MisurePreventivo.Item(k).CustomProperties.Values.Count - 1
                                For xp = 0 To estProd.Raggruppatori.Count - 1
                                    If estProd.Raggruppatori.Item(xp).CustomPropertyId = estProd.MisurePreventivo.Item(k).CustomProperties.Values(xc) Then
                                        For xg = 0 To groups.Values.Count - 1
                                            If estProd.Raggruppatori.Item(xp).GroupId = groups.Values(xg).GroupId Then
                                                If groups.Values(xg).Description.ToUpper = "UNITÀ" Or groups.Values(xg).Description.ToUpper = "UNITÀ IMMOBILIARE" Then
                                                    UM = estProd.Raggruppatori.Item(xp).MnemonicId
                                                    descUM = estProd.Raggruppatori.Item(xp).Description
                                                End If
                                                If groups.Values(xg).Description.ToUpper = "CATEGORIA" Or groups.Values(xg).Description.ToUpper = "TIPO INTERVENTO" Then
                                                    cat = estProd.Raggruppatori.Item(xp).MnemonicId
                                                    descCat = estProd.Raggruppatori.Item(xp).Description
                                                End If
                                                If groups.Values(xg).Description.ToUpper = "INTERVENTO" Or groups.Values(xg).Description.ToUpper = "BONUS" Then
                                                    int = estProd.Raggruppatori.Item(xp).MnemonicId
                                                    descInt = estProd.Raggruppatori.Item(xp).Description
                                                End If
                                            End If
                                        Next
                                    End If
                                Next
                            Next
                        End If

                        prod.ID = estProd.ProdottiPreventivo(c).ProjectProductId

                        ' A product with no catalog reference is only logged; the row is still
                        ' built and added.
                        If IsNothing(estProd.ProdottiPreventivo.Item(c).CatalogMnemonicIdRef) Then
                            Console.WriteLine($"Voce senza listino corrispondente:{prod.Codice}")
                            logga($"Voce senza listino corrispondente:{prod.Codice}")
                        End If

                        ' A measure is protected when it has no SenderTypeId; includiVociProtette
                        ' overrides this so no row is protected.
                        Dim protetto As Boolean = IsNothing(estProd.MisurePreventivo.Item(k).SenderTypeId)

                        If includiVociProtette Then protetto = False

                        Dim tipoQTO As E_QTO = E_QTO.Utente

                        ' The key joins measure ID, catalog reference and product code and is
                        ' upper-cased for the lookup, e.g. "12", "L1" and "ab" give "12|L1|AB".
                        ' Without a match the row stays E_QTO.Utente.
                        Dim idQTO As String = $"{ID}|{estProd.ProdottiPreventivo.Item(c).CatalogMnemonicIdRef}|{prod.Codice}"

                        If dictQTO.ContainsKey(idQTO.ToUpper) Then
                            tipoQTO = dictQTO.Item(idQTO.ToUpper)
                        End If

                        ' The Utente branch below may replace this value anyway; for other QTO
                        ' types a non-numeric quantity such as "" ends up as "0".
                        If Not IsNumeric(quantità) Then
                            quantità = "0"
                        End If

                        Dim formula As String = ""

                        ' For user-entered rows the measure is fetched again to get its four
                        ' formula factors; the formula keeps them pipe-separated with commas as
                        ' decimal separators, and the quantity is their product, e.g. "2|1|3|0,5"
                        ' gives 3. CSng parses with the current culture, so the comma replacement
                        ' expects a culture whose decimal separator is the comma. If the fetch or
                        ' a parse fails, the handler leaves the quantity read from the measure
                        ' list.
                        If tipoQTO = E_QTO.Utente Then
                            Dim em As EstimatesMeasureJSON = t.GetEstimateMeasure(idMisura)
                            formula = em.MisureVoce(0).SimilarPartsFormula.Replace(".", ",") & "|" & em.MisureVoce(0).DepthFormula.Replace(".", ",") & "|" & em.MisureVoce(0).HeightFormula.Replace(".", ",") & "|" & em.MisureVoce(0).LengthFormula.Replace(".", ",")
                            quantità = (CSng(em.MisureVoce(0).SimilarPartsFormula.Replace(".", ",")) * CSng(em.MisureVoce(0).DepthFormula.Replace(".", ",")) * CSng(em.MisureVoce(0).HeightFormula.Replace(".", ",")) * CSng(em.MisureVoce(0).LengthFormula.Replace(".", ",")))
                        End If

                        Dim riga1 As New structRigaComputo

                        riga1.prodotto = prod
                        riga1.quantità = quantità
                        riga1.CatalogMnemonicIdRef = estProd.ProdottiPreventivo.Item(c).CatalogMnemonicIdRef
                        riga1.protetto = protetto
                        riga1.tipoQTO = tipoQTO
                        riga1.formula = formula
                        riga1.UNITA = UM
                        riga1.CATEGORIA = cat
                        riga1.INTERVENTO = int
                        riga1.UNITADescr = descUM
                        riga1.CATEGORIADescr = descCat
                        riga1.INTERVENTODescr = descInt
                        ' mite is true for any non-Nothing WorkBreakdownElementId, even an empty
                        ' one, but datiMite is filled only when the ID is non-empty and mite data
                        ' is loaded.
                        riga1.mite = Not IsNothing(estProd.MisurePreventivo.Item(k).WorkBreakdownElementId)
                        riga1.datiMite = ""
                        If miteAttivo AndAlso miteLimitAmountID.Count > 0 AndAlso Not IsNothing(estProd.MisurePreventivo.Item(k).WorkBreakdownElementId) AndAlso estProd.MisurePreventivo.Item(k).WorkBreakdownElementId <> "" Then
                            Dim mil As String = ""
                            ' Maps the element ID to its mnemonic; if no WBS element matches, mil
                            ' stays empty.
                            For w = 0 To wbsBase.Values.WorkBreakdownElement.Values.Count - 1
                                If wbsBase.Values.WorkBreakdownElement.Values(w).WorkBreakdownElementId = estProd.MisurePreventivo.Item(k).WorkBreakdownElementId Then
                                    mil = wbsBase.Values.WorkBreakdownElement.Values(w).MnemonicId
                                    Exit For
                                End If
                            Next

                            ' miteLimitAmountID, miteUnitPrice, miteUM, miteDesc and miteQtà are
                            ' read at the same index, so they must stay aligned. The result is the
                            ' five values joined by "&", with the price formatted by Str.
                            For w = 0 To miteLimitAmountID.Count - 1
                                If miteLimitAmountID.Item(w) = mil Then
                                    riga1.datiMite = miteLimitAmountID.Item(w) & "&" & Str(miteUnitPrice.Item(w)) & "&" & miteUM.Item(w) & "&" & miteDesc.Item(w) & "&" & miteQtà.Item(w)
                                    Exit For
                                End If
                            Next
                        End If
                        ' Val keeps only the leading digits of the measure ID, and a non-numeric
                        ' ID gives 0. Two measures with the same numeric ID collide here: Add
                        ' throws, the error handler skips the line, and only the first row is
                        ' kept.
                        dictRighe.Add(Val(ID), riga1)
                    End If
                Next
            Next

            ' Str(key).Trim turns the key back into the row's progressive string, e.g. 7 becomes
            ' "7"; since the key came from Val, an ID such as "007" comes back as "7".
            For Each oElement As KeyValuePair(Of Integer, structRigaComputo) In dictRighe
                Me.aggiungiRigaComputo(oElement.Value.prodotto, oElement.Value.quantità, oElement.Value.CatalogMnemonicIdRef, Str(oElement.Key).Trim, oElement.Value.protetto, oElement.Value.tipoQTO, oElement.Value.formula, oElement.Value.UNITA, oElement.Value.CATEGORIA, oElement.Value.INTERVENTO, oElement.Value.UNITADescr, oElement.Value.CATEGORIADescr, oElement.Value.INTERVENTODescr, oElement.Value.mite, oElement.Value.datiMite)
            Next

            Dim totQta As Single
            Dim totImp As Single

            ' Same closing sequence as in ReadXml: the old total row is removed before the totals
            ' are computed and a new total row is appended, then the save button and column widths
            ' are refreshed.
            rimuoviRigaTotale()
            calcolaTotaleNew(totQta, totImp)
            aggiungiRigaTotaleNew(totQta, totImp)

            abilitaDisabilitaBottoneSalva()
            sistemaLarghezzaColonneGrigliaComputi()
        Else
            ' With noUI set, an empty estimate and a partial load both pass without any message.
            If Not noUI Then
                MsgBox("Il computo presente sul cloud non contiene voci", MsgBoxStyle.Information, "Attenzione")
            End If
        End If
        If erroreCaricamento AndAlso Not noUI Then
            MsgBox("Il computo non è stato caricato completamente", MsgBoxStyle.Exclamation, "Attenzione")
        End If
        ' Keeps normal flow out of the error handler below.
        Exit Sub
gestisciErrore:
        erroreCaricamento = True
        ' Resume Next returns to the statement after the one that failed, so one failing measure
        ' or lookup does not abort the remaining rows.
        Resume Next
    End Sub

#End Region

#Region "Gestione XML PUNTO A PUNTO"

    ''' <summary>
    ''' Reads a Computo element holding NumeroVoci followed by per-item elements whose names end in
    ''' the item number, and adds one grid row per item. On Error Resume Next skips any failing
    ''' statement without reporting it, so a value that cannot be read or converted leaves its
    ''' variable as it was.
    ''' </summary>
    Public Sub ReadXml(reader As Xml.XmlReader, Optional noRigaTotale As Boolean = False) Implements ITermoUI.ReadXml
        On Error Resume Next

        ' The item variables are declared once outside the loop, so a field missing for item i
        ' keeps the value read for item i-1, and the same Prodotto instance is filled for every
        ' item.
        Dim numeroVoci As Integer
        Dim prodotto As New Classi.Prodotto
        Dim IDListino As String
        Dim quantità As Single
        Dim progressivo As String
        Dim NonModificabile As Boolean
        Dim segnaposto As String
        Dim Mite As Boolean
        Dim Mite_Dati As String

        Dim unità As String
        Dim raggCat As String
        Dim raggInt As String
        Dim raggUnitDesc As String
        Dim raggCatDesc As String
        Dim raggIntDesc As String

        Dim formula As String = String.Empty

        reader.ReadStartElement("Computo")

        ' Without a NumeroVoci element the count stays 0 and no rows are read.
        If reader.Name = "NumeroVoci" Then
            'lettura sempre prima dell'indice (funzionamento delle readstartelement e readendelement)
            numeroVoci = reader.ReadElementString("NumeroVoci")
        End If

        For i As Integer = 1 To numeroVoci
            ' Each check runs once per item and ReadElementString moves on to the next element, so
            ' the elements of an item must come in exactly this order; an element out of place is
            ' not read, and the following items no longer find their names.
            If reader.Name = "Codice" & i.ToString Then
                prodotto.Codice = reader.ReadElementString("Codice" & i.ToString)
            End If
            If reader.Name = "ID" & i.ToString Then
                prodotto.ID = reader.ReadElementString("ID" & i.ToString)
            End If
            If reader.Name = "Descrizione" & i.ToString Then
                prodotto.DescrizioneCompleta = reader.ReadElementString("Descrizione" & i.ToString)
            End If
            If reader.Name = "IDListino" & i.ToString Then
                IDListino = reader.ReadElementString("IDListino" & i.ToString)
            End If
            If reader.Name = "UM" & i.ToString Then
                prodotto.UnitàMisura = reader.ReadElementString("UM" & i.ToString)
            End If
            If reader.Name = "Prezzo" & i.ToString Then
                prodotto.Prezzo = reader.ReadElementString("Prezzo" & i.ToString)
            End If
            If reader.Name = "Quantita" & i.ToString Then
                quantità = reader.ReadElementString("Quantita" & i.ToString)
            End If
            If reader.Name = "IVA" & i.ToString Then
                prodotto.IVA = reader.ReadElementString("IVA" & i.ToString)
            End If
            If reader.Name = "Progressivo" & i.ToString Then
                progressivo = reader.ReadElementString("Progressivo" & i.ToString)
            End If
            If reader.Name = "nonModificabile" & i.ToString Then
                ' These assignments convert the element text implicitly; a value that does not
                ' convert is skipped by Resume Next and the variable keeps its previous value.
                NonModificabile = reader.ReadElementString("nonModificabile" & i.ToString)
            End If
            If reader.Name = "segnaposto" & i.ToString Then
                segnaposto = reader.ReadElementString("segnaposto" & i.ToString)
            End If
            If reader.Name = "Formula" & i.ToString Then
                formula = reader.ReadElementString("Formula" & i.ToString).Replace(".", ",")
            End If

            If reader.Name = "raggUnit" & i.ToString Then
                unità = reader.ReadElementString("raggUnit" & i.ToString)
            End If
            If reader.Name = "raggUnitDesc" & i.ToString Then
                raggUnitDesc = reader.ReadElementString("raggUnitDesc" & i.ToString)
            End If
            If reader.Name = "raggCat" & i.ToString Then
                raggCat = reader.ReadElementString("raggCat" & i.ToString)
            End If
            If reader.Name = "raggCatDesc" & i.ToString Then
                raggCatDesc = reader.ReadElementString("raggCatDesc" & i.ToString)
            End If
            If reader.Name = "raggInt" & i.ToString Then
                raggInt = reader.ReadElementString("raggInt" & i.ToString)
            End If
            If reader.Name = "raggIntDesc" & i.ToString Then
                raggIntDesc = reader.ReadElementString("raggIntDesc" & i.ToString)
            End If

            If reader.Name = "mite" & i.ToString Then
                Mite = reader.ReadElementString("mite" & i.ToString)
            End If
            If reader.Name = "datimite" & i.ToString Then
                Mite_Dati = reader.ReadElementString("datimite" & i.ToString)
            End If

            ' Outside collective mode a mite row saved without data gets the values of the first
            ' mite entry, joined in the same "&" format used by mostraPreventivo.
            If Not pModalitàCollettivo Then

                If Mite Then
                    If Mite_Dati.Trim = "" Then
                        If miteAttivo AndAlso miteLimitAmountID.Count > 0 AndAlso miteLimitAmountID.Item(0) <> "" Then
                            Mite_Dati = miteLimitAmountID.Item(0) & "&" & Str(miteUnitPrice.Item(0)) & "&" & miteUM.Item(0) & "&" & miteDesc.Item(0) & "&" & miteQtà.Item(0)
                        End If
                    End If
                End If
            End If

            ' Category codes are normalised in place through ByRef. An item without raggCat passes
            ' Nothing, ToUpper then fails inside the called Sub, and Resume Next continues after
            ' the call with the values unchanged.
            Me.convertiRaggruppatoriCategoria(raggCat, raggCatDesc)
            Me.convertiRaggruppatoriIntervento(raggInt, raggIntDesc)

            ' segnaposto fills the tipoQTO slot of aggiungiRigaComputo; when it is 5 and a formula
            ' exists, the quantity is recomputed as the product of the four pipe-separated
            ' factors, e.g. "2|1|3|0,5" gives 3, replacing the saved Quantita.
            If Val(segnaposto) = 5 AndAlso formula.Trim <> "" Then
                quantità = CSng(formula.Split("|"c)(0).Replace(".", ",").Trim) * CSng(formula.Split("|"c)(1).Replace(".", ",").Trim) * CSng(formula.Split("|"c)(2).Replace(".", ",").Trim) * CSng(formula.Split("|"c)(3).Replace(".", ",").Trim)
            End If

            Me.aggiungiRigaComputo(prodotto, quantità, IDListino, progressivo, NonModificabile, segnaposto, formula, unità, raggCat, raggInt, raggUnitDesc, raggCatDesc, raggIntDesc, Mite, Mite_Dati)
        Next

        Dim totQta As Single
        Dim totImp As Single

        rimuoviRigaTotale()
        calcolaTotaleNew(totQta, totImp)
        ' With noRigaTotale the old total row is still removed and the totals computed, but no new
        ' total row is added.
        If Not noRigaTotale Then aggiungiRigaTotaleNew(totQta, totImp)

        abilitaDisabilitaBottoneSalva()
        sistemaLarghezzaColonneGrigliaComputi()
    End Sub


    ''' <summary>
    ''' Normalises a category grouper read from XML: known names map to an IM code with a fixed
    ''' description, any of IM01 to IM14 is kept with its description untouched, and anything else
    ''' clears both. Matching ignores case, e.g. "schermature" becomes "IM11", "IM07" stays, and
    ''' "XYZ" becomes "". Both arguments are ByRef, so the caller's variables change.
    ''' </summary>
    Private Sub convertiRaggruppatoriCategoria(ByRef mnemonic As String, ByRef desc As String)
        Select Case mnemonic.ToUpper
            Case "SOST_FINESTRE"
                mnemonic = "IM12"
                desc = "Sostituzione dei serramenti - TRAINATO"
            Case "ISOL_OPACHE"
                mnemonic = "IM05"
                desc = "Isolamento delle strutture opache - TRAINANTE"
            Case "PELLICOLE_SOLARI", "SCHERMATURE", "CHIUSURE"
                mnemonic = "IM11"
                desc = "Schermature solari e chiusure oscuranti - TRAINATO"
            Case "CAMBIO_GEN"
                mnemonic = "IM13"
                desc = "Sostituzione generatore - TRAINANTE"
            Case "BACS"
                mnemonic = "IM02"
                desc = "BACS (Building Automation and Control Systems)  - TRAINATO"
            Case "COLONNINA"
                mnemonic = "IM03"
                desc = "Colonnine di ricarica - TRAINATO"
            Case "BARRIERE"
                mnemonic = "IM04"
                desc = "Eliminazione barriere architettoniche - TRAINATO"
            Case "SOLARE_TERMICO"
                mnemonic = "IM10"
                desc = "Pannelli solari termici - TRAINATO"
            Case "SOLARE_FOTOVOLT"
                mnemonic = "IM08"
                desc = "Pannelli fotovoltaici - TRAINATO"

            Case Else
                Select Case mnemonic.ToUpper
                    Case "IM01", "IM02", "IM03", "IM04", "IM05", "IM06", "IM07", "IM08", "IM09", "IM10", "IM11", "IM12", "IM13", "IM14"
                        Exit Select
                    Case Else
                        mnemonic = ""
                        desc = ""
                End Select
        End Select
    End Sub


#End Region


End Class
End Namespace

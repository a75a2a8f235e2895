' Builds rows for the structure grid and their dropdown lists, and imports into the archive the
' distinct structures named in the Excel dispersion sheet. The popola helpers fill
' StringCollections with display strings for structure types and sub-types, chosen by the
' structure-type string. inserisciRigaGridStrutture uses two of these helpers to append a row to
' Grid_strutture, giving it per-cell choice lists and initial values. CreaStruttura walks
' gridDispersioni. For each structure name it either loads the archive element or creates and
' writes a new one, and caches the result in a form-level dictionary for that structure type. A
' name already in its dictionary is not looked up again.
Imports DevComponents.DotNetBar

Imports RensaTra

Imports Syncfusion.Windows.Forms.Grid

Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.ArchiviUI
Imports TERMOLOG.NODE

Imports TERMOLOG.Strumenti

Imports TERMOLOG.Solare
Imports Termolog.UI

Partial Public Class frmImportaDispersioniExcel
    Inherits LogicalForm

    ''' <summary>
    ''' Fills valoriCombo with the second-level sub-types for a structure type. tipo is compared
    ''' with the display strings from TipoStrutturaDaEnumAStringa, so it must be one of those
    ''' strings. The list is cleared first, so a tipo with no Case here (PORTA, CASSONETTO, PONTE)
    ''' ends up with an empty list.
    ''' </summary>
    Private Sub popolaComboTipologiaStrutturaB(tipo As String,
                                   tipologiaA As Byte,
                                  ByRef valoriCombo As Specialized.StringCollection)

        valoriCombo.Clear()
        Select Case tipo

            ' For walls tipologiaA picks between two groups: 0 gives four masonry or precast wall
            ' kinds and 1 gives two insulated kinds. Any other value matches no inner Case, so the
            ' list stays empty.
            Case TipoStrutturaDaEnumAStringa(E_TIPO_STRUTTURA.PARETE)
                Select Case tipologiaA
                    Case 0 ' "Chiusure verticali opache"
                        valoriCombo.Add(TipologiaPareteDaEnumAStringa(CTIR15_bis.E_TIPO_PROSPETTO2.MURATURA_DI_PIETRAME_INTONACATA))
                        valoriCombo.Add(TipologiaPareteDaEnumAStringa(CTIR15_bis.E_TIPO_PROSPETTO2.MURATURA_DI_MATTONI_PIENI_INTONACATI_SULLE_DUE_FACCE))
                        valoriCombo.Add(TipologiaPareteDaEnumAStringa(CTIR15_bis.E_TIPO_PROSPETTO2.MURATURA_DI_MATTONI_SEMIPIENI_O_TUFO))
                        valoriCombo.Add(TipologiaPareteDaEnumAStringa(CTIR15_bis.E_TIPO_PROSPETTO2.PANNELLO_PREFABBRICATO_IN_CALCESTRUZZO_NON_ISOLATO))

                    Case 1 ' "Chiusure verticali opache coibentate"
                        valoriCombo.Add(TipologiaPareteCoibentataDaEnumAStringa(CTIR15_bis.E_TIPO_PROSPETTO3.CHIUSURE_VERTICALI_OPACHE_COIBENTATE))
                        valoriCombo.Add(TipologiaPareteCoibentataDaEnumAStringa(CTIR15_bis.E_TIPO_PROSPETTO3.CHIUSURE_VERTICALI_OPACHE_COIBENTATE_AMBIENTI_INTERNI))

                End Select

            ' Floors ignore tipologiaA and always get the same nine entries.
            Case TipoStrutturaDaEnumAStringa(E_TIPO_STRUTTURA.PAVIMENTO)
                valoriCombo.Add(TipologiaPavimentoDaEnumAStringa(CTIR15_bis.E_TIPO_PROSPETTO4.SOLETTA_LATEROCEMENTO))
                valoriCombo.Add(TipologiaPavimentoDaEnumAStringa(CTIR15_bis.E_TIPO_PROSPETTO4.SOLAIO_PREFABBRCATO_CLS_TIPO_PREDALLES))
                valoriCombo.Add(TipologiaPavimentoDaEnumAStringa(CTIR15_bis.E_TIPO_PROSPETTO4.SOLAI_SOTTO_AMBIENTI_NON_CLIMATIZZATI_COIBENTATI))
                valoriCombo.Add(TipologiaPavimentoDaEnumAStringa(CTIR15_bis.E_TIPO_PROSPETTO4.SOLETTA_LATEROCEMENTO_SU_CANTINA))
                valoriCombo.Add(TipologiaPavimentoDaEnumAStringa(CTIR15_bis.E_TIPO_PROSPETTO4.SOLETTA_LATEROCEMENTO_SU_VESPAIO_O_PILOTIS))
                valoriCombo.Add(TipologiaPavimentoDaEnumAStringa(CTIR15_bis.E_TIPO_PROSPETTO4.BASAMENTO_IN_CLS_SU_TERRENO))
                valoriCombo.Add(TipologiaPavimentoDaEnumAStringa(CTIR15_bis.E_TIPO_PROSPETTO4.BASAMENTO_SU_VESPAIO_O_CANTINA_COIBENTATI))
                valoriCombo.Add(TipologiaPavimentoDaEnumAStringa(CTIR15_bis.E_TIPO_PROSPETTO4.BASAMENTO_SU_PILOTIS_COIBENTATO))
                valoriCombo.Add(TipologiaPavimentoDaEnumAStringa(CTIR15_bis.E_TIPO_PROSPETTO4.BASAMENTO_SU_TERRENO_COIBENTATO))

            ' Ceilings and roofs share one list. tipologiaA 0 gives the two flat-roof entries, 1
            ' gives the three pitched-roof entries, and any other value gives nothing.
            Case TipoStrutturaDaEnumAStringa(E_TIPO_STRUTTURA.SOFFITTO), TipoStrutturaDaEnumAStringa(E_TIPO_STRUTTURA.COPERTURA)
                Select Case tipologiaA
                    Case 0 ' "Coperture Piane"
                        valoriCombo.Add(TipologiaCoperturaPianaDaEnumAStringa(CTIR15_bis.E_TIPO_PROSPETTO5.COPERTURE_PIANE_NON_COIBENTATE))
                        valoriCombo.Add(TipologiaCoperturaPianaDaEnumAStringa(CTIR15_bis.E_TIPO_PROSPETTO5.COPERTURE_PIANE_COIBENTATE))

                    Case 1 ' "Coperture a falde"
                        valoriCombo.Add(TipologiaCoperturaFaldeDaEnumAStringa(CTIR15_bis.E_TIPO_PROSPETTO6.TETTO_FALDA_IN_LATERIZIO))
                        valoriCombo.Add(TipologiaCoperturaFaldeDaEnumAStringa(CTIR15_bis.E_TIPO_PROSPETTO6.TETTO_IN_LEGNO))
                        valoriCombo.Add(TipologiaCoperturaFaldeDaEnumAStringa(CTIR15_bis.E_TIPO_PROSPETTO6.STRUTTURE_COIBENTATE))

                End Select

            ' Windows ignore tipologiaA; their sub-type is the kind of glazing, five entries in a
            ' fixed order.
            Case TipoStrutturaDaEnumAStringa(E_TIPO_STRUTTURA.FINESTRA)
                valoriCombo.Add(VetroSerramentoDaEnumAStringa(E_VETRO_SERRAMENTO.SINGOLO_VETRO))
                valoriCombo.Add(VetroSerramentoDaEnumAStringa(E_VETRO_SERRAMENTO.DOPPIO_VETRO))
                valoriCombo.Add(VetroSerramentoDaEnumAStringa(E_VETRO_SERRAMENTO.DOPPIO_VETRO_TRATTAMENTO))
                valoriCombo.Add(VetroSerramentoDaEnumAStringa(E_VETRO_SERRAMENTO.TRIPO_VETRO))
                valoriCombo.Add(VetroSerramentoDaEnumAStringa(E_VETRO_SERRAMENTO.TRIPLO_VETRO_BASSO_EMISSIVO))
        End Select
    End Sub
    ''' <summary>
    ''' Fills valoriCombo with the first-level categories for a structure type, after clearing it.
    ''' Entry 0 is always the custom-structure resource string, so the first real category is at
    ''' index 1. A tipo with no Case here, such as PONTE, gets only that custom entry.
    ''' </summary>
    Private Sub popolaComboTipologiaStrutturaA(tipo As String,
                                    ByRef valoriCombo As Specialized.StringCollection)

        valoriCombo.Clear()
        valoriCombo.Add(My.Resources.impD_struttura_personalizzata)
        Select Case tipo

            Case TipoStrutturaDaEnumAStringa(E_TIPO_STRUTTURA.PARETE)
                valoriCombo.Add(TipologiaPareteADaEnumAStringa(E_TIPOLOGIAPARETE_A.CHIUSURE_VERTICALI_OPACHE))
                valoriCombo.Add(TipologiaPareteADaEnumAStringa(E_TIPOLOGIAPARETE_A.CHIUSURE_VERTICALI_OPACHE_COIBENTATE))

            Case TipoStrutturaDaEnumAStringa(E_TIPO_STRUTTURA.PAVIMENTO)
                valoriCombo.Add(TipologiaPavimentoADaEnumAStringa(E_TIPOLOGIAPAVIMENTO_A.SOLAI))

            Case TipoStrutturaDaEnumAStringa(E_TIPO_STRUTTURA.SOFFITTO), TipoStrutturaDaEnumAStringa(E_TIPO_STRUTTURA.COPERTURA)
                valoriCombo.Add(TipologiaCoperturaADaEnumAStringa(E_TIPOLOGIACOPERTURA_A.COPERTURE_PIANE))
                valoriCombo.Add(TipologiaCoperturaADaEnumAStringa(E_TIPOLOGIACOPERTURA_A.COPERTURE_A_FALDE))

            ' Roller-shutter boxes and doors share one list with two entries: insulated and not
            ' insulated.
            Case TipoStrutturaDaEnumAStringa(E_TIPO_STRUTTURA.CASSONETTO), TipoStrutturaDaEnumAStringa(E_TIPO_STRUTTURA.PORTA)
                valoriCombo.Add(TipologiaCassonettoADaEnumAStringa(E_TIPOLOGIACASSONETTO_A.ISOLATO))
                valoriCombo.Add(TipologiaCassonettoADaEnumAStringa(E_TIPOLOGIACASSONETTO_A.NON_ISOLATO))

            ' For windows the first level is the frame material, six entries, while the glazing
            ' belongs to the second level in popolaComboTipologiaStrutturaB.
            Case TipoStrutturaDaEnumAStringa(E_TIPO_STRUTTURA.FINESTRA)
                valoriCombo.Add(TelaioSerramentoADaEnumAStringa(E_TELAIO_SERRAMENTO.POLIURETANO))
                valoriCombo.Add(TelaioSerramentoADaEnumAStringa(E_TELAIO_SERRAMENTO.PVC))
                valoriCombo.Add(TelaioSerramentoADaEnumAStringa(E_TELAIO_SERRAMENTO.LEGNO_DURO))
                valoriCombo.Add(TelaioSerramentoADaEnumAStringa(E_TELAIO_SERRAMENTO.LEGNO_TENERO))
                valoriCombo.Add(TelaioSerramentoADaEnumAStringa(E_TELAIO_SERRAMENTO.METALLO))
                valoriCombo.Add(TelaioSerramentoADaEnumAStringa(E_TELAIO_SERRAMENTO.METALLO_CON_TAGLIO_TERMICO))
        End Select
    End Sub

    ''' <summary>
    ''' Appends one row to Grid_strutture for a structure. Each cell's dropdown is set up first,
    ''' then its text. Columns: 1 type, 2 name, 3 first-level category, 4 second-level category, 5
    ''' thickness, 6 transmittance. spessore comes in unscaled and is shown multiplied by 100.
    ''' </summary>
    Private Sub inserisciRigaGridStrutture(
                    tipo As String,
                    nome As String,
                    tipologiaA As String,
                    tipologiaB As String,
                    spessore As Double,
                    trasmittanza As String
                                          )

        Dim indx As Integer = 0


        ' The new row goes just after the last existing one. With RowCount 0, indx stays 0 and the
        ' row is inserted at 1. With RowCount 4 it is inserted at 5.
        If Grid_strutture.RowCount > 0 Then
            indx = Grid_strutture.RowCount
            If indx = -1 Then indx = 0
        End If
        Dim valoriComboTipologiaStrutturaA As New Specialized.StringCollection

        Dim listB As New Specialized.StringCollection

        Dim valoriUnitaMisura As New Specialized.StringCollection

        Dim valoriTipo As New Specialized.StringCollection


        Grid_strutture.Rows.InsertRange(indx + 1, 1)

        ' Any choice lists already on the type and category cells of the new row are emptied
        ' before fresh collections are attached.
        If Not IsNothing(Grid_strutture(indx + 1, 3).ChoiceList) Then Grid_strutture(indx + 1, 3).ChoiceList.Clear()
        If Not IsNothing(Grid_strutture(indx + 1, 4).ChoiceList) Then Grid_strutture(indx + 1, 4).ChoiceList.Clear()
        If Not IsNothing(Grid_strutture(indx + 1, 1).ChoiceList) Then Grid_strutture(indx + 1, 1).ChoiceList.Clear()


        ' The type list comes from popolaComboTipo and the first-level list from
        ' popolaComboTipologiaStrutturaA. The second-level list (listB) and the column-5 list are
        ' attached empty, and their cell text is set directly below.
        popolaComboTipologiaStrutturaA(tipo, valoriComboTipologiaStrutturaA)
        popolaComboTipo(valoriTipo)


        ' Windows and thermal bridges have no thickness here. The value is forced to 0 and column
        ' 5 becomes a Static cell, so it shows "0" and cannot be edited.
        If tipo = TipoStrutturaDaEnumAStringa(E_TIPO_STRUTTURA.FINESTRA) Or
            tipo = TipoStrutturaDaEnumAStringa(E_TIPO_STRUTTURA.PONTE) Then
            spessore = 0
            Grid_strutture(indx + 1, 5).CellType = "Static"
        End If


        Grid_strutture(indx + 1, 1).ChoiceList = valoriTipo
        Grid_strutture(indx + 1, 3).ChoiceList = valoriComboTipologiaStrutturaA
        Grid_strutture(indx + 1, 4).ChoiceList = listB
        Grid_strutture(indx + 1, 5).ChoiceList = valoriUnitaMisura
        Grid_strutture(indx + 1, 1).Text = tipo
        Grid_strutture(indx + 1, 2).Text = nome
        Grid_strutture(indx + 1, 3).Text = tipologiaA
        Grid_strutture(indx + 1, 4).Text = tipologiaB
        ' Thickness is scaled by 100 for display: 0.3 is shown as 30.
        Grid_strutture(indx + 1, 5).Text = spessore * 100
        Grid_strutture(indx + 1, 6).Text = trasmittanza
    End Sub
    ''' <summary>
    ''' Adds all eight structure types in a fixed order. Unlike the other popola helpers it does not
    ''' clear the collection first, so the caller must pass a new or empty one.
    ''' </summary>
    Private Sub popolaComboTipo(valoriCombo As Specialized.StringCollection)

        valoriCombo.Add(TipoStrutturaDaEnumAStringa(E_TIPO_STRUTTURA.PARETE))
        valoriCombo.Add(TipoStrutturaDaEnumAStringa(E_TIPO_STRUTTURA.FINESTRA))
        valoriCombo.Add(TipoStrutturaDaEnumAStringa(E_TIPO_STRUTTURA.PAVIMENTO))
        valoriCombo.Add(TipoStrutturaDaEnumAStringa(E_TIPO_STRUTTURA.COPERTURA))
        valoriCombo.Add(TipoStrutturaDaEnumAStringa(E_TIPO_STRUTTURA.PORTA))
        valoriCombo.Add(TipoStrutturaDaEnumAStringa(E_TIPO_STRUTTURA.CASSONETTO))
        valoriCombo.Add(TipoStrutturaDaEnumAStringa(E_TIPO_STRUTTURA.SOFFITTO))
        valoriCombo.Add(TipoStrutturaDaEnumAStringa(E_TIPO_STRUTTURA.PONTE))
    End Sub

    ''' <summary>
    ''' Imports the structures named in gridDispersioni into the archive through the given
    ''' connection. Each column index comes from the SelectedIndex of the matching mapping combo: if
    ''' cmbU has index 4 selected, U is read from column 4. Results go into the per-type
    ''' dictionaries (dizPareti, dizFinestre and so on) keyed by the structure name. Each cached
    ''' value is the archive element found by name or the one just created.
    ''' </summary>
    Private Sub CreaStruttura(connection As SqlServerCe.SqlCeConnection)

        ' The loop starts at iin, not at 1, and includes the last row.
        For i As Integer = iin To gridDispersioni.RowCount Step 1

            ' All cells are read before the end-of-sheet and empty-row checks. The numeric ones go
            ' through ConvertiNum, and the direction through validaVerso.
            Dim uiRow = gridDispersioni(i, cmbUI.SelectedIndex).Text
            Dim zonaRow = gridDispersioni(i, cmbZona.SelectedIndex).Text
            Dim localeRow = gridDispersioni(i, cmbLocale.SelectedIndex).Text
            Dim strutturaRow = gridDispersioni(i, cmbStruttura.SelectedIndex).Text
            Dim uRow As Double = ConvertiNum(gridDispersioni(i, cmbU.SelectedIndex).Text)
            Dim orientamentoRow = gridDispersioni(i, cmbOrentamento.SelectedIndex).Text
            Dim versoRow = validaVerso(gridDispersioni(i, cmbVerso.SelectedIndex).Text)
            Dim areaRow As Double = ConvertiNum(gridDispersioni(i, cmbArea.SelectedIndex).Text)
            Dim baseRow As Double = ConvertiNum(gridDispersioni(i, cmbBase.SelectedIndex).Text)
            Dim AltezzaRow As Double = ConvertiNum(gridDispersioni(i, cmbAltezza.SelectedIndex).Text)
            Dim numeroRow As Integer = ConvertiNum(gridDispersioni(i, cmbNumero.SelectedIndex).Text)
            Dim coloreRow = gridDispersioni(i, cmbColore.SelectedIndex).Text

            ' Reaching the end of the sheet ends the whole import at once, not just this row.
            If isFineFoglioExcel(i) Then Return
            If isRigaVuota(i) Then Continue For

            ' identificaStruttura maps the structure name to a type. A value with no Case below
            ' leaves the row without effect.
            Select Case identificaStruttura(strutturaRow)
                Case E_TIPO_STRUTTURA.PARETE
                    Dim nuovaPrecalcolata As New Archivi.Elementi.Precalcolata
                    ' The dictionary makes each distinct name reach the database only once. Later
                    ' rows with the same name, whatever their U or direction, reuse the cached
                    ' element.
                    If dizPareti.ContainsKey(strutturaRow) = False Then
                        ' An Id of 0 after the lookup means no element with this name exists. Only
                        ' then is a new wall built from this first row's values and written. An
                        ' existing element is cached unchanged.
                        nuovaPrecalcolata.RetrieveFromNome(String.Empty, strutturaRow, connection)

                        If nuovaPrecalcolata.Id = 0 Then
                            nuovaPrecalcolata.Nome = strutturaRow
                            nuovaPrecalcolata.U = normalizzaU(uRow)
                            nuovaPrecalcolata.Tipo = Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.PARETE
                            nuovaPrecalcolata.DisperdeVerso = normalizzaVerso(versoRow)
                            ' Walls, floors, roofs, doors, boxes and ceilings all get
                            ' spessoreMedioMuri as their thickness, not a value from the sheet.
                            nuovaPrecalcolata.Spessore = spessoreMedioMuri
                            nuovaPrecalcolata.Colore = validaColore(coloreRow)
                            nuovaPrecalcolata.Normalizza(Abilitazione.CodiceClienteStrong())
                            nuovaPrecalcolata.writeOnDB(String.Empty, False, False, connection)
                        End If
                        ' The element is cached whether it was loaded or just created, so other
                        ' code can resolve it by name.
                        dizPareti.Add(strutturaRow, nuovaPrecalcolata)
                    End If

                Case E_TIPO_STRUTTURA.FINESTRA
                    Dim nuovaFinestra As New Archivi.Elementi.Finestra
                    If dizFinestre.ContainsKey(strutturaRow) = False Then
                        ' Windows are looked up by description, not by name, though a new window
                        ' is given the sheet text as its name.
                        nuovaFinestra.RetrieveFromDescrizione(String.Empty, strutturaRow, connection)

                        If nuovaFinestra.Id = 0 Then
                            nuovaFinestra.Nome = strutturaRow

                            ' Height and width are stored as absolute values times 100: a base of
                            ' 1.2 and a height of 1.5 give Larghezza 120 and Altezza 150.
                            nuovaFinestra.primoGeometria.Altezza = Math.Abs(AltezzaRow) * 100
                            nuovaFinestra.primoGeometria.Larghezza = Math.Abs(baseRow) * 100

                            ' All four frame sides get a fixed value of 10.
                            nuovaFinestra.primoGeometria.SpessSup = 10
                            nuovaFinestra.primoGeometria.SpessInf = 10
                            nuovaFinestra.primoGeometria.SpessLatDestro = 10
                            nuovaFinestra.primoGeometria.SpessLatSinistro = 10
                            ' Ag uses the unscaled absolute sides: 1.5 × 1.2 gives 1.8, unlike the
                            ' ×100 values above.
                            nuovaFinestra.primoGeometria.Ag = Math.Abs(AltezzaRow) * Math.Abs(baseRow)
                            ' U and Uw both come from the same normalized sheet value.
                            nuovaFinestra.U = normalizzaU(uRow)
                            nuovaFinestra.Uw = normalizzaU(uRow)
                            nuovaFinestra.DisperdeVerso = normalizzaVerso(versoRow)
                            ' A new window has no mobile shading and its values are flagged as
                            ' given by the user. Glass and frame are then set by settaVetroTalaio
                            ' before the write.
                            nuovaFinestra.boolNessunaSchermaturaMobile = True
                            nuovaFinestra.IndicatiDallUtenteValoriFinali = True
                            settaVetroTalaio(nuovaFinestra)

                            nuovaFinestra.Visibile = True
                            nuovaFinestra.writeOnDB(String.Empty, False, False, False, connection)
                        End If
                        dizFinestre.Add(strutturaRow, nuovaFinestra)
                    End If

                Case E_TIPO_STRUTTURA.PAVIMENTO
                    Dim nuovaPrecalcolata As New Archivi.Elementi.Precalcolata
                    If dizPavimenti.ContainsKey(strutturaRow) = False Then
                        nuovaPrecalcolata.RetrieveFromNome(String.Empty, strutturaRow, connection)

                        If nuovaPrecalcolata.Id = 0 Then
                            nuovaPrecalcolata.Nome = strutturaRow
                            nuovaPrecalcolata.Tipo = Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.PAVIMENTO
                            nuovaPrecalcolata.U = normalizzaU(uRow)
                            nuovaPrecalcolata.DisperdeVerso = normalizzaVerso(versoRow)
                            ' For floors Normalizza runs before Spessore and Colore are set; the
                            ' other Precalcolata branches set those two first.
                            nuovaPrecalcolata.Normalizza(Abilitazione.CodiceClienteStrong())
                            nuovaPrecalcolata.Spessore = spessoreMedioMuri
                            nuovaPrecalcolata.Colore = validaColore(coloreRow)
                            nuovaPrecalcolata.writeOnDB(String.Empty, False, False, connection)
                        End If
                        dizPavimenti.Add(strutturaRow, nuovaPrecalcolata)
                    End If

                Case E_TIPO_STRUTTURA.COPERTURA
                    Dim nuovaPrecalcolata As New Archivi.Elementi.Precalcolata
                    If dizCoperture.ContainsKey(strutturaRow) = False Then
                        nuovaPrecalcolata.RetrieveFromNome(String.Empty, strutturaRow, connection)

                        If nuovaPrecalcolata.Id = 0 Then
                            nuovaPrecalcolata.Nome = strutturaRow
                            nuovaPrecalcolata.Tipo = Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.COPERTURA
                            nuovaPrecalcolata.U = normalizzaU(uRow)
                            nuovaPrecalcolata.DisperdeVerso = normalizzaVerso(versoRow)
                            nuovaPrecalcolata.Spessore = spessoreMedioMuri
                            nuovaPrecalcolata.Colore = validaColore(coloreRow)
                            nuovaPrecalcolata.Normalizza(Abilitazione.CodiceClienteStrong())
                            nuovaPrecalcolata.writeOnDB(String.Empty, False, False, connection)
                        End If
                        dizCoperture.Add(strutturaRow, nuovaPrecalcolata)
                    End If

                Case E_TIPO_STRUTTURA.PORTA
                    Dim nuovaPrecalcolata As New Archivi.Elementi.Precalcolata
                    If dizPorte.ContainsKey(strutturaRow) = False Then
                        nuovaPrecalcolata.RetrieveFromNome(String.Empty, strutturaRow, connection)

                        If nuovaPrecalcolata.Id = 0 Then
                            nuovaPrecalcolata.Nome = strutturaRow
                            nuovaPrecalcolata.Tipo = Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.PORTA
                            nuovaPrecalcolata.U = normalizzaU(uRow)
                            nuovaPrecalcolata.DisperdeVerso = normalizzaVerso(versoRow)
                            nuovaPrecalcolata.Spessore = spessoreMedioMuri
                            nuovaPrecalcolata.Colore = validaColore(coloreRow)
                            nuovaPrecalcolata.Normalizza(Abilitazione.CodiceClienteStrong())
                            nuovaPrecalcolata.writeOnDB(String.Empty, False, False, connection)
                        End If
                        dizPorte.Add(strutturaRow, nuovaPrecalcolata)
                    End If

                Case E_TIPO_STRUTTURA.CASSONETTO
                    Dim nuovaPrecalcolata As New Archivi.Elementi.Precalcolata
                    If dizCassonetti.ContainsKey(strutturaRow) = False Then
                        nuovaPrecalcolata.RetrieveFromNome(String.Empty, strutturaRow, connection)

                        If nuovaPrecalcolata.Id = 0 Then
                            nuovaPrecalcolata.Nome = strutturaRow
                            nuovaPrecalcolata.Tipo = Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.CASSONETTO
                            nuovaPrecalcolata.U = normalizzaU(uRow)
                            nuovaPrecalcolata.DisperdeVerso = normalizzaVerso(versoRow)
                            nuovaPrecalcolata.Spessore = spessoreMedioMuri
                            nuovaPrecalcolata.Colore = validaColore(coloreRow)
                            nuovaPrecalcolata.Normalizza(Abilitazione.CodiceClienteStrong())
                            nuovaPrecalcolata.writeOnDB(String.Empty, False, False, connection)
                        End If
                        dizCassonetti.Add(strutturaRow, nuovaPrecalcolata)
                    End If

                ' Ceilings follow the same lookup, create, normalize and write steps as the other
                ' Precalcolata types, with Tipo SOFFITTO.
                Case E_TIPO_STRUTTURA.SOFFITTO
                    Dim nuovaPrecalcolata As New Archivi.Elementi.Precalcolata
                    If dizSoffitti.ContainsKey(strutturaRow) = False Then
                        nuovaPrecalcolata.RetrieveFromNome(String.Empty, strutturaRow, connection)

                        If nuovaPrecalcolata.Id = 0 Then
                            nuovaPrecalcolata.Nome = strutturaRow
                            nuovaPrecalcolata.Tipo = Archivi.Elementi.Precalcolata.E_TIPO_PRECALCOLATA.SOFFITTO
                            nuovaPrecalcolata.U = normalizzaU(uRow)
                            nuovaPrecalcolata.DisperdeVerso = normalizzaVerso(versoRow)
                            nuovaPrecalcolata.Spessore = spessoreMedioMuri

                            nuovaPrecalcolata.Colore = validaColore(coloreRow)
                            nuovaPrecalcolata.Normalizza(Abilitazione.CodiceClienteStrong())
                            nuovaPrecalcolata.writeOnDB(String.Empty, False, False, connection)
                        End If
                        dizSoffitti.Add(strutturaRow, nuovaPrecalcolata)
                    End If

                ' A thermal bridge is a PonteTermico looked up with RetrieveFromName. It has no
                ' thickness or colour. The sheet's U value becomes its Psi value.
                Case E_TIPO_STRUTTURA.PONTE
                    Dim nuovoPonte As New Archivi.Elementi.PonteTermico
                    If dizPonti.ContainsKey(strutturaRow) = False Then
                        nuovoPonte.RetrieveFromName(String.Empty, strutturaRow, connection)

                        If nuovoPonte.Id = 0 Then
                            nuovoPonte.Nome = strutturaRow

                            ' PsiE and PsII both take the single normalized value from the sheet.
                            nuovoPonte.PsiE = normalizzaU(uRow)
                            nuovoPonte.PsII = nuovoPonte.PsiE

                            nuovoPonte.DisperdeVerso = normalizzaVerso(versoRow)
                            ' Every imported bridge is put in the "ALTRO" category.
                            nuovoPonte.Categoria = "ALTRO"
                            nuovoPonte.Normalizza(Abilitazione.CodiceClienteStrong())

                            nuovoPonte.writeOnDB(String.Empty, False, 0, False, connection)
                        End If

                        ' As with the other types, the bridge is cached by name whether it was
                        ' found or created.
                        dizPonti.Add(strutturaRow, nuovoPonte)

                    End If
            End Select

        Next

    End Sub
End Class

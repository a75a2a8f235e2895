' Keeps one row of the structure grid consistent after the user edits its type, subtype A, subtype
' B or thickness cell, and fills that row's U cell. aggionaCampiTabellaStrutture reads the pending
' edit plus the row's other cells, refills the dependent choice lists and passes Byte codes to
' dammiTrasmittanza. dammiTrasmittanza routes by structure type to the CTIR15_bis lookups, to
' fixed constants, or to CalcolaUSerramento. CalcolaUSerramento interpolates a window U from local
' tables. The rest are wizard handlers: grid zoom, finish (read the summary table, then save),
' cancel and help.
Imports System.Math
Imports System.ComponentModel
Imports TERMOLOG.Archivi
Imports TERMOLOG.Calcoli
Imports RensaTra
Imports TXTextControl

Partial Public Class frmImportaDispersioniExcel
    Inherits RensaTra.LogicalForm

    ''' <summary>
    ''' Uses the grid's current cell: column 1 is the structure type, 3 subtype A, 4 subtype B, 5
    ''' thickness and 6 the resulting U. For the edited column it reads Renderer.ControlText, the
    ''' editor's text that is not yet committed to the cell. The other columns are read from their
    ''' committed Text. Together these give the values the user is about to confirm.
    ''' </summary>
    Private Sub aggionaCampiTabellaStrutture()
        Dim currcell As Syncfusion.Windows.Forms.Grid.GridCurrentCell = Grid_strutture.CurrentCell
        Dim rowIndex As Integer = currcell.RowIndex
        Dim colIndex As Integer = currcell.ColIndex

        Dim strTipologiaA As String = String.Empty
        Dim strTipologiaB As String = String.Empty
        Dim strSpessore As String = String.Empty

        ' The three lists are filled by the popolaCombo helpers and then set as cell ChoiceLists.
        ' strTipoVolume_charList is never filled here.
        Dim strTipologiaA_charList As System.Collections.Specialized.StringCollection = New System.Collections.Specialized.StringCollection()
        Dim strTipologiaB_charList As System.Collections.Specialized.StringCollection = New System.Collections.Specialized.StringCollection()
        Dim strTipoVolume_charList As System.Collections.Specialized.StringCollection = New System.Collections.Specialized.StringCollection()

        '*** AGGIORNA DATI STRUTTURA - tutto
        If colIndex = 3 Then
            strTipologiaA = currcell.Renderer.ControlText
            strTipologiaB = Grid_strutture(rowIndex, 4).Text
            strSpessore = Grid_strutture(rowIndex, 5).Text

            'ricavati dalla tipologia
        ElseIf colIndex = 4 Then
            strTipologiaA = Grid_strutture(rowIndex, 3).Text
            strTipologiaB = currcell.Renderer.ControlText
            strSpessore = Grid_strutture(rowIndex, 5).Text

            'ricavato dalla struttura
        ElseIf colIndex = 5 Then
            strTipologiaA = Grid_strutture(rowIndex, 3).Text
            strTipologiaB = Grid_strutture(rowIndex, 4).Text
            strSpessore = currcell.Renderer.ControlText

            '*** ricava le strutture associate dal modulo ottico e aggiorna tabella
        ElseIf colIndex = 1 Then
            ' Changing the type copies the editor text into the cell first, so the lookups below
            ' see the new type. Column 3 gets that type's list and its first entry. Column 4 is
            ' reset to "-". strTipologiaA and strTipologiaB stay empty, so the Select below works
            ' with empty strings, not with the new column 3 value.
            Grid_strutture(rowIndex, 1).Text = currcell.Renderer.ControlText
            'tipo struttura
            popolaComboTipologiaStrutturaA(Grid_strutture(rowIndex, 1).Text, strTipologiaA_charList)
            Grid_strutture(rowIndex, 3).ChoiceList = strTipologiaA_charList

            If strTipologiaA_charList.Count > 0 Then
                Grid_strutture(rowIndex, 3).Text = strTipologiaA_charList(0)
            End If

            ' The ChoiceList is cleared only when column 4 already has one. This keeps a row
            ' without a subtype-B list from failing on its first type change.
            If Not IsNothing(Grid_strutture(rowIndex, 4).ChoiceList) Then
                Grid_strutture(rowIndex, 4).ChoiceList.Clear()
                Grid_strutture(rowIndex, 4).Text = "-"
            End If
        Else
            ' Edits to any other column, such as the U cell itself, trigger no recalculation.
            Exit Sub
        End If

        '*** DA CELLA STRUTTURA RICAVA
        Grid_strutture(rowIndex, 5).CellType = "TextBox"

        ' Thickness is made editable by default. Only window and bridge rows lock it again below.
        ' The custom-structure resource entry switches the row to manual mode: the U cell becomes
        ' editable and is never computed. Every other subtype A makes the U cell read-only and
        ' fills it from dammiTrasmittanza.
        Select Case (strTipologiaA)
            '-------------------------------
            Case My.Resources.impD_struttura_personalizzata
                '-------------------------------

                If Grid_strutture(rowIndex, 1).Text = TipoStrutturaDaEnumAStringa(E_TIPO_STRUTTURA.FINESTRA) Or _
                    Grid_strutture(rowIndex, 1).Text = TipoStrutturaDaEnumAStringa(E_TIPO_STRUTTURA.PONTE) Then
                    ' Custom windows and bridges have no thickness input, so only the typed U
                    ' value counts for them.
                    Grid_strutture(rowIndex, 5).CellType = "Static"
                End If

                ' In manual mode the user types U directly into column 6, and the subtype-B list
                ' is emptied to the "-" placeholder.
                Grid_strutture(rowIndex, 6).CellType = "TextBox"

                Grid_strutture(rowIndex, 4).ChoiceList.Clear()
                Grid_strutture(rowIndex, 4).Text = "-"
                '-------------------------------
            Case Else
                '-------------------------------
                Grid_strutture(rowIndex, 6).CellType = "Static"
                ' Each branch turns the cell strings into enum codes and passes them as Bytes to
                ' dammiTrasmittanza, along with the climatic zone and the selected year index.
                ' Those two values must fit in 0–255 for the Byte conversion.
                Select Case (Grid_strutture(rowIndex, 1).Text)
                    '-------------------------
                    Case TipoStrutturaDaEnumAStringa(E_TIPO_STRUTTURA.PARETE)
                        '-------------------------

                        popolaComboTipologiaStrutturaB(Grid_strutture(rowIndex, 1).Text, TipologiaPareteADaStringAEnum(strTipologiaA), strTipologiaB_charList)
                        Grid_strutture(rowIndex, 4).ChoiceList = strTipologiaB_charList

                        ' Subtype B must be decoded with the enum that matches subtype A. Opaque
                        ' vertical closures use the plain wall enum, and all other wall subtypes
                        ' use the insulated-wall enum. Passing the wrong enum would give
                        ' dammiTrasmittanza a code from another table.
                        If TipologiaPareteADaStringAEnum(strTipologiaA) = E_TIPOLOGIAPARETE_A.CHIUSURE_VERTICALI_OPACHE Then
                            Grid_strutture(rowIndex, 6).Text = dammiTrasmittanza(Grid_strutture(rowIndex, 1).Text, strSpessore, TipologiaPareteADaStringAEnum(strTipologiaA), _
                                                                                 TipologiaPareteDaStringAEnum(strTipologiaB), indiceZonaClimatica, cmbAnno.SelectedIndex)
                        Else
                            Grid_strutture(rowIndex, 6).Text = dammiTrasmittanza(Grid_strutture(rowIndex, 1).Text, strSpessore, TipologiaPareteADaStringAEnum(strTipologiaA), _
                                                                                 TipologiaPareteCoibentataDaStringAEnum(strTipologiaB), indiceZonaClimatica, cmbAnno.SelectedIndex)
                        End If

                        '-------------------------
                    Case TipoStrutturaDaEnumAStringa(E_TIPO_STRUTTURA.PAVIMENTO)
                        '-------------------------
                        popolaComboTipologiaStrutturaB(Grid_strutture(rowIndex, 1).Text, TipologiaPavimentoADaStringAEnum(strTipologiaA), strTipologiaB_charList)
                        Grid_strutture(rowIndex, 4).ChoiceList = strTipologiaB_charList
                        ' Floors use a single subtype-B enum, so there is no branch on subtype A.
                        Grid_strutture(rowIndex, 6).Text = dammiTrasmittanza(Grid_strutture(rowIndex, 1).Text, strSpessore, _
                                                                             TipologiaPavimentoADaStringAEnum(strTipologiaA), TipologiaPavimentoDaStringaAEnum(strTipologiaB), indiceZonaClimatica, cmbAnno.SelectedIndex)
                        '-------------------------
                    Case TipoStrutturaDaEnumAStringa(E_TIPO_STRUTTURA.SOFFITTO), TipoStrutturaDaEnumAStringa(E_TIPO_STRUTTURA.COPERTURA)
                        '-------------------------
                        popolaComboTipologiaStrutturaB(Grid_strutture(rowIndex, 1).Text, TipologiaCoperturaADaStringAEnum(strTipologiaA), strTipologiaB_charList)
                        Grid_strutture(rowIndex, 4).ChoiceList = strTipologiaB_charList

                        ' Ceilings and roofs share one path. Flat roofs decode subtype B with the
                        ' flat-roof enum, and all others use the pitched-roof enum.
                        ' dammiTrasmittanza then chooses its table from the subtype-A code.
                        If TipologiaCoperturaADaStringAEnum(strTipologiaA) = E_TIPOLOGIACOPERTURA_A.COPERTURE_PIANE Then
                            Grid_strutture(rowIndex, 6).Text = dammiTrasmittanza(Grid_strutture(rowIndex, 1).Text, strSpessore, TipologiaCoperturaADaStringAEnum(strTipologiaA), _
                                                                                 TipologiaCoperturaPianaDaStringAEnum(strTipologiaB), indiceZonaClimatica, cmbAnno.SelectedIndex)
                        Else
                            Grid_strutture(rowIndex, 6).Text = dammiTrasmittanza(Grid_strutture(rowIndex, 1).Text, strSpessore, TipologiaCoperturaADaStringAEnum(strTipologiaA), _
                                                                                 TipologiaCoperturaFaldeDaStringAEnum(strTipologiaB), indiceZonaClimatica, cmbAnno.SelectedIndex)
                        End If

                        '-------------------------
                    Case TipoStrutturaDaEnumAStringa(E_TIPO_STRUTTURA.CASSONETTO), TipoStrutturaDaEnumAStringa(E_TIPO_STRUTTURA.PORTA)
                        '-------------------------
                        Grid_strutture(rowIndex, 6).Text = dammiTrasmittanza(Grid_strutture(rowIndex, 1).Text, strSpessore, TipologiaCassonettoADaStringAEnum(strTipologiaA), 0, 0, 0)

                        '-------------------------
                    Case TipoStrutturaDaEnumAStringa(E_TIPO_STRUTTURA.FINESTRA)
                        '-------------------------
                        popolaComboTipologiaStrutturaB(Grid_strutture(rowIndex, 1).Text, 0, strTipologiaB_charList)
                        ' Windows get their subtype-B list with a fixed 0 for subtype A.
                        Grid_strutture(rowIndex, 4).ChoiceList = strTipologiaB_charList

                        ' A window's thickness has no meaning here, so it is locked and shown as
                        ' 0.
                        Grid_strutture(rowIndex, 5).CellType = "Static"
                        Grid_strutture(rowIndex, 5).Text = 0
                        ' For windows, column 3 is decoded as the frame code and column 4 as the
                        ' glass code. Thickness is passed empty, and zone and year as 0, because
                        ' CalcolaUSerramento does not use them.
                        Grid_strutture(rowIndex, 6).Text = dammiTrasmittanza(Grid_strutture(rowIndex, 1).Text, "", TelaioSerramentoDaStringAEnum(strTipologiaA), VetroSerramentoDaStringAEnum(strTipologiaB), 0, 0)
                    ' Bridges only lock thickness to 0. No U is computed, so column 6 keeps its
                    ' previous text.
                    Case TipoStrutturaDaEnumAStringa(E_TIPO_STRUTTURA.PONTE)
                        '-------------------------
                        Grid_strutture(rowIndex, 5).CellType = "Static"
                        Grid_strutture(rowIndex, 5).Text = 0


                End Select

                ' A new subtype A gives column 4 a new list, so the cell is defaulted to the
                ' list's first entry. Edits to columns 4 and 5 leave the user's choice as it is.
                If colIndex = 3 Then
                    If Grid_strutture(rowIndex, 4).ChoiceList.Count > 0 Then
                        Grid_strutture(rowIndex, 4).Text = Grid_strutture(rowIndex, 4).ChoiceList(0)
                    End If
                End If


        End Select


    End Sub


    ''' <summary>
    ''' Returns U as text. The result is held in a Single, so the Double from CalcolaUSerramento is
    ''' narrowed. When no branch matches (an unknown type, or a subtype-A code outside the handled
    ''' cases), K keeps 0 and the result is "0". zonaStruttura and annoStruttura are used only by
    ''' the CTIR15_bis table lookups. The caller writes the returned string straight into the grid.
    ''' </summary>
    Private Function dammiTrasmittanza(ByVal tipo As String, ByVal strSpessore As String, ByVal tipologiaStrutturaA As Byte, ByVal tipologiaStrutturaB As Byte, _
                                       ByVal zonaStruttura As Byte, ByVal annoStruttura As Byte) As String
        '************************
        Dim K As Single = 0
        ' Thickness reaches the CTIR15_bis lookups as a number. For windows the caller passes an
        ' empty string, and the window branch never reads this value.
        Dim spessore As Double = ConvertiNum(strSpessore)

        '***
        Select Case (tipo)
            ' Walls: subtype-A code 0 and code 1 choose between two CTIR15_bis tables, and only
            ' the second one also takes zone and year.
            Case TipoStrutturaDaEnumAStringa(E_TIPO_STRUTTURA.PARETE)
                '***
                Select Case (tipologiaStrutturaA)
                    '***
                    Case 0
                        '***
                        K = CTIR15_bis.GetU_Prospetto2(tipologiaStrutturaB, spessore)
                        '***
                    Case 1
                        '***
                        K = CTIR15_bis.GetU_Prospetto3(tipologiaStrutturaB, zonaStruttura, annoStruttura, spessore)

                End Select


                '-------------------------
            Case TipoStrutturaDaEnumAStringa(E_TIPO_STRUTTURA.PAVIMENTO)
                '-------------------------
                K = CTIR15_bis.GetU_Prospetto4(tipologiaStrutturaB, zonaStruttura, annoStruttura, spessore)

                '-------------------------
            Case TipoStrutturaDaEnumAStringa(E_TIPO_STRUTTURA.SOFFITTO), TipoStrutturaDaEnumAStringa(E_TIPO_STRUTTURA.COPERTURA)
                '-------------------------
                Select Case (tipologiaStrutturaA)
                    ' Ceilings and roofs likewise choose between two tables by subtype-A code 0 or
                    ' 1.
                    Case 0
                        K = CTIR15_bis.GetU_Prospetto5(tipologiaStrutturaB, zonaStruttura, annoStruttura, spessore)
                    Case 1
                        K = CTIR15_bis.GetU_Prospetto6(tipologiaStrutturaB, zonaStruttura, annoStruttura, spessore)
                End Select

                '-------------------------
            Case TipoStrutturaDaEnumAStringa(E_TIPO_STRUTTURA.CASSONETTO), TipoStrutturaDaEnumAStringa(E_TIPO_STRUTTURA.PORTA)
                '-------------------------
                Select Case (tipologiaStrutturaA)
                    ' Roller-shutter boxes and doors get fixed U values by subtype-A code: 0 gives
                    ' 1 and 1 gives 6. Thickness, zone and year are ignored.
                    Case 0
                        K = 1
                    Case 1
                        K = 6
                End Select
                '-------------------------
            Case TipoStrutturaDaEnumAStringa(E_TIPO_STRUTTURA.FINESTRA)
                ' The closure index 0 and no curtains make the resistance step a pass-through, so
                ' the table-interpolated U is returned unchanged.
                K = CalcolaUSerramento(tipologiaStrutturaA, tipologiaStrutturaB, 0, False)

        End Select

        '****
        Return K.ToString

    End Function


    ''' <summary>
    ''' Works out U in two steps. First it maps the frame index to a frame U and the glass index to
    ''' a glass U. Then it does a bilinear interpolation in a 13-column by 30-row table. The frame U
    ''' sets the position along the columns, and the glass U sets the position between two adjacent
    ''' rows. A closure index then adds an extra resistance (1/U plus a constant) unless curtains
    ''' are flagged. Indexes with no matching Case leave their U at 0, which the edge branches below
    ''' then extrapolate.
    ''' </summary>
    Private Function CalcolaUSerramento _
        (indexTelaio As Byte _
        , indexVetro As Byte _
        , ByVal indexChiusura As Byte _
        , conTende As Boolean _
        ) As Double
        ' With On Error Resume Next, any runtime error skips the failing statement and execution
        ' carries on with the values already set. Floating-point division by zero does not raise
        ' an error; it yields Infinity or NaN.
        On Error Resume Next

        Dim Utelaio As Double = 0
        ' indexDelta never changes from 0, so each glass case below always takes its first
        ' sub-value. Glass index 3 has no case, so Uvetro stays 0.
        Dim indexDelta As Integer = 0
        Dim Uvetro As Double = 0
        Dim FraVetro As Double = 0
        Dim Urisultante_tot As Double = 1000

        'Telaio
        Select Case indexTelaio
            ' Frame index 0 gives 2.8, 1 and 2 give 2.2, 3 gives 2.0, 4 gives 7.0 and 5 gives 2.8.
            ' Any other index leaves 0.
            Case 0
                Utelaio = 2.8
            Case 1
                Utelaio = 2.2
            Case 2
                Utelaio = 2.2
            Case 3
                Utelaio = 2.0
            Case 4
                Utelaio = 7.0
            Case 5
                Utelaio = 2.8
        End Select

        ' Glass index 0 gives 5.7, 1 gives 2.8, 2 gives 2.0, 4 gives 1.9 and 5 gives 1.5. FraVetro
        ' is set alongside but is not used later in this function.
        Select Case indexVetro
            Case 0
                Uvetro = 5.7
                FraVetro = 0.85
            Case 1
                Select Case indexDelta
                    Case 0
                        Uvetro = 2.8
                    Case 1
                        Uvetro = 2.7
                    Case 2
                        Uvetro = 2.6
                    Case 3
                        Uvetro = 3.1
                    Case 4
                        Uvetro = 2.6
                End Select
                FraVetro = 0.75
            Case 2
                Select Case indexDelta
                    Case 0
                        Uvetro = 2.0
                    Case 1
                        Uvetro = 1.8
                    Case 2
                        Uvetro = 1.6
                    Case 3
                        Uvetro = 2.4
                    Case 4
                        Uvetro = 1.6
                End Select
                FraVetro = 0.67
            Case 4
                Select Case indexDelta
                    Case 0
                        Uvetro = 1.9
                    Case 1
                        Uvetro = 1.8
                    Case 2
                        Uvetro = 1.6
                    Case 3
                        Uvetro = 2.0
                    Case 4
                        Uvetro = 1.6
                End Select
                FraVetro = 0.7
            Case 5
                Select Case indexDelta
                    Case 0
                        Uvetro = 1.5
                    Case 1
                        Uvetro = 1.3
                    Case 2
                        Uvetro = 1.0
                    Case 3
                        Uvetro = 1.3
                    Case 4
                        Uvetro = 0.8
                End Select
                FraVetro = 0.5
        End Select


        ' These are the 13 column breakpoints, in ascending order. Each y*Telaio row below has one
        ' value per breakpoint, and Utelaio is the value looked up along them.
        Dim proporzioneVetrataMin As Double() = {0.8, 1.0, 1.2, 1.4, 1.6, 1.8, 2.0, 2.2, 2.6, 3.0, 3.4, 3.8, 7.0}

        Dim index_min_prop As Integer
        Dim index_max_prop As Integer

        ' Finds the first pair of neighbouring breakpoints that encloses Utelaio. A value that
        ' sits exactly on an inner breakpoint takes the lower pair. Example: Utelaio 2.8 first
        ' fits between 2.6 (index 8) and 3.0 (index 9), so min=8 and max=9. Utelaio 2.2 is caught
        ' at i=6 (2.0 to 2.2), giving min=6 and max=7.
        If (Utelaio >= proporzioneVetrataMin(0) And Utelaio <= proporzioneVetrataMin(proporzioneVetrataMin.Length - 1)) Then

            For i = 0 To proporzioneVetrataMin.Length - 2
                If Utelaio >= proporzioneVetrataMin(i) And Utelaio <= proporzioneVetrataMin(i + 1) Then
                    index_min_prop = i
                    index_max_prop = i + 1
                    Exit For
                End If
            Next
        Else
            ' Outside the range, the end pair is used, so the formula below extrapolates linearly.
            ' An unmatched frame index (U 0) falls here and uses columns 0 and 1.
            If Utelaio <= proporzioneVetrataMin(0) Then
                index_min_prop = 0
                index_max_prop = 1
            ElseIf Utelaio >= proporzioneVetrataMin(proporzioneVetrataMin.Length - 1) Then
                index_max_prop = proporzioneVetrataMin.Length - 1
                index_min_prop = proporzioneVetrataMin.Length - 2
            End If

        End If

        ' These glass breakpoints run in descending order, from 5.7 down to 0.5, one for each of
        ' the 30 rows that the Select below maps. Because the order is descending, the tests here
        ' use the opposite comparisons from the frame search.
        Dim Uvetro5 As Double() = {5.7, 3.3, 3.2, 3.1, 3.0, 2.9, 2.8, 2.7, 2.6, 2.5, 2.4, 2.3, 2.2, 2.1, 2.0, 1.9, 1.8, 1.7, 1.6, 1.5, 1.4, 1.3, 1.2, 1.1, 1.0, 0.9, 0.8, 0.7, 0.6, 0.5}
        Dim index_min_vetro As Integer
        Dim index_max_vetro As Integer

        ' Example: Uvetro 2.8 first fits at i=5, between 2.9 and 2.8, so min=5 and max=6, not 6
        ' and 7. Uvetro 5.7 fits at i=0, giving rows 0 and 1.
        If (Uvetro <= Uvetro5(0) And Uvetro >= Uvetro5(Uvetro5.Length - 1)) Then

            For i = 0 To Uvetro5.Length - 2
                If Uvetro <= Uvetro5(i) And Uvetro >= Uvetro5(i + 1) Then
                    index_min_vetro = i
                    index_max_vetro = i + 1
                    Exit For
                End If
            Next
        Else
            ' Values above 5.7 extrapolate from the first two rows. Values below 0.5, including
            ' the 0 left by an unmatched glass index, extrapolate from the last two rows.
            If Uvetro >= Uvetro5(0) Then
                index_min_vetro = 0 : index_max_vetro = 1

            ElseIf Uvetro <= Uvetro5(Uvetro5.Length - 1) Then
                index_max_vetro = Uvetro5.Length - 1
                index_min_vetro = Uvetro5.Length - 2
            End If

        End If

        ' Each array is one table row of 13 values, aligned with proporzioneVetrataMin. Row
        ' yNTelaio serves glass breakpoint index 4−N. For example, y4Telaio goes with 5.7,
        ' y0Telaio with 3.0 and y_25Telaio with 0.5.
        Dim y4Telaio As Double() = {4.7, 4.8, 4.8, 4.8, 4.9, 4.9, 5.0, 5.0, 5.1, 5.2, 5.2, 5.3, 6.0}
        Dim y3Telaio As Double() = {3.0, 3.0, 3.0, 3.1, 3.1, 3.2, 3.2, 3.3, 3.4, 3.5, 3.5, 3.6, 4.1}
        Dim y2Telaio As Double() = {2.9, 2.9, 3.0, 3.0, 3.0, 3.1, 3.1, 3.2, 3.3, 3.4, 3.5, 3.5, 4.0}
        Dim y1Telaio As Double() = {2.8, 2.8, 2.9, 2.9, 3.0, 3.0, 3.0, 3.1, 3.2, 3.3, 3.4, 3.5, 3.9}
        Dim y0Telaio As Double() = {2.7, 2.8, 2.8, 2.8, 2.9, 2.9, 3.0, 3.1, 3.1, 3.2, 3.3, 3.4, 3.9}
        Dim y_1Telaio As Double() = {2.6, 2.7, 2.7, 2.8, 2.8, 2.8, 2.9, 3.0, 3.1, 3.1, 3.2, 3.3, 3.8}
        Dim y_2Telaio As Double() = {2.6, 2.6, 2.6, 2.7, 2.7, 2.8, 2.8, 2.9, 3.0, 3.1, 3.1, 3.1, 3.7}
        Dim y_3Telaio As Double() = {2.5, 2.5, 2.6, 2.6, 2.6, 2.7, 2.7, 2.8, 2.9, 3.0, 3.1, 3.1, 3.6}
        Dim y_4Telaio As Double() = {2.4, 2.4, 2.5, 2.5, 2.6, 2.6, 2.6, 2.7, 2.8, 2.9, 3.0, 3.1, 3.5}
        Dim y_5Telaio As Double() = {2.3, 2.4, 2.4, 2.4, 2.5, 2.5, 2.6, 2.7, 2.7, 2.8, 2.9, 3.0, 3.5}
        Dim y_6Telaio As Double() = {2.2, 2.3, 2.3, 2.4, 2.4, 2.4, 2.5, 2.6, 2.6, 2.7, 2.8, 2.9, 3.4}
        Dim y_7Telaio As Double() = {2.2, 2.2, 2.2, 2.3, 2.3, 2.4, 2.4, 2.5, 2.6, 2.7, 2.7, 2.8, 3.3}
        Dim y_8Telaio As Double() = {2.1, 2.1, 2.2, 2.2, 2.2, 2.3, 2.3, 2.4, 2.5, 2.6, 2.7, 2.7, 3.2}
        Dim y_9Telaio As Double() = {2.0, 2.0, 2.1, 2.1, 2.2, 2.2, 2.2, 2.3, 2.4, 2.5, 2.6, 2.7, 3.1}
        Dim y_10Telaio As Double() = {2.0, 2.0, 2.1, 2.1, 2.1, 2.2, 2.2, 2.3, 2.4, 2.5, 2.6, 2.7, 3.1}
        Dim y_11Telaio As Double() = {1.9, 1.9, 2.0, 2.0, 2.1, 2.1, 2.1, 2.3, 2.3, 2.4, 2.5, 2.6, 3.1}
        Dim y_12Telaio As Double() = {1.8, 1.9, 1.9, 1.9, 2.0, 2.0, 2.1, 2.2, 2.3, 2.3, 2.4, 2.5, 3.0}
        Dim y_13Telaio As Double() = {1.7, 1.8, 1.8, 1.9, 1.9, 1.9, 2.0, 2.1, 2.2, 2.3, 2.3, 2.4, 2.9}
        Dim y_14Telaio As Double() = {1.7, 1.7, 1.7, 1.8, 1.8, 1.9, 1.9, 2.0, 2.1, 2.2, 2.3, 2.3, 2.8}
        Dim y_15Telaio As Double() = {1.6, 1.6, 1.7, 1.7, 1.7, 1.8, 1.8, 1.9, 2.0, 2.1, 2.2, 2.3, 2.7}
        Dim y_16Telaio As Double() = {1.5, 1.5, 1.6, 1.6, 1.7, 1.7, 1.7, 1.9, 1.9, 2.0, 2.1, 2.2, 2.7}
        Dim y_17Telaio As Double() = {1.4, 1.5, 1.5, 1.5, 1.6, 1.6, 1.7, 1.8, 1.9, 1.9, 2.0, 2.1, 2.6}
        Dim y_18Telaio As Double() = {1.3, 1.4, 1.4, 1.5, 1.5, 1.5, 1.6, 1.7, 1.8, 1.9, 1.9, 2.0, 2.5}
        Dim y_19Telaio As Double() = {1.3, 1.3, 1.3, 1.4, 1.4, 1.5, 1.5, 1.6, 1.7, 1.8, 1.9, 1.9, 2.4}
        Dim y_20Telaio As Double() = {1.2, 1.2, 1.3, 1.3, 1.3, 1.4, 1.4, 1.5, 1.6, 1.7, 1.8, 1.9, 2.3}
        Dim y_21Telaio As Double() = {1.1, 1.1, 1.2, 1.2, 1.3, 1.3, 1.3, 1.5, 1.5, 1.6, 1.7, 1.8, 2.3}
        Dim y_22Telaio As Double() = {1.0, 1.1, 1.1, 1.1, 1.2, 1.2, 1.3, 1.4, 1.5, 1.5, 1.6, 1.7, 2.2}
        Dim y_23Telaio As Double() = {0.9, 1.0, 1.0, 1.1, 1.1, 1.1, 1.2, 1.3, 1.4, 1.5, 1.5, 1.6, 2.1}
        Dim y_24Telaio As Double() = {0.9, 0.9, 0.9, 1.0, 1.0, 1.1, 1.1, 1.2, 1.3, 1.4, 1.5, 1.5, 2.0}
        Dim y_25Telaio As Double() = {0.8, 0.8, 0.9, 0.9, 0.9, 1.0, 1.0, 1.2, 1.2, 1.3, 1.4, 1.5, 1.9}


        ' Each buffer holds 13 elements (indices 0 to 12). It receives a copy of the row for the
        ' lower or upper glass breakpoint.
        Dim y_arr_min_telaio(12) As Double
        Dim y_arr_max_telaio(12) As Double

        ' The row for glass breakpoint index_min_vetro goes into the min buffer, and the row for
        ' the next breakpoint goes into the max buffer. Example: index 5 (2.9) copies y_1Telaio,
        ' and its neighbour index 6 (2.8) copies y_2Telaio.
        Select Case index_min_vetro
            Case 0
                Array.Copy(y4Telaio, y_arr_min_telaio, 13)
                Array.Copy(y3Telaio, y_arr_max_telaio, 13)
            Case 1
                Array.Copy(y3Telaio, y_arr_min_telaio, 13)
                Array.Copy(y2Telaio, y_arr_max_telaio, 13)
            Case 2
                Array.Copy(y2Telaio, y_arr_min_telaio, 13)
                Array.Copy(y1Telaio, y_arr_max_telaio, 13)
            Case 3
                Array.Copy(y1Telaio, y_arr_min_telaio, 13)
                Array.Copy(y0Telaio, y_arr_max_telaio, 13)
            Case 4
                Array.Copy(y0Telaio, y_arr_min_telaio, 13)
                Array.Copy(y_1Telaio, y_arr_max_telaio, 13)
            Case 5
                Array.Copy(y_1Telaio, y_arr_min_telaio, 13)
                Array.Copy(y_2Telaio, y_arr_max_telaio, 13)
            Case 6
                Array.Copy(y_2Telaio, y_arr_min_telaio, 13)
                Array.Copy(y_3Telaio, y_arr_max_telaio, 13)
            Case 7
                Array.Copy(y_3Telaio, y_arr_min_telaio, 13)
                Array.Copy(y_4Telaio, y_arr_max_telaio, 13)
            Case 8
                Array.Copy(y_4Telaio, y_arr_min_telaio, 13)
                Array.Copy(y_5Telaio, y_arr_max_telaio, 13)
            Case 9
                Array.Copy(y_5Telaio, y_arr_min_telaio, 13)
                Array.Copy(y_6Telaio, y_arr_max_telaio, 13)
            Case 10
                Array.Copy(y_6Telaio, y_arr_min_telaio, 13)
                Array.Copy(y_7Telaio, y_arr_max_telaio, 13)
            Case 11
                Array.Copy(y_7Telaio, y_arr_min_telaio, 13)
                Array.Copy(y_8Telaio, y_arr_max_telaio, 13)
            Case 12
                Array.Copy(y_8Telaio, y_arr_min_telaio, 13)
                Array.Copy(y_9Telaio, y_arr_max_telaio, 13)
            Case 13
                Array.Copy(y_9Telaio, y_arr_min_telaio, 13)
                Array.Copy(y_10Telaio, y_arr_max_telaio, 13)
            Case 14
                Array.Copy(y_10Telaio, y_arr_min_telaio, 13)
                Array.Copy(y_11Telaio, y_arr_max_telaio, 13)
            Case 15
                Array.Copy(y_11Telaio, y_arr_min_telaio, 13)
                Array.Copy(y_12Telaio, y_arr_max_telaio, 13)
            Case 16
                Array.Copy(y_12Telaio, y_arr_min_telaio, 13)
                Array.Copy(y_13Telaio, y_arr_max_telaio, 13)
            Case 17
                Array.Copy(y_13Telaio, y_arr_min_telaio, 13)
                Array.Copy(y_14Telaio, y_arr_max_telaio, 13)
            Case 18
                Array.Copy(y_14Telaio, y_arr_min_telaio, 13)
                Array.Copy(y_15Telaio, y_arr_max_telaio, 13)
            Case 19
                Array.Copy(y_15Telaio, y_arr_min_telaio, 13)
                Array.Copy(y_16Telaio, y_arr_max_telaio, 13)
            Case 20
                Array.Copy(y_16Telaio, y_arr_min_telaio, 13)
                Array.Copy(y_17Telaio, y_arr_max_telaio, 13)
            Case 21
                Array.Copy(y_17Telaio, y_arr_min_telaio, 13)
                Array.Copy(y_18Telaio, y_arr_max_telaio, 13)
            Case 22
                Array.Copy(y_18Telaio, y_arr_min_telaio, 13)
                Array.Copy(y_19Telaio, y_arr_max_telaio, 13)
            Case 23
                Array.Copy(y_19Telaio, y_arr_min_telaio, 13)
                Array.Copy(y_20Telaio, y_arr_max_telaio, 13)
            Case 24
                Array.Copy(y_20Telaio, y_arr_min_telaio, 13)
                Array.Copy(y_21Telaio, y_arr_max_telaio, 13)
            Case 25
                Array.Copy(y_21Telaio, y_arr_min_telaio, 13)
                Array.Copy(y_22Telaio, y_arr_max_telaio, 13)
            Case 26
                Array.Copy(y_22Telaio, y_arr_min_telaio, 13)
                Array.Copy(y_23Telaio, y_arr_max_telaio, 13)
            Case 27
                Array.Copy(y_23Telaio, y_arr_min_telaio, 13)
                Array.Copy(y_24Telaio, y_arr_max_telaio, 13)
            Case 28
                Array.Copy(y_24Telaio, y_arr_min_telaio, 13)
                Array.Copy(y_25Telaio, y_arr_max_telaio, 13)
            Case 29
                Array.Copy(y_25Telaio, y_arr_min_telaio, 13)
                Array.Copy(y3Telaio, y_arr_max_telaio, 13)
        End Select

        ' Linear interpolation along the frame axis within each of the two rows. Example: frame 0
        ' (2.8, columns 8 and 9) with glass 0 uses y4Telaio 5.1 and 5.2, so 5.1 + 0.2×0.1/0.4 =
        ' 5.15. The same step on y3Telaio (3.4 and 3.5) gives 3.45.
        Dim U_cat4_pf_min As Double = y_arr_min_telaio(index_min_prop) + _
                            (Utelaio - proporzioneVetrataMin(index_min_prop)) * _
                            (y_arr_min_telaio(index_max_prop) - y_arr_min_telaio(index_min_prop)) / _
                            (proporzioneVetrataMin(index_max_prop) - proporzioneVetrataMin(index_min_prop))

        Dim U_cat4_pf_max As Double = y_arr_max_telaio(index_min_prop) + _
            (Utelaio - proporzioneVetrataMin(index_min_prop)) * _
            (y_arr_max_telaio(index_max_prop) - y_arr_max_telaio(index_min_prop)) / _
            (proporzioneVetrataMin(index_max_prop) - proporzioneVetrataMin(index_min_prop))


        ' Interpolates between the two row results along the glass axis. Continuing the example,
        ' Uvetro 5.7 equals Uvetro5(0), so U = 5.15. For frame 1 with glass 1, the row results are
        ' 3.0 and 2.9, and 3.0 + (2.8−2.9)(2.9−3.0)/(2.8−2.9) = 2.9.
        Dim U As Double = U_cat4_pf_min + (Uvetro - Uvetro5(index_min_vetro)) * (U_cat4_pf_max - U_cat4_pf_min) / (Uvetro5(index_max_vetro) - Uvetro5(index_min_vetro))

        Dim Uplus As Double
        'CASO NO tenda 
        If conTende = False Then
            ' The closure index adds a fixed resistance to 1/U before the reciprocal is taken.
            ' Example: U 2.9 with index 1 gives 0.01 + 0.3448 = 0.3548, so the result is about
            ' 2.82. Indexes above 4 leave Uplus at 0.
            Select Case indexChiusura

                Case 0 'monovetro
                    Uplus = 1 / U
                Case 1 'vetro semplice
                    Uplus = 0.01 + 1 / U
                Case 2 'singolo vetro con vetro+vetro rigido
                    Uplus = 0.1 + 1 / U
                Case 3 'doppio vetro con vetro+vetro rigido
                    Uplus = 0.15 + 1 / U
                Case 4 'doppio vetro+ vetro rigido
                    Uplus = 0.2 + 1 / U


            End Select
        Else


            ' With curtains the closure index is ignored and U comes back unchanged.
            Uplus = 1 / (U)
        End If

        ' When Uplus is 0, the reciprocal is infinite and is reported as 0.
        Urisultante_tot = 1 / (Uplus)
        If Double.IsInfinity(Urisultante_tot) Then Urisultante_tot = 0
        Return Urisultante_tot

    End Function


    ''' <summary>
    ''' Adds the step to the grid's current zoom and keeps the result within 0–200. For example, 190
    ''' + 20 gives 200 and 10 − 30 gives 0. The value is shown in txtZoom and then applied as text.
    ''' </summary>
    Private Sub gridZoom(ByVal valore As Integer)

        Dim currZoom As Integer = zoom.GetCurrentZoomSize(gridDispersioni)
        currZoom += valore

        If (currZoom < 0) Then currZoom = 0
        If (currZoom > 200) Then currZoom = 200

        txtZoom.Text = currZoom.ToString

        '***
        zoom.zoomGrid(currZoom.ToString)

    End Sub

    ''' <summary>
    ''' The summary table is read before Registra runs, so the save uses the grid's current
    ''' contents. After that the form returns OK and closes.
    ''' </summary>
    Private Sub Wizard1_FinishButtonClick(sender As Object, e As CancelEventArgs) Handles Wizard1.FinishButtonClick
        '***
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

        '** leggi tabelle
        leggiDatiDaTabellaRiepilogoStrutture()

        '*** salva file
        Registra()

        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Closes without reading or saving anything and returns Cancel.
    ''' </summary>
    Private Sub Wizard1_CancelButtonClick(sender As Object, e As EventArgs) Handles Wizard1.CancelButtonClick
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub


#Region "HELP"
    ''' <summary>
    ''' All three wizard pages open the same PDF, named after the assembly, in the program's help
    ''' folder. On Error Resume Next means a missing file or a failed launch is ignored without any
    ''' message.
    ''' </summary>
    Private Sub WizardPage3_HelpButtonClick(sender As Object, e As CancelEventArgs) Handles WizardPage1.HelpButtonClick, WizardPage3.HelpButtonClick, WizardPage2.HelpButtonClick
        'apri help
        On Error Resume Next
        Dim sRet As String = System.IO.Path.Combine(Strumenti.Programma.Folder_Help, My.Application.Info.AssemblyName & ".pdf")

        Process.Start(sRet)
    End Sub

#End Region

End Class

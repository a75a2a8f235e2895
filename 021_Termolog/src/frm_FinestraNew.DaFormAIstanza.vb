' Copies window data between the form's controls and istanzaFinestra, which holds two parallel
' sets (primo and secondo) of geometry, glass, frame and solar coefficient values. The mostraDati_
' methods load one set into the controls, keep mantieniValori True while they do so, and record
' the set shown in primoSecondo. The DaFormAIstanza_ functions build fresh values from the
' controls, and the aggiornaIstanza_ methods store them in whichever set primoSecondo names. Blank
' numeric fields are kept as 0, or as -1 for psiG, Ug, Uf and g_gl_n, and -1 is shown again as an
' empty box. Option Compare Text makes every string comparison here case-insensitive, including
' the material GUID matching.
Option Compare Text


Partial Public Class frm_FinestraNew
    Inherits RensaTra.LogicalForm


#Region "Da form a istanza"

    ''' <summary>
    ''' Builds a new GEOMETRIA from the geometry controls. With forza True and a non-rectangular
    ''' type other than SCORREVOLE_TRIPLO, height and width are replaced by the bounding rectangle
    ''' from Geometria_GetIngombro, and that size is also written into txtAltezza and txtLarghezza.
    ''' Under On Error Resume Next, text that CDbl cannot convert skips only that assignment, and
    ''' the field keeps the value it had in the New instance.
    ''' </summary>
    Private Function DaFormAIstanza_GEOMETRIA(forza As Boolean) As TERMOLOG.Archivi.Elementi.Finestra.GEOMETRIA

        ' *************************************************
        '   MEMORIZZA DATI IMPOSTATI 01/08/2011
        ' *************************************************
        On Error Resume Next
        Dim temp_geometria As New TERMOLOG.Archivi.Elementi.Finestra.GEOMETRIA


        'PARAMETRI IN INGRESSO
        If txtAltezza.Text <> "" Then
            temp_geometria.Altezza = CDbl(txtAltezza.Text)
        Else
            temp_geometria.Altezza = 0
        End If
        If txtLarghezza.Text <> "" Then
            temp_geometria.Larghezza = CDbl(txtLarghezza.Text)
        Else
            temp_geometria.Larghezza = 0
        End If
        If cmbNDivOrizz.Text <> "" Then
            temp_geometria.NDivOrizz = CDbl(cmbNDivOrizz.Text)
        Else
            temp_geometria.NDivOrizz = 0
        End If
        If cmbNDivVert.Text <> "" Then
            temp_geometria.NDivVert = CDbl(cmbNDivVert.Text)
        Else
            temp_geometria.NDivVert = 0
        End If
        If txtSpessDivOrizz.Text <> "" Then
            temp_geometria.SpessDivOrizz = CDbl(txtSpessDivOrizz.Text)
        Else
            temp_geometria.SpessDivOrizz = 0
        End If
        If txtSpessDivVert.Text <> "" Then
            temp_geometria.SpessDivVert = CDbl(txtSpessDivVert.Text)
        Else
            temp_geometria.SpessDivVert = 0
        End If
        If txtSpessInf.Text <> "" Then
            temp_geometria.SpessInf = CDbl(txtSpessInf.Text)
        Else
            temp_geometria.SpessInf = 0
        End If
        If txtSpessLatDestro.Text <> "" Then
            temp_geometria.SpessLatDestro = CDbl(txtSpessLatDestro.Text)
        Else
            temp_geometria.SpessLatDestro = 0
        End If
        If txtSpessLatSinistro.Text <> "" Then
            temp_geometria.SpessLatSinistro = CDbl(txtSpessLatSinistro.Text)
        Else
            temp_geometria.SpessLatSinistro = 0
        End If
        If txtSpessSup.Text <> "" Then
            temp_geometria.SpessSup = CDbl(txtSpessSup.Text)
        Else
            temp_geometria.SpessSup = 0
        End If
        If txtProfonditaTelaio.Text <> "" Then
            temp_geometria.profondita_telaio = CDbl(txtProfonditaTelaio.Text)
        Else
            temp_geometria.profondita_telaio = 0
        End If
        If txtAreaVetro.Text <> "" Then
            ' Glass area, frame area and glazing perimeter go through CSng, so they keep only
            ' single precision.
            temp_geometria.Ag = CSng(txtAreaVetro.Text)
        Else
            temp_geometria.Ag = 0
        End If
        If txtAreaTelaio.Text <> "" Then
            temp_geometria.Af = CSng(txtAreaTelaio.Text)
        Else
            temp_geometria.Af = 0
        End If
        If txtLunghSupVetrata.Text <> "" Then
            temp_geometria.lg = CSng(txtLunghSupVetrata.Text)
        Else
            temp_geometria.lg = 0
        End If
        ' SelectedIndex is stored directly and compared with E_TIPO_FINESTRA values below, so the
        ' item order in cmbTipoGeometria must follow that enumeration.
        temp_geometria.Tipo = cmbTipoGeometria.SelectedIndex

        temp_geometria.SopraLuce = chkSopraluce.Checked


        ' IIf evaluates both branches, so CDbl still runs on empty or non-numeric text. The error
        ' then skips the whole statement, and Altezza2 keeps its prior value rather than taking 0.
        temp_geometria.Altezza2 = IIf(IsNumeric(txtAltezza2.Text), CDbl(txtAltezza2.Text), 0)
        temp_geometria.Larghezza2 = IIf(IsNumeric(txtLarghezza2.Text), CDbl(txtLarghezza2.Text), 0)
        ' Value is the up-down control's Decimal, converted on assignment.
        temp_geometria.numLati = txtNumLati.Value

        ' Only non-rectangular shapes can have their overall size recomputed; rectangular input is
        ' kept as typed.
        If temp_geometria.Tipo <> TERMOLOG.Archivi.Elementi.Finestra.E_TIPO_FINESTRA.E_RETTANGOLARE Then

            ' Triple sliding windows keep their typed size even with forza True, and without forza
            ' no shape is resized.
            If temp_geometria.Tipo <> TERMOLOG.Archivi.Elementi.Finestra.E_TIPO_FINESTRA.SCORREVOLE_TRIPLO And forza = True Then

                If temp_geometria.Tipo = TERMOLOG.Archivi.Elementi.Finestra.E_TIPO_FINESTRA.SCORREVOLE_DOPPIO Then

                    ' For double sliding windows, the bounding size is applied only when Altezza
                    ' is at least Altezza2; if Altezza2 is larger, the typed values stay.
                    If temp_geometria.Altezza >= temp_geometria.Altezza2 Then

                        'UNICA 
                        Dim tempR As RectangleF = TERMOLOG.Archivi.Elementi.Finestra.Geometria_GetIngombro(temp_geometria)
                        ' A zero dimension from the bounding rectangle leaves that text box
                        ' unchanged, so the typed size survives for a shape that yields 0.
                        If tempR.Height <> 0 Then txtAltezza.Text = tempR.Height
                        If tempR.Width <> 0 Then txtLarghezza.Text = tempR.Width

                        ' The size is read back from the text boxes rather than from tempR, so the
                        ' stored value always matches the text the form now shows.
                        If txtAltezza.Text <> "" Then
                            temp_geometria.Altezza = CDbl(txtAltezza.Text)
                        Else
                            temp_geometria.Altezza = 0
                        End If
                        If txtLarghezza.Text <> "" Then
                            temp_geometria.Larghezza = CDbl(txtLarghezza.Text)
                        Else
                            temp_geometria.Larghezza = 0
                        End If
                    End If

                Else

                    'UNICA 
                    Dim tempR As RectangleF = TERMOLOG.Archivi.Elementi.Finestra.Geometria_GetIngombro(temp_geometria)
                    ' Same write-back and re-read as in the double sliding case, applied to every
                    ' remaining non-rectangular type.
                    If tempR.Height <> 0 Then
                        txtAltezza.Text = tempR.Height
                    End If
                    If tempR.Width <> 0 Then
                        txtLarghezza.Text = tempR.Width
                    End If

                    If txtAltezza.Text <> "" Then
                        temp_geometria.Altezza = CDbl(txtAltezza.Text)
                    Else
                        temp_geometria.Altezza = 0
                    End If
                    If txtLarghezza.Text <> "" Then
                        temp_geometria.Larghezza = CDbl(txtLarghezza.Text)
                    Else
                        temp_geometria.Larghezza = 0
                    End If

                End If
            Else
                ' PER ORA NON FACCIO NULLA
            End If
        End If


        ' The fields from here on are read for every shape type, after any resize above.
        temp_geometria.Sottoluce = chkSottoluce.Checked

        If IsNumeric(txtAltezzaSopraluce.Text) Then
            temp_geometria.AltezzaSopraluce = CDbl(txtAltezzaSopraluce.Text)
        Else
            temp_geometria.AltezzaSopraluce = 0
        End If

        If IsNumeric(txtAltezzaSottoluce.Text) Then
            temp_geometria.AltezzaSottoluce = CDbl(txtAltezzaSottoluce.Text)
        Else
            temp_geometria.AltezzaSottoluce = 0
        End If

        temp_geometria.formaSopraluce = cmbFormaSopraluce.SelectedIndex
        temp_geometria.SopraluceOpaco = chkSopraluceOpaco.Checked
        temp_geometria.SottoluceOpaco = chkSottoluceOpaco.Checked

        If IsNumeric(txtLambdaSopraluce.Text) Then
            temp_geometria.LambdaSopraluce = CDbl(txtLambdaSopraluce.Text)
        Else
            temp_geometria.LambdaSopraluce = 0
        End If

        If IsNumeric(txtLambdaSottoluce.Text) Then
            temp_geometria.LambdaSottoluce = CDbl(txtLambdaSottoluce.Text)
        Else
            temp_geometria.LambdaSottoluce = 0
        End If
        ' Without a selection, the material GUID is not assigned and keeps the value the New
        ' instance starts with.
        If cmbMaterialeSopra.SelectedIndex <> -1 Then
            ' Tag2 of the selected comboboxCustomItem is the GUID text that mostraDati_GEOMETRIA
            ' later matches to reselect the item.
            temp_geometria.guidMaterialeSopra = DirectCast(cmbMaterialeSopra.SelectedItem, comboboxCustomItem).Tag2
        End If
        If cmbMaterialeSotto.SelectedIndex <> -1 Then
            temp_geometria.guidMaterialeSotto = DirectCast(cmbMaterialeSotto.SelectedItem, comboboxCustomItem).Tag2
        End If
        If IsNumeric(txtSpessoreSopraluce.Text) Then
            ' The instance stores one hundredth of the typed thickness: 5 becomes 0.05, and
            ' mostraDati_GEOMETRIA multiplies by 100 again for display.
            temp_geometria.SpessoreSopraluce = CDbl(txtSpessoreSopraluce.Text) / 100
        Else
            temp_geometria.SpessoreSopraluce = 0
        End If

        If IsNumeric(txtSpessoreSottoluce.Text) Then
            temp_geometria.SpessoreSottoluce = CDbl(txtSpessoreSottoluce.Text) / 100
        Else
            temp_geometria.SpessoreSottoluce = 0
        End If

        ' The complex pane layout applies only to rectangular windows; a checked box on any other
        ' type still gives complessa False.
        temp_geometria.complessa = (chkFinestraComplessa.Checked And temp_geometria.Tipo = TERMOLOG.Archivi.Elementi.Finestra.E_TIPO_FINESTRA.E_RETTANGOLARE)

        ' AZZERO LISTE
        temp_geometria.complessa_hRiquadri.Clear()
        temp_geometria.complessa_lRiquadri.Clear()

        ' Because both lists were emptied first, a non-complex geometry leaves with empty lists
        ' and a complex one with exactly the grids' current cells.
        If temp_geometria.complessa Then
            ' Cells are read from row 1, columns 1 to ColCount, one entry per column; the cell
            ' text is added as it stands, with no numeric check.
            For i As Integer = 1 To pGrigliaPanesAltezze.ColCount

                temp_geometria.complessa_hRiquadri.Add(pGrigliaPanesAltezze(1, i).Text)

            Next
            For i As Integer = 1 To pGrigliaPanesLarghezze.ColCount
                temp_geometria.complessa_lRiquadri.Add(pGrigliaPanesLarghezze(1, i).Text)

            Next

        End If

        'ISTANZA DI OUTPUT
        Return temp_geometria

    End Function

    ''' <summary>
    ''' Reads the glass panel into a VETRO: the three combo selections as indexes (-1 when nothing
    ''' is chosen), the opaque name as plain text, and psiG and Ug set to -1 when their controls
    ''' hold no value.
    ''' </summary>
    Private Function DaFormAIstanza_VETRO() As TERMOLOG.Archivi.Elementi.Finestra.VETRO

        ' *************************************************
        '   MEMORIZZA DATI IMPOSTATI 01/08/2011
        ' *************************************************
        On Error Resume Next
        Dim temp_vetro As TERMOLOG.Archivi.Elementi.Finestra.VETRO


        temp_vetro.indexProprieta = cmbProprieta_Vetro.SelectedIndex
        temp_vetro.indexMaterialeTelaio = cmbMaterialeTelaio_Vetro.SelectedIndex
        temp_vetro.indexDistanziatore = cmbDistanziatore_Vetro.SelectedIndex
        If txtPsi_g.Value IsNot Nothing Then
            temp_vetro.psiG = txtPsi_g.Value
        Else
            temp_vetro.psiG = -1
        End If
        temp_vetro.NomeOpaca_Vetro = cmbNomeOpaca_Vetro.Text
        If txtUg.Value IsNot Nothing Then
            temp_vetro.Ug = txtUg.Value
        Else
            temp_vetro.Ug = -1
        End If

        Return temp_vetro
    End Function


    ''' <summary>
    ''' Reads the solar coefficient panel; a blank g value becomes -1, which
    ''' mostraDati_COEFF_TRASM_SOLARE turns back into an empty box.
    ''' </summary>
    Private Function DaFormAIstanza_COEFF_TRASM_SOLARE() As TERMOLOG.Archivi.Elementi.Finestra.COEFF_TRASM_SOLARE

        ' *************************************************
        '   MEMORIZZA DATI IMPOSTATI 01/08/2011
        ' *************************************************
        On Error Resume Next
        Dim temp_coeff As TERMOLOG.Archivi.Elementi.Finestra.COEFF_TRASM_SOLARE

        temp_coeff.indexTipoVetro = cmbTipoVetro_Coeff_Trasm_Solare.SelectedIndex
        If txtg_gl_n.Text <> "" Then
            temp_coeff.g_gl_n = CDbl(txtg_gl_n.Text)
        Else
            temp_coeff.g_gl_n = -1
        End If


        Return temp_coeff
    End Function

    ''' <summary>
    ''' Loads the primo or secondo solar coefficient set into the panel. mantieniValori stays True
    ''' during the assignments, and primoSecondo is set only at the end, so
    ''' aggiornaIstanza_COEFF_TRASM_SOLARE afterwards writes back to the set shown here.
    ''' </summary>
    Private Sub mostraDati_COEFF_TRASM_SOLARE(primo As Boolean)
        ' ************************************************
        '   MOSTRA DATI IMPOSTATI               31/08/2011
        ' ************************************************

        On Error Resume Next

        mantieniValori = True
        Dim temp_coeffTrasmSolare As TERMOLOG.Archivi.Elementi.Finestra.COEFF_TRASM_SOLARE
        If primo Then
            temp_coeffTrasmSolare = istanzaFinestra.primoCoeffTrasmSolare
        Else
            temp_coeffTrasmSolare = istanzaFinestra.secondoCoeffTrasmSolare
        End If

        cmbTipoVetro_Coeff_Trasm_Solare.SelectedIndex = temp_coeffTrasmSolare.indexTipoVetro

        If temp_coeffTrasmSolare.g_gl_n <> -1 Then
            ' Shown with three decimals, e.g. 0.6 appears as 0.600.
            txtg_gl_n.Text = Format(temp_coeffTrasmSolare.g_gl_n, "#,##0.000")
        Else
            txtg_gl_n.Text = ""
        End If


        primoSecondo = primo
        mantieniValori = False
    End Sub

    ''' <summary>
    ''' Reads the frame panel into a TELAIO. cmbTelaio_UNI index 0 gives UNI_10077 True, and any
    ''' other index, including -1, gives False; mostraDati_VETRO_TELAIO selects 0 or 1 accordingly.
    ''' </summary>
    Private Function DaFormAIstanza_TELAIO() As TERMOLOG.Archivi.Elementi.Finestra.TELAIO

        ' *************************************************
        '   MEMORIZZA DATI IMPOSTATI 01/08/2011
        ' *************************************************
        On Error Resume Next
        Dim temp_telaio As TERMOLOG.Archivi.Elementi.Finestra.TELAIO

        ' While mantieniValori is True, as during a mostraDati_ load, no control is read and the
        ' local is returned with its default fields.
        If mantieniValori Then Return temp_telaio


        temp_telaio.UNI_10077 = (cmbTelaio_UNI.SelectedIndex = 0)
        temp_telaio.indexMateriale = cmbMaterialeTelaio_Telaio.SelectedIndex
        temp_telaio.indexTipo = cmbTipo_Telaio.SelectedIndex


        If cmbSpessore_Telaio.Text <> "" Then

            ' GESTIONE SPESSORE TELAIO PER ESTERNINE  22 marzo 2018
            If temp_telaio.UNI_10077 = False And temp_telaio.indexMateriale = 3 Then
                ' For non-UNI frames with material index 3, only the part of the combo text before
                ' the first dash is converted, so an item whose text starts "30-" stores 30.
                temp_telaio.Spessore = cmbSpessore_Telaio.Text.Split("-")(0)
            Else
                temp_telaio.Spessore = cmbSpessore_Telaio.Text
            End If

        Else
            temp_telaio.Spessore = 0
        End If

        ' -1 marks an empty Uf box, matching the check in mostraDati_VETRO_TELAIO.
        If txtUf.Value IsNot Nothing Then
            temp_telaio.Uf = txtUf.Value
        Else
            temp_telaio.Uf = -1
        End If

        Return temp_telaio

    End Function


#End Region

#Region "Da istanza a form"


    ''' <summary>
    ''' Loads the primo or secondo geometry into the controls, the reverse of
    ''' DaFormAIstanza_GEOMETRIA. Under On Error Resume Next, any assignment a control rejects is
    ''' skipped and loading continues with the next field.
    ''' </summary>
    Private Sub mostraDati_GEOMETRIA(primo As Boolean)
        ' ************************************************
        '   MOSTRA DATI IMPOSTATI               31/08/2011
        ' ************************************************

        On Error Resume Next

        mantieniValori = True
        ' geometria vano
        Dim temp_geometria As TERMOLOG.Archivi.Elementi.Finestra.GEOMETRIA
        If primo Then
            temp_geometria = istanzaFinestra.primoGeometria
        Else
            temp_geometria = istanzaFinestra.secondoGeometria
        End If

        txtAltezza.Text = temp_geometria.Altezza
        txtLarghezza.Text = temp_geometria.Larghezza

        cmbNDivOrizz.Text = temp_geometria.NDivOrizz
        cmbNDivVert.Text = temp_geometria.NDivVert
        txtSpessDivOrizz.Text = temp_geometria.SpessDivOrizz
        txtSpessDivVert.Text = temp_geometria.SpessDivVert
        txtSpessInf.Text = temp_geometria.SpessInf
        txtSpessLatDestro.Text = temp_geometria.SpessLatDestro
        txtSpessLatSinistro.Text = temp_geometria.SpessLatSinistro
        txtSpessSup.Text = temp_geometria.SpessSup
        ' Areas and perimeter use two decimals. txtAreaTotale shows Ag + Af for display only,
        ' since DaFormAIstanza_GEOMETRIA never reads it.
        txtAreaVetro.Text = Format(temp_geometria.Ag, "#,##0.00")
        txtAreaTelaio.Text = Format(temp_geometria.Af, "#,##0.00")
        txtLunghSupVetrata.Text = Format(temp_geometria.lg, "#,##0.00")
        ' 25 giugno 2020
        txtAreaTotale.Text = Format(temp_geometria.Ag + temp_geometria.Af, "#,##0.00")
        txtProfonditaTelaio.Text = Format(temp_geometria.profondita_telaio, "#,##0.00")

        ' Tag holds "A" only for the span of these programmatic type and side-count changes and is
        ' reset to empty right after.
        cmbTipoGeometria.Tag = "A"
        cmbTipoGeometria.SelectedIndex = temp_geometria.Tipo
        ' A numLati below the control's Minimum would make the Value assignment throw, so that
        ' assignment is skipped and the control keeps its current value.
        If temp_geometria.numLati >= txtNumLati.Minimum Then
            txtNumLati.Value = temp_geometria.numLati
        End If
        cmbTipoGeometria.Tag = ""


        txtAltezza2.Text = temp_geometria.Altezza2.ToString
        txtLarghezza2.Text = temp_geometria.Larghezza2.ToString

        Geometria_NascondiControlli()

        chkSopraluce.Checked = temp_geometria.SopraLuce
        chkSottoluce.Checked = temp_geometria.Sottoluce
        cmbFormaSopraluce.SelectedIndex = temp_geometria.formaSopraluce
        chkSopraluceOpaco.Checked = temp_geometria.SopraluceOpaco
        chkSottoluceOpaco.Checked = temp_geometria.SottoluceOpaco

        txtAltezzaSopraluce.Text = temp_geometria.AltezzaSopraluce
        txtAltezzaSottoluce.Text = temp_geometria.AltezzaSottoluce

        ' The material combo is reselected by matching each item's Tag2 with the stored GUID. With
        ' a blank GUID or no match, the combo keeps whatever selection it already had.
        If temp_geometria.guidMaterialeSopra.Trim <> "" Then
            For i As Integer = 0 To cmbMaterialeSopra.Items.Count - 1
                If DirectCast(cmbMaterialeSopra.Items(i), comboboxCustomItem).Tag2 = temp_geometria.guidMaterialeSopra Then
                    cmbMaterialeSopra.SelectedIndex = i
                    Exit For
                End If
            Next

        End If
        If temp_geometria.guidMaterialeSotto.Trim <> "" Then
            For i As Integer = 0 To cmbMaterialeSotto.Items.Count - 1
                If DirectCast(cmbMaterialeSotto.Items(i), comboboxCustomItem).Tag2 = temp_geometria.guidMaterialeSotto Then
                    cmbMaterialeSotto.SelectedIndex = i
                    Exit For
                End If
            Next
        End If

        txtLambdaSopraluce.Text = Format(temp_geometria.LambdaSopraluce, "#,##0.00")
        txtLambdaSottoluce.Text = Format(temp_geometria.LambdaSottoluce, "#,##0.00")

        ' Multiplied back by 100, so a stored 0.05 shows as 5.
        txtSpessoreSopraluce.Text = temp_geometria.SpessoreSopraluce * 100
        txtSpessoreSottoluce.Text = temp_geometria.SpessoreSottoluce * 100

        ' Recording the shown set last means aggiornaIstanza_GEOMETRIA afterwards writes to the
        ' same primo or secondo geometry.
        primoSecondo = primo
        mantieniValori = False
    End Sub


    ''' <summary>
    ''' Loads the primo or secondo glass and frame sets into their panels, showing -1 values as
    ''' empty boxes.
    ''' </summary>
    Private Sub mostraDati_VETRO_TELAIO(primo As Boolean)
        ' ************************************************
        '   MOSTRA DATI IMPOSTATI               31/08/2011
        ' ************************************************

        On Error Resume Next

        mantieniValori = True
        ' vetro
        Dim temp_vetro As TERMOLOG.Archivi.Elementi.Finestra.VETRO
        If primo Then
            temp_vetro = istanzaFinestra.primoVetro
        Else
            temp_vetro = istanzaFinestra.secondoVetro
        End If


        cmbProprieta_Vetro.SelectedIndex = temp_vetro.indexProprieta
        cmbMaterialeTelaio_Vetro.SelectedIndex = temp_vetro.indexMaterialeTelaio
        cmbDistanziatore_Vetro.SelectedIndex = temp_vetro.indexDistanziatore
        If temp_vetro.psiG <> -1 Then
            txtPsi_g.Value = temp_vetro.psiG
        Else
            txtPsi_g.Value = Nothing
        End If

        cmbNomeOpaca_Vetro.Tag = "A"
        ' A blank name clears the selection instead of assigning empty text.
        If temp_vetro.NomeOpaca_Vetro <> "" Then
            cmbNomeOpaca_Vetro.Text = temp_vetro.NomeOpaca_Vetro
        Else
            cmbNomeOpaca_Vetro.SelectedIndex = -1
        End If
        cmbNomeOpaca_Vetro.Tag = ""

        If temp_vetro.Ug <> -1 Then
            txtUg.Value = temp_vetro.Ug
        Else
            txtUg.Value = Nothing
        End If

        '''''''''''''''''
        '''''''''''''''''
        'telaio
        Dim temp_telaio As TERMOLOG.Archivi.Elementi.Finestra.TELAIO
        If primo Then
            temp_telaio = istanzaFinestra.primoTelaio
        Else
            temp_telaio = istanzaFinestra.secondoTelaio
        End If
        ' UNI_10077 True selects item 0 and False selects item 1, the inverse of the test in
        ' DaFormAIstanza_TELAIO.
        cmbTelaio_UNI.SelectedIndex = IIf(temp_telaio.UNI_10077 = True, 0, 1)
        cmbMaterialeTelaio_Telaio.SelectedIndex = temp_telaio.indexMateriale
        cmbTipo_Telaio.SelectedIndex = temp_telaio.indexTipo

        ' mantieniValori was set True at the top, so this branch runs unless code triggered by the
        ' combo changes above has cleared it by this point.
        If mantieniValori Then
            ' qui ho già caricato tutto da archivio ( non devo modificare  laprofondità telaio, numero camere  ecc )

            If cmbTelaio_UNI.SelectedIndex = 1 Then  '  NON ISO
                If cmbMaterialeTelaio_Telaio.SelectedIndex = 3 Then  '  PLASTICA
                    ' gestione spessore telaio per esterne 11-3-18
                    ' da archivio mi arriva lo spessore frame e non devo fare niente , ma solo carica l'interfaccia
                    Select Case temp_telaio.Spessore
                        ' Items 0 to 4 correspond to thicknesses 14, 22, 30, 36 and 52; any other
                        ' value leaves cmbSpessore_Telaio on its previous item.
                        Case Is = 14
                            cmbSpessore_Telaio.SelectedIndex = 0
                        Case Is = 22
                            cmbSpessore_Telaio.SelectedIndex = 1
                        Case Is = 30
                            cmbSpessore_Telaio.SelectedIndex = 2
                        Case Is = 36
                            cmbSpessore_Telaio.SelectedIndex = 3
                        Case Is = 52
                            cmbSpessore_Telaio.SelectedIndex = 4

                    End Select

                Else
                    cmbSpessore_Telaio.Text = temp_telaio.Spessore
                End If
            Else
                cmbSpessore_Telaio.Text = temp_telaio.Spessore
            End If

        Else  ' qui mantieni valori = false e quindi faccio il reset
            ' Here the frame kind is taken from the controls through DaFormAIstanza_TELAIO, which
            ' does read them because mantieniValori is False in this branch. The same
            ' thickness-to-item mapping as above then applies.
            If DaFormAIstanza_TELAIO().UNI_10077 = False AndAlso DaFormAIstanza_TELAIO().indexMateriale = 3 Then
                Select Case temp_telaio.Spessore
                    Case Is = 14
                        cmbSpessore_Telaio.SelectedIndex = 0
                    Case Is = 22
                        cmbSpessore_Telaio.SelectedIndex = 1
                    Case Is = 30
                        cmbSpessore_Telaio.SelectedIndex = 2
                    Case Is = 36
                        cmbSpessore_Telaio.SelectedIndex = 3
                    Case Is = 52
                        cmbSpessore_Telaio.SelectedIndex = 4

                End Select
            Else
                cmbSpessore_Telaio.Text = temp_telaio.Spessore
            End If

        End If

        If temp_telaio.Uf <> -1 Then
            txtUf.Value = temp_telaio.Uf
        Else
            txtUf.Value = Nothing
        End If


        primoSecondo = primo
        mantieniValori = False
    End Sub

    ''' <summary>
    ''' Pushes the glass and frame controls into the instance and recomputes Ug, unless a load is in
    ''' progress or the user-entered option is checked. In every case, it then shows the stored Ug
    ''' of the requested set and refreshes the transmittance check.
    ''' </summary>
    Private Sub DaFormAIstanza_e_Calcola_Ug(primo As Boolean)
        On Error Resume Next
        If istanzaFinestra Is Nothing Then Exit Sub
        If Not mantieniValori And Not chkIndicatiDallUtente_VetroTelaio.Checked Then
            ' aggiornaIstanza_VETRO_TELAIO writes to the set named by primoSecondo, while
            ' Calcola_Ug and the display below use the primo argument.
            aggiornaIstanza_VETRO_TELAIO()
            istanzaFinestra.Calcola_Ug(primo)
        End If
        If primo = True Then

            If istanzaFinestra.primoVetro.Ug <> -1 Then
                txtUg.Value = istanzaFinestra.primoVetro.Ug
            Else
                txtUg.Value = Nothing
            End If
        Else
            If istanzaFinestra.secondoVetro.Ug <> -1 Then
                txtUg.Value = istanzaFinestra.secondoVetro.Ug
            Else
                txtUg.Value = Nothing
            End If
        End If
        ' Runs after Ug is shown, including when the recompute was skipped.
        CalcoloU_AggiornaVerificaTrasmittanza()
    End Sub

    ''' <summary>
    ''' Stores the form's geometry in the set primoSecondo names, passing forza on to decide whether
    ''' non-rectangular shapes are resized. If istanzaFinestra is Nothing, the error is swallowed
    ''' and nothing is stored.
    ''' </summary>
    Private Sub aggiornaIstanza_GEOMETRIA(forza As Boolean)

        ' *************************************************
        '   MEMORIZZA DATI IMPOSTATI 01/08/2011
        ' *************************************************
        On Error Resume Next
        If primoSecondo = True Then
            istanzaFinestra.primoGeometria = DaFormAIstanza_GEOMETRIA(forza)

        Else

            istanzaFinestra.secondoGeometria = DaFormAIstanza_GEOMETRIA(forza)
        End If


    End Sub

    ''' <summary>
    ''' VETRO and TELAIO are replaced together for the current set. During a load, the TELAIO part
    ''' comes back with default fields, because DaFormAIstanza_TELAIO reads nothing while
    ''' mantieniValori is True.
    ''' </summary>
    Private Sub aggiornaIstanza_VETRO_TELAIO()

        On Error Resume Next
        If primoSecondo = True Then
            istanzaFinestra.primoVetro = DaFormAIstanza_VETRO()
            istanzaFinestra.primoTelaio = DaFormAIstanza_TELAIO()
        Else
            istanzaFinestra.secondoVetro = DaFormAIstanza_VETRO()
            istanzaFinestra.secondoTelaio = DaFormAIstanza_TELAIO()
        End If


    End Sub

    ''' <summary>
    ''' Replaces the solar coefficient of the set named by primoSecondo with the panel's current
    ''' values.
    ''' </summary>
    Private Sub aggiornaIstanza_COEFF_TRASM_SOLARE()

        On Error Resume Next
        If primoSecondo = True Then
            istanzaFinestra.primoCoeffTrasmSolare = DaFormAIstanza_COEFF_TRASM_SOLARE()
        Else
            istanzaFinestra.secondoCoeffTrasmSolare = DaFormAIstanza_COEFF_TRASM_SOLARE()
        End If


    End Sub

#End Region
End Class

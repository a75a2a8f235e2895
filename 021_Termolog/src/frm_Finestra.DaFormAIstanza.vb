' Checks the window geometry typed into the form and copies the form's controls into geometry,
' glass, solar-transmission and frame objects; one routine also fills the solar-transmission
' controls back from the window instance. Option Compare Text makes the string comparisons here
' case-insensitive. Empty fields become 0. The optional U and psi values and the solar factor
' become -1 when missing, so a real 0 stays distinct. Every routine except settaTagPrimoSecondo
' uses On Error Resume Next, so a failing statement is skipped and the routine carries on with the
' next one. The mantieniValori flag is raised while controls are filled from the instance, and
' DaFormAIstanza_TELAIO does nothing while it is set.
Option Compare Text

Imports RensaTra
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports Syncfusion.Windows.Forms
Imports TERMOLOG.ArchiviUI

Partial Public Class frm_Finestra
    Inherits RensaTra.LogicalForm

    ''' <summary>
    ''' Returns True only when every check passes. On each failure it exits with False, usually
    ''' after moving focus to the field at fault. Debug builds skip all checks and return True.
    ''' </summary>
    Private Function controlla_GEOMETRIA() As Boolean
        On Error Resume Next
#If DEBUG Then
        Return True
#End If
        ' False is set first, so every early Exit Function returns False.
        controlla_GEOMETRIA = False
        If txtSpessSup.Text = "" Then Exit Function
        If Not IsNumeric(txtSpessSup.Text) Then Exit Function
        ' Option Strict is off, so the trimmed text is converted to a number for this test; "0"
        ' and "0.00" both count as zero.
        If Trim(txtSpessSup.Text) = 0 Then Exit Function
        If txtSpessInf.Text = "" Then Exit Function
        If Not IsNumeric(txtSpessInf.Text) Then Exit Function
        If Trim(txtSpessInf.Text) = 0 Then Exit Function
        If txtSpessLatSinistro.Text = "" Then Exit Function
        If Not IsNumeric(txtSpessLatSinistro.Text) Then Exit Function
        If Trim(txtSpessLatSinistro.Text) = 0 Then Exit Function
        ' An empty right-side thickness is filled with 0 and focused, and the check still fails,
        ' so the user must enter a real value.
        If txtSpessLatDestro.Text = "" Then
            txtSpessLatDestro.Focus()
            txtSpessLatDestro.Text = 0
            Exit Function
        Else
            If Not IsNumeric(txtSpessLatDestro.Text) Then txtSpessLatDestro.Focus() : Exit Function
            If Trim(txtSpessLatDestro.Text) = 0 Then txtSpessLatDestro.Focus() : Exit Function
        End If
        ' A missing, non-numeric or zero horizontal divider thickness is accepted only when the
        ' divider count is empty or 0, and an empty count is set to 0. A count above 0 fails with
        ' focus on the thickness. An empty thickness is also rewritten as 0.
        If txtSpessDivOrizz.Text = "" Then
            txtSpessDivOrizz.Text = 0
            If cmbNDivOrizz.Text = "" Then
                cmbNDivOrizz.Text = 0
            Else : If Trim(cmbNDivOrizz.Text) > 0 Then txtSpessDivOrizz.Focus() : Exit Function
            End If
        Else
            If Not IsNumeric(txtSpessDivOrizz.Text) Then
                If cmbNDivOrizz.Text = "" Then
                    cmbNDivOrizz.Text = 0
                Else : If Trim(cmbNDivOrizz.Text) > 0 Then txtSpessDivOrizz.Focus() : Exit Function
                End If
            Else
                If Trim(txtSpessDivOrizz.Text) = 0 Then
                    If cmbNDivOrizz.Text = "" Then
                        cmbNDivOrizz.Text = 0
                    Else : If Trim(cmbNDivOrizz.Text) > 0 Then txtSpessDivOrizz.Focus() : Exit Function
                    End If
                End If
            End If
        End If
        ' Same rule as the horizontal dividers, applied to the vertical divider thickness and
        ' count.
        If txtSpessDivVert.Text = "" Then
            txtSpessDivVert.Text = 0
            If cmbNDivVert.Text = "" Then
                cmbNDivVert.Text = 0
            Else : If Trim(cmbNDivVert.Text) > 0 Then txtSpessDivVert.Focus() : Exit Function
            End If
        Else
            If Not IsNumeric(txtSpessDivVert.Text) Then
                If cmbNDivVert.Text = "" Then
                    cmbNDivVert.Text = 0
                Else : If Trim(cmbNDivVert.Text) > 0 Then txtSpessDivVert.Focus() : Exit Function
                End If
            Else
                If Trim(txtSpessDivVert.Text) = 0 Then
                    If cmbNDivVert.Text = "" Then
                        cmbNDivVert.Text = 0
                    Else : If Trim(cmbNDivVert.Text) > 0 Then txtSpessDivVert.Focus() : Exit Function
                    End If
                End If
            End If
        End If

        If Trim(txtLarghezza.Text) = "" Then
            txtLarghezza.Focus()
            Exit Function
        Else
            If Not IsNumeric(txtLarghezza.Text) Then txtLarghezza.Focus() : Exit Function
            If Trim(txtLarghezza.Text) = 0 Then txtLarghezza.Focus() : Exit Function
        End If

        ' The second width is checked only when the control is visible, so shapes that hide it
        ' pass without it.
        If txtLarghezza2.Visible Then
            If Trim(txtLarghezza2.Text) = "" Then
                txtLarghezza2.Focus()
                Exit Function
            Else
                If Not IsNumeric(txtLarghezza2.Text) Then txtLarghezza2.Focus() : Exit Function
                If Trim(txtLarghezza2.Text) = 0 Then txtLarghezza2.Focus() : Exit Function
            End If

        End If

        If Trim(txtAltezza.Text) = "" Then
            txtAltezza.Focus()
            Exit Function
        Else
            If Not IsNumeric(txtAltezza.Text) Then txtAltezza.Focus() : Exit Function
            If Trim(txtAltezza.Text) = 0 Then txtAltezza.Focus() : Exit Function
        End If

        ' The second height is checked only when the control is visible, as with the second width.
        If txtAltezza2.Visible Then
            If Trim(txtAltezza2.Text) = "" Then
                txtAltezza2.Focus()
                Exit Function
            Else
                If Not IsNumeric(txtAltezza2.Text) Then txtAltezza2.Focus() : Exit Function
                If Trim(txtAltezza2.Text) = 0 Then txtAltezza2.Focus() : Exit Function
            End If
        End If

        'controllo congruenza
        If CDbl(txtLarghezza.Text) < CDbl(txtSpessDivVert.Text) * CShort(cmbNDivVert.Text) + CDbl(txtSpessLatDestro.Text) + CDbl(txtSpessLatSinistro.Text) Then
            ' The width must hold the vertical dividers plus both side frames. For example, 2
            ' dividers of 6 with sides of 8 and 8 need 2·6+8+8 = 28, so a width of 25 fails here.
            txtLarghezza.Focus()
            Exit Function
        End If

        ' Same test for the height: horizontal dividers times their thickness, plus the top and
        ' bottom frame thicknesses.
        If CDbl(txtAltezza.Text) < CDbl(txtSpessDivOrizz.Text) * CShort(cmbNDivOrizz.Text) + CDbl(txtSpessSup.Text) + CDbl(txtSpessInf.Text) Then
            txtAltezza.Focus()
            Exit Function
        End If
        Return True
    End Function


#Region "DA FORM A ISTANZA"

    ''' <summary>
    ''' Builds a new GEOMETRIA from the controls, using 0 for empty text and implicit
    ''' string-to-number conversion. When forza is set and the shape is neither rectangular nor
    ''' triple sliding, the overall height and width are recomputed with Geometria_GetIngombro and
    ''' written back to the text boxes. Double sliding gets this only when its first height is at
    ''' least its second.
    ''' </summary>
    Private Function DaFormAIstanza_GEOMETRIA(forza As Boolean) As Archivi.Elementi.Finestra.GEOMETRIA
        On Error Resume Next
        Dim geometria As New Archivi.Elementi.Finestra.GEOMETRIA

        If txtAltezza.Text <> "" Then
            geometria.Altezza = txtAltezza.Text
        Else
            geometria.Altezza = 0
        End If

        If txtLarghezza.Text <> "" Then
            geometria.Larghezza = txtLarghezza.Text
        Else
            geometria.Larghezza = 0
        End If

        If cmbNDivOrizz.Text <> "" Then
            geometria.NDivOrizz = cmbNDivOrizz.Text
        Else
            geometria.NDivOrizz = 0
        End If

        If cmbNDivVert.Text <> "" Then
            geometria.NDivVert = cmbNDivVert.Text
        Else
            geometria.NDivVert = 0
        End If

        If txtSpessDivOrizz.Text <> "" Then
            geometria.SpessDivOrizz = txtSpessDivOrizz.Text
        Else
            geometria.SpessDivOrizz = 0
        End If
        If txtSpessDivVert.Text <> "" Then
            geometria.SpessDivVert = txtSpessDivVert.Text
        Else
            geometria.SpessDivVert = 0
        End If

        If txtSpessInf.Text <> "" Then
            geometria.SpessInf = txtSpessInf.Text
        Else
            geometria.SpessInf = 0
        End If

        If txtSpessLatDestro.Text <> "" Then
            geometria.SpessLatDestro = txtSpessLatDestro.Text
        Else
            geometria.SpessLatDestro = 0
        End If

        If txtSpessLatSinistro.Text <> "" Then
            geometria.SpessLatSinistro = txtSpessLatSinistro.Text
        Else
            geometria.SpessLatSinistro = 0
        End If

        If txtSpessSup.Text <> "" Then
            geometria.SpessSup = txtSpessSup.Text
        Else
            geometria.SpessSup = 0
        End If

        If txtProfonditaTelaio.Text <> "" Then
            geometria.profondita_telaio = txtProfonditaTelaio.Text
        Else
            geometria.profondita_telaio = 0
        End If

        If txtAreaVetro.Text <> "" Then
            ' The glazing area, frame area and glazing perimeter length are converted explicitly
            ' to Single.
            geometria.Ag = CSng(txtAreaVetro.Text)
        Else
            geometria.Ag = 0
        End If

        If txtAreaTelaio.Text <> "" Then
            geometria.Af = CSng(txtAreaTelaio.Text)
        Else
            geometria.Af = 0
        End If

        If txtLunghSupVetrata.Text <> "" Then
            geometria.lg = CSng(txtLunghSupVetrata.Text)
        Else
            geometria.lg = 0
        End If

        ' The combo's SelectedIndex is stored directly as the shape type, so the combo order must
        ' match the values of E_TIPO_FINESTRA compared below.
        geometria.Tipo = cmbTipoGeometria.SelectedIndex
        geometria.SopraLuce = chkSopraluce.Checked

        geometria.Altezza2 = IIf(IsNumeric(txtAltezza2.Text), CDbl(txtAltezza2.Text), 0)
        geometria.Larghezza2 = IIf(IsNumeric(txtLarghezza2.Text), CDbl(txtLarghezza2.Text), 0)

        ' The number of sides is read from the numeric control's Value, not from text.
        geometria.numLati = txtNumLati.Value

        ' Only non-rectangular shapes get a recomputed overall size. The size comes from the
        ' fields already read above, so it must follow them.
        If geometria.Tipo <> TERMOLOG.Archivi.Elementi.Finestra.E_TIPO_FINESTRA.E_RETTANGOLARE Then
            If geometria.Tipo <> TERMOLOG.Archivi.Elementi.Finestra.E_TIPO_FINESTRA.SCORREVOLE_TRIPLO And forza Then
                If geometria.Tipo <> TERMOLOG.Archivi.Elementi.Finestra.E_TIPO_FINESTRA.SCORREVOLE_DOPPIO Then
                    Dim ingombro As RectangleF
                    ingombro = Archivi.Elementi.Finestra.Geometria_GetIngombro(geometria)
                    ' Only nonzero dimensions from the bounding box overwrite the text. The text
                    ' is then read back, so the geometry matches what the form shows.
                    If ingombro.Height <> 0 Then Me.txtAltezza.Text = ingombro.Height
                    If ingombro.Width <> 0 Then Me.txtLarghezza.Text = ingombro.Width
                    If txtAltezza.Text <> "" Then
                        geometria.Altezza = txtAltezza.Text
                    Else
                        geometria.Altezza = 0
                    End If

                    If txtLarghezza.Text <> "" Then
                        geometria.Larghezza = txtLarghezza.Text
                    Else
                        geometria.Larghezza = 0
                    End If
                ElseIf geometria.Altezza >= geometria.Altezza2 Then
                    Dim ingombro As RectangleF
                    ingombro = Archivi.Elementi.Finestra.Geometria_GetIngombro(geometria)
                    If ingombro.Height <> 0 Then Me.txtAltezza.Text = ingombro.Height
                    If ingombro.Width <> 0 Then Me.txtLarghezza.Text = ingombro.Width
                    If txtAltezza.Text <> "" Then
                        geometria.Altezza = txtAltezza.Text
                    Else
                        geometria.Altezza = 0
                    End If

                    If txtLarghezza.Text <> "" Then
                        geometria.Larghezza = txtLarghezza.Text
                    Else
                        geometria.Larghezza = 0
                    End If
                End If
            End If
        End If

        geometria.Sottoluce = chkSottoluce.Checked
        ' If() evaluates only the chosen branch, so CDbl never sees non-numeric text, and such
        ' text gives 0.
        geometria.AltezzaSopraluce = If(IsNumeric(txtAltezzaSopraluce.Text), CDbl(txtAltezzaSopraluce.Text), 0)
        geometria.AltezzaSottoluce = If(IsNumeric(txtAltezzaSottoluce.Text), CDbl(txtAltezzaSottoluce.Text), 0)
        geometria.formaSopraluce = cmbFormaSopraluce.SelectedIndex
        geometria.SopraluceOpaco = chkSopraluceOpaco.Checked
        geometria.SottoluceOpaco = chkSottoluceOpaco.Checked

        geometria.LambdaSopraluce = If(IsNumeric(txtLambdaSopraluce.Text), CDbl(txtLambdaSopraluce.Text), 0)
        geometria.LambdaSottoluce = If(IsNumeric(txtLambdaSottoluce.Text), CDbl(txtLambdaSottoluce.Text), 0)
        ' Thicknesses are stored as the entered value divided by 100. An entry of 5 is stored as
        ' 0.05.
        geometria.SpessoreSopraluce = If(IsNumeric(txtSpessoreSopraluce.Text), CDbl(txtSpessoreSopraluce.Text) / 100, 0)
        geometria.SpessoreSottoluce = If(IsNumeric(txtSpessoreSottoluce.Text), CDbl(txtSpessoreSottoluce.Text) / 100, 0)

        ' A complex layout is kept only for rectangular windows. The checkbox alone is ignored for
        ' other shapes.
        geometria.complessa = chkFinestraComplessa.Checked And geometria.Tipo = Archivi.Elementi.Finestra.E_TIPO_FINESTRA.E_RETTANGOLARE

        ' The pane lists are emptied first, so they hold grid values only when complessa is set,
        ' and never stale ones.
        geometria.complessa_hRiquadri.Clear()
        geometria.complessa_lRiquadri.Clear()


        If geometria.complessa Then

            ' Row 1 of each grid holds one entry per pane, in columns 1 to ColCount. The cell
            ' texts are added in column order, heights first, then widths.
            Dim nr As Integer = pGrigliaPanesAltezze.ColCount()

            For i = 1 To nr

                geometria.complessa_hRiquadri.Add(pGrigliaPanesAltezze.Item(1, i).Text)
            Next
            nr = pGrigliaPanesLarghezze.ColCount()
            For i = 1 To nr
                geometria.complessa_lRiquadri.Add(pGrigliaPanesLarghezze.Item(1, i).Text)
            Next
        End If

        Return geometria
    End Function

    ''' <summary>
    ''' Copies the glass combo indexes and values into a new VETRO. psiG and Ug become -1 when their
    ''' numeric control has no value.
    ''' </summary>
    Private Function DaFormAIstanza_VETRO() As Archivi.Elementi.Finestra.VETRO
        On Error Resume Next
        Dim vetro As New Archivi.Elementi.Finestra.VETRO

        vetro.indexProprieta = cmbProprieta_Vetro.SelectedIndex
        vetro.indexMaterialeTelaio = cmbMaterialeTelaio_Vetro.SelectedIndex
        vetro.indexDistanziatore = cmbDistanziatore_Vetro.SelectedIndex

        If Not txtPsi_g.Value Is Nothing Then
            vetro.psiG = txtPsi_g.Value
        Else
            vetro.psiG = -1
        End If

        vetro.NomeOpaca_Vetro = cmbNomeOpaca_Vetro.Text

        If Not txtUg.Value Is Nothing Then
            vetro.Ug = txtUg.Value
        Else
            vetro.Ug = -1
        End If

        Return vetro
    End Function

    ''' <summary>
    ''' Reads the glass-type index and the solar factor into a COEFF_TRASM_SOLARE. An empty factor
    ''' becomes -1.
    ''' </summary>
    Private Function DaFormAIstanza_COEFF_TRASM_SOLARE() As Archivi.Elementi.Finestra.COEFF_TRASM_SOLARE
        On Error Resume Next
        Dim coeffTrasmSolare As Archivi.Elementi.Finestra.COEFF_TRASM_SOLARE

        coeffTrasmSolare.indexTipoVetro = cmbTipoVetro_Coeff_Trasm_Solare.SelectedIndex

        If txtg_gl_n.Text <> "" Then
            coeffTrasmSolare.g_gl_n = txtg_gl_n.Text
        Else
            ' -1 marks a missing solar factor, apart from a real 0.
            coeffTrasmSolare.g_gl_n = -1
        End If

        Return coeffTrasmSolare
    End Function

    ''' <summary>
    ''' Fills the solar-transmission controls from either the first or the second coefficient of
    ''' istanzaFinestra, as chosen by primo. mantieniValori stays True throughout, so
    ''' DaFormAIstanza_TELAIO makes no reading while the controls change.
    ''' </summary>
    Private Sub mostraDati_COEFF_TRASM_SOLARE(primo As Boolean)
        On Error Resume Next

        mantieniValori = True

        Dim coeffTrasmSolare As Archivi.Elementi.Finestra.COEFF_TRASM_SOLARE

        If primo Then
            coeffTrasmSolare = istanzaFinestra.primoCoeffTrasmSolare
        Else
            coeffTrasmSolare = istanzaFinestra.secondoCoeffTrasmSolare
        End If


        cmbTipoVetro_Coeff_Trasm_Solare.SelectedIndex = coeffTrasmSolare.indexTipoVetro

        ' Reverses the -1 convention of DaFormAIstanza_COEFF_TRASM_SOLARE by showing it as empty.
        ' Other values get three decimals and group separators, so 0.6 is shown as "0.600".
        If coeffTrasmSolare.g_gl_n <> -1 Then
            txtg_gl_n.Text = Format(coeffTrasmSolare.g_gl_n, "#,##0.000")
        Else
            txtg_gl_n.Text = ""
        End If

        ' The title and link are updated so they name the unit just loaded.
        settaTagPrimoSecondo(primo)

        mantieniValori = False

    End Sub

    ''' <summary>
    ''' Tag 1 or 2 records which unit is shown, the link text offers the other unit, and the title
    ''' names the current one.
    ''' </summary>
    Private Sub settaTagPrimoSecondo(primo As Boolean)
        If primo Then
            LinkLabelPrimoSecondo_GEOMETRIA.Tag = 1
            LinkLabelPrimoSecondo_GEOMETRIA.Text = DatiSecondoSerramentoLinkLabel
            lblTitolo_GEOMETRIA.Text = PrimoSerramentoLabel
        Else
            LinkLabelPrimoSecondo_GEOMETRIA.Tag = 2
            LinkLabelPrimoSecondo_GEOMETRIA.Text = DatiPrimoSerramentoLinkLabel
            lblTitolo_GEOMETRIA.Text = SecondoSerramentoLabel
        End If

        ' Right-aligns the link 5 pixels inside the panel. A 400-wide panel and a 120-wide link
        ' give Left = 275. This runs after the text changes, since the new text can change the
        ' link's width.
        LinkLabelPrimoSecondo_GEOMETRIA.Left = PanelPrimoSecondoGeometria.Width - LinkLabelPrimoSecondo_GEOMETRIA.Width - 5
    End Sub

    ''' <summary>
    ''' Builds a TELAIO from the frame controls. While mantieniValori is set it exits before any
    ''' reading and returns the function's default value, not the new object.
    ''' </summary>
    Private Function DaFormAIstanza_TELAIO() As Archivi.Elementi.Finestra.TELAIO
        On Error Resume Next
        Dim telaio As New Archivi.Elementi.Finestra.TELAIO

        If mantieniValori Then Exit Function

        ' The UNI 10077 option is the first entry of cmbTelaio_UNI, so index 0 gives True.
        telaio.UNI_10077 = cmbTelaio_UNI.SelectedIndex = 0
        telaio.indexMateriale = cmbMaterialeTelaio_Telaio.SelectedIndex
        telaio.indexTipo = cmbTipo_Telaio.SelectedIndex
        If cmbSpessore_Telaio.Text <> "" Then
            If telaio.UNI_10077 = False Then
                If telaio.indexMateriale = Archivi.Elementi.Finestra.E_TIPO_MATERIALE_TELAIO.METALLO Then
                    ' Outside UNI 10077, metal frame thickness entries contain a dash, and only
                    ' the text before the first dash is kept. For example, "60-80" stores 60.
                    telaio.Spessore = cmbSpessore_Telaio.Text.Split("-"c)(0)
                Else
                    telaio.Spessore = cmbSpessore_Telaio.Text
                End If
            Else
                telaio.Spessore = cmbSpessore_Telaio.Text
            End If

        Else
            telaio.Spessore = 0
        End If

        ' Uf becomes -1 when the control has no value, like psiG and Ug in DaFormAIstanza_VETRO.
        If Not txtUf.Value Is Nothing Then
            telaio.Uf = txtUf.Value
        Else
            telaio.Uf = -1
        End If

        Return telaio
    End Function


#End Region



End Class

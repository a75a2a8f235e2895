' Fills the pipe form's pick lists, a hidden table of suggested ground conductivities and the
' tooltips for its input boxes, then works out the pipe's linear heat-loss coefficient U into
' txtU. CalcolaU reads its inputs from the boxes prepared here, and which formula it uses depends
' on the position of cmbTipo's items as added in CaricaCombo. Layer diameters and the pipe
' diameter are typed in millimetres and converted to metres before use. All four setup and
' calculation routines run under On Error Resume Next, so a failing statement is skipped rather
' than stopping the routine.
Imports RensaTra
Imports TERMOLOG.ClGlobal
Imports TERMOLOG.Strumenti

Partial Public Class frm_Tubo
    Inherits LogicalForm

    ''' <summary>
    ''' Rebuilds every combo from scratch, so calling it again does not duplicate items.
    ''' </summary>
    Private Sub CaricaCombo()
        On Error Resume Next

        ' The order matters: CalcolaU's precalculated case maps index 0, 1 and 2 to its three
        ' coefficient pairs.
        Me.cmbPrecalcolate.Items.Clear()
        Me.cmbPrecalcolate.Items.Add("30%")
        Me.cmbPrecalcolate.Items.Add("50%")
        Me.cmbPrecalcolate.Items.Add("100%")
        Me.cmbPrecalcolate.SelectedIndex = 0

        ' Six choices match the 1-to-6 slots of the lambda and D arrays in CalcolaU, so the layer
        ' loop there stays inside the arrays.
        Me.cmbNStratiIsolanti.Items.Clear()
        Me.cmbNStratiIsolanti.Items.Add("1")
        Me.cmbNStratiIsolanti.Items.Add("2")
        Me.cmbNStratiIsolanti.Items.Add("3")
        Me.cmbNStratiIsolanti.Items.Add("4")
        Me.cmbNStratiIsolanti.Items.Add("5")
        Me.cmbNStratiIsolanti.Items.Add("6")
        Me.cmbNStratiIsolanti.SelectedIndex = 0

        Me.cmbOpaca.Items.Clear()
        Dim EI As TERMOLOG.Strumenti.clElementoComboInfoAggiuntiva
        Dim i As Int32
        ' The project's structures are stored 1-based up to gb_numStrutture. Only opaque
        ' structures of wall type are listed. Each item carries the structure id in
        ' InfoAggiuntiva, so the selection can be tied back to its structure even when two have
        ' the same displayed name.
        With Me.progettoCorrente.IstanzaProprieta
            For i = 1 To .gb_numStrutture
                With .gb_Strutture(i)
                    If .Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA And .TipoOpaca = clProprietaProgetto.E_TIPO_OPACA.E_PARETE Then
                        EI = New TERMOLOG.Strumenti.clElementoComboInfoAggiuntiva
                        EI.Text = controlloStringaDaVisualizzare(.Nome)
                        EI.InfoAggiuntiva = .id
                        Me.cmbOpaca.Items.Add(EI)
                        EI = Nothing
                    End If
                End With
            Next i
        End With
        ' With no qualifying wall the combo is left with no selection.
        If Me.cmbOpaca.Items.Count > 0 Then
            Me.cmbOpaca.SelectedIndex = 0
        End If

        ' CalcolaU selects its formula by index: 0 uninsulated indoor, 1 uninsulated outdoor, 2
        ' and 3 insulated, 4 single embedded or buried, 5 paired, 6 precalculated. Inserting or
        ' reordering items here shifts those cases.
        Me.cmbTipo.Items.Clear()
        Me.cmbTipo.Items.Add(clTubazione.E_Tipo_DaEnum_aString(clTubazione.E_TIPO_TUBAZ.Tubazione_non_isolata_corrente_in_aria_all_interno_dell_edificio))
        Me.cmbTipo.Items.Add(clTubazione.E_Tipo_DaEnum_aString(clTubazione.E_TIPO_TUBAZ.Tubazione_non_isolata_corrente_in_aria_all_esterno_dell_edificio))
        Me.cmbTipo.Items.Add(clTubazione.E_Tipo_DaEnum_aString(clTubazione.E_TIPO_TUBAZ.Tubazione_isolata_corrente_in_aria_all_interno_dell_edificio))
        Me.cmbTipo.Items.Add(clTubazione.E_Tipo_DaEnum_aString(clTubazione.E_TIPO_TUBAZ.Tubazione_isolata_corrente_in_aria_all_esterno_dell_edificio))
        Me.cmbTipo.Items.Add(clTubazione.E_Tipo_DaEnum_aString(clTubazione.E_TIPO_TUBAZ.Tubazione_singola_incassata_nella_muratura_o_interrata))
        Me.cmbTipo.Items.Add(clTubazione.E_Tipo_DaEnum_aString(clTubazione.E_TIPO_TUBAZ.Tubazione_in_coppia_incassata_nella_muratura_o_interrata))
        Me.cmbTipo.Items.Add(clTubazione.E_Tipo_DaEnum_aString(clTubazione.E_TIPO_TUBAZ.Isolata_precalcolata))

        Me.chkEscludiRecupero_2013.Visible = True
    End Sub

    ''' <summary>
    ''' Builds a three-row table of soil categories and conductivities, placed just below txtLambdaG
    ''' and created hidden.
    ''' </summary>
    Private Sub CaricaListView_Suggerisci()
        On Error Resume Next

        Dim Colonna As System.Windows.Forms.ColumnHeader
        With Me.ListView_Suggerisci
            Colonna = .Columns.Add("", "Categoria", 60)
            Colonna = .Columns.Add("", "Descrizione", 100)
            Colonna = .Columns.Add("", "Cond. Termica", 100)
            .GridLines = True
            .View = System.Windows.Forms.View.Details
            .FullRowSelect = True
            .BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
            .GridLines = True
            .Visible = False
            .HeaderStyle = ColumnHeaderStyle.Nonclickable
        End With

        ' 260 by 80 pixels, with its top-left corner at the bottom-left corner of the lambda G
        ' box.
        Me.ListView_Suggerisci.SetBounds(Me.txtLambdaG.Left, Me.txtLambdaG.Top + Me.txtLambdaG.Height, 260, 80)

        Dim Item As ListViewItem
        ' Items.Add with a text creates the item with that text as its only subitem, so Count is 1
        ' and the Insert branches are the ones that add columns two and three.
        Item = Me.ListView_Suggerisci.Items.Add("1")
        If Item.SubItems.Count > 1 Then
            Item.SubItems(1).Text = "Argilla o limo"
        Else
            Item.SubItems.Insert(1, New ListViewItem.ListViewSubItem(Nothing, "Argilla o limo"))
        End If
        If Item.SubItems.Count > 2 Then
            ' The values are display text with a comma as decimal separator, not numbers.
            Item.SubItems(2).Text = "1,5"
        Else
            Item.SubItems.Insert(2, New ListViewItem.ListViewSubItem(Nothing, "1,5"))
        End If

        Item = Me.ListView_Suggerisci.Items.Add("2")
        If Item.SubItems.Count > 1 Then
            Item.SubItems(1).Text = "Sabbia o ghiaia"
        Else
            Item.SubItems.Insert(1, New ListViewItem.ListViewSubItem(Nothing, "Sabbia o ghiaia"))
        End If
        If Item.SubItems.Count > 2 Then
            Item.SubItems(2).Text = "2,0"
        Else
            Item.SubItems.Insert(2, New ListViewItem.ListViewSubItem(Nothing, "2,0"))
        End If

        Item = Me.ListView_Suggerisci.Items.Add("3")
        If Item.SubItems.Count > 1 Then
            Item.SubItems(1).Text = "Roccia omogenea"
        Else
            Item.SubItems.Insert(1, New ListViewItem.ListViewSubItem(Nothing, "Roccia omogenea"))
        End If
        If Item.SubItems.Count > 2 Then
            Item.SubItems(2).Text = "3,5"
        Else
            Item.SubItems.Insert(2, New ListViewItem.ListViewSubItem(Nothing, "3,5"))
        End If
    End Sub

    ''' <summary>
    ''' Writes U to txtU as text with four decimals, or a word for the uninsulated indoor case.
    ''' Nothing is returned.
    ''' </summary>
    Private Sub CalcolaU()
        ' A box whose text CDbl cannot convert makes that assignment be skipped, so the variable
        ' keeps 0 or its earlier value and the formula goes on with it.
        On Error Resume Next

        ' While the form is loading, field change events do not recompute U over the loaded value.
        If Me.StoCaricando = True Then Exit Sub

        Dim nStrotoli As Integer, U As Double
        ' For uninsulated indoor pipes no number is computed. Heating or cooling service shows
        ' "variabile", hot water service shows "calcolata", and any other service leaves txtU as
        ' it was.
        If Me.cmbTipo.SelectedIndex = 0 Then
            Select Case Me.tubo.Servizio_2013
                Case E_SERVIZIO.H, E_SERVIZIO.C
                    Me.txtU.Text = "variabile"
                Case E_SERVIZIO.W
                    Me.txtU.Text = "calcolata"
            End Select
        Else
            ' With automatic U unchecked, the value the user typed is kept.
            If Me.chkUAutomatica.Checked = False Then Exit Sub

            ' Index 0 of each array is unused. Layer values are read only for the types that need
            ' them, so they stay 0 for types 1 and 6.
            Dim lambda(6) As Double, D(6) As Double
            Select Case Me.cmbTipo.SelectedIndex
                Case 2, 3, 4, 5
                    lambda(1) = CDbl(Me.txtLambda1.Text)
                    lambda(2) = CDbl(Me.txtLambda2.Text)
                    lambda(3) = CDbl(Me.txtLambda3.Text)
                    lambda(4) = CDbl(Me.txtLambda4.Text)
                    lambda(5) = CDbl(Me.txtLambda5.Text)
                    lambda(6) = CDbl(Me.txtLambda6.Text)
                    D(1) = CDbl(Me.txtD1.Text) / 1000
                    D(2) = CDbl(Me.txtD2.Text) / 1000
                    D(3) = CDbl(Me.txtD3.Text) / 1000
                    D(4) = CDbl(Me.txtD4.Text) / 1000
                    D(5) = CDbl(Me.txtD5.Text) / 1000
                    D(6) = CDbl(Me.txtD6.Text) / 1000
            End Select

            Select Case Me.cmbTipo.SelectedIndex
                Case 1 'non isolata esterno all'edificio
                    U = 51.83627878423159     'W/m kelvin
                    ' The constant is multiplied by the pipe diameter in metres, for example d =
                    ' 20 mm gives 51.836 × 0.02 = 1.0367.
                    U = U * CDbl(Me.txtd.Text) / 1000  'W/m1 kelvin
                Case 2, 3 'isolata (interno o esterno all'edificio)
                    Dim som As Double, Rconv As Double, I As Int16, SR As Double
                    som = 0
                    nStrotoli = CInt(Me.cmbNStratiIsolanti.Text) 'compreso anima
                    Rconv = CDbl(lblAlfa.Text) 'W/m2 kelvin (alfa air)
                    ' Each layer adds ln(outer/inner)/(2·lambda), where the inner diameter is the
                    ' pipe diameter for layer 1 and the previous layer's outer diameter after
                    ' that. Example: d = 20 mm, D1 = 40 mm, lambda1 = 0.04 and alfa = 10 give 12.5
                    ' × ln 2 = 8.664, plus 1/(10 × 0.04) = 2.5, so som = 11.164 and U = π/11.164 =
                    ' 0.2814.
                    For I = 1 To nStrotoli
                        If I = 1 Then
                            SR = CDbl(Me.txtd.Text) / 1000 'm
                        Else
                            SR = D(I - 1) 'm
                        End If
                        som = som + (1 / (2 * lambda(I))) * Math.Log(D(I) / SR)
                    Next I
                    ' The surface term uses the outermost layer's diameter, the one at index
                    ' nStrotoli.
                    som = som + 1 / (Rconv * D(nStrotoli))
                    U = Math.PI / som 'W/m kelvin
                Case 4 'incassata nella muratura o interrata
                    Dim som As Double, Reff As Double, I As Int16, SR As Double, z As Double
                    som = 0
                    nStrotoli = CInt(Me.cmbNStratiIsolanti.Text) 'compreso anima
                    Reff = CDbl(Me.txtLambdaG.Text) 'W/m kelvin (lambda G)
                    z = CDbl(Me.txtz.Text) 'm (profondita' di incasso)
                    For I = 1 To nStrotoli
                        If I = 1 Then
                            SR = CDbl(Me.txtd.Text) / 1000 'm
                        Else
                            SR = D(I - 1) 'm
                        End If
                        som = som + (1 / (2 * lambda(I))) * Math.Log(D(I) / SR)
                    Next I
                    ' Instead of a surface term, the surrounding medium adds
                    ' ln(4z/D_outer)/(2·lambdaG), with z the embedding depth in metres.
                    som = som + (1 / (2 * Reff)) * Math.Log((4 * z) / D(nStrotoli))
                    U = Math.PI / som 'W/m kelvin
                Case 5 'in coppia incasato nella muratura o interrate
                    Dim som As Double, Reff As Double, I As Int16, SR As Double, z As Double, E As Double
                    som = 0
                    nStrotoli = CInt(Me.cmbNStratiIsolanti.Text) 'compreso anima
                    Reff = CDbl(Me.txtLambdaG.Text) 'W/m kelvin (lambda G)
                    z = CDbl(Me.txtz.Text) 'm (profondita' di incasso)
                    E = CDbl(Me.txtE.Text) 'm (distanza fra i due tubi)
                    For I = 1 To nStrotoli
                        If I = 1 Then
                            SR = CDbl(Me.txtd.Text) / 1000 'm
                        Else
                            SR = D(I - 1) 'm
                        End If
                        som = som + (1 / (2 * lambda(I))) * Math.Log(D(I) / SR)
                    Next I
                    ' The second pipe adds ln(√(1 + 4z²/E²))/(2·lambdaG). As the spacing E grows
                    ' this term tends to 0, and the result approaches the single-pipe value.
                    som = som + (1 / (2 * Reff)) * Math.Log((4 * z) / D(nStrotoli)) + (1 / (2 * Reff)) * Math.Log(Math.Sqrt(1 + (4 * z ^ 2) / E ^ 2))
                    U = Math.PI / som 'W/m kelvin
                Case 6 'precalcolate
                    ' The coefficients use d in millimetres without conversion. Example: 30% with
                    ' d = 20 gives 0.225 + 0.00532 × 20 = 0.3314.
                    Select Case Me.cmbPrecalcolate.SelectedIndex
                        Case 0
                            U = 0.225 + 0.00532 * CDbl(Me.txtd.Text) 'W/m1 kelvin
                        Case 1
                            U = 0.19 + 0.0034 * CDbl(Me.txtd.Text) 'W/m1 kelvin
                        Case 2
                            U = 0.143 + 0.0018 * CDbl(Me.txtd.Text) 'W/m1 kelvin
                    End Select
            End Select
            ' When isNumero rejects U, for example after a division by a zero input, the box shows
            ' 0.0000 instead.
            If Programma.isNumero(U) = False Then U = 0
            Me.txtU.Text = Format(U, "0.0000")
        End If
    End Sub

    ''' <summary>
    ''' Each ToolTipInfo is built new before being bound, so every control keeps its own header and
    ''' body. Body lines are joined with vbCr.
    ''' </summary>
    Private Sub PreparaTooltip()
        On Error Resume Next

        Dim TP As Syncfusion.Windows.Forms.Tools.ToolTipInfo

        TP = New Syncfusion.Windows.Forms.Tools.ToolTipInfo
        TP.Body.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        TP.Body.Text = My.Resources.Per_tubazioni_incassate_nella_ & vbCr
        TP.Body.Text &= My.Resources.In_assenza_di_informazioni_più & vbCr & vbCr
        TP.Body.Text &= My.Resources.Per_tubazioni_interrate_Lambda & vbCr
        TP.Body.Text &= My.Resources.In_assenza_di_informazioni_più0
        TP.Header.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        TP.Header.Text = "Lambda G"

        ' ToolTipDuration is set to 30 on each of the four tooltip components.
        Me.SuperToolTipLambdaG.ToolTipDuration = 30
        Me.SuperToolTipLambdaG.SetToolTip(Me.txtLambdaG, TP)

        TP = New Syncfusion.Windows.Forms.Tools.ToolTipInfo
        TP.Body.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        TP.Body.Text = My.Resources.In_assenza_di_informazioni_più1
        TP.Header.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        TP.Header.Text = My.Resources.z_Profondità_di_incasso

        Me.SuperToolTipZ.ToolTipDuration = 30
        Me.SuperToolTipZ.SetToolTip(Me.txtz, TP)

        TP = New Syncfusion.Windows.Forms.Tools.ToolTipInfo
        TP.Body.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        TP.Body.Text = My.Resources.E_pari_a & vbCr
        TP.Body.Text &= My.Resources._4_W_m_k_per_tubazione_corrent & vbCr
        TP.Body.Text &= My.Resources._10_W_m_k_per_tubazione_corren
        TP.Header.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        TP.Header.Text = My.Resources.Alfa_air_coefficiente_di_scamb

        Me.SuperToolTipAlfaair.ToolTipDuration = 30
        Me.SuperToolTipAlfaair.SetToolTip(Me.lblAlfa, TP)

        TP = New Syncfusion.Windows.Forms.Tools.ToolTipInfo
        TP.Body.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        TP.Body.Text = My.Resources._Materiali_espansi_organici_a_ & vbCr
        TP.Body.Text &= My.Resources._Lana_di_vetro_massa_volumica_ & vbCr
        TP.Body.Text &= My.Resources._Lana_di_vetro_massa_volumica_0 & vbCr
        TP.Body.Text &= My.Resources._Lana_di_roccia_0_06_W_mK & vbCr
        TP.Body.Text &= My.Resources._Poliuretano_espanso_preformat
        TP.Header.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        TP.Header.Text = My.Resources.Valori_indicativi_della_condut

        ' A single tooltip object is shared by all six layer conductivity boxes.
        Me.SuperToolTipLambda.ToolTipDuration = 30
        Me.SuperToolTipLambda.SetToolTip(Me.txtLambda1, TP)
        Me.SuperToolTipLambda.SetToolTip(Me.txtLambda2, TP)
        Me.SuperToolTipLambda.SetToolTip(Me.txtLambda3, TP)
        Me.SuperToolTipLambda.SetToolTip(Me.txtLambda4, TP)
        Me.SuperToolTipLambda.SetToolTip(Me.txtLambda5, TP)
        Me.SuperToolTipLambda.SetToolTip(Me.txtLambda6, TP)
    End Sub

    ''' <summary>
    ''' Changing the zone only raises the form's modified flag.
    ''' </summary>
    Private Sub cmbZonaCompetenza_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbZonaCompetenza.SelectedIndexChanged
        Me.pModificato = True
    End Sub
End Class

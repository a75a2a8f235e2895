' Provides the event handling, default values and persistence for a Lombardy-method thermal bridge
' calculator built as a user control. Choosing a wall structure in cmbStru1 fills
' cmbStratoIsolante with its layers between the INTERNO and ESTERNO entries, so each layer's combo
' index is its material index plus one. Every input change, layer choice and archive round-trip
' ends in Calcola. Mostra loads a saved PonteTermico into the controls, and Registra writes the
' visible panel's values back into pPonte. The structure archive is loaded on a BackgroundWorker
' thread, and Mostra runs only once that load has completed.
Imports System.ComponentModel
Imports System.Text
Imports TERMOLOG.Archivi.Elementi

Partial Public Class ctrAbacoPonti_Lombardia

    ''' <summary>
    ''' Replaces a typed period (ASCII 46) or comma (ASCII 44) with the program's decimal separator,
    ''' so either key enters a valid decimal in the numeric fields.
    ''' </summary>
    Private Sub frm_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Me.KeyPress
        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
            If Not e.KeyChar.ToString().Equals(Strumenti.Programma.Sep_Dec) Then e.KeyChar = CChar(Strumenti.Programma.Sep_Dec)
        End If
    End Sub
#Region "Eventi"

    ''' <summary>
    ''' Delegate signature for reporting a result through the two values psiE and psiI.
    ''' </summary>
    Public Delegate Sub CalcolatoEventHandler(ByVal psiE As Double, ByVal psiI As Double)
    Public Delegate Sub NonProntoEventHandler()
    Public Delegate Sub ProntoEventHandler()

#End Region

#Region "Dichiarazioni"
#End Region

    Private Sub gridRisultati_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles gridRisultati.KeyDown
        ' Marks a key as handled, and so suppresses it, whenever Strumenti.Griglia.IsKeyPermesso
        ' rejects its key code; this keeps the results grid effectively read-only.
        e.Handled = Not Strumenti.Griglia.IsKeyPermesso(e.KeyCode)
    End Sub

    Private Sub cmbStru1_BeforeMultiColumnPopupOpen(sender As Object, e As CancelEventArgs) Handles cmbStru1.BeforeMultiColumnPopupOpen
        ' If the popup has fewer than three columns, On Error Resume Next skips the failing column
        ' lines rather than aborting the handler.
        On Error Resume Next

        ' all'apertura della combo
        ' setto la larghezza corretta delle colonne.

        cmbStru1.MultiColumnDisplayControl.Columns(1).StyleNormal = ""

        cmbStru1.MultiColumnDisplayControl.Columns(1).Width.Absolute = 50

        cmbStru1.MultiColumnDisplayControl.Columns(2).Width.Absolute = 50

        ' Column 0 takes whatever width remains after the two 50-pixel columns, the vertical
        ' scrollbar and a 10-pixel margin; for example, a 400-pixel popup with a 17-pixel
        ' scrollbar gives 400-50-50-17-10 = 273.
        cmbStru1.MultiColumnDisplayControl.Columns(0).Width.Absolute = cmbStru1.MultiColumnDisplayControl.Width - 50 - 50 - SystemInformation.VerticalScrollBarWidth - 10
        cmbStru1.MultiColumnDisplayControl.BackgroundStyle.Font = Me.Font

    End Sub


    Private Sub cmbStru1_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbStru1.SelectedIndexChanged
        On Error Resume Next

        ' Builds the Opaca for the structure selected in cmbStru1; its Materiali list drives the
        ' layer combo filled below.
        Dim laStruttuta As Opaca = CaricaOpaca(cmbStru1)

        cmbStratoIsolante.Enabled = True
        cmbStratoIsolante.BeginUpdate()
        cmbStratoIsolante.Items.Clear()
        ' The INTERNO and ESTERNO placeholders are added only when materials exist, so a structure
        ' with no layers leaves the combo empty.
        If laStruttuta.Materiali.Count > 0 Then
            cmbStratoIsolante.Items.Add(New Materiale("INTERNO"))
            For i As Integer = 0 To laStruttuta.Materiali.Count - 1
                cmbStratoIsolante.Items.Add(laStruttuta.Materiali(i))
            Next
            cmbStratoIsolante.Items.Add(New Materiale("ESTERNO"))
        End If
        cmbStratoIsolante.DisplayMember = "NomeComplesso"
        cmbStratoIsolante.EndUpdate()
        ' A negative cutoff is clamped to zero before it is passed to getStratoIsolante.
        If plambdaCutOff < 0 Then
            plambdaCutOff = 0
        End If
        ' A return of -1 means no insulating layer was found; the combo is cleared and disabled,
        ' and Calcola is called directly because no layer-selection event will fire to do it.
        If laStruttuta.getStratoIsolante(True, plambdaCutOff) = -1 Then
            cmbStratoIsolante.Items.Clear()
            cmbStratoIsolante.Enabled = False
            Calcola()
        Else
            ' Adds one to skip the INTERNO placeholder at index 0. Setting the index raises
            ' cmbStratoIsolante_SelectedIndexChanged, and that handler performs the recalculation.
            cmbStratoIsolante.SelectedIndex = laStruttuta.getStratoIsolante(True, plambdaCutOff) + 1
        End If
        cmbStratoIsolante.Refresh()
    End Sub

    Private Sub cmbStratoIsolante_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbStratoIsolante.SelectedIndexChanged
        On Error Resume Next
        ' The -1 check also ends the re-entrant call caused when this handler resets the selection
        ' below.
        If cmbStratoIsolante.SelectedIndex = -1 Then Exit Sub
        Dim StringaTesto As String = ""
        StringaTesto = cmbStratoIsolante.Text.ToLower
        ' The INTERNO and ESTERNO placeholders and any surface-conductance entry (text containing
        ' "adduttanza") are not real layers, so they are rejected and the selection is cleared
        ' instead of calculated.
        If StringaTesto = "interno" Or StringaTesto = "esterno" Or (StringaTesto.Contains("adduttanza")) Then
            MsgBox(My.Resources.Resources.Lo_strato & cmbStratoIsolante.Text & My.Resources.Resources._non_è_selezionabile, MsgBoxStyle.Information, My.Resources.Resources.Attenzione)
            cmbStratoIsolante.SelectedIndex = -1
        Else
            Calcola()
        End If
    End Sub


    ''' <summary>
    ''' Any change in a geometry, conductivity or angle input recalculates at once; values set from
    ''' code, as in Default_Mostra and Mostra, trigger this too.
    ''' </summary>
    Private Sub txt_PIL_Spil_ValueChanged(sender As System.Object, e As System.EventArgs) Handles txt_PIL_Liso_pil.ValueChanged, txt_PIL_Spil.ValueChanged, txt_PIL_lambda_iso_pil.ValueChanged, txt_PIL_LambdaPil.ValueChanged, txt_TRAVE_Liso_Tr.ValueChanged, txt_TRAVE_Lambda_iso_trave.ValueChanged, txt_TRAVE_Ltr.ValueChanged, txt_TRAVE_lambda_trave.ValueChanged, txt_PareteInterna_Lpin.ValueChanged, txt_balcone_liso_balcone.ValueChanged, txt_balcone_lambda_iso_balcone.ValueChanged, txt_balcone_lambda_trave.ValueChanged, txt_alfa.ValueChanged, txtSER_LTel.ValueChanged, txtSER_LambdaTel.ValueChanged
        Calcola()
    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ' Sets the pillar conductivity to 2; the resulting ValueChanged event recalculates.
        txt_PIL_LambdaPil.Value = 2

    End Sub

    Private Sub LinkLabel2_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        On Error Resume Next
        txt_TRAVE_lambda_trave.Value = 2
    End Sub

    Private Sub LinkLabel3_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel3.LinkClicked
        On Error Resume Next
        txt_balcone_lambda_trave.Value = 2
    End Sub


    Private Sub btnArchivio_Click(sender As Object, e As EventArgs) Handles btnArchivio.Click
        On Error Resume Next

        ' btnArchivio_Click and btnModificaStruttura_Click share the same type mapping and
        ' owner-form search.
        Dim ffrm As frmView
        Dim tipo As frmView.ETIPOSTRUTTURA
        ' A structure type outside the three listed cases leaves tipo at its enum default.
        Select Case Me.pTipoStruttura
            Case Opaca.E_TIPO.PARETE : tipo = frmView.ETIPOSTRUTTURA.OPACA_PARETE
            Case Opaca.E_TIPO.COPERTURA : tipo = frmView.ETIPOSTRUTTURA.OPACA_COPERTURA
            Case Opaca.E_TIPO.PAVIMENTO : tipo = frmView.ETIPOSTRUTTURA.OPACA_PAVIMENTO
        End Select
        Dim frmGenitore As Form = Nothing
        ' Searches up to three parent levels for the hosting Form to pass as the viewer's owner;
        ' if none of them is a Form, Nothing is passed.
        If TypeOf Me.Parent Is Form Then
            frmGenitore = Me.Parent
        End If
        If frmGenitore Is Nothing AndAlso TypeOf Me.Parent.Parent Is Form Then
            frmGenitore = Me.Parent.Parent
        End If
        If frmGenitore Is Nothing AndAlso TypeOf Me.Parent.Parent.Parent Is Form Then
            frmGenitore = Me.Parent.Parent.Parent
        End If
        ffrm = New frmView(Strumenti.Programma.Nome_db, Me.Edificio, ProgettoCorrente, tipo, frmGenitore, FolderTemp)
        ffrm.nomeDB = pnomeDB
        ffrm.ShowDialog()
        ' After the archive dialog closes, the structure list is reloaded synchronously on the UI
        ' thread with a wait cursor, so edits made in the archive appear in the combo refreshed by
        ' Strutture_Mostra.
        Me.Cursor = Cursors.WaitCursor
        pOpache.Clear()
        pOpache.SoloVersoEsterno = False
        pOpache.RetrieveFromDB(pnomeDB, ProgettoCorrente, False, False)
        Me.Cursor = Cursors.Arrow


        Strutture_Mostra()
        Calcola()
    End Sub

    Private Sub btnModificaStruttura_Click(sender As Object, e As EventArgs) Handles btnModificaStruttura.Click
        On Error Resume Next

        Dim ffrm As frmView
        Dim tipo As frmView.ETIPOSTRUTTURA
        Select Case Me.pTipoStruttura
            Case Opaca.E_TIPO.PARETE : tipo = frmView.ETIPOSTRUTTURA.OPACA_PARETE
            Case Opaca.E_TIPO.COPERTURA : tipo = frmView.ETIPOSTRUTTURA.OPACA_COPERTURA
            Case Opaca.E_TIPO.PAVIMENTO : tipo = frmView.ETIPOSTRUTTURA.OPACA_PAVIMENTO
        End Select

        Dim idDaSelezionare As Integer
        If Not cmbStru1.SelectedItem Is Nothing Then
            ' Passes the current structure's Id so the viewer opens with it preselected; with no
            ' selection, idDaSelezionare stays 0.
            idDaSelezionare = CType(cmbStru1.SelectedItem, Strumenti.clElementoCombo).Id
        End If

        Dim frmGenitore As Form = Nothing
        If TypeOf Me.Parent Is Form Then
            frmGenitore = Me.Parent
        End If
        If frmGenitore Is Nothing AndAlso TypeOf Me.Parent.Parent Is Form Then
            frmGenitore = Me.Parent.Parent
        End If
        If frmGenitore Is Nothing AndAlso TypeOf Me.Parent.Parent.Parent Is Form Then
            frmGenitore = Me.Parent.Parent.Parent
        End If
        ffrm = New frmView(Strumenti.Programma.Nome_db, Me.Edificio, ProgettoCorrente, tipo, frmGenitore, FolderTemp)
        ffrm.nomeDB = pnomeDB
        ffrm.IdEsternoDaSelezionare = idDaSelezionare
        ffrm.ShowDialog()
        ' Unlike btnArchivio_Click, this handler does not reload pOpache before refreshing the
        ' combo.
        Strutture_Mostra()
        Calcola()
    End Sub

    Private Sub LinkLabel6_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel6.LinkClicked
        On Error Resume Next
        Dim frmCutoffAbaco As New TERMOLOG.frmAbacoPonti_LambdaCutOff

        ' Pre-fills the dialog with the current cutoff to three decimals.
        frmCutoffAbaco.txtLambdaCutOff.Text = plambdaCutOff.ToString("0.000")

        If frmCutoffAbaco.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' If the text does not parse, CDbl raises an error; On Error Resume Next then skips
            ' the assignment, and the previous cutoff is kept.
            plambdaCutOff = CDbl(frmCutoffAbaco.txtLambdaCutOff.Text)
            ' A zero or negative entry falls back to 0.07 W/mK, so the insulating-layer search
            ' always has a positive threshold.
            If plambdaCutOff <= 0 Then
                plambdaCutOff = 0.07
            End If
            ' The structures are redisplayed because the cutoff changes which layer
            ' getStratoIsolante reports as insulating.
            Me.Strutture_Mostra()
            Me.ToolTip1.SetToolTip(Me.LinkLabel6, "Lambda: " & plambdaCutOff.ToString("0.000") & " W/mK")
        End If

    End Sub

    Private Sub LinkLabel4_Click(sender As Object, e As EventArgs) Handles LinkLabel4.Click
        On Error Resume Next
        Dim messaggio As String = My.Resources.Resources.Il_programma_consente_di_selez & "λ" & My.Resources.Resources.max_isolante
        MsgBox(messaggio, MsgBoxStyle.Information, My.Resources.Resources.Informazioni)
    End Sub


    Private Sub LinkLabelRisultati_Click(sender As Object, e As EventArgs) Handles LinkLabelRisultati.Click
        On Error Resume Next
        ' Toggles the results grid on each click.
        gridRisultati.Visible = Not gridRisultati.Visible
    End Sub

    ''' <summary>
    ''' Every database reload and archive dialog in this control works on the global current project
    ''' returned here.
    ''' </summary>
    Private Function ProgettoCorrente() As TERMOLOG.Archivi.clProgetto
        Return TERMOLOG.Archivi.ClGlobal.prog
    End Function


End Class


#Region "Default Pareti"
Partial Public Class ctrAbacoPonti_Lombardia

    ''' <summary>
    ''' Restores factory input values. Each assignment that changes a value raises ValueChanged, so
    ''' Calcola may run several times during the reset.
    ''' </summary>
    Public Sub Default_Mostra()
        On Error Resume Next
        txt_PIL_Spil.Value = 0.4
        txt_PIL_LambdaPil.Value = 2
        txt_PIL_Liso_pil.Value = 0.05
        txt_PIL_lambda_iso_pil.Value = 0.4

        txtSER_LTel.Value = 0.1
        txtSER_LambdaTel.Value = 2

        txt_TRAVE_Ltr.Value = 0.5
        txt_TRAVE_lambda_trave.Value = 2
        txt_TRAVE_Liso_Tr.Value = 0.05
        txt_TRAVE_Lambda_iso_trave.Value = 0.04

        txt_balcone_lambda_trave.Value = 2
        txt_balcone_liso_balcone.Value = 0.05
        txt_balcone_lambda_iso_balcone.Value = 0.04

        txt_alfa.Value = 20

        txt_PareteInterna_Lpin.Value = 0.3
    End Sub

    Public Sub Default_Salva()
        On Error Resume Next
        ' Overwrites the defaults file in the INI folder on every save.
        Dim CompletoFile As String = System.IO.Path.Combine(Strumenti.Programma.Folder_INI, "Abaco_Ponti_DefaultN" & ".txt")
        Dim Stringa As New Text.StringBuilder

        ' Writes 15 values, each followed by "|", so the text ends with a trailing separator. The
        ' field order matches the assignment order in Default_Mostra, and any reader of this file
        ' depends on that position.
        Stringa.Append(Default_ConvertiNumero(txt_PIL_Spil.Text) & "|")
        Stringa.Append(Default_ConvertiNumero(txt_PIL_LambdaPil.Text) & "|")
        Stringa.Append(Default_ConvertiNumero(txt_PIL_Liso_pil.Text) & "|")
        Stringa.Append(Default_ConvertiNumero(txt_PIL_lambda_iso_pil.Text) & "|")

        Stringa.Append(Default_ConvertiNumero(txtSER_LTel.Text) & "|")
        Stringa.Append(Default_ConvertiNumero(txtSER_LambdaTel.Text) & "|")

        Stringa.Append(Default_ConvertiNumero(txt_TRAVE_Ltr.Text) & "|")
        Stringa.Append(Default_ConvertiNumero(txt_TRAVE_lambda_trave.Text) & "|")
        Stringa.Append(Default_ConvertiNumero(txt_TRAVE_Liso_Tr.Text) & "|")
        Stringa.Append(Default_ConvertiNumero(txt_TRAVE_Lambda_iso_trave.Text) & "|")
        Stringa.Append(Default_ConvertiNumero(txt_balcone_lambda_trave.Text) & "|")
        Stringa.Append(Default_ConvertiNumero(txt_balcone_liso_balcone.Text) & "|")
        Stringa.Append(Default_ConvertiNumero(txt_balcone_lambda_iso_balcone.Text) & "|")
        Stringa.Append(Default_ConvertiNumero(txt_alfa.Text) & "|")
        Stringa.Append(Default_ConvertiNumero(txt_PareteInterna_Lpin.Text) & "|")


        System.IO.File.WriteAllText(CompletoFile, Stringa.ToString)
    End Sub
    ''' <summary>
    ''' Normalises a number to culture-invariant text. Str always uses a period and adds a leading
    ''' space for non-negative values, which Trim removes; for example, "2,5" under a comma-decimal
    ''' culture gives CDbl 2.5, Str " 2.5" and the result "2.5".
    ''' </summary>
    Public Function Default_ConvertiNumero(ByVal stringa As String) As String
        On Error Resume Next


        ' Empty input returns the integer 0, which is converted to the string "0"; non-numeric
        ' text also gives "0".
        If stringa = "" Then Return 0
        Dim risultato As String
        If IsNumeric(stringa) Then
            risultato = Trim(Str(CDbl(stringa)))
        Else
            risultato = "0"
        End If
        Return risultato
    End Function

    Private Sub Mostra()
        On Error Resume Next
        If pPonte Is Nothing Then Exit Sub
        Dim IlPonte As PonteTermico = pPonte

        ' The cutoff is restored before Strutture_Mostra runs, because selecting a structure uses
        ' it to choose the insulating layer.
        plambdaCutOff = IlPonte.Abaco_LambdaCutOff

        pCasoScelto = CType(IlPonte.Tipo, PonteTermicoLombardo.E_TIPO_PONTE)
        pCategoriaScelta = PonteTermicoLombardo.GetCategoriaFromTipo(IlPonte.Tipo)
        SistemaForm()
        Strutture_Mostra()
        ' Selecting the saved structure raises cmbStru1_SelectedIndexChanged, which fills the
        ' layer combo before the saved layer position is applied below.
        For i As Integer = 0 To cmbStru1.Items.Count - 1
            If IlPonte.Abaco_IDStruttura = CType(cmbStru1.Items(i), Strumenti.clElementoCombo).Id Then
                cmbStru1.SelectedIndex = i
                Exit For
            End If
        Next

        ' Only a bridge already saved (Id greater than 0) has stored layer and input values; a new
        ' one keeps the automatically chosen layer and the current inputs.
        If pPonte.Id > 0 Then
            ' The stored position is a material index, so one is added for the INTERNO
            ' placeholder. A stored -1 selects INTERNO itself, and the layer handler then rejects
            ' it.
            cmbStratoIsolante.SelectedIndex = IlPonte.Abaco_PosStratoIsolante + 1

            If pCategoriaScelta = PonteTermicoLombardo.E_CATEGORIA.Balcone Then
                txt_balcone_lambda_iso_balcone.Value = IlPonte.Abaco_LambdaIsolanteStrutturaSecondaria
                txt_balcone_liso_balcone.Value = IlPonte.Abaco_SpessoreIsolanteStrutturaSecondaria
                txt_balcone_lambda_trave.Value = IlPonte.Abaco_LambdaTrave
            ElseIf pCategoriaScelta = PonteTermicoLombardo.E_CATEGORIA.Parete_con_pilastro Or pCategoriaScelta = PonteTermicoLombardo.E_CATEGORIA.Angolo_sporgente Or pCategoriaScelta = PonteTermicoLombardo.E_CATEGORIA.Angolo_rientrante Then
                txt_PIL_lambda_iso_pil.Value = IlPonte.Abaco_LambdaIsolanteStrutturaSecondaria
                txt_PIL_Liso_pil.Value = IlPonte.Abaco_SpessoreIsolanteStrutturaSecondaria
                txt_PIL_LambdaPil.Value = IlPonte.Abaco_LambdaPilastro
                txt_PIL_Spil.Value = IlPonte.Abaco_SPilastro
            ElseIf pCategoriaScelta = PonteTermicoLombardo.E_CATEGORIA.Compluvi_e_displuvi Then
                txt_alfa.Value = IlPonte.Abaco_Alfa
            ElseIf pCategoriaScelta = PonteTermicoLombardo.E_CATEGORIA.Parete_con_copertura_piana Or pCategoriaScelta = PonteTermicoLombardo.E_CATEGORIA.Parete_solaio Then
                txt_TRAVE_Lambda_iso_trave.Value = IlPonte.Abaco_LambdaIsolanteStrutturaSecondaria
                txt_TRAVE_Liso_Tr.Value = IlPonte.Abaco_SpessoreIsolanteStrutturaSecondaria
                txt_TRAVE_lambda_trave.Value = IlPonte.Abaco_LambdaTrave
            ElseIf pCategoriaScelta = PonteTermicoLombardo.E_CATEGORIA.Parete_esterna_con_parete_interna Then
                txt_PareteInterna_Lpin.Value = IlPonte.Abaco_LPareteInterna
            ElseIf pCategoriaScelta = PonteTermicoLombardo.E_CATEGORIA.Parete_con_serramento Then
                txtSER_LTel.Value = IlPonte.Abaco_LTelaio
                txtSER_LambdaTel.Value = IlPonte.Abaco_LambdaTelaio
            End If

        End If
        IlPonte = Nothing
        ' The exit flag is cleared before the final calculation.
        pEsci = False
        Calcola()
    End Sub

    ''' <summary>
    ''' Copies the abaco parameters and Tipo from the control's working pPonte onto the bridge
    ''' passed in.
    ''' </summary>
    Public Sub Registra(ByVal ilPonte As PonteTermico)

        On Error Resume Next
        ilPonte.Abaco_Alfa = pPonte.Abaco_Alfa
        ilPonte.Abaco_IDStruttura = pPonte.Abaco_IDStruttura
        ilPonte.Abaco_L1 = pPonte.Abaco_L1
        ilPonte.Abaco_L2 = pPonte.Abaco_L2
        ilPonte.Abaco_LambdaCutOff = pPonte.Abaco_LambdaCutOff

        ilPonte.Abaco_LambdaEq = pPonte.Abaco_LambdaEq
        ilPonte.Abaco_LambdaIsolanteStrutturaSecondaria = pPonte.Abaco_LambdaIsolanteStrutturaSecondaria
        ilPonte.Abaco_Lambdapil = pPonte.Abaco_Lambdapil
        ilPonte.Abaco_LambdaPilastro = pPonte.Abaco_LambdaPilastro
        ilPonte.Abaco_LambdaTelaio = pPonte.Abaco_LambdaTelaio
        ilPonte.Abaco_LambdaTrave = pPonte.Abaco_LambdaTrave
        ilPonte.Abaco_LisoPAR = pPonte.Abaco_LisoPAR
        ilPonte.Abaco_LPAR = pPonte.Abaco_LPAR
        ilPonte.Abaco_LPareteInterna = pPonte.Abaco_LPareteInterna
        ilPonte.Abaco_Lpil = pPonte.Abaco_Lpil
        ilPonte.Abaco_LTelaio = pPonte.Abaco_LTelaio
        ilPonte.Abaco_LTrave = pPonte.Abaco_LTrave
        ilPonte.Abaco_PosStratoIsolante = pPonte.Abaco_PosStratoIsolante
        ilPonte.Abaco_RPar = pPonte.Abaco_RPar
        ilPonte.Abaco_Rse = pPonte.Abaco_Rse
        ilPonte.Abaco_Rsi = pPonte.Abaco_Rsi
        ilPonte.Abaco_SIsopil = pPonte.Abaco_SIsopil
        ilPonte.Abaco_SpessoreIsolanteStrutturaSecondaria = pPonte.Abaco_SpessoreIsolanteStrutturaSecondaria
        ilPonte.Abaco_Spil = pPonte.Abaco_Spil
        ilPonte.Abaco_SpessoreIsolanteStrutturaSecondaria = pPonte.Abaco_SpessoreIsolanteStrutturaSecondaria
        ilPonte.Abaco_Spil = pPonte.Abaco_Spil
        ilPonte.Abaco_SPilastro = pPonte.Abaco_SPilastro
        ilPonte.Tipo = pPonte.Tipo
        ilPonte.Abaco_UPAR = pPonte.Abaco_UPAR
        ilPonte.Abaco_Upil = pPonte.Abaco_Upil
        ilPonte.Abaco_UStar = pPonte.Abaco_UStar
        ilPonte.Abaco_UTEL = pPonte.Abaco_UTEL

        ilPonte.Abaco_UTRV = pPonte.Abaco_UTRV


    End Sub

    ''' <summary>
    ''' Builds or updates pPonte from the current controls; a missing pPonte is created first.
    ''' </summary>
    Private Function Registra() As Boolean
        On Error Resume Next
        If pPonte Is Nothing Then
            pPonte = New PonteTermico
        End If

        Dim IDStruttura As Integer
        If Not cmbStru1.SelectedItem Is Nothing Then
            ' With no structure selected, the stored structure Id stays 0.
            IDStruttura = CType(cmbStru1.SelectedItem, Strumenti.clElementoCombo).Id
        End If

        With pPonte
            .Abaco_IDStruttura = IDStruttura
            .MetodoCalcolo = PonteTermico.TIPO_CALCOLO.ABACO_CESTEC


            .Abaco_LambdaCutOff = plambdaCutOff
            ' Subtracts one to undo the INTERNO offset. The first material is stored as 0, the
            ' INTERNO entry as -1, and no selection as -2.
            .Abaco_PosStratoIsolante = cmbStratoIsolante.SelectedIndex - 1

            ' Panels are tested in this order and only the first visible one is stored. Fields
            ' that do not belong to that category are zeroed so old values are not kept.
            If Panel_BAL.Visible Then
                .Abaco_Alfa = 0
                .Abaco_LambdaTrave = txt_balcone_lambda_trave.Value
                .Abaco_LPareteInterna = 0
                .Abaco_LTrave = 0
                .Abaco_SPilastro = 0
            ElseIf Panel_PIL.Visible Then
                .Abaco_Alfa = 0
                .Abaco_LambdaPilastro = txt_PIL_LambdaPil.Value
                .Abaco_LambdaTrave = 0
                .Abaco_LPareteInterna = 0
                .Abaco_LTrave = 0
                .Abaco_SPilastro = txt_PIL_Spil.Value
            ElseIf Panel_COM.Visible Then
                .Abaco_Alfa = txt_alfa.Value
                .Abaco_LambdaPilastro = 0
                .Abaco_LambdaTrave = 0
                .Abaco_LPareteInterna = 0
                .Abaco_LTrave = 0
                .Abaco_SPilastro = 0
            ElseIf Panel_COP.Visible Then
                .Abaco_Alfa = 0
                .Abaco_LambdaPilastro = 0
                .Abaco_LambdaTrave = txt_TRAVE_lambda_trave.Value
                .Abaco_LPareteInterna = 0
                .Abaco_LTrave = 0
                .Abaco_SPilastro = 0
            ElseIf Panel_PIN.Visible Then
                .Abaco_Alfa = 0
                .Abaco_LambdaIsolanteStrutturaSecondaria = 0
                .Abaco_SpessoreIsolanteStrutturaSecondaria = 0
                .Abaco_LambdaPilastro = 0
                .Abaco_LambdaTrave = 0
                .Abaco_LPareteInterna = txt_PareteInterna_Lpin.Value
                .Abaco_LTrave = 0
                .Abaco_SPilastro = 0
            ElseIf Panel_SER.Visible Then
                .Abaco_LTelaio = txtSER_LTel.Value
                .Abaco_LambdaTelaio = txtSER_LambdaTel.Value
            End If

            ' The chosen case is stored as its integer value, which Mostra casts back to
            ' E_TIPO_PONTE.
            .Tipo = CInt(pCasoScelto)

        End With
    End Function

#Region "Background"

    Private Sub BackgroundWorker1_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        ' Runs on the worker thread. It loads every opaque structure, not only those facing
        ' outside, for the current project.
        pOpache.SoloVersoEsterno = False
        pOpache.RetrieveFromDB(pnomeDB, ProgettoCorrente, False, False)
    End Sub

    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        ' RunWorkerCompleted is raised on the UI thread in Windows Forms, so the control can be
        ' shown and filled here. Pronto is raised only after Mostra has loaded and calculated the
        ' bridge.
        Me.Visible = True
        Me.Mostra()
        Me.Cursor = Cursors.Arrow
        RaiseEvent Pronto()
    End Sub

#End Region

End Class
#End Region

#Region "Ponti1"
Partial Public Class ctrAbacoPonti_Lombardia
    Inherits System.Windows.Forms.UserControl

End Class
#End Region

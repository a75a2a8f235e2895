' Sets up the project form for a brand-new structure: it picks the next progressive number, fills
' the name, code, type, location, limits and check-box defaults, and recalculates the boundary
' conditions. When the structure is glazing, it then asks for glass and gas layers in a dialog.
' The data listener is suspended for the whole setup and reactivated only at the end, followed by
' calculation-node generation. Two exit flags are held True while the controls are filled and
' cleared just before the boundary-condition recalculation.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports RensaTra.Controlli
Imports RensaTra
Imports TERMOLOG.Archivi.ClGlobal
Imports TERMOLOG.Strumenti

Partial Public Class frm_Progetta
    Inherits RensaTra.LogicalForm

    'INIZIO AMBIENTE
    Private p_EsciSubito As Boolean
    Private p_EsciCalcolo As Boolean
    Private pModificato As Boolean 'indica se l'utente ha modificato manualmente un riga terminata
    ''' <summary>
    ''' Zero marks a structure that has no stored identity yet; Struttura_Nuova always resets it to
    ''' 0.
    ''' </summary>
    Public IDStruttura As Integer
    ''' <summary>
    ''' Category text that drives the default name, the three-letter code prefix and the type combo
    ''' of a new structure.
    ''' </summary>
    Private CategoriaStruttura_perNuovo_COMBO As String
    ''' <summary>
    ''' True when editing the general archive rather than a project; it decides whether location,
    ''' limits and year are locked.
    ''' </summary>
    Private LavoroSuArchivioGenerale As Boolean

    Private Sub Struttura_Nuova()
        ' Any runtime error in the steps below is skipped and execution continues with the next
        ' statement.
        On Error Resume Next
        ' Suspended first so that the many control assignments below are not recorded as edits.
        dataListener.SospendiListener()
        Dim nomeNuovoElemento As String
        Dim numeroProgressivoNuovaStruttura As Integer

        'AVANZAMENTO
        numeroProgressivoNuovaStruttura = Archivi.Elementi.clCollezioneOpache.LastID(nomeDb, Nothing, False, False) + 1
        ' Zero means the structure has no saved identity.
        Me.IDStruttura = 0
        Me.p_EsciSubito = True
        Me.p_EsciCalcolo = True  '<---------------- non fa partire i limiti
        'AVANZAMENTO
        Me.Struttura_initGrid()
        ' Example: category "Parete" and LastID 6 give progressive 7, so the name ends with "-
        ' Parete 7".
        nomeNuovoElemento = My.Resources.Nuova_struttura & " - " & Me.CategoriaStruttura_perNuovo_COMBO & " " & numeroProgressivoNuovaStruttura
        Me.txtNome.Text = nomeNuovoElemento

        ' AVANZAMENTO
        Me.txtCodice.Text = Microsoft.VisualBasic.Left(Me.CategoriaStruttura_perNuovo_COMBO, 3).ToUpper & numeroProgressivoNuovaStruttura.ToString("000")

        ' SelectedIndex stays -1 when the category text matches no combo item, so the type falls
        ' back to "Parete" with the second external-environment entry.
        Me.cmbTipo.Text = Me.CategoriaStruttura_perNuovo_COMBO
        If cmbTipo.SelectedIndex = -1 Then
            cmbTipo.Text = "Parete"
            cmbAmbienteEsterno.SelectedIndex = 1
        End If
        ' Floors and ceilings are always horizontal; other types get "Verticale" only when no
        ' disposition is already selected.
        If cmbTipo.Text = "Pavimento" Or cmbTipo.Text = "Soffitto" Then
            cmbDisposizione.Text = "Orizzontale"
        Else
            If cmbDisposizione.SelectedIndex = -1 Then
                cmbDisposizione.Text = "Verticale"
            End If
        End If
        'AVANZAMENTO
        Me.Struttura_AggiungiAdduttanzaANuovo()
        Me.cmbAnno.Text = Now.Year
        Me.cmbColore.SelectedIndex = 0
        ' In project mode, location, limits and year are copied from the current project, or fixed
        ' to a default city and regional limits without one, and then locked; in archive mode they
        ' stay editable and, without a project, only the city is set.
        If Me.LavoroSuArchivioGenerale = False Then
            If Me.progettoCorrente Is Nothing Then
                Me.cmbComune.Text = "Milano"
                Me.cmbLimiti.Text = My.Resources.Limiti_relativi_alla_Regione_L
            Else
                Me.cmbComune.Text = Me.progettoCorrente.Comune
                Me.cmbLimiti.Text = LimitiENormative.GETTesto_DaNomeXML(Me.progettoCorrente.Limiti)
            End If
            Me.cmbComune.Enabled = False
            Me.cmbLimiti.Enabled = False
            Me.cmbAnno.Enabled = False
        Else
            If Me.progettoCorrente IsNot Nothing Then
                Me.cmbComune.Text = Me.progettoCorrente.Comune
                Me.cmbLimiti.Text = LimitiENormative.GETTesto_DaNomeXML(Me.progettoCorrente.Limiti)
            Else
                Me.cmbComune.Text = "Milano"
            End If
        End If
        Call Me.Calcolo_AggiornaIndiceZonaComune()
        ' A value of -1 means no default dispersion direction, so "Esterno" is used.
        If Me.versoDispDefault <> -1 Then
            Me.cmbDisperdeVerso.Text = VERSO_DaEnumAStringa(Me.versoDispDefault)
        Else
            Me.cmbDisperdeVerso.Text = "Esterno"
        End If

        ' Called directly so the dependent setup runs even when the text assignment left the
        ' selected index unchanged.
        Me.cmbDisperdeVerso_SelectedIndexChanged(Me.cmbDisperdeVerso, New EventArgs)
        Me.cmbOrientamento.Text = "S"
        Me.txtArea.Text = "0"
        Me.txtB.Text = "0"
        Me.txtH.Text = "0"
        Me.chkIgro.Checked = True
        Me.chkSfasa.Checked = True
        Me.chkTrasmittanza.Checked = True
        Me.chkGlaserAuto.Checked = True
        Me.chkVerificheAutomatiche.Checked = False
        Me.chkIntervento.Checked = False

        Me.txtboxUprima.Enabled = False
        Me.LabelUprima.Enabled = False
        ' Uprima is editable only for a project (not the archive) flagged SuperBonusProgettista.
        If Me.LavoroSuArchivioGenerale = False AndAlso progettoCorrente IsNot Nothing AndAlso (progettoCorrente.SuperBonusProgettista) Then
            Me.txtboxUprima.Enabled = True
            Me.LabelUprima.Enabled = True
        End If


        Me.chkCip.Checked = True
        Me.chkDisCAM.Checked = True
        Me.txtCip.Value = 0
        Me.CmbIsolamento.SelectedIndex = 0

        ' Cleared only after every default is in place, so the recalculation below runs on the
        ' complete set of values.
        Me.p_EsciSubito = False
        Me.p_EsciCalcolo = False

        Me.Calcolo_ricalcolaCondizioniContorno(True)

        ' Without a project the check is always on; with one it is off when the form is shown in
        ' certifier mode.
        Me.ControllareComuneELimiti = True
        If Me.progettoCorrente IsNot Nothing Then
            Me.ControllareComuneELimiti = Not Me.VisualizzaComeCERTIFICATORE
        End If

        ' Fixed starting values for the four coefficient fields.
        Me.txthce.Text = 15
        Me.txthre.Text = 8
        Me.txthci.Text = 3
        Me.txthri.Text = 5
        Me.txtPercorso.Text = ""
        Me.txtboxUprima.Text = 0

        If Struttura_isVetro(False) Then
            Me.txtAngolo.Text = 0
            Me.initFormPerVetro()
            Using frm As New frm_Progetta_Vetro
                Me.GetMaterialiIntercapedine(frm.cmbGas)
                Me.GetMaterialiVetro(frm.cmbVetro)

                ' The form is shown first so it stays visible behind the modal glazing dialog.
                Me.Show()

                If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                    Dim idvetro As Integer = CType(frm.cmbVetro.SelectedItem, clElementoCombo).Id
                    Dim idGas As Integer = CType(frm.cmbGas.SelectedItem, clElementoCombo).Id
                    Dim eI As Double = frm.txtEpsiloninterno.Text
                    Dim eE As Double = frm.txtEpsilonEsterno.Text
                    Dim sV As Double = frm.txtsVetro.Text
                    Dim sI As Double = frm.txtSInter.Text
                    ' Index 0 fills row 2 with a single pane; index 1 fills rows 2-4 as glass,
                    ' gas, glass; index 2 fills rows 2-6 alternating glass and gas. Column 2 takes
                    ' the thickness and columns 10 and 11 the two emissivities. Any other index
                    ' adds no layers.
                    Select Case frm.cmbNumVetri.SelectedIndex
                        Case 0
                            Me.Materiale_Aggiungi(2, idvetro, False)
                            Me.Struttura_AggiornaRiga(2, sV, False)
                            Me.foglio(2, 2).CellValue = sV
                            Me.foglio(2, 10).CellValue = eI
                            Me.foglio(2, 11).CellValue = eE
                            ' Example: sV = 4 gives the resource text followed by "4 mm".
                            Me.txtNome.Text = My.Resources.Vetro & CInt(sV).ToString & " mm"
                        Case 1
                            Me.Materiale_Aggiungi(2, idvetro, False)
                            Me.Materiale_Aggiungi(3, idGas, False)
                            Me.Materiale_Aggiungi(4, idvetro, False)
                            Me.foglio(2, 10).CellValue = eE
                            Me.foglio(2, 11).CellValue = eE
                            Me.foglio(2, 2).CellValue = sV
                            Me.foglio(3, 2).CellValue = sI
                            Me.foglio(4, 10).CellValue = eI
                            Me.foglio(4, 11).CellValue = eE
                            Me.foglio(4, 2).CellValue = sV
                            Me.Struttura_AggiornaRiga(2, sV, False)
                            Me.Struttura_AggiornaRiga(3, sI, False)
                            Me.Struttura_AggiornaRiga(4, sV, False)
                            ' Example: sV = 4 and sI = 16 give "4-16-4" followed by the gas name
                            ' in brackets.
                            Me.txtNome.Text = My.Resources.Vetro & CInt(sV).ToString & "-" & CInt(sI).ToString & "-" & CInt(sV).ToString & " (" & frm.cmbGas.Text & ")"
                        Case 2
                            Me.Materiale_Aggiungi(2, idvetro, False)
                            Me.Materiale_Aggiungi(3, idGas, False)
                            Me.Materiale_Aggiungi(4, idvetro, False)
                            Me.Materiale_Aggiungi(5, idGas, False)
                            Me.Materiale_Aggiungi(6, idvetro, False)
                            Me.foglio(2, 10).CellValue = eI
                            Me.foglio(2, 11).CellValue = eE
                            ' The middle pane gets the external emissivity in both columns.
                            Me.foglio(4, 10).CellValue = eE
                            Me.foglio(4, 11).CellValue = eE
                            Me.foglio(6, 10).CellValue = eI
                            Me.foglio(6, 11).CellValue = eE
                            Me.foglio(2, 2).CellValue = sV
                            Me.foglio(3, 2).CellValue = sI
                            Me.foglio(4, 2).CellValue = sV
                            Me.foglio(5, 2).CellValue = sI
                            Me.foglio(6, 2).CellValue = sV
                            Me.Struttura_AggiornaRiga(2, sV, False)
                            Me.Struttura_AggiornaRiga(3, sI, False)
                            Me.Struttura_AggiornaRiga(4, sV, False)
                            Me.Struttura_AggiornaRiga(5, sI, False)
                            Me.Struttura_AggiornaRiga(6, sV, False)
                            Me.txtNome.Text = My.Resources.Vetro & CInt(sV).ToString & "-" & CInt(sI).ToString & "-" & CInt(sV).ToString & "-" & CInt(sI).ToString & "-" & CInt(sV).ToString & " (" & frm.cmbGas.Text & ")"
                        Case Else
                    End Select
                    ' On OK the glazing path returns here, so the random colour below never runs
                    ' for it; the listener is reactivated and the nodes are generated before
                    ' returning. On Cancel the normal path continues.
                    Me.pModificato = True
                    ' Ends the grid update before cell (2,2), the first layer row, is activated.
                    foglio.EndUpdate()
                    foglio.CurrentCell.Activate(2, 2)
                    Me.txtNome.Focus()
                    Me.dataListener.AttivaListener()
                    Me.generaNodiDiCalcolo()
                    Exit Sub
                End If
            End Using
        End If


        Dim Colore As Random = New Random
        ' Next(0, 255) returns 0 to 254, so each channel stays below 255 while alpha is fully
        ' opaque.
        Me.btnColore.BackColor = Drawing.Color.FromArgb(255, Colore.Next(0, 255), Colore.Next(0, 255), Colore.Next(0, 255))
        ' The default layout is not a user change, unlike the glazing path, which sets the flag to
        ' True.
        Me.pModificato = False
        If CtrDocs1 IsNot Nothing Then Me.CtrDocs1.Reset()
        Me.txtNome.Focus()
        Me.SistemaPanelDatiGenerali()

        ' Reactivated and reset only after all defaults are set, then the calculation nodes are
        ' built from the finished grid.
        Me.dataListener.AttivaListener()
        Me.dataListener.ResetListener()
        Me.generaNodiDiCalcolo()
    End Sub

End Class

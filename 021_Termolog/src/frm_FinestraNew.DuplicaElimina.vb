' Handles duplicating and deleting the window structure being edited, saving its thumbnail image,
' and the form events that copy combo and checkbox choices into istanzaFinestra and show the
' recomputed thermal values. Most handlers follow one path: copy form values into istanzaFinestra,
' call one of its Calcola_ methods, write the result back into a field, then refresh the overall
' transmittance check. The methods share several form-level flags: IDStruttura (0 means nothing
' loaded), mantieniValori (blocks writes into the instance), pModificato and dataListener (unsaved
' edits) and primoSecondo (first or second glazing/frame set). Nearly every routine runs under On
' Error Resume Next, so a failing step is skipped and the next one still runs. Option Compare Text
' makes the = and <> string comparisons here case-insensitive.
Option Compare Text

Imports DevComponents.DotNetBar
Imports System.Data.SqlServerCe
Imports System.Drawing.Drawing2D
Imports System.Math
Imports TERMOLOG.Archivi

Imports Libreria = TERMOLOG
Imports DevComponents.Editors

Partial Public Class frm_FinestraNew
   Inherits RensaTra.LogicalForm
#Region "Dichiarazioni - Form"
#End Region
#Region "METODI Funzionali -  form"
#Region "Procedure - Riservate"
   ''' <summary>
   ''' Returns the name given to the copy, or an empty result when no structure is loaded or the
   ''' duplicate dialog is cancelled, because the function value is never assigned on those paths.
   ''' </summary>
   Function Duplica(Optional ByVal NomeNuovo As String = "", Optional ByVal DisperdeVerso As String = "") As String
       On Error Resume Next

       If IDStruttura = 0 Then
           Dim MSG As New RensaTra.Controlli.LogicalMsgBox(My.Resources.Resources.Seleziona_una_struttura_dall_a, 0)
           MSG.SoloOk()
           MSG.ShowDialog(Me)
       Else

           Dim IDCorrente As Integer
           ' The source ID is kept before NuovaFinestra runs, so that Schedule_Duplica can copy
           ' from the original into the new instance's Id.
           IDCorrente = IDStruttura

           Dim listaDbCodici As List(Of String) = Nothing
           ' listaDbCodici goes in as Nothing and is read afterwards as the list of existing
           ' codes, so the last argument must fill it.
           Dim listaDbNomi As List(Of String) = Archivi.Elementi.clCollezioneFinestre.GetListaNomi(nomeDb, False, Nothing, listaDbCodici)

           Dim FormDuplica As New frmArchiviDuplica()


           ' Gives the dialog the same direction choices as this form, so the value it returns can
           ' be set back on cmbDisperdeVerso.
           For i As Integer = 0 To cmbDisperdeVerso.Items.Count - 1
               FormDuplica.cmbVerso.Items.Add(cmbDisperdeVerso.Items(i).ToString)
           Next

           ' The autocomplete lists are built from the original casing, before both lists are
           ' lowercased for the duplicate checks below.
           Dim autoCompleteCodici = New AutoCompleteStringCollection()
           autoCompleteCodici.AddRange(listaDbCodici.ToArray())
           FormDuplica.txtCodice.AutoCompleteCustomSource = autoCompleteCodici

           Dim autoCompleteNomi = New AutoCompleteStringCollection()
           autoCompleteNomi.AddRange(listaDbNomi.ToArray())
           FormDuplica.txtNome.AutoCompleteCustomSource = autoCompleteNomi


           ' Lowercased copies are passed for validation, so a typed "F01" can be matched against
           ' an existing "f01" however either is cased.
           listaDbCodici = listaDbCodici.ConvertAll(Function(p) p.ToLower)
           listaDbNomi = listaDbNomi.ConvertAll(Function(p) p.ToLower)


           FormDuplica.listaControlloCodici = listaDbCodici
           FormDuplica.listaControlloNomi = listaDbNomi

           ' Suggests a default name, for example "Finestra A" becomes "Finestra A [Copia]".
           FormDuplica.Nome = txtNome.Text & " [Copia]"
           FormDuplica.GeneraNuovoCodice(txtCodice.Text)
           FormDuplica.Verso = cmbDisperdeVerso.Text

           Dim Risp As DialogResult = FormDuplica.ShowDialog

           Dim NomeDopoDuplicazione As String
           Dim ModificaDopoDuplicazione As Boolean

           ' On OK the chosen name, code, direction and the edit-afterwards flag are read before
           ' the dialog is disposed. Any other result disposes it and leaves without changing the
           ' form.
           If Risp = Windows.Forms.DialogResult.OK Then
               NomeDopoDuplicazione = FormDuplica.Nome
               txtCodice.Text = FormDuplica.Codice
               Me.cmbDisperdeVerso.Text = FormDuplica.Verso
               ModificaDopoDuplicazione = FormDuplica.Modifica
               FormDuplica.Dispose()
           Else
               FormDuplica.Dispose()
               Exit Function
           End If

           ' Marks that the archive changed, so a caller of this form can tell it must refresh.
           HoRegistrato_Cancellato_Qualcosa = True

           ' A direction passed in by the caller takes priority over the one picked in the dialog.
           If DisperdeVerso <> "" Then Me.cmbDisperdeVerso.Text = DisperdeVerso

           ' The name is set before NuovaFinestra and set again if creation fails, so the form
           ' still shows the chosen name either way.
           txtNome.Text = NomeDopoDuplicazione


           ' Stays True while the new window is created and its schedule copied, and is lowered
           ' again once focus moves back to the name field.
           inDuplicazione = True
           If NuovaFinestra() = False Then
               txtNome.Text = NomeDopoDuplicazione
           Else
               cmbDisperdeVerso.Enabled = True
               ' The schedule is copied only when NuovaFinestra reports success, from the saved
               ' source ID into the new instance.
               Schedule_Duplica(IDCorrente, istanzaFinestra.Id)
           End If
           Me.selezionaTab(0)

           ' Clears the dirty state so that closing the form does not ask to save a copy that was
           ' just created.
           pModificato = False
           dataListener.ResetListener()

           txtNome.Focus()
           inDuplicazione = False

           ' Reopens this form modally when the user asked in the dialog to edit the copy.
           If ModificaDopoDuplicazione Then Me.ShowDialog()

           Duplica = txtNome.Text

       End If
   End Function
   ''' <summary>
   ''' Returns True only when the record was deleted and the form closed. It returns False in the
   ''' demo version, when the user does not confirm, or when the delete raises an error, and it also
   ''' returns False when no structure is loaded.
   ''' </summary>
   Function Elimina(ByVal MostraMessaggio As Boolean) As Boolean
       On Error Resume Next
       If Libreria.Strumenti.Programma.VersioneDEMO Then
           Libreria.Strumenti.Programma.MessaggioDEMO("")
           Return False
       End If

       If IDStruttura = 0 Then Exit Function


       If MostraMessaggio Then
           Dim Risp As MsgBoxResult
           ' oggetto2 warns that the structure is used in the dispersions and is shown only
           ' outside archive mode when StrutturaUtilizzataNelleDispersioni is set. Every other
           ' case gets oggetto1.
           Dim oggetto1 As String = My.Resources.Resources.A_seguito_dell_eliminazione_i_ & vbCr & My.Resources.Resources.Confermi_l_operazione
           Dim oggetto2 As String = My.Resources.Resources.La_struttura_che_vuoi_eliminar & vbCr & My.Resources.Resources.Eliminando_l_elemento_cancelli
           If LavoroSuArchivio Then
               Risp = (New RensaTra.Controlli.LogicalMsgBox(oggetto1, 0).ShowDialog(Me))
           Else
               If StrutturaUtilizzataNelleDispersioni Then
                   Risp = (New RensaTra.Controlli.LogicalMsgBox(oggetto2, 0).ShowDialog(Me))
               Else
                   Risp = (New RensaTra.Controlli.LogicalMsgBox(oggetto1, 0).ShowDialog(Me))
               End If
           End If

           ' Any answer other than Yes, including closing the box, cancels the delete.
           If Risp <> MsgBoxResult.Yes Then Return False
       End If

       ' In archive mode, with isLogical set, the cloud delete is sent first, while the element
       ' can still be looked up by IDStruttura.
       If Libreria.Strumenti.Programma.isLogical AndAlso LavoroSuArchivio Then
           Dim elemento = Archivi.Elementi.clCollezioneFinestre.RetrieveElemento(IDStruttura)
           Archivi.ctrCloud.SincronizzaElemento_Elimina(elemento)
       End If

       ' Clears errors left by the earlier steps under On Error Resume Next, so the check below
       ' only reflects EliminaFinestraFromID.
       Err.Clear()
       Libreria.Archivi.Elementi.Finestra.EliminaFinestraFromID(nomeDb, IDStruttura)
       If Err.Number <> 0 Then Return False

       HoRegistrato_Cancellato_Qualcosa = True

       ' Outside archive mode, a structure used in the dispersions is also removed from the
       ' project's dispersion table, but only after the database delete succeeded.
       If (LavoroSuArchivio = False And StrutturaUtilizzataNelleDispersioni) Then
           Libreria.frmTermolog.DISPERSIONI_EliminaStrutturaDaTabella(oggettoDispersioni, Libreria.Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA, IDStruttura)
       End If

       Me.Close()
       Return True
   End Function


   ''' <summary>
   ''' Draws the current structure on a white 155 by 125 bitmap through FinestraPerDisegno and saves
   ''' it in the program's image folder, named after the ID, for example "fin-42.bmp" for ID 42. A
   ''' later call for the same ID overwrites the same file.
   ''' </summary>
   Public Sub DisegnaThumb()
       On Error Resume Next
       Dim largThumb As Single
       Dim altThumb As Single
       largThumb = 155
       altThumb = 125

       Dim bmp As New Bitmap(largThumb, altThumb, Imaging.PixelFormat.Format24bppRgb)
       Dim g As Graphics = Graphics.FromImage(bmp)

       g.Clear(Color.White)

       Dim fin As Archivi.Elementi.FinestraPerDisegno

       fin = New Archivi.Elementi.FinestraPerDisegno(Me.IDStruttura, nomeDb, progettoCorrente, foldertemp)
       fin.disegna(g, largThumb, altThumb, False, False, False)

       fin = Nothing

       bmp.Save(IO.Path.Combine(Libreria.Strumenti.Programma.Folder_Immagini(), String.Format("fin-{0}.bmp", IDStruttura.ToString)))

       g.Dispose()
       bmp.Dispose()

   End Sub


   ''' <summary>
   ''' Skipped while mantieniValori is set, so that loading stored values into the combos does not
   ''' write back into the instance or start a new calculation.
   ''' </summary>
   Private Sub DaFormAIstanza_e_Calcola_Rs()
       On Error Resume Next
       If istanzaFinestra Is Nothing Then Exit Sub
       If mantieniValori Then Exit Sub

       istanzaFinestra.cmbSpessoreIntercapedine = cmbSpessoreIntercapedine.SelectedIndex
       istanzaFinestra.cmbEmissivitaRs = Me.cmbEmissivitaRs.SelectedIndex
       istanzaFinestra.RadioNonTrattate = Me.RadioNonTrattate.Checked

       'Calcolo dell'R Intercapedine
       istanzaFinestra.Calcola_Rs()

       ' Shows Rs with three decimals and digit grouping, for example 0.1734 appears as 0.173
       ' (with the culture's decimal separator), then refreshes the overall U check.
       txtRs.Text = Format(istanzaFinestra.Rs, "#,##0.000")

       CalcoloU_AggiornaVerificaTrasmittanza()
   End Sub


#End Region
#Region "EVENTI - FORM"

   Private Sub frm_Finestra_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

       On Error Resume Next
       ' Asks only when a flag was set by hand or dataListener saw a bound value change.
       If pModificato Or dataListener.IsDataChanged Then

           Dim MSG As New RensaTra.Controlli.LogicalMsgBox("Vuoi salvare le modifiche apportate?", "Salva", "Chiudi senza salvare", 0)
           Select Case MSG.ShowDialog(Me)
               ' OK saves through the OK button and Cancel closes without saving. Any other
               ' result, for example closing the question box, keeps the form open.
               Case DialogResult.OK
                   Me.OK_Button.PerformClick()
               Case DialogResult.Cancel

               Case Else
                   e.Cancel = True
                   Exit Sub
           End Select

           ' Reset so that any later close, such as one started by the OK button, does not ask
           ' again.
           pModificato = False
           dataListener.ResetListener()
       End If
   End Sub

   Private Sub frm_Finestra_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
       On Error Resume Next
       ' Return registers only with exactly Shift or exactly Control held. Keys.Enter and
       ' Keys.Return share a value, so plain Ctrl+Enter is caught here, and the Enter case below
       ' is reached only with Control plus another modifier, such as Ctrl+Alt+Enter.
       If e.KeyCode = System.Windows.Forms.Keys.Return And (Control.ModifierKeys = Keys.Shift Or Control.ModifierKeys = Keys.Control) Then
           Me.cmdRegistra.RaiseClick(eEventSource.Code)
       ElseIf e.KeyCode = System.Windows.Forms.Keys.Escape Then
           Me.Close()
       Else
           ' Every other key, navigation keys included, marks the form as modified.
           pModificato = True

           Select Case e.KeyCode
               Case Keys.D
                   If e.Control Then Me.butDuplica.RaiseClick(eEventSource.Code)
               Case Keys.N
                   If e.Control Then Me.btnNuovo.RaiseClick(eEventSource.Code)
               Case Keys.P
                   If e.Control Then Me.butStampa.RaiseClick(eEventSource.Code)
               Case Keys.Enter
                   If e.Control Then Me.cmdRegistra.RaiseClick(eEventSource.Code)
           End Select
       End If
   End Sub

   Private Sub frm_Finestra_Load(eventSender As System.Object, eventArgs As System.EventArgs) Handles MyBase.Load
       On Error Resume Next
       InitForm()

       ' A template instance, when one is set, is copied into a new structure after the form is
       ' initialised.
       If Not istanzaFinestraTemplate Is Nothing Then
           NuovaDaTemplate(nomeDb)
       End If

       ' Quick mode hides the ribbon, the CAM panel and every tab button except the first, and
       ' moves to tab 0 so a hidden tab is never left showing.
       If ModalitàVeloce Then
           RibbonBar1.Visible = False
           ExpandablePanelComputoCAM.Visible = False
           btnTabVetroScherm.Visible = False


           btnTabCassoPonti.Visible = False
           btnTabVerifiche.Visible = False
           btnTabProfili.Visible = False
           btnTabComputo.Visible = False

           selezionaTab(0)
       End If
       init_SpotLight()

   End Sub
   Private Sub frm_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
       ' Free-text fields keep whatever character was typed.
       If txtNome.Focused Or txtNote.Focused Then Exit Sub
       ' Both '.' (46) and ',' (44) are replaced by the program's decimal separator, so with ","
       ' as separator a typed "." comes out as ",". CType keeps only the first character of that
       ' separator.
       If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
           If Not e.KeyChar.ToString.Equals(Strumenti.Programma.Sep_Dec) Then
               e.KeyChar = CType(Strumenti.Programma.Sep_Dec(), Char)
           End If
       End If
   End Sub

   Private Sub cmbMaterialeTelaio_Vetro_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbMaterialeTelaio_Vetro.SelectedIndexChanged
       On Error Resume Next
       ' The tooltip shows the full choice, which a narrow combo may cut off.
       ToolTip1.SetToolTip(cmbMaterialeTelaio_Vetro, cmbMaterialeTelaio_Vetro.Text)
       DaFormAIstanza_e_Calcola_Psi_g(primoSecondo)

   End Sub
   ''' <summary>
   ''' Unlike the Psi_g and Uf routines, this one is not blocked by mantieniValori or the
   ''' user-entered checkbox. It always copies the solar coefficient inputs into the instance and
   ''' recomputes them.
   ''' </summary>
   Private Sub DaFormAIstanza_e_Calcola_g_gl_n(ByVal primo As Boolean)
       On Error Resume Next
       If istanzaFinestra Is Nothing Then Exit Sub

       aggiornaIstanza_COEFF_TRASM_SOLARE()

       istanzaFinestra.Calcola_g_gl_n(primo)

       ' primo picks the first or the second coefficient set and shows its result with two
       ' decimals.
       If primo Then
           txtg_gl_n.Text = Format(istanzaFinestra.primoCoeffTrasmSolare.g_gl_n, "#,##0.00")
       Else
           txtg_gl_n.Text = Format(istanzaFinestra.secondoCoeffTrasmSolare.g_gl_n, "#,##0.00")
       End If

       CalcoloU_AggiornaVerificaTrasmittanza()
   End Sub

   Private Sub DaFormAIstanza_e_Calcola_Psi_g(ByVal primo As Boolean)
       On Error Resume Next
       If istanzaFinestra Is Nothing Then Exit Sub

       ' Recomputes only when values are not being loaded and the user has not chosen to enter
       ' glass/frame values by hand. Otherwise the value already stored on the instance is only
       ' displayed.
       If Not mantieniValori And Not chkIndicatiDallUtente_VetroTelaio.Checked Then
           aggiornaIstanza_VETRO_TELAIO()

           istanzaFinestra.Calcola_Psi_g(primo)

       End If

       If primo Then
           ' -1 marks a value not computed, and it shows as an empty field instead of -1.
           If istanzaFinestra.primoVetro.psiG <> -1 Then
               txtPsi_g.Value = istanzaFinestra.primoVetro.psiG
           Else
               txtPsi_g.Value = Nothing
           End If
       Else
           If istanzaFinestra.secondoVetro.psiG <> -1 Then
               txtPsi_g.Value = istanzaFinestra.secondoVetro.psiG
           Else
               txtPsi_g.Value = Nothing
           End If
       End If


       CalcoloU_AggiornaVerificaTrasmittanza()
   End Sub


   Private Sub cmbDistanziatore_Vetro_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbDistanziatore_Vetro.SelectedIndexChanged
       ToolTip1.SetToolTip(cmbDistanziatore_Vetro, cmbDistanziatore_Vetro.Text)
       DaFormAIstanza_e_Calcola_Psi_g(primoSecondo)
   End Sub
   Private Sub cmbProprieta_Vetro_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbProprieta_Vetro.SelectedIndexChanged
       On Error Resume Next

       ' Property choice 2 turns off the frame-material and spacer choices, because they do not
       ' apply to it.
       cmbMaterialeTelaio_Vetro.Enabled = (cmbProprieta_Vetro.SelectedIndex <> 2)
       cmbDistanziatore_Vetro.Enabled = (cmbProprieta_Vetro.SelectedIndex <> 2)
       ToolTip1.SetToolTip(cmbProprieta_Vetro, cmbProprieta_Vetro.Text)
       DaFormAIstanza_e_Calcola_Psi_g(primoSecondo)
   End Sub

   Private Sub txtFshut_TextChanged(sender As Object, e As EventArgs) Handles txtFshut.TextChanged
       On Error Resume Next
       ' pEsci stops this handler from writing into the instance while the form is exiting.
       If pEsci Then Exit Sub

       ' The text is assigned straight to Fshut. The instance then recomputes DR, U'w and the
       ' corrected Uw in this order, and the corrected U is shown.
       istanzaFinestra.Fshut = txtFshut.Text
       istanzaFinestra.Calcola_DR()
       istanzaFinestra.Calcola_UprimoW()
       istanzaFinestra.Calcola_Trasmittanza_Uw_corretta()
       txtUw_corretta.TextBox.Value = istanzaFinestra.U

       AggiornaVerificaTrasmittanza()
   End Sub

   Private Sub chkIndicatiDallUtente_ValoriFinali_CheckedChanged(sender As Object, e As EventArgs) Handles chkIndicatiDallUtente_ValoriFinali.CheckedChanged
       On Error Resume Next
       If istanzaFinestra Is Nothing Then Exit Sub

       ' The open lock means the user enters the final values, the closed lock means they are
       ' calculated.
       If chkIndicatiDallUtente_ValoriFinali.Checked Then
           ButLucchetto.Image = My.Resources.unlock_16
       Else
           ButLucchetto.Image = My.Resources.lock_16
       End If


       If Not mantieniValori Then
           istanzaFinestra.IndicatiDallUtenteValoriFinali = chkIndicatiDallUtente_ValoriFinali.Checked
       End If
       AbilitaDisabilitaValoriFinali()

       ' Unticking returns the final values to calculation, so they are recomputed at once.
       If chkIndicatiDallUtente_ValoriFinali.Checked = False Then
           CalcoloU_AggiornaVerificaTrasmittanza()
       End If
   End Sub


#End Region
#End Region
#Region ""
#Region "Manipolo Dati Finestre"
   ''' <summary>
   ''' Same pattern as the Psi_g routine: recompute unless loading or hand-entered, show the stored
   ''' Uf, and leave the field empty when it is -1.
   ''' </summary>
   Private Sub DaFormAIstanza_e_Calcola_Uf(ByVal primo As Boolean)
       On Error Resume Next
       If istanzaFinestra Is Nothing Then Exit Sub

       If Not mantieniValori And Not chkIndicatiDallUtente_VetroTelaio.Checked Then

           aggiornaIstanza_VETRO_TELAIO()
           istanzaFinestra.Calcola_Uf(primo)
       End If

       If primo Then
           If istanzaFinestra.primoTelaio.Uf <> -1 Then
               txtUf.Value = istanzaFinestra.primoTelaio.Uf
           Else
               txtUf.Value = Nothing
           End If
       Else
           If istanzaFinestra.secondoTelaio.Uf <> -1 Then
               txtUf.Value = istanzaFinestra.secondoTelaio.Uf
           Else
               txtUf.Value = Nothing
           End If
       End If

       CalcoloU_AggiornaVerificaTrasmittanza()
   End Sub

   Private Sub cmbTelaio_UNI_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbTelaio_UNI.SelectedIndexChanged
       On Error Resume Next
       ' -1 happens while the list is cleared or reset, and nothing is rebuilt then.
       If cmbTelaio_UNI.SelectedIndex = -1 Then Exit Sub

       ToolTip1.SetToolTip(cmbTelaio_UNI, cmbTelaio_UNI.Text)

       ' Index 0 lists five materials, including metal/wood. Index 1 lists four, so the material
       ' indexes mean different things in the two lists. The material handler below branches the
       ' same way.
       Select Case cmbTelaio_UNI.SelectedIndex
           Case 0
               cmbMaterialeTelaio_Telaio.Items.Clear()
               cmbMaterialeTelaio_Telaio.Items.Add(My.Resources.Resources.serr_Poliuretano)
               cmbMaterialeTelaio_Telaio.Items.Add(My.Resources.Resources.serr_PVC_profilo_vuoto)
               cmbMaterialeTelaio_Telaio.Items.Add(My.Resources.Resources.serr_Legno)
               cmbMaterialeTelaio_Telaio.Items.Add(My.Resources.Resources.serr_Metallo_Legno)
               cmbMaterialeTelaio_Telaio.Items.Add(My.Resources.Resources.serr_Metallo)

               ' After Items.Clear the selection is -1, so choosing 0 always fires the material
               ' handler and rebuilds the type and thickness lists.
               cmbMaterialeTelaio_Telaio.SelectedIndex = 0

           Case 1

               cmbMaterialeTelaio_Telaio.Items.Clear()
               cmbMaterialeTelaio_Telaio.Items.Add(My.Resources.Resources.serr_Poliuretano)
               cmbMaterialeTelaio_Telaio.Items.Add(My.Resources.Resources.serr_PVC_profilo_vuoto)
               cmbMaterialeTelaio_Telaio.Items.Add(My.Resources.Resources.serr_Legno)
               cmbMaterialeTelaio_Telaio.Items.Add(My.Resources.Resources.serr_Metallo)

               cmbMaterialeTelaio_Telaio.SelectedIndex = 0

           Case Else

       End Select
   End Sub
   Private Sub cmbMateriale_Telaio_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbMaterialeTelaio_Telaio.SelectedIndexChanged

       On Error Resume Next
       If cmbMaterialeTelaio_Telaio.SelectedIndex = -1 Then Exit Sub
       ToolTip1.SetToolTip(Me.cmbMaterialeTelaio_Telaio, Me.cmbMaterialeTelaio_Telaio.Text)

       If cmbTelaio_UNI.SelectedIndex = 0 Then
           ' With the first UNI choice the thickness can be typed freely, while the other choice
           ' allows only values from the list.
           cmbSpessore_Telaio.DropDownStyle = ComboBoxStyle.DropDown

           Select Case cmbMaterialeTelaio_Telaio.SelectedIndex
               'Poliuretano
               Case 0
                   cmbTipo_Telaio.Items.Clear()
                   cmbTipo_Telaio.Items.Add(My.Resources.Resources.serr_Con_anima_di_metallo)
                   cmbTipo_Telaio.SelectedIndex = 0
                   cmbTipo_Telaio.Enabled = True
                   cmbSpessore_Telaio.Enabled = False
                   cmbSpessore_Telaio.SelectedIndex = -1

                   cmbMaterialeTelaio_Vetro.SelectedIndex = 0
                   'PVC profilo vuoto
               Case 1
                   cmbTipo_Telaio.Items.Clear()
                   cmbTipo_Telaio.Items.Add(My.Resources.Resources.serr_Con_due_camere)
                   cmbTipo_Telaio.Items.Add(My.Resources.Resources.serr_Con_tre_camere)
                   cmbTipo_Telaio.SelectedIndex = 0
                   cmbTipo_Telaio.Enabled = True
                   cmbSpessore_Telaio.Enabled = False
                   cmbSpessore_Telaio.SelectedIndex = -1

                   cmbMaterialeTelaio_Vetro.SelectedIndex = 0
                   'Legno
               Case 2, 3

                   cmbTipo_Telaio.Items.Clear()
                   cmbTipo_Telaio.Items.Add(My.Resources.Resources.serr_Legno_duro)
                   cmbTipo_Telaio.Items.Add(My.Resources.Resources.serr_Legno_tenero)

                   cmbTipo_Telaio.SelectedIndex = 0
                   cmbTipo_Telaio.Enabled = True


                   lblSpessoreDistanza10077.Text = My.Resources.Resources.serr_Spessore_trasversale

                   cmbSpessore_Telaio.Items.Clear()

                   cmbSpessore_Telaio.Items.Add("20")
                   cmbSpessore_Telaio.Items.Add("30")
                   cmbSpessore_Telaio.Items.Add("40")
                   cmbSpessore_Telaio.Items.Add("50")
                   cmbSpessore_Telaio.Items.Add("70")
                   cmbSpessore_Telaio.Items.Add("100")
                   cmbSpessore_Telaio.Items.Add("130")
                   cmbSpessore_Telaio.Items.Add("160")
                   ' The list was just cleared, so the selection is -1 here and "70" (index 4)
                   ' becomes the default.
                   If Me.cmbSpessore_Telaio.SelectedIndex = -1 Then Me.cmbSpessore_Telaio.SelectedIndex = 4
                   cmbSpessore_Telaio.Enabled = True

                   ' Wood sets glass-frame choice 0 and metal/wood sets choice 1. Changing that
                   ' combo runs its own handler, which recomputes Psi_g.
                   If cmbMaterialeTelaio_Telaio.SelectedIndex = 2 Then
                       cmbMaterialeTelaio_Vetro.SelectedIndex = 0
                   Else
                       cmbMaterialeTelaio_Vetro.SelectedIndex = 1
                   End If


                   'Metallo
               Case 4

                   cmbTipo_Telaio.Items.Clear()
                   cmbTipo_Telaio.Items.Add(My.Resources.Resources.serr_Con_taglio_termico)
                   cmbTipo_Telaio.Items.Add(My.Resources.Resources.serr_Senza_taglio_termico)
                   cmbTipo_Telaio.SelectedIndex = 0
                   cmbTipo_Telaio.Enabled = True

                   cmbMaterialeTelaio_Vetro.SelectedIndex = 1

           End Select
       Else
           'telaio UNI 10077/2
           cmbSpessore_Telaio.DropDownStyle = ComboBoxStyle.DropDownList

           Select Case cmbMaterialeTelaio_Telaio.SelectedIndex
               'Poliuretano
               Case 0
                   cmbTipo_Telaio.Items.Clear()
                   cmbTipo_Telaio.Items.Add(My.Resources.Resources.serr_Con_anima_di_metallo)
                   cmbTipo_Telaio.SelectedIndex = 0
                   cmbTipo_Telaio.Enabled = True
                   cmbSpessore_Telaio.Enabled = False
                   cmbSpessore_Telaio.SelectedIndex = -1

                   cmbMaterialeTelaio_Vetro.SelectedIndex = 0
                   'PVC profilo vuoto
               Case 1
                   cmbTipo_Telaio.Items.Clear()
                   cmbTipo_Telaio.Items.Add(My.Resources.Resources.serr_Con_due_camere)
                   cmbTipo_Telaio.Items.Add(My.Resources.Resources.serr_Con_tre_camere)
                   cmbTipo_Telaio.Items.Add(My.Resources.Resources.serr_Con_cinque_camere)
                   cmbTipo_Telaio.Items.Add(My.Resources.Resources.serr_Con_sei_camere)

                   cmbTipo_Telaio.SelectedIndex = 0
                   cmbTipo_Telaio.Enabled = True
                   cmbSpessore_Telaio.Enabled = False
                   cmbSpessore_Telaio.SelectedIndex = -1

                   cmbMaterialeTelaio_Vetro.SelectedIndex = 0
                   'Legno

               Case 2
                   cmbTipo_Telaio.Items.Clear()
                   cmbTipo_Telaio.Items.Add(My.Resources.Resources.serr_Legno_duro_rovere_mogano_iroko)
                   cmbTipo_Telaio.Items.Add(My.Resources.Resources.serr_Legno_tenero_pino_abete_larice)
                   cmbTipo_Telaio.SelectedIndex = 0
                   cmbTipo_Telaio.Enabled = True

                   lblSpessoreDistanza10077.Text = My.Resources.Resources.serr_Spessore_trasversale

                   cmbSpessore_Telaio.Items.Clear()
                   cmbSpessore_Telaio.Items.Add("50")
                   cmbSpessore_Telaio.Items.Add("60")
                   cmbSpessore_Telaio.Items.Add("70")
                   cmbSpessore_Telaio.Items.Add("90")

                   cmbSpessore_Telaio.SelectedIndex = 0
                   cmbSpessore_Telaio.Enabled = True
                   cmbMaterialeTelaio_Vetro.SelectedIndex = 0
                   'Metallo
               Case 3

                   cmbTipo_Telaio.Items.Clear()
                   cmbTipo_Telaio.Items.Add(My.Resources.Resources.serr_Con_taglio_termico)
                   cmbTipo_Telaio.Items.Add(My.Resources.Resources.serr_Senza_taglio_termico)
                   cmbTipo_Telaio.SelectedIndex = 0
                   cmbTipo_Telaio.Enabled = True

                   cmbMaterialeTelaio_Vetro.SelectedIndex = 1
               Case Else
           End Select
       End If

       ' Uf is recomputed for the current first/second set once the dependent lists are rebuilt,
       ' unless values are being loaded.
       If Not mantieniValori Then
           DaFormAIstanza_e_Calcola_Uf(primoSecondo)
       End If

   End Sub


#End Region
#End Region


End Class

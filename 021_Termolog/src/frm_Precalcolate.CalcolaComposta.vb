' Computes and checks the thermal transmittance of opaque structures on the
' precalculated-structure form. CalcolaComposta loads a main and an included structure from the
' archive, cuts both at shared layer positions, and turns the two area fractions into a mean U and
' a percent spread. It writes that U into txtValore, which Disegna reads back and compares with
' the limit from CalcolaULimiteRispettoAllaForm. That limit depends on IndiceZonaComune, which
' AggiornaIndiceZonaComune sets from the chosen municipality. The remaining methods fill combos
' and autocomplete lists, colour the surface-coefficient boxes, recompute those coefficients,
' total the costs and start the hourly simulation for one class.
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Rendering
Imports DevComponents.DotNetBar.Controls
Imports DevComponents.DotNetBar.Validator
Imports TERMOLOG.Strumenti.GestioneModuliTermici
Imports System.Drawing.Imaging
Imports Syncfusion.Windows.Forms.Grid

Partial Public Class frm_Precalcolate
    Inherits RensaTra.LogicalForm

#Region "Composta"
    ''' <summary>
    ''' Aborts quietly unless both combos have a selection. Because of On Error Resume Next, a box
    ''' whose text cannot become a Single skips its assignment and leaves the variable at 0, which
    ''' the guards below then catch.
    ''' </summary>
    Private Sub CalcolaComposta()
        On Error Resume Next

        If cmbComposta_StruPrincipale.SelectedIndex = -1 Then Exit Sub
        If cmbComposta_StruInclusa.SelectedIndex = -1 Then Exit Sub

        Dim paretiDaSpezzare As List(Of Single) = New List(Of Single)

        'Calcolo la trasmittivita'
        Dim lavorazione As Single

        Dim m_princ, m_incl As Single

        Dim ad, d3, al, H As Single
        ad = txtL1.Text
        d3 = txtL2.Text
        al = txtL3.Text

        lavorazione = txtd.Text

        H = txtH.Text
        ' H is the thickness of the included part; with zero thickness there is nothing to insert.
        If H = 0 Then Exit Sub

        If ad And d3 = 0 Then Exit Sub
        If ad = 0 And d3 = 0 And al = 0 Then Exit Sub
        ' Requires a non-zero included width d3, which is the numerator of m_incl below.
        If d3 = 0 Then Exit Sub

        Dim idx_composta_princ As Integer = CType(cmbComposta_StruPrincipale.SelectedItem, Archivi.Elementi.Base).Id
        Dim idx_composta_incl As Integer = CType(cmbComposta_StruInclusa.SelectedItem, Archivi.Elementi.Base).Id

        Dim Composta_Princ As Archivi.Elementi.Opaca = New Archivi.Elementi.Opaca(Archivi.ClGlobal.prog, Archivi.ClGlobal.folderTemp)
        Composta_Princ.RetrieveFromId(nomeDb, idx_composta_princ, False, Nothing)

        Dim Composta_Incl As Archivi.Elementi.Opaca = New Archivi.Elementi.Opaca(Archivi.ClGlobal.prog, Archivi.ClGlobal.folderTemp)
        Composta_Incl.RetrieveFromId(nomeDb, idx_composta_incl, False, Nothing)

        ' A negative offset means the insert starts inside the main stratigraphy. The included
        ' structure loses |lavorazione| of material and H shrinks by the same amount. Example: H =
        ' 200, lavorazione = -30 gives H = 170 and offset 0.
        If lavorazione < 0 Then
            'Con questa condizione sono nel caso in cui la profondità inclusa penetra all'interno della stratigrafia
            'principale
            Composta_Incl.EliminaMateriali(Math.Abs(lavorazione))
            H = H + lavorazione      'Questo è lo spessore del primo elemento (per es. calcestruzzo)
            lavorazione = 0
        End If
        ' Builds cut positions measured from the outer face of the main structure. They are 0, the
        ' offset, the offset plus each included layer boundary, and the offset plus H.
        ' Zero-thickness layers add no cut.
        paretiDaSpezzare.Clear()
        paretiDaSpezzare.Add(0)

        If lavorazione <> 0 Then paretiDaSpezzare.Add(lavorazione) 'Spessore dello Strato più esterno del materiale secondario, ad es. l'aletta

        Dim s As Single = 0
        For Each mat As Archivi.Elementi.Materiale In Composta_Incl.Materiali
            If mat.Spessore > 0 Then paretiDaSpezzare.Add(lavorazione + s)
            s += mat.Spessore
        Next


        paretiDaSpezzare.Add(lavorazione + H)       'Questo codice spezza la stratigrafia actp


        ' First pass: the main structure is cut wherever the included structure has a boundary,
        ' shifted by the offset.
        Composta_Princ.Spezza(paretiDaSpezzare)


        ' Second pass, in the other direction: the included structure is cut at every boundary the
        ' main structure now has, including its total thickness s.
        paretiDaSpezzare.Clear()
        s = 0
        For Each mat As Archivi.Elementi.Materiale In Composta_Princ.Materiali
            If mat.Spessore > 0 Then paretiDaSpezzare.Add(s)
            s += mat.Spessore
        Next
        paretiDaSpezzare.Add(s)
        Composta_Incl.Spezza(paretiDaSpezzare)

        '-----------------AGGIUNTA MATERIALI

        If lavorazione > 0 Then
            ' The included part covers only offset..offset+H, so it is padded with clones of the
            ' main layers lying before and after that band. Both structures then span the same
            ' total thickness. The reverse loop with Insert(0) keeps the prepended layers in their
            ' original order.
            Dim StratiPrima As List(Of Archivi.Elementi.Materiale) = Composta_Princ.SottoStrutturaPrima(lavorazione)
            For I As Integer = StratiPrima.Count - 1 To 0 Step -1
                Composta_Incl.Materiali.Insert(0, StratiPrima(I).Clone)
            Next
        End If

        ' Appends only when the insert ends before the main structure does; clones keep the main
        ' structure's own layers untouched.
        If lavorazione + H < Composta_Princ.Spessore Then
            Dim StratiDopo As List(Of Archivi.Elementi.Materiale) = Composta_Princ.SottoStrutturaDopo(lavorazione + H)
            For I As Integer = 0 To StratiDopo.Count - 1
                Composta_Incl.Materiali.Add(StratiDopo(I).Clone)
            Next
        End If


        ' Third pass: the main structure is re-cut at the padded included structure's boundaries
        ' so both lists end up with matching layer boundaries.
        paretiDaSpezzare.Clear()
        s = 0
        For Each mat As Archivi.Elementi.Materiale In Composta_Incl.Materiali
            If mat.Spessore > 0 Then paretiDaSpezzare.Add(s)
            s += mat.Spessore
        Next
        paretiDaSpezzare.Add(lavorazione + H)
        Composta_Princ.Spezza(paretiDaSpezzare)

        Dim RPrincSotto As Single
        Dim RSotto As Single

        Dim RTot As Single = 0

        ' Area fractions of the two paths over the total width, summing to 1. Example: ad = 10, d3
        ' = 5, al = 5 gives m_princ = 0.75, m_incl = 0.25.
        m_princ = (ad + al) / (ad + d3 + al)
        m_incl = d3 / (ad + d3 + al)

        Dim RPrincipale As Single = Composta_Princ.R
        Dim RIncluso As Single = Composta_Incl.R

        ' Despite its name, RSotto is the fraction-weighted sum of the two whole-structure
        ' conductances (m/R).
        RSotto = m_princ / RPrincipale + m_incl / RIncluso
        ' Indexes both material lists with the same i, so it relies on the cuts above having left
        ' the same number of aligned layers in each. Each layer's conductances are mixed by area,
        ' and the reciprocals are summed into a total resistance.
        For i = 0 To Composta_Princ.Materiali.Count - 1
            Dim RMediaMateriale As Single = m_princ / Composta_Princ.Materiali(i).R + m_incl / Composta_Incl.Materiali(i).R

            RTot += 1 / RMediaMateriale      'Media Armonica
        Next
        RPrincSotto = 1 / RTot

        ' Despite the U names, both hold resistances. U1 is 1/RSotto from the whole-path mix, and
        ' U2 is RTot from the layer-by-layer mix.
        Dim U1 As Single = 1 / RSotto            'SOVRASTIMANTO
        Dim U2 As Single = 1 / RPrincSotto       'SOTTOSTIMANTO

        ' Example: U1 = 1.6, U2 = 1.4 give UMedio = 1.5, a displayed U of 1/1.5 ≈ 0.667, and
        ' Errore = 100·0.2/3 ≈ 6.7 %.
        Dim UMedio As Single = (U1 + U2) / 2
        Dim Errore As Single = 100 * (U1 - U2) / (2 * UMedio)

        txtU.Text = Format(1 / UMedio, Strumenti.Formattazione.FormatU)
        txtErrore.Text = Format(Errore, "0.0")

        ' Copies the result into txtValore, the field Disegna and AggiornaPannelloU read when the
        ' transmittance type is index 0.
        txtValore.TextBox.Value = txtU.Text

    End Sub

    ''' <summary>
    ''' Fills both combos with the same archive list of opaque structures and preselects the first.
    ''' With an empty archive, setting SelectedIndex = 0 fails and is skipped, leaving both at -1,
    ''' so CalcolaComposta does nothing.
    ''' </summary>
    Private Sub MostraStrutture()
        On Error Resume Next
        ' BeginUpdate/EndUpdate suspend redrawing while the items are replaced.
        cmbComposta_StruPrincipale.BeginUpdate()
        cmbComposta_StruInclusa.BeginUpdate()

        cmbComposta_StruPrincipale.Items.Clear()
        cmbComposta_StruInclusa.Items.Clear()

        Dim optq As New Archivi.Elementi.clCollezioneOpache() : optq.RetrieveFromDBEasy(nomeDb)
        For Each optx As Archivi.Elementi.Opaca In optq
            cmbComposta_StruPrincipale.Items.Add(optx)
            cmbComposta_StruInclusa.Items.Add(optx)
        Next


        cmbComposta_StruPrincipale.SelectedIndex = 0
        cmbComposta_StruPrincipale.DisplayMember = "Nome"

        cmbComposta_StruInclusa.SelectedIndex = 0
        cmbComposta_StruInclusa.DisplayMember = "Nome"

        cmbComposta_StruPrincipale.EndUpdate()
        cmbComposta_StruInclusa.EndUpdate()
    End Sub
#End Region

#Region "Controllo comune e limiti"
    ''' <summary>
    ''' Runs only in archive mode with the transmittance check on and ControllareComuneELimiti set.
    ''' If the current limits text is not among the municipality's default limit names, it switches
    ''' to the first of them.
    ''' </summary>
    Private Sub Controllo_Comune_Limiti()
        On Error Resume Next
        If ControllareComuneELimiti = False Then Exit Sub
        If LavoroSuArchivio = False Then Exit Sub
        If chkTrasmittanza.Checked = False Then Exit Sub

        Dim lst As List(Of String) = Archivi.LimitiENormative.NomeLimitiDefaultRispettoComune(Strumenti.Programma.Nome_db, cmbComune.Text)
        ' With no default list, the current limits choice is kept.
        If lst Is Nothing OrElse lst.Count = 0 Then Exit Sub
        If lst.Contains(cmbLimiti.Text) = False Then cmbLimiti.Text = lst(0)
    End Sub
#End Region 'Fatto

    ''' <summary>
    ''' Reads the climatic-zone index of the municipality named in cmbComune into IndiceZonaComune.
    ''' CalcolaULimiteRispettoAllaForm and Disegna use that field. If the lookup fails, the failing
    ''' step is skipped, so the previous index may remain.
    ''' </summary>
    Private Sub AggiornaIndiceZonaComune()
        On Error Resume Next
        Dim cm As New Archivi.Elementi.Comune()
        cm.RetrieveFromDb(cmbComune.Text, nomeDb, Nothing)
        IndiceZonaComune = cm.ZonaClimatica_INDICE
        cm = Nothing
    End Sub

    ''' <summary>
    ''' Gives the text box a fixed list of suggestions for structure names; suggestions only, so any
    ''' other text is still accepted.
    ''' </summary>
    Public Shared Sub RiempiNomi_Opache(ByRef txt As System.Windows.Forms.TextBox)

        On Error Resume Next
        Dim strColl As AutoCompleteStringCollection = New AutoCompleteStringCollection

        strColl.Add("Partizione")
        strColl.Add("Parete")
        strColl.Add("Parete interna")
        strColl.Add("Parete esterna")
        strColl.Add("Tramezzo")
        strColl.Add("Porta")
        strColl.Add("Portone")
        strColl.Add("Pavimento")
        strColl.Add("Soffitto")
        strColl.Add("Copertura")
        strColl.Add("Muro")
        strColl.Add("Pannello")
        strColl.Add("Volta")
        strColl.Add("Tetto")
        strColl.Add("Tettoia")

        txt.AutoCompleteCustomSource = strColl
        txt.AutoCompleteMode = AutoCompleteMode.Suggest
        txt.AutoCompleteSource = AutoCompleteSource.CustomSource

    End Sub

    ''' <summary>
    ''' Same pattern as RiempiNomi_Opache, with suggestions for the source a value was derived from,
    ''' taken from the localized resources.
    ''' </summary>
    Public Shared Sub RiempiNomi_RicavatoDa(ByRef txt As System.Windows.Forms.TextBox)

        On Error Resume Next
        Dim strColl As AutoCompleteStringCollection = New AutoCompleteStringCollection

        strColl.Add(My.Resources.Abaco_UNI)
        strColl.Add(My.Resources.Abaco_CESTEC)
        strColl.Add(My.Resources.Abaco_CTI)
        strColl.Add(My.Resources.Misura_con_termoflussimetro)
        strColl.Add(My.Resources.Relazione_energetica_depositat)
        strColl.Add(My.Resources.Analogia_con_altro_edificio)
        strColl.Add(My.Resources.Prova_in_sito_durante_rilievo)

        txt.AutoCompleteCustomSource = strColl
        txt.AutoCompleteMode = AutoCompleteMode.Suggest
        txt.AutoCompleteSource = AutoCompleteSource.CustomSource

    End Sub

    ''' <summary>
    ''' Builds the limit U for the current form state. cmbTipo picks the structure category, and
    ''' "soffitto" maps to the floor category. Any other text leaves cost at its default zero value.
    ''' </summary>
    Private Function CalcolaULimiteRispettoAllaForm() As Double
        Dim cost As Archivi.ULimiteStruttura.Enum_CategoriaStruttura
        On Error Resume Next

        'Per prima cosa devo calcolare il Limite Aggiuntivo diverso a secondo se
        'disperde nell'ambiente esterno o in un altro ambiente.
        Dim uGlobale As Double
        Dim uLimite As Archivi.ULimiteStruttura = New Archivi.ULimiteStruttura(Archivi.ClGlobal.folderTemp)
        With uLimite
            Select Case cmbTipo.Text.ToLower
                Case "parete" : cost = Archivi.ULimiteStruttura.Enum_CategoriaStruttura.Opaca_verticale
                Case "pavimento" : cost = Archivi.ULimiteStruttura.Enum_CategoriaStruttura.Pavimento
                Case "copertura" : cost = Archivi.ULimiteStruttura.Enum_CategoriaStruttura.Copertura
                Case "porta" : cost = Archivi.ULimiteStruttura.Enum_CategoriaStruttura.Porta
                Case "cassonetto" : cost = Archivi.ULimiteStruttura.Enum_CategoriaStruttura.Cassonetto
                Case "soffitto" : cost = Archivi.ULimiteStruttura.Enum_CategoriaStruttura.Pavimento
            End Select

            .CategoriaStruttura = cost
            .Verso = Archivi.ClGlobal.VERSO_DaStringaAEnum(cmbDisperdeVerso.Text)

            ' In archive mode the reference date is 15 June of the chosen year. The limits are set
            ' only when a limits text is chosen. Otherwise the project's own DIA date is used.
            If LavoroSuArchivio Then
                Dim ddia As Date = DateSerial(CInt(cmbAnno.Text), 6, 15)

                If cmbLimiti.Text <> "" Then
                    .E_UnaStruttura_Archivio(ddia, IndiceZonaComune, Archivi.LimitiENormative.GETNomeXML_DaTesto(cmbLimiti.Text))
                End If
            Else
                'Sto lavorando da relazione
                .E_UnaStruttura_Relazione(Archivi.ClGlobal.prog, Archivi.ClGlobal.prog.DataDIA, "")
            End If

            ' Insulation choices 2 and 3 raise the limit by 30 %, for example 0.30 becomes 0.39.
            If CmbIsolamento.SelectedIndex = 2 OrElse CmbIsolamento.SelectedIndex = 3 Then
                uGlobale = .CalcolaULimite_Struttura(Nothing) * 1.3
            Else
                uGlobale = .CalcolaULimite_Struttura(Nothing)
            End If

            ' With the floor panel active, the limit is divided by the btrg factor, for example
            ' 0.39 / 0.5 = 0.78. A zero or non-numeric factor makes this step fail or give
            ' infinity without stopping the method.
            If GroupBoxPavimento_btrg.Enabled Then uGlobale /= CDbl(txtBtrg_11300.Text)

        End With
        uLimite = Nothing

        Return uGlobale

    End Function

    ''' <summary>
    ''' Shows the pass/fail verdict of U against the limit. Everything starts hidden, so any early
    ''' exit leaves the verdict invisible.
    ''' </summary>
    Private Sub Disegna()
        On Error Resume Next
        lblVerifica.Visible = False
        pctVerifica.Visible = False

        ' Structures facing a room inside the same zone are never checked.
        If Archivi.ClGlobal.VERSO_DaStringaAEnum(cmbDisperdeVerso.Text) = Archivi.ClGlobal.E_VERSO.LOCALE_INTERNO_ALLA_ZONA Then
            Exit Sub
        End If

        Dim s As String = ""
        If chkTrasmittanza.Checked = True Then
            If LavoroSuArchivio Then
                ' In archive mode, a missing year or an unresolved zone index (-1) means no limit
                ' can be computed.
                If cmbAnno.Text = "" OrElse IndiceZonaComune = -1 Then Exit Sub
            End If

            ' U comes from txtValore for transmittance type 0 and from txtU0 otherwise. IIf
            ' evaluates both arguments, so both controls are read either way.
            Dim U As Double = CDbl(IIf(cmbTipoTransimttanza.SelectedIndex = 0, CDbl(txtValore.TextBox.Value), CDbl(txtU0.Value)))

            Dim uLimite_Form As Double = CalcolaULimiteRispettoAllaForm()

            If Strumenti.Programma.VersioneDEMO Then
                s = My.Resources.Trasmittanza_Demo
                pctVerifica.Image = My.Resources.verifica_32
                lblVerifica.Text = s
            Else
                ' A non-positive U is always reported as failing, with "U <= 0" in place of the
                ' comparison.
                If U > uLimite_Form Or U <= 0 Then
                    s = My.Resources.Trasmittanza_non_verificata
                    If U <= 0 Then
                        s &= vbCrLf & "U <= 0"
                    Else
                        s &= vbCrLf & Format(U, Strumenti.Formattazione.FormatU) & " > " & Format(uLimite_Form, Strumenti.Formattazione.FormatU)
                    End If

                    pctVerifica.Image = My.Resources.ko
                    lblVerifica.ForeColor = Color.Red
                Else
                    s = My.Resources.Trasmittanza_OK
                    s &= vbCrLf & Format(U, Strumenti.Formattazione.FormatU) & " <= " & Format(uLimite_Form, Strumenti.Formattazione.FormatU)
                    pctVerifica.Image = My.Resources.verifica_32
                    lblVerifica.ForeColor = Color.Black
                End If
                lblVerifica.Text = s
            End If

            Dim sZona As String
            ' Appends municipality, zone letter and year: from the project when working from a
            ' report, from the form when working on the archive.
            If LavoroSuArchivio = False Then
                sZona = Archivi.Elementi.Comune.DaIndexAZona(Archivi.ClGlobal.prog.istanzaComune.ZonaClimatica_INDICE)
                lblVerifica.Text &= vbCrLf & Archivi.ClGlobal.prog.Comune & ", zona " & sZona & " - anno " & Archivi.ClGlobal.prog.annoDataDIA
            Else
                sZona = Archivi.Elementi.Comune.DaIndexAZona(IndiceZonaComune)
                lblVerifica.Text &= vbCrLf & cmbComune.Text & ", zona " & sZona & " - anno " & cmbAnno.Text
            End If
        End If

        lblVerifica.Visible = chkTrasmittanza.Checked
        pctVerifica.Visible = chkTrasmittanza.Checked
    End Sub

    ''' <summary>
    ''' Sets up the municipality, year and limits fields for the limit check. In archive mode the
    ''' user may edit them. Otherwise they are locked and filled from the project, and the zone
    ''' index is refreshed to match.
    ''' </summary>
    Private Sub SistemaPannelloUlimite()
        On Error Resume Next

        'Con la modifica della Form l'utente ENTRA nel termolog certificatore
        'Quindi il programma e' di loco su PC da cui viene impostato. 
        'Quindi il nome del comune e' lo stesso del computer
        If VisualizzaComeCERTIFICATORE Then Exit Sub

        If chkTrasmittanza.Checked Then
            If LavoroSuArchivio Then
                cmbComune.Enabled = True
                ' Passing True suppresses the messages and dropdown CercaComune shows on an
                ' explicit search.
                CercaComune(True)

                cmbAnno.Enabled = True
                cmbLimiti.Enabled = True
            Else
                cmbComune.Enabled = False
                cmbComune.Text = Archivi.ClGlobal.prog.Comune
                AggiornaIndiceZonaComune()

                cmbAnno.Enabled = False
                cmbAnno.Text = Archivi.ClGlobal.prog.annoDataDIA

                cmbLimiti.Enabled = False
                cmbLimiti.Text = Archivi.LimitiENormative.GETTesto_DaNomeXML(Archivi.ClGlobal.prog.Limiti)
            End If
        End If

        Me.Refresh()
    End Sub

    ''' <summary>
    ''' Resizes the general-data panel to fit its table and notes panel, but only while it is
    ''' expanded.
    ''' </summary>
    Private Sub SistemaPanelDatiGenerali()
        On Error Resume Next
        If ExpandablePanelDatiGenerali.Expanded = False Then Exit Sub
        ExpandablePanelDatiGenerali.Height = tblDatiGenerali.Top + PanelNote.Bottom + 10
    End Sub

    ''' <summary>
    ''' Refreshes cmbComune's items from the municipality search. On an explicit search it warns
    ''' when nothing matches, opens the list when several match, and selects the single match
    ''' directly.
    ''' </summary>
    Private Sub CercaComune(Optional ByVal chiamatoAllInizio As Boolean = False)
        On Error Resume Next

        Archivi.Elementi.Comune.CercaComune_SqlCE(cmbComune)

        If chiamatoAllInizio = False Then
            If cmbComune.Items.Count = 0 Then
                MsgBox(My.Resources.Nessun_comune_in_archivio_cont, MsgBoxStyle.OkOnly Or MsgBoxStyle.Information, "TERMOLOG")
                cmbComune.Focus()
            ElseIf cmbComune.Items.Count > 1 Then
                cmbComune.DroppedDown = True
                cmbComune.Focus()
            Else
                cmbComune.SelectedIndex = 0
                cmbComune.DroppedDown = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shows the U value and thickness being compared with the limit. The raw number goes into
    ''' lblU.Tag and the text with its unit into lblU.Text.
    ''' </summary>
    Private Sub AggiornaPannelloU()
        'Metto nella lblU il valore di U da confrontare con
        'Il limite
        On Error Resume Next

        ' When only the main structure is chosen, the composite result in txtU is shown. In every
        ' other case, the transmittance type decides between txtValore and txtU0.
        If cmbComposta_StruPrincipale.SelectedIndex <> -1 And cmbComposta_StruInclusa.SelectedIndex = -1 Then
            lblU.Text = txtU.Text & " W/m²K"
            lblU.Tag = txtU.Text
        Else
            If cmbTipoTransimttanza.SelectedIndex = 0 Then
                lblU.Text = txtValore.TextBox.Value & " W/m²K"
                lblU.Tag = txtValore.TextBox.Value
            Else
                lblU.Text = txtU0.Value & " W/m²K"
                lblU.Tag = txtU0.Value
            End If
        End If

        lblS.Text = txtSpessore.TextBox.Value & " mm"

    End Sub

    ''' <summary>
    ''' Creates four highlighters on PanelMotoreOrario, each with all three custom colours set to
    ''' one colour. Blue marks the external coefficient boxes, violet the internal ones, orange
    ''' txtHeli1-4 and green txtKEli1-5. Focus highlighting is turned off.
    ''' </summary>
    Private Sub InitHighlighter()
        On Error Resume Next
        ColorTrasparente = Color.FromKnownColor(Drawing.KnownColor.Transparent)

        'BLU
        ColorBlu = Color.FromArgb(51, 153, 204)

        HighlighterBlu = New Highlighter
        ' initialize the ContainerControl property for Highlighter.  This specifies Winforms that Highlighter is assigned to.
        HighlighterBlu.ContainerControl = PanelMotoreOrario
        'The License Key can be found under License tab in the help file.
        HighlighterBlu.LicenseKey = "YOUR-DOTNETBAR-LICENSE-KEY"


        ' Setting the Highlight color for the focused control
        HighlighterBlu.FocusHighlightColor = DevComponents.DotNetBar.Validator.eHighlightColor.None

        'Set the property with an array containing the colours
        HighlighterBlu.CustomHighlightColors = New Color(2) {}
        HighlighterBlu.CustomHighlightColors(0) = ColorBlu
        HighlighterBlu.CustomHighlightColors(1) = ColorBlu
        HighlighterBlu.CustomHighlightColors(2) = ColorBlu


        HighlighterBlu.SetHighlightColor(txthre, DevComponents.DotNetBar.Validator.eHighlightColor.Custom)
        HighlighterBlu.SetHighlightColor(txthce, DevComponents.DotNetBar.Validator.eHighlightColor.Custom)


        '*********************************************************************************
        'VIOLA
        ColorViola = Color.FromArgb(205, 55, 105)

        HighlighterViola = New Highlighter
        ' initialize the ContainerControl property for Highlighter.  This specifies Winforms that Highlighter is assigned to.
        HighlighterViola.ContainerControl = PanelMotoreOrario
        'The License Key can be found under License tab in the help file.
        HighlighterViola.LicenseKey = "YOUR-DOTNETBAR-LICENSE-KEY"


        ' Setting the Highlight color for the focused control
        HighlighterViola.FocusHighlightColor = DevComponents.DotNetBar.Validator.eHighlightColor.None

        'Set the property with an array containing the colours
        HighlighterViola.CustomHighlightColors = New Color(2) {}
        HighlighterViola.CustomHighlightColors(0) = ColorViola
        HighlighterViola.CustomHighlightColors(1) = ColorViola
        HighlighterViola.CustomHighlightColors(2) = ColorViola


        HighlighterViola.SetHighlightColor(txthri, DevComponents.DotNetBar.Validator.eHighlightColor.Custom)
        HighlighterViola.SetHighlightColor(txthci, DevComponents.DotNetBar.Validator.eHighlightColor.Custom)


        '*********************************************************************************

        'ARANCIO
        ColorArancio = Color.FromArgb(255, 153, 1)

        HighlighterArancio = New Highlighter
        ' initialize the ContainerControl property for Highlighter.  This specifies Winforms that Highlighter is assigned to.
        HighlighterArancio.ContainerControl = PanelMotoreOrario
        'The License Key can be found under License tab in the help file.
        HighlighterArancio.LicenseKey = "YOUR-DOTNETBAR-LICENSE-KEY"


        ' Setting the Highlight color for the focused control
        HighlighterArancio.FocusHighlightColor = DevComponents.DotNetBar.Validator.eHighlightColor.None

        'Set the property with an array containing the colours
        HighlighterArancio.CustomHighlightColors = New Color(2) {}
        HighlighterArancio.CustomHighlightColors(0) = ColorArancio
        HighlighterArancio.CustomHighlightColors(1) = ColorArancio
        HighlighterArancio.CustomHighlightColors(2) = ColorArancio


        HighlighterArancio.SetHighlightColor(txtHeli4, DevComponents.DotNetBar.Validator.eHighlightColor.Custom)
        HighlighterArancio.SetHighlightColor(txtHeli3, DevComponents.DotNetBar.Validator.eHighlightColor.Custom)
        HighlighterArancio.SetHighlightColor(txtHeli2, DevComponents.DotNetBar.Validator.eHighlightColor.Custom)
        HighlighterArancio.SetHighlightColor(txtHeli1, DevComponents.DotNetBar.Validator.eHighlightColor.Custom)

        '*********************************************************************************

        'GREEN
        ColorVerde = Color.FromArgb(0, 153, 0)


        HighlighterVerde = New Highlighter
        ' initialize the ContainerControl property for Highlighter.  This specifies Winforms that Highlighter is assigned to.
        HighlighterVerde.ContainerControl = PanelMotoreOrario
        'The License Key can be found under License tab in the help file.
        HighlighterVerde.LicenseKey = "YOUR-DOTNETBAR-LICENSE-KEY"


        ' Setting the Highlight color for the focused control
        HighlighterVerde.FocusHighlightColor = DevComponents.DotNetBar.Validator.eHighlightColor.None

        'Set the property with an array containing the colours
        HighlighterVerde.CustomHighlightColors = New Color(2) {}
        HighlighterVerde.CustomHighlightColors(0) = ColorVerde
        HighlighterVerde.CustomHighlightColors(1) = ColorVerde
        HighlighterVerde.CustomHighlightColors(2) = ColorVerde


        HighlighterVerde.SetHighlightColor(txtKEli5, DevComponents.DotNetBar.Validator.eHighlightColor.Custom)
        HighlighterVerde.SetHighlightColor(txtKEli4, DevComponents.DotNetBar.Validator.eHighlightColor.Custom)
        HighlighterVerde.SetHighlightColor(txtKEli3, DevComponents.DotNetBar.Validator.eHighlightColor.Custom)
        HighlighterVerde.SetHighlightColor(txtKEli2, DevComponents.DotNetBar.Validator.eHighlightColor.Custom)
        HighlighterVerde.SetHighlightColor(txtKEli1, DevComponents.DotNetBar.Validator.eHighlightColor.Custom)

    End Sub

    ''' <summary>
    ''' Recomputes the surface coefficients from the form's current data. The second argument is
    ''' True whenever the direction text does not contain "esterno". The results are written into
    ''' the boxes InitHighlighter colours blue and violet.
    ''' </summary>
    Private Sub CalcolaDinamicoH()
        On Error Resume Next

        Dim p As Archivi.Elementi.Precalcolata = LeggiInterfaccia(False)
        p.initH(p.Tipo, Not cmbDisperdeVerso.Text.ToLower.Contains("esterno"))


        txthre.Text = p.hre
        txthri.Text = p.hri

        txthce.Text = p.hce
        txthci.Text = p.hci
    End Sub

#Region "CERTIFICAZIONE"

    ''' <summary>
    ''' Resets the cost and tooltip first, so an empty selection or an unknown category shows 0.00 €
    ''' and the generic hint.
    ''' </summary>
    Private Sub cmbMite_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbMite.SelectedIndexChanged
        On Error Resume Next

        txtMite.Text = "0.00 €"
        ToolTip1.SetToolTip(cmbMite, My.Resources.Seleziona_la_categoria_MiTE)
        If cmbMite.SelectedIndex < 0 Then Exit Sub

        Dim categoria = Archivi.ClGlobal.prog.CategorieDecretoMiTE.Find(CategoriaMiTESelezionata)
        If categoria IsNot Nothing Then
            txtMite.Text = categoria.SpesaToString()
            ToolTip1.SetToolTip(cmbMite, categoria.Nome)
        End If
    End Sub

    ''' <summary>
    ''' One handler for all three cost fields; the total is their sum shown with two decimals, for
    ''' example 100 + 50 + 33.5 = "183.50".
    ''' </summary>
    Private Sub txtCostoMite_ValueChanged(sender As Object, e As EventArgs) Handles txtCostoIVA.ValueChanged, txtCostoNonMite.ValueChanged, txtCostoMite.ValueChanged
        On Error Resume Next
        txtCostoTotale.Text = CDec(txtCostoMite.Value + txtCostoNonMite.Value + txtCostoIVA.Value).ToString("N2")
    End Sub

    ''' <summary>
    ''' Handles changes of both structure type and direction; the coefficients are recomputed before
    ''' the code is derived again.
    ''' </summary>
    Private Sub cmbDisperdeVerso_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbTipo.SelectionChangeCommitted, cmbDisperdeVerso.SelectionChangeCommitted
        CalcolaDinamicoH()
        RicavaCodice()
    End Sub

    ''' <summary>
    ''' The five RC buttons differ only in the Classe set on a fresh read of the form before the
    ''' hourly simulation runs.
    ''' </summary>
    Private Sub btnCalcolaRC_Interna_Click(sender As Object, e As EventArgs) Handles btnCalcolaRC_Interna.Click
        Dim pre As Archivi.Elementi.Precalcolata = LeggiInterfaccia(False)
        pre.Classe = Archivi.Elementi.Base.E_CLASS2.CLASSI_I
        MotoreOrario_SimulaStruttura(pre)
    End Sub

    Private Sub btnCalcolaRC_esterna_Click(sender As Object, e As EventArgs) Handles btnCalcolaRC_esterna.Click
        Dim pre As Archivi.Elementi.Precalcolata = LeggiInterfaccia(False)
        pre.Classe = Archivi.Elementi.Base.E_CLASS2.CLASS_E
        MotoreOrario_SimulaStruttura(pre)
    End Sub

    Private Sub btnCalcolaRC_distribuita_Click(sender As Object, e As EventArgs) Handles btnCalcolaRC_distribuita.Click
        Dim pre As Archivi.Elementi.Precalcolata = LeggiInterfaccia(False)
        pre.Classe = Archivi.Elementi.Base.E_CLASS2.CLASS_D
        MotoreOrario_SimulaStruttura(pre)
    End Sub

    Private Sub btnCalcolaRC_centrale_Click(sender As Object, e As EventArgs) Handles btnCalcolaRC_centrale.Click
        Dim pre As Archivi.Elementi.Precalcolata = LeggiInterfaccia(False)
        pre.Classe = Archivi.Elementi.Base.E_CLASS2.CLASS_M
        MotoreOrario_SimulaStruttura(pre)
    End Sub

    Private Sub btnCalcolaRC_ie_Click(sender As Object, e As EventArgs) Handles btnCalcolaRC_ie.Click
        Dim pre As Archivi.Elementi.Precalcolata = LeggiInterfaccia(False)
        pre.Classe = Archivi.Elementi.Base.E_CLASS2.CLASS_IE
        MotoreOrario_SimulaStruttura(pre)
    End Sub
#End Region

End Class

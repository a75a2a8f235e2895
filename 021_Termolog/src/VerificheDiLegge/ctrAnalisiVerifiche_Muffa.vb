' Explains to the user why the mould check failed and what to fix next. New_Load fills cmbUI with
' the building or units to analyse, CaricaUI loads the heat-loss data for the one selected, and
' CercaSoluzione sorts the thermal bridges into four lists and walks a decision chain that ends in
' SetMessaggio with a code from 1 to 13. That code sets the explanation text, the help-video links
' and the unlock button. The fields dispersioni, the four bridge lists, btnSblocca.Tag and
' UltimoLinkNavigato are state shared between these steps. CaricaUI must run before
' CercaSoluzione, because OpacaInVerifica, PonteBloccato and SbloccaPonte read dispersioni.
Option Strict Off
Imports DevComponents.DotNetBar
Imports Termolog.Archivi
Imports Termolog.Archivi.Edificio
Imports Termolog.Archivi.Elementi
Imports Termolog.Archivi.Certificazione
Imports Termolog.Archivi.ElencoStrutturePerVerifica
Imports Termolog.Computi
Imports Termolog.Strumenti
Imports System.IO
Imports Microsoft.Web.WebView2.Core

Namespace VerificheDiLegge
Public Class ctrAnalisiVerifiche_Muffa
    Inherits ctrAnalisiVerifiche_Base
    ''' <summary>
    ''' Results of the mould check keyed by GUID: either the whole-building GUID or a unit GUID
    ''' taken from cmbUI, the same key GUID_UI returns and GetPonteErrore looks up.
    ''' </summary>
    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property Muffa As Dictionary(Of String, clVerifica)
    ''' <summary>
    ''' Heat losses of the selected building or unit, reloaded by CaricaUI each time the selection
    ''' changes.
    ''' </summary>
    Dim dispersioni As clCollezioneDispersioni_11300
    ''' <summary>
    ''' The four lists are rebuilt by PreparaPontiPerVerifica, and each bridge ends up in exactly
    ''' one of them: plain used bridges here, then user-verified, FEM-calculated and not-associated
    ''' ones.
    ''' </summary>
    Private ListaPonti As clCollezionePontiTermici
    Private ListaPontiUtente As clCollezionePontiTermici
    Private ListaPontiFEM As clCollezionePontiTermici
    Private ListaPontiNonAssociati As clCollezionePontiTermici

    ''' <summary>
    ''' Link now shown in the web view, so naviga can tell a repeat click on the same link from a
    ''' switch to another one.
    ''' </summary>
    Private UltimoLinkNavigato As String

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()


        ' Add any initialization after the InitializeComponent() call.
        If Not Me.DesignMode Then init_Form()

    End Sub

    Private ReadOnly Property GUID_UI As String
        Get
            ' With no selection in the combo, this falls back to the whole-building GUID, so
            ' lookups always have a key.
            Return If(cmbUI.SelectedItem Is Nothing, ClGlobal.edificio.GUID, DirectCast(cmbUI.SelectedItem, clElementoComboInfoAggiuntiva).InfoAggiuntiva)
        End Get
    End Property

    'END PROPRIETA

    Private Function formTrm() As frmTermolog
        On Error Resume Next

        ' Returns the first open frmTermolog found, or Nothing when none is open; SbloccaPonte
        ' needs it to update the dispersion grid.
        For ct As Integer = 0 To My.Application.OpenForms.Count - 1
            If TypeOf My.Application.OpenForms.Item(ct) Is frmTermolog Then
                Return DirectCast(My.Application.OpenForms.Item(ct), frmTermolog)
            End If
        Next

        Return Nothing

    End Function

    Protected Overrides Sub init_Form()

        On Error Resume Next
        MyBase.init_Form()

        ' Stays hidden until New_Load knows whether there is more than one choice to offer.
        PanelUI.Visible = False

        InitLabelAnalisi(lblAnalisi)

        InitLabelSoluzione(lblSoluzione)

        ' The Tag holds the video address that the shared LinkClicked handler passes to naviga;
        ' the leading spaces added to the text leave room for the icon aligned to the left.
        LinkAssociare.Tag = "https://www.youtube.com/embed/9h_brhYVwt4"
        LinkAssociare.Visible = False
        LinkAssociare.Image = Global.Termolog.My.Resources.Resources.videocorso_16
        LinkAssociare.ImageAlign = ContentAlignment.MiddleLeft
        LinkAssociare.Text = "     " & LinkAssociare.Text

        LinkSostituire.Tag = "https://www.youtube.com/embed/SNhXQ5dqJsY"
        LinkSostituire.Visible = False
        LinkSostituire.Image = Global.Termolog.My.Resources.Resources.videocorso_16
        LinkSostituire.ImageAlign = ContentAlignment.MiddleLeft
        LinkSostituire.Text = "     " & LinkSostituire.Text

        ' Runs asynchronously and is not awaited, so the web view may still be initialising when
        ' the first message is shown.
        initwv2()

    End Sub

    Public Overrides Sub New_Load()

        On Error Resume Next
        MyBase.New_Load()

        ' No results were passed in, so there is nothing to analyse and the combo stays as it is.
        If Muffa Is Nothing Then Return

        ' The "A" tag makes cmbUI_SelectedIndexChanged return early while the items are rebuilt,
        ' so the analysis does not run once per item change.
        cmbUI.Tag = "A"

        cmbUI.BeginUpdate()

        cmbUI.Items.Clear()

        For Each u As String In Muffa.Keys

            ' Skips entries marked as passed that also have verified elements; entries that
            ' failed, or that passed with no element list, are still offered.
            If Muffa(u).Verificata AndAlso Muffa(u).ElementiVerificati IsNot Nothing AndAlso Muffa(u).ElementiVerificati.Count > 0 Then Continue For

            Dim InfoAggiuntiva As clElementoComboInfoAggiuntiva = CreaInfoAggiuntivaUI(u)

            cmbUI.Items.Add(InfoAggiuntiva)

        Next

        cmbUI.DisplayMember = "Text"

        cmbUI.EndUpdate()

        cmbUI.SelectedIndex = 0

        ' The selector is only useful with at least two choices, for example the whole building
        ' plus one unit.
        PanelUI.Visible = cmbUI.Items.Count > 1


        cmbUI.Tag = ""

        ' The loading order matters: heated zones first, then the selected unit's heat losses,
        ' then the analysis that reads them.
        CaricaZoneRiscaldate()

        CaricaUI()

        CercaSoluzione()

    End Sub

    Private Sub CaricaUI()

        On Error Resume Next
        Dim guid As String = GUID_UI

        ' The whole building is requested with an empty key rather than with its own GUID.
        If guid = ClGlobal.edificio.GUID Then

            dispersioni = ZoneRiscaldate.GetDispersioni("")

        Else
            dispersioni = ZoneRiscaldate.GetDispersioni(guid)

        End If

    End Sub
    ''' <summary>
    ''' Tries the explanations in order and stops at the first that applies, so earlier causes (no
    ''' opaque work, no bridges at all, no associated bridges, only plain bridges) hide the later
    ''' ones.
    ''' </summary>
    Private Sub CercaSoluzione()

        Try

            ApriConnessione()

            Dim Ponte As String = String.Empty

            Dim FEM As Boolean = False

            If Not OpacaInVerifica() Then


                SetMessaggio(1)

                Return

            End If

            PreparaPontiPerVerifica()

            ' All four lists empty means no bridge exists at all: code 10 in certification-only
            ' mode, otherwise 11.
            If ListaPonti.Count + ListaPontiUtente.Count + ListaPontiFEM.Count + ListaPontiNonAssociati.Count = 0 Then

                SetMessaggio(If(ClGlobal.prog.SoloCERTIFICAZIONE, 10, 11))

                Return

            End If

            ' Bridges exist but none is used by this building or unit, because only the
            ' not-associated list has items: code 2 or 3.
            If ListaPonti.Count + ListaPontiUtente.Count + ListaPontiFEM.Count = 0 Then

                SetMessaggio(If(ClGlobal.prog.SoloCERTIFICAZIONE, 2, 3))

                Return

            End If

            ' Every used bridge is a plain one, with none user-verified and none FEM-calculated:
            ' code 4 or 5.
            If ListaPonti.Count > 0 AndAlso ListaPontiUtente.Count + ListaPontiFEM.Count = 0 Then

                'raccomando anche la sostituzione
                SetMessaggio(If(ClGlobal.prog.SoloCERTIFICAZIONE, 4, 5))

                Return

            End If

            If Not ClGlobal.prog.SoloCERTIFICAZIONE Then

                ' Outside certification mode the first failed element decides: a FEM bridge gives
                ' code 7, any other gives 13.
                GetPonteErrore(Ponte, FEM)

                SetMessaggio(If(FEM, 7, 13), Ponte)

                Return

            End If

            'qui sono certificazione

            Dim CodiciDispersioni As List(Of String) = Nothing

            'capire se il ponte è bloccato
            If PonteBloccato(Ponte, CodiciDispersioni) Then
                ' Certification mode with a replaced bridge whose losses are locked: code 8, which
                ' also lists the locked dispersion codes and shows the unlock button.
                SetMessaggio(8, Ponte, CodiciDispersioni)
                Return
            End If

            'capire se un ponte è stato sostituito e quale
            Dim serramento As Boolean = False

            If Not PonteSostituito(Ponte, serramento) Then

                ' A FEM bridge that does not appear as the new bridge of any replacement gives
                ' code 9, with an extra hint when it is a window bridge.
                SetMessaggio(9, Ponte, ponteSerramento:=serramento)

                Return

            End If

            GetPonteErrore(Ponte, FEM)

            ' Every FEM bridge is a replacement, so the failure comes from the bridge itself: code
            ' 6 for FEM, 12 otherwise.
            SetMessaggio(If(FEM, 6, 12), Ponte)

        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
        Finally
            ' Runs on the early Returns too, so the connection opened at the start is always
            ' released.
            ChiudiConnessione()
        End Try

    End Sub

    ''' <summary>
    ''' Reports the first element of the selected result with Verificato False, or an empty name and
    ''' False when none failed.
    ''' </summary>
    Private Sub GetPonteErrore(ByRef ponte As String, ByRef fem As Boolean)

        On Error Resume Next
        ponte = String.Empty

        fem = False

        Dim ElementiVerificati As List(Of clElementoVerificato) = Muffa(GUID_UI).ElementiVerificati

        For i As Integer = 0 To ElementiVerificati.Count - 1

            If Not ElementiVerificati.Item(i).Verificato Then

                ponte = ElementiVerificati.Item(i).Descrizione

                Dim Tag As String = ElementiVerificati.Item(i).Tag

                ' The Tag holds pipe-separated fields and the second one is the FEM flag; for
                ' example "Ponte A|True" gives fem = True.
                fem = CType(Tag.Split("|"c)(1), Boolean)

                Return

            End If

        Next

    End Sub

    Private Function OpacaInVerifica() As Boolean

        On Error Resume Next
        If ClGlobal.prog.SoloCERTIFICAZIONE Then

            ' In certification mode the answer comes only from whether the scenario replaces
            ' opaque structures.
            OpacaInVerifica = ScenarioCollettivo.HaSostituzioneDiOpache(True)

        Else

            Dim VerificaEsclusa As Boolean = RICHIEDE_VERIFICA_Legge90_HprimoT AndAlso ClGlobal.prog.TipoIntervento_Legge90 <> clProgetto.E_INTERVENTI_LEGGE90.NN_Nuova_costruzione_o_demolizione_e_ricostruzione

            ' When the H'T requirement applies and the work is not a new build, the check counts
            ' as involving opaque structures without looking at any structure.
            If VerificaEsclusa Then Return True

            ' Extensions with new heated volume are checked on transmittance (Verifica_U); all
            ' other work is checked on H'T (Verifica_Ht).
            Dim CalcoloTrasmittanze As Boolean = ClGlobal.prog.TipoIntervento_Legge90 = clProgetto.E_INTERVENTI_LEGGE90.ampliamenti_con_nuovo_volume_climatizzato

            ' The structure array is read from index 1 up to gb_numStrutture.
            For i = 1 To ClGlobal.prog.IstanzaProprieta.gb_numStrutture

                Dim struttura = ClGlobal.prog.IstanzaProprieta.gb_Strutture(i)

                If struttura.Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.PONTE Then Continue For

                ' Only structures that lose heat in the selected building or unit count.
                If Not dispersioni.StrutturaDisperde(struttura.id, struttura.Tipo) Then Continue For

                Select Case struttura.Tipo

                    Case clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA_APERTURA

                        If CalcoloTrasmittanze Then

                            If Opaca.Verifica_U(struttura.id, NomeDB, connection) Then Return True

                        Else

                            If Opaca.Verifica_Ht(struttura.id, NomeDB, connection) Then Return True

                        End If


                    Case clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA

                        If CalcoloTrasmittanze Then

                            If Precalcolata.Verifica_U(struttura.id, NomeDB, connection) Then Return True

                        Else

                            If Precalcolata.Verifica_Ht(struttura.id, NomeDB, connection) Then Return True

                        End If

                    Case clProprietaProgetto.E_TIPO_STRUTTURA.STRU_VS_TERRENO

                        If CalcoloTrasmittanze Then

                            If Pavimento.Verifica_U(struttura.id, NomeDB, connection) Then Return True

                        Else

                            If Pavimento.Verifica_Ht(struttura.id, NomeDB, connection) Then Return True

                        End If

                    ' Roofs, vertical partitions, windows and bridges never make the result True.
                    Case clProprietaProgetto.E_TIPO_STRUTTURA.TETTO

                    Case clProprietaProgetto.E_TIPO_STRUTTURA.Divisorio_Verticale

                    Case clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA

                    Case clProprietaProgetto.E_TIPO_STRUTTURA.PONTE


                End Select

            Next

            OpacaInVerifica = False

        End If

    End Function

    Private Sub PreparaPontiPerVerifica()

        On Error Resume Next
        ' New collections on every call, so switching unit does not add to the previous unit's
        ' lists.
        ListaPonti = New clCollezionePontiTermici

        ListaPontiUtente = New clCollezionePontiTermici

        ListaPontiFEM = New clCollezionePontiTermici

        ListaPontiNonAssociati = New clCollezionePontiTermici

        Dim dic As Dictionary(Of Integer, PonteTermico) = clCollezionePontiTermici.ElencoElementi(NomeDB, connection, False)

        ' No bridges in the database leaves all four lists empty, which CercaSoluzione reports as
        ' code 10 or 11.
        If dic.Count <= 0 Then Return

        Dim GuidUI As String = GUID_UI

        ' The usage check is limited to the whole building or to the selected unit, depending on
        ' which one is chosen.
        Dim Certificazione As E_CERTIFICAZIONE = If(
            GuidUI = ClGlobal.edificio.GUID,
            E_CERTIFICAZIONE.INTERO_EDIFICIO,
            E_CERTIFICAZIONE.UI)

        For Each id In dic.Keys

            If clCollezionePontiTermici.PonteUtilizzato(id, Certificazione, GuidUI, True, NomeDB, connection) Then

                ' The FEM flag is tested before the user-verified flag, so a FEM bridge that also
                ' carries user data is still sorted as FEM.
                If dic(id).FEM Then

                    ListaPontiFEM.Add(dic(id))

                Else

                    If dic(id).VerificaMuffaUtente Then

                        ListaPontiUtente.Add(dic(id))

                    Else

                        ListaPonti.Add(dic(id))

                    End If


                End If

            Else

                ListaPontiNonAssociati.Add(dic(id))

            End If

        Next

    End Sub

    ''' <summary>
    ''' Returns False with the name of the first FEM bridge that is not the new bridge (IdDopo) of
    ''' any bridge replacement, and True when every FEM bridge is one, or when there are none.
    ''' </summary>
    Private Function PonteSostituito(ByRef ponteNonSostituito As String, ByRef ponteDiSerramento As Boolean) As Boolean

        On Error Resume Next
        ponteDiSerramento = False

        ' The window category is compared through its enum description, lower-cased on both sides,
        ' so letter case does not matter.
        Dim serramento As String = Globale.GetEnumDescription(PonteTermico.E_CATEGORIA_14683.SERRAMENTI).ToLower

        Dim ElencoSostituzioniPonti As New List(Of Integer)

        For i As Integer = 0 To ScenarioCollettivo.Sostituzioni.Count - 1

            With ScenarioCollettivo.Sostituzioni(i)

                If .Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA AndAlso .TipoStruttura = Sostituzione.E_TIPO_STRUTTURAS.E_PONTE Then

                    If Not ElencoSostituzioniPonti.Contains(.IdDopo) Then ElencoSostituzioniPonti.Add(.IdDopo)

                End If

            End With

        Next

        For Each ponte As PonteTermico In ListaPontiFEM

            If Not ElencoSostituzioniPonti.Contains(ponte.Id) Then

                ponteNonSostituito = ponte.Nome

                ponteDiSerramento = ponte.Categoria.ToLower = serramento

                Return False

            End If

        Next

        Return True

    End Function

    ''' <summary>
    ''' Looks among the bridges being replaced (IdPrima) for one whose heat losses are flagged as
    ''' not replaceable. Plain bridges are checked first, then FEM bridges that have no mould data
    ''' of their own. The first match is returned.
    ''' </summary>
    Private Function PonteBloccato(ByRef ponteNonSostituito As String, ByRef codici As List(Of String)) As Boolean

        On Error Resume Next
        Dim ElencoSostituzioniPonti As New List(Of Integer)

        For i As Integer = 0 To ScenarioCollettivo.Sostituzioni.Count - 1

            With ScenarioCollettivo.Sostituzioni(i)

                If .Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA AndAlso .TipoStruttura = Sostituzione.E_TIPO_STRUTTURAS.E_PONTE Then

                    If Not ElencoSostituzioniPonti.Contains(.IdPrima) Then ElencoSostituzioniPonti.Add(.IdPrima)

                End If

            End With

        Next

        For Each ponte As PonteTermico In ListaPonti

            If ElencoSostituzioniPonti.Contains(ponte.Id) Then

                Dim lista = dispersioni.GetDispersioniStruttura(ponte.Id, clProprietaProgetto.E_TIPO_STRUTTURA.PONTE)

                Dim listanonsost = From x As clDispersione_11300 In lista Where x.NonSostituibile

                If listanonsost.Count > 0 Then

                    'allora è bloccato
                    ponteNonSostituito = ponte.Nome

                    ' Duplicate codes are dropped; for example losses coded P1, P1 and P2 give the
                    ' list P1, P2.
                    codici = listanonsost.Select(Function(x) x.Codice).Distinct.ToList

                    ' Remembers which bridge is locked so the unlock button knows what to clear.
                    btnSblocca.Tag = ponte.Id

                    Return True

                End If

            End If

        Next

        For Each ponte As PonteTermico In ListaPontiFEM

            If ponte.VerificaMuffe Then Continue For

            If ElencoSostituzioniPonti.Contains(ponte.Id) Then

                Dim lista = dispersioni.GetDispersioniStruttura(ponte.Id, clProprietaProgetto.E_TIPO_STRUTTURA.PONTE)

                Dim listanonsost = From x As clDispersione_11300 In lista Where x.NonSostituibile

                If listanonsost.Count > 0 Then

                    'allora è bloccato
                    ponteNonSostituito = ponte.Nome

                    codici = listanonsost.Select(Function(x) x.Codice).Distinct.ToList

                    btnSblocca.Tag = ponte.Id

                    Return True

                End If

            End If

        Next

        Return False

    End Function
    ''' <summary>
    ''' Clears the lock both in the database and in the open main form's dispersion grid, then asks
    ''' the user to recalculate, because the results shown here are not refreshed.
    ''' </summary>
    Private Sub SbloccaPonte(id As Integer)

        Try

            clHelperDBSqlCE.ApriConnessione(connection, NomeDB, True)


            Dim frm As frmTermolog = formTrm()

            ' Without the main form nothing is changed, and the Finally block still closes the
            ' database.
            If frm Is Nothing Then Return

            'allora è bloccato, lo sblocco
            clCollezioneDispersioni_11300.SetNonSostituibile(btnSblocca.Tag, clProprietaProgetto.E_TIPO_STRUTTURA.PONTE, False, NomeDB, connection)

            ' dispersioni still holds the values read before the unlock, so this finds the losses
            ' that were locked and clears each of their GUIDs once in the grid.
            Dim lista = dispersioni.GetDispersioniStruttura(id, clProprietaProgetto.E_TIPO_STRUTTURA.PONTE)

            Dim listanonsost = From x As clDispersione_11300 In lista Where x.NonSostituibile

            If listanonsost.Count > 0 Then

                For Each disp As String In listanonsost.Select(Function(x) x.GUIDDispersione).Distinct

                    frm.CtrDispersioni1.SetDispersioneNonSostituibile(disp, False)

                Next

            End If

            MsgBox($"Il ponte è stato sbloccato.{vbCrLf}Riesegui poi il calcolo completo e le verifiche.", MsgBoxStyle.Information, Programma.NomeProgrammaLite(""))

        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
        Finally
            clHelperDBSqlCE.ChiudiDB(connection)
        End Try

    End Sub

    ''' <summary>
    ''' Resets the text, the list, the button, both links and the web view first, so only what the
    ''' chosen message turns back on is visible. The code is stored in CodiceRispostaAnalisi, and a
    ''' code outside 1–13 leaves the panel empty.
    ''' </summary>
    Private Sub SetMessaggio(i As Integer, Optional ponte As String = "", Optional dispersioni As List(Of String) = Nothing, Optional ponteSerramento As Boolean = False)

        On Error Resume Next
        CodiceRispostaAnalisi = i

        lblTestoSoluzione.Text = String.Empty

        lblElenco.Text = String.Empty

        lblElenco.Visible = False

        btnSblocca.Visible = False

        LinkAssociare.Visible = False

        LinkSostituire.Visible = False

        naviga(String.Empty)

        Select Case i
            Case 1
                SetMessaggio1()
            Case 2
                SetMessaggio2()
            Case 3
                SetMessaggio3()
            Case 4
                SetMessaggio4()
            Case 5
                SetMessaggio5()
            Case 6
                SetMessaggio6(ponte)
            Case 7
                SetMessaggio7(ponte)
            Case 8
                SetMessaggio8(ponte, dispersioni)
            Case 9
                SetMessaggio9(ponte, ponteSerramento)
            Case 10
                SetMessaggio10()
            Case 11
                SetMessaggio11()
            Case 12
                SetMessaggio12(ponte)
            Case 13
                SetMessaggio13(ponte)
        End Select

    End Sub
    Private Sub SetMessaggio1()

        On Error Resume Next
        lblTestoSoluzione.Text = $"<b>L'intervento non coinvolge strutture opache</b>. Ignora l’esito della verifica oppure controlla di aver correttamente modellato l’intervento."

    End Sub

    Private Sub SetMessaggio2()

        On Error Resume Next
        lblTestoSoluzione.Text = $"<b>Non hai associato ponti termici</b> calcolati agli elementi finiti alle strutture opache oggetto di intervento. Associa allo stato di fatto nel menu Involucro i ponti termici alle strutture opache e aggiungi nell’intervento anche la sostituzione dei ponti termici con dei nuovi ponti termici calcolati con il modulo Ponti termici FEM."
        LinkAssociare.Visible = True
        LinkSostituire.Visible = True

    End Sub

    Private Sub SetMessaggio3()

        On Error Resume Next
        lblTestoSoluzione.Text = $"<b>Non hai associato ponti termici</b> calcolati agli elementi finiti alle strutture opache oggetto di intervento. Crea nel menu Strutture dei ponti termici calcolati con il modulo Ponti termici FEM e associali nel menu Involucro alle strutture opache oggetto di intervento."
        LinkAssociare.Visible = True


    End Sub

    Private Sub SetMessaggio4()

        On Error Resume Next
        lblTestoSoluzione.Text = $"I ponti termici dello stato post-intervento non sono calcolati con il Modulo PONTI FEM.{ControlliStringhe.HTML_BreakLine}Se fai un isolamento delle strutture opache devi inserire nell’intervento anche la sostituzione dei ponti termici con dei ponti termici calcolati agli elementi finiti. <b>Crea nel menu Strutture dei ponti termici calcolati con il modulo Ponti termici FEM</b> e aggiungi nell’intervento anche la <b>sostituzione dei ponti termici</b>.{ControlliStringhe.HTML_BreakLine}Se i ponti termici sono stati <b>verificati a muffa con un altro software</b> agli elementi finiti, <b>completa i dati relativi alla verifica di muffa nel menu Strutture</b>.{ControlliStringhe.HTML_BreakLine}{ControlliStringhe.HTML_BreakLine}"

        LinkSostituire.Visible = True

    End Sub

    Private Sub SetMessaggio5()

        On Error Resume Next
        lblTestoSoluzione.Text = $"I ponti termici che hai associato alle strutture opache post-intervento non sono calcolati con il Modulo PONTI FEM.{ControlliStringhe.HTML_BreakLine}Torna nel menù Strutture e crea i ponti termici agli elementi finiti. Questi ponti devono essere poi associati nel menù Involucro alle strutture oggetto di intervento.{ControlliStringhe.HTML_BreakLine}{ControlliStringhe.HTML_BreakLine}Se hai utilizzato un altro software per le verifiche FEM, completa i dati della verifica di muffa all’interno del ponte nel menù Strutture"

        LinkAssociare.Visible = True


    End Sub

    Private Sub SetMessaggio6(ponte As String)

        On Error Resume Next
        lblTestoSoluzione.Text = $"[{ponte}]{ControlliStringhe.HTML_BreakLine}è un ponte termico calcolato agli elementi finiti ma <b>non soddisfa la verifica di formazione muffa</b>.{ControlliStringhe.HTML_BreakLine}Riapri dal menu Strutture il ponte termico e ricontrolla il modello per soddisfare la verifica."


    End Sub

    Private Sub SetMessaggio7(ponte As String)

        On Error Resume Next
        lblTestoSoluzione.Text = $"[{ponte}]{ControlliStringhe.HTML_BreakLine}è un ponte termico calcolato agli elementi finiti ma <b>non soddisfa la verifica di formazione muffa</b>.{ControlliStringhe.HTML_BreakLine}Riapri dal menu Strutture il ponte termico e ricontrolla il modello per soddisfare la verifica."


    End Sub

    Private Sub SetMessaggio8(ponte As String, dispersioni As List(Of String))

        On Error Resume Next

        lblTestoSoluzione.Text = $"[{ponte}]{ControlliStringhe.HTML_BreakLine}è un <b>ponte termico presente nello stato di fatto</b> che <b>non è stato sostituito</b> con un nuovo ponte termico FEM perché nel menu Involucro è stato impostato il 'lucchetto' che ne impedisce la sostituzione sulle seguenti dispersioni:"

        ' lblElenco was emptied by SetMessaggio, so appending builds a new indented bullet list
        ' with one line per code.
        For Each d In dispersioni

            lblElenco.Text &= $"{ControlliStringhe.HTML_Spaces(4US)}{ControlliStringhe.ElencoPuntato}  {d}{ControlliStringhe.HTML_BreakLine}"

        Next

        lblElenco.Visible = True

        btnSblocca.Visible = True

    End Sub

    Private Sub SetMessaggio9(ponte As String, ponteSerramento As Boolean)

        On Error Resume Next

        lblTestoSoluzione.Text = $"[{ponte}]{ControlliStringhe.HTML_BreakLine}è un <b>ponte termico presente nello stato di fatto</b> che <b>non è stato sostituito</b> con un nuovo ponte termico calcolato agli elementi finiti nel menu Interventi."

        ' The extra paragraph is added only when PonteSostituito found the bridge in the window
        ' category.
        If ponteSerramento Then lblTestoSoluzione.Text &= ControlliStringhe.HTML_BreakLine & "Ricordati che quando fai un intervento di sostituzione di un serramento a cui sono associati dei ponti termici, dei cassonetti o dei sottofinestra e intendi modificare anche questi elementi, devi creare un intervento di sostituzione specifico per ciascuno di questi elementi tra gli interventi sulle strutture opache."

        LinkSostituire.Visible = True

    End Sub

    Private Sub SetMessaggio10()

        On Error Resume Next
        lblTestoSoluzione.Text = $"Nel menu Involucro <b>non ci sono ponti termici associati alle dispersioni</b>.{ControlliStringhe.HTML_BreakLine}Crea nel menu Strutture i ponti termici dello stato di fatto e dello stato di progetto e inseriscili nel modello di calcolo.{ControlliStringhe.HTML_BreakLine}Associa nel menu Involucro quelli dello stato di fatto e nell’intervento prevedi la sostituzione dei ponti termici associati alle strutture opache oggetto di intervento."

        LinkAssociare.Visible = True

        LinkSostituire.Visible = True

    End Sub

    Private Sub SetMessaggio11()

        On Error Resume Next
        lblTestoSoluzione.Text = $"Nel menu Involucro <b>non ci sono ponti termici associati alle dispersioni</b>.{ControlliStringhe.HTML_BreakLine}Crea nel menu Strutture i ponti termici e associali nel menu Involucro alle dispersioni opache."

        LinkAssociare.Visible = True

    End Sub

    Private Sub SetMessaggio12(ponte As String)

        On Error Resume Next
        ' The text carries a single {0} placeholder, which String.Format fills with the bridge
        ' name below.
        lblTestoSoluzione.Text = "[{0}]" & ControlliStringhe.HTML_BreakLine &
            "è un <b>ponte termico di valore noto</b> per il quale <b>è stata specificata una verifica</b> di formazione muffa che risulta <b>negativa</b>." &
            ControlliStringhe.HTML_BreakLine & ControlliStringhe.HTML_BreakLine &
            "Se fai un isolamento delle strutture opache devi inserire nell’intervento anche la sostituzione dei ponti termici con dei ponti termici calcolati agli elementi finiti. <b>Crea nel menu Strutture dei ponti termici calcolati con il modulo Ponti termici FEM</b> e aggiungi nell’intervento anche la <b>sostituzione dei ponti termici</b>." &
            ControlliStringhe.HTML_BreakLine &
            "Se i ponti termici sono stati <b>verificati a muffa con un altro software</b> agli elementi finiti, <b>completa i dati relativi alla verifica di muffa nel menu Strutture</b>." &
            ControlliStringhe.HTML_BreakLine & ControlliStringhe.HTML_BreakLine

        lblTestoSoluzione.Text = String.Format(lblTestoSoluzione.Text, ponte)

        LinkSostituire.Visible = True

    End Sub

    Private Sub SetMessaggio13(ponte As String)

        On Error Resume Next
        lblTestoSoluzione.Text = "[{0}]" & ControlliStringhe.HTML_BreakLine &
            "è un <b>ponte termico di valore noto</b> per il quale <b>è stata specificata una verifica</b> di formazione muffa che risulta <b>negativa</b>." &
            ControlliStringhe.HTML_BreakLine & ControlliStringhe.HTML_BreakLine &
            "Torna nel menù Strutture e crea i ponti termici agli elementi finiti. Questi ponti devono essere poi associati nel menù Involucro alle strutture oggetto di intervento." &
            ControlliStringhe.HTML_BreakLine & ControlliStringhe.HTML_BreakLine &
            "Se hai utilizzato un altro software per le verifiche FEM, completa i dati della verifica di muffa all’interno del ponte nel menù Strutture"

        lblTestoSoluzione.Text = String.Format(lblTestoSoluzione.Text, ponte)

        LinkAssociare.Visible = True

    End Sub

    ''' <summary>
    ''' Opens a modal dialog owned by the parent form and passes it the same heated zones used here.
    ''' </summary>
    Private Sub MostraDettagli()

        On Error Resume Next
        Using f As New frmAssociazioniPonti

            f.Owner = Me.ParentForm

            f.ZoneRiscaldate = ZoneRiscaldate

            f.ShowDialog()

        End Using

    End Sub

    ''' <summary>
    ''' Acts as a toggle. A link is shown when the view is hidden or shows another link. Clicking
    ''' the link already on show, or passing an empty link, hides the view and clears it. For
    ''' example, clicking Associare twice shows the video and then hides it.
    ''' </summary>
    Private Sub naviga(link As String)

        If (Not WebView21.Visible OrElse UltimoLinkNavigato <> link) AndAlso Not String.IsNullOrEmpty(link) Then

            WebView21.Visible = True

            WebView21.NavigateToString(GeneraEmbedded(link))

            UltimoLinkNavigato = link

        Else

            WebView21.Visible = False

            WebView21.NavigateToString("")

            UltimoLinkNavigato = ""

        End If


    End Sub


    Public Overrides Function GetImmagine() As String

        ' The screenshot always goes to the same file name in the Pictures folder, so each call
        ' overwrites the previous image.
        Dim NomeFile As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyPictures, "verifica_muffa.jpg")

        FotografaSchermo(NomeFile)

        Return NomeFile

    End Function

    Public Overrides Function GetTesto() As String

        Dim s As New Text.StringBuilder

        s.AppendLine(lblDescrizione.Text)

        s.AppendLine($"")

        s.AppendLine(cmbUI.Text)

        s.AppendLine(lblTestoSoluzione.Text)

        s.AppendLine($"")

        s.AppendLine(lblElenco.Text)

        s.AppendLine($"")

        ' The labels hold HTML markup, which is stripped so the report gets plain text.
        Return PulisciTestoHtml(s.ToString)

    End Function

    Private Sub LinkAssociare_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkAssociare.LinkClicked, LinkSostituire.LinkClicked

        On Error Resume Next
        ' One handler serves both links, and the sender's Tag holds the address set in init_Form.
        naviga(sender.tag)

    End Sub

    Private Sub cmbUI_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbUI.SelectedIndexChanged

        ' Ignores the changes New_Load makes while rebuilding the list; New_Load runs the analysis
        ' itself afterwards.
        If cmbUI.Tag = "A" Then Return

        UseWaitCursor = True

        CaricaUI()

        CercaSoluzione()

        UseWaitCursor = False

    End Sub


    Private Sub btnSblocca_Click(sender As Object, e As EventArgs) Handles btnSblocca.Click

        On Error Resume Next
        ' The Tag is set by PonteBloccato to a bridge id and stays Nothing until a locked bridge
        ' has been found.
        If btnSblocca.Tag IsNot Nothing AndAlso IsNumeric(btnSblocca.Tag) Then

            SbloccaPonte(btnSblocca.Tag)

        End If

    End Sub

    Private Sub LinkDettagli_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkDettagli.LinkClicked
        MostraDettagli()
    End Sub

    Private Async Sub initwv2()

        ' The WebView2 user data goes in the local application data folder; the environment is
        ' created first and then handed to the control.
        Dim cartellaDati As Object = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)

        Dim ambiente As Object = Await CoreWebView2Environment.CreateAsync(Nothing, cartellaDati, Nothing)

        WebView21.EnsureCoreWebView2Async(ambiente)

    End Sub

End Class
End Namespace

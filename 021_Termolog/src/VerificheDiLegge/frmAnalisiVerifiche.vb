' Shows the result of one legal or tax-deduction check in a dialog, deciding only at display time
' which analysis control to build and filling it from the verification source the caller supplied.
' The caller sets Detrazioni, one of the two selector enums and the data sources before showing
' the form. The builders read the first non-null source in this order: IstanzaVerifiche,
' IstanzaVerificheCENED2, IstanzaVerifiche90. On the Shown event, Mostra sets the title and help
' tooltip, and SetControlloVerifica calls one InitCtr builder. That builder docks the new control
' in PanelElementi, gives it the shared zones and scenario, and fills per-key result dictionaries,
' and New_Load runs last. Nearly every routine uses On Error Resume Next, so a failing statement
' is skipped and execution continues with the next one.
Imports System.ComponentModel
Imports Termolog.Archivi
Imports Termolog.BonusFiscali

Namespace VerificheDiLegge
    Public Class frmAnalisiVerifiche
        ''' <summary>
        ''' Browsable(False) with Hidden serialization keeps this and the following properties out
        ''' of the designer property grid and out of generated designer code, so they are set only
        ''' from code. Verifica_Detrazioni is read only when Detrazioni is True, and it picks the
        ''' title, help image and control in SetTitolo and SetControlloVerifica.
        ''' </summary>
        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public Property Verifica_Detrazioni As clBonusFiscali.VERIFICHE_DETRAZIONE

        ''' <summary>
        ''' Read only when Detrazioni is False, as the selector that SetTitolo and
        ''' SetControlloVerifica switch on. Several values share one control: Efficienza_Pdc and
        ''' Caldaia both open the plant-efficiency control, and Ep and Ep_GL both open the EP
        ''' control.
        ''' </summary>
        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public Property Verifica_L90 As clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE

        ''' <summary>
        ''' Chooses which of the two selector properties drives the form, and also decides whether
        ''' getTipoVerifica writes the "detrazioni-" or the "L90-" segment.
        ''' </summary>
        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public Property Detrazioni As Boolean

        ''' <summary>
        ''' First source the builders check. When it is set, the other two sources are ignored even
        ''' if they are also set. Its entries are keyed by the current building GUID, or by element
        ''' tags when the per-element UI lists are used.
        ''' </summary>
        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public Property IstanzaVerifiche As clVerificheLeggeDetrazioni

        ''' <summary>
        ''' Last source in priority. Each key of this dictionary becomes a key in the control's
        ''' dictionaries, so keys "A" and "B" give the control two entries under "A" and "B".
        ''' </summary>
        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public Property IstanzaVerifiche90 As Dictionary(Of String, clVerificheLegge90)

        ''' <summary>
        ''' Second source in priority. Whatever it contributes goes into a single entry keyed by its
        ''' GUID_Certificazione.
        ''' </summary>
        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public Property IstanzaVerificheCENED2 As clVerificheLeggeCENED2

        ''' <summary>
        ''' Handed as-is to the Eta, Milano, Emilia and Trento controls; no other builder passes it
        ''' on.
        ''' </summary>
        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public Property RisultatiCertificazione As Dictionary(Of String, clCertificazione_OUTPUT)

        ''' <summary>
        ''' Assigned to every control by InitctrAnalisiVerifiche, so it has to be set before the
        ''' form is shown.
        ''' </summary>
        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public Property ZoneRiscaldate As Archivi.Edificio.clCollezione_ZoneRiscaldate

        ''' <summary>
        ''' Filled inside the constructor by CaricaScenario in certification-only mode. A value the
        ''' caller assigns after construction replaces it before Mostra hands it to the control.
        ''' </summary>
        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public Property ScenarioCollettivo As Archivi.Certificazione.Scenario

        ''' <summary>
        ''' Added under the building GUID to the VerificaU_Strutture dictionary of both
        ''' transmittance builders and of the EP builder. When it is Nothing, that dictionary stays
        ''' empty.
        ''' </summary>
        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public Property VerificaU_Media_Strutture As VerificaUMedia

        ''' <summary>
        ''' Holds the control built by SetControlloVerifica. It stays Nothing until the form is
        ''' shown, and also when the selector value has no matching Case. getTipoVerifica and the
        ''' two copy handlers check for that.
        ''' </summary>
        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public Property Controllo As ctrAnalisiVerifiche_Base

        ''' <summary>
        ''' Copied into PictureBox1 on Load, so it must be assigned before the form loads.
        ''' </summary>
        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public Property immagine As Image

        ''' <summary>
        ''' init_Form runs inside the constructor, before a caller can assign any property, so every
        ''' property it reads is still at its default at that point.
        ''' </summary>
        Public Sub New()
            ' Chiamata richiesta dalla finestra di progettazione.
            InitializeComponent()

            ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
            init_Form()

        End Sub

        ''' <summary>
        ''' Starts with the picture visible and the elements panel hidden, and Mostra makes the
        ''' panel visible only after the control has been added and loaded. The left padding copies
        ''' the title's Left, so the docked control lines up with the title: a title at x=20 gives
        ''' 20 px left, 10 top and 5 bottom.
        ''' </summary>
        Private Sub init_Form()
            On Error Resume Next

            PictureBox1.Visible = True
            PanelElementi.Visible = False
            PanelElementi.Padding = New Padding(lblTitolo.Left, 10, 0, 5)

            CaricaScenario()

        End Sub

        ''' <summary>
        ''' Loads the scenario that is later handed to every analysis control. It does nothing
        ''' outside certification-only mode or when a scenario is already set.
        ''' </summary>
        Private Sub CaricaScenario()
            On Error Resume Next

            ' Outside certification-only mode no scenario is loaded here, and the controls receive
            ' whatever the caller assigned, which may be Nothing.
            If Not ClGlobal.prog.SoloCERTIFICAZIONE Then Exit Sub

            If ScenarioCollettivo IsNot Nothing Then Exit Sub

            ' The scenario collection is created for the current building and the temporary
            ' folder, and Carica runs on it before either lookup reads it.
            Dim sc As New Certificazione.Scenari(ClGlobal.edificio.GUID, ClGlobal.folderTemp)
            sc.Carica(True, "")
            ' Without SuperBonus the building's collective scenario is taken. With SuperBonus the
            ' scenario is looked up by the GUID stored in SuperBonus_GUID_Scenario.
            If Not ClGlobal.prog.SuperBonus Then
                ScenarioCollettivo = sc.GetScenarioCollettivo(ClGlobal.edificio.GUID, ClGlobal.folderTemp)
            Else
                ScenarioCollettivo = sc.Find(ClGlobal.prog.SuperBonus_GUID_Scenario)
            End If
        End Sub

        ''' <summary>
        ''' Builds the visible content in a fixed order: title and tooltip, then the analysis
        ''' control, and only then the panel becomes visible. The wait cursor is cleared even if a
        ''' step fails, because On Error Resume Next moves on to the next statement.
        ''' </summary>
        Private Sub Mostra()
            On Error Resume Next
            Me.UseWaitCursor = True

            SetTitolo()
            SetControlloVerifica()

            PanelElementi.Visible = True

            Me.UseWaitCursor = False
        End Sub

        ''' <summary>
        ''' Builds the code sent with the help statistic from three parts: program mode, check
        ''' family with the enum member name, and the control's CodiceAnalisi. For example,
        ''' SuperBonus on, SuperBonusProgettista off, Detrazioni True, Verifica_Detrazioni = Muffa
        ''' and CodiceAnalisi "A1" give "superbonus-cerx-detrazioni-Muffa-A1". Without SuperBonus
        ''' and with Detrazioni False, the code starts with "L10-L90-".
        ''' </summary>
        Private Function getTipoVerifica() As String
            Dim tipoBonus As String
            If Archivi.ClGlobal.prog.SuperBonus Then
                tipoBonus = "superbonus-"
                If Archivi.ClGlobal.prog.SuperBonusProgettista Then
                    tipoBonus &= "relx-"
                Else
                    tipoBonus &= "cerx-"
                End If
            Else
                tipoBonus = "L10-"
            End If

            If Detrazioni Then
                tipoBonus &= "detrazioni-" & Verifica_Detrazioni.ToString
            Else
                tipoBonus &= "L90-" & Verifica_L90.ToString
            End If

            ' When no control was built the suffix is left out, so the code ends with the enum
            ' member name.
            If Controllo IsNot Nothing Then
                tipoBonus &= "-" & Controllo.CodiceAnalisi
            End If

            Return tipoBonus
        End Function

        ''' <summary>
        ''' Sets the title from the selected check and picks the help image name shown by the
        ''' tooltip icon beside it. A selector value with no Case leaves pathImmagine empty. Some
        ''' images are shared, such as Condensa_Sup and Condensa_Int in one family, or the
        ''' structures check in both families.
        ''' </summary>
        Private Sub SetTitolo()
            On Error Resume Next

            Dim pathImmagine As String = String.Empty

            If Detrazioni Then
                lblTitolo.Text = clBonusFiscali.Verifica_Titolo(Verifica_Detrazioni)

                Select Case Verifica_Detrazioni
                    Case clBonusFiscali.VERIFICHE_DETRAZIONE.Trasmittanza_Strutture
                        pathImmagine = "000183_verifica_umedia"
                    Case clBonusFiscali.VERIFICHE_DETRAZIONE.Detrazioni
                        pathImmagine = "000197_verifica_udetrazioni"
                    Case clBonusFiscali.VERIFICHE_DETRAZIONE.Muffa
                        pathImmagine = "000184_verifica_muffaFem"
                    Case clBonusFiscali.VERIFICHE_DETRAZIONE.HprimoT
                        pathImmagine = "000185_verifica_HprimoT"
                    Case clBonusFiscali.VERIFICHE_DETRAZIONE.Generatore
                        pathImmagine = "000186_verifica_generatori"
                    Case clBonusFiscali.VERIFICHE_DETRAZIONE.SistemiImp
                        pathImmagine = "000196_verifica_efficienze"
                    Case clBonusFiscali.VERIFICHE_DETRAZIONE.ggl_sh
                        pathImmagine = "000190_verifica_gglsh"
                    Case clBonusFiscali.VERIFICHE_DETRAZIONE.Condensa_Sup, clBonusFiscali.VERIFICHE_DETRAZIONE.Condensa_Int
                        pathImmagine = "000191_verifica_condensa"
                    Case clBonusFiscali.VERIFICHE_DETRAZIONE.AreaSerramenti
                        pathImmagine = "000198_verifica_areaSerramenti"
                    Case clBonusFiscali.VERIFICHE_DETRAZIONE.Piemonte
                        pathImmagine = "000199_verifica_piemonte"
                    Case clBonusFiscali.VERIFICHE_DETRAZIONE.Ucredil
                        pathImmagine = "000200_verifica_milano"
                    Case clBonusFiscali.VERIFICHE_DETRAZIONE.EmiliaRomagna
                        pathImmagine = "000202_verifica_emilia"
                End Select
            Else
                lblTitolo.Text = clCompilaVerificheDiLegge.Tabelle_Verifiche_ToString(Verifica_L90, False)

                Select Case Verifica_L90
                    Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Strutture
                        pathImmagine = "000183_verifica_umedia"
                    Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Muffa
                        pathImmagine = "000184_verifica_muffaFem"
                    Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.HprimoT
                        pathImmagine = "000185_verifica_HprimoT"
                    Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Efficienza_Pdc, clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Caldaia
                        pathImmagine = "000187_verifica_rendimenti"
                    Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Dlgs199
                        pathImmagine = "000188_verifica_Dlgs199"
                    Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Dlgs28
                        pathImmagine = "000189_verifica_Dlgs28"
                    Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Trasmissione_Solare
                        pathImmagine = "000190_verifica_gglsh"
                    Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Condensa
                        pathImmagine = "000191_verifica_condensa"
                    Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Inerzia_Termica
                        pathImmagine = "000192_verifica_yie"
                    Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Partizioni_Interne
                        pathImmagine = "000193_verifica_Udivisori"
                    Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.ASoleEst
                        pathImmagine = "000194_verifica_asolest"
                    Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Ep, clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Ep_GL
                        pathImmagine = "000195_verifica_indici"
                    Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Eta
                        pathImmagine = "000196_verifica_efficienze"
                    Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Piemonte
                        pathImmagine = "000199_verifica_piemonte"
                    Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Milano
                        pathImmagine = "000200_verifica_milano"
                    Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.EmiliaRomagna
                        pathImmagine = "000202_verifica_emilia"
                    Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.DGP162
                        pathImmagine = "000201_verifica_trento"
                End Select
            End If

            ' The tooltip icon is placed 10 pixels past the title's right edge, read after the new
            ' text is assigned. A title ending at x=300 puts the icon at x=310.
            tipTitolo.Left = lblTitolo.Right + 10

            ' Passes the tooltip file, the image name chosen above and the help-image folder, so
            ' an unmatched selector sends an empty image name.
            tipTitolo.SetMsgTip(Strumenti.Programma.File_Tooltip, pathImmagine, Strumenti.Programma.Folder_ImmaginiHelp)

        End Sub

        ''' <summary>
        ''' Chooses the builder for the selected check and stores its control in Controllo.
        ''' Condensation checks share one control type and differ only in the TipologiaCondensa
        ''' passed. A value with no Case builds nothing, and Controllo keeps its previous value.
        ''' </summary>
        Private Sub SetControlloVerifica()
            On Error Resume Next

            If Detrazioni Then
                Select Case Verifica_Detrazioni
                    Case clBonusFiscali.VERIFICHE_DETRAZIONE.Trasmittanza_Strutture
                        Controllo = InitCtrTrasmittanza()

                    Case clBonusFiscali.VERIFICHE_DETRAZIONE.Detrazioni
                        Controllo = InitCtrTrasmittanzaDetrazioni()

                    Case clBonusFiscali.VERIFICHE_DETRAZIONE.Muffa
                        Controllo = InitCtrMuffa()

                    Case clBonusFiscali.VERIFICHE_DETRAZIONE.HprimoT
                        Controllo = InitCtrHprimoT()

                    Case clBonusFiscali.VERIFICHE_DETRAZIONE.Generatore
                        Controllo = InitCtrEfficienzaGen()

                    Case clBonusFiscali.VERIFICHE_DETRAZIONE.SistemiImp
                        Controllo = InitCtrRendimentoImp()

                    Case clBonusFiscali.VERIFICHE_DETRAZIONE.ggl_sh
                        Controllo = InitCtrGglsh()

                    Case clBonusFiscali.VERIFICHE_DETRAZIONE.Condensa_Sup
                        Controllo = InitCtrCondensa(ctrAnalisiVerifiche_Condensa.TipologiaCondensa.Superficiale)

                    Case clBonusFiscali.VERIFICHE_DETRAZIONE.Condensa_Int
                        Controllo = InitCtrCondensa(ctrAnalisiVerifiche_Condensa.TipologiaCondensa.Interstiziale)

                    Case clBonusFiscali.VERIFICHE_DETRAZIONE.AreaSerramenti
                        Controllo = InitCtrAreaSerramenti()

                    Case clBonusFiscali.VERIFICHE_DETRAZIONE.Piemonte
                        Controllo = InitCtrPiemonte()

                    Case clBonusFiscali.VERIFICHE_DETRAZIONE.Ucredil
                        Controllo = InitCtrMilano()

                    Case clBonusFiscali.VERIFICHE_DETRAZIONE.EmiliaRomagna
                        Controllo = InitCtrEmilia()
                End Select
            Else
                Select Case Verifica_L90
                    Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Strutture
                        Controllo = InitCtrTrasmittanza()

                    Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Muffa
                        Controllo = InitCtrMuffa()

                    Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.HprimoT
                        Controllo = InitCtrHprimoT()

                    Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Efficienza_Pdc, clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Caldaia
                        Controllo = InitCtrRendimentoImp()

                    Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Dlgs199
                        Controllo = InitCtrDlgs199()

                    Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Dlgs28
                        Controllo = InitCtrDlgs28()

                    Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Trasmissione_Solare
                        Controllo = InitCtrGglsh()

                    Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Condensa
                        ' The L90 family has a single condensation check, so it passes Entrambe,
                        ' while the deduction family splits it into superficial and interstitial.
                        Controllo = InitCtrCondensa(ctrAnalisiVerifiche_Condensa.TipologiaCondensa.Entrambe)

                    Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Inerzia_Termica
                        Controllo = InitCtrYIE()

                    Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Partizioni_Interne
                        Controllo = InitCtrTrasmittanzaDivisori()

                    Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.ASoleEst
                        Controllo = InitCtrAsolEst()

                    Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Ep, clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Ep_GL
                        Controllo = InitCtrEP()

                    Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Eta
                        Controllo = InitCtrEta()

                    Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Piemonte
                        Controllo = InitCtrPiemonte()

                    Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.Milano
                        Controllo = InitCtrMilano()

                    Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.EmiliaRomagna
                        Controllo = InitCtrEmilia()

                    Case clCompilaVerificheDiLegge.E_TABELLE_VERIFICHE.DGP162
                        Controllo = InitCtrTrento()

                End Select
            End If

            ' New_Load is called only after the builder has filled the control's dictionaries, so
            ' the control loads with its data already assigned.
            If Controllo IsNot Nothing Then
                Controllo.New_Load()
            End If
        End Sub

        ''' <summary>
        ''' Shared first step of every builder. It docks the control to fill PanelElementi, brings
        ''' it in front of the panel's other children, and hands it the zones and scenario. Builders
        ''' call it before setting their dictionaries, so the control is already in the panel when
        ''' its data arrives.
        ''' </summary>
        Private Sub InitctrAnalisiVerifiche(ByRef ctr As ctrAnalisiVerifiche_Base)
            On Error Resume Next

            ctr.Dock = DockStyle.Fill
            PanelElementi.Controls.Add(ctr)
            ctr.BringToFront()

            ctr.ZoneRiscaldate = ZoneRiscaldate
            ctr.ScenarioCollettivo = ScenarioCollettivo

        End Sub

        ''' <summary>
        ''' Builds the structure-transmittance control with VerificaPerDetrazioni False. With
        ''' IstanzaVerifiche, a requested building-level verification gives one entry under the
        ''' building GUID. Otherwise each item of TrasmittanzaStruttureUI becomes one entry keyed by
        ''' the Tag of its first verified element.
        ''' </summary>
        Private Function InitCtrTrasmittanza() As ctrAnalisiVerifiche_Base
            On Error Resume Next

            Dim c As New ctrAnalisiVerifiche_Trasmittanza

            InitctrAnalisiVerifiche(c)

            c.Trasmittanza = New Dictionary(Of String, clVerificaTrasmittanza)
            c.VerificaU_Strutture = New Dictionary(Of String, VerificaUMedia)
            c.VerificaPerDetrazioni = False

            If IstanzaVerifiche IsNot Nothing Then
                If IstanzaVerifiche.TrasmittanzaStrutture.VerificaRichiesta Then
                    c.Trasmittanza.Add(ClGlobal.edificio.GUID, IstanzaVerifiche.TrasmittanzaStrutture)
                Else
                    If IstanzaVerifiche.TrasmittanzaStruttureUI IsNot Nothing Then
                        For Each item In IstanzaVerifiche.TrasmittanzaStruttureUI
                            ' Dictionary.Add throws on a duplicate key, and an item with no
                            ' verified elements has no Item(0). In either case On Error Resume
                            ' Next skips that item and the loop carries on.
                            c.Trasmittanza.Add(item.ElementiVerificati.Item(0).Tag, item)
                        Next
                    End If
                End If
            ElseIf IstanzaVerificheCENED2 IsNot Nothing Then
                c.Trasmittanza.Add(IstanzaVerificheCENED2.GUID_Certificazione, IstanzaVerificheCENED2.TrasmittanzaStrutture)
            ElseIf IstanzaVerifiche90 IsNot Nothing Then
                ' One entry per key of IstanzaVerifiche90, reusing the same key.
                For Each key In IstanzaVerifiche90.Keys
                    c.Trasmittanza.Add(key, IstanzaVerifiche90.Item(key).TrasmittanzaStrutture)
                Next
            End If

            If VerificaU_Media_Strutture IsNot Nothing Then
                c.VerificaU_Strutture.Add(ClGlobal.edificio.GUID, VerificaU_Media_Strutture)
            End If

            Return c

        End Function

        ''' <summary>
        ''' Builds the internal-partition transmittance control. When IstanzaVerifiche is set, its
        ''' branch adds nothing and the other sources are not consulted, so the control receives an
        ''' empty dictionary.
        ''' </summary>
        Private Function InitCtrTrasmittanzaDivisori() As ctrAnalisiVerifiche_Base
            On Error Resume Next

            Dim c As New ctrAnalisiVerifiche_TrasmittanzaDivisori

            InitctrAnalisiVerifiche(c)

            c.Trasmittanza = New Dictionary(Of String, clVerificaValorePrima)

            If IstanzaVerifiche IsNot Nothing Then
            ElseIf IstanzaVerificheCENED2 IsNot Nothing Then
                c.Trasmittanza.Add(IstanzaVerificheCENED2.GUID_Certificazione, IstanzaVerificheCENED2.TrasmittanzaPartizioni)
            ElseIf IstanzaVerifiche90 IsNot Nothing Then
                For Each key In IstanzaVerifiche90.Keys
                    c.Trasmittanza.Add(key, IstanzaVerifiche90.Item(key).TrasmittanzaPartizioni)
                Next
            End If

            Return c

        End Function

        ''' <summary>
        ''' Uses the same control type as InitCtrTrasmittanza, with VerificaPerDetrazioni True. Only
        ''' IstanzaVerifiche feeds it, through TrasmittanzaDetrazioni under the building GUID, so
        ''' with the other sources the transmittance dictionary stays empty.
        ''' </summary>
        Private Function InitCtrTrasmittanzaDetrazioni() As ctrAnalisiVerifiche_Base
            On Error Resume Next

            Dim c As New ctrAnalisiVerifiche_Trasmittanza

            InitctrAnalisiVerifiche(c)

            c.Trasmittanza = New Dictionary(Of String, clVerificaTrasmittanza)
            c.VerificaU_Strutture = New Dictionary(Of String, VerificaUMedia)
            c.VerificaPerDetrazioni = True

            If IstanzaVerifiche IsNot Nothing Then
                c.Trasmittanza.Add(ClGlobal.edificio.GUID, IstanzaVerifiche.TrasmittanzaDetrazioni)
            End If

            If VerificaU_Media_Strutture IsNot Nothing Then
                c.VerificaU_Strutture.Add(ClGlobal.edificio.GUID, VerificaU_Media_Strutture)
            End If

            Return c

        End Function

        ''' <summary>
        ''' Builds the mould-check control with one entry under the building GUID or the
        ''' certification GUID, or one per IstanzaVerifiche90 key. The HprimoT, Gglsh and
        ''' condensation builders follow the same three-way pattern.
        ''' </summary>
        Private Function InitCtrMuffa() As ctrAnalisiVerifiche_Base
            On Error Resume Next

            Dim c As New ctrAnalisiVerifiche_Muffa

            InitctrAnalisiVerifiche(c)

            c.Muffa = New Dictionary(Of String, clVerifica)

            If IstanzaVerifiche IsNot Nothing Then
                c.Muffa.Add(ClGlobal.edificio.GUID, IstanzaVerifiche.Muffa)
            ElseIf IstanzaVerificheCENED2 IsNot Nothing Then
                c.Muffa.Add(IstanzaVerificheCENED2.GUID_Certificazione, IstanzaVerificheCENED2.Muffa)
            ElseIf IstanzaVerifiche90 IsNot Nothing Then
                For Each key In IstanzaVerifiche90.Keys
                    c.Muffa.Add(key, IstanzaVerifiche90.Item(key).Muffa)
                Next
            End If

            Return c

        End Function

        Private Function InitCtrHprimoT() As ctrAnalisiVerifiche_Base
            On Error Resume Next

            Dim c As New ctrAnalisiVerifiche_HprimoT

            InitctrAnalisiVerifiche(c)

            c.HprimoT = New Dictionary(Of String, clVerifica)

            If IstanzaVerifiche IsNot Nothing Then
                c.HprimoT.Add(ClGlobal.edificio.GUID, IstanzaVerifiche.HprimoT)
            ElseIf IstanzaVerificheCENED2 IsNot Nothing Then
                c.HprimoT.Add(IstanzaVerificheCENED2.GUID_Certificazione, IstanzaVerificheCENED2.HprimoT)
            ElseIf IstanzaVerifiche90 IsNot Nothing Then
                For Each key In IstanzaVerifiche90.Keys
                    c.HprimoT.Add(key, IstanzaVerifiche90.Item(key).HprimoT)
                Next
            End If

            Return c

        End Function

        ''' <summary>
        ''' Builds the generator control with three dictionaries for heat pump, boiler and hybrid
        ''' system, all under the building GUID. Only IstanzaVerifiche fills them, so with the other
        ''' sources all three stay empty.
        ''' </summary>
        Private Function InitCtrEfficienzaGen() As ctrAnalisiVerifiche_Base
            On Error Resume Next

            Dim c As New ctrAnalisiVerifiche_EfficienzaGen

            InitctrAnalisiVerifiche(c)

            c.EfficienzaPdc = New Dictionary(Of String, clVerifica)
            c.RendimentoCaldaia = New Dictionary(Of String, clVerifica)
            c.SistemaIbrido = New Dictionary(Of String, clVerifica)

            If IstanzaVerifiche IsNot Nothing Then
                c.EfficienzaPdc.Add(ClGlobal.edificio.GUID, IstanzaVerifiche.EfficienzaPdc)
                c.RendimentoCaldaia.Add(ClGlobal.edificio.GUID, IstanzaVerifiche.RendimentoCaldaia)
                c.SistemaIbrido.Add(ClGlobal.edificio.GUID, IstanzaVerifiche.SistemaIbrido)
            End If

            Return c

        End Function

        ''' <summary>
        ''' Builds the plant-efficiency control. For IstanzaVerifiche and for each
        ''' IstanzaVerifiche90 entry, a requested aggregate verification gives one entry. Otherwise
        ''' the per-element UI list is spread into entries keyed by each item's Tag.
        ''' </summary>
        Private Function InitCtrRendimentoImp() As ctrAnalisiVerifiche_Base
            On Error Resume Next

            Dim c As New ctrAnalisiVerifiche_Impianto

            InitctrAnalisiVerifiche(c)

            c.RendimentoImpianto = New Dictionary(Of String, clVerificaRendimentiImpianti)

            If IstanzaVerifiche IsNot Nothing Then
                If IstanzaVerifiche.RendimentoImpianto90.VerificaRichiesta Then
                    c.RendimentoImpianto.Add(ClGlobal.edificio.GUID, IstanzaVerifiche.RendimentoImpianto90)
                Else
                    If IstanzaVerifiche.RendimentoImpiantoUI90 IsNot Nothing Then
                        ' ToDictionary replaces the empty dictionary created above. If two items
                        ' share a Tag it throws, the assignment is skipped under On Error Resume
                        ' Next, and the control keeps the empty dictionary.
                        c.RendimentoImpianto = IstanzaVerifiche.RendimentoImpiantoUI90.ToDictionary(Function(x) x.Tag, Function(v) v)
                    End If


                End If
            ElseIf IstanzaVerificheCENED2 IsNot Nothing Then
                c.RendimentoImpianto.Add(IstanzaVerificheCENED2.GUID_Certificazione, IstanzaVerificheCENED2.RendimentoImpianto)
            ElseIf IstanzaVerifiche90 IsNot Nothing Then
                For Each key In IstanzaVerifiche90.Keys
                    If IstanzaVerifiche90.Item(key).RendimentoImpianto.VerificaRichiesta Then
                        c.RendimentoImpianto.Add(key, IstanzaVerifiche90.Item(key).RendimentoImpianto)
                    Else
                        If IstanzaVerifiche90.Item(key).RendimentoImpiantoUI IsNot Nothing Then
                            For Each ui In IstanzaVerifiche90.Item(key).RendimentoImpiantoUI
                                ' UI entries from every IstanzaVerifiche90 key go into one
                                ' dictionary. A Tag repeated across keys, or equal to a key
                                ' already added, keeps only the first entry.
                                c.RendimentoImpianto.Add(ui.Tag, ui)
                            Next
                        End If
                    End If
                Next
            End If

            Return c

        End Function

        ''' <summary>
        ''' Builds the control with Dlgs199 True and CENED2 False, and fills its four dictionaries
        ''' only from IstanzaVerifiche90. Each key gets one entry in each dictionary, so the four
        ''' stay aligned by key.
        ''' </summary>
        Private Function InitCtrDlgs199() As ctrAnalisiVerifiche_Base
            On Error Resume Next

            Dim c As New ctrAnalisiVerifiche_Dlgs199

            InitctrAnalisiVerifiche(c)

            c.Dlgs199 = True
            c.CENED2 = False
            c.Dlgs_QrW = New Dictionary(Of String, clVerifica)
            c.Dlgs_QrGL = New Dictionary(Of String, clVerifica)
            c.Dlgs_Phv = New Dictionary(Of String, clVerifica)
            c.Dlgs_Epi = New Dictionary(Of String, clVerifica)

            If IstanzaVerifiche IsNot Nothing Then
            ElseIf IstanzaVerificheCENED2 IsNot Nothing Then
            ElseIf IstanzaVerifiche90 IsNot Nothing Then
                For Each key In IstanzaVerifiche90.Keys
                    c.Dlgs_QrW.Add(key, IstanzaVerifiche90.Item(key).Dlgs_199_QrW)
                    c.Dlgs_QrGL.Add(key, IstanzaVerifiche90.Item(key).Dlgs_199_QrGL)
                    c.Dlgs_Phv.Add(key, IstanzaVerifiche90.Item(key).Dlgs_199_Phv)
                    c.Dlgs_Epi.Add(key, IstanzaVerifiche90.Item(key).Dlgs_199_Epi)
                Next
            End If

            Return c

        End Function

        ''' <summary>
        ''' Reuses the Dlgs199 control type for the Dlgs28 check by setting Dlgs199 False. CENED2
        ''' becomes True only when the certification source is used, and the four dictionaries then
        ''' hold one entry each under GUID_Certificazione.
        ''' </summary>
        Private Function InitCtrDlgs28() As ctrAnalisiVerifiche_Base
            On Error Resume Next

            Dim c As New ctrAnalisiVerifiche_Dlgs199

            InitctrAnalisiVerifiche(c)

            c.Dlgs199 = False
            c.CENED2 = False
            c.Dlgs_QrW = New Dictionary(Of String, clVerifica)
            c.Dlgs_QrGL = New Dictionary(Of String, clVerifica)
            c.Dlgs_Phv = New Dictionary(Of String, clVerifica)
            c.Dlgs_Epi = New Dictionary(Of String, clVerifica)

            If IstanzaVerifiche IsNot Nothing Then
            ElseIf IstanzaVerificheCENED2 IsNot Nothing Then
                c.CENED2 = True
                c.Dlgs_QrW.Add(IstanzaVerificheCENED2.GUID_Certificazione, IstanzaVerificheCENED2.Dlgs_28_QrW)
                c.Dlgs_QrGL.Add(IstanzaVerificheCENED2.GUID_Certificazione, IstanzaVerificheCENED2.Dlgs_28_QrGL)
                c.Dlgs_Phv.Add(IstanzaVerificheCENED2.GUID_Certificazione, IstanzaVerificheCENED2.Dlgs_28_Phv)
                c.Dlgs_Epi.Add(IstanzaVerificheCENED2.GUID_Certificazione, IstanzaVerificheCENED2.Dlgs_28_Epi)
            ElseIf IstanzaVerifiche90 IsNot Nothing Then
                For Each key In IstanzaVerifiche90.Keys
                    c.Dlgs_QrW.Add(key, IstanzaVerifiche90.Item(key).Dlgs_28_QrW)
                    c.Dlgs_QrGL.Add(key, IstanzaVerifiche90.Item(key).Dlgs_28_QrGL)
                    c.Dlgs_Phv.Add(key, IstanzaVerifiche90.Item(key).Dlgs_28_Phv)
                    c.Dlgs_Epi.Add(key, IstanzaVerifiche90.Item(key).Dlgs_28_Epi)
                Next
            End If

            Return c

        End Function

        ''' <summary>
        ''' Shared by ggl_sh in the deduction family and by Trasmissione_Solare in the L90 family.
        ''' </summary>
        Private Function InitCtrGglsh() As ctrAnalisiVerifiche_Base
            On Error Resume Next

            Dim c As New ctrAnalisiVerifiche_Gglsh

            InitctrAnalisiVerifiche(c)

            c.TrasmissioneSolare_Gglsh = New Dictionary(Of String, clVerifica)

            If IstanzaVerifiche IsNot Nothing Then
                c.TrasmissioneSolare_Gglsh.Add(ClGlobal.edificio.GUID, IstanzaVerifiche.TrasmissioneSolare)
            ElseIf IstanzaVerificheCENED2 IsNot Nothing Then
                c.TrasmissioneSolare_Gglsh.Add(IstanzaVerificheCENED2.GUID_Certificazione, IstanzaVerificheCENED2.TrasmissioneSolare)
            ElseIf IstanzaVerifiche90 IsNot Nothing Then
                For Each key In IstanzaVerifiche90.Keys
                    c.TrasmissioneSolare_Gglsh.Add(key, IstanzaVerifiche90.Item(key).TrasmissioneSolare)
                Next
            End If

            Return c

        End Function

        ''' <summary>
        ''' Both condensation dictionaries are filled together from the same source, whatever tipo
        ''' is. tipo is only stored in CondensaDaMostrare for the control to use.
        ''' </summary>
        Private Function InitCtrCondensa(tipo As ctrAnalisiVerifiche_Condensa.TipologiaCondensa) As ctrAnalisiVerifiche_Base
            On Error Resume Next

            Dim c As New ctrAnalisiVerifiche_Condensa

            InitctrAnalisiVerifiche(c)

            c.CondensaSuperficiale = New Dictionary(Of String, clVerifica)
            c.CondensaInterstiziale = New Dictionary(Of String, clVerifica)
            c.CondensaDaMostrare = tipo

            If IstanzaVerifiche IsNot Nothing Then
                c.CondensaSuperficiale.Add(ClGlobal.edificio.GUID, IstanzaVerifiche.CondensaSuperficiale)
                c.CondensaInterstiziale.Add(ClGlobal.edificio.GUID, IstanzaVerifiche.CondensaInterstiziale)
            ElseIf IstanzaVerificheCENED2 IsNot Nothing Then
                c.CondensaSuperficiale.Add(IstanzaVerificheCENED2.GUID_Certificazione, IstanzaVerificheCENED2.CondensaSuperficiale)
                c.CondensaInterstiziale.Add(IstanzaVerificheCENED2.GUID_Certificazione, IstanzaVerificheCENED2.CondensaInterstiziale)
            ElseIf IstanzaVerifiche90 IsNot Nothing Then
                For Each key In IstanzaVerifiche90.Keys
                    c.CondensaSuperficiale.Add(key, IstanzaVerifiche90.Item(key).CondensaSuperficiale)
                    c.CondensaInterstiziale.Add(key, IstanzaVerifiche90.Item(key).CondensaInterstiziale)
                Next
            End If

            Return c

        End Function

        ''' <summary>
        ''' Holds clVerificaDoppia entries. Only the certification and IstanzaVerifiche90 sources
        ''' fill it, so with IstanzaVerifiche it stays empty.
        ''' </summary>
        Private Function InitCtrYIE() As ctrAnalisiVerifiche_Base
            On Error Resume Next

            Dim c As New ctrAnalisiVerifiche_Inerzia

            InitctrAnalisiVerifiche(c)

            c.InerziaTermica = New Dictionary(Of String, clVerificaDoppia)

            If IstanzaVerifiche IsNot Nothing Then
            ElseIf IstanzaVerificheCENED2 IsNot Nothing Then
                c.InerziaTermica.Add(IstanzaVerificheCENED2.GUID_Certificazione, IstanzaVerificheCENED2.InerziaTermica)
            ElseIf IstanzaVerifiche90 IsNot Nothing Then
                For Each key In IstanzaVerifiche90.Keys
                    c.InerziaTermica.Add(key, IstanzaVerifiche90.Item(key).InerziaTermica)
                Next
            End If

            Return c

        End Function

        ''' <summary>
        ''' Filled only from the certification and IstanzaVerifiche90 sources, with one entry per
        ''' certification or per key.
        ''' </summary>
        Private Function InitCtrAsolEst() As ctrAnalisiVerifiche_Base
            On Error Resume Next

            Dim c As New ctrAnalisiVerifiche_AsolEst

            InitctrAnalisiVerifiche(c)

            c.ASolEst_Asup = New Dictionary(Of String, clVerifica)

            If IstanzaVerifiche IsNot Nothing Then
            ElseIf IstanzaVerificheCENED2 IsNot Nothing Then
                c.ASolEst_Asup.Add(IstanzaVerificheCENED2.GUID_Certificazione, IstanzaVerificheCENED2.ASolEst)
            ElseIf IstanzaVerifiche90 IsNot Nothing Then
                For Each key In IstanzaVerifiche90.Keys
                    c.ASolEst_Asup.Add(key, IstanzaVerifiche90.Item(key).ASolEst)
                Next
            End If

            Return c

        End Function

        ''' <summary>
        ''' Builds the EP control with three dictionaries. For each source entry, the Eta value
        ''' comes from RendimentoImpianto.Eta when the plant verification is requested, else from
        ''' the standalone Eta when that one is requested, else that key gets none. So EfficienzaEta
        ''' can have fewer keys than IndiciPrestazioneEP.
        ''' </summary>
        Private Function InitCtrEP() As ctrAnalisiVerifiche_Base
            On Error Resume Next

            Dim c As New ctrAnalisiVerifiche_EP

            InitctrAnalisiVerifiche(c)

            c.IndiciPrestazioneEP = New Dictionary(Of String, clVerifica)
            c.VerificaU_Strutture = New Dictionary(Of String, VerificaUMedia)
            c.EfficienzaEta = New Dictionary(Of String, clVerifica)

            If IstanzaVerifiche IsNot Nothing Then
            ElseIf IstanzaVerificheCENED2 IsNot Nothing Then
                c.IndiciPrestazioneEP.Add(IstanzaVerificheCENED2.GUID_Certificazione, IstanzaVerificheCENED2.Ep)
                If IstanzaVerificheCENED2.RendimentoImpianto.VerificaRichiesta Then
                    c.EfficienzaEta.Add(IstanzaVerificheCENED2.GUID_Certificazione, IstanzaVerificheCENED2.RendimentoImpianto.Eta)
                ElseIf IstanzaVerificheCENED2.Eta.VerificaRichiesta Then
                    c.EfficienzaEta.Add(IstanzaVerificheCENED2.GUID_Certificazione, IstanzaVerificheCENED2.Eta)
                End If
            ElseIf IstanzaVerifiche90 IsNot Nothing Then
                For Each key In IstanzaVerifiche90.Keys
                    c.IndiciPrestazioneEP.Add(key, IstanzaVerifiche90.Item(key).Ep)
                    If IstanzaVerifiche90.Item(key).RendimentoImpianto.VerificaRichiesta Then
                        c.EfficienzaEta.Add(key, IstanzaVerifiche90.Item(key).RendimentoImpianto.Eta)
                    ElseIf IstanzaVerifiche90.Item(key).Eta.VerificaRichiesta Then
                        c.EfficienzaEta.Add(key, IstanzaVerifiche90.Item(key).Eta)
                    End If
                Next
            End If

            ' The U-average entry goes under the building GUID whichever source filled the other
            ' two dictionaries.
            If VerificaU_Media_Strutture IsNot Nothing Then
                c.VerificaU_Strutture.Add(ClGlobal.edificio.GUID, VerificaU_Media_Strutture)
            End If

            Return c

        End Function

        ''' <summary>
        ''' Unlike InitCtrEP, this builder adds the standalone Eta for every key without checking
        ''' VerificaRichiesta, and it also passes RisultatiCertificazione.
        ''' </summary>
        Private Function InitCtrEta() As ctrAnalisiVerifiche_Base
            On Error Resume Next

            Dim c As New ctrAnalisiVerifiche_Eta

            InitctrAnalisiVerifiche(c)

            c.IndiciPrestazioneEP = New Dictionary(Of String, clVerifica)
            c.EfficienzaEta = New Dictionary(Of String, clVerifica)
            c.RisultatiCertificazione = RisultatiCertificazione

            If IstanzaVerifiche IsNot Nothing Then
            ElseIf IstanzaVerificheCENED2 IsNot Nothing Then
                c.IndiciPrestazioneEP.Add(IstanzaVerificheCENED2.GUID_Certificazione, IstanzaVerificheCENED2.Ep)
                c.EfficienzaEta.Add(IstanzaVerificheCENED2.GUID_Certificazione, IstanzaVerificheCENED2.Eta)
            ElseIf IstanzaVerifiche90 IsNot Nothing Then
                For Each key In IstanzaVerifiche90.Keys
                    c.IndiciPrestazioneEP.Add(key, IstanzaVerifiche90.Item(key).Ep)
                    c.EfficienzaEta.Add(key, IstanzaVerifiche90.Item(key).Eta)
                Next
            End If

            Return c

        End Function

        ''' <summary>
        ''' Only IstanzaVerifiche feeds the window-area check, with one entry under the building
        ''' GUID.
        ''' </summary>
        Private Function InitCtrAreaSerramenti() As ctrAnalisiVerifiche_Base
            On Error Resume Next

            Dim c As New ctrAnalisiVerifiche_AreaSerramenti

            InitctrAnalisiVerifiche(c)

            c.AreaSerramenti = New Dictionary(Of String, clVerificaCheckList)

            If IstanzaVerifiche IsNot Nothing Then
                c.AreaSerramenti.Add(ClGlobal.edificio.GUID, IstanzaVerifiche.AreaSerramenti)
            End If

            Return c

        End Function

        ''' <summary>
        ''' Builds the Piemonte control. With IstanzaVerifiche, if either aggregate verification is
        ''' requested, both building-level entries are added together. Otherwise the two UI lists
        ''' are walked by position.
        ''' </summary>
        Private Function InitCtrPiemonte() As ctrAnalisiVerifiche_Base
            On Error Resume Next

            Dim c As New ctrAnalisiVerifiche_Piemonte

            InitctrAnalisiVerifiche(c)

            c.Trasmittanza = New Dictionary(Of String, clVerificaTrasmittanza)
            c.Copertura = New Dictionary(Of String, clVerifica)

            If IstanzaVerifiche IsNot Nothing Then
                If IstanzaVerifiche.Piemonte_Trasmittanza.VerificaRichiesta OrElse IstanzaVerifiche.Piemonte_Copertura.VerificaRichiesta Then
                    c.Trasmittanza.Add(ClGlobal.edificio.GUID, IstanzaVerifiche.Piemonte_Trasmittanza)
                    c.Copertura.Add(ClGlobal.edificio.GUID, IstanzaVerifiche.Piemonte_Copertura)
                Else
                    ' Piemonte_CoperturaUI is read at the same index as Piemonte_TrasmittanzaUI,
                    ' so the two lists are paired by position. Both entries use the tag of the
                    ' transmittance item's first verified element.
                    For i = 0 To IstanzaVerifiche.Piemonte_TrasmittanzaUI.Count - 1
                        Dim tag As String = IstanzaVerifiche.Piemonte_TrasmittanzaUI.Item(i).ElementiVerificati.Item(0).Tag
                        c.Trasmittanza.Add(tag, IstanzaVerifiche.Piemonte_TrasmittanzaUI.Item(i))
                        c.Copertura.Add(tag, IstanzaVerifiche.Piemonte_CoperturaUI.Item(i))
                    Next
                End If
            ElseIf IstanzaVerificheCENED2 IsNot Nothing Then
            ElseIf IstanzaVerifiche90 IsNot Nothing Then
                For Each key In IstanzaVerifiche90.Keys
                    c.Trasmittanza.Add(key, IstanzaVerifiche90.Item(key).Piemonte_Trasmittanza)
                    c.Copertura.Add(key, IstanzaVerifiche90.Item(key).Piemonte_Copertura)
                Next
            End If

            Return c

        End Function

        ''' <summary>
        ''' Builds the Milano control with four dictionaries from the chosen source, plus an Eta
        ''' entry chosen as in InitCtrEP. With IstanzaVerifiche no Eta entry is added, so
        ''' EfficienzaEta stays empty for that source.
        ''' </summary>
        Private Function InitCtrMilano() As ctrAnalisiVerifiche_Base
            On Error Resume Next

            Dim c As New ctrAnalisiVerifiche_Milano

            InitctrAnalisiVerifiche(c)

            c.IndiciPrestazioneEP = New Dictionary(Of String, clVerifica)
            c.EfficienzaEta = New Dictionary(Of String, clVerifica)
            c.Trasmittanza = New Dictionary(Of String, clVerificaValorePrima)
            c.Sfasamento = New Dictionary(Of String, clVerifica)
            c.Attenuazione = New Dictionary(Of String, clVerifica)
            c.RisultatiCertificazione = RisultatiCertificazione

            If IstanzaVerifiche IsNot Nothing Then
                c.IndiciPrestazioneEP.Add(ClGlobal.edificio.GUID, IstanzaVerifiche.Milano_Ep)
                c.Trasmittanza.Add(ClGlobal.edificio.GUID, IstanzaVerifiche.Milano_Trasmittanza)
                c.Sfasamento.Add(ClGlobal.edificio.GUID, IstanzaVerifiche.Milano_Sfasamento)
                c.Attenuazione.Add(ClGlobal.edificio.GUID, IstanzaVerifiche.Milano_Attenuazione)
            ElseIf IstanzaVerificheCENED2 IsNot Nothing Then
                c.IndiciPrestazioneEP.Add(IstanzaVerificheCENED2.GUID_Certificazione, IstanzaVerificheCENED2.Milano_Ep)
                c.Trasmittanza.Add(IstanzaVerificheCENED2.GUID_Certificazione, IstanzaVerificheCENED2.Milano_Trasmittanza)
                c.Sfasamento.Add(IstanzaVerificheCENED2.GUID_Certificazione, IstanzaVerificheCENED2.Milano_Sfasamento)
                c.Attenuazione.Add(IstanzaVerificheCENED2.GUID_Certificazione, IstanzaVerificheCENED2.Milano_Attenuazione)
                If IstanzaVerificheCENED2.RendimentoImpianto.VerificaRichiesta Then
                    c.EfficienzaEta.Add(IstanzaVerificheCENED2.GUID_Certificazione, IstanzaVerificheCENED2.RendimentoImpianto.Eta)
                ElseIf IstanzaVerificheCENED2.Eta.VerificaRichiesta Then
                    c.EfficienzaEta.Add(IstanzaVerificheCENED2.GUID_Certificazione, IstanzaVerificheCENED2.Eta)
                End If
            ElseIf IstanzaVerifiche90 IsNot Nothing Then
                For Each key In IstanzaVerifiche90.Keys
                    c.IndiciPrestazioneEP.Add(key, IstanzaVerifiche90.Item(key).Milano_Ep)
                    c.Trasmittanza.Add(key, IstanzaVerifiche90.Item(key).Milano_Trasmittanza)
                    c.Sfasamento.Add(key, IstanzaVerifiche90.Item(key).Milano_Sfasamento)
                    c.Attenuazione.Add(key, IstanzaVerifiche90.Item(key).Milano_Attenuazione)
                    If IstanzaVerifiche90.Item(key).RendimentoImpianto.VerificaRichiesta Then
                        c.EfficienzaEta.Add(key, IstanzaVerifiche90.Item(key).RendimentoImpianto.Eta)
                    ElseIf IstanzaVerifiche90.Item(key).Eta.VerificaRichiesta Then
                        c.EfficienzaEta.Add(key, IstanzaVerifiche90.Item(key).Eta)
                    End If
                Next
            End If

            Return c

        End Function

        ''' <summary>
        ''' Uses the same aggregate-or-per-element split as InitCtrPiemonte, with the two efficiency
        ''' checks in place of transmittance and roof.
        ''' </summary>
        Private Function InitCtrEmilia() As ctrAnalisiVerifiche_Base
            On Error Resume Next

            Dim c As New ctrAnalisiVerifiche_Emilia

            InitctrAnalisiVerifiche(c)

            c.EfficienzaEtaU = New Dictionary(Of String, clVerifica)
            c.EfficienzaEtaGn = New Dictionary(Of String, clVerifica)
            c.RisultatiCertificazione = RisultatiCertificazione

            If IstanzaVerifiche IsNot Nothing Then
                If IstanzaVerifiche.Emilia_EtaU.VerificaRichiesta OrElse IstanzaVerifiche.Emilia_EtaGn.VerificaRichiesta Then
                    c.EfficienzaEtaU.Add(ClGlobal.edificio.GUID, IstanzaVerifiche.Emilia_EtaU)
                    c.EfficienzaEtaGn.Add(ClGlobal.edificio.GUID, IstanzaVerifiche.Emilia_EtaGn)
                Else
                    For i = 0 To IstanzaVerifiche.Emilia_EtaUUI.Count - 1
                        ' The key is the third pipe-separated field of the first element's Tag, so
                        ' "x|y|z" gives "z". Emilia_EtaGnUI is read at the same index, pairing the
                        ' two UI lists by position.
                        Dim tag As String = IstanzaVerifiche.Emilia_EtaUUI.Item(i).ElementiVerificati.Item(0).Tag.Split("|"c)(2)
                        c.EfficienzaEtaU.Add(tag, IstanzaVerifiche.Emilia_EtaUUI.Item(i))
                        c.EfficienzaEtaGn.Add(tag, IstanzaVerifiche.Emilia_EtaGnUI.Item(i))
                    Next
                End If
            ElseIf IstanzaVerificheCENED2 IsNot Nothing Then
            ElseIf IstanzaVerifiche90 IsNot Nothing Then
                For Each key In IstanzaVerifiche90.Keys
                    c.EfficienzaEtaU.Add(key, IstanzaVerifiche90.Item(key).Emilia_EtaU)
                    c.EfficienzaEtaGn.Add(key, IstanzaVerifiche90.Item(key).Emilia_EtaGn)
                Next
            End If

            Return c

        End Function

        ''' <summary>
        ''' DGP_162 entries come only from IstanzaVerifiche90, one per key, and the control also
        ''' receives RisultatiCertificazione.
        ''' </summary>
        Private Function InitCtrTrento() As ctrAnalisiVerifiche_Base
            On Error Resume Next

            Dim c As New ctrAnalisiVerifiche_Trento

            InitctrAnalisiVerifiche(c)

            c.DGP_162 = New Dictionary(Of String, clVerificaDoppia)
            c.RisultatiCertificazione = RisultatiCertificazione

            If IstanzaVerifiche IsNot Nothing Then
            ElseIf IstanzaVerificheCENED2 IsNot Nothing Then
            ElseIf IstanzaVerifiche90 IsNot Nothing Then
                For Each key In IstanzaVerifiche90.Keys
                    c.DGP_162.Add(key, IstanzaVerifiche90.Item(key).DGP_162)
                Next
            End If

            Return c

        End Function

        ''' <summary>
        ''' Closes the dialog with OK, while btnHoCapito and the picture close it with Cancel.
        ''' </summary>
        Private Sub btnAvanti_Click(sender As System.Object, e As System.EventArgs) Handles btnAvanti.Click
            On Error Resume Next
            Me.DialogResult = DialogResult.OK
            Me.Close()
        End Sub

        ''' <summary>
        ''' Logs a help statistic, then closes with Cancel. The statistic type switches to the
        ''' SuperBonus one in that mode. The code sent is getTipoVerifica prefixed with "gAIa-", for
        ''' example "gAIa-L10-L90-Muffa-A1", together with the client email and client code.
        ''' </summary>
        Private Sub btnHoCapito_Click(sender As Object, e As EventArgs) Handles btnHoCapito.Click
            On Error Resume Next

            Dim tipoBonus = getTipoVerifica()

            Dim tipoStat = Strumenti.Statistica.E_STATISTICA.Aiuto_SelfService_Analisi_1_verifiche
            If Archivi.ClGlobal.prog.SuperBonus Then
                tipoStat = Strumenti.Statistica.E_STATISTICA.Aiuto_SUPERBONUS
            End If

            Strumenti.Statistica.Stat_HelpSelfService(tipoStat, Strumenti.Abilitazione.EmailCliente, Strumenti.Abilitazione.CodiceClienteStrong.ToString, "gAIa-" & tipoBonus)

            Me.DialogResult = DialogResult.Cancel
            Me.Close()
        End Sub


        Private Sub btnMyTutor_Click(sender As Object, e As EventArgs) Handles btnMyTutor.Click
            Strumenti.Programma.OffertaAffiancamento()
        End Sub

        ''' <summary>
        ''' Removes Label1 from the panel and builds the content only once the form is on screen,
        ''' after Load has already set the picture.
        ''' </summary>
        Private Sub frmOpzioniVerifiche_Shown(sender As Object, e As EventArgs) Handles Me.Shown
            On Error Resume Next
            PanelElementi.Controls.Remove(Label1)
            Mostra()
        End Sub

        ''' <summary>
        ''' Clicking the picture behaves like btnHoCapito, including the statistic and the Cancel
        ''' close.
        ''' </summary>
        Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
            btnHoCapito.PerformClick()
        End Sub

        Private Sub LinkLabel1_LinkClicked(sender As Object, e As EventArgs) Handles symbolText.Click
            ' copio stringa
            On Error Resume Next
            ' Copies the title and the control's text separated by a CRLF. Nothing is copied when
            ' no control was built.
            If Controllo IsNot Nothing Then
                My.Computer.Clipboard.SetText(
                    lblTitolo.Text & vbCrLf &
                    Controllo.GetTesto())
            End If
        End Sub

        Private Sub LinkLabel2_LinkClicked(sender As Object, e As EventArgs) Handles symbolImg.Click
            ' copio immagine
            On Error Resume Next
            ' Whatever GetImmagine returns is not used here; the call is skipped when no control
            ' was built.
            If Controllo IsNot Nothing Then
                Controllo.GetImmagine()
            End If
        End Sub

        ''' <summary>
        ''' Load runs after the constructor and after any property assignments made before Show or
        ''' ShowDialog, so immagine set at that point reaches the picture box.
        ''' </summary>
        Private Sub frmAnalisiVerifiche_Load(sender As Object, e As EventArgs) Handles MyBase.Load
            On Error Resume Next
            PictureBox1.Image = immagine
        End Sub
    End Class

End Namespace

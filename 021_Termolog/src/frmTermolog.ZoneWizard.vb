Imports System.Runtime.InteropServices
Imports System.Security.Cryptography

Imports TERMOLOG.modUtility

Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Rendering

Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Computi
Imports TERMOLOG.bonusFiscali


Partial Public Class frmTermolog
    Inherits DevComponents.DotNetBar.RibbonForm

#Region "FORMS IN UI"


    Private Sub btnZone_Nuova_Tabellare_3_Click(sender As Object, e As EventArgs) Handles btnZone_Nuova_Tabellare_3.Click
        On Error Resume Next
        If CtrHOME_Zone1.CtrLeZone1.isLocked Then Exit Sub
        Dim r As Integer
        r = clCollezione_ZoneRiscaldate.CreaZona("", 0, 0, 0, 0, 2.7, 3, True, pEdificio.UnitàImmobiliari(0).GUID, 0, "", Nothing)
        clCollezione_ZoneRiscaldate.CreaLocale(r, "Locale 1", 0, 0, 0)
        clCollezione_ZoneRiscaldate.CreaLocale(r, "Locale 2", 0, 0, 0)
        clCollezione_ZoneRiscaldate.CreaLocale(r, "Locale 3", 0, 0, 0)
        CtrHOME_Zone1_Aggiorna()

    End Sub
    Private Sub btnZone_Importa_Click(sender As Object, e As EventArgs) Handles btnZone_Importa.Click
        On Error Resume Next
        Dim f As New frmImportaExcel
        If f.ShowDialog = Windows.Forms.DialogResult.OK Then
            CtrHOME_Zone1.CtrLeZone1.Importa(f.SaltaPrimaRiga, f.NomeFile)
        End If
    End Sub

    Private Sub btnZone_Esporta_Click(sender As Object, e As EventArgs) Handles btnZone_Esporta.Click
        CtrHOME_Zone1.CtrLeZone1.Esporta()
    End Sub

    Private Sub btnRelazione_Wizard_Click(sender As Object, e As EventArgs) Handles btnRelazione_APESmart.Click, btnRelazione_WizardBonx.Click
        AvviaWizard(True)

    End Sub

    Private Sub btnZone_Nuova_Tabellare_4_Click(sender As Object, e As EventArgs) Handles btnZone_Nuova_Tabellare_4.Click
        On Error Resume Next
        If CtrHOME_Zone1.CtrLeZone1.isLocked Then Exit Sub
        Dim r As Integer
        r = clCollezione_ZoneRiscaldate.CreaZona("", 0, 0, 0, 0, 2.7, 3, True, pEdificio.UnitàImmobiliari(0).GUID, 0, "", Nothing)
        clCollezione_ZoneRiscaldate.CreaLocale(r, "Locale 1", 0, 0, 0)
        clCollezione_ZoneRiscaldate.CreaLocale(r, "Locale 2", 0, 0, 0)
        clCollezione_ZoneRiscaldate.CreaLocale(r, "Locale 3", 0, 0, 0)
        clCollezione_ZoneRiscaldate.CreaLocale(r, "Locale 4", 0, 0, 0)
        CtrHOME_Zone1_Aggiorna()

    End Sub


#End Region

#Region "IO FILE"
    Private Sub btnStampe_EsportaXML_Click(sender As Object, e As EventArgs) Handles btnStampa_EsportaXML.Click
        On Error Resume Next
        If btnStampa_EsportaXML.AutoExpandOnClick = True Then Exit Sub
        Select Case progettoCorrente.Decreto
            Case clProgetto.eDECRETO.Legge90_EMILIA_ROMAGNA
                btnCalcolo_Esportare_SACE.RaiseClick(eEventSource.Mouse)
            Case Else
                btnCalcolo_Esportare_Catasto.RaiseClick()
        End Select

    End Sub
#End Region

#Region "WIZARD IN MENU"

    Private Sub AvviaWizard(nuovo As Boolean)

        On Error Resume Next


        If nuovo Then
            Dim old_wizard As Archivi.Wizard = progettoCorrente.Wizard.Clone
            Dim old_valori_dati_generali() As String = {progettoCorrente.NomeProgetto, progettoCorrente.AnnoCostruzione, progettoCorrente.istanzaComune.Provincia, progettoCorrente.Comune, progettoCorrente.Indirizzo,
            progettoCorrente.NCivico, progettoCorrente.IDProprietario, progettoCorrente.IDTecnicoCertificatore, progettoCorrente.APE2015_OggettoAttestato, progettoCorrente.Wizard.DatASopralluogo,
            progettoCorrente.Wizard.ColoreFinitura, progettoCorrente.MotivoRilascio, progettoCorrente.MotivoRilascio_ALTRO, progettoCorrente.NCertificato,
            pEdificio.UnitàImmobiliari(0).Dati_Aggiuntivi.Interno,
            pEdificio.UnitàImmobiliari(0).Dati_Aggiuntivi.NPiano,
            pEdificio.UnitàImmobiliari(0).Dati_Aggiuntivi.SezAmministrativa,
            pEdificio.UnitàImmobiliari(0).Dati_Aggiuntivi.Foglio,
            pEdificio.UnitàImmobiliari(0).Dati_Aggiuntivi.Particella,
            pEdificio.UnitàImmobiliari(0).Dati_Aggiuntivi.Subalterno,
         progettoCorrente.istanzaComune.IDRegione
                                                    }
            If progettoCorrente.IstanzaProprieta.gb_numZone > 0 Then
                'se è già definita una relazione chiedo conferma per la sostituzione:
                If Not IO_Nuova_Relazione(False, False) Then Exit Sub
            End If
            progettoCorrente.Wizard = old_wizard
            progettoCorrente.NomeProgetto = old_valori_dati_generali(0)

            progettoCorrente.AnnoCostruzione = old_valori_dati_generali(1)
            progettoCorrente.istanzaComune.Provincia = old_valori_dati_generali(2)
            progettoCorrente.Comune = old_valori_dati_generali(3)
            progettoCorrente.Indirizzo = old_valori_dati_generali(4)
            progettoCorrente.NCivico = old_valori_dati_generali(5)
            progettoCorrente.IDProprietario = old_valori_dati_generali(6)
            progettoCorrente.IDTecnicoCertificatore = old_valori_dati_generali(7)
            progettoCorrente.APE2015_OggettoAttestato = old_valori_dati_generali(8)
            progettoCorrente.Wizard.DatASopralluogo = old_valori_dati_generali(9)
            progettoCorrente.Wizard.ColoreFinitura = old_valori_dati_generali(10)
            progettoCorrente.MotivoRilascio = CInt(old_valori_dati_generali(11))
            progettoCorrente.MotivoRilascio_ALTRO = CStr(old_valori_dati_generali(12))
            progettoCorrente.NCertificato = old_valori_dati_generali(13)

            pEdificio.UnitàImmobiliari(0).Dati_Aggiuntivi.Interno = old_valori_dati_generali(14)
            pEdificio.UnitàImmobiliari(0).Dati_Aggiuntivi.NPiano = old_valori_dati_generali(15)
            pEdificio.UnitàImmobiliari(0).Dati_Aggiuntivi.SezAmministrativa = old_valori_dati_generali(16)
            pEdificio.UnitàImmobiliari(0).Dati_Aggiuntivi.Foglio = old_valori_dati_generali(17)
            pEdificio.UnitàImmobiliari(0).Dati_Aggiuntivi.Particella = old_valori_dati_generali(18)
            pEdificio.UnitàImmobiliari(0).Dati_Aggiuntivi.Subalterno = old_valori_dati_generali(19)

            progettoCorrente.istanzaComune.IDRegione = old_valori_dati_generali(20)


        End If


        If progettoCorrente.SoloBonusFiscali Then
            Dim fw As New bonusFiscali.frmWizard_BonusFiscali
            Select Case fw.ShowDialog
                Case Windows.Forms.DialogResult.OK
                    clCollezioneDispersioni_11300.TabellaDispersioni_Armonizza()
                    Me.CtrDispersioni1.Ricarica()
                    Me.AggiornaFilo(False)
                    Me.ctrHOME_datiGenerali1.New_Load()
                    Me.newTabVerifiche.RaiseClick()

                    Me.ctrDetrazioni.CalcolaTutto()
                    pScattaWizard = False

                Case Windows.Forms.DialogResult.Ignore
                    Me.IO_ImportaPerBonusFiscali()
                Case Windows.Forms.DialogResult.No
                    'hanno scelto del superbonus e quindi un software non apesmart
                    Me.pBonusFiscali = False
                    Me.pDiagnosi = False
                    Me.pFileConEstensione_CerX = True
                    Me.IO_Nuova_Relazione(False, True)
                    progettoCorrente.SuperBonus = True
                    Me.ctrHOME_datiGenerali1.New_Load()
                    Me.ctrHOME_datiGenerali1.FlipModificato(True)

                Case Else
                    ClGlobal.prog.Carica()
            End Select
        Else
            Dim fw As New frmWizard_Relazione
            Select Case fw.ShowDialog
                Case Windows.Forms.DialogResult.OK
                    clCollezioneDispersioni_11300.TabellaDispersioni_Armonizza()
                    Me.CtrDispersioni1.Ricarica()
                    Me.AggiornaFilo(False)
                    If ClGlobal.prog.EdificioNonDotatoDiImpianto_RISC_2013 Then
                        btnRelazione_RISC_NOimpianto.Checked = True
                    Else
                        btnRelazione_RISC_Termoautonomo.Checked = Not ClGlobal.edificio.CENTRALIZZATO_Riscaldamento
                        btnRelazione_RISC_Centralizzato.Checked = ClGlobal.edificio.CENTRALIZZATO_Riscaldamento
                    End If
                    If ClGlobal.prog.EdificioNonDotatoDiImpianto_ACS_2013 Then
                        btnRelazione_ACS_NOimpianto.Checked = True
                    Else
                        btnRelazione_ACS_Termoautonomo.Checked = Not ClGlobal.edificio.CENTRALIZZATO_ACS
                        btnRelazione_ACS_Centralizzato.Checked = ClGlobal.edificio.CENTRALIZZATO_ACS
                    End If
                    If ClGlobal.prog.EdificioNonDotatoDiImpianto_RAFF_2013 Then
                        btnRelazione_RAFF_NOimpianto.Checked = True
                    Else
                        btnRelazione_RAFF_Termoautonomo.Checked = Not ClGlobal.edificio.CENTRALIZZATO_Raffrescamento
                        btnRelazione_RAFF_Centralizzato.Checked = ClGlobal.edificio.CENTRALIZZATO_Raffrescamento
                    End If

                    Me.ctrHOME_datiGenerali1.New_Load()
                    Me.ctrHOME_datiGenerali1.Modificato = True
                    Selezionato_SI_NO_impianto()
                    If btnRelazione_RISC_NOimpianto.Checked = True _
                                                                    AndAlso btnRelazione_ACS_NOimpianto.Checked = True _
                                                                    AndAlso btnRelazione_RAFF_NOimpianto.Checked = True _
                                                                    Then
                        Me.newTabCalcolo.RaiseClick()
                    Else
                        Wizard_NuoveTS(True)
                    End If
                    pScattaWizard = False
                    Dim Nomefile As String = ClGlobal.getStatFileCorrente
                    Statistica.Stat_Funzione(ClGlobal.prog.moduloStat, Abilitazione.EmailCliente, Abilitazione.CodiceClienteStrong, "APESMART-" & Nomefile)

                Case Else
                    ClGlobal.prog.Carica()

            End Select
        End If
        Strutture_Reset(False)
    End Sub
#End Region

#Region "CAD 3D / 2D Modellazione"

    Private Sub CtrDispersioni1_Torna2D() Handles CtrDispersioni1.Torna2D
        Me.btnInvolucro_3D2D.Checked = False
    End Sub

#End Region

#Region "TABELLA GENERICA"

    Private Sub IG_AggiungiStruttureStandard()
        On Error Resume Next
        Dim oldS As Integer = progettoCorrente.IstanzaProprieta.gb_numStrutture
        progettoCorrente.IstanzaProprieta.gb_numStrutture += 6
        ReDim Preserve progettoCorrente.IstanzaProprieta.gb_Strutture(oldS + 6)
        For i = 1 To 6
            oldS += 1
            progettoCorrente.IstanzaProprieta.gb_Strutture(oldS) = New clProprietaProgetto.STRUTTURA_STRUTTURE
            With progettoCorrente.IstanzaProprieta.gb_Strutture(oldS)
                .Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA


                .spessore = 300
                Select Case i
                    Case 1
                        .Nome = "Parete generica"
                        .TipoPrecalcolata = clProprietaProgetto.E_TIPO_PRECALCOLATA.E_PARETE

                    Case 2
                        .Nome = "Copertura generica"
                        .TipoPrecalcolata = clProprietaProgetto.E_TIPO_PRECALCOLATA.E_COPERTURA

                    Case 3
                        .Nome = "Pavimento generico"
                        .TipoPrecalcolata = clProprietaProgetto.E_TIPO_PRECALCOLATA.E_SOFFITTO

                    Case 4
                        .Nome = "Porta generica"
                        .TipoPrecalcolata = clProprietaProgetto.E_TIPO_PRECALCOLATA.E_PORTE
                        .altezza = 2.1
                        .base = 0.8
                    Case 5
                        .Nome = "Soffitto generico"
                        .TipoPrecalcolata = clProprietaProgetto.E_TIPO_PRECALCOLATA.SOFFITTO
                    Case 6
                        .Nome = "Finestra generica"
                        .Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA
                        .altezza = 150
                        .base = 200
                        .spessore = 0

                End Select
                .U = 1
                .Uunica = True


                'qui sopra va settto anche se e' un componente trasparente
                .GUID = System.Guid.NewGuid.ToString
                .Colore = Drawing.Color.Silver
                .verso = "Esterno"
                .versoAbbr = ClGlobal.VERSO_DaStringaAStringaAbbreviata(.verso)
                .versoEnum = ClGlobal.VERSO_DaStringaAEnum(.verso)
                .Yie = 1
            End With
        Next i

    End Sub

    Private Sub IG_EliminaStruttureStandard()
        On Error Resume Next
        With progettoCorrente.IstanzaProprieta
            .gb_numStrutture -= 6
        End With

        ReDim Preserve progettoCorrente.IstanzaProprieta.gb_Strutture(progettoCorrente.IstanzaProprieta.gb_numStrutture)


    End Sub


#End Region


End Class

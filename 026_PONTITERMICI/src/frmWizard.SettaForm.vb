' Builds the thermal-bridge wizard's page sequence for whichever archetype button is checked, and
' fills material combo trees from a filtered material list. SettaForm trims the wizard back to its
' first page and adds the main-structure page. It then resets the structures control to a single
' wall with pillar page texts and lets the one matching branch create its sub-controls, set the
' title, labels and opaque-structure filter, append its pages and record the archetype. That
' archetype keys the lookup of the last IDs chosen per section, which are pushed into the controls
' before their previews are drawn; the CC and notes pages always close the sequence.
' MostraMaterialiInCombo clears the tree before refilling it, so on a combo that uses both
' helpers, MostraMaterialiInComboMettiAssente has to run afterwards for its top entry to survive.
Imports DevComponents
Imports DevComponents.DotNetBar
Imports RensaTra
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.PontiTermici
Imports TERMOLOG.Archivi.LetturaScrittura
Imports TERMOLOG.Archivi.Elementi
Imports BRALEREX.Common

Partial Public Class frmWizard
    Inherits LogicalForm

    ''' <summary>
    ''' Rebuilds the page list on every call instead of patching it: the loop removes index 1 until
    ''' only the first page is left, so repeated calls do not stack duplicate pages. The dimension
    ''' page title and description, the second and third structure visibility and the floor options
    ''' are reset first, so any branch that needs beam texts or extra structures must set them
    ''' again. The first branch whose button is checked wins. If none is checked, no branch runs,
    ''' iBase keeps the enum's zero default, and only the structure, CC and notes pages follow the
    ''' first page.
    ''' </summary>
    Private Sub SettaForm()


        ' Archetype recorded by the chosen branch. It is the key for every LeggiUltimeScelte call
        ' and picks the extra sections restored in the Select Case.
        Dim iBase As E_ARCHETIPO_PONTE_TERMICO
        ' Last-used structure ID for the first section, filled by LeggiUltimeScelte. Only a value
        ' above zero is copied into the control, so zero or a negative value leaves the control's
        ' current selection alone. After Id1 is applied it is reused as scratch for the balcony,
        ' parapet and glass IDs.
        Dim iIDStruttura1 As Integer
        ' Last-used ID for the second structure; copied to Id2 only when positive.
        Dim iIDStruttura2 As Integer
        ' Last-used ID for the third structure; copied to Id3 only when positive, even in branches
        ' where the third structure stays hidden.
        Dim iIDStruttura3 As Integer

100:
        'Le pagine da mettere/togliere
        While True
110:        On Error Resume Next
120:        If Wizard1.WizardPages.Count = 1 Then Exit While
130:        Wizard1.WizardPages.RemoveAt(1)
        End While

200:    Wizard1.WizardPages.Add(WizardPageStrutturaPrincipale)

        'Inizializzo 
300:    ctrWizard_Strutture1.SecondaStrutturaVisibile(False)
301:    ctrWizard_Strutture1.TerzaStrutturaVisibile(False)
302:    ctrWizard_Strutture1.OpzioniSolaio = False
303:    WizardPageDimensioniStruttura.PageTitle = My.Resources.PILASTRO
304:    WizardPageDimensioniStruttura.PageDescription = My.Resources.Digita_i_parametri_che_identif

305:    WizardPageZNR.PageTitle = My.Resources.wizardZone1
306:    WizardPageZNR.PageDescription = My.Resources.wizardZone2

        'Scelgo (a seconda della situazione) cosa mostrare
400:    If btnPareteConPilastro.Checked Then
410:        Call creaControllo_Pilastro()
420:        Call creaControllo_Isolamento()
430:        Me.Text = My.Resources.Creazione_guidata_di_un_ponte_
440:        ctrWizard_Strutture1.MostraOpache_SoloPareti()
            ' Wall with pillar uses only the main wall. Dimensions come before insulation in the
            ' page order, and the insulation control is switched to its pillar-in-wall type so
            ' both pages describe the same geometry.
            ctrWizard_Strutture1.LabelStruttura1 = My.Resources.Parete_principale

450:        ctrWizard_Pilastro1.TipoPilastro = ctrWizard_Pilastro.E_TIPO_PILASTRO.PilastroInParete
470:        ctrWizard_Pilastro1.MostraMaterialiPilastro(iMateriali)
480:        ctrWizard_Pilastro1.MostraMaterialiIntonacoInterno(iMateriali)
490:        ctrWizard_Isolamento1.MostraMaterialiIsolamento(iMateriali)
500:        ctrWizard_Isolamento1.Tipo = ctrWizard_Isolamento.E_TIPO.PareteConPilastro
510:        Wizard1.WizardPages.Add(WizardPageDimensioniStruttura)
520:        Wizard1.WizardPages.Add(WizardPageIsolamentoStruttura)
530:        iBase = E_ARCHETIPO_PONTE_TERMICO.Parete_con_pilastro
540:    ElseIf btnAngoloSporgente.Checked Then
550:        Call creaControllo_Pilastro()
560:        Call creaControllo_Isolamento()
570:        Call creaControllo_Angolo()
580:        Me.Text = My.Resources.Creazione_guidata_di_un_ponte_0
590:        ctrWizard_Strutture1.MostraOpache_SoloPareti()
600:        ctrWizard_Strutture1.LabelStruttura1 = My.Resources.Parete_principale

610:        ctrWizard_Pilastro1.TipoPilastro = ctrWizard_Pilastro.E_TIPO_PILASTRO.PilastroAngoloSporgente
620:        ctrWizard_Pilastro1.MostraMaterialiPilastro(iMateriali)
630:        ctrWizard_Pilastro1.MostraMaterialiIntonacoInterno(iMateriali)
640:        ctrWizard_Pilastro1.CheckAngoloVisibile = False
650:        ctrWizard_Isolamento1.MostraMaterialiIsolamento(iMateriali)
660:        ctrWizard_Isolamento1.Tipo = ctrWizard_Isolamento.E_TIPO.Angolo
665:        Call creaControllo_Angolo()
670:        Wizard1.WizardPages.Add(WizardPageAngolo)
680:        Wizard1.WizardPages.Add(WizardPageDimensioniStruttura)
690:        Wizard1.WizardPages.Add(WizardPageIsolamentoStruttura)

700:        iBase = E_ARCHETIPO_PONTE_TERMICO.Angolo_sporgente

710:    ElseIf btnPareteInterna.Checked Then
720:        Me.Text = My.Resources.Creazione_guidata_di_un_ponte_1
730:        ctrWizard_Strutture1.LabelStruttura1 = My.Resources.Parete_principale
740:        ctrWizard_Strutture1.LabelStruttura2 = My.Resources.Parete_interna
750:        ctrWizard_Strutture1.LabelStruttura3 = My.Resources.Parete_inferiore
760:        ctrWizard_Strutture1.SecondaStrutturaVisibile(True)
770:        ctrWizard_Strutture1.TerzaStrutturaVisibile(False)
780:        ctrWizard_Strutture1.MostraOpache_ParetiInterne()
790:        Call creaControllo_ZNR()
800:        ctrWizard_ZNR1.PareteInterna()
810:        Wizard1.WizardPages.Add(WizardPageZNR)
820:        iBase = E_ARCHETIPO_PONTE_TERMICO.Parete_esterna_con_parete_interna
830:    ElseIf btnPareteConSolaio.Checked Then
840:        Call creaControllo_Trave()
850:        Call creaControllo_ZNR()
860:        ctrWizard_ZNR1.Solaio()
870:        Me.Text = My.Resources.Creazione_guidata_di_un_ponte_2
880:        WizardPageDimensioniStruttura.PageTitle = My.Resources.TRAVE
890:        WizardPageDimensioniStruttura.PageDescription = My.Resources.Digita_i_parametri_che_identif0
900:        Wizard1.WizardPages.Add(WizardPageDimensioniStruttura)
910:        Wizard1.WizardPages.Add(WizardPageZNR)
920:        ctrWizard_Strutture1.OpzioniSolaio = True
930:        ctrWizard_Strutture1.LabelStruttura1 = My.Resources.Parete_principale
940:        ctrWizard_Strutture1.LabelStruttura2 = My.Resources.Pavimento
950:        ctrWizard_Strutture1.LabelStruttura3 = My.Resources.Parete_inferiore
960:        ctrWizard_Strutture1.SecondaStrutturaVisibile(True)
970:        ctrWizard_Strutture1.TerzaStrutturaVisibile(True)
980:        ctrWizard_Strutture1.MostraOpache_PareteConPavimento()
990:        ctrWizard_Trave1.MostraMaterialiTrave(iMateriali)
1000:        Call ctrWizard_Strutture1_AggiornaIntonaci(Me, Nothing)
1010:        iBase = E_ARCHETIPO_PONTE_TERMICO.Parete_solaio
1020:    ElseIf btnSolaioBalcone.Checked Then
1030:        Me.Text = My.Resources.Creazione_guidata_di_un_ponte_4
1040:        Call creaControllo_Balcone()
1050:        Call creaControllo_Trave()
1060:        Call creaControllo_ZNR()
1070:        ctrWizard_ZNR1.Balcone()
1080:        WizardPageDimensioniStruttura.PageTitle = My.Resources.TRAVE
1090:        WizardPageDimensioniStruttura.PageDescription = My.Resources.Digita_i_parametri_che_identif0
1100:        ctrWizard_Strutture1.OpzioniSolaio = True
1110:        ctrWizard_Strutture1.LabelStruttura1 = My.Resources.Parete_principale
1120:        ctrWizard_Strutture1.LabelStruttura2 = My.Resources.Pavimento
1130:        ctrWizard_Strutture1.LabelStruttura3 = My.Resources.Parete_inferiore
1140:        ctrWizard_Strutture1.SecondaStrutturaVisibile(True)
1150:        ctrWizard_Strutture1.TerzaStrutturaVisibile(True)
1160:        ctrWizard_Strutture1.MostraOpache_PareteConPavimento()
1170:        ctrWizard_Trave1.MostraMaterialiTrave(iMateriali)
1180:        Wizard1.WizardPages.Add(WizardPageDimensioniStruttura)
1190:        Wizard1.WizardPages.Add(WizardPageBalcone)
1200:        Wizard1.WizardPages.Add(WizardPageZNR)

1210:        ctrWizard_Balcone1.AnteprimaStruttura()
1220:        ctrWizard_Balcone1.HaMensola = True
1230:        ctrWizard_Balcone1.ChiediMensola = False
1240:        Call ctrWizard_Strutture1_AggiornaIntonaci(Me, Nothing)

1250:        iBase = E_ARCHETIPO_PONTE_TERMICO.Balcone
1251:    ElseIf btnPareteCoperturaPiana.Checked Then
1252:        Me.Text = My.Resources.String28
1253:        Call creaControllo_Balcone()
1254:        Call creaControllo_Trave()
1255:        Call creaControllo_CoperturaPiana()
1256:        Wizard1.WizardPages.Add(WizardPageDimensioniStruttura)
1257:        Wizard1.WizardPages.Add(WizardPageCoperturaPiana)
1258:        Wizard1.WizardPages.Add(WizardPageBalcone)
1259:        WizardPageDimensioniStruttura.PageTitle = My.Resources.TRAVE
1260:        WizardPageDimensioniStruttura.PageDescription = My.Resources.Digita_i_parametri_che_identif0
1261:        ctrWizard_Strutture1.OpzioniSolaio = True
1262:        ctrWizard_Strutture1.LabelStruttura1 = My.Resources.Parete_principale
1263:        ctrWizard_Strutture1.LabelStruttura2 = My.Resources.soffitto
1264:        ctrWizard_Strutture1.LabelStruttura3 = My.Resources.muretto
1265:        ctrWizard_Strutture1.SecondaStrutturaVisibile(True)
1266:        ctrWizard_Strutture1.TerzaStrutturaVisibile(False)
1267:        ctrWizard_Strutture1.MostraOpache_PareteConCoperturaPiana(False)
1268:        ctrWizard_Balcone1.ChiediMensola = True
1269:        ctrWizard_Balcone1.AnteprimaStruttura()
1271:        Call ctrWizard_Strutture1_AggiornaIntonaci(Me, Nothing)
1272:        ctrWizard_Trave1.MostraMaterialiTrave(iMateriali)
            ' The flat-roof branch records the SoloaioBalcone archetype. Because of that, the
            ' Select Case below restores both a balcony ID and a parapet ID for it. Its page order
            ' is dimensions, flat roof, then balcony, and unlike the plain balcony branch it sets
            ' ChiediMensola to True.
            iBase = E_ARCHETIPO_PONTE_TERMICO.SoloaioBalcone
1275:    ElseIf btnPareteCopertura.Checked Then
1280:        Call creaControllo_Copertura()
1290:        Me.Text = My.Resources.Creazione_guidata_di_un_ponte_3
1300:        WizardPageDimensioniStruttura.PageTitle = My.Resources.TRAVE
1310:        WizardPageDimensioniStruttura.PageDescription = My.Resources.Digita_i_parametri_che_identif0
1330:        Wizard1.WizardPages.Add(WizardPageCopertura)
1340:        ctrWizard_Angolo1.AngoloVisibile = False
1350:        ctrWizard_Angolo1.CheckAngoloVisibile = True
            ' Only the second label is set here. The first label keeps whatever value it already
            ' had, and the third structure stays hidden from the reset at the top. This branch
            ' adds just the roof page and reuses the flat-roof opaque filter with False.
            ctrWizard_Strutture1.LabelStruttura2 = My.Resources.Copertura0


1360:        ctrWizard_Strutture1.SecondaStrutturaVisibile(True)
1370:        ctrWizard_Strutture1.MostraOpache_PareteConCoperturaPiana(False)
1380:        ctrWizard_Copertura1.MostraMaterialiTrave(iMateriali)
1390:        iBase = E_ARCHETIPO_PONTE_TERMICO.Parete_con_copertura_inclinata

1400:    ElseIf btnCompluvioDispluvio.Checked Then
1410:        Me.Text = My.Resources.Creazione_guidata_di_un_ponte_5
1420:        ctrWizard_Strutture1.LabelStruttura1 = My.Resources.Copertura0
1430:        ctrWizard_Strutture1.MostraOpache_CopertureSoffitti()
1440:        Call creaControllo_Angolo()
1450:        Wizard1.WizardPages.Add(WizardPageAngolo)
1460:        ctrWizard_Angolo1.AngoloVisibile = True
1470:        ctrWizard_Angolo1.CheckAngoloVisibile = False
1480:        iBase = E_ARCHETIPO_PONTE_TERMICO.Compluvi_e_displuvi

1500:    ElseIf btnPareteSerramento.Checked Then
1501:        ctrWizard_cc1.Muffa_ApplicaRs = False
1510:        Call creaControllo_TipoSerramento()
1520:        Call creaControllo_Serramento()
1530:        ctrWizard_Serramento1.TrasformaPerCassonetto(False)
1540:        ctrWizard_Serramento1.IsCassonetto = False
1550:        ctrWizard_Serramento1.IsVelux = False
1560:        ctrWizard_Serramento1.CassonettoVisibile(False)
1561:        ctrWizard_Serramento1.ArchiTraveVisibile(ctrWizard_TipoSerramento1.Tipo = E_TIPO_SERRAMENTO.ARCHITRAVE)
1570:        ctrWizard_Serramento1.Tipo = ctrWizard_TipoSerramento1.Tipo
1580:        Me.Text = My.Resources.Creazione_guidata_di_un_ponte_6
1590:        ctrWizard_Strutture1.LabelStruttura1 = My.Resources.Parete


1600:        ctrWizard_Strutture1.MostraOpache_SoloPareti()
1610:        Wizard1.WizardPages.Insert(1, WizardPageSerramentoScelta)
1620:        Wizard1.WizardPages.Add(WizardPageSerramento)
1630:        iBase = E_ARCHETIPO_PONTE_TERMICO.Parete_con_serramento

1640:    ElseIf btnVelux.Checked Then
1641:        ctrWizard_cc1.Muffa_ApplicaRs = False
1660:        Call creaControllo_TipoSerramento()
1670:        Call creaControllo_Serramento()
1680:        ctrWizard_Serramento1.TrasformaPerCassonetto(False)
1690:        ctrWizard_Serramento1.IsCassonetto = False
1700:        ctrWizard_Serramento1.IsVelux = True
1710:        ctrWizard_Serramento1.CassonettoVisibile(False)
1711:        ctrWizard_Serramento1.ArchiTraveVisibile(ctrWizard_TipoSerramento1.Tipo = E_TIPO_SERRAMENTO.ARCHITRAVE)
1720:        ctrWizard_Serramento1.Tipo = ctrWizard_TipoSerramento1.Tipo
1740:        Me.Text = My.Resources.String35
1760:        ctrWizard_Strutture1.LabelStruttura1 = My.Resources.Copertura0
1770:        ctrWizard_Strutture1.MostraOpache_CopertureSoffitti()
1780:        Wizard1.WizardPages.Add(WizardPageSerramento)
1790:        Call creaControllo_Angolo()
1800:        Wizard1.WizardPages.Add(WizardPageAngolo)
1810:        ctrWizard_Angolo1.AngoloVisibile = True
1820:        ctrWizard_Angolo1.CheckAngoloVisibile = False

1830:        ctrWizard_Angolo1.CambiaPerVelux()
            ' Skylight archetype. The serramento page is appended before the angle page, and
            ' CambiaPerVelux is called only after the angle visibility flags are set, so it acts
            ' on the already configured angle control.
            iBase = E_ARCHETIPO_PONTE_TERMICO.Pareti_Serramento_velux

1840:    ElseIf btnPareteSerramentoCassonetto.Checked Then

1841:        ctrWizard_cc1.Muffa_ApplicaRs = False


1850:        Call creaControllo_Serramento()
1870:        Me.Text = My.Resources.Creazione_guidata_di_un_ponte_10
1880:        ctrWizard_Serramento1.CassonettoVisibile(True)
1890:        ctrWizard_Serramento1.ArchiTraveVisibile(False)
1910:        ctrWizard_Serramento1.IsCassonetto = True
1920:        ctrWizard_Serramento1.IsVelux = False
1930:        ctrWizard_Serramento1.TrasformaPerCassonetto(True)
1960:        ctrWizard_Strutture1.LabelStruttura1 = My.Resources.Parete
1970:        ctrWizard_Strutture1.MostraOpache_SoloPareti()
1980:        Wizard1.WizardPages.Add(WizardPageSerramento)
1990:        iBase = E_ARCHETIPO_PONTE_TERMICO.Parete_cassonetto
2000:    ElseIf btnPavimentoSuTerreno.Checked Then
2010:        Call creaControllo_Terreno()
2020:        Me.Text = My.Resources.Creazione_guidata_di_un_ponte_7
2030:        WizardPageDimensioniStruttura.PageTitle = My.Resources.TRAVE
2040:        WizardPageDimensioniStruttura.PageDescription = My.Resources.Digita_i_parametri_che_identif0
2050:        ctrWizard_Strutture1.LabelStruttura1 = My.Resources.String18
2060:        ctrWizard_Strutture1.LabelStruttura2 = My.Resources.Pavimento
2070:        ctrWizard_Strutture1.LabelStruttura3 = My.Resources.String17

2080:        ctrWizard_Strutture1.SecondaStrutturaVisibile(True)
2090:        ctrWizard_Strutture1.TerzaStrutturaVisibile(True)
2100:        ctrWizard_Strutture1.MostraOpache_PavimentiSuTerreno()
2110:        ctrWizard_Strutture1.OpzioniSolaio = True

2120:        ctrWizard_Terreno1.MostraMaterialiTerreno(iMateriali)
2130:        ctrWizard_Terreno1.MostraMaterialiFondazioneMagrone(iMateriali)
2160:        ctrWizard_Terreno1.MostraMaterialiAria(iMateriali)
2170:        Wizard1.WizardPages.Add(WizardPageTerreno)
2180:        iBase = E_ARCHETIPO_PONTE_TERMICO.Pavimento_su_terreno
2190:    ElseIf btnPareteDiversa.Checked Then
2200:        Me.Text = My.Resources.Creazione12
2210:        ctrWizard_Strutture1.LabelStruttura1 = My.Resources.Parete_principale
2220:        ctrWizard_Strutture1.LabelStruttura2 = My.Resources.altraparete
2230:        ctrWizard_Strutture1.SecondaStrutturaVisibile(True)
2240:        ctrWizard_Strutture1.MostraOpache_ParetiDiverse()
2250:        iBase = E_ARCHETIPO_PONTE_TERMICO.Ruota_180
2260:    ElseIf btnAngoloDiverso.Checked Then
2270:        Me.Text = My.Resources.CreazioneAngolo12
2280:        ctrWizard_Strutture1.LabelStruttura1 = My.Resources.Parete_principale
2290:        ctrWizard_Strutture1.LabelStruttura2 = My.Resources.altraparete
2300:        ctrWizard_Strutture1.SecondaStrutturaVisibile(True)
2310:        ctrWizard_Strutture1.MostraOpache_ParetiDiverse()
2320:        Call creaControllo_Angolo()
2330:        Wizard1.WizardPages.Add(WizardPageAngolo)
2340:        ctrWizard_Angolo1.AngoloVisibile = False
2350:        ctrWizard_Angolo1.CheckAngoloVisibile = True
2360:        iBase = E_ARCHETIPO_PONTE_TERMICO.angolo12
2370:    End If


        'Setto gli ultimi valori utilizzati
2380:    Call LeggiUltimeScelte(iBase, E_SEZIONE.E_STRUTTURA_1, iIDStruttura1)
2390:    Call LeggiUltimeScelte(iBase, E_SEZIONE.E_STRUTTURA_2, iIDStruttura2)
2400:    Call LeggiUltimeScelte(iBase, E_SEZIONE.E_STRUTTURA_3, iIDStruttura3)
2410:    If iIDStruttura1 > 0 Then ctrWizard_Strutture1.Id1 = iIDStruttura1
2420:    If iIDStruttura2 > 0 Then ctrWizard_Strutture1.Id2 = iIDStruttura2
2430:    If iIDStruttura3 > 0 Then ctrWizard_Strutture1.Id3 = iIDStruttura3
2440:    Select Case iBase
            ' The balcony archetype also restores the balcony's own structure. The ID is read into
            ' iIDStruttura1, whose value has already been applied to Id1 above.
            Case E_ARCHETIPO_PONTE_TERMICO.Balcone
2450:            Call LeggiUltimeScelte(iBase, E_SEZIONE.E_BALCONE, iIDStruttura1)
2460:            If iIDStruttura1 > 0 Then ctrWizard_Balcone1.Id1 = iIDStruttura1
            ' Wall with flat roof restores two extra sections, so each read is applied immediately
            ' before the variable is overwritten by the next read.
            Case E_ARCHETIPO_PONTE_TERMICO.SoloaioBalcone
                ' The balcony section goes to the balcony control, the same way as in the plain
                ' balcony case.
                Call LeggiUltimeScelte(iBase, E_SEZIONE.E_BALCONE, iIDStruttura1)
                ' As with the structure IDs, only a positive ID replaces the balcony control's
                ' current choice.
                If iIDStruttura1 > 0 Then ctrWizard_Balcone1.Id1 = iIDStruttura1
                ' The parapet section is read next into the same variable, replacing the balcony
                ' ID just applied.
                Call LeggiUltimeScelte(iBase, E_SEZIONE.E_MURETTO, iIDStruttura1)
                ' The parapet ID is applied to the flat-roof control, not the balcony control,
                ' because the flat-roof page is where the parapet is chosen.
                If iIDStruttura1 > 0 Then ctrWizard_CoperturaPiana1.Id1 = iIDStruttura1
            ' Window archetypes restore the last glass type. The roller-shutter-box archetype has
            ' no case here, so its glass is not preset.
            Case E_ARCHETIPO_PONTE_TERMICO.Pareti_Serramento_velux
                ' The glass section is looked up under the skylight archetype, so skylights and
                ' wall windows keep separate last choices.
                Call LeggiUltimeScelte(iBase, E_SEZIONE.E_VETRO, iIDStruttura1)
                ' The glass ID is set on the serramento control only when positive.
                If iIDStruttura1 > 0 Then ctrWizard_Serramento1.IdVetro = iIDStruttura1
            ' Wall with window repeats the skylight logic under its own archetype key.
            Case E_ARCHETIPO_PONTE_TERMICO.Parete_con_serramento
                ' Reads the last glass ID stored for wall windows.
                Call LeggiUltimeScelte(iBase, E_SEZIONE.E_VETRO, iIDStruttura1)
                ' Only a positive ID replaces the control's current glass.
                If iIDStruttura1 > 0 Then ctrWizard_Serramento1.IdVetro = iIDStruttura1
        End Select


250:    ctrWizard_Strutture1.AnteprimaStruttura_uno()
260:    ctrWizard_Strutture1.AnteprimaStruttura_due()
270:    ctrWizard_Strutture1.AnteprimaStruttura_tre()


2500:    Wizard1.WizardPages.Add(WizardPageCC)
2510:    Wizard1.WizardPages.Add(WizardPageNote)

End Sub

    ''' <summary>
    ''' Puts an "Assente" entry at index 0 so it sits above any materials already in the tree. Its
    ''' Tag is -10 rather than a material Id, and the empty cell fills the second column so the row
    ''' lines up with material rows that show lambda. Nodes are inserted, not cleared, so this must
    ''' run after MostraMaterialiInCombo. Under On Error Resume Next, a failure in a step before
    ''' EndUpdate does not stop execution, so EndUpdate is still attempted.
    ''' </summary>
    Public Shared Sub MostraMaterialiInComboMettiAssente(ByRef combo As DevComponents.DotNetBar.Controls.ComboTree)

        ' The single node added as the "Assente" row.
        Dim iNodoCombo As AdvTree.Node
        ' Blank cell for the lambda column of that row.
        Dim iCellCombo As AdvTree.Cell

10:     On Error Resume Next

20:     combo.AdvTree.BeginUpdate()

30:     iNodoCombo = New AdvTree.Node()
40:     iNodoCombo.Text = "Assente"
50:     iNodoCombo.Tag = -10
60:     iNodoCombo.Image = My.Resources.generica_TV
70:     iNodoCombo.Tooltip = iNodoCombo.Text
80:     iCellCombo = New AdvTree.Cell("")
90:     iNodoCombo.Cells.Add(iCellCombo)
100:    combo.Nodes.Insert(0, iNodoCombo)

110:    combo.AdvTree.EndUpdate()

    End Sub

    ''' <summary>
    ''' Clears the tree and refills it only with materials whose Tipo is in listaTipi, in list
    ''' order. Column 1 is fixed at 130, and column 0 takes the rest of the width minus the
    ''' scrollbar and a 12-pixel margin: a 400-pixel combo with a 17-pixel scrollbar gives 400 - 130
    ''' - 17 - 12 = 241. An empty material list, or one with no matching type, leaves the tree
    ''' empty. If several materials share idPreselezione, the last one matched is the one left
    ''' selected.
    ''' </summary>
    Public Shared Sub MostraMaterialiInCombo(ByRef combo As DevComponents.DotNetBar.Controls.ComboTree,
                                  ByVal listaMateriali As clCollezioneMateriali,
                                  ByVal idPreselezione As Integer,
                                  ByVal listaTipi As List(Of Integer))


        ' Index into listaMateriali, running from 0 to Count - 1; the loop does not run when the
        ' list is empty.
        Dim i As Integer
        ' A new node is created for each material that passes the type filter. Its Tag carries the
        ' material Id, so a selection can be mapped back to the material.
        Dim iNodoCombo As AdvTree.Node
        ' Second-column cell holding lambda formatted with N5 plus " W/mK". For example, 0.04
        ' shows as 0.04000 W/mK, using the current culture's decimal separator.
        Dim iCellCombo As AdvTree.Cell
        ' One right-aligned style object shared by every lambda cell, so the numbers line up at
        ' the column edge.
        Dim iStileCella As DevComponents.DotNetBar.ElementStyle
        ' Matching nodes are collected here and added with a single AddRange after the loop. The
        ' preselected node is therefore assigned as SelectedNode while it is still only in this
        ' list.
        Dim lNodi As List(Of AdvTree.Node)

10:     On Error Resume Next

        '29/09/2013 - INIZIO: Cambiamento intestazioni
20:     combo.Columns(1).Width.Absolute = 130
30:     combo.Columns(0).Width.Absolute = combo.Width - combo.Columns(1).Width.Absolute -
            SystemInformation.VerticalScrollBarWidth - 12
40:     combo.Columns(0).Text = My.Resources.MATERIALE0
50:     combo.Columns(1).Text = "λ [W/m K]"
60:     combo.Nodes.Clear()

        'Creo lo stile
70:     iStileCella = New DevComponents.DotNetBar.ElementStyle
80:     iStileCella.TextAlignment = DevComponents.DotNetBar.eStyleTextAlignment.Far

90:     combo.AdvTree.BeginUpdate()

        '01/10/2013
100:    Dim PuoInserire As Boolean

110:    lNodi = New List(Of AdvTree.Node)

120:    Dim sEstensione As String = " W/mK"
130:    For i = 0 To (listaMateriali.Count() - 1)
140:        PuoInserire = listaTipi.Contains(listaMateriali(i).Tipo)

150:        If PuoInserire Then
160:            iNodoCombo = New AdvTree.Node()
170:            iNodoCombo.Text = listaMateriali(i).Nome
180:            iNodoCombo.Tag = listaMateriali(i).Id
190:            iNodoCombo.Image = My.Resources.generica_TV
200:            iNodoCombo.Tooltip = iNodoCombo.Text

210:            iCellCombo = New AdvTree.Cell((listaMateriali(i).Lambda.ToString("N5") + sEstensione))
220:            iCellCombo.StyleNormal = iStileCella
230:            iNodoCombo.Cells.Add(iCellCombo)

                '02/10/2013: imposta l'ultima scelta per la richiedente
240:            lNodi.Add(iNodoCombo)

250:            If listaMateriali(i).Id = idPreselezione Then
260:                combo.SelectedNode = iNodoCombo
270:            End If
280:        End If
290:    Next

300:    combo.Nodes.AddRange(lNodi.ToArray())

310:    combo.AdvTree.EndUpdate()

    End Sub
End Class

' Validates and restores the thermal-bridge wizard. Two checks read the wizard's child controls;
' when a value is missing they show an information message box and return False, which stops the
' caller. AggiornaIntonaci fills in plaster layers and layer thicknesses from the chosen main
' structure. LeggiPonteattuale copies a saved bridge from the global ilPonte into the controls.
' AvviaArchivio runs the external archive program and then rebuilds the global leOpache list,
' which the other routines index by structure id. On restore, the order is: check the archetype
' button, run creaControllo_CC and SettaForm, raise the button's click, then fill the child
' controls.
#Region "Imports"

Imports System.IO
Imports System.Web
Imports TERMOLOG.Servizi
Imports TERMOLOG.Archivi
Imports Meta.Numerics.Analysis
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.UI


#End Region ' Imports

Partial Public Class frmWizard
    Inherits RensaTra.LogicalForm


    ''' <summary>
    ''' Checks only the balcony step. It passes at once unless a balcony control exists and the
    ''' balcony archetype is selected. It then needs a chosen balcony element (Id1 above zero) and a
    ''' non-zero balcony length.
    ''' </summary>
    Private Function ControllaBalcone() As Boolean

        ' With On Error Resume Next, a statement that throws is skipped and execution goes on to
        ' the next one.
        On Error Resume Next

        ' The Nothing test comes first, so no balcony member is read when the balcony control has
        ' not been built.
        If ctrWizard_Balcone1 IsNot Nothing AndAlso btnSolaioBalcone.Checked Then
            Select Case ctrWizard_Balcone1.Id1
                Case <= 0
                    MsgBox(My.Resources.Non_hai_selezionato_il_balcone, MsgBoxStyle.Information, My.Resources.Attenzione)
                    Return False
            End Select

            ' Only an exact zero is rejected here. The test is equality, not "less than or equal".
            If ctrWizard_Balcone1.Lbalcone = 0 Then
                MsgBox(My.Resources.Lungehzza_del_balcone_non_acce, MsgBoxStyle.Information, My.Resources.Attenzione)
                Return False
            End If
        End If

        Return True

    End Function


    ''' <summary>
    ''' Checks the whole wizard, one block per selected archetype. It returns False at the first
    ''' missing value, after showing the matching message, so later blocks are not checked. It
    ''' returns True when no block rejects.
    ''' </summary>
    Private Function Controlla() As Boolean
        On Error Resume Next

        Dim idMat As Integer
        Dim lungh As Double
        Dim tmpOpacaStruttura As New Opaca

        ' Wall with pillar and protruding corner share the same rules. A main structure is
        ' required, and each insulation layer that is both enabled and switched on needs a
        ' thickness above zero.
        If btnPareteConPilastro.Checked Then
            idMat = ctrWizard_Strutture1.Id1
            Select Case idMat
                Case <= 0
                    MsgBox(My.Resources.Non_hai_selezionato_la_struttu, MsgBoxStyle.Information, My.Resources.Attenzione)
                    Return False
            End Select

            ' IsolatoAbilitato and Isolato must both be True for the thickness to be checked. A
            ' disabled layer passes even with a zero thickness.
            If ctrWizard_Isolamento1.IsolatoAbilitato AndAlso ctrWizard_Isolamento1.Isolato Then
                lungh = ctrWizard_Isolamento1.sIsolante1
                Select Case lungh
                    Case <= 0
                        MsgBox(My.Resources.Spessore_dell_isolante_non_acc, MsgBoxStyle.Information, My.Resources.Attenzione)
                        Return False
                End Select
            End If

            If ctrWizard_Isolamento1.IsolatoAltroAbilitato AndAlso ctrWizard_Isolamento1.IsolatoAltro Then
                lungh = ctrWizard_Isolamento1.sIsolante2
                Select Case lungh
                    Case <= 0
                        MsgBox(My.Resources.Spessore_dell_isolante_aggiunt, MsgBoxStyle.Information, My.Resources.Attenzione)
                        Return False
                End Select
            End If

            ' Looks the main structure up in the global opaque list by the id that has just been
            ' validated as positive.
            tmpOpacaStruttura = TERMOLOG.Archivi.Globale.leOpache.Item(idMat)
        End If

        If btnAngoloSporgente.Checked Then
            idMat = ctrWizard_Strutture1.Id1
            Select Case idMat
                Case <= 0
                    MsgBox(My.Resources.Non_hai_selezionato_la_struttu, MsgBoxStyle.Information, My.Resources.Attenzione)
                    Return False
            End Select

            If ctrWizard_Isolamento1.IsolatoAbilitato AndAlso ctrWizard_Isolamento1.Isolato Then
                lungh = ctrWizard_Isolamento1.sIsolante1
                Select Case lungh
                    Case <= 0
                        MsgBox(My.Resources.Spessore_dell_isolante_non_acc, MsgBoxStyle.Information, My.Resources.Attenzione)
                        Return False
                End Select
            End If

            If ctrWizard_Isolamento1.IsolatoAltroAbilitato AndAlso ctrWizard_Isolamento1.IsolatoAltro Then
                lungh = ctrWizard_Isolamento1.sIsolante2
                Select Case lungh
                    Case <= 0
                        MsgBox(My.Resources.Spessore_dell_isolante_aggiunt, MsgBoxStyle.Information, My.Resources.Attenzione)
                        Return False
                End Select
            End If

            tmpOpacaStruttura = TERMOLOG.Archivi.Globale.leOpache.Item(idMat)
        End If

        ' Wall with slab needs a beam width other than zero. It also needs both the main structure
        ' (Id1) and the floor (Id2).
        If btnPareteConSolaio.Checked Then

            ' Case 0 matches only exactly zero, so any non-zero width passes this test.
            Select Case ctrWizard_Trave1.Larghezza
                Case 0
                    MsgBox(My.Resources.Larghezza_della_trave_non_acce, MsgBoxStyle.Information, My.Resources.Attenzione)
                    Return False
            End Select

            idMat = ctrWizard_Strutture1.Id1
            Select Case idMat
                Case <= 0
                    MsgBox(My.Resources.Non_hai_selezionato_la_struttu, MsgBoxStyle.Information, My.Resources.Attenzione)
                    Return False
            End Select

            idMat = ctrWizard_Strutture1.Id2
            Select Case idMat
                Case <= 0
                    MsgBox(My.Resources.Non_hai_selezionato_il_pavimen, MsgBoxStyle.Information, My.Resources.Attenzione)
                    Return False
            End Select
        End If


        ' Balcony also needs both the main structure and the floor. The balcony element itself is
        ' checked separately in ControllaBalcone.
        If ctrWizard_Balcone1 IsNot Nothing AndAlso btnSolaioBalcone.Checked Then

            idMat = ctrWizard_Strutture1.Id1
            Select Case idMat
                Case <= 0
                    MsgBox(My.Resources.Non_hai_selezionato_la_struttu, MsgBoxStyle.Information, My.Resources.Attenzione)
                    Return False
            End Select

            idMat = ctrWizard_Strutture1.Id2
            Select Case idMat
                Case <= 0
                    MsgBox(My.Resources.Non_hai_selezionato_il_pavimen, MsgBoxStyle.Information, My.Resources.Attenzione)
                    Return False
            End Select
        End If


        If btnCompluvioDispluvio.Checked Then

            idMat = ctrWizard_Strutture1.Id1
            Select Case idMat
                Case <= 0
                    MsgBox(My.Resources.Non_hai_selezionato_la_struttu, MsgBoxStyle.Information, My.Resources.Attenzione)
                    Return False
            End Select

        End If
        If btnPareteCopertura.Checked Then

        End If
        ' Runs for every archetype once the climate control exists. The inside temperature must be
        ' strictly above the outside one. For example, Tint 20 and Test -5 give Delta 25 and pass,
        ' while Tint 20 and Test 20 give 0 and are rejected.
        If ctrWizard_cc1 IsNot Nothing Then
            Dim Delta As Double
            Delta = ctrWizard_cc1.Tint - ctrWizard_cc1.Test
            If Delta <= 0 Then
                MsgBox(My.Resources.Non_hai_impostato_correttament, MsgBoxStyle.Information, My.Resources.Attenzione)
                Return False
            End If
        End If

        Return True
    End Function

    ''' <summary>
    ''' Pre-fills dependent controls from the main structure chosen in ctrWizard_Strutture1. It sets
    ''' the beam width, the inner and outer plaster of the pillar, and the list of layer thicknesses
    ''' given to the insulation control. Nothing changes when no structure (id 0 or less) is
    ''' selected.
    ''' </summary>
    Private Sub AggiornaIntonaci()

        On Error Resume Next
        Dim TmpOpacaStrutturaPrincipale As New Opaca
        Dim idStrutturaPrincipale As Integer
        ' idStrutturaPrincipale stays 0 unless Id1 is positive, and that zero skips the whole
        ' update below.
        If ctrWizard_Strutture1.Id1 > 0 Then
            idStrutturaPrincipale = ctrWizard_Strutture1.Id1
        End If

        Dim index As Integer
        Dim index1 As Integer
        Dim spessoriElemento As New List(Of Double)

        If idStrutturaPrincipale > 0 Then
            spessoriElemento.Clear()
            TmpOpacaStrutturaPrincipale = TERMOLOG.Archivi.Globale.leOpache.Item(idStrutturaPrincipale)

            If ctrWizard_Trave1 IsNot Nothing Then
                ' The beam width is taken as one tenth of the structure's Spessore; for example,
                ' 300 gives 30.
                ctrWizard_Trave1.Larghezza = TmpOpacaStrutturaPrincipale.Spessore / 10
            End If
            If ctrWizard_Pilastro1 IsNot Nothing Then
                ' index starts at 0 (first layer) and pos1 at the last layer. A layer whose Tipo
                ' is 0 at either end is stepped over, so the plaster is taken from the next layer
                ' inward.
                Dim pos1 As Integer = TmpOpacaStrutturaPrincipale.Materiali.Count - 1
                If TmpOpacaStrutturaPrincipale.Materiali(index).Tipo = 0 Then
                    index += 1
                End If
                If TmpOpacaStrutturaPrincipale.Materiali(pos1).Tipo = 0 Then
                    pos1 -= 1
                End If
                ' At least two layers must remain between the two ends. For example, with 4 layers
                ' where only the first has Tipo 0, index is 1 and pos1 is 3. Since 3 - 1 = 2,
                ' layer 1 becomes the inner plaster and layer 3 the outer plaster.
                If pos1 - index >= 1 Then
                    Dim EstInd As Integer = TmpOpacaStrutturaPrincipale.Materiali(pos1).Id
                    Dim IntInd As Integer = TmpOpacaStrutturaPrincipale.Materiali(index).Id
                    ctrWizard_Pilastro1.idIntonacoInterno = IntInd
                    ctrWizard_Pilastro1.idIntonacoEsterno = EstInd
                    ctrWizard_Pilastro1.sIntonacoInterno = TmpOpacaStrutturaPrincipale.Materiali(index).Spessore
                    ctrWizard_Pilastro1.sIntonacoEsterno = TmpOpacaStrutturaPrincipale.Materiali(pos1).Spessore

                End If
            End If

            ' Collects every layer thickness in list order, including the layers skipped above,
            ' for the insulation control.
            For index1 = 0 To TmpOpacaStrutturaPrincipale.Materiali.Count - 1
                spessoriElemento.Add(CDbl(TmpOpacaStrutturaPrincipale.Materiali(index1).Spessore))
            Next index1

            If ctrWizard_Isolamento1 IsNot Nothing Then
                ctrWizard_Isolamento1.pElencoSpessori = spessoriElemento
            End If

        End If
    End Sub
    ''' <summary>
    ''' Restores the bridge stored in TERMOLOG.Archivi.Globale.ilPonte into the wizard. It first
    ''' selects the archetype button, then builds and sets up the form, then raises that button's
    ''' click. After that it copies the saved geometry, materials, insulation, window, ground, ZNR
    ''' and climate values into whichever child controls apply to the archetype.
    ''' </summary>
    Private Sub LeggiPonteattuale()

        On Error Resume Next
        ' The first pass only marks the archetype button as checked. The flags set here drive
        ' every later branch.
        Select Case TERMOLOG.Archivi.Globale.ilPonte.Archetipo
            Case TERMOLOG.Archivi.PontiTermici.E_ARCHETIPO_PONTE_TERMICO.Parete_con_pilastro ' PARETE CON PILASTRO
                btnPareteConPilastro.Checked = True
            Case TERMOLOG.Archivi.PontiTermici.E_ARCHETIPO_PONTE_TERMICO.Angolo_sporgente 'angolo sporgente
                btnAngoloSporgente.Checked = True
            Case TERMOLOG.Archivi.PontiTermici.E_ARCHETIPO_PONTE_TERMICO.Parete_esterna_con_parete_interna  'parete interna

                btnPareteInterna.Checked = True
            Case TERMOLOG.Archivi.PontiTermici.E_ARCHETIPO_PONTE_TERMICO.Parete_solaio ' parete con solaio
                btnPareteConSolaio.Checked = True
            Case TERMOLOG.Archivi.PontiTermici.E_ARCHETIPO_PONTE_TERMICO.Balcone  ' SOLAIO + BALCONE
                btnSolaioBalcone.Checked = True

            Case TERMOLOG.Archivi.PontiTermici.E_ARCHETIPO_PONTE_TERMICO.Parete_con_serramento  'parete e finestra
                btnPareteSerramento.Checked = True
            Case TERMOLOG.Archivi.PontiTermici.E_ARCHETIPO_PONTE_TERMICO.velux  'velux
                btnVelux.Checked = True

            Case TERMOLOG.Archivi.PontiTermici.E_ARCHETIPO_PONTE_TERMICO.Compluvi_e_displuvi  ' compluvio/displuvio
                btnCompluvioDispluvio.Checked = True
            Case TERMOLOG.Archivi.PontiTermici.E_ARCHETIPO_PONTE_TERMICO.Parete_con_copertura_inclinata  ' parete e copertura
                btnPareteCopertura.Checked = True

            Case TERMOLOG.Archivi.PontiTermici.E_ARCHETIPO_PONTE_TERMICO.Parete_con_copertura_piana  ' parete e copertura piana
                btnPareteCoperturaPiana.Checked = True

            Case TERMOLOG.Archivi.PontiTermici.E_ARCHETIPO_PONTE_TERMICO.Pavimento_su_terreno  ' SOLAIO TERRA nodo 8 
                btnPavimentoSuTerreno.Checked = True

            Case TERMOLOG.Archivi.PontiTermici.E_ARCHETIPO_PONTE_TERMICO.parete12 ' parete diversa
                btnPareteDiversa.Checked = True
            Case TERMOLOG.Archivi.PontiTermici.E_ARCHETIPO_PONTE_TERMICO.angolo12 ' angolo diverso
                btnAngoloDiverso.Checked = True

            Case TERMOLOG.Archivi.PontiTermici.E_ARCHETIPO_PONTE_TERMICO.Parete_cassonetto ' parete e cass
                btnPareteSerramentoCassonetto.Checked = True
            ' The recessed ventilated wall archetype leaves straight away: no button is selected
            ' and no control is filled.
            Case TERMOLOG.Archivi.PontiTermici.E_ARCHETIPO_PONTE_TERMICO.WPT_WALL_RECESSED_VENTILATED
                Return
        End Select

        ' creaControllo_CC runs before any climate value is written into ctrWizard_cc1 at the end
        ' of this routine.
        creaControllo_CC()

        SettaForm()  ' SETTA FORM NB DEVE ESSERE DOPO SELEZIONA LO STRUMENTO 


        ' SETTA SOLO LO STRUMENTO PER VISUALIZZAR FORM E NON COLORA BOTTONI E NON RICREA OGGETTI

        Select Case TERMOLOG.Archivi.Globale.ilPonte.Archetipo
            ' The second pass raises the click of the same button that the first pass checked.
            Case TERMOLOG.Archivi.PontiTermici.E_ARCHETIPO_PONTE_TERMICO.Parete_con_pilastro ' PARETE CON PILASTRO

                btnPareteConPilastro.RaiseClick()
            Case TERMOLOG.Archivi.PontiTermici.E_ARCHETIPO_PONTE_TERMICO.Angolo_sporgente 'angolo sporgente
                btnAngoloSporgente.RaiseClick()
            Case TERMOLOG.Archivi.PontiTermici.E_ARCHETIPO_PONTE_TERMICO.Parete_esterna_con_parete_interna  'parete interna

                btnPareteInterna.RaiseClick()
            Case TERMOLOG.Archivi.PontiTermici.E_ARCHETIPO_PONTE_TERMICO.Parete_solaio ' parete con solaio
                btnPareteConSolaio.RaiseClick()

            Case TERMOLOG.Archivi.PontiTermici.E_ARCHETIPO_PONTE_TERMICO.Balcone  ' SOLAIO + BALCONE
                btnSolaioBalcone.RaiseClick()

            Case TERMOLOG.Archivi.PontiTermici.E_ARCHETIPO_PONTE_TERMICO.Parete_con_serramento  'parete e finestra

                btnPareteSerramento.RaiseClick()

            Case TERMOLOG.Archivi.PontiTermici.E_ARCHETIPO_PONTE_TERMICO.velux  'velux 
                btnVelux.RaiseClick()

            Case TERMOLOG.Archivi.PontiTermici.E_ARCHETIPO_PONTE_TERMICO.Compluvi_e_displuvi  ' compluvio/displuvio
                btnCompluvioDispluvio.RaiseClick()
            Case TERMOLOG.Archivi.PontiTermici.E_ARCHETIPO_PONTE_TERMICO.Parete_con_copertura_inclinata  ' parete e copertura
                btnPareteCopertura.RaiseClick()


            Case TERMOLOG.Archivi.PontiTermici.E_ARCHETIPO_PONTE_TERMICO.Parete_con_copertura_piana  ' parete e copertura piana
                btnPareteCoperturaPiana.RaiseClick()


            Case TERMOLOG.Archivi.PontiTermici.E_ARCHETIPO_PONTE_TERMICO.Pavimento_su_terreno  ' SOLAIO TERRA nodo 8 
                btnPavimentoSuTerreno.RaiseClick()
            Case TERMOLOG.Archivi.PontiTermici.E_ARCHETIPO_PONTE_TERMICO.parete12 ' parete diversa
                btnPareteDiversa.RaiseClick()
            Case TERMOLOG.Archivi.PontiTermici.E_ARCHETIPO_PONTE_TERMICO.angolo12 ' angolo diverso
                btnAngoloDiverso.RaiseClick()

            Case TERMOLOG.Archivi.PontiTermici.E_ARCHETIPO_PONTE_TERMICO.Parete_cassonetto ' parete e cass
                btnPareteSerramentoCassonetto.RaiseClick()
            Case TERMOLOG.Archivi.PontiTermici.E_ARCHETIPO_PONTE_TERMICO.WPT_WALL_RECESSED_VENTILATED 'parete senza tunnel
                Return
        End Select

        ' The pillar shape is loaded only when the pillar control exists.
        If ctrWizard_Pilastro1 IsNot Nothing Then
            ctrWizard_Pilastro1.Pilastro = TERMOLOG.Archivi.Globale.ilPonte.Wizard.Pilastro
        End If

        With TERMOLOG.Archivi.Globale.ilPonte

            ' The description control is created here, just before its name and notes are written.
            creaControllo_Descrizione()
            ctrWizard_Descrizione1.Nome = .Nome
            ctrWizard_Descrizione1.Descrizione = .Note

            ' Main structure id is always restored.
            ctrWizard_Strutture1.Id1 = .IdStrutturaPrincipale
            ' The outer Not(...) is True when at least one of the seven listed buttons is checked,
            ' and copertura piana is added explicitly. In those cases the secondary structure and
            ' the compenetration are restored. Id2 is written only when the saved id is positive,
            ' so a saved 0 does not overwrite the control's current choice.
            If Not (btnPareteInterna.Checked = False AndAlso btnPareteConSolaio.Checked = False AndAlso btnSolaioBalcone.Checked = False AndAlso
                    btnPareteCopertura.Checked = False AndAlso btnPavimentoSuTerreno.Checked = False AndAlso btnPareteDiversa.Checked = False AndAlso
                    btnAngoloDiverso.Checked = False) OrElse btnPareteCoperturaPiana.Checked Then
                If .IdStrutturaSecondaria > 0 Then
                    ctrWizard_Strutture1.Id2 = .IdStrutturaSecondaria
                End If

                ctrWizard_Strutture1.Compenetrazione = .Wizard.compenetrazione


                ' Id3 is loaded only for the remaining cases: internal wall, wall with slab,
                ' balcony and floor on ground.
                If btnPareteCopertura.Checked = False AndAlso btnPareteDiversa.Checked = False AndAlso btnAngoloDiverso.Checked = False AndAlso btnPareteCoperturaPiana.Checked = False Then
                    ctrWizard_Strutture1.Id3 = .IdStrutturaQuarta
                End If

            End If


            ' Beam values are shared by the slab, balcony, pitched-roof and flat-roof archetypes.
            ' LtraveLock is stored as a number, and any non-zero value means locked.
            If btnPareteConSolaio.Checked OrElse btnSolaioBalcone.Checked OrElse btnPareteCoperturaPiana.Checked OrElse btnPareteCopertura.Checked Then
                ctrWizard_Trave1.HaTrave = .Wizard.Trave
                ctrWizard_Trave1.TipoTrave = .Wizard.TipoTrave
                ctrWizard_Trave1.Larghezza = .Wizard.LTrave
                ctrWizard_Trave1.Altezza = .Wizard.Htrave
                ctrWizard_Trave1.StratoParete = .Wizard.StratoParete
                ctrWizard_Trave1.LTraveLock = (.Wizard.LtraveLock <> 0)
                ctrWizard_Trave1.idMateriale = .Wizard.idMAtTrave
                ctrWizard_Trave1.StratoSolaio = .Wizard.StratoTrave
            End If

            ' For the balcony archetype the cantilever flag is always True. The flat-roof branch
            ' below reads the flag from the saved haMensola instead.
            If btnSolaioBalcone.Checked Then
                ctrWizard_Balcone1.StratoSolaio = .Wizard.StratoBalcone
                ctrWizard_Balcone1.Lbalcone = .Wizard.LBalcone
                ctrWizard_Balcone1.HaMensola = True
                If .IdStrutturaTerziaria > 0 Then
                    ctrWizard_Balcone1.Id1 = .IdStrutturaTerziaria
                End If
            End If

            If btnCompluvioDispluvio.Checked Then
                ctrWizard_Angolo1.Angolo = .Wizard.AngoloStrutturaPrincipale
            End If

            ' The pitched roof reuses the beam data (Trave, LTrave, Htrave, idMAtTrave) and the
            ' compenetration already saved in Wizard, plus its own angle and overhang.
            If btnPareteCopertura.Checked Then

                ctrWizard_Copertura1.Trave = .Wizard.Trave 'Ha trave 
                ctrWizard_Copertura1.lComp = .Wizard.compenetrazione
                ctrWizard_Copertura1.ltrave = .Wizard.LTrave
                ctrWizard_Copertura1.htrave = .Wizard.Htrave
                ctrWizard_Copertura1.Angolo = .Wizard.AngoloCopertura
                ctrWizard_Copertura1.lsporto = .Wizard.LMensolaCopertura
                ctrWizard_Copertura1.idTrave = .Wizard.idMAtTrave
            End If

            ' The flat roof fills both its own parapet control and the balcony control, which
            ' holds the overhang's slab layer, length and element.
            If btnPareteCoperturaPiana.Checked Then

                ctrWizard_CoperturaPiana1.haMuretto = .Wizard.HaMuretto
                ctrWizard_CoperturaPiana1.HMuretto = .Wizard.HMuretto
                ctrWizard_CoperturaPiana1.Id1 = .IdStrutturaQuarta
                ctrWizard_Balcone1.HaMensola = .Wizard.haMensola
                ctrWizard_Balcone1.StratoSolaio = .Wizard.StratoBalcone
                ctrWizard_Balcone1.Lbalcone = .Wizard.LBalcone
                If .IdStrutturaTerziaria > 0 Then
                    ctrWizard_Balcone1.Id1 = .IdStrutturaTerziaria
                End If
            End If

            ' Floor on ground copies foundation, lean concrete and crawl-space data.
            ' tipoFondazione is read from the same Wizard.TipoTrave field used for the beam type.
            If btnPavimentoSuTerreno.Checked Then '  SOLAIO TERRENO 
                ctrWizard_Terreno1.idTerra = .Wizard.idTerreno
                ctrWizard_Terreno1.lMensola = .Wizard.lMensolaSuTerra
                ctrWizard_Terreno1.hTerra = .Wizard.hTerra
                ctrWizard_Terreno1.Fondazione = .Wizard.Fondazione
                ctrWizard_Terreno1.idFondazione = .Wizard.idMatFondazione
                ctrWizard_Terreno1.hInfFondazione = .Wizard.HFondazione
                ctrWizard_Terreno1.lInfFondazione = .Wizard.LFondazione
                ctrWizard_Terreno1.hSupFondazione = .Wizard.HFondazioneSup
                ctrWizard_Terreno1.lSupFondazione = .Wizard.LFondazioneSup
                ' The saved alignment is converted with CInt before it is assigned to the
                ' control's Allineamento.
                ctrWizard_Terreno1.Allineamento = CInt(.Wizard.AllineamentoHFondazione)
                ctrWizard_Terreno1.DeltaF = .Wizard.DeltaYFondazione
                ctrWizard_Terreno1.hMagrone = .Wizard.HMagrone
                ctrWizard_Terreno1.idMagrone = .Wizard.idMatMagrone
                ctrWizard_Terreno1.Vespaio = .Wizard.Vespaio
                ctrWizard_Terreno1.hVespaio = .Wizard.HVespaio
                ctrWizard_Terreno1.tipoFondazione = .Wizard.TipoTrave
            End If

            ' The insulation switches are derived from the saved thicknesses. A thickness of 0
            ' turns that layer off and leaves its other fields unloaded. For example, LIsolante1 =
            ' 0 gives Isolato False, and position, wrap and material are not restored.
            If btnPareteConPilastro.Checked OrElse btnAngoloSporgente.Checked Then
                ctrWizard_Pilastro1.idPilastro = .Wizard.idMatStruttura
                ctrWizard_Pilastro1.LPilastro = .Wizard.LStruttura
                ctrWizard_Pilastro1.HPilastro = .Wizard.HStruttura

                If ctrWizard_Isolamento1 IsNot Nothing Then
                    ctrWizard_Isolamento1.Isolato = (.Wizard.LIsolante1 > 0)
                    If ctrWizard_Isolamento1.Isolato Then
                        ctrWizard_Isolamento1.posizioneIsolante1 = .Wizard.PosIsolante1
                        If .Wizard.LIsolante1 > 0 Then
                            ctrWizard_Isolamento1.sIsolante1 = .Wizard.LIsolante1
                        End If

                        ctrWizard_Isolamento1.Lfasciatura1 = .Wizard.LAggIsolante1
                        ctrWizard_Isolamento1.fasciaturaIsolante1 = .Wizard.Fasciatura1
                        ctrWizard_Isolamento1.idIsolante1 = .Wizard.idMatIsolante1
                    End If
                    ctrWizard_Isolamento1.IsolatoAltro = (.Wizard.LIsolante2 > 0)
                    If ctrWizard_Isolamento1.IsolatoAltro Then
                        If .Wizard.LIsolante2 > 0 Then
                            ctrWizard_Isolamento1.sIsolante2 = .Wizard.LIsolante2
                        End If

                        ctrWizard_Isolamento1.Lfasciatura2 = .Wizard.LAggIsolante2
                        ctrWizard_Isolamento1.fasciaturaIsolante2 = .Wizard.Fasciatura2
                        ctrWizard_Isolamento1.idIsolante2 = .Wizard.idMatIsolante2
                    End If
                End If

                ' Plaster thicknesses are written only when positive. The on/off flags are derived
                ' from the same values, so a saved 0 switches that plaster off and keeps the
                ' control's current thickness.
                If ctrWizard_Pilastro1 IsNot Nothing Then
                    If .Wizard.LStratoEst > 0 Then
                        ctrWizard_Pilastro1.sIntonacoEsterno = .Wizard.LStratoEst
                    End If
                    If .Wizard.LStratoInt > 0 Then
                        ctrWizard_Pilastro1.sIntonacoInterno = .Wizard.LStratoInt
                    End If

                    ctrWizard_Pilastro1.IntonacoInterno = (.Wizard.LStratoInt > 0)
                    ctrWizard_Pilastro1.IntonacoEsterno = (.Wizard.LStratoEst > 0)
                    ctrWizard_Pilastro1.idIntonacoInterno = .Wizard.idMatStratoInt
                    ctrWizard_Pilastro1.idIntonacoEsterno = .Wizard.idMatStratoEst

                End If


            End If

            ' Window data is loaded whenever the window control exists, whatever archetype is
            ' selected. The threshold and insulation ids are written only when positive.
            If ctrWizard_Serramento1 IsNot Nothing Then

                ctrWizard_TipoSerramento1.Tipo = .Wizard.TipoSerramento
                ctrWizard_Serramento1.IdVetro = .Wizard.idVetroFinestra
                ctrWizard_Serramento1.IdMaterialeTelaio = .Wizard.idMatTelaio

                If .Wizard.idSogliaFinestra > 0 Then
                    ctrWizard_Serramento1.IdSoglia = .Wizard.idSogliaFinestra
                End If
                If .Wizard.idIsolanteFinestra > 0 Then
                    ctrWizard_Serramento1.IdMaterialeIsolante = .Wizard.idIsolanteFinestra
                End If
                ' The window counts as insulated exactly when a positive insulation material id
                ' was saved.
                ctrWizard_Serramento1.Isolato = (.Wizard.idIsolanteFinestra > 0)
                ctrWizard_Serramento1.Lisolamento = .Wizard.LIsolanteFinestra

                ctrWizard_Serramento1.TipoDavanzale = .Wizard.TipoDavanzale


                ctrWizard_Serramento1.posizioneTelaio = .Wizard.posizioneFinestra
                ctrWizard_Serramento1.SpessoretaglioTermico = .Wizard.spessoretagliotermico
                ctrWizard_Serramento1.IdMaterialeIsolanteTaglioTermico = .Wizard.idMatTaglioTermico
                ctrWizard_Serramento1.HTelaio = .Wizard.HTelFinestra
                ctrWizard_Serramento1.LTelaio = .Wizard.LTelFinestra
                ctrWizard_Serramento1.SpessoreSoglia = .Wizard.SSogliaFinestra


                ctrWizard_Serramento1.SpessoreSogliaEsterno = .Wizard.SSogliaFinestraEsterno
                ctrWizard_Serramento1.SpessoreIsolamento = .Wizard.SIsolanteFinestra

                ctrWizard_Serramento1.LunghezzaIsolamentoBloccata = .Wizard.LIsolanteFinestraBloccato
                ctrWizard_Serramento1.LunghezzaIsolamento = .Wizard.LIsolanteFinestra

                ctrWizard_Serramento1.LTrave = .Wizard.LTrave
                ctrWizard_Serramento1.HTrave = .Wizard.Htrave
                ctrWizard_Serramento1.IdMaterialeTrave = .Wizard.idMAtTrave
                ctrWizard_Serramento1.PosTrave = .Wizard.PosTrave

                If btnVelux.Checked Then
                    ctrWizard_Angolo1.Angolo = .Wizard.AngoloStrutturaPrincipale

                End If

            End If

            ' The roller-shutter box fields are added on top of the window data. The insulation
            ' thickness and material are read only when the box is marked as insulated.
            If btnPareteSerramentoCassonetto.Checked Then
                ' CASSONETTO
                ctrWizard_Serramento1.IdCassonetto = .Wizard.idCassonetto
                ctrWizard_Serramento1.CassonettoIsolato = .Wizard.CassonettoIsolato
                If .Wizard.CassonettoIsolato Then
                    ctrWizard_Serramento1.SpessoreIsolamentoCassonetto = .Wizard.CassonettoSisolamento
                    ctrWizard_Serramento1.IdCassonettoIsolante = .Wizard.Cassonettoidsolamento
                End If
                ctrWizard_Serramento1.IdAria = .Wizard.CassonettoidAria

            End If


            ' For the protruding corner only the re-entrant flag is restored. Other archetypes
            ' also restore the main-structure angle, but only when the angle control exists.
            If btnAngoloSporgente.Checked Then
                ctrWizard_Angolo1.AngoloRientrante = .Wizard.AngoloRientrante
            Else
                If ctrWizard_Angolo1 IsNot Nothing Then
                    ctrWizard_Angolo1.AngoloRientrante = .Wizard.AngoloRientrante
                    ctrWizard_Angolo1.Angolo = .Wizard.AngoloStrutturaPrincipale
                End If
            End If

            ' The ZNR position is restored as one of three flags. With ZNR off, InternoInterno is
            ' set. With ZNR on, ZNRPosizione 0 sets InternoZNR and any other value sets
            ' ZNRInterno.
            If (btnPareteConSolaio.Checked OrElse btnPareteInterna.Checked) Or btnSolaioBalcone.Checked Then ' or balcone   
                If .Wizard.ZNR Then
                    If .Wizard.ZNRPosizione = 0 Then
                        ctrWizard_ZNR1.InternoZNR = True
                    Else
                        ctrWizard_ZNR1.ZNRInterno = True
                    End If
                Else
                    ctrWizard_ZNR1.InternoInterno = True
                End If
            End If

            ' Location, temperatures and surface-check options are copied into the climate
            ' control. These are the values Controlla later compares (Tint against Test).
            ctrWizard_cc1.Comune = .Città.Nome
            ctrWizard_cc1.CAP = .Città.CAP
            ctrWizard_cc1.Provincia = .Città.Provincia
            ctrWizard_cc1.Test = .TemperaturaEsterna
            ctrWizard_cc1.Tint = .TemperaturaInterna
            ctrWizard_cc1.TTerra = .TemperaturaTerreno
            ctrWizard_cc1.AmbienteEsterno = .AmbienteEsterno
            ctrWizard_cc1.Tznrlocked = .TemperaturaZnrLocked
            ctrWizard_cc1.Muffa_TipoDiCalcolo = .VerificaSuperficiale.TipoDiCalcolo
            ctrWizard_cc1.Muffa_ApplicaRs = .VerificaSuperficiale.ApplicaRsiDiversa

            'ho aggiunto queste due proprieta di verifica superficiale
            ctrWizard_cc1.Muffa_G = .VerificaSuperficiale.G
            ctrWizard_cc1.Muffa_V = .VerificaSuperficiale.V
        End With

        ' DoEvents lets pending window messages run before returning, so the filled controls can
        ' update on screen.
        System.Windows.Forms.Application.DoEvents()

    End Sub

    ''' <summary>
    ''' Runs the archive program that sits beside this executable and waits for it to close. It then
    ''' reloads the opaque-structure list from the database so that ids edited there are visible to
    ''' the wizard.
    ''' </summary>
    Private Sub AvviaArchivio(nuovo As Boolean, id As Integer, CosaMostro As Integer, Optional vetro As Boolean = False)

        On Error Resume Next

        ' non le caroca piu' dal disco ma dal database 
        ' aggiornando le liste sia temporanee che globali 
        Dim myProcess2 As New System.Diagnostics.ProcessStartInfo()
        myProcess2.FileName = Path.Combine(My.Application.Info.DirectoryPath, "TERMOLOG.PontiTermiciArchivi.exe")

        ' The arguments are, in order: the quoted database name, the quoted temp folder,
        ' CosaMostro, 1 or 0 for nuovo, id, and an extra 1 when vetro is True. For example, nuovo
        ' True, id 12, CosaMostro 3 and vetro False give "nomeDB" "folderTemp" 3 1 12, with the
        ' two variables' values inside the quotes.
        myProcess2.Arguments = """" & nomeDB & """"

        myProcess2.Arguments += " "

        myProcess2.Arguments += """" & folderTemp & """"

        myProcess2.Arguments += " "

        myProcess2.Arguments += CosaMostro.ToString

        myProcess2.Arguments += " "

        myProcess2.Arguments &= IIf(nuovo, "1", "0")


        myProcess2.Arguments += " "

        myProcess2.Arguments += id.ToString


        If vetro Then
            myProcess2.Arguments += " 1"
        End If

        Dim f2 = New System.Diagnostics.Process
        f2 = System.Diagnostics.Process.Start(myProcess2)
        ' Waiting for exit comes before the reload below, so the list is read only after the
        ' archive program has written its changes.
        f2.WaitForExit()  ' modifica per attendere che davvero si chiuda per poi operare sulle liste 
        f2.Dispose()
        f2 = Nothing
        myProcess2 = Nothing


        Me.Cursor = Cursors.WaitCursor

        ' The global list is emptied and refilled from the database of the current project. It is
        ' then replaced with getListaOpache, which holds the wait cursor during the reload.
        leOpache.Clear()
        opacheRetrieveFromDB(nomeDB, ProgettoCorrente)
        leOpache = getListaOpache()
        Me.Cursor = Cursors.Arrow

    End Sub


End Class

' Builds the spending-cap evaluations (ValutazioneMassimaliSpesa) for the architectural-barrier
' bonus and for the common-parts ecobonus, with a medium-quality variant that can add barrier
' costs on top. Each Valuta function creates a ValutazioneMassimaliSpesa for ClGlobal.edificio and
' the scenario's ValutazioneDetrazioni, flags zero-cost interventions as a warning, and files each
' cost under a MassimaleIntervento category through AddCostoIntervento. Each then sets the
' category compensations and ends by calling Calcola with the matching bonus type. Post-operam
' versions read costs from scenario.Sostituzioni, while AnteOperam versions read the global
' prog.InterventiProgetto and hand over to their MiTE counterparts when prog.CostiMiTE is set. The
' two CalcolaMassimali subs adjust an existing result by reference.
Imports TERMOLOG.Archivi.ClGlobal
Imports TERMOLOG.Archivi.BonusFiscali.clSingoloBonus
Imports TERMOLOG.Archivi.Compensi
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.Certificazione
Imports TERMOLOG.Strumenti

Namespace Certificazione
Partial Public Module helperValutazioneMassimali


    ''' <summary>
    ''' Post-operam evaluation for BONUS_BARRIERE. It first scans the substitutions only to decide
    ''' on a warning, then adds the barrier cost from the detrazioni input plus, up to the date
    ''' cutoff, the cost of each window substitution. Because of On Error Resume Next, a failing
    ''' statement is skipped and the function still returns whatever MassimaliSpesa holds at that
    ''' point.
    ''' </summary>
    Public Function ValutaMassimali_ECOBONUS_BARRIERE(ByVal scenario As Scenario, ByVal sostituzioniApplicate As Boolean, ByVal infoCompensi As ClassInfoPerc, ByVal collezionezone As Edificio.clCollezione_ZoneRiscaldate) As ValutazioneMassimaliSpesa

        'GESTIONE ERRORE
        On Error Resume Next

        ' The result object is bound to the global building and to this scenario's detrazioni, and
        ' all later costs are added into its MassimaliEdificio.
        Dim MassimaliSpesa As New ValutazioneMassimaliSpesa(ClGlobal.edificio, scenario.ValutazioneDetrazioni)

        ''      inserimento costi interventi
        '--------------------------------------------------------------------------------------------------------------------
        Dim dataLimiteInterventi As Date = #12/30/2023#

        'ECOBONUS_BARRIERE
        Dim InterventoSenzaCosto = False
        ' This pass only sets InterventoSenzaCosto; it adds no cost. A substitution counts as
        ' costless when CostoOutput is 0 and its MiTE category is not marked as not foreseen.
        For Each sost In scenario.Sostituzioni
            Select Case sost.Tipo
                Case Sostituzione.E_TIPO_SOSTITUZIONES.E_ELIMINAZIONE_BARRIERE
                    ' A zero-cost barrier removal whose MiTE category is flagged
                    ' CategoriaMiTE_NonPrevista is not reported, since that category has no
                    ' reference cost to expect.
                    If sost.CostoOutput = 0 Then
                        If sost.CostoIntervento.CategoriaMiTE_NonPrevista = False Then
                            InterventoSenzaCosto = True
                        End If
                    End If
                Case Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA
                    'dal 31/12/2023 i serramenti addetti alle barriere architettoniche non sono previsti
                    If prog.DataDIA <= dataLimiteInterventi Then
                        ' IIf evaluates both IdDopo and IdPrima and returns the one that matches
                        ' whether substitutions are already applied. Any non-zero id converts to
                        ' True in the If below, so a zero id skips the structure.
                        Dim tempID As Integer = IIf(sostituzioniApplicate, sost.IdDopo, sost.IdPrima)
                        ' Only window structures are checked here, and no area check is made. This
                        ' differs from the cost loop further down, which also requires Area > 0.
                        If tempID Then
                            Select Case sost.TipoStruttura
                                Case Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA
                                    If sost.CostoOutput = 0 Then
                                        If sost.CostoIntervento.CategoriaMiTE_NonPrevista = False Then
                                            InterventoSenzaCosto = True
                                        End If
                                    End If
                            End Select
                        End If
                    End If

            End Select
        Next
        ' The warning is written only when prog.CostiMiTE is on. Without MiTE costs, a zero-cost
        ' intervention leaves Warning untouched.
        If InterventoSenzaCosto Then
            If prog.CostiMiTE Then MassimaliSpesa.Warning = Warning_InterventoSenzaCosto
        End If

        'barriere architettoniche
        With MassimaliSpesa.MassimaliEdificio
            ' The first three arguments after the category are cost, IVA and other costs. The last
            ' two are 0 here because the compensation is assigned separately just below. A zero or
            ' negative CostoEliminazioneBarriere adds nothing.
            If scenario.ValutazioneDetrazioni.DatiInput.CostoEliminazioneBarriere > 0 Then .AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Barriere, scenario.ValutazioneDetrazioni.DatiInput.CostoEliminazioneBarriere, scenario.ValutazioneDetrazioni.DatiInput.CostiPerEliminazioneBarriere.IVA, scenario.ValutazioneDetrazioni.DatiInput.CostiPerEliminazioneBarriere.AltriCosti, 0, 0)
        End With

        ' The Barriere compensation is assigned with "=", replacing any value, and only then
        ' topped up with the window compensation when the date allows it. This order matters:
        ' swapping the two steps would lose the window part.
        With MassimaliSpesa.MassimaliEdificio
            'compensi
            .Interventi(MassimaleIntervento.TipoInterventoMassimale.Barriere).Compenso = infoCompensi.OpereEdilizie.BarriereArchitettoniche.Compenso

            'dal 31/12/2023 i serramenti addetti alle barriere architettoniche non sono previsti
            If prog.DataDIA <= dataLimiteInterventi Then
                ' Each substitution's database costs are read before the type check, including
                ' substitutions that are not windows and never use them.
                For Each sost As Sostituzione In scenario.Sostituzioni
                    Dim CostoDB As Single = sost.CostoIntervento.Costo()
                    Dim CostoAltriDB As Single = sost.CostoIntervento.CostoAltri()
                    Dim CostoIVADB As Single = sost.CostoIntervento.IVA()

                    Select Case sost.Tipo
                        Case Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA
                            Dim tempID As Integer = IIf(sostituzioniApplicate, sost.IdDopo, sost.IdPrima)
                            If tempID Then
                                Select Case sost.TipoStruttura
                                    Case Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA
                                        ' Windows with zero or negative area are skipped, so they
                                        ' add no cost to Barriere even when their database cost is
                                        ' not zero.
                                        If sost.Area > 0 Then
                                            .AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Barriere, CostoDB, CostoIVADB, CostoAltriDB, 0, 0)
                                        End If
                                End Select
                            End If

                    End Select

                Next

                ' The window compensation is added only inside the date-cutoff branch, matching
                ' the window costs added in the loop above.
                .Interventi(MassimaleIntervento.TipoInterventoMassimale.Barriere).Compenso += infoCompensi.OpereEdilizie.Serramenti.Compenso
            End If

        End With


        ' Calcola runs last, on the fully filled categories, with the BONUS_BARRIERE bonus type.
        MassimaliSpesa.Calcola(BonusFiscali.clSingoloBonus.E_TIPO_BONUS.BONUS_BARRIERE, scenario.ValutazioneDetrazioni, infoCompensi)

        'restituisce il valore
        Return MassimaliSpesa

    End Function

    ''' <summary>
    ''' Ante-operam evaluation for BONUS_BARRIERE, driven by the project's declared interventions
    ''' instead of by substitutions. When MiTE costs are enabled, the whole job is handed to the
    ''' MiTE variant, which prices windows one by one.
    ''' </summary>
    Public Function ValutaMassimaliAnteOperam_ECOBONUS_BARRIERE(ByVal scenario As Scenario, ByVal InfoInterventiAnteOperam As clInterventiAnteOperam, ByVal infoCompensi As ClassInfoPerc) As ValutazioneMassimaliSpesa

        'GESTIONE ERRORE
        On Error Resume Next

        ' The Return ends the function here, so none of the project-level steps below run in MiTE
        ' mode.
        If prog.CostiMiTE Then Return ValutaMassimaliAnteOperamMiTE_ECOBONUS_BARRIERE(scenario, InfoInterventiAnteOperam, infoCompensi)

        Dim MassimaliSpesa As New ValutazioneMassimaliSpesa(ClGlobal.edificio, scenario.ValutazioneDetrazioni)

        ''      inserimento costi interventi
        '--------------------------------------------------------------------------------------------------------------------
        Dim dataLimiteInterventi As Date = #12/30/2023#

        'ECOBONUS_BARRIERE
        Dim InterventoSenzaCosto = Not prog.InterventiProgetto.HaIntervento()
        ' ProgettoSenzaCosto records that a declared intervention has zero cost.
        ' InterventiSenzaCosto collects the labels shown in the warning list.
        Dim ProgettoSenzaCosto = False
        Dim InterventiSenzaCosto As New List(Of String)
        'Barriere architettoniche
        If prog.InterventiProgetto.BarriereArchitettoniche Then
            ' A declared barrier intervention with zero cost is still added to the cap below, at
            ' cost 0, and is only reported in the warning.
            If prog.InterventiProgetto.BarriereArchitettoniche_Costo = 0 Then
                ProgettoSenzaCosto = True
                InterventiSenzaCosto.Add("Barriere architettoniche")
            End If
            With MassimaliSpesa.MassimaliEdificio
                ' Unlike the post-operam path, the compensation goes in as the last
                ' AddCostoIntervento argument, and other costs are passed as 0.
                .AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Barriere, prog.InterventiProgetto.BarriereArchitettoniche_Costo, prog.InterventiProgetto.BarriereArchitettoniche_IVA, 0, 0, infoCompensi.OpereEdilizie.BarriereArchitettoniche.Compenso)
            End With
        End If

        'serramenti addetti alle barriere architettoniche
        'dal 31/12/2023 i serramenti addetti alle barriere architettoniche non sono previsti
        If prog.DataDIA <= dataLimiteInterventi Then
            'il costo lo prendo da prog.InterventiProgetto.Serramenti_Costo
            If prog.InterventiProgetto.Serramenti Then
                'serramenti presenti
                If prog.InterventiProgetto.Serramenti_Costo = 0 Then
                    ' Windows use the single project-level Serramenti_Costo and Serramenti_IVA as
                    ' one Barriere entry, not a per-window breakdown.
                    ProgettoSenzaCosto = True
                    InterventiSenzaCosto.Add("Sostituzione serramenti")
                End If
                With MassimaliSpesa.MassimaliEdificio
                    ' The window entry shares the Barriere category with the barrier entry, so
                    ' both costs and both compensations build up in the same intervention.
                    .AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Barriere, prog.InterventiProgetto.Serramenti_Costo, prog.InterventiProgetto.Serramenti_IVA, 0, 0, infoCompensi.OpereEdilizie.Serramenti.Compenso)
                End With
            End If
        End If

        ' The no-intervention warning takes priority. A project with no interventions never gets
        ' the zero-cost list, even when ProgettoSenzaCosto is True.
        If InterventoSenzaCosto Then
            MassimaliSpesa.Warning = Warning_ProgettoSenzaInterventi
        Else
            If ProgettoSenzaCosto Then
                ' The first placeholder tells the user where to enter costs. The second is the
                ' list, with each label on a new line after ElencoPuntato. For example, two labels
                ' become CRLF + " " + ElencoPuntato + " Barriere architettoniche" + CRLF + " " +
                ' ElencoPuntato + " Sostituzione serramenti".
                MassimaliSpesa.Warning = String.Format(Warning_ProgettoSenzaCosto, "nel menu Relazione nella sezione «Dettagli e costi degli interventi»", vbCrLf & " " & ControlliStringhe.ElencoPuntato & " " & String.Join(vbCrLf & " " & ControlliStringhe.ElencoPuntato & " ", InterventiSenzaCosto))
            End If
        End If


        ' The warning is set before Calcola and the result is returned whatever the warning says.
        ' Callers must check Warning themselves.
        MassimaliSpesa.Calcola(BonusFiscali.clSingoloBonus.E_TIPO_BONUS.BONUS_BARRIERE, scenario.ValutazioneDetrazioni, infoCompensi)

        'restituisce il valore
        Return MassimaliSpesa

    End Function

    ''' <summary>
    ''' MiTE ante-operam evaluation for BONUS_BARRIERE. Barrier costs still come from the project,
    ''' but windows are priced one by one from InfoInterventiAnteOperam.Serramenti. The window
    ''' compensation is shared out in proportion to each window's surface.
    ''' </summary>
    Public Function ValutaMassimaliAnteOperamMiTE_ECOBONUS_BARRIERE(ByVal scenario As Scenario, ByVal InfoInterventiAnteOperam As clInterventiAnteOperam, ByVal infoCompensi As ClassInfoPerc) As ValutazioneMassimaliSpesa

        'GESTIONE ERRORE
        On Error Resume Next

        ' The same global building and detrazioni are used as in the other evaluations, so results
        ' from the different paths can be compared.
        Dim MassimaliSpesa As New ValutazioneMassimaliSpesa(ClGlobal.edificio, scenario.ValutazioneDetrazioni)

        ' Windows count toward the barrier bonus only when prog.DataDIA is on or before this
        ' cutoff, because the comparison below is <=.
        Dim dataLimiteInterventi As Date = #12/30/2023#

        ' compensoSerramento holds the total window surface here, not a compensation. It is the
        ' divisor that turns the window compensation into an amount per unit of surface.
        Dim compensoSerramento As Single = InfoInterventiAnteOperam.SupSerramenti
        Dim compensoEquivalentePerFinestra As Single
        ' For example, a window compensation of 1000 over a SupSerramenti of 20 gives 50 per unit.
        ' A surface of 0 or less leaves the per-unit value at 0 and avoids dividing by zero, so
        ' every window then gets no compensation.
        If compensoSerramento > 0 Then compensoEquivalentePerFinestra = infoCompensi.OpereEdilizie.Serramenti.Compenso / compensoSerramento

        ''      inserimento costi interventi
        '--------------------------------------------------------------------------------------------------------------------

        'ECOBONUS_BARRIERE
        Dim InterventoSenzaCosto = Not prog.InterventiProgetto.HaIntervento()
        ' Two separate flags are kept because each one points the user to a different menu for
        ' entering the missing costs.
        Dim ProgettoSenzaCosto = False
        Dim StrutturaSenzaCosto = False
        ' Holds the labels of the costless interventions, which are joined into the bulleted
        ' warning text.
        Dim InterventiSenzaCosto As New List(Of String)

        ' Every cost in this block goes to the Barriere category of MassimaliEdificio.
        With MassimaliSpesa.MassimaliEdificio
            'Barriere architettoniche
            If prog.InterventiProgetto.BarriereArchitettoniche Then
                If prog.InterventiProgetto.BarriereArchitettoniche_Costo = 0 Then
                    ProgettoSenzaCosto = True
                    InterventiSenzaCosto.Add("Barriere architettoniche")
                End If
                ' As in the non-MiTE path, a zero barrier cost is still added. Only the warning
                ' reflects that it is missing.
                .AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Barriere, prog.InterventiProgetto.BarriereArchitettoniche_Costo, prog.InterventiProgetto.BarriereArchitettoniche_IVA, 0, 0, infoCompensi.OpereEdilizie.BarriereArchitettoniche.Compenso)
            End If

            'serramenti addetti alle barriere architettoniche
            'dal 31/12/2023 i serramenti addetti alle barriere architettoniche non sono previsti
            If prog.DataDIA <= dataLimiteInterventi Then
                'serramenti presenti
                If prog.InterventiProgetto.Serramenti Then
                    ' An empty window list skips both the cost check and the additions, so no
                    ' window warning is raised for it.
                    If InfoInterventiAnteOperam.Serramenti.Count > 0 Then
                        Dim costoFinestre As Single
                        ' The check uses the sum of all windows' MiTE and non-MiTE costs. A single
                        ' priced window is enough to suppress the window warning for the others.
                        For Each serramento In InfoInterventiAnteOperam.Serramenti
                            costoFinestre += serramento.CostoMiTE + serramento.CostoNonMiTE
                        Next
                        If costoFinestre = 0 Then
                            StrutturaSenzaCosto = True
                            InterventiSenzaCosto.Add("Sostituzione serramenti")
                        End If
                        ' This second pass adds costs per window. The first pass only decided
                        ' whether the warning is needed.
                        For Each finestra In InfoInterventiAnteOperam.Serramenti
                            ' The surface is looked up from the window id, the FINESTRA structure
                            ' type and the heated zones of the ante-operam data. Windows whose
                            ' surface is 0 or less add nothing.
                            Dim superficie As Single = dammiSuperficie(finestra.Id, clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA, InfoInterventiAnteOperam.ZR, String.Empty)
                            If superficie > 0 Then
                                ' Only windows that are the object of the intervention or have
                                ' siTrasm set are added. IVA is reduced to the MiTE cost's share
                                ' of MiTE plus shading cost, e.g. IVA 220 with CostoMiTE 800 and
                                ' CostoSchermaturaMiTE 200 gives 220*800/1000 = 176. When that sum
                                ' is zero, the full IVA is used. Compensation is the per-unit
                                ' value times the surface, e.g. 50 * 2.5 = 125.
                                If finestra.StrutturaOggettoIntervento OrElse finestra.siTrasm Then .AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Barriere, finestra.CostoMiTE + finestra.CostoNonMiTE, If(finestra.CostoMiTE + finestra.CostoSchermaturaMiTE <> 0, finestra.IVA * finestra.CostoMiTE / (finestra.CostoMiTE + finestra.CostoSchermaturaMiTE), finestra.IVA), 0, 0, compensoEquivalentePerFinestra * superficie)
                            End If
                        Next
                    End If
                End If
            End If
        End With

        ' The no-intervention warning again overrides the zero-cost warning.
        If InterventoSenzaCosto Then
            MassimaliSpesa.Warning = Warning_ProgettoSenzaInterventi
        Else
            ' The message is built only when at least one flag is set, so notaMisura always gets a
            ' value before it is used in String.Format.
            If ProgettoSenzaCosto OrElse StrutturaSenzaCosto Then
                Dim messaggioBase As String = Warning_ProgettoSenzaCosto
                Dim notaMisura As String
                If ProgettoSenzaCosto Then notaMisura = "nel menu Relazione nella sezione «Dettagli e costi degli interventi»"
                ' When both flags are True, this later assignment wins, and the message points
                ' only to the Strutture menu while still listing both labels.
                If StrutturaSenzaCosto Then notaMisura = "nel menu Strutture nella sezione «Computo»"
                MassimaliSpesa.Warning = String.Format(messaggioBase, notaMisura, vbCrLf & " " & ControlliStringhe.ElencoPuntato & " " & String.Join(vbCrLf & " " & ControlliStringhe.ElencoPuntato & " ", InterventiSenzaCosto))
            End If
        End If

        ' Bonus type and detrazioni are passed on unchanged, and Calcola produces the final caps
        ' from the Barriere entries filled above.
        MassimaliSpesa.Calcola(BonusFiscali.clSingoloBonus.E_TIPO_BONUS.BONUS_BARRIERE, scenario.ValutazioneDetrazioni, infoCompensi)

        'restituisce il valore
        Return MassimaliSpesa

    End Function

    ''' <summary>
    ''' Post-processing for BONUS_BARRIERE: it sets the Barriere spending limit from the detrazioni
    ''' input and marks the intervention as present only if it has a positive total cost.
    ''' MassimaliSpesa is passed ByRef and changed in place.
    ''' </summary>
    Public Sub CalcolaMassimali_ECOBONUS_BARRIERE(ByRef MassimaliSpesa As ValutazioneMassimaliSpesa, ByVal detrazioni As ValutazioneDetrazioni)

        'GESTIONE ERRORE
        On Error Resume Next

        With MassimaliSpesa.MassimaliEdificio.Interventi(MassimaleIntervento.TipoInterventoMassimale.Barriere)
            ' The limit depends only on detrazioni.DatiInput, through the shared
            ' LimiteSpesaBonusBarriere, not on the costs added earlier.
            .SpesaMassima = ValutazioneDetrazioni.LimiteSpesaBonusBarriere(detrazioni.DatiInput)
            ' A Barriere intervention whose total cost is zero or negative is marked not present.
            .Presente = (.CostoComplessivo > 0)
        End With

    End Sub

    ''' <summary>
    ''' Medium-quality variant of the common-parts ecobonus. It starts from the plain SOPRA_25
    ''' build, then, for projects before the new brackets date, adds barrier removal costs,
    ''' compensation and a possible warning. It finishes with Calcola using its own bonus type.
    ''' </summary>
    Public Function ValutaMassimali_ECOBONUS_PARTICOMUNI_SOPRA_25_QUALITA_MEDIA(ByVal scenario As Scenario, ByVal sostituzioniApplicate As Boolean, ByVal infoCompensi As ClassInfoPerc, ByVal collezionezone As Edificio.clCollezione_ZoneRiscaldate) As ValutazioneMassimaliSpesa

        'GESTIONE ERRORE
        On Error Resume Next

        ' The object comes from the private builder, which has not yet run Calcola. That leaves
        ' room to add barrier costs before the final computation.
        Dim MassimaliSpesa As ValutazioneMassimaliSpesa

        ' Barrier costs are added only when prog.DataDIA is strictly earlier than this date,
        ' because the comparison below is <.
        Dim dataNuoviScaglioni As Date = #1/1/2023#

        ' The builder has already filled Strutture, Serramenti and Schermature, and it may already
        ' have set a warning.
        MassimaliSpesa = CalcolaMassimali_ECOBONUS_PARTICOMUNI_SOPRA_25(scenario, sostituzioniApplicate, infoCompensi, collezionezone)

        If prog.DataDIA < dataNuoviScaglioni Then
            ' A warning from the builder is kept. The barrier check only fills Warning when it is
            ' still null or empty.
            If String.IsNullOrEmpty(MassimaliSpesa.Warning) Then
                'ECOBONUS_BARRIERE
                Dim InterventoSenzaCosto = False
                ' Only E_ELIMINAZIONE_BARRIERE substitutions are checked here. Windows play no
                ' part in the barrier warning of this variant.
                For Each sost In scenario.Sostituzioni
                    Select Case sost.Tipo
                        Case Sostituzione.E_TIPO_SOSTITUZIONES.E_ELIMINAZIONE_BARRIERE
                            If sost.CostoOutput = 0 Then
                                If sost.CostoIntervento.CategoriaMiTE_NonPrevista = False Then
                                    InterventoSenzaCosto = True
                                End If
                            End If
                    End Select
                Next
                ' As elsewhere, the zero-cost warning applies only with MiTE costs enabled.
                If InterventoSenzaCosto Then
                    If prog.CostiMiTE Then MassimaliSpesa.Warning = Warning_InterventoSenzaCosto
                End If
            End If

            ' Barrier costs are added after the builder's categories, so they sit in Barriere
            ' separately from the Schermature entries made by the builder.
            With MassimaliSpesa.MassimaliEdificio
                'barriere architettoniche
                If scenario.ValutazioneDetrazioni.DatiInput.CostoEliminazioneBarriere > 0 Then .AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Barriere, scenario.ValutazioneDetrazioni.DatiInput.CostoEliminazioneBarriere, scenario.ValutazioneDetrazioni.DatiInput.CostiPerEliminazioneBarriere.IVA, scenario.ValutazioneDetrazioni.DatiInput.CostiPerEliminazioneBarriere.AltriCosti, 0, 0)

                ' The barrier compensation is set with "=" and only for pre-cutoff projects. Later
                ' projects keep whatever Barriere compensation the builder left.
                .Interventi(MassimaleIntervento.TipoInterventoMassimale.Barriere).Compenso = infoCompensi.OpereEdilizie.BarriereArchitettoniche.Compenso

            End With
        End If

        ' Calcola receives the QUALITA_MEDIA bonus type instead of the plain SOPRA_25 one.
        MassimaliSpesa.Calcola(BonusFiscali.clSingoloBonus.E_TIPO_BONUS.ECOBONUS_PARTICOMUNI_SOPRA_25_QUALITA_MEDIA, scenario.ValutazioneDetrazioni, infoCompensi)

        Return MassimaliSpesa

    End Function

    ''' <summary>
    ''' Ante-operam form of the medium-quality variant. Non-MiTE projects start from the ante-operam
    ''' SOPRA_25 build and add the project's barrier cost when the project is before the brackets
    ''' date and declares barrier works.
    ''' </summary>
    Public Function ValutaMassimaliAnteOperam_ECOBONUS_PARTICOMUNI_SOPRA_25_QUALITA_MEDIA(ByVal scenario As Scenario, ByVal InfoInterventiAnteOperam As clInterventiAnteOperam, ByVal infoCompensi As ClassInfoPerc) As ValutazioneMassimaliSpesa

        'GESTIONE ERRORE
        On Error Resume Next

        ' In MiTE mode the MiTE function does the whole evaluation and this one returns its result
        ' directly.
        If prog.CostiMiTE Then Return ValutaMassimaliAnteOperamMiTE_ECOBONUS_PARTICOMUNI_SOPRA_25_QUALITA_MEDIA(scenario, InfoInterventiAnteOperam, infoCompensi)

        Dim MassimaliSpesa As ValutazioneMassimaliSpesa

        Dim dataNuoviScaglioni As Date = #1/1/2023#

        MassimaliSpesa = CalcolaMassimaliAnteOperam_ECOBONUS_PARTICOMUNI_SOPRA_25(scenario, InfoInterventiAnteOperam, infoCompensi)

        ' Both the date and the declared barrier intervention are required. Otherwise the result
        ' is only the SOPRA_25 build, computed with the QUALITA_MEDIA type.
        If prog.DataDIA < dataNuoviScaglioni AndAlso prog.InterventiProgetto.BarriereArchitettoniche Then
            If String.IsNullOrEmpty(MassimaliSpesa.Warning) Then
                'barriere architettoniche
                If prog.InterventiProgetto.BarriereArchitettoniche_Costo = 0 Then
                    ' The list has a single fixed label, so no join over a collection is needed.
                    MassimaliSpesa.Warning = String.Format(Warning_ProgettoSenzaCosto, "nel menu Relazione nella sezione «Dettagli e costi degli interventi»", vbCrLf & " " & ControlliStringhe.ElencoPuntato & " Barriere architettoniche")
                End If
            End If

            ' The barrier cost is added even when it is zero, in which case only the warning above
            ' signals the missing cost.
            With MassimaliSpesa.MassimaliEdificio
                'barriere architettoniche
                .AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Barriere, prog.InterventiProgetto.BarriereArchitettoniche_Costo, prog.InterventiProgetto.BarriereArchitettoniche_IVA, 0, 0, infoCompensi.OpereEdilizie.BarriereArchitettoniche.Compenso)
            End With

        End If

        ' Calcola is applied once, after any barrier addition, so the barrier cost is part of the
        ' caps it computes.
        MassimaliSpesa.Calcola(BonusFiscali.clSingoloBonus.E_TIPO_BONUS.ECOBONUS_PARTICOMUNI_SOPRA_25_QUALITA_MEDIA, scenario.ValutazioneDetrazioni, infoCompensi)

        Return MassimaliSpesa

    End Function

    ''' <summary>
    ''' MiTE ante-operam form of the medium-quality variant. It is the same as the non-MiTE one
    ''' except that the base comes from the MiTE SOPRA_25 builder.
    ''' </summary>
    Public Function ValutaMassimaliAnteOperamMiTE_ECOBONUS_PARTICOMUNI_SOPRA_25_QUALITA_MEDIA(ByVal scenario As Scenario, ByVal InfoInterventiAnteOperam As clInterventiAnteOperam, ByVal infoCompensi As ClassInfoPerc) As ValutazioneMassimaliSpesa

        'GESTIONE ERRORE
        On Error Resume Next

        Dim MassimaliSpesa As ValutazioneMassimaliSpesa

        Dim dataNuoviScaglioni As Date = #1/1/2023#

        ' The base builder is the only difference from the non-MiTE version. The barrier steps
        ' that follow are the same.
        MassimaliSpesa = CalcolaMassimaliAnteOperamMiTE_ECOBONUS_PARTICOMUNI_SOPRA_25(scenario, InfoInterventiAnteOperam, infoCompensi)

        ' The same two conditions as the non-MiTE path control the barrier addition and the
        ' warning.
        If prog.DataDIA < dataNuoviScaglioni AndAlso prog.InterventiProgetto.BarriereArchitettoniche Then
            If String.IsNullOrEmpty(MassimaliSpesa.Warning) Then
                'barriere architettoniche
                If prog.InterventiProgetto.BarriereArchitettoniche_Costo = 0 Then
                    ' Only set when the base build left Warning empty, so the earlier warning
                    ' stays visible.
                    MassimaliSpesa.Warning = String.Format(Warning_ProgettoSenzaCosto, "nel menu Relazione nella sezione «Dettagli e costi degli interventi»", vbCrLf & " " & ControlliStringhe.ElencoPuntato & " Barriere architettoniche")
                End If
            End If

            ' The barrier cost and IVA come from the project, with compensation from the
            ' building-works barrier item.
            With MassimaliSpesa.MassimaliEdificio
                'barriere architettoniche
                .AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Barriere, prog.InterventiProgetto.BarriereArchitettoniche_Costo, prog.InterventiProgetto.BarriereArchitettoniche_IVA, 0, 0, infoCompensi.OpereEdilizie.BarriereArchitettoniche.Compenso)
            End With

        End If

        ' The final caps are computed with the QUALITA_MEDIA bonus type, just as in the non-MiTE
        ' path.
        MassimaliSpesa.Calcola(BonusFiscali.clSingoloBonus.E_TIPO_BONUS.ECOBONUS_PARTICOMUNI_SOPRA_25_QUALITA_MEDIA, scenario.ValutazioneDetrazioni, infoCompensi)

        Return MassimaliSpesa

    End Function

    ''' <summary>
    ''' Post-processing for the medium-quality variant. It first applies the plain SOPRA_25
    ''' post-processing, then folds every Barriere amount into the Totale intervention. Last, it
    ''' marks Barriere present when its total cost is positive.
    ''' </summary>
    Public Sub CalcolaMassimali_ECOBONUS_PARTICOMUNI_SOPRA_25_QUALITA_MEDIA(ByRef MassimaliSpesa As ValutazioneMassimaliSpesa)

        'GESTIONE ERRORE
        On Error Resume Next

        'cumulo i massimali
        CalcolaMassimali_ECOBONUS_PARTICOMUNI_SOPRA_25(MassimaliSpesa)

        ' Each of the five Barriere amounts is added to Totale with "+=". Running this sub twice
        ' on the same object would count the barrier amounts in the total twice.
        With MassimaliSpesa.MassimaliEdificio

            .Interventi(MassimaleIntervento.TipoInterventoMassimale.Totale).Costo += .Interventi(MassimaleIntervento.TipoInterventoMassimale.Barriere).Costo
            .Interventi(MassimaleIntervento.TipoInterventoMassimale.Totale).AltriCosti += .Interventi(MassimaleIntervento.TipoInterventoMassimale.Barriere).AltriCosti
            .Interventi(MassimaleIntervento.TipoInterventoMassimale.Totale).IVA += .Interventi(MassimaleIntervento.TipoInterventoMassimale.Barriere).IVA
            .Interventi(MassimaleIntervento.TipoInterventoMassimale.Totale).RimanenzaMiTE += .Interventi(MassimaleIntervento.TipoInterventoMassimale.Barriere).RimanenzaMiTE
            .Interventi(MassimaleIntervento.TipoInterventoMassimale.Totale).Compenso += .Interventi(MassimaleIntervento.TipoInterventoMassimale.Barriere).Compenso

        End With

        'su intervento barriere architettoniche
        With MassimaliSpesa.MassimaliEdificio.Interventi(MassimaleIntervento.TipoInterventoMassimale.Barriere)
            ' Presence is decided after the totals, from CostoComplessivo, so a barrier entry with
            ' zero total cost still adds its amounts but is flagged not present.
            .Presente = (.CostoComplessivo > 0)
        End With

    End Sub

    ''' <summary>
    ''' Plain common-parts ecobonus, post-operam: it builds the categories with the private builder
    ''' and runs Calcola with the SOPRA_25 type.
    ''' </summary>
    Public Function ValutaMassimali_ECOBONUS_PARTICOMUNI_SOPRA_25(ByVal scenario As Scenario, ByVal sostituzioniApplicate As Boolean, ByVal infoCompensi As ClassInfoPerc, ByVal collezionezone As Edificio.clCollezione_ZoneRiscaldate) As ValutazioneMassimaliSpesa

        'GESTIONE ERRORE
        On Error Resume Next

        Dim MassimaliSpesa As ValutazioneMassimaliSpesa

        ' The builder does not call Calcola, so this call is needed before the result is usable.
        MassimaliSpesa = CalcolaMassimali_ECOBONUS_PARTICOMUNI_SOPRA_25(scenario, sostituzioniApplicate, infoCompensi, collezionezone)

        MassimaliSpesa.Calcola(BonusFiscali.clSingoloBonus.E_TIPO_BONUS.ECOBONUS_PARTICOMUNI_SOPRA_25, scenario.ValutazioneDetrazioni, infoCompensi)

        Return MassimaliSpesa

    End Function

    ''' <summary>
    ''' Shared builder for the common-parts ecobonus. It checks substitutions for missing costs,
    ''' splits the window compensation between windows and mobile shading, and files each
    ''' substitution's cost under Strutture, Serramenti or Schermature. The caller must then run
    ''' Calcola.
    ''' </summary>
    Private Function CalcolaMassimali_ECOBONUS_PARTICOMUNI_SOPRA_25(ByVal scenario As Scenario, ByVal sostituzioniApplicate As Boolean, ByVal infoCompensi As ClassInfoPerc, ByVal collezionezone As Edificio.clCollezione_ZoneRiscaldate) As ValutazioneMassimaliSpesa

        'GESTIONE ERRORE
        On Error Resume Next

        Dim MassimaliSpesa As New ValutazioneMassimaliSpesa(ClGlobal.edificio, scenario.ValutazioneDetrazioni)

        ''      inserimento costi interventi
        '--------------------------------------------------------------------------------------------------------------------
        'ECOBONUS_PARTICOMUNI_SOPRA_25
        Dim InterventoSenzaCosto = False
        Dim costoTotaleFinestre As Single
        Dim costoTotalePareti As Single
        Dim compensoSerramento As Single
        Dim compensoSchermature As Single
        ' This first pass only decides whether the zero-cost warning is raised.
        For Each sost In scenario.Sostituzioni
            Select Case sost.Tipo
                Case Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA
                    ' The active id follows sostituzioniApplicate, and a zero id skips the
                    ' structure entirely.
                    Dim tempID As Integer = IIf(sostituzioniApplicate, sost.IdDopo, sost.IdPrima)
                    If tempID Then
                        Select Case sost.TipoStruttura
                            Case Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA, Sostituzione.E_TIPO_STRUTTURAS.E_PORTA
                                costoTotaleFinestre += sost.CostoOutput
                                If sost.CostoOutput = 0 Then
                                    If sost.CostoIntervento.CategoriaMiTE_NonPrevista = False Then
                                        InterventoSenzaCosto = True
                                    End If
                                End If
                            Case Sostituzione.E_TIPO_STRUTTURAS.E_PONTE, Sostituzione.E_TIPO_STRUTTURAS.E_STRU_VERSO_TERRENO, Sostituzione.E_TIPO_STRUTTURAS.E_PARETE, Sostituzione.E_TIPO_STRUTTURAS.E_COPERTURA, Sostituzione.E_TIPO_STRUTTURAS.E_PAVIMENTO, Sostituzione.E_TIPO_STRUTTURAS.E_CASSONETTO, Sostituzione.E_TIPO_STRUTTURAS.E_SOFFITTO
                                If sost.CostoOutput = 0 Then
                                    ' Zero-cost thermal bridges (E_PONTE) never raise the warning,
                                    ' while the other opaque structures do when their MiTE
                                    ' category is foreseen.
                                    If sost.CostoIntervento.CategoriaMiTE_NonPrevista = False AndAlso sost.TipoStruttura <> Sostituzione.E_TIPO_STRUTTURAS.E_PONTE Then
                                        InterventoSenzaCosto = True
                                    End If
                                End If
                        End Select
                    End If
                ' Shading and barrier removals raise the warning in the same way as the other
                ' zero-cost items.
                Case Sostituzione.E_TIPO_SOSTITUZIONES.E_SCHERMATURE, Sostituzione.E_TIPO_SOSTITUZIONES.E_ELIMINAZIONE_BARRIERE
                    costoTotalePareti += sost.CostoOutput
                    If sost.CostoOutput = 0 Then
                        If sost.CostoIntervento.CategoriaMiTE_NonPrevista = False Then
                            InterventoSenzaCosto = True
                        End If
                    End If
                Case Sostituzione.E_TIPO_SOSTITUZIONES.E_CHIUSURE
                    costoTotalePareti += sost.CostoOutput
                    If sost.CostoOutput = 0 Then
                        If sost.CostoIntervento.CategoriaMiTE_NonPrevista = False Then
                            InterventoSenzaCosto = True
                        End If
                    End If
            End Select
        Next

        ' The zero-cost warning applies only with MiTE costs enabled.
        If InterventoSenzaCosto Then
            If prog.CostiMiTE Then MassimaliSpesa.Warning = Warning_InterventoSenzaCosto
        End If

        ' se sono presenti schermature presenti e soprattutto MOBILI allora si fanno le triparizioni dei compensi 
        If prog.InterventiProgetto.Serramenti_Costo > 0 OrElse prog.InterventiProgetto.SchermatureMobili_Costo > 0 Then
            ' The window compensation is split in proportion to project costs. For example,
            ' windows 30000 and mobile shading 10000 with compensation 4000 give 3000 to windows
            ' and 1000 to shading. The If guard avoids a zero divisor. When both costs are 0, both
            ' shares stay 0.
            compensoSerramento = infoCompensi.OpereEdilizie.Serramenti.Compenso * prog.InterventiProgetto.Serramenti_Costo / (prog.InterventiProgetto.Serramenti_Costo + prog.InterventiProgetto.SchermatureMobili_Costo)
            ' Taking the shading share as the remainder makes the two shares always add up to the
            ' full window compensation.
            compensoSchermature = infoCompensi.OpereEdilizie.Serramenti.Compenso - compensoSerramento
        End If

        With MassimaliSpesa.MassimaliEdificio
            ' Compensations are set before any cost is added. Strutture takes the compensation of
            ' the CoibentazioneTrainante item.
            .Interventi(MassimaleIntervento.TipoInterventoMassimale.Strutture).Compenso = infoCompensi.OpereEdilizie.CoibentazioneTrainante.Compenso()
            .Interventi(MassimaleIntervento.TipoInterventoMassimale.Serramenti).Compenso = compensoSerramento
            .Interventi(MassimaleIntervento.TipoInterventoMassimale.Schermature).Compenso = compensoSchermature


            ' Computed once before the loop. It decides whether shading, barrier and closure
            ' substitutions count at all.
            Dim HaSostituzioneSerramenti As Boolean = scenario.HaSostituzioneDiSerramenti()
            For Each sost As Sostituzione In scenario.Sostituzioni
                Dim CostoDB As Single = sost.CostoIntervento.Costo()
                Dim CostoAltriDB As Single = sost.CostoIntervento.CostoAltri()
                Dim CostoIVADB As Single = sost.CostoIntervento.IVA()

                Select Case sost.Tipo
                    Case Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA
                        ' The same id rule as the warning pass, so both passes consider the same
                        ' structures.
                        Dim tempID As Integer = IIf(sostituzioniApplicate, sost.IdDopo, sost.IdPrima)
                        If tempID Then
                            Select Case sost.TipoStruttura
                                Case Sostituzione.E_TIPO_STRUTTURAS.E_FINESTRA
                                    .AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Serramenti, CostoDB, CostoIVADB, CostoAltriDB, 0, 0)
                                Case Sostituzione.E_TIPO_STRUTTURAS.E_PARETE, Sostituzione.E_TIPO_STRUTTURAS.E_CASSONETTO
                                    ' Walls and roller-shutter boxes are looked up as opaque
                                    ' structures. When the lookup returns Nothing, no cost is
                                    ' added.
                                    Dim str As clProprietaProgetto.STRUTTURA_STRUTTURE = RecuperaStrutturaOpaca(tempID)

                                    If str IsNot Nothing Then
                                        ' With more than one unit and Insufflaggio equal to 2,
                                        ' Continue For jumps to the next substitution, so this
                                        ' structure's cost is not added.
                                        If scenario.ValutazioneDetrazioni.DatiInput.NrUI > 1 AndAlso str.Insufflaggio = 2 Then Continue For

                                        ' The two empty cases leave out structures facing a space
                                        ' inside the zone or a heated neighbouring building. Every
                                        ' other orientation is added to Strutture.
                                        Select Case str.versoEnum
                                            Case Archivi.ClGlobal.E_VERSO.LOCALE_INTERNO_ALLA_ZONA
                                            Case Archivi.ClGlobal.E_VERSO.EDIFICIO_CONFINANTE_RISCALDATO
                                            Case Else
                                                .AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Strutture, CostoDB, CostoIVADB, CostoAltriDB, 0, 0)
                                        End Select

                                        str = Nothing
                                    End If
                                Case Sostituzione.E_TIPO_STRUTTURAS.E_PONTE
                                    ' Bridges use their own lookup and the same orientation rule,
                                    ' but without the Insufflaggio check.
                                    Dim str As clProprietaProgetto.STRUTTURA_STRUTTURE = RecuperaStrutturaPonte(tempID)

                                    If str IsNot Nothing Then
                                        Select Case str.versoEnum
                                            Case Archivi.ClGlobal.E_VERSO.LOCALE_INTERNO_ALLA_ZONA
                                            Case Archivi.ClGlobal.E_VERSO.EDIFICIO_CONFINANTE_RISCALDATO
                                            Case Else
                                                .AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Strutture, CostoDB, CostoIVADB, CostoAltriDB, 0, 0)
                                        End Select

                                        str = Nothing
                                    End If
                                ' Roofs, floors and ceilings go to Strutture with no orientation
                                ' or lookup check.
                                Case Sostituzione.E_TIPO_STRUTTURAS.E_COPERTURA, Sostituzione.E_TIPO_STRUTTURAS.E_PAVIMENTO, Sostituzione.E_TIPO_STRUTTURAS.E_SOFFITTO
                                    .AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Strutture, CostoDB, CostoIVADB, CostoAltriDB, 0, 0)

                                Case Sostituzione.E_TIPO_STRUTTURAS.E_PORTA
                                    ' Doors share the Serramenti category with windows, although
                                    ' only the window share of the compensation was set on it.
                                    .AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Serramenti, CostoDB, CostoIVADB, CostoAltriDB, 0, 0)
                                Case Sostituzione.E_TIPO_STRUTTURAS.E_STRU_VERSO_TERRENO
                                    .AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Strutture, CostoDB, CostoIVADB, CostoAltriDB, 0, 0)
                            End Select
                        End If
                    Case Sostituzione.E_TIPO_SOSTITUZIONES.E_SCHERMATURE, Sostituzione.E_TIPO_SOSTITUZIONES.E_ELIMINAZIONE_BARRIERE, Sostituzione.E_TIPO_SOSTITUZIONES.E_CHIUSURE
                        ' Without a window replacement in the scenario, these substitutions add no
                        ' cost anywhere, even though they can still raise the zero-cost warning.
                        If HaSostituzioneSerramenti Then .AddCostoIntervento(MassimaleIntervento.TipoInterventoMassimale.Schermature, CostoDB, CostoIVADB, CostoAltriDB, 0, 0)
                End Select
            Next
        End With

        Return MassimaliSpesa

    End Function

    ''' <summary>
    ''' Plain common-parts ecobonus, ante-operam. MiTE projects go to the MiTE function; the others
    ''' use the ante-operam builder and then Calcola with the SOPRA_25 type.
    ''' </summary>
    Public Function ValutaMassimaliAnteOperam_ECOBONUS_PARTICOMUNI_SOPRA_25(ByVal scenario As Scenario, ByVal InfoInterventiAnteOperam As clInterventiAnteOperam, ByVal infoCompensi As ClassInfoPerc) As ValutazioneMassimaliSpesa

        'GESTIONE ERRORE
        On Error Resume Next

        ' The early Return means the ante-operam builder below runs only for projects without MiTE
        ' costs.
        If prog.CostiMiTE Then Return ValutaMassimaliAnteOperamMiTE_ECOBONUS_PARTICOMUNI_SOPRA_25(scenario, InfoInterventiAnteOperam, infoCompensi)

        Dim MassimaliSpesa As ValutazioneMassimaliSpesa

        MassimaliSpesa = CalcolaMassimaliAnteOperam_ECOBONUS_PARTICOMUNI_SOPRA_25(scenario, InfoInterventiAnteOperam, infoCompensi)

        ' As in the post-operam path, Calcola runs once, after the builder has filled all
        ' categories.
        MassimaliSpesa.Calcola(BonusFiscali.clSingoloBonus.E_TIPO_BONUS.ECOBONUS_PARTICOMUNI_SOPRA_25, scenario.ValutazioneDetrazioni, infoCompensi)

        Return MassimaliSpesa

    End Function

End Module
End Namespace

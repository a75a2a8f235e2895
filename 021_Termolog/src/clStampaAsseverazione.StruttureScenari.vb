' Holds private record structures and helpers for the asseverazione printout: shading replacements
' become Italian labels, replacements are linked to their scenarios, replaceable areas are summed
' and energy savings are accumulated. The scenario helpers read the class's pScenari collection.
' When the user's scenario is COLLETTIVO or REN1, they look at the other scenarios that are
' neither COLLETTIVO nor REN1 and contain a replacement with the same GUID. Otherwise they use the
' selected scenario itself. The ByRef lists passed in build up across calls, and scenFatti stops a
' scenario from being counted twice.
Imports System.Web
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi
Imports Syncfusion.DocIO.DLS
Imports TERMOLOG.Archivi.Certificazione
Partial Public Class clStampaAsseverazione

#Region "campi"


#End Region

#Region "strutture"

    ''' <summary>
    ''' Generator data with every field held as a String, so values arrive already formatted for the
    ''' document.
    ''' </summary>
    Private Structure structGeneratori
        Public nome As String
        Public costo As String
        Public potenza As String
        Public servizio As String
        Public eta100 As String
        Public etas As String
        Public copgue As String
        Public eer As String
        Public potenzaEl As String
        Public GUID As String
    End Structure

    ''' <summary>
    ''' Pairs a fossil-fuel gas generator with a heat pump, the two halves of a hybrid system.
    ''' </summary>
    Private Structure structIbrido
        Public genCOND As clGeneratore_Gas_CombustibileFossile
        Public genPDC As clPompaDiCalore
    End Structure

    Private Structure structPDCSA
        Public tipoSost As String
        Public pnSost As Double
        Public pnPDC As Double
        Public COP As Double
        Public CapacitàAcc As Single
    End Structure

    ''' <summary>
    ''' Bundles a Sostituzione with its area and the text descriptors printed alongside it.
    ''' </summary>
    Private Structure structSostituzione
        Public sost As Sostituzione
        Public superficie As Double
        Public Sfasamento_Y12_Modulo As String
        Public DisperdeVerso As String
        Public posizioneIsolante As String
        Public tipo As clProprietaProgetto.E_TIPO_STRUTTURA
    End Structure

#End Region

#Region "metodi privati"

    ''' <summary>
    ''' Writes its results through the ByRef parameters, and an enum value not listed in a Select
    ''' leaves that output with the caller's value. For example, a Tenda with a PosizioneTenda other
    ''' than interna or esterna leaves posizioneSchermatura unchanged.
    ''' </summary>
    Private Sub settaSchermature(ByRef tiposchermatura As String, ByRef posizioneSchermatura As String, sostituzione As Archivi.Certificazione.SostituzioneSchermatura)
        Select Case sostituzione.TipoSchermatura

            Case Archivi.Certificazione.SostituzioneSchermatura.E_TIP_SCHERMATURA.E_ST_TENDA
                tiposchermatura = "Tenda"
            Case Archivi.Certificazione.SostituzioneSchermatura.E_TIP_SCHERMATURA.E_ST_TENDA_AVVOLGIBILE
                tiposchermatura = "Tenda avvolgibile"
            Case Archivi.Certificazione.SostituzioneSchermatura.E_TIP_SCHERMATURA.E_ST_TENDA_VENEZIANA
                tiposchermatura = "Tenda veneziana"
            Case Archivi.Certificazione.SostituzioneSchermatura.E_TIP_SCHERMATURA.E_ST_PERSIANE
                tiposchermatura = "Persiane"
            Case Archivi.Certificazione.SostituzioneSchermatura.E_TIP_SCHERMATURA.E_ST_FRANGISOLE_A_LAMELLE_ORIZZONTALI_O_VERTICALI
                tiposchermatura = "Frangisole a lamelle orizzontali o verticali"
            Case Archivi.Certificazione.SostituzioneSchermatura.E_TIP_SCHERMATURA.E_ST_TAPPARELE
                tiposchermatura = "Tapparelle"
        End Select

        ' A Tenda reads its own two-value position enum, PosizioneTenda, while every other type
        ' reads PosizioneSchermatura.
        If sostituzione.TipoSchermatura = Archivi.Certificazione.SostituzioneSchermatura.E_TIP_SCHERMATURA.E_ST_TENDA Then
            Select Case sostituzione.PosizioneTenda
                Case Archivi.Certificazione.SostituzioneSchermatura.E_POS_SCHERMATURE_TENDA.E_ST_TENDA_INTERNA
                    posizioneSchermatura = "Interna"
                Case Archivi.Certificazione.SostituzioneSchermatura.E_POS_SCHERMATURE_TENDA.E_ST_TENDA_ESTERNA
                    posizioneSchermatura = "Esterna"
            End Select
        Else
            ' specifico la posizione 
            Select Case sostituzione.PosizioneSchermatura
                Case Archivi.Certificazione.SostituzioneSchermatura.E_POS_SCHERMATURE.E_ST_SCHERMATURA_ESTERNA
                    posizioneSchermatura = "Schermatura esterna"
                Case Archivi.Certificazione.SostituzioneSchermatura.E_POS_SCHERMATURE.E_ST_SCHERMATURA_INTERNA
                    posizioneSchermatura = "Schermatura interna"
                Case Archivi.Certificazione.SostituzioneSchermatura.E_POS_SCHERMATURE.E_ST_SCHERMATURA_INTEGRATA_CON_INTERCAPEDINE_NON_VENTILATA
                    posizioneSchermatura = "Schermatura integrata con intercapedine non ventilata"
                Case Archivi.Certificazione.SostituzioneSchermatura.E_POS_SCHERMATURE.E_ST_SCHERMATURA_INTEGRATA_CON_INTERCAPEDINE_VENTILATA_E_PRESA_DARIA_DALLESTERNO
                    posizioneSchermatura = "Schermatura integrata con intercapedine ventilata e presa d'aria dall'esterno"
                Case Archivi.Certificazione.SostituzioneSchermatura.E_POS_SCHERMATURE.E_ST_SCHERMATURA_INTEGRATA_CON_INTERCAPEDINE_VENTILATA_E_PRESA_DARIA_DALLINTERNO
                    posizioneSchermatura = "Schermatura integrata con intercapedine ventilata e presa d'aria dall'interno"
            End Select
        End If

    End Sub

    ''' <summary>
    ''' Maps an index from 0 to 6 to a localized resource label, where 6 means no shading, and
    ''' returns String.Empty for any other index.
    ''' </summary>
    Private Function SchermaturaDaIndiceAStringa(ByVal i As Integer) As String
        Select Case i
            Case 0
                Return My.Resources.serr_Tenda
            Case 1
                Return My.Resources.serr_Tenda_avvolgibile
            Case 2
                Return My.Resources.serr_Tenda_veneziana
            Case 3
                Return My.Resources.serr_Persiane
            Case 4
                Return My.Resources.serr_Frangisole_a_lamelle_orizzontali_o_verticali
            Case 5
                Return My.Resources.serr_Tapparelle
            Case 6
                Return My.Resources.serr_Nessuna_schermatura
        End Select
        Return String.Empty
    End Function

    ''' <summary>
    ''' dato lo scenario selezionato e la sostituzione trova lo scenario corretto associato (gli interventi sull'involucro devono essere associati a ad uno scenario di tipo Involucro)
    ''' </summary>
    ''' <param name="pScenarioSelezionatoDallUtente"></param>
    ''' <param name="sostituzione"></param>
    ''' <param name="scenariFiltr"></param>

    Private Sub dammiScenari(pScenarioSelezionatoDallUtente As Scenario, sostituzione As Sostituzione, ByRef scenariFiltr As List(Of Scenario))

        ' scenariFiltr is ByRef, so a caller passing Nothing gets back the new list created here.
        If IsNothing(scenariFiltr) Then
            scenariFiltr = New List(Of Scenario)
        End If

        ' COLLETTIVO and REN1 scenarios are containers, so the replacement is linked to the
        ' individual scenarios that actually contain it.
        If pScenarioSelezionatoDallUtente.TipoDiIntervento = Scenario.E_TIPO_REN.COLLETTIVO OrElse pScenarioSelezionatoDallUtente.TipoDiIntervento = Scenario.E_TIPO_REN.REN1 Then

            For Each rc In pScenari


                ' Excludes the selected scenario itself and any other COLLETTIVO or REN1 scenario,
                ' so only individual scenarios are collected.
                If rc.GUID <> pScenarioSelezionatoDallUtente.GUID AndAlso rc.TipoDiIntervento <> Scenario.E_TIPO_REN.COLLETTIVO Then
                    If rc.TipoDiIntervento <> Scenario.E_TIPO_REN.REN1 Then
                        For Each s In rc.Sostituzioni
                            ' The Contains check keeps the list free of duplicates even when a
                            ' scenario holds several replacements with this GUID or the method is
                            ' called again with the same list.
                            If sostituzione.GUID = s.GUID AndAlso Not scenariFiltr.Contains(rc) Then
                                scenariFiltr.Add(rc)
                            End If
                        Next

                    End If

                End If

            Next

        Else

            ' For any other type of intervention, the selected scenario is the only association.
            If Not scenariFiltr.Contains(pScenarioSelezionatoDallUtente) Then scenariFiltr.Add(pScenarioSelezionatoDallUtente)
        End If

    End Sub

    ''' <summary>
    ''' Sums AreaNetta over the dispersions for this structure, type and unit, skipping those marked
    ''' NonSostituibile. For example, areas of 10, 5 (non-replaceable) and 3 give 13, and no
    ''' dispersions gives 0.
    ''' </summary>
    Private Function dammiSuperficie(IDStruttura As Integer, tipo As clProprietaProgetto.E_TIPO_STRUTTURA, zoneriscaldate As clCollezione_ZoneRiscaldate, ui As String) As Single
        Dim superficie As Single = 0
        For Each disp In zoneriscaldate.GetDispersioni(IDStruttura, tipo, ui)
            If Not disp.NonSostituibile Then
                superficie += disp.AreaNetta
            End If
        Next
        Return superficie
    End Function

    ''' <summary>
    ''' Per-unit overload that reads risparmioEPUI, keyed by the unit's GUID, instead of the
    ''' scenario-wide risparmioEP.
    ''' </summary>
    Private Sub dammiRisparmio(pScenarioSelezionatoDallUtente As Scenario, ui As UnitàImmobiliare, Sostituzione As Sostituzione, ByRef scenFatti As List(Of String), ByRef risparmio As Double)

        If pScenarioSelezionatoDallUtente.TipoDiIntervento = Scenario.E_TIPO_REN.COLLETTIVO OrElse pScenarioSelezionatoDallUtente.TipoDiIntervento = Scenario.E_TIPO_REN.REN1 Then

            For Each rc In pScenari
                ' Scenarios already in scenFatti are skipped, so calling this for several
                ' replacements of the same scenario counts its saving only once.
                If Not scenFatti.Contains(rc.GUID) Then
                    If rc.GUID <> pScenarioSelezionatoDallUtente.GUID AndAlso rc.TipoDiIntervento <> Scenario.E_TIPO_REN.COLLETTIVO Then
                        If rc.TipoDiIntervento <> Scenario.E_TIPO_REN.REN1 Then
                            For Each s In rc.Sostituzioni
                                If Sostituzione.GUID = s.GUID Then
                                    ' Adds rather than assigns: when several matching scenarios
                                    ' hold a value for this unit, their values are summed, and a
                                    ' scenario with no entry for the unit leaves risparmio as it
                                    ' was.
                                    If Not IsNothing(rc.risparmioEPUI) AndAlso rc.risparmioEPUI.ContainsKey(ui.GUID) Then risparmio = risparmio + rc.risparmioEPUI(ui.GUID)
                                    ' The scenario is marked as done even when it had no entry for
                                    ' this unit.
                                    scenFatti.Add(rc.GUID)
                                    ' Stops at the first matching replacement, so a scenario
                                    ' containing the GUID more than once is still added only once.
                                    Exit For
                                End If
                            Next
                        End If
                    End If
                End If
            Next

        Else

            If Not scenFatti.Contains(pScenarioSelezionatoDallUtente.GUID) Then
                ' In this branch the unit's value replaces risparmio instead of being added to it.
                ' When there is no entry, risparmio is left as it was, but the scenario is still
                ' recorded in scenFatti.
                If Not IsNothing(pScenarioSelezionatoDallUtente.risparmioEPUI) AndAlso pScenarioSelezionatoDallUtente.risparmioEPUI.ContainsKey(ui.GUID) Then risparmio = pScenarioSelezionatoDallUtente.risparmioEPUI(ui.GUID)
                scenFatti.Add(pScenarioSelezionatoDallUtente.GUID)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Overload that accumulates the scenario-wide risparmioEP and adds to risparmio in both
    ''' branches.
    ''' </summary>
    Private Sub dammiRisparmio(pScenarioSelezionatoDallUtente As Scenario, Sostituzione As Sostituzione, ByRef scenFatti As List(Of String), ByRef risparmio As Double)

        If pScenarioSelezionatoDallUtente.TipoDiIntervento = Scenario.E_TIPO_REN.COLLETTIVO OrElse pScenarioSelezionatoDallUtente.TipoDiIntervento = Scenario.E_TIPO_REN.REN1 Then

            For Each rc In pScenari
                If Not scenFatti.Contains(rc.GUID) Then
                    If rc.GUID <> pScenarioSelezionatoDallUtente.GUID AndAlso rc.TipoDiIntervento <> Scenario.E_TIPO_REN.COLLETTIVO Then
                        If rc.TipoDiIntervento <> Scenario.E_TIPO_REN.REN1 Then
                            For Each s In rc.Sostituzioni
                                If Sostituzione.GUID = s.GUID Then
                                    ' For example, two matching scenarios with risparmioEP 120 and
                                    ' 80, starting from a risparmio of 0, give 200. A third call
                                    ' with the same scenFatti adds nothing.
                                    risparmio = risparmio + rc.risparmioEP
                                    scenFatti.Add(rc.GUID)
                                    Exit For
                                End If
                            Next
                        End If
                    End If
                End If
            Next

        Else

            If Not scenFatti.Contains(pScenarioSelezionatoDallUtente.GUID) Then
                risparmio = risparmio + pScenarioSelezionatoDallUtente.risparmioEP
                If Not scenFatti.Contains(pScenarioSelezionatoDallUtente.GUID) Then scenFatti.Add(pScenarioSelezionatoDallUtente.GUID)
            End If
        End If

    End Sub

#End Region

End Class

' Sets each month's internal mean temperature for unheated zones, solar greenhouses and adjacent
' heated buildings, and stores the results of the envelope calculation. Both temperature functions
' follow one pattern: for each month they walk ZoneRiscaldate_INV in order and take a value from
' the first coupled heated zone that has heating or cooling days. If no zone qualifies, they use
' the municipality's monthly mean from progettoCorrente. Both write into the output arrays of the
' zones or buildings and return a readable trace of each choice. The save routine then hands the
' whole instance to a results object before writing XML.
#Region "Imports"

Imports Syncfusion.XlsIO
Imports Syncfusion.DocIO.DLS

#End Region

#Region "Partial Class: MIT"
Partial Public Class clInvolucro_2017
    Inherits clInvolucro


#Region "Stringhe di verifica delle classi"

    ''' <summary>
    ''' Writes Temperatura_MediaMensile_Interna for every unheated zone or solar greenhouse and
    ''' returns the trace. Because of On Error Resume Next, a failing line is skipped and execution
    ''' continues with the next statement, so the result never reports an error.
    ''' </summary>
    Private Function INVOLUCRO_Temperatura_MediaMensile_Interna_ZNON() As String
        On Error Resume Next
        Dim s As New Text.StringBuilder

        For Each ZNR_ED_CONF As Archivi.Edificio.clZonaConfinante In ZoneNON_e_SerreSolari_INV
            If ZNR_ED_CONF.EUnaSerraSolare Then
                s.Append("SERRA SOLARE: ")
                s.AppendLine(ZNR_ED_CONF.Descrizione)
            Else
                s.Append("ZONA NON RISCALDATA: ")
                s.AppendLine(ZNR_ED_CONF.Descrizione)
            End If


            'OGNI MESE
            For i = 0 To 11
                s.Append("Mese: ")
                s.AppendLine(MonthName(i + 1))

                ' Reset for each month, so a zone found in January has no effect on February's
                ' choice.
                Dim trovato As Boolean = False
                'LISTA DELLE ZONE RISCALDATE IN INVERNALE.. CONTROLLO INVERNALE
                For Each ZNR As Archivi.Edificio.clZonaRiscaldata_11300 In ZoneRiscaldate_INV
                    '_OUT_INV_PerOgni_ZNR_SerraSolare =  Accoppiamento tra ZNR e ZONE NON RISCALDATE/SERRE SOLARI

                    Dim ZNR_SERRAneSOLARE_OUT_INV As Archivi.Edificio.clZR_OUTPUT_INV_PRO_PerOgni_ZNR_SerraSolare = ZNR.coll_OUT_INV_PerOgni_ZNR_SerraSolare.FindByID_ZNR(ZNR_ED_CONF.Id)
                    ' A heated zone counts as coupled when it has a transmission coefficient or a
                    ' ventilation coefficient toward this unheated zone. The coupling record is
                    ' looked up by the unheated zone's Id.
                    If (ZNR_SERRAneSOLARE_OUT_INV.Htiu > 0 OrElse ZNR_SERRAneSOLARE_OUT_INV.Hviu_Risc_2013 <> 0) OrElse ZNR_SERRAneSOLARE_OUT_INV.Hviu_Raff_2013 > 0 Then
                        s.Append("Scambio con: ")
                        s.AppendLine(ZNR.Descrizione)

                        'se zona riscaldata ha gg riscaldamento
                        If ZNR.outINV.ggMeseRiscaldamento(i) > 0 Then
                            ZNR_ED_CONF.outINV_ZNR_Serra.Temperatura_MediaMensile_Interna(i) = ZNR_ED_CONF.outINV_ZNR_Serra.TetaU_Risc(i)
                            trovato = True
                            s.AppendLine("La zona riscaldata ha GG riscaldamento questo mese, setto = TetaU_Risc")
                        Else
                            'se zona riscaldata ha gg raffrescamento
                            If ZNR.outINV.ggMeseRaffrescamento(i) > 0 Then
                                ZNR_ED_CONF.outINV_ZNR_Serra.Temperatura_MediaMensile_Interna(i) = ZNR_ED_CONF.outINV_ZNR_Serra.TetaU_Raff(i)
                                trovato = True
                                s.AppendLine("La zona riscaldata non ha GG riscaldamento ma ha GG raffrescamento questo mese, setto = TetaU_Raff")
                            End If
                        End If

                    End If
                    ' The first qualifying heated zone decides the month. Example: if the first
                    ' coupled zone has 31 heating days in January, index 0 gets TetaU_Risc(0) and
                    ' later zones are not examined.
                    If trovato Then
                        Exit For
                    End If
                Next

                If trovato = False Then
                    ' Fallback when no coupled heated zone is heating or cooling this month: the
                    ' outdoor monthly mean of the project's municipality for the same month index.
                    ZNR_ED_CONF.outINV_ZNR_Serra.Temperatura_MediaMensile_Interna(i) = progettoCorrente.Comune_Temperatura_MediaMensile_CALCOLO(i)
                    s.AppendLine("setto = Comune_Temperatura_MediaMensile_CALCOLO")

                End If

                s.Append("Temperatura_MediaMensile_Interna")
                s.AppendLine(ZNR_ED_CONF.outINV_ZNR_Serra.Temperatura_MediaMensile_Interna(i))
                s.AppendLine(String.Empty)
            Next
        Next
        Return s.ToString
    End Function

    ''' <summary>
    ''' Same month-by-month selection for adjacent heated buildings. Coupling is Htia &gt; 0 in the
    ''' record found by the building's Id. The values come from the building's fixed T_risc or
    ''' T_raff rather than monthly arrays, so every heating month gets the same number.
    ''' </summary>
    Private Function INVOLUCRO_Temperatura_MediaMensile_Interna_EdConf() As String
        On Error Resume Next
        Dim s As New Text.StringBuilder

        For Each EDIFICIO_CONFINANTE As Archivi.Edificio.clZonaConfinante In EdificiConfinanti_INV
            s.Append("EDIFICIO CONFINANTE RISCALDATO: ")
            s.AppendLine(EDIFICIO_CONFINANTE.Descrizione)

            For i = 0 To 11
                s.Append("Mese: ")
                s.AppendLine(MonthName(i + 1))


                Dim trovato As Boolean = False
                'LISTA DELLE ZONE RISCALDATE IN INVERNALE.. CONTROLLO INVERNALE
                For Each ZNR As Archivi.Edificio.clZonaRiscaldata_11300 In ZoneRiscaldate_INV
                    If ZNR.coll_OUT_INV_PerOgni_EdificioConfinante_2013.FindByID_App(EDIFICIO_CONFINANTE.Id).Htia > 0 Then
                        s.Append("Scambio con: ")
                        s.AppendLine(ZNR.Descrizione)

                        'se zona riscaldata ha gg riscaldamento
                        If ZNR.outINV.ggMeseRiscaldamento(i) > 0 Then
                            EDIFICIO_CONFINANTE.outINV_ED_CONF.Temperatura_MediaMensile_Interna(i) = EDIFICIO_CONFINANTE.T_risc
                            trovato = True
                            s.AppendLine("La zona riscaldata ha GG riscaldamento questo mese, setto = T_risc")
                        Else
                            'se zona riscaldata ha gg raffrescamento
                            If ZNR.outINV.ggMeseRaffrescamento(i) > 0 Then
                                EDIFICIO_CONFINANTE.outINV_ED_CONF.Temperatura_MediaMensile_Interna(i) = EDIFICIO_CONFINANTE.T_raff
                                trovato = True
                                s.AppendLine("La zona riscaldata non ha GG riscaldamento ma ha GG raffrescamento questo mese, setto = T_raff")
                            End If
                        End If

                    End If
                    If trovato Then
                        Exit For
                    End If
                Next
                If trovato = False Then
                    EDIFICIO_CONFINANTE.outINV_ED_CONF.Temperatura_MediaMensile_Interna(i) = progettoCorrente.Comune_Temperatura_MediaMensile_CALCOLO(i)
                    s.AppendLine("setto = Comune_Temperatura_MediaMensile_CALCOLO")

                End If

                s.Append("Temperatura_MediaMensile_Interna")
                s.AppendLine(EDIFICIO_CONFINANTE.outINV_ED_CONF.Temperatura_MediaMensile_Interna(i))
                s.AppendLine(String.Empty)
            Next
        Next
        Return s.ToString
    End Function

    Private Sub INVOLUCRO_Salva()
        ' Errors from status updates, construction or XML writing are skipped without being
        ' reported to the caller.
        On Error Resume Next

        AggiornaStato("Salvataggio risultati di Involucro")

        ' Passes the calculation scope, the building, the project, the temp folder and the
        ' scenario or diagnosis flags, which decide what the results object covers.
        Risultati_2013 = New clSalvataggio_Involucro_2013(Me.QuantoCalcolo, Me.CosaCalcolo, Me.CosaCalcoloInvolucro, Me.Edificio, Me.progettoCorrente, Me.folderTemp, Me.GUID, StoCalcolandoScenario_Migliorato, StoCalcolando_DIAGNOSI, GUID_SCENARIO_2013, StoCalcolando_DIAGNOSI_tailoredNormalizzato)

        ' Results must be collected from this instance before SalvaXML writes them. Reversing the
        ' two calls would save nothing from the current run.
        Risultati_2013.MettiDaParteRisultati(Me)
        Risultati_2013.SalvaXML()

    End Sub


#End Region


End Class

#End Region

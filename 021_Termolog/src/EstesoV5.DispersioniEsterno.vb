' Turns one heat-loss record of a heated zone, on the external boundary, into one entry of the
' APEV5 external-boundary transmission element. The record's structure type picks the output list:
' windows go to superficieVetrata, opaque and precalculated structures to superficieOpaca, thermal
' bridges to PonteTermico, and unheated spaces are skipped. Each entry loads its component by ID
' from the current project database under foldertemp, then copies area, transmittance, tilt,
' orientation and monthly shading and solar values. The caller keeps three ByRef counters that the
' routine reads and advances, so repeated calls keep appending to the same element.
Imports LOGICAL

Partial Public Class EstesoV5

    ''' <summary>
    ''' Each counter must equal the current length of its array, starting at 0 for an empty or unset
    ''' array. The new entry is written at that index and the counter then goes up by one. If a
    ''' counter falls out of step with its array, an existing entry is overwritten or an empty slot
    ''' is left.
    ''' </summary>
    Private Sub DispersioniEsterno(disp As Archivi.Edificio.clDispersione_11300, prg As Archivi.clProgetto, zona As Archivi.Edificio.clZonaRiscaldata_11300, ByVal outinv As Archivi.Edificio.clDispersione_OUTPUT_INV, ByRef iponte As Integer, ByRef iopaca As Integer, ByRef ivetrata As Integer, ByRef confineesterno As APEV5.documentoDatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineEsterno)
        ' Any failing statement, such as a component not found or a missing geometry, is skipped
        ' silently and execution continues. A partly filled entry is still kept and its counter
        ' still advances.
        On Error Resume Next
        ' Records with zero transmittance are dropped, except thermal bridges (type 4), which
        ' always pass this guard.
        If Not disp.U = 0 OrElse disp.tipoStrutt = 4 Then
            Select Case disp.tipoStrutt
                Case 2 'vetrata
                    Dim vetrata As New Archivi.Elementi.Finestra
                    ' The component is found by disp.IDStruttura in the current project database
                    ' under the temporary folder; its name, geometry and transmittances feed the
                    ' fields below.
                    vetrata.RetrieveFromId(Termolog.Strumenti.Programma.Nome_dbRelazioneCorrente(Me.foldertemp), disp.IDStruttura, Nothing)

                    ' ReDim Preserve makes the upper bound ivetrata, so the array grows by one
                    ' slot and keeps the entries already written.
                    ReDim Preserve confineesterno.superficieVetrata(ivetrata)
                    confineesterno.superficieVetrata(ivetrata) = New APEV5.documentoDatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineEsternoSuperficieVetrata
                    confineesterno.superficieVetrata(ivetrata).descrizione = vetrata.Nome
                    ' Net area comes from the loss record, not from the window geometry; frame and
                    ' glass areas come from the first geometry block.
                    confineesterno.superficieVetrata(ivetrata).superficieDisperdente = GetCampoRound(disp.AreaNetta, 4)
                    confineesterno.superficieVetrata(ivetrata).perimetroVetro = vetrata.primoGeometria.lg
                    confineesterno.superficieVetrata(ivetrata).areaTelaio = GetCampoRound(vetrata.primoGeometria.Af, 4)
                    confineesterno.superficieVetrata(ivetrata).areaVetro = GetCampoRound(vetrata.primoGeometria.Ag, 4)

                    ' A tilt up to 90 is written as is; above 90, 90 is subtracted, so beta 120
                    ' becomes 30 and beta 180 becomes 90.
                    If disp.beta <= 90 Then
                        confineesterno.superficieVetrata(ivetrata).inclinazione = disp.beta
                    Else
                        confineesterno.superficieVetrata(ivetrata).inclinazione = disp.beta - 90
                    End If

                    ' A negative azimuth is shifted into 0 to 360: gamma -45 becomes 315, while
                    ' gamma 30 stays 30. esposizioneSpecified must be True for the value to count
                    ' as set.
                    confineesterno.superficieVetrata(ivetrata).esposizione = IIf(disp.gamma < 0, 360 + disp.gamma, disp.gamma)
                    confineesterno.superficieVetrata(ivetrata).esposizioneSpecified = True
                    confineesterno.superficieVetrata(ivetrata).deltaR = vetrata.DR
                    confineesterno.superficieVetrata(ivetrata).trasmittanzaInfisso = GetCampoRound(vetrata.Uw, 4)
                    ' The plain infisso transmittance takes the window's Uw, while the corrected
                    ' value takes its U; both come from the same window record.
                    confineesterno.superficieVetrata(ivetrata).trasmittanzaInfissoCorretta = GetCampoRound(vetrata.U, 4)
                    confineesterno.superficieVetrata(ivetrata).fonteTrasmittanzaInfisso = 1
                    confineesterno.superficieVetrata(ivetrata).idComponenteVetrata = "Finestra " & vetrata.Id
                    ' A second frame is written only when the second geometry has a frame area
                    ' above zero. It shares the net area and component ID of the first frame.
                    If vetrata.secondoGeometria.Af > 0 Then
                        confineesterno.superficieVetrata(ivetrata).secondoInfisso = New APEV5.documentoDatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineEsternoSuperficieVetrataSecondoInfisso
                        confineesterno.superficieVetrata(ivetrata).secondoInfisso.descrizione = vetrata.secondoVetro.NomeOpaca_Vetro
                        confineesterno.superficieVetrata(ivetrata).secondoInfisso.superficieDisperdente = GetCampoRound(disp.AreaNetta, 4)
                        confineesterno.superficieVetrata(ivetrata).secondoInfisso.areaVetro = GetCampoRound(vetrata.secondoGeometria.Ag, 4)
                        confineesterno.superficieVetrata(ivetrata).secondoInfisso.areaTelaio = GetCampoRound(vetrata.secondoGeometria.Af, 4)
                        confineesterno.superficieVetrata(ivetrata).secondoInfisso.fonteTrasmittanzaInfisso = 1
                        confineesterno.superficieVetrata(ivetrata).secondoInfisso.idComponenteVetrata = "Finestra " & vetrata.Id

                        ' The second frame gets the same Uw as the first, not a value from the
                        ' second glazing.
                        confineesterno.superficieVetrata(ivetrata).secondoInfisso.trasmittanzaInfisso = GetCampoRound(vetrata.Uw, 4)
                        confineesterno.superficieVetrata(ivetrata).secondoInfisso.perimetroVetro = vetrata.secondoGeometria.lg
                    End If

                    ' The monthly arrays get upper bound 11, so twelve slots: index 0 is January,
                    ' index 11 is December.
                    ReDim confineesterno.superficieVetrata(ivetrata).fattoreOmbreggiatura(11)
                    ReDim confineesterno.superficieVetrata(ivetrata).extraFlusso(11)
                    ReDim confineesterno.superficieVetrata(ivetrata).apportiSolari(11)
                    ReDim confineesterno.superficieVetrata(ivetrata).schermatureMobili(11)
                    For mo As Integer = 0 To 11
                        ' The movable shading factor is one window value repeated in all twelve
                        ' months; shading and extra flux come month by month from outinv.
                        confineesterno.superficieVetrata(ivetrata).schermatureMobili(mo) = GetCampoRound(vetrata.Fshut, 4)
                        confineesterno.superficieVetrata(ivetrata).fattoreOmbreggiatura(mo) = outinv.Fshob(mo)
                        confineesterno.superficieVetrata(ivetrata).extraFlusso(mo) = outinv.Fir(mo)
                        ' The heating solar gain is used, falling back to the cooling gain when it
                        ' is zero. The month's total is divided by 3.6, by the days in that month
                        ' and by 24, then multiplied by 1000. Year 2001 is not a leap year, so
                        ' February always has 28 days. Example: a January value of 100 gives 100 /
                        ' 3.6 / 31 / 24 × 1000 ≈ 37.34.
                        If outinv.Qsol_Risc(mo) = 0 Then
                            confineesterno.superficieVetrata(ivetrata).apportiSolari(mo) = outinv.Qsol_Raff(mo) / 3.6 / Date.DaysInMonth(2001, mo + 1) / 24 * 1000
                        Else
                            confineesterno.superficieVetrata(ivetrata).apportiSolari(mo) = outinv.Qsol_Risc(mo) / 3.6 / Date.DaysInMonth(2001, mo + 1) / 24 * 1000
                        End If
                    Next
                    ' The guard reads Fer from the record's own OutINV, but the value written
                    ' comes from the outinv argument. When that Fer is zero, the diffuse shading
                    ' factor stays at its default.
                    If Not disp.OutINV.Fer = 0 Then confineesterno.superficieVetrata(ivetrata).fattoreOmbreggiaturaDiffusa = outinv.Fer

                    ' Advanced only after the entry is complete, so the next window call appends
                    ' after this one.
                    ivetrata += 1

                ' Both external walls and type 10 take the opaque-component path and the same
                ' superficieOpaca list as precalculated structures, sharing the iopaca counter.
                Case 1, 10  'parete esterna, 10 coperture trasp 
                    ReDim Preserve confineesterno.superficieOpaca(iopaca)
                    confineesterno.superficieOpaca(iopaca) = New APEV5.documentoDatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineEsternoSuperficieOpaca
                    Dim parete As New Archivi.Elementi.Opaca
                    parete.RetrieveFromId(Termolog.Strumenti.Programma.Nome_dbRelazioneCorrente(Me.foldertemp), disp.IDStruttura, False, Nothing)
                    ' TipoOpaca codes 1 and 64 map to wall, 8 to floor, 16 and 256 to roof, and 4
                    ' to slab. Any other code leaves tipo at its default value.
                    Select Case parete.TipoOpaca
                        Case 1, 64
                            confineesterno.superficieOpaca(iopaca).tipo = APEV5.SUPERFICIE_OPACA_TIPO.PARETE ' 0   ' PARETE
                        Case 8
                            confineesterno.superficieOpaca(iopaca).tipo = APEV5.SUPERFICIE_OPACA_TIPO.PAVIMENTO 'PAVIMENTO
                        Case 16, 256
                            confineesterno.superficieOpaca(iopaca).tipo = APEV5.SUPERFICIE_OPACA_TIPO.COPERTURA  '' 2   ' COPERTURA
                        Case 4
                            confineesterno.superficieOpaca(iopaca).tipo = APEV5.SUPERFICIE_OPACA_TIPO.SOLAIO '3 ' SOLAIO
                    End Select
                    confineesterno.superficieOpaca(iopaca).descrizione = parete.Nome
                    confineesterno.superficieOpaca(iopaca).superficieDisperdente = GetCampoRound(disp.AreaNetta, 4)

                    confineesterno.superficieOpaca(iopaca).trasmittanza = GetCampoRound(parete.U, 4)
                    If disp.beta <= 90 Then
                        confineesterno.superficieOpaca(iopaca).inclinazione = disp.beta
                    Else
                        confineesterno.superficieOpaca(iopaca).inclinazione = disp.beta - 90
                    End If

                    confineesterno.superficieOpaca(iopaca).esposizione = IIf(disp.gamma < 0, 360 + disp.gamma, disp.gamma)
                    confineesterno.superficieOpaca(iopaca).esposizioneSpecified = True
                    ' Source code 1 marks a transmittance taken from a layered construction; the
                    ' precalculated branch below writes 0 instead.
                    confineesterno.superficieOpaca(iopaca).fonteTrasmittanza = 1

                    confineesterno.superficieOpaca(iopaca).idComponenteStratigrafia = "Stratigrafia " & parete.Id


                    ' The thermal capacity comes from the computed output record, not from the
                    ' wall definition.
                    confineesterno.superficieOpaca(iopaca).capacitaTermica = GetCampoRound(outinv.C, 4)
                    ' For layered walls the colour value is the wall's SfasamentoColore;
                    ' precalculated structures take theirs from the loss record.
                    confineesterno.superficieOpaca(iopaca).colore = parete.SfasamentoColore
                    If Not disp.OutINV.Fer = 0 Then confineesterno.superficieOpaca(iopaca).fattoreOmbreggiaturaDiffusa = outinv.Fer

                    ReDim confineesterno.superficieOpaca(iopaca).fattoreOmbreggiatura(11)
                    ReDim confineesterno.superficieOpaca(iopaca).extraFlusso(11)
                    ReDim confineesterno.superficieOpaca(iopaca).apportiSolari(11)
                    ' Same monthly fill as for windows, without the movable-shading array. The
                    ' same fallback from heating to cooling solar gain applies.
                    For mo As Integer = 0 To 11
                        confineesterno.superficieOpaca(iopaca).fattoreOmbreggiatura(mo) = outinv.Fshob(mo)
                        confineesterno.superficieOpaca(iopaca).extraFlusso(mo) = outinv.Fir(mo)
                        If outinv.Qsol_Risc(mo) = 0 Then
                            confineesterno.superficieOpaca(iopaca).apportiSolari(mo) = outinv.Qsol_Raff(mo) / 3.6 / Date.DaysInMonth(2001, mo + 1) / 24 * 1000
                        Else
                            confineesterno.superficieOpaca(iopaca).apportiSolari(mo) = outinv.Qsol_Risc(mo) / 3.6 / Date.DaysInMonth(2001, mo + 1) / 24 * 1000
                        End If
                    Next

                    ' Opaque walls and precalculated structures both advance this one counter, so
                    ' their entries interleave in call order.
                    iopaca = iopaca + 1

                ' A precalculated structure is loaded from its own table but written to the same
                ' opaque-surface list as a layered wall.
                Case 5  'strutture precalcolate
                    ReDim Preserve confineesterno.superficieOpaca(iopaca)
                    confineesterno.superficieOpaca(iopaca) = New APEV5.documentoDatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineEsternoSuperficieOpaca
                    Dim lamellare As New Archivi.Elementi.Precalcolata
                    lamellare.RetrieveFromId(Termolog.Strumenti.Programma.Nome_dbRelazioneCorrente(Me.foldertemp), disp.IDStruttura, Nothing)
                    ' Precalculated codes 0 and 4 map to 0 (wall), 1 to floor, 2 and 256 to roof,
                    ' and 3 to slab. The numbers are assigned directly rather than through the
                    ' enum names used above; unmatched codes leave tipo at its default.
                    Select Case lamellare.Tipo
                        Case 0, 4
                            confineesterno.superficieOpaca(iopaca).tipo = 0   ' PARETE
                        Case 1
                            confineesterno.superficieOpaca(iopaca).tipo = 1   ' PAVIMENTO
                        Case 2, 256
                            confineesterno.superficieOpaca(iopaca).tipo = 2   ' COPERTURA
                        Case 3
                            confineesterno.superficieOpaca(iopaca).tipo = 3   ' SOLAIO
                    End Select
                    confineesterno.superficieOpaca(iopaca).descrizione = lamellare.Nome
                    confineesterno.superficieOpaca(iopaca).superficieDisperdente = GetCampoRound(disp.AreaNetta, 4)

                    confineesterno.superficieOpaca(iopaca).trasmittanza = GetCampoRound(lamellare.U, 4)
                    If disp.beta <= 90 Then
                        confineesterno.superficieOpaca(iopaca).inclinazione = disp.beta
                    Else
                        confineesterno.superficieOpaca(iopaca).inclinazione = disp.beta - 90
                    End If

                    confineesterno.superficieOpaca(iopaca).esposizione = IIf(disp.gamma < 0, 360 + disp.gamma, disp.gamma)
                    confineesterno.superficieOpaca(iopaca).esposizioneSpecified = True
                    ' Source code 0 here, unlike the 1 written for layered walls.
                    confineesterno.superficieOpaca(iopaca).fonteTrasmittanza = 0

                    confineesterno.superficieOpaca(iopaca).idComponenteStratigrafia = "Stratigrafia " & lamellare.Id

                    confineesterno.superficieOpaca(iopaca).capacitaTermica = GetCampoRound(outinv.C, 4)
                    ' The colour comes from the loss record's schermo_OpacaPrecalcolata, not from
                    ' the precalculated component.
                    confineesterno.superficieOpaca(iopaca).colore = disp.schermo_OpacaPrecalcolata

                    ReDim confineesterno.superficieOpaca(iopaca).fattoreOmbreggiatura(11)
                    ReDim confineesterno.superficieOpaca(iopaca).extraFlusso(11)
                    ReDim confineesterno.superficieOpaca(iopaca).apportiSolari(11)
                    For mo As Integer = 0 To 11
                        confineesterno.superficieOpaca(iopaca).fattoreOmbreggiatura(mo) = outinv.Fshob(mo)
                        confineesterno.superficieOpaca(iopaca).extraFlusso(mo) = outinv.Fir(mo)
                        If outinv.Qsol_Risc(mo) = 0 Then
                            confineesterno.superficieOpaca(iopaca).apportiSolari(mo) = outinv.Qsol_Raff(mo) / 3.6 / Date.DaysInMonth(2001, mo + 1) / 24 * 1000
                        Else
                            confineesterno.superficieOpaca(iopaca).apportiSolari(mo) = outinv.Qsol_Risc(mo) / 3.6 / Date.DaysInMonth(2001, mo + 1) / 24 * 1000
                        End If
                    Next

                    iopaca = iopaca + 1

                ' Thermal bridges skip the zero-U guard. Their linear values come from the loss
                ' record; the component is loaded only to read its category.
                Case 4  'ponti termici
                    Dim ponte As New Archivi.Elementi.PonteTermico
                    ponte.RetrieveFromId(Termolog.Strumenti.Programma.Nome_dbRelazioneCorrente(Me.foldertemp), disp.IDStruttura, False, Nothing)

                    ReDim Preserve confineesterno.PonteTermico(iponte)

                    confineesterno.PonteTermico(iponte) = New APEV5.documentoDatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineEsternoPonteTermico
                    confineesterno.PonteTermico(iponte).descrizione = disp.nome

                    ' For a bridge, the record's U is a linear transmittance, and its AreaNetta
                    ' field holds the bridge length.
                    confineesterno.PonteTermico(iponte).trasmittanzaLineare = GetCampoRound(disp.U, 4)
                    confineesterno.PonteTermico(iponte).lunghezza = GetCampoRound(disp.AreaNetta, 4)
                    ' The category text is upper-cased and matched against fixed lists of group
                    ' and detail names, each folded into one APEV5 category. For example, "Parete
                    ' con pilastro" becomes PILASTRI. A name not in any list leaves categoria at
                    ' its default.
                    Select Case ponte.Categoria.ToUpper
                        Case "COPERTURE", "PARETE CON COPERTURA INCLINATA", "COMPLUVI E DISPLUVI", "PARETE CON COPERTURA PIANA", "TETTO PIANO CON GRONDA", "TETTO PIANO CON PARAPETTO", "TETTO PIANO SENZA GRONDA", "TETTO SPIOVENTE", "TETTO SPIOVENTE CON TIMPANO" 'coperture
                            confineesterno.PonteTermico(iponte).categoria = APEV5.PONTE_TERMICO_CATEGORIA.COPERTURE
                        Case "BALCONI", "PARETE VERTICALE CON BALCONE" 'balconi
                            confineesterno.PonteTermico(iponte).categoria = APEV5.PONTE_TERMICO_CATEGORIA.BALCONI
                        Case "ANGOLI", "ANGOLO SPORGENTE CON E SENZA PILASTRO", "ANGOLO RIENTRANTE CON E SENZA PILASTRO", "ANGOLO SPORGENTE TRA PARETI DIVERSE" 'angoli
                            confineesterno.PonteTermico(iponte).categoria = APEV5.PONTE_TERMICO_CATEGORIA.ANGOLI
                        Case "PAVIMENTI", "PARETE VERTICALE CON SOLAIO" 'pavimenti
                            confineesterno.PonteTermico(iponte).categoria = APEV5.PONTE_TERMICO_CATEGORIA.BASAMENTO
                        Case "PARETI INTERNE", "PARETE ESTERNA CON PARETE INTERNA" 'pareti interne
                            confineesterno.PonteTermico(iponte).categoria = APEV5.PONTE_TERMICO_CATEGORIA.DIVISORI
                        Case "PAVIMENTI SU TERRENO", "PAVIMENTO SU TERRENO", "PARETE SU SEMINTERRATO" 'pavimenti su terreno
                            confineesterno.PonteTermico(iponte).categoria = APEV5.PONTE_TERMICO_CATEGORIA.INTERRATI
                        Case "PILASTRI", "PARETE CON PILASTRO" 'pilastri
                            confineesterno.PonteTermico(iponte).categoria = APEV5.PONTE_TERMICO_CATEGORIA.PILASTRI
                        Case "SERRAMENTI", "PARETE CON SERRAMENTO" 'serramenti
                            confineesterno.PonteTermico(iponte).categoria = APEV5.PONTE_TERMICO_CATEGORIA.SERRAMENTI
                        Case "PAVIMENTI SU VESPAIO", "PARETE ESTERNA CON ALTRA PARETE", "PARETE-CASSONETTO", "SOLAIO-CASSONETTO", "PARETE ESTERNA-SEMINTERRATO", "SBALZI" 'altri
                            confineesterno.PonteTermico(iponte).categoria = APEV5.PONTE_TERMICO_CATEGORIA.ALTRI
                    End Select
                    ' Advanced even when no category matched, so the entry stays in the list.
                    iponte = iponte + 1
                ' Unheated spaces add no entry and move no counter; other structure types likewise
                ' fall through without output.
                Case 3 'spazio non riscaldato
            End Select
        End If

    End Sub

End Class

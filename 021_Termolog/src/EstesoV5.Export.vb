' Translates computed heat-loss elements of a heated zone into entries of the APEV5 calculation
' document. One routine handles surfaces that border the ground and the other handles surfaces
' that border interior spaces. Each call handles a single element: it looks up the element's
' construction record in the current report database by IDStruttura, maps its kind to a numeric
' type code, and copies area, transmittance, inclination and heat capacity rounded to four
' decimals. Target arrays grow by one slot per exported element, so callers start each ByRef
' counter at 0 and pass the same counter across successive calls that fill the same array. Runtime
' errors inside either routine are skipped statement by statement.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Strumenti

Partial Public Class EstesoV5

    ''' <summary>
    ''' Appends one ground-boundary entry for disp. Opaque and precalculated structures go into
    ''' superficieOpaca at index iopaca, and thermal bridges go into PonteTermico at index iponte.
    ''' Each counter advances only when its own array receives an entry, so the two arrays fill
    ''' independently across calls.
    ''' </summary>
    Private Sub DispersioniTerreno(ByVal disp As clDispersione_11300, ByVal prg As clProgetto, ByVal zona As clZonaRiscaldata_11300, ByVal outinv As clDispersione_OUTPUT_INV, ByRef iponte As Integer, ByRef iopaca As Integer, ByRef confineTerreno As APEV5.documentoDatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineTerreno)
        ' With Resume Next, a failed lookup or assignment is skipped rather than raised, so the
        ' entry is still created and the counter still advanced, holding whatever values were set
        ' before the failure.
        On Error Resume Next
        ' Bridges are always exported. Other elements pass only when U is nonzero, because a
        ' numeric U converts to True only when it is not zero.
        If disp.U OrElse disp.tipoStrutt = TERMOLOG.Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.PONTE Then
            Select Case disp.tipoStrutt
                Case TERMOLOG.Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.OPACA_VERTICALE,
                     TERMOLOG.Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA
                    ' ReDim Preserve resizes to iopaca+1 slots and keeps earlier entries; with
                    ' iopaca = 2, the array becomes three elements, slot 2 is filled, and iopaca
                    ' leaves as 3.
                    ReDim Preserve confineTerreno.superficieOpaca(iopaca)
                    confineTerreno.superficieOpaca(iopaca) = New APEV5.documentoDatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineTerrenoSuperficieOpaca
                    Dim ric As New Opaca
                    ' Transmittance below is read from this stored construction (ric.U), not from
                    ' the loss element's own U.
                    ric.RetrieveFromId(Programma.Nome_dbRelazioneCorrente(foldertemp), disp.IDStruttura, False, Nothing)
                    ' Type codes are 0 for wall or door, 1 for floor, and 2 for roof or ceiling;
                    ' any other opaque kind leaves tipo at its default value.
                    Select Case ric.TipoOpaca
                        Case Opaca.E_TIPO.PARETE,
                             Opaca.E_TIPO.PORTA
                            confineTerreno.superficieOpaca(iopaca).tipo = 0
                        Case Opaca.E_TIPO.PAVIMENTO
                            confineTerreno.superficieOpaca(iopaca).tipo = 1
                        Case Opaca.E_TIPO.COPERTURA,
                             Opaca.E_TIPO.SOFFITTO
                            confineTerreno.superficieOpaca(iopaca).tipo = 2
                    End Select

                    confineTerreno.superficieOpaca(iopaca).descrizione = ric.Nome
                    confineTerreno.superficieOpaca(iopaca).superficieDisperdente = GetCampoRound(disp.AreaNetta, 4)
                    confineTerreno.superficieOpaca(iopaca).trasmittanza = GetCampoRound(ric.U, 4)
                    ' Angles above 90 are shifted down by 90: beta 120 becomes 30 and beta 180
                    ' becomes 90, while beta 45 is kept as is.
                    If disp.beta <= 90 Then
                        confineTerreno.superficieOpaca(iopaca).inclinazione = disp.beta
                    Else
                        confineTerreno.superficieOpaca(iopaca).inclinazione = disp.beta - 90
                    End If
                    ' Structures from the layered opaque archive are marked with source code 1,
                    ' while the precalculated branch below writes 0.
                    confineTerreno.superficieOpaca(iopaca).fonteTrasmittanza = 1
                    ' The component id is built from the construction's database id, so id 12
                    ' yields "Stratigrafia 12".
                    confineTerreno.superficieOpaca(iopaca).idComponenteStratigrafia = "Stratigrafia " & ric.Id
                    ' Heat capacity comes from the paired output record outinv, not from the
                    ' construction record.
                    confineTerreno.superficieOpaca(iopaca).capacitaTermica = GetCampoRound(outinv.C, 4)
                    iopaca += 1

                ' Uses the same field mapping as the opaque branch, but reads a Precalcolata
                ' record, whose RetrieveFromId takes one argument fewer.
                Case TERMOLOG.Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA
                    ReDim Preserve confineTerreno.superficieOpaca(iopaca)
                    confineTerreno.superficieOpaca(iopaca) = New APEV5.documentoDatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineTerrenoSuperficieOpaca
                    Dim ric As New Precalcolata
                    ric.RetrieveFromId(Programma.Nome_dbRelazioneCorrente(foldertemp), disp.IDStruttura, Nothing)
                    Select Case ric.Tipo
                        Case Precalcolata.E_TIPO_PRECALCOLATA.PARETE, Precalcolata.E_TIPO_PRECALCOLATA.PORTA
                            confineTerreno.superficieOpaca(iopaca).tipo = 0
                        Case Precalcolata.E_TIPO_PRECALCOLATA.PAVIMENTO
                            confineTerreno.superficieOpaca(iopaca).tipo = 1
                        Case Precalcolata.E_TIPO_PRECALCOLATA.COPERTURA, Precalcolata.E_TIPO_PRECALCOLATA.SOFFITTO
                            confineTerreno.superficieOpaca(iopaca).tipo = 2
                    End Select
                    confineTerreno.superficieOpaca(iopaca).descrizione = ric.Nome
                    confineTerreno.superficieOpaca(iopaca).superficieDisperdente = GetCampoRound(disp.AreaNetta, 4)
                    confineTerreno.superficieOpaca(iopaca).trasmittanza = GetCampoRound(ric.U, 4)
                    If disp.beta <= 90 Then
                        confineTerreno.superficieOpaca(iopaca).inclinazione = disp.beta
                    Else
                        confineTerreno.superficieOpaca(iopaca).inclinazione = disp.beta - 90
                    End If
                    ' Source code 0 here distinguishes precalculated structures from layered ones.
                    confineTerreno.superficieOpaca(iopaca).fonteTrasmittanza = 0
                    confineTerreno.superficieOpaca(iopaca).idComponenteStratigrafia = "Stratigrafia " & ric.Id
                    confineTerreno.superficieOpaca(iopaca).capacitaTermica = GetCampoRound(outinv.C, 4)
                    iopaca += 1

                ' Bridges reach this branch even when U is zero, because of the check at the top
                ' of the routine.
                Case TERMOLOG.Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.PONTE
                    Dim ric As New PonteTermico
                    ric.RetrieveFromId(Programma.Nome_dbRelazioneCorrente(foldertemp), disp.IDStruttura, False, Nothing)
                    ReDim Preserve confineTerreno.PonteTermico(iponte)
                    confineTerreno.PonteTermico(iponte) = New APEV5.documentoDatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneConfineTerrenoPonteTermico
                    ' The bridge description is the loss element's own name, unlike surfaces,
                    ' which take the construction's name; ric is used only for its category.
                    confineTerreno.PonteTermico(iponte).descrizione = disp.nome
                    ' Both linear transmittance and length come from the loss element rather than
                    ' from the bridge archive record.
                    confineTerreno.PonteTermico(iponte).trasmittanzaLineare = GetCampoRound(disp.U, 4)
                    confineTerreno.PonteTermico(iponte).lunghezza = GetCampoRound(disp.AreaNetta, 4)
                    ' Category text is upper-cased before matching, so "Parete con pilastro"
                    ' becomes "PARETE CON PILASTRO" and maps to 6. A category not listed leaves
                    ' categoria at its default value.
                    Select Case ric.Categoria.ToUpper
                        Case "COPERTURE", "PARETE CON COPERTURA INCLINATA", "COMPLUVI E DISPLUVI",
                             "PARETE CON COPERTURA PIANA", "TETTO PIANO CON GRONDA", "TETTO PIANO CON PARAPETTO",
                             "TETTO PIANO SENZA GRONDA", "TETTO SPIOVENTE", "TETTO SPIOVENTE CON TIMPANO"
                            confineTerreno.PonteTermico(iponte).categoria = 0
                        Case "BALCONI", "PARETE VERTICALE CON BALCONE"
                            confineTerreno.PonteTermico(iponte).categoria = 1
                        Case "ANGOLI", "ANGOLO SPORGENTE CON E SENZA PILASTRO", "ANGOLO RIENTRANTE CON E SENZA PILASTRO",
                             "ANGOLO SPORGENTE TRA PARETI DIVERSE"
                            confineTerreno.PonteTermico(iponte).categoria = 2
                        Case "PAVIMENTI", "PARETE VERTICALE CON SOLAIO"
                            confineTerreno.PonteTermico(iponte).categoria = 3
                        Case "PARETI INTERNE", "PARETE ESTERNA CON PARETE INTERNA"
                            confineTerreno.PonteTermico(iponte).categoria = 4
                        Case "PAVIMENTI SU TERRENO", "PAVIMENTO SU TERRENO", "PARETE SU SEMINTERRATO"
                            confineTerreno.PonteTermico(iponte).categoria = 5
                        Case "PILASTRI", "PARETE CON PILASTRO"
                            confineTerreno.PonteTermico(iponte).categoria = 6
                        Case "SERRAMENTI", "PARETE CON SERRAMENTO"
                            confineTerreno.PonteTermico(iponte).categoria = 7
                        Case "PAVIMENTI SU VESPAIO", "PARETE ESTERNA CON ALTRA PARETE", "PARETE-CASSONETTO", "SOLAIO-CASSONETTO", "PARETE ESTERNA-SEMINTERRATO", "SBALZI"
                            confineTerreno.PonteTermico(iponte).categoria = 8
                    End Select
                    ' iponte advances even when the category matched none of the cases.
                    iponte += 1

                ' Windows reach this Select but add no entry and advance neither counter.
                Case TERMOLOG.Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA

            End Select
        End If
    End Sub

    ''' <summary>
    ''' Appends one interior-boundary entry to trasmissione.confineInterno for opaque or
    ''' precalculated structures. Any other structure kind, bridges included, falls through the
    ''' Select and writes nothing.
    ''' </summary>
    Private Sub DispersioniInterno(ByVal disp As clDispersione_11300, ByVal prg As clProgetto, ByVal zona As clZonaRiscaldata_11300, ByVal outinv As clDispersione_OUTPUT_INV, ByRef iopaca As Integer, ByRef trasmissione As APEV5.documentoDatiCalcoloFabbricatoSubEdificioLocaleTrasmissione)

        On Error Resume Next

        ' Elements with zero U return before any array growth, so iopaca is left unchanged.
        If disp.U = 0 Then Exit Sub
        Select Case disp.tipoStrutt
            Case TERMOLOG.Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.OPACA_VERTICALE,
                 TERMOLOG.Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA
                ' Slots are filled strictly in order, because iopaca increases here only after a
                ' slot has been written.
                ReDim Preserve trasmissione.confineInterno(iopaca)
                trasmissione.confineInterno(iopaca) = New APEV5.documentoDatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneSuperficieOpaca
                Dim ric As New Opaca
                ric.RetrieveFromId(Programma.Nome_dbRelazioneCorrente(foldertemp), disp.IDStruttura, False, Nothing)
                ' Unlike the ground routine, cassonetto structures receive their own code 3 here.
                Select Case ric.TipoOpaca
                    Case Opaca.E_TIPO.PARETE,
                         Opaca.E_TIPO.PORTA
                        trasmissione.confineInterno(iopaca).tipo = 0
                    Case Opaca.E_TIPO.PAVIMENTO
                        trasmissione.confineInterno(iopaca).tipo = 1
                    Case Opaca.E_TIPO.COPERTURA,
                         Opaca.E_TIPO.SOFFITTO
                        trasmissione.confineInterno(iopaca).tipo = 2
                    Case Opaca.E_TIPO.CASSONETTO
                        trasmissione.confineInterno(iopaca).tipo = 3
                End Select
                trasmissione.confineInterno(iopaca).descrizione = ric.Nome
                trasmissione.confineInterno(iopaca).superficieDisperdente = GetCampoRound(disp.AreaNetta, 4)
                trasmissione.confineInterno(iopaca).trasmittanza = GetCampoRound(ric.U, 4)
                ' Uses the same inclination folding as for ground surfaces: beta 150 is exported
                ' as 60.
                If disp.beta <= 90 Then
                    trasmissione.confineInterno(iopaca).inclinazione = disp.beta
                Else
                    trasmissione.confineInterno(iopaca).inclinazione = disp.beta - 90
                End If
                trasmissione.confineInterno(iopaca).fonteTrasmittanza = 1
                trasmissione.confineInterno(iopaca).idComponenteStratigrafia = "Stratigrafia " & ric.Id
                trasmissione.confineInterno(iopaca).capacitaTermica = GetCampoRound(outinv.C, 4)
                ' The caller's counter now points at the next free slot of confineInterno.
                iopaca += 1

            Case TERMOLOG.Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA
                ReDim Preserve trasmissione.confineInterno(iopaca)
                trasmissione.confineInterno(iopaca) = New APEV5.documentoDatiCalcoloFabbricatoSubEdificioLocaleTrasmissioneSuperficieOpaca
                Dim ric As New Precalcolata
                ric.RetrieveFromId(Programma.Nome_dbRelazioneCorrente(foldertemp), disp.IDStruttura, Nothing)
                Select Case ric.Tipo
                    Case Precalcolata.E_TIPO_PRECALCOLATA.PARETE, Precalcolata.E_TIPO_PRECALCOLATA.PORTA
                        trasmissione.confineInterno(iopaca).tipo = 0
                    Case Precalcolata.E_TIPO_PRECALCOLATA.PAVIMENTO
                        trasmissione.confineInterno(iopaca).tipo = 1
                    Case Precalcolata.E_TIPO_PRECALCOLATA.COPERTURA, Precalcolata.E_TIPO_PRECALCOLATA.SOFFITTO
                        trasmissione.confineInterno(iopaca).tipo = 2
                    ' Precalculated cassonetto structures receive code 3 as well, matching the
                    ' layered branch above.
                    Case Precalcolata.E_TIPO_PRECALCOLATA.CASSONETTO
                        trasmissione.confineInterno(iopaca).tipo = 3
                End Select
                trasmissione.confineInterno(iopaca).descrizione = ric.Nome
                trasmissione.confineInterno(iopaca).superficieDisperdente = GetCampoRound(disp.AreaNetta, 4)
                trasmissione.confineInterno(iopaca).trasmittanza = GetCampoRound(ric.U, 4)
                If disp.beta <= 90 Then
                    trasmissione.confineInterno(iopaca).inclinazione = disp.beta
                Else
                    trasmissione.confineInterno(iopaca).inclinazione = disp.beta - 90
                End If
                trasmissione.confineInterno(iopaca).fonteTrasmittanza = 0
                trasmissione.confineInterno(iopaca).idComponenteStratigrafia = "Stratigrafia " & ric.Id
                trasmissione.confineInterno(iopaca).capacitaTermica = GetCampoRound(outinv.C, 4)
                iopaca += 1

        End Select

    End Sub

End Class

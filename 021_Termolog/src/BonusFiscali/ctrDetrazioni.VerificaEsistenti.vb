Imports Syncfusion.GridHelperClasses.Windows
Imports DevComponents.DotNetBar
Imports TERMOLOG.Archivi
Imports DevComponents.DotNetBar.Rendering
Imports Termolog.VerificheDiLegge
Imports System.EventArgs
Imports TERMOLOG.pdfTabula

Namespace BonusFiscali
Partial Public Class ctrDetrazioni
    Inherits System.Windows.Forms.UserControl


    ''' <summary>
    ''' IstanzaVerifiche is a field of the control shared with other code; this method assigns it
    ''' only on the non-XML path, and the XML path never reads it, so there the grids depend solely
    ''' on CaricaGriglia and GUID_SCENARIO.
    ''' </summary>
    Private Sub Verifica_CaricaEsistenti(ByVal daXML As Boolean, ByVal GUID_SCENARIO As String)
        ' With Resume Next any failing call simply moves on to the next statement, so one broken
        ' group does not stop the following ones and the cursor reset at the end is still reached;
        ' the only explicit error inspection is the Err.Number test after deserialization.
        On Error Resume Next

        ' Only the non-XML path needs a deserialized instance, because its grids are written from
        ' IstanzaVerifiche; the XML path leaves the field as it was.
        If daXML = False Then
            ' Cleared first because, under Resume Next, a DeSerialize that throws leaves the
            ' assignment undone; without this line a stale instance from an earlier call would
            ' survive and be shown instead of reaching the empty-grid exit below.
            IstanzaVerifiche = Nothing
            ' Key choice: in SoloBonusFiscali mode with a GUID_UI different from
            ' clGlobal.edificio.GUID the stored checks are looked up under GUID_UI; in every other
            ' case, including GUID_UI equal to the building GUID, the key argument is the empty
            ' string.
            If clGlobal.prog.SoloBonusFiscali AndAlso Not (GUID_UI = clGlobal.edificio.GUID) Then
                IstanzaVerifiche = clVerificheLeggeDetrazioni.DeSerialize(GUID_UI, GUID_SCENARIO)
            Else
                IstanzaVerifiche = clVerificheLeggeDetrazioni.DeSerialize("", GUID_SCENARIO)
            End If

            ' Nothing to show: Err.Number is non-zero only if DeSerialize raised an error, and
            ' then its description is displayed; a plain Nothing result clears the view silently.
            ' This exit comes before the wait cursor is set, so no cursor reset is needed here.
            If IstanzaVerifiche Is Nothing Then
                If Err.Number <> 0 Then MessageBox.Show(Err.Description)
                ' Svuota clears the check view, so grids from a previous scenario are not left on
                ' screen when nothing is stored for this one.
                CtrVerifiche.Svuota()
                Exit Sub
            End If
        End If

        ' The compiler variable is only a holder: a fresh instance is built for each grid below
        ' because its constructor takes the target grid. OK is recomputed at the start of every
        ' group and gates only that group.
        Dim cCompilaMessaggiVerifica As clCompilaVerificheDiLegge_Detrazioni
        Dim OK As Boolean = False
        ' Wait cursor for the whole load; it is restored at the end of the method, which Resume
        ' Next keeps reachable even after a failing step.
        Me.Cursor = Cursors.WaitCursor

        'congruità
        If daXML Then
            ' A group counts as requested if any of its members is, here Congruità or Comma1a;
            ' OrElse stops at the first True. The XML run passes progInterventoProgetto and the
            ' other run passes Nothing, and this pairing is repeated for every group and for the
            ' final Verificato call.
            OK = clBonusFiscali.Verifica_Richiesta(clBonusFiscali.VERIFICHE_DETRAZIONE.Congruità, pScenarioCollettivo, progInterventoProgetto) OrElse
                 clBonusFiscali.Verifica_Richiesta(clBonusFiscali.VERIFICHE_DETRAZIONE.Comma1a, pScenarioCollettivo, progInterventoProgetto)
        Else
            OK = clBonusFiscali.Verifica_Richiesta(clBonusFiscali.VERIFICHE_DETRAZIONE.Congruità, pScenarioCollettivo, Nothing) OrElse
                clBonusFiscali.Verifica_Richiesta(clBonusFiscali.VERIFICHE_DETRAZIONE.Comma1a, pScenarioCollettivo, Nothing)
        End If

        ' Two gates per group: requested, and at least one of the group's states non-zero. When
        ' both pass, every grid of the group is filled even if only one member qualified; e.g.
        ' Congruità requested with congruità_INTERVENTO at 0 and congruità_INTERVENTO_Opache
        ' non-zero still loads and verifies the Congruità grid too.
        If OK Then
            If (clDetrazioni.StatoVerifiche(clDetrazioni.VERIFICHE.congruità_INTERVENTO) <> 0) OrElse (clDetrazioni.StatoVerifiche(clDetrazioni.VERIFICHE.congruità_INTERVENTO_Opache) <> 0) Then
                If daXML = True Then
                    ' From XML, CaricaGriglia fills each grid itself from the scenario GUID; no
                    ' compiler object, no IstanzaVerifiche and no row hiding are involved in this
                    ' method on this path.
                    CtrVerifiche.CaricaGriglia(clBonusFiscali.VERIFICHE_DETRAZIONE.Congruità, GUID_SCENARIO)
                    CtrVerifiche.CaricaGriglia(clBonusFiscali.VERIFICHE_DETRAZIONE.Comma1a, GUID_SCENARIO)
                Else
                    ' Order matters: every grid of the group is put into BeginUpdate and
                    ' reinitialised before any is written, and each is closed with EndUpdate only
                    ' after its rows are written and row 1 hidden, so repainting stays suspended
                    ' for the whole refill. Each BeginUpdate has its matching EndUpdate in this
                    ' same branch; keep them paired when adding a grid.
                    CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.Congruità).Grid.BeginUpdate()
                    CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.Congruità).InitGrid()

                    CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.Comma1a).Grid.BeginUpdate()
                    CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.Comma1a).InitGrid()

                    ' ScriviVerificheDiLegge writes the results of the given check kind, taken
                    ' from IstanzaVerifiche, into the grid the compiler was constructed with; the
                    ' last two arguments are always Nothing in this method. The kind passed here
                    ' must match the grid passed to the constructor.
                    cCompilaMessaggiVerifica = New clCompilaVerificheDiLegge_Detrazioni(CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.Congruità))
                    cCompilaMessaggiVerifica.ScriviVerificheDiLegge(clBonusFiscali.VERIFICHE_DETRAZIONE.Congruità, IstanzaVerifiche, Nothing, Nothing)

                    cCompilaMessaggiVerifica = New clCompilaVerificheDiLegge_Detrazioni(CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.Comma1a))
                    cCompilaMessaggiVerifica.ScriviVerificheDiLegge(clBonusFiscali.VERIFICHE_DETRAZIONE.Comma1a, IstanzaVerifiche, Nothing, Nothing)

                    ' Row index 1 is hidden on each grid filled from IstanzaVerifiche, after
                    ' writing and before EndUpdate, so the hide is applied inside the same update
                    ' batch as the new rows.
                    CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.Congruità).Grid.HideRows(1) = True
                    CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.Congruità).Grid.EndUpdate()

                    CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.Comma1a).Grid.HideRows(1) = True
                    CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.Comma1a).Grid.EndUpdate()
                End If

                ' Verifica runs on both paths once the grids are ready, receiving the member, its
                ' own state and, for the congruità pair only, the type text from GetTipoIntervento
                ' or GetTipoInterventoOpache; every later group passes an empty string.
                Verifica(clBonusFiscali.VERIFICHE_DETRAZIONE.Congruità, clDetrazioni.StatoVerifiche(clDetrazioni.VERIFICHE.congruità_INTERVENTO), clDetrazioni.congruità_INTERVENTO.GetTipoIntervento)
                Verifica(clBonusFiscali.VERIFICHE_DETRAZIONE.Comma1a, clDetrazioni.StatoVerifiche(clDetrazioni.VERIFICHE.congruità_INTERVENTO_Opache), clDetrazioni.congruità_INTERVENTO.GetTipoInterventoOpache)
            End If
        End If

        'trasmittanza
        If daXML Then
            ' Transmittance group with three members, Trasmittanza_Strutture, ggl_sh and Ucredil;
            ' any one of them requested is enough to open the gate.
            OK = clBonusFiscali.Verifica_Richiesta(clBonusFiscali.VERIFICHE_DETRAZIONE.Trasmittanza_Strutture, pScenarioCollettivo, progInterventoProgetto) OrElse
                clBonusFiscali.Verifica_Richiesta(clBonusFiscali.VERIFICHE_DETRAZIONE.ggl_sh, pScenarioCollettivo, progInterventoProgetto) OrElse
                clBonusFiscali.Verifica_Richiesta(clBonusFiscali.VERIFICHE_DETRAZIONE.Ucredil, pScenarioCollettivo, progInterventoProgetto)
        Else
            OK = clBonusFiscali.Verifica_Richiesta(clBonusFiscali.VERIFICHE_DETRAZIONE.Trasmittanza_Strutture, pScenarioCollettivo, Nothing) OrElse
                clBonusFiscali.Verifica_Richiesta(clBonusFiscali.VERIFICHE_DETRAZIONE.ggl_sh, pScenarioCollettivo, Nothing) OrElse
                clBonusFiscali.Verifica_Richiesta(clBonusFiscali.VERIFICHE_DETRAZIONE.Ucredil, pScenarioCollettivo, Nothing)
        End If


        If OK Then
            ' Any of the three states non-zero loads all three grids; if all three are zero the
            ' group is skipped and this call leaves its grids untouched.
            If (clDetrazioni.StatoVerifiche(clDetrazioni.VERIFICHE.Trasmittanza_Strutture) <> 0) OrElse
                (clDetrazioni.StatoVerifiche(clDetrazioni.VERIFICHE.ggl_sh) <> 0) OrElse
                (clDetrazioni.StatoVerifiche(clDetrazioni.VERIFICHE.Ucredil) <> 0) Then

                If daXML Then
                    CtrVerifiche.CaricaGriglia(clBonusFiscali.VERIFICHE_DETRAZIONE.Trasmittanza_Strutture, GUID_SCENARIO)
                    CtrVerifiche.CaricaGriglia(clBonusFiscali.VERIFICHE_DETRAZIONE.ggl_sh, GUID_SCENARIO)
                    CtrVerifiche.CaricaGriglia(clBonusFiscali.VERIFICHE_DETRAZIONE.Ucredil, GUID_SCENARIO)
                Else
                    ' Same begin/init, write, hide/end sequence as the congruità group, spread
                    ' over three grids instead of two.
                    CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.Trasmittanza_Strutture).Grid.BeginUpdate()
                    CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.Trasmittanza_Strutture).InitGrid()

                    CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.ggl_sh).Grid.BeginUpdate()
                    CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.ggl_sh).InitGrid()

                    CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.Ucredil).Grid.BeginUpdate()
                    CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.Ucredil).InitGrid()

                    cCompilaMessaggiVerifica = New clCompilaVerificheDiLegge_Detrazioni(CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.Trasmittanza_Strutture))
                    cCompilaMessaggiVerifica.ScriviVerificheDiLegge(clBonusFiscali.VERIFICHE_DETRAZIONE.Trasmittanza_Strutture, IstanzaVerifiche, Nothing, Nothing)

                    cCompilaMessaggiVerifica = New clCompilaVerificheDiLegge_Detrazioni(CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.ggl_sh))
                    cCompilaMessaggiVerifica.ScriviVerificheDiLegge(clBonusFiscali.VERIFICHE_DETRAZIONE.ggl_sh, IstanzaVerifiche, Nothing, Nothing)

                    cCompilaMessaggiVerifica = New clCompilaVerificheDiLegge_Detrazioni(CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.Ucredil))
                    cCompilaMessaggiVerifica.ScriviVerificheDiLegge(clBonusFiscali.VERIFICHE_DETRAZIONE.Ucredil, IstanzaVerifiche, Nothing, Nothing)

                    CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.Trasmittanza_Strutture).Grid.HideRows(1) = True
                    CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.Trasmittanza_Strutture).Grid.EndUpdate()

                    CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.ggl_sh).Grid.HideRows(1) = True
                    CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.ggl_sh).Grid.EndUpdate()

                    CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.Ucredil).Grid.HideRows(1) = True
                    CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.Ucredil).Grid.EndUpdate()
                End If

                ' Each member is verified with its own state, so a member whose state is 0 is
                ' still passed to Verifica once its group has passed the gate.
                Verifica(clBonusFiscali.VERIFICHE_DETRAZIONE.Trasmittanza_Strutture, clDetrazioni.StatoVerifiche(clDetrazioni.VERIFICHE.Trasmittanza_Strutture), "")
                Verifica(clBonusFiscali.VERIFICHE_DETRAZIONE.ggl_sh, clDetrazioni.StatoVerifiche(clDetrazioni.VERIFICHE.ggl_sh), "")
                Verifica(clBonusFiscali.VERIFICHE_DETRAZIONE.Ucredil, clDetrazioni.StatoVerifiche(clDetrazioni.VERIFICHE.Ucredil), "")
            End If
        End If

        'sup
        If daXML Then
            ' Only Condensa_Sup is asked about here; no request check is made for Condensa_Int,
            ' yet the state gate and the loading below cover both grids.
            OK = clBonusFiscali.Verifica_Richiesta(clBonusFiscali.VERIFICHE_DETRAZIONE.Condensa_Sup, pScenarioCollettivo, progInterventoProgetto)
        Else
            OK = clBonusFiscali.Verifica_Richiesta(clBonusFiscali.VERIFICHE_DETRAZIONE.Condensa_Sup, pScenarioCollettivo, Nothing)
        End If


        If OK Then
            ' The state gate looks at both Condensa_superficiale and Condensa_interstiziale, so
            ' with Condensa_Sup requested and only Condensa_interstiziale non-zero, both
            ' condensation grids are still loaded and verified.
            If (clDetrazioni.StatoVerifiche(clDetrazioni.VERIFICHE.Condensa_superficiale) <> 0) OrElse (clDetrazioni.StatoVerifiche(clDetrazioni.VERIFICHE.Condensa_interstiziale) <> 0) Then

                If daXML Then
                    ' Two CaricaGriglia calls, one per condensation grid, both keyed by the same
                    ' scenario GUID.
                    CtrVerifiche.CaricaGriglia(clBonusFiscali.VERIFICHE_DETRAZIONE.Condensa_Sup, GUID_SCENARIO)
                    CtrVerifiche.CaricaGriglia(clBonusFiscali.VERIFICHE_DETRAZIONE.Condensa_Int, GUID_SCENARIO)
                Else
                    CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.Condensa_Sup).Grid.BeginUpdate()
                    CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.Condensa_Sup).InitGrid()

                    CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.Condensa_Int).Grid.BeginUpdate()
                    CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.Condensa_Int).InitGrid()

                    cCompilaMessaggiVerifica = New clCompilaVerificheDiLegge_Detrazioni(CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.Condensa_Sup))
                    cCompilaMessaggiVerifica.ScriviVerificheDiLegge(clBonusFiscali.VERIFICHE_DETRAZIONE.Condensa_Sup, IstanzaVerifiche, Nothing, Nothing)

                    cCompilaMessaggiVerifica = New clCompilaVerificheDiLegge_Detrazioni(CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.Condensa_Int))
                    cCompilaMessaggiVerifica.ScriviVerificheDiLegge(clBonusFiscali.VERIFICHE_DETRAZIONE.Condensa_Int, IstanzaVerifiche, Nothing, Nothing)

                    CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.Condensa_Sup).Grid.HideRows(1) = True
                    CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.Condensa_Sup).Grid.EndUpdate()

                    CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.Condensa_Int).Grid.HideRows(1) = True
                    CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.Condensa_Int).Grid.EndUpdate()
                End If

                ' The grid-side names in VERIFICHE_DETRAZIONE differ from the state-side names in
                ' clDetrazioni.VERIFICHE (Condensa_Sup with Condensa_superficiale, Condensa_Int
                ' with Condensa_interstiziale); a new group needs both sides matched by hand.
                Verifica(clBonusFiscali.VERIFICHE_DETRAZIONE.Condensa_Sup, clDetrazioni.StatoVerifiche(clDetrazioni.VERIFICHE.Condensa_superficiale), "")
                Verifica(clBonusFiscali.VERIFICHE_DETRAZIONE.Condensa_Int, clDetrazioni.StatoVerifiche(clDetrazioni.VERIFICHE.Condensa_interstiziale), "")
            End If
        End If

        'muffa
        If daXML Then
            ' Single-member groups start here (Muffa, HprimoT, Detrazioni, Progetto,
            ' AreaSerramenti): one request check, one state, one grid each, with the same gate and
            ' fill sequence.
            OK = clBonusFiscali.Verifica_Richiesta(clBonusFiscali.VERIFICHE_DETRAZIONE.Muffa, pScenarioCollettivo, progInterventoProgetto)
        Else
            OK = clBonusFiscali.Verifica_Richiesta(clBonusFiscali.VERIFICHE_DETRAZIONE.Muffa, pScenarioCollettivo, Nothing)
        End If


        If OK Then
            ' Here the state-side name is lower-case muffa while the grid-side name is Muffa.
            If (clDetrazioni.StatoVerifiche(clDetrazioni.VERIFICHE.muffa) <> 0) Then

                If daXML Then
                    CtrVerifiche.CaricaGriglia(clBonusFiscali.VERIFICHE_DETRAZIONE.Muffa, GUID_SCENARIO)
                Else
                    CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.Muffa).Grid.BeginUpdate()
                    CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.Muffa).InitGrid()
                    cCompilaMessaggiVerifica = New clCompilaVerificheDiLegge_Detrazioni(CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.Muffa))
                    cCompilaMessaggiVerifica.ScriviVerificheDiLegge(clBonusFiscali.VERIFICHE_DETRAZIONE.Muffa, IstanzaVerifiche, Nothing, Nothing)

                    CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.Muffa).Grid.HideRows(1) = True
                    CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.Muffa).Grid.EndUpdate()
                End If

                Verifica(clBonusFiscali.VERIFICHE_DETRAZIONE.Muffa, clDetrazioni.StatoVerifiche(clDetrazioni.VERIFICHE.muffa), "")
            End If
        End If

        'H'T
        If daXML Then
            ' For HprimoT the request kind and the state share the same name.
            OK = clBonusFiscali.Verifica_Richiesta(clBonusFiscali.VERIFICHE_DETRAZIONE.HprimoT, pScenarioCollettivo, progInterventoProgetto)
        Else
            OK = clBonusFiscali.Verifica_Richiesta(clBonusFiscali.VERIFICHE_DETRAZIONE.HprimoT, pScenarioCollettivo, Nothing)
        End If


        If OK Then
            If (clDetrazioni.StatoVerifiche(clDetrazioni.VERIFICHE.HprimoT) <> 0) Then

                If daXML Then
                    CtrVerifiche.CaricaGriglia(clBonusFiscali.VERIFICHE_DETRAZIONE.HprimoT, GUID_SCENARIO)
                Else
                    CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.HprimoT).Grid.BeginUpdate()
                    CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.HprimoT).InitGrid()
                    cCompilaMessaggiVerifica = New clCompilaVerificheDiLegge_Detrazioni(CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.HprimoT))
                    cCompilaMessaggiVerifica.ScriviVerificheDiLegge(clBonusFiscali.VERIFICHE_DETRAZIONE.HprimoT, IstanzaVerifiche, Nothing, Nothing)

                    CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.HprimoT).Grid.HideRows(1) = True
                    CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.HprimoT).Grid.EndUpdate()
                End If

                ' Verifica gets the HprimoT state with an empty type text, like every group after
                ' congruità.
                Verifica(clBonusFiscali.VERIFICHE_DETRAZIONE.HprimoT, clDetrazioni.StatoVerifiche(clDetrazioni.VERIFICHE.HprimoT), "")
            End If
        End If

        'detrazioni
        If daXML Then
            ' Detrazioni group: one grid, one state, same two-step gate.
            OK = clBonusFiscali.Verifica_Richiesta(clBonusFiscali.VERIFICHE_DETRAZIONE.Detrazioni, pScenarioCollettivo, progInterventoProgetto)
        Else
            OK = clBonusFiscali.Verifica_Richiesta(clBonusFiscali.VERIFICHE_DETRAZIONE.Detrazioni, pScenarioCollettivo, Nothing)
        End If

        If OK Then
            If (clDetrazioni.StatoVerifiche(clDetrazioni.VERIFICHE.Detrazioni) <> 0) Then

                If daXML Then
                    CtrVerifiche.CaricaGriglia(clBonusFiscali.VERIFICHE_DETRAZIONE.Detrazioni, GUID_SCENARIO)
                Else
                    CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.Detrazioni).Grid.BeginUpdate()
                    CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.Detrazioni).InitGrid()
                    cCompilaMessaggiVerifica = New clCompilaVerificheDiLegge_Detrazioni(CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.Detrazioni))
                    cCompilaMessaggiVerifica.ScriviVerificheDiLegge(clBonusFiscali.VERIFICHE_DETRAZIONE.Detrazioni, IstanzaVerifiche, Nothing, Nothing)

                    CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.Detrazioni).Grid.HideRows(1) = True
                    CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.Detrazioni).Grid.EndUpdate()

                End If

                Verifica(clBonusFiscali.VERIFICHE_DETRAZIONE.Detrazioni, clDetrazioni.StatoVerifiche(clDetrazioni.VERIFICHE.Detrazioni), "")
            End If
        End If

        'impianti
        'generatori   
        If daXML Then
            ' Generatore and SistemiImp share one gate and are loaded together whenever either is
            ' requested.
            OK = clBonusFiscali.Verifica_Richiesta(clBonusFiscali.VERIFICHE_DETRAZIONE.Generatore, pScenarioCollettivo, progInterventoProgetto) OrElse
                clBonusFiscali.Verifica_Richiesta(clBonusFiscali.VERIFICHE_DETRAZIONE.SistemiImp, pScenarioCollettivo, progInterventoProgetto)
        Else
            OK = clBonusFiscali.Verifica_Richiesta(clBonusFiscali.VERIFICHE_DETRAZIONE.Generatore, pScenarioCollettivo, Nothing) OrElse
                clBonusFiscali.Verifica_Richiesta(clBonusFiscali.VERIFICHE_DETRAZIONE.SistemiImp, pScenarioCollettivo, Nothing)
        End If

        If OK Then
            ' The two state tests sit inside a single pair of parentheses joined by OrElse, with
            ' the same effect as the separately bracketed form used in the other groups.
            If (clDetrazioni.StatoVerifiche(clDetrazioni.VERIFICHE.Generatore) <> 0 OrElse clDetrazioni.StatoVerifiche(clDetrazioni.VERIFICHE.SistemiImp) <> 0) Then

                If daXML Then
                    CtrVerifiche.CaricaGriglia(clBonusFiscali.VERIFICHE_DETRAZIONE.Generatore, GUID_SCENARIO)
                    CtrVerifiche.CaricaGriglia(clBonusFiscali.VERIFICHE_DETRAZIONE.SistemiImp, GUID_SCENARIO)
                Else
                    CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.Generatore).Grid.BeginUpdate()
                    CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.Generatore).InitGrid()

                    CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.SistemiImp).Grid.BeginUpdate()
                    CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.SistemiImp).InitGrid()


                    cCompilaMessaggiVerifica = New clCompilaVerificheDiLegge_Detrazioni(CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.Generatore))
                    cCompilaMessaggiVerifica.ScriviVerificheDiLegge(clBonusFiscali.VERIFICHE_DETRAZIONE.Generatore, IstanzaVerifiche, Nothing, Nothing)

                    cCompilaMessaggiVerifica = New clCompilaVerificheDiLegge_Detrazioni(CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.SistemiImp))
                    cCompilaMessaggiVerifica.ScriviVerificheDiLegge(clBonusFiscali.VERIFICHE_DETRAZIONE.SistemiImp, IstanzaVerifiche, Nothing, Nothing)

                    CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.Generatore).Grid.HideRows(1) = True
                    CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.Generatore).Grid.EndUpdate()

                    CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.SistemiImp).Grid.HideRows(1) = True
                    CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.SistemiImp).Grid.EndUpdate()
                End If

                Verifica(clBonusFiscali.VERIFICHE_DETRAZIONE.Generatore, clDetrazioni.StatoVerifiche(clDetrazioni.VERIFICHE.Generatore), "")
                Verifica(clBonusFiscali.VERIFICHE_DETRAZIONE.SistemiImp, clDetrazioni.StatoVerifiche(clDetrazioni.VERIFICHE.SistemiImp), "")
            End If
        End If

        'Progetto
        If daXML Then
            ' Progetto group, gated and filled exactly like the other single-member groups.
            OK = clBonusFiscali.Verifica_Richiesta(clBonusFiscali.VERIFICHE_DETRAZIONE.Progetto, pScenarioCollettivo, progInterventoProgetto)
        Else
            OK = clBonusFiscali.Verifica_Richiesta(clBonusFiscali.VERIFICHE_DETRAZIONE.Progetto, pScenarioCollettivo, Nothing)
        End If

        If OK Then
            If (clDetrazioni.StatoVerifiche(clDetrazioni.VERIFICHE.Progetto) <> 0) Then

                If daXML Then
                    CtrVerifiche.CaricaGriglia(clBonusFiscali.VERIFICHE_DETRAZIONE.Progetto, GUID_SCENARIO)
                Else
                    CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.Progetto).Grid.BeginUpdate()
                    CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.Progetto).InitGrid()
                    cCompilaMessaggiVerifica = New clCompilaVerificheDiLegge_Detrazioni(CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.Progetto))
                    cCompilaMessaggiVerifica.ScriviVerificheDiLegge(clBonusFiscali.VERIFICHE_DETRAZIONE.Progetto, IstanzaVerifiche, Nothing, Nothing)

                    CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.Progetto).Grid.HideRows(1) = True
                    CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.Progetto).Grid.EndUpdate()
                End If

                Verifica(clBonusFiscali.VERIFICHE_DETRAZIONE.Progetto, clDetrazioni.StatoVerifiche(clDetrazioni.VERIFICHE.Progetto), "")
            End If
        End If

        'AreaSerramenti
        If daXML Then
            ' AreaSerramenti mirrors Progetto; only the enum members change, in every place where
            ' they appear.
            OK = clBonusFiscali.Verifica_Richiesta(clBonusFiscali.VERIFICHE_DETRAZIONE.AreaSerramenti, pScenarioCollettivo, progInterventoProgetto)
        Else
            OK = clBonusFiscali.Verifica_Richiesta(clBonusFiscali.VERIFICHE_DETRAZIONE.AreaSerramenti, pScenarioCollettivo, Nothing)
        End If


        If OK Then
            If (clDetrazioni.StatoVerifiche(clDetrazioni.VERIFICHE.AreaSerramenti) <> 0) Then

                If daXML Then
                    CtrVerifiche.CaricaGriglia(clBonusFiscali.VERIFICHE_DETRAZIONE.AreaSerramenti, GUID_SCENARIO)
                Else
                    CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.AreaSerramenti).Grid.BeginUpdate()
                    CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.AreaSerramenti).InitGrid()
                    cCompilaMessaggiVerifica = New clCompilaVerificheDiLegge_Detrazioni(CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.AreaSerramenti))
                    cCompilaMessaggiVerifica.ScriviVerificheDiLegge(clBonusFiscali.VERIFICHE_DETRAZIONE.AreaSerramenti, IstanzaVerifiche, Nothing, Nothing)

                    CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.AreaSerramenti).Grid.HideRows(1) = True
                    CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.AreaSerramenti).Grid.EndUpdate()
                End If

                Verifica(clBonusFiscali.VERIFICHE_DETRAZIONE.AreaSerramenti, clDetrazioni.StatoVerifiche(clDetrazioni.VERIFICHE.AreaSerramenti), "")
            End If
        End If

        'asseveratori
        If daXML = True Then
            ' Assessor pair: the EmiliaRomagna and Piemonte request kinds; writing daXML = True
            ' here is the same test as daXML in the other groups.
            OK = clBonusFiscali.Verifica_Richiesta(clBonusFiscali.VERIFICHE_DETRAZIONE.EmiliaRomagna, pScenarioCollettivo, progInterventoProgetto) OrElse
                clBonusFiscali.Verifica_Richiesta(clBonusFiscali.VERIFICHE_DETRAZIONE.Piemonte, pScenarioCollettivo, progInterventoProgetto)
        Else
            OK = clBonusFiscali.Verifica_Richiesta(clBonusFiscali.VERIFICHE_DETRAZIONE.EmiliaRomagna, pScenarioCollettivo, Nothing) OrElse
                clBonusFiscali.Verifica_Richiesta(clBonusFiscali.VERIFICHE_DETRAZIONE.Piemonte, pScenarioCollettivo, Nothing)
        End If

        If OK Then
            ' The request kinds map to the differently named states Asseveratori_EmiliaRomagna and
            ' Asseveratori_Piemonte; either one non-zero loads both grids.
            If (clDetrazioni.StatoVerifiche(clDetrazioni.VERIFICHE.Asseveratori_EmiliaRomagna) <> 0 OrElse clDetrazioni.StatoVerifiche(clDetrazioni.VERIFICHE.Asseveratori_Piemonte) <> 0) Then

                If daXML Then
                    CtrVerifiche.CaricaGriglia(clBonusFiscali.VERIFICHE_DETRAZIONE.EmiliaRomagna, GUID_SCENARIO)
                    CtrVerifiche.CaricaGriglia(clBonusFiscali.VERIFICHE_DETRAZIONE.Piemonte, GUID_SCENARIO)
                Else
                    CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.EmiliaRomagna).Grid.BeginUpdate()
                    CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.EmiliaRomagna).InitGrid()

                    CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.Piemonte).Grid.BeginUpdate()
                    CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.Piemonte).InitGrid()


                    cCompilaMessaggiVerifica = New clCompilaVerificheDiLegge_Detrazioni(CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.EmiliaRomagna))
                    cCompilaMessaggiVerifica.ScriviVerificheDiLegge(clBonusFiscali.VERIFICHE_DETRAZIONE.EmiliaRomagna, IstanzaVerifiche, Nothing, Nothing)
                    cCompilaMessaggiVerifica = New clCompilaVerificheDiLegge_Detrazioni(CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.Piemonte))
                    cCompilaMessaggiVerifica.ScriviVerificheDiLegge(clBonusFiscali.VERIFICHE_DETRAZIONE.Piemonte, IstanzaVerifiche, Nothing, Nothing)

                    CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.EmiliaRomagna).Grid.HideRows(1) = True
                    CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.EmiliaRomagna).Grid.EndUpdate()

                    CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.Piemonte).Grid.HideRows(1) = True
                    CtrVerifiche.Griglia_Detrazione(clBonusFiscali.VERIFICHE_DETRAZIONE.Piemonte).Grid.EndUpdate()
                End If

                ' Each regional grid is verified with its own Asseveratori state.
                Verifica(clBonusFiscali.VERIFICHE_DETRAZIONE.EmiliaRomagna, clDetrazioni.StatoVerifiche(clDetrazioni.VERIFICHE.Asseveratori_EmiliaRomagna), "")
                Verifica(clBonusFiscali.VERIFICHE_DETRAZIONE.Piemonte, clDetrazioni.StatoVerifiche(clDetrazioni.VERIFICHE.Asseveratori_Piemonte), "")
            End If
        End If


        ' Runs after all groups, however many of them were loaded, so selection is set once on the
        ' final contents of CtrVerifiche.
        CtrVerifiche.SelectPrimaVerifica()

        ' The overall icon comes from clDetrazioni.Verificato with the same scenario and
        ' project-or-Nothing pair used in the gates above, so it is computed from the same inputs
        ' as the grid selection.
        If daXML Then
            SettaIconaVerifiche(clDetrazioni.Verificato(pScenarioCollettivo, progInterventoProgetto))
        Else
            SettaIconaVerifiche(clDetrazioni.Verificato(pScenarioCollettivo, Nothing))
        End If

        ' Restored on every path that got past the deserialization exit; under Resume Next this
        ' line still runs after a failing step above.
        Me.Cursor = Cursors.Default
    End Sub


End Class


End Namespace

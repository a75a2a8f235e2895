' Trims surplus heating (H), hot-water (W) and cooling (C) branches in each zone and checks their
' design power and emission terminals, adding a problem entry for each gap it finds. The shared
' routine runs per zone in this order: H branches per plant system, H orphans, W branches, W
' orphans, C branches per plant system, then C orphans. It saves the zone's branches after a
' change unless a valve-file comparison is requested. The private checks read class state (zones,
' plant systems, StatoIMPIANTO_H/C, gestioneProblematiche). Every routine uses On Error Resume
' Next, so a failing statement is skipped and the loops carry on.
#Region "Imports"

Imports System.Data.SqlClient
Imports System.IO
Imports System.Windows.Forms
Imports System.IO.Path
Imports System.Math
Imports System.Drawing
Imports VB = Microsoft.VisualBasic
Imports TERMOLOG.LogicalTool.Algebra

Imports System.Web

Imports System.IO.Compression




#End Region ' IMPORTS

#Region "Namespace Termolog"

Partial Public Class cl11300_2017
    Inherits TERMOLOG.cl11300

    ''' <summary>
    ''' ZoneRiscaldate is changed in place through each zone's branch collections. When
    ''' confrontaFileValvoleReg is True, every save call is skipped, so the removals stay in memory
    ''' only.
    ''' </summary>
    Public Shared Sub Epix5_Controllo_RamificazioniInEccesso_PerZR_PerSI(ByRef ZoneRiscaldate As TERMOLOG.Archivi.Edificio.clCollezione_ZoneRiscaldate, _
                                                                         ByVal SistemiImpiantistici_H As TERMOLOG.Archivi.cl_Collezione_SistemaImpiantistico_H, _
                                                                         ByVal SistemiImpiantistici_W As TERMOLOG.Archivi.cl_Collezione_SistemaImpiantistico_W, _
                                                                         ByVal SistemiImpiantistici_C As TERMOLOG.Archivi.cl_Collezione_SistemaImpiantistico_C, _
                                                                         ByVal confrontaFileValvoleReg As Boolean, ByVal Trento As Boolean)
        'è necessario eliminare le ramificazioni in eccesso.
        'se l'utente non ha confermato l'importazione del file delle valvole di regolazione
        'le ramificazioni in eccesso aumentano

        'la classe per il riscaldamento è inversa, nel corso del simulatore si è aggiunto lo sviluppo di ramificazioni 
        'dovute alle simulazioni e quindi numerose nelle zone che condividono sistemi impiantistici. 
        'è obsoleto e non sviluppabile nei nuovi casi. quindi come detto non si possono cancellare automaticamente le ramificazioni 
        'in eccesso perchè si cancellebbero importanti valvole di regolazione inserite dall'utente. 
        'si deve essere oggetivi, perchè pure quando straccio un documento dò per scontato che sia mio...
        'se l'utente non ha confermato l'importazione del file delle valvole di regolazione le ramificazioni in eccesso 
        'aumentano al contrario delle valvole di regolazione, in questo particolare caso imposto la scelta della valvola di regolazione 
        'preferenziale e cancello le gemelle in eccesso
        On Error Resume Next

        'cancella le ramificazioni idroniche in eccesso per singolo sistema impiantistico
        For Each zr As Archivi.Edificio.clZonaRiscaldata_11300 In ZoneRiscaldate
            ' Set by the H, W and C trimming passes but read only after the C pass. A zone where
            ' only H or W branches were trimmed is therefore saved there too.
            Dim bool_dovrebbecancellare As Boolean = False

            'generale
            'le coppie di terminali di emissione potrebbero essere anche coppie di distribuzione in write_fileXML... come segnalato da 884 parte 2

            Dim sih As Archivi.cl_SistemaImpiantistico_H = Nothing
            Dim rh As Archivi.cl_Collezione_Ramificazioni_H = Nothing
            '//////////////////////////////////////////////////////////////////////////////////////
            'cancella le ramificazioni idroniche in eccesso per singolo sistema impiantistico (IDRONICO)
            For Each sih In SistemiImpiantistici_H
                ' Branches of this zone that belong to one H plant system. Trimming starts only
                ' above two, so two branches per system are always left alone.
                rh = zr.Get_Ramificazioni_H_Di_Un_SI_H(sih.GUID)
                If rh.Count > 2 Then
                    Dim idValvole_daMantenere As String = ""
                    Dim idValvole_daMantenere_Bis As String = ""
                    ' Scans from the last branch backwards. The first active branch met becomes
                    ' the keeper and the second becomes the spare keeper, then the scan stops.
                    ' Example: [A active, B inactive, C active, D active] gives keeper D and spare
                    ' C.
                    For indice_t As Integer = rh.Count - 1 To 0 Step -1
                        If rh(indice_t).boolAttiva_2013 Then
                            If idValvole_daMantenere = "" Then
                                idValvole_daMantenere = rh(indice_t).GUID
                            Else
                                If idValvole_daMantenere_Bis = "" Then
                                    idValvole_daMantenere_Bis = rh(indice_t).GUID
                                    Exit For

                                End If
                            End If
                        End If
                    Next
                    ' Removes non-kept branches from the end until two remain. Walking downwards
                    ' keeps the lower indices valid after RemoveAt. Tracing the example: D and C
                    ' stay, B goes (count 3), A goes (count 2), exit. With no active branch,
                    ' [A,B,C,D] loses D and C and keeps A and B.
                    For indice_t As Integer = rh.Count - 1 To 0 Step -1

                        If rh(indice_t).GUID <> idValvole_daMantenere And _
                           rh(indice_t).GUID <> idValvole_daMantenere_Bis Then
                            ' Removing from both lists keeps the zone's data and the local count
                            ' in step; the exit test below depends on the local count.
                            zr.Ramificazioni_H.Remove(rh(indice_t))
                            rh.RemoveAt(indice_t)
                            bool_dovrebbecancellare = True
                        End If
                        If rh.Count = 2 Then Exit For
                    Next
                End If
            Next


            '///////////////////////////////////////////////////////////////////////////////
            Dim ramificazioni_H_zona_InEccesso As New TERMOLOG.Archivi.cl_Collezione_Ramificazioni_H

            'aumento in ZON
            'cancella le ramificazioni idroniche in eccesso per sola Zona (pdc)
            If zr.Ramificazioni_H IsNot Nothing Then
                ' Only existing-state branches whose GUID_SI matches no H plant system are
                ' collected. They are removed after the scan so this indexed loop over
                ' zr.Ramificazioni_H is not disturbed.
                For indice_t As Integer = 0 To zr.Ramificazioni_H.Count - 1
                    If zr.Ramificazioni_H(indice_t) Is Nothing Then Continue For
                    If zr.Ramificazioni_H(indice_t).Stato = "STATODIFATTO" Then
                        sih = Nothing
                        sih = SistemiImpiantistici_H.Find((zr.Ramificazioni_H(indice_t).GUID_SI))
                        If sih Is Nothing Then
                            'qua ci entra per Ramificazioni_H(indice_t).GUID_SI inesistente
                            'cancello la ramificazione
                            ramificazioni_H_zona_InEccesso.Add(zr.Ramificazioni_H(indice_t))
                        End If
                    End If

                Next
            End If

            ' A save is also forced when the project is flagged as having no heating system, even
            ' with no orphan branches.
            Dim SALVA_E_CARICA As Boolean = (ramificazioni_H_zona_InEccesso.Count > 0) OrElse (Archivi.ClGlobal.prog.EdificioNonDotatoDiImpianto_RISC_2013)

            ' Removes orphans from the front of the list. The loop stops as soon as the zone has
            ' no H branches left.
            Do While ramificazioni_H_zona_InEccesso.Count > 0
                zr.Ramificazioni_H.Remove(ramificazioni_H_zona_InEccesso.Item(0))
                If zr.Ramificazioni_H Is Nothing Or zr.Ramificazioni_H.Count = 0 Then
                    Exit Do
                End If
                ramificazioni_H_zona_InEccesso.RemoveAt(0)
            Loop
            ' The same calculation zone serves H, W and C, so this single save writes the zone's
            ' branch state.
            If SALVA_E_CARICA Then
                If confrontaFileValvoleReg = False Then
                    zr.Salva_Ramificazioni_2013()
                End If
                'la zona di calcolo è la stessa per H / W / C 

            End If
            ' W branches are handled per zone, not per plant system, and only one is kept.
            Dim Ramificazioni_W_zona As TERMOLOG.Archivi.cl_Collezione_Ramificazioni_W = zr.Get_Ramificazioni_W_Attive("STATODIFATTO")
            If Ramificazioni_W_zona.Count > 1 Then
                'DO SOLO LA PRIMA TROVATA ATTIVA
                'cancella in delete le ramificazioni Acquedottistiche non attive
                Dim id_daMantenere As String = ""

                ' The last branch flagged boolAttiva_2013 is the one kept; the scan stops at the
                ' first hit from the end.
                For indice_i As Integer = Ramificazioni_W_zona.Count - 1 To 0 Step -1

                    If Ramificazioni_W_zona(indice_i).boolAttiva_2013 Then
                        id_daMantenere = Ramificazioni_W_zona(indice_i).GUID
                        Exit For
                    End If

                Next
                ' Removes every other branch from the end until one remains. If none is flagged
                ' active, the first branch in the list survives.
                For indice_i As Integer = Ramificazioni_W_zona.Count - 1 To 0 Step -1

                    If Ramificazioni_W_zona(indice_i).GUID <> id_daMantenere Then
                        zr.Ramificazioni_W.Remove(Ramificazioni_W_zona(indice_i))
                        Ramificazioni_W_zona.RemoveAt(indice_i)
                        bool_dovrebbecancellare = True
                    End If
                    If Ramificazioni_W_zona.Count = 1 Then Exit For
                Next

            End If
            Dim ramificazioni_W_zona_InEccesso As New TERMOLOG.Archivi.cl_Collezione_Ramificazioni_W
            'aumento in ZON
            'cancella le ramificazioni acs in eccesso per sola Zona
            If zr.Ramificazioni_W IsNot Nothing Then
                ' Collects existing-state W branches whose GUID_SI is not among the W plant
                ' systems. Unlike the H scan, there is no Nothing check on the entries.
                For indice_t As Integer = 0 To zr.Ramificazioni_W.Count - 1
                    If zr.Ramificazioni_W(indice_t).Stato = "STATODIFATTO" Then
                        Dim si_W As TERMOLOG.Archivi.cl_SistemaImpiantistico_W = Nothing
                        si_W = SistemiImpiantistici_W.Find((zr.Ramificazioni_W(indice_t).GUID_SI))
                        If si_W Is Nothing Then
                            'qua ci entra per Ramificazioni_W(indice_t).GUID_SI inesistente
                            'cancello la ramificazione
                            ramificazioni_W_zona_InEccesso.Add(zr.Ramificazioni_W(indice_t))
                        End If
                    End If
                Next
            End If


            ' A save is also forced for a zone classed as residential (with the Trento flag passed
            ' through) when the project has no hot-water system.
            SALVA_E_CARICA = (ramificazioni_W_zona_InEccesso.Count > 0) OrElse ((Archivi.clDati.CLASSIFICAZIONE_E_Residenziale(zr.Classificazione, zr.SubClassificazione, True, Trento)) AndAlso (Archivi.ClGlobal.prog.EdificioNonDotatoDiImpianto_ACS_2013))

            ' Same front-removal pattern as for H; it stops once the zone has no W branches.
            Do While ramificazioni_W_zona_InEccesso.Count > 0

                zr.Ramificazioni_W.Remove(ramificazioni_W_zona_InEccesso.Item(0))
                If zr.Ramificazioni_W Is Nothing Or zr.Ramificazioni_W.Count = 0 Then
                    Exit Do
                End If
                ramificazioni_W_zona_InEccesso.RemoveAt(0)

                'non vanno cancellate rappresenta un obbligo tbe_classificazione_zr = 6 or 7
            Loop
            If SALVA_E_CARICA Then
                If confrontaFileValvoleReg = False Then
                    zr.Salva_Ramificazioni_2013()
                End If
            End If
            '///////////////////////////////////  

            For Each SIC In SistemiImpiantistici_C
                ' C branches are trimmed per cooling plant system exactly like H: up to two active
                ' branches are kept, scanning from the end.
                Dim Ramificazioni_C_zona As TERMOLOG.Archivi.cl_Collezione_Ramificazioni_C = zr.Get_Ramificazioni_C_Di_Un_SI_C(SIC.GUID)

                If Ramificazioni_C_zona.Count > 2 Then

                    Dim id_daMantenere As String = ""
                    Dim id_daMantenere_bis As String = ""
                    ' The last active branch becomes id_daMantenere and the one before it becomes
                    ' id_daMantenere_bis; the scan stops once both are set.
                    For indice_i As Integer = Ramificazioni_C_zona.Count - 1 To 0 Step -1

                        If Ramificazioni_C_zona(indice_i).boolAttiva_2013 Then
                            If id_daMantenere = "" Then
                                id_daMantenere = Ramificazioni_C_zona(indice_i).GUID
                            Else
                                If id_daMantenere_bis = "" Then
                                    id_daMantenere_bis = Ramificazioni_C_zona(indice_i).GUID
                                    Exit For

                                End If
                            End If
                        End If

                    Next
                    ' Removes from the end until two remain. Example: [A inactive, B active, C
                    ' inactive] keeps B, removes C and stops at two, leaving A and B.
                    For indice_i As Integer = Ramificazioni_C_zona.Count - 1 To 0 Step -1


                        If Ramificazioni_C_zona(indice_i).GUID <> id_daMantenere And _
            Ramificazioni_C_zona(indice_i).GUID <> id_daMantenere_bis Then
                            zr.Ramificazioni_C.Remove(Ramificazioni_C_zona(indice_i))
                            Ramificazioni_C_zona.RemoveAt(indice_i)
                            bool_dovrebbecancellare = True
                        End If

                        If Ramificazioni_C_zona.Count = 2 Then Exit For


                    Next
                End If


            Next
            ' One save covers any trimming done in the H, W or C passes above.
            If bool_dovrebbecancellare = True Then
                If confrontaFileValvoleReg = False Then
                    zr.Salva_Ramificazioni_2013()
                End If
            End If

            Dim ramificazioni_C_zona_InEccesso As New TERMOLOG.Archivi.cl_Collezione_Ramificazioni_C

            'aumento in ZON
            'cancella le ramificazioni di impianto in eccesso per sola Zona
            If zr.Ramificazioni_C IsNot Nothing Then
                ' Existing-state C branches pointing to a missing cooling plant system are
                ' collected for removal.
                For indice_c As Integer = 0 To zr.Ramificazioni_C.Count - 1
                    If zr.Ramificazioni_C(indice_c).Stato = "STATODIFATTO" Then
                        Dim si_c As TERMOLOG.Archivi.cl_SistemaImpiantistico_C = Nothing
                        si_c = SistemiImpiantistici_C.Find((zr.Ramificazioni_C(indice_c).GUID_SI))
                        If si_c Is Nothing Then
                            'qua ci entra per Ramificazioni_C(indice_c).GUID_SI inesistente
                            'cancello la ramificazione
                            ramificazioni_C_zona_InEccesso.Add(zr.Ramificazioni_C(indice_c))
                        End If
                    End If
                Next
            End If
            ' For C, only orphans trigger this save; there is no project-level override as there
            ' is for H and W.
            SALVA_E_CARICA = (ramificazioni_C_zona_InEccesso.Count > 0)

            ' Front-removal as before, ending early once the zone's C collection is empty.
            Do While ramificazioni_C_zona_InEccesso.Count > 0
                zr.Ramificazioni_C.Remove(ramificazioni_C_zona_InEccesso.Item(0))
                If zr.Ramificazioni_C Is Nothing Or zr.Ramificazioni_C.Count = 0 Then
                    Exit Do
                End If
                ramificazioni_C_zona_InEccesso.RemoveAt(0)
            Loop

            If SALVA_E_CARICA Then
                If confrontaFileValvoleReg = False Then
                    zr.Salva_Ramificazioni_2013()
                End If
            End If

        Next 'zona


    End Sub

    ''' <summary>
    ''' Reports every active branch of a non-aeraulic cooling system with Fi_des = 0 in each zone of
    ''' ZoneRaffrescate. It is skipped entirely when the project has no cooling system. Branches are
    ''' taken in the state held in StatoIMPIANTO_C.
    ''' </summary>
    Private Sub Epix5_C_Controllo_FiDes()

        On Error Resume Next

        For Each zr As Archivi.Edificio.clZonaRiscaldata_11300 In ZoneRaffrescate

            For Each sic_C As Archivi.cl_SistemaImpiantistico_C In SistemiImpiantistici_C
                ' Aeraulic systems are skipped.
                If sic_C.IsAeraulico Then Continue For ' sono qua solo x Ceck D&D
                ' The first branch of each zone/system pair is named with the "primo" resource
                ' text and the later ones with "secondo". The flag resets for every plant system.
                Dim primo_C As Boolean = True
                Dim ramificazioni_C_ATTIVE As Archivi.cl_Collezione_Ramificazioni_C = zr.Get_Ramificazioni_C_Attive_Di_Un_SI_C(sic_C.GUID, StatoIMPIANTO_C)
                For Each rc As Archivi.cl_Ramificazione_C In ramificazioni_C_ATTIVE
                    ' With And, both conditions are evaluated. Only an exact zero is reported
                    ' here, while the heating check also reports negative values.
                    If Not progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 And rc.Fi_des = 0 Then 'FORSE MANCANO I LOCALI PER IL controllo logica sarebbe riscaldata e prgettoCorrente.EdificioNonDotatoDiImpianto_RISC_2013
                        Dim Errorenew4 As New TERMOLOG.Strumenti.clErrore
                        Errorenew4.Categoria = TERMOLOG.Strumenti.clErrore.E_CATEGORIA.DATI_GENERALI
                        Errorenew4.Descrizione = My.Resources.Non_sono_state_inserite_le_pot & IIf(primo_C, My.Resources.primo, My.Resources.secondo) & My.Resources._terminale_della_zona_raffresc & zr.Descrizione & My.Resources._per_il_sistema_impiantistico & sic_C.Nome & My.Resources._Il_valore_della_potenza_dei_t & _
        " Se hai indicato 'Ricava il dato dei parametri dei terminali di emissione' devi compilare la tabella sottostante con almeno un terminale di emissione; altrimenti puoi togliere la spunta e inserire direttamente il valore di ponteza nella casella accanto."
                        ' Marked as serious and as a calculation error, with a suggestion taken
                        ' from the FAQ entry TRASMITTANZA_TERMICA_VUOTO.
                        Errorenew4.Grave = True
                        Errorenew4.ErroreDiCalcolo = True
                        Errorenew4.Suggerimento = TERMOLOG.Strumenti.clErrori11300.GetSuggerimento_FAQ(Strumenti.clErrori11300.E_SUGGERIMENTO.TRASMITTANZA_TERMICA_VUOTO)
                        gestioneProblematiche.Add(Errorenew4)
                        Errorenew4 = Nothing
                    End If
                    ' Cleared after the first branch whether or not an error was added, so
                    ' numbering follows branch position, not error count.
                    primo_C = False
                Next

            Next
        Next
    End Sub
    ''' <summary>
    ''' Checks only hydronic heating systems with analytical distribution. Every active branch of
    ''' such a system with no emission terminals in its coll_TerminaliEmissione produces a serious
    ''' calculation error per zone.
    ''' </summary>
    Private Sub Epix5_H_Controllo_TerminaliEmissionePresenti()

        On Error Resume Next

        For Each sih As Archivi.cl_SistemaImpiantistico_H In SistemiImpiantistici_H
            If sih.IsIdronico = True Then
                If sih.Distribuzione_E_Analitica Then
                    For Each ZR As Archivi.Edificio.clZonaRiscaldata_11300 In ZoneRiscaldate
                        Dim primo_H As Boolean = True
                        ' Active branches are read in the state held in StatoIMPIANTO_H; primo_H
                        ' labels the first one as in the cooling check.
                        For Each rh As Archivi.cl_Ramificazione_H In ZR.Get_Ramificazioni_H_Attive_Di_Un_SI_H(sih.GUID, StatoIMPIANTO_H)
                            If rh.coll_TerminaliEmissione.Count = 0 Then
                                Dim Errorenew34 As New TERMOLOG.Strumenti.clErrore
                                Errorenew34.Categoria = TERMOLOG.Strumenti.clErrore.E_CATEGORIA.DATI_GENERALI
                                Errorenew34.Descrizione = My.Resources.Resources.Per_valutare_correttamente_la_ & IIf(primo_H, My.Resources.primo, My.Resources.secondo) & My.Resources._terminale_della_zona_riscalda & ZR.Descrizione & My.Resources._per_il_sistema_impiantistico & sih.Nome & "]."
                                Errorenew34.Grave = True
                                Errorenew34.ErroreDiCalcolo = True
                                gestioneProblematiche.Add(Errorenew34)
                                Errorenew34 = Nothing
                            End If
                            primo_H = False
                        Next
                    Next
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Works in two passes. The first fills a missing Fi_des for zones with exactly one active H
    ''' branch; the second reports active non-aeraulic H branches whose Fi_des is still zero or
    ''' negative. The order matters: values computed in the first pass are seen by the second.
    ''' </summary>
    Private Sub Epix5_H_Controllo_FiDes()
        On Error Resume Next

        Dim nome_TxtSingolo As String
        'txt x momento
        If AbilitaTXT = True Then
            ' When AbilitaTXT is set, each computed value is logged to a text file named by
            ' CreaNomeTxt_2013. The file is overwritten, not appended.
            nome_TxtSingolo = CreaNomeTxt_2013("H_Controllo_FiDes", False) ' TOLGO DATO CHE STA DENTRO IL RUN PATH XXX
            ' The writer is held in the class field swrScrivi and closed after the first pass only
            ' under the same flag.
            swrScrivi = New System.IO.StreamWriter(nome_TxtSingolo & ".txt", False)
        End If

        'PER ESSENDO IN COERENZ SINGOLO SISTEMA IMPIANT DA SOLO IN ZONA
        For Each zr As Archivi.Edificio.clZonaRiscaldata_11300 In ZoneRiscaldate

            'Per H PdC
            If zr.Get_Ramificazioni_H_Attive(StatoIMPIANTO_H).Count = 1 Then 'è magic number... con delete diventa per pdc sola x ora 
                ' Takes the only active branch. The list is fetched a second time rather than
                ' reused from the count test above.
                Dim Rh As Archivi.cl_Ramificazione_H = zr.Get_Ramificazioni_H_Attive(StatoIMPIANTO_H)(0)
                If Rh.Fi_des = 0 Then
                    ' The design power comes from the zone's emission calculation, given the
                    ' building, project, temp folder and zone Id. The branch is saved only when
                    ' CONFRONTA_fileValvoleRegolazione is empty.
                    Rh.Fi_des = ctrZONA_Emissione_2013.CalcolaFieDes(Edificio, progettoCorrente, folderTemp, zr.Id)
                    If AbilitaTXT = True Then swrScrivi.WriteLine("Zona riscaldata: " & zr.Descrizione & " - Fi_des [W]: " & Rh.Fi_des)
                    If CONFRONTA_fileValvoleRegolazione = "" Then zr.Salva_Ramificazioni_2013()

                End If
                Rh = Nothing
            End If

        Next

        'txt x momento
        If AbilitaTXT = True Then swrScrivi.Close()

        For Each zr As Archivi.Edificio.clZonaRiscaldata_11300 In ZoneRiscaldate


            For Each sih As Archivi.cl_SistemaImpiantistico_H In SistemiImpiantistici_H
                If sih.IsAeraulico Then Continue For

                Dim primo_H As Boolean = True
                ' Runs over every heated zone and plant system again, so a branch filled in above
                ' no longer triggers an error unless the computed value is zero or negative.
                For Each Rh As Archivi.cl_Ramificazione_H In zr.Get_Ramificazioni_H_Attive_Di_Un_SI_H(sih.GUID, StatoIMPIANTO_H)
                    ' Uses <= 0, so negative values are reported as well as missing ones.
                    If Rh.Fi_des <= 0 Then
                        Dim Errorenew5 As New TERMOLOG.Strumenti.clErrore
                        Errorenew5.Categoria = TERMOLOG.Strumenti.clErrore.E_CATEGORIA.DATI_GENERALI
                        Errorenew5.Descrizione = My.Resources.Non_sono_state_inserite_le_pot0 & IIf(primo_H, My.Resources.primo, My.Resources.secondo) & My.Resources._terminale_della_zona_riscalda & zr.Descrizione & My.Resources._per_il_sistema_impiantistico & sih.Nome & My.Resources._Il_valore_della_potenza_dei_t & _
                            " Se hai indicato 'Ricava il dato dei parametri dei terminali di emissione' devi compilare la tabella sottostante con almeno un terminale di emissione; altrimenti puoi togliere la spunta e inserire direttamente il valore di ponteza nella casella accanto."
                        Errorenew5.Grave = True
                        Errorenew5.ErroreDiCalcolo = True
                        gestioneProblematiche.Add(Errorenew5)
                        Errorenew5 = Nothing
                    End If
                    primo_H = False
                Next
            Next

        Next

    End Sub


End Class

#End Region 'NAMESPACE

' Builds, for each property unit, the pipe-separated list of active thermal plants that its heated
' zones reach through the H, W and C systems, and keeps the result in three shared dictionaries. A
' second routine computes renewable primary energy figures with the solid biomass share removed.
' It does so only when the Lombardia calculation runs for a municipality outside the biomass zone,
' and it returns a text log of the choice. A third routine prunes from a unit's output certificate
' the plants that none of that unit's zones uses. Each routine runs under On Error Resume Next, so
' a failing statement is skipped and the rest continues.
Option Explicit On
Option Infer Off

Imports System.Math
Imports System.Text
Imports TERMOLOG.Archivi

Partial Public Class cl11300_2017
    Inherits cl11300

    ''' <summary>
    ''' Rebuilds pDizioUI_CT_H, _W and _C, keyed by GUID_UI, with values such as "CT1|CT2". A zone
    ''' with at least one active "STATODIFATTO" branch of a system has the active plant for that
    ''' system looked up and recorded under the zone's unit. Example: zone A of unit U uses a system
    ''' served by CT1 and zone B of U one served by CT2, so U ends with "CT1|CT2".
    ''' </summary>
    Public Sub CalcolaConnessioni_UI_CT()

        On Error Resume Next
        'pDizioUI_CT_H & pDizioUI_CT_W & pDizioUI_CT_C contengono "lo stato corrente al momento del salvataggio del certificato 2021"
        'da chiamare nel momento in cui viene confermato un eventuale nuovo salvataggio. Tutte le ZU verranno sganciate dalla CT e l'utente dovrà riassegnarle. 
        pDizioUI_CT_H.Clear()
        pDizioUI_CT_W.Clear()
        pDizioUI_CT_C.Clear()

        ' Holds the system GUIDs already resolved for the current zone, so a system with several
        ' active branches is not looked up again. It is emptied after the H and W passes so the
        ' next pass starts fresh.
        Dim Lista_GUID_SI_gestiti As New List(Of String)
        Dim mycentrale As cl_CentraleTermica

        For Each classe As Edificio.clZonaRiscaldata_11300 In ZoneRiscaldate

            For Each mysi As cl_SistemaImpiantistico_H In SistemiImpiantistici_H
                Dim mycoll As cl_Collezione_Ramificazioni_H = classe.Get_Ramificazioni_H_Attive_Di_Un_SI_H(mysi.GUID, "STATODIFATTO")
                ' The branch count only decides whether the zone uses the system; the index is
                ' never read. Zero active branches means the system is skipped for this zone.
                For i As Integer = 0 To mycoll.Count - 1
                    If Not Lista_GUID_SI_gestiti.Contains(mysi.GUID) Then
                        For j As Integer = 0 To Edificio.CentraliTermiche.Count - 1
                            ' The search depends only on the system GUID, not on j, so the loop
                            ' bound only caps how many times it is tried. Exit For ends the loop
                            ' at the first plant found.
                            mycentrale = Edificio.CentraliTermiche.Find_By_GUID_SI_H(mysi.GUID, "") 'solo centrali attive
                            If mycentrale Is Nothing Then Continue For
                            If mycentrale IsNot Nothing Then
                                If Not pDizioUI_CT_H.ContainsKey(classe.GUID_UI) Then
                                    pDizioUI_CT_H.Add(classe.GUID_UI, mycentrale.GUID)
                                    ' A system is marked as handled only when it creates the
                                    ' unit's entry. When it appends instead, later branches of the
                                    ' same system repeat the lookup, and the IndexOf check keeps
                                    ' repeats out of the list.
                                    Lista_GUID_SI_gestiti.Add(mysi.GUID)
                                Else
                                    ' A second zone of the same unit appends to the existing
                                    ' value, unless that GUID is already in the list, so each
                                    ' GUID appears once.
                                    If Array.IndexOf(pDizioUI_CT_H(classe.GUID_UI).Split("|"c), mycentrale.GUID) < 0 Then
                                        pDizioUI_CT_H(classe.GUID_UI) &= "|" & mycentrale.GUID
                                    End If
                                End If

                                Exit For
                            End If
                        Next
                    End If
                Next
            Next
            Lista_GUID_SI_gestiti.Clear()

            ' Mirrors the H pass with its own dictionary and Find_By_GUID_SI_W. Both branches
            ' leave the plant loop as soon as a plant is found.
            For Each mysi As cl_SistemaImpiantistico_W In SistemiImpiantistici_W
                Dim mycoll As cl_Collezione_Ramificazioni_W = classe.Get_Ramificazioni_W_Attive_Di_Un_SI_W(mysi.GUID, "STATODIFATTO")
                For i As Integer = 0 To mycoll.Count - 1
                    If Not Lista_GUID_SI_gestiti.Contains(mysi.GUID) Then
                        For j As Integer = 0 To Edificio.CentraliTermiche.Count - 1
                            mycentrale = Edificio.CentraliTermiche.Find_By_GUID_SI_W(mysi.GUID, "") 'solo centrali attive
                            If mycentrale Is Nothing Then Continue For
                            If mycentrale IsNot Nothing Then
                                If Not pDizioUI_CT_W.ContainsKey(classe.GUID_UI) Then
                                    pDizioUI_CT_W.Add(classe.GUID_UI, mycentrale.GUID)
                                    Lista_GUID_SI_gestiti.Add(mysi.GUID)
                                    Exit For
                                Else
                                    If Array.IndexOf(pDizioUI_CT_W(classe.GUID_UI).Split("|"c), mycentrale.GUID) < 0 Then pDizioUI_CT_W(classe.GUID_UI) &= "|" & mycentrale.GUID
                                    Exit For
                                End If

                            End If
                        Next
                    End If
                Next
            Next
            Lista_GUID_SI_gestiti.Clear()

            ' Same pattern as the W pass, filling pDizioUI_CT_C through Find_By_GUID_SI_C.
            For Each mysi As cl_SistemaImpiantistico_C In SistemiImpiantistici_C
                Dim mycoll As cl_Collezione_Ramificazioni_C = classe.Get_Ramificazioni_C_Attive_Di_Un_SI_C(mysi.GUID, "STATODIFATTO")
                For i As Integer = 0 To mycoll.Count - 1
                    If Not Lista_GUID_SI_gestiti.Contains(mysi.GUID) Then
                        For j As Integer = 0 To Edificio.CentraliTermiche.Count - 1
                            mycentrale = Edificio.CentraliTermiche.Find_By_GUID_SI_C(mysi.GUID, "") 'solo centrali attive
                            If mycentrale Is Nothing Then Continue For
                            If mycentrale IsNot Nothing Then
                                If Not pDizioUI_CT_C.ContainsKey(classe.GUID_UI) Then
                                    pDizioUI_CT_C.Add(classe.GUID_UI, mycentrale.GUID)
                                    Lista_GUID_SI_gestiti.Add(mysi.GUID)
                                    Exit For
                                Else
                                    If Array.IndexOf(pDizioUI_CT_C(classe.GUID_UI).Split("|"c), mycentrale.GUID) < 0 Then pDizioUI_CT_C(classe.GUID_UI) &= "|" & mycentrale.GUID
                                    Exit For
                                End If

                            End If
                        Next
                    End If
                Next
            Next

        Next

    End Sub


    ''' <summary>
    ''' Sets Qp_H_ren_ComuneC2 and Qp_W_ren_ComuneC2 on the certificate passed in and returns a
    ''' readable log of the decision and the values. Removal happens only when
    ''' StoCalcolando_LOMBARDIA is set and ZonaBiomassa is false. In every other case the figures
    ''' are copied unchanged.
    ''' </summary>
    Private Function RimuoviContributoBiomassa(ByRef Certificazione As clCertificazione_OUTPUT) As String

        On Error Resume Next
        Dim s As New StringBuilder

        s.AppendLine("-- RimuoviContributoBiomassa --")
        Dim rimuovoBiomassa As Boolean = False
        If StoCalcolando_LOMBARDIA Then

            s.AppendLine("Calcolo in modalità Lombardia")
            If progettoCorrente.istanzaComune.ZonaBiomassa Then
                s.AppendLine("Comune in zona C2")
            Else
                s.AppendLine("Comune non in zona C2")
                rimuovoBiomassa = True
            End If

        Else
            s.AppendLine("Non calcolo in modalità Lombardia")
        End If


        If rimuovoBiomassa Then
            s.AppendLine("Rimuovo il contributo di biomassa")
            s.Append("Biomassa H: ")
            s.AppendLine(Certificazione.Qp_i_ren_BIOMASSA_SOLIDA_H)
            s.Append("Biomassa W: ")
            s.AppendLine(Certificazione.Qp_i_ren_BIOMASSA_SOLIDA_W)
            ' Example: Qp_H_ren 100 and Qp_i_ren_BIOMASSA_SOLIDA_H 30 give Qp_H_ren_ComuneC2 70.
            ' The W pair on the next line is handled the same way.
            Certificazione.Qp_H_ren_ComuneC2 = Certificazione.Qp_H_ren - Certificazione.Qp_i_ren_BIOMASSA_SOLIDA_H
            Certificazione.Qp_W_ren_ComuneC2 = Certificazione.Qp_W_ren - Certificazione.Qp_i_ren_BIOMASSA_SOLIDA_W
        Else
            s.AppendLine("Non rimuovo il contributo di biomassa")
            Certificazione.Qp_H_ren_ComuneC2 = Certificazione.Qp_H_ren
            Certificazione.Qp_W_ren_ComuneC2 = Certificazione.Qp_W_ren
        End If

        s.Append("Qp_H_ren C2: ")
        s.AppendLine(Certificazione.Qp_H_ren_ComuneC2)
        s.Append("Qp_W_ren C2: ")
        s.AppendLine(Certificazione.Qp_W_ren_ComuneC2)

        ' Ends the returned text with an empty line, separating it from any text placed after it.
        s.AppendLine(String.Empty)

        Return s.ToString()
    End Function

    ''' <summary>
    ''' Removes from ui's out_Certificazione_2013 every C, H or W plant that no zone of this unit
    ''' uses under the current StatoIMPIANTO_C, _H or _W. Only zones whose GUID_UI equals ui.GUID
    ''' are counted, so a plant used only by another unit's zones is removed here too.
    ''' </summary>
    Private Sub Semplifica(ui As Edificio.UnitàImmobiliare)
        On Error Resume Next

        Dim count As Integer
        Dim CT_da_Cancellare_C As New List(Of cl_CentraleTermica)
        Dim CT_da_Cancellare_H As New List(Of cl_CentraleTermica)
        Dim CT_da_Cancellare_W As New List(Of cl_CentraleTermica)

        ' Plants are first collected into the CT_da_Cancellare lists and removed in a later pass.
        ' Removing from a List while For Each walks it throws InvalidOperationException.
        For Each ct As cl_CentraleTermica In CType(ui.out_Certificazione_2013.CentraliTermiche_C, List(Of cl_CentraleTermica))
            count = 0
            For Each ZU As Edificio.clZonaRiscaldata_11300 In ZoneRiscaldate
                If ZU.GUID_UI = ui.GUID Then
                    If ZU.Get_Utilizza_Una_CT_C(ct, StatoIMPIANTO_C) Then count += 1
                End If
            Next
            ' Only a zero count matters: a single zone using the plant is enough to keep it.
            If count = 0 Then CT_da_Cancellare_C.Add(ct)
        Next

        For Each ct As cl_CentraleTermica In CType(ui.out_Certificazione_2013.CentraliTermiche_H, List(Of cl_CentraleTermica))
            count = 0
            For Each ZU As Edificio.clZonaRiscaldata_11300 In ZoneRiscaldate
                If ZU.GUID_UI = ui.GUID Then
                    If ZU.Get_Utilizza_Una_CT_H(ct, StatoIMPIANTO_H) Then count += 1
                End If
            Next
            If count = 0 Then CT_da_Cancellare_H.Add(ct)
        Next

        For Each ct As cl_CentraleTermica In CType(ui.out_Certificazione_2013.CentraliTermiche_W, List(Of cl_CentraleTermica))
            count = 0
            For Each ZU As Edificio.clZonaRiscaldata_11300 In ZoneRiscaldate
                If ZU.GUID_UI = ui.GUID Then
                    If ZU.Get_Utilizza_Una_CT_W(ct, StatoIMPIANTO_W) Then count += 1
                End If
            Next
            If count = 0 Then CT_da_Cancellare_W.Add(ct)
        Next

        ' List.Remove drops the first matching entry of each collected plant. A plant absent from
        ' the list is ignored.
        For i As Integer = 0 To CT_da_Cancellare_C.Count - 1
            ui.out_Certificazione_2013.CentraliTermiche_C.Remove(CT_da_Cancellare_C.Item(i))
        Next
        For i As Integer = 0 To CT_da_Cancellare_H.Count - 1
            ui.out_Certificazione_2013.CentraliTermiche_H.Remove(CT_da_Cancellare_H.Item(i))
        Next
        For i As Integer = 0 To CT_da_Cancellare_W.Count - 1
            ui.out_Certificazione_2013.CentraliTermiche_W.Remove(CT_da_Cancellare_W.Item(i))
        Next

    End Sub

    ''' <summary>
    ''' No explicit values are given, so POMPA_NORMALE is 0 and POMPA_SEMPLIFICATA is 1.
    ''' </summary>
    Private Enum E_CONTROLLO_QOS
        POMPA_NORMALE
        POMPA_SEMPLIFICATA
    End Enum

End Class

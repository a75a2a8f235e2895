' Removes a plant system (SI) from the current building for one service: heating (H), hot water
' (W) or cooling (C). SI_Elimina refuses to remove the last SI of a service. It then asks which
' central plant (CT), air handling unit (UTA) or central storage still refers to the SI. If a CT
' or UTA does, a frmSI_Elimina dialog asks whether to delete the central or only drop the service
' from it. After confirmation it deletes the storage and the SI, calls
' SI_RimuoviRamificazioniDelSIDalleZone to strip the SI's branches from every zone, and refreshes
' the zone control of that service.
Imports System.Data.SqlTypes
Imports System.Xml.Serialization
Imports System.Web
Imports DevComponents.DotNet.Controls
Imports System.Data.SqlClient
Imports System.Data.SqlServerCe
Imports Syncfusion.GridConverter
Imports Syncfusion.Data.Extensions
Imports Syncfusion.XlsIO
Imports Syncfusion.Windows.Forms.Tools
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi.Clima
Imports TERMOLOG.Enum
Imports TERMOLOG.Strumenti.Miscellanea
Imports System.Globalization.CultureInfo
Imports TERMOLOG.ArchiviUI
Imports TERMOLOG.Archivi.clRelazioneGenerica
Imports TERMOLOG.Archivi.cl_SistemaImpiantistico
Imports TERMOLOG.Archivi.cl_CentraleTermica
Imports ArchiviEnum = TERMOLOG.Archivi.clDati

Partial Public Class frmTermolog
    Inherits DevComponents.DotNetBar.RibbonForm

#Region "1 - VARIABILI"

#End Region

#Region "2 - PROGETTO CORRENTE"



#End Region

#Region "11 - DA VERIFICARE"

    ''' <summary>
    ''' Deletes the SI whose GUID is GUID_SI from the pEdificio list for singoloServizio, together
    ''' with the CT, UTA and storage that depend on it. Cancelling the dialog leaves everything
    ''' unchanged.
    ''' </summary>
    Private Sub SI_Elimina(ByVal GUID_SI As String, ByVal singoloServizio As ArchiviEnum.E_SINGOLO_SERVIZIO)
        ' Any runtime error skips the failing statement and carries on with the next one. A Find
        ' that returns Nothing therefore does not stop the method.
        On Error Resume Next

        'NON POSSO ELIMINARE UN SI SE NELL'EDIFICIO NE RIMANE SOLO UNO
        Dim boolUnicoSInelServizio As Boolean = False

        ' The check is Count = 1 only. With an empty list the flag stays False and the method goes
        ' on.
        Select Case singoloServizio
            Case ArchiviEnum.E_SINGOLO_SERVIZIO.H
                boolUnicoSInelServizio = (pEdificio.SistemiImpiantistici_H.Count = 1)
            Case ArchiviEnum.E_SINGOLO_SERVIZIO.W
                boolUnicoSInelServizio = (pEdificio.SistemiImpiantistici_W.Count = 1)
            Case ArchiviEnum.E_SINGOLO_SERVIZIO.C
                boolUnicoSInelServizio = (pEdificio.SistemiImpiantistici_C.Count = 1)
        End Select

        ' Leaving here happens before anything is removed, so the building is untouched.
        If boolUnicoSInelServizio Then
            MsgBox(My.Resources.Non_posso_eliminare_l_unico_si, MsgBoxStyle.Information, My.Resources.Attenzione)
            Exit Sub
        End If

        Dim SI_Utilizzato_X_CT As Boolean
        ' These hold the key of the CT that uses the SI, per service. They stay empty unless
        ' Utilizzato_Da_Qualche_CT fills them, and an empty string below means "no CT".
        Dim CT_H_Elimina As String = String.Empty
        Dim CT_W_Elimina As String = String.Empty
        Dim CT_C_Elimina As String = String.Empty


        ' SI_Utilizzato_X_CT tells whether any CT in the building refers to this SI. The matching
        ' CT_x_Elimina string is the one later passed to CentraliTermiche.Find.
        Select Case singoloServizio
            Case ArchiviEnum.E_SINGOLO_SERVIZIO.H
                SI_Utilizzato_X_CT = Me.pEdificio.SistemiImpiantistici_H.Find(GUID_SI).Utilizzato_Da_Qualche_CT(Me.pEdificio, CT_H_Elimina)
            Case ArchiviEnum.E_SINGOLO_SERVIZIO.W
                SI_Utilizzato_X_CT = Me.pEdificio.SistemiImpiantistici_W.Find(GUID_SI).Utilizzato_Da_Qualche_CT(Me.pEdificio, CT_W_Elimina)
            Case ArchiviEnum.E_SINGOLO_SERVIZIO.C
                SI_Utilizzato_X_CT = Me.pEdificio.SistemiImpiantistici_C.Find(GUID_SI).Utilizzato_Da_Qualche_CT(Me.pEdificio, CT_C_Elimina)
        End Select

        Dim bool As Boolean

        Dim UTA_H_Elimina As String = String.Empty
        Dim UTA_C_Elimina As String = String.Empty


        ' Only H and C are checked against UTAs. For W, bool keeps its default False and
        ' UTA_H/C_Elimina stay empty.
        Select Case singoloServizio
            Case ArchiviEnum.E_SINGOLO_SERVIZIO.H
                bool = Me.pEdificio.SistemiImpiantistici_H.Find(GUID_SI).Utilizzato_Da_Qualche_UTA(Me.pEdificio, UTA_H_Elimina)
            Case ArchiviEnum.E_SINGOLO_SERVIZIO.C
                bool = Me.pEdificio.SistemiImpiantistici_C.Find(GUID_SI).Utilizzato_Da_Qualche_UTA(Me.pEdificio, UTA_C_Elimina)
        End Select

        Dim AccumuliDaElimina As String = String.Empty

        ' The Boolean result of Utilizzato_Da_Qualche_Accumulo is discarded. Only
        ' AccumuliDaElimina matters, and its storage is removed later whether or not the dialog is
        ' shown.
        Select Case singoloServizio
            Case ArchiviEnum.E_SINGOLO_SERVIZIO.H
                Me.pEdificio.SistemiImpiantistici_H.Find(GUID_SI).Utilizzato_Da_Qualche_Accumulo(Me.pEdificio, Archivi.cl_Accumulo.E_TIPO.Centrale, AccumuliDaElimina)
            Case ArchiviEnum.E_SINGOLO_SERVIZIO.W
                Me.pEdificio.SistemiImpiantistici_W.Find(GUID_SI).Utilizzato_Da_Qualche_Accumulo(Me.pEdificio, Archivi.cl_Accumulo.E_TIPO.Centrale, AccumuliDaElimina)
            Case ArchiviEnum.E_SINGOLO_SERVIZIO.C
                Me.pEdificio.SistemiImpiantistici_C.Find(GUID_SI).Utilizzato_Da_Qualche_Accumulo(Me.pEdificio, Archivi.cl_Accumulo.E_TIPO.Centrale, AccumuliDaElimina)
        End Select

        ' The confirmation dialog appears only when a CT or UTA uses the SI. An SI used by
        ' nothing, or only by a storage, is removed without asking.
        If SI_Utilizzato_X_CT Or bool Then
            ' Label shown in the dialog, built as "Codice - Nome" of the SI found by GUID.
            Dim D_SI As String = ""
            Select Case singoloServizio
                Case ArchiviEnum.E_SINGOLO_SERVIZIO.H
                    D_SI = CType(Me.pEdificio.SistemiImpiantistici_H.Find(GUID_SI), cl_SistemaImpiantistico).Codice & " - " & CType(Me.pEdificio.SistemiImpiantistici_H.Find(GUID_SI), cl_SistemaImpiantistico).Nome
                Case ArchiviEnum.E_SINGOLO_SERVIZIO.W
                    D_SI = CType(Me.pEdificio.SistemiImpiantistici_W.Find(GUID_SI), cl_SistemaImpiantistico).Codice & " - " & CType(Me.pEdificio.SistemiImpiantistici_W.Find(GUID_SI), cl_SistemaImpiantistico).Nome
                Case ArchiviEnum.E_SINGOLO_SERVIZIO.C
                    D_SI = CType(Me.pEdificio.SistemiImpiantistici_C.Find(GUID_SI), cl_SistemaImpiantistico).Codice & " - " & CType(Me.pEdificio.SistemiImpiantistici_C.Find(GUID_SI), cl_SistemaImpiantistico).Nome
            End Select
            Dim frmElimina As New frmSI_Elimina
            Dim CT As Archivi.cl_CentraleTermica = Nothing
            Dim UTA As Archivi.cl_UTA = Nothing

            Select Case singoloServizio
                Case ArchiviEnum.E_SINGOLO_SERVIZIO.H
                    ' For H a CT takes precedence. The UTA is still looked up, so it can be
                    ' removed even when the dialog talks about the CT.
                    If CT_H_Elimina <> "" Then
                        CT = Me.pEdificio.CentraliTermiche.Find(CT_H_Elimina)
                    End If
                    If UTA_H_Elimina <> "" Then
                        UTA = Me.pEdificio.UTA.Find(UTA_H_Elimina)
                    End If
                    If CT_H_Elimina <> "" Then
                        frmElimina.testi(D_SI, CT.Nome, "Riscaldamento", False)
                        ' When the CT serves more than heating and its service is not HCW, the
                        ' dialog offers to drop only the service. Otherwise the service option is
                        ' disabled and deleting the whole central is preselected.
                        If Me.pEdificio.CentraliTermiche.Find(CT_H_Elimina).Serve_SoloH = False AndAlso Me.pEdificio.CentraliTermiche.Find(CT_H_Elimina).Servizio <> E_SERVIZIO_Centrale_Termica.HCW Then
                            frmElimina.EliminaServizio = True
                        Else
                            frmElimina.DisattivaEliminaServizio()
                            frmElimina.EliminaCentrale = True
                        End If
                    Else 'SI utilizzato per UTA
                        ' With no CT, the SI is used by a UTA. Deleting the UTA is preselected and
                        ' the service-only option is disabled.
                        frmElimina.testi(D_SI, UTA.Nome, UTA.Servizio_Stringa, True)
                        frmElimina.EliminaCentrale = True
                        frmElimina.DisattivaEliminaServizio()
                    End If
                    ' On OK, either the whole CT is deleted through SI_EliminaCentrali or its
                    ' Servizio is narrowed to exclude the removed service.
                    If frmElimina.ShowDialog = DialogResult.OK Then
                        If CT_H_Elimina <> "" Then
                            If frmElimina.EliminaCentrale Then
                                SI_EliminaCentrali(CT_H_Elimina)
                            Else
                                ' Select Case True runs the first Case whose condition holds and
                                ' rewrites Servizio. Any other value falls into the empty Case
                                ' Else and is left as it is.
                                Select Case True
                                    Case CT.Servizio = E_SERVIZIO_Centrale_Termica.HCW
                                        CT.Servizio = E_SERVIZIO_Centrale_Termica.W
                                    Case CT.Servizio = E_SERVIZIO_Centrale_Termica.C
                                        CT.Servizio = E_SERVIZIO_Centrale_Termica.H
                                    Case Else
                                End Select
                            End If
                        End If
                        ' UTA is Nothing when no UTA key was found, so only a found UTA is removed
                        ' from the building.
                        If IsNothing(UTA) = False Then
                            Me.pEdificio.UTA.Remove(UTA)
                        End If
                    Else
                        ' Cancel ends the method here, skipping the storage and SI removal and the
                        ' Dispose call below.
                        Exit Sub
                    End If
                ' Hot water has no UTA check. When the SI is shown in the dialog it is only
                ' because of a CT.
                Case ArchiviEnum.E_SINGOLO_SERVIZIO.W
                    If CT_W_Elimina <> "" Then
                        CT = Me.pEdificio.CentraliTermiche.Find(CT_W_Elimina)
                    End If
                    If CT_W_Elimina <> "" Then
                        frmElimina.testi(D_SI, CT.Nome, "Acqua calda sanitaria", False)
                        ' A CT that serves more than hot water can keep running with hot water
                        ' removed. One serving only W must be deleted entirely.
                        If Me.pEdificio.CentraliTermiche.Find(CT_W_Elimina).Serve_SoloW = False Then
                            frmElimina.EliminaServizio = True
                        Else
                            frmElimina.DisattivaEliminaServizio()
                            frmElimina.EliminaCentrale = True
                        End If
                    End If
                    ' Service narrowing for W: HW becomes H and HCW becomes C.
                    If frmElimina.ShowDialog = DialogResult.OK Then
                        If CT_W_Elimina <> "" Then
                            If frmElimina.EliminaCentrale Then
                                SI_EliminaCentrali(CT_W_Elimina)
                            Else
                                Select Case True
                                    Case CT.Servizio = E_SERVIZIO_Centrale_Termica.HW
                                        CT.Servizio = E_SERVIZIO_Centrale_Termica.H
                                    Case CT.Servizio = E_SERVIZIO_Centrale_Termica.HCW
                                        CT.Servizio = E_SERVIZIO_Centrale_Termica.C
                                    Case Else
                                End Select
                            End If
                        End If
                    Else
                        Exit Sub
                    End If
                ' Cooling follows the same flow as heating: CT first, UTA as the alternative, UTA
                ' removal after OK.
                Case ArchiviEnum.E_SINGOLO_SERVIZIO.C
                    If CT_C_Elimina <> "" Then
                        CT = Me.pEdificio.CentraliTermiche.Find(CT_C_Elimina)
                    End If
                    If UTA_C_Elimina <> "" Then
                        UTA = Me.pEdificio.UTA.Find(UTA_C_Elimina)
                    End If
                    If CT_C_Elimina <> "" Then
                        frmElimina.testi(D_SI, CT.Nome, "Raffrescamento", False)
                        ' A CT that serves more than cooling offers service-only removal. One
                        ' serving only C must be deleted.
                        If Me.pEdificio.CentraliTermiche.Find(CT_C_Elimina).Serve_SoloC = False Then
                            frmElimina.EliminaServizio = True
                        Else
                            frmElimina.DisattivaEliminaServizio()
                            frmElimina.EliminaCentrale = True
                        End If
                    Else 'SI utilizzato per UTA
                        frmElimina.testi(D_SI, UTA.Nome, UTA.Servizio_Stringa, True)
                        frmElimina.EliminaCentrale = True
                        frmElimina.DisattivaEliminaServizio()
                    End If
                    If frmElimina.ShowDialog = DialogResult.OK Then
                        If CT_C_Elimina <> "" Then
                            If frmElimina.EliminaCentrale Then
                                SI_EliminaCentrali(CT_C_Elimina)
                            Else
                                ' Service narrowing for C: HW becomes W and H becomes C. Other
                                ' values are left unchanged.
                                Select Case True
                                    Case CT.Servizio = E_SERVIZIO_Centrale_Termica.HW
                                        CT.Servizio = E_SERVIZIO_Centrale_Termica.W
                                    Case CT.Servizio = E_SERVIZIO_Centrale_Termica.H
                                        CT.Servizio = E_SERVIZIO_Centrale_Termica.C
                                    Case Else
                                End Select
                            End If
                        End If
                        If IsNothing(UTA) = False Then
                            Me.pEdificio.UTA.Remove(UTA)
                        End If
                    Else
                        Exit Sub
                    End If
            End Select
            ' Reached only after OK in one of the three branches.
            frmElimina.Dispose()
        End If

        ' The storage found by Utilizzato_Da_Qualche_Accumulo is removed even when no dialog was
        ' shown.
        If AccumuliDaElimina <> "" Then
            Me.pEdificio.Accumuli.Remove(Me.pEdificio.Accumuli.Find(AccumuliDaElimina))
        End If
        ' i starts at 0, Integer's default, and is shared by whichever loop below runs.
        Dim i As Integer
        Select Case singoloServizio
            Case ArchiviEnum.E_SINGOLO_SERVIZIO.H
                ' Restarting at 0 after each RemoveAt removes every entry with this GUID,
                ' including duplicates. For example, with [A, X, B, X]: X at index 1 is removed
                ' and i goes back to 0; A and B are skipped; X at index 2 is removed; the loop
                ' ends when i = 2 = Count.
                Do While Me.pEdificio.SistemiImpiantistici_H.Count <> 0 AndAlso i < Me.pEdificio.SistemiImpiantistici_H.Count
                    If CType(Me.pEdificio.SistemiImpiantistici_H.Item(i), cl_SistemaImpiantistico).GUID = GUID_SI Then
                        Me.pEdificio.SistemiImpiantistici_H.RemoveAt(i)
                        i = 0
                    Else
                        i = i + 1
                    End If
                Loop
            Case ArchiviEnum.E_SINGOLO_SERVIZIO.W
                Do While Me.pEdificio.SistemiImpiantistici_W.Count <> 0 AndAlso i < Me.pEdificio.SistemiImpiantistici_W.Count
                    If CType(Me.pEdificio.SistemiImpiantistici_W.Item(i), cl_SistemaImpiantistico).GUID = GUID_SI Then
                        Me.pEdificio.SistemiImpiantistici_W.RemoveAt(i)
                        i = 0
                    Else
                        i = i + 1
                    End If
                Loop
            Case ArchiviEnum.E_SINGOLO_SERVIZIO.C
                Do While Me.pEdificio.SistemiImpiantistici_C.Count <> 0 AndAlso i < Me.pEdificio.SistemiImpiantistici_C.Count
                    If CType(Me.pEdificio.SistemiImpiantistici_C.Item(i), cl_SistemaImpiantistico).GUID = GUID_SI Then
                        Me.pEdificio.SistemiImpiantistici_C.RemoveAt(i)
                        i = 0
                    Else
                        i = i + 1
                    End If
                Loop
        End Select
        ' Runs after the SI is gone from the building list, so zones cannot keep branches that
        ' point to a missing SI. Its return value is ignored.
        SI_RimuoviRamificazioniDelSIDalleZone(GUID_SI, singoloServizio)

        ' Refreshes only the zone control of the affected service, so it shows the updated SI
        ' list.
        Select Case singoloServizio
            Case ArchiviEnum.E_SINGOLO_SERVIZIO.H
                CtrHOME_ImpiantoH.CtrLeZone_Servizio_H.Aggiorna_Per_modifiche_SI(False, True)
            Case ArchiviEnum.E_SINGOLO_SERVIZIO.W
                CtrHOME_ACS1.CtrLeZone_Servizio_W1.Aggiorna_Per_modifiche_SI(False, True)
            Case ArchiviEnum.E_SINGOLO_SERVIZIO.C
                CtrHOME_ImpiantoC1.CtrLeZone1.Aggiorna_Per_modifiche_SI(False, True)
        End Select

    End Sub

    ''' <summary>
    ''' For every zone of the current project, loads the zone's branches, removes those whose
    ''' GUID_SI matches for the given service, and saves them back. Returns the last value of j, as
    ''' traced at the end.
    ''' </summary>
    Private Function SI_RimuoviRamificazioniDelSIDalleZone(ByVal GUID_SI As String, ByVal singoloServizio As ArchiviEnum.E_SINGOLO_SERVIZIO) As Integer
        On Error Resume Next

        Dim i As Integer
        Dim j As Integer
        ' Zone indices run from 1 to gb_numZone inclusive. With gb_numZone = 0 the body never runs
        ' and the function returns 0.
        For i = 1 To Me.progettoCorrente.IstanzaProprieta.gb_numZone
            Dim idZona As Integer = CInt(Me.progettoCorrente.IstanzaProprieta.gb_Zone(i).id)
            'Aggiunto con V6_1_14-21.37.52 ELIMINAZIONE SISTEMA IMPIANTISTICO NON ELIMINAVA LE RAMIFICAZIONI DALLE ZONE
            Dim ZonaRiscaldata_13 As New Archivi.Edificio.clZonaRiscaldata_11300(Me.progettoCorrente, Me.FolderTemp)
            ZonaRiscaldata_13.Id = idZona
            ZonaRiscaldata_13.GUID = Me.progettoCorrente.IstanzaProprieta.gb_Zone(i).GUIDZona
            ZonaRiscaldata_13.Recupera_Ramificazioni_2013()

            j = 0
            Select Case singoloServizio
                Case ArchiviEnum.E_SINGOLO_SERVIZIO.H
                    ' Walking backward keeps RemoveAt from shifting items not yet visited. With
                    ' three branches j goes 2, 1, 0, and removing index 2 leaves indices 1 and 0
                    ' in place.
                    For j = CType(ZonaRiscaldata_13.Ramificazioni_H, System.Collections.Generic.List(Of cl_Ramificazione_H)).Count - 1 To 0 Step -1
                        If (CType(ZonaRiscaldata_13.Ramificazioni_H.Item(j), cl_Ramificazione).GUID_SI = GUID_SI) Then
                            CType(ZonaRiscaldata_13.Ramificazioni_H, System.Collections.Generic.List(Of cl_Ramificazione_H)).RemoveAt(j)
                        End If
                    Next j
                Case ArchiviEnum.E_SINGOLO_SERVIZIO.W
                    For j = CType(ZonaRiscaldata_13.Ramificazioni_W, System.Collections.Generic.List(Of cl_Ramificazione_W)).Count - 1 To 0 Step -1
                        If (CType(ZonaRiscaldata_13.Ramificazioni_W.Item(j), cl_Ramificazione).GUID_SI = GUID_SI) Then
                            CType(ZonaRiscaldata_13.Ramificazioni_W, System.Collections.Generic.List(Of cl_Ramificazione_W)).RemoveAt(j)
                        End If
                    Next j
                    'SE NON E' RIMASTA NESSUNA RAMIFICAZIONE ATTIVA SULLA ZONA ATTIVO LA RAMIFICAZIONE DAFAUT PER EVITARE PROBLEMI
                    If ZonaRiscaldata_13.Get_Ramificazione_W_Attiva("STATODIFATTO") Is Nothing Then
                        For Each ram As cl_Ramificazione_W In CType(ZonaRiscaldata_13.Ramificazioni_W, System.Collections.Generic.List(Of cl_Ramificazione_W))
                            If ram.Stato = "STATODIFATTO" Then
                                ram.boolAttiva_2013 = True
                                Exit For
                            End If
                        Next
                    End If
                Case ArchiviEnum.E_SINGOLO_SERVIZIO.C
                    For j = CType(ZonaRiscaldata_13.Ramificazioni_C, System.Collections.Generic.List(Of cl_Ramificazione_C)).Count - 1 To 0 Step -1
                        If (CType(ZonaRiscaldata_13.Ramificazioni_C.Item(j), cl_Ramificazione).GUID_SI = GUID_SI) Then
                            CType(ZonaRiscaldata_13.Ramificazioni_C, System.Collections.Generic.List(Of cl_Ramificazione_C)).RemoveAt(j)
                        End If
                    Next j
            End Select
            ' Every zone is saved, even when none of its branches matched.
            ZonaRiscaldata_13.Salva_Ramificazioni_2013()
            ZonaRiscaldata_13 = Nothing
        Next

        ' After a completed backward For loop j is -1, also when the list was empty. It stays 0
        ' only when no zone was processed or singoloServizio matched no Case.
        Return j

    End Function
#End Region

End Class

' User-control logic for comparing a building before and after an intervention. The two checkbox
' handlers show the area-variation inputs only when their option is ticked and hadispTabellari is
' true. The extension combo rejects the criterion for some structure types. The window buttons
' copy existing windows into new records whose transmittance is set to the incentive limit for the
' climate zone, and save them to the database. They record before/after pairs in four parallel
' lists, then refresh the combos and the zone data.
Imports Termolog.Strumenti

Imports Termolog.Archivi
Imports Termolog.Archivi.Certificazione
Imports Termolog.Archivi.Elementi

Partial Public Class ctrConfronta_Intervento
    Inherits System.Windows.Forms.UserControl

    Public Property skipREN As Boolean = True

    ''' <summary>
    ''' pGUID può essere UI, EDIFICIO o EI (scenario)
    ''' </summary>
    ''' <value>pGUID_UI_o_EDIFICIO_o_EI:</value>
    ''' <returns>Private stringa della guid (UI o EDIFICIO)</returns>



    Dim ListaStruttureCombo As New List(Of StrutturaIntervento)

    ''' <summary>
    ''' InitializeComponent must run first so that InitForm finds the controls already created.
    ''' </summary>
    Public Sub New()

        ' Chiamata richiesta da Progettazione.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        InitForm()

    End Sub

    Private Sub chkCappottoInterno_CheckedChanged(sender As Object, e As EventArgs) Handles chkCappottoInterno.CheckedChanged
        On Error Resume Next

        ' Unchecking always hides these controls; checking shows them only when hadispTabellari is
        ' also true.
        txtVarAreaLocali.Visible = chkCappottoInterno.Checked AndAlso hadispTabellari
        Label2.Visible = chkCappottoInterno.Checked AndAlso hadispTabellari
        Label4.Visible = chkCappottoInterno.Checked AndAlso hadispTabellari
    End Sub

    Private Sub chkCalcolaArea_CheckedChanged(sender As Object, e As EventArgs) Handles chkCalcolaArea.CheckedChanged
        On Error Resume Next

        txtVarAreaDisperdente.Visible = chkCalcolaArea.Checked AndAlso hadispTabellari
        Label1.Visible = chkCalcolaArea.Checked AndAlso hadispTabellari
        Label3.Visible = chkCalcolaArea.Checked AndAlso hadispTabellari

    End Sub


    Private Sub cmbEstensione_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbEstensione.SelectionChangeCommitted
        On Error Resume Next

        Dim BloccoCombo As Boolean

        ' Only Pavimento, Struttura_verso_terreno and Ponte_termico set BloccoCombo; every other
        ' type leaves it False and keeps the user's choice.
        Select Case SimulaCmbTipo()
            Case E_CMBTIPO.Parete

            Case E_CMBTIPO.Copertura

            Case E_CMBTIPO.Porta

            Case E_CMBTIPO.Pavimento
                BloccoCombo = True

            Case E_CMBTIPO.Soffitto

            Case E_CMBTIPO.Struttura_verso_terreno
                BloccoCombo = True

            Case E_CMBTIPO.Serramento

            Case E_CMBTIPO.Ponte_termico
                BloccoCombo = True

            Case E_CMBTIPO.Cassonetto

        End Select
        If BloccoCombo Then
            MsgBox("Criterio non applicabile per questa struttura", MsgBoxStyle.Information, My.Resources.Attenzione)
            ' Falls back to the first entry after the warning.
            cmbEstensione.SelectedIndex = 0
        End If
    End Sub

    Private Sub btnFinestraContoTermico_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFinestraContoTermicoSel.Click, btnFinestraContoTermicoTutte.Click
        On Error Resume Next

        ' The "Tutte" button ticks the box so the loop handles every node; the "Sel" button clears
        ' it, so only the selected node is handled.
        chkTutteFinestre.Checked = sender Is btnFinestraContoTermicoTutte
        Dim UltimaDescrizione As String = String.Empty

        ' Index i in all four lists describes the same before/after pair, so they are cleared and
        ' filled together.
        ListaDescPrima.Clear()
        ListaDescDopo.Clear()
        ListaIdPrima2.Clear()
        ListaIdDopo2.Clear()

        Dim percorso As String = Programma.Get_PercorsoStruttureConfronta
        Dim objSelezioneCorrente As DevComponents.AdvTree.Node = cmbPrima.SelectedNode

        For jj = 0 To cmbPrima.Nodes.Count - 1
            If cmbPrima.Nodes(jj) IsNot objSelezioneCorrente AndAlso Not chkTutteFinestre.Checked Then
                Continue For
            End If

            Dim objElem As New Archivi.Elementi.Finestra(ClGlobal.File_DB, ClGlobal.prog, ClGlobal.folderTemp)
            objElem.RetrieveFromId(ClGlobal.File_DB, CInt(ListaStruttureCombo(jj).ID), Nothing)

            ' Windows already under the comparison path are skipped, so generated replacements are
            ' not copied again.
            If objElem.Percorso.StartsWith(percorso) Then
                Continue For
            End If

            ' Resetting Id and giving a fresh GUID make the saved record a copy instead of the
            ' source window.
            objElem.Id = 0
            objElem.GUID = Guid.NewGuid.ToString
            objElem.Anno_Struttura = ClGlobal.prog.annoDataDIA
            objElem.DisperdeVerso = StrutturaPrima.DisperdeVerso
            objElem.Uw = clVerificheIncentivi.ULimite_ContoTermico(Certificazione.Sostituzione.E_TIPO_STRUTTURAS.Serramento, Archivi.Elementi.Comune.DaIndexAZona(Archivi.ClGlobal.prog.istanzaComune.ZonaClimatica_INDICE).ToUpper)
            objElem.IndicatiDallUtenteValoriFinali = True
            ' With DR above zero, U is recalculated from the new Uw; otherwise U takes Uw
            ' directly.
            If objElem.DR > 0 Then
                objElem.Calcola_DR()
                objElem.Calcola_UprimoW()
                objElem.Calcola_Trasmittanza_Uw_corretta()
            Else
                objElem.U = objElem.Uw
            End If
            ' For example, node text "F1" with U 1.4 gives the name "F1 (U=1.40)".
            objElem.Nome = cmbPrima.Nodes(jj).Text & " (U=" & objElem.U.ToString("0.00") & ")"
            objElem.Percorso = Programma.Get_PercorsoStruttureConfronta
            objElem.Visibile = True
            objElem.writeOnDB(ClGlobal.File_DB, False, False, False, Nothing)
            UltimaDescrizione = objElem.Nome

            ListaDescPrima.Add(cmbPrima.Nodes(jj).Text)
            ListaDescDopo.Add(objElem.Nome)

            ListaIdPrima2.Add(CInt(ListaStruttureCombo(jj).ID))
            ListaIdDopo2.Add(objElem.Id)

            objElem = Nothing

        Next

        ' Passes the last generated name. This stays empty when every node was skipped.
        Mostra_StruttureNeiCombo(UltimaDescrizione)

        clDati.AggiornaDati_Comune_Zone_Strutture(ClGlobal.folderTemp, ClGlobal.prog, True)

    End Sub

End Class

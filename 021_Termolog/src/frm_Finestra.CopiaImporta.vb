' Lets the window form copy its glazing settings onto other glazed structures, fill the path box's
' autocomplete in the background, and import schedules from another window. The copy saves the
' current structure first, then loads each selected record on one write connection, overwrites its
' glass fields from the form's controls, recalculates it and writes it back. Path suggestions are
' fetched in DoWork and reach the text box through RunWorkerCompleted. Every handler uses On Error
' Resume Next, so a failing statement is skipped and execution continues with the next one.
Imports System.ComponentModel

Imports TERMOLOG.Archivi
Imports System.Data.SqlServerCe

Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.Utility
Imports TERMOLOG.Archivi.Schedule

Imports Syncfusion.Windows.Forms.Tools
Imports RensaTra



Partial Public Class frm_Finestra
    Inherits RensaTra.LogicalForm



    Private Sub btnCopiaSupVetrata_Click(sender As Object, e As EventArgs) Handles btnCopiaSupVetrata.Click
        On Error Resume Next

        ' The current structure must save successfully before anything is copied, so the copy
        ' reflects the values on screen.
        If Not Struttura_Registra() Then
            Exit Sub
        End If

        If LavoroSuArchivio Then
            Exit Sub
        End If

        Dim frmEl As New frm_Finestra_ScegloDaElenco()


        If frmEl.ShowDialog() = Windows.Forms.DialogResult.OK Then


            Dim elencoIdDaCopiare As List(Of Integer) = frmEl.Attive

            If elencoIdDaCopiare.Count > 0 Then

                Dim idTrovata As Integer
                Dim cn As SqlCeConnection = clHelperDBSqlCE.getConnectionWrite(nomeDb)

                ' This walks entries 1 through gb_numStrutture and acts only on Vetrata entries
                ' whose id was ticked. The structure being edited is skipped even if it was
                ' ticked.
                For i As Integer = 1 To ClGlobal.prog.IstanzaProprieta.gb_numStrutture
                    If ClGlobal.prog.IstanzaProprieta.gb_Strutture(i).Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.Vetrata Then
                        idTrovata = ClGlobal.prog.IstanzaProprieta.gb_Strutture(i).id


                        If elencoIdDaCopiare.Contains(idTrovata) Then

                            If IDStruttura = idTrovata Then
                                Continue For
                            End If

                            Dim Finestra As New Archivi.Elementi.Finestra(nomeDb, progettoCorrente, foldertemp)
                            Finestra.RetrieveFromId(nomeDb, idTrovata, cn)
                            ' An Id of 0 or less means the record did not load, so nothing is
                            ' written for it.
                            If Finestra.Id > 0 Then

                                Finestra.primoVetro.Ug = txtUg.Value
                                Finestra.primoVetro.NomeOpaca_Vetro = cmbNomeOpaca_Vetro.Text
                                Finestra.Epsilon = txtEpsilon.Text
                                Finestra.primoVetro.indexProprieta = cmbProprieta_Vetro.SelectedIndex
                                Finestra.primoVetro.indexMaterialeTelaio = cmbMaterialeTelaio_Vetro.SelectedIndex
                                Finestra.primoVetro.indexDistanziatore = cmbDistanziatore_Vetro.SelectedIndex
                                Finestra.primoCoeffTrasmSolare = DaFormAIstanza_COEFF_TRASM_SOLARE()
                                If txtPsi_g.Value IsNot Nothing Then
                                    Finestra.primoVetro.psiG = txtPsi_g.Value
                                Else
                                    ' When the Psi_g box holds no value, -1 is stored instead.
                                    Finestra.primoVetro.psiG = -1
                                End If

                                ' All inputs are set before Calcolo_Completo, and writeOnDB comes
                                ' after it, so the written record follows the recalculation.
                                Finestra.Calcolo_Completo()

                                Finestra.writeOnDB(cn, False, False)

                            End If

                        End If

                    End If

                Next
                cn.Close()

            End If


        End If
        frmEl.Dispose()

    End Sub

    Private Sub BackgroundWorker1_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        On Error Resume Next
        ' If GetPercorsi fails, e.Result stays Nothing, and the completion handler then leaves the
        ' text box unchanged.
        e.Result = Archivi.Elementi.clCollezioneFinestre.GetPercorsi(nomeDb)
    End Sub

    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        On Error Resume Next
        If e.Result IsNot Nothing Then
            Dim ret As New AutoCompleteStringCollection
            Dim elencoPercorsi As Generic.List(Of String)

            elencoPercorsi = e.Result
            ret.AddRange(elencoPercorsi.ToArray())

            ' Because this handler runs after the worker finishes, the autocomplete list is
            ' swapped in all at once.
            txtPercorso.AutoCompleteCustomSource = ret

            txtPercorso.AutoCompleteMode = AutoCompleteMode.SuggestAppend
            txtPercorso.AutoCompleteSource = AutoCompleteSource.CustomSource

        End If

    End Sub


    Private Sub btnImportaDa_Click(sender As Object, e As EventArgs) Handles btnImportaDa.Click

        On Error Resume Next

        Dim m As New frm_Finestra_Schedulings
        ' The current window is excluded, so it cannot be chosen as its own source.
        m.idDaEscludere = IDStruttura

        If m.ShowDialog = Windows.Forms.DialogResult.OK Then

            ' Its schedules are deleted before the chosen ones are duplicated, so the import
            ' replaces them instead of merging with them.
            Schedule_Elimina(IDStruttura)

            Schedule_Duplica(m.idDaCopiare, istanzaFinestra.Id)


            Schedule_MostraTutti()

        End If


    End Sub

End Class

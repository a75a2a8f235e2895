' Handles showing and saving a user control built around a grid and the listino combo cmbListino.
' Mostra restores a local copy from pFolderTemp named after pGuidComputo, starts WorkerListini,
' then picks a listino by wizard name, by saved settings, or as the first item. Registra writes
' that same copy and listinoDefault.xml, so a later Mostra finds them, then raises
' restituisciTotale with pTotale.
Imports LOGICAL_ControlliBase.Controlli
Imports LOGICAL_Controlli.STR
Imports LOGICAL_Strumenti
Imports LOGICAL_STR_TeamSystem.CPM.Classi
Imports RensaTra
Imports TERMOLOG.Utility
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Xml
Imports DevComponents.DotNetBar
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.Styles
Imports Syncfusion.Windows.Forms
Imports Syncfusion.XlsIO


Namespace TERMOLOG.Computi
Partial Public Class ctrCompilaComputo
    Inherits LOGICAL_ControlliBase.Controlli.LogicalUserControl

#Region "gestione grigliaComputi"

    ''' <summary>
    ''' Fits each row to its content but keeps at least 40 pixels; total rows keep their height. On
    ''' Error Resume Next lets one failing row be skipped without stopping the rest.
    ''' </summary>
    Private Sub sistemaAltezzaRigheGrigliaComputi()
        On Error Resume Next

        If IsNothing(grigliaComputi) Then Exit Sub

        ' Batches the resizes so the grid repaints once, at EndUpdate and Refresh.
        grigliaComputi.BeginUpdate()

        For i As Integer = 1 To grigliaComputi.RowCount
            If Not èRigaTotale(i) Then
                grigliaComputi.Model.RowHeights.ResizeToFitOptimized(GridRangeInfo.Row(i), GridResizeToFitOptions.None)
                If grigliaComputi.GetRowHeight(i) < 40 Then
                    grigliaComputi.SetRowHeight(i, i, 40)
                End If
            End If
        Next

        grigliaComputi.EndUpdate()
        grigliaComputi.Refresh()
    End Sub

    ''' <summary>
    ''' Reinitialises the grid empty, then recomputes column widths for the new layout.
    ''' </summary>
    Private Sub svuotaGrigliaComputi()
        initGrigliaComputi(True)
        sistemaLarghezzaColonneGrigliaComputi()
    End Sub

#End Region

#Region "mostra"

    Public Sub Mostra()
        On Error Resume Next

        ' Same name Registra saves to, so this reloads the last registered state unless local
        ' copies are off or the control comes from the wizard.
        Dim nomeFilePrevious As String = Path.Combine(pFolderTemp, "prev_" & pGuidComputo & ".xml")
        If Not pDisattivaCopiaLocale AndAlso Not pModalitàCreaDaWizard AndAlso File.Exists(nomeFilePrevious) Then
            Carica(nomeFilePrevious, False)
        End If

        ' A new worker is created on every call and started with False as its argument.
        WorkerListini = New System.ComponentModel.BackgroundWorker
        WorkerListini.RunWorkerAsync(False)
        settaListinoPrecedente()
        PrecaricamentoPerRicerca()
        aggiornaQTO()
    End Sub

    Private Sub settaListinoPrecedente()

        On Error Resume Next

        ' In wizard mode the last item whose Catalogo description matches wins; if none matches, i
        ' stays 0 and the first item is chosen. Example: descriptions A, B, A with name A select
        ' index 2.
        If nomeListinoWizard <> "" Then

            Dim pCat As Catalogo
            Dim i As Integer = 0
            For index = 0 To cmbListino.Items.Count - 1
                pCat = CType(CType(cmbListino.Items(index), DevComponents.DotNetBar.ComboBoxItem).Tag, Catalogo)
                If Not IsNothing(pCat) Then
                    If pCat.Descrizione = nomeListinoWizard Then
                        i = index
                    End If
                End If
            Next
            cmbListino.SelectedIndex = i
            cmbListino.SelectedText = nomeListinoWizard
            ' Called directly because setting SelectedIndex in code does not raise
            ' SelectionChangeCommitted.
            ComboBoxEx1_SelectionChangeCommitted(cmbListino, EventArgs.Empty)
        Else
            Dim fName As String = Path.Combine(pFolderTemp, "listinoDefault.xml")
            If File.Exists(fName) Then
                CaricaSettings(fName)
                ' If the saved settings left an item with a Catalogo tag selected, its entries
                ' load directly; otherwise the first item is selected through the handler.
                If Not IsNothing(cmbListino.SelectedItem) AndAlso Not IsNothing(cmbListino.SelectedItem.tag) Then
                    ctrVociListino1.New_Load(cmbListino.SelectedItem.tag.ID,
                                             dimmiTipoListino(cmbListino.SelectedItem.tag.Tipo, cmbListino.SelectedItem.tag.Autore))

                    listinoSelezionato = cmbListino.SelectedItem.tag
                Else
                    If cmbListino.Items.Count > 0 Then
                        cmbListino.SelectedIndex = 0
                        ComboBoxEx1_SelectionChangeCommitted(cmbListino, EventArgs.Empty)
                    End If
                End If
            Else
                If cmbListino.Items.Count > 0 Then
                    cmbListino.SelectedIndex = 0
                    ComboBoxEx1_SelectionChangeCommitted(cmbListino, EventArgs.Empty)
                End If
            End If
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Reloading reruns the whole show sequence after the base reload.
    ''' </summary>
    Protected Overrides Sub ReLoad()
        MyBase.ReLoad()
        Mostra()
    End Sub

    Public Overrides Function Controlla() As Boolean
        Return MyBase.Controlla()
    End Function

    Public Overrides Sub Registra()
        MyBase.Registra()

        rimuoviRigaControllo()

        'Esegue salvataggio di backup
        If Not pDisattivaCopiaLocale Then Salva(Path.Combine(pFolderTemp, "prev_" & pGuidComputo & ".xml"))
        ' Settings are saved even when the local copy is disabled, so the listino choice still
        ' carries over.
        SalvaSettings(Path.Combine(pFolderTemp, "listinoDefault.xml"))
        RaiseEvent restituisciTotale(pTotale)
    End Sub


    ''' <summary>
    ''' Registra runs first, so local saving and the total event happen before SalvaSuCIC.
    ''' </summary>
    Public Sub registraESincronizza(Optional ByVal apriPaginaWeb As Boolean = False)
        Me.Registra()
        SalvaSuCIC(apriPaginaWeb)
    End Sub

    Private Sub faiLogin()
        Dim loginAutomatico As Boolean = False

        Console.WriteLine("Login al cloud STR Team System")
        logga("Login al cloud STR Team System")

        Using f As New LOGICAL_Controlli.STR.frmLogin
            If loginAutomatico Then
                Console.WriteLine("Tentativo di login automatico...")
                logga("Tentativo di login automatico...")

                If Not f.TentaLogin() Then
                    Console.WriteLine("Login automatico fallito...")
                    logga("Login automatico fallito...")

                    If Not f.ShowDialog() = DialogResult.OK Then Exit Sub
                End If
            Else
                ' Cancelling the dialog leaves the method without any further step.
                If Not f.ShowDialog() = DialogResult.OK Then Exit Sub
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Column widths follow the control's size on each resize.
    ''' </summary>
    Private Sub ctrCompilaComputo_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        sistemaLarghezzaColonneGrigliaComputi()
    End Sub

End Class
End Namespace

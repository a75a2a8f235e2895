' A user control lists the structural replacements (`Sostituzione` of type `E_STRUTTURA`) of one
' scenario and lets the user add, edit or delete them through the embedded
' `CtrConfronta_Intervento1` editor. `New_Load` loads the scenario collection for `GUIDPI` once,
' fills the list and marks with "Si" the rows whose structure type and `IdPrima` match this
' control's `TipoStruttura` and `idDB`. `Nuovo` or `Modifica` hand a replacement to the editor and
' `Aggiorna` swaps the list for the edit panel. `Salva` or `Annulla` then swap back, reload the
' list and raise `Finito`.
Imports TERMOLOG.Archivi.Certificazione

Public Class ctrConfronta_ElencoInterventiBonusFiscali
    Public Event InModifica(sender As Object, e As EventArgs)
    Public Event Finito(sender As Object, e As EventArgs)
    ''' <summary>
    ''' Flipped by each call to `Aggiorna`, so entering and leaving edit mode must each call it
    ''' exactly once.
    ''' </summary>
    Public Property inEditing As Boolean
    Public Property Modificato As Boolean
    Public Property GUIDPI As String = ""

    Private Property pScenariPI As Scenari
    Private Property pScenarioPI As Scenario
    ''' <summary>
    ''' Copied into each new replacement and compared with each listed one to set the third column.
    ''' </summary>
    Public Property TipoStruttura As Sostituzione.E_TIPO_STRUTTURAS
    Public Property idDB As Integer

    Public Sub New()
        InitializeComponent()
        InitForm()
    End Sub
    ''' <summary>
    ''' The editor is registered before the scenario collection is written, so its changes are
    ''' included in the save. `On Error Resume Next` means `Finito` is still raised if either step
    ''' fails.
    ''' </summary>
    Public Sub Salva()
        On Error Resume Next
        CtrConfronta_Intervento1.Registra()

        Registra()
        Aggiorna()

        New_Load()

        RaiseEvent Finito(Me, New EventArgs())
    End Sub

    ''' <summary>
    ''' Removes every replacement still flagged `SostituzioneDaDefinire` (those created by `Nuovo`)
    ''' before returning to the list.
    ''' </summary>
    Public Sub Annulla()
        If MsgBox(My.Resources.Abbandonare_le_modifiche, vbQuestion + vbYesNo, My.Resources.Attenzione) = vbNo Then
            Exit Sub
        End If
        Pulisci()
        Aggiorna()
        New_Load()

        RaiseEvent Finito(Me, New EventArgs())
    End Sub
    Private Sub listaInterventi_SizeChanged(sender As Object, e As EventArgs) Handles listaInterventi.SizeChanged
        AggiornaColonne()
    End Sub
    ''' <summary>
    ''' Double-clicking a row works like pressing Modifica, including its empty-selection check.
    ''' </summary>
    Private Sub listaInterventi_DoubleClick(sender As Object, e As EventArgs) Handles listaInterventi.DoubleClick
        btnModifica.PerformClick()
    End Sub
    Private Sub btnNuovo_Click(sender As Object, e As EventArgs) Handles btnNuovo.Click
        Nuovo()
        Aggiorna()
        RaiseEvent InModifica(Me, New EventArgs())
    End Sub
    Private Sub btnModifica_Click(sender As Object, e As EventArgs) Handles btnModifica.Click
        If listaInterventi.SelectedItems.Count = 0 Then Exit Sub
        Modifica()
        Aggiorna()
        RaiseEvent InModifica(Me, New EventArgs())
    End Sub
    Private Sub btnElimina_Click(sender As Object, e As EventArgs) Handles btnElimina.Click
        Elimina()
    End Sub
    Private Sub InitForm()
        On Error Resume Next
        ToolStrip1.Renderer = New TERMOLOG.Strumenti.MyRendererToolbarPiatta
        btnElimina.Image = Archivi.My.Resources.elimina_16
        btnModifica.Image = Archivi.My.Resources.modifica_16
        btnNuovo.Image = Archivi.My.Resources.aggiungi_16
        btnAnnulla.Image = Archivi.My.Resources.chiudi_ricerca
        btnSalva.Image = Archivi.My.Resources.salva_16

        listaInterventi.Visible = True
        PanelModifica.Visible = False

        btnAnnulla.Visible = False
        btnSalva.Visible = False

        btnElimina.ToolTipText = My.Resources.ELIMINA
        btnModifica.ToolTipText = My.Resources.Modifica
        btnNuovo.ToolTipText = My.Resources.Nuovo
        btnAnnulla.ToolTipText = "Annulla"
        btnSalva.ToolTipText = My.Resources.Salva

        CtrConfronta_Intervento1.ModoBonusFiscali()

        inEditing = False
    End Sub
    ''' <summary>
    ''' Cached scenarios are loaded only on the first call. The list is then rebuilt from the
    ''' current replacements, and rows of other types are skipped.
    ''' </summary>
    Public Sub New_Load()
        On Error Resume Next

        BonusFiscali_CaricaScenari()

        listaInterventi.BeginUpdate()
        listaInterventi.Items.Clear()

        If pScenarioPI IsNot Nothing Then
            Dim cont As Integer
            For cont = 0 To pScenarioPI.Sostituzioni.Count - 1

                With pScenarioPI.Sostituzioni(cont)

                    If .Tipo = Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA Then

                        Dim it As New ListViewItem(.TestoSostituzione)
                        ' The tag holds the index in `Sostituzioni`, which `Modifica` and
                        ' `Elimina` use to find the object, so the list must be rebuilt after any
                        ' change to that collection.
                        it.Tag = cont
                        it.Name = .GUID
                        it.SubItems.Add(.EstensioneIntervento.ToString)

                        If .TipoStruttura = Me.TipoStruttura AndAlso idDB = .IdPrima Then
                            it.SubItems.Add("Si")
                            it.ToolTipText = ""
                        Else
                            it.SubItems.Add("No")
                            it.ToolTipText = ""
                        End If
                        listaInterventi.Items.Add(it)

                    End If
                End With
            Next
        End If

        AggiornaColonne()
    End Sub
    ''' <summary>
    ''' The first column takes the space left over. For example, a 400 px list with a 17 px
    ''' scrollbar and other columns of 80 and 60 gives 400-17-1-80-60 = 242 px.
    ''' </summary>
    Public Sub AggiornaColonne()
        On Error Resume Next
        Dim w As Single = listaInterventi.Width - SystemInformation.VerticalScrollBarWidth - 1
        w -= listaInterventi.Columns.Item(1).Width
        w -= listaInterventi.Columns.Item(2).Width
        listaInterventi.Columns.Item(0).Width = w

        ' Closes the `BeginUpdate` opened in `New_Load`, which always ends by calling this method.
        listaInterventi.EndUpdate()
    End Sub
    ''' <summary>
    ''' Matches are gathered first and removed afterwards, so removals do not shift the indices the
    ''' loop is still reading.
    ''' </summary>
    Private Sub Pulisci()
        On Error Resume Next
        Dim lst As New List(Of Sostituzione)

        If pScenarioPI Is Nothing Then Exit Sub
        Dim cont As Integer
        For cont = 0 To pScenarioPI.Sostituzioni.Count - 1

            If pScenarioPI.Sostituzioni(cont).SostituzioneDaDefinire Then
                lst.Add(pScenarioPI.Sostituzioni(cont))
            End If
        Next

        For cont = 0 To lst.Count - 1
            pScenarioPI.Sostituzioni.Remove(lst(cont))
        Next
    End Sub
    ''' <summary>
    ''' With `inEditing` false on entry, this shows the edit panel and hides the list and toolbar.
    ''' The next call restores them.
    ''' </summary>
    Private Sub Aggiorna()
        On Error Resume Next

        inEditing = Not inEditing
        Dim x As Boolean = Not (inEditing)

        listaInterventi.Visible = x
        ToolStrip1.Visible = x

        btnNuovo.Visible = x
        btnModifica.Visible = x
        btnElimina.Visible = x

        PanelModifica.Visible = Not x
    End Sub
    Private Sub Mostra()

    End Sub
    Public Sub Registra()
        On Error Resume Next
        pScenariPI.Salva(True)
    End Sub


    ''' <summary>
    ''' The early exit makes the scenarios load once per control instance. A later change of
    ''' `GUIDPI` does not reload them.
    ''' </summary>
    Private Sub BonusFiscali_CaricaScenari()
        If pScenariPI IsNot Nothing Then Exit Sub

        pScenariPI = New Scenari(GUIDPI, Archivi.ClGlobal.folderTemp)
        pScenariPI.Carica(True, "")
        Try
            ' With no saved scenarios, a default one flagged `IncludiAPE90` is created, so the
            ' selection below finds it.
            If pScenariPI.Count = 0 Then
                Dim item As New Scenario(GUIDPI, Archivi.ClGlobal.folderTemp)

                item.Descrizione = My.Resources.Intervento
                item.ScenarioScelto192_IncludiAPE90 = True
                pScenarioPI = item
                pScenariPI.Add(item)
            End If

            ' The first scenario flagged `IncludiAPE90` becomes the working one. If scenarios
            ' exist but none is flagged, `pScenarioPI` stays unset and the list stays empty.
            Dim scenariImporta As List(Of Scenario) = pScenariPI.FindAll(Function(scenario As Scenario) scenario.ScenarioScelto192_IncludiAPE90)

            If Not (scenariImporta Is Nothing) AndAlso scenariImporta.Count > 0 Then
                Dim fScenario As Scenario = scenariImporta.Item(0)
                pScenarioPI = fScenario
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same save as `Registra`, but it skips the call when nothing has been loaded.
    ''' </summary>
    Private Sub BonusFiscali_SalvaScenari()
        On Error Resume Next
        If pScenariPI Is Nothing Then Exit Sub
        pScenariPI.Salva(True)
    End Sub


    ''' <summary>
    ''' The new replacement goes into the scenario before it is edited and is flagged as undefined,
    ''' so `Annulla` can remove it again.
    ''' </summary>
    Private Sub Nuovo()
        On Error Resume Next

        Dim item As New Sostituzione

        pScenarioPI.Sostituzioni.Add(item)
        item.Descrizione = ""
        item.Tipo = TERMOLOG.Archivi.Certificazione.Sostituzione.E_TIPO_SOSTITUZIONES.E_STRUTTURA
        item.TipoStruttura = TipoStruttura
        item.IdPrima = idDB
        item.SostituzioneDaDefinire = True

        CtrConfronta_Intervento1.pGUID_UI_o_EDIFICIO_o_EI = GUIDPI
        ' Type `Tutte` makes the editor work in `COLLETTIVO` mode, and every other type uses
        ' `REN1`. `Modifica` applies the same rule.
        If item.TipoStruttura = Sostituzione.E_TIPO_STRUTTURAS.Tutte Then
            CtrConfronta_Intervento1.TipoREN = Scenario.E_TIPO_REN.COLLETTIVO
        Else
            CtrConfronta_Intervento1.TipoREN = Scenario.E_TIPO_REN.REN1
        End If

        CtrConfronta_Intervento1.Sostituzione = item

        CtrConfronta_Intervento1.GruppiPresenti = Archivi.ClGlobal.edificio.Gruppi_GetLista()

        CtrConfronta_Intervento1.New_Load()

    End Sub

    Private Sub Modifica()
        On Error Resume Next
        If listaInterventi.SelectedItems.Count = 0 Then Exit Sub

        ' The first selected row's tag indexes `Sostituzioni`, which is valid only while the list
        ' matches the collection.
        Dim indice As Integer = CInt(listaInterventi.SelectedItems.Item(0).Tag)
        Dim item As Sostituzione = pScenarioPI.Sostituzioni.Item(indice)

        CtrConfronta_Intervento1.pGUID_UI_o_EDIFICIO_o_EI = GUIDPI
        If item.TipoStruttura = Sostituzione.E_TIPO_STRUTTURAS.Tutte Then
            CtrConfronta_Intervento1.TipoREN = Scenario.E_TIPO_REN.COLLETTIVO
        Else
            CtrConfronta_Intervento1.TipoREN = Scenario.E_TIPO_REN.REN1
        End If

        CtrConfronta_Intervento1.Sostituzione = item

        CtrConfronta_Intervento1.GruppiPresenti = Archivi.ClGlobal.edificio.Gruppi_GetLista()

        CtrConfronta_Intervento1.New_Load()
    End Sub

    ''' <summary>
    ''' All selected objects are collected before any removal, because removing first would shift
    ''' the indices stored in later rows' tags.
    ''' </summary>
    Private Sub Elimina()
        On Error Resume Next

        If listaInterventi.SelectedItems.Count = 0 Then Exit Sub
        If MsgBox(My.Resources.Elimino_lo_scenario_selezionat, MsgBoxStyle.YesNo Or MsgBoxStyle.Question, My.Resources.Attenzione) = MsgBoxResult.No Then Exit Sub

        Dim lista As New List(Of Sostituzione)

        Dim cont As Integer
        Dim indice As Integer
        For cont = 0 To listaInterventi.SelectedItems.Count - 1
            indice = CInt(listaInterventi.SelectedItems.Item(cont).Tag)
            lista.Add(pScenarioPI.Sostituzioni.Item(indice))
        Next

        For cont = 0 To lista.Count - 1
            pScenarioPI.Sostituzioni.Remove(lista.Item(cont))
        Next

        ' Rebuilding the list renumbers the tags to match the shortened collection. Nothing is
        ' saved here, so the deletion is written only by a later `Salva`.
        New_Load()
    End Sub

End Class

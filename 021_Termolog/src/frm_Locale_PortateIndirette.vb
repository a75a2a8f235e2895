' Lists and edits the indirect air flows of one room for a single ventilation service, using a
' read-only grid and a detail dialog. The constructor stores the room, project, zone and service
' context, then fills the grid from the flow collection. Add, modify and delete act on that
' collection, and each one redraws the grid with Mostra_GridPortateIndirette, which also resets
' the button states. Rows are tied back to flows by the GUID in a hidden column. pModificato
' records whether anything changed, and Annulla checks it before closing.
Imports Termolog.Archivi.Edificio
Imports Termolog.Archivi
Imports RensaTra

Public Class frm_Locale_PortateIndirette


    ''' <summary>
    ''' Set by key presses and by every add, modify or delete path, and cleared at the end of the
    ''' constructor; butAnnulla asks for confirmation only when it is True.
    ''' </summary>
    Dim pModificato As Boolean

    ''' <summary>
    ''' The constructor replaces this with the collection passed by the caller, so flows added or
    ''' removed here go to the object the caller handed in.
    ''' </summary>
    Public collPortateIndirette As New clLocale_Collezione_Ventilazione_PortataIndiretta

    ''' <summary>
    ''' Display text for the Tipo column, chosen in Mostra_GridPortateIndirette by the flow's
    ''' Tipologia.
    ''' </summary>
    Const str_ZNR_Serra As String = "Zona non riscaldata o serra solare"
    Const str_MuroTrombe As String = "Muro Trombe"


    ''' <summary>
    ''' Grid column indexes. Column 0 is the row header and is hidden, so data starts at 1. ID and
    ''' GUID are hidden columns that keep each row linked to its flow object.
    ''' </summary>
    Private Enum E_COLONNA_PORTATE
        Nome = 1
        Tipo = 2
        ZNR_SERRA_o_MUROTROMBE = 3
        Aw = 4
        ID = 5
        GUID = 6
    End Enum


    ''' <summary>
    ''' Passed unchanged to the detail dialog.
    ''' </summary>
    Private boolNaturale As Boolean

    Private nomeLocale As String = ""
    Private progettoCorrente As clProgetto
    Private QualeServizio As clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione
    Private ZR As clZonaRiscaldata_11300
    Private ilServizio As Archivi.Edificio.clLocale_Ventilazione_Servizio
    Private ilLocale As Archivi.Edificio.clLocale_11300


    'imposta tutti i control in modifica a TRUE
    Private Sub frm_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
            If Not e.KeyChar.ToString.Equals(Strumenti.Programma.Sep_Dec) Then e.KeyChar = Strumenti.Programma.Sep_Dec
        End If
        Me.pModificato = True
    End Sub


    ''' <summary>
    ''' Builds a flow with a default name made from the room name, the service and the current
    ''' count. The flow joins the collection only if the dialog returns OK, because
    ''' Nuova_Modifica_Portata adds it when the new-flow flag is True.
    ''' </summary>
    Private Sub PortataIndiretta_Nuova(ByVal Tipologia As clLocale_Ventilazione_PortataIndiretta.E_Tipologia)
        On Error Resume Next
        Me.pModificato = True
        Dim portataIndiretta As New Archivi.Edificio.clLocale_Ventilazione_PortataIndiretta
        portataIndiretta.Nome = clLocale_Ventilazione_Portata.CreaNome_Default_PortataIndiretta(nomeLocale, QualeServizio, Me.collPortateIndirette.Count)
        portataIndiretta.Tipologia = Tipologia
        Call Me.Nuova_Modifica_Portata(portataIndiretta, True)
    End Sub
    Public Sub PortataIndiretta_Modifica()
        On Error Resume Next
        Me.pModificato = True
        Dim Riga As Integer
        ' Row 0 is the header, so an index of 0 or less means no data row is selected.
        Riga = Me.GridPortateIndirette.CurrentCell.RowIndex
        If Riga <= 0 Then
            MsgBox(My.Resources.Seleziona_la_portata_indiretta, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
        Else
            Dim portata As clLocale_Ventilazione_PortataIndiretta = Nothing
            ' The row is matched to its flow by comparing the hidden GUID cell with each flow's
            ' GUID. If nothing matches, no dialog opens.
            For Each i As clLocale_Ventilazione_PortataIndiretta In Me.collPortateIndirette
                If i.GUID = Me.GridPortateIndirette(Riga, E_COLONNA_PORTATE.GUID).Text Then
                    portata = i
                    Exit For
                End If
            Next
            If portata IsNot Nothing Then
                Call Me.Nuova_Modifica_Portata(portata, False)
            End If
        End If
    End Sub
    Private Sub PortataIndiretta_Elimina()
        On Error Resume Next
        Dim Riga As Integer
        Riga = Me.GridPortateIndirette.CurrentCell.RowIndex
        Dim GUID As String
        ' Row 0 is the header, so no data row is selected here.
        If Riga <= 0 Then
            MsgBox(My.Resources.Seleziona_la_portata_indiretta0, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
        Else
            GUID = Me.GridPortateIndirette(Riga, E_COLONNA_PORTATE.GUID).Text
            Dim canRemove As Boolean = True
            ' A flow cannot be deleted while a branch of the zone's distribution for the same
            ' service lists its GUID. Only the heating and cooling services are checked; other
            ' services skip the check. Exit For leaves only the inner loop, but once canRemove is
            ' False it stays False.
            Select Case QualeServizio
                Case clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Riscaldamento
                    For Each i As cl_Ramificazione_H In Me.ZR.Ramificazioni_H
                        For Each guid1 As String In i.listaGUID_PortateAriaMeccaniche
                            If guid1 = GUID Then
                                canRemove = False
                                Exit For
                            End If
                        Next
                    Next
                Case clLocale_Ventilazione_Servizio.E_Servizio_Ventilazione.Raffrescamento
                    For Each i As cl_Ramificazione_C In Me.ZR.Ramificazioni_C
                        For Each guid1 As String In i.listaGUID_PortateAriaMeccaniche
                            If guid1 = GUID Then
                                canRemove = False
                                Exit For
                            End If
                        Next
                    Next
            End Select
            If canRemove = False Then
                MsgBox(My.Resources.Attenzione_questa_portata_non_, MsgBoxStyle.Information, "TERMOLOG")
                Exit Sub
            End If
            Dim msg As String = My.Resources.A_seguito_dell_eliminazione_i_1 & vbCr & My.Resources.Confermi_l_operazione
            If MsgBox(msg, MsgBoxStyle.YesNo + MsgBoxStyle.Question, My.Resources.Attenzione) = MsgBoxResult.No Then Exit Sub
            ' The form is marked modified only after the user confirms. The grid is rebuilt so
            ' that row numbers match the shortened collection again.
            Me.pModificato = True
            Me.collPortateIndirette.RemoveByGUID(GUID)
            Me.Mostra_GridPortateIndirette()
        End If
    End Sub
    ''' <summary>
    ''' Serves both new and existing flows. The dialog gets the collection, the zone, the room, and
    ''' the room's service object that matches QualeServizio. On OK the flow is taken back from the
    ''' dialog, so the dialog's object is the one added when NuovaPortataIndiretta is True. The
    ''' dialog is disposed whatever the result.
    ''' </summary>
    Private Sub Nuova_Modifica_Portata(PortataIndiretta As Archivi.Edificio.clLocale_Ventilazione_PortataIndiretta, NuovaPortataIndiretta As Boolean)
        On Error Resume Next
        Dim frmLocale_Ventilazione_Portata As New frm_Locale_Portata(Me.collPortateIndirette, NuovaPortataIndiretta, Me.boolNaturale, Me.progettoCorrente, PortataIndiretta, Me.ZR, Me.ilLocale.collVentilazione_Servizi.FindBy_Servizio(Me.QualeServizio), Me.ilLocale)
        If frmLocale_Ventilazione_Portata.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            PortataIndiretta = frmLocale_Ventilazione_Portata.PortataIndiretta
            If NuovaPortataIndiretta Then Me.collPortateIndirette.Add(PortataIndiretta)
            Me.Mostra_GridPortateIndirette()
            Me.pModificato = True
        End If
        frmLocale_Ventilazione_Portata.Dispose()
        frmLocale_Ventilazione_Portata = Nothing
    End Sub

    Private Sub Mostra_GridPortateIndirette()
        On Error Resume Next
        ' The grid is fully reinitialised and cleared before each fill, so stale rows and styles
        ' never remain.
        Call InitGrid_PortateIndirette()
        GridPortateIndirette.BeginUpdate()
        ' Flow k goes to row k, since row 0 is the header. Example: 3 flows give RowCount 3 and
        ' rows 1 to 3.
        GridPortateIndirette.RowCount = Me.collPortateIndirette.Count
        Dim Riga As Integer = 0

        For Each portarIndiretta As clLocale_Ventilazione_PortataIndiretta In collPortateIndirette
            Riga = Riga + 1
            GridPortateIndirette(Riga, E_COLONNA_PORTATE.Nome).Text = Strumenti.ControlliStringhe.controlloStringaDaVisualizzare(portarIndiretta.Nome)
            Select Case portarIndiretta.Tipologia
                Case clLocale_Ventilazione_PortataIndiretta.E_Tipologia.ZNR_SERRA
                    Me.GridPortateIndirette(Riga, E_COLONNA_PORTATE.Tipo).Text = str_ZNR_Serra
                    ' The third column gets the name of the project's unheated zone whose id
                    ' equals the flow's ID. Only zones with TipoZNR 0 or 1 are considered. Inside
                    ' this loop ZR is the local zone record, not the form's ZR field.
                    For i As Integer = 1 To Me.progettoCorrente.IstanzaProprieta.gb_numZoneNon
                        Dim ZR As clProprietaProgetto.TIPO_ZONE
                        ZR = Me.progettoCorrente.IstanzaProprieta.gb_ZoneNon(i)
                        Select Case ZR.TipoZNR
                            Case 0, 1
                                If (portarIndiretta.ID = ZR.id) Then
                                    Me.GridPortateIndirette(Riga, E_COLONNA_PORTATE.ZNR_SERRA_o_MUROTROMBE).Text = ZR.Nome
                                    Exit For
                                End If
                        End Select

                    Next
                    ' Greenhouse and unheated-zone flows show Aw as a number, using the column's
                    ' "#,##0.0" format.
                    Me.GridPortateIndirette(Riga, E_COLONNA_PORTATE.Aw).CellValueType = GetType(Double)
                    Me.GridPortateIndirette(Riga, E_COLONNA_PORTATE.Aw).CellValue = portarIndiretta.Aw
                Case clLocale_Ventilazione_PortataIndiretta.E_Tipologia.MURO_TROMBE
                    Me.GridPortateIndirette(Riga, E_COLONNA_PORTATE.Tipo).Text = str_MuroTrombe
                    ' For a Trombe wall, the third column gets the name of the project structure
                    ' that is flagged as a Trombe wall and has the same id. Aw does not apply, so
                    ' the cell is switched to String and shows "-".
                    For i As Integer = 1 To Me.progettoCorrente.IstanzaProprieta.gb_numStrutture
                        Dim struttura As clProprietaProgetto.STRUTTURA_STRUTTURE = Me.progettoCorrente.IstanzaProprieta.gb_Strutture(i)
                        If struttura.muroTrombe Then
                            If portarIndiretta.ID = struttura.id Then
                                Me.GridPortateIndirette(Riga, E_COLONNA_PORTATE.ZNR_SERRA_o_MUROTROMBE).Text = struttura.Nome
                                Exit For
                            End If
                        End If
                    Next
                    Me.GridPortateIndirette(Riga, E_COLONNA_PORTATE.Aw).CellValueType = GetType(String)
                    Me.GridPortateIndirette(Riga, E_COLONNA_PORTATE.Aw).Text = "-"
            End Select
            ' Types other than these two get only a name, ID and GUID; their Tipo and third-column
            ' cells stay blank.
            Me.GridPortateIndirette(Riga, E_COLONNA_PORTATE.ID).CellValue = portarIndiretta.ID
            Me.GridPortateIndirette(Riga, E_COLONNA_PORTATE.GUID).CellValue = portarIndiretta.GUID
            Me.GridPortateIndirette(Riga, E_COLONNA_PORTATE.Nome).Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid, Color.Silver)
        Next
        Me.GridPortateIndirette(0, 0).Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid, Color.Silver)
        ' Riga ends at the number of flows, so the last row becomes current. Example: 3 flows
        ' leave row 3 current. With an empty collection the current cell is not moved.
        If Riga > 0 Then
            Me.GridPortateIndirette.CurrentCell.SetPositionNoActivate(Riga, E_COLONNA_PORTATE.Nome)
        End If
        GridPortateIndirette.EndUpdate()
        GridPortateIndirette.Refresh()
        ' Run after the fill so the buttons match whichever row is now current.
        Call AbilitaDisabilita_BottoniPortateIndirette()


    End Sub
    Private Sub btnAggiungi_ZNR_Serra_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAggiungi_ZNR_Serra.Click
        On Error Resume Next
        ' Only unheated-zone or greenhouse flows can be added here. At least one unheated zone or
        ' solar greenhouse must exist in the project, otherwise the user is told how to proceed
        ' and nothing is created.
        If (Me.progettoCorrente.IstanzaProprieta.Conta_ZoneNonRiscaldate + Me.progettoCorrente.IstanzaProprieta.Conta_SerreSolari) = 0 Then
            MsgBox(My.Resources.Nella_relazione_non_risultano_0 & vbCr & My.Resources.Per_indicare_uno_scambio_di_ve, MsgBoxStyle.Information, "TERMOLOG")
            Exit Sub
        End If
        Call PortataIndiretta_Nuova(clLocale_Ventilazione_PortataIndiretta.E_Tipologia.ZNR_SERRA)
    End Sub
    Private Sub Inizializza()
        On Error Resume Next
        btnAggiungi_ZNR_Serra.Image = Archivi.My.Resources.Resources.aggiungi_16
        btnModifica_PortataIndiretta.Image = Archivi.My.Resources.Resources.modifica_24
        btnElimina_PortataIndiretta.Image = Archivi.My.Resources.Resources.elimina_16
    End Sub
    Private Sub InitGrid_PortateIndirette()
        On Error Resume Next
        Call Strumenti.Griglia.initGriglia(Me.GridPortateIndirette, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.FromArgb(213, 220, 226)))
        Call Strumenti.Griglia.PulisciGriglia(Me.GridPortateIndirette)
        Call Strumenti.Griglia.GrigliaDefaultAlignRight(Me.GridPortateIndirette)

        ' Six data columns plus the hidden header column 0. Rows are added later by
        ' Mostra_GridPortateIndirette.
        Me.GridPortateIndirette.ColCount = 6
        Me.GridPortateIndirette.RowCount = 0

        Me.GridPortateIndirette.HideCols(0) = True


        ' ID and GUID stay in the grid for lookups but are not shown.
        Me.GridPortateIndirette.HideCols(E_COLONNA_PORTATE.ID) = True
        Me.GridPortateIndirette.HideCols(E_COLONNA_PORTATE.GUID) = True


        Me.GridPortateIndirette.ColStyles(E_COLONNA_PORTATE.Nome).Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid, Color.Silver)
        Me.GridPortateIndirette.RowStyles(0).Borders.Top = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid, Color.Silver)

        Me.GridPortateIndirette.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        Me.GridPortateIndirette.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Enabled
        Me.GridPortateIndirette.ListBoxSelectionMode = SelectionMode.One

        Me.GridPortateIndirette.ColStyles(E_COLONNA_PORTATE.Nome).Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid, Color.Silver)
        Me.GridPortateIndirette.ColStyles(Me.GridPortateIndirette.ColCount).Borders.Right = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid, Color.Silver)
        Me.GridPortateIndirette.BackColor = Color.White
        Me.GridPortateIndirette.Properties.BackgroundColor = Color.White
        Me.GridPortateIndirette.EnterKeyBehavior = Syncfusion.Windows.Forms.Grid.GridDirectionType.Right


        Me.GridPortateIndirette(0, E_COLONNA_PORTATE.Nome).Text = My.Resources.Descrizione
        Me.GridPortateIndirette.ColStyles(E_COLONNA_PORTATE.Nome).CellValueType = GetType(String)
        Me.GridPortateIndirette.ColStyles(E_COLONNA_PORTATE.Nome).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left

        Me.GridPortateIndirette(0, E_COLONNA_PORTATE.Tipo).Text = My.Resources.Tipologia
        Me.GridPortateIndirette.ColStyles(E_COLONNA_PORTATE.Tipo).CellValueType = GetType(String)
        Me.GridPortateIndirette.ColStyles(E_COLONNA_PORTATE.Tipo).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left

        Me.GridPortateIndirette(0, E_COLONNA_PORTATE.ZNR_SERRA_o_MUROTROMBE).Text = " "
        Me.GridPortateIndirette.ColStyles(E_COLONNA_PORTATE.ZNR_SERRA_o_MUROTROMBE).CellValueType = GetType(String)
        Me.GridPortateIndirette.ColStyles(E_COLONNA_PORTATE.ZNR_SERRA_o_MUROTROMBE).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left


        Me.GridPortateIndirette(0, E_COLONNA_PORTATE.Aw).Text = "Aw [m²]"
        Me.GridPortateIndirette.ColStyles(E_COLONNA_PORTATE.Aw).CellValueType = GetType(Double)
        Me.GridPortateIndirette.ColStyles(E_COLONNA_PORTATE.Aw).Format = "#,##0.0"

        Me.GridPortateIndirette.ColStyles(E_COLONNA_PORTATE.ID).CellValueType = GetType(Integer)
        Me.GridPortateIndirette.ColStyles(E_COLONNA_PORTATE.GUID).CellValueType = GetType(String)



        ' The Tipo column takes whatever width the other visible columns leave (200 + 180 + 60 =
        ' 440). Example: a grid 800 wide gives Tipo 360.
        GridPortateIndirette.Model.ColWidths.SetSize(E_COLONNA_PORTATE.Tipo, GridPortateIndirette.Width - 440)
        GridPortateIndirette.Model.ColWidths.SetSize(E_COLONNA_PORTATE.Nome, 200)
        GridPortateIndirette.Model.ColWidths.SetSize(E_COLONNA_PORTATE.ZNR_SERRA_o_MUROTROMBE, 180)
        GridPortateIndirette.Model.ColWidths.SetSize(E_COLONNA_PORTATE.Aw, 60)

        Me.GridPortateIndirette(0, E_COLONNA_PORTATE.Nome).Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid, Color.Silver)
        ' Every column is made Static, so cells cannot be edited in place; changes go through the
        ' detail dialog.
        For n2 As Integer = 1 To Me.GridPortateIndirette.ColCount
            Me.GridPortateIndirette.Model.ColStyles(n2).CellType = "Static"
        Next
    End Sub
    ''' <summary>
    ''' InitializeComponent must run first, because the later steps use the grid and toolbar it
    ''' creates. The context fields must be set before the first Mostra_GridPortateIndirette, which
    ''' reads the collection and the project.
    ''' </summary>
    Public Sub New(ByVal _nomeLocale As String, ByVal _progettoCorrente As clProgetto, ByVal _boolNaturale As Boolean, ByVal _ZR As clZonaRiscaldata_11300, ByVal _collPortateIndirette As List(Of clLocale_Ventilazione_PortataIndiretta), ByVal _Servizio As clLocale_Ventilazione_Servizio, ByVal _locale As clLocale_11300)

        On Error Resume Next
        Call Me.InitializeComponent()
        Me.nomeLocale = _nomeLocale
        Me.progettoCorrente = _progettoCorrente
        Me.QualeServizio = _Servizio.QualeServizio
        Me.ilServizio = _Servizio
        Me.ilLocale = _locale
        Me.boolNaturale = _boolNaturale
        Me.ZR = _ZR
        Me.collPortateIndirette = _collPortateIndirette
        Me.ToolStripListaIlluminazione.Renderer = New Strumenti.MyRendererToolbarPiatta
        Call Me.Inizializza()
        Call Me.Mostra_GridPortateIndirette()
        ' Cleared last, so the form starts as unmodified after its own setup.
        Me.pModificato = False
    End Sub
    Private Sub btnElimina_PortataIndiretta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnElimina_PortataIndiretta.Click
        On Error Resume Next
        Call PortataIndiretta_Elimina()
    End Sub


    Private Sub GridPortateIndirette_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles GridPortateIndirette.KeyDown
        On Error Resume Next
        Select Case e.KeyCode
            Case Keys.Delete
                ' Delete goes through the button, so the same checks and confirmation apply as for
                ' a click, and the grid does not handle the key itself.
                btnElimina_PortataIndiretta.PerformClick()
                e.Handled = True
        End Select
    End Sub


    Private Sub GridPortateIndirette_CellClick(ByVal sender As Object, ByVal e As Syncfusion.Windows.Forms.Grid.GridCellClickEventArgs) Handles GridPortateIndirette.CellClick
        AbilitaDisabilita_BottoniPortateIndirette()
    End Sub


    ''' <summary>
    ''' Modifica and Elimina are enabled only when the current row's hidden GUID matches a flow. The
    ''' header row and an empty grid therefore leave both disabled.
    ''' </summary>
    Private Sub AbilitaDisabilita_BottoniPortateIndirette()
        On Error Resume Next
        Dim presente As Boolean = False

        For Each item As clLocale_Ventilazione_PortataIndiretta In Me.collPortateIndirette
            If item.Tipologia = clLocale_Ventilazione_PortataIndiretta.E_Tipologia.MURO_TROMBE Then
                presente = True
                Exit For
            End If
        Next
        Dim riga As Integer = Me.GridPortateIndirette.CurrentCell.RowIndex
        Dim portata As clLocale_Ventilazione_PortataIndiretta = Nothing
        For Each i As clLocale_Ventilazione_PortataIndiretta In Me.collPortateIndirette
            If i.GUID = Me.GridPortateIndirette(riga, E_COLONNA_PORTATE.GUID).Text Then
                portata = i
                Exit For
            End If
        Next


        Me.btnModifica_PortataIndiretta.Enabled = portata IsNot Nothing
        Me.btnElimina_PortataIndiretta.Enabled = portata IsNot Nothing
    End Sub

    Private Sub GridPortateIndirette_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridPortateIndirette.DoubleClick
        On Error Resume Next
        Call Me.PortataIndiretta_Modifica()
    End Sub


    Private Sub btnModifica_PortataIndiretta_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnModifica_PortataIndiretta.Click
        On Error Resume Next
        Call PortataIndiretta_Modifica()
    End Sub





    Private Sub butRegistra_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butRegistra.Click
        On Error Resume Next
        ' The caller reads the result from the collection it passed in; no further copy is made
        ' here.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub


    Private Sub butAnnulla_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butAnnulla.Click
        On Error Resume Next
        ' Leaving unchanged needs no confirmation. Answering No keeps the form open.
        If pModificato = True Then
            If MsgBox(Strumenti.Programma.Msgbox_Abbandonare, vbYesNo + MsgBoxStyle.Question, My.Resources.Attenzione) = MsgBoxResult.No Then
                Exit Sub
            End If
        End If
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub


End Class

' Edits the air distribution ducts of one heating (H) or cooling (C) system, or of one zone branch
' on the secondary user side, together with the system's auxiliary electrical data. New_Load
' stores the building, identifiers and mode, then Carica finds the system's air distribution
' object and Mostra fills the working duct collection, the grid and the embedded auxiliary
' control. Toolbar buttons, grid double-click and the Insert/Delete keys change the working
' collection through a duct dialog. Registra writes the collection and the auxiliary values back
' to the distribution object, the building lists or the zone database. Navigation and copy buttons
' only raise events for the host.
Imports TERMOLOG.Strumenti.Griglia
Imports TERMOLOG.Strumenti.RibbonControl

Public Class ctrIMPIANTO_Distribuzione_Aria

#Region "Eventi"
    
    Public Event Prossimo(ByVal sender As Object, ByVal e As System.EventArgs)

    Public Event Precedente(ByVal sender As Object, ByVal e As System.EventArgs)

    ''' <summary>
    ''' Raised with no data of its own, as is Copia_Aux; the host decides what gets copied.
    ''' </summary>
    Public Event Copia_Distribuzione(ByVal sender As Object, ByVal e As System.EventArgs)

    Public Event Copia_Aux(ByVal sender As Object, ByVal e As System.EventArgs)
#End Region

#Region "Enumerazioni"
    ''' <summary>
    ''' Chooses where ducts are kept: on the system's distribution object (SI), or in the
    ''' building-wide secondary lists filtered by zone IDZR and branch GUID_Ram.
    ''' </summary>
    Enum E_COME

        E_DISTRIBUZIONE_SI

        E_DISTRIBUZIONE_SECONDARIO

    End Enum

    ''' <summary>
    ''' Grid column indices. Descrizione starts at 1 because column 0 holds row headers and is
    ''' hidden, so the columns are 1 to 5, matching ColCount = 5. Item is a hidden column that holds
    ''' each row's index into collTubiAria.
    ''' </summary>
    Private Enum E_COL_TUBO

        Descrizione = 1

        Lunghezza

        Diametro

        U

        Item

    End Enum

#End Region

#Region "Campi"
    ''' <summary>
    ''' Branch identifier. It selects secondary ducts and zone branches, and is passed to every new
    ''' duct.
    ''' </summary>
    Dim GUID_Ram As String = ""

    ''' <summary>
    ''' Zone identifier. It is read from the database in secondary mode and, as a string, becomes
    ''' the owner of new secondary ducts.
    ''' </summary>
    Dim IDZR As Integer = 0

    ''' <summary>
    ''' True while New_Load runs, so FlipModificato calls made during loading leave pModificato
    ''' unchanged.
    ''' </summary>
    Dim pEsci As Boolean

    Dim pModificato As Boolean

    Dim Edificio As Archivi.Edificio.Edificio

    ''' <summary>
    ''' System GUID. It is looked up in the H or C system list and becomes the owner of new ducts in
    ''' SI mode.
    ''' </summary>
    Dim GUID As String = ""

    ''' <summary>
    ''' Passed to the zone constructor, to the duct dialog and to the lookup of the current relation
    ''' database name.
    ''' </summary>
    Dim FolderTemp As String = ""

    Public Come As E_COME

    Dim Servizio As Archivi.ClGlobal.E_SERVIZIO

    ''' <summary>
    ''' Set by Carica in both modes. Secondary mode still reads its simplified flag and its flow,
    ''' pressure and efficiency values.
    ''' </summary>
    Dim DistribuzioneAeraulica As Archivi.cl_Distribuzione_SI_Aria_H_C

    ''' <summary>
    ''' Working list shown in the grid and edited by the toolbar; Mostra rebuilds it.
    ''' </summary>
    Dim collTubiAria As Archivi.clCollezioneTubazioni_Aria

#End Region

    Public Sub New()
        InitializeComponent()

        ToolStrip1.Renderer = New Strumenti.MyRendererToolbarPiatta

        ' The stock toolbar buttons are repurposed, as their click handlers show: New adds, Open
        ' edits, Copy duplicates and Paste deletes a duct.
        NewToolStripButton.Image = My.Resources.aggiungi_16
        OpenToolStripButton.Image = Archivi.My.Resources.modifica_16
        CopyToolStripButton.Image = Archivi.My.Resources.duplica_16
        PasteToolStripButton.Image = Archivi.My.Resources.elimina_16

        initExpandable(ExpandablePanel, True, False, True)
        initExpandable(ExpandablePanelFabbisogniAusiliariElettrici, True, False, True)

        Me.BackColor = Color.White
    End Sub

    ''' <summary>
    ''' Must run before Mostra or Registra, because it fills every field they read. Carica comes
    ''' before Mostra because Mostra reads DistribuzioneAeraulica.
    ''' </summary>
    Public Sub New_Load(ByVal _GUID As String,
                        ByRef _Edificio As Archivi.Edificio.Edificio,
                        ByVal _foldertemp As String,
                        ByVal _Come As E_COME,
                        ByVal _IDZR As Integer,
                        ByVal _GUID_Ram As String,
                        ByVal _Servizio As Archivi.ClGlobal.E_SERVIZIO)


        ' With Resume Next, a failing step is skipped and the following steps still run.
        On Error Resume Next

        pEsci = True

        Edificio = _Edificio

        GUID = _GUID

        FolderTemp = _foldertemp
        IDZR = _IDZR
        GUID_Ram = _GUID_Ram

        Come = _Come
        Servizio = _Servizio

        Carica()

        Mostra()

        ' Loading is over, so the final FlipModificato(False) really clears the flag.
        pEsci = False

        FlipModificato(False)

    End Sub


    ''' <summary>
    ''' Finds the system by GUID in the H or C list of the building and keeps its distribution
    ''' object. The panel title is the simplified or the analytic prefix followed by the system
    ''' name. For any other service, nothing is assigned.
    ''' </summary>
    Private Sub Carica()

        On Error Resume Next

        Select Case Servizio

            Case Archivi.ClGlobal.E_SERVIZIO.H

                Dim SI = Edificio.SistemiImpiantistici_H.Find(GUID)
                DistribuzioneAeraulica = SI.DistribuzioneAeraulica

                If DistribuzioneAeraulica.boolSemplificatoAeraulico = True Then
                    ExpandablePanel.Text = My.Resources.Sistema_di_distribuzione_sempl & SI.Nome
                Else
                    ExpandablePanel.Text = My.Resources.Sistema_di_distribuzione_anali & SI.Nome
                End If

            Case Archivi.ClGlobal.E_SERVIZIO.C

                Dim SI = Edificio.SistemiImpiantistici_C.Find(GUID)
                DistribuzioneAeraulica = SI.DistribuzioneAeraulica

                If DistribuzioneAeraulica.boolSemplificatoAeraulico = True Then
                    ExpandablePanel.Text = My.Resources.Sistema_di_distribuzione_sempl & SI.Nome
                Else
                    ExpandablePanel.Text = My.Resources.Sistema_di_distribuzione_anali & SI.Nome
                End If

        End Select

    End Sub

    ''' <summary>
    ''' The two flags let a caller save only the ducts or only the auxiliary data. Both default to
    ''' True.
    ''' </summary>
    Public Function Registra(Optional ByVal distribu As Boolean = True, _
                      Optional ByVal auxi As Boolean = True) As Boolean

        ' RegistraAusiliariElettrici disables its own handler, so its errors land here too and
        ' make the function return False.
        On Error GoTo ErroreRegistra


        Select Case Come

            Case E_COME.E_DISTRIBUZIONE_SI

                If distribu = True Then

                    ' In SI mode the whole working collection is assigned to the distribution
                    ' object in one step.
                    DistribuzioneAeraulica.Tubazioni = collTubiAria

                End If

            Case E_COME.E_DISTRIBUZIONE_SECONDARIO

                If distribu = True Then

                    ' All ducts of this zone and branch are removed before the working list is
                    ' re-added. Without the removal, every save would duplicate the existing
                    ' ducts.
                    Edificio.Remove_Tubazioni_ARIA_Utenza_Secondario_di_ZR_di_Ram(Servizio, IDZR, GUID_Ram)

                    For Each tubo In collTubiAria

                        Select Case Servizio

                            Case Archivi.ClGlobal.E_SERVIZIO.H

                                Edificio.Tubazioni_ARIA_Utenza_Secondario_H.Add(tubo)

                            Case Archivi.ClGlobal.E_SERVIZIO.C

                                Edificio.Tubazioni_ARIA_Utenza_Secondario_C.Add(tubo)

                        End Select

                    Next

                End If

        End Select

        If auxi = True Then

            RegistraAusiliariElettrici()

        End If

        FlipModificato(False)

        ' The function returns True only when every step succeeds. Any error jumps to
        ' ErroreRegistra, which returns False and leaves the modified flag set.
        Return True

ErroreRegistra:
        Return False

    End Function

    ''' <summary>
    ''' Returns the working collection as edited, whether or not Registra has run.
    ''' </summary>
    Public Function getTubazioni() As Archivi.clCollezioneTubazioni_Aria
        Return collTubiAria
    End Function
    ''' <summary>
    ''' Reloads the ducts for the current mode, redraws the grid and the auxiliary control, then
    ''' clears the modified flag unless loading is in progress.
    ''' </summary>
    Public Sub Mostra()

        ' This empty collection survives only when Come matches neither case below.
        collTubiAria = New Archivi.clCollezioneTubazioni_Aria

        Select Case Come

            Case E_COME.E_DISTRIBUZIONE_SI

                collTubiAria = DistribuzioneAeraulica.Tubazioni

            Case E_COME.E_DISTRIBUZIONE_SECONDARIO

                Dim collTemp As Archivi.clCollezioneTubazioni_Aria = Nothing

                Select Case Servizio

                    Case Archivi.ClGlobal.E_SERVIZIO.H

                        ' The same call serves both services; only the service argument differs.
                        collTemp = Edificio.Get_Tubazioni_ARIA_Utenza_Secondario_di_ZR_di_Ram(Archivi.ClGlobal.E_SERVIZIO.H, IDZR, GUID_Ram, False)

                    Case Archivi.ClGlobal.E_SERVIZIO.C

                        collTemp = Edificio.Get_Tubazioni_ARIA_Utenza_Secondario_di_ZR_di_Ram(Archivi.ClGlobal.E_SERVIZIO.C, IDZR, GUID_Ram, False)

                End Select

                collTubiAria = collTemp

        End Select

        Mostra_TubazioniARIA()

        MostraAusiliariElettrici()

        FlipModificato(False)

    End Sub
#Region "Ausiliari Elettrici"


    ''' <summary>
    ''' Copies flow, pressure and efficiency from the auxiliary control into the distribution object
    ''' in both modes. SI mode also stores the speed type and power there. Secondary mode instead
    ''' loads the zone from the database, sets the power on the matching branch and writes the zone
    ''' back to the current relation database.
    ''' </summary>
    Private Function RegistraAusiliariElettrici()

        ' Disables error trapping here, so any failure reaches the caller's handler.
        On Error GoTo 0

        ' The sub-control's Registra runs first so that its properties hold the values read next.
        CtrIMPIANTO_Distribuzione_FabbEl1.Registra()

        DistribuzioneAeraulica.PortataAria = CtrIMPIANTO_Distribuzione_FabbEl1.Portata
        DistribuzioneAeraulica.Pressione = CtrIMPIANTO_Distribuzione_FabbEl1.Prevalenza_Pressione
        DistribuzioneAeraulica.EtaVn = CtrIMPIANTO_Distribuzione_FabbEl1.Eta

        Select Case Come

            Case E_COME.E_DISTRIBUZIONE_SI

                DistribuzioneAeraulica.cmbTipoVelocita = CtrIMPIANTO_Distribuzione_FabbEl1.Funzionamento
                DistribuzioneAeraulica.PA_SistemaDistribuzione = CtrIMPIANTO_Distribuzione_FabbEl1.Potenza

            Case E_COME.E_DISTRIBUZIONE_SECONDARIO

                Dim ZR_Temp = New Archivi.Edificio.clZonaRiscaldata_11300(Archivi.ClGlobal.prog, FolderTemp)
                ZR_Temp.readFromDB(Nothing, IDZR, False, False)

                Select Case Servizio

                    Case Archivi.ClGlobal.E_SERVIZIO.H

                        Dim Rc = ZR_Temp.Ramificazioni_H.Find_ByGUID(GUID_Ram)

                        Rc.PotenzeAusiliariSistemaDistribuzione_sc = CtrIMPIANTO_Distribuzione_FabbEl1.Potenza

                        ZR_Temp.writeOnDB(Nothing, TERMOLOG.Strumenti.Programma.Nome_dbRelazioneCorrente(FolderTemp))

                        Rc = Nothing

                    Case Archivi.ClGlobal.E_SERVIZIO.C

                        Dim Rc = ZR_Temp.Ramificazioni_C.Find_ByGUID(GUID_Ram)

                        Rc.PotenzeAusiliariSistemaDistribuzione_sc = CtrIMPIANTO_Distribuzione_FabbEl1.Potenza

                        ZR_Temp.writeOnDB(Nothing, TERMOLOG.Strumenti.Programma.Nome_dbRelazioneCorrente(FolderTemp))

                        Rc = Nothing

                End Select

                ZR_Temp = Nothing

        End Select

    End Function


    ''' <summary>
    ''' Mirrors RegistraAusiliariElettrici. The local Portata actually carries a power value, either
    ''' PA_SistemaDistribuzione or the branch's auxiliary power. In secondary mode
    ''' FunzionamentoSorgente stays 0 and the speed selector is hidden.
    ''' </summary>
    Private Sub MostraAusiliariElettrici()

        On Error Resume Next

        Dim FunzionamentoSorgente As Integer = 0
        Dim Portata As Double = 0

        Select Case Come

            Case E_COME.E_DISTRIBUZIONE_SI

                FunzionamentoSorgente = DistribuzioneAeraulica.cmbTipoVelocita
                Portata = DistribuzioneAeraulica.PA_SistemaDistribuzione

            Case E_COME.E_DISTRIBUZIONE_SECONDARIO

                ' The zone is read fresh from the database each time, so the shown power is the
                ' last saved one.
                Dim ZR_Temp = New Archivi.Edificio.clZonaRiscaldata_11300(Archivi.ClGlobal.prog, FolderTemp)
                ZR_Temp.readFromDB(Nothing, IDZR, False, False)

                Select Case Servizio

                    Case Archivi.ClGlobal.E_SERVIZIO.H

                        Dim Rc = ZR_Temp.Ramificazioni_H.Find_ByGUID(GUID_Ram)

                        Portata = Rc.PotenzeAusiliariSistemaDistribuzione_sc

                        Rc = Nothing

                    Case Archivi.ClGlobal.E_SERVIZIO.C

                        Dim Rc = ZR_Temp.Ramificazioni_C.Find_ByGUID(GUID_Ram)

                        Portata = Rc.PotenzeAusiliariSistemaDistribuzione_sc

                        Rc = Nothing

                End Select

                ZR_Temp = Nothing


        End Select

        ' New_Load runs first; the flow, pressure and efficiency properties are assigned after it.
        CtrIMPIANTO_Distribuzione_FabbEl1.New_Load(False, FunzionamentoSorgente, Portata)

        CtrIMPIANTO_Distribuzione_FabbEl1.Acqua = False
        CtrIMPIANTO_Distribuzione_FabbEl1.FunzionamentoVisibile = (Come = E_COME.E_DISTRIBUZIONE_SI)

        CtrIMPIANTO_Distribuzione_FabbEl1.Portata = DistribuzioneAeraulica.PortataAria
        CtrIMPIANTO_Distribuzione_FabbEl1.Prevalenza_Pressione = DistribuzioneAeraulica.Pressione
        CtrIMPIANTO_Distribuzione_FabbEl1.Eta = DistribuzioneAeraulica.EtaVn

    End Sub
#End Region

#Region "Tubazioni"

    ''' <summary>
    ''' Rebuilds the grid from collTubiAria between BeginUpdate and EndUpdate. Grid row Ctr equals i
    ''' + 1 and its Item cell stores i: with three ducts, rows 1 to 3 carry Item 0 to 2.
    ''' </summary>
    Private Sub Mostra_TubazioniARIA()

        On Error Resume Next
        GridTubazioniAria.BeginUpdate()

        InizializzaTabellaTubazioniARIA()

        Dim Ctr As Integer = 0

        ' An empty collection gives one italic placeholder row with an empty Item cell. The edit,
        ' duplicate and delete checks reject that row because of the empty cell.
        If collTubiAria.Count = 0 Then

            Ctr = Ctr + 1
            GridTubazioniAria.RowCount = Ctr

            GridTubazioniAria(Ctr, E_COL_TUBO.Descrizione).Text = My.Resources.Nessuna_tubazione_presente
            GridTubazioniAria(Ctr, E_COL_TUBO.Descrizione).Font.Italic = True

        Else

            For i = 0 To collTubiAria.Count - 1

                Dim Tubo = collTubiAria(i)

                Ctr = Ctr + 1
                GridTubazioniAria.RowCount = Ctr

                GridTubazioniAria(Ctr, E_COL_TUBO.Descrizione).Text = Tubo.Descrizione
                GridTubazioniAria(Ctr, E_COL_TUBO.Descrizione).Font.Italic = False

                ' Logical connections show zeros instead of their geometry; edit and duplicate
                ' refuse them.
                If Tubo.ConnessioneLogica Then

                    GridTubazioniAria(Ctr, E_COL_TUBO.Lunghezza).CellValue = 0
                    GridTubazioniAria(Ctr, E_COL_TUBO.U).CellValue = 0
                    GridTubazioniAria(Ctr, E_COL_TUBO.Diametro).CellValue = 0
                    GridTubazioniAria(Ctr, E_COL_TUBO.Item).CellValue = i

                Else

                    GridTubazioniAria(Ctr, E_COL_TUBO.Lunghezza).CellValue = Tubo.Lunghezza
                    GridTubazioniAria(Ctr, E_COL_TUBO.Diametro).CellValue = Tubo.DiametroEsternoEquivalente
                    GridTubazioniAria(Ctr, E_COL_TUBO.U).CellValue = Tubo.U
                    GridTubazioniAria(Ctr, E_COL_TUBO.Item).CellValue = i

                End If

            Next


        End If

        ' Sized after the rows are filled, then row 0 is styled bold gray and each data row gets a
        ' left border on column 1.
        ResizeGridTubazioniARIA()

        Dim NCols = GridTubazioniAria.ColCount
        Dim NRows = GridTubazioniAria.RowCount
        For i = 1 To NCols
            GridTubazioniAria(0, i).Font.Bold = True
            GridTubazioniAria(0, i).TextColor = Color.Gray
        Next

        For i = 1 To NRows
            GridTubazioniAria(i, 1).Borders.Left = bordoGriglia
        Next

        GridTubazioniAria.EndUpdate()

        GridTubazioniAria.Refresh()

    End Sub

    ''' <summary>
    ''' Builds an empty duct whose owner depends on the mode: the system GUID in SI mode, or IDZR as
    ''' text in secondary mode. The dialog's result is added only on OK. The flag is set before the
    ''' dialog opens, so cancelling still leaves the control marked modified.
    ''' </summary>
    Private Sub tubo_add()

        On Error Resume Next

        FlipModificato(True)

        Dim Temp As Archivi.clTubazione_Aria = Nothing

        Select Case Come

            Case E_COME.E_DISTRIBUZIONE_SI

                Temp = New TERMOLOG.Archivi.clTubazione_Aria(GUID, Servizio, Archivi.clTubazione_Aria.E_APPARTENENZA.Di_SI, GUID_Ram)

            Case E_COME.E_DISTRIBUZIONE_SECONDARIO

                Temp = New TERMOLOG.Archivi.clTubazione_Aria(CStr(IDZR), Servizio, Archivi.clTubazione_Aria.E_APPARTENENZA.Di_Utenza_Secondario, GUID_Ram)

        End Select


        ' The dialog receives the working collection as well, together with the simplified flag.
        Using FrmPrp As New frm_TuboAria(DistribuzioneAeraulica.boolSemplificatoAeraulico, Edificio, Temp, Archivi.ClGlobal.prog, FolderTemp, collTubiAria)

            If FrmPrp.ShowDialog = Windows.Forms.DialogResult.OK Then

                Temp = FrmPrp.IlTuboARIA

                collTubiAria.Add(Temp)

                Mostra_TubazioniARIA()

                FlipModificato(True)

            End If

            Temp = Nothing


        End Using

    End Sub

    ''' <summary>
    ''' Edits the duct behind the current row. After OK the collection entry itself is not replaced
    ''' here, only the grid is redrawn.
    ''' </summary>
    Private Sub tubo_modifica()

        On Error Resume Next

        FlipModificato(True)

        Dim r As Integer = GridTubazioniAria.CurrentCell.RowIndex

        ' Rejects an empty grid, a row beyond RowCount and any row whose Item cell is empty, such
        ' as the placeholder.
        If GridTubazioniAria.RowCount = 0 Or r > GridTubazioniAria.RowCount Or GridTubazioniAria(r, E_COL_TUBO.Item).Text = "" Then

            MsgBox(My.Resources.Selezionare_un_tubo_prima_di_p, MsgBoxStyle.Information, My.Resources.Attenzione)
            Exit Sub

        End If

        ' The hidden Item cell maps the grid row back to its index in collTubiAria.
        Dim Temp = collTubiAria(CInt(GridTubazioniAria(r, E_COL_TUBO.Item).CellValue))

        If Temp IsNot Nothing Then
            If Temp.ConnessioneLogica = True Then
                MsgBox(My.Resources.Questa_tubazione_non_è_modific, MsgBoxStyle.Information, My.Resources.Attenzione)
                Exit Sub
            End If
        End If

        Using FrmPrp As New frm_TuboAria(DistribuzioneAeraulica.boolSemplificatoAeraulico, Edificio, Temp, Archivi.ClGlobal.prog, FolderTemp, collTubiAria)

            If FrmPrp.ShowDialog = Windows.Forms.DialogResult.OK Then

                Temp = FrmPrp.IlTuboARIA

                Mostra_TubazioniARIA()

                FlipModificato(True)

            End If

            Temp = Nothing

        End Using

    End Sub

    ''' <summary>
    ''' The dialog works on a clone, so the source duct stays as it was. The clone is appended only
    ''' on OK.
    ''' </summary>
    Private Sub tubo_duplica()

        On Error Resume Next

        FlipModificato(True)

        Dim r As Integer = GridTubazioniAria.CurrentCell.RowIndex

        If GridTubazioniAria.RowCount = 0 Or r > GridTubazioniAria.RowCount Or GridTubazioniAria(r, E_COL_TUBO.Item).Text = "" Then

            MsgBox(My.Resources.Selezionare_un_tubo_prima_di_p, MsgBoxStyle.Information, My.Resources.Attenzione)
            Exit Sub

        End If

        Dim Temp = collTubiAria(CInt(GridTubazioniAria(r, E_COL_TUBO.Item).CellValue))

        If Temp IsNot Nothing Then
            If Temp.ConnessioneLogica = True Then
                MsgBox(My.Resources.Questa_tubazione_non_è_duplica, MsgBoxStyle.Information, My.Resources.Attenzione)
                Exit Sub
            End If
        End If

        Dim newTemp As Archivi.clTubazione_Aria = Temp.Clone

        Using FrmPrp As New frm_TuboAria(DistribuzioneAeraulica.boolSemplificatoAeraulico, Edificio, newTemp, Archivi.ClGlobal.prog, FolderTemp, collTubiAria)

            If FrmPrp.ShowDialog = Windows.Forms.DialogResult.OK Then

                newTemp = FrmPrp.IlTuboARIA

                collTubiAria.Add(newTemp)

                Mostra_TubazioniARIA()

                FlipModificato(True)

            End If

            newTemp = Nothing
            Temp = Nothing

        End Using

    End Sub

    ''' <summary>
    ''' Asks for confirmation before deleting. A duct with Appartenenza 1 that is not a main channel
    ''' is first unlinked from every main channel's list of zone distribution channels. Only then is
    ''' it removed by its Item index.
    ''' </summary>
    Private Sub tubo_elimina()

        On Error Resume Next

        FlipModificato(True)

        Dim r As Integer = GridTubazioniAria.CurrentCell.RowIndex

        If GridTubazioniAria.RowCount = 0 Or r > GridTubazioniAria.RowCount Or GridTubazioniAria(r, E_COL_TUBO.Item).Text = "" Then

            MsgBox(My.Resources.Selezionare_un_tubo_prima_di_p, MsgBoxStyle.Information, My.Resources.Attenzione)
            Exit Sub

        End If

        If MsgBox(My.Resources.Elimino_il_tubo & Trim(GridTubazioniAria(r, E_COL_TUBO.Descrizione).Text) & "] ?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub


        Dim currentTubo = collTubiAria(CInt(GridTubazioniAria(r, E_COL_TUBO.Item).CellValue))

        If currentTubo.Appartenenza = 1 And currentTubo.bool_Canale_Di_SI_Principale = False Then

            Dim Guid_Tubo = currentTubo.GUID

            For Each tubotubo In collTubiAria
                If tubotubo.Appartenenza = 1 And tubotubo.bool_Canale_Di_SI_Principale = True Then
                    ' Exit For stops after the first match, so each main channel loses only the
                    ' first occurrence, and the loop never continues over a list it has just
                    ' changed. For example, a list [a, g, b] becomes [a, b] when g is deleted.
                    For Each guid_del In tubotubo.listaGUID_Canali_di_distribuzione_alla_zona
                        If guid_del = Guid_Tubo Then
                            tubotubo.listaGUID_Canali_di_distribuzione_alla_zona.Remove(guid_del)
                            Exit For
                        End If
                    Next
                End If
            Next

        End If
        collTubiAria.RemoveAt(CInt(GridTubazioniAria(r, E_COL_TUBO.Item).CellValue))

        Mostra_TubazioniARIA()

        FlipModificato(True)

    End Sub

    Private Sub NewToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewToolStripButton.Click

        tubo_add()

    End Sub

    Private Sub OpenToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenToolStripButton.Click

        tubo_modifica()

    End Sub

    Private Sub CopyToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyToolStripButton.Click

        tubo_duplica()

    End Sub

    Private Sub PasteToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PasteToolStripButton.Click

        tubo_elimina()

    End Sub

    ''' <summary>
    ''' A double-click goes through the Open button, so it is handled the same as an edit.
    ''' </summary>
    Private Sub GridTubazioniARIA_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles GridTubazioniAria.DoubleClick

        OpenToolStripButton.PerformClick()

    End Sub

    Private Sub GridTubazioniARIA_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles GridTubazioniAria.Paint

        ' The width and height minus 1 keep the silver frame inside the visible area.
        e.Graphics.DrawRectangle(Pens.Silver, 0, 0, GridTubazioniAria.Width - 1, GridTubazioniAria.Height - 1)
    End Sub
#End Region

    ''' <summary>
    ''' Ignored while pEsci is True, which keeps loading from marking the control as modified.
    ''' </summary>
    Public Sub FlipModificato(ByVal Valore As Boolean)

        If pEsci Then Return

        pModificato = Valore

    End Sub

    Public ReadOnly Property Modificato() As Boolean

        Get

            ' Changes made only inside the auxiliary control also count as modifications.
            Return pModificato OrElse CtrIMPIANTO_Distribuzione_FabbEl1.Modificato

        End Get

    End Property

#Region "Griglia"

    ''' <summary>
    ''' Column 2 (Lunghezza) gets 90 px, and column 4 (U) gets 90 px unless U is hidden for
    ''' simplified cooling. Descrizione takes the rest, with at least 90 px, and the total is capped
    ''' at 650 px. Example: at width 400 with a 17 px scroll bar, 400 - 180 - 17 = 203 px.
    ''' </summary>
    Private Sub ResizeGridTubazioniARIA()

        On Error Resume Next

        ' The Resize event can fire before New_Load has set the distribution object.
        If DistribuzioneAeraulica Is Nothing Then Exit Sub

        Dim TOT As Double = 0

        If Not (DistribuzioneAeraulica.boolSemplificatoAeraulico = True And Servizio = TERMOLOG.Archivi.ClGlobal.E_SERVIZIO.C) Then

            GridTubazioniAria.Model.ColWidths.SetSize(4, 90)
            TOT = TOT + 90

        End If

        GridTubazioniAria.Model.ColWidths.SetSize(2, 90)
        TOT = TOT + 90

        Dim RestoPerDescrizione As Double

        If GridTubazioniAria.Width > 650 Then

            GridTubazioniAria.Model.ColWidths.SetSize(E_COL_TUBO.Descrizione, CInt(650 - TOT - SystemInformation.VerticalScrollBarWidth))

        Else

            RestoPerDescrizione = GridTubazioniAria.Width - TOT - SystemInformation.VerticalScrollBarWidth

            If RestoPerDescrizione < 90 Then RestoPerDescrizione = 90

            GridTubazioniAria.Model.ColWidths.SetSize(E_COL_TUBO.Descrizione, CInt(RestoPerDescrizione))

        End If

    End Sub


    ''' <summary>
    ''' Resets the grid to a header row with five columns; Mostra_TubazioniARIA adds the data rows.
    ''' Column 0 is hidden and so is Item. U is also hidden for simplified cooling, matching the
    ''' widths in ResizeGridTubazioniARIA.
    ''' </summary>
    Private Sub InizializzaTabellaTubazioniARIA()

        On Error Resume Next

        initGriglia(GridTubazioniAria, Color.White, New Syncfusion.Drawing.BrushInfo(Color.FromArgb(224, 224, 224)))

        GrigliaDefaultAlignRight(GridTubazioniAria)

        PulisciGriglia(GridTubazioniAria)

        GridTubazioniAria.Font = TERMOLOG.Strumenti.Programma.fontNuovoTabelle

        GridTubazioniAria.DefaultRowHeight = 20

        '** TOLTO LO SCROLL BAR ORIZZONTALE **
        GridTubazioniAria.HScrollBar.Maximum = 1
        If Not GridTubazioniAria.HScrollBar.InnerScrollBar Is Nothing Then
            GridTubazioniAria.HScrollBar.InnerScrollBar.Visible = False
        End If
        GridTubazioniAria.HScrollPixel = False
        GridTubazioniAria.HorizontalThumbTrack = False
        GridTubazioniAria.HScrollIncrement = 0

        GridTubazioniAria.NumberedRowHeaders = False

        GridTubazioniAria.HideCols.SetRange(0, 0, True)

        GridTubazioniAria.ColCount = 5
        GridTubazioniAria.RowCount = 1

        GridTubazioniAria(0, E_COL_TUBO.Descrizione).Text = My.Resources.Descrizione
        GridTubazioniAria.ColStyles(E_COL_TUBO.Descrizione).CellValueType = GetType(String)
        GridTubazioniAria.ColStyles(E_COL_TUBO.Descrizione).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left

        GridTubazioniAria(0, E_COL_TUBO.Lunghezza).Text = "L [m]"
        GridTubazioniAria.ColStyles(E_COL_TUBO.Lunghezza).CellValueType = GetType(Single)
        GridTubazioniAria.ColStyles(E_COL_TUBO.Lunghezza).Format = "#,##0.00"

        GridTubazioniAria(0, E_COL_TUBO.Diametro).Text = "Ø [m]"
        GridTubazioniAria.ColStyles(E_COL_TUBO.Diametro).CellValueType = GetType(Single)
        GridTubazioniAria.ColStyles(E_COL_TUBO.Diametro).Format = "#,##0.000"

        GridTubazioniAria(0, E_COL_TUBO.U).Text = "U [W/(mK)]"
        GridTubazioniAria.ColStyles(E_COL_TUBO.U).CellValueType = GetType(Single)
        GridTubazioniAria.ColStyles(E_COL_TUBO.U).Format = "#,##0.000"

        If (DistribuzioneAeraulica.boolSemplificatoAeraulico = True And Servizio = TERMOLOG.Archivi.ClGlobal.E_SERVIZIO.C) Then

            GridTubazioniAria.HideCols.SetRange(4, 4, True)

        End If

        GridTubazioniAria(0, E_COL_TUBO.Item).Text = "Item"
        GridTubazioniAria.ColStyles(E_COL_TUBO.Item).CellValueType = GetType(Integer)
        GridTubazioniAria.HideCols.SetRange(E_COL_TUBO.Item, E_COL_TUBO.Item, True)

        GridTubazioniAria.RowStyles(0).Font.Bold = True
        GridTubazioniAria.RowStyles(0).TextColor = Color.Gray

        ' Static cells only display values; all edits go through the duct dialog.
        GridTubazioniAria.BaseStylesMap("Standard").StyleInfo.CellType = "Static"

        GridTubazioniAria(0, E_COL_TUBO.Descrizione).Borders.Left = bordoHeader

    End Sub

    ''' <summary>
    ''' Insert adds and Delete removes a duct through the toolbar buttons, so both keys follow the
    ''' same paths as clicks.
    ''' </summary>
    Private Sub ctrIMPIANTO_Distribuzione_Aria_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown

        Select Case e.KeyCode

            Case Windows.Forms.Keys.Insert

                NewToolStripButton.PerformClick()

            Case Windows.Forms.Keys.Delete

                PasteToolStripButton.PerformClick()

        End Select

    End Sub

    ''' <summary>
    ''' Recomputes the column widths whenever the control changes size.
    ''' </summary>
    Private Sub ctrIMPIANTO_Distribuzione_Aria_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize

        ResizeGridTubazioniARIA()

    End Sub

    Private Sub txtPA_SistemaDistribuzione_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

        FlipModificato(True)

    End Sub

#End Region

    Private Sub cmbTipoVelocita_SelectedIndexChanged(sender As Object, e As EventArgs)
        FlipModificato(True)
    End Sub

    Private Sub btnPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrevious.Click

        RaiseEvent Precedente(Me, e)

    End Sub

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click

        RaiseEvent Prossimo(Me, e)

    End Sub

    Private Sub btnCopia_Distribuzione_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopia_Distribuzione.Click

        RaiseEvent Copia_Distribuzione(Me, e)

    End Sub

    Private Sub btnCopia_Aux_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopia_Aux.Click

        RaiseEvent Copia_Aux(Me, e)

    End Sub

    Private Sub Panel7_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel2.Paint
        ' Draws a silver line along the top edge of Panel2, across its full width.
        e.Graphics.DrawLine(Pens.Silver, 0, 0, sender.width, 0)
    End Sub

End Class

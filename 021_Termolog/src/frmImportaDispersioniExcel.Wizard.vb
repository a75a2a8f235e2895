' Drives the import wizard and its side controls around the shared state pNomeFile,
' gridDispersioni and the cmb column selectors. The first page will not advance until a
' spreadsheet has been chosen. Leaving the third page checks the data with verificaDati, then
' rebuilds Grid_strutture with one row per distinct structure name found in the sheet. Small
' handlers open the file externally and re-import it, zoom the grid, and preset the column
' selectors. The constructor creates the dispersion collection and the per-category dictionaries
' before the designer controls exist.
Imports System.ComponentModel
Imports DevComponents.DotNetBar
Imports Syncfusion
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.Windows.Forms.Grid.Grouping
Imports Termolog.Archivi.Edificio
Imports Termolog.Archivi.Elementi
Imports Termolog.Tabelle.clCTI
Imports Termolog.Tabelle.clCTI.CTIR15_bis
Imports Termolog.Strumenti.Programma

Partial Public Class frmImportaDispersioniExcel
    Inherits RensaTra.LogicalForm

    ''' <summary>
    ''' Runs before the wizard moves to the next page; setting e.Cancel keeps the current page.
    ''' Because of On Error Resume Next, a runtime error in any step below is skipped and execution
    ''' continues with the next statement.
    ''' </summary>
    Private Sub Wizard1_NextButtonClick(sender As Object, e As CancelEventArgs) Handles Wizard1.NextButtonClick
        On Error Resume Next
        If WizardPage1.IsSelected Then
            If pNomeFile = "" Then
                MsgBox(My.Resources.impD_seleziona_un_file_xls_da_importare, MsgBoxStyle.Information, My.Resources.Attenzione)
                e.Cancel = True
                Exit Sub
            Else

            End If
        End If

        If WizardPage2.IsSelected Then

        End If

        If WizardPage3.IsSelected Then
            Dim msg As String = ""

            ' verificaDati fills msg with the problems it finds; on failure the move is cancelled
            ' and the user is sent back to page 1.
            If Not verificaDati(msg) Then
                MsgBox(My.Resources.impD_incongruenze_riscontrate & System.Environment.NewLine & msg, MsgBoxStyle.Information, "Attenzione")
                e.Cancel = True
                Me.Wizard1.SelectedPage = WizardPage1
                Exit Sub
            End If

            Dim ListaStrutture As New List(Of String)

            ' First data row of the sheet: 2 when the first row is to be skipped, otherwise 1.
            iin = IIf(chkSaltaPrimaRiga.Checked = True, 2, 1)
            spessoreMedioMuri = ConvertiNum(txtSpessoreMedioMuri.Text)

            'Si Path per determinare quanti tipi e quali strutture ci sono nel file.
            Grid_strutture.ClearCells(GridRangeInfo.Table, True)
            ' Clearing and reinitialising the grid first means that passing through this page
            ' again rebuilds the list instead of appending duplicates.
            InitGrid_strutture()

            ' Order matters: a row belongs to a kind when identificaStruttura returns that kind's
            ' position in this list plus one. For example, the third entry, Pavimento, matches a
            ' result of 3.
            Dim Strutture As New List(Of String) From {TipoStrutturaDaEnumAStringa(E_TIPO_STRUTTURA.PARETE),
                    TipoStrutturaDaEnumAStringa(E_TIPO_STRUTTURA.FINESTRA),
                    TipoStrutturaDaEnumAStringa(E_TIPO_STRUTTURA.PAVIMENTO),
                    TipoStrutturaDaEnumAStringa(E_TIPO_STRUTTURA.COPERTURA),
                    TipoStrutturaDaEnumAStringa(E_TIPO_STRUTTURA.PORTA),
                    TipoStrutturaDaEnumAStringa(E_TIPO_STRUTTURA.CASSONETTO),
                    TipoStrutturaDaEnumAStringa(E_TIPO_STRUTTURA.SOFFITTO),
                    TipoStrutturaDaEnumAStringa(E_TIPO_STRUTTURA.PONTE)}

            For Each stru As String In Strutture
                ' Scans the whole sheet once per kind, so rows in Grid_strutture come out grouped
                ' by kind in the list's order.
                For j = iin To gridDispersioni.RowCount
                    ' The end-of-sheet test stops only this kind's scan; the next kind starts
                    ' again from iin.
                    If isFineFoglioExcel(j) Then
                        Exit For
                    End If

                    If isRigaVuota(j) Then
                        Continue For
                    End If

                    ' The structure name is read from the sheet column currently selected in
                    ' cmbStruttura.
                    Dim strutturaadesso = gridDispersioni(j, cmbStruttura.SelectedIndex).Text

                    If identificaStruttura(strutturaadesso) = Strutture.IndexOf(stru) + 1 Then
                        ' ListaStrutture is shared across all kinds, so each distinct name is
                        ' added once, carrying the U value from the first row where it appears.
                        ' Later rows with the same name are ignored.
                        If Not ListaStrutture.Contains(strutturaadesso) Then
                            ListaStrutture.Add(strutturaadesso)
                            ' spessoreMedioMuri is the same for every row, read once above from
                            ' txtSpessoreMedioMuri.
                            inserisciRigaGridStrutture(stru, strutturaadesso, My.Resources.impD_struttura_personalizzata, "-", spessoreMedioMuri, gridDispersioni(j, cmbU.SelectedIndex).Text)
                        End If
                    End If
                Next
            Next
        End If
    End Sub

    Private Sub PanelGrid_Paint(sender As Object, e As PaintEventArgs) Handles PanelGrid.Paint
        ' Width and Height minus 1 keep the right and bottom edges of the one-pixel border inside
        ' the panel.
        e.Graphics.DrawRectangle(Pens.Silver, 0, 0, PanelGrid.Width - 1, PanelGrid.Height - 1)
    End Sub

    Private Sub btnSfoglia_Click(sender As Object, e As EventArgs) Handles btnSfoglia.Click
        On Error Resume Next
        ChiediFile()
        ' ChiediFile sets pNomeFile. It is tested again after Importa_XLS so the link and zoom
        ' controls appear only if a file name is still set after the import.
        If pNomeFile <> "" Then
            Importa_XLS()

            If pNomeFile <> "" Then
                LinkLabel3.Visible = True
                btnZoomPiu.Visible = True
                btnZoomMeno.Visible = True
                txtZoom.Visible = True
            End If
        End If
    End Sub

    Private Sub Grid_pareti_CurrentCellCloseDropDown(sender As Object, e As Syncfusion.Windows.Forms.PopupClosedEventArgs) Handles Grid_strutture.CurrentCellCloseDropDown
        aggionaCampiTabellaStrutture()
    End Sub

    Private Sub Grid_strutture_CurrentCellChanged(sender As Object, e As EventArgs) Handles Grid_strutture.CurrentCellChanged
        aggionaCampiTabellaStrutture()
    End Sub

    Private Sub LinkLabel3_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel3.LinkClicked
        If pNomeFile <> "" Then
            ' Opens the file with its associated program, blocks until that process exits, then
            ' re-imports so edits made there show up. If Process.Start returns Nothing, for
            ' instance when an already running program takes the file, the import runs at once
            ' without waiting.
            Dim ps As Process = Process.Start(pNomeFile)
            If ps IsNot Nothing Then ps.WaitForExit() : ps.Dispose()
            Importa_XLS()
        End If
    End Sub

    Private Sub gridDispersioni_DoubleClick(sender As Object, e As EventArgs) Handles gridDispersioni.DoubleClick
        If pNomeFile <> "" Then
            ' Same open, wait and re-import sequence as LinkLabel3_LinkClicked.
            Dim ps As Process = Process.Start(pNomeFile)
            If ps IsNot Nothing Then ps.WaitForExit() : ps.Dispose()
            Importa_XLS()
        End If
    End Sub

    Private Sub LinkLabel2_LinkClicked_1(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        CreaEsempio()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles btnZoomMeno.Click
        gridZoom(-10)
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles btnZoomPiu.Click
        gridZoom(10)
    End Sub

    Private Sub Panel_Colonne_DoubleClick(sender As Object, e As EventArgs) Handles Panel_Colonne.DoubleClick
        On Error Resume Next
        ' Presets the selectors to consecutive sheet columns 1 to 14 only when
        ' isLogicalInterno(False) is true. Under On Error Resume Next, a combo with too few items
        ' simply keeps its previous index.
        If isLogicalInterno(False) = False Then Exit Sub
        Me.cmbUI.SelectedIndex = 1
        Me.cmbZona.SelectedIndex = 2
        Me.cmbLocale.SelectedIndex = 3
        Me.cmbSuperficie.SelectedIndex = 4
        Me.cmbH.SelectedIndex = 5
        Me.cmbStruttura.SelectedIndex = 6
        Me.cmbU.SelectedIndex = 7
        Me.cmbOrentamento.SelectedIndex = 8
        Me.cmbVerso.SelectedIndex = 9
        Me.cmbArea.SelectedIndex = 10

        Me.cmbBase.SelectedIndex = 11
        Me.cmbAltezza.SelectedIndex = 12
        Me.cmbNumero.SelectedIndex = 13
        Me.cmbColore.SelectedIndex = 14
    End Sub

    Public Sub New(cartellaTemp As String, Progetto As Termolog.Archivi.clProgetto)
        ' Fields are set before InitializeComponent, so they are ready for initForm and for any
        ' handler raised while the controls are built.
        spessoreMedioMuri = 0
        elencodisp = New clCollezioneDispersioni_11300(Progetto, cartellaTemp)
        ' Default start row; page 3 recomputes it from chkSaltaPrimaRiga.
        iin = 2
        indiceZonaClimatica = 0
        incrementale = 0
        crono = 500
        ' One String-keyed dictionary per category for structure objects, transmittances,
        ' thicknesses and window frame and glass types; thicknesses have no dictionary for windows
        ' or thermal bridges.
        dizPareti = New Dictionary(Of String, Precalcolata)
        dizFinestre = New Dictionary(Of String, Finestra)
        dizPavimenti = New Dictionary(Of String, Precalcolata)
        dizCassonetti = New Dictionary(Of String, Precalcolata)
        dizSoffitti = New Dictionary(Of String, Precalcolata)
        dizCoperture = New Dictionary(Of String, Precalcolata)
        dizPorte = New Dictionary(Of String, Precalcolata)
        dizPonti = New Dictionary(Of String, PonteTermico)
        dizParetiTrasmittanza = New Dictionary(Of String, Double)
        dizFinestreTrasmittanza = New Dictionary(Of String, Double)
        dizPavimentiTrasmittanza = New Dictionary(Of String, Double)
        dizCopertureTrasmittanza = New Dictionary(Of String, Double)
        dizPorteTrasmittanza = New Dictionary(Of String, Double)
        dizCassonettiTrasmittanza = New Dictionary(Of String, Double)
        dizSoffittiTrasmittanza = New Dictionary(Of String, Double)
        dizPontiTrasmittanza = New Dictionary(Of String, Double)
        dizParetiSpessore = New Dictionary(Of String, Double)
        dizPavimentiSpessore = New Dictionary(Of String, Double)
        dizCopertureSpessore = New Dictionary(Of String, Double)
        dizPorteSpessore = New Dictionary(Of String, Double)
        dizCassonettiSpessore = New Dictionary(Of String, Double)
        dizSoffittiSpessore = New Dictionary(Of String, Double)
        dizFinestreTelaio = New Dictionary(Of String, E_TELAIO_SERRAMENTO)
        dizFinestreVetro = New Dictionary(Of String, E_VETRO_SERRAMENTO)
        dizZoneConfinanti = New Dictionary(Of String, clZonaConfinante)
        dizStrutturaNomeTipo = New Dictionary(Of String, String)

        InitializeComponent()
        ' initForm runs before pFolderTemp and pProgettoCorrente are assigned, so it sees their
        ' earlier values; elencodisp has already received both arguments.
        initForm()
        pFolderTemp = cartellaTemp
        pProgettoCorrente = Progetto
    End Sub
End Class

' Hosts a stack of top-docked child result controls, fills each one from a shared list of
' calculation results, and exports the grids of the visible ones to a single spreadsheet. Set
' risultati and CasoRisultati before calling New_Load. New_Load builds
' ctrRisultati_ParametriGenerali in every case, and builds the six other children only for
' RELAZIONECAMINO4_PERSTAMPA. It gives each child the same list and calls its New_Load. esporta
' then reads the grid of each child that exists and is visible, and writes the copied cells to
' calcoli.xls in the projects folder.
Imports TERMOLOG.DB
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.Windows.Forms.Tools
Imports LG = BRALEREX_WP.CERVICE
Imports TL = TERMOLOG.SERVICE
Imports BRALEREX_WP.WPDOCS_VERIFICHE_CANNEFUMARIE
Imports TERMOLOG.DBUtility.DBUtility


Namespace TERMOLOG.CanneFumarie
Public Class ctr_Risultati
    Public Sub esporta()
        ' Any failing statement is skipped and execution continues with the next one, so a failed
        ' export returns without raising an error.
        On Error Resume Next
        Dim grid As New Syncfusion.Windows.Forms.Grid.GridControl
        grid.CreateControl()
        Strumenti.Griglia.initGriglia(grid, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.FromArgb(213, 220, 226)))
        grid.Font = Strumenti.Programma.fontNuovo12
        grid.DefaultRowHeight = 26
        grid.RowCount = 0
        Dim gdOrg As GridData = Nothing
        Dim i, j As Integer
        ' The fixed order 1 to 7 sets the order of the blocks in the sheet: general parameters
        ' first, verification last.
        For par = 1 To 7
            gdOrg = Nothing
            Select Case par
                Case 1
                    If Not ctrParGen Is Nothing Then
                        If ctrParGen.Visible Then
                            gdOrg = ctrParGen.gridMateriali.Data()
                        End If
                    End If
                Case 2
                    If Not ctrRisCanale Is Nothing Then
                        If ctrRisCanale.Visible Then
                            gdOrg = ctrRisCanale.gridMateriali.Data()
                        End If
                    End If
                Case 3
                    If Not ctrRisCamino Is Nothing Then
                        If ctrRisCamino.Visible Then
                            gdOrg = ctrRisCamino.gridMateriali.Data()
                        End If
                    End If
                Case 4
                    If Not ctrPresGen Is Nothing Then
                        If ctrPresGen.Visible Then
                            gdOrg = ctrPresGen.gridMateriali.Data()
                        End If
                    End If
                Case 5
                    If Not ctrPresCanale Is Nothing Then
                        If ctrPresCanale.Visible Then
                            gdOrg = ctrPresCanale.gridMateriali.Data()
                        End If
                    End If
                Case 6
                    If Not ctrPresCamino Is Nothing Then
                        If ctrPresCamino.Visible Then
                            gdOrg = ctrPresCamino.gridMateriali.Data()
                        End If
                    End If
                Case 7
                    If Not ctrVerifiche Is Nothing Then
                        If ctrVerifiche.Visible Then
                            gdOrg = ctrVerifiche.gridMateriali.Data()
                        End If
                    End If
            End Select

            ' A part is skipped when its control was never created or is hidden. In cases other
            ' than RELAZIONECAMINO4_PERSTAMPA, that applies to every part from 2 to 7.
            If gdOrg Is Nothing Then
                Continue For
            End If


            Dim nRow As Integer = gdOrg.RowCount
            Dim nCol As Integer = gdOrg.ColCount

            ' Only cells from row 1 and column 1 onward are copied, so the source header row and
            ' column are left out. Each source row appends one row, and each cell keeps its source
            ' column index. For example, visible sources with 3 and 4 rows fill rows 1–3, leave
            ' rows 4–5 blank, fill rows 6–9, and leave rows 10–11 blank.
            For ir As Integer = 1 To nRow
                j = 1
                grid.RowCount += 1
                For ic As Integer = 1 To nCol

                    ' Empty source cells stay blank. Only the text and horizontal alignment are
                    ' carried over, and all other styling is dropped.
                    If Not (gdOrg(ir, ic) Is Nothing) Then
                        Dim gsi As New GridStyleInfo(gdOrg(ir, ic))
                        grid(grid.RowCount, ic).Text = gsi.Text
                        grid(grid.RowCount, ic).HorizontalAlignment = gsi.HorizontalAlignment
                    End If
                Next
            Next

            ' Two blank rows separate each block from the next.
            grid.RowCount += 1
            grid.RowCount += 1
        Next
        ' The temporary grid is not placed on a form, so its columns are fitted to the copied text
        ' here, before the export.
        grid.ColWidths.ResizeToFit(GridRangeInfo.Table)

        Strumenti.Griglia.EsportaXLS(grid, IO.Path.Combine(Strumenti.Programma.Folder_Progetti(), "calcoli.xls"), False, True, Syncfusion.GridExcelConverter.ConverterOptions.ColumnHeaders Or Syncfusion.GridExcelConverter.ConverterOptions.RowHeaders)
        grid.Dispose()
    End Sub
    Private Sub initForm()

    End Sub
    Public Sub New_Load()
        On Error Resume Next
        Select Case CasoRisultati
            Case E_CASO_RISULTATI.RELAZIONECAMINO4_PERSTAMPA
                ' The children are created only on the first call. Later calls reuse them and only
                ' reload their data.
                If ctrRisCanale Is Nothing Then
                    ctrRisCanale = New ctrRisultati_Temperature_Canale
                    ctrRisCanale.Dock = DockStyle.Top

                    ctrRisCamino = New ctrRisultati_Temperature_Camino
                    ctrRisCamino.Dock = DockStyle.Top

                    ctrPresGen = New ctrRisultati_PressioniGenerali
                    ctrPresGen.Dock = DockStyle.Top

                    ctrPresCanale = New ctrRisultati_Pressioni_Canale
                    ctrPresCanale.Dock = DockStyle.Top

                    ctrPresCamino = New ctrRisultati_Pressioni_Camino
                    ctrPresCamino.Dock = DockStyle.Top

                    ctrVerifiche = New ctrRisultati_Verifica
                    ctrVerifiche.Dock = DockStyle.Top

                    ' With Dock set to Top, the control added last is laid out at the top. Adding
                    ' verification first places it lowest, and ctrParGen, added last below, ends
                    ' up on top. This matches the order that esporta uses.
                    Me.Controls.Add(ctrVerifiche)
                    Me.Controls.Add(ctrPresCamino)
                    Me.Controls.Add(ctrPresCanale)
                    Me.Controls.Add(ctrPresGen)
                    Me.Controls.Add(ctrRisCamino)
                    Me.Controls.Add(ctrRisCanale)
                End If



                ' Every child shares this same list reference, and each must receive it before its
                ' own New_Load runs.
                ctrRisCanale.risultati = risultati
                ctrRisCamino.risultati = risultati
                ctrPresGen.risultati = risultati
                ctrPresCanale.risultati = risultati
                ctrPresCamino.risultati = risultati
                ctrVerifiche.risultati = risultati

                ctrRisCanale.New_Load()
                ctrRisCamino.New_Load()
                ctrPresGen.New_Load()
                ctrPresCanale.New_Load()
                ctrPresCamino.New_Load()
                ctrVerifiche.New_Load()
        End Select

        ' The general-parameters control is built and loaded whatever the value of CasoRisultati.
        If ctrParGen Is Nothing Then
            ctrParGen = New ctrRisultati_ParametriGenerali
            ctrParGen.Dock = DockStyle.Top
            Me.Controls.Add(ctrParGen)
        End If
        ctrParGen.risultati = risultati
        ctrParGen.New_Load()

        ' Pending messages are processed so the newly added controls are laid out before the view
        ' scrolls to the top control.
        Application.DoEvents()
        Me.ScrollControlIntoView(ctrParGen)
    End Sub

    ''' <summary>
    ''' Must be assigned before New_Load, because every child reads it.
    ''' </summary>
    Public risultati As List(Of cl_calcola_risultati)
    ''' <summary>
    ''' Only RELAZIONECAMINO4_PERSTAMPA has a branch in New_Load. Every other value shows just the
    ''' general-parameters control.
    ''' </summary>
    Public CasoRisultati As E_CASO_RISULTATI
    Public Enum E_CASO_RISULTATI
        RELAZIONECAMINO4_PERSTAMPA
        RELAZIONECAMINOPOS2
        RELAZIONECAMINONEG4_PERSTAMPA
        RELAZIONECAMINO_PERSTAMPA
        RELAZIONECAMINONEG2
        RELAZIONECAMINO4COASS_PERSTAMPA
        RELAZIONECAMINONEG4COASS_PERSTAMPA
        RELAZIONECAMINONEG2COASS
    End Enum
    ''' <summary>
    ''' These stay Nothing until New_Load creates them, which is why esporta checks each one for
    ''' Nothing before reading its grid.
    ''' </summary>
    Private ctrParGen As ctrRisultati_ParametriGenerali
    Private ctrRisCanale As ctrRisultati_Temperature_Canale
    Private ctrRisCamino As ctrRisultati_Temperature_Camino
    Private ctrPresGen As ctrRisultati_PressioniGenerali
    Private ctrPresCanale As ctrRisultati_Pressioni_Canale
    Private ctrPresCamino As ctrRisultati_Pressioni_Camino
    Private ctrVerifiche As ctrRisultati_Verifica

    Public Sub Registra()

    End Sub

    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        initForm()
    End Sub

End Class
End Namespace

' Builds a spending report for a condominium in a spreadsheet-style grid. It is the consuntivo
' version when a season is passed to the constructor and the previsionale version from the
' condominium's own accounting data otherwise. CreazioneTabelle drives the whole report. It first
' fixes where each enabled service's three-column block starts, then writes per building one row
' per apartment and a total row, an optional all-buildings total, a per-service spending table, a
' specific-cost table and a legend. The block starts and the total column are shared fields set by
' CalcolaIndiciServizi, so every row writer depends on it having run first. The inherited nColonne
' is switched between the full width, 7 and 3 as each table is drawn, and is then restored.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Contabilizzazione

Namespace TERMOLOG.Contabilizzazione
''' <summary>
''' Each row writer first calls a base row method (RigaTabella, IntestazioneTabella or aggiungiRiga)
''' and then fills cells on nRiga, so rows appear in the grid in the order the writers are called.
''' </summary>
Public Class clGriglia_ProspettoSpese

    Inherits clGriglia_Base

    ''' <summary>
    ''' Column of the "Spesa TOT" cell and the full report width. It starts at 15, the width with
    ''' all four services, and CalcolaIndiciServizi recomputes it as the last block start plus 3.
    ''' </summary>
    Private nrTotaleColonne As Integer
    ''' <summary>
    ''' Season supplying the consuntivo figures. When it is Nothing, every data read falls back to
    ''' Condominio and its Contabilizzazione.
    ''' </summary>
    Private Stagione As TERMOLOG.Archivi.Contabilizzazione.Stagione
    ''' <summary>
    ''' Set once in the constructor and used throughout to choose between the season and the
    ''' condominium as the data source.
    ''' </summary>
    Private IsStagione As Boolean

    ''' <summary>
    ''' Start column of the Sui/Sp/Suc block for each service. A disabled service keeps the value of
    ''' the preceding index, and indiceH is 0 when H is off, so a service is drawn only when its
    ''' index differs from the one before it.
    ''' </summary>
    Private indiceH As Integer
    Private indiceW As Integer
    Private indiceC As Integer
    Private indiceV As Integer

    ''' <summary>
    ''' Passing a season selects the consuntivo report; leaving it out gives the previsionale one.
    ''' </summary>
    Public Sub New(ByVal _Condominio As TERMOLOG.Archivi.Contabilizzazione.Condominio, _
                   ByVal _Grid As Syncfusion.Windows.Forms.Grid.GridControl, _
                   Optional ByVal _Stagione As TERMOLOG.Archivi.Contabilizzazione.Stagione = Nothing)

        MyBase.New(_Condominio, _Grid)
        ' Provisional width for all four services. CreazioneTabelle replaces it through
        ' CalcolaIndiciServizi before drawing.
        nrTotaleColonne = 15
        Stagione = _Stagione
        IsStagione = _Stagione IsNot Nothing
        MyBase.nColonne = nrTotaleColonne

    End Sub

    ''' <summary>
    ''' Widths follow the fixed E_COLONNA layout, with each three-column block sized 80/70/80.
    ''' Enabled services are packed from column 3 in steps of 3, so a block always starts on a
    ''' Servizio position. The total column also lands on an 80-wide position: with only H enabled
    ''' the total is column 6, which is Servizio2.
    ''' </summary>
    Protected Overrides Sub LarghezzaColonne()

        ' Errors are skipped statement by statement, so a failing SetSize does not stop the
        ' remaining widths or the grid width computation.
        On Error Resume Next

        Dim iCol As Integer

        MyBase.Grid.Model.ColWidths.SetSize(E_COLONNA.Spazio_inizio, 8)
        MyBase.Grid.Model.ColWidths.SetSize(E_COLONNA.UI, 200)

        MyBase.Grid.Model.ColWidths.SetSize(E_COLONNA.Servizio1, 80)
        MyBase.Grid.Model.ColWidths.SetSize(E_COLONNA.Servizio1 + 1, 70)
        MyBase.Grid.Model.ColWidths.SetSize(E_COLONNA.Servizio1 + 2, 80)

        MyBase.Grid.Model.ColWidths.SetSize(E_COLONNA.Servizio2, 80)
        MyBase.Grid.Model.ColWidths.SetSize(E_COLONNA.Servizio2 + 1, 70)
        MyBase.Grid.Model.ColWidths.SetSize(E_COLONNA.Servizio2 + 2, 80)

        MyBase.Grid.Model.ColWidths.SetSize(E_COLONNA.Servizio3, 80)
        MyBase.Grid.Model.ColWidths.SetSize(E_COLONNA.Servizio3 + 1, 70)
        MyBase.Grid.Model.ColWidths.SetSize(E_COLONNA.Servizio3 + 2, 80)

        MyBase.Grid.Model.ColWidths.SetSize(E_COLONNA.Servizio4, 80)
        MyBase.Grid.Model.ColWidths.SetSize(E_COLONNA.Servizio4 + 1, 70)
        MyBase.Grid.Model.ColWidths.SetSize(E_COLONNA.Servizio4 + 2, 80)

        MyBase.Grid.Model.ColWidths.SetSize(E_COLONNA.Totale, 80)

        'larghezza griglia
        Dim larg As Single = 22
        ' Grid width is 22 plus the widths of the columns that are not hidden. With ColCount 15
        ' and all columns visible, it is 22 + 8 + 200 + 4 × 230 + 80 = 1230.
        For iCol = 1 To MyBase.Grid.ColCount
            If MyBase.Grid.HideCols(iCol) = False Then
                larg += MyBase.Grid.ColWidths(iCol)
            End If
        Next
        ' The accumulated Single is rounded to whole pixels by CInt.
        MyBase.Grid.Width = CInt(larg)

    End Sub

    ''' <summary>
    ''' Draws the whole report in one pass between BeginUpdate and EndUpdate. Under On Error Resume
    ''' Next a failing statement is skipped and drawing goes on, so EndUpdate and Refresh are still
    ''' reached.
    ''' </summary>
    Public Overrides Sub CreazioneTabelle()

        On Error Resume Next

        Dim app As TERMOLOG.Archivi.Contabilizzazione.Appartamento
        Dim edi As TERMOLOG.Archivi.Contabilizzazione.Edifici

        Dim dato As RipartizioneSpese_DatiGenerali

        InitGrid()
        TERMOLOG.Strumenti.Griglia.GrigliaDefaultAlignRight(MyBase.Grid)
        MyBase.Grid.BeginUpdate()

        'calcolo indici servizi
        CalcolaIndiciServizi()

        ' Must come after CalcolaIndiciServizi so the unit tables use the packed width. For
        ' example, with only W and C enabled, W starts at 3, C at 6 and the total is at 9.
        MyBase.nColonne = nrTotaleColonne

        'disegno
        TitoloneVerde_Commento(IIf(IsStagione, "PROSPETTO CONSUNTIVO SPESE", "PROSPETTO PREVISIONALE SPESE"), "")
        ' This paragraph title and the main title are drawn while nColonne holds the full report
        ' width.
        TitoloParagrafo_Commento("Ripartizione delle spese per unità immobiliare", "")

        ' Buildings come from the season in consuntivo mode and from the condominium otherwise.
        ' The loop below treats both the same way.
        If IsStagione Then
            edi = Stagione.Edifici
        Else
            edi = Condominio.Edifici
        End If

        ' Each building gets its own header, apartment rows, closed total row and footnote. The
        ' footnote explains the "* " prefix that RigaAppartamento puts on some values.
        For Each e As TERMOLOG.Archivi.Contabilizzazione.Edificio In edi
            TitoloEdificio(e.Nome)
            IntestazioneTabellaUI()
            For Each app In e.Appartamenti
                RigaAppartamento(app)
            Next
            ChiusuraTabella()
            RigaTotaleEdificio(e)
            aggiungiRiga()
            RigaCommento("* Il totale delle spese del locale collettivo è riportato nella colonna Suc,X per ciascun appartamento")
            aggiungiRiga()
        Next

        ' The all-buildings total row is added only when there are at least two buildings. It
        ' reads Stagione.Spese in consuntivo mode and SpesePrevisionali otherwise.
        If edi.Count > 1 Then
            If IsStagione Then
                RigaTotaleCondominio(Stagione.Spese)
            Else
                RigaTotaleCondominio(Condominio.Contabilizzazione.SpesePrevisionali)
            End If
            aggiungiRiga()
        End If

        TitoloParagrafo_Commento("Spesa totale per servizi", "")
        ' The services table has 7 columns, matching E_COLONNA_SERVIZI from Spazio_inizio to K.
        MyBase.nColonne = 7
        IntestazioneTabellaServizi()

        ' The same DatiGenerali decide which service rows appear here and in the costs table
        ' below.
        If IsStagione Then
            dato = Stagione.DatiGenerali
        Else
            dato = Condominio.Contabilizzazione.DatiGenerali
        End If

        ' Rows follow the fixed order H, W, C, V and appear only for enabled services.
        ' RigaServizioStagione reads the season; RigaServizio reads the condominium accounting.
        With dato

            If .ServizioH Then
                If IsStagione Then
                    RigaServizioStagione(clGriglia_Base.E_SERVIZIO.H)
                Else
                    RigaServizio(clGriglia_Base.E_SERVIZIO.H)
                End If
            End If

            If .ServizioW Then
                If IsStagione Then
                    RigaServizioStagione(clGriglia_Base.E_SERVIZIO.W)
                Else
                    RigaServizio(clGriglia_Base.E_SERVIZIO.W)
                End If
            End If

            If .ServizioC Then
                If IsStagione Then
                    RigaServizioStagione(clGriglia_Base.E_SERVIZIO.C)
                Else
                    RigaServizio(clGriglia_Base.E_SERVIZIO.C)
                End If
            End If

            If .ServizioV Then
                If IsStagione Then
                    RigaServizioStagione(clGriglia_Base.E_SERVIZIO.V)
                Else
                    RigaServizio(clGriglia_Base.E_SERVIZIO.V)
                End If
            End If

        End With

        ChiusuraTabella()
        aggiungiRiga()

        ' Restored before the next title so it is drawn across the full report width. It is then
        ' narrowed to 3 columns for the costs table, matching E_COLONNA_COSTI.
        MyBase.nColonne = nrTotaleColonne
        TitoloParagrafo_Commento("Costi specifici di energia termica utile", "")
        MyBase.nColonne = 3
        IntestazioneTabellaCosti()

        ' Each enabled service gets a cost row from the matching c_* field of the season or of the
        ' condominium accounting: c_cli for H, c_acs for W, c_cle for C and c_ve for V.
        With dato

            If .ServizioH Then
                If IsStagione Then
                    RigaCosto(clGriglia_Base.E_SERVIZIO.H, Stagione.c_cli)
                Else
                    RigaCosto(clGriglia_Base.E_SERVIZIO.H, Condominio.Contabilizzazione.c_cli)
                End If
            End If

            If .ServizioW Then
                If IsStagione Then
                    RigaCosto(clGriglia_Base.E_SERVIZIO.W, Stagione.c_acs)
                Else
                    RigaCosto(clGriglia_Base.E_SERVIZIO.W, Condominio.Contabilizzazione.c_acs)
                End If
            End If

            If .ServizioC Then
                If IsStagione Then
                    RigaCosto(clGriglia_Base.E_SERVIZIO.C, Stagione.c_cle)
                Else
                    RigaCosto(clGriglia_Base.E_SERVIZIO.C, Condominio.Contabilizzazione.c_cle)
                End If
            End If

            If .ServizioV Then
                If IsStagione Then
                    RigaCosto(clGriglia_Base.E_SERVIZIO.V, Stagione.c_ve)
                Else
                    RigaCosto(clGriglia_Base.E_SERVIZIO.V, Condominio.Contabilizzazione.c_ve)
                End If
            End If

        End With

        ChiusuraTabella()

        ' Full width again for the legend and for any later use of nColonne by the base class.
        MyBase.nColonne = nrTotaleColonne

        aggiungiRiga()
        Legenda()

        'EndUpdate del refresh
        MyBase.Grid.EndUpdate()
        MyBase.Grid.Refresh()

    End Sub

    ''' <summary>
    ''' Service letters are listed only for enabled services, using the same H/W/C/V letters as the
    ''' headers. The symbol rows for Sui,X through fX,g are always listed.
    ''' </summary>
    Private Sub Legenda()

        On Error Resume Next

        IntestazioneLegenda()

        Dim dato As RipartizioneSpese_DatiGenerali
        ' Same source choice as in CreazioneTabelle, so the legend lists exactly the services that
        ' were drawn.
        If IsStagione Then
            dato = Stagione.DatiGenerali
        Else
            dato = Condominio.Contabilizzazione.DatiGenerali
        End If

        If dato.ServizioH Then
            RigaLegenda("H", "Servizio di climatizzazione invernale")
        End If
        If dato.ServizioW Then
            RigaLegenda("W", "Servizio di produzione di acqua calda sanitaria")
        End If
        If dato.ServizioC Then
            RigaLegenda("C", "Servizio di climatizzazione estiva")
        End If
        If dato.ServizioV Then
            RigaLegenda("V", "Servizio di ventilazione")
        End If

        RigaLegenda("Sui,X", "Spesa per il consumo di energia termica utile dell'unità immobiliare")
        RigaLegenda("Sp,X", "Spesa per potenza termica installata dell'unità immobiliare")
        RigaLegenda("Suc,X", "Spesa per il servizio dei locali ad uso collettivo")
        RigaLegenda("Se", "Spesa energetica")
        RigaLegenda("Scm", "Spesa totale per conduzione, manutenzione e esercizio ordinario dell'impianto")
        RigaLegenda("Scr", "Spesa totale per la gestione del servizio di contabilizzazione dell'energia utile")
        RigaLegenda("Sce", "Altre spese")
        RigaLegenda("fX,g", "Fattore di riproporzione della spesa gestionale tra i servizi")

        ChiusuraTabella()

    End Sub

    ''' <summary>
    ''' Packs enabled services left to right. H starts at column 3 if enabled, and each later
    ''' service starts 3 after the previous index only when enabled; otherwise it inherits that
    ''' index. With H and C enabled, H=3, W=3, C=6, V=6 and the total column is 9. With no services
    ''' every index stays 0 and the total lands at column 3.
    ''' </summary>
    Private Sub CalcolaIndiciServizi()

        On Error Resume Next

        ' Only indiceH needs an explicit start value, because each later index is assigned from
        ' the one before it.
        indiceH = 0
        ' Both branches apply the same packing rule and differ only in where the service flags are
        ' read.
        If IsStagione Then
            If Stagione.DatiGenerali.ServizioH Then
                indiceH = E_COLONNA.Servizio1
            End If
            indiceW = indiceH
            If Stagione.DatiGenerali.ServizioW Then
                indiceW += 3
            End If
            indiceC = indiceW
            If Stagione.DatiGenerali.ServizioC Then
                indiceC += 3
            End If
            indiceV = indiceC
            If Stagione.DatiGenerali.ServizioV Then
                indiceV += 3
            End If

        Else
            If Condominio.Contabilizzazione.DatiGenerali.ServizioH Then
                indiceH = E_COLONNA.Servizio1
            End If
            indiceW = indiceH
            If Condominio.Contabilizzazione.DatiGenerali.ServizioW Then
                indiceW += 3
            End If
            indiceC = indiceW
            If Condominio.Contabilizzazione.DatiGenerali.ServizioC Then
                indiceC += 3
            End If
            indiceV = indiceC
            If Condominio.Contabilizzazione.DatiGenerali.ServizioV Then
                indiceV += 3
            End If
        End If

        ' indiceV holds the start of the last enabled block, or 0, so adding 3 places the total
        ' right after that block's three columns.
        nrTotaleColonne = indiceV + 3

    End Sub

    ''' <summary>
    ''' Each block is written only when its index moved past the previous one, which means the
    ''' service is enabled. The total header uses nrTotaleColonne so it follows the packed layout.
    ''' </summary>
    Private Sub IntestazioneTabellaUI()

        On Error Resume Next

        IntestazioneTabella()
        Grid(nRiga, E_COLONNA.UI).Text = "Unità immobiliare"
        If Not indiceH = 0 Then
            Grid(nRiga, indiceH).Text = "Sui,H [€]"
            Grid(nRiga, indiceH + 1).Text = "Sp,H [€]"
            Grid(nRiga, indiceH + 2).Text = "Suc,H[€]"
        End If
        If Not indiceW = indiceH Then
            Grid(nRiga, indiceW).Text = "Sui,W [€]"
            Grid(nRiga, indiceW + 1).Text = "Sp,W [€]"
            Grid(nRiga, indiceW + 2).Text = "Suc,W [€]"
        End If
        If Not indiceC = indiceW Then
            Grid(nRiga, indiceC).Text = "Sui,C [€]"
            Grid(nRiga, indiceC + 1).Text = "Sp,C [€]"
            Grid(nRiga, indiceC + 2).Text = "Suc,C [€]"
        End If
        If Not indiceV = indiceC Then
            Grid(nRiga, indiceV).Text = "Sui,V [€]"
            Grid(nRiga, indiceV + 1).Text = "Sp,V [€]"
            Grid(nRiga, indiceV + 2).Text = "Suc,V [€]"
        End If
        Grid(nRiga, nrTotaleColonne).Text = "Spesa TOT [€]"

    End Sub

    ''' <summary>
    ''' Apartments whose Tipo is 3 get "* " before their Sui and Sp values but not before Suc. This
    ''' matches the footnote written after each building.
    ''' </summary>
    Private Sub RigaAppartamento(ByVal appa As TERMOLOG.Archivi.Contabilizzazione.Appartamento)

        On Error Resume Next

        RigaTabella()

        With appa

            ' Long names are cut with an ellipsis and aligned left, overriding the right alignment
            ' set for the whole grid.
            Grid(nRiga, E_COLONNA.UI).Text = .Nome
            Grid(nRiga, E_COLONNA.UI).Trimming = System.Drawing.StringTrimming.EllipsisCharacter
            Grid(nRiga, E_COLONNA.UI).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left


            If Not indiceH = 0 Then
                Grid(nRiga, indiceH).Text = IIf(.Tipo = 3, "* ", "") & .Spese.Sui_CLI.ToString("N2")
                Grid(nRiga, indiceH + 1).Text = IIf(.Tipo = 3, "* ", "") & .Spese.Sp_CLI.ToString("N2")
                Grid(nRiga, indiceH + 2).Text = .Spese.Suc_CLI.ToString("N2")
            End If
            If Not indiceW = indiceH Then
                Grid(nRiga, indiceW).Text = IIf(.Tipo = 3, "* ", "") & .Spese.Sui_ACS.ToString("N2")
                Grid(nRiga, indiceW + 1).Text = IIf(.Tipo = 3, "* ", "") & .Spese.Sp_ACS.ToString("N2")
                Grid(nRiga, indiceW + 2).Text = .Spese.Suc_ACS.ToString("N2")
            End If
            If Not indiceC = indiceW Then
                Grid(nRiga, indiceC).Text = IIf(.Tipo = 3, "* ", "") & .Spese.Sui_Cle.ToString("N2")
                Grid(nRiga, indiceC + 1).Text = IIf(.Tipo = 3, "* ", "") & .Spese.Sp_CLE.ToString("N2")
                Grid(nRiga, indiceC + 2).Text = .Spese.Suc_Cle.ToString("N2")
            End If
            If Not indiceV = indiceC Then
                Grid(nRiga, indiceV).Text = IIf(.Tipo = 3, "* ", "") & .Spese.Sui_Ve.ToString("N2")
                Grid(nRiga, indiceV + 1).Text = IIf(.Tipo = 3, "* ", "") & .Spese.Sp_Ve.ToString("N2")
                Grid(nRiga, indiceV + 2).Text = .Spese.Suc_Ve.ToString("N2")
            End If

            ' Elevator-type entries show "-" instead of a total. Every other row adds all twelve
            ' Sui/Sp/Suc fields of the four services, whether or not their columns are shown.
            If .Tipo = TERMOLOG.Archivi.Contabilizzazione.Appartamento.E_TIPO.ascensore Then
                Grid(nRiga, nrTotaleColonne).Text = "-"
            Else
                Grid(nRiga, nrTotaleColonne).Text = (.Spese.Sui_CLI + .Spese.Sp_CLI + .Spese.Suc_CLI + _
                .Spese.Sui_ACS + .Spese.Sp_ACS + .Spese.Suc_ACS + _
                .Spese.Sui_Cle + .Spese.Sp_CLE + .Spese.Suc_Cle + _
                .Spese.Sui_Ve + .Spese.Sp_Ve + .Spese.Suc_Ve).ToString("N2")
            End If

            ' Only the total cell is bold on apartment rows, whereas building and condominium
            ' totals bold the whole row.
            Grid(nRiga, nrTotaleColonne).Font.Bold = True

        End With

    End Sub

    ''' <summary>
    ''' Same column layout as an apartment row, but bold across the row and read from the building's
    ''' Tot_* sums. It has no "* " marks or elevator case, and it is closed as its own table.
    ''' </summary>
    Private Sub RigaTotaleEdificio(ByVal edi As TERMOLOG.Archivi.Contabilizzazione.Edificio)

        On Error Resume Next

        RigaTabella()
        Grid.RowStyles(nRiga).Font.Bold = True

        With edi

            ' The label includes the building name so that several building totals remain
            ' distinct.
            Grid(nRiga, E_COLONNA.UI).Text = "Totale spese " & .Nome
            Grid(nRiga, E_COLONNA.UI).Trimming = System.Drawing.StringTrimming.EllipsisCharacter
            Grid(nRiga, E_COLONNA.UI).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left

            If Not indiceH = 0 Then
                Grid(nRiga, indiceH).Text = .Tot_Sui_CLI.ToString("N2")
                Grid(nRiga, indiceH + 1).Text = .Tot_Sp_CLI.ToString("N2")
                Grid(nRiga, indiceH + 2).Text = .Tot_Suc_CLI.ToString("N2")
            End If
            If Not indiceW = indiceH Then
                Grid(nRiga, indiceW).Text = .Tot_Sui_ACS.ToString("N2")
                Grid(nRiga, indiceW + 1).Text = .Tot_Sp_ACS.ToString("N2")
                Grid(nRiga, indiceW + 2).Text = .Tot_Suc_ACS.ToString("N2")
            End If
            If Not indiceC = indiceW Then
                Grid(nRiga, indiceC).Text = .Tot_Sui_CLE.ToString("N2")
                Grid(nRiga, indiceC + 1).Text = .Tot_Sp_CLE.ToString("N2")
                Grid(nRiga, indiceC + 2).Text = .Tot_Suc_CLE.ToString("N2")
            End If
            If Not indiceV = indiceC Then
                Grid(nRiga, indiceV).Text = .Tot_Sui_Ve.ToString("N2")
                Grid(nRiga, indiceV + 1).Text = .Tot_Sp_Ve.ToString("N2")
                Grid(nRiga, indiceV + 2).Text = .Tot_Suc_Ve.ToString("N2")
            End If
            Grid(nRiga, nrTotaleColonne).Text = (.Tot_Sui_CLI + .Tot_Sp_CLI + .Tot_Suc_CLI + _
            .Tot_Sui_ACS + .Tot_Sp_ACS + .Tot_Suc_ACS + _
            .Tot_Sui_CLE + .Tot_Sp_CLE + .Tot_Suc_CLE + _
            .Tot_Sui_Ve + .Tot_Sp_Ve + .Tot_Suc_Ve).ToString("N2")

        End With

        ChiusuraTabella()

    End Sub

    ''' <summary>
    ''' Unlike the other row writers, it starts with aggiungiRiga and then draws its own black
    ''' borders in the loop below. Its figures come from the Spese object the caller passes.
    ''' </summary>
    Private Sub RigaTotaleCondominio(ByVal spese As TERMOLOG.Archivi.Contabilizzazione.Spese)

        On Error Resume Next

        aggiungiRiga()
        Grid.RowStyles(nRiga).Font.Bold = True

        Grid(nRiga, E_COLONNA.UI).Text = "Totale spese edifici"
        Grid(nRiga, E_COLONNA.UI).Trimming = System.Drawing.StringTrimming.EllipsisCharacter
        Grid(nRiga, E_COLONNA.UI).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left

        With spese

            If Not indiceH = 0 Then
                Grid(nRiga, indiceH).Text = .Sui_CLI.ToString("N2")
                Grid(nRiga, indiceH + 1).Text = .Sp_CLI.ToString("N2")
                Grid(nRiga, indiceH + 2).Text = .Suc_CLI.ToString("N2")
            End If
            If Not indiceW = indiceH Then
                Grid(nRiga, indiceW).Text = .Sui_ACS.ToString("N2")
                Grid(nRiga, indiceW + 1).Text = .Sp_ACS.ToString("N2")
                Grid(nRiga, indiceW + 2).Text = .Suc_ACS.ToString("N2")
            End If
            If Not indiceC = indiceW Then
                Grid(nRiga, indiceC).Text = .Sui_Cle.ToString("N2")
                Grid(nRiga, indiceC + 1).Text = .Sp_CLE.ToString("N2")
                Grid(nRiga, indiceC + 2).Text = .Suc_Cle.ToString("N2")
            End If
            If Not indiceV = indiceC Then
                Grid(nRiga, indiceV).Text = .Sui_Ve.ToString("N2")
                Grid(nRiga, indiceV + 1).Text = .Sp_Ve.ToString("N2")
                Grid(nRiga, indiceV + 2).Text = .Suc_Ve.ToString("N2")
            End If
            Grid(nRiga, nrTotaleColonne).Text = (.Sui_CLI + .Sp_CLI + .Suc_CLI + _
            .Sui_ACS + .Sp_ACS + .Suc_ACS + _
            .Sui_Cle + .Sp_CLE + .Suc_Cle + _
            .Sui_Ve + .Sp_Ve + .Suc_Ve).ToString("N2")

        End With

        Dim i As Integer

        ' Every visible column from UI to nColonne gets top, bottom and right borders. Only the UI
        ' column also gets a left border, which closes the box at its left edge and leaves
        ' Spazio_inizio outside it.
        For i = E_COLONNA.UI To nColonne
            If Not Grid.HideCols.Item(i) Then
                If i = E_COLONNA.UI Then
                    Grid_Cella_RigaSinistraNera(nRiga, i)
                End If
                Grid_Cella_RigaSopraNera(nRiga, i)
                Grid_Cella_RigaSottoNera(nRiga, i)
                Grid_Cella_RigaDestraNera(nRiga, i)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Labels sit on E_COLONNA_SERVIZI positions 2 to 7, so this table must be drawn with nColonne
    ''' = 7.
    ''' </summary>
    Private Sub IntestazioneTabellaServizi()

        On Error Resume Next

        IntestazioneTabella()

        Grid(nRiga, E_COLONNA_SERVIZI.Servizio).Text = "Servizio"
        Grid(nRiga, E_COLONNA_SERVIZI.Se).Text = "Se [€]"
        Grid(nRiga, E_COLONNA_SERVIZI.Scm).Text = "Scm [€]"
        Grid(nRiga, E_COLONNA_SERVIZI.Scr).Text = "Scr [€]"
        Grid(nRiga, E_COLONNA_SERVIZI.Sce).Text = "Sce [€]"
        Grid(nRiga, E_COLONNA_SERVIZI.K).Text = "fX,g"

    End Sub

    ''' <summary>
    ''' Previsionale source: each service reads its Se, Scm, Scr and Sce from
    ''' Condominio.Contabilizzazione and its fX,g factor from DatiGenerali.k_*. Any other value
    ''' leaves the row with only its alignment set.
    ''' </summary>
    Private Sub RigaServizio(ByVal servizio As E_SERVIZIO)

        On Error Resume Next

        RigaTabella()

        Grid(nRiga, E_COLONNA_SERVIZI.Servizio).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left

        Select Case servizio

            Case E_SERVIZIO.H
                Grid(nRiga, E_COLONNA_SERVIZI.Servizio).Text = "Servizio " & "H"
                Grid(nRiga, E_COLONNA_SERVIZI.Se).Text = Condominio.Contabilizzazione.Se_cli.ToString("N2")
                Grid(nRiga, E_COLONNA_SERVIZI.Scm).Text = Condominio.Contabilizzazione.Scm_cli.ToString("N2")
                Grid(nRiga, E_COLONNA_SERVIZI.Scr).Text = Condominio.Contabilizzazione.Scr_cli.ToString("N2")
                Grid(nRiga, E_COLONNA_SERVIZI.Sce).Text = Condominio.Contabilizzazione.Sce_cli.ToString("N2")
                Grid(nRiga, E_COLONNA_SERVIZI.K).Text = Condominio.Contabilizzazione.DatiGenerali.k_cli.ToString("N2")

            Case E_SERVIZIO.W
                Grid(nRiga, E_COLONNA_SERVIZI.Servizio).Text = "Servizio " & "W"
                Grid(nRiga, E_COLONNA_SERVIZI.Se).Text = Condominio.Contabilizzazione.Se_acs.ToString("N2")
                Grid(nRiga, E_COLONNA_SERVIZI.Scm).Text = Condominio.Contabilizzazione.Scm_acs.ToString("N2")
                Grid(nRiga, E_COLONNA_SERVIZI.Scr).Text = Condominio.Contabilizzazione.Scr_acs.ToString("N2")
                Grid(nRiga, E_COLONNA_SERVIZI.Sce).Text = Condominio.Contabilizzazione.Sce_acs.ToString("N2")
                Grid(nRiga, E_COLONNA_SERVIZI.K).Text = Condominio.Contabilizzazione.DatiGenerali.k_acs.ToString("N2")

            Case E_SERVIZIO.C
                Grid(nRiga, E_COLONNA_SERVIZI.Servizio).Text = "Servizio " & "C"
                Grid(nRiga, E_COLONNA_SERVIZI.Se).Text = Condominio.Contabilizzazione.Se_cle.ToString("N2")
                Grid(nRiga, E_COLONNA_SERVIZI.Scm).Text = Condominio.Contabilizzazione.Scm_cle.ToString("N2")
                Grid(nRiga, E_COLONNA_SERVIZI.Scr).Text = Condominio.Contabilizzazione.Scr_cle.ToString("N2")
                Grid(nRiga, E_COLONNA_SERVIZI.Sce).Text = Condominio.Contabilizzazione.Sce_cle.ToString("N2")
                Grid(nRiga, E_COLONNA_SERVIZI.K).Text = Condominio.Contabilizzazione.DatiGenerali.k_cle.ToString("N2")

            Case E_SERVIZIO.V
                Grid(nRiga, E_COLONNA_SERVIZI.Servizio).Text = "Servizio " & "V"
                Grid(nRiga, E_COLONNA_SERVIZI.Se).Text = Condominio.Contabilizzazione.Se_ve.ToString("N2")
                Grid(nRiga, E_COLONNA_SERVIZI.Scm).Text = Condominio.Contabilizzazione.Scm_ve.ToString("N2")
                Grid(nRiga, E_COLONNA_SERVIZI.Scr).Text = Condominio.Contabilizzazione.Scr_ve.ToString("N2")
                Grid(nRiga, E_COLONNA_SERVIZI.Sce).Text = Condominio.Contabilizzazione.Sce_ve.ToString("N2")
                Grid(nRiga, E_COLONNA_SERVIZI.K).Text = Condominio.Contabilizzazione.DatiGenerali.k_v.ToString("N2")

        End Select

    End Sub

    ''' <summary>
    ''' Consuntivo counterpart of RigaServizio with the same columns, but read from the season. Its
    ''' Sce column is filled from the Sa_* fields.
    ''' </summary>
    Private Sub RigaServizioStagione(ByVal servizio As E_SERVIZIO)

        On Error Resume Next

        RigaTabella()
        Grid(nRiga, E_COLONNA_SERVIZI.Servizio).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left

        Select Case servizio

            Case E_SERVIZIO.H
                Grid(nRiga, E_COLONNA_SERVIZI.Servizio).Text = "Servizio " & "H"
                Grid(nRiga, E_COLONNA_SERVIZI.Se).Text = Stagione.Se_cli.ToString("N2")
                Grid(nRiga, E_COLONNA_SERVIZI.Scm).Text = Stagione.Scm_cli.ToString("N2")
                Grid(nRiga, E_COLONNA_SERVIZI.Scr).Text = Stagione.Scr_cli.ToString("N2")
                Grid(nRiga, E_COLONNA_SERVIZI.Sce).Text = Stagione.Sa_cli.ToString("N2")
                Grid(nRiga, E_COLONNA_SERVIZI.K).Text = Stagione.DatiGenerali.k_cli.ToString("N2")

            Case E_SERVIZIO.W
                Grid(nRiga, E_COLONNA_SERVIZI.Servizio).Text = "Servizio " & "W"
                Grid(nRiga, E_COLONNA_SERVIZI.Se).Text = Stagione.Se_acs.ToString("N2")
                Grid(nRiga, E_COLONNA_SERVIZI.Scm).Text = Stagione.Scm_acs.ToString("N2")
                Grid(nRiga, E_COLONNA_SERVIZI.Scr).Text = Stagione.Scr_acs.ToString("N2")
                Grid(nRiga, E_COLONNA_SERVIZI.Sce).Text = Stagione.Sa_acs.ToString("N2")
                Grid(nRiga, E_COLONNA_SERVIZI.K).Text = Stagione.DatiGenerali.k_acs.ToString("N2")

            Case E_SERVIZIO.C
                Grid(nRiga, E_COLONNA_SERVIZI.Servizio).Text = "Servizio " & "C"
                Grid(nRiga, E_COLONNA_SERVIZI.Se).Text = Stagione.Se_cle.ToString("N2")
                Grid(nRiga, E_COLONNA_SERVIZI.Scm).Text = Stagione.Scm_cle.ToString("N2")
                Grid(nRiga, E_COLONNA_SERVIZI.Scr).Text = Stagione.Scr_cle.ToString("N2")
                Grid(nRiga, E_COLONNA_SERVIZI.Sce).Text = Stagione.Sa_cle.ToString("N2")
                Grid(nRiga, E_COLONNA_SERVIZI.K).Text = Stagione.DatiGenerali.k_cle.ToString("N2")

            Case E_SERVIZIO.V
                Grid(nRiga, E_COLONNA_SERVIZI.Servizio).Text = "Servizio " & "V"
                Grid(nRiga, E_COLONNA_SERVIZI.Se).Text = Stagione.Se_ve.ToString("N2")
                Grid(nRiga, E_COLONNA_SERVIZI.Scm).Text = Stagione.Scm_ve.ToString("N2")
                Grid(nRiga, E_COLONNA_SERVIZI.Scr).Text = Stagione.Scr_ve.ToString("N2")
                Grid(nRiga, E_COLONNA_SERVIZI.Sce).Text = Stagione.Sa_ve.ToString("N2")
                Grid(nRiga, E_COLONNA_SERVIZI.K).Text = Stagione.DatiGenerali.k_v.ToString("N2")

        End Select

    End Sub

    ''' <summary>
    ''' Fixed layout for all four services. The actual block positions are in the indice* fields;
    ''' these values drive the column widths, the UI column and the full-layout total position.
    ''' </summary>
    Private Enum E_COLONNA As Integer
        Spazio_inizio = 1
        UI = 2
        Servizio1 = 3
        Servizio2 = 6
        Servizio3 = 9
        Servizio4 = 12
        Totale = 15
    End Enum


    ''' <summary>
    ''' The header fills E_COLONNA_COSTI positions 2 and 3, so this table is drawn with nColonne =
    ''' 3.
    ''' </summary>
    Private Sub IntestazioneTabellaCosti()

        On Error Resume Next

        IntestazioneTabella()

        Grid(nRiga, E_COLONNA_COSTI.Servizio).Text = "Servizio"
        Grid(nRiga, E_COLONNA_COSTI.Costo).Text = "Costo [€]"

    End Sub

    ''' <summary>
    ''' Costs are shown with four decimals (N4), unlike the two decimals used for every other amount
    ''' in the report.
    ''' </summary>
    Private Sub RigaCosto(ByVal servizio As E_SERVIZIO, ByVal costo As Double)

        On Error Resume Next

        RigaTabella()

        Grid(nRiga, E_COLONNA_COSTI.Servizio).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left

        Select Case servizio

            Case E_SERVIZIO.H
                Grid(nRiga, E_COLONNA_COSTI.Servizio).Text = "Servizio " & "H"

            Case E_SERVIZIO.W
                Grid(nRiga, E_COLONNA_COSTI.Servizio).Text = "Servizio " & "W"

            Case E_SERVIZIO.C
                Grid(nRiga, E_COLONNA_COSTI.Servizio).Text = "Servizio " & "C"

            Case E_SERVIZIO.V
                Grid(nRiga, E_COLONNA_COSTI.Servizio).Text = "Servizio " & "V"

        End Select

        Grid(nRiga, E_COLONNA_COSTI.Costo).Text = costo.ToString("N4")

    End Sub

    ''' <summary>
    ''' Column positions for the specific-cost table, which is drawn with nColonne = 3.
    ''' </summary>
    Private Enum E_COLONNA_COSTI As Integer
        Spazio_inizio = 1
        Servizio = 2
        Costo = 3
    End Enum

    ''' <summary>
    ''' Column positions for the services table; K holds the fX,g factor and is the seventh and last
    ''' column.
    ''' </summary>
    Private Enum E_COLONNA_SERVIZI As Integer
        Spazio_inizio = 1
        Servizio = 2
        Se = 3
        Scm = 4
        Scr = 5
        Sce = 6
        K = 7
    End Enum

End Class
End Namespace

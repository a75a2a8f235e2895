' Builds a comparison grid for a building and its property units. The constructor loads one stored
' certification result for the whole building and one for each unit into dictCertif.
' CreazioneTabelle then writes tables for geometry, heating, cooling, hot water, heat exchange and
' global primary energy, plus a legend, using the row and border helpers of clGriglia_Base. Each
' table lists the units in order and ends with a bold whole-building row. When a diagnosis object
' is passed in, the tables show diagnosis columns fed by CalcolaQSys, and the deviation columns
' and the last two data tables are left out.
Imports Termolog.Archivi
Imports Termolog.Archivi.Edificio
Imports Termolog.Archivi.ClGlobal

''' <summary>
''' Grid renderer for the unit-by-unit comparison. Build it with the constructor first, because
''' every table reads the certifications cached there. The base class is expected to call
''' LarghezzaColonne and CreazioneTabelle.
''' </summary>
Public Class clGriglia_Condominio
    Inherits clGriglia_Base
    ''' <summary>
    ''' Holds the diagnosis passed to the constructor. When it is Nothing, the grid is in
    ''' certification mode (see IsDiagnosi).
    ''' </summary>
    Private IstanzaDiagnosi As DIAGNOSI.clDiagnosi

    ''' <summary>
    ''' The last argument tells the base whether a diagnosis was supplied, so the base and
    ''' IsDiagnosi agree on the mode.
    ''' </summary>
    Public Sub New(_Edificio As Edificio, _progettoCorrente As clProgetto, _folderTemp As String, _Grid As Syncfusion.Windows.Forms.Grid.GridControl, Optional progress As DevComponents.DotNetBar.Controls.ProgressBarX = Nothing, Optional _Diagnosi As DIAGNOSI.clDiagnosi = Nothing)
        MyBase.New(_Edificio, _progettoCorrente, _folderTemp, _Grid, progress, False, "", False, _Diagnosi IsNot Nothing)

        ' Six columns: column 1 is a spacer, column 2 holds names and columns 3 to 6 hold values.
        ' Some tables narrow this count while they are built and restore it afterwards.
        nColonne = 6
        IstanzaDiagnosi = _Diagnosi

        'Inizializzo le variabili
        _listaEPH = New List(Of Double)
        _listaEPC = New List(Of Double)
        _listaEPW = New List(Of Double)
        _listui = New List(Of String)

        'carico la Certificazione dell'intero Edificio in memoria
        dictCertif = New Dictionary(Of String, clCertificazione_OUTPUT)
        ' The building certification is loaded and added before any unit, so listui gets "Intero
        ' edificio" at index 0, ahead of the unit names.
        Dim Certificazione As clCertificazione_OUTPUT
        Dim param As E_COSA_CALCOLO
        ' The same param, prepared by this call, is passed to every certification load below.
        OutputXML_IMPIANTO_ParametriDefault(param)
        Certificazione = New clCertificazione_OUTPUT("", folderTemp, Edificio.GUID, False, False, False, IsDiagnosi, "", param, False)
        Certificazione.CaricaDaXML()
        dictCertif.Add(Edificio.GUID, Certificazione)
        listui.Add("Intero edificio")
        'carico la Certificazione delle Unità Immobiliari in memoria
        For i = 0 To Edificio.UnitàImmobiliari.Count - 1
            Certificazione = New clCertificazione_OUTPUT("", folderTemp, Edificio.UnitàImmobiliari(i).GUID, False, False, False, IsDiagnosi, "", param, False)
            Certificazione.CaricaDaXML()
            dictCertif.Add(Edificio.UnitàImmobiliari(i).GUID, Certificazione)
            ' Apostrophes in unit names become spaces in listui only. The grid rows use the
            ' unmodified Nome.
            listui.Add(Edificio.UnitàImmobiliari(i).Nome.Replace("'", " "))
        Next
        'se è una diagnosi energetica carico i DettagliImpianto

        If IsDiagnosi Then
            DettagliImpianto = frmDiagnosi.GetDettagliImpianto()
        End If

    End Sub
    ''' <summary>
    ''' Column indices of the six-column layout, matching the widths set in LarghezzaColonne.
    ''' </summary>
    Private Enum E_COLONNA As Integer
        SPAZIO_INIZIO = 1 '|
        ZONA = 2
        Vrisc
        Vraff
        Sdisp
        S_V
    End Enum
    ''' <summary>
    ''' Selects which header and unit row Tabella_Intestazione writes for each table.
    ''' </summary>
    Private Enum E_TABELLE As Integer
        DATI_GEOMETRICI = 1
        FABBISOGNO_RISCALDAMENTO
        FABBISOGNO_RAFFRESCAMENTO
        FABBISOGNO_ACS
        FATTORE_SCAMBIO_TERMICO
        FABBISOGNO_ENERGIA_PRIMARIA_GLOBALE
    End Enum

#Region "Dichiarazione variabili"
    ''' <summary>
    ''' Filled by the table builders, not by the constructor. Each rebuild clears the list and
    ''' refills it.
    ''' </summary>
    Private _listaEPH As List(Of Double)
    Private _listaEPC As List(Of Double)
    Private _listaEPW As List(Of Double)
    Private _listui As List(Of String)

    ''' <summary>
    ''' Index 0 is the building value and the units follow in Edificio.UnitàImmobiliari order, each
    ''' rounded to 2 decimals, so it lines up with listui. It stays empty in diagnosis mode when the
    ''' building has no heating system.
    ''' </summary>
    Public ReadOnly Property listaEPH As List(Of Double)
        Get
            Return _listaEPH
        End Get
    End Property
    ''' <summary>
    ''' Same layout as listaEPH, filled by CreaTabelleRaff.
    ''' </summary>
    Public ReadOnly Property listaEPC As List(Of Double)
        Get
            Return _listaEPC
        End Get
    End Property
    ''' <summary>
    ''' Same layout as listaEPH, filled by CreaTabelleACS.
    ''' </summary>
    Public ReadOnly Property listaEPW As List(Of Double)
        Get
            Return _listaEPW
        End Get
    End Property
    ''' <summary>
    ''' Label list parallel to the three EP lists: "Intero edificio" first, then the unit names.
    ''' </summary>
    Public ReadOnly Property listui As List(Of String)
        Get
            Return _listui
        End Get
    End Property
    ''' <summary>
    ''' True exactly when a diagnosis was passed to the constructor. It decides the headers, the
    ''' extra QSys column and which tables are skipped.
    ''' </summary>
    Private ReadOnly Property IsDiagnosi As Boolean
        Get
            Return IstanzaDiagnosi IsNot Nothing
        End Get
    End Property

    ''' <summary>
    ''' Certification results keyed by GUID: one entry for the building and one per unit. Every
    ''' table looks values up here instead of reloading them.
    ''' </summary>
    Private dictCertif As Dictionary(Of String, clCertificazione_OUTPUT)
#End Region ' Dichiarazione variabili

    ''' <summary>
    ''' Column 1 is a narrow spacer, column 2 is wide enough for unit names, and value columns 3 to
    ''' 6 share one width.
    ''' </summary>
    Public Overrides Sub LarghezzaColonne()
        On Error Resume Next
        'è importante che le colonne siano della larghezza giusta
        _Grid.ColWidths(1) = 8      '|
        _Grid.ColWidths(2) = 272
        _Grid.ColWidths(3) = 80
        _Grid.ColWidths(4) = 80
        _Grid.ColWidths(5) = 80
        _Grid.ColWidths(6) = 80
    End Sub
    ''' <summary>
    ''' Builds every table in order inside one BeginUpdate/EndUpdate pair, so the grid repaints once
    ''' at the end.
    ''' </summary>
    Public Overrides Sub CreazioneTabelle()
        On Error Resume Next

        If ProgressBar IsNot Nothing Then
            ProgressBar.Value = 0
            ' Seven steps: the title block plus six tables. There are exactly seven AvanzaProgress
            ' calls below, so the bar ends full even when a table returns early.
            ProgressBar.Maximum = 1 + 6
        End If

        _Grid.BeginUpdate()
        InitGrid()
        _Grid.ColStyles(2).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left

        TitoloVerde_Commento(My.Resources.Confronta_tra_le_unità_immobil, "", 2, nColonne, False)
        ' The two notes explain the Var column and its highlighting, which only certification mode
        ' shows.
        If Not IsDiagnosi Then
            Tabella_Commento(My.Resources.Nella_colonna_EP_nd_si_evidenz)
            Tabella_Commento(My.Resources.Nella_colonna_var_variazioni_p)
        End If

        AvanzaProgress()

        'creo le tabelle successive
        CreaTabelleGeometria()
        AvanzaProgress()
        CreaTabelleRisc()
        AvanzaProgress()
        CreaTabelleRaff()
        AvanzaProgress()
        CreaTabelleACS()
        AvanzaProgress()
        ' The heat-exchange table is skipped for certification-only projects. Its progress step
        ' still advances.
        If Not progettoCorrente.SoloCERTIFICAZIONE Then CreaTabelleScambioTermico()
        AvanzaProgress()
        CreaTabelleGlobale()
        AvanzaProgress()
        CreaTabelleLegenda()

        ' The vertical scrollbar is disabled after all rows exist, so the grid shows its full
        ' height without scrolling.
        _Grid.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled
        _Grid.EndUpdate()
    End Sub

    ''' <summary>
    ''' Spans columns 2 to the current nColonne. Callers use it before narrowing nColonne, so table
    ''' titles always span the full width.
    ''' </summary>
    Protected Overloads Sub TitoloTabella(SoggettoTabella As String)

        TitoloTabella(SoggettoTabella, 2, nColonne)
    End Sub
    ''' <summary>
    ''' After the base header row is added, column labels are written into nRiga. A second row,
    ''' added through aggiungiRiga, then carries the unit of each column.
    ''' </summary>
    Private Overloads Sub Tabella_Intestazione(tabella As E_TABELLE)
        On Error Resume Next
        Tabella_Intestazione()

        'qui ci vanno i nomi delle grandezze in apertura delle tabelle
        'label grigi

        Grid(nRiga, 2).Text = My.Resources.Unità_immobiliare

        ' In diagnosis mode the heating and cooling tables put the QSys value in column 5 and
        ' shift EP to column 6. Certification mode puts EP in column 5 and the Var percentage in
        ' column 6. Hot water uses the same pattern one column to the left.
        Select Case tabella
            Case E_TABELLE.DATI_GEOMETRICI
                Grid(nRiga, 3).Text = My.Resources.Vlordo_risc
                Grid(nRiga, 4).Text = My.Resources.Vlordo_raff
                Grid(nRiga, 5).Text = My.Resources.Sdisp
                Grid(nRiga, 6).Text = "S/V"

            Case E_TABELLE.FABBISOGNO_RISCALDAMENTO
                Grid(nRiga, 3).Text = My.Resources.Su_risc
                Grid(nRiga, 4).Text = "QH,nd"
                If IsDiagnosi Then
                    Grid(nRiga, 5).Text = "QH,sys,out"
                    Grid(nRiga, 6).Text = "EPH,nd"
                Else
                    Grid(nRiga, 5).Text = "EPH,nd"
                    Grid(nRiga, 6).Text = My.Resources._Var
                End If

            Case E_TABELLE.FABBISOGNO_RAFFRESCAMENTO
                Grid(nRiga, 3).Text = My.Resources.Su_raff
                Grid(nRiga, 4).Text = "QC,nd"
                If IsDiagnosi Then
                    Grid(nRiga, 5).Text = "QC,sys,out"
                    Grid(nRiga, 6).Text = "EPC,nd"
                Else
                    Grid(nRiga, 5).Text = "EPC,nd"
                    Grid(nRiga, 6).Text = My.Resources._Var
                End If

            Case E_TABELLE.FABBISOGNO_ACS
                Grid(nRiga, 3).Text = "QW,nd"
                If IsDiagnosi Then
                    Grid(nRiga, 4).Text = "QW,sys,out"
                    Grid(nRiga, 5).Text = "EPW,nd"
                Else
                    Grid(nRiga, 4).Text = "EPW,nd"
                    Grid(nRiga, 5).Text = My.Resources._Var
                End If
            Case E_TABELLE.FATTORE_SCAMBIO_TERMICO
                Grid(nRiga, 3).Text = "H'T"
                Grid(nRiga, 4).Text = My.Resources.Asol_est_Sutile
                Grid(nRiga, 5).Text = "YIE"

            Case E_TABELLE.FABBISOGNO_ENERGIA_PRIMARIA_GLOBALE

                Grid(nRiga, 3).Text = "Epgl,tot"
                Grid(nRiga, 4).Text = My.Resources.Classe 'Classe Energetica APE
        End Select

        ' Each units row must line up with the labels written above: for example, certification
        ' heating gives m², kWh, kWh/m², % under Su, QH,nd, EPH,nd, Var.
        Select Case tabella
            Case E_TABELLE.DATI_GEOMETRICI
                aggiungiRiga(String.Empty, "m³", "m³", "m²", "- ")
            Case E_TABELLE.FABBISOGNO_RISCALDAMENTO
                If IsDiagnosi Then
                    aggiungiRiga(String.Empty, "m²", "kWh", "kWh", "kWh/m²")
                Else
                    aggiungiRiga(String.Empty, "m²", "kWh", "kWh/m²", "%")
                End If
            Case E_TABELLE.FABBISOGNO_RAFFRESCAMENTO
                If IsDiagnosi Then
                    aggiungiRiga(String.Empty, "m²", "kWh", "kWh", "kWh/m²")
                Else
                    aggiungiRiga(String.Empty, "m²", "kWh", "kWh/m²", "%")
                End If
            Case E_TABELLE.FABBISOGNO_ACS
                If IsDiagnosi Then
                    aggiungiRiga(String.Empty, "kWh", "kWh", "kWh/m²", String.Empty)
                Else
                    aggiungiRiga(String.Empty, "kWh", "kWh/m²", "%", String.Empty)
                End If
            Case E_TABELLE.FATTORE_SCAMBIO_TERMICO
                aggiungiRiga(String.Empty, "W/K", "- ", "- ", String.Empty)
            Case E_TABELLE.FABBISOGNO_ENERGIA_PRIMARIA_GLOBALE
                aggiungiRiga(String.Empty, "kWh/m²", "- ", String.Empty, String.Empty)
        End Select

    End Sub
    ''' <summary>
    ''' Adds one row and fills columns 2 to 6, indenting the name. Borders are drawn only up to
    ''' nColonne, so narrowed tables get a closed right edge at their last used column.
    ''' </summary>
    Public Overloads Sub aggiungiRiga(testo As String, var1 As String, var2 As String, var3 As String, var4 As String)
        aggiungiRiga()

        Grid(nRiga, 2).Text = "  " & testo
        Grid(nRiga, 3).Text = var1
        Grid(nRiga, 4).Text = var2
        Grid(nRiga, 5).Text = var3
        Grid(nRiga, 6).Text = var4

        ' Only column 2 gets a left border. Every used column gets a right border and a grey
        ' bottom line, which forms the table grid.
        For j As Short = 2 To nColonne
            If j = 2 Then Grid_Cella_RigaSinistraNera(nRiga, j)
            Grid_Cella_RigaDestraNera(nRiga, j)
            Grid_Cella_RigaSottoGrigia(nRiga, j)
        Next
    End Sub
    ''' <summary>
    ''' Legend rows are a single merged cell spanning columns 2 to nColonne, so the borders are
    ''' applied to column 2 alone.
    ''' </summary>
    Private Sub aggiungiRigaLegenda(testo As String)
        aggiungiRiga()

        CoveredRanges(nRiga, 2, nRiga, nColonne)

        Grid(nRiga, 2).Text = "  " & testo

        Grid_Cella_RigaSinistraNera(nRiga, 2)
        Grid_Cella_RigaDestraNera(nRiga, 2)
        Grid_Cella_RigaSottoGrigia(nRiga, 2)
    End Sub
#Region "TABELLE"
    ''' <summary>
    ''' One row per unit from that unit's certification, then the bold building row. All values use
    ''' one decimal.
    ''' </summary>
    Private Sub CreaTabelleGeometria()
        On Error Resume Next

        TitoloTabella(My.Resources.Dati_geometrici_delle_unità_im)

        Tabella_Intestazione(E_TABELLE.DATI_GEOMETRICI)
        Dim cert As clCertificazione_OUTPUT
        ' Rows are numbered from 1, so unit index 0 is shown as "1 - name".
        For z As Integer = 0 To Edificio.UnitàImmobiliari.Count - 1
            cert = dictCertif(Edificio.UnitàImmobiliari(z).GUID)
            aggiungiRiga(
                       z + 1 & " - " & Edificio.UnitàImmobiliari(z).Nome,
                       cert.VLordo_H.ToString("N1"),
                       cert.VLordo_C.ToString("N1"),
                       cert.SLordaDisperdente.ToString("N1"),
                       cert.SsuV.ToString("N1"))
            cert = Nothing
        Next
        Dim clCertificazione_Edificio As clCertificazione_OUTPUT = dictCertif(Edificio.GUID)
        aggiungiRiga(
               My.Resources.Edificio_completo,
               clCertificazione_Edificio.VLordo_H.ToString("N1"),
               clCertificazione_Edificio.VLordo_C.ToString("N1"),
               clCertificazione_Edificio.SLordaDisperdente.ToString("N1"),
               clCertificazione_Edificio.SsuV.ToString("N1"))
        clCertificazione_Edificio = Nothing

        Grid.RowStyles(nRiga).Font.Bold = True
        Tabella_Chiusura()

    End Sub
    ''' <summary>
    ''' Computes the heating EP for the building and for each unit, lists it, and marks the highest
    ''' and lowest units through CampoVar_Condominio.
    ''' </summary>
    Private Sub CreaTabelleRisc()
        On Error Resume Next

        ' The list is cleared before the early return, so a diagnosis without heating leaves
        ' listaEPH empty and not stale.
        listaEPH.Clear()
        If IsDiagnosi AndAlso IstanzaDiagnosi.EdificioNonDotatoDiImpianto_RISC_2013 Then
            Return
        End If

        TitoloTabella(My.Resources.Fabbisogno_di_energia_termica_2)
        Dim Var_Condominio As Double = 0
        Tabella_Intestazione(E_TABELLE.FABBISOGNO_RISCALDAMENTO)
        Dim cert As clCertificazione_OUTPUT = dictCertif(Edificio.GUID)
        Dim Qhndui As Double
        ' With centralized heating and a non-zero net area, EP is Qhnd/(3.6·area), where 3.6 is
        ' the MJ-per-kWh factor. For example, Qhnd 36000 over 100 m² gives 36000/360 = 100 kWh/m².
        ' Otherwise the stored Ep_invol_H_PRO_EFF is used.
        If ClGlobal.edificio.CENTRALIZZATO_Riscaldamento Then
            If cert.SNetta_H <> 0 Then
                Var_Condominio = cert.Qhnd / (3.6 * cert.SNetta_H)
            Else
                Var_Condominio = cert.Ep_invol_H_PRO_EFF
            End If
        Else
            Var_Condominio = cert.Ep_invol_H_PRO_EFF
        End If
        cert = Nothing
        ' The building value goes in first, so it sits at index 0, ahead of the units.
        listaEPH.Add(Math.Round(Var_Condominio, 2))

        ' Maps the grid row of each unit to its EP, so CampoVar_Condominio can color the right
        ' cells after all rows exist.
        Dim dictEPH As New Dictionary(Of Integer, Double)
        Dim Qhsysout, QsysouttotH As Double
        For i = 0 To Edificio.UnitàImmobiliari.Count - 1

            cert = dictCertif(Edificio.UnitàImmobiliari(i).GUID)

            ' Each unit follows the same rule as the building: the centralized case recomputes
            ' from Qhnd and the net area, while the zero-area and independent cases use the stored
            ' index.
            If Edificio.CENTRALIZZATO_Riscaldamento Then
                If cert.SNetta_H <> 0 Then
                    Qhndui = cert.Qhnd / (3.6 * cert.SNetta_H)
                Else
                    Qhndui = cert.Ep_invol_H_PRO_EFF
                End If
            Else
                Qhndui = cert.Ep_invol_H_PRO_EFF
            End If

            ' In diagnosis mode the unit's QH,sys,out is added to a running total, which becomes
            ' the building row's value in place of a separate building figure.
            If (IsDiagnosi) Then
                Qhsysout = CalcolaQSys(Edificio.UnitàImmobiliari(i).GUID, clDati.E_SINGOLO_SERVIZIO.H)
                QsysouttotH += Qhsysout
                aggiungiRiga(
                i + 1 & " - " & Edificio.UnitàImmobiliari(i).Nome,
                cert.SNetta_H.ToString("N1"),
                (cert.Qhnd / 3.6).ToString("N1"),
                Qhsysout.ToString("N1"),
                Qhndui.ToString("N2")
                )
            Else
                ' Percentage gap from the building EP. For example, a unit at 150 against a
                ' building at 100 gives +50, which is not marked. At 151 it gives +51, which turns
                ' column 6 red.
                Dim VarUI As Double = CalcolaVarCondominio(Qhndui, Var_Condominio)
                aggiungiRiga(
                    i + 1 & " - " & Edificio.UnitàImmobiliari(i).Nome,
                    cert.SNetta_H.ToString("N1"),
                    (cert.Qhnd / 3.6).ToString("N1"),
                    Qhndui.ToString("N2"),
                    VarUI.ToString("N2")
                    )
                If VarUI > 50 Or VarUI < -50 Then Grid(nRiga, 6).TextColor = Color.FromArgb(198, 81, 82)
            End If
            cert = Nothing

            ' Rows are added one per unit, so the row keys are unique.
            dictEPH.Add(nRiga, Qhndui)

            listaEPH.Add(Math.Round(Qhndui, 2))
        Next
        ' The building row reuses the building EP computed above. Its Var cell stays blank because
        ' the deviation is measured against it.
        cert = dictCertif(Edificio.GUID)
        If IsDiagnosi Then
            aggiungiRiga(
        My.Resources.Edificio_completo,
        cert.SNetta_H.ToString("N1"),
        (cert.Qhnd / 3.6).ToString("N1"),
        QsysouttotH.ToString("N1"),
                Var_Condominio.ToString("N2")
        )
        Else
            aggiungiRiga(
       My.Resources.Edificio_completo,
       cert.SNetta_H.ToString("N1"),
       (cert.Qhnd / 3.6).ToString("N1"),
       Var_Condominio.ToString("N2"),
               String.Empty
       )
        End If
        cert = Nothing

        Grid.RowStyles(nRiga).Font.Bold = True
        ' Called after the bold building row, so the range row it adds in certification mode comes
        ' just before the table closes.
        CampoVar_Condominio(dictEPH)
        Tabella_Chiusura()

    End Sub
    ''' <summary>
    ''' Mirrors CreaTabelleRisc for cooling, using the cooling area, Qcnd and the cooling
    ''' centralization flag.
    ''' </summary>
    Private Sub CreaTabelleRaff()
        On Error Resume Next

        listaEPC.Clear()
        ' As for heating, listaEPC is cleared before the early return when the building has no
        ' cooling system.
        If IsDiagnosi AndAlso IstanzaDiagnosi.EdificioNonDotatoDiImpianto_RAFF_2013 Then
            Return
        End If

        TitoloTabella(My.Resources.Fabbisogno_di_energia_termica_3)
        Dim Var_Condominio As Double = 0

        Tabella_Intestazione(E_TABELLE.FABBISOGNO_RAFFRESCAMENTO)
        Dim cert As clCertificazione_OUTPUT = dictCertif(Edificio.GUID)
        Dim Qcndui As Double
        ' Same rule as heating: Qcnd/(area·3.6) for centralized cooling with a non-zero area,
        ' otherwise Ep_invol_C_PRO_EFF.
        If ClGlobal.edificio.CENTRALIZZATO_Raffrescamento Then
            If cert.SNetta_C <> 0 Then
                Var_Condominio = cert.Qcnd / (cert.SNetta_C * 3.6)
            Else
                Var_Condominio = cert.Ep_invol_C_PRO_EFF
            End If
        Else
            Var_Condominio = cert.Ep_invol_C_PRO_EFF
        End If
        cert = Nothing
        listaEPC.Add(Math.Round(Var_Condominio, 2))

        Dim dictEPC As New Dictionary(Of Integer, Double)
        Dim Qcsysout, QsysouttotC As Double
        For i = 0 To Edificio.UnitàImmobiliari.Count - 1

            cert = dictCertif(Edificio.UnitàImmobiliari(i).GUID)

            If Edificio.CENTRALIZZATO_Raffrescamento Then
                If cert.SNetta_C <> 0 Then
                    Qcndui = cert.Qcnd / (cert.SNetta_C * 3.6)
                Else
                    Qcndui = cert.Ep_invol_C_PRO_EFF
                End If
            Else
                Qcndui = cert.Ep_invol_C_PRO_EFF
            End If

            If IsDiagnosi Then
                Qcsysout = CalcolaQSys(Edificio.UnitàImmobiliari(i).GUID, clDati.E_SINGOLO_SERVIZIO.C)
                QsysouttotC += Qcsysout
                aggiungiRiga(
                i + 1 & " - " & Edificio.UnitàImmobiliari(i).Nome,
                cert.SNetta_C.ToString("N1"),
                (cert.Qcnd / 3.6).ToString("N1"),
                Qcsysout.ToString("N1"),
                Qcndui.ToString("N2")
               )
            Else
                Dim VarUI As Double = CalcolaVarCondominio(Qcndui, Var_Condominio)
                aggiungiRiga(
                    i + 1 & " - " & Edificio.UnitàImmobiliari(i).Nome,
                    cert.SNetta_C.ToString("N1").ToString,
                    (cert.Qcnd / 3.6).ToString("N1"),
                    Qcndui.ToString("N2"),
                    VarUI.ToString("N2")
                    )
                ' Column 6 holds Var in certification mode. A deviation beyond ±50% turns it red.
                If VarUI > 50 Or VarUI < -50 Then Grid(nRiga, 6).TextColor = Color.FromArgb(198, 81, 82)
            End If
            cert = Nothing

            ' The row-to-EP map drives the max/min highlighting in CampoVar_Condominio.
            dictEPC.Add(nRiga, Qcndui)
            listaEPC.Add(Math.Round(Qcndui, 2))

        Next
        cert = dictCertif(Edificio.GUID)

        If IsDiagnosi Then
            aggiungiRiga(
                My.Resources.Edificio_completo,
                cert.SNetta_C.ToString("N1"),
                (cert.Qcnd / 3.6).ToString("N1"),
                QsysouttotC.ToString("N1"),
                Var_Condominio.ToString("N2"))
        Else
            aggiungiRiga(
                My.Resources.Edificio_completo,
               cert.SNetta_C.ToString("N1"),
               (cert.Qcnd / 3.6).ToString("N1"),
               Var_Condominio.ToString("N2"),
               String.Empty)
        End If
        cert = Nothing

        Grid.RowStyles(nRiga).Font.Bold = True
        CampoVar_Condominio(dictEPC)

        Tabella_Chiusura()
    End Sub
    ''' <summary>
    ''' The hot-water table has no area column, so it uses one column fewer than heating and
    ''' cooling.
    ''' </summary>
    Private Sub CreaTabelleACS()
        On Error Resume Next

        listaEPW.Clear()

        If IsDiagnosi AndAlso IstanzaDiagnosi.EdificioNonDotatoDiImpianto_ACS_2013 Then
            Return
        End If

        TitoloTabella(My.Resources.Fabbisogno_di_energia_termica_4)
        ' The table is narrowed to 5 columns after the title, so borders and the range row stop at
        ' column 5. It is restored at the end of the method.
        nColonne -= 1

        Tabella_Intestazione(E_TABELLE.FABBISOGNO_ACS)
        ' Hot water has no centralized branch: the building and unit EPs always come straight from
        ' Ep_invol_W.
        Dim Var_Condominio As Double = dictCertif(Edificio.GUID).Ep_invol_W
        listaEPW.Add(Math.Round(Var_Condominio, 2))
        Dim dictEPW As New Dictionary(Of Integer, Double)
        Dim cert As clCertificazione_OUTPUT
        Dim Qwui2, Qwsysout, QsysouttotW As Double
        For i = 0 To Edificio.UnitàImmobiliari.Count - 1
            cert = dictCertif(Edificio.UnitàImmobiliari(i).GUID)
            Qwui2 = cert.Ep_invol_W
            If IsDiagnosi Then
                Qwsysout = CalcolaQSys(Edificio.UnitàImmobiliari(i).GUID, clDati.E_SINGOLO_SERVIZIO.W)
                QsysouttotW += Qwsysout
                aggiungiRiga(
                i + 1 & " - " & Edificio.UnitàImmobiliari(i).Nome,
                (cert.Qhw / 3.6).ToString("N1"),
                Qwsysout.ToString("N1"),
                Qwui2.ToString("N2"),
                    String.Empty
                )
            Else
                Dim VarUI As Double = CalcolaVarCondominio(Qwui2, Var_Condominio)
                aggiungiRiga(
                    i + 1 & " - " & Edificio.UnitàImmobiliari(i).Nome,
                    (cert.Qhw / 3.6).ToString("N1"),
                    Qwui2.ToString("N2"),
                    VarUI.ToString("N2"),
                    String.Empty
                    )
                ' With one column fewer, Var sits in column 5 here.
                If VarUI > 50 Or VarUI < -50 Then Grid(nRiga, 5).TextColor = Color.FromArgb(198, 81, 82)
            End If

            cert = Nothing

            dictEPW.Add(nRiga, Qwui2)

            listaEPW.Add(Math.Round(Qwui2, 2))
        Next
        cert = dictCertif(Edificio.GUID)
        If IsDiagnosi Then
            aggiungiRiga(
            My.Resources.Edificio_completo,
            (cert.Qhw / 3.6).ToString("N1"),
            QsysouttotW.ToString("N1"),
            Var_Condominio.ToString("N2"),
            String.Empty
            )
        Else
            aggiungiRiga(
                    My.Resources.Edificio_completo,
         (cert.Qhw / 3.6).ToString("N1"),
         Var_Condominio.ToString("N2"),
         String.Empty,
         String.Empty)
        End If
        cert = Nothing

        Grid.RowStyles(nRiga).Font.Bold = True
        ' boolACS makes CampoVar_Condominio work one column to the left and merge a shorter label.
        CampoVar_Condominio(dictEPW, True)


        Tabella_Chiusura()

        ' Restores the six-column width that later tables and the legend rely on.
        nColonne += 1
    End Sub
    ''' <summary>
    ''' Lists H'T, the solar-area ratio and YIE for each unit and the building, with three decimals.
    ''' </summary>
    Private Sub CreaTabelleScambioTermico()
        On Error Resume Next
        ' Skipped entirely in diagnosis mode. The legend also omits these quantities then.
        If IsDiagnosi Then Return
        TitoloTabella(My.Resources.Fattore_di_scambio_termico_med)
        ' Narrowed to 5 columns after the title, then restored before returning.
        nColonne -= 1
        Tabella_Intestazione(E_TABELLE.FATTORE_SCAMBIO_TERMICO)

        For i = 0 To Edificio.UnitàImmobiliari.Count - 1
            Dim cert As clCertificazione_OUTPUT = dictCertif(Edificio.UnitàImmobiliari(i).GUID)
            aggiungiRiga(
                i + 1 & " - " & Edificio.UnitàImmobiliari(i).Nome,
                cert.HprimoT_PRO.ToString("N3"),
                cert.ASolEst_ASupUtile.ToString("N3"),
                cert.Yie.ToString("N3"),
                String.Empty
                )
            cert = Nothing
        Next
        Dim clCertificazione_Edificio As clCertificazione_OUTPUT = dictCertif(Edificio.GUID)
        aggiungiRiga(My.Resources.Edificio_completo,
       clCertificazione_Edificio.HprimoT_PRO.ToString("N3"),
       clCertificazione_Edificio.ASolEst_ASupUtile.ToString("N3"),
       clCertificazione_Edificio.Yie.ToString("N3"),
               String.Empty)
        clCertificazione_Edificio = Nothing

        Grid.RowStyles(nRiga).Font.Bold = True
        Tabella_Chiusura()
        nColonne += 1
    End Sub
    ''' <summary>
    ''' Lists global primary energy and the energy class of each unit and the building. It is not
    ''' shown in diagnosis mode.
    ''' </summary>
    Private Sub CreaTabelleGlobale()
        On Error Resume Next
        If IsDiagnosi Then Return

        TitoloTabella(My.Resources.Fabbisogno_di_energia_primaria)

        ' Only two value columns are used, so the table is narrowed to 4 columns and widened back
        ' by 2 at the end.
        nColonne -= 2
        Tabella_Intestazione(E_TABELLE.FABBISOGNO_ENERGIA_PRIMARIA_GLOBALE)
        For i = 0 To Edificio.UnitàImmobiliari.Count - 1
            Dim cert As clCertificazione_OUTPUT = dictCertif(Edificio.UnitàImmobiliari(i).GUID)

            ' The class cell shows the description of the class enum, not its numeric value.
            aggiungiRiga(
                i + 1 & " - " & Edificio.UnitàImmobiliari(i).Nome,
                cert.Ep_gl_tot.ToString("N1"),
                clCertificazione_Immagini_Legge90.E_CLASSE_GetDescriptionFromEnum(cert.Certificazione_Legge90.Classe),
                String.Empty,
                String.Empty)
            cert = Nothing
        Next

        Dim cert_Edificio As clCertificazione_OUTPUT = dictCertif(Edificio.GUID)
        aggiungiRiga(My.Resources.Edificio_completo,
       cert_Edificio.Ep_gl_tot.ToString("N1"),
       clCertificazione_Immagini_Legge90.E_CLASSE_GetDescriptionFromEnum(cert_Edificio.Certificazione_Legge90.Classe), String.Empty, String.Empty)
        cert_Edificio = Nothing

        Grid.RowStyles(nRiga).Font.Bold = True
        Tabella_Chiusura()
        nColonne += 2
    End Sub
    ''' <summary>
    ''' Lists one merged row per symbol. Each entry is shown under the same conditions as its table,
    ''' so diagnosis mode drops the sections whose tables were skipped.
    ''' </summary>
    Private Sub CreaTabelleLegenda()
        On Error Resume Next
        TitoloTabella(My.Resources.Legenda0)

        aggiungiRigaLegenda(My.Resources.Vlordo_risc_Volume_lordo_risca)
        'sposta il bordo superiore
        Grid_Cella_RigaSopraNera(nRiga, 2)

        aggiungiRigaLegenda(My.Resources.Vlordo_raff_Volume_lordo_raffr)
        aggiungiRigaLegenda(My.Resources.Sdisp_Superficie_disperdente_d)
        aggiungiRigaLegenda("S/V: Rapporto superficie volume")
        ' In certification mode this is always true. In diagnosis mode the heating symbols appear
        ' only when the building has a heating system, matching CreaTabelleRisc.
        If Not IsDiagnosi OrElse Not IstanzaDiagnosi.EdificioNonDotatoDiImpianto_RISC_2013 Then
            aggiungiRigaLegenda(My.Resources.Su_risc_Superficie_utile_risca)
            aggiungiRigaLegenda(My.Resources.QH_nd_Fabbisogno_di_energia_te)
            If IsDiagnosi Then aggiungiRigaLegenda("QH,sys,out: Fabbisogno ideale di energia termica per la climatizzazione invernale (UNI 10200)")
            aggiungiRigaLegenda(My.Resources.EPH_nd_Indice_di_prestazione_t)
        End If
        If Not IsDiagnosi OrElse Not IstanzaDiagnosi.EdificioNonDotatoDiImpianto_RAFF_2013 Then
            aggiungiRigaLegenda(My.Resources.Su_raff_Superficie_utile_raffr)
            aggiungiRigaLegenda(My.Resources.QC_nd_Fabbisogno_di_energia_te)
            If IsDiagnosi Then aggiungiRigaLegenda("QC,sys,out: Fabbisogno ideale di energia termica per la climatizzazione estiva (UNI 10200)")
            aggiungiRigaLegenda(My.Resources.EPC_nd_Indice_di_prestazione_t)
        End If
        If Not IsDiagnosi OrElse Not IstanzaDiagnosi.EdificioNonDotatoDiImpianto_ACS_2013 Then
            aggiungiRigaLegenda(My.Resources.QW_nd_Fabbisogno_di_energia_te)
            If IsDiagnosi Then aggiungiRigaLegenda("QW,sys,out: Fabbisogno ideale di energia termica per la produzione di acqua calda sanitaria (UNI 10200)")
            aggiungiRigaLegenda(My.Resources.EPW_nd_Indice_di_prestazione_t)
        End If

        ' These symbols belong to the heat-exchange, global and Var columns, which exist only in
        ' certification mode.
        If Not IsDiagnosi Then
            aggiungiRigaLegenda(My.Resources.H_T_Fattore_medio_globale_di_s)
            aggiungiRigaLegenda(My.Resources.Asol_est_Sutile_Area_solare_es)
            aggiungiRigaLegenda(My.Resources.YIE_Trasmittanza_termica_perio)
            aggiungiRigaLegenda(My.Resources.EPgl_tot_Indice_di_prestazione)
            aggiungiRigaLegenda(My.Resources.Classe_Classificazione_energet)
            aggiungiRigaLegenda(My.Resources.Var_Variazione_percentuale_tra)
            ' Doubles the height of the last row, the Var description, so its merged cell has room
            ' for more text.
            Grid.RowHeights(nRiga) = Grid.RowHeights(nRiga) * 2
        End If

        Tabella_Chiusura()

    End Sub

#End Region

#Region "Funzioni calcolo"
    ''' <summary>
    ''' Percentage deviation of a unit index from the building index. For example, 90 against 120
    ''' gives (90−120)/120·100 = −25. A building value of 0 returns 0 instead of dividing.
    ''' </summary>
    Private Function CalcolaVarCondominio(EPui As Double, EPed As Double) As Double
        On Error Resume Next
        Dim Var As Double = 0
        If EPed <> 0 Then Var = (EPui - EPed) / EPed * 100
        Return Var
    End Function

#End Region
    ''' <summary>
    ''' Colors the largest and smallest unit EP in a table and, in certification mode, adds a bold
    ''' range row below the building row. The dictionary keys are grid rows.
    ''' </summary>
    Private Sub CampoVar_Condominio(dict As Dictionary(Of Integer, Double), Optional boolACS As Boolean = False)
        On Error Resume Next

        Dim color1 As Color = Color.FromArgb(204, 214, 235)
        Dim color2 As Color = Color.FromArgb(226, 195, 195)
        ' If there are no units, Max raises an error. On Error Resume Next then continues with
        ' valMax and valMin left at 0.
        Dim valMax As Double = dict.Values.Max
        Dim valMin As Double = dict.Values.Min

        ' Picks the EP column: 5 for heating and cooling, 4 for hot water, plus one in diagnosis
        ' mode, where the QSys column comes first. This matches the headers set in
        ' Tabella_Intestazione.
        Dim colonnaFisica As Integer = 5
        If boolACS Then colonnaFisica = 4
        If IsDiagnosi Then colonnaFisica += 1


        ' Only the first row equal to the maximum gets the reddish background, because Exit For
        ' stops the loop at that row.
        For Each item As KeyValuePair(Of Integer, Double) In dict
            If item.Value = valMax Then
                If boolACS Then
                    Grid(item.Key, colonnaFisica).BackColor = color2
                Else
                    Grid(item.Key, colonnaFisica).BackColor = color2
                End If
                Exit For
            End If
        Next
        ' The first row equal to the minimum gets the bluish background. When every unit has the
        ' same value, this overwrites the max color on that row.
        For Each item As KeyValuePair(Of Integer, Double) In dict
            If item.Value = valMin Then
                If boolACS Then
                    Grid(item.Key, colonnaFisica).BackColor = color1
                Else
                    Grid(item.Key, colonnaFisica).BackColor = color1
                End If
                Exit For
            End If
        Next

        ' Diagnosis tables end here, without a range row.
        If IsDiagnosi Then Return

        ' Spread as a share of the maximum. For example, max 120 and min 60 give (120−60)/120·100
        ' = 50, which is not marked red. Any wider spread turns it red.
        Dim campovar1 As Double = (valMax - valMin) / valMax * 100

        ' The hot-water table puts the difference in column 4 and the percentage in column 5, and
        ' merges the label over columns 2 and 3. The other tables shift one column right and merge
        ' over columns 2 to 4.
        If boolACS Then
            aggiungiRiga(My.Resources.CAMPO_DI_VARIAZIONE_differenza,
            String.Empty,
            (valMax - valMin).ToString("N2"),
            campovar1.ToString("N2"),
            String.Empty)
            If campovar1 > 50 Or campovar1 < -50 Then Grid(nRiga, 5).TextColor = Color.FromArgb(198, 81, 82)
            CoveredRanges(nRiga, 2, nRiga, 3)
        Else
            aggiungiRiga(My.Resources.CAMPO_DI_VARIAZIONE_differenza,
        String.Empty,
      String.Empty,
        (valMax - valMin).ToString("N2"),
        campovar1.ToString("N2"))
            If campovar1 > 50 Or campovar1 < -50 Then Grid(nRiga, 6).TextColor = Color.FromArgb(198, 81, 82)
            CoveredRanges(nRiga, 2, nRiga, 4)
        End If
        Grid.RowStyles(nRiga).Font.Bold = True

    End Sub
    ''' <summary>
    ''' Sums, in kWh, the seasonal output of the active branches of one service (heating, cooling or
    ''' hot water) for a unit. It walks the unit's zones and the matching zones in DettagliImpianto.
    ''' </summary>
    Private Function CalcolaQSys(GUID_UI As String, singoloServizio As clDati.E_SINGOLO_SERVIZIO) As Double
        On Error Resume Next
        ' Without plant details or heated zones the result is 0, which the tables show as 0.0.
        If DettagliImpianto Is Nothing Then Return 0
        If DettagliImpianto.ZoneRiscaldate Is Nothing OrElse DettagliImpianto.ZoneRiscaldate.Count = 0 Then Return 0

        Dim QsysOutTot As Double = 0

        ' gb_Zone_UI gives the zones of this unit. Each one is matched by Id against the heated
        ' zones of the plant details.
        For Each Zona As clProprietaProgetto.TIPO_ZONE In Me.progettoCorrente.IstanzaProprieta.gb_Zone_UI(GUID_UI)

            For Each ZC As clZonaRiscaldata_11300 In DettagliImpianto.ZoneRiscaldate

                ' Only the first heated zone with a matching Id is counted. Exit For then moves to
                ' the unit's next zone.
                If ZC.Id = Zona.id Then
                    Select Case singoloServizio
                        Case clDati.E_SINGOLO_SERVIZIO.H
                            ' Only branches returned for "STATODIFATTO" count. Each adds its
                            ' seasonal value divided by 3.6.
                            For Each RH As cl_Ramificazione_H In ZC.Get_Ramificazioni_H_Attive("STATODIFATTO")
                                ' A system with analytic distribution contributes its distribution
                                ' input (Qd_in_sc_Stagionale). Otherwise the branch's
                                ' Qhr_Stagionale is used.
                                If Edificio.SistemiImpiantistici_H.Find(RH.GUID_SI).Distribuzione_E_Analitica Then
                                    QsysOutTot += RH.outDISIdro_DETT_2013.Qd_in_sc_Stagionale / 3.6
                                Else
                                    QsysOutTot += RH.outFABB_EFF_H_2013.Qhr_Stagionale / 3.6
                                End If
                            Next
                        Case clDati.E_SINGOLO_SERVIZIO.C

                            For Each RC As cl_Ramificazione_C In ZC.Get_Ramificazioni_C_Attive("STATODIFATTO")
                                If Edificio.SistemiImpiantistici_C.Find(RC.GUID_SI).Distribuzione_E_Analitica Then
                                    QsysOutTot += RC.outDISIdro_DETT_2013.Qd_in_sc_Stagionale / 3.6
                                Else
                                    QsysOutTot += RC.outFABB_EFF_C_2013.Qhr_Stagionale / 3.6
                                End If
                            Next

                        Case clDati.E_SINGOLO_SERVIZIO.W
                            ' Hot water has no seasonal totals here, so the code sums the twelve
                            ' monthly values (indices 0 to 11) of each active branch.
                            For Each RW As cl_Ramificazione_W In ZC.Get_Ramificazioni_W_Attive("STATODIFATTO")
                                If Edificio.SistemiImpiantistici_W.Find(RW.GUID_SI).Distribuzione_E_Analitica Then
                                    ' In the analytic case each month adds the emission input plus
                                    ' the zone's Ql_W_d_utenza for that month, both divided by
                                    ' 3.6.
                                    For m As Short = 0 To 11
                                        QsysOutTot += (RW.outERO_2013.Q_w_er_in(m) + ZC.outDIS_W_2013.Ql_W_d_utenza(m)) / 3.6
                                    Next
                                Else
                                    For m As Short = 0 To 11
                                        QsysOutTot += RW.outERO_2013.Qhw(m) / 3.6
                                    Next
                                End If
                            Next
                    End Select
                    ' Stops searching heated zones once the matching one has been processed.
                    Exit For
                End If
            Next
        Next
        Return QsysOutTot
    End Function
End Class

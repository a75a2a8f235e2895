' Builds a grid table that compares non-renewable primary energy (Qp,nren) between the SDF
' certificates (ANTE column) and the GUID_Scenario certificates (POST column), for each unit
' flagged for SuperBonus and for the whole building. CreazioneTabelle drives the work: CaricaDati
' reads both sets of results from XML files in the temp folder into the OutCert* properties and
' sets Calcolato and UgualiUI. Only when Calcolato is True does it draw a header, one row per
' unit, a bold building row and a closing border. The row position nRiga and the riga_grigia
' shading flag come from the base class and advance as rows are added.
Imports TERMOLOG.Archivi

Public Class clGriglia_RisparmioEP : Inherits clGriglia_Base

    ''' <summary>
    ''' Passed to the scenario certificate constructors and used in the external-project file
    ''' pattern, so it must be set before CreazioneTabelle runs.
    ''' </summary>
    Public Property GUID_Scenario As String = String.Empty
    ''' <summary>
    ''' When True, unit scenario results come from every matching XML file in the temp folder rather
    ''' than from the building's units.
    ''' </summary>
    Public Property ProgettoEsterno As Boolean = False

#Region "Properties"

    ''' <summary>
    ''' Certificazione Termica dell'intero edificio
    ''' </summary>
    Public ReadOnly Property OutCertEdificio As clCertificazione_OUTPUT


    ''' <summary>
    ''' Certificazione Termica delle Unità Immobiliari
    ''' </summary>
    Public ReadOnly Property OutCertUI As Dictionary(Of String, clCertificazione_OUTPUT) = New Dictionary(Of String, clCertificazione_OUTPUT)


    Public ReadOnly Property OutCertEdificioSDF As clCertificazione_OUTPUT
    ''' <summary>
    ''' Keyed by unit GUID, like OutCertUI.
    ''' </summary>
    Public ReadOnly Property OutCertUISDF As Dictionary(Of String, clCertificazione_OUTPUT) = New Dictionary(Of String, clCertificazione_OUTPUT)

    ''' <summary>
    ''' True only when both unit dictionaries have the same count and every SDF key is also in
    ''' OutCertUI; it decides whether rows are paired by key or by position.
    ''' </summary>
    Public ReadOnly Property UgualiUI As Boolean

    Public ReadOnly Property Calcolato As Boolean

    ''' <summary>
    ''' Clears the flag CreazioneTabelle checks; CaricaDati sets it again unless it exits early
    ''' because SuperBonusCertificatore is off.
    ''' </summary>
    Public Sub invalidaCalcolo()
        _Calcolato = False
    End Sub

#End Region

    ''' <summary>
    ''' Values are 1-based grid column indexes; Spazio_inizio and Spazio_1 are spacer columns that
    ''' never get borders or fill.
    ''' </summary>
    Private Enum E_COLONNA
        Spazio_inizio = 1
        Cosa = 2
        Spazio_1 = 3
        Sup = 4
        Qp_nren_ANTE = 5
        Qp_nren_POST = 6
        Risparmio = 7
    End Enum

    Public Sub New(ByVal _Grid As Syncfusion.Windows.Forms.Grid.GridControl, Optional ByVal progress As DevComponents.DotNetBar.Controls.ProgressBarX = Nothing)
        MyBase.New(clGlobal.edificio, clGlobal.prog, clGlobal.folderTemp, _Grid, progress, False, String.Empty, False, False, True, False, "", False)
        ' The column loops run 1 To nColonne, so this must match the last E_COLONNA value.
        nColonne = 7
    End Sub

    ''' <summary>
    ''' Spacers get 8 and 10, the name column 250, and the numeric columns 120 each.
    ''' </summary>
    Public Overrides Sub LarghezzaColonne()
        On Error Resume Next

        Dim i As Integer
        For i = 1 To nColonne
            Select Case i
                Case 1
                    _Grid.ColWidths(i) = 8
                Case 3
                    _Grid.ColWidths(i) = 10
                Case 2
                    _Grid.ColWidths(i) = 250
                Case Else
                    _Grid.ColWidths(i) = 120
            End Select
        Next

    End Sub

    Public Overrides Sub CreazioneTabelle()
        On Error Resume Next

        ' A maximum of 3 matches the three AvanzaProgress calls below.
        If Me.ProgressBar IsNot Nothing Then
            Me.ProgressBar.Value = 0
            Me.ProgressBar.Maximum = 3
        End If

        CaricaDati()
        AvanzaProgress()

        ' If loading failed, the grid is left untouched and the progress bar stops at 1 of 3.
        If Me.Calcolato = False Then
            Exit Sub
        End If

        _Grid.BeginUpdate()

        InitGrid()
        AvanzaProgress()

        TitoloVerde_Commento("Dettagli del risparmio in energia primaria non rinnovabile", "", 2, nColonne, True)

        CreaTabella_RisparmioEp()
        AvanzaProgress()
        _Grid.EndUpdate()

        AutoSizeHeight()
    End Sub

    Private Sub CaricaDati()
        On Error Resume Next

        ' Exiting here leaves all OutCert* properties and Calcolato as a previous call left them.
        If clGlobal.prog.SuperBonusCertificatore = False Then Exit Sub

        'Edificio 
        _OutCertEdificioSDF = New clCertificazione_OUTPUT(My.Resources.Intero_edificio, clGlobal.folderTemp, clGlobal.edificio.GUID, False, False, False, False, "", ClGlobal.E_COSA_CALCOLO.Standard, False)
        ' Calcolato starts from the SDF building load; the scenario building load later ANDs into
        ' it.
        _Calcolato = Me.OutCertEdificioSDF.CaricaDaXML()

        Me.OutCertUISDF.Clear()

        If Me.Calcolato = True Then
            'U.I                
            For Each UI As Edificio.UnitàImmobiliare In Edificio.UnitàImmobiliari
                If UI.Dati_Aggiuntivi.InterventoSuperBonus = False Then
                    Continue For
                End If

                ' A unit result that already has Certificazione_Legge90 is reused; otherwise it is
                ' reloaded from XML and its Certificazione(False, False) is run.
                If UI.out_Certificazione_2013.Certificazione_Legge90 Is Nothing Then
                    UI.out_Certificazione_2013 = New clCertificazione_OUTPUT(UI.Nome, clGlobal.folderTemp, UI.GUID, False, False, False, False, "", ClGlobal.E_COSA_CALCOLO.Standard, False)
                    UI.out_Certificazione_2013.CaricaDaXML()

                    UI.out_Certificazione_2013.Certificazione_Legge90 = New clCertificazione_Immagini_Legge90_NormativaNaevlarix(UI.out_Certificazione_2013)
                    DirectCast(UI.out_Certificazione_2013.Certificazione_Legge90, clCertificazione_Immagini_Legge90_NormativaNaevlarix).Certificazione(False, False)
                End If

                UI.out_Certificazione_2013.Nome_Certificazione = UI.Nome
                UI.out_Certificazione_2013.GUID_Certificazione = UI.GUID
                ' Dictionary.Add throws on a repeated GUID; under On Error Resume Next that unit
                ' is skipped.
                Me.OutCertUISDF.Add(UI.GUID, UI.out_Certificazione_2013)

            Next
        End If

        'Edificio
        _OutCertEdificio = New clCertificazione_OUTPUT(My.Resources.Intero_edificio, clGlobal.folderTemp, clGlobal.edificio.GUID, False, False, True, False, GUID_Scenario, ClGlobal.E_COSA_CALCOLO.Standard, False)
        ' This combines the flag from the first load with the scenario building load, so
        ' Calcolato is True only when both load.
        _Calcolato = Me.OutCertEdificio.CaricaDaXML() AndAlso Me.Calcolato

        ' Cleared on every load so that units no longer flagged do not remain.
        Me.OutCertUI.Clear()

        If Me.Calcolato = True Then
            If ProgettoEsterno Then
                ' Any file whose name contains GUID_Scenario matches; the building's own file is
                ' skipped, and each other file becomes a unit keyed by the GUID_Certificazione
                ' read from it.
                Dim files() As String = IO.Directory.GetFiles(clGlobal.folderTemp, $"Certificazione_OUTPUT_*{GUID_Scenario}*.xml")
                For Each certificazione As String In files
                    If certificazione.Contains(clGlobal.edificio.GUID) Then Continue For
                    Dim cer As New clCertificazione_OUTPUT
                    cer.CaricaDaXML(certificazione)
                    cer.Certificazione_Legge90 = New clCertificazione_Immagini_Legge90_NormativaNaevlarix(cer)
                    DirectCast(cer.Certificazione_Legge90, clCertificazione_Immagini_Legge90_NormativaNaevlarix).Certificazione(False, False)
                    OutCertUI.Add(cer.GUID_Certificazione, cer)
                Next
            Else
                'U.I                
                For Each UI As Edificio.UnitàImmobiliare In Edificio.UnitàImmobiliari
                    If UI.Dati_Aggiuntivi.InterventoSuperBonus = False Then
                        Continue For
                    End If

                    ' Built like the SDF unit result but with GUID_Scenario, where the SDF load
                    ' passes an empty string.
                    Dim r As New clCertificazione_OUTPUT(UI.Nome, clGlobal.folderTemp, UI.GUID, False, False, True, False, GUID_Scenario, ClGlobal.E_COSA_CALCOLO.Standard, False)
                    r.CaricaDaXML()

                    r.Certificazione_Legge90 = New clCertificazione_Immagini_Legge90_NormativaNaevlarix(r)
                    DirectCast(r.Certificazione_Legge90, clCertificazione_Immagini_Legge90_NormativaNaevlarix).Certificazione(False, False)

                    r.Nome_Certificazione = UI.Nome
                    r.GUID_Certificazione = UI.GUID
                    Me.OutCertUI.Add(UI.GUID, r)
                Next
            End If

        End If

        ' Example: SDF keys {A,B} and scenario keys {A,B} give True; scenario {A,C} sets True at
        ' A, then False at B; different counts skip the loop and leave False.
        _UgualiUI = False
        If Me.OutCertUISDF.Count = Me.OutCertUI.Count Then
            For Each s As String In Me.OutCertUISDF.Keys
                If Me.OutCertUI.ContainsKey(s) Then
                    _UgualiUI = True
                Else
                    _UgualiUI = False
                    Exit For
                End If

            Next
        End If

    End Sub

#Region "Tabella risparmio energetico"
    Private Sub CreaTabella_RisparmioEp()
        On Error Resume Next

        Tabella_Intestazione()

        riga_grigia = False
        ' Matching keys pair each unit with its own SDF result; otherwise results are paired by
        ' insertion position over OutCertUI's count.
        If Me.UgualiUI = True Then
            For Each s As String In Me.OutCertUISDF.Keys
                CreazioneRiga_UI(Me.OutCertUI(s), Me.OutCertUISDF(s))
                ' Alternates light grey fill between unit rows.
                riga_grigia = Not riga_grigia
            Next
        Else
            For i As Integer = 0 To Me.OutCertUI.Count - 1
                CreazioneRiga_UI(Me.OutCertUI.ElementAt(i).Value, Me.OutCertUISDF.ElementAt(i).Value)
                riga_grigia = Not riga_grigia
            Next
        End If

        ' The building row is added last, so nRiga points at it when it is made bold.
        CreazioneRiga_UI(Me.OutCertEdificio, Me.OutCertEdificioSDF)
        _Grid.RowStyles(nRiga).Font.Bold = True

        Tabella_Chiusura()
    End Sub

    Private Sub Tabella_Intestazione()
        On Error Resume Next

        aggiungiRiga()

        _Grid.RowStyles(nRiga).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
        Me.Grid(nRiga, E_COLONNA.Cosa).Text = My.Resources.Unità_immobiliare
        Me.Grid(nRiga, E_COLONNA.Sup).Text = "S utile"
        Me.Grid(nRiga, E_COLONNA.Qp_nren_ANTE).Text = "Qp,nren ANTE"
        Me.Grid(nRiga, E_COLONNA.Qp_nren_POST).Text = "Qp,nren POST"
        Me.Grid(nRiga, E_COLONNA.Risparmio).Text = "RISPARMIO"

        ' Every column but the two spacers gets top, bottom and right black borders and grey fill;
        ' Cosa and Sup also get a left border.
        For Cont_colonne As E_COLONNA = E_COLONNA.Spazio_inizio To nColonne
            If Cont_colonne = E_COLONNA.Cosa OrElse Cont_colonne = E_COLONNA.Sup Then
                Grid_Cella_RigaSinistraNera(nRiga, Cont_colonne)
            End If

            If Cont_colonne <> E_COLONNA.Spazio_inizio AndAlso Cont_colonne <> E_COLONNA.Spazio_1 Then
                Grid_Cella_RigaSopraNera(nRiga, Cont_colonne)
                Grid_Cella_RigaSottoNera(nRiga, Cont_colonne)
                Grid_Cella_RigaDestraNera(nRiga, Cont_colonne)
                Grid_Cella_RiempimentoGrigioChiaro(nRiga, Cont_colonne)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Draws a black bottom border on the last row, the building row, where data rows otherwise get
    ''' a grey bottom line.
    ''' </summary>
    Private Sub Tabella_Chiusura()
        On Error Resume Next

        For Cont_colonne As Integer = 1 To nColonne
            If Cont_colonne <> E_COLONNA.Spazio_inizio AndAlso Cont_colonne <> E_COLONNA.Spazio_1 Then
                Grid_Cella_RigaSottoNera(nRiga, Cont_colonne)
            End If
        Next


    End Sub

    Private Sub CreazioneRiga_UI(ByVal r As clCertificazione_OUTPUT, ByVal rSDF As clCertificazione_OUTPUT)
        On Error Resume Next

        ' Savings are ANTE minus POST, clamped at zero: ANTE 150.00 and POST 90.50 give 59.50,
        ' while POST 160 gives 0. The result is stored on the scenario certificate object itself.
        r.Qp_nren_diff = rSDF.Qp_nren - r.Qp_nren
        If r.Qp_nren_diff < 0 Then r.Qp_nren_diff = 0

        aggiungiRiga()

        Me.Grid(nRiga, E_COLONNA.Cosa).Text = r.Nome_Certificazione
        Me.Grid(nRiga, E_COLONNA.Cosa).CellTipText = Me.Grid(nRiga, E_COLONNA.Cosa).Text
        Me.Grid(nRiga, E_COLONNA.Cosa).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        ' Surface comes from the scenario result; every number is rounded to 2 decimals and
        ' formatted with "N2" in the current culture.
        Me.Grid(nRiga, E_COLONNA.Sup).Text = Math.Round(r.SNetta_H, 2).ToString("N2")
        Me.Grid(nRiga, E_COLONNA.Qp_nren_ANTE).Text = Math.Round(rSDF.Qp_nren, 2).ToString("N2")
        Me.Grid(nRiga, E_COLONNA.Qp_nren_POST).Text = Math.Round(r.Qp_nren, 2).ToString("N2")
        Me.Grid(nRiga, E_COLONNA.Risparmio).Text = Math.Round(r.Qp_nren_diff, 2).ToString("N2")

        For Cont_colonne As Integer = 1 To nColonne
            If Cont_colonne = E_COLONNA.Cosa OrElse Cont_colonne = E_COLONNA.Sup Then
                Grid_Cella_RigaSinistraNera(nRiga, Cont_colonne)
            End If

            If Cont_colonne <> E_COLONNA.Spazio_inizio AndAlso Cont_colonne <> E_COLONNA.Spazio_1 Then
                Grid_Cella_RigaSottoGrigia(nRiga, Cont_colonne)
                Grid_Cella_RigaDestraNera(nRiga, Cont_colonne)

                ' riga_grigia is toggled by CreaTabella_RisparmioEp, not here.
                If riga_grigia = True Then
                    Grid_Cella_RiempimentoGrigioChiaro(nRiga, Cont_colonne)
                End If
            End If
        Next

    End Sub
#End Region

End Class

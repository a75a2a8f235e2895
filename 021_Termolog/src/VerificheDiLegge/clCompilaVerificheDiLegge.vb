' Writes the legal-compliance check report for a project onto a shared clGriglia_Verifiche grid. A
' concrete subclass computes results in CalcolaVerifiche and writes them in ScriviVerifiche, while
' this base class supplies the table and row writers, the progress display and the summary
' checklist they use. The public ScriviVerificheDiLegge fixes the call order: store the
' certification GUID and optional progress controls, calculate, empty the failure list, open a
' status window only when no external bar is given, write, then close the window. Failing rows
' gathered while writing end up in errori_verifiche. Nearly every method runs under On Error
' Resume Next, so a failing statement is skipped and the method continues.
Imports RensaTra.Classi
Imports Termolog.CAM
Imports Termolog.Logica_Sistemi.Grafica

Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.Strutture
Imports TERMOLOG.Archivi.Generatori
Imports TERMOLOG.Archivi.Impianti

Namespace VerificheDiLegge
''' <summary>
''' Subclasses must implement CalcolaVerifiche and ScriviVerifiche. Every other member here is a
''' helper they call while writing, and all of them share the grid, the building and the current
''' certification GUID kept in the fields below.
''' </summary>
Public MustInherit Class clCompilaVerificheDiLegge
    Protected ProgettoCorrente As TERMOLOG.Archivi.clProgetto
    ''' <summary>
    ''' Working folder. In the shown code only ScriviVerifica_HprimoT reads it, to check whether H'T
    ''' was evaluated.
    ''' </summary>
    Protected FolderTemp As String = ""
    Protected Edificio As TERMOLOG.Archivi.Edificio.Edificio
    ''' <summary>
    ''' Every table writer appends to this grid. The Riciclato, Top, Solare and Rai writers cast it
    ''' to a derived grid type, so for those tables the instance passed in must be of that type.
    ''' </summary>
    Protected Grid_Verifica As clGriglia_Verifiche
    ''' <summary>
    ''' Set by the public ScriviVerificheDiLegge before calculation. The status window title and the
    ''' parameterless NomeUI read it.
    ''' </summary>
    Protected GUID_Certificazione As String = ""
    Protected ZR As clCollezione_ZoneRiscaldate
    Protected ZNR As clCollezione_ZoneConfinanti

    ''' <summary>
    ''' Filled by AggiungiRiga_CheckList. For each table it holds a three-item array: the grid row
    ''' of its summary line, the total number of items and the number verified, as read back by
    ''' Verificata_CheckList.
    ''' </summary>
    Public CheckList_nrRiga As Dictionary(Of E_TABELLE_VERIFICHE, Integer())

    ''' <summary>
    ''' ScriviVerifica_Ep attaches this comment when an index limit is zero or negative.
    ''' </summary>
    Protected Const MessaggioCalcoloCompleto As String = "Il valore limite di verifica risulta nullo. Se hai effettuato solo il calcolo delle verifiche potrebbe essere necessario rieseguire anche il calcolo completo"
    Protected Const MessaggioCalcoloCompletoCENED2 As String = "Per eseguire questa verifica è necessario eseguire il calcolo completo"

    ''' <summary>
    ''' Progress window owned by this class. Only InitFormStatus creates it, and ChiudiFormStatus
    ''' sets it back to Nothing.
    ''' </summary>
    Private frmStatus As frmStatus
    ''' <summary>
    ''' External progress bar and status label supplied by the caller. When the bar is set, no
    ''' window is opened, and AvanzaStatus and ResetStatus drive these controls instead.
    ''' </summary>
    Protected Progress As DevComponents.DotNetBar.Controls.ProgressBarX
    Protected Stato As Windows.Forms.Label

    ''' <summary>
    ''' Items that failed or could not be verified, gathered while tables are written. The list is
    ''' emptied at the start of each write run.
    ''' </summary>
    Public errori_verifiche As List(Of clErrore)

    ''' <summary>
    ''' Stores references only; nothing is validated or computed here. Because of On Error Resume
    ''' Next, a failing assignment leaves its field at the default value.
    ''' </summary>
    Public Sub New(_progettoCorrente As TERMOLOG.Archivi.clProgetto, folder_temp As String, _Edificio As TERMOLOG.Archivi.Edificio.Edificio, ByRef _Grid_Verifica As clGriglia_Verifiche)
        On Error Resume Next
        Me.ProgettoCorrente = _progettoCorrente
        Me.FolderTemp = folder_temp
        Me.Edificio = _Edificio
        Me.Grid_Verifica = _Grid_Verifica
    End Sub
    ''' <summary>
    ''' Takes the project, temp folder and building from ClGlobal, so those must be set before this
    ''' overload is used.
    ''' </summary>
    Public Sub New(ByRef _Grid_Verifica As clGriglia_Verifiche)
        Me.New(ClGlobal.prog, ClGlobal.folderTemp, ClGlobal.edificio, _Grid_Verifica)
    End Sub

    ''' <summary>
    ''' The name of a certification, as the tables title it: the whole building or the unit with
    ''' that GUID.
    ''' </summary>
    Default Public ReadOnly Property Item(GUID_Certificazione As String) As String
        Get
            ' A Nothing building, an empty GUID and the building's own GUID all give the
            ' whole-building label. For example, Item("") returns My.Resources.Intero_edificio
            ' without any lookup.
            If Edificio Is Nothing OrElse String.IsNullOrEmpty(GUID_Certificazione) OrElse GUID_Certificazione = Edificio.GUID Then Return My.Resources.Intero_edificio
            Dim ui = Edificio.UnitàImmobiliari.Find(GUID_Certificazione)
            ' An unknown unit GUID falls back to the whole-building label instead of failing.
            If ui Is Nothing Then Return My.Resources.Intero_edificio
            Return ui.Nome
        End Get
    End Property

    ''' <summary>The user (building or unit) of a certification, by name.</summary>
    Protected Function UtenzaCertificazioneCorrente(GUID_Certificazione As String) As String
        Return Item(GUID_Certificazione)
    End Function

#Region "ENUM"
    ''' <summary>
    ''' Keys of CheckList_nrRiga, one per summary table. Tabelle_Verifiche_ToString gives the label
    ''' for each.
    ''' </summary>
    Public Enum E_TABELLE_VERIFICHE As Integer
        Condensa
        Inerzia_Termica
        Strutture
        Partizioni_Interne
        HprimoT
        ASoleEst
        Trasmissione_Solare
        Ep
        Eta
        Ep_GL
        Dlgs28
        Efficienza_Pdc
        Caldaia
        DGP162
        Milano
        Cip
        Disassemblabilita
        Materia_Riciclata
        Categoria_Riciclata
        Fld
        Rai
        Muffa
        Congruità
        EmiliaRomagna
        Piemonte
        Dlgs199
        Top
        Lux
        VMC_n50
    End Enum

    ''' <summary>
    ''' Maps each table to a label, short when corta is True. For example, Strutture gives "U
    ''' strutture" in short form and "Trasmittanza strutture" in long form. IIf returns Object,
    ''' which the String return type converts. Every enum member has a case, so only a value outside
    ''' the enum reaches String.Empty.
    ''' </summary>
    Public Shared Function Tabelle_Verifiche_ToString(tabella As E_TABELLE_VERIFICHE, Optional corta As Boolean = False) As String
        On Error Resume Next
        Select Case tabella
            Case E_TABELLE_VERIFICHE.Condensa : Return IIf(corta, "Condensa", "Verifiche igrotermiche")
            Case E_TABELLE_VERIFICHE.Trasmissione_Solare : Return IIf(corta, "Ggl+sh", "Fattore di trasmissione solare")
            Case E_TABELLE_VERIFICHE.Efficienza_Pdc : Return IIf(corta, "COP/GUE", "Efficienza minima pompe di calore")
            Case E_TABELLE_VERIFICHE.Strutture : Return IIf(corta, "U strutture", "Trasmittanza strutture")
            Case E_TABELLE_VERIFICHE.Partizioni_Interne : Return IIf(corta, "U divisori", "Trasmittanza partizioni interne")
            Case E_TABELLE_VERIFICHE.HprimoT : Return IIf(corta, "H'T", "Coefficiente medio globale H'T")
            Case E_TABELLE_VERIFICHE.ASoleEst : Return IIf(corta, "Asol,est", "Area solare estiva equivalente")
            Case E_TABELLE_VERIFICHE.Eta : Return IIf(corta, "ηg,tot", "Efficienza media stagionale")
            Case E_TABELLE_VERIFICHE.Ep : Return IIf(corta, "EP", "Indice di prestazione")
            Case E_TABELLE_VERIFICHE.Ep_GL : Return IIf(corta, "EP,gl", "Indice di prestazione globale")
            Case E_TABELLE_VERIFICHE.Caldaia : Return IIf(corta, "ηgn", "Rendimenti Generatori")
            Case E_TABELLE_VERIFICHE.Inerzia_Termica : Return IIf(corta, "Inerzia", "Inerzia termica")
            Case E_TABELLE_VERIFICHE.Dlgs28 : Return IIf(corta, "Fonti rinnovabili", "Fonti rinnovabili")
            Case E_TABELLE_VERIFICHE.DGP162 : Return IIf(corta, "DGP 162", "DPG 162")
            Case E_TABELLE_VERIFICHE.Milano : Return IIf(corta, "R.E.Milano", "Regolamento edilizio Milano")
            Case E_TABELLE_VERIFICHE.Cip : Return IIf(corta, "Cip", "Capacità termica areica interna periodica (Cip)")
            Case E_TABELLE_VERIFICHE.Disassemblabilita : Return IIf(corta, "Disassemblabilità", "Disassemblabilità")
            Case E_TABELLE_VERIFICHE.Materia_Riciclata : Return IIf(corta, "Materia riciclata", "Materia riciclata")
            Case E_TABELLE_VERIFICHE.Categoria_Riciclata : Return IIf(corta, "Riciclato per componente", "Riciclato per componente")
            Case E_TABELLE_VERIFICHE.Fld : Return IIf(corta, "Fattore di luce diurno", "Fattore di luce diurno")
            Case E_TABELLE_VERIFICHE.Rai : Return IIf(corta, "Rapporto Aero-Illuminante", "Rapporto Aero-Illuminante")
            Case E_TABELLE_VERIFICHE.Muffa : Return IIf(corta, "Formazione muffa", "Formazione muffa ponti termici")
            Case E_TABELLE_VERIFICHE.Congruità : Return IIf(corta, "Tipologia di intervento", "Tipologia di intervento")
            Case E_TABELLE_VERIFICHE.EmiliaRomagna : Return IIf(corta, "Emilia Romagna", "Verifiche aggiuntive Emilia Romagna")
            Case E_TABELLE_VERIFICHE.Piemonte : Return IIf(corta, "Piemonte", "Verifiche aggiuntive Piemonte")
            Case E_TABELLE_VERIFICHE.Dlgs199 : Return IIf(corta, "Dlgs 199/2021 – RED II", "Dlgs 199/2021 rinnovabili")
            Case E_TABELLE_VERIFICHE.Top : Return IIf(corta, "Temperatura operante", "Temperatura operante estiva")
            Case E_TABELLE_VERIFICHE.Lux : Return IIf(corta, "Lux", "Illuminamento da luce naturale")
            Case E_TABELLE_VERIFICHE.VMC_n50 : Return IIf(corta, "VMC", "Corretto funzionamento della VMC")
        End Select

        Return String.Empty
    End Function
#End Region


#Region "NomeUI"

    ''' <summary>
    ''' Name of the current certification, delegating to the GUID overload with GUID_Certificazione.
    ''' </summary>
    Protected ReadOnly Property NomeUI() As String
        Get
            Return Me.NomeUI(Me.GUID_Certificazione)
        End Get
    End Property
    Protected ReadOnly Property NomeUI(ByVal guid As String) As String
        Get
            ' Unlike Item, this reads Edificio without a Nothing check and uses a literal label
            ' for the whole building. For any other GUID it delegates the name to
            ' nome_Impianto_RISCALDAMENTO_2013.
            If guid = Me.Edificio.GUID Then Return "Intero edificio" Else Return nome_Impianto_RISCALDAMENTO_2013(Me.Edificio, guid)
        End Get
    End Property
#End Region

#Region "Status"
    ''' <summary>
    ''' Opens a modeless progress window titled with the calculation label followed by the current
    ''' certification name. Cancel is disabled, so the run cannot be stopped from the window.
    ''' </summary>
    Private Sub InitFormStatus()
        On Error Resume Next
        Me.frmStatus = New frmStatus
        Me.frmStatus.Text = My.Resources.Calcolo_verifiche_di_legge & nome_Impianto_RISCALDAMENTO_2013(Me.Edificio, Me.GUID_Certificazione)
        Me.frmStatus.StatoVisibile = True
        Me.frmStatus.AnnullaAbilitato = False
        Me.frmStatus.Show()
    End Sub
    ''' <summary>
    ''' Returns at once when no window is open, so ScriviVerificheDiLegge can call it whether or not
    ''' InitFormStatus ran.
    ''' </summary>
    Private Sub ChiudiFormStatus()
        On Error Resume Next
        If Me.frmStatus Is Nothing Then Exit Sub
        Me.frmStatus.Close()
        Me.frmStatus = Nothing
    End Sub
    ''' <summary>
    ''' Advances whichever progress displays exist by one step; the window and the external bar can
    ''' both be updated. The text replaces the status only when non-empty, so AvanzaStatus() with no
    ''' argument just steps.
    ''' </summary>
    Protected Sub AvanzaStatus(Optional ByVal text As String = "")
        On Error Resume Next
        If Not Me.frmStatus Is Nothing Then
            If Not String.IsNullOrEmpty(text) Then Me.frmStatus.Stato = text
            Me.frmStatus.Avanza(1)
        End If
        If Not Me.Progress Is Nothing Then Me.Progress.PerformStep()
        If Not Me.Stato Is Nothing AndAlso Not String.IsNullOrEmpty(text) Then Me.Stato.Text = text
    End Sub
    ''' <summary>
    ''' Sets the step count to max and rewinds to zero on both the window and the external bar. The
    ''' status label text is left unchanged.
    ''' </summary>
    Protected Sub ResetStatus(ByVal max As Integer)
        On Error Resume Next
        If Not Me.frmStatus Is Nothing Then
            Me.frmStatus.Maximum = max
            Me.frmStatus.Value = 0
        End If
        If Not Me.Progress Is Nothing Then
            Me.Progress.Maximum = max
            Me.Progress.Value = 0
        End If
    End Sub
#End Region


#Region "Verifiche negative"
    ''' <summary>
    ''' Builds a new list of the error texts on every read, so changes to the returned list do not
    ''' touch errori_verifiche. With no errors it returns an empty list rather than Nothing.
    ''' </summary>
    Public ReadOnly Property verifiche_negative As List(Of String)
        Get
            If Me.errori_verifiche Is Nothing OrElse Me.errori_verifiche.Count = 0 Then Return New List(Of String)
            Return Me.errori_verifiche.Select(Function(e) e.Text).ToList
        End Get
    End Property
    ''' <summary>
    ''' Wraps the text in a clErrore and forwards it to the clErrore overload.
    ''' </summary>
    Protected Sub AggiungiElementoNonVerificato(ByVal elemento As String)
        On Error Resume Next
        Me.AggiungiElementoNonVerificato(New clErrore(elemento))
    End Sub
    ''' <summary>
    ''' Same as the text overload, but also carries the error type, link and tag into the clErrore.
    ''' </summary>
    Protected Sub AggiungiElementoNonVerificato(elemento As String, tipo As frmErrori.E_ERRORE, link As String, tag As String)
        On Error Resume Next
        Me.AggiungiElementoNonVerificato(New clErrore(elemento, tipo, link, tag))
    End Sub
    ''' <summary>
    ''' Creates the list on first use, then adds the error only when Contains, given the error's
    ''' ToString text, reports no match.
    ''' </summary>
    Protected Sub AggiungiElementoNonVerificato(ByVal elemento As clErrore)
        On Error Resume Next
        If Me.errori_verifiche Is Nothing Then Me.errori_verifiche = New List(Of clErrore)
        If Not Me.errori_verifiche.Contains(elemento.ToString) Then
            Me.errori_verifiche.Add(elemento)
        End If
    End Sub
    ''' <summary>
    ''' Removes the last n errors added, newest first. For example, with 5 errors and n = 2, three
    ''' remain; with 2 errors and n of 2 or more, the list is simply cleared. An n below 1, or no
    ''' list, does nothing.
    ''' </summary>
    Protected Sub RimuoviElementoNonVerificato(Optional ByVal nrElementiDaRimuovere As Integer = 1)
        On Error Resume Next
        If Me.errori_verifiche Is Nothing Then Exit Sub
        If nrElementiDaRimuovere < 1 Then Exit Sub

        If Me.errori_verifiche.Count > nrElementiDaRimuovere Then
            For i = 1 To nrElementiDaRimuovere
                Me.errori_verifiche.RemoveAt(Me.errori_verifiche.Count - 1)
            Next
        Else
            Me.errori_verifiche.Clear()
        End If
    End Sub
    ''' <summary>
    ''' Writes the failed-item table only when at least one item was collected. It reads
    ''' verifiche_negative twice, which builds the text list each time.
    ''' </summary>
    Protected Sub ScriviVerificheNegative()
        On Error Resume Next
        If Me.verifiche_negative.Count > 0 Then Me.Grid_Verifica.Tabella_Verifiche_Negative(0, Me.verifiche_negative, True)
    End Sub
#End Region

#Region "Verifiche di legge"

    ''' <summary>
    ''' Entry point that runs the calculation first and the writing second; both see the GUID stored
    ''' here. Passing progressBar suppresses the status window, and the label is written only when a
    ''' non-empty status text arrives.
    ''' </summary>
    Public Sub ScriviVerificheDiLegge(_GUID_Certificazione As String, Optional _GUID_Scenario As String = "", Optional progressBar As DevComponents.DotNetBar.Controls.ProgressBarX = Nothing, Optional lblStato As Windows.Forms.Label = Nothing)
        On Error Resume Next

        Me.GUID_Certificazione = _GUID_Certificazione


        Me.Progress = progressBar
        Me.Stato = lblStato
        ' CalcolaVerifiche runs before the next call empties the error list, so anything it adds
        ' to errori_verifiche is discarded.
        Me.CalcolaVerifiche(_GUID_Certificazione, _GUID_Scenario)
        ScriviVerificheDiLegge()
    End Sub

    ''' <summary>
    ''' Writes all tables for results that are already calculated. With mostraProgress False, no
    ''' window is shown even when there is no external bar.
    ''' </summary>
    Protected Sub ScriviVerificheDiLegge(Optional mostraProgress As Boolean = True)
        On Error Resume Next

        ' Each run starts from an empty list, so failures from a previous certification do not
        ' carry over.
        If Me.errori_verifiche Is Nothing Then
            Me.errori_verifiche = New List(Of clErrore)
        Else
            Me.errori_verifiche.Clear()
        End If

        If Me.Progress Is Nothing AndAlso mostraProgress Then InitFormStatus()

        Me.ScriviVerifiche()

        ChiudiFormStatus()

    End Sub

    ''' <summary>
    ''' Subclass hook that receives the same GUID already stored in GUID_Certificazione, plus an
    ''' optional scenario.
    ''' </summary>
    Protected MustOverride Sub CalcolaVerifiche(_GUID_Certificazione As String, Optional _GUID_Scenario As String = "")
    ''' <summary>
    ''' Subclass hook called with errori_verifiche freshly emptied and, when no external bar was
    ''' given, between opening and closing the status window.
    ''' </summary>
    Protected MustOverride Sub ScriviVerifiche()

    ''' <summary>
    ''' Writes one table: an optional title block, a header, one row per element, then the closing.
    ''' An element enters errori_verifiche only when it is failed or unverified and its Limite is
    ''' above zero; for example, Limite 0 with VerificaOK False is shown but not listed. A Nothing
    ''' or empty list writes nothing, not even the title.
    ''' </summary>
    Protected Sub ScriviTabella_Verifica(verifiche As List(Of clElementoVerificato), Optional titolo As String = "", Optional commento As String = "", Optional intestazione As String = "")
        On Error Resume Next

        If verifiche Is Nothing OrElse verifiche.Count = 0 Then Exit Sub

        If Not String.IsNullOrEmpty(titolo) Then
            Me.Grid_Verifica.Tabella_Titolo(titolo, commento, False)
        End If

        Me.Grid_Verifica.Tabella_Intestazione_Verifica(intestazione, False)

        For Each elemento In verifiche
            ' IndexOf returns the first equal element, so the row written is elemento unless an
            ' earlier element compares equal to it.
            Me.ScriviRiga_Verifica(verifiche(verifiche.IndexOf(elemento)), False)
            If (elemento.VerificaOK = False OrElse elemento.Verificato = False) AndAlso elemento.Limite > 0 Then Me.AggiungiElementoNonVerificato(elemento.Nome)
        Next

        Me.Grid_Verifica.Tabella_Chiusura_Verifica()
    End Sub
    ''' <summary>
    ''' Like ScriviTabella_Verifica, but on the recycled-material grid. Its header takes the
    ''' riciclata flag, and its rows also carry ValorePrima and a number taken from each Tag. It
    ''' uses the same Limite &gt; 0 failure rule.
    ''' </summary>
    Protected Sub ScriviTabella_VerificaRiciclato(verifiche As List(Of clElementoVerificatoValorePrima), titolo As String, Optional commento As String = "", Optional riciclata As Boolean = False)
        On Error Resume Next

        If verifiche Is Nothing OrElse verifiche.Count = 0 Then Exit Sub

        With DirectCast(Me.Grid_Verifica, clGriglia_VerificheRiciclato)
            If Not String.IsNullOrEmpty(titolo) Then
                .Tabella_Titolo(titolo, commento, False)
            End If

            .Tabella_Intestazione_Verifica(riciclata)

            For Each elemento In verifiche
                Me.ScriviRiga_VerificaRiciclato(verifiche(verifiche.IndexOf(elemento)))
                If (elemento.VerificaOK = False OrElse elemento.Verificato = False) AndAlso elemento.Limite > 0 Then Me.AggiungiElementoNonVerificato(elemento.Nome)
            Next

            .Tabella_Chiusura_Verifica()
        End With
    End Sub
    ''' <summary>
    ''' Variant for elements with a previous value. The header and rows are written with True as the
    ''' second argument, the only table writer here that does so. The failure rule is the same
    ''' Limite &gt; 0 rule.
    ''' </summary>
    Protected Sub ScriviTabella_Verifica(verifiche As List(Of clElementoVerificatoValorePrima), titolo As String, Optional commento As String = "", Optional intestazione As String = "")
        On Error Resume Next

        If verifiche Is Nothing OrElse verifiche.Count = 0 Then Exit Sub

        If Not String.IsNullOrEmpty(titolo) Then
            Me.Grid_Verifica.Tabella_Titolo(titolo, commento, False)
        End If

        Me.Grid_Verifica.Tabella_Intestazione_Verifica(intestazione, True)

        For Each elemento In verifiche
            Me.ScriviRiga_Verifica(verifiche(verifiche.IndexOf(elemento)))
            If (elemento.VerificaOK = False OrElse elemento.Verificato = False) AndAlso elemento.Limite > 0 Then Me.AggiungiElementoNonVerificato(elemento.Nome)
        Next

        Me.Grid_Verifica.Tabella_Chiusura_Verifica()
    End Sub
    ''' <summary>
    ''' Each element writes its main row and, when Descrizione2 is non-empty, a second row from the
    ''' *2 fields. Only the main verification decides whether the element is listed as failed.
    ''' </summary>
    Protected Sub ScriviTabella_Verifica(verifiche As List(Of clElementoVerificatoDoppio), titolo As String, Optional commento As String = "", Optional intestazione As String = "")
        On Error Resume Next

        If verifiche Is Nothing OrElse verifiche.Count = 0 Then Exit Sub

        If Not String.IsNullOrEmpty(titolo) Then
            Me.Grid_Verifica.Tabella_Titolo(titolo, commento, False)
        End If

        Me.Grid_Verifica.Tabella_Intestazione_Verifica(intestazione, False)

        For Each elemento In verifiche
            Me.ScriviRiga_Verifica(verifiche(verifiche.IndexOf(elemento)), False)
            If Not String.IsNullOrEmpty(elemento.Descrizione2) Then Me.ScriviRiga_Verifica2(verifiche(verifiche.IndexOf(elemento)))
            If (elemento.VerificaOK = False OrElse elemento.Verificato = False) AndAlso elemento.Limite > 0 Then Me.AggiungiElementoNonVerificato(elemento.Nome)
        Next

        Me.Grid_Verifica.Tabella_Chiusura_Verifica()
    End Sub
    ''' <summary>
    ''' Checklist-style table: a title written with True as third argument, two column captions, and
    ''' rows holding a description and two values. No element is ever added to errori_verifiche
    ''' here.
    ''' </summary>
    Protected Sub ScriviTabella_Verifica(verifiche As List(Of clElementoVerificatoCheckList), titolo As String, Optional commento As String = "", Optional col1 As String = "", Optional col2 As String = "")
        On Error Resume Next

        If verifiche Is Nothing OrElse verifiche.Count = 0 Then Exit Sub

        If Not String.IsNullOrEmpty(titolo) Then
            Me.Grid_Verifica.Tabella_Titolo(titolo, commento, True)
        End If

        Me.Grid_Verifica.Tabella_Intestazione_CheckList(col1, col2)

        For Each elemento In verifiche
            Me.ScriviRiga_Verifica(verifiche(verifiche.IndexOf(elemento)))
        Next

        Me.Grid_Verifica.Tabella_Chiusura_CheckList(False)
    End Sub

    ''' <summary>
    ''' Writes the whole list as a single row on the Top grid. Failures are not added to
    ''' errori_verifiche here.
    ''' </summary>
    Protected Sub ScriviTabella_VerificaTop(verifiche As List(Of clElementoVerificatoValorePrima), titolo As String, Optional commento As String = "")
        On Error Resume Next

        If verifiche Is Nothing OrElse verifiche.Count = 0 Then Exit Sub

        With DirectCast(Me.Grid_Verifica, clGriglia_VerificheTop)

            If Not String.IsNullOrEmpty(titolo) Then
                .Tabella_Titolo(titolo, commento, False)
            End If

            .Tabella_Intestazione_Verifica(False)

            Me.ScriviRiga_VerificaTop(verifiche)

            .Tabella_Chiusura_Verifica()
        End With

    End Sub
    ''' <summary>
    ''' The title goes to the header row rather than a title block, and with an empty title no
    ''' header is written at all. The whole list then becomes one row, and no failures are
    ''' collected.
    ''' </summary>
    Protected Sub ScriviTabella_VerificaSolare(verifiche As List(Of clElementoVerificatoValorePrima), titolo As String)
        On Error Resume Next

        If verifiche Is Nothing OrElse verifiche.Count = 0 Then Exit Sub

        If Not String.IsNullOrEmpty(titolo) Then
            Me.Grid_Verifica.Tabella_Intestazione_Verifica(titolo, False)
        End If


        Me.ScriviRiga_VerificaSolare(verifiche)

        Me.Grid_Verifica.Tabella_Chiusura_Verifica()

    End Sub


    ''' <summary>
    ''' Copies the six display fields into a grid row. soloVerifica is passed through as the third
    ''' argument; ScriviVerifica_MuffaPonti sets it for FEM bridges with no limit.
    ''' </summary>
    Protected Sub ScriviRiga_Verifica(elemento As clElementoVerificato, Optional soloVerifica As Boolean = False)
        On Error Resume Next
        Dim rigaVerifica As New clGriglia_Verifiche.E_RIGA_VERIFICA
        rigaVerifica.Descrizione = elemento.Descrizione
        rigaVerifica.Um = elemento.Um
        rigaVerifica.Valore = elemento.Valore
        rigaVerifica.Limite = elemento.Limite
        rigaVerifica.Verificato = elemento.Verificato
        rigaVerifica.VerificaOK = elemento.VerificaOK
        Me.Grid_Verifica.Tabella_Riga_Verifica(rigaVerifica, False, soloVerifica)
    End Sub
    ''' <summary>
    ''' The row text is Nome rather than Descrizione. The extra grid argument is Val of the second
    ''' '|' field of Tag, so Tag "A|3" gives 3 and a non-numeric field gives 0. A Tag without '|'
    ''' makes the index fail, so the row call is skipped.
    ''' </summary>
    Protected Sub ScriviRiga_VerificaRiciclato(elemento As clElementoVerificatoValorePrima)
        On Error Resume Next
        Dim rigaVerifica As New clGriglia_Verifiche.E_RIGA_VERIFICA
        rigaVerifica.Descrizione = elemento.Nome
        rigaVerifica.Um = elemento.Um
        rigaVerifica.Valore = elemento.Valore
        rigaVerifica.ValorePrima = elemento.ValorePrima
        rigaVerifica.Limite = elemento.Limite
        rigaVerifica.Verificato = elemento.Verificato
        rigaVerifica.VerificaOK = elemento.VerificaOK
        DirectCast(Me.Grid_Verifica, clGriglia_VerificheRiciclato).Tabella_Riga_Verifica(rigaVerifica, Val(elemento.Tag.Split("|"c)(1)))
    End Sub
    ''' <summary>
    ''' Same as the base row plus ValorePrima, written with True as the second argument.
    ''' </summary>
    Protected Sub ScriviRiga_Verifica(elemento As clElementoVerificatoValorePrima)
        On Error Resume Next
        Dim rigaVerifica As New clGriglia_Verifiche.E_RIGA_VERIFICA
        rigaVerifica.Descrizione = elemento.Descrizione
        rigaVerifica.Um = elemento.Um
        rigaVerifica.Valore = elemento.Valore
        rigaVerifica.ValorePrima = elemento.ValorePrima
        rigaVerifica.Limite = elemento.Limite
        rigaVerifica.Verificato = elemento.Verificato
        rigaVerifica.VerificaOK = elemento.VerificaOK
        Me.Grid_Verifica.Tabella_Riga_Verifica(rigaVerifica, True, False)
    End Sub
    ''' <summary>
    ''' Second row of a double element, built only from the *2 fields; ValorePrima is not set.
    ''' </summary>
    Protected Sub ScriviRiga_Verifica2(elemento As clElementoVerificatoDoppio)
        On Error Resume Next
        Dim rigaVerifica As New clGriglia_Verifiche.E_RIGA_VERIFICA
        rigaVerifica.Descrizione = elemento.Descrizione2
        rigaVerifica.Um = elemento.Um2
        rigaVerifica.Valore = elemento.Valore2
        rigaVerifica.Limite = elemento.Limite2
        rigaVerifica.Verificato = elemento.Verificato2
        rigaVerifica.VerificaOK = elemento.VerificaOK2
        Me.Grid_Verifica.Tabella_Riga_Verifica(rigaVerifica, False, False)
    End Sub
    ''' <summary>
    ''' One row with both limits and both verified flags, but a single value and a single
    ''' VerificaOK, written through the grid's double-row overload.
    ''' </summary>
    Protected Sub ScriviRiga_VerificaDoppia(elemento As clElementoVerificatoDoppio)
        On Error Resume Next
        Dim rigaVerifica As New clGriglia_Verifiche.E_RIGA_DOPPIA_VERIFICA
        rigaVerifica.Descrizione = elemento.Descrizione
        rigaVerifica.Um = elemento.Um
        rigaVerifica.Valore = elemento.Valore
        rigaVerifica.Limite = elemento.Limite
        rigaVerifica.Limite2 = elemento.Limite2
        rigaVerifica.Verificato = elemento.Verificato
        rigaVerifica.Verificato2 = elemento.Verificato2
        rigaVerifica.VerificaOK = elemento.VerificaOK
        Me.Grid_Verifica.Tabella_Riga_Verifica(rigaVerifica, False)
    End Sub
    ''' <summary>
    ''' Checklist row holding the description and the two values, with no pass or fail flags.
    ''' </summary>
    Protected Sub ScriviRiga_Verifica(elemento As clElementoVerificatoCheckList)
        On Error Resume Next
        Me.Grid_Verifica.Tabella_Riga_CheckList(elemento.Descrizione, elemento.Valore1, elemento.Valore2)
    End Sub

    ''' <summary>
    ''' Flattens the list into parallel arrays, one entry per element in list order: Top from
    ''' ValorePrima, Delta from Valore, and a per-element flag that requires both Verificato and
    ''' VerificaOK. The overall flag is True only when every element passes, so flags True, False,
    ''' True give False.
    ''' </summary>
    Protected Sub ScriviRiga_VerificaTop(elemento As List(Of clElementoVerificatoValorePrima))
        On Error Resume Next
        Dim rigaVerifica As New clGriglia_VerificheTop.E_RIGA_VERIFICA_TOP
        rigaVerifica.Top = elemento.Select(Function(x) x.ValorePrima).ToArray
        rigaVerifica.Delta = elemento.Select(Function(x) x.Valore).ToArray
        rigaVerifica.Verificato = elemento.Select(Function(x) x.Verificato AndAlso x.VerificaOK).ToArray
        rigaVerifica.VerificaOK = elemento.TrueForAll(Function(x) x.Verificato AndAlso x.VerificaOK)
        DirectCast(Me.Grid_Verifica, clGriglia_VerificheTop).Tabella_Riga_Verifica(rigaVerifica)
    End Sub
    ''' <summary>
    ''' The description comes from the first element only. Elements are split by Tag prefix into the
    ''' Giugno arrays ("6|21|") and the Dicembre arrays ("12|21|"), keeping list order. Elements
    ''' with any other Tag feed only the overall flag, which again needs every element verified and
    ''' OK.
    ''' </summary>
    Protected Sub ScriviRiga_VerificaSolare(elemento As List(Of clElementoVerificatoValorePrima))
        On Error Resume Next
        Dim rigaVerifica As New clGriglia_VerificheSolare.E_RIGA_VERIFICA_SOLARE
        rigaVerifica.Descrizione = elemento(0).Descrizione

        Dim elementiGiugno = elemento.Where(Function(x) x.Tag.StartsWith("6|21|"))
        rigaVerifica.ggl_sh_Giugno = elementiGiugno.Select(Function(x) x.Valore).ToArray
        rigaVerifica.Verificato_Giugno = elementiGiugno.Select(Function(x) x.Verificato).ToArray

        Dim elementiDicembre = elemento.Where(Function(x) x.Tag.StartsWith("12|21|"))
        rigaVerifica.ggl_sh_Dicembre = elementiDicembre.Select(Function(x) x.Valore).ToArray
        rigaVerifica.Verificato_Dicembre = elementiDicembre.Select(Function(x) x.Verificato).ToArray

        rigaVerifica.VerificaOK = elemento.TrueForAll(Function(x) x.Verificato AndAlso x.VerificaOK)
        DirectCast(Me.Grid_Verifica, clGriglia_VerificheSolare).Tabella_Riga_Verifica(rigaVerifica)
    End Sub

#Region "CONDENSA"
    ''' <summary>
    ''' Common path for checks that write one clVerifica list. Nothing at all is written unless the
    ''' check was requested.
    ''' </summary>
    Private Sub ScriviVerifica(verifica As clVerifica, titolo As String, Optional commento As String = "", Optional intestazione As String = "")
        On Error Resume Next
        If verifica.VerificaRichiesta Then
            Me.ScriviTabella_Verifica(verifica.ElementiVerificati, titolo, commento, intestazione)
        End If
    End Sub
    Protected Sub ScriviVerifica_CondensaSuperficiale(verifica As clVerifica)
        On Error Resume Next
        Me.ScriviVerifica(verifica, My.Resources.CONDENSA_SUPERFICIALE)
    End Sub
    ''' <summary>
    ''' After the table, a fixed comment is added when the check as a whole is not verified.
    ''' </summary>
    Protected Sub ScriviVerifica_CondensaInterstiziale(verifica As clVerifica)
        On Error Resume Next
        If verifica.VerificaRichiesta Then
            Me.ScriviTabella_Verifica(verifica.ElementiVerificati, My.Resources.CONDENSA_INTERSTIZIALE)
            If Not verifica.Verificata Then
                Me.Grid_Verifica.Tabella_Commento(My.Resources._La_condensa_interstiziale_for)
            End If
        End If
    End Sub
#End Region

#Region "TRASMITTANZA"
    ''' <summary>
    ''' Mean transmittance per structure type, written with a fixed title, a fixed comment and a
    ''' fixed header caption.
    ''' </summary>
    Protected Sub ScriviVerifica_TrasmittanzaPerTipologia(verifica As clVerifica)
        On Error Resume Next
        Me.ScriviVerifica(verifica, "TRASMITTANZA STRUTTURE: VERIFICA TRASMITTANZA MEDIA PER TIPOLOGIA di STRUTTURA", "Il valore di U’ comprensivo dei ponti termici è calcolato per tipologia di struttura.", "Tipologia di struttura")
    End Sub
    Protected Sub ScriviVerifica_TrasmittanzaPartizioni(verifica As clVerificaValorePrima)
        On Error Resume Next
        If verifica.VerificaRichiesta Then
            Me.ScriviTabella_Verifica(verifica.ElementiVerificati, My.Resources.TRASMITTANZA_PARTIZIONI_INTERN, , "Partizioni interne")
        End If
    End Sub
    ''' <summary>
    ''' Writes one title block, then one sub-table per structure group chosen by the numeric Tag, in
    ''' this order: vertical (0), floor (3), roof (2), ground (-1), windows (4), technical closures
    ''' (1). Sub-tables pass an empty title, so no extra title block appears, and an empty group is
    ''' skipped entirely. Elements whose Tag is any other number are not written.
    ''' </summary>
    Protected Sub ScriviVerifica_TrasmittanzaMilano(verifica As clVerificaValorePrima)
        On Error Resume Next
        If verifica.VerificaRichiesta Then
            If verifica.ElementiVerificati Is Nothing OrElse verifica.ElementiVerificati.Count = 0 Then Exit Sub
            Me.Grid_Verifica.Tabella_Titolo("TRASMITTANZA STRUTTURE: VERIFICA TRASMITTANZA MEDIA PESATA DELL'ELEMENTO", "Il valore di U’ è riferito alla media della trasmittanza dell’elemento presente nelle dispersioni dell’edificio comprensivo dei ponti termici scelti.", False)
            Me.ScriviTabella_Verifica(verifica.ElementiVerificati.Where(Function(x) CInt(x.Tag) = 0).ToList, "", , "Strutture verticali opache")
            Me.ScriviTabella_Verifica(verifica.ElementiVerificati.Where(Function(x) CInt(x.Tag) = 3).ToList, "", , "Strutture orizzontali opache di pavimento")
            Me.ScriviTabella_Verifica(verifica.ElementiVerificati.Where(Function(x) CInt(x.Tag) = 2).ToList, "", , "Strutture orizzontali opache di copertura")
            Me.ScriviTabella_Verifica(verifica.ElementiVerificati.Where(Function(x) CInt(x.Tag) = -1).ToList, "", , "Strutture verso terreno")
            Me.ScriviTabella_Verifica(verifica.ElementiVerificati.Where(Function(x) CInt(x.Tag) = 4).ToList, "", , "Serramenti")
            Me.ScriviTabella_Verifica(verifica.ElementiVerificati.Where(Function(x) CInt(x.Tag) = 1).ToList, "", , "Chiusure tecniche")
        End If
    End Sub
#End Region

#Region "CIP"
    ''' <summary>
    ''' Same grouping as the Milan table, but only for vertical walls (0), floors (3) and roofs (2);
    ''' elements with other Tags are not written.
    ''' </summary>
    Protected Sub ScriviVerifica_Cip(verifica As clVerifica)
        On Error Resume Next
        If verifica.VerificaRichiesta Then
            If verifica.ElementiVerificati Is Nothing OrElse verifica.ElementiVerificati.Count = 0 Then Exit Sub
            Me.Grid_Verifica.Tabella_Titolo("CIP STRUTTURE: VERIFICA CAPACITÀ TERMICA AREICA INTERNA PERIODICA", "Il requisito relativo alla capacità termica areica interna periodica può essere valutato in alternativa alla temperatura operante estiva.", False)
            Me.ScriviTabella_Verifica(verifica.ElementiVerificati.Where(Function(x) CInt(x.Tag) = 0).ToList, "", , "Strutture verticali opache")
            Me.ScriviTabella_Verifica(verifica.ElementiVerificati.Where(Function(x) CInt(x.Tag) = 3).ToList, "", , "Strutture orizzontali opache di pavimento")
            Me.ScriviTabella_Verifica(verifica.ElementiVerificati.Where(Function(x) CInt(x.Tag) = 2).ToList, "", , "Strutture orizzontali opache di copertura")
        End If
    End Sub
#End Region


#Region "H' T"
    ''' <summary>
    ''' When the H'T evaluation check on FolderTemp fails, a resource comment is attached to the
    ''' table title; the table is still written.
    ''' </summary>
    Protected Sub ScriviVerifica_HprimoT(verifica As clVerifica)
        On Error Resume Next
        If verifica.VerificaRichiesta Then
            Dim commento As String = ""
            If Not md_VerificheDiLegge.ControllaValutazioneHPrimoT(Me.FolderTemp) Then
                commento = My.Resources.Per_eseguire_il_calcolo_del_fa
            End If
            Me.ScriviVerifica(verifica, My.Resources.COEFFICIENTE_MEDIO_GLOBALE_DI_, commento)
        End If
    End Sub
#End Region

#Region "Asol,est / AS,utile"
    Protected Sub ScriviVerifica_ASolEst_ASupUtile(verifica As clVerifica)
        On Error Resume Next
        Me.ScriviVerifica(verifica, My.Resources.AREA_SOLARE_EQUIVALENTE_ESTIVA)
    End Sub

#End Region


#Region "Finestre ggl,sh"
    Protected Sub ScriviVerifica_Finestre_ggl_sh(verifica As clVerifica)
        On Error Resume Next
        Me.ScriviVerifica(verifica, My.Resources.FATTORE_DI_TRASMISSIONE_SOLARE)
    End Sub
#End Region


#Region "Indici di prestazione"
    ''' <summary>
    ''' Writes a single-element table. A Tag of 0 or 2 each picks its own resource title, and any
    ''' other Tag gives the global index title. With Limite 0 or less the MessaggioCalcoloCompleto
    ''' comment is attached, and under ScriviTabella_Verifica's Limite &gt; 0 rule the element is
    ''' never listed as failed. For example, Tag "2", Limite 0 and VerificaOK False shows the row
    ''' with the message and adds no error.
    ''' </summary>
    Protected Sub ScriviVerifica_Ep(verifica As clElementoVerificato)
        On Error Resume Next
        Dim titolo As String = ""
        Select Case CInt(verifica.Tag)
            Case 0 : titolo = My.Resources.INDICE_DI_PRESTAZIONE_TERMICA_
            Case 2 : titolo = My.Resources.INDICE_DI_PRESTAZIONE_TERMICA_0
            Case Else : titolo = My.Resources.INDICE_DI_PRESTAZIONE_GLOBALE_
        End Select

        Dim sMessaggio As String = String.Empty
        If verifica.Limite <= 0 Then sMessaggio = MessaggioCalcoloCompleto


        Me.ScriviTabella_Verifica(New clElementoVerificato() {verifica}.ToList, titolo, sMessaggio)

    End Sub


#End Region

#Region "RENDIMENTI"
    ''' <summary>
    ''' Heat-pump efficiency: only elements tagged 0 are written here, while those tagged 2 go to
    ''' ScriviVerifica_EER_PompeCaloreC, so one clVerifica can feed both tables.
    ''' </summary>
    Protected Sub ScriviVerifica_COP_GUE_PompeCaloreH(verifica As clVerifica)
        On Error Resume Next
        If verifica.VerificaRichiesta Then
            Me.ScriviTabella_Verifica(verifica.ElementiVerificati.Where(Function(x) CInt(x.Tag) = 0).ToList, My.Resources.EFFICIENZA_MINIMA_POMPA_DI_CAL)
        End If
    End Sub
    Protected Sub ScriviVerifica_EER_PompeCaloreC(verifica As clVerifica)
        On Error Resume Next
        If verifica.VerificaRichiesta Then
            Me.ScriviTabella_Verifica(verifica.ElementiVerificati.Where(Function(x) CInt(x.Tag) = 2).ToList, My.Resources.EFFICIENZA_MINIMA_POMPA_DI_CAL0)
        End If
    End Sub
    ''' <summary>
    ''' The boiler efficiency tables split the same list by string Tag: "100" or "S" here, "30" in
    ''' the next method. Elements with other tags appear in neither table.
    ''' </summary>
    Protected Sub ScriviVerifica_RendimentoCaldaia100(verifica As clVerifica)
        On Error Resume Next
        If verifica.VerificaRichiesta Then
            Me.ScriviTabella_Verifica(verifica.ElementiVerificati.Where(Function(x) x.Tag = "100" OrElse x.Tag = "S").ToList, My.Resources.EFFICIENZA_DEL_GENERATORE_DI_C1)
        End If
    End Sub
    Protected Sub ScriviVerifica_RendimentoCaldaia30(verifica As clVerifica)
        On Error Resume Next
        If verifica.VerificaRichiesta Then
            Me.ScriviTabella_Verifica(verifica.ElementiVerificati.Where(Function(x) x.Tag = "30").ToList, My.Resources.EFFICIENZA_DEL_GENERATORE_DI_C0)
        End If
    End Sub
#End Region


#Region "MUFFA"
    ''' <summary>
    ''' Mould check on thermal bridges. With no elements, a placeholder row shown as not verified is
    ''' written and its text is added as a failure; Nothing and an empty list get different texts.
    ''' Otherwise the second '|' field of each element's Tag, converted to Boolean, sends the
    ''' element to the FEM sub-table or to the simplified one.
    ''' </summary>
    Protected Sub ScriviVerifica_MuffaPonti(verifica As clVerifica)
        On Error Resume Next
        If verifica.VerificaRichiesta Then

            If verifica.ElementiVerificati Is Nothing OrElse verifica.ElementiVerificati.Count = 0 Then

                Me.Grid_Verifica.Tabella_Titolo("VERIFICA MUFFA", "", False)
                Me.Grid_Verifica.Tabella_Intestazione_Verifica("", False)

                Dim rigaVerifica As New clGriglia_Verifiche.E_RIGA_VERIFICA
                If verifica.ElementiVerificati Is Nothing Then
                    rigaVerifica.Descrizione = "Non sono presenti ponti termici"
                Else
                    rigaVerifica.Descrizione = "Non sono presenti ponti termici associati alle strutture opache oggetto di intervento"
                End If
                rigaVerifica.Um = "-"
                rigaVerifica.Verificato = False
                rigaVerifica.VerificaOK = True
                Me.Grid_Verifica.Tabella_Riga_Verifica(rigaVerifica, False, True)
                Me.AggiungiElementoNonVerificato(rigaVerifica.Descrizione)

            Else


                Dim modelloFEM As Boolean = False
                Dim senzaDettaglioFEM As Boolean = False
                Dim modelloSemplificato As Boolean = False
                For Each elemento In verifica.ElementiVerificati
                    ' Sets the three flags in one pass, and the loop stops early once all three
                    ' are True. A FEM element with Limite 0 or less marks missing FEM details,
                    ' which adds the re-save comment to the title. For example, Tags "p|True" with
                    ' Limite 0 and "q|False" set all three flags, so both sub-tables and the
                    ' comment appear.
                    If elemento.Tag.Split("|"c)(1) = True Then
                        modelloFEM = True
                        If elemento.Limite <= 0 Then
                            senzaDettaglioFEM = True
                        End If
                    Else
                        modelloSemplificato = True
                    End If

                    If modelloFEM AndAlso senzaDettaglioFEM AndAlso modelloSemplificato Then Exit For
                Next


                Dim commento As String = ""
                If senzaDettaglioFEM Then commento = "Per visualizzare nel riepilogo anche i dettagli della verifica risalva il singolo ponte FEM nel menu Strutture e riesegui le verifiche."
                Me.Grid_Verifica.Tabella_Titolo("VERIFICA MUFFA", commento, False)

                ' FEM rows with no limit are written with soloVerifica True. Unlike
                ' ScriviTabella_Verifica, failures here are listed whatever the Limite.
                If modelloFEM Then
                    Me.Grid_Verifica.Tabella_Intestazione_Verifica(My.Resources.Ponti_termici0 & " FEM", False)
                    For Each elemento In verifica.ElementiVerificati
                        If elemento.Tag.Split("|"c)(1) = True Then
                            Me.ScriviRiga_Verifica(verifica.ElementiVerificati(verifica.ElementiVerificati.IndexOf(elemento)), elemento.Limite <= 0)
                            If elemento.VerificaOK = False OrElse elemento.Verificato = False Then Me.AggiungiElementoNonVerificato(elemento.Nome)
                        End If
                    Next
                End If

                If modelloSemplificato Then
                    Me.Grid_Verifica.Tabella_Intestazione_Verifica(My.Resources.Ponti_termici0, False)
                    For Each elemento In verifica.ElementiVerificati
                        If elemento.Tag.Split("|"c)(1) = False Then
                            Me.ScriviRiga_Verifica(verifica.ElementiVerificati(verifica.ElementiVerificati.IndexOf(elemento)))
                            If elemento.VerificaOK = False OrElse elemento.Verificato = False Then Me.AggiungiElementoNonVerificato(elemento.Nome)
                        End If
                    Next
                End If

            End If

            ' A single closing for the whole check, written after the placeholder or after both
            ' sub-tables.
            Me.Grid_Verifica.Tabella_Chiusura_Verifica()

        End If
    End Sub
#End Region

#Region "FLD e RAI"
    ''' <summary>
    ''' Daylight factor for one unit: the check's Tag holds the unit GUID, and that unit's name
    ''' heads the table. Without elements, a placeholder row explains why (Nothing means the model
    ''' has no graphical input, empty means no regularly occupied rooms) and is listed as a failure.
    ''' Otherwise all rows are written, and "Fld - " plus the unit name is listed only when the
    ''' check as a whole fails.
    ''' </summary>
    Protected Sub ScriviVerifica_Fld(verifica As clVerifica)
        On Error Resume Next
        If verifica.VerificaRichiesta Then
            Dim uiGUID = CStr(verifica.Tag)
            Dim ui = Me.Edificio.UnitàImmobiliari.Find(uiGUID).Nome

            If verifica.ElementiVerificati Is Nothing OrElse verifica.ElementiVerificati.Count = 0 Then
                Me.Grid_Verifica.Tabella_Intestazione_Verifica(ui, False)

                Dim rigaVerifica As New clGriglia_Verifiche.E_RIGA_VERIFICA
                If verifica.ElementiVerificati Is Nothing Then
                    rigaVerifica.Descrizione = "Le verifiche vengono eseguite solo per modelli realizzati con input grafico"
                Else
                    rigaVerifica.Descrizione = "Non sono presenti locali occupati regolarmente"
                End If
                rigaVerifica.Um = "-"
                rigaVerifica.Verificato = False
                rigaVerifica.VerificaOK = True
                Me.Grid_Verifica.Tabella_Riga_Verifica(rigaVerifica, False, True)
                Me.AggiungiElementoNonVerificato(rigaVerifica.Descrizione)
            Else
                Me.Grid_Verifica.Tabella_Intestazione_Verifica(ui, False)
                For Each elemento In verifica.ElementiVerificati
                    Me.ScriviRiga_Verifica(verifica.ElementiVerificati(verifica.ElementiVerificati.IndexOf(elemento)), False)
                Next
                If Not verifica.Verificata Then Me.AggiungiElementoNonVerificato("Fld - " & ui)
                Me.Grid_Verifica.Tabella_Chiusura_Verifica()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same layout as ScriviVerifica_Fld, with a second row per element when Descrizione2 is set.
    ''' Neither the placeholder nor a failed check adds anything to errori_verifiche.
    ''' </summary>
    Protected Sub ScriviVerifica_Lux(verifica As clVerificaDoppiaPercentuale)
        On Error Resume Next
        If verifica.VerificaRichiesta Then
            Dim uiGUID = CStr(verifica.Tag)
            Dim ui = Me.Edificio.UnitàImmobiliari.Find(uiGUID).Nome

            If verifica.ElementiVerificati Is Nothing OrElse verifica.ElementiVerificati.Count = 0 Then
                Me.Grid_Verifica.Tabella_Intestazione_Verifica(ui, False)

                Dim rigaVerifica As New clGriglia_Verifiche.E_RIGA_VERIFICA
                If verifica.ElementiVerificati Is Nothing Then
                    rigaVerifica.Descrizione = "Le verifiche vengono eseguite solo per modelli realizzati con input grafico"
                Else
                    rigaVerifica.Descrizione = "Non sono presenti locali occupati regolarmente"
                End If
                rigaVerifica.Um = "-"
                rigaVerifica.Verificato = False
                rigaVerifica.VerificaOK = True
                Me.Grid_Verifica.Tabella_Riga_Verifica(rigaVerifica, False, True)
            Else
                Me.Grid_Verifica.Tabella_Intestazione_Verifica(ui, False)
                For Each elemento In verifica.ElementiVerificati
                    Me.ScriviRiga_Verifica(verifica.ElementiVerificati(verifica.ElementiVerificati.IndexOf(elemento)), False)
                    If Not String.IsNullOrEmpty(elemento.Descrizione2) Then Me.ScriviRiga_Verifica2(verifica.ElementiVerificati(verifica.ElementiVerificati.IndexOf(elemento)))
                Next
                Me.Grid_Verifica.Tabella_Chiusura_Verifica()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same as ScriviVerifica_Fld, except that failures are listed as "Rai - " plus the unit name.
    ''' </summary>
    Protected Sub ScriviVerifica_Rai(verifica As clVerifica)
        On Error Resume Next
        If verifica.VerificaRichiesta Then
            Dim uiGUID = CStr(verifica.Tag)
            Dim ui = Me.Edificio.UnitàImmobiliari.Find(uiGUID).Nome

            If verifica.ElementiVerificati Is Nothing OrElse verifica.ElementiVerificati.Count = 0 Then
                Me.Grid_Verifica.Tabella_Intestazione_Verifica(ui, False)

                Dim rigaVerifica As New clGriglia_Verifiche.E_RIGA_VERIFICA
                If verifica.ElementiVerificati Is Nothing Then
                    rigaVerifica.Descrizione = "Le verifiche vengono eseguite solo per modelli realizzati con input grafico"
                Else
                    rigaVerifica.Descrizione = "Non sono presenti locali occupati regolarmente"
                End If
                rigaVerifica.Um = "-"
                rigaVerifica.Verificato = False
                rigaVerifica.VerificaOK = True
                Me.Grid_Verifica.Tabella_Riga_Verifica(rigaVerifica, False, True)
                Me.AggiungiElementoNonVerificato(rigaVerifica.Descrizione)
            Else
                Me.Grid_Verifica.Tabella_Intestazione_Verifica(ui, False)
                For Each elemento In verifica.ElementiVerificati
                    Me.ScriviRiga_Verifica(verifica.ElementiVerificati(verifica.ElementiVerificati.IndexOf(elemento)), False)
                Next
                If Not verifica.Verificata Then Me.AggiungiElementoNonVerificato("Rai - " & ui)
                Me.Grid_Verifica.Tabella_Chiusura_Verifica()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Air-change check per unit. The placeholder path matches ScriviVerifica_Fld, while the rows
    ''' go between the Rai grid's room header and its closing, each with its previous value. Row
    ''' results are not added to errori_verifiche.
    ''' </summary>
    Protected Sub ScriviVerifica_RicambiAria(verifica As clVerificaValorePrima)
        On Error Resume Next
        If verifica.VerificaRichiesta Then
            Dim uiGUID = CStr(verifica.Tag)
            Dim ui = Me.Edificio.UnitàImmobiliari.Find(uiGUID).Nome

            If verifica.ElementiVerificati Is Nothing OrElse verifica.ElementiVerificati.Count = 0 Then
                Me.Grid_Verifica.Tabella_Intestazione_Verifica(ui, False)

                Dim rigaVerifica As New clGriglia_Verifiche.E_RIGA_VERIFICA
                If verifica.ElementiVerificati Is Nothing Then
                    rigaVerifica.Descrizione = "Le verifiche vengono eseguite solo per modelli realizzati con input grafico"
                Else
                    rigaVerifica.Descrizione = "Non sono presenti locali occupati regolarmente"
                End If
                rigaVerifica.Um = "-"
                rigaVerifica.Verificato = False
                rigaVerifica.VerificaOK = True
                Me.Grid_Verifica.Tabella_Riga_Verifica(rigaVerifica, False, True)
                Me.AggiungiElementoNonVerificato(rigaVerifica.Descrizione)
            Else
                With DirectCast(Me.Grid_Verifica, clGriglia_VerificheRai)
                    .Tabella_Intestazione_Locale(ui)
                    For Each elemento In verifica.ElementiVerificati

                        Me.ScriviRiga_Verifica(verifica.ElementiVerificati(verifica.ElementiVerificati.IndexOf(elemento)))
                    Next
                    .Tabella_Chiusura_Locale()
                End With
            End If
        End If
    End Sub
#End Region


#Region "AREA SERRAMENTI"
    ''' <summary>
    ''' The window area tables filter one checklist by Tag, "ANTE" here and "POST" in the next
    ''' method. They use the columns Aw and Um and write no title block.
    ''' </summary>
    Protected Sub ScriviVerifica_AreaSerramentiANTE(verifica As clVerificaCheckList)
        On Error Resume Next
        If verifica.VerificaRichiesta Then
            Me.ScriviTabella_Verifica(verifica.ElementiVerificati.Where(Function(x) x.Tag = "ANTE").ToList, String.Empty, String.Empty, "Aw", "Um")
        End If
    End Sub
    Protected Sub ScriviVerifica_AreaSerramentiPOST(verifica As clVerificaCheckList)
        On Error Resume Next
        If verifica.VerificaRichiesta Then
            Me.ScriviTabella_Verifica(verifica.ElementiVerificati.Where(Function(x) x.Tag = "POST").ToList, String.Empty, String.Empty, "Aw", "Um")
        End If
    End Sub
#End Region

#Region "TABELLA CHECKLIST"
    ''' <summary>
    ''' Starts the summary table and empties CheckList_nrRiga. It must run before
    ''' AggiungiRiga_CheckList and Verificata_CheckList, which rely on the dictionary existing.
    ''' </summary>
    Protected Sub ApriTabella_CheckList()
        On Error Resume Next
        Me.Grid_Verifica.TitoloSenzaRigaVuota("RIASSUNTO", "")
        Me.Grid_Verifica.Tabella_Intestazione_CheckList()
        If Me.CheckList_nrRiga Is Nothing Then
            Me.CheckList_nrRiga = New Dictionary(Of E_TABELLE_VERIFICHE, Integer())
        Else
            Me.CheckList_nrRiga.Clear()
        End If
    End Sub
    ''' <summary>
    ''' Writes a summary line labelled with the long table name unless testo is given. It then
    ''' records the grid's nRiga read after that write, together with the counts, and writes the
    ''' counts into that row. A table may be added only once per opening: a repeated key makes Add
    ''' fail, so the dictionary keeps the first counts while the new row and its values are still
    ''' written.
    ''' </summary>
    Protected Sub AggiungiRiga_CheckList(tabella As E_TABELLE_VERIFICHE, totale As Integer, verificati As Integer, Optional testo As String = "")
        On Error Resume Next
        If String.IsNullOrEmpty(testo) Then testo = Tabelle_Verifiche_ToString(tabella, False)
        Me.Grid_Verifica.Tabella_Riga_CheckList(testo)
        Me.CheckList_nrRiga.Add(tabella, {Me.Grid_Verifica.nRiga, totale, verificati})
        Me.Grid_Verifica.Tabella_Valore_CheckList(Me.Grid_Verifica.nRiga, totale, verificati)
    End Sub
    ''' <summary>
    ''' Closes the summary and writes the overall result on the row before nRiga, passing the
    ''' project's EdificioEnergiaQuasiZero flag.
    ''' </summary>
    Protected Sub ChiudiTabella_CheckList(verificato As Boolean)
        On Error Resume Next
        Me.Grid_Verifica.Tabella_Chiusura_CheckList(True)
        Me.Grid_Verifica.Tabella_Valore_CheckList_Totale(Me.Grid_Verifica.nRiga - 1, verificato, Me.ProgettoCorrente.EdificioEnergiaQuasiZero)
    End Sub
    ''' <summary>
    ''' A table passes when all its items were verified: {row, 5, 5} gives True, {row, 5, 4} gives
    ''' False, and a table never added gives False. A table added with zero items, {row, 0, 0},
    ''' counts as passed.
    ''' </summary>
    Protected Function Verificata_CheckList(tabella As E_TABELLE_VERIFICHE) As Boolean
        On Error Resume Next
        If Not Me.CheckList_nrRiga.ContainsKey(tabella) Then Return False
        Dim totale As Integer = Me.CheckList_nrRiga(tabella)(1)
        Dim verificati As Integer = Me.CheckList_nrRiga(tabella)(2)
        Return totale = verificati
    End Function
#End Region

#End Region

End Class
End Namespace

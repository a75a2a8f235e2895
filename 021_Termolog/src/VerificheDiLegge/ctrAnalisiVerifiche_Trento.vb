' Shows, for the Trento EPclasse check, which service (heating, hot water or ventilation) weighs
' most on non-renewable primary energy, and gives matching advice. New_Load fills the unit combo
' from DGP_162, then CaricaUI loads and caches that unit's certification results in
' RisultatiCertificazione. CercaSoluzione then asks ServizioMaggiore for the largest service and
' passes the result to SetMessaggio. A new combo selection repeats the load-then-search sequence,
' while the Tag value "A" blocks the handler during the fill. GetTesto and GetImmagine export what
' is on screen.
Imports DevComponents.DotNetBar
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports System.Text

Namespace VerificheDiLegge
Public Class ctrAnalisiVerifiche_Trento
    Inherits ctrAnalisiVerifiche_Base

#Region "Costruttore"

    ''' <summary>
    ''' init_Form runs only at run time, so the designer never loads descriptive text or base setup.
    ''' </summary>
    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere il codice di inizializzazione dopo la chiamata InitializeComponent

        If Me.DesignMode = False Then
            init_Form()
        End If

    End Sub

#End Region 'Costruttore

#Region "Proprietà"

    ''' <summary>
    ''' Only entries whose Verificata is False go into the combo; when this is Nothing, New_Load
    ''' stops right after the base load.
    ''' </summary>
    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property DGP_162 As Dictionary(Of String, clVerificaDoppia)

    ''' <summary>
    ''' Per-unit cache keyed like GUID_UI; CaricaUI adds only missing keys, so reselecting a unit
    ''' reuses its earlier result.
    ''' </summary>
    <System.ComponentModel.Browsable(False), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property RisultatiCertificazione As Dictionary(Of String, clCertificazione_OUTPUT)

    ''' <summary>
    ''' With nothing selected, for example when every DGP_162 entry is verified and the combo is
    ''' empty, the building's GUID is used instead.
    ''' </summary>
    Private ReadOnly Property GUID_UI As String
        Get
            If cmbUI.SelectedItem Is Nothing Then
                Return ClGlobal.edificio.GUID
            Else
                Return DirectCast(cmbUI.SelectedItem, clElementoComboInfoAggiuntiva).InfoAggiuntiva
            End If
        End Get
    End Property

#End Region 'Proprietà

    Protected Overrides Sub init_Form()
        ' Errors in base init or label setup are skipped, so the constructor never fails on them.
        On Error Resume Next
        MyBase.init_Form()

        InitLabelAnalisi(lblAnalisi)
        InitLabelSoluzione(lblSoluzione)

        Me.lblDescrizione.Text = "L’indice EPclasse viene calcolato in riferimento al clima del comune di Trento e costituisce l'indice di prestazione energetica utilizzato ai fini della classificazione energetica dell'edificio o dell'unità immobiliare." & ControlliStringhe.HTML_BreakLine &
                                 "È dato dalla somma dei fabbisogni di energia primaria non rinnovabile per la climatizzazione invernale, per la produzione dell'acqua calda sanitaria e per l'eventuale ventilazione meccanica dell'edificio progettato (EPH,W,V,nren)."

    End Sub

    Public Overrides Sub New_Load()
        On Error Resume Next
        MyBase.New_Load()

        If DGP_162 Is Nothing Then Exit Sub

        ' Tag "A" makes cmbUI_SelectedIndexChanged ignore the events raised by Clear and
        ' SelectedIndex = 0. Once Tag is reset, load and search run exactly once, explicitly.
        cmbUI.Tag = "A"
        Me.cmbUI.BeginUpdate()
        Me.cmbUI.Items.Clear()
        Dim e As clElementoComboInfoAggiuntiva
        For Each i In Me.DGP_162.Keys
            If DGP_162(i).Verificata Then Continue For
            e = CreaInfoAggiuntivaUI(i)
            Me.cmbUI.Items.Add(e)
        Next
        Me.cmbUI.DisplayMember = "Text"
        Me.cmbUI.EndUpdate()
        ' On an empty combo this assignment raises an error, which On Error Resume Next skips;
        ' GUID_UI then falls back to the building.
        Me.cmbUI.SelectedIndex = 0
        ' The selector panel appears only when there is a real choice between two or more units.
        Me.PanelUI.Visible = cmbUI.Items.Count > 1
        cmbUI.Tag = ""

        CaricaUI()
        CercaSoluzione()
    End Sub
    Private Sub CaricaUI()
        On Error Resume Next
        Dim sUI As String = GUID_UI
        ' Creates the cache lazily if it was never set from outside.
        If RisultatiCertificazione Is Nothing Then RisultatiCertificazione = New Dictionary(Of String, clCertificazione_OUTPUT)
        If RisultatiCertificazione.ContainsKey(sUI) = False Then
            RisultatiCertificazione.Add(sUI, CaricaCertificazione(sUI))
        End If
    End Sub

    Private Sub CercaSoluzione()
        Try
            ' Resets the code to 0 and clears the text first. If the lookup below throws, for
            ' example a missing key after a silent CaricaUI failure, the label stays empty and the
            ' exception is logged.
            SetMessaggio(0)
            Dim sUI As String = GUID_UI
            Dim ris As clCertificazione_OUTPUT = RisultatiCertificazione(sUI)
            ' ALTRO matches no case, so the code stays 0 and no advice is shown.
            Select Case ServizioMaggiore(ris)
                Case clDati.E_SINGOLO_SERVIZIO.H : SetMessaggio(1)
                Case clDati.E_SINGOLO_SERVIZIO.W : SetMessaggio(2)
                Case clDati.E_SINGOLO_SERVIZIO.V : SetMessaggio(3)
            End Select
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
        End Try
    End Sub
    Private Function ServizioMaggiore(ris As clCertificazione_OUTPUT) As clDati.E_SINGOLO_SERVIZIO
        On Error Resume Next

        ' Missing results, or a missing Trento certification, give ALTRO and therefore no advice.
        If ris Is Nothing Then Return clDati.E_SINGOLO_SERVIZIO.ALTRO
        If ris.Certificazione_Legge90_TRENTO Is Nothing Then Return clDati.E_SINGOLO_SERVIZIO.ALTRO

        ' Each test is strict, so a service wins only when it exceeds both others. For example,
        ' H=60, W=30, V=10 gives H, but H=50, W=50, V=10 matches no case and gives ALTRO.
        Select Case True
            Case ris.Qp_H_nren_TRENTO > ris.Qp_W_nren_TRENTO AndAlso ris.Qp_H_nren_TRENTO > ris.Qp_V_nren_TRENTO : Return clDati.E_SINGOLO_SERVIZIO.H
            Case ris.Qp_W_nren_TRENTO > ris.Qp_H_nren_TRENTO AndAlso ris.Qp_W_nren_TRENTO > ris.Qp_V_nren_TRENTO : Return clDati.E_SINGOLO_SERVIZIO.W
            Case ris.Qp_V_nren_TRENTO > ris.Qp_W_nren_TRENTO AndAlso ris.Qp_V_nren_TRENTO > ris.Qp_H_nren_TRENTO : Return clDati.E_SINGOLO_SERVIZIO.V
            Case Else : Return clDati.E_SINGOLO_SERVIZIO.ALTRO
        End Select
    End Function
    Private Sub SetMessaggio(i As Integer)
        On Error Resume Next
        ' CodiceRispostaAnalisi keeps the chosen code 0–3. Any value other than 1–3 leaves the
        ' text empty.
        Me.CodiceRispostaAnalisi = i
        Me.lblTestoSoluzione.Text = String.Empty

        Select Case i
            Case 1 : SetMessaggio1()
            Case 2 : SetMessaggio2()
            Case 3 : SetMessaggio3()
        End Select
    End Sub
    Private Sub SetMessaggio1()
        On Error Resume Next
        Me.lblTestoSoluzione.Text = "Per il tuo progetto risulta che la componente relativa al <b>servizio di riscaldamento</b> sia quella che <b>incide maggiormente</b> sul calcolo di EPclasse." & ControlliStringhe.HTML_BreakLine &
                                    "Per superare la verifica puoi: " & ControlliStringhe.HTML_BreakLine &
                                    ControlliStringhe.ElencoPuntato & "  <b>diminuire le dispersioni</b> riducendo il fabbisogno termico" & ControlliStringhe.HTML_BreakLine &
                                    ControlliStringhe.ElencoPuntato & "  <b>aumentare la quantità di energia rinnovabile</b>, ad esempio ricorrendo all’uso di una <b>pompa di calore per riscaldamento</b>" & ControlliStringhe.HTML_BreakLine &
                                    ControlliStringhe.ElencoPuntato & "  <b>ridurre la dispersione nei tratti di distribuzione analitica di riscaldamento</b>"

    End Sub
    Private Sub SetMessaggio2()
        On Error Resume Next
        Me.lblTestoSoluzione.Text = "Per il tuo progetto risulta che la componente relativa al <b>servizio di acqua calda sanitaria</b> sia quella che <b>incide maggiormente</b> sul calcolo di EPclasse." & ControlliStringhe.HTML_BreakLine &
                                    "Per superare la verifica puoi: " & ControlliStringhe.HTML_BreakLine &
                                    ControlliStringhe.ElencoPuntato & "  <b>diminuire le dispersioni</b> riducendo il fabbisogno termico" & ControlliStringhe.HTML_BreakLine &
                                    ControlliStringhe.ElencoPuntato & "  <b>aumentare la quantità di energia rinnovabile</b>, ad esempio ricorrendo all’uso di una <b>pompa di calore per ACS</b> o <b>solare termico</b>" & ControlliStringhe.HTML_BreakLine &
                                    ControlliStringhe.ElencoPuntato & "  <b>ridurre la dispersione nei tratti di distribuzione analitica di ACS</b>"

    End Sub
    Private Sub SetMessaggio3()
        On Error Resume Next
        ' Unlike heating and hot water, the ventilation advice points to input values to check
        ' rather than to design measures.
        Me.lblTestoSoluzione.Text = "Per il tuo progetto risulta che la componente relativa al <b>servizio di ventilazione</b> sia quella che <b>incide maggiormente</b> sul calcolo di EPclasse." & ControlliStringhe.HTML_BreakLine &
                                    "Controlla nel <b>menu Zone</b> il valore indicato per gli <b>ausiliari associati ai ventilatori</b>." & ControlliStringhe.HTML_BreakLine &
                                    "In presenza di <b>UTA</b> verifica nel menu Impianto – Generatori anche il valore di <b>assorbimento elettrico</b> indicato per i <b>ventilatori di mandata e/o ripresa</b>."

    End Sub
    Public Overrides Function GetImmagine() As String
        ' Fixed file name in the user's Pictures folder, so each call overwrites the previous
        ' capture.
        Dim f As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyPictures, "verifica_Trento.jpg")
        FotografaSchermo(f)
        Return f
    End Function

    Public Overrides Function GetTesto() As String
        Dim res As New Text.StringBuilder
        res.AppendLine(cmbUI.Text)
        res.AppendLine(lblDescrizione.Text)
        res.AppendLine("")
        res.AppendLine(Me.lblTestoSoluzione.Text)
        res.AppendLine("")
        ' Text order is unit, description, blank line, advice, blank line; the HTML tags are then
        ' stripped.
        Return PulisciTestoHtml(res.ToString)
    End Function

    Private Sub cmbUI_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbUI.SelectedIndexChanged
        ' Ignores selection changes raised while New_Load is filling the combo.
        If cmbUI.Tag = "A" Then Exit Sub
        Me.UseWaitCursor = True
        CaricaUI()
        CercaSoluzione()
        Me.UseWaitCursor = False
    End Sub

End Class
End Namespace

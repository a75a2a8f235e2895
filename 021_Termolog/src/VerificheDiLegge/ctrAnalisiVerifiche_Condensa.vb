Imports DevComponents.DotNetBar
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti

Namespace VerificheDiLegge
''' <summary>
''' Analysis panel of the condensation checks (surface and interstitial): for the unit chosen it
''' lists the structures that fail the check shown (CondensaDaMostrare) and what to change.
''' The dictionaries are keyed by the unit (or certificate) GUID, as frmAnalisiVerifiche fills them.
''' </summary>
Public Class ctrAnalisiVerifiche_Condensa
    Inherits ctrAnalisiVerifiche_Base

    Public Enum TipologiaCondensa
        Superficiale
        Interstiziale
        Entrambe
    End Enum

    Private ReadOnly lblAnalisi As New LabelX With {.Dock = DockStyle.Top}
    Private ReadOnly PanelUI As New Panel With {.Dock = DockStyle.Top, .Height = 28, .Visible = False}
    Private WithEvents cmbUI As New ComboBox With {.Dock = DockStyle.Fill, .DropDownStyle = ComboBoxStyle.DropDownList}
    Private ReadOnly lblDescrizione As New LabelX With {.Dock = DockStyle.Top, .Height = 60, .WordWrap = True}
    Private ReadOnly lblSoluzione As New LabelX With {.Dock = DockStyle.Top}
    Private ReadOnly lblTestoSoluzione As New LabelX With {.Dock = DockStyle.Top, .Height = 200, .WordWrap = True, .TextLineAlignment = StringAlignment.Near}

    Public Sub New()
        PanelUI.Controls.Add(cmbUI)
        ' Docked Top controls stack from the last added upwards.
        Controls.Add(lblTestoSoluzione)
        Controls.Add(lblSoluzione)
        Controls.Add(lblDescrizione)
        Controls.Add(PanelUI)
        Controls.Add(lblAnalisi)
        If Not Me.DesignMode Then init_Form()
    End Sub

    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property CondensaSuperficiale As Dictionary(Of String, clVerifica)

    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property CondensaInterstiziale As Dictionary(Of String, clVerifica)

    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property CondensaDaMostrare As TipologiaCondensa = TipologiaCondensa.Entrambe

    Private ReadOnly Property GUID_UI As String
        Get
            If cmbUI.SelectedItem Is Nothing Then Return ClGlobal.edificio.GUID
            Return DirectCast(cmbUI.SelectedItem, clElementoComboInfoAggiuntiva).InfoAggiuntiva
        End Get
    End Property

    Private ReadOnly Property MostraSuperficiale As Boolean
        Get
            Return CondensaDaMostrare <> TipologiaCondensa.Interstiziale
        End Get
    End Property

    Private ReadOnly Property MostraInterstiziale As Boolean
        Get
            Return CondensaDaMostrare <> TipologiaCondensa.Superficiale
        End Get
    End Property

    Protected Overrides Sub init_Form()
        On Error Resume Next
        MyBase.init_Form()
        InitLabelAnalisi(lblAnalisi)
        InitLabelSoluzione(lblSoluzione)
    End Sub

    Public Overrides Sub New_Load()
        On Error Resume Next
        MyBase.New_Load()

        lblDescrizione.Text = Descrizione()

        ' Tag "A" keeps cmbUI_SelectedIndexChanged quiet while the list is refilled.
        cmbUI.Tag = "A"
        cmbUI.BeginUpdate()
        cmbUI.Items.Clear()
        For Each u In Chiavi()
            ' Only units failing the check shown are offered.
            If Not NonVerificata(u) Then Continue For
            cmbUI.Items.Add(CreaInfoAggiuntivaUI(u))
        Next
        cmbUI.DisplayMember = "Text"
        cmbUI.EndUpdate()
        If cmbUI.Items.Count > 0 Then cmbUI.SelectedIndex = 0
        PanelUI.Visible = cmbUI.Items.Count > 1
        cmbUI.Tag = ""

        CercaSoluzione()
    End Sub

    Private Function Descrizione() As String
        Select Case CondensaDaMostrare
            Case TipologiaCondensa.Superficiale
                Return "La verifica di condensa superficiale controlla che il fattore di temperatura della superficie interna di ogni struttura opaca sia maggiore di quello minimo (fRsi,min) nei mesi del calcolo."
            Case TipologiaCondensa.Interstiziale
                Return "La verifica di condensa interstiziale controlla che nelle strutture opache la condensa accumulata nei mesi freddi rievapori entro l'anno e non superi la quantità ammessa."
            Case Else
                Return "Le verifiche di condensa controllano la formazione di condensa sulla superficie interna (condensa superficiale) e all'interno (condensa interstiziale) delle strutture opache."
        End Select
    End Function

    ' The unit keys of the dictionaries shown, without repeats.
    Private Function Chiavi() As List(Of String)
        Dim l As New List(Of String)
        If MostraSuperficiale AndAlso CondensaSuperficiale IsNot Nothing Then l.AddRange(CondensaSuperficiale.Keys)
        If MostraInterstiziale AndAlso CondensaInterstiziale IsNot Nothing Then l.AddRange(CondensaInterstiziale.Keys)
        Return l.Distinct.ToList
    End Function

    Private Function NonVerificata(guid As String) As Boolean
        Return ElementiNonVerificati(CondensaSuperficiale, guid, MostraSuperficiale).Count +
               ElementiNonVerificati(CondensaInterstiziale, guid, MostraInterstiziale).Count > 0
    End Function

    Private Shared Function ElementiNonVerificati(d As Dictionary(Of String, clVerifica), guid As String, mostra As Boolean) As List(Of clElementoVerificato)
        If Not mostra OrElse d Is Nothing OrElse Not d.ContainsKey(guid) OrElse d(guid) Is Nothing OrElse d(guid).ElementiVerificati Is Nothing Then Return New List(Of clElementoVerificato)
        Return d(guid).ElementiVerificati.Where(Function(x) Not x.Verificato).ToList
    End Function

    Private Sub CercaSoluzione()
        Try
            CodiceRispostaAnalisi = "0"
            lblTestoSoluzione.Text = String.Empty

            Dim guid As String = GUID_UI
            Dim sup = ElementiNonVerificati(CondensaSuperficiale, guid, MostraSuperficiale)
            Dim inter = ElementiNonVerificati(CondensaInterstiziale, guid, MostraInterstiziale)
            If sup.Count + inter.Count = 0 Then Return

            Dim s As New Text.StringBuilder
            If sup.Count > 0 Then
                CodiceRispostaAnalisi = "1"
                s.Append("Le seguenti strutture <b>non soddisfano la verifica di condensa superficiale</b>:" & ControlliStringhe.HTML_BreakLine)
                For Each el In sup
                    s.Append($"{ControlliStringhe.HTML_Spaces(4US)}{ControlliStringhe.ElencoPuntato}  {el.Descrizione}{ControlliStringhe.HTML_BreakLine}")
                Next
                s.Append("Aumenta l'isolamento termico della struttura (o correggi i ponti termici associati) per alzare la temperatura della superficie interna." & ControlliStringhe.HTML_BreakLine & ControlliStringhe.HTML_BreakLine)
            End If
            If inter.Count > 0 Then
                CodiceRispostaAnalisi = If(sup.Count > 0, "3", "2")
                s.Append("Le seguenti strutture <b>non soddisfano la verifica di condensa interstiziale</b>:" & ControlliStringhe.HTML_BreakLine)
                For Each el In inter
                    s.Append($"{ControlliStringhe.HTML_Spaces(4US)}{ControlliStringhe.ElencoPuntato}  {el.Descrizione}{ControlliStringhe.HTML_BreakLine}")
                Next
                s.Append("Rivedi nel menu Strutture la stratigrafia: uno strato a maggiore resistenza al vapore sul lato caldo (freno o barriera al vapore) o l'isolante verso il lato freddo riduce la condensa accumulata.")
            End If
            lblTestoSoluzione.Text = s.ToString
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
        End Try
    End Sub

    Public Overrides Function GetTesto() As String
        Dim s As New Text.StringBuilder
        s.AppendLine(lblDescrizione.Text)
        s.AppendLine("")
        s.AppendLine(cmbUI.Text)
        s.AppendLine(lblTestoSoluzione.Text)
        Return PulisciTestoHtml(s.ToString)
    End Function

    Private Sub cmbUI_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbUI.SelectedIndexChanged
        If cmbUI.Tag = "A" Then Return
        CercaSoluzione()
    End Sub

End Class
End Namespace

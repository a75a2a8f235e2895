' A user control, built on the shared analysis base, that presents the thermal inertia check for
' the current municipality and lists the structures that fail it for one selected unit. New_Load
' fills the unit selector from the InerziaTermica entries that did not pass, then runs
' CercaSoluzione. CercaSoluzione clears the previous result, collects the failing elements of the
' selected entry and, if there are any, fills the list and suggestion labels through SetMessaggio.
' The combo's Tag set to "A" mutes the selection handler while items are being loaded. GetTesto
' and GetImmagine export the shown result as plain text and as a screenshot.
Imports Termolog.Archivi
Imports Termolog.Archivi.Elementi
Imports Termolog.Strumenti
Imports System.Text

Namespace VerificheDiLegge
Public Class ctrAnalisiVerifiche_Inerzia
    Inherits ctrAnalisiVerifiche_Base

#Region "Proprietà"
    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property InerziaTermica As Dictionary(Of String, clVerificaDoppia)

    Private ReadOnly Property GUID_UI As String
        Get
            ' Falls back to the building's GUID when nothing is selected, so in that case the
            ' dictionary must hold an entry under that key.
            If cmbUI.SelectedItem Is Nothing Then Return ClGlobal.edificio.GUID
            Return DirectCast(cmbUI.SelectedItem, Strumenti.clElementoComboInfoAggiuntiva).InfoAggiuntiva
        End Get
    End Property
#End Region

    Public Sub New()
        InitializeComponent()
        ' Setup runs only at runtime, so the designer does not touch the global project data.
        If Not Me.DesignMode Then init_Form()
    End Sub

#Region "Inizializzazioni"
    Protected Overrides Sub init_Form()
        ' Any failing step is skipped and execution continues with the next statement.
        On Error Resume Next
        'inizializzazione come nella classe base
        MyBase.init_Form()

        Dim nomeComune As String
        Dim Zona As String

        InitLabelAnalisi(lblAnalisi)
        InitLabelSoluzione(lblSoluzione)

        nomeComune = ClGlobal.prog.istanzaComune.Nome
        Zona = Comune.DaIndexAZona(ClGlobal.prog.istanzaComune.ZonaClimatica_INDICE)

        lblDescrizione.Text = String.Format("Il comune <b>{0}</b> ha un valore medio mensile dell’irradianza sul piano orizzontale nel mese di massima insolazione <b>Im,s maggiore/uguale a 290 W/m²</b> e si trova in <b>zona climatica {1}</b>." & ControlliStringhe.HTML_BreakLine &
                       "In questi casi è richiesto di verificare che:" & ControlliStringhe.HTML_BreakLine &
                       ControlliStringhe.ElencoPuntato & "  per le pareti opache verticali (ad eccezione di quelle nel quadrante Nord-ovest/Nord/Nord-Est) sia rispettata <b>almeno una delle seguenti condizioni</b>:" & ControlliStringhe.HTML_BreakLine &
                       ControlliStringhe.HTML_Spaces(4) & ControlliStringhe.ElencoPuntato & "  Ms maggiore di 230 kg/m²" & ControlliStringhe.HTML_BreakLine &
                       ControlliStringhe.HTML_Spaces(4) & ControlliStringhe.ElencoPuntato & "  YIE minore di 0,10 W/m²K" & ControlliStringhe.HTML_BreakLine &
                       ControlliStringhe.ElencoPuntato & "  per tutte le pareti opache orizzontali e inclinate, che YIE sia minore di 0,18 W/m²K",
                       nomeComune, Zona)


    End Sub

    Public Overrides Sub New_Load()
        On Error Resume Next
        MyBase.New_Load()

        ' Nothing to show without results; the base load has already run.
        If InerziaTermica Is Nothing Then Exit Sub

        ' Marks the combo as loading so that the clearing and the selection below do not trigger a
        ' reload.
        cmbUI.Tag = "A"

        cmbUI.BeginUpdate()
        cmbUI.Items.Clear()
        Dim comboItem As clElementoComboInfoAggiuntiva
        For Each GUID As String In InerziaTermica.Keys
            ' Only units whose check failed are offered.
            If InerziaTermica.Item(GUID).Verificata Then Continue For

            comboItem = CreaInfoAggiuntivaUI(GUID)
            cmbUI.Items.Add(comboItem)
        Next
        cmbUI.DisplayMember = "Text"
        cmbUI.EndUpdate()

        cmbUI.SelectedIndex = 0

        ' The selector is shown only when there is more than one unit to choose between.
        PanelUI.Visible = (cmbUI.Items.Count > 1)

        ' Loading is done, so later user selections trigger a reload. The first reload is done
        ' explicitly just below, because the handler ignored the selection made above.
        cmbUI.Tag = ""

        CaricaUI()
        CercaSoluzione()
    End Sub

    Private Sub CaricaUI()
        On Error Resume Next

    End Sub
#End Region

    Private Sub CercaSoluzione()
        Try
            ' Resets the result code and clears the labels, so a unit with no failures shows no
            ' stale list from the previous selection.
            SetMessaggio(0)

            Dim GUID As String = GUID_UI
            Dim verifica As clVerificaDoppia = InerziaTermica.Item(GUID)

            'Determina se ci sono strutture senza stratigrafia, e le visualizza
            Dim ListaStrutture As List(Of String) = Nothing
            ' Returns True when at least one element fails both criteria. The names of those
            ' elements come back through the ByRef list.
            If StrutturaConStratigrafia(verifica, ListaStrutture) Then
                SetMessaggio(1, ListaStrutture)
            End If
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
        End Try
    End Sub

    Private Function StrutturaConStratigrafia(verifica As clVerificaDoppia, ByRef struttura As List(Of String)) As Boolean
        On Error Resume Next

        ' A new list is always created, so the caller gets an empty list, not Nothing, when every
        ' element passes.
        struttura = New List(Of String)

        For Each elem As clElementoVerificatoDoppio In verifica.ElementiVerificati
            ' AndAlso binds tighter than OrElse. An element therefore passes if either pair holds.
            ' For example, VerificaOK=True and Verificato=False, with VerificaOK2=True and
            ' Verificato2=True, is skipped.
            If elem.VerificaOK AndAlso elem.Verificato OrElse
                elem.VerificaOK2 AndAlso elem.Verificato2 Then Continue For

            struttura.Add(elem.Nome)
        Next

        Return struttura.Count > 0
    End Function

    Public Overrides Function GetImmagine() As String
        ' Uses a fixed name in the user's Pictures folder, so each export overwrites the previous
        ' image.
        Dim FilePath As String = System.IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyPictures,
                                                        "verifica_Inerzia.jpg")
        FotografaSchermo(FilePath)
        Return FilePath
    End Function

    Public Overrides Function GetTesto() As String
        Dim sb As New StringBuilder

        sb.AppendLine(cmbUI.Text)
        sb.AppendLine(lblDescrizione.Text)
        sb.AppendLine("")
        sb.AppendLine(lblElenco.Text)
        sb.AppendLine("")
        sb.AppendLine(lblTestoSoluzione.Text)
        sb.AppendLine("")

        ' Joins selector, description, list and suggestions, then strips the HTML markup used by
        ' the labels.
        Return PulisciTestoHtml(sb.ToString)
    End Function

#Region "Verifica caso 1"
    Private Sub SetMessaggio1(struttura As List(Of String))
        On Error Resume Next

        'prepara l'elenco delle strutture 
        lblElenco.Text = "Le seguenti strutture non superano la verifica:" & ControlliStringhe.HTML_BreakLine
        ' One indented bullet line for each failing structure name.
        For Each nome As String In struttura
            lblElenco.Text &= String.Format(ControlliStringhe.HTML_Spaces(4) & "{0}  {1}", ControlliStringhe.ElencoPuntato, nome) & ControlliStringhe.HTML_BreakLine
        Next

        lblTestoSoluzione.Text = "Per superare la verifica puoi: " & ControlliStringhe.HTML_BreakLine &
            ControlliStringhe.ElencoPuntato & "  <b>aumentare la massa superficiale Ms</b> della struttura, inserendo o ispessendo strati di materiale pesante (es. laterizio, calcestruzzo)" & ControlliStringhe.HTML_BreakLine &
            ControlliStringhe.ElencoPuntato & "  <b>ridurre la trasmittanza termica periodica YIE</b> aumentando lo spessore dello strato isolante" & ControlliStringhe.HTML_BreakLine &
            ControlliStringhe.ElencoPuntato & "  utilizzare <b>isolanti ad alta densità e alto calore specifico</b> (es. fibra di legno) per aumentare lo sfasamento dell’onda termica" & ControlliStringhe.HTML_BreakLine &
            ControlliStringhe.ElencoPuntato & "  <b>disporre gli strati massivi verso l’interno</b> della struttura per aumentarne lo smorzamento"
    End Sub
#End Region

#Region "Analisi"
    Private Sub SetMessaggio(i As Integer, Optional struttura As List(Of String) = Nothing)
        'NOTA: se un elemento non passa questa analisi, quel campo non richiede il campo Ms
        ' le strutture con failure SuperamentoInerziaTermica possono quindi essere solo riportate in Rel.Legge 10 come zone di criticità e non di non conformità extra
        On Error Resume Next

        ' Stores the outcome for the base class: 0 means nothing to report, 1 means failing
        ' structures are listed.
        CodiceRispostaAnalisi = i
        lblTestoSoluzione.Text = String.Empty
        lblElenco.Text = String.Empty

        ' Only code 1 fills the labels; any other code leaves them empty after the reset above.
        Select Case i
            Case 1
                SetMessaggio1(struttura)
        End Select
    End Sub
#End Region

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

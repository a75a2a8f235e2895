' A user control that reports, for each building unit whose transmittance check is required but
' not met, the first structure whose value exceeds the limit, and suggests a fix. The Trasmittanza
' dictionary, keyed by unit GUID, must be assigned before New_Load runs. New_Load fills the unit
' combo and then runs the analysis once. Each later selection change reruns it, and GetTesto and
' GetImmagine export whatever the labels show at that moment.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text
Imports System.Text
Imports System.Windows.Forms.DataVisualization.Charting
Imports Syncfusion.Windows.Forms.Grid
Imports System.Linq
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi
Imports TERMOLOG.ArchiviUI
Imports System.ComponentModel

Namespace VerificheDiLegge
Public Class ctrAnalisiVerifiche_TrasmittanzaDivisori
    Inherits ctrAnalisiVerifiche_Base


    <Browsable(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property Trasmittanza As Dictionary(Of String, clVerificaValorePrima)

    ''' <summary>
    ''' Falls back to the building GUID when no unit is selected, for example when the combo has no
    ''' items.
    ''' </summary>
    Private ReadOnly Property GUID_UI As String
        Get

            If cmbUI.SelectedItem Is Nothing Then
                Return ClGlobal.edificio.GUID
            Else
                Return CType(cmbUI.SelectedItem, clElementoComboInfoAggiuntiva).InfoAggiuntiva
            End If

        End Get
    End Property


    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        If Not DesignMode Then init_Form()

    End Sub

    Protected Overrides Sub init_Form()

        ' Errors in the base setup or label initialisation are skipped, so the control still
        ' constructs.
        On Error Resume Next

        MyBase.init_Form()

        PanelUI.Visible = False

        InitLabelAnalisi(lblAnalisi)
        InitLabelSoluzione(lblSoluzione)

    End Sub

    Public Overrides Sub New_Load()

        On Error Resume Next

        MyBase.New_Load()

        ' With no data assigned, the combo stays empty and no analysis runs.
        If Trasmittanza Is Nothing Then Return

        cmbUI.Tag = "A"
        cmbUI.BeginUpdate()

        cmbUI.Items.Clear()
        Dim ui As clElementoComboInfoAggiuntiva
        For Each KeyUI As String In Trasmittanza.Keys
            ' Only units whose check is required and not passed are listed, so units that pass
            ' never appear.
            If Not Trasmittanza(KeyUI).VerificaRichiesta Then Continue For
            If Trasmittanza(KeyUI).Verificata Then Continue For
            ui = CreaInfoAggiuntivaUI(KeyUI)
            cmbUI.Items.Add(ui)
        Next


        cmbUI.DisplayMember = "Text"

        cmbUI.EndUpdate()

        ' If no unit qualifies, this assignment fails and On Error Resume Next skips it, so
        ' GUID_UI returns the building GUID.
        cmbUI.SelectedIndex = 0

        ' The selector is shown only when there is more than one unit to choose from.
        PanelUI.Visible = cmbUI.Items.Count > 1

        cmbUI.Tag = ""

        CaricaUI()

        CercaSoluzione()


    End Sub

    Private Sub CaricaUI()

        On Error Resume Next


    End Sub

    Private Sub CercaSoluzione()

        Try

            ApriConnessione()

            Dim VerificaTrasmittanza As clVerificaValorePrima = Trasmittanza(GUID_UI)
            Dim StrutturaMaggiorLimite As clElementoVerificatoValorePrima = Nothing

            ' Resets the answer code to 0 and clears the solution text before the search, so a
            ' passing unit shows no message.
            SetMessaggio(0)
            If StrutturaMaggioreLimite(VerificaTrasmittanza, StrutturaMaggiorLimite) Then

                ' Window structures get only the warning, without an insulation estimate.
                If StrutturaMaggiorLimite.Tag.StartsWith("Finestre|") Then

                    SetMessaggio(1, StrutturaMaggiorLimite.Descrizione)
                Else

                    ' The added thermal resistance 1/Limite − 1/Valore, times lambda 0.035, gives
                    ' a thickness in metres, and ×100 converts it to cm. Example: Limite 0.8 and
                    ' Valore 1.0 give (1.25 − 1) × 0.035 × 100 = 0.875, which is shown as 1 cm
                    ' after rounding up.
                    Dim Spessore As Single = CSng((1 / StrutturaMaggiorLimite.Limite - 1 / StrutturaMaggiorLimite.Valore) * 0.035 * 100)

                    SetMessaggio(1, StrutturaMaggiorLimite.Descrizione, CStr(CInt(Math.Ceiling(Spessore))))

                End If

                Exit Sub

            End If

        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
        Finally
            ChiudiConnessione()
        End Try

    End Sub

    ''' <summary>
    ''' Returns True with the first element whose Verificato is False, in list order, or False when
    ''' every element passes.
    ''' </summary>
    Private Function StrutturaMaggioreLimite(verifica As clVerificaValorePrima, ByRef struttura As clElementoVerificatoValorePrima) As Boolean

        On Error Resume Next

        For Each elemento_verificato As clElementoVerificatoValorePrima In verifica.ElementiVerificati
            If elemento_verificato.Verificato = False Then
                struttura = elemento_verificato
                Return True
            End If
        Next
        Return False

    End Function

    Private Sub SetMessaggio(i As Integer, Optional struttura As String = "", Optional spessore As String = "")

        On Error Resume Next

        ' Exposes the answer code as text: "0" means no failing structure and "1" means a
        ' structure exceeds the limit.
        CodiceRispostaAnalisi = CStr(i)
        lblTestoSoluzione.Text = String.Empty

        Select Case i
            Case 1
                SetMessaggio1(struttura, spessore)
        End Select


    End Sub

    Private Sub SetMessaggio1(struttura As String, spessore As String)

        On Error Resume Next

        lblTestoSoluzione.Text = String.Format("[{0}]" & ControlliStringhe.HTML_BreakLine & "ha una <b>trasmittanza termica superiore al limite di verifica</b>." & ControlliStringhe.HTML_BreakLine & "Riduci la trasmittanza termica della struttura.",
                                               struttura)

        ' The insulation hint is appended only when a thickness was passed, which is not the case
        ' for windows.
        If Not String.IsNullOrEmpty(spessore) Then
            lblTestoSoluzione.Text &= String.Format(ControlliStringhe.HTML_BreakLine & ControlliStringhe.HTML_BreakLine & "Potresti <b>aggiungere {0} cm di isolante</b> con lambda pari a 0,035 W/mK per rientrare nei limiti di legge." & ControlliStringhe.HTML_BreakLine & "Ricordati di ricalcolare anche i ponti termici associati a questa struttura.",
                                                 spessore)
        End If

    End Sub

    Public Overrides Function GetImmagine() As String

        ' Writes a fixed file name in the user's Pictures folder, so each call replaces the
        ' previous capture.
        Dim filename As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyPictures, "verifica_TrasmittanzaDivisori.jpg")

        FotografaSchermo(filename)

        Return filename

    End Function


    Public Overrides Function GetTesto() As String

        Dim testo As New StringBuilder

        testo.AppendLine(cmbUI.Text)
        testo.AppendLine("")
        testo.AppendLine("")
        testo.AppendLine(lblDescrizione.Text)
        testo.AppendLine("")
        testo.AppendLine(lblTestoSoluzione.Text)
        testo.AppendLine("")
        testo.AppendLine(lblCalcola.Text)

        ' The label texts contain HTML markup, so the combined text goes through PulisciTestoHtml
        ' before it is returned.
        Return PulisciTestoHtml(testo.ToString)

    End Function

    Private Sub cmbUI_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbUI.SelectedIndexChanged

        If cmbUI.Tag = "A" Then Return

        CaricaUI()

        CercaSoluzione()

    End Sub


End Class
End Namespace

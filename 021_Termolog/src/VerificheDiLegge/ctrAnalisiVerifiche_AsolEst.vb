Imports Termolog.Archivi
Imports Termolog.Archivi.Elementi
Imports Termolog.Strumenti
Imports System.Text

Namespace VerificheDiLegge
''' <summary>
''' Analysis panel of the check of the summer equivalent solar area per unit of useful floor area (Asol,est/Asup
''' utile), one check per certificate GUID, as the other ctrAnalisiVerifiche_* panels. Written without a designer:
''' nothing in the repo holds the original one.
''' </summary>
Public Class ctrAnalisiVerifiche_AsolEst
    Inherits ctrAnalisiVerifiche_Base

    Private WithEvents tbl As New System.Windows.Forms.TableLayoutPanel
    Private WithEvents PanelUI As New Panel
    Private WithEvents cmbUI As New DevComponents.DotNetBar.Controls.ComboBoxEx
    Private WithEvents lblAnalisi As New DevComponents.DotNetBar.LabelX
    Private WithEvents lblDescrizione As New DevComponents.DotNetBar.LabelX
    Private WithEvents lblSoluzione As New DevComponents.DotNetBar.LabelX
    Private WithEvents lblElenco As New DevComponents.DotNetBar.LabelX
    Private WithEvents lblTestoSoluzione As New DevComponents.DotNetBar.LabelX

#Region "Proprietà"
    <System.ComponentModel.Browsable(False)>
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property ASolEst_Asup As Dictionary(Of String, clVerifica)

    Private ReadOnly Property GUID_UI As String
        Get
            ' With no selection, the whole building's GUID is used as the key.
            If cmbUI.SelectedItem Is Nothing Then Return ClGlobal.edificio.GUID
            Return DirectCast(cmbUI.SelectedItem, Strumenti.clElementoComboInfoAggiuntiva).InfoAggiuntiva
        End Get
    End Property
#End Region

    Public Sub New()
        CreaControlli()
        If Not Me.DesignMode Then init_Form()
    End Sub

#Region "Inizializzazioni"
    Private Sub CreaControlli()
        Me.SuspendLayout()
        tbl.Dock = DockStyle.Top
        tbl.AutoSize = True
        tbl.ColumnCount = 1
        tbl.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100.0F))

        cmbUI.DropDownStyle = ComboBoxStyle.DropDownList
        cmbUI.DisplayMember = "Text"
        cmbUI.Dock = DockStyle.Left
        cmbUI.Width = 300
        PanelUI.Height = 26
        PanelUI.Dock = DockStyle.Fill
        PanelUI.Controls.Add(cmbUI)

        For Each lbl In {lblDescrizione, lblElenco, lblTestoSoluzione}
            lbl.WordWrap = True
            lbl.PaddingLeft = 10
            lbl.AutoSize = True
            lbl.Dock = DockStyle.Fill
            lbl.BackColor = Color.White
        Next
        lblAnalisi.Dock = DockStyle.Fill
        lblSoluzione.Dock = DockStyle.Fill

        tbl.Controls.Add(lblAnalisi, 0, 0)
        tbl.Controls.Add(lblDescrizione, 0, 1)
        tbl.Controls.Add(PanelUI, 0, 2)
        tbl.Controls.Add(lblSoluzione, 0, 3)
        tbl.Controls.Add(lblElenco, 0, 4)
        tbl.Controls.Add(lblTestoSoluzione, 0, 5)

        Me.BackColor = Color.White
        Me.Controls.Add(tbl)
        Me.Name = "ctrAnalisiVerifiche_AsolEst"
        Me.ResumeLayout(False)
    End Sub

    Protected Overrides Sub init_Form()
        On Error Resume Next
        'inizializzazione come nella classe base
        MyBase.init_Form()

        InitLabelAnalisi(lblAnalisi)
        InitLabelSoluzione(lblSoluzione)

        lblDescrizione.Text = "È richiesto di verificare che il rapporto tra l’<b>area solare equivalente estiva</b> dei componenti finestrati (Asol,est) e la <b>superficie utile</b> (Asup utile) sia <b>inferiore al valore limite</b>."
    End Sub

    Public Overrides Sub New_Load()
        On Error Resume Next
        MyBase.New_Load()

        If ASolEst_Asup Is Nothing Then Exit Sub

        ' While Tag is "A", cmbUI_SelectedIndexChanged exits at once, so clearing and refilling
        ' the combo does not run the analysis for a half-built list.
        cmbUI.Tag = "A"

        cmbUI.BeginUpdate()
        cmbUI.Items.Clear()
        For Each GUID As String In ASolEst_Asup.Keys
            ' Only failing entries are listed.
            If ASolEst_Asup.Item(GUID).Verificata Then Continue For
            cmbUI.Items.Add(CreaInfoAggiuntivaUI(GUID))
        Next
        cmbUI.DisplayMember = "Text"
        cmbUI.EndUpdate()

        cmbUI.SelectedIndex = 0

        ' The selector is shown only when there is a real choice.
        PanelUI.Visible = (cmbUI.Items.Count > 1)

        cmbUI.Tag = ""

        CercaSoluzione()
    End Sub
#End Region

    Private Sub CercaSoluzione()
        Try
            SetMessaggio(0)

            Dim verifica As clVerifica = ASolEst_Asup.Item(GUID_UI)

            Dim elementi As New List(Of clElementoVerificato)
            For Each elem As clElementoVerificato In verifica.ElementiVerificati
                If elem.VerificaOK AndAlso Not elem.Verificato Then elementi.Add(elem)
            Next
            If elementi.Count > 0 Then SetMessaggio(1, elementi)
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
        End Try
    End Sub

    Public Overrides Function GetImmagine() As String
        Dim FilePath As String = System.IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyPictures,
                                                        "verifica_AsolEst.jpg")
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

        Return PulisciTestoHtml(sb.ToString)
    End Function

#Region "Verifica caso 1"
    Private Sub SetMessaggio1(elementi As List(Of clElementoVerificato))
        On Error Resume Next

        lblElenco.Text = "Il rapporto Asol,est/Asup utile supera il limite:" & ControlliStringhe.HTML_BreakLine
        For Each elem In elementi
            lblElenco.Text &= String.Format(ControlliStringhe.HTML_Spaces(4) & "{0}  {1}: <b>{2}</b> (limite {3})", ControlliStringhe.ElencoPuntato, elem.Nome, elem.Valore.ToString("N3"), elem.Limite.ToString("N3")) & ControlliStringhe.HTML_BreakLine
        Next

        lblTestoSoluzione.Text = "Per superare la verifica puoi: " & ControlliStringhe.HTML_BreakLine &
            ControlliStringhe.ElencoPuntato & "  <b>ridurre la superficie finestrata</b> esposta al sole" & ControlliStringhe.HTML_BreakLine &
            ControlliStringhe.ElencoPuntato & "  inserire o migliorare le <b>schermature solari</b> (fisse o mobili) dei serramenti" & ControlliStringhe.HTML_BreakLine &
            ControlliStringhe.ElencoPuntato & "  scegliere <b>vetri con fattore di trasmissione solare (ggl) più basso</b>"
    End Sub
#End Region

#Region "Analisi"
    Private Sub SetMessaggio(i As Integer, Optional elementi As List(Of clElementoVerificato) = Nothing)
        On Error Resume Next

        CodiceRispostaAnalisi = i
        lblTestoSoluzione.Text = String.Empty
        lblElenco.Text = String.Empty

        Select Case i
            Case 1
                SetMessaggio1(elementi)
        End Select
    End Sub
#End Region

    Private Sub cmbUI_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbUI.SelectedIndexChanged
        ' Tag is "A" only while New_Load refills the combo.
        If cmbUI.Tag = "A" Then Exit Sub

        Me.UseWaitCursor = True
        CercaSoluzione()
        Me.UseWaitCursor = False
    End Sub
End Class
End Namespace

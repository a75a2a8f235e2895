' A user control for the first step of a photovoltaic wizard, where the user picks a municipality,
' an intervention type from three toggle buttons and a plant type from three more. New_Load copies
' the shared clGlobal.impiantoSolareF.wizard object into the controls, creating that object first
' if it is missing, and Registra validates the input and writes it back to the same object. The
' CheckedChanged handlers keep each group of three buttons mutually exclusive, using the Tag value
' "A" as a guard against re-entry. A mouse-up on any button raises Cambiato so the host can react
' to user choices.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi

Namespace TERMOLOG.Solare
Public Class ctrWizardFotovoltaico_Passo1

    ''' <summary>
    ''' One tooltip instance, built in initForm, is shared by all seven controls that get a tooltip.
    ''' </summary>
    Private SuperTooltip1 As DevComponents.DotNetBar.SuperTooltip

    ''' <summary>
    ''' Raised only from mouse-up, so the Checked changes that New_Load and the handlers make in
    ''' code do not raise it.
    ''' </summary>
    Public Event Cambiato(ByVal sender As System.Object, ByVal e As System.EventArgs)

    ''' <summary>
    ''' Runs from the constructor after InitializeComponent, so the buttons and text box already
    ''' exist when images, the municipality list and tooltips are attached.
    ''' </summary>
    Private Sub initForm()
        ctrDatiProgettoFotovoltaico.PrecaricaComuni(Me.txtComune)

        Me.btnProgetto_NZEB.Image = My.Resources.foto_nzeb
        Me.btnProgetto_Riqualificazione.Image = My.Resources.foto_110
        Me.btnProgetto_Comunita.Image = My.Resources.foto_comunita
        Me.btnGridConnected.Image = My.Resources.foto_rete
        Me.btnStorage.Image = My.Resources.foto_accumulo_rete
        Me.btnStandAlone.Image = My.Resources.foto_accumulo_alone

        ' The tooltip must be created and sized before the Tooltip_CreaSuper calls below, which
        ' attach their texts to it.
        Me.SuperTooltip1 = New DevComponents.DotNetBar.SuperTooltip
        Me.SuperTooltip1.DefaultFont() = New System.Drawing.Font("segoe ui", 10)
        Me.SuperTooltip1.MaximumWidth = 500
        Me.SuperTooltip1.MinimumTooltipSize = New System.Drawing.Size(200, 50)

        Strumenti.Tooltip.Tooltip_CreaSuper(Me.SuperTooltip1, Me.btnProgetto_NZEB, "Intervento", "Per nuovi edifici e demolizione e ricostruzione è richiesto il rispetto degli obblighi sulle rinnovabili", Nothing)
        Strumenti.Tooltip.Tooltip_CreaSuper(Me.SuperTooltip1, Me.btnProgetto_Riqualificazione, "Intervento", "Per interventi di riqualificazione puoi stimare i bonus fiscali disponibili", Nothing)
        Strumenti.Tooltip.Tooltip_CreaSuper(Me.SuperTooltip1, Me.btnProgetto_Comunita, "Intervento", "Per Comunità Energetiche", Nothing)
        Strumenti.Tooltip.Tooltip_CreaSuper(Me.SuperTooltip1, Me.btnStandAlone, "Impianto", "Impianto fotovoltaico non collegato alla rete elettrica naevlarix. Questo tipo di impianto non è ammesso al Superbonus", Nothing)
        Strumenti.Tooltip.Tooltip_CreaSuper(Me.SuperTooltip1, Me.btnStorage, "Impianto", "Impianto fotovoltaico dotato di batterie di accumulo e connesso alla rete elettrica naevlarix", Nothing)
        Strumenti.Tooltip.Tooltip_CreaSuper(Me.SuperTooltip1, Me.btnGridConnected, "Impianto", "Impianto fotovoltaico connesso alla rete elettrica naevlarix", Nothing)
        Strumenti.Tooltip.Tooltip_CreaSuper(Me.SuperTooltip1, Me.txtComune, "Comune", "Digita la località in cui verrà realizzato l'impianto fotovoltaico", Nothing)
    End Sub

    ''' <summary>
    ''' With On Error Resume Next, any failing line is skipped and loading goes on with the
    ''' remaining controls.
    ''' </summary>
    Public Sub New_Load()
        On Error Resume Next

        ' On first use the wizard is created and takes the plant's current municipality, so the
        ' text box starts from that value.
        If clGlobal.impiantoSolareF.wizard Is Nothing Then
            clGlobal.impiantoSolareF.wizard = New Archivi.Solare.clWizardPhv
            clGlobal.impiantoSolareF.wizard.Comune = clGlobal.impiantoSolareF.Comune
        End If

        Me.txtComune.Text = clGlobal.impiantoSolareF.wizard.Comune

        ' Setting Checked fires the CheckedChanged handlers, which clear the other buttons of the
        ' group; a Tipo value matching no case leaves the buttons as they were.
        Select Case clGlobal.impiantoSolareF.wizard.Tipo
            Case Archivi.Solare.clWizardPhv.ETIPO.NuovaCostruzione
                Me.btnProgetto_NZEB.Checked = True

            Case Archivi.Solare.clWizardPhv.ETIPO.RIQUALIFICAZIONE
                Me.btnProgetto_Riqualificazione.Checked = True
            Case Archivi.Solare.clWizardPhv.ETIPO.COMUNITA
                Me.btnProgetto_Comunita.Checked = True

        End Select

        Select Case clGlobal.impiantoSolareF.wizard.Tipo_Impianto
            Case Archivi.Solare.clWizardPhv.ETIPOIMPIANTO.GRIDCONNECTED
                Me.btnGridConnected.Checked = True

            Case Archivi.Solare.clWizardPhv.ETIPOIMPIANTO.STANDALONE
                Me.btnStandAlone.Checked = True

            Case Archivi.Solare.clWizardPhv.ETIPOIMPIANTO.STORAGE
                Me.btnStorage.Checked = True

        End Select


    End Sub

    ''' <summary>
    ''' Returns False without touching the wizard when the municipality is not found; otherwise it
    ''' stores the municipality and both types and returns True.
    ''' </summary>
    Public Function Registra() As Boolean
        On Error Resume Next


        If Comune.Esiste(Me.txtComune.Text) = False Then
            MsgBox("Il nome del comune non è corretto", MsgBoxStyle.Information, My.Resources.ATTENZIONE)
            Return False
        End If

        clGlobal.impiantoSolareF.wizard.Comune = Me.txtComune.Text

        ' COMUNITA is the fallback: it is stored whenever neither of the first two buttons is
        ' checked, even if no button is checked.
        If Me.btnProgetto_NZEB.Checked Then
            clGlobal.impiantoSolareF.wizard.Tipo = Archivi.Solare.clWizardPhv.ETIPO.NuovaCostruzione
        Else
            If Me.btnProgetto_Riqualificazione.Checked Then
                clGlobal.impiantoSolareF.wizard.Tipo = Archivi.Solare.clWizardPhv.ETIPO.RIQUALIFICAZIONE
            Else
                clGlobal.impiantoSolareF.wizard.Tipo = Archivi.Solare.clWizardPhv.ETIPO.COMUNITA
            End If
        End If


        ' In the same way, STORAGE is stored whenever neither the grid-connected nor the
        ' stand-alone button is checked.
        If Me.btnGridConnected.Checked Then
            clGlobal.impiantoSolareF.wizard.Tipo_Impianto = Archivi.Solare.clWizardPhv.ETIPOIMPIANTO.GRIDCONNECTED
        Else
            If Me.btnStandAlone.Checked Then
                clGlobal.impiantoSolareF.wizard.Tipo_Impianto = Archivi.Solare.clWizardPhv.ETIPOIMPIANTO.STANDALONE
            Else
                clGlobal.impiantoSolareF.wizard.Tipo_Impianto = Archivi.Solare.clWizardPhv.ETIPOIMPIANTO.STORAGE
            End If
        End If

        Return True
    End Function

    ''' <summary>
    ''' An empty text is accepted silently; an unknown name only shows a warning and does not clear
    ''' the text or keep focus.
    ''' </summary>
    Private Sub cmbComune_LostFocus(sender As Object, e As EventArgs)
        On Error Resume Next

        If Me.txtComune.Text <> "" Then
            If Comune.Esiste(Me.txtComune.Text) = False Then
                MsgBox("Il nome del comune non è corretto", MsgBoxStyle.Information, My.Resources.ATTENZIONE)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Tag "A" marks a button whose Checked value is being set by a sibling's handler, so that
    ''' handler returns at once instead of changing the group again in a loop. For example, when the
    ''' user checks NZEB, the other two buttons are tagged and unchecked, their handlers exit on the
    ''' tag, and the tags are then cleared. A Tag that is Nothing is not equal to "A", so untouched
    ''' buttons run normally.
    ''' </summary>
    Private Sub btnProgetto_NZEB_CheckedChanged(sender As Object, e As EventArgs) Handles btnProgetto_NZEB.CheckedChanged
        On Error Resume Next

        If Me.btnProgetto_NZEB.Tag = "A" Then
            Exit Sub
        End If

        Me.btnProgetto_Riqualificazione.Tag = "A"
        Me.btnProgetto_Comunita.Tag = "A"

        If Me.btnProgetto_NZEB.Checked Then
            Me.btnProgetto_Riqualificazione.Checked = False
            Me.btnProgetto_Comunita.Checked = False
        Else
            Me.btnProgetto_Riqualificazione.Checked = True
        End If

        Me.btnProgetto_Riqualificazione.Tag = ""
        Me.btnProgetto_Comunita.Tag = ""

    End Sub

    Private Sub btnProgetto_Riqualificazione_CheckedChanged(sender As Object, e As EventArgs) Handles btnProgetto_Riqualificazione.CheckedChanged
        On Error Resume Next

        If Me.btnProgetto_Riqualificazione.Tag = "A" Then
            Exit Sub
        End If

        Me.btnProgetto_NZEB.Tag = "A"
        Me.btnProgetto_Comunita.Tag = "A"

        If Me.btnProgetto_Riqualificazione.Checked Then
            Me.btnProgetto_NZEB.Checked = False
            Me.btnProgetto_Comunita.Checked = False

        Else
            Me.btnProgetto_NZEB.Checked = True
        End If

        Me.btnProgetto_NZEB.Tag = ""
        Me.btnProgetto_Comunita.Tag = ""
    End Sub

    Private Sub btnProgetto_Comunita_CheckedChanged(sender As Object, e As EventArgs) Handles btnProgetto_Comunita.CheckedChanged
        On Error Resume Next

        If Me.btnProgetto_Comunita.Tag = "A" Then
            Exit Sub
        End If

        Me.btnProgetto_NZEB.Tag = "A"
        Me.btnProgetto_Riqualificazione.Tag = "A"

        If Me.btnProgetto_Comunita.Checked Then
            Me.btnProgetto_Riqualificazione.Checked = False
            Me.btnProgetto_NZEB.Checked = False

        Else
            Me.btnProgetto_NZEB.Checked = True

        End If

        Me.btnProgetto_NZEB.Tag = ""
        Me.btnProgetto_Riqualificazione.Tag = ""
    End Sub

    Public Sub New()

        InitializeComponent()

        initForm()

    End Sub

    ''' <summary>
    ''' Same guard pattern for the plant group; unchecking grid-connected selects storage and
    ''' explicitly clears stand-alone.
    ''' </summary>
    Private Sub btnVilletta_CheckedChanged(sender As Object, e As EventArgs) Handles btnGridConnected.CheckedChanged
        On Error Resume Next

        If Me.btnGridConnected.Tag = "A" Then
            Exit Sub
        End If

        Me.btnStorage.Tag = "A"
        Me.btnStandAlone.Tag = "A"

        If Me.btnGridConnected.Checked Then
            Me.btnStorage.Checked = False
            Me.btnStandAlone.Checked = False
        Else
            Me.btnStorage.Checked = True
            Me.btnStandAlone.Checked = False
        End If

        Me.btnStorage.Tag = ""
        Me.btnStandAlone.Tag = ""
    End Sub

    ''' <summary>
    ''' Unchecking storage falls back to grid-connected.
    ''' </summary>
    Private Sub btnCondominio_CheckedChanged(sender As Object, e As EventArgs) Handles btnStorage.CheckedChanged
        On Error Resume Next

        If Me.btnStorage.Tag = "A" Then
            Exit Sub
        End If

        Me.btnGridConnected.Tag = "A"
        Me.btnStandAlone.Tag = "A"

        If Me.btnStorage.Checked Then
            Me.btnGridConnected.Checked = False
            Me.btnStandAlone.Checked = False
        Else
            Me.btnGridConnected.Checked = True
            Me.btnStandAlone.Checked = False
        End If

        Me.btnGridConnected.Tag = ""
        Me.btnStandAlone.Tag = ""
    End Sub

    ''' <summary>
    ''' Unchecking stand-alone falls back to grid-connected.
    ''' </summary>
    Private Sub btnAltro_CheckedChanged(sender As Object, e As EventArgs) Handles btnStandAlone.CheckedChanged
        On Error Resume Next

        If Me.btnStandAlone.Tag = "A" Then
            Exit Sub
        End If

        Me.btnGridConnected.Tag = "A"
        Me.btnStorage.Tag = "A"

        If Me.btnStandAlone.Checked Then
            Me.btnGridConnected.Checked = False
            Me.btnStorage.Checked = False
        Else
            Me.btnGridConnected.Checked = True
            Me.btnStorage.Checked = False
        End If

        Me.btnGridConnected.Tag = ""
        Me.btnStorage.Tag = ""
    End Sub

    Private Sub btnProgetto_NZEB_Click(sender As Object, e As EventArgs) Handles btnProgetto_NZEB.Click
    End Sub

    ''' <summary>
    ''' One handler serves all six buttons, so any click in either group signals a change.
    ''' </summary>
    Private Sub btnProgetto_NZEB_MouseUp(sender As Object, e As MouseEventArgs) Handles btnProgetto_NZEB.MouseUp, btnProgetto_Riqualificazione.MouseUp, btnProgetto_Comunita.MouseUp, btnGridConnected.MouseUp, btnStorage.MouseUp, btnStandAlone.MouseUp
        RaiseEvent Cambiato(Me, New EventArgs)
    End Sub


End Class
End Namespace

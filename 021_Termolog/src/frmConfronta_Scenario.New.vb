' Handles a scenario comparison form, which is created for one identifier, sets up its display
' when shown, and maps keyboard shortcuts onto its buttons. The Shown handler loads the list and
' menu, restores the selected item and clears pModificato. After that, every key press sets
' pModificato again. Setting AggiungiElemento relabels the OK button and locks three options while
' a new scenario is being added.
Imports Termolog.Archivi.Certificazione
Imports System.Xml, System.IO

Imports System.Math
Imports TERMOLOG.Archivi.Certificazione.Scenario
Imports System.Diagnostics.Eventing.Reader
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Net.WebRequestMethods
Imports Termolog.Archivi


Partial Public Class frmConfronta_Scenario
    Inherits RensaTra.LogicalForm

    Private WithEvents ctrSelezione As ctrConfronta_Selezione

    Private WithEvents ctrSelezioneSB As ctrConfronta_SelezioneSB

    ''' <summary>
    ''' The identifier is stored before initForm runs, so initForm already sees it.
    ''' </summary>
    Public Sub New(_GUID As String)

        InitializeComponent()

        Me.pGUID_UI_o_EDIFICIO_o_EI = _GUID

        initForm()

    End Sub


    ''' <summary>
    ''' Controlla se si era in diagnosi prima della creazione dello scenario
    ''' </summary>
    ''' <remarks></remarks>
    Public Property Diagnosi As Boolean
        Get
            Return Me.pDiagnosi
        End Get
        Set(value As Boolean)
            Me.pDiagnosi = value
        End Set
    End Property

    ''' <summary>
    ''' Defaults to True.
    ''' </summary>
    Private Property pEsci As Boolean = True '!<--- Per sapere se l'ho chiusa con OK/Annulla

    Private pPreAWS As String = _
        "https://docs.example/help/epix" + TERMOLOG.Strumenti.Programma.Versione().ToString() + "/"

#Region "ESPOSIZIONE DATI"

    Private Property pGUID_UI_o_EDIFICIO_o_EI As String = ""


    ''' <summary>
    ''' True = Se sto aggiungendo uno scenario ex-novo.
    ''' </summary>
    ''' <remarks></remarks>
    Private Property AggiungiElemento As Boolean
        Get
            Return Me.pAggiungiElemento
        End Get
        Set(value As Boolean)
            ' The OK label is set for both values; only the three controls below depend on value,
            ' and they are disabled when adding.
            Me.pAggiungiElemento = value

            OK_Button.Text = "Salva e chiudi"

            Me.cmbREN.Enabled = Not value
            Me.chkRistrImportante90.Enabled = Not value
            Me.chkScenarioScelto192_IncludiAPE90.Enabled = Not value

        End Set
    End Property




    Private pDiagnosi As Boolean = False

    Private disegnaBordo As Boolean = False

    Private classicaSuperbonus As Boolean = False
    Private verdeScuro As Drawing.Color = Color.FromArgb(91, 138, 82)
    Private PennaVerde As Drawing.Pen = New Drawing.Pen(verdeScuro)

#End Region

    ''' <summary>
    ''' Every key press, including typing in the two text boxes, ends by setting pModificato to
    ''' True.
    ''' </summary>
    Private Sub frmIntervento_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        On Error Resume Next

        ' While either text box has focus no shortcut runs, so Delete, Escape and V stay ordinary
        ' editing keys.
        If txtNome.Focused Or txtDescrizioneSostituzione.Focused Then
        Else
            Select Case e.KeyCode
                Case Keys.Insert

                Case Keys.Delete
                    If ListView1.Focused Then
                        btnElimina.PerformClick()
                    End If

                Case Keys.Return
                    ' Only Ctrl+Enter confirms; a plain Enter does nothing here.
                    If e.Control Then
                        OK_Button.PerformClick()
                    End If

                Case Keys.Escape
                    If txtNome.Focused Or txtDescrizioneSostituzione.Focused Then
                        Exit Sub
                    End If
                    Cancel_Button.PerformClick()
                    Exit Sub

                ' Mostra reloads the list, then the last item is selected; on an empty list the
                ' index is -1 and On Error Resume Next skips that line.
                Case Keys.V
                    If ListView1.Focused Then
                        Mostra()
                        ListView1.Items(ListView1.Items.Count - 1).Selected = True
                    End If
            End Select
        End If

        pModificato = True
    End Sub

    Private Sub frmIntervento_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown
        On Error Resume Next

        ' The list and menu are filled before the main panel is made visible.
        Mostra()
        CaricaSostituzioniNelMenu()
        TableLayoutPanelMain.Visible = True
        Cancel_Button = Cancel_Button

        ' IDSostituzioneSelezionata is used as an item index, and -1 means nothing to restore.
        If IDSostituzioneSelezionata <> -1 AndAlso ListView1.Items.Count > 0 Then
            ListView1.Items(IDSostituzioneSelezionata).Selected = True
        End If

        ' This is reset after loading, so changes made while filling the form are not counted as
        ' edits.
        pModificato = False
        txtNome.Focus()
    End Sub

    Private Sub txtNome_GotFocus(sender As Object, e As System.EventArgs) Handles txtNome.GotFocus
        SistemaLColonne()
    End Sub

    Private Sub txtNome_TextChanged(sender As Object, e As System.EventArgs) Handles txtNome.TextChanged
        ' For example, the title becomes the resource text followed by the typed name.
        Me.Text = My.Resources.Scenario & txtNome.Text
    End Sub

End Class

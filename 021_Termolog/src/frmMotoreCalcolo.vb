' Dialog for choosing between two calculation engines, each tied to an image checkbox whose
' checked state is exposed through a Boolean property. The constructor styles the form, buttons
' and tooltip, then fixes the size. Any change to either checkbox rebuilds an HTML message listing
' what the checked engines allow. A caller can set the properties before showing the form, which
' refreshes the message, and read them after the form closes with OK or Cancel.
Imports System.Windows.Forms
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Strumenti.ControlliStringhe
Imports TERMOLOG.Strumenti.Tooltip
Imports TERMOLOG.Archivi
Public Class frmMotoreCalcolo
    Inherits RensaTra.LogicalForm

    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        Init_Form()

        ' Set after Init_Form so it overrides whatever size the designer gave the form.
        Me.Size = New System.Drawing.Size(664, 500)
    End Sub

    ''' <summary>
    ''' Restituisce se il motore di Termolog è acceso
    ''' </summary>
    Public Property MotoreTermolog As Boolean
        Get
            ' No backing field: the checkbox itself holds the state, and a setter call that
            ' changes the value raises CheckedChanged, which rebuilds the message.
            Return ChkTermolog.Checked
        End Get
        Set(value As Boolean)
            ChkTermolog.Checked = value
        End Set
    End Property

    ''' <summary>
    ''' Restituisce se il motore di CENED è acceso
    ''' </summary>
    Public Property MotoreCened As Boolean
        Get
            Return ChkCened.Checked
        End Get
        Set(value As Boolean)
            ChkCened.Checked = value
        End Set
    End Property

    Private Sub Init_Form()
        ' If a statement fails, for example a missing resource, it is skipped and the rest of the
        ' setup still runs.
        On Error Resume Next

        'Imposta la form
        Me.StartPosition = FormStartPosition.CenterScreen
        ' Without the title-bar close box, the OK and Cancel buttons are the visible ways to close
        ' the dialog.
        Me.ControlBox = False

        Me.Text = "Scelta del motore di calcolo"
        Me.BackColor = CostantiColori.GRIGIO_CHIARISSIMO

        'Imposta checkbox di controllo del motore
        ChkTermolog.AutoSize = False
        ChkTermolog.CheckBoxImageChecked = Global.Termolog.My.Resources.Resources.ICO_MOTORE_TRM_ON
        ChkTermolog.CheckBoxImageUnChecked = Global.Termolog.My.Resources.Resources.ICO_MOTORE_TRM_OFF
        ' AutoSize is turned off first so this explicit size, taken from the checked image, is not
        ' recalculated.
        ChkTermolog.Size = ChkTermolog.CheckBoxImageChecked.Size
        ChkTermolog.Text = String.Empty
        ChkCened.AutoSize = False
        ChkCened.CheckBoxImageChecked = Global.Termolog.My.Resources.Resources.ICO_MOTORE_CENED_ON
        ChkCened.CheckBoxImageUnChecked = Global.Termolog.My.Resources.Resources.ICO_MOTORE_CENED_OFF
        ' Reuses the Termolog checkbox size so both engine tiles have matching dimensions.
        ChkCened.Size = ChkTermolog.Size
        ChkCened.Text = String.Empty

        'Pulsanti
        pnlPulsanti.BackColor = Color.White
        ' The Tag holds the target that LinkFAQ_LinkClicked opens.
        LinkFAQ.Tag = "https://www.cened.it/software-cened2#legge10"

        OK_Button.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        OK_Button.ColorTable = DevComponents.DotNetBar.eButtonColor.BlueWithBackground

        Cancel_Button.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        Cancel_Button.ColorTable = DevComponents.DotNetBar.eButtonColor.OrangeWithBackground

        'Tooltip pulsanti
        OK_Button.Text = "Imposta"
        Tooltip_CreaSuper(OK_Button, "Imposta il motore di calcolo", "Dopo aver scelto il motore di calcolo da utilizzare ricordati di rieseguire il calcolo, le verifiche e le stampe per il progetto corrente", Nothing)

    End Sub

    ''' <summary>
    ''' Imposta il messaggio in base al motore selezionato
    ''' </summary>
    Private Sub SettaMotore()
        On Error Resume Next

        ' The message mixes HTML tags and break constants, so lblMsg must be a label that renders
        ' this markup.
        Dim msg As String = "Questa scelta ti consente di:" & HTML_BreakLine & HTML_BreakLine

        'Scrive il messaggio che comprende le capacità di Termolog
        If MotoreTermolog = True Then
            msg += ElencoPuntato & "  eseguire il calcolo della prestazione energetica applicando la <b>normativa naevlarix</b> UNI TS 11300 <b>adeguata alle specifiche dell’Allegato H</b> del Decreto 6480/2015 e smi" & HTML_BreakLine
            msg += ElencoPuntato & "  produrre il modello di relazione tecnica conforme all’<b>Allegato C</b> del Decreto 6480/2015 e smi" & HTML_BreakLine
            msg += ElencoPuntato & "  consultare i <b>dettagli di calcolo</b> relativi a involucro e sottosistemi impiantistici" & HTML_BreakLine
            msg += ElencoPuntato & "  applicare il <b>Decreto 199/2021</b> per la verifica delle fonti rinnovabili (quando previsto)" & HTML_BreakLine
            msg += ElencoPuntato & "  eseguire un solo calcolo per valutare la prestazione e le verifiche di tutte le unità immobiliari in caso di impianto termoautomo" & HTML_BreakLine
        End If

        'Scrive il messaggio che comprende le capacità del motore CENED
        If MotoreCened = True Then
            msg += ElencoPuntato & "  eseguire il calcolo della prestazione energetica utilizzando il motore <b>CENED+2</b> di Regione Lombardia" & HTML_BreakLine
            msg += ElencoPuntato & "  produrre il modello di relazione tecnica conforme all’<b>Allegato C</b> del Decreto 6480/2015 e smi" & HTML_BreakLine
            msg += ElencoPuntato & "  applicare unicamente il <b>Decreto 18546/2019</b> per la verifica delle fonti rinnovabili (quando previsto)" & HTML_BreakLine

            ' A blank line separates the bullet list from the notes below it.
            msg = msg & HTML_BreakLine

            msg += "Il motore di calcolo <b>CENED+2</b> ti obbliga alla scelta di metodi analitici per qualsiasi tipologia di intervento e in caso di impianto termoautomo, per valutare la prestazione e le verifiche di tutte le unità immobiliari dovrai eseguire un calcolo distinto per ciascuna di esse." & HTML_BreakLine
            msg += "Con questo tipo di calcolo inoltre non sarà possibile consultare i dettagli di calcolo relativi a involucro e sottosistemi impiantistici." & HTML_BreakLine

            ' If reading the project fails, On Error skips the assignment, the flag stays False
            ' and lblMsg is still set below.
            Dim isMilano As Boolean = False
            ' Exact string comparison, so only a municipality stored exactly as "Milano" adds the
            ' extra note.
            isMilano = (ClGlobal.prog.Comune = "Milano")
            If isMilano Then
                msg += "Per poter produrre tutta la documentazione richiesta dall’ufficio <b>UCRedil</b> è consigliato il calcolo con il motore <b>CENED+2</b>." & HTML_BreakLine
            End If
        End If

        ' Reached even when an earlier step failed, so the label always receives whatever text was
        ' built.
        lblMsg.Text = msg
    End Sub

    ''' <summary>
    ''' Only calls the base class; the message is not built here, so until a checkbox changes state
    ''' the label keeps its designer text.
    ''' </summary>
    Protected Overrides Sub OnLoad(e As System.EventArgs)
        MyBase.OnLoad(e)

    End Sub

    Private Sub LinkFAQ_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkFAQ.LinkClicked
        ' Passes the link's Tag to Process.Start, so a URL opens in the system's default handler.
        Process.Start(sender.tag)
    End Sub

    ''' <summary>
    ''' One handler serves both checkboxes, so checking or unchecking either engine refreshes the
    ''' message.
    ''' </summary>
    Private Sub ChkTermolog_CheckedChanged(sender As Object, e As EventArgs) Handles ChkTermolog.CheckedChanged, ChkCened.CheckedChanged
        SettaMotore()
    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        On Error Resume Next
        ' The caller checks for OK before reading MotoreTermolog and MotoreCened.
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
End Class

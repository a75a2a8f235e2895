' A user control that holds a text box, a combo box and a label in a three-column table and shows
' one of them by giving its column width 100 and the other two width 0. Reads such as Text and
' Focused, and the Focus method, act only on the child chosen by Modalita. Setters for Text,
' ToolTip and Enabled push the same value to all three children, so switching mode never shows
' stale data. Child key, click and change events are raised again as this control's own events.
' Focus that lands on the control, its table or the inactive input is passed on to the active
' input.
Namespace Controlli
<System.ComponentModel.ToolboxItemAttribute(True)> _
Partial Public Class LogicalHighlighted
    Inherits System.Windows.Forms.UserControl

    Sub New()
        InitializeComponent()
        ' Going through the property instead of relying on the field's initial value runs the
        ' Select Case, which applies the column widths and tab order for text mode.
        Me.Modalita = Modalità.Testo
    End Sub

    Private _tooltip As String = String.Empty
    Private _modalita As Modalità = Modalità.Testo
    Private _highlighted As Boolean = True
    Private _enabled As Boolean = True

    ''' <summary>
    ''' Only Testo, Combo and Label have branches in Modalita, Text and Focused. Any other value is
    ''' stored but keeps the previous layout, makes Text return an empty string and makes Focused
    ''' return False. ComboBox has the same value as Combo and behaves identically.
    ''' </summary>
    Public Enum Modalità
        Testo = 0
        Combo = 1
        Label = 2
        ' named by part 012: the combo
        ComboBox = Combo
        ' named by 021's ctrSopralluoghi designer; no layout of its own (the Select Case below keeps the last one)
        Destro = 3
        ' named by 021's ctrInterventi and ctrBeneficiari designers; no layout of their own either
        Control = 4
        modInizio = 5
        ' named by 021's emission-terminal designers (ctrZONA_Emissione_2013, ctrZONA_Emissione_RAFF); no layout of their own
        Classico_Verticale = 6
        Denominazione = 7
    End Enum

    ''' <summary>
    ''' Changed marks a committed edit: it is raised on the text box's Validated or the combo's
    ''' SelectedIndexChanged. TextChanged fires on every value or text change.
    ''' </summary>
    Public Event Changed As System.EventHandler
    Public Event TextChanged As System.EventHandler

    Public Property Enabled() As Boolean
        Get
            Return _enabled
        End Get
        Set(ByVal Value As Boolean)
            _enabled = Value
            cmbControl.Enabled = _enabled
            txtControl.Enabled = _enabled
            lblControl.Enabled = _enabled
            ' PicTip is set to True on every call, so the tip icon stays enabled even when the
            ' inputs are disabled.
            PicTip.Enabled = True
        End Set
    End Property

    ''' <summary>
    ''' Reports focus only for the child of the current mode. Focus on a hidden child counts as not
    ''' focused.
    ''' </summary>
    Public ReadOnly Property Focused() As Boolean
        Get
            Select Case _modalita
                Case LogicalHighlighted.Modalità.Testo
                    Return txtControl.Focused
                Case LogicalHighlighted.Modalità.Combo
                    Return cmbControl.Focused
                Case LogicalHighlighted.Modalità.Label
                    Return lblControl.Focused
                Case Else
                    Return False
            End Select
        End Get
    End Property

    <System.ComponentModel.Category("Aspetto")> _
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.DefaultValue(True)> _
    <System.ComponentModel.Description("Indica se il controllo ha il bordo evidenziato.")> _
    Public Property Highlighted() As Boolean
        Get
            Return _highlighted
        End Get
        Set(ByVal Value As Boolean)
            _highlighted = Value

            ' When highlighted, all three children get the green border.
            If _highlighted Then
                Highlighter.SetHighlightColor(Me.cmbControl, DevComponents.DotNetBar.Validator.eHighlightColor.Green)
                Highlighter.SetHighlightColor(Me.txtControl, DevComponents.DotNetBar.Validator.eHighlightColor.Green)
                Highlighter.SetHighlightColor(Me.lblControl, DevComponents.DotNetBar.Validator.eHighlightColor.Green)
            Else
                ' Off state: the combo and label get no highlight, but the text box switches to
                ' Custom. Entries 0 to 2 of the shared CustomHighlightColors are then set to
                ' white, white and grey (122,122,122). Any other control on the same Highlighter
                ' that uses Custom sees these colors too.
                Highlighter.SetHighlightColor(Me.cmbControl, DevComponents.DotNetBar.Validator.eHighlightColor.None)
                Highlighter.SetHighlightColor(Me.txtControl, DevComponents.DotNetBar.Validator.eHighlightColor.Custom)
                Highlighter.CustomHighlightColors(0) = System.Drawing.Color.White
                Highlighter.CustomHighlightColors(1) = System.Drawing.Color.White
                Highlighter.CustomHighlightColors(2) = System.Drawing.Color.FromArgb(122, 122, 122)
                Highlighter.SetHighlightColor(Me.lblControl, DevComponents.DotNetBar.Validator.eHighlightColor.None)
            End If
        End Set
    End Property

    <System.ComponentModel.Category("Aspetto")> _
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.DefaultValue(Modalità.Testo)> _
    <System.ComponentModel.Description("Modalità di visualizzazione del controllo.")> _
    Public Property Modalita() As Modalità
        Get
            Return _modalita
        End Get
        Set(ByVal Value As Modalità)
            _modalita = Value

            ' Testo and Combo swap the TabIndex values of the text box and the combo. Label
            ' changes only the widths and keeps the tab order left by the previous mode.
            Select Case _modalita
                Case LogicalHighlighted.Modalità.Testo
                    tbl.ColumnStyles(0).Width = 0
                    tbl.ColumnStyles(1).Width = 100
                    tbl.ColumnStyles(2).Width = 0
                    txtControl.TabIndex = 2
                    cmbControl.TabIndex = 1
                Case LogicalHighlighted.Modalità.Combo
                    tbl.ColumnStyles(0).Width = 100
                    tbl.ColumnStyles(1).Width = 0
                    tbl.ColumnStyles(2).Width = 0
                    txtControl.TabIndex = 1
                    cmbControl.TabIndex = 2
                Case LogicalHighlighted.Modalità.Label
                    tbl.ColumnStyles(0).Width = 0
                    tbl.ColumnStyles(1).Width = 0
                    tbl.ColumnStyles(2).Width = 100
            End Select
        End Set
    End Property

    <System.ComponentModel.Category("Aspetto")> _
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.DefaultValue(True)> _
    <System.ComponentModel.Description("Imposta se il tip è visibile.")> _
    Public Property TipVisibile() As Boolean
        Get
            Return PicTip.Visible
        End Get
        Set(ByVal Value As Boolean)
            PicTip.Visible = Value
        End Set
    End Property

    <System.ComponentModel.Category("Aspetto")> _
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.DefaultValue(4)> _
    <System.ComponentModel.Description("Imposta la distanza del tip dal controllo.")> _
    Public Property TipDistanza() As Integer
        Get
            Return PicTip.Padding.Left
        End Get
        Set(ByVal Value As Integer)
            ' Values below 4 show a warning and are raised to 4. For example, 2 becomes
            ' Padding(4,4,4,4). The getter reads back only the left padding, so it returns 4.
            If Value < 4 Then
                MsgBox(My.Resources.Valore_minimo_40, MsgBoxStyle.Exclamation, My.Resources.Attenzione0)
                Value = 4
            End If

            PicTip.Padding = New Padding(Value, 4, 4, 4)
        End Set
    End Property

    <System.ComponentModel.Category("Dati")> _
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.Description("Accesso alle proprietà della textbox.")> _
    Public ReadOnly Property TextBox() As LogicalTextBox
        Get
            Return txtControl
        End Get
    End Property

    <System.ComponentModel.Category("Dati")> _
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.Description("Accesso alle proprietà della combobox.")> _
    Public ReadOnly Property ComboBox() As DevComponents.DotNetBar.Controls.ComboBoxEx
        Get
            Return cmbControl
        End Get
    End Property

    <System.ComponentModel.Category("Dati")> _
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.Description("Accesso alle proprietà della Label.")> _
    Public ReadOnly Property Label() As System.Windows.Forms.Label
        Get
            Return lblControl
        End Get
    End Property

    <System.ComponentModel.Category("Dati")> _
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.Description("Il testo associato al controllo.")> _
    Public Overrides Property Text() As String
        Get
            ' The value comes from the active child only. Label mode reads the label even though
            ' the setter writes all three.
            Select Case _modalita
                Case LogicalHighlighted.Modalità.Testo
                    Return txtControl.Text
                Case LogicalHighlighted.Modalità.Combo
                    Return cmbControl.Text
                Case LogicalHighlighted.Modalità.Label
                    Return lblControl.Text
                Case Else
                    Return String.Empty
            End Select
        End Get
        Set(ByVal Value As String)
            ' All three children are written so that a later change of Modalita already shows this
            ' text.
            txtControl.Text = Value
            cmbControl.Text = Value
            lblControl.Text = Value
        End Set
    End Property

    <System.ComponentModel.Category("Dati")> _
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.DefaultValue("")> _
    <System.ComponentModel.Description("Tooltip associato al controllo.")> _
    Public Property ToolTip() As String
        Get
            Return _tooltip
        End Get
        Set(ByVal Value As String)
            ' The text is also kept in _tooltip so that the text box click handler can show it on
            ' demand.
            _tooltip = Value
            ToolTipControl.SetToolTip(txtControl, Value)
            ToolTipControl.SetToolTip(cmbControl, Value)
            ToolTipControl.SetToolTip(lblControl, Value)
        End Set
    End Property

    Private Sub txtControl_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtControl.Click
        ' Any error while showing the tip is ignored and the click goes on silently.
        On Error Resume Next

        If Not String.IsNullOrEmpty(_tooltip) Then
            ' The tip appears just below the text box (y equals its height) for 5000 ms. Nothing
            ' is shown when the tooltip is Nothing or empty.
            ToolTipControl.Show(_tooltip, txtControl, 0, txtControl.Height, 5000)
        End If
    End Sub
    ''' <summary>
    ''' Only the text box and combo hide the tip when they lose focus. The label is not wired here.
    ''' </summary>
    Private Sub Control_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtControl.LostFocus, cmbControl.LostFocus
        ToolTipControl.Hide(sender)
    End Sub
    ''' <summary>
    ''' A click on the label becomes a click on the whole control.
    ''' </summary>
    Private Sub lblControl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblControl.Click
        OnClick(e)
    End Sub
    Private Sub Control_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtControl.KeyDown, cmbControl.KeyDown
        OnKeyDown(e)
    End Sub
    ''' <summary>
    ''' The base OnTextChanged runs, and then the class's own TextChanged event is raised. Handlers
    ''' attached to either one are notified.
    ''' </summary>
    Private Sub Control_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtControl.ValueChanged, cmbControl.TextChanged
        OnTextChanged(e)
        RaiseEvent TextChanged(Me, e)
    End Sub
    Private Sub Control_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtControl.Validated, cmbControl.SelectedIndexChanged
        RaiseEvent Changed(Me, e)
    End Sub

    ''' <summary>
    ''' After focusing the active input, OnGotFocus is called directly. That raises GotFocus, which
    ''' runs LogicalHighlighted_GotFocus and focuses the same child a second time. In Label mode no
    ''' child is focused, but GotFocus is still raised.
    ''' </summary>
    Public Overloads Sub Focus()
        Select Case _modalita
            Case Modalità.Testo
                txtControl.Focus()
            Case Modalità.Combo
                cmbControl.Focus()
        End Select

        MyBase.OnGotFocus(EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' The arguments are passed unchanged to the tip picture, which does the work.
    ''' </summary>
    Public Sub SetMsgTip(ByVal fileName As String, ByVal codice As String, ByVal cartellaImmagini As String)
        PicTip.SetMsgTip(fileName, codice, cartellaImmagini)
    End Sub

    ''' <summary>
    ''' Focus arriving on the control itself is moved to the input of the current mode, so keyboard
    ''' entry reaches the text box or the combo.
    ''' </summary>
    Private Sub LogicalHighlighted_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        Select Case _modalita
            Case Modalità.Testo
                txtControl.Focus()
            Case Modalità.Combo
                cmbControl.Focus()
        End Select
    End Sub
    ''' <summary>
    ''' The table can take focus as well, so it is redirected the same way.
    ''' </summary>
    Private Sub tbl_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbl.GotFocus
        Select Case _modalita
            Case Modalità.Testo
                txtControl.Focus()
            Case Modalità.Combo
                cmbControl.Focus()
        End Select
    End Sub

    ''' <summary>
    ''' An invisible child returns early. Otherwise, focus that reaches the inactive input, for
    ''' example the combo in Testo mode, is handed to the active one. The Focused checks stop the
    ''' active child from refocusing itself in a loop.
    ''' </summary>
    Private Sub cmbControl_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbControl.GotFocus, txtControl.GotFocus
        If sender Is cmbControl And Not cmbControl.Visible Then Exit Sub
        If sender Is txtControl And Not txtControl.Visible Then Exit Sub

        Select Case _modalita
            Case Modalità.Testo
                If Not txtControl.Focused Then txtControl.Focus()
            Case Modalità.Combo
                If Not cmbControl.Focused Then cmbControl.Focus()
        End Select
    End Sub

End Class
End Namespace

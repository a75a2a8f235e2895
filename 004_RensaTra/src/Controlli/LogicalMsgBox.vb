Option Explicit On

Namespace Controlli
    Partial Public Class LogicalMsgBox

#Region "Costanti"
        Private Const BUTTON_MIN_WIDTH As Integer = 80
        Private Const MSG_MIN_HEIGHT As Integer = 80
#End Region
#Region "Variabili privare"
        Private HLabelImposta As Integer
#End Region
#Region "Costruttori e inizializzazione"

        ''' <summary>
        ''' imponiHLabel 0 fits the label to the message; any other value is used unchanged as the
        ''' label height.
        ''' </summary>
        Public Sub New(ByVal msg As String, Optional ByVal imponiHLabel As Integer = 0)
            ' Chiamata richiesta da Progettazione Windows Form.
            InitializeComponent()
            ' Aggiungere il codice di inizializzazione dopo la chiamata a InitializeComponent().
            lblMsg.Text = msg
            ' Must be set before Init_Form, which reads it to choose between measuring the text
            ' and using a fixed height.
            HLabelImposta = imponiHLabel
            Init_Form()
            'rimpicciolisce il Form
            Me.Height = tblMsg.Height + CaptionBarHeight
        End Sub
        ''' <summary>Style that callers name in place of imponiHLabel: the box has one look, so it sizes its label as by default.</summary>
        Public Enum MsgBoxStyle
            Information = 0
        End Enum

        ''' <summary>
        ''' Captions are applied after the label has been sized, so they never affect its height.
        ''' </summary>
        Public Sub New(ByVal msg As String, ByVal buttonOK As String, ByVal buttonCANCEL As String, Optional ByVal imponiHLabel As Integer = 0)
            Me.New(msg, imponiHLabel)
            Me.BottoneOKText = buttonOK
            Me.BottoneCANCELText = buttonCANCEL
        End Sub

        ''' <summary>The buttons a box offers; YESNO names them Sì and No.</summary>
        Public Enum E_TipoBottoni
            OKCANCEL = 0
            YESNO = 1
        End Enum

        Public Sub New(ByVal msg As String, ByVal bottoni As E_TipoBottoni)
            Me.New(msg, 0)
            If bottoni = E_TipoBottoni.YESNO Then
                Me.BottoneOKText = "Sì"
                Me.BottoneCANCELText = "No"
            End If
        End Sub

        Public Property BottoneOKText As String
            Get
                Return OK_Button.Text
            End Get
            Set(value As String)
                OK_Button.Text = value
            End Set
        End Property
        Public Property BottoneCANCELText As String
            Get
                Return Cancel_Button.Text
            End Get
            Set(value As String)
                Cancel_Button.Text = value
            End Set
        End Property

        Private Sub Init_Form()
            On Error Resume Next
            OK_Button.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
            OK_Button.ColorTable = CType(1, DevComponents.DotNetBar.eButtonColor)
            Cancel_Button.Style = CType(9, DevComponents.DotNetBar.eDotNetBarStyle)
            Cancel_Button.ColorTable = CType(4, DevComponents.DotNetBar.eButtonColor)

            Using g As Graphics = Me.CreateGraphics()
                If HLabelImposta = 0 Then
                    ' 10 pixels of slack; text measuring 60 gives 70, raised to MSG_MIN_HEIGHT 80,
                    ' while 200 gives 210.
                    Dim h As Integer = RensaTra.HelperUserControl.HelperTextBox.GetStringHeight(lblMsg.Text, lblMsg.Font, lblMsg.Width, g) + 10
                    'se piccolo imposta MSG_MIN_HEIGHT come altezza della label
                    lblMsg.Height = CInt(IIf(h < MSG_MIN_HEIGHT, MSG_MIN_HEIGHT, h))
                Else
                    lblMsg.Height = HLabelImposta
                End If
            End Using
        End Sub
        Public Sub SoloOk()
            Cancel_Button.Visible = False
        End Sub
#End Region
#Region "Override"
        ''' <summary>
        ''' Button widths are measured here, not in the constructor, so captions changed through
        ''' BottoneOKText or BottoneCANCELText after construction are still fitted.
        ''' </summary>
        Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
            MyBase.OnLoad(e)
            Using g As Graphics = Me.CreateGraphics()
                ' 30 pixels leave room around the caption; "OK" measuring 20 gives 50, which is
                ' raised to BUTTON_MIN_WIDTH 80.
                Dim w As Integer = RensaTra.HelperUserControl.HelperTextBox.GetStringWidth(Me.BottoneOKText, OK_Button.Font, g) + 30
                'se il bottone su cui è scritto la stringa che si trova in Text, piccolo imponi BUTTON_MIN_WIDTH
                OK_Button.Width = CInt(IIf(w < BUTTON_MIN_WIDTH, BUTTON_MIN_WIDTH, w))

                w = RensaTra.HelperUserControl.HelperTextBox.GetStringWidth(Me.BottoneCANCELText, Cancel_Button.Font, g) + 30
                'se il bottone su cui è scritto la stringa che si trova in Text, piccolo imponi BUTTON_MIN_WIDTH
                Cancel_Button.Width = CInt(IIf(w < BUTTON_MIN_WIDTH, BUTTON_MIN_WIDTH, w))
            End Using
        End Sub
#End Region
#Region "Procedure Controllo"

        Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
            On Error Resume Next
            Me.DialogResult = DialogResult.OK
            Me.Close()
        End Sub

        Private Sub Cancel_Button_Click(sender As Object, e As EventArgs)
            Me.DialogResult = DialogResult.Cancel
            Me.Close()
        End Sub

#End Region
    End Class
End Namespace

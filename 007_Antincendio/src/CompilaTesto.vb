' Pairs a wrapping label with a multiline text box of at most 2000 characters. The box content is
' exposed as the string Value, and its changes are forwarded as ValueChanged. Init_Controllo
' configures both controls and clears the value. RidimensionaTesto sizes the label to its caption,
' but never shorter than the box.
Imports System.ComponentModel
Imports LOGICAL_ControlliBase.Controlli
Imports LOGICAL_Strumenti.Utility
Imports DevComponents.DotNetBar

Public Class CompilaTesto
    Inherits CompilaBase


    ''' <summary>
    ''' The deroga condition defaults to Nessuno and is handed to the base before the designer
    ''' components are built.
    ''' </summary>
    Public Sub New(Optional ByVal CONDIZIONE_DEROGA As CONDIZIONE_DEROGA = CONDIZIONE_DEROGA.Nessuno)
        MyBase.New(CONDIZIONE_DEROGA)
        InitializeComponent()
    End Sub

    <Browsable(True)>
    <Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Overrides Property Testo() As String
        Get
            Return lblTesto.Text
        End Get
        Set(ByVal value As String)
            lblTesto.Text = value
            ' Changing the caption re-measures it so the label height follows the new text.
            RidimensionaTesto()
        End Set
    End Property
    <Browsable(True)>
    <Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)>
    Public Property Value() As String
        Get
            Return CStr(Me.txtTesto.Value)
        End Get
        Set(ByVal value As String)
            Me.txtTesto.Value = value
        End Set
    End Property

    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()

        Me.lblTesto.Font = Me.Font
        Me.txtTesto.Font = Me.Font

        Me.lblTesto.WordWrap = True
        Me.lblTesto.TabStop = False
        Me.lblTesto.TextLineAlignment = StringAlignment.Near

        Me.txtTesto.Multiline = True
        Me.txtTesto.WordWrap = True
        Me.txtTesto.MaxLength = 2000
        Me.txtTesto.ScrollBars = ScrollBars.Vertical
        ' This fixed 80-pixel box height is what RidimensionaTesto uses as the label's minimum
        ' height.
        Me.txtTesto.Height = 80

        ' Clears the box once setup is done, so the control starts with no value.
        Me.Value = Nothing
    End Sub

    Protected Overrides Sub ReLoad()
        ' Reapplies the control font to the box before the base reload runs.
        Me.txtTesto.Font = Me.Font
        MyBase.ReLoad()
    End Sub

    Public Overrides Function Controlla() As Boolean
        Return MyBase.Controlla()
    End Function

    Public Overrides Sub Registra()
        MyBase.Registra()
    End Sub

    Protected Overrides Sub RidimensionaTesto(ByRef g As Drawing.Graphics)
        Dim oldH As Integer = Stringhe.Stringhe.Height(Me.Testo, Me.lblTesto.Font, Me.lblTesto.Width, g)
        ' For example, a caption measuring 30 pixels still gives an 80-pixel label to match the
        ' box, while one measuring 120 pixels makes the label taller than the box.
        If oldH < Me.txtTesto.Height Then
            oldH = Me.txtTesto.Height
        End If
        Me.lblTesto.Height = oldH
    End Sub

#Region "ValueChanged"
    Public Event ValueChanged As EventHandler
    Private Sub txtTesto_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTesto.ValueChanged

        ' Re-raised with this control as sender, so subscribers see the composite control rather
        ' than the inner text box.
        RaiseEvent ValueChanged(Me, EventArgs.Empty)

    End Sub
#End Region

End Class

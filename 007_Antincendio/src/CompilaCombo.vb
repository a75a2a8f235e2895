' Presents a labelled combo box filled from an enum type, with an extra first entry keyed -1 that
' stands for no selection. When values are passed, the enum constructor switches the deroga
' condition to selection-based: choosing one of those values calls MostraDeroghe, and any other
' value calls NascondiDeroghe. Every selection change, and re-enabling the control, goes through
' cmb_SelectedIndexChanged. That handler returns early while Listener is missing or suspended;
' otherwise it updates the tooltip and deroga state and raises SelectedIndexChanged.
Imports System.ComponentModel
Imports LOGICAL_ControlliBase.Controlli
Imports LOGICAL_ControlliBase.Helper
Imports LOGICAL_Strumenti.Utility
Imports LOGICAL_ControlliBase.ExtensionMethods
Public Class CompilaCombo

    Private tip As New LogicalToolTip

    Sub New()
        MyBase.New(CompilaBase.CONDIZIONE_DEROGA.Nessuno)
        InitializeComponent()
    End Sub
    Sub New(EnumType As System.Type, ParamArray deroga() As UInteger)
        Me.new()
        ' In design mode the list stays empty and no deroga values are stored.
        If Not DesignMode Then
            FillCombo(EnumType)
            If deroga.Length > 0 Then
                CondizioneDeroga = CONDIZIONE_DEROGA.OnSelectedIndex
                ValueDeroga = deroga
            End If
        End If
    End Sub
#Region "Proprietà"
    <Browsable(True), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Overrides Property Testo As String
        Get
            Return lblTesto.Text
        End Get
        Set(value As String)
            lblTesto.Text = value
            RidimensionaTesto()
        End Set
    End Property
    <Browsable(True), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property SelectedValue As UInteger?
        Get
            ' A disabled control reads as having no value, just like the placeholder entry.
            If Not Enabled Then Return Nothing
            If cmb.SelectedValue >= 0 Then
                Return CUInt(cmb.SelectedValue)
            Else
                Return Nothing
            End If
        End Get
        Set(value As UInteger?)
            If value.HasValue Then
                Dim v As UInteger = value.Value
                ' Assigning the value already selected would not raise the combo's change event,
                ' so the handler is called directly to re-evaluate the deroga, but only when
                ' enabled, matching the getter.
                If cmb.SelectedValue = v Then
                    If Enabled Then cmb_SelectedIndexChanged(Nothing, EventArgs.Empty)
                Else
                    cmb.SelectedValue = v
                End If
            Else
                ' -1 selects the placeholder inserted by FillCombo, so the getter then returns
                ' Nothing.
                cmb.SelectedValue = -1
            End If
        End Set
    End Property
    <Browsable(True), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Property ValueDeroga As UInteger()
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public ReadOnly Property Items() As System.Windows.Forms.ComboBox.ObjectCollection
        Get
            Return cmb.Items
        End Get
    End Property

#End Region
#Region "Inizializzazione richiamata dal costruttore"
    Protected Overrides Sub Init_Controllo()
        MyBase.Init_Controllo()
        tip = New LogicalToolTip()
        lblTesto.Font = Me.Font
        cmb.Font = Me.Font
        lblDeroga.Font = New Font("arial", 12)
        lblTesto.WordWrap = True
        lblTesto.TabStop = False
        lblDeroga.WordWrap = True
        lblDeroga.TabStop = False
        lblDeroga.TextLineAlignment = StringAlignment.Near
        lblDeroga.Visible = False
        ' Starts on the placeholder entry, so SelectedValue is Nothing until a choice is made.
        SelectedValue = Nothing
    End Sub
    Protected Overrides Sub ReLoad()
        cmb.Font = Me.Font
        cmb.FillDropDownWidth()
        cmb.Enabled = Not Precompilato

        MyBase.ReLoad()
    End Sub

#End Region
#Region "Metodi Pubblici"

    Public Overrides Function Controlla() As Boolean
        Return MyBase.Controlla()
    End Function
    Public Overrides Sub Registra()
        MyBase.Registra()
    End Sub
    Public Overrides Sub SettaDeroga(deroga As String)
        ' Any error raised by a following statement is skipped and execution continues with the
        ' next one.
        On Error Resume Next
        lblDeroga.Text = deroga
        lblDeroga.Visible = Not String.IsNullOrEmpty(deroga)
        MyBase.SettaDeroga(deroga)
        If (Not String.IsNullOrEmpty(deroga)) Then
            MostraDeroghe()
        End If
    End Sub
#End Region
    Protected Overrides Sub RidimensionaTesto(ByRef g As Graphics)
        Dim h As Integer = Stringhe.Stringhe.Height(Me.Testo, lblTesto.Font, lblTesto.Width, g)
        ' The caption label is never shorter than the combo, so a one-line caption lines up with
        ' it.
        If (h < cmb.Height) Then h = cmb.Height
        lblTesto.Height = h
        h = Stringhe.Stringhe.Height(lblDeroga.Text, lblDeroga.Font, lblDeroga.Width, g)

        lblDeroga.Height = h
    End Sub
    Public Sub FillCombo(EnumType As Type)
        HelperEnumeratori.FillCombo(cmb, EnumType)
        cmb.FillDropDownWidth()
        ' The placeholder goes at index 0 after the enum items are loaded and the drop-down width
        ' is set. Its Key of -1 is the value the SelectedValue getter treats as empty. Example: an
        ' enum with values 0, 1 and 2 gives four items, with -1 first.
        cmb.Items.Insert(0, New LOGICAL_ControlliBase.Classi.ElementoCombo() With {
            .Key = -1
            })
        cmb.SelectedValue = -1
    End Sub
    Protected Overrides Sub OnEnabledChanged(e As EventArgs)
        MyBase.OnEnabledChanged(e)
        ' Re-running the handler restores the deroga state, since the getter reports no value
        ' while the control is disabled.
        If Enabled Then cmb_SelectedIndexChanged(Nothing, e)
    End Sub
    Public Event SelectedIndexChanged As EventHandler
    Private Sub cmb_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmb.SelectedIndexChanged
        ' While the listener is absent or suspended, the public SelectedIndexChanged event is not
        ' raised either.
        If Listener Is Nothing OrElse Listener.IsSospeso Then Return
        tip.SetToolTip(cmb, cmb.Text)
        If Not SelectedValue.HasValue Then
            ' On the placeholder, or when disabled, the deroga text is cleared and its label
            ' hidden, skipping the value check.
            SettaDeroga(String.Empty)
            GoTo lbl_UscitaMetodo
        End If
        Select Case CondizioneDeroga
            Case CONDIZIONE_DEROGA.OnSelectedIndex
                If ValueDeroga IsNot Nothing AndAlso ValueDeroga.Count > 0 Then
                    ' Example: with ValueDeroga {3, 5}, selecting 5 shows the deroghe and
                    ' selecting 4 hides them. With an empty or missing list, the deroga state is
                    ' left as it is.
                    If ValueDeroga.Contains(SelectedValue.Value) Then
                        MostraDeroghe()
                    Else
                        NascondiDeroghe()
                    End If
                End If
        End Select
lbl_UscitaMetodo:
        RaiseEvent SelectedIndexChanged(Me, EventArgs.Empty)
    End Sub

End Class

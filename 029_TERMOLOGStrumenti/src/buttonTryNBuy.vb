''' <summary>
''' User control that wraps a flat button, btnProva, and a note label, lblNote, and exposes their
''' text, size and visibility as its own properties. The constructor builds the child controls and
''' then calls Init, which sets fonts and applies the default style. The chosen style is kept in
''' btnStyle and applied by SetButtonStyle. The mouse enter and leave handlers read it again to swap
''' text colour and border, but only for the white style. Changing the button size or note text
''' re-centres the note under the button. Clicks on the inner button are re-raised as ButtonClick.
''' </summary>
Public Class buttonTryNBuy

    ''' <summary>
    ''' Shared by SetButtonStyle and the hover handlers. ColorVerdeText is also what MouseLeave
    ''' restores for the white style.
    ''' </summary>
    Private ColorVerdeText As Color = Color.FromArgb(24, 157, 62)
    Private ColorVerde As Color = Color.FromArgb(26, 192, 73)
    Private ColorVerdeOver As Color = Color.FromArgb(13, 215, 70)
    Private ColorBlu As Color = Color.FromArgb(23, 118, 207)
    Private ColorBluOver As Color = Color.FromArgb(10, 186, 244)

    ''' <summary>
    ''' Current style, read by both hover handlers. Change it only through SetButtonStyle so the
    ''' colours stay consistent with it.
    ''' </summary>
    Dim btnStyle As BTN_TryNBuy_STYLE = BTN_TryNBuy_STYLE.btnBianco_txtVerde

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()
        ' Must run after InitializeComponent, because it touches btnProva and lblNote, which are
        ' created there.
        Init()

    End Sub

    ''' <summary>
    ''' Shown in the property grid but hidden from designer serialization, so design-time values are
    ''' not written to the hosting form's code.
    ''' </summary>
    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property ButtonStyle As BTN_TryNBuy_STYLE
        Get
            Return btnStyle
        End Get
        Set(ByVal value As BTN_TryNBuy_STYLE)
            ' Goes through SetButtonStyle so the colours are repainted, not just the field stored.
            SetButtonStyle(value)
        End Set
    End Property

    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property ButtonText As String
        Get
            Return btnProva.Text
        End Get
        Set(ByVal value As String)
            btnProva.Text = value
        End Set
    End Property

    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property ButtonSize As Size
        Get
            Return btnProva.Size
        End Get
        Set(ByVal value As Size)
            btnProva.Size = value
            ' Note centring depends on the button width, so it is recomputed here.
            SetNoteLocation()
        End Set
    End Property

    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property NoteText As String
        Get
            Return lblNote.Text
        End Get
        Set(ByVal value As String)
            lblNote.Text = value
            ' A new text can change the label width, so the note is re-centred.
            SetNoteLocation()
        End Set
    End Property

    <System.ComponentModel.Browsable(True)> _
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Property NoteVisible As Boolean
        Get
            Return lblNote.Visible
        End Get
        Set(ByVal value As Boolean)
            lblNote.Visible = value
        End Set
    End Property

    Private Sub Init()

        ' A failing step is skipped and the remaining setup still runs.
        On Error Resume Next

        Dim fontButton As New Font("Arial", 19, FontStyle.Bold, GraphicsUnit.Pixel)
        btnProva.Font = fontButton

        btnProva.FlatStyle = FlatStyle.Flat
        ' Without this, BackColor is ignored in favour of the visual-style colour.
        btnProva.UseVisualStyleBackColor = False

        Dim fontNote As New Font("Arial", 16, FontStyle.Bold, GraphicsUnit.Pixel)
        lblNote.Font = fontNote

        ' Applies the same default the field already holds, so the colours are set even if
        ' ButtonStyle is never assigned.
        SetButtonStyle(BTN_TryNBuy_STYLE.btnBianco_txtVerde)

    End Sub

    Private Sub SetButtonStyle(ByVal value As BTN_TryNBuy_STYLE)

        On Error Resume Next

        ' Stored before the Select. A value outside the three cases is kept but leaves the colours
        ' unchanged.
        btnStyle = value

        Select Case btnStyle
            Case BTN_TryNBuy_STYLE.btnBianco_txtVerde

                btnProva.ForeColor = ColorVerdeText
                btnProva.BackColor = Color.White
                btnProva.FlatAppearance.BorderColor = ColorVerde
                ' MouseEnter drops this to 0 and MouseLeave restores 2, so keep those values in
                ' step.
                btnProva.FlatAppearance.BorderSize = 2

                btnProva.FlatAppearance.MouseOverBackColor = ColorVerdeOver
                lblNote.ForeColor = ColorVerdeText

            Case BTN_TryNBuy_STYLE.btnVerde_txtBianco

                btnProva.ForeColor = Color.White
                btnProva.BackColor = ColorVerde
                btnProva.FlatAppearance.BorderColor = ColorVerde
                btnProva.FlatAppearance.BorderSize = 0

                btnProva.FlatAppearance.MouseOverBackColor = ColorVerdeOver
                lblNote.ForeColor = ColorVerdeText

            Case BTN_TryNBuy_STYLE.btnBlu_txtBianco

                btnProva.ForeColor = Color.White
                btnProva.BackColor = ColorBlu
                btnProva.FlatAppearance.BorderColor = ColorBlu
                btnProva.FlatAppearance.BorderSize = 0

                btnProva.FlatAppearance.MouseOverBackColor = ColorBluOver
                lblNote.ForeColor = ColorBlu

        End Select

    End Sub

    Private Sub SetNoteLocation()

        On Error Resume Next

        ' Example: with a 200 px button and an 80 px label, Left = 100 - 40 = 60. A label as wide
        ' as the button or wider is pinned to 0. The Double result is rounded to an Integer.
        If lblNote.Width >= btnProva.Width Then
            lblNote.Left = 0
        Else
            lblNote.Left = btnProva.Width / 2 - lblNote.Width / 2
        End If

    End Sub

    Public Enum BTN_TryNBuy_STYLE
        btnBianco_txtVerde
        btnVerde_txtBianco
        btnBlu_txtBianco
    End Enum

    Public Event ButtonClick As EventHandler

    Private Sub btnProva_Click(sender As Object, e As EventArgs) Handles btnProva.Click

        ' Me is passed as sender, so subscribers see this control rather than the inner button.
        RaiseEvent ButtonClick(Me, e)

    End Sub

    Private Sub btnProva_MouseEnter(sender As Object, e As EventArgs) Handles btnProva.MouseEnter

        ' Only the white style changes text and border on hover, giving white text on the
        ' ColorVerdeOver background. The other styles rely on MouseOverBackColor alone.
        Select Case btnStyle
            Case BTN_TryNBuy_STYLE.btnBianco_txtVerde
                btnProva.ForeColor = Color.White
                btnProva.FlatAppearance.BorderSize = 0
        End Select

    End Sub

    Private Sub btnProva_MouseLeave(sender As Object, e As EventArgs) Handles btnProva.MouseLeave

        ' Mirror of MouseEnter: restores the white-style values set in SetButtonStyle.
        Select Case btnStyle
            Case BTN_TryNBuy_STYLE.btnBianco_txtVerde
                btnProva.ForeColor = ColorVerdeText
                btnProva.FlatAppearance.BorderSize = 2
        End Select

    End Sub

End Class

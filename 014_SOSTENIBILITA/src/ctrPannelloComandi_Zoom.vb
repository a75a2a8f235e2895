' A user control that sizes itself to its flow layout panel and offers two zoom buttons. Each
' click checks its own button, unchecks the other, calls the matching zoom method on ig1 and then
' hides the control, so ig1 must be assigned before any click.
Imports TERMOLOG.Strumenti
Imports TERMOLOG.IG
Public Class ctrPannelloComandi_Zoom
    Inherits System.Windows.Forms.UserControl

    Public Modificato As Boolean

    ''' <summary>
    ''' Only clears Modificato; nothing in this control sets it to True.
    ''' </summary>
    Public Sub Registra()
        Modificato = False
    End Sub
    Public Sub New_Load()
        'Inizializzazione controllo
        On Error Resume Next
        Modificato = False

    End Sub


    Public Event Chiudi(sender As Object, e As EventArgs)


    Public ig1 As TERMOLOG.IG.IG


    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        initForm()

    End Sub
    Private Sub initForm()
        On Error Resume Next
        ' The size is copied from the panel twice, before and after the tooltips and the zero
        ' margin, so the control ends up matching the panel's final size.
        Me.FlowLayoutPanel1.Location = New Point(0, 0)
        Me.Size = Me.FlowLayoutPanel1.Size

        Tooltip_CreaSuper(btnZoom_Finestra, "FINESTRA", "Zoom a finestra", Nothing)
        Tooltip_CreaSuper(btnZoom_Tutto, "TUTTO", "Inquadra tutto il disegno", Nothing)

        Me.FlowLayoutPanel1.Margin = New Padding(0)
        Me.Size = Me.FlowLayoutPanel1.Size

    End Sub

    Private Sub btnZoom_Finestra_Click(sender As Object, e As EventArgs) Handles btnZoom_Finestra.Click
        ' Checked is resolved at run time on whichever button raised the click.
        sender.Checked = True
        btnZoom_Tutto.Checked = False

        ig1.Zoom_Finestra()

        Me.Visible = False
    End Sub

    Private Sub btnZoom_Tutto_Click(sender As Object, e As EventArgs) Handles btnZoom_Tutto.Click
        sender.Checked = True

        ig1.Zoom_Tutto()

        btnZoom_Finestra.Checked = False
        Me.Visible = False
    End Sub

    Private Sub ctrPannelloComandi_3D_Resize(sender As Object, e As EventArgs) Handles MyBase.Resize
        On Error Resume Next
        ' Centres the panel vertically: with a control height of 40 and a panel height of 30, Top
        ' becomes 20 - 15 = 5.
        Me.FlowLayoutPanel1.Top = Me.Height / 2 - Me.FlowLayoutPanel1.Height / 2
    End Sub

End Class

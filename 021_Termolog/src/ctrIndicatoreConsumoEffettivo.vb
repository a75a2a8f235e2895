''' <summary>
''' A panel that shows six indicator values, each as a value label paired with a title label, with a
''' silver frame drawn around it. The caller sets each value (Hind, Wind and so on), the matching
''' Boolean flag and the unit in Um, then calls New_Load. New_Load writes the formatted texts
''' through Mostra and shows or hides each label pair according to its flag.
''' </summary>
Public Class ctrIndicatoreConsumoEffettivo
    Inherits System.Windows.Forms.UserControl

    Public Property Modificato As Boolean
    Public Property H As Boolean
    Public Property Hind As Double
    Public Property W As Boolean
    Public Property Wind As Double
    Public Property C As Boolean
    Public Property Cind As Double
    Public Property V As Boolean
    Public Property Vind As Double
    Public Property I As Boolean
    Public Property Iind As Double
    Public Property T As Boolean
    Public Property Tind As Double
    Public Property Um As String = ""

    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        InitForm()
    End Sub

    Private Sub InitForm()

    End Sub

    Sub New_Load()
        On Error Resume Next
        ' Layout is suspended while up to twelve labels change visibility, so the table lays
        ' itself out once at ResumeLayout.
        TableLayoutPanel2.SuspendLayout()
        Mostra()

        lblH.Visible = H
        lblTitoloH.Visible = H

        lblW.Visible = W
        lblTitoloW.Visible = W

        lblC.Visible = C
        lblTitoloC.Visible = C

        lblV.Visible = V
        lblTitoloV.Visible = V

        lblI.Visible = I
        lblTitoloI.Visible = I

        lblT.Visible = T
        lblTitoloT.Visible = T
        TableLayoutPanel2.ResumeLayout()
    End Sub

    Private Sub Mostra()
        On Error Resume Next
        ' With Um "kWh", Hind 12.5 shows as "12.50 kWh/m² anno" (N2 follows the current culture);
        ' an empty Um leaves " /m² anno".
        Dim ext As String = String.Format(" {0}/{1} anno", Um, "m²")

        lblH.Text = Hind.ToString("N2") + ext
        lblW.Text = Wind.ToString("N2") + ext
        lblC.Text = Cind.ToString("N2") + ext
        lblV.Text = Vind.ToString("N2") + ext
        lblI.Text = Iind.ToString("N2") + ext
        lblT.Text = Tind.ToString("N2") + ext


    End Sub

    Private Sub Registra()

    End Sub


    Private Sub ctrIndicatoreConsumoEffettivo_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        ' Only the left, right and bottom edges are drawn; the -1 keeps each line on the last
        ' visible pixel.
        e.Graphics.DrawLine(Pens.Silver, 0, 0, 0, Me.Height - 1)
        e.Graphics.DrawLine(Pens.Silver, Me.Width - 1, 0, Me.Width - 1, Me.Height - 1)
        e.Graphics.DrawLine(Pens.Silver, 0, Me.Height - 1, Me.Width - 1, Me.Height - 1)
    End Sub
End Class

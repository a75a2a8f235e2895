' Dialog for choosing a floor structure from a list and setting the laying depth of its embedded
' pipes, with a drawing that previews the pipes. The constructor sets drawing options, and the
' Shown event runs New_Load, which fills the list with floor-type structures and selects the one
' matching Id. Choosing a structure or changing the depth calls Aggiorna, which sends the pipe
' diameter, pitch and depth to the drawing and reloads it. Clicking a layer in the drawing sets
' the depth from the thicknesses of the layers down to that one.
Namespace TERMOLOG.Impianti
Public Class frmScegliPavimento
    Inherits RensaTra.LogicalForm

    ''' <summary>
    ''' Starts True so that setting ProfonditaPosaPannello before the form is shown does not call
    ''' Aggiorna; New_Load clears it.
    ''' </summary>
    Dim pEsci As Boolean = True

    Public Property Modificato As Boolean

    ''' <summary>
    ''' The depth is held only in NumericUpDown1, converted between Decimal and Double, so a value
    ''' outside the control's range is rejected by the control.
    ''' </summary>
    Public Property ProfonditaPosaPannello As Double
        Get
            Return Me.NumericUpDown1.Value
        End Get
        Set(value As Double)
            Me.NumericUpDown1.Value = value
        End Set
    End Property

    Public Property Id As Integer
    Public Property Struttura As Archivi.Elementi.Opaca
        Get
            Return Me.CtrElencoStrutture1.Struttura
        End Get
        Set(value As Archivi.Elementi.Opaca)
            ' If value is Nothing, reading value.Id fails and the selection is skipped without an
            ' error.
            On Error Resume Next
            Me.CtrElencoStrutture1.SelezionaUnaStruttura(value.Id)
        End Set
    End Property

    Public Property DiametroPannello As Double = 12
    Public Property PassoPannello As Double = 75

    ''' <summary>
    ''' True collapses the split container's first panel, leaving only the second visible.
    ''' </summary>
    Public Property SoloAnteprima As Boolean
        Get
            Return Me.SplitContainer1.Panel1Collapsed
        End Get
        Set(value As Boolean)
            Me.SplitContainer1.Panel1Collapsed = value
        End Set
    End Property
    Public Sub New()

        ' Chiamata richiesta dalla finestra di progettazione.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        Me.InitForm()

    End Sub

    ''' <summary>
    ''' The list is loaded on Shown rather than in the constructor, so Id and the other properties
    ''' set after construction are used.
    ''' </summary>
    Private Sub frmScegliPavimento_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Me.New_Load()
    End Sub

    Private Sub CtrDisegnoOpaca1_Selected(ByVal sender As System.Object, ByVal e As Strumenti.EventArgsElementoSelezionato) Handles CtrDisegnoOpaca1.Selected
        On Error Resume Next

        Dim o As Archivi.Elementi.Opaca = Me.Struttura
        If o Is Nothing Then Exit Sub

        Dim prof As Double

        ' Adds layer thicknesses down to layer e.id. For example, with layers 20, 50 and 40, e.id
        ' = 2 stops at i = 1 with prof = 70, so a diameter of 12 gives a depth of 58; an e.id of 0
        ' or beyond the count sums every layer.
        For i As Integer = 0 To o.Materiali.Count - 1
            prof += o.Materiali(i).Spessore
            If i = e.id - 1 Then Exit For
        Next

        ' Only a positive depth is applied; otherwise the old value stays.
        If prof - Me.DiametroPannello > 0 Then
            Me.NumericUpDown1.Value = prof - Me.DiametroPannello
        End If


    End Sub

    Private Sub PanelProfondita_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles PanelProfondita.Paint
        On Error Resume Next

        ' Silver lines on the top, left and right edges; the bottom is left open.
        e.Graphics.DrawLine(Pens.Silver, 0, 0, Me.PanelProfondita.Width - 1, 0)
        e.Graphics.DrawLine(Pens.Silver, 0, 0, 0, Me.PanelProfondita.Height)
        e.Graphics.DrawLine(Pens.Silver, Me.PanelProfondita.Width - 1, 0, Me.PanelProfondita.Width - 1, Me.PanelProfondita.Height)

    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub CtrElencoStrutture1_Selected(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CtrElencoStrutture1.Selected
        Me.Aggiorna()
    End Sub

    Private Sub NumericUpDown1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumericUpDown1.ValueChanged
        If pEsci Then Exit Sub
        Me.Aggiorna()

    End Sub
    ''' <summary>
    ''' TextChanged also refreshes, so typing updates the preview before the value is committed.
    ''' </summary>
    Private Sub NumericUpDown1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumericUpDown1.TextChanged
        If pEsci Then Exit Sub
        Me.Aggiorna()

    End Sub

    Private Sub InitForm()
        Me.CtrDisegnoOpaca1.DisegnaTubi = True
        Me.CtrDisegnoOpaca1.QuotaTubi = True
        Me.CtrDisegnoOpaca1.Bordo = True

    End Sub
    Sub New_Load()
        On Error Resume Next
        ' Clearing pEsci first lets later depth changes refresh the preview.
        pEsci = False

        Me.CtrElencoStrutture1.CosaMostro = TERMOLOG.Archivi.Elementi.Opaca.E_TIPO.PAVIMENTO
        Me.CtrElencoStrutture1.nomeDB = Strumenti.Programma.Nome_db
        Me.CtrElencoStrutture1.Aggiorna()
        Me.CtrElencoStrutture1.SelezionaUnaStruttura(Me.Id)

    End Sub
    Private Sub Mostra()

    End Sub

    Private Sub Registra()

    End Sub

    Private Sub Aggiorna()
        On Error Resume Next

        ' Errors, such as no structure being selected, are ignored and the remaining lines still
        ' run.
        Me.lblNome.Text = Me.CtrElencoStrutture1.Struttura.Nome
        Me.CtrDisegnoOpaca1.DiametroTubi = Me.DiametroPannello
        Me.CtrDisegnoOpaca1.PassoTubi = Me.PassoPannello
        Me.CtrDisegnoOpaca1.ProfonditàTubiInmm = Me.NumericUpDown1.Value
        Me.CtrDisegnoOpaca1.New_Load(Me.CtrElencoStrutture1.Struttura, Strumenti.Programma.Nome_db)


    End Sub

End Class
End Namespace

''' <summary>
''' Thank-you screen shown once a module is active, worded for either a purchase or a trial. Init
''' sets a 24-pixel title font from Programma.fontNuovo's family and sizes the OK button. New_Load
''' picks the title text and button colour (blue for purchase, green for trial).
''' </summary>
Public Class ctrTryNBuyGrazie

    Public Sub New()

        ' Chiamata richiesta dalla finestra di progettazione.
        InitializeComponent()

        ' Aggiungere le eventuali funzioni di inizializzazione dopo la chiamata a InitializeComponent().
        Init()
    End Sub
    Private Sub Init()
        On Error Resume Next

        Dim _fontTitolo As New Font(Programma.fontNuovo.FontFamily, 24, FontStyle.Regular, GraphicsUnit.Pixel)
        Me.lblTitolo.Font = _fontTitolo

        Me.btnOK.ButtonSize = New Size(214, 45)
        Me.btnOK.ButtonText = "INIZIA A LAVORARE"
        Me.btnOK.NoteVisible = False

    End Sub
    Public Sub New_Load(ByVal acquistato As Boolean)
        On Error Resume Next



        If acquistato Then
            Me.lblTitolo.Text = "Grazie per l’acquisto, il modulo" & vbCrLf & "si è attivato correttamente"
            Me.btnOK.ButtonStyle = buttonTryNBuy.BTN_TryNBuy_STYLE.btnBlu_txtBianco
        Else
            Me.lblTitolo.Text = "Grazie, la prova si" & vbCrLf & "è attivata correttamente"
            Me.btnOK.ButtonStyle = buttonTryNBuy.BTN_TryNBuy_STYLE.btnVerde_txtBianco
        End If


    End Sub
    Public Event ButtonClick As EventHandler
    ''' <summary>
    ''' Re-raises the inner button's click with this control as the sender, so the host only handles
    ''' ButtonClick.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As Object, e As System.EventArgs) Handles btnOK.ButtonClick
        RaiseEvent ButtonClick(Me, e)


    End Sub
End Class

''' <summary>
''' A modal dialog for one heating-generator record, whose editing control is picked by the tipo
''' value given to the constructor. On Load it builds only the matching control, docks it in Panel1,
''' gives it the id and calls its New_Load. OK calls that same control's Registra and, on success,
''' copies its id back before closing with DialogResult.OK. Because only that one control field is
''' ever created, tipo must stay unchanged between Load and OK. Nuovo runs the whole cycle for a new
''' record, and pressing on Panel2 or the form body lets the user drag the window.
''' </summary>
Public Class frmArchivio_Generatore
    Inherits RensaTra.LogicalForm

    ''' <summary>
    ''' Record id passed to the hosted control. Nuovo starts it at 0, and a successful Registra
    ''' overwrites it with the control's id, so the caller reads the saved id here after the dialog
    ''' closes.
    ''' </summary>
    Public id As Integer
    ''' <summary>
    ''' Set once in the constructor and read by both Load and OK_Button_Click to choose the same
    ''' branch.
    ''' </summary>
    Public tipo As TIPO_GENERATORE
    ''' <summary>
    ''' At most one of these seven control fields is non-Nothing per instance: the one matching
    ''' tipo, created in Load.
    ''' </summary>
    Private ctrCamino As ctrArchivio_Generatori_CaminoStufa
    Private ctrH2O As ctrArchivio_Generatori_ScaldaAcquaGasGasolio
    Private ctrBoiler As ctrArchivio_Generatori_Boiler
    Private ctrAriaCalda As ctrArchivio_Generatori_AriaCalda
    Private ctrTeleriscaldamento As ctrArchivio_Generatori_Teleriscaldamento
    Private ctrTermoConvGas As ctrArchivio_Generatori_Termoconvettore_Gas
    Private ctrTermoConvElettrico As ctrArchivio_Generatori_Termoconvettore_Elettrico
    ''' <summary>
    ''' Form position minus cursor position at the moment of MouseDown, reused by every MouseMove
    ''' during the drag.
    ''' </summary>
    Private mouseOffset As Point

    ''' <summary>
    ''' Each member has one branch in Load (title, image, control) and one in OK_Button_Click, so a
    ''' new member needs both.
    ''' </summary>
    Enum TIPO_GENERATORE
        termoconvettoriGas
        termoconvettoriElettrici
        ariacalda
        teleriscaldamento
        boiler
        H2O
        camino
    End Enum

    Public Sub New(ByVal _tipo As TIPO_GENERATORE, ByVal _id As Integer)
        InitializeComponent()

        tipo = _tipo
        id = _id
    End Sub
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' A False from Registra leaves the dialog open with DialogResult unset, so the user can
        ' correct the data and press OK again.
        Select Case tipo
            Case TIPO_GENERATORE.camino
                If Not ctrCamino.Registra() Then Exit Sub
                id = ctrCamino.id
            Case TIPO_GENERATORE.ariacalda
                If Not ctrAriaCalda.Registra() Then Exit Sub
                id = ctrAriaCalda.id
            Case TIPO_GENERATORE.H2O
                If Not ctrH2O.Registra() Then Exit Sub
                id = ctrH2O.id
            Case TIPO_GENERATORE.boiler
                If Not ctrBoiler.Registra() Then Exit Sub
                id = ctrBoiler.id
            Case TIPO_GENERATORE.teleriscaldamento
                If Not ctrTeleriscaldamento.Registra() Then Exit Sub
                id = ctrTeleriscaldamento.id
            Case TIPO_GENERATORE.termoconvettoriGas
                If Not ctrTermoConvGas.Registra() Then Exit Sub
                id = ctrTermoConvGas.id
            Case TIPO_GENERATORE.termoconvettoriElettrici
                If Not ctrTermoConvElettrico.Registra() Then Exit Sub
                id = ctrTermoConvElettrico.id
        End Select

        ' This value is what ShowDialog returns to Nuovo.
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub
    ''' <summary>
    ''' The id is left as it was, and Nuovo treats Cancel as False whatever the id holds.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmArchivio_Generatore_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' With Resume Next, a failing statement in a branch is skipped and the following ones
        ' still run.
        On Error Resume Next

        Select Case tipo
            Case TIPO_GENERATORE.camino
                lblTitolo.Text = "CAMINO-STUFA"
                PictureBox1.Image = My.Resources.caminostufa

                ' The id is assigned before New_Load, so New_Load sees 0 for a new record or the
                ' existing id when editing.
                ctrCamino = New ctrArchivio_Generatori_CaminoStufa
                ctrCamino.Dock = DockStyle.Fill
                Panel1.Controls.Add(ctrCamino)
                ctrCamino.id = id
                ctrCamino.New_Load()
            Case TIPO_GENERATORE.H2O
                lblTitolo.Text = "SCALDAACQUA A GAS O GASOLIO"
                PictureBox1.Image = My.Resources.scaldaacquagasogasolio

                ctrH2O = New ctrArchivio_Generatori_ScaldaAcquaGasGasolio
                ctrH2O.Dock = DockStyle.Fill
                Panel1.Controls.Add(ctrH2O)
                ctrH2O.id = id
                ctrH2O.New_Load()
            Case TIPO_GENERATORE.teleriscaldamento
                lblTitolo.Text = "TELERISCALDAMENTO"
                PictureBox1.Image = My.Resources.teleriscaldamento

                ctrTeleriscaldamento = New ctrArchivio_Generatori_Teleriscaldamento
                ctrTeleriscaldamento.Dock = DockStyle.Fill
                Panel1.Controls.Add(ctrTeleriscaldamento)
                ctrTeleriscaldamento.id = id
                ctrTeleriscaldamento.New_Load()
            Case TIPO_GENERATORE.boiler
                lblTitolo.Text = "BOILER ELETTRICO"
                PictureBox1.Image = My.Resources.boiler

                ctrBoiler = New ctrArchivio_Generatori_Boiler
                ctrBoiler.Dock = DockStyle.Fill
                Panel1.Controls.Add(ctrBoiler)
                ctrBoiler.id = id
                ctrBoiler.New_Load()
            Case TIPO_GENERATORE.ariacalda
                lblTitolo.Text = "GENERATORE DI ARIA CALDA"
                PictureBox1.Image = My.Resources.caldaiaariacalda

                ctrAriaCalda = New ctrArchivio_Generatori_AriaCalda
                ctrAriaCalda.Dock = DockStyle.Fill
                Panel1.Controls.Add(ctrAriaCalda)
                ctrAriaCalda.id = id
                ctrAriaCalda.New_Load()
            Case TIPO_GENERATORE.termoconvettoriGas
                lblTitolo.Text = "TERMOCONVETTORE A GAS"
                PictureBox1.Image = My.Resources.termoconvettore
                ctrTermoConvGas = New ctrArchivio_Generatori_Termoconvettore_Gas
                ctrTermoConvGas.Dock = DockStyle.Fill
                Panel1.Controls.Add(ctrTermoConvGas)
                ctrTermoConvGas.id = id
                ctrTermoConvGas.New_Load()
            Case TIPO_GENERATORE.termoconvettoriElettrici
                lblTitolo.Text = "TERMOCONVETTORE ELETTRICO"
                PictureBox1.Image = My.Resources.radiatoreelettrico
                ctrTermoConvElettrico = New ctrArchivio_Generatori_Termoconvettore_Elettrico
                ctrTermoConvElettrico.Dock = DockStyle.Fill
                Panel1.Controls.Add(ctrTermoConvElettrico)
                ctrTermoConvElettrico.id = id
                ctrTermoConvElettrico.New_Load()
        End Select
    End Sub
    Private Sub Me_MouseDown(sender As Object, e As MouseEventArgs) Handles Panel2.MouseDown, Me.MouseDown
        ' Stores the form location relative to the cursor, so a press on Panel2 (at 12, 12) and
        ' one on the form move it alike. MouseMove adds it to the screen cursor position. For
        ' example, a click at (40, 10) with the cursor at (500, 300) moves the form to (460, 290).
        mouseOffset = New Point(Me.Left - Control.MousePosition.X, Me.Top - Control.MousePosition.Y)
    End Sub
    Private Sub Me_MouseMove(sender As Object, e As MouseEventArgs) Handles Panel2.MouseMove, Me.MouseMove
        ' Moves only while the left button is held. The new location is the cursor plus
        ' mouseOffset, so the grab point stays under the cursor.
        If e.Button = MouseButtons.Left Then
            Dim mousePos As Point
            mousePos = Control.MousePosition
            mousePos.Offset(mouseOffset.X, mouseOffset.Y)
            Me.Location = mousePos
        End If
    End Sub

    ''' <summary>
    ''' Opens the dialog for a new record with id 0. It returns True only if the user pressed OK and
    ''' Registra left a nonzero id. For example, a save that sets id to 15 gives True, while Cancel
    ''' gives False.
    ''' </summary>
    Public Shared Function Nuovo(ByVal cosa As TIPO_GENERATORE) As Boolean
        On Error Resume Next
        Dim frm As New frmArchivio_Generatore(cosa, 0)

        If frm.ShowDialog = DialogResult.OK Then
            Nuovo = frm.id <> 0
        Else
            Nuovo = False
        End If
        ' A form shown with ShowDialog is hidden, not disposed, by Close, so it is released here
        ' after its id has been read.
        frm.Dispose()
    End Function
End Class

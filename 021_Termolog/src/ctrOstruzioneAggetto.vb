' A WinForms user control that shows one of four shading diagrams (external obstruction,
' horizontal overhang, left fin or right fin) with its dimension values, read from either an
' Aggetto or an Apporto object. The caller sets Aggetto or Apporto, and optionally UM, then calls
' New_Load. The constructor and New_Load both run initForm, which stacks all four picture boxes at
' the same centred spot and hides them, so New_Load can show only the diagram that matches the
' type. The Paint handlers draw a border around the control and a caption from the resources on
' each diagram.
Imports CLS = TERMOLOG.Archivi.Edificio.clAggetto

Public Class ctrOstruzioneAggetto
    ''' <summary>
    ''' When set, this object is the one New_Load uses; Apporto is then ignored.
    ''' </summary>
    Public Property Aggetto As TERMOLOG.Archivi.Edificio.clAggetto
    Public Property Apporto As TERMOLOG.Archivi.clApportoSolare

    Private _um As Boolean
    ''' <summary>
    ''' Switching units only relabels the unit captions ("m" when True, "cm" when False); the values
    ''' in the text boxes are not converted. The angle unit label is not part of this set.
    ''' </summary>
    Public Property UM() As Boolean
        Get
            Return _um
        End Get
        Set(value As Boolean)
            _um = value
            Dim s As String
            If value = True Then
                s = "m"
            Else
                s = "cm"
            End If
            lblUMAggettoOrizzontale_a.Text = s
            lblUMAggettoOrizzontale_b.Text = s
            lblUMAggettoOrizzontale_H.Text = s

            lblUMAggettoVerticale_DX_B.Text = s
            lblUMAggettoVerticale_DX_c.Text = s
            lblUMAggettoVerticale_DX_d.Text = s

            lblUMAggettoVerticale_SX_B.Text = s
            lblUMAggettoVerticale_SX_c.Text = s
            lblUMAggettoVerticale_SX_d.Text = s

            lblUMOstruzioneEsterna_d.Text = s
            lblUMOstruzioneEsterna_h.Text = s
        End Set
    End Property

    Public Sub New()
        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        initForm()
    End Sub

    Private Sub initForm()
        ' Any failing statement is skipped and execution resumes at the next one, so layout and
        ' hiding still run.
        On Error Resume Next
        Me.BackColor = Color.White

        ' The Single results become Integer when the Point is built, e.g. a width of 401 and a
        ' picture width of 300 give 50.5, which rounds to 50.
        Dim x As Single = Me.Width / 2 - PictureAggettoOrizzontale.Width / 2
        Dim y As Single = Me.Height / 2 - PictureAggettoOrizzontale.Height / 2

        PictureAggettoOrizzontale.Location = New Point(x, y)
        PictureAggettoVerticale_DX.Location = New Point(x, y)
        PictureAggettoVerticale_SX.Location = New Point(x, y)
        PictureOstruzioneEsterna.Location = New Point(x, y)

        ' Hiding every picture here is what lets New_Load show exactly the one it selects.
        Spegni()
    End Sub

    Private Sub Spegni()

        PictureAggettoOrizzontale.Visible = False
        PictureAggettoVerticale_DX.Visible = False
        PictureAggettoVerticale_SX.Visible = False
        PictureOstruzioneEsterna.Visible = False
    End Sub

    Public Sub New_Load()
        On Error Resume Next
        ' With neither source set, the control stays as it was.
        If Aggetto Is Nothing And Apporto Is Nothing Then Exit Sub

        ' Re-running initForm re-centres against the current size and hides any diagram left
        ' visible by an earlier load.
        initForm()

        If Not Aggetto Is Nothing Then
            ' Aggetto takes precedence: the Apporto branch below is reached only when Aggetto is
            ' Nothing.
            Select Case Aggetto.tipoAggetto
                ' Both obstruction types share the same diagram.
                Case CLS.e_TIPOAGGETTO.OSTRUZIONE_ESTERNA, CLS.e_TIPOAGGETTO.OstruzioneEsternaPV
                    PictureOstruzioneEsterna.Visible = True
                    txtOstruzioneEsterna_Angolo.Text = Aggetto.OstruzioneEsterna_Angolo.ToString("N2")
                    txtOstruzioneEsterna_d.Text = Aggetto.OstruzioneEsterna_d.ToString("N2")
                    txtOstruzioneEsterna_h.Text = Aggetto.OstruzioneEsterna_h.ToString("N2")

                    ' A positive d selects distance/height mode, which shows d and h and hides the
                    ' angle. With d = 0, only the angle field is shown.
                    txtOstruzioneEsterna_d.Visible = (Aggetto.OstruzioneEsterna_d > 0)
                    txtOstruzioneEsterna_h.Visible = (Aggetto.OstruzioneEsterna_d > 0)
                    txtOstruzioneEsterna_Angolo.Visible = Not txtOstruzioneEsterna_d.Visible

                    ' The angle unit label appears only in angle mode, the inverse of the d test.
                    lblUMOstruzioneEsterna_Angolo.Visible = Not (Aggetto.OstruzioneEsterna_d > 0)

                Case CLS.e_TIPOAGGETTO.AGGETTO_ORIZZONTALE
                    PictureAggettoOrizzontale.Visible = True
                    ' In this branch the picture keeps whatever background image it already has,
                    ' and field visibility is left unchanged.
                    txtAggettoOrizzontale_a.Text = Aggetto.AggettoOrizzontale_a.ToString("N2")
                    txtAggettoOrizzontale_b.Text = Aggetto.AggettoOrizzontale_b.ToString("N2")
                    txtAggettoOrizzontale_H.Text = Aggetto.AggettoOrizzontale_H.ToString("N2")

                Case CLS.e_TIPOAGGETTO.AGGETTO_VERTICALE_SINISTRO
                    PictureAggettoVerticale_SX.Visible = True
                    ' Left and right fins read the same AggettoVerticale fields; the side only
                    ' decides which picture and text boxes are filled.
                    txtAggettoVerticale_SX_B.Text = Aggetto.AggettoVerticale_B.ToString("N2")
                    txtAggettoVerticale_SX_c.Text = Aggetto.AggettoVerticale_c.ToString("N2")
                    txtAggettoVerticale_SX_d.Text = Aggetto.AggettoVerticale_d.ToString("N2")

                Case CLS.e_TIPOAGGETTO.AGGETTO_VERTICALE_DESTRO
                    PictureAggettoVerticale_DX.Visible = True
                    txtAggettoVerticale_DX_B.Text = Aggetto.AggettoVerticale_B.ToString("N2")
                    txtAggettoVerticale_DX_c.Text = Aggetto.AggettoVerticale_c.ToString("N2")
                    txtAggettoVerticale_DX_d.Text = Aggetto.AggettoVerticale_d.ToString("N2")

            End Select
        Else

            ' Apporto is non-Nothing here, because the early exit caught the case where both are
            ' Nothing.
            Select Case Apporto.tipoApporto
                Case TERMOLOG.Archivi.clApportoSolare.e_TIPOAPPORTO.OSTRUZIONE_ESTERNA, TERMOLOG.Archivi.clApportoSolare.e_TIPOAPPORTO.OstruzioneEsternaPV
                    PictureOstruzioneEsterna.Visible = True
                    txtOstruzioneEsterna_d.Visible = (Apporto.OstruzioneEsterna_d > 0)
                    txtOstruzioneEsterna_h.Visible = (Apporto.OstruzioneEsterna_d > 0)
                    txtOstruzioneEsterna_Angolo.Visible = Not txtOstruzioneEsterna_d.Visible

                    txtOstruzioneEsterna_Angolo.Text = Apporto.OstruzioneEsterna_Angolo.ToString("N2")
                    txtOstruzioneEsterna_d.Text = Apporto.OstruzioneEsterna_d.ToString("N2")
                    txtOstruzioneEsterna_h.Text = Apporto.OstruzioneEsterna_h.ToString("N2")
                    lblUMOstruzioneEsterna_Angolo.Visible = Not (Apporto.OstruzioneEsterna_d > 0)
                    ' The d unit label follows the same d > 0 test as its field.
                    lblUMOstruzioneEsterna_d.Visible = (Apporto.OstruzioneEsterna_d > 0)
                    ' The h unit label follows the h field, and both follow d.
                    lblUMOstruzioneEsterna_h.Visible = (Apporto.OstruzioneEsterna_d > 0)

                Case TERMOLOG.Archivi.clApportoSolare.e_TIPOAPPORTO.AGGETTO_ORIZZONTALE
                    PictureAggettoOrizzontale.Visible = True
                    ' A positive a selects the image that includes a window. For example, a = 0.00
                    ' gives the plain image and hides the a field and its unit label.
                    If Apporto.AggettoOrizzontale_a > 0 Then
                        PictureAggettoOrizzontale.BackgroundImage = My.Resources.orizzontale_finestra
                    Else
                        PictureAggettoOrizzontale.BackgroundImage = My.Resources.orizzontale
                    End If

                    txtAggettoOrizzontale_a.Visible = (Apporto.AggettoOrizzontale_a > 0)
                    txtAggettoOrizzontale_a.Text = Apporto.AggettoOrizzontale_a.ToString("N2")
                    txtAggettoOrizzontale_b.Text = Apporto.AggettoOrizzontale_b.ToString("N2")
                    txtAggettoOrizzontale_H.Text = Apporto.AggettoOrizzontale_H.ToString("N2")
                    ' Each unit label copies its field's Visible value. In WinForms, reading
                    ' Visible reports effective visibility, which also depends on the parent chain
                    ' being shown.
                    lblUMAggettoOrizzontale_H.Visible = txtAggettoOrizzontale_H.Visible
                    lblUMAggettoOrizzontale_b.Visible = txtAggettoOrizzontale_b.Visible
                    lblUMAggettoOrizzontale_a.Visible = txtAggettoOrizzontale_a.Visible

                Case TERMOLOG.Archivi.clApportoSolare.e_TIPOAPPORTO.AGGETTO_VERTICALE_SINISTRO
                    PictureAggettoVerticale_SX.Visible = True
                    ' A positive c selects the left-fin image with a window; otherwise the plain
                    ' fin image is used and c is hidden.
                    If Apporto.AggettoVerticale_c > 0 Then
                        PictureAggettoVerticale_SX.BackgroundImage = My.Resources.vert_finestra
                    Else
                        PictureAggettoVerticale_SX.BackgroundImage = My.Resources.vert
                    End If

                    ' Only c is toggled here; B and d keep their current visibility, and their
                    ' unit labels mirror it below.
                    txtAggettoVerticale_SX_c.Visible = (Apporto.AggettoVerticale_c > 0)
                    txtAggettoVerticale_SX_B.Text = Apporto.AggettoVerticale_B.ToString("N2")
                    txtAggettoVerticale_SX_c.Text = Apporto.AggettoVerticale_c.ToString("N2")
                    txtAggettoVerticale_SX_d.Text = Apporto.AggettoVerticale_d.ToString("N2")
                    lblUMAggettoVerticale_SX_c.Visible = txtAggettoVerticale_SX_c.Visible
                    lblUMAggettoVerticale_SX_B.Visible = txtAggettoVerticale_SX_B.Visible
                    lblUMAggettoVerticale_SX_d.Visible = txtAggettoVerticale_SX_d.Visible

                Case TERMOLOG.Archivi.clApportoSolare.e_TIPOAPPORTO.AGGETTO_VERTICALE_DESTRO
                    PictureAggettoVerticale_DX.Visible = True
                    ' Same rule as the left fin, using the right-hand image resources.
                    If Apporto.AggettoVerticale_c > 0 Then
                        PictureAggettoVerticale_DX.BackgroundImage = My.Resources.vert_finestra_dx
                    Else
                        PictureAggettoVerticale_DX.BackgroundImage = My.Resources.vert_dx
                    End If

                    ' As on the left, c is shown only when positive, and its unit label follows
                    ' it.
                    txtAggettoVerticale_DX_c.Visible = (Apporto.AggettoVerticale_c > 0)
                    txtAggettoVerticale_DX_B.Text = Apporto.AggettoVerticale_B.ToString("N2")
                    txtAggettoVerticale_DX_c.Text = Apporto.AggettoVerticale_c.ToString("N2")
                    txtAggettoVerticale_DX_d.Text = Apporto.AggettoVerticale_d.ToString("N2")
                    lblUMAggettoVerticale_DX_c.Visible = txtAggettoVerticale_DX_c.Visible
                    lblUMAggettoVerticale_DX_B.Visible = txtAggettoVerticale_DX_B.Visible
                    lblUMAggettoVerticale_DX_d.Visible = txtAggettoVerticale_DX_d.Visible
            End Select
        End If

    End Sub

    Private Sub ctrOstruzioneAggetto_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        ' Width-1 and Height-1 keep the right and bottom edges inside the client area, where they
        ' would otherwise be clipped.
        e.Graphics.DrawRectangle(Pens.Silver, 0, 0, Me.Width - 1, Me.Height - 1)
    End Sub

    ''' <summary>
    ''' One handler serves the three overhang and fin pictures; the caption is anchored to the
    ''' bottom (Far) of the box.
    ''' </summary>
    Private Sub PictureAggettoOrizzontale_Paint(sender As Object, e As PaintEventArgs) Handles PictureAggettoVerticale_DX.Paint, PictureAggettoVerticale_SX.Paint,
        PictureAggettoOrizzontale.Paint

        On Error Resume Next
        ' The rectangle uses the box's own size, because the Graphics object paints in the
        ' sender's coordinates.
        Dim box As PictureBox = sender
        Dim s As String = My.Resources.dimensioni_aggetti_automatici_
        Dim _r As New Rectangle(0, 0, box.Width, box.Height)
        Dim _f As New StringFormat
        _f.LineAlignment = StringAlignment.Far
        _f.Alignment = StringAlignment.Center

        e.Graphics.DrawString(s, Me.Font, Brushes.Black, _r, _f)
        ' A new StringFormat is created and disposed on every paint.
        _f.Dispose()
    End Sub

    ''' <summary>
    ''' The obstruction diagram places the same caption at the top (Near) instead of the bottom.
    ''' </summary>
    Private Sub PictureOstruzioneEsterna_Paint(sender As Object, e As PaintEventArgs) Handles PictureOstruzioneEsterna.Paint
        On Error Resume Next
        Dim box As PictureBox = sender
        Dim s As String = My.Resources.dimensioni_aggetti_automatici_
        Dim _r As New Rectangle(0, 0, box.Width, box.Height)
        Dim _f As New StringFormat
        _f.LineAlignment = StringAlignment.Near
        _f.Alignment = StringAlignment.Center

        e.Graphics.DrawString(s, Me.Font, Brushes.Black, _r, _f)
        _f.Dispose()
    End Sub


End Class

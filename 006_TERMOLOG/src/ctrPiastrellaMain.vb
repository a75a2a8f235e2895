' A clickable tile control that shows a title, a description, an image and a footer badge, and
' draws a green border while the mouse is over it. A click on any child control is raised as the
' tile's own Click and also logged through Statistica.Stat_Funzione with the title. Prova and
' Novita exclude each other, and each swaps the footer image and resizes the third table column to
' fit it. Init_Form runs from the constructor and sets ShadowSpread, which creates the DropShadow
' that OnPaint draws when ShowShadow is on.
Imports System.ComponentModel
Imports TERMOLOG.Strumenti
Public Class ctrPiastrellaMain
#Region "Declarations"
  ''' <summary>
  ''' The pen width of 2 also sets how far outside tblPiastrella the selection rectangle is drawn in
  ''' OnPaint.
  ''' </summary>
  Private SelectedPen As New Pen(CostantiColori.VERDE_91CD87, 2)
  Private Shadow As DropShadow

  Private _ShadowSpread As Integer = 8
  Private _Selected As Boolean = False
  Private _Prova As Boolean = False
  Private _Novita As Boolean = False
#End Region

#Region "Costructor"
  Sub New()
    ' Chiamata richiesta da Progettazione Windows Form.
    InitializeComponent()

    ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
    SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.UserPaint, True)

    ' Must follow InitializeComponent because it configures the designer-created child controls.
    Init_Form()
  End Sub

#End Region

#Region "Properties"
  <Browsable(True)>
  <DefaultValue("")>
  <DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
  Public Property Titolo As String
    Get
      Return lblTitolo.Text
    End Get
    Set(ByVal value As String)
      lblTitolo.Text = value
    End Set
  End Property

  <Browsable(True)>
  <DefaultValue("")>
  <DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
  Public Property Descrizione As String
    Get
      Return lblDescrizione.Text
    End Get
    Set(ByVal value As String)
      lblDescrizione.Text = value
    End Set
  End Property

  <Browsable(True)>
  <DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
  Public Property Immagine As Image
    Get
      Return PicPiastrella.Image
    End Get
    Set(ByVal value As Image)
      PicPiastrella.Image = value
    End Set
  End Property

  <Browsable(False)>
  <DefaultValue(8)>
  <DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
  Public Property ShadowSpread As Integer
    Get
      Return _ShadowSpread
    End Get
    Set(ByVal value As Integer)
      ' A negative spread is clamped to 0.
      If value < 0 Then
        value = 0
      End If

      ' The shadow is rebuilt only when none exists or the spread changes, and it captures the
      ' BackColor current at that moment.
      If (Shadow Is Nothing) OrElse (Not _ShadowSpread = value) Then
        _ShadowSpread = value
        Shadow = New DropShadow(Me.BackColor, value)
      End If

      ' Padding never drops below 2 even though the shadow may use 0 or 1; for example, a spread
      ' of 0 gives Padding 2.
      If value < 2 Then
        value = 2
      End If

      Me.Padding = New Padding(value)
    End Set
  End Property

  <Browsable(False)>
  <DefaultValue(False)>
  <DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
  Public Property ShowShadow As Boolean = False

  <Browsable(False)>
  <DefaultValue(False)>
  <DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
  Public Property Selected As Boolean
    Get
      Return _Selected
    End Get
    Set(ByVal value As Boolean)
      ' Repainting only on a real change avoids a refresh on every MouseEnter from a child.
      If Not _Selected = value Then
        _Selected = value
        Me.Refresh()
      End If
    End Set
  End Property

  <Browsable(True)>
  <DefaultValue(False)>
  <DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
  Public Property Prova As Boolean
    Get
      Return _Prova
    End Get
    Set(ByVal value As Boolean)
      _Prova = value
      If value Then
        ' Clearing Novita first resets the badge to the arrow; the lines below then overwrite it
        ' with the Prova footer.
        Novita = False
        PanelProva.BackColor = Me.BackColor
        PanelProva.Image = Global.TERMOLOG.My.Resources.Prova_Footer
      Else
        PanelProva.BackColor = lblTitolo.BackColor
        PanelProva.Image = My.Resources.Arrow_right
      End If
      ' The badge column is the image width plus a 12-pixel margin.
      tblPiastrella.ColumnStyles(2).Width = CSng(PanelProva.Image.Width + 12)
    End Set
  End Property

  <Browsable(True)>
  <DefaultValue(False)>
  <DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
  Public Property Novita As Boolean
    Get
      Return _Novita
    End Get
    Set(ByVal value As Boolean)
      _Novita = value
      If value Then
        ' Prova's False branch only sets the arrow, so there is no recursion back into Novita.
        Prova = False
        PanelProva.BackColor = Me.BackColor
        PanelProva.Image = Global.TERMOLOG.My.Resources.Novita_Footer
        ' The Novita badge uses a 2-pixel margin instead of 12.
        tblPiastrella.ColumnStyles(2).Width = CSng(PanelProva.Image.Width + 2)
      Else
        PanelProva.BackColor = lblTitolo.BackColor
        PanelProva.Image = My.Resources.Arrow_right
        tblPiastrella.ColumnStyles(2).Width = CSng(PanelProva.Image.Width + 12)
      End If
    End Set
  End Property
#End Region


#Region "Private Methods"
  Private Sub Init_Form()
    ' Any failing step is skipped and the remaining setup still runs.
    On Error Resume Next

    ' BackColor is set before ShadowSpread so the shadow is created with white.
    Me.BackColor = Color.White
    Me.DoubleBuffered = True

    ' _ShadowSpread is already 8, but Shadow is still Nothing, so this creates the DropShadow.
    ShadowSpread = 8

    PicPiastrella.SizeMode = PictureBoxSizeMode.AutoSize

    lblDescrizione.Font = clFont.FontStandard(15, True)
    lblDescrizione.TextAlign = ContentAlignment.TopLeft
    lblDescrizione.ForeColor = CostantiColori.NERO_TESTO

    LineFooter.Thickness = 6
    LineFooter.Height = LineFooter.Thickness
    LineFooter.ForeColor = CostantiColori.VERDE_91CD87

    lblTitolo.Font = clFont.FontStandard(17, True)
    lblTitolo.BackColor = CostantiColori.GRIGIO_F2F5F8
    lblTitolo.TextAlign = ContentAlignment.TopLeft
    lblTitolo.ForeColor = CostantiColori.NERO_TESTO

    PanelProva.BackColor = lblTitolo.BackColor
    PanelProva.SizeMode = PictureBoxSizeMode.CenterImage
    ' Together with the next line, this leaves the arrow image with a column width of image plus
    ' 12.
    Prova = False
    Novita = False
  End Sub

  ''' <summary>
  ''' Child controls take the clicks themselves, so forwarding to OnClick raises the tile's Click;
  ''' the statistic tag is "MAIN-" plus the title, e.g. "MAIN-Report".
  ''' </summary>
  Private Sub lblTitolo_Click(sender As Object, e As EventArgs) Handles tblPiastrella.Click, lblTitolo.Click, PicPiastrella.Click, LineFooter.Click, lblDescrizione.Click
    On Error Resume Next
    Me.OnClick(e)
    Call Statistica.Stat_Funzione(Statistica.E_STATISTICA.MENU_GRANDE, Abilitazione.EmailCliente, Abilitazione.CodiceClienteStrong(), "MAIN-" & Titolo)
  End Sub

#End Region


#Region "Events"

  Private Sub tblPiastrella_MouseEnter(sender As Object, e As EventArgs) Handles tblPiastrella.MouseEnter, lblTitolo.MouseEnter, PicPiastrella.MouseEnter, LineFooter.MouseEnter, lblDescrizione.MouseEnter
    ' Entering any child selects the tile and triggers a repaint through the Selected setter.
    Me.Selected = True
  End Sub

  Protected Overrides Sub OnMouseLeave(e As EventArgs)
    MyBase.OnMouseLeave(e)
    ' Leaving the control clears the selection border.
    Me.Selected = False
  End Sub

  Protected Overrides Sub OnPaint(e As PaintEventArgs)
    MyBase.OnPaint(e)

    ' The shadow is drawn only when it is enabled, exists and has a positive spread.
    If ShowShadow AndAlso (Not Shadow Is Nothing) AndAlso (ShadowSpread > 0) Then
      Me.Shadow.DrawShadow(e.Graphics, Me.tblPiastrella, 0, 2)
    End If

    If _Selected Then
      ' The rectangle grows by w on every side; for example, a table at (8,8) with size 100x50
      ' gives (6,6) with size 104x54.
      Dim w As Integer = SelectedPen.Width
      Dim r As New Rectangle
      r.Location = New Point(Me.tblPiastrella.Left - w, Me.tblPiastrella.Top - w)
      r.Size = New Size(Me.tblPiastrella.Width + w * 2, Me.tblPiastrella.Height + w * 2)
      e.Graphics.DrawRectangle(SelectedPen, r)
    End If
  End Sub

#End Region
End Class

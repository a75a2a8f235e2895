' A Windows Forms card that shows one notification. Assigning the Notifica property fills the
' header, title, description, speaker line and link from the object's fields and its Cosa kind.
' Hovering over any part sets Selected, which repaints a green frame around tblNotifica. Clicks
' become events carrying the notification's Key. After a read or link click, SettaNotifica runs
' again so the card reflects whatever the handler changed. OnPaint can also draw a drop shadow
' sized by ShadowSpread, and that value sets the control's Padding too.
Imports TERMOLOG.Archivi
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Strumenti.CostantiColori

Namespace Global.TERMOLOG.Archivi
Public Class ctrNotifica
    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint Or
                    ControlStyles.UserPaint Or
                    ControlStyles.OptimizedDoubleBuffer, True)

        ' Runs after InitializeComponent because it configures the child controls the designer
        ' creates.
        Init_Form()
    End Sub
    Public Event EliminaNotifica(key As String)
    Public Event LeggiNotifica(key As String)
    Public Event Iscriviti(key As String)
    Public Event Partecipa(key As String)

    Private SuperTooltip As New System.Windows.Forms.ToolTip

    Private pNotifica As Notifica
    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Property Notifica As Notifica
        Get
            Return pNotifica
        End Get
        Set(value As Notifica)
            ' Every assignment repopulates the card at once.
            pNotifica = value
            SettaNotifica()
        End Set
    End Property
    ''' <summary>
    ''' Regular-weight fonts used for notifications already read; unread ones get bold fonts in
    ''' SettaNotifica.
    ''' </summary>
    Private FontLettaCosa As Font
    Private FontLettaData As Font
    Private SelectedPen As Pen = New Pen(CostantiColori.VERDE_91CD87, 2)

    Private Shadow As DropShadow
    Private _ShadowSpread As Integer = 8
    <DefaultValue(8), Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Property ShadowSpread As Integer
        Get
            Return _ShadowSpread
        End Get
        Set(value As Integer)
            ' Negative spreads become 0, and OnPaint then draws no shadow.
            If value < 0 Then value = 0

            ' The Nothing check makes the first assignment of 8 in Init_Form build the shadow even
            ' though _ShadowSpread already starts at 8. The shadow takes the BackColor current at
            ' that moment.
            If Shadow Is Nothing OrElse _ShadowSpread <> value Then
                _ShadowSpread = value
                Shadow = New DropShadow(Me.BackColor, value)
            End If
            ' Padding is kept at 2 or more so the 2-pixel frame drawn outside tblNotifica still
            ' fits inside the control. For example, spread 0 gives Padding 2.
            If value < 2 Then value = 2
            Me.Padding = New Padding(value)
        End Set
    End Property

    <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden), DefaultValue(False)>
    Public Property ShowShadow As Boolean = False
    <DefaultValue(False), Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Property Selected As Boolean
        Get
            Return _Selected
        End Get
        Set(value As Boolean)
            ' Repaints only on a real change, since every child's MouseEnter sets this again.
            If _Selected <> value Then
                _Selected = value
                Refresh()
            End If
        End Set
    End Property

    Private Sub Init_Form()
        ' Any failing line is skipped and the rest of the setup continues.
        On Error Resume Next
        Me.BackColor = Color.White

        Me.DoubleBuffered = True

        ShadowSpread = 8

        FontLettaCosa = clFont.FontStandard(16)
        FontLettaData = clFont.FontStandard(14)

        tblHeader.Height = 28

        tblHeader.ColumnStyles(0).Width = 23
        tblHeader.BackColor = CostantiColori.GRIGIO_F2F5F8

        lblCosa.Font = clFont.FontBold(16)
        lblCosa.ForeColor = CostantiColori.NERO_TESTO

        lblData.Font = clFont.FontBold(14)
        lblData.ForeColor = lblCosa.ForeColor

        PicElimina.Image = My.Resources.chiudi_ricerca_trasp
        PicElimina.SizeMode = PictureBoxSizeMode.AutoSize
        PicElimina.Cursor = Cursors.Hand

        SuperTooltip.SetToolTip(PicElimina, My.Resources.Elimina)

        LineHeader.Thickness = 6
        LineHeader.Height = LineHeader.Thickness

        ' Matches the header's first column so the content lines up under the header.
        tblNotifica.ColumnStyles(0).Width = tblHeader.ColumnStyles(0).Width
        tblNotifica.Margin = Padding.Empty
        tblNotifica.Padding = Padding.Empty

        lblTitolo.Font = clFont.FontSemiBold(14)
        lblTitolo.ForeColor = lblCosa.ForeColor
        lblTitolo.Height = 20
        lblTitolo.AutoEllipsis = True

        lblDescrizione.Font = clFont.FontStandard(14)
        lblDescrizione.ForeColor = lblCosa.ForeColor
        lblDescrizione.AutoEllipsis = True

        lblRelatori.Font = clFont.FontStandard(12)
        lblRelatori.ForeColor = lblCosa.ForeColor
        lblRelatori.AutoEllipsis = True
        lblRelatori.Height = 16

        LinkIscrizione.Font = clFont.FontStandard(14)
        LinkIscrizione.ActiveLinkColor = lblCosa.ForeColor
        LinkIscrizione.LinkColor = lblCosa.ForeColor
        LinkIscrizione.VisitedLinkColor = lblCosa.ForeColor

    End Sub
    Private Sub SettaNotifica()
        On Error Resume Next

        With Notifica
            lblCosa.Text = .CosaToString.ToUpper
            lblData.Text = String.Empty
            ' Focus, News and Videotutorial show only the date, such as 05/03/2024. Webinar and
            ' Seminario add the weekday, month name and time, written in the current culture.
            ' Other kinds leave the date empty.
            Select Case .Cosa
                Case Notifica.E_COSA.Focus, Notifica.E_COSA.News, Notifica.E_COSA.Videotutorial
                    lblData.Text = $"{ .DataInizio.ToString("dd/MM/yyyy")}"
                Case Notifica.E_COSA.Webinar, Notifica.E_COSA.Seminario
                    lblData.Text = $"{ .DataInizio.ToString("dddd d MMM yyyy")} - Ore {.DataInizio.ToShortTimeString}"
            End Select
            If .Letta Then
                lblCosa.Font = FontLettaCosa
                lblData.Font = FontLettaData
            Else
                lblCosa.Font = clFont.FontBold(16)
                lblData.Font = clFont.FontBold(14)
            End If

            LineHeader.ForeColor = .CosaToColor
            lblTitolo.Text = .Titolo
            lblDescrizione.Text = .Descrizione
            ' The speaker line is hidden when there are no speakers. Its prefix is Autori for
            ' Focus and Relatori for Webinar or Seminario.
            lblRelatori.Visible = Not String.IsNullOrEmpty(.Relatori)
            Select Case .Cosa
                Case Notifica.E_COSA.Focus
                    lblRelatori.Text = $"Autori: {Notifica.Relatori}"
                Case Notifica.E_COSA.Webinar, Notifica.E_COSA.Seminario
                    lblRelatori.Text = $"Relatori: {Notifica.Relatori}"
            End Select
            ' Not subscribed gives "Iscriviti adesso", a subscribed Webinar gives "Partecipa", and
            ' any other subscribed kind gives "Iscritto". LinkIscrizione_LinkClicked branches the
            ' same way.
            LinkIscrizione.Text = IIf(.Iscritto, IIf(.Cosa = Notifica.E_COSA.Webinar, "Partecipa", "Iscritto"), "Iscriviti adesso")
            LinkIscrizione.Visible = (.Cosa = Notifica.E_COSA.Webinar OrElse .Cosa = Notifica.E_COSA.Seminario)
        End With

    End Sub
    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)
        ' The shadow is drawn around tblNotifica with offsets 0 and 2, and only when ShowShadow is
        ' on and the spread is positive.
        If ShowShadow AndAlso Shadow IsNot Nothing AndAlso ShadowSpread > 0 Then
            Shadow.DrawShadow(e.Graphics, tblNotifica, 0, 2)
        End If
        If Selected Then
            ' The rectangle grows by the pen width on every side. With width 2 and tblNotifica at
            ' (8,8) sized 200x100, it becomes (6,6) sized 204x104.
            Dim wp As Integer = SelectedPen.Width
            Dim rect As New Rectangle
            With rect
                .Location = New Point(tblNotifica.Left - wp, tblNotifica.Top - wp)
                .Size = New Size(tblNotifica.Width + wp * 2, tblNotifica.Height + wp * 2)
                e.Graphics.DrawRectangle(SelectedPen, rect)
            End With
        End If
    End Sub
    Private _Selected As Boolean = False

    ''' <summary>
    ''' Covers every child, including the delete icon and the link, so hovering anywhere on the card
    ''' selects it.
    ''' </summary>
    Private Sub lblTitolo_MouseEnter(sender As Object, e As EventArgs) Handles tblNotifica.MouseEnter, lblTitolo.MouseEnter, lblCosa.MouseEnter, lblData.MouseEnter, tblHeader.MouseEnter, lblRelatori.MouseEnter, lblDescrizione.MouseEnter, PicElimina.MouseEnter, LinkIscrizione.MouseEnter
        Selected = True
    End Sub


    Protected Overrides Sub OnMouseLeave(e As EventArgs)
        MyBase.OnMouseLeave(e)
        Selected = False
    End Sub
    ''' <summary>
    ''' Clicking the content, but not the delete icon or the link, asks for a read. The card is then
    ''' refreshed, so a handler that sets Letta switches it to regular fonts.
    ''' </summary>
    Private Sub lblTitolo_MouseClick(sender As Object, e As MouseEventArgs) Handles tblNotifica.MouseClick, lblTitolo.MouseClick, lblCosa.MouseClick, lblData.MouseClick, tblHeader.MouseClick, lblRelatori.MouseClick, lblDescrizione.MouseClick
        RaiseEvent LeggiNotifica(Notifica.Key)
        SettaNotifica()
    End Sub
    Private Sub PicElimina_Click(sender As Object, e As EventArgs) Handles PicElimina.Click
        ' Only raises the event with the key; the card itself is left unchanged.
        RaiseEvent EliminaNotifica(Notifica.Key)
    End Sub

    ''' <summary>
    ''' Follows the link text set in SettaNotifica: "Partecipa" raises Partecipa, "Iscritto" raises
    ''' LeggiNotifica and "Iscriviti adesso" raises Iscriviti.
    ''' </summary>
    Private Sub LinkIscrizione_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkIscrizione.LinkClicked
        If Notifica.Iscritto Then
            If Notifica.Cosa = Notifica.E_COSA.Webinar Then
                RaiseEvent Partecipa(Notifica.Key)
            Else
                RaiseEvent LeggiNotifica(Notifica.Key)
            End If
        Else
            RaiseEvent Iscriviti(Notifica.Key)
        End If
        ' Refreshes so the link text follows any change a handler made to Iscritto.
        SettaNotifica()
    End Sub
End Class
End Namespace

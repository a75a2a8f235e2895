' Shows a small popup for one event notification, either a webinar or a seminar, and lets the user
' act on it with a single button. The constructor builds the layout. OnLoad then fills the labels
' from the notification, sizes them to their text and places the form, so the texts must be set
' before heights are measured. The button's action depends on Iscritto and Cosa: it registers an
' unregistered user, opens the Youtube link and records attendance for a registered webinar, or
' opens the event link for a registered seminar.
Imports RensaTra
Imports RensaTra.HelperUserControl
Imports TERMOLOG.Strumenti
Imports DevComponents.DotNetBar
Public Class frmPromemoriaEventi
  Inherits LogicalForm

  Private _Notifica As Notifica
  Private Utente As Cloud.UtenteCloud
  ''' <summary>
  ''' Only stores the notification and user and builds the layout; label texts are filled later, in
  ''' OnLoad.
  ''' </summary>
  Sub New(ByVal notifica As Notifica, ByVal utente As Cloud.UtenteCloud)
    Me.InitializeComponent()
    _Notifica = notifica
    Me.Utente = utente
    Init_Form()
  End Sub

  Public ReadOnly Property Notifica As Notifica
    Get
      Return _Notifica
    End Get
  End Property

  Private Sub Init_Form()
    On Error Resume Next
    Me.Text = Programma.NomeProgrammaLite("")

    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Width = 450
    Me.ShowIcon = True
    Me.Icon = My.Resources.TRM_epix_logo
    Me.ShowInTaskbar = False


    Me.BackColor = RensaTra.CostantiColori.NERO_INTERFACCIA_CHIARO
    Me.ForeColor = Color.White
    Me.StartPosition = FormStartPosition.Manual
    Me.AcceptButton = Me.btnOK
    tbl.ColumnStyles(0).Width = 100
    ' Columns 0 and 4 are kept at the same width on either side of the inner columns.
    tbl.ColumnStyles(4).Width = tbl.ColumnStyles(0).Width
    tbl.RowStyles(7).Height = 10
    tbl.Margin = Padding.Empty
    tbl.Padding = New Padding(4)

    ' -----------------------------------------------------
    ' LAYOUT
    ' -----------------------------------------------------

    tbl.Dock = DockStyle.Top
    tbl.BringToFront()
    tbl.AutoSize = True

    Init_LabelData(lblGiorno, 28)
    lblGiorno.ForeColor = RensaTra.CostantiColori.GRIGIO_MEDIO
    lblGiorno.FontBold = True
    Init_LabelData(lblMese, 12)
    Init_LabelData(lblOra, 12)
    Init_Label(lblWebinar, 12)
    Init_Label(lblSeminari, 12)
    Init_Label(lblTiAspettiamo, 12)

    Init_Label(lblCitta, 12)
    Init_Label(lblTitolo, 12)
    Init_Label(lblDescrizione, 9)
    Init_Label(lblRelatori, 8)
    btnOK.Style = eDotNetBarStyle.Windows7
    btnOK.ColorTable = eButtonColor.Blue
    btnOK.Cursor = Cursors.Hand
    btnOK.FocusCuesEnabled = False
    btnOK.Size = New Size(130, 35)
  End Sub


  ''' <summary>
  ''' Date labels are centred and single-line; with AutoSize off, their height comes only from
  ''' ResizeLabel.
  ''' </summary>
  Private Sub Init_LabelData(ByRef lbl As LabelX, size As Single)
    On Error Resume Next
    lbl.TextAlignment = StringAlignment.Center
    lbl.TextLineAlignment = StringAlignment.Center
    lbl.Font = clFont.FontStandard(size, False)
    lbl.Dock = DockStyle.Top
    lbl.WordWrap = False
    lbl.AutoSize = False
    lbl.Style = eDotNetBarStyle.Windows7
    lbl.Margin = Padding.Empty
    lbl.Padding = Padding.Empty
  End Sub
  ''' <summary>
  ''' Text labels fill their cell and wrap, so their measured height grows with the text length.
  ''' </summary>
  Private Sub Init_Label(ByRef lbl As LabelX, size As Single)
    On Error Resume Next
    lbl.TextAlignment = StringAlignment.Near
    lbl.TextLineAlignment = StringAlignment.Center
    lbl.Font = clFont.FontStandard(size, False)
    lbl.Dock = DockStyle.Fill
    lbl.WordWrap = True
    lbl.AutoSize = False
    lbl.Style = eDotNetBarStyle.Windows7
    lbl.Margin = Padding.Empty
    lbl.Padding = New Padding(3, 3, 1, 1)
  End Sub

  Private Sub SettaNotifica()
    On Error Resume Next
    With Me.Notifica
      ' The day shows as a plain number, the month as its full name in the current culture, and
      ' the time in short format.
      lblGiorno.Text = .DataInizio.Day
      lblMese.Text = .DataInizio.ToString("MMMM")
      lblOra.Text = "ore " & .DataInizio.ToShortTimeString
      ' Upper-cases whatever text the designer gave these header labels.
      lblWebinar.Text = lblWebinar.Text.ToUpper
      lblSeminari.Text = lblSeminari.Text.ToUpper
      lblTiAspettiamo.Text = lblTiAspettiamo.Text.ToUpper
      ' The city is bold through the label's markup and is followed by the address.
      lblCitta.Text = $"<b>{ .Città}</b> - {.Indirizzo}"
      lblTitolo.Text = .Titolo
      lblDescrizione.Text = .Descrizione
      lblRelatori.Text = .Relatori
      ' Captions match the branches of btnOK_Click: unregistered gives ISCRIVITI ADESSO, a
      ' registered webinar PARTECIPA, and a registered seminar GUARDA I DETTAGLI.
      btnOK.Text = IIf(.Iscritto, IIf(.Cosa = Notifica.E_COSA.Webinar, "Partecipa".ToUpper, "Guarda i dettagli".ToUpper), "Iscriviti adesso".ToUpper)
      lblWebinar.Visible = .Cosa = Notifica.E_COSA.Webinar
      ' For seminars, lblSeminari shows before registration and lblTiAspettiamo after it.
      lblSeminari.Visible = .Cosa = Notifica.E_COSA.Seminario AndAlso Not .Iscritto
      lblTiAspettiamo.Visible = .Cosa = Notifica.E_COSA.Seminario AndAlso .Iscritto
      lblCitta.Visible = .Cosa = Notifica.E_COSA.Seminario
    End With
    ' Runs only after every text is set, because heights are measured from the text.
    ResizeControlli()

  End Sub

  Private Sub ResizeControlli()
    On Error Resume Next
    Using g = Me.CreateGraphics
      ResizeLabel(lblGiorno, g)
      ResizeLabel(lblMese, g)
      ResizeLabel(lblOra, g)
      ResizeLabel(lblWebinar, g)
      ResizeLabel(lblSeminari, g)
      ResizeLabel(lblTiAspettiamo, g)
      ResizeLabel(lblCitta, g)
      ResizeLabel(lblTitolo, g)
      ResizeLabel(lblDescrizione, g)
      ResizeLabel(lblRelatori, g)
    End Using
    ' The form height follows the auto-sized table, plus the caption bar and 5 pixels.
    Me.Height = tbl.Height + Me.CaptionBarHeight + 5
  End Sub
  Private Sub ResizeLabel(ByRef lbl As LabelX, g As Graphics)
    On Error Resume Next
    ' Measures 20 pixels narrower than the label and adds 4; for example, a 300-wide label is
    ' measured at 280, and a 36-pixel result gives a height of 40.
    lbl.Height = HelperTextBox.GetStringHeight(lbl.Text, lbl.Font, lbl.Width - 20, g) + 4
  End Sub


  Private Function Iscriviti() As Boolean
    On Error Resume Next
    Dim sErr As String = String.Empty
    ' RegistraIscrizione may fill sErr; if it stays empty, a generic message built from resource
    ' strings is shown instead.
    Dim iscritto As Boolean = Utente.RegistraIscrizione(Me.Notifica.ID, sErr)
    If iscritto Then
      ' The confirmation dialog is modal, so True is returned only after it closes.
      Using frm As New frmConfermaIscrizione(Me.Notifica, Me.Utente)
        frm.ShowDialog(Me)
      End Using
      Return True
    Else
      If String.IsNullOrEmpty(sErr) Then
        sErr = My.Resources.Si_è_verificato_un_problema_du & vbCr &
          My.Resources.Ci_scusiamo_per_il_disagio_e_t & vbCr &
          My.Resources.Se_il_problema_persiste_contat
      End If
      MsgBox(sErr, MsgBoxStyle.Information, "Northwind Informatica")
      Return False
    End If
  End Function

  Private Sub MostraEvento()
    On Error Resume Next
    System.Diagnostics.Process.Start(Me.Notifica.Link)
  End Sub
  Private Sub Partecipa()
    On Error Resume Next
    System.Diagnostics.Process.Start(Me.Notifica.Youtube)
    ' Attendance is recorded after the link is opened, and On Error Resume Next lets it run even
    ' if opening fails.
    Me.Utente.RegistraPresenza(Me.Notifica.ID)
  End Sub


  Protected Overrides Sub OnLoad(e As EventArgs)
    MyBase.OnLoad(e)
    SettaNotifica()
    ' Uses the working area of the screen under the mouse and Height as set by SettaNotifica,
    ' leaving 5 pixels from the right and bottom edges.
    Dim area As Rectangle = Screen.GetWorkingArea(MousePosition)
    Me.Location = New Point(area.Right - Me.Width - 5, area.Bottom - Me.Height - 5)
  End Sub

  Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
    If Not Me.Notifica.Iscritto Then
      ' A failed registration returns early and leaves the form open.
      If Not Iscriviti() Then Return
    Else
      If Me.Notifica.Cosa = Notifica.E_COSA.Webinar Then
        Partecipa()
      Else
        MostraEvento()
      End If
    End If
    ' Every successful path closes the form with OK.
    Me.DialogResult = System.Windows.Forms.DialogResult.OK
    Me.Close()
  End Sub
End Class

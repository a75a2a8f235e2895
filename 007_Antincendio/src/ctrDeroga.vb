' Edits one fire-prevention derogation record for a given article and paragraph, shown as a
' heading label plus four multiline text boxes. New_Load looks up the record in the practice
' archive and, if none is found, builds an unsaved one with ID 0. ReLoad, run by the base load or
' whenever the control becomes visible, copies the record into the boxes and resizes the labels to
' fit their text. Controlla pulls the edited text back into the record before base validation, and
' Registra or Elimina then save or delete it through the shared archive.
Imports LOGICAL_Strumenti
Imports LOGICAL_Strumenti.Utility.Stringhe
Imports LOGICAL_ControlliBase
Imports LOGICAL_ControlliBase.Controlli

Partial Public Class ctrDeroga

  ''' <summary>
  ''' Record being edited; ID 0 means it has not yet been added to clPratica.Archivio.Deroghe or
  ''' stored.
  ''' </summary>
  Private Deroga As TERMOLOG.Archivi.Antincendio.Deroga

  ''' <summary>
  ''' Fonts are set before InitLabel and InitTextBox run, because both helpers copy Me.Font into
  ''' their controls.
  ''' </summary>
  Protected Overrides Sub Init_Controllo()
    MyBase.Init_Controllo()

    Me.Font = New Font("arial", 12)
    lblDeroga.Font = New Font("arial", 14)
    lblDescrizione.Font = Me.Font

    lblDeroga.WordWrap = True
    lblDeroga.TextLineAlignment = StringAlignment.Near
    lblDeroga.BackColor = clGlobal.Colori.BIANCO_FUMO

    lblDescrizione.WordWrap = True
    lblDescrizione.TextLineAlignment = StringAlignment.Near

    Me.InitLabel(lblCaratteristiche)
    ' Adds a left border to the InitLabel default of bottom and right, closing the box on that
    ' side.
    lblCaratteristiche.BorderSide = DevComponents.DotNetBar.eBorderSide.Left Or DevComponents.DotNetBar.eBorderSide.Bottom Or DevComponents.DotNetBar.eBorderSide.Right
    Me.InitLabel(lblValutazione)
    Me.InitLabel(lblMisure)

    txtDescrizione.Font = Me.Font
    txtDescrizione.Multiline = True
    txtDescrizione.WordWrap = True
    ' The description box allows 220 characters, while the three boxes set up by InitTextBox allow
    ' 288.
    txtDescrizione.MaxLength = 220
    txtDescrizione.ScrollBars = ScrollBars.Vertical
    Me.InitTextBox(txtCaratteristiche, "Caratteristiche e/o vincoli esistenti che comportano l’impossibilità di ottemperare alle disposizioni normative")
    Me.InitTextBox(txtValutazione, "Valutazione del rischio aggiuntivo conseguente alla mancata osservanza delle disposizioni cui si intende derogare")
    Me.InitTextBox(txtMisure, "Misure tecniche che si ritengono idonee a compensare il rischio aggiuntivo")

  End Sub

  Private Sub InitLabel(ByRef lbl As LogicalLabel)
    lbl.Font = Me.Font
    lbl.WordWrap = True
    lbl.TextLineAlignment = StringAlignment.Center
    lbl.BorderType = DevComponents.DotNetBar.eBorderType.SingleLine
    ' The 3-pixel padding on every side is what RidimensionaTesto's -6 width and +6 height allow
    ' for.
    lbl.BorderSide = DevComponents.DotNetBar.eBorderSide.Bottom Or DevComponents.DotNetBar.eBorderSide.Right
    lbl.SingleLineColor = clGlobal.Colori.BORDER
    lbl.Dock = DockStyle.Fill
    lbl.PaddingBottom = 3
    lbl.PaddingLeft = 3
    lbl.PaddingRight = 3
    lbl.PaddingTop = 3
  End Sub

  Private Sub InitTextBox(ByRef txt As LogicalTextBox, ByVal watermark As String)
    txt.Font = Me.Font
    txt.Multiline = True
    txt.WordWrap = True
    txt.MaxLength = 288
    txt.ScrollBars = ScrollBars.Vertical
    txt.WatermarkText = watermark
    txt.WatermarkFont = Me.Font
  End Sub

  ''' <summary>
  ''' A record that already exists makes the control visible, which through OnVisibleChanged reloads
  ''' its fields; a new record leaves visibility as it was.
  ''' </summary>
  Public Overloads Sub New_Load(ByVal articolo As String, ByVal comma As String)

    Deroga = clPratica.Archivio.Deroghe.Find_Articolo(articolo, comma)
    If Deroga Is Nothing Then
      'aggiungi
      Deroga = New TERMOLOG.Archivi.Antincendio.Deroga(articolo, comma)
    Else
      Me.Visible = True
    End If


    MyBase.New_Load()
  End Sub

  ''' <summary>
  ''' Fonts are applied again here, so a font change made after Init_Controllo also reaches the text
  ''' boxes and their watermarks.
  ''' </summary>
  Protected Overrides Sub ReLoad()
    MyBase.ReLoad()

    txtDescrizione.Font = Me.Font
    txtCaratteristiche.Font = Me.Font
    txtCaratteristiche.WatermarkFont = Me.Font
    txtValutazione.Font = Me.Font
    txtValutazione.WatermarkFont = Me.Font
    txtMisure.Font = Me.Font
    txtMisure.WatermarkFont = Me.Font

    Call ScriviCampiNelControllo()
    Call RidimensionaTesto()

  End Sub

  ''' <summary>
  ''' Form values are copied into the record first, so base validation and a following Registra work
  ''' on what the user typed.
  ''' </summary>
  Public Overrides Function Controlla() As Boolean
    Call LeggiCampiDalControllo()
    Return MyBase.Controlla()
  End Function

  Public Overrides Sub Registra()
    MyBase.Registra()
    If Deroga Is Nothing Then Exit Sub

    ' Only a record that is not yet in the archive is added, so repeated saves do not add it
    ' twice.
    If Deroga.ID = 0 Then clPratica.Archivio.Deroghe.Add(Deroga)
    Deroga.WriteOnDB()

  End Sub

  Public Sub Elimina()
    If Deroga Is Nothing Then Exit Sub
    ' An unsaved record has nothing in the archive or database to remove, so it is skipped.
    If Deroga.ID = 0 Then Exit Sub

    clPratica.Archivio.Deroghe.Remove(Deroga)
    Deroga.Delete()

  End Sub

#Region "Routines di utilita' "
  Private Sub RidimensionaTesto()
    ' The listener is suspended while heights change, and OnResize checks IsSospeso, so a resize
    ' raised during this pass does not start another one.
    If Not Me.Listener Is Nothing Then Me.Listener.SospendiListener()

    Using g As Graphics = Me.CreateGraphics()
      lblDeroga.Height = CInt(Stringhe.Height(lblDeroga.Text, lblDeroga.Font, lblDeroga.Width, g))
      lblDescrizione.Height = CInt(Stringhe.Height(lblDescrizione.Text, lblDescrizione.Font, lblDescrizione.Width, g))
      ' Text is measured 6 pixels narrower and the height grown by 6 to allow for the 3-pixel
      ' padding; a 200-pixel-wide label is measured at 194.
      lblCaratteristiche.Height = CInt(Stringhe.Height(lblCaratteristiche.Text, lblCaratteristiche.Font, lblCaratteristiche.Width - 6, g) + 6)
      lblValutazione.Height = CInt(Stringhe.Height(lblValutazione.Text, lblValutazione.Font, lblValutazione.Width - 6, g) + 6)
      lblMisure.Height = CInt(Stringhe.Height(lblMisure.Text, lblMisure.Font, lblMisure.Width - 6, g) + 6)
    End Using

    If Not Me.Listener Is Nothing Then Me.Listener.AttivaListener()
  End Sub

  Private Sub ScriviCampiNelControllo()
    ' With Resume Next, an error while setting one field moves on to the next, so the others are
    ' still filled.
    On Error Resume Next
    Dim obj As TERMOLOG.Archivi.Antincendio.Deroga

    If Deroga Is Nothing Then Exit Sub
    obj = Deroga

    lblDeroga.Text = String.Format("Viste le indicazioni riportate, risulta necessario presentare istanza di DEROGA all'articolo {0} comma {1}", obj.Articolo, obj.CommaStampa)

    txtDescrizione.Value = obj.Descrizione
    txtCaratteristiche.Value = obj.Caratteristiche
    txtValutazione.Value = obj.ValutazioneRischio
    txtMisure.Value = obj.MisureTecniche

    obj = Nothing
  End Sub

  Private Sub LeggiCampiDalControllo()
    ' Errors are skipped line by line here too, so one failing conversion does not stop the
    ' remaining fields from being read.
    On Error Resume Next
    Dim obj As TERMOLOG.Archivi.Antincendio.Deroga

    If Deroga Is Nothing Then Exit Sub
    obj = Deroga

    obj.Descrizione = CStr(txtDescrizione.Value)
    obj.Caratteristiche = CStr(txtCaratteristiche.Value)
    obj.ValutazioneRischio = CStr(txtValutazione.Value)
    obj.MisureTecniche = CStr(txtMisure.Value)

    obj = Nothing
  End Sub
#End Region

#Region " Gestione degli eventi "
  Protected Overrides Sub OnResize(ByVal e As System.EventArgs)
    MyBase.OnResize(e)
    ' Without a listener, or while it is suspended, heights are not recalculated.
    If Me.Listener Is Nothing Then Exit Sub
    If Me.Listener.IsSospeso Then Exit Sub
    Call RidimensionaTesto()
  End Sub
  Protected Overrides Sub OnVisibleChanged(ByVal e As System.EventArgs)
    MyBase.OnVisibleChanged(e)
    ' Only the change to visible reloads; hiding the control leaves the fields unchanged.
    If Not Me.Visible Then Exit Sub
    Me.ReLoad()
  End Sub
#End Region


End Class

Imports System.Drawing.Imaging

''' <summary>
''' Preview of an opaque structure: the section of its layers drawn by Draw.DrawOpaca. After
''' New_Load the control draws the structure and then raises disegnoCompletato; scattaAnteprima
''' saves what it shows as a bitmap.
''' </summary>
Public Class ctrPreviewStruttura
    Inherits UserControl

    Public Event disegnoCompletato()
    ''' <summary>A layer's material changed from the preview (as ctrDisegnoOpaca's); this section drawing edits none, so it is never raised.</summary>
    Public Event AggiornatoMateriale(sender As Object, e As TERMOLOG.Strumenti.EventArgsElementoSelezionato)

    ''' <summary>Only used to make an image for printing: no legend arrow, grey fill.</summary>
    Public Property soloStampa As Boolean
    ''' <summary>The element shown: an opaque structure is drawn as its section; any other element (a window, a
    ''' precalculated structure, as the intervention panels pass them) is shown by its name.</summary>
    Public Property Struttura As Object
    ''' <summary>Set by the intervention panels for a thermal bridge, which has no section: the preview says so.</summary>
    Public Property ponteTermico As Boolean

    Private disegno As Draw.DrawOpaca
    Private daSegnalare As Boolean

    Public Sub New()
        Me.DoubleBuffered = True
        Me.BackColor = Color.White
    End Sub

    Public Sub New_Load(ByVal nomeDB As String)
        disegno = Nothing
        Dim opaca = TryCast(Struttura, Elementi.Opaca)
        daSegnalare = True
        Invalidate()
        If opaca Is Nothing Then Exit Sub
        disegno = New Draw.DrawOpaca(opaca)
        disegno.Legenda = True
        disegno.LegendaConLettere = soloStampa
        disegno.DrawFreccia = Not soloStampa
        disegno.Colore = Color.Gray
        disegno.ScalaAgg = 1.0F
        daSegnalare = True
        Invalidate()
    End Sub

    Private Sub Disegna(ByVal g As Graphics, ByVal r As Rectangle)
        g.Clear(Color.White)
        If disegno Is Nothing Then
            ' An element without a section: its name (or "Ponte termico") in the middle.
            Dim testo As String = If(ponteTermico, "Ponte termico", "")
            If testo = "" AndAlso Struttura IsNot Nothing Then
                Dim pNome = Struttura.GetType().GetProperty("Nome")
                If pNome IsNot Nothing Then testo = CStr(pNome.GetValue(Struttura, Nothing))
            End If
            If testo <> "" Then
                Using sf As New StringFormat With {.Alignment = StringAlignment.Center, .LineAlignment = StringAlignment.Center}
                    g.DrawString(testo, Font, Brushes.DimGray, r, sf)
                End Using
            End If
            Return
        End If
        g.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
        disegno.Disegna(g, r, 3 / 5, False, True)
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        Disegna(e.Graphics, ClientRectangle)
        If daSegnalare Then
            daSegnalare = False
            ' Raised after painting ends: handlers may remove and dispose the control.
            BeginInvoke(New MethodInvoker(Sub() RaiseEvent disegnoCompletato()))
        End If
    End Sub

    ''' <summary>Saves the current drawing, at the control's size, as a BMP file.</summary>
    Public Sub scattaAnteprima(ByVal nomeFile As String)
        Using bmp As New Bitmap(Math.Max(1, Width), Math.Max(1, Height), PixelFormat.Format24bppRgb)
            Using g As Graphics = Graphics.FromImage(bmp)
                Disegna(g, New Rectangle(0, 0, bmp.Width, bmp.Height))
            End Using
            bmp.Save(nomeFile, ImageFormat.Bmp)
        End Using
    End Sub
    ''' <summary>Raised by the improve button the intervention panels show on the "after" preview (MostraPulsanteMigliora).</summary>
    Public Event Migliora As EventHandler
    Private WithEvents btnMigliora As Button

    ''' <summary>Shows the improve button in the preview's corner; a click raises Migliora.</summary>
    Public Property MostraPulsanteMigliora As Boolean
        Get
            Return btnMigliora IsNot Nothing AndAlso btnMigliora.Visible
        End Get
        Set(value As Boolean)
            If btnMigliora Is Nothing Then
                If Not value Then Exit Property
                btnMigliora = New Button With {.Text = "Migliora", .AutoSize = True, .Anchor = AnchorStyles.Top Or AnchorStyles.Right}
                btnMigliora.Location = New Point(Math.Max(0, Width - btnMigliora.PreferredSize.Width - 4), 4)
                Controls.Add(btnMigliora)
            End If
            btnMigliora.Visible = value
        End Set
    End Property

    Private Sub btnMigliora_Click(sender As Object, e As EventArgs) Handles btnMigliora.Click
        RaiseEvent Migliora(Me, EventArgs.Empty)
    End Sub

    ''' <summary>Lets go of the drawing of the structure (the control stays usable: the next New_Load draws again).</summary>
    Public Sub RecuperaMemoria()
        disegno = Nothing
        Invalidate()
    End Sub
End Class

' Manages the stratigraphy part of frm_ProgettaNew: it builds the sub-controls, previews the
' structure and exposes the norm settings. interfaccia_CreaStratigrafia creates the stratigraphy
' control once, copies the form's state into it, makes sure the Glaser control exists and then
' loads it. The event handlers pass sub-control events on to the form's calculation, loading and
' dialog routines. Each settings property reads ctrOpaca_Norma1 while it exists and otherwise
' falls back to a backing field. The navigation buttons save pending changes before they move to
' another structure ID.
Imports DevComponents.AdvTree
Imports DevComponents.DotNetBar
Imports Syncfusion
Imports Syncfusion.Drawing
Imports Syncfusion.Windows.Forms
Imports Syncfusion.GridHelperClasses
Imports Syncfusion.Windows.Forms.Grid
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Draw
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.Glaser
Imports TERMOLOG.Strumenti
Imports RensaTra.Uvar
Imports RensaTra
Imports System.Data.SqlServerCe
Imports System.IO
Imports TERMOLOG.Archivi.Elementi.Coibente.Materiale.clCollezioneMateriali
Imports SyncfusionCTRL = Syncfusion.Windows.Forms.Tools
Partial Public Class frm_ProgettaNew
    Inherits RensaTra.LogicalForm

    ''' <summary>
    ''' isNewWin is True only on the call that creates the control. Because of On Error Resume Next,
    ''' a step that fails is skipped and the following assignments still run.
    ''' </summary>
    Private Sub interfaccia_CreaStratigrafia()
        On Error Resume Next
        Dim isNewWin = False
        If ctrOpaca_Stratigrafia1 Is Nothing Then
            ctrOpaca_Stratigrafia1 = New ctrOpaca_Stratigrafia
            ctrOpaca_Stratigrafia1.Dock = DockStyle.Fill
            PanelStratigrafia.Controls.Add(ctrOpaca_Stratigrafia1)
            ctrOpaca_Stratigrafia1.BringToFront()

            isNewWin = True
        End If
        ctrOpaca_Stratigrafia1.LavoroSuArchivioGenerale = LavoroSuArchivioGenerale
        ctrOpaca_Stratigrafia1.Struttura = pStruttura
        ctrOpaca_Stratigrafia1.VisualizzaComeCERTIFICATORE = VisualizzaComeCERTIFICATORE
        ctrOpaca_Stratigrafia1.nomeDB = nomeDb
        ' The Glaser control is created here, before the boundary conditions are assigned and
        ' New_Load runs.
        interfaccia_CreaGlaser()
        ctrOpaca_Stratigrafia1.p_Cc = pCondizioniAlContorno
        ctrOpaca_Stratigrafia1.New_Load()
        ' An empty layer is added only for an unsaved structure (ID 0), and only when the control
        ' was just created, so showing it again adds no second layer.
        If (IDStruttura = 0) AndAlso isNewWin Then
            ctrOpaca_Stratigrafia1.AggiungiStratoVuoto()
        End If
    End Sub
    ''' <summary>
    ''' Shows an existing image file, or otherwise draws the structure itself. NomeImmagine is
    ''' cleared first so no earlier image remains if a later step fails.
    ''' </summary>
    Private Sub Immagine_Anteprima(ByVal nome As String)
        On Error Resume Next
        CtrImmagine1.NomeImmagine = ""
        If nome <> "" AndAlso File.Exists(nome) Then
            ' The lowercase comparison means a name such as "PLAN.DWG" is also treated as a
            ' drawing and converted to a preview sized to the control.
            If nome.ToLower.EndsWith(".dxf") Or nome.ToLower.EndsWith(".dwg") Then
                Dim immagine_pdf = TERMOLOG.Strumenti.Immagini.AnteprimaDXFDWG(CtrImmagine1.Width, CtrImmagine1.Height, nome)
                CtrImmagine1.NomeImmagine = immagine_pdf
            Else
                CtrImmagine1.NomeImmagine = nome
            End If
        Else
            ' LeggiInterfaccia runs first so the structure fields copied below reflect what is
            ' currently entered in the form.
            LeggiInterfaccia()
            pDisegnoOpaca.Nome = pStruttura.Nome
            pDisegnoOpaca.Codice = pStruttura.Codice
            Select Case pStruttura.Tipo.ToLower
                ' The comparison ignores case, so "VETRO" and "vetro" are both labelled as a
                ' transparent element.
                Case "Vetro".ToLower
                    pDisegnoOpaca.Tipo = "Elemento trasparente"
                Case Else
                    pDisegnoOpaca.Tipo = pStruttura.Tipo
            End Select

            Select Case pStruttura.Disposizione.ToLower ' SONO RIBALTATI SECONDO EYESHOT
                Case "verticale"
                    pDisegnoOpaca.Orientamento = Opaca.E_ORIENTAMENTO_OPACA.E_ORIZZONTALE
                ' Any other value, including an empty disposition, falls into this branch.
                Case Else
                    pDisegnoOpaca.Orientamento = Opaca.E_ORIENTAMENTO_OPACA.E_VERTICALE
            End Select
            pDisegnoOpaca.Materiali = pStruttura.Materiali
            pDisegnoOpaca.DrawFreccia = False
            pDisegnoOpaca.Ghost = False
            pDisegnoOpaca.NoFill = False
            pDisegnoOpaca.Legenda = False
            ' With zero offsets, scale 1 and no arrow, legend or ghosting, the drawing uses the
            ' bitmap at its base scale.
            pDisegnoOpaca.Dx = 0
            pDisegnoOpaca.dy = 0
            pDisegnoOpaca.ScalaAgg = 1
            pDisegnoOpaca.Distanziatore = Struttura_isVetro(False)
            pDisegnoOpaca.RettangoloSuStratoNumero = 0
            ' The bitmap matches the control's current size, so the preview is drawn for that
            ' size.
            Dim bmp0 As New Bitmap(CtrImmagine1.Width, CtrImmagine1.Height, System.Drawing.Imaging.PixelFormat.Format32bppArgb)
            Dim g0 As Graphics = Graphics.FromImage(bmp0)
            g0.SmoothingMode = Drawing2D.SmoothingMode.HighQuality

            pDisegnoOpaca.Disegna(g0, New Rectangle(0, 0, CtrImmagine1.Width, CtrImmagine1.Height), 0.9F, False, False)
            ' Only the Graphics object is disposed here; the bitmap is handed to the image
            ' control.
            g0.Dispose()
            CtrImmagine1.setImmagine(bmp0)
        End If
    End Sub
    Private Sub ctrOpaca_Nome1_CambiaAdduttanze(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctrOpaca_Nome1.CambiaAdduttanze
        Call CambiaAdduttanze()
    End Sub
    Private Sub ctrOpaca_Materiali1_ModificaMateriale(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctrOpaca_Materiali1.ModificaMateriale
        On Error Resume Next
        ' The sender's string form is passed as the material argument, together with the current
        ' database name.
        ctrOpaca_Stratigrafia1.Archivio_ModificaMateriale(nomeDb, sender.ToString)
    End Sub
    Private Sub interfaccia_CreaGlaser()
        On Error Resume Next
        ' The panel is made visible and the control added only on first creation, so repeated
        ' calls add nothing.
        If (ctrOpaca_Glaser1 Is Nothing) Then
            ctrOpaca_Glaser1 = New ctrOpaca_Glaser
            ctrOpaca_Glaser1.Dock = DockStyle.Fill
            PanelIgro.Visible = True
            PanelIgro.Controls.Add(ctrOpaca_Glaser1)
        End If
    End Sub
    ''' <summary>
    ''' Both this handler and the stratigraphy's Calcolo_Calcola event run the same calculation with
    ''' False.
    ''' </summary>
    Private Sub ctrOpaca_Glaser1_Calcola(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctrOpaca_Glaser1.Calcola
        Calcolo_Calcola(False)
    End Sub
    Private Sub ctrOpaca_Norma1_Glaser_MostraFormCC(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctrOpaca_Norma1.Glaser_MostraFormCC
        Glaser_MostraFormCC()
    End Sub
    Private Sub ctrOpaca_Stratigrafia1_Calcolo_Calcola(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctrOpaca_Stratigrafia1.Calcolo_Calcola
        Calcolo_Calcola(False)
    End Sub
    Private Sub ctrOpaca_Stratigrafia1_Materiali_Carica(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ctrOpaca_Stratigrafia1.Materiali_Carica
        ctrOpaca_Materiali1.New_Load()
    End Sub

    ''' <summary>
    ''' Returns the live combo text while the norm control exists and the cached value otherwise;
    ''' there is no setter.
    ''' </summary>
    Public ReadOnly Property cmbLimitiText As String
        Get
            If ctrOpaca_Norma1 Is Nothing Then
                Return pcmbLimitiText
            Else
                Return ctrOpaca_Norma1.cmbLimiti.Text
            End If
        End Get
    End Property

    ''' <summary>
    ''' The setter writes only the backing field, so while ctrOpaca_Norma1 exists, a value that is
    ''' set is not what the getter returns.
    ''' </summary>
    Public Property cmbAnnoText As String
        Get
            If ctrOpaca_Norma1 Is Nothing Then
                Return pcmbAnnoText
            Else
                Return ctrOpaca_Norma1.cmbAnno.Text
            End If
        End Get
        Set(value As String)
            pcmbAnnoText = value
        End Set
    End Property
    Public Property cmbComuneText As String
        Get
            If ctrOpaca_Norma1 Is Nothing Then
                Return pcmbComuneText
            Else
                Return ctrOpaca_Norma1.cmbComune.Text
            End If
        End Get
        Set(value As String)
            pcmbComuneText = value
        End Set
    End Property
    ''' <summary>
    ''' The check-box properties below follow the same pattern: a live read when the norm control
    ''' exists, and a write only to the backing field.
    ''' </summary>
    Public Property chkIgroChecked As Boolean
        Get
            If ctrOpaca_Norma1 Is Nothing Then
                Return pchkIgroChecked
            Else
                Return ctrOpaca_Norma1.chkIgro.Checked
            End If
        End Get
        Set(value As Boolean)
            pchkIgroChecked = value
        End Set
    End Property
    Public Property chkCipChecked As Boolean
        Get
            If ctrOpaca_Norma1 Is Nothing Then
                Return pchkCipChecked
            Else
                Return ctrOpaca_Norma1.chkCip.Checked
            End If
        End Get
        Set(value As Boolean)
            pchkCipChecked = value
        End Set
    End Property
    Public Property chkTrasmittanzaChecked As Boolean
        Get
            If ctrOpaca_Norma1 Is Nothing Then
                Return pchkTrasmittanzaChecked
            Else
                Return ctrOpaca_Norma1.chkTrasmittanza.Checked
            End If
        End Get
        Set(value As Boolean)
            pchkTrasmittanzaChecked = value
        End Set
    End Property
    Public Property chkSfasaChecked As Boolean
        Get
            If ctrOpaca_Norma1 Is Nothing Then
                Return pchkSfasaChecked
            Else
                Return ctrOpaca_Norma1.chkSfasa.Checked
            End If
        End Get
        Set(value As Boolean)
            pchkSfasaChecked = value
        End Set
    End Property

    ''' <summary>
    ''' Both navigation buttons share this handler. A sender of ButtonItem4 passes True as
    ''' getNextID's last argument, and ButtonItem3 passes False. An unsaved structure (ID 0) cannot
    ''' be navigated from.
    ''' </summary>
    Private Sub ButtonItem3_Click_1(sender As Object, e As EventArgs) Handles ButtonItem3.Click, ButtonItem4.Click
        If IDStruttura = 0 Then Exit Sub
        ' Unsaved edits are registered before the ID changes; without this they would be lost when
        ' the next structure is shown.
        If pModificato Then
            Struttura_Registra()
        End If
        IDStruttura = TERMOLOG.Archivi.Elementi.clCollezioneOpache.getNextID(nomeDb, IDStruttura, Nothing, sender Is ButtonItem4)
        Struttura_Mostra()

        ' p_EsciCalcolo is raised only for the duration of the tab refresh and then reset.
        p_EsciCalcolo = True
        TabControl1_SelectedIndexChanged(Me.TabControlAdvMain, New EventArgs())
        p_EsciCalcolo = False
    End Sub

End Class

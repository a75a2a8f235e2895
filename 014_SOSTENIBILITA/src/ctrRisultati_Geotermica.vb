' Shows a results panel for the project's generators whose Tipo is 5. New_load reads the main
' form's post-calculation results, totals those generators, fills the labels and adapts them to
' the probe kind of the first match, then calls CalcolaLayout to size the control. The header
' toggle collapses or restores the height, keeping the expanded height in Tag. Fotografa saves a
' PNG of the panel without the details strip at the bottom.
Imports TERMOLOG.Archivi

Public Class ctrRisultati_Geotermica

    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().

    End Sub

    Public Sub New_load()
        ' Any failing statement is skipped, so a missing label or result leaves the rest of the
        ' panel filled.
        On Error Resume Next

        Dim rpost As ProgettoSostenibilita.clSostenibilita_Risultati = frmMain.ilProgetto.RisultatiPost
        Dim suppdisp As Single = rpost.Sdisponibile
        Dim suppnec As Single = rpost.Snecessaria
        Dim potterr As Single
        Dim potelet As Single
        Dim Qter As Single

        Dim gg As ProgettoSostenibilita.clSostenibilita_Generatore = Nothing
        ' Power, electric power and yield are summed over every Tipo 5 generator. gg keeps the
        ' first match, which decides the layout below. The title ends up with the Sonda of the
        ' last match.
        For i As Integer = 0 To rpost.Generatori.Count - 1
            If rpost.Generatori(i).Tipo = 5 Then
                If gg Is Nothing Then
                    gg = rpost.Generatori(i)
                End If
                potterr = potterr + rpost.Generatori(i).qTerm
                potelet = potelet + rpost.Generatori(i).wel
                Qter = Qter + rpost.Generatori(i).Qter

                CtrRisultati_Titolo1.Titolo = rpost.Generatori(i).Sonda
            End If
        Next

        ' With no matching generator the labels keep their designer values and the height is not
        ' recomputed.
        If gg Is Nothing Then Exit Sub

        Me.lblResaUM.Text = "W/m²"
        Me.lblSupNecTitolo.Text = "Superficie necessaria"
        Me.lblSupNecUM.Text = "m²"

        Me.lblSupDisp.Visible = True
        Me.lblSupDispUM.Visible = True
        Me.lblSupDispTitolo.Visible = True

        Me.lblSupDisp.Text = suppdisp.ToString("N2")
        Me.lblSupNec.Text = suppnec.ToString("N2")
        Me.lblPotTerreno.Text = potterr.ToString("N2")
        Me.lblPotElettrica.Text = potelet.ToString("N2")
        Me.lblResa.Text = Qter.ToString("N2")

        Me.lblLunghezza.Visible = False
        Me.lblLunghezzaUM.Visible = False
        Me.lblLunghezzaTitolo.Visible = False


        ' The warning appears only when an available area was given (above zero) and it is smaller
        ' than the required one. For example, 50 available and 80 needed shows it, but 0 available
        ' hides it.
        Me.lblwarning.Visible = suppdisp > 0 And suppdisp < suppnec


        Select Case gg.TipoSonda
            Case 0 'superficie
                Me.lblLunghezza.Visible = True
                Me.lblLunghezzaUM.Visible = True
                Me.lblLunghezzaTitolo.Visible = True

                ' Element length is the area divided by the 0.4 m spacing, so 10 m² gives 25.00.
                Me.lblLunghezza.Text = (suppnec / 0.4).ToString("N2")
                Me.lblLunghezzaTitolo.Text = "Lunghezza elementi (passo 0.4 m)"

            Case 1 'sonde verticali 
            Case 2  'tubi 
            Case 3 'terreno autost
                Me.lblResaUM.Text = "W/m"
                Me.lblSupNecTitolo.Text = "Lunghezza scambiatori"
                Me.lblSupNecUM.Text = "m"
                Me.lblSupDisp.Visible = False
                Me.lblSupDispUM.Visible = False
                Me.lblSupDispTitolo.Visible = False

                Me.lblwarning.Visible = False
            Case 4
            Case 5
            Case 6
            Case 7, 8 'orizzontale con imp eliosolare
                Me.lblSupNecTitolo.Text = "Lunghezza necessaria"
                Me.lblSupNecUM.Text = "m"
                Me.lblResaUM.Text = "W/m"

                Me.lblLunghezza.Visible = True
                Me.lblLunghezzaUM.Visible = False
                Me.lblLunghezzaTitolo.Visible = True

                ' This gives the number of 120 m probes, rounded down and at least 1. For example,
                ' 300 m gives 2 and 100 m gives 0, which becomes 1.
                Dim n As Integer = Math.Floor(suppnec / 120).ToString("N0")
                If n = 0 Then n = 1
                Me.lblLunghezza.Text = n.ToString("N0")
                Me.lblLunghezzaTitolo.Text = "N. sonde (L=120 m)"
        End Select

        CtrRisultati_DettagliERaccomandazioni1.Dettaglio = False
        CalcolaLayout()
    End Sub

    Public Sub CalcolaLayout()
        ' The total height is the sum of the four stacked sections, so all of them must already
        ' have their final heights.
        Me.Height = Me.CtrRisultati_Header1.Height + Me.CtrRisultati_Titolo1.Height + Me.PanelMain.Height + Me.CtrRisultati_DettagliERaccomandazioni1.Height
    End Sub
    Public Sub Fotografa()
        Dim destimg As String = IO.Path.Combine(ClGlobal.folderTemp, "immagini\ris_geotermia.png")
        On Error Resume Next

        Dim x As Integer = 0
        Dim y As Integer = 0
        ' The capture area drops the details control's height, so the image leaves out that bottom
        ' strip.
        Dim Area As Rectangle = New Rectangle(x, y, Me.DisplayRectangle.Width, Me.DisplayRectangle.Height - Me.CtrRisultati_DettagliERaccomandazioni1.Height)
        Dim oImg As Bitmap = New Bitmap(Me.Width, Area.Height)

        Me.DrawToBitmap(oImg, Area)
        oImg.Save(destimg, Imaging.ImageFormat.Png)
        oImg.Dispose()

    End Sub

    Private Sub CtrRisultati_Header1_Toggle(sender As Object, e As EventArgs) Handles CtrRisultati_Header1.Toggle
        On Error Resume Next
        ' The 10-pixel margin counts a height near the header's as collapsed. Expanding stores the
        ' current height in Tag so it can be restored later.
        If Me.Height > CtrRisultati_Header1.Height + 10 Then
            Me.Tag = Me.Height
            Me.Height = CtrRisultati_Header1.Height
        Else
            Dim oldh As Single = Me.Tag
            ' Before any collapse, Tag holds no height, which converts to 0, so nothing changes.
            If oldh > 0 Then
                Me.Height = oldh
            End If
        End If
    End Sub

    Private Sub btnRaccomanda_Click(sender As Object, e As EventArgs) Handles CtrRisultati_DettagliERaccomandazioni1.Raccomandazioni
        ' The parent is cast to ctrRisultati, which then shows the recommendations for this
        ' control.
        Dim padre As ctrRisultati = CType(Me.Parent, ctrRisultati)
        padre.MostraRaccomandazioni(Me)
    End Sub

    Private Sub lblwarning_VisibleChanged(sender As Object, e As EventArgs) Handles lblwarning.VisibleChanged
        ' The symbol box follows the warning label's visibility, including the changes made in
        ' New_load.
        Me.SymbolBox1.Visible = Me.lblwarning.Visible
    End Sub

    Private Sub CtrRisultati_DettagliERaccomandazioni1_Load(sender As Object, e As EventArgs) Handles CtrRisultati_DettagliERaccomandazioni1.Load

    End Sub

    Private Sub Label4_Click(sender As Object, e As EventArgs) Handles lblSupDispUM.Click, lblLunghezzaUM.Click

    End Sub
End Class

' Shows the project's ventilated-wall results from frmMain.ilProgetto.RisultatiPost. New_Load
' fills a doughnut chart and labels, centres them and resizes the control with CalcolaLayout. The
' header's Toggle event collapses the control to header height and later restores the height saved
' in Tag. Fotografa saves the control, minus the details strip, as a PNG in the temp images
' folder. Recommendation requests go to the parent ctrRisultati.
Imports System.Windows.Forms.DataVisualization.Charting

Public Class ctrRisultati_PareteVentilata

    Public Sub New()

        ' Chiamata richiesta dalla finestra di progettazione.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        initform()
    End Sub

    Private Sub initform()
        On Error Resume Next
        CalcolaLayout()
    End Sub

    Public Sub CalcolaLayout()
        ' The height is the sum of the four stacked parts, so it is rerun after loading to fit the
        ' content.
        Me.Height = CtrRisultati_Header1.Height + PanelMain.Height + CtrRisultati_DettagliERaccomandazioni1.Height + CtrRisultati_Titolo1.Height
    End Sub

    Public Sub New_Load()
        On Error Resume Next


        CtrRisultati_Header1.New_Load()

        Chart3.Series.Clear()

        ' With no surface only the title changes: the chart was cleared above and the labels keep
        ' their old text.
        If frmMain.ilProgetto.RisultatiPost.supVent = 0 Then
            CtrRisultati_Titolo1.Titolo = "Nessuna parete ventilata presente"
        Else

            Dim mySerie As New Series

            mySerie.ChartType = SeriesChartType.Doughnut
            mySerie.BorderWidth = 1


            ' The two points split 100; a reduction of 30 gives slices of 70 and 30.
            mySerie.Points.AddXY(1, 100 - (frmMain.ilProgetto.RisultatiPost.PareteVentilata_RiduzioneApporti))
            mySerie.Points.AddXY(2, (frmMain.ilProgetto.RisultatiPost.PareteVentilata_RiduzioneApporti))

            ' The 270 degree start puts the first slice at the top.
            mySerie.CustomProperties = "PieStartAngle=270, DoughnutRadius=25"
            Me.Chart3.Series.Clear()
            Me.Chart3.Series.Add(mySerie)

            CtrRisultati_Titolo1.Titolo = "Pareti ventilate"
            Me.lblSup.Text = frmMain.ilProgetto.RisultatiPost.supVent.ToString("N2")
            ' The minus applies to the string, which VB converts to a number, so 30 is shown as
            ' -30.
            Me.Riduzione.Text = -frmMain.ilProgetto.RisultatiPost.PareteVentilata_RiduzioneApporti.ToString
            Me.lblPerc.Text = -frmMain.ilProgetto.RisultatiPost.PareteVentilata_RiduzioneApporti.ToString & " %"
            ' SMedio is halved and scaled by 100; 0.3 gives 15, shown with no decimals.
            Me.lblSpessore.Text = (frmMain.ilProgetto.RisultatiPost.PareteVentilata_SMedio / 2 * 100).ToString("N0")

            Riduzione.Left = (Riduzione.Parent.Width / 2) - (Riduzione.Width / 2)
            lblSpessore.Left = (lblSpessore.Parent.Width / 2) - (lblSpessore.Width / 2)
            ' Puts lblPerc over the doughnut's centre.
            lblPerc.Left = Chart3.Left + (Chart3.Width / 2) - (lblPerc.Width / 2)
            lblPerc.Top = Chart3.Top + (Chart3.Height / 2) - (lblPerc.Height / 2)

            CalcolaLayout()

        End If

    End Sub

    Public Sub Fotografa()

        Dim fileChart As String = System.IO.Path.Combine(TERMOLOG.Archivi.ClGlobal.folderTemp, "immagini\ris_parvent.png")

        On Error Resume Next

        lblPerc.SendToBack()

        Dim x As Integer = 0
        Dim y As Integer = 0
        ' The capture area leaves out the details strip at the bottom.
        Dim aream As Rectangle = New Rectangle(x, y, Me.DisplayRectangle.Width, Me.DisplayRectangle.Height - CtrRisultati_DettagliERaccomandazioni1.Height)
        Dim bm As Bitmap = New Bitmap(Me.Width, aream.Height)
        Me.DrawToBitmap(bm, aream)
        bm.Save(fileChart, System.Drawing.Imaging.ImageFormat.Png)
        bm.Dispose()

        lblPerc.BringToFront()

    End Sub

    Private Sub CtrRisultati_Header1_Toggle(ByVal sender As Object, ByVal e As System.EventArgs) Handles CtrRisultati_Header1.Toggle
        On Error Resume Next

        ' Any height above header plus 10 counts as expanded and is saved in Tag.
        If Me.Height > (CtrRisultati_Header1.Height + 10) Then
            Me.Tag = Me.Height
            Me.Height = (CtrRisultati_Header1.Height)

        Else
            Dim h As Single = Me.Tag

            ' If Tag was never set, h is 0 and the height is left unchanged.
            If h > 0 Then
                Me.Height = h
            End If

        End If
    End Sub

    Private Sub Panel4_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel1.Paint, Panel12.Paint, Panel7.Paint, Panel3.Paint
        On Error Resume Next
        e.Graphics.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighQuality

        Dim myPanel As Panel = CType(sender, Panel)
        Dim Mypen As New Pen(myPanel.ForeColor)

        ' Width is used for both axes, so every handled panel gets a circle as wide as itself in
        ' its ForeColor.
        e.Graphics.DrawEllipse(Mypen, 0, 0, myPanel.Width - 1, myPanel.Width - 1)

        Dim mySB As New SolidBrush(myPanel.ForeColor)
        e.Graphics.FillEllipse(mySB, 0, 0, myPanel.Width - 1, myPanel.Width - 1)
        Mypen.Dispose()
        mySB.Dispose()
    End Sub


    Private Sub btnRaccomanda_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CtrRisultati_DettagliERaccomandazioni1.Raccomandazioni
        On Error Resume Next
        ' The cast needs the direct parent to be a ctrRisultati.
        CType(Me.Parent, SOSTENIBILITA.ctrRisultati).MostraRaccomandazioni(Me)
    End Sub
End Class

''' <summary>
''' User control that shows the current project's location, description, building or unit surface
''' and volume figures, and image, and copies the location into a diagnosis record. Callers must set
''' ProgettoCorrente, Edificio, cmbEI and FolderTemp before New_Load, because Mostra reads them
''' without null checks. Registra writes the location into Diagnosi and the edited description back
''' into ProgettoCorrente. Image changes made in CtrImmagine1 flow back into
''' ProgettoCorrente.Immagine.
''' </summary>
Public Class ctrHomeDiagnosi
    Sub New()
        InitializeComponent()
        Init()
    End Sub
    Public Property FolderTemp As String
    Public Property ProgettoCorrente As Archivi.clProgetto
    Public Property Edificio As Archivi.Edificio.Edificio
    Public Property Diagnosi As Archivi.DIAGNOSI.clDiagnosi
    Public Property cmbEI As DevComponents.DotNetBar.ComboBoxItem
    Private Sub Init()
        ' A failure while setting up the expandable panel is skipped, so the grey label colours
        ' are still applied.
        On Error Resume Next
        Strumenti.RibbonControl.initExpandable(Me.ExpandablePanelDati, True, True, True)
        lblComune.ForeColor = Color.Gray
        lblIndirizzo.ForeColor = Color.Gray
        lblSu.ForeColor = Color.Gray
        lblV.ForeColor = Color.Gray
        lblSV.ForeColor = Color.Gray
    End Sub

    Sub New_Load()
        Mostra()
    End Sub
    Private Sub Mostra()
        ' For example, Comune "Roma", Provincia "RM" and CAP "00100" give "Roma (RM), 00100".
        Me.txtComune.Text = String.Format("{0} ({1}), {2}", ProgettoCorrente.Comune, ProgettoCorrente.istanzaComune.Provincia, ProgettoCorrente.istanzaComune.CAP)
        txtIndirizzo.Text = ProgettoCorrente.Indirizzo
        If Not String.IsNullOrEmpty(ProgettoCorrente.NCivico) Then
            txtIndirizzo.Text &= ", " & ProgettoCorrente.NCivico
        End If
        txtdescrizione.Text = ProgettoCorrente.Descrizione

        'Legacy: non c'è il multi-edificio. Ora c'è l'E.I.
        Dim indice As Integer = cmbEI.SelectedIndex
        ' Centralised heating shows the whole building's figures; otherwise the unit at cmbEI's
        ' selected index is used, so an index of -1 (nothing selected) fails here.
        If Edificio.CENTRALIZZATO_Riscaldamento Then
            txtSV.Text = Edificio.SsuV_2013.ToString("N2")
            txtSu.Text = Edificio.Superficie_2013.ToString("N2")
            txtV.Text = Edificio.VolumeLordo_H_2013.ToString("N2")
        Else
            txtSV.Text = Edificio.UnitàImmobiliari(indice).SsuV_2013.ToString("N2")
            txtSu.Text = Edificio.UnitàImmobiliari(indice).Superficie_2013.ToString("N2")
            txtV.Text = Edificio.UnitàImmobiliari(indice).VolumeLordo_H_2013.ToString("N2")
        End If
        txtSu.Text &= " m²"
        txtV.Text &= " m³"


        ' The image is loaded only if the file is present in FolderTemp; otherwise CtrImmagine1
        ' keeps whatever it already had.
        If ProgettoCorrente.Immagine <> "" Then
            Dim im As String = IO.Path.Combine(FolderTemp, ProgettoCorrente.Immagine)
            If IO.File.Exists(im) Then
                CtrImmagine1.NomeImmagine = im
            End If
        End If

    End Sub

    Public Sub Registra()
        ' If istanzaComune is Nothing, Provincia and CAP are skipped, but Indirizzo and the
        ' description are still saved.
        On Error Resume Next
        Diagnosi.Comune = ProgettoCorrente.Comune
        Diagnosi.Provincia = ProgettoCorrente.istanzaComune.Provincia
        Diagnosi.CAP = ProgettoCorrente.istanzaComune.CAP
        Diagnosi.Indirizzo = ProgettoCorrente.Indirizzo
        ProgettoCorrente.Descrizione = txtdescrizione.Text
    End Sub

    Protected Overrides Sub OnResize(e As EventArgs)
        MyBase.OnResize(e)
    End Sub

    Private Sub ExpandablePanelT_ExpandedChanged(sender As Object, e As DevComponents.DotNetBar.ExpandedChangeEventArgs)
        OnResize(EventArgs.Empty)
    End Sub

    Private Sub Panel1_Paint(sender As Object, e As PaintEventArgs) Handles Panel1.Paint
        ' Width and height minus one keep the border's right and bottom edges inside the panel.
        e.Graphics.DrawRectangle(Pens.Silver, 0, 0, Panel1.Width - 1, Panel1.Height - 1)
    End Sub

    Private Sub CtrImmagine1_CambiataImmagine() Handles CtrImmagine1.CambiataImmagine
        If ProgettoCorrente IsNot Nothing Then ProgettoCorrente.Immagine = CtrImmagine1.NomeImmagine
    End Sub
End Class

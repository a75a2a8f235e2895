''' <summary>
''' Shows the general data of an imported XML record on a wizard page: the building's location, its
''' cadastral data and a picture. The constructor calls Init, which sets every value label to a dash
''' and hides the region, interior, climatic zone and cadastral municipality rows. New_Load runs
''' Init again, stores the data and calls Mostra. Mostra overwrites a label only when its source
''' value is present, so a missing value keeps showing the dash.
''' </summary>
Public Class ctrWizard_ImportaXMLv5_datiGen

    Private Const TRATTINO As String = "-"

    Private DatiGeneraliXML As ImportatoreXMLV5.datiGenerali
    Private RisultatiXML As ImportatoreXMLV5.risultati

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Init()
    End Sub

    ''' <summary>
    ''' Because New_Load also calls this, a page that is loaded again never keeps values from an
    ''' earlier record.
    ''' </summary>
    Private Sub Init()
        On Error Resume Next

        pctImmagine.Image = Archivi.My.Resources.copertina

        lblComune.Text = TRATTINO
        lblIndirizzo.Text = TRATTINO
        lblPiano.Text = TRATTINO
        lblInterno.Text = TRATTINO
        lblZonaClimatica.Text = TRATTINO
        lblAnnoCostruzione.Text = TRATTINO

        lblComuneCat.Text = TRATTINO
        lblSezione.Text = TRATTINO
        lblFoglio.Text = TRATTINO
        lblParticella.Text = TRATTINO
        lblSubalterni.Text = TRATTINO

        ' Mostra still writes lblInterno, lblZonaClimatica and lblComuneCat, but nothing here
        ' makes these rows visible again.
        LabelRegione.Visible = False
        lblRegione.Visible = False
        LabelInterno.Visible = False
        lblInterno.Visible = False
        LabelZonaClimatica.Visible = False
        lblZonaClimatica.Visible = False
        LabelComuneCat.Visible = False
        lblComuneCat.Visible = False

    End Sub
    ''' <summary>
    ''' If DatiGeneraliXML is Nothing, the page stays in the state Init leaves it in.
    ''' </summary>
    Public Sub New_Load(DatiGeneraliXML As ImportatoreXMLV5.datiGenerali, RisultatiXML As ImportatoreXMLV5.risultati)

        Init()

        Me.DatiGeneraliXML = DatiGeneraliXML
        Me.RisultatiXML = RisultatiXML

        Mostra()

    End Sub

    Private Sub Mostra()
        ' Any runtime error is ignored and execution resumes at the next statement, so one failing
        ' field does not stop the labels that follow it.
        On Error Resume Next
        If IsNothing(DatiGeneraliXML) Then Exit Sub

        ' If the byte array is missing or empty, the cover image set in Init stays in place.
        If Not IsNothing(DatiGeneraliXML.immagine) AndAlso DatiGeneraliXML.immagine.Length > 0 Then
            Dim img As Image = Strumenti.Immagini.FromByte(DatiGeneraliXML.immagine)
            pctImmagine.Image = img
        End If

        Dim comune As New Archivi.Elementi.Comune
        ' The municipality is looked up by its ISTAT code, converted to an integer. The label is
        ' written only when the lookup returns an ID above zero.
        comune.RetrieveFromIstat(CInt(DatiGeneraliXML.codiceISTAT), Strumenti.Programma.Nome_db, Nothing)
        If comune.ID > 0 Then
            lblComune.Text = String.Format("{0} ({1})", comune.Nome, comune.Provincia)
        End If
        If Not String.IsNullOrEmpty(DatiGeneraliXML.indirizzo) Then
            ' The civico is added after a space even when it is empty.
            lblIndirizzo.Text = String.Concat(DatiGeneraliXML.indirizzo, " ", DatiGeneraliXML.civico)
        End If
        If Not String.IsNullOrEmpty(DatiGeneraliXML.piano) Then
            lblPiano.Text = DatiGeneraliXML.piano
        End If
        If Not String.IsNullOrEmpty(DatiGeneraliXML.interno) Then
            lblInterno.Text = DatiGeneraliXML.interno
        End If
        If Not String.IsNullOrEmpty(DatiGeneraliXML.zonaClimatica) Then
            lblZonaClimatica.Text = DatiGeneraliXML.zonaClimatica
        End If
        If Not String.IsNullOrEmpty(DatiGeneraliXML.annoCostruzione) Then
            lblAnnoCostruzione.Text = DatiGeneraliXML.annoCostruzione
        End If

        If Not String.IsNullOrEmpty(DatiGeneraliXML.datiCatastali.comuneCatastale) Then
            lblComuneCat.Text = DatiGeneraliXML.datiCatastali.comuneCatastale
        End If
        If Not String.IsNullOrEmpty(DatiGeneraliXML.datiCatastali.sezione) Then
            lblSezione.Text = DatiGeneraliXML.datiCatastali.sezione
        End If
        If Not String.IsNullOrEmpty(DatiGeneraliXML.datiCatastali.foglio) Then
            lblFoglio.Text = DatiGeneraliXML.datiCatastali.foglio
        End If
        If Not String.IsNullOrEmpty(DatiGeneraliXML.datiCatastali.particella) Then
            lblParticella.Text = DatiGeneraliXML.datiCatastali.particella
        End If
        ' subDA and subA are paired by index. An equal pair prints one number and an unequal pair
        ' prints a range. For example, subDA {3,7} and subA {3,9} give "3 7-9  ".
        If DatiGeneraliXML.datiCatastali.subalterni.subDA.Count > 0 Then
            ' The label is cleared first so the initial dash does not stay in front of the list.
            lblSubalterni.Text = String.Empty
            For i As Integer = 0 To DatiGeneraliXML.datiCatastali.subalterni.subDA.Count - 1
                lblSubalterni.Text &= DatiGeneraliXML.datiCatastali.subalterni.subDA(i)
                If DatiGeneraliXML.datiCatastali.subalterni.subDA(i) <> DatiGeneraliXML.datiCatastali.subalterni.subA(i) Then
                    lblSubalterni.Text &= TRATTINO & DatiGeneraliXML.datiCatastali.subalterni.subA(i) & " "
                End If
                lblSubalterni.Text &= " "
            Next
        End If

    End Sub


End Class

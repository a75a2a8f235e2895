''' <summary>
''' Shows imported general data and results as six rounded numeric labels plus two pictures loaded
''' from image files in the temporary folder. Init puts a dash in each label and a placeholder
''' picture; New_Load reruns Init, stores both objects in the fields and calls Mostra to fill the
''' controls.
''' </summary>
Public Class ctrWizard_ImportaXMLv5_ape
    Const TRATTINO As String = "-"

    Private DatiGeneraliXML As ImportatoreXMLV5.datiGenerali
    Private RisultatiXML As ImportatoreXMLV5.risultati
    Public Sub New()
        InitializeComponent()
        Init()
    End Sub

    Private Sub Init()
        ' Any failing statement is skipped, so a missing placeholder image leaves the dashes still
        ' set.
        On Error Resume Next

        pctTarga.Image = Strumenti.Immagini.CaricaImmagine(TERMOLOG.Archivi.clCertificazione_Immagini_Legge90_NormativaNaevlarix.INPUT_nomefileImmagine_PrestazioneEnergeticaGlobale_NON_CALCOLATO)
        lblSupUtileRisc.Text = TRATTINO
        lblSupUtileRaff.Text = TRATTINO
        lblVolLordoRisc.Text = TRATTINO
        lblVolLordoRaff.Text = TRATTINO
        lblSupDisp.Text = TRATTINO
        lblSV.Text = TRATTINO
    End Sub

    Public Sub New_Load(ByVal DatiGeneraliXML As ImportatoreXMLV5.datiGenerali, ByVal RisultatiXML As ImportatoreXMLV5.risultati)
        ' Resetting first means that if Mostra exits early, the dashes show instead of values from
        ' an earlier load.
        Init()
        Me.DatiGeneraliXML = DatiGeneraliXML
        Me.RisultatiXML = RisultatiXML
        Mostra()
    End Sub

    Private Sub Mostra()
        On Error Resume Next
        ' Without general data, the labels and placeholder picture stay as Init set them.
        If IsNothing(DatiGeneraliXML) Then Exit Sub

        ' Each value is rounded to two decimals, then formatted with grouping in the current
        ' culture (under en-US, 1234.5 gives "1,234.50").
        lblSupUtileRisc.Text = Math.Round(DatiGeneraliXML.superficieUtileRisc, 2).ToString("N2")
        lblSupUtileRaff.Text = Math.Round(DatiGeneraliXML.superficieUtileRaff, 2).ToString("N2")
        lblVolLordoRisc.Text = Math.Round(DatiGeneraliXML.volumeLordoRisc, 2).ToString("N2")
        lblVolLordoRaff.Text = Math.Round(DatiGeneraliXML.volumeLordoRaff, 2).ToString("N2")
        lblSupDisp.Text = Math.Round(RisultatiXML.Sdisperdente, 2).ToString("N2")
        lblSV.Text = Math.Round(RisultatiXML.SV, 2).ToString("N2")
        ' The file name is built in the temporary folder and the picture is loaded from that file.
        Dim nometarga As String = TERMOLOG.Archivi.clCertificazione_Immagini_Legge90_NormativaNaevlarix.OUTPUT_nomefileImmagine_PrestazioneEnergeticaGlobale_CER_conLimiti(TERMOLOG.Archivi.ClGlobal.folderTemp, "", False)
        Dim img As Image
        img = Strumenti.Immagini.CaricaImmagine(nometarga)
        pctTarga.Image = img

        nometarga = TERMOLOG.Archivi.clCertificazione_Immagini_Legge90_NormativaNaevlarix.OUTPUT_nomefileImmagine_QualitaFabbricato(TERMOLOG.Archivi.ClGlobal.folderTemp, "")
        img = Strumenti.Immagini.CaricaImmagine(nometarga)
        pctFabbricato.Image = img

    End Sub

End Class

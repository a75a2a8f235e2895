' A user control that edits a clCurva held in Oggetto. It shows the object's code and description,
' and fills a combo box with the available CURVA archive elements; picking one copies that
' element's data into Oggetto. New_Load must run after Oggetto is set: it fills the combo, shows
' the values, and creates the ctrGraficaImpianti panel once. The pEsci flag is shared by the
' handlers and stops the text-change handler while code writes the text boxes.
Imports TERMOLOG.Archivi

Namespace TERMOLOG.IG
Public Class ctrCurva
    ''' <summary>
    ''' Starts True so that text changes raised before the first Mostra do not write into Oggetto,
    ''' which may still be Nothing.
    ''' </summary>
    Private pEsci As Boolean = True
    Public Property Oggetto As clCurva
    Property Modificato As Boolean
    Property IdIniettato As Integer


    Sub New()
        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()
        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        InitForm()
    End Sub

    Private Sub txtCodice_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtCodice.TextChanged, txtDescrizione.TextChanged
        ' Skips the copy while Mostra or AggiornaElemento fill the text boxes from the object.
        If pEsci Then Exit Sub
        Oggetto.codice = txtCodice.Text
        Oggetto.Descrizione = txtDescrizione.Text
    End Sub
    Private Sub cmbElementoArchivio_SelectionChangeCommitted(sender As Object, e As System.EventArgs) Handles cmbElementoArchivio.SelectionChangeCommitted
        AggiornaElemento()
    End Sub
    Private Sub InitForm()

    End Sub



    Public Sub New_Load()
        Dim mListaOggettiDisponibili As New clListaOggettiDisponibili
        mListaOggettiDisponibili.CaricaOggettiDisponibili(clClasseBase.E_TIPO_OGGETTO.CURVA)
        ctrAdduzione.AggiornaElenco(mListaOggettiDisponibili, Me.cmbElementoArchivio, True)

        Mostra()

        ' The panel is created only on the first load; later calls only rebind it to the current
        ' Oggetto.
        If ctrGrafica Is Nothing Then
            ctrGrafica = New ctrGraficaImpianti
            ctrGrafica.Dock = DockStyle.Top
            Me.Controls.Add(ctrGrafica)
            ctrGrafica.BringToFront()
        End If
        ctrGrafica.oggetto = Oggetto
        ctrGrafica.New_Load()


    End Sub
    Private Sub Mostra()
        On Error Resume Next
        pEsci = True

        txtCodice.Text = Oggetto.codice
        txtDescrizione.Text = Oggetto.Descrizione

        ctrAdduzione.MostraElemento(Oggetto.idDB, Me.cmbElementoArchivio)
        pEsci = False
    End Sub
    Private Sub Registra()
        On Error Resume Next
        Oggetto.idDB = getID(Me.cmbElementoArchivio)
        Oggetto.codice = txtCodice.Text
        Oggetto.Descrizione = txtDescrizione.Text
    End Sub
    Private Sub AggiornaElemento()
        On Error Resume Next
        Dim mID As Integer = getID(Me.cmbElementoArchivio)
        Dim mElemento As New clCurva
        mElemento.readFromDB(mID, Nothing)
        ' An idDB of zero, for example when getID returns 0 because nothing is selected, leaves
        ' Oggetto unchanged.
        If mElemento.idDB > 0 Then
            pEsci = True

            Oggetto.idDB = mID
            Oggetto.Diametro = mElemento.Diametro
            Oggetto.DiametroCommerciale = mElemento.DiametroCommerciale
            Oggetto.Csi = mElemento.Csi
            Oggetto.CsiRitorno = mElemento.CsiRitorno
            Oggetto.MetodoDiCalcolo = mElemento.MetodoDiCalcolo
            Oggetto.kv001 = mElemento.kv001
            Oggetto.Descrizione = mElemento.Descrizione
            txtDescrizione.Text = Oggetto.Descrizione
            pEsci = False
        End If
    End Sub
    ''' <summary>
    ''' Reads the Integer id kept in the Tag of the selected ListViewItem, or returns 0 when nothing
    ''' is selected or the conversion fails.
    ''' </summary>
    Public Shared Function getID(cmbElementoArchivio As DevComponents.DotNetBar.Controls.ComboBoxEx) As Integer
        On Error Resume Next
        Dim mID As Integer
        If cmbElementoArchivio.SelectedItem Is Nothing Then Return 0
        mID = CType(cmbElementoArchivio.SelectedItem, ListViewItem).Tag
        Return mID
    End Function
    Public Event Aggiorna(sender As Object, e As System.EventArgs)
    Private WithEvents ctrGrafica As ctrGraficaImpianti
    ''' <summary>
    ''' Re-raises the graphics panel's event with this control as the sender.
    ''' </summary>
    Private Sub ctrGrafica_Aggiorna(sender As Object, e As System.EventArgs) Handles ctrGrafica.Aggiorna
        RaiseEvent Aggiorna(Me, New System.EventArgs)
    End Sub
    Public Event ViewElementoArchivio(sender As Object, e As Strumenti.EventArgsImpianti)
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Handlers run synchronously, so a handler can set IdIniettato to a new archive element's
        ' id. That id is then selected and its data copied into Oggetto.
        IdIniettato = 0
        RaiseEvent ViewElementoArchivio(Me, New Strumenti.EventArgsImpianti(0, Strumenti.EventArgsImpianti.eTipoEventoImpianti.eCreaNuovoElementoArchivio))
        If IdIniettato > 0 Then Oggetto.idDB = IdIniettato
        ctrAdduzione.MostraElemento(Me.Oggetto.idDB, Me.cmbElementoArchivio)
        If IdIniettato > 0 Then AggiornaElemento()
    End Sub
End Class
End Namespace

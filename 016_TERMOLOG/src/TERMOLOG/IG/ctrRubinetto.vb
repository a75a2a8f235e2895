' A user control edits the tap object in Oggetto. New_Load fills the archive combo with the
' available tap items, shows the object's fields, and creates the graphics control once, giving it
' the same object. Text edits go straight back to Oggetto unless pEsci is set, which blocks
' write-back while fields are filled from code. Choosing an archive item, or returning from the
' archive view with an injected id, reloads that item from the database and copies its technical
' values onto Oggetto.
Imports TERMOLOG.Strumenti

Namespace TERMOLOG.IG
Public Class ctrRubinetto
    ' controllo che gestisce il rubinetto di regolazione
    '--------------------------------------------------------------
    Dim pEsci As Boolean
    '--------------------------------------------------------------
    Public Property Oggetto As Archivi.clRubinetto
    Public Property Modificato As Boolean
    ''' <summary>
    ''' Read right after ViewElementoArchivio is raised; a handler that sets it above zero makes the
    ''' button load that archive item.
    ''' </summary>
    Public Property IdIniettato As Integer
    Sub New()

        pEsci = True
        ' This call is required by the designer.
        InitializeComponent()
        InitForm()
        ' Add any initialization after the InitializeComponent() call.
    End Sub

    Private Sub txtCodice_TextChanged(sender As Object, e As EventArgs) Handles txtCodice.TextChanged, txtDescrizione.TextChanged
        If pEsci = True Then Exit Sub
        Oggetto.codice = txtCodice.Text
        Oggetto.Descrizione = txtDescrizione.Text
    End Sub

    Private Sub cmbElementoArchivio_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbElementoArchivio.SelectionChangeCommitted
        AggiornaElemento()
    End Sub

    Private Sub InitForm()
    End Sub

    ''' <summary>
    ''' Oggetto must be assigned first, because Mostra and the graphics control both read it.
    ''' </summary>
    Public Sub New_Load()
        Dim clOggettiDisponibili As New Archivi.clListaOggettiDisponibili
        clOggettiDisponibili.CaricaOggettiDisponibili(Archivi.clClasseBase.E_TIPO_OGGETTO.RUBINETTO)
        ctrAdduzione.AggiornaElenco(clOggettiDisponibili, cmbElementoArchivio, True)
        Mostra()
        ' The graphics control is created only on the first load, so later loads reuse it and only
        ' pass it the current object.
        If ctrGrafica Is Nothing Then
            ctrGrafica = New ctrGraficaImpianti
            ' componente di drag and drop degli elementi sul disegno impianto
            ctrGrafica.Dock = DockStyle.Top
            Me.Controls.Add(ctrGrafica)
            ctrGrafica.BringToFront()
        End If
        ctrGrafica.oggetto = Oggetto
        ctrGrafica.New_Load()
    End Sub

    Private Sub Mostra()
        On Error Resume Next
        ' Blocks TextChanged write-back while the boxes are filled. Because errors are skipped,
        ' the flag is still cleared at the end even if a step fails.
        pEsci = True

        txtCodice.Text = Oggetto.codice
        txtDescrizione.Text = Oggetto.Descrizione
        ctrAdduzione.MostraElemento(CInt(Oggetto.idDB), cmbElementoArchivio)

        pEsci = False
    End Sub
    Private Sub Registra()
        On Error Resume Next
        Oggetto.idDB = getID(cmbElementoArchivio)
        Oggetto.codice = txtCodice.Text
        Oggetto.Descrizione = txtDescrizione.Text
    End Sub
    ''' <summary>
    ''' Returns 0 when nothing is selected. Otherwise it reads the id from the Tag of the selected
    ''' ListViewItem, and a failed conversion also gives 0.
    ''' </summary>
    Shared Function getID(ByVal cmbElementoArchivio As DevComponents.DotNetBar.Controls.ComboBoxEx) As Integer
        On Error Resume Next
        If cmbElementoArchivio.SelectedItem Is Nothing Then
            getID = 0
            Exit Function
        End If
        Dim pRet As Integer
        pRet = CInt(CType(cmbElementoArchivio.SelectedItem, ListViewItem).Tag)
        getID = pRet
    End Function
    Private Sub AggiornaElemento()
        On Error Resume Next
        Dim pId As Integer
        pId = getID(cmbElementoArchivio)
        ' dal db carica le informazioni dell'elemento di archivio e lo carica sull'oggetto del componente
        Dim pOggetto As New Archivi.clRubinetto
        pOggetto.readFromDB(pId, Nothing)
        ' Values are copied only when the database read gives an id above zero; otherwise Oggetto
        ' is left unchanged.
        If pOggetto.idDB > 0 Then
            pEsci = True
            Oggetto.idDB = pId
            Oggetto.Diametro = pOggetto.Diametro
            Oggetto.DiametroCommerciale = pOggetto.DiametroCommerciale
            Oggetto.Csi = pOggetto.Csi
            Oggetto.CsiRitorno = pOggetto.CsiRitorno
            Oggetto.MetodoDiCalcolo = pOggetto.MetodoDiCalcolo
            Oggetto.kv001 = pOggetto.kv001
            ' aggiorno anche alcuni parametri comuni
            Oggetto.Descrizione = pOggetto.Descrizione
            txtDescrizione.Text = Oggetto.Descrizione

            pEsci = False
        End If
    End Sub

    Public Event Aggiorna(ByVal sender As Object, ByVal e As System.EventArgs)

    Private WithEvents ctrGrafica As ctrGraficaImpianti
    Private Sub ctrGrafica_Aggiorna(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctrGrafica.Aggiorna
        RaiseEvent Aggiorna(Me, New EventArgs)
    End Sub

    Public Event ViewElementoArchivio(ByVal sender As Object, ByVal e As EventArgsImpianti)
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        RaiseEvent ViewElementoArchivio(Me, New EventArgsImpianti(0, EventArgsImpianti.ENTITA.RUBINETTO))
        ' Event handlers run synchronously, so IdIniettato already holds any value set by the
        ' archive view.
        If Me.IdIniettato > 0 Then Oggetto.idDB = Me.IdIniettato
        ctrAdduzione.MostraElemento(CInt(Oggetto.idDB), cmbElementoArchivio)
        If Me.IdIniettato > 0 Then AggiornaElemento()
    End Sub

End Class
End Namespace

' A WinForms user control edits a clT object: it shows the object's code, description and linked
' archive element, and writes user edits straight back into it. New_Load must run after Oggetto is
' set, because it fills the archive combo, displays the object and binds a graphics child control
' to the same object. While pEsci is set, the control's own writes to the text boxes do not
' trigger the edit handler. Choosing an archive element copies that element's values into Oggetto,
' and updates from the graphics control are raised again as Aggiorna.
Imports TERMOLOG.Archivi

Namespace TERMOLOG.IG
Public Class ctrT
    Public Property Oggetto As clT
    Public Property Modificato As Boolean
    Public Property IdIniettato As Integer
    ''' <summary>
    ''' Starts True so text events fired during initialization do nothing while Oggetto may still be
    ''' Nothing; Mostra clears it.
    ''' </summary>
    Dim pEsci As Boolean = True
    Sub New()

        ' La chiamata è richiesta dalla finestra di progettazione.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        InitForm()
    End Sub

    ''' <summary>
    ''' Shared by both text boxes, so an edit in either one copies both values into Oggetto.
    ''' </summary>
    Private Sub txtCodice_TextChanged(sender As Object, e As EventArgs) Handles txtCodice.TextChanged, txtDescrizione.TextChanged
        If pEsci Then Exit Sub
        Oggetto.codice = txtCodice.Text
        Oggetto.Descrizione = txtDescrizione.Text
    End Sub

    Private Sub cmbElementoArchivio_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbElementoArchivio.SelectionChangeCommitted
        AggiornaElemento()
    End Sub



    Private Sub InitForm()
    End Sub
    Sub New_Load()
        Dim lista As New clListaOggettiDisponibili
        lista.CaricaOggettiDisponibili(clClasseBase.E_TIPO_OGGETTO.T)
        ctrAdduzione.AggiornaElenco(lista, cmbElementoArchivio, True)

        Mostra()

        ' The graphics control is created only on the first load; later loads reuse it and bind it
        ' to the current Oggetto.
        If ctrGrafica Is Nothing Then
            ctrGrafica = New ctrGraficaImpianti()
            ctrGrafica.Dock = DockStyle.Top
            Me.Controls.Add(ctrGrafica)
            ctrGrafica.BringToFront()

        End If
        ctrGrafica.oggetto = Me.Oggetto
        ctrGrafica.New_Load()
    End Sub
    Private Sub Mostra()
        On Error Resume Next
        pEsci = True
        txtCodice.Text = Me.Oggetto.codice
        txtDescrizione.Text = Me.Oggetto.Descrizione
        ctrAdduzione.MostraElemento(Me.Oggetto.idDB, cmbElementoArchivio)
        pEsci = False
    End Sub
    Private Sub Registra()
        On Error Resume Next
        Me.Oggetto.idDB = ctrT.getID(cmbElementoArchivio)
        Me.Oggetto.codice = txtCodice.Text
        Me.Oggetto.Descrizione = txtDescrizione.Text
    End Sub
    Shared Function getID(cmbElementoArchivio As DevComponents.DotNetBar.Controls.ComboBoxEx) As Integer
        On Error Resume Next
        ' Returns the Tag of the selected ListViewItem, or 0 when nothing is selected; if the cast
        ' fails, On Error Resume Next continues to the final Return 0.
        If cmbElementoArchivio.SelectedItem Is Nothing Then Return 0
        Return CType(cmbElementoArchivio.SelectedItem, ListViewItem).Tag
        Return 0
    End Function
    Private Sub AggiornaElemento()
        On Error Resume Next
        Dim id As Integer = ctrT.getID(cmbElementoArchivio)
        Dim elemento As New clT
        elemento.readFromDB(id)
        ' An id of 0 or less means no element was read, so Oggetto is left unchanged.
        If elemento.idDB > 0 Then
            ' Stops the description assignment below from running the text handler again.
            pEsci = True
            Me.Oggetto.idDB = id
            Me.Oggetto.Csi = elemento.Csi
            Me.Oggetto.CsiRitorno = elemento.CsiRitorno
            Me.Oggetto.DiametroCommerciale = elemento.Diametro
            Me.Oggetto.kv001 = elemento.kv001
            Me.Oggetto.Diametro = elemento.Diametro
            Me.Oggetto.MetodoDiCalcolo = elemento.MetodoDiCalcolo
            Me.Oggetto.Descrizione = elemento.Descrizione
            txtDescrizione.Text = Me.Oggetto.Descrizione
            pEsci = False
        End If

    End Sub

    Public Event Aggiorna(sender As Object, e As EventArgs)
    Private WithEvents ctrGrafica As ctrGraficaImpianti
    Private Sub ctrGrafica_Aggiorna(sender As Object, e As EventArgs) Handles ctrGrafica.Aggiorna
        RaiseEvent Aggiorna(Me, New EventArgs)
    End Sub
    Public Event ViewElementoArchivio(sender As Object, e As Strumenti.EventArgsImpianti)

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Handlers run before RaiseEvent returns, so a handler can set IdIniettato; a positive
        ' value repoints the object, reselects the combo and pulls in that element's values.
        RaiseEvent ViewElementoArchivio(Me, New Strumenti.EventArgsImpianti(0, 4))
        If Me.IdIniettato > 0 Then Me.Oggetto.idDB = Me.IdIniettato

        ctrAdduzione.MostraElemento(Me.Oggetto.idDB, cmbElementoArchivio)
        If Me.IdIniettato > 0 Then AggiornaElemento()
    End Sub
End Class
End Namespace

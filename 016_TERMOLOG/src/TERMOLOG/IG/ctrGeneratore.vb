' A user control that edits a generator object. New_Load disables the control and loads the
' available generator archive items on a background worker. When that finishes, the control is
' re-enabled, the archive combo is filled, the object's values are shown, and a graphics child is
' attached. The pEsci flag blocks write-back while Mostra fills the inputs, and Registra copies
' input values back into Oggetto. Aggiorna events from the graphics child are raised again by this
' control.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.clClasseBase
Namespace TERMOLOG.IG
Public Class ctrGeneratore
    ''' <summary>
    ''' Starting True means change events fired before the first Mostra finishes do not write into
    ''' Oggetto.
    ''' </summary>
    Dim pEsci As Boolean = True
    Public Property Oggetto As clGeneratore
    Public Property Modificato As Boolean
    ''' <summary>
    ''' When greater than zero, Button1 replaces Oggetto.idDB with this id after reloading the list.
    ''' </summary>
    Public Property IdIniettato As Integer
    Private pLista As New clListaOggettiDisponibili

    Public Sub New()
        InitializeComponent()
        InitForm()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        RaiseEvent ViewGeneratori(Me, New Strumenti.EventArgsImpianti(0))
        pLista.Clear()
        pLista.CaricaOggettiDisponibili(E_TIPO_OGGETTO.GENERATORE)
        Mostra()
        ' The override comes after Mostra so the injected id, not the shown one, is selected in
        ' the combo and then applied by AggiornaElemento.
        If IdIniettato > 0 Then Oggetto.idDB = IdIniettato
        ctrAdduzione.MostraElemento(CInt(Oggetto.idDB), cmbElementoArchivio)
        If IdIniettato > 0 Then AggiornaElemento()
    End Sub
    ''' <summary>
    ''' This handler has no pEsci check of its own; Registra applies it.
    ''' </summary>
    Private Sub txtH_ValueChanged(sender As Object, e As EventArgs) Handles txtH.ValueChanged
        Registra()
    End Sub
    Private Sub Tf_ValueChanged(sender As Object, e As EventArgs) Handles Tf.ValueChanged, Tr.ValueChanged
        If pEsci Then Exit Sub
        Registra()
    End Sub

    Private Sub txtCodice_TextChanged(sender As Object, e As EventArgs) Handles txtCodice.TextChanged, txtDescrizione.TextChanged
        If pEsci Then Exit Sub
        ' Only code and description are copied here, so typing does not touch the drawing values
        ' or idDB.
        Oggetto.codice = txtCodice.Text
        Oggetto.Descrizione = txtDescrizione.Text
    End Sub

    Private Sub cmbElementoArchivio_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbElementoArchivio.SelectionChangeCommitted
        AggiornaElemento()
    End Sub
    Private Sub InitForm()

    End Sub
    Public Sub New_Load()
        Me.Enabled = False
        BackgroundWorker1.RunWorkerAsync()
    End Sub
    Private Sub Mostra()
        ' Any failing assignment is skipped, and pEsci still ends up False.
        On Error Resume Next
        pEsci = True

        txtH.Value = Oggetto.istanzaDisegno.hDaTerra
        txtCodice.Text = Oggetto.codice
        txtDescrizione.Text = Oggetto.Descrizione
        Tf.Value = Oggetto.istanzaDisegno.Tf
        Tr.Value = Oggetto.istanzaDisegno.DeltaTemp
        ctrAdduzione.MostraElemento(CInt(Oggetto.idDB), cmbElementoArchivio)
        pEsci = False
    End Sub
    ''' <summary>The generator chosen in the archive becomes the element's (its archive id), and the panel shows it.</summary>
    Private Sub AggiornaElemento()
        On Error Resume Next
        Dim id As Integer = getID(cmbElementoArchivio)
        If id <= 0 Then Exit Sub
        Oggetto.idDB = id
        Mostra()
    End Sub
    Private Sub Registra()
        On Error Resume Next
        If pEsci Then Exit Sub

        Oggetto.istanzaDisegno.Tf = Tf.Value
        Oggetto.istanzaDisegno.DeltaTemp = Tr.Value
        ' With no selection getID gives 0, so idDB becomes 0.
        Oggetto.idDB = getID(cmbElementoArchivio)
        Oggetto.codice = txtCodice.Text
        Oggetto.Descrizione = txtDescrizione.Text
        Oggetto.istanzaDisegno.hDaTerra = txtH.Value
    End Sub
    Shared Function getID(cmbElementoArchivio As DevComponents.DotNetBar.Controls.ComboBoxEx) As Integer
        On Error Resume Next
        If cmbElementoArchivio.SelectedItem Is Nothing Then Return 0

        ' Items are expected to be ListViewItem with an integer Tag; if the cast fails, Tag keeps
        ' its default and 0 is returned.
        Dim Tag As Integer = CType(cmbElementoArchivio.SelectedItem, ListViewItem).Tag
        Return Tag
    End Function
    Private Sub MostraElementi()
        ctrAdduzione.AggiornaElenco(pLista, cmbElementoArchivio, True)
    End Sub
    Public Event Aggiorna(sender As Object, e As EventArgs)
    Private WithEvents ctrGrafica As ctrGraficaImpianti
    Private Sub ctrGrafica_Aggiorna(sender As Object, e As EventArgs) Handles ctrGrafica.Aggiorna
        RaiseEvent Aggiorna(Me, New EventArgs)
    End Sub
    Public Event ViewGeneratori(sender As System.Object, e As TERMOLOG.Strumenti.EventArgsImpianti)
    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs)
    End Sub
    ''' <summary>
    ''' Runs off the UI thread, so it touches only pLista.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        pLista.Clear()
        pLista.CaricaOggettiDisponibili(E_TIPO_OGGETTO.GENERATORE)
    End Sub
    Private Sub BackgroundWorker1_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        Me.Enabled = True
        ' The list is filled before Mostra so that MostraElemento can find the object's item in
        ' the combo.
        MostraElementi()
        Mostra()
        ' The graphics control is created only on the first load; later loads only rebind its
        ' object and reload it.
        If ctrGrafica Is Nothing Then
            ctrGrafica = New ctrGraficaImpianti
            ctrGrafica.Dock = DockStyle.Top
            Me.Controls.Add(ctrGrafica)
            ctrGrafica.BringToFront()
        End If
        ctrGrafica.oggetto = Me.Oggetto
        ctrGrafica.New_Load()
    End Sub
End Class
End Namespace

' A user control that edits one pipe object, Oggetto, and keeps it in step with a picker of pipe
' types read from the archive. New_Load disables the control and starts a background worker that
' reloads the list of available pipes. When the worker completes, the picker is filled, Mostra
' copies the object into the controls, and a graphics panel is pointed at the same object. User
' edits flow back through Registra. The pEsci flag blocks those write-backs while code is filling
' the controls.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports Bralerex.XCAD2D.clCostanti

Namespace TERMOLOG.IG
Public Class ctrTubo

    ''' <summary>
    ''' True while code is setting the controls, so the change handlers exit instead of writing
    ''' half-loaded values back into Oggetto. It starts True so events raised before the first
    ''' Mostra are ignored.
    ''' </summary>
    Private pEsci As Boolean = True

    Public Property Oggetto As clTubo
    Public Property Modificato As Boolean
    ''' <summary>
    ''' When greater than zero after Button1, this id replaces Oggetto.idDB, and that archive
    ''' record's data are copied into the object.
    ''' </summary>
    Public Property IdIniettato As Integer
    Private lista As New clListaOggettiDisponibili()

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        InitForm()
    End Sub
    Private Sub cmbRugosità_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbRugosità.SelectionChangeCommitted
        Oggetto.Rugosita = cmbRugosità.SelectedIndex
    End Sub
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' RaiseEvent runs its handlers before returning. The list below is therefore reloaded only
        ' after the archive view is handled, on the UI thread, so any items added there are shown.
        RaiseEvent ViewElementoArchivio(Me, New EventArgsImpianti(0, clUserLivello.LIVELLI.COSTRUTTORE))
        lista.Clear()
        lista.CaricaOggettiDisponibili(clClasseBase.E_TIPO_OGGETTO.TUBO)
        mostraelementi()
        If IdIniettato > 0 Then Oggetto.idDB = IdIniettato
        ctrAdduzione.MostraElemento(Oggetto.idDB, cmbElementoArchivio)
        If IdIniettato > 0 Then
            AggiornaElemento()
        End If
    End Sub

    Private Sub BackgroundWorker1_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        ' Runs off the UI thread and only fills the list. The controls are updated in
        ' RunWorkerCompleted. The panel is reused for every pipe shown, so the list is emptied first (the load appends).
        lista.Clear()
        lista.CaricaOggettiDisponibili(clClasseBase.E_TIPO_OGGETTO.TUBO)
    End Sub

    Private Sub BackgroundWorker1_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        ' A failing step is skipped and the rest still runs, so the control is re-enabled even if
        ' filling fails.
        On Error Resume Next
        Me.Enabled = True
        mostraelementi()
        Mostra()

        ' The graphics panel is created only on the first completed load. Later loads reuse it and
        ' only swap the object it draws.
        If ctrGrafica Is Nothing Then
            ctrGrafica = New ctrGraficaImpianti()
            ctrGrafica.Dock = DockStyle.Top
            Me.Controls.Add(ctrGrafica)
            ctrGrafica.BringToFront()
        End If
        ctrGrafica.oggetto = Oggetto
        ctrGrafica.New_Load()
    End Sub

    Private Sub CheckBox5_CheckedChanged(sender As Object, e As EventArgs) Handles chkRitorno.CheckedChanged
        ' The two boxes exclude each other: checking one disables the other, and unchecking it
        ' enables the other again.
        chkRitorno.Enabled = Not chkMandataRitorno.Checked
        chkMandataRitorno.Enabled = Not chkRitorno.Checked
        Registra()
    End Sub
    Private Sub CheckBox6_CheckedChanged(sender As Object, e As EventArgs) Handles chkMandataRitorno.CheckedChanged
        chkRitorno.Enabled = Not chkMandataRitorno.Checked
        chkMandataRitorno.Enabled = Not chkRitorno.Checked
        Registra()
    End Sub
    Private Sub chkLivello_CheckedChanged(sender As Object, e As EventArgs) Handles chkLivello.CheckedChanged
        Registra()
    End Sub
    Private Sub txtCodice_TextChanged(sender As Object, e As EventArgs) Handles txtCodice.TextChanged, txtDescrizione.TextChanged
        On Error Resume Next
        If pEsci Then Exit Sub

        Oggetto.codice = txtCodice.Text
        Oggetto.Descrizione = txtDescrizione.Text
    End Sub

    Private Sub cmbElementoArchivio_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbElementoArchivio.SelectionChangeCommitted
        AggiornaElemento()
    End Sub

    Private Sub InitForm()
    End Sub

    Public Sub New_Load()
        ' Stays disabled until RunWorkerCompleted, so no edit runs against a half-filled picker.
        ' Don't call this again before that point: RunWorkerAsync throws while the worker is busy.
        Me.Enabled = False
        BackgroundWorker1.RunWorkerAsync()
    End Sub

    Private Sub Mostra()
        On Error Resume Next
        pEsci = True
        txtCodice.Text = Oggetto.codice
        txtDescrizione.Text = Oggetto.Descrizione
        ' Level 0 shows as checked. Registra maps checked back to 0 and unchecked to 1.
        chkLivello.Checked = Oggetto.LivelloTubazione = 0
        chkMandataRitorno.Checked = Oggetto.MandataERitorno
        ' Roughness is stored as the combo index itself, as in the SelectionChangeCommitted
        ' handler.
        cmbRugosità.SelectedIndex = Oggetto.Rugosita
        chkRitorno.Checked = Oggetto.Ritorno
        ctrAdduzione.MostraElemento(Oggetto.idDB, cmbElementoArchivio)
        chkRitorno.Enabled = Not chkMandataRitorno.Checked
        chkMandataRitorno.Enabled = Not chkRitorno.Checked
        lblinfo.Text = String.Format("{0} - {1}", Oggetto.Diametro, Oggetto.Materiale)
        ' Under On Error Resume Next, a failing step still reaches this line, so writes are
        ' re-enabled.
        pEsci = False

    End Sub
    Private Sub Registra()
        On Error Resume Next
        If pEsci Then Exit Sub
        ' Every control is copied into Oggetto, not only the one that changed. The archive id is 0
        ' when nothing is selected.
        Oggetto.idDB = getID(cmbElementoArchivio)
        Oggetto.codice = txtCodice.Text
        Oggetto.Descrizione = txtDescrizione.Text
        Oggetto.LivelloTubazione = IIf(chkLivello.Checked, 0, 1)
        Oggetto.MandataERitorno = chkMandataRitorno.Checked
        Oggetto.Ritorno = chkRitorno.Checked
        Oggetto.Rugosita = cmbRugosità.SelectedIndex

    End Sub
    ''' <summary>
    ''' Returns the Tag of the selected item as the archive id, or 0 when there is no selection. It
    ''' is Shared, so it takes any combo of this type.
    ''' </summary>
    Public Shared Function getID(cmbElementoArchivio As DevComponents.DotNetBar.Controls.ComboBoxEx) As Integer
        On Error Resume Next
        If cmbElementoArchivio.SelectedItem Is Nothing Then Return 0
        Dim id As Integer = DirectCast(cmbElementoArchivio.SelectedItem, ListViewItem).Tag
        Return id
    End Function
    ''' <summary>
    ''' Reads the selected record into a temporary clTubo. Only if it is found (idDB &gt; 0) are its
    ''' size, material, make, model and description copied. Oggetto's code, flags and roughness are
    ''' kept.
    ''' </summary>
    Private Sub AggiornaElemento()
        On Error Resume Next
        Dim id As Integer = getID(cmbElementoArchivio)


        Dim c As New clTubo
        c.readFromDB(id, Nothing)
        If c.idDB > 0 Then
            ' Set so that writing txtDescrizione below does not trigger a write-back mid-update.
            pEsci = True
            Oggetto.idDB = id
            Oggetto.Diametro = c.Diametro
            Oggetto.FiInt = c.FiInt
            Oggetto.FiExt = c.FiExt
            Oggetto.Materiale = c.Materiale
            Oggetto.Marca = c.Marca
            Oggetto.Modello = c.Modello
            Oggetto.Descrizione = c.Descrizione

            txtDescrizione.Text = Oggetto.Descrizione
            lblinfo.Text = String.Format("{0} - {1}", Oggetto.Diametro, Oggetto.Materiale)
            pEsci = False
        End If
    End Sub
    Private Sub mostraelementi()
        ctrAdduzione.AggiornaElenco(lista, cmbElementoArchivio, True)
    End Sub

    Public Event Aggiorna(sender As Object, e As EventArgs)

    Private WithEvents ctrGrafica As ctrGraficaImpianti

    ''' <summary>
    ''' Forwards the graphics panel's Aggiorna as this control's own, with this control as sender.
    ''' </summary>
    Private Sub ctrGrafica_Aggiorna(sender As Object, e As EventArgs) Handles ctrGrafica.Aggiorna
        RaiseEvent Aggiorna(Me, New EventArgs())
    End Sub
    Public Event ViewElementoArchivio(sender As Object, e As EventArgsImpianti)

    Private Sub cmbElementoArchivio_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbElementoArchivio.SelectedIndexChanged

    End Sub
End Class
End Namespace

' A UserControl that edits the object held in Oggetto by copying its fields into controls and
' writing them back on every user change. New_Load disables the control and loads the list of
' available ventilconvettore archive items on a background worker. When that finishes, the archive
' combo is filled, the object is shown, and a ctrGraficaImpianti child is created once and bound
' to the same object. The pEsci flag keeps change handlers from writing back while Mostra is
' filling the controls.
Imports System.Windows.Forms
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti

Namespace TERMOLOG.IG
Public Class ctrVentilconvettore
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Starts True so change events fired during construction and the first Mostra do not reach
    ''' Oggetto; only the end of Mostra sets it False.
    ''' </summary>
    Dim pEsci As Boolean = True
    ''' <summary>
    ''' Shared by the background worker and Button2, which both clear and refill it, and by
    ''' MostraElementi, which feeds it to the archive combo.
    ''' </summary>
    Dim lista As New clListaOggettiDisponibili

    Public Event ViewLocali(sender As Object, e As EventArgsImpianti)


    Public Property Oggetto As clVentilconvettore
    Public Property Modificato As Boolean
    Public Property pImpianto As clImpianto2
    Public Property pGUIDLivelloCorrente As String
    ''' <summary>
    ''' When greater than zero, Button2 forces Oggetto.idDB to this id and reloads the object from
    ''' the archive record.
    ''' </summary>
    Public Property IdIniettato As Integer


    Public Sub New()
        ' La chiamata è richiesta dalla finestra di progettazione.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        InitForm()
    End Sub

    ''' <summary>
    ''' ViewElementoArchivio handlers run synchronously before the list is reloaded. Unlike
    ''' New_Load, this reload runs on the UI thread. AggiornaElemento then reads whatever id the
    ''' combo selection holds after MostraElemento.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        RaiseEvent ViewElementoArchivio(Me, New EventArgsImpianti(0, 11))
        lista.Clear()
        lista.CaricaOggettiDisponibili(clClasseBase.E_TIPO_OGGETTO.ventilconvettore)
        MostraElementi()
        If IdIniettato > 0 Then Oggetto.idDB = IdIniettato
        ctrAdduzione.MostraElemento(CInt(Oggetto.idDB), cmbElementoArchivio)
        If IdIniettato > 0 Then AggiornaElemento()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Errors from this method are skipped, including errors raised inside ViewLocali handlers,
        ' so MostraLocali still runs.
        On Error Resume Next
        RaiseEvent ViewLocali(Me, New EventArgsImpianti(0))
        MostraLocali()
    End Sub

    Private Sub numPercCaricoVentilconvettore_ValueChanged(sender As Object, e As EventArgs) Handles numPercCaricoVentilconvettore.ValueChanged
        Registra()
    End Sub

    Private Sub NumericUpDownMaggVentil_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDownMaggVentil.ValueChanged
        Registra()
    End Sub

    Private Sub CheckBox12_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox12.CheckedChanged
        Registra()
    End Sub

    Private Sub NumericUpDown1_ValueChanged(sender As Object, e As EventArgs) Handles NumericUpDown1.ValueChanged
        Registra()
    End Sub

    Private Sub cmbValvolaVentil_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbValvole.SelectionChangeCommitted
        Registra()
    End Sub

    Private Sub cmbDetVentil_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbDetentori.SelectionChangeCommitted
        Registra()
    End Sub

    Private Sub CheckBox13_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox13.CheckedChanged
        Registra()
    End Sub

    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles TextBox1.TextChanged
        Registra()
    End Sub

    Private Sub CheckBox14_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox14.CheckedChanged
        Registra()
    End Sub

    Private Sub cmbLocaleVentil_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbLocaleVentil.SelectionChangeCommitted
        Registra()
    End Sub

    ''' <summary>
    ''' Handles both text boxes and writes both fields on either change, without the rest of
    ''' Registra.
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

    ''' <summary>
    ''' Oggetto, pImpianto and pGUIDLivelloCorrente must already be set, because the completion
    ''' handler shows them. The control stays disabled until RunWorkerCompleted.
    ''' </summary>
    Public Sub New_Load()
        Me.Enabled = False
        BackgroundWorker1.RunWorkerAsync()
    End Sub

    Private Sub Mostra()
        ' A line that throws is skipped, for example a value outside a NumericUpDown range, so
        ' pEsci is still reset at the end.
        On Error Resume Next
        pEsci = True
        MostraLocali()
        txtCodice.Text = Oggetto.codice
        txtDescrizione.Text = Oggetto.Descrizione
        ctrAdduzione.MostraElemento(CInt(Oggetto.idDB), cmbElementoArchivio)
        numPercCaricoVentilconvettore.Value = CInt(Oggetto.Percentuale)
        ' A stored 0 shows as 100 but is not written back here because pEsci is True. Oggetto
        ' keeps 0 until any later change runs Registra and saves 100.
        If numPercCaricoVentilconvettore.Value = 0 Then numPercCaricoVentilconvettore.Value = 100
        CheckBox14.Checked = Oggetto.DisegnaScala
        CheckBox13.Checked = Oggetto.AvvisaSeLMax
        CheckBox12.Checked = Oggetto.AvvisaSeNumMax
        TextBox1.Text = Oggetto.LMax
        NumericUpDown1.Value = Oggetto.NumElementiMax
        pEsci = False
    End Sub

    ''' <summary>
    ''' Copies every field on any change. With Resume Next, non-numeric TextBox1 text makes CSng
    ''' fail, so LMax keeps its old value. With no room selected, the .GUID access fails and
    ''' GUID_Locale is unchanged.
    ''' </summary>
    Private Sub Registra()
        On Error Resume Next

        If pEsci Then Exit Sub

        Oggetto.idDB = getID(cmbElementoArchivio)
        Oggetto.codice = txtCodice.Text
        Oggetto.GUID_Locale = DirectCast(cmbLocaleVentil.SelectedItem, clElementoCombo).GUID
        Oggetto.Descrizione = txtDescrizione.Text
        Oggetto.Percentuale = numPercCaricoVentilconvettore.Value
        Oggetto.DisegnaScala = CheckBox14.Checked
        Oggetto.AvvisaSeLMax = CheckBox13.Checked
        Oggetto.AvvisaSeNumMax = CheckBox12.Checked
        Oggetto.LMax = CSng(TextBox1.Text)
        Oggetto.NumElementiMax = NumericUpDown1.Value
    End Sub

    ''' <summary>
    ''' Items must be ListViewItems carrying the id in Tag. If nothing is selected, or the cast
    ''' fails, id stays 0 and 0 is returned.
    ''' </summary>
    Public Shared Function getID(ByVal cmbElementoArchivio As DevComponents.DotNetBar.Controls.ComboBoxEx) As Integer
        On Error Resume Next
        If cmbElementoArchivio.SelectedItem Is Nothing Then Return 0
        Dim id = CInt(DirectCast(cmbElementoArchivio.SelectedItem, System.Windows.Forms.ListViewItem).Tag)
        Return (id)
    End Function

    ''' <summary>
    ''' Ids of 0 or less leave the object untouched. Me.Tag briefly holds the GUID so the object
    ''' keeps its own GUID after readFromDB loads the archive record.
    ''' </summary>
    Private Sub AggiornaElemento()
        On Error Resume Next
        Dim id = getID(cmbElementoArchivio)
        If id > 0 Then
            Me.Tag = Oggetto.GUID
            Oggetto.readFromDB(id, Nothing)
            Oggetto.GUID = Me.Tag
        End If
    End Sub

    Private Sub MostraLocali()
        On Error Resume Next
        cmbLocaleVentil.Items.Clear()
        Dim lSelez As New clElementoCombo
        If pImpianto.collLocali IsNot Nothing Then
            For Each l In pImpianto.collLocali
                If l.GUIDLivello = pGUIDLivelloCorrente Then
                    Dim c As New clElementoCombo
                    c.Text = String.Format("{0} - {1} - A={2} m²", l.NomeLocale, l.NomeZona, l.Area)
                    c.GUID = l.GUID
                    c.Campo1 = Str(l.Area)
                    If c.GUID = Oggetto.GUID_Locale Then
                        lSelez = c
                    End If
                    cmbLocaleVentil.Items.Add(c)
                End If
            Next
            cmbLocaleVentil.SelectedItem = lSelez
        End If
        cmbLocaleVentil.DisplayMember = "Text"
        ' Falls back to the first room. A programmatic selection does not raise
        ' SelectionChangeCommitted, so GUID_Locale changes only on a later Registra. With an empty
        ' list this assignment throws and is skipped.
        If cmbLocaleVentil.SelectedIndex = -1 Then cmbLocaleVentil.SelectedIndex = 0
        lSelez = Nothing
    End Sub

    Private Sub MostraElementi()
        ctrAdduzione.AggiornaElenco(lista, cmbElementoArchivio, True)
    End Sub


    Public Event Aggiorna(sender As Object, e As EventArgs)
    Private WithEvents ctrGrafica As TERMOLOG.IG.ctrGraficaImpianti
    ''' <summary>
    ''' Relays the child's Aggiorna upward with this control as sender.
    ''' </summary>
    Private Sub ctrGrafica_Aggiorna(sender As Object, e As EventArgs) Handles ctrGrafica.Aggiorna
        RaiseEvent Aggiorna(Me, New EventArgs)
    End Sub


    ''' <summary>
    ''' Runs off the UI thread and touches only lista, not any control.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        lista.Clear()
        lista.CaricaOggettiDisponibili(clClasseBase.E_TIPO_OGGETTO.ventilconvettore)
    End Sub

    ''' <summary>
    ''' Back on the UI thread. An error is only shown, then the combo is filled from whatever lista
    ''' holds. ctrGrafica is created on the first completion only and reused on later New_Load
    ''' calls.
    ''' </summary>
    Private Sub BackgroundWorker1_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        If e.Error IsNot Nothing Then MessageBox.Show(e.Error.Message)
        MostraElementi()
        Mostra()
        If ctrGrafica Is Nothing Then
            ctrGrafica = New TERMOLOG.IG.ctrGraficaImpianti
            ctrGrafica.Dock = System.Windows.Forms.DockStyle.Top
            Me.Controls.Add(ctrGrafica)
            ctrGrafica.BringToFront()
        End If
        ctrGrafica.oggetto = Me.Oggetto
        ctrGrafica.New_Load()
        Me.Enabled = True
    End Sub

    Public Event ViewElementoArchivio(sender As Object, e As EventArgsImpianti)

End Class
End Namespace

' Edits one manifold (clCollettore) held in Oggetto. New_Load loads the catalogue of terminal-type
' archive items in a background worker. The completion handler then fills the combo, copies
' Oggetto into the controls and attaches a ctrGraficaImpianti drawing. Control events write values
' back through Registra and raise Aggiorna so the host can redraw. The pEsci flag starts True and
' is held True whenever the code itself sets control values, so the change handlers do not write
' those values back. Oggetto must be assigned before New_Load is called.
Imports System.Windows.Forms
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti

Namespace TERMOLOG.IG
Public Class ctrCollettore
    ''' <summary>
    ''' determina l'uscita dagli eventi delle variazione dei controlli
    ''' </summary>
    Private pEsci As Boolean = True
    ''' <summary>
    ''' Catalogue of available terminal-type archive items, filled by the background worker or by
    ''' Button1 and shown in cmbElementoArchivio through ctrAdduzione.AggiornaElenco.
    ''' </summary>
    Dim lista As New clListaOggettiDisponibili
    Public Property Oggetto As clCollettore
    ''' <summary>
    ''' indica se ctrCollettore è stato modificato da quando è stata caricata l'ultima volta
    ''' </summary>
    Public Property Modificato As Boolean
    ''' <summary>
    ''' When greater than zero, Button1 forces Oggetto.idDB to this id after reloading the
    ''' catalogue, then copies that archive item's data onto Oggetto.
    ''' </summary>
    Public Property IdIniettato As Integer
    Sub New()

        ' Chiamata richiesta da progettazione.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        InitForm()
    End Sub
    ''' <summary>
    ''' Registra returns at once while pEsci is True, so values set by Mostra or AggiornaElemento do
    ''' not loop back.
    ''' </summary>
    Private Sub txtH_ValueChanged(sender As Object, e As EventArgs) Handles txtH.ValueChanged
        Registra()
    End Sub

    Private Sub cmbNPorte_ValueChanged(sender As Object, e As EventArgs) Handles cmbNPorte.ValueChanged
        On Error Resume Next
        If pEsci = True Then Exit Sub
        Registra()

        If Not pEsci Then
            RaiseEvent Aggiorna(Me, New EventArgs)
        End If

    End Sub
    ''' <summary>
    ''' Unlike a height change, toggling port drawing also raises Aggiorna.
    ''' </summary>
    Private Sub CheckBox3_CheckedChanged(sender As Object, e As EventArgs) Handles chkDisegnaPorte.CheckedChanged
        Registra()
        If Not pEsci Then
            RaiseEvent Aggiorna(Me, New EventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Only the code and description are copied here, and no Aggiorna is raised.
    ''' </summary>
    Private Sub txtCodice_TextChanged(sender As Object, e As EventArgs) Handles txtDescrizione.TextChanged, txtCodice.TextChanged
        If pEsci Then Exit Sub
        Me.Oggetto.codice = txtCodice.Text
        Me.Oggetto.Descrizione = txtDescrizione.Text
    End Sub

    Private Sub cmbElementoArchivio_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbElementoArchivio.SelectionChangeCommitted
        AggiornaElemento()
    End Sub
    Private Sub cmbStile_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cmbStile.SelectionChangeCommitted
        If pEsci Then Exit Sub
        ' The selected index is cast directly to E_STILE, so the combo's item order must follow
        ' the enum's numbering.
        Me.Oggetto.Stile = CType(cmbStile.SelectedIndex, clCollettore.E_STILE)
        If Not pEsci Then
            RaiseEvent Aggiorna(Me, New EventArgs)
        End If
    End Sub
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click

        ' This reloads the catalogue synchronously on the UI thread, whereas New_Load uses the
        ' background worker.
        RaiseEvent ViewElementoArchivio(Me, New EventArgsImpianti(0, clImpBase.E_TIPO_IMPIANTO.nessuno))
        lista.Clear()
        lista.CaricaOggettiDisponibili(clClasseBase.E_TIPO_OGGETTO.TERMINALE)
        MostraElementi()
        If Me.IdIniettato > 0 Then Oggetto.idDB = Me.IdIniettato
        ctrAdduzione.MostraElemento(Oggetto.idDB, Me.cmbElementoArchivio)
        If Me.IdIniettato > 0 Then AggiornaElemento()
    End Sub
    ''' <summary>
    ''' Reads the selected archive item into a temporary clCollettore and copies its catalogue data
    ''' onto Oggetto, including Derivazioni into NPorte. The code is not copied, so txtCodice keeps
    ''' the current one. Controls are set with pEsci True, and Aggiorna is raised once afterwards.
    ''' </summary>
    Private Sub AggiornaElemento()
        On Error Resume Next
        Dim id = getID(Me.cmbElementoArchivio)
        Dim e As New clCollettore
        e.readFromDB(id, Nothing)

        ' An idDB of zero or less leaves Oggetto and the controls untouched.
        If e.idDB > 0 Then
            pEsci = True
            Me.Oggetto.idDB = id
            Me.Oggetto.NPorte = e.Derivazioni
            Me.Oggetto.kv001_mandata = e.kv001_mandata
            Me.Oggetto.kv001_ritorno = e.kv001_ritorno
            Me.Oggetto.DiametroCommerciale = e.DiametroCommerciale
            Me.Oggetto.DiametroDerivazioni = e.DiametroDerivazioni
            Me.Oggetto.DiametroInterno = e.DiametroInterno
            Me.Oggetto.Altezza = e.Altezza
            Me.Oggetto.Larghezza = e.Larghezza
            Me.Oggetto.Materiale = e.Materiale
            Me.Oggetto.Descrizione = e.Descrizione
            Me.Oggetto.Marca = e.Marca
            Me.Oggetto.Modello = e.Modello
            txtCodice.Text = Me.Oggetto.codice
            txtDescrizione.Text = Me.Oggetto.Descrizione
            txtH.Value = Me.Oggetto.istanzaDisegno.hDaTerra
            cmbNPorte.Value = Me.Oggetto.NPorte
            pEsci = False
            RaiseEvent Aggiorna(Me, New EventArgs)
        End If
    End Sub
    Private Sub InitForm()

    End Sub
    ''' <summary>
    ''' Disables the panel until RunWorkerCompleted re-enables it.
    ''' </summary>
    Public Sub New_Load()
        Me.Enabled = False
        Me.BackgroundWorker1.RunWorkerAsync()
    End Sub
    ''' <summary>
    ''' Because of On Error Resume Next, a failing line such as one reading a missing istanzaDisegno
    ''' is skipped, and pEsci is still reset to False at the end.
    ''' </summary>
    Private Sub Mostra()
        On Error Resume Next
        pEsci = True

        txtCodice.Text = Me.Oggetto.codice
        txtDescrizione.Text = Me.Oggetto.Descrizione

        ctrAdduzione.MostraElemento(Me.Oggetto.idDB, Me.cmbElementoArchivio)

        chkDisegnaPorte.Checked = Me.Oggetto.MostraPorte


        txtH.Value = Me.Oggetto.istanzaDisegno.hDaTerra
        cmbNPorte.Value = Me.Oggetto.NPorte
        cmbStile.SelectedIndex = Me.Oggetto.Stile
        pEsci = False

    End Sub
    ''' <summary>
    ''' Copies every control back onto Oggetto. With no selection, getID returns 0, so idDB becomes
    ''' 0.
    ''' </summary>
    Private Sub Registra()
        On Error Resume Next
        If pEsci Then Exit Sub

        Me.Oggetto.idDB = getID(Me.cmbElementoArchivio)
        Me.Oggetto.codice = txtCodice.Text
        Me.Oggetto.Descrizione = txtDescrizione.Text
        Me.Oggetto.MostraPorte = chkDisegnaPorte.Checked
        Me.Oggetto.NPorte = CShort(cmbNPorte.Value)
        Me.Oggetto.istanzaDisegno.hDaTerra = CSng(txtH.Value)
        Me.Oggetto.Stile = CType(cmbStile.SelectedIndex, clCollettore.E_STILE)
    End Sub

    ''' <summary>
    ''' Items are expected to be ListViewItem objects with the integer id in Tag. No selection, or a
    ''' Tag that cannot be converted, yields 0.
    ''' </summary>
    Public Shared Function getID(cmbElementoArchivio As DevComponents.DotNetBar.Controls.ComboBoxEx) As Integer
        On Error Resume Next
        If cmbElementoArchivio.SelectedItem Is Nothing Then Exit Function

        Dim id = CInt(CType(cmbElementoArchivio.SelectedItem, ListViewItem).Tag)
        Return id
    End Function
    Private Sub MostraElementi()
        ctrAdduzione.AggiornaElenco(lista, Me.cmbElementoArchivio, True)
    End Sub

    Public Event Aggiorna(ByVal sender As Object, ByVal e As EventArgs)
    ''' <summary>
    ''' Its Aggiorna events are forwarded as this panel's own Aggiorna, with the panel as sender.
    ''' </summary>
    WithEvents ctrGrafica As ctrGraficaImpianti
    Private Sub ctrGrafica_Aggiorna(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctrGrafica.Aggiorna
        RaiseEvent Aggiorna(Me, New EventArgs)
    End Sub


    Public Event ViewElementoArchivio(ByVal sender As Object, ByVal e As EventArgsImpianti)
    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs)
        RaiseEvent ViewElementoArchivio(Me, New EventArgsImpianti(0, clImpBase.E_TIPO_IMPIANTO.nessuno))
    End Sub

    ''' <summary>
    ''' Runs on a worker thread and touches only lista, not any control.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        ' The panel is reused for every manifold shown, so the list is emptied first (the load appends).
        Me.lista.Clear()
        Me.lista.CaricaOggettiDisponibili(clClasseBase.E_TIPO_OGGETTO.TERMINALE)
    End Sub

    ''' <summary>
    ''' Runs on the UI thread. The drawing control is created only on the first load, docked at the
    ''' top and brought to the front; later loads reuse it with the current Oggetto.
    ''' </summary>
    Private Sub BackgroundWorker1_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        Me.Enabled = True
        If e.Error IsNot Nothing Then
            MessageBox.Show(e.Error.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        MostraElementi()
        Mostra()
        If Me.ctrGrafica Is Nothing Then
            Me.ctrGrafica = New ctrGraficaImpianti
            Me.ctrGrafica.Dock = DockStyle.Top
            Me.Controls.Add(Me.ctrGrafica)
            Me.ctrGrafica.BringToFront()
        End If
        Me.ctrGrafica.oggetto = Me.Oggetto
        Me.ctrGrafica.New_Load()
    End Sub


    Private Sub txtH_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtH.KeyPress
        ' Setting Handled to True discards the key. The decimal separator comes from
        ' Programma.Sep_Dec, trimmed and converted to a Char.
        e.Handled = Decimali.txtNumbersWithDecimalAndNegative(e.KeyChar, DirectCast(sender, System.Windows.Forms.NumericUpDown).Text, CType(Trim(Strumenti.Programma.Sep_Dec()), Char))
    End Sub
End Class
End Namespace

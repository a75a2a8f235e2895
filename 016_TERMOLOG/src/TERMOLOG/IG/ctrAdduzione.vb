' A user control that edits one clAdduzione record, loading it from the archive list or typed
' input and writing the values back. New_Load disables the control and loads the ADDUZIONE objects
' on a background worker. When loading finishes, the combo is filled, Mostra copies Oggetto into
' the controls, and a ctrGraficaImpianti is docked at the top and given the same object. After
' that, combo commits and text-box focus loss call Registra, which copies the controls back into
' Oggetto. The pEsci flag keeps Registra from running while code is filling the fields.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti

Namespace TERMOLOG.IG
Public Class ctrAdduzione

    ''' <summary>
    ''' The record being edited. Mostra creates an empty one if none was assigned, and Registra
    ''' overwrites its fields from the controls.
    ''' </summary>
    Public Property Oggetto As clAdduzione

    ''' <summary>
    ''' Raised again with this control as sender whenever the embedded ctrGrafica raises its own
    ''' Aggiorna.
    ''' </summary>
    Public Event Aggiorna(sender As Object, e As System.EventArgs)

    Public Property Modificato As Boolean

    ''' <summary>
    ''' When greater than zero, Button2_Click forces Oggetto.idDB to this value and saves the form,
    ''' whatever entry was selected before.
    ''' </summary>
    Public Property IdIniettato As Integer

    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        InitForm()
    End Sub

    ''' <summary>
    ''' True while controls are filled by code, and false only after Mostra or an archive selection
    ''' finishes. Registra and the LostFocus handler return at once while it is set, so nothing is
    ''' saved before the first Mostra.
    ''' </summary>
    Private pEsci As Boolean = True
    Private Sub cmbPassoAdduzione_SelectionChangeCommitted(sender As Object, e As System.EventArgs) Handles cmbPassoAdduzione.SelectionChangeCommitted
        Registra()
    End Sub
    Private Sub ctrGrafica_Aggiorna(sender As Object, e As System.EventArgs) Handles ctrGrafica.Aggiorna
        RaiseEvent Aggiorna(Me, New System.EventArgs)
    End Sub

    Private Sub cmbElementoArchivio_SelectionChangeCommitted(sender As Object, e As System.EventArgs) Handles cmbElementoArchivio.SelectionChangeCommitted
        On Error Resume Next
        ' The item Tag holds the archive id set by AggiornaElenco, which is 0 for the "no element"
        ' placeholder.
        Dim idDB As Integer = CType(cmbElementoArchivio.SelectedItem, ListViewItem).Tag
        Dim Pannello As New clPannello
        Pannello.readFromDB(idDB, Nothing)
        ' The form is changed only when a record with a positive id was read.
        If Pannello.idDB > 0 Then
            pEsci = True
            txtDiametroInt.Text = Pannello.Di
            txtDiametroEst.Text = Pannello.De
            txtCondLambda.Text = Pannello.LambDat
            txtMarca.Text = Pannello.Marca
            txtModello.Text = Pannello.Modello
            cmbPassoAdduzione.BeginUpdate()
            cmbPassoAdduzione.Items.Clear()
            ' Passi is a semicolon-separated list of pitches. Each entry is rewritten to the
            ' separator in Programma.Sep_Dec, so with "." the entries "1,5;2" become "1.5" and
            ' "2". Any other separator leaves entries untouched.
            Dim ListaPassi() As String = Split(Pannello.Passi, ";")
            Dim UboundArray As Integer = UBound(ListaPassi)
            Dim SepDec As String = Programma.Sep_Dec
            For i As Integer = 0 To UboundArray
                If SepDec = "." Then
                    If InStr(ListaPassi(i), ",") > 0 Then
                        ListaPassi(i) = Replace(ListaPassi(i), ",", ".")
                    End If
                Else
                    If SepDec = "," Then
                        If InStr(ListaPassi(i), ".") > 0 Then
                            ListaPassi(i) = Replace(ListaPassi(i), ".", ",")
                        End If
                    End If
                End If
                cmbPassoAdduzione.Items.Add(ListaPassi(i))
            Next
            If cmbPassoAdduzione.Items.Count > 0 Then
                cmbPassoAdduzione.SelectedIndex = 0
            End If
            cmbPassoAdduzione.EndUpdate()
            ' The id is stored and pEsci cleared before Registra, so the new record and its first
            ' pitch are saved at once.
            Oggetto.idDB = idDB
            pEsci = False
            Registra()
        End If
    End Sub
    ''' <summary>
    ''' Shared by six text boxes, so leaving any of them saves the whole form.
    ''' </summary>
    Private Sub txtDescrizioneAdd_LostFocus(sender As Object, e As System.EventArgs) Handles txtDescrizioneAdd.LostFocus, txtModello.LostFocus,
        txtMarca.LostFocus, txtDiametroInt.Lostfocus, txtDiametroEst.LostFocus, txtCondLambda.LostFocus
        If pEsci Then
            Exit Sub
        End If
        Registra()
    End Sub
    Private Sub InitForm()
    End Sub
    Private WithEvents ctrGrafica As ctrGraficaImpianti
    ''' <summary>
    ''' Must be called to fill the control. It stays disabled until RunWorkerCompleted, and a call
    ''' made while the worker is busy is ignored.
    ''' </summary>
    Public Sub New_Load()
        On Error Resume Next
        Me.Enabled = False
        If Not BackgroundWorker1.IsBusy Then
            BackgroundWorker1.RunWorkerAsync()
        End If
    End Sub
    ''' <summary>
    ''' pEsci is set first so that combo and text updates do not save half-filled values. Diameters
    ''' are shown with no decimals and lambda with two.
    ''' </summary>
    Private Sub Mostra()
        On Error Resume Next
        pEsci = True
        If Oggetto Is Nothing Then
            Oggetto = New clAdduzione
        End If

        txtMarca.Text = Oggetto.Marca
        txtModello.Text = Oggetto.Modello
        txtCodice.Text = Oggetto.codice
        txtDescrizioneAdd.Text = Oggetto.Descrizione
        txtDiametroInt.Text = Oggetto.Di.ToString("N0")
        txtDiametroEst.Text = Oggetto.De.ToString("N0")
        txtCondLambda.Text = Oggetto.LambDat.ToString("N2")

        ' Selects the archive entry before MostraPassi, which looks up the same Oggetto.idDB in
        ' lista.
        MostraElemento(Oggetto.idDB, cmbElementoArchivio)
        MostraPassi()
        ' Overrides the first pitch selected by MostraPassi, so the saved Passo is shown even if
        ' it is not in the list.
        cmbPassoAdduzione.Text = Oggetto.Passo.ToString()
        Me.Refresh()
        pEsci = False
    End Sub
    Private Sub MostraPassi()
        On Error Resume Next
        cmbPassoAdduzione.BeginUpdate()
        cmbPassoAdduzione.Items.Clear()
        ' A one-element array with an empty entry. If no lista entry has Oggetto.idDB, the combo
        ' gets a single empty item.
        Dim ListaPassi(0) As String
        For i As Integer = 0 To lista.Count - 1
            If lista(i).idDB = Oggetto.idDB Then
                ListaPassi = Split(lista(i).Passi, ";")
                Exit For
            End If
        Next
        Dim UboundArray As Integer = UBound(ListaPassi)
        Dim SepDec As String = Programma.Sep_Dec
        For i As Integer = 0 To UboundArray
            If SepDec = "." Then
                If InStr(ListaPassi(i), ",") > 0 Then
                    ListaPassi(i) = Replace(ListaPassi(i), ",", ".")
                End If
            Else
                If SepDec = "," Then
                    If InStr(ListaPassi(i), ".") > 0 Then
                        ListaPassi(i) = Replace(ListaPassi(i), ".", ",")
                    End If
                End If
            End If
            cmbPassoAdduzione.Items.Add(ListaPassi(i))
        Next
        If cmbPassoAdduzione.Items.Count > 0 Then
            cmbPassoAdduzione.SelectedIndex = 0
        End If
        cmbPassoAdduzione.EndUpdate()
    End Sub
    ''' <summary>
    ''' Reads every control back into Oggetto, with idDB set to 0 when nothing is selected. Because
    ''' of On Error Resume Next, a text that CSng or CDbl cannot convert skips only that assignment
    ''' and leaves the old value.
    ''' </summary>
    Private Sub Registra()
        On Error Resume Next
        If (pEsci) Then
            Exit Sub
        End If
        If cmbElementoArchivio.SelectedItem IsNot Nothing Then
            Oggetto.idDB = CType(cmbElementoArchivio.SelectedItem, ListViewItem).Tag
        Else
            Oggetto.idDB = 0
        End If
        Oggetto.codice = txtCodice.Text
        Oggetto.Descrizione = txtDescrizioneAdd.Text
        Oggetto.Di = CSng(txtDiametroInt.Text)
        Oggetto.De = CSng(txtDiametroEst.Text)
        Oggetto.LambDat = CSng(txtCondLambda.Text)
        Oggetto.Marca = txtMarca.Text
        Oggetto.Modello = txtModello.Text
        Oggetto.Passo = CDbl(cmbPassoAdduzione.Text)
    End Sub
    ''' <summary>
    ''' A linear search by Tag. If no item matches, the current selection is left unchanged.
    ''' </summary>
    Public Shared Sub MostraElemento(id As Integer, cmbElementoArchivio As DevComponents.DotNetBar.Controls.ComboBoxEx)
        On Error Resume Next
        Dim idx As Integer
        For idx = 0 To cmbElementoArchivio.Items.Count - 1
            If CType(cmbElementoArchivio.Items(idx), ListViewItem).Tag = id Then
                cmbElementoArchivio.SelectedIndex = idx
                Exit For
            End If
        Next
    End Sub
    ''' <summary>
    ''' Rebuilds the combo while Tag is "A" and clears Tag at the end. With Preferiti, favourites
    ''' come first, then the rest in list order, so A(fav), B, C(fav) gives A, C, B. An empty list
    ''' gets a grey placeholder with Tag 0.
    ''' </summary>
    Public Shared Sub AggiornaElenco(p_ListaOggettiDisponibili As clListaOggettiDisponibili, cmbElementoArchivio As DevComponents.DotNetBar.Controls.ComboBoxEx, Preferiti As Boolean)
        On Error Resume Next
        cmbElementoArchivio.BeginUpdate()
        cmbElementoArchivio.Tag = "A"
        cmbElementoArchivio.Items.Clear()
        Dim Item As ListViewItem
        If p_ListaOggettiDisponibili.Count = 0 Then
            Item = New ListViewItem(My.Resources.Nessun_elemento_presente)
            Item.Tag = 0
            Item.BackColor = Color.Gray
            Item.ForeColor = Color.White
            cmbElementoArchivio.Items.Add(Item)
            Item = Nothing
        End If
        If Preferiti Then
            For Each ListaOggetto As clInfoBaseOggetto In p_ListaOggettiDisponibili
                Item = New ListViewItem
                Item.Text = ListaOggetto.Descrizione
                Item.SubItems.Add(ListaOggetto.Testo1)
                Item.SubItems.Add(ListaOggetto.Testo2)
                Item.Tag = ListaOggetto.idDB
                If Preferiti And ListaOggetto.Preferito Then
                    cmbElementoArchivio.Items.Add(Item)
                End If
                Item = Nothing
            Next
        End If
        For Each ListaOggetto As clInfoBaseOggetto In p_ListaOggettiDisponibili
            Item = New ListViewItem
            Item.Text = ListaOggetto.Descrizione
            Item.SubItems.Add(ListaOggetto.Testo1)
            Item.SubItems.Add(ListaOggetto.Testo2)
            Item.Tag = ListaOggetto.idDB
            If Preferiti Then
                If Not ListaOggetto.Preferito Then
                    cmbElementoArchivio.Items.Add(Item)
                End If
            Else
                cmbElementoArchivio.Items.Add(Item)
            End If
            Item = Nothing
        Next
        cmbElementoArchivio.DisplayMember = "Text"
        cmbElementoArchivio.Tag = ""
        cmbElementoArchivio.EndUpdate()
    End Sub

    Public Event ViewElementoArchivio(sender As Object, e As EventArgsImpianti)

    ''' <summary>
    ''' Shared by the background load, Button2_Click, MostraElementi and MostraPassi, and cleared
    ''' before each reload.
    ''' </summary>
    Private lista As New clListaOggettiDisponibili
    ''' <summary>
    ''' Reloads the list on the UI thread, unlike New_Load, and then restores the selection from
    ''' Oggetto.idDB.
    ''' </summary>
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        RaiseEvent ViewElementoArchivio(Me, New TERMOLOG.Strumenti.EventArgsImpianti(0, 9))
        lista.Clear()
        lista.CaricaOggettiDisponibili(clClasseBase.E_TIPO_OGGETTO.ADDUZIONE)
        MostraElementi()
        If IdIniettato > 0 Then
            Oggetto.idDB = IdIniettato
        End If
        MostraElemento(Oggetto.idDB, cmbElementoArchivio)
        If IdIniettato > 0 Then
            Registra()
        End If
    End Sub

    ''' <summary>
    ''' Runs off the UI thread and touches only lista. All control updates wait for
    ''' RunWorkerCompleted.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        lista.Clear()
        lista.CaricaOggettiDisponibili(clClasseBase.E_TIPO_OGGETTO.ADDUZIONE)
    End Sub

    Private Sub BackgroundWorker1_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        MostraElementi()
        Mostra()

        ' The graphics control is created only on the first completion, and later loads reuse it
        ' with the current Oggetto.
        If ctrGrafica Is Nothing Then
            ctrGrafica = New ctrGraficaImpianti
            ctrGrafica.Dock = DockStyle.Top
            Me.Controls.Add(ctrGrafica)
            ctrGrafica.BringToFront()
        End If
        ctrGrafica.oggetto = Oggetto
        ctrGrafica.New_Load()

        Me.Enabled = True
    End Sub
    Public Sub MostraElementi()
        AggiornaElenco(lista, cmbElementoArchivio, True)
    End Sub
End Class
End Namespace

Imports TERMOLOG.Archivi

Public Class frmSelezioneCentrali
    Inherits RensaTra.LogicalForm

    Public Sub New(ByVal soloSimili As Boolean, ByVal GUIDCentrale As String, ByVal escludiCentrale As Boolean)

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        mSoloSimili = soloSimili
        EscludiCT = escludiCentrale
        ' Centrale is only read when soloSimili is True.
        Centrale = ClGlobal.edificio.CentraliTermiche.Find(GUIDCentrale)

    End Sub

    Private mSoloSimili As Boolean
    Private EscludiCT As Boolean

    Private Centrale As cl_CentraleTermica
    Private Centrali As cl_CollezioneCentraleTermica

    ReadOnly Property CentraliSelezionate As List(Of String)

        Get
            Dim _lista As New List(Of String)

            'RICERCAZIONE PER DETERMINARE IL NUMERO DI ELEMENTI SELEZIONATI
            For Each Item As ListViewItem In ListViewCentrali.CheckedItems
                ' Name holds the plant GUID set in MostraCentrali; with nothing checked the list
                ' is empty.
                _lista.Add(Item.Name)
            Next

            Return _lista
        End Get
    End Property

    Private Sub InitForm()
        'ANNULLA L'EVENTUALE MESSAGGIO DI ERRORE E PROSEGUI LA PROCEDURA
        On Error Resume Next

        Dim group As ListViewGroup
        Dim s_info As String

        'VALORIZZA UN MESSAGGIO INFORMATIVO
        If mSoloSimili Then
            s_info = String.Empty

            If Centrale.Serve_H Then s_info += cl_SistemaImpiantistico.Tipologia_DaEnum_aString(Centrale.Tipologia_SI_H(ClGlobal.edificio))
            If Centrale.Serve_C Then
                ' The slash only goes between two parts, giving "heating/cooling" or just one of
                ' them.
                If Not String.IsNullOrEmpty(s_info) Then s_info += "/"
                s_info += cl_SistemaImpiantistico.Tipologia_DaEnum_aString(Centrale.Tipologia_SI_C(ClGlobal.edificio))
            End If
            ' A water-only plant replaces any heating/cooling text instead of appending to it.
            If Centrale.Serve_SoloW Then s_info = cl_SistemaImpiantistico.Tipologia_DaEnum_aString(Centrale.Tipologia_SI_W(ClGlobal.edificio))

            lblSimili.Text = String.Format("Sistemi di generazione simili a '{0}'" & vbCrLf &
                                           "Centrale di '{1}' con sistema impiantistico '{2}'", Centrale.Nome,
                                           cl_CentraleTermica.Servizio_DaEnum_aString(Centrale.Servizio), s_info)
        End If

        ' Hidden when all plants are shown, because the label only describes the reference plant.
        lblSimili.Visible = mSoloSimili

        'ABILITA LE CHECKBOX DELLA LISTA
        ListViewCentrali.CheckBoxes = True

        'ELIMINA EVENTUALI COLONNE DELLA LISTA
        ListViewCentrali.Columns.Clear()
        'IMPOSTA COLONNA UNICA DELLA LISTA
        ListViewCentrali.Columns.Add("Centrale", -1, System.Windows.Forms.HorizontalAlignment.Left)

        'ELIMINA EVENTUALI GRUPPI DELLA LISTA
        ListViewCentrali.Groups.Clear()
        'IMPOSTA I GRUPPI AGGIUNGENDO INTESTAZIONE E NOME (UGUALE ALL'INTESTAZIONE)
        For Each servizio As TERMOLOG.Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica In [Enum].GetValues(GetType(TERMOLOG.Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica))
            ' Groups are added in enum value order, and MostraCentrali picks an item's group by
            ' position with CInt(ct.Servizio), so each service value must equal its group index:
            ' values 0, 1, 2 with no gaps.
            group = New ListViewGroup()
            group.Name = CStr(servizio)
            group.Header = TERMOLOG.Archivi.cl_CentraleTermica.Servizio_DaEnum_aString(servizio)
            ListViewCentrali.Groups.Add(group)
        Next

        'ABILITA LA VISUALIZZAZIONE DEI GRUPPI SOLO SE SIAMO IN PRESENZA DI VARIE CENTRALI (CIOE' SE NON VIENE RICHIESTA LA VISUALIZZAZIONE DI CENTRALI SIMILI ALLA STESSA)
        ListViewCentrali.ShowGroups = Not mSoloSimili
    End Sub

    Private Sub CaricaCentrali()
        'ANNULLA L'EVENTUALE MESSAGGIO DI ERRORE E PROSEGUI LA PROCEDURA
        On Error Resume Next

        Dim lista As List(Of String) = Nothing

        'SE ME LO CHIEDI TI FACCIO LA FILTRATURA DELLE SOLE CENTRALI SIMILI, ALTRIMENTI TI ELENCO TUTTE LE CENTRALI PRESENTI
        If mSoloSimili Then
            Centrali = New cl_CollezioneCentraleTermica
            For Each ct As cl_CentraleTermica In ClGlobal.edificio.Get_CentraliTermiche_Attive(ClGlobal.prog, cl_StatoInserimentoUtente.strCOLLEZIONE_STATODIFATTO, cl_StatoInserimentoUtente.strCOLLEZIONE_STATODIFATTO, cl_StatoInserimentoUtente.strCOLLEZIONE_STATODIFATTO, lista)
                'SE LA CENTRALE E' QUELLA PASSATA COME RIFERIMENTO LA INSERISCI SE NON E' INDICATO DI ESCLUDERLA
                If ct.GUID = Me.Centrale.GUID Then
                    If Not EscludiCT Then Me.Centrali.Add(CType(ct.Clone, cl_CentraleTermica))
                Else
                    'SE NO SE E' SIMILE LA INSERISCI
                    If cl_CentraleTermica.CentraliSimili(Me.Centrale, ct, ClGlobal.edificio) Then Me.Centrali.Add(CType(ct.Clone, cl_CentraleTermica))
                End If
            Next
        Else
            ' Without the similarity filter the active plants are shown as returned, and EscludiCT
            ' has no effect.
            Me.Centrali = ClGlobal.edificio.Get_CentraliTermiche_Attive(ClGlobal.prog, cl_StatoInserimentoUtente.strCOLLEZIONE_STATODIFATTO, cl_StatoInserimentoUtente.strCOLLEZIONE_STATODIFATTO, cl_StatoInserimentoUtente.strCOLLEZIONE_STATODIFATTO, lista)
        End If
    End Sub

    Private Sub MostraCentrali()
        'ANNULLA L'EVENTUALE MESSAGGIO DI ERRORE E PROSEGUI LA PROCEDURA
        On Error Resume Next

        'INIBISCI I DISEGNI FINCHE' NON TERMINI
        ListViewCentrali.BeginUpdate()

        'CANCELLA LA LISTA
        ListViewCentrali.Items.Clear()

        'RICARICALA SULLA BASE DELLE CASE
        Dim item As ListViewItem
        For Each ct As cl_CentraleTermica In Centrali
            item = New ListViewItem
            'IMPOSTA IL NOME DEL ITEM
            item.Name = ct.GUID
            'IMPOSTA IL VALORE TESTUALE DEL ITEM
            item.Text = ct.Nome
            'IMPOSTA IL GRUPPO DI APPARTENENZA DELLA CASA (SERVIZIO CUI ASSOLVE)
            item.Group = ListViewCentrali.Groups(CInt(ct.Servizio))

            'AGGIUNGI L'ITEM ALLA LISTA
            ListViewCentrali.Items.Add(item)
        Next

        'SPENGI LE INIBIZIONI PER IL DISEGNO
        ListViewCentrali.EndUpdate()

        RidimensionaColonne()
    End Sub

    Private Sub RidimensionaColonne()
        'ANNULLA L'EVENTUALE MESSAGGIO DI ERRORE E PROSEGUI LA PROCEDURA
        On Error Resume Next

        ' Resizes can arrive before InitializeComponent has created the list.
        If ListViewCentrali Is Nothing Then Exit Sub
        ' Leaves room for the vertical scroll bar so no horizontal bar appears; a 300-pixel list
        ' with a 17-pixel scroll bar gets a 281-pixel column.
        ListViewCentrali.Columns(0).Width = ListViewCentrali.Width - SystemInformation.VerticalScrollBarWidth - 2
    End Sub


    Private Function Controlla() As Boolean
        'ANNULLA L'EVENTUALE MESSAGGIO DI ERRORE E PROSEGUI LA PROCEDURA
        On Error Resume Next

        'ALMENO UNO SELEZIONATO ?
        If ListViewCentrali.CheckedItems.Count() = 0 Then
            MsgBox("Seleziona almeno una centrale dall'elenco", MsgBoxStyle.Exclamation, "TERMOLOG")
            Return False
        End If

        Return True
    End Function

    ''' <summary>
    ''' Groups must exist before MostraCentrali assigns items to them, so InitForm runs before the
    ''' data is loaded and shown.
    ''' </summary>
    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)

        'INIZIALIZZA I CONTROLLI DELLA FORMA CON LE COLLEZIONI DEI DATI
        InitForm()

        'CARICA TUTTI I DATI NECESSARI
        CaricaCentrali()
    End Sub

    Protected Overrides Sub OnShown(e As EventArgs)
        MyBase.OnShown(e)

        'VISUALIZZA LA COLLEZIONE CASE
        MostraCentrali()
    End Sub

#Region "MODIFICA DIMENSIONI FORM"

    Protected Overrides Sub OnResize(e As EventArgs)
        MyBase.OnResize(e)

        RidimensionaColonne()
    End Sub

#End Region 'MODIFICA DIMENSIONI FORM

#Region "EVENTI CONTROLLI"

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        ' OK_Button has no DialogResult of its own, so Enter through AcceptButton also comes here
        ' and cannot close the dialog with nothing checked.
        If Controlla() = False Then Exit Sub

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
#End Region
End Class

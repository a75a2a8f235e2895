' Lets the user choose a Balcone, Mensola or Solaio structure from a tree combo, preview it, pick
' a floor material layer and enter a length, all of which the hosting wizard reads and writes
' through properties. Ricarica fills the tree cmbBalcone from the global list of opaque elements.
' A change of selection redraws the preview through AnteprimaStruttura. The tree's two custom
' buttons open the archive to edit the current element or create a new one, then reload the
' archive data before refilling the tree. The mensola checkbox drives AbilitaDisabilita, which
' enables or disables the inputs together.
Imports TERMOLOG
Imports TERMOLOG.Archivi
Partial Public Class ctrWizard_Balcone
    Private Property pAnteprimaBalcone As TERMOLOG.Archivi.Elementi.OpacaPerDisegno

    Private pOldTooltip1 As String
    Public Property HaMensola() As Boolean
        Get
            Return chkMnesola.Checked
        End Get
        Set(value As Boolean)
            chkMnesola.Checked = value
        End Set
    End Property
    ''' <summary>
    ''' Showing the checkbox also switches Label2's instruction between aligning the mensola and
    ''' aligning the balcony, then reapplies the enabled state, which still follows the checkbox
    ''' value even while it is hidden.
    ''' </summary>
    Public Property ChiediMensola() As Boolean
        Get
            Return chkMnesola.Visible
        End Get
        Set(value As Boolean)
            chkMnesola.Visible = value
            If value Then
                Label2.Text = "Allinea la mensola allo strato di materiale del solaio"
            Else
                Label2.Text = "Allinea il balcone allo strato di materiale del solaio"
            End If
            AbilitaDisabilita()
        End Set
    End Property
    ''' <summary>
    ''' Reads the Tag of the combo itself, not of its selected node, so it can differ from Id1.
    ''' </summary>
    Public ReadOnly Property Quale1() As Integer
        Get
            Return CType(cmbBalcone.Tag, Integer)
        End Get
    End Property

#Region "Dichiarazioni"

    Private _nomeDB As String
    Public Property nomeDB() As String
        Get
            Return _nomeDB
        End Get
        Set(value As String)
            _nomeDB = value
        End Set
    End Property
    Public Property ProgettoCorrente() As TERMOLOG.Archivi.clProgetto
    Public Property Modificato() As Boolean
    Public Property Lbalcone() As Double
        Get
            Return (Me.txtLBalcone.Value)
        End Get
        Set(value As Double)
            Me.txtLBalcone.Value = value
        End Set
    End Property
    ''' <summary>
    ''' Returns the Tag of the selected node, or -1 when nothing is selected. The setter clears the
    ''' selection first and scans only the top-level nodes, so an ID not found among them leaves
    ''' nothing selected.
    ''' </summary>
    Public Property Id1() As Integer
        Get
            If cmbBalcone.SelectedNode Is Nothing Then
                Return -1
            Else
                Return cmbBalcone.SelectedNode.Tag
            End If

        End Get
        Set(value As Integer)
            Dim i As Integer
            On Error Resume Next
            cmbBalcone.SelectedNode = Nothing
            For i = 0 To cmbBalcone.Nodes.Count - 1
                If cmbBalcone.Nodes(i).Tag = value Then
                    Me.cmbBalcone.SelectedNode = cmbBalcone.Nodes(i)
                    Exit For
                End If
            Next
        End Set
    End Property
    ''' <summary>
    ''' This is an index into cmbStratiSolaio, whose list skips materials of Tipo 0, so it is not an
    ''' index into parete.Materiali: with Tipo values 0, 1, 1, index 0 means Materiali(1).
    ''' </summary>
    Public Property StratoSolaio As Integer
        Get
            On Error Resume Next
            Return cmbStratiSolaio.SelectedIndex
        End Get
        Set(value As Integer)
            On Error Resume Next
            cmbStratiSolaio.SelectedIndex = value
        End Set
    End Property
#End Region

#Region "Init form"

    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        InitForm()
    End Sub

    Private Sub cmbBalcone_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbBalcone.SelectedIndexChanged
        On Error Resume Next
        AnteprimaStruttura()
    End Sub


    ''' <summary>
    ''' Opens the archive on the selected element, reloads only that element by its ID, then refills
    ''' the tree and redraws the preview.
    ''' </summary>
    Private Sub cmbBalcone_ButtonCustomClick(sender As Object, e As EventArgs) Handles cmbBalcone.ButtonCustomClick
        On Error Resume Next

        Dim v As Integer
        v = Id1

        ctrWizard_Strutture.AvviaArchivio(nomeDB, False, v, 2, False)

        RinnovaArchivio(v)

        Ricarica()
        CtrView_Opaca1.AnteprimaStruttura()

    End Sub
    ''' <summary>
    ''' Remembers the selected ID, fills cmbBalcone with the Balcone, Mensola and Solaio types from
    ''' the global list, then reselects that ID when it is positive, since -1 means nothing was
    ''' selected.
    ''' </summary>
    Private Sub Ricarica()

        On Error Resume Next

        Dim v As Integer
        v = Id1

        ctrWizard_Strutture.MostraOpache(cmbBalcone, TERMOLOG.Archivi.Elementi.Opaca.E_TIPO.Balcone, TERMOLOG.Archivi.Globale.getListaOpache, False, False, False)
        ctrWizard_Strutture.MostraOpache(cmbBalcone, TERMOLOG.Archivi.Elementi.Opaca.E_TIPO.Mensola, TERMOLOG.Archivi.Globale.getListaOpache, False, False, False)
        ctrWizard_Strutture.MostraOpache(cmbBalcone, TERMOLOG.Archivi.Elementi.Opaca.E_TIPO.Solaio, TERMOLOG.Archivi.Globale.getListaOpache, False, False, False)

        If v > 0 Then Id1 = v

    End Sub

    ''' <summary>
    ''' An id of 0 reloads the whole opaque list from the database for the current project, while
    ''' any other id reloads just that element. The wait cursor is shown during the reload.
    ''' </summary>
    Private Sub RinnovaArchivio(Optional id As Integer = 0)
        On Error Resume Next
        Me.Cursor = Cursors.WaitCursor
        If id = 0 Then
            TERMOLOG.Archivi.Globale.opacheRetrieveFromDB(nomeDB, ProgettoCorrente)
        Else
            TERMOLOG.Archivi.Globale.relaodOpaca(id, "")
        End If

        Me.Cursor = Cursors.Arrow

    End Sub


    ''' <summary>
    ''' A new element's ID is not known here, so the whole archive is reloaded before the tree is
    ''' refilled.
    ''' </summary>
    Private Sub cmbBalcone_ButtonCustom2Click(sender As Object, e As EventArgs) Handles cmbBalcone.ButtonCustom2Click
        On Error Resume Next


        ctrWizard_Strutture.AvviaArchivio(nomeDB, True, 0, 2, False)

        RinnovaArchivio(0)

        Ricarica()

    End Sub

    Private Sub InitForm()

        TERMOLOG.Archivi.helper.advTree_SistemaColori(cmbBalcone.AdvTree, False, False, 3)
        Me.cmbBalcone.ButtonCustom.Image = My.Resources.modifica_16
        Me.cmbBalcone.ButtonCustom.Visible = True
        Me.cmbBalcone.ButtonCustom.Tooltip = My.Resources.Modifica_questo_elemento
        Me.cmbBalcone.ButtonCustom2.Image = My.Resources.nuovo_
        Me.cmbBalcone.ButtonCustom2.Visible = True
        Me.cmbBalcone.ButtonCustom2.Tooltip = My.Resources.Crea_un_nuovo_elemento

        ' The preview control gets a reference to cmbBalcone before Ricarica fills it.
        Me.CtrView_Opaca1.cmbStrutture = Me.cmbBalcone

        Ricarica()

    End Sub

    Public Sub New_Load()


    End Sub

    Private Sub Mostra()


    End Sub
#End Region

#Region "Registra"

    Private Sub Registra()



    End Sub

    ''' <summary>
    ''' Wraps the archive element whose ID is the selected node's Tag in an OpacaPerDisegno and
    ''' hands it to the preview control to draw. With no selection, the preview is left as it is.
    ''' </summary>
    Public Sub AnteprimaStruttura()

        If cmbBalcone.SelectedNode Is Nothing Then Exit Sub

        Dim _ID As Integer = cmbBalcone.SelectedNode.Tag
        CtrView_Opaca1.StrutturaDaDisegnare = New TERMOLOG.Archivi.Elementi.OpacaPerDisegno(TERMOLOG.Archivi.Globale.getOpaca(_ID, ""))
        CtrView_Opaca1.AnteprimaStruttura()

    End Sub
    Public Sub selezionaprimastruttura()
        Me.cmbBalcone.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Lists the layers of the given element, skipping materials of Tipo 0, shows each one by its
    ''' Nome and selects the first. When no layer is added, the index assignment raises an error and
    ''' On Error Resume Next moves past it.
    ''' </summary>
    Public Sub SetStratiParete(parete As TERMOLOG.Archivi.Elementi.Opaca)
        On Error Resume Next
        cmbStratiSolaio.BeginUpdate()
        cmbStratiSolaio.Items.Clear()

        Dim olds As Single = Single.MinValue
        For i As Integer = 0 To parete.Materiali.Count - 1
            If parete.Materiali(i).Tipo = 0 Then Continue For
            cmbStratiSolaio.Items.Add(parete.Materiali(i))

        Next
        cmbStratiSolaio.DisplayMember = "Nome"
        cmbStratiSolaio.EndUpdate()

        Me.cmbStratiSolaio.SelectedIndex = 0

    End Sub

    Private Sub chkMnesola_CheckedChanged(sender As Object, e As EventArgs) Handles chkMnesola.CheckedChanged
        AbilitaDisabilita()
    End Sub
    ''' <summary>
    ''' The checkbox value alone decides whether the labels, both combos, the preview and the length
    ''' field can be used.
    ''' </summary>
    Private Sub AbilitaDisabilita()
        On Error Resume Next
        Dim b As Boolean = chkMnesola.Checked
        Label1.Enabled = b
        Label2.Enabled = b
        Label21.Enabled = b
        Label22.Enabled = b
        Label23.Enabled = b

        cmbBalcone.Enabled = b
        cmbStratiSolaio.Enabled = b
        CtrView_Opaca1.Enabled = b
        txtLBalcone.Enabled = b
    End Sub
#End Region

#Region "Click Vista"


    ''' <summary>
    ''' Maps a point to a 1-based layer number. For a horizontal layout (compared
    ''' case-insensitively) it finds the band of ListOfY that contains y, otherwise the band of
    ''' ListOfX that contains x. With ListOfY 0, 10, 25 and y = 12, the second band matches and 2 is
    ''' returned. A point on a shared edge goes to the earlier band. The result is 0 with no preview
    ''' and -1 outside every band.
    ''' </summary>
    Private Function Struttura_HitTestStrato(x As Single, y As Single) As Integer
        On Error Resume Next
        If pAnteprimaBalcone Is Nothing Then Return 0

        If pAnteprimaBalcone.Disposizione.ToLower = "orizzontale" Then
            For i As Integer = 0 To pAnteprimaBalcone.ListOfY.Count - 2
                If y >= pAnteprimaBalcone.ListOfY(i) AndAlso y <= pAnteprimaBalcone.ListOfY(i + 1) Then
                    Return i + 1
                End If
            Next
        Else

            For i As Integer = 0 To pAnteprimaBalcone.ListOfX.Count - 2
                If x >= pAnteprimaBalcone.ListOfX(i) AndAlso x <= pAnteprimaBalcone.ListOfX(i + 1) Then
                    Return i + 1
                End If
            Next
        End If
        Return -1
    End Function

#End Region

End Class

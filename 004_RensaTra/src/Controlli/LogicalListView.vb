Namespace Controlli

    ''' <summary>
    ''' Elenco a dettagli (Lista) con la barra dei pulsanti Nuovo/Modifica/Elimina e di quelli del pannello
    ''' (AddBottone, evento BottoneClicked); Ins/Canc/Invio/doppio clic chiedono Nuovo, Elimina e Modifica quando
    ''' abilitati. La colonna FillColumnIndex prende la larghezza che avanza.
    ''' </summary>
    Public Class LogicalListView
        Inherits LogicalUserControl

        Public Event Nuovo As EventHandler
        Public Event Modifica As EventHandler
        Public Event Elimina As EventHandler
        Public Event BottoneClicked(ByVal sender As Object, ByVal btnName As String)

        Public ReadOnly Property Lista As New ListView With {.Dock = DockStyle.Fill, .View = View.Details, .FullRowSelect = True, .HideSelection = False}
        Public ReadOnly Property ToolStrip As New LogicalToolStrip With {.Dock = DockStyle.Top}
        Public ReadOnly Property BottoneNuovo As New ToolStripButton("Nuovo") With {.Visible = False}
        Public ReadOnly Property BottoneModifica As New ToolStripButton("Modifica") With {.Visible = False}
        Public ReadOnly Property BottoneElimina As New ToolStripButton("Elimina") With {.Visible = False}
        Public Property DoppioClickModifica As Boolean = True
        Public Property InvioModifica As Boolean = True
        Public Property CancElimina As Boolean = True
        Public Property InsNuovo As Boolean = True
        Public Property FillColumnIndex As Integer = -1

        Public Sub New()
            Lista.Columns.Add("", 100)
            ToolStrip.Items.Insert(0, BottoneElimina)
            ToolStrip.Items.Insert(0, BottoneModifica)
            ToolStrip.Items.Insert(0, BottoneNuovo)
            Controls.Add(Lista)
            Controls.Add(ToolStrip)
            AddHandler BottoneNuovo.Click, Sub() RaiseEvent Nuovo(Me, EventArgs.Empty)
            AddHandler BottoneModifica.Click, Sub() RaiseEvent Modifica(Me, EventArgs.Empty)
            AddHandler BottoneElimina.Click, Sub() RaiseEvent Elimina(Me, EventArgs.Empty)
            AddHandler Lista.KeyDown, AddressOf Lista_KeyDown
            AddHandler Lista.DoubleClick, Sub() If DoppioClickModifica Then RaiseEvent Modifica(Me, EventArgs.Empty)
            AddHandler Lista.Resize, Sub() Riempi()
        End Sub

        Private Sub Lista_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
            If e.KeyCode = Keys.Insert AndAlso InsNuovo Then
                RaiseEvent Nuovo(Me, EventArgs.Empty)
            ElseIf e.KeyCode = Keys.Delete AndAlso CancElimina Then
                RaiseEvent Elimina(Me, EventArgs.Empty)
            ElseIf e.KeyCode = Keys.Enter AndAlso InvioModifica Then
                RaiseEvent Modifica(Me, EventArgs.Empty)
            End If
        End Sub

        Private Sub Riempi()
            If FillColumnIndex < 0 OrElse FillColumnIndex >= Lista.Columns.Count Then Exit Sub
            Dim w As Integer = Lista.ClientSize.Width
            For Each c As ColumnHeader In Lista.Columns
                If c.Index <> FillColumnIndex Then w -= c.Width
            Next
            If w > 0 Then Lista.Columns(FillColumnIndex).Width = w
        End Sub

        ''' <summary>Aggiunge alla barra un pulsante del pannello, preceduto da un separatore se richiesto.</summary>
        Public Sub AddBottone(ByVal nome As String, ByVal immagine As System.Drawing.Image, ByVal testo As String, ByVal tooltip As String, ByVal separatore As Boolean)
            If separatore Then ToolStrip.AddSeparatore()
            Dim b As New ToolStripButton(testo, immagine) With {.Name = nome, .ToolTipText = tooltip}
            AddHandler b.Click, Sub() RaiseEvent BottoneClicked(Me, nome)
            ToolStrip.Aggiungi(b)
        End Sub

        Public Property ToolStripVisible As Boolean
            Get
                Return ToolStrip.Visible
            End Get
            Set(value As Boolean)
                ToolStrip.Visible = value
            End Set
        End Property

        Public Property RicercaVisible As Boolean
            Get
                Return ToolStrip.AbilitaRicerca
            End Get
            Set(value As Boolean)
                ToolStrip.AbilitaRicerca = value
            End Set
        End Property

        Public ReadOnly Property Items As ListView.ListViewItemCollection
            Get
                Return Lista.Items
            End Get
        End Property

        Public ReadOnly Property SelectedItems As ListView.SelectedListViewItemCollection
            Get
                Return Lista.SelectedItems
            End Get
        End Property

        Public Sub BeginUpdate()
            Lista.BeginUpdate()
        End Sub

        Public Sub EndUpdate()
            Lista.EndUpdate()
            Riempi()
        End Sub

    End Class

End Namespace

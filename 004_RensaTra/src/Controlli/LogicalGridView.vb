Imports RensaTra.Classi.Grid

Namespace Controlli

    ''' <summary>
    ''' Griglia con la barra dei pulsanti Nuovo, Aggiungi ed Elimina (eventi omonimi).
    ''' </summary>
    Public Class LogicalGridView
        Inherits LogicalUserControl

        Public Event Nuovo As EventHandler
        Public Event Aggiungi As EventHandler
        Public Event Elimina As EventHandler

        Public ReadOnly Property Griglia As New LogicalGrid With {.Dock = DockStyle.Fill}
        Private ReadOnly Barra As New ToolStrip With {.GripStyle = ToolStripGripStyle.Hidden}
        Public ReadOnly Property BottoneNuovo As New ToolStripButton("Nuovo") With {.Visible = False}
        Public ReadOnly Property BottoneAggiungi As New ToolStripButton("Aggiungi") With {.Visible = False}
        Public ReadOnly Property BottoneElimina As New ToolStripButton("Elimina") With {.Visible = False}

        Public Sub New()
            RegistraModifiche = False
            Barra.Items.AddRange({BottoneNuovo, BottoneAggiungi, BottoneElimina})
            Controls.Add(Griglia)
            Controls.Add(Barra)
            AddHandler BottoneNuovo.Click, Sub() RaiseEvent Nuovo(Me, EventArgs.Empty)
            AddHandler BottoneAggiungi.Click, Sub() RaiseEvent Aggiungi(Me, EventArgs.Empty)
            AddHandler BottoneElimina.Click, Sub() RaiseEvent Elimina(Me, EventArgs.Empty)
            AddHandler Griglia.KeyDown, Sub(s, e) OnKeyDown(e)
        End Sub

        Public Property ToolStripVisible As Boolean
            Get
                Return Barra.Visible
            End Get
            Set(value As Boolean)
                Barra.Visible = value
            End Set
        End Property

        ''' <summary>La cella corrente della griglia; Nothing senza righe.</summary>
        Public ReadOnly Property SelectedCell As Syncfusion.Windows.Forms.Grid.GridCurrentCell
            Get
                If Griglia.RowCount = 0 Then Return Nothing
                Return Griglia.CurrentCell
            End Get
        End Property

        Public Sub BeginUpdate()
            Griglia.BeginUpdate()
        End Sub

        Public Sub EndUpdate()
            Griglia.EndUpdate()
        End Sub

        Public Sub AggiungiColonna(ByVal col As GridColumn)
            Griglia.AggiungiColonna(col)
        End Sub

        Public Sub AggiungiRiga(ByVal riga As GridRow)
            Griglia.AggiungiRiga(riga)
        End Sub

        Public Sub RimuoviRiga(ByVal indice As Integer)
            Griglia.RimuoviRiga(indice)
        End Sub

        ''' <summary>Toglie tutte le righe, lasciando le colonne.</summary>
        Public Sub Svuota()
            While Griglia.RowCount > 0
                Griglia.RimuoviRiga(Griglia.RowCount)
            End While
        End Sub

    End Class

End Namespace

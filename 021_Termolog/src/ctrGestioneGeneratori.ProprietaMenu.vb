' Exposes the control's editing state and selection helpers, and drives the context menu of the
' AdvTree1 tree. Modificato combines a data listener's change flag with a local flag, while
' ServizioCentrale and CategoriaMiTESelezionata read the current combo box choices. When the menu
' opens, which items it offers depends on whether the selected node is the first root node, and
' the node's Name is stored in the menu's Tag. Clicking delete, Prima or Dopo raises an event
' carrying the selected node's Name, so any real change is left to the event handlers.
Imports DevComponents.AdvTree
Imports DevComponents.Editors.DateTimeAdv
Imports DevComponents.DotNetBar.SuperGrid.Style
Imports DevComponents.DotNetBar.SuperGrid
Imports Syncfusion.Windows.Forms.Tools
Imports RensaTra.Controlli
Imports System.ComponentModel
Imports RensaTra.Strumenti
Imports TERMOLOG.Archivi.BonusFiscali.MiTE
Imports TERMOLOG.Archivi
Imports RensaTra.Grafici

Partial Public Class ctrGestioneGeneratori
    Inherits System.Windows.Forms.UserControl


#Region "VARIABILI LOCALI"


    Public ReadOnly Property Modificato() As Boolean
        Get
            ' Without a data listener the control reports no changes, even if pModificato has been
            ' set.
            If dataListener Is Nothing Then Return False
            Return dataListener.IsDataChanged OrElse pModificato
        End Get
    End Property

    Public Property Centrale() As TERMOLOG.Archivi.cl_CentraleTermica
        Get
            Return pCentrale
        End Get
        Set(value As TERMOLOG.Archivi.cl_CentraleTermica)
            pCentrale = value
        End Set
    End Property

    Private ReadOnly Property ServizioCentrale As cl_CentraleTermica.E_SERVIZIO_Centrale_Termica
        Get
            ' The service is converted from the combo's displayed text.
            Return cl_CentraleTermica.Servizio_DaString_aEnum(cmb2014_Servizio.Text)
        End Get
    End Property

    Private ReadOnly Property CategoriaMiTESelezionata As E_CATEGORIA_MITE
        Get
            ' With nothing selected, -1 is returned cast to E_CATEGORIA_MITE.
            If (cmbMite.SelectedIndex < 0) Then Return -1
            ' Each combo item is cast to clElementoCombo, and its Id is taken as the enum value.
            Return CType(CType(cmbMite.SelectedItem, TERMOLOG.Strumenti.clElementoCombo).Id, E_CATEGORIA_MITE)
        End Get
    End Property


#End Region

#Region "EVENTI"

#End Region

#Region "MENU' CONTESTUALE"
    Private Sub ContextMenuStrip1_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening
        ' With On Error Resume Next, a failing statement is skipped instead of raising an
        ' exception.
        On Error Resume Next
        Dim NodoSelezionato As Node = AdvTree1.SelectedNode
        ' The first root node gets every item except Prima and Dopo, which are enabled only for
        ' other nodes.
        If NodoSelezionato.Equals(AdvTree1.Nodes(0)) Then   'Aggiungo tutto
            NuovoToolStripMenuItem.Visible = True
            NuovoGeneratoreToolStripMenuItem.Visible = True
            EliminaToolStripMenuItem.Enabled = True
            PrimaToolStripMenuItem.Enabled = False
            DopoToolStripMenuItem.Enabled = False
            DuplicaToolStripMenuItem.Visible = True
            ContextMenuStrip1.Tag = NodoSelezionato.Name
        Else    'Aggiungo solo nodo figlio
            ' For any other node, NuovoToolStripMenuItem and Duplica are hidden and both
            ' reordering items are enabled.
            NuovoToolStripMenuItem.Visible = False
            NuovoGeneratoreToolStripMenuItem.Visible = True
            EliminaToolStripMenuItem.Enabled = True
            PrimaToolStripMenuItem.Enabled = True
            DopoToolStripMenuItem.Enabled = True
            DuplicaToolStripMenuItem.Visible = False
            ContextMenuStrip1.Tag = NodoSelezionato.Name
        End If

    End Sub

    Private Sub EliminaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EliminaToolStripMenuItem.Click
        On Error Resume Next
        Dim NodoSelezionato As Node = AdvTree1.SelectedNode
        ' The first root node raises ev_eliminaCentrale, and any other node raises
        ' ev_eliminaGeneratore, each with the node's Name.
        If NodoSelezionato.Equals(AdvTree1.Nodes(0)) Then
            RaiseEvent ev_eliminaCentrale(NodoSelezionato.Name)
        Else
            RaiseEvent ev_eliminaGeneratore(NodoSelezionato.Name)
        End If
    End Sub

    Private Sub PrimaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PrimaToolStripMenuItem.Click
        Dim NodoSelezionato As Node = AdvTree1.SelectedNode
        ' Only the node's Name is passed, so handlers of ev_su and ev_giu must find the node
        ' themselves.
        RaiseEvent ev_su(NodoSelezionato.Name)
    End Sub

    Private Sub DopoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DopoToolStripMenuItem.Click
        Dim NodoSelezionato As Node = AdvTree1.SelectedNode
        RaiseEvent ev_giu(NodoSelezionato.Name)
    End Sub


#End Region

End Class

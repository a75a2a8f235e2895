Namespace Controlli

    ''' <summary>
    ''' Pannello a schede (Tab): AddTabPage aggiunge una scheda; alla prima scelta SettaControllo crea il suo pannello
    ''' (prima che OnTabChanged ne senta), che poi si carica (New_Load). Cambiando scheda passano OnTabChanging (che può annullare) e OnTabChanged.
    ''' </summary>
    Public Class LogicalTabControl
        Inherits LogicalUserControl

        Public ReadOnly Property Tab As New DevComponents.DotNetBar.SuperTabControl With {.Dock = DockStyle.Fill}

        Public Sub New()
            Controls.Add(Tab)
            AddHandler Tab.SelectedTabChanging, Sub(s, e) OnTabChanging(e)
            AddHandler Tab.SelectedTabChanged, Sub(s, e)
                                                   CreaControllo(TryCast(e.NewValue, SuperTabPage))
                                                   OnTabChanged(e)
                                               End Sub
        End Sub

        Public Property TabAlignment As DevComponents.DotNetBar.eTabStripAlignment
            Get
                Return Tab.TabAlignment
            End Get
            Set(value As DevComponents.DotNetBar.eTabStripAlignment)
                Tab.TabAlignment = value
            End Set
        End Property

        Public ReadOnly Property SelectedTab As SuperTabPage
            Get
                Return TryCast(Tab.SelectedTab, SuperTabPage)
            End Get
        End Property

        Public Function AddTabPage(ByVal titolo As String, ByVal immagine As System.Drawing.Image) As SuperTabPage
            Dim p As New SuperTabPage With {.Text = titolo, .Image = immagine}
            Tab.Tabs.Add(p)
            Return p
        End Function

        Protected Overridable Function SettaControllo(ByVal tabPage As Integer) As LogicalUserControl
            Return New LogicalUserControl
        End Function

        ' Reloading the tabs reloads the panels already made and not being edited (a new case shows its own data there).
        Protected Overrides Sub ReLoad()
            For Each p In Tab.Tabs.OfType(Of SuperTabPage)()
                If p.Controllo IsNot Nothing AndAlso p.Controllo.Loaded AndAlso Not p.HaModifiche Then p.Controllo.New_Load()
            Next
        End Sub

        Protected Overridable Sub OnTabChanging(ByVal e As DevComponents.DotNetBar.SuperTabStripSelectedTabChangingEventArgs)
        End Sub

        ' The chosen page's panel exists before the derived controls hear of the change (they read its state).
        Private Sub CreaControllo(ByVal p As SuperTabPage)
            If p Is Nothing OrElse p.Controllo IsNot Nothing Then Exit Sub
            p.Controllo = SettaControllo(Tab.Tabs.IndexOf(p))
            p.Controllo.Dock = DockStyle.Fill
            p.AttachedControl = p.Controllo
            Tab.Controls.Add(p.Controllo)
            p.Controllo.BringToFront()
        End Sub

        Protected Overridable Sub OnTabChanged(ByVal e As DevComponents.DotNetBar.SuperTabStripSelectedTabChangedEventArgs)
            Dim p = TryCast(e.NewValue, SuperTabPage)
            If p Is Nothing OrElse p.Controllo Is Nothing OrElse p.Controllo.Loaded Then Exit Sub
            p.Controllo.New_Load()
        End Sub

    End Class

End Namespace

''' <summary>
''' A Windows Forms user control that shows the notifications of a Notifiche collection as
''' ctrNotifica tiles in a vertical DotNetBar panel. The header shows the counts and has links to
''' mark all notifications read or delete them all. New_Load supplies the collection and the cloud
''' user, then refreshes the header and rebuilds the tiles. ListaNotifiche maps each notification
''' key to its tile, and each tile's LeggiNotifica, EliminaNotifica, Iscriviti and Partecipa events
''' go to handlers here. Those handlers update the Notifica, call ArchivioNotifiche and, in most
''' paths, raise ModificaNotifiche so the host can react.
''' </summary>
Public Class ctrNotifiche

#Region " COSTANTI "
    Private Const PiastrelleSpacingH As Integer = 21
    Private Const PiastrellePadding As Integer = 20
    ''' <summary>
    ''' A tile's total height is this plus twice ShadowSpread, so the shadow has room above and
    ''' below: 150 + 8 * 2 = 166 pixels.
    ''' </summary>
    Private Const PiastrelleHeight As Integer = 150
    Private Const ShadowSpread As Integer = 8
#End Region

#Region " DICHIARAZIONI "
    ''' <summary>
    ''' One tooltip instance serves both the options button and the header label.
    ''' </summary>
    Private SuperTooltip As New ToolTip

    Private Utente As Cloud.UtenteCloud
    Private Notifiche As Notifiche
    ''' <summary>
    ''' Keyed by Notifica.Key and filled only by InitNotifiche. A duplicate key makes Add fail, and
    ''' under On Error Resume Next that tile is simply left out.
    ''' </summary>
    Private ListaNotifiche As Dictionary(Of String, ctrNotifica)
#End Region

#Region " EVENTI "
    Public Event ApriOpzioni()
    Public Event ChiudiNotifiche()
    Public Event ModificaNotifiche()
#End Region

#Region " PROPRIETA' "
    ''' <summary>
    ''' Needs Utente to be set by New_Load first; before that the property access fails.
    ''' </summary>
    Private ReadOnly Property Email As String
        Get
            Return Utente.Email
        End Get
    End Property
#End Region

#Region " METODI "

    Public Sub New()

        InitializeComponent()

        ' User painting with double buffering lets the control draw itself without flicker while
        ' tiles are added or removed.
        Me.SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer, True)

        Init_Form()

    End Sub

#End Region

#Region " FUNZIONI "

    Private Sub Init_Form()
        ' Any failing styling step is skipped silently and the rest still runs.
        On Error Resume Next

        BackColor = Color.White
        Margin = Padding.Empty
        DoubleBuffered = True

        tblTitolo.Height = 36
        tblTitolo.ColumnStyles(0).Width = 20
        tblTitolo.BackColor = Strumenti.CostantiColori.GRIGIO_F2F5F8

        lblNotifiche.Font = Strumenti.clFont.FontStandard(12, True)
        lblNotifiche.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro

        ' Both links take the header font, and all their link colours are set to the header
        ' colour, so they don't change colour when hovered, clicked or visited.
        LinkLetto.Font = lblNotifiche.Font
        LinkLetto.ActiveLinkColor = lblNotifiche.ForeColor
        LinkLetto.LinkColor = lblNotifiche.ForeColor
        LinkLetto.VisitedLinkColor = lblNotifiche.ForeColor

        LinkElimina.Font = lblNotifiche.Font
        LinkElimina.ActiveLinkColor = lblNotifiche.ForeColor
        LinkElimina.LinkColor = lblNotifiche.ForeColor
        LinkElimina.VisitedLinkColor = lblNotifiche.ForeColor

        btnOpzioni.Image = Strumenti.My.Resources.gear_solid_16
        btnOpzioni.ImageAlign = ContentAlignment.MiddleCenter
        btnOpzioni.FlatStyle = FlatStyle.Flat
        btnOpzioni.UseVisualStyleBackColor = False
        btnOpzioni.BackColor = tblTitolo.BackColor
        ' The hover and pressed colours match the background, so the flat gear button shows no
        ' highlight.
        btnOpzioni.FlatAppearance.MouseOverBackColor = btnOpzioni.BackColor
        btnOpzioni.FlatAppearance.MouseDownBackColor = btnOpzioni.BackColor
        btnOpzioni.FlatAppearance.BorderSize = 0
        btnOpzioni.Margin = Padding.Empty
        ' The button is the image size plus 4 pixels on each side, so a 16x16 image gives a 24x24
        ' button.
        btnOpzioni.Size = New Size(btnOpzioni.Image.Width + 8, btnOpzioni.Image.Height + 8)
        btnOpzioni.Cursor = Cursors.Hand
        SuperTooltip.SetToolTip(btnOpzioni, My.Resources.Opzioni)

        lblNoNotifiche.Font = Strumenti.clFont.FontStandard(14, True)
        lblNoNotifiche.ForeColor = Color.White
        lblNoNotifiche.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        lblNoNotifiche.AutoSize = False
        lblNoNotifiche.TextAlignment = StringAlignment.Center
        lblNoNotifiche.TextLineAlignment = StringAlignment.Center
        lblNoNotifiche.Dock = DockStyle.Fill

        PanelNotifiche.Style = DevComponents.DotNetBar.eDotNetBarStyle.Metro
        PanelNotifiche.AutoSize = True
        PanelNotifiche.LayoutOrientation = DevComponents.DotNetBar.eOrientation.Vertical
        PanelNotifiche.FitButtonsToContainerWidth = True
        PanelNotifiche.ItemSpacing = 5
        PanelNotifiche.Margin = Padding.Empty
        PanelNotifiche.BackgroundStyle.Border = DevComponents.DotNetBar.eStyleBorderType.None
        PanelNotifiche.BackgroundStyle.Class = String.Empty

        pnlNotifiche.AutoScroll = True
        pnlNotifiche.Padding = New Padding(12)

    End Sub

    ''' <summary>
    ''' Only the references are stored. They must be set before the two refresh calls, because both
    ''' read Notifiche and one of them reads Utente.
    ''' </summary>
    Public Sub New_Load(ByRef news As Notifiche, ByVal utente As Cloud.UtenteCloud)
        On Error Resume Next

        Notifiche = news
        Me.Utente = utente

        AggiornaInterfaccia()

        MostraNotifiche()

    End Sub

    ''' <summary>
    ''' Sets the header text and enables the links from the counts. For example, Visibili = 5 and
    ''' NonLette = 2 gives "Notifiche: 5 (&lt;i&gt;2 non lette&lt;/i&gt;)" with the read-all link
    ''' enabled.
    ''' </summary>
    Private Sub AggiornaInterfaccia()
        On Error Resume Next

        ' The tooltip starts from the empty-state label text, so with no visible notifications the
        ' header tooltip repeats that message.
        Dim tt As String = lblNoNotifiche.Text

        If Notifiche Is Nothing OrElse Notifiche.Visibili = 0 Then

            LinkLetto.Enabled = False
            LinkElimina.Enabled = False
            lblNotifiche.Text = "Notifiche"

            lblNoNotifiche.Visible = True
            ' Brought to front so the docked empty-state label covers the area where the tile
            ' panel would be.
            lblNoNotifiche.BringToFront()
            PanelNotifiche.Visible = False

        Else

            lblNotifiche.Text = "Notifiche: " & Notifiche.Visibili

            If Notifiche.NonLette > 0 Then
                lblNotifiche.Text &= String.Format(" (<i>{0} non lette</i>)", Notifiche.NonLette)
            End If

            LinkLetto.Enabled = Notifiche.NonLette > 0
            LinkElimina.Enabled = True

            lblNoNotifiche.Visible = False
            PanelNotifiche.Visible = True

            tt = String.Format("{0} nuove notifiche disponibili", Notifiche.NonLette)

        End If

        SuperTooltip.SetToolTip(lblNotifiche, tt)

    End Sub

    ''' <summary>
    ''' Rebuilds every tile from scratch. The BeginUpdate/EndUpdate pair batches the item changes
    ''' into one layout pass.
    ''' </summary>
    Private Sub MostraNotifiche()
        On Error Resume Next

        InitNotifiche()

        PanelNotifiche.BeginUpdate()

        PanelNotifiche.Items.Clear()

        Dim PanelItem As DevComponents.DotNetBar.ControlContainerItem

        For Each n As ctrNotifica In ListaNotifiche.Values

            PanelItem = New DevComponents.DotNetBar.ControlContainerItem()
            PanelItem.Control = n
            PanelItem.AllowItemResize = True
            PanelItem.Stretch = True

            PanelNotifiche.Items.Add(PanelItem)

            ' Each new tile starts with its shadow shown and unselected.
            n.ShowShadow = True
            n.Selected = False

        Next

        PanelItem = Nothing

        PanelNotifiche.EndUpdate()

    End Sub

#Region " INIT NOTIFICHE "
    ''' <summary>
    ''' Handlers on the old tiles are detached before Clear, so discarded tiles no longer call back
    ''' into this control.
    ''' </summary>
    Private Sub InitNotifiche()
        On Error Resume Next

        If ListaNotifiche Is Nothing Then
            ListaNotifiche = New Dictionary(Of String, ctrNotifica)
        Else
            For Each cella As ctrNotifica In ListaNotifiche.Values
                RemoveHandler cella.LeggiNotifica, AddressOf OnLeggiNotifica
                RemoveHandler cella.EliminaNotifica, AddressOf OnEliminaNotifica
                RemoveHandler cella.Iscriviti, AddressOf OnIscriviti
                RemoveHandler cella.Partecipa, AddressOf OnPartecipa
            Next
            ListaNotifiche.Clear()
        End If

        ' Deleted notifications get no tile. If Notifiche is Nothing the error is skipped and the
        ' list stays empty.
        For Each n As Notifica In Notifiche.Where(Function(x) Not x.Eliminata)
            ListaNotifiche.Add(n.Key, InitNotifica(n))
        Next

    End Sub

    Private Function InitNotifica(ByVal n As Notifica) As ctrNotifica
        On Error Resume Next

        Dim NewCell As New ctrNotifica()

        NewCell.Height = PiastrelleHeight + (ShadowSpread * 2)
        NewCell.ShadowSpread = ShadowSpread
        ' The "notifica_" prefix plus key is the name EliminaNotifica later uses to find this
        ' tile's panel item.
        NewCell.Name = "notifica_" & n.Key
        NewCell.Tag = n.Key
        NewCell.Notifica = n

        AddHandler NewCell.LeggiNotifica, AddressOf OnLeggiNotifica
        AddHandler NewCell.EliminaNotifica, AddressOf OnEliminaNotifica
        AddHandler NewCell.Iscriviti, AddressOf OnIscriviti
        AddHandler NewCell.Partecipa, AddressOf OnPartecipa

        Return NewCell

    End Function
#End Region

#Region " LEGGI NOTIFICA "

    ''' <summary>
    ''' The click statistic, the archive update and ModificaNotifiche happen only on the first read.
    ''' The link opens on every call.
    ''' </summary>
    Private Sub OnLeggiNotifica(ByVal key As String)
        On Error Resume Next

        Dim n As Notifica = Notifiche.Find(key)
        If n Is Nothing Then Exit Sub

        If Not n.Letta Then
            n.RegistraStatisticaClick(Email)
            n.Letta = True
            Strumenti.Archivi.ArchivioNotifiche.SettaLetta(Strumenti.Programma.Nome_FileNotifiche, key)
            AggiornaInterfaccia()
            RaiseEvent ModificaNotifiche()
        End If

        ApriLink(n.Link)

    End Sub

    ''' <summary>
    ''' Only absolute http or https URIs are launched. Anything else, including Nothing or relative
    ''' text, fails TryCreate or the scheme check and is ignored.
    ''' </summary>
    Private Shared Sub ApriLink(ByVal link As String)
        Dim indirizzo As System.Uri = Nothing
        If System.Uri.TryCreate(link, System.UriKind.Absolute, indirizzo) AndAlso
           (indirizzo.Scheme = System.Uri.UriSchemeHttp OrElse indirizzo.Scheme = System.Uri.UriSchemeHttps) Then
            System.Diagnostics.Process.Start(indirizzo.AbsoluteUri)
        End If
    End Sub

    Private Sub LeggiNotifiche()
        On Error Resume Next

        Cursor = Cursors.WaitCursor

        ' Every notification in the collection is marked read, but the read statistic is recorded
        ' only for those not already read.
        For Each n As Notifica In Notifiche
            If Not n.Letta Then
                n.RegistraStatisticaLetta(Email)
            End If
            n.Letta = True
        Next

        ' One bulk archive call replaces per-key SettaLetta calls.
        Strumenti.Archivi.ArchivioNotifiche.SettaLette(Strumenti.Programma.Nome_FileNotifiche())

        AggiornaInterfaccia()

        MostraNotifiche()

        Cursor = Cursors.Default

    End Sub

#End Region

#Region " ELIMINA NOTIFICHE "
    ''' <summary>
    ''' Removes only this tile instead of rebuilding the panel. Letta is set as well, so the
    ''' notification no longer counts as unread.
    ''' </summary>
    Private Sub OnEliminaNotifica(ByVal key As String)
        On Error Resume Next

        Dim n As Notifica = Notifiche.Find(key)
        If n Is Nothing Then Exit Sub

        If Not n.Letta Then
            n.RegistraStatisticaEliminata(Email)
        End If

        n.Letta = True
        n.Eliminata = True

        Strumenti.Archivi.ArchivioNotifiche.SettaEliminata(Strumenti.Programma.Nome_FileNotifiche, key)

        ' The header is refreshed before the tile is removed. Its counts come from Notifiche, not
        ' from the tiles.
        AggiornaInterfaccia()

        EliminaNotifica(key)

        RaiseEvent ModificaNotifiche()

    End Sub

    ''' <summary>
    ''' Removes the tile's dictionary entry and handlers, then its panel item.
    ''' </summary>
    Private Sub EliminaNotifica(ByVal key As String)
        On Error Resume Next

        Cursor = Cursors.WaitCursor

        Dim n As ctrNotifica = ListaNotifiche(key)

        RemoveHandler n.LeggiNotifica, AddressOf OnLeggiNotifica
        RemoveHandler n.EliminaNotifica, AddressOf OnEliminaNotifica
        RemoveHandler n.Iscriviti, AddressOf OnIscriviti
        RemoveHandler n.Partecipa, AddressOf OnPartecipa

        n = Nothing

        ListaNotifiche.Remove(key)

        PanelNotifiche.BeginUpdate()

        For Each PnlItem As DevComponents.DotNetBar.ControlContainerItem In PanelNotifiche.Items
            ' Exit For is required, because removing from the items collection ends the loop's
            ' valid enumeration.
            If PnlItem.Control.Name = "notifica_" & key Then
                PanelNotifiche.Items.Remove(PnlItem)
                Exit For
            End If
        Next

        PanelNotifiche.EndUpdate()

        Cursor = Cursors.Default

    End Sub

    Private Sub EliminaNotifiche()
        On Error Resume Next

        Cursor = Cursors.WaitCursor

        ' The deletion statistic is recorded only for unread notifications. Clear then empties the
        ' collection, so the rebuild below creates no tiles and the header switches to its empty
        ' state.
        For Each n As Notifica In Notifiche
            If Not n.Letta Then
                n.RegistraStatisticaEliminata(Email)
            End If
        Next

        Notifiche.Clear()

        Strumenti.Archivi.ArchivioNotifiche.SettaEliminate(Strumenti.Programma.Nome_FileNotifiche())

        AggiornaInterfaccia()

        MostraNotifiche()

        Cursor = Cursors.Default

    End Sub

#End Region

#Region " ISCRIVITI "
    ''' <summary>
    ''' An ended event shows a message and falls back to the read behaviour, which opens the
    ''' notification's link. A successful registration shows the confirmation dialog, marks the
    ''' notification read and subscribed, and raises both events. A failed registration shows err.
    ''' </summary>
    Private Sub OnIscriviti(ByVal key As String)
        On Error Resume Next

        Dim n As Notifica = Notifiche.Find(key)
        If n Is Nothing Then Exit Sub

        If n.Terminato Then
            MsgBox(String.Format("Spiacente, l'evento '{0}' è già terminato.", n.Titolo), MsgBoxStyle.Information, "Studio Esempio")
            OnLeggiNotifica(key)
            Exit Sub
        End If

        Dim err As String = String.Empty

        If Utente.RegistraIscrizione(n.ID, err) Then

            Using frmconferma As New frmConfermaIscrizione(n, Utente)
                frmconferma.ShowDialog(Me)
            End Using

            If Not n.Letta Then
                n.RegistraStatisticaClick(Email)
                n.Letta = True
                Strumenti.Archivi.ArchivioNotifiche.SettaLetta(Strumenti.Programma.Nome_FileNotifiche, key)
            End If

            n.Iscritto = True

            AggiornaInterfaccia()

            RaiseEvent ModificaNotifiche()
            RaiseEvent ChiudiNotifiche()

        Else

            ' With no error text from RegistraIscrizione, a default message is built from three
            ' resource strings joined by carriage returns.
            If String.IsNullOrEmpty(err) Then
                err = My.Resources.Si_è_verificato_un_problema_du + vbCr + My.Resources.Ci_scusiamo_per_il_disagio_e_t + vbCr + My.Resources.Se_il_problema_persiste_contat
            End If

            MsgBox(err, MsgBoxStyle.Information, "Studio Esempio")

        End If

    End Sub

#End Region

#Region " PARTECIPA "
    ''' <summary>
    ''' Only on the event's start date are the Youtube link opened and the attendance recorded. On
    ''' other days the click is handled as a normal read.
    ''' </summary>
    Private Sub OnPartecipa(ByVal key As String)
        On Error Resume Next

        Dim n As Notifica = Notifiche.Find(key)
        If n Is Nothing Then Exit Sub

        If n.Terminato Then
            MsgBox(String.Format("Spiacente, il webinar '{0}' è già terminato.", n.Titolo), MsgBoxStyle.Information, "Studio Esempio")
            Exit Sub
        End If

        If n.DataInizio.Date = Today Then

            ApriLink(n.Youtube)

            Utente.RegistraPresenza(n.ID)

        Else

            OnLeggiNotifica(key)

        End If

    End Sub

#End Region

#Region " EVENTI MODULI "
    ''' <summary>
    ''' Entering or leaving the header or the panel areas clears the selection on every tile.
    ''' </summary>
    Private Sub tblPiastrelle_MouseEnter(sender As Object, e As EventArgs) Handles tblTitolo.MouseEnter, pnlNotifiche.MouseEnter, PanelNotifiche.MouseEnter, tblTitolo.MouseLeave, pnlNotifiche.MouseLeave, PanelNotifiche.MouseLeave
        For Each n As ctrNotifica In ListaNotifiche.Values
            n.Selected = False
        Next
    End Sub

    Private Sub LinkLetto_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLetto.LinkClicked
        ' ModificaNotifiche is raised after the bulk update so the host sees the final state.
        LeggiNotifiche()
        RaiseEvent ModificaNotifiche()
    End Sub

    Private Sub LinkElimina_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkElimina.LinkClicked
        EliminaNotifiche()
        RaiseEvent ModificaNotifiche()
    End Sub

    Private Sub btnOpzioni_Click(sender As Object, e As EventArgs) Handles btnOpzioni.Click
        RaiseEvent ApriOpzioni()
    End Sub

#End Region

#End Region

End Class

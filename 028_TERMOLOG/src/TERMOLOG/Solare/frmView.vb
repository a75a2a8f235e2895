' Shows a tabbed archive of solar thermal panels, photovoltaic panels and storage batteries, and
' can run as a picker dialog that returns the chosen record id. Each tab click sets pCosa and the
' tab Tag flags, restyles the tab strip, then creaOggetto reuses or builds that kind's
' ctrAlberoPannelli and points ctrSel at it. Keyboard shortcuts, search text, the selection
' buttons and sharing all act on ctrSel. A cloud panel is built on first use, both to upload the
' selected record and to import community records through the shared Cloud_Download_Pannello.
Imports TERMOLOG.Archivi

Namespace TERMOLOG.Solare
Public Class frmView
    Inherits RensaTra.LogicalForm

    ''' <summary>
    ''' verdolino fills the tab indicator panels and the OK button, grigiolino is the text colour of
    ''' inactive tabs, and nerolino is the text colour of active or hovered tabs.
    ''' </summary>
    Private verdolino As Color = Color.FromArgb(27, 163, 33)
    Private grigiolino As Color = Color.FromArgb(109, 109, 109)
    Private nerolino As Color = Color.FromArgb(53, 53, 53)

    ''' <summary>
    ''' One cached tree per archive kind, filled by creaOggetto the first time that kind is shown
    ''' and reused afterwards, so switching back to a tab does not build or load it again.
    ''' </summary>
    Private ctrSolareTermico As ctrAlberoPannelli
    Private ctrSolareFotov As ctrAlberoPannelli
    Private ctrBatterie As ctrAlberoPannelli

    ''' <summary>
    ''' Tree currently in front; Nothing until creaOggetto first runs, and read by nearly every
    ''' handler below.
    ''' </summary>
    Private ctrSel As ctrAlberoPannelli

    Private folderTemp As String
    Private pnomeDb As String

    Private pNuovaSubito As Boolean
    ''' <summary>
    ''' Kind currently shown; set by the tab click handlers and read by creaOggettoPrimo and
    ''' creaOggetto to choose which cached tree to use.
    ''' </summary>
    Private pCosa As ctrAlberoPannelli.ETIPOSTRUTTURA

    ''' <summary>
    ''' Receives, through the ByRef argument of Cloud_Download_Pannello, the id of the record
    ''' written by a cloud download.
    ''' </summary>
    Private pidNuovo As Integer

    Public Id As Integer

    ''' <summary>
    ''' Declared WithEvents so CtrCloud1_DownloadElemento is bound; stays Nothing until initCloud
    ''' creates it.
    ''' </summary>
    Private WithEvents ctrCloud1 As Archivi.ctrCloud

    ''' <summary>
    ''' Set from ctrSel.Id by btnOK and btnSeleziona and reset to 0 by chiudiForm, so a caller reads
    ''' it after the dialog closes with OK.
    ''' </summary>
    Public Property idSelezionato As Integer

    Public marcaSelezionata As String = ""

    Public Property NuovaSubito() As Boolean
        Get
            Return pNuovaSubito
        End Get
        Set(ByVal value As Boolean)
            pNuovaSubito = value
        End Set
    End Property

    ''' <summary>
    ''' modoSelezione shows OK and Annulla so the form can be used as a dialog that returns
    ''' idSelezionato.
    ''' </summary>
    Public Sub New(ByVal Cosa As ctrAlberoPannelli.ETIPOSTRUTTURA, ByVal folderT As String, ByVal modoSelezione As Boolean)
        MyBase.New()

        InitializeComponent()

        InitForm(Cosa, folderT)

        btnOK.Visible = modoSelezione
        btnAnnulla.Visible = modoSelezione

    End Sub

    ''' <summary>
    ''' Applies colours, then selects the starting tab by calling PerformClick on it, which runs
    ''' that tab's click handler and so sistemaPulsanti and creaOggetto.
    ''' </summary>
    Private Sub InitForm(ByVal Cosa As ctrAlberoPannelli.ETIPOSTRUTTURA, ByVal folderT As String)

        ' With Resume Next, a styling line that throws is skipped and the tab selection at the end
        ' still runs.
        On Error Resume Next
        Me.InnerBorderVisibility = False


        btnSeleziona.Image = Archivi.My.Resources.Resources.esporta_24
        btnSeleziona.ForeColor = Color.Black
        btnSeleziona.Cursor = Cursors.Hand

        Me.BackColor = Color.FromArgb(210, 210, 210)
        PanelCerca.BackColor = Color.FromArgb(210, 210, 210)
        TableLayoutPanel1.BackColor = Color.FromArgb(238, 238, 238)
        PanelMain.BackColor = Color.White

        pnlTabSolari.BackColor = verdolino
        pnlTabFotovolt.BackColor = verdolino
        pnlTabBatterie.BackColor = verdolino
        btnOK.BackColor = verdolino
        btnOK.TextColor = Color.White

        btnAnnulla.BackColor = Color.White
        btnAnnulla.TextColor = Color.Black

        btnNuovo.BackColor = Color.White

        ' UseTextRenderer is turned off when the program reports Windows XP and turned on
        ' otherwise.
        DevComponents.DotNetBar.BarUtilities.UseTextRenderer = IIf(Strumenti.Programma.isWinXP, False, True)

        folderTemp = folderT
        pCosa = Cosa
        ' If Cosa matches none of the three cases, no tab is clicked; frmView_Shown still calls
        ' creaOggetto, which builds a tree for that pCosa but stores it in none of the three cache
        ' fields.
        Select Case Cosa
            Case ctrAlberoPannelli.ETIPOSTRUTTURA.PANNELLOSOLARE
                linkLabelSolari.PerformClick()

            Case ctrAlberoPannelli.ETIPOSTRUTTURA.PANNELLOFOTOVOLTAICO
                linkLabelFotovoltaici.PerformClick()

            Case ctrAlberoPannelli.ETIPOSTRUTTURA.BATTERIEACCUMULO
                linkLabelBatterie.PerformClick()
        End Select

    End Sub

    ''' <summary>
    ''' creaOggettoPrimo loads the cached tree for pCosa into ctrSel. If that tree is Nothing, a new
    ''' one is docked in PanelMain, loaded, cached in the matching field and wired to Condividi. For
    ''' example, the first Fotovoltaici click builds ctrSolareFotov, and a later click only brings
    ''' it to the front again.
    ''' </summary>
    Private Sub creaOggetto()

        creaOggettoPrimo()

        If ctrSel Is Nothing Then

            ctrSel = New ctrAlberoPannelli
            ctrSel.Dock = DockStyle.Fill
            PanelMain.Controls.Add(ctrSel)

            ctrSel.View = pCosa
            ctrSel.New_Load(False)

            Select Case pCosa
                Case ctrAlberoPannelli.ETIPOSTRUTTURA.PANNELLOSOLARE
                    ctrSolareTermico = ctrSel
                Case ctrAlberoPannelli.ETIPOSTRUTTURA.PANNELLOFOTOVOLTAICO
                    ctrSolareFotov = ctrSel
                Case ctrAlberoPannelli.ETIPOSTRUTTURA.BATTERIEACCUMULO
                    ctrBatterie = ctrSel
            End Select

            ' The handler is attached only in this creation branch, so each tree raises Condividi
            ' into this form once.
            AddHandler ctrSel.Condividi, AddressOf Condividi
        End If

        ctrSel.ResizeColonne()
        ' All cached trees stay in PanelMain with Dock Fill, so the one brought to the front is
        ' the one visible.
        ctrSel.BringToFront()

    End Sub

    ''' <summary>
    ''' Highlights the tab button and sets ctrSel to the cached tree for pCosa, which is Nothing if
    ''' that kind has not been built yet.
    ''' </summary>
    Private Sub creaOggettoPrimo()
        On Error Resume Next

        Select Case pCosa
            Case ctrAlberoPannelli.ETIPOSTRUTTURA.PANNELLOSOLARE
                ColoraSymbol(linkLabelSolari)
                ctrSel = ctrSolareTermico

            Case ctrAlberoPannelli.ETIPOSTRUTTURA.PANNELLOFOTOVOLTAICO
                ColoraSymbol(linkLabelFotovoltaici)
                ctrSel = ctrSolareFotov

            Case ctrAlberoPannelli.ETIPOSTRUTTURA.BATTERIEACCUMULO
                ColoraSymbol(linkLabelBatterie)
                ctrSel = ctrBatterie

        End Select

        Dim nomeOggetto As String
        nomeOggetto = pCosa.ToString.Replace("_", " ")

    End Sub

    ''' <summary>
    ''' Greys every ButtonX in pnlTabFotovolt and turns black the one whose Top is closest to
    ''' label.Top. For example, with label.Top 40 and buttons at 10 and 35, the distances are 30 and
    ''' 5, so the second button is chosen. Because the comparison is strict, on a tie the earlier
    ''' button wins.
    ''' </summary>
    Private Sub ColoraSymbol(ByVal label As DevComponents.DotNetBar.ButtonX)
        On Error Resume Next

        Dim distanza As Integer = Integer.MaxValue
        Dim btnRif As DevComponents.DotNetBar.ButtonX
        Dim btnSel As DevComponents.DotNetBar.ButtonX

        For i = 0 To Me.pnlTabFotovolt.Controls.Count - 1
            If TypeOf Me.pnlTabFotovolt.Controls(i) Is DevComponents.DotNetBar.ButtonX Then
                btnRif = Me.pnlTabFotovolt.Controls(i)

                btnRif.TextColor = Color.Silver

                If Math.Abs(label.Top - btnRif.Top) < distanza Then
                    distanza = Math.Abs(label.Top - btnRif.Top)
                    btnSel = Me.pnlTabFotovolt.Controls(i)
                End If
            End If
        Next

        ' With no ButtonX in the panel, btnSel stays Nothing and no button is turned black.
        If Not btnSel Is Nothing Then
            btnSel.TextColor = Color.Black
        End If

    End Sub


    ''' <summary>
    ''' Switches the form to selection mode; frmView_Shown then shows a tooltip under btnSeleziona.
    ''' </summary>
    Public Sub Seleziona()
        btnSeleziona.Visible = True
        PanelScelta.Visible = False
    End Sub

    ''' <summary>
    ''' Routes shortcuts to the active tree, but does nothing while its search box has focus so
    ''' typed letters such as P or X are not taken as commands. Escape closes an open cloud panel
    ''' before it closes the form.
    ''' </summary>
    Private Sub frmView_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        On Error Resume Next

        If ctrSel.txtCercaGenerale.Focused Then Exit Sub

        Select Case e.KeyCode

            Case Keys.Escape
                If Not ctrCloud1 Is Nothing Then
                    If ctrCloud1.Visible Then
                        Cloud_Chiudi()
                    Else
                        Me.Close()
                    End If
                Else
                    Me.Close()
                End If

            Case Keys.P
                ctrSel.Preferito()

            Case Keys.Delete
                ctrSel.Elimina()

            Case Keys.Insert
                ctrSel.Nuova()

            Case Keys.X

            Case Keys.Enter
                ' Both modifier keys are checked on their own, so Ctrl+Alt+Enter duplicates and
                ' then edits.
                If My.Computer.Keyboard.CtrlKeyDown Then
                    ctrSel.Duplica()
                End If
                If My.Computer.Keyboard.AltKeyDown Then
                    ctrSel.Modifica()
                End If

            Case Keys.F
                If My.Computer.Keyboard.CtrlKeyDown Then
                    ctrSel.startSearch()
                    e.Handled = True
                End If

        End Select

    End Sub

    ''' <summary>
    ''' Replaces a typed '.' (46) or ',' (44) with the current decimal separator. Mid(1.1, 2, 1)
    ''' turns 1.1 into a string under the current culture and takes its second character: "1,1"
    ''' gives "," and "1.1" gives ".".
    ''' </summary>
    Private Sub frm_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
        Handles Me.KeyPress
        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
            Dim separatoreCorrente As String = Mid(1.1, 2, 1)
            If Not e.KeyChar.ToString.Equals(separatoreCorrente) Then e.KeyChar = CChar(separatoreCorrente)
        End If
    End Sub

    Private Sub frmView_Load(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles MyBase.Load

        On Error Resume Next

        ' NuovaSubito is read once and then cleared on load.
        If NuovaSubito Then pNuovaSubito = False

        If NuovaSubito Then
        Else
        End If
    End Sub

    ''' <summary>
    ''' An id of 0 means nothing is selected, so a message is shown and the form stays open.
    ''' </summary>
    Private Sub btnSeleziona_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSeleziona.Click
        On Error Resume Next

        idSelezionato = ctrSel.Id

        If idSelezionato = 0 Then
            MsgBox("Seleziona un elemento", MsgBoxStyle.Information, My.Resources.Attenzione0)
            Exit Sub
        End If

        Me.DialogResult = DialogResult.OK

        Me.Close()

    End Sub

    Private Sub chiudiForm()
        ' Clears the backing field of idSelezionato, so a caller that gets Cancel reads 0.
        _idSelezionato = 0
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Builds the cloud panel once. It is added to the form itself with Dock Fill, so it covers the
    ''' whole form when it is brought to the front.
    ''' </summary>
    Private Sub initCloud()

        If Not ctrCloud1 Is Nothing Then Exit Sub

        ctrCloud1 = New Archivi.ctrCloud
        ctrCloud1.Dock = DockStyle.Fill
        ' Only solar, photovoltaic and battery types are listed in the filter.
        ctrCloud1.Filtro = "PANNELLO_SOLARE;PANNELLO_FOTOVOLTAICO;BATTERIA_ACCUMULO"
        Me.Controls.Add(ctrCloud1)

    End Sub

    ''' <summary>
    ''' Imports the downloaded element under a wait cursor, storing the new id in pidNuovo. Under
    ''' Resume Next, the cursor reset and DownalodCompletato still run if the import throws.
    ''' </summary>
    Private Sub CtrCloud1_DownloadElemento(ByVal elemento As TERMOLOG.Strumenti.it.logical.www4.ElementoCommunity) Handles ctrCloud1.DownloadElemento

        On Error Resume Next

        Me.Cursor = Cursors.WaitCursor
        Cloud_Download_Pannello(folderTemp, elemento, pidNuovo)
        Me.Cursor = Cursors.Arrow

        ctrCloud1.DownalodCompletato()

    End Sub

    ''' <summary>
    ''' Shared, so it can be called without a form instance. It picks the record class and
    ''' comparison table from Elemento.Tipo, fills the object from the element's XML, and checks
    ''' whether its GUID already exists in the local table. Returns True only when a record was
    ''' written; idNuovo and the message text come from IniettaElemento.
    ''' </summary>
    Public Shared Function Cloud_Download_Pannello(ByVal FolderTemp As String, ByVal Elemento As TERMOLOG.Strumenti.it.logical.www4.ElementoCommunity, Optional ByRef idNuovo As Integer = 0) As Boolean

        On Error Resume Next

        Dim tipoElemento As String = ""
        Dim nomeElemento As String = ""
        Dim daISerivere As Boolean
        Dim dataModificaOriginale As Date
        ' Declared as Object, so ReadXml, GUID, DataModifica and idDB are resolved late, at run
        ' time, on whichever class was created.
        Dim oggetto As Object = Nothing
        Dim tabellaConfronto As String = ""

        Select Case Elemento.Tipo
            Case "PANNELLO_SOLARE"
                oggetto = New TERMOLOG.Archivi.Elementi.clPannelloSolare
                tabellaConfronto = "PannelliSolari"
            Case "PANNELLO_FOTOVOLTAICO"
                oggetto = New TERMOLOG.Archivi.Elementi.clPannelloFotovoltaico
                tabellaConfronto = "PannelliFotovoltaici"
            Case "BATTERIA_ACCUMULO"
                oggetto = New TERMOLOG.Archivi.Elementi.clBatteriaAccumulo
                tabellaConfronto = "BatterieAccumulo"
        End Select

        Dim oXML As Xml.XmlTextReader = New Xml.XmlTextReader(New System.IO.StringReader(Elemento.Elemento))
        ' With no resolver, external resources referenced by the XML are not fetched while it is
        ' read.
        oXML.XmlResolver = Nothing
        ' Moves the reader onto its first node before the object reads itself from it.
        oXML.Read()
        oggetto.ReadXml(oXML)

        ''''''''''''''''''''''''''''''''''''''''''''
        ' INSERIMENTO ELEMENTO CLOUD IN LOCALE
        ''''''''''''''''''''''''''''''''''''''''''''

        If TERMOLOG.Archivi.Elementi.clCollezione_PannelliFotovoltaici.EsisteGUID(Nothing, oggetto.GUID, tipoElemento, dataModificaOriginale, tabellaConfronto) = True Then
            Dim fr As New frmCloud_Azione(tipoElemento.Trim, oggetto.DataModifica, dataModificaOriginale)
            If fr.ShowDialog = Windows.Forms.DialogResult.OK Then

                ' Duplicating calls IniettaElemento with False, overwriting calls it with True,
                ' and choosing neither leaves daISerivere False.
                If fr.RadioButtonDuplica.Checked Then

                    TERMOLOG.Archivi.Elementi.clCollezione_PannelliFotovoltaici.IniettaElemento(oggetto, False, idNuovo, nomeElemento)
                    MsgBox(My.Resources.Ho_aggiunto_l_elemento & nomeElemento & My.Resources._all_archivio0, MsgBoxStyle.Information, My.Resources.Attenzione0)
                    daISerivere = True
                Else

                    If fr.RadioButtonSovra.Checked Then
                        TERMOLOG.Archivi.Elementi.clCollezione_PannelliFotovoltaici.IniettaElemento(oggetto, True, idNuovo, nomeElemento)
                        MsgBox(My.Resources.Ho_sovrascritto_l_elemento & nomeElemento & My.Resources._nell_archivio, MsgBoxStyle.Information, My.Resources.Attenzione0)
                        daISerivere = True
                    Else
                        'operazione annullata dall'utente
                    End If
                End If

            Else
                ' Closing the choice dialog without OK returns False and writes nothing.
                Return False
            End If
        Else
            ' For a GUID not yet present, idDB is set to 0 before insertion, so any id value read
            ' from the XML is dropped.
            oggetto.idDB = 0
            TERMOLOG.Archivi.Elementi.clCollezione_PannelliFotovoltaici.IniettaElemento(oggetto, True, idNuovo, nomeElemento)
            MsgBox(My.Resources.Ho_aggiunto_l_elemento & nomeElemento & My.Resources._all_archivio0, MsgBoxStyle.Information, My.Resources.Attenzione0)
            daISerivere = True
        End If

        Return daISerivere

    End Function

    ''' <summary>
    ''' Shows the hint for 5000 ms, 5 px below btnSeleziona, then calls creaOggetto so a tree exists
    ''' for pCosa even when no tab click built one in InitForm.
    ''' </summary>
    Private Sub frmView_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        On Error Resume Next

        If btnSeleziona.Visible Then
            Dim posizione As New Point(btnSeleziona.Location.X, btnSeleziona.Location.Y + btnSeleziona.Height + 5)
            ToolTip1.Show("Seleziona un pannello, poi clicca qui", btnSeleziona, posizione, 5000)
        End If

        creaOggetto()

        If idSelezionato > 0 Then
        End If

    End Sub

    ''' <summary>
    ''' Only hides the cloud panel; the control is kept, so a later Condividi reuses it instead of
    ''' building a new one.
    ''' </summary>
    Private Sub Cloud_Chiudi()

        On Error Resume Next

        If ctrCloud1.Visible Then

            ctrCloud1.Visible = False

        End If

    End Sub

    ''' <summary>
    ''' The Tag values set here mark the active tab and are read by sistemaPulsanti, the hover
    ''' handlers and Condividi. The next two handlers follow the same pattern for the other kinds.
    ''' </summary>
    Private Sub LinkLabelGeneratori_LinkClicked(ByVal sender As Object, ByVal e As EventArgs) Handles linkLabelSolari.Click

        pCosa = ctrAlberoPannelli.ETIPOSTRUTTURA.PANNELLOSOLARE

        linkLabelSolari.Tag = True
        linkLabelFotovoltaici.Tag = False
        linkLabelBatterie.Tag = False

        sistemaPulsanti()

        creaOggetto()

    End Sub

    Private Sub LinkLabelTubi_LinkClicked(ByVal sender As Object, ByVal e As EventArgs) Handles linkLabelFotovoltaici.Click

        pCosa = ctrAlberoPannelli.ETIPOSTRUTTURA.PANNELLOFOTOVOLTAICO

        linkLabelSolari.Tag = False
        linkLabelFotovoltaici.Tag = True
        linkLabelBatterie.Tag = False

        sistemaPulsanti()

        creaOggetto()

    End Sub

    Private Sub LinkLabelRadiatori_LinkClicked(ByVal sender As Object, ByVal e As EventArgs) Handles linkLabelBatterie.Click

        pCosa = ctrAlberoPannelli.ETIPOSTRUTTURA.BATTERIEACCUMULO

        linkLabelSolari.Tag = False
        linkLabelFotovoltaici.Tag = False
        linkLabelBatterie.Tag = True

        sistemaPulsanti()

        creaOggetto()

    End Sub

    ''' <summary>
    ''' Hides every Panel in TableLayoutPanel1 and greys every ButtonX there, then paints the tab
    ''' whose Tag is True white with dark text and shows its indicator panel. Tag holds an Object,
    ''' and the If converts it to Boolean.
    ''' </summary>
    Private Sub sistemaPulsanti()

        Dim bianco As Color = Color.White
        Dim grigino As Color = Color.FromArgb(238, 238, 238)

        For i = 0 To Me.TableLayoutPanel1.Controls.Count - 1

            If TypeOf Me.TableLayoutPanel1.Controls(i) Is Panel Then
                Me.TableLayoutPanel1.Controls(i).Visible = False

            ElseIf TypeOf Me.TableLayoutPanel1.Controls(i) Is DevComponents.DotNetBar.ButtonX Then
                Me.TableLayoutPanel1.Controls(i).BackColor = grigino
                CType(Me.TableLayoutPanel1.Controls(i), DevComponents.DotNetBar.ButtonX).TextColor = grigiolino
            End If

        Next

        If linkLabelSolari.Tag Then
            linkLabelSolari.BackColor = bianco
            linkLabelSolari.TextColor = nerolino
            pnlTabSolari.Visible = True
        End If

        If linkLabelFotovoltaici.Tag Then
            linkLabelFotovoltaici.BackColor = bianco
            linkLabelFotovoltaici.TextColor = nerolino
            pnlTabFotovolt.Visible = True
        End If

        If linkLabelBatterie.Tag Then
            linkLabelBatterie.BackColor = bianco
            linkLabelBatterie.TextColor = nerolino
            pnlTabBatterie.Visible = True
        End If


    End Sub

    Private Sub btnSerramento1_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
        linkLabelSolari.MouseEnter, _
        linkLabelFotovoltaici.MouseEnter, _
        linkLabelBatterie.MouseEnter
        On Error Resume Next

        ' The active tab is skipped, so hovering does not change its selected style.
        If sender.tag Then Exit Sub
        sender.BackColor = Color.FromArgb(253, 250, 250)
        sender.TextColor = nerolino

    End Sub

    Private Sub btnSerramento1_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
        linkLabelSolari.MouseLeave, _
        linkLabelFotovoltaici.MouseLeave, _
        linkLabelBatterie.MouseLeave

        On Error Resume Next

        ' Leaving an inactive tab restores the grey style and hides that tab's indicator panel.
        If sender.tag Then Exit Sub
        sender.BackColor = Color.FromArgb(238, 238, 238)
        sender.TextColor = grigiolino
        Select Case True
            Case sender Is linkLabelSolari
                pnlTabSolari.Visible = False
            Case sender Is linkLabelFotovoltaici
                pnlTabFotovolt.Visible = False
            Case sender Is linkLabelBatterie
                pnlTabBatterie.Visible = False
        End Select

    End Sub

    Private Sub txtRicerca_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRicerca.TextChanged
        On Error Resume Next

        ' Before any tree exists, the typed text is ignored.
        If Not IsNothing(ctrSel) Then ctrSel.settaRicerca(sender.text)
    End Sub

    ''' <summary>
    ''' Keeps btnNuovo in the top-right of PanelMain. For example, with PanelMain 600, PanelScelta
    ''' 200, left padding 10 and btnNuovo 80 wide, X = 600 + 200 + 10 - 80 - 33 = 697 and Y =
    ''' PanelMain.Top + 16.
    ''' </summary>
    Private Sub frmGeneratoriNew_Resize(sender As Object, e As EventArgs) Handles Me.Resize

        Dim X As Integer = PanelMain.Width + PanelScelta.Width + Me.Padding.Left - btnNuovo.Width - 33
        Dim Y As Integer = PanelMain.Top + 16
        btnNuovo.Location = New Point(X, Y)

    End Sub


#Region "Ok Annulla"

    Private Sub OK_Button_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.MouseEnter
        btnOK.BackColor = Color.FromArgb(16, 206, 25)
    End Sub

    Private Sub OK_Button_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.MouseLeave
        ' Restores the same colour as verdolino.
        btnOK.BackColor = Color.FromArgb(27, 163, 33)
    End Sub

    Private Sub Cancel_Button_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAnnulla.MouseEnter
        btnAnnulla.BackColor = Color.FromArgb(234, 229, 229)
    End Sub

    Private Sub Cancel_Button_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAnnulla.MouseLeave
        btnAnnulla.BackColor = Color.FromArgb(255, 255, 255)
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Unlike btnSeleziona, this accepts an id of 0 without showing a message.
        idSelezionato = ctrSel.Id
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnAnnulla_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAnnulla.Click
        chiudiForm()
    End Sub

    Private Sub Cancel_Button_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles btnAnnulla.Paint
        Using p As New Pen(Color.FromArgb(159, 159, 159))
            ' Width - 1 and Height - 1 keep the right and bottom edges inside the button, because
            ' DrawRectangle covers one pixel more than the size it is given.
            e.Graphics.DrawRectangle(p, 0, 0, btnAnnulla.Width - 1, btnAnnulla.Height - 1)
        End Using
    End Sub

#End Region

    ''' <summary>
    ''' The node Name holds one leading character followed by the id, so a Name of "P42" gives 42.
    ''' No selection or an empty Name gives 0; a non-numeric tail makes CInt throw, and under Resume
    ''' Next the function then returns 0.
    ''' </summary>
    Private Function GetIDSelezione() As Integer

        On Error Resume Next
        Dim idElemento As Integer

        If ctrSel.AdvTree1.SelectedNode Is Nothing Then Return 0


        If ctrSel.AdvTree1.SelectedNode.Name = "" Then Return 0
        idElemento = CInt(ctrSel.AdvTree1.SelectedNode.Name.Substring(1))

        Return idElemento

    End Function

    ''' <summary>
    ''' Raised by a tree's Condividi event. It needs a selected id above 0, shows the cloud panel,
    ''' and logs in if needed. It then writes the selected record to a temp XML file, reads it back
    ''' as text, builds the title, type code and comma keyword list, and passes them to Upload.
    ''' </summary>
    Private Sub Condividi()

        On Error Resume Next

        initCloud()

        Dim idElemento As Integer
        idElemento = GetIDSelezione()

        If idElemento > 0 Then
            ctrCloud1.Visible = True
            ctrCloud1.BringToFront()
            ' Lets the cloud panel paint before the login, which may take time.
            Application.DoEvents()

            If Not ctrCloud1.Connesso Then
                If ctrCloud1.canLogIn Then
                    ctrCloud1.EseguiLogIN(True)
                    If Not ctrCloud1.Connesso Then
                        MsgBox(My.Resources.Non_riesco_a_connettermi_al_se, MsgBoxStyle.Information, My.Resources.Attenzione0)
                        Exit Sub
                    End If
                Else
                    MsgBox(My.Resources.Prima_di_condividere_devi_effe, MsgBoxStyle.Information, My.Resources.Attenzione0)
                    Exit Sub
                End If
            End If

            Dim guid As String = ""
            Dim titolo As String = ""
            Dim xml As String = ""
            Dim img As String = ""
            Dim descr As String = ""
            Dim note As String = ""
            Dim dataModifica As Date
            Dim fileName As String = IO.Path.Combine(Strumenti.Programma.Folder_Temp2, "upload_elemento.xml")
            If IO.File.Exists(fileName) Then IO.File.Delete(fileName)

            Dim tipoEl As String = ""
            Dim modeliCorrelati As String = ""

            ' Chooses the first tab whose Tag is True, which is the active kind.
            Select Case True
                Case linkLabelSolari.Tag
                    Dim item As New Archivi.Elementi.clPannelloSolare
                    item.readFromDB(idElemento, Nothing)
                    dataModifica = item.DataModifica
                    note = item.Note

                    Using fv As New System.IO.StreamWriter(fileName)
                        Dim xmlV As New Xml.XmlTextWriter(fv)
                        item.WriteXml(xmlV)
                        xmlV.Close()
                    End Using


                    titolo = item.Marca & " " & item.Modello
                    guid = item.GUID
                    xml = IO.File.ReadAllText(fileName)

                    tipoEl = "PANNELLO_SOLARE"

                    If item.Immagine <> "" Then
                        img = item.Immagine
                    End If

                    descr = "Pannelli solari"

                    Dim tipo As String = ""
                    ' Turns the numeric collector type into a text description for the keyword
                    ' list; any other code leaves tipo empty.
                    Select Case item.Tipo
                        Case 0 : tipo = "Collettore piano vetrato"

                        Case 1 : tipo = "Collettore a tubi sottovuoto con assorbitore piano"

                        Case 2 : tipo = "Collettore a tubi sottovuoto con assorbitore circolare"

                        Case 3 : tipo = "Collettore piano non vetrato"
                    End Select

                    ' With Marca "A", Modello "B" and Tipo 0, this gives "A,B,Collettore piano
                    ' vetrato,solare termico".
                    modeliCorrelati = item.Marca & "," & item.Modello & "," & tipo & ",solare termico"

                Case linkLabelFotovoltaici.Tag

                    Dim item As New Archivi.Elementi.clPannelloFotovoltaico
                    item.readFromDB(idElemento, Nothing)
                    dataModifica = item.DataModifica
                    note = item.Note

                    Using fv As New System.IO.StreamWriter(fileName)
                        Dim xmlV As New Xml.XmlTextWriter(fv)
                        item.WriteXml(xmlV)
                        xmlV.Close()
                    End Using

                    titolo = item.Marca & " " & item.Modello
                    guid = item.GUID
                    xml = IO.File.ReadAllText(fileName)

                    tipoEl = "PANNELLO_FOTOVOLTAICO"

                    If item.Immagine <> "" Then
                        img = item.Immagine
                    End If

                    descr = "Pannelli fotovoltaici"

                    Dim tipo As String = ""
                    Select Case item.Tipo
                        Case 0 : tipo = "Silicio monocristallino"

                        Case 1 : tipo = "Silicio policristallino"

                        Case 2 : tipo = "Film sottile di silicio amorfo"

                        Case 3 : tipo = "Altri strati di film sottile"

                        Case 4 : tipo = "Film sottile di diseleniuro di indio-rame-gallio (CIGS)"

                        Case 5 : tipo = "Film sottile di telluro di cadmio (CdTe)"

                        ' Unlike the solar case, an unknown photovoltaic code falls back to the
                        ' monocrystalline description.
                        Case Else
                            tipo = "Silicio monocristallino"
                    End Select
                    modeliCorrelati = item.Marca & "," & item.Modello & "," & tipo & ",fotovoltaico"

                Case linkLabelBatterie.Tag

                    Dim item As New Archivi.Elementi.clBatteriaAccumulo
                    item.readFromDB(idElemento, Nothing)
                    dataModifica = item.DataModifica
                    note = item.Note

                    Using fv As New System.IO.StreamWriter(fileName)
                        Dim xmlV As New Xml.XmlTextWriter(fv)
                        item.WriteXml(xmlV)
                        xmlV.Close()
                    End Using

                    titolo = item.Marca & " " & item.Modello
                    guid = item.GUID
                    xml = IO.File.ReadAllText(fileName)

                    tipoEl = "BATTERIA_ACCUMULO"

                    If item.Immagine <> "" Then
                        img = item.Immagine
                    End If

                    descr = "Pannelli fotovoltaici"

                    Dim tipo As String = ""

                    ' tipo stays empty here, so Marca "A" and Modello "B" give
                    ' "A,B,,fotovoltaico".
                    modeliCorrelati = item.Marca & "," & item.Modello & "," & tipo & ",fotovoltaico"

                Case Else
            End Select

            ctrCloud1.Upload(titolo, guid, xml, tipoEl, img, descr, dataModifica, modeliCorrelati, note)

        ElseIf idElemento = 0 Then
            MsgBox(My.Resources.L_elemento_non_è_stato_selezio, MsgBoxStyle.Information, My.Resources.Attenzione0)
        End If

    End Sub

    ''' <summary>
    ''' ButtonItem1 starts a new record in the active tree; ButtonItem3 imports from the MDB
    ''' archives and then reloads the active tree.
    ''' </summary>
    Private Sub ButtonItem1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonItem1.Click, ButtonItem3.Click

        On Error Resume Next

        Select Case True
            Case sender Is ButtonItem1
                ctrSel.Nuova()
            Case sender Is ButtonItem3
                Globale.ImportaDaArchiviMDB()
                MostraElementiArchivio()
            Case Else

        End Select


    End Sub

    ''' <summary>
    ''' Only the active tree is reloaded; the other cached trees keep what they loaded when they
    ''' were created.
    ''' </summary>
    Private Sub MostraElementiArchivio()

        On Error Resume Next
        ctrSel.New_Load(False)

    End Sub

End Class
End Namespace

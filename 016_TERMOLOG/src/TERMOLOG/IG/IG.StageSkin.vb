' Partial code of the IG user control that exports section cuts of the 3D model to DWG, edits the
' grid and the drawing orientation, switches between graphic and tabular input, applies tab skins,
' and turns picks in the structure selector into edit or insertion requests. Some controls' Tag
' values act as flags: "A" on the input checkboxes tells their CheckedChanged handlers to stay
' silent. The selector is created on the first MostraSelettore call. Its Modifica and Selezionata
' events pass an index into gb_Strutture through the sender's text, and a trailing "-" on that
' index marks a second variant.
Imports TERMOLOG.Archivi
Imports devDept.Geometry
Imports devDept.Eyeshot
Imports devDept.Eyeshot.Entities
Imports devDept.Graphics
Imports devDept.Eyeshot.Labels
Imports System.Drawing.Imaging
Imports TERMOLOG.Archivi.DXF
Imports Bralerex.XCAD2D.PrimitiveCAD2D
Imports devDept.Serialization
Imports System.Drawing.Printing
Imports System.Drawing.Drawing2D
Imports Bralerex.XCAD2D.GestorePolilinee
Imports Bralerex.XCAD2D
Imports TERMOLOG.Strumenti
Imports devDept.Eyeshot.Translators
Imports TERMOLOG.Archivi.ElementiGrafici
Imports devDept.Eyeshot.Entities.TriangleMesh

Namespace TERMOLOG.IG
Partial Public Class IG
    Inherits System.Windows.Forms.UserControl


#Region "Gestione delle liste nella group bar"

#End Region


#Region "Edificio"


#End Region

#Region "Modi di funzionamento"

#End Region

#Region "Griglia"

#End Region

#Region "Funzioni Pubbliche"

#Region "Esportazione Immagini"


    ''' <summary>
    ''' Only Solid entities in Viewport1 are used. Each is converted to a mesh and cut by the
    ''' section plane of ctrViste1, and the resulting entities are gathered into one list. Any error
    ''' jumps to the label at the end and is shown in a message box.
    ''' </summary>
    Public Sub Esporta_DXF()
        On Error GoTo ErroreEsportazione
        ' The name is fixed, so each export overwrites the previous file in the export folder.
        Dim nome_file As String = IO.Path.Combine(Programma.Folder_Esportazioni, "test.dwg")

        Dim lista As New List(Of Entity)
        Dim piano = ctrViste1.PianoSezione
        For Each el As Entity In Viewport1.Entities
            If TypeOf el Is Solid Then
                Dim sections = DirectCast(el, Solid).ConvertToMesh.Section(piano.Equation)
                ' A solid that the plane does not cross returns an empty array and adds nothing.
                If sections.Length > 0 Then
                    For Each sect In sections
                        Dim ent = DirectCast(sect, Entity)
                        lista.Add(ent)
                    Next
                End If
            End If

        Next

        ' Only the section entities are written, in centimetres, as DWG in the R2013 format set
        ' below.
        Dim writeDwgParams As New WriteAutodeskParams(lista, Nothing, Nothing, Nothing, Nothing, Nothing, linearUnitsType.Centimeters, False, Nothing, False)
        writeDwgParams.Format = WriteAutodesk.formatType.Dwg
        writeDwgParams.Version = WriteAutodesk.versionType.R2013

        Dim wutDwg As New WriteAutodesk(writeDwgParams, nome_file)
        ' The writer is handed to the viewport to run. The Exit Sub that follows keeps the normal
        ' path from falling into the error label.
        Viewport1.StartWork(wutDwg)
        Exit Sub
ErroreEsportazione:
        MsgBox(Err.Description, MsgBoxStyle.Exclamation)
    End Sub
#End Region

#Region "Fine griglia"


#End Region

#Region "Cambia Angolo Compass"

    Public Sub Stage_CambiaOrientamentoDisegno()
        ' The undo state is pushed before the compass angle changes, so the previous orientation
        ' can be restored.
        Undo_Push(True)
        D2DImpianto.ModificaAngoloCompass()
    End Sub

    Public Sub Stage_ImpostaGriglia()
        ' The dialog opens with the current grid spacings. Values are written back and the view
        ' refreshed only when the user confirms with OK, and the form is disposed either way.
        Dim frmG As New frmGriglia
        frmG.TextBox1.Text = pEdificio.GridX
        frmG.TextBox2.Text = pEdificio.GridY

        If frmG.ShowDialog = Windows.Forms.DialogResult.OK Then
            pEdificio.GridX = frmG.TextBox1.Text
            pEdificio.GridY = frmG.TextBox2.Text
            Aggiorna(True)
        End If
        frmG.Dispose()
    End Sub

#End Region

#End Region


    'Azioni
    Private Sub chkInputGrafico_CheckedChanged(sender As Object, e As EventArgs) Handles chkInputGrafico.CheckedChanged
        On Error Resume Next
        ' Tag "A" marks a change made by settatipoinput, which returns at once without raising an
        ' event. Unchecking never raises one; only checking does.
        If chkInputGrafico.Tag = "A" Then Return
        If chkInputGrafico.Checked = True Then
            RaiseEvent ImpostaInputGrafico(Me, Nothing)
        End If
    End Sub


    Private Sub chkInputTabellare_CheckedChanged(sender As Object, e As EventArgs) Handles chkInputTabellare.CheckedChanged
        On Error Resume Next
        If chkInputTabellare.Tag = "A" Then Return

        If chkInputTabellare.Checked = True Then
            RaiseEvent ImpostaInputTabellare(Me, Nothing)
        End If
    End Sub


    ''' <summary>
    ''' Sets the two checkboxes to opposite states. Tag "A" is held around each assignment so the
    ''' CheckedChanged handlers raise no Imposta events. For example, grafico=True leaves graphic
    ''' checked and tabular unchecked, with no event.
    ''' </summary>
    Public Sub settatipoinput(grafico As Boolean)
        On Error Resume Next
        chkInputGrafico.Tag = "A"
        chkInputGrafico.Checked = grafico
        chkInputGrafico.Tag = ""
        chkInputTabellare.Tag = "A"
        chkInputTabellare.Checked = Not grafico
        chkInputTabellare.Tag = ""
    End Sub

#Region "Skin"
    ''' <summary>
    ''' Applies the same tab styling as Skin_TERMOLOG. It also turns on Sostenibilita in D2DImpianto
    ''' and closes the group bar when the stored splitter position is 0.
    ''' </summary>
    Public Sub Skin_Attiva()
        On Error Resume Next
        'Tab
        Me.TabControlAdv1.TabStyle = GetType(Syncfusion.Windows.Forms.Tools.TabRendererMetro)
        Me.TabControlAdv1.TabPanelBackColor = Color.FromArgb(219, 219, 219)
        Me.TabControlAdv1.ActiveTabColor = Color.FromArgb(130, 130, 130)
        Me.TabControlAdv1.InactiveTabColor = Color.FromArgb(219, 219, 219)
        Me.TabControlAdv1.ActiveTabFont = Programma.fontNuovo12
        Me.TabControlAdv1.ActiveTabForeColor = Color.White
        Me.TabControlAdv1.InActiveTabForeColor = Color.FromArgb(94, 94, 94)
        Me.TabControlAdv1.ShowCloseButtonForActiveTabOnly = True
        Me.TabControlAdv1.HotTrack = True

        D2DImpianto.Sostenibilita = True
        D2DImpianto.ShowRuler = False
        D2DImpianto.ShowGrid = False
        PanelBottomTools.Visible = False
        btnRight.Visible = False

        If pSplitterMainPos = 0 Then
            GroupBar_Chiudi()
        End If

    End Sub

    ''' <summary>
    ''' Unlike Skin_Attiva, it leaves Sostenibilita and the group bar as they are.
    ''' </summary>
    Public Sub Skin_TERMOLOG()
        On Error Resume Next

        Me.TabControlAdv1.TabStyle = GetType(Syncfusion.Windows.Forms.Tools.TabRendererMetro)
        Me.TabControlAdv1.TabPanelBackColor = Color.FromArgb(219, 219, 219)
        Me.TabControlAdv1.ActiveTabColor = Color.FromArgb(130, 130, 130)
        Me.TabControlAdv1.InactiveTabColor = Color.FromArgb(219, 219, 219)
        Me.TabControlAdv1.ActiveTabFont = Programma.fontNuovo12
        Me.TabControlAdv1.ActiveTabForeColor = Color.White
        Me.TabControlAdv1.InActiveTabForeColor = Color.FromArgb(94, 94, 94)
        Me.TabControlAdv1.ShowCloseButtonForActiveTabOnly = True
        Me.TabControlAdv1.HotTrack = True

        D2DImpianto.ShowRuler = False
        D2DImpianto.ShowGrid = False
        PanelBottomTools.Visible = False
        btnRight.Visible = False


    End Sub

#End Region

    Public Sub init_Sostenibilita()
        ' Only sets the flag; nothing visible changes here.
        pSostenibilita = True
    End Sub

    Public Sub init_LogoUtente(immagine As Image, nome As String)
        On Error Resume Next
        D2DImpianto.logoUtente = immagine
        D2DImpianto.logoUtenteNome = nome
        ' The logo counts as valid when an image of positive width and height is given.
        D2DImpianto.logoUtenteOK = (Not immagine Is Nothing AndAlso immagine.Width > 0 AndAlso immagine.Height > 0)
        ' A non-empty name also makes it valid even without an image. For example, Nothing with
        ' "Rossi" gives True, while Nothing with "" stays False.
        If Not D2DImpianto.logoUtenteOK AndAlso nome <> "" Then
            D2DImpianto.logoUtenteOK = True
        End If
    End Sub

    ''' <summary>
    ''' Re-raises D2DImpianto's request as this control's ChiediUtente event, with the control
    ''' itself as sender.
    ''' </summary>
    Public Sub IG1_ChiediUtente(ByVal sender As Object, ByVal e As System.EventArgs) Handles D2DImpianto.chiediUtente
        RaiseEvent ChiediUtente(Me, New EventArgs())
    End Sub

    Private Sub ctrTimerClicDestro_Tick(sender As Object, e As EventArgs) Handles ctrTimerClicDestro.Tick
        On Error Resume Next
        ctrTimerClicDestro.Tag = "A"
        ' Stopping the timer makes each start produce a single tick. The last insertion is
        ' repeated by clicking the menu item only when a previous insertion mode was recorded.
        ctrTimerClicDestro.Stop()
        If p_UltimoModoInserimento <> E_MODO.NONE Then
            RipetiUltimoInserimentoToolStripMenuItem.PerformClick()
        End If
    End Sub

#Region "Selettore"
    Public Sub MostraSelettore(tipoStruttura As clProprietaProgetto.E_TIPO_STRUTTURA, tipoOpaca As clProprietaProgetto.E_TIPO_OPACA, nome As String)

        ' The selector is built once. It is docked in the insert panel together with the check
        ' panel, and the two expandable panels are hidden. Later calls reuse it.
        If Me.ctrSelettore1 Is Nothing Then
            Me.ctrSelettore1 = New ctrSelettore
            Me.ctrSelettore1.Dock = DockStyle.Fill
            Me.GroupBarpanelInserisci.Controls.Add(Me.ctrSelettore1)
            Me.GroupBarpanelInserisci.Controls.Add(Me.PanelElementi_ElementoDaInserire_Check)
            btnFinestraProp.FocusCuesEnabled = False
            btnFinestraProp.Left = Label2.Left + Label2.Width + 5
            ' Centres the button vertically on Label2. For example, Top 10, Height 20 and a
            ' 16-high button give 10 + (20 - 16) / 2 = 12.
            btnFinestraProp.Top = Label2.Top + (Label2.Height - btnFinestraProp.Height) / 2
            Me.ExpandablePanelElemento.Visible = False
            Me.ExpandablePanelGrafica.Visible = False
        End If
        Me.ctrSelettore1.tipoStruttura = tipoStruttura
        Me.ctrSelettore1.tipoOpaca = tipoOpaca
        ' The filter types are set before New_Load, so the reload uses them.
        Me.ctrSelettore1.New_Load()

        Me.ctrSelettore1.Show()
        Me.ctrSelettore1.BringToFront()

        ' A name search runs only for a non-empty name, and the group bar then moves to the insert
        ' page.
        If nome <> "" Then ctrSelettore1.Trova(nome)
        GroupBar_GoTo_iNSERISCI()

    End Sub

    Private Sub ctrSelettore1_Modifica(sender As Object, e As EventArgs) Handles ctrSelettore1.Modifica
        On Error Resume Next

        ' The sender's text is an index into gb_Strutture with an optional trailing "-". For
        ' example, "12-" gives i=12 and dbl True, while "12" gives i=12 and dbl False. With On
        ' Error Resume Next, a failing step is skipped and execution goes on with the next line.
        Dim tmp As String = sender.ToString()
        Dim dbl As Boolean
        If tmp.EndsWith("-") Then
            tmp = tmp.Substring(0, tmp.Length - 1)
            dbl = True
        End If
        Dim i As Integer = CInt(tmp)

        Dim ss = progettoCorrente.IstanzaProprieta.gb_Strutture(i)

        ' Maps the structure type and subtype to an element type and raises ArchivioIG_Modifica
        ' with the structure id as text. PONTE and any subtype not listed raise nothing.
        Select Case ss.Tipo
            Case clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA
                RaiseEvent ArchivioIG_Modifica(CStr(ss.id), SingoloElementoImpianto.E_TIPO.FINESTRA)

            Case clProprietaProgetto.E_TIPO_STRUTTURA.VETRATA
                RaiseEvent ArchivioIG_Modifica(CStr(ss.id), SingoloElementoImpianto.E_TIPO.VETRATA)

            Case clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA
                Select Case ss.TipoOpaca
                    Case clProprietaProgetto.E_TIPO_OPACA.E_PARETE
                        RaiseEvent ArchivioIG_Modifica(CStr(ss.id), SingoloElementoImpianto.E_TIPO.MURO)

                    Case clProprietaProgetto.E_TIPO_OPACA.E_PAVIMENTO
                        RaiseEvent ArchivioIG_Modifica(CStr(ss.id), SingoloElementoImpianto.E_TIPO.PAVIMENTIO)

                    Case clProprietaProgetto.E_TIPO_OPACA.SOFFITTO
                        RaiseEvent ArchivioIG_Modifica(CStr(ss.id), SingoloElementoImpianto.E_TIPO.SOFFITTO)

                    Case clProprietaProgetto.E_TIPO_OPACA.E_PORTE
                        RaiseEvent ArchivioIG_Modifica(CStr(ss.id), SingoloElementoImpianto.E_TIPO.PORTA)

                    Case clProprietaProgetto.E_TIPO_OPACA.COPERTURA
                        RaiseEvent ArchivioIG_Modifica(CStr(ss.id), SingoloElementoImpianto.E_TIPO.COPERTURA)

                End Select

            Case clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA
                Select Case ss.TipoPrecalcolata
                    Case clProprietaProgetto.E_TIPO_PRECALCOLATA.E_PARETE
                        RaiseEvent ArchivioIG_Modifica(CStr(ss.id), SingoloElementoImpianto.E_TIPO.MURO)

                    Case clProprietaProgetto.E_TIPO_PRECALCOLATA.E_PAVIMENTO
                        RaiseEvent ArchivioIG_Modifica(CStr(ss.id), SingoloElementoImpianto.E_TIPO.PAVIMENTIO)

                    Case clProprietaProgetto.E_TIPO_PRECALCOLATA.SOFFITTO
                        RaiseEvent ArchivioIG_Modifica(CStr(ss.id), SingoloElementoImpianto.E_TIPO.SOFFITTO)

                    Case clProprietaProgetto.E_TIPO_PRECALCOLATA.E_PORTE
                        RaiseEvent ArchivioIG_Modifica(CStr(ss.id), SingoloElementoImpianto.E_TIPO.PORTA)

                    Case clProprietaProgetto.E_TIPO_PRECALCOLATA.COPERTURA
                        RaiseEvent ArchivioIG_Modifica(CStr(ss.id), SingoloElementoImpianto.E_TIPO.COPERTURA)


                End Select

            Case clProprietaProgetto.E_TIPO_STRUTTURA.PONTE
        End Select
        ss = Nothing

    End Sub

    Private Sub ctrSelettore1_Selezionata(sender As Object, e As EventArgs) Handles ctrSelettore1.Selezionata
        On Error Resume Next

        Dim txtElemento As New DevComponents.DotNetBar.ButtonItem
        Dim tmp As String = sender.ToString()
        Dim dbl As Boolean

        If tmp.EndsWith("-") Then
            tmp = tmp.Substring(0, tmp.Length - 1)
            dbl = True
        End If
        Dim i As Integer = CInt(tmp)

        ' The ButtonItem built from this structure carries its display text in Text, a
        ' pipe-separated record in Name and the insertion mode in Tag.
        Dim ss = progettoCorrente.IstanzaProprieta.gb_Strutture(i)

        txtElemento = New DevComponents.DotNetBar.ButtonItem
        ' The text shows the name, U with three decimals and the abbreviated orientation, and is
        ' later passed to the structure combo.
        txtElemento.Text = String.Format("{0} [U = {1}] - [{2}]", ss.Nome, ss.U.ToString("N3"), ClGlobal.VERSO_DaStringaAStringaAbbreviata(ss.verso))

        ' The layout is {0}|id|GUID|spessore|altezza|base|U|GUIDStruttura|{1}|{2}|verso.
        ' Placeholder {0} is filled per type with KF, KS or KZ, and {1} and {2} are left empty.
        txtElemento.Name = "{0}|" & ss.id & "|" & ss.GUID & "|" & ss.spessore & "|" & ss.altezza & "|" & ss.base & "|" & ss.U & "|" & ss.GUIDStruttura & "|{1}|{2}|" & ss.verso

        Select Case ss.Tipo
            Case clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA
                txtElemento.Name = String.Format(txtElemento.Name, "KF", "", "")
                ' The trailing "-" on the index selects the upper-window mode instead of the
                ' normal window mode.
                If dbl Then txtElemento.Tag = E_MODO.E_INSERT_FINESTRASUP Else txtElemento.Tag = E_MODO.E_INSERT_FINESTRA

            ' VETRATA shares this branch, so its Tag comes from TipoOpaca like an opaque
            ' structure.
            Case clProprietaProgetto.E_TIPO_STRUTTURA.VETRATA, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA
                txtElemento.Name = String.Format(txtElemento.Name, "KS", "", "")
                Select Case ss.TipoOpaca
                    Case clProprietaProgetto.E_TIPO_OPACA.E_PARETE
                        txtElemento.Tag = E_MODO.E_INSERT_MURO

                    Case clProprietaProgetto.E_TIPO_OPACA.E_PAVIMENTO
                        txtElemento.Tag = E_MODO.E_INSERT_PAVIMENTIO

                    Case clProprietaProgetto.E_TIPO_OPACA.SOFFITTO
                        txtElemento.Tag = E_MODO.E_INSERT_SOFFITTO

                    Case clProprietaProgetto.E_TIPO_OPACA.E_PORTE
                        txtElemento.Tag = E_MODO.E_INSERT_PORTA

                    Case clProprietaProgetto.E_TIPO_OPACA.COPERTURA
                        txtElemento.Tag = E_MODO.E_INSERT_COPERTURA

                End Select


            Case clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA
                txtElemento.Name = String.Format(txtElemento.Name, "KZ", "", "")

                Select Case ss.TipoPrecalcolata
                    Case clProprietaProgetto.E_TIPO_PRECALCOLATA.E_PARETE
                        txtElemento.Tag = E_MODO.E_INSERT_MURO

                    Case clProprietaProgetto.E_TIPO_PRECALCOLATA.E_PAVIMENTO
                        txtElemento.Tag = E_MODO.E_INSERT_PAVIMENTIO

                    Case clProprietaProgetto.E_TIPO_PRECALCOLATA.SOFFITTO
                        txtElemento.Tag = E_MODO.E_INSERT_SOFFITTO

                    Case clProprietaProgetto.E_TIPO_PRECALCOLATA.E_PORTE
                        txtElemento.Tag = E_MODO.E_INSERT_PORTA

                    Case clProprietaProgetto.E_TIPO_PRECALCOLATA.COPERTURA
                        txtElemento.Tag = E_MODO.E_INSERT_COPERTURA

                End Select


            ' PONTE, and any subtype not listed above, leaves Tag unset, so the CInt below yields
            ' 0.
            Case clProprietaProgetto.E_TIPO_STRUTTURA.PONTE
        End Select
        ss = Nothing

        ' The finished item goes to handlers as sender before its Tag is read.
        RaiseEvent Edificio_VerificaZoneNon(txtElemento, Nothing)
        Dim modo As Integer = CInt(txtElemento.Tag)

        ' The mode from Tag is applied first, and then the combo is set to the item's display
        ' text.
        Modo_Cambia(modo)

        Dim str = txtElemento.Text
        Modo_Cambia_SettaStrutturaCombo(str)

    End Sub

#End Region

End Class
End Namespace

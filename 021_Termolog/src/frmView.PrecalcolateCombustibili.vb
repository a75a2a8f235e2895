' Fills the form's ListView1 with one of two archive views: precalculated elements loaded through
' clCollezionePrecalcolate, or fuels loaded through clCollezioneCombustibili. Both routines wrap
' the work in BeginUpdate/EndUpdate, relabel columns 1 and 2, hide columns 3 to 6 with zero width,
' and rebuild the groups before adding items so each item can be assigned to an existing group.
' The precalculated view depends on nomeDB, progettoCorrente and folderTemp being set first. The
' fuel view filters by the txtCercaGenerale text and picks icons by position in ImageList1, which
' it refills itself.
Imports Syncfusion.Grid
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi



Partial Public Class frmView
    Inherits DevComponents.DotNetBar.RibbonForm

    ''' <summary>
    ''' Passed with nomeDB and progettoCorrente to RetrieveFromDB when the precalculated list is
    ''' loaded.
    ''' </summary>
    Private folderTemp As String

    Private progettoCorrente As clProgetto

    Public nomeDB As String
    ''' <summary>
    ''' Builds groups in two passes: one group per distinct type string, then one item per element
    ''' placed in its type group or in "Preferite". The label text depends on the chosen sort order.
    ''' </summary>
    Private Sub MostraElementiArchivio_Precalcolate()
        ' Any failing statement is skipped and execution continues, so EndUpdate at the end is
        ' still reached after an error.
        On Error Resume Next
        ListView1.BeginUpdate()
        ListView1.View = View.Details
        ListView1.Columns(1).Text = "U [W/m²K]"
        ListView1.Columns(2).Text = My.Resources.Spessore_mm
        ListView1.Columns(1).TextAlign = HorizontalAlignment.Right
        ListView1.Columns(2).TextAlign = HorizontalAlignment.Right
        ' Column 0 takes the space left over after the two 100-pixel numeric columns. For example,
        ' a width of 800 with a 17-pixel scrollbar gives 800-17-200-6 = 577.
        ListView1.Columns(0).Width = ListView1.Width - SystemInformation.VerticalScrollBarWidth - 200 - 6
        ListView1.Columns(1).Width = 100
        ListView1.Columns(2).Width = 100
        ListView1.Columns(3).Width = 0
        ListView1.Columns(4).Width = 0
        ListView1.Columns(5).Width = 0
        ListView1.Columns(6).Width = 0
        Dim Ordine As clCollezioneOpache.E_ORDINAOPACHE
        ' Indexes 0 to 3 select ascending order and 4 to 7 select descending order of the same
        ' four keys. Any other index leaves Ordine at the enum's default value.
        Select Case cmbOrdina_SelectedIndex()
            Case 0 : Ordine = clCollezioneOpache.E_ORDINAOPACHE.Descrizione_asc
            Case 1 : Ordine = clCollezioneOpache.E_ORDINAOPACHE.Trasmittanza_asc
            Case 2 : Ordine = clCollezioneOpache.E_ORDINAOPACHE.id_asc
            Case 3 : Ordine = clCollezioneOpache.E_ORDINAOPACHE.data_asc
            Case 4 : Ordine = clCollezioneOpache.E_ORDINAOPACHE.Descrizione_desc
            Case 5 : Ordine = clCollezioneOpache.E_ORDINAOPACHE.Trasmittanza_desc
            Case 6 : Ordine = clCollezioneOpache.E_ORDINAOPACHE.id_desc
            Case 7 : Ordine = clCollezioneOpache.E_ORDINAOPACHE.data_desc
        End Select
        Dim lvi As ListViewItem

        ListView1.Items.Clear()
        ListView1.Groups.Clear()
        ' The favourites group is added only when the button is checked, and before the type
        ' groups, so it is listed first.
        If btnPreferito.Checked = True Then
            Dim lvGroupPref As ListViewGroup
            lvGroupPref = New System.Windows.Forms.ListViewGroup("Preferite", "Preferite")
            ListView1.Groups.Add(lvGroupPref)
        End If

        Dim PrecolcoleteIN As New clCollezionePrecalcolate
        PrecolcoleteIN.RetrieveFromDB(nomeDB, progettoCorrente, folderTemp, Ordine, "", False, False)

        Dim scorrey As Integer
        Dim grpS As String = ""
        ' Groups(key) returns Nothing when no group has that name, so each type string produces a
        ' single group even if many elements share it.
        For scorrey = 0 To PrecolcoleteIN.Count - 1
            grpS = TERMOLOG.Archivi.Elementi.Precalcolata.TipoInStringa(PrecolcoleteIN(scorrey).Tipo)
            Dim lvGroup As New ListViewGroup(grpS, grpS)
            'verifico la presenza della nuova categoria nella lista dei gruppi
            If ListView1.Groups(grpS) Is Nothing Then
                ListView1.Groups.Add(lvGroup)
            End If
        Next

        For i As Integer = 0 To PrecolcoleteIN.Count - 1
            lvi = ListView1.Items.Add(PrecolcoleteIN.Item(i).Nome)
            Dim lvGrouppy As ListViewGroup
            lvGrouppy = ListView1.Groups.Item(TERMOLOG.Archivi.Elementi.Precalcolata.TipoInStringa(PrecolcoleteIN(i).Tipo))

            ' When sorting by index 1 or 5, the label shows the imposed area rounded to whole m²
            ' instead of U. The U value still appears in column 1.
            If Me.cmbOrdina_SelectedIndex() = 1 Or Me.cmbOrdina_SelectedIndex() = 5 Then
                lvi.Text = PrecolcoleteIN.Item(i).Nome & " - A=" & Format(PrecolcoleteIN(i).AreaImposta, "0") & "m² "
            Else
                ' Elements without a single U show the January value, U_mensile(0), marked as
                ' "U(Gen)".
                lvi.Text = PrecolcoleteIN.Item(i).Nome & IIf(PrecolcoleteIN(i).Uunica = True, " - U=" & Format(PrecolcoleteIN(i).U, TERMOLOG.Strumenti.Formattazione.FormatU), " - U(Gen)=" & Format(PrecolcoleteIN(i).U_mensile(0), TERMOLOG.Strumenti.Formattazione.FormatU)) & " "
            End If

            ' Favourites move to "Preferite" only while the button is checked. Otherwise they stay
            ' in their type group.
            If PrecolcoleteIN(i).Preferito = True And btnPreferito.Checked = True Then
                lvi.Group = ListView1.Groups.Item("Preferite")
            Else
                lvi.Group = lvGrouppy
            End If
            lvi.Name = My.Resources.precalcolate & PrecolcoleteIN(i).Id
            ' The Tag packs pipe-separated fields: id, type as an integer, U or January U,
            ' thickness, area, and notes. Notes come last, so a pipe inside them only adds
            ' trailing fields.
            lvi.Tag = PrecolcoleteIN(i).Id.ToString & "|" & CInt(PrecolcoleteIN(i).Tipo).ToString & "|" & IIf(PrecolcoleteIN(i).Uunica, PrecolcoleteIN(i).U.ToString, PrecolcoleteIN(i).U_mensile(0).ToString) & "|" & PrecolcoleteIN(i).Spessore.ToString & "|" & PrecolcoleteIN(i).AreaImposta.ToString & "|" & PrecolcoleteIN.Item(i).Note
            lvi.ToolTipText = PrecolcoleteIN.Item(i).Nome & My.Resources._Doppio_clic_per_modificare0
            lvi.SubItems.Add(Format(IIf(PrecolcoleteIN(i).Uunica, PrecolcoleteIN(i).U, PrecolcoleteIN(i).U_mensile(0)), TERMOLOG.Strumenti.Formattazione.FormatU))
            lvi.SubItems.Add(Format(PrecolcoleteIN(i).Spessore, TERMOLOG.Strumenti.Formattazione.FormatSpessori))
            lvi = Nothing
        Next
        ListView1.EndUpdate()

        If ListView1.Items.Count > 0 And ListView1.View = View.Details And ListView1.FocusedItem IsNot Nothing Then ListView1.FocusedItem.EnsureVisible()
        ListView1.Visible = True

    End Sub
    ''' <summary>
    ''' Lists every fuel matching the search text, grouped by category, with a category icon and a
    ''' column of the system kinds that use it.
    ''' </summary>
    Private Sub MostraElementiArchivio_Combustibili()
        On Error Resume Next
        ListView1.BeginUpdate()
        ListView1.Columns(1).Text = My.Resources.Categoria
        ListView1.Columns(2).Text = My.Resources.Usato_da

        ListView1.Columns(3).Width = 0
        ListView1.Columns(4).Width = 0
        ListView1.Columns(5).Width = 0
        ListView1.Columns(6).Width = 0

        ImageList1.Images.Clear()
        ' Image positions matter: the category Select further down refers to these entries by
        ' index. For example, 5 is natural gas and 13 is coal, following the order of the Add
        ' calls.
        ImageList1.ImageSize = New Size(66, 66)
        ImageList1.Images.Add(Archivi.My.Resources.Resources.teleriscaldamento)
        ImageList1.Images.Add(My.Resources.biomasse)
        ImageList1.Images.Add(My.Resources.butano)
        ImageList1.Images.Add(My.Resources.energia_elettica)
        ImageList1.Images.Add(My.Resources.etano)
        ImageList1.Images.Add(Archivi.My.Resources.Resources.gas_naturale)
        ImageList1.Images.Add(Archivi.My.Resources.Resources.gasolio)
        ImageList1.Images.Add(Archivi.My.Resources.Resources.gpl)
        ImageList1.Images.Add(My.Resources.propano)
        ImageList1.Images.Add(Archivi.My.Resources.Resources.olio_combustibile)
        ImageList1.Images.Add(Archivi.My.Resources.Resources.teleraffrescamento)
        ImageList1.Images.Add(My.Resources.rifiutisolidiurbani)
        ImageList1.Images.Add(My.Resources.biomasseliquidegassose)
        ImageList1.Images.Add(Archivi.My.Resources.Resources.carbone)

        'creo i gruppi di elementi
        ListView1.Groups.Clear()
        ' Tries category values 0 to 30 and stops at the first empty name. Group positions
        ' therefore equal category values, which the item loop relies on when it looks up a group
        ' by Categoria.
        For i As Integer = 0 To 30
            Dim grpS As String = clCombustibile.E_CATEGORIA_DaEnum_AString(i)
            If grpS = "" Then Exit For
            Dim lvGroup As New ListViewGroup(grpS, grpS)
            ListView1.Groups.Add(lvGroup)
        Next

        'leggo gli elementi


        ListView1.Items.Clear()
        Dim collComb As New clCollezioneCombustibili
        collComb.CaricaCombustibiliDaDB(Archivi.clCollezioneCombustibili.E_QUALI_COMBUSTIBILI.TUTTI, txtCercaGenerale.Text)
        Dim lvi As ListViewItem
        Dim Scorri As Integer
        For Scorri = 0 To collComb.Count - 1
            ' Records with this exact name are left out of the list.
            If collComb(Scorri).NomeCombustibile = "&&&$$$" Then Continue For

            lvi = New ListViewItem

            lvi.Text = TERMOLOG.Strumenti.ControlliStringhe.controlloStringaDaVisualizzare(Trim(collComb(Scorri).NomeCombustibile))

            ' Unlike the precalculated view, the Tag holds only the Id.
            lvi.Tag = collComb(Scorri).Id

            If collComb(Scorri).Modificabile = False Then
                lvi.ToolTipText = My.Resources.Combustibile_protetto_da_modif
            Else
                lvi.ToolTipText = My.Resources.Doppio_clic_per_modificare_opp
            End If


            lvi.SubItems.Add(clCombustibile.E_CATEGORIA_DaEnum_AString(collComb(Scorri).Categoria))
            ' Looks up the group by its integer position, not by name. A category without a group
            ' raises an error that is skipped, leaving the item ungrouped.
            lvi.Group = ListView1.Groups.Item(collComb(Scorri).Categoria)
            ' Each enabled flag appends its label followed by a comma, and the final comma is
            ' trimmed afterwards. For example, Biomassa plus Cogenerazione gives
            ' "Biomassa,Cogenerazione". No flags gives "-".
            Dim UsatoDa As String = ""
            If collComb(Scorri).Gas_CombustibileFossile Then UsatoDa &= "Combustibile fossile,"
            If collComb(Scorri).Biomassa Then UsatoDa &= "Biomassa,"
            If collComb(Scorri).PompaCalore_Compressione Then UsatoDa &= "Pompa di calore a compressione,"
            If collComb(Scorri).PompaCalore_Assorbimento Then UsatoDa &= "Pompa di calore ad assorbimento,"
            If collComb(Scorri).Cogenerazione Then UsatoDa &= "Cogenerazione,"
            If collComb(Scorri).Teleriscaldamento Then UsatoDa &= "Teleriscaldamento,"
            If collComb(Scorri).EnergiaElettrica Then UsatoDa &= "Energia elettrica,"
            If UsatoDa <> "" Then UsatoDa = UsatoDa.Substring(0, UsatoDa.Length - 1) Else UsatoDa = "-"
            ' Categories not listed here keep the item's default ImageIndex.
            Select Case collComb(Scorri).Categoria
                Case clCombustibile.E_CATEGORIA.Biomassa_solida : lvi.ImageIndex = 1
                Case clCombustibile.E_CATEGORIA.ENERGIA_ELETTRICA : lvi.ImageIndex = 3
                Case clCombustibile.E_CATEGORIA.Gas_naturale : lvi.ImageIndex = 5
                Case clCombustibile.E_CATEGORIA.Gasolio : lvi.ImageIndex = 6
                Case clCombustibile.E_CATEGORIA.GPL : lvi.ImageIndex = 7
                Case clCombustibile.E_CATEGORIA.Olio_combustibile : lvi.ImageIndex = 9
                Case clCombustibile.E_CATEGORIA.Teleriscaldamento : lvi.ImageIndex = 0
                Case clCombustibile.E_CATEGORIA.Carbone : lvi.ImageIndex = 13
                Case clCombustibile.E_CATEGORIA.Biomassa_liquida_o_gassosa : lvi.ImageIndex = 12
                Case clCombustibile.E_CATEGORIA.Rifiuti_solidi_urbani : lvi.ImageIndex = 11
                Case clCombustibile.E_CATEGORIA.Teleraffrescamento : lvi.ImageIndex = 10
            End Select
            lvi.Name = My.Resources.combustibile0 & collComb(Scorri).Id.ToString
            lvi.SubItems.Add(UsatoDa)

            ListView1.Items.Add(lvi)
        Next
        lvi = Nothing

        ListView1.Refresh()

        ' Splits the usable width into thirds after filling. For example, (800-17)/3 = 261 for
        ' column 0, and 258 for columns 1 and 2.
        ListView1.Columns(0).Width = CInt((ListView1.Width - SystemInformation.VerticalScrollBarWidth) / 3)
        ListView1.Columns(1).Width = ListView1.Columns(0).Width - 3
        ListView1.Columns(2).Width = ListView1.Columns(0).Width - 3
        ListView1.Columns(1).TextAlign = HorizontalAlignment.Left
        ListView1.Columns(2).TextAlign = HorizontalAlignment.Left

        ListView1.EndUpdate()

    End Sub

End Class

' Partial form logic that opens a structure for editing: on load it shows the structure whose
' IDStruttura is set, or starts a new one. In fast mode it then reduces the window to the geometry
' tab. The private properties hold working state shared with the rest of the form.
' CategoriaMiTESelezionata turns the cmbMite selection into a MiTE category value.
Partial Class frm_Progetta
    Inherits RensaTra.LogicalForm

    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label38 As System.Windows.Forms.Label
    Public WithEvents Label31 As System.Windows.Forms.Label
    Public WithEvents Label32 As System.Windows.Forms.Label
    Public WithEvents txtMite As System.Windows.Forms.Label
    Public WithEvents lblMite As System.Windows.Forms.Label

    Private Property p_Irraggia As Double
    Public Property DevoDuplicare As Boolean
    Public Property DevoMigliorare As Boolean
    Private WithEvents dataListener As RensaTra.Controlli.DataChangeListener
    Private Property p_nonfarloora As Boolean
    Public Property SoloVetro As Boolean
    Private Property p_r As Single
    Private Property p_ro As Single
    Private Property CategoriaMaterialeTemp As String
    Private Property p_SorgenteTree As Boolean
    Private Property p_Copia As Boolean
    Private Property p_oldIdCopia As Long

    Private ReadOnly Property CategoriaMiTESelezionata As Termolog.Archivi.BonusFiscali.MiTE.E_CATEGORIA_MITE
        Get
            ' With no selection, -1 is cast to the enum and returned instead of reading
            ' SelectedItem.
            If cmbMite.SelectedIndex < 0 Then
                Return CType(-1, Termolog.Archivi.BonusFiscali.MiTE.E_CATEGORIA_MITE)
            Else
                ' The selected item must be a clElementoCombo; its Id becomes the enum value, so
                ' an item with Id 3 gives category 3. Any other item type makes CType throw.
                Return CType(CInt(CType(cmbMite.SelectedItem, Termolog.Strumenti.clElementoCombo).Id), Termolog.Archivi.BonusFiscali.MiTE.E_CATEGORIA_MITE)
            End If
        End Get
    End Property


    Private Sub frm_Progetta_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Any statement that raises an error is skipped, and execution continues with the next
        ' one.
        On Error Resume Next
        ' Only a positive IDStruttura loads an existing structure; zero or negative starts a new
        ' one.
        If IDStruttura > 0 Then
            Struttura_Mostra()
        Else
            Struttura_Nuova()
        End If
        ' Fast mode hides the ribbons and leaves the geometry tab selected. It removes the other
        ' tabs only if they are still present.
        If ModalitàVeloce Then
            RibbonBarFile.Visible = False
            RibbonBarVerifiche.Visible = False
            ItemContainer1.Visible = False
            PanelRibbons.Height = 30
            TabControlAdvMain.SelectedTab = TabPageAdvGeometria
            If TabControlAdvMain.TabPages.Contains(TabPageAdvDatiGenerali) Then
                TabControlAdvMain.TabPages.Remove(TabPageAdvDatiGenerali)
            End If
            If TabControlAdvMain.TabPages.Contains(TabPageAdvSfasa) Then
                TabControlAdvMain.TabPages.Remove(TabPageAdvSfasa)
            End If
            If TabControlAdvMain.TabPages.Contains(TabPageAdvRC) Then
                TabControlAdvMain.TabPages.Remove(TabPageAdvRC)
            End If
            If TabControlAdvMain.TabPages.Contains(TabPageAdvCAM) Then
                TabControlAdvMain.TabPages.Remove(TabPageAdvCAM)
            End If
            If TabControlAdvMain.TabPages.Contains(TabPageAdvAcustica) Then
                TabControlAdvMain.TabPages.Remove(TabPageAdvAcustica)
            End If
            If TabControlAdvMain.TabPages.Contains(TabPageAdvDisegno) Then
                TabControlAdvMain.TabPages.Remove(TabPageAdvDisegno)
            End If
            If TabControlAdvMain.TabPages.Contains(TabPageAdvDocumenti) Then
                TabControlAdvMain.TabPages.Remove(TabPageAdvDocumenti)
            End If
            ' The general-data panel is moved onto the geometry tab, so its fields stay on the
            ' only page kept in view.
            PanelNome.Controls.Remove(ExpandablePanelDatiGenerali)
            TabPageAdvGeometria.Controls.Add(ExpandablePanelDatiGenerali)
            lblColore.Visible = False
            cmbColore.Visible = False
            PanelTipo.Visible = False
            Panelnote.Visible = False
            tblBottoni.Visible = True
            ' In fast mode, materials are loaded here after the layout changes.
            Materiali_Carica()
        End If
    End Sub
End Class

' Manages the "before" (cmbPrima) and "after" (cmbDopo) structure choices of an intervention
' comparison: it copies or edits the chosen structure, shows previews of both, and maps database
' rows to combo entries. For opaque kinds, a positive id is a regular structure record, a negative
' id is a precalculated structure, and 0 means nothing is selected. Duplica and ModificaStruttura
' write to ClGlobal.File_DB, then call Mostra_StruttureNeiCombo to rebuild the combos and reselect
' entries by their displayed text. The preview controls are taken lazily from task results and
' docked into pnlAnteprimaPrima and pnlAnteprimaDopo. Most methods run under On Error Resume Next,
' so a failing step is skipped and the rest still runs.
Imports System.Data.SqlServerCe
Imports System.ComponentModel
Imports TERMOLOG.Archivi.ClGlobal
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi
Partial Public Class ctrConfronta_Intervento
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Declared WithEvents so ctrPreviewIntervento_Migliora receives its Migliora event. It stays
    ''' Nothing until AnteprimaStruttura first shows an "after" structure.
    ''' </summary>
    Private WithEvents ctrPreviewIntervento As ctrPreviewStruttura
    ''' <summary>
    ''' Kind of structure returned by SimulaCmbTipo, numbered 0 to 8. Duplica, ModificaStruttura and
    ''' AnteprimaStruttura choose their branch from it.
    ''' </summary>
    Private Enum E_CMBTIPO As Integer
        Parete = 0
        Copertura = 1
        Porta = 2
        Pavimento = 3
        Struttura_verso_terreno = 4
        Serramento = 5
        Ponte_termico = 6
        Cassonetto = 7
        Soffitto = 8
    End Enum
    ''' <summary>
    ''' Same kinds without Serramento, so each member after Struttura_verso_terreno is one lower
    ''' than in E_CMBTIPO (Ponte_termico is 6 there and 5 here).
    ''' </summary>
    Private Enum E_CMBTIPO_REN1 As Integer
        Parete = 0
        Copertura = 1
        Porta = 2
        Pavimento = 3
        Struttura_verso_terreno = 4
        Ponte_termico = 5
        Cassonetto = 6
        Soffitto = 7
    End Enum
    ''' <summary>
    ''' Two-member numbering in which Serramento is 0 and Ponte_termico is 1.
    ''' </summary>
    Private Enum E_CMBTIPO_REN2 As Integer
        Serramento = 0
        Ponte_termico = 1
    End Enum
    ''' <summary>
    ''' Copies the structure selected in cmbPrima into a new record and selects the copy in cmbDopo.
    ''' Struttura_verso_terreno has no branch, so s stays empty and nothing is copied.
    ''' </summary>
    Private Sub Duplica()
        On Error Resume Next
        ' IDPrima is a Long narrowed to Integer here. It is 0 when cmbPrima has no selection, and
        ' then none of the branches below write anything.
        Dim id As Integer = IDPrima
        Dim file_DB As String = ClGlobal.File_DB
        Dim s As String = String.Empty
        Select Case SimulaCmbTipo()
            ' In each branch the loaded record is turned into a copy: Id is reset to 0, the name
            ' is made unique against that kind's table, and path and year are set before writing.
            ' The Id > 0 check skips the copy when the source could not be loaded.
            Case E_CMBTIPO.Parete, E_CMBTIPO.Copertura, E_CMBTIPO.Porta, E_CMBTIPO.Pavimento, E_CMBTIPO.Cassonetto, E_CMBTIPO.Soffitto
                If id > 0 Then
                    Dim s1 As New Opaca
                    s1.RetrieveFromId(file_DB, id, True)
                    If s1.Id > 0 Then
                        s1.Id = 0
                        ' GetNomeUnivoco receives the table name ("Struttura", "Precalcolate",
                        ' "Finestre", "Pavimenti", "PontiTermici"), so the name is checked against
                        ' the table that matches the kind being copied.
                        s1.Nome = clCollezioneOpache.GetNomeUnivoco(file_DB, "Struttura", s1.Nome)
                        s1.Percorso = TERMOLOG.Strumenti.Programma.Get_PercorsoStruttureConfronta()
                        s1.Normalizza(TERMOLOG.Strumenti.Abilitazione.CodiceClienteStrong)
                        s1.Anno_Struttura = prog.annoDataDIA
                        s1.writeOnDB(file_DB, True, False, False)
                        s = s1.Nome
                    End If
                ElseIf id < 0 Then
                    Dim s1 As New Archivi.Elementi.Precalcolata
                    s1.RetrieveFromId(file_DB, id)
                    If s1.Id > 0 Then
                        s1.Id = 0
                        s1.Nome = clCollezioneOpache.GetNomeUnivoco(file_DB,
                                                                    "Precalcolate",
                                                                    s1.Nome)
                        s1.Percorso = TERMOLOG.Strumenti.Programma.Get_PercorsoStruttureConfronta()
                        s1.Normalizza(TERMOLOG.Strumenti.Abilitazione.CodiceClienteStrong)
                        s1.Anno_Struttura = prog.annoDataDIA
                        s1.writeOnDB(file_DB, False, False)
                        s = s1.Nome
                    End If
                End If
            Case E_CMBTIPO.Serramento
                Dim s1 As New Finestra
                s1.RetrieveFromId(file_DB, id)
                If s1.Id > 0 Then
                    s1.Id = 0
                    s1.Nome = clCollezioneOpache.GetNomeUnivoco(file_DB, "Finestre", s1.Nome)
                    s1.Percorso = TERMOLOG.Strumenti.Programma.Get_PercorsoStruttureConfronta()
                    s1.Anno_Struttura = prog.annoDataDIA
                    s1.writeOnDB(file_DB, False, False, False)
                    s = s1.Nome
                End If
            ' Pavimento is already caught by the first Case, so this branch is reached only if
            ' SimulaCmbTipo returns a value that the first Case does not match.
            Case E_CMBTIPO.Pavimento
                Dim s1 As New Pavimento
                s1.RetrieveFromId(id)
                If s1.Id > 0 Then
                    s1.Id = 0
                    s1.Nome = clCollezioneOpache.GetNomeUnivoco(file_DB, "Pavimenti", s1.Nome)
                    s1.Anno_Struttura = prog.annoDataDIA
                    s1.WriteOnDB(file_DB, False)
                    s = s1.Nome
                End If
            ' The thermal-bridge copy sets no Anno_Struttura and calls no Normalizza, unlike the
            ' opaque and precalculated branches.
            Case E_CMBTIPO.Ponte_termico
                Dim s1 As New Archivi.Elementi.PonteTermico
                s1.RetrieveFromId(file_DB, id, False)
                If s1.Id > 0 Then
                    s1.Id = 0
                    s1.Nome = clCollezioneOpache.GetNomeUnivoco(file_DB,
                                                                "PontiTermici",
                                                                s1.Nome)
                    s1.Percorso = TERMOLOG.Strumenti.Programma.Get_PercorsoStruttureConfronta()
                    s1.writeOnDB(file_DB, False, 0, False)
                    s = s1.Nome
                End If
        End Select
        ' The text of the current "before" entry is saved first, because Mostra_StruttureNeiCombo
        ' rebuilds the node lists and the old index may then point to a different entry.
        Dim SelezioneAttuale As String = cmbPrima.Nodes.Item(cmbPrima.SelectedIndex).Text
        Call Mostra_StruttureNeiCombo()
        ' Restores the "before" selection by matching node text. The first node with equal text
        ' wins.
        For nElem As Integer = 0 To cmbPrima.Nodes.Count - 1
            If cmbPrima.Nodes.Item(nElem).Text = SelezioneAttuale Then
                cmbPrima.SelectedIndex = nElem
                Exit For
            End If
        Next
        ' Selects the new copy in cmbDopo by its unique name s.
        For nElem As Integer = 0 To cmbDopo.Nodes.Count - 1
            If cmbDopo.Nodes.Item(nElem).Text = s Then
                cmbDopo.SelectedIndex = nElem
                Exit For
            End If
        Next
    End Sub
    ''' <summary>
    ''' Opens the editor form that matches the kind for structure id and returns the id of what the
    ''' form saved. It returns 0 if nothing was saved or deleted, or if an error was skipped. When
    ''' duplica is True, the form gets DevoMigliorare set.
    ''' </summary>
    Private Function ModificaStruttura(ByVal id As Integer, ByVal duplica As Boolean) As Integer
        On Error Resume Next
        Dim file_DB As String = ClGlobal.File_DB
        ' Windows go to frm_FinestraNew and thermal bridges to frm_Ponte2. Every other kind goes
        ' to frm_Progetta for non-negative ids and to frm_Precalcolate for negative ids.
        If SimulaCmbTipo() = E_CMBTIPO.Serramento Then
            Using frm1 As New frm_FinestraNew(False, id, edificio, prog, Me.ParentForm, False, folderTemp, Nothing)
                frm1.ModalitàVeloce = True
                frm1.DevoMigliorare = duplica
                frm1.ShowDialog()
                If frm1.HoRegistrato_Cancellato_Qualcosa Then
                    ' The combos are rebuilt and the entry with the saved name is selected before
                    ' the new id is returned.
                    Call Mostra_StruttureNeiCombo(frm1.txtNome.Text)
                    Return frm1.IDStruttura
                End If
            End Using
        ElseIf SimulaCmbTipo = E_CMBTIPO.Ponte_termico Then
            Using frm1 As New frm_Ponte2(prog, id, False, False, folderTemp, False)
                frm1.ShowDialog(Me.ParentForm)
                If frm1.HoRegistrato_Cancellato_Qualcosa Then
                    Call Mostra_StruttureNeiCombo(frm1.NomePonte)
                    Return frm1.IDPonte
                End If
            End Using
        Else
            ' Only Parete, Pavimento, Copertura and Soffitto set tipoStru. Porta, Cassonetto and
            ' Struttura_verso_terreno reach frm_Progetta with an empty string.
            If id >= 0 Then
                Dim tipoStru As String = String.Empty
                Select Case SimulaCmbTipo()
                    Case E_CMBTIPO.Parete
                        tipoStru = "Parete"
                    Case E_CMBTIPO.Pavimento
                        tipoStru = "Pavimento"
                    Case E_CMBTIPO.Copertura
                        tipoStru = "Copertura"
                    Case E_CMBTIPO.Soffitto
                        tipoStru = "Soffitto"
                    Case E_CMBTIPO.Porta
                End Select
                Using frm1 As New frm_Progetta(folderTemp, id, tipoStru, file_DB, prog, Me.ParentForm, False, Nothing)
                    frm1.ModalitàVeloce = True
                    frm1.DevoMigliorare = duplica

                    frm1.ShowDialog()
                    If frm1.HoRegistrato_Cancellato_Qualcosa Then
                        Call Mostra_StruttureNeiCombo(frm1.txtNome.Text)
                        Return frm1.IDStruttura
                    End If
                End Using

            Else
                ' The sign only marks the row as precalculated, so the form gets the positive id
                ' (for example -12 opens precalculated record 12).
                Using frm1 As New frm_Precalcolate(Math.Abs(id),
                                                   False,
                                                   Me.ParentForm,
                                                   False,
                                                   Nothing, TERMOLOG.frmTermolog.E_QUALE_STRUTTURA.E_PARETE)
                    frm1.DevoMigliorare = duplica

                    frm1.ShowDialog()
                    If frm1.HoRegistrato_Cancellato_Qualcosa Then
                        Call Mostra_StruttureNeiCombo(frm1.txtNome.Text)
                        Return frm1.IDStruttura
                    End If
                End Using
            End If
        End If
        Return 0
    End Function
    ''' <summary>
    ''' Lays out the kind selector for the panel's dock state. Docked to the top, the combo sits at
    ''' the top-left corner and the title is hidden. Otherwise the combo is centred and the title is
    ''' shown 25 pixels above the centre.
    ''' </summary>
    Private Sub PanelTipoStru_DockChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles PanelTipoStru.DockChanged
        If PanelTipoStru.Dock = DockStyle.Top Then
            cmbTipo.Anchor = AnchorStyles.Left
            cmbTipo.Location = New Point(7, 5)
            lbltitolo.Visible = False
        Else
            cmbTipo.Anchor = AnchorStyles.None
            ' The / operator yields Doubles, which are converted to Integers for Point. For
            ' example, a 400-wide panel and a 200-wide combo give x = 100.
            cmbTipo.Location = New Point((PanelTipoStru.Width - cmbTipo.Width) / 2, (PanelTipoStru.Height - cmbTipo.Height) / 2)
            lbltitolo.Location = New Point((PanelTipoStru.Width - lbltitolo.Width) / 2, (PanelTipoStru.Height - lbltitolo.Height) / 2 - 25)
            lbltitolo.Visible = True
        End If

    End Sub
    ''' <summary>
    ''' Each expandable section scrolls itself into view when it expands or collapses, so the
    ''' changed section stays visible in the scrolling control.
    ''' </summary>
    Private Sub ExpandablePanel1_ExpandedChanged(ByVal sender As Object,
                                                 ByVal e As DevComponents.DotNetBar.ExpandedChangeEventArgs) Handles ExpandablePanelIntervento.ExpandedChanged
        Call ScrollControlIntoView(ExpandablePanelIntervento)
    End Sub

    Private Sub ExpandablePanel2_ExpandedChanged(ByVal sender As Object,
                                                 ByVal e As DevComponents.DotNetBar.ExpandedChangeEventArgs) Handles ExpandablePanelEstensione.ExpandedChanged
        Call ScrollControlIntoView(ExpandablePanelEstensione)
    End Sub

    Private Sub ExpandablePanel3_ExpandedChanged(ByVal sender As Object,
                                                ByVal e As DevComponents.DotNetBar.ExpandedChangeEventArgs) Handles ExpandablePanelDescrizione.ExpandedChanged
        Call ScrollControlIntoView(ExpandablePanelDescrizione)
    End Sub

    Private Sub ExpandablePanel4_ExpandedChanged(ByVal sender As Object,
                                         ByVal e As DevComponents.DotNetBar.ExpandedChangeEventArgs) Handles ExpandablePanelCosti.ExpandedChanged
        Call ScrollControlIntoView(ExpandablePanelCosti)
    End Sub

    Private Sub ExpandablePanel5_ExpandedChanged(ByVal sender As Object,
                                         ByVal e As DevComponents.DotNetBar.ExpandedChangeEventArgs) Handles ExpandablePanelOpzioni.ExpandedChanged
        Call ScrollControlIntoView(ExpandablePanelOpzioni)
    End Sub


    ''' <summary>
    ''' Creates a hidden preview control. PosizionaControlloPreview makes it visible when it is
    ''' placed.
    ''' </summary>
    Private Function InitControlloPreview() As ctrPreviewStruttura
        Dim ctr As New ctrPreviewStruttura
        ctr.Visible = False
        Return ctr
    End Function
    Private Delegate Sub PosizionaControlloPreviewDelegate(ByRef ctr As ctrPreviewStruttura, ByVal dove As Panel)
    ''' <summary>
    ''' Adds the preview to the target panel, fills the panel with it and shows it. A Nothing
    ''' control is ignored.
    ''' </summary>
    Private Sub PosizionaControlloPreview(ByRef ctr As ctrPreviewStruttura, ByVal dove As Panel)
        On Error Resume Next
        If ctr Is Nothing Then Exit Sub
        dove.Controls.Add(ctr)
        ctr.Dock = DockStyle.Fill
        ctr.Visible = True
    End Sub

    ''' <summary>
    ''' Shows structure id in the "before" preview when sdf is True, otherwise in the "after"
    ''' preview. The first call for each side takes the control from its task result and places it
    ''' in its panel. Later calls reuse it.
    ''' </summary>
    Private Sub AnteprimaStruttura(ByVal id As Integer, ByVal sdf As Boolean)
        On Error Resume Next
        If sdf Then
            If ctrPreviewSDF Is Nothing Then
                ctrPreviewSDF = TaskPreviewSDF.Result
                Call PosizionaControlloPreview(ctrPreviewSDF, pnlAnteprimaPrima)
            End If
            Call AnteprimaStruttura(ctrPreviewSDF, id)
        Else
            If ctrPreviewIntervento Is Nothing Then
                ctrPreviewIntervento = TaskPreviewIntervento.Result
                Call PosizionaControlloPreview(ctrPreviewIntervento, pnlAnteprimaDopo)
            End If
            Call AnteprimaStruttura(ctrPreviewIntervento, id)
            ' The "after" preview never shows its Migliora button. This is set again after every
            ' load.
            ctrPreviewIntervento.MostraPulsanteMigliora = False
        End If
    End Sub
    ''' <summary>
    ''' Loads the structure for id into the preview dove. The old Struttura is cleared first so that
    ''' a failed load leaves no stale structure. An id of 0 just hides the preview.
    ''' </summary>
    Private Sub AnteprimaStruttura(ByVal dove As ctrPreviewStruttura, ByVal id As Integer)
        On Error Resume Next
        dove.Struttura = Nothing
        If id = 0 Then
            dove.Visible = False
            Exit Sub
        End If
        dove.Visible = True
        dove.ponteTermico = False
        If id > 0 Then
            Select Case SimulaCmbTipo()
                Case E_CMBTIPO.Serramento
                    Dim f As New Archivi.Elementi.Finestra(File_DB, prog, folderTemp)
                    f.RetrieveFromId(File_DB, id)
                    dove.Struttura = f
                Case E_CMBTIPO.Ponte_termico
                    ' Thermal bridges only set the ponteTermico flag. No Struttura is assigned for
                    ' them, so New_Load runs with Struttura still Nothing.
                    dove.ponteTermico = True
                Case Else
                    Dim s As New Archivi.Elementi.Opaca(prog, folderTemp)
                    s.RetrieveFromId(File_DB, id, False)
                    dove.Struttura = s
            End Select
        Else
            ' A negative id is read as a precalculated structure with its absolute value, so -7
            ' loads record 7.
            Dim s As New Archivi.Elementi.Precalcolata
            s.RetrieveFromId(File_DB, Math.Abs(id))
            dove.Struttura = s
        End If
        dove.New_Load(File_DB)
    End Sub

    ''' <summary>
    ''' Pressing Migliora in the "after" preview runs the same handler as cmbDopo's custom button 2.
    ''' </summary>
    Private Sub ctrPreviewIntervento_Migliora(ByVal sender As Object, ByVal e As System.EventArgs) Handles ctrPreviewIntervento.Migliora
        Call cmbDopo_ButtonCustomClick2(cmbDopo, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' One handler serves all eight kind buttons. Select Case True picks the branch whose sender
    ''' test matches, and sets cmbTipo's text to "Intervento su " plus the localized name of the
    ''' kind.
    ''' </summary>
    Private Sub BtnParete_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles BtnParete.Click, BtnCopertura.Click, BtnPorta.Click, BtnPavimento.Click,
                BtnSoffitto.Click, BtnSerramento.Click, BtnPonte.Click, BtnCassonetto.Click
        Select Case True
            Case sender Is BtnParete
                cmbTipo.Text = "Intervento su " & My.Resources.Parete
            Case sender Is BtnCopertura
                cmbTipo.Text = "Intervento su " & My.Resources.Copertura
            Case sender Is BtnPorta
                cmbTipo.Text = "Intervento su " & My.Resources.Porta
            Case sender Is BtnPavimento
                cmbTipo.Text = "Intervento su " & My.Resources.Pavimento
            Case sender Is BtnSoffitto
                cmbTipo.Text = "Intervento su " & My.Resources.Soffitto
            Case sender Is BtnSerramento
                cmbTipo.Text = "Intervento su " & My.Resources.Serramento
            Case sender Is BtnPonte
                cmbTipo.Text = "Intervento su " & My.Resources.PonteTermico
            Case sender Is BtnCassonetto
                cmbTipo.Text = "Intervento su " & My.Resources.Cassonetto
        End Select
    End Sub

    ''' <summary>
    ''' Both combos index the same ListaStruttureCombo. The list order must match each combo's node
    ''' order, or the wrong row is returned. With no selection the result is Nothing.
    ''' </summary>
    Private ReadOnly Property StrutturaPrima() As StrutturaIntervento
        Get
            If cmbPrima.SelectedIndex < 0 Then Return Nothing
            Return ListaStruttureCombo(cmbPrima.SelectedIndex)
        End Get
    End Property
    Private ReadOnly Property StrutturaDopo() As StrutturaIntervento
        Get
            If cmbDopo.SelectedIndex < 0 Then Return Nothing
            Return ListaStruttureCombo(cmbDopo.SelectedIndex)
        End Get
    End Property

    ''' <summary>
    ''' Returns 0 when nothing is selected. This is the same value AnteprimaStruttura treats as "no
    ''' structure".
    ''' </summary>
    Public ReadOnly Property IDPrima() As Long
        Get
            If cmbPrima.SelectedIndex < 0 Then Return 0
            Return ListaStruttureCombo(cmbPrima.SelectedIndex).ID
        End Get
    End Property
    Public ReadOnly Property IDDopo() As Long
        Get
            If cmbDopo.SelectedIndex < 0 Then Return 0
            Return ListaStruttureCombo(cmbDopo.SelectedIndex).ID
        End Get
    End Property

    ''' <summary>
    ''' Asks both task-created previews and both placed previews to run RecuperaMemoria. Errors,
    ''' such as a task that failed, are skipped.
    ''' </summary>
    Public Sub RecuperaMemoria()
        On Error Resume Next
        If TaskPreviewSDF IsNot Nothing Then
            If TaskPreviewSDF IsNot Nothing Then
                TaskPreviewSDF.Result.RecuperaMemoria()
            End If
        End If
        If TaskPreviewIntervento IsNot Nothing Then
            If TaskPreviewIntervento IsNot Nothing Then
                TaskPreviewIntervento.Result.RecuperaMemoria()
            End If
        End If
        If ctrPreviewIntervento IsNot Nothing Then
            ctrPreviewIntervento.RecuperaMemoria()
        End If
        If ctrPreviewSDF IsNot Nothing Then
            ctrPreviewSDF.RecuperaMemoria()
        End If
    End Sub

    ''' <summary>
    ''' One combo row: the common values of a structure, whichever table it was read from. The
    ''' ReadFrom* methods map each table's own column names onto the same fields, and kinds without
    ''' a value get fixed defaults.
    ''' </summary>
    Private Class StrutturaIntervento
        Public ReadOnly Property ID() As Long
        Public ReadOnly Property Desc() As String

        Public ReadOnly Property U() As Single
        Public ReadOnly Property C() As Single
        Public ReadOnly Property Colore() As Integer

        Public ReadOnly Property Spessore() As Single
        Public ReadOnly Property L() As Single
        Public ReadOnly Property H() As Single
        Public ReadOnly Property Area() As Single

        Public ReadOnly Property DisperdeVerso() As String

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Reads an opaque structure row, with U taken from column "k". If Sfasamento_C1 is NaN, _C
        ''' keeps its earlier value, which is 0 on a new instance.
        ''' </summary>
        Public Sub ReadFromStruttura(ByVal rs As SqlCeDataReader)
            _ID = rs.Item("idStruttura")
            _Desc = rs.Item("Descrizione")
            _Spessore = rs.Item("spessore")
            _L = rs.Item("L")
            _H = rs.Item("H")
            _U = rs.Item("k")
            _Colore = rs.Item("Sfasamento_colore")
            If Not Double.IsNaN(rs.Item("Sfasamento_C1")) Then
                _C = rs.Item("Sfasamento_C1")
            End If
            ' A capacity of 0 (including the NaN case on a new instance) becomes 1, so C is never
            ' 0 after a read.
            If C = 0 Then _C = 1

            _Area = rs.Item("AreaImposta")

            _DisperdeVerso = rs.Item("dovedisperdo")
        End Sub
        ''' <summary>
        ''' Stores the negated ID, so precalculated row 12 gets ID -12. This is the sign that the
        ''' other methods use to tell precalculated structures from regular ones.
        ''' </summary>
        Public Sub ReadFromPrecalcolata(ByVal rs As SqlCeDataReader)
            _ID = -rs.Item("ID")
            _Desc = rs.Item("Descrizione")
            _Spessore = rs.Item("spessore")
            _L = rs.Item("L")
            _H = rs.Item("H")
            _U = rs.Item("valore")
            _Colore = rs.Item("colore")
            If Not Double.IsNaN(rs.Item("Capacita")) Then
                _C = rs.Item("Capacita")
            End If
            If C = 0 Then _C = 1
            _Area = rs.Item("AreaImposta")

            _DisperdeVerso = rs.Item("dovedisperdo")
        End Sub
        ''' <summary>
        ''' Floors have no L or H. U comes from Htot and the area from column A.
        ''' </summary>
        Public Sub ReadFromPavimento(ByVal rs As SqlCeDataReader)
            _ID = rs.Item("idPavimento")
            _Desc = rs.Item("Descrizione")
            _Spessore = rs.Item("spessore")
            _L = 0
            _H = 0
            _U = rs.Item("Htot")
            _Colore = 0
            _C = 1
            _Area = rs.Item("A")
            _DisperdeVerso = rs.Item("dovedisperdo")
        End Sub
        ''' <summary>
        ''' Windows have no thickness. The area is computed from the first width and height, so 1.2
        ''' by 1.5 gives 1.8.
        ''' </summary>
        Public Sub ReadFromFinestra(ByVal rs As SqlCeDataReader)
            _ID = rs.Item("idFinestra")
            _Desc = rs.Item("Descriziones")
            _Spessore = 0
            _L = rs.Item("larghezza1")
            _H = rs.Item("altezza1")
            _U = rs.Item("TTot")
            _Colore = 0
            _C = 1
            _Area = L * H

            _DisperdeVerso = rs.Item("dovedisperdo")
        End Sub
        ''' <summary>
        ''' Thermal bridges have no size or area. U holds the value of column psie.
        ''' </summary>
        Public Sub ReadFromPonteTermico(ByVal rs As SqlCeDataReader)
            _ID = rs.Item("id")
            _Desc = rs.Item("Descrizione")
            _Spessore = 0
            _L = 0
            _H = 0
            _U = rs.Item("psie")
            _Colore = 0
            _C = 1
            _Area = 0

            _DisperdeVerso = rs.Item("dovedisperdo")
        End Sub
    End Class

End Class

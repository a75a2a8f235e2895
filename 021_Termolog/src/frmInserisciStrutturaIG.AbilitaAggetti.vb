' Drives the structure form's controls and its solar-gain grid and overhang archive tree. Most
' visibility rules read the structure type in Struttura, the project flags on ClGlobal.prog, and
' the text of cmbDisperdeVerso, which GetVerso turns into an E_VERSO value that several routines
' share. The overhang archive is shown in trvAlbero as four fixed root groups, each child node
' holding its archive Id in Name, and the create, edit, delete and add-to-grid routines all depend
' on that layout. Rows added to GridApporti follow the 14-column layout set by
' InizializzaGrigliaApporti and are then formatted by Apporti_SistemaRiga.
Imports System.Data.SqlServerCe
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.ElementiGrafici
Imports TERMOLOG.Archivi.Edificio.clAggetto
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.clProprietaProgetto

Partial Public Class frmInserisciStrutturaIG
    Inherits RensaTra.LogicalForm

    ''' <summary>
    ''' Shows the summer roof panel only when chkComplicato is checked, the project has the summer
    ''' calculation flag, and the structure is a PILASTRO, Cupolino or STRUTTURA_OPACA_SPECIFICA;
    ''' And is not short-circuit, so with Struttura Nothing the whole statement fails and Resume
    ''' Next leaves the panel as it was.
    ''' </summary>
    Private Sub AbilitoTetoEstivo()
        On Error Resume Next
        Me.PanelTetto_Estivo.Visible = Me.chkComplicato.Checked And TERMOLOG.Archivi.ClGlobal.prog.HO_CalcoloProgetto_Estivo And (Me.Struttura.Tipo = Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.PILASTRO Or Me.Struttura.Tipo = Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Cupolino Or Me.Struttura.Tipo = Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.STRUTTURA_OPACA_SPECIFICA)
    End Sub

    Private Sub AbilitaH1H2Pareti()
        On Error Resume Next
        Dim OK As Boolean
        ' A checked chkAltezza disables and hides the two height boxes, their labels and the angle
        ' controls, so every line below keys off this one flag.
        OK = Not (Me.chkAltezza.Checked)
        Me.txtH1.Enabled = OK
        Me.txtH2.Enabled = OK
        Me.txtH1Netto.Enabled = OK
        Me.txtH2Netto.Enabled = OK
        Me.Label2.Enabled = OK
        Me.Label3.Enabled = OK
        Me.LinkLabelAngolo.Enabled = OK
        Me.cmbAngolo.Enabled = OK
        Me.txtH1.Visible = OK
        Me.txtH2.Visible = OK
        Me.Label2.Visible = OK
        Me.Label3.Visible = OK
        Me.LinkLabelAngolo.Visible = OK
        Me.cmbAngolo.Visible = OK

        ' With the heights hidden, txthFau is shown in their place and seeded from txtH1, so it
        ' starts with the value the user last saw.
        If OK = False Then
            Me.txthFau.Visible = True
            Me.txthFau.Text = Me.txtH1.Text
        Else
            Me.txthFau.Visible = False
        End If

        ' The net boxes were only enabled above; their visibility is decided here and needs all
        ' three conditions together: heights not replaced, the project's IsLombardia flag, and
        ' FiloFisso equal to 2.
        If (Me.chkAltezza.Checked = False AndAlso TERMOLOG.Archivi.ClGlobal.prog.IsLombardia AndAlso TERMOLOG.Archivi.ClGlobal.prog.FiloFisso = 2) Then
            lblLorda.Visible = True
            lblLorda2.Visible = True
            lblNetta.Visible = True
            lblNetta2.Visible = True
            txtValUtenteNetto.Visible = True
            txtH1Netto.Visible = True
            txtH2Netto.Visible = True
        Else
            lblLorda.Visible = False
            lblLorda2.Visible = False
            lblNetta.Visible = False
            lblNetta2.Visible = False
            txtValUtenteNetto.Visible = False
            txtH1Netto.Visible = False
            txtH2Netto.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Refreshes the solar controls, then sets RadioIncludi from the ByRef value, which reflects
    ''' only the direction and the bridge test; for example Verso ESTERNO on a wall checks the radio
    ''' even when chkComplicato is unchecked and the controls end up hidden.
    ''' </summary>
    Private Sub AbilitaSole()
        On Error Resume Next
        Dim valore As Boolean
        AbilitaSoleSoloVisual(valore)
        Me.RadioIncludi.Checked = valore
    End Sub

    ''' <summary>
    ''' Returns whether the sun label, radio and screen combo are shown; valore2 is filled before
    ''' the chkComplicato and okApporti gates are applied, so callers receive the direction test on
    ''' its own.
    ''' </summary>
    Private Function AbilitaSoleSoloVisual(ByRef valore2 As Boolean) As Boolean
        On Error Resume Next
        Dim valore As Boolean
        ' Only directions that face the outside, possibly through an unheated zone or sunspace,
        ' can receive sun; every other E_VERSO leaves valore False.
        valore = (Me.GetVerso = ClGlobal.E_VERSO.DA_ZONA_NON_RISCALDATA_VERSO_ESTERNO)
        valore = valore Or (Me.GetVerso = ClGlobal.E_VERSO.ESTERNO)
        valore = valore Or (Me.GetVerso = ClGlobal.E_VERSO.SERRA_SOLARE)
        valore = valore Or (Me.GetVerso = ClGlobal.E_VERSO.ZONA_NON_RISCALDATA_o_SERRA_SOLARE)
        ' A thermal bridge never takes solar controls, whatever its direction.
        If Me.isPonte Then valore = False
        valore2 = valore

        valore = valore And Me.chkComplicato.Checked
        ' When okApporti is False all four controls are hidden and False is returned; otherwise
        ' visibility and the result both follow valore.
        Dim OK_apporti As Boolean = okApporti()
        Me.lblSole.Visible = IIf(OK_apporti = False, False, valore)
        Me.RadioIncludi.Visible = IIf(OK_apporti = False, False, valore)
        Me.lblSchermo.Visible = IIf(OK_apporti = False, False, valore)
        Me.cmbSchermo_11300.Visible = IIf(OK_apporti = False, False, valore)

        Return IIf(OK_apporti = False, False, valore)
    End Function

    ''' <summary>
    ''' Reads the bracketed tag at the end of cmbStruttura's text. Only the tag "vs znr" (compared
    ''' in lower case) needs the chosen direction to name an unheated zone whose TipoZNR is 1; any
    ''' other tag gives True, and an empty combo gives False.
    ''' </summary>
    Private Function okApporti() As Boolean
        On Error Resume Next
        If Me.cmbStruttura.Text = "" Then Return False

        Dim ok As Boolean = False

        Dim st As String = ""
        ' Mid starting at the last "[" keeps only the final bracket group, so "Muro [a] [vs ZNR]"
        ' becomes "[vs ZNR]" and then "vs ZNR" once the brackets are stripped.
        st = Mid(Me.cmbStruttura.Text, InStrRev(Me.cmbStruttura.Text, "["))
        st = Replace(st, "[", "")
        st = Replace(st, "]", "")
        If (st.ToLower = "vs znr") Then
            Dim i As Int16
            Dim num As Int16 = TERMOLOG.Archivi.ClGlobal.prog.IstanzaProprieta.gb_numZoneNon
            ' Unheated zones are indexed from 1 to gb_numZoneNon; a count of zero skips the loop
            ' and leaves ok False for a "vs znr" structure.
            For i = 1 To num
                Dim zona As TIPO_ZONE = TERMOLOG.Archivi.ClGlobal.prog.IstanzaProprieta.gb_ZoneNon(i)
                ' The raw combo text is compared with the zone name, with no "Verso " prefix
                ' removed, so a match is only possible when the combo shows a zone name.
                If (Me.cmbDisperdeVerso.Text = zona.Nome) And (zona.TipoZNR = 1) Then ok = True

            Next


        Else
            ok = True

        End If

        ok = ok

        Return ok
    End Function

    ''' <summary>
    ''' The rotation box and its label are shown only for a Finestra_parete. The exposure-factor
    ''' controls need a project with the winter calculation that is not certification-only, and they
    ''' are hidden again for an internal direction or a PAVIMENTO.
    ''' </summary>
    Public Sub AbilitaE()
        On Error Resume Next
        Me.txtRot.Visible = (Me.Struttura.Tipo = Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Finestra_parete)
        Me.Label8.Visible = (Me.Struttura.Tipo = Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Finestra_parete)

        Dim visib As Boolean = (Not TERMOLOG.Archivi.ClGlobal.prog.SoloCERTIFICAZIONE And TERMOLOG.Archivi.ClGlobal.prog.HO_CalcoloProgetto_Invernale)

        If Me.GetVerso = ClGlobal.E_VERSO.LOCALE_INTERNO_ALLA_ZONA Then visib = False
        If Me.Struttura.Tipo = Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.PAVIMENTO Then visib = False

        Me.lble.Visible = visib
        Me.txtFattoreEsposizione.Visible = visib
        Me.chkFattoreE.Visible = visib
    End Sub


    ''' <summary>
    ''' Both the real and the symbolic thermal bridge count; with no structure loaded the answer is
    ''' False.
    ''' </summary>
    Public Function isPonte() As Boolean
        If Me.Struttura Is Nothing Then Return False
        Return (Me.Struttura.Tipo = TERMOLOG.Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.PONTE_TERMICO OrElse Me.Struttura.Tipo = TERMOLOG.Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.PONTE_TERMICO_SIMBOLICO)
    End Function


    ''' <summary>
    ''' Maps the fixed captions of cmbDisperdeVerso to E_VERSO. Any other text, such as an empty box
    ''' or a zone name, falls through to ESTERNO, so callers cannot tell a real outside direction
    ''' from an unrecognised caption.
    ''' </summary>
    Public Function GetVerso() As TERMOLOG.Archivi.ClGlobal.E_VERSO
        On Error Resume Next
        Select Case Me.cmbDisperdeVerso.Text
            Case "Verso ESTERNO"
                Return TERMOLOG.Archivi.ClGlobal.E_VERSO.ESTERNO

            Case "Verso TERRENO"
                Return TERMOLOG.Archivi.ClGlobal.E_VERSO.TERRENO

            Case "Verso ZONA NON RISCALDATA"
                Return TERMOLOG.Archivi.ClGlobal.E_VERSO.ZONA_NON_RISCALDATA_o_SERRA_SOLARE

            Case "Verso EDIFICIO CONFINANTE"
                Return TERMOLOG.Archivi.ClGlobal.E_VERSO.EDIFICIO_CONFINANTE_RISCALDATO

            Case "Verso ESTERNO DA ZONA NON RISCALDATA"
                Return TERMOLOG.Archivi.ClGlobal.E_VERSO.DA_ZONA_NON_RISCALDATA_VERSO_ESTERNO

            Case "Verso INTERNO"
                Return TERMOLOG.Archivi.ClGlobal.E_VERSO.LOCALE_INTERNO_ALLA_ZONA

        End Select

        Return TERMOLOG.Archivi.ClGlobal.E_VERSO.ESTERNO
    End Function

    Public Sub AbilitaGamma()
        On Error Resume Next

        Dim v As Boolean
        ' Gamma controls are hidden toward internal rooms, the ground and a heated neighbouring
        ' building, and shown for every other direction, including the ESTERNO fallback of
        ' GetVerso.
        Select Case (Me.GetVerso)
            Case TERMOLOG.Archivi.ClGlobal.E_VERSO.LOCALE_INTERNO_ALLA_ZONA, _
                TERMOLOG.Archivi.ClGlobal.E_VERSO.TERRENO, _
                TERMOLOG.Archivi.ClGlobal.E_VERSO.EDIFICIO_CONFINANTE_RISCALDATO
                v = False

            Case Else
                v = True

        End Select


        Me.tipGamma.Visible = v
        Me.lblGammaPre.Visible = v
        Me.lblGammaPost.Visible = v
        Me.txtgamma.Visible = v
        Me.chkSpecificaGamma.Visible = v
    End Sub

    ''' <summary>
    ''' Shared test of whether solar gains are forbidden. It returns True for a PONTE structure,
    ''' when the heated-neighbour flag is set, when Verso_Stringa equals an unheated zone name
    ''' ignoring case, or when VERSO_DaStringaAEnum maps the text to one of five inward or
    ''' non-exposed directions. For example "ESTERNO" with no matching zone name returns False.
    ''' </summary>
    Public Shared Function ApportiSolari_Vietati(ByVal progettoCorrente As Archivi.clProgetto, ByVal strutturaAttuale_Tipo As Archivi.clProprietaProgetto.E_TIPO_STRUTTURA, ByVal p_disp_di_EdificioConfinanteRiscaldato As Boolean, ByVal Verso_Stringa As String) As Boolean
        On Error Resume Next
        Dim vietati As Boolean = False

        Select Case strutturaAttuale_Tipo
            ' A bridge returns at once, before the zone list is read.
            Case Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.PONTE,
            Archivi.clProprietaProgetto.E_TIPO_STRUTTURA.PONTE
                Return True

            Case Else

                If p_disp_di_EdificioConfinanteRiscaldato Then
                    vietati = True
                Else
                    Dim vsZnr As Boolean = False
                    ' Zone names are scanned from 1 to gb_numZoneNon; a match on any of them is
                    ' enough to forbid gains.
                    Dim i_num_ZoneNon As Integer = progettoCorrente.IstanzaProprieta.gb_numZoneNon
                    Dim i_For As Integer
                    For i_For = 1 To i_num_ZoneNon
                        Dim zona As TIPO_ZONE = progettoCorrente.IstanzaProprieta.gb_ZoneNon(i_For)

                        If (zona.Nome.ToLower = Verso_Stringa.ToLower) Then vsZnr = True
                    Next

                    If vsZnr Then
                        vietati = True
                    Else
                        ' When no zone name matches, the text is converted to an enum, and
                        ' ZONA_NON_RISCALDATA_o_SERRA_SOLARE, SERRA_SOLARE,
                        ' EDIFICIO_CONFINANTE_RISCALDATO, LOCALE_INTERNO_ALLA_ZONA and TERRENO all
                        ' forbid gains; any other result leaves vietati False.
                        If ClGlobal.VERSO_DaStringaAEnum(Verso_Stringa) = ClGlobal.E_VERSO.ZONA_NON_RISCALDATA_o_SERRA_SOLARE Then
                            vietati = True
                        Else
                            If ClGlobal.VERSO_DaStringaAEnum(Verso_Stringa) = ClGlobal.E_VERSO.SERRA_SOLARE Then
                                vietati = True
                            Else
                                If ClGlobal.VERSO_DaStringaAEnum(Verso_Stringa) = ClGlobal.E_VERSO.EDIFICIO_CONFINANTE_RISCALDATO Then
                                    vietati = True
                                Else
                                    If ClGlobal.VERSO_DaStringaAEnum(Verso_Stringa) = ClGlobal.E_VERSO.LOCALE_INTERNO_ALLA_ZONA Then
                                        vietati = True
                                    Else
                                        If ClGlobal.VERSO_DaStringaAEnum(Verso_Stringa) = ClGlobal.E_VERSO.TERRENO Then
                                            vietati = True
                                        Else
                                        End If
                                    End If

                                End If


                            End If

                        End If
                    End If
                End If

                Return vietati
        End Select


    End Function


    ''' <summary>
    ''' Keeps the solar-gain tab in step with ApportiSolari_Vietati. When gains are forbidden it
    ''' removes the tab and clears RadioIncludi; otherwise it puts the tab back, and TabPages.Add
    ''' appends it after the existing pages.
    ''' </summary>
    Private Sub ApportiSolari_ControlloTab()
        On Error Resume Next
        Dim pagina_presente As Boolean = False
        ' Pages are matched by reference, and the flag guards both Remove and Add, so the page is
        ' never added twice or removed when absent.
        For Each tb As Syncfusion.Windows.Forms.Tools.TabPageAdv In Me.TabControlImpianti.TabPages
            If tb Is Me.TabPageApportiSolari Then pagina_presente = True

        Next

        ' The heated-neighbour flag is passed as False, so only the type and the text count.
        ' Removing "Verso " turns "Verso TERRENO" into "TERRENO", which VERSO_DaStringaAEnum can
        ' map, and leaves a zone name unchanged for the name scan.
        If ApportiSolari_Vietati(ClGlobal.prog, Me.Struttura.Tipo, False, Me.cmbDisperdeVerso.Text.Replace("Verso ", "")) Then
            If pagina_presente Then Me.TabControlImpianti.TabPages.Remove(Me.TabPageApportiSolari)
            Me.RadioIncludi.Checked = False
        Else
            If pagina_presente = False Then Me.TabControlImpianti.TabPages.Add(Me.TabPageApportiSolari)
        End If
    End Sub

    ''' <summary>
    ''' Formats one grid row, whose number arrives as a string and is converted with CInt on each
    ''' access. Empty display cells in columns 8 to 13 get a centred "-", real values are
    ''' right-aligned, and column 14 is left-aligned; Apporti_ImmagineSfondo is called afterwards.
    ''' </summary>
    Private Sub Apporti_SistemaRiga(ByVal riga As String)
        On Error Resume Next
        'Metto i - dove mancano valori nell'inizio della riga
        Dim index As Int32
        index = 8
        ' For example, a horizontal overhang fills columns 8, 9 and 12, so 10, 11 and 13 get
        ' dashes; an obstruction fills 11 and 12 and dashes 8, 9, 10 and 13.
        Do
            If Me.GridApporti.Item(CInt(riga), index).Text = "" Then Me.GridApporti.Item(CInt(riga), index).Text = "-"
            If Me.GridApporti.Item(CInt(riga), index).Text = "-" Then
                Me.GridApporti.Item(CInt(riga), index).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Center
            Else : Me.GridApporti.Item(CInt(riga), index).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right
            End If
            index = index + 1
        Loop While index <= 13
        'la colonna 14 la voglio sempre visibile ma senza barre
        Me.GridApporti.Item(CInt(riga), 14).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left

        Apporti_ImmagineSfondo()
    End Sub

    ''' <summary>
    ''' Rebuilds the tree from the archive in ClGlobal.File_DB. Four roots are added in a fixed
    ''' order (obstructions, horizontal, left vertical, right vertical, so Index 0 to 3), and each
    ''' entry goes under its kind with its Id as node Name. Nome and Tipo (1 obstruction, 2
    ''' horizontal, 3 either vertical) pick the node to select.
    ''' </summary>
    Private Sub MostraArchivioAggetti(Optional ByVal Nome As String = "", Optional ByVal Tipo As Int16 = 0)
        On Error Resume Next
        Dim nodoFiglio As System.Windows.Forms.TreeNode
        Dim db As TERMOLOG.Archivi.Edificio.clCollezioneAggetti_11300 = TERMOLOG.Archivi.Edificio.clCollezioneAggetti_11300.RetrieveFromDB(ClGlobal.File_DB)

        ' BeginUpdate holds off repainting until EndUpdate, while all nodes are cleared and
        ' rebuilt.
        Me.trvAlbero.BeginUpdate()
        Me.trvAlbero.Nodes.Clear()

        Dim NodoPadre1 As New System.Windows.Forms.TreeNode
        NodoPadre1.Name = "&P1"
        NodoPadre1.Text = "Ostruzioni esterne"
        NodoPadre1.NodeFont = Strumenti.Programma.fontNuovo
        NodoPadre1.Expand()
        Me.trvAlbero.Nodes.Add(NodoPadre1)

        Dim NodoPadre2 As New System.Windows.Forms.TreeNode
        NodoPadre2.Name = "&P2"
        NodoPadre2.Text = "Aggetti orizzontali"
        NodoPadre2.NodeFont = Strumenti.Programma.fontNuovo
        NodoPadre2.Expand()
        Me.trvAlbero.Nodes.Add(NodoPadre2)

        Dim NodoPadre3 As New System.Windows.Forms.TreeNode
        NodoPadre3.Name = "&P3"
        NodoPadre3.Text = "Aggetti verticali sinistri"
        NodoPadre3.NodeFont = Strumenti.Programma.fontNuovo
        NodoPadre3.Expand()
        Me.trvAlbero.Nodes.Add(NodoPadre3)

        Dim NodoPadre4 As New System.Windows.Forms.TreeNode
        NodoPadre4.Name = "&P4"
        NodoPadre4.Text = "Aggetti verticali destri"
        NodoPadre4.NodeFont = Strumenti.Programma.fontNuovo
        NodoPadre4.Expand()
        Me.trvAlbero.Nodes.Add(NodoPadre4)

        ' The tree Tag records whether the archive had any entry: "A" when it did, empty
        ' otherwise.
        If db.Count > 0 Then
            Me.trvAlbero.Tag = "A"
        Else
            Me.trvAlbero.Tag = ""
        End If
        Dim i_tipo As Int32
        Dim i As Integer
        For i = 0 To (db.Count - 1)

            nodoFiglio = New System.Windows.Forms.TreeNode(db(i).descrizione)
            nodoFiglio.Name = db(i).Id.ToString

            ' Kinds outside these four cases, such as OstruzioneEsternaPV, get no node and keep
            ' the i_tipo of the previous entry.
            Select Case db(i).tipoAggetto
                Case e_TIPOAGGETTO.AGGETTO_ORIZZONTALE
                    NodoPadre2.Nodes.Add(nodoFiglio)
                    i_tipo = 2
                Case e_TIPOAGGETTO.AGGETTO_VERTICALE_DESTRO
                    NodoPadre4.Nodes.Add(nodoFiglio)
                    i_tipo = 3
                Case e_TIPOAGGETTO.AGGETTO_VERTICALE_SINISTRO
                    NodoPadre3.Nodes.Add(nodoFiglio)
                    i_tipo = 3
                Case e_TIPOAGGETTO.OSTRUZIONE_ESTERNA
                    NodoPadre1.Nodes.Add(nodoFiglio)
                    i_tipo = 1

            End Select

            ' Selection needs the group code and the exact description to match; if several
            ' entries in one group share a description, the last one is selected.
            If Nome <> "" AndAlso Tipo = i_tipo Then
                If nodoFiglio.Text = Nome Then
                    Me.trvAlbero.SelectedNode = nodoFiglio

                End If
            End If

            nodoFiglio = Nothing
        Next

        ' ExpandAll opens the roots after their children exist, since the Expand calls above ran
        ' on empty nodes.
        Me.trvAlbero.Indent = 16
        Me.trvAlbero.ExpandAll()

        Me.trvAlbero.EndUpdate()

        Me.trvAlbero.Refresh()
    End Sub

    Private Sub Aggetto_Modifica()
        On Error Resume Next
        ' The demo build shows its message instead of opening the editor.
        If Strumenti.Programma.VersioneDEMO = False Then Me.ModificaAggetto() Else Strumenti.Programma.MessaggioDEMO("")

    End Sub

    ''' <summary>
    ''' A new overhang of the kind of the branch selected in the tree (0 obstructions, 1 horizontal, 2 left
    ''' vertical, 3 right vertical; an obstruction when nothing is selected), edited in frm_Aggetto and
    ''' written to the relation database on OK, as the main window's Aggetto_Nuovo does. The tree is then
    ''' reloaded with the new overhang selected.
    ''' </summary>
    Private Sub Aggetto_Nuovo()
        On Error Resume Next
        If TERMOLOG.Strumenti.Programma.VersioneDEMO Then
            TERMOLOG.Strumenti.Programma.MessaggioDEMO("")
            Exit Sub
        End If
        Dim ramo As Integer = 0
        If trvAlbero.SelectedNode IsNot Nothing Then
            ' A child node uses its parent's Index and a root node its own, so any entry under
            ' "Aggetti orizzontali" gives ramo 1.
            ramo = If(trvAlbero.SelectedNode.Parent Is Nothing, trvAlbero.SelectedNode, trvAlbero.SelectedNode.Parent).Index
        End If
        Dim nuovo As New clAggetto
        Select Case ramo
            Case 1 : nuovo.tipoAggetto = clAggetto.e_TIPOAGGETTO.AGGETTO_ORIZZONTALE
            Case 2 : nuovo.tipoAggetto = clAggetto.e_TIPOAGGETTO.AGGETTO_VERTICALE_SINISTRO
            Case 3 : nuovo.tipoAggetto = clAggetto.e_TIPOAGGETTO.AGGETTO_VERTICALE_DESTRO
            Case Else : nuovo.tipoAggetto = clAggetto.e_TIPOAGGETTO.OSTRUZIONE_ESTERNA
        End Select
        ' The editor works on the relation database found from folderTemp, and Using disposes the
        ' dialog whether or not OK is pressed.
        Using frmX As New frm_Aggetto(ClGlobal.prog, TERMOLOG.Strumenti.Programma.Nome_dbRelazioneCorrente(folderTemp), nuovo)
            If frmX.ShowDialog = Windows.Forms.DialogResult.OK Then
                frmX.Aggetto.WriteOnDB(Nothing, TERMOLOG.Strumenti.Programma.Nome_dbRelazioneCorrente(folderTemp))
                ' MostraArchivioAggetti groups the kinds as 1 obstruction, 2 horizontal, 3 vertical.
                MostraArchivioAggetti(frmX.Aggetto.descrizione, CShort(Math.Min(ramo + 1, 3)))
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Edits the overhang selected in the tree (its node Name holds the archive Id) in frm_Aggetto and
    ''' writes it back on OK, as the main window's Aggetto_Modifica does; the tree is then reloaded.
    ''' </summary>
    Private Sub ModificaAggetto()
        ' Requires a child node; the message also appears when nothing is selected.
        On Error Resume Next
        ' Root category nodes have no parent: only a single overhang can be edited.
        If trvAlbero.SelectedNode Is Nothing OrElse trvAlbero.SelectedNode.Parent Is Nothing Then
            MsgBox(My.Resources.Seleziona_un_aggetto_prima_di_, MsgBoxStyle.Information)
            Exit Sub
        End If
        ' The parent root's Index (0 to 3) gives the group, which is later turned into the
        ' selection code for the reload.
        Dim ramo As Integer = trvAlbero.SelectedNode.Parent.Index
        Dim esistente As New clAggetto
        ' The node Name holds the archive Id written by MostraArchivioAggetti, so CInt turns it
        ' back into the key to read.
        esistente.readFromDB(Nothing, TERMOLOG.Strumenti.Programma.Nome_dbRelazioneCorrente(folderTemp), CInt(trvAlbero.SelectedNode.Name))
        Using frmX As New frm_Aggetto(ClGlobal.prog, TERMOLOG.Strumenti.Programma.Nome_dbRelazioneCorrente(folderTemp), esistente)
            If frmX.ShowDialog = Windows.Forms.DialogResult.OK Then
                frmX.Aggetto.WriteOnDB(Nothing, TERMOLOG.Strumenti.Programma.Nome_dbRelazioneCorrente(folderTemp))
                MostraArchivioAggetti(frmX.Aggetto.descrizione, CShort(Math.Min(ramo + 1, 3)))
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Deletes the selected archive overhang after confirmation. The demo build, an empty selection
    ''' and a root node all stop before anything is changed.
    ''' </summary>
    Private Sub Aggetto_Elimina()
        On Error Resume Next
        If Strumenti.Programma.VersioneDEMO Then
            Strumenti.Programma.MessaggioDEMO("")
            Return
        End If

        If Me.trvAlbero.SelectedNode Is Nothing Then
            MsgBox(My.Resources.Seleziona_un_aggetto_prima_di_0, MsgBoxStyle.Information, "TERMOLOG")
            Return
        End If
        If Me.trvAlbero.SelectedNode.Parent Is Nothing Then
            MsgBox(My.Resources.Seleziona_un_aggetto_prima_di_0, MsgBoxStyle.Information, "TERMOLOG")
            Return
        End If


        ' The confirmation message is built from the resource text, the node caption and a closing
        ' "] ?"; answering No leaves both archive and tree unchanged.
        If MsgBox(My.Resources.Elimino_l_aggetto & Me.trvAlbero.SelectedNode.Text & "] ?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "TERMOLOG") = MsgBoxResult.No Then Return

        Dim i_Codice As Int32 = CInt(Me.trvAlbero.SelectedNode.Name)
        ' Deletion is keyed by the Id held in the node Name. On failure the message shows
        ' Err.Description, the last error recorded under Resume Next, and the tree keeps the node.
        If Not Archivi.Edificio.clCollezioneAggetti_11300.Elimina(ClGlobal.File_DB, i_Codice) Then
            MsgBox(Err.Description, MsgBoxStyle.Critical, "TERMOLOG")
            Return
        End If
        ' The node is removed only after the archive deletion succeeds, so the tree matches the
        ' archive without a reload.
        Me.trvAlbero.Nodes.Remove(Me.trvAlbero.SelectedNode) 'cancellalo in albero

        Apporti_ImmagineSfondo()
    End Sub

    ''' <summary>
    ''' Removes the current grid row after confirmation, using the trimmed description in column 1
    ''' for the prompt, then moves the current cell and calls ApportiSolari.
    ''' </summary>
    Private Sub ApportiSolari_EliminaAggettoDaGriglia()
        On Error Resume Next
        Dim riga As Int32 = Me.GridApporti.CurrentCell.RowIndex
        If MsgBox(My.Resources.Elimino_l_aggetto & Trim(Me.GridApporti.Item(riga, 1).Text) & "] ?", MsgBoxStyle.Question Or MsgBoxStyle.YesNo, "TERMOLOG") = MsgBoxResult.No Then Return

        Me.GridApporti.Rows.RemoveRange(riga, riga)

        ' If the row now at the old index is empty, the cursor steps back one row, but never above
        ' row 1, because row 0 holds the headers.
        If Me.GridApporti.Item(riga, 1).Text = "" Then
            If (riga) - 1 > 0 Then
                riga = riga - 1
            Else
                riga = 1
            End If

        End If

        Me.GridApporti.CurrentCell.Activate(riga, 1, CType(32, Syncfusion.Windows.Forms.Grid.GridSetCurrentCellOptions))

        Me.ApportiSolari()
    End Sub

    ''' <summary>
    ''' Appends the overhang selected in the tree to the grid. Root nodes and an empty selection do
    ''' nothing, and ApportiSolari runs after any row is added.
    ''' </summary>
    Private Sub ApportiSolari_AggiungiAggettoAStruttura()
        On Error Resume Next
        If Me.trvAlbero.SelectedNode Is Nothing Then Return
        If Me.trvAlbero.SelectedNode.Parent Is Nothing Then Return

        ' The new row follows the last used one, and an empty grid starts at row 1. For example,
        ' last row 12 in a 12-row grid gives row 13, and RowCount grows to 13.
        Dim i_LastRow As Int32 = Me.ApportiSolari_LastRow()
        If i_LastRow = 0 Then
            i_LastRow = 1
        Else
            i_LastRow = i_LastRow + 1
        End If
        If i_LastRow > Me.GridApporti.RowCount Then Me.GridApporti.RowCount = i_LastRow

        Dim x As New Archivi.Edificio.clAggetto
        ' The record is read by passing the node's caption, not the Id in its Name. If the read
        ' fails no row is written, but ApportiSolari still runs.
        If x.readFromDB(Nothing, ClGlobal.File_DB, Me.trvAlbero.SelectedNode.Text) Then

            ' Column layout: 1 description, 3 Id, 4 kind as a clApportoSolare value, 5 to 7 raw
            ' numbers in hidden Double cells, 8 to 13 display text under the a, b, c, d, H, B
            ' headers, and 14 the prefix and angle.
            Me.GridApporti.Item(i_LastRow, 1).CellValue = x.descrizione
            Me.GridApporti.Item(i_LastRow, 3).CellValue = x.Id
            Select Case x.tipoAggetto
                Case Archivi.Edificio.clAggetto.e_TIPOAGGETTO.OSTRUZIONE_ESTERNA
                    Me.GridApporti.Item(i_LastRow, 4).CellValue = TERMOLOG.Archivi.clApportoSolare.e_TIPOAPPORTO.OSTRUZIONE_ESTERNA

                Case Archivi.Edificio.clAggetto.e_TIPOAGGETTO.AGGETTO_ORIZZONTALE
                    Me.GridApporti.Item(i_LastRow, 4).CellValue = TERMOLOG.Archivi.clApportoSolare.e_TIPOAPPORTO.AGGETTO_ORIZZONTALE

                Case Archivi.Edificio.clAggetto.e_TIPOAGGETTO.AGGETTO_VERTICALE_SINISTRO
                    Me.GridApporti.Item(i_LastRow, 4).CellValue = TERMOLOG.Archivi.clApportoSolare.e_TIPOAPPORTO.AGGETTO_VERTICALE_SINISTRO

                Case Archivi.Edificio.clAggetto.e_TIPOAGGETTO.AGGETTO_VERTICALE_DESTRO
                    Me.GridApporti.Item(i_LastRow, 4).CellValue = TERMOLOG.Archivi.clApportoSolare.e_TIPOAPPORTO.AGGETTO_VERTICALE_DESTRO

            End Select

            Select Case x.tipoAggetto
                ' The obstruction kinds store angle, d and h in the hidden columns, show d and h
                ' under the "d" and "H" headers, and carry the obstacle settings in the Tags of
                ' columns 4 and 14.
                Case Archivi.Edificio.clAggetto.e_TIPOAGGETTO.OSTRUZIONE_ESTERNA, Archivi.Edificio.clAggetto.e_TIPOAGGETTO.OstruzioneEsternaPV
                    Me.GridApporti.Item(i_LastRow, 5).CellValue = x.OstruzioneEsterna_Angolo
                    Me.GridApporti.Item(i_LastRow, 6).CellValue = x.OstruzioneEsterna_d
                    Me.GridApporti.Item(i_LastRow, 7).CellValue = x.OstruzioneEsterna_h
                    ' ToString("N2") gives two-decimal text in the current culture, so display
                    ' cells hold strings while the hidden columns keep the numbers.
                    Me.GridApporti.Item(i_LastRow, 11).CellValue = x.OstruzioneEsterna_d.ToString("N2")
                    Me.GridApporti.Item(i_LastRow, 12).CellValue = x.OstruzioneEsterna_h.ToString("N2")
                    ' N0 rounds the angle to a whole number, so an angle of 35.4 shows as the
                    ' prefix followed by "=35°".
                    Me.GridApporti.Item(i_LastRow, 14).CellValue = x.Prefisso & "=" & x.OstruzioneEsterna_Angolo.ToString("N0") & "°"
                    Me.GridApporti.Item(i_LastRow, 4).Tag = x.indexConsideraOstacolo
                    Me.GridApporti.Item(i_LastRow, 14).Tag = x.consideraOstacolo

                Case Archivi.Edificio.clAggetto.e_TIPOAGGETTO.AGGETTO_ORIZZONTALE
                    Me.GridApporti.Item(i_LastRow, 5).CellValue = x.AggettoOrizzontale_a
                    Me.GridApporti.Item(i_LastRow, 6).CellValue = x.AggettoOrizzontale_b
                    Me.GridApporti.Item(i_LastRow, 7).CellValue = x.AggettoOrizzontale_H
                    Me.GridApporti.Item(i_LastRow, 8).CellValue = x.AggettoOrizzontale_a.ToString("N2")
                    Me.GridApporti.Item(i_LastRow, 9).CellValue = x.AggettoOrizzontale_b.ToString("N2")
                    Me.GridApporti.Item(i_LastRow, 12).CellValue = x.AggettoOrizzontale_H.ToString("N2")
                    Me.GridApporti.Item(i_LastRow, 14).CellValue = x.Prefisso & "=" & x.Angolo.ToString("N0") & "°"
                Case Archivi.Edificio.clAggetto.e_TIPOAGGETTO.AGGETTO_VERTICALE_DESTRO, Archivi.Edificio.clAggetto.e_TIPOAGGETTO.AGGETTO_VERTICALE_SINISTRO
                    Me.GridApporti.Item(i_LastRow, 5).CellValue = x.AggettoVerticale_B
                    Me.GridApporti.Item(i_LastRow, 6).CellValue = x.AggettoVerticale_c
                    Me.GridApporti.Item(i_LastRow, 7).CellValue = x.AggettoVerticale_d
                    Me.GridApporti.Item(i_LastRow, 10).CellValue = x.AggettoVerticale_B.ToString("N2")
                    Me.GridApporti.Item(i_LastRow, 11).CellValue = x.AggettoVerticale_c.ToString("N2")
                    Me.GridApporti.Item(i_LastRow, 13).CellValue = x.AggettoVerticale_d.ToString("N2")
                    Me.GridApporti.Item(i_LastRow, 14).CellValue = x.Prefisso & "=" & x.Angolo.ToString("N0") & "°"

            End Select


            ' Column 2 is hidden by InizializzaGrigliaApporti, so the Testo_Griglia text is stored
            ' with the row but not shown.
            Me.GridApporti.Item(i_LastRow, 2).Text = x.Testo_Griglia()
            ' The Int32 row number is passed to Apporti_SistemaRiga's string parameter, and that
            ' routine turns it back into a number with CInt.
            Apporti_SistemaRiga(i_LastRow)

        End If

        Me.ApportiSolari()

    End Sub

    ''' <summary>
    ''' Builds the grid as 14 columns by 12 rows with no row headers. Only column 1 and the display
    ''' columns 8 to 14 stay visible, because the rows written by
    ''' ApportiSolari_AggiungiAggettoAStruttura depend on this column layout.
    ''' </summary>
    Private Sub InizializzaGrigliaApporti()
        On Error Resume Next
        Strumenti.Griglia.initGriglia(Me.GridApporti, Me.BackColor, New Syncfusion.Drawing.BrushInfo(Color.FromArgb(213, 220, 226)))
        Strumenti.Griglia.PulisciGriglia(Me.GridApporti)
        Strumenti.Griglia.GrigliaDefaultAlignRight(Me.GridApporti)

        Me.GridApporti.NumberedRowHeaders = False
        Me.GridApporti.Properties.RowHeaders = False
        Me.GridApporti.ColCount = 14
        Me.GridApporti.RowCount = 12

        Me.GridApporti.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Automatic
        Me.GridApporti.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled

        'Qua definisco i nomi permanenti
        Me.GridApporti.Item(0, 8).Text = "a"
        Me.GridApporti.Item(0, 9).Text = "b"
        Me.GridApporti.Item(0, 10).Text = "c"
        Me.GridApporti.Item(0, 11).Text = "d"
        Me.GridApporti.Item(0, 12).Text = "H"
        Me.GridApporti.Item(0, 13).Text = "B"
        Me.GridApporti.Item(0, 14).Text = " "

        ' Columns 3 to 7 hold Id, kind and raw values, and column 2 holds the Testo_Griglia text;
        ' all of these are hidden, yet they stay readable in code.
        Me.GridApporti.HideCols.SetRange(3, 7, True)
        Me.GridApporti.HideCols.SetRange(2, 2, True)


        Me.GridApporti.Item(0, 1).Text = My.Resources.Ostruzioni_esterne_e_aggetti_p
        Me.GridApporti.Item(0, 2).Text = My.Resources.Parametri_m

        Me.GridApporti.ColStyles.Item(1).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        Me.GridApporti.ColStyles.Item(1).CellType = "Static"
        Me.GridApporti.ColStyles.Item(1).CellValueType = GetType(String)
        Me.GridApporti.ColStyles.Item(1).Trimming = System.Drawing.StringTrimming.EllipsisCharacter

        Me.GridApporti.ColStyles.Item(8).CellType = "Static"
        Me.GridApporti.ColStyles.Item(9).CellType = "Static"
        Me.GridApporti.ColStyles.Item(10).CellType = "Static"
        Me.GridApporti.ColStyles.Item(11).CellType = "Static"
        Me.GridApporti.ColStyles.Item(12).CellType = "Static"
        Me.GridApporti.ColStyles.Item(13).CellType = "Static"
        Me.GridApporti.ColStyles.Item(14).CellType = "Static"

        Me.GridApporti.Item(0, 2).Text = " "
        Me.GridApporti.ColStyles.Item(2).CellType = "Static"
        Me.GridApporti.ColStyles.Item(2).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left
        Me.GridApporti.ColStyles.Item(2).TextColor = Color.Black
        ' Columns 3 to 7 are typed Double so the raw values stay numeric for code that reads them
        ' back, while 8 to 14 are static display cells.
        Me.GridApporti.ColStyles.Item(3).CellType = "Double"
        Me.GridApporti.ColStyles.Item(4).CellType = "Double"
        Me.GridApporti.ColStyles.Item(5).CellType = "Double"
        Me.GridApporti.ColStyles.Item(6).CellType = "Double"
        Me.GridApporti.ColStyles.Item(7).CellType = "Double"

        Me.GridApporti.ColStyles.Item(5).Format = "0.00"
        Me.GridApporti.ColStyles.Item(6).Format = "0.00"
        Me.GridApporti.ColStyles.Item(7).Format = "0.00"

        Me.GridApporti.ColStyles.Item(8).Format = "0.00"
        Me.GridApporti.ColStyles.Item(9).Format = "0.00"
        Me.GridApporti.ColStyles.Item(10).Format = "0.00"
        Me.GridApporti.ColStyles.Item(11).Format = "0.00"
        Me.GridApporti.ColStyles.Item(12).Format = "0.00"
        Me.GridApporti.ColStyles.Item(13).Format = "0.00"
        Me.GridApporti.ColStyles.Item(14).Format = "0.00"

        Me.GridApporti.VScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Automatic
        Me.GridApporti.HScrollBehavior = Syncfusion.Windows.Forms.Grid.GridScrollbarMode.Disabled



        ' Widths are set after the styles, and column 1's width depends on the grid's current
        ' Width.
        Me.SistemaGriglia()

        Me.GridApporti.ColStyles.Item(1).Borders.Left = New Syncfusion.Windows.Forms.Grid.GridBorder(Syncfusion.Windows.Forms.Grid.GridBorderStyle.Solid, Color.Silver)
    End Sub

    ''' <summary>
    ''' Gives the seven display columns 50 each and the hidden column 2 a width of 100. Column 1
    ''' takes what is left after the vertical scrollbar and the 350 of the display columns; for
    ''' example, a grid 600 wide with a 17 scrollbar gives 600 − 17 − 350 = 233.
    ''' </summary>
    Private Sub SistemaGriglia()
        On Error Resume Next
        Dim w1 As Single = 50.0F
        Dim w2 As Single = 100.0F

        Me.GridApporti.ColWidths(8) = w1
        Me.GridApporti.ColWidths(9) = w1
        Me.GridApporti.ColWidths(10) = w1
        Me.GridApporti.ColWidths(11) = w1
        Me.GridApporti.ColWidths(12) = w1
        Me.GridApporti.ColWidths(13) = w1
        Me.GridApporti.ColWidths(14) = w1
        Me.GridApporti.ColWidths(2) = w2

        'Mentre la colonna le pareti deve sempre essere bella estesa
        Me.GridApporti.ColWidths(1) = CInt(Me.GridApporti.Width - SystemInformation.VerticalScrollBarWidth - (w1 * 7))

    End Sub

End Class

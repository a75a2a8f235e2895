Imports System.Math
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Strumenti.Formattazione
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.ElementiGrafici
Imports System.Data.SqlServerCe

Partial Public Class ctrDispersioni
    Inherits System.Windows.Forms.UserControl

    Private Const chiaveFINESTRA As String = "&&&F"
    Private Const chiavePONTE As String = "&&&P"
    Private Const chiavePARETE As String = "&&&SE"
    Private Const chiaveCOPERTURA As String = "&&&SC"
    Private Const chiavePORTA As String = "&&&ST"

#Region " Tabella "

    ''' <summary>
    ''' Pone al primo posto libero della tabella dispersioni di quella zona e locale la riga indicata, eliminando quella che là era presente
    ''' Viene anche aggiornata la collezione delle dispersioni
    ''' </summary>
    ''' <param name="riga">Indice della riga da muovere nella tabella dispersioni</param>
    ''' <param name="idzona">Id della zona alla quale trasporre la struttura</param>
    ''' <param name="idlocale">Id del locale al quale trasporre la struttura </param>
    ''' <returns>Posizione di partenza per l'aggiornamento della collezione</returns>
    ''' <remarks></remarks>
    Private Function TabellaDispersioni_SpostaQuestaRigaNelPrimoPostoLiberoDiZonaELocale(ByVal riga As Integer, ByVal idzona As Integer, ByVal idlocale As Integer) As Integer
        On Error Resume Next

        ' The called function returns 1 when this zone and locale have no -1500 row. A found row is
        ' always 2 or more, so 1 means there is no place to move the block.
        Dim NprimaRigaDisp_Zona_Locale As Integer = TabellaDispersioni_PrimaRigaDisponibileZonaLocale(idzona, idlocale)
        ' The returned position is one row before the target. For example, target 12 returns 11.
        ' It is returned even when nothing is moved.
        Dim posizioneDiPartenzaAggiornamentoCollezione As Integer = NprimaRigaDisp_Zona_Locale - 1
        ' Block length is the last row returned by TabellaDispersioni_RigaFinale minus the start,
        ' plus one. For example, start 8 and final row 10 give 3 rows.
        Dim NRigheDaTrasportare As Integer = TabellaDispersioni_RigaFinale(riga) - riga + 1
        If NprimaRigaDisp_Zona_Locale > 1 Then
            For n As Integer = riga To riga + NRigheDaTrasportare - 1
                'Riscrivo nella tabella per far sì che nella colonna successiva, "GridDispersioni_CellValueChanging", esegua tutto il lavoro riguardante il trasporto, l'aggiornamento della collezione delle dispersioni ecc...
                GridDispersioni.Item(n, 31).CellValue = idzona 'idzona
                ' Column 31 is the column read elsewhere as fld_boolSonda and compared with zone
                ' ids. Column 32 holds the locale id.
                GridDispersioni.Item(n, 32).CellValue = idlocale 'idlocale
            Next
            'Inserisco la riga A SINGOLA NELLA prima riga disponibile DI QUESTA ZONA LOCALE
            If Me.rigaTab(NprimaRigaDisp_Zona_Locale).tipo = E_TIPO_RIGA.E_INDEFINITO And NRigheDaTrasportare = 1 Then
                'Non devo fare nulla in quanto era una riga di spazio libero e ho associato il valore nello spazio dove lui doveva inserire la nuova riga.
            Else
                ' Inserting blank rows at the target shifts every row at or below it down by that
                ' many rows. A source block lying below the target must follow the shift, which
                ' the next lines handle. For example, source 20, target 12 and 3 rows give a new
                ' source of 23.
                GridDispersioni.Rows.InsertRange(NprimaRigaDisp_Zona_Locale, NRigheDaTrasportare)
                If riga > NprimaRigaDisp_Zona_Locale Then
                    riga = riga + NRigheDaTrasportare
                End If
            End If

            ' The copy loop advances riga, so the start of the source block is kept here for the
            ' removal that follows the copy.
            Dim rigaSorgente As Integer = riga
            For c As Integer = 1 To NRigheDaTrasportare
                'Travaso i dati sulle nuove righe
                For k As Integer = 1 To GridDispersioni.ColCount
                    'Mando in update tutti i dati coinvolti negli update dei modelli dati
                    GridDispersioni(NprimaRigaDisp_Zona_Locale, k).CellValue = GridDispersioni(riga, k).CellValue 'Accodo sulle nuove righe vuote
                Next
                'Sistemo le colonne invisibili non aggiornate in quanto sono quelle con valore boolean che possono essere anche falso e quindi non associabili alle celle vuote.
                GridDispersioni(NprimaRigaDisp_Zona_Locale, 1).ImageIndex = GridDispersioni(riga, 1).ImageIndex
                'Mi serve il gamma quindi viene riampostato.
                If GridDispersioni(NprimaRigaDisp_Zona_Locale, 23).Text <> "" Then
                    ' Column 23 is the same column as fld_Altezza1.
                    Dim Dati As String() = Split(GridDispersioni(NprimaRigaDisp_Zona_Locale, 23).Text, "|")
                    ' Fields 1 and 2 of the pipe-separated text are replaced with the new zone and
                    ' locale, while fields 0 and 3 are kept. For example, "a|3|7|b" moved to zone
                    ' 5, locale 2 becomes "a|5|2|b". With fewer than four fields the line raises
                    ' an error that On Error Resume Next skips, leaving the cell as it was.
                    GridDispersioni(NprimaRigaDisp_Zona_Locale, 23).CellValue = Dati(0) & "|" & CInt(idzona) & "|" & CInt(idlocale) & "|" & Dati(3)
                End If
                ' Target and source advance together, one row per copied row.
                NprimaRigaDisp_Zona_Locale = NprimaRigaDisp_Zona_Locale + 1
                riga = riga + 1
            Next
            'elimino le righe sorgenti
            GridDispersioni.Rows.RemoveRange(rigaSorgente, rigaSorgente + NRigheDaTrasportare - 1)
        Else
            'non ho spazio libero
        End If

        Return posizioneDiPartenzaAggiornamentoCollezione

    End Function

    Private Shared Sub TabellaDispersioni_AggiornaIcone(ByVal dove As Syncfusion.Windows.Forms.Grid.GridControl, ByVal riga As Integer)

        On Error Resume Next

        ' Rows below 1 are ignored, and row 0 is the header row.
        If riga <= 0 Then Exit Sub

        dove.RowStyles(riga).VerticalAlignment = Syncfusion.Windows.Forms.Grid.GridVerticalAlignment.Middle
        ' The tooltip is set only on a grid that has a name.
        If dove.Name <> "" Then
            dove.RowStyles(riga).CellTipText = My.Resources.Doppio_clic_per_modificare
        End If
        If dove(riga, fld_NElementi).Text <> "" Then

            ' An empty fld_Altezza1 gives icon 0 and a white row. A filled one gives icon 1 and a
            ' tinted background.
            If dove(riga, fld_Altezza1).Text = "" Then
                dove(riga, 1).ImageIndex = 0
                ' Gamma values above 1 are appended to the tooltip, followed by a closing
                ' parenthesis.
                If dove(riga, fld_gamma).CellValue > 1 Then
                    dove(riga, 1).CellTipText = My.Resources.Struttura_inserita_in_tabella_ & dove(riga, fld_gamma).Text & ")" 'fld_gamma sono tutte quelle precalcolate 'struttura predefinita
                Else
                    dove(riga, 1).CellTipText = My.Resources.Struttura_inserita_in_tabella
                End If
                dove.RowStyles(riga).BackColor = Color.White

            Else
                dove(riga, 1).ImageIndex = 1
                dove(riga, 1).CellTipText = My.Resources.Struttura_inserita_tramite_il_
                dove.RowStyles(riga).BackColor = Color.FromArgb(237, 242, 235)

            End If

        Else
            ' Rows without fld_NElementi get no structure tooltip.
            dove(riga, 1).CellTipText = ""
        End If

        ' The column 4 icon is cleared first, so only the rules below can set it.
        dove(riga, 4).ImageIndex = -1 'Autovalutato
        Dim idz As Integer
        If dove(riga, fld_boolSonda).Text <> "" Then

            idz = dove(riga, fld_boolSonda).CellValue

        Else
            ' An empty column 31 ends the update with the column 4 icon left cleared.
            Exit Sub
        End If

        Dim boolNR As Boolean
        If idz < 0 Then
            ' Only negative ids are looked up in the unheated-zone list, which is 1-based. boolNR
            ' becomes True only when a matching zone has TipoZNRindex... TipoZNR 2.
            For i As Int16 = 1 To ClGlobal.prog.IstanzaProprieta.gb_numZoneNon
                Dim z As clProprietaProgetto.TIPO_ZONE = ClGlobal.prog.IstanzaProprieta.gb_ZoneNon(i)
                If z.id = idz Then
                    If z.TipoZNR = 2 Then
                        boolNR = True
                    End If
                End If
            Next
        End If

        ' Column 4 gets an icon only when ApportiSolari_Vietati returns False. The call receives
        ' column 16, boolNR and the column 4 text.
        If Not frmInserisciStruttura.ApportiSolari_Vietati(ClGlobal.prog, dove(riga, 16).CellValue, boolNR, dove(riga, 4).Text) Then  ' Orientamento
            'Test apporti solari
            If CBool(dove(riga, fld_GUIDApporti).CellValue) Then
                If dove(riga, fld_Base).Text <> "" Then 'Ponte Termico
                    dove(riga, 4).ImageIndex = 4
                Else
                    dove(riga, 4).ImageIndex = 3
                End If
            Else
                dove(riga, 4).ImageIndex = 2
            End If
        End If
    End Sub

    ''' <summary>
    ''' Ritorna l'indice della prima riga disponibile e libera. ESCLUDE DALLA RICERCA colonne la cui intestazione è altro (gamma piano), perchè le lascia pronte per poterle mandare a cancellare senza che gli indici si spostino nel mentre della cancellazione effettiva.
    ''' Non considera TERMINATORI
    ''' </summary>
    ''' <param name="dove"></param>
    ''' <returns>indice</returns>
    ''' <remarks></remarks>
    Private Function TabellaDispersioni_PrimaRigaDisponibile(ByVal dove As Syncfusion.Windows.Forms.Grid.GridControl) As Integer
        On Error Resume Next

        Dim ultimariga As Integer = dove.RowCount
        For n As Integer = 1 To ultimariga
            ' A row is free when both column 1 and column 16 are blank. When no row is free, the
            ' result is 1, the same as when row 1 itself is free.
            If dove(n, 1).Text.Trim = "" AndAlso dove(n, 16).Text.Trim = "" Then
                Return n
            End If
        Next
        Return 1

    End Function

    ''' <summary>
    ''' Nel caso di cancellazione zona o locale cancella due terminatori di locale se presenti.
    ''' </summary>
    ''' <param name="idz"></param>
    ''' <param name="idl"></param>
    ''' <returns>Nel caso di grid vuoto ritorna 1, in tutti gli altri casi elimina i terminatori e esce restituendo una variabile non inizializzata, nel primo caso  restituisce il primo indice disponibile, nel secondo nessuno (oppure altro).</returns>
    ''' <remarks></remarks>
    Private Function TabellaDispersioni_SeQuestaZonaLocaleNonHaPiuDispersioniCancello(ByVal idz As Integer, ByVal idl As Integer) As Integer
        On Error Resume Next

        Dim risdafare As Integer
        For n As Integer = 1 To GridDispersioni.RowCount
            If GridDispersioni(n, fld_boolSonda).Text <> "" Then
                ' Only the first -1500 row of this zone and locale is examined. The pair is
                ' removed only when the next row is the matching -1501. Once a -1500 row is found,
                ' the function returns risdafare, which is still 0, whether or not the pair was
                ' removed. It returns 1 only when no such row exists.
                If GridDispersioni(n, fld_boolSonda).CellValue = idz And GridDispersioni(n, 32).CellValue = idl And GridDispersioni(n, 16).CellValue = -1500 Then
                    If GridDispersioni(n + 1, fld_boolSonda).CellValue = idz And GridDispersioni(n + 1, 32).CellValue = idl And GridDispersioni(n + 1, 16).CellValue = -1501 Then
                        GridDispersioni.Rows.RemoveRange(n, n + 1)
                    End If
                    Return risdafare
                End If
            End If
        Next
        risdafare = 1
        Return risdafare

    End Function

    ''' <summary>
    ''' Ritorna il primo indice dopo di righe eventuali di zona e locale. rappresenta il primo che può accumulare altre zone.
    ''' Siccome esclude dalla ricerca le righe di spazio libero (presente fra locali e fra locali e zone....)
    ''' terminatore di locale senza dispersioni
    ''' </summary>
    ''' <param name="idz"></param>
    ''' <param name="idl"></param>
    ''' <returns>Zona e locale se non trova, oppure primo indice vuoto a seguire.</returns>
    ''' <remarks>Ricerca il primo indice che riguarda questa zona e locale ed effettua il controllo su tutto il grid.
    ''' </remarks>
    Private Function TabellaDispersioni_PrimaRigaDisponibileZonaLocale(ByVal idz As Integer, ByVal idl As Integer) As Integer
        On Error Resume Next

        For n As Integer = 1 To GridDispersioni.RowCount
            If GridDispersioni(n, fld_boolSonda).Text <> "" Then
                ' Column 16 is compared as text here. The result is the row after the matching
                ' -1500 row, or 1 when there is none.
                If GridDispersioni(n, fld_boolSonda).CellValue = idz And GridDispersioni(n, 32).CellValue = idl And GridDispersioni(n, 16).Text = "-1500" Then
                    Return n + 1
                End If
            End If
        Next

        Return 1

    End Function

    ''' <summary>
    ''' Quella dell'ultimo terminatore di locale, se presente
    ''' </summary>
    ''' <param name="idz"></param>
    ''' <param name="idl"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function TabellaDispersioni_UltimaRigaDisponibileZonaLocale(ByVal idz As Integer, ByVal idl As Integer) As Integer
        On Error Resume Next

        Dim ultimoIndiceTerminatore As Integer = 0
        For n As Integer = 1 To GridDispersioni.RowCount
            ' The first -1501 row whose preceding row has this zone and locale ends the search.
            ' The function returns that -1501 row's index. For example, -1501 at row 15 returns
            ' 15. When there is no match, it returns the first free row of the grid.
            If GridDispersioni(n, 16).CellValue = -1501 Then
                If GridDispersioni(n - 1, fld_boolSonda).CellValue = idz AndAlso GridDispersioni(n - 1, 32).CellValue = idl Then
                    ultimoIndiceTerminatore = n - 1
                    Exit For
                End If
            End If
        Next

        If ultimoIndiceTerminatore = 0 Then
            Return TabellaDispersioni_PrimaRigaDisponibile(GridDispersioni)
        Else
            Return ultimoIndiceTerminatore + 1
        End If

    End Function

    Private Function TabellaDispersioni_RigaFinale(ByVal r As Integer) As Integer
        On Error Resume Next

        r += 1
        ' The scan starts at the row after r and covers at most 1001 rows. It stops before the
        ' first row whose column 2 is empty or whose column 15 is False. For example, r 8 with row
        ' 11 empty returns 10, and a stop at r+1 returns r, a block of one row. If no stop is
        ' found, it returns 1.
        For n As Integer = r To r + 1000
            If GridDispersioni(n, 2).Text = "" Then Return n - 1
            If GridDispersioni(n, 15).CellValue = False Then Return n - 1
        Next
        Return 1

    End Function

    ''' <summary>
    ''' Indica se nella tabella delle dispersioni, di tutte le zone sono presenti dispersioni
    ''' </summary>
    ''' <returns>TRUE se ci sono dispersioni, FALSE altrimenti</returns>
    ''' <remarks></remarks>
    Public Function TabellaDispersioni_HaDispersioni() As Boolean
        On Error Resume Next

        GridDispersioni.Refresh()
        For n As Integer = 1 To GridDispersioni.RowCount
            If GridDispersioni(n, 16).Text <> "" Then
                If GridDispersioni(n, 2).Text <> "" Then
                    ' A row counts as a dispersion only when columns 16 and 2 are filled and
                    ' column 16 holds none of the three terminator codes.
                    If Not (GridDispersioni(n, 16).Text = "-1500" Or GridDispersioni(n, 16).Text = "-1501" Or GridDispersioni(n, 16).Text = "-1600") Then 'terminatori
                        Return True
                    End If
                End If
            End If
        Next
        Return False

    End Function

    ''' <summary>
    ''' Prende in input l'indice della riga e della tabella della zona del locale e passa la riga in modifica
    ''' </summary>
    ''' <param name="riga">indice della riga, dipende dalla tabella selezionata</param>
    ''' <remarks></remarks>
    Public Sub TabellaDispersioni_ModificaRiga(ByVal riga As Integer, Optional ByVal MostraApporti As Boolean = False)
        On Error Resume Next

        ' Rows with an empty or zero fld_NElementi are not opened for editing. The value is passed
        ' as the first argument.
        If GridDispersioni(riga, fld_NElementi).Text <> "" Then ' n disp
            If GridDispersioni(riga, fld_NElementi).CellValue <> 0 Then
                'Struttura
                TabellaDispersioni_VisualizzaPerModifica(GridDispersioni(riga, fld_NElementi).CellValue, riga, MostraApporti)
            End If
        End If

    End Sub
#End Region

    Private Sub CreaZoneNon()
        On Error Resume Next

        Dim cn As SqlCeConnection

        clHelperDBSqlCE.ApriConnessione(cn, Programma.Nome_dbRelazioneCorrente(foldertemp), True)

        Dim s As Struttura
        For j As Int32 = 0 To ClGlobal.edificio.Livelli.Count - 1
            For k As Int32 = 0 To ClGlobal.edificio.Livelli(j).Strutture.Count - 1

                s = ClGlobal.edificio.Livelli(j).Strutture(k)
                ' Each structure flagged IsLocaleNon with a negative idZona gets a new
                ' bordering-zone record, and its idZona is replaced with the new zone's Id. The
                ' ids -6, -5 and -4 map to TipoZNRindex 2, 1 and 0, and -5 also enables graphic
                ' geometry. Other negative ids keep the default index.
                If s.IsLocaleNon Then
                    If s.idZona < 0 Then
                        Dim Zn As New Edificio.clZonaConfinante(ClGlobal.prog, ClGlobal.folderTemp)
                        Zn.Descrizione = s.Nome
                        Select Case s.idZona
                            Case -6
                                Zn.TipoZNRindex = (2)
                            Case -5
                                Zn.TipoZNRindex = (1)
                                Zn.boolGeometriaGrafica = True
                            Case -4
                                Zn.TipoZNRindex = (0)
                            Case Else
                        End Select
                        ' All records go through the single connection opened above. A failing
                        ' write is skipped and the loop goes on, and the connection is closed at
                        ' the end either way.
                        Zn.WriteOnDB(cn, ClGlobal.File_DB)
                        s.idZona = Zn.Id
                    End If
                End If
            Next
        Next

        clHelperDBSqlCE.ChiudiDB(cn)
    End Sub

    Public Sub CreaZona()
        On Error Resume Next

        ' UnitàImmobiliari must hold at least one unit, because Item(0) is read. The returned id
        ' is stored only in a local.
        Dim idzona As Integer = Edificio.clCollezione_ZoneRiscaldate.CreaZona("", 0, 0, 0, 0, 2.7, 3, True, ClGlobal.edificio.UnitàImmobiliari.Item(0).GUID, 0, "", Nothing)

    End Sub

    Public Shared Function Strutture_DammiNodo(ByVal j As Integer, ByVal tipoTB As String, ByVal chiave As String) As TreeNode
        On Error Resume Next

        Dim nodo As New TreeNode
        ' j = -1 builds the placeholder entry. Any other j is a 1-based index into gb_Strutture.
        If j = -1 Then
            'devo aprire una nuova finestra per definire la nuova struttura direttamente qui
            'l'utente seleziona cosa vuole inserire
            Dim ltmp As Single = 300
            Dim _U As Single = 1
            Dim Gtmp As Single
            Dim htmp As Single
            Select Case chiave
                Case chiavePORTA
                    nodo.Text = My.Resources.Porta
                    htmp = 0.9F
                    Gtmp = 2.1F
                Case chiaveCOPERTURA
                    nodo.Text = My.Resources.Copertura
                Case chiaveFINESTRA
                    nodo.Text = My.Resources.Serramento
                    ltmp = 0
                    htmp = 200
                    Gtmp = 150
                Case chiavePONTE
                    nodo.Text = My.Resources.PonteTermico
                Case Else
                    'chiavePARETE
                    'chiaveOPACHECOM
                    nodo.Text = "Struttura"
            End Select
            ' Every placeholder shows U = 1.0 and Esterno, whatever its key.
            nodo.Text = nodo.Text & " [U = 1.0] - [Esterno]"
            ' The placeholder keeps the pipe layout of real nodes. ltmp sits in the thickness
            ' slot, Gtmp in the height slot and htmp in the base slot, giving "…|300|2.1|0.9|1|…"
            ' for a door. Single.ToString follows the current culture, as do the concatenated
            ' values of real nodes.
            nodo.Name = tipoTB & "|" & 0 & "|" & "|" & ltmp.ToString & "|" & Gtmp.ToString & "|" & htmp.ToString & "|" & _U.ToString & "|" & "|1|0|Esterno|" & 0.ToString
            nodo.Tag = chiave
        Else
            With ClGlobal.prog.IstanzaProprieta.gb_Strutture(j)
                nodo.Text = .Nome & " [U = " & Format(.U, FormatU) & "] - [" & .versoAbbr & "]"
                'accodo tutto in display member che verrana scritto nel database
                nodo.Name = tipoTB & "|" & .id & "|" & .GUID & "|" & .spessore & "|" & .Altezza & "|" & .Base & "|" & .U & "|" & .GUIDStruttura
                ' Windows add area and the non-rectangular flag. Other types add "-" in both
                ' slots, so the later fields keep the same positions.
                If tipoTB = tbFINESTRA Then
                    'CONSENTO LA GESTIONE DELLE FINESTRE NON RETTANGOLARI
                    nodo.Name &= "|" & .Area & "|" & IIf(.FinestraNonRettangolare, "1", "0") & "|"
                Else
                    nodo.Name &= "|-|-|"
                End If
                nodo.Name &= .verso & "|" & .schermo_Opaca.ToString
                nodo.Tag = chiave
            End With
        End If

        Return nodo

    End Function

    Public Shared Sub Strutture_DammiMuri(ByVal combo As ComboBox, ByVal progettoCorrente As clProgetto, Optional ByVal SoloTramezzi As Boolean = False)

        On Error Resume Next

        combo.DropDownStyle = ComboBoxStyle.DropDownList
        combo.BeginUpdate()
        combo.Items.Clear()

        ' Ground-facing structures are excluded only when the analytic ground option is on and
        ' automatic floors are off.
        Dim boolVerso_Terreno As Boolean = progettoCorrente.boolAnalitico_StruttureVersoTerreno And Not (ClGlobal.edificio.PavimentiAutomatici)

        For n As Integer = 1 To progettoCorrente.IstanzaProprieta.gb_numStrutture
            With progettoCorrente.IstanzaProprieta.gb_Strutture(n)
                Select Case .Tipo
                    Case 5
                        Select Case .TipoPrecalcolata
                            Case 0
                                If Not (boolVerso_Terreno AndAlso .versoEnum = ClGlobal.E_VERSO.Terreno) Then
                                    ' With SoloTramezzi, only Tramezzo structures are kept.
                                    If SoloTramezzi And Not (.versoEnum = ClGlobal.E_VERSO.LOCALE_INTERNO_ALLA_ZONA) Then Continue For
                                    combo.Items.Add(Strutture_DammiNodo(n, tbPRECALCOLATA, chiavePARETE))
                                End If
                        End Select
                    Case 1
                        Select Case .TipoOpaca
                            Case clProprietaProgetto.E_TIPO_OPACA.E_PARETE
                                If Not (boolVerso_Terreno AndAlso .versoEnum = ClGlobal.E_VERSO.Terreno) Then
                                    If SoloTramezzi And Not (.versoEnum = ClGlobal.E_VERSO.LOCALE_INTERNO_ALLA_ZONA) Then Continue For
                                    combo.Items.Add(Strutture_DammiNodo(n, tbOPACA, chiavePARETE))
                                End If
                        End Select
                    Case Else
                End Select
            End With
        Next
        ' The placeholder for a new structure is always the last item.
        combo.Items.Add(Strutture_DammiNodo(-1, tbOPACA, chiavePARETE))
        combo.DisplayMember = "Text"

        combo.EndUpdate()

    End Sub

    Public Shared Sub Strutture_DammiPorte(ByVal combo As ComboBox, ByVal progettoCorrente As clProgetto)
        On Error Resume Next

        combo.DropDownStyle = ComboBoxStyle.DropDownList
        combo.BeginUpdate()
        combo.Items.Clear()

        ' This flag is always True, so ground-facing structures are always excluded from this
        ' list.
        Dim boolVerso_Terreno As Boolean = True

        For n As Integer = 1 To progettoCorrente.IstanzaProprieta.gb_numStrutture
            With progettoCorrente.IstanzaProprieta.gb_Strutture(n)
                Select Case .Tipo
                    ' Tipo 10 is added with no facing filter.
                    Case 10
                        combo.Items.Add(Strutture_DammiNodo(n, tbOPACA_APERTURA, chiavePORTA))

                    Case 5
                        'infisso
                        If Not (boolVerso_Terreno AndAlso .versoEnum = ClGlobal.E_VERSO.Terreno) Then
                            Select Case .TipoPrecalcolata
                                Case clProprietaProgetto.E_TIPO_PRECALCOLATA.E_PORTE
                                    combo.Items.Add(Strutture_DammiNodo(n, tbPRECALCOLATA, chiavePORTA))
                                Case Else
                                    'chiavePORTA
                            End Select
                        End If

                    Case 1
                        'OPACHE
                        Select Case .TipoOpaca
                            Case clProprietaProgetto.E_TIPO_OPACA.E_ELEMENTOTRASPARENTE
                            Case Else
                                If Not (boolVerso_Terreno AndAlso .versoEnum = ClGlobal.E_VERSO.Terreno) Then
                                    Select Case .TipoOpaca
                                        Case clProprietaProgetto.E_TIPO_OPACA.E_PORTE
                                            combo.Items.Add(Strutture_DammiNodo(n, tbOPACA, chiavePORTA))
                                        Case Else
                                            'chiavePORTA
                                    End Select
                                End If
                                'chiavePORTA
                        End Select
                    Case Else

                End Select
            End With
        Next

        ' A second pass adds MURO_AD_INTONACO and SOLETTA_TRA_ABITAZIONI_IPV after every item of
        ' the first pass. The list is therefore ordered by pass, then by structure index.
        For n As Integer = 1 To progettoCorrente.IstanzaProprieta.gb_numStrutture
            With progettoCorrente.IstanzaProprieta.gb_Strutture(n)
                Select Case .Tipo
                    Case clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA
                        Select Case .TipoOpaca
                            Case clProprietaProgetto.E_TIPO_OPACA.E_ELEMENTOTRASPARENTE
                            Case Else
                                If Not (boolVerso_Terreno AndAlso .versoEnum = ClGlobal.E_VERSO.Terreno) Then
                                    Select Case .TipoOpaca
                                        Case clProprietaProgetto.E_TIPO_OPACA.E_PARETE, clProprietaProgetto.E_TIPO_OPACA.E_PORTE
                                            combo.Items.Add(Strutture_DammiNodo(n, tbOPACA, chiavePORTA))
                                        Case Else
                                            'chiavePORTA
                                    End Select
                                End If
                                'chiavePORTA
                        End Select
                    Case Else
                End Select
            End With
        Next

        combo.Items.Add(Strutture_DammiNodo(-1, tbOPACA, chiavePORTA))
        combo.DisplayMember = "Text"
        combo.EndUpdate()

    End Sub

    Public Shared Sub Strutture_DammiFinestre(ByVal combo As ComboBox, ByVal progettoCorrente As clProgetto)

        On Error Resume Next

        combo.DropDownStyle = ComboBoxStyle.DropDownList
        combo.BeginUpdate()
        combo.Items.Clear()

        ' Every FINESTRA structure is listed, with no facing filter.
        For n As Integer = 1 To progettoCorrente.IstanzaProprieta.gb_numStrutture
            With progettoCorrente.IstanzaProprieta.gb_Strutture(n)
                Select Case .Tipo
                    Case clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA
                        combo.Items.Add(Strutture_DammiNodo(n, tbFINESTRA, chiaveFINESTRA))
                    Case Else
                        'chiaveFINESTRA
                End Select
            End With
        Next

        combo.Items.Add(Strutture_DammiNodo(-1, tbFINESTRA, chiaveFINESTRA))
        combo.DisplayMember = "Text"
        combo.EndUpdate()

    End Sub

    Public Shared Sub Strutture_DammiSoffittiCoperture(ByVal combo As ComboBox, ByVal progettoCorrente As clProgetto)

        On Error Resume Next

        combo.DropDownStyle = ComboBoxStyle.DropDownList
        combo.BeginUpdate()
        combo.Items.Clear()

        ' This flag is always True, so ground-facing structures are always excluded. Only the two
        ' precalculated kinds and the two opaque roof kinds below are listed.
        Dim boolVerso_Terreno As Boolean = True

        For n As Integer = 1 To progettoCorrente.IstanzaProprieta.gb_numStrutture
            With progettoCorrente.IstanzaProprieta.gb_Strutture(n)
                Select Case .Tipo
                    Case clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA
                        If Not (boolVerso_Terreno AndAlso .versoEnum = ClGlobal.E_VERSO.Terreno) Then
                            Select Case .TipoPrecalcolata
                                Case clProprietaProgetto.E_TIPO_PRECALCOLATA.E_SOFFITTO, clProprietaProgetto.E_TIPO_PRECALCOLATA.COPERTURA
                                    combo.Items.Add(Strutture_DammiNodo(n, tbPRECALCOLATA, chiaveCOPERTURA))
                            End Select
                        End If
                    Case 1
                        Select Case .TipoOpaca
                            Case clProprietaProgetto.E_TIPO_OPACA.E_ELEMENTOTRASPARENTE
                            Case Else
                                If Not (boolVerso_Terreno AndAlso .versoEnum = ClGlobal.E_VERSO.Terreno) Then
                                    Select Case .TipoOpaca
                                        Case clProprietaProgetto.E_TIPO_OPACA.E_COPERTURA, clProprietaProgetto.E_TIPO_OPACA.E_SOFFITTO
                                            combo.Items.Add(Strutture_DammiNodo(n, tbOPACA, chiaveCOPERTURA))
                                    End Select
                                End If
                        End Select
                    Case Else
                End Select
            End With
        Next

        combo.Items.Add(Strutture_DammiNodo(-1, tbOPACA, chiaveCOPERTURA))
        combo.DisplayMember = "Text"
        combo.EndUpdate()

    End Sub
End Class

' A Syncfusion grid user control that lists a project's building structures for viewing and
' editing: windows only, or every other kind, as chosen by SoloFinestre. The constructor builds
' the columns and combo lists, New_Load fills the rows from frmMAIN.ilProgetto.strutture, and
' Registra writes the rows back, replacing only that category. Rows can also come from the
' archive, through the selector control, drag and drop, the archive dialog or
' CopiaStruttureFinestre/CopiaStruttureOpache. Hidden columns carry each row's GUID, archive id
' and previous insulation values, and the GUID lets aggiornaID, aggiornaU and annullaIntervento
' find a row later. Hover buttons placed beside the nome cell delete, move or insert rows, and the
' vis array remembers which of them were shown.
Imports BRALEREX
Imports System.Data.SqlServerCe
Imports System.Globalization
Imports Syncfusion.Windows.Forms.Grid

Public Class ctrStrutture

    ''' <summary>
    ''' Row kinds returned by tipoRiga: Nulla for a header, out-of-range or tipo-less row, Elemento
    ''' for a row with a tipo.
    ''' </summary>
    Public Enum E_RIGA
        Nulla
        Elemento
    End Enum

    ''' <summary>
    ''' Grid column indices; column 0 is the row header column and row 0 the caption row. Columns
    ''' from Yie onward are hidden in initGridBase and hold data for Registra and the archive calls.
    ''' </summary>
    Public Enum ECOL
        tipo = 1
        codice = 2
        nome = 3
        S = 4
        L = 5
        H1 = 6
        verso = 7
        U = 8
        Yie = 9
        GUID = 10
        iddb = 11
        precalcolata = 12
        posisolante = 13
        isolante = 14
        oldposisolante = 15
        oldisolante = 16
    End Enum

    ''' <summary>
    ''' Set True whenever a key is typed into a cell; nothing in this control resets it.
    ''' </summary>
    Public Modificato As Boolean

    ''' <summary>
    ''' Picks the category the grid handles; initGridBase, New_Load, Registra, eliminaDaDb and
    ''' BordoSinistroGriglia all branch on it.
    ''' </summary>
    Public SoloFinestre As Boolean

    ''' <summary>
    ''' CStr(1.5) is formatted with the current culture, so the character at index 1 is its decimal
    ''' separator: "1.5" gives "." and "1,5" gives ",".
    ''' </summary>
    Private sepDec As String = CStr(1.5).Substring(1, 1)
    ''' <summary>
    ''' Choice list shared by every verso combo cell; initGridBase fills it once, with only
    ''' "Esterno" for windows.
    ''' </summary>
    Private pVerso As New Collections.Specialized.StringCollection
    Private pPosIsolante As New Collections.Specialized.StringCollection
    ''' <summary>
    ''' Remembered visibility of the row buttons, by index: 0 delete, 1 duplicate, 2 up, 3 down.
    ''' spostaPulsanti writes it, accendiPulsanti reads it back, and TopRowChanged clears it.
    ''' </summary>
    Private vis(4) As Boolean

    Sub New(_soloFinestre As Boolean)

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' SoloFinestre has to be set before initGridBase, because the header caption, the hidden
        ' columns and the direction list all depend on it.
        SoloFinestre = _soloFinestre
        initGridBase()
    End Sub

    ''' <summary>
    ''' Deletes the archive record behind a grid row from the current relation database, in the
    ''' window or opaque collection according to SoloFinestre. Rows with iddb 0 or less were never
    ''' stored and are skipped. If reading iddb fails, selI stays 0 and nothing is deleted. A record
    ''' that another row (a duplicate) still uses is kept. Returns False when the deletion fails.
    ''' </summary>
    Private Function eliminaDaDb(ByVal riga As Integer) As Boolean

        On Error Resume Next

        If riga <= 0 Then Return True

        Dim selI As Integer
        Dim db As String = Strumenti.Programma.Nome_dbRelazioneCorrente(Archivi.ClGlobal.folderTemp)

        selI = foglio(riga, ECOL.iddb).CellValue

        If selI <= 0 Then Return True

        For r As Integer = 1 To foglio.RowCount
            If r <> riga AndAlso foglio(r, ECOL.iddb).Text = selI.ToString Then Return True
        Next

        If SoloFinestre Then Return Archivi.Elementi.clCollezioneFinestre.Elimina(db, selI, Nothing)
        Return Archivi.Elementi.clCollezioneOpache.Elimina(db, selI, Nothing)

    End Function

#Region "Eventi Grid"


    Private Sub initGridBase()
        spegniPulsanti()
        Strumenti.Griglia.initGrigliaMetro(foglio)

        foglio.Properties.DisplayVertLines = False
        foglio.MarkColHeader = False
        foglio.MarkRowHeader = False
        foglio.Model.Options.NumberedColHeaders = False
        foglio.Model.Options.NumberedRowHeaders = False
        foglio.DefaultRowHeight = 30

        ' Column 0 is kept narrow; MouseMove sizes the insert button and centres the archive
        ' button on it.
        foglio.ColWidthEntries.Add(New GridColWidth(0, 30))
        foglio.ColWidthEntries.Add(New GridColWidth(ECOL.verso, 130))
        foglio.ColWidthEntries.Add(New GridColWidth(ECOL.posisolante, 130))
        foglio.ColWidthEntries.Add(New GridColWidth(ECOL.isolante, 100))
        foglio.ColWidthEntries.Add(New GridColWidth(ECOL.tipo, 130))
        foglio.ColWidthEntries.Add(New GridColWidth(ECOL.U, 100))

        foglio.RowHeightEntries.Add(New GridRowHeight(0, 36))

        foglio.Properties.GridLineColor = Color.FromArgb(230, 230, 230)
        foglio.Properties.RowHeaders = False
        foglio.Properties.BackgroundColor = Color.White
        foglio.AllowDrop = True
        foglio.Font = New Font("Segoe UI", 10)
        foglio.ActivateCurrentCellBehavior = GridCellActivateAction.ClickOnCell
        foglio.ListBoxSelectionMode = SelectionMode.None
        foglio.EnterKeyBehavior = GridDirectionType.Down

        foglio.Model.Options.WrapCellBehavior = GridWrapCellBehavior.WrapRow

        foglio.BaseStylesMap("Standard").StyleInfo.ShowButtons = GridShowButtons.Show
        foglio.BaseStylesMap("Standard").StyleInfo.Trimming = StringTrimming.EllipsisCharacter
        foglio.BaseStylesMap("Standard").StyleInfo.VerticalAlignment = GridVerticalAlignment.Middle
        ' Numeric text in the cells is interpreted with the installed UI culture, the same culture
        ' sepDec was taken from.
        foglio.BaseStylesMap("Standard").StyleInfo.CultureInfo = My.Computer.Info.InstalledUICulture
        foglio.BaseStylesMap("Standard").StyleInfo.WrapText = False

        foglio.CutPaste.ClipboardFlags = foglio.CutPaste.ClipboardFlags And Not GridDragDropFlags.ColHeader
        foglio.CutPaste.ClipboardFlags = foglio.CutPaste.ClipboardFlags And Not GridDragDropFlags.ColHeader

        ' ColCount 16 matches the last ECOL value, oldisolante, so every enum index is a real
        ' column.
        foglio.ColCount = 16
        ' Column 2 is codice. The second range hides Yie, GUID, iddb and precalcolata, and the
        ' third the two old insulation columns.
        foglio.HideCols.SetRange(2, 2, True) ' Codice   
        foglio.HideCols.SetRange(ECOL.Yie, ECOL.precalcolata, True)
        foglio.HideCols.SetRange(ECOL.oldposisolante, ECOL.oldisolante, True)

        ' The grid starts with six empty rows; New_Load and the copy methods resize it.
        foglio.RowCount = 6

        foglio(0, ECOL.tipo).Text = CStr(IIf(SoloFinestre, "FINESTRA", "STRUTTURE"))
        foglio(0, ECOL.tipo).TextColor = Color.Black
        foglio(0, ECOL.codice).Text = "CODICE"
        foglio(0, ECOL.nome).Text = "NOME"
        foglio(0, ECOL.verso).Text = "VERSO"
        foglio(0, ECOL.L).Text = "L [cm]"
        foglio(0, ECOL.H1).Text = "H [cm]"
        foglio(0, ECOL.U).Text = "U [W/m²K]"
        foglio(0, ECOL.S).Text = "S [mm]"
        foglio(0, ECOL.isolante).Text = "Siso [mm]"
        foglio(0, ECOL.posisolante).Text = "ISOLANTE"

        ' Windows have no thickness or insulation, so S and both insulation columns are hidden;
        ' other structures have no width and height, so L and H are hidden.
        If SoloFinestre Then
            foglio.HideCols.SetRange(ECOL.S, ECOL.S, True)
            foglio.HideCols.SetRange(ECOL.posisolante, ECOL.isolante, True)
            pVerso.AddRange({"Esterno"})
        Else
            foglio.HideCols.SetRange(ECOL.L, ECOL.H1, True)
            pVerso.AddRange({"Esterno",
                             "Altro impianto",
                             "Terreno",
                             "Locale interno",
                             "Vano scala",
                             "Cantina-Garage",
                             "Sottotetto",
                             "Altro non riscaldato"})
        End If

        pPosIsolante.AddRange({"-", "Interno", "Esterno", "Insufflaggio"})

        ' Combo styles are set per cell, so they only cover the rows that exist now; SistemaCombos
        ' is run again after loading, copying and editing.
        SistemaCombos()

        foglio.ColStyles(ECOL.tipo).CellTipText = "Tipo di struttura"
        foglio.ColStyles(ECOL.nome).CellTipText = "Nome della struttura"
        foglio.ColStyles(ECOL.S).CellTipText = "Spessore in millimetri della struttura"
        foglio.ColStyles(ECOL.H1).CellTipText = "Altezza del serramento in centimetri"
        foglio.ColStyles(ECOL.L).CellTipText = "Larghezza del serramento in centimetri"
        foglio.ColStyles(ECOL.verso).CellTipText = "Verso di dispersione del calore"
        foglio.ColStyles(ECOL.U).CellTipText = "Trasmittanza della struttura"
        foglio.ColStyles(ECOL.isolante).CellTipText = "Spessore in millimetri di uno strato migliorativo di materiale isolante"
        foglio.ColStyles(ECOL.posisolante).CellTipText = "Presenza e posizione di uno strato migliorativo di materiale isolante"

        'allineamento numeri a destra
        foglio.ColStyles(ECOL.S).HorizontalAlignment = GridHorizontalAlignment.Right
        foglio.ColStyles(ECOL.L).HorizontalAlignment = GridHorizontalAlignment.Right
        foglio.ColStyles(ECOL.H1).HorizontalAlignment = GridHorizontalAlignment.Right
        foglio.ColStyles(ECOL.U).HorizontalAlignment = GridHorizontalAlignment.Right
        foglio.ColStyles(ECOL.isolante).HorizontalAlignment = GridHorizontalAlignment.Right

        ' tutte le caselle sono statiche, tranne le celle di input ed i combo
        For i = 1 To foglio.ColCount
            ' Column styles make every column static except the two insulation columns; the nome
            ' and verso cells take the cell types SistemaCombos sets on them.
            If Not i = ECOL.posisolante And Not i = ECOL.isolante Then foglio.ColStyles(i).CellType = "Static"
        Next i

        'Vediamo
        GridFormulaCellRenderer.ForceEditWhenActivated = False
        ' Formula cells parse decimals with the same separator the key handler forces on typed
        ' input.
        GridFormulaEngine.ParseDecimalSeparator = CChar(sepDec)

        BordoSinistroGriglia()

    End Sub

    ''' <summary>
    ''' Walks every row, empty ones included, and sets nome static and verso and posisolante as
    ''' exclusive combos, so only list values can be chosen.
    ''' </summary>
    Private Sub SistemaCombos()

        On Error Resume Next

        Dim col As Integer

        For r As Integer = 1 To foglio.RowCount

            col = ECOL.nome
            foglio(r, col).CellType = "Static"

            col = ECOL.verso
            foglio(r, col).ChoiceList = pVerso
            foglio(r, col).CellType = "ComboBox"
            foglio(r, col).AutoCompleteInEditMode = GridComboSelectionOptions.Both
            foglio(r, col).DropDownStyle = GridDropDownStyle.Exclusive
            foglio(r, col).ShowButtons = GridShowButtons.Show

            col = ECOL.posisolante
            foglio(r, col).ChoiceList = pPosIsolante
            foglio(r, col).CellType = "ComboBox"
            foglio(r, col).AutoCompleteInEditMode = GridComboSelectionOptions.Both
            foglio(r, col).DropDownStyle = GridDropDownStyle.Exclusive
            foglio(r, col).ShowButtons = GridShowButtons.Show

        Next


    End Sub


    ''' <summary>
    ''' Draws the grey outer borders: left on the tipo column, right on the last visible column,
    ''' which is U for windows and isolante otherwise. It then resizes nome, because the copy and
    ''' insert paths call this after changing rows.
    ''' </summary>
    Private Sub BordoSinistroGriglia()

        On Error Resume Next

        ' The loop starts at 0 so the caption row gets the borders too.
        For r As Integer = 0 To foglio.RowCount

            If Not foglio(r, 1).Borders.HasLeft Then foglio(r, ECOL.tipo).Borders.Left = Strumenti.Griglia.bordoGrigio220
            If SoloFinestre Then
                If Not foglio(r, ECOL.U).Borders.HasRight Then foglio(r, ECOL.U).Borders.Right = Strumenti.Griglia.bordoGrigio220
            Else
                If Not foglio(r, ECOL.isolante).Borders.HasRight Then foglio(r, ECOL.isolante).Borders.Right = Strumenti.Griglia.bordoGrigio220
            End If
        Next

        SistemaColonne()
    End Sub

    ''' <summary>
    ''' Rows are filled from 1 in project order, skipping structures outside the category. RowCount
    ''' is set from the whole collection's size, so filtered-out items leave extra empty rows at the
    ''' end.
    ''' </summary>
    Public Sub New_Load()

        On Error Resume Next

        foglio.RowCount = frmMAIN.ilProgetto.strutture.Count + 1

        Dim i As Integer
        For k As Integer = 0 To frmMAIN.ilProgetto.strutture.Count - 1

            If SoloFinestre Then
                If frmMAIN.ilProgetto.strutture(k).tipo <> "Finestra" Then Continue For
            Else
                If frmMAIN.ilProgetto.strutture(k).tipo = "Finestra" Then Continue For
            End If
            i += 1

            With frmMAIN.ilProgetto.strutture(k)

                foglio(i, ECOL.codice).Text = .codice
                foglio(i, ECOL.nome).Text = .nome
                foglio(i, ECOL.tipo).Text = .tipo
                foglio(i, ECOL.verso).Text = .verso
                foglio(i, ECOL.L).Text = CStr(.L)
                foglio(i, ECOL.H1).Text = CStr(.H1)
                foglio(i, ECOL.U).Text = CStr(.U)
                foglio(i, ECOL.S).Text = CStr(.S)
                foglio(i, ECOL.GUID).Text = .guid
                foglio(i, ECOL.iddb).Text = CStr(.iddb)
                foglio(i, ECOL.isolante).Text = CStr(.Sisolante)
                foglio(i, ECOL.posisolante).Text = .posIsolante
                foglio(i, ECOL.precalcolata).Text = CStr(IIf(.precalcolata, "1", "0"))
                ' The old insulation columns start equal to the current ones, so an insulation
                ' change made later can be compared with what was loaded.
                foglio(i, ECOL.oldposisolante).Text = .posIsolante
                foglio(i, ECOL.oldisolante).Text = CStr(.Sisolante)
            End With
        Next

        SistemaCombos()
        BordoSinistroGriglia()

    End Sub

    ''' <summary>
    ''' Normalizza runs first so every row has a GUID, name, code and direction before it is stored.
    ''' The category's structures are then removed from the project, and one new clStruttura is
    ''' added for each grid row with a tipo, in grid order.
    ''' </summary>
    Public Sub Registra()

        On Error Resume Next

        Normalizza()

        'salvo da qualche parte i vani della tabella che intendo modificare
        Dim daEliminare As New List(Of ProgettoPDC.clStruttura)
        If SoloFinestre Then
            For Each vano In frmMAIN.ilProgetto.strutture
                If vano.tipo = "Finestra" Then daEliminare.Add(vano)
            Next
        Else
            For Each vano In frmMAIN.ilProgetto.strutture
                If Not vano.tipo = "Finestra" Then daEliminare.Add(vano)
            Next
        End If

        'elimino dal progetto i vani che sto modificando
        For Each vano In daEliminare
            frmMAIN.ilProgetto.strutture.Remove(vano)
        Next

        'ore registro le nuove modifiche
        For k As Integer = 1 To foglio.RowCount


            ' Rows without a tipo are blank and are not stored.
            If foglio(k, ECOL.tipo).Text = "" Then Continue For
            Dim nuovaElemento As New ProgettoPDC.clStruttura

            With nuovaElemento
                .guid = foglio(k, ECOL.GUID).Text
                ' An empty iddb becomes 0, which eliminaDaDb treats as never saved in the archive.
                .iddb = CInt(IIf(foglio(k, ECOL.iddb).Text = "", 0, foglio(k, ECOL.iddb).Text))
                .codice = foglio(k, ECOL.codice).Text

                .precalcolata = (foglio(k, ECOL.precalcolata).Text = "1")
                .nome = foglio(k, ECOL.nome).Text
                .tipo = foglio(k, ECOL.tipo).Text
                If foglio(k, ECOL.verso).Text = "" Then foglio(k, ECOL.verso).Text = "Esterno"
                .verso = foglio(k, ECOL.verso).Text
                ' Cells that are not numeric, such as "-" in L for a wall, leave that field at the
                ' value a new clStruttura starts with.
                If IsNumeric(foglio(k, ECOL.L).Text) Then .L = CSng(foglio(k, ECOL.L).Text)
                If IsNumeric(foglio(k, ECOL.H1).Text) Then .H1 = CSng(foglio(k, ECOL.H1).Text)
                If IsNumeric(foglio(k, ECOL.U).Text) Then .U = CSng(foglio(k, ECOL.U).Text)
                If IsNumeric(foglio(k, ECOL.S).Text) Then .S = CSng(foglio(k, ECOL.S).Text)
                If IsNumeric(foglio(k, ECOL.isolante).Text) Then .Sisolante = CSng(foglio(k, ECOL.isolante).Text)
                .posIsolante = foglio(k, ECOL.posisolante).Text
                .oldposIsolante = foglio(k, ECOL.oldposisolante).Text
                If IsNumeric(foglio(k, ECOL.oldisolante).Text) Then .oldSisolante = CSng(foglio(k, ECOL.oldisolante).Text)

            End With

            frmMAIN.ilProgetto.strutture.Add(nuovaElemento)

        Next

    End Sub

    ''' <summary>
    ''' Stores the archive id for the first row whose GUID matches, so a later deletion can find the
    ''' record. No match leaves the grid unchanged.
    ''' </summary>
    Public Sub aggiornaID(_guid As String, nuovoid As Integer)

        On Error Resume Next
        'aggiorno la griglia
        For k As Integer = 1 To foglio.RowCount
            If foglio(k, ECOL.tipo).Text = "" Then Continue For
            If foglio(k, ECOL.GUID).Text = _guid Then
                foglio(k, ECOL.iddb).Text = CStr(nuovoid)
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Writes U with three decimals, formatted in the current culture: 0.3456 becomes "0.346" or
    ''' "0,346".
    ''' </summary>
    Public Sub aggiornaU(_guid As String, U As Single)

        On Error Resume Next

        'aggiorno la griglia
        For k As Integer = 1 To foglio.RowCount
            If foglio(k, ECOL.tipo).Text = "" Then Continue For
            If foglio(k, ECOL.GUID).Text = _guid Then
                foglio(k, ECOL.U).Text = U.ToString("N3")
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Copies the current insulation values into the old columns of the matching row, so Registra
    ''' then stores old and current values that are equal.
    ''' </summary>
    Public Sub annullaIntervento(_guid As String)

        On Error Resume Next

        'aggiorno la griglia
        For k As Integer = 1 To foglio.RowCount
            If foglio(k, ECOL.tipo).Text = "" Then Continue For
            If foglio(k, ECOL.GUID).Text = _guid Then
                foglio(k, ECOL.oldisolante).Text = foglio(k, ECOL.isolante).Text
                foglio(k, ECOL.oldposisolante).Text = foglio(k, ECOL.posisolante).Text
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Only an OK result copies anything, and it goes through CopiaStrutture with its
    ''' duplicate-GUID check.
    ''' </summary>
    Public Sub MostraArchivio()
        On Error Resume Next

        btnHoverArchivio.Visible = False

        Dim frmSelezSt As New frmSelezionaStrutture

        If frmSelezSt.ShowDialog = DialogResult.OK Then CopiaStrutture(frmSelezSt.selezione)

    End Sub

    Public Sub Normalizza()

        'Normalizzo la griglia ovvero: tutte le righe devono avere un GUID,
        'ogni nuova riga inserita dovrà avere un codice e un nome 
        On Error Resume Next
        Dim s As String

        Dim elencoCodici As New List(Of String)
        Dim elencoNomi As New List(Of String)

        ' First pass: gathers the codes and names already in use, lowercased, and gives a new GUID
        ' to each filled row that has none.
        For k As Integer = 1 To foglio.RowCount
            If foglio(k, ECOL.tipo).Text = "" Then Continue For
            If foglio(k, ECOL.codice).Text <> "" Then elencoCodici.Add(foglio(k, ECOL.codice).Text.ToLower)
            If foglio(k, ECOL.nome).Text <> "" Then elencoNomi.Add(foglio(k, ECOL.nome).Text.ToLower)
            If foglio(k, ECOL.GUID).Text = "" Then foglio(k, ECOL.GUID).Text = Guid.NewGuid.ToString
        Next

        For k As Integer = 1 To foglio.RowCount

            If foglio(k, ECOL.tipo).Text = "" Then Continue For

            s = ""
            ' A blank name takes the first "tipo n" not yet used, with n from 1 to 100 and no
            ' regard to case. With "Parete 1" taken the row becomes "Parete 2". If all hundred are
            ' taken the name stays blank.
            If foglio(k, ECOL.nome).Text = "" Then
                'assegno il nome della prima struttura disponibile
                For i As Integer = 1 To 100
                    s = foglio(k, ECOL.tipo).Text & " " & i.ToString
                    If Not elencoNomi.Contains(s.ToLower) Then
                        foglio(k, ECOL.nome).Text = s
                        Exit For
                    End If
                Next
            End If
            ' The name just given is recorded, so the next blank row of the same tipo gets the
            ' next number.
            elencoNomi.Add(foglio(k, ECOL.nome).Text.ToLower)


            s = ""

            If foglio(k, ECOL.verso).Text = "" Then foglio(k, ECOL.verso).Text = "Esterno"

            ' Codes are filled the same way as names, from their own list.
            If foglio(k, ECOL.codice).Text = "" Then
                'assegno il codice della prima struttura disponibile
                For i As Integer = 1 To 100
                    s = foglio(k, ECOL.tipo).Text & " " & i.ToString
                    If Not elencoCodici.Contains(s.ToLower) Then
                        foglio(k, ECOL.codice).Text = s
                        Exit For
                    End If
                Next
            End If
            ' s is non-empty only when the code was blank and the loop ran; it then holds the last
            ' candidate tried.
            If s <> "" Then elencoCodici.Add(s.ToLower)
        Next

        RimuoviDoppioni()

    End Sub

    ''' <summary>
    ''' Gives repeated names a numbered suffix. The dictionary compares names exactly, so "Parete"
    ''' and "parete" both stay, while a second "Parete 1" becomes "Parete 1 (1)". The result is the
    ''' last name built, and the callers here do not use it.
    ''' </summary>
    Private Function RimuoviDoppioni() As String

        On Error Resume Next

        RimuoviDoppioni = ""

        Dim elencoNomi As New Dictionary(Of String, String)
        Dim elencoDoppi As New List(Of Integer)

        For k As Integer = 1 To foglio.RowCount
            If foglio(k, ECOL.tipo).Text = "" Then Continue For
            If elencoNomi.ContainsKey(foglio(k, ECOL.nome).Text) Then
                elencoDoppi.Add(k)
            Else
                elencoNomi.Add(foglio(k, ECOL.nome).Text, foglio(k, ECOL.nome).Text)
            End If
        Next

        If elencoDoppi.Count > 0 Then
            ' Each duplicate takes the first free " (i)" up to 1000, and that name is added at
            ' once so a third copy gets " (2)".
            For Each indice In elencoDoppi
                RimuoviDoppioni = ""
                For i As Integer = 1 To 1000
                    RimuoviDoppioni = foglio(indice, ECOL.nome).Text & String.Format(" ({0})", i.ToString)
                    If Not elencoNomi.ContainsKey(RimuoviDoppioni) Then
                        foglio(indice, ECOL.nome).Text = RimuoviDoppioni
                        elencoNomi.Add(RimuoviDoppioni, RimuoviDoppioni)
                        Exit For
                    End If
                Next
            Next

        End If

    End Function

    ''' <summary>
    ''' Returns seme plus the first number from 1 to 100 whose result, lowercased, matches no code
    ''' in any row. Returns an empty string when all hundred are used.
    ''' </summary>
    Private Function calcolaCodice(ByVal seme As String, ByVal riga As Integer) As String

        Dim elencoCodici As New List(Of String)

        For k As Integer = 1 To foglio.RowCount
            elencoCodici.Add(foglio(k, ECOL.codice).Text.ToLower)
        Next

        For k As Integer = 1 To 100
            calcolaCodice = seme & " " & k.ToString
            If Not elencoCodici.Contains(calcolaCodice.ToLower) Then Exit Function
        Next

        calcolaCodice = ""

    End Function

    ''' <summary>
    ''' Gives nome whatever width the other visible columns leave. With bounds 900 px wide and the
    ''' others summing to 700 px, nome gets 200 px.
    ''' </summary>
    Private Sub SistemaColonne()

        On Error Resume Next

        'non faccio nulla se il controllo non è visibile
        If foglio.Visible Then foglio.ColWidths(ECOL.nome) = foglio.GridBounds.Width - CalcolaLColonneVisibili(True)
    End Sub

    Public Function haFocus() As Boolean
        Return foglio.Focused
    End Function

    Public Sub sistema()
        SistemaColonne()
    End Sub

#End Region

    ''' <summary>
    ''' Sums the widths of all non-hidden columns, 0 to ColCount, in the implicit return variable,
    ''' which starts at 0. Nome is left out when asked, so SistemaColonne can give it the rest.
    ''' </summary>
    Private Function CalcolaLColonneVisibili(Optional escludiElemento As Boolean = False) As Integer
        For i As Integer = 0 To foglio.ColCount
            If escludiElemento AndAlso i = ECOL.nome Then Continue For
            If foglio.GetColHidden(i) = False Then CalcolaLColonneVisibili += foglio.ColWidths(i)
        Next
    End Function

    ''' <summary>
    ''' Hides the row buttons without touching vis, so accendiPulsanti can bring the same ones back.
    ''' </summary>
    Private Sub spegniPulsanti()
        btnhoverElimina.Visible = False
        btnHoverDuplica.Visible = False
        btnHoverUp.Visible = False
        btnHoverDown.Visible = False
    End Sub

    ''' <summary>
    ''' Shows the row buttons again as spostaPulsanti last left them; the duplicate button is always
    ''' kept hidden.
    ''' </summary>
    Public Sub accendiPulsanti()

        btnhoverElimina.BringToFront()
        btnHoverDuplica.BringToFront()
        btnHoverUp.BringToFront()
        btnHoverDown.BringToFront()

        btnhoverElimina.Visible = vis(0)
        btnHoverDuplica.Visible = False
        btnHoverUp.Visible = vis(2)
        btnHoverDown.Visible = vis(3)

    End Sub

    ''' <summary>
    ''' Places the buttons in a row from right to left, starting at the right edge of the active
    ''' row's nome cell: delete, then up, down and duplicate, each one button-width further left.
    ''' The cell rectangle is shifted by the grid's location to turn it into the control's
    ''' coordinates.
    ''' </summary>
    Private Sub spostaPulsanti(riga As Integer, col As Integer)

        If foglio.CurrentCellRenderer Is Nothing Then Exit Sub

        Dim rect As Rectangle = foglio.CurrentCellRenderer.GetCellBoundsCore(riga, ECOL.nome)
        rect.Offset(rect.Width - 1, 0) 'spostamento a destra
        rect.Offset(foglio.Location)

        'posiziono il pulsante elimina
        btnhoverElimina.Height = rect.Height - 3
        btnhoverElimina.Left = rect.Left - btnHoverDown.Width - 1
        btnhoverElimina.Top = rect.Top + 1
        btnhoverElimina.Visible = True
        btnhoverElimina.BringToFront()
        vis(0) = True

        btnHoverUp.Height = btnhoverElimina.Height
        btnHoverUp.Location = New Point(btnhoverElimina.Location.X - btnhoverElimina.Width, btnhoverElimina.Location.Y)
        ' Up and down are offered only on rows that have a tipo.
        btnHoverUp.Visible = (tipoRiga(riga) <> E_RIGA.Nulla)
        btnHoverUp.BringToFront()
        vis(2) = btnHoverUp.Visible

        btnHoverDown.Height = btnhoverElimina.Height
        btnHoverDown.Location = New Point(btnHoverUp.Location.X - btnHoverUp.Width, btnHoverUp.Location.Y)
        btnHoverDown.Visible = tipoRiga(riga) <> E_RIGA.Nulla
        btnHoverDown.BringToFront()
        vis(3) = btnHoverDown.Visible

        btnHoverDuplica.Height = btnhoverElimina.Height
        btnHoverDuplica.Location = New Point(btnHoverDown.Location.X - btnHoverDown.Width, btnHoverDown.Location.Y)
        btnHoverDuplica.Visible = False
        btnHoverDuplica.BringToFront()
        vis(1) = btnHoverDuplica.Visible

    End Sub

    Private Function tipoRiga(riga As Integer) As E_RIGA
        'ritorna il tipo di riga
        If riga <= 0 OrElse riga > foglio.RowCount Then Return E_RIGA.Nulla
        If foglio(riga, ECOL.tipo).Text = "" Then Return E_RIGA.Nulla
        Return E_RIGA.Elemento
    End Function

    Private Function rigaProtetta(riga As Integer) As Boolean
        Return riga <= 0
    End Function

    ''' <summary>
    ''' Da and A both take the top row of the first selection, or else the current row, so only one
    ''' row is ever removed.
    ''' </summary>
    Private Sub getDaA(ByRef Da As Integer, ByRef A As Integer)
        If foglio.Selections.Ranges.Count > 0 Then
            Da = foglio.Selections.Ranges(0).Top
            A = foglio.Selections.Ranges(0).Top
        Else
            Da = foglio.CurrentCell.RowIndex
            A = foglio.CurrentCell.RowIndex
        End If
    End Sub

    Private Sub UpRiga()

        'sposto su una riga selezionata
        On Error Resume Next

        If foglio.CurrentCell Is Nothing Then Exit Sub
        Dim r As Integer = foglio.CurrentCell.RowIndex
        If r <= 0 Then Exit Sub

        ' Row 1 cannot go higher; the exclamation sound is played instead.
        If r > 1 Then
            foglio.Rows.MoveRange(r, r - 1)
        Else
            My.Computer.Audio.PlaySystemSound(Media.SystemSounds.Exclamation)
        End If

    End Sub

    Private Sub DownRiga()
        'sposto giù una riga selezionata
        On Error Resume Next

        If foglio.CurrentCell Is Nothing Then Exit Sub
        Dim r As Integer = foglio.CurrentCell.RowIndex
        If r <= 0 Then Exit Sub
        ' A row does not move down past the last filled row, into the blank rows below it.
        If foglio(r + 1, ECOL.nome).Text.Trim = "" Then Exit Sub

        foglio.Rows.MoveRange(r, r + 1)

    End Sub

    ''' <summary>
    ''' Builds a code from the first three letters of tipo, upper-cased: "Parete" gives "Par 1" and
    ''' then "PAR 1".
    ''' </summary>
    Private Sub SistemaCodice(ByVal r As Integer)

        Dim el As String = foglio(r, ECOL.tipo).Text

        If foglio(r, ECOL.codice).Text = "" And el <> "" Then
            foglio(r, ECOL.codice).Text = calcolaCodice(el.Substring(0, 3), r).ToUpper
        End If
    End Sub

    Private Sub SistemaVerso(ByVal r As Integer)
        If foglio(r, ECOL.verso).Text = "" Then foglio(r, ECOL.verso).Text = "Esterno"
    End Sub

    Private Sub SistemaCelle(ByVal r As Integer, c As Integer, testo As String, zero As Boolean)

        On Error Resume Next

        If testo = "" Then Exit Sub

        ' The S cell's Tag remembers the tipo last applied, so the placeholder layout is rewritten
        ' only when tipo changes.
        If foglio(r, ECOL.S).Tag Is Nothing OrElse foglio(r, ECOL.S).Tag.ToString <> testo Then
            foglio(r, ECOL.S).Tag = testo

            ' Windows have no thickness and thermal bridges have none of the three sizes, so those
            ' cells show "-". zero resets the sizes that are kept: L and H for a window, or a
            ' blank S for other types.
            Select Case testo.ToLower
                Case "finestra"
                    foglio(r, ECOL.S).Text = "-"
                    If zero Then foglio(r, ECOL.L).Text = "0"
                    If zero Then foglio(r, ECOL.H1).Text = "0"

                Case "ponte termico"
                    foglio(r, ECOL.S).Text = "-"
                    foglio(r, ECOL.L).Text = "-"
                    foglio(r, ECOL.H1).Text = "-"

                Case Else
                    If zero AndAlso foglio(r, ECOL.S).Text = "" Then foglio(r, ECOL.S).Text = "0"
                    foglio(r, ECOL.L).Text = "-"
                    foglio(r, ECOL.H1).Text = "-"

            End Select

        End If

    End Sub

    ''' <summary>
    ''' A U that is missing, not numeric, or zero or below is replaced by the suggestion from
    ''' consigliaU.
    ''' </summary>
    Private Sub SistemaU(ByVal r As Integer)

        On Error Resume Next

        Dim el As String = foglio(r, ECOL.tipo).Text
        Dim u As Single

        If el <> "" Then
            If IsNumeric(foglio(r, ECOL.U).Text) Then u = CSng(foglio(r, ECOL.U).Text)
            If u <= 0 Then foglio(r, ECOL.U).Text = CStr(consigliaU(r))
        End If

    End Sub

    ''' <summary>
    ''' Suggests a U from tipo, matched without regard to case, and from the project's glazing or
    ''' insulation level. A wall with Isolamento 2 gets 0.7, and a window with Serramenti 4 gets 1.
    ''' A tipo not listed returns 0.
    ''' </summary>
    Private Function consigliaU(ByVal r As Integer) As Single

        On Error Resume Next

        Dim el As String = foglio(r, ECOL.tipo).Text

        Select Case el.ToLower

            Case "finestra"

                Select Case frmMAIN.ilProgetto.Serramenti
                    Case 0 'gas
                        consigliaU = 5
                    Case 1 'triplo vetro
                        consigliaU = 3
                    Case 2 'triplo con gap triplo e gas
                        consigliaU = 2
                    Case 3 'triplo con gap 4-6-4 bassiemissivo
                        consigliaU = 2.5
                    Case 4 'Vetrocamera BE
                        consigliaU = 1
                    Case Else
                        consigliaU = 5
                End Select

            Case "ponte termico"
                consigliaU = 0

            Case "soffitto", "copertura"

                Select Case frmMAIN.ilProgetto.Isolamento
                    Case 0 'poco
                        consigliaU = 1.5
                    Case 1 'medio
                        consigliaU = 1
                    Case 2 'buono
                        consigliaU = 0.7
                    Case 3 'ottimo
                        consigliaU = 0.2
                    Case Else
                        consigliaU = 1.5
                End Select

            Case "pavimento"

                Select Case frmMAIN.ilProgetto.Isolamento
                    Case 0 'poco
                        consigliaU = 1.5
                    Case 1 'medio
                        consigliaU = 1
                    Case 2 'buono
                        consigliaU = 0.7
                    Case 3 'ottimo
                        consigliaU = 0.2
                    Case Else
                        consigliaU = 1.5
                End Select

            Case "parete"

                Select Case frmMAIN.ilProgetto.Isolamento
                    Case 0 'poco
                        consigliaU = 1.5
                    Case 1 'medio
                        consigliaU = 1
                    Case 2 'buono
                        consigliaU = 0.7
                    Case 3 'ottimo
                        consigliaU = 0.2
                    Case Else
                        consigliaU = 1.5
                End Select

            ' Doors and shutter boxes have only three levels: 6 for level 0, 1 for level 3, and 4
            ' for any other.
            Case "porta"
                Select Case frmMAIN.ilProgetto.Isolamento
                    Case 0 'poco
                        consigliaU = 6
                    Case 3 'ottimo
                        consigliaU = 1
                    Case Else
                        consigliaU = 4
                End Select

            Case "cassonetto"
                Select Case frmMAIN.ilProgetto.Isolamento
                    Case 0 'poco
                        consigliaU = 6
                    Case 3 'ottimo
                        consigliaU = 1
                    Case Else
                        consigliaU = 4
                End Select
        End Select

    End Function

    Private Function Domanda(da As Integer, a As Integer) As Boolean
        ' The answer is True only for Yes.
        Dim s As String = CStr(IIf(da = a, "la struttura", "le righe selezionate"))
        If MsgBox(String.Format("Elimino {0}?", s), MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "BRALEREX") = MsgBoxResult.No Then Return False
        Return True
    End Function

    ''' <summary>
    ''' Appends after the last row with a tipo and skips any item whose GUID is already in the
    ''' grid. Item3 is split on "|" into GUID, code, direction, iddb and precalcolata. Item1 is
    ''' tipo, Item2 name, Item4 S, Item5 L, Item6 H and Item7 U.
    ''' </summary>
    Private Sub CopiaStrutture(ByVal selezione)

        'copio gli elementi selezionati provenienteti dal controllo con la tabella della relazione
        On Error Resume Next

        ' New rows go right after the last row that has a tipo, so blank rows in between are kept
        ' and later blank rows are reused.
        Dim row As Integer = 0

        foglio.BeginUpdate()

        For rowGriglia As Integer = foglio.RowCount To 1 Step -1
            If foglio(rowGriglia, ECOL.tipo).Text <> "" Then
                row = rowGriglia
                Exit For
            End If
        Next

        row += 1

        'Cerco se l'elemento è già presente in Progetto 
        Dim elencoCodici As New List(Of String)
        For r As Integer = 1 To foglio.RowCount
            If foglio(r, ECOL.tipo).Text <> "" Then elencoCodici.Add(foglio(r, ECOL.GUID).Text)
        Next

        'Continua solo se trova qualche elemento selezionato
        Dim ni = 0 'conta il numero di strutture trasferibili nella griglia

        ' selezione has no declared type, so Count and Item1 to Item7 are resolved late-bound at
        ' run time.
        For Each Line In selezione

            'Salta la struttura se è già presente nel progetto
            If elencoCodici.Contains(CStr(Line.Item3.Split("|")(0))) Then Continue For

            'effettua l'inserimento

            If foglio.RowCount < row Then foglio.RowCount = row

            foglio(row, ECOL.tipo).Text = CStr(Line.Item1)
            foglio(row, ECOL.nome).Text = CStr(Line.Item2)
            foglio(row, ECOL.GUID).Text = CStr(Line.Item3.Split("|")(0))
            foglio(row, ECOL.codice).Text = CStr(Line.Item3.Split("|")(1))
            ' traduci turns the archive's direction text into one of the verso list entries.
            foglio(row, ECOL.verso).Text = traduci(CStr(Line.Item3.Split("|")(2)))
            foglio(row, ECOL.L).Text = CStr(Line.Item5)
            foglio(row, ECOL.H1).Text = CStr(Line.Item6)
            foglio(row, ECOL.U).Text = CStr(Line.Item7)
            foglio(row, ECOL.S).Text = CStr(Line.Item4)
            foglio(row, ECOL.iddb).Text = CStr(Line.Item3.Split("|")(3))
            foglio(row, ECOL.precalcolata).Text = CStr(IIf(Line.Item3.Split("|")(4) = "1", "1", "0"))
            foglio(row, ECOL.isolante).Text = CStr(0)
            foglio(row, ECOL.posisolante).Text = "-"
            foglio(row, ECOL.oldisolante).Text = CStr(0)
            foglio(row, ECOL.oldposisolante).Text = "-"

            row += 1
            ni += 1

        Next

        foglio.EndUpdate()

        foglio.Refresh()

        ' The message appears only when something was selected and every item was already in the
        ' grid.
        If selezione.Count > 0 AndAlso ni = 0 Then MsgBox("Hai già trasferito le strutture che hai selezionato", MsgBoxStyle.Information, "BRALEREX")

    End Sub

    ''' <summary>
    ''' Unlike CopiaStrutture there is no GUID check here, so the same archive window can be added
    ''' twice. Rows go after the last row with a tipo, and the grid grows as needed.
    ''' </summary>
    Public Sub CopiaStruttureFinestre(ByVal selezione As List(Of Archivi.Elementi.Finestra))

        On Error Resume Next

        'copio gli elementi selezionati provenienteti dal controllo con la tabella della relazione 

        Dim row As Integer

        row = 0
        foglio.BeginUpdate()

        For r As Integer = foglio.RowCount To 1 Step -1
            If foglio(r, ECOL.tipo).Text <> "" Then
                row = r
                Exit For
            End If
        Next

        row += 1

        For Each el In selezione

            If foglio.RowCount < row Then foglio.RowCount = row
            foglio(row, ECOL.tipo).Text = "Finestra"
            foglio(row, ECOL.nome).Text = el.Nome
            foglio(row, ECOL.GUID).Text = el.GUID
            foglio(row, ECOL.codice).Text = el.Codice
            foglio(row, ECOL.verso).Text = traduci(el.DisperdeVerso)
            foglio(row, ECOL.L).Text = CStr(el.primoGeometria.Larghezza)
            foglio(row, ECOL.H1).Text = CStr(el.primoGeometria.Altezza)
            foglio(row, ECOL.U).Text = el.U.ToString("N3")
            foglio(row, ECOL.S).Text = CStr(0)
            foglio(row, ECOL.iddb).Text = CStr(el.Id)
            foglio(row, ECOL.precalcolata).Text = "0"
            foglio(row, ECOL.isolante).Text = CStr(0)
            foglio(row, ECOL.posisolante).Text = "-"
            foglio(row, ECOL.oldisolante).Text = CStr(0)
            foglio(row, ECOL.oldposisolante).Text = "-"
            ' With zero False the archive's L and H stay, unless el.Tipo is not "finestra", in
            ' which case SistemaCelle blanks them to "-".
            SistemaCelle(row, ECOL.tipo, el.Tipo, False)
            row += 1

        Next

        foglio.EndUpdate()
        foglio.Refresh()
        ' Borders and combo styles are set per cell, so they are applied again for the new rows.
        BordoSinistroGriglia()
        SistemaCombos()

    End Sub

    Public Sub CopiaStruttureOpache(ByVal selezione As List(Of Archivi.Elementi.Opaca))

        On Error Resume Next

        'copio gli elementi selezionati provenienteti dal controllo con la tabella delle strutture

        Dim row As Integer

        row = 0
        foglio.BeginUpdate()

        For r As Integer = foglio.RowCount To 1 Step -1
            If foglio(r, ECOL.tipo).Text <> "" Then
                row = r
                Exit For
            End If
        Next

        row += 1

        For Each el In selezione

            ' The grid grows one row at a time as the selection fills past its end.
            If row > foglio.RowCount Then foglio.RowCount = row

            foglio(row, ECOL.tipo).Text = el.Tipo
            foglio(row, ECOL.nome).Text = el.Nome
            foglio(row, ECOL.GUID).Text = el.GUID
            foglio(row, ECOL.codice).Text = el.Codice
            foglio(row, ECOL.verso).Text = traduci(el.DisperdeVerso)
            ' L and H start at 0, and SistemaCelle then shows "-" in them unless the type is
            ' "finestra".
            foglio(row, ECOL.L).Text = CStr(0)
            foglio(row, ECOL.H1).Text = CStr(0)
            foglio(row, ECOL.U).Text = el.U.ToString("N3")
            foglio(row, ECOL.S).Text = CStr(el.Spessore)
            foglio(row, ECOL.iddb).Text = CStr(el.Id)
            foglio(row, ECOL.precalcolata).Text = "0"
            foglio(row, ECOL.isolante).Text = CStr(0)
            foglio(row, ECOL.posisolante).Text = "-"
            foglio(row, ECOL.oldisolante).Text = CStr(0)
            foglio(row, ECOL.oldposisolante).Text = "-"

            SistemaCelle(row, ECOL.tipo, el.Tipo, False)
            row += 1

        Next

        foglio.EndUpdate()
        foglio.Refresh()
        BordoSinistroGriglia()
        SistemaCombos()

    End Sub

    ''' <summary>
    ''' Maps the archive's direction text by prefix, ignoring case: "Terreno ..." becomes "Terreno",
    ''' and text matching none of the four prefixes becomes "Esterno". "Vano scala",
    ''' "Cantina-Garage" and "Sottotetto" are never produced here.
    ''' </summary>
    Private Function traduci(ByVal testo As String) As String

        testo = testo.ToLower
        If testo.StartsWith("locale interno") Then Return "Locale interno"
        If testo.StartsWith("zona non") Then Return "Altro non riscaldato"
        If testo.StartsWith("terreno") Then Return "Terreno"
        If testo.StartsWith("edificio confinante") Then Return "Altro impianto"
        Return "Esterno"

    End Function


    ''' <summary>
    ''' A row without a tipo or a name cannot be activated and its combos do not open.
    ''' </summary>
    Private Function riganulla(ByVal riga As Integer) As Boolean
        'ritorna una indicazione se una certa riga non può essere editata
        'ossia se NOME e CODICE sono vuoti, trattasi di una riga non editabile
        If foglio(riga, ECOL.tipo).Text = "" Then Return True
        If foglio(riga, ECOL.nome).Text = "" Then Return True
        Return False
    End Function

    ''' <summary>
    ''' One handler serves six buttons and picks the action by comparing sender with each button.
    ''' </summary>
    Private Sub btnhoverElimina_Click(sender As Object, e As EventArgs) Handles btnhoverElimina.Click, btnHoverUp.Click, btnHoverDown.Click, btnhoverNuovaRiga.Click, btnHoverDuplica.Click, btnHoverArchivio.Click
        'elimino la riga

        If foglio.CurrentCell Is Nothing Then Exit Sub

        Dim currentRow As Integer = foglio.CurrentCell.RowIndex
        Dim da As Integer
        Dim a As Integer

        Select Case True

            Case sender Is btnHoverUp : If Not rigaProtetta(currentRow) Then UpRiga()
            Case sender Is btnHoverDown : If Not rigaProtetta(currentRow) Then DownRiga()
            Case sender Is btnhoverNuovaRiga
                Dim nuovariga As Integer
                ' The Tag holds the row that MouseMove worked out under the pointer; a blank row
                ' is inserted there and given its left border.
                If IsNumeric(btnhoverNuovaRiga.Tag) Then
                    nuovariga = CInt(btnhoverNuovaRiga.Tag)
                    foglio.Rows.InsertRange(nuovariga, 1)
                    foglio(nuovariga, ECOL.tipo).Borders.Left = Strumenti.Griglia.bordoGrigio220
                End If

            Case sender Is btnhoverElimina
                getDaA(da, a)

                If Not rigaProtetta(currentRow) Then
                    If Not Domanda(da, a) Then Exit Sub
                    ' The archive record is deleted before the grid row; if that fails the row
                    ' stays and a message is shown.
                    If Not eliminaDaDb(da) Then
                        MsgBox("Non riesco a eliminare la struttura dall'archivio", MsgBoxStyle.Exclamation, "BRALEREX")
                        Exit Sub
                    End If
                    foglio.Rows.RemoveRange(da, a)
                End If

            Case sender Is btnHoverArchivio
                MostraArchivio()

            Case sender Is btnHoverDuplica
                'duplica la riga
                foglio.Rows.InsertRange(currentRow + 1, 1)
                BordoSinistroGriglia()

                For j As Integer = 1 To foglio.ColCount
                    foglio(currentRow + 1, j).Text = foglio(currentRow, j).Text
                    foglio(currentRow + 1, j).CellType = foglio(currentRow, j).CellType
                    foglio(currentRow + 1, j).TextMargins = foglio(currentRow, j).TextMargins
                    foglio(currentRow + 1, j).ChoiceList = foglio(currentRow, j).ChoiceList
                    foglio(currentRow + 1, j).AutoCompleteInEditMode = GridComboSelectionOptions.None
                    foglio(currentRow + 1, j).DropDownStyle = GridDropDownStyle.Editable
                    foglio(currentRow + 1, j).ShowButtons = GridShowButtons.Show
                Next
                ' The copy gets its own GUID so Registra, aggiornaID and aggiornaU treat it as a
                ' separate structure. It keeps the same iddb, and RimuoviDoppioni renames it with
                ' a " (1)" suffix.
                foglio(currentRow + 1, ECOL.GUID).Text = Guid.NewGuid.ToString
                RimuoviDoppioni()

        End Select

        BordoSinistroGriglia()
        foglio.Refresh()

    End Sub

    Private Sub btnHoverUp_MouseEnter(sender As Object, e As EventArgs) Handles btnHoverUp.MouseEnter, btnHoverDown.MouseEnter, btnhoverNuovaRiga.MouseEnter, btnhoverElimina.MouseEnter, btnHoverDuplica.MouseEnter, btnHoverArchivio.MouseEnter
        ' sender is an Object, so symbolcolor is set late-bound on whichever button raised the
        ' event.
        sender.symbolcolor = Color.FromArgb(80, 80, 80)
        If sender Is btnHoverArchivio Then btnhoverNuovaRiga.Visible = False
    End Sub

    Private Sub btnHoverUp_MouseLeave(sender As Object, e As EventArgs) Handles btnHoverUp.MouseLeave, btnHoverDown.MouseLeave, btnhoverNuovaRiga.MouseLeave, btnhoverElimina.MouseLeave, btnHoverDuplica.MouseLeave, btnHoverArchivio.MouseLeave
        sender.symbolcolor = Color.Gray
    End Sub

    Private Sub foglio_CurrentCellActivated(sender As Object, e As EventArgs) Handles foglio.CurrentCellActivated

        'mette i pulsanti vicino alla cella attiva
        If foglio.CurrentCell.RowIndex <= 0 Then Exit Sub
        If foglio.CurrentCell.RowIndex > foglio.RowCount Then Exit Sub

        spostaPulsanti(foglio.CurrentCell.RowIndex, foglio.CurrentCell.ColIndex)

    End Sub


    Private Sub foglio_MouseMove(sender As Object, e As MouseEventArgs) Handles foglio.MouseMove

        Dim riga, col As Integer
        Dim point As Point

        point = New Point(e.X, e.Y)
        foglio.PointToRowCol(point, riga, col)

        ' The row buttons show only while the pointer is over the nome column.
        If Not col = ECOL.nome Then
            spegniPulsanti()
        Else
            accendiPulsanti()
        End If

        ' Moving the point down half a row means the row found is the one whose top edge is
        ' nearest the pointer; the insert position sits on that edge.
        point.Offset(0, CInt(foglio.DefaultRowHeight / 2))

        foglio.PointToRowCol(point, riga, col)

        Dim rng As Rectangle = foglio.RangeInfoToRectangle(GridRangeInfo.Cell(riga, 0))

        If col = 0 Then

            'sto in colonna numero riga
            If e.X < rng.Left + rng.Width / 2 Then
                riga = 0
                btnhoverNuovaRiga.Visible = False
                Exit Sub
            End If
        End If

        btnhoverNuovaRiga.Visible = False
        btnhoverNuovaRiga.Width = foglio.ColWidths(0) - 3

        ' While the left button is held over column 0, the insert button keeps its place.
        If e.Button = MouseButtons.Left And col = 0 Then
        Else

            If riga > 0 Then

                btnhoverNuovaRiga.Left = CInt((Panel1.Width - btnhoverNuovaRiga.Width) / 2)
                btnhoverNuovaRiga.Top = CInt(rng.Top - btnhoverNuovaRiga.Height / 2 + foglio.Top)
                btnhoverNuovaRiga.Visible = False
                ' The Tag is the row where btnhoverNuovaRiga_Click inserts.
                btnhoverNuovaRiga.Tag = riga
                btnhoverNuovaRiga.BringToFront()
            End If
        End If

        ' The archive button is centred in the top-left header cell and shows on any movement over
        ' the grid, in front of it (as the other grids' archive buttons).
        btnHoverArchivio.Left = CInt(foglio.Left + foglio.ColWidths(0) / 2 - btnHoverArchivio.Width / 2)
        btnHoverArchivio.Top = CInt(foglio.Top + foglio.RowHeights(0) / 2 - btnHoverArchivio.Height / 2)
        btnHoverArchivio.Visible = True
        btnHoverArchivio.BringToFront()

    End Sub

    Private Sub foglio_CurrentCellCloseDropDown(sender As Object, e As Syncfusion.Windows.Forms.PopupClosedEventArgs) Handles foglio.CurrentCellCloseDropDown

        'funzioni eseguite dopo la chiusura di un combo

        'if e.PopupCloseType = 0 then closed with click Esc = 2, Enter = 3
        If e.PopupCloseType <> 0 Then Exit Sub
        ' Columns from isolante (14) onward are left alone.
        If foglio.CurrentCell.ColIndex >= 14 Then Exit Sub

        Select Case foglio.CurrentCell.ColIndex

            Case ECOL.tipo
                'ho selezionato il tipo di struttura
                'preseleziono il nome
                foglio.CurrentCell.MoveRight(2)

        End Select

    End Sub

    Private Sub foglio_CurrentCellKeyPress(sender As Object, e As KeyPressEventArgs) Handles foglio.CurrentCellKeyPress

        ' A dot or comma typed while it is not the culture's decimal separator is swallowed, and
        ' sepDec is appended to the text instead. With a comma culture, typing "." in "12" gives
        ' "12,". The character always goes at the end, whatever the caret position.
        If e.KeyChar.Equals(CChar(".")) Or e.KeyChar.Equals(CChar(",")) Then

            'devo capire se il carattere digitato è il decimale o un carattere di gruppo
            If Asc(e.KeyChar.ToString) <> Asc(Trim(sepDec)) Then
                'questo evento mi capita il caso decimale <> da carattere di gruppo
                'default: numberdecimalseparator = "," numbergroupseparator = "."
                Modificato = True
                e.Handled = True
                Dim textBoxRenderer As GridTextBoxCellRenderer = CType(foglio.CurrentCell.Renderer, GridTextBoxCellRenderer)
                textBoxRenderer.ControlText += sepDec
                textBoxRenderer.TextBox.SelectionStart = textBoxRenderer.TextBox.TextLength
                textBoxRenderer.TextBox.SelectionLength = 1
            End If

        End If

        Modificato = True

    End Sub

    Private Sub foglio_CurrentCellKeyDown(sender As Object, e As KeyEventArgs) Handles foglio.CurrentCellKeyDown
        'cerca di capire se hanno pigiato i tasti up/down

        Dim da As Integer
        Dim a As Integer

        ' Delete with a selection removes the row from the grid after confirmation; this path does
        ' not call eliminaDaDb.
        If e.KeyCode = Keys.Delete Then
            If foglio.Selections.Count > 0 Then
                getDaA(da, a)
                If Not Domanda(da, a) Then Exit Sub
                foglio.Rows.RemoveRange(da, a)
            End If
        End If

    End Sub

    Private Sub foglio_CurrentCellEditingComplete(sender As Object, e As EventArgs) Handles foglio.CurrentCellEditingComplete
        'quando ho completato l'editing del codice o del nome verifico che la riga
        'abbia almeno code e name, se non ha l'uno o l'altro glieli aggiungo

        On Error Resume Next

        SistemaCombos()

    End Sub

    Private Sub foglio_CurrentCellChanged(sender As Object, e As EventArgs) Handles foglio.CurrentCellChanged

        ' Whenever the current cell changes, its row gets a suggested U if it has none and
        ' "Esterno" if its direction is blank.
        SistemaU(foglio.CurrentCell.RowIndex)
        SistemaVerso(foglio.CurrentCell.RowIndex)

    End Sub

    Private Sub foglio_SelectionChanging(sender As Object, e As GridSelectionChangingEventArgs) Handles foglio.SelectionChanging
        'non permetto di selezionare le colonne della griglia
        On Error Resume Next
        ' Clicks on column headers do not select whole columns.
        If e.ClickRange.IsCols Then
            e.Cancel = True
        End If
    End Sub

    Private Sub CtrSelettoreStrutture1_Selezionato(sender As Object, e As EventArgs) Handles CtrSelettoreStrutture1.Selezionato
        ' Rows picked in the selector go through CopiaStrutture, so structures already in the grid
        ' are skipped.
        CopiaStrutture(CtrSelettoreStrutture1.selezione)
    End Sub

    Private Sub btnHoverUp_MouseHover(sender As Object, e As EventArgs) Handles btnHoverUp.MouseHover

        If sender Is btnHoverArchivio Then btnhoverNuovaRiga.Visible = False

    End Sub

    Private Sub foglio_DragEnter(sender As Object, e As DragEventArgs) Handles foglio.DragEnter
        e.Effect = DragDropEffects.Copy
    End Sub

    Private Sub foglio_DragOver(sender As Object, e As DragEventArgs) Handles foglio.DragOver
        e.Effect = DragDropEffects.Copy
    End Sub

    Private Sub foglio_DragDrop(sender As Object, e As DragEventArgs) Handles foglio.DragDrop
        On Error Resume Next
        ' Only an AdvTree node payload is accepted; the selector marks the dragged items as its
        ' selection, and they are copied the same way as a normal selection.
        If e.Data.GetDataPresent("DevComponents.AdvTree.Node", True) Then
            CtrSelettoreStrutture1.selezionaPerDrop()
            CopiaStrutture(CtrSelettoreStrutture1.selezione)
        End If
    End Sub

    Private Sub foglio_ScrollbarsVisibleChanged(sender As Object, e As EventArgs) Handles foglio.ScrollbarsVisibleChanged
        ' Scrollbars showing or hiding change the grid's usable width, so nome is resized.
        SistemaColonne()
    End Sub

    Private Sub foglio_CurrentCellShowingDropDown(sender As Object, e As GridCurrentCellShowingDropDownEventArgs) Handles foglio.CurrentCellShowingDropDown
        'intercetto qui l'apertura dei combo delle colonne verso, non apre i combo se la riga letta è nulla
        If riganulla(foglio.CurrentCell.RowIndex) Then e.Cancel = True
    End Sub

    Private Sub foglio_CurrentCellActivating(sender As Object, e As GridCurrentCellActivatingEventArgs) Handles foglio.CurrentCellActivating
        'NON permette di editare la stringa CODICE ed editare il NOME di un elemento per il quale ho previsto degli elementi
        On Error Resume Next
        If riganulla(e.RowIndex) Then e.Cancel = True
    End Sub

    Private Sub foglio_KeyDown(sender As Object, e As KeyEventArgs) Handles foglio.KeyDown
        'se pigio CANC per cancellare una riga
        If e.KeyCode = Keys.Delete Then
            ' Delete pressed on the grid goes through the delete button's path, so it confirms and
            ' removes the archive record too.
            btnhoverElimina_Click(btnhoverElimina, e)
            e.Handled = True
        End If
    End Sub

    Private Sub foglio_TopRowChanged(sender As Object, e As GridRowColIndexChangedEventArgs) Handles foglio.TopRowChanged
        ' After scrolling, the remembered positions no longer match any row, so every entry is
        ' reset to False and the buttons are hidden until a cell is activated again.
        ReDim vis(4)
        spegniPulsanti()
    End Sub


End Class

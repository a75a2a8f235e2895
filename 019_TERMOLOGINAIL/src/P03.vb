' Edits one heating-plant generator record in a form page. The constructor fills the fixed combo
' lists and the brand autocomplete. new_load takes a JSON object of string pairs into dati, Mostra
' copies dati into the controls, and Registra reads the controls back into a new dictionary with
' the same keys. Picking a known brand loads that brand's models from the archive, and picking a
' model fills the model name, the powers and the fuel. Dropping a generator onto the panel or the
' brand box looks it up by id and fills the same fields through MettiGeneratore.
Imports DevComponents.DotNetBar
Imports RensaTra.Controlli
Imports Newtonsoft.Json
Imports System
Imports System.Windows.Forms


Public Class P03

    ''' <summary>
    ''' No control edits pathname or guidPrj: Mostra only reads them from dati and Registra writes
    ''' them back unchanged, so both survive a load and save round trip.
    ''' </summary>
    Private pathname As String
    Private guidPrj As String
    ''' <summary>
    ''' Holds the data last given to new_load. Mostra reads it but Registra never writes into it, so
    ''' edits reach dati only if the caller passes Registra's output back through new_load.
    ''' </summary>
    Private dati As Dictionary(Of String, String)
    ''' <summary>
    ''' Used only as a set of known brands, with empty values, to decide whether the brand text
    ''' should load a model list.
    ''' </summary>
    Private dictMarcheGen As Dictionary(Of String, String)
    ''' <summary>
    ''' Maps each displayed model label to its raw pipe-separated archive entry for the current
    ''' brand, and is rebuilt each time a known brand is chosen.
    ''' </summary>
    Private dictModelloGen As Dictionary(Of String, String)

    Public Sub New()

        ' Chiamata al progettista.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        inizializzaControlli()
        CaricaCombo()
        ' Creates dictModelloGen, which the model text handler reads with no error trap, so it has
        ' to run before the user can type a model.
        inizializzaAutocomplete()
        pathname = ""
        guidPrj = ""
        ' Stays empty until new_load is called, so calling Mostra before then puts every control
        ' at its default.
        dati = New Dictionary(Of String, String)
    End Sub

    Friend Sub new_load(ByVal json As String)
        ' Replaces dati as a whole, and every value in the JSON object must be a string. A JSON
        ' null leaves dati as Nothing, which Mostra turns back into an empty dictionary.
        dati = JsonConvert.DeserializeObject(Of Dictionary(Of String, String))(json)
    End Sub


    Private Sub inizializzaAutocomplete()
        Dim elencoMarche As AutoCompleteStringCollection
        elencoMarche = Archivi.Elementi.clCollezioneGeneratori.ElencoMarche(Strumenti.Programma.Nome_db)

        dictMarcheGen = New Dictionary(Of String, String)
        dictModelloGen = New Dictionary(Of String, String)

        For Each marca As String In elencoMarche
            ' Add throws on a repeated key, so the brand list must hold each name only once.
            dictMarcheGen.Add(marca, "")
            P03_Costruttore01.Items.Add(marca)
        Next

        ' The same collection feeds both the dropdown items and the suggestions, and Suggest mode
        ' only proposes matches without completing the typed text.
        P03_Costruttore01.AutoCompleteSource = AutoCompleteSource.CustomSource
        P03_Costruttore01.AutoCompleteCustomSource = elencoMarche
        P03_Costruttore01.AutoCompleteMode = AutoCompleteMode.Suggest
    End Sub

    Private Sub inizializzaControlli()
        P03_Modello01.DropDownWidth = 300
        ' Only the generator panel is visible at start (Mostra shows the plant's panels with the first generator).
        Me.expCaratteristicheImp.Visible = False
        Me.expDestinazioneLocaliRisc.Visible = False
    End Sub
    ''' <summary>
    ''' The item order here is part of the stored data. Registra saves SelectedIndex + 1 as a code,
    ''' Mostra turns it back into an index, and both fuel mappings below set fixed indices.
    ''' </summary>
    Private Sub CaricaCombo()


        'CARICO COMBO TIPO IMPIANTO
        P03_selTipo.Items.Add("Impianto nuovo")
        P03_selTipo.Items.Add("Impianto modificato")
        P03_selTipo.SelectedIndex = 0


        'CARICO COMBO TIPO VASO ESPANSIONE
        P03_selVaso.Items.Add("Aperto")
        P03_selVaso.Items.Add("Chiuso")
        P03_selVaso.SelectedIndex = 0


        'CARICA COMBO TIPO GENERATORI
        P03_selTipoGen01.Items.Add("A - Ad elementi in ghisa")
        P03_selTipoGen01.Items.Add("F - A tubi d'acqua/fumo")
        P03_selTipoGen01.Items.Add("G - Scambiatore")
        P03_selTipoGen01.Items.Add("H - A condensazione")
        P03_selTipoGen01.Items.Add("V - Altri tipi")
        P03_selTipoGen01.SelectedIndex = 0


        'CARICA COMBO COMBUSTIBILE
        P03_selTipoFluido01.Items.Add("1- Fluido solare")
        P03_selTipoFluido01.Items.Add("2- Olio combustibile")
        P03_selTipoFluido01.Items.Add("3- Gasolio")
        P03_selTipoFluido01.Items.Add("4- Metano")
        P03_selTipoFluido01.Items.Add("5- Acqua surriscaldata")
        P03_selTipoFluido01.Items.Add("6- G.P.L.")
        P03_selTipoFluido01.Items.Add("7- Vapore")
        ' There is no code 8, so "9- Altro tipo" sits at index 7, the index both fuel mappings use
        ' as the catch-all.
        P03_selTipoFluido01.Items.Add("9- Altro tipo")
        P03_selTipoFluido01.SelectedIndex = 0
    End Sub
    ''' <summary>
    ''' Builds a new dictionary on each call, with the same keys Mostra reads. Combo selections
    ''' become 1-based codes padded to three digits, so index 2 becomes "003". Check boxes become
    ''' "True" or "False". Text and numeric fields keep their displayed text, whose decimal
    ''' separator follows the current culture.
    ''' </summary>
    Public Function Registra() As Dictionary(Of String, String)
        Dim out As New Dictionary(Of String, String)


        'PAGINA 3 - CARATT GENERALI IMPIANTO/GRUPPO TERMICO
        out.Add("P03_selTipo", (P03_selTipo.SelectedIndex + 1).ToString("000"))
        out.Add("P03_dat_inst", P03_dat_inst.Text)
        out.Add("P03_selVaso", (P03_selVaso.SelectedIndex + 1).ToString("000"))
        out.Add("P03_chk_Risc", P03_chk_Risc.Checked)
        out.Add("P03_chk_Acs", P03_chk_Acs.Checked)


        'PAGINA 3 - CARATT DEL/I GENERATORE/I 
        out.Add("P03_selTipoGen01", (P03_selTipoGen01.SelectedIndex + 1).ToString("000"))
        out.Add("P03_Costruttore01", P03_Costruttore01.Text)
        out.Add("P03_Modello01", P03_Modello01.Text)
        out.Add("P03_NumeroFab01", P03_NumeroFab01.Text)
        out.Add("P03_PresFab01", P03_PresFab01.Text)
        out.Add("P03_selTipoFluido01", (P03_selTipoFluido01.SelectedIndex + 1).ToString("000"))
        out.Add("P03_PotFoc01", P03_PotFoc01.Text)
        out.Add("P03_PotUtile01", P03_PotUtile01.Text)


        'PAGINA 3 - DESTINAZ LOCALI RISCALDATI
        out.Add("P03_chk_DL_A", P03_chk_DL_A.Checked)
        out.Add("P03_chk_DL_B", P03_chk_DL_B.Checked)
        out.Add("P03_chk_DL_C", P03_chk_DL_C.Checked)
        out.Add("P03_chk_DL_D", P03_chk_DL_D.Checked)
        out.Add("P03_chk_DL_E", P03_chk_DL_E.Checked)
        out.Add("P03_chk_DL_F", P03_chk_DL_F.Checked)
        out.Add("P03_chk_DL_G", P03_chk_DL_G.Checked)
        out.Add("P03_chk_DL_H", P03_chk_DL_H.Checked)
        out.Add("P03_chk_DL_I", P03_chk_DL_I.Checked)
        out.Add("P03_chk_DL_L", P03_chk_DL_L.Checked)
        out.Add("P03_chk_DL_M", P03_chk_DL_M.Checked)
        out.Add("P03_chk_DL_N", P03_chk_DL_N.Checked)
        out.Add("P03_chk_DL_O", P03_chk_DL_O.Checked)
        out.Add("P03_chk_DL_P", P03_chk_DL_P.Checked)
        out.Add("P03_chk_DL_Q", P03_chk_DL_Q.Checked)
        out.Add("P03_chk_DL_R", P03_chk_DL_R.Checked)
        out.Add("P03_chk_DL_S", P03_chk_DL_S.Checked)
        out.Add("P03_chk_DL_T", P03_chk_DL_T.Checked)
        out.Add("P03_chk_DL_Z", P03_chk_DL_Z.Checked)


        out.Add("pathname", pathname)
        out.Add("guidPrj", guidPrj)


        Return out
    End Function


    ''' <summary>
    ''' Copies dati into every control and uses a default for each missing key: first item, empty
    ''' text, unchecked or zero. Under On Error Resume Next, a value that fails to convert skips
    ''' only its own line, and that control keeps what it showed before rather than the default.
    ''' </summary>
    Public Sub Mostra(ByVal indice As Integer)
        On Error Resume Next

        If IsNothing(dati) Then dati = New Dictionary(Of String, String)
        ' The plant's characteristics (kind, date, expansion vessel, services, heated rooms) go with the first generator,
        ' the record the groups read them from.
        Me.expCaratteristicheImp.Visible = (indice = 0)
        Me.expDestinazioneLocaliRisc.Visible = (indice = 0)

        'MOSTRA "PAGINA 3 - CARATT GENERALI IMPIANTO/GRUPPO TERMICO"
        If dati.ContainsKey("P03_selTipo") Then P03_selTipo.SelectedIndex = CInt(dati.Item("P03_selTipo")) - 1 Else P03_selTipo.SelectedIndex = 0
        If dati.ContainsKey("P03_dat_inst") Then P03_dat_inst.Text = dati.Item("P03_dat_inst") Else P03_dat_inst.Text = ""
        If dati.ContainsKey("P03_selVaso") Then P03_selVaso.SelectedIndex = CInt(dati.Item("P03_selVaso")) - 1 Else P03_selVaso.SelectedIndex = 0
        ' Relies on implicit conversion of the stored "True" or "False" text back to Boolean.
        If dati.ContainsKey("P03_chk_Risc") Then P03_chk_Risc.Checked = dati.Item("P03_chk_Risc") Else P03_chk_Risc.Checked = False
        If dati.ContainsKey("P03_chk_Acs") Then P03_chk_Acs.Checked = dati.Item("P03_chk_Acs") Else P03_chk_Acs.Checked = False

        If dati.ContainsKey("P03_selTipoGen01") Then P03_selTipoGen01.SelectedIndex = CInt(dati.Item("P03_selTipoGen01")) - 1 Else P03_selTipoGen01.SelectedIndex = 0
        If dati.ContainsKey("P03_Costruttore01") Then P03_Costruttore01.Text = dati.Item("P03_Costruttore01") Else P03_Costruttore01.Text = ""
        If dati.ContainsKey("P03_Modello01") Then P03_Modello01.Text = dati.Item("P03_Modello01") Else P03_Modello01.Text = ""
        If dati.ContainsKey("P03_NumeroFab01") Then P03_NumeroFab01.Text = dati.Item("P03_NumeroFab01") Else P03_NumeroFab01.Text = ""
        ' Val accepts only a point as the decimal separator, so a comma is replaced first: "1,5"
        ' becomes 1.5, whereas Val("1,5") would stop at the comma and give 1.
        If dati.ContainsKey("P03_PresFab01") Then P03_PresFab01.Value = Val(dati.Item("P03_PresFab01").Replace(",", ".")) Else P03_PresFab01.Text = 0
        If dati.ContainsKey("P03_selTipoFluido01") Then P03_selTipoFluido01.SelectedIndex = CInt(dati.Item("P03_selTipoFluido01")) - 1 Else P03_selTipoFluido01.SelectedIndex = 0
        If dati.ContainsKey("P03_PotFoc01") Then P03_PotFoc01.Value = Val(dati.Item("P03_PotFoc01").Replace(",", ".")) Else P03_PotFoc01.Value = 0
        If dati.ContainsKey("P03_PotUtile01") Then P03_PotUtile01.Value = Val(dati.Item("P03_PotUtile01").Replace(",", ".")) Else P03_PotUtile01.Value = 0


        'MOSTRA "PAGINA 3 - DESTINAZ LOCALI RISCALDATI"
        If dati.ContainsKey("P03_chk_DL_A") Then P03_chk_DL_A.Checked = dati.Item("P03_chk_DL_A") Else P03_chk_DL_A.Checked = False
        If dati.ContainsKey("P03_chk_DL_B") Then P03_chk_DL_B.Checked = dati.Item("P03_chk_DL_B") Else P03_chk_DL_B.Checked = False
        If dati.ContainsKey("P03_chk_DL_C") Then P03_chk_DL_C.Checked = dati.Item("P03_chk_DL_C") Else P03_chk_DL_C.Checked = False
        If dati.ContainsKey("P03_chk_DL_D") Then P03_chk_DL_D.Checked = dati.Item("P03_chk_DL_D") Else P03_chk_DL_D.Checked = False
        If dati.ContainsKey("P03_chk_DL_E") Then P03_chk_DL_E.Checked = dati.Item("P03_chk_DL_E") Else P03_chk_DL_E.Checked = False
        If dati.ContainsKey("P03_chk_DL_F") Then P03_chk_DL_F.Checked = dati.Item("P03_chk_DL_F") Else P03_chk_DL_F.Checked = False
        If dati.ContainsKey("P03_chk_DL_G") Then P03_chk_DL_G.Checked = dati.Item("P03_chk_DL_G") Else P03_chk_DL_G.Checked = False
        If dati.ContainsKey("P03_chk_DL_H") Then P03_chk_DL_H.Checked = dati.Item("P03_chk_DL_H") Else P03_chk_DL_H.Checked = False
        If dati.ContainsKey("P03_chk_DL_I") Then P03_chk_DL_I.Checked = dati.Item("P03_chk_DL_I") Else P03_chk_DL_I.Checked = False
        If dati.ContainsKey("P03_chk_DL_L") Then P03_chk_DL_L.Checked = dati.Item("P03_chk_DL_L") Else P03_chk_DL_L.Checked = False
        If dati.ContainsKey("P03_chk_DL_M") Then P03_chk_DL_M.Checked = dati.Item("P03_chk_DL_M") Else P03_chk_DL_M.Checked = False
        If dati.ContainsKey("P03_chk_DL_N") Then P03_chk_DL_N.Checked = dati.Item("P03_chk_DL_N") Else P03_chk_DL_N.Checked = False
        If dati.ContainsKey("P03_chk_DL_O") Then P03_chk_DL_O.Checked = dati.Item("P03_chk_DL_O") Else P03_chk_DL_O.Checked = False
        If dati.ContainsKey("P03_chk_DL_P") Then P03_chk_DL_P.Checked = dati.Item("P03_chk_DL_P") Else P03_chk_DL_P.Checked = False
        If dati.ContainsKey("P03_chk_DL_Q") Then P03_chk_DL_Q.Checked = dati.Item("P03_chk_DL_Q") Else P03_chk_DL_Q.Checked = False
        If dati.ContainsKey("P03_chk_DL_R") Then P03_chk_DL_R.Checked = dati.Item("P03_chk_DL_R") Else P03_chk_DL_R.Checked = False
        If dati.ContainsKey("P03_chk_DL_S") Then P03_chk_DL_S.Checked = dati.Item("P03_chk_DL_S") Else P03_chk_DL_S.Checked = False
        If dati.ContainsKey("P03_chk_DL_T") Then P03_chk_DL_T.Checked = dati.Item("P03_chk_DL_T") Else P03_chk_DL_T.Checked = False
        If dati.ContainsKey("P03_chk_DL_Z") Then P03_chk_DL_Z.Checked = dati.Item("P03_chk_DL_Z") Else P03_chk_DL_Z.Checked = False


        If dati.ContainsKey("pathname") Then pathname = dati.Item("pathname") Else pathname = ""
        If dati.ContainsKey("guidPrj") Then guidPrj = dati.Item("guidPrj") Else guidPrj = ""

    End Sub


    ''' <summary>
    ''' Runs on every keystroke and selection, but acts only when the text exactly matches a brand
    ''' in dictMarcheGen. It then rebuilds the model list from the archive, building each label from
    ''' the first five pipe-separated fields, so "X|24|22|Metano|Y" becomes "X 24/22 Metano/Y".
    ''' Finally it selects the first label, which fires the model handler.
    ''' </summary>
    Private Sub P03_Costruttore01_TextChanged(sender As System.Object, e As System.EventArgs) Handles P03_Costruttore01.TextChanged, P03_Costruttore01.SelectedIndexChanged
        On Error Resume Next
        If (dictMarcheGen.ContainsKey(P03_Costruttore01.Text)) Then
            Dim AutoCompleteDitta As New AutoCompleteStringCollection

            dictModelloGen = New Dictionary(Of String, String)
            P03_Modello01.Items.Clear()

            For Each modello As String In Archivi.Elementi.clCollezioneGeneratori.ElencoModelli(Strumenti.Programma.Nome_db, P03_Costruttore01.Text)
                Dim dati() As String = modello.Split(Chr(124))
                Dim marcaMOdello As String = dati(0) & " " & dati(1) & "/" & dati(2) & " " & dati(3) & "/" & dati(4)
                AutoCompleteDitta.Add(marcaMOdello)
                ' Equal labels keep the first raw entry, though every copy still appears in the
                ' list and the suggestions.
                If Not dictModelloGen.ContainsKey(marcaMOdello) Then
                    dictModelloGen.Add(marcaMOdello, modello)
                End If
                P03_Modello01.Items.Add(marcaMOdello)
            Next

            P03_Modello01.AutoCompleteSource = AutoCompleteSource.CustomSource : P03_Modello01.AutoCompleteCustomSource = AutoCompleteDitta : P03_Modello01.AutoCompleteMode = AutoCompleteMode.Suggest
            ' metto primo elemento
            If AutoCompleteDitta.Count > 0 Then
                P03_Modello01.Text = AutoCompleteDitta.Item(0)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Acts only when the text is one of the current brand's labels. It splits the matching raw
    ''' entry, puts field 0 in the model box and fields 1 and 2 in the two power boxes, then maps
    ''' field 3 to a fuel index ignoring case. The example entry above gives model "X", powers 24
    ''' and 22, and index 3, "4- Metano".
    ''' </summary>
    Private Sub P03_Modello01_TextChanged(sender As System.Object, e As System.EventArgs) Handles P03_Modello01.TextChanged, P03_Modello01.SelectedIndexChanged
        Dim modello As String
        If (dictModelloGen.ContainsKey(P03_Modello01.Text)) Then
            modello = dictModelloGen.Item(P03_Modello01.Text)
            Dim dati() As String = modello.Split(Chr(124))
            ' Setting the text fires this handler again, and it stops there because the bare model
            ' name is not a label key; each entry needs at least four fields since nothing traps
            ' errors here.
            P03_Modello01.Text = dati(0)
            P03_PotFoc01.Text = dati(1)
            P03_PotUtile01.Text = dati(2)
            ' carico combustibile 
            Select Case dati(3).ToLower
                Case "fluido solare"
                    P03_selTipoFluido01.SelectedIndex = 0
                Case "olio combustibile"
                    P03_selTipoFluido01.SelectedIndex = 1
                Case "gasolio"
                    P03_selTipoFluido01.SelectedIndex = 2
                Case "metano"
                    P03_selTipoFluido01.SelectedIndex = 3
                Case "acqua surriscaldata"
                    P03_selTipoFluido01.SelectedIndex = 4
                Case "g.p.l."
                    P03_selTipoFluido01.SelectedIndex = 5
                Case "vapore"
                    P03_selTipoFluido01.SelectedIndex = 6
                ' Any other name, including "altro tipo" itself, selects index 7, "9- Altro tipo".
                Case Else
                    P03_selTipoFluido01.SelectedIndex = 7
            End Select
        End If

    End Sub

    ''' <summary>
    ''' Takes the absolute value of the dragged tree node's Tag as a generator id. If the drop
    ''' carries no such node, On Error Resume Next skips the failing read, id stays 0 and the
    ''' handler returns.
    ''' </summary>
    Private Sub PanelUtente_DragDrop(sender As Object, e As DragEventArgs) Handles PanelGeneratore.DragDrop, P03_Costruttore01.DragDrop
        On Error Resume Next


        Dim id As Integer
        id = Math.Abs(e.Data.GetData("DevComponents.AdvTree.Node").tag)
        If id = 0 Then Exit Sub


        'prelava generatore
        Dim g As New Archivi.Elementi.Generatore
        ' Loads the generator from the program's database before any of its values are copied.
        g.RetrieveFromId(Strumenti.Programma.Nome_db(), id)

        'carica valori
        Select Case True
            ' Both handled senders reach this same branch, so a drop on the panel and a drop on
            ' the brand box behave alike.
            Case sender Is PanelGeneratore, sender Is P03_Costruttore01
                MettiGeneratore(g)

        End Select


    End Sub
    ''' <summary>
    ''' Brand is set before model because the brand change may replace the model text with that
    ''' brand's first label, and writing Generatore.Modello afterwards keeps the dropped generator's
    ''' model. Powers are written last so they override any values the model handler filled in.
    ''' </summary>
    Public Sub MettiGeneratore(ByVal Generatore As Archivi.Elementi.Generatore)
        On Error Resume Next


        P03_Costruttore01.Text = Generatore.Marca
        P03_Modello01.Text = Generatore.Modello

        ' Fuels without an entry of their own go to index 7, and a value not listed here leaves
        ' the current selection unchanged.
        Select Case Generatore.Combustibile
            Case Archivi.Elementi.Generatore.E_COMBUSTIBILE_GEN.GAS_NATURALE
                P03_selTipoFluido01.SelectedIndex = 3
            Case Archivi.Elementi.Generatore.E_COMBUSTIBILE_GEN.GASULIO
                P03_selTipoFluido01.SelectedIndex = 2
            Case Archivi.Elementi.Generatore.E_COMBUSTIBILE_GEN.GPL
                P03_selTipoFluido01.SelectedIndex = 5
            Case Archivi.Elementi.Generatore.E_COMBUSTIBILE_GEN.OLIOCOMBUSTIBILE
                P03_selTipoFluido01.SelectedIndex = 1
            Case Archivi.Elementi.Generatore.E_COMBUSTIBILE_GEN.CARBONE
                P03_selTipoFluido01.SelectedIndex = 7
            Case Archivi.Elementi.Generatore.E_COMBUSTIBILE_GEN.PELLET
                P03_selTipoFluido01.SelectedIndex = 7
            Case Archivi.Elementi.Generatore.E_COMBUSTIBILE_GEN.KEROSENE
                P03_selTipoFluido01.SelectedIndex = 7
            Case Archivi.Elementi.Generatore.E_COMBUSTIBILE_GEN.GANCE_DI_OLIVA
                P03_selTipoFluido01.SelectedIndex = 7
            Case Archivi.Elementi.Generatore.E_COMBUSTIBILE_GEN.GAS_NATURALE_LIQUIFATTO
                P03_selTipoFluido01.SelectedIndex = 7
            Case Archivi.Elementi.Generatore.E_COMBUSTIBILE_GEN.OLG
                P03_selTipoFluido01.SelectedIndex = 7

        End Select

        ' "F2" follows the current culture, so the decimal separator may be a comma, which Mostra
        ' turns back into a point.
        P03_PotFoc01.Text = Generatore.Dati100.Portata1.ToString("F2")
        P03_PotUtile01.Text = Generatore.PotenzaTarga.ToString("F2")

    End Sub

    Private Sub PanelUtente_DragOver(sender As Object, e As DragEventArgs) Handles PanelGeneratore.DragOver, P03_Costruttore01.DragOver
        ' DragDrop is raised only when DragEnter or DragOver leaves an effect other than None, so
        ' these handlers are what let both targets accept a drop.
        e.Effect = DragDropEffects.All
    End Sub


    Private Sub PanelUtente_DragEnter(sender As Object, e As DragEventArgs) Handles PanelGeneratore.DragEnter, P03_Costruttore01.DragEnter
        e.Effect = DragDropEffects.All
    End Sub

    ''' <summary>
    ''' Raised by the search button with empty arguments. The form does no search itself and leaves
    ''' showing the generators to whoever handles the event.
    ''' </summary>
    Public Event MostraGeneratori(ByVal sender As Object, ByVal e As System.EventArgs)
    Private Sub btnFindUtente_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFindUtente.Click
        RaiseEvent MostraGeneratori(Me, New System.EventArgs)
    End Sub

End Class

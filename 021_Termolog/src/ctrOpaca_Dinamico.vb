' Edits the coefficients of an Opaca model and shows how the layers in a linked grid split into
' calculation nodes. Mostra copies a model into the text boxes and rebuilds the node grid.
' Registra writes the valid numbers back to a model. The RC buttons, or the parameterless
' MotoreOrario_SimulaStruttura, fill the capacity and conductance boxes from a structure computed
' for p_Struttura. generaNodiDiCalcolo reads the layer rows in foglio, splits each layer into
' nodes and lists them between two surface rows in GridControlNodi. Callers must set foglio, and
' p_Struttura before simulating, because both are read but never assigned here.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports DevComponents.DotNetBar

Public Class ctrOpaca_Dinamico
    ''' <summary>
    ''' Only the value "esterno" has an effect: generaNodiDiCalcolo then uses a solar coefficient of
    ''' 0.8 for the outer surface node instead of 0.
    ''' </summary>
    Public verso As String
    ''' <summary>
    ''' Layer sheet read by generaNodiDiCalcolo, one layer per row, with columns indexed by
    ''' E_COLONNA; it must be assigned before Mostra or the node calculation runs.
    ''' </summary>
    Public foglio As Syncfusion.Windows.Forms.Grid.GridControl

#Region "Highlighter di zona"
    ''' <summary>
    ''' One highlighter per colour group, all attached to PanelMotoreOrario by InitHighlighter.
    ''' </summary>
    Dim HighlighterBlu As DevComponents.DotNetBar.Validator.Highlighter
    Dim HighlighterViola, HighlighterArancio, HighlighterVerde As DevComponents.DotNetBar.Validator.Highlighter

    ''' <summary>
    ''' Colours filled in by InitHighlighter and reused by txtRC_Enter and txtRC_Leave, so the
    ''' constructor must run InitHighlighter before any text box can take focus.
    ''' </summary>
    Dim ColorBlu, ColorViola, ColorArancio, ColorVerde, ColorTrasparente As Color

#End Region

    ''' <summary>
    ''' Model passed to the structure helper by MotoreOrario_SimulaStruttura(pos); it is not set by
    ''' Mostra.
    ''' </summary>
    Public p_Struttura As TERMOLOG.Archivi.Elementi.Opaca

#Region "Inizializzazione"
    ''' <summary>
    ''' InitHighlighter must follow InitializeComponent because it binds highlighters to
    ''' designer-created controls.
    ''' </summary>
    Public Sub New()
        ' Chiamata richiesta dalla finestra di progettazione.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        InitHighlighter()
    End Sub

    Private Sub btnCalcolaRC_Interna_Click(sender As Object, e As System.EventArgs) Handles btnCalcolaRC_Interna.Click
        ' Each of the five RC buttons runs the same simulation with a different
        ' E_POSIZIONE_ISOLANTE value, overwriting the nine capacity and conductance boxes.
        Me.MotoreOrario_SimulaStruttura(Archivi.Elementi.Opaca.E_POSIZIONE_ISOLANTE.INTERNO)
    End Sub

    Private Sub btnCalcolaRC_esterna_Click(sender As Object, e As System.EventArgs) Handles btnCalcolaRC_esterna.Click
        Me.MotoreOrario_SimulaStruttura(Archivi.Elementi.Opaca.E_POSIZIONE_ISOLANTE.ESTERNO)
    End Sub

    Private Sub btnCalcolaRC_distribuita_Click(sender As Object, e As System.EventArgs) Handles btnCalcolaRC_distribuita.Click
        Me.MotoreOrario_SimulaStruttura(Archivi.Elementi.Opaca.E_POSIZIONE_ISOLANTE.NONISOLATA)
    End Sub

    Private Sub btnCalcolaRC_centrale_Click(sender As Object, e As System.EventArgs) Handles btnCalcolaRC_centrale.Click
        Me.MotoreOrario_SimulaStruttura(Archivi.Elementi.Opaca.E_POSIZIONE_ISOLANTE.Centrale)
    End Sub

    Private Sub btnCalcolaRC_ie_Click(sender As Object, e As System.EventArgs) Handles btnCalcolaRC_ie.Click
        Me.MotoreOrario_SimulaStruttura(Archivi.Elementi.Opaca.E_POSIZIONE_ISOLANTE.IE)
    End Sub

    Private Sub PanelMotoreOrario_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles PanelMotoreOrario.Paint
        ' Draws a silver separator one pixel below PicSchemaRC across the full panel width on
        ' every repaint.
        e.Graphics.DrawLine(Pens.Silver, 0, PicSchemaRC.Bottom + 1, PanelMotoreOrario.Width, PicSchemaRC.Bottom + 1)
    End Sub

    ''' <summary>
    ''' Shared Enter handler for the thirteen coefficient boxes: it colours the background panel
    ''' that pairs with the focused box, using blue for hre/hce, violet for hri/hci, orange for the
    ''' Heli boxes and green for the KEli boxes.
    ''' </summary>
    Private Sub txtRC_Enter(sender As System.Object, e As System.EventArgs) Handles txtHeli2.Enter, txtHeli4.Enter, txtHeli3.Enter, txtHeli1.Enter, txtKEli5.Enter, txtKEli4.Enter, txtKEli3.Enter, txtKEli2.Enter, txtKEli1.Enter, txthri.Enter, txthre.Enter, txthci.Enter, txthce.Enter

        Select Case True
            Case (sender Is Me.txthre)
                Me.sfondo_hre.BackColor = ColorBlu
            Case (sender Is Me.txthce)
                Me.sfondo_hce.BackColor = ColorBlu
            Case (sender Is Me.txthri)
                Me.sfondo_hri.BackColor = ColorViola
            Case (sender Is Me.txthci)
                Me.sfondo_hci.BackColor = ColorViola
            Case (sender Is Me.txtHeli4)
                Me.sfondo_Heli4.BackColor = ColorArancio
            Case (sender Is Me.txtHeli3)
                Me.sfondo_Heli3.BackColor = ColorArancio
            Case (sender Is Me.txtHeli2)
                Me.sfondo_Heli2.BackColor = ColorArancio
            Case (sender Is Me.txtHeli1)
                Me.sfondo_Heli1.BackColor = ColorArancio
            Case (sender Is Me.txtKEli5)
                Me.sfondo_KEli5.BackColor = ColorVerde
            Case (sender Is Me.txtKEli4)
                Me.sfondo_KEli4.BackColor = ColorVerde
            Case (sender Is Me.txtKEli3)
                Me.sfondo_KEli3.BackColor = ColorVerde
            Case (sender Is Me.txtKEli2)
                Me.sfondo_KEli2.BackColor = ColorVerde
            Case (sender Is Me.txtKEli1)
                Me.sfondo_KEli1.BackColor = ColorVerde
        End Select

    End Sub

    ''' <summary>
    ''' Mirror of txtRC_Enter, so the sender checks here must stay in step with that handler's list
    ''' and its Handles clause.
    ''' </summary>
    Private Sub txtRC_Leave(sender As System.Object, e As System.EventArgs) Handles txtHeli2.Leave, txtHeli4.Leave, txtHeli3.Leave, txtHeli1.Leave, txtKEli5.Leave, txtKEli4.Leave, txtKEli3.Leave, txtKEli2.Leave, txtKEli1.Leave, txthri.Leave, txthre.Leave, txthci.Leave, txthce.Leave

        Select Case True
            Case (sender Is Me.txthre)
                Me.sfondo_hre.BackColor = ColorTrasparente
            Case (sender Is Me.txthce)
                Me.sfondo_hce.BackColor = ColorTrasparente
            Case (sender Is Me.txthri)
                Me.sfondo_hri.BackColor = ColorTrasparente
            Case (sender Is Me.txthci)
                Me.sfondo_hci.BackColor = ColorTrasparente
            Case (sender Is Me.txtHeli4)
                Me.sfondo_Heli4.BackColor = ColorTrasparente
            Case (sender Is Me.txtHeli3)
                Me.sfondo_Heli3.BackColor = ColorTrasparente
            Case (sender Is Me.txtHeli2)
                Me.sfondo_Heli2.BackColor = ColorTrasparente
            Case (sender Is Me.txtHeli1)
                Me.sfondo_Heli1.BackColor = ColorTrasparente
            Case (sender Is Me.txtKEli5)
                Me.sfondo_KEli5.BackColor = ColorTrasparente
            Case (sender Is Me.txtKEli4)
                Me.sfondo_KEli4.BackColor = ColorTrasparente
            Case (sender Is Me.txtKEli3)
                Me.sfondo_KEli3.BackColor = ColorTrasparente
            Case (sender Is Me.txtKEli2)
                Me.sfondo_KEli2.BackColor = ColorTrasparente
            Case (sender Is Me.txtKEli1)
                Me.sfondo_KEli1.BackColor = ColorTrasparente
        End Select

    End Sub

    Private Sub chkOrario_SchemaUtente_CheckedChanged(sender As Object, e As System.EventArgs) Handles chkOrario_SchemaUtente.CheckedChanged
        ' Errors are skipped so that one failing assignment does not stop the remaining boxes from
        ' being toggled.
        On Error Resume Next

        ' Checking the user-schema box unlocks the button and the nine KEli/Heli boxes for manual
        ' entry; the four surface coefficient boxes stay editable either way.
        Me.btnCalcolaRC.Enabled = Me.chkOrario_SchemaUtente.Checked
        Me.txtKEli5.Enabled = Me.chkOrario_SchemaUtente.Checked
        Me.txtKEli4.Enabled = Me.chkOrario_SchemaUtente.Checked
        Me.txtKEli3.Enabled = Me.chkOrario_SchemaUtente.Checked
        Me.txtKEli2.Enabled = Me.chkOrario_SchemaUtente.Checked
        Me.txtKEli1.Enabled = Me.chkOrario_SchemaUtente.Checked
        Me.txtHeli4.Enabled = Me.chkOrario_SchemaUtente.Checked
        Me.txtHeli3.Enabled = Me.chkOrario_SchemaUtente.Checked
        Me.txtHeli2.Enabled = Me.chkOrario_SchemaUtente.Checked
        Me.txtHeli1.Enabled = Me.chkOrario_SchemaUtente.Checked

    End Sub

    Private Sub chkAlfaSol_CheckedChanged(sender As Object, e As System.EventArgs) Handles chkAlfaSol.CheckedChanged
        Me.txtAlfaSol.Enabled = Me.chkAlfaSol.Checked
        Me.lblAlfaSol.Enabled = Me.chkAlfaSol.Checked
    End Sub

    Private Sub GridControlNodi_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles GridControlNodi.KeyDown
        ' Swallowing Delete and Cancel stops the keyboard from clearing cells in the read-only
        ' node grid.
        If e.KeyCode = Keys.Cancel Or e.KeyCode = Keys.Delete Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Loads every editable value from the model and then rebuilds the node grid, so foglio must
    ''' already reference the layer sheet.
    ''' </summary>
    Public Sub Mostra(ByVal istanzaOpaca As Archivi.Elementi.Opaca)

        Me.txthre.Text = istanzaOpaca.hre
        Me.txthri.Text = istanzaOpaca.hri
        Me.txthce.Text = istanzaOpaca.hce
        Me.txthci.Text = istanzaOpaca.hci

        ' The box numbering runs opposite to the model fields: txtKEli5 shows Keli1 and txtKEli1
        ' shows Keli5, and likewise txtHeli4 shows Heli1; Registra and the simulation keep the
        ' same reversed mapping.
        Me.txtKEli5.Text = istanzaOpaca.Keli1
        Me.txtKEli4.Text = istanzaOpaca.Keli2
        Me.txtKEli3.Text = istanzaOpaca.Keli3
        Me.txtKEli2.Text = istanzaOpaca.Keli4
        Me.txtKEli1.Text = istanzaOpaca.Keli5

        Me.txtHeli4.Text = istanzaOpaca.Heli1
        Me.txtHeli3.Text = istanzaOpaca.Heli2
        Me.txtHeli2.Text = istanzaOpaca.Heli3
        Me.txtHeli1.Text = istanzaOpaca.Heli4

        Me.txtAlfaSol.Text = istanzaOpaca.AlfaSol
        Me.chkAlfaSol.Checked = istanzaOpaca.UsaAlfaSol

        ' Setting this check also fires chkOrario_SchemaUtente_CheckedChanged, which enables or
        ' locks the KEli/Heli boxes to match the loaded model.
        Me.chkOrario_SchemaUtente.Checked = istanzaOpaca.SchemaUtente

        Me.generaNodiDiCalcolo()

    End Sub


    ''' <summary>
    ''' Writes the form back into the given model, the inverse of Mostra with the same reversed
    ''' box-to-field order.
    ''' </summary>
    Public Sub Registra(ByVal unaopaca As Archivi.Elementi.Opaca)

        ' Each field is written only when its text is numeric; otherwise the model keeps its
        ' previous value.
        If IsNumeric(Me.txthre.Text) Then unaopaca.hre = CDbl(Me.txthre.Text)
        If IsNumeric(Me.txthri.Text) Then unaopaca.hri = CDbl(Me.txthri.Text)
        If IsNumeric(Me.txthce.Text) Then unaopaca.hce = CDbl(Me.txthce.Text)
        If IsNumeric(Me.txthci.Text) Then unaopaca.hci = CDbl(Me.txthci.Text)

        If IsNumeric(Me.txtKEli5.Text) Then unaopaca.Keli1 = CDbl(Me.txtKEli5.Text)
        If IsNumeric(Me.txtKEli4.Text) Then unaopaca.Keli2 = CDbl(Me.txtKEli4.Text)
        If IsNumeric(Me.txtKEli3.Text) Then unaopaca.Keli3 = CDbl(Me.txtKEli3.Text)
        If IsNumeric(Me.txtKEli2.Text) Then unaopaca.Keli4 = CDbl(Me.txtKEli2.Text)
        If IsNumeric(Me.txtKEli1.Text) Then unaopaca.Keli5 = CDbl(Me.txtKEli1.Text)

        If IsNumeric(Me.txtHeli4.Text) Then unaopaca.Heli1 = CDbl(Me.txtHeli4.Text)
        If IsNumeric(Me.txtHeli3.Text) Then unaopaca.Heli2 = CDbl(Me.txtHeli3.Text)
        If IsNumeric(Me.txtHeli2.Text) Then unaopaca.Heli3 = CDbl(Me.txtHeli2.Text)
        If IsNumeric(Me.txtHeli1.Text) Then unaopaca.Heli4 = CDbl(Me.txtHeli1.Text)

        If IsNumeric(Me.txtAlfaSol.Text) Then unaopaca.AlfaSol = CDbl(Me.txtAlfaSol.Text)
        ' The two flags are copied unconditionally, unlike the numeric fields above.
        unaopaca.UsaAlfaSol = Me.chkAlfaSol.Checked
        unaopaca.SchemaUtente = Me.chkOrario_SchemaUtente.Checked

    End Sub

    ''' <summary>
    ''' Recomputes the KEli/Heli values automatically only when the user schema is off, using an
    ''' undetermined insulation position; with the user schema on, manual values are left alone. The
    ''' node grid is rebuilt in both cases.
    ''' </summary>
    Public Sub MotoreOrario_SimulaStruttura()

        If Me.chkOrario_SchemaUtente.Checked = False Then
            Me.MotoreOrario_SimulaStruttura(Archivi.Elementi.Opaca.E_POSIZIONE_ISOLANTE.INDETERMINATO)
        End If

        Me.generaNodiDiCalcolo()

    End Sub

    ''' <summary>
    ''' Builds a structure from p_Struttura through modelloOpaca with fixed arguments and the given
    ''' insulation position, then shows its five capacities and four conductances. Because errors
    ''' are skipped, a failed build leaves Struttura as Nothing and every box keeps its previous
    ''' text.
    ''' </summary>
    Public Sub MotoreOrario_SimulaStruttura(ByVal pos As Archivi.Elementi.Opaca.E_POSIZIONE_ISOLANTE)
        On Error Resume Next

        Dim Struttura As Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016_Structure
        Struttura = Archivi.EN_ISO_DIS_52016.clEN_ISO_DIS_52016_Helper.modelloOpaca(p_Struttura, 0, 0, 0, "N", pos)

        ' Reversed order as in Mostra: kpli_1_eli goes to txtKEli5 and hpli_1_eli to txtHeli4.
        txtKEli5.Text = Struttura.kpli_1_eli.ToString(TERMOLOG.Strumenti.Formattazione.FormatCapacita)
        txtKEli4.Text = Struttura.kpli_2_eli.ToString(TERMOLOG.Strumenti.Formattazione.FormatCapacita)
        txtKEli3.Text = Struttura.kpli_3_eli.ToString(TERMOLOG.Strumenti.Formattazione.FormatCapacita)
        txtKEli2.Text = Struttura.kpli_4_eli.ToString(TERMOLOG.Strumenti.Formattazione.FormatCapacita)
        txtKEli1.Text = Struttura.kpli_5_eli.ToString(TERMOLOG.Strumenti.Formattazione.FormatCapacita)

        txtHeli4.Text = Struttura.hpli_1_eli.ToString(TERMOLOG.Strumenti.Formattazione.FormatU)
        txtHeli3.Text = Struttura.hpli_2_eli.ToString(TERMOLOG.Strumenti.Formattazione.FormatU)
        txtHeli2.Text = Struttura.hpli_3_eli.ToString(TERMOLOG.Strumenti.Formattazione.FormatU)
        txtHeli1.Text = Struttura.hpli_4_eli.ToString(TERMOLOG.Strumenti.Formattazione.FormatU)

    End Sub

    ''' <summary>
    ''' Restores only the four surface coefficients; the integers become their text form by implicit
    ''' conversion.
    ''' </summary>
    Public Sub Reset()

        Me.txthce.Text = 15
        Me.txthre.Text = 8
        Me.txthci.Text = 3
        Me.txthri.Text = 5

    End Sub

    ''' <summary>
    ''' Rebuilds GridControlNodi from foglio: an inner surface row with zero capacity, one row per
    ''' node of each layer whose Tipo is not "0", then an outer surface row. Afterwards the first
    ''' and last rows are tinted and all rows are numbered in descending order. Errors are skipped
    ''' throughout, so a bad cell leaves that single cell unchanged instead of stopping the rebuild.
    ''' </summary>
    Public Sub generaNodiDiCalcolo()
        On Error Resume Next

        ' BeginUpdate/EndUpdate bracket the whole rebuild; both exits below call EndUpdate so the
        ' grid never stays frozen.
        GridControlNodi.BeginUpdate()

        GridControlNodi.ColCount = 8

        TERMOLOG.Strumenti.Griglia.initGriglia(GridControlNodi, Me.BackColor(), New Syncfusion.Drawing.BrushInfo(Color.WhiteSmoke))

        Strumenti.Griglia.PulisciGriglia(GridControlNodi)
        Strumenti.Griglia.GrigliaDefaultAlignRight(GridControlNodi)

        GridControlNodi.Properties.RowHeaders = False
        GridControlNodi.DefaultRowHeight = 24
        GridControlNodi.NumberedRowHeaders = False

        GridControlNodi.RowCount = 0

        ' intestazione colonne
        GridControlNodi(0, 1).Text = "Nodi"
        GridControlNodi.ColWidths(1) = 50

        GridControlNodi(0, 2).Text = " "
        GridControlNodi.ColWidths(2) = 20
        GridControlNodi.ColStyles(2).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Right

        GridControlNodi(0, 3).Text = "Strati"
        GridControlNodi.ColStyles(3).HorizontalAlignment = Syncfusion.Windows.Forms.Grid.GridHorizontalAlignment.Left

        GridControlNodi(0, 4).Text = "Spessore [mm]"
        GridControlNodi.ColWidths(4) = 90

        GridControlNodi(0, 5).Text = "F₀"
        GridControlNodi.ColWidths(5) = 50

        GridControlNodi(0, 6).Text = "Ncn"
        GridControlNodi.ColWidths(6) = 30

        GridControlNodi(0, 7).Text = "h [W/m²K"
        GridControlNodi.ColWidths(7) = 70

        GridControlNodi(0, 8).Text = "k [J/m²K]"
        GridControlNodi.ColWidths(8) = 70

        ' The seven fixed widths add to 50+20+90+50+30+70+70 = 380, so the layer-name column takes
        ' whatever width is left.
        GridControlNodi.ColWidths(3) = GridControlNodi.Width - 380

        If foglio Is Nothing Or foglio.RowCount = 0 Then
            GridControlNodi.EndUpdate()
            Exit Sub
        End If

        ' FirstLayer and lastLayer choose the tint of the first and last grid rows;
        ' firstInsulation only marks whether a Tipo "0" row has been met yet.
        Dim FirstLayer As Boolean = True
        Dim lastLayer As Boolean = False
        Dim firstInsulation As Boolean = True
        Dim lk As New List(Of Double)  'lista delle capacità termiche
        Dim lh As New List(Of Double)
        Dim lrko As New List(Of Double)
        Dim cont As Integer = 0
        Dim AlfaSolare As Double = 0

        lk.Clear()
        lh.Clear()
        lrko.Clear()

        If verso = "esterno" Then
            AlfaSolare = 0.8
        End If

        ' ultimo_alpha and ultimo_NCN carry the R and node count of the previous node, so each
        ' conductance spans half of the previous node and half of the current one; they start at 0
        ' and 1 so the first node sees only its own half.
        Dim ultimo_alpha As Double = 0
        Dim ultimo_NCN As Integer = 1
        Dim ultimo_Lettera As Char = Nothing

        ' The inner surface row gets a zero capacity, while lh gets no entry for it, so lh stays
        ' one element shorter than lk until the outer surface is added.
        lk.Add(0)  'superficie interna
        lrko.Add(0)  'superficie interna

        GridControlNodi.RowCount += 1
        ' Translucent red and blue, with alpha 30, used to tint the first and last rows.
        Dim ColoreBase As System.Drawing.Color = Color.FromArgb(30, 255, 0, 0)

        Dim ColoreAlt As System.Drawing.Color = Color.FromArgb(30, 0, 0, 255)

        GridControlNodi(GridControlNodi.RowCount, 1).Text = ""
        GridControlNodi(GridControlNodi.RowCount, 1).CellType = "Static"

        GridControlNodi(GridControlNodi.RowCount, 2).Text = ""
        GridControlNodi(GridControlNodi.RowCount, 2).CellType = "Static"

        GridControlNodi(GridControlNodi.RowCount, 3).Text = ""
        GridControlNodi(GridControlNodi.RowCount, 3).CellType = "Static"

        GridControlNodi(GridControlNodi.RowCount, 4).Text = "0"
        GridControlNodi(GridControlNodi.RowCount, 4).CellType = "Static"

        GridControlNodi(GridControlNodi.RowCount, 5).Text = "0"
        GridControlNodi(GridControlNodi.RowCount, 5).CellType = "Static"

        GridControlNodi(GridControlNodi.RowCount, 6).Text = "0"
        GridControlNodi(GridControlNodi.RowCount, 6).CellType = "Static"

        GridControlNodi(GridControlNodi.RowCount, 7).Text = "-"
        GridControlNodi(GridControlNodi.RowCount, 7).CellType = "Static"

        GridControlNodi(GridControlNodi.RowCount, 8).Text = lk.Last.ToString
        GridControlNodi(GridControlNodi.RowCount, 8).CellType = "Static"

        For c As Integer = 1 To foglio.RowCount

            ' Rows with an empty material cell create no node and do not touch the layer flags.
            If foglio(c, E_COLONNA.Materiale).CellValue = "" Then
                Continue For   'ABBIAMO COMPRESO L'INTONACATURA COMUNQUE CHE ABBIA LETTERA VUOTA
            End If

            If foglio(c, E_COLONNA.Tipo).CellValue = "0" Then   ' NON è UN ISOLANTE 

                ' The first Tipo "0" row sets FirstLayer according to whether its material name
                ' contains "interna"; every later one overwrites lastLayer, so lastLayer reflects
                ' the last such row. These rows add no nodes.
                If foglio(c, E_COLONNA.Materiale).Text.ToLower.Contains("interna") Then
                    If firstInsulation Then
                        FirstLayer = True
                        firstInsulation = False
                    Else
                        lastLayer = True
                    End If
                Else
                    If firstInsulation Then
                        FirstLayer = False
                        firstInsulation = False
                    Else
                        lastLayer = False
                    End If
                End If

                cont += 1

            Else

                ' Clearing Err first means the check below only reacts to a conversion error
                ' raised while computing thetha.
                Err.Clear()
                ' For example, Lambda 0.8, Ro 1800, Capacita 1 and Spessore 200 give 0.8*3600 /
                ' (1800*1*1000*0.2²) = 2880/72000 = 0.04.
                Dim thetha As Double = foglio(c, E_COLONNA.Lambda).CellValue * 3600 / (foglio(c, E_COLONNA.Ro).CellValue * foglio(c, E_COLONNA.Capacita).CellValue * 1000 * ((foglio(c, E_COLONNA.Spessore).CellValue / 1000) ^ 2))
                ' A layer that fails here is reported and skipped before it takes a letter, so
                ' letters stay consecutive among the layers that produce nodes.
                If Err.Number <> 0 OrElse Not IsNumeric(foglio(c, E_COLONNA.R).CellValue) Then
                    MessageBox.Show("Lo strato " & foglio(c, E_COLONNA.Materiale).Text & " ha valori mancanti o non numerici: i suoi nodi non sono stati calcolati.")
                    Continue For
                End If

                ' Node count for the layer, at least 1. With thetha 0.04: sqrt(0.5/0.04 +
                ' 0.999999) = sqrt(13.499999) ≈ 3.67, which rounds to 4 nodes.
                Dim NCN As Double = Math.Round(Math.Max(1.0, Math.Sqrt(0.5 / thetha + 0.999999)))

                ' Each node-producing layer gets the next letter, starting from A.
                ultimo_Lettera = dammiProssimaLettera(ultimo_Lettera)

                For i As Integer = 0 To NCN - 1

                    ' The layer's Capacita*Ro*Spessore is split evenly across its nodes. With the
                    ' example values and 4 nodes, each node gets 1*1800*200/4 = 90000.
                    lk.Add((foglio(c, E_COLONNA.Capacita).CellValue * foglio(c, E_COLONNA.Ro).CellValue) * (foglio(c, E_COLONNA.Spessore).CellValue / NCN))

                    ' With R 0.25 and 4 nodes, the first node of the first layer gets 1/(0 +
                    ' 0.0625/2) = 32, and each later node in that layer gets 1/(0.03125 + 0.03125)
                    ' = 16.
                    lh.Add(1 / ((ultimo_alpha / ultimo_NCN / 2 + (foglio(c, E_COLONNA.R).CellValue / NCN) / 2)))

                    lrko.Add(0)

                    ' Set inside the loop, so from the second node on the previous half-node is
                    ' taken from this same layer.
                    ultimo_alpha = foglio(c, E_COLONNA.R).CellValue
                    ultimo_NCN = NCN

                    GridControlNodi.RowCount += 1

                    GridControlNodi(GridControlNodi.RowCount, 1).Text = ""  'lasciara vuoto fin che non viene corretto l'avanzamento tramite lettera
                    GridControlNodi(GridControlNodi.RowCount, 1).CellType = "Static"

                    GridControlNodi(GridControlNodi.RowCount, 2).Text = ultimo_Lettera
                    GridControlNodi(GridControlNodi.RowCount, 2).CellType = "Static"

                    GridControlNodi(GridControlNodi.RowCount, 3).Text = foglio(c, E_COLONNA.Materiale).Text
                    GridControlNodi(GridControlNodi.RowCount, 3).CellType = "Static"

                    GridControlNodi(GridControlNodi.RowCount, 4).Text = foglio(c, E_COLONNA.Spessore).Text
                    GridControlNodi(GridControlNodi.RowCount, 4).CellType = "Static"

                    GridControlNodi(GridControlNodi.RowCount, 5).Text = thetha.ToString("N2")
                    GridControlNodi(GridControlNodi.RowCount, 5).CellType = "Static"

                    GridControlNodi(GridControlNodi.RowCount, 6).Text = NCN.ToString
                    GridControlNodi(GridControlNodi.RowCount, 6).CellType = "Static"

                    GridControlNodi(GridControlNodi.RowCount, 7).Text = (lh.Last).ToString("N3")
                    GridControlNodi(GridControlNodi.RowCount, 7).CellType = "Static"

                    GridControlNodi(GridControlNodi.RowCount, 8).Text = (lk.Last).ToString("N3")
                    GridControlNodi(GridControlNodi.RowCount, 8).CellType = "Static"

                Next i

                cont += 1

            End If

        Next


        'superficie esterna 
        lk.Add(0)

        ' The outer surface link covers only half of the last node. With the example, 1/(0.25/4/2)
        ' = 32. If no layer produced nodes, ultimo_alpha is still 0 and this division yields
        ' infinity instead of raising an error.
        lh.Add(1 / (ultimo_alpha / ultimo_NCN / 2))
        ' The outer surface receives AlfaSolare, which is 0.8 only when verso is "esterno".
        lrko.Add(AlfaSolare)


        GridControlNodi.RowCount += 1

        GridControlNodi(GridControlNodi.RowCount, 1).Text = ""
        'evidenziamento in funzione della posizione dell'isolante

        GridControlNodi.Item(GridControlNodi.RowCount, 1).BackColor = IIf(lastLayer, ColoreBase, ColoreAlt)
        GridControlNodi(GridControlNodi.RowCount, 1).CellType = "Static"

        GridControlNodi(GridControlNodi.RowCount, 2).Text = ""
        GridControlNodi.Item(GridControlNodi.RowCount, 2).BackColor = IIf(lastLayer, ColoreBase, ColoreAlt)
        GridControlNodi(GridControlNodi.RowCount, 2).CellType = "Static"

        GridControlNodi(GridControlNodi.RowCount, 3).Text = ""
        GridControlNodi.Item(GridControlNodi.RowCount, 3).BackColor = IIf(lastLayer, ColoreBase, ColoreAlt)
        GridControlNodi(GridControlNodi.RowCount, 3).CellType = "Static"

        GridControlNodi(GridControlNodi.RowCount, 4).Text = "0"
        GridControlNodi.Item(GridControlNodi.RowCount, 4).BackColor = IIf(lastLayer, ColoreBase, ColoreAlt)
        GridControlNodi(GridControlNodi.RowCount, 4).CellType = "Static"

        GridControlNodi(GridControlNodi.RowCount, 5).Text = "0"
        GridControlNodi.Item(GridControlNodi.RowCount, 5).BackColor = IIf(lastLayer, ColoreBase, ColoreAlt)
        GridControlNodi(GridControlNodi.RowCount, 5).CellType = "Static"

        GridControlNodi(GridControlNodi.RowCount, 6).Text = "0"
        GridControlNodi.Item(GridControlNodi.RowCount, 6).BackColor = IIf(lastLayer, ColoreBase, ColoreAlt)
        GridControlNodi(GridControlNodi.RowCount, 6).CellType = "Static"

        GridControlNodi(GridControlNodi.RowCount, 7).Text = (lh.Last).ToString("N3")
        GridControlNodi.Item(GridControlNodi.RowCount, 7).BackColor = IIf(lastLayer, ColoreBase, ColoreAlt)
        GridControlNodi(GridControlNodi.RowCount, 7).CellType = "Static"

        GridControlNodi(GridControlNodi.RowCount, 8).Text = (lk.Last).ToString("N3")
        GridControlNodi.Item(GridControlNodi.RowCount, 8).BackColor = IIf(lastLayer, ColoreBase, ColoreAlt)
        GridControlNodi(GridControlNodi.RowCount, 8).CellType = "Static"


        ' Row 1 is the inner surface row; it is tinted red when the first Tipo "0" row was named
        ' with "interna" and blue otherwise, including when there was no such row.
        GridControlNodi(1, 1).BackColor = IIf(FirstLayer, ColoreBase, ColoreAlt)
        GridControlNodi(1, 2).BackColor = IIf(FirstLayer, ColoreBase, ColoreAlt)
        GridControlNodi(1, 3).BackColor = IIf(FirstLayer, ColoreBase, ColoreAlt)
        GridControlNodi(1, 4).BackColor = IIf(FirstLayer, ColoreBase, ColoreAlt)
        GridControlNodi(1, 5).BackColor = IIf(FirstLayer, ColoreBase, ColoreAlt)
        GridControlNodi(1, 6).BackColor = IIf(FirstLayer, ColoreBase, ColoreAlt)
        GridControlNodi(1, 7).BackColor = IIf(FirstLayer, ColoreBase, ColoreAlt)
        GridControlNodi(1, 8).BackColor = IIf(FirstLayer, ColoreBase, ColoreAlt)


        'avanzamento nodi
        For a As Integer = 1 To GridControlNodi.RowCount
            ' Numbers run backwards: with 6 rows, the inner surface row shows 6 and the outer
            ' surface row shows 1.
            GridControlNodi(a, 1).Text = (GridControlNodi.RowCount - (a - 1))
        Next

        GridControlNodi.EndUpdate()

    End Sub

    ''' <summary>
    ''' Returns "A" for the null character that ultimo_Lettera starts with, and otherwise the
    ''' character whose code is one higher, so A, B, C and so on; past Z it continues into the
    ''' non-letter codes that follow.
    ''' </summary>
    Private Function dammiProssimaLettera(ByVal lettera As Char) As Char

        If lettera = vbNullChar Then
            Return "A"
        Else
            Return Chr(Asc(lettera) + 1)
        End If

    End Function


    ''' <summary>
    ''' Column indexes into foglio. Lettera is implicitly 0, and the explicit values are not in
    ''' declaration order, so a column is identified by its number, not by its position in this
    ''' list.
    ''' </summary>
    Private Enum E_COLONNA
        Lettera
        Materiale = 1
        Spessore = 2
        R_formattato = 3
        Resistenza_specifica = 4
        DeltaA = 5
        Spessore_taroccato = 6
        IDMateriale = 7
        Lambda = 8
        Tipo = 9

        EpsilonI = 10
        EpsilonE = 11

        I_riciclo = 29
        I_riciclabilità = 30
        Rinnovabile = 31
        Rivestimento = 32
        DistanzaProduzione = 33

        TipoFill = 19
        ColoreFill = 20
        ColoreLinea = 34
        Simbolo = 21
        Categoria = 22
        Ro = 23
        R = 24
        Capacita = 25
        MuA = 26
        MuU = 27
        ViscositaDinamica = 28
        RigiditaDinamica = 35
    End Enum

    ''' <summary>
    ''' Creates four highlighters on PanelMotoreOrario, each with all three custom colour slots set
    ''' to one group colour and focus highlighting turned off, and binds each group of text boxes to
    ''' its custom colour. Errors are skipped, so a failure leaves the rest of the setup running.
    ''' </summary>
    Private Sub InitHighlighter()
        On Error Resume Next

        ' Restored as the background by txtRC_Leave when a coefficient box loses focus.
        ColorTrasparente = Color.FromKnownColor(KnownColor.Transparent)

        'blu
        ColorBlu = Color.FromArgb(51, 153, 204)

        HighlighterBlu = New DevComponents.DotNetBar.Validator.Highlighter
        HighlighterBlu.ContainerControl = Me.PanelMotoreOrario
        HighlighterBlu.LicenseKey = "YOUR-DOTNETBAR-LICENSE-KEY"

        HighlighterBlu.FocusHighlightColor = DevComponents.DotNetBar.Validator.eHighlightColor.None
        ' The array holds three entries, indexes 0 to 2, all given the same colour so the
        ' highlight looks the same whichever custom slot the library picks.
        HighlighterBlu.CustomHighlightColors = New Color(2) {}
        HighlighterBlu.CustomHighlightColors(0) = ColorBlu
        HighlighterBlu.CustomHighlightColors(1) = ColorBlu
        HighlighterBlu.CustomHighlightColors(2) = ColorBlu

        HighlighterBlu.SetHighlightColor(Me.txthre, DevComponents.DotNetBar.Validator.eHighlightColor.Custom)
        HighlighterBlu.SetHighlightColor(Me.txthce, DevComponents.DotNetBar.Validator.eHighlightColor.Custom)

        'viola
        ColorViola = Color.FromArgb(205, 55, 105)

        HighlighterViola = New DevComponents.DotNetBar.Validator.Highlighter
        HighlighterViola.ContainerControl = Me.PanelMotoreOrario
        HighlighterViola.LicenseKey = "YOUR-DOTNETBAR-LICENSE-KEY"

        HighlighterViola.FocusHighlightColor = DevComponents.DotNetBar.Validator.eHighlightColor.None
        HighlighterViola.CustomHighlightColors = New Color(2) {}
        HighlighterViola.CustomHighlightColors(0) = ColorViola
        HighlighterViola.CustomHighlightColors(1) = ColorViola
        HighlighterViola.CustomHighlightColors(2) = ColorViola

        HighlighterViola.SetHighlightColor(Me.txthri, DevComponents.DotNetBar.Validator.eHighlightColor.Custom)
        HighlighterViola.SetHighlightColor(Me.txthci, DevComponents.DotNetBar.Validator.eHighlightColor.Custom)

        'arancio
        ColorArancio = Color.FromArgb(255, 153, 1)

        HighlighterArancio = New DevComponents.DotNetBar.Validator.Highlighter
        HighlighterArancio.ContainerControl = Me.PanelMotoreOrario
        HighlighterArancio.LicenseKey = "YOUR-DOTNETBAR-LICENSE-KEY"

        HighlighterArancio.FocusHighlightColor = DevComponents.DotNetBar.Validator.eHighlightColor.None
        HighlighterArancio.CustomHighlightColors = New Color(2) {}
        HighlighterArancio.CustomHighlightColors(0) = ColorArancio
        HighlighterArancio.CustomHighlightColors(1) = ColorArancio
        HighlighterArancio.CustomHighlightColors(2) = ColorArancio

        HighlighterArancio.SetHighlightColor(Me.txtHeli4, DevComponents.DotNetBar.Validator.eHighlightColor.Custom)
        HighlighterArancio.SetHighlightColor(Me.txtHeli3, DevComponents.DotNetBar.Validator.eHighlightColor.Custom)
        HighlighterArancio.SetHighlightColor(Me.txtHeli2, DevComponents.DotNetBar.Validator.eHighlightColor.Custom)
        HighlighterArancio.SetHighlightColor(Me.txtHeli1, DevComponents.DotNetBar.Validator.eHighlightColor.Custom)

        'verde
        ColorVerde = Color.FromArgb(0, 153, 0)

        HighlighterVerde = New DevComponents.DotNetBar.Validator.Highlighter
        HighlighterVerde.ContainerControl = Me.PanelMotoreOrario
        HighlighterVerde.LicenseKey = "YOUR-DOTNETBAR-LICENSE-KEY"

        HighlighterVerde.FocusHighlightColor = DevComponents.DotNetBar.Validator.eHighlightColor.None
        HighlighterVerde.CustomHighlightColors = New Color(2) {}
        HighlighterVerde.CustomHighlightColors(0) = ColorVerde
        HighlighterVerde.CustomHighlightColors(1) = ColorVerde
        HighlighterVerde.CustomHighlightColors(2) = ColorVerde

        ' The five green KEli boxes are the ones whose backgrounds turn green in txtRC_Enter, so
        ' both lists must change together.
        HighlighterVerde.SetHighlightColor(Me.txtKEli5, DevComponents.DotNetBar.Validator.eHighlightColor.Custom)
        HighlighterVerde.SetHighlightColor(Me.txtKEli4, DevComponents.DotNetBar.Validator.eHighlightColor.Custom)
        HighlighterVerde.SetHighlightColor(Me.txtKEli3, DevComponents.DotNetBar.Validator.eHighlightColor.Custom)
        HighlighterVerde.SetHighlightColor(Me.txtKEli2, DevComponents.DotNetBar.Validator.eHighlightColor.Custom)
        HighlighterVerde.SetHighlightColor(Me.txtKEli1, DevComponents.DotNetBar.Validator.eHighlightColor.Custom)

    End Sub
#End Region

End Class

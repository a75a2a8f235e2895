' Collects the options for importing a drawing file as a background and hands them to the caller
' through properties. Each import category pairs a checkbox with a layer combo, and a category
' counts as switched on only while its checkbox is ticked. Choosing, dropping or dragging a layer
' name onto either control of a pair ticks the checkbox, so the user opts in just by picking a
' layer. The drawing path lives in Label3.Tag, and LeZone and LayerAccesi must be assigned by the
' caller before idZonaSelezionata or Importa use them. Importa validates the choices, rebuilds
' LayerAccesi and saves the settings to text files in the INI folder.
Imports System.IO

Namespace TERMOLOG.IG
Partial Public Class frmSfondo_Wiz
    Inherits RensaTra.LogicalForm

#Region "Properties"
    Private Property pNomeLayer As String
#End Region
#Region "Properties esposte alle pivot"
    ''' <summary>
    ''' Reads and writes chkAddSfondo directly, with no backing field, so the property and the
    ''' checkbox can never disagree.
    ''' </summary>
    Public Property AggiungiSfondo() As Boolean
        Get
            Return chkAddSfondo.Checked
        End Get
        Set(ByVal value As Boolean)
            chkAddSfondo.Checked = value
        End Set
    End Property

    Public Property LeggiStrutture() As Boolean
        Get
            Return chkLeggiStruttureDaFile.Checked
        End Get
        Set(ByVal value As Boolean)
            chkLeggiStruttureDaFile.Checked = value
        End Set
    End Property

    ''' <summary>
    ''' IIf evaluates both branches and returns Object, which becomes the String result. An unticked
    ''' checkbox yields "" even when the combo still shows a layer. For example, with
    ''' chkLayers_Porte cleared and "PORTE" in the combo, the result is "".
    ''' </summary>
    Public ReadOnly Property importaPorte() As String
        Get
            Return IIf(chkLayers_Porte.Checked, Me.cmbLayers_Porte.Text, "")
        End Get
    End Property

    ''' <summary>
    ''' This and the next eight getters use the same pattern, each over its own checkbox and combo
    ''' pair. importaFiloSoffitti reads the FiloCopertura pair.
    ''' </summary>
    Public ReadOnly Property importaLocali() As String
        Get
            Return IIf(chkLayers_Locali.Checked, Me.cmbLayers_Locali.Text, "")
        End Get
    End Property

    Public ReadOnly Property importaPavimenti() As String
        Get
            Return IIf(chkLayers_Pavimenti.Checked, Me.cmbLayers_Pavimenti.Text, "")
        End Get
    End Property

    Public ReadOnly Property importaSoffitti() As String
        Get
            Return IIf(chkLayers_Soffitti.Checked, Me.cmbLayers_Soffitti.Text, "")
        End Get
    End Property

    Public ReadOnly Property importaPilastri() As String
        Get
            Return IIf(chkLayers_pilastri.Checked, Me.cmbLayers_Pilastri.Text, "")
        End Get
    End Property

    Public ReadOnly Property importaAggettiH() As String
        Get
            Return IIf(chkLayers_aggettiH.Checked, Me.cmbLayers_AggettiH.Text, "")
        End Get
    End Property

    Public ReadOnly Property importaOstacoli() As String
        Get
            Return IIf(chklayers_Ostacoli.Checked, Me.cmbLayers_Ostacoli.Text, "")
        End Get
    End Property

    Public ReadOnly Property importaMuri() As String
        Get
            Return IIf(chkLayers_Muri.Checked, Me.cmbLayers_Muri.Text, "")
        End Get
    End Property

    Public ReadOnly Property importaFiloMuri() As String
        Get
            Return IIf(chkLayers_Fili.Checked, Me.cmbLayers_Fili.Text, "")
        End Get
    End Property

    Public ReadOnly Property importaFiloSoffitti() As String
        Get
            Return IIf(chkLayers_FiloCopertura.Checked, Me.cmbLayers_FiloCopertura.Text, "")
        End Get
    End Property

    Public ReadOnly Property importaFinestre() As String
        Get
            Return IIf(chkLayers_Finestre.Checked, Me.cmbLayers_Finestre.Text, "")
        End Get
    End Property

    ''' <summary>
    ''' Exposes only whether chkAssociaAuto is enabled. Disabling it leaves Checked untouched, so
    ''' AssociaAuto still reports the last ticked state.
    ''' </summary>
    Public Property AssociaAutoEnabled() As Boolean
        Get
            Return chkAssociaAuto.Enabled
        End Get
        Set(ByVal value As Boolean)
            chkAssociaAuto.Enabled = value
        End Set
    End Property

    Public Property AssociaAuto() As Boolean
        Get
            Return chkAssociaAuto.Checked
        End Get
        Set(ByVal value As Boolean)
            chkAssociaAuto.Checked = value
        End Set
    End Property

    ''' <summary>
    ''' The chosen colour is stored as the button's back colour, so the button itself shows it.
    ''' Importa saves its A, R, G and B bytes.
    ''' </summary>
    Public Property ColoreGrigio() As Color
        Get
            Return btnColore.BackColor
        End Get
        Set(ByVal value As Color)
            btnColore.BackColor = value
        End Set
    End Property

    Public Property UnicoColore() As Boolean
        Get
            Return chkUnicoColore.Checked
        End Get
        Set(ByVal value As Boolean)
            chkUnicoColore.Checked = value
        End Set
    End Property

    ''' <summary>
    ''' Text that is empty or not numeric reads as 1. Numeric text is converted implicitly using the
    ''' current culture. IsNumeric accepts "0" and negatives, so this getter can return values that
    ''' Importa would reject.
    ''' </summary>
    Public Property ScalaSelezionata As Single
        Get
            If IsNumeric(txtScala.Text) Then
                Return txtScala.Text
            Else
                Return 1
            End If
        End Get
        Set(ByVal value As Single)
            ' The Single is turned into text with the current culture's decimal separator.
            txtScala.Text = value
        End Set
    End Property

    ''' <summary>
    ''' The drawing path is kept in Label3.Tag rather than in a field. Importa checks it for
    ''' emptiness and existence and names the settings file after it.
    ''' </summary>
    Public Property nomeFileDisegno() As String
        Get
            Return Label3.Tag
        End Get
        Set(ByVal value As String)
            Label3.Tag = value
        End Set
    End Property

    ''' <summary>
    ''' Importa writes this text to FiltraLayers2.txt each time it succeeds past validation.
    ''' </summary>
    Public Property layersDaEscludere() As String
        Get
            Return txtLayers.Text
        End Get
        Set(ByVal value As String)
            txtLayers.Text = value
        End Set
    End Property

    ''' <summary>
    ''' No initializer is on this declaration, so a list must be assigned before Importa calls Clear
    ''' on it.
    ''' </summary>
    Public Property LayerAccesi As List(Of String)

    ''' <summary>
    ''' idZonaSelezionata indexes this list by cmbZona.SelectedIndex, so its entries must be in the
    ''' same order as the combo's items.
    ''' </summary>
    Public Property LeZone As List(Of Tuple(Of Integer, String))

    ''' <summary>
    ''' Set by Importa from txtHMin and saved as a trimmed Str value.
    ''' </summary>
    Public Property HMin As Double

    Public Property LivelloCorrente As Integer

    ''' <summary>
    ''' With SelectedIndex 2, this returns LeZone(2).Item1. With no selection (-1), it returns 0.
    ''' </summary>
    Public ReadOnly Property idZonaSelezionata As Integer
        Get
            If cmbZona.SelectedIndex <> -1 Then
                Return LeZone(cmbZona.SelectedIndex).Item1
            End If
            Return 0
        End Get
    End Property

    Public Property annullato As Boolean
#End Region
#Region "CheckNumeric"
    ''' <summary>
    ''' Shared by txtScala and txtHMin. The helper receives the key, the current text and the
    ''' program's trimmed decimal separator. A True result sets Handled, which discards the
    ''' keystroke.
    ''' </summary>
    Private Sub KeyPress_NumericTextBox(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
        Handles txtScala.KeyPress, txtHMin.KeyPress
        e.Handled = Strumenti.Decimali.txtNumbersWithDecimalOnly(e.KeyChar, DirectCast(sender, TextBox).Text, Trim(Strumenti.Programma.Sep_Dec()))
    End Sub
#End Region
#Region " controlli "

    Private Sub cmbLayers_Muri_SelectedIndexChanged(sender As Object, e As EventArgs) _
        Handles cmbLayers_Soffitti.SelectedIndexChanged, cmbLayers_Pavimenti.SelectedIndexChanged, _
        cmbLayers_Locali.SelectedIndexChanged, cmbLayers_Finestre.SelectedIndexChanged, _
        cmbLayers_Muri.SelectedIndexChanged, cmbLayers_Fili.SelectedIndexChanged, _
        cmbLayers_Porte.SelectedIndexChanged, _
        cmbLayers_AggettiH.SelectedIndexChanged, cmbLayers_Ostacoli.SelectedIndexChanged, cmbLayers_Pilastri.SelectedIndexChanged, _
        cmbLayers_FiloCopertura.SelectedIndexChanged
        ' Any exception in this handler is skipped and execution continues with the next
        ' statement. Selecting a layer only ever ticks the paired checkbox and never clears it.
        On Error Resume Next
        If sender Is cmbLayers Then
            chklayer.Checked = True
        ElseIf sender Is cmbLayers_Locali Then
            chkLayers_Locali.Checked = True
        ElseIf sender Is cmbLayers_Fili Then
            chkLayers_Fili.Checked = True
        ElseIf sender Is cmbLayers_Finestre Then
            chkLayers_Finestre.Checked = True
        ElseIf sender Is cmbLayers_Muri Then
            chkLayers_Muri.Checked = True
        ElseIf sender Is cmbLayers_Pavimenti Then
            chkLayers_Pavimenti.Checked = True
        ElseIf sender Is cmbLayers_Soffitti Then
            chkLayers_Soffitti.Checked = True
        ElseIf sender Is cmbLayers_Porte Then
            chkLayers_Porte.Checked = True
        ElseIf sender Is cmbLayers_Ostacoli Then
            chklayers_Ostacoli.Checked = True
        ElseIf sender Is cmbLayers_AggettiH Then
            chkLayers_aggettiH.Checked = True
        ElseIf sender Is cmbLayers_Pilastri Then
            chkLayers_pilastri.Checked = True
        ElseIf sender Is cmbLayers_FiloCopertura Then
            chkLayers_FiloCopertura.Checked = True
        End If
    End Sub

#End Region

#Region "Importa"
    Private Function Importa()
        ' Under Resume Next a failing statement is skipped rather than aborting the method. For
        ' example, a failed CDbl on txtHMin leaves HMin at its previous value.
        On Error Resume Next

        'verifica valori immessi
        If Label3.Tag.Trim = "" Then
            ' A path that is empty or only spaces stops the import before any file-system check.
            MsgBox(My.Resources.Manca_il_nome_del_file_da_impo, MsgBoxStyle.Information, My.Resources.Attenzione)
            Return False
        End If

        ' A missing file opens Sfoglia so the user can pick another one, but the method still
        ' returns False, so the import has to be started again.
        If File.Exists(Label3.Tag.Trim) = False Then
            MsgBox(My.Resources.Il_file_selezionato_non_esiste, MsgBoxStyle.Information, My.Resources.Attenzione)
            Sfoglia()
            Return False
        End If


        ' Ten categories are validated here, each with its own resource message. A ticked checkbox
        ' whose combo has SelectedIndex -1 blocks the import.
        If chkLayers_pilastri.Checked And cmbLayers_Pilastri.SelectedIndex = -1 Then
            MsgBox(My.Resources.Seleziona_il_layer_che_contien, MsgBoxStyle.Information, My.Resources.Attenzione)
            Return False
        End If
        If chkLayers_aggettiH.Checked And cmbLayers_AggettiH.SelectedIndex = -1 Then
            MsgBox(My.Resources.Seleziona_il_layer_che_contien0, MsgBoxStyle.Information, My.Resources.Attenzione)
            Return False
        End If
        If chklayers_Ostacoli.Checked And cmbLayers_Ostacoli.SelectedIndex = -1 Then
            MsgBox(My.Resources.Seleziona_il_layer_che_contien1, MsgBoxStyle.Information, My.Resources.Attenzione)
            Return False
        End If

        If chkLayers_Porte.Checked And cmbLayers_Porte.SelectedIndex = -1 Then
            MsgBox(My.Resources.Seleziona_il_layer_che_contien2, MsgBoxStyle.Information, My.Resources.Attenzione)
            Return False
        End If

        If chkLayers_Muri.Checked And cmbLayers_Muri.SelectedIndex = -1 Then
            MsgBox(My.Resources.Seleziona_il_layer_che_contien3, MsgBoxStyle.Information, My.Resources.Attenzione)
            Return False
        End If

        If chkLayers_Finestre.Checked And cmbLayers_Finestre.SelectedIndex = -1 Then
            MsgBox(My.Resources.Seleziona_il_layer_che_contien4, MsgBoxStyle.Information, My.Resources.Attenzione)
            Return False
        End If

        If chkLayers_Soffitti.Checked And cmbLayers_Soffitti.SelectedIndex = -1 Then
            MsgBox(My.Resources.Seleziona_il_layer_che_contien5, MsgBoxStyle.Information, My.Resources.Attenzione)
            Return False
        End If

        If chkLayers_Pavimenti.Checked And cmbLayers_Pavimenti.SelectedIndex = -1 Then
            MsgBox(My.Resources.Seleziona_il_layer_che_contien6, MsgBoxStyle.Information, My.Resources.Attenzione)
            Return False
        End If

        If chkLayers_Locali.Checked And cmbLayers_Locali.SelectedIndex = -1 Then
            MsgBox(My.Resources.Seleziona_il_layer_che_contien7, MsgBoxStyle.Information, My.Resources.Attenzione)
            Return False
        End If

        If chkLayers_Fili.Checked And cmbLayers_Fili.SelectedIndex = -1 Then
            MsgBox(My.Resources.Seleziona_il_layer_che_contien8, MsgBoxStyle.Information, My.Resources.Attenzione)
            Return False
        End If

        ' The text is converted implicitly. If conversion fails, the assignment is skipped and
        ' Scala stays 0, so "0", a negative value or unconvertible text all show the scale message
        ' and return focus to txtScala.
        Dim Scala As Single
        Scala = txtScala.Text
        If Scala <= 0 Then
            MsgBox(My.Resources.La_scala_di_importazione_non_è, MsgBoxStyle.Information, My.Resources.Attenzione)
            txtScala.Focus()
            Return False
        End If
        HMin = CDbl(txtHMin.Text)
        ' LayerAccesi is rebuilt from scratch on each call. Every ItemPanel1 item is cast to a
        ' CheckBoxItem, and ticked ones contribute the lowercased part of their Name after the
        ' first "|". For example, "chk|MURI_EST" adds "muri_est". A Name without "|" fails on
        ' index 1 and is left out.
        LayerAccesi.Clear()
        For z As Integer = 0 To ItemPanel1.Items.Count - 1
            Dim checklay As DevComponents.DotNetBar.CheckBoxItem = DirectCast(ItemPanel1.Items(z), DevComponents.DotNetBar.CheckBoxItem)
            If checklay.Checked Then
                LayerAccesi.Add(ItemPanel1.Items(z).Name.Split("|")(1).ToLower)
            End If
        Next
        ' The False argument overwrites the file rather than appending to it.
        My.Computer.FileSystem.WriteAllText(IO.Path.Combine(Strumenti.Programma.Folder_INI(), "FiltraLayers2.txt"), txtLayers.Text, False)
        'registra in un file il contenuto
        'nome DXF 
        Dim nomeConfig As String = Path.GetFileName(Label3.Tag.ToString) & "_11.txt"
        ' The settings file is named after the drawing's file name alone, so "pianta.dxf" gives
        ' "pianta.dxf_11.txt" in the INI folder. Drawings with the same name in different folders
        ' share one file.
        nomeConfig = Path.Combine(Strumenti.Programma.Folder_INI(), nomeConfig)
        ' Lines carry no keys, so each value is identified only by its position. Inserting or
        ' reordering lines shifts every later value, and new entries belong at the end.
        Dim sb As New Text.StringBuilder()
        sb.Append(cmbLayers.Text & vbCrLf)
        sb.Append(cmbLayers_Finestre.Text & vbCrLf)
        sb.Append(cmbLayers_Locali.Text & vbCrLf)
        sb.Append(cmbLayers_Muri.Text & vbCrLf)
        sb.Append(cmbLayers_Pavimenti.Text & vbCrLf)
        sb.Append(cmbLayers_Soffitti.Text & vbCrLf)
        sb.Append(cmbZona.Text & vbCrLf)
        ' Concatenating a Boolean produces "True" or "False".
        sb.Append(chklayer.Checked & vbCrLf)
        sb.Append(chkLayers_Finestre.Checked & vbCrLf)
        sb.Append(chkLayers_Locali.Checked & vbCrLf)
        sb.Append(chkLayers_Muri.Checked & vbCrLf)
        sb.Append(chkLayers_Pavimenti.Checked & vbCrLf)
        sb.Append(chkLayers_Soffitti.Checked & vbCrLf)
        sb.Append(chkAssociaAuto.Checked & vbCrLf)
        sb.Append(cmbUnita.Text & vbCrLf)
        ' Str always uses "." as the decimal separator and adds a leading space for non-negative
        ' values. For example, 0.01 is written as " .01". This line is not trimmed, unlike the
        ' HMin line.
        sb.Append(Str(CDbl(txtScala.Text)) & vbCrLf)
        sb.Append(cmbLayers_Fili.Text & vbCrLf)
        sb.Append(cmbLayers_Porte.Text & vbCrLf)
        sb.Append(chkUnicoColore.Checked & vbCrLf)
        ' The colour takes four lines, each a byte from 0 to 255, in A, R, G, B order.
        sb.Append(btnColore.BackColor.A.ToString & vbCrLf)
        sb.Append(btnColore.BackColor.R.ToString & vbCrLf)
        sb.Append(btnColore.BackColor.G.ToString & vbCrLf)
        sb.Append(btnColore.BackColor.B.ToString & vbCrLf)
        sb.Append(chklayers_Ostacoli.Checked & vbCrLf)
        sb.Append(chkLayers_aggettiH.Checked & vbCrLf)
        sb.Append(cmbLayers_Ostacoli.Text & vbCrLf)
        sb.Append(cmbLayers_AggettiH.Text & vbCrLf)
        sb.Append(cmbLayers_Pilastri.Text & vbCrLf)
        sb.Append(cmbLayers_FiloCopertura.Text & vbCrLf)
        ' Trim removes Str's leading space, so 2.5 is written as "2.5".
        sb.Append(Str(HMin).Trim & vbCrLf)
        sb.Append(chkLayers_pilastri.Checked & vbCrLf)
        sb.Append(chkLayers_Porte.Checked & vbCrLf)
        sb.Append(chkLeggiStruttureDaFile.Checked & vbCrLf)
        Dim stringa As String = sb.ToString
        My.Computer.FileSystem.WriteAllText(nomeConfig, stringa, False)
        Return True
    End Function


    Private Sub cmbUnita_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbUnita.SelectedIndexChanged
        On Error Resume Next
        ' The box is disabled first, so only the custom choice (index 3) leaves it editable. An
        ' index outside 0 to 4 leaves the text unchanged and the box disabled.
        txtScala.Enabled = False
        Select Case cmbUnita.SelectedIndex
            Case 0 'mm
                txtScala.Text = 1

            Case 1 'cm
                ' 10 ^ -2 is the Double 0.01. Assigning it to Text formats it with the current
                ' culture's separator, for example "0,01" under a comma-decimal culture. The "m"
                ' case gives 0.001 the same way.
                txtScala.Text = 10 ^ -2

            Case 2 'm
                txtScala.Text = 10 ^ -3

            Case 3 'Personalizza
                txtScala.Text = 1
                txtScala.Enabled = True

            Case 4 'pollici
                txtScala.Text = 1

        End Select

    End Sub

    Private Sub PictureBox1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pctAnteprima3.Paint, pctAnteprima.Paint, pctAnteprima2.Paint
        On Error Resume Next
        ' Inflate by -1 shrinks the client rectangle by one pixel on every side, so the silver
        ' frame sits just inside each preview box's edge.
        e.Graphics.DrawRectangle(Pens.Silver, Rectangle.Inflate(DirectCast(sender, Control).ClientRectangle, -1, -1))
    End Sub

#Region "DRAWDROP"
    ''' <summary>
    ''' SU DROPP SFONDO ESEGUO
    ''' AnteprimaDXF(txtFile3.Text, , Me.pctAnteprima3, lblFilelayers)
    ''' invece qui devo svolgere solo chk_Check
    ''' </summary>
    Private Sub cmbLayers_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) _
        Handles cmbLayers_Soffitti.DragDrop, cmbLayers_Pavimenti.DragDrop, cmbLayers_Locali.DragDrop, _
        cmbLayers_Finestre.DragDrop, cmbLayers_Muri.DragDrop, cmbLayers_Fili.DragDrop, cmbLayers_Porte.DragDrop, _
        cmbLayers_AggettiH.DragDrop, cmbLayers_Ostacoli.DragDrop, cmbLayers_Pilastri.DragDrop, cmbLayers_FiloCopertura.DragDrop, cmbLayers.DragDrop
        ' The pair's checkbox is ticked before the text is set, so it stays ticked even if reading
        ' the dropped data fails.
        On Error Resume Next

        If sender Is cmbLayers Then
            chklayer.Checked = True
        ElseIf sender Is cmbLayers_Locali Then
            chkLayers_Locali.Checked = True
        ElseIf sender Is cmbLayers_Fili Then
            chkLayers_Fili.Checked = True
        ElseIf sender Is cmbLayers_Finestre Then
            chkLayers_Finestre.Checked = True
        ElseIf sender Is cmbLayers_Muri Then
            chkLayers_Muri.Checked = True
        ElseIf sender Is cmbLayers_Pavimenti Then
            chkLayers_Pavimenti.Checked = True
        ElseIf sender Is cmbLayers_Soffitti Then
            chkLayers_Soffitti.Checked = True
        ElseIf sender Is cmbLayers_Porte Then
            chkLayers_Porte.Checked = True
        ElseIf sender Is cmbLayers_Ostacoli Then
            chklayers_Ostacoli.Checked = True
        ElseIf sender Is cmbLayers_AggettiH Then
            chkLayers_aggettiH.Checked = True
        ElseIf sender Is cmbLayers_Pilastri Then
            chkLayers_pilastri.Checked = True
        ElseIf sender Is cmbLayers_FiloCopertura Then
            chkLayers_FiloCopertura.Checked = True
        End If
        ' Substring(1) removes the first character of the dropped text, so "XMURI" becomes "MURI".
        ' Empty text or data without a text format throws here and, under Resume Next, leaves the
        ' combo unchanged.
        DirectCast(sender, ComboBox).Text = e.Data.GetData(DataFormats.Text).ToString.Substring(1)
    End Sub


    Private Sub cmbLayers_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) _
    Handles cmbLayers_Soffitti.DragEnter, cmbLayers_Pavimenti.DragEnter, cmbLayers_Locali.DragEnter, _
    cmbLayers_Finestre.DragEnter, cmbLayers_Muri.DragEnter, cmbLayers_Fili.DragEnter, cmbLayers_Porte.DragEnter, _
    cmbLayers_AggettiH.DragEnter, cmbLayers_Ostacoli.DragEnter, cmbLayers_Pilastri.DragEnter, cmbLayers_FiloCopertura.DragEnter, cmbLayers.DragEnter
        ' Any effect is accepted without checking whether the data holds text. Unsuitable drops
        ' are absorbed by the error handling in DragDrop.
        e.Effect = DragDropEffects.All
    End Sub

    Private Sub cmbLayers_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) _
    Handles cmbLayers_Soffitti.DragOver, cmbLayers_Pavimenti.DragOver, cmbLayers_Locali.DragOver, _
    cmbLayers_Finestre.DragOver, cmbLayers_Muri.DragOver, cmbLayers_Fili.DragOver, cmbLayers_Porte.DragOver, _
    cmbLayers_AggettiH.DragOver, cmbLayers_Ostacoli.DragOver, cmbLayers_Pilastri.DragOver, cmbLayers_FiloCopertura.DragOver, cmbLayers.DragOver
        e.Effect = DragDropEffects.All
    End Sub

    Private Sub chklayer_DragDrop(sender As Object, e As DragEventArgs) _
        Handles chkLayers_Soffitti.DragDrop, chkLayers_Pavimenti.DragDrop, chkLayers_Locali.DragDrop, _
        chkLayers_Finestre.DragDrop, chkLayers_Muri.DragDrop, chklayer.DragDrop, chkLayers_Fili.DragDrop, _
        chkLayers_Porte.DragDrop, chkLayers_aggettiH.DragDrop, chklayers_Ostacoli.DragDrop, chkLayers_pilastri.DragDrop, chkLayers_FiloCopertura.DragDrop
        ' Dropping onto a checkbox both ticks it and fills its paired combo with the dropped text
        ' minus its first character, matching the combo drop handler.
        On Error Resume Next
        If sender Is chklayer Then
            chklayer.Checked = True
            cmbLayers.Text = e.Data.GetData(DataFormats.Text).ToString.Substring(1)
        ElseIf sender Is chkLayers_Locali Then
            chkLayers_Locali.Checked = True
            cmbLayers_Locali.Text = e.Data.GetData(DataFormats.Text).ToString.Substring(1)
        ElseIf sender Is chkLayers_Finestre Then
            chkLayers_Finestre.Checked = True
            cmbLayers_Finestre.Text = e.Data.GetData(DataFormats.Text).ToString.Substring(1)
        ElseIf sender Is chkLayers_Muri Then
            chkLayers_Muri.Checked = True
            cmbLayers_Muri.Text = e.Data.GetData(DataFormats.Text).ToString.Substring(1)
        ElseIf sender Is chkLayers_Pavimenti Then
            chkLayers_Pavimenti.Checked = True
            cmbLayers_Pavimenti.Text = e.Data.GetData(DataFormats.Text).ToString.Substring(1)
        ElseIf sender Is chkLayers_Soffitti Then
            chkLayers_Soffitti.Checked = True
            cmbLayers_Soffitti.Text = e.Data.GetData(DataFormats.Text).ToString.Substring(1)
        ElseIf sender Is chkLayers_Fili Then
            chkLayers_Fili.Checked = True
            cmbLayers_Fili.Text = e.Data.GetData(DataFormats.Text).ToString.Substring(1)
        ElseIf sender Is chkLayers_Porte Then
            chkLayers_Porte.Checked = True
            cmbLayers_Porte.Text = e.Data.GetData(DataFormats.Text).ToString.Substring(1)
        ElseIf sender Is chkLayers_aggettiH Then
            chkLayers_aggettiH.Checked = True
            cmbLayers_AggettiH.Text = e.Data.GetData(DataFormats.Text).ToString.Substring(1)
        ElseIf sender Is chklayers_Ostacoli Then
            chklayers_Ostacoli.Checked = True
            cmbLayers_Ostacoli.Text = e.Data.GetData(DataFormats.Text).ToString.Substring(1)
        ElseIf sender Is chkLayers_pilastri Then
            chkLayers_pilastri.Checked = True
            cmbLayers_Pilastri.Text = e.Data.GetData(DataFormats.Text).ToString.Substring(1)
        ElseIf sender Is chkLayers_aggettiH Then
            chkLayers_aggettiH.Checked = True
            chkLayers_aggettiH.Text = e.Data.GetData(DataFormats.Text).ToString.Substring(1)
        ElseIf sender Is chklayers_Ostacoli Then
            chklayers_Ostacoli.Checked = True
            chklayers_Ostacoli.Text = e.Data.GetData(DataFormats.Text).ToString.Substring(1)
        ElseIf sender Is chkLayers_FiloCopertura Then
            chkLayers_FiloCopertura.Checked = True

            cmbLayers_FiloCopertura.Text = e.Data.GetData(DataFormats.Text).ToString.Substring(1)
        End If
    End Sub


    Private Sub chklayers_DragEnter(sender As Object, e As DragEventArgs) _
    Handles chkLayers_Soffitti.DragEnter, chkLayers_Pavimenti.DragEnter, chkLayers_Locali.DragEnter, _
    chkLayers_Finestre.DragEnter, chkLayers_Muri.DragEnter, chklayer.DragEnter, _
    chkLayers_aggettiH.DragEnter, chklayers_Ostacoli.DragEnter, chkLayers_pilastri.DragEnter, _
    chkLayers_FiloCopertura.DragEnter, chkLayers_Fili.DragEnter, chkLayers_Porte.DragEnter
        ' Accepts every drop, as the combo handlers do. Without this, the checkboxes would refuse
        ' drops and their DragDrop handler would never run.
        e.Effect = DragDropEffects.All
    End Sub

    Private Sub chklayers_DragOver(sender As Object, e As DragEventArgs) _
    Handles chkLayers_Soffitti.DragOver, chkLayers_Pavimenti.DragOver, chkLayers_Locali.DragOver, chkLayers_Finestre.DragOver, chkLayers_Muri.DragOver, _
    chklayer.DragOver, chkLayers_aggettiH.DragOver, chklayers_Ostacoli.DragOver, _
    chkLayers_pilastri.DragOver, chkLayers_FiloCopertura.DragOver, chkLayers_Fili.DragOver, chkLayers_Porte.DragOver
        e.Effect = DragDropEffects.All
    End Sub
#End Region
    Private Sub cmbLayers_SelectedIndexChanged(sender As Object, e As EventArgs) _
        Handles cmbLayers.SelectedIndexChanged
        ' sender.tag is read late-bound. A Tag of Nothing compares equal to "", so only a
        ' non-empty Tag returns early, which lets code that sets Tag change the selection without
        ' redrawing the preview.
        On Error Resume Next
        If sender.tag <> "" Then Exit Sub
        ' The preview is redrawn from the path held in Label3.Tag each time the main layer combo
        ' changes selection.
        AnteprimaDXF(Label3.Tag)
        ' Unlike the category combos, this one also clears its checkbox when the selection becomes
        ' -1.
        chklayer.Checked = DirectCast(sender, ComboBox).SelectedIndex >= 0
    End Sub

#End Region

End Class
End Namespace

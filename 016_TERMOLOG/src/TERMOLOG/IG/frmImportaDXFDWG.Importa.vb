' Drives an options dialog for importing a drawing file, where each building element is mapped to
' a layer through a checkbox and combo pair. The form also sets a unit and scale, a uniform colour
' and a list of layers to exclude. Read-only properties give the chosen layer for each element, or
' an empty string when its checkbox is off. Importa validates these choices and writes them to
' text files under Programma.Folder_INI. It reads the drawing path from Label3.Tag, so
' nomeFileDisegno must be set first. The layer handlers tick the paired checkbox whenever a layer
' is chosen or dropped onto a combo.
Option Infer On

Imports devDept.Eyeshot
Imports devDept.Graphics
Imports devDept.Eyeshot.Control
Imports TERMOLOG.Strumenti
Imports devDept.Eyeshot.Entities
Imports TERMOLOG.Archivi
Imports System.Xml.Serialization
Imports devDept.Eyeshot.Translators
Imports TERMOLOG.IG


Namespace TERMOLOG.IG
Partial Public Class frmImportaDXFDWG
    Inherits RensaTra.LogicalForm

#Region " Windows Form Designer generated code "

#End Region

    ''' <summary>
    ''' Filters keystrokes in the scale and minimum-height boxes so that only numeric input with the
    ''' program's decimal separator gets through.
    ''' </summary>
    Private Sub KeyPress_NumericTextBox(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtScala.KeyPress, txtHMin.KeyPress
        ' The helper's result becomes Handled, so a True result suppresses the typed character.
        ' The separator is trimmed before it is passed in.
        e.Handled = Decimali.txtNumbersWithDecimalOnly(e.KeyChar, DirectCast(sender, TextBox).Text, Trim(Programma.Sep_Dec))
    End Sub

#Region " Definizione delle propieta' pubbliche "

    ''' <summary>
    ''' Wraps the checkbox directly, so reading it always reflects the current UI state rather than
    ''' a stored copy.
    ''' </summary>
    Public Property AggiungiSfondo As Boolean
        Get
            Return chkAddSfondo.Checked
        End Get
        Set(value As Boolean)
            chkAddSfondo.Checked = value
        End Set
    End Property


    ''' <summary>
    ''' Importa fills this from txtHMin, and the value is valid only after a successful Importa
    ''' call. Overloads hides any base member with the same name.
    ''' </summary>
    Public Overloads Property HMin As Double
    Public Overloads Property LivelloCorrente As Integer
    ''' <summary>
    ''' Maps the combo position to the first tuple item of the LeZone entry at that position, so
    ''' LeZone must list zones in the combo's item order. Returns 0 when no zone is selected.
    ''' </summary>
    Public ReadOnly Property idZonaSelezionata As Integer
        Get
            If cmbZona.SelectedIndex <> -1 Then
                Return LeZone(cmbZona.SelectedIndex).Item1
            Else
                Return 0
            End If
        End Get
    End Property

    Public Property LeggiStrutture() As Boolean
        Get
            Return chkLeggiStruttureDaFile.Checked
        End Get
        Set(value As Boolean)
            chkLeggiStruttureDaFile.Checked = value
        End Set
    End Property
    ''' <summary>
    ''' Each importaX property returns the layer text only when its checkbox is ticked, otherwise an
    ''' empty string. IIf evaluates both arms, and the Object result is converted to String.
    ''' </summary>
    Public ReadOnly Property importaPorte As String
        Get
            Return IIf(chkLayers_Porte.Checked, cmbLayers_Porte.Text, "")
        End Get
    End Property

    Public ReadOnly Property importaLocali As String
        Get
            Return IIf(chkLayers_Locali.Checked, cmbLayers_Locali.Text, "")
        End Get
    End Property
    Public ReadOnly Property importaPavimenti As String
        Get
            Return IIf(chkLayers_Pavimenti.Checked, cmbLayers_Pavimenti.Text, "")
        End Get
    End Property
    Public ReadOnly Property importaSoffitti As String
        Get
            Return IIf(chkLayers_Soffitti.Checked, cmbLayers_Soffitti.Text, "")
        End Get
    End Property
    Public ReadOnly Property importaPilastri As String
        Get
            Return IIf(chkLayers_pilastri.Checked, cmbLayers_Pilastri.Text, "")
        End Get
    End Property
    Public ReadOnly Property importaAggettiH As String
        Get
            Return IIf(chkLayers_aggettiH.Checked, cmbLayers_AggettiH.Text, "")
        End Get
    End Property
    Public ReadOnly Property importaOstacoli As String
        Get
            Return IIf(chklayers_Ostacoli.Checked, cmbLayers_Ostacoli.Text, "")
        End Get
    End Property
    Public ReadOnly Property importaMuri As String
        Get
            Return IIf(chkLayers_Muri.Checked, cmbLayers_Muri.Text, "")
        End Get
    End Property

    Public ReadOnly Property importaFiloMuri As String
        Get
            Return IIf(chkLayers_Fili.Checked, cmbLayers_Fili.Text, "")
        End Get
    End Property

    Public ReadOnly Property importaFiloSoffitti As String
        Get
            Return IIf(chkLayers_FiloCopertura.Checked, cmbLayers_FiloCopertura.Text, "")
        End Get
    End Property

    Public ReadOnly Property importaFinestre As String
        Get
            Return IIf(chkLayers_Finestre.Checked, cmbLayers_Finestre.Text, "")
        End Get
    End Property
    ''' <summary>
    ''' Exposes the checkbox's Enabled state, not its checked state; AssociaAuto below covers the
    ''' checked state.
    ''' </summary>
    Public Property AssociaAutoEnabled As Boolean
        Get
            Return chkAssociaAuto.Enabled
        End Get
        Set(value As Boolean)
            chkAssociaAuto.Enabled = value
        End Set
    End Property
    Public Property AssociaAuto As Boolean
        Get
            Return chkAssociaAuto.Checked
        End Get
        Set(value As Boolean)
            chkAssociaAuto.Checked = value
        End Set
    End Property
    ''' <summary>
    ''' The chosen colour lives only in the button's background, and Importa saves its A, R, G, B
    ''' bytes from there.
    ''' </summary>
    Public Property ColoreGrigio As Color
        Get
            Return btnColore.BackColor
        End Get
        Set(value As Color)
            btnColore.BackColor = value
        End Set
    End Property
    Public Property UnicoColore As Boolean
        Get
            Return chkUnicoColore.Checked
        End Get
        Set(value As Boolean)
            chkUnicoColore.Checked = value
        End Set
    End Property
    ''' <summary>
    ''' Non-numeric text falls back to 1.0, so "abc" yields a scale of 1. The setter turns the
    ''' Single into text using the current culture.
    ''' </summary>
    Public Property ScalaSelezionata As Single
        Get
            If IsNumeric(txtScala.Text) Then
                Return CSng(txtScala.Text)
            Else
                Return 1.0
            End If
        End Get
        Set(value As Single)
            txtScala.Text = value
        End Set
    End Property
    ''' <summary>
    ''' The path is stored in Label3.Tag, the same value Importa trims and checks for existence.
    ''' </summary>
    Public Property nomeFileDisegno As String
        Get
            Return Label3.Tag
        End Get
        Set(value As String)
            Label3.Tag = value
        End Set
    End Property
    Public Property layersDaEscludere As String
        Get
            Return txtLayers.Text
        End Get
        Set(value As String)
            txtLayers.Text = value
        End Set
    End Property
    Public Property annullato() As Boolean
        Get
            Return _annullato
        End Get
        Set(value As Boolean)
            _annullato = value
        End Set
    End Property

#End Region

#Region " Procedure e funzioni private "
    ''' <summary>
    ''' Choosing a layer in any element combo ticks that element's checkbox, so the selection is
    ''' included without a separate click. Errors are ignored.
    ''' </summary>
    Private Sub cmbLayers_Muri_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbLayers_Locali.SelectedIndexChanged, cmbLayers_Muri.SelectedIndexChanged, cmbLayers_Fili.SelectedIndexChanged, cmbLayers_Finestre.SelectedIndexChanged, cmbLayers_Pavimenti.SelectedIndexChanged, cmbLayers_Soffitti.SelectedIndexChanged, cmbLayers_Porte.SelectedIndexChanged, cmbLayers_Ostacoli.SelectedIndexChanged, cmbLayers_AggettiH.SelectedIndexChanged, cmbLayers_Pilastri.SelectedIndexChanged, cmbLayers_FiloCopertura.SelectedIndexChanged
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
    ''' <summary>
    ''' Validates the dialog and persists its state, returning True on success. On any validation or
    ''' write failure it shows a message and returns False. Nothing is written until every check
    ''' passes.
    ''' </summary>
    Private Function Importa()
        On Error Resume Next
        ' An empty path stops here. A missing file also calls Sfoglia before returning False, so
        ' the dialog stays open either way.
        If Label3.Tag.Trim = "" Then MsgBox(My.Resources.Manca_il_nome_del_file_da_impo, MsgBoxStyle.Information, My.Resources.Attenzione) : Return False
        If Not IO.File.Exists(Label3.Tag.Trim) Then MsgBox(My.Resources.Il_file_selezionato_non_esiste, MsgBoxStyle.Information, My.Resources.Attenzione) : Sfoglia() : Return False

        ' The checks run in a fixed order: pilastri, aggettiH, ostacoli, porte, muri, finestre,
        ' soffitti, pavimenti, locali, fili. Only the first ticked element with no selected layer
        ' is reported.
        If chkLayers_pilastri.Checked And cmbLayers_Pilastri.SelectedIndex = -1 Then
            MsgBox(My.Resources.Seleziona_il_layer_che_contien, MsgBoxStyle.Information, My.Resources.Attenzione)
            Return False
        Else
            If chkLayers_aggettiH.Checked And cmbLayers_AggettiH.SelectedIndex = -1 Then
                MsgBox(My.Resources.Seleziona_il_layer_che_contien0, MsgBoxStyle.Information, My.Resources.Attenzione)
                Return False
            Else
                If chklayers_Ostacoli.Checked And cmbLayers_Ostacoli.SelectedIndex = -1 Then
                    MsgBox(My.Resources.Seleziona_il_layer_che_contien1, MsgBoxStyle.Information, My.Resources.Attenzione)
                    Return False
                Else
                    If chkLayers_Porte.Checked And cmbLayers_Porte.SelectedIndex = -1 Then
                        MsgBox(My.Resources.Seleziona_il_layer_che_contien2, MsgBoxStyle.Information, My.Resources.Attenzione)
                        Return False
                    Else
                        If chkLayers_Muri.Checked And cmbLayers_Muri.SelectedIndex = -1 Then
                            MsgBox(My.Resources.Seleziona_il_layer_che_contien3, MsgBoxStyle.Information, My.Resources.Attenzione)
                            Return False
                        Else
                            If chkLayers_Finestre.Checked And cmbLayers_Finestre.SelectedIndex = -1 Then
                                MsgBox(My.Resources.Seleziona_il_layer_che_contien4, MsgBoxStyle.Information, My.Resources.Attenzione)
                                Return False
                            Else
                                If chkLayers_Soffitti.Checked And cmbLayers_Soffitti.SelectedIndex = -1 Then
                                    MsgBox(My.Resources.Seleziona_il_layer_che_contien5, MsgBoxStyle.Information, My.Resources.Attenzione)
                                    Return False
                                Else
                                    If chkLayers_Pavimenti.Checked And cmbLayers_Pavimenti.SelectedIndex = -1 Then
                                        MsgBox(My.Resources.Seleziona_il_layer_che_contien6, MsgBoxStyle.Information, My.Resources.Attenzione)
                                        Return False
                                    Else
                                        If chkLayers_Locali.Checked And cmbLayers_Locali.SelectedIndex = -1 Then
                                            MsgBox(My.Resources.Seleziona_il_layer_che_contien7, MsgBoxStyle.Information, My.Resources.Attenzione)
                                            Return False
                                        Else
                                            If chkLayers_Fili.Checked And cmbLayers_Fili.SelectedIndex = -1 Then
                                                MsgBox(My.Resources.Seleziona_il_layer_che_contien8, MsgBoxStyle.Information, My.Resources.Attenzione)
                                                Return False
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If

        Dim myScale As Single
        ' Under On Error Resume Next, a failed conversion skips the assignment, so myScale stays 0
        ' and the check below rejects it.
        myScale = CSng(txtScala.Text)

        If myScale <= 0 Then
            MsgBox(My.Resources.La_scala_di_importazione_non_è, MsgBoxStyle.Information, My.Resources.Attenzione)
            txtScala.Focus()
            Return False
        End If

        ' If txtHMin is not numeric, the assignment is skipped and HMin keeps its earlier value.
        HMin = CDbl(txtHMin.Text)

        ' Rebuilds the visible-layer list from scratch on each successful validation, so layers
        ' unticked since the last call are dropped.
        LayerAccesi.Clear()

        Dim i As Integer
        For i = 0 To ItemPanel1.Items.Count - 1
            ' Each panel item's name is split on "|" and its second part is lower-cased, so
            ' "x|Muri" adds "muri". A name without "|", or a non-checkbox item, raises an error
            ' that skips only that item.
            If CType(ItemPanel1.Items(i), DevComponents.DotNetBar.CheckBoxItem).Checked Then LayerAccesi.Add(ItemPanel1.Items(i).Name.Split("|")(1).ToLower)
        Next i

        ' Clearing first means Err.Number reflects only the write below and not an earlier ignored
        ' error.
        Err.Clear()
        My.Computer.FileSystem.WriteAllText(IO.Path.Combine(Programma.Folder_INI, "FiltraLayers2.txt"), txtLayers.Text, False)
        If Err.Number <> 0 Then MsgBox(Err.Description, MsgBoxStyle.Information, My.Resources.Attenzione) : Return False

        ' The settings file is named after the drawing's file name with "_11.txt" appended, so
        ' each drawing keeps its own saved choices.
        Dim nomeFileMemo As String = IO.Path.GetFileName(Label3.Tag.ToString) & "_11.txt"
        nomeFileMemo = IO.Path.Combine(Programma.Folder_INI, nomeFileMemo)

        ' Writes 33 values, one per line, in fixed positions. Any code that reads the file back by
        ' position depends on this exact order, so inserting or moving a line shifts the meaning
        ' of every later line.
        Dim content As New System.Text.StringBuilder

        content.Append(cmbLayers.Text & vbCrLf)
        content.Append(cmbLayers_Finestre.Text & vbCrLf)
        content.Append(cmbLayers_Locali.Text & vbCrLf)
        content.Append(cmbLayers_Muri.Text & vbCrLf)
        content.Append(cmbLayers_Pavimenti.Text & vbCrLf)
        content.Append(cmbLayers_Soffitti.Text & vbCrLf)
        content.Append(cmbZona.Text & vbCrLf)
        ' A Boolean joined with & becomes the text "True" or "False".
        content.Append(chklayer.Checked & vbCrLf)
        content.Append(chkLayers_Finestre.Checked & vbCrLf)
        content.Append(chkLayers_Locali.Checked & vbCrLf)
        content.Append(chkLayers_Muri.Checked & vbCrLf)
        content.Append(chkLayers_Pavimenti.Checked & vbCrLf)
        content.Append(chkLayers_Soffitti.Checked & vbCrLf)
        content.Append(chkAssociaAuto.Checked & vbCrLf)
        content.Append(cmbUnita.Text & vbCrLf)
        ' Str always uses a period as decimal separator and keeps a leading space for positive
        ' values. This line is not trimmed, unlike the HMin line below.
        content.Append(Str(CDbl(txtScala.Text)) & vbCrLf)
        content.Append(cmbLayers_Fili.Text & vbCrLf)
        content.Append(cmbLayers_Porte.Text & vbCrLf)
        content.Append(chkUnicoColore.Checked & vbCrLf)
        ' The colour is saved as four lines of 0–255 values in A, R, G, B order.
        content.Append(btnColore.BackColor.A.ToString & vbCrLf)
        content.Append(btnColore.BackColor.R.ToString & vbCrLf)
        content.Append(btnColore.BackColor.G.ToString & vbCrLf)
        content.Append(btnColore.BackColor.B.ToString & vbCrLf)
        content.Append(chklayers_Ostacoli.Checked & vbCrLf)
        content.Append(chkLayers_aggettiH.Checked & vbCrLf)
        content.Append(cmbLayers_Ostacoli.Text & vbCrLf)
        content.Append(cmbLayers_AggettiH.Text & vbCrLf)
        content.Append(cmbLayers_Pilastri.Text & vbCrLf)
        content.Append(cmbLayers_FiloCopertura.Text & vbCrLf)
        content.Append(Str(HMin).Trim & vbCrLf)
        content.Append(chkLayers_pilastri.Checked & vbCrLf)
        content.Append(chkLayers_Porte.Checked & vbCrLf)
        content.Append(chkLeggiStruttureDaFile.Checked & vbCrLf)

        Dim fileText As String = content.ToString

        Err.Clear()
        ' A write failure is reported and returns False after FiltraLayers2.txt has already been
        ' rewritten.
        My.Computer.FileSystem.WriteAllText(nomeFileMemo, fileText, False)
        If Err.Number <> 0 Then MsgBox(Err.Description, MsgBoxStyle.Information, My.Resources.Attenzione) : Return False

        Return True
    End Function
    ''' <summary>
    ''' Hides the scale box and presets the scale from the unit choice: index 0 or 4 gives 1, index
    ''' 1 gives 0.01, index 2 gives 0.001. Only index 3 shows the box for manual entry, starting at
    ''' 1.
    ''' </summary>
    Private Sub cmbUnita_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbUnita.SelectedIndexChanged
        On Error Resume Next
        txtScala.Visible = False

        Select Case cmbUnita.SelectedIndex
            Case 0
                txtScala.Text = 1

            Case 1
                ' Assigning a number to Text formats it with the current culture, so 0.01 can
                ' appear as "0,01" where a comma is the decimal separator.
                txtScala.Text = 0.01

            Case 2
                txtScala.Text = 0.001

            Case 3
                txtScala.Text = 1
                txtScala.Visible = True

            Case 4
                txtScala.Text = 1

        End Select

    End Sub
    ''' <summary>
    ''' Draws a silver border inset by one pixel. DrawRectangle covers width+1 pixels, so on a
    ''' 100×50 client area the rectangle starts at (1,1) with size 98×48 and its right edge falls on
    ''' x=99, inside the control.
    ''' </summary>
    Private Sub PictureBox1_Paint(sender As Object, e As PaintEventArgs) Handles pctAnteprima3.Paint, pctAnteprima2.Paint
        On Error Resume Next
        e.Graphics.DrawRectangle(Pens.Silver, Rectangle.Inflate(DirectCast(sender, Control).ClientRectangle, -1, -1))
    End Sub
    ''' <summary>
    ''' A drop onto a layer combo ticks the matching checkbox, then puts the dropped text into the
    ''' combo.
    ''' </summary>
    Private Sub cmbLayers_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles cmbLayers_Pilastri.DragDrop, cmbLayers_Porte.DragDrop, cmbLayers_Ostacoli.DragDrop, cmbLayers_AggettiH.DragDrop, cmbLayers_Locali.DragDrop, cmbLayers_FiloCopertura.DragDrop, cmbLayers_Fili.DragDrop, cmbLayers_Finestre.DragDrop, cmbLayers_Pavimenti.DragDrop, cmbLayers_Muri.DragDrop, cmbLayers_Soffitti.DragDrop, cmbLayers.DragDrop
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

        ' The first character of the dropped text is removed, so "xMuri" becomes "Muri". If the
        ' drop carries no text, the resulting error is ignored and the checkbox stays ticked with
        ' the text unchanged.
        DirectCast(sender, ComboBox).Text = e.Data.GetData(DataFormats.Text).ToString.Substring(1)
    End Sub
    ''' <summary>
    ''' Accepts every drag effect on entry so that the combos can act as drop targets.
    ''' </summary>
    Private Sub cmbLayers_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles cmbLayers_Pilastri.DragEnter, cmbLayers_Porte.DragEnter, cmbLayers_Ostacoli.DragEnter, cmbLayers_AggettiH.DragEnter, cmbLayers_Locali.DragEnter, cmbLayers_FiloCopertura.DragEnter, cmbLayers_Fili.DragEnter, cmbLayers_Finestre.DragEnter, cmbLayers_Pavimenti.DragEnter, cmbLayers_Muri.DragEnter, cmbLayers_Soffitti.DragEnter, cmbLayers.DragEnter
        e.Effect = DragDropEffects.All
    End Sub
    ''' <summary>
    ''' Re-asserts the effect while the pointer moves, so the drop stays allowed over the whole
    ''' combo.
    ''' </summary>
    Private Sub cmbLayers_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles cmbLayers_Pilastri.DragOver, cmbLayers_Porte.DragOver, cmbLayers_Ostacoli.DragOver, cmbLayers_AggettiH.DragOver, cmbLayers_Locali.DragOver, cmbLayers_FiloCopertura.DragOver, cmbLayers_Fili.DragOver, cmbLayers_Finestre.DragOver, cmbLayers_Pavimenti.DragOver, cmbLayers_Muri.DragOver, cmbLayers_Soffitti.DragOver, cmbLayers.DragOver
        e.Effect = DragDropEffects.All
    End Sub

#End Region

End Class

End Namespace

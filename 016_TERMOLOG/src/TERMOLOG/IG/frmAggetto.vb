' Dialog that edits a projection element held in the Struttura property, which the caller must set
' before the form loads. On Load, Mostra copies the element's values into the controls, stages its
' line and fill in the colour properties, and MostraIColori pushes those into CtrColore1. On OK,
' the name is checked first, then Registra validates the input and writes it back to the same
' Struttura. The form closes with DialogResult OK only if both checks pass.
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.ElementiGrafici
Imports System.Drawing.Drawing2D
Imports System.Drawing

Namespace TERMOLOG.IG
Public Class frmAggetto

#Region "PROPRIETA "
  Public Property Modificato As Boolean
  Public Property Struttura As Struttura
  ''' <summary>
  ''' Colore, Spessore, ColoreFill and TipoFill are a staging area filled by Mostra and read by
  ''' MostraIColori. Registra reads CtrColore1 directly rather than these properties.
  ''' </summary>
  Public Property Colore As Color
  Public Property Spessore As Single
  Public Property ColoreFill As Color
  Public Property TipoFill As HatchStyle
#End Region


#Region "FORM"

  Public Sub New()
    ' Chiamata richiesta da Progettazione Windows Form.
    InitializeComponent()
    ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
    InitForm()
  End Sub

  Private Sub frm_KeyPress(ByVal sender As Object, _
                    ByVal e As KeyPressEventArgs) Handles Me.KeyPress
    ' Character codes 46 and 44 (period and comma) are both replaced with Programma.Sep_Dec, so
    ' either key types the decimal separator that CSng expects.
    If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
      If Not e.KeyChar.ToString.Equals(Programma.Sep_Dec) Then
        e.KeyChar = CChar(Programma.Sep_Dec)
      End If
    End If
  End Sub

#End Region

  Private Sub frmAggetto_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
    ' With errors suppressed, a missing Struttura only leaves the controls at their designer
    ' defaults.
    On Error Resume Next
    Mostra()
  End Sub

  Private Sub frmAggetto_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
    txtNome.Focus()
  End Sub

  Private Sub PictureBox1_Paint(sender As Object, e As PaintEventArgs) Handles pctAnteprima.Paint
    e.Graphics.DrawRectangle(Pens.Silver, 0, 0, pctAnteprima.Width - 1, pctAnteprima.Height - 1)
  End Sub

#Region " BOTTONI "

  Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
    If txtNome.Text.Trim = "" Then
      MsgBox("Specifica un nome per l'aggetto", MsgBoxStyle.Information, My.Resources.Attenzione)
      Exit Sub
    End If
    If Not Registra() Then Exit Sub
    Me.DialogResult = DialogResult.OK
    Close()
  End Sub

  Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
    Me.DialogResult = DialogResult.Cancel
    Close()
  End Sub

#End Region


#Region " FUNZIONI E PROCEDURE "

  Private Sub InitForm()
    On Error Resume Next
    ' The list is cleared just above, so the five standard group tokens are always offered.
    TokenEditor1.Tokens.Clear()
    If TokenEditor1.Tokens.Count = 0 Then
      TokenEditor1.Tokens.Add(New DevComponents.DotNetBar.Controls.EditToken("Facciata N"))
      TokenEditor1.Tokens.Add(New DevComponents.DotNetBar.Controls.EditToken("Facciata S"))
      TokenEditor1.Tokens.Add(New DevComponents.DotNetBar.Controls.EditToken("Facciata W"))
      TokenEditor1.Tokens.Add(New DevComponents.DotNetBar.Controls.EditToken("Facciata E"))
      TokenEditor1.Tokens.Add(New DevComponents.DotNetBar.Controls.EditToken("Copertura"))
    End If
  End Sub

  Private Function Registra() As Boolean
    On Error Resume Next
    ' Under On Error Resume Next, a failed conversion skips the assignment and sp stays 0, so
    ' non-numeric text is rejected by the check below.
    Dim sp As Single = CSng(txtSpessore.Text)
    If sp <= 0 Then
      MsgBox(My.Resources.Attenzione_lo_spessore_è_sbagl, vbOKOnly + vbInformation, My.Resources.Attenzione)
      txtSpessore.Focus()
      Return False
    End If
    If txtDeltaY.Visible AndAlso Not IsNumeric(txtDeltaY.Text) Then
      MsgBox("Specifica una distanza valida", MsgBoxStyle.Information, My.Resources.Attenzione)
      txtDeltaY.Focus()
      Return False
    End If
    Struttura.Spessore = CSng(txtSpessore.Text)
    ' A non-numeric distance is rejected above while the field is shown. When the field
    ' is hidden it still holds the loaded Altezza and is written back unchanged.
    Struttura.Altezza = CSng(txtDeltaY.Text)
    Struttura.Note = txtNote.Text
    Struttura.Note = txtNote.Text
    Struttura.Grafica.Linea.Color = CtrColore1.ColoreBordo
    Struttura.Grafica.Linea.Width = CtrColore1.Spessore
    If CtrColore1.Solido = True Then
      Struttura.Grafica.CreaBrushSolido(CtrColore1.ColoreRiempiemento)
    Else
      Struttura.Grafica.CreaBrushHatch(CtrColore1.ColoreRiempiemento, CType(CtrColore1.Stile, HatchStyle))
    End If
    Struttura.Nome = txtNome.Text
    ' The combo index is cast straight to the enum, so the item order in cmbAllinea must match the
    ' enum's value order.
    Struttura.Allineamento = CType(cmbAllinea.SelectedIndex, Struttura.E_TIPO_ALLINEAMENTO)
    ' The editor's text is saved as the group string, which Mostra later splits on ';' to rebuild
    ' the selection.
    Struttura.Grafica.Gruppo = TokenEditor1.Text

    Return True
  End Function

  Private Sub Mostra()
    On Error Resume Next
    Dim sar As Boolean

    'Mostro l'allineamento per i soli aggetti orizzontali
    sar = (Struttura.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.AggettoOrizzontale)
    cmbAllinea.Visible = sar
    lblAllinea.Visible = sar
    sar = (Struttura.Tipo = Struttura.E_TIPO_OGGETTO_DISPERSIONI.AggettoVerticale)
    lblDistanzaUM.Visible = sar
    lblDistanza.Visible = sar
    txtDeltaY.Visible = sar
    If sar Then
      pctAnteprima.Image = Archivi.My.Resources.Resources.aggetti_verticali
    Else
      pctAnteprima.Image = Archivi.My.Resources.Resources.aggetti_orizzontali
    End If
    cmbAllinea.SelectedIndex = CInt(Struttura.Allineamento)
    txtSpessore.Text = CStr(Struttura.Spessore)
    txtDeltaY.Text = CStr(Struttura.Altezza)
    Colore = Struttura.Grafica.Linea.Color
    Spessore = Struttura.Grafica.Linea.Width
    If TypeOf Struttura.Grafica.BrushInterno Is SolidBrush Then
      ColoreFill = DirectCast(Struttura.Grafica.BrushInterno, SolidBrush).Color
      ' 53 is used as the marker for a solid fill; MostraIColori turns Stile 53 back into Solido =
      ' True.
      TipoFill = CType(53, HatchStyle)
    Else
      ColoreFill = DirectCast(Struttura.Grafica.BrushInterno, HatchBrush).ForegroundColor
      TipoFill = DirectCast(Struttura.Grafica.BrushInterno, HatchBrush).HatchStyle
    End If
    txtNome.Text = Struttura.Nome

    If Struttura.Grafica.Gruppo <> "" Then
      Dim v1() As String = Struttura.Grafica.Gruppo.Split(";"c)
      Dim num As Integer = v1.Length - 1
      For i As Integer = 0 To num
        ' Empty pieces are skipped, so "Facciata N;Copertura;" selects two tokens.
        If v1(i) = "" Then Continue For
        TokenEditor1.SelectedTokens.Add(New DevComponents.DotNetBar.Controls.EditToken(v1(i)))
      Next
    End If

    txtNote.Text = Struttura.Note
    MostraIColori()
  End Sub

  Private Sub MostraIColori()
    On Error Resume Next
    CtrColore1.Enabled = True
    CtrColore1.ColoreBordo = Colore
    CtrColore1.ColoreRiempiemento = ColoreFill
    CtrColore1.Spessore = Spessore
    CtrColore1.Stile = CInt(TipoFill)
    ' This reverses the marker set in Mostra: a solid brush was staged as 53, and any other style
    ' is taken as a hatch.
    If CtrColore1.Stile = 53 Then CtrColore1.Solido = True Else CtrColore1.Solido = False
  End Sub

#End Region

End Class
End Namespace

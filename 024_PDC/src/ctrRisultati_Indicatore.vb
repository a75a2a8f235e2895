''' <summary>
''' User control that shows a title, a value with its unit, an optional image panel, a red or green
''' dot and an optional info footer. Every setter, text change and resize goes through Sistema,
''' which recenters the value and unit labels, and the dot then follows the value label whenever
''' that label moves.
''' </summary>
Public Class ctrRisultati_Indicatore
  ''' <summary>
  ''' Mirrors the last immagine setting so Sistema knows whether to center past Panel1.
  ''' </summary>
  Dim pHoImg As Boolean

  Sub pallino(rosso As Boolean, visibile As Boolean)
    If rosso Then
      lblPallino.ForeColor = Color.Red
    Else
      lblPallino.ForeColor = Color.LimeGreen
    End If

    lblPallino.Visible = visibile
  End Sub

  Property footer As String
    Get
      Return LabelX1.Text
   
    End Get
    Set(value As String)
      LabelX1.Text = value
      ' An empty footer hides the label.
      LabelX1.Visible = value <> ""
      LabelX1.Image = My.Resources.Resources.info_161
    End Set
  End Property

  Public Property Titolo As String
    Get
      Return lblTitolo.Text
    End Get
    Set(ByVal value As String)
      lblTitolo.Text = value
      Sistema()
    End Set
  End Property

  Public Property Valore As String
    Get
      Return lblValore.Text
    End Get
    Set(ByVal value As String)
      lblValore.Text = value
      Sistema()
    End Set
  End Property

  Public Property UM As String
    Get
      Return lblUM.Text
    End Get
    Set(ByVal value As String)
      lblUM.Text = value
      Sistema()
    End Set
  End Property

  Public Property immagine As Boolean
    Get
      Return Panel1.Visible
    End Get
    Set(ByVal value As Boolean)
      Panel1.Visible = value
      pHoImg = value
      Sistema()
    End Set
  End Property

  Private Sub lblValore_TextChanged(sender As Object, e As EventArgs) Handles lblUM.TextChanged, lblValore.TextChanged
    Sistema()
  End Sub

  Private Sub Sistema()
    On Error Resume Next
    If pHoImg Then
      ' With the image shown, labels center in the width left after the panel: Width 200, Panel1
      ' at 0 with width 50, label width 60 gives 50 + (200 - 50 - 60) / 2 = 95.
      lblValore.Left = Panel1.Right + (Me.Width - Panel1.Width - lblValore.Width) / 2
      lblUM.Left = Panel1.Right + (Me.Width - Panel1.Width - lblUM.Width) / 2
    Else
      lblValore.Left = (Me.Width - lblValore.Width) / 2
      lblUM.Left = (Me.Width - lblUM.Width) / 2
    End If
  End Sub

  Private Sub ctrRisultati_Indicatore_Resize(sender As Object, e As EventArgs) Handles Me.Resize
    Sistema()
  End Sub


  Private Sub lblValore_LocationChanged(sender As Object, e As EventArgs) Handles lblValore.LocationChanged
    ' Keeps the dot at the value label's right edge after each recentering.
    lblPallino.Left = lblValore.Right
    lblPallino.Top = lblValore.Top
  End Sub

  Private Sub LabelX1_Click(sender As Object, e As EventArgs) Handles LabelX1.Click
    MsgBox("In base al tipo di utenza, indica la tolleranza dal setpoint di temperatura", MsgBoxStyle.Information, My.Resources.Attenzione)
  End Sub
End Class

''' <summary>
''' Dialog that asks for a name: the caller may preload suggestions with SetAutocomplete and set or
''' read the text through Nome. OK does nothing while the text is blank or whitespace; otherwise it
''' replaces the text with the result of ControlliStringhe.controlloStringaDaRegistrare, so Nome
''' afterwards returns that processed text, and closes with OK. Cancel closes with Cancel, and the
''' text box takes focus when shown.
''' </summary>
Public Class frmNome

   Public Sub SetAutocomplete(ByVal lista As List(Of String))
      On Error Resume Next
      Dim x As New AutoCompleteStringCollection
      x.AddRange(lista.ToArray)
      txtNome.AutoCompleteSource = AutoCompleteSource.CustomSource
      txtNome.AutoCompleteMode = AutoCompleteMode.SuggestAppend
      txtNome.AutoCompleteCustomSource = x
   End Sub

   Public Property Nome() As String
      Get
         Return Me.txtNome.Text
      End Get
      Set(ByVal value As String)
         Me.txtNome.Text = value
      End Set
   End Property
   Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
      If txtNome.Text.Trim = "" Then Exit Sub
      Me.txtNome.Text = ControlliStringhe.controlloStringaDaRegistrare(txtNome.Text, False)
      Me.DialogResult = System.Windows.Forms.DialogResult.OK
      Me.Close()
   End Sub

   Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
      Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
      Me.Close()
   End Sub

   Private Sub frmNome_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
      txtNome.Focus()
   End Sub
End Class

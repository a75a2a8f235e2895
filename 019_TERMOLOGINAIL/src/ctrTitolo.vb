''' <summary>
''' Exposes the text of Label1 as a settable title property.
''' </summary>
Public Class ctrTitolo
  Public Property Titolo As String
    Set(value As String)
      Me.Label1.Text = value
    End Set
    Get
      Return Me.Label1.Text
    End Get
  End Property
End Class

''' <summary>
''' Wizard control for an angle value: it exposes the numeric field, shows or hides its panel and
''' the two checkboxes with their labels, and can relabel itself for roof slope. The two checkboxes
''' form a pair: any change to one unchecks the other, with Tag "A" guarding the induced change.
''' </summary>
Public Class ctrWizard_Angolo

    Public Property Angolo() As Double
      Get
         Return Me.txtAngoloStrutturaPrincipale.Value
      End Get
      Set(ByVal value As Double)
         Me.txtAngoloStrutturaPrincipale.Value = value
      End Set
   End Property

   Public Property AngoloVisibile() As Boolean
      Get
         Return Me.FlowLayoutPanel1.Visible
      End Get
      Set(ByVal value As Boolean)
         Me.FlowLayoutPanel1.Visible = value
      End Set
   End Property

   ''' <summary>
   ''' Holds the last set value; the getter returns it without reading the controls.
   ''' </summary>
   Dim pVis As Boolean

   Public Property CheckAngoloVisibile() As Boolean
      Get
         Return pVis
      End Get
      Set(ByVal value As Boolean)
         pVis = value

         CheckBoxX1.Visible = pVis
         CheckBoxX2.Visible = pVis
         Label1.Visible = pVis
         Label2.Visible = pVis
         Label3.Visible = pVis
         Label4.Visible = pVis
      End Set
   End Property

   Public Sub CambiaPerVelux()
      Me.Label5.Text = "Inclinazione copertura"
      Me.Label6.Visible = False

   End Sub

   ''' <summary>
   ''' The getter reads only CheckBoxX1, so False can also mean neither box is checked; the setter
   ''' always leaves exactly one checked.
   ''' </summary>
   Public Property AngoloRientrante() As Boolean
      Get
         Return CheckBoxX1.Checked
      End Get
      Set(ByVal value As Boolean)
         If value = True Then
            Me.CheckBoxX1.Checked = True
            Me.CheckBoxX2.Checked = False
         Else
            Me.CheckBoxX1.Checked = False
            Me.CheckBoxX2.Checked = True
         End If
      End Set
   End Property

   Private Sub CheckBoxX1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxX1.CheckedChanged
      On Error Resume Next

      ' Tag "A" marks a change made from CheckBoxX2's handler, so it is not echoed back.
      If Me.CheckBoxX1.Tag = "A" Then
         Exit Sub
      End If

      CheckBoxX2.Tag = "A"

      CheckBoxX2.Checked = False

      CheckBoxX2.Tag = ""

   End Sub

   Private Sub CheckBoxX2_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBoxX2.CheckedChanged
      On Error Resume Next

      If Me.CheckBoxX2.Tag = "A" Then
         Exit Sub
      End If

      CheckBoxX1.Tag = "A"

      CheckBoxX1.Checked = False

      CheckBoxX1.Tag = ""
   End Sub

End Class

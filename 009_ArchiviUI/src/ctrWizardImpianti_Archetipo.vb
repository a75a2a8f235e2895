''' <summary>
''' A toggle tile that flips its checked state when the label or the DotNetBar button is clicked,
''' then raises Checked_Changed. The button image follows the state: the checked image when checked,
''' the normal image when not, and the hover image while the pointer is over an unchecked tile.
''' Checked and the mouse handlers only read the image fields, so an image that was never assigned
''' displays as Nothing.
''' </summary>
Public Class ctrWizardImpianti_Archetipo
    Public Event Checked_Changed(ByVal sender As Object, ByVal e As System.EventArgs)
    Private immaginecheck As Image
    Private immagineNormale As Image
    Private immagineHover As Image

    Public Property Checked As Boolean
        Get
            Return selezionato
        End Get
        Set(ByVal value As Boolean)
            selezionato = value
            If value = True Then
                Me.ButtonX1.Image = immaginecheck
            Else
                Me.ButtonX1.Image = immagineNormale
            End If

        End Set
    End Property

    Public Property Titolo As String
        Get
            Return lblTitolo.Text
        End Get
        Set(value As String)
            lblTitolo.Text = value
        End Set
    End Property
    Public Property Immagine() As Image
        Get
            Return immagineNormale
        End Get
        Set(value As Image)
            immagineNormale = value
            ' The new image is shown at once, even if the tile is currently checked.
            Me.ButtonX1.Image = value
        End Set
    End Property
    Public Property ImmagineChecked() As Image
        Get
            Return immaginecheck
        End Get
        Set(value As Image)
            immaginecheck = value
        End Set
    End Property
    Public Property ImmagineHovered() As Image
        Get
            Return immagineHover
        End Get
        Set(value As Image)
            immagineHover = value
        End Set
    End Property
    Public Property Tooltip As String
        Get
            Return ""
        End Get
        Set(value As String)
            Me.ToolTip1.SetToolTip(Me.lblTitolo, value)
        End Set
    End Property


    Private Sub lblTitolo_Click(sender As Object, e As System.EventArgs) Handles lblTitolo.Click, ButtonX1.Click
        ' RaiseEvent runs handlers synchronously, so the wait cursor covers their work.
        Me.Cursor = Cursors.WaitCursor


        ' The second = compares, so this assigns Not Checked: True becomes True = False, which is
        ' False. Going through the property also swaps the image.
        Checked = Checked = False
        ' Raised after the state and image change, so handlers read the new Checked value.
        RaiseEvent Checked_Changed(Me, New System.EventArgs())

        Me.Cursor = Cursors.Default

    End Sub
    Private selezionato As Boolean
    Private Sub ButtonX1_MouseEnter(sender As Object, e As EventArgs) Handles ButtonX1.MouseEnter

        ' Hover applies only when unchecked, so a checked tile keeps its checked image.
        If Me.selezionato = False Then
            Dim myButton As DevComponents.DotNetBar.ButtonX = CType(sender, DevComponents.DotNetBar.ButtonX)
            myButton.Image = immagineHover
        End If

    End Sub
    Private Sub ButtonX1_MouseLeave(sender As Object, e As EventArgs) Handles ButtonX1.MouseLeave

        If selezionato Then
            Dim myButton As DevComponents.DotNetBar.ButtonX = CType(sender, DevComponents.DotNetBar.ButtonX)
            myButton.Image = immaginecheck
        Else
            Dim myButton As DevComponents.DotNetBar.ButtonX = CType(sender, DevComponents.DotNetBar.ButtonX)
            myButton.Image = immagineNormale
        End If

    End Sub

End Class

''' <summary>
''' A user control that pairs a caption label with a ComboTree of materials, where each node's Tag
''' holds a material id read and written through idMateriale. The combo width is recomputed from the
''' panel and label widths whenever the caption or control size changes, and the custom button and
''' focus changes are passed on to the host as SalvaDefault, hoFocus and persoFocus, with the
''' control itself as sender.
''' </summary>
Public Class ctrComboMateriale
    Public Event SalvaDefault(sender As Object, e As EventArgs)
    Public Event hoFocus(sender As Object, e As EventArgs)
    Public Event persoFocus(sender As Object, e As EventArgs)
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        cmbMatTrave.ButtonCustom.Image = Global.PONTITERMICI.My.Resources.Resources.preferiti_16
        cmbMatTrave.ButtonCustom.Visible = True
    End Sub
    Public Property Testo As String
        Get
            Return Label1.Text
        End Get
        Set(value As String)
            Label1.Text = value
            ' The combo fills what the label leaves, less 12 pixels: a panel of 300 with a label
            ' of 80 gives 208.
            cmbMatTrave.Width = FlowLayoutPanel1.Width - Label1.Width - 12
        End Set
    End Property
    Public Property Combo As DevComponents.DotNetBar.Controls.ComboTree
        Get
            Return Me.cmbMatTrave
        End Get
        Set(value As DevComponents.DotNetBar.Controls.ComboTree)
            cmbMatTrave = value
        End Set
    End Property
    Public Property idMateriale As Integer
        Get
            If cmbMatTrave.SelectedNode Is Nothing Then
                ' A result of -1 means no node is selected.
                Return -1
            Else
                Return cmbMatTrave.SelectedNode.Tag
            End If
        End Get
        Set(ByVal value As Integer)
            On Error Resume Next
            ' Clearing the selection first means an id that matches no node leaves nothing
            ' selected.
            Me.cmbMatTrave.SelectedNode = Nothing
            ' Only top-level nodes are searched; a duplicate Tag selects the first match.
            For ii = 0 To Me.cmbMatTrave.Nodes.Count - 1
                If Me.cmbMatTrave.Nodes(ii).Tag = value Then
                    Me.cmbMatTrave.SelectedNode = Me.cmbMatTrave.Nodes(ii)
                    Exit For
                End If
            Next
        End Set
    End Property

    Private Sub ctrComboMateriale_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged
        ' This uses the same width formula as Testo, so the combo keeps filling the row after a
        ' resize.
        cmbMatTrave.Width = FlowLayoutPanel1.Width - Label1.Width - 12
    End Sub
    Private Sub cmbMatTrave_ButtonCustomClick(sender As Object, e As EventArgs) Handles cmbMatTrave.ButtonCustomClick
        RaiseEvent SalvaDefault(Me, New EventArgs)
    End Sub

    Private Sub cmbMatTrave_GotFocus(sender As Object, e As EventArgs) Handles cmbMatTrave.GotFocus
        RaiseEvent hoFocus(Me, New EventArgs)
    End Sub

    Private Sub cmbMatTrave_LostFocus(sender As Object, e As EventArgs) Handles cmbMatTrave.LostFocus
        RaiseEvent persoFocus(Me, New EventArgs)
    End Sub

End Class

' A user control that shows one question of a computation form, built from a clDomandaComputo
' passed to new_load. new_load sets the label, shows only the input controls the question type
' needs and fills them from the stored answers. The value, checked and selectedIndex properties
' read and write those controls directly, so they mean something only for types where the control
' is shown. A text edit, a check change or a committed combo choice raises rispostaChanged with
' codice. The pctMite icon then follows the check box, but only for questions that got an icon at
' load.
Imports RensaTra.Controlli


Public Class ctrDomandaComputo

    ''' <summary>
    ''' Carries the question code, so a host holding many of these controls can tell which question
    ''' changed.
    ''' </summary>
    Public Event rispostaChanged(ByVal codice As String)

#Region " Proprieta' "

    Public Property value As String
        Get
            Return TextBox.Text
        End Get
        Set(ByVal value As String)

            TextBox.Text = value
        End Set
    End Property

    Public Property checked As Boolean
        Get
            Return Checkbox.Checked
        End Get
        Set(ByVal value As Boolean)
            Checkbox.Checked = value
        End Set
    End Property

    Public Property selectedIndex As Integer
        Get
            Return Combo.SelectedIndex
        End Get
        Set(ByVal value As Integer)
            Combo.SelectedIndex = value
        End Set
    End Property

    Private _codice As String
    Public Property codice() As String
        Get
            Return _codice
        End Get
        Set(ByVal value As String)
            _codice = value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' codice is set first because the assignments to TextBox.Text and Checkbox.Checked below can
    ''' fire TextChanged and CheckedChanged, which already raise rispostaChanged during loading.
    ''' </summary>
    Public Sub new_load(domanda As clDomandaComputo)

        codice = domanda.codice

        lblDomanda.Text = domanda.descrizione

        TextBox.Visible = False
        Combo.Visible = False
        Checkbox.Visible = False

        ' For check-based types the icon shows the stored check state. Other types always get the
        ' "on" icon. A question that is not isMite gets no image, which later stops CheckedChanged
        ' from swapping it.
        If domanda.isMite Then
            If domanda.tipo = clDomandaComputo.E_tipoDomanda.CHECK OrElse
               domanda.tipo = clDomandaComputo.E_tipoDomanda.CHECKCOMBO OrElse
               domanda.tipo = clDomandaComputo.E_tipoDomanda.TESTOCHECK Then
                If domanda.checked = True Then
                    Me.pctMite.Image = Archivi.My.Resources.Resources.mite_on_24
                Else
                    Me.pctMite.Image = Archivi.My.Resources.Resources.mite_off_24
                End If
            Else
                Me.pctMite.Image = Archivi.My.Resources.Resources.mite_on_24
            End If

            ' The tooltip is applied only when its text is not empty.
            If domanda.testoTooltip <> "" Then
                ToolTip1.SetToolTip(Me.lblDomanda, domanda.testoTooltip)
                ToolTip1.SetToolTip(Me.Checkbox, domanda.testoTooltip)
                ToolTip1.SetToolTip(Me.pctMite, domanda.testoTooltip)
            End If
        Else
            Me.pctMite.Image = Nothing
        End If
        Select Case domanda.tipo
            Case clDomandaComputo.E_tipoDomanda.CHECK
                Checkbox.Visible = True
                Checkbox.Checked = domanda.checked

            Case clDomandaComputo.E_tipoDomanda.TESTO
                TextBox.Visible = True
                TextBox.Text = domanda.value

            Case clDomandaComputo.E_tipoDomanda.COMBO
                Combo.Visible = True
                ' For combo types descrizione packs the label and the options as
                ' "label&opt1|opt2". For example "Tipo&A|B" gives the label "Tipo" and the items A
                ' and B.
                Dim elementi() As String = domanda.descrizione.Split("&"c)
                lblDomanda.Text = elementi(0)
                Me.inizializzaCombo(elementi(1))
                ' Set after inizializzaCombo so the stored index replaces the default selection of
                ' 0.
                Combo.SelectedIndex = domanda.selectedIndex

            Case clDomandaComputo.E_tipoDomanda.CHECKCOMBO
                Checkbox.Visible = True
                Combo.Visible = True
                Dim elementi() As String = domanda.descrizione.Split("&"c)
                lblDomanda.Text = elementi(0)
                Me.inizializzaCombo(elementi(1))
                Checkbox.Checked = domanda.checked
                Combo.SelectedIndex = domanda.selectedIndex

            Case clDomandaComputo.E_tipoDomanda.TESTOCHECK
                TextBox.Visible = True
                Checkbox.Visible = True
                TextBox.Text = domanda.value
                Checkbox.Checked = domanda.checked


            Case clDomandaComputo.E_tipoDomanda.TESTOCOMBO
                TextBox.Visible = True
                Combo.Visible = True
                Dim elementi() As String = domanda.descrizione.Split("&"c)
                lblDomanda.Text = elementi(0)
                Me.inizializzaCombo(elementi(1))
                TextBox.Text = domanda.value
                Combo.SelectedIndex = domanda.selectedIndex

        End Select

    End Sub
    ''' <summary>
    ''' Replaces all combo items with the '|'-separated values and selects the first one. An empty
    ''' string yields a single empty item.
    ''' </summary>
    Private Sub inizializzaCombo(elementi As String)
        Dim valori() As String = elementi.Split("|"c)
        Me.Combo.Items.Clear()
        Me.Combo.BeginUpdate()
        Me.Combo.Items.AddRange(valori)
        Me.Combo.EndUpdate()
        Me.Combo.SelectedIndex = 0
    End Sub


#Region "Event"
    Private Sub TextBox_TextChanged(sender As Object, e As EventArgs) Handles TextBox.TextChanged
        RaiseEvent rispostaChanged(codice)
    End Sub

    Private Sub Checkbox_CheckedChanged(sender As Object, e As EventArgs) Handles Checkbox.CheckedChanged

        ' The icon is toggled only if new_load assigned one and the check box is shown for this
        ' question type.
        If IsNothing(pctMite.Image) = False Then
            If Checkbox.Visible Then
                If Checkbox.Checked = True Then
                    Me.pctMite.Image = Archivi.My.Resources.Resources.mite_on_24
                Else
                    Me.pctMite.Image = Archivi.My.Resources.Resources.mite_off_24
                End If
            End If
        End If
        RaiseEvent rispostaChanged(codice)
    End Sub

    ''' <summary>
    ''' SelectionChangeCommitted fires on user choices, not on code setting SelectedIndex, so
    ''' loading raises no combo event here.
    ''' </summary>
    Private Sub Combo_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles Combo.SelectionChangeCommitted
        Me.selectedIndex = Combo.SelectedIndex
        RaiseEvent rispostaChanged(codice)
    End Sub

    Protected Overrides Sub OnMouseEnter(e As EventArgs)
        MyBase.OnMouseEnter(e)
        Me.BackColor = Strumenti.CostantiColori.GRIGIO_CHIARISSIMO
    End Sub

    ''' <summary>
    ''' The hover events of the child controls are routed to the control's own handlers, so the
    ''' highlight shows wherever the pointer is over the question.
    ''' </summary>
    Private Sub ctrDomandaComputo_MouseEnter(sender As Object, e As EventArgs) Handles Combo.MouseEnter, lblDomanda.MouseEnter, TextBox.MouseEnter, Checkbox.MouseEnter, Panel1.MouseEnter
        OnMouseEnter(e)
    End Sub

    Protected Overrides Sub OnMouseLeave(e As EventArgs)
        MyBase.OnMouseLeave(e)
        Me.BackColor = Color.White
    End Sub

    Private Sub ctrDomandaComputo_MouseLeave(sender As Object, e As EventArgs) Handles Combo.MouseLeave, lblDomanda.MouseLeave, TextBox.MouseLeave, Checkbox.MouseLeave, Panel1.MouseLeave
        OnMouseLeave(e)
    End Sub

    ''' <summary>
    ''' A click on the question text toggles the check box. That change runs through
    ''' Checkbox_CheckedChanged, so the icon updates and rispostaChanged is raised.
    ''' </summary>
    Private Sub lblDomanda_Click(sender As Object, e As EventArgs) Handles lblDomanda.Click
        If Checkbox.Visible AndAlso Checkbox.Enabled Then
            Checkbox.Checked = Not Checkbox.Checked
        End If
    End Sub

#End Region

End Class

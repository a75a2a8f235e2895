' A selectable card control that shows a generator's title, generator, type and extra text, along
' with icons for the services it provides. New_Load fills the card and centres the visible icons.
' The Selezionato property switches between the selected and unselected colour schemes. Clicks and
' mouse events on the child controls are raised again as the card's own events. Clicking the title
' opens an inline textbox to rename the card. The new name is committed when the textbox loses
' focus. The "..." button opens a menu that raises Delete or Duplicate.
Imports ArchiviUI.clWizardImpianti_Generatore

Public Class ctrWizardImpianti_IconaGeneratore

    Public Event Click(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
    Public Event MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
    Public Event EditingComplete(ByVal sender As Object, ByVal e As System.EventArgs)

    Public Event Delete(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event Duplicate(ByVal sender As Object, ByVal e As System.EventArgs)

    Sub New()
        InitializeComponent()

        ' _selezionato is still False here, so a new card starts with the grey unselected colours.
        colora()
        '   Metto le icone
        btnTrePuntini.SymbolSize = 20
        EliminaToolStripMenuItem.Image = My.Resources.Resources.elimina_16
        DuplicaToolStripMenuItem.Image = My.Resources.Resources.duplica_16
    End Sub

    Private _selezionato As Boolean


    ''' <summary>
    ''' Setting the value always repaints, even when the value has not changed.
    ''' </summary>
    Public Property Selezionato As Boolean
        Set(ByVal value As Boolean)
            _selezionato = value
            colora()
        End Set
        Get
            Return _selezionato
        End Get
    End Property
    ''' <summary>
    ''' Starts the rename in code, exactly as if the title label had been clicked.
    ''' </summary>
    Public Sub EditaNome()
        Label1_DoubleClick(Me.Label1, Nothing)
    End Sub

    Private Sub colora()
        ' If any single colour assignment fails, it is skipped and the remaining controls are
        ' still recoloured.
        On Error Resume Next
        If _selezionato Then
            Me.BackColor = System.Drawing.Color.White
            Label1.ForeColor = System.Drawing.Color.Black
            btnTrePuntini.ForeColor = Color.Black
            btnTrePuntini.BackColor = Color.White
            Label2.ForeColor = System.Drawing.Color.Black
            Label3.ForeColor = System.Drawing.Color.Black
            Label4.ForeColor = System.Drawing.Color.Black
            Line1.ForeColor = System.Drawing.Color.FromArgb(113, 202, 117)
        Else
            Me.BackColor = System.Drawing.Color.FromArgb(233, 233, 233)
            Label1.ForeColor = Color.Gray
            btnTrePuntini.ForeColor = Color.Gray
            btnTrePuntini.BackColor = System.Drawing.Color.FromArgb(233, 233, 233)
            Label2.ForeColor = System.Drawing.Color.Gray
            Label3.ForeColor = System.Drawing.Color.Gray
            Label4.ForeColor = System.Drawing.Color.Gray
            Line1.ForeColor = System.Drawing.Color.Silver
        End If
    End Sub

    Public ReadOnly Property NomeGeneratore As String
        Get
            Return Me.Label1.Text
        End Get
    End Property

    Public Sub New_Load(ByVal titolo As String, ByVal generatore As String, ByVal tipo As String, ByVal altro As String, ByVal servizi As E_SERVIZI)
        Label1.Text = titolo
        Label2.Text = generatore
        Label3.Text = tipo

        Dim immagine_servizi As String = ""
        ' All three icons are hidden first, so loading a card again does not leave icons from an
        ' earlier load visible. A value outside the six cases leaves every icon hidden.
        imgRisc.Visible = False
        imgRaff.Visible = False
        imgACS.Visible = False


        Select Case servizi
            Case E_SERVIZI.Riscaldamento
                immagine_servizi = "H"
                imgRisc.Visible = True
                centra(imgRisc)
            Case E_SERVIZI.ACS
                immagine_servizi = "W"
                imgACS.Visible = True
                centra(imgACS)
            Case E_SERVIZI.Raffrescamento
                immagine_servizi = "C"
                imgRaff.Visible = True
                centra(imgRaff)
            Case E_SERVIZI.Risc_Raff
                immagine_servizi = "H-C"
                imgRisc.Visible = True
                imgRaff.Visible = True
                centra(imgRisc, imgRaff)
            Case E_SERVIZI.Risc_ACS
                immagine_servizi = "H-W"
                imgRisc.Visible = True
                imgACS.Visible = True
                centra(imgRisc, imgACS)
            Case E_SERVIZI.Risc_ACS_Raff
                immagine_servizi = "H-W-C"
                imgRisc.Visible = True
                imgRaff.Visible = True
                imgACS.Visible = True
                centra(imgRisc, imgACS, imgRaff)
        End Select

        Label4.Text = altro
    End Sub

    Private Sub centra(ByVal pannello As Panel)

        ' Example: Panel1 is 101 wide and the icon is 20 wide, so (101-20)/2 = 40.5. Assigning
        ' that Double to the integer Left rounds it to even, giving 40.
        pannello.Left = (Panel1.Width - pannello.Width) / 2

    End Sub

    Private Sub centra(ByVal pannello1 As Panel, ByVal pannello2 As Panel)
        ' The icons are laid out as one block, and the whole block is centred. Example: Panel1 is
        ' 120 wide and each icon is 30 wide, so the first icon's Left is 30 and the second's is
        ' 60.
        pannello1.Left = (Panel1.Width - pannello1.Width - pannello2.Width) / 2
        pannello2.Left = pannello1.Left + pannello1.Width
    End Sub

    Private Sub centra(ByVal pannello1 As Panel, ByVal pannello2 As Panel, ByVal pannello3 As Panel)
        ' This is the same layout as the two-icon version, extended to three icons placed next to
        ' each other.
        pannello1.Left = (Panel1.Width - pannello1.Width - pannello2.Width - pannello3.Width) / 2
        pannello2.Left = pannello1.Left + pannello1.Width
        pannello3.Left = pannello2.Left + pannello2.Width

    End Sub


    ''' <summary>
    ''' Switches between showing the title (with its button) and showing the edit textbox. When
    ''' editing starts, the current name is copied into the textbox and fully selected, so typing
    ''' replaces it.
    ''' </summary>
    Private Sub AccendiEditing(valore As Boolean)
        On Error Resume Next

        '   Accendo il textbox per inserire il nuovo nome
        txtEditNome.Visible = valore
        Label1.Visible = Not valore
        btnTrePuntini.Visible = Not valore

        If valore Then
            '   Copio il nome
            txtEditNome.Text = Label1.Text
            '   Seleziono tutto
            txtEditNome.SelectAll()
            '   focus
            txtEditNome.Focus()

        End If
    End Sub

    ''' <summary>
    ''' Lets the host select the card from code, through the same Click event a user click would
    ''' raise.
    ''' </summary>
    Public Sub SelezionaRunTime()
        RaiseEvent Click(Me, New EventArgs())
    End Sub

    ''' <summary>
    ''' The host sees a single Click event with the card as sender, whichever child control was
    ''' clicked.
    ''' </summary>
    Private Sub Label1_Click(sender As Object, e As EventArgs) Handles Line1.Click, Label1.Click, Label2.Click, Label3.Click, Label4.Click, Panel1.Click, Line2.Click, Line3.Click
        RaiseEvent Click(Me, New EventArgs())
    End Sub

    Private Sub Label1_MouseDown(sender As Object, e As MouseEventArgs) Handles Line1.MouseDown, Label1.MouseDown, Label2.MouseDown, Label3.MouseDown, Label4.MouseDown, Panel1.MouseDown, Line2.MouseDown, Line3.MouseDown
        RaiseEvent MouseDown(Me, e)
    End Sub

    Private Sub Label1_MouseMove(sender As Object, e As MouseEventArgs) Handles Line1.MouseMove, Label1.MouseMove, Label2.MouseMove, Label3.MouseMove, Label4.MouseMove, Panel1.MouseMove, Line2.MouseMove, Line3.MouseMove
        RaiseEvent MouseMove(Me, e)
    End Sub

    ''' <summary>
    ''' This also handles Label1.Click, so one click on the title both raises Click and starts
    ''' renaming.
    ''' </summary>
    Private Sub Label1_DoubleClick(sender As Object, e As EventArgs) Handles Label1.Click

        AccendiEditing(True)
        Me.Label1.Visible = False
        txtEditNome.Visible = True

    End Sub

    Private Sub txtEditNome_LostFocus(sender As Object, e As EventArgs) Handles txtEditNome.LostFocus
        On Error Resume Next
        '   Ricontrollo le stringhe
        txtEditNome.Text = TERMOLOG.Strumenti.ControlliStringhe.controlloStringaDaRegistrare(txtEditNome.Text, False)

        Label1.Text = txtEditNome.Text

        ' The sender passed here is the new name string, not the card itself.
        RaiseEvent EditingComplete(txtEditNome.Text, New EventArgs())

        ' Editing is switched off last, after the label and listeners already have the final name.
        AccendiEditing(False)
    End Sub

    Private Sub btnElimina_Click(sender As Object, e As EventArgs) Handles EliminaToolStripMenuItem.Click
        RaiseEvent Delete(Me, New EventArgs)
    End Sub

    Private Sub DuplicaToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DuplicaToolStripMenuItem.Click
        RaiseEvent Duplicate(Me, New EventArgs)
    End Sub

    Private Sub btnTrePuntini_Click(sender As Object, e As EventArgs) Handles btnTrePuntini.Click
        ' Opens the menu in screen coordinates, just below the button's bottom-left corner.
        ContextMenuStrip1.Show(btnTrePuntini.PointToScreen(New Point(0, btnTrePuntini.Height)))
    End Sub

    Private Sub Label1_TextChanged(sender As Object, e As EventArgs) Handles Label1.TextChanged, Label2.TextChanged, Label3.TextChanged, Label4.TextChanged
        On Error Resume Next
        ' The sender is always one of the four labels listed in Handles.
        Dim lbl As Label = CType(sender, Label)

        If sender Is Label1 Then
            ' The title's tooltip also carries the rename hint. The other labels show only their
            ' own text, so a long value that gets cut off can still be read in full.
            ToolTip1.SetToolTip(lbl, lbl.Text & " - DOPPIO CLIC per modificare")
        Else
            ToolTip1.SetToolTip(lbl, lbl.Text)
        End If
    End Sub
End Class

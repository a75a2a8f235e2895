' Edits the chimney-top values of a Camino object held in Comignolo and writes them back on
' request. Callers set Comignolo and Camino first, then call New_Load, whose Mostra copies the
' stored values into the controls. Registra copies the controls back into the object and raises
' Registrato. Change handlers set Modificato. The main check box enables or disables every input,
' and two links open dialogs whose results fill the thickness, resistance and loss boxes.
Imports TERMOLOG.Archivi.CanneFumarie
Namespace TERMOLOG.CanneFumarie
Public Class ctrComignolo
    ''' <summary>
    ''' Starts True and is set to True again by New_Load; only Mostra sets it to False, after it has
    ''' filled the controls.
    ''' </summary>
    Private pEsci As Boolean = True
    Private pModificato As Boolean
    Public Event Registrato(ByVal guid As String)
    Public Property Comignolo As Camino
    ''' <summary>
    ''' Supplies the diameter and shape read by LinkLabel1_LinkClicked.
    ''' </summary>
    Public Property Camino As Camino
    Public Property Modificato As Boolean
        Get
            Modificato = pModificato
        End Get
        Set(value As Boolean)
            pModificato = value
        End Set
    End Property

    Public Sub New()
        Call InitializeComponent()
        Call initForm()
    End Sub

    Private Sub initForm()
        ' Any failing step is skipped and the next one still runs.
        On Error Resume Next
        Me.BackColor = Color.White
        Call Strumenti.RibbonControl.initExpandable(ExpandablePanelComignolo, True, False, True)
        '---------------------------------------------------------------
        For Each Valore In [Enum].GetValues(GetType(Archivi.CanneFumarie.Canale.E_MATERIALE))
            ' Items are added in the enum's value order. Mostra and Registra treat the combo index
            ' as the enum value, which holds only when the values start at 0 and have no gaps.
            Call cmbComignolo_materiale.Items.Add(Archivi.Globale.GetEnumDescription(Valore))
        Next Valore
        '---------------------------------------------------------------
        AddHandler Me.txtComignolo_h.KeyPress, AddressOf KeyPress_NumericTextBox2
        AddHandler Me.txtComignolo_L.KeyPress, AddressOf KeyPress_NumericTextBox2
        AddHandler Me.txtComignolo_r.KeyPress, AddressOf KeyPress_NumericTextBox2
        AddHandler Me.txtComignolo_Z.KeyPress, AddressOf KeyPress_NumericTextBox2
        AddHandler Me.txtComignolo_r.KeyPress, AddressOf KeyPress_NumericTextBox2
        AddHandler Me.txtComignolo_s.KeyPress, AddressOf KeyPress_NumericTextBox2
        AddHandler Me.txtComignolo_Rt.KeyPress, AddressOf KeyPress_NumericTextBox2
        AddHandler Me.txtComignolo_Press.KeyPress, AddressOf KeyPress_NumericTextBox2
    End Sub

    Public Sub New_Load()
        pEsci = True
        Call Mostra()
    End Sub


    Private Sub Mostra()
        On Error Resume Next
        ' With no object nothing is shown, and pEsci and Modificato keep their earlier values.
        If Me.Comignolo Is Nothing Then Exit Sub

        ' Setting Checked raises CheckedChanged only if the value actually changes, and that
        ' handler enables or disables the inputs.
        Me.chkComignolo.Checked = Me.Comignolo.Comignolo
        Me.txtComignolo_h.Text = Me.Comignolo.H
        Me.txtComignolo_L.Text = Me.Comignolo.L
        Me.txtComignolo_r.Text = Me.Comignolo.r
        Me.txtComignolo_Z.Text = Me.Comignolo.Z
        Me.txtComignolo_r.Text = Me.Comignolo.r
        Me.txtComignolo_s.Text = Me.Comignolo.Sp
        ' Rt is shown to 3 decimals, so 0.12345 appears as 0.123. Registra saves the text, so
        ' saving without editing stores the rounded value.
        Me.txtComignolo_Rt.Text = Math.Round(Me.Comignolo.Rt, 3)
        Me.txtComignolo_Press.Text = Me.Comignolo.Pressione
        Me.chkAuto.Checked = Me.Comignolo.CalcoloAutomaticoR
        ' Setting the index after r raises SelectedIndexChanged. When the index changes, this
        ' overwrites the shown r with the material's default, so the stored r is shown again.
        Me.cmbComignolo_materiale.SelectedIndex = Me.Comignolo.Materiale
        Me.txtComignolo_r.Text = Me.Comignolo.r

        pEsci = False
        ' Each text assignment above raised TextChanged and set Modificato, so it is cleared here
        ' and freshly loaded data does not count as changed.
        Me.Modificato = False
    End Sub

    Public Function Registra() As Boolean
        On Error Resume Next
        ' If the check fails, nothing is written.
        If Not Controlla() Then Return False
        ' Without an object the call succeeds but Registrato is not raised.
        If Me.Comignolo Is Nothing Then Return True

        Me.Comignolo.Comignolo = Me.chkComignolo.Checked
        ' Text is converted implicitly to each property's type. A value that cannot convert skips
        ' only that assignment, because of On Error Resume Next.
        Me.Comignolo.H = Me.txtComignolo_h.Text
        Me.Comignolo.L = Me.txtComignolo_L.Text
        Me.Comignolo.r = Me.txtComignolo_r.Text
        Me.Comignolo.Z = Me.txtComignolo_Z.Text
        Me.Comignolo.r = Me.txtComignolo_r.Text
        Me.Comignolo.Sp = Me.txtComignolo_s.Text
        Me.Comignolo.Rt = Me.txtComignolo_Rt.Text
        Me.Comignolo.Pressione = Me.txtComignolo_Press.Text
        Me.Comignolo.CalcoloAutomaticoR = Me.chkAuto.Checked
        ' With no selection the index is -1, and that value is cast as it is.
        Me.Comignolo.Materiale = CType(Me.cmbComignolo_materiale.SelectedIndex, Archivi.CanneFumarie.Camino.E_MATERIALE)
        '---------------------------------------------------------------------------------------
        Me.Modificato = False

        RaiseEvent Registrato("")

        Return True
    End Function

    Private Function Controlla()
        On Error Resume Next
        Return True
    End Function

    Public Sub SetFocus()

    End Sub

    Public Sub Calcola()

    End Sub

    Private Sub KeyPress_NumericTextBox2(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' Key codes 46 and 44 are the period and the comma.
        If ((Asc(e.KeyChar) = 46) Or (Asc(e.KeyChar) = 44)) Then

            ' Formats 1.1 with the current culture and takes its second character, which is that
            ' culture's decimal separator. So either key becomes the local separator, for example
            ' "," when 1.1 prints as "1,1".
            Dim s As String = Mid((1.1), 2, 1)

            If (Not e.KeyChar.ToString().Equals(s)) Then
                e.KeyChar = s
            End If
        End If

        ' The key is rejected when the helper returns True, given the key, the box's current text
        ' and the trimmed separator.
        e.Handled = TERMOLOG.Strumenti.Decimali.txtNumbersWithDecimalOnly(e.KeyChar, sender.Text, CType(Trim(Strumenti.Programma.Sep_Dec), Char))
    End Sub

    Private Sub chkComignolo_CheckedChanged(sender As Object, e As EventArgs) Handles chkComignolo.CheckedChanged
        On Error Resume Next
        Me.Modificato = True

        ' Every input follows the main check box, and LinkLabel1 also needs chkAuto.
        Me.cmbComignolo_materiale.Enabled = Me.chkComignolo.Checked
        Me.LinkLabel1.Enabled = Me.chkComignolo.Checked AndAlso Me.chkAuto.Checked
        Me.LinkLabel2.Enabled = Me.chkComignolo.Checked
        Me.chkAuto.Enabled = Me.chkComignolo.Checked

        Me.txtComignolo_h.Enabled = Me.chkComignolo.Checked
        Me.txtComignolo_L.Enabled = Me.chkComignolo.Checked
        Me.txtComignolo_Press.Enabled = Me.chkComignolo.Checked
        Me.txtComignolo_r.Enabled = Me.chkComignolo.Checked
        Me.txtComignolo_Rt.Enabled = Me.chkComignolo.Checked
        Me.txtComignolo_Z.Enabled = Me.chkComignolo.Checked
        Me.txtComignolo_s.Enabled = Me.chkComignolo.Checked
    End Sub

    Private Sub cmbComignolo_materiale_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbComignolo_materiale.SelectedIndexChanged
        ' Other materials leave r as it is. Choosing CEMENTO writes 1.5, formatted in the current
        ' culture, for example "1,5".
        Select Case Me.cmbComignolo_materiale.SelectedIndex
            Case Archivi.CanneFumarie.Canale.E_MATERIALE.ACCIAIO_SALDATO
                Me.txtComignolo_r.Text = 1

            Case Archivi.CanneFumarie.Canale.E_MATERIALE.METALLO_SALDATO
                Me.txtComignolo_r.Text = 1

            Case Archivi.CanneFumarie.Canale.E_MATERIALE.CEMENTO
                Me.txtComignolo_r.Text = 1.5

        End Select

        ' Marked changed even when r was not touched.
        Me.Modificato = True
    End Sub

    ''' <summary>
    ''' A single handler serves all seven text boxes.
    ''' </summary>
    Private Sub txtComignolo_L_TextChanged(sender As Object, e As EventArgs) Handles txtComignolo_Press.TextChanged, txtComignolo_Rt.TextChanged, txtComignolo_r.TextChanged, txtComignolo_Z.TextChanged, txtComignolo_s.TextChanged, txtComignolo_h.TextChanged, txtComignolo_L.TextChanged
        Me.Modificato = True
    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        On Error Resume Next
        ' Prepares the layers before the dialog opens. The shape factor is 1 for circular and 1.1
        ' for any other shape.
        Me.Comignolo.Strati.Diametro = Me.Camino.Diametro
        Me.Comignolo.Strati.fattoreForma = IIf(Me.Camino.Forma = Archivi.CanneFumarie.Camino.E_FORMA.CIRCOLARE, 1, 1.1)

        Dim myRres As New frmResistenzaTermica()
        myRres.Strati = Me.Comignolo.Strati

        If myRres.ShowDialog() = DialogResult.OK Then
            ' Only the text boxes change here, and the values reach Comignolo when Registra runs.
            Me.txtComignolo_s.Text = myRres.Strati.S
            Me.txtComignolo_Rt.Text = Math.Round(myRres.Strati.Rt, 3)
        End If
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here.
        myRres.Dispose()
    End Sub

    Private Sub chkAuto_CheckedChanged(sender As Object, e As EventArgs) Handles chkAuto.CheckedChanged
        '---------------------------------------------------------------------------------------
        Me.txtComignolo_Rt.ReadOnly = Me.chkAuto.Checked
        Me.txtComignolo_s.ReadOnly = Me.chkAuto.Checked
        ' LinkLabel1 is also set by chkComignolo_CheckedChanged. Both handlers use both check
        ' boxes, so the order does not matter.
        Me.LinkLabel1.Enabled = Me.chkAuto.Checked AndAlso Me.chkComignolo.Checked
        '---------------------------------------------------------------------------------------

    End Sub

    Private Sub LinkLabel2_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        On Error Resume Next
        Dim myfrm As New frmPerdite()

        ' The dialog gets the list of losses, and on OK its Z replaces the box's text.
        myfrm.ElencoPerdite = Me.Comignolo.Accidentalità

        If myfrm.ShowDialog() = DialogResult.OK Then
            Me.txtComignolo_Z.Text = myfrm.Z
        End If
        myfrm.Dispose()
    End Sub


End Class
End Namespace

' Lets the user view and edit one chimney channel (Canale) in a user control. New_Load copies the
' object's fields into the controls. Registra checks the area percentages, writes the controls
' back, derives the inner and outer hydraulic diameters and raises Registrato. Modificato tracks
' unsaved edits between those two calls. A channel named "Canale aria" hides most fields and skips
' the percentage check. Two dialogs supply wall thickness and Rt, and the Z value.
Imports TERMOLOG.Archivi.CanneFumarie

Namespace TERMOLOG.CanneFumarie
Public Class ctrCanale
    Private pEsci As Boolean = True
    ''' <summary>
    ''' Every change handler below sets this flag to True, and only Mostra and Registra clear it, so
    ''' a host can ask through Modificato whether unsaved edits exist.
    ''' </summary>
    Private pModificato As Boolean

    ''' <summary>
    ''' Raised only at the end of a successful Registra, always with an empty string as argument.
    ''' </summary>
    Public Event Registrato(ByVal guid As String)

    ''' <summary>
    ''' Must be assigned before New_Load or Registra, since both read and write it directly; under
    ''' On Error Resume Next a missing object makes each statement fail silently rather than stop.
    ''' </summary>
    Public Property Canale() As TERMOLOG.Archivi.CanneFumarie.Canale


    Public Property Modificato As Boolean
        Get
            Return pModificato
        End Get
        Set(value As Boolean)
            pModificato = value
        End Set
    End Property

    Public Sub New()

        ' La chiamata è richiesta dalla finestra di progettazione.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        Call initForm()

    End Sub
    Private Sub initForm()
        ' Any failing statement here is skipped, so a missing control or enum description does not
        ' stop construction.
        On Error Resume Next

        Me.BackColor = Color.White
        Call Strumenti.RibbonControl.initExpandable(Me.ExpandablePanelProprietàFisiche, True, False, True)
        Call Strumenti.RibbonControl.initExpandable(Me.ExpandablePanelCamino, True, False, True)


        ' Items are added in the enum's declaration order, and Mostra and Registra move
        ' SelectedIndex straight into and out of Forma and Materiale. The combo index therefore
        ' equals the enum value only while the values run 0, 1, 2… in that order.
        Dim tmp = System.Enum.GetValues(GetType(Canale.E_FORMA))
        For Each value In tmp
            cmbForma.Items.Add(Archivi.Globale.GetEnumDescription(value))
        Next

        tmp = System.Enum.GetValues(GetType(Canale.E_MATERIALE))
        For Each value In tmp
            cmbCamino_Materiale.Items.Add(Archivi.Globale.GetEnumDescription(value))
        Next


        ' The numeric text boxes share one key filter that normalises the decimal separator; the
        ' four percentage boxes are not among them.
        AddHandler txtCamino_H.KeyPress, AddressOf Me.KeyPress_NumericTextBox2
        AddHandler txtCamino_L.KeyPress, AddressOf Me.KeyPress_NumericTextBox2
        AddHandler txtCamino_r.KeyPress, AddressOf Me.KeyPress_NumericTextBox2
        AddHandler txtCamino_Z.KeyPress, AddressOf Me.KeyPress_NumericTextBox2

        AddHandler txtCamino_r.KeyPress, AddressOf Me.KeyPress_NumericTextBox2
        AddHandler txtCamino_S.KeyPress, AddressOf Me.KeyPress_NumericTextBox2
        AddHandler txtCamino_Rt.KeyPress, AddressOf Me.KeyPress_NumericTextBox2

        AddHandler txtCamino_Press.KeyPress, AddressOf Me.KeyPress_NumericTextBox2

    End Sub

    ''' <summary>
    ''' Call this whenever Canale is assigned or replaced, to refresh every control from the object.
    ''' </summary>
    Public Sub New_Load()

        pEsci = True

        Call Mostra()

    End Sub
    Private Sub Mostra()
        ' A value that fails to convert leaves that control as it was, and the method moves on to
        ' the next line.
        On Error Resume Next

        txtMarca.Text = Canale.Anagrafica.Marca
        txtModello.Text = Canale.Anagrafica.Modello


        cmbCamino_Materiale.SelectedIndex = Canale.Materiale
        cmbForma.SelectedIndex = Canale.Forma


        txtCamino_angolo.Text = Canale.Angolo
        txtCamino_diametro.Text = Canale.Diametro

        txtCamino_H.Text = Canale.H
        txtCamino_L.Text = Canale.L

        txtCamino_r.Text = Canale.r

        txtCamino_Z.Text = Canale.Z

        txtCamino_r.Text = Canale.r
        txtCamino_S.Text = Canale.Sp

        ' Rt is shown rounded to three decimals, and Registra reads it back from the text, so
        ' saving after loading stores the rounded value: 0.12345 becomes 0.123.
        txtCamino_Rt.Text = Math.Round(Canale.Rt, 3)
        txtCamino_Press.Text = Canale.Pressione

        txtCanale_Perc_Centrale.Text = Canale.PercCentrale
        txtCanale_Perc_ZonaR.Text = Canale.PercZR
        txtCanale_Perc_ZonaNR.Text = Canale.PercZNC
        txtCanale_Perc_Esterno.Text = Canale.PercEsterno

        chkAuto.Checked = Me.Canale.CalcoloAutomaticoR

        'Camino Aria: canale fittizio tra centrale e Canale 1 senza percentuali e metri -----------------
        If Me.Canale.Nome = "Canale aria" Then
            ' For the channel named exactly "Canale aria", these fields, their labels and the
            ' whole chimney panel are hidden: brand, model, height, length, Z, pressure and the
            ' area percentages. The Else branch restores them, so loading a different channel into
            ' the same control shows them again.
            Me.ExpandablePanelProprietàFisiche.TitleText = "Parametri fisici del canale"

            Me.txtCamino_H.Visible = False
            Me.txtCamino_L.Visible = False
            Me.txtCamino_Z.Visible = False
            Me.txtCamino_Press.Visible = False
            Me.txtCanale_Perc_Centrale.Visible = False
            Me.txtCanale_Perc_Esterno.Visible = False
            Me.txtCanale_Perc_ZonaNR.Visible = False
            Me.txtCanale_Perc_ZonaR.Visible = False

            Me.Label12.Visible = False
            Me.Label13.Visible = False
            Me.txtMarca.Visible = False
            Me.txtModello.Visible = False
            Me.Label2.Visible = False
            Me.Label1.Visible = False
            Me.Label19.Visible = False
            Me.Label15.Visible = False
            Me.Label8.Visible = False
            Me.Label9.Visible = False
            Me.Label10.Visible = False
            Me.Label16.Visible = False
            Me.Label22.Visible = False
            Me.Label34.Visible = False
            Me.Label35.Visible = False
            Me.Label40.Visible = False
            Me.Label30.Visible = False
            Me.Label20.Visible = False
            Me.Label21.Visible = False
            Me.Label23.Visible = False
            Me.LinkLabel2.Visible = False

            Me.ExpandablePanelCamino.Visible = False
        Else
            Me.txtCamino_H.Visible = True
            Me.txtCamino_L.Visible = True
            Me.txtCamino_Z.Visible = True
            Me.txtCamino_Press.Visible = True
            Me.txtCanale_Perc_Centrale.Visible = True
            Me.txtCanale_Perc_Esterno.Visible = True
            Me.txtCanale_Perc_ZonaNR.Visible = True
            Me.txtCanale_Perc_ZonaR.Visible = True

            Me.Label12.Visible = True
            Me.Label13.Visible = True
            Me.txtMarca.Visible = True
            Me.txtModello.Visible = True
            Me.Label2.Visible = True
            Me.Label1.Visible = True
            Me.Label19.Visible = True
            Me.Label15.Visible = True
            Me.Label8.Visible = True
            Me.Label9.Visible = True
            Me.Label10.Visible = True
            Me.Label16.Visible = True
            Me.Label22.Visible = True
            Me.Label34.Visible = True
            Me.Label35.Visible = True
            Me.Label40.Visible = True
            Me.Label30.Visible = True
            Me.Label20.Visible = True
            Me.Label21.Visible = True
            Me.Label23.Visible = True
            Me.LinkLabel2.Visible = True

            Me.ExpandablePanelCamino.Visible = True
        End If
        'Camino Aria: canale fittizio tra centrale e Canale 1 senza percentuali e metri -----------------
        pEsci = False
        ' Filling the controls above fired their change handlers and set Modificato to True, so it
        ' is cleared last to show a freshly loaded channel as unchanged.
        Me.Modificato = False

    End Sub
    ''' <summary>
    ''' If Controlla fails, nothing is written and False is returned. Otherwise each control is
    ''' copied into Canale; under On Error Resume Next, a text that does not convert leaves that
    ''' property at its previous value.
    ''' </summary>
    Public Function Registra() As Boolean
        On Error Resume Next

        If Not Controlla() Then Return False
        Canale.Anagrafica.Marca = txtMarca.Text
        Canale.Anagrafica.Modello = txtModello.Text

        Canale.Materiale = cmbCamino_Materiale.SelectedIndex
        Canale.Forma = cmbForma.SelectedIndex

        Canale.Angolo = txtCamino_angolo.Text
        Canale.Diametro = txtCamino_diametro.Text

        Canale.H = txtCamino_H.Text
        Canale.L = txtCamino_L.Text

        ' Length is never stored below height: H 5 with L 3 saves L as 5.
        If Canale.L < Canale.H Then Canale.L = Canale.H
        Canale.Z = txtCamino_Z.Text
        Canale.r = txtCamino_r.Text
        Canale.Sp = txtCamino_S.Text
        Canale.Rt = txtCamino_Rt.Text
        Canale.Pressione = txtCamino_Press.Text
        Canale.CalcoloAutomaticoR = chkAuto.Checked
        Canale.PercCentrale = txtCanale_Perc_Centrale.Text
        Canale.PercZR = txtCanale_Perc_ZonaR.Text
        Canale.PercZNC = txtCanale_Perc_ZonaNR.Text
        Canale.PercEsterno = txtCanale_Perc_Esterno.Text

        'AGGIORNA 16/04/16
        Select Case Canale.Forma
            ' Angolo carries the second dimension, shown as height or minor axis by the shape
            ' handler. For a circle the inner diameter is the diameter itself, and the outer adds
            ' the wall on both sides: 200 with Sp 10 gives 220.
            Case Archivi.CanneFumarie.Canale.E_FORMA.CIRCOLARE
                Canale.diametroIdraulicoInterno = Canale.Diametro
                Canale.diametroIdraulicoEsterno = Canale.Diametro + (2 * Canale.Sp)
            Case Archivi.CanneFumarie.Canale.E_FORMA.RETTANGOLARE
                Dim a As Double = Canale.Diametro
                Dim b As Double = Canale.Angolo
                ' Rectangular hydraulic diameter is 2ab/(a+b): 200 by 100 gives 133.33. The outer
                ' value grows each side by twice Sp, so 220 by 120 gives 155.29.
                Canale.diametroIdraulicoInterno = ((2 * a * b) / (a + b))

                a = a + (2 * Canale.Sp)
                b = b + (2 * Canale.Sp)

                Canale.diametroIdraulicoEsterno = (2 * a * b) / (a + b)
            Case Else
                Dim a As Double = Canale.Diametro
                Dim b As Double = Canale.Angolo
                ' Other shapes use ab/sqrt((a²+b²)/2): 200 by 100 gives 20000/158.11, about
                ' 126.49; with Sp 10 the outer is computed the same way on 220 by 120.
                Canale.diametroIdraulicoInterno = (a * b) / Math.Sqrt((a ^ 2 + b ^ 2) / 2)

                a = a + (2 * Canale.Sp)
                b = b + (2 * Canale.Sp)
                Canale.diametroIdraulicoEsterno = (a * b) / Math.Sqrt((a ^ 2 + b ^ 2) / 2)
        End Select

        ' Cleared before the event is raised, so Registrato handlers already see the channel as
        ' saved.
        Modificato = False

        RaiseEvent Registrato("")

        Return True
    End Function
    ' Controlla Il modello logico
    Private Function Controlla()
        On Error Resume Next
        ' The four exposure percentages must sum to 100 within 0.1. For example, 60+30+10+0
        ' passes, while 60+30 gives 90 and fails with a message and focus on the outside-area
        ' field.
        Dim Perc As Single

        ' The "Canale aria" channel has no percentages, so for it the check always passes.
        If Canale.Nome <> "Canale aria" Then

            Perc = Perc + txtCanale_Perc_Centrale.Value
            Perc = Perc + txtCanale_Perc_Esterno.Value
            Perc = Perc + txtCanale_Perc_ZonaNR.Value
            Perc = Perc + txtCanale_Perc_ZonaR.Value

            ' A sum of zero or less is treated as everything in the central area: that field is
            ' set to 100, so the check passes.
            If Perc <= 0 Then txtCanale_Perc_Centrale.Value = 100 : Perc = 100

            If System.Math.Abs(Perc - 100) > 0.1 Then
                MsgBox("Controlla le percentuali delle aree esposte", MsgBoxStyle.Information, "Attenzione")
                txtCanale_Perc_Esterno.Focus()
                Return False
            End If
        End If

        Return True
    End Function
    Public Sub SetFocus()

    End Sub

    Public Sub Calcola()

    End Sub

    Private Sub PictureBox1_Paint(sender As Object, e As PaintEventArgs) Handles PictureBox1.Paint
        With e.Graphics
            ' Width-1 and Height-1 keep the one-pixel silver border inside the drawable area.
            .DrawRectangle(Pens.Silver, 0, 0, Me.PictureBox1.Width - 1, Me.PictureBox1.Height - 1)
        End With
    End Sub

    Private Sub KeyPress_NumericTextBox2(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)

        ' se premo . cambio il punto decimale:
        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
            ' Keys 46 (.) and 44 (,) are both turned into the current culture's decimal separator,
            ' taken as the second character of 1.1 converted to text, so users can type either.
            Dim punto As String = Mid(1.1, 2, 1)
            If Not e.KeyChar.ToString().Equals(punto) Then
                e.KeyChar = punto
            End If
        End If

        ' Setting Handled to True suppresses the key; the helper decides from the character, the
        ' box's current text and the program's separator.
        e.Handled = Strumenti.Decimali.txtNumbersWithDecimalOnly(e.KeyChar, sender.Text(), Trim(Strumenti.Programma.Sep_Dec))

    End Sub
    Private Sub txtMarca_TextChanged(sender As Object, e As EventArgs) Handles txtMarca.TextChanged
        ' Each change handler below only marks the control dirty; none writes to Canale, which
        ' happens only in Registra.
        Modificato = True
    End Sub

    Private Sub txtModello_TextChanged(sender As Object, e As EventArgs) Handles txtModello.TextChanged
        Modificato = True
    End Sub

    Private Sub cmbFormaCamino_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbForma.SelectedIndexChanged
        ' Index 0 shows a single diameter field. Index 1 relabels the second field, held in
        ' Angolo, as height, and other indexes as major and minor axes, matching the formula
        ' Registra picks for each shape.
        If cmbForma.SelectedIndex = 0 Then
            Label4.Text = "Diametro"
            Label5.Visible = False
            Label7.Visible = False
            txtCamino_angolo.Visible = False
        ElseIf cmbForma.SelectedIndex = 1 Then
            Label4.Text = "Base"
            Label5.Text = "Altezza"
            Label5.Visible = True
            Label7.Visible = True
            txtCamino_angolo.Visible = True
        Else
            Label4.Text = "Asse maggiore"
            Label5.Text = "Asse minore"
            Label5.Visible = True
            Label7.Visible = True
            txtCamino_angolo.Visible = True

        End If
        Modificato = True
    End Sub

    Private Sub txtCamino_diametro_TextChanged(sender As Object, e As EventArgs) Handles txtCamino_diametro.TextChanged
        Modificato = True
    End Sub

    Private Sub txtCamino_angolo_TextChanged(sender As Object, e As EventArgs) Handles txtCamino_angolo.TextChanged
        Modificato = True
    End Sub

    Private Sub cmbCamino_Materiale_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbCamino_Materiale.SelectedIndexChanged


        ' Choosing a material overwrites r with a default for that index, and indexes above 9
        ' leave it unchanged. Because Mostra restores r after setting the material, this default
        ' only takes effect on changes the user makes.
        Select Case Me.cmbCamino_Materiale.SelectedIndex
            Case 0 'vetroresina
                Me.txtCamino_r.Text = 1

            Case 1
                Me.txtCamino_r.Text = 1

            Case 2
                Me.txtCamino_r.Text = 1

            Case 3
                Me.txtCamino_r.Text = 1

            Case 4
                Me.txtCamino_r.Text = 1.5

            Case 5 'ferro
                Me.txtCamino_r.Text = 5

            Case 6
                Me.txtCamino_r.Text = 2

            Case 7
                Me.txtCamino_r.Text = 3
            Case 8
                Me.txtCamino_r.Text = 5
            Case 9
                Me.txtCamino_r.Text = 5
        End Select
        Modificato = True


    End Sub

    Private Sub txtCamino_L_TextChanged(sender As Object, e As EventArgs) Handles txtCamino_L.TextChanged
        Modificato = True
    End Sub

    Private Sub txtCamino_H_TextChanged(sender As Object, e As EventArgs) Handles txtCamino_H.TextChanged
        Modificato = True
    End Sub

    Private Sub txtCamino_S_TextChanged(sender As Object, e As EventArgs) Handles txtCamino_S.TextChanged
        Modificato = True
    End Sub

    Private Sub txtCamino_Z_TextChanged(sender As Object, e As EventArgs) Handles txtCamino_Z.TextChanged
        Modificato = True
    End Sub

    Private Sub txtCamino_r_TextChanged(sender As Object, e As EventArgs) Handles txtCamino_r.TextChanged
        Modificato = True
    End Sub

    Private Sub txtCamino_Rt_TextChanged(sender As Object, e As EventArgs) Handles txtCamino_Rt.TextChanged
        Modificato = True
    End Sub

    Private Sub txtCamino_Press_TextChanged(sender As Object, e As EventArgs) Handles txtCamino_Press.TextChanged
        Modificato = True
    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        On Error Resume Next

        ' The dialog works on Canale.Strati, given the current diameter and a shape factor of 1
        ' for index 0 or 1.1 otherwise. If the diameter text does not convert, the previous
        ' diameter remains.
        Canale.Strati.Diametro = CDbl(txtCamino_diametro.Text)
        Canale.Strati.fattoreForma = IIf(Me.cmbForma.SelectedIndex = 0, 1, 1.1)
        Dim frm As frmResistenzaTermica
        frm = New frmResistenzaTermica
        frm.Strati = Canale.Strati
        'Imposta le proprietà
        If frm.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' Thickness and Rt are copied back only on OK, with Rt rounded to three decimals. They
            ' reach Canale only when Registra runs.
            Me.txtCamino_S.Text = frm.Strati.S
            Me.txtCamino_Rt.Text = Math.Round(frm.Strati.Rt, 3)
        End If
        frm.Dispose()

    End Sub
    Private Sub chkAuto_CheckedChanged(sender As Object, e As EventArgs) Handles chkAuto.CheckedChanged
        'automatismo tra spessore e resistenza termica
        Me.txtCamino_Rt.ReadOnly = Me.chkAuto.Checked
        ' With automatic mode on, thickness and Rt become read-only and the layer dialog link is
        ' enabled, so those two values can then change only through that dialog.
        Me.txtCamino_S.ReadOnly = Me.chkAuto.Checked

        Me.LinkLabel1.Enabled = Me.chkAuto.Checked

    End Sub

    Private Sub LinkLabel2_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        On Error Resume Next
        Dim frm As frmPerdite
        Dim e1 As Boolean
        frm = New frmPerdite

        'Imposta le proprietà
        frm.ElencoPerdite = Canale.Accidentalità
        ' Z is taken from the loss dialog only when it closes with OK; the dialog receives
        ' Canale.Accidentalità as its list.
        e1 = (frm.ShowDialog() = Windows.Forms.DialogResult.OK)
        If e1 Then
            Me.txtCamino_Z.Text = frm.Z
        End If
        frm.Dispose()

    End Sub

    Private Sub TableLayoutPanel3_Paint(sender As Object, e As PaintEventArgs) Handles TableLayoutPanel3.Paint

    End Sub

    ''' <summary>
    ''' The percentage boxes report changes through ValueChanged rather than TextChanged, and mark
    ''' the control dirty like the others.
    ''' </summary>
    Private Sub txtCanale_Perc_Centrale_ValueChanged(sender As Object, e As EventArgs) Handles txtCanale_Perc_Centrale.ValueChanged
        Modificato = True
    End Sub

    Private Sub txtCanale_Perc_ZonaR_ValueChanged(sender As Object, e As EventArgs) Handles txtCanale_Perc_ZonaR.ValueChanged
        Modificato = True
    End Sub

    Private Sub txtCanale_Perc_ZonaNR_ValueChanged(sender As Object, e As EventArgs) Handles txtCanale_Perc_ZonaNR.ValueChanged
        Modificato = True
    End Sub

    Private Sub txtCanale_Perc_Esterno_ValueChanged(sender As Object, e As EventArgs) Handles txtCanale_Perc_Esterno.ValueChanged
        Modificato = True
    End Sub
End Class
End Namespace

' Provides a Windows Forms editor for one chimney or duct record held in the Camino property,
' copying its values into the controls and back. A caller first assigns Camino, then calls
' New_Load, which runs Mostra to fill the controls and reset the modified flag. Every change
' handler sets Modificato, so the caller can tell that there are unsaved edits. Registra validates
' the area percentages through Controlla, writes the controls back, derives the inner and outer
' hydraulic diameters and raises Registrato. Two linked dialogs compute the thickness with thermal
' resistance and the loss coefficient Z, and their results land back in the text boxes.
Namespace TERMOLOG.CanneFumarie
Public Class ctrCamino
    ''' <summary>
    ''' Set True in the constructor and in New_Load, and set False only at the very end of Mostra,
    ''' so it is True while the controls are being filled from Camino.
    ''' </summary>
    Private pEsci As Boolean
    Private pModificato As Boolean

    ''' <summary>
    ''' Raised by Registra after a successful save, always with an empty string as the argument.
    ''' </summary>
    Public Event Registrato(ByVal guid As String)

    ''' <summary>
    ''' The record being edited. It must be assigned before New_Load, Registra or either link dialog
    ''' is used, because they all read it directly.
    ''' </summary>
    Public Property Camino As Archivi.CanneFumarie.Camino
    ''' <summary>
    ''' Dirty flag set by every change handler. Mostra and Registra clear it again once the controls
    ''' and Camino match.
    ''' </summary>
    Public Property Modificato() As Boolean
        Get
            Return pModificato
        End Get
        Set(ByVal Value As Boolean)
            pModificato = Value
        End Set
    End Property

    ''' <summary>
    ''' Builds the designer controls first, then runs initForm, which needs those controls to exist.
    ''' </summary>
    Public Sub New()
        pEsci = True
        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        initForm()
    End Sub

    ''' <summary>
    ''' Errors here are skipped one statement at a time, so a failing panel setup still lets the
    ''' combo boxes and key handlers be wired.
    ''' </summary>
    Private Sub initForm()
        On Error Resume Next

        Me.BackColor = Drawing.Color.White
        Strumenti.RibbonControl.initExpandable(ExpandablePanelProprietàFisiche, True, False, True)
        Strumenti.RibbonControl.initExpandable(ExpandablePanelGeometria, True, False, True)
        Strumenti.RibbonControl.initExpandable(ExpandablePanelCamino, True, False, True)
        Dim objs As Array
        Dim Obj As Object

        ' Enum.GetValues returns the values sorted by value, and one item is added per value.
        ' Mostra and Registra treat SelectedIndex as the enum value, so this holds only while the
        ' values run 0, 1, 2 and so on.
        objs = [Enum].GetValues(GetType(Archivi.CanneFumarie.Camino.E_FORMA))
        For Each Obj In objs
            cmbFormaCamino.Items.Add(Archivi.Globale.GetEnumDescription(Obj))
        Next

        objs = [Enum].GetValues(GetType(Archivi.CanneFumarie.Camino.E_MATERIALE))
        For Each Obj In objs
            cmbCamino_Materiale.Items.Add(Archivi.Globale.GetEnumDescription(Obj))
        Next

        ' Every numeric text box shares one KeyPress filter, so all of them enforce the same
        ' decimal-separator rule.
        AddHandler txtCamino_angolo.KeyPress, AddressOf KeyPress_NumericTextBox2
        AddHandler txtCamino_diametro.KeyPress, AddressOf KeyPress_NumericTextBox2

        AddHandler txtCamino_H.KeyPress, AddressOf KeyPress_NumericTextBox2
        AddHandler txtCamino_L.KeyPress, AddressOf KeyPress_NumericTextBox2

        AddHandler txtCamino_r.KeyPress, AddressOf KeyPress_NumericTextBox2
        AddHandler txtCamino_Z.KeyPress, AddressOf KeyPress_NumericTextBox2
        AddHandler txtCamino_r.KeyPress, AddressOf KeyPress_NumericTextBox2
        AddHandler txtCamino_S.KeyPress, AddressOf KeyPress_NumericTextBox2
        AddHandler txtCamino_Rt.KeyPress, AddressOf KeyPress_NumericTextBox2
        AddHandler txtCamino_Press.KeyPress, AddressOf KeyPress_NumericTextBox2
        AddHandler txtCamino_perc_centrale.KeyPress, AddressOf KeyPress_NumericTextBox2
        AddHandler txtCamino_perc_Esterno.KeyPress, AddressOf KeyPress_NumericTextBox2
        AddHandler txtCamino_perc_ZNC.KeyPress, AddressOf KeyPress_NumericTextBox2
        AddHandler txtCamino_perc_zonaR.KeyPress, AddressOf KeyPress_NumericTextBox2
    End Sub
    ''' <summary>
    ''' Public entry point for showing the current Camino. It marks the control as loading again
    ''' before Mostra repopulates it.
    ''' </summary>
    Public Sub New_Load()
        pEsci = True
        Mostra()
    End Sub
    ''' <summary>
    ''' Assigning each control raises its TextChanged or SelectedIndexChanged handler, which sets
    ''' Modificato. For that reason the flag is cleared only after every control has been filled. On
    ''' Error Resume Next skips any single failing assignment and carries on.
    ''' </summary>
    Private Sub Mostra()
        On Error Resume Next

        ' Setting the material index also triggers its handler, which overwrites txtCamino_r with
        ' a preset. The later assignment from Camino.r then restores the stored value, so this
        ' order matters.
        cmbCamino_Materiale.SelectedIndex = Camino.Materiale
        cmbFormaCamino.SelectedIndex = Camino.Forma

        txtCamino_angolo.Text = Camino.Angolo
        txtCamino_diametro.Text = Camino.Diametro

        txtCamino_H.Text = Camino.H
        txtCamino_L.Text = Camino.L

        txtCamino_r.Text = Camino.r
        txtCamino_Z.Text = Camino.Z

        txtCamino_r.Text = Camino.r
        txtCamino_S.Text = Camino.Sp
        ' The value is shown rounded to three decimals, so a stored 0.12345 appears as 0.123 and
        ' is saved back that way by Registra.
        txtCamino_Rt.Text = Math.Round(Camino.Rt, 3)
        txtCamino_Press.Text = Camino.Pressione

        txtCamino_perc_centrale.Text = Camino.PercCentrale
        txtCamino_perc_Esterno.Text = Camino.PercEsterno
        txtCamino_perc_ZNC.Text = Camino.PercZNC
        txtCamino_perc_zonaR.Text = Camino.PercZR

        chkAuto.Checked = Camino.CalcoloAutomaticoR

        txtMarca.Text = Camino.Anagrafica.Marca
        txtModello.Text = Camino.Anagrafica.Modello

        ' A record with this exact name is an air duct. It hides the make, model, pressure,
        ' area-percentage, height, length and Z fields and the whole chimney panel, and any other
        ' name shows them again.
        If Camino.Nome = "Condotto aria" Then
            ExpandablePanelGeometria.TitleText = "Sezione del condotto"
            ExpandablePanelProprietàFisiche.TitleText = "Parametri fisici del condotto"

            txtMarca.Visible = False
            txtModello.Visible = False

            Label6.Visible = False
            Label10.Visible = False
            Label12.Visible = False
            Label13.Visible = False
            Label1.Visible = False
            Label2.Visible = False
            Label7.Visible = False
            Label8.Visible = False
            Label9.Visible = False
            Label30.Visible = False
            Label31.Visible = False
            Label32.Visible = False
            Label33.Visible = False
            Label34.Visible = False
            Label35.Visible = False
            Label40.Visible = False
            Label19.Visible = False
            Label15.Visible = False

            LinkLabel2.Visible = False
            txtCamino_Press.Visible = False
            txtCamino_perc_centrale.Visible = False
            txtCamino_perc_Esterno.Visible = False
            txtCamino_perc_ZNC.Visible = False
            txtCamino_perc_zonaR.Visible = False
            txtCamino_H.Visible = False
            txtCamino_L.Visible = False
            txtCamino_Z.Visible = False
            ExpandablePanelCamino.Visible = False
        Else
            txtMarca.Visible = True
            txtModello.Visible = True

            Label6.Visible = True
            Label10.Visible = True
            Label12.Visible = True
            Label13.Visible = True
            Label1.Visible = True
            Label2.Visible = True
            Label7.Visible = True
            Label8.Visible = True
            Label9.Visible = True
            Label30.Visible = True
            Label31.Visible = True
            Label32.Visible = True
            Label33.Visible = True
            Label34.Visible = True
            Label35.Visible = True
            Label40.Visible = True
            Label19.Visible = True
            Label15.Visible = True

            LinkLabel2.Visible = True
            txtCamino_Press.Visible = True
            txtCamino_perc_centrale.Visible = True
            txtCamino_perc_Esterno.Visible = True
            txtCamino_perc_ZNC.Visible = True
            txtCamino_perc_zonaR.Visible = True
            txtCamino_H.Visible = True
            txtCamino_L.Visible = True
            txtCamino_Z.Visible = True
            ExpandablePanelCamino.Visible = True
        End If
        ' Clearing the flags last discards the Modificato = True that the fill-in events set
        ' above.
        pEsci = False
        Me.Modificato = False
    End Sub
    ''' <summary>
    ''' Returns False without touching Camino when Controlla rejects the percentages. Otherwise it
    ''' copies every control into Camino and returns True. Text is converted implicitly to the
    ''' numeric properties, and under On Error Resume Next an unconvertible field is skipped and
    ''' keeps its old value.
    ''' </summary>
    Public Function Registra() As Boolean
        On Error Resume Next

        If Not Controlla() Then Return False

        Dim D1 As Double
        Dim D2 As Double
        Dim a As Double
        Dim b As Double

        Camino.Anagrafica.Marca = txtMarca.Text
        Camino.Anagrafica.Modello = txtModello.Text

        Camino.Angolo = txtCamino_angolo.Text
        Camino.Diametro = txtCamino_diametro.Text

        Camino.H = txtCamino_H.Text
        Camino.L = txtCamino_L.Text

        ' Length is never stored below height. For example, H = 5 and L = 3 saves L as 5.
        If Camino.L < Camino.H Then Camino.L = Camino.H

        Camino.r = txtCamino_r.Text
        Camino.Z = txtCamino_Z.Text

        Camino.r = txtCamino_r.Text
        Camino.Sp = txtCamino_S.Text
        Camino.Rt = txtCamino_Rt.Text
        Camino.Pressione = txtCamino_Press.Text

        Camino.PercCentrale = txtCamino_perc_centrale.Text
        Camino.PercEsterno = txtCamino_perc_Esterno.Text
        Camino.PercZNC = txtCamino_perc_ZNC.Text
        Camino.PercZR = txtCamino_perc_zonaR.Text

        Camino.CalcoloAutomaticoR = chkAuto.Checked

        ' Combo indexes are stored directly as the enum values, matching how initForm filled the
        ' lists.
        Camino.Materiale = cmbCamino_Materiale.SelectedIndex
        Camino.Forma = cmbFormaCamino.SelectedIndex

        ' For non-circular shapes, Angolo holds the second side b, as
        ' cmbFormaCamino_SelectedIndexChanged relabels that box.
        Select Case Camino.Forma
            ' For a circular section, the inner value is the diameter and the outer value adds the
            ' wall on both sides. For example, 20 with Sp = 1 gives 22.
            Case Archivi.CanneFumarie.Camino.E_FORMA.Circolare
                Camino.diametroIdraulicoInterno = Camino.Diametro
                Camino.diametroIdraulicoEsterno = Camino.Diametro + 2 * Camino.Sp
            ' 2ab/(a+b), with the wall added on both sides for the outer value. For example, a =
            ' 20 and b = 30 give 1200/50 = 24. With Sp = 1 the sides become 22 and 32, giving
            ' 1408/54 ≈ 26.07.
            Case Archivi.CanneFumarie.Camino.E_FORMA.RETTANGOLARE
                D1 = Camino.Diametro
                D2 = Camino.Angolo
                Camino.diametroIdraulicoInterno = 2 * D1 * D2 / (D1 + D2)
                D1 = D1 + 2 * Camino.Sp
                D2 = D2 + 2 * Camino.Sp
                Camino.diametroIdraulicoEsterno = 2 * D1 * D2 / (D1 + D2)
            ' Any other shape divides 2ab by the root mean square of the sides, and the outer
            ' value adds Sp once to each side. For example, a = 20 and b = 30 give 1200/√650 ≈
            ' 47.07.
            Case Else
                a = Camino.Diametro
                b = Camino.Angolo
                Camino.diametroIdraulicoInterno = 2 * (a * b) / (Math.Sqrt((a ^ 2 + b ^ 2) / 2))
                a = a + Camino.Sp
                b = b + Camino.Sp
                Camino.diametroIdraulicoEsterno = 2 * (a * b) / (Math.Sqrt((a ^ 2 + b ^ 2) / 2))
        End Select

        ' The flag is cleared before the event is raised, so listeners already see a saved state.
        Me.Modificato = False

        RaiseEvent Registrato("")
        Return True
    End Function
    ''' <summary>
    ''' Checks only the four exposed-area percentages. Air ducts, which hide those fields, always
    ''' pass.
    ''' </summary>
    Private Function Controlla()
        On Error Resume Next
        Dim Perc As Single

        If Camino.Nome <> "Condotto aria" Then
            Perc = txtCamino_perc_centrale.Value
            Perc = Perc + txtCamino_perc_Esterno.Value
            Perc = Perc + txtCamino_perc_ZNC.Value
            Perc = Perc + txtCamino_perc_zonaR.Value

            ' An all-zero entry is treated as 100% central, so a blank record passes without
            ' prompting.
            If Perc <= 0 Then
                txtCamino_perc_centrale.Value = 100
                Perc = 100
            End If

            ' The sum must be within 0.1 of 100. For example, 60 + 30 + 10 + 0 passes, 99.95
            ' passes, and 60 + 30 fails with a message while focus moves to the external field.
            If Math.Abs(Perc - 100) > 0.1 Then
                MsgBox("Controlla le percentuali delle aree esposte", vbInformation, "Attenzione")
                txtCamino_perc_Esterno.Focus()
                Return False
            End If
        End If

        Return True
    End Function
    Public Sub SetFocus()

    End Sub
    Public Sub Calcola()

    End Sub
    ''' <summary>
    ''' Either a dot or a comma typed by the user becomes the local decimal separator. The helper
    ''' then decides whether to keep the character, because setting Handled to True makes Windows
    ''' Forms drop the key.
    ''' </summary>
    Private Sub KeyPress_NumericTextBox2(sender As Object, e As System.Windows.Forms.KeyPressEventArgs)
        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
            ' Converting 1.1 to text uses the current culture, so its second character is the
            ' local decimal separator. For example, "1,1" yields a comma.
            Dim SepLoc As String = Mid(1.1, 2, 1)
            If Not e.KeyChar.ToString.Equals(SepLoc) Then
                e.KeyChar = SepLoc
            End If
        End If

        ' The check passes the resulting character, the box's current text and the program's
        ' configured separator with spaces trimmed.
        e.Handled = Strumenti.Decimali.txtNumbersWithDecimalOnly(e.KeyChar, sender.Text, Trim(Strumenti.Programma.Sep_Dec()))
    End Sub
#Region "Proprietà fisiche"
    Private Sub txtMarca_TextChanged(sender As Object, e As System.EventArgs) Handles txtMarca.TextChanged
        Modificato = True
    End Sub

    Private Sub txtModello_TextChanged(sender As Object, e As System.EventArgs) Handles txtModello.TextChanged
        Modificato = True
    End Sub

#End Region

#Region "Geometria"
    Private Sub cmbFormaCamino_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cmbFormaCamino.SelectedIndexChanged
        ' A circular shape shows a single "Diametro" field. Other shapes relabel the fields as
        ' sides a and b and reveal txtCamino_angolo to hold b.
        If cmbFormaCamino.SelectedIndex = Archivi.CanneFumarie.Camino.E_FORMA.Circolare Then
            Label4.Text = "Diametro"
            Label5.Visible = False
            Label29.Visible = False
            txtCamino_angolo.Visible = False
        Else
            Label4.Text = "a"
            Label5.Text = "b"
            Label5.Visible = True
            Label29.Visible = True
            txtCamino_angolo.Visible = True
        End If
        Modificato = True
    End Sub

    Private Sub txtCamino_diametro_TextChanged(sender As Object, e As System.EventArgs) Handles txtCamino_diametro.TextChanged
        Modificato = True
    End Sub

    Private Sub txtCamino_angolo_TextChanged(sender As Object, e As System.EventArgs) Handles txtCamino_angolo.TextChanged
        Modificato = True
    End Sub
    Private Sub txtCamino_perc_centrale_ValueChanged(sender As Object, e As System.EventArgs) Handles txtCamino_perc_centrale.ValueChanged
        Modificato = True
    End Sub

    Private Sub txtCamino_perc_zonaR_ValueChanged(sender As Object, e As System.EventArgs) Handles txtCamino_perc_zonaR.ValueChanged
        Modificato = True
    End Sub

    Private Sub txtCamino_perc_ZNC_ValueChanged(sender As Object, e As System.EventArgs) Handles txtCamino_perc_ZNC.ValueChanged
        Modificato = True
    End Sub

    Private Sub txtCamino_perc_Esterno_ValueChanged(sender As Object, e As System.EventArgs) Handles txtCamino_perc_Esterno.ValueChanged
        Modificato = True
    End Sub
#End Region

#Region "Materiale"
    ''' <summary>
    ''' Picking a material overwrites the r field with a fixed preset for that material, so any
    ''' value typed earlier is lost. Materials without a listed case leave r unchanged.
    ''' </summary>
    Private Sub cmbCamino_Materiale_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cmbCamino_Materiale.SelectedIndexChanged
        Modificato = True
        Select Case cmbCamino_Materiale.SelectedIndex
            Case Archivi.CanneFumarie.Camino.E_MATERIALE.ACCIAIO_SALDATO
                txtCamino_r.Text = 1
            Case Archivi.CanneFumarie.Camino.E_MATERIALE.METALLO_SALDATO
                txtCamino_r.Text = 1
            Case Archivi.CanneFumarie.Camino.E_MATERIALE.PLASTICA
                txtCamino_r.Text = 1
            Case Archivi.CanneFumarie.Camino.E_MATERIALE.Alluminio
                txtCamino_r.Text = 1
            Case Archivi.CanneFumarie.Camino.E_MATERIALE.Cemento
                txtCamino_r.Text = 1.5
            Case Archivi.CanneFumarie.Camino.E_MATERIALE.FIBROCEMENTO
                txtCamino_r.Text = 5
            Case Archivi.CanneFumarie.Camino.E_MATERIALE.CERAMICA
                txtCamino_r.Text = 2
            Case Archivi.CanneFumarie.Camino.E_MATERIALE.MATTONI
                txtCamino_r.Text = 3
        End Select
    End Sub
#End Region

#Region "Spessore h,L,Z"
    Private Sub txtCamino_L_TextChanged(sender As Object, e As System.EventArgs) Handles txtCamino_L.TextChanged
        Modificato = True
    End Sub

    Private Sub txtCamino_H_TextChanged(sender As Object, e As System.EventArgs) Handles txtCamino_H.TextChanged
        Modificato = True
    End Sub

    Private Sub txtCamino_S_TextChanged(sender As Object, e As System.EventArgs) Handles txtCamino_S.TextChanged
        Modificato = True
    End Sub

    Private Sub txtCamino_Z_TextChanged(sender As Object, e As System.EventArgs) Handles txtCamino_Z.TextChanged
        Modificato = True
    End Sub

#End Region

#Region "Parametri d'attrito durante il moto"
    Private Sub txtCamino_r_TextChanged(sender As Object, e As System.EventArgs) Handles txtCamino_r.TextChanged
        Modificato = True
    End Sub

#End Region

#Region "Resistenza termica"
    Private Sub txtCamino_Rt_TextChanged(sender As Object, e As System.EventArgs) Handles txtCamino_Rt.TextChanged
        Modificato = True
    End Sub

    Private Sub txtCamino_Press_TextChanged(sender As Object, e As System.EventArgs) Handles txtCamino_Press.TextChanged
        Modificato = True
    End Sub
    ''' <summary>
    ''' Copies the current diameter and a shape factor into Camino.Strati before the layer dialog
    ''' opens, so that dialog works on up-to-date geometry.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        On Error Resume Next
        Camino.Strati.Diametro = txtCamino_diametro.Text
        ' The shape factor is 1 for circular sections and 1.1 for every other shape.
        Camino.Strati.fattoreForma = IIf(cmbFormaCamino.SelectedIndex = Archivi.CanneFumarie.Camino.E_FORMA.Circolare, 1, 1.1)

        Dim frmRtotale As New frmResistenzaTermica
        frmRtotale.Strati = Camino.Strati

        ' Only on OK are the thickness and the resistance (rounded to three decimals) copied back.
        ' Their TextChanged handlers then mark the record as modified. Camino.Strati itself is
        ' passed to the dialog, so the dialog works on that object rather than on a copy.
        If frmRtotale.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtCamino_S.Text = frmRtotale.Strati.S
            txtCamino_Rt.Text = Math.Round(frmRtotale.Strati.Rt, 3)
        End If
    End Sub

    ''' <summary>
    ''' In automatic mode, thickness and resistance become read-only and can be set only through the
    ''' layer dialog. Manual mode allows typing but disables that link.
    ''' </summary>
    Private Sub chkAuto_CheckedChanged(sender As Object, e As System.EventArgs) Handles chkAuto.CheckedChanged
        txtCamino_Rt.ReadOnly = chkAuto.Checked
        txtCamino_S.ReadOnly = chkAuto.Checked

        LinkLabel1.Enabled = chkAuto.Checked
    End Sub

#End Region

#Region "Perdite"
    ''' <summary>
    ''' Opens the losses dialog on Camino.Accidentalità, passing that list itself, so the dialog
    ''' works on that object rather than on a copy.
    ''' </summary>
    Private Sub LinkLabel2_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel2.LinkClicked
        On Error Resume Next
        Dim frmPerd As New frmPerdite
        frmPerd.ElencoPerdite = Camino.Accidentalità

        ' Z changes only when the dialog closes with OK, and the resulting TextChanged event marks
        ' the record as modified.
        If frmPerd.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtCamino_Z.Text = frmPerd.Z
        End If
    End Sub


#End Region

End Class
End Namespace

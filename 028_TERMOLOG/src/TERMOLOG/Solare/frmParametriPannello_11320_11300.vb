' A modal dialog edits panel parameters (eta0 read as a percentage, a1, a2 and IAM) and computes
' EtaLoop and ULoop from them. The constructor takes two mode flags and an area, stores them in
' fields, and chooses which text boxes are editable before building tooltips. The two calculate
' buttons read the text boxes when clicked and write formatted results back, using the stored
' area. OK runs the validation function first and closes with DialogResult.OK only if it passes,
' leaving the caller to read the controls; Cancel closes with DialogResult.Cancel.
Imports RensaTra
Imports UNI15459
Namespace TERMOLOG.Solare
Public Class frmParametriPannello_11320_11300

    ''' <summary>
    ''' The constructor sets these mode flags and this area; the area feeds both loop calculations
    ''' and is read but never changed here.
    ''' </summary>
    Private pPannelloSTANDARD As Boolean
    Private pCalcolaAreaMinimaNecessaria As Boolean
    Private pArea As Double

    Private Sub frm_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress

        ' Converting the Double 1.1 to a String uses the current culture, so the second character
        ' is the decimal separator, for example "," on an Italian system that renders "1,1".
        Dim sep As String = Mid(1.1, 2, 1)
        ' Key codes 46 and 44 are the period and the comma; either keystroke becomes the culture's
        ' separator so typed numbers parse with CDbl and IsNumeric.
        If ((Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44)) Then
            If (Not e.KeyChar.ToString.Equals(sep)) Then
                e.KeyChar = sep
            End If
        End If

    End Sub
    Public Sub New(ByVal _pannelloSTANDARD As Boolean, ByVal _CalcolaAreaMinimaNecessaria As Boolean, ByVal _area As Double)

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        pPannelloSTANDARD = _pannelloSTANDARD
        pCalcolaAreaMinimaNecessaria = _CalcolaAreaMinimaNecessaria
        pArea = _area

        ' Standard panels let the user edit eta0, a1, a2 and IAM; otherwise those boxes become
        ' read-only and keep whatever values they already hold.
        If pPannelloSTANDARD Then

            Me.txtEta0.ReadOnly = False
            Me.txta1.ReadOnly = False
            Me.txta2.ReadOnly = False
            Me.txtIAM.ReadOnly = False


        Else

            Me.txtEta0.ReadOnly = True
            Me.txta1.ReadOnly = True
            Me.txta2.ReadOnly = True
            Me.txtIAM.ReadOnly = True

        End If

        ' In minimum-area mode both calculate buttons are disabled and Ust, EtaLoop and ULoop are
        ' locked, with EtaLoop preset to 0.8, which the implicit conversion writes with the
        ' culture's separator.
        If pCalcolaAreaMinimaNecessaria Then

            Me.butCalcolaULoop.Enabled = False
            Me.butCalcolaEtaLoop.Enabled = False

            Me.txtUst.ReadOnly = True
            Me.txtEtaLoop.ReadOnly = True
            Me.txtEtaLoop.Text = 0.8
            Me.txtULoop.ReadOnly = True

        Else

            Me.butCalcolaULoop.Enabled = True
            Me.butCalcolaEtaLoop.Enabled = True

            Me.txtUst.ReadOnly = False
            Me.txtEtaLoop.ReadOnly = False
            Me.txtULoop.ReadOnly = False
        End If

        ' Tooltips are built only after the editability flags above are applied.
        InitForm()

    End Sub
    Private Sub InitForm()

        ' Any failure while building tooltips is skipped statement by statement, so the form still
        ' opens.
        On Error Resume Next

        Dim SuperToolTipInfo1 As New Syncfusion.Windows.Forms.Tools.ToolTipInfo()


        ' A fresh ToolTipInfo is created for each control so every control keeps its own header,
        ' body and footer instead of sharing one object.
        SuperToolTipInfo1 = New Syncfusion.Windows.Forms.Tools.ToolTipInfo()
        SuperToolTipInfo1.Header.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        SuperToolTipInfo1.Footer.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point)
        SuperToolTipInfo1.Body.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        SuperToolTipInfo1.Header.Text = My.Resources.FATTORE_DI_CONVERSIONE
        SuperToolTipInfo1.Body.Text = My.Resources.E_il_fattore_di_conversione_pe
        SuperToolTipInfo1.Footer.Text = My.Resources.Ad_esempio_80_Vedi_EN_12975
        SuperToolTip1.SetToolTip(txtEta0, SuperToolTipInfo1)

        SuperToolTipInfo1 = New Syncfusion.Windows.Forms.Tools.ToolTipInfo()
        SuperToolTipInfo1.Header.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        SuperToolTipInfo1.Footer.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point)
        SuperToolTipInfo1.Body.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        SuperToolTipInfo1.Header.Text = My.Resources.COEFF_LINEARE_DI_PERDITA
        SuperToolTipInfo1.Body.Text = My.Resources.Coeff_lineare_di_perdita_per_d
        SuperToolTipInfo1.Footer.Text = My.Resources.Ad_esempio_da_1_2_a_4_Vedi_EN_
        SuperToolTip1.SetToolTip(txta1, SuperToolTipInfo1)

        SuperToolTipInfo1 = New Syncfusion.Windows.Forms.Tools.ToolTipInfo()
        SuperToolTipInfo1.Header.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        SuperToolTipInfo1.Footer.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point)
        SuperToolTipInfo1.Body.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        SuperToolTipInfo1.Header.Text = My.Resources.COEFF_QUADRATICO_DI_PERDITA
        SuperToolTipInfo1.Body.Text = My.Resources.Coeff_quadratico_di_perdita_pe
        SuperToolTipInfo1.Footer.Text = My.Resources.Ad_esempio_da_0_05_a_0_015_Ved
        SuperToolTip1.SetToolTip(txta2, SuperToolTipInfo1)

        SuperToolTipInfo1 = New Syncfusion.Windows.Forms.Tools.ToolTipInfo()
        SuperToolTipInfo1.Header.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        SuperToolTipInfo1.Footer.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point)
        SuperToolTipInfo1.Body.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        SuperToolTipInfo1.Header.Text = My.Resources.RENDIMENTO_DEL_CIRCUITO_SOLARE
        SuperToolTipInfo1.Body.Text = My.Resources.Calcolo_del_rendimento_del_cir
        SuperToolTipInfo1.Footer.Text = ""
        SuperToolTip1.SetToolTip(butCalcolaEtaLoop, SuperToolTipInfo1)

        SuperToolTipInfo1 = New Syncfusion.Windows.Forms.Tools.ToolTipInfo()
        SuperToolTipInfo1.Header.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point)
        SuperToolTipInfo1.Footer.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point)
        SuperToolTipInfo1.Body.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        SuperToolTipInfo1.Header.Text = My.Resources.COEFFICIENTE_GLOBALE_DI_PERDIT
        SuperToolTipInfo1.Body.Text = My.Resources.Calcolo_del_coefficiente_globa
        SuperToolTipInfo1.Footer.Text = ""
        SuperToolTip1.SetToolTip(butCalcolaULoop, SuperToolTipInfo1)


    End Sub
    ''' <summary>
    ''' Checks run in order: empty, non-numeric, zero. Only a nonzero numeric Ust reaches the
    ''' formula, because Ust is the divisor.
    ''' </summary>
    Private Sub butCalcolaEtaLoop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butCalcolaEtaLoop.Click
        On Error Resume Next

        If Me.txtUst.Text = "" Then

            MsgBox(My.Resources.E_necessario_inserire_il_valor, vbOKOnly + vbInformation, My.Resources.Solare_termico)
            Me.txtUst.Focus()

        Else

            If Not IsNumeric(Me.txtUst.Text) Then

                MsgBox(My.Resources.E_necessario_inserire_un_valor, _
                                        vbOKOnly + vbInformation, My.Resources.Solare_termico)
                Me.txtUst.Focus()

            Else

                If CDbl(Me.txtUst.Text) = 0 Then

                    MsgBox(My.Resources.Non_è_possibile_calcolare_il_r & vbCr _
                         & My.Resources.Verrà_inserito_il_valore_di_de, vbOKOnly + vbInformation, My.Resources.Solare_termico)
                    Me.txtUst.Focus()
                Else

                    ' Evaluated left to right as eta0/100*area*a1/Ust. With eta0 80, area 10, a1 4
                    ' and Ust 100 this gives 0.8*10*4/100 = 0.32, so the box shows (1-0.32)*100
                    ' formatted as 68.00. If eta0 or a1 is not numeric, CDbl fails and the error
                    ' handler skips the assignment, leaving the old text.
                    Me.txtEtaLoop.Text = Format((1 - CDbl(Me.txtEta0.Text) / 100 * pArea * CDbl(Me.txta1.Text) / CDbl(Me.txtUst.Text)) * 100, "#,##0.00")

                End If

            End If

        End If
    End Sub
    ''' <summary>
    ''' Shared, so it can be called without a form instance. With a1 4, a2 0.015 and area 10: 4 +
    ''' 0.6 + (5+5)/10 = 5.6. The last term divides by area, so an area of 0 gives an infinite
    ''' Double instead of an exception.
    ''' </summary>
    Public Shared Function Calcola_ULoop(ByVal a1 As Double, ByVal a2 As Double, ByVal area As Double) As Double
        Calcola_ULoop = a1 + 40 * a2 + (5 + 0.5 * area) / area
    End Function
    Private Sub butCalcolaULoop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butCalcolaULoop.Click
        On Error Resume Next

        ' The result is shown with three decimals, for example 5.600. If a1 or a2 is not numeric,
        ' CDbl fails and the handler skips the whole statement.
        Me.txtULoop.Text = Format(Calcola_ULoop(CDbl(Me.txta1.Text), CDbl(Me.txta2.Text), pArea), "#,##0.000")

    End Sub
    ''' <summary>
    ''' Returns False at the first field that is empty or non-numeric, after showing a message and
    ''' moving focus there. It returns True only when every enabled field passes. The checks depend
    ''' on Enabled, not ReadOnly, so read-only boxes are still validated.
    ''' </summary>
    Private Function controllo() As Boolean
        On Error Resume Next
        controllo = False

        If Me.txtEta0.Enabled Then
            If Me.txtEta0.Text = "" Then
                MsgBox(My.Resources.E_necessario_inserire_il_valor0, vbOKOnly + vbInformation, My.Resources.Attenzione0)
                Me.txtEta0.Focus()
                Return controllo
            Else
                If Not IsNumeric(Me.txtEta0.Text) Then
                    MsgBox(My.Resources.E_necessario_inserire_il_valor0, vbOKOnly + vbInformation, My.Resources.Attenzione0)
                    Me.txtEta0.Focus()
                    Return controllo
                Else
                    ' Eta0 is a percentage, so values above 100 are capped at 100 instead of
                    ' rejected; values below zero pass unchanged.
                    If CDbl(Me.txtEta0.Text) > 100 Then
                        Me.txtEta0.Text = 100
                    End If
                End If
            End If
        End If
        If Me.txta1.Enabled Then
            If Me.txta1.Text = "" Then
                MsgBox(My.Resources.E_necessario_inserire_il_valor1, vbOKOnly + vbInformation, My.Resources.Attenzione0)
                Me.txta1.Focus()
                Return controllo
            Else
                If Not IsNumeric(Me.txta1.Text) Then
                    MsgBox(My.Resources.E_necessario_inserire_il_valor1, vbOKOnly + vbInformation, My.Resources.Attenzione0)
                    Me.txta1.Focus()
                    Return controllo
                End If
            End If
        End If

        If Me.txta2.Enabled Then
            If Me.txta2.Text = "" Then
                MsgBox(My.Resources.E_necessario_inserire_il_valor2, vbOKOnly + vbInformation, My.Resources.Attenzione0)
                Me.txta2.Focus()
                Return controllo
            Else
                If Not IsNumeric(Me.txta2.Text) Then
                    MsgBox(My.Resources.E_necessario_inserire_il_valor2, vbOKOnly + vbInformation, My.Resources.Attenzione0)
                    Me.txta2.Focus()
                    Return controllo
                End If
            End If
        End If

        controllo = True
        Return controllo
    End Function

    ''' <summary>
    ''' Exiting early keeps the dialog open on invalid input, so the user can correct the focused
    ''' field.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        On Error Resume Next
        If Not controllo() Then Exit Sub
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        On Error Resume Next
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub frmParametriPannello_11320_11300_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

    End Sub
End Class
End Namespace

''' <summary>
''' Dialog that computes an auxiliary power from a flow rate and a head, in either water (pump) or
''' air (fan) mode chosen when it is constructed. The constructor sets the labels and units for that
''' mode and decides whether the efficiency box is computed or typed by the user. Each text change
''' in the inputs reruns that mode's calculation, which writes the result both to lblWvalore and to
''' the public PotenzeAusiliari field. The caller can read that field after OK closes the dialog
''' with DialogResult.OK.
''' </summary>
Public Class frmPotenzeAusiliari_Impianto
    Public boolAcqua As Boolean
    Public PotenzeAusiliari As Double
    Dim sepDec As String
    Private Sub frm_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' A typed '.' or ',' is replaced by the first character of sepDec, so either key enters
        ' the decimal separator the caller passed in.
        If Asc(e.KeyChar) = 46 Or Asc(e.KeyChar) = 44 Then
            If Not e.KeyChar.ToString.Equals(sepDec) Then e.KeyChar = CChar(sepDec)
        End If
    End Sub

    Public Sub New(ByVal bool_Acqua As Boolean, ByVal sep_dec As String)

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        boolAcqua = bool_Acqua
        sepDec = sep_dec
        If boolAcqua = True Then
            lblV.Text = My.Resources.Portata_acqua
            lblUM_V.Text = "m³/h"
            lblH.Text = My.Resources.Prevalenza
            lblUM_H.Text = "m"
            lblIDR.Visible = True
            lblEta.Text = "PO"
            lblEta_prima.Text = My.Resources.Rendimento_della_pompa
            lblW.Text = "PO,d"
            PanelFiIdr.Visible = True
            ' In water mode CalcolaAcqua derives the efficiency, so the box is locked and painted
            ' like the form background.
            txtEta.ReadOnly = True
            txtEta.BackColor = Me.BackColor
        Else
            lblV.Text = My.Resources.Portata_aria
            lblUM_V.Text = "m³/s"
            lblH.Text = My.Resources.Pressione
            lblUM_H.Text = "mm c.a."
            lblIDR.Visible = False
            lblEta.Text = "vn"
            lblEta_prima.Text = My.Resources.Rendimento_elettroventilatore
            lblW.Text = "VN,d"
            PanelFiIdr.Visible = False
            txtEta.ReadOnly = False
            txtEta.BackColor = Color.White
        End If
    End Sub

    Private Sub CalcolaAcqua()
        ' Any error, such as a failed conversion, skips to the next statement, so the display
        ' lines below still run.
        On Error Resume Next
        Dim varIdr, varEta As Double
        If IsNumeric(txtV.Text) And IsNumeric(txtH.Text) Then
            ' Example: V=10, H=20 gives 1000*10*20/367.2 ≈ 544.66, which falls in the 250–1000
            ' band, so varEta ≈ 0.474 and the power is ≈ 1149.
            varIdr = 1000 * CDbl(txtV.Text) * CDbl(txtH.Text) / 367.2
        End If
        txtFiIdr.Text = Format(varIdr, "#,##0.00")
        ' The first matching case wins, so exactly 50 or 250 use the 50–250 formula, and anything
        ' above 1000 uses a fixed 0.6.
        Select Case varIdr
            Case Is < 50
                varEta = (varIdr ^ 0.5) * 1 / 25.46
            Case 50 To 250
                varEta = (varIdr ^ 0.26) * 1 / 10.52
            Case 250 To 1000
                varEta = (varIdr ^ 0.4) * 1 / 26.23
            Case Else
                varEta = 0.6
        End Select
        txtEta.Text = Format(varEta, "#,##0.000")
        If IsNumeric(txtV.Text) And IsNumeric(txtH.Text) Then
            PotenzeAusiliari = varIdr / varEta
        Else
            PotenzeAusiliari = 0
        End If
        ' Zero or missing inputs leave varIdr at 0 and varEta at 0; the resulting 0/0 is NaN,
        ' which the next line turns into 0.
        If Double.IsInfinity(PotenzeAusiliari) Then PotenzeAusiliari = 0
        If Double.IsNaN(PotenzeAusiliari) Then PotenzeAusiliari = 0
        lblWvalore.Text = Format(PotenzeAusiliari, "#,##0.00")
    End Sub
    Private Sub CalcolaAria()
        On Error Resume Next
        Dim varEta As Double
        If IsNumeric(txtEta.Text) Then varEta = CDbl(txtEta.Text)
        If IsNumeric(txtV.Text) And IsNumeric(txtH.Text) Then
            ' Example: V=2, H=51, eta 0.5 gives 2*51/102/0.5 = 2. An empty eta leaves varEta at 0,
            ' so the result is Infinity and is reset to 0.
            PotenzeAusiliari = CDbl(txtV.Text) * CDbl(txtH.Text) / 102 / varEta
        Else
            PotenzeAusiliari = 0
        End If
        If Double.IsInfinity(PotenzeAusiliari) Then PotenzeAusiliari = 0
        If Double.IsNaN(PotenzeAusiliari) Then PotenzeAusiliari = 0
        lblWvalore.Text = Format(PotenzeAusiliari, "#,##0.00")
    End Sub

    Private Sub txtV_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtV.TextChanged
        If boolAcqua = True Then
            CalcolaAcqua()
        Else
            CalcolaAria()
        End If
    End Sub

    Private Sub txtH_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtH.TextChanged
        If boolAcqua = True Then
            CalcolaAcqua()
        Else
            CalcolaAria()
        End If
    End Sub

    Private Sub txtEta_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEta.TextChanged
        ' In water mode, changes to txtEta come from CalcolaAcqua itself, so they are ignored
        ' instead of recalculating.
        If boolAcqua = False Then CalcolaAria()
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmPotenzeAusiliari_Impianto_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub
End Class

''' <summary>
''' Sizing of the closed expansion vessel, for a generator group (P04) or a circuit (P05):
''' V = C·e / (1 - P1/P2), with e the water expansion at the mean temperature tm (as the open vessel's:
''' e = (0.31 + 0.00039·tm²) / 100), P1 and P2 the absolute pressures at filling and at the safety valve's
''' setting. Example: C = 1000 l, tm = 80 °C, P1 = 1.5 bar, P2 = 3 bar give e = 2.806 %, and
''' V = 28.06 / (1 - 2.5/4) = 74.8 l. The values go to the page's buffer keys, and the water content, the
''' temperature and the pressures to the page's own keys.
''' </summary>
Public Class frmDimVasoChiuso
    Inherits System.Windows.Forms.Form

    Public dati As Dictionary(Of String, String)
    Public premutoOk As Boolean
    Private pagina As String

    Friend WithEvents txtVH2O As New TextBox
    Friend WithEvents txtTm As New TextBox
    Friend WithEvents txtP1 As New TextBox
    Friend WithEvents txtP2 As New TextBox
    Friend WithEvents txtVolVaso As New TextBox With {.ReadOnly = True}
    Friend WithEvents butOk As New Button With {.Text = "OK"}

    Public Sub New(ByRef json As Dictionary(Of String, String), pagina As String)
        Me.dati = json
        Me.pagina = pagina
        premutoOk = False
        Text = "Dimensionamento vaso di espansione chiuso"
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterParent
        ClientSize = New Size(380, 220)
        Dim etichette() As String = {"Contenuto d'acqua dell'impianto C [l]", "Temperatura media tm [°C]", "Pressione di precarica P1 [bar]", "Pressione di taratura valvola P2 [bar]", "Volume minimo del vaso V [l]"}
        Dim caselle() As TextBox = {txtVH2O, txtTm, txtP1, txtP2, txtVolVaso}
        For i As Integer = 0 To caselle.Length - 1
            Controls.Add(New Label With {.Text = etichette(i), .Location = New Point(10, 14 + i * 32), .AutoSize = True})
            caselle(i).Location = New Point(260, 10 + i * 32)
            caselle(i).Width = 100
            Controls.Add(caselle(i))
        Next
        butOk.Location = New Point(285, 180)
        Controls.Add(butOk)
        AcceptButton = butOk
    End Sub

    ' Keys of the page's own fields, which differ between P04 and P05.
    Private Function chiave(nome As String) As String
        If pagina = "P05" Then
            Select Case nome
                Case "temperatura" : Return "P05_VC_TS"
                Case "precarica" : Return "P05_PresP1"
                Case "taratura" : Return "P05_PresTarga"
            End Select
        Else
            Select Case nome
                Case "temperatura" : Return "P04_DSTtemp"
                Case "precarica" : Return "P04_VC_PresP1"
                Case "taratura" : Return "P04_VC_PresTar"
            End Select
        End If
        Return pagina & "_Cont_Acqua"
    End Function

    Private Function leggi(chiave As String) As String
        If dati IsNot Nothing AndAlso dati.ContainsKey(chiave) AndAlso dati(chiave) IsNot Nothing Then Return dati(chiave)
        Return ""
    End Function

    Private Sub frmDimVasoChiuso_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' The page's fields come first; the buffered values of the last calculation fill the empty or zero ones (an unset field is stored as 0).
        txtVH2O.Text = leggi(chiave("contenuto"))
        txtTm.Text = leggi(chiave("temperatura"))
        txtP1.Text = leggi(chiave("precarica"))
        txtP2.Text = leggi(chiave("taratura"))
        If Val(txtVH2O.Text.Replace(",", ".")) = 0 Then txtVH2O.Text = leggi(pagina & "_buf_dVH2O")
        If Val(txtTm.Text.Replace(",", ".")) = 0 Then txtTm.Text = leggi(pagina & "_buf_dTm")
        If Val(txtP1.Text.Replace(",", ".")) = 0 Then txtP1.Text = leggi(pagina & "_buf_dVCP1")
        If Val(txtP2.Text.Replace(",", ".")) = 0 Then txtP2.Text = leggi(pagina & "_buf_dVCP2")
        VC_Calcola()
    End Sub

    ''' <summary>The minimum volume in litres; 0 when P2 is not above P1.</summary>
    Public Shared Function VolumeMinimo(contenuto As Double, tm As Double, p1 As Double, p2 As Double) As Double
        Dim e As Double = (0.31 + 0.00039 * (tm ^ 2)) / 100
        If p2 <= p1 Then Return 0
        Return contenuto * e / (1 - (p1 + 1) / (p2 + 1))
    End Function

    Private Sub VC_Calcola() Handles txtVH2O.TextChanged, txtTm.TextChanged, txtP1.TextChanged, txtP2.TextChanged
        txtVolVaso.Text = VolumeMinimo(Val(txtVH2O.Text.Replace(",", ".")), Val(txtTm.Text.Replace(",", ".")), Val(txtP1.Text.Replace(",", ".")), Val(txtP2.Text.Replace(",", "."))).ToString("0.0")
    End Sub

    Private Sub butOk_Click(sender As Object, e As EventArgs) Handles butOk.Click
        If dati Is Nothing Then dati = New Dictionary(Of String, String)
        dati(pagina & "_buf_dVH2O") = txtVH2O.Text
        dati(pagina & "_buf_dTm") = txtTm.Text
        dati(pagina & "_buf_dVCP1") = txtP1.Text
        dati(pagina & "_buf_dVCP2") = txtP2.Text
        dati(pagina & "_buf_dVolVaso") = txtVolVaso.Text
        dati(chiave("contenuto")) = txtVH2O.Text
        dati(chiave("temperatura")) = txtTm.Text
        dati(chiave("precarica")) = txtP1.Text
        dati(chiave("taratura")) = txtP2.Text
        premutoOk = True
        Me.Close()
    End Sub
End Class

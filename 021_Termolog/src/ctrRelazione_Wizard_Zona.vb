Imports TERMOLOG.Archivi.ClGlobal

' Written from the report wizard's calls: the zone page (floor area and net height, kept in
' prog.Wizard, that the unheated-spaces page reads). bloccaSbloccaRigaPareti locks the height when the drawing
' has given the walls.
Public Class ctrRelazione_Wizard_Zona
    Inherits System.Windows.Forms.UserControl

    Public Property Modificato As Boolean
    Friend WithEvents txtSupUtile As New System.Windows.Forms.TextBox
    Friend WithEvents txtHnetta As New System.Windows.Forms.TextBox

    Public Sub New()
        Dim tabella As New System.Windows.Forms.TableLayoutPanel With {.Dock = System.Windows.Forms.DockStyle.Fill, .ColumnCount = 2}
        tabella.Controls.Add(New System.Windows.Forms.Label With {.Text = "Superficie utile [m²]", .AutoSize = True})
        tabella.Controls.Add(txtSupUtile)
        tabella.Controls.Add(New System.Windows.Forms.Label With {.Text = "Altezza netta [m]", .AutoSize = True})
        tabella.Controls.Add(txtHnetta)
        Me.Controls.Add(tabella)
    End Sub

    Private Sub txt_TextChanged(sender As Object, e As EventArgs) Handles txtSupUtile.TextChanged, txtHnetta.TextChanged
        Modificato = True
    End Sub

    Private Function Controlla() As Boolean
        Dim v As Double
        If Not Double.TryParse(txtSupUtile.Text, v) OrElse v <= 0 Then txtSupUtile.Focus() : Return False
        If Not Double.TryParse(txtHnetta.Text, v) OrElse v <= 0 Then txtHnetta.Focus() : Return False
        Return True
    End Function

    Public Function Registra(skipTest As Boolean) As Boolean
        On Error Resume Next
        If Not skipTest Then
            If Not Controlla() Then Return False
        End If
        prog.Wizard.SupUtile = CDbl(txtSupUtile.Text)
        prog.Wizard.Hnetta = CDbl(txtHnetta.Text)
        Return True
    End Function

    Public Function Crea() As Boolean
        Return Registra(False)
    End Function

    Public Sub New_Load()
        On Error Resume Next
        txtSupUtile.Text = prog.Wizard.SupUtile.ToString("N2")
        txtHnetta.Text = prog.Wizard.Hnetta.ToString("N2")
        Modificato = False
    End Sub

    Public Sub bloccaSbloccaRigaPareti(blocca As Boolean)
        txtHnetta.ReadOnly = blocca
    End Sub
End Class

Imports TERMOLOG.Archivi

''' <summary>
''' Dialog that switches on or off, zone by zone, the circuits (branches) of one unit towards the plant systems of one
''' service: a page per zone of the unit GUIDUI, each with the list of the service's systems (ctrSI_Elenco) ticked where
''' the zone's branch is active. On OK every zone's list is saved (ctrSI_Elenco.Registra) and the dialog returns OK.
''' Opened by the plant schema (ctrSI_Schema, "Attiva un circuito").
''' </summary>
Public Class frmSI_AttivaDisattivavb
    Inherits RensaTra.LogicalForm

    ''' <summary>The service whose circuits are shown.</summary>
    Public Servizio As clDati.E_SINGOLO_SERVIZIO
    ''' <summary>The unit whose zones are shown.</summary>
    Public GUIDUI As String = ""

    Private ReadOnly TabZone As New System.Windows.Forms.TabControl With {.Dock = DockStyle.Fill}
    Private WithEvents OK_Button As New System.Windows.Forms.Button With {.Text = "OK", .DialogResult = DialogResult.OK}
    Private WithEvents Cancel_Button As New System.Windows.Forms.Button With {.Text = "Annulla", .DialogResult = DialogResult.Cancel}
    Private ReadOnly elenchi As New List(Of ctrSI_Elenco)

    Public Sub New()
        Me.Text = "Attiva/disattiva i circuiti"
        Me.Size = New Size(760, 480)
        Me.StartPosition = FormStartPosition.CenterParent
        Dim pannelloBottoni As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .FlowDirection = FlowDirection.RightToLeft, .Height = 36}
        pannelloBottoni.Controls.Add(Cancel_Button)
        pannelloBottoni.Controls.Add(OK_Button)
        Me.Controls.Add(TabZone)
        Me.Controls.Add(pannelloBottoni)
        Me.AcceptButton = OK_Button
        Me.CancelButton = Cancel_Button
    End Sub

    Private Sub frmSI_AttivaDisattivavb_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' gb_Zone is read from index 1 to gb_numZone, as everywhere else.
        For i As Integer = 1 To ClGlobal.prog.IstanzaProprieta.gb_numZone
            Dim z = ClGlobal.prog.IstanzaProprieta.gb_Zone(i)
            If z.GUIDUI_ZR <> GUIDUI Then Continue For
            Dim pagina As New TabPage(z.Nome)
            Dim elenco As New ctrSI_Elenco With {.Dock = DockStyle.Fill}
            elenco.Servizio = Servizio
            elenco.idzona = z.id
            elenco.guidzona = z.GUIDZona
            pagina.Controls.Add(elenco)
            TabZone.TabPages.Add(pagina)
            elenco.New_load()
            elenchi.Add(elenco)
        Next
    End Sub

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        For Each elenco As ctrSI_Elenco In elenchi
            elenco.Registra()
        Next
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub
End Class

Imports TERMOLOG.Archivi.ClGlobal

' Written from the report wizard's calls: the general data page (year of construction, cadastral
' data, survey date and number, cover image) kept in prog.Wizard like the wizard's other pages.
Public Class ctrRelazione_Wizard_Generali
    Inherits System.Windows.Forms.UserControl

    Public Property Modificato As Boolean
    Friend WithEvents txtAnnoCostruzione As New System.Windows.Forms.NumericUpDown With {.Minimum = 1000, .Maximum = 2100, .Value = Now.Year}
    Friend WithEvents CtrRelazione_Wizard_Immagine1 As New ctrRelazione_Wizard_Immagine
    Private ReadOnly txtFoglio As New System.Windows.Forms.TextBox
    Private ReadOnly txtParticella As New System.Windows.Forms.TextBox
    Private ReadOnly txtSubalterno As New System.Windows.Forms.TextBox
    Private ReadOnly txtSezione As New System.Windows.Forms.TextBox
    Private ReadOnly txtPiano As New System.Windows.Forms.TextBox
    Private ReadOnly txtNumCertificato As New System.Windows.Forms.TextBox
    Private ReadOnly dtSopralluogo As New System.Windows.Forms.DateTimePicker

    Public Sub New()
        Dim tabella As New System.Windows.Forms.TableLayoutPanel With {.Dock = System.Windows.Forms.DockStyle.Left, .ColumnCount = 2, .AutoSize = True}
        Dim righe As New List(Of KeyValuePair(Of String, System.Windows.Forms.Control)) From {
            New KeyValuePair(Of String, System.Windows.Forms.Control)("Anno di costruzione", txtAnnoCostruzione),
            New KeyValuePair(Of String, System.Windows.Forms.Control)("Foglio", txtFoglio),
            New KeyValuePair(Of String, System.Windows.Forms.Control)("Particella", txtParticella),
            New KeyValuePair(Of String, System.Windows.Forms.Control)("Subalterno", txtSubalterno),
            New KeyValuePair(Of String, System.Windows.Forms.Control)("Sezione", txtSezione),
            New KeyValuePair(Of String, System.Windows.Forms.Control)("Piano", txtPiano),
            New KeyValuePair(Of String, System.Windows.Forms.Control)("Numero", txtNumCertificato),
            New KeyValuePair(Of String, System.Windows.Forms.Control)("Data sopralluogo", dtSopralluogo)}
        For Each r In righe
            tabella.Controls.Add(New System.Windows.Forms.Label With {.Text = r.Key, .AutoSize = True})
            tabella.Controls.Add(r.Value)
            AddHandler r.Value.TextChanged, Sub() Modificato = True
        Next
        CtrRelazione_Wizard_Immagine1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Controls.Add(CtrRelazione_Wizard_Immagine1)
        Me.Controls.Add(tabella)
    End Sub

    Public Function Registra(skipTest As Boolean) As Boolean
        On Error Resume Next
        prog.AnnoCostruzione = CInt(txtAnnoCostruzione.Value)
        prog.Wizard.Foglio = txtFoglio.Text
        prog.Wizard.Particella = txtParticella.Text
        prog.Wizard.Subalterno = txtSubalterno.Text
        prog.Wizard.Sezione = txtSezione.Text
        prog.Wizard.Piano = txtPiano.Text
        prog.Wizard.NumCertificato = txtNumCertificato.Text
        prog.Wizard.DatASopralluogo = dtSopralluogo.Value
        Return True
    End Function

    Public Function Crea() As Boolean
        Return Registra(False)
    End Function

    Public Sub New_Load()
        On Error Resume Next
        If prog.AnnoCostruzione >= txtAnnoCostruzione.Minimum AndAlso prog.AnnoCostruzione <= txtAnnoCostruzione.Maximum Then txtAnnoCostruzione.Value = prog.AnnoCostruzione
        txtFoglio.Text = prog.Wizard.Foglio
        txtParticella.Text = prog.Wizard.Particella
        txtSubalterno.Text = prog.Wizard.Subalterno
        txtSezione.Text = prog.Wizard.Sezione
        txtPiano.Text = prog.Wizard.Piano
        txtNumCertificato.Text = prog.Wizard.NumCertificato
        dtSopralluogo.Value = prog.Wizard.DatASopralluogo
        CtrRelazione_Wizard_Immagine1.New_Load()
        Modificato = False
    End Sub
End Class

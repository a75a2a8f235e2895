' Edits a clWizardImpianti through an embedded wizard control, loading it from a state file in the
' temp folder's script directory when the form loads and saving it back to the same file when the
' form closes. When the wizard raises Finito, CreaImpianti runs and the form closes, so the
' closing save follows. The wizard's mostraSpot and nascondiSpot events show and hide a spotlight
' overlay that is created once at load.
Imports DevComponents.DotNetBar
Imports System.Xml.Serialization
Imports System.IO
Imports TXTextControl.Drawing
Imports TERMOLOG.Archivi
Imports LibraryEvidenzia
Imports Newtonsoft.Json
Partial Public Class frmWizardImpianti_WizardCircuiti
    Inherits RensaTra.LogicalForm


    Public Impianto As clWizardImpianti


    Public Property ZoneRiscaldate As TERMOLOG.Archivi.Edificio.clCollezione_ZoneRiscaldate

    Dim listaZoneACS As New List(Of Integer)
    Dim avvisaACS As Boolean

    Dim DizionarioGUIDRevIdro As Dictionary(Of String, String)

    Dim dizioTemp As New Dictionary(Of String, Single)

    Dim dizioAccumuli As New Dictionary(Of String, cl_Accumulo)

    Dim dizioXMLGen As New Dictionary(Of String, String)

    Dim WithEvents ctrSpot As ctrSpotLight
    Public Sub New()


        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().

        InnerBorderVisibility = False


    End Sub
    Private Sub CtrWizardImpianti_Wizard1_Finito(sender As Object, e As EventArgs) Handles CtrWizardImpianti_Wizard1.Finito
        ' CreaImpianti runs before Close, and Close raises FormClosing, so the state file is
        ' written after creation.
        CreaImpianti()
        Me.Close()
    End Sub

    Private Sub frmWizardImpianti_WizardCircuiti_Load(sender As Object, e As EventArgs) Handles Me.Load


        If Impianto Is Nothing Then Impianto = New clWizardImpianti
        ' Errors from here on are skipped, so a missing or unreadable state file still opens the
        ' wizard, with a new Impianto.
        On Error Resume Next

        Dim pathProgetto As String = IO.Path.Combine(ClGlobal.folderTemp, "script\wizardimpianto.txt")
        Impianto.carica(pathProgetto)
        If Err.Number <> 0 Then Impianto = New clWizardImpianti

        ' The wizard gets this instance before New_Load, so its edits land on the same object that
        ' FormClosing saves.
        CtrWizardImpianti_Wizard1.impianto = Impianto
        CtrWizardImpianti_Wizard1.New_Load()

        init_SpotLight()
    End Sub

    Private Sub frmWizardImpianti_WizardCircuiti_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        ' A failing save is skipped, so the form still closes.
        On Error Resume Next

        Dim pathProgetto As String = IO.Path.Combine(ClGlobal.folderTemp, "script\wizardimpianto.txt")

        Impianto.salva(pathProgetto)

    End Sub
    Private Sub mostraSpot() Handles CtrWizardImpianti_Wizard1.mostraSpot

        ' The rectangle starts at 300,300 and has zero width and height.
        MostraSpotlights(300, 300, 0, 0)
    End Sub

    Private Sub nascondiSpot() Handles CtrWizardImpianti_Wizard1.nascondiSpot
        NascondiSpotlight()
    End Sub
    Private Sub init_SpotLight()
        On Error Resume Next

        ' The overlay is built only once; later calls keep the existing instance.
        If (ctrSpot Is Nothing) Then
            ctrSpot = New ctrSpotLight(Me)
        End If

    End Sub

    Private Sub MostraSpotlights(x As Integer, y As Integer, w As Integer, h As Integer)
        On Error Resume Next


        Dim spot As New SpotLight
        spot.AreaSpot = New Rectangle(x, y, w, h)
        Dim spots As New SpotLights
        spots.Add(spot)


        ' Each call sets these properties again and passes a list holding a single spot to
        ' New_Load.
        ctrSpot.Opacity = 50
        ctrSpot.BorderWidth = 0F

        ctrSpot.CaptionHeight = 29

        ctrSpot.New_Load(spots)


    End Sub

    Private Sub NascondiSpotlight()

        ' This relies on ctrSpot having been created in init_SpotLight during Load.
        ctrSpot.Chiudi()
    End Sub

    Public Sub perAPESmart()
        Me.CtrWizardImpianti_Wizard1.perAPESmart = True
    End Sub

    Public Sub perPDC()
        Me.CtrWizardImpianti_Wizard1.SoloPDC()
    End Sub
End Class

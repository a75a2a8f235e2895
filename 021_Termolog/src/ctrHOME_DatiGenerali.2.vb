' Keeps the state of the general-data home control: location fields, flags that limit some
' calculations to the analytic method, and a modified flag that also reflects two child controls.
' Several read-only properties derive the current case from the decree and intervention combo
' texts, and Option Compare Text makes those comparisons ignore case. The map dialog is created
' once and reused. It either returns GIS coordinates to the latitude and longitude boxes or, in
' photo mode, raises its aggiorna event, which sets and refreshes the cover image.
Option Compare Text

Imports System.Runtime.InteropServices
Imports System.Web
Imports System.Net.Mail

Imports System.Xml.XPath

Imports Syncfusion.Tools.Windows
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.Windows.Forms.Tools
Imports Syncfusion.Windows.Forms

Imports Newtonsoft.Json
Imports RensaTra

Imports LOGICAL.WordProcessor

Imports TERMOLOG.Archivi.ClGlobal
Imports TERMOLOG.Archivi.clProgetto
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi.clDati
Imports TERMOLOG.Archivi.clUnitaImmobiliare
Imports RensaTra.Controlli.LogicalNumericBox


Partial Public Class ctrHOME_DatiGenerali
    Inherits System.Windows.Forms.UserControl

    Private WithEvents PanelGRANDE_SINISTRA As System.Windows.Forms.Panel
    Private WithEvents PanelPrincipale As System.Windows.Forms.Panel
    Private WithEvents cmbTrasmittanzaPiemonte As DevComponents.DotNetBar.Controls.ComboBoxEx
    Public WithEvents lblStruVersoTerreno As System.Windows.Forms.Label


    Public Event HoRegistrato As HoRegistratoEventHandler
    Public Event TrasformaInLegge10 As TrasformaInLegge10EventHandler

    Private Property pComuneCorrente As String
    Private Property pComuneIniziale As String

    Private Property pProvincia As String
    Private Property pCAP As String

    Private Property pPermettoSoloCalcoloAnalitico_StruVersoTer As Boolean

    Private Property pPermettoSoloCalcoloAnalitico_PT As Boolean

    Private Property pPermettoSoloCalcoloAnalitico_ZNR As Boolean
    Private Property pPermettoSoloCalcoloAnalitico_CM As Boolean

    ''' <summary>
    ''' Each read goes to the shared permission cache; the control keeps no copy.
    ''' </summary>
    Private ReadOnly Property SuperBonusAbilitato As Boolean
        Get
            Return Strumenti.AbilitazioneCache.Cache.AbilitatoSuperBonus(True)
        End Get
    End Property

    Private ReadOnly Property PossoCertificare As Boolean
        Get
            Return Strumenti.AbilitazioneCache.Cache.AbilitatoCertificatore(True)
        End Get
    End Property


    Public Property Sospeso() As Boolean
        Get
            Return False
        End Get
        Set(ByVal Value As Boolean)
            ' Setting True suspends layout on the cover picture and both panels, and setting False
            ' resumes the same three, so callers should set it in True/False pairs to avoid
            ' leaving layout suspended.
            If Value Then
                Me.pctCopertina.SuspendLayout()
                PanelGRANDE_SINISTRA.SuspendLayout()
                PanelCopertina.SuspendLayout()
            Else
                Me.pctCopertina.ResumeLayout()
                PanelGRANDE_SINISTRA.ResumeLayout()
                PanelCopertina.ResumeLayout()

            End If
        End Set
    End Property

    Public Property RegistrazioneForzata As Boolean

    Public Property StoCaricandoIDati As Boolean

    Public Property Modificato() As Boolean
        Get
            ' Returns True when either child control is present and has unsaved changes, otherwise
            ' the control's own flag. The setter changes only that flag, so assigning False does
            ' not clear the children.
            If ctrInterventiSuperbonus IsNot Nothing AndAlso ctrInterventiSuperbonus.Modificato Then
                Return True
            ElseIf ctrAnteOperam IsNot Nothing AndAlso ctrAnteOperam.Modificato Then
                Return True
            Else
                Return pModificato
            End If
        End Get
        Set(ByVal Value As Boolean)
            pModificato = Value
        End Set
    End Property

    Public Property ImmagineCopertinaCorrente() As String

    Default Public ReadOnly Property isDecretoLombardo(SoloCENED2 As Boolean) As Boolean
        Get
            ' Compares the decree combo text with the display string of the Lombardy decree.
            If SoloCENED2 Then
                Return cmbDecreto.Text = TERMOLOG.Archivi.clDati.DECRETO_Da_Enum_a_String(eDECRETO.Legge90_LOMBARDIA, True)
            Else
                Return cmbDecreto.Text = TERMOLOG.Archivi.clDati.DECRETO_Da_Enum_a_String(eDECRETO.Legge90_LOMBARDIA, True)
            End If
        End Get
    End Property

    Public ReadOnly Property isInterventoPermessoProgettistaSuperbonus() As Boolean
        Get
            ' Maps the intervention combo text to its enum. Solar and plant inspections,
            ' dynamic-time energy performance and UST return False, and every other value falls
            ' through to True.
            Select Case TERMOLOG.Archivi.clDati.INTERVENTI_LEGGE90_Da_String_a_Enum(cmbIntervento.Text)
                Case E_INTERVENTI_LEGGE90.ISPEZIONE_SOLARI, E_INTERVENTI_LEGGE90.PRESTAZIONI_ENERGETICHE_TEMPO_DINAMICO, E_INTERVENTI_LEGGE90.ISPEZIONE_IMPIANTO
                    Return False
                Case E_INTERVENTI_LEGGE90.UST
                    Return False
            End Select

            Return True
        End Get
    End Property

    Public ReadOnly Property isDiagnosiCONSIP() As Boolean
        Get
            ' True only for the two CONSIP diagnosis kinds and CONSIP energy certification.
            Select Case TERMOLOG.Archivi.clDati.INTERVENTI_LEGGE90_Da_String_a_Enum(cmbIntervento.Text)
                Case E_INTERVENTI_LEGGE90.DIAGNOSI_CONSIP_DOMESTICO, E_INTERVENTI_LEGGE90.DIAGNOSI_CONSIP_NONDOMESTICO, E_INTERVENTI_LEGGE90.CONSIP_CERTIFICAZIONE_ENERGETICA
                    Return True
            End Select
            Return False
        End Get
    End Property

    Public ReadOnly Property isMiTE() As Boolean
        Get
            ' Needs the superbonus box checked plus either the MiTE box or a DIA date on or after
            ' the global MiTE date. For example, superbonus checked, MiTE unchecked and a DIA date
            ' one day earlier gives False.
            Return chkSuperBonus.Checked AndAlso (ChkMite.Checked OrElse DTDataDIA.Value >= ClGlobal.prog.DataMiTE)
        End Get
    End Property


    Private Sub MostraMaps(usaCoordinate As Boolean, scattaFoto As Boolean)
        ' The form and its aggiorna handler are set up only on the first call, so later calls
        ' reuse the form without adding a second handler.
        If IsNothing(frmMaps1) Then
            frmMaps1 = New Strumenti.frmMaps("")
            frmMaps1.folder = ClGlobal.folderTemp
            AddHandler frmMaps1.aggiorna, AddressOf immaginePronta
        End If
        frmMaps1.CaptureMaps = scattaFoto
        frmMaps1.Comune = Me.txtComune.Text
        frmMaps1.Indirizzo = Me.txtIndirizzo.Text
        frmMaps1.Civico = Me.txtNCivico.Text
        frmMaps1.UtilizzaCoordinate = usaCoordinate

        If usaCoordinate Then
            Dim Lat As Double
            Dim Lon As Double
            If IsNumeric(txtCoordinateGISLat.Value) Then Lat = txtCoordinateGISLat.Value
            If IsNumeric(txtCoordinateGISLon.Value) Then Lon = txtCoordinateGISLon.Value
            ' A zero in either coordinate counts as missing. For example, Lat 45.4 with Lon 0
            ' clicks the archive coordinates button, and both values are read again before going
            ' to the map.
            If Lat = 0 OrElse Lon = 0 Then
                btnCoordinateArchivio.RaiseClick()
                If IsNumeric(txtCoordinateGISLat.Value) Then Lat = txtCoordinateGISLat.Value
                If IsNumeric(txtCoordinateGISLon.Value) Then Lon = txtCoordinateGISLon.Value
            End If
            frmMaps1.Latitudine = Lat
            frmMaps1.Longitudine = Lon
        End If

        frmMaps1.ShowDialog(Me)

        ' Outside photo mode, the coordinates left in the form when the modal dialog closes
        ' overwrite the values in the boxes.
        If Not scattaFoto Then

            txtCoordinateGISLat.Value = frmMaps1.Latitudine
            txtCoordinateGISLon.Value = frmMaps1.Longitudine

        End If
    End Sub

    ''' <summary>
    ''' Runs when the map form signals a captured image: it points the cover at the fixed file name
    ''' and refreshes it before the clipboard step.
    ''' </summary>
    Private Sub immaginePronta(ByVal nomeImmagine As String)
        Me.ImmagineCopertinaCorrente = "copertina_termolog.jpg"
        Immagine_Aggiorna()

        decodificaClipBoard(False)
    End Sub

End Class

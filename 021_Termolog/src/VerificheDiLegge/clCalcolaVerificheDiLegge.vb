Imports TERMOLOG.Archivi
Imports DevComponents.DotNetBar.Controls
Imports System.Windows.Forms

Namespace VerificheDiLegge

    ''' <summary>
    ''' The run of a set of law checks for one certification (the whole building or one unit) and an
    ''' optional scenario: it loads the calculation results (Carica_Certificazione), prepares the
    ''' structures to check (PreparaStrutturePerVerifica, 008's ElencoStrutturePerVerifica, which
    ''' holds each structure with its limit and verdict), then lets the set that inherits run its own
    ''' checks (CalcolaVerifiche), reporting the steps on a progress bar and a label when given.
    ''' The checks shared by the sets turn the prepared structures into clElementoVerificato items.
    ''' </summary>
    Partial Public MustInherit Class clCalcolaVerificheDiLegge

        Public Sub New(_progettoCorrente As clProgetto, folder_temp As String, _Edificio As Archivi.Edificio.Edificio)
            Me.ProgettoCorrente = _progettoCorrente
            Me.FolderTemp = folder_temp
            Me.Edificio = _Edificio
        End Sub

        Public ReadOnly Property ProgettoCorrente As clProgetto
        Public ReadOnly Property FolderTemp As String
        Public ReadOnly Property Edificio As Archivi.Edificio.Edificio

        Public Property GUID_Certificazione As String = String.Empty
        Public Property GUID_Scenario As String = String.Empty

        ''' <summary>
        ''' The certification is the whole building when its GUID is the building's (or there is no
        ''' building); otherwise it is the unit with that GUID.
        ''' </summary>
        Public ReadOnly Property InteroEdificio As Boolean
            Get
                If Edificio Is Nothing Then Return True
                Return String.IsNullOrEmpty(GUID_Certificazione) OrElse GUID_Certificazione = Edificio.GUID
            End Get
        End Property

        Protected Overridable ReadOnly Property Cosa_CERTIFICAZIONE As ElencoStrutturePerVerifica.E_CERTIFICAZIONE
            Get
                If InteroEdificio Then Return ElencoStrutturePerVerifica.E_CERTIFICAZIONE.INTERO_EDIFICIO
                Return ElencoStrutturePerVerifica.E_CERTIFICAZIONE.UI
            End Get
        End Property

        ''' <summary>
        ''' The intervention type of the project as it was when the run started: the sets that swap
        ''' it for a nearly-zero-energy building write this value back.
        ''' </summary>
        Protected Property TipoIntervento_Legge90_NORMATIVA_NAEVLARIX_EdificioEnergiaQuasiZero As clProgetto.E_INTERVENTI_LEGGE90

        ''' <summary>
        ''' When True, only the generators that are the object of the intervention are checked.
        ''' </summary>
        Public Property SoloGeneratoriOggettoIntervento As Boolean = False

        ''' <summary>
        ''' The GUIDs of the new plants of the scenario (Nothing without a scenario).
        ''' </summary>
        Public guidCentrale As List(Of String)

#Region " CARICA "

        Public Property RisultatiCertificazione As clCertificazione_OUTPUT
        ''' <summary>
        ''' The results of each unit, for a whole building whose units have their own heating;
        ''' Nothing otherwise.
        ''' </summary>
        Public Property RisultatiCertificazioneUI As List(Of clCertificazione_OUTPUT)

        Private Function CaricaRisultati(guid As String) As clCertificazione_OUTPUT
            Dim ris As New clCertificazione_OUTPUT("", FolderTemp, guid, False, False, Not String.IsNullOrEmpty(GUID_Scenario), False, GUID_Scenario, ClGlobal.E_COSA_CALCOLO.Legge90_STATO_DI_FATTO)
            If Not ris.CaricaDaXML() Then Return Nothing
            Return ris
        End Function

        Protected Overridable Sub Carica_Certificazione()
            On Error Resume Next

            RisultatiCertificazione = CaricaRisultati(GUID_Certificazione)

            RisultatiCertificazioneUI = Nothing
            If InteroEdificio AndAlso Edificio IsNot Nothing AndAlso Not Edificio.CENTRALIZZATO_Riscaldamento AndAlso Edificio.UnitàImmobiliari.Count > 1 Then
                RisultatiCertificazioneUI = New List(Of clCertificazione_OUTPUT)
                For Each ui As Archivi.Edificio.UnitàImmobiliare In Edificio.UnitàImmobiliari
                    Dim ris As clCertificazione_OUTPUT = CaricaRisultati(ui.GUID)
                    If ris IsNot Nothing Then RisultatiCertificazioneUI.Add(ris)
                Next
            End If
        End Sub

#End Region

#Region " STRUTTURE "

        Public Verifiche_STRUTTURE As ElencoStrutturePerVerifica
        Public Verifiche_MILANO As ElencoStrutturePerVerifica
        Public ZR As Archivi.Edificio.clCollezione_ZoneRiscaldate
        Public ZNR As Archivi.Edificio.clCollezione_ZoneConfinanti
        Public DizionarioBtrx As Dictionary(Of Integer, Double)
        Public DizionarioBtrxZNR As Dictionary(Of Integer, Double)
        Public CONFRONTA_PellicoleSolari As Dictionary(Of String, Certificazione.ApplicazionePellicola)
        Public CONFRONTA_Schermatura As Dictionary(Of String, Certificazione.SostituzioneSchermatura)
        Public CONFRONTA_Chiusura As Dictionary(Of String, Certificazione.SostituzioneChiusura)

        Private Function PreparaElenco(cosa As ElencoStrutturePerVerifica.E_COSA_VERIFICO) As ElencoStrutturePerVerifica
            Dim elenco As New ElencoStrutturePerVerifica(Cosa_CERTIFICAZIONE, GUID_Certificazione, cosa, Edificio, ProgettoCorrente, FolderTemp)
            elenco.CONFRONTA_PellicoleSolari = CONFRONTA_PellicoleSolari
            elenco.CONFRONTA_Schermatura = CONFRONTA_Schermatura
            elenco.CONFRONTA_Chiusura = CONFRONTA_Chiusura
            elenco.PreparaPerVerifica()
            Return elenco
        End Function

        Protected Overridable Sub PreparaStrutturePerVerifica()
            On Error Resume Next

            Verifiche_STRUTTURE = PreparaElenco(ElencoStrutturePerVerifica.E_COSA_VERIFICO.VerificheDiLegge)
            ZR = Verifiche_STRUTTURE.ZoneRiscaldate
            ZNR = Verifiche_STRUTTURE.ZNR
            DizionarioBtrx = Verifiche_STRUTTURE.DizionarioBtrx
            DizionarioBtrxZNR = Verifiche_STRUTTURE.DizionarioBtrxZNR

            Verifiche_MILANO = Nothing
            If md_VerificheDiLegge.RICHIEDE_VERIFICA_RegolamentoEdilizio_Milano Then
                Verifiche_MILANO = PreparaElenco(ElencoStrutturePerVerifica.E_COSA_VERIFICO.RegolamentoEdilizio_ComuneDiMilano)
            End If
        End Sub

#End Region

#Region " STATO "

        Private progressBar As ProgressBarX
        Private lblStato As Label
        Private mostraProgress As Boolean

        ''' <summary>
        ''' Starts the progress over for a run of nrPassi steps.
        ''' </summary>
        Protected Sub ResetStatus(nrPassi As Integer)
            On Error Resume Next
            If progressBar Is Nothing Then Exit Sub
            progressBar.Minimum = 0
            progressBar.Maximum = Math.Max(nrPassi, 1)
            progressBar.Value = 0
            progressBar.Visible = mostraProgress OrElse progressBar.Visible
        End Sub

        ''' <summary>
        ''' One step done: the bar moves on (never past its end) and the label names the check.
        ''' </summary>
        Protected Sub AvanzaStatus(Optional testo As String = "")
            On Error Resume Next
            If progressBar IsNot Nothing AndAlso progressBar.Value < progressBar.Maximum Then progressBar.Value += 1
            If lblStato IsNot Nothing AndAlso Not String.IsNullOrEmpty(testo) Then lblStato.Text = testo
            If mostraProgress Then Application.DoEvents()
        End Sub

#End Region

        Protected MustOverride Sub CalcolaVerifiche()

        ''' <summary>
        ''' Runs the checks of the set for the certification and scenario given.
        ''' </summary>
        Public Sub CalcolaVerificheDiLegge(ByVal _GUID_Certificazione As String, Optional ByVal _GUID_Scenario As String = "", Optional ByVal mostraProgress As Boolean = True, Optional ByVal progressBar As ProgressBarX = Nothing, Optional ByVal lblStato As Label = Nothing)
            Me.GUID_Certificazione = _GUID_Certificazione
            Me.GUID_Scenario = If(_GUID_Scenario, String.Empty)
            Me.mostraProgress = mostraProgress
            Me.progressBar = progressBar
            Me.lblStato = lblStato
            Me.TipoIntervento_Legge90_NORMATIVA_NAEVLARIX_EdificioEnergiaQuasiZero = ProgettoCorrente.TipoIntervento_Legge90

            Carica_Certificazione()
            PreparaStrutturePerVerifica()
            CalcolaVerifiche()
        End Sub

#Region " VERIFICHE DELLE STRUTTURE "

        Private Shared Function Esito(verifica As String) As Boolean
            Return verifica = clElementoVerifica_U.VERIFICA_OK
        End Function

        Private Shared Function Verificata(verifica As String) As Boolean
            Return verifica = clElementoVerifica_U.VERIFICA_OK OrElse verifica = clElementoVerifica_U.VERIFICA_NO
        End Function

        ''' <summary>
        ''' The mean transmittance per type of structure, in this order: vertical opaque, floors,
        ''' roofs, windows (then technical closures when there are any), each tagged with the
        ''' certification it belongs to.
        ''' </summary>
        Protected Function CalcolaVerifica_TrasmittanzaMedia() As List(Of clElementoVerificato)
            On Error Resume Next
            If Verifiche_STRUTTURE Is Nothing Then Return New List(Of clElementoVerificato)

            With Verifiche_STRUTTURE
                Dim medie As New List(Of clElementoVerifica_U) From {
                    .VerificaU_Media_Strutture_Verticali_Opache,
                    .VerificaU_Media_Strutture_Orizzontali_Opache_Pavimento,
                    .VerificaU_Media_Strutture_Orizzontali_Opache_Copertura,
                    .VerificaU_Media_Serramenti}
                If .VerificaU_Strutture_ChiusureTecniche IsNot Nothing AndAlso .VerificaU_Strutture_ChiusureTecniche.Count > 0 Then medie.Add(.VerificaU_Media_Chiusure)
                Return CalcolaVerifica_TrasmittanzaMedia(.GUID_Certificazione, medie)
            End With
        End Function

        ''' <summary>
        ''' The mean transmittances given, in their order, each tagged with the certification.
        ''' </summary>
        Protected Function CalcolaVerifica_TrasmittanzaMedia(guidCertificazione As String, medie As List(Of clElementoVerifica_U)) As List(Of clElementoVerificato)
            On Error Resume Next
            Dim toReturn As New List(Of clElementoVerificato)
            If medie Is Nothing Then Return toReturn

            For Each uMedia In medie
                Dim verifica As New clElementoVerificato
                verifica.Tag = guidCertificazione
                If uMedia IsNot Nothing Then
                    verifica.Nome = uMedia.Descrizione
                    verifica.Descrizione = uMedia.Descrizione
                    verifica.Valore = uMedia.Ucorretta_dbl
                    verifica.Limite = uMedia.Ulimite_dbl
                    verifica.Verificato = Esito(uMedia.Verifica)
                    verifica.VerificaOK = Verificata(uMedia.Verifica)
                End If
                verifica.Um = "W/m²K"
                toReturn.Add(verifica)
            Next

            Return toReturn
        End Function

        ''' <summary>
        ''' The transmittance of each internal partition, with its value before the intervention.
        ''' </summary>
        Protected Function CalcolaVerifica_TrasmittanzaPartizioni() As List(Of clElementoVerificatoValorePrima)
            On Error Resume Next
            Dim toReturn As New List(Of clElementoVerificatoValorePrima)
            If Verifiche_STRUTTURE Is Nothing OrElse Verifiche_STRUTTURE.VerificaU_Partizioni_Interne Is Nothing Then Return toReturn

            For Each s In Verifiche_STRUTTURE.VerificaU_Partizioni_Interne
                Dim verifica As New clElementoVerificatoValorePrima
                verifica.Tag = s.Tag
                verifica.Nome = s.Descrizione
                verifica.Descrizione = s.Descrizione
                verifica.ValorePrima = s.UAnteOperam
                verifica.Valore = s.U_dbl
                verifica.Limite = s.Ulimite_dbl
                verifica.Um = "W/m²K"
                verifica.Verificato = Esito(s.Verifica)
                verifica.VerificaOK = Verificata(s.Verifica)
                toReturn.Add(verifica)
            Next
            Return toReturn
        End Function

        Private Shared Function Numero(testo As String) As Double
            Dim valore As Double
            If Double.TryParse(testo, Globalization.NumberStyles.Float Or Globalization.NumberStyles.AllowThousands, Globalization.CultureInfo.CurrentCulture, valore) Then Return valore
            Return Double.NaN
        End Function

        ''' <summary>
        ''' The thermal inertia of each opaque structure: its surface mass against the minimum, or
        ''' (second condition) its periodic transmittance Yie against the maximum. Either one passing
        ''' is enough.
        ''' </summary>
        Protected Function CalcolaVerifica_InerziaTermica() As List(Of clElementoVerificatoDoppio)
            On Error Resume Next
            Dim toReturn As New List(Of clElementoVerificatoDoppio)
            If Verifiche_STRUTTURE Is Nothing OrElse Verifiche_STRUTTURE.VerificaInerziaTermica_Opache Is Nothing Then Return toReturn

            For Each s In Verifiche_STRUTTURE.VerificaInerziaTermica_Opache
                Dim verifica As New clElementoVerificatoDoppio
                verifica.Nome = s.Descrizione
                verifica.Descrizione = s.Descrizione
                verifica.Valore = Numero(s.Massa)
                verifica.Limite = Numero(s.MassaLimite)
                verifica.Um = "kg/m²"
                verifica.Verificato = Esito(s.VerificaMassa)
                verifica.VerificaOK = Verificata(s.VerificaMassa)
                verifica.Descrizione2 = "Yie"
                verifica.Valore2 = Numero(s.Y)
                verifica.Limite2 = Numero(s.Ylimite)
                verifica.Um2 = "W/m²K"
                verifica.Verificato2 = Esito(s.VerificaY)
                verifica.VerificaOK2 = Verificata(s.VerificaY)
                toReturn.Add(verifica)
            Next
            Return toReturn
        End Function

        ''' <summary>
        ''' The solar transmission (ggl+sh) of each window not facing north, against its limit.
        ''' </summary>
        Protected Function CalcolaVerifica_Finestre_ggl_sh() As List(Of clElementoVerificato)
            On Error Resume Next
            Dim toReturn As New List(Of clElementoVerificato)
            If Verifiche_STRUTTURE Is Nothing Then Return toReturn
            Dim finestre = Verifiche_STRUTTURE.VerificaFinestre_ggl_sh_nonNORD
            If finestre Is Nothing Then Return toReturn

            For Each f In finestre
                Dim verifica As New clElementoVerificato
                verifica.Tag = f.Tag
                verifica.Nome = f.Descrizione
                verifica.Descrizione = f.Descrizione & " (" & f.esposizione & ")"
                verifica.Valore = f.ggl_sh_dbl
                verifica.Limite = f.ggl_shLimite_dbl
                verifica.Um = "-"
                verifica.Verificato = Esito(f.Verifica)
                verifica.VerificaOK = Verificata(f.Verifica)
                toReturn.Add(verifica)
            Next
            Return toReturn
        End Function

        ''' <summary>
        ''' The internal periodic areal heat capacity of the opaque structures; the tag names the
        ''' group: 0 vertical, 3 floors, 2 roofs.
        ''' </summary>
        Protected Function CalcolaVerifica_Cip() As List(Of clElementoVerificato)
            On Error Resume Next
            Dim toReturn As New List(Of clElementoVerificato)
            If Verifiche_STRUTTURE Is Nothing Then Return toReturn

            Dim gruppi As New List(Of KeyValuePair(Of Integer, List(Of clElementoVerifica_Cip))) From {
                New KeyValuePair(Of Integer, List(Of clElementoVerifica_Cip))(0, Verifiche_STRUTTURE.VerificaCip_Strutture_Verticali_Opache),
                New KeyValuePair(Of Integer, List(Of clElementoVerifica_Cip))(3, Verifiche_STRUTTURE.VerificaCip_Strutture_Orizzontali_Opache_Pavimento),
                New KeyValuePair(Of Integer, List(Of clElementoVerifica_Cip))(2, Verifiche_STRUTTURE.VerificaCip_Strutture_Orizzontali_Opache_Copertura)}

            For Each gruppo In gruppi
                If gruppo.Value Is Nothing Then Continue For
                For Each s In gruppo.Value
                    Dim verifica As New clElementoVerificato
                    verifica.Tag = CStr(gruppo.Key)
                    verifica.Nome = s.Descrizione
                    verifica.Descrizione = s.Descrizione
                    verifica.Valore = s.Cip
                    verifica.Limite = s.Ciplimite
                    verifica.Um = "kJ/m²K"
                    verifica.Verificato = Esito(s.Verifica)
                    verifica.VerificaOK = Verificata(s.Verifica)
                    toReturn.Add(verifica)
                Next
            Next
            Return toReturn
        End Function

#End Region

    End Class

End Namespace

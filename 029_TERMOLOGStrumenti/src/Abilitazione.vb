' Decides which calculation modules, bundles and subscription features the program may use, and
' reads the licence holder's data, cloud credentials and proxy settings. Each Abilitato* wrapper
' calls AbilitatoModulo, which answers Academy and demo mode directly. Otherwise it sends values
' below 100 to the registry licence held in p32, sends the rest to the lazily built p32SCH, and
' can fall back to the try-and-buy object. Bundles are expanded into module lists by
' E_MODULI_BUNDLE and checked module by module, and GetLicenza turns cached bundle results into
' the text of the licence dialog. Subscription data comes from encrypted '|'-separated files under
' the documents folder, which Abbonamento_RefreshFiles downloads and the Abbonamento_* readers
' decrypt. The shared p32 is built at type initialisation and replaced only by rigenera, so a
' registry licence change is seen only after rigenera runs.
Imports System.IO
Imports System.Text
Imports System.Net
Imports System.Management
Imports System.Security.Cryptography
Imports System.Threading
Imports System.Security.Principal
Imports System.Runtime.InteropServices
Imports Syncfusion.XlsIO
Imports WW.Win32
Imports TXTextControl
Imports Obrerel.Abilitazione32
Imports WebServiceRalvaLin
Imports TERMOLOG.Strumenti.it.logical.www
Imports TERMOLOG.Strumenti.it.logical.www2

Public Class Abilitazione

#Region "MODULI DALNOTIX"

    ''' <summary>
    ''' Routing rests on the numeric value alone: AbilitatoModulo sends anything below 100 through
    ''' ModuloToModuloTRM and everything else through ModuloToModuloSCH. The four aliases share
    ''' value 8 with Impianti, so they get the same display string, the same library module and the
    ''' same licence answer. Of the values from 100 up, only Compensi has its own case in
    ''' ModuloToModuloSCH; 101 to 110 fall into its Case Else and are checked as AbilitazioneZero.
    ''' </summary>
    Public Enum E_MODULI_DALNOTIX
        'devono essere uguali a Logical.Abilitazione32.ClGestioneAbi32.e_Moduli
        'quindi va aggiunto anche lì
        'i valori <100 sono relativi alla trm, i moduli sch partono da 100
        Academy = 0
        Certificatore = 1
        Progettista = 2
        Ponti = 3
        Solare = 4
        Diagnosi = 5
        Contabilizzazione = 6
        Estivo = 7
        Impianti = 8
        ComunitaEnergetiche = 9
        Lombardia = 10
        Inail = 11
        RetiGas = 12
        Camini = 13
        Cam = 14
        MotoreDinamico = 15
        PontiFEM = 16
        BonusFiscali = 17
        Green = 18
        PDC = 19
        PDCSmart = 20
        Antincendio = 21
        Acustica = 22
        Compensi = 100
        ' the plant program's checks of its own module
        MODULO_IMPIANTI = Impianti
        CALCOLO = Impianti
        CalcolaLog = Impianti
        Impianti_IlluminaCalcolo = Impianti
        ' the INAIL program's generic document print
        stampa_generica_documento = 101
        ' the thermal-bridge window's abaco methods (GOLD module)
        TERMOLOG_GOLD = 102
        ' used by 006 ctrDomandeMain.vb
        Varypiuimposta_e_Cedicredito = 103
        ' used by 006 ctrDomandeMain.vb
        FD_Tribrid = 104
        ' used by 006 ctrDomandeMain.vb
        Resolare = 105
        ' used by 006 ctrDomandeMain.vb
        Termometria_VMC = 106
        ' used by 006 ctrDomandeMain.vb
        RiuSkylight = 107
        ' used by 006 ctrDomandeMain.vb
        TERMOSCAN_GAS_Verifica_sicurezza = 108
        ' used by 006 ctrDomandeMain.vb
        Docsicurezza = 109
        ' used by 006 ctrDomandeMain.vb
        Collaudo_VMC = 110
    End Enum

    ''' <summary>
    ''' Returns the display name used in the licence text. Academy, Lombardia, Compensi and the
    ''' values 101 to 110 have no case and come back as String.Empty. The Impianti aliases return
    ''' "Impianti" because an enum alias is the same value.
    ''' </summary>
    Public Shared Function E_MODULO_ToString(ByVal modulo As Abilitazione.E_MODULI_DALNOTIX) As String
        Dim ris As String = String.Empty
        Select Case modulo
            Case E_MODULI_DALNOTIX.Certificatore
                ris = "Certificatore"
            Case E_MODULI_DALNOTIX.Progettista
                ris = "Progettista"
            Case E_MODULI_DALNOTIX.Ponti
                ris = "Ponti termici"
            Case E_MODULI_DALNOTIX.Solare
                ris = "Solare"
            Case E_MODULI_DALNOTIX.Diagnosi
                ris = "Diagnosi"
            Case E_MODULI_DALNOTIX.Contabilizzazione
                ris = "Contabilizzazione"
            Case E_MODULI_DALNOTIX.Estivo
                ris = "Carichi estivi"
            Case E_MODULI_DALNOTIX.Impianti
                ris = "Impianti"
            Case E_MODULI_DALNOTIX.ComunitaEnergetiche
                ris = "Comunità energetiche"
            Case E_MODULI_DALNOTIX.Inail
                ris = "Inail"
            Case E_MODULI_DALNOTIX.RetiGas
                ris = "Reti Gas"
            Case E_MODULI_DALNOTIX.Camini
                ris = "Camini"
            Case E_MODULI_DALNOTIX.Cam
                ris = "CAM"
            Case E_MODULI_DALNOTIX.MotoreDinamico
                ris = "Dinamico orario"
            Case E_MODULI_DALNOTIX.PontiFEM
                ris = "Ponti termici FEM"
            Case E_MODULI_DALNOTIX.BonusFiscali
                ris = "Incentivi e pratiche ENEA"
            Case E_MODULI_DALNOTIX.Green
                ris = "GREEN"
            Case E_MODULI_DALNOTIX.PDC
                ris = "PDC"
            Case E_MODULI_DALNOTIX.PDCSmart
                ris = "PDC SMART"
            Case E_MODULI_DALNOTIX.Antincendio
                ris = "Antincendio"
            Case E_MODULI_DALNOTIX.Acustica
                ris = "Acustica"

        End Select
        Return ris
    End Function
    ''' <summary>
    ''' Translates a module below 100 into the licence library's own enum. A few names differ on the
    ''' library side (MotoreDinamico becomes DinamoOrario, BonusFiscali becomes
    ''' PraticheEBonusFiscali, Inail becomes INAIL). Academy and any value without a case map to
    ''' AbilitazioneZero, although AbilitatoModulo answers Academy before it ever reaches this
    ''' mapping.
    ''' </summary>
    Private Shared Function ModuloToModuloTRM(ByVal modulo As Abilitazione.E_MODULI_DALNOTIX) As Obrerel.Abilitazione32.ClGestioneAbi32.e_Moduli
        On Error Resume Next
        Select Case modulo
            Case E_MODULI_DALNOTIX.Certificatore
                Return Obrerel.Abilitazione32.ClGestioneAbi32.e_Moduli.Certificatore
            Case E_MODULI_DALNOTIX.Progettista
                Return Obrerel.Abilitazione32.ClGestioneAbi32.e_Moduli.Progettista
            Case E_MODULI_DALNOTIX.Ponti
                Return Obrerel.Abilitazione32.ClGestioneAbi32.e_Moduli.Ponti
            Case E_MODULI_DALNOTIX.Solare
                Return Obrerel.Abilitazione32.ClGestioneAbi32.e_Moduli.Solare
            Case E_MODULI_DALNOTIX.Diagnosi
                Return Obrerel.Abilitazione32.ClGestioneAbi32.e_Moduli.Diagnosi
            Case E_MODULI_DALNOTIX.Contabilizzazione
                Return Obrerel.Abilitazione32.ClGestioneAbi32.e_Moduli.Contabilizzazione
            Case E_MODULI_DALNOTIX.Estivo
                Return Obrerel.Abilitazione32.ClGestioneAbi32.e_Moduli.Estivo
            Case E_MODULI_DALNOTIX.Impianti
                Return Obrerel.Abilitazione32.ClGestioneAbi32.e_Moduli.Impianti
            Case E_MODULI_DALNOTIX.ComunitaEnergetiche
                Return Obrerel.Abilitazione32.ClGestioneAbi32.e_Moduli.ComunitaEnergetiche
            Case E_MODULI_DALNOTIX.Lombardia
                Return Obrerel.Abilitazione32.ClGestioneAbi32.e_Moduli.Lombardia
            Case E_MODULI_DALNOTIX.Inail
                Return Obrerel.Abilitazione32.ClGestioneAbi32.e_Moduli.INAIL
            Case E_MODULI_DALNOTIX.RetiGas
                Return Obrerel.Abilitazione32.ClGestioneAbi32.e_Moduli.RetiGas
            Case E_MODULI_DALNOTIX.Camini
                Return Obrerel.Abilitazione32.ClGestioneAbi32.e_Moduli.Camini
            Case E_MODULI_DALNOTIX.Cam
                Return Obrerel.Abilitazione32.ClGestioneAbi32.e_Moduli.CAM
            Case E_MODULI_DALNOTIX.MotoreDinamico
                Return Obrerel.Abilitazione32.ClGestioneAbi32.e_Moduli.DinamoOrario
            Case E_MODULI_DALNOTIX.PontiFEM
                Return Obrerel.Abilitazione32.ClGestioneAbi32.e_Moduli.PontiFEM
            Case E_MODULI_DALNOTIX.BonusFiscali
                Return Obrerel.Abilitazione32.ClGestioneAbi32.e_Moduli.PraticheEBonusFiscali
            Case E_MODULI_DALNOTIX.Green
                Return Obrerel.Abilitazione32.ClGestioneAbi32.e_Moduli.Green
            Case E_MODULI_DALNOTIX.PDCSmart
                Return Obrerel.Abilitazione32.ClGestioneAbi32.e_Moduli.PDCSmart
            Case E_MODULI_DALNOTIX.PDC
                Return Obrerel.Abilitazione32.ClGestioneAbi32.e_Moduli.PDC
            Case E_MODULI_DALNOTIX.Antincendio
                Return Obrerel.Abilitazione32.ClGestioneAbi32.e_Moduli.Antincendio
            Case E_MODULI_DALNOTIX.Acustica
                Return Obrerel.Abilitazione32.ClGestioneAbi32.e_Moduli.Acustica
            Case Else
                Return Obrerel.Abilitazione32.ClGestioneAbi32.e_Moduli.AbilitazioneZero
        End Select
    End Function
    ''' <summary>
    ''' The SCH licence knows one module here: Compensi maps to Full, and every other value,
    ''' including 101 to 110, maps to AbilitazioneZero.
    ''' </summary>
    Private Shared Function ModuloToModuloSCH(ByVal modulo As Abilitazione.E_MODULI_DALNOTIX) As Obrerel.Abilitazione32.ClGestioneAbi32SCH.e_Moduli
        On Error Resume Next
        Select Case modulo
            Case E_MODULI_DALNOTIX.Compensi
                Return Obrerel.Abilitazione32.ClGestioneAbi32SCH.e_Moduli.Full
            Case Else
                Return Obrerel.Abilitazione32.ClGestioneAbi32SCH.e_Moduli.AbilitazioneZero
        End Select
    End Function
    ''' <summary>
    ''' Returns False when no licence is stored in the registry. Otherwise the package version
    ''' number is read first and must reach VerTermDaTestare before the library is asked about the
    ''' module at that version. Example: a normal licence reporting version 13 fails the 13 &lt; 14
    ''' test and is refused without asking the library; an Academy licence reporting 7 passes,
    ''' because VerTermDaTestare then returns 7.
    ''' </summary>
    Private Shared Function ModuloAbilitatoRegistry(ByVal modulo As Obrerel.Abilitazione32.ClGestioneAbi32.e_Moduli) As Boolean
        On Error Resume Next
        'se non è configurata la chiave USB e OK
        'se è configurata la chiave USB e il secondo numero di serie è pari al 4° dei dati memorizzati
        If p32.istanzaAbi.EsisteAbilitazioneNelRegistry Then
            Dim verNum As Long
            Dim oSuite As Long
            Dim Funz As Long
            Dim Man As Long
            Dim Mod1 As Long
            Dim Mod2 As Long
            ' VersionePacchetto fills its arguments ByRef; on this licence the version number
            ' arrives in the third argument.
            p32.istanzaAbi.VersionePacchetto(oSuite, Funz, verNum, Man, Mod1, Mod2)
            If verNum < VerTermDaTestare() Then Return False
            ' Only the exact T_Abilitato.Abilitato state counts as enabled; any other state the
            ' library returns yields False.
            Return (p32.istanzaAbi.Abilitato(modulo, VerTermDaTestare) = Obrerel.Abilitazione32.ClGestioneAbi32.T_Abilitato.Abilitato)
        End If
        Return False
    End Function
    ''' <summary>
    ''' Same flow as ModuloAbilitatoRegistry but on the SCH licence, with a fixed minimum version of
    ''' 3 instead of VerTermDaTestare, so the Academy threshold does not apply here.
    ''' </summary>
    Private Shared Function ModuloAbilitatoRegistrySCH(ByVal modulo As Obrerel.Abilitazione32.ClGestioneAbi32SCH.e_Moduli) As Boolean
        On Error Resume Next
        'se non è configurata la chiave USB e OK
        'se è configurata la chiave USB e il secondo numero di serie è pari al 4° dei dati memorizzati
        If p32SCH.istanzaAbi.EsisteAbilitazioneNelRegistry Then
            Dim verNum As Long
            Dim oSuite As Long
            Dim Funz As Long
            Dim Man As Long
            Dim Mod1 As Long
            Dim Mod2 As Long
            ' On the SCH licence the version number is read from the fifth ByRef argument of
            ' VersionePacchetto, not the third as in the TRM call above.
            p32SCH.istanzaAbi.VersionePacchetto(oSuite, Funz, Man, Mod1, verNum, Mod2)
            If verNum < 3 Then Return False
            Return p32SCH.istanzaAbi.Abilitato(modulo, 3) = Obrerel.Abilitazione32.ClGestioneAbi32SCH.T_Abilitato.Abilitato
        End If
        Return False
    End Function

    ''' <summary>
    ''' Try-and-buy state consulted only as a last resort by AbilitatoModulo when the caller asks
    ''' for it; rigenera rebuilds it together with p32.
    ''' </summary>
    Public Shared pTryAndBuy As New AbilitazioneTryAndBuy

    ''' <summary>
    ''' Central gate behind every Abilitato* wrapper and BundleAbilitatoRegistry. Under On Error
    ''' Resume Next, an error inside a registry check skips the assignment, so ris stays False and
    ''' the method goes on to the try-and-buy fallback or returns False.
    ''' </summary>
    Friend Shared Function AbilitatoModulo(ByVal modulo As Abilitazione.E_MODULI_DALNOTIX, ByVal checkTryAndBuy As Boolean) As Boolean
        On Error Resume Next
        ' Academy is tested before demo mode, so even in a demo run the Academy module is answered
        ' by Academy(), which returns False while Programma.IsProva is True.
        If modulo = E_MODULI_DALNOTIX.Academy Then Return Academy()
        ' In demo mode every other module is reported enabled without touching the registry or the
        ' try-and-buy state.
        If Programma.IsProva() Then Return True

        Dim ris As Boolean = False
        Select Case modulo
            ' Example: Diagnosi (5) goes to the TRM registry licence; Compensi (100) and Resolare
            ' (105) go to the SCH licence.
            Case Is < 100
                Dim modulotrm As Obrerel.Abilitazione32.ClGestioneAbi32.e_Moduli = ModuloToModuloTRM(modulo)
                ris = ModuloAbilitatoRegistry(modulotrm)
            Case Else
                Dim modulosch As Obrerel.Abilitazione32.ClGestioneAbi32SCH.e_Moduli = ModuloToModuloSCH(modulo)
                ris = ModuloAbilitatoRegistrySCH(modulosch)
        End Select
        ' Try-and-buy can only add permissions: it is consulted only after a negative registry
        ' answer, and only when checkTryAndBuy is True, which BundleAbilitatoRegistry and
        ' AbilitatoLombardia never pass.
        If Not ris AndAlso checkTryAndBuy Then ris = pTryAndBuy.ModuloAbilitato(modulo)
        Return ris
    End Function
#End Region

#Region "BUNDLE"
    ''' <summary>
    ''' The implicit members take 0 to 26 in declaration order, so CICLOTERMICO is 26 and the
    ''' explicit 27 continues the sequence without a gap. [Enum].GetValues in E_BUNDLE_MODULI
    ''' returns them in ascending value order.
    ''' </summary>
    Public Enum E_BUNDLE
        APE = 0
        APE_L10
        APE_L10_PRATICHE_PDC
        DIAGNOSI
        DIAGNOSI_DINAMICA
        DIAGNOSI_GREEN
        IMPIANTI
        IMPIANTI_PRATICHE
        IMPIANTI_PRATICHE_PDC
        PROGETTISTA_GREEN
        PDC_SMART
        PDC
        PONTI_FEM
        COMUNITA_ENERGETICHE
        DINAMICO_ORARIO
        GREEN
        PRATICHE_ENEA
        ESTIVO
        CONTABILIZZAZIONE
        CAM
        PASSAGGIO_APE_L10
        PASSAGGIO_PDC
        PASSAGGIO_IMPIANTI_PRATICHE
        PASSAGGIO_FEM_ENEA
        PASSAGGIO_APE_FEM_ENEA
        COMPENSI

        CICLOTERMICO
        ' named by part 007 (Antincendio)
        ANTINCENDIO = 27
        ' named by part 028 (solar)
        SOLAREPRO = 28
        ' used by 006 ctrDomandeMain.vb
        ProduzioneEfficiente = 29
        ' used by 006 ctrMain.vb
        GP_PROFESSIONISTA = 30
    End Enum
    ''' <summary>
    ''' Bundles without their own case (CICLOTERMICO and the explicitly numbered 27 to 30) are shown
    ''' under the program name from Programma.NomeProgramma instead of an empty string.
    ''' </summary>
    Public Shared Function E_BUNDLE_ToString(ByVal cosa As Abilitazione.E_BUNDLE) As String
        Dim ris As String = String.Empty
        Select Case cosa
            Case E_BUNDLE.APE
                ris = "APE"
            Case E_BUNDLE.APE_L10
                ris = "APE E LEGGE 10"
            Case E_BUNDLE.APE_L10_PRATICHE_PDC
                ris = "APE, L10, PDC, PRATICHE ENEA"
            Case E_BUNDLE.DIAGNOSI
                ris = "DIAGNOSI"
            Case E_BUNDLE.DIAGNOSI_DINAMICA
                ris = "DIAGNOSI DINAMICA"
            Case E_BUNDLE.DIAGNOSI_GREEN
                ris = "DIAGNOSI GREEN"
            Case E_BUNDLE.IMPIANTI
                ris = "IMPIANTI"
            Case E_BUNDLE.IMPIANTI_PRATICHE
                ris = "IMPIANTI E PRATICHE"
            Case E_BUNDLE.IMPIANTI_PRATICHE_PDC
                ris = "IMPIANTI, PRATICHE E PDC"
            Case E_BUNDLE.PROGETTISTA_GREEN
                ris = "PROGETTISTA GREEN"
            Case E_BUNDLE.PDC_SMART
                ris = "POMPE DI CALORE SMART"
            Case E_BUNDLE.PDC
                ris = "POMPE DI CALORE"
            Case E_BUNDLE.PONTI_FEM
                ris = "PONTI TERMICI FEM"
            Case E_BUNDLE.COMUNITA_ENERGETICHE
                ris = "COMUNITÀ ENERGETICHE"
            Case E_BUNDLE.DINAMICO_ORARIO
                ris = "DINAMICO ORARIO"
            Case E_BUNDLE.GREEN
                ris = "TERMOLOG GREEN"
            Case E_BUNDLE.PRATICHE_ENEA
                ris = "INCENTIVI E PRATICHE ENEA"
            Case E_BUNDLE.ESTIVO
                ris = "ESTIVO"
            Case E_BUNDLE.CONTABILIZZAZIONE
                ris = "CONTABILIZZAZIONE"
            Case E_BUNDLE.CAM
                ris = "CAM"
            Case E_BUNDLE.PASSAGGIO_APE_L10
                ris = "Passaggio a APE LEGGE 10"
            Case E_BUNDLE.PASSAGGIO_PDC
                ris = "Passaggio a PDC"
            Case E_BUNDLE.PASSAGGIO_IMPIANTI_PRATICHE
                ris = "Passaggio a IMPIANTI E PRATICHE"
            Case E_BUNDLE.PASSAGGIO_FEM_ENEA
                ris = "FEM + Pratiche ENEA"
            Case E_BUNDLE.PASSAGGIO_APE_FEM_ENEA
                ris = "APE + FEM + Pratiche ENEA"
            Case E_BUNDLE.COMPENSI
                ris = "COMPENSI"
            Case Else
                ris = TERMOLOG.Strumenti.Programma.NomeProgramma()
        End Select
        Return ris
    End Function
    ''' <summary>
    ''' Builds the list of modules a bundle grants, reusing smaller bundles by recursion. Example:
    ''' PROGETTISTA_GREEN expands APE_L10_PRATICHE_PDC, which expands APE_L10, which expands APE
    ''' (Certificatore, Solare, Ponti). APE_L10 adds Progettista and Estivo, the next level adds
    ''' Cam, PontiFEM, BonusFiscali, PDC and PDCSmart, and the outer level adds five more, giving 15
    ''' modules. A fresh list is built on every call.
    ''' </summary>
    Public Shared Function E_MODULI_BUNDLE(ByVal cosa As Abilitazione.E_BUNDLE) As List(Of E_MODULI_DALNOTIX)
        Dim res As New List(Of E_MODULI_DALNOTIX)
        Select Case cosa
            Case E_BUNDLE.APE
                res.AddRange({Abilitazione.E_MODULI_DALNOTIX.Certificatore, Abilitazione.E_MODULI_DALNOTIX.Solare, Abilitazione.E_MODULI_DALNOTIX.Ponti})
            Case E_BUNDLE.APE_L10
                res.AddRange(E_MODULI_BUNDLE(E_BUNDLE.APE))
                res.AddRange({E_MODULI_DALNOTIX.Progettista, E_MODULI_DALNOTIX.Estivo})
            Case E_BUNDLE.APE_L10_PRATICHE_PDC
                res.AddRange(E_MODULI_BUNDLE(E_BUNDLE.APE_L10))
                res.AddRange({E_MODULI_DALNOTIX.Cam, E_MODULI_DALNOTIX.PontiFEM, E_MODULI_DALNOTIX.BonusFiscali, E_MODULI_DALNOTIX.PDC, E_MODULI_DALNOTIX.PDCSmart})
            Case E_BUNDLE.DIAGNOSI
                res.AddRange({Abilitazione.E_MODULI_DALNOTIX.Diagnosi, Abilitazione.E_MODULI_DALNOTIX.Solare, Abilitazione.E_MODULI_DALNOTIX.Ponti})
            Case E_BUNDLE.DIAGNOSI_DINAMICA
                res.AddRange(E_MODULI_BUNDLE(E_BUNDLE.DIAGNOSI))
                res.Add(E_MODULI_DALNOTIX.MotoreDinamico)
            Case E_BUNDLE.DIAGNOSI_GREEN
                res.AddRange(E_MODULI_BUNDLE(E_BUNDLE.DIAGNOSI_DINAMICA))
                res.AddRange({E_MODULI_DALNOTIX.ComunitaEnergetiche, E_MODULI_DALNOTIX.Green, E_MODULI_DALNOTIX.Cam})
            Case E_BUNDLE.IMPIANTI
                res.Add(Abilitazione.E_MODULI_DALNOTIX.Impianti)
            Case E_BUNDLE.IMPIANTI_PRATICHE
                res.AddRange(E_MODULI_BUNDLE(E_BUNDLE.IMPIANTI))
                res.AddRange({E_MODULI_DALNOTIX.RetiGas, E_MODULI_DALNOTIX.Camini, E_MODULI_DALNOTIX.Inail, E_MODULI_DALNOTIX.Antincendio})
            Case E_BUNDLE.IMPIANTI_PRATICHE_PDC
                res.AddRange(E_MODULI_BUNDLE(E_BUNDLE.IMPIANTI_PRATICHE))
                res.AddRange({E_MODULI_DALNOTIX.PDC, E_MODULI_DALNOTIX.PDCSmart})
            Case E_BUNDLE.PROGETTISTA_GREEN
                res.AddRange(E_MODULI_BUNDLE(E_BUNDLE.APE_L10_PRATICHE_PDC))
                res.AddRange({E_MODULI_DALNOTIX.Diagnosi, E_MODULI_DALNOTIX.MotoreDinamico, E_MODULI_DALNOTIX.ComunitaEnergetiche, E_MODULI_DALNOTIX.Green, E_MODULI_DALNOTIX.Acustica})
            Case E_BUNDLE.PDC_SMART
                res.Add(E_MODULI_DALNOTIX.PDCSmart)
            Case E_BUNDLE.PDC
                res.AddRange({Abilitazione.E_MODULI_DALNOTIX.PDC, Abilitazione.E_MODULI_DALNOTIX.PDCSmart})
            Case E_BUNDLE.PONTI_FEM
                res.Add(Abilitazione.E_MODULI_DALNOTIX.PontiFEM)
            Case E_BUNDLE.COMUNITA_ENERGETICHE
                res.AddRange({Abilitazione.E_MODULI_DALNOTIX.Solare, Abilitazione.E_MODULI_DALNOTIX.ComunitaEnergetiche})
            Case E_BUNDLE.DINAMICO_ORARIO
                res.AddRange({E_MODULI_DALNOTIX.MotoreDinamico})
            Case E_BUNDLE.GREEN
                res.AddRange({Abilitazione.E_MODULI_DALNOTIX.Green})
            Case E_BUNDLE.PRATICHE_ENEA
                res.AddRange({Abilitazione.E_MODULI_DALNOTIX.BonusFiscali})
            Case E_BUNDLE.ESTIVO
                res.AddRange({Abilitazione.E_MODULI_DALNOTIX.Estivo})
            Case E_BUNDLE.CONTABILIZZAZIONE
                res.AddRange({Abilitazione.E_MODULI_DALNOTIX.Contabilizzazione})
            Case E_BUNDLE.CAM
                res.AddRange({Abilitazione.E_MODULI_DALNOTIX.Cam})

            ' The PASSAGGIO_* bundles list only the modules added on top of a lower bundle, not
            ' the whole target bundle; for example, PASSAGGIO_APE_L10 is just Progettista and
            ' Estivo, which is the difference between APE and APE_L10.
            Case E_BUNDLE.PASSAGGIO_APE_L10
                res.AddRange({E_MODULI_DALNOTIX.Progettista, E_MODULI_DALNOTIX.Estivo})
            Case E_BUNDLE.PASSAGGIO_PDC
                res.AddRange({Abilitazione.E_MODULI_DALNOTIX.PDC})
            Case E_BUNDLE.PASSAGGIO_IMPIANTI_PRATICHE
                res.AddRange({E_MODULI_DALNOTIX.RetiGas, E_MODULI_DALNOTIX.Camini, E_MODULI_DALNOTIX.Inail, E_MODULI_DALNOTIX.Antincendio})
            Case E_BUNDLE.PASSAGGIO_FEM_ENEA
                res.AddRange({E_MODULI_DALNOTIX.PontiFEM, Abilitazione.E_MODULI_DALNOTIX.BonusFiscali})
            Case E_BUNDLE.PASSAGGIO_APE_FEM_ENEA
                res.AddRange({E_MODULI_DALNOTIX.Certificatore, Abilitazione.E_MODULI_DALNOTIX.Solare, Abilitazione.E_MODULI_DALNOTIX.Ponti, E_MODULI_DALNOTIX.PontiFEM, Abilitazione.E_MODULI_DALNOTIX.BonusFiscali})
        End Select
        ' COMPENSI, CICLOTERMICO and the bundles numbered 27 to 30 have no case and return an
        ' empty list. In particular the Compensi module belongs to no bundle returned here.
        Return res
    End Function
    ''' <summary>
    ''' Reverse lookup: expands every bundle and keeps those whose list contains the module.
    ''' Example: Progettista is found in APE_L10, APE_L10_PRATICHE_PDC, PROGETTISTA_GREEN and
    ''' PASSAGGIO_APE_L10. Each call rebuilds all bundle lists, so the cost grows with the number of
    ''' bundles times their expansion depth.
    ''' </summary>
    Public Shared Function E_BUNDLE_MODULI(ByVal modulo As Abilitazione.E_MODULI_DALNOTIX) As List(Of E_BUNDLE)
        On Error Resume Next
        Dim res As New List(Of E_BUNDLE)
        For Each bundle As Abilitazione.E_BUNDLE In [Enum].GetValues(GetType(E_BUNDLE))
            If E_MODULI_BUNDLE(bundle).Contains(modulo) Then res.Add(bundle)
        Next
        Return res
    End Function

    ''' <summary>
    ''' A bundle counts as enabled only if every one of its modules passes AbilitatoModulo without
    ''' try-and-buy; the first refused module ends the loop. A bundle with an empty module list has
    ''' nothing to fail and returns True. In demo mode every bundle returns True.
    ''' </summary>
    Public Shared Function BundleAbilitatoRegistry(bundle As Abilitazione.E_BUNDLE) As Boolean
        On Error Resume Next
        Dim moduli As List(Of E_MODULI_DALNOTIX) = E_MODULI_BUNDLE(bundle)
        For Each modulo As E_MODULI_DALNOTIX In moduli
            If Not Abilitazione.AbilitatoModulo(modulo, False) Then Return False
        Next
        Return True
    End Function
#End Region
    ''' <summary>
    ''' Minimum package version a normal licence must report before any TRM module is granted;
    ''' Academy licences are checked against 7 instead by VerTermDaTestare.
    ''' </summary>
    Public Const VerTermDaTestare2 As Integer = 14
    ''' <summary>
    ''' Calls Academy(), which reads the registry each time, so every module check on the TRM
    ''' licence triggers extra registry reads through this method.
    ''' </summary>
    Public Shared Function VerTermDaTestare() As Integer
        If Abilitazione.Academy Then Return 7
        Return VerTermDaTestare2
    End Function
    ''' <summary>
    ''' Built once when the class is first used. The second constructor argument is False in demo
    ''' mode. rigenera is the only code here that replaces this instance; methods that need a
    ''' throwaway reader build their own local one with (False, False).
    ''' </summary>
    Public Shared p32 As New Obrerel.Abilitazione32.ClAbilitazione32(True, Not Programma.IsProva)
    Private Shared _p32SCH As Obrerel.Abilitazione32.ClAbilitazione32SCH
    ''' <summary>
    ''' Builds the SCH licence object on first access and keeps it; rigenera does not reset it, so
    ''' it keeps the state read at that first access.
    ''' </summary>
    Public Shared ReadOnly Property p32SCH() As Obrerel.Abilitazione32.ClAbilitazione32SCH
        Get
            If IsNothing(_p32SCH) Then _p32SCH = New Obrerel.Abilitazione32.ClAbilitazione32SCH(True, Not Programma.IsProva)
            Return _p32SCH
        End Get
    End Property
    ''' <summary>
    ''' Rebuilds the shared TRM licence object and the try-and-buy state so later checks see
    ''' registry changes; AbilitazioneCache results, if any, are not refreshed from here.
    ''' </summary>
    Public Shared Sub rigenera()
        On Error Resume Next
        p32 = New Obrerel.Abilitazione32.ClAbilitazione32(True, Not Programma.IsProva)
        pTryAndBuy.Rigenera()
    End Sub

    'ATTENZIONE ALLA CHIAMATA DI FUNZIONI IN AUTOMATICO: IL CODICE CLIENTE DOVREBBE ESSERE MENO DI 3 SECONDI

    Public Shared Function CodiceCliente() As Integer
        ' Returns 0 in demo mode even when a licence exists, and also returns 0 when no licence is
        ' stored in the registry. CodiceClienteStrong below skips the demo test.
        On Error Resume Next
        If Programma.IsProva Then Return 0
        If p32.istanzaAbi.EsisteAbilitazioneNelRegistry Then Return p32.istanzaAbi.CodiceCliente
        Return 0
    End Function
    ''' <summary>
    ''' Same lookup as CodiceCliente but ignores demo mode, so a demo run on a machine with a
    ''' registry licence still gets the real client code. The subscription readers compare against
    ''' this value.
    ''' </summary>
    Public Shared Function CodiceClienteStrong() As Integer
        On Error Resume Next
        If p32.istanzaAbi.EsisteAbilitazioneNelRegistry Then Return p32.istanzaAbi.CodiceCliente
        Return 0
    End Function
    ''' <summary>
    ''' When no registry licence yields a code, asks the ServiceAU web service for one. The lookup
    ''' key is the client e-mail encrypted with Cloud_Crittografa, and in demo mode that e-mail is
    ''' Programma.Prova_Email(). A failed call leaves ris at 0 under On Error Resume Next.
    ''' </summary>
    Public Shared Function CodiceClienteStrongAncheInTrial() As Integer
        On Error Resume Next
        Dim ris As Integer = CodiceClienteStrong()
        If ris = 0 Then
            Dim srv2 As New TERMOLOG.Strumenti.it.logical.www.ServiceAU
            ris = srv2.GetCodCliFromAnagrafica(Cloud_Crittografa(EmailCliente))
        End If
        Return ris
    End Function
    ''' <summary>
    ''' Sends the client code as text, encrypted with Cloud_Crittografa, to the getETS service, and
    ''' decrypts the reply only when it is non-empty. Without a licence the code sent is "0".
    ''' </summary>
    Public Shared Function emailClienteDaWeb() As String
        On Error Resume Next
        Dim srv As New TERMOLOG.Strumenti.it.logical.www4.Service1
        Dim ris As String = ""
        ris = srv.getETS(Cloud_Crittografa(CodiceClienteStrong.ToString))
        If ris <> "" Then ris = Cloud_Decritta(ris)
        Return ris
    End Function
    ''' <summary>
    ''' True when the stored licence uses software activation rather than a hardware key; Licenza,
    ''' CodiceAbilitazione and NUmeroSerieChiave branch on it.
    ''' </summary>
    Public Shared Function ProtezioneSoft() As Boolean
        On Error Resume Next
        Return p32.istanzaAbi.SoftActivate
    End Function
    ''' <summary>
    ''' Fills the resource pattern with the client code and a suffix. The suffix is "- Academy" for
    ''' Academy licences, and " in sottoscrizione" replaces it when the subscription file marks an
    ''' active subscription. The code comes from CodiceCliente, so a demo run shows 0.
    ''' </summary>
    Public Shared Function StatoAbbonamento() As String
        Dim abbonato As Boolean = Abilitazione.Abbonamento_UtenteAbbonato(ABBONAMENTO_PACCHETTI.TERMOLOG)
        Dim scad As DateTime = Abilitazione.Abbonamento_GetDataExp(ABBONAMENTO_PACCHETTI.TERMOLOG)
        Dim Txt As String = ""
        If scad < Now Then
            abbonato = False
        End If
        If abbonato Then
            Txt = ""
        End If
        If AbilitazioneCache.Cache.Academy() Then Txt = "- Academy"
        If Abbonamento_Sottoscrizione(ABBONAMENTO_PACCHETTI.TERMOLOG) Then Txt = " in sottoscrizione"
        Return String.Format(My.Resources._Codice_cliente_0_1, CodiceCliente.ToString, Txt)
    End Function
    ''' <summary>
    ''' Returns the trimmed phone number from the registry user data, or an empty string when no
    ''' licence is stored.
    ''' </summary>
    Public Shared Function NumeroTelefono() As String
        On Error Resume Next
        Dim ris As String = ""
        ' This local p32 hides the shared field, so the reading is done by a separate (False,
        ' False) instance and does not depend on rigenera.
        Dim p32 As New Obrerel.Abilitazione32.ClAbilitazione32(False, False)
        If p32.istanzaAbi.EsisteAbilitazioneNelRegistry Then
            Dim RagSoc As String = ""
            Dim Rappr As String = ""
            Dim Indirizzo As String = ""
            Dim CAP_Citta As String = ""
            Dim Provincia As String = ""
            Dim email As String = ""
            ' LeggiDatiUtente fills its arguments ByRef in the order company, representative,
            ' address, postcode and city, province, e-mail, phone; ris receives the phone value.
            p32.istanzaAbi.LeggiDatiUtente(RagSoc, Rappr, Indirizzo, CAP_Citta, Provincia, email, ris)
            ris = ris.Trim
        End If
        Return ris
    End Function
    ''' <summary>
    ''' Demo mode always returns the demo e-mail. A licensed run reads the registry e-mail and trims
    ''' it.
    ''' </summary>
    Public Shared Function EmailCliente() As String
        On Error Resume Next
        If Programma.IsProva() Then Return Programma.Prova_Email()
        Dim p32 As New Obrerel.Abilitazione32.ClAbilitazione32(False, False)
        Dim RagSoc As String = ""
        Dim Rappr As String = ""
        Dim Indirizzo As String = ""
        Dim CAP_Citta As String = ""
        Dim Provincia As String = ""
        Dim Telefono As String = ""
        Dim Mail As String = ""
        If p32.istanzaAbi.EsisteAbilitazioneNelRegistry Then
            p32.istanzaAbi.LeggiDatiUtente(RagSoc, Rappr, Indirizzo, CAP_Citta, Provincia, Mail, Telefono)
            Mail = Mail.Trim
        End If
        ' Any value without "@", including an empty one when no licence is stored, is replaced by
        ' the demo e-mail, so callers always get an address-like string.
        If Mail = "" OrElse Not Mail.Contains("@") Then
            Mail = Programma.Prova_Email()
        End If
        Return Mail
    End Function
    ''' <summary>
    ''' Builds the licence-holder line for the splash screen. Demo mode uses the demo resource text.
    ''' A licensed run gives "company - representative - CITY - (PROVINCE)", with the last two
    ''' upper-cased, and only when the library's Abilitato(0, 0) result converts to True. Academy
    ''' licences get an extra line.
    ''' </summary>
    Public Shared Function IntestatarioSplash() As String
        On Error Resume Next
        Dim Ris As String = ""
        If Programma.IsProva Then
            Ris = My.Resources.Versione_in_prova
        Else
            Dim p32 As New Obrerel.Abilitazione32.ClAbilitazione32(False, False)
            Dim RagSoc As String = ""
            Dim Rappr As String = ""
            Dim Indirizzo As String = ""
            Dim CAP_Citta As String = ""
            Dim Provincia As String = ""
            If p32.istanzaAbi.EsisteAbilitazioneNelRegistry Then
                p32.istanzaAbi.LeggiDatiUtente(RagSoc, Rappr, "", CAP_Citta, Provincia, "", "")
                ' Abilitato returns the library's T_Abilitato value; here it is used directly as a
                ' Boolean condition instead of being compared with T_Abilitato.Abilitato as in
                ' ModuloAbilitatoRegistry.
                If p32.istanzaAbi.Abilitato(0, 0) Then
                    Ris &= RagSoc.Trim
                    Ris &= " - " & Rappr.Trim & " - " & CAP_Citta.Trim.ToUpper & " - (" & Provincia.Trim.ToUpper & ")"
                End If
            End If
        End If
        If Abilitazione.Academy Then
            ' Only the language is chosen from the UI culture: any culture name starting with "it"
            ' gets the Italian text, every other culture the English one.
            If Threading.Thread.CurrentThread.CurrentUICulture.Name.ToLower.StartsWith("it") Then
                Ris &= vbCrLf & "Versione ACADEMY"
            Else
                Ris &= vbCrLf & "ACADEMY version"
            End If
        End If
        Return Ris
    End Function
    ''' <summary>
    ''' Returns only the trimmed company name, under the same registry and Abilitato(0, 0) condition
    ''' as IntestatarioSplash, or an empty string otherwise.
    ''' </summary>
    Public Shared Function IntestatarioNomeCliente() As String
        On Error Resume Next
        Dim p32 As New Obrerel.Abilitazione32.ClAbilitazione32(False, False)
        Dim RagSoc As String = ""
        Dim Rappr As String = ""
        Dim Indirizzo As String = ""
        Dim CAP_Citta As String = ""
        Dim Provincia As String = ""
        Dim Telefono As String = ""
        Dim Mail As String = ""
        Dim Ris As String = ""
        If p32.istanzaAbi.EsisteAbilitazioneNelRegistry Then
            p32.istanzaAbi.LeggiDatiUtente(RagSoc, Rappr, Indirizzo, CAP_Citta, Provincia, Telefono, Mail)
            If p32.istanzaAbi.Abilitato(0, 0) Then
                Ris &= RagSoc.Trim
            End If
        End If
        Return Ris
    End Function
    ''' <summary>
    ''' Licence dialog entry point. Demo mode only shows the demo message. A software-activated
    ''' licence opens the licence form. A hardware-key licence opens frmChiaveUtente, and a machine
    ''' without a licence gets an error message. Returns True only when a deactivation succeeds. Any
    ''' error jumps to Errore, shows the description and returns the current res.
    ''' </summary>
    Public Shared Function Licenza() As Boolean
        On Error GoTo Errore
        Dim res As Boolean = False
        If Programma.IsProva Then
            Programma.MessaggioDEMO(Programma.StringaProva)
            Return res
        End If
        If p32.istanzaAbi.EsisteAbilitazioneNelRegistry Then
            If ProtezioneSoft() Then
                Dim form As New Obrerel.Abilitazione32.frmLicenza
                form.prodottoSoft = "Termolog"
                ' The subscription field shows the Yes/No resource followed, in parentheses, by
                ' the validity or expiry text from Abbonamento_Scadenza.
                form.abbonato = String.Format("{0} ({1})", IIf(Abbonamento_UtenteAbbonato(ABBONAMENTO_PACCHETTI.TERMOLOG), My.Resources.Si, My.Resources.No), Abbonamento_Scadenza(ABBONAMENTO_PACCHETTI.TERMOLOG))
                form.ModuliLicenza = Abilitazione.GetLicenza()
                form.TryAndBuy = pTryAndBuy.GetLicenza
                ' Ignore on the form means "deactivate this licence"; Retry means "manual
                ' activation"; any other result just returns False.
                Select Case form.ShowDialog
                    Case DialogResult.Ignore
                        Dim res1 = New StringBuilder
                        res1.AppendLine("Vuoi disattivare la licenza su questo computer?")
                        res1.AppendLine("Ricorda che per riattivarla è necessario che il computer sia collegato ad internet.")
                        If MsgBox(res1.ToString, MsgBoxStyle.Question + MsgBoxStyle.YesNo, My.Resources.Attenzione) = MsgBoxResult.No Then Return res
                        Dim RisLic As String

                        ' The transfer runs on a fresh (False, False) instance at the current
                        ' VerTermDaTestare version. An empty reply string means the licence was
                        ' released from this computer.
                        Dim p32nuova As New Obrerel.Abilitazione32.ClAbilitazione32(False, False)
                        RisLic = p32nuova.istanzaAbi.TrasferisciLicenza("Termolog", VerTermDaTestare)

                        If RisLic = "" Then
                            res = True
                            MsgBox(My.Resources.La_licenza_è_stata_disattivata & vbCrLf & My.Resources.Ora_è_possibile_riattivarla_su, MsgBoxStyle.Information, My.Resources.Attenzione)
                        Else
                            MsgBox(My.Resources.Non_è_stato_possibile_collegar & vbCrLf & My.Resources.La_licenza_è_ancora_attiva_su_, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
                        End If
                    ' The GoTo is the only way to reach TestoRi: the Return just before the label
                    ' ends the Ignore and default paths.
                    Case DialogResult.Retry
                        GoTo TestoRi
                End Select
                Return res
' Manual activation opens only after the user confirms the resource question with Yes; afterwards
' the method falls through to Return res, which is still False.
TestoRi:
                If MsgBox(My.Resources.Questa_comando_è_da_utilizzars, MsgBoxStyle.Information + MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                    Dim formManuale As New Obrerel.Abilitazione32.frmAbilitazioneManuale
                    formManuale.prodottoSoft = "Termolog"
                    formManuale.ShowDialog()
                End If
            Else
                Dim f As New frmChiaveUtente
                f.ShowDialog()
                f = Nothing
            End If
        Else
            MsgBox(My.Resources.Programma_non_installato_corre, MsgBoxStyle.Exclamation, My.Resources.Attenzione)
        End If
        Return res
Errore:
        MsgBox(Err.Description)
        Return res
    End Function
    ''' <summary>
    ''' Builds the bullet text for the licence form, one " - name" line per entry, naming the
    ''' largest enabled bundle in each family and suppressing smaller bundles it already contains.
    ''' The Boolean flags record which families the chosen bundle covers. Example: with APE_L10 and
    ''' PONTI_FEM enabled the result is " - APE E LEGGE 10" and " - PONTI TERMICI FEM", each
    ''' followed by a line break. All answers come from AbilitazioneCache.Cache, not from the
    ''' registry methods of this class.
    ''' </summary>
    Private Shared Function GetLicenza() As String
        On Error Resume Next
        Dim riga As String = " - {0}" & vbCrLf
        Dim testo As String = String.Empty
        Dim progettoGreen As Boolean = False
        Dim impiantiEPratiche As Boolean = False
        Dim pontiFEM As Boolean = False
        Dim diagnosiGreen As Boolean = False
        Dim diagnosiDinamica As Boolean = False
        Dim green As Boolean = False
        Dim pratcheEnea As Boolean = False
        Dim estivo As Boolean = False
        Dim cam As Boolean = False
        ' PROGETTISTA_GREEN covers every design and diagnosis family, so the whole Else branch,
        ' including the separate Progettista, Acustica and diagnosis lines, is skipped.
        If AbilitazioneCache.Cache.BundleAbilitato(E_BUNDLE.PROGETTISTA_GREEN) Then
            testo &= String.Format(riga, Abilitazione.E_BUNDLE_ToString(Abilitazione.E_BUNDLE.PROGETTISTA_GREEN))
            progettoGreen = True
            impiantiEPratiche = True
            pontiFEM = True
            diagnosiGreen = True
            diagnosiDinamica = True
            green = True
            pratcheEnea = True
            estivo = True
            cam = True
        Else
            ' The flag named progettoGreen actually marks that Progettista is already included; it
            ' is set by both APE_L10_PRATICHE_PDC and APE_L10, but not by plain APE.
            If AbilitazioneCache.Cache.BundleAbilitato(E_BUNDLE.APE_L10_PRATICHE_PDC) Then
                testo &= String.Format(riga, Abilitazione.E_BUNDLE_ToString(Abilitazione.E_BUNDLE.APE_L10_PRATICHE_PDC))
                progettoGreen = True
                impiantiEPratiche = True
                pontiFEM = True
                pratcheEnea = True
                estivo = True
                cam = True
            Else
                If AbilitazioneCache.Cache.BundleAbilitato(E_BUNDLE.APE_L10) Then
                    testo &= String.Format(riga, Abilitazione.E_BUNDLE_ToString(Abilitazione.E_BUNDLE.APE_L10))
                    progettoGreen = True
                    estivo = True
                Else
                    If AbilitazioneCache.Cache.BundleAbilitato(E_BUNDLE.APE) Then
                        testo &= String.Format(riga, Abilitazione.E_BUNDLE_ToString(Abilitazione.E_BUNDLE.APE))
                    End If
                End If
            End If
            ' Progettista gets its own line only when no listed APE-family bundle already covers
            ' it, for example with plain APE plus a separately licensed Progettista.
            If Not progettoGreen Then
                If AbilitazioneCache.Cache.AbilitatoProgettista(False) Then
                    testo &= String.Format(riga, Abilitazione.E_MODULO_ToString(Abilitazione.E_MODULI_DALNOTIX.Progettista))
                End If
            End If
            ' Acustica belongs only to PROGETTISTA_GREEN among the bundles, so outside that bundle
            ' it is always checked on its own.
            If AbilitazioneCache.Cache.AbilitatoAcustica(False) Then
                testo &= String.Format(riga, Abilitazione.E_MODULO_ToString(Abilitazione.E_MODULI_DALNOTIX.Acustica))
            End If

            ' Diagnosis bundles are tried from largest to smallest; DIAGNOSI_GREEN also covers the
            ' dynamic engine, GREEN and CAM, so their later lines are suppressed through the
            ' flags.
            If AbilitazioneCache.Cache.BundleAbilitato(E_BUNDLE.DIAGNOSI_GREEN) Then
                testo &= String.Format(riga, Abilitazione.E_BUNDLE_ToString(Abilitazione.E_BUNDLE.DIAGNOSI_GREEN))
                diagnosiGreen = True
                diagnosiDinamica = True
                green = True
                cam = True
            Else
                If AbilitazioneCache.Cache.BundleAbilitato(E_BUNDLE.DIAGNOSI_DINAMICA) Then
                    testo &= String.Format(riga, Abilitazione.E_BUNDLE_ToString(Abilitazione.E_BUNDLE.DIAGNOSI_DINAMICA))
                    diagnosiDinamica = True
                Else
                    If AbilitazioneCache.Cache.BundleAbilitato(E_BUNDLE.DIAGNOSI) Then
                        testo &= String.Format(riga, Abilitazione.E_BUNDLE_ToString(Abilitazione.E_BUNDLE.DIAGNOSI))
                    End If
                End If
            End If
        End If

        ' The plant family is checked for every licence, since no design bundle contains Impianti.
        ' impiantiEPratiche set here only serves to suppress the PDC lines below.
        If AbilitazioneCache.Cache.BundleAbilitato(E_BUNDLE.IMPIANTI_PRATICHE_PDC) Then
            testo &= String.Format(riga, Abilitazione.E_BUNDLE_ToString(Abilitazione.E_BUNDLE.IMPIANTI_PRATICHE_PDC))
            impiantiEPratiche = True
        Else
            If AbilitazioneCache.Cache.BundleAbilitato(E_BUNDLE.IMPIANTI_PRATICHE) Then
                testo &= String.Format(riga, Abilitazione.E_BUNDLE_ToString(Abilitazione.E_BUNDLE.IMPIANTI_PRATICHE))
            Else
                If AbilitazioneCache.Cache.BundleAbilitato(E_BUNDLE.IMPIANTI) Then
                    testo &= String.Format(riga, Abilitazione.E_BUNDLE_ToString(Abilitazione.E_BUNDLE.IMPIANTI))
                End If
                ' Without the IMPIANTI_PRATICHE bundle, each of its extra modules is listed
                ' individually when enabled, even if the IMPIANTI bundle line was already added.
                If AbilitazioneCache.Cache.AbilitatoRetiGas(False) Then
                    testo &= String.Format(riga, Abilitazione.E_MODULO_ToString(Abilitazione.E_MODULI_DALNOTIX.RetiGas))
                End If
                If AbilitazioneCache.Cache.AbilitatoCamini(False) Then
                    testo &= String.Format(riga, Abilitazione.E_MODULO_ToString(Abilitazione.E_MODULI_DALNOTIX.Camini))
                End If
                If AbilitazioneCache.Cache.AbilitatoINAIL(False) Then
                    testo &= String.Format(riga, Abilitazione.E_MODULO_ToString(Abilitazione.E_MODULI_DALNOTIX.Inail))
                End If
                If AbilitazioneCache.Cache.AbilitatoAntincendio(False) Then
                    testo &= String.Format(riga, Abilitazione.E_MODULO_ToString(Abilitazione.E_MODULI_DALNOTIX.Antincendio))
                End If
            End If
        End If
        ' PDC lines are skipped when a bundle already including PDC and PDCSmart was listed; PDC
        ' is tried before PDC_SMART because it contains it.
        If Not impiantiEPratiche Then
            If AbilitazioneCache.Cache.BundleAbilitato(E_BUNDLE.PDC) Then
                testo &= String.Format(riga, Abilitazione.E_BUNDLE_ToString(Abilitazione.E_BUNDLE.PDC))
            Else
                If AbilitazioneCache.Cache.BundleAbilitato(E_BUNDLE.PDC_SMART) Then
                    testo &= String.Format(riga, Abilitazione.E_BUNDLE_ToString(Abilitazione.E_BUNDLE.PDC_SMART))
                End If
            End If
        End If
        If Not pontiFEM Then
            If AbilitazioneCache.Cache.BundleAbilitato(E_BUNDLE.PONTI_FEM) Then
                testo &= String.Format(riga, Abilitazione.E_BUNDLE_ToString(Abilitazione.E_BUNDLE.PONTI_FEM))
            End If
        End If
        If Not diagnosiGreen Then
            If AbilitazioneCache.Cache.BundleAbilitato(E_BUNDLE.COMUNITA_ENERGETICHE) Then
                testo &= String.Format(riga, Abilitazione.E_BUNDLE_ToString(Abilitazione.E_BUNDLE.COMUNITA_ENERGETICHE))
            End If
        End If
        If Not diagnosiDinamica Then
            If AbilitazioneCache.Cache.BundleAbilitato(E_BUNDLE.DINAMICO_ORARIO) Then
                testo &= String.Format(riga, Abilitazione.E_BUNDLE_ToString(Abilitazione.E_BUNDLE.DINAMICO_ORARIO))
            End If
        End If
        If Not green Then
            If AbilitazioneCache.Cache.BundleAbilitato(E_BUNDLE.GREEN) Then
                testo &= String.Format(riga, Abilitazione.E_BUNDLE_ToString(Abilitazione.E_BUNDLE.GREEN))
            End If
        End If
        If Not pratcheEnea Then
            If AbilitazioneCache.Cache.BundleAbilitato(E_BUNDLE.PRATICHE_ENEA) Then
                testo &= String.Format(riga, Abilitazione.E_BUNDLE_ToString(Abilitazione.E_BUNDLE.PRATICHE_ENEA))
            End If
        End If
        If Not estivo Then
            If AbilitazioneCache.Cache.BundleAbilitato(E_BUNDLE.ESTIVO) Then
                testo &= String.Format(riga, Abilitazione.E_BUNDLE_ToString(Abilitazione.E_BUNDLE.ESTIVO))
            End If
        End If
        ' No bundle here includes Contabilizzazione, so its line depends only on its own bundle
        ' and has no suppression flag.
        If AbilitazioneCache.Cache.BundleAbilitato(E_BUNDLE.CONTABILIZZAZIONE) Then
            testo &= String.Format(riga, Abilitazione.E_BUNDLE_ToString(Abilitazione.E_BUNDLE.CONTABILIZZAZIONE))
        End If
        If Not cam Then
            If AbilitazioneCache.Cache.BundleAbilitato(E_BUNDLE.CAM) Then
                testo &= String.Format(riga, Abilitazione.E_BUNDLE_ToString(Abilitazione.E_BUNDLE.CAM))
            End If
        End If
        Return testo
    End Function
    ''' <summary>
    ''' True in demo mode or when the licence needs no hardware key; otherwise the answer is whether
    ''' a licence is stored in the registry.
    ''' </summary>
    Public Shared Function Generale_controllaChiaveNelProgramma() As Boolean
        On Error Resume Next
        If Programma.IsProva Then Return True
        If Not p32.istanzaAbi.NecessitaChiaveHW Then Return True
        Return p32.istanzaAbi.EsisteAbilitazioneNelRegistry
    End Function
    ''' <summary>
    ''' Returns False for every call; the On Error line has nothing that could fail.
    ''' </summary>
    Public Shared Function controllaPresenzaChiaveAllAvvio() As Boolean
        On Error Resume Next
        Return False
    End Function
    ''' <summary>
    ''' A licence counts as Academy when the package version number read from the registry is
    ''' exactly 7. Demo mode and missing licences return False, which also means VerTermDaTestare
    ''' uses 14 for them.
    ''' </summary>
    Public Shared Function Academy() As Boolean
        On Error Resume Next
        If Programma.IsProva Then Return False
        If p32.istanzaAbi.EsisteAbilitazioneNelRegistry Then
            Dim verNum As Long
            Dim oSuite As Long
            Dim Funz As Long, Man As Long, Mod1 As Long, Mod2 As Long
            p32.istanzaAbi.VersionePacchetto(oSuite, Funz, verNum, Man, Mod1, Mod2)
            Return verNum = 7
        End If
        Return False
    End Function


    ''' <summary>
    ''' Lombardia is accepted as a substitute for Certificatore, but always without try-and-buy,
    ''' whatever the caller passes.
    ''' </summary>
    Public Shared Function AbilitatoCertificatore(Optional ByVal checkTryAndBuy As Boolean = False) As Boolean
        On Error Resume Next
        Dim modulo As Abilitazione.E_MODULI_DALNOTIX = Abilitazione.E_MODULI_DALNOTIX.Certificatore
        Dim risultato As Boolean = AbilitatoModulo(modulo, checkTryAndBuy)
        If Not risultato Then risultato = AbilitatoLombardia()
        Return risultato
    End Function
    Public Shared Function AbilitatoProgettista(Optional ByVal checkTryAndBuy As Boolean = False) As Boolean
        On Error Resume Next
        Dim modulo As Abilitazione.E_MODULI_DALNOTIX = Abilitazione.E_MODULI_DALNOTIX.Progettista
        Dim risultato As Boolean = AbilitatoModulo(modulo, checkTryAndBuy)
        Return risultato
    End Function
    Public Shared Function AbilitatoCerOPro(Optional ByVal checkTryAndBuy As Boolean = False) As Boolean
        Return AbilitatoCertificatore(checkTryAndBuy) OrElse AbilitatoProgettista(checkTryAndBuy)
    End Function
    ''' <summary>
    ''' Thermal bridges are also granted by FEM, Certificatore, Lombardia, Progettista or Diagnosi.
    ''' The alternatives are tried left to right with short-circuiting, so each extra check runs
    ''' only while the previous ones failed.
    ''' </summary>
    Public Shared Function AbilitatoPontiTermici(Optional ByVal checkTryAndBuy As Boolean = False) As Boolean
        On Error Resume Next
        Dim modulo As Abilitazione.E_MODULI_DALNOTIX = Abilitazione.E_MODULI_DALNOTIX.Ponti
        Dim risultato As Boolean = AbilitatoModulo(modulo, checkTryAndBuy)
        If Not risultato Then
            risultato = AbilitatoPontiTermiciFEM(checkTryAndBuy) OrElse AbilitatoCerOPro(checkTryAndBuy) OrElse AbilitatoDiagnosi(checkTryAndBuy)
        End If
        Return risultato
    End Function
    ''' <summary>
    ''' Solar is also granted by energy communities, Certificatore, Lombardia, Progettista or
    ''' Diagnosi, evaluated left to right and stopping at the first success.
    ''' </summary>
    Public Shared Function AbilitatoSolare(Optional ByVal checkTryAndBuy As Boolean = False) As Boolean
        On Error Resume Next
        Dim modulo As Abilitazione.E_MODULI_DALNOTIX = Abilitazione.E_MODULI_DALNOTIX.Solare
        Dim risultato As Boolean = AbilitatoModulo(modulo, checkTryAndBuy)
        If Not risultato Then
            risultato = AbilitatoComunitaEnergetiche(checkTryAndBuy) OrElse AbilitatoCerOPro(checkTryAndBuy) OrElse AbilitatoDiagnosi(checkTryAndBuy)
        End If
        Return risultato
    End Function
    Public Shared Function AbilitatoDiagnosi(Optional ByVal checkTryAndBuy As Boolean = False) As Boolean
        On Error Resume Next
        Dim modulo As Abilitazione.E_MODULI_DALNOTIX = Abilitazione.E_MODULI_DALNOTIX.Diagnosi
        Dim risultato As Boolean = AbilitatoModulo(modulo, checkTryAndBuy)
        Return risultato
    End Function
    Public Shared Function AbilitatoContabilizzazione(Optional ByVal checkTryAndBuy As Boolean = False) As Boolean
        On Error Resume Next
        Dim modulo As Abilitazione.E_MODULI_DALNOTIX = Abilitazione.E_MODULI_DALNOTIX.Contabilizzazione
        Dim risultato As Boolean = AbilitatoModulo(modulo, checkTryAndBuy)
        Return risultato
    End Function
    Public Shared Function AbilitatoEstivo(Optional ByVal checkTryAndBuy As Boolean = False) As Boolean
        On Error Resume Next
        Dim modulo As Abilitazione.E_MODULI_DALNOTIX = Abilitazione.E_MODULI_DALNOTIX.Estivo
        Dim risultato As Boolean = AbilitatoModulo(modulo, checkTryAndBuy)
        Return risultato
    End Function

    Public Shared Function AbilitatoImpianti(Optional ByVal checkTryAndBuy As Boolean = False) As Boolean
        On Error Resume Next
        Dim modulo As Abilitazione.E_MODULI_DALNOTIX = Abilitazione.E_MODULI_DALNOTIX.Impianti
        Dim risultato As Boolean = AbilitatoModulo(modulo, checkTryAndBuy)
        Return risultato
    End Function
    Public Shared Function AbilitatoComunitaEnergetiche(Optional ByVal checkTryAndBuy As Boolean = False) As Boolean
        On Error Resume Next
        Dim modulo As Abilitazione.E_MODULI_DALNOTIX = Abilitazione.E_MODULI_DALNOTIX.ComunitaEnergetiche
        Dim risultato As Boolean = AbilitatoModulo(modulo, checkTryAndBuy)
        Return risultato
    End Function
    Public Shared Function AbilitatoLombardia() As Boolean
        On Error Resume Next
        Dim modulo As Abilitazione.E_MODULI_DALNOTIX = Abilitazione.E_MODULI_DALNOTIX.Lombardia
        Dim risultato As Boolean = AbilitatoModulo(modulo, False)
        Return risultato
    End Function
    Public Shared Function AbilitatoINAIL(Optional ByVal checkTryAndBuy As Boolean = False) As Boolean
        On Error Resume Next
        Dim modulo As Abilitazione.E_MODULI_DALNOTIX = Abilitazione.E_MODULI_DALNOTIX.Inail
        Dim risultato As Boolean = AbilitatoModulo(modulo, checkTryAndBuy)
        Return risultato
    End Function
    Public Shared Function AbilitatoRetiGas(Optional ByVal checkTryAndBuy As Boolean = False) As Boolean
        On Error Resume Next
        Dim modulo As Abilitazione.E_MODULI_DALNOTIX = Abilitazione.E_MODULI_DALNOTIX.RetiGas
        Dim risultato As Boolean = AbilitatoModulo(modulo, checkTryAndBuy)
        Return risultato
    End Function
    Public Shared Function AbilitatoCamini(Optional ByVal checkTryAndBuy As Boolean = False) As Boolean
        On Error Resume Next
        Dim modulo As Abilitazione.E_MODULI_DALNOTIX = Abilitazione.E_MODULI_DALNOTIX.Camini
        Dim risultato As Boolean = AbilitatoModulo(modulo, checkTryAndBuy)
        Return risultato
    End Function

    Public Shared Function AbilitatoCAM(Optional ByVal checkTryAndBuy As Boolean = False) As Boolean
        On Error Resume Next
        Dim modulo As Abilitazione.E_MODULI_DALNOTIX = Abilitazione.E_MODULI_DALNOTIX.Cam
        Dim risultato As Boolean = AbilitatoModulo(modulo, checkTryAndBuy)
        Return risultato
    End Function

    Public Shared Function AbilitatoMotoreDinamico(Optional ByVal checkTryAndBuy As Boolean = False) As Boolean
        On Error Resume Next
        Dim modulo As Abilitazione.E_MODULI_DALNOTIX = Abilitazione.E_MODULI_DALNOTIX.MotoreDinamico
        Dim risultato As Boolean = AbilitatoModulo(modulo, checkTryAndBuy)
        Return risultato
    End Function
    Public Shared Function AbilitatoPontiTermiciFEM(Optional ByVal checkTryAndBuy As Boolean = False) As Boolean
        On Error Resume Next
        Dim modulo As Abilitazione.E_MODULI_DALNOTIX = Abilitazione.E_MODULI_DALNOTIX.PontiFEM
        Dim risultato As Boolean = AbilitatoModulo(modulo, checkTryAndBuy)
        Return risultato
    End Function
    Public Shared Function AbilitatoBonusFiscali(Optional ByVal checkTryAndBuy As Boolean = False) As Boolean
        On Error Resume Next
        Dim modulo As Abilitazione.E_MODULI_DALNOTIX = Abilitazione.E_MODULI_DALNOTIX.BonusFiscali
        Dim risultato As Boolean = AbilitatoModulo(modulo, checkTryAndBuy)
        Return risultato
    End Function
    ''' <summary>
    ''' Requires both Certificatore (or its Lombardia substitute) and BonusFiscali; there is no
    ''' single module for this check.
    ''' </summary>
    Public Shared Function AbilitatoSuperBonus(Optional ByVal checkTryAndBuy As Boolean = False) As Boolean
        On Error Resume Next
        Return AbilitatoCertificatore(checkTryAndBuy) AndAlso AbilitatoBonusFiscali(checkTryAndBuy)
    End Function
    Public Shared Function AbilitatoGreen(Optional ByVal checkTryAndBuy As Boolean = False) As Boolean
        On Error Resume Next
        Dim modulo As Abilitazione.E_MODULI_DALNOTIX = Abilitazione.E_MODULI_DALNOTIX.Green
        Dim risultato As Boolean = AbilitatoModulo(modulo, checkTryAndBuy)
        Return risultato
    End Function
    Public Shared Function AbilitatoPDC(Optional ByVal checkTryAndBuy As Boolean = False) As Boolean
        On Error Resume Next
        Dim modulo As Abilitazione.E_MODULI_DALNOTIX = Abilitazione.E_MODULI_DALNOTIX.PDC
        Dim risultato As Boolean = AbilitatoModulo(modulo, checkTryAndBuy)
        Return risultato
    End Function
    ''' <summary>
    ''' A PDC licence implies PDC Smart, so the PDCSmart module is queried only when PDC is refused.
    ''' </summary>
    Public Shared Function AbilitatoPDCSmart(Optional ByVal checkTryAndBuy As Boolean = False) As Boolean
        On Error Resume Next
        If AbilitatoPDC(checkTryAndBuy) Then Return True
        Dim modulo As Abilitazione.E_MODULI_DALNOTIX = Abilitazione.E_MODULI_DALNOTIX.PDCSmart
        Dim risultato As Boolean = AbilitatoModulo(modulo, checkTryAndBuy)
        Return risultato
    End Function
    Public Shared Function AbilitatoAntincendio(Optional ByVal checkTryAndBuy As Boolean = False) As Boolean
        On Error Resume Next
        Dim modulo As Abilitazione.E_MODULI_DALNOTIX = Abilitazione.E_MODULI_DALNOTIX.Antincendio
        Dim risultato As Boolean = AbilitatoModulo(modulo, checkTryAndBuy)
        Return risultato
    End Function
    Public Shared Function AbilitatoAcustica(Optional ByVal checkTryAndBuy As Boolean = False) As Boolean
        On Error Resume Next
        Dim modulo As Abilitazione.E_MODULI_DALNOTIX = Abilitazione.E_MODULI_DALNOTIX.Acustica
        Dim risultato As Boolean = AbilitatoModulo(modulo, checkTryAndBuy)
        Return risultato
    End Function

    ''' <summary>
    ''' Compensi is 100, so this check goes to the SCH licence as its Full module and never consults
    ''' try-and-buy.
    ''' </summary>
    Public Shared Function AbilitatoCompensiFull() As Boolean
        On Error Resume Next
        Dim modulo As Abilitazione.E_MODULI_DALNOTIX = Abilitazione.E_MODULI_DALNOTIX.Compensi
        Dim risultato As Boolean = AbilitatoModulo(modulo, False)
        Return risultato
    End Function
    ''' <summary>
    ''' Returns the software activation code for soft-activated licences, the registry activation
    ''' code otherwise, and an empty string when no licence is stored. Licenza_GeneraWord and
    ''' AvviaLicenza pass this value on.
    ''' </summary>
    Public Shared Function CodiceAbilitazione() As String
        On Error Resume Next
        'ha la chiave e c'è l'abilitazione
        If p32.istanzaAbi.EsisteAbilitazioneNelRegistry Then
            If p32.istanzaAbi.SoftActivate Then
                Return p32.istanzaAbi.Soft_Codice
            Else
                Return p32.istanzaAbi.CodiceAbilitazione
            End If
        End If
        Return ""
    End Function
    ''' <summary>
    ''' Same branching as CodiceAbilitazione for the serial number, but the no-licence result is "0"
    ''' rather than an empty string.
    ''' </summary>
    Public Shared Function NUmeroSerieChiave() As String
        On Error Resume Next
        'ha la chiave e c'è l'abilitazione
        If p32.istanzaAbi.EsisteAbilitazioneNelRegistry Then
            If p32.istanzaAbi.SoftActivate Then
                Return p32.istanzaAbi.Soft_NSerie
            Else
                Return p32.istanzaAbi.NumeroSerieReg
            End If
        End If
        Return "0"
    End Function
    ''' <summary>
    ''' Formats a trimmed activation code into space-separated groups of four for display. Lengths
    ''' other than 32 or 26 return an empty string.
    ''' </summary>
    Public Shared Function SeparaCodiceAbilitazione(ByVal codice As String) As String
        On Error Resume Next
        Dim codicePuro As String = codice.Trim
        Dim ris As String = ""
        If Len(codicePuro) = 32 Then
            ' The loop visits 0, 4, … 32; the last index is skipped, so a 32-character code
            ' becomes eight groups of four with single spaces between them.
            For i As Integer = 0 To 32 Step 4
                If i <> 32 Then ris &= " " & codicePuro.Substring(i, 4)
            Next
        Else
            If Len(codicePuro) = 26 Then
                ' For 26 characters the loop reaches i = 24, where Substring(24, 4) runs past the
                ' end and raises an error. On Error Resume Next skips that concatenation, so the
                ' result is six groups of four followed by the last two characters, for example a
                ' 26-character code printed as 4+4+4+4+4+4+2.
                For i As Integer = 0 To 26 Step 4
                    ris &= " " & codicePuro.Substring(i, 4)
                Next
                ris &= " " & codicePuro.Substring(Len(codicePuro) - 2, 2)
            End If
        End If
        Return ris.Trim
    End Function
    Public Shared Sub MessaggioFunzioneNonAbbonata()
        MsgBox(My.Resources.FunzioneAbbonata, MsgBoxStyle.Information, My.Resources.Attenzione)
    End Sub

#Region "Copia delle funzioni della vecchia formula"
    ''' <summary>
    ''' Package ids used to select the subscription file, the flag column in
    ''' Abbonamento_UtenteAbbonato and the label searched in the updates file. CLOUD_UPLOAD,
    ''' ABB_ARCHCLOUD_DOWNLOAD and PREMIUM have no file name in Abbonamento_GetNomeFileUtente.
    ''' </summary>
    Public Enum ABBONAMENTO_PACCHETTI
        TRAVILOG = 0
        TERMOLOG = 1
        SCHEDULOG = 2
        ACUSTILOG = 3
        COMPULOG = 4
        CLOUD_UPLOAD = 5
        ABB_ARCHCLOUD_DOWNLOAD = 6
        PREMIUM = 7
    End Enum
    ''' <summary>
    ''' Demo mode always matches. Otherwise the package's subscription file is read, turned into
    ''' bytes by Cripto.toByte2, decrypted with Cripto.RijndaelDecrypt and split on '|'. The first
    ''' field, as an integer, must equal CodiceClienteStrong, so a file downloaded for another
    ''' client is ignored. A file that decrypts to a single field does not match.
    ''' </summary>
    Public Shared Function Abbonamento_MatchUtente(Pacchetto As ABBONAMENTO_PACCHETTI) As Boolean
        On Error Resume Next
        If Programma.IsProva() Then Return True
        Dim FileUtente As String
        FileUtente = Abbonamento_GetNomeFileUtente(Pacchetto)
        If Not File.Exists(FileUtente) Then Return False
        Dim PSW As String = "YOUR_PASSWORD_HERE"
        Dim DatiCifrati As String = File.ReadAllText(FileUtente)
        Dim DatiCifrati_Byte = Cripto.toByte2(DatiCifrati)
        Dim params As String() = Cripto.RijndaelDecrypt(PSW, DatiCifrati_Byte).Split(New Char() {"|"c})
        If params.Length > 1 Then
            Return CInt(params(0)) = CodiceClienteStrong()
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Compares the expiry with today's date only, so the subscription still reads as valid on its
    ''' expiry day. A missing or mismatched file yields the past fallback date from
    ''' Abbonamento_GetDataExp and therefore the "scaduto" text.
    ''' </summary>
    Public Shared Function Abbonamento_Scadenza(ByVal Pacchetto As ABBONAMENTO_PACCHETTI) As String
        Dim ds As DateTime = Abbonamento_GetDataExp(Pacchetto)
        If ds >= Now.Date Then
            Return String.Format("valido fino a {0}", ds.ToShortDateString)
        Else
            Return String.Format("scaduto il {0}", ds.ToShortDateString)
        End If
    End Function
    ''' <summary>
    ''' The Boolean result passes through the String return type, so callers receive the text "True"
    ''' or "False"; the date test is the same as in Abbonamento_Scadenza.
    ''' </summary>
    Public Shared Function Abbonamento_Scaduto(ByVal Pacchetto As ABBONAMENTO_PACCHETTI) As String
        Dim ds As DateTime = Abbonamento_GetDataExp(Pacchetto)
        If ds >= Now.Date Then
            Return False
        Else
            Return True
        End If
    End Function
    ''' <summary>
    ''' Returns the expiry date stored in the second '|' field of the decrypted subscription file.
    ''' Every failure (client mismatch, missing file, fewer than two fields) is logged and returns
    ''' the same fixed past date, so comparisons with today then always report the subscription as
    ''' expired.
    ''' </summary>
    Public Shared Function Abbonamento_GetDataExp(Pacchetto As ABBONAMENTO_PACCHETTI) As DateTime
        On Error Resume Next
        If Not Abbonamento_MatchUtente(Pacchetto) Then
            MyLogWriter.Log.WriteMessage("ABBONAMENTO: match utente non possibile (codice cliente" & CodiceClienteStrong.ToString & ")", TraceEventType.Information)
            Return CDate("1/1/1999")
        End If
        Dim FileUtente As String
        FileUtente = Abbonamento_GetNomeFileUtente(Pacchetto)
        If Not File.Exists(FileUtente) Then
            MyLogWriter.Log.WriteMessage("ABBONAMENTO: manca il file utente.xml", TraceEventType.Information)
            Return CDate("1/1/1999")
        End If
        Dim PSW As String = "YOUR_PASSWORD_HERE"
        Dim DatiCifrati As String = File.ReadAllText(FileUtente)
        Dim DatiCifrati_Byte = Cripto.toByte2(DatiCifrati)
        Dim params As String() = Cripto.RijndaelDecrypt(PSW, DatiCifrati_Byte).Split(New Char() {"|"c})
        If params.Length > 1 Then
            Return CDate(params(1))
        Else
            If DatiCifrati <> "" Then
                ' Only the first 20 characters of the still-encrypted file content go into the
                ' log, using Math.Min so shorter content is not over-read.
                MyLogWriter.Log.WriteMessage("ABBONAMENTO: file utente.xml non contiene dati utilizzabili (" & DatiCifrati.Substring(0, Math.Min(20, DatiCifrati.Length)) & "...)", TraceEventType.Information)
            Else
                MyLogWriter.Log.WriteMessage("ABBONAMENTO: file utente.xml non contiene dati", TraceEventType.Information)
            End If
            Return CDate("1/1/1999")
        End If
    End Function
    ''' <summary>
    ''' Builds the per-package file path in the documents subfolder; packages without a case get an
    ''' empty path.
    ''' </summary>
    Private Shared Function Abbonamento_GetNomeFileUtente(Pacchetto As ABBONAMENTO_PACCHETTI) As String
        On Error Resume Next
        Dim FileUtente As String = ""
        Select Case Pacchetto
            Case ABBONAMENTO_PACCHETTI.ACUSTILOG
                FileUtente = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "My RalvaLin\utente_acu.xml")
            Case ABBONAMENTO_PACCHETTI.COMPULOG
                FileUtente = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "My RalvaLin\utente_cmp.xml")
            Case ABBONAMENTO_PACCHETTI.SCHEDULOG
                FileUtente = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "My RalvaLin\utente_sch.xml")
            Case ABBONAMENTO_PACCHETTI.TERMOLOG
                FileUtente = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "My RalvaLin\utente_trm.xml")
            Case ABBONAMENTO_PACCHETTI.TRAVILOG
                FileUtente = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "My RalvaLin\utente_trv.xml")
        End Select
        Return FileUtente
    End Function
    ''' <summary>
    ''' Demo mode never has cloud access. Unlike Abbonamento_Scadenza, the expiry is compared with
    ''' the current date and time, so an expiry read as midnight of a day already fails during that
    ''' same day.
    ''' </summary>
    Public Shared Function Abbonamento_HaAccessoCloud(ByVal Pacchetto As ABBONAMENTO_PACCHETTI) As Boolean
        On Error Resume Next
        If Programma.IsProva() Then Return False
        Dim ds As Date, odierno As Date
        ds = Abbonamento_GetDataExp(Pacchetto)
        odierno = Now()
        Return (ds >= odierno)
    End Function
    ''' <summary>
    ''' After the client match, field 2 of the decrypted file must be "0" and the package's own flag
    ''' field must be "1". The flag is field 3 for TRAVILOG, 4 for TERMOLOG, 5 for SCHEDULOG, 6 for
    ''' ACUSTILOG and 7 for COMPULOG; other packages return False.
    ''' </summary>
    Public Shared Function Abbonamento_UtenteAbbonato(ByVal Pacchetto As ABBONAMENTO_PACCHETTI) As Boolean
        On Error Resume Next
        If Not Abbonamento_MatchUtente(Pacchetto) Then Return False
        Dim FileUtente As String
        FileUtente = Abbonamento_GetNomeFileUtente(Pacchetto)
        If Not File.Exists(FileUtente) Then Return False
        Dim PSW As String = "YOUR_PASSWORD_HERE"
        Dim DatiCifrati As String = File.ReadAllText(FileUtente)
        Dim DatiCifrati_Byte = Cripto.toByte2(DatiCifrati)
        Dim params As String() = Cripto.RijndaelDecrypt(PSW, DatiCifrati_Byte).Split(New Char() {"|"c})
        If params.Length > 1 Then
            Select Case Pacchetto
                Case ABBONAMENTO_PACCHETTI.ACUSTILOG
                    Return params(2) = "0" AndAlso params(6) = "1"
                Case ABBONAMENTO_PACCHETTI.COMPULOG
                    Return params(2) = "0" AndAlso params(7) = "1"
                Case ABBONAMENTO_PACCHETTI.SCHEDULOG
                    Return params(2) = "0" AndAlso params(5) = "1"
                Case ABBONAMENTO_PACCHETTI.TERMOLOG
                    Return params(2) = "0" AndAlso params(4) = "1"
                Case ABBONAMENTO_PACCHETTI.TRAVILOG
                    Return params(2) = "0" AndAlso params(3) = "1"
            End Select
            Return False
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Only ABBONAMENTO_PACCHETTI.TERMOLOG can be in subscription: it needs the same conditions as
    ''' Abbonamento_UtenteAbbonato for that package plus field 8 equal to "1". Every other package
    ''' returns False.
    ''' </summary>
    Public Shared Function Abbonamento_Sottoscrizione(ByVal Pacchetto As ABBONAMENTO_PACCHETTI) As Boolean
        On Error Resume Next
        If Not Abbonamento_MatchUtente(Pacchetto) Then Return False
        Dim FileUtente As String
        FileUtente = Abbonamento_GetNomeFileUtente(Pacchetto)
        If Not File.Exists(FileUtente) Then Return False
        Dim PSW As String = "YOUR_PASSWORD_HERE"
        Dim DatiCifrati As String = File.ReadAllText(FileUtente)
        Dim DatiCifrati_Byte = Cripto.toByte2(DatiCifrati)
        Dim params As String() = Cripto.RijndaelDecrypt(PSW, DatiCifrati_Byte).Split(New Char() {"|"c})
        If params.Length > 1 Then
            Select Case Pacchetto
                Case ABBONAMENTO_PACCHETTI.TERMOLOG
                    Return params(2) = "0" AndAlso params(4) = "1" AndAlso params(8) = "1"
            End Select
            Return False
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Feature ids are compared with the integer in field 8 of each updates-file row by
    ''' Abbonamento_GetDataFunzione; values are not contiguous (11 and 53 to 58 are unused), so a
    ''' new feature needs an explicit number that matches the file.
    ''' </summary>
    Public Enum ABBONAMENTO_FUNZIONI
        VENET = 1
        GRAFICI = 2
        COMUNE_DUPLICA_NUOVO = 3
        CEDIMENTI_FONDAZIONI = 4
        ESPORTAZIONE_GANTT_PROJECT_iCALENDAR = 5
        ENEA_ABRUZZO_CSV_CAMPANIAOnLine = 6
        MECCANISMI_ELASTO_FRAGILI = 7
        SCHERMATURE_MOBILI = 8
        CONVERTI_IN_2014 = 9
        GRAFICI_ILLUMINAZIONE = 10
        VENTO_E_NEVE = 12
        WIZARD_FINESTRE = 13
        CAPANNONI_SLC = 14
        ESPORTAZIONE_ARES = 15
        IMPORTAZIONE_CENED_1_2 = 16
        IMPORTAZIONE_DOCET = 17
        CALDAIE_ARISTON = 18
        PREDIMENSIONA = 19
        SIERC = 20
        TT4_SIERC_MURATURE = 21
        TT4_IMPORTA_REVIT016 = 22
        EPIX6_ARES = 23
        EPIX6_REGOLAMENTO_EDILIZIO_MILANO = 24
        TT4_SFRUTTAMENTO_MURATURE = 25
        EPIX6_GIACOMINI = 26
        EPIX6_NZEB = 27
        EPIX6_CONTRATTO_ENERGIA = 28
        EPIX7_MATERIALI_COVERD = 29
        TT4_MUTA = 30
        EPIX7_IG_1 = 31
        EPIX7_FACSIMILE = 32
        EPIX7_MATERIALI_TECNOSUGHERI = 33
        TT4_CONFRONTA = 34
        EPIX7_IFC = 35
        EPIX7_ASSEVERAZIONE_CONDOMINIO = 36
        TT4_RINFORZI_ACCIAIO = 37
        TT4_CIS = 38
        EPIX8_UNI15459DIAGNOSI = 39
        EPIX8_ARBO = 40
        SCH2_WIZARD = 41
        TT5_IFC = 42
        EPIX8_UCREDIL = 43
        EPIX8_BRIANZAPLASTICA = 44
        EPIX8_BOLLETTA_10200 = 45
        EPIX8_LG_HITACHI = 46
        EPIX8_PONTIFEM_STRUMENTI = 47
        EPIX8_CASACLIMA = 48
        TT5_CARICHI_VENTO = 49
        TT5_IFC4 = 50
        EPIX9_SCENARI = 51
        EPIX9_SONDE = 52
        EPIX9_TERMOLOG_TRAVILOG = 59
        TT5_CEDIMENTI3D = 60
        EPIX9_10200_2018 = 61
        TT5_RINFORZI_FORI = 62
        EPIX9_APESMART = 63
        ACUSTILOG2_CAM = 64
        EPIX9_TERZASERIE = 65
        EPIX9_AGGIORNAMENTO_11300 = 66
        EPIX9_DIAGNOSI = 67
        EPIX9_AGGIORNA_CONTABILIZZAZIONE = 68
        TT6_RINFORZI_GIUNTI = 69
        TT6_SCHEDULOG3 = 70
        TT6_CONFIMAMENTO = 71
        TT6_3DSEZIONIPARAMETRICHE = 72
        EPIX10_IMPORTAARCHIVIOCENED2 = 73
        EPIX10_NUOVOIFC = 74
        TT6_FRM = 75
        EPIX11_BACS = 76
        SCHEDULOG3_COVID = 77
        TT6_BONUS = 78
        TT6_SEZIONI_MISTE = 79
        TT6_FRCM_MUR = 80
        TT6_RINFORZI_PARETE = 81
        TT6_STATOEMERGENZA = 82
        TT7_TAMPONATURE = 83
        TT7_AllegatoBstar = 84
        TT7_Computo_CIC = 85
        TT7_MURATURA_NON_STRUTTURALE = 86
        EPIX14_RILASCIO = 87
        EPIX14_ENERGYGAP = 88
        TT8CURVEFUOCO = 89
        TT8CLASSIFICAZIONECA = 90
        EPIX14_APESMART_LABORATORIO = 91
        EPIX14_APE_VALIDATORE = 92
        TT8_WIZARDCIC = 93
        TT8_3DSOLAI = 94
        TT8_CAPSEZIONI = 95
        EPIX15_RILASCIO = 96
    End Enum
    ''' <summary>
    ''' A feature is allowed when the subscription expiry is on or after the date the feature was
    ''' released. Demo mode and Academy licences skip the test. If the feature has no row, its date
    ''' is the far-future fallback, which any realistic expiry fails; an expired or missing
    ''' subscription gets the past fallback date, which fails any release date.
    ''' </summary>
    Public Shared Function Abbonamento_FunzioneOK(ByVal pacchetto As ABBONAMENTO_PACCHETTI, ByVal Funzione As Abbonamento_Funzioni) As Boolean
        On Error Resume Next
        If Programma.IsProva OrElse Academy() Then Return True
        Dim ds As Date, df As Date
        ds = Abbonamento_GetDataExp(pacchetto)
        df = Abbonamento_GetDataFunzione(pacchetto, Funzione)
        Return (ds >= df)
    End Function
    ''' <summary>
    ''' Returns the release date of a feature for a package from the updates file, or a far-future
    ''' fallback date when the file is missing or no row matches.
    ''' </summary>
    Public Shared Function Abbonamento_GetDataFunzione(ByVal pacchetto As ABBONAMENTO_PACCHETTI, ByVal Funzione As ABBONAMENTO_FUNZIONI) As Date
        On Error Resume Next
        Dim FileAggiornamenti As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "My RalvaLin\aggiornamenti.xml")
        If Not IO.File.Exists(FileAggiornamenti) Then Return "1/1/2100"
        ' The file is split on CR; the LF left at the start of each following piece is removed
        ' inside the loop, and empty pieces are skipped.
        Dim righe As String() = IO.File.ReadAllText(FileAggiornamenti).Split(New Char() {vbCr})
        Dim Psw As String = "YOUR_PASSWORD_HERE"
        Dim start As String = ""
        Select Case pacchetto
            Case ABBONAMENTO_PACCHETTI.ACUSTILOG
                start = "ACUSTILOG"
            Case ABBONAMENTO_PACCHETTI.COMPULOG
                start = "COMPULOG"
            Case ABBONAMENTO_PACCHETTI.SCHEDULOG
                start = "SCHEDULOG"
            Case ABBONAMENTO_PACCHETTI.TERMOLOG
                start = "TERMOLOG EpiX 15"
            Case ABBONAMENTO_PACCHETTI.TRAVILOG
                start = "TRAVILOG TITANIUM 7"
        End Select
        start = start.ToLower
        For i As Integer = 0 To righe.Length - 1
            righe(i) = righe(i).Replace(vbLf, "") 'non so perchè
            If righe(i) = "" Then Continue For
            Dim daDEC As Byte() = Cripto.toByte2(righe(i))
            ' Each non-empty line is an independently encrypted row; after decryption its '|'
            ' fields are read as: 0 package label, 3 release date, 7 feature flag, 8 feature id.
            righe(i) = Cripto.RijndaelDecrypt(Psw, daDEC)
            Dim params As String() = righe(i).Split(New Char() {"|"c})
            ' The label comparison is case-insensitive because both sides are lowered; packages
            ' without a label in the Select above search for an empty label.
            If params(0).ToLower = start Then
                ' A row counts only when its flag is "1" and its id matches; the first such row
                ' wins, so duplicated rows resolve to the earliest one in the file.
                If params(7) = "1" AndAlso CInt(params(8)) = Funzione Then
                    Return CDate(params(3))
                End If
            End If
        Next
        Return "1/1/2100"
    End Function
    ''' <summary>
    ''' Downloads the updates file and the subscription data. Returns True only when the web service
    ''' returned non-empty subscription data that was written to disk; a successful updates download
    ''' alone does not count. Offline runs only log. The errore argument is handed to
    ''' Programma.ConnessoInternet.
    ''' </summary>
    Public Shared Function Abbonamento_RefreshFiles(Optional ByRef errore As String = "") As Boolean
        On Error Resume Next
        ' Turns off the Expect: 100-continue handshake for all later .NET web requests in the
        ' process, not only for this method.
        System.Net.ServicePointManager.Expect100Continue = False
        Dim HoAggiornato As Boolean
        HoAggiornato = False
        If Programma.ConnessoInternet(False, errore) Then
            Dim ws As New System.Net.WebClient
            If Cloud_GetProxy() IsNot Nothing Then ws.Proxy = Cloud_GetProxy()
            '******************
            '*Aggiornamenti.xml*
            '******************
            'preparazione percorso
            Dim FolderLogical As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "My RalvaLin\")
            ' The documents subfolder is created first because DownloadFile and the later writes
            ' do not create missing directories.
            If Not Directory.Exists(FolderLogical) Then IO.Directory.CreateDirectory(FolderLogical)
            Dim FileAggiornamento As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "My RalvaLin\aggiornamenti.xml")
            Dim FileAggiornamentoTemp As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "My RalvaLin\aggiornamenti.xml.temp")
            'download 
            Dim Url As String = "https://downloads.example/autoupdate/epix15/aggiornamenti.xml"
            Err.Clear()
            LogWriter.Contatore.Restart()
            ' The download goes to a .temp file first, and the live updates file is replaced only
            ' when Err shows no error, so a failed download leaves the previous copy in place.
            ws.DownloadFile(New Uri(Url), FileAggiornamentoTemp)
            If Err.Number = 0 Then
                LogWriter.Log.WriteMessage("ABBONAMENTO: DOWNLOAD aggiornamenti.xml in " & LogWriter.Contatore.ElapsedMilliseconds.ToString("N0") & " ms", TraceEventType.Information)
                IO.File.Delete(FileAggiornamento)
                FileCopy(FileAggiornamentoTemp, FileAggiornamento)
            Else
                LogWriter.Log.WriteMessage(String.Format("ABBONAMENTO: DOWNLOAD aggiornamenti.xml KO CON ERRORE {0}", Err.Description), TraceEventType.Information)
            End If
            '****************
            '*WebService*
            '****************
            Dim webservice As New TERMOLOG.Strumenti.it.logical.www.ServiceAU
            Dim utenteWeb As String = ""
            LogWriter.Contatore.Restart()
            FileAggiornamento = Abbonamento_GetNomeFileUtente(ABBONAMENTO_PACCHETTI.TERMOLOG)
            If Cloud_GetProxy() IsNot Nothing Then webservice.Proxy = Cloud_GetProxy()
            ' utenteWeb is filled ByRef with the encrypted subscription record for the current
            ' client code; the code comes from CodiceClienteStrong, so it is "0" without a
            ' registry licence.
            webservice.GetCodCliNew(CodiceClienteStrong.ToString, utenteWeb, it.logical.www.e_pacchetto.TERMOLOG)
            If Err.Number = 0 Then
                LogWriter.Log.WriteMessage("ABBONAMENTO: LETTURA WEB SERVICE TERMOLOG in " & LogWriter.Contatore.ElapsedMilliseconds.ToString("N0") & " ms", TraceEventType.Information)
            Else
                LogWriter.Log.WriteMessage(String.Format("ABBONAMENTO: LETTURA WEB SERVICE TERMOLOG KO CON ERRORE {0}", Err.Description), TraceEventType.Information)
            End If
            If utenteWeb <> "" Then
                File.WriteAllText(FileAggiornamento, utenteWeb)
                HoAggiornato = True
            End If
            ' The package file is copied to utente.xml whether or not it was refreshed just now,
            ' so that copy always mirrors the last stored subscription record.
            FileCopy(FileAggiornamento, IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "My RalvaLin\utente.xml"))
        Else
            LogWriter.Log.WriteMessage("ABBONAMENTO: connessione internet assente", TraceEventType.Information)
        End If
        Return HoAggiornato
    End Function
    Public Shared Sub TestaSuperMode(ByVal ws As TERMOLOG.Strumenti.it.logical.www.ServiceAU)
    End Sub
#End Region

#Region "CLOUD E FUNZIONI CONTESTUALI"
#Region "CLOUD 2010"

    ''' <summary>
    ''' Encrypts a string for the login file and web calls. The text is encoded as UTF-16, encrypted
    ''' with RijndaelManaged using the key and IV arrays declared here and the class's defaults (CBC
    ''' mode, PKCS7 padding), and returned as uppercase hex. Example: "ab" is 4 bytes, padding fills
    ''' one 16-byte block, and the result is 32 hex characters. Cloud_Decritta reverses it.
    ''' </summary>
    Public Shared Function Cloud_Crittografa(ByVal original As String) As String
        Dim Key() As Byte = New Byte(31) {}

        Dim IV() As Byte = New Byte(15) {}

        Dim textConverter As New System.Text.UnicodeEncoding
        Dim rijndael As New System.Security.Cryptography.RijndaelManaged
        Dim t As String = ""
        'Lets us name our key array Key and our initialization vector array IV.
        rijndael.Key = Key
        rijndael.IV = IV

        'Using the Key and IV will allow us to retrieve the encrypted data. Now, lets create variable
        'for our encrypted data and our decrypted data. 
        Dim encryptor As System.Security.Cryptography.ICryptoTransform = rijndael.CreateEncryptor(Key, IV)
        ' The bytes are computed again at the CryptoStream write below; this first assignment is
        ' overwritten before use.
        Dim bytes2() As Byte = textConverter.GetBytes(original)
        Dim encryptedData() As Byte
        'Lets create a memory stream. Pass the memory stream to a cryptostream. The last parameter of your
        'cryptostream determines if you are encrypting data or decrypting data. 
        'Use Write mode to encrypt data and Read mode to decrypt data.
        Dim msEncrypt As New System.IO.MemoryStream
        Dim csEncrypt As New CryptoStream(msEncrypt, encryptor, CryptoStreamMode.Write)
        bytes2 = textConverter.GetBytes(original)

        'Our data will be passed into our cryptostream and read into our memory stream 
        'one byte at a time.
        csEncrypt.Write(bytes2, 0, bytes2.Length)

        'Once our encryption is done, its time to retrieve our encrypted data. You can read data from
        'the memory stream using the ToArray method.
        csEncrypt.FlushFinalBlock()
        encryptedData = msEncrypt.ToArray()

        Dim hex2 As String
        For i As Integer = 0 To encryptedData.Length - 1
            ' Hex returns no leading zero, so single-digit values are padded; for example byte 10
            ' gives "A", which becomes "0A", keeping exactly two characters per byte for
            ' Cloud_Decritta.
            hex2 = Hex(encryptedData(i))
            If Len(hex2) = 1 Then hex2 = "0" & hex2
            t &= hex2
        Next

        Return t
    End Function

    ''' <summary>
    ''' Reverses Cloud_Crittografa: parses two hex characters per byte, decrypts with the same key
    ''' and IV, decodes the bytes as UTF-16 and trims. Because trailing and leading spaces are
    ''' trimmed, a value saved with outer spaces comes back without them.
    ''' </summary>
    Public Shared Function Cloud_Decritta(ByVal encrypteds As String) As String
        Dim Key() As Byte = New Byte(31) {}

        Dim IV() As Byte = New Byte(15) {}
        Dim textConverter As New System.Text.UnicodeEncoding
        Dim rijndael As New System.Security.Cryptography.RijndaelManaged
        Dim sParz As String
        rijndael.Key = Key
        rijndael.IV = IV
        Dim Decryptor As System.Security.Cryptography.ICryptoTransform
        Dim decrypted() As Byte
        Dim encrypted2() As Byte

        'metto valore sottoforma di byte in encrypted2
        ReDim encrypted2((encrypteds.Length / 2) - 1)
        ' k indexes the byte array while i walks the string two characters at a time. Only the
        ' uppercase digits 0-9 and A-F are recognised, matching what Cloud_Crittografa writes.
        Dim k As Integer = 0
        For i As Integer = 0 To encrypteds.Length() - 1 Step 2
            Dim x As Byte
            Dim f As Byte
            sParz = encrypteds.Substring(i, 1)
            Select Case sParz
                Case "0"
                    f = 0
                Case "1"
                    f = 1
                Case "2"
                    f = 2
                Case "3"
                    f = 3
                Case "4"
                    f = 4
                Case "5"
                    f = 5
                Case "6"
                    f = 6
                Case "7"
                    f = 7
                Case "8"
                    f = 8
                Case "9"
                    f = 9
                Case "A"
                    f = 10
                Case "B"
                    f = 11
                Case "C"
                    f = 12
                Case "D"
                    f = 13
                Case "E"
                    f = 14
                Case "F"
                    f = 15
            End Select
            sParz = encrypteds.Substring(i + 1, 1)
            Select Case sParz
                Case "0"
                    x = 0
                Case "1"
                    x = 1
                Case "2"
                    x = 2
                Case "3"
                    x = 3
                Case "4"
                    x = 4
                Case "5"
                    x = 5
                Case "6"
                    x = 6
                Case "7"
                    x = 7
                Case "8"
                    x = 8
                Case "9"
                    x = 9
                Case "A"
                    x = 10
                Case "B"
                    x = 11
                Case "C"
                    x = 12
                Case "D"
                    x = 13
                Case "E"
                    x = 14
                Case "F"
                    x = 15
            End Select
            ' High nibble times 16 plus low nibble; for example "3F" gives 3 * 16 + 15 = 63.
            encrypted2(k) = f * 16 + x
            k += 1
        Next

        Decryptor = rijndael.CreateDecryptor(Key, IV)
        ' The output buffer is as long as the ciphertext, which is always longer than the
        ' plaintext after padding; the unused tail stays zero.
        ReDim decrypted(encrypted2.Length - 1)
        Dim msDecrypt As New IO.MemoryStream(encrypted2)
        Dim csDecrypt As New CryptoStream(msDecrypt, Decryptor, CryptoStreamMode.Read)
        csDecrypt.Read(decrypted, 0, decrypted.Length)
        ' The zero tail decodes to NUL characters, which become spaces and are trimmed. Example:
        ' 32 hex characters give a 16-byte buffer; "ab" fills 4 bytes, and the other 12 bytes
        ' become 6 NULs that are removed.
        Return Trim(textConverter.GetString(decrypted).Replace(vbNullChar, " "))
    End Function
    ''' <summary>
    ''' Applies the configured proxy to the service object when one is set; without a proxy the
    ''' object is left unchanged.
    ''' </summary>
    Public Shared Sub Cloud_AggiungiProxy(ByRef utenteWeb As it.logical.www2.ServiceLogical)
        On Error Resume Next
        Dim Proxy As WebProxy = Cloud_GetProxy()
        If Proxy IsNot Nothing Then
            utenteWeb.Proxy = Proxy
        End If
    End Sub
    ''' <summary>
    ''' Reads the login file each call and builds a proxy only when the proxy flag is set and both
    ''' address and port are non-empty. The proxy uses "address:port", bypasses local addresses and
    ''' sends the default Windows credentials; the stored proxy user and password are not used here.
    ''' </summary>
    Public Shared Function Cloud_GetProxy() As WebProxy
        On Error Resume Next
        Dim email As String = "", pwd As String = "", proxy As Boolean, indproxy As String = "", porta As String = "", utenteproxy As String = "", pwdproxy As String = ""
        Cloud_CaricaInfoLogin(email, pwd, proxy, indproxy, porta, utenteproxy, pwdproxy)
        If proxy AndAlso indproxy <> "" AndAlso porta <> "" Then
            Dim Ris As New WebProxy(indproxy & ":" & porta, True)
            Ris.UseDefaultCredentials = True
            Return Ris
        Else
            Return Nothing
        End If
    End Function
    ''' <summary>
    ''' Returns the proxy as a browser command-line switch, for example --proxy-server=host:8080, or
    ''' --proxy-server=user:password@host:8080 when a proxy user is stored; an empty string means no
    ''' proxy.
    ''' </summary>
    Public Shared Function Cloud_GetProxy_WV2() As String
        On Error Resume Next
        Dim email As String = "", pwd As String = "", proxy As Boolean, indproxy As String = "", porta As String = "", utenteproxy As String = "", pwdproxy As String = ""
        Cloud_CaricaInfoLogin(email, pwd, proxy, indproxy, porta, utenteproxy, pwdproxy)
        If proxy AndAlso indproxy <> "" AndAlso porta <> "" Then
            If String.IsNullOrEmpty(utenteproxy) Then
                Return "--proxy-server=" & indproxy & ":" & porta
            Else
                Return "--proxy-server=" & utenteproxy & ":" & pwdproxy & "@" & indproxy & ":" & porta
            End If
        Else
            Return ""
        End If
    End Function
    ''' <summary>
    ''' Uses the same three conditions as Cloud_GetProxy, so it is True exactly when Cloud_GetProxy
    ''' would return a proxy.
    ''' </summary>
    Public Shared Function Cloud_HaProxy() As Boolean
        On Error Resume Next
        Dim email As String = "", pwd As String = "", proxy As Boolean, indproxy As String = "", porta As String = "", utenteproxy As String = "", pwdproxy As String = ""
        Cloud_CaricaInfoLogin(email, pwd, proxy, indproxy, porta, utenteproxy, pwdproxy)
        If proxy AndAlso indproxy <> "" AndAlso porta <> "" Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Writes the seven-line login file that Cloud_CaricaInfoLogin reads in the same order: e-mail
    ''' and password encrypted, the proxy flag as plain 1 or 0, then address, port, proxy user and
    ''' proxy password encrypted. The folder is not created here, and the file is always written to
    ''' the default subfolder, so Cloud_CaricaInfoLogin's AltraSottoCartella option cannot read back
    ''' what this method writes.
    ''' </summary>
    Public Shared Sub Cloud_SalvaInfoLogin(ByVal email As String, ByVal pwd As String, ByVal proxy As Boolean, ByVal indproxy As String, ByVal porta As String, ByVal utenteproxy As String, ByVal pwdproxy As String)
        On Error Resume Next
        Dim folder As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "My Termolog 15")
        Dim path As String = IO.Path.Combine(folder, "InfoEmail.txt")

        Dim sw As IO.StreamWriter = IO.File.CreateText(path)
        sw.WriteLine(Cloud_Crittografa(email))
        sw.WriteLine(Cloud_Crittografa(pwd))
        If proxy Then
            sw.WriteLine(1)
        Else
            sw.WriteLine(0)
        End If
        sw.WriteLine(Cloud_Crittografa(indproxy))
        sw.WriteLine(Cloud_Crittografa(porta))
        sw.WriteLine(Cloud_Crittografa(utenteproxy))
        sw.WriteLine(Cloud_Crittografa(pwdproxy))
        sw.Close()
        sw = Nothing
    End Sub
    ''' <summary>
    ''' Fills the ByRef arguments from the login file; when the file does not exist they keep the
    ''' values the caller passed in. AltraSottoCartella replaces the default documents subfolder.
    ''' </summary>
    Public Shared Sub Cloud_CaricaInfoLogin(ByRef email As String, ByRef pwd As String, ByRef proxy As Boolean, ByRef indproxy As String, ByRef porta As String, ByRef utenteproxy As String, ByRef pwdproxy As String, Optional ByVal AltraSottoCartella As String = "")
        On Error Resume Next
        Dim folder As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "My Termolog 15")
        If AltraSottoCartella <> "" Then
            folder = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, AltraSottoCartella)
        End If
        Dim path As String = IO.Path.Combine(folder, "InfoEmail.txt")
        If IO.File.Exists(path) = True Then
            Dim sr As IO.StreamReader = IO.File.OpenText(path)
            email = Cloud_Decritta(sr.ReadLine())
            pwd = Cloud_Decritta(sr.ReadLine())
            ' The third line is the plain flag written by Cloud_SalvaInfoLogin; any non-zero
            ' number counts as proxy on.
            proxy = Not (CDbl(sr.ReadLine()) = 0)
            indproxy = Cloud_Decritta(sr.ReadLine())
            porta = Cloud_Decritta(sr.ReadLine())
            utenteproxy = Cloud_Decritta(sr.ReadLine())
            pwdproxy = Cloud_Decritta(sr.ReadLine())
            sr.Close()
            sr = Nothing
        End If
    End Sub
    Public Shared Function Cloud_EsisteFile(Optional ByVal AltraSottoCartella As String = "") As Boolean
        On Error Resume Next
        Dim folder As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "My Termolog 15")
        If AltraSottoCartella <> "" Then
            folder = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, AltraSottoCartella)
        End If
        Dim path As String = IO.Path.Combine(folder, "InfoEmail.txt")
        If IO.File.Exists(path) Then Return True
        Return False
    End Function

    ''' <summary>
    ''' In a licensed run, changes only e-mail and password: the existing proxy settings are loaded
    ''' first and written back unchanged. In demo mode the pair is stored as "username;password" in
    ''' a plain text file in the documents folder.
    ''' </summary>
    Public Shared Sub Cloud_Credenziali_Set(ByVal username As String, ByVal password As String)
        On Error Resume Next
        Dim InfoProxy As Boolean
        If Not Programma.IsProva Then
            Dim InfoEmailIP As String = "", InfoEmailPorta As String = "", InfoEmailUtenteProxy As String = "", InfoEmailPwdProxy As String = ""
            ' The two empty literals are passed only to satisfy ByRef parameters; the e-mail and
            ' password read from the file are thrown away.
            Cloud_CaricaInfoLogin("", "", InfoProxy, InfoEmailIP, InfoEmailPorta, InfoEmailUtenteProxy, InfoEmailPwdProxy)
            Cloud_SalvaInfoLogin(username, password, InfoProxy, InfoEmailIP, InfoEmailPorta, InfoEmailUtenteProxy, InfoEmailPwdProxy)
        Else
            Dim percorso As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "RicordaLogin.txt")
            File.WriteAllText(percorso, username & ";" & password)
        End If

    End Sub
    ''' <summary>
    ''' Mirrors Cloud_Credenziali_Set: a licensed run reads the login file, demo mode splits the
    ''' text file on ';' and takes the first two fields; without that file both values are set to
    ''' empty.
    ''' </summary>
    Public Shared Sub Cloud_Credenziali_Get(ByRef username As String, ByRef password As String)
        On Error Resume Next

        Dim InfoProxy As Boolean
        If Not Programma.IsProva Then
            Dim InfoEmailIP As String = "", InfoEmailPorta As String = "", InfoEmailUtenteProxy As String = "", InfoEmailPwdProxy As String = ""
            Cloud_CaricaInfoLogin(username, password, InfoProxy, InfoEmailIP, InfoEmailPorta, InfoEmailUtenteProxy, InfoEmailPwdProxy)
        Else
            Dim percorso As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "RicordaLogin.txt")
            If File.Exists(percorso) Then
                Dim vet() As String = Split(File.ReadAllText(percorso), ";")
                username = vet(0)
                password = vet(1)
            Else
                username = ""
                password = ""
            End If
        End If

    End Sub
    ''' <summary>
    ''' Runs only in demo mode and only once: once RicordaLoginNew.txt exists, later calls return at
    ''' once. Non-empty saved credentials are written there encrypted as "username;password;1".
    ''' </summary>
    Public Shared Sub Cloud_TravasaInProva()
        On Error Resume Next
        If Not Programma.IsProva Then Exit Sub
        Dim NewCred As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "My RalvaLin\RicordaLoginNew.txt")
        If IO.File.Exists(NewCred) Then Exit Sub
        Dim username As String = String.Empty
        Dim password As String = String.Empty
        Cloud_Credenziali_Get(username, password)
        If String.IsNullOrEmpty(username) OrElse String.IsNullOrEmpty(password) Then Exit Sub
        IO.File.WriteAllText(NewCred, Cloud_Crittografa(String.Concat(username, ";", password, ";1")))
    End Sub

    ''' <summary>
    ''' Verifies an e-mail and password against the login web service and reports the outcome in
    ''' message boxes. It returns True for valid credentials whether or not the subscription is
    ''' active; the subscription state only chooses which message is shown.
    ''' </summary>
    Public Shared Function EseguiLogIN(ByVal email As String, ByVal pwd As String) As Boolean
        If email = "" OrElse pwd = "" Then
            MsgBox(My.Resources.Attenzione_devi_digitare_la_tu, MsgBoxStyle.Information, My.Resources.Attenzione)
            Return False
        End If
        Dim utenteWeb As New it.logical.www2.ServiceLogical
        Cloud_AggiungiProxy(utenteWeb)
        Try
            If Not Programma.ConnessoInternet(False) Then
                MsgBox(My.Resources.Per_accedere_al_servizio_è_nec, MsgBoxStyle.Information, My.Resources.Connessiona_ad_internet_mancan)
                Return False
            End If
            ' When the service refuses the pair, the connection is tested again to tell a lost
            ' connection apart from wrong credentials. The credentials are encrypted with
            ' clWS.Crittografa for this service, not with Cloud_Crittografa.
            If Not utenteWeb.Esistono_Username_PW_REGISTRATI(clWS.Crittografa(email), clWS.Crittografa(pwd)) Then
                If Not Programma.ConnessoInternet(False) Then
                    MsgBox(My.Resources.Per_accedere_al_servizio_è_nec, MsgBoxStyle.Information, My.Resources.Connessiona_ad_internet_mancan)
                Else
                    MsgBox(My.Resources.L_email_o_la_password_sono_err, MsgBoxStyle.Information, My.Resources.Attenzione)
                End If
                Return False
            End If
        Catch ex As Exception
            MsgBox(My.Resources.Si_è_verificato_un_problema_du & vbCr & _
                   My.Resources.Ci_scusiamo_per_il_disagio_e_t & vbCr & _
                   My.Resources.Se_il_problema_persiste_contat & vbCrLf & vbCrLf & _
                   Err.Description, MsgBoxStyle.Information, "Esempio Srl")
            Return False
        End Try
        ' Uses ABBONAMENTO_PACCHETTI.TERMOLOG's expiry date, read from the local subscription
        ' file; this method does not refresh that file.
        If Abbonamento_HaAccessoCloud(ABBONAMENTO_PACCHETTI.TERMOLOG) Then
            MsgBox(My.Resources.Account_presente_e_attivo & vbCrLf & _
                   My.Resources.Abbonamento_attivo_fino_a & Abbonamento_GetDataExp(ABBONAMENTO_PACCHETTI.TERMOLOG).ToLongDateString & ".", MsgBoxStyle.Information, My.Resources.Account_utente)
        Else
            MsgBox(My.Resources.Account_presente_e_attivo & vbCrLf & _
                  My.Resources.Abbonamento_NON_attivo_i_servi, MsgBoxStyle.Information, My.Resources.Account_utente)
        End If
        Return True

    End Function

#End Region

    ''' <summary>
    ''' Gets two day counts from the login form but stores only the first in Programma.NGP; the form
    ''' is created only to call GetNumGiorni and is disposed immediately.
    ''' </summary>
    Public Shared Sub Prova_LeggiNumGiorni()
        On Error Resume Next
        Dim frmL As New frmLogin
        Dim xNGP, xNSUITE As Integer
        frmL.GetNumGiorni(xNGP, xNSUITE)
        Programma.NGP = xNGP
        frmL.Dispose()
    End Sub
    ''' <summary>
    ''' Queries WMI's Win32_ComputerSystem class and reports a virtual machine when any returned
    ''' entry's manufacturer and model match one of the three tests below. Query errors are skipped
    ''' by On Error Resume Next, and the method then ends with False.
    ''' </summary>
    Public Shared Function isVirtualMachine() As Boolean
        On Error Resume Next
        Dim q As New ManagementObjectSearcher("Select * from Win32_ComputerSystem")
        Dim res As Object = q.Get
        For Each Item As Object In res
            Dim man As String = Item("Manufacturer").ToString.ToLower()
            ' AndAlso binds tighter than OrElse, so the manufacturer test pairs only with the
            ' "VIRTUAL" model test; each of the other two conditions alone is enough. The last
            ' model comparison is exact and case-sensitive, while the others compare lower- or
            ' upper-cased text.
            If man = "microsoft corporation" AndAlso Item("Model").ToString.ToUpperInvariant.Contains("VIRTUAL") OrElse
                man.Contains("vmware") OrElse
                Item("Model").ToString = "VirtualBox" Then
                Return True
            End If
        Next
        Return False
    End Function
    ''' <summary>
    ''' Returns False in demo mode or offline. Otherwise it waits for the activator held by p32 to
    ''' report ready and then returns True.
    ''' </summary>
    Public Shared Function Abilitazione_ActivatorAggiornato() As Boolean
        On Error Resume Next
        If Programma.IsProva Then Return False
        If Not Programma.ConnessoInternet(False) Then Return False
        ' The empty loop polls without sleeping, so the calling thread is blocked and a CPU core
        ' is busy until ActivatorPronto becomes True.
        Do While Not p32.ActivatorPronto
        Loop
        Return True
    End Function
    ''' <summary>
    ''' Fills the licence template with the activation code, serial number and splash holder text,
    ''' saves it as a document in the documents subfolder, and then writes "1" to licenzaword.txt in
    ''' the INI folder as a marker that the document was produced. Without the template nothing is
    ''' written, including the marker.
    ''' </summary>
    Public Shared Sub Licenza_GeneraWord()
        On Error Resume Next
        Dim templatelicenza As String = IO.Path.Combine(Programma.Folder_Templates, "codiciabilitazione.docx")
        If Not IO.File.Exists(templatelicenza) Then Exit Sub

        Dim lsParams As New LoadSettings()
        lsParams.ApplicationFieldFormat = CType(7, ApplicationFieldFormat)
        Dim txt As New TXTextControl.TextControl
        txt.CreateControl()
        txt.Load(templatelicenza, StreamType.WordprocessingML, lsParams)
        ' Fields are matched on their first parameter, case-insensitively; fields with any other
        ' name keep the template text.
        For Each c As ApplicationField In txt.ApplicationFields
            Select Case c.Parameters(0).ToUpper
                Case "CODICE"
                    c.Text = CodiceAbilitazione()
                Case "SERIE"
                    c.Text = NUmeroSerieChiave()
                Case "INTESTATARIO"
                    c.Text = IntestatarioSplash()
            End Select
        Next
        Dim pathSave As String = IO.Path.Combine(My.Computer.FileSystem.SpecialDirectories.MyDocuments, "My RalvaLin")
        If Not IO.Directory.Exists(pathSave) Then IO.Directory.CreateDirectory(pathSave)
        Dim path As String = IO.Path.Combine(pathSave, "Installazione TERMOLOG.doc")
        GestoreTxtControl.SalvaFile(txt, path)
        templatelicenza = IO.Path.Combine(Programma.Folder_INI, "licenzaword.txt")
        File.WriteAllText(templatelicenza, "1")
    End Sub
    ''' <summary>
    ''' Starts the installer executable from the application folder, optionally passing "serial
    ''' code" as arguments, and waits for it to exit before showing the optional restart message. A
    ''' missing executable makes the method return silently.
    ''' </summary>
    Public Shared Sub AvviaLicenza(ByVal conMessaggio As Boolean, ByVal conParametri As Boolean)
        On Error Resume Next
        Dim strFileName As String = IO.Path.Combine(My.Application.Info.DirectoryPath, "INSTALLAZIONE.exe")
        If IO.File.Exists(strFileName) Then
            Dim myProcess As Process
            If conParametri Then
                Dim parametri As String = NUmeroSerieChiave() & " " & CodiceAbilitazione()
                myProcess = Process.Start(strFileName, parametri)
            Else
                myProcess = Process.Start(strFileName)
            End If
            If Not myProcess Is Nothing Then
                myProcess.WaitForExit()
                If conMessaggio Then
                    MsgBox("La licenza sarà attiva dal prossimo avvio di TERMOLOG",
                           MsgBoxStyle.Information Or MsgBoxStyle.MsgBoxSetForeground, "TERMOLOG")
                End If
            End If
        End If
    End Sub
#End Region

End Class

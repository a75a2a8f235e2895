' Runs the diagnosis variant of the envelope and plant calculations: the envelope is always the
' reference one for DIAGNOSI, it can be shown in the print form, and the plant is computed from
' it. EsitoCalcolo and S_DF_11660 carry a building category and a climate zone alongside a
' calculation outcome. Unlike the Legge 90 module, errors here are not suppressed and reach the
' caller. Option Compare Text makes string comparisons in this file case-insensitive.
Option Compare Text

Imports System.Windows.Forms
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.ClGlobal


Imports RensaTra
Imports System.Reflection

Module mdRisultati11660


    Private Const SCRIVI_TIMING As Boolean = False

    ''' <summary>
    ''' Outcome record whose category and climate zone default to non-residential and zone E. A
    ''' parallel set of the same fields, with its own flag, records the values for the case of a
    ''' fatal error while the envelope loads.
    ''' </summary>
    Class EsitoCalcolo
        Inherits ClGlobal.E_Esito

        Public Categoria As S_D_F.E_CATEGORIA_EDIFICIO
        Public ZonaClimatica As TERMOLOG.Archivi.Climatizzazione.E_ZONA_CLIMATICA
        Public VerificheImpianto() As String

        Public ConterrebbeFatalErrorInvolucro As Boolean 'fatal error in involucro caricamento
        Public ConterrebbeFatalErrorInvolucro_Categoria As S_D_F.E_CATEGORIA_EDIFICIO
        Public ConterrebbeFatalErrorInvolucro_ZonaClimatica As TERMOLOG.Archivi.Climatizzazione.E_ZONA_CLIMATICA
        Public ConterrebbeFatalErrorInvolucro_VerificheImpianto() As String

        Public AltriWarning() As String

        Public Sub New()
            'richiama il costruttore della classe base
            MyBase.new()

            Categoria = S_D_F.E_CATEGORIA_EDIFICIO.NON_RESIDENZIALE
            ZonaClimatica = Archivi.Climatizzazione.E_ZONA_CLIMATICA.E

            ConterrebbeFatalErrorInvolucro = False
            ConterrebbeFatalErrorInvolucro_Categoria = S_D_F.E_CATEGORIA_EDIFICIO.NON_RESIDENZIALE
            ConterrebbeFatalErrorInvolucro_ZonaClimatica = Archivi.Climatizzazione.E_ZONA_CLIMATICA.E

        End Sub
    End Class

   

    ''' <summary>
    ''' Adds a category and a climate zone to the base ESEGUI class; no defaults are set here.
    ''' </summary>
    Class S_DF_11660
        Inherits S_D_F.CALCOLO.ESEGUI

        Public Categoria As S_D_F.E_CATEGORIA_EDIFICIO

        Public ZonaClimatica As TERMOLOG.Archivi.Climatizzazione.E_ZONA_CLIMATICA

    End Class


    'funzioni di  calcolo senza perdite di tempo aggiungendo novità nelle classi
    Public Function CalcolaInvolucro(ByVal GUID As String, ByVal Edificio As TERMOLOG.Archivi.Edificio.Edificio, ByVal progettoCorrente As clProgetto, ByVal folderTemp As String, ByVal progressbar As Object, ByVal label As Windows.Forms.Label, ByVal StoCalcolando11663 As Boolean) As clInvolucro

        'On Error Resume Next

        Dim istanza As clInvolucro
        Dim CosaCalcolo As E_COSA_CALCOLO
        Dim Involucro As E_COME_CALCOLO_INVOLUCRO

        ' Fixed to the reference envelope of a DIAGNOSI run with LEGGE_90 scope, whatever the
        ' caller passes; progress is shown only when both the bar and the label are given.
        CosaCalcolo = E_COSA_CALCOLO.DIAGNOSI
        Involucro = E_COME_CALCOLO_INVOLUCRO.RIFERIMENTO

        istanza = New clInvolucro_2017(Edificio, progettoCorrente, folderTemp, GUID, E_QUANTO_CALCOLO.LEGGE_90, CosaCalcolo, Involucro)

        If (Not progressbar Is Nothing) AndAlso (Not label Is Nothing) Then
            istanza.MostraStato = True
            istanza.progressBar = progressbar
            istanza.lblStato = label
        End If
        istanza.CaricaDati_e_Calcola()

        Return istanza

    End Function


       Public Sub VisualizzaRisultati_Involucro(ByVal GUID As String, ByVal Edificio As TERMOLOG.Archivi.Edificio.Edificio, ByVal progettoCorrente As clProgetto, ByVal foldertemp As String, Optional ByRef IstanzaInvolucro As clInvolucro = Nothing)

        'On Error Resume Next

        IstanzaInvolucro = CalcolaInvolucro(GUID, Edificio, progettoCorrente, foldertemp, Nothing, Nothing, True)

        ' Computed without a progress display, then shown with three False options. If the form
        ' ends with Abort set, it is disposed and the sub returns at once.
        Dim frmStampa As New frmStampa_Involucro(IstanzaInvolucro, Edificio, foldertemp, False, False, False)
        frmStampa.ShowDialog()
        If frmStampa.Abort = True Then
            frmStampa.Dispose()
            Exit Sub
        End If
        frmStampa.Dispose()
        frmStampa = Nothing

    End Sub

    Public Function CalcolaImpianto_Legge90(ByVal CosaCalcolo As E_COSA_CALCOLO, Optional ByVal istanzaINVOLUCRO As clInvolucro = Nothing, Optional ByVal progressBar As Object = Nothing, Optional ByVal lblStato As Label = Nothing) As cl11300

        'On Error Resume Next

        Dim VV As cl11300

        VV = New cl11300_2017(String.Empty, TERMOLOG.Archivi.ClGlobal.edificio, TERMOLOG.Archivi.ClGlobal.prog, TERMOLOG.Archivi.ClGlobal.folderTemp, CosaCalcolo, "STATODIFATTO", "STATODIFATTO", True)
        VV.MostraStato = (progressBar IsNot Nothing) AndAlso (lblStato IsNot Nothing)

        VV.progressBar = progressBar
        VV.lblStato = lblStato

        Application.DoEvents()

        ' Opposite rule to the Legge 90 module: checks are skipped only when CosaCalcolo has the
        ' value 0.
        VV.SkipControlli = CosaCalcolo = 0

        VV.istanzaINVOLUCRO = istanzaINVOLUCRO
        If Not istanzaINVOLUCRO Is Nothing Then
            VV.StoCalcolandoConComuneTRENTO = istanzaINVOLUCRO.StoCalcolandoConComuneTRENTO
            ' Lombardia mode is forced off whenever an envelope is given; only the Trento flag is
            ' copied from it.
            VV.StoCalcolando_LOMBARDIA = False
        End If
        VV.CaricamentoDati_CalcoloIMPIANTO()

        CalcolaImpianto_Legge90 = VV

    End Function


End Module

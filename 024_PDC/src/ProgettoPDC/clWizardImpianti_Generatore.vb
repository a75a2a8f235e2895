' Models one heating, cooling or hot-water generator for the plant wizard, holding both its
' configuration and the results of a calculation. The constructors set defaults, and the typed
' constructor also names the unit and gives it one terminal and one connection. reset clears only
' the result fields, so inputs such as Potenza, COPsingolo or the temperature grids survive a
' recalculation. COP, heating power and EER come either from a linear correction around 7 degrees
' or from bilinear interpolation over the CopGue/PTU grids, whose axes are TFredda and TCalda.
' Persistence uses a hand-written XML reader and writer that must keep the same element order,
' plus a deep copy through binary serialization.
Namespace ProgettoPDC
''' <summary>
''' Serializable is needed by Clone, which copies the whole object graph with BinaryFormatter.
''' IXmlSerializable sends XML persistence to ReadXml and WriteXml below.
''' </summary>
<Serializable()> _
Public Class clWizardImpianti_Generatore
    Implements ICloneable
    Implements Xml.Serialization.IXmlSerializable

    Public sservita As Single

    Public diretto As Boolean
    Public immagine As String
    Public Nome As String


    Public Text As String
    Public GUID As String
    ''' <summary>
    ''' Set by the typed constructor to choose the default name. It is written by name with ToString
    ''' and read back with Enum.Parse, so renaming an enum member breaks saved files.
    ''' </summary>
    Public Tipo As clWizardImpianti_Generatori.E_GENERATORI
    ''' <summary>
    ''' getTemperaturaFluido returns 20 for any value other than PDCAcqua, whatever the terminals
    ''' are.
    ''' </summary>
    Public Sistema As E_SISTEMA_GENERAZIONE

    Enum E_SISTEMA_GENERAZIONE
        PDCAcqua
        PDCAria
    End Enum

    Public Descrizione As String
    Public idArchivio As Integer
    Public Terminali As clWizardImpianti_TerminaliDiGeneratore
    Public Connessioni As clWizardImpianti_Connessioni
    ''' <summary>
    ''' Drives the fluid temperature in getTemperaturaFluido and the radiator/fan-coil derating in
    ''' CalcolaCOP and CalcolaPotenza.
    ''' </summary>
    Public tipoTerminali As E_TERMINALI
    ''' <summary>
    ''' Letter combinations are decoded by ServeH, ServeW and ServeC. For example, HC serves heating
    ''' and cooling but not hot water.
    ''' </summary>
    Public Servizi As E_SERVIZI
    Public Potenza As Single
    Public PotenzaFreddo As Single
    Public EERsingolo As Single
    Public COPsingolo As Single
    ''' <summary>
    ''' Row index follows the position in TFredda and column index follows the position in TCalda.
    ''' The grid must therefore be at least TFredda.Count by TCalda.Count for the interpolation to
    ''' read real values.
    ''' </summary>
    Public CopGue(,) As Double
    ''' <summary>
    ''' Same layout as CopGue, read by calcolaPotenzaH instead of CalcolaCOP.
    ''' </summary>
    Public PTU(,) As Double
    ''' <summary>
    ''' FindMaxIndex treats the first and last entries as the bounds, so both axis lists are
    ''' expected in ascending order. It also briefly appends to and removes from them during a
    ''' lookup.
    ''' </summary>
    Public TFredda As List(Of Double)
    Public TCalda As List(Of Double)
    Public PotenzaAssorbita As Single
    Public Batteria As Boolean
    ''' <summary>
    ''' numero di generatori
    ''' </summary>
    ''' <remarks></remarks>
    Public numero As Integer
    Public funzionamento As E_FUNZIONAMENTO
    Public tipoimpianto As E_TIPO_IMPIANTO
    ''' <summary>
    ''' TUTTE_UI makes servoIlLocale answer True without looking at Connessioni.
    ''' </summary>
    Public connessione As E_CONNESSIONE
    Public tipofotovoltaico As E_IMPIANTO_FOTOVOLTAICO
    Public termostatiche As Boolean
    Public numTerminali As Integer
    Public installazione As E_INSTALLAZIONE
    Public wpompe As Single
    Public ricircolo As Boolean
    Public wricircolo As Single
    Public ripartito As Boolean
    ''' <summary>
    ''' Volume servito 
    ''' </summary>
    ''' <remarks></remarks>
    Public volServito As Single
    ''' <summary>
    ''' temperatura di funzionamento della sorgente funzionante al minimo
    ''' </summary>
    ''' <remarks></remarks>
    Public Tf As Single
    ''' <summary>
    ''' temperatura della sorgente alla quale lavora il generatore
    ''' </summary>
    ''' <remarks></remarks>
    Public Tr As Single
    Public Reversibile As Boolean
    Public kboll As Single
    Public volAccumulo As Single
    Public nomefile As String
    Public ventilazione As Integer
    Public welutaripresa As Single
    Public welutamandata As Single
    Public UTA As Boolean
    Public ventilazioneTuttaria As E_VENTILAZIONE_TUTTARIA
    Public waux As Single
    Public idAccumulo As Integer
    ''' <summary>
    ''' gradi sud ovest da 0 a 360
    ''' </summary>
    ''' <remarks></remarks>
    Public Azimuth As Single
    Public Inclinazione As Single
    Public CentraleSolareTermico As String
    Public areaPannello As Single
    Public nomepannello As String
    Public kpv As Single
    Public idBackup As Integer
    Public Antilegionella As Integer
    Public MantieneTerminali As Integer
    Public puntaACS As Integer
    Public matSerpentina As Integer
    Public Vacc As Single
    Public s As Single
    Public Pacs As Single

    Public Enum E_VENTILAZIONE_TUTTARIA
        DOPPIOFLUSSOCON
        DOPPIOFLUSSOSENZA
        SINGOLOFLUSSO
    End Enum

    Public Enum E_TIPO_IMPIANTO
        centralizzato
        termoautonomo
    End Enum

    Public Enum E_CONNESSIONE
        TUTTE_UI
        UNASOLA_UI_ZONA
        SELEZIONE_ZONE
        CENTRALE_IDENTICA
    End Enum

    Public Enum E_FUNZIONAMENTO
        SINGOLO
        CASCATA
        PARALLELO
    End Enum

    Public Enum E_IMPIANTO_FOTOVOLTAICO
        E_GRID
        E_STORAGE
        E_STANDALONE
    End Enum

    Public Enum E_SERVIZI
        H
        W
        HW
        C
        HC
        HCW
    End Enum

    Public Enum E_TERMINALI
        RADIATORI
        PANNELLIRADIANTI
        VENTILCONVETTORIOFANCOIL
        PANNELLIRADIANTIERADIATORI
        VENTILCONVETTORIERADIATORI

    End Enum

    ''' <summary>
    ''' Picks a fixed fluid temperature. Non-water systems get 20, radiant panels (alone or with
    ''' radiators) get 35, and every other terminal type gets 55.
    ''' </summary>
    Public Function getTemperaturaFluido() As Single
        If Sistema <> E_SISTEMA_GENERAZIONE.PDCAcqua Then
            Return 20.0#
        End If
        If tipoTerminali = E_TERMINALI.PANNELLIRADIANTI OrElse _
                   tipoTerminali = E_TERMINALI.PANNELLIRADIANTIERADIATORI Then
            Return 35.0#
        Else
            Return 55.0#
        End If
    End Function
    ''' <summary>
    ''' Tells whether this generator serves the zone with the given GUID, by comparing it with the
    ''' guidZona of each connection.
    ''' </summary>
    Public Function servoIlLocale(ByVal guidloc As String) As Boolean


        If connessione = E_CONNESSIONE.TUTTE_UI Then Return True

        ' Only reached for the other connection modes; an empty Connessioni collection makes the
        ' answer False.
        For Each c As clWizardImpianti_Connessione In Connessioni
            If c.guidZona = guidloc Then Return True

        Next
        Return False
    End Function


    Public Enum E_INSTALLAZIONE
        INTERNO
        ESTERNO
        CENTRALE
    End Enum

    ''' <summary>
    ''' Parameterless constructor, also needed when the object is rebuilt from XML. It leaves
    ''' Terminali and Connessioni empty and gives each instance a fresh GUID, which ReadXml later
    ''' overwrites.
    ''' </summary>
    Public Sub New()
        GUID = System.Guid.NewGuid.ToString
        Tipo = clWizardImpianti_Generatori.E_GENERATORI.Nullo
        Nome = "Nuovo generatore"
        Terminali = New clWizardImpianti_TerminaliDiGeneratore
        Connessioni = New clWizardImpianti_Connessioni
        idArchivio = 0
        Servizi = E_SERVIZI.H
        numero = 1
        installazione = E_INSTALLAZIONE.ESTERNO
        funzionamento = E_FUNZIONAMENTO.SINGOLO
        numTerminali = 1
        Sistema = E_SISTEMA_GENERAZIONE.PDCAcqua
        idAccumulo = -1 'ac virtuale

        ' reset sets PCIVecchioCombustibile back to 0, not to this 9.45, so this value exists only
        ' until the first reset.
        CombustibileVirtuale = "Metano"
        PCIVecchioCombustibile = 9.45

        puntaACS = 7

    End Sub
    ''' <summary>
    ''' MyClass.New runs the defaults first, so each Case only overrides what differs. Unlisted
    ''' types keep "Nuovo generatore" and Servizi H.
    ''' </summary>
    Public Sub New(ByVal _tipo As clWizardImpianti_Generatori.E_GENERATORI)
        MyClass.New()
        Tipo = _tipo
        Select Case Tipo
            Case clWizardImpianti_Generatori.E_GENERATORI.Caldaia
                Nome = "Caldaia"
            Case clWizardImpianti_Generatori.E_GENERATORI.CaminoStufa
                Nome = "Camino"
            Case clWizardImpianti_Generatori.E_GENERATORI.TermoconvettoreElettrico
                Nome = "Termoconvettore"
            Case clWizardImpianti_Generatori.E_GENERATORI.TermoconvettoreGas
                Nome = "Termoconvettore a gas"
            Case clWizardImpianti_Generatori.E_GENERATORI.Biomassa
                Nome = "Biomassa"
            Case clWizardImpianti_Generatori.E_GENERATORI.AriaCalda
                Nome = "Generatore ad aria calda"
            Case clWizardImpianti_Generatori.E_GENERATORI.PDC
                Nome = "PDC"
            Case clWizardImpianti_Generatori.E_GENERATORI.Split
                Nome = "Nuovo split"
                Servizi = E_SERVIZI.HC
            Case clWizardImpianti_Generatori.E_GENERATORI.Ibrido
                Nome = "Ibrido"
            Case clWizardImpianti_Generatori.E_GENERATORI.Geotermia
                Nome = "PDC geotermica"
            Case clWizardImpianti_Generatori.E_GENERATORI.VRFVRV
                Nome = "Nuovo VRF"
                Servizi = E_SERVIZI.HC
            Case clWizardImpianti_Generatori.E_GENERATORI.Teleriscaldamento
                Nome = "Teleriscaldamento"
            Case clWizardImpianti_Generatori.E_GENERATORI.MacchinaFrigo
                Nome = "Nuova macchina frigo"
                Servizi = E_SERVIZI.C
            Case clWizardImpianti_Generatori.E_GENERATORI.ScaldaAcquaGasGasolio
                Nome = "Scalda acqua a gas"
            Case clWizardImpianti_Generatori.E_GENERATORI.BoilerElettrico
                Nome = "Boiler"
            Case clWizardImpianti_Generatori.E_GENERATORI.ScaldaAcquaPDC
                Nome = "Scalda acqua a PDC"
            Case clWizardImpianti_Generatori.E_GENERATORI.Tuttaria
                Nome = "Impianto a tutt'aria"
            Case clWizardImpianti_Generatori.E_GENERATORI.AriaPrimaria
                Nome = "Impianto ad aria primaria"
            Case clWizardImpianti_Generatori.E_GENERATORI.MicroCogenerazione
                Nome = "Microcogenerazione"
            Case clWizardImpianti_Generatori.E_GENERATORI.SolareTermico
                Nome = "Solare termico"
                ' Solar types start with idArchivio -1 instead of 0 and a 30-degree tilt;
                ' photovoltaic also gets a 3 kW default.
                idArchivio = -1
                Inclinazione = 30
            Case clWizardImpianti_Generatori.E_GENERATORI.Fotovoltaico
                Nome = "Solare fotovoltaico"
                idArchivio = -1
                Potenza = 3.0 ' kW
                Inclinazione = 30

        End Select
        ' Suffix added after the switch. For example, Split gives "Nuovo split 1" with Servizi HC.
        Nome &= " 1"
        ' Unlike the parameterless constructor, typed creation always starts with one terminal and
        ' one connection, both built with "-".
        Terminali.Add(New clWizardImpianti_TerminaleDiGeneratore("-"))
        Connessioni.Add(New clWizardImpianti_Connessione("-"))
    End Sub

    Public COPmedio As Single
    Public EERmedio As Single
    Public CostoIntervento As Single
    Public ConsumoVirtuale As Single
    Public CO2CombustibileVirtuale As Single
    Public CombustibileVirtuale As String
    Public PCIVecchioCombustibile As Single
    Public fattoreco2CombustibileVirtuale As Single



    Public Consumo As Single
    ''' <summary>
    ''' Per-key load tables filled elsewhere. reset replaces them with new empty dictionaries rather
    ''' than clearing them.
    ''' </summary>
    Public Carico As New Dictionary(Of String, Single)
    Public CaricoC As New Dictionary(Of String, Single)


    Public CO2Combustibile As Single
    Public Combustibile As String
    Public PCI As Single
    Public fattoreco2Combustibile As Single
    Public RendimentoTerminali As Single
    ''' <summary>
    ''' Twelve slots (0 to 11) per service. QhndT, QwndT and QcndT sum them, and reset reallocates
    ''' them at the same size.
    ''' </summary>
    Public qhnd(11) As Single
    Public qwnd(11) As Single
    Public qcnd(11) As Single

    Public QhndDisAvanzo(11) As Single
    Public PhDisAvanzo(11) As Single


    Public QwndDisAvanzo(11) As Single
    Public PwDisAvanzo(11) As Single

    ''' <summary>
    ''' energia elettrica per usi diversi da ventilazione
    ''' </summary>
    ''' <remarks></remarks>
    Public EnergiaElettricaAux As Single
    Public RendimentoDistribuzione As Single
    Public RendimentoGenerazione As Single
    Public RendimentoGenerazioneFreddo As Single
    Public RendimentoComplessivo As Single
    Public fattoreco2EnergiaElettrica As Single
    Public Co2EnergiaElettricaAux As Single
    Public Alberi As Single

    Public EnEl_H(11) As Single

    Public EnEl_W(11) As Single

    Public EnEl_C(11) As Single

    Public qpdc As Single
    Public Snecessaria As Single
    Public qTerm As Single
    Public wel As Single
    Public Sdisponibile As Single

    Public qter As Single


    ''' <summary>
    ''' Installed and available power tables keyed by string. Like Carico, reset swaps each one for
    ''' a new dictionary.
    ''' </summary>
    Public potInstH As New Dictionary(Of String, Single)
    Public potInstC As New Dictionary(Of String, Single)
    Public potInstW As New Dictionary(Of String, Single)
    Public potDispH2 As New Dictionary(Of String, Single)
    Public potDispH As New Dictionary(Of String, Single)
    Public potDispC As New Dictionary(Of String, Single)
    Public potDispW As New Dictionary(Of String, Single)
    Public poth As Single
    Public potw As Single
    Public potc As Single
    ''' <summary>
    ''' Side output of CalcolaCOP and CalcolaPotenza, equal to one minus the derating factor
    ''' applied. That is 0.25 for radiators (×0.75), 0.35 for fan coils (×0.65), and 1 otherwise.
    ''' </summary>
    Public CorreggiCOP As Single

    ''' <summary>
    ''' Totals all twelve qhnd slots. Under Resume Next a failing addition is skipped, so the sum
    ''' covers only the slots that could be read.
    ''' </summary>
    Public ReadOnly Property QhndT As Single
        Get
            On Error Resume Next
            Dim q As Single = 0

            For i As Integer = 0 To 11 ' idpartenza
                q += qhnd(i)
            Next
            Return q
        End Get
    End Property


    Public ReadOnly Property QwndT As Single
        Get
            On Error Resume Next
            Dim q As Single = 0

            For i As Integer = 0 To 11 ' idpartenza
                q += qwnd(i)
            Next
            Return q
        End Get
    End Property
    Public ReadOnly Property QcndT As Single
        Get
            On Error Resume Next
            Dim q As Single = 0

            For i As Integer = 0 To 11 ' idpartenza
                q += qcnd(i)
            Next
            Return q
        End Get
    End Property
    ''' <summary>
    ''' Every Case branch is empty, so the result is 1 whatever tipoTerminali is.
    ''' </summary>
    Public Function rendimentoEmissione() As Single
        Select Case tipoTerminali
            Case E_TERMINALI.PANNELLIRADIANTI, _
                 E_TERMINALI.PANNELLIRADIANTIERADIATORI
            Case E_TERMINALI.RADIATORI, _
                 E_TERMINALI.VENTILCONVETTORIERADIATORI
        End Select


        Return 1


    End Function

    ''' <summary>
    ''' Linear COP model around 7 degrees, raised by 1/11 per degree. For example, COPsingolo 3.5 at
    ''' T = -4 gives 3.5 − 1 = 2.5, and radiators make that 1.875 with CorreggiCOP 0.25. Radiant
    ''' panels and panels-plus-radiators keep the unscaled value.
    ''' </summary>
    Public Function CalcolaCOP(ByVal T As Single)
        On Error Resume Next
        Dim beta As Single = 1 / 11
        Dim cop1 As Single = COPsingolo + (beta * (T - 7))
        CorreggiCOP = 1
        Select Case tipoTerminali
            Case E_TERMINALI.PANNELLIRADIANTI
            Case E_TERMINALI.RADIATORI
                cop1 *= 0.75
                CorreggiCOP = 0.25
            Case E_TERMINALI.PANNELLIRADIANTIERADIATORI
            Case E_TERMINALI.VENTILCONVETTORIOFANCOIL
                cop1 *= 0.65
                CorreggiCOP = 0.35
        End Select
        Return cop1
    End Function

    ''' <summary>
    ''' Same shift applied to Potenza. For example, Potenza 10 at T = -4 gives 9, and a fan-coil
    ''' setup scales this to 5.85 and sets CorreggiCOP to 0.35. It overwrites whatever CorreggiCOP
    ''' the last COP call left.
    ''' </summary>
    Public Function CalcolaPotenza(ByVal T As Single)
        On Error Resume Next
        Dim beta As Single = 1 / 11
        Dim p As Single = Potenza + (beta * (T - 7))
        CorreggiCOP = 1

        Select Case tipoTerminali
            Case E_TERMINALI.PANNELLIRADIANTI
            Case E_TERMINALI.RADIATORI
                p *= 0.75
                CorreggiCOP = 0.25
            Case E_TERMINALI.PANNELLIRADIANTIERADIATORI

            Case E_TERMINALI.VENTILCONVETTORIOFANCOIL
                p *= 0.65
                CorreggiCOP = 0.35
        End Select
        Return p
    End Function

    ''' <summary>
    ''' Four EER values, one per quarter of PotenzaFreddo, read by calcolaEER.
    ''' </summary>
    Public RAFF_EER(3) As Single

    ''' <summary>
    ''' Chooses an EER by load band. With PotenzaFreddo 8, a load of 3 falls in (2, 4] and returns
    ''' RAFF_EER(1), while a load of 7 falls above 6 and returns RAFF_EER(3).
    ''' </summary>
    Public Function calcolaEER(ByVal potenza As Single) As Single
        On Error Resume Next
        Select Case True
            Case potenza <= PotenzaFreddo * 0.25
                Return RAFF_EER(0)
            Case potenza > PotenzaFreddo * 0.25 And potenza <= PotenzaFreddo * 0.5
                Return RAFF_EER(1)
            Case potenza > PotenzaFreddo * 0.5 And potenza <= PotenzaFreddo * 0.75
                Return RAFF_EER(2)
            Case potenza > 0.75 * PotenzaFreddo
                Return RAFF_EER(3)
            ' Reached only when no comparison holds, as with a NaN load or capacity.
            Case Else
                Return RAFF_EER(0)
        End Select
    End Function

    ''' <summary>
    ''' Bilinear interpolation of CopGue. The parameters share their names with the fields, which VB
    ''' does not tell apart by case, so the fields are reached through Me. Outside the axis range,
    ''' the first or last segment is extended linearly.
    ''' </summary>
    Public Function CalcolaCOP(ByVal tfredda As Single, ByVal tcalda As Single) As Single
        On Error Resume Next


        ' The grid is used only when at least one axis has two or more points. Otherwise it falls
        ' back to the single-temperature model, which ignores tcalda and also sets CorreggiCOP.
        If Me.TFredda.Count <= 1 AndAlso Me.TCalda.Count <= 1 Then Return CalcolaCOP(tfredda)
        'assumiamo piu temperature fredda che calda
        Dim indf1 As Integer = FindMaxIndex(Me.TFredda, tfredda)
        Dim indf2 As Integer = indf1 + 1
        ' With a one-point axis both indices coincide, dt becomes 0, and that axis contributes no
        ' slope.
        If indf2 = Me.TFredda.Count Then indf2 = indf1
        Dim indc1 As Integer = FindMaxIndex(Me.TCalda, tcalda)
        Dim indc2 As Integer = indc1 + 1
        If indc2 = Me.TCalda.Count Then indc2 = indc1

        Dim cop11 As Double = CopGue(indf1, indc1)
        Dim cop12 As Double = CopGue(indf2, indc1)
        Dim cop21 As Double = CopGue(indf1, indc2)
        Dim cop22 As Double = CopGue(indf2, indc2)

        ' First interpolates along the cold axis on both hot rows (x1 and x2), then between them
        ' along the hot axis. Example: TFredda {-7,2,7}, TCalda {35,45}, CopGue 3, 3.9 / 2.5, 3.4
        ' at (0, 40) gives x1 3.7, x2 3.2, result 3.45.
        Dim dt As Double = Me.TFredda(indf2) - Me.TFredda(indf1)
        Dim beta As Double

        If dt <> 0.0# Then beta = (cop12 - cop11) / dt

        Dim x1 As Double = cop11
        If dt <> 0.0# Then x1 += beta * (tfredda - Me.TFredda(indf1))

        If dt <> 0.0# Then beta = (cop22 - cop21) / dt

        Dim x2 As Double = cop21
        If dt <> 0.0# Then x2 += beta * (tfredda - Me.TFredda(indf1))
        ' Slope between the two partial results across the hot-axis segment; when dt is 0, finale
        ' stays x1.
        dt = Me.TCalda(indc2) - Me.TCalda(indc1)
        If dt <> 0.0# Then beta = (x2 - x1) / dt
        Dim finale As Double = x1
        If dt <> 0.0# Then finale += beta * (tcalda - Me.TCalda(indc1))


        Return finale


    End Function

    ''' <summary>
    ''' Same bilinear scheme as CalcolaCOP, applied to the PTU power grid.
    ''' </summary>
    Public Function calcolaPotenzaH(ByVal tfredda As Single, ByVal tcalda As Single) As Single
        On Error Resume Next


        ' The fallback returns the nominal Potenza as it is, without the temperature shift that
        ' CalcolaPotenza applies.
        If Me.TFredda.Count <= 1 AndAlso Me.TCalda.Count <= 1 Then Return Potenza
        'assumiamo piu temperature fredda che calda
        Dim indf1 As Integer = FindMaxIndex(Me.TFredda, tfredda)
        Dim indf2 As Integer = indf1 + 1
        If indf2 = Me.TFredda.Count Then indf2 = indf1
        Dim indc1 As Integer = FindMaxIndex(Me.TCalda, tcalda)
        Dim indc2 As Integer = indc1 + 1
        If indc2 = Me.TCalda.Count Then indc2 = indc1

        Dim cop11 As Double = PTU(indf1, indc1)
        Dim cop12 As Double = PTU(indf2, indc1)
        Dim cop21 As Double = PTU(indf1, indc2)
        Dim cop22 As Double = PTU(indf2, indc2)

        Dim dt As Double = Me.TFredda(indf2) - Me.TFredda(indf1)
        Dim beta As Double

        If dt <> 0.0# Then beta = (cop12 - cop11) / dt

        Dim x1 As Double = cop11
        If dt <> 0.0# Then x1 += beta * (tfredda - Me.TFredda(indf1))

        If dt <> 0.0# Then beta = (cop22 - cop21) / dt

        Dim x2 As Double = cop21
        If dt <> 0.0# Then x2 += beta * (tfredda - Me.TFredda(indf1))
        dt = Me.TCalda(indc2) - Me.TCalda(indc1)
        If dt <> 0.0# Then beta = (x2 - x1) / dt
        Dim finale As Double = x1
        If dt <> 0.0# Then finale += beta * (tcalda - Me.TCalda(indc1))


        Return finale


    End Function


    ''' <summary>
    ''' Returns the index i such that valori(i) ≤ valore ≤ valori(i+1), clamped so i+1 stays a valid
    ''' index when possible. valori must not be empty. For example, {-7,2,7} gives 1 for 5, 0 for
    ''' -10, and 1 for 10.
    ''' </summary>
    Private Function FindMaxIndex(ByVal valori As List(Of Double), ByVal valore As Double) As Integer

        ' At or below the first value the first segment is used, which lets callers extrapolate
        ' below the range.
        If valore <= valori(0) Then Return 0
        ' At or above the last value the last segment is used; a one-element list has only index
        ' 0.
        If valore >= valori(valori.Count - 1) Then
            If valori.Count = 1 Then Return 0
            Return valori.Count - 2
        End If

        ' Duplicates the last value for the length of the scan. The caller's list grows during the
        ' loop and is restored afterwards.
        valori.Add(valori(valori.Count - 1))
        Dim i As Integer
        For i = 0 To valori.Count - 2
            If valori(i) <= valore AndAlso valori(i + 1) >= valore Then
                Exit For

            End If

        Next
        ' Removes the duplicate again, so valori leaves with the count it arrived with.
        valori.RemoveAt(valori.Count - 1)
        Return i


    End Function

    ''' <summary>
    ''' Only result fields are cleared. Configuration and performance data are left untouched, so a
    ''' new calculation can follow straight away.
    ''' </summary>
    Public Sub reset()
        ' questo metodo azzera i risultati

        Vacc = 0.0#
        Pacs = 0.0#
        s = 0.0#

        ConsumoVirtuale = 0.0#
        PCIVecchioCombustibile = 0.0#
        fattoreco2CombustibileVirtuale = 0.0#


        Consumo = 0.0#
        COPmedio = 0.0#
        EERmedio = 0.0#
        CO2Combustibile = 0.0#
        CO2CombustibileVirtuale = 0.0#
        PCI = 0.0#
        fattoreco2Combustibile = 0.0#
        RendimentoTerminali = 0.0#
        EnergiaElettricaAux = 0.0#
        RendimentoDistribuzione = 0.0#
        RendimentoGenerazione = 0.0#
        RendimentoGenerazioneFreddo = 0.0#
        RendimentoComplessivo = 0.0#
        fattoreco2EnergiaElettrica = 0.0#
        Co2EnergiaElettricaAux = 0.0#
        Alberi = 0.0#

        qpdc = 0.0#
        Snecessaria = 0.0#
        qTerm = 0.0#
        wel = 0.0#
        Sdisponibile = 0.0#

        qter = 0.0#

        sservita = 0
        ' New instances are created instead of clearing the old ones, so anything still holding
        ' the old dictionaries or arrays keeps the previous results.
        Carico = New Dictionary(Of String, Single)
        CaricoC = New Dictionary(Of String, Single)

        qhnd = New Single(11) {}
        qwnd = New Single(11) {}
        qcnd = New Single(11) {}


        QhndDisAvanzo = New Single(11) {}
        PhDisAvanzo = New Single(11) {}


        QwndDisAvanzo = New Single(11) {}
        PwDisAvanzo = New Single(11) {}

        EnEl_H = New Single(11) {}
        EnEl_W = New Single(11) {}

        EnEl_C = New Single(11) {}


        potInstH = New Dictionary(Of String, Single)
        potInstC = New Dictionary(Of String, Single)
        potInstW = New Dictionary(Of String, Single)
        potDispH = New Dictionary(Of String, Single)

        potDispH2 = New Dictionary(Of String, Single)

        potDispW = New Dictionary(Of String, Single)
        potDispC = New Dictionary(Of String, Single)

        poth = 0.0#
        potc = 0.0#
        potw = 0.0#
    End Sub

    ''' <summary>
    ''' Display text such as "Caldaia 1 [H]", using the enum member name of Servizi.
    ''' </summary>
    Public ReadOnly Property Title() As String
        Get
            Return String.Format("{0} [{1}]", Nome, Servizi.ToString)
        End Get
    End Property
    ''' <summary>
    ''' Hot water is served by W, HW and HCW.
    ''' </summary>
    Public ReadOnly Property ServeW As Boolean
        Get
            Return Servizi = E_SERVIZI.HCW OrElse Servizi = E_SERVIZI.W OrElse Servizi = E_SERVIZI.HW
        End Get
    End Property
    ''' <summary>
    ''' Cooling is served by C, HC and HCW.
    ''' </summary>
    Public ReadOnly Property ServeC As Boolean
        Get
            Return Servizi = E_SERVIZI.HCW OrElse Servizi = E_SERVIZI.C OrElse Servizi = E_SERVIZI.HC
        End Get
    End Property
    ''' <summary>
    ''' Heating is served by every combination that contains H: H, HW, HC and HCW.
    ''' </summary>
    Public ReadOnly Property ServeH As Boolean
        Get
            Return Servizi = E_SERVIZI.HCW OrElse Servizi = E_SERVIZI.H OrElse Servizi = E_SERVIZI.HW OrElse Servizi = E_SERVIZI.HC
        End Get
    End Property
    ''' <summary>
    ''' Only Caldaia has an image; CaminoStufa and every other type return Nothing.
    ''' </summary>
    ReadOnly Property Icona() As Image
        Get
            Select Case Tipo

                Case clWizardImpianti_Generatori.E_GENERATORI.Caldaia
                    Return Global.PDC.My.Resources.Resources.caldaia2
                Case clWizardImpianti_Generatori.E_GENERATORI.CaminoStufa

            End Select
            Return Nothing
        End Get
    End Property
#Region "serializzazione"

    ''' <summary>
    ''' Deep copy through an in-memory binary round trip. Every object reachable from the fields
    ''' must be serializable, and the copy keeps the same GUID.
    ''' </summary>
    Function Clone() As Object Implements System.ICloneable.Clone
        Dim strm As New IO.MemoryStream
        Dim bf As New Runtime.Serialization.Formatters.Binary.BinaryFormatter
        bf.Serialize(strm, Me)
        strm.Seek(0, IO.SeekOrigin.Begin)
        Dim temp As clWizardImpianti_Generatore = bf.Deserialize(strm)
        strm.Close()
        Return temp
    End Function

    ''' <summary>
    ''' Returning Nothing is the usual IXmlSerializable answer when no schema is supplied.
    ''' </summary>
    Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
        Return Nothing
    End Function


    ''' <summary>
    ''' Reads elements in a fixed order. Most ReadElementString calls take no name, so they accept
    ''' whatever element comes next. The sequence must therefore mirror WriteXml exactly, and only
    ''' img, terminali, connessioni, s1, nf, a1 and a2 may be missing.
    ''' </summary>
    Public Sub ReadXml(ByVal reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
        ' On an unnamed node, such as the reader's start state, it advances once so the G element
        ' can be recognised.
        If reader.Name = "" Then reader.Read()
        If reader.Name = "G" Then
            reader.ReadStartElement("G")
            Nome = reader.ReadElementString("Nome")
            ' img is optional because WriteXml omits it when immagine is empty.
            If reader.Name = "img" Then
                immagine = reader.ReadElementString("img")

            Else ' per compatibilita diff file terminali
                immagine = ""
            End If
            Text = reader.ReadElementString("Text")
            GUID = reader.ReadElementString("GUID")
            ' Tipo was written by member name, so it is parsed by name here.
            Tipo = [Enum].Parse(GetType(clWizardImpianti_Generatori.E_GENERATORI), reader.ReadElementString("Tipo"))
            Descrizione = reader.ReadElementString("Descrizione")
            idArchivio = Integer.Parse(reader.ReadElementString("idArchivio"))
            ' Enums and booleans are converted implicitly from the text. WriteXml stores these
            ' enums as numbers and booleans as True/False, which converts straight back.
            tipoTerminali = reader.ReadElementString
            Servizi = reader.ReadElementString
            ' Val reads only a period as the decimal separator, matching the culture-independent
            ' output of Str in WriteXml.
            Potenza = Val(reader.ReadElementString)
            PotenzaFreddo = Val(reader.ReadElementString)
            COPsingolo = Val(reader.ReadElementString)
            EERsingolo = Val(reader.ReadElementString)
            PotenzaAssorbita = Val(reader.ReadElementString)
            Batteria = reader.ReadElementString
            numero = reader.ReadElementString
            funzionamento = reader.ReadElementString
            connessione = reader.ReadElementString
            tipofotovoltaico = reader.ReadElementString
            termostatiche = reader.ReadElementString
            numTerminali = reader.ReadElementString
            installazione = reader.ReadElementString
            wpompe = Val(reader.ReadElementString)
            ricircolo = reader.ReadElementString
            wricircolo = Val(reader.ReadElementString)
            ripartito = reader.ReadElementString

            volServito = Val(reader.ReadElementString)
            Tf = Val(reader.ReadElementString)

            Tr = Val(reader.ReadElementString)
            Reversibile = reader.ReadElementString
            ventilazione = reader.ReadElementString
            welutaripresa = Val(reader.ReadElementString)
            welutamandata = Val(reader.ReadElementString)
            waux = Val(reader.ReadElementString)
            ventilazioneTuttaria = reader.ReadElementString
            UTA = reader.ReadElementString
            Sistema = reader.ReadElementString
            diretto = reader.ReadElementString
            idAccumulo = reader.ReadElementString

            Azimuth = Val(reader.ReadElementString)
            Inclinazione = Val(reader.ReadElementString)
            CentraleSolareTermico = reader.ReadElementString
            kboll = Val(reader.ReadElementString)
            volAccumulo = Val(reader.ReadElementString)
            areaPannello = Val(reader.ReadElementString)
            nomepannello = reader.ReadElementString
            kpv = Val(reader.ReadElementString)


            ' The nested collections read their own content; the closing tag is consumed here only
            ' if the reader is left on it.
            If reader.Name = "terminali" Then

                reader.ReadStartElement("terminali")
                Terminali = New clWizardImpianti_TerminaliDiGeneratore
                Terminali.ReadXml(reader)
                If reader.Name = "terminali" AndAlso reader.NodeType = Xml.XmlNodeType.EndElement Then reader.ReadEndElement()
            End If
            If reader.Name = "connessioni" Then
                reader.ReadStartElement("connessioni")
                Connessioni = New clWizardImpianti_Connessioni
                Connessioni.ReadXml(reader)
                If reader.Name = "connessioni" AndAlso reader.NodeType = Xml.XmlNodeType.EndElement Then reader.ReadEndElement()
            End If
            ' Written as a number under "tt" and read here without a name check.
            tipoimpianto = reader.ReadElementString

            idBackup = reader.ReadElementString
            MantieneTerminali = reader.ReadElementString
            Antilegionella = reader.ReadElementString
            ' Trailing optional elements fall back to defaults when absent. puntaACS 7 matches the
            ' constructor.
            If reader.Name = "s1" Then
                CostoIntervento = Val(reader.ReadElementString)
            Else
                CostoIntervento = 0.0#
            End If

            If reader.Name = "nf" Then
                nomefile = reader.ReadElementString
            Else
                nomefile = ""
            End If
            If reader.Name = "a1" Then
                puntaACS = reader.ReadElementString
            Else
                puntaACS = 7
            End If
            If reader.Name = "a2" Then
                matSerpentina = reader.ReadElementString
            Else
                matSerpentina = 0
            End If

            ' Closes the G element; reading stops here, so any extra elements must come before
            ' this point.
            reader.ReadEndElement()

        End If

    End Sub

    ''' <summary>
    ''' Writes the same order that ReadXml expects. A new field must be added at the matching
    ''' position in both, preferably at the end and read under a name check, so older files still
    ''' load.
    ''' </summary>
    Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
        writer.WriteStartElement("G")
        writer.WriteElementString("Nome", Nome)
        ' An empty or Nothing immagine is skipped, since VB treats Nothing as equal to "".
        If immagine <> "" Then
            writer.WriteElementString("img", immagine)
        End If

        writer.WriteElementString("Text", Text)
        writer.WriteElementString("GUID", GUID)
        writer.WriteElementString("Tipo", Tipo.ToString)

        writer.WriteElementString("Descrizione", Descrizione)
        writer.WriteElementString("idArchivio", idArchivio.ToString)
        ' Enums passed as strings are converted to their numeric value, not their name, unlike
        ' Tipo above.
        writer.WriteElementString("tipoTerminali", tipoTerminali)
        writer.WriteElementString("Servizi", Servizi)
        ' Str always writes a period as the decimal separator (with a leading space for positive
        ' values), keeping files portable between cultures.
        writer.WriteElementString("Potenza", Str(Potenza))
        writer.WriteElementString("Potenzaf", Str(PotenzaFreddo))
        writer.WriteElementString("SCOP", Str(COPsingolo))
        writer.WriteElementString("SEER", Str(EERsingolo))
        writer.WriteElementString("PotenzaAss", Str(PotenzaAssorbita))
        writer.WriteElementString("Batteria", Batteria)
        writer.WriteElementString("numero", numero)
        writer.WriteElementString("funzionamento", funzionamento)
        writer.WriteElementString("connessione", connessione)
        writer.WriteElementString("tipofotovoltaico", tipofotovoltaico)
        writer.WriteElementString("termostatiche", termostatiche)
        writer.WriteElementString("numTerminali", numTerminali)
        writer.WriteElementString("installazione", installazione)
        writer.WriteElementString("wpompe", Str(wpompe))
        writer.WriteElementString("ricircolo", ricircolo)
        writer.WriteElementString("wricircolo", Str(wricircolo))
        writer.WriteElementString("ripartito", ripartito)

        writer.WriteElementString("volServito", Str(volServito))
        writer.WriteElementString("Tf", Str(Tf))

        writer.WriteElementString("Tr", Str(Tr))
        writer.WriteElementString("Reversibile", Reversibile)
        writer.WriteElementString("ventilazione", ventilazione)
        writer.WriteElementString("welutaripresa", Str(welutaripresa))
        writer.WriteElementString("welutamandata", Str(welutamandata))
        writer.WriteElementString("assorbimentoelettrico", Str(waux))
        writer.WriteElementString("ventilazioneAria", ventilazioneTuttaria)
        writer.WriteElementString("UTA", UTA)
        writer.WriteElementString("Sistema", Sistema)
        writer.WriteElementString("diretto", diretto)
        writer.WriteElementString("idac", idAccumulo.ToString)

        writer.WriteElementString("az", Str(Azimuth))
        writer.WriteElementString("inc", Str(Inclinazione))
        writer.WriteElementString("csrt", CentraleSolareTermico)
        writer.WriteElementString("kb", Str(kboll))
        writer.WriteElementString("va", Str(volAccumulo))
        writer.WriteElementString("ap", Str(areaPannello))
        writer.WriteElementString("np", nomepannello)
        writer.WriteElementString("kpv", Str(kpv))

        ' Both collections are always written, even when empty, although ReadXml accepts their
        ' absence.
        writer.WriteStartElement("terminali")
        Terminali.WriteXml(writer)

        writer.WriteEndElement()
        writer.WriteStartElement("connessioni")
        Connessioni.WriteXml(writer)
        writer.WriteEndElement()
        ' Written as an explicit integer so ReadXml can convert it back without parsing a name.
        writer.WriteElementString("tt", CInt(tipoimpianto).ToString)
        writer.WriteElementString("b", idBackup.ToString)
        writer.WriteElementString("man", MantieneTerminali.ToString)
        writer.WriteElementString("ant", Antilegionella.ToString)
        writer.WriteElementString("s1", Str(CostoIntervento))
        writer.WriteElementString("nf", nomefile)

        ' The last two optional fields, which ReadXml defaults to 7 and 0 when a file lacks them.
        writer.WriteElementString("a1", puntaACS)
        writer.WriteElementString("a2", matSerpentina)

        writer.WriteEndElement()
    End Sub

#End Region
End Class
End Namespace

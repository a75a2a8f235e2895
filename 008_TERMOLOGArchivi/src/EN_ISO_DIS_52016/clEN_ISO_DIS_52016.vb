' Holds the settings, physical constants, worker-thread bookkeeping and result containers of an
' hourly building heat-balance calculation, as one part of a class split across several files.
' Callers set the calculation mode and location properties and subscribe to the progress events.
' The worker threads are tracked in dictThread, so annullaCalcolo can raise the cancellation flag
' and stop them. After a run, the climate array sets DataStart and DataEnd, and the default
' indexer reads monthly averages out of MediaMensile, running the averaging first when none are
' held.
Imports System.Collections.Generic
Imports System.Data.Linq.Mapping
Imports System.Windows.Forms
Imports DevComponents.DotNetBar
Imports System.Xml.Serialization
Imports System.Math
Imports System.Threading
Imports System.Threading.Thread
Imports TERMOLOG.Strumenti

Namespace EN_ISO_DIS_52016
<Serializable>
Partial Public Class clEN_ISO_DIS_52016
    Inherits Object
    Implements System.ICloneable
    Implements IXmlSerializable
    ''' <summary>
    ''' Declared as Byte, so the thread count can only range from 0 to 255.
    ''' </summary>
    Private pThreadTotali As Byte
    Private listOutput_t As List(Of clEN_ISO_DIS_52016_Output_t())
    Private listStructures As List(Of List(Of clEN_ISO_DIS_52016_Structure))
    Private listSonde As List(Of Dictionary(Of Integer, clEN_ISO_DIS_52016_Probes))

    Private Const periodoCalibrazione As Integer = 336 ' = 1 settimana
    Private Const P_atm As Double = 100000
    'Scambio termico dovuto alla ventilazione
    Private Const c_a As Double = 1006    'Calore specifico dell’aria a pressione costante [J/kg·K]
    ''' <summary>
    ''' Multiplied by c_a it gives the volumetric heat capacity of air: 1006 × 1.204 ≈ 1211
    ''' J/(m³·K).
    ''' </summary>
    Private Const rho_a As Double = 1.204 'Densità dell’aria [kg/m³]
    Private Const h_we As Double = 2466000 'calore latente di vaporazzazione dell’acqua [J/kg]
    Private Const v_int As Double = 0       'Volume per unita’ di area [m³/m²]
    'Scambio termico per irraggiamento
    Private Const sigma As Double = 0.0000000567 'Costante di Stefan-Boltzmann [W/m²·K-4]
    Private Const f_int_c As Double = 0.5     'Quota interna della massa a caldo per unita’ di area [-]
    Private Const f_sol_c As Double = 0.5     'Quota solare della massa a caldo per unità di area[-]
    Private Const f_H_c As Double = 0.4      ' Quota dell'area di pavimento riscaldata selettivamente [-]
    Private Const f_C_c As Double = 0.4  ' Quota dell'area di pavimento raffrescata selettivamente [-]
    'Scambio termico interno
    Private Const kappa_int As Double = 10000    'Capacità termica specifica interna per unita’ di area [J/m²K]

    ''' <summary>
    ''' Length of one hourly step in seconds, so an energy per step in J equals a power in W times
    ''' this value: 1 W held for one step is 3600 J.
    ''' </summary>
    Const cSeconds As Double = 3600  '[s]  (=3600)
    Private pDizTau As List(Of TauWindows)
    Private dictThread As Dictionary(Of Integer, Thread)

    ''' <summary>
    ''' Sets calcoloAnnullato before aborting, so code that checks the flag sees the cancellation
    ''' even while a thread is still stopping. dictThread must exist, because For Each over Nothing
    ''' raises NullReferenceException. Clearing it afterwards leaves no stopped Thread objects for a
    ''' later call to abort again.
    ''' </summary>
    Public Sub annullaCalcolo()
        calcoloAnnullato = True
        For Each kvThread As KeyValuePair(Of Integer, Thread) In dictThread
            kvThread.Value.Abort()
        Next
        dictThread.Clear()
    End Sub

    Shared Function TipoCalcoloToString(ByVal tipoDicalcolo As clEN_ISO_DIS_52016.E_CALCOLO_ORARIO) As String
        ' On Error Resume Next, together with a Select Case that has no Case Else, means any enum
        ' value not listed returns String.Empty instead of raising an error.
        On Error Resume Next
        Dim strRis As String = String.Empty
        Select Case tipoDicalcolo
            Case clEN_ISO_DIS_52016.E_CALCOLO_ORARIO.REALE
                strRis = "P=reale"
            Case clEN_ISO_DIS_52016.E_CALCOLO_ORARIO.IDEALE_POTENZA_NULLA
                strRis = "free floating"
            Case clEN_ISO_DIS_52016.E_CALCOLO_ORARIO.IDEALE_POTENZA_INFINITA_SCHEDULE_24H
                strRis = "P=∞, schedule 24h"
            Case clEN_ISO_DIS_52016.E_CALCOLO_ORARIO.IDEALE_POTENZA_INFINITA_SCHEDULE_REALE
                strRis = "P=∞, schedule reale"
        End Select
        Return strRis
    End Function

    Public Event Inizio As InizioEventHandler
    Public Event StepCalcolo As StepCalcoloEventHandler
    Public Event Finito As FinitoEventHandler
    Public Event SettaDatiZona As SettaDatiZonaEventHandler
    Public Event CalcolaImpianto As CalcolaImpiantoEventHandler
    Public Property SalvataggioRidotto As Boolean
    Public Property LogCompleto As Boolean
    Public Property CalcolaImpiantoOraPerOra As Boolean
    Public Property SettatoAshrae As Boolean
    Public Property TempoDiCalcolo As Single
    Public Property LunghezzaCalcolo As Long
    Private Property TempoDiCalcoloLast As Single
    Private Property numConteggiTempoDiCalcolo As Single
    ''' <summary>
    ''' Created together with the object, so callers can add probes without creating the dictionary
    ''' first.
    ''' </summary>
    Public Property Sonde As New Dictionary(Of Integer, clEN_ISO_DIS_52016_Probes)
    Public Property SoleSemplice As Boolean
    Public Property latitudine As Double
    Public Property Longitudine As Double
    Public Property TimeZone As Integer

    Public Property TipoDiCalcolo As clEN_ISO_DIS_52016.E_CALCOLO_ORARIO
    Public Property CosaCalcolo As clEN_ISO_DIS_52016.E_COSA_CALCOLO_ORARIO

    Public Property CalcolaLocaliSingolarmente As Boolean
    Public Property usaTempAria As Boolean
    Private pLastZona As Integer
    Public Property LastZona() As Integer
        Get
            Return pLastZona
        End Get
        Set(value As Integer)
            pLastZona = value
        End Set
    End Property

    Public Property LastGUIDLocale As String

    Public Property MediaGiornalieraSonde As Dictionary(Of Integer, clEN_ISO_DIS_52016_MedieSonde)
    Public Property MediaGiornaliera As clEN_ISO_DIS_52016_Medie
    Public Property MediaMensile As clEN_ISO_DIS_52016_Medie

    ''' <summary>
    ''' Indexed by month number. The match is made on the Mese field of the outdoor air temperature
    ''' series, and every other series is read at the same position. Each series in MediaMensile
    ''' must therefore have at least Count entries.
    ''' </summary>
    Default Public ReadOnly Property MediaDelMese(mese As Integer) As clEN_ISO_DIS_52016_Medie
        Get
            If MediaMensile Is Nothing OrElse MediaMensile.Count = 0 Then
                ' Runs the daily and monthly averaging when nothing is stored yet, so the first
                ' access can carry the cost of that computation.
                MedieGiornaliere()
            End If

            Dim mediaMese As New clEN_ISO_DIS_52016_Medie()

            For i As Integer = 0 To MediaMensile.Count - 1
                If MediaMensile.tetae_air(i).Mese = mese Then
                    mediaMese.tetae_air.Add(MediaMensile.tetae_air(i))
                    mediaMese.I_sol_H.Add(MediaMensile.I_sol_H(i))
                    mediaMese.vw.Add(MediaMensile.vw(i))
                    mediaMese.H.Add(MediaMensile.H(i))
                    mediaMese.tetaint_rm.Add(MediaMensile.tetaint_rm(i))
                    mediaMese.tetaint_a.Add(MediaMensile.tetaint_a(i))
                    mediaMese.tetaint_op.Add(MediaMensile.tetaint_op(i))
                    mediaMese.FiHC_nd.Add(MediaMensile.FiHC_nd(i))
                    mediaMese.FiHUM_nd.Add(MediaMensile.FiHUM_nd(i))
                    mediaMese.FiDHU_nd.Add(MediaMensile.FiDHU_nd(i))
                    mediaMese.xint.Add(MediaMensile.xint(i))

                    ' Returns at the first matching position, so the result holds one value per
                    ' series. For mese = 3, with entries for months 1 to 12 in order, the third
                    ' entry of each series is copied. A month with no entry yields an empty
                    ' object.
                    Return mediaMese
                End If
            Next

            Return mediaMese
        End Get
    End Property

    Public Property AnnualeClimate As clEN_ISO_DIS_52016_AnnualiClimate


    Public Property Statistiche As List(Of clEN_ISO_DIS_52016_Stat)

    Public Property StatisticheTemperatura As List(Of clEN_ISO_DIS_52016_StatTemperatura)
    Public Property StatisticheUnderOverHeating As List(Of clEN_ISO_DIS_52016_StatUnderOverHeating)
    Public Property StatisticheUnderOverHeatingOccupancy As List(Of clEN_ISO_DIS_52016_StatUnderOverHeating)
    Public Property ModificaDatiClimatici As Boolean

    Public ReadOnly Property DataStart As Date
        Get
            If climate Is Nothing OrElse climate.Length = 0 Then
                ' With no climate data, both DataStart and DataEnd fall back to the current time.
                Return Now
            Else
                ' Climate hours are shifted down by one to fit the 0–23 hour range of Date: hour 1
                ' becomes 00:00 and hour 24 becomes 23:00. An hour of 0 would raise
                ' ArgumentOutOfRangeException.
                Return New Date(climate(0).year, climate(0).month, climate(0).monthday, climate(0).hour - 1, 0, 0)
            End If
        End Get
    End Property
    Public ReadOnly Property DataEnd As Date
        Get
            If climate Is Nothing OrElse climate.Length = 0 Then
                Return Now
            Else
                ' Reads the last climate record and applies the same hour shift as DataStart.
                Dim i As Integer = climate.Length() - 1
                Return New Date(climate(i).year, climate(i).month, climate(i).monthday, climate(i).hour - 1, 0, 0)
            End If
        End Get
    End Property

    ''' <summary>
    ''' Matrix, vector and index arrays are kept as instance fields, so all methods of this object
    ''' share them and they keep their values between calls.
    ''' </summary>
    Private ElnMax As Integer
    Private PlnMax As Integer
    Private Eln As Integer
    Private MatA(,) As Double
    Private xtest As Double
    Private XTemp As Double
    Private VecB(,) As Double
    Private Pln() As Integer
    Private PlnSum() As Integer
    Private nrHCmodes As Integer


End Class
End Namespace

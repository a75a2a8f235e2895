' Holds one heating, cooling or hot-water generator: its settings, twelve-entry series of loads,
' deficits and electric energy, and results such as efficiencies and consumption. The constructor
' sizes every series to 12 entries, and the totals, backup-power and undersizing checks loop over
' indices 0–11. CalcolaCOP and CalcolaPotenza correct a rated value for temperature and terminal
' type, and both write CorreggiCOP as a side effect. Qter looks up a ground-exchanger value from
' TipoSonda and Tipoterreno. The remaining read-only properties turn numeric codes into Italian
' labels.
Imports System.Drawing.Drawing2D

Public Class clSostenibilita_Generatore
    Implements ICloneable
    ''' <summary>
    ''' A new value is generated for each instance, but Clone copies it, so a clone shares the GUID
    ''' of its source.
    ''' </summary>
    Public GUID As String = System.Guid.NewGuid().ToString()
    Public Nome As String
    Public Potenza As Single 'kW
    Public PotenzaFreddo As Single 'kW
    Public COP As Single
    Public CorreggiCOP As Single
    Public EER As Single
    Public Condensazione As Boolean
    Public Terminali As Integer
    Public Combustibile As String
    Public ACS As Boolean
    Public Riscalda As Boolean
    Public Raffresca As Boolean
    Public TipoSonda As Integer
    Public Tipoterreno As Integer
    Public Valvola As Boolean
    Public Tipo As Integer
    Public Stato As Integer

    Public Qhnd() As Single
    Public Qwnd() As Single
    Public QCnd() As Single

    ''' <summary>
    ''' Compared with a cutoff in PDCSottoDimensionata and maximised in PotenzaBackup; only the
    ''' heating entries count when Riscalda is set, and only the hot-water entries when ACS is set.
    ''' </summary>
    Public QhndDisAvanzo() As Single
    Public QwndDisAvanzo() As Single

    Public PhDisAvanzo() As Single
    Public PwDisAvanzo() As Single


    Public RendimentoCaldaia As Single
    Public RendimentoTerminali As Single
    Public RendimentoGenerazione As Single
    Public RendimentoGenerazioneFreddo As Single
    Public RendimentoDistribuzione As Single
    Public RendimentoComplessivo As Single
    Public PCI As Single
    Public Consumo As Single

    Public CO2Combustibile As Single
    Public Wpompe As Single
    Public Waux As Single
    Public EnergiaElettricaAux As Single
    Public Co2EnergiaElettricaAux As Single
    Public fattoreco2EnergiaElettrica As Single
    Public fattoreco2Combustibile As Single
    Public Alberi As Single


    Public EnEl_H() As Single
    Public EnEl_W() As Single
    Public EnEl_C() As Single

    Public pdc As Boolean
    Public wel As Single
    Public qpdc As Single
    Public qTerm As Single

    Public Snecessaria As Single
    Public Sdisponibile As Single
    ''' <summary>
    ''' Returns True as soon as any positive entry for an enabled service exceeds PotenzaCutOff. For
    ''' example, with cutoff 2 and PhDisAvanzo(3) = 2.5 while heating, the result is True. If
    ''' neither flag is set, the result is False.
    ''' </summary>
    Function PDCSottoDimensionata(PotenzaCutOff As Single) As Boolean
        On Error Resume Next
        For index = 0 To 11
            If Riscalda Then
                If PhDisAvanzo(index) > 0 Then
                    If PhDisAvanzo(index) > PotenzaCutOff Then Return True
                End If
            End If
            If ACS Then
                If PwDisAvanzo(index) > 0 Then
                    If PwDisAvanzo(index) > PotenzaCutOff Then Return True
                End If
            End If
        Next

        Return False
    End Function

    ''' <summary>
    ''' Largest positive deficit entry across the enabled services, or 0 when none is positive. For
    ''' example, heating entries of 1.2 and 3 with a hot-water entry of 2.4 give 3.
    ''' </summary>
    ReadOnly Property PotenzaBackup As Single
        Get
            On Error Resume Next
            Dim resp As Single
            For index = 0 To 11
                If Riscalda Then
                    If PhDisAvanzo(index) > 0 Then
                        resp = Math.Max(PhDisAvanzo(index), resp)
                    End If
                End If
                If ACS Then
                    If PwDisAvanzo(index) > 0 Then
                        resp = Math.Max(PwDisAvanzo(index), resp)
                    End If
                End If
            Next
            Return resp
        End Get

    End Property
    ''' <summary>
    ''' The rated COP rises by 1/11 per degree above 7 and falls below it. For example, COP 3.5 at T
    ''' = -4 gives 3.5 - 1 = 2.5, and Terminali 1 scales that to 1.875. CorreggiCOP is left at 1,
    ''' 0.25 or 0.35 depending on Terminali.
    ''' </summary>
    Public Function CalcolaCOP(T As Single)
        On Error Resume Next
        Dim gradiente As Single = 1 / 11
        Dim COP_T As Single = Me.COP + gradiente * (T - 7.0)
        CorreggiCOP = 1

        Select Case Terminali
            Case 0
            Case 1
                COP_T = COP_T * 0.75
                CorreggiCOP = 1 - 0.75
            Case 2
            Case 3
                COP_T = COP_T * 0.65
                CorreggiCOP = 1 - 0.65
        End Select
        Return COP_T
    End Function

    ''' <summary>
    ''' Same slope as CalcolaCOP, applied to Potenza. For example, 8 at T = 18 gives 9, and
    ''' Terminali 3 turns that into 5.85. It also overwrites CorreggiCOP, so whichever of the two
    ''' methods ran last sets it.
    ''' </summary>
    Public Function CalcolaPotenza(T As Single)
        On Error Resume Next
        Dim gradiente As Single = 1 / 11
        Dim potenza_T As Single = Potenza + gradiente * (T - 7.0)
        CorreggiCOP = 1

        Select Case Terminali
            Case 0
            Case 1
                potenza_T = potenza_T * 0.75
                CorreggiCOP = 1 - 0.75
            Case 2
            Case 3
                potenza_T = potenza_T * 0.65
                CorreggiCOP = 1 - 0.65
        End Select
        Return potenza_T
    End Function

    ReadOnly Property Text() As String
        Get
            Return Nome
        End Get
    End Property
    ''' <summary>
    ''' Select Case True returns the first case whose flag combination matches. Cooling plus hot
    ''' water without heating, and no service at all, match no case and return "".
    ''' </summary>
    ReadOnly Property Servizio_str() As String
        Get
            Dim gen As Boolean = True
            Select Case gen
                Case Riscalda And Not Raffresca And Not ACS
                    Return "Riscaldamento"
                Case Not Riscalda And Raffresca And Not ACS
                    Return "Raffrescamento"
                Case Not Riscalda And Not Raffresca And ACS
                    Return "ACS"

                Case Riscalda And Not Raffresca And ACS
                    Return "Riscaldamento e ACS"
                Case Riscalda And Raffresca And ACS
                    Return "Riscaldamento, raffrescamento e ACS"
                Case Riscalda And Raffresca And Not ACS
                    Return "Riscaldamento e raffrescamento"
            End Select
            Return ""
        End Get
    End Property

    ''' <summary>
    ''' ReDim with upper bound 11 gives each series 12 zeroed entries, which every loop in the class
    ''' indexes as 0 to 11.
    ''' </summary>
    Public Sub New()
        ReDim EnEl_H(11)
        ReDim EnEl_W(11)
        ReDim EnEl_C(11)

        ReDim Qhnd(11)
        ReDim Qwnd(11)
        ReDim QCnd(11)

        ReDim QhndDisAvanzo(11)
        ReDim QwndDisAvanzo(11)

        ReDim PhDisAvanzo(11)
        ReDim PwDisAvanzo(11)
    End Sub

    ''' <summary>
    ''' Only Tipo 0 and 1 include Combustibile in the text; any code outside 0–7 gives "".
    ''' </summary>
    ReadOnly Property DescrizioneVeloce As String
        Get
            Select Case Tipo
                Case 0 'caldaia tradievlarix
                    Return String.Format("Caldaia tradievlarix a {0}", Combustibile)
                Case 1
                    Return String.Format("Caldaia a {0} a condensazione", Combustibile)
                Case 2
                    Return "Caldaia a biomassa"
                Case 3
                    Return "Pompa di calore Split"
                Case 4
                    Return "Pompa di calore Aria-Acqua"
                Case 5
                    Return "Pompa di calore geotermica"
                Case 6
                    Return "Scaldaacqua in pompa di calore"
                Case 7
                    Return "Bolire elettrico"
                Case Else
                    Return ""
            End Select
        End Get
    End Property

    ReadOnly Property Terminali_str As String
        Get
            Select Case Terminali
                Case 0
                    Return "Pannelli radianti"
                Case 1
                    Return "Radiatori"
                Case 2
                    Return "Pannelli radianti e radiatori nei bagni"
                Case 3
                    Return "Ventilconvettori - Fancoil"
                Case Else
                    Return ""
            End Select
        End Get
    End Property

    ''' <summary>
    ''' Combustibile must be set, because ToLower is called on it directly. The match ignores case,
    ''' so "Metano" also counts, and at most one of the four Consumo properties returns a non-zero
    ''' value.
    ''' </summary>
    ReadOnly Property Consumo_Metano() As Single
        Get
            If Combustibile.ToLower = "metano" Then Return Consumo
            Return 0
        End Get
    End Property
    ReadOnly Property Consumo_GPL() As Single
        Get
            If Combustibile.ToLower = "gpl" Then Return Consumo
            Return 0
        End Get
    End Property
    ReadOnly Property Consumo_Gasolio() As Single
        Get
            If Combustibile.ToLower = "gasolio" Then Return Consumo
            Return 0
        End Get
    End Property

    ReadOnly Property Consumo_Biomassa() As Single
        Get
            If Combustibile.ToLower = "biomassa" Then Return Consumo
            Return 0
        End Get
    End Property
    ''' <summary>
    ''' Sum of the 12 entries; QwndT and QcndT do the same for their series.
    ''' </summary>
    ReadOnly Property QhndT() As Single
        Get
            On Error Resume Next
            Dim res As Single = 0
            For index = 0 To 11
                res = res + Qhnd(index)
            Next
            Return res
        End Get
    End Property

    ReadOnly Property QwndT() As Single
        Get
            On Error Resume Next
            Dim res As Single = 0
            For index = 0 To 11
                res = res + Qwnd(index)
            Next
            Return res
        End Get
    End Property

    ReadOnly Property QcndT() As Single
        Get
            On Error Resume Next
            Dim res As Single = 0
            For index = 0 To 11
                res = res + QCnd(index)
            Next
            Return res
        End Get
    End Property

    ''' <summary>
    ''' For TipoSonda 0–6, Choose picks the (TipoSonda + 1)th of seven values, so TipoSonda 2 with
    ''' Tipoterreno 2 gives 8.1. For TipoSonda 7 and above, tp = TipoSonda - 6 selects between two
    ''' values, so 7 with Tipoterreno 1 gives 72.5. A Tipoterreno with no case, or an out-of-range
    ''' Choose index, leaves R at 0.
    ''' </summary>
    ReadOnly Property Qter As Single
        Get
            Dim R As Single

            If TipoSonda < 7 Then
                Select Case Tipoterreno
                    Case 0 'argilla/limo umido
                        R = Choose(TipoSonda + 1, 12.5, 5, 4.5, 4, 8.5, 11, 12.5)
                    Case 1 'argilla/limo asciutto
                        R = Choose(TipoSonda + 1, 17.5, 7, 6.3, 5.6, 11.5, 15, 17.5)
                    Case 2 'sabbia umida
                        R = Choose(TipoSonda + 1, 22.5, 9, 8.1, 7.2, 14.5, 19, 22.5)
                    Case 3 'sabbia asciutta
                        R = Choose(TipoSonda + 1, 27.5, 11, 9.9, 8.8, 18, 23.5, 27.5)
                    Case 4 'calcare compatto
                        R = Choose(TipoSonda + 1, 35, 14, 12.6, 11.2, 23, 30, 35)
                End Select
            Else
                Dim tp As Integer = TipoSonda - 6
                Select Case Tipoterreno
                    Case 0 'terreno generico
                        R = Choose(tp, 25, 20)
                    Case 1 'argilla
                        R = Choose(tp, 72.5, 60)
                    Case 2 'argilla/limo umido
                        R = Choose(tp, 42.5, 35)
                    Case 3 'argilla/limo asciutto
                        R = Choose(tp, 62.5, 52.5)
                    Case 4 'sabbia umida
                        R = Choose(tp, 72.5, 60)
                    Case 5 'sabbia asciutta
                        R = Choose(tp, 75, 62.5)
                    Case 6 'calcare compatto
                        R = Choose(tp, 52.5, 45)
                    Case 7 'roccia igne
                        R = Choose(tp, 77.5, 65)

                End Select
            End If
            Return R
        End Get
    End Property

    ''' <summary>
    ''' Copies settings, both S values, RendimentoCaldaia, Valvola and pdc, including the GUID.
    ''' Series and other results are not copied: the clone starts with the zeroed arrays from its
    ''' constructor.
    ''' </summary>
    Public Function Clone() As Object Implements System.ICloneable.Clone
        Dim n As New clSostenibilita_Generatore
        With n

            .GUID = GUID
            .Nome = Nome
            .Potenza = Potenza
            .PotenzaFreddo = PotenzaFreddo
            .COP = COP
            .EER = EER
            .Condensazione = Condensazione
            .Terminali = Terminali
            .Combustibile = Combustibile
            .ACS = ACS
            .Riscalda = Riscalda
            .Raffresca = Raffresca
            .TipoSonda = TipoSonda
            .Tipoterreno = Tipoterreno
            .Tipo = Tipo
            .Stato = Stato

            .Sdisponibile = Sdisponibile
            .Snecessaria = Snecessaria

            .RendimentoCaldaia = RendimentoCaldaia

            .Valvola = Valvola

            .pdc = pdc

        End With
        Return n
    End Function
    ''' <summary>
    ''' Labels for TipoSonda 0–7; any other value gives "".
    ''' </summary>
    ReadOnly Property Sonda As String
        Get
            If TipoSonda = 0 Then Return "Scambiatori a serpentini e chiocciola"
            If TipoSonda = 1 Then Return "Scambiatori 1 anello"
            If TipoSonda = 2 Then Return "Scambiatori 2 anelli"
            If TipoSonda = 3 Then Return "Scambiatori 3 anelli"
            If TipoSonda = 4 Then Return "Spirale con passo grande"
            If TipoSonda = 5 Then Return "Spirale con passo medio"
            If TipoSonda = 6 Then Return "Spirale con passo stretto"
            If TipoSonda = 7 Then Return "Sonde geotermiche"
            Return ""
        End Get
    End Property

End Class

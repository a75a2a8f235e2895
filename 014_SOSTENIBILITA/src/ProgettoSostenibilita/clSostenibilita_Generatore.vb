' Describes one heating, cooling or hot-water generator, boiler or heat pump according to Tipo, as
' public fields that outside code fills, including several 12-slot energy and deficit arrays.
' Read-only properties turn the numeric codes Tipo, Terminali and TipoSonda and the service flags
' into Italian labels, sum the monthly arrays and split Consumo by fuel name. PotenzaBackup and
' PDCSottoDimensionata both scan the heating and hot-water deficits, gated by Riscalda and ACS.
' CalcolaCOP and CalcolaPotenza correct a rating for temperature and terminal type, and both
' overwrite CorreggiCOP, so the last one called decides its value.
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Servizi
Namespace ProgettoSostenibilita
Public Class clSostenibilita_Generatore
    Implements ICloneable
    ''' <summary>
    ''' GUID gets a fresh value when the object is constructed, and Clone then overwrites it with
    ''' the source's value.
    ''' </summary>
    Public GUID As String = System.Guid.NewGuid.ToString()
    Public Nome As String
    Public Potenza As Single
    Public PotenzaFreddo As Single
    Public COP As Single
    ''' <summary>
    ''' Written by CalcolaCOP and CalcolaPotenza as 1, 0.25 or 0.35, and not copied by Clone.
    ''' </summary>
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
    ''' <summary>
    ''' Each monthly array has 12 slots, indices 0 to 11. PhDisAvanzo and PwDisAvanzo feed
    ''' PotenzaBackup and PDCSottoDimensionata, where only positive entries count.
    ''' </summary>
    Public EnEl_H(11) As Single
    Public EnEl_W(11) As Single
    Public EnEl_C(11) As Single
    Public Qhnd(11) As Single
    Public Qwnd(11) As Single
    Public QCnd(11) As Single
    Public QhndDisAvanzo(11) As Single
    Public QwndDisAvanzo(11) As Single
    Public PhDisAvanzo(11) As Single
    Public PwDisAvanzo(11) As Single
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
    Public pdc As Boolean
    Public wel As Single
    Public qpdc As Single
    Public qTerm As Single
    Public Snecessaria As Single
    Public Sdisponibile As Single
    ''' <summary>
    ''' Returns True as soon as any slot has a positive deficit above PotenzaCutOff in a service the
    ''' generator provides: PhDisAvanzo when Riscalda is set, PwDisAvanzo when ACS is set. The
    ''' result equals PotenzaBackup &gt; Max(PotenzaCutOff, 0). With a cut-off of 2 and a worst
    ''' deficit of 2.5 it is True. With a cut-off of -1, a month with deficit 0 still does not
    ''' count, because of the &gt; 0 test.
    ''' </summary>
    Public Function PDCSottoDimensionata(PotenzaCutOff As Single) As Boolean
        On Error Resume Next
        'PDC sottodimensionata
        With Me
            For i As Integer = 0 To 11
                If .Riscalda AndAlso .PhDisAvanzo(i) > 0 AndAlso .PhDisAvanzo(i) > PotenzaCutOff Then
                    Return True
                End If
                If .ACS AndAlso .PwDisAvanzo(i) > 0 AndAlso .PwDisAvanzo(i) > PotenzaCutOff Then
                    Return True
                End If
            Next
        End With
        Return False

    End Function
    ''' <summary>
    ''' Largest positive deficit over the 12 slots among the enabled services, or 0 when none is
    ''' positive. For example, PhDisAvanzo(0)=3 with Riscalda and PwDisAvanzo(5)=4.5 with ACS give
    ''' 4.5, and with ACS off they give 3.
    ''' </summary>
    Public ReadOnly Property PotenzaBackup As Single
        Get
            On Error Resume Next
            With Me
                Dim P As Single
                For i As Integer = 0 To 11
                    If .Riscalda AndAlso .PhDisAvanzo(i) > 0 Then
                        P = Math.Max(.PhDisAvanzo(i), P)
                    End If
                    If .ACS AndAlso .PwDisAvanzo(i) > 0 Then
                        P = Math.Max(.PwDisAvanzo(i), P)
                    End If
                Next
                Return P
            End With

        End Get
    End Property
    ''' <summary>
    ''' Declared without As, so the Single result comes back as Object and callers must convert it.
    ''' It shifts COP by 0.160/11 (about 0.01455) per degree of T away from 7, then scales by
    ''' terminal type. Terminali 1 multiplies by 0.75 and sets CorreggiCOP to 0.25, and Terminali 3
    ''' multiplies by 0.65 and sets 0.35. Codes 0, 2 and any other code leave the value as is, with
    ''' CorreggiCOP at 1. Example: COP 4 at T -3 gives 4 - 0.1455 = 3.8545, and with Terminali 1 the
    ''' result is 2.891.
    ''' </summary>
    Public Function CalcolaCOP(ByVal T As Single)
        On Error Resume Next
        Dim S As Single = 0.160 / 11
        ' At T = 7 the shift is zero, so PF equals COP before the terminal factor is applied.
        Dim PF As Single = COP + S * (T - 7) / 1
        Me.CorreggiCOP = 1
        Select Case Me.Terminali
            Case 0
            Case 1
                PF *= 0.75
                Me.CorreggiCOP = 0.25
            Case 2
            Case 3
                PF *= 0.65
                Me.CorreggiCOP = 0.35
        End Select
        Return PF
    End Function

    ''' <summary>
    ''' Uses the same temperature slope and terminal factors as CalcolaCOP, applied to Potenza
    ''' instead of COP. It also resets and rewrites CorreggiCOP, so calling it after CalcolaCOP
    ''' replaces that value, which is identical for the same Terminali. Example: Potenza 10 at T 18
    ''' gives 10 + 0.16 = 10.16, and times 0.65 for Terminali 3 the result is 6.604.
    ''' </summary>
    Public Function CalcolaPotenza(ByVal T As Single)
        On Error Resume Next
        Dim S As Single = 0.160 / 11
        Dim PF As Single = Potenza + S * (T - 7) / 1
        Me.CorreggiCOP = 1
        Select Case Me.Terminali
            Case 0
            Case 1
                PF *= 0.75
                Me.CorreggiCOP = 0.25
            Case 2
            Case 3
                PF *= 0.65
                Me.CorreggiCOP = 0.35
        End Select
        Return PF
    End Function


    Public ReadOnly Property Text As String
        Get
            Return Nome
        End Get
    End Property

    Public ReadOnly Property Servizio_str As String
        Get
            With Me
                ' Select Case True takes the first branch whose condition holds. Combinations not
                ' listed, such as cooling with hot water but no heating, or no service at all,
                ' return an empty string.
                Select Case True
                    Case .Riscalda AndAlso Not .Raffresca AndAlso Not .ACS
                        Return "Riscaldamento"
                    Case Not .Riscalda AndAlso .Raffresca AndAlso Not .ACS
                        Return "Raffrescamento"
                    Case Not .Riscalda AndAlso Not .Raffresca AndAlso .ACS
                        Return "ACS"
                    Case .Riscalda AndAlso Not .Raffresca AndAlso .ACS
                        Return "Riscaldamento e ACS"
                    Case .Riscalda AndAlso .Raffresca AndAlso .ACS
                        Return "Riscaldamento, raffrescamento e ACS"
                    Case .Riscalda AndAlso .Raffresca AndAlso Not .ACS
                        Return "Riscaldamento e raffrescamento"
                    Case Else
                        Return ""
                End Select
            End With
        End Get
    End Property

    Public ReadOnly Property DescrizioneVeloce As String
        Get
            ' Tipo 0 and 1 insert Combustibile into the label, the other codes ignore it, and
            ' codes outside 0..7 give an empty string.
            Select Case Tipo
                Case 0 'Caldaia tradievlarix
                    Return String.Format("Caldaia tradievlarix a {0}", Combustibile)
                Case 1 'Caldaia a condensazione
                    Return String.Format("Caldaia a {0} a condensazione", Combustibile)
                Case 2 'Caldaia a biomassa
                    Return "Caldaia a biomassa"
                Case 3 'PDC Split
                    Return "Pompa di calore Split"
                Case 4 'PDC Aria-Acqua
                    Return "Pompa di calore Aria-Acqua"
                Case 5 'PDC geotermica
                    Return "Pompa di calore geotermica"
                Case 6 'Scaldaacqua PDC
                    Return "Scaldaacqua in pompa di calore"
                Case 7 'Boiler elettrico
                    Return "Bolire elettrico"
                Case Else
                    Return ""
            End Select
        End Get
    End Property
    Public ReadOnly Property Terminali_str As String
        Get
            ' These Terminali codes are the ones CalcolaCOP and CalcolaPotenza branch on. Only 1
            ' (radiators) and 3 (fan coils) reduce their result.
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
    ''' Consumo is reported under at most one of the four fuel properties. The match is
    ''' case-insensitive through ToLower, so "Metano" counts. Combustibile must not be Nothing,
    ''' because ToLower would then throw. Any other fuel name yields 0 from all four.
    ''' </summary>
    Public ReadOnly Property Consumo_Metano As Single
        Get
            If Combustibile.ToLower = "metano" Then
                Return Consumo
            Else
                Return 0
            End If
        End Get
    End Property
    Public ReadOnly Property Consumo_GPL As Single
        Get
            If Combustibile.ToLower = "gpl" Then
                Return Consumo
            Else
                Return 0
            End If
        End Get
    End Property
    Public ReadOnly Property Consumo_Gasolio As Single
        Get
            If Combustibile.ToLower = "gasolio" Then
                Return Consumo
            Else
                Return 0
            End If
        End Get
    End Property
    Public ReadOnly Property Consumo_Biomassa As Single
        Get
            If Combustibile.ToLower = "biomassa" Then
                Return Consumo
            Else
                Return 0
            End If
        End Get
    End Property

    Public ReadOnly Property QhndT As Single
        Get
            On Error Resume Next
            ' Sums the 12 Qhnd slots. QwndT and QcndT below do the same for Qwnd and QCnd.
            QhndT = 0
            For i As Integer = 0 To 11
                QhndT += Qhnd(i)
            Next
        End Get
    End Property

    Public ReadOnly Property QwndT As Single
        Get
            On Error Resume Next
            QwndT = 0
            For i As Integer = 0 To 11
                QwndT += Qwnd(i)
            Next
        End Get
    End Property


    Public ReadOnly Property QcndT As Single
        Get
            On Error Resume Next
            QcndT = 0
            For i As Integer = 0 To 11
                QcndT += QCnd(i)
            Next
        End Get
    End Property

    Public ReadOnly Property Qter As Single
        Get
            ' Looks up a table value from TipoSonda and Tipoterreno. Choose is 1-based and returns
            ' Nothing for an index outside its list, which converts to 0. An out-of-range
            ' TipoSonda therefore returns 0, and a Tipoterreno no Case matches falls through to 0.
            If Me.TipoSonda < 7 Then
                ' TipoSonda 0..6 map to positions 1..7 through the +1. For example, TipoSonda 2
                ' with Tipoterreno 1 picks the third value, 6.3.
                Select Case Me.Tipoterreno
                    Case 0 'Molto umido (costante di scambio termico vol=2.800 watt/mK)
                        Return Choose((Me.TipoSonda + 1), 12.5, 5, 4.5, 4, 8.5, 11, 12.5)
                    Case 1 'Umido (costante di scambio termico vol=1.750 watt/mK)
                        Return Choose((Me.TipoSonda + 1), 17.5, 7, 6.3, 5.6, 11.5, 15, 17.5)
                    Case 2 'Moderamente Umido (costante di scambio termico vol=1.400 watt/mK)
                        Return Choose((Me.TipoSonda + 1), 22.5, 9, 8.1, 7.2, 14.5, 19, 22.5)
                    Case 3 'Siccitoso (costante di scambio termico vol=1.120 watt/mK)
                        Return Choose((Me.TipoSonda + 1), 27.5, 11, 9.9, 8.8, 18, 23.5, 27.5)
                    Case 4 'Asciutto (costante di scambio termico vol=800 watt/mK)
                        Return Choose((Me.TipoSonda + 1), 35, 14, 12.6, 11.2, 23, 30, 35)
                End Select
            Else
                ' In this branch Tipoterreno runs 0..7 instead of 0..4, and TipoSonda - 6 selects
                ' the column. TipoSonda 7 gives the first value, 8 the second, and 9 or more yield
                ' 0. Example: TipoSonda 7 with Tipoterreno 2 gives 42.5.
                Select Case Me.Tipoterreno
                    Case 0 'Asciutto - nessun trasporto di calore nel terreno 
                        Return Choose(Me.TipoSonda - 6, 25, 20)
                    Case 1 'Granito - calcestruzzo (k=2,91 W/mK)
                        Return Choose(Me.TipoSonda - 6, 72.5, 60)
                    Case 2 'Argilla - limo asciutto (k=1,46 W/mK)
                        Return Choose(Me.TipoSonda - 6, 42.5, 35)
                    Case 3 'Argilla - limo umido o sabbia in falde acquifere (k=2,19 W/mK)
                        Return Choose(Me.TipoSonda - 6, 62.5, 52.5)
                    Case 4 'Granito - calcestruzzo umido (k=2,91 W/mK)
                        Return Choose(Me.TipoSonda - 6, 72.5, 60)
                    Case 5 'Miscela asciutta sabbia argilla e limo - calcestruzzo umido (k=3,64 W/mK)
                        Return Choose(Me.TipoSonda - 6, 75, 62.5)
                    Case 6 'Miscela umida sabbia argilla e limo - cemento bentonite 10% (k=1,82 W/mK)
                        Return Choose(Me.TipoSonda - 6, 52.5, 45)
                    Case 7 'Miscela umida sabbia argilla e limo - cemento bentonite 20% (k=4,37 W/mK)
                        Return Choose(Me.TipoSonda - 6, 77.5, 65)
                End Select
            End If
            Return 0
        End Get
    End Property
    ''' <summary>
    ''' Copies only the configuration fields, including GUID, so the copy shares the identifier. The
    ''' monthly arrays, CorreggiCOP and the computed results such as the Rendimento fields, Consumo,
    ''' wel and qpdc are not copied and stay at zero in the new object.
    ''' </summary>
    Public Function Clone() As Object Implements System.ICloneable.Clone
        Dim _dispositivo As New clSostenibilita_Generatore
        With _dispositivo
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
        Return _dispositivo
    End Function
    ''' <summary>
    ''' Labels TipoSonda 0..7. The same codes select the table in Qter, where 0..6 use one table and
    ''' 7 or more use the other.
    ''' </summary>
    Public ReadOnly Property Sonda As String
        Get
            If Me.TipoSonda = 0 Then
                Return "Scambiatori a serpentini e chiocciola"
            ElseIf Me.TipoSonda = 1 Then
                Return "Scambiatori 1 anello"
            ElseIf Me.TipoSonda = 2 Then
                Return "Scambiatori 2 anelli"
            ElseIf Me.TipoSonda = 3 Then
                Return "Scambiatori 3 anelli"
            ElseIf Me.TipoSonda = 4 Then
                Return "Spirale con passo grande"
            ElseIf Me.TipoSonda = 5 Then
                Return "Spirale con passo medio"
            ElseIf Me.TipoSonda = 6 Then
                Return "Spirale con passo stretto"
            ElseIf Me.TipoSonda = 7 Then
                Return "Sonde geotermiche"
            Else
                Return ""
            End If
        End Get
    End Property
End Class
End Namespace

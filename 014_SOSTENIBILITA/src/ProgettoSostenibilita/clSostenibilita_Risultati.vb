' Collects the outputs of a sustainability calculation: monthly series of climate, duration and
' energy quantities, annual consumption and CO2 figures, surface totals, and lists of proposed
' interventions and equipment. The constructor allocates every monthly array with twelve slots and
' creates the lists empty, while the dizio dictionaries are left Nothing until they are assigned
' from outside. The read-only properties derive totals on demand from these fields, so they
' reflect whatever the calculation last wrote and must be read after it fills the arrays and
' lists.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Solare

Namespace ProgettoSostenibilita

    Public Class clSostenibilita_Risultati
        ''' <summary>
        ''' Single(11) declares an upper bound of 11, giving twelve slots indexed 0 to 11, one per
        ''' month, which the total properties below rely on.
        ''' </summary>
        Public Sub New()
            Interventi = New List(Of clSostenibilita_Intervento)
            Generatori = New List(Of clSostenibilita_Generatore)
            PannelliTh = New List(Of clSostenibilita_SolareTh)
            Colonnine = New List(Of clSostenibilita_Colonnina)
            Illuminazione = New List(Of clSostenibilita_Illuminazione)
            PannelliFv = New List(Of clSostenibilita_SolareFv)
            TettiVerdi = New List(Of clSostenibilita_TettoVerde)
            TComune = New Single(11) {}
            Energia = New Single(11) {}
            DurataH = New Single(11) {}
            DurataW = New Single(11) {}
            DurataC = New Single(11) {}
            QtrH = New Single(11) {}
            QvH = New Single(11) {}
            QtrC = New Single(11) {}
            QvC = New Single(11) {}
            Qgn = New Single(11) {}
            QsolO = New Single(11) {}
            QsolA = New Single(11) {}
            QsolCop = New Single(11) {}
            Qapp = New Single(11) {}
            Qhnd = New Single(11) {}
            Qwnd = New Single(11) {}
            Qcnd = New Single(11) {}
            Potenza = New Single(11) {}
            QhndTh = New Single(11) {}
            QwndTh = New Single(11) {}
            dct_Sole_per_beta_gamma = New Dictionary(Of String, clSole)
        End Sub

        Public TRif As Single 'riscaldamento globale medio annuo
        Public TComune As Single() 'temperatura del comune
        Public DurataH As Single() 'durata riscaldamento
        Public DurataW As Single() 'durata ACS
        Public DurataC As Single() 'durata raffrescamento
        Public UmediaOpache As Single 'trasmittanza media strutture opache
        Public UmediaFinestre As Single 'trasmittanza media serramenti
        Public ApportiInterni As Single 'apporti interni
        Public Colore As Single 'cromia parete
        Public ColoreCopertura As Single 'cromia copertura
        Public QsolO As Single() 'ingresso solare su parete
        Public QsolA As Single() 'ingresso solare su apertura
        Public QsolCop As Single() 'ingresso solare su copertura
        Public QtrH As Single() 'energia lato H
        Public QtrC As Single() 'energia lato C
        Public Qgn As Single() 'apporti gratuiti
        Public Qapp As Single() 'apporti interni
        Public QvH As Single() 'ventilazione H
        Public QvC As Single() 'ventilazione C
        Public Qhnd As Single() 'energia lato H
        Public Qwnd As Single() 'energia lato W
        Public QhndTh As Single() 'richiesta serbatoio lato H
        Public QwndTh As Single() 'richiesta serbatoio lato W
        Public Qcnd As Single() 'energia lato C
        Public Potenza As Single() 'potenza generatore
        Public Energia As Single() 'energia richiesta al generatore
        Public dct_Sole_per_beta_gamma As Dictionary(Of String, clSole)
        Public Sutile As Single 'superficie utile involucro
        Public Snecessaria As Single 'superficie necessaria
        Public Sdisponibile As Single 'superficie disponibile (area pulita non ancora utilizzata)
        Public Volume As Single 'volume involucro
        Public PareteVentilata_SMedio As Single
        Public PareteVentilata_RiduzioneApporti As Single

        ''' <summary>
        ''' Interventi is a public field rather than a property, unlike the other lists.
        ''' </summary>
        Public Interventi As List(Of clSostenibilita_Intervento)
        Public Property Generatori As List(Of clSostenibilita_Generatore)
        Public Property PannelliTh As List(Of clSostenibilita_SolareTh)
        Public Property Colonnine As List(Of clSostenibilita_Colonnina)
        Public Property Illuminazione As List(Of clSostenibilita_Illuminazione)
        Public Property PannelliFv As List(Of clSostenibilita_SolareFv)
        Public Property TettiVerdi As List(Of clSostenibilita_TettoVerde)
        Public supDisp As Single
        Public supIso As Single
        Public supVerde As Single
        Public supVent As Single
        Public supPav As Single
        Public supCop As Single
        Public supPar As Single
        Public supAp As Single

        Public Consumo_Metano As Single
        Public Consumo_GPL As Single
        Public Consumo_Gasolio As Single
        Public Consumo_Biomassa As Single
        Public Consumo_EnEl As Single
        Public Consumo_Co2Comb As Single
        Public Consumo_Co2Comb_gas As Single
        Public Consumo_Co2Comb_bio As Single
        Public Consumo_Co2Comb_gpl As Single
        Public Consumo_Co2Comb_gasoli As Single
        Public Consumo_Co2Enel As Single
        Public Consumo_Alberi As Single
        Public LitriACS As Single
        Public produzioneFoto As Single
        Public produzioneFoto_DetraiDaEnEl As Single
        ''' <summary>
        ''' These five dictionaries are not created by the constructor, so callers must assign them
        ''' before adding entries.
        ''' </summary>
        Public dizioSerramenti As Dictionary(Of String, clSostenibilita_Intervento)
        Public dizioPareti As Dictionary(Of String, clSostenibilita_Intervento)
        Public dizioPavimenti As Dictionary(Of String, clSostenibilita_Intervento)
        Public dizioSoffitti As Dictionary(Of String, clSostenibilita_Intervento)
        Public dizioCoperture As Dictionary(Of String, clSostenibilita_Intervento)

        ''' <summary>
        ''' Sums annual CO2 from generators, charging points and lighting, then subtracts the share
        ''' offset by photovoltaic output, never going below zero once that offset applies.
        ''' </summary>
        Public ReadOnly Property Consumo_CO2 As Single
            Get
                Dim tot As Single = 0
                For Each g In Generatori
                    tot += g.CO2Combustibile
                    ' The auxiliary electrical CO2 is added only when the fuel name, compared
                    ' case-insensitively, is not "energia elettrica", so electric generators
                    ' contribute CO2Combustibile alone.
                    If g.Combustibile.ToLower <> "energia elettrica" Then tot += g.Co2EnergiaElettricaAux
                Next
                For Each c In Colonnine
                    ' Charging points and lighting turn annual energy into CO2 with the same
                    ' 0.4332 factor that the photovoltaic deduction uses.
                    tot += c.EnergiaAnnuale * 0.4332
                Next
                For Each i In Illuminazione
                    tot += i.EnergiaAnnuale * 0.4332
                Next
                ' Example with no generators: 1000 from charging and 500 from lighting give 649.8;
                ' a 2000 photovoltaic offset subtracts 866.4, and the negative result is clamped
                ' to 0. The clamp sits inside this branch, so without an offset the total is
                ' returned as summed.
                If produzioneFoto_DetraiDaEnEl > 0 Then
                    tot -= produzioneFoto_DetraiDaEnEl * 0.4332
                    If tot < 0 Then tot = 0
                End If
                Return tot
            End Get
        End Property

        ''' <summary>
        ''' Adds the twelve monthly values; unlike QhndT and its siblings there is no error trap, so
        ''' an array that is Nothing or shorter than twelve raises an exception.
        ''' </summary>
        Public ReadOnly Property DurataHTot As Single
            Get
                Dim tot As Single
                For i = 0 To 11
                    tot += DurataH(i)
                Next
                Return tot
            End Get
        End Property

        Public ReadOnly Property DurataWTot As Single
            Get
                Dim tot As Single
                For i = 0 To 11
                    tot += DurataW(i)
                Next
                Return tot
            End Get
        End Property

        Public ReadOnly Property DurataCTot As Single
            Get
                Dim tot As Single
                For i = 0 To 11
                    tot += DurataC(i)
                Next
                Return tot
            End Get
        End Property

        Public ReadOnly Property Ephnd As Single
            Get
                ' Demand per unit of useful surface, for example 12000 over 100 gives 120; a zero
                ' Sutile returns 0 instead of dividing by zero.
                If Sutile <> 0 Then Return QhndT / Sutile Else Return 0
            End Get
        End Property

        Public ReadOnly Property Epcnd As Single
            Get
                ' Same ratio for the cooling total, with the same zero guard.
                If Sutile <> 0 Then Return QcndT / Sutile Else Return 0
            End Get
        End Property

        Public ReadOnly Property QhndT As Single
            Get
                ' Errors are resumed, so if Qhnd is Nothing or has fewer than twelve slots the
                ' failing additions are skipped and the sum of the readable months is returned.
                On Error Resume Next
                Dim tot As Single
                Dim i As Integer
                For i = 0 To 11
                    tot = tot + Qhnd(i)
                Next
                Return tot
            End Get
        End Property

        Public ReadOnly Property QwndT As Single
            Get
                ' Same error handling as QhndT, applied to Qwnd.
                On Error Resume Next
                Dim tot As Single
                Dim i As Integer
                For i = 0 To 11
                    tot = tot + Qwnd(i)
                Next
                Return tot
            End Get
        End Property

        Public ReadOnly Property QcndT As Single
            Get
                On Error Resume Next
                Dim tot As Single
                Dim i As Integer
                For i = 0 To 11
                    tot = tot + Qcnd(i)
                Next
                Return tot
            End Get
        End Property

        Public ReadOnly Property HaRelamping As Boolean
            Get
                ' True as soon as any lighting entry has relamping set; an empty list gives False.
                On Error Resume Next
                For i = 0 To Illuminazione.Count - 1
                    If Illuminazione(i).relamping = True Then Return True
                Next
                Return False
            End Get
        End Property

    End Class

End Namespace

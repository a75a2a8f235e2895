' Validates, queries, edits and computes a condominium model: buildings hold distributions (with
' risers and terminals) and apartments (with rooms and radiators), next to accounting lists of
' generators, energy carriers and seasons. GUID lookups and removals walk this tree depth-first
' and stop at the first match, so search order decides which item wins if a GUID repeats.
' Validation returns error codes without changing anything. CalcolaK sets per-service shares on
' apartments before handing over to the accounting object. Calcola clears stored errors and then
' runs regulation, thousandths and forecast steps in that fixed order.
Imports System.Xml.Serialization
Imports TERMOLOG.Archivi.Clima
Imports TERMOLOG.Archivi.Contabilizzazione
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi.Contabilizzazione.ConsumoStagionalePesato

Namespace Contabilizzazione

    Partial Public Class Condominio
        Implements IXmlSerializable, ICloneable

#Region "Attributi"

#End Region

#Region "Metodi"

        ''' <summary>
        ''' Returns one code per failed check, so a code can appear several times, once per
        ''' offending carrier or generator. An empty list means every check passed.
        ''' </summary>
        Public Function Controlla() As List(Of E_ERRORI)

            Dim ret As New List(Of E_ERRORI)

            With Contabilizzazione.DatiGenerali

                ' At least one of the four services (H, W, C, V) must be enabled at building
                ' level.
                If Not .ServizioH AndAlso Not .ServizioW AndAlso Not .ServizioC AndAlso Not .ServizioV Then
                    ret.Add(E_ERRORI.NessunServizio)
                End If

            End With

            If Contabilizzazione.VettoriEnergetici.Count = 0 Then
                ret.Add(E_ERRORI.NessunCombustibile)
            Else

                For Each v As VettoreEnergetico In Contabilizzazione.VettoriEnergetici
                    If Not v.ServizioH AndAlso Not v.ServizioW AndAlso Not v.ServizioC AndAlso Not v.ServizioV Then
                        ret.Add(E_ERRORI.CombustibileSenzaServizi)
                    End If

                    ' Zero counts as missing, so a carrier needs a cost strictly above zero.
                    If v.c_ve <= 0 Then
                        ret.Add(E_ERRORI.CombustibileSenzaCosto)
                    End If

                    ' Electric energy is exempt from the heating-value check. Every other carrier
                    ' type needs a positive PCI.
                    If v.PCI <= 0 AndAlso v.Tipo <> VettoreEnergetico.E_TIPO.ENERGIAELETTRICA Then
                        ret.Add(E_ERRORI.CombustibileSenzaPCI)
                    End If

                    ' Each enabled service of a carrier needs its own positive consumption. A
                    ' carrier serving H and W with both consumptions at zero adds
                    ' CombustibileSenzaConsumo twice.
                    If v.ServizioH AndAlso v.Qve_cli <= 0 Then
                        ret.Add(E_ERRORI.CombustibileSenzaConsumo)
                    End If
                    If v.ServizioW AndAlso v.Qve_acs <= 0 Then
                        ret.Add(E_ERRORI.CombustibileSenzaConsumo)
                    End If
                    If v.ServizioC AndAlso v.Qve_cle <= 0 Then
                        ret.Add(E_ERRORI.CombustibileSenzaConsumo)
                    End If
                    If v.ServizioV AndAlso v.Qve_v <= 0 Then
                        ret.Add(E_ERRORI.CombustibileSenzaConsumo)
                    End If

                Next
            End If

            If Contabilizzazione.Generatori.Count = 0 Then
                ret.Add(E_ERRORI.NessunGeneratore)
            Else
                With Contabilizzazione.DatiGenerali
                    For Each g As Generatore In Contabilizzazione.Generatori

                        ' A generator is flagged only when a service is enabled globally but not
                        ' on that generator. A generator covering a service that is globally off
                        ' raises nothing.
                        If Not g.ServizioH AndAlso .ServizioH Then
                            ret.Add(E_ERRORI.GeneratoreSenzaQgn_H)
                        End If

                        If Not g.ServizioW AndAlso .ServizioW Then
                            ret.Add(E_ERRORI.GeneratoreSenzaQgn_W)
                        End If

                        If Not g.ServizioC AndAlso .ServizioC Then
                            ret.Add(E_ERRORI.GeneratoreSenzaQgn_C)
                        End If

                        If Not g.ServizioV AndAlso .ServizioV Then
                            ret.Add(E_ERRORI.GeneratoreSenzaQgn_V)
                        End If

                        If Not g.ServizioH AndAlso Not g.ServizioW AndAlso Not g.ServizioC AndAlso Not g.ServizioV Then
                            ret.Add(E_ERRORI.GeneratoreSenzaServizi)
                        End If

                    Next

                End With
            End If

            Return ret

        End Function

        ''' <summary>
        ''' Under NuovaNorma the choice comes from the buildings: one building falling in prospetto
        ''' 7 is enough for "Semplificato". Otherwise a stored flag on the accounting settings
        ''' decides.
        ''' </summary>
        Public Function Involontario() As String

            If NuovaNorma Then
                For Each edificio In Me.Edifici
                    If edificio.EdificioCadeNelProspetto7 Then
                        Return "Semplificato"
                    End If
                Next
                Return "Analitico"
            Else
                If Contabilizzazione.Contabilizzazione.InvolontarioSemplificato Then
                    Return "Semplificato"
                Else
                    Return "Analitico"
                End If
            End If

        End Function


        Public Function TipoDiContabilizzazione() As String

            ' Runtime errors in the loop are skipped, and the method goes on with the counts
            ' reached so far.
            On Error Resume Next

            Dim iT1 As Integer
            Dim iT2 As Integer
            Dim iTZ As Integer
            For Each edificio As Edificio In Me.Edifici
                For Each app As Appartamento In edificio.Appartamenti
                    ' Involuntary units are left out of the count entirely.
                    If app.Tipo = Appartamento.E_TIPO.INVOLONTARIA Then Continue For
                    Select Case app.TipoContabilizzazioneH
                        Case Appartamento.E_TIPO_CONTABILIZZAZIONE_H.RIPARTITORI
                            iT1 = iT1 + 1
                        Case Appartamento.E_TIPO_CONTABILIZZAZIONE_H.NESSUNO
                            iTZ = iTZ + 1
                        Case Appartamento.E_TIPO_CONTABILIZZAZIONE_H.CONTATORE_CALORE
                            iT2 = iT2 + 1
                    End Select
                Next
            Next

            ' With no allocator and no heat-meter units the result is empty, even if some units
            ' have no metering. Example: 3 allocator units and 1 unmetered unit give "Mista". 3
            ' allocator units alone give "Indiretta".
            If iT2 = 0 And iT1 = 0 Then
                Return ""
            ElseIf iT1 > 0 And iTZ = 0 And iT2 = 0 Then
                Return "Indiretta"
            ElseIf iT1 = 0 And iTZ = 0 And iT2 > 0 Then
                Return "Diretta"
            Else
                Return "Mista"
            End If

        End Function

        ''' <summary>
        ''' Deep copy through binary serialization, so every object reachable from the condominium
        ''' must be serializable.
        ''' </summary>
        Public Function Clone() As Object Implements ICloneable.Clone
            Dim memStream As New System.IO.MemoryStream
            Dim binFormatter As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter()
            binFormatter.Serialize(memStream, Me)
            ' The stream must be rewound after writing, or Deserialize would start reading at the
            ' end.
            memStream.Seek(0, System.IO.SeekOrigin.Begin)
            Dim obj As Condominio = CType(binFormatter.Deserialize(memStream), Condominio)
            memStream.Close()
            Return obj
        End Function

        Public Sub Riordina()
            ' Sorting uses Edificio's default comparison. Any error it raises is skipped and the
            ' list is left as the sort left it.
            On Error Resume Next
            Edifici.Sort()
        End Sub

        ''' <summary>
        ''' Returns False for the condominium's own GUID, so the root is never removed. Every match
        ''' returns at once, which also keeps the loop from enumerating a list it just changed.
        ''' </summary>
        Public Function RemoveElementoByGUID(guid As String) As Boolean
            If Me.GUID = guid Then Return False
            For Each e As Edificio In Edifici
                If e.GUID = guid Then Return Me.Edifici.Remove(e)
                For Each d As Distribuzione In e.Distribuzioni
                    ' Unlike the other branches, this one returns True without passing on the
                    ' result of Remove.
                    If d.GUID = guid Then
                        e.Distribuzioni.Remove(d)
                        Return True
                    End If
                    For Each m As Montante In d.Montanti
                        If m.GUID = guid Then Return d.Montanti.Remove(m)
                        For Each t As TerminaleEmissione In m.Terminali
                            If t.GUID = guid Then Return m.Terminali.Remove(t)
                        Next
                    Next
                Next
                For Each a As Appartamento In e.Appartamenti
                    If a.GUID = guid Then Return e.Appartamenti.Remove(a)
                    For Each am As Ambiente In a.Ambienti
                        If am.GUID = guid Then Return a.Ambienti.Remove(am)
                        For Each r As Radiatore In am.Radiatori
                            If r.GUID = guid Then Return am.Radiatori.Remove(r)
                        Next
                    Next
                Next
            Next
            For Each g As Generatore In Contabilizzazione.Generatori
                If g.GUID = guid Then Return Contabilizzazione.Generatori.Remove(g)
            Next
            For Each ve As VettoreEnergetico In Contabilizzazione.VettoriEnergetici
                If ve.GUID = guid Then Return Contabilizzazione.VettoriEnergetici.Remove(ve)
            Next
            For Each stg As Stagione In Contabilizzazione.Stagioni
                If stg.GUID = guid Then Return Contabilizzazione.Stagioni.Remove(stg)
            Next
            Return False
        End Function

        ''' <summary>
        ''' Returns the distribution that owns the riser with this GUID, or Nothing if no riser
        ''' matches.
        ''' </summary>
        Public Function GetDistribuzioneDaGUIDMontante(guid As String) As Distribuzione
            For Each e As Edificio In Edifici
                For Each d As Distribuzione In e.Distribuzioni
                    For Each m As Montante In d.Montanti
                        If m.GUID = guid Then Return d
                    Next
                Next
            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' Only buildings, apartments and rooms are matched. Distributions, risers, terminals,
        ''' radiators and accounting items are left in place. Matches are gathered first and removed
        ''' after each inner loop, because removing inside For Each would break the enumeration.
        ''' </summary>
        Public Sub EliminaDaGUIDSoloCondominio(lista As List(Of String))

            On Error Resume Next

            Dim lsta_condomini As New List(Of Edificio)
            Dim lsta_appartamenti As New List(Of Appartamento)
            Dim lsta_ambienti As New List(Of Ambiente)

            For Each e As Edificio In Edifici
                If lista.Contains(e.GUID) Then lsta_condomini.Add(e)

                ' Reset for each building, so only that building's apartments are removed from it.
                lsta_appartamenti.Clear()
                For Each a As Appartamento In e.Appartamenti
                    If lista.Contains(a.GUID) Then lsta_appartamenti.Add(a)
                    ' Reset for each apartment, so the removals below touch only that apartment's
                    ' rooms.
                    lsta_ambienti.Clear()
                    For Each am As Ambiente In a.Ambienti
                        If lista.Contains(am.GUID) Then lsta_ambienti.Add(am)
                    Next
                    For f = 0 To lsta_ambienti.Count - 1
                        a.Ambienti.Remove(lsta_ambienti(f))
                    Next

                Next
                For f = 0 To lsta_appartamenti.Count - 1
                    e.Appartamenti.Remove(lsta_appartamenti(f))
                Next

            Next

            For f = 0 To lsta_condomini.Count - 1
                Edifici.Remove(lsta_condomini(f))
            Next

        End Sub

        ''' <summary>
        ''' Search order is the root, then each building's distribution branch before its apartment
        ''' branch, then generators, carriers and seasons. The first match is returned as Object, so
        ''' callers must cast it. Nothing means no match.
        ''' </summary>
        Public Function GetElementoByGUID(guid As String) As Object

            If Me.GUID = guid Then Return Me
            For Each e As Edificio In Edifici
                If e.GUID = guid Then Return e
                For Each d As Distribuzione In e.Distribuzioni
                    If d.GUID = guid Then Return d
                    For Each m As Montante In d.Montanti
                        If m.GUID = guid Then Return m
                        For Each t As TerminaleEmissione In m.Terminali
                            If t.GUID = guid Then Return t
                        Next
                    Next
                Next
                For Each a As Appartamento In e.Appartamenti
                    If a.GUID = guid Then Return a
                    For Each am As Ambiente In a.Ambienti
                        If am.GUID = guid Then Return am
                        For Each r As Radiatore In am.Radiatori
                            If r.GUID = guid Then Return r
                        Next
                    Next
                Next
            Next
            For Each g As Generatore In Contabilizzazione.Generatori
                If g.GUID = guid Then Return g
            Next
            For Each ve As VettoreEnergetico In Contabilizzazione.VettoriEnergetici
                If ve.GUID = guid Then Return ve
            Next
            For Each stg As Stagione In Contabilizzazione.Stagioni
                If stg.GUID = guid Then Return stg
            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' Only the building, apartment, room and radiator chain is searched. Both the root and a
        ''' building map to the condominium itself. A GUID from distributions or the accounting
        ''' lists yields Nothing.
        ''' </summary>
        Public Function GetElementoParentByGUID(guid As String) As Object
            If Me.GUID = guid Then Return Me
            For Each e As Edificio In Edifici
                If e.GUID = guid Then Return Me
                For Each a As Appartamento In e.Appartamenti
                    If a.GUID = guid Then Return e
                    For Each am As Ambiente In a.Ambienti
                        If am.GUID = guid Then Return a
                        For Each r As Radiatore In am.Radiatori
                            If r.GUID = guid Then Return am
                        Next
                    Next
                Next
            Next
            Return Nothing
        End Function

        'Calcolo millesimale di tutto il condominio
        Public Sub CalcolaK()

            ' Runtime errors are skipped, so an apartment that fails partway may keep older
            ' shares.
            On Error Resume Next

            Dim dQ_ui_H As Double
            Dim dQ_ui_acs As Double
            Dim dQ_ui_C As Double
            Dim dQ_ui_v As Double
            Dim dQ_ui_tot As Double

            For Each condo As Edificio In Edifici
                For Each app As Appartamento In condo.Appartamenti
                    ' Apartments whose shares are set by hand (KAuto false) are not touched.
                    If Not app.KAuto Then Continue For
                    dQ_ui_H = 0
                    dQ_ui_acs = 0
                    dQ_ui_C = 0
                    dQ_ui_v = 0

                    ' Disabled services contribute zero, so the shares of the enabled ones add up
                    ' to 1.
                    If Contabilizzazione.DatiGenerali.ServizioH Then dQ_ui_H = app.Q_ui_cli
                    If Contabilizzazione.DatiGenerali.ServizioW Then dQ_ui_acs = app.Q_ui_acs
                    If Contabilizzazione.DatiGenerali.ServizioC Then dQ_ui_C = app.Q_ui_cle
                    If Contabilizzazione.DatiGenerali.ServizioV Then dQ_ui_v = app.Q_ui_ve

                    dQ_ui_tot = dQ_ui_H + dQ_ui_acs + dQ_ui_C + dQ_ui_v
                    ' Example: H and W enabled with Q_ui_cli 600 and Q_ui_acs 400 give k_cli 0.6
                    ' and k_acs 0.4. With a total of zero no k is written, and k values of
                    ' disabled services keep their earlier values.
                    If Contabilizzazione.DatiGenerali.ServizioH And dQ_ui_tot > 0 Then app.k_cli = dQ_ui_H / dQ_ui_tot
                    If Contabilizzazione.DatiGenerali.ServizioW And dQ_ui_tot > 0 Then app.k_acs = dQ_ui_acs / dQ_ui_tot
                    If Contabilizzazione.DatiGenerali.ServizioC And dQ_ui_tot > 0 Then app.k_cle = dQ_ui_C / dQ_ui_tot
                    If Contabilizzazione.DatiGenerali.ServizioV And dQ_ui_tot > 0 Then app.k_ve = dQ_ui_v / dQ_ui_tot

                Next
            Next

            ' Runs after every apartment share has been set.
            Contabilizzazione.CalcolaK()

        End Sub

        Public Sub Calcola()

            ' Errors from earlier runs are cleared first, so after the steps below the list holds
            ' only this run's errors.
            pErrori.Clear()
            Calcola_TermoRegolazione()
            Calcola_Millesimi(Me.Edifici, Me.Contabilizzazione.DatiGenerali)
            Calcolo_Previsionale()

        End Sub

#End Region

    End Class

End Namespace

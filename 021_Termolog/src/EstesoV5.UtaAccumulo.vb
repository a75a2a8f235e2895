' Fills the APEV5 output records for one plant entry, impianti(i), from the building model's
' computed results for air handling units, storage tanks and hydronic distribution circuits. Each
' routine creates fresh result objects and fills twelve monthly values (indices 0 to 11) by
' dividing model outputs by 3.6. It builds each annual figure as the sum of those months, apart
' from efficiencies. The routines read shared class state (DettagliImpianto, listaramC, listaramH)
' and the global building in Archivi.ClGlobal.edificio, so those must already hold computed
' results before any of them is called. All three run under On Error Resume Next, so a failing
' statement is skipped, the rest still runs, and affected fields keep their defaults.
Imports System.Math
Imports System.Xml.Serialization
Imports DevComponents.DotNetBar
Imports TERMOLOG.Archivi
Imports DevComponents.DotNetBar.Controls
Imports Newtonsoft.Json
Imports TERMOLOG.IG

Partial Public Class EstesoV5



    ''' <summary>
    ''' Rebuilds impianti(i).UTA from the building's active units for "STATODIFATTO" and replaces
    ''' any earlier array. Names and flags come from collezUTA, but monthly results are read from
    ''' DettagliImpianto.UTA at the same index, so both collections must list the units in the same
    ''' order.
    ''' </summary>
    Private Sub uta(ed As Edificio.Edificio, centr As cl_CentraleTermica, ByVal i As Integer, ByRef impianti() As APEV5.documentoDatiCalcoloImpianto)
        On Error Resume Next

        Dim contaUTA As Integer
        Dim collezUTA As cl_CollezioneUTA

        collezUTA = ed.Get_UTA_Attive("STATODIFATTO")

        ' With an empty collection the upper bound is -1, which gives an empty array, and the loop
        ' below makes no passes.
        ReDim impianti(i).UTA(collezUTA.Count - 1)

        For contaUTA = 0 To collezUTA.Count - 1
            impianti(i).UTA(contaUTA) = New APEV5.typeUTA
            impianti(i).UTA(contaUTA).descrizione = collezUTA.Item(contaUTA).Nome
            impianti(i).UTA(contaUTA).deumidificatore = collezUTA.Item(contaUTA).boolDeUmidificazione
            impianti(i).UTA(contaUTA).umidificatore = collezUTA.Item(contaUTA).boolUmidificazione
            impianti(i).UTA(contaUTA).recuperatore = collezUTA.Item(contaUTA).boolRecuperoCalore
            impianti(i).UTA(contaUTA).efficienzaRecuperatore = collezUTA.Item(contaUTA).RecuperoCalore_PercEfficienzaNom

            impianti(i).UTA(contaUTA).risultati = New APEV5.typeUTARisultati
            impianti(i).UTA(contaUTA).risultati.valoriAnnuali = New APEV5.typeUTARisultatiValoriAnnuali
            ReDim impianti(i).UTA(contaUTA).risultati.valoriMensili(11)

            For x As Integer = 0 To 11
                impianti(i).UTA(contaUTA).risultati.valoriMensili(x) = New APEV5.typeUTARisultatiMese
                ' Electric energy adds the supply and exhaust figures, each divided by 3.6:
                ' monthly values of 7.2 and 3.6 give 2 + 1 = 3.
                impianti(i).UTA(contaUTA).risultati.valoriMensili(x).energiaElettrica = DettagliImpianto.UTA(contaUTA).OUT_H.Qve_el_Mandata(x) / 3.6 + DettagliImpianto.UTA(contaUTA).OUT_H.Qve_el_Ripresa(x) / 3.6
                impianti(i).UTA(contaUTA).risultati.valoriMensili(x).fabbisogno = DettagliImpianto.UTA(contaUTA).OUT_H.Qh_risc_nd(x) / 3.6


                ' Annual totals accumulate onto the valoriAnnuali object created above for this
                ' unit, so repeated calls do not carry totals over.
                impianti(i).UTA(contaUTA).risultati.valoriAnnuali.energiaElettrica += impianti(i).UTA(contaUTA).risultati.valoriMensili(x).energiaElettrica
                impianti(i).UTA(contaUTA).risultati.valoriAnnuali.fabbisogno += impianti(i).UTA(contaUTA).risultati.valoriMensili(x).fabbisogno
            Next
        Next contaUTA
    End Sub


    ''' <summary>
    ''' Writes storage entry j of impianti(i). It first copies Kboll, VolumeAccumulo and
    ''' Ubicazione_2013 from the first tank in the global building with the same Nome onto the
    ''' passed acc, so the caller's object changes too. With no match, acc keeps its own values.
    ''' </summary>
    Private Sub accumulo(acc As Archivi.cl_Accumulo, ByVal i As Integer, ByVal j As Integer, ByRef impianti() As APEV5.documentoDatiCalcoloImpianto, servizio As cl_CentraleTermica.E_SERVIZIO_Centrale_Termica)
        On Error Resume Next

        'Collegamento agli accumuli Datistorici per gestire imppostazione volume e Ubicazione
        For Each acc_storico As Archivi.cl_Accumulo In Archivi.ClGlobal.edificio.Accumuli
            If acc_storico.Nome = acc.Nome Then
                acc.Kboll = acc_storico.Kboll
                acc.VolumeAccumulo = acc_storico.VolumeAccumulo
                acc.Ubicazione_2013 = acc_storico.Ubicazione_2013
                Exit For
            End If
        Next

        'Dimensionamento e ridimensionamento array
        ReDim Preserve impianti(i).accumulo(j)
        ' The ReDim Preserve above grows the array to j+1 entries and keeps the earlier ones.
        ' Callers must therefore fill tanks with rising j, because a smaller j would cut off later
        ' entries.
        impianti(i).accumulo(j) = New APEV5.typeAccumulo
        impianti(i).accumulo(j).dispersioneTermica = acc.Kboll
        impianti(i).accumulo(j).volume = acc.VolumeAccumulo
        impianti(i).accumulo(j).temperaturaMedia = acc.Teta_s


        'Enumerazione - Xsd - Xml
        '2013 = 00000002 = Ubicazione ALL'ESTERNO
        '2013 = 00000000 = Ubicazione LOCALE_NON_RISCALDATO
        '2013 = 00000001 = Ubicazione LOCALE_RISCALDATO

        Select Case acc.Ubicazione_2013
            ' Output codes are 0 for outside, 1 for unconditioned rooms and 2 for conditioned
            ' rooms. Any other location leaves ubicazione at its default.
            Case cl_Accumulo.E_UBICAZIONE.Esterno
                impianti(i).accumulo(j).ubicazione = 0
            Case cl_Accumulo.E_UBICAZIONE.Ambiente_Non_Climatizzato
                impianti(i).accumulo(j).ubicazione = 1
            Case cl_Accumulo.E_UBICAZIONE.Ambiente_Climatizzato
                impianti(i).accumulo(j).ubicazione = 2
        End Select

        impianti(i).accumulo(j).risultati = New APEV5.typeAccumuloRisultati
        impianti(i).accumulo(j).risultati.perditeAccumulo = New APEV5.typeValoriMensiliAnnuale
        ReDim impianti(i).accumulo(j).risultati.perditeAccumulo.valoriMensili(11)
        For x As Integer = 0 To 11
            ' Losses depend on the service. H and C use their own Ql_s, W uses Ql_W_s, and HW adds
            ' both, so 7.2 + 3.6 over 3.6 gives 3. Any other service leaves the month unset.
            If servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H Then
                impianti(i).accumulo(j).risultati.perditeAccumulo.valoriMensili(x) = acc.outH.Ql_s(x) / 3.6
            ElseIf servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W Then
                impianti(i).accumulo(j).risultati.perditeAccumulo.valoriMensili(x) = acc.outW.Ql_W_s(x) / 3.6
            ElseIf servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW Then
                impianti(i).accumulo(j).risultati.perditeAccumulo.valoriMensili(x) = (acc.outH.Ql_s(x) + acc.outW.Ql_W_s(x)) / 3.6
            ElseIf servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C Then
                impianti(i).accumulo(j).risultati.perditeAccumulo.valoriMensili(x) = acc.outC.Ql_s(x) / 3.6

            End If
            ' The annual loss is the running sum of the twelve monthly values.
            impianti(i).accumulo(j).risultati.perditeAccumulo.valoreAnnuale += impianti(i).accumulo(j).risultati.perditeAccumulo.valoriMensili(x)
        Next


    End Sub


    ''' <summary>
    ''' Builds one hydronic circuit record for system guid_si and stores it in distribuzione.Item,
    ''' with raffrescamento choosing cooling (C) or heating (H) data throughout. Energy figures come
    ''' from the system's outDISIdro outputs. The fluid temperature comes from the first branch in
    ''' listaramC or listaramH whose GUID_SI matches. When detailed distribution is flagged, pipe
    ''' data come from the system's pipes.
    ''' </summary>
    Private Sub DistribuzioneAcqua(guid_si As String, distrib As cl_Distribuzione_SI_Acqua_H_C, i As Integer, ByRef distribuzione As APEV5.documentoDatiCalcoloImpiantoCircuito, raffrescamento As Boolean)
        On Error Resume Next

        Dim j As Integer

        Dim distr As New APEV5.typeCircuitoIdraulico
        distr.risultati = New APEV5.typeCircuitoIdraulicoRisultati
        distr.risultati.valoriAnnuali = New APEV5.typeRisultatiSottosistema
        ' The annual object keeps these zeros unless it is filled below, so annual efficiency
        ' stays 0 when total input energy is not positive.
        distr.risultati.valoriAnnuali.efficienza = 0
        distr.risultati.valoriAnnuali.energiaElettrica = 0
        distr.risultati.valoriAnnuali.energiaInIngresso = 0
        distr.risultati.valoriAnnuali.fabbisogno = 0
        distr.risultati.valoriAnnuali.perdite = 0

        ReDim distr.risultati.valoriMensili(11)

        ' Both branches below replace these monthly objects with new ones, so the zeros only
        ' remain if that code is skipped by an error.
        For x As Integer = 0 To 11
            distr.risultati.valoriMensili(x) = New APEV5.typeRisultatiSottosistema
            distr.risultati.valoriMensili(x).efficienza = 0
            distr.risultati.valoriMensili(x).energiaElettrica = 0
            distr.risultati.valoriMensili(x).energiaInIngresso = 0
            distr.risultati.valoriMensili(x).fabbisogno = 0
            distr.risultati.valoriMensili(x).perdite = 0
        Next

        ' An empty name falls back to a fixed description chosen by service.
        If distrib.Nome = "" Then
            If raffrescamento = True Then
                distr.descrizione = "Sistema Impiantistico C idronico"
            Else
                distr.descrizione = "Sistema Impiantistico H idronico"
            End If
        Else
            distr.descrizione = distrib.Nome
        End If
        distr.rendimento = GetCampoRound(distrib.EtaD, 3)
        ReDim distr.temperaturaMediaFluido(11)
        ' This design generator temperature is the default for every month, and a matching branch
        ' replaces it below. If no branch matches, reading the Nothing branch fails, the error
        ' skip drops that assignment, and this value stays.
        For y As Integer = 0 To 11
            distr.temperaturaMediaFluido(y) = distrib.T_f_des_gen_2013
        Next

        Dim ram_c As cl_Ramificazione_C
        Dim SI_C As cl_SistemaImpiantistico_C

        Dim ram_h As cl_Ramificazione_H
        Dim SI_H As cl_SistemaImpiantistico_H

        ' The tabular path takes losses straight from Ql_d. The detailed path below instead
        ' derives losses as input minus output.
        If distrib.boolTabellareIdronico = True Then        'Metodo tabellare

            If raffrescamento = True Then
                ram_c = Nothing
                SI_C = Me.DettagliImpianto.SistemiImpiantistici_C.Find(guid_si)
                ' When several branches share the GUID, the first match is used.
                For j = 0 To listaramC.Count - 1
                    If listaramC(j).GUID_SI = guid_si Then
                        ram_c = listaramC(j)
                        Exit For
                    End If
                Next

                Dim x As Integer
                For x = 0 To 11
                    ' The mean of design flow and return temperatures, so 45 and 35 give 40.
                    distr.temperaturaMediaFluido(x) = (ram_c.Teta_f_des + ram_c.Teta_r_des) / 2
                    distr.risultati.valoriMensili(x) = New APEV5.typeRisultatiSottosistema
                    ' Each month gets a new result object just above, so += here acts as a plain
                    ' assignment.
                    distr.risultati.valoriMensili(x).fabbisogno += SI_C.outDISIdro.Qd_out(x) / 3.6
                    distr.risultati.valoriMensili(x).energiaInIngresso += SI_C.outDISIdro.Qd_in(x) / 3.6
                    distr.risultati.valoriMensili(x).perdite += SI_C.outDISIdro.Ql_d(x) / 3.6
                    distr.risultati.valoriMensili(x).energiaElettrica += SI_C.outDISIdro.Qaux_d(x) / 3.6
                Next

            Else
                ram_h = Nothing
                SI_H = Me.DettagliImpianto.SistemiImpiantistici_H.Find(guid_si)
                For j = 0 To listaramH.Count - 1
                    If listaramH(j).GUID_SI = guid_si Then
                        ram_h = listaramH(j)
                        Exit For
                    End If
                Next

                Dim x As Integer
                For x = 0 To 11
                    ' CSng converts the sum to Single before halving, which the cooling branch
                    ' does not do.
                    distr.temperaturaMediaFluido(x) = CSng(ram_h.Teta_f_des + ram_h.Teta_r_des) / 2
                    distr.risultati.valoriMensili(x) = New APEV5.typeRisultatiSottosistema
                    distr.risultati.valoriMensili(x).fabbisogno += SI_H.outDISIdro.Qd_out(x) / 3.6
                    distr.risultati.valoriMensili(x).energiaInIngresso += SI_H.outDISIdro.Qd_in(x) / 3.6
                    distr.risultati.valoriMensili(x).perdite += SI_H.outDISIdro.Ql_d(x) / 3.6
                    distr.risultati.valoriMensili(x).energiaElettrica += SI_H.outDISIdro.Qaux_d(x) / 3.6
                Next
            End If

            For x As Integer = 0 To 11
                ' Monthly efficiency is output over output plus losses, so 90 and 10 give 0.9,
                ' passed through GetCampoRound with 2. When both are zero the month keeps the new
                ' object's default.
                If distr.risultati.valoriMensili(x).fabbisogno + distr.risultati.valoriMensili(x).perdite <> 0 Then
                    distr.risultati.valoriMensili(x).efficienza = GetCampoRound(distr.risultati.valoriMensili(x).fabbisogno / (distr.risultati.valoriMensili(x).fabbisogno + distr.risultati.valoriMensili(x).perdite), 2)
                End If
                distr.risultati.valoriAnnuali.energiaElettrica += distr.risultati.valoriMensili(x).energiaElettrica
                distr.risultati.valoriAnnuali.energiaInIngresso += distr.risultati.valoriMensili(x).energiaInIngresso
                distr.risultati.valoriAnnuali.fabbisogno += distr.risultati.valoriMensili(x).fabbisogno
                distr.risultati.valoriAnnuali.perdite += distr.risultati.valoriMensili(x).perdite
            Next

            ' Annual efficiency is total output over total input, passed through GetCampoRound
            ' with 2. Without positive input it stays at the zero set above.
            If distr.risultati.valoriAnnuali.energiaInIngresso > 0 Then
                If distr.risultati.valoriAnnuali.energiaInIngresso > 0 Then
                    distr.risultati.valoriAnnuali.efficienza = distr.risultati.valoriAnnuali.fabbisogno / distr.risultati.valoriAnnuali.energiaInIngresso
                End If
                distr.risultati.valoriAnnuali.efficienza = GetCampoRound(distr.risultati.valoriAnnuali.efficienza, 2)
            End If

        Else                                                'Metodo dettagliato

            If raffrescamento = True Then
                ram_c = Nothing
                SI_C = Me.DettagliImpianto.SistemiImpiantistici_C.Find(guid_si)
                For j = 0 To listaramC.Count - 1
                    If listaramC(j).GUID_SI = guid_si Then
                        ram_c = listaramC(j)
                        Exit For
                    End If
                Next
                Dim x As Integer
                For x = 0 To 11
                    distr.risultati.valoriMensili(x) = New APEV5.typeRisultatiSottosistema
                    distr.risultati.valoriMensili(x).fabbisogno += SI_C.outDISIdro.Qd_out(x) / 3.6
                    distr.risultati.valoriMensili(x).energiaInIngresso += SI_C.outDISIdro.Qd_in(x) / 3.6
                    distr.risultati.valoriMensili(x).energiaElettrica += SI_C.outDISIdro.Qaux_d(x) / 3.6
                    distr.temperaturaMediaFluido(x) = (ram_c.Teta_f_des + ram_c.Teta_r_des) / 2
                Next

            Else
                ram_h = Nothing
                SI_H = Me.DettagliImpianto.SistemiImpiantistici_H.Find(guid_si)
                For j = 0 To listaramH.Count - 1
                    If listaramH(j).GUID_SI = guid_si Then
                        ram_h = listaramH(j)
                        Exit For
                    End If
                Next

                Dim x As Integer
                For x = 0 To 11
                    distr.risultati.valoriMensili(x) = New APEV5.typeRisultatiSottosistema
                    distr.risultati.valoriMensili(x).fabbisogno += SI_H.outDISIdro.Qd_out(x) / 3.6
                    distr.risultati.valoriMensili(x).energiaInIngresso += SI_H.outDISIdro.Qd_in(x) / 3.6
                    distr.risultati.valoriMensili(x).energiaElettrica += SI_H.outDISIdro.Qaux_d(x) / 3.6
                    distr.temperaturaMediaFluido(x) = CSng(ram_h.Teta_f_des + ram_h.Teta_r_des) / 2
                Next

            End If

            For x As Integer = 0 To 11
                ' Losses are input minus output, so efficiency reduces to output over input: 100
                ' in and 92 out give losses of 8 and an efficiency of 0.92.
                distr.risultati.valoriMensili(x).perdite = distr.risultati.valoriMensili(x).energiaInIngresso - distr.risultati.valoriMensili(x).fabbisogno
                If distr.risultati.valoriMensili(x).fabbisogno + distr.risultati.valoriMensili(x).perdite <> 0 Then
                    distr.risultati.valoriMensili(x).efficienza = GetCampoRound(distr.risultati.valoriMensili(x).fabbisogno / (distr.risultati.valoriMensili(x).fabbisogno + distr.risultati.valoriMensili(x).perdite), 2)
                End If
                distr.risultati.valoriAnnuali.energiaElettrica += distr.risultati.valoriMensili(x).energiaElettrica
                distr.risultati.valoriAnnuali.energiaInIngresso += distr.risultati.valoriMensili(x).energiaInIngresso
                distr.risultati.valoriAnnuali.fabbisogno += distr.risultati.valoriMensili(x).fabbisogno
                distr.risultati.valoriAnnuali.perdite += distr.risultati.valoriMensili(x).perdite
            Next

            If distr.risultati.valoriAnnuali.energiaInIngresso > 0 Then
                If distr.risultati.valoriAnnuali.energiaInIngresso > 0 Then
                    distr.risultati.valoriAnnuali.efficienza = distr.risultati.valoriAnnuali.fabbisogno / distr.risultati.valoriAnnuali.energiaInIngresso
                End If
                distr.risultati.valoriAnnuali.efficienza = GetCampoRound(distr.risultati.valoriAnnuali.efficienza, 2)
            End If

        End If

        ' fonteRendimento follows Si_Distribuzione_Tabellare_2013, a different flag from the
        ' boolTabellareIdronico that chose the branch above.
        If distrib.Si_Distribuzione_Tabellare_2013 = False Then
            distr.fonteRendimento = 0
        Else
            distr.fonteRendimento = 1
        End If


        'Tubazioni
        If distrib.Si_Distribuzione_Dettagliata_2013 = True Then

            ' Holds monthly ambient temperatures for the current pipe and is overwritten for each
            ' pipe.
            Dim Ta_Tub(11) As Double

            Dim SI_H_tubazioni As cl_SistemaImpiantistico_H = Nothing
            Dim SI_C_tubazioni As cl_SistemaImpiantistico_C = Nothing

            If raffrescamento = True Then
                SI_C_tubazioni = Me.DettagliImpianto.SistemiImpiantistici_C.Find(guid_si)
            Else
                SI_H_tubazioni = Me.DettagliImpianto.SistemiImpiantistici_H.Find(guid_si)
            End If

            ' Output pipes are indexed like distrib.Tubazioni, and the model's pipes are read at
            ' the same index. Both lists must match in order and length.
            ReDim distr.listaTubazioni(distrib.Tubazioni.Count - 1)
            Dim U_medio As Double

            For index As Integer = 0 To distrib.Tubazioni.Count - 1

                U_medio = 0

                For mese As Integer = 0 To 11
                    If raffrescamento = True Then
                        Ta_Tub(mese) = SI_C_tubazioni.DistribuzioneIdronica.Tubazioni(index).OUT.Ta(mese)
                    Else
                        Ta_Tub(mese) = SI_H_tubazioni.DistribuzioneIdronica.Tubazioni(index).OUT.Ta(mese)
                    End If
                    If raffrescamento = True Then
                        U_medio += SI_C_tubazioni.DistribuzioneIdronica.Tubazioni(index).OUT.U(mese)
                    Else
                        U_medio += SI_H_tubazioni.DistribuzioneIdronica.Tubazioni(index).OUT.U(mese)
                    End If
                Next

                ' Transmittance is the plain mean of the twelve monthly U values, so monthly
                ' values summing to 6 give 0.5.
                U_medio = U_medio / 12

                distr.listaTubazioni(index) = New APEV5.typeCircuitoIdraulicoTubazione
                distr.listaTubazioni(index).lunghezza = distrib.Tubazioni(index).Lunghezza

                ' Copper pipes are marked uninsulated and stainless pipes insulated. Other types
                ' leave presenzaIsolamento at its default.
                Select Case distrib.Tubazioni(index).Tipo
                    Case clTubazione.E_TIPO_TUBAZ.RAME, clTubazione.E_TIPO_TUBAZ.Rame
                        distr.listaTubazioni(index).presenzaIsolamento = False
                    Case clTubazione.E_TIPO_TUBAZ.Inox, clTubazione.E_TIPO_TUBAZ.Inox
                        distr.listaTubazioni(index).presenzaIsolamento = True
                End Select

                'XSD: Radiante = 1 - Isolate = 2 -  NonIsolate = 3
                'XML: 0 = Radiante - 1 = Isolate - 2 = NonIsolate

                distr.listaTubazioni(index).tipo = 2
                ' The output code starts at 2. A pipe tied to a branch through
                ' GUID_Ramificazione_2013 gets 1; otherwise an insulated pipe gets 0.
                If distrib.Tubazioni(index).GUID_Ramificazione_2013 <> "" Then      'Radianti > Non Isolate
                    distr.listaTubazioni(index).tipo = 1
                ElseIf distr.listaTubazioni(index).presenzaIsolamento = True Then
                    distr.listaTubazioni(index).tipo = 0                                      'Isolate
                End If

                ' Transmittance and monthly temperatures pass through GetCampoRound with 4.
                distr.listaTubazioni(index).trasmittanza = GetCampoRound(U_medio, 4)
                ReDim distr.listaTubazioni(index).temperatureUbicazione(11)

                For mese As Integer = 0 To 11
                    distr.listaTubazioni(index).temperatureUbicazione(mese) = GetCampoRound(Ta_Tub(mese), 4)
                Next

            Next index
        End If

        ' The record reaches the caller through Item of the ByRef distribuzione, and the next
        ' assignment replaces this new object.
        distribuzione.Item = New APEV5.typeCircuitoIdraulico
        distribuzione.Item = distr
    End Sub


End Class

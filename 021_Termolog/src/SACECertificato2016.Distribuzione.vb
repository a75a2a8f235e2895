' Fills the plant-level records of the 2016 certificate from the building archive: air-handling
' units, storage tanks, and the water, air and domestic hot water distribution circuits. Each
' routine builds a new result object from an Archivi source and copies the descriptive fields. It
' also turns archive enumerations into the small integer codes the certificate uses. The finished
' object goes into one slot of the caller's impianti array, or back through the Item of the ByRef
' circuit argument. The water routine also reads monthly simulation outputs from the plant systems
' found by GUID in DettagliImpianto, and from the branch lists listaramC and listaramH that the
' class shares, so those must be loaded before it runs. Every routine runs under On Error Resume
' Next, so a failing statement is skipped and the record keeps whatever was set before it.
Imports System.Data.SqlClient
Imports Termolog.SACE2016
Imports TERMOLOG.pdfTabula
Imports devDept.Eyeshot.duct

Partial Public Class SACECertificato2016

    ''' <summary>
    ''' Rebuilds the UTA array of plant i from the building's active air-handling units for the
    ''' STATODIFATTO state, one typeUTA per unit in list order. Each unit gets an empty results
    ''' block with 12 monthly entries and one annual entry for later filling. Any previous contents
    ''' of impianti(i).UTA are discarded.
    ''' </summary>
    Private Sub uta(ByVal ed As Archivi.Edificio.Edificio, ByVal centr As Archivi.cl_CentraleTermica, ByVal i As Integer, ByRef impianti() As Cert2016DatiCalcoloImpianto)
        'issue: 130024
        On Error Resume Next
        Dim j As Integer
        Dim listaUTA As Archivi.cl_CollezioneUTA
        listaUTA = ed.Get_UTA_Attive("STATODIFATTO")

        ' The upper bound Count - 1 gives exactly one slot per unit. With no active units it is
        ' -1, which yields an empty array, and the loop below does not run.
        ReDim impianti(i).UTA(listaUTA.Count - 1)

        For j = 0 To listaUTA.Count - 1
            impianti(i).UTA(j) = New typeUTA
            impianti(i).UTA(j).descrizione = listaUTA(j).Nome
            impianti(i).UTA(j).deumidificatore = listaUTA(j).boolDeUmidificazione
            impianti(i).UTA(j).umidificatore = listaUTA(j).boolUmidificazione
            impianti(i).UTA(j).recuperatore = listaUTA(j).boolRecuperoCalore
            impianti(i).UTA(j).efficienzaRecuperatore = listaUTA(j).RecuperoCalore_PercEfficienzaNom
            impianti(i).UTA(j).risultati = New typeUTARisultati
            ' Months are indexed 0 to 11, the convention every monthly array in this file follows.
            ReDim impianti(i).UTA(j).risultati.valoriMensili(11)
            For k As Integer = 0 To 11
                impianti(i).UTA(j).risultati.valoriMensili(k) = New typeUTARisultatiMese
            Next
            impianti(i).UTA(j).risultati.valoriAnnuali = New typeUTARisultatiValoriAnnuali
        Next

    End Sub
    ''' <summary>
    ''' Writes storage tank acc into slot j of plant i's accumulo array, first resizing the array to
    ''' j + 1 entries. ReDim Preserve keeps the earlier tanks, so callers fill slots with j counting
    ''' up from 0. A call with a smaller j than an earlier one truncates the array.
    ''' </summary>
    Private Sub accumulo(ByVal acc As Archivi.cl_Accumulo, ByVal i As Integer, ByVal j As Integer, ByRef impianti() As Cert2016DatiCalcoloImpianto)
        'issue: 130024
        On Error Resume Next

        ReDim Preserve impianti(i).accumulo(j)
        impianti(i).accumulo(j) = New typeAccumulo
        impianti(i).accumulo(j).dispersioneTermica = acc.Kboll
        impianti(i).accumulo(j).volume = acc.VolumeAccumulo
        impianti(i).accumulo(j).temperaturaMedia = acc.Teta_s

        ' Maps the archive location to the certificate code: non-climatised space 0, outdoors 1,
        ' climatised space 2. Any other value leaves ubicazione at its default.
        Select Case (acc.Ubicazione_2013)
            Case Archivi.cl_Accumulo.E_UBICAZIONE.Ambiente_Non_Climatizzato
                impianti(i).accumulo(j).ubicazione = 0
            Case Archivi.cl_Accumulo.E_UBICAZIONE.Esterno
                impianti(i).accumulo(j).ubicazione = 1
            Case Archivi.cl_Accumulo.E_UBICAZIONE.Ambiente_Climatizzato
                impianti(i).accumulo(j).ubicazione = 2
        End Select

        impianti(i).accumulo(j).risultati = New typeAccumuloRisultati

        For k As Integer = 0 To 11

        Next

    End Sub
    ''' <summary>
    ''' Builds the hydronic circuit record for the heating or cooling system whose GUID is guid_si
    ''' and stores it in distribuzione.Item. raffrescamento chooses the cooling (C) or heating (H)
    ''' system and branch list. Monthly energies come from the system's outDISIdro arrays. With a
    ''' tabular hydronic distribution the losses are read directly; otherwise they are derived as
    ''' input minus output. When detailed distribution is set, one pipe entry is added per archive
    ''' pipe.
    ''' </summary>
    Private Sub DistribuzioneAcqua(ByVal guid_si As String, ByVal distrib As Archivi.cl_Distribuzione_SI_Acqua_H_C, ByVal i As Integer, ByRef distribuzione As Cert2016DatiCalcoloImpiantoCircuito, ByVal raffrescamento As Boolean)
        'issue: 130024
        On Error Resume Next

        Dim ret As typeCircuitoIdraulico
        Dim j As Integer

        ret = New typeCircuitoIdraulico

        ret.risultati = New typeCircuitoIdraulicoRisultati
        ret.risultati.valoriAnnuali = New typeRisultatiSottosistema 'Note: Inizializza a 0 i valori annuali (se restano a 0 avrò errore da XML)
        ret.risultati.valoriAnnuali.efficienza = 0
        ret.risultati.valoriAnnuali.energiaElettrica = 0
        ret.risultati.valoriAnnuali.energiaInIngresso = 0
        ret.risultati.valoriAnnuali.fabbisogno = 0
        ret.risultati.valoriAnnuali.perdite = 0

        ReDim ret.risultati.valoriMensili(11)


        For k As Integer = 0 To 11
            ret.risultati.valoriMensili(k) = New typeRisultatiSottosistema
            ret.risultati.valoriMensili(k).efficienza = 0
            ret.risultati.valoriMensili(k).energiaElettrica = 0
            ret.risultati.valoriMensili(k).energiaInIngresso = 0
            ret.risultati.valoriMensili(k).fabbisogno = 0
            ret.risultati.valoriMensili(k).perdite = 0
        Next

        ret.descrizione = distrib.Nome
        ' Rounds the efficiency to two decimals by formatting with N2 and parsing back with CDec,
        ' so 0.8765 becomes "0.88" and then 0.88. Both steps follow the current culture.
        ret.rendimento = CDec(distrib.EtaD.ToString("N2"))

        ' Default mean fluid temperature, the same for all twelve months. The branch loops below
        ' replace it with the branch's design mean whenever a matching branch is found.
        ReDim ret.temperaturaMediaFluido(11)
        For k As Integer = 0 To 11
            ret.temperaturaMediaFluido(k) = distrib.T_f_des_gen_2013
        Next


        If distrib.boolTabellareIdronico = True Then
            '-----------------------------------------------
            'IDRONICO
            '-----------------------------------------------
            If raffrescamento = True Then
                '-----------------------------------------------
                'FRIGORIFERO
                '-----------------------------------------------
                Dim rami_C As Archivi.cl_Ramificazione_C = Nothing
                Dim SI_C As Archivi.cl_SistemaImpiantistico_C
                ' If Find yields Nothing, each later read of SI_C fails and On Error Resume Next
                ' skips it, so those months keep the zeroed objects created just before.
                SI_C = DettagliImpianto.SistemiImpiantistici_C.Find(guid_si)

                ' Takes the first cooling branch whose GUID_SI matches. The ByVal parameter i is
                ' reused as the counter here, which does not change the caller's value.
                For i = 0 To listaramC.Count - 1
                    If listaramC.Item(i).GUID_SI = guid_si Then
                        rami_C = listaramC.Item(i)
                        Exit For
                    End If
                Next

                'prendo il primo
                For k As Integer = 0 To 11
                    If Not rami_C Is Nothing Then
                        ' Mean of the design flow and return temperatures, e.g. 7 and 12 give 9.5.
                        ret.temperaturaMediaFluido(k) = (rami_C.Teta_f_des + rami_C.Teta_r_des) / 2
                    End If
                    ' A fresh zeroed entry replaces the one set earlier, so the += lines act as
                    ' plain assignments. Each value is divided by 3.6, e.g. 36 becomes 10.
                    ret.risultati.valoriMensili(k) = New typeRisultatiSottosistema
                    ret.risultati.valoriMensili(k).fabbisogno += SI_C.outDISIdro.Qd_out(k) / 3.6
                    ret.risultati.valoriMensili(k).energiaInIngresso += SI_C.outDISIdro.Qd_in(k) / 3.6
                    ret.risultati.valoriMensili(k).perdite += SI_C.outDISIdro.Ql_d(k) / 3.6
                    ret.risultati.valoriMensili(k).energiaElettrica += SI_C.outDISIdro.Qaux_d(k) / 3.6
                Next
            Else
                '-----------------------------------------------
                'RISCALDATORE
                '-----------------------------------------------
                Dim rami_H As Archivi.cl_Ramificazione_H = Nothing
                Dim SI_H As Archivi.cl_SistemaImpiantistico_H

                ' The heating path mirrors the cooling one, using SistemiImpiantistici_H and the
                ' first matching entry of listaramH.
                SI_H = DettagliImpianto.SistemiImpiantistici_H.Find(guid_si)

                For i = 0 To listaramH.Count - 1
                    If listaramH.Item(i).GUID_SI = guid_si Then
                        rami_H = listaramH.Item(i)
                        Exit For
                    End If
                Next

                'prendo il primo
                For k As Integer = 0 To 11
                    If Not rami_H Is Nothing Then
                        ret.temperaturaMediaFluido(k) = (rami_H.Teta_f_des + rami_H.Teta_r_des) / 2
                    End If
                    ret.risultati.valoriMensili(k) = New typeRisultatiSottosistema
                    ret.risultati.valoriMensili(k).fabbisogno += SI_H.outDISIdro.Qd_out(k) / 3.6
                    ret.risultati.valoriMensili(k).energiaInIngresso += SI_H.outDISIdro.Qd_in(k) / 3.6
                    ret.risultati.valoriMensili(k).perdite += SI_H.outDISIdro.Ql_d(k) / 3.6
                    ret.risultati.valoriMensili(k).energiaElettrica += SI_H.outDISIdro.Qaux_d(k) / 3.6
                Next
            End If

            'calcolo annuali a partire dai mensili
            For k As Integer = 0 To 11
                ' Monthly efficiency is output over output plus losses, e.g. 90 / (90 + 10) =
                ' 0.90. When both are zero the month keeps efficiency 0 instead of dividing by
                ' zero. The formatted string is converted on assignment.
                If (ret.risultati.valoriMensili(k).fabbisogno + ret.risultati.valoriMensili(k).perdite) <> 0 Then
                    ret.risultati.valoriMensili(k).efficienza = Format(ret.risultati.valoriMensili(k).fabbisogno / (ret.risultati.valoriMensili(k).fabbisogno + ret.risultati.valoriMensili(k).perdite), "#,##0.00")
                End If
                ret.risultati.valoriAnnuali.energiaElettrica += ret.risultati.valoriMensili(k).energiaElettrica
                ret.risultati.valoriAnnuali.energiaInIngresso += ret.risultati.valoriMensili(k).energiaInIngresso
                ret.risultati.valoriAnnuali.fabbisogno += ret.risultati.valoriMensili(k).fabbisogno
                ret.risultati.valoriAnnuali.perdite += ret.risultati.valoriMensili(k).perdite
            Next

            ' Annual efficiency is annual output over annual input, computed only when input is
            ' positive, then rounded to two decimals through N2. For example, 900 / 1000 gives
            ' 0.90.
            If ret.risultati.valoriAnnuali.energiaInIngresso > 0 Then
                If ret.risultati.valoriAnnuali.energiaInIngresso > 0 Then
                    ret.risultati.valoriAnnuali.efficienza = ret.risultati.valoriAnnuali.fabbisogno / ret.risultati.valoriAnnuali.energiaInIngresso
                End If
                ret.risultati.valoriAnnuali.efficienza = ret.risultati.valoriAnnuali.efficienza.ToString("N2")
            End If
        Else
            '-----------------------------------------------
            'TUBAZIONE
            '-----------------------------------------------
            If raffrescamento = True Then
                '-----------------------------------------------
                'FRIGORIFERO
                '-----------------------------------------------
                Dim rami_C As Archivi.cl_Ramificazione_C = Nothing
                Dim SI_C As Archivi.cl_SistemaImpiantistico_C

                SI_C = DettagliImpianto.SistemiImpiantistici_C.Find(guid_si)

                For i = 0 To listaramC.Count - 1
                    If listaramC.Item(i).GUID_SI = guid_si Then
                        rami_C = listaramC.Item(i)
                        Exit For
                    End If
                Next

                'prendo il primo
                For j = 0 To 11
                    ' This pipe path reads no losses from outDISIdro; they are derived after the
                    ' loop as input minus output.
                    ret.risultati.valoriMensili(j) = New typeRisultatiSottosistema
                    ret.risultati.valoriMensili(j).fabbisogno += SI_C.outDISIdro.Qd_out(j) / 3.6
                    ret.risultati.valoriMensili(j).energiaInIngresso += SI_C.outDISIdro.Qd_in(j) / 3.6
                    ret.risultati.valoriMensili(j).energiaElettrica += SI_C.outDISIdro.Qaux_d(j) / 3.6
                    If Not rami_C Is Nothing Then
                        ret.temperaturaMediaFluido(j) = (rami_C.Teta_f_des + rami_C.Teta_r_des) / 2
                    End If
                Next
            Else
                '-----------------------------------------------
                'RISCALDATORE
                '-----------------------------------------------
                Dim rami_H As Archivi.cl_Ramificazione_H = Nothing
                Dim SI_H As Archivi.cl_SistemaImpiantistico_H

                SI_H = DettagliImpianto.SistemiImpiantistici_H.Find(guid_si)

                For i = 0 To listaramH.Count - 1
                    If listaramH.Item(i).GUID_SI = guid_si Then
                        rami_H = listaramH.Item(i)
                        Exit For
                    End If
                Next

                'prendo il primo
                For j = 0 To 11
                    ret.risultati.valoriMensili(j) = New typeRisultatiSottosistema
                    ret.risultati.valoriMensili(j).fabbisogno += SI_H.outDISIdro.Qd_out(j) / 3.6
                    ret.risultati.valoriMensili(j).energiaInIngresso += SI_H.outDISIdro.Qd_in(j) / 3.6
                    ret.risultati.valoriMensili(j).energiaElettrica += SI_H.outDISIdro.Qaux_d(j) / 3.6
                    If Not rami_H Is Nothing Then
                        ret.temperaturaMediaFluido(j) = (rami_H.Teta_f_des + rami_H.Teta_r_des) / 2
                    End If
                Next
            End If

            'calcolo annuali a partire dai mensili
            For k As Integer = 0 To 11
                ' Losses are input minus output. Input 120 and output 100 give losses 20 and
                ' efficiency 100 / 120 = 0.83. A month whose input is below its output gets
                ' negative losses.
                ret.risultati.valoriMensili(k).perdite = ret.risultati.valoriMensili(k).energiaInIngresso - ret.risultati.valoriMensili(k).fabbisogno
                If (ret.risultati.valoriMensili(k).fabbisogno + ret.risultati.valoriMensili(k).perdite) <> 0 Then
                    ret.risultati.valoriMensili(k).efficienza = CDec(((ret.risultati.valoriMensili(k).fabbisogno / (ret.risultati.valoriMensili(k).fabbisogno + ret.risultati.valoriMensili(k).perdite))).ToString("N2"))
                End If

                ret.risultati.valoriAnnuali.energiaElettrica += ret.risultati.valoriMensili(k).energiaElettrica
                ret.risultati.valoriAnnuali.energiaInIngresso += ret.risultati.valoriMensili(k).energiaInIngresso
                ret.risultati.valoriAnnuali.fabbisogno += ret.risultati.valoriMensili(k).fabbisogno
                ret.risultati.valoriAnnuali.perdite += ret.risultati.valoriMensili(k).perdite
            Next

            If ret.risultati.valoriAnnuali.energiaInIngresso > 0 Then
                If ret.risultati.valoriAnnuali.energiaInIngresso > 0 Then
                    ret.risultati.valoriAnnuali.efficienza = ret.risultati.valoriAnnuali.fabbisogno / ret.risultati.valoriAnnuali.energiaInIngresso
                End If
                ret.risultati.valoriAnnuali.efficienza = ret.risultati.valoriAnnuali.efficienza.ToString("N2")
            End If

        End If

        ' fonteRendimento records the efficiency source: 0 for a non-tabular distribution, 1 for a
        ' tabular one. It reads Si_Distribuzione_Tabellare_2013, a different flag from the
        ' boolTabellareIdronico that chose the branch above.
        If distrib.Si_Distribuzione_Tabellare_2013 = False Then
            ret.fonteRendimento = 0
        Else
            ret.fonteRendimento = 1
        End If

        If distrib.Si_Distribuzione_Dettagliata_2013 = True Then
            '-----------------------------------------------
            'TUBAZIONE DETTAGLIO
            '-----------------------------------------------

            Dim Teta_f_medio_int(11) As Double
            ' Only the system matching raffrescamento is looked up; the other one stays Nothing.
            Dim SI_H As Archivi.cl_SistemaImpiantistico_H = Nothing
            Dim SI_C As Archivi.cl_SistemaImpiantistico_C = Nothing

            If raffrescamento = True Then
                SI_C = DettagliImpianto.SistemiImpiantistici_C.Find(guid_si)
            Else
                SI_H = DettagliImpianto.SistemiImpiantistici_H.Find(guid_si)
            End If

            ' One output pipe per archive pipe. The system's DistribuzioneIdronica.Tubazioni is
            ' indexed with the same i, so both lists are taken to be in the same order and of at
            ' least the same length.
            ReDim ret.listaTubazioni(distrib.Tubazioni.Count - 1)
            Dim mediaU As Double

            For i = 0 To distrib.Tubazioni.Count - 1

                mediaU = 0

                For j = 0 To 11
                    If raffrescamento = True Then
                        Teta_f_medio_int(j) = SI_C.DistribuzioneIdronica.Tubazioni(i).OUT.Ta(j)
                    Else
                        Teta_f_medio_int(j) = SI_H.DistribuzioneIdronica.Tubazioni(i).OUT.Ta(j)
                    End If
                    'issue: 122226
                    If raffrescamento = True Then
                        ' Adds the month-0 transmittance U(0) on each of the 12 passes, so after
                        ' the division below mediaU equals U(0). For example, 0.25 * 12 / 12 =
                        ' 0.25.
                        mediaU += SI_C.DistribuzioneIdronica.Tubazioni(i).OUT.U(0)
                    Else
                        mediaU += SI_H.DistribuzioneIdronica.Tubazioni(i).OUT.U(0)
                    End If
                Next
                mediaU = mediaU / 12

                ret.listaTubazioni(i) = New typeCircuitoIdraulicoTubazione
                ret.listaTubazioni(i).lunghezza = distrib.Tubazioni(i).Lunghezza

                ' Both non-insulated types give False, and the corrugated multilayer and smooth
                ' types give True. Any other type keeps the default of presenzaIsolamento.
                Select Case (distrib.Tubazioni(i).Tipo)
                    'non isolato:
                    Case Archivi.clTubazione.E_TIPO_TUBAZ.Tubazione_non_isolata_corrente_in_aria_all_interno_dell_edificio, Archivi.clTubazione.E_TIPO_TUBAZ.Tubazione_non_isolata_corrente_in_aria_all_esterno_dell_edificio
                        ret.listaTubazioni(i).presenzaIsolamento = False
                        'Corrugato
                    Case Archivi.clTubazione.E_TIPO_TUBAZ.MULTISTRATO_CORRUGATO, Archivi.clTubazione.E_TIPO_TUBAZ.LISCIO
                        ret.listaTubazioni(i).presenzaIsolamento = True
                End Select
                ret.listaTubazioni(i).tipo = 2 'mandata P
                ' The pipe's type ends as 1 when it carries a branch GUID and 0 when it does not.
                If distrib.Tubazioni(i).GUID_Ramificazione_2013 <> "" Then 'MANO Con gicolare presente
                    ret.listaTubazioni(i).tipo = 1
                Else
                    ret.listaTubazioni(i).tipo = 0
                End If
                'issue: 122226
                ret.listaTubazioni(i).trasmittanza = GetCampoTrasmittanza(mediaU)


                ReDim ret.listaTubazioni(i).temperatureUbicazione(11)


                ' Location temperatures are the Ta values gathered above, formatted with four
                ' decimals. Teta_f_medio_int is shared across pipes but is fully rewritten for
                ' each one.
                For j = 0 To 11
                    ret.listaTubazioni(i).temperatureUbicazione(j) = Format(Teta_f_medio_int(j), "#,##0.0000")
                Next
            Next
        End If
        ' The method returns nothing; callers read the finished hydronic circuit from Item.
        distribuzione.Item = New typeCircuitoIdraulico
        distribuzione.Item = ret

    End Sub
    ''' <summary>
    ''' Builds the air-duct circuit record from distrib: its name, the EtaVn efficiency rounded to
    ''' two decimals, and one canal entry per archive duct. Each canal holds a length, a type code,
    ''' a transmittance and monthly location temperatures. Unlike the water circuit, no results
    ''' block is created here.
    ''' </summary>
    Private Sub DistribuzioneAria(ByVal distrib As Archivi.cl_Distribuzione_SI_Aria_H_C, ByVal i As Integer, ByRef distribuzione As Cert2016DatiCalcoloImpiantoCircuito)
        'issue: 130024
        On Error Resume Next

        Dim ret As typeCircuitoAeraulico
        Dim j As Integer
        ret = New typeCircuitoAeraulico

        ret.descrizione = distrib.Nome
        ret.rendimento = CDec(distrib.EtaVn.ToString("N2"))


        ' An empty duct list gives upper bound -1 and an empty array.
        ReDim ret.listaCanali(distrib.Tubazioni.Count - 1)

        For i = 0 To distrib.Tubazioni.Count - 1

            ret.listaCanali(i) = New typeCircuitoAeraulicoCanale
            ret.listaCanali(i).lunghezza = distrib.Tubazioni(i).Lunghezza
            ' Straight ducts get 1 and the register type gets 0. Any other tipologia leaves tipo
            ' at its default.
            If distrib.Tubazioni(i).Tipologia = Archivi.clTubazione_Aria.E_Tipologia.RETTILINEO Then
                ret.listaCanali(i).tipo = 1
            ElseIf distrib.Tubazioni(i).Tipologia = Archivi.clTubazione_Aria.E_Tipologia.REGISTRO_DI_TIPO_RETTOLINEO_CIRCOLARE_CON_PRESA_RETTANGOLARE Then
                ret.listaCanali(i).tipo = 0
            End If
            ' Transmittance is stored through a string formatted to two decimals with a thousands
            ' group.
            ret.listaCanali(i).trasmittanza = Format(distrib.Tubazioni(i).U, "#,##0.00")
            ReDim ret.listaCanali(i).temperatureUbicazione(11)


            For j = 0 To 11
                ' Each duct's monthly location temperature comes from its OUT.Teta_e, months 0 to
                ' 11, rounded to two decimals.
                ret.listaCanali(i).temperatureUbicazione(j) = Format(distrib.Tubazioni(i).OUT.Teta_e(j), "#,##0.00")
            Next

        Next

        ' The finished air circuit reaches the caller through Item of the ByRef argument.
        distribuzione.Item = New typeCircuitoAeraulico
        distribuzione.Item = ret

    End Sub
    ''' <summary>
    ''' Builds the domestic hot water circuit of system sist: the name, the EtaW_d efficiency
    ''' rounded to two decimals, and the efficiency source. Only for a non-tabular distribution does
    ''' it add one pipe entry per archive pipe. A results block is created but stays at zero.
    ''' </summary>
    Private Sub DistribuzioneACS(ByVal sist As Archivi.cl_SistemaImpiantistico_W, ByVal i As Integer, ByRef distribuzione As Cert2016DatiCalcoloImpiantoCircuito)
        'issue: 130024
        On Error Resume Next

        Dim ret As typeCircuitoACS
        Dim j As Integer

        ret = New typeCircuitoACS
        ret.descrizione = sist.Distribuzione.Nome

        ret.rendimento = CDec(sist.Distribuzione.EtaW_d.ToString("N2"))

        ' 0 marks a non-tabular distribution and 1 a tabular one. The pipe list below is filled
        ' only in the non-tabular case, so a tabular distribution leaves listaTubazioni unset.
        If sist.Distribuzione.boolTabellareIdronico = False Then
            ret.fonteRendimento = 0
        Else
            ret.fonteRendimento = 1
        End If
        '-----------------------------------------------
        'TUBAZIONE
        '-----------------------------------------------
        If sist.Distribuzione.boolTabellareIdronico = False Then
            ReDim ret.listaTubazioni(sist.Distribuzione.Tubazioni.Count - 1)
            For i = 0 To sist.Distribuzione.Tubazioni.Count - 1
                ret.listaTubazioni(i) = New typeCircuitoACSTubazione
                ret.listaTubazioni(i).lunghezza = CDec(sist.Distribuzione.Tubazioni(i).Lunghezza)
                ret.listaTubazioni(i).trasmittanza = Format(sist.Distribuzione.Tubazioni(i).Uutente, "#,##0.00")
                ReDim ret.listaTubazioni(i).temperatureUbicazione(11)
                ret.listaTubazioni(i).temperatureUbicazione(0) = CDec(sist.Teta_W_avg_W_Ricircolo)
                ' A count of insulating layers above zero marks the pipe as insulated.
                If sist.Distribuzione.Tubazioni(i).NStratiIsolanti > 0 Then
                    ret.listaTubazioni(i).presenzaIsolamento = True
                Else
                    ret.listaTubazioni(i).presenzaIsolamento = False
                End If
                ' Monthly location temperatures come from the pipe's OUT.Ta, formatted to two
                ' decimals.
                For j = 0 To 11
                    ret.listaTubazioni(i).temperatureUbicazione(j) = Format(sist.Distribuzione.Tubazioni(i).OUT.Ta(j), "#,##0.00")
                Next
                ' Recirculating systems give every pipe type 3; otherwise tipo keeps its default.
                If sist.boolConRicircolo = True Then
                    ret.listaTubazioni(i).tipo = 3
                End If
            Next
        End If

        ' Results are only zero-filled here; nothing in this method writes monthly or annual
        ' energies.
        ret.risultati = New typeCircuitoACSRisultati
        ret.risultati.valoriAnnuali = New typeRisultatiSottosistema 'Note: Inizializza a 0 i valori annuali (se restano a 0 avrò errore da XML)
        ret.risultati.valoriAnnuali.efficienza = 0
        ret.risultati.valoriAnnuali.energiaElettrica = 0
        ret.risultati.valoriAnnuali.energiaInIngresso = 0
        ret.risultati.valoriAnnuali.fabbisogno = 0
        ret.risultati.valoriAnnuali.perdite = 0

        ReDim ret.risultati.valoriMensili(11)


        For k As Integer = 0 To 11
            ret.risultati.valoriMensili(k) = New typeRisultatiSottosistema
            ret.risultati.valoriMensili(k).efficienza = 0
            ret.risultati.valoriMensili(k).energiaElettrica = 0
            ret.risultati.valoriMensili(k).energiaInIngresso = 0
            ret.risultati.valoriMensili(k).fabbisogno = 0
            ret.risultati.valoriMensili(k).perdite = 0
        Next

        ' Item receives the finished hot water circuit for the caller.
        distribuzione.Item = New typeCircuitoACS
        distribuzione.Item = ret

    End Sub
End Class

' Builds the heating and hot-water part of the plant model from a wizard generator description.
' CreaCentraleH_HW creates a thermal plant, links it to the most recently added heating, hot-water
' and air-handling records in ClGlobal.edificio, and optionally adds a cross-linked cooling twin.
' It then adds the generators, and any backup generators, in priority order, threading a running
' generator counter through each call. SistemaPortata separately sets a room's mechanical
' ventilation flows and saves the room. Every routine uses On Error Resume Next, so a failing step
' is skipped and execution continues.
Imports System.Data.SqlServerCe
Imports TERMOLOG.Archivi
Imports LOGICAL.Archivio
Imports LOGICAL.ArchivioBase
Imports LOGICAL.ControlliBase
Imports TERMOLOG.Strumenti

Partial Public Class frmWizardImpianti_WizardCircuiti
    Inherits RensaTra.LogicalForm

#Region "SISTEMI IMPIANTISTICI"

    ''' <summary>
    ''' Only 0, 1 and 2 pick a fan mode; any other value leaves the mode as it was and changed stays
    ''' False. The mode is set before vCons is called, so the recommended flow is computed for the
    ''' new mode.
    ''' </summary>
    Private Shared Sub SistemaPortata(ventilazione As Integer, misto As Boolean, nomedb As String, ZR As Edificio.clZonaRiscaldata_11300, ByRef locale As Edificio.clLocale_11300, ByRef serv As Edificio.clLocale_Ventilazione_Servizio)

        On Error Resume Next
        serv.PortataDiretta.PortataMeccanica.boolImpiantoMistoAriaAcqua = misto
        serv.PortataDiretta.PortataMeccanica.cmbTipologiaVentilazione = Edificio.clLocale_Ventilazione_PortataMeccanica.E_TipologiaVentilazione.Ventilazione_meccanica_controllata
        serv.PortataDiretta.PortataMeccanica.cmbTipologiaDiffusore = Edificio.clLocale_Ventilazione_PortataMeccanica.E_TipologiaDiffusore.nessunoSpecificare
        Dim changed As Boolean
        Select Case ventilazione

            Case 0
                changed = serv.PortataDiretta.PortataMeccanica.enumFunzionamentoVentilatori <> Edificio.clLocale_Ventilazione_PortataMeccanica.E_FunzionamentoVentilatori.Ventilatori_immissione_estrazione_doppio_con_recupero
                serv.PortataDiretta.PortataMeccanica.enumFunzionamentoVentilatori = Edificio.clLocale_Ventilazione_PortataMeccanica.E_FunzionamentoVentilatori.Ventilatori_immissione_estrazione_doppio_con_recupero

            Case 1
                changed = serv.PortataDiretta.PortataMeccanica.enumFunzionamentoVentilatori <> Edificio.clLocale_Ventilazione_PortataMeccanica.E_FunzionamentoVentilatori.Ventilatori_immissione_estrazione_doppio_senza_recupero
                serv.PortataDiretta.PortataMeccanica.enumFunzionamentoVentilatori = Edificio.clLocale_Ventilazione_PortataMeccanica.E_FunzionamentoVentilatori.Ventilatori_immissione_estrazione_doppio_senza_recupero

            Case 2
                changed = serv.PortataDiretta.PortataMeccanica.enumFunzionamentoVentilatori <> Edificio.clLocale_Ventilazione_PortataMeccanica.E_FunzionamentoVentilatori.Solo_ventilatore_immissione
                serv.PortataDiretta.PortataMeccanica.enumFunzionamentoVentilatori = Edificio.clLocale_Ventilazione_PortataMeccanica.E_FunzionamentoVentilatori.Solo_ventilatore_immissione
        End Select

        Dim VolConsigliato As Double
        VolConsigliato = vCons(ZR, locale, serv, False, False, ClGlobal.prog.IsLombardia)

        ' An existing nonzero flow is kept unless the fan mode has just changed, in which case
        ' both extract and supply flows are reset to the recommended value.
        If serv.PortataDiretta.PortataMeccanica.qve_ext = 0 OrElse changed Then
            serv.PortataDiretta.PortataMeccanica.qve_ext = VolConsigliato
        End If
        If serv.PortataDiretta.PortataMeccanica.qve_sup = 0 OrElse changed Then
            serv.PortataDiretta.PortataMeccanica.qve_sup = VolConsigliato
        End If

        serv.PortataDiretta.PortataMeccanica.Eta_hru_eff = 0.85
        serv.PortataDiretta.PortataMeccanica.boolPresenteSistemaControlloPortata = False
        serv.PortataDiretta.PortataMeccanica.boolFlussoAria = False
        serv.PortataDiretta.PortataMeccanica.mch = False
        serv.PortataDiretta.PortataMeccanica.qve_night = 0
        serv.PortataDiretta.PortataMeccanica.boolFreeCooling = False
        locale.VentilazioneAvanzata = True
        locale.boolImponiPortateAriaIndici = False
        ' Saves the room only after all ventilation fields and both room flags are set, so the
        ' stored record reflects the whole update.
        locale.writeOnDB(Nothing, nomedb, ZR.Id)

    End Sub

    ''' <summary>
    ''' nGeneratore is ByRef: the caller gets the counter back after every generator and backup
    ''' generator created here has been counted.
    ''' </summary>
    Private Sub CreaCentraleH_HW(gen As clWizardImpianti_Generatore, ByRef nGeneratore As Integer, ui As Edificio.UnitàImmobiliare, haUTA As Boolean)
        On Error Resume Next
        Dim CentraleH As New cl_CentraleTermica
        ' The plant GUID is built from the generator GUID, then the unit GUID if a unit is given,
        ' then the counter when there is more than one terminal. For example, "G", unit "U" and
        ' counter 2 give "G_U_2".
        CentraleH.GUID = gen.GUID

        If ui IsNot Nothing Then
            CentraleH.GUID &= "_" & ui.GUID
        End If

        If gen.numTerminali > 1 Then
            CentraleH.GUID &= "_" & nGeneratore.ToString
        End If

        SettaRipartizione(CentraleH, gen.ripartito, gen.volServito)

        CentraleH.Servizio = gen.Servizi
        ' HCW becomes HC and HC becomes H. H, W and HW keep the value already copied from
        ' gen.Servizi.
        Select Case gen.Servizi
            Case clWizardImpianti_Generatore.E_SERVIZI.H
            Case clWizardImpianti_Generatore.E_SERVIZI.W
            Case clWizardImpianti_Generatore.E_SERVIZI.HW
            Case clWizardImpianti_Generatore.E_SERVIZI.HCW
                CentraleH.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HC
            Case clWizardImpianti_Generatore.E_SERVIZI.HC
                CentraleH.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H
        End Select
        CentraleH.Nome = ClGlobal.edificio.CentraliTermiche.getNomeNuovo(gen.Nome)
        ' Links to the last heating system in the list, so that system must be added before this
        ' call. With an empty list the indexing fails and, under Resume Next, the link is left
        ' unset.
        CentraleH.GUID_SI_H = ClGlobal.edificio.SistemiImpiantistici_H.Item(ClGlobal.edificio.SistemiImpiantistici_H.Count - 1).GUID
        CentraleH.bool31 = False
        ' True only for more than one generator running in parallel.
        CentraleH.MultiGenerazione_SenzaPrioritaGeneratori = gen.numero > 1 AndAlso gen.funzionamento = clWizardImpianti_Generatore.E_FUNZIONAMENTO.PARALLELO
        If CentraleH.Serve_H AndAlso CentraleH.Serve_W Then
            CentraleH.GUID_SI_W = ClGlobal.edificio.SistemiImpiantistici_W(ClGlobal.edificio.SistemiImpiantistici_W.Count - 1).GUID
            CentraleH.CombinataHW_ConPrioritaW = True
        End If

        If haUTA AndAlso ClGlobal.edificio.UTA.Count > 0 Then
            CentraleH.boolUTA = True
            CentraleH.GUID_UTA = ClGlobal.edificio.UTA(ClGlobal.edificio.UTA.Count - 1).GUID
        End If

        ' The GUID is kept here because CentraleH is released below but the generators still need
        ' it.
        Dim GUIDCT As String = CentraleH.GUID

        'CREO LA CENTRALE
        ClGlobal.edificio.CentraliTermiche.Add(CentraleH)
        ' Runs after the plant is added to the collection, using the generator's distribution
        ' settings.
        calcolaRipartizione(gen, CentraleH)

        If gen.ServeC Then
            Dim CentraleC As cl_CentraleTermica
            ' The cooling twin starts as a copy of the heating plant, with its own GUID. The two
            ' GUIDs are stored crosswise in GuidIbrida so each plant can find its partner.
            CentraleC = CentraleH.Clone()
            CentraleC.Servizio = cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C
            CentraleC.GUID = System.Guid.NewGuid.ToString
            CentraleH.GuidIbrida = CentraleC.GUID
            CentraleC.GuidIbrida = CentraleH.GUID
            CentraleH.Ibrida = True
            CentraleC.Ibrida = True
            ClGlobal.edificio.CentraliTermiche.Add(CentraleC)
        End If
        CentraleH = Nothing

        ' h is the priority: 1 for the first generator, 2 for the second, and so on. A backup
        ' generator gets the same priority as the generator it follows.
        Dim h As Integer = 1
        For i = 1 To gen.numero
            ' The shared dictionaries are passed so that each generator call can record its data
            ' in them.
            nGeneratore = CentraleH_HW_AggiungiGeneratore(gen, nGeneratore, h, GUIDCT,
                                                          DizionarioGUIDRevIdro,
                                                          dizioTemp,
                                                          dizioAccumuli,
                                                          dizioXMLGen)
            If gen.idBackup > 0 Then
                nGeneratore = CentraleH_HW_AggiungiGeneratoreBackup(gen, nGeneratore, h, GUIDCT,
                                                      DizionarioGUIDRevIdro,
                                                      dizioTemp)
            End If
            h += 1
        Next
    End Sub

    ''' <summary>
    ''' Returns the counter, one higher if a backup generator was created and unchanged if idBackup
    ''' is 0.
    ''' </summary>
    Private Shared Function CentraleH_HW_AggiungiGeneratoreBackup(gen As clWizardImpianti_Generatore, nGeneratore As Integer,
                                                                  priorita As Integer, GUID_CT As String,
                                                                  DizionarioGUIDW As Dictionary(Of String, String),
                                                                  dizioTemp As Dictionary(Of String, Single)) As Integer
        On Error Resume Next
        If gen.idBackup <> 0 Then
            Dim db_gendb As clGeneratore_DB = New clGeneratore_DB(ClGlobal.folderTemp)
            nGeneratore += 1
            Dim genNewMarca As clGeneratore_Gas_CombustibileFossile = New clGeneratore_Gas_CombustibileFossile(ClGlobal.folderTemp, GUID_CT, gen.Servizi)
            genNewMarca.Descrizione = gen.Nome
            genNewMarca.MetodoCalcolo_GeneratoreDiRelazione = clProgetto.METODO_DI_CALCOLO.NormaUNI_TS_11300_2014
            ' True only for a hot-water-only generator when hot water is not centralised.
            genNewMarca.prospetto31_GeneratoreDiRelazione = Not ClGlobal.edificio.CENTRALIZZATO_ACS And gen.Servizi = clWizardImpianti_Generatore.E_SERVIZI.W

            ' The XML record is loaded first, then overwritten with the archive data for idBackup.
            genNewMarca.CaricaDaXML(db_gendb.GUID_XML, GUID_CT)
            Elementi.Generatore.ImportaDaArchivio_Caldaia(genNewMarca, gen.idBackup, ClGlobal.prog.MetodoDiCalcolo_2013, 80, 70, 1)
            ' Missing W values are filled in from the heating values. If the minimum is also
            ' missing, it becomes 30% of Fi_gn_Pn_Semp; for example, 24 gives 7.2.
            If genNewMarca.Fi_gn_Pn_SempW = 0 Then genNewMarca.Fi_gn_Pn_SempW = genNewMarca.Fi_gn_Pn_Semp
            If genNewMarca.Fi_gn_Pn_SempMINW = 0 Then
                If genNewMarca.Fi_gn_Pn_SempMIN <> 0 Then
                    genNewMarca.Fi_gn_Pn_SempMINW = genNewMarca.Fi_gn_Pn_SempMIN
                Else
                    genNewMarca.Fi_gn_Pn_SempMINW = genNewMarca.Fi_gn_Pn_Semp * 0.3
                End If
            End If

            ImpostaTemperatureGeneratore(genNewMarca, gen.Tf, gen.Tr)
            ' Receives the counter after it has been incremented, so the backup generator has its
            ' own number.
            ImpostaDatiGeneratore(genNewMarca, nGeneratore)
            ImpostaUbicazione(gen, genNewMarca)
            ' The XML is saved before the database record is written, and the record is tied to
            ' the plant and priority passed in.
            genNewMarca.SalvaXML(db_gendb.GUID_XML)
            db_gendb.Categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE
            db_gendb.NomeGeneratore = genNewMarca.NomeGeneratore
            db_gendb.GUIDCentraleTermica = GUID_CT
            db_gendb.Priorita = priorita
            db_gendb.boolAlternato = False
            db_gendb.writeOnDB(Nothing)
        End If
        Return nGeneratore
    End Function


#End Region

End Class

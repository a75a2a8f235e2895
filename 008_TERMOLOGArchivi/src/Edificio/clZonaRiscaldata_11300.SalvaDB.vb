' Saves a heated zone to the SQL Server Compact table Zoneriscaldate. The two statement builders
' append either an INSERT or an UPDATE text to a caller's StringBuilder. Both texts use the same
' 35 column-to-placeholder pairs, and saveDataOnRecord binds those placeholders on a SqlCeCommand
' from the zone's properties. The UPDATE also needs @_c0, which neither binder here adds.
' saveDataOnRecord2 binds a different set that reuses names like @_c1 with other values and types,
' so a command filled by both binders would hold duplicate names. Both binders run under On Error
' Resume Next.
Imports System.Data.SqlServerCe
Imports TERMOLOG.Archivi.Serramento
Imports TERMOLOG.Strumenti.ControlliStringhe
Imports LOGICAL.ZoneAdiacenti
Imports LOGICAL.PerditeGeometriche

Namespace Edificio

    Partial Public Class clZonaRiscaldata_11300 ' SOLUZIONE PROTOTIPO


        ''' <summary>
        ''' STESSA ROUTINE USATA NELLE CONSIP, DA UNIRE PER SEMPLIFICARE IL CODICE (stati ereditati dalla struttura)
        ''' </summary>
        Private Sub saveDataOnRecord2(ByRef cmd As SqlCeCommand) ' ONE

            ' With Resume Next, an exception on any binding line abandons only that line and
            ' execution continues with the next. The method returns normally even if some
            ' parameters failed to bind.
            On Error Resume Next

            ' Assigns a default lighting object before the many Illuminazione.* reads below, so
            ' those lines bind the object's default values instead of each raising and being
            ' skipped. The new instance stays assigned to the zone after the save.
            If Illuminazione Is Nothing Then Illuminazione = New cl_INPUT_Illuminazione

            ' Here @_c1 is the zone Id typed Int, while saveDataOnRecord binds @_c1 as the
            ' NVarChar description. The names alone do not tell the two sets apart, so the
            ' statement text on the command decides which binder fits.
            cmd.Parameters.Add(New SqlCeParameter("@_c1", SqlDbType.Int)).Value = Id
            cmd.Parameters.Add(New SqlCeParameter("@_c2", SqlDbType.Bit)).Value = boolUmidificazione_Presente
            cmd.Parameters.Add(New SqlCeParameter("@_c3", SqlDbType.Bit)).Value = boolDeumidificazione_Presente
            cmd.Parameters.Add(New SqlCeParameter("@_c4", SqlDbType.Bit)).Value = boolUmDeum_Dettagliata
            cmd.Parameters.Add(New SqlCeParameter("@_c5", SqlDbType.Decimal)).Value = UmDeum_PortataMassica
            cmd.Parameters.Add(New SqlCeParameter("@_c19", SqlDbType.Bit)).Value = boolRaffrescamentoPresente
            cmd.Parameters.Add(New SqlCeParameter("@_c32", SqlDbType.Int)).Value = UmDeum_TipoAttivita
            cmd.Parameters.Add(New SqlCeParameter("@_c33", SqlDbType.Bit)).Value = boolSI_H_ConPriorita
            cmd.Parameters.Add(New SqlCeParameter("@_c34", SqlDbType.Bit)).Value = boolSI_C_ConPriorita
            ' The only string in this first block, bound as NVarChar. The Bit and Decimal
            ' parameters around it take the property values as they are.
            cmd.Parameters.Add(New SqlCeParameter("@_c35", SqlDbType.NVarChar)).Value = MEMO_TipoAttivitaACS_2013
            cmd.Parameters.Add(New SqlCeParameter("@_c36", SqlDbType.Bit)).Value = boolRamificazioni_H_ConPriorita
            cmd.Parameters.Add(New SqlCeParameter("@_c37", SqlDbType.Bit)).Value = boolRamificazioni_C_ConPriorita
            ' The @_c38 to @_c51 block reads inEN_ISO_DIS_52016 with no Nothing check, unlike
            ' Illuminazione above. If that object is Nothing, each of these fourteen lines raises
            ' and Resume Next skips it, so none of these parameters gets added.
            cmd.Parameters.Add(New SqlCeParameter("@_c38", SqlDbType.Bit)).Value = inEN_ISO_DIS_52016.boolDatiTailored
            cmd.Parameters.Add(New SqlCeParameter("@_c39", SqlDbType.Decimal)).Value = inEN_ISO_DIS_52016.k_int
            cmd.Parameters.Add(New SqlCeParameter("@_c40", SqlDbType.Decimal)).Value = inEN_ISO_DIS_52016.Fiset_min
            cmd.Parameters.Add(New SqlCeParameter("@_c41", SqlDbType.Decimal)).Value = inEN_ISO_DIS_52016.Fiset_max
            cmd.Parameters.Add(New SqlCeParameter("@_c42", SqlDbType.Decimal)).Value = inEN_ISO_DIS_52016.f_int_c
            cmd.Parameters.Add(New SqlCeParameter("@_c43", SqlDbType.Decimal)).Value = inEN_ISO_DIS_52016.f_sol_c
            cmd.Parameters.Add(New SqlCeParameter("@_c44", SqlDbType.Decimal)).Value = inEN_ISO_DIS_52016.f_H_c
            cmd.Parameters.Add(New SqlCeParameter("@_c45", SqlDbType.Decimal)).Value = inEN_ISO_DIS_52016.f_C_c
            cmd.Parameters.Add(New SqlCeParameter("@_c46", SqlDbType.Decimal)).Value = inEN_ISO_DIS_52016.FreeFloatingVent_m3
            cmd.Parameters.Add(New SqlCeParameter("@_c47", SqlDbType.Int)).Value = inEN_ISO_DIS_52016.UMVent
            cmd.Parameters.Add(New SqlCeParameter("@_c48", SqlDbType.Decimal)).Value = inEN_ISO_DIS_52016.FreeFloatingIGains_w
            cmd.Parameters.Add(New SqlCeParameter("@_c49", SqlDbType.Int)).Value = inEN_ISO_DIS_52016.UMIGains
            cmd.Parameters.Add(New SqlCeParameter("@_c50", SqlDbType.Decimal)).Value = inEN_ISO_DIS_52016.FreeFloatingMoisture
            cmd.Parameters.Add(New SqlCeParameter("@_c51", SqlDbType.Bit)).Value = inEN_ISO_DIS_52016.CalcoloAutomatico
            ' Heat-recovery shower fields: a flag, an exchanger value and three Int counts (@_c52
            ' to @_c56).
            cmd.Parameters.Add(New SqlCeParameter("@_c52", SqlDbType.Bit)).Value = RecuperoCaloreDocce
            cmd.Parameters.Add(New SqlCeParameter("@_c53", SqlDbType.Decimal)).Value = EffScambiatore
            cmd.Parameters.Add(New SqlCeParameter("@_c54", SqlDbType.Int)).Value = NrDocceRcupero
            cmd.Parameters.Add(New SqlCeParameter("@_c55", SqlDbType.Int)).Value = NrDocceSenzaRcupero
            cmd.Parameters.Add(New SqlCeParameter("@_c56", SqlDbType.Int)).Value = NrVasche
            cmd.Parameters.Add(New SqlCeParameter("@_c57", SqlDbType.Bit)).Value = QwSpecificato
            ' The twelve Qwnd_mensile entries map index k to @_c(58+k): index 0 goes to @_c58 and
            ' index 11 to @_c69. If the array is shorter, the out-of-range lines raise and are
            ' skipped, and the remaining indexes still bind.
            cmd.Parameters.Add(New SqlCeParameter("@_c58", SqlDbType.Decimal)).Value = Qwnd_mensile(0)
            cmd.Parameters.Add(New SqlCeParameter("@_c59", SqlDbType.Decimal)).Value = Qwnd_mensile(1)
            cmd.Parameters.Add(New SqlCeParameter("@_c60", SqlDbType.Decimal)).Value = Qwnd_mensile(2)
            cmd.Parameters.Add(New SqlCeParameter("@_c61", SqlDbType.Decimal)).Value = Qwnd_mensile(3)
            cmd.Parameters.Add(New SqlCeParameter("@_c62", SqlDbType.Decimal)).Value = Qwnd_mensile(4)
            cmd.Parameters.Add(New SqlCeParameter("@_c63", SqlDbType.Decimal)).Value = Qwnd_mensile(5)
            cmd.Parameters.Add(New SqlCeParameter("@_c64", SqlDbType.Decimal)).Value = Qwnd_mensile(6)
            cmd.Parameters.Add(New SqlCeParameter("@_c65", SqlDbType.Decimal)).Value = Qwnd_mensile(7)
            cmd.Parameters.Add(New SqlCeParameter("@_c66", SqlDbType.Decimal)).Value = Qwnd_mensile(8)
            cmd.Parameters.Add(New SqlCeParameter("@_c67", SqlDbType.Decimal)).Value = Qwnd_mensile(9)
            cmd.Parameters.Add(New SqlCeParameter("@_c68", SqlDbType.Decimal)).Value = Qwnd_mensile(10)
            cmd.Parameters.Add(New SqlCeParameter("@_c69", SqlDbType.Decimal)).Value = Qwnd_mensile(11)
            ' Zone lighting flags come first. From @_c72 on, the values come from the
            ' Illuminazione object made non-null at the top of the method.
            cmd.Parameters.Add(New SqlCeParameter("@_c70", SqlDbType.Bit)).Value = boolIlluminazionePresente
            cmd.Parameters.Add(New SqlCeParameter("@_c71", SqlDbType.Bit)).Value = boolIlluminazionePresente_DiZona
            cmd.Parameters.Add(New SqlCeParameter("@_c72", SqlDbType.Decimal)).Value = Illuminazione.PotenzaTotaleIlluminazioneArtificiale
            cmd.Parameters.Add(New SqlCeParameter("@_c73", SqlDbType.Int)).Value = Illuminazione.TipoIlluminamentoAmbiente
            cmd.Parameters.Add(New SqlCeParameter("@_c74", SqlDbType.Int)).Value = Illuminazione.TipoSistemaControlloLuceArtificiale
            cmd.Parameters.Add(New SqlCeParameter("@_c75", SqlDbType.Int)).Value = Illuminazione.TipoSistemaControlloPresenza
            cmd.Parameters.Add(New SqlCeParameter("@_c76", SqlDbType.Bit)).Value = Illuminazione.boolAccensioneContemporaneaApparecchi
            cmd.Parameters.Add(New SqlCeParameter("@_c77", SqlDbType.Int)).Value = Illuminazione.TipoVetroSerramenti
            cmd.Parameters.Add(New SqlCeParameter("@_c78", SqlDbType.Int)).Value = Illuminazione.FattoreIlluminamentoCostante
            cmd.Parameters.Add(New SqlCeParameter("@_c79", SqlDbType.Decimal)).Value = Illuminazione.faPersonale
            cmd.Parameters.Add(New SqlCeParameter("@_c80", SqlDbType.Bit)).Value = Illuminazione.impostafaPersonale
            cmd.Parameters.Add(New SqlCeParameter("@_c81", SqlDbType.Bit)).Value = Illuminazione.ill_UsaCENED2
            ' Numbering jumps from @_c81 to @_c83, so this method never adds a parameter named
            ' @_c82.
            cmd.Parameters.Add(New SqlCeParameter("@_c83", SqlDbType.Int)).Value = Illuminazione.TipoLampada
            cmd.Parameters.Add(New SqlCeParameter("@_c84", SqlDbType.Bit)).Value = boolVentilazione_DiZona
            cmd.Parameters.Add(New SqlCeParameter("@_c85", SqlDbType.NVarChar)).Value = VentilazioneGenerale
            cmd.Parameters.Add(New SqlCeParameter("@_c86", SqlDbType.Bit)).Value = VentilazionePercentuale
            cmd.Parameters.Add(New SqlCeParameter("@_c87", SqlDbType.Bit)).Value = Chiusa
            cmd.Parameters.Add(New SqlCeParameter("@_c88", SqlDbType.Bit)).Value = Illuminazione.Diagnosi_ModificaOreILL
            ' Stored through the lighting object's own string conversion as NVarChar, not as a
            ' number.
            cmd.Parameters.Add(New SqlCeParameter("@_c89", SqlDbType.NVarChar)).Value = Illuminazione.Diagnosi_OreILL_ToString()
            cmd.Parameters.Add(New SqlCeParameter("@_c90", SqlDbType.Decimal)).Value = Illuminazione.Diagnosi_Wp
            cmd.Parameters.Add(New SqlCeParameter("@_c91", SqlDbType.Bit)).Value = DIAGNOSI_RiduciQhr
            ' @_c92 and @_c93 always receive the constant 0, whatever the zone holds.
            cmd.Parameters.Add(New SqlCeParameter("@_c92", SqlDbType.Int)).Value = 0
            cmd.Parameters.Add(New SqlCeParameter("@_c93", SqlDbType.Int)).Value = 0
            cmd.Parameters.Add(New SqlCeParameter("@_c94", SqlDbType.Decimal)).Value = Illuminazione.WpPersonale
            cmd.Parameters.Add(New SqlCeParameter("@_c95", SqlDbType.Bit)).Value = Illuminazione.impostaWpPersonale

            ' The last four bindings: three Int fields named for Consip and the Decimal n50.
            cmd.Parameters.Add(New SqlCeParameter("@_c96", SqlDbType.Int)).Value = TipoStrutturaConsip
            cmd.Parameters.Add(New SqlCeParameter("@_c97", SqlDbType.Int)).Value = hSettConsip
            cmd.Parameters.Add(New SqlCeParameter("@_c98", SqlDbType.Int)).Value = nGiorniConsip
            cmd.Parameters.Add(New SqlCeParameter("@_c99", SqlDbType.Decimal)).Value = n50


        End Sub

        ''' <summary>
        ''' Shared, and touches no instance state; it only writes SQL text, with no values.
        ''' Placeholders map to columns by position, so the column list and the VALUES list must
        ''' keep the same order and the same count (35 each).
        ''' </summary>
        Private Shared Sub writeOnDB_Insert(ByVal qry As System.Text.StringBuilder)

            ' Appends and does not clear, so any text already in qry ends up in front of the
            ' INSERT.
            qry.Append("INSERT INTO [Zoneriscaldate] (") 'INIZIO Istruzione di INSERT
            qry.Append("Descrizione,")
            qry.Append("Classificazione,")
            qry.Append("TInt,")
            qry.Append("Volume,")
            qry.Append("SupUtile,")
            qry.Append("cmbIntonaco_11300,")
            qry.Append("cmbIsolamento_11300,")
            qry.Append("cmbParetiEsterne_11300,")
            qry.Append("cmbPavimenti_11300,")
            qry.Append("cmbNPiani_11300,")
            qry.Append("VolumeNetto,")
            qry.Append("TIntEstivo,")
            qry.Append("Cm_11300,")
            qry.Append("tetaEr_11300,")
            qry.Append("tetaO_11300,")
            qry.Append("QhW_11300,")
            qry.Append("CPLUS_Umidita_Estiva,")
            qry.Append("CPLUS_Umidita_Invernale,")
            qry.Append("Hmedia,")
            qry.Append("HmediaLorda,")
            qry.Append("SupLorda,")
            qry.Append("cmbClasseSchermatura,")
            qry.Append("cmbTipoCostruzione,")
            qry.Append("cmbMassaEdificio,")
            qry.Append("GUID_UI,")
            qry.Append("cmbCadutaTempAttenuazione,")
            qry.Append("cmbTempoRipresa,")
            qry.Append("fRH,")
            qry.Append("boolACSassente,")
            qry.Append("cmbPermeabilitaInvolucro,")
            qry.Append("cmbEsposizione,")
            qry.Append("SubClassificazione,")
            qry.Append("boolGeometriaGrafica,")
            qry.Append("Teta_w_avg_w,")
            ' The last column, and the only one without a trailing comma, so the closing
            ' parenthesis follows directly.
            qry.Append("GUID")
            ' The placeholder numbers are not consecutive, so pairing goes by position. For
            ' example, the 5th column SupUtile takes @_c19, the 6th to 16th (cmbIntonaco_11300 to
            ' QhW_11300) take @_c51 to @_c61, and the 17th, CPLUS_Umidita_Estiva, takes @_c105.
            ' Every name listed here is bound by saveDataOnRecord.
            qry.Append(") VALUES (@_c1,@_c2,@_c3,@_c4,@_c19,@_c51,@_c52,@_c53,@_c54,@_c55,@_c56,@_c57,@_c58,@_c59,@_c60,@_c61,@_c105,@_c106,@_c111,@_c113,@_c114,@_c119,@_c120,@_c121,@_c122,@_c123,@_c124,@_c125,@_c130,@_c131,@_c132,@_c134,@_c142,@_c153,@_c154)") 'FINE Istruzione di INSERT

        End Sub

        ''' <summary>
        ''' Writes the same column/placeholder pairs as writeOnDB_Insert, in the same order, as SET
        ''' assignments. Unlike the insert builder it is an instance method, though it reads no
        ''' instance state.
        ''' </summary>
        Private Sub writeOnDB_Update(ByVal qry As System.Text.StringBuilder)

            qry.Append("UPDATE [Zoneriscaldate] SET ") 'INIZIO Istruzione di UPDATE
            ' Each pair must match the insert mapping. If a placeholder is moved in one builder
            ' and not the other, inserting and updating would write a value to different columns.
            qry.Append("Descrizione=@_c1,")
            qry.Append("Classificazione=@_c2,")
            qry.Append("TInt=@_c3,")
            qry.Append("Volume=@_c4,")
            qry.Append("SupUtile=@_c19,")
            qry.Append("cmbIntonaco_11300=@_c51,")
            qry.Append("cmbIsolamento_11300=@_c52,")
            qry.Append("cmbParetiEsterne_11300=@_c53,")
            qry.Append("cmbPavimenti_11300=@_c54,")
            qry.Append("cmbNPiani_11300=@_c55,")
            qry.Append("VolumeNetto=@_c56,")
            qry.Append("TIntEstivo=@_c57,")
            qry.Append("Cm_11300=@_c58,")
            qry.Append("tetaEr_11300=@_c59,")
            qry.Append("tetaO_11300=@_c60,")
            qry.Append("QhW_11300=@_c61,")
            qry.Append("CPLUS_Umidita_Estiva=@_c105,")
            qry.Append("CPLUS_Umidita_Invernale=@_c106,")
            qry.Append("Hmedia=@_c111,")
            qry.Append("HmediaLorda=@_c113,")
            qry.Append("SupLorda=@_c114,")
            qry.Append("cmbClasseSchermatura=@_c119,")
            qry.Append("cmbTipoCostruzione=@_c120,")
            qry.Append("cmbMassaEdificio=@_c121,")
            qry.Append("GUID_UI=@_c122,")
            qry.Append("cmbCadutaTempAttenuazione=@_c123,")
            qry.Append("cmbTempoRipresa=@_c124,")
            qry.Append("fRH=@_c125,")
            qry.Append("boolACSassente=@_c130,")
            qry.Append("cmbPermeabilitaInvolucro=@_c131,")
            qry.Append("cmbEsposizione=@_c132,")
            qry.Append("SubClassificazione=@_c134,")
            qry.Append("boolGeometriaGrafica=@_c142,")
            qry.Append("Teta_w_avg_w=@_c153,")
            ' GUID is rewritten on every update as well, from the same @_c154 used on insert.
            qry.Append("GUID=@_c154")

            ' The leading space separates the last assignment "@_c154" from the WHERE keyword,
            ' because the assignment has no trailing separator.
            qry.Append(" WHERE ")
            ' @_c0 is not added by either binder in this class, so the command needs it bound
            ' before it runs. The rows whose idZona equals it are the ones changed, and a value
            ' that matches no row updates nothing.
            qry.Append("[idZona]=@_c0") 'FINE Istruzione di UPDATE

        End Sub

        Private Sub saveDataOnRecord(ByRef cmd As SqlCeCommand) ' ONE

            ' As in saveDataOnRecord2, a failing line is skipped and the rest still bind. A
            ' parameter whose line failed is then absent when the statement executes.
            On Error Resume Next


            ' The description passes through controlloStringaDaRegistrare with False before
            ' binding, so the stored text is the helper's result, not Descrizione as it is.
            cmd.Parameters.Add(New SqlCeParameter("@_c1", SqlDbType.NVarChar)).Value = controlloStringaDaRegistrare(Descrizione, False)
            cmd.Parameters.Add(New SqlCeParameter("@_c2", SqlDbType.Int)).Value = Classificazione
            cmd.Parameters.Add(New SqlCeParameter("@_c3", SqlDbType.Decimal)).Value = TempIntRiscaldamento
            cmd.Parameters.Add(New SqlCeParameter("@_c4", SqlDbType.Decimal)).Value = VolumeLordo
            cmd.Parameters.Add(New SqlCeParameter("@_c6", SqlDbType.Decimal)).Value = 0
            cmd.Parameters.Add(New SqlCeParameter("@_c19", SqlDbType.Decimal)).Value = SupUtile
            cmd.Parameters.Add(New SqlCeParameter("@_c41", SqlDbType.Bit)).Value = 0
            cmd.Parameters.Add(New SqlCeParameter("@_c42", SqlDbType.Int)).Value = 0
            cmd.Parameters.Add(New SqlCeParameter("@_c43", SqlDbType.Decimal)).Value = 0
            cmd.Parameters.Add(New SqlCeParameter("@_c44", SqlDbType.Decimal)).Value = 0
            cmd.Parameters.Add(New SqlCeParameter("@_c45", SqlDbType.NVarChar)).Value = 0
            cmd.Parameters.Add(New SqlCeParameter("@_c46", SqlDbType.NVarChar)).Value = 0
            cmd.Parameters.Add(New SqlCeParameter("@_c47", SqlDbType.Int)).Value = 0
            cmd.Parameters.Add(New SqlCeParameter("@_c48", SqlDbType.Int)).Value = 0
            cmd.Parameters.Add(New SqlCeParameter("@_c49", SqlDbType.Decimal)).Value = 0
            cmd.Parameters.Add(New SqlCeParameter("@_c50", SqlDbType.Decimal)).Value = 0
            cmd.Parameters.Add(New SqlCeParameter("@_c51", SqlDbType.Int)).Value = cmbIntonaco_11300
            cmd.Parameters.Add(New SqlCeParameter("@_c52", SqlDbType.Int)).Value = cmbIsolamento_11300
            cmd.Parameters.Add(New SqlCeParameter("@_c53", SqlDbType.Int)).Value = cmbParetiEsterne_11300
            cmd.Parameters.Add(New SqlCeParameter("@_c54", SqlDbType.Int)).Value = cmbPavimenti_11300
            cmd.Parameters.Add(New SqlCeParameter("@_c55", SqlDbType.Int)).Value = cmbNPiani_11300
            cmd.Parameters.Add(New SqlCeParameter("@_c56", SqlDbType.Decimal)).Value = VolumeNetto
            cmd.Parameters.Add(New SqlCeParameter("@_c57", SqlDbType.Decimal)).Value = TempIntRaffrescamento
            ' Cm_11300 receives the tabular input value named in kJ/m²K, and tetaEr is bound as it
            ' is.
            cmd.Parameters.Add(New SqlCeParameter("@_c58", SqlDbType.Decimal)).Value = CmTabellare_INPUT_kJ_m2K
            cmd.Parameters.Add(New SqlCeParameter("@_c59", SqlDbType.Decimal)).Value = tetaEr
            ' tetaO is evaluated at save time with progettoCorrente as its argument, so the stored
            ' value depends on the project current when the save runs.
            cmd.Parameters.Add(New SqlCeParameter("@_c60", SqlDbType.Decimal)).Value = tetaO(progettoCorrente)
            ' QhW_11300 receives Qh_w_kWh_2012_e_DIAGNOSI; the column name does not match the
            ' property name.
            cmd.Parameters.Add(New SqlCeParameter("@_c61", SqlDbType.Decimal)).Value = Qh_w_kWh_2012_e_DIAGNOSI

            cmd.Parameters.Add(New SqlCeParameter("@_c64", SqlDbType.Int)).Value = 0
            cmd.Parameters.Add(New SqlCeParameter("@_c65", SqlDbType.Bit)).Value = 0
            cmd.Parameters.Add(New SqlCeParameter("@_c66", SqlDbType.Bit)).Value = 0
            cmd.Parameters.Add(New SqlCeParameter("@_c67", SqlDbType.Bit)).Value = 0
            cmd.Parameters.Add(New SqlCeParameter("@_c68", SqlDbType.Decimal)).Value = 0
            cmd.Parameters.Add(New SqlCeParameter("@_c69", SqlDbType.Decimal)).Value = 0
            cmd.Parameters.Add(New SqlCeParameter("@_c70", SqlDbType.Decimal)).Value = 0
            cmd.Parameters.Add(New SqlCeParameter("@_c71", SqlDbType.Decimal)).Value = 0
            cmd.Parameters.Add(New SqlCeParameter("@_c72", SqlDbType.Decimal)).Value = 0
            cmd.Parameters.Add(New SqlCeParameter("@_c73", SqlDbType.Decimal)).Value = 0
            cmd.Parameters.Add(New SqlCeParameter("@_c74", SqlDbType.Decimal)).Value = 0
            cmd.Parameters.Add(New SqlCeParameter("@_c75", SqlDbType.Bit)).Value = 0
            cmd.Parameters.Add(New SqlCeParameter("@_c76", SqlDbType.Decimal)).Value = 0
            cmd.Parameters.Add(New SqlCeParameter("@_c77", SqlDbType.Decimal)).Value = 0
            cmd.Parameters.Add(New SqlCeParameter("@_c78", SqlDbType.Bit)).Value = 0
            cmd.Parameters.Add(New SqlCeParameter("@_c98", SqlDbType.Int)).Value = 0
            cmd.Parameters.Add(New SqlCeParameter("@_c99", SqlDbType.Decimal)).Value = 0
            ' The humidity values go to the CPLUS_Umidita_Estiva and CPLUS_Umidita_Invernale
            ' columns through @_c105 and @_c106.
            cmd.Parameters.Add(New SqlCeParameter("@_c105", SqlDbType.Decimal)).Value = Umidita_Estiva
            cmd.Parameters.Add(New SqlCeParameter("@_c106", SqlDbType.Decimal)).Value = Umidita_Invernale
            ' Hmedia stores the net average height and HmediaLorda the gross one, bound as @_c111
            ' and @_c113.
            cmd.Parameters.Add(New SqlCeParameter("@_c111", SqlDbType.Decimal)).Value = HMediaNetta
            cmd.Parameters.Add(New SqlCeParameter("@_c113", SqlDbType.Decimal)).Value = HMediaLorda
            cmd.Parameters.Add(New SqlCeParameter("@_c114", SqlDbType.Decimal)).Value = SupLorda
            cmd.Parameters.Add(New SqlCeParameter("@_c115", SqlDbType.Int)).Value = 0
            cmd.Parameters.Add(New SqlCeParameter("@_c116", SqlDbType.Int)).Value = 0
            cmd.Parameters.Add(New SqlCeParameter("@_c117", SqlDbType.Int)).Value = 0
            cmd.Parameters.Add(New SqlCeParameter("@_c118", SqlDbType.Decimal)).Value = 0
            cmd.Parameters.Add(New SqlCeParameter("@_c119", SqlDbType.Int)).Value = cmbClasseSchermatura
            cmd.Parameters.Add(New SqlCeParameter("@_c120", SqlDbType.Int)).Value = cmbTipoCostruzione
            cmd.Parameters.Add(New SqlCeParameter("@_c121", SqlDbType.Int)).Value = cmbMassaEdificio
            ' GUID_UI is bound as NVarChar; the zone's own GUID follows at @_c154.
            cmd.Parameters.Add(New SqlCeParameter("@_c122", SqlDbType.NVarChar)).Value = GUID_UI
            cmd.Parameters.Add(New SqlCeParameter("@_c123", SqlDbType.Int)).Value = cmbCadutaTempAttenuazione
            cmd.Parameters.Add(New SqlCeParameter("@_c124", SqlDbType.Int)).Value = cmbTempoRipresa
            ' fRH is written as a Decimal to the column of the same name.
            cmd.Parameters.Add(New SqlCeParameter("@_c125", SqlDbType.Decimal)).Value = fRH
            cmd.Parameters.Add(New SqlCeParameter("@_c130", SqlDbType.Bit)).Value = boolACSassente
            ' The _2013 properties are stored in columns without that suffix:
            ' cmbPermeabilitaInvolucro (@_c131) and cmbEsposizione (@_c132).
            cmd.Parameters.Add(New SqlCeParameter("@_c131", SqlDbType.Int)).Value = cmbPermeabilitaInvolucro_2013
            cmd.Parameters.Add(New SqlCeParameter("@_c132", SqlDbType.Int)).Value = cmbEsposizione_2013
            cmd.Parameters.Add(New SqlCeParameter("@_c134", SqlDbType.Int)).Value = SubClassificazione
            cmd.Parameters.Add(New SqlCeParameter("@_c136", SqlDbType.Decimal)).Value = 0
            cmd.Parameters.Add(New SqlCeParameter("@_c137", SqlDbType.Decimal)).Value = 0
            cmd.Parameters.Add(New SqlCeParameter("@_c138", SqlDbType.Decimal)).Value = 0
            cmd.Parameters.Add(New SqlCeParameter("@_c139", SqlDbType.Decimal)).Value = 0
            cmd.Parameters.Add(New SqlCeParameter("@_c140", SqlDbType.NVarChar)).Value = 0
            cmd.Parameters.Add(New SqlCeParameter("@_c141", SqlDbType.NVarChar)).Value = 0
            ' Bound as Bit to boolGeometriaGrafica through @_c142, the 33rd pair in both
            ' statements.
            cmd.Parameters.Add(New SqlCeParameter("@_c142", SqlDbType.Bit)).Value = boolGeometriaGrafica
            cmd.Parameters.Add(New SqlCeParameter("@_c143", SqlDbType.NVarChar)).Value = 0

            ' @_c153 feeds Teta_w_avg_w, the column just before GUID in both statements.
            cmd.Parameters.Add(New SqlCeParameter("@_c153", SqlDbType.Decimal)).Value = Teta_w_avg_w ' AGGIUNTO 01-04-2018 cPlus
            ' The final placeholder, matching GUID as the last column in both the INSERT and the
            ' UPDATE texts.
            cmd.Parameters.Add(New SqlCeParameter("@_c154", SqlDbType.NVarChar)).Value = GUID

        End Sub

    End Class

End Namespace

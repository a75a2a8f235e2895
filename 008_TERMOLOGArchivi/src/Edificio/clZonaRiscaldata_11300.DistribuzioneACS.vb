' Moves a heated zone's data between the object and a SQL Server Compact database. On the write
' side, SalvaDatiZona_Distribuzione_ACS_1TABELLA builds the INSERT or UPDATE text for three
' ZoneRiscaldate columns and WriteOnDB_SoloDistribuzione_1TABELLA runs it on its own connection.
' writeOnDB writes the zone through its one-argument overload, then each room in collLocali, all
' on one shared connection. On the read side, two routines copy columns from a data reader already
' positioned on a row into the zone's properties, its Illuminazione object and its
' inEN_ISO_DIS_52016 settings. Each routine suppresses or traps runtime errors instead of letting
' them propagate, so a failure shows only as a False return or as fields left unchanged.
Imports LOGICAL.ArchivioBase

Imports TERMOLOG.Strumenti

Namespace Edificio
Partial Public Class clZonaRiscaldata_11300
    Implements ICloneable


#Region "Variabili in memoria"

    '***************************
    '*    variabili in memoria    *
    '***************************



#End Region

#Region "SCRITTURA SU DB"

    ' scrittura su DB accessorio zoneZone

    Private Function SalvaDatiZona_Distribuzione_ACS_1TABELLA(ByVal nuova As Boolean) As String
        ' Runtime errors are skipped, so the method returns whatever text the builder holds when
        ' it reaches the Return rather than throwing.
        On Error Resume Next

        Dim qry As New System.Text.StringBuilder
        ' The caller chooses insert or update; WriteOnDB_SoloDistribuzione_1TABELLA passes True
        ' when the zone Id is 0.
        If nuova = True Then
            qry.Append("INSERT INTO ZoneRiscaldate (")

            qry.Append("Teta_w_avg_w,cmbTipoVelocitaACS,PotenzeAusiliari_SistemaDistribuzioneACS")

            qry.Append(") VALUES (")

            ' Values are written into the SQL text directly. Str formats numbers with a period as
            ' decimal separator whatever the culture, and with a leading space for non-negative
            ' values; for example, 55.5 becomes " 55.5". The two other columns are written as 0.
            qry.Append(String.Format("{0},{1},{2}", Str(Me.Teta_w_avg_w), Str(0), Str(0)))

            qry.Append(")")
        Else

            qry.Append("UPDATE ZoneRiscaldate SET ")

            ' Same three values as the insert branch, so both paths leave cmbTipoVelocitaACS and
            ' PotenzeAusiliari_SistemaDistribuzioneACS at 0.
            qry.Append(String.Format("Teta_w_avg_w={0},cmbTipoVelocitaACS={1},PotenzeAusiliari_SistemaDistribuzioneACS={2}", Str(Me.Teta_w_avg_w), Str(0), Str(0)))

            ' Only the row whose idzona equals this zone's Id is changed; if no row matches, the
            ' update affects nothing and raises no error.
            qry.Append(" WHERE idzona=" & Me.Id.ToString)
        End If

        Return qry.ToString
    End Function

    ''' <summary>
    ''' Uses the caller's connection when one is given and leaves it open; otherwise it opens one
    ''' from nomeDB and closes it itself on both the success and the error path.
    ''' </summary>
    Public Overloads Function writeOnDB(connection As System.Data.SqlServerCe.SqlCeConnection, nomeDB As String) As Boolean
        ' An error in any of the writes stops the remaining writes and the function returns False.
        On Error GoTo ErroreScrittura

        Dim conn As System.Data.SqlServerCe.SqlCeConnection
        Dim bCloseRequired As Boolean

        If connection Is Nothing Then
            connection = clHelperDBSqlCE.getConnectionWrite(nomeDB)
            bCloseRequired = True
        End If


        ' Exit Function here returns the Boolean default, False, before any write is attempted.
        If connection Is Nothing OrElse connection.State = ConnectionState.Closed OrElse connection.State = ConnectionState.Broken Then Exit Function

        conn = connection


        '1TABELLA
        Me.writeOnDB(conn)

        '3TABELLA
        Dim locale As clLocale_11300
        ' The zone is written first, then each room is stamped with the zone's Id as it stands
        ' after that write, so every room row carries this zone's identifier.
        For Each locale In Me.collLocali
            locale.IdZona = Me.Id
            locale.writeOnDB(conn)
        Next

        ' True is returned only when the zone and every room were written without a runtime error.
        If bCloseRequired Then connection.Close()
        Return True
ErroreScrittura:
        ' Only a connection this method opened is closed; writes that completed before the error
        ' are not undone here.
        If bCloseRequired AndAlso connection IsNot Nothing Then connection.Close()
        Return False
    End Function




    'TABELLA 1 
    ' scrittura su DB accessorio zonedistribuzione 
    Public Function WriteOnDB_SoloDistribuzione_1TABELLA(nomeDB As String) As Boolean
        ' Writes only the three ZoneRiscaldate columns built by
        ' SalvaDatiZona_Distribuzione_ACS_1TABELLA, on a connection it opens and closes itself.
        On Error GoTo ErroreScrittura

        Dim conn As System.Data.SqlServerCe.SqlCeConnection = clHelperDBSqlCE.getConnectionWrite(nomeDB)

        ' An Id of 0 marks a zone not yet saved, so it gets an INSERT; any other Id gets an UPDATE
        ' of the matching row.
        Dim nuova As Boolean = (Me.Id = 0)

        Dim commandText As String = Me.SalvaDatiZona_Distribuzione_ACS_1TABELLA(nuova)

        Using comando As System.Data.SqlServerCe.SqlCeCommand = conn.CreateCommand
            comando.CommandText = commandText
            comando.ExecuteNonQuery()
        End Using

        ' The connection is not in a Using block, so it is closed explicitly here and again in the
        ' error handler.
        conn.Close() 'disconnetto

        Return True
ErroreScrittura:
        ' If the connection could not be obtained, conn is Nothing and nothing is closed.
        If conn IsNot Nothing Then conn.Close()
        Return False
    End Function
#End Region

#Region "Lettura da DB"
    '*****************************************************************************************
    '*                      L E T T U R A   D A   D B
    '*****************************************************************************************
    Public Sub RecuperaDatiZR_Distribuzione_ACS_1TABELLA(rsZone As System.Data.SqlServerCe.SqlCeDataReader)
        ' Errors such as a missing column are skipped so the remaining fields are still read.
        On Error Resume Next

        'prima tabella zone
        Me.Id = CInt(rsZone.Item("IDZona"))

        ' A NULL column leaves the current value untouched. IDZona has no NULL check; if its CInt
        ' conversion fails, the error is skipped and Id keeps its previous value.
        If Not rsZone.Item("Descrizione") Is DBNull.Value Then
            Me.Descrizione = rsZone.Item("Descrizione")
        End If

        If Not rsZone.Item("Teta_w_avg_w") Is DBNull.Value Then
            Me.Teta_w_avg_w = rsZone.Item("Teta_w_avg_w")
        End If

    End Sub

    ''' <summary>
    ''' Some NULL columns reset their field to a default (an empty string or False), while others
    ''' keep the field's current value. Calling this on a reused object can therefore carry old
    ''' values over in the latter group.
    ''' </summary>
    Public Sub RecuperaDatiZR_2TABELLA(rsZone2 As System.Data.SqlServerCe.SqlCeDataReader)
        On Error Resume Next

        'seconda tabella zone2
        If Not rsZone2.Item("VentilazioneGenerale") Is DBNull.Value Then
            Me.VentilazioneGenerale = rsZone2.Item("VentilazioneGenerale")
        Else
            Me.VentilazioneGenerale = ""
        End If


        If Not rsZone2.Item("chiusa") Is DBNull.Value Then
            Me.Chiusa = rsZone2.Item("chiusa")
        Else
            Me.Chiusa = False
        End If


        'nuove aggiunte
        If Not rsZone2.Item("boolUmidificazione_Presente") Is DBNull.Value Then
            Me.boolUmidificazione_Presente = rsZone2.Item("boolUmidificazione_Presente")
        End If

        If Not rsZone2.Item("boolDeumidificazione_Presente") Is DBNull.Value Then
            Me.boolDeumidificazione_Presente = rsZone2.Item("boolDeumidificazione_Presente")
        End If

        If Not rsZone2.Item("boolUmDeum_Dettagliata") Is DBNull.Value Then
            Me.boolUmDeum_Dettagliata = rsZone2.Item("boolUmDeum_Dettagliata")
        End If

        If Not rsZone2.Item("UmDeum_TipoAttivita") Is DBNull.Value Then
            Me.UmDeum_TipoAttivita = rsZone2.Item("UmDeum_TipoAttivita")
        End If


        If Not rsZone2.Item("UmDeum_PortataMassica_NCoperti") Is DBNull.Value Then
            ' The column name differs from the property: UmDeum_PortataMassica_NCoperti feeds
            ' UmDeum_PortataMassica.
            Me.UmDeum_PortataMassica = rsZone2.Item("UmDeum_PortataMassica_NCoperti")
        End If

        ' The UmDeum equipment collection is reloaded at this point, after the UmDeum flags,
        ' activity and mass flow fields above have been set.
        Me.Recupera_Collezione_Apparecchiature_UmDeum()

        If Not rsZone2.Item("boolRaffrescamentoPresente") Is DBNull.Value Then
            Me.boolRaffrescamentoPresente = rsZone2.Item("boolRaffrescamentoPresente")
        End If

        If Not rsZone2.Item("boolIlluminazionePresente") Is DBNull.Value Then
            Me.boolIlluminazionePresente = rsZone2.Item("boolIlluminazionePresente")
        Else
            Me.boolIlluminazionePresente = False
        End If

        If Not rsZone2.Item("boolIlluminazionePresente_DiZona") Is DBNull.Value Then
            Me.boolIlluminazionePresente_DiZona = rsZone2.Item("boolIlluminazionePresente_DiZona")
        Else
            Me.boolIlluminazionePresente_DiZona = False
        End If

        If Not rsZone2.Item("boolVentilazione_DiZona") Is DBNull.Value Then
            Me.boolVentilazione_DiZona = rsZone2.Item("boolVentilazione_DiZona")
        Else
            Me.boolVentilazione_DiZona = False
        End If


        If Not rsZone2.Item("VentilazionePercentuale") Is DBNull.Value Then
            Me.VentilazionePercentuale = rsZone2.Item("VentilazionePercentuale")
        Else
            ' As with the flags above, False is the value assigned when the column is NULL.
            Me.VentilazionePercentuale = False
        End If

        ' aggiunta illuminazione 

        Me.Illuminazione = New cl_INPUT_Illuminazione
        ' Illuminazione was just replaced by a new instance, so any Ill_ column that is NULL
        ' leaves that field at the new object's default rather than its earlier value.
        If Not rsZone2.Item("Ill_PotenzaTotaleIlluminazioneArtificiale") Is DBNull.Value Then
            Me.Illuminazione.PotenzaTotaleIlluminazioneArtificiale = rsZone2.Item("Ill_PotenzaTotaleIlluminazioneArtificiale")
        End If

        If Not rsZone2.Item("Ill_TipoIlluminamentoAmbiente") Is DBNull.Value Then
            Me.Illuminazione.TipoIlluminamentoAmbiente = rsZone2.Item("Ill_TipoIlluminamentoAmbiente")
        End If

        If Not rsZone2.Item("Ill_TipoSistemaControlloLuceArtificiale") Is DBNull.Value Then
            Me.Illuminazione.TipoSistemaControlloLuceArtificiale = rsZone2.Item("Ill_TipoSistemaControlloLuceArtificiale")
        End If

        If Not rsZone2.Item("Ill_TipoSistemaControlloPresenza") Is DBNull.Value Then
            Me.Illuminazione.TipoSistemaControlloPresenza = rsZone2.Item("Ill_TipoSistemaControlloPresenza")
        End If

        If Not rsZone2.Item("Ill_boolAccensioneContemporaneaApparecchi") Is DBNull.Value Then
            Me.Illuminazione.boolAccensioneContemporaneaApparecchi = rsZone2.Item("Ill_boolAccensioneContemporaneaApparecchi")
        End If

        If Not rsZone2.Item("Ill_TipoVetroSerramenti") Is DBNull.Value Then
            Me.Illuminazione.TipoVetroSerramenti = rsZone2.Item("Ill_TipoVetroSerramenti")
        End If

        If Not rsZone2.Item("Ill_FattoreIlluminamentoCostante") Is DBNull.Value Then
            Me.Illuminazione.FattoreIlluminamentoCostante = rsZone2.Item("Ill_FattoreIlluminamentoCostante")
        End If

        If Not rsZone2.Item("ill_UsaCENED2") Is DBNull.Value Then
            Me.Illuminazione.ill_UsaCENED2 = rsZone2.Item("ill_UsaCENED2")
        End If

        If Not rsZone2.Item("Ill_faPersonale") Is DBNull.Value Then
            Me.Illuminazione.faPersonale = rsZone2.Item("Ill_faPersonale")
        End If

        If Not rsZone2.Item("Ill_impostafaPersonale") Is DBNull.Value Then
            Me.Illuminazione.impostafaPersonale = rsZone2.Item("Ill_impostafaPersonale")
        End If

        If Not rsZone2.Item("ill_TipoLampada") Is DBNull.Value Then
            Me.Illuminazione.TipoLampada = rsZone2.Item("ill_TipoLampada")
        End If

        If Not rsZone2.Item("ill_ModificaOreILL") Is DBNull.Value Then
            Me.Illuminazione.Diagnosi_ModificaOreILL = rsZone2.Item("ill_ModificaOreILL")
        End If

        If Not rsZone2.Item("ill_OreILL") Is DBNull.Value Then
            ' The hours are stored as a single text value and passed to Diagnosi_OreILL_FromString
            ' to parse, not assigned directly.
            Me.Illuminazione.Diagnosi_OreILL_FromString(rsZone2.Item("ill_OreILL").ToString)
        End If

        If Not rsZone2.Item("ill_Wp") Is DBNull.Value Then
            Me.Illuminazione.Diagnosi_Wp = rsZone2.Item("ill_Wp")
        End If

        If Not rsZone2.Item("Ill_WpPersonale") Is DBNull.Value Then
            Me.Illuminazione.WpPersonale = rsZone2.Item("Ill_WpPersonale")
        End If

        If Not rsZone2.Item("Ill_impostaWpPersonale") Is DBNull.Value Then
            Me.Illuminazione.impostaWpPersonale = rsZone2.Item("Ill_impostaWpPersonale")
        End If


        If Not rsZone2.Item("boolSI_H_ConPriorita") Is DBNull.Value Then
            Me.boolSI_H_ConPriorita = rsZone2.Item("boolSI_H_ConPriorita")
        End If

        If Not rsZone2.Item("boolSI_C_ConPriorita") Is DBNull.Value Then
            Me.boolSI_C_ConPriorita = rsZone2.Item("boolSI_C_ConPriorita")
        End If


        If Not rsZone2.Item("MEMO_TipoAttivitaACS_2013") Is DBNull.Value Then
            Me.MEMO_TipoAttivitaACS_2013 = rsZone2.Item("MEMO_TipoAttivitaACS_2013")
        End If

        If Not rsZone2.Item("RecuperoCaloreDocce") Is DBNull.Value Then
            Me.RecuperoCaloreDocce = rsZone2.Item("RecuperoCaloreDocce")
        End If

        If Not rsZone2.Item("EffScambiatore") Is DBNull.Value Then
            Me.EffScambiatore = rsZone2.Item("EffScambiatore")
        End If

        If Not rsZone2.Item("NrDocceRcupero") Is DBNull.Value Then
            Me.NrDocceRcupero = rsZone2.Item("NrDocceRcupero")
        End If

        If Not rsZone2.Item("NrDocceSenzaRcupero") Is DBNull.Value Then
            Me.NrDocceSenzaRcupero = rsZone2.Item("NrDocceSenzaRcupero")
        End If

        If Not rsZone2.Item("NrVasche") Is DBNull.Value Then
            Me.NrVasche = rsZone2.Item("NrVasche")
        End If

        If Not rsZone2.Item("QwSpecificato") Is DBNull.Value Then
            Me.QwSpecificato = rsZone2.Item("QwSpecificato")
        End If

        ' Monthly values come from columns named Qw1, Qw2 and so on, up to the list's Count. For
        ' example, with 12 entries element 0 takes Qw1 and element 11 takes Qw12. A NULL month
        ' keeps its current value.
        For i As Integer = 0 To Me.Qwnd_mensile.Count - 1
            Dim index As String = (i + 1).ToString
            If Not rsZone2.Item("Qw" & index) Is DBNull.Value Then
                Me.Qwnd_mensile(i) = rsZone2.Item("Qw" & index)
            End If
        Next

        If Not rsZone2.Item("boolRamificazioni_H_ConPriorita") Is DBNull.Value Then
            Me.boolRamificazioni_H_ConPriorita = rsZone2.Item("boolRamificazioni_H_ConPriorita")
        End If

        If Not rsZone2.Item("boolRamificazioni_C_ConPriorita") Is DBNull.Value Then
            Me.boolRamificazioni_C_ConPriorita = rsZone2.Item("boolRamificazioni_C_ConPriorita")
        End If

        If Not rsZone2.Item("boolDatiTailored") Is DBNull.Value Then
            ' From here on the values go into inEN_ISO_DIS_52016 rather than the zone itself,
            ' under property names that differ from the column names.
            Me.inEN_ISO_DIS_52016.boolDatiTailored = rsZone2.Item("boolDatiTailored")

        End If

        If Not rsZone2.Item("specificHeatCapacityAirForniture") Is DBNull.Value Then
            Me.inEN_ISO_DIS_52016.k_int = rsZone2.Item("specificHeatCapacityAirForniture")
        End If

        If Not rsZone2.Item("minHumSetPoint") Is DBNull.Value Then
            Me.inEN_ISO_DIS_52016.Fiset_min = rsZone2.Item("minHumSetPoint")
        End If

        If Not rsZone2.Item("maxHumSetPoint") Is DBNull.Value Then
            Me.inEN_ISO_DIS_52016.Fiset_max = rsZone2.Item("maxHumSetPoint")
        End If

        If Not rsZone2.Item("convectiveFracInternal") Is DBNull.Value Then
            Me.inEN_ISO_DIS_52016.f_int_c = rsZone2.Item("convectiveFracInternal")
        End If

        If Not rsZone2.Item("convectiveFracSolar") Is DBNull.Value Then
            Me.inEN_ISO_DIS_52016.f_sol_c = rsZone2.Item("convectiveFracSolar")
        End If

        If Not rsZone2.Item("convectiveFracH") Is DBNull.Value Then
            Me.inEN_ISO_DIS_52016.f_H_c = rsZone2.Item("convectiveFracH")
        End If

        If Not rsZone2.Item("convectiveFracC") Is DBNull.Value Then
            Me.inEN_ISO_DIS_52016.f_C_c = rsZone2.Item("convectiveFracC")
        End If

        If Not rsZone2.Item("FreeFloatingVent") Is DBNull.Value Then
            Me.inEN_ISO_DIS_52016.FreeFloatingVent_m3 = rsZone2.Item("FreeFloatingVent")
        End If

        If Not rsZone2.Item("UMVent") Is DBNull.Value Then
            Me.inEN_ISO_DIS_52016.UMVent = rsZone2.Item("UMVent")
        End If

        If Not rsZone2.Item("FreeFloatingIGains") Is DBNull.Value Then
            Me.inEN_ISO_DIS_52016.FreeFloatingIGains_w = rsZone2.Item("FreeFloatingIGains")
        End If

        If Not rsZone2.Item("UMIGains") Is DBNull.Value Then
            Me.inEN_ISO_DIS_52016.UMIGains = rsZone2.Item("UMIGains")
        End If

        If Not rsZone2.Item("FreeFloatingMoisture") Is DBNull.Value Then
            Me.inEN_ISO_DIS_52016.FreeFloatingMoisture = rsZone2.Item("FreeFloatingMoisture")
        End If

        If Not rsZone2.Item("FreeFloatingAuto") Is DBNull.Value Then
            Me.inEN_ISO_DIS_52016.CalcoloAutomatico = rsZone2.Item("FreeFloatingAuto")
        End If

        If Not rsZone2.Item("DIAGNOSI_RiduciQhr") Is DBNull.Value Then
            Me.DIAGNOSI_RiduciQhr = rsZone2.Item("DIAGNOSI_RiduciQhr")
        End If


        'AGGIORNAMENTI per le Scuole UNA TANTUM ATTIVATI DALLA RELEASE 9716
        If Not rsZone2.Item("TipoStruttura") Is DBNull.Value Then
            ' These three columns map to properties with the Consip suffix; n50 keeps its own
            ' name.
            Me.TipoStrutturaConsip = rsZone2.Item("TipoStruttura")
        End If

        If Not rsZone2.Item("hSett") Is DBNull.Value Then
            Me.hSettConsip = rsZone2.Item("hSett")
        End If

        If Not rsZone2.Item("nGiorni") Is DBNull.Value Then
            Me.nGiorniConsip = rsZone2.Item("nGiorni")
        End If

        If Not rsZone2.Item("n50") Is DBNull.Value Then
            Me.n50 = rsZone2.Item("n50")
        End If
        ' A stored n50 of 0, or a NULL column while n50 was already 0, triggers a value from
        ' Ventilazione_2013_n50. That call uses cmbTipoCostruzione and
        ' cmbPermeabilitaInvolucro_2013, which this method does not read, so they must already be
        ' set.
        If Me.n50 = 0 Then
            Me.n50 = Ventilazione_2013_n50(Me.cmbTipoCostruzione, Me.cmbPermeabilitaInvolucro_2013)
        End If

    End Sub

#End Region


End Class
End Namespace

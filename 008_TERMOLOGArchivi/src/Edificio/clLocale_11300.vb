' Holds the data for one space belonging to a zone (IdZona): geometry, design temperatures,
' ventilation and infiltration parameters, hourly on/off flags for lighting, machinery and people,
' lighting and machinery lists, and results kept in outPRO_H. The same state moves through three
' stores: a row of the SQL Server Compact table Locali (readFromDB and RecuperaDatiLocale to read,
' writeOnDB and saveDataOnRecord to write), an XML fragment (ReadXml and WriteXml), and a binary
' deep copy (Clone). A separate XML file keyed by Id holds collVentilazione_Servizi. That file is
' loaded after the row is read and saved after the row is written, so Id must be known first.
' Project context (clProgetto, its temp folder and the database name derived from it) comes from
' the constructor or SettaProgettoCorrente. The hour-range defaults, the pruning of indirect
' ventilation flows and the structure lookups all read that context.
Imports System.Data.SqlServerCe
Imports System.Windows.Forms
Imports TERMOLOG.Archivi.clOUTPUT_LeggiRisultati
Imports TERMOLOG.Strumenti

Namespace Edificio

    ''' <summary>
    ''' Marked Serializable so Clone can round-trip through BinaryFormatter. Every field type
    ''' reachable from here, including the clProgetto held in progettocorrente, must therefore be
    ''' serializable too.
    ''' </summary>
    <Serializable()>
Public Class clLocale_11300
    Implements ICloneable

#Region "ENUMERATION"
    ''' <summary>
    ''' The ordinal order matches the items RiempiCombo_Densita adds (Elevata, then Bassa) and the
    ''' integers stored in the cmbIll_Densita and cmbMacch_Densita columns. Reordering the members
    ''' would change what saved rows mean.
    ''' </summary>
    Public Enum E_DENSITA
        Elevata
        Bassa
    End Enum

    ''' <summary>
    ''' The ordinal order must match both RiempiCombo_TipoAttivita and Stringa_TipoAttivita. The
    ''' value is persisted as an Int in cmbTipoAttivita, so inserting a member in the middle would
    ''' shift the meaning of every saved room.
    ''' </summary>
    Public Enum E_TIPO_ATTIVITA
        Seduto_in_riposo
        Seduto_in_lavoro_molto_leggero
        Seduto_mangiando
        Seduto_lavoro_leggero
        In_piedi_lavoro_leggero_camminare_lento
        Lavoro_leggero_al_banco
        Ballo_moderato
        Lavoro_pesante
        Lavoro_molto_pesante_atletica
    End Enum

    ''' <summary>
    ''' Stored as its integer value in the first field of each triple in the Illuminazione text
    ''' column, so these ordinals are part of the saved format.
    ''' </summary>
    Public Enum E_TIPOLOGIA_ILLUMINAZIONE
        Incandescenza
        Fluorescenza
        Alogena
        LED
    End Enum

    ''' <summary>
    ''' Three members that match, in the same order, the three entries of
    ''' RiempiCombo_TipologiaPrevalenteIlluminazione. The value is persisted as an Int in
    ''' TipoPrevalente_Ill.
    ''' </summary>
    Public Enum E_TIPO_PREVALENTE_ILLUMINAZIONE
        Lampade_fluorescenti
        Lampade_incassate
        Lampade_in_soffitto
    End Enum

    ''' <summary>
    ''' One lighting group. Only Tipologia, Assorbimento and Quantita go into the
    ''' semicolon-separated Illuminazione column. Fi_ill is not part of that text, so after a
    ''' database read it is Nothing.
    ''' </summary>
    <Serializable()>
    Public Structure STRUCT_ILLUMINAZIONE
        Dim Tipologia As E_TIPOLOGIA_ILLUMINAZIONE
        Dim Assorbimento As Double
        Dim Quantita As Double
        Dim Fi_ill() As Double
    End Structure

    ''' <summary>
    ''' One machinery group, stored as a triple in the Macchinari column. Macchina is written
    ''' verbatim as the first field and Fi_macch is not written at all.
    ''' </summary>
    <Serializable()>
    Public Structure STRUCT_MACCHINARI
        Dim Macchina As String
        Dim Potenza As Double
        Dim Quantita As Double
        Dim Fi_macch() As Double
    End Structure
#End Region

#Region "PRIVATE VAR"


    ''' <summary>
    ''' Set by the constructor and by SettaProgettoCorrente. RecuperaDatiLocale, ReadXml and the
    ''' ventilation XML helpers use it to locate files and to build new dispersion collections.
    ''' </summary>
    <Xml.Serialization.XmlIgnore()> Private folderTemp As String = ""
    ''' <summary>
    ''' The owning project. It is read for the CarichiEstivi_hStart and CarichiEstivi_hEnd hour
    ''' range, for the zone and structure tables during pruning in RecuperaDatiLocale, and for the
    ''' structure lookup in PresenteAlmenoUnMuroTrombe.
    ''' </summary>
    <Xml.Serialization.XmlIgnore()> Private progettocorrente As clProgetto
    'viene valorizzato insieme a folderTemp
    <Xml.Serialization.XmlIgnore()> Private nomeDB As String = ""
    ''' <summary>
    ''' Holds 24 hourly flags, where the index is the hour 0..23. It is persisted as a
    ''' "True;False;...;" string and read back only when that string splits into at least 24 pieces.
    ''' </summary>
    Public boolIll_Accesa(23) As Boolean
    ''' <summary>
    ''' Same layout and persistence rule as boolIll_Accesa, stored in the boolMacch_Accesa column.
    ''' </summary>
    Public boolMacch_Accesa(23) As Boolean
    ''' <summary>
    ''' RecuperaDatiLocale assigns a new list on every load, so a reference taken before a reload
    ''' keeps pointing at the old groups.
    ''' </summary>
    Public listaIlluminazione As New List(Of STRUCT_ILLUMINAZIONE)
    ''' <summary>
    ''' Six slots: index i maps to column IDAmb(i+1). Ricambio_AmbienteConfinante is the parallel
    ''' array, mapping the same index to nAmb(i+1).
    ''' </summary>
    Public Id_AmbienteConfinante(5) As Integer
    Public Ricambio_AmbienteConfinante(5) As Single
    ''' <summary>
    ''' Same 24-hour layout as boolIll_Accesa, stored in the boolPersone_Presenti column.
    ''' </summary>
    Public boolPersone_Presenti(23) As Boolean


#End Region


#Region "CONSTRUCTOR"
    ''' <summary>
    ''' Delegates with no project and an empty folder. The hour-range defaults are therefore
    ''' skipped, and all three hourly arrays stay False until a reader fills them.
    ''' </summary>
    Public Sub New()
        MyClass.New(Nothing, String.Empty)
    End Sub
    ''' <summary>
    ''' Sets the project context first because both nomeDB and the new collDispersioni depend on
    ''' folderTemp. The hourly defaults run only when a project is supplied, since they read its
    ''' hour range. Under On Error Resume Next a failing step is skipped and the remaining steps
    ''' still run.
    ''' </summary>
    Public Sub New(_progettocorrente As clProgetto, _folderTemp As String)
        On Error Resume Next

        progettocorrente = _progettocorrente
        folderTemp = _folderTemp
        nomeDB = Programma.Nome_dbRelazioneCorrente(folderTemp)


        ' Built here with the same project and folder held by this instance, rather than by an
        ' initializer.
        collDispersioni = New clCollezioneDispersioni_11300(progettocorrente, folderTemp)

        If progettocorrente IsNot Nothing Then

            'SETTO STATO ILLUMINAZIONE E MACCHINARI A TRUE DALL'ORA DI START ALL'ORA DI STOP (ESTIVA
            ProgettoEstivo_Default_AccensioneIlluminazione()
            ProgettoEstivo_Default_AccensioneMacchinari()
            ProgettoEstivo_Default_PresenzaPersone()
        End If
    End Sub
#End Region

#Region "SUBS"

    ''' <summary>
    ''' Rebinds this instance to another project. folderTemp is taken from the project, nomeDB is
    ''' derived again, and the change is pushed down to collDispersioni. The hourly arrays and all
    ''' other data stay as they are.
    ''' </summary>
    Public Sub SettaProgettoCorrente(prog As clProgetto)
        On Error Resume Next

        progettocorrente = prog
        folderTemp = progettocorrente.folderTemp
        nomeDB = Programma.Nome_dbRelazioneCorrente(folderTemp)

        collDispersioni.SettaProgettoCorrente(progettocorrente)
    End Sub
#End Region


#Region "PROPERTIES"
    Public Property Id As Integer
    Public Property IdZona As Integer
    Public Property Descrizione As String = "Locale 1"
    Public Property cmbTipologia As Integer 'tabella Microclima
    Public Property GUID As String = ""
    Public Property GUIDGrafica As String = ""
    Public Property SUtile As Double 'Mq
    Public Property VolumeNetto As Double 'mc
    Public Property HNetta As Double = 2.7 'm
    Public Property TProgetto_H As Double = 20 '°C

    'VARIABILI PER RAFFRESCAMENTO

    Public Property TProgetto_C As Double = 26 '°C
    ''' <summary>
    ''' Replaced as a whole by the constructor, by ReadXml, and by RecuperaDatiLocale when it is
    ''' asked to load dispersions. AreaNetta_Disperdente and PresenteAlmenoUnMuroTrombe iterate over
    ''' it.
    ''' </summary>
    Public Property collDispersioni As clCollezioneDispersioni_11300
    'Menu Ventilazione
    Public Property VentilazioneAvanzata As Boolean 'generalizzata
    Public Property VentilazioneQuota As Double 'generalizzata
    Public Property VentNaturale As Boolean = True 'meccanizzata
    Public Property cmbGradiTenutaAria As Integer = 1 'meccanizzata
    ''' <summary>
    ''' n50, e and epsilon are the factors of Vprimo_inf; their defaults 7, 0.01 and 1 are also what
    ''' the reader keeps when a column is null.
    ''' </summary>
    Public Property n50 As Double = 7 'meccanizzata
    Public Property cmbApertureEsposte As Integer = 1 'meccanizzata
    Public Property e As Double = 0.01 'meccanizzata
    Public Property cmbHLocaleSopraTerreno As Integer = 0 'meccanizzata
    Public Property epsilon As Double = 1 'meccanizzata
    Public Property Vprimo_su As Double
    Public Property tetasu As Double
    Public Property Vprimo_ex As Double
    ''' <summary>
    ''' Multiplied by VolumeNetto in Vprimo_min.
    ''' </summary>
    Public Property NMin As Double = 0.5
    Public Property cmbTipologiaAmbiente As Integer 'solo 2013
    Public Property A_Finestre As Double 'Solo 2013
    ''' <summary>
    ''' This flag and the five *_UserInput values below are saved only in the database row (and
    ''' copied by Clone); WriteXml does not emit them.
    ''' </summary>
    Public Property boolImponiPortateAriaIndici As Boolean = False

    Public Property qop_UserInput As Double
    Public Property qos_UserInput As Double
    Public Property nBase_UserInput As Double
    Public Property ns_UserInput As Double
    Public Property fve_t_k_UserInput As Double



    ''' <summary>
    ''' Kept in its own XML file keyed by folderTemp and Id, not in the Locali row.
    ''' RecuperaDatiLocale replaces it with a newly loaded instance, and the three-argument
    ''' writeOnDB saves it.
    ''' </summary>
    Public Property collVentilazione_Servizi As New clLocale_Ventilazione_Collezione_Servizio(True)


    'Variabili comuni 2017
    Public Property Rm As Double
    Public Property FLDm As Double
    Public Property RAI As Double
    Public Property UsoRegolare As Boolean

#Region "ILLUMINAZIONE"

    ''' <summary>
    ''' These four flags are stored in the boolIll_Assente, boolMacch_Assente, boolIll_Analitica and
    ''' boolMacch_Analitica columns but are not written to XML.
    ''' </summary>
    Public Property boolIll_Assente As Boolean = False
    Public Property boolMacch_Assente As Boolean = False
    Public Property boolIll_Analitica As Boolean = False
    Public Property boolMacch_Analitica As Boolean = False

    Public Property cmbIll_Densita As E_DENSITA = E_DENSITA.Elevata
    Public Property cmbMacch_Densita As E_DENSITA = E_DENSITA.Elevata
    ''' <summary>
    ''' Rebuilt from the Macchinari column by RecuperaDatiLocale; like listaIlluminazione it is not
    ''' part of WriteXml.
    ''' </summary>
    Public Property listaMacchinari As New List(Of STRUCT_MACCHINARI)
    Public Property TipoPrevalente_Ill As E_TIPO_PREVALENTE_ILLUMINAZIONE = E_TIPO_PREVALENTE_ILLUMINAZIONE.Lampade_fluorescenti
    ''' <summary>
    ''' Lighting input. Its fields go to the Ill_ and ill_ columns of Locali, and WriteXml
    ''' serializes it as a nested element.
    ''' </summary>
    Public Property inpILL As New cl_INPUT_Illuminazione 'E_CLASSIFICAZIONE
    ''' <summary>
    ''' Default indexed property, so instance(classificazione) returns this value. It computes total
    ''' power times inpILL.TipoLampadaFattore divided by SUtile. For example, 240 W with a factor of
    ''' 5 over 20 m² gives 60. It returns 0 when there is no lighting input or the area is not
    ''' positive, which also prevents a division by zero.
    ''' </summary>
    Public Default ReadOnly Property Lux(classificazione As clProgetto.E_CLASSIFICAZIONE) As Single
        Get
            If inpILL Is Nothing OrElse SUtile <= 0 Then Return 0
            Dim Potenza As Double = PotenzaTotaleIlluminazioneArtificiale(classificazione)
            Return Potenza * inpILL.TipoLampadaFattore / SUtile
        End Get
    End Property

    ''' <summary>
    ''' Computed on each read from inpILL.Wn_punto for the current area and classification, then
    ''' narrowed to Single. This is not the value stored in the
    ''' Ill_PotenzaTotaleIlluminazioneArtificiale column; saveDataOnRecord stores inpILL's own
    ''' member of that name.
    ''' </summary>
    Public ReadOnly Property PotenzaTotaleIlluminazioneArtificiale(classificazione As clProgetto.E_CLASSIFICAZIONE) As Single
        Get
            If inpILL Is Nothing Then Return 0
            Dim Potenza As Double = inpILL.Wn_punto(SUtile, classificazione)
            Return Potenza
        End Get
    End Property

#End Region

    ''' <summary>
    ''' Setta_TipoAttivita_Rispetto_Classificazione_ZR overwrites this default for the
    ''' classifications it recognises.
    ''' </summary>
    Public Property cmbTipoAttivita As E_TIPO_ATTIVITA = E_TIPO_ATTIVITA.Seduto_in_riposo
    Public Property boolSpecificaNPersone As Boolean = False
    Public Property NPersone As Integer
    Public Property boolConsideraContemporaneita As Boolean = False
    Public Property boolOccupazioneBreve As Boolean = False


    'VARIABILI PER RAFFRESCAMENTO
    Public Property Umidita_C As Double = 50 '50%
    ''' <summary>
    ''' PortataAria_Inf, PortataAria_Est, BF and the pre-cooling and pre-humidity values below are
    ''' stored in same-named Locali columns and are absent from XML.
    ''' </summary>
    Public Property PortataAria_Inf As Double 'm3/h
    Public Property PortataAria_Est As Double 'm3/h
    Public Property BF As Double = 0
    Public Property boolPreRaff_ProgettoC As Boolean = False
    Public Property TProgetto_C_PreRaff As Double = 0
    Public Property boolPreUm_ProgettoC As Boolean = False
    Public Property Umidita_C_PreUm As Double
    ''' <summary>
    ''' Stored in the ScheduleLocale column; hoScheduleDiLocale counts the rows where it is set.
    ''' </summary>
    Public Property schedulingDiLocale As Boolean
#End Region

#Region "OUTPUT - FLUSSI TERMICI GLOBALI"
    Public Property coll_OUTPUT_PerOgniZNR_SerraSolare As clZR_Collezione_OUTPUT_INV_PRO_PerOgni_ZNR_SerraSolare
    ''' <summary>
    ''' Only part of the outPRO_H object below is persisted: Vprimo, deltaTeta, Hv, Fi_v and Fi_rh.
    ''' They go to the columns q, deltaTeta, Hv, Fi_v and Fi_rh, and to same-named XML elements for
    ''' the last four plus Vprimo.
    ''' </summary>
    Public Property outINV As New clLocale_OUTPUT_INV
    Public Property outINV_VENT_2013 As New clLocale_OUTPUT_INV_Ventilazione

    Public Property outPRO_H As New clLocale_OUTPUT_PRO_H
    Public Property outPRO_C_Con_Accumulo As New clLocale_OUTPUT_PRO_C
    Public Property outPRO_C_Senza_Accumulo As New clLocale_OUTPUT_PRO_C

    ''' <summary>
    ''' Created on first read, so the getter never returns Nothing. A setter call with Nothing is
    ''' allowed, and the next read then replaces it with an empty instance.
    ''' </summary>
    Public Property outILL As cl_OUTPUT_Illuminazione_Interna
        Get
            If pOutILL Is Nothing Then pOutILL = New cl_OUTPUT_Illuminazione_Interna
            Return pOutILL
        End Get
        Set(value As cl_OUTPUT_Illuminazione_Interna)
            pOutILL = value
        End Set
    End Property

    Private pOutILL As cl_OUTPUT_Illuminazione_Interna


#End Region


    ''' <summary>
    ''' Several of its fields are stored under different names. In the database: k_int as
    ''' specificHeatCapacityAirForniture, Fiset_min and Fiset_max as minHumSetPoint and
    ''' maxHumSetPoint, f_*_c as convectiveFrac*, and CalcoloAutomatico as FreeFloatingAuto. In XML
    ''' the tags are short: dt, k_int, Fiset_min, Fiset_max, f_int, f_sol, f_H, f_C, ffV, ffVum,
    ''' ffG, ffGum, ffM and auto.
    ''' </summary>
    Public Property inEN_ISO_DIS_52016 As New clZR_INPUT_EN_ISO_DIS_52016


#Region "FUNCTIONS"
    ''' <summary>
    ''' True only when GUIDGrafica holds the exact text -1. Both readers reset GUIDGrafica to an
    ''' empty string before loading it, which gives False when the stored value is absent.
    ''' </summary>
    Public ReadOnly Property Grafico As Boolean
        Get
            Return MyClass.GUIDGrafica = "-1"
        End Get
    End Property
    ''' <summary>
    ''' NMin times the net volume. With the default NMin of 0.5 and 100 m³ this gives 50. The value
    ''' is derived, so it is written to the qmin column and the Vprimo_min XML element but never
    ''' read back.
    ''' </summary>
    Public ReadOnly Property Vprimo_min As Double
        Get
            Return Me.NMin * VolumeNetto
        End Get
    End Property
    ''' <summary>
    ''' Computed as 2 × VolumeNetto × n50 × e × epsilon. With the defaults 7, 0.01 and 1 and a
    ''' volume of 100 m³, that is 2 × 100 × 7 × 0.01 × 1 = 14. Like Vprimo_min, it is stored in qinf
    ''' but recomputed on every access.
    ''' </summary>
    Public ReadOnly Property Vprimo_inf As Double
        Get
            Return 2 * VolumeNetto * n50 * e * Me.epsilon
        End Get
    End Property

    ''' <summary>
    ''' Sums AreaNetta over all dispersions except those of type PONTE. For entries of 12 and 8 plus
    ''' one PONTE, the result is 20. An empty collection gives 0.
    ''' </summary>
    Public ReadOnly Property AreaNetta_Disperdente As Double
        Get
            Dim area As Double = 0
            For Each d In collDispersioni
                If d.tipoStrutt <> clProprietaProgetto.E_TIPO_STRUTTURA.PONTE Then
                    area += d.AreaNetta
                End If
            Next
            Return area
        End Get
    End Property

    ''' <summary>
    ''' The argument selects which density is described: True reads cmbIll_Densita, False reads
    ''' cmbMacch_Densita. A value outside the enum falls through both Select blocks and returns an
    ''' empty string.
    ''' </summary>
    Public ReadOnly Property Stringa_Densita(boolIlluminazione As Boolean) As String
        Get
            If boolIlluminazione Then

                Select Case cmbIll_Densita
                    Case E_DENSITA.Elevata
                        Return "Elevata"
                    Case E_DENSITA.Bassa
                        Return "Bassa"
                End Select

            Else
                Select Case cmbMacch_Densita
                    Case E_DENSITA.Elevata
                        Return "Elevata"
                    Case E_DENSITA.Bassa
                        Return "Bassa"
                End Select
            End If
            Return String.Empty
        End Get
    End Property

    ''' <summary>
    ''' The texts match RiempiCombo_TipoAttivita entry for entry; both must change together with
    ''' E_TIPO_ATTIVITA. A value outside the enum returns an empty string.
    ''' </summary>
    Public ReadOnly Property Stringa_TipoAttivita As String
        Get
            Select Case cmbTipoAttivita
                Case E_TIPO_ATTIVITA.Seduto_in_riposo
                    Return "Seduto, in riposo - teatro, auditorium"
                Case E_TIPO_ATTIVITA.Seduto_in_lavoro_molto_leggero
                    Return "Seduto in lavoro molto leggero - uffici, alberghi, abitazioni, scuole"
                Case E_TIPO_ATTIVITA.Seduto_mangiando
                    Return "Seduto, mangiando - ristoranti"
                Case E_TIPO_ATTIVITA.Seduto_lavoro_leggero
                    Return "Seduto, lavoro leggero - uffici"
                Case E_TIPO_ATTIVITA.In_piedi_lavoro_leggero_camminare_lento
                    Return "In piedi, lavoro leggero, camminare lento - grandi magazzini, negozi e banche"
                Case E_TIPO_ATTIVITA.Lavoro_leggero_al_banco
                    Return "Lavoro leggero, al banco - fabbrica, laboratorio"
                Case E_TIPO_ATTIVITA.Ballo_moderato
                    Return "Ballo moderato - sale da ballo"
                Case E_TIPO_ATTIVITA.Lavoro_pesante
                    Return "Lavoro pesante - fabbrica, laboratorio"
                Case E_TIPO_ATTIVITA.Lavoro_molto_pesante_atletica
                    Return "Lavoro molto pesante, atletica - fabbrica, palestra"
                Case Else
                    Return String.Empty
            End Select

        End Get
    End Property


    ''' <summary>
    ''' Loads the Locali row whose IDLocale equals Id through RecuperaDatiLocale, leaving the
    ''' dispersions as they are. With no connection passed, one is opened on nomeDB and closed at
    ''' the end. If no row matches, Id is set to 0 so callers can test it, and every other field
    ''' keeps its previous value.
    ''' </summary>
    Public Sub readFromDB(ByVal connection As SqlCeConnection, ByVal Id As Integer)
        On Error Resume Next
        Dim le_debo_chiudere As Boolean

        If connection Is Nothing Then
            connection = clHelperDBSqlCE.getConnection(nomeDB)
            le_debo_chiudere = True
        End If

        If connection Is Nothing Then Exit Sub
        ' State 0 is ConnectionState.Closed, so the method proceeds only on a connection that is
        ' neither Closed nor Broken, and otherwise returns without changes.
        If connection.State = 0 OrElse connection.State = ConnectionState.Broken Then Exit Sub

        Using comm As SqlCeCommand = connection.CreateCommand
            Dim strSQLCommand As String
            strSQLCommand = "SELECT * FROM Locali WHERE IDLocale=" & Id
            comm.CommandText = strSQLCommand

            Dim reader As SqlCeDataReader = comm.ExecuteReader()

            If reader.Read Then
                ' Passing False keeps the current collDispersioni. The reload covers the row
                ' fields, the hourly arrays, the lighting and machinery lists, and the ventilation
                ' services XML.
                RecuperaDatiLocale(connection, reader, False)
            Else
                Me.Id = 0
            End If

            reader.Close()
        End Using

        If le_debo_chiudere Then connection.Close()

    End Sub
    Public Sub readFromDB(ByVal connection As SqlCeConnection, ByVal IdZona As Integer, ByVal nomeLocale As String)
        On Error Resume Next
        Dim le_debo_chiudere As Boolean

        If connection Is Nothing Then
            connection = clHelperDBSqlCE.getConnection(nomeDB)
            le_debo_chiudere = True
        End If


        If connection Is Nothing Then Exit Sub
        If connection.State = 0 OrElse connection.State = ConnectionState.Broken Then Exit Sub


        Using comm As SqlCeCommand = connection.CreateCommand
            Dim strSQLCommand As String
            strSQLCommand = String.Format("SELECT * FROM Locali WHERE IDZona={0} AND Locale=@Locale", IdZona.ToString)
            comm.CommandText = strSQLCommand
            comm.Parameters.Add(New SqlCeParameter("@Locale", System.Data.SqlDbType.NVarChar)).Value = If(nomeLocale, String.Empty)

            Dim reader As SqlCeDataReader = comm.ExecuteReader()

            If reader.Read Then
                RecuperaDatiLocale(connection, reader, False)
            Else
                Me.Id = 0
            End If

            reader.Close()
        End Using

        If le_debo_chiudere Then connection.Close()

    End Sub


    Public Function writeOnDB(ByVal connection As SqlCeConnection) As Integer
        Dim id_DaRestituire As Integer
        Dim le_debo_chiudere As Boolean

        If connection Is Nothing Then
            connection = clHelperDBSqlCE.getConnectionWrite
            le_debo_chiudere = True
        End If


        If connection Is Nothing Then Return 0
        If connection.State = 0 OrElse connection.State = ConnectionState.Broken Then Return 0

        Using comm As SqlCeCommand = connection.CreateCommand
            Try

                Dim strSQLCommand As New Text.StringBuilder
                If Me.Id > 0 Then
                    ' The statement text is built first, and saveDataOnRecord then attaches the
                    ' values. Every placeholder in writeOnDB_Insert and writeOnDB_Update needs a
                    ' matching Add there, so adding a column means editing all three routines.
                    writeOnDB_Update(strSQLCommand)
                    comm.CommandText = strSQLCommand.ToString
                    comm.Parameters.Add(New SqlCeParameter("@_c0", System.Data.SqlDbType.Int)).Value = MyClass.Id
                Else
                    writeOnDB_Insert(strSQLCommand)
                    comm.CommandText = strSQLCommand.ToString
                End If


                saveDataOnRecord(comm)

                comm.ExecuteNonQuery()

                ' For an update the existing Id is returned unchanged; the identity query below
                ' runs only after an insert.
                If MyClass.Id > 0 Then
                    id_DaRestituire = MyClass.Id
                Else
                    ' @@IDENTITY returns the last identity generated on this connection, so it
                    ' must run on the same connection immediately after the insert.
                    comm.CommandText = "SELECT @@IDENTITY"
                    id_DaRestituire = CInt(comm.ExecuteScalar())
                    MyClass.Id = id_DaRestituire
                End If

            Catch ex As Exception
                LogWriter.Log.WriteException(ex)

            Finally
                If le_debo_chiudere Then connection.Close()
            End Try
        End Using


        Return id_DaRestituire

    End Function
    Private Sub saveDataOnRecord(ByRef cmd As SqlCeCommand)
        On Error Resume Next

        cmd.Parameters.Add(New SqlCeParameter("@_c1", System.Data.SqlDbType.Int)).Value = Me.IdZona
        cmd.Parameters.Add(New SqlCeParameter("@_c2", System.Data.SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Me.Descrizione, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c4", System.Data.SqlDbType.Decimal)).Value = Me.VolumeNetto
        cmd.Parameters.Add(New SqlCeParameter("@_c5", System.Data.SqlDbType.Decimal)).Value = Me.NMin

        cmd.Parameters.Add(New SqlCeParameter("@_c9", System.Data.SqlDbType.NVarChar)).Value = Me.GUIDGrafica

        '13170
        cmd.Parameters.Add(New SqlCeParameter("@_c18", System.Data.SqlDbType.Decimal)).Value = Me.SUtile
        cmd.Parameters.Add(New SqlCeParameter("@_c19", System.Data.SqlDbType.Decimal)).Value = Me.HNetta
        cmd.Parameters.Add(New SqlCeParameter("@_c20", System.Data.SqlDbType.Decimal)).Value = Me.TProgetto_H
        cmd.Parameters.Add(New SqlCeParameter("@_c21", System.Data.SqlDbType.Int)).Value = Me.cmbTipologia

        cmd.Parameters.Add(New SqlCeParameter("@_c22", System.Data.SqlDbType.Bit)).Value = Me.VentNaturale
        cmd.Parameters.Add(New SqlCeParameter("@_c23", System.Data.SqlDbType.Int)).Value = Me.cmbGradiTenutaAria
        cmd.Parameters.Add(New SqlCeParameter("@_c24", System.Data.SqlDbType.Decimal)).Value = Me.n50
        cmd.Parameters.Add(New SqlCeParameter("@_c25", System.Data.SqlDbType.Int)).Value = Me.cmbApertureEsposte
        cmd.Parameters.Add(New SqlCeParameter("@_c26", System.Data.SqlDbType.Decimal)).Value = Me.e
        cmd.Parameters.Add(New SqlCeParameter("@_c27", System.Data.SqlDbType.Int)).Value = Me.cmbHLocaleSopraTerreno
        cmd.Parameters.Add(New SqlCeParameter("@_c28", System.Data.SqlDbType.Decimal)).Value = Me.epsilon


        cmd.Parameters.Add(New SqlCeParameter("@_c30", System.Data.SqlDbType.Decimal)).Value = Me.tetasu
        cmd.Parameters.Add(New SqlCeParameter("@_c32", System.Data.SqlDbType.Decimal)).Value = MyClass.Vprimo_min
        cmd.Parameters.Add(New SqlCeParameter("@_c33", System.Data.SqlDbType.Decimal)).Value = MyClass.Vprimo_inf
        cmd.Parameters.Add(New SqlCeParameter("@_c34", System.Data.SqlDbType.Decimal)).Value = outPRO_H.Vprimo
        cmd.Parameters.Add(New SqlCeParameter("@_c35", System.Data.SqlDbType.Decimal)).Value = outPRO_H.deltaTeta
        cmd.Parameters.Add(New SqlCeParameter("@_c36", System.Data.SqlDbType.Decimal)).Value = outPRO_H.Hv
        cmd.Parameters.Add(New SqlCeParameter("@_c37", System.Data.SqlDbType.Decimal)).Value = outPRO_H.Fi_v
        cmd.Parameters.Add(New SqlCeParameter("@_c38", System.Data.SqlDbType.Decimal)).Value = outPRO_H.Fi_rh

        cmd.Parameters.Add(New SqlCeParameter("@_c39", System.Data.SqlDbType.Int)).Value = Me.Id_AmbienteConfinante(0)
        cmd.Parameters.Add(New SqlCeParameter("@_c40", System.Data.SqlDbType.Decimal)).Value = Me.Ricambio_AmbienteConfinante(0)
        cmd.Parameters.Add(New SqlCeParameter("@_c41", System.Data.SqlDbType.Int)).Value = Me.Id_AmbienteConfinante(1)
        cmd.Parameters.Add(New SqlCeParameter("@_c42", System.Data.SqlDbType.Decimal)).Value = Me.Ricambio_AmbienteConfinante(1)
        cmd.Parameters.Add(New SqlCeParameter("@_c43", System.Data.SqlDbType.Int)).Value = Me.Id_AmbienteConfinante(2)
        cmd.Parameters.Add(New SqlCeParameter("@_c44", System.Data.SqlDbType.Decimal)).Value = Me.Ricambio_AmbienteConfinante(2)
        cmd.Parameters.Add(New SqlCeParameter("@_c45", System.Data.SqlDbType.Int)).Value = Me.Id_AmbienteConfinante(3)
        cmd.Parameters.Add(New SqlCeParameter("@_c46", System.Data.SqlDbType.Decimal)).Value = Me.Ricambio_AmbienteConfinante(3)
        cmd.Parameters.Add(New SqlCeParameter("@_c47", System.Data.SqlDbType.Int)).Value = Me.Id_AmbienteConfinante(4)
        cmd.Parameters.Add(New SqlCeParameter("@_c48", System.Data.SqlDbType.Decimal)).Value = Me.Ricambio_AmbienteConfinante(4)
        cmd.Parameters.Add(New SqlCeParameter("@_c49", System.Data.SqlDbType.Int)).Value = Me.Id_AmbienteConfinante(5)
        cmd.Parameters.Add(New SqlCeParameter("@_c50", System.Data.SqlDbType.Decimal)).Value = Me.Ricambio_AmbienteConfinante(5)

        cmd.Parameters.Add(New SqlCeParameter("@_c51", System.Data.SqlDbType.NVarChar)).Value = Me.GUID

        cmd.Parameters.Add(New SqlCeParameter("@_c52", System.Data.SqlDbType.Decimal)).Value = Me.TProgetto_C
        cmd.Parameters.Add(New SqlCeParameter("@_c53", System.Data.SqlDbType.Bit)).Value = MyClass.boolIll_Assente
        cmd.Parameters.Add(New SqlCeParameter("@_c54", System.Data.SqlDbType.Bit)).Value = MyClass.boolIll_Analitica
        cmd.Parameters.Add(New SqlCeParameter("@_c55", System.Data.SqlDbType.Bit)).Value = MyClass.boolMacch_Analitica

        cmd.Parameters.Add(New SqlCeParameter("@_c56", System.Data.SqlDbType.Int)).Value = MyClass.cmbIll_Densita
        cmd.Parameters.Add(New SqlCeParameter("@_c57", System.Data.SqlDbType.Int)).Value = MyClass.cmbMacch_Densita

        ' Each hour is appended as the Boolean's text followed by a semicolon, giving 24 values
        ' plus a trailing separator, such as "True;True;False;...;False;". Splitting that text
        ' later yields 25 pieces with the last one empty, which is why the reader only requires at
        ' least 24.
        Dim strAUX As String = String.Empty
        For i As Integer = 0 To 23
            strAUX = strAUX & MyClass.boolIll_Accesa(i) & ";"
        Next
        cmd.Parameters.Add(New SqlCeParameter("@_c58", System.Data.SqlDbType.NVarChar)).Value = strAUX

        strAUX = String.Empty
        For i As Integer = 0 To 23
            strAUX = strAUX & MyClass.boolMacch_Accesa(i) & ";"
        Next
        cmd.Parameters.Add(New SqlCeParameter("@_c59", System.Data.SqlDbType.NVarChar)).Value = strAUX

        ' Each lighting group becomes three fields: the enum's integer, Str of the power, and Str
        ' of the quantity. Str always uses a dot as the decimal separator and puts a leading space
        ' before non-negative numbers, and Val accepts both when reading. One Fluorescenza group
        ' of 36 W × 4 becomes "1; 36; 4" once the trailing semicolon is trimmed.
        Dim strIll As String = ""
        If listaIlluminazione.Count > 0 Then
            For Each Apparecchiatura In listaIlluminazione
                strIll = strIll & Apparecchiatura.Tipologia & ";"
                strIll = strIll & Str(Apparecchiatura.Assorbimento) & ";"
                strIll = strIll & Str(Apparecchiatura.Quantita) & ";"
            Next
            ' Drops the final semicolon. An empty list skips this block and stores an empty
            ' string.
            strIll = strIll.Substring(0, strIll.Length - 1)
        End If
        cmd.Parameters.Add(New SqlCeParameter("@_c60", System.Data.SqlDbType.NVarChar)).Value = strIll

        ' Same triple layout as the lighting text, with the machine name written verbatim as the
        ' first field.
        Dim strMacch As String = ""
        If listaMacchinari.Count > 0 Then
            For Each Macchinario In listaMacchinari
                strMacch = strMacch & Macchinario.Macchina & ";"
                strMacch = strMacch & Str(Macchinario.Potenza) & ";"
                strMacch = strMacch & Str(Macchinario.Quantita) & ";"
            Next
            strMacch = strMacch.Substring(0, strMacch.Length - 1)
        End If
        cmd.Parameters.Add(New SqlCeParameter("@_c61", System.Data.SqlDbType.NVarChar)).Value = strMacch

        cmd.Parameters.Add(New SqlCeParameter("@_c62", System.Data.SqlDbType.Int)).Value = MyClass.cmbTipoAttivita
        cmd.Parameters.Add(New SqlCeParameter("@_c63", System.Data.SqlDbType.Bit)).Value = MyClass.boolSpecificaNPersone
        cmd.Parameters.Add(New SqlCeParameter("@_c64", System.Data.SqlDbType.Int)).Value = MyClass.NPersone
        cmd.Parameters.Add(New SqlCeParameter("@_c65", System.Data.SqlDbType.Bit)).Value = MyClass.boolConsideraContemporaneita
        cmd.Parameters.Add(New SqlCeParameter("@_c66", System.Data.SqlDbType.Bit)).Value = MyClass.boolOccupazioneBreve


        strAUX = ""
        For i As Integer = 0 To 23
            strAUX = strAUX & MyClass.boolPersone_Presenti(i) & ";"
        Next
        cmd.Parameters.Add(New SqlCeParameter("@_c67", System.Data.SqlDbType.NVarChar)).Value = strAUX


        cmd.Parameters.Add(New SqlCeParameter("@_c68", System.Data.SqlDbType.Decimal)).Value = Me.Umidita_C
        cmd.Parameters.Add(New SqlCeParameter("@_c69", System.Data.SqlDbType.Decimal)).Value = Me.PortataAria_Inf
        cmd.Parameters.Add(New SqlCeParameter("@_c70", System.Data.SqlDbType.Decimal)).Value = Me.PortataAria_Est
        cmd.Parameters.Add(New SqlCeParameter("@_c71", System.Data.SqlDbType.Decimal)).Value = Me.BF
        cmd.Parameters.Add(New SqlCeParameter("@_c72", System.Data.SqlDbType.Int)).Value = MyClass.TipoPrevalente_Ill

        cmd.Parameters.Add(New SqlCeParameter("@_c73", System.Data.SqlDbType.Bit)).Value = MyClass.boolPreRaff_ProgettoC
        cmd.Parameters.Add(New SqlCeParameter("@_c74", System.Data.SqlDbType.Bit)).Value = MyClass.boolPreUm_ProgettoC
        cmd.Parameters.Add(New SqlCeParameter("@_c75", System.Data.SqlDbType.Decimal)).Value = Me.TProgetto_C_PreRaff
        cmd.Parameters.Add(New SqlCeParameter("@_c76", System.Data.SqlDbType.Decimal)).Value = Me.Umidita_C_PreUm

        cmd.Parameters.Add(New SqlCeParameter("@_c77", System.Data.SqlDbType.Bit)).Value = MyClass.boolMacch_Assente

        cmd.Parameters.Add(New SqlCeParameter("@_c78", System.Data.SqlDbType.Int)).Value = MyClass.cmbTipologiaAmbiente
        cmd.Parameters.Add(New SqlCeParameter("@_c79", System.Data.SqlDbType.Decimal)).Value = Me.A_Finestre

        '13170
        cmd.Parameters.Add(New SqlCeParameter("@_c83", System.Data.SqlDbType.Decimal)).Value = MyClass.Vprimo_su
        cmd.Parameters.Add(New SqlCeParameter("@_c84", System.Data.SqlDbType.Decimal)).Value = MyClass.Vprimo_ex


        ' Lighting input fields map to the Ill_ and ill_ columns of both statement builders, in
        ' the order @_c85 to @_c90, then @_c97 to @_c101 and @_c109 to @_c110.
        cmd.Parameters.Add(New SqlCeParameter("@_c85", System.Data.SqlDbType.Decimal)).Value = inpILL.PotenzaTotaleIlluminazioneArtificiale
        cmd.Parameters.Add(New SqlCeParameter("@_c86", System.Data.SqlDbType.Int)).Value = inpILL.TipoIlluminamentoAmbiente
        cmd.Parameters.Add(New SqlCeParameter("@_c87", System.Data.SqlDbType.Int)).Value = inpILL.TipoSistemaControlloLuceArtificiale
        cmd.Parameters.Add(New SqlCeParameter("@_c88", System.Data.SqlDbType.Int)).Value = inpILL.TipoSistemaControlloPresenza
        cmd.Parameters.Add(New SqlCeParameter("@_c89", System.Data.SqlDbType.Bit)).Value = inpILL.boolAccensioneContemporaneaApparecchi
        cmd.Parameters.Add(New SqlCeParameter("@_c90", System.Data.SqlDbType.Int)).Value = inpILL.TipoVetroSerramenti


        cmd.Parameters.Add(New SqlCeParameter("@_c91", System.Data.SqlDbType.Bit)).Value = MyClass.boolImponiPortateAriaIndici
        cmd.Parameters.Add(New SqlCeParameter("@_c92", System.Data.SqlDbType.Decimal)).Value = MyClass.qop_UserInput
        cmd.Parameters.Add(New SqlCeParameter("@_c93", System.Data.SqlDbType.Decimal)).Value = MyClass.qos_UserInput
        cmd.Parameters.Add(New SqlCeParameter("@_c94", System.Data.SqlDbType.Decimal)).Value = MyClass.nBase_UserInput
        cmd.Parameters.Add(New SqlCeParameter("@_c95", System.Data.SqlDbType.Decimal)).Value = MyClass.ns_UserInput
        cmd.Parameters.Add(New SqlCeParameter("@_c96", System.Data.SqlDbType.Decimal)).Value = MyClass.fve_t_k_UserInput

        cmd.Parameters.Add(New SqlCeParameter("@_c97", System.Data.SqlDbType.Int)).Value = inpILL.FattoreIlluminamentoCostante
        cmd.Parameters.Add(New SqlCeParameter("@_c98", System.Data.SqlDbType.Decimal)).Value = inpILL.faPersonale
        cmd.Parameters.Add(New SqlCeParameter("@_c99", System.Data.SqlDbType.Bit)).Value = inpILL.impostafaPersonale

        cmd.Parameters.Add(New SqlCeParameter("@_c100", System.Data.SqlDbType.Int)).Value = inpILL.TipoLampada
        cmd.Parameters.Add(New SqlCeParameter("@_c101", System.Data.SqlDbType.Bit)).Value = inpILL.ill_UsaCENED2

        cmd.Parameters.Add(New SqlCeParameter("@_c102", System.Data.SqlDbType.Bit)).Value = Me.VentilazioneAvanzata
        cmd.Parameters.Add(New SqlCeParameter("@_c103", System.Data.SqlDbType.Decimal)).Value = Me.VentilazioneQuota
        cmd.Parameters.Add(New SqlCeParameter("@_c104", System.Data.SqlDbType.Decimal)).Value = Me.Rm
        cmd.Parameters.Add(New SqlCeParameter("@_c105", System.Data.SqlDbType.Decimal)).Value = Me.FLDm
        cmd.Parameters.Add(New SqlCeParameter("@_c106", System.Data.SqlDbType.Decimal)).Value = Me.RAI
        cmd.Parameters.Add(New SqlCeParameter("@_c107", System.Data.SqlDbType.Bit)).Value = Me.UsoRegolare
        cmd.Parameters.Add(New SqlCeParameter("@_c108", System.Data.SqlDbType.Bit)).Value = Me.schedulingDiLocale
        cmd.Parameters.Add(New SqlCeParameter("@_c109", System.Data.SqlDbType.Decimal)).Value = inpILL.WpPersonale
        cmd.Parameters.Add(New SqlCeParameter("@_c110", System.Data.SqlDbType.Bit)).Value = inpILL.impostaWpPersonale


        cmd.Parameters.Add(New SqlCeParameter("@_c111", System.Data.SqlDbType.Bit)).Value = inEN_ISO_DIS_52016.boolDatiTailored
        cmd.Parameters.Add(New SqlCeParameter("@_c112", System.Data.SqlDbType.Decimal)).Value = inEN_ISO_DIS_52016.k_int
        cmd.Parameters.Add(New SqlCeParameter("@_c113", System.Data.SqlDbType.Decimal)).Value = inEN_ISO_DIS_52016.Fiset_min
        cmd.Parameters.Add(New SqlCeParameter("@_c114", System.Data.SqlDbType.Decimal)).Value = inEN_ISO_DIS_52016.Fiset_max
        cmd.Parameters.Add(New SqlCeParameter("@_c115", System.Data.SqlDbType.Decimal)).Value = inEN_ISO_DIS_52016.f_int_c
        cmd.Parameters.Add(New SqlCeParameter("@_c116", System.Data.SqlDbType.Decimal)).Value = inEN_ISO_DIS_52016.f_sol_c
        cmd.Parameters.Add(New SqlCeParameter("@_c117", System.Data.SqlDbType.Decimal)).Value = inEN_ISO_DIS_52016.f_H_c
        cmd.Parameters.Add(New SqlCeParameter("@_c118", System.Data.SqlDbType.Decimal)).Value = inEN_ISO_DIS_52016.f_C_c
        cmd.Parameters.Add(New SqlCeParameter("@_c119", System.Data.SqlDbType.Decimal)).Value = inEN_ISO_DIS_52016.FreeFloatingVent_m3
        cmd.Parameters.Add(New SqlCeParameter("@_c120", System.Data.SqlDbType.Int)).Value = inEN_ISO_DIS_52016.UMVent
        cmd.Parameters.Add(New SqlCeParameter("@_c121", System.Data.SqlDbType.Decimal)).Value = inEN_ISO_DIS_52016.FreeFloatingIGains_w
        cmd.Parameters.Add(New SqlCeParameter("@_c122", System.Data.SqlDbType.Int)).Value = inEN_ISO_DIS_52016.UMIGains
        cmd.Parameters.Add(New SqlCeParameter("@_c123", System.Data.SqlDbType.Decimal)).Value = inEN_ISO_DIS_52016.FreeFloatingMoisture
        cmd.Parameters.Add(New SqlCeParameter("@_c124", System.Data.SqlDbType.Bit)).Value = inEN_ISO_DIS_52016.CalcoloAutomatico

    End Sub

    ''' <summary>
    ''' Assigns the instance to IDZona, writes the row, and then saves the ventilation services XML.
    ''' The XML step comes last because its file is keyed by Id, which an insert sets only inside
    ''' writeOnDB. The nomeDB argument only chooses the database when no connection is given; the
    ''' field of the same name is not changed. Without a usable connection, neither the row nor the
    ''' XML is written.
    ''' </summary>
    Public Sub writeOnDB(ByVal connection As SqlCeConnection, ByVal nomeDB As String, ByVal IDZona As Integer)
        On Error Resume Next
        Dim le_debo_chiudere As Boolean


        If connection Is Nothing Then
            connection = clHelperDBSqlCE.getConnectionWrite(nomeDB)
            le_debo_chiudere = True
        End If


        If connection Is Nothing Then Exit Sub
        If connection.State = 0 OrElse connection.State = ConnectionState.Broken Then Exit Sub


        Me.IdZona = IDZona
        writeOnDB(connection)
        If le_debo_chiudere Then connection.Close()

        If Me.Id > 0 Then
        Else
        End If

        Salva_Collezione_Servizi_Ventilazione()
    End Sub

    ''' <summary>
    ''' The column list must line up position by position with the VALUES placeholders. Several
    ''' column names differ from the property names: Locale for Descrizione, Volume for VolumeNetto,
    ''' TProgetto for TProgetto_H, and qmin, qinf and q for Vprimo_min, Vprimo_inf and
    ''' outPRO_H.Vprimo.
    ''' </summary>
    Private Shared Sub writeOnDB_Insert(ByVal qry As Text.StringBuilder)
        qry.Append("INSERT INTO [Locali] (")
        qry.Append("IDZona,")
        qry.Append("Locale,")
        qry.Append("Volume,")
        qry.Append("NMin,")
        qry.Append("GUIDGrafica,")
        qry.Append("SUtile,")
        qry.Append("HNetta,")
        qry.Append("TProgetto,")
        qry.Append("Tipologia,")
        qry.Append("VentNaturale,")
        qry.Append("cmbGradiTenutaAria,")
        qry.Append("n50,")
        qry.Append("cmbApertureEsposte,")
        qry.Append("e,")
        qry.Append("cmbHLocaleSopraTerreno,")
        qry.Append("epsilon,")
        qry.Append("tetasu,")
        qry.Append("qmin,")
        qry.Append("qinf,")
        qry.Append("q,")
        qry.Append("deltaTeta,")
        qry.Append("Hv,")
        qry.Append("Fi_v,")
        qry.Append("Fi_rh,")
        qry.Append("IDAmb1,")
        qry.Append("nAmb1,")
        qry.Append("IDAmb2,")
        qry.Append("nAmb2,")
        qry.Append("IDAmb3,")
        qry.Append("nAmb3,")
        qry.Append("IDAmb4,")
        qry.Append("nAmb4,")
        qry.Append("IDAmb5,")
        qry.Append("nAmb5,")
        qry.Append("IDAmb6,")
        qry.Append("nAmb6,")
        qry.Append("GUID,")
        qry.Append("TProgetto_C,")
        qry.Append("boolIll_Assente,")
        qry.Append("boolIll_Analitica,")
        qry.Append("boolMacch_Analitica,")
        qry.Append("cmbIll_Densita,")
        qry.Append("cmbMacch_Densita,")
        qry.Append("boolIll_Accesa,")
        qry.Append("boolMacch_Accesa,")
        qry.Append("Illuminazione,")
        qry.Append("Macchinari,")
        qry.Append("cmbTipoAttivita,")
        qry.Append("boolSpecificaNPersone,")
        qry.Append("NPersone,")
        qry.Append("boolConsideraContemporaneita,")
        qry.Append("boolOccupazioneBreve,")
        qry.Append("boolPersone_Presenti,")
        qry.Append("Umidita_C,")
        qry.Append("PortataAria_Inf,")
        qry.Append("PortataAria_Est,")
        qry.Append("BF,")
        qry.Append("TipoPrevalente_Ill,")
        qry.Append("boolPreRaff_ProgettoC,")
        qry.Append("boolPreUm_ProgettoC,")
        qry.Append("TProgetto_C_PreRaff,")
        qry.Append("Umidita_C_PreUm,")
        qry.Append("boolMacch_Assente,")
        qry.Append("indexCmbTipologiaAmbiente_2013,")
        qry.Append("A_Finestre,")
        qry.Append("Vprimo_su,")
        qry.Append("Vprimo_ex,")
        qry.Append("Ill_PotenzaTotaleIlluminazioneArtificiale,")
        qry.Append("Ill_TipoIlluminamentoAmbiente,")
        qry.Append("Ill_TipoSistemaControlloLuceArtificiale,")
        qry.Append("Ill_TipoSistemaControlloPresenza,")
        qry.Append("Ill_boolAccensioneContemporaneaApparecchi,")
        qry.Append("Ill_TipoVetroSerramenti,")
        qry.Append("boolImponiPortateAriaIndici,")
        qry.Append("qop_UserInput,")
        qry.Append("qos_UserInput,")
        qry.Append("nBase_UserInput,")
        qry.Append("ns_UserInput,")
        qry.Append("fve_t_k_UserInput,")
        qry.Append("Ill_FattoreIlluminamentoCostante,")
        qry.Append("Ill_faPersonale,")

        qry.Append("Ill_impostafaPersonale,")
        qry.Append("ill_TipoLampada,")
        qry.Append("ill_UsaCENED2,")

        qry.Append("VentilazioneSemplice,")
        qry.Append("VentilazioneQuota,")

        qry.Append("Rm,")
        qry.Append("FLDm,")
        qry.Append("RAI,")
        qry.Append("UsoRegolare,")
        qry.Append("ScheduleLocale,")

        qry.Append("Ill_WpPersonale,")
        qry.Append("Ill_impostaWpPersonale,")

        qry.Append("boolDatiTailored,")
        qry.Append("specificHeatCapacityAirForniture,")
        qry.Append("minHumSetPoint,")
        qry.Append("maxHumSetPoint,")
        qry.Append("convectiveFracInternal,")
        qry.Append("convectiveFracSolar,")
        qry.Append("convectiveFracH,")
        qry.Append("convectiveFracC,")
        qry.Append("FreeFloatingVent,")
        qry.Append("UMVent,")
        qry.Append("FreeFloatingIGains,")
        qry.Append("UMIGains,")
        qry.Append("FreeFloatingMoisture,")
        qry.Append("FreeFloatingAuto")

        ' The placeholders follow the column list above one to one; a new column must be added at
        ' the same position in both lists.
        qry.Append(") VALUES (@_c1,@_c2,@_c4,@_c5,@_c9,@_c18,@_c19,@_c20,@_c21,@_c22,@_c23,@_c24,@_c25,@_c26,@_c27,@_c28,@_c30,@_c32,@_c33,@_c34,@_c35,@_c36,@_c37,@_c38,@_c39,@_c40,@_c41,@_c42,@_c43,@_c44,@_c45,@_c46,@_c47,@_c48,@_c49,@_c50,@_c51,@_c52,@_c53,@_c54,@_c55,@_c56,@_c57,@_c58,@_c59,@_c60,@_c61,@_c62,@_c63,@_c64,@_c65,@_c66,@_c67,@_c68,@_c69,@_c70,@_c71,@_c72,@_c73,@_c74,@_c75,@_c76,@_c77,@_c78,@_c79,@_c83,@_c84,@_c85,@_c86,@_c87,@_c88,@_c89,@_c90,@_c91,@_c92,@_c93,@_c94,@_c95,@_c96,@_c97,@_c98,@_c99,@_c100,@_c101,@_c102,@_c103,@_c104,@_c105,@_c106,@_c107,@_c108,@_c109,@_c110,@_c111,@_c112,@_c113,@_c114,@_c115,@_c116,@_c117,@_c118,@_c119,@_c120,@_c121,@_c122,@_c123,@_c124)")

    End Sub
    Private Sub writeOnDB_Update(ByVal qry As Text.StringBuilder)
        qry.Append("UPDATE [Locali] SET ")

        qry.Append("IDZona=@_c1,")
        qry.Append("Locale=@_c2,")
        qry.Append("Volume=@_c4,")
        qry.Append("NMin=@_c5,")
        qry.Append("GUIDGrafica=@_c9,")
        qry.Append("SUtile=@_c18,")
        qry.Append("HNetta=@_c19,")
        qry.Append("TProgetto=@_c20,")
        qry.Append("Tipologia=@_c21,")
        qry.Append("VentNaturale=@_c22,")
        qry.Append("cmbGradiTenutaAria=@_c23,")
        qry.Append("n50=@_c24,")
        qry.Append("cmbApertureEsposte=@_c25,")
        qry.Append("e=@_c26,")
        qry.Append("cmbHLocaleSopraTerreno=@_c27,")
        qry.Append("epsilon=@_c28,")
        qry.Append("tetasu=@_c30,")
        qry.Append("qmin=@_c32,")
        qry.Append("qinf=@_c33,")
        qry.Append("q=@_c34,")
        qry.Append("deltaTeta=@_c35,")
        qry.Append("Hv=@_c36,")
        qry.Append("Fi_v=@_c37,")
        qry.Append("Fi_rh=@_c38,")
        qry.Append("IDAmb1=@_c39,")
        qry.Append("nAmb1=@_c40,")
        qry.Append("IDAmb2=@_c41,")
        qry.Append("nAmb2=@_c42,")
        qry.Append("IDAmb3=@_c43,")
        qry.Append("nAmb3=@_c44,")
        qry.Append("IDAmb4=@_c45,")
        qry.Append("nAmb4=@_c46,")
        qry.Append("IDAmb5=@_c47,")
        qry.Append("nAmb5=@_c48,")
        qry.Append("IDAmb6=@_c49,")
        qry.Append("nAmb6=@_c50,")
        qry.Append("GUID=@_c51,")
        qry.Append("TProgetto_C=@_c52,")
        qry.Append("boolIll_Assente=@_c53,")
        qry.Append("boolIll_Analitica=@_c54,")
        qry.Append("boolMacch_Analitica=@_c55,")
        qry.Append("cmbIll_Densita=@_c56,")
        qry.Append("cmbMacch_Densita=@_c57,")
        qry.Append("boolIll_Accesa=@_c58,")
        qry.Append("boolMacch_Accesa=@_c59,")
        qry.Append("Illuminazione=@_c60,")
        qry.Append("Macchinari=@_c61,")
        qry.Append("cmbTipoAttivita=@_c62,")
        qry.Append("boolSpecificaNPersone=@_c63,")
        qry.Append("NPersone=@_c64,")
        qry.Append("boolConsideraContemporaneita=@_c65,")
        qry.Append("boolOccupazioneBreve=@_c66,")
        qry.Append("boolPersone_Presenti=@_c67,")
        qry.Append("Umidita_C=@_c68,")
        qry.Append("PortataAria_Inf=@_c69,")
        qry.Append("PortataAria_Est=@_c70,")
        qry.Append("BF=@_c71,")
        qry.Append("TipoPrevalente_Ill=@_c72,")
        qry.Append("boolPreRaff_ProgettoC=@_c73,")
        qry.Append("boolPreUm_ProgettoC=@_c74,")
        qry.Append("TProgetto_C_PreRaff=@_c75,")
        qry.Append("Umidita_C_PreUm=@_c76,")
        qry.Append("boolMacch_Assente=@_c77,")
        qry.Append("indexCmbTipologiaAmbiente_2013=@_c78,")
        qry.Append("A_Finestre=@_c79,")

        '13170
        qry.Append("Vprimo_su=@_c83,")
        qry.Append("Vprimo_ex=@_c84,")

        qry.Append("Ill_PotenzaTotaleIlluminazioneArtificiale=@_c85,")
        qry.Append("Ill_TipoIlluminamentoAmbiente=@_c86,")
        qry.Append("Ill_TipoSistemaControlloLuceArtificiale=@_c87,")
        qry.Append("Ill_TipoSistemaControlloPresenza=@_c88,")
        qry.Append("Ill_boolAccensioneContemporaneaApparecchi=@_c89,")
        qry.Append("Ill_TipoVetroSerramenti=@_c90,")
        qry.Append("boolImponiPortateAriaIndici=@_c91,")
        qry.Append("qop_UserInput=@_c92,")
        qry.Append("qos_UserInput=@_c93,")
        qry.Append("nBase_UserInput=@_c94,")
        qry.Append("ns_UserInput=@_c95,")
        qry.Append("fve_t_k_UserInput=@_c96,")
        qry.Append("Ill_FattoreIlluminamentoCostante=@_c97,")
        qry.Append("Ill_faPersonale=@_c98,")
        qry.Append("Ill_impostafaPersonale=@_c99,")
        qry.Append("ill_TipoLampada=@_c100,")
        qry.Append("ill_UsaCENED2=@_c101,")

        qry.Append("VentilazioneSemplice=@_c102,")
        qry.Append("VentilazioneQuota=@_c103,")

        qry.Append("Rm=@_c104,")
        qry.Append("FLDm=@_c105,")
        qry.Append("RAI=@_c106,")
        qry.Append("UsoRegolare=@_c107,")
        qry.Append("ScheduleLocale=@_c108,")

        qry.Append("Ill_WpPersonale=@_c109,")
        qry.Append("Ill_impostaWpPersonale=@_c110,")



        qry.Append("boolDatiTailored=@_c111,")
        qry.Append("specificHeatCapacityAirForniture=@_c112,")
        qry.Append("minHumSetPoint=@_c113,")
        qry.Append("maxHumSetPoint=@_c114,")
        qry.Append("convectiveFracInternal=@_c115,")
        qry.Append("convectiveFracSolar=@_c116,")
        qry.Append("convectiveFracH=@_c117,")
        qry.Append("convectiveFracC=@_c118,")
        qry.Append("FreeFloatingVent=@_c119,")
        qry.Append("UMVent=@_c120,")
        qry.Append("FreeFloatingIGains=@_c121,")
        qry.Append("UMIGains=@_c122,")
        qry.Append("FreeFloatingMoisture=@_c123,")
        qry.Append("FreeFloatingAuto=@_c124")

        qry.Append(" WHERE ")
        qry.Append("[idLocale]=@_c0")

    End Sub


    ''' <summary>
    ''' Copies one Locali row from an open reader into this instance. Columns holding DBNull are
    ''' skipped, so the property keeps its current or default value. The three hourly arrays instead
    ''' fall back to the hour-range defaults. The method then reloads the ventilation services,
    ''' drops indirect flows whose target no longer exists, and, if requested, reloads the
    ''' dispersions. The caller owns the reader and closes it.
    ''' </summary>
    Public Sub RecuperaDatiLocale(ByVal connection As SqlCeConnection, ByVal rsLocali As SqlCeDataReader, recuperaAncheDispersioni As Boolean, Optional Escludi13370 As Boolean = False)
        On Error Resume Next
        ' Id is read first because Recupera_Collezione_Servizi_Ventilazione, further down, locates
        ' its XML file by Id.
        Me.Id = rsLocali("IDLocale")
        Me.IdZona = rsLocali("IDZona")

        If rsLocali("Locale") IsNot DBNull.Value Then
            Me.Descrizione = rsLocali("Locale")
        End If

        If rsLocali("Tipologia") IsNot DBNull.Value Then
            Me.cmbTipologia = rsLocali("Tipologia")
        End If

        If rsLocali("usoregolare") IsNot DBNull.Value Then
            Me.UsoRegolare = rsLocali("usoregolare")
        End If

        If rsLocali("RAI") IsNot DBNull.Value Then
            Me.RAI = rsLocali("RAI")
        End If
        If rsLocali("FLDm") IsNot DBNull.Value Then
            Me.FLDm = rsLocali("FLDm")
        End If

        If rsLocali("Rm") IsNot DBNull.Value Then
            Me.Rm = rsLocali("Rm")
        End If

        If rsLocali("Volume") IsNot DBNull.Value Then
            Me.VolumeNetto = rsLocali("Volume")
        End If

        If rsLocali("HNetta") IsNot DBNull.Value Then
            Me.HNetta = rsLocali("HNetta")
        End If

        If rsLocali("TProgetto") IsNot DBNull.Value Then
            Me.TProgetto_H = rsLocali("TProgetto")
        End If
        If rsLocali("TProgetto_C") IsNot DBNull.Value Then
            Me.TProgetto_C = rsLocali("TProgetto_C")
        End If
        If rsLocali("SUtile") IsNot DBNull.Value Then
            Me.SUtile = rsLocali("SUtile")
        End If


        If rsLocali("VentNaturale") IsNot DBNull.Value Then
            Me.VentNaturale = rsLocali("VentNaturale")
        End If

        If rsLocali("cmbGradiTenutaAria") IsNot DBNull.Value Then
            Me.cmbGradiTenutaAria = rsLocali("cmbGradiTenutaAria")
        End If

        If rsLocali("n50") IsNot DBNull.Value Then
            Me.n50 = rsLocali("n50")
        End If

        If rsLocali("cmbApertureEsposte") IsNot DBNull.Value Then
            Me.cmbApertureEsposte = rsLocali("cmbApertureEsposte")
        End If

        If rsLocali("e") IsNot DBNull.Value Then
            Me.e = rsLocali("e")
        End If

        If rsLocali("cmbHLocaleSopraTerreno") IsNot DBNull.Value Then
            Me.cmbHLocaleSopraTerreno = rsLocali("cmbHLocaleSopraTerreno")
        End If

        If rsLocali("epsilon") IsNot DBNull.Value Then
            Me.epsilon = rsLocali("epsilon")
        End If

        If rsLocali("VentilazioneSemplice") IsNot DBNull.Value Then
            Me.VentilazioneAvanzata = rsLocali("VentilazioneSemplice")
        End If

        If rsLocali("VentilazioneQuota") IsNot DBNull.Value Then
            Me.VentilazioneQuota = rsLocali("VentilazioneQuota")
        End If

        If rsLocali("Vprimo_su") IsNot DBNull.Value Then
            Me.Vprimo_su = rsLocali("Vprimo_su")
        End If

        If rsLocali("tetasu") IsNot DBNull.Value Then
            Me.tetasu = rsLocali("tetasu")
        End If
        If rsLocali("Vprimo_ex") IsNot DBNull.Value Then
            Me.Vprimo_ex = rsLocali("Vprimo_ex")
        End If
        If rsLocali("NMin") IsNot DBNull.Value Then
            Me.NMin = rsLocali("NMin")
        End If

        ' There is no DBNull check here. If a column is null the assignment throws, On Error
        ' Resume Next skips it, and that slot keeps its earlier value. Index i-1 maps
        ' IDAmb1..IDAmb6 and nAmb1..nAmb6 onto slots 0..5.
        For i As Int16 = 1 To 6 'Max Amb confinanti
            Id_AmbienteConfinante(i - 1) = rsLocali("IDAmb" & CStr(i))
            Ricambio_AmbienteConfinante(i - 1) = rsLocali("nAmb" & CStr(i))
        Next

        ' Restores the results stored in outPRO_H. qmin and qinf are not read because Vprimo_min
        ' and Vprimo_inf are recomputed from NMin, n50, e, epsilon and the volume.
        If rsLocali("q") IsNot DBNull.Value Then
            Me.outPRO_H.Vprimo = rsLocali("q")
        End If

        If rsLocali("deltaTeta") IsNot DBNull.Value Then
            Me.outPRO_H.deltaTeta = rsLocali("deltaTeta")
        End If

        If rsLocali("Hv") IsNot DBNull.Value Then
            Me.outPRO_H.Hv = rsLocali("Hv")
        End If
        If rsLocali("Fi_v") IsNot DBNull.Value Then
            Me.outPRO_H.Fi_v = rsLocali("Fi_v")
        End If

        If rsLocali("Fi_rh") IsNot DBNull.Value Then
            Me.outPRO_H.Fi_rh = rsLocali("Fi_rh")

        End If
        ' Reset to empty before the read so that a null column cannot leave behind the value from
        ' a previous load; GUID below follows the same pattern.
        MyClass.GUIDGrafica = ""
        If rsLocali("guidgrafica") IsNot DBNull.Value Then
            MyClass.GUIDGrafica = rsLocali("guidgrafica")
        End If

        MyClass.GUID = ""
        If rsLocali("GUID") IsNot DBNull.Value Then
            Me.GUID = rsLocali("GUID")
        End If

        If rsLocali("cmbTipoAttivita") IsNot DBNull.Value Then
            MyClass.cmbTipoAttivita = rsLocali("cmbTipoAttivita")
        End If

        If rsLocali("boolSpecificaNPersone") IsNot DBNull.Value Then
            MyClass.boolSpecificaNPersone = rsLocali("boolSpecificaNPersone")
        End If

        If rsLocali("NPersone") IsNot DBNull.Value Then
            MyClass.NPersone = rsLocali("NPersone")
        End If

        If rsLocali("boolConsideraContemporaneita") IsNot DBNull.Value Then
            MyClass.boolConsideraContemporaneita = rsLocali("boolConsideraContemporaneita")
        End If

        If rsLocali("boolOccupazioneBreve") IsNot DBNull.Value Then
            MyClass.boolOccupazioneBreve = rsLocali("boolOccupazioneBreve")
        End If

        If rsLocali("boolPersone_Presenti") IsNot DBNull.Value Then
            ' Splitting a stored "True;...;" string gives 25 pieces. Fewer than 24 pieces means
            ' the text does not cover a full day, and every hour is then set to False. Each piece
            ' is converted from text to Boolean when assigned.
            Dim str_boolPersone_Presenti() As String = Split(rsLocali("boolPersone_Presenti"), ";")

            If str_boolPersone_Presenti.Length < 24 Then
                For i As Integer = 0 To 23
                    boolPersone_Presenti(i) = False
                Next
            Else
                For i As Integer = 0 To 23
                    MyClass.boolPersone_Presenti(i) = str_boolPersone_Presenti(i)
                Next
            End If
        Else
            'si warda al progetto estivo dentro la subroutine
            ProgettoEstivo_Default_PresenzaPersone()
        End If


        If rsLocali("boolIll_Assente") IsNot DBNull.Value Then
            MyClass.boolIll_Assente = rsLocali("boolIll_Assente")
        End If

        If rsLocali("boolIll_Analitica") IsNot DBNull.Value Then
            MyClass.boolIll_Analitica = rsLocali("boolIll_Analitica")
        End If

        If rsLocali("cmbIll_Densita") IsNot DBNull.Value Then
            MyClass.cmbIll_Densita = rsLocali("cmbIll_Densita")
        End If

        ' Same rule as for occupancy: fewer than 24 pieces set every hour to False, and a null
        ' column applies the hour-range default.
        If rsLocali("boolIll_Accesa") IsNot DBNull.Value Then
            Dim str_boolIll_Accesa() As String = Split(rsLocali("boolIll_Accesa"), ";")

            If str_boolIll_Accesa.Length < 24 Then
                For i As Integer = 0 To 23
                    boolIll_Accesa(i) = False
                Next
            Else
                For i As Integer = 0 To 23
                    MyClass.boolIll_Accesa(i) = str_boolIll_Accesa(i)
                Next
            End If
        Else
            'si warda al progetto estivo dentro la subroutine
            ProgettoEstivo_Default_AccensioneIlluminazione()
        End If

        Dim strIll As String = ""
        If rsLocali("Illuminazione") IsNot DBNull.Value Then
            strIll = rsLocali("Illuminazione")
        End If
        ' The list is replaced before parsing, so an empty or null column leaves it empty rather
        ' than keeping old groups.
        MyClass.listaIlluminazione = New List(Of STRUCT_ILLUMINAZIONE)
        If strIll <> "" Then
            Dim strAUX() As String = Split(strIll, ";")
            ' Fields are read in threes: k is advanced twice inside the body and the For step adds
            ' the third increment. For example, "1; 36; 4;0; 60; 2" yields two groups, with k
            ' starting at 0 and then at 3. A text that splits into a single piece is ignored.
            If strAUX.Length > 1 Then
                For k As Integer = 0 To strAUX.Length - 1
                    Dim Apparecchiatura As STRUCT_ILLUMINAZIONE
                    ' The integer text is converted to E_TIPOLOGIA_ILLUMINAZIONE on assignment.
                    Apparecchiatura.Tipologia = strAUX(k)
                    k = k + 1
                    Apparecchiatura.Assorbimento = Val(strAUX(k))
                    k = k + 1
                    Apparecchiatura.Quantita = Val(strAUX(k))
                    listaIlluminazione.Add(Apparecchiatura)
                Next
            End If
        End If

        If rsLocali("TipoPrevalente_Ill") IsNot DBNull.Value Then
            MyClass.TipoPrevalente_Ill = rsLocali("TipoPrevalente_Ill")
        End If

        If rsLocali("boolMacch_Assente") IsNot DBNull.Value Then
            MyClass.boolMacch_Assente = rsLocali("boolMacch_Assente")
        End If

        If rsLocali("boolMacch_Analitica") IsNot DBNull.Value Then
            MyClass.boolMacch_Analitica = rsLocali("boolMacch_Analitica")
        End If

        If rsLocali("cmbMacch_Densita") IsNot DBNull.Value Then
            MyClass.cmbMacch_Densita = rsLocali("cmbMacch_Densita")
        End If

        ' Machinery hours follow the same 24-piece rule and the same default as lighting.
        If rsLocali("boolMacch_Accesa") IsNot DBNull.Value Then
            Dim str_boolMacch_Accesa() As String = Split(rsLocali("boolMacch_Accesa"), ";")

            If str_boolMacch_Accesa.Length < 24 Then
                For i As Integer = 0 To 23
                    boolMacch_Accesa(i) = False
                Next
            Else
                For i As Integer = 0 To 23
                    boolMacch_Accesa(i) = str_boolMacch_Accesa(i)
                Next
            End If
        Else
            'si warda al progetto estivo dentro la subroutine
            ProgettoEstivo_Default_AccensioneMacchinari()
        End If

        Dim strMacch As String = ""
        If rsLocali("Macchinari") IsNot DBNull.Value Then
            strMacch = rsLocali("Macchinari")
        End If
        ' Parsed exactly like the lighting text, except that the first field of each triple stays
        ' a string.
        MyClass.listaMacchinari = New List(Of STRUCT_MACCHINARI)
        If strMacch <> "" Then
            Dim strAUX() As String = Split(strMacch, ";")
            If strAUX.Length > 1 Then
                For k As Integer = 0 To strAUX.Length - 1
                    Dim Macchinario As STRUCT_MACCHINARI
                    Macchinario.Macchina = strAUX(k)
                    k = k + 1
                    Macchinario.Potenza = Val(strAUX(k))
                    k = k + 1
                    Macchinario.Quantita = Val(strAUX(k))
                    listaMacchinari.Add(Macchinario)
                Next
            End If
        End If


        If rsLocali("Umidita_C") IsNot DBNull.Value Then
            MyClass.Umidita_C = rsLocali("Umidita_C")
        End If

        If rsLocali("PortataAria_Inf") IsNot DBNull.Value Then
            MyClass.PortataAria_Inf = rsLocali("PortataAria_Inf")
        End If

        If rsLocali("PortataAria_Est") IsNot DBNull.Value Then
            MyClass.PortataAria_Est = rsLocali("PortataAria_Est")
        End If

        If rsLocali("BF") IsNot DBNull.Value Then
            MyClass.BF = rsLocali("BF")
        End If

        If rsLocali("boolPreRaff_ProgettoC") IsNot DBNull.Value Then
            MyClass.boolPreRaff_ProgettoC = rsLocali("boolPreRaff_ProgettoC")
        End If

        If rsLocali("TProgetto_C_PreRaff") IsNot DBNull.Value Then
            MyClass.TProgetto_C_PreRaff = rsLocali("TProgetto_C_PreRaff")
        End If

        If rsLocali("boolPreUm_ProgettoC") IsNot DBNull.Value Then
            MyClass.boolPreUm_ProgettoC = rsLocali("boolPreUm_ProgettoC")
        End If

        If rsLocali("Umidita_C_PreUm") IsNot DBNull.Value Then
            MyClass.Umidita_C_PreUm = rsLocali("Umidita_C_PreUm")
        End If

        If rsLocali("indexCmbTipologiaAmbiente_2013") IsNot DBNull.Value Then
            MyClass.cmbTipologiaAmbiente = rsLocali("indexCmbTipologiaAmbiente_2013")
        End If
        ' Clamps a negative stored index to 0.
        If Me.cmbTipologiaAmbiente < 0 Then Me.cmbTipologiaAmbiente = 0

        If rsLocali("A_Finestre") IsNot DBNull.Value Then
            MyClass.A_Finestre = rsLocali("A_Finestre")
        End If

        If rsLocali("boolImponiPortateAriaIndici") IsNot DBNull.Value Then
            MyClass.boolImponiPortateAriaIndici = rsLocali("boolImponiPortateAriaIndici")
        End If

        If rsLocali("qop_UserInput") IsNot DBNull.Value Then
            MyClass.qop_UserInput = rsLocali("qop_UserInput")
        End If

        If rsLocali("qos_UserInput") IsNot DBNull.Value Then
            MyClass.qos_UserInput = rsLocali("qos_UserInput")
        End If

        If rsLocali("nBase_UserInput") IsNot DBNull.Value Then
            MyClass.nBase_UserInput = rsLocali("nBase_UserInput")
        End If

        If rsLocali("ns_UserInput") IsNot DBNull.Value Then
            MyClass.ns_UserInput = rsLocali("ns_UserInput")
        End If

        If rsLocali("fve_t_k_UserInput") IsNot DBNull.Value Then
            MyClass.fve_t_k_UserInput = rsLocali("fve_t_k_UserInput")
        End If



        ' Loaded here, once Id is known, and before the loop below that prunes its contents.
        Recupera_Collezione_Servizi_Ventilazione()

        'Aggiorno indici
        For Each ventilazione_servizio As clLocale_Ventilazione_Servizio In collVentilazione_Servizi
            ' Walks each service's indirect flows backwards so that Remove does not shift entries
            ' not yet visited. A ZNR_SERRA flow is kept only if some zone in
            ' gb_ZoneNon(1..gb_numZoneNon) with TipoZNR 0 or 1 has its ID. A MURO_TROMBE flow is
            ' kept only if some structure in gb_Strutture(1..gb_numStrutture) is flagged
            ' muroTrombe with that ID. Any other type leaves trovato False and is removed as well.
            If ventilazione_servizio.collPortateIndirette.Count > 0 Then
                For i As Int16 = CShort(ventilazione_servizio.collPortateIndirette.Count - 1) To 0 Step -1
                    Dim PI As clLocale_Ventilazione_PortataIndiretta = ventilazione_servizio.collPortateIndirette(i)
                    Dim trovato As Boolean = False
                    Select Case PI.Tipologia

                        Case clLocale_Ventilazione_PortataIndiretta.E_Tipologia.ZNR_SERRA
                            For ix As Integer = 1 To progettocorrente.IstanzaProprieta.gb_numZoneNon
                                Dim ZNR As clProprietaProgetto.TIPO_ZONE = progettocorrente.IstanzaProprieta.gb_ZoneNon(ix)
                                Select Case ZNR.TipoZNR
                                    Case 0, 1
                                        If PI.ID = ZNR.id Then
                                            trovato = True
                                            ' This Exit For leaves the ix loop only; the loop over
                                            ' i continues with the next flow.
                                            Exit For
                                        End If
                                End Select
                            Next
                        Case clLocale_Ventilazione_PortataIndiretta.E_Tipologia.MURO_TROMBE
                            For ix As Integer = 1 To progettocorrente.IstanzaProprieta.gb_numStrutture
                                Dim mt As clProprietaProgetto.STRUTTURA_STRUTTURE = progettocorrente.IstanzaProprieta.gb_Strutture(ix)
                                If mt.muroTrombe And PI.ID = mt.id Then
                                    trovato = True
                                    Exit For
                                End If
                            Next
                        Case Else
                    End Select
                    If trovato = False Then ventilazione_servizio.collPortateIndirette.Remove(PI)
                Next
            End If

        Next


        ' The lighting input fields are filled in place on the existing inpILL object, so any
        ' member whose column is null keeps its value.
        If rsLocali("Ill_PotenzaTotaleIlluminazioneArtificiale") IsNot DBNull.Value Then
            MyClass.inpILL.PotenzaTotaleIlluminazioneArtificiale = rsLocali("Ill_PotenzaTotaleIlluminazioneArtificiale")
        End If

        If rsLocali("Ill_TipoIlluminamentoAmbiente") IsNot DBNull.Value Then
            MyClass.inpILL.TipoIlluminamentoAmbiente = rsLocali("Ill_TipoIlluminamentoAmbiente")
        End If

        If rsLocali("Ill_TipoSistemaControlloLuceArtificiale") IsNot DBNull.Value Then
            MyClass.inpILL.TipoSistemaControlloLuceArtificiale = rsLocali("Ill_TipoSistemaControlloLuceArtificiale")
        End If

        If rsLocali("Ill_TipoSistemaControlloPresenza") IsNot DBNull.Value Then
            MyClass.inpILL.TipoSistemaControlloPresenza = rsLocali("Ill_TipoSistemaControlloPresenza")
        End If

        If rsLocali("Ill_boolAccensioneContemporaneaApparecchi") IsNot DBNull.Value Then
            MyClass.inpILL.boolAccensioneContemporaneaApparecchi = rsLocali("Ill_boolAccensioneContemporaneaApparecchi")
        End If

        If rsLocali("Ill_TipoVetroSerramenti") IsNot DBNull.Value Then
            MyClass.inpILL.TipoVetroSerramenti = rsLocali("Ill_TipoVetroSerramenti")
        End If

        If rsLocali("Ill_FattoreIlluminamentoCostante") IsNot DBNull.Value Then
            MyClass.inpILL.FattoreIlluminamentoCostante = rsLocali("Ill_FattoreIlluminamentoCostante")
        End If

        If rsLocali("Ill_faPersonale") IsNot DBNull.Value Then
            MyClass.inpILL.faPersonale = rsLocali("Ill_faPersonale")
        End If

        If rsLocali("Ill_impostafaPersonale") IsNot DBNull.Value Then
            MyClass.inpILL.impostafaPersonale = rsLocali("Ill_impostafaPersonale")
        End If

        If rsLocali("ill_TipoLampada") IsNot DBNull.Value Then
            MyClass.inpILL.TipoLampada = rsLocali("ill_TipoLampada")
        End If

        If rsLocali("ill_UsaCENED2") IsNot DBNull.Value Then
            MyClass.inpILL.ill_UsaCENED2 = rsLocali("ill_UsaCENED2")
        End If



        If rsLocali("Ill_WpPersonale") IsNot DBNull.Value Then
            MyClass.inpILL.WpPersonale = rsLocali("Ill_WpPersonale")
        End If

        If rsLocali("Ill_impostaWpPersonale") IsNot DBNull.Value Then
            MyClass.inpILL.impostaWpPersonale = rsLocali("Ill_impostaWpPersonale")
        End If


        If rsLocali("ScheduleLocale") IsNot DBNull.Value Then
            MyClass.schedulingDiLocale = rsLocali("ScheduleLocale")

        End If


        '''''''''''''''''''''''''''''''''''''''''''''''''''''' EN_ISO_DIS_52016

        If rsLocali("boolDatiTailored") IsNot DBNull.Value Then
            Me.inEN_ISO_DIS_52016.boolDatiTailored = rsLocali("boolDatiTailored")
        End If

        If rsLocali("specificHeatCapacityAirForniture") IsNot DBNull.Value Then
            Me.inEN_ISO_DIS_52016.k_int = rsLocali("specificHeatCapacityAirForniture")
        End If

        If rsLocali("minHumSetPoint") IsNot DBNull.Value Then
            Me.inEN_ISO_DIS_52016.Fiset_min = rsLocali("minHumSetPoint")
        End If

        If rsLocali("maxHumSetPoint") IsNot DBNull.Value Then
            Me.inEN_ISO_DIS_52016.Fiset_max = rsLocali("maxHumSetPoint")
        End If


        If rsLocali("convectiveFracInternal") IsNot DBNull.Value Then
            Me.inEN_ISO_DIS_52016.f_int_c = rsLocali("convectiveFracInternal")
        End If

        If rsLocali("convectiveFracSolar") IsNot DBNull.Value Then
            Me.inEN_ISO_DIS_52016.f_sol_c = rsLocali("convectiveFracSolar")
        End If

        If rsLocali("convectiveFracH") IsNot DBNull.Value Then
            Me.inEN_ISO_DIS_52016.f_H_c = rsLocali("convectiveFracH")
        End If

        If rsLocali("convectiveFracC") IsNot DBNull.Value Then
            Me.inEN_ISO_DIS_52016.f_C_c = rsLocali("convectiveFracC")
        End If

        If rsLocali("FreeFloatingVent") IsNot DBNull.Value Then
            Me.inEN_ISO_DIS_52016.FreeFloatingVent_m3 = rsLocali("FreeFloatingVent")
        End If

        If rsLocali("UMVent") IsNot DBNull.Value Then
            Me.inEN_ISO_DIS_52016.UMVent = rsLocali("UMVent")
        End If

        If rsLocali("FreeFloatingIGains") IsNot DBNull.Value Then
            Me.inEN_ISO_DIS_52016.FreeFloatingIGains_w = rsLocali("FreeFloatingIGains")
        End If

        If rsLocali("UMIGains") IsNot DBNull.Value Then
            Me.inEN_ISO_DIS_52016.UMIGains = rsLocali("UMIGains")
        End If

        If rsLocali("FreeFloatingMoisture") IsNot DBNull.Value Then
            Me.inEN_ISO_DIS_52016.FreeFloatingMoisture = rsLocali("FreeFloatingMoisture")
        End If

        If rsLocali("FreeFloatingAuto") IsNot DBNull.Value Then
            Me.inEN_ISO_DIS_52016.CalcoloAutomatico = rsLocali("FreeFloatingAuto")
        End If


        ' Dispersions are rebuilt only when requested. The new collection is bound to the current
        ' project and folder before reading, and Escludi13370 then removes every entry whose
        ' Escludi flag is set.
        If recuperaAncheDispersioni Then
            collDispersioni = New clCollezioneDispersioni_11300(progettocorrente, folderTemp)
            collDispersioni.RetrieveFromDB_DispersioniDiLocale(Me, connection)
            If Escludi13370 Then
                collDispersioni.RemoveAll(Function(p) p.Escludi)
            End If

        End If
    End Sub


    ''' <summary>
    ''' Removes everything stored for one instance: the Locali row, its dispersions, its solar gains
    ''' and its ventilation services XML. The connection is opened here and closed before the file
    ''' is deleted. The row is deleted only when both the zone and the id match.
    ''' </summary>
    Public Shared Sub EliminaTracce_SingoloLOCALE(ByVal IDZona As Integer, ByVal IDLocale As Integer, ByVal folderTemp As String)
        On Error Resume Next

        '_________________ELIMINO APPORTI DEL LOCALE___________________________
        Dim connection As SqlCeConnection
        connection = clHelperDBSqlCE.getConnectionWrite(Programma.Nome_dbRelazioneCorrente(folderTemp))

        Using comm As SqlCeCommand = connection.CreateCommand

            ' Both values are Integers, so only digits enter the SQL text.
            comm.CommandText = "DELETE FROM Locali WHERE IdZona = " & IDZona & " AND IDLocale = " & IDLocale
            comm.ExecuteNonQuery()
        End Using

        ' Dispersions and solar gains are removed through the same open connection before it is
        ' closed.
        clCollezioneDispersioni_11300.CancellaDispersioni(connection, IDZona, IDLocale)

        clCollezioneApportiSolari.EliminaApporti(connection, IDZona, IDLocale)

        connection.Close()

        Elimina_XMLVentilazione(folderTemp, IDLocale)
    End Sub
    ''' <summary>
    ''' Returns the number of Locali rows whose ScheduleLocale flag is 1. If any step fails, i keeps
    ''' its default and the result is 0.
    ''' </summary>
    Public Shared Function hoScheduleDiLocale(folderTemp As String) As Integer
        On Error Resume Next

        Dim connection As SqlCeConnection
        connection = clHelperDBSqlCE.getConnectionWrite(Programma.Nome_dbRelazioneCorrente(folderTemp))
        Dim i As Integer
        Dim comm As SqlCeCommand = connection.CreateCommand()
        If comm IsNot Nothing Then
            comm.CommandText = "SELECT COUNT(*) FROM Locali WHERE ScheduleLocale=1"
            i = CType(comm.ExecuteScalar(), Integer)
        End If
        connection.Close()
        Return i
    End Function
    ''' <summary>
    ''' Computes (TProgetto_H − progettoCorrente.istanzaComune.Temperatura_MediaAnnuale_2013) /
    ''' (TProgetto_H − TRif). With 20 inside, a mean of 14 and TRif of −5, this is (20 − 14) / (20 +
    ''' 5) = 0.24. If TProgetto_H equals TRif, the Double division returns Infinity or NaN instead
    ''' of raising an error.
    ''' </summary>
    Public Function fg2_CalcoloProgettoInvernale(progettoCorrente As clProgetto) As Double
        On Error Resume Next
        Return (Me.TProgetto_H - progettoCorrente.istanzaComune.Temperatura_MediaAnnuale_2013) / (Me.TProgetto_H - progettoCorrente.istanzaComune.TRif)
    End Function

    ''' <summary>
    ''' Sets lighting on for every hour from CarichiEstivi_hStart to CarichiEstivi_hEnd inclusive
    ''' and off for all other hours. With 8 and 18 that gives 11 lit hours. progettocorrente must be
    ''' set.
    ''' </summary>
    Private Sub ProgettoEstivo_Default_AccensioneIlluminazione()
        On Error Resume Next

        For i As Int32 = 0 To 23
            If i >= progettocorrente.CarichiEstivi_hStart And i <= progettocorrente.CarichiEstivi_hEnd Then
                Me.boolIll_Accesa(i) = True
            Else
                Me.boolIll_Accesa(i) = False
            End If
        Next i

    End Sub

    ''' <summary>
    ''' Same inclusive hour range as the lighting default, applied to boolMacch_Accesa.
    ''' </summary>
    Private Sub ProgettoEstivo_Default_AccensioneMacchinari()
        On Error Resume Next

        For i As Int32 = 0 To 23
            If i >= progettocorrente.CarichiEstivi_hStart And i <= progettocorrente.CarichiEstivi_hEnd Then
                Me.boolMacch_Accesa(i) = True
            Else
                Me.boolMacch_Accesa(i) = False
            End If
        Next i

    End Sub

    ''' <summary>
    ''' Same inclusive hour range again, applied to boolPersone_Presenti.
    ''' </summary>
    Private Sub ProgettoEstivo_Default_PresenzaPersone()
        On Error Resume Next

        For i As Integer = 0 To 23
            If i >= progettocorrente.CarichiEstivi_hStart And i <= progettocorrente.CarichiEstivi_hEnd Then
                Me.boolPersone_Presenti(i) = True
            Else
                Me.boolPersone_Presenti(i) = False
            End If
        Next
    End Sub


    ''' <summary>
    ''' Finds the first lit hour between the project's start and end hours and returns how many
    ''' hours nOraDa0a23 lies after it. With start 8, first lit hour 9 and an argument of 14, the
    ''' result is 5. An hour before the first lit one gives a negative result (7 gives −2). With no
    ''' lit hour in the range, the result is 0.
    ''' </summary>
    Public Function OrePassateDallaPrimaAccensione(nOraDa0a23 As Int32) As Integer
        On Error Resume Next

        Dim hPrima As Int32 = -1
        For i = progettocorrente.CarichiEstivi_hStart To progettocorrente.CarichiEstivi_hEnd
            If Me.boolIll_Accesa(i) Then

                hPrima = i
                Exit For
            End If
        Next i

        If hPrima = -1 Then
            Return 0
        Else
            Return nOraDa0a23 - hPrima
        End If


    End Function

    ''' <summary>
    ''' Checks only dispersions of type STRUTTURA_OPACA, resolving each through the project's
    ''' structure table, and stops at the first one flagged muroTrombe. An empty collection returns
    ''' False.
    ''' </summary>
    Public Function PresenteAlmenoUnMuroTrombe() As Boolean
        On Error Resume Next

        Dim muroTromb As Boolean = False

        For Each DISP As clDispersione_11300 In Me.collDispersioni
            If DISP.tipoStrutt = clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA Then

                Dim MDTR As clProprietaProgetto.STRUTTURA_STRUTTURE = progettocorrente.IstanzaProprieta.RecuperaStruttura(DISP.tipoStrutt, DISP.IDStruttura, False)
                If MDTR.muroTrombe Then
                    muroTromb = True
                    Exit For
                End If

            End If
        Next
        Return muroTromb
    End Function
    ''' <summary>
    ''' Picks a default activity from the classification. Classifications not listed leave
    ''' cmbTipoAttivita unchanged.
    ''' </summary>
    Public Sub Setta_TipoAttivita_Rispetto_Classificazione_ZR(classificazione As clProgetto.E_CLASSIFICAZIONE)
        On Error Resume Next

        Select Case classificazione
            Case clProgetto.E_CLASSIFICAZIONE.E_4_1, clProgetto.E_CLASSIFICAZIONE.E_4_2
                cmbTipoAttivita = clLocale_11300.E_TIPO_ATTIVITA.Seduto_in_riposo

            Case clProgetto.E_CLASSIFICAZIONE.E_1_1, clProgetto.E_CLASSIFICAZIONE.E_1_2, clProgetto.E_CLASSIFICAZIONE.E_1_3, clProgetto.E_CLASSIFICAZIONE.E_7
                cmbTipoAttivita = clLocale_11300.E_TIPO_ATTIVITA.Seduto_in_lavoro_molto_leggero

            Case clProgetto.E_CLASSIFICAZIONE.E_2
                cmbTipoAttivita = clLocale_11300.E_TIPO_ATTIVITA.Seduto_lavoro_leggero

            Case clProgetto.E_CLASSIFICAZIONE.E_5
                cmbTipoAttivita = clLocale_11300.E_TIPO_ATTIVITA.In_piedi_lavoro_leggero_camminare_lento

            Case clProgetto.E_CLASSIFICAZIONE.E_4_3
                cmbTipoAttivita = clLocale_11300.E_TIPO_ATTIVITA.Ballo_moderato

            Case clProgetto.E_CLASSIFICAZIONE.E_8
                cmbTipoAttivita = clLocale_11300.E_TIPO_ATTIVITA.Lavoro_pesante

            Case clProgetto.E_CLASSIFICAZIONE.E_6_1, clProgetto.E_CLASSIFICAZIONE.E_6_2, clProgetto.E_CLASSIFICAZIONE.E_6_3
                cmbTipoAttivita = clLocale_11300.E_TIPO_ATTIVITA.Lavoro_molto_pesante_atletica

        End Select
    End Sub

    ''' <summary>
    ''' The item order mirrors E_TIPO_PREVALENTE_ILLUMINAZIONE, so a selected index maps directly to
    ''' the enum. BeginUpdate and EndUpdate suspend repainting while the three items are added.
    ''' </summary>
    Public Shared Sub RiempiCombo_TipologiaPrevalenteIlluminazione(ByRef cmbTipologiaPrevalenteIll As ComboBox)
        On Error Resume Next

        cmbTipologiaPrevalenteIll.BeginUpdate()
        cmbTipologiaPrevalenteIll.Items.Clear()
        cmbTipologiaPrevalenteIll.Items.Add("Lampade fluorescenti")
        cmbTipologiaPrevalenteIll.Items.Add("Lampade incassate in soffitto o incandescenti esposte")
        cmbTipologiaPrevalenteIll.Items.Add("Lampade fluorescenti o incassate in soffitto sospeso")
        cmbTipologiaPrevalenteIll.EndUpdate()

    End Sub

    ''' <summary>
    ''' Items are added in E_DENSITA order, Elevata then Bassa, so the selected index equals the
    ''' enum value.
    ''' </summary>
    Public Shared Sub RiempiCombo_Densita(ByRef cmbDensita As ComboBox)
        On Error Resume Next

        cmbDensita.Items.Clear()
        cmbDensita.Items.Add("Elevata")
        cmbDensita.Items.Add("Bassa")

    End Sub


    ''' <summary>
    ''' Returns the display text for each lighting type; a value outside the enum gives an empty
    ''' string.
    ''' </summary>
    Public Shared Function Stringa_TipologiaIlluminazione(Tipologia As E_TIPOLOGIA_ILLUMINAZIONE) As String
        Select Case Tipologia
            Case E_TIPOLOGIA_ILLUMINAZIONE.Incandescenza
                Return "Incandescenza"
            Case E_TIPOLOGIA_ILLUMINAZIONE.Fluorescenza
                Return "Fluorescenza"
            Case E_TIPOLOGIA_ILLUMINAZIONE.Alogena
                Return "Alogena"
            Case E_TIPOLOGIA_ILLUMINAZIONE.LED
                Return "LED"
            Case Else
                Return String.Empty
        End Select
    End Function


    ''' <summary>
    ''' Returns the activity texts in E_TIPO_ATTIVITA order instead of filling a control. The texts
    ''' are identical to those of Stringa_TipoAttivita.
    ''' </summary>
    Public Shared Function RiempiCombo_TipoAttivita() As List(Of String)
        On Error Resume Next


        Dim strAtt As New List(Of String)
        strAtt.Add("Seduto, in riposo - teatro, auditorium")
        strAtt.Add("Seduto in lavoro molto leggero - uffici, alberghi, abitazioni, scuole")
        strAtt.Add("Seduto, mangiando - ristoranti")
        strAtt.Add("Seduto, lavoro leggero - uffici")
        strAtt.Add("In piedi, lavoro leggero, camminare lento - grandi magazzini, negozi e banche")
        strAtt.Add("Lavoro leggero, al banco - fabbrica, laboratorio")
        strAtt.Add("Ballo moderato - sale da ballo")
        strAtt.Add("Lavoro pesante - fabbrica, laboratorio")
        strAtt.Add("Lavoro molto pesante, atletica - fabbrica, palestra")

        Return strAtt
    End Function


#End Region

#Region "ADV GETTER AND SETTER"

    ''' <summary>
    ''' Discards the current services and loads the file for folderTemp and Id, so Id must already
    ''' hold the row's value.
    ''' </summary>
    Private Sub Recupera_Collezione_Servizi_Ventilazione()
        On Error Resume Next
        Me.collVentilazione_Servizi = New clLocale_Ventilazione_Collezione_Servizio(False)
        Me.collVentilazione_Servizi.CaricaDaXML(Me.folderTemp, Me.Id, "")
    End Sub

    ''' <summary>
    ''' Writes the services to the file keyed by folderTemp and Id, the same key
    ''' Recupera_Collezione_Servizi_Ventilazione reads from.
    ''' </summary>
    Private Sub Salva_Collezione_Servizi_Ventilazione()
        On Error Resume Next
        Me.collVentilazione_Servizi.SalvaXML(Me.folderTemp, Me.Id, "")
    End Sub

    ''' <summary>
    ''' A non-negative IDLocale deletes that instance's file if it exists. A negative value removes
    ''' every Locale_Collezione_Servizio_Ventilazione_*.xml under the input folder of folderTemp.
    ''' </summary>
    Public Shared Sub Elimina_XMLVentilazione(ByVal folderTemp As String, ByVal IDLocale As Integer)
        On Error Resume Next
        If IDLocale >= 0 Then
            Dim cercaNomeFile As String = clLocale_Ventilazione_Collezione_Servizio.nomeFileXMLUtilizzato(folderTemp, IDLocale, "")
            If IO.File.Exists(cercaNomeFile) Then
                IO.File.Delete(cercaNomeFile)
            End If
        Else
            Dim files() As String = IO.Directory.GetFiles(folderTemp, "input\Locale_Collezione_Servizio_Ventilazione_*.xml", IO.SearchOption.TopDirectoryOnly)
            Strumenti.Programma.EliminaFiles(files)
        End If
    End Sub
#End Region

#Region "LETTURA SCRITTURA XML"
    ''' <summary>
    ''' Reads the elements in exactly the order WriteXml emits them. Required elements are read by
    ''' name with ReadElementString; optional ones are read only when reader.Name matches. Numbers
    ''' are parsed with Val, which expects the dot separator that Str writes. Any error is skipped,
    ''' and reading continues from wherever the reader stands.
    ''' </summary>
    Public Sub ReadXml(ByVal reader As System.Xml.XmlReader)
        On Error Resume Next

        MyClass.Id = Val(reader.ReadElementString("Id"))
        MyClass.IdZona = Val(reader.ReadElementString("IdZona"))
        MyClass.Descrizione = reader.ReadElementString("Descrizione")
        Me.cmbTipologia = Val(reader.ReadElementString("Tipologia"))
        MyClass.SUtile = Val(reader.ReadElementString("SUtile"))
        MyClass.VolumeNetto = Val(reader.ReadElementString("VolumeNetto"))
        MyClass.HNetta = Val(reader.ReadElementString("HNetta"))
        MyClass.TProgetto_H = Val(reader.ReadElementString("TProgetto"))

        ' The Boolean is set from text such as True or False by implicit conversion.
        Me.VentNaturale = reader.ReadElementString("VentNaturale")


        Me.cmbGradiTenutaAria = Val(reader.ReadElementString("cmbGradiTenutaAria"))
        Me.n50 = Val(reader.ReadElementString("n50"))
        Me.cmbApertureEsposte = Val(reader.ReadElementString("cmbApertureEsposte"))
        Me.e = Val(reader.ReadElementString("e"))
        Me.cmbHLocaleSopraTerreno = Val(reader.ReadElementString("cmbHLocaleSopraTerreno"))
        Me.epsilon = Val(reader.ReadElementString("epsilon"))
        ' vsem and vsemq are optional. When they are absent, the flag becomes False and the quota
        ' 0.
        If reader.Name = "vsem" Then
            'Alla fine potrebbe non essere un READELEMENTSTRING in quanto dovrebbe essere un semplicee ReadElement
            Me.VentilazioneAvanzata = reader.ReadElementString("vsem")
        Else
            Me.VentilazioneAvanzata = False
        End If

        If reader.Name = "vsemq" Then
            Me.VentilazioneQuota = reader.ReadElementString("vsemq")
        Else
            Me.VentilazioneQuota = 0
        End If

        Me.Vprimo_su = Val(reader.ReadElementString("Vprimo_su"))
        Me.tetasu = Val(reader.ReadElementString("tetasu"))
        Me.Vprimo_ex = Val(reader.ReadElementString("Vprimo_ex"))
        Me.NMin = Val(reader.ReadElementString("NMin"))

        For i As Int16 = 0 To 5
            Id_AmbienteConfinante(i) = reader.ReadElementString("Id_AmbienteConfinante" & i.ToString)
            Ricambio_AmbienteConfinante(i) = Val(reader.ReadElementString("Ricambio_AmbienteConfinante" & i.ToString))
        Next
        ' Vprimo_min and Vprimo_inf are derived properties, so their elements are consumed only to
        ' move the reader past them.
        If reader.Name = "Vprimo_min" Then reader.ReadElementString("Vprimo_min")
        If reader.Name = "Vprimo_inf" Then reader.ReadElementString("Vprimo_inf")
        If reader.Name = "Vprimo" Then
            Me.outPRO_H.Vprimo = Val(reader.ReadElementString("Vprimo"))
        End If
        Me.outPRO_H.deltaTeta = Val(reader.ReadElementString("deltaTeta"))

        If reader.Name = "Hv" Then Me.outPRO_H.Hv = Val(reader.ReadElementString("Hv"))
        If reader.Name = "Fi_v" Then Me.outPRO_H.Fi_v = Val(reader.ReadElementString("Fi_v"))
        If reader.Name = "Fi_rh" Then Me.outPRO_H.Fi_rh = Val(reader.ReadElementString("Fi_rh"))

        ' These elements are read and discarded when present so that documents containing them
        ' still parse. Nothing here stores them, and WriteXml does not write them.
        If reader.Name = "EsponentiCurva" Then Val(reader.ReadElementString("EsponentiCurva"))
        If reader.Name = "B" Then Val(reader.ReadElementString("B"))
        If reader.Name = "RicavaB" Then reader.ReadElementString("RicavaB")

        If reader.Name = "Pt" Then Val(reader.ReadElementString("Pt"))
        If reader.Name = "DeltaTetaRef" Then Val(reader.ReadElementString("DeltaTetaRef"))
        If reader.Name = "Fi_primo_des" Then Val(reader.ReadElementString("Fi_primo_des"))
        If reader.Name = "CoeffMolt" Then Val(reader.ReadElementString("CoeffMolt"))
        If reader.Name = "Fi_des" Then Val(reader.ReadElementString("Fi_des"))

        ' The lighting input is read only when the current element is named INPUT_ILL. The element
        ' that XmlSerializer writes for cl_INPUT_Illuminazione in WriteXml must therefore carry
        ' that name.
        If reader.Name = "INPUT_ILL" Then
            Dim mySerializer As New System.Xml.Serialization.XmlSerializer(GetType(cl_INPUT_Illuminazione))
            MyClass.inpILL = mySerializer.Deserialize(reader)
        End If

        ' A new collection bound to this instance's project and folder replaces the old one before
        ' the Dispersione children are read. Each child sits in its own wrapper element, and
        ' clDispersione_11300.ReadXml parses its content.
        MyClass.collDispersioni = New clCollezioneDispersioni_11300(Me.progettocorrente, Me.folderTemp)
        reader.ReadStartElement("Dispersioni")

        Do While reader.Name = "Dispersione"
            reader.ReadStartElement("Dispersione")

            Dim disp As New clDispersione_11300
            disp.ReadXml(reader)
            Me.collDispersioni.Add(disp)
            reader.ReadEndElement()
        Loop

        ' The closing Dispersioni tag is consumed only when the reader is positioned on it.
        If reader.Name = "Dispersioni" AndAlso reader.NodeType = Xml.XmlNodeType.EndElement Then
            reader.ReadEndElement()
        End If
        MyClass.GUIDGrafica = ""

        If reader.Name = "GUIDGrafica" Then

            MyClass.GUIDGrafica = reader.ReadElementString("GUIDGrafica")
        End If

        MyClass.GUID = ""
        If reader.Name = "GUID" Then
            Me.GUID = reader.ReadElementString("GUID")
        End If

        Rm = 0
        FLDm = 0
        RAI = 0
        ' Rm, FLDm and RAI are read by position: once Rm is seen, the next two elements are taken
        ' as FLDm and RAI, matching WriteXml's order. Without Rm, all three stay 0.
        If reader.Name = "Rm" Then
            Rm = Val(reader.ReadElementString)
            FLDm = Val(reader.ReadElementString)
            RAI = Val(reader.ReadElementString)
        End If
        If reader.Name = "usoreg" Then Me.UsoRegolare = CBool(reader.ReadElementString)


        ' Each remaining value is optional and keeps its current content when its element is
        ' missing.
        If reader.Name = "dt" Then Me.inEN_ISO_DIS_52016.boolDatiTailored = CBool(reader.ReadElementString("dt"))

        If reader.Name = "k_int" Then Me.inEN_ISO_DIS_52016.k_int = Val(reader.ReadElementString("k_int"))

        If reader.Name = "Fiset_min" Then Me.inEN_ISO_DIS_52016.Fiset_min = Val(reader.ReadElementString("Fiset_min"))

        If reader.Name = "Fiset_max" Then Me.inEN_ISO_DIS_52016.Fiset_max = Val(reader.ReadElementString("Fiset_max"))

        If reader.Name = "f_int" Then Me.inEN_ISO_DIS_52016.f_int_c = Val(reader.ReadElementString("f_int"))

        If reader.Name = "f_sol" Then Me.inEN_ISO_DIS_52016.f_sol_c = Val(reader.ReadElementString("f_sol"))

        If reader.Name = "f_H" Then Me.inEN_ISO_DIS_52016.f_H_c = Val(reader.ReadElementString("f_H"))

        If reader.Name = "f_C" Then Me.inEN_ISO_DIS_52016.f_C_c = Val(reader.ReadElementString("f_C"))

        If reader.Name = "ffV" Then Me.inEN_ISO_DIS_52016.FreeFloatingVent_m3 = Val(reader.ReadElementString("ffV"))

        If reader.Name = "ffVum" Then Me.inEN_ISO_DIS_52016.UMVent = Val(reader.ReadElementString("ffVum"))

        If reader.Name = "ffG" Then Me.inEN_ISO_DIS_52016.FreeFloatingIGains_w = Val(reader.ReadElementString("ffG"))

        If reader.Name = "ffGum" Then Me.inEN_ISO_DIS_52016.UMIGains = Val(reader.ReadElementString("ffGum"))

        If reader.Name = "ffM" Then Me.inEN_ISO_DIS_52016.FreeFloatingMoisture = Val(reader.ReadElementString("ffM"))

        If reader.Name = "auto" Then Me.inEN_ISO_DIS_52016.CalcoloAutomatico = CBool(reader.ReadElementString("auto"))


    End Sub

    Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter)

        On Error Resume Next

        writer.WriteElementString("Id", Str(MyClass.Id))
        writer.WriteElementString("IdZona", Str(MyClass.IdZona))
        writer.WriteElementString("Descrizione", MyClass.Descrizione)
        writer.WriteElementString("Tipologia", Str(MyClass.cmbTipologia))

        writer.WriteElementString("SUtile", Str(MyClass.SUtile))
        writer.WriteElementString("VolumeNetto", Str(MyClass.VolumeNetto))
        writer.WriteElementString("HNetta", Str(MyClass.HNetta))
        writer.WriteElementString("TProgetto", Str(MyClass.TProgetto_H))

        writer.WriteElementString("VentNaturale", Str(Me.VentNaturale))
        writer.WriteElementString("cmbGradiTenutaAria", Str(Me.cmbGradiTenutaAria))
        writer.WriteElementString("n50", Str(Me.n50))
        writer.WriteElementString("cmbApertureEsposte", Str(Me.cmbApertureEsposte))
        writer.WriteElementString("e", Str(Me.e))
        writer.WriteElementString("cmbHLocaleSopraTerreno", Str(Me.cmbHLocaleSopraTerreno))
        writer.WriteElementString("epsilon", Str(Me.epsilon))


        writer.WriteElementString("vsem", CStr(Me.VentilazioneAvanzata))
        writer.WriteElementString("vsemq", CStr(Me.VentilazioneQuota))

        writer.WriteElementString("Vprimo_su", Str(Me.Vprimo_su))
        writer.WriteElementString("tetasu", Str(Me.tetasu))
        writer.WriteElementString("Vprimo_ex", Str(Me.Vprimo_ex))
        writer.WriteElementString("NMin", Str(Me.NMin))

        For i As Int16 = 0 To 5
            writer.WriteElementString("Id_AmbienteConfinante" & i.ToString, CStr(Me.Id_AmbienteConfinante(i)))
            writer.WriteElementString("Ricambio_AmbienteConfinante" & i.ToString, Str(Format(Me.Ricambio_AmbienteConfinante(i), "#,##0.00")))
        Next
        writer.WriteElementString("Vprimo", Str(Me.outPRO_H.Vprimo))
        writer.WriteElementString("deltaTeta", Str(Me.outPRO_H.deltaTeta))
        writer.WriteElementString("Hv", Str(Me.outPRO_H.Hv))
        writer.WriteElementString("Fi_v", Str(Me.outPRO_H.Fi_v))
        writer.WriteElementString("Fi_rh", Str(Me.outPRO_H.Fi_rh))


        Dim mySerializer As New System.Xml.Serialization.XmlSerializer(GetType(cl_INPUT_Illuminazione))
        ' Serialized as a nested element directly after Fi_rh, which is where ReadXml looks for
        ' INPUT_ILL.
        mySerializer.Serialize(writer, Me.inpILL)

        ' Each dispersion is wrapped in its own Dispersione element inside Dispersioni, matching
        ' the loop in ReadXml.
        writer.WriteStartElement("Dispersioni")

        For Each disp In Me.collDispersioni
            writer.WriteStartElement("Dispersione")
            disp.WriteXml(writer)
            writer.WriteEndElement()
        Next
        writer.WriteEndElement()


        writer.WriteElementString("GUIDGrafica", MyClass.GUIDGrafica)
        writer.WriteElementString("GUID", Me.GUID)

        writer.WriteElementString("Rm", Str(Me.Rm))
        writer.WriteElementString("FLDm", Str(Me.FLDm))
        writer.WriteElementString("RAI", Str(Me.RAI))
        writer.WriteElementString("usoreg", CStr(Me.UsoRegolare))

        writer.WriteElementString("dt", CStr(Me.inEN_ISO_DIS_52016.boolDatiTailored))
        writer.WriteElementString("k_int", Str(Me.inEN_ISO_DIS_52016.k_int))
        writer.WriteElementString("Fiset_min", Str(Me.inEN_ISO_DIS_52016.Fiset_min))
        writer.WriteElementString("Fiset_max", Str(Me.inEN_ISO_DIS_52016.Fiset_max))
        writer.WriteElementString("f_int", Str(Me.inEN_ISO_DIS_52016.f_int_c))
        writer.WriteElementString("f_sol", Str(Me.inEN_ISO_DIS_52016.f_sol_c))
        writer.WriteElementString("f_H", Str(Me.inEN_ISO_DIS_52016.f_H_c))
        writer.WriteElementString("f_C", Str(Me.inEN_ISO_DIS_52016.f_C_c))
        writer.WriteElementString("ffV", Str(Me.inEN_ISO_DIS_52016.FreeFloatingVent_m3))
        writer.WriteElementString("ffVum", CStr(Me.inEN_ISO_DIS_52016.UMVent))
        writer.WriteElementString("ffG", Str(Me.inEN_ISO_DIS_52016.FreeFloatingIGains_w))
        writer.WriteElementString("ffGum", CStr(Me.inEN_ISO_DIS_52016.UMIGains))
        writer.WriteElementString("ffM", Str(Me.inEN_ISO_DIS_52016.FreeFloatingMoisture))
        writer.WriteElementString("auto", Str(Me.inEN_ISO_DIS_52016.CalcoloAutomatico))



    End Sub


#End Region

#Region "OBJECT INTERFACE"
    ''' <summary>
    ''' Makes a deep copy by serializing to a memory stream and back. Every referenced object,
    ''' including the project in progettocorrente and all collections, is duplicated rather than
    ''' shared; XmlIgnore has no effect on BinaryFormatter. If serialization fails, the errors are
    ''' skipped and the result can be Nothing.
    ''' </summary>
    Public Function Clone() As Object Implements System.ICloneable.Clone
        On Error Resume Next

        Dim memBuff As New System.IO.MemoryStream()
        Dim binFormatter As New Runtime.Serialization.Formatters.Binary.BinaryFormatter()
        binFormatter.Serialize(memBuff, Me)
        ' Rewinds the stream so Deserialize reads from the first byte written.
        memBuff.Seek(0, System.IO.SeekOrigin.Begin)

        Dim copia = DirectCast(binFormatter.Deserialize(memBuff), clLocale_11300)
        memBuff.Close()

        Return copia

    End Function
#End Region


End Class
End Namespace

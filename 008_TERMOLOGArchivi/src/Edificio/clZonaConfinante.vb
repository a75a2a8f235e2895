' Represents a zone bordering the heated building (unheated zone, solar greenhouse or neighbouring
' heated building): it holds the zone's inputs, derives its correction factors and persists it to
' a SQL Server Compact table, to XML and by binary cloning. Loading, saving and deleting all go
' through the ZoneNonRiscaldate table, with idZonaN as the key that links a row to the object's
' Id. The dispersion collection and the project/temp-folder triple (progettoCorrente, folderTemp,
' nomeDB) are shared state. The constructor and SettaProgettoCorrente set them together, and any
' reload of dispersions rebuilds the collection from them. WriteOnDB stores Id back after an
' insert, so later saves of the same object become updates. ReadXml must consume elements in the
' same order WriteXml emits them.
Imports System.Xml.Serialization
Imports TERMOLOG.Archivi.Edificio.clProgetto
Namespace Edificio
<Serializable()>
Public Class clZonaConfinante
    Implements ICloneable
    ''' <summary>
    ''' Project the zone belongs to. It stays Nothing after the parameterless constructor until
    ''' SettaProgettoCorrente is called, and E_Residenziale needs it to be set.
    ''' </summary>
    <XmlIgnore()> Protected progettoCorrente As clProgetto
    ''' <summary>
    ''' Temp folder that nomeDB is derived from and that is handed to every new dispersion
    ''' collection; it changes only together with progettoCorrente.
    ''' </summary>
    <XmlIgnore()> Private folderTemp As String = ""
    ''' <summary>
    ''' Database name used by readFromDB and readFromDBperDescrizione when they are not given an
    ''' open connection; it is recomputed whenever folderTemp changes.
    ''' </summary>
    <XmlIgnore()> Private nomeDB As String = ""

    ''' <summary>
    ''' Stored as an Int in the TipoZNRindex column and read back with an implicit CInt conversion,
    ''' so the numeric values must not be renumbered without migrating saved data.
    ''' </summary>
    Public Enum ENUM_Tipo_ZonaConfinante
        ZONA_NON_RISCALDATA = 0
        SERRA_SOLARE = 1
        EDIFICIO_RISCALDATO_CONFINANTE = 2
        ' named by part 024 (PDC)
        NONDEFINITA = 3
    End Enum

#Region "CONSTRUCTOR"
    ''' <summary>
    ''' Derives nomeDB from the folder and creates an empty dispersion collection bound to the same
    ''' project and folder, so the object can be saved or read at once.
    ''' </summary>
    Public Sub New(_progettocorrente As clProgetto, _folderTemp As String)
        progettoCorrente = _progettocorrente
        folderTemp = _folderTemp
        nomeDB = TERMOLOG.Strumenti.Programma.Nome_dbRelazioneCorrente(folderTemp)
        collDispersioni = New clCollezioneDispersioni_11300(progettoCorrente, folderTemp)
    End Sub

    ''' <summary>
    ''' Needed by XmlSerializer, which requires a public parameterless constructor; the instance
    ''' starts with no project, and SettaProgettoCorrente attaches one later.
    ''' </summary>
    Public Sub New()
        Me.New(Nothing, String.Empty)
    End Sub

    ''' <summary>
    ''' Rebinds the zone to another project and also replaces collDispersioni with a new empty
    ''' collection, so any dispersions already loaded are dropped; call it before loading, not
    ''' after.
    ''' </summary>
    Public Sub SettaProgettoCorrente(prog As clProgetto)
        ' If prog is Nothing, reading prog.folderTemp fails and is skipped, so folderTemp keeps
        ' its previous value while the next lines still rebuild nomeDB and the collection.
        On Error Resume Next
        progettoCorrente = prog
        folderTemp = progettoCorrente.folderTemp
        nomeDB = TERMOLOG.Strumenti.Programma.Nome_dbRelazioneCorrente(folderTemp)
        collDispersioni = New clCollezioneDispersioni_11300(progettoCorrente, folderTemp)
    End Sub
#End Region

#Region "PROPERTIES"
    Public Property Id As Integer
    ''' <summary>
    ''' Drives Prefisso, TipoZNR_ToString, EUnaSerraSolare and EUnaZNR_CheConsideraApportiSolari.
    ''' </summary>
    Public Property TipoZNRindex As ENUM_Tipo_ZonaConfinante
    Public Property Descrizione As String = "Zona 1"
    Public Property ColoreFill As Integer
    Public Property GUID As String = ""
    Public Property VolumeNetto As Double
    Public Property boolGeometriaGrafica As Boolean
    Public Property indexCmbRicambi As Integer
    ''' <summary>
    ''' Air changes per hour; it is saved in the nVero column and multiplied by VolumeNetto in qve.
    ''' </summary>
    Public Property RicambiAria As Double = 0.1
    ''' <summary>
    ''' Index chosen in the adjoining-space list; SettaAmbienteConfinante stores it and derives
    ''' Btr_x_input from it in a single step.
    ''' </summary>
    Public Property listindexAmbienteConfinante As Integer
    ''' <summary>
    ''' Correction factor stored in column FattoreCorrezioneB; GetBtrxProgetto returns it unless
    ''' boolT_intNota is set.
    ''' </summary>
    Public Property Btr_x_input As Double
    Public Property ConsideraApportiSolari As Boolean = True
    Public Property EscludiRaffrescamento_SerreSolari As Boolean

    'Dati x edificio confinante
    Public Property tipoAmbiente As Integer
    ''' <summary>
    ''' Saved and loaded through the Ill_UI column, not a column named after the property.
    ''' </summary>
    Public Property GUID_UI As String = ""
    Public Property SupUtile As Double 'as object UI
    Public Property CalcolaIlluminazione As Boolean
    Public Property bool_OccupazioneContinua As Boolean = True
    Public Property bool_StessoFabbricato As Boolean = True
    Public Property Uim As Double
    Public Property Uem As Double
    Public Property Pindex As Double
    ''' <summary>
    ''' Stored in column CoefficientePosizioneB; GetBPiccoProgetto returns it unless the internal
    ''' temperature is known.
    ''' </summary>
    Public Property B_picco As Double
    Public Property Classificazione As clProgetto.E_CLASSIFICAZIONE
    Public Property T_risc As Double = 20
    Public Property T_raff As Double = 26
    Public Property boolClassificazioneNonNota As Boolean = False
    ''' <summary>
    ''' Internal temperature of the bordering zone, used only when boolT_intNota is True, in which
    ''' case both b factors are computed from it instead of taken from input.
    ''' </summary>
    Public Property T_int As Double = 0
    Public Property boolT_intNota As Boolean = False
    ''' <summary>
    ''' Dispersions of this zone. It is replaced wholesale by the constructor,
    ''' SettaProgettoCorrente, RecuperaDati (when asked) and ReadXml, never merged.
    ''' </summary>
    Public Property collDispersioni As clCollezioneDispersioni_11300

    ''' <summary>
    ''' Lighting inputs. saveDataOnRecord and RecuperaDati read and write its members directly, so
    ''' it must not be set to Nothing before a save.
    ''' </summary>
    Public Property inpILL As New cl_INPUT_Illuminazione

    Public ReadOnly Property PotenzaTotaleIlluminazioneArtificiale As Single
        Get
            If inpILL Is Nothing Then Return 0
            Dim d As Double = inpILL.Wn_punto(SupUtile, Classificazione)
            Return CSng(d)
        End Get
    End Property
    Private pOutILL As cl_OUTPUT_Illuminazione_Interna
    ''' <summary>
    ''' Created lazily: the getter builds a fresh output object whenever the field is Nothing, so
    ''' assigning Nothing just resets it. It is excluded from XML serialization.
    ''' </summary>
    <XmlIgnore()>
    Public Property outILL As cl_OUTPUT_Illuminazione_Interna
        Get
            If pOutILL Is Nothing Then pOutILL = New cl_OUTPUT_Illuminazione_Interna
            Return pOutILL
        End Get
        Set(value As cl_OUTPUT_Illuminazione_Interna)
            pOutILL = value
        End Set
    End Property

    ''' <summary>
    ''' Calculation output holders, created with the instance so callers can fill them without null
    ''' checks.
    ''' </summary>
    Public Property outINV_ZNR_Serra As New clZNR_Serra_OUTPUT_INV
    Public Property outINV_ED_CONF As New clEdConf_OUTPUT_INV
    Public Property outPRO_H_ZNR_Serra As New clZNR_Serra_OUTPUT_PRO_H

    ''' <summary>
    ''' Short display label for the zone type; NONDEFINITA and any value outside the enum give an
    ''' empty string.
    ''' </summary>
    Public ReadOnly Property Prefisso As String
        Get
            Dim pr As String = String.Empty
            Select Case TipoZNRindex
                Case ENUM_Tipo_ZonaConfinante.ZONA_NON_RISCALDATA : pr = "Zona non riscaldata"
                Case ENUM_Tipo_ZonaConfinante.SERRA_SOLARE : pr = "Serra"
                Case ENUM_Tipo_ZonaConfinante.EDIFICIO_RISCALDATO_CONFINANTE : pr = "Edificio confinante"
            End Select
            Return pr
        End Get
    End Property
    ''' <summary>
    ''' Evaluates progettoCorrente.IsTrento, so it throws if no project has been attached.
    ''' </summary>
    ReadOnly Property E_Residenziale As Boolean
        Get
            Return clDati.CLASSIFICAZIONE_E_Residenziale(Classificazione, clProgetto.E_SUBCLASSIFICAZIONE.E_1_1_Edifici_residenziali, True, progettoCorrente.IsTrento)
        End Get
    End Property

    ''' <summary>
    ''' True only for an unheated zone whose ConsideraApportiSolari flag is on; a greenhouse with
    ''' the flag on still gives False.
    ''' </summary>
    ReadOnly Property EUnaZNR_CheConsideraApportiSolari As Boolean
        Get
            Dim ris As Boolean = False
            If TipoZNRindex = clZonaConfinante.ENUM_Tipo_ZonaConfinante.ZONA_NON_RISCALDATA And ConsideraApportiSolari Then ris = True
            Return ris
        End Get
    End Property

    ReadOnly Property EUnaSerraSolare As Boolean
        Get
            Return TipoZNRindex = clZonaConfinante.ENUM_Tipo_ZonaConfinante.SERRA_SOLARE
        End Get
    End Property

    ''' <summary>
    ''' Ventilation volume rate as net volume times air changes, e.g. 250 m³ × 0.1 = 25.
    ''' </summary>
    ReadOnly Property qve As Double
        Get
            Return VolumeNetto * RicambiAria

        End Get
    End Property

    ''' <summary>
    ''' The project parameter shadows the progettoCorrente field, so TRif comes from the project
    ''' passed in. Example: T_ambiente 20, T_int 10, TRif −5 gives (20−10)/(20+5) = 0.4.
    ''' </summary>
    ReadOnly Property GetBPiccoProgetto(progettoCorrente As clProgetto, Optional T_ambiente As Double = 20) As Double
        Get
            If boolT_intNota Then
                ' Double division: if T_ambiente equals TRif the result is Infinity, or NaN when
                ' T_int also equals it, rather than an exception.
                Return (T_ambiente - T_int) / (T_ambiente - progettoCorrente.istanzaComune.TRif)
            Else
                Return B_picco
            End If
        End Get
    End Property

    ''' <summary>
    ''' Same formula as GetBPiccoProgetto when T_int is known; they differ only in the fallback,
    ''' which here is Btr_x_input instead of B_picco.
    ''' </summary>
    ReadOnly Property GetBtrxProgetto(progettoCorrente As clProgetto, Optional T_ambiente As Double = 20) As Double
        Get
            If boolT_intNota Then
                Return (T_ambiente - T_int) / (T_ambiente - progettoCorrente.istanzaComune.TRif)
            Else
                Return Btr_x_input
            End If
        End Get
    End Property

    ''' <summary>
    ''' Chooses how to compute b for a bordering heated building. With continuous occupancy in
    ''' certification mode it gives 0. If the building shares the structure, the value comes from
    ''' the Calcolab_Appartamento_DaTabellina table lookup. Otherwise it uses (20 − annual mean
    ''' temperature)/(20 − TRif), e.g. mean 12 and TRif −5 gives 8/25 = 0.32.
    ''' </summary>
    Public Shared Function Aggiorna_B_Picco_EdificioConfinante(CERTIFICAZIONE As Boolean, progettoCorrente As clProgetto, bool_OccupazioneContinua As Boolean, bool_StessoFabbricato As Boolean, Uim As Double, Uem As Double, Pindex As Integer) As Double
        ' A failing step, for example a Nothing project, is skipped and ris keeps its last value,
        ' which may still be 0.
        On Error Resume Next
        Dim ris As Double
        Dim boolCalcolaTabellinaTrento As Boolean = False
        ' The CERTIFICAZIONE flag matters only in this branch; without continuous occupancy it is
        ' ignored.
        If bool_OccupazioneContinua Then
            If CERTIFICAZIONE Then
                ris = 0
            Else
                If bool_StessoFabbricato Then
                    boolCalcolaTabellinaTrento = True
                Else
                    ris = (20 - progettoCorrente.istanzaComune.Temperatura_MediaAnnuale_2013) / (20 - progettoCorrente.istanzaComune.TRif)
                End If
            End If
        Else
            If bool_StessoFabbricato Then
                boolCalcolaTabellinaTrento = True
            Else
                ris = (20 - progettoCorrente.istanzaComune.Temperatura_MediaAnnuale_2013) / (20 - progettoCorrente.istanzaComune.TRif)
            End If
        End If
        ' Deferred until after both branches so that the table lookup is written once for the two
        ' same-building cases.
        If boolCalcolaTabellinaTrento Then
            ris = ClGlobal.Calcolab_Appartamento_DaTabellina(Uim, Uem, Pindex)
        End If
        Return ris
    End Function

    ''' <summary>
    ''' Maps a list index to a fixed b factor, e.g. index 3 gives 0.6. Indices outside 0–11 match no
    ''' Case, so ris keeps its default of 0.
    ''' </summary>
    Public Shared Function Calcola_Btrx_DaIndex_cmbAmbienteEsterno(progettoCorrente As clProgetto, index As Integer) As Double
        On Error Resume Next
        Dim ris As Double
        Select Case index
            Case 0 'Se riscaldato 
                ris = 0
            Case 1 'Etage
                ris = 0.4
            Case 2 'Sup.
                ris = 0.5
            Case 3 'Inf.	
                ris = 0.6
            Case 4 'Laterale:
                ris = 0.8
            Case 5
                ris = 0.5
            Case 6
                ris = 0.8
            Case 7
                ris = 1
            Case 8
                ris = 0.9
            Case 9
                ris = 0.7
            Case 10
                ris = 0
            Case 11
                ris = 1
        End Select
        Return ris
    End Function

    ''' <summary>
    ''' Keeps the list index and Btr_x_input in step; set both through here instead of assigning
    ''' Btr_x_input on its own.
    ''' </summary>
    Public Sub SettaAmbienteConfinante(index As Integer)
        On Error Resume Next
        listindexAmbienteConfinante = index
        Btr_x_input = Calcola_Btrx_DaIndex_cmbAmbienteEsterno(progettoCorrente, index)
    End Sub

    ''' <summary>
    ''' No return type is declared, so the function returns Object; NONDEFINITA and unlisted values
    ''' reach End Function and return Nothing.
    ''' </summary>
    Public Shared Function TipoZNR_ToString(TipoZNR As ENUM_Tipo_ZonaConfinante)
        On Error Resume Next
        Select Case TipoZNR
            Case ENUM_Tipo_ZonaConfinante.ZONA_NON_RISCALDATA
                Return "Ambiente confinante non riscaldato"
            Case ENUM_Tipo_ZonaConfinante.SERRA_SOLARE
                Return "Serra solare"
            Case ENUM_Tipo_ZonaConfinante.EDIFICIO_RISCALDATO_CONFINANTE
                Return "Ambiente confinante riscaldato da altri impianti"
        End Select
    End Function

#End Region

#Region "DB"
    ''' <summary>
    ''' Looks up a zone's description by key and always closes the connection it opened itself. Any
    ''' failure is skipped and leaves the result as the empty string set first.
    ''' </summary>
    Public Shared Function getNome(id As String, nomedb As String)
        On Error Resume Next
        Dim ris As String = ""
        Dim connection = TERMOLOG.Archivi.clHelperDBSqlCE.getConnection(nomedb)
        Using cmd = connection.CreateCommand
            cmd.CommandText = "SELECT Descrizione FROM ZoneNonRiscaldate WHERE IdZonaN = @id"
            ' Val reads only the leading number of the text, so an id such as "12abc" becomes 12
            ' and non-numeric text becomes 0.
            cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@id", System.Data.SqlDbType.Int)).Value = CInt(Val(id))
            ris = CStr(cmd.ExecuteScalar)
        End Using
        connection.Close()
        Return ris
    End Function

    ''' <summary>
    ''' Updates only the b factor of a single row; errors are logged instead of raised, and the
    ''' connection is closed whatever happens.
    ''' </summary>
    Public Shared Sub SettaBtrx(nomedb As String, idZona As Integer, btrx As Double)
        Dim connection = TERMOLOG.Archivi.clHelperDBSqlCE.getConnectionWrite(nomedb)
        Try
            Dim qry As String = "UPDATE ZoneNonRiscaldate Set FattoreCorrezioneB={0} WHERE idZonaN={1}"
            ' Str writes the number with a period as decimal separator whatever the current
            ' culture, e.g. 0.5 becomes " .5", which keeps the SQL literal readable by the engine.
            qry = String.Format(qry, Str(btrx), idZona)
            Using cmd = connection.CreateCommand
                cmd.CommandText = qry
                cmd.ExecuteNonQuery()
            End Using
        Catch ex As Exception
            TERMOLOG.Strumenti.LogWriter.Log.WriteException(ex)
        Finally
            connection.Close()
            connection = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Deletes one row or, when id is zero or negative, every row of the table; it returns True
    ''' even when a step failed, because errors are skipped.
    ''' </summary>
    Public Shared Function Elimina(nomeDB As String, id As Integer) As Boolean
        On Error Resume Next
        Dim connection As System.Data.SqlServerCe.SqlCeConnection = TERMOLOG.Archivi.clHelperDBSqlCE.getConnectionWrite(nomeDB)
        Dim ddll As String = "DELETE FROM ZoneNonRiscaldate {0}{1}"
        ' Both placeholders become empty here, so the command is the DELETE with no WHERE clause.
        If id <= 0 Then
            Using cmd As System.Data.SqlServerCe.SqlCeCommand = connection.CreateCommand()
                cmd.CommandText = String.Format(ddll, "", "")
                cmd.ExecuteNonQuery()
            End Using
        Else
            Using cmd As System.Data.SqlServerCe.SqlCeCommand = connection.CreateCommand()
                ' With id 7 the command text becomes DELETE FROM ZoneNonRiscaldate WHERE
                ' idZonaN=7.
                cmd.CommandText = String.Format(ddll, "WHERE idZonaN=", id.ToString)
                cmd.ExecuteNonQuery()
            End Using
        End If
        connection.Close()
        Return True
    End Function

    ''' <summary>
    ''' Inserts the zone when Id is zero or less, otherwise updates the row with that Id. A
    ''' passed-in connection stays open for the caller; one opened here is closed in Finally.
    ''' </summary>
    Public Sub WriteOnDB(connection As System.Data.SqlServerCe.SqlCeConnection, nomeDB As String)
        Dim sonoIoChiudereLaConnection As Boolean
        If connection Is Nothing Then
            connection = TERMOLOG.Archivi.clHelperDBSqlCE.getConnectionWrite(nomeDB)
            sonoIoChiudereLaConnection = True
        End If
        ' A connection that is closed or broken ends the save silently, leaving Id untouched.
        If connection Is Nothing OrElse connection.State = ConnectionState.Closed OrElse connection.State = ConnectionState.Broken Then Exit Sub
        Dim intId As Integer
        Using cmd As System.Data.SqlServerCe.SqlCeCommand = connection.CreateCommand()
            Try
                Dim commandText As New System.Text.StringBuilder()
                ' The UPDATE text needs the key in @_c0; the INSERT has no key parameter because
                ' the table assigns the identity.
                If Id > 0 Then
                    writeOnDB_Update(commandText)
                    cmd.CommandText = commandText.ToString
                    cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c0", System.Data.SqlDbType.Int)).Value = Id
                Else
                    writeOnDB_Insert(commandText)
                    cmd.CommandText = commandText.ToString()
                End If
                ' Parameters are added after the command text is set, and their names must match
                ' the placeholders in both the INSERT and the UPDATE text.
                saveDataOnRecord(cmd)
                cmd.ExecuteNonQuery()
                'riprendo l'ID
                If Id > 0 Then
                    intId = Id
                Else
                    'fisso l'ID del record appena inserito
                    cmd.CommandText = "Select @@IDENTITY"
                    intId = CInt(cmd.ExecuteScalar())
                End If
                ' Writing the key back makes the next WriteOnDB call on this object an UPDATE
                ' instead of a second INSERT. If an earlier step throws, control jumps to Catch
                ' and Id keeps its old value.
                Id = intId
            Catch ex As Exception
                TERMOLOG.Strumenti.LogWriter.Log.WriteException(ex)
            Finally
                If sonoIoChiudereLaConnection Then connection.Close()
            End Try
        End Using

    End Sub
    Private Shared Sub writeOnDB_Insert(qry As System.Text.StringBuilder)
        qry.Append("INSERT INTO [ZoneNonRiscaldate] (")
        qry.Append("Descrizione,")
        qry.Append("nVero,")

        qry.Append("FattoreCorrezioneB,")
        qry.Append("listindexAmbienteConfinante,")
        qry.Append("VolumeNetto,")
        qry.Append("OccupazContinua,")
        qry.Append("Uim,")
        qry.Append("Uem,")
        qry.Append("Pindex,")
        qry.Append("CoefficientePosizioneB,")
        qry.Append("TipoZNRindex,")
        qry.Append("indexCmbRicambi,")
        qry.Append("StessoFabbricato,")
        qry.Append("Classificazione,")
        qry.Append("T_risc,")
        qry.Append("T_raff,")
        qry.Append("ColoreFill,")
        qry.Append("EscludiRaffrescamento_SerreSolari,")
        qry.Append("boolClassificazioneNonNota,")
        qry.Append("ConsideraApportiSolari,")
        qry.Append("boolGeometriaGrafica,")
        qry.Append("GUID,")
        '48
        qry.Append("Ill_PotenzaTotaleIlluminazioneArtificiale,")
        qry.Append("Ill_TipoIlluminamentoAmbiente,")
        qry.Append("Ill_TipoSistemaControlloLuceArtificiale,")
        qry.Append("Ill_TipoSistemaControlloPresenza,")
        qry.Append("Ill_boolAccensioneContemporaneaApparecchi,")
        qry.Append("Ill_TipoVetroSerramenti,")
        qry.Append("Ill_FattoreIlluminamentoCostante,")
        qry.Append("Ill_faPersonale,")
        qry.Append("Ill_impostafaPersonale,")
        qry.Append("ill_UsaCENED2,")
        '58
        qry.Append("CalcolaIlluminazione,")
        qry.Append("tipoAmbiente,")
        qry.Append("Ill_UI,")
        qry.Append("SupUtile,")
        qry.Append("ill_TipoLampada,")
        qry.Append("boolT_intNota,")
        qry.Append("T_int,")
        qry.Append("Ill_WpPersonale,")
        qry.Append("Ill_impostaWpPersonale")
        '66

        qry.Append(") VALUES (@_c1,@_c5,@_c27,@_c28,@_c29,@_c30,@_c31,@_c32,@_c33,@_c34,@_c35,@_c36,@_c37,@_c38,@_c39,@_c40,@_c41,@_c42,@_c43,@_c44,@_c45,@_c47,@_c48,@_c49,@_c50,@_c51,@_c52,@_c53,@_c54,@_c55,@_c56,@_c57,@_c58,@_c59,@_c60,@_c61,@_c62,@_c63,@_c64,@_c65,@_c66)")
    End Sub

    ''' <summary>
    ''' Pairs each column with the same placeholder the INSERT uses, so saveDataOnRecord serves both
    ''' statements.
    ''' </summary>
    Private Sub writeOnDB_Update(qry As System.Text.StringBuilder)
        qry.Append("UPDATE [ZoneNonRiscaldate] Set ")
        qry.Append("Descrizione=@_c1,")
        qry.Append("nVero=@_c5,")

        qry.Append("FattoreCorrezioneB=@_c27,")
        qry.Append("listindexAmbienteConfinante=@_c28,")
        qry.Append("VolumeNetto=@_c29,")
        qry.Append("OccupazContinua=@_c30,")
        qry.Append("Uim=@_c31,")
        qry.Append("Uem=@_c32,")
        qry.Append("Pindex=@_c33,")
        qry.Append("CoefficientePosizioneB=@_c34,")
        qry.Append("TipoZNRindex=@_c35,")
        qry.Append("indexCmbRicambi=@_c36,")
        qry.Append("StessoFabbricato=@_c37,")
        qry.Append("Classificazione=@_c38,")
        qry.Append("T_risc=@_c39,")
        qry.Append("T_raff=@_c40,")
        qry.Append("ColoreFill=@_c41,")
        qry.Append("EscludiRaffrescamento_SerreSolari=@_c42,")
        qry.Append("boolClassificazioneNonNota=@_c43,")
        qry.Append("ConsideraApportiSolari=@_c44,")
        qry.Append("boolGeometriaGrafica=@_c45,")
        qry.Append("GUID=@_c47,")

        qry.Append("Ill_PotenzaTotaleIlluminazioneArtificiale=@_c48,")
        qry.Append("Ill_TipoIlluminamentoAmbiente=@_c49,")
        qry.Append("Ill_TipoSistemaControlloLuceArtificiale=@_c50,")
        qry.Append("Ill_TipoSistemaControlloPresenza=@_c51,")
        qry.Append("Ill_boolAccensioneContemporaneaApparecchi=@_c52,")
        qry.Append("Ill_TipoVetroSerramenti=@_c53,")
        qry.Append("Ill_FattoreIlluminamentoCostante=@_c54,")
        qry.Append("Ill_faPersonale=@_c55,")
        qry.Append("Ill_impostafaPersonale=@_c56,")
        qry.Append("ill_UsaCENED2=@_c57,")

        qry.Append("CalcolaIlluminazione=@_c58,")
        qry.Append("tipoAmbiente=@_c59,")
        qry.Append("Ill_UI=@_c60,")
        qry.Append("SupUtile=@_c61,")
        qry.Append("ill_TipoLampada=@_c62,")
        qry.Append("boolT_intNota=@_c63,")
        qry.Append("T_int=@_c64,")
        qry.Append("Ill_WpPersonale=@_c65,")
        qry.Append("Ill_impostaWpPersonale=@_c66")

        ' @_c0 is filled with Id by WriteOnDB, so exactly one row is updated.
        qry.Append(" WHERE ")
        qry.Append("[IDZonaN]=@_c0")
    End Sub

    ''' <summary>
    ''' Adds one typed parameter per placeholder. Some columns take a different property name: nVero
    ''' holds RicambiAria, FattoreCorrezioneB holds Btr_x_input, CoefficientePosizioneB holds
    ''' B_picco, OccupazContinua holds bool_OccupazioneContinua and Ill_UI holds GUID_UI.
    ''' </summary>
    Private Sub saveDataOnRecord(ByRef cmd As System.Data.SqlServerCe.SqlCeCommand)
        ' A failing Add, for example when inpILL is Nothing, is skipped; that placeholder then has
        ' no parameter, the execute in WriteOnDB fails, and the error is logged there.
        On Error Resume Next
        ' The description goes through the same string check that EsisteGiaZNRConQuestoNome
        ' applies to names, so stored and searched names are prepared the same way.
        cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c1", System.Data.SqlDbType.NVarChar)).Value = TERMOLOG.Strumenti.ControlliStringhe.controlloStringaDaRegistrare(Descrizione, False)
        cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c5", System.Data.SqlDbType.Decimal)).Value = RicambiAria

        cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c27", System.Data.SqlDbType.Decimal)).Value = Btr_x_input
        cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c28", System.Data.SqlDbType.Decimal)).Value = listindexAmbienteConfinante
        cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c29", System.Data.SqlDbType.Decimal)).Value = VolumeNetto
        cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c30", System.Data.SqlDbType.Bit)).Value = bool_OccupazioneContinua
        cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c31", System.Data.SqlDbType.Decimal)).Value = Uim
        cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c32", System.Data.SqlDbType.Decimal)).Value = Uem
        cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c33", System.Data.SqlDbType.Int)).Value = Pindex
        cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c34", System.Data.SqlDbType.Decimal)).Value = B_picco
        ' Enum values go in as Int, matching the CInt conversion used when they are read back.
        cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c35", System.Data.SqlDbType.Int)).Value = TipoZNRindex
        cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c36", System.Data.SqlDbType.Int)).Value = indexCmbRicambi
        cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c37", System.Data.SqlDbType.Bit)).Value = bool_StessoFabbricato
        cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c38", System.Data.SqlDbType.Int)).Value = Classificazione
        cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c39", System.Data.SqlDbType.Decimal)).Value = T_risc
        cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c40", System.Data.SqlDbType.Decimal)).Value = T_raff
        cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c41", System.Data.SqlDbType.Int)).Value = ColoreFill
        cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c42", System.Data.SqlDbType.Bit)).Value = EscludiRaffrescamento_SerreSolari
        cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c43", System.Data.SqlDbType.Bit)).Value = boolClassificazioneNonNota
        cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c44", System.Data.SqlDbType.Bit)).Value = ConsideraApportiSolari
        cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c45", System.Data.SqlDbType.Bit)).Value = boolGeometriaGrafica
        cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c47", System.Data.SqlDbType.NVarChar)).Value = GUID

        ' From here on the values come from inpILL, not from this class's own properties;
        ' @_c58–@_c61 and @_c63–@_c64 return to the zone itself.
        cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c48", System.Data.SqlDbType.Decimal)).Value = inpILL.PotenzaTotaleIlluminazioneArtificiale
        cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c49", System.Data.SqlDbType.Int)).Value = inpILL.TipoIlluminamentoAmbiente
        cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c50", System.Data.SqlDbType.Int)).Value = inpILL.TipoSistemaControlloLuceArtificiale
        cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c51", System.Data.SqlDbType.Int)).Value = inpILL.TipoSistemaControlloPresenza
        cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c52", System.Data.SqlDbType.Bit)).Value = inpILL.boolAccensioneContemporaneaApparecchi
        cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c53", System.Data.SqlDbType.Int)).Value = inpILL.TipoVetroSerramenti
        cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c54", System.Data.SqlDbType.Int)).Value = inpILL.FattoreIlluminamentoCostante
        cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c55", System.Data.SqlDbType.Decimal)).Value = inpILL.faPersonale
        cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c56", System.Data.SqlDbType.Bit)).Value = inpILL.impostafaPersonale
        cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c57", System.Data.SqlDbType.Bit)).Value = inpILL.ill_UsaCENED2


        cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c58", System.Data.SqlDbType.Bit)).Value = CalcolaIlluminazione
        cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c59", System.Data.SqlDbType.Int)).Value = tipoAmbiente
        cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c60", System.Data.SqlDbType.NVarChar)).Value = GUID_UI
        cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c61", System.Data.SqlDbType.Decimal)).Value = SupUtile
        cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c62", System.Data.SqlDbType.Int)).Value = inpILL.TipoLampada
        cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c63", System.Data.SqlDbType.Bit)).Value = boolT_intNota
        cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c64", System.Data.SqlDbType.Decimal)).Value = T_int
        cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c65", System.Data.SqlDbType.Decimal)).Value = inpILL.WpPersonale
        cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c66", System.Data.SqlDbType.Bit)).Value = inpILL.impostaWpPersonale
    End Sub

    ''' <summary>
    ''' Loads the row whose key is id into this object. Only the first row read is used, and if none
    ''' matches the object keeps its current values.
    ''' </summary>
    Public Sub readFromDB(connection As System.Data.SqlServerCe.SqlCeConnection, id As Integer, StoFacendo_CalcoloDiProgetto As Boolean, recuperaAncheDispersioni As Boolean)
        On Error Resume Next
        Dim sonoIoChiudereLaConnection As Boolean
        If connection Is Nothing Then
            ' Uses nomeDB, so the object must already have its project or folder set when no
            ' connection is supplied.
            connection = TERMOLOG.Archivi.clHelperDBSqlCE.getConnection(nomeDB)
            sonoIoChiudereLaConnection = True
        End If
        If connection Is Nothing OrElse connection.State = ConnectionState.Closed OrElse connection.State = ConnectionState.Broken Then
            Exit Sub
        End If
        If connection.State <> ConnectionState.Closed Then
            Using cmd As System.Data.SqlServerCe.SqlCeCommand = connection.CreateCommand()
                ' Select * is needed because RecuperaDati looks up many columns by name on the
                ' same reader.
                cmd.CommandText = "Select * FROM ZoneNonRiscaldate WHERE idZonaN=" & id
                Dim rsZoneNON As System.Data.SqlServerCe.SqlCeDataReader = cmd.ExecuteReader
                If rsZoneNON.Read Then
                    RecuperaDati(connection, rsZoneNON, recuperaAncheDispersioni)
                End If
                rsZoneNON.Close()
            End Using
        End If
        If sonoIoChiudereLaConnection Then
            connection.Close()
            connection = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Same as readFromDB but matches on the description; with duplicate descriptions only the
    ''' first row returned is loaded.
    ''' </summary>
    Public Sub readFromDBperDescrizione(connection As System.Data.SqlServerCe.SqlCeConnection,
                                        descrizione As String,
                                        StoFacendo_CalcoloDiProgetto As Boolean,
                                        recuperaAncheDispersioni As Boolean)
        On Error Resume Next
        Dim sonoIoChiudereLaConnection As Boolean
        If connection Is Nothing Then
            connection = TERMOLOG.Archivi.clHelperDBSqlCE.getConnection(nomeDB)
            sonoIoChiudereLaConnection = True
        End If
        If connection Is Nothing OrElse connection.State = ConnectionState.Closed OrElse connection.State = ConnectionState.Broken Then
            Exit Sub
        End If
        If connection.State <> ConnectionState.Closed Then

            Using cmd As System.Data.SqlServerCe.SqlCeCommand = connection.CreateCommand()
                cmd.CommandText = "Select * FROM ZoneNonRiscaldate WHERE Descrizione=@descrizione"
                ' A Nothing description is turned into an empty string so the parameter always has
                ' a value; the text is not passed through the check used on save, so it must
                ' already be in stored form.
                cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@descrizione", System.Data.SqlDbType.NVarChar)).Value = If(descrizione, "")
                Dim rsZoneNON As System.Data.SqlServerCe.SqlCeDataReader = cmd.ExecuteReader
                If rsZoneNON.Read Then
                    RecuperaDati(connection, rsZoneNON, recuperaAncheDispersioni)
                End If
                rsZoneNON.Close()
            End Using
        End If
        If sonoIoChiudereLaConnection Then
            connection.Close()
            connection = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Reports whether any row already has this description; a failed connection gives False, the
    ''' same as no match.
    ''' </summary>
    Public Shared Function EsisteGiaZNRConQuestoNome(connection As System.Data.SqlServerCe.SqlCeConnection,
                                                     nomeDB As String,
                                                     nomeZNR As String) As Boolean
        On Error Resume Next
        Dim sonoIoChiudereLaConnection As Boolean
        If connection Is Nothing Then
            connection = TERMOLOG.Archivi.clHelperDBSqlCE.getConnection(nomeDB)
            sonoIoChiudereLaConnection = True
        End If
        If connection Is Nothing OrElse connection.State = ConnectionState.Closed OrElse connection.State = ConnectionState.Broken Then
            Return False
        End If
        Dim ris As Boolean = False
        Using cmd As System.Data.SqlServerCe.SqlCeCommand = connection.CreateCommand()
            cmd.CommandText = "SELECT * FROM ZoneNonRiscaldate Where Descrizione = @nomeZNR"
            ' Prepares the name as saveDataOnRecord does, so a name is found in the same form it
            ' was saved in.
            cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@nomeZNR", System.Data.SqlDbType.NVarChar)).Value = TERMOLOG.Strumenti.ControlliStringhe.controlloStringaDaRegistrare(nomeZNR, False)
            Dim reader As System.Data.SqlServerCe.SqlCeDataReader = cmd.ExecuteReader
            If reader.Read Then ris = True
            reader.Close()
        End Using
        If sonoIoChiudereLaConnection Then
            connection.Close()
            connection = Nothing
        End If
        Return ris
    End Function

    ''' <summary>
    ''' Copies the current reader row into this object, column by column. A DBNull column leaves the
    ''' property at its current value, which after construction is the default declared on the
    ''' property.
    ''' </summary>
    Public Sub RecuperaDati(connection As System.Data.SqlServerCe.SqlCeConnection, rsZoneNON As System.Data.SqlServerCe.SqlCeDataReader, recuperaAncheDispersioni As Boolean)
        ' A column missing from an older table makes the lookup by name throw; the error is
        ' skipped and that property keeps its value, so older databases still load.
        On Error Resume Next
        ' Id is set first because the dispersion lookup below queries by it.
        Me.Id = CInt(rsZoneNON("idZonaN"))
        If rsZoneNON("Descrizione") IsNot DBNull.Value Then Descrizione = CStr(rsZoneNON("Descrizione"))
        If rsZoneNON("Volumenetto") IsNot DBNull.Value Then VolumeNetto = CDbl(rsZoneNON("Volumenetto"))
        If rsZoneNON("boolGeometriaGrafica") IsNot DBNull.Value Then boolGeometriaGrafica = CBool(rsZoneNON("boolGeometriaGrafica"))
        If rsZoneNON("FattoreCorrezioneB") IsNot DBNull.Value Then Btr_x_input = CDbl(rsZoneNON("FattoreCorrezioneB"))
        ' Dispersions are rebuilt from the database on the same connection, replacing the
        ' collection rather than adding to it.
        If recuperaAncheDispersioni Then
            collDispersioni = New clCollezioneDispersioni_11300(progettoCorrente, folderTemp)
            collDispersioni.RetrieveFromDB_DispersioniDiZonaNON(Id, connection)
        End If
        ' Implicit Integer-to-enum conversion; a stored number outside the enum is kept as is.
        If rsZoneNON("TipoZNRindex") IsNot DBNull.Value Then TipoZNRindex = CInt(rsZoneNON("TipoZNRindex"))
        If rsZoneNON("indexCmbRicambi") IsNot DBNull.Value Then indexCmbRicambi = CInt(rsZoneNON("indexCmbRicambi"))
        If rsZoneNON("nvero") IsNot DBNull.Value Then RicambiAria = CDbl(rsZoneNON("nvero"))
        If rsZoneNON("listindexAmbienteConfinante") IsNot DBNull.Value Then listindexAmbienteConfinante = CInt(rsZoneNON("listindexAmbienteConfinante"))
        If rsZoneNON("EscludiRaffrescamento_SerreSolari") IsNot DBNull.Value Then EscludiRaffrescamento_SerreSolari = CBool(rsZoneNON("EscludiRaffrescamento_SerreSolari"))
        If rsZoneNON("CoefficientePosizioneB") IsNot DBNull.Value Then B_picco = CDbl(rsZoneNON("CoefficientePosizioneB"))
        If rsZoneNON("OccupazContinua") IsNot DBNull.Value Then bool_OccupazioneContinua = CBool(rsZoneNON("OccupazContinua"))
        If rsZoneNON("StessoFabbricato") IsNot DBNull.Value Then bool_StessoFabbricato = CBool(rsZoneNON("StessoFabbricato"))
        If rsZoneNON("Uim") IsNot DBNull.Value Then Uim = CDbl(rsZoneNON("Uim"))
        If rsZoneNON("Uem") IsNot DBNull.Value Then Uem = CDbl(rsZoneNON("Uem"))
        If rsZoneNON("Pindex") IsNot DBNull.Value Then Pindex = CDbl(rsZoneNON("Pindex"))
        If rsZoneNON("Classificazione") IsNot DBNull.Value Then Classificazione = CInt(rsZoneNON("Classificazione"))
        If rsZoneNON("T_risc") IsNot DBNull.Value Then T_risc = CDbl(rsZoneNON("T_risc"))
        If rsZoneNON("T_raff") IsNot DBNull.Value Then T_raff = CDbl(rsZoneNON("T_raff"))
        If rsZoneNON("boolClassificazioneNonNota") IsNot DBNull.Value Then boolClassificazioneNonNota = CBool(rsZoneNON("boolClassificazioneNonNota"))
        If rsZoneNON("ColoreFill") IsNot DBNull.Value Then ColoreFill = CInt(rsZoneNON("ColoreFill"))
        If rsZoneNON("GUID") IsNot DBNull.Value Then GUID = CStr(rsZoneNON("GUID"))
        If rsZoneNON("ConsideraApportiSolari") IsNot DBNull.Value Then ConsideraApportiSolari = CBool(rsZoneNON("ConsideraApportiSolari"))
        ' Lighting values are written into the existing inpILL object, so it must have been
        ' created before this call, as its declaration does.
        If rsZoneNON("Ill_PotenzaTotaleIlluminazioneArtificiale") IsNot DBNull.Value Then inpILL.PotenzaTotaleIlluminazioneArtificiale = CDbl(rsZoneNON("Ill_PotenzaTotaleIlluminazioneArtificiale"))
        If rsZoneNON("Ill_TipoIlluminamentoAmbiente") IsNot DBNull.Value Then inpILL.TipoIlluminamentoAmbiente = CInt(rsZoneNON("Ill_TipoIlluminamentoAmbiente"))
        If rsZoneNON("Ill_TipoSistemaControlloLuceArtificiale") IsNot DBNull.Value Then inpILL.TipoSistemaControlloLuceArtificiale = CInt(rsZoneNON("Ill_TipoSistemaControlloLuceArtificiale"))
        If rsZoneNON("Ill_TipoSistemaControlloPresenza") IsNot DBNull.Value Then inpILL.TipoSistemaControlloPresenza = CInt(rsZoneNON("Ill_TipoSistemaControlloPresenza"))
        If rsZoneNON("Ill_boolAccensioneContemporaneaApparecchi") IsNot DBNull.Value Then inpILL.boolAccensioneContemporaneaApparecchi = CBool(rsZoneNON("Ill_boolAccensioneContemporaneaApparecchi"))
        If rsZoneNON("Ill_TipoVetroSerramenti") IsNot DBNull.Value Then inpILL.TipoVetroSerramenti = CInt(rsZoneNON("Ill_TipoVetroSerramenti"))
        If rsZoneNON("Ill_FattoreIlluminamentoCostante") IsNot DBNull.Value Then inpILL.FattoreIlluminamentoCostante = CInt(rsZoneNON("Ill_FattoreIlluminamentoCostante"))

        If rsZoneNON("ill_UsaCENED2") IsNot DBNull.Value Then inpILL.ill_UsaCENED2 = CBool(rsZoneNON("ill_UsaCENED2"))

        If rsZoneNON("Ill_faPersonale") IsNot DBNull.Value Then inpILL.faPersonale = CDbl(rsZoneNON("Ill_faPersonale"))
        If rsZoneNON("Ill_impostafaPersonale") IsNot DBNull.Value Then inpILL.impostafaPersonale = CBool(rsZoneNON("Ill_impostafaPersonale"))
        If rsZoneNON("ill_TipoLampada") IsNot DBNull.Value Then inpILL.TipoLampada = CInt(rsZoneNON("ill_TipoLampada"))
        If rsZoneNON("Ill_WpPersonale") IsNot DBNull.Value Then inpILL.WpPersonale = CDbl(rsZoneNON("Ill_WpPersonale"))
        If rsZoneNON("Ill_impostaWpPersonale") IsNot DBNull.Value Then inpILL.impostaWpPersonale = CBool(rsZoneNON("Ill_impostaWpPersonale"))

        If rsZoneNON("tipoAmbiente") IsNot DBNull.Value Then tipoAmbiente = CInt(rsZoneNON("tipoAmbiente"))
        ' Column ill_ui feeds GUID_UI, matching the Ill_UI column used on save.
        If rsZoneNON("ill_ui") IsNot DBNull.Value Then GUID_UI = CStr(rsZoneNON("ill_ui"))
        If rsZoneNON("SupUtile") IsNot DBNull.Value Then SupUtile = CDbl(rsZoneNON("SupUtile"))
        If rsZoneNON("CalcolaIlluminazione") IsNot DBNull.Value Then CalcolaIlluminazione = CBool(rsZoneNON("CalcolaIlluminazione"))
        If rsZoneNON("T_int") IsNot DBNull.Value Then T_int = CDbl(rsZoneNON("T_int"))
        If rsZoneNON("boolT_intNota") IsNot DBNull.Value Then boolT_intNota = CBool(rsZoneNON("boolT_intNota"))
    End Sub

    ''' <summary>
    ''' Removes a zone and everything tied to it: its row, its dispersions by id, pipe sections
    ''' referring to it in the building's water and air collections and in each W system, and then
    ''' dispersions by zone name.
    ''' </summary>
    Public Shared Sub EliminaTracceZonaConfinante(Edificio As Edificio, progettoCorrente As clProgetto, IDZonaNON As Integer, nomeZonaNON As String, nomeDB As String)
        On Error Resume Next
        ' A negative id is treated as its positive value, e.g. −4 becomes 4; zero ends here.
        ' Math.Abs of Integer.MinValue overflows, that error is skipped, and the value, still
        ' negative, also ends here.
        IDZonaNON = Math.Abs(IDZonaNON)
        If IDZonaNON <= 0 Then Exit Sub

        ' The write connection is shared by the row delete and both dispersion deletes, and closed
        ' only at the end.
        Dim connection = TERMOLOG.Archivi.clHelperDBSqlCE.getConnectionWrite(nomeDB)
        Using cmd = connection.CreateCommand
            cmd.CommandText = "DELETE FROM ZoneNonRiscaldate WHERE IdZonaN = " & IDZonaNON
            cmd.ExecuteNonQuery()
        End Using

        ' Deleted by id here and by name at the end, so both ways of linking a dispersion to the
        ' zone are cleared.
        clCollezioneDispersioni_11300.CancellaDispersioniNon(connection, IDZonaNON)
        ' Each collection is cleaned separately; under Resume Next a failure in one does not stop
        ' the others.
        Edificio.Tubazioni_ACQUA_Utenza_Secondario_H.EliminaTubazioni_EliminataZonaConfinante_2013(IDZonaNON)
        Edificio.Tubazioni_ACQUA_Terziario_H.EliminaTubazioni_EliminataZonaConfinante_2013(IDZonaNON)
        Edificio.Tubazioni_ACQUA_Utenza_Secondario_W.EliminaTubazioni_EliminataZonaConfinante_2013(IDZonaNON)
        Edificio.Tubazioni_ACQUA_Utenza_Secondario_C.EliminaTubazioni_EliminataZonaConfinante_2013(IDZonaNON)
        Edificio.Tubazioni_ACQUA_Terziario_C.EliminaTubazioni_EliminataZonaConfinante_2013(IDZonaNON)
        ' Each W system has its own distribution pipes, which are checked one by one.
        For Each sis In Edificio.SistemiImpiantistici_W
            sis.Distribuzione.Tubazioni.EliminaTubazioni_EliminataZonaConfinante_2013(IDZonaNON)
        Next
        Edificio.Tubazioni_ARIA_Utenza_Secondario_H.EliminaTubazioni_EliminataZNR_Serra(IDZonaNON)
        Edificio.Tubazioni_ARIA_Utenza_Secondario_C.EliminaTubazioni_EliminataZNR_Serra(IDZonaNON)

        ' Needs the zone's name in addition to its id because these dispersions are found by name.
        clCollezioneDispersioni_11300.CancellaDispersioni(connection, nomeZonaNON)
        connection.Close()
        connection = Nothing
    End Sub
#End Region

#Region "ReadWriteXml"
    ''' <summary>
    ''' Reads the layout WriteXml produces, starting at the enclosing clZonaConfinante start
    ''' element, which WriteXml itself does not write. Optional elements are read only when the
    ''' reader is positioned on them, so older files without them still load.
    ''' </summary>
    Public Sub ReadXml(reader As System.Xml.XmlReader)
        On Error Resume Next
        ' Read errors are skipped line by line, so a malformed element leaves the matching
        ' property unchanged and reading goes on from wherever the reader stopped.
        reader.ReadStartElement("clZonaConfinante")
        Me.Id = CInt(Val(reader.ReadElementString("Id")))
        Me.Descrizione = reader.ReadElementString("Descrizione")
        Me.VolumeNetto = CDbl(Val(reader.ReadElementString("VolumeNetto")))
        ' Optional: skipped when absent, leaving the current value.
        If reader.Name = "boolGeometriaGrafica" Then Me.boolGeometriaGrafica = CBool(reader.ReadElementString("boolGeometriaGrafica"))
        Me.RicambiAria = CDbl(Val(reader.ReadElementString("RicambiAria")))
        'è deprecato .. lo leggo ma non lo uso
        If reader.Name = "serraSolare" Then reader.ReadElementString("serraSolare")

        Me.listindexAmbienteConfinante = CInt(Val(reader.ReadElementString("listindexAmbienteConfinante")))

        If reader.Name = "GUID" Then Me.GUID = CStr(reader.ReadElementString("GUID"))
        If reader.Name = "ConsideraApportiSolari" Then Me.ConsideraApportiSolari = CBool(reader.ReadElementString("ConsideraApportiSolari"))


        ' The greenhouse block carries only month names and numbers; everything read from it is
        ' thrown away, but it must be consumed to reach the dispersions nested inside it.
        reader.ReadStartElement("Apporti_SerreSolari")

        'Vanno lette le dispersioni perche' non sono sempre a zero.
        'Se non lo faccio rischio di ereditare delle dispersioni vecchia versione vecchia 10300
        Dim dispersione As clDispersione_11300
        ' Older layout with Mese elements directly under the block; WriteXml never writes it, so
        ' with its own output this loop does not run.
        While reader.Name = "Mese"
            reader.ReadStartElement("Mese")
            'Lo lascio per retrocompatibilita
            Dim nMese As Short = CShort(Val(reader.ReadElementString("NumeroMese")))
            reader.ReadEndElement()
        End While
        ' Twelve months plus a Totali element, read and discarded to keep the reader in step.
        reader.ReadStartElement("Riscaldamento")
        While reader.Name = "Mese"
            reader.ReadStartElement("Mese")
            Dim sNomeMese As String = reader.ReadElementString("NomeMese")
            Dim nMese As Short = CShort(Val(reader.ReadElementString("NumeroMese")))
            reader.ReadEndElement()
        End While
        ' Closes Totali first and then Riscaldamento; the same pair follows for Raffrescamento.
        reader.ReadStartElement("Totali")
        Dim nTotale As String = reader.ReadElementString("Totale")
        reader.ReadEndElement()
        reader.ReadEndElement()

        reader.ReadStartElement("Raffrescamento")
        While reader.Name = "Mese"
            reader.ReadStartElement("Mese")
            Dim sNomeMese As String = reader.ReadElementString("NomeMese")
            Dim nMese As Short = CShort(Val(reader.ReadElementString("NumeroMese")))
            reader.ReadEndElement()
        End While
        reader.ReadStartElement("Totali")
        Dim sTotale As String = reader.ReadElementString("Totale")
        reader.ReadEndElement()
        reader.ReadEndElement()


        ' A fresh collection is created so that no dispersions from before the read remain, and
        ' each Dispersione element adds one entry.
        collDispersioni = New clCollezioneDispersioni_11300(progettoCorrente, folderTemp)
        reader.ReadStartElement("Dispersioni")
        While reader.Name = "Dispersione"
            reader.ReadStartElement("Dispersione")
            dispersione = New clDispersione_11300()
            dispersione.ReadXml(reader)
            collDispersioni.Add(dispersione)
            dispersione = Nothing
            reader.ReadEndElement()
        End While
        ' The first end element closes Dispersioni and the second closes Apporti_SerreSolari,
        ' which encloses it.
        reader.ReadEndElement()
        reader.ReadEndElement()
        ' Consumes the wrapper's end tag only when the reader is really on it, so a caller that
        ' closes the wrapper itself still works.
        If reader.Name = "clZonaConfinante" AndAlso reader.NodeType = Xml.XmlNodeType.EndElement Then
            reader.ReadEndElement()
        End If
    End Sub

    ''' <summary>
    ''' Writes the zone's content without a wrapper element; the caller must write the enclosing
    ''' clZonaConfinante element that ReadXml expects.
    ''' </summary>
    Public Sub WriteXml(writer As System.Xml.XmlWriter)
        On Error Resume Next
        ' Str gives a leading space for non-negative numbers, e.g. " 5"; ReadXml parses with Val,
        ' which skips leading spaces.
        writer.WriteElementString("Id", CStr(Str(Me.Id)))
        writer.WriteElementString("Descrizione", Me.Descrizione)
        writer.WriteElementString("VolumeNetto", CStr(Str(Format(Me.VolumeNetto, "#,##0.00"))))
        writer.WriteElementString("boolGeometriaGrafica", CStr(Me.boolGeometriaGrafica))
        writer.WriteElementString("RicambiAria", CStr(Str(Format(Me.RicambiAria, "#,##0.00"))))
        ' Written only so the file keeps its old shape; ReadXml reads and discards it, and the
        ' zone type itself is not stored in XML.
        writer.WriteElementString("serraSolare", CStr(Str(EUnaSerraSolare)))
        writer.WriteElementString("listindexAmbienteConfinante", CStr(Str(Format(listindexAmbienteConfinante, "0"))))
        writer.WriteElementString("GUID", GUID)
        writer.WriteElementString("ConsideraApportiSolari", CStr(Str(ConsideraApportiSolari)))

        'Metto delle dispersioni finte a zero
        writer.WriteStartElement("Apporti_SerreSolari")

        ' Twelve placeholder months using culture-specific names from MonthName; the reader
        ' ignores the names, so the culture does not affect loading.
        writer.WriteStartElement("Riscaldamento")
        For idxMese As Int16 = 1 To 12
            writer.WriteStartElement("Mese")
            writer.WriteElementString("NomeMese", MonthName(idxMese))
            writer.WriteElementString("NumeroMese", CStr(Str(idxMese)))
            writer.WriteEndElement()
        Next
        writer.WriteStartElement("Totali")
        writer.WriteElementString("Totale", "TOTALE")
        writer.WriteEndElement()
        writer.WriteEndElement()

        writer.WriteStartElement("Raffrescamento")
        For idxMese As Integer = 1 To 12
            writer.WriteStartElement("Mese")
            writer.WriteElementString("NomeMese", MonthName(idxMese))
            writer.WriteElementString("NumeroMese", CStr(Str(idxMese)))
            writer.WriteEndElement()
        Next
        writer.WriteStartElement("Totali")
        writer.WriteElementString("Totale", "TOTALE")
        writer.WriteEndElement()
        writer.WriteEndElement()

        ' Dispersioni is written inside Apporti_SerreSolari, the nesting ReadXml relies on; a
        ' Nothing collection gives an empty element.
        writer.WriteStartElement("Dispersioni")
        If collDispersioni IsNot Nothing Then
            For Each disp In collDispersioni
                writer.WriteStartElement("Dispersione")
                disp.WriteXml(writer)
                writer.WriteEndElement()
            Next
        End If
        writer.WriteEndElement()

        ' Closes Apporti_SerreSolari, which was opened before Riscaldamento.
        writer.WriteEndElement()

    End Sub

    ''' <summary>
    ''' Deep copy by binary serialization round trip: the copy gets its own dispersions, lighting
    ''' data and project graph, with nothing shared with the original.
    ''' </summary>
    Public Function Clone() As Object Implements System.ICloneable.Clone
        Dim stream As New System.IO.MemoryStream
        Dim b As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
        b.Serialize(stream, Me)
        stream.Seek(0, System.IO.SeekOrigin.Begin)
        ' Rewinding the stream to its start before Deserialize lets the formatter read what was
        ' just written.
        Dim ris As clZonaConfinante = CType(b.Deserialize(stream), clZonaConfinante)
        stream.Close()
        Return ris
    End Function

#End Region


End Class
End Namespace

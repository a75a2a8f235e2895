' Holds, as shared state, the connections and schema helpers for three databases: the main
' archive, the fire-safety prototype and the current report. The archive and prototype
' connections, and the objects wrapping them, are created lazily on first access and then reused.
' The report connection exists only after SettaConnessioneRelazione, which copies the prototype
' file into the report folder when needed, so CreaPrototipo should run first. The update checks
' run the matching AggiornamentoAntincendio only when it reports that an update is available.
Imports LOGICAL_ArchivioBase.SQL
Imports LOGICAL_ControlliBase.Controlli
Imports LOGICAL_Strumenti.Enumeratori.Archivio
Imports LOGICAL_Strumenti.Utility.Enumeratori.Enumeratori
Imports System.IO
Imports TERMOLOG.Strumenti

Namespace Antincendio
Public Class clArchivioAntincendio

#Region "Variabili Private"

    Private Shared connArchivio As Connessione

    Private Shared connProtRel As Connessione

    ''' <summary>
    ''' Stays Nothing until SettaConnessioneRelazione assigns it, because ConnectionRelazione never
    ''' creates it on demand.
    ''' </summary>
    Private Shared connRel As Connessione

    Private Shared archivioPrototipo As ArchivioAntincendio
    Private Shared archivioRelazione As ArchivioAntincendio

    Private Shared aggPrototipo As AggiornamentoAntincendio
    Private Shared aggRelazione As AggiornamentoAntincendio

#End Region

#Region "Costruttori"

    ''' <summary>
    ''' Private, so the class is used only through its shared members.
    ''' </summary>
    Private Sub New()

    End Sub

#End Region

#Region "Proprietà shared"

    Public Shared ReadOnly Property ConnectionArchivio() As Connessione
        Get
            If connArchivio Is Nothing Then connArchivio = New Connessione(clHelperDBSqlCE.getConnectionString(Programma.Nome_db))
            Return connArchivio
        End Get
    End Property

    Public Shared ReadOnly Property ConnectionPrototipoRelazione() As Connessione
        Get
            If connProtRel Is Nothing Then connProtRel = New Connessione(clHelperDBSqlCE.getConnectionString(Programma.Nome_dbAntincendio))
            Return connProtRel
        End Get
    End Property

    Public Shared ReadOnly Property ConnectionRelazione() As Connessione
        Get
            Return connRel
        End Get
    End Property

    Public Shared ReadOnly Property TabellePrototipo() As ArchivioAntincendio
        Get
            If archivioPrototipo Is Nothing Then
                archivioPrototipo = New ArchivioAntincendio(ConnectionPrototipoRelazione)
            End If

            Return archivioPrototipo
        End Get
    End Property

    ''' <summary>
    ''' If this is read before SettaConnessioneRelazione, it caches an archive built on a Nothing
    ''' connection until that method replaces it; AggiornamentoRelazione behaves the same way.
    ''' </summary>
    Public Shared ReadOnly Property TabelleRelazione() As ArchivioAntincendio
        Get
            If archivioRelazione Is Nothing Then
                archivioRelazione = New ArchivioAntincendio(ConnectionRelazione)
            End If

            Return archivioRelazione
        End Get
    End Property

    Public Shared ReadOnly Property AggiornamentoPrototipo() As AggiornamentoAntincendio
        Get
            If aggPrototipo Is Nothing Then
                aggPrototipo = New AggiornamentoAntincendio(ConnectionPrototipoRelazione)
            End If

            Return aggPrototipo
        End Get
    End Property

    Public Shared ReadOnly Property AggiornamentoRelazione() As AggiornamentoAntincendio
        Get
            If aggRelazione Is Nothing Then
                aggRelazione = New AggiornamentoAntincendio(ConnectionRelazione)
            End If

            Return aggRelazione
        End Get
    End Property

#End Region

#Region "Funzioni Shared"

    Public Shared Sub CreaPrototipo(Optional ByVal progress As LogicalProgress = Nothing)
        On Error Resume Next

        ' An existing prototype database is never rebuilt; tables are created only right after
        ' Database_Crea reports success.
        If ConnectionPrototipoRelazione.Database_Esiste Then Return

        If Not ConnectionPrototipoRelazione.Database_Crea Then Return

        CreaTabellePrototipo(progress)
    End Sub

    Public Shared Sub Ricarica()
        TabelleRelazione.Ricarica(ConnectionRelazione)
    End Sub

    Public Shared Sub ControllaAggiornamenti(Optional ByVal progress As LogicalProgress = Nothing)
        ' An up-to-date prototype is left untouched, so calling this again has no effect until a
        ' new update is reported.
        If AggiornamentoPrototipo.AggiornamentoDisponibile Then AggiornamentoPrototipo.Aggiorna(progress)
    End Sub

    Public Shared Sub ControllaAggiornamentiRelazione(Optional ByVal progress As LogicalProgress = Nothing)
        If AggiornamentoRelazione.AggiornamentoDisponibile Then AggiornamentoRelazione.Aggiorna(progress)
    End Sub

    Public Shared Sub SettaConnessioneRelazione(ByVal folder As String)
        ' The report database starts as a file copy of the prototype and is copied only when the
        ' target path has no file, so an existing report keeps its data.
        Dim percorso As String = LOGICAL_Strumenti.Programma.Archivio.RelazioneSCH(folder)

        'Creo solo il database
        If Not File.Exists(percorso) Then File.Copy(Programma.Nome_dbAntincendio, percorso)

        connRel = New Connessione(clHelperDBSqlCE.getConnectionString(percorso))

        ' Both objects are rebuilt unconditionally, so they point to the new connection and not to
        ' a previous report folder.
        archivioRelazione = New ArchivioAntincendio(ConnectionRelazione)
        aggRelazione = New AggiornamentoAntincendio(ConnectionRelazione)

        TabelleRelazione.Ricarica(ConnectionRelazione)
    End Sub

    ''' <summary>
    ''' Creates ten tables in a fixed order and advances the progress after each one, which is why
    ''' Maximum is 10.
    ''' </summary>
    Private Shared Sub CreaTabellePrototipo(Optional ByVal progress As LogicalProgress = Nothing)
        On Error Resume Next

        If progress IsNot Nothing Then
            progress.Value = 0
            progress.Maximum = 10
        End If

        Dim query As String = String.Empty

        query = LOGICAL_Archivio.Logical.Versione.QueryCreazione
        ConnectionPrototipoRelazione.Tabella_Crea(GetEnumDescription(TABELLA.Logical_Versione), query, False)
        If progress IsNot Nothing Then progress.Avanza(0, "")

        query = LOGICAL_Archivio.Logical.UltimaModifica.QueryCreazione
        ConnectionPrototipoRelazione.Tabella_Crea(GetEnumDescription(TABELLA.Logical_UltimaModifica), query, False)
        If progress IsNot Nothing Then progress.Avanza(0, "")

        query = Pratica.QueryCreazione
        ConnectionPrototipoRelazione.Tabella_Crea(GetEnumDescription(TABELLA.RelAnt_Pratica), query, False)
        If progress IsNot Nothing Then progress.Avanza(0, "")

        query = Sezione.QueryCreazione
        ConnectionPrototipoRelazione.Tabella_Crea(GetEnumDescription(TABELLA.RelAnt_Sezione), query, False)
        If progress IsNot Nothing Then progress.Avanza(0, "")

        query = Deroga.QueryCreazione
        ConnectionPrototipoRelazione.Tabella_Crea(GetEnumDescription(TABELLA.RelAnt_Deroga), query, False)
        If progress IsNot Nothing Then progress.Avanza(0, "")

        ' TABELLA MATERIALI
        query = Materiale.QueryCreazione
        ' Materials are created before CaricoIncendio and CaricoIncendioAnalisi, because the
        ' analysis table's foreign keys reference both the products and CaricoIncendio tables.
        ConnectionPrototipoRelazione.Tabella_Crea(GetEnumDescription(TABELLA.NOMASTRI_Prodotti), query, False)
        If progress IsNot Nothing Then progress.Avanza(0, "")

        query = CaricoIncendio.QueryCreazione
        ConnectionPrototipoRelazione.Tabella_Crea(GetEnumDescription(TABELLA.RelAnt_CaricoIncendio), query, False)
        If progress IsNot Nothing Then progress.Avanza(0, "")

        query = CaricoIncendioAnalisi.QueryCreazione
        ConnectionPrototipoRelazione.Tabella_Crea(GetEnumDescription(TABELLA.RelAnt_CaricoIncendioAnalisi), query, False)
        If progress IsNot Nothing Then progress.Avanza(0, "")

        query = Allegato.QueryCreazione
        ConnectionPrototipoRelazione.Tabella_Crea(GetEnumDescription(TABELLA.Termo_Allegati), query, False)
        If progress IsNot Nothing Then progress.Avanza(0, "")

        query = AllegatoFotografico.QueryCreazione
        ConnectionPrototipoRelazione.Tabella_Crea(GetEnumDescription(TABELLA.Relazione_AllegatoFotografico), query, False)
        If progress IsNot Nothing Then progress.Avanza(0, "")

        ConnectionPrototipoRelazione.Chiudi()

        ' After closing the connection, this writes version number 0, with a table-creation note,
        ' into the version table created first.
        LOGICAL_Archivio.Logical.Versione.SetNrVersione(ConnectionPrototipoRelazione, 0, "Creazione tabelle")
        If progress IsNot Nothing Then progress.Avanza(0, "")
    End Sub

#End Region

End Class
End Namespace

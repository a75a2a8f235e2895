' Sets up the fire-safety archive database with three classes: a schema updater tied to version
' number 0, a LINQ to SQL data context that exposes one table per mapped entity type, and a
' wrapper that owns one such context. ArchivioAntincendio is built from a connection string or a
' Connessione and hands most table properties straight through to its current context. It swaps
' contexts through Ricarica, closing the previous connection first. Changes to tables obtained
' from the wrapper are saved only when SubmitChanges is called on it.
Imports LOGICAL_ArchivioBase.SQL
Imports LOGICAL_ArchivioBase.LINQ
Imports System.Data.Linq
Imports System.Windows.Forms

Namespace Antincendio

  Public Class AggiornamentoAntincendio
    Inherits LOGICAL_Archivio.Base.Aggiornamento

    ''' <summary>
    ''' Schema version this updater targets, passed to the base Aggiornamento together with the
    ''' connection.
    ''' </summary>
    Private Const NR_VERSIONE As UShort = 0

    Public Sub New(Connection As Connessione)
      MyBase.New(NR_VERSIONE, Connection)
    End Sub

    Public Sub New(ConnectionString As String)
      MyBase.New(NR_VERSIONE, ConnectionString)
    End Sub

    ''' <summary>
    ''' True when the connection's database path equals the program's Nome_dbAntincendio, compared
    ''' ignoring case under the current culture.
    ''' </summary>
    Private ReadOnly Property IsPrototipo As Boolean
      Get
        Return MyBase.Connection.PercorsoDB.Equals(TERMOLOG.Strumenti.Programma.Nome_dbAntincendio, StringComparison.CurrentCultureIgnoreCase)
      End Get
    End Property

    ''' <summary>
    ''' There are no Case branches, so every requested version falls to Case Else and reports False.
    ''' </summary>
    Protected Overrides Function Aggiorna(ByVal nrVersione As System.UInt16, Optional ByVal progress As LOGICAL_ControlliBase.Controlli.LogicalProgress = Nothing) As Boolean

      ' Comandi specifici

      ' nrVersione sara` piu` alto rispetto NR_VERSIONE

      Select Case nrVersione


        Case Else
          Return False
      End Select

    End Function

  End Class

  ''' <summary>
  ''' Holds at most one DataContextAntincendio at a time. The table properties read it directly, so
  ''' a context must exist before they are used.
  ''' </summary>
  Public Class ArchivioAntincendio

    Private dataContext As DataContextAntincendio

    Public Sub New(fileOrServerOrConnection As String)
      Me.Ricarica(fileOrServerOrConnection)
    End Sub

    Public Sub New(Connection As Connessione)
      Me.Ricarica(Connection)
    End Sub

    ''' <summary>
    ''' Closes the old context's connection before replacing it, so a reload does not leave the
    ''' previous connection open.
    ''' </summary>
    Friend Sub Ricarica(fileOrServerOrConnection As String)
      If Me.dataContext IsNot Nothing Then Me.dataContext.Connection.Close()
      Me.dataContext = New DataContextAntincendio(fileOrServerOrConnection)
    End Sub

    ''' <summary>
    ''' When Connection is Nothing, the old connection is still closed but no new context is
    ''' created, and the previous, closed context stays assigned.
    ''' </summary>
    Friend Sub Ricarica(ByVal Connection As Connessione)
      If Me.dataContext IsNot Nothing Then Me.dataContext.Connection.Close()
      If Connection IsNot Nothing Then Me.dataContext = New DataContextAntincendio(Connection)
    End Sub

    ''' <summary>
    ''' Does nothing when no context exists; otherwise it sends the inserts, updates and deletes the
    ''' context is tracking.
    ''' </summary>
    Public Sub SubmitChanges()
      If Me.dataContext Is Nothing Then Return
      Me.dataContext.SubmitChanges()
    End Sub

#Region " DB Proprieta` "

    Public ReadOnly Property Versioni As Table(Of LOGICAL_Archivio.Logical.Versione)
      Get
        Return Me.dataContext.Versioni
      End Get
    End Property

    Public ReadOnly Property UltimeModifiche As Table(Of LOGICAL_Archivio.Logical.UltimaModifica)
      Get
        Return Me.dataContext.UltimeModifiche
      End Get
    End Property

    Public ReadOnly Property Materiali As Table(Of Materiale)
      Get
        Return Nothing
      End Get
    End Property

    Public ReadOnly Property Allegati As Table(Of Allegato)
      Get
        Return Me.dataContext.Allegati
      End Get
    End Property

    Public ReadOnly Property AllegatiFotografici As Table(Of AllegatoFotografico)
      Get
        Return Me.dataContext.AllegatiFotografici
      End Get
    End Property


    Public ReadOnly Property Pratica As Table(Of Pratica)
      Get
        Return Me.dataContext.Pratica
      End Get
    End Property

    Public ReadOnly Property Sezioni As Table(Of Sezione)
      Get
        Return Me.dataContext.Sezioni
      End Get
    End Property

    Public ReadOnly Property Deroghe As Table(Of Deroga)
      Get
        Return Me.dataContext.Deroghe
      End Get
    End Property

    Public ReadOnly Property CarichiIncendio As Table(Of CaricoIncendio)
      Get
        Return Me.dataContext.CarichiIncendio
      End Get
    End Property

    Public ReadOnly Property CarichiIncendioAnalisi As Table(Of CaricoIncendioAnalisi)
      Get
        Return Me.dataContext.CarichiIncendioAnalisi
      End Get
    End Property


#End Region

  End Class

  ''' <summary>
  ''' Each property calls GetTable, which finds the backing table from the Table attribute on the
  ''' entity class, for example Allegato to Allegati and AllegatoFotografico to Foto.
  ''' </summary>
  <Global.System.Data.Linq.Mapping.Database(Name:="relazione")> _
  Public Class DataContextAntincendio
    Inherits LOGICAL_ArchivioBase.LINQ.DataContext

    Public Sub New(fileOrServerOrConnection As String)
      MyBase.New(fileOrServerOrConnection)
    End Sub

    Public Sub New(Connection As Connessione)
      MyBase.New(Connection)
    End Sub

    Public ReadOnly Property Versioni As Table(Of LOGICAL_Archivio.Logical.Versione)
      Get
        Return Me.GetTable(Of LOGICAL_Archivio.Logical.Versione)()
      End Get
    End Property

    Public ReadOnly Property UltimeModifiche As Table(Of LOGICAL_Archivio.Logical.UltimaModifica)
      Get
        Return Me.GetTable(Of LOGICAL_Archivio.Logical.UltimaModifica)()
      End Get
    End Property


    Public ReadOnly Property Materiali As Table(Of Materiale)
      Get
        Return Me.GetTable(Of Materiale)()
      End Get
    End Property

    Public ReadOnly Property Allegati As Table(Of Allegato)
      Get
        Return Me.GetTable(Of Allegato)()
      End Get
    End Property

    Public ReadOnly Property AllegatiFotografici As Table(Of AllegatoFotografico)
      Get
        Return Me.GetTable(Of AllegatoFotografico)()
      End Get
    End Property

    Public ReadOnly Property Pratica As Table(Of Pratica)
      Get
        Return Me.GetTable(Of Pratica)()
      End Get
    End Property

    Public ReadOnly Property Sezioni As Table(Of Sezione)
      Get
        Return Me.GetTable(Of Sezione)()
      End Get
    End Property

    Public ReadOnly Property Deroghe As Table(Of Deroga)
      Get
        Return Me.GetTable(Of Deroga)()
      End Get
    End Property

    Public ReadOnly Property CarichiIncendio As Table(Of CaricoIncendio)
      Get
        Return Me.GetTable(Of CaricoIncendio)()
      End Get
    End Property

    Public ReadOnly Property CarichiIncendioAnalisi As Table(Of CaricoIncendioAnalisi)
      Get
        Return Me.GetTable(Of CaricoIncendioAnalisi)()
      End Get
    End Property

  End Class

End Namespace

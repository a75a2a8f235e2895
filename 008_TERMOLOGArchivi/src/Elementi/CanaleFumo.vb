' Represents one flue-pipe record of the archive as properties that mirror its database columns.
' RetrieveFromDb fetches a row through ArchivioGenerale.DACanaleFumo and copies it into the
' properties via RecuperaDatiFromRow. WriteOnDB fills that class's parameterized SQL CE command
' and either inserts or updates, choosing by whether ID is still 0. The inherited ReadCampiBase
' and WriteCampiBase handle the base fields before the specific ones. Failures are logged and
' reported as False rather than thrown.
Imports System.Data.SqlServerCe
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi.Elementi

Namespace Elementi
    Public Class CanaleFumo
        Inherits ElementoBase

        ''' <summary>
        ''' Stored in the Tipo column as its integer value; TipoToString gives the matching label.
        ''' </summary>
        Public Enum TipoTubo
            Monostrato
            Multistrato
        End Enum

        ''' <summary>
        ''' Members take implicit values 0 to 10 in declaration order and are stored as those
        ''' integers, so reordering them changes the meaning of existing rows; the Description text
        ''' is the display label.
        ''' </summary>
        Public Enum E_MATERIALE
            <System.ComponentModel.Description("Acciaio saldato")> ACCIAIO_SALDATO
            <System.ComponentModel.Description("Vetro")> VETRO
            <System.ComponentModel.Description("Plastica")> PLASTICA
            <System.ComponentModel.Description("Alluminio")> ALLUMINIO
            <System.ComponentModel.Description("Rivestimento ceramico")> CERAMICA
            <System.ComponentModel.Description("Mattoni")> MATTONI
            <System.ComponentModel.Description("Metallo saldato")> METALLO_SALDATO
            <System.ComponentModel.Description("Cemento")> CEMENTO
            <System.ComponentModel.Description("Fibrocemento")> FIBROCEMENTO
            <System.ComponentModel.Description("Muratura")> MURATURA
            <System.ComponentModel.Description("Metallo corrugato")> METALLO_CORRUGATO
        End Enum

        ''' <summary>
        ''' Values are fixed explicitly, so stored integers 0, 1 and 2 keep their meaning even if
        ''' members are reordered.
        ''' </summary>
        Public Enum E_FORMA
            <System.ComponentModel.Description("Circolare")> CIRCOLARE = 0
            <System.ComponentModel.Description("Rettangolare")>   RETTANGOLARE = 1
            <System.ComponentModel.Description("Ellittica")>   ELLITTICA = 2
        End Enum


        ''' <summary>
        ''' Any value that is not one of the two members, for example CType(5, TipoTubo), yields an
        ''' empty string.
        ''' </summary>
        Public Shared Function TipoToString(servizio As TipoTubo) As String
            Select Case servizio
                Case TipoTubo.Monostrato
                    Return "Monostrato"
                Case TipoTubo.Multistrato
                    Return "Multistrato"
                Case Else
                    Return ""
            End Select
        End Function

        ''' <summary>
        ''' Strati starts as an empty string, so a record written before it is set sends "" instead
        ''' of Nothing; the other string properties stay Nothing until assigned.
        ''' </summary>
        Public Sub New()
            MyBase.New("IDCanaleFumo")
            Strati = ""
        End Sub
        ''' <summary>
        ''' Proprieta'/Colonna Archivio: Nome
        ''' </summary>
        Public Property Nome As String
        ''' <summary>
        ''' Proprieta'/Colonna Archivio: Modello
        ''' </summary>
        Public Property Modello As String
        ''' <summary>
        ''' Proprieta'/Colonna Archivio: Codice
        ''' </summary>
        Public Property Codice As String
        ''' <summary>
        ''' Proprieta'/Colonna Archivio: Tipo
        ''' </summary>
        Public Property Tipo As TipoTubo
        ''' <summary>
        ''' Proprieta'/Colonna Archivio: Forma
        ''' </summary>
        Public Property Forma As E_FORMA
        ''' <summary>
        ''' Proprieta'/Colonna Archivio: Spessore
        ''' </summary>
        Public Property Spessore As Single
        ''' <summary>
        ''' Proprieta'/Colonna Archivio: FiInt
        ''' </summary>
        Public Property FiInt As Single
        ''' <summary>
        ''' Proprieta'/Colonna Archivio: FiEst
        ''' </summary>
        Public Property FiEst As Single
        ''' <summary>
        ''' Proprieta'/Colonna Archivio: Resistenza
        ''' </summary>
        Public Property Resistenza As Single
        ''' <summary>
        ''' Proprieta'/Colonna Archivio: Rugosita
        ''' </summary>
        Public Property Rugosita As Single
        ''' <summary>
        ''' Proprieta'/Colonna Archivio: PressioneMax
        ''' </summary>
        Public Property PressioneMax As Single


        ''' <summary>
        ''' These three also map to the columns of the same names, read and written below like the
        ''' documented properties.
        ''' </summary>
        Public Property TemperaturaMax As Single
        Public Property Materiale As E_MATERIALE
        Public Property Strati As String
        ''' <summary>
        ''' Proprieta'/Colonna Archivio: IDProduttore
        ''' </summary>
        Public Property IDProduttore As Integer

        Public Function RetrieveFromDb(IDCanale As Integer) As Boolean
            ' If the lookup throws, the assignment is skipped, row stays Nothing and the method
            ' returns False instead of raising.
            On Error Resume Next
            Dim row As DataRow = ArchivioGenerale.DACanaleFumo.GetCanaleFumo(Strumenti.Programma.Nome_db(), IDCanale)
            RetrieveFromDb = RecuperaDatiFromRow(row)
        End Function

        Private Function RecuperaDatiFromRow(row As DataRow) As Boolean
            Dim esito As Boolean
            ' A missing row or a table without columns counts as not found.
            If row Is Nothing OrElse row.Table.Columns.Count = 0 Then
                esito = False
            Else
                Try
                    ' Fields are assigned one by one, so if a later conversion fails (for example
                    ' a DBNull value), the properties already set keep their new values while the
                    ' method returns False.
                    ReadCampiBase(row)
                    Nome = CStr(row("Nome"))
                    Modello = CStr(row("Modello"))
                    IDProduttore = CInt(row("IDProduttore"))
                    ' Casting to an enum does not check range, so a stored integer with no
                    ' matching member is kept as it is.
                    Tipo = CType(row("Tipo"), TipoTubo)
                    Forma = CType(row("Forma"), E_FORMA)
                    FiInt = CSng(row("FiInt"))
                    Spessore = CSng(row("Spessore"))
                    FiEst = CSng(row("FiEst"))
                    Resistenza = CSng(row("Resistenza"))
                    Rugosita = CSng(row("Rugosita"))
                    PressioneMax = CSng(row("PressioneMax"))
                    TemperaturaMax = CSng(row("TemperaturaMax"))
                    Codice = CStr(row("Codice"))
                    Me.Materiale = CType(row("Materiale"), E_MATERIALE)
                    Strati = CStr(row("Strati"))
                    esito = True
                Catch ex As Exception
                    LogWriter.Log.WriteException(ex)
                    esito = False
                End Try
            End If
            Return esito
        End Function

        ''' <summary>
        ''' Uses the program's default database path.
        ''' </summary>
        Public Function WriteOnDB() As Boolean
            Return WriteOnDB(Strumenti.Programma.Nome_db())
        End Function

        Public Function WriteOnDB(nomeDB As String) As Boolean
            Try
            ' A missing database file returns False without logging anything.
            If Not System.IO.File.Exists(nomeDB) Then
                WriteOnDB = False
                Exit Function
            End If
            ' ID 0 marks a record that has not been saved yet; this must be read before InsertNew
            ' changes ID.
            Dim nuovo As Boolean = ID = 0
            Using cmd As SqlCeCommand = ArchivioGenerale.DACanaleFumo.GetCommandParameters()
                Dim parametri As SqlCeParameterCollection = cmd.Parameters
                WriteCampiBase(parametri, False)
                parametri("@IDProduttore").Value = IDProduttore
                parametri("@Nome").Value = Nome
                parametri("@Modello").Value = Modello
                parametri("@Tipo").Value = Tipo
                parametri("@Forma").Value = Forma
                parametri("@FiInt").Value = FiInt
                parametri("@Spessore").Value = Spessore
                parametri("@FiEst").Value = FiEst
                parametri("@Resistenza").Value = Resistenza
                parametri("@Rugosita").Value = Rugosita
                parametri("@PressioneMax").Value = PressioneMax
                parametri("@TemperaturaMax").Value = TemperaturaMax
                parametri("@Codice").Value = Codice
                parametri("@Materiale").Value = Me.Materiale
                parametri("@Strati").Value = Strati
                If nuovo Then
                    ' The key returned by the insert becomes ID, so a second call on the same
                    ' object takes the Update branch instead of inserting a duplicate.
                    ID = ArchivioGenerale.DACanaleFumo.InsertNew(nomeDB, cmd)
                Else
                    ArchivioGenerale.DACanaleFumo.Update(nomeDB, cmd)
                End If
            End Using
            ' Reached only if every step above succeeded; any exception, including one from the
            ' data-access calls, goes to the Catch, is logged and gives False.
            WriteOnDB = True
            Catch ex As Exception
                LogWriter.Log.WriteException(ex)
                WriteOnDB = False
            End Try
        End Function

    End Class
End Namespace

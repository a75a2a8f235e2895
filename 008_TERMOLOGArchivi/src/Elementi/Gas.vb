' Models a gas record with its heating values, relative density and family, and moves it to and
' from a database file through ArchivioGenerale.DAGas. Reading runs from RetrieveFromDb through
' DAGas.GetGas to RecuperaDatiFromRow, which copies the row's columns into the properties.
' WriteOnDB takes the reverse path: it fills command parameters from the properties and inserts or
' updates depending on whether ID is 0. The Wobbe indices are recomputed on each read from the
' stored heating values and density, and GetFamigliaFromWobbe maps an upper index onto a family.
Imports TERMOLOG.Archivi
#Region " Imports "

Imports System.IO
Imports TERMOLOG.Strumenti

#End Region

Namespace Global.TERMOLOG.Archivi.Elementi

    Public Class Gas

#Region " Enumerative "

        Enum FamigliaGas
            Nessuno = 0
            Primo
            Secondo
            Terzo
        End Enum

        ''' <summary>
        ''' Values outside the enum, which casting a stored integer can produce, give an empty
        ''' string.
        ''' </summary>
        Public Shared Function FamigliaToString(ByVal famiglia As FamigliaGas) As String

            Select Case famiglia
                Case FamigliaGas.Nessuno
                    Return "Nessuno"
                Case FamigliaGas.Primo
                    Return "1°"
                Case FamigliaGas.Secondo
                    Return "2°"
                Case FamigliaGas.Terzo
                    Return "3°"
                Case Else
                    Return ""
            End Select

        End Function

        ''' <summary>
        ''' Ranges are inclusive and leave gaps, so 35 or 60 yield Nessuno, as do zero and negative
        ''' values.
        ''' </summary>
        Public Shared Function GetFamigliaFromWobbe(ByVal indWobbeSup As Double) As FamigliaGas

            If indWobbeSup >= 22.5 AndAlso indWobbeSup <= 30 Then
                Return FamigliaGas.Primo
            ElseIf indWobbeSup >= 39 AndAlso indWobbeSup <= 55 Then
                Return FamigliaGas.Secondo
            ElseIf indWobbeSup >= 73.5 AndAlso indWobbeSup <= 87.5 Then
                Return FamigliaGas.Terzo
            Else
                Return FamigliaGas.Nessuno
            End If

        End Function

#End Region

#Region " Proprieta' calcolate "

        ReadOnly Property IndiceWobbeInf() As Double
            Get
                Return CalcolaIndiceWobbe(PotCalorificoInf, DensitàRelativa)
            End Get
        End Property

        ReadOnly Property IndiceWobbeSup() As Double
            Get
                Return CalcolaIndiceWobbe(PotCalorificoSup, DensitàRelativa)
            End Get
        End Property

        ''' <summary>
        ''' The heating value is divided by 1000 and then by the square root of the density, so
        ''' 40000 with density 0.64 gives 40 / 0.8 = 50, which GetFamigliaFromWobbe places in
        ''' Secondo. Zero or negative input returns 0, avoiding division by zero or a negative root.
        ''' </summary>
        Public Shared Function CalcolaIndiceWobbe(ByVal potereCalorifico As Double, ByVal densita As Double) As Double
            If potereCalorifico <= 0 OrElse densita <= 0 Then
                Return 0
            Else
                Return (potereCalorifico / 1000) / Math.Sqrt(densita)
            End If
        End Function

#End Region

        ''' <summary>
        ''' ID starts at 0, so WriteOnDB treats a fresh object as a new record to insert.
        ''' </summary>
        Sub New()
            Nome = ""
            ID = 0
        End Sub

#Region " Proprieta' "

        Property ID As Integer
        Property Nome As String
        Property Famiglia As FamigliaGas
        Property PotCalorificoInf As Double
        Property PotCalorificoSup As Double
        Property DensitàRelativa As Double
        Property ViscositàCinematica As Double
        Property MassaVolumica As Double

#End Region

#Region " Function accesso al DB "

        Function RetrieveFromDb(ByVal IDGas As Integer, ByVal nomeDB As String) As Boolean
            ' If GetGas fails, the row stays Nothing and the result is False rather than an
            ' exception.
            On Error Resume Next
            Dim rijDatiComformità As DataRow = ArchivioGenerale.DAGas.GetGas(nomeDB, IDGas)
            Return RecuperaDatiFromRow(rijDatiComformità)
        End Function

        ''' <summary>
        ''' A missing column or a DBNull value makes a conversion throw, which is logged and returns
        ''' False; properties assigned before the failing column keep their new values.
        ''' </summary>
        Private Function RecuperaDatiFromRow(ByVal row As DataRow) As Boolean
            If row Is Nothing OrElse row.Table.Columns.Count = 0 Then Return False

            Try

                ID = CInt(row("IDGas"))
                Nome = CStr(row("Nome"))
                Famiglia = CType(CInt(row("Famiglia")), FamigliaGas)
                PotCalorificoInf = CDbl(row("PotCalorificoInf"))
                PotCalorificoSup = CDbl(row("PotCalorificoSup"))
                DensitàRelativa = CDbl(row("Densita"))
                ViscositàCinematica = CDbl(row("Viscosita"))
                MassaVolumica = CDbl(row("Massa"))

                Return True

            Catch ex As Exception
                LogWriter.Log.WriteException(ex)
                Return False
            End Try
        End Function

        Public Function WriteOnDB(ByVal nomeDB As String) As Boolean
            On Error GoTo ErroreScrittura

            ' A missing database file returns False without logging.
            If Not File.Exists(nomeDB) Then Return False

            Dim isInserimento As Boolean = (ID = 0)
            Using cmd As System.Data.SqlServerCe.SqlCeCommand = ArchivioGenerale.DAGas.GetCommandParameters()

                With cmd.Parameters
                    .Item("@Nome").Value = Nome
                    .Item("@Famiglia").Value = CInt(Famiglia)
                    .Item("@PotCalorificoInf").Value = PotCalorificoInf
                    .Item("@PotCalorificoSup").Value = PotCalorificoSup
                    .Item("@Densita").Value = DensitàRelativa
                    .Item("@Viscosita").Value = ViscositàCinematica
                    .Item("@Massa").Value = MassaVolumica

                    If isInserimento Then
                        ' The key returned by the insert is kept in ID, so a later call updates
                        ' this row instead of inserting again.
                        ID = ArchivioGenerale.DAGas.InsertNew(nomeDB, cmd)
                    Else
                        .Item("@IDGas").Value = ID
                        ArchivioGenerale.DAGas.Update(nomeDB, cmd)
                    End If
                End With

            End Using
            Return True
' Only an error raised after On Error GoTo reaches this label; the normal path has already
' returned True.
ErroreScrittura:
            LogWriter.Log.WriteException(Err.GetException())
            Return False
        End Function

#End Region

    End Class

End Namespace

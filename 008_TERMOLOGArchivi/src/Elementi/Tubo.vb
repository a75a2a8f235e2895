' Represents a pipe catalogue entry and moves it between the object and DATubi. The entry holds
' material, diameters, wall thickness, roughness when new and used, thread, mass per metre, and
' producer and series links. RetrieveFromDb reads one row and copies every column after the
' ElementoBase fields. WriteOnDB fills the parameter set from DATubi.GetCommandParameters and
' chooses InsertNew for ID 0 or Update otherwise. Errors are logged and reported as False.
Imports TERMOLOG.Archivi.ArchivioGenerale
Imports TERMOLOG.Strumenti.LogWriter

Namespace Elementi
    Public Class Tubo
        Inherits ElementoBase
        ''' <summary>
        ''' These numbers are what WriteOnDB stores in the Materiale column and what reading
        ''' converts back, so existing members must keep their values.
        ''' </summary>
        Enum MaterialeTubo
            Acciaio = 0
            Rame = 1
            Polietilene = 2
        End Enum


        Public Property Nome As String = ""
        Public Property Descrizione As String = ""
        Public Property Materiale As MaterialeTubo
        Public Property DiamNominale As Double
        Public Property DiamInterno As Double
        Public Property Spessore As Double
        Public Property ScabrezzaNuovo As Double
        Public Property ScabrezzaUsato As Double
        Public Property Filettatura As String = ""
        Public Property MassaMetro As Double
        ''' <summary>
        ''' Both links stay -1 until they are set or read from a row.
        ''' </summary>
        Public Property IDProduttore As Integer = -1
        Public Property IDSerie As Integer = -1

        Public Sub New()
            MyBase.New("IDTubo")
        End Sub
        Public Function RetrieveFromDb(IDTubo As Integer, nomeDB As String) As Boolean
            On Error Resume Next

            Dim row As DataRow = DATubi.GetTubo(nomeDB, IDTubo)

            Return RecuperaDatiFromRow(row)
        End Function

        Private Function RecuperaDatiFromRow(row As DataRow) As Boolean
            If row Is Nothing OrElse row.Table.Columns.Count = 0 Then Return False
            Try
                ' Columns are read without null checks. A DBNull in any of them makes the
                ' conversion fail, and the exception is logged and False returned, leaving fields
                ' already assigned in place. For example, a null Filettatura leaves Nome through
                ' ScabrezzaUsato updated but MassaMetro and IDProduttore unchanged.
                ReadCampiBase(row)
                Me.Nome = row("Nome")
                Me.IDSerie = row("IDSerie")
                Me.Descrizione = row("Descrizione")
                Me.Materiale = row("Materiale")
                Me.DiamNominale = row("DiametroNominale")
                Me.DiamInterno = row("DiametroInterno")
                Me.Spessore = row("Spessore")
                Me.ScabrezzaNuovo = row("ScabrezzaNuovo")
                Me.ScabrezzaUsato = row("ScabrezzaUsato")
                Me.Filettatura = row("Filettatura")
                Me.MassaMetro = row("MassaMetro")
                Me.IDProduttore = row("IDProduttore")

                Return True
            Catch ex As Exception
                Log.WriteException(ex)
                Return False
            End Try
        End Function

        Public Function WriteOnDB(nomeDB As String) As Boolean
            ' Any runtime error jumps to ErroreScrittura, which logs it and returns False.
            On Error GoTo ErroreScrittura

            ' A missing database file returns False without logging.
            If Not IO.File.Exists(nomeDB) Then Return False

            Dim nuovo = (Me.ID = 0)
            Using cmd As SqlServerCe.SqlCeCommand = DATubi.GetCommandParameters()
                With cmd.Parameters
                    WriteCampiBase(cmd.Parameters, False)
                    .Item("@Nome").Value = Me.Nome
                    .Item("@IDSerie").Value = Me.IDSerie
                    .Item("@Descrizione").Value = Me.Descrizione
                    .Item("@Materiale").Value = CInt(Me.Materiale)
                    .Item("@DiametroNominale").Value = Me.DiamNominale
                    .Item("@DiametroInterno").Value = Me.DiamInterno
                    .Item("@Spessore").Value = Me.Spessore
                    .Item("@ScabrezzaNuovo").Value = Me.ScabrezzaNuovo
                    .Item("@ScabrezzaUsato").Value = Me.ScabrezzaUsato
                    .Item("@Filettatura").Value = Me.Filettatura
                    .Item("@MassaMetro").Value = Me.MassaMetro
                    .Item("@IDProduttore").Value = Me.IDProduttore
                End With

                If nuovo Then
                    ' The key returned by InsertNew is stored, so a later save updates this
                    ' record.
                    Me.ID = DATubi.InsertNew(nomeDB, cmd)
                Else
                    DATubi.Update(nomeDB, cmd)
                End If
            End Using

            ' Returning here keeps the success path from falling through into the error handler
            ' below.
            Return True
ErroreScrittura:
            Log.WriteException(Err.GetException())
            Return False
        End Function

    End Class
End Namespace

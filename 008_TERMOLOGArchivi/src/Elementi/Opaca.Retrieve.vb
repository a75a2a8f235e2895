' Loads a record of the Struttura table from a SQL Server CE file into this object, selected by
' description, by GUID or by id, and fills a summary grid with one row per layer. Each Retrieve
' method opens or reuses a connection, reads the first matching row and hands it to
' RecuperaDatiOpaca. It then records poldId and pCaricataDaDb, which RetrieveFromId checks so it
' can skip a repeated load. Errors are handled by On Error Resume Next, so success is judged from
' Err.Number after the load. Riempi_grigliaRiepilogoStruttura depends on Id and NomeDB being set
' beforehand, and it walks Struttura_Def and then Materiali for each layer.
Imports System.Data.SqlServerCe
Imports System.Diagnostics.CodeAnalysis
Imports System.Linq
Imports System.Windows.Forms
Imports System.Xml.Schema
Imports System.Xml.Serialization
Imports devDept.Geometry
Imports Syncfusion.Windows.Forms.Grid
Imports TERMOLOG.WordProcessor
Imports TXTextControl

Namespace Elementi

    Partial Public Class Opaca
        Inherits Base
        Implements IXmlSerializable


#Region " CARICAMENTO DATI                                                                             "
        ''' <summary>
        ''' A connection passed in by the caller stays open; one opened here from _pathDb is closed
        ''' at the end. SoloStruttura is passed straight through to RecuperaDatiOpaca.
        ''' </summary>
        Public Sub RetrieveFromDescrizione(ByVal _pathDb As String, ByVal _Descrizione As String,
                                           Optional ByVal SoloStruttura As Boolean = False,
                                           Optional ByVal connection As SqlCeConnection = Nothing)
            ' A failing statement is skipped while Err.Number keeps the error, and the load result
            ' is later judged from that value.
            On Error Resume Next
            NomeDB = _pathDb

            ' mustClose records ownership, so only a connection opened by this method is closed by
            ' it.
            Dim mustClose As Boolean
            If (connection Is Nothing) Then
                connection = clHelperDBSqlCE.getConnection(NomeDB)
                mustClose = True
            End If
            If connection Is Nothing OrElse connection.State = ConnectionState.Closed OrElse connection.State = ConnectionState.Broken Then
                Exit Sub
            End If
            Using cmd = connection.CreateCommand()
                Dim SQLstring = "SELECT * FROM Struttura WHERE descrizione=@descrizione"
                cmd.CommandText = SQLstring
                ' A Nothing description is sent as an empty string, so the query still runs and
                ' matches rows whose descrizione is empty.
                cmd.Parameters.AddWithValue("@descrizione", If(_Descrizione, ""))
                Dim rdr As SqlCeDataReader = cmd.ExecuteReader

                ' Only the first matching row is used when several rows share the description.
                If rdr.Read = True Then
                    RecuperaDatiOpaca(connection, rdr, SoloStruttura)
                    ' poldId and pCaricataDaDb are the cache keys that RetrieveFromId checks. The
                    ' flag is True only if no error was raised during the read.
                    poldId = Id
                    pCaricataDaDb = (Err.Number = 0)
                Else
                    ' Id 0 marks "not found": Riempi_grigliaRiepilogoStruttura then exits early,
                    ' and the cache check in RetrieveFromId never matches it.
                    Id = 0
                End If
                rdr.Close()
            End Using
            If mustClose Then connection.Close()
        End Sub
        ''' <summary>
        ''' Works like the lookup by description, but it always opens and closes its own connection
        ''' and loads the full data.
        ''' </summary>
        Public Sub RetrieveFromGUID(ByVal _pathDb As String, ByVal _GUID As String)
            On Error Resume Next
            NomeDB = _pathDb

            Dim connection = clHelperDBSqlCE.getConnection(NomeDB)
            Using cmd = connection.CreateCommand()
                Dim SQLstring = "SELECT * FROM Struttura WHERE [Guid]=@guid"
                cmd.CommandText = SQLstring
                cmd.Parameters.AddWithValue("@guid", If(_GUID, ""))
                Dim rdr As SqlCeDataReader = cmd.ExecuteReader

                If rdr.Read = True Then
                    RecuperaDatiOpaca(connection, rdr)
                    poldId = Id
                    pCaricataDaDb = (Err.Number = 0)
                Else
                    Id = 0
                End If
                rdr.Close()
            End Using
            connection.Close()
        End Sub

        ''' <summary>
        ''' Looks up by numeric id. When AncheAcustica is True, the acoustic data is loaded as well
        ''' on the same connection.
        ''' </summary>
        Public Sub RetrieveFromId(ByVal _pathDb As String, ByVal _Id As Integer,
                                  Optional ByVal AncheAcustica As Boolean = False,
                                  Optional ByVal connection As SqlCeConnection = Nothing)
            On Error Resume Next
            ' Skips the reload only when this same nonzero id was the last one read, from this same
            ' file, and the object still holds it: after a missing id (Id 0) or from another file it
            ' reads again.
            If pCaricataDaDb = True And _Id = poldId And _Id = Id And _Id <> 0 And _pathDb = NomeDB Then
                Exit Sub
            End If

            NomeDB = _pathDb
            ' Id is set before the query, so a missing row leaves Id at 0 instead of the old
            ' value.
            Id = _Id


            Dim mustClose As Boolean
            If (connection Is Nothing) Then
                connection = clHelperDBSqlCE.getConnection(NomeDB)
                mustClose = True
            End If
            If connection Is Nothing OrElse connection.State = ConnectionState.Closed OrElse connection.State = ConnectionState.Broken Then
                Exit Sub
            End If
            Using cmd = connection.CreateCommand()
                ' Math.Abs makes a negative id read the same row: -5 queries row 5 while Id stays
                ' -5, and -5 then becomes poldId.
                Dim SQLstring = "SELECT * FROM Struttura WHERE Idstruttura=" & Math.Abs(Id)
                cmd.CommandText = SQLstring
                Dim rdr As SqlCeDataReader = cmd.ExecuteReader

                If rdr.Read = True Then
                    RecuperaDatiOpaca(connection, rdr)
                    If AncheAcustica = True Then
                        If DatiAcustici Is Nothing Then DatiAcustici = New BaseAcustica
                        ' The acoustic loader receives the id as passed in, sign included, and
                        ' reuses the open connection.
                        DatiAcustici.RetrieveFromDB(connection, BaseAcustica.ETIPO.OPACA, _Id)
                    End If

                    ' An error from either load clears the cache flag, so the next call with the
                    ' same id reads the row again.
                    If Err.Number = 0 Then
                        poldId = Id
                        pCaricataDaDb = True
                    Else
                        pCaricataDaDb = False
                    End If
                Else
                    Id = 0
                End If
                rdr.Close()
                rdr = Nothing
            End Using
            If mustClose Then connection.Close()
        End Sub

        ''' <summary>
        ''' Builds a grid with one row per layer: description, thickness, conductivity, resistance,
        ''' density and deltaa. Hidden columns hold fill data, a marker or thickness value, and the
        ''' material type.
        ''' </summary>
        Public Sub Riempi_grigliaRiepilogoStruttura()
            On Error Resume Next
            If _grigliaRiepilogoStruttura Is Nothing Then
                _grigliaRiepilogoStruttura = New GridControl
            End If
            ' 56 columns are needed because the material type is written to column 56.
            _grigliaRiepilogoStruttura.ColCount = 56

            _grigliaRiepilogoStruttura(0, 1).Text = "Strato"
            _grigliaRiepilogoStruttura(0, 2).Text = "S [mm]"
            _grigliaRiepilogoStruttura(0, 3).Text = "Lambda [W/mK]"
            _grigliaRiepilogoStruttura(0, 4).Text = "R [m²K/W]"
            _grigliaRiepilogoStruttura(0, 5).Text = "ro [kg/m³]"
            _grigliaRiepilogoStruttura(0, 6).Text = "delta a×10^-12 [kg/msPa]"
            _grigliaRiepilogoStruttura.ColStyles(4).Format = Strumenti.Formattazione.FormatU

            ' The headers are set even when there is nothing to load, so an empty grid still shows
            ' its titles.
            If Id = 0 Or NomeDB = "" Then
                Exit Sub
            End If


            Dim i As Integer
            ' The arrays grow by ReDim Preserve at each layer; index 0 stays unused because riga
            ' starts at 1.
            Dim riga As Integer, S_m(), lambda() As Single
            Dim deltaa(), deltaa_m(), Rtot As Single

            Dim connection = clHelperDBSqlCE.getConnection(NomeDB)
            Using cmdStruct = connection.CreateCommand()

                cmdStruct.CommandText = "SELECT * FROM Struttura WHERE Idstruttura=" & Math.Abs(Id)
                Dim rdr As SqlCeDataReader = cmdStruct.ExecuteReader
                riga = 0

                If rdr.Read Then
                    ' The same command object is reused for three queries while the outer reader
                    ' is still open.
                    cmdStruct.CommandText = "SELECT * FROM Struttura_Def WHERE IdStruttura=" & Math.Abs(Id)
                    Dim rdrStruct As SqlCeDataReader = cmdStruct.ExecuteReader

                    Dim rdrMat As SqlCeDataReader = Nothing
                    Do While rdrStruct.Read
                        ' A layer with idMateriale 0 ends the list, and any later layers are
                        ' ignored.
                        If rdrStruct("idMateriale") = 0 Then
                            Exit Do
                        End If
                        ' The previous material reader is closed before the command runs its next
                        ' query.
                        If rdrMat Is Nothing = False Then
                            If rdrMat.IsClosed = False Then rdrMat.Close()
                        End If


                        cmdStruct.CommandText = "SELECT * FROM Materiali WHERE idMateriale=" & rdrStruct("idMateriale")
                        rdrMat = cmdStruct.ExecuteReader
                        rdrMat.Read()

                        riga = riga + 1
                        _grigliaRiepilogoStruttura.RowCount = riga

                        ReDim Preserve S_m(riga), lambda(riga), deltaa_m(riga), deltaa(riga)

                        ' The thickness is rounded through the thickness display format and then
                        ' divided by 1000 to give metres.
                        S_m(riga) = Format(rdrStruct.Item("Spessore"), TERMOLOG.Strumenti.Formattazione.FormatSpessori) / 1000     'in metri per calcolo
                        ' For a nonzero tipo the value is thickness divided by lambda: 200 mm with
                        ' lambda 0.5 gives 0.2 / 0.5 = 0.4. For tipo 0 it is 1 / lambda, so lambda
                        ' 2 gives 0.5.
                        If rdrMat("tipo") <> 0 Then
                            lambda(riga) = rdrStruct.Item("Spessore") / 1000 / rdrMat("lambda")
                        Else
                            lambda(riga) = 1 / rdrMat("lambda")
                        End If

                        _grigliaRiepilogoStruttura(riga, 1).Text = rdrMat("Descrizione")

                        _grigliaRiepilogoStruttura(riga, 2).CellValue = Format(S_m(riga) * 1000, "#,##0") 's mm
                        _grigliaRiepilogoStruttura(riga, 3).CellValue = Format(rdrMat.Item("Lambda"), "#,##0.0000")
                        _grigliaRiepilogoStruttura(riga, 4).CellValue = lambda(riga)

                        'AGGIUNGO RO e deltaa
                        If rdrMat("ro") Is DBNull.Value Then
                            _grigliaRiepilogoStruttura(riga, 5).CellValue = 0
                        Else
                            _grigliaRiepilogoStruttura(riga, 5).CellValue = Format(rdrMat.Item("ro"), "#,##0")
                        End If
                        If rdrMat("deltaa") Is DBNull.Value Then
                            _grigliaRiepilogoStruttura(riga, 6).CellValue = 0
                        Else
                            _grigliaRiepilogoStruttura(riga, 6).CellValue = Format(rdrMat.Item("deltaa"), "#,##0.00")
                        End If

                        'Nuova griglia
                        _grigliaRiepilogoStruttura(riga, 10).CellValue = IIf(rdrMat("tipo") = 0, -99999, S_m(riga) * 1000)
                        _grigliaRiepilogoStruttura(riga, 11).CellValue = rdrMat("tipoFill")
                        _grigliaRiepilogoStruttura(riga, 12).CellValue = rdrMat("coloreFill")

                        _grigliaRiepilogoStruttura(riga, 19).CellValue = rdrMat("tipofill")
                        _grigliaRiepilogoStruttura(riga, 20).CellValue = rdrMat("colorefill")
                        _grigliaRiepilogoStruttura(riga, 21).CellValue = rdrMat("simbolo")
                        'riempi deltaa e deltaa * spessori (permeanza)
                        If Not rdrMat("deltaa") Is DBNull.Value Then
                            deltaa_m(riga) = rdrStruct.Item("Spessore") / 1000 / rdrMat("deltaa")
                        End If
                        If Not rdrMat("deltaa") Is DBNull.Value Then
                            deltaa(riga) = rdrMat("deltaa")
                        End If

                        _grigliaRiepilogoStruttura(riga, 10).CellValue = IIf(rdrMat("Tipo") = 0, -99999, rdrStruct("Spessore"))

                        _grigliaRiepilogoStruttura(riga, 56).CellValue = rdrMat("Tipo")
                        ' Rtot adds up column 2, which holds the thickness in millimetres as
                        ' formatted text.
                        Rtot += _grigliaRiepilogoStruttura(riga, 2).CellValue
                    Loop
                    ' The -99999 marker is replaced only in the first and last rows, with 1000 ×
                    ' Rtot / 40; for example Rtot 300 gives 7500.
                    If _grigliaRiepilogoStruttura(1, 10).CellValue = -99999 Then _grigliaRiepilogoStruttura(1, 10).CellValue = 1000 * Rtot / 40
                    If _grigliaRiepilogoStruttura(dammiLastRow(_grigliaRiepilogoStruttura), 10).CellValue = -99999 Then _grigliaRiepilogoStruttura(dammiLastRow(_grigliaRiepilogoStruttura), 10).CellValue = 1000 * Rtot / 40
                    rdrStruct.Close()
                    rdrMat.Close()
                End If
                i = riga
                ' Column widths are fitted to the header column and the first six data columns,
                ' and the header row is set to height 30.
                _grigliaRiepilogoStruttura.Model.ColWidths.ResizeToFit(Syncfusion.Windows.Forms.Grid.GridRangeInfo.Cols(0, 6))
                _grigliaRiepilogoStruttura.Model.RowHeights.SetSize(0, 30)
                rdr.Close()
            End Using

            connection.Close()

        End Sub
#End Region


        ''' <summary>
        ''' Scans column 1 from row 1 and counts the non-empty cells, stopping once more than 10
        ''' empty cells have been seen. The count equals the last row's index only when the filled
        ''' rows run without gaps from row 1: rows 1–3 filled gives 3.
        ''' </summary>
        Private Shared Function dammiLastRow(ByVal foglio As GridControl) As Integer
            Dim retValue As Integer
            Dim nr, vuote As Integer
            nr = foglio.RowCount
            For i = 1 To nr
                If foglio(i, 1).Text = "" Then
                    vuote += 1
                Else
                    retValue += 1
                End If
                If vuote > 10 Then Exit For
            Next
            Return retValue
        End Function

    End Class
End Namespace

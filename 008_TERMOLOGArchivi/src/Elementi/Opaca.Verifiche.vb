' Computes a temperature factor for one structure and also reads and writes per-structure values
' in a SQL Server Compact database. calcola_Frsi reads one row of monthly data for October to
' April from the Frsi table and loads it into a Glaser.MeseCritico calculator. It then returns the
' result table, the largest factor and the critical month through its ByRef parameters. The
' instance functions work over the Materiali list: thermal resistances, an equivalent conductivity
' with one layer left out, and the layer with the lowest conductivity. The shared helpers delete
' incomplete Struttura rows and set or read flag columns by structure id, and each one opens and
' closes its own connection unless the caller passes one in.
Imports TERMOLOG.Strumenti
Imports System.Xml.Schema
Imports System.Xml.Serialization
Imports System.Data.OleDb
Imports System.Data.SqlServerCe
Imports System.Math

Namespace Elementi
    Partial Public Class Opaca
        Inherits Base
        Implements IXmlSerializable

#Region "Proprietà_globali"

#End Region

#Region "Metodi condivisi"

        ''' <summary>
        '''Imposta i parametri della classe glaser 
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub CalcolaFattoreTemperatura()

            ' The instance fields are passed by reference, so calcola_Frsi overwrites valori,
            ' TipoCalcolo, MeseCritico, the monthly arrays and frsiMax on this object. "Standard"
            ' is the row name used as a fallback when the Frsi table has no row for Id.
            Call calcola_Frsi("Standard", NomeDB, valori, TipoCalcolo, MeseCritico, p_te, p_ti, p_n, p_Fii, p_Fie, frsiMax, Id)

        End Sub

        ''' <summary>
        ''' The month arrays are written only at indices 1 to 7, so each needs an upper bound of at
        ''' least 7, and index 0 is never touched. Which arrays get filled depends on TIPO_CALCOLO:
        ''' Fie for types 0, 2 and 3, Fii only for type 1, and n only for type 2. Condizioni is only
        ''' read.
        ''' </summary>
        Public Shared Sub calcola_Frsi(ByRef Condizioni As String, _
            ByRef sorgente As String, ByRef Valori As Object, _
            ByRef TipoCalcolo As Integer,
            ByRef Mese_Critico As String, _
            ByRef te() As Double, _
            ByRef ti() As Double, _
            ByRef n() As Double, _
            ByRef Fii() As Double, _
            ByRef Fie() As Double, _
            ByRef frsiMax As Single, ByRef idstruttura As Integer)


            'problemi con l'oggetto generato
            On Error Resume Next

            Dim Glaser As New TERMOLOG.Archivi.Glaser.MeseCritico

            Dim i As Integer
            ' Slot 0 is left empty so these names line up with the 1-based output arrays. Each
            ' name is the prefix of a column, so Mesi(4) & "_te" gives the column "Gennaio_te".
            Dim Mesi(7) As String
            Mesi(1) = "Ottobre"
            Mesi(2) = "Novembre"
            Mesi(3) = "Dicembre"
            Mesi(4) = "Gennaio"
            Mesi(5) = "Febbraio"
            Mesi(6) = "Marzo"
            Mesi(7) = "Aprile"

            Dim connCE As SqlCeConnection = clHelperDBSqlCE.getConnection(sorgente)
            Dim cmd As SqlCeCommand = connCE.CreateCommand

            Using (cmd)

                ' The row belonging to this structure is tried first, by its id.
                cmd.CommandText = "SELECT * FROM Frsi WHERE idstruttura=" & idstruttura
                Dim rs As SqlCeDataReader = cmd.ExecuteReader

                ' The first reader is closed before the same command runs again with the name
                ' filter. The fallback takes the row whose nome equals Condizioni.
                If Not rs.Read Then
                    rs.Close()
                    cmd.CommandText = "SELECT * FROM frsi WHERE nome=@nome"
                    cmd.Parameters.AddWithValue("@nome", Condizioni)
                    rs = cmd.ExecuteReader
                    rs.Read()
                End If

                ' Reset to 0 so the maximum scans below start from zero. This means a result
                ' column whose values are all zero or below gives 0.
                frsiMax = 0

                ' TIPO_CALCOLO chooses one of the four branches. Any other value runs no branch,
                ' so Valori and the arrays stay as they were and frsiMax stays 0.
                TipoCalcolo = rs("TIPO_CALCOLO")


                'immette i dati
                With Glaser

                    Select Case TipoCalcolo
                        Case 0
                            .TipoCalcolo = TERMOLOG.Archivi.Glaser.MeseCritico.TipologiaCalcolo.ClassiConcentrazione
                            ' classe_edificio values 0 to 3 are copied as Int16. Any other value
                            ' leaves TipoInterpolazione at whatever the newly created Glaser
                            ' object holds.
                            Select Case rs("classe_edificio")
                                Case 0
                                    .TipoInterpolazione = Convert.ToInt16(0)
                                Case 1
                                    .TipoInterpolazione = Convert.ToInt16(1)
                                Case 2
                                    .TipoInterpolazione = Convert.ToInt16(2)
                                Case 3
                                    .TipoInterpolazione = Convert.ToInt16(3)
                            End Select

                            ' Only the values 0 and 1 of altro are copied. Other values leave
                            ' TipoParametro at the calculator's default.
                            Select Case rs("altro")
                                Case 0
                                    .TipoParametro = Convert.ToInt16(0)
                                Case 1
                                    .TipoParametro = Convert.ToInt16(1)
                            End Select


                            ' i runs from 0 to 6 and is the zero-based month position given to
                            ' Glaser, while the arrays use i + 1. For example, i = 0 reads the
                            ' Ottobre columns into te(1), ti(1) and Fie(1) and inserts them at
                            ' position 0.
                            For i = 0 To 6
                                'scrive i dati selezionati
                                te(i + 1) = rs(Mesi(i + 1) & "_te")
                                ti(i + 1) = rs(Mesi(i + 1) & "_ti")
                                Fie(i + 1) = rs(Mesi(i + 1) & "_fie")
                                .InserisciValoriClassiConcentrazione(i, te(i + 1), ti(i + 1), Fie(i + 1))
                            Next i

                            'e lancia il calcolo
                            .CalcolaRisultati()

                            'restituisce il risultato
                            Valori = .TabellaValori

                            'e il fattore di temperatura
                            For i = 0 To 6
                                ' In this branch frsiMax becomes the largest value in column 8
                                ' over table rows 0 to 6, stored as a Single.
                                If frsiMax < Valori(i, 8) Then frsiMax = Valori(i, 8)
                            Next i


                        ' This branch takes the monthly Fii columns instead of Fie and sets no
                        ' building class or parameter type. The maximum comes from column 6.
                        Case 1 ' calcolo per umidita relativa costante
                            .TipoCalcolo = TERMOLOG.Archivi.Glaser.MeseCritico.TipologiaCalcolo.UmiditaRelativaCostante
                            For i = 0 To 6
                                'scrive i dati selezionati
                                te(i + 1) = rs(Mesi(i + 1) & "_te")
                                ti(i + 1) = rs(Mesi(i + 1) & "_ti")
                                Fii(i + 1) = rs(Mesi(i + 1) & "_fii")
                                .InserisciValoriUmiditaRelativaCostante(i, te(i + 1), ti(i + 1), Fii(i + 1))
                            Next i
                            'e lancia il calcolo
                            .CalcolaRisultati()
                            'restituisce il risultato
                            Valori = .TabellaValori
                            'e il fattore di temperatura
                            For i = 0 To 6
                                If frsiMax < Valori(i, 6) Then frsiMax = Valori(i, 6)
                            Next i

                        ' Before the monthly loop, branches 2 and 3 read Produzione_vapore_G and
                        ' volume_interno from the row into the calculator. Branch 2 also reads the
                        ' per-month _n column into n.
                        Case 2 'calcolo per ricambio costante
                            With Glaser
                                .TipoCalcolo = TERMOLOG.Archivi.Glaser.MeseCritico.TipologiaCalcolo.RicambioAriaCostante
                                .ProduzioneVapore = rs("Produzione_vapore_G")
                                .VolumeInterno = rs("volume_interno")
                            End With

                            For i = 0 To 6

                                'scrive i dati selezionati
                                te(i + 1) = rs(Mesi(i + 1) & "_te")
                                ti(i + 1) = rs(Mesi(i + 1) & "_ti")
                                Fie(i + 1) = rs(Mesi(i + 1) & "_fie")
                                n(i + 1) = rs(Mesi(i + 1) & "_n")

                                .InserisciValoriRicambioAriaCostante(i, te(i + 1), ti(i + 1), Fie(i + 1), n(i + 1))

                            Next i

                            'e lancia il calcolo
                            .CalcolaRisultati()

                            'restituisce il risultato
                            Valori = .TabellaValori

                            'e il fattore di temperatura
                            For i = 0 To 6
                                ' For both air-change branches the maximum is taken from column 9.
                                If frsiMax < Valori(i, 9) Then frsiMax = Valori(i, 9)
                            Next i


                        ' This is the same as branch 2 except that no _n column is read, and the
                        ' inserts pass only te, ti and Fie.
                        Case 3 'calcolo per ricambio variabile
                            With Glaser
                                .TipoCalcolo = TERMOLOG.Archivi.Glaser.MeseCritico.TipologiaCalcolo.RicambioAriaVariabile
                                .ProduzioneVapore = rs("Produzione_vapore_G")
                                .VolumeInterno = rs("volume_interno")
                            End With

                            For i = 0 To 6

                                'scrive i dati selezionati
                                te(i + 1) = rs(Mesi(i + 1) & "_te")
                                ti(i + 1) = rs(Mesi(i + 1) & "_ti")
                                Fie(i + 1) = rs(Mesi(i + 1) & "_fie")

                                .InserisciValoriRicambioAriaVariabile(i, te(i + 1), ti(i + 1), Fie(i + 1))

                            Next i

                            'e lancia il calcolo
                            .CalcolaRisultati()

                            'restituisce il risultato
                            Valori = .TabellaValori

                            'e il fattore di temperatura
                            For i = 0 To 6
                                If frsiMax < Valori(i, 9) Then frsiMax = Valori(i, 9)
                            Next i
                    End Select


                    'restituisce il risultato
                    Select Case .MeseCritico_Renamed
                        ' Maps the calculator's critical-month value to the same Italian names
                        ' used in Mesi. If it holds none of the seven, Mese_Critico keeps the
                        ' value the caller passed in.
                        Case TERMOLOG.Archivi.Glaser.MeseCritico.Mesi.ottobre
                            Mese_Critico = "Ottobre"
                        Case TERMOLOG.Archivi.Glaser.MeseCritico.Mesi.novembre
                            Mese_Critico = "Novembre"
                        Case TERMOLOG.Archivi.Glaser.MeseCritico.Mesi.dicembre
                            Mese_Critico = "Dicembre"
                        Case TERMOLOG.Archivi.Glaser.MeseCritico.Mesi.gennaio
                            Mese_Critico = "Gennaio"
                        Case TERMOLOG.Archivi.Glaser.MeseCritico.Mesi.febbraio
                            Mese_Critico = "Febbraio"
                        Case TERMOLOG.Archivi.Glaser.MeseCritico.Mesi.marzo
                            Mese_Critico = "Marzo"
                        Case TERMOLOG.Archivi.Glaser.MeseCritico.Mesi.aprile
                            Mese_Critico = "Aprile"
                    End Select
                End With
                ' The reader is closed inside the Using block, and the connection is closed
                ' separately afterwards, because disposing the command does not close its
                ' connection.
                rs.Close()
            End Using
            connCE.Close()
        End Sub

#End Region

#Region "funzioni ricavo Lambda a liv. ds.lg"

        ''' <summary>
        ''' calcola R delle liminari interne
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Rsi() As Double
            ' The first layer counts as the internal surface only when its Tipo is 0, and its
            ' resistance is then 1/Lambda. For example, Lambda 8 gives 0.125. Any other Tipo gives
            ' 0, and Materiali must hold at least one item.
            If Materiali(0).Tipo = 0 Then
                Return (1 / Materiali(0).Lambda)
            Else
                Return 0
            End If
        End Function

        ''' <summary>
        ''' calcola R delle liminari esterne
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function Rse() As Double
            ' This mirrors Rsi using the last element of Materiali, which must hold at least one
            ' item.
            If Materiali(Materiali.Count - 1).Tipo = 0 Then
                Return (1 / Materiali(Materiali.Count - 1).Lambda)
            Else
                Return 0
            End If
        End Function

        ''' <summary>
        ''' calcola Lambda equivalente
        ''' </summary>
        ''' <param name="idStrato"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Function LambdaEq(ByVal idStrato As Integer) As Double

            ' Adds up the thickness (converted from mm to m) and the resistance of every layer
            ' except idStrato, then returns thickness divided by resistance. For example, with
            ' other layers of 100 mm at Lambda 0.5 and 200 mm at Lambda 1.0, R = 0.2 + 0.2 = 0.4
            ' and D = 0.3, so the result is 0.75. An idStrato outside the range includes every
            ' layer.
            On Error Resume Next

            Dim R As Double = 0
            Dim D As Double

            For i As Int32 = 0 To Materiali.Count - 1
                If i = idStrato Then
                    D = D
                Else
                    R = R + (Materiali(i).Spessore / 1000) / Materiali(i).Lambda
                    D = D + Materiali(i).Spessore / 1000
                End If
            Next

            ' When R is zero, because there are no other layers or they all have zero thickness,
            ' the function returns 0 instead of dividing by zero.
            If R <> 0 Then
                LambdaEq = D / R
            Else
                LambdaEq = 0
            End If

        End Function

        ''' <summary>
        ''' Computes the same resistance sum as LambdaEq without dividing. Both arms of the final
        ''' test return R, so the result is always the sum, and 0 for an empty list.
        ''' </summary>
        Public Function RPar(ByVal idStrato As Integer) As Double

            On Error Resume Next

            Dim R As Double = 0

            For i As Int32 = 0 To Materiali.Count - 1
                If i = idStrato Then
                    Continue For
                Else
                    R = R + (Materiali(i).Spessore / 1000) / Materiali(i).Lambda
                End If
            Next

            If R <> 0 Then
                Return R
            Else
                Return 0
            End If

        End Function

        ''' <summary>
        ''' Writes the thickness of layer idStrato into Liso, in metres, and returns that layer's
        ''' Lambda. For example, an 80 mm layer gives Liso 0.08. If idStrato matches no layer, both
        ''' values are 0.
        ''' </summary>
        Public Function LambdaISO(ByRef Liso As Double, ByVal idStrato As Integer) As Double

            On Error Resume Next

            Dim lambdaStrato As Double = 0
            Liso = 0

            For i As Int32 = 0 To Materiali.Count - 1

                If i = idStrato Then
                    Liso = Materiali(i).Spessore / 1000
                    lambdaStrato = Materiali(i).Lambda
                    Exit For
                End If
            Next

            Return lambdaStrato

        End Function

        ''' <summary>
        ''' Returns the index of the layer with the smallest positive Lambda, or -1 if no layer
        ''' qualifies. Tipo 0 layers are skipped when escludiAdduttanze is True, and when
        ''' lambdaCutOff is above 0, layers above the cutoff are skipped too. For example, Lambdas
        ''' 0.9, 0.04 and 0.035 with the default cutoff give 2. Pass 0 to turn the cutoff off.
        ''' </summary>
        Public Function getStratoIsolante(ByVal escludiAdduttanze As Boolean, Optional ByVal lambdaCutOff As Double = 0.07) As Integer

            On Error Resume Next
            Dim L As Double = Double.MaxValue
            Dim sID As Integer = -1

            For i As Int32 = 0 To Materiali.Count - 1

                ' The strict < keeps the first of any layers with equal Lambda, and Lambda values
                ' of 0 or below are never chosen.
                If Materiali(i).Lambda < L And Materiali(i).Lambda > 0 Then

                    If escludiAdduttanze And Materiali(i).Tipo = 0 Then Continue For

                    If lambdaCutOff > 0 And Materiali(i).Lambda > lambdaCutOff Then Continue For

                    L = Materiali(i).Lambda
                    sID = i
                End If
            Next

            Return sID

        End Function

#End Region

#Region "helper functions"

        ''' <summary>
        ''' cancella vecchie strutture sporche
        ''' </summary>
        ''' <param name="nomedb"></param>
        ''' <remarks></remarks>
        Public Shared Sub Armonizza(ByVal nomedb As String)
            ' Deletes Struttura rows whose tipo is null or empty first. Only then does it delete
            ' Struttura_Def rows whose idStruttura no longer matches any Struttura row, so rows
            ' orphaned by the first two deletes are removed as well.
            On Error Resume Next

            ' The write helpers open their connection with getConnectionWrite, while the read
            ' overloads use getConnection.
            Dim ConnCE As SqlCeConnection = clHelperDBSqlCE.getConnectionWrite(nomedb)

            Using command As SqlCeCommand = ConnCE.CreateCommand
                command.CommandText = "DELETE FROM Struttura WHERE tipo Is Null"
                command.ExecuteNonQuery()
                command.CommandText = "DELETE FROM Struttura WHERE tipo=''"
                command.ExecuteNonQuery()
                command.CommandText = "DELETE FROM Struttura_Def WHERE NOT EXISTS (SELECT Struttura.idstruttura FROM Struttura WHERE Struttura.idstruttura=Struttura_def.idStruttura)"
                command.ExecuteNonQuery()
            End Using

            ConnCE.Close()

        End Sub

        Public Shared Sub SettaUPrima(ByVal id As Integer, ByVal valore As Double, ByVal nomeDB As String)

            On Error Resume Next

            Dim ConnCE As SqlCeConnection = clHelperDBSqlCE.getConnectionWrite(nomeDB)

            Using command As SqlCeCommand = ConnCE.CreateCommand
                ' Str always formats the Double with a period as the decimal separator whatever
                ' the current culture, so the number in the SQL text stays valid. The leading
                ' space Str adds to positive values does not affect the statement.
                command.CommandText = String.Format("UPDATE Struttura SET Uprima={0} WHERE Idstruttura={1}", Str(valore), id.ToString)
                command.ExecuteNonQuery()
            End Using

            ConnCE.Close()

        End Sub

        ''' <summary>
        ''' verifica U
        ''' </summary>
        ''' <param name="id"></param>
        ''' <remarks></remarks>
        Public Shared Sub Verifica_U(ByVal id As Integer, ByVal valore As Boolean, ByVal nomeDB As String)

            On Error Resume Next

            Dim ConnCE As SqlCeConnection = clHelperDBSqlCE.getConnectionWrite(nomeDB)
            Dim icheck As String

            ' The Boolean is turned into the literal 1 or 0 and written to the sitrasm column of
            ' the row with this id.
            If valore = True Then
                icheck = "1"
            Else
                icheck = "0"
            End If

            Using command As SqlCeCommand = ConnCE.CreateCommand
                command.CommandText = String.Format("UPDATE Struttura SET sitrasm={0} WHERE Idstruttura={1}", icheck, id.ToString)
                command.ExecuteNonQuery()
            End Using

            ConnCE.Close()

        End Sub

        ''' <summary>
        ''' legge stato della verifica U
        ''' </summary>
        ''' <param name="id"></param>
        ''' <param name="nomeDB"></param>
        ''' <param name="connection"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function Verifica_U(ByVal id As Integer, ByVal nomeDB As String, Optional ByVal connection As SqlCeConnection = Nothing) As Boolean

            ' If the caller passes a connection, it is used and left open. Otherwise one is opened
            ' here and closed at the end. The result is False when there is no usable connection,
            ' when no row is found, or when a statement fails.
            On Error Resume Next

            Dim ris As Boolean = False
            Dim createconnection As Boolean

            If connection Is Nothing Then
                connection = clHelperDBSqlCE.getConnection(nomeDB)
                createconnection = True
            End If

            If connection Is Nothing OrElse connection.State = ConnectionState.Closed OrElse connection.State = ConnectionState.Broken Then
                Return False
            End If

            ' Math.Abs makes a negative id read the same row as its positive value, whereas the
            ' write overloads use id exactly as given.
            Dim comm As String = "SELECT " & _
                "sitrasm " & _
            "FROM Struttura WHERE Idstruttura=" & Math.Abs(id)

            Using command As SqlCeCommand = connection.CreateCommand
                command.CommandText = comm
                Dim rs As SqlCeDataReader = command.ExecuteReader()
                If rs.Read Then
                    ' The first column is converted to Boolean. If that conversion fails, for
                    ' example on a NULL value, the statement is skipped and ris stays False.
                    ris = rs(0)
                End If
                rs.Close()
            End Using

            If createconnection Then connection.Close()

            Return ris

        End Function

        ''' <summary>
        ''' Writes 1 or 0 to the oggettointervento column of the row with this id.
        ''' </summary>
        Public Shared Sub Verifica_Ht(ByVal id As Integer, ByVal valore As Boolean, ByVal nomeDB As String)

            On Error Resume Next

            Dim ConnCE As SqlCeConnection = clHelperDBSqlCE.getConnectionWrite(nomeDB)
            Dim icheck As String

            If valore = True Then
                icheck = "1"
            Else
                icheck = "0"
            End If

            Using command As SqlCeCommand = ConnCE.CreateCommand
                command.CommandText = String.Format("UPDATE Struttura SET oggettointervento={0} WHERE Idstruttura={1}", icheck, id.ToString)
                command.ExecuteNonQuery()
            End Using

            ConnCE.Close()

        End Sub

        ''' <summary>
        ''' Works like the Verifica_U reader, with the same connection handling and Math.Abs(id)
        ''' lookup, but returns the oggettointervento column.
        ''' </summary>
        Public Shared Function Verifica_Ht(ByVal id As Integer, ByVal nomeDB As String, Optional ByVal connection As SqlCeConnection = Nothing) As Boolean

            On Error Resume Next

            Dim ris As Boolean = False
            Dim createconnection As Boolean

            If connection Is Nothing Then
                connection = clHelperDBSqlCE.getConnection(nomeDB)
                createconnection = True
            End If

            If connection Is Nothing OrElse connection.State = ConnectionState.Closed OrElse connection.State = ConnectionState.Broken Then
                Return False
            End If

            Dim comm As String = "SELECT " & _
                "oggettointervento " & _
            "FROM Struttura WHERE Idstruttura=" & Math.Abs(id)

            Using command As SqlCeCommand = connection.CreateCommand
                command.CommandText = comm
                Dim rs As SqlCeDataReader = command.ExecuteReader()
                If rs.Read Then
                    ris = rs(0)
                End If
                rs.Close()
            End Using

            If createconnection Then connection.Close()

            Return ris

        End Function

        ''' <summary>
        ''' Writes 1 or 0 to the sisfasa column of the row with this id.
        ''' </summary>
        Public Shared Sub Verifica_Sfasa(ByVal id As Integer, ByVal valore As Boolean, ByVal nomeDB As String)

            On Error Resume Next

            Dim ConnCE As SqlCeConnection = clHelperDBSqlCE.getConnectionWrite(nomeDB)
            Dim icheck As String

            If valore = True Then
                icheck = "1"
            Else
                icheck = "0"
            End If

            Using command As SqlCeCommand = ConnCE.CreateCommand
                command.CommandText = String.Format("UPDATE Struttura SET sisfasa={0} WHERE Idstruttura={1}", icheck, id.ToString)
                command.ExecuteNonQuery()
            End Using

            ConnCE.Close()


        End Sub

        ''' <summary>
        ''' analogo alla verifica glaser
        ''' </summary>
        ''' <param name="id"></param>
        ''' <remarks></remarks>
        Public Shared Sub Verifica_Glaser(ByVal id As Integer, ByVal valore As Boolean, ByVal nomeDB As String)

            ' Writes 1 or 0 to the siglaser column of the row with this id.
            On Error Resume Next

            Dim ConnCE As SqlCeConnection = clHelperDBSqlCE.getConnectionWrite(nomeDB)
            Dim icheck As String

            If valore = True Then
                icheck = "1"
            Else
                icheck = "0"
            End If

            Using command As SqlCeCommand = ConnCE.CreateCommand
                command.CommandText = String.Format("UPDATE Struttura SET siglaser={0} WHERE Idstruttura={1}", icheck, id.ToString)
                command.ExecuteNonQuery()
            End Using

            ConnCE.Close()

        End Sub

#End Region


#Region "IXmlSerializable"
        ''' <summary>
        ''' Returns Nothing, so no schema is supplied for this type through IXmlSerializable.
        ''' </summary>
        Public Function GetSchema() As XmlSchema Implements IXmlSerializable.GetSchema
            Return Nothing
        End Function

#End Region

    End Class


End Namespace

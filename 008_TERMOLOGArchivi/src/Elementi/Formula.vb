' Keeps the coefficients of a logarithmic sound-insulation formula, A·log10(mass) + B·log10(gap) +
' C·e + D, with its wall-type flags and a validity expression, and moves them to and from the
' Formule table of a SQL Server Compact database. Formule loads many rows into a list, and Formula
' reads or saves one row. Every database method accepts either an open connection, which it leaves
' open, or Nothing, in which case it fetches its own connection and closes it in Finally. ToString
' renders the coefficients as text and Calcola evaluates them for given inputs. DammiFormula is
' separate from the stored coefficients: it looks up a fixed formula text and its validity
' criteria from a built-in catalogue, keyed by the entry's display name.
Namespace Elementi
Public Class Formula

    ''' <summary>
    ''' Loads the row whose id is _id into this instance and returns the loaded Id. The result is 0
    ''' when _id is 0, when the connection is not usable, or when no row matches.
    ''' </summary>
    Public Function readFromDB(ByVal _id As Integer, ByVal connection As System.Data.SqlServerCe.SqlCeConnection) As Integer
        ' Id is cleared first, so a query that finds no row leaves the return value at 0 instead
        ' of a previously loaded id.
        Id = 0

        ' ApriChiudi is True only when this method obtained the connection itself, so only then is
        ' it closed in Finally. A connection passed in by the caller stays open for further calls.
        Dim ApriChiudi As Boolean
        If connection Is Nothing Then
            connection = clHelperDBSqlCE.getConnection
            ApriChiudi = True
        End If

        ' The method never opens a connection. It expects one already open, and returns 0 without
        ' querying if the id is 0 or the connection is missing, closed or broken.
        If _id = 0 OrElse connection Is Nothing OrElse connection.State = ConnectionState.Closed OrElse connection.State = ConnectionState.Broken Then Return 0

        Using command As System.Data.SqlServerCe.SqlCeCommand = connection.CreateCommand
            Try
                command.CommandText = "SELECT id,nome,valida,a,b,c,d,doppia,leggera,Ln,datamodifica FROM [Formule] WHERE [id]=@_c1"
                command.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c1", SqlDbType.Int)).Value = _id

                Dim rd As System.Data.SqlServerCe.SqlCeDataReader = command.ExecuteReader
                If rd.Read Then
                    Id = CInt(rd.GetValue(0))
                    Nome = rd.GetString(1)
                    Valida = rd.GetString(2)
                    ' The coefficient columns are read as Decimal and widened to Double, matching
                    ' the Double properties that Calcola and ToString use.
                    A = Convert.ToDouble(rd.GetDecimal(3))
                    B = Convert.ToDouble(rd.GetDecimal(4))
                    C = Convert.ToDouble(rd.GetDecimal(5))
                    D = Convert.ToDouble(rd.GetDecimal(6))
                    Doppia = rd.GetBoolean(7)
                    Leggera = rd.GetBoolean(8)
                    Ln = rd.GetBoolean(9)
                    DataUltimaModifica = rd.GetDateTime(10)
                End If
            Catch ex As Exception
                ' Errors are logged and swallowed. The caller only sees the return value, which is
                ' Id as it stood when the error happened.
                Strumenti.LogWriter.Log.WriteException(ex)
            Finally
                If ApriChiudi Then connection.Close()
            End Try
        End Using
        Return Id
    End Function

    ''' <summary>
    ''' Saves this instance and returns the row id: Id when Id &gt; 0 (UPDATE), or the new identity
    ''' when Id is 0 or negative (INSERT). The returned id is not written back to Id, so callers
    ''' that keep the object must store it before saving again or another row will be inserted.
    ''' </summary>
    Public Function writeOnDB(ByVal connection As System.Data.SqlServerCe.SqlCeConnection) As Integer
        Dim _ApriChiudi As Boolean
        If connection Is Nothing Then
            connection = clHelperDBSqlCE.getConnection
            _ApriChiudi = True
        End If

        If connection Is Nothing OrElse connection.State = ConnectionState.Closed OrElse connection.State = ConnectionState.Broken Then Return 0

        Dim ris As Integer
        Using command As System.Data.SqlServerCe.SqlCeCommand = connection.CreateCommand
            Try
                ' Only the UPDATE statement has a WHERE clause, so @_c11 is added only in that
                ' branch. The ten column parameters below are shared by both statements.
                If Id > 0 Then
                    command.CommandText = "UPDATE [Formule] SET nome=@_c1,valida=@_c2,a=@_c3,b=@_c4,c=@_c5,d=@_c6,doppia=@_c7,leggera=@_c8,Ln=@_c9,datamodifica=@_c10 WHERE [id]=@_c11"
                    command.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c11", SqlDbType.Int)).Value = Id
                Else
                    command.CommandText = "INSERT INTO [Formule] (nome,valida,a,b,c,d,doppia,leggera,Ln,datamodifica) VALUES (@_c1,@_c2,@_c3,@_c4,@_c5,@_c6,@_c7,@_c8,@_c9,@_c10)"
                End If
                command.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c1", SqlDbType.NVarChar)).Value = Nome
                command.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c2", SqlDbType.NVarChar)).Value = Valida
                ' A to D are Double properties sent as Decimal parameters, the reverse of the
                ' conversion done when reading.
                command.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c3", SqlDbType.Decimal)).Value = A
                command.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c4", SqlDbType.Decimal)).Value = B
                command.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c5", SqlDbType.Decimal)).Value = C
                command.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c6", SqlDbType.Decimal)).Value = D
                command.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c7", SqlDbType.Bit)).Value = Doppia
                command.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c8", SqlDbType.Bit)).Value = Leggera
                command.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c9", SqlDbType.Bit)).Value = Ln
                ' datamodifica always gets the current time. The DataUltimaModifica property is
                ' neither sent nor refreshed here.
                command.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c10", SqlDbType.DateTime)).Value = Date.Now
                command.ExecuteNonQuery()

                ' After an INSERT, SELECT @@IDENTITY runs on the same command and connection, so
                ' it returns the identity just generated there. CInt converts the scalar object to
                ' Integer.
                If Id > 0 Then
                    ris = Id
                Else
                    command.CommandText = "SELECT @@IDENTITY"
                    ris = CInt(command.ExecuteScalar())
                End If
            Catch ex As Exception
                ' On failure ris keeps its default 0 unless the UPDATE branch already assigned it.
                ' The exception is logged, not rethrown.
                Strumenti.LogWriter.Log.WriteException(ex)
            Finally
                If _ApriChiudi Then connection.Close()
            End Try
        End Using
        Return ris
    End Function


    ''' <summary>
    ''' Nome della formula
    ''' </summary>
    Public Property Nome As String

    ''' <summary>
    ''' Considera il livello equivalente o il periodo di riferimento calcolato sulla media logaritmica dell'indice
    ''' </summary>
    Public Property Ln As Boolean

    ''' <summary>
    ''' Indica parete con struttura doppia
    ''' </summary>
    Public Property Doppia As Boolean

    ''' <summary>
    ''' Indica parete leggera
    ''' </summary>
    Public Property Leggera As Boolean

    ''' <summary>
    ''' Moltiplicatore del logaritmo in base 10 della massa
    ''' </summary>
    Public Property A As Double

    ''' <summary>
    ''' Moltiplicatore del logaritmo in base 10 dell'intercapedine
    ''' </summary>
    Public Property B As Double

    ''' <summary>
    ''' Moltiplicatore del parametro eventuale
    ''' </summary>
    Public Property C As Double

    ''' <summary>
    ''' Termine noto
    ''' </summary>
    Public Property D As Double

    ''' <summary>
    ''' Espressione booleana che soddisfa la formula. Vuol dire per esempio ma>150 oppure ma<300 and ma<200
    ''' </summary>
    Public Property Valida As String

    ''' <summary>
    ''' Id della formula
    ''' </summary>
    Public Property Id As Integer

    Public Property DataCreazione As Date

    ''' <summary>
    ''' Filled from the datamodifica column by both read methods.
    ''' </summary>
    Public Property DataUltimaModifica As Date

    ''' <summary>
    ''' Ln is tested first and, when True, decides the result alone. Otherwise Doppia chooses, and
    ''' Leggera matters only for double walls. Example: Ln=False, Doppia=True, Leggera=False returns
    ''' String38; Ln=False, Doppia=False returns String39 whatever Leggera is.
    ''' </summary>
    Public ReadOnly Property Tipo As String
        Get
            If Ln = False Then
                If Doppia = True Then
                    If Leggera = True Then
                        Return My.Resources.String37
                    Else
                        Return My.Resources.String38
                    End If
                Else
                    Return My.Resources.String39
                End If
            Else
                Return My.Resources.String40
            End If
        End Get
    End Property

    ''' <summary>
    ''' Restituisce la rappresentazione della funzione scritta come log(m) + log(d) + e
    ''' </summary>
    ''' <returns>String</returns>
    ''' <remarks>Viene utilizzata in fase di designazione della formula</remarks>
    Public Overrides Function ToString() As String 'Restituisce la rappr in matematichese
        ' Terms with a zero coefficient are left out. Str always uses "." as the decimal separator
        ' and puts a leading space before non-negative numbers, which Trim removes. Example: A=20,
        ' D=-2 gives "20·LOG (<String41>) + -2", and the Replace turns it into "20·LOG
        ' (<String41>) - 2".
        On Error Resume Next
        Dim _frase As String = ""
        If Me.A <> 0 Then _frase = Trim(Str(A)) & "·LOG (" & My.Resources.String41 & ")"
        ' Only the B term checks whether text already exists before adding " + ", so B alone does
        ' not start with a plus sign.
        If Me.B <> 0 Then _frase += IIf(_frase = "", "", " + ") & Trim(Str(B)) & "·LOG (d)"
        If Me.C <> 0 Then _frase += " + " & Trim(Str(C)) & "·e"
        If Me.D <> 0 Then _frase += " + " & Trim(Str(D))
        _frase = Replace(_frase, " + -", " - ")
        _frase = Replace(_frase, " +  -", " - ")
        Return _frase.Trim
    End Function

    ''' <summary>
    ''' Sums only the terms whose coefficient is non-zero. The two log terms are also skipped when
    ''' their argument is 0 or negative, so Log10 never adds NaN or -Infinity to the sum. Example:
    ''' A=20, B=0, D=-2, massa=100 gives 20·2 - 2 = 38. If every coefficient is 0, the result is 0.
    ''' </summary>
    Public Function Calcola(ByVal massa As Double, ByVal di As Double, ByVal e As Double) As Double
        On Error Resume Next
        Dim ris As Double
        If ((Me.A <> 0) And (massa > 0)) Then ris = Me.A * Math.Log10(massa)
        If ((Me.B <> 0) And (di > 0)) Then ris += Me.B * Math.Log10(di)
        If (Me.C <> 0) Then ris += Me.C * e
        If (Me.D <> 0) Then ris += Me.D
        Return ris
    End Function

    ''' <summary>
    ''' Does the same arithmetic as the instance Calcola, but on the coefficients of formu.
    ''' </summary>
    Public Shared Function Calcola(ByVal formu As Formula, ByVal massa As Double, ByVal di As Double, ByVal e As Double) As Double
        On Error Resume Next
        Dim ris As Double
        If ((formu.A <> 0) And (massa > 0)) Then ris = formu.A * Math.Log10(massa)
        If ((formu.B <> 0) And (di > 0)) Then ris += formu.B * Math.Log10(di)
        If (formu.C <> 0) Then ris += formu.C * e
        If (formu.D <> 0) Then ris += formu.D
        Return ris
    End Function

    ''' <summary>
    ''' Returns the formula text for the catalogue entry whose name equals indiceformula and puts
    ''' that entry's criteria text in criteri. If no name matches, the result is String.Empty and
    ''' criteri is left as the caller passed it.
    ''' </summary>
    Public Shared Function DammiFormula(ByVal solaio As Boolean, ByVal leggera As Boolean, ByVal doppia As Boolean, ByVal indiceformula As String, ByRef criteri As String) As String 'si passano (solaio, leggera, doppia,tipoformula,indicelista)
        'Genera la lista delle formule e fornisce la stringa che rappresenta la formula
        On Error Resume Next
        ' The name list depends only on leggera and doppia. The Case lines below compare
        ' indiceformula against these names by position, so reordering an entry changes which
        ' formula a name returns.
        Dim Elenco As New List(Of String)

        ' Solid single walls use a 14-name list. When leggera is True, the light-wall list is used
        ' whatever doppia is, and the double-wall list is used only for leggera False with doppia
        ' True.
        If leggera = False And doppia = False Then
            Elenco.Add("Generale") 'Indice:1
            Elenco.Add("UNI 12354-1") 'Indice:2
            Elenco.Add("IEN Galileo Ferraris") 'Indice:3
            Elenco.Add("Università di Parma per le pareti") 'Indice:4
            Elenco.Add("Istituto normativo austriaco Önorm") 'Indice:5
            Elenco.Add("Laboratorio 1 – laterizio") 'Indice:6
            Elenco.Add("Laboratorio 2 – laterizio alleggerito") 'Indice:7
            Elenco.Add("Blocchi di argilla espansa") 'Indice:8
            Elenco.Add("Germania") 'Indice:9
            Elenco.Add("Austria") 'Indice:10
            Elenco.Add("Francia 1") 'Indice:11
            Elenco.Add("Francia 2") 'Indice:12
            Elenco.Add("Gran Bretagna") 'Indice:13
            Elenco.Add("EAACA - calcestruzzo aerato autoclavato") 'Indice:14
        Else
            If leggera = True Then
                Elenco.Add("Generale") 'Indice:1
                Elenco.Add("IEN Galileo Ferraris 1 – singola struttura") 'Indice:2
                Elenco.Add("IEN Galileo Ferraris 2 – singola struttura") 'Indice:3
                Elenco.Add("Laboratorio – struttura doppia") 'Indice:4
                Elenco.Add("Germania – struttura singola") 'Indice:5
                Elenco.Add("Germania – doppia struttura") 'Indice:6
                Elenco.Add("Gran Bretagna") 'Indice:7
            Else
                If leggera = False And doppia = True Then
                    Elenco.Add("Generale") 'Indice:1
                    Elenco.Add("Rockwool – pareti in laterizio") 'Indice:2
                    Elenco.Add("Pareti in laterizio con intercapedine") 'Indice:3
                    Elenco.Add("Blocchi di argilla espansa") 'Indice:4
                    Elenco.Add("EAACA - calcestruzzo aerato autoclavato") 'Indice:5
                End If
            End If
        End If

        Dim StringaFormula As String = String.Empty

        ' solaio selects the floor formulas. The wall branch applies the same
        ' leggera-before-doppia priority used to build the list.
        If solaio = False Then
            If doppia = False And leggera = False Then
                ' Select Case tests the names in order and stops at the first equal one, so a name
                ' that appears twice in a list would always resolve to the earlier case.
                Select Case indiceformula
                    Case Elenco(0)
                        StringaFormula = "20·log(m') - 2"
                        criteri = "Per	partizioni orizzontali, pareti di tipo massivo singole o doppie con massa superficiale > 80 kg/m²."
                    Case Elenco(1)
                        StringaFormula = "37.5·log(m') - 42 - 2"
                        criteri = "Massa superficiale > 150 kg/m²."
                    Case Elenco(2)
                        StringaFormula = "20·log(m')"
                        criteri = "Massa superficiale > 50 e < 400 kg/m²."
                    Case Elenco(3)
                        StringaFormula = "15.4·log(m') + 8"
                        criteri = "Massa superficiale > 100 e < 700 kg/m²."
                    Case Elenco(4)
                        StringaFormula = "32.4·log(m') - 26"
                        criteri = "Massa superficiale > 150 kg/m²."
                    Case Elenco(5)
                        StringaFormula = "16.9·log(m') + 3.6"
                        criteri = "Massa superficiale > 100 kg/m²."
                    Case Elenco(6)
                        StringaFormula = "16·log(m') + 7"
                        criteri = "Massa superficiale > 80 e < 400 kg/m²."
                    Case Elenco(7)
                        StringaFormula = "26·log(m') - 11"
                        criteri = "Massa superficiale > 115 e < 400 kg/m²."
                    Case Elenco(8)
                        StringaFormula = "32.1·log(m') - 28.5"
                        criteri = "Massa superficiale > 150 kg/m²."
                    Case Elenco(9)
                        StringaFormula = "32.4·log(m') - 26"
                        criteri = "Massa superficiale > 150 kg/m²."
                    Case Elenco(10)
                        StringaFormula = "40·log(m') - 45"
                        criteri = "Massa superficiale > 150 kg/m²."
                    Case Elenco(11)
                        StringaFormula = "13.3·log(m') + 12"
                        criteri = "Massa superficiale < 150 kg/m²."
                    Case Elenco(12)
                        StringaFormula = "21.6·log(m') - 2.3"
                        criteri = "Massa superficiale > 100 kg/m²."
                    Case Elenco(13)
                        StringaFormula = "26.1·log(m') - 8.4"
                        criteri = "Massa superficiale > 80 e < 100 kg/m²."
                End Select
            Else
                If leggera = True Then
                    Select Case indiceformula
                        Case Elenco(0)
                            StringaFormula = "20·log(m') - 2"
                            criteri = "Per	partizioni orizzontali, pareti di tipo massivo singole o doppie con massa superficiale > 80 kg/m²."
                        Case Elenco(1)
                            StringaFormula = "20·log(m') + 20·log(D) + e - 6"
                            criteri = "La relazione vale per le pareti leggere con massa < 70-80 kg/m² e d < 25-30 cm."
                        Case Elenco(2)
                            StringaFormula = "20·log(m') + 10·log(D) + e + 6"
                            criteri = "La relazione vale per le pareti leggere con massa < 70-80 kg/m² e d < 25-30 cm."
                        Case Elenco(3)
                            StringaFormula = "20·log(m') + 10·log(D) + e + 10"
                            criteri = ""
                        Case Elenco(4)
                            StringaFormula = "20·log(m') + 10·log(D) + e + 5"
                            criteri = "La relazione vale per le pareti leggere con massa < 70-80 kg/m² e d < 25-30 cm."
                        Case Elenco(5)
                            StringaFormula = "20·log(m') + 10·log(D) + e + 12"
                            criteri = "La relazione vale per le pareti leggere con massa < 70-80 kg/m² e d < 25-30 cm."
                    End Select
                Else
                    If doppia = True And leggera = False Then
                        Select Case indiceformula
                            Case Elenco(0)
                                StringaFormula = "20·log(m') - 2"
                                criteri = "Per	partizioni orizzontali, pareti di tipo massivo singole o doppie con massa superficiale > 80 kg/m²."
                            Case Elenco(1)
                                StringaFormula = "20·log((m')) + 20·log(D) - 10"
                                criteri = ""
                            Case Elenco(2)
                                StringaFormula = "16·log(m') + 10"
                                criteri = "Per intercapedine > 5 cm riempita con materiale poroso o fibroso fonoassorbente"
                            Case Elenco(3)
                                StringaFormula = "26·log(m') - 11"
                                criteri = "Massa superficiale > 115 e < 400 kg/m²."
                            Case Elenco(4)
                                StringaFormula = "26.1·log(m') - 8.4"
                                criteri = "Massa superficiale > 80 e < 300 kg/m²."
                        End Select
                    End If
                End If
            End If
        Else 'solaio
            ' For floors the list built above is still used, but only its first three names are
            ' compared. Example: solaio=True with leggera and doppia False and indiceformula "IEN
            ' Galileo Ferraris" matches Elenco(2), returns "23·log(m') - 8" and sets the 250–500
            ' kg/m² criteria.
            Select Case indiceformula
                Case Elenco(0)
                    StringaFormula = "20·log(m') - 2"
                    criteri = "Massa superficiale > 80 kg/m²."
                Case Elenco(1)
                    StringaFormula = "22.4·log(m') - 6.5"
                    criteri = ""
                Case Elenco(2)
                    StringaFormula = "23·log(m') - 8"
                    criteri = "Massa superficiale > 250 e < 500 kg/m²."
            End Select
        End If
        Return StringaFormula
    End Function

End Class

#Region "Collection strongtyped - lista di formule"

''' <summary>
''' Generic list di formule
''' </summary>
Public Class Formule
    Inherits Generic.List(Of Formula)

    ''' <summary>
    ''' Appends the Formule rows, sorted by nome, to this list without clearing what it already
    ''' holds, and returns how many rows this call read. It returns 0 without querying when the
    ''' connection is not usable.
    ''' </summary>
    Public Function readFromDB(ByVal connection As System.Data.SqlServerCe.SqlCeConnection, ByVal _trova As String) As Integer
        Dim ApriChiudi As Boolean
        If connection Is Nothing Then
            connection = clHelperDBSqlCE.getConnection
            ApriChiudi = True
        End If

        If connection Is Nothing OrElse connection.State = ConnectionState.Closed OrElse connection.State = ConnectionState.Broken Then Return 0

        ' Rows are collected in a separate list and added in one step at the end. Rows read before
        ' a failure are still appended, and the count reflects them.
        Dim liveli As New List(Of Formula)

        Using command As System.Data.SqlServerCe.SqlCeCommand = connection.CreateCommand
            Try
                command.CommandText = "SELECT id,nome,valida,a,b,c,d,doppia,leggera,Ln,datamodifica FROM [Formule]"

                ' In VB, a Nothing string compares equal to "", so both Nothing and "" load every
                ' row without a filter.
                If _trova <> "" Then
                    command.CommandText += " WHERE [nome] LIKE @_c1"
                    ' The search text is wrapped in % on both sides, so it matches anywhere in the
                    ' name. Any % or _ inside _trova also acts as a LIKE wildcard.
                    command.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c1", SqlDbType.NVarChar)).Value = "%" + _trova + "%"
                End If

                command.CommandText += " ORDER BY nome"
                Dim rd As System.Data.SqlServerCe.SqlCeDataReader = command.ExecuteReader()
                Do While rd.Read
                    Dim ab As New Formula
                    ab.Id = CInt(rd.GetValue(0))
                    ab.Nome = rd.GetString(1)
                    ab.Valida = rd.GetString(2)
                    ab.A = Convert.ToDouble(rd.GetDecimal(3))
                    ab.B = Convert.ToDouble(rd.GetDecimal(4))
                    ab.C = Convert.ToDouble(rd.GetDecimal(5))
                    ab.D = Convert.ToDouble(rd.GetDecimal(6))
                    ab.Doppia = rd.GetBoolean(7)
                    ab.Leggera = rd.GetBoolean(8)
                    ab.Ln = rd.GetBoolean(9)
                    ab.DataUltimaModifica = rd.GetDateTime(10)
                    liveli.Add(ab)
                Loop
            Catch ex As Exception
                Strumenti.LogWriter.Log.WriteException(ex)
            Finally
                If ApriChiudi Then connection.Close()
            End Try
        End Using

        If liveli.Count > 0 Then Me.AddRange(liveli.ToArray)
        Return liveli.Count
    End Function

    ''' <summary>
    ''' Passes the "Formule" table name and the id to clHelperDBSqlCE.Elimina and returns its result
    ''' unchanged.
    ''' </summary>
    Public Shared Function Elimina(ByVal connection As System.Data.SqlServerCe.SqlCeConnection, ByVal _id As Integer) As Integer
        Return clHelperDBSqlCE.Elimina(connection, "Formule", _id)
    End Function

End Class
#End Region

End Namespace

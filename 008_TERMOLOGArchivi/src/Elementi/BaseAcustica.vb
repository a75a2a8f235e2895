' Holds the acoustic data of one element and moves it between memory and the Acustica table of a
' SQL Server Compact database. A row is found by its idstruttura and tipo pair. RetrieveFromDB
' fills the public fields and properties from that row. writeOnDB either updates the row named by
' Id or inserts a new one and returns its identity. The three-argument writeOnDB first looks up
' the id for a pair and then calls the one-argument writeOnDB, so repeated saves of the same pair
' update the row instead of inserting. saveDataOnRecord binds every parameter used by both SQL
' texts, so the column lists, the parameter names and the bound values must stay in step.
Imports System.Data.SqlServerCe

Namespace Elementi

    ''' <summary>
    ''' Each instance mirrors one Acustica row. The band arrays, K coefficients, formula strings and
    ''' scalar results are only loaded and saved by the methods below; nothing in this class
    ''' computes them.
    ''' </summary>
    Public Class BaseAcustica

        ''' <summary>
        ''' Stored as an integer in the tipocalcolo and tipocalcolo_ln columns through TipoCalcolo
        ''' and TipoCalcolo_Ln. A new instance starts with CORRELAZIONI (1) for both.
        ''' </summary>
        Public Enum ETIPOCALCOLO
            FREQUENZE = 0
            CORRELAZIONI = 1
            UNI = 2
            UTENTE = 3
        End Enum

        ''' <summary>
        ''' Kept in Rw_Utente and Ln_Utente and saved as its integer value. Since UTENTE is 0, a
        ''' fresh instance reports UTENTE until a non-null column is loaded or a caller sets another
        ''' value.
        ''' </summary>
        Public Enum ETIPORWLNW
            UTENTE = 0
            MISURA = 1
            RELAZIONE = 2
            FREQUENZA = 3
            UNI = 4
        End Enum

        Public Rw_F(16) As Double
        Public Ln_F(16) As Double

        ''' <summary>
        ''' Backing fields for the properties below. The setters add no validation, so any double,
        ''' including negative values, is stored and saved as given.
        ''' </summary>
        Private p_Rw As Double
        Private p_Lnw As Double

        Private p_C As Double
        Private p_Ctr As Double
        Private p_Cl As Double

        ''' <summary>
        ''' Replaced by RetrieveFromDB only when the column is not null, so a null leaves the value
        ''' held before the load (0 on a fresh instance).
        ''' </summary>
        Private p_Scarto As Double
        Private p_Scarto_Ln As Double

        ''' <summary>
        ''' Stored as Int32 while the Tipo property exposes ETIPO. On a fresh instance it is 0,
        ''' which no ETIPO member uses, until Tipo is set or loaded.
        ''' </summary>
        Private p_Tipo As Int32
        ''' <summary>
        ''' Set to CORRELAZIONI by the constructor, so that value survives a load from a row whose
        ''' tipocalcolo column is null.
        ''' </summary>
        Private p_TipoCalcolo As Int32
        Private p_TipoCalcolo_Ln As Int32

        Public RwRef_F(16) As Double
        Public LnRef_F(16) As Double

        Public KP As Double
        Public KRA As Double
        Public KDS As Double
        Public KFG As Double
        Public KF15 As Double
        Public KGB As Double
        Public KF3 As Double

        Public Rw_Utente As ETIPORWLNW

        Public Ln_Utente As ETIPORWLNW

        Public Formula_RW As String = ""
        Public Formula_Parametri_RW As String = ""
        Public Formula_Commento_RW As String = ""

        Public Formula_Ln As String = ""
        Public Formula_Parametri_Ln As String = ""
        Public Formula_Commento_Ln As String = ""

        Public Ottave As Boolean

        Public SommaScarti_Rw As Double

        Public SommaScarti_Ln As Double

        Public Freq_Rw As Double
        Public Freq_Ln As Double

        ''' <summary>
        ''' Only the two calculation types get non-default values. Every numeric field, Id,
        ''' IdStruttura and Tipo start at 0, so a save made without setting IdStruttura and Tipo
        ''' writes zeros into those columns.
        ''' </summary>
        Public Sub New()
            TipoCalcolo = ETIPOCALCOLO.CORRELAZIONI
            TipoCalcolo_Ln = ETIPOCALCOLO.CORRELAZIONI
        End Sub

        ''' <summary>
        ''' Numbered from 1 and saved in the tipo column. It is paired with idstruttura to find a
        ''' row in RetrieveFromDB and in the three-argument writeOnDB, and with id in the WHERE
        ''' clause of the UPDATE.
        ''' </summary>
        Public Enum ETIPO
            OPACA = 1
            FINESTRA = 2
            PONTE = 3
            SOLAIO = 4
            PICCOLOELEMENTO = 5
            CONTROPARETE = 6
            PAVIMENTOGALLEGGIANTE = 7
            ELEMENTORESILIENTE = 8
            MATERIALE = 9
            FONOASSORBENTE = 10
        End Enum

        ''' <summary>
        ''' Row id in Acustica. writeOnDB updates when it is above 0 and inserts otherwise, so 0 or
        ''' a negative value marks a record not yet stored.
        ''' </summary>
        Property Id As Integer
        Property IdStruttura As Integer
        Public Property Rw As Double
            Get
                Return p_Rw
            End Get
            Set(ByVal value As Double)
                p_Rw = value
            End Set
        End Property

        Public Property Lnw As Double
            Get
                Return p_Lnw
            End Get
            Set(ByVal value As Double)
                p_Lnw = value
            End Set
        End Property

        Public Property C As Double
            Get
                Return p_C
            End Get
            Set(ByVal value As Double)
                p_C = value
            End Set
        End Property

        Public Property Ctr As Double
            Get
                Return p_Ctr
            End Get
            Set(ByVal value As Double)
                p_Ctr = value
            End Set
        End Property

        Public Property Cl As Double
            Get
                Return p_Cl
            End Get
            Set(ByVal value As Double)
                p_Cl = value
            End Set
        End Property

        Public Property Scarto As Double
            Get
                Return p_Scarto
            End Get
            Set(value As Double)
                p_Scarto = value
            End Set
        End Property

        Public Property Scarto_Ln As Double
            Get
                Return p_Scarto_Ln
            End Get
            Set(value As Double)
                p_Scarto_Ln = value
            End Set
        End Property

        ''' <summary>
        ''' The getter converts the Int32 field to ETIPO and the setter stores the enum's integer. A
        ''' value outside the enum, such as the initial 0, therefore passes through unchanged.
        ''' </summary>
        Public Property Tipo As ETIPO
            Get
                Return p_Tipo
            End Get
            Set(ByVal value As ETIPO)
                p_Tipo = value
            End Set
        End Property

        Public Property TipoCalcolo As ETIPOCALCOLO
            Get
                Return p_TipoCalcolo
            End Get
            Set(ByVal value As ETIPOCALCOLO)
                p_TipoCalcolo = value
            End Set
        End Property

        Public Property TipoCalcolo_Ln As ETIPOCALCOLO
            Get
                Return p_TipoCalcolo_Ln
            End Get
            Set(ByVal value As ETIPOCALCOLO)
                p_TipoCalcolo_Ln = value
            End Set
        End Property

        ''' <summary>
        ''' Reads the first row matching tipo and idstruttura ID into this instance. When no row
        ''' matches, every member keeps its current value. The connection must already be open, and
        ''' it is left open here.
        ''' </summary>
        Sub RetrieveFromDB(ByVal connection As SqlServerCe.SqlCeConnection, ByVal tipo As ETIPO, ByVal ID As Integer)

            ' With On Error Resume Next a statement that throws is skipped and the next one runs,
            ' so no error reaches the caller. For example, a null in rw makes the CType to Double
            ' fail, so Rw keeps its earlier value while the later columns still load.
            On Error Resume Next
            Dim StrSQL As String = "SELECT * FROM Acustica WHERE tipo = @tipo AND idstruttura=@idstruttura"
            ' Clears the error state before the load, so Err holds no earlier error.
            Err.Clear()
            Using cmd As SqlCeCommand = connection.CreateCommand

                cmd.CommandText = StrSQL
                ' The enum is sent as its integer, matching the integer tipo column.
                cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@tipo", SqlDbType.Int)).Value = CInt(tipo)
                cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@idstruttura", SqlDbType.Int)).Value = ID

                Dim myrw As SqlCeDataReader = cmd.ExecuteReader()
                ' Only the first row is read; any further rows for the same pair are ignored.
                If myrw.Read() Then
                    IdStruttura = CType(myrw.Item("idstruttura"), Integer)
                    Id = CType(myrw.Item("id"), Integer)
                    Rw = CType(myrw.Item("rw"), Double)
                    Lnw = CType(myrw.Item("lnw"), Double)
                    C = CType(myrw.Item("c"), Double)
                    Ctr = CType(myrw.Item("ctr"), Double)
                    Cl = CType(myrw.Item("cl"), Double)

                    ' Columns read behind an IsNot DBNull check keep the current value when null,
                    ' without relying on the error skip.
                    If myrw.Item("Scarto") IsNot DBNull.Value Then
                        Scarto = CType(myrw.Item("Scarto"), Double)
                    End If
                    If myrw.Item("Scarto_Ln") IsNot DBNull.Value Then
                        Scarto_Ln = CType(myrw.Item("Scarto_Ln"), Double)
                    End If

                    ' The value read here equals the tipo used in the WHERE clause, so it matches
                    ' the argument passed in.
                    Tipo = CType(myrw.Item("tipo"), Int32)

                    If myrw.Item("tipocalcolo") IsNot DBNull.Value Then
                        ' Skipped on null, so the constructor's CORRELAZIONI stays in place.
                        TipoCalcolo = CType(myrw.Item("tipocalcolo"), Int32)
                    End If

                    If myrw.Item("tipocalcolo_ln") IsNot DBNull.Value Then
                        TipoCalcolo_Ln = CType(myrw.Item("tipocalcolo_ln"), Int32)
                    End If

                    ' Columns R100 through R4000 fill slots 0 to 16 in order. saveDataOnRecord
                    ' must keep the same pairing when binding, or values would move between bands
                    ' on a save and reload.
                    Rw_F(0) = CType(myrw.Item("R100"), Double)
                    Rw_F(1) = CType(myrw.Item("R125"), Double)
                    Rw_F(2) = CType(myrw.Item("R160"), Double)
                    Rw_F(3) = CType(myrw.Item("R200"), Double)
                    Rw_F(4) = CType(myrw.Item("R250"), Double)
                    Rw_F(5) = CType(myrw.Item("R315"), Double)
                    Rw_F(6) = CType(myrw.Item("R400"), Double)
                    Rw_F(7) = CType(myrw.Item("R500"), Double)
                    Rw_F(8) = CType(myrw.Item("R630"), Double)
                    Rw_F(9) = CType(myrw.Item("R800"), Double)
                    Rw_F(10) = CType(myrw.Item("R1000"), Double)
                    Rw_F(11) = CType(myrw.Item("R1250"), Double)
                    Rw_F(12) = CType(myrw.Item("R1600"), Double)
                    Rw_F(13) = CType(myrw.Item("R2000"), Double)
                    Rw_F(14) = CType(myrw.Item("R2500"), Double)
                    Rw_F(15) = CType(myrw.Item("R3150"), Double)
                    Rw_F(16) = CType(myrw.Item("R4000"), Double)

                    ' Same order for the LN columns: LN100 goes to slot 0 and LN4000 to slot 16.
                    Ln_F(0) = CType(myrw.Item("LN100"), Double)
                    Ln_F(1) = CType(myrw.Item("LN125"), Double)
                    Ln_F(2) = CType(myrw.Item("LN160"), Double)
                    Ln_F(3) = CType(myrw.Item("LN200"), Double)
                    Ln_F(4) = CType(myrw.Item("LN250"), Double)
                    Ln_F(5) = CType(myrw.Item("LN315"), Double)
                    Ln_F(6) = CType(myrw.Item("LN400"), Double)
                    Ln_F(7) = CType(myrw.Item("LN500"), Double)
                    Ln_F(8) = CType(myrw.Item("LN630"), Double)
                    Ln_F(9) = CType(myrw.Item("LN800"), Double)
                    Ln_F(10) = CType(myrw.Item("LN1000"), Double)
                    Ln_F(11) = CType(myrw.Item("LN1250"), Double)
                    Ln_F(12) = CType(myrw.Item("LN1600"), Double)
                    Ln_F(13) = CType(myrw.Item("LN2000"), Double)
                    Ln_F(14) = CType(myrw.Item("LN2500"), Double)
                    Ln_F(15) = CType(myrw.Item("LN3150"), Double)
                    Ln_F(16) = CType(myrw.Item("LN4000"), Double)

                    ' The _ref columns fill RwRef_F and LnRef_F in the same slot order as Rw_F and
                    ' Ln_F.
                    RwRef_F(0) = CType(myrw.Item("R100_ref"), Double)
                    RwRef_F(1) = CType(myrw.Item("R125_ref"), Double)
                    RwRef_F(2) = CType(myrw.Item("R160_ref"), Double)
                    RwRef_F(3) = CType(myrw.Item("R200_ref"), Double)
                    RwRef_F(4) = CType(myrw.Item("R250_ref"), Double)
                    RwRef_F(5) = CType(myrw.Item("R315_ref"), Double)
                    RwRef_F(6) = CType(myrw.Item("R400_ref"), Double)
                    RwRef_F(7) = CType(myrw.Item("R500_ref"), Double)
                    RwRef_F(8) = CType(myrw.Item("R630_ref"), Double)
                    RwRef_F(9) = CType(myrw.Item("R800_ref"), Double)
                    RwRef_F(10) = CType(myrw.Item("R1000_ref"), Double)
                    RwRef_F(11) = CType(myrw.Item("R1250_ref"), Double)
                    RwRef_F(12) = CType(myrw.Item("R1600_ref"), Double)
                    RwRef_F(13) = CType(myrw.Item("R2000_ref"), Double)
                    RwRef_F(14) = CType(myrw.Item("R2500_ref"), Double)
                    RwRef_F(15) = CType(myrw.Item("R3150_ref"), Double)
                    RwRef_F(16) = CType(myrw.Item("R4000_ref"), Double)

                    LnRef_F(0) = CType(myrw.Item("LN100_ref"), Double)
                    LnRef_F(1) = CType(myrw.Item("LN125_ref"), Double)
                    LnRef_F(2) = CType(myrw.Item("LN160_ref"), Double)
                    LnRef_F(3) = CType(myrw.Item("LN200_ref"), Double)
                    LnRef_F(4) = CType(myrw.Item("LN250_ref"), Double)
                    LnRef_F(5) = CType(myrw.Item("LN315_ref"), Double)
                    LnRef_F(6) = CType(myrw.Item("LN400_ref"), Double)
                    LnRef_F(7) = CType(myrw.Item("LN500_ref"), Double)
                    LnRef_F(8) = CType(myrw.Item("LN630_ref"), Double)
                    LnRef_F(9) = CType(myrw.Item("LN800_ref"), Double)
                    LnRef_F(10) = CType(myrw.Item("LN1000_ref"), Double)
                    LnRef_F(11) = CType(myrw.Item("LN1250_ref"), Double)
                    LnRef_F(12) = CType(myrw.Item("LN1600_ref"), Double)
                    LnRef_F(13) = CType(myrw.Item("LN2000_ref"), Double)
                    LnRef_F(14) = CType(myrw.Item("LN2500_ref"), Double)
                    LnRef_F(15) = CType(myrw.Item("LN3150_ref"), Double)
                    LnRef_F(16) = CType(myrw.Item("LN4000_ref"), Double)

                    ' The K coefficients have no null check. A null here is handled only by the
                    ' error skip and leaves that coefficient as it was.
                    KP = CType(myrw.Item("KP"), Double)
                    KRA = CType(myrw.Item("KRA"), Double)
                    KDS = CType(myrw.Item("KDS"), Double)
                    KFG = CType(myrw.Item("KFG"), Double)
                    KF15 = CType(myrw.Item("KF15"), Double)
                    KGB = CType(myrw.Item("KGB"), Double)
                    KF3 = CType(myrw.Item("KF3"), Double)

                    ' The sums of deviations and, below, the frequencies, formulas and flags are
                    ' optional columns. Each one is assigned only when its value is present.
                    If myrw.Item("SommaScarti_Rw") IsNot DBNull.Value Then SommaScarti_Rw = CType(myrw.Item("SommaScarti_Rw"), Double)
                    If myrw.Item("SommaScarti_Ln") IsNot DBNull.Value Then SommaScarti_Ln = CType(myrw.Item("SommaScarti_Ln"), Double)


                    If myrw.Item("Freq_Rw") IsNot DBNull.Value Then Freq_Rw = CType(myrw.Item("Freq_Rw"), Double)
                    If myrw.Item("Freq_Ln") IsNot DBNull.Value Then Freq_Ln = CType(myrw.Item("Freq_Ln"), Double)

                    If myrw.Item("Formula_rw") IsNot DBNull.Value Then Formula_RW = CType(myrw.Item("Formula_rw"), String)
                    If myrw.Item("Formula_ln") IsNot DBNull.Value Then Formula_Ln = CType(myrw.Item("Formula_ln"), String)

                    If myrw.Item("Formula_Commento_rw") IsNot DBNull.Value Then Formula_Commento_RW = CType(myrw.Item("Formula_Commento_rw"), String)
                    If myrw.Item("Formula_Commento_ln") IsNot DBNull.Value Then Formula_Commento_Ln = CType(myrw.Item("Formula_Commento_ln"), String)

                    If myrw.Item("Formula_Parametri_rw") IsNot DBNull.Value Then Formula_Parametri_RW = CType(myrw.Item("Formula_Parametri_rw"), String)
                    If myrw.Item("Formula_Parametri_ln") IsNot DBNull.Value Then Formula_Parametri_Ln = CType(myrw.Item("Formula_Parametri_ln"), String)

                    ' The integer column is cast straight to the enum, so a stored number outside
                    ' ETIPORWLNW is kept as that number.
                    If myrw.Item("Rw_Utente") IsNot DBNull.Value Then Rw_Utente = CType(myrw.Item("Rw_Utente"), ETIPORWLNW)
                    If myrw.Item("Ln_Utente") IsNot DBNull.Value Then Ln_Utente = CType(myrw.Item("Ln_Utente"), ETIPORWLNW)

                    If myrw.Item("Ottave") IsNot DBNull.Value Then Ottave = CType(myrw.Item("Ottave"), Boolean)

                Else

                End If
                ' Closes the reader on the normal path before the Using block disposes the
                ' command.
                myrw.Close()
            End Using

        End Sub


        ''' <summary>
        ''' Saves this record and returns its row id, or 0 when there is no usable connection or
        ''' when a step throws. If the caller passes Nothing, the connection comes from
        ''' clHelperDBSqlCE.getConnection and is closed before returning. A connection passed in is
        ''' neither opened nor closed here.
        ''' </summary>
        Function writeOnDB(ByVal connection As SqlServerCe.SqlCeConnection) As Integer
            Dim ret As Integer
            Dim comm As Boolean
            ' comm records that the connection belongs to this call, so the Finally block closes
            ' only a connection obtained here.
            If connection Is Nothing Then
                connection = clHelperDBSqlCE.getConnection()
                comm = True
            End If
            If connection Is Nothing Then Return 0
            ' Closed and Broken connections return 0 without logging. This also applies to a
            ' connection fetched above, which is used only if it comes back open.
            If connection.State = ConnectionState.Closed Then Return 0
            If connection.State = ConnectionState.Broken Then Return 0
            Using cmd As SqlCeCommand = connection.CreateCommand
                Try

                    Dim sb As New Text.StringBuilder
                    ' An Id above 0 selects UPDATE; otherwise INSERT. The SET list and the INSERT
                    ' column list use the same names in the same order with @_c1 to @_c99, so a
                    ' new column needs an entry in both lists and a matching Add in
                    ' saveDataOnRecord.
                    If Id > 0 Then
                        sb.Append("UPDATE [Acustica] SET ")
                        sb.Append("idStruttura=@_c1,")
                        sb.Append("Tipo=@_c2,")
                        sb.Append("TipoCalcolo_Ln=@_c3,")
                        sb.Append("TipoCalcolo=@_c4,")
                        sb.Append("Rw=@_c5,")
                        sb.Append("C=@_c6,")
                        sb.Append("Ctr=@_c7,")
                        ' R100 to R3150 take @_c8 to @_c23. R4000 is placed near the end as @_c96,
                        ' and the LN, R_ref and LN_ref groups are split the same way.
                        sb.Append("R100=@_c8,")
                        sb.Append("R125=@_c9,")
                        sb.Append("R160=@_c10,")
                        sb.Append("R200=@_c11,")
                        sb.Append("R250=@_c12,")
                        sb.Append("R315=@_c13,")
                        sb.Append("R400=@_c14,")
                        sb.Append("R500=@_c15,")
                        sb.Append("R630=@_c16,")
                        sb.Append("R800=@_c17,")
                        sb.Append("R1000=@_c18,")
                        sb.Append("R1250=@_c19,")
                        sb.Append("R1600=@_c20,")
                        sb.Append("R2000=@_c21,")
                        sb.Append("R2500=@_c22,")
                        sb.Append("R3150=@_c23,")
                        sb.Append("LN100=@_c24,")
                        sb.Append("LN125=@_c25,")
                        sb.Append("LN160=@_c26,")
                        sb.Append("LN200=@_c27,")
                        sb.Append("LN250=@_c28,")
                        sb.Append("LN315=@_c29,")
                        sb.Append("LN400=@_c30,")
                        sb.Append("LN500=@_c31,")
                        sb.Append("LN630=@_c32,")
                        sb.Append("LN800=@_c33,")
                        sb.Append("LN1000=@_c34,")
                        sb.Append("LN1250=@_c35,")
                        sb.Append("LN1600=@_c36,")
                        sb.Append("LN2000=@_c37,")
                        sb.Append("LN2500=@_c38,")
                        sb.Append("LN3150=@_c39,")
                        sb.Append("KP=@_c40,")
                        sb.Append("KRA=@_c41,")
                        sb.Append("KDS=@_c42,")
                        sb.Append("KFG=@_c43,")
                        sb.Append("KF15=@_c44,")
                        sb.Append("KGB=@_c45,")
                        sb.Append("KF3=@_c46,")
                        sb.Append("LNW=@_c47,")
                        sb.Append("CL=@_c48,")
                        sb.Append("R100_ref=@_c49,")
                        sb.Append("R125_ref=@_c50,")
                        sb.Append("R160_ref=@_c51,")
                        sb.Append("R200_ref=@_c52,")
                        sb.Append("R250_ref=@_c53,")
                        sb.Append("R315_ref=@_c54,")
                        sb.Append("R400_ref=@_c55,")
                        sb.Append("R500_ref=@_c56,")
                        sb.Append("R630_ref=@_c57,")
                        sb.Append("R800_ref=@_c58,")
                        sb.Append("R1000_ref=@_c59,")
                        sb.Append("R1250_ref=@_c60,")
                        sb.Append("R1600_ref=@_c61,")
                        sb.Append("R2000_ref=@_c62,")
                        sb.Append("R2500_ref=@_c63,")
                        sb.Append("R3150_ref=@_c64,")
                        sb.Append("LN100_ref=@_c65,")
                        sb.Append("LN125_ref=@_c66,")
                        sb.Append("LN160_ref=@_c67,")
                        sb.Append("LN200_ref=@_c68,")
                        sb.Append("LN250_ref=@_c69,")
                        sb.Append("LN315_ref=@_c70,")
                        sb.Append("LN400_ref=@_c71,")
                        sb.Append("LN500_ref=@_c72,")
                        sb.Append("LN630_ref=@_c73,")
                        sb.Append("LN800_ref=@_c74,")
                        sb.Append("LN1000_ref=@_c75,")
                        sb.Append("LN1250_ref=@_c76,")
                        sb.Append("LN1600_ref=@_c77,")
                        sb.Append("LN2000_ref=@_c78,")
                        sb.Append("LN2500_ref=@_c79,")
                        sb.Append("LN3150_ref=@_c80,")
                        sb.Append("Formula_RW=@_c81,")
                        sb.Append("Formula_Commento_RW=@_c82,")
                        sb.Append("Formula_Parametri_RW=@_c83,")
                        sb.Append("Rw_Utente=@_c84,")
                        sb.Append("Ln_Utente=@_c85,")
                        sb.Append("Formula_LN=@_c86,")
                        sb.Append("Formula_Commento_LN=@_c87,")
                        sb.Append("Formula_Parametri_LN=@_c88,")
                        sb.Append("Ottave=@_c89,")
                        sb.Append("Scarto=@_c90,")
                        sb.Append("Scarto_Ln=@_c91,")
                        sb.Append("SommaScarti_Rw=@_c92,")
                        sb.Append("SommaScarti_Ln=@_c93,")
                        sb.Append("Freq_Rw=@_c94,")
                        sb.Append("Freq_Ln=@_c95,")
                        sb.Append("R4000=@_c96,")
                        sb.Append("LN4000=@_c97,")
                        sb.Append("R4000_ref=@_c98,")
                        sb.Append("LN4000_ref=@_c99")
                        sb.Append(" WHERE ")
                        ' Both id and tipo must match the stored row for the UPDATE to change
                        ' anything. The row count from ExecuteNonQuery is not read, so the method
                        ' returns Id either way.
                        sb.Append("[id]=@_c0 AND [tipo]=@_c100")
                        cmd.CommandText = sb.ToString
                        ' @_c0 and @_c100 are added only on the UPDATE path, since the INSERT text
                        ' does not name them.
                        cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c0", SqlDbType.Int)).Value = Id
                        cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c100", SqlDbType.Int)).Value = Tipo
                    Else
                        ' The INSERT leaves id out of its column list, so the table supplies it as
                        ' an identity that is read back after the insert.
                        sb.Append("INSERT INTO [Acustica] (")
                        sb.Append("idStruttura,")
                        sb.Append("Tipo,")
                        sb.Append("TipoCalcolo_Ln,")
                        sb.Append("TipoCalcolo,")
                        sb.Append("Rw,")
                        sb.Append("C,")
                        sb.Append("Ctr,")
                        sb.Append("R100,")
                        sb.Append("R125,")
                        sb.Append("R160,")
                        sb.Append("R200,")
                        sb.Append("R250,")
                        sb.Append("R315,")
                        sb.Append("R400,")
                        sb.Append("R500,")
                        sb.Append("R630,")
                        sb.Append("R800,")
                        sb.Append("R1000,")
                        sb.Append("R1250,")
                        sb.Append("R1600,")
                        sb.Append("R2000,")
                        sb.Append("R2500,")
                        sb.Append("R3150,")
                        sb.Append("LN100,")
                        sb.Append("LN125,")
                        sb.Append("LN160,")
                        sb.Append("LN200,")
                        sb.Append("LN250,")
                        sb.Append("LN315,")
                        sb.Append("LN400,")
                        sb.Append("LN500,")
                        sb.Append("LN630,")
                        sb.Append("LN800,")
                        sb.Append("LN1000,")
                        sb.Append("LN1250,")
                        sb.Append("LN1600,")
                        sb.Append("LN2000,")
                        sb.Append("LN2500,")
                        sb.Append("LN3150,")
                        sb.Append("KP,")
                        sb.Append("KRA,")
                        sb.Append("KDS,")
                        sb.Append("KFG,")
                        sb.Append("KF15,")
                        sb.Append("KGB,")
                        sb.Append("KF3,")
                        sb.Append("LNW,")
                        sb.Append("CL,")
                        sb.Append("R100_ref,")
                        sb.Append("R125_ref,")
                        sb.Append("R160_ref,")
                        sb.Append("R200_ref,")
                        sb.Append("R250_ref,")
                        sb.Append("R315_ref,")
                        sb.Append("R400_ref,")
                        sb.Append("R500_ref,")
                        sb.Append("R630_ref,")
                        sb.Append("R800_ref,")
                        sb.Append("R1000_ref,")
                        sb.Append("R1250_ref,")
                        sb.Append("R1600_ref,")
                        sb.Append("R2000_ref,")
                        sb.Append("R2500_ref,")
                        sb.Append("R3150_ref,")
                        sb.Append("LN100_ref,")
                        sb.Append("LN125_ref,")
                        sb.Append("LN160_ref,")
                        sb.Append("LN200_ref,")
                        sb.Append("LN250_ref,")
                        sb.Append("LN315_ref,")
                        sb.Append("LN400_ref,")
                        sb.Append("LN500_ref,")
                        sb.Append("LN630_ref,")
                        sb.Append("LN800_ref,")
                        sb.Append("LN1000_ref,")
                        sb.Append("LN1250_ref,")
                        sb.Append("LN1600_ref,")
                        sb.Append("LN2000_ref,")
                        sb.Append("LN2500_ref,")
                        sb.Append("LN3150_ref,")
                        sb.Append("Formula_RW,")
                        sb.Append("Formula_Commento_RW,")
                        sb.Append("Formula_Parametri_RW,")
                        sb.Append("Rw_Utente,")
                        sb.Append("Ln_Utente,")
                        sb.Append("Formula_LN,")
                        sb.Append("Formula_Commento_LN,")
                        sb.Append("Formula_Parametri_LN,")
                        sb.Append("Ottave,")
                        sb.Append("Scarto,")
                        sb.Append("Scarto_Ln,")
                        sb.Append("SommaScarti_Rw,")
                        sb.Append("SommaScarti_Ln,")
                        sb.Append("Freq_Rw,")
                        sb.Append("Freq_Ln,")
                        sb.Append("R4000,")
                        sb.Append("LN4000,")
                        sb.Append("R4000_ref,")
                        sb.Append("LN4000_ref")
                        ' The VALUES list names @_c1 to @_c99 in order, one per column listed
                        ' above.
                        sb.Append(") VALUES (@_c1,@_c2,@_c3,@_c4,@_c5,@_c6,@_c7,@_c8,@_c9,@_c10,@_c11,@_c12,@_c13,@_c14,@_c15,@_c16,@_c17,@_c18,@_c19,@_c20,@_c21,@_c22,@_c23,@_c24,@_c25,@_c26,@_c27,@_c28,@_c29,@_c30,@_c31,@_c32,@_c33,@_c34,@_c35,@_c36,@_c37,@_c38,@_c39,@_c40,@_c41,@_c42,@_c43,@_c44,@_c45,@_c46,@_c47,@_c48,@_c49,@_c50,@_c51,@_c52,@_c53,@_c54,@_c55,@_c56,@_c57,@_c58,@_c59,@_c60,@_c61,@_c62,@_c63,@_c64,@_c65,@_c66,@_c67,@_c68,@_c69,@_c70,@_c71,@_c72,@_c73,@_c74,@_c75,@_c76,@_c77,@_c78,@_c79,@_c80,@_c81,@_c82,@_c83,@_c84,@_c85,@_c86,@_c87,@_c88,@_c89,@_c90,@_c91,@_c92,@_c93,@_c94,@_c95,@_c96,@_c97,@_c98,@_c99)")
                        cmd.CommandText = sb.ToString
                    End If
                    ' Binds the 99 shared parameters to the current field values. On the UPDATE
                    ' path they join @_c0 and @_c100, which are already on the command.
                    Call saveDataOnRecord(cmd)

                    cmd.ExecuteNonQuery()
                    ' An update returns the Id already held. An insert asks for the identity just
                    ' generated.
                    If Id > 0 Then
                        ret = Id
                    Else
                        ' Reuses the same command and connection right after the insert, so
                        ' @@IDENTITY gives the identity generated by that insert. Id itself is not
                        ' changed; the new id reaches the caller only as the return value.
                        cmd.CommandText = "SELECT @@IDENTITY"
                        ret = CType(cmd.ExecuteScalar(), Integer)


                    End If
                Catch ex As System.Exception
                    ' The exception is logged and not rethrown. ret is assigned only as the last
                    ' step of each branch, so any failure returns 0.
                    TERMOLOG.Strumenti.LogWriter.Log.WriteException(ex)
                Finally
                    ' Runs on success and on failure alike, and closes only a connection fetched
                    ' at the top of this method.
                    If comm Then connection.Close()
                End Try

            End Using

            Return ret

        End Function
        Private Sub saveDataOnRecord(ByRef cmd As SqlCeCommand)

            ' A failed Add is skipped and the later ones still run. Nothing is reported back to
            ' writeOnDB from this method.
            On Error Resume Next

            cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c1", SqlDbType.Int)).Value = IdStruttura
            cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c2", SqlDbType.Int)).Value = Tipo
            cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c3", SqlDbType.Int)).Value = Me.TipoCalcolo_Ln
            cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c4", SqlDbType.Int)).Value = Me.TipoCalcolo
            cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c5", SqlDbType.Decimal)).Value = Rw
            cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c6", SqlDbType.Decimal)).Value = C
            cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c7", SqlDbType.Decimal)).Value = Ctr

            ' i walks the first 16 band slots. @_c8 takes Rw_F(0) for R100 and @_c23 takes
            ' Rw_F(15) for R3150, leaving i at 16. Slot 16 is bound later as @_c96.
            Dim i As Integer = 0
            cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c8", SqlDbType.Decimal)).Value = Rw_F(0) : i = i + 1
            cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c9", SqlDbType.Decimal)).Value = Rw_F(i) : i = i + 1
            cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c10", SqlDbType.Decimal)).Value = Rw_F(i) : i = i + 1
            cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c11", SqlDbType.Decimal)).Value = Rw_F(i) : i = i + 1
            cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c12", SqlDbType.Decimal)).Value = Rw_F(i) : i = i + 1
            cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c13", SqlDbType.Decimal)).Value = Rw_F(i) : i = i + 1
            cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c14", SqlDbType.Decimal)).Value = Rw_F(i) : i = i + 1
            cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c15", SqlDbType.Decimal)).Value = Rw_F(i) : i = i + 1
            cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c16", SqlDbType.Decimal)).Value = Rw_F(i) : i = i + 1
            cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c17", SqlDbType.Decimal)).Value = Rw_F(i) : i = i + 1
            cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c18", SqlDbType.Decimal)).Value = Rw_F(i) : i = i + 1
            cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c19", SqlDbType.Decimal)).Value = Rw_F(i) : i = i + 1
            cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c20", SqlDbType.Decimal)).Value = Rw_F(i) : i = i + 1
            cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c21", SqlDbType.Decimal)).Value = Rw_F(i) : i = i + 1
            cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c22", SqlDbType.Decimal)).Value = Rw_F(i) : i = i + 1
            cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c23", SqlDbType.Decimal)).Value = Rw_F(i) : i = i + 1

            ' i is reset so the Ln group starts at slot 0: @_c24 is Ln_F(0) for LN100, through
            ' @_c39 as Ln_F(15) for LN3150.
            i = 0
            cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c24", SqlDbType.Decimal)).Value = Ln_F(i) : i = i + 1
            cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c25", SqlDbType.Decimal)).Value = Ln_F(i) : i = i + 1
            cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c26", SqlDbType.Decimal)).Value = Ln_F(i) : i = i + 1
            cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c27", SqlDbType.Decimal)).Value = Ln_F(i) : i = i + 1
            cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c28", SqlDbType.Decimal)).Value = Ln_F(i) : i = i + 1
            cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c29", SqlDbType.Decimal)).Value = Ln_F(i) : i = i + 1
            cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c30", SqlDbType.Decimal)).Value = Ln_F(i) : i = i + 1
            cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c31", SqlDbType.Decimal)).Value = Ln_F(i) : i = i + 1
            cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c32", SqlDbType.Decimal)).Value = Ln_F(i) : i = i + 1
            cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c33", SqlDbType.Decimal)).Value = Ln_F(i) : i = i + 1
            cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c34", SqlDbType.Decimal)).Value = Ln_F(i) : i = i + 1
            cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c35", SqlDbType.Decimal)).Value = Ln_F(i) : i = i + 1
            cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c36", SqlDbType.Decimal)).Value = Ln_F(i) : i = i + 1
            cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c37", SqlDbType.Decimal)).Value = Ln_F(i) : i = i + 1
            cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c38", SqlDbType.Decimal)).Value = Ln_F(i) : i = i + 1
            cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c39", SqlDbType.Decimal)).Value = Ln_F(i) : i = i + 1

            ' The K coefficients go to @_c40 to @_c46 in the order KP, KRA, KDS, KFG, KF15, KGB,
            ' KF3, the same order as the column lists.
            cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c40", SqlDbType.Decimal)).Value = KP
            cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c41", SqlDbType.Decimal)).Value = KRA
            cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c42", SqlDbType.Decimal)).Value = KDS
            cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c43", SqlDbType.Decimal)).Value = KFG
            cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c44", SqlDbType.Decimal)).Value = KF15
            cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c45", SqlDbType.Decimal)).Value = KGB
            cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c46", SqlDbType.Decimal)).Value = KF3

            ' Lnw and Cl are bound here, apart from Rw, C and Ctr, because LNW and CL follow the K
            ' columns in both SQL lists.
            cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c47", SqlDbType.Decimal)).Value = Lnw
            cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c48", SqlDbType.Decimal)).Value = Cl

            ' RwRef_F slots 0 to 15 fill @_c49 to @_c64, for R100_ref to R3150_ref.
            i = 0
            cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c49", SqlDbType.Decimal)).Value = RwRef_F(i) : i = i + 1
            cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c50", SqlDbType.Decimal)).Value = RwRef_F(i) : i = i + 1
            cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c51", SqlDbType.Decimal)).Value = RwRef_F(i) : i = i + 1
            cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c52", SqlDbType.Decimal)).Value = RwRef_F(i) : i = i + 1
            cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c53", SqlDbType.Decimal)).Value = RwRef_F(i) : i = i + 1
            cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c54", SqlDbType.Decimal)).Value = RwRef_F(i) : i = i + 1
            cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c55", SqlDbType.Decimal)).Value = RwRef_F(i) : i = i + 1
            cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c56", SqlDbType.Decimal)).Value = RwRef_F(i) : i = i + 1
            cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c57", SqlDbType.Decimal)).Value = RwRef_F(i) : i = i + 1
            cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c58", SqlDbType.Decimal)).Value = RwRef_F(i) : i = i + 1
            cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c59", SqlDbType.Decimal)).Value = RwRef_F(i) : i = i + 1
            cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c60", SqlDbType.Decimal)).Value = RwRef_F(i) : i = i + 1
            cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c61", SqlDbType.Decimal)).Value = RwRef_F(i) : i = i + 1
            cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c62", SqlDbType.Decimal)).Value = RwRef_F(i) : i = i + 1
            cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c63", SqlDbType.Decimal)).Value = RwRef_F(i) : i = i + 1
            cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c64", SqlDbType.Decimal)).Value = RwRef_F(i) : i = i + 1

            ' LnRef_F slots 0 to 15 fill @_c65 to @_c80, for LN100_ref to LN3150_ref.
            i = 0
            cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c65", SqlDbType.Decimal)).Value = LnRef_F(i) : i = i + 1
            cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c66", SqlDbType.Decimal)).Value = LnRef_F(i) : i = i + 1
            cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c67", SqlDbType.Decimal)).Value = LnRef_F(i) : i = i + 1
            cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c68", SqlDbType.Decimal)).Value = LnRef_F(i) : i = i + 1
            cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c69", SqlDbType.Decimal)).Value = LnRef_F(i) : i = i + 1
            cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c70", SqlDbType.Decimal)).Value = LnRef_F(i) : i = i + 1
            cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c71", SqlDbType.Decimal)).Value = LnRef_F(i) : i = i + 1
            cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c72", SqlDbType.Decimal)).Value = LnRef_F(i) : i = i + 1
            cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c73", SqlDbType.Decimal)).Value = LnRef_F(i) : i = i + 1
            cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c74", SqlDbType.Decimal)).Value = LnRef_F(i) : i = i + 1
            cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c75", SqlDbType.Decimal)).Value = LnRef_F(i) : i = i + 1
            cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c76", SqlDbType.Decimal)).Value = LnRef_F(i) : i = i + 1
            cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c77", SqlDbType.Decimal)).Value = LnRef_F(i) : i = i + 1
            cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c78", SqlDbType.Decimal)).Value = LnRef_F(i) : i = i + 1
            cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c79", SqlDbType.Decimal)).Value = LnRef_F(i) : i = i + 1
            cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c80", SqlDbType.Decimal)).Value = LnRef_F(i) : i = i + 1

            ' Each formula string passes through
            ' Strumenti.ControlliStringhe.controlloStringaDaRegistrare with False before binding.
            ' The stored value is that call's result, not the raw field.
            cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c81", SqlDbType.NVarChar)).Value = Strumenti.ControlliStringhe.controlloStringaDaRegistrare(Formula_RW, False)
            cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c82", SqlDbType.NVarChar)).Value = Strumenti.ControlliStringhe.controlloStringaDaRegistrare(Formula_Commento_RW, False)
            cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c83", SqlDbType.NVarChar)).Value = Strumenti.ControlliStringhe.controlloStringaDaRegistrare(Formula_Parametri_RW, False)

            ' The two enum fields are bound with SqlDbType.Decimal and go to the Rw_Utente and
            ' Ln_Utente columns.
            cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c84", SqlDbType.Decimal)).Value = Rw_Utente
            cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c85", SqlDbType.Decimal)).Value = Ln_Utente
            cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c86", SqlDbType.NVarChar)).Value = Strumenti.ControlliStringhe.controlloStringaDaRegistrare(Formula_Ln, False)
            cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c87", SqlDbType.NVarChar)).Value = Strumenti.ControlliStringhe.controlloStringaDaRegistrare(Formula_Commento_Ln, False)
            cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c88", SqlDbType.NVarChar)).Value = Strumenti.ControlliStringhe.controlloStringaDaRegistrare(Formula_Parametri_Ln, False)

            ' The Boolean goes in as a Bit, and RetrieveFromDB converts it back with CType to
            ' Boolean.
            cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c89", SqlDbType.Bit)).Value = Ottave

            cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c90", SqlDbType.Decimal)).Value = Scarto
            cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c91", SqlDbType.Decimal)).Value = Scarto_Ln

            cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c92", SqlDbType.Decimal)).Value = SommaScarti_Rw
            cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c93", SqlDbType.Decimal)).Value = SommaScarti_Ln

            cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c94", SqlDbType.Decimal)).Value = Freq_Rw
            cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c95", SqlDbType.Decimal)).Value = Freq_Ln

            ' Slot 16 of each band array is bound last, as @_c96 to @_c99, matching R4000, LN4000,
            ' R4000_ref and LN4000_ref at the end of the SQL lists.
            cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c96", SqlDbType.Decimal)).Value = Rw_F(16)
            cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c97", SqlDbType.Decimal)).Value = Ln_F(16)

            cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c98", SqlDbType.Decimal)).Value = RwRef_F(16)
            cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c99", SqlDbType.Decimal)).Value = LnRef_F(16)

        End Sub

        ''' <summary>
        ''' Saves this record under structure _ID and type _tipo. It updates the existing row for
        ''' that pair or inserts one, and returns False when the save fails. It overwrites
        ''' IdStruttura, Tipo and Id before saving. connection must not be Nothing, since
        ''' CreateCommand is called before the Try.
        ''' </summary>
        Function writeOnDB(ByVal connection As SqlServerCe.SqlCeConnection, ByVal _tipo As ETIPO, ByVal _ID As Integer) As Boolean
            Dim StrSQL As String = ""
            Dim ris As Boolean = True

            Using cmd As SqlCeCommand = connection.CreateCommand
                Try
                    IdStruttura = _ID
                    Tipo = _tipo
                    ' Finds the row id for this pair, so the same pair is updated rather than
                    ' inserted twice.
                    Dim query = "SELECT id FROM Acustica WHERE idStruttura = @idStruttura AND tipo = @tipo"
                    cmd.CommandText = query
                    cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@idStruttura", SqlDbType.Int)).Value = _ID
                    cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@tipo", SqlDbType.Int)).Value = CInt(_tipo)
                    ' ExecuteScalar returns Nothing when no row matches, and CInt(Nothing) is 0,
                    ' which sends the inner writeOnDB down the INSERT path. For example, no row
                    ' for structure 7 with OPACA gives Id 0 and an insert. A match gives the
                    ' existing id and an UPDATE. Any Id held before is replaced.
                    Id = CInt(cmd.ExecuteScalar())
                    ' The connection is passed on, so the inner writeOnDB does not close it and
                    ' the caller keeps ownership. Its result is the row id, or 0 after a logged
                    ' failure. ris becomes False when that result is 0 or when something in this
                    ' Try throws, such as the lookup.
                    Dim ris1 = writeOnDB(connection)
                    ' Only a zero result counts as failure. The returned row id is not stored, so
                    ' after an insert Id stays 0 on this instance.
                    If ris1 = 0 Then ris = False
                Catch ex As Exception
                    ' Logged and reported as False; the exception does not reach the caller.
                    TERMOLOG.Strumenti.LogWriter.Log.WriteException(ex)
                    ris = False
                Finally
                End Try
            End Using

            Return ris

        End Function

    End Class

End Namespace

' Supports a thermal calculation with three independent helpers: a lookup from a boundary
' description to a correction factor, a per-structure sum over its material layers read from a SQL
' Server Compact database, and a choice of internal gains from a classification code. The two
' layer-sum functions run the same calculation and differ in how they open the connection and
' address columns. No state is shared between calls.
Namespace CENED20
Partial Module md_CENED_Plus

    ''' <summary>
    ''' Matching ignores case because of ToLower. Any unlisted text, including an empty string,
    ''' falls to Case Else and gives 1, the same as "esterno".
    ''' </summary>
    Public Function CalcolaFTperHt(ByVal valore As String) As Double

        Select Case valore.ToLower()
            Case "esterno"
                CalcolaFTperHt = 1
            Case "terreno"
                CalcolaFTperHt = 0.45
            Case "cantina con serramenti aperti"
                CalcolaFTperHt = 0.9
            Case "cantina con serramenti chiusi"
                CalcolaFTperHt = 0.6
            Case "garage"
                CalcolaFTperHt = 0.85
            Case "sottotetto aerato"
                CalcolaFTperHt = 1
            Case "sottotetto ben sigillato"
                CalcolaFTperHt = 0.8
            Case "corpi scala"
                CalcolaFTperHt = 0.6
            Case "ambienti interni non riscaldati"
                CalcolaFTperHt = 0.5
            Case "cavedio"
                CalcolaFTperHt = 1
            Case "ambienti interni riscaldati da altro impianto"
                CalcolaFTperHt = 0.2
            Case "soletta sospesa (vespaio)"
                CalcolaFTperHt = 0.8
            Case Else
                CalcolaFTperHt = 1
        End Select

    End Function

    Public Function Struttura_PermeabilitaAlVapore(ByVal IDStru As Integer, ByVal FolderTemp As String) As Double
        ' With Resume Next, a failed statement is skipped instead of raising an error, so the
        ' caller can get 0 or a partial sum without any signal.
        On Error Resume Next
        Struttura_PermeabilitaAlVapore = 0
        Dim conn As SqlServerCe.SqlCeConnection = Nothing
        Archivi.clHelperDBSqlCE.ApriConnessione(conn, Strumenti.Programma.Nome_dbRelazioneCorrente(FolderTemp), True)
        Dim cmd As SqlServerCe.SqlCeCommand = conn.CreateCommand()
        cmd.CommandText = "SELECT * FROM Struttura_Def WHERE IDStruttura = " & IDStru
        Dim dr As SqlServerCe.SqlCeDataReader = cmd.ExecuteReader
        Do While dr.Read()
            cmd.CommandText = "SELECT * FROM Materiali WHERE IDMateriale = " & dr("IDMateriale")
            Dim dr1 As SqlServerCe.SqlCeDataReader = cmd.ExecuteReader
            ' Only materials whose tipo is non-zero add to the sum. A layer whose IDMateriale has
            ' no row in Materiali adds nothing.
            If dr1.Read() AndAlso dr1("tipo") <> 0 Then
                ' Each layer adds Mua times its thickness over 2.0E-10. For example, Mua 10 and
                ' spessore 0.2 add 2 / 2.0E-10 = 1.0E10.
                Struttura_PermeabilitaAlVapore += (dr1("Mua") * dr("spessore")) / 2.0E-10
            End If
            dr1.Close()
        Loop
        dr.Close()
        Archivi.clHelperDBSqlCE.ChiudiDB(conn)
        conn = Nothing
    End Function
    Public Function Struttura_PermeabilitaAlVaporeSQL64(ByVal IDStru As Integer, ByVal FolderTemp As String) As Double
        On Error Resume Next
        Struttura_PermeabilitaAlVaporeSQL64 = 0
        Dim conn As SqlServerCe.SqlCeConnection = Archivi.ClGlobal.ApriConnessioneDB(False)
        Using cmd = conn.CreateCommand()
            ' Only two columns are selected, so dr(0) is IDMateriale and dr(1) is the layer's
            ' Spessore.
            cmd.CommandText = "SELECT IDMateriale,Spessore FROM Struttura_Def WHERE IDStruttura = " & IDStru
            Dim dr As SqlServerCe.SqlCeDataReader = cmd.ExecuteReader
            Do While dr.Read()
                cmd.CommandText = "SELECT Mua,Spessore,tipo FROM Materiali WHERE IDMateriale = " & dr(0)
                Dim dr1 As SqlServerCe.SqlCeDataReader = cmd.ExecuteReader
                If dr1.Read() AndAlso dr1("tipo") <> 0 Then
                    ' dr1(0) is Mua. The thickness comes from the Struttura_Def row, not from the
                    ' Spessore column of Materiali.
                    Struttura_PermeabilitaAlVaporeSQL64 += (dr1(0) * dr(1)) / 2.0E-10
                End If
                dr1.Close()
            Loop
            dr.Close()
        End Using
        conn.Close()
    End Function


    ''' <summary>
    ''' Codes 0 and 1 use the real gains per unit area; the other listed codes return fixed values,
    ''' and unknown codes return 0.
    ''' </summary>
    Public Function Calcola_valore_globale_apporti_interni(ByVal Classificazione As Integer, ByVal QInt As Double, ByVal Su As Double) As Double
        On Error Resume Next
        Select Case Classificazione
            Case 0, 1
                Calcola_valore_globale_apporti_interni = QInt / Su
            Case 2, 3, 13
                Calcola_valore_globale_apporti_interni = 6
            Case 4, 5, 6, 8
                Calcola_valore_globale_apporti_interni = 8
            Case 7, 9
                Calcola_valore_globale_apporti_interni = 10
            Case 10
                Calcola_valore_globale_apporti_interni = 5
            Case 11, 12
                Calcola_valore_globale_apporti_interni = 4

            Case Else
                Calcola_valore_globale_apporti_interni = 0
        End Select
        ' When QInt and Su are both 0, QInt / Su gives NaN, which is replaced by 0. A positive
        ' QInt with Su of 0 gives Infinity, which is returned unchanged. For example, QInt 400 and
        ' Su 100 give 4.
        If Double.IsNaN(Calcola_valore_globale_apporti_interni) Then
            Return 0
        Else
            Return Calcola_valore_globale_apporti_interni
        End If

    End Function

End Module
End Namespace

' Builds, for a project, four lists that pair each building structure with the thermal bridges
' associated with it, grouped as vertical opaque, floor/ceiling, roof and ground-contact. The
' caller creates the object with a project and a folder, then calls PreparaPerAssociazioni, which
' clears the lists, opens the SQL CE database found through that folder and runs
' Tabella_Struttura. Tabella_Struttura walks the project's structures and reads their rows from
' the Dispersioni table. It matches each row's associated-GUID tokens against the rows with
' TipoStru 4, and files one clElementoStrutturaEAssociazione per match. The connection lives in a
' field shared by the two methods.
Imports System.Xml.Serialization
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.Manutenzione_on_demand.Allegati

''' <summary>
''' One structure/thermal-bridge pairing: the _Stru fields and U_strutt come from the structure's
''' Dispersioni row, the _PT fields from the matched bridge row, and IDZona/IDLocale from the
''' structure row.
''' </summary>
Public Class clElementoStrutturaEAssociazione
    Public IDZona As Integer
    Public IDLocale As Integer

    Public Codice_Stru As String = ""
    Public Descrizione_Stru As String = ""
    Public Orientamento_Stru As String = ""
    Public Area_Stru As Single
    Public U_strutt As Single
    Public Codice_PT As String = ""
    Public Descrizione_PT As String = ""
    Public Lunghezza_PT As Single
    ''' <summary>
    ''' Extra heat loss from the bridge as a percentage of the structure's own loss, or -1 when the
    ''' bridge's k value is negative.
    ''' </summary>
    Public PercentualeInfluenza As Single
    Public Psi_PT As Single

End Class
Public Class ElencoStruttureEAssociazioniPontiTermici

    Private progettoCorrente As clProgetto

    ''' <summary>
    ''' Passed to Strumenti.Programma.Nome_dbRelazioneCorrente to obtain the database path opened in
    ''' PreparaPerAssociazioni.
    ''' </summary>
    Private folderTemp As String = ""

    ''' <summary>
    ''' These four lists stay Nothing until PreparaPerAssociazioni runs, and each call replaces them
    ''' with new empty lists before filling them.
    ''' </summary>
    Public Strutture_Verticali_Opache As List(Of clElementoStrutturaEAssociazione)
    Public Strutture_Orizzontali_Opache_Pavimento As List(Of clElementoStrutturaEAssociazione)
    Public Strutture_Orizzontali_Opache_Copertura As List(Of clElementoStrutturaEAssociazione)
    Public Strutture_vs_Terreno As List(Of clElementoStrutturaEAssociazione)

    ''' <summary>
    ''' Only stores its arguments; no database work happens until PreparaPerAssociazioni is called.
    ''' </summary>
    Public Sub New(_progettoCorrente As clProgetto, folder As String)
        On Error Resume Next
        progettoCorrente = _progettoCorrente
        folderTemp = folder
    End Sub
    ''' <summary>
    ''' Opened in PreparaPerAssociazioni and used by Tabella_Struttura, so Tabella_Struttura must
    ''' only run while this connection is open.
    ''' </summary>
    Dim cnn As System.Data.SqlServerCe.SqlCeConnection

    ''' <summary>
    ''' On Error Resume Next makes any failing statement be skipped, so a connection that fails to
    ''' open leaves the lists empty or partly filled rather than raising an error.
    ''' </summary>
    Public Sub PreparaPerAssociazioni()
        On Error Resume Next
        Strutture_Verticali_Opache = New List(Of clElementoStrutturaEAssociazione)
        Strutture_Orizzontali_Opache_Pavimento = New List(Of clElementoStrutturaEAssociazione)
        Strutture_Orizzontali_Opache_Copertura = New List(Of clElementoStrutturaEAssociazione)
        Strutture_vs_Terreno = New List(Of clElementoStrutturaEAssociazione)
        clHelperDBSqlCE.ApriConnessione(cnn, Strumenti.Programma.Nome_dbRelazioneCorrente(folderTemp), False)
        Tabella_Struttura()
        clHelperDBSqlCE.ChiudiDB(cnn)
        cnn = Nothing
    End Sub

    Private Sub Tabella_Struttura()
        On Error Resume Next
        Dim ret As Boolean = False
        Dim sParts() As String
        Dim i As Integer

        Using cmd As System.Data.SqlServerCe.SqlCeCommand = cnn.CreateCommand

            ' Structures are read from gb_Strutture starting at index 1 up to gb_numStrutture
            ' inclusive.
            For i = 1 To progettoCorrente.IstanzaProprieta.gb_numStrutture
                Dim strt As clProprietaProgetto.STRUTTURA_STRUTTURE = progettoCorrente.IstanzaProprieta.gb_Strutture(i)
                ret = False

                ' True when the type is opaque, opaque with opening, precalculated or
                ' ground-contact; every other type leaves ret False and skips the row reading
                ' below.
                If Not (strt.Tipo <> clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA AndAlso
                    strt.Tipo <> clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA_APERTURA AndAlso
                    strt.Tipo <> clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA) OrElse
                    strt.Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.STRU_VS_TERRENO Then

                    cmd.CommandText = "SELECT COUNT (*) AS NUM FROM Dispersioni Where IDStruttura = " & strt.id & " and tipostru = " & strt.Tipo

                    ' Structures with no Dispersioni row of their own id and type are skipped
                    ' before the more expensive row scan.
                    ret = cmd.ExecuteScalar > 0
                    If ret = False Then Continue For

                End If
                If ret Then
                    ' Only rows that carry an associated GUID are read; rows without one produce
                    ' no pairings.
                    cmd.CommandText = "SELECT * FROM Dispersioni " &
                                   "WHERE GUIDStrutturaAssociata<>'' AND IDStruttura = " & strt.id & " and tipostru = " & strt.Tipo
                    Dim reader As System.Data.SqlServerCe.SqlCeDataReader = cmd.ExecuteReader
                    While reader.Read

                        ' Values lacking an underscore cannot supply a third segment, so they are
                        ' skipped.
                        If reader("GUIDStrutturaAssociata").ToString.Contains("_") = False Then Continue While

                        ' The third underscore-separated segment holds a "|"-separated list of
                        ' tokens; for example, "a_b_3|07" gives {"3","07"}.
                        sParts = reader("GUIDStrutturaAssociata").ToString.Split("_")(2).Split("|")

                        ' For every structure row, the whole set of TipoStru 4 rows is read again
                        ' and compared against that row's tokens.
                        cmd.CommandText = "SELECT * FROM Dispersioni " &
                                          "WHERE TipoStru=" & 4 & " AND GUIDStrutturaAssociata<>''"

                        Dim reader1 As System.Data.SqlServerCe.SqlCeDataReader = cmd.ExecuteReader
                        While reader1.Read
                            Dim s As String = reader1("GUIDStrutturaAssociata").ToString.Split("_")(2)

                            Dim found As Boolean = False

                            ' A token matches a bridge's third GUID segment either as an identical
                            ' string or, when both are numeric, as equal integers, so "07" matches
                            ' "7".
                            For j = 0 To sParts.Length - 1
                                If sParts(j) = s Then
                                    found = True
                                    Exit For
                                Else
                                    If IsNumeric(sParts(j)) AndAlso IsNumeric(s) Then
                                        If CInt(sParts(j)) = CInt(s) Then
                                            found = True
                                            Exit For
                                        End If
                                    End If
                                End If

                            Next

                            If found Then

                                Dim elem As New clElementoStrutturaEAssociazione

                                elem.IDZona = reader("IdZona")
                                elem.IDLocale = reader("IdLocale")

                                elem.Codice_Stru = reader("codice")
                                elem.Descrizione_Stru = reader("nome")
                                elem.Orientamento_Stru = reader("direzione")


                                ' The bridge's code, name and k come from the inner row; k is
                                ' stored as Psi_PT.
                                elem.Codice_PT = reader1("codice")
                                elem.Descrizione_PT = reader1("nome")
                                elem.Psi_PT = reader1("k")

                                elem.Area_Stru = reader("areaNetta")
                                elem.U_strutt = reader("k")
                                ' The bridge length is taken from the inner row's "area" column.
                                elem.Lunghezza_PT = reader1("area")

                                ' A negative bridge k is marked with -1 instead of computing a
                                ' percentage.
                                If reader1("k") < 0 Then

                                    elem.PercentualeInfluenza = -1


                                Else

                                    ' Equals psi·L/(U·A)·100, using the structure row's "area"
                                    ' column rather than "areaNetta". Example: U 0.3 and area 10
                                    ' give 3; psi 0.1 and length 6 give 0.6; (3.6/3)·100 − 100 =
                                    ' 20.
                                    elem.PercentualeInfluenza = ((reader("k") * reader("area") + reader1("k") * reader1("area")) / (reader("k") * reader("area")) * 100) - 100

                                End If

                                ' The structure's type and subtype choose the target list;
                                ' subtypes not listed here add nothing.
                                Select Case strt.Tipo

                                    Case clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA_APERTURA

                                        Select Case strt.TipoOpaca

                                            Case clProprietaProgetto.E_TIPO_OPACA.E_PARETE

                                                ' Walls whose disposition text is "orizzontale" or
                                                ' "inclinata" (any case) are treated as roof
                                                ' elements, and all other walls as vertical.
                                                If strt.disposizione_Stringa.ToLower = "orizzontale" Or strt.disposizione_Stringa.ToLower = "inclinata" Then

                                                    Strutture_Orizzontali_Opache_Copertura.Add(elem)

                                                Else

                                                    Strutture_Verticali_Opache.Add(elem)

                                                End If

                                            Case clProprietaProgetto.E_TIPO_OPACA.E_PORTE

                                                Strutture_Verticali_Opache.Add(elem)

                                            Case clProprietaProgetto.E_TIPO_OPACA.E_CASSONETTO

                                                Strutture_Verticali_Opache.Add(elem)

                                            Case clProprietaProgetto.E_TIPO_OPACA.E_PAVIMENTO

                                                Strutture_Orizzontali_Opache_Pavimento.Add(elem)

                                            Case clProprietaProgetto.E_TIPO_OPACA.E_SOFFITTO

                                                Strutture_Orizzontali_Opache_Pavimento.Add(elem)

                                            Case clProprietaProgetto.E_TIPO_OPACA.E_COPERTURA

                                                Strutture_Orizzontali_Opache_Copertura.Add(elem)

                                        End Select
                                    Case clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA

                                        Select Case strt.TipoPrecalcolata

                                            Case clProprietaProgetto.E_TIPO_PRECALCOLATA.E_COPERTURA

                                                Strutture_Orizzontali_Opache_Copertura.Add(elem)

                                            Case clProprietaProgetto.E_TIPO_PRECALCOLATA.E_PARETE

                                                Strutture_Verticali_Opache.Add(elem)

                                            Case clProprietaProgetto.E_TIPO_PRECALCOLATA.E_PAVIMENTO

                                                Strutture_Orizzontali_Opache_Pavimento.Add(elem)

                                            Case clProprietaProgetto.E_TIPO_PRECALCOLATA.E_SOFFITTO

                                                Strutture_Orizzontali_Opache_Pavimento.Add(elem)
                                            Case clProprietaProgetto.E_TIPO_PRECALCOLATA.E_PORTE
                                                'FIX COMPOSIZIONI/STRUTTURE PRECALCOLATE
                                                Strutture_Verticali_Opache.Add(elem)
                                            Case clProprietaProgetto.E_TIPO_PRECALCOLATA.E_CASSONETTO
                                                Strutture_Verticali_Opache.Add(elem)
                                        End Select
                                    Case clProprietaProgetto.E_TIPO_STRUTTURA.STRU_VS_TERRENO

                                        Strutture_vs_Terreno.Add(elem)

                                End Select

                                elem = Nothing

                            End If
                        End While
                        reader1.Close()
                    End While

                    reader.Close()

                End If
                strt = Nothing

            Next i
        End Using

    End Sub

End Class

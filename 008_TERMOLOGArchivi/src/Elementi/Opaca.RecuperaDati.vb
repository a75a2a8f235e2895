' Fills an opaque structure from one row of a SQL Server Compact data reader, and optionally from
' its child tables through the same open connection. RecuperaDatiOpaca copies each column into the
' matching property and substitutes defaults for nulls on some fields. It then takes the year,
' climatic zone and commune either from the row or from progettoCorrente, depending on
' _LavoroSuArchivio. Unless SoloStruttura is set, it reads the hourly phase-shift rows and, when
' fast is not set, the ordered layer list with its materials and the Glaser boundary conditions.
' The caller must have positioned rs on a row and must keep the connection open for the whole
' call.
Imports System.Data.SqlServerCe
Imports System.Xml.Serialization
Imports TERMOLOG.Archivi.BonusFiscali
Imports TERMOLOG.Archivi.Calcolo
Imports TERMOLOG.Archivi.Calcolo.UNI_13786
Imports TERMOLOG.Archivi.Calcolo.UNI_EN_ISO_52016_1
Imports TERMOLOG.Archivi.Elementi.Enumerazioni
Imports TERMOLOG.Archivi.Elementi.ProctorCap
Imports TERMOLOG.Computi
Imports TERMOLOG.Strumenti

Namespace Elementi
    ''' <summary>
    ''' oggetto Opaca generica
    ''' </summary>
    Partial Public Class Opaca
        Inherits Base
        Implements IXmlSerializable

        ''' <summary>
        ''' recupera i dati della struttura opaca dal cursore passato
        ''' </summary>
        Public Sub RecuperaDatiOpaca(connection As SqlCeConnection, rs As SqlCeDataReader, Optional SoloStruttura As Boolean = False)
            ' Under this handler any failing statement, such as a missing column or a value that
            ' cannot be converted, is skipped and execution goes on with the next one, so the
            ' property involved keeps whatever value it had before the call.
            On Error Resume Next
            ' Records whether the layers are skipped, matching the SoloStruttura test that guards
            ' the child-table reads at the end.
            pSenzaMateriali = SoloStruttura

            ' Only L and H are reset before reading; most other properties are not, so a null
            ' column leaves them at their earlier value.
            L = 0.0F
            H = 0.0F

            ' Read without a null check; Id drives every child-table query below.
            Id = rs("idStruttura")
            If Not IsDBNull(rs("descrizione")) Then
                Nome = ControlliStringhe.controlloStringaDaStampare(rs("descrizione"))
            End If
            If Not IsDBNull(rs("note")) Then Note = rs("note")

            If Not IsDBNull(rs("codice")) Then Codice = rs("codice")
            If Not IsDBNull(rs("tipo")) Then Tipo = rs("tipo")
            If Not IsDBNull(rs("DataModifica")) Then DataModifica = rs("DataModifica")
            If Not IsDBNull(rs("VerificaAutomatica")) Then VerificaAutomatica = rs("VerificaAutomatica")
            If Not IsDBNull(rs("VerificaGlaserAutomatica")) Then VerificaGlaserAutomatica = rs("VerificaGlaserAutomatica")
            If Not IsDBNull(rs("sync")) Then Sync = rs("sync")
            If Not rs("Vetro673") Is DBNull.Value Then
                Vetro673 = rs("Vetro673")
            End If

            If Not rs("ColoreFill") Is DBNull.Value Then
                ColoreFill = rs("ColoreFill")
            End If
            If Not rs("l") Is DBNull.Value Then
                L = rs("l")
            End If
            If Not rs("h") Is DBNull.Value Then
                H = rs("h")
            End If

            If Not rs("Btrx") Is DBNull.Value Then
                Btrx = rs("Btrx")
            End If

            If Not rs("CalcolaAcustica") Is DBNull.Value Then
                pCalcolaAcustica = rs("CalcolaAcustica")
            End If
            If Not rs("doppia") Is DBNull.Value Then
                pDoppia = rs("doppia")
            End If
            If Not rs("leggera") Is DBNull.Value Then
                pLeggera = rs("leggera")
            End If
            If Not rs("Riciclata") Is DBNull.Value Then
                pRiciclata = rs("Riciclata")
            End If
            If Not IsDBNull(rs("GUID")) Then GUID = rs("GUID")
            If Not IsDBNull(rs("visibile")) Then Visibile = rs("visibile")
            If Not IsDBNull(rs("bloccato")) Then Bloccato = rs("bloccato")
            If Not IsDBNull(rs("programma")) Then Programma = rs("programma")
            If Not IsDBNull(rs("RicavatoDa")) Then RicavatoDa = rs("RicavatoDa")
            If Not IsDBNull(rs("autore")) Then Autore = rs("autore")
            If Not IsDBNull(rs("protetto")) Then Protetto = rs("protetto")
            If Not IsDBNull(rs("angolo")) Then Angolo = rs("angolo")
            If Not IsDBNull(rs("percorso")) Then Percorso = rs("percorso")
            If Not IsDBNull(rs("Uprima")) Then UPrima = rs("Uprima")
            If Not IsDBNull(rs("Insufflaggio")) Then Insufflaggio = rs("Insufflaggio")
            If Not IsDBNull(rs("Cloud")) Then Cloud = rs("Cloud")
            If Not IsDBNull(rs("AreaImposta")) Then AreaImposta = rs("AreaImposta")

            ' There is no DBNull guard here: a null k fails the conversion and, through On Error
            ' Resume Next, U simply stays unchanged.
            U = rs("k")

            If Not IsDBNull(rs("disposizione")) Then Disposizione = rs("disposizione")
            ' DBNull.ToString gives an empty string, so a null disposizione matches no case and
            ' Orientamento is left as it was; "Verticale" lowercases to "verticale" and gives
            ' E_VERTICALE.
            Select Case rs("disposizione").ToString.ToLower
                Case "orizzontale"
                    Orientamento = E_ORIENTAMENTO_OPACA.E_ORIZZONTALE
                Case "verticale"
                    Orientamento = E_ORIENTAMENTO_OPACA.E_VERTICALE
                Case "inclinata"
                    Orientamento = E_ORIENTAMENTO_OPACA.E_INCLINATA
            End Select

            ' Unlike most fields, a null preferita is stored explicitly as False instead of
            ' keeping the old value.
            If Not IsDBNull(rs("preferita")) Then
                Preferito = rs("preferita")
            Else
                Preferito = False
            End If

            If Not IsDBNull(rs("hre")) Then hre = rs("hre")
            If Not IsDBNull(rs("hri")) Then hri = rs("hri")
            If Not IsDBNull(rs("hce")) Then hce = rs("hce")
            If Not IsDBNull(rs("hci")) Then hci = rs("hci")
            If Not IsDBNull(rs("Keli1")) Then Keli1 = rs("Keli1")
            If Not IsDBNull(rs("Keli2")) Then Keli2 = rs("Keli2")
            If Not IsDBNull(rs("Keli3")) Then Keli3 = rs("Keli3")
            If Not IsDBNull(rs("Keli4")) Then Keli4 = rs("Keli4")
            If Not IsDBNull(rs("Keli5")) Then Keli5 = rs("Keli5")
            If Not IsDBNull(rs("Heli1")) Then Heli1 = rs("Heli1")
            If Not IsDBNull(rs("Heli2")) Then Heli2 = rs("Heli2")
            If Not IsDBNull(rs("Heli3")) Then Heli3 = rs("Heli3")
            If Not IsDBNull(rs("Heli4")) Then Heli4 = rs("Heli4")

            If Not IsDBNull(rs("AlfaSol")) Then AlfaSol = rs("AlfaSol")

            If Not IsDBNull(rs("UsaAlfaSol")) Then UsaAlfaSol = rs("UsaAlfaSol")

            If Not IsDBNull(rs("schemaUtente")) Then
                SchemaUtente = rs("schemaUtente")
            End If

            ' These Allegato A values and OggettoIntervento are read without null checks, so a
            ' null one leaves its property untouched.
            AllegatoA_Dp1 = rs("AllegatoA_Dp1")
            AllegatoA_Dp2 = rs("AllegatoA_Dp2")
            AllegatoA_Dp3 = rs("AllegatoA_Dp3")
            AllegatoA_Condensa = rs("AllegatoA_Condensa")
            AllegatoA_CondensaSup = rs("AllegatoA_CondensaSup")
            ' IIf evaluates both branches before choosing; a null column becomes an empty string.
            CCGlaserOLD = IIf(rs("CCGlaserOLD") Is DBNull.Value, "", rs("CCGlaserOLD"))
            StrutturaOggettoIntervento = rs("OggettoIntervento")

            ' In archive mode the climate context comes from the row itself with fixed defaults;
            ' in project mode it comes from the current project and these row columns are not
            ' read.
            If _LavoroSuArchivio Then
                If Not IsDBNull(rs("Anno_Struttura")) Then
                    Anno_Struttura = rs("Anno_Struttura")
                End If
                ' A null or zero year falls back to the current calendar year.
                If Anno_Struttura = 0 Then
                    Anno_Struttura = Now.Year
                End If

                If rs("IndiceZona_Struttura") Is DBNull.Value Then
                    ' A null climatic zone index defaults to 4.
                    IndiceZona_Struttura = 4
                Else
                    IndiceZona_Struttura = rs("IndiceZona_Struttura")
                End If

                If Not IsDBNull(rs("Limiti")) Then
                    Limiti_Archivio = rs("Limiti")
                End If
                ' An empty or null Limiti falls back to the fixed default text.
                If Limiti_Archivio = "" Then Limiti_Archivio = "Limiti relativi alla Regione Lombardia DGR 5773/8745"
                If Not IsDBNull(rs("Sfasamento_comune")) Then
                    ComuneSfasamento = rs("Sfasamento_comune")
                End If
                If ComuneSfasamento = "" Then ComuneSfasamento = "Milano"
            Else
                ' With no current project nothing in this branch runs, so year, zone, commune and
                ' the Trombe-wall fields keep their previous values.
                If Not progettoCorrente Is Nothing Then
                    Anno_Struttura = progettoCorrente.annoDataDIA
                    IndiceZona_Struttura = progettoCorrente.istanzaComune.ZonaClimatica_INDICE
                    ComuneSfasamento = progettoCorrente.Comune

                    ' The Trombe-wall fields and Vv_sw, TInt and Ac are loaded only in project
                    ' mode.
                    If Not IsDBNull(rs("MuroTrombe")) Then
                        boolMuroTrombe = CBool(rs("MuroTrombe"))
                    End If
                    If Not IsDBNull(rs("Vv_sw")) Then
                        Vv_sw = rs("Vv_sw")
                    End If
                    If Not IsDBNull(rs("TInt")) Then
                        TInt = rs("TInt")
                    End If
                    If Not IsDBNull(rs("Ac")) Then
                        Ac = rs("Ac")
                    End If
                    If Not IsDBNull(rs("boolMuroTrombe_opaca")) Then
                        boolMuroTrombe_opaca = CBool(rs("boolMuroTrombe_opaca"))
                    End If
                End If
            End If
            If Not IsDBNull(rs("DoveDisperdo")) Then
                DisperdeVerso = rs("DoveDisperdo")
            End If
            ' A null and an empty DoveDisperdo both end up as "Esterno".
            If DisperdeVerso = "" Then DisperdeVerso = "Esterno"

            If Not rs("TipoTerreno") Is DBNull.Value Then
                TipoTerreno = rs("TipoTerreno")
            Else
                ' A null soil type defaults to clay.
                TipoTerreno = E_TERRENO.Argilla
            End If
            ' IsNumeric is False for DBNull and for non-numeric text, so both give 0; a stored
            ' "90" gives 90.
            If IsNumeric(rs("Sfasamento_orientamento")) Then
                Esposizione = rs("Sfasamento_orientamento")
            Else
                Esposizione = 0
            End If
            If Not rs("indexBtrx") Is DBNull.Value Then
                indexBtrx = rs("indexBtrx")
            End If

            If Not rs("indexACvsTerreno") Is DBNull.Value Then
                indexACvsTerreno = rs("indexACvsTerreno")
            End If

            'recupera colore sfasamento prima del caricamento
            If Not rs("Sfasamento_colore") Is DBNull.Value Then
                SfasamentoColore = rs("Sfasamento_colore")
            End If

            If Not rs("Sfasamento_Sfasamento") Is DBNull.Value Then
                SfasamentoTemporale = rs("Sfasamento_Sfasamento")
            End If

            If Not rs("Sfasamento_Attenuazione") Is DBNull.Value Then
                SfasamentoAttenuazione = rs("Sfasamento_Attenuazione")
            End If

            If Not rs("Sfasamento_C1") Is DBNull.Value Then
                Sfasamento_C1 = rs("Sfasamento_C1")
            End If

            If Not rs("Sfasamento_C2") Is DBNull.Value Then
                Sfasamento_C2 = rs("Sfasamento_C2")
            End If

            If Not rs("Sfasamento_Y11_Modulo") Is DBNull.Value Then
                Sfasamento_Y11_Modulo = rs("Sfasamento_Y11_Modulo")
            End If
            If Not rs("Sfasamento_Y11_Sfasamento") Is DBNull.Value Then
                Sfasamento_Y11_Sfasamento = rs("Sfasamento_Y11_Sfasamento")
            End If

            If Not rs("Sfasamento_Y22_Modulo") Is DBNull.Value Then
                Sfasamento_Y22_Modulo = rs("Sfasamento_Y22_Modulo")
            End If

            If Not rs("Sfasamento_Y22_Sfasamento") Is DBNull.Value Then
                Sfasamento_Y22_Sfasamento = rs("Sfasamento_Y22_Sfasamento")
            End If

            If Not rs("Sfasamento_Y12_Modulo") Is DBNull.Value Then
                Sfasamento_Y12_Modulo = rs("Sfasamento_Y12_Modulo")
            End If

            If Not rs("Sfasamento_Stampa") Is DBNull.Value Then
                chkSfasa = rs("Sfasamento_Stampa")
            End If

            ' The five switches siGlaser, siSfasa, siTrasm, siCip and siDisCAM each default to
            ' True when their column is null, so a row without them enables every check.
            If Not rs("siGlaser") Is DBNull.Value Then
                siGlaser = rs("siGlaser")
            Else
                siGlaser = True
            End If

            If Not rs("siSfasa") Is DBNull.Value Then
                siSfasa = rs("siSfasa")
            Else
                siSfasa = True
            End If

            If Not rs("sitrasm") Is DBNull.Value Then
                siTrasm = rs("sitrasm")
            Else
                siTrasm = True
            End If

            If Not rs("siCip") Is DBNull.Value Then
                siCip = rs("siCip")
            Else
                siCip = True
            End If

            If Not rs("siDisCAM") Is DBNull.Value Then
                siDisCAM = rs("siDisCAM")
            Else
                siDisCAM = True
            End If

            If Not IsDBNull(rs("CipPrima")) Then
                CipPrima = rs("CipPrima")
            End If

            If Not rs("immagine") Is DBNull.Value Then
                Immagine = rs("immagine")
            End If

            If Not rs("DatiClimaticiLiberi") Is DBNull.Value Then
                DatiClimaticiLiberi = rs("DatiClimaticiLiberi")
            Else
                DatiClimaticiLiberi = False
            End If

            If Not IsDBNull(rs("CatMiTE")) Then
                CategoriaMiTE = rs("CatMiTE")
            Else
                ' A null category is stored as NC.
                CategoriaMiTE = MiTE.E_CATEGORIA_MITE.NC
            End If

            If Not IsDBNull(rs("CostoMiTE")) Then
                CostoMiTE = rs("CostoMiTE")
            End If

            If Not IsDBNull(rs("CostoNonMiTE")) Then
                CostoNonMiTE = rs("CostoNonMiTE")
            End If

            If Not IsDBNull(rs("IVA")) Then
                IVA = rs("IVA")
            End If
            ' Density and thickness read here go into the non-calculated fields, separate from
            ' anything derived from the layers.
            If Not rs("ro") Is DBNull.Value Then
                pRoNonCalcolata = rs("ro")
            End If
            If Not rs("spessore") Is DBNull.Value Then
                pSpessoreNonCalcolato = rs("Spessore")
            End If


            ' With SoloStruttura set, only the current row is used and no further query is run on
            ' the connection.
            If SoloStruttura = False Then

                Using cmd As SqlCeCommand = connection.CreateCommand
                    ' The absolute value of Id is used in every child query, so an Id of -15 reads
                    ' the rows stored under 15. The count is checked first so that a reader is
                    ' opened only when rows exist.
                    cmd.CommandText = "SELECT count(*) FROM Struttura_Sfasamento WHERE Idstruttura=" & Math.Abs(Id)
                    Dim rss As SqlCeDataReader
                    If cmd.ExecuteScalar > 0 Then
                        cmd.CommandText = "SELECT * FROM Struttura_Sfasamento WHERE Idstruttura=" & Math.Abs(Id)
                        rss = cmd.ExecuteReader
                        While rss IsNot Nothing AndAlso rss.Read
                            ' Each row fills the slot of its hour ora in the four hourly arrays; a
                            ' second row with the same hour overwrites the first, and hours with
                            ' no row keep their previous contents.
                            p_Sfasamento_TEsterna(rss("ora")) = rss("Testerna")
                            p_Sfasamento_Irraggiamento(rss("ora")) = rss("Irraggiamento")
                            p_Sfasamento_TSupEsterna(rss("ora")) = rss("TSupEsterna")
                            p_Sfasamento_TSupInterna(rss("ora")) = rss("TSupInterna")
                        End While
                        ' The reader is closed before the command is disposed and before the next
                        ' command is created on the same connection.
                        rss.Close()
                    End If
                End Using
                ' When fast is set, layers and Glaser conditions are not loaded, so p_Materiali
                ' and CC stay as they were.
                If Not fast Then
                    Using cmd As SqlCeCommand = connection.CreateCommand
                        ' ORDER BY Ordine keeps the layers in their stored sequence, which is the
                        ' order in which p_Materiali receives them.
                        cmd.CommandText = "SELECT * FROM Struttura_Def WHERE Idstruttura=" & Math.Abs(Id) & " ORDER BY Ordine"
                        Dim rsm As SqlCeDataReader = cmd.ExecuteReader
                        ' The layer list is replaced, not appended to, so layers from an earlier
                        ' load are discarded.
                        p_Materiali = New Generic.List(Of Materiale)
                        While rsm IsNot Nothing AndAlso rsm.Read
                            Dim m As New Materiale(rsm("idmateriale"), rsm("spessore"))

                            ' Each layer is built from the link row's material id and thickness,
                            ' then completed from the material archive through the same
                            ' connection.
                            m.RetrieveFromId2(connection, rsm("idmateriale"), True)

                            ' Err is cleared so that the check below reflects only the EpsilonI
                            ' read. If that column cannot be read, the remaining optional layer
                            ' fields are skipped and keep whatever the material carries after the
                            ' archive load. The layer is still added to the list.
                            Err.Clear()
                            ' A null emissivity defaults to 0.89 on each face.
                            m.EpsilonInterno = IIf(rsm("EpsilonI") Is DBNull.Value, 0.89, rsm("EpsilonI"))
                            If Err.Number = 0 Then
                                m.EpsilonEsterno = IIf(rsm("EpsilonE") Is DBNull.Value, 0.89, rsm("EpsilonE"))
                                m.Rinnovabile = IIf(rsm("Rinnovabile") Is DBNull.Value, 0, rsm("Rinnovabile"))
                                m.Rivestimento = IIf(rsm("Rivestimento") Is DBNull.Value, 0, rsm("Rivestimento"))
                                m.DistanzaProduzione = IIf(rsm("DistanzaProduzione") Is DBNull.Value, 0, rsm("DistanzaProduzione"))
                                ' A null siDisCAM on the layer defaults to True, as it does for
                                ' the structure.
                                m.siDisCAM = IIf(rsm("siDisCAM") Is DBNull.Value, True, rsm("siDisCAM"))
                            End If

                            p_Materiali.Add(m)
                        End While
                        rsm.Close()
                    End Using

                    'dati Glaser della parete
                    CC = New Glaser.CondizioniAlContorno
                    ' The boundary conditions are looked up with the raw Id, not its absolute
                    ' value as in the queries above, and with an empty first argument.
                    CC.RetrieveFromId("", Id, connection)
                End If

            End If
        End Sub

    End Class

End Namespace

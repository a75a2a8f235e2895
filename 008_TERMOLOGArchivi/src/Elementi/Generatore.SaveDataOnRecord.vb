' Writes a generator record to the Caldaie table of an SQL Server Compact database, deletes it by
' id, and turns some of its coded fields into Italian labels for display. WriteOnDB first decides
' between insert and update, by GUID or by Id. It passes a StringBuilder to writeOnDB_Insert or
' writeOnDB_Update, and the builder's content becomes the command text. saveDataOnRecord then
' binds parameters @_c1 to @_c105 before the command runs, and the record's Id is finally set from
' the row written. The label functions read Tipo, the PompaCalore XML and the Cogeneratore XML
' held by the same object.
Imports TERMOLOG.Strumenti

Namespace Elementi

    Partial Public Class Generatore
        Inherits Base
        Implements System.Xml.Serialization.IXmlSerializable
        Implements ICloneable


        Private Sub saveDataOnRecord(ByRef cmd As SqlServerCe.SqlCeCommand, ByVal ModificareData As Boolean)
            ' A statement that throws, for example reading a member of Dati100, Dati30, Dati0 or
            ' DatiACS when that object is Nothing, is skipped and the next line runs. The caller
            ' therefore never sees an exception from this method.
            On Error Resume Next
            ' Parameters are matched by name to the command text. Integer codes use Int, measured
            ' quantities use Decimal, and free text uses NVarChar.
            cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c1", SqlDbType.Int)).Value = Tipo
            cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c2", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Marca, False)
            cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c3", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Modello, False)
            cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c4", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Descrizione, False)
            cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c5", SqlDbType.Int)).Value = Utilizzo
            cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c6", SqlDbType.Int)).Value = Posizione
            cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c7", SqlDbType.Int)).Value = Installazione
            cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c8", SqlDbType.Decimal)).Value = Peso
            cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c9", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Materiale, False)
            cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c10", SqlDbType.Int)).Value = Fluido
            cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c11", SqlDbType.Int)).Value = Funzionamento
            cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c12", SqlDbType.Int)).Value = Tipologia
            cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c13", SqlDbType.Int)).Value = Classificazione
            cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c14", SqlDbType.Int)).Value = Combustibile
            cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c15", SqlDbType.Int)).Value = Bruciatore
            cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c16", SqlDbType.Int)).Value = TipoVentilatore
            cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c17", SqlDbType.Int)).Value = IsolamentoInvolucro
            cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c18", SqlDbType.Decimal)).Value = Tmandatariferimento1
            cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c19", SqlDbType.Decimal)).Value = Tmandatariferimento2
            cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c20", SqlDbType.Decimal)).Value = Tmandatariferimento3
            cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c21", SqlDbType.Decimal)).Value = TritornoRiferimento1
            cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c22", SqlDbType.Decimal)).Value = TritornoRiferimento2
            cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c23", SqlDbType.Decimal)).Value = TritornoRiferimento3
            cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c24", SqlDbType.Decimal)).Value = TmediaProva1
            cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c25", SqlDbType.Decimal)).Value = TmediaProva2
            cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c26", SqlDbType.Decimal)).Value = TmediaProva3
            ' The full-load block Dati100 fills @_c27 to @_c40. The Dati30 block that follows has
            ' no PerditeMantello, and its minimum-load values are bound later as @_c84 to @_c90.
            cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c27", SqlDbType.Decimal)).Value = Dati100.Potenza1
            cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c28", SqlDbType.Decimal)).Value = Dati100.Potenza2
            cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c29", SqlDbType.Decimal)).Value = Dati100.Potenza3
            cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c30", SqlDbType.Decimal)).Value = Dati100.Portata1
            cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c31", SqlDbType.Decimal)).Value = Dati100.Portata2
            cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c32", SqlDbType.Decimal)).Value = Dati100.Portata3
            cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c33", SqlDbType.Decimal)).Value = Dati100.Eta_1
            cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c34", SqlDbType.Decimal)).Value = Dati100.Eta_2
            cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c35", SqlDbType.Decimal)).Value = Dati100.Eta_3
            cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c36", SqlDbType.Decimal)).Value = Dati100.PerditeCaminoON
            cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c37", SqlDbType.Decimal)).Value = Dati100.PerditeMantello
            cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c38", SqlDbType.Decimal)).Value = Dati100.WBruciatore
            cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c39", SqlDbType.Decimal)).Value = Dati100.WPompa
            cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c40", SqlDbType.Decimal)).Value = Dati100.WTot
            cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c41", SqlDbType.Decimal)).Value = Dati30.Potenza1
            cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c42", SqlDbType.Decimal)).Value = Dati30.Potenza2
            cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c43", SqlDbType.Decimal)).Value = Dati30.Potenza3
            cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c44", SqlDbType.Decimal)).Value = Dati30.Portata1
            cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c45", SqlDbType.Decimal)).Value = Dati30.Portata2
            cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c46", SqlDbType.Decimal)).Value = Dati30.Portata3
            cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c47", SqlDbType.Decimal)).Value = Dati30.Eta_1
            cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c48", SqlDbType.Decimal)).Value = Dati30.Eta_2
            cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c49", SqlDbType.Decimal)).Value = Dati30.Eta_3
            cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c50", SqlDbType.Decimal)).Value = Dati30.PerditeCaminoON
            cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c51", SqlDbType.Decimal)).Value = Dati30.WBruciatore
            cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c52", SqlDbType.Decimal)).Value = Dati30.WPompa
            cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c53", SqlDbType.Decimal)).Value = Dati30.WTot
            ' The zero-load block Dati0 supplies only three values: stack loss with the burner
            ' off, standby loss and total power.
            cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c54", SqlDbType.Decimal)).Value = Dati0.PerditeCaminoOFF
            cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c55", SqlDbType.Decimal)).Value = Dati0.PotenzaPersaStandBy
            cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c56", SqlDbType.Decimal)).Value = Dati0.WTot

            cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c57", SqlDbType.Decimal)).Value = TMaxScaricoFiumi_Nom
            cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c58", SqlDbType.Decimal)).Value = CO2gas_Nom

            cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c59", SqlDbType.Decimal)).Value = TMaxScaricoFiumi_Min
            cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c60", SqlDbType.Decimal)).Value = CO2gas_Min

            cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c61", SqlDbType.Int)).Value = TipoModulazione
            cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c62", SqlDbType.Int)).Value = TipoApparecchio
            cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c63", SqlDbType.Int)).Value = TipoBollitore
            cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c64", SqlDbType.Int)).Value = TipoProduzione
            cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c65", SqlDbType.Int)).Value = FiammaPilota
            ' Each load block's ContributiSeparati flag is stored as a Bit, one for the full-load
            ' block and one for the 30 block.
            cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c66", SqlDbType.Bit)).Value = Dati100.ContributiSeparati
            cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c67", SqlDbType.Bit)).Value = Dati30.ContributiSeparati

            cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c68", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Immagine, False)
            cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c69", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Note, False)

            cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c70", SqlDbType.Bit)).Value = Preferito
            cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c71", SqlDbType.Bit)).Value = Protetto
            cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c72", SqlDbType.Int)).Value = SistemaGenerazione
            cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c73", SqlDbType.Decimal)).Value = RendStagACS
            cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c74", SqlDbType.Int)).Value = idProduttore
            cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c75", SqlDbType.Int)).Value = idWeb
            cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c76", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(PompaCalore, False)
            cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c77", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Cogeneratore, False)

            ' The DatiACS block supplies only its three power values and three flow values. It has
            ' no efficiencies or losses.
            cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c78", SqlDbType.Decimal)).Value = DatiACS.Potenza1
            cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c79", SqlDbType.Decimal)).Value = DatiACS.Potenza2
            cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c80", SqlDbType.Decimal)).Value = DatiACS.Potenza3
            cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c81", SqlDbType.Decimal)).Value = DatiACS.Portata1
            cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c82", SqlDbType.Decimal)).Value = DatiACS.Portata2
            cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c83", SqlDbType.Decimal)).Value = DatiACS.Portata3

            cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c84", SqlDbType.Decimal)).Value = Dati30.PotenzaMinima1
            cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c85", SqlDbType.Decimal)).Value = Dati30.PotenzaMinima2
            cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c86", SqlDbType.Decimal)).Value = Dati30.PotenzaMinima3

            cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c87", SqlDbType.Decimal)).Value = Dati30.EtaMin_1
            cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c88", SqlDbType.Decimal)).Value = Dati30.EtaMin_2
            cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c89", SqlDbType.Decimal)).Value = Dati30.EtaMin_3

            cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c90", SqlDbType.Decimal)).Value = Dati30.PerditaMantelloCaricoMinimo
            ' WriteOnDB passes Not nonmodificaredata, so a default call stamps the current local
            ' time, and only an explicit request keeps the stored DataUltimaModifica.
            If (ModificareData) Then
                cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c91", SqlDbType.DateTime)).Value = Now()
            Else
                cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c91", SqlDbType.DateTime)).Value = DataUltimaModifica
            End If
            cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c92", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Autore, False)
            ' GUID is bound as it stands, without the string check used for the other text fields.
            cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c93", SqlDbType.NVarChar)).Value = GUID
            ' Length is measured after cleaning. For example, a cleaned code of 180 characters
            ' keeps characters 0 to 149, while an empty code or one of 150 characters or fewer is
            ' bound unchanged.
            If (Codice <> "" AndAlso ControlliStringhe.controlloStringaDaRegistrare(Codice, False).Length > 150) Then
                cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c94", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Codice, False).Substring(0, 150)
            Else
                cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c94", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Codice, False)
            End If

            cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c95", SqlDbType.Bit)).Value = Visibile
            cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c96", SqlDbType.Bit)).Value = Bloccato
            cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c97", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Programma, False)
            cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c98", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(RicavatoDa, False)
            cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c99", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Percorso, False)
            cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c100", SqlDbType.Bit)).Value = Cloud
            cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c101", SqlDbType.Decimal)).Value = PotenzaTarga
            cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c102", SqlDbType.Decimal)).Value = EtaS
            ' kem, fpren and fpnren are bound as Real (single precision), unlike the other numeric
            ' fields, which are Decimal.
            cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c103", SqlDbType.Real)).Value = kem
            cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c104", SqlDbType.Real)).Value = fpren
            cmd.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c105", SqlDbType.Real)).Value = fpnren
        End Sub


        ''' <summary>
        ''' Returns the id of the written row, or 0 when any step throws. It also updates Me.Id, and
        ''' may set GUID and rewrite PompaCalore on the object. The command is built in three steps:
        ''' choose insert or update, bind fields, execute.
        ''' </summary>
        Public Function WriteOnDB(ByVal nomedb As String,
                                  Optional ByVal idNuovo As Integer = 0,
                                  Optional ByVal CercaConGUID As Boolean = False,
                                  Optional ByVal nonmodificaredata As Boolean = False) As Integer

            ' The connection comes from the helper and is closed by ChiudiDB at the end. Every
            ' exception inside is caught, so that close is reached even after a failure.
            Dim Conn As SqlServerCe.SqlCeConnection = clHelperDBSqlCE.getConnectionWrite(nomedb)
            ' Stays 0 if an exception occurs before the result is assigned below.
            WriteOnDB = 0
            Using CMD As SqlServerCe.SqlCeCommand = Conn.CreateCommand
                Try

                    Dim strSQL As New System.Text.StringBuilder

                    ' Heat pump XML containing the <PompaDiCalore> tag is loaded into a
                    ' clPompaDiCalore and serialized again with GetXMLNew. The stored text is
                    ' therefore that class's own output, not the text the record arrived with.
                    If PompaCalore <> "" AndAlso PompaCalore.Contains("<PompaDiCalore>") Then
                        Dim pdc As New clPompaDiCalore("", "", clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO, cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H)
                        pdc.FromXMLNew(PompaCalore)
                        PompaCalore = pdc.GetXMLNew


                    End If

                    ' GUID mode is an upsert: insert when no row has this GUID, otherwise update
                    ' the matching row. An insert clears Id first, so the new row's identity is read
                    ' below and not the id the record came with.
                    If CercaConGUID Then
                        'inserisce solo se non esiste
                        If (GUID = "") Then
                            ' The new GUID is assigned to the object itself, so it stays on the
                            ' record even if the insert later fails.
                            GUID = System.Guid.NewGuid.ToString
                            Me.Id = 0
                            writeOnDB_Insert(strSQL)
                        Else
                            ' Counts rows already carrying this GUID in order to choose between
                            ' insert and update.
                            CMD.CommandText = "SELECT COUNT([GUID]) FROM Caldaie WHERE [Guid]=@guidCerca"
                            CMD.Parameters.Add(New SqlServerCe.SqlCeParameter("@guidCerca", SqlDbType.NVarChar)).Value = GUID
                            Dim cnt = CMD.ExecuteScalar
                            ' Clears @guidCerca so it is not sent again with the insert or update
                            ' parameters that the same command receives next.
                            CMD.Parameters.Clear()
                            If cnt = 0 Then
                                Me.Id = 0
                                writeOnDB_Insert(strSQL)
                            Else
                                ' The True flag selects the GUID-keyed update, and @_c0 carries
                                ' the GUID as the key for the row to change.
                                writeOnDB_Update(strSQL, True)
                                CMD.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c0", SqlDbType.NVarChar)).Value = GUID
                            End If
                        End If

                    Else

                        ' Trace: with Id = 0 and idNuovo = 7, Id becomes 7. The insert test below
                        ' then fails, so the update branch runs with @_c0 = 7 and the call returns
                        ' 7.
                        If (idNuovo > 0 And Me.Id = 0) Then
                            Me.Id = idNuovo
                        End If

                        ' A new row is inserted when Id is 0 or idNuovo is negative; otherwise
                        ' the row of Id is updated, also with the default idNuovo = 0.
                        If (Me.Id = 0 Or idNuovo < 0) Then
                            ' With idNuovo < 0 a row is inserted even when the object already has
                            ' an Id, for example Id = 5 and idNuovo = -1.
                            writeOnDB_Insert(strSQL)
                            ' Id is reset to 0 so that the identity read below returns the new
                            ' row's id, not the old one.
                            If (idNuovo < 0) Then
                                '(con idNuovo <0 si forza l'inserimento e resetta l'id dell'elemento)
                                Me.Id = 0
                            End If

                        Else
                            ' The False flag selects the update keyed by the integer Id, which is
                            ' bound as @_c0.
                            writeOnDB_Update(strSQL, False)

                            CMD.Parameters.Add(New SqlServerCe.SqlCeParameter("@_c0", SqlDbType.Int)).Value = Me.Id
                        End If
                    End If

                    ' The builder's text becomes the statement, then saveDataOnRecord adds the
                    ' field parameters to it before execution.
                    CMD.CommandText = strSQL.ToString()
                    saveDataOnRecord(CMD, Not nonmodificaredata)
                    CMD.ExecuteNonQuery()


                    ' An Id above 0 is returned as it stands. Otherwise SELECT @@IDENTITY reads
                    ' the last identity value generated on this connection. Every insert path
                    ' above leaves Id at 0, so this is how an insert learns its new id.
                    If Me.Id > 0 Then
                        WriteOnDB = Me.Id
                    Else
                        CMD.CommandText = "SELECT @@IDENTITY"
                        WriteOnDB = CInt(CMD.ExecuteScalar())
                    End If
                    ' Keeps the object's Id equal to the value returned, so a later call on the
                    ' same object takes the update path.
                    Me.Id = WriteOnDB

                Catch ex As Exception

                    ' The exception is logged and not rethrown. Changes already made to Id, GUID
                    ' or PompaCalore stay on the object.
                    LogWriter.Log.WriteException(ex)
                Finally
                End Try
            End Using
            ' Runs after the Using block has disposed the command, whether the write succeeded or
            ' not.
            clHelperDBSqlCE.ChiudiDB(Conn)
        End Function

        ''' <summary>
        ''' Deletes every Caldaie row whose id equals ID. A missing row is not an error.
        ''' </summary>
        Public Shared Sub DeleteFromDB(ByVal nomeDB As String, ByVal ID As Integer)
            ' Any failure while connecting or deleting is skipped silently, and the caller gets no
            ' signal of it.
            On Error Resume Next
            ' A missing database file ends the call before any connection is opened.
            If Not System.IO.File.Exists(nomeDB) Then
                Exit Sub
            End If
            Dim Conn As SqlServerCe.SqlCeConnection = clHelperDBSqlCE.getConnectionWrite(nomeDB)

            Using CMD As SqlServerCe.SqlCeCommand = Conn.CreateCommand

                ' ID is an Integer, so the text placed in the statement contains only its decimal
                ' digits and an optional sign.
                CMD.CommandText = String.Format("DELETE FROM Caldaie WHERE id={0}", ID.ToString)
                CMD.ExecuteNonQuery()
            End Using
            clHelperDBSqlCE.ChiudiDB(Conn)
        End Sub


        ''' <summary>
        ''' Maps each of the nine listed generation systems to its short label, and any other value
        ''' to Nothing. It reads only its argument, never the object's fields.
        ''' </summary>
        Public Function Testo_SistemaGenerazione(ByVal SistemaGenerazione As E_SISTEMA_GENERAZIONE) As String
            On Error Resume Next

            Testo_SistemaGenerazione = Nothing

            Select Case SistemaGenerazione
                Case E_SISTEMA_GENERAZIONE.COMBUSTIONE
                    Testo_SistemaGenerazione = "Combustione"
                Case E_SISTEMA_GENERAZIONE.POMPADICALORE
                    Testo_SistemaGenerazione = "Pompa di calore"
                Case E_SISTEMA_GENERAZIONE.COGENERATORE
                    Testo_SistemaGenerazione = "Cogeneratore"
                Case E_SISTEMA_GENERAZIONE.TELERISCALDAMENTO
                    Testo_SistemaGenerazione = "Teleriscaldamento"
                Case E_SISTEMA_GENERAZIONE.BIOMASSA
                    Testo_SistemaGenerazione = "Biomassa"
                Case E_SISTEMA_GENERAZIONE.TERMOCONVETTOREELETTRICO
                    Testo_SistemaGenerazione = "Termoconvettore elettrico"
                Case E_SISTEMA_GENERAZIONE.BOILER
                    Testo_SistemaGenerazione = "Boiler"
                Case E_SISTEMA_GENERAZIONE.SCALDAACQUAGAS
                    Testo_SistemaGenerazione = "Scaldaacqua a gas"
                Case E_SISTEMA_GENERAZIONE.TERMOCONVETTOREGAS
                    Testo_SistemaGenerazione = "Termoconvettore a gas"
            End Select

        End Function


        ''' <summary>
        ''' Like Testo_SistemaGenerazione, but adds detail for two systems: combustion is qualified
        ''' by Tipo, and heat pumps by the type read from the PompaCalore XML.
        ''' </summary>
        Public Function Testo_SistemaGenerazioneCompleto(ByVal SistemaGenerazione As E_SISTEMA_GENERAZIONE) As String
            On Error Resume Next

            Testo_SistemaGenerazioneCompleto = Nothing

            Select Case SistemaGenerazione
                Case E_SISTEMA_GENERAZIONE.COMBUSTIONE
                    ' A Tipo other than condensing or standard leaves the result Nothing, even
                    ' though the system is combustion.
                    Select Case Tipo
                        Case E_TIPO_STD_COND.CONDENSAZIONE
                            Testo_SistemaGenerazioneCompleto = "Combustione a condensazione"
                        Case E_TIPO_STD_COND.STANDARD
                            Testo_SistemaGenerazioneCompleto = "Combustione standard"
                    End Select

                Case E_SISTEMA_GENERAZIONE.POMPADICALORE

                    ' The check runs on the lowercased XML. When a <tipopompa> tag exists, only
                    ' the value 0 means compression. Without that tag, <fp20>0</fp20> decides
                    ' instead. For example, <TipoPompa>1</TipoPompa> yields "Pompa di calore ad
                    ' assorbimento".
                    Dim compressione As Boolean = If(PompaCalore.ToLower.Contains("<tipopompa>"), PompaCalore.ToLower.Contains("<tipopompa>0</tipopompa>"), PompaCalore.ToLower.Contains("<fp20>0</fp20>"))
                    Dim Pdc As String = If(compressione, "a compressione", "ad assorbimento")
                    Pdc = "Pompa di calore " & Pdc
                    Testo_SistemaGenerazioneCompleto = Pdc

                Case E_SISTEMA_GENERAZIONE.COGENERATORE
                    Testo_SistemaGenerazioneCompleto = "Cogeneratore"
                Case E_SISTEMA_GENERAZIONE.TELERISCALDAMENTO
                    Testo_SistemaGenerazioneCompleto = "Teleriscaldamento"
                Case E_SISTEMA_GENERAZIONE.BIOMASSA
                    Testo_SistemaGenerazioneCompleto = "Biomassa"
                Case E_SISTEMA_GENERAZIONE.TERMOCONVETTOREELETTRICO
                    Testo_SistemaGenerazioneCompleto = "Termoconvettore elettrico"
                Case E_SISTEMA_GENERAZIONE.BOILER
                    Testo_SistemaGenerazioneCompleto = "Boiler"
                Case E_SISTEMA_GENERAZIONE.SCALDAACQUAGAS
                    Testo_SistemaGenerazioneCompleto = "Scaldaacqua a gas"
                Case E_SISTEMA_GENERAZIONE.TERMOCONVETTOREGAS
                    Testo_SistemaGenerazioneCompleto = "Termoconvettore a gas"

            End Select

        End Function

        ''' <summary>
        ''' True only for an explicit &lt;tipopompa&gt;1&lt;/tipopompa&gt;. XML with no tipopompa
        ''' tag and a nonzero fp20 gives False here, even though the label functions call it
        ''' absorption.
        ''' </summary>
        Public Function isPdcAssorbimento() As Boolean
            On Error Resume Next
            isPdcAssorbimento = PompaCalore.ToLower.Contains("<tipopompa>1</tipopompa>")
        End Function
        ''' <summary>
        ''' Returns only the subtype part of the label. Combustion, heat pump, cogenerator, district
        ''' heating and biomass are handled, and any other system gives Nothing.
        ''' </summary>
        Public Function Testo_TipoSistema(ByVal SistemaGenerazione As E_SISTEMA_GENERAZIONE) As String
            On Error Resume Next

            Testo_TipoSistema = Nothing

            Select Case SistemaGenerazione
                Case E_SISTEMA_GENERAZIONE.COMBUSTIONE
                    Select Case Tipo
                        Case E_TIPO_STD_COND.CONDENSAZIONE
                            Testo_TipoSistema = "A condensazione"
                        Case E_TIPO_STD_COND.STANDARD
                            Testo_TipoSistema = "Standard"
                    End Select

                Case E_SISTEMA_GENERAZIONE.POMPADICALORE


                    Dim compressione As Boolean = If(PompaCalore.ToLower.Contains("<tipopompa>"), PompaCalore.ToLower.Contains("<tipopompa>0</tipopompa>"), PompaCalore.ToLower.Contains("<fp20>0</fp20>"))
                    ' The heat pump rule is the same as in Testo_SistemaGenerazioneCompleto, but
                    ' these labels start with a space.
                    Dim Pdc As String = If(compressione, " A compressione", " Ad assorbimento")

                    Testo_TipoSistema = Pdc

                Case E_SISTEMA_GENERAZIONE.COGENERATORE
                    ' The cogenerator object is created before the empty check, but it is loaded
                    ' only when XML is present.
                    Dim Cog As New clSingoloCogeneratore("", "", cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H)

                    ' With no cogenerator XML, there is no engine type to report, so "-" is
                    ' returned.
                    If (Cogeneratore = "") Then
                        Return "-"
                    End If

                    Cog.FromXMLNew(Cogeneratore)
                    Dim Pdc As String = ""

                    ' A TipoMotore outside the four listed values leaves the label as the empty
                    ' string. Each listed label starts with a space.
                    Select Case Cog.TipoMotore

                        Case clSingoloCogeneratore.E_TipoMotore.CombustioneInterna
                            Pdc &= " Combustione interna"

                        Case clSingoloCogeneratore.E_TipoMotore.Stirling
                            Pdc &= " Stirling"

                        Case clSingoloCogeneratore.E_TipoMotore.TurbinaGas
                            Pdc &= " Turbina a gas"

                        Case clSingoloCogeneratore.E_TipoMotore.Altro
                            Pdc &= " Altro"

                    End Select

                    Testo_TipoSistema = Pdc
                ' District heating and biomass have no subtype, so both return "-".
                Case E_SISTEMA_GENERAZIONE.TELERISCALDAMENTO
                    Testo_TipoSistema = "-"

                Case E_SISTEMA_GENERAZIONE.BIOMASSA
                    Testo_TipoSistema = "-"

            End Select

        End Function

        ''' <summary>
        ''' Shared, so it can be called without an instance. Values other than absent or present
        ''' return Nothing.
        ''' </summary>
        Public Shared Function Testo_FiammaPilota(ByVal FiammaPilota As E_FIAMMA_PILOTA) As String
            On Error Resume Next

            Testo_FiammaPilota = Nothing

            Select Case FiammaPilota
                Case E_FIAMMA_PILOTA.ASSENTE
                    Testo_FiammaPilota = "Assente"
                Case E_FIAMMA_PILOTA.PRESENTE
                    Testo_FiammaPilota = "Presente"
            End Select

        End Function

    End Class


End Namespace

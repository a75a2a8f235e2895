' Saves an Opaca as one row of the SQL Server CE table Struttura, choosing between an INSERT and
' an UPDATE and then returning the row's id. writeOnDB picks the row key: it matches on GUID when
' CercaConGUID is set, otherwise on Id. It then asks writeOnDB_Insert or writeOnDB_Update to
' append the SQL text, with placeholders @_c1 to @_c97. It binds only the key placeholder @_c0
' itself and calls saveDataOnRecord on the same command before executing it. After an insert, the
' new id is read back by GUID.
Imports System.Xml.Serialization
Imports TERMOLOG.Strumenti

Namespace Elementi

Partial Public Class Opaca
    Inherits Base
    Implements IXmlSerializable

#Region "Metodi Sincronizzazione"
#Region "Modifica record"
    Private Shared Sub writeOnDB_Insert(ByVal qry As System.Text.StringBuilder)
        qry.Append("INSERT INTO [Struttura] (")
        qry.Append("descrizione,")
        qry.Append("codice,")
        qry.Append("note,")
        qry.Append("immagine,")
        qry.Append("disposizione,")
        qry.Append("tipo,")
        qry.Append("k,")
        qry.Append("Preferita,")
        qry.Append("Spessore,")
        qry.Append("nomeGlaser,")
        qry.Append("AllegatoA_Dp1,")
        qry.Append("AllegatoA_Dp2,")
        qry.Append("AllegatoA_Dp3,")
        qry.Append("AllegatoA_Condensa,")
        qry.Append("AllegatoA_CondensaSup,")
        qry.Append("Ro,")
        qry.Append("CCGlaserOLD,")
        qry.Append("SiGlaser,")
        qry.Append("AreaImposta,")
        qry.Append("Sfasamento_Stampa,")
        qry.Append("Sfasamento_Attenuazione,")
        qry.Append("Sfasamento_Sfasamento,")
        qry.Append("Sfasamento_Colore,")
        qry.Append("Sfasamento_Orientamento,")
        qry.Append("Sfasamento_Comune,")
        qry.Append("Sfasamento_CalcolaIrraggiamento,")
        qry.Append("Sfasamento_C1,")
        qry.Append("Sfasamento_C2,")
        qry.Append("Sfasamento_Y11_Modulo,")
        qry.Append("Sfasamento_Y11_Sfasamento,")
        qry.Append("Sfasamento_Y22_Modulo,")
        qry.Append("Sfasamento_Y22_Sfasamento,")
        qry.Append("Sfasamento_Y12_Modulo,")
        qry.Append("DoveDisperdo,")
        qry.Append("Anno_Struttura,")
        qry.Append("IndiceZona_Struttura,")
        qry.Append("DataModifica,")
        qry.Append("SiSfasa,")
        qry.Append("SiTrasm,")
        qry.Append("Limiti,")
        qry.Append("indexBtrx,")
        qry.Append("L,")
        qry.Append("H,")
        qry.Append("Btrx,")
        qry.Append("Riciclata,")
        qry.Append("Doppia,")
        qry.Append("Leggera,")
        qry.Append("CalcolaAcustica,")
        qry.Append("ColoreFill,")
        qry.Append("Angolo,")
        qry.Append("Vetro673,")
        qry.Append("MuroTrombe,")
        qry.Append("Vv_sw,")
        qry.Append("Tint,")
        qry.Append("Ac,")
        qry.Append("boolMuroTrombe_opaca,")
        qry.Append("Autore,")
        qry.Append("GUID,")
        qry.Append("Protetto,")
        qry.Append("Visibile,")
        qry.Append("Bloccato,")
        qry.Append("Programma,")
        qry.Append("RicavatoDa,")
        qry.Append("Percorso,")
        qry.Append("VerificaAutomatica,")
        qry.Append("VerificaGlaserAutomatica,")
        qry.Append("Cloud,")
        qry.Append("OggettoIntervento,")
        qry.Append("DatiClimaticiLiberi,")
        qry.Append("Uprima,")
        qry.Append("insufflaggio,")
        qry.Append("indexACvsTerreno,")
        qry.Append("hre,")
        qry.Append("hce,")
        qry.Append("hri,")
        qry.Append("hci,")
        qry.Append("keli1,")
        qry.Append("keli2,")
        qry.Append("keli3,")
        qry.Append("keli4,")
        qry.Append("keli5,")
        qry.Append("heli1,")
        qry.Append("heli2,")
        qry.Append("heli3,")
        qry.Append("heli4,")
        qry.Append("SchemaUtente,")
        qry.Append("AlfaSol,")
        qry.Append("UsaAlfaSol,")
        qry.Append("siCip,")
        qry.Append("CipPrima,")
        qry.Append("siDisCAM,")
        qry.Append("TipoTerreno,")
        qry.Append("Sync,")
        qry.Append("CatMiTE,")
        qry.Append("CostoMiTE,")
        qry.Append("CostoNonMiTE,")
        qry.Append("IVA")
        ' Placeholders follow the column list in order, so @_c1 is descrizione and @_c97 is IVA.
        ' writeOnDB_Update uses the same numbering, which lets one set of parameter values serve
        ' both statements. A new column must take the same number in both builders.
        qry.Append(") VALUES (@_c1,@_c2,@_c3,@_c4,@_c5,@_c6,@_c7,@_c8,@_c9,@_c10,@_c11,@_c12,@_c13,@_c14,@_c15,@_c16,@_c17,@_c18,@_c19,@_c20,@_c21,@_c22,@_c23,@_c24,@_c25,@_c26,@_c27,@_c28,@_c29,@_c30,@_c31,@_c32,@_c33,@_c34,@_c35,@_c36,@_c37,@_c38,@_c39,@_c40,@_c41,@_c42,@_c43,@_c44,@_c45,@_c46,@_c47,@_c48,@_c49,@_c50,@_c51,@_c52,@_c53,@_c54,@_c55,@_c56,@_c57,@_c58,@_c59,@_c60,@_c61,@_c62,@_c63,@_c64,@_c65,@_c66,@_c67,@_c68,@_c69,@_c70,@_c71,@_c72,@_c73,@_c74,@_c75,@_c76,@_c77,@_c78,@_c79,@_c80,@_c81,@_c82,@_c83,@_c84,@_c85,@_c86,@_c87,@_c88,@_c89,@_c90,@_c91,@_c92,@_c93,@_c94,@_c95,@_c96,@_c97)")
    End Sub

    Private Sub writeOnDB_Update(ByVal qry As System.Text.StringBuilder, ByVal CercaConGUID As Boolean)
        qry.Append("UPDATE [Struttura] SET ")
        qry.Append("descrizione=@_c1,")
        qry.Append("codice=@_c2,")
        qry.Append("note=@_c3,")
        qry.Append("immagine=@_c4,")
        qry.Append("disposizione=@_c5,")
        qry.Append("tipo=@_c6,")
        qry.Append("k=@_c7,")
        qry.Append("Preferita=@_c8,")
        qry.Append("Spessore=@_c9,")
        qry.Append("nomeGlaser=@_c10,")
        qry.Append("AllegatoA_Dp1=@_c11,")
        qry.Append("AllegatoA_Dp2=@_c12,")
        qry.Append("AllegatoA_Dp3=@_c13,")
        qry.Append("AllegatoA_Condensa=@_c14,")
        qry.Append("AllegatoA_CondensaSup=@_c15,")
        qry.Append("Ro=@_c16,")
        qry.Append("CCGlaserOLD=@_c17,")
        qry.Append("SiGlaser=@_c18,")
        qry.Append("AreaImposta=@_c19,")
        qry.Append("Sfasamento_Stampa=@_c20,")
        qry.Append("Sfasamento_Attenuazione=@_c21,")
        qry.Append("Sfasamento_Sfasamento=@_c22,")
        qry.Append("Sfasamento_Colore=@_c23,")
        qry.Append("Sfasamento_Orientamento=@_c24,")
        qry.Append("Sfasamento_Comune=@_c25,")
        qry.Append("Sfasamento_CalcolaIrraggiamento=@_c26,")
        qry.Append("Sfasamento_C1=@_c27,")
        qry.Append("Sfasamento_C2=@_c28,")
        qry.Append("Sfasamento_Y11_Modulo=@_c29,")
        qry.Append("Sfasamento_Y11_Sfasamento=@_c30,")
        qry.Append("Sfasamento_Y22_Modulo=@_c31,")
        qry.Append("Sfasamento_Y22_Sfasamento=@_c32,")
        qry.Append("Sfasamento_Y12_Modulo=@_c33,")
        qry.Append("DoveDisperdo=@_c34,")
        qry.Append("Anno_Struttura=@_c35,")
        qry.Append("IndiceZona_Struttura=@_c36,")
        qry.Append("DataModifica=@_c37,")
        qry.Append("SiSfasa=@_c38,")
        qry.Append("SiTrasm=@_c39,")
        qry.Append("Limiti=@_c40,")
        qry.Append("indexBtrx=@_c41,")
        qry.Append("L=@_c42,")
        qry.Append("H=@_c43,")
        qry.Append("Btrx=@_c44,")
        qry.Append("Riciclata=@_c45,")
        qry.Append("Doppia=@_c46,")
        qry.Append("Leggera=@_c47,")
        qry.Append("CalcolaAcustica=@_c48,")
        qry.Append("ColoreFill=@_c49,")
        qry.Append("Angolo=@_c50,")
        qry.Append("Vetro673=@_c51,")
        qry.Append("MuroTrombe=@_c52,")
        qry.Append("Vv_sw=@_c53,")
        qry.Append("Tint=@_c54,")
        qry.Append("Ac=@_c55,")
        qry.Append("boolMuroTrombe_opaca=@_c56,")
        qry.Append("Autore=@_c57,")
        qry.Append("GUID=@_c58,")
        qry.Append("Protetto=@_c59,")
        qry.Append("Visibile=@_c60,")
        qry.Append("Bloccato=@_c61,")
        qry.Append("Programma=@_c62,")
        qry.Append("RicavatoDa=@_c63,")
        qry.Append("Percorso=@_c64,")
        qry.Append("VerificaAutomatica=@_c65,")
        qry.Append("VerificaGlaserAutomatica=@_c66,")
        qry.Append("Cloud=@_c67,")
        qry.Append("OggettoIntervento=@_c68,")
        qry.Append("DatiClimaticiLiberi=@_c69,")
        qry.Append("Uprima=@_c70,")
        qry.Append("insufflaggio=@_c71,")
        qry.Append("indexACvsTerreno=@_c72,")
        qry.Append("hre=@_c73,")
        qry.Append("hce=@_c74,")
        qry.Append("hri=@_c75,")
        qry.Append("hci=@_c76,")
        qry.Append("keli1=@_c77,")
        qry.Append("keli2=@_c78,")
        qry.Append("keli3=@_c79,")
        qry.Append("keli4=@_c80,")
        qry.Append("keli5=@_c81,")
        qry.Append("heli1=@_c82,")
        qry.Append("heli2=@_c83,")
        qry.Append("heli3=@_c84,")
        qry.Append("heli4=@_c85,")
        qry.Append("SchemaUtente=@_c86,")
        qry.Append("AlfaSol=@_c87,")
        qry.Append("UsaAlfaSol=@_c88,")
        qry.Append("siCip=@_c89,")
        qry.Append("CipPrima=@_c90,")
        qry.Append("siDisCAM=@_c91,")
        qry.Append("TipoTerreno=@_c92,")
        qry.Append("Sync=@_c93,")
        qry.Append("CatMiTE=@_c94,")
        qry.Append("CostoMiTE=@_c95,")
        qry.Append("CostoNonMiTE=@_c96,")
        qry.Append("IVA=@_c97")
        qry.Append(" WHERE ")
        ' With CercaConGUID the row is found by its GUID text, otherwise by the integer
        ' idStruttura. writeOnDB binds @_c0 as NVarChar or Int to match.
        If CercaConGUID Then
            qry.Append("[GUID]=@_c0")
        Else
            qry.Append("[idStruttura]=@_c0")
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Returns the Struttura id of the saved row, or 0 when the save or the read-back fails.
    ''' CercaConGUID matches rows by GUID instead of Id. NonAggiornareData is passed inverted to
    ''' saveDataOnRecord.
    ''' </summary>
    Public Function writeOnDB(ByVal connection As System.Data.SqlServerCe.SqlCeConnection, Optional ByVal CercaConGUID As Boolean = False, Optional ByVal NonAggiornareData As Boolean = False) As Integer
        ' Assigning Nothing to an Integer result gives 0. Any path that throws before a later
        ' assignment therefore returns 0.
        writeOnDB = Nothing
        ' One command serves the existence check, the write and the id read-back, and Using
        ' disposes it at the end. Its parameters must be cleared between these uses.
        Using cmd = connection.CreateCommand()

            Try
                Dim sql As New Text.StringBuilder
                If CercaConGUID Then
                    If Me.GUID = "" Then
                        ' A freshly generated GUID cannot already be in the table, so the count
                        ' query is skipped and the row is inserted.
                        Me.GUID = System.Guid.NewGuid.ToString
                        writeOnDB_Insert(sql)
                    Else
                        cmd.CommandText = "SELECT COUNT([GUID]) FROM Struttura WHERE [Guid]=@guid"
                        cmd.Parameters.AddWithValue("@guid", Me.GUID)

                        ' Counts rows carrying this GUID: 0 leads to an INSERT, 1 or more to an
                        ' UPDATE of every matching row.
                        Dim conteggio = cmd.ExecuteScalar
                        ' Removes @guid so that only the write's parameters remain when the
                        ' command text is replaced.
                        cmd.Parameters.Clear()
                        If conteggio = 0 Then
                            writeOnDB_Insert(sql)
                        Else
                            writeOnDB_Update(sql, True)
                            ' Binds the GUID to @_c0 as NVarChar, matching [GUID]=@_c0 in the
                            ' UPDATE.
                            cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c0", Data.SqlDbType.NVarChar)).Value = Me.GUID
                        End If
                    End If
                Else
                    ' An Id of 0 is treated as a record never saved, so it is inserted. Any other
                    ' Id updates the row with that idStruttura.
                    If Me.Id = 0 Then
                        writeOnDB_Insert(sql)
                    Else
                        writeOnDB_Update(sql, False)
                        cmd.Parameters.Add(New System.Data.SqlServerCe.SqlCeParameter("@_c0", Data.SqlDbType.Int)).Value = Me.Id
                    End If
                End If
                ' CommandText is set before saveDataOnRecord, which receives the command already
                ' holding the statement and, for an update, @_c0.
                cmd.CommandText = sql.ToString

                ' The second argument is True unless the caller passed NonAggiornareData = True.
                saveDataOnRecord(cmd, Not NonAggiornareData)
                cmd.ExecuteNonQuery()

                ' An update with a known Id returns that Id directly. For example, Id = 5 without
                ' CercaConGUID returns 5. Every insert, and an update whose Id is 0 or less, falls
                ' through to the GUID look-up.
                If Me.Id > 0 AndAlso Not sql.ToString.StartsWith("INSERT", StringComparison.Ordinal) Then
                    writeOnDB = Me.Id
                Else
                    ' The id of an inserted row is read back through its GUID. ORDER BY
                    ' DataModifica DESC makes ExecuteScalar take the most recently modified row
                    ' when several share that GUID.
                    cmd.CommandText = "SELECT IDStruttura FROM Struttura WHERE [Guid]=@guid ORDER BY DataModifica DESC"
                    cmd.Parameters.Clear()
                    cmd.Parameters.AddWithValue("@guid", Me.GUID)
                    Dim o = cmd.ExecuteScalar()
                    ' A NULL id yields 0. When no row matches, ExecuteScalar gives Nothing rather
                    ' than DBNull, which passes this test, and CType(Nothing, Integer) also yields
                    ' 0.
                    If Not o Is DBNull.Value Then
                        writeOnDB = CType(o, Integer)
                    Else
                        writeOnDB = Nothing
                    End If
                End If
            Catch ex As Exception
                ' The exception is logged and not rethrown, so callers see a failure only as a
                ' return value of 0.
                LogWriter.Log.WriteException(ex)
            Finally

            End Try
        End Using
    End Function
#End Region

End Class
End Namespace

' Saves a structure element to a SQL Server Compact database. saveDataOnRecord binds the element's
' properties to named parameters @_c1 through @_c97 on a command whose text and execution come
' from its caller. writeOnDB runs the whole save. It gets an open connection and asks the
' writeOnDB overload that takes the connection for the record key. When that key is 0 it assigns a
' new Idstruttura. It then rewrites the 24 hourly rows in Struttura_Sfasamento and, when asked,
' the layer rows in Struttura_Def. Child rows are deleted and reinserted, not updated, under the
' absolute value of Id, so they depend on the key step coming first.
Imports System.Data.SqlServerCe
Imports System.Xml.Serialization
Imports TERMOLOG.Strumenti

Namespace Elementi
Partial Public Class Opaca
    Inherits Elementi.Base

    Implements IXmlSerializable

#Region "Proprietà"

#End Region

#Region "Routine salva/registra dati"
    Private Sub saveDataOnRecord(ByRef cmd As SqlCeCommand, aggiornadata As Boolean)
        ' With On Error Resume Next, a statement that throws is skipped and the following ones
        ' still run, so no error from a property or conversion reaches the caller of this method.
        On Error Resume Next
        ' Each text field passes through controlloStringaDaRegistrare with False before binding.
        ' Numeric, boolean and date fields are bound directly with the SqlDbType shown on their
        ' line.
        cmd.Parameters.Add(New SqlCeParameter("@_c1", SqlDbType.NVarChar)).Value = controlloStringaDaRegistrare(Nome, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c2", SqlDbType.NVarChar)).Value = controlloStringaDaRegistrare(Codice, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c3", SqlDbType.NVarChar)).Value = controlloStringaDaRegistrare(Note, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c4", SqlDbType.NVarChar)).Value = controlloStringaDaRegistrare(Immagine, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c5", SqlDbType.NVarChar)).Value = controlloStringaDaRegistrare(Disposizione, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c6", SqlDbType.NVarChar)).Value = controlloStringaDaRegistrare(Tipo, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c7", SqlDbType.Decimal)).Value = U
        cmd.Parameters.Add(New SqlCeParameter("@_c8", SqlDbType.Bit)).Value = Preferito
        cmd.Parameters.Add(New SqlCeParameter("@_c9", SqlDbType.Decimal)).Value = Spessore
        ' Column 10 is written as an empty string on every save, whatever the object holds.
        cmd.Parameters.Add(New SqlCeParameter("@_c10", SqlDbType.NVarChar)).Value = ""
        cmd.Parameters.Add(New SqlCeParameter("@_c11", SqlDbType.Decimal)).Value = AllegatoA_Dp1
        cmd.Parameters.Add(New SqlCeParameter("@_c12", SqlDbType.Decimal)).Value = AllegatoA_Dp2
        cmd.Parameters.Add(New SqlCeParameter("@_c13", SqlDbType.Decimal)).Value = AllegatoA_Dp3
        cmd.Parameters.Add(New SqlCeParameter("@_c14", SqlDbType.Bit)).Value = AllegatoA_Condensa
        cmd.Parameters.Add(New SqlCeParameter("@_c15", SqlDbType.Bit)).Value = AllegatoA_CondensaSup
        cmd.Parameters.Add(New SqlCeParameter("@_c16", SqlDbType.Decimal)).Value = pRoNonCalcolata
        cmd.Parameters.Add(New SqlCeParameter("@_c17", SqlDbType.NVarChar)).Value = controlloStringaDaRegistrare(CCGlaserOLD, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c18", SqlDbType.Int)).Value = siGlaser
        cmd.Parameters.Add(New SqlCeParameter("@_c19", SqlDbType.Decimal)).Value = AreaImposta
        cmd.Parameters.Add(New SqlCeParameter("@_c20", SqlDbType.Bit)).Value = chkSfasa
        cmd.Parameters.Add(New SqlCeParameter("@_c21", SqlDbType.Decimal)).Value = SfasamentoAttenuazione
        cmd.Parameters.Add(New SqlCeParameter("@_c22", SqlDbType.Decimal)).Value = SfasamentoTemporale
        cmd.Parameters.Add(New SqlCeParameter("@_c23", SqlDbType.Int)).Value = SfasamentoColore
        cmd.Parameters.Add(New SqlCeParameter("@_c24", SqlDbType.Int)).Value = Esposizione 'Orientamento rispetto N,NE,ecc=15,0,45...
        cmd.Parameters.Add(New SqlCeParameter("@_c25", SqlDbType.NVarChar)).Value = controlloStringaDaRegistrare(ComuneSfasamento, False)
        ' Column 26 is written as False on every save.
        cmd.Parameters.Add(New SqlCeParameter("@_c26", SqlDbType.Bit)).Value = False
        cmd.Parameters.Add(New SqlCeParameter("@_c27", SqlDbType.Decimal)).Value = Sfasamento_C1
        cmd.Parameters.Add(New SqlCeParameter("@_c28", SqlDbType.Decimal)).Value = Sfasamento_C2
        cmd.Parameters.Add(New SqlCeParameter("@_c29", SqlDbType.Decimal)).Value = Sfasamento_Y11_Modulo
        cmd.Parameters.Add(New SqlCeParameter("@_c30", SqlDbType.Decimal)).Value = Sfasamento_Y11_Sfasamento
        cmd.Parameters.Add(New SqlCeParameter("@_c31", SqlDbType.Decimal)).Value = Sfasamento_Y22_Modulo
        cmd.Parameters.Add(New SqlCeParameter("@_c32", SqlDbType.Decimal)).Value = Sfasamento_Y22_Sfasamento
        cmd.Parameters.Add(New SqlCeParameter("@_c33", SqlDbType.Decimal)).Value = Sfasamento_Y12_Modulo
        cmd.Parameters.Add(New SqlCeParameter("@_c34", SqlDbType.NVarChar)).Value = controlloStringaDaRegistrare(DisperdeVerso, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c35", SqlDbType.Int)).Value = Anno_Struttura
        cmd.Parameters.Add(New SqlCeParameter("@_c36", SqlDbType.Int)).Value = IndiceZona_Struttura
        ' aggiornadata chooses the modification timestamp. True stamps the current local time from
        ' Now. False keeps the DataModifica the object already carries, so a re-save can leave the
        ' stored date unchanged.
        If aggiornadata Then
            cmd.Parameters.Add(New SqlCeParameter("@_c37", SqlDbType.DateTime)).Value = Now
        Else
            cmd.Parameters.Add(New SqlCeParameter("@_c37", SqlDbType.DateTime)).Value = DataModifica
        End If
        cmd.Parameters.Add(New SqlCeParameter("@_c38", SqlDbType.Bit)).Value = siSfasa
        cmd.Parameters.Add(New SqlCeParameter("@_c39", SqlDbType.Bit)).Value = siTrasm
        cmd.Parameters.Add(New SqlCeParameter("@_c40", SqlDbType.NVarChar)).Value = controlloStringaDaRegistrare(Limiti_Archivio, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c41", SqlDbType.Int)).Value = indexBtrx

        cmd.Parameters.Add(New SqlCeParameter("@_c42", SqlDbType.Decimal)).Value = L
        cmd.Parameters.Add(New SqlCeParameter("@_c43", SqlDbType.Decimal)).Value = H
        cmd.Parameters.Add(New SqlCeParameter("@_c44", SqlDbType.Decimal)).Value = Btrx
        cmd.Parameters.Add(New SqlCeParameter("@_c45", SqlDbType.Bit)).Value = Riciclata
        cmd.Parameters.Add(New SqlCeParameter("@_c46", SqlDbType.Bit)).Value = Doppia

        cmd.Parameters.Add(New SqlCeParameter("@_c47", SqlDbType.Bit)).Value = Leggera
        cmd.Parameters.Add(New SqlCeParameter("@_c48", SqlDbType.Bit)).Value = CalcolaAcustica
        cmd.Parameters.Add(New SqlCeParameter("@_c49", SqlDbType.Int)).Value = ColoreFill
        cmd.Parameters.Add(New SqlCeParameter("@_c50", SqlDbType.Decimal)).Value = Angolo

        cmd.Parameters.Add(New SqlCeParameter("@_c51", SqlDbType.Bit)).Value = Vetro673
        cmd.Parameters.Add(New SqlCeParameter("@_c52", SqlDbType.Bit)).Value = boolMuroTrombe
        cmd.Parameters.Add(New SqlCeParameter("@_c53", SqlDbType.Decimal)).Value = Vv_sw
        cmd.Parameters.Add(New SqlCeParameter("@_c54", SqlDbType.Decimal)).Value = TInt
        cmd.Parameters.Add(New SqlCeParameter("@_c55", SqlDbType.Decimal)).Value = Ac
        cmd.Parameters.Add(New SqlCeParameter("@_c56", SqlDbType.Bit)).Value = boolMuroTrombe_opaca
        cmd.Parameters.Add(New SqlCeParameter("@_c57", SqlDbType.NVarChar)).Value = controlloStringaDaRegistrare(Autore, False)
        ' GUID is bound as NVarChar without the string check. writeOnDB later finds the row by
        ' this same value when it assigns Idstruttura.
        cmd.Parameters.Add(New SqlCeParameter("@_c58", SqlDbType.NVarChar)).Value = GUID
        cmd.Parameters.Add(New SqlCeParameter("@_c59", SqlDbType.Bit)).Value = Protetto
        cmd.Parameters.Add(New SqlCeParameter("@_c60", SqlDbType.Bit)).Value = Visibile
        cmd.Parameters.Add(New SqlCeParameter("@_c61", SqlDbType.Bit)).Value = Bloccato

        cmd.Parameters.Add(New SqlCeParameter("@_c62", SqlDbType.NVarChar)).Value = controlloStringaDaRegistrare(Programma, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c63", SqlDbType.NVarChar)).Value = controlloStringaDaRegistrare(RicavatoDa, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c64", SqlDbType.NVarChar)).Value = controlloStringaDaRegistrare(Percorso, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c65", SqlDbType.Bit)).Value = VerificaAutomatica
        cmd.Parameters.Add(New SqlCeParameter("@_c66", SqlDbType.Bit)).Value = VerificaGlaserAutomatica
        cmd.Parameters.Add(New SqlCeParameter("@_c67", SqlDbType.Bit)).Value = Cloud
        cmd.Parameters.Add(New SqlCeParameter("@_c68", SqlDbType.Bit)).Value = StrutturaOggettoIntervento
        cmd.Parameters.Add(New SqlCeParameter("@_c69", SqlDbType.Bit)).Value = DatiClimaticiLiberi
        cmd.Parameters.Add(New SqlCeParameter("@_c70", SqlDbType.Decimal)).Value = UPrima
        cmd.Parameters.Add(New SqlCeParameter("@_c71", SqlDbType.Int)).Value = Insufflaggio
        cmd.Parameters.Add(New SqlCeParameter("@_c72", SqlDbType.Int)).Value = indexACvsTerreno
        cmd.Parameters.Add(New SqlCeParameter("@_c73", SqlDbType.Decimal)).Value = hre
        cmd.Parameters.Add(New SqlCeParameter("@_c74", SqlDbType.Decimal)).Value = hce
        cmd.Parameters.Add(New SqlCeParameter("@_c75", SqlDbType.Decimal)).Value = hri
        cmd.Parameters.Add(New SqlCeParameter("@_c76", SqlDbType.Decimal)).Value = hci
        cmd.Parameters.Add(New SqlCeParameter("@_c77", SqlDbType.Decimal)).Value = Keli1
        cmd.Parameters.Add(New SqlCeParameter("@_c78", SqlDbType.Decimal)).Value = Keli2
        cmd.Parameters.Add(New SqlCeParameter("@_c79", SqlDbType.Decimal)).Value = Keli3
        cmd.Parameters.Add(New SqlCeParameter("@_c80", SqlDbType.Decimal)).Value = Keli4
        cmd.Parameters.Add(New SqlCeParameter("@_c81", SqlDbType.Decimal)).Value = Keli5
        cmd.Parameters.Add(New SqlCeParameter("@_c82", SqlDbType.Decimal)).Value = Heli1
        cmd.Parameters.Add(New SqlCeParameter("@_c83", SqlDbType.Decimal)).Value = Heli2
        cmd.Parameters.Add(New SqlCeParameter("@_c84", SqlDbType.Decimal)).Value = Heli3
        cmd.Parameters.Add(New SqlCeParameter("@_c85", SqlDbType.Decimal)).Value = Heli4
        cmd.Parameters.Add(New SqlCeParameter("@_c86", SqlDbType.Bit)).Value = SchemaUtente
        cmd.Parameters.Add(New SqlCeParameter("@_c87", SqlDbType.Decimal)).Value = AlfaSol
        cmd.Parameters.Add(New SqlCeParameter("@_c88", SqlDbType.Bit)).Value = UsaAlfaSol
        cmd.Parameters.Add(New SqlCeParameter("@_c89", SqlDbType.Bit)).Value = siCip
        cmd.Parameters.Add(New SqlCeParameter("@_c90", SqlDbType.Decimal)).Value = CipPrima
        cmd.Parameters.Add(New SqlCeParameter("@_c91", SqlDbType.Bit)).Value = siDisCAM
        ' TipoTerreno and CategoriaMiTE are stored as their integer values through CInt, so
        ' reading them back depends on the same numbering.
        cmd.Parameters.Add(New SqlCeParameter("@_c92", SqlDbType.Int)).Value = CInt(TipoTerreno)
        cmd.Parameters.Add(New SqlCeParameter("@_c93", SqlDbType.Bit)).Value = Sync
        cmd.Parameters.Add(New SqlCeParameter("@_c94", SqlDbType.Int)).Value = CInt(CategoriaMiTE)
        cmd.Parameters.Add(New SqlCeParameter("@_c95", SqlDbType.Decimal)).Value = CostoMiTE
        cmd.Parameters.Add(New SqlCeParameter("@_c96", SqlDbType.Decimal)).Value = CostoNonMiTE
        cmd.Parameters.Add(New SqlCeParameter("@_c97", SqlDbType.Decimal)).Value = IVA

    End Sub


    ''' <summary>
    ''' SalvaMateriali: Significa che sono stati modificati i materiali
    ''' 
    ''' </summary>
    Public Sub writeOnDB(NomeDB As String, Optional SalvaMateriali As Boolean = False, Optional CercaPerGUID As Boolean = False, Optional NonModificareData As Boolean = False, Optional connection As SqlCeConnection = Nothing)
        ' On Error Resume Next covers the whole save. A failing statement is skipped and the next
        ' one runs, so a failed INSERT for one hour or one layer does not stop the others, and the
        ' caller gets no error.
        On Error Resume Next
        Dim sqlstr As String = ""
        Dim ok As Boolean = False
        Dim L_Apriconnessione As Boolean
        Dim ris As Integer
        ' A missing database file ends the call before any connection is opened or anything is
        ' written.
        If Not System.IO.File.Exists(NomeDB) Then Exit Sub
        ' When the caller passes no connection, one is opened here for writing. L_Apriconnessione
        ' records that this method owns it, so it is closed at the end. A connection passed in is
        ' left open for the caller.
        If connection Is Nothing Then
            connection = clHelperDBSqlCE.getConnectionWrite(NomeDB)
            L_Apriconnessione = True
        End If
        ' Nothing is written unless the connection exists and is neither Closed nor Broken.
        If connection Is Nothing Then Exit Sub
        If connection.State = ConnectionState.Closed Then Exit Sub
        If connection.State = ConnectionState.Broken Then Exit Sub
        ok = True
        ' The overload of writeOnDB that takes the connection runs first and returns the key. A
        ' result of 0 is taken to mean the row has no Idstruttura yet, and the key is then
        ' assigned below.
        Using cmd = connection.CreateCommand
            '-----------------------------------------------------------------
            'Calcolo la chiave primaria
            '-----------------------------------------------------------------
            ris = writeOnDB(connection, CercaPerGUID, NonModificareData)
            'Aggiorno la chiave primaria primaria!!
            If ris = 0 Then
                'Il record è da AGGIUNGERE
                cmd.CommandText = "SELECT MAX(idstruttura) AS MASSIMO FROM Struttura"
                ' The new key is one more than the current maximum: with MAX equal to 41, the
                ' record gets 42.
                Dim rd = cmd.ExecuteReader
                If rd.Read Then
                    ' On an empty table MAX returns NULL and CInt fails. The error is skipped, and
                    ' the next line raises ris from 0 to 1, so the first record gets key 1.
                    ris = CInt(rd(0))
                    ris += 1
                End If
                rd.Close()
                'Aggiorno l'ID 
                If ris > 0 Then
                    ' The UPDATE runs only when a positive key was computed. It finds the row
                    ' through Me.GUID, so a row with this GUID must already be in Struttura, or no
                    ' row receives the key.
                    cmd.CommandText = "UPDATE Struttura SET [Idstruttura]=@idstruttura WHERE [GUID]=@guid"
                    cmd.Parameters.AddWithValue("@idstruttura", ris)
                    cmd.Parameters.AddWithValue("@guid", Me.GUID)
                    cmd.ExecuteNonQuery()
                End If
            End If
            ' Id takes either the key returned by the overload or the newly assigned one. The
            ' child tables below use Math.Abs(Id), so a negative Id and its positive value point
            ' to the same child rows.
            Id = ris
        End Using
        '-----------------------------------------------------------------
        'Cancella tutt lo sfasamento presente
        '-----------------------------------------------------------------
        Using cmd = connection.CreateCommand
            ' All earlier hourly rows for this key are removed first, so reinserting hours 0 to 23
            ' never leaves two rows for the same hour.
            cmd.CommandText = "DELETE FROM Struttura_Sfasamento WHERE Idstruttura=@idstruttura"
            cmd.Parameters.AddWithValue("@idstruttura", Math.Abs(Id))
            cmd.ExecuteNonQuery()
        End Using
        '-----------------------------------------------------------------
        'Tento di Registrare lo sfasamento
        '-----------------------------------------------------------------
        For index = 0 To 23
            ' One row is written for each hour, 0 to 23. Each Sfasamento_ array is read at indices
            ' 0 to 23, so each needs at least 24 entries for every hour to be stored.
            sqlstr = "INSERT INTO Struttura_Sfasamento (IDSTRUTTURA,ORA,Testerna,irraggiamento,TSupEsterna,TSupInterna) VALUES (@idstruttura,@ora,@testerna,@irraggiamento,@tsupesterna,@tsupinterna)"
            Using cmd = connection.CreateCommand
                cmd.CommandText = sqlstr
                cmd.Parameters.AddWithValue("@idstruttura", Math.Abs(Id))
                cmd.Parameters.AddWithValue("@ora", index)
                ' The hour index is used both as the ORA column value and as the array index, so
                ' the stored hour lines up with the position in each array.
                cmd.Parameters.AddWithValue("@testerna", Sfasamento_TEsterna(index))
                cmd.Parameters.AddWithValue("@irraggiamento", Sfasamento_Irraggiamento(index))
                cmd.Parameters.AddWithValue("@tsupesterna", Sfasamento_TSupEsterna(index))
                cmd.Parameters.AddWithValue("@tsupinterna", Sfasamento_TSupInterna(index))
                cmd.ExecuteNonQuery()
            End Using
        Next
        '-----------------------------------------------------------------
        If SalvaMateriali Then
            'Deve salvare anche i LAYERS
            Using cmd2 = connection.CreateCommand
                ' Layers are rewritten only when SalvaMateriali is True. Otherwise the existing
                ' Struttura_Def rows stay as they are, even if Materiali has changed in memory.
                cmd2.CommandText = "DELETE FROM Struttura_Def WHERE Idstruttura=@idstruttura"
                cmd2.Parameters.AddWithValue("@idstruttura", Math.Abs(Id))
                cmd2.ExecuteNonQuery()
            End Using
            '-----------------------------------------------------------------
            Dim index As Integer
            ' The counter restarts at 0 so the first layer gets ordine 1.
            index = 0
            ' ordine follows the enumeration order of Materiali, starting at 1: three layers are
            ' stored as 1, 2 and 3, so reading them back by ordine gives the same sequence.
            For Each mat In Materiali
                index += 1
                sqlstr = "INSERT INTO Struttura_Def (IDSTRUTTURA,idmateriale,spessore,ordine,EpsilonI,EpsilonE,Rinnovabile,Rivestimento,distanzaproduzione,siDisCAM) VALUES (@idstruttura,@idmateriale,@spessore,@ordine,@epsiloni,@epsilone,@rinnovabile,@rivestimento,@distanzaproduzione,@sidiscam)"
                Using cmd = connection.CreateCommand
                    cmd.CommandText = sqlstr
                    cmd.Parameters.AddWithValue("@idstruttura", Math.Abs(Id))
                    ' Each layer row refers to its material by mat.Id, while thickness and
                    ' emissivities are stored per layer rather than taken from the material
                    ' record.
                    cmd.Parameters.AddWithValue("@idmateriale", mat.Id)
                    cmd.Parameters.AddWithValue("@spessore", mat.Spessore)
                    cmd.Parameters.AddWithValue("@ordine", index)
                    cmd.Parameters.AddWithValue("@epsiloni", mat.EpsilonInterno)
                    cmd.Parameters.AddWithValue("@epsilone", mat.EpsilonEsterno)
                    ' Rinnovabile, Rivestimento and siDisCAM are stored as 1 or 0 through IIf.
                    cmd.Parameters.AddWithValue("@rinnovabile", IIf(mat.Rinnovabile, 1, 0))
                    cmd.Parameters.AddWithValue("@rivestimento", IIf(mat.Rivestimento, 1, 0))
                    cmd.Parameters.AddWithValue("@distanzaproduzione", mat.DistanzaProduzione)
                    cmd.Parameters.AddWithValue("@sidiscam", IIf(mat.siDisCAM, 1, 0))
                    cmd.ExecuteNonQuery()
                End Using
            Next
        End If
        '-----------------------------------------------------------------
        If L_Apriconnessione Then connection.Close()
    End Sub

#End Region


End Class
End Namespace

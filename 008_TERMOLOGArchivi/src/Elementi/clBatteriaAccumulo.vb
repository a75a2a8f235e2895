' Holds the catalogue data for one storage battery (make, model, cost, capacity, power, voltage
' and temperature limits, size, flags and bookkeeping fields) and moves it between three places:
' the SQL Server CE table BatterieAccumulo, an XML element named Batteria, and a DotNetBar combo
' box. readFromDB loads a row by id through readDataFromRecord. writeOnDB chooses between UPDATE
' and INSERT and binds every column through saveDataOnRecord, which both statements share. When a
' database method is given no connection it opens its own and closes it in Finally, while a
' connection passed in by the caller is left open. ReadXml and WriteXml must keep the same
' attribute names and child element order, because the reader consumes the children in sequence.
Imports System.Data.SqlServerCe
Imports System.Xml
Imports System.Xml.Schema
Imports System.Xml.Serialization
Imports TERMOLOG.Strumenti

Namespace Elementi

''' <summary>
''' Implements IXmlSerializable so the XML layout is written by hand in ReadXml/WriteXml, and
''' ICloneable so a copy can be edited without touching the original.
''' </summary>
Public Class clBatteriaAccumulo
    Implements IXmlSerializable
    Implements ICloneable


    ''' <summary>
    ''' Joins Marca and Modello with a space but does not trim, unlike ToString; with an empty Marca
    ''' and Modello "X" this gives " X" while ToString gives "X".
    ''' </summary>
    Public ReadOnly Property TestoRicerca As String
        Get
            Return Marca & " " & Modello
        End Get
    End Property

    ''' <summary>
    ''' Stored in the database; in XML it is written only when True and read back as False when the
    ''' attribute is missing.
    ''' </summary>
    Public Property Sync As Boolean
    Public Property Cloud As Boolean
    Public Property Autore As String = ""
    Public Property Codice As String = ""
    Public Property Protetto As Boolean

    Public Property Capitolato As String = ""
    Public Property Percorso As String = ""
    Public Property Visibile As Boolean
    Public Property Bloccato As Boolean
    Public Property Programma As String = ""
    Public Property RicavatoDa As String = ""

    ''' <summary>
    ''' Used as the WHERE key when writeOnDB is called with CercaConGUID, and bound without passing
    ''' through controlloStringaDaRegistrare, unlike the other text fields.
    ''' </summary>
    Public Property GUID As String = ""

    Public Property Immagine As String = ""
    Public Property Potenza As Single
    Public Property Certificazione As String = ""
    Public Property Altezza As Single
    Public Property Base As Single
    Public Property Profondita As Single
    Public Property Peso As Single
    ''' <summary>
    ''' Overwritten with DateTime.Now on every save unless writeOnDB receives NonAggiornareData; in
    ''' XML it travels in the invariant "s" pattern yyyy-MM-ddTHH:mm:ss.
    ''' </summary>
    Public Property DataModifica As Date
    Public Property Tmax As Single
    Public Property Tmin As Single
    Public Property Vmax As Single
    Public Property Vmin As Single
    Public Property Capacita As Single
    Public Property Cicli As Single
    Public Property Efficienza As Single
    Public Property Marca As String = ""
    Public Property Descrizione As String = ""
    Public Property Modello As String = ""
    Public Property Costo As Single
    ''' <summary>
    ''' Sitoweb and Depliant have no database column in readDataFromRecord or saveDataOnRecord, so
    ''' they survive only through XML or Clone.
    ''' </summary>
    Public Property Sitoweb As String = ""
    Public Property Note As String = ""
    Public Property Depliant As String = ""
    Public Property Preferito As Boolean
    ''' <summary>
    ''' Zero means the object has no row yet, and writeOnDB then inserts; any value above zero makes
    ''' writeOnDB update the row with that id.
    ''' </summary>
    Public Property idDB As Long

    ''' <summary>
    ''' Same text as ToString, so it is "Marca Modello" trimmed.
    ''' </summary>
    Public ReadOnly Property Nome As String
        Get
            Return ToString()
        End Get
    End Property

    ''' <summary>
    ''' Rebuilds the list with a first entry "Valore utente" of Id -1, then lets
    ''' clCollezione_BatterieAccumulo.BatterieArchivio add the archive entries, passing ricco
    ''' through. Because of On Error Resume Next, any failure, such as a selected item that is not a
    ''' clElementoCombo, is skipped instead of raised.
    ''' </summary>
    Public Shared Sub RiempiComboBatterie(ByVal cmb As DevComponents.DotNetBar.Controls.ComboBoxEx, Optional ByVal ricco As Boolean = False)
        On Error Resume Next
        Dim vecchio As Object
        ' The selection is captured before Clear, because Clear removes the selected item from the
        ' list.
        If cmb.SelectedItem IsNot Nothing Then vecchio = cmb.SelectedItem
        cmb.Items.Clear()
        Dim batt As New Strumenti.clElementoCombo
        batt.Text = "Valore utente"
        batt.Id = -1
        cmb.Items.Add(batt)
        clCollezione_BatterieAccumulo.BatterieArchivio(cmb, ricco)
        If (vecchio IsNot Nothing) Then
            ' The old object is no longer in the rebuilt list, so the selection is restored by
            ' matching its display Text.
            cmb.Text = DirectCast(vecchio, Strumenti.clElementoCombo).Text
        Else
            ' With nothing selected before, the list falls back to index 0, the "Valore utente"
            ' entry.
            cmb.SelectedIndex = 0
        End If

    End Sub

    ''' <summary>
    ''' Returns the id of the loaded row, or 0 when _id is 0, the connection cannot be used, no row
    ''' matches, or the query throws (the exception is logged).
    ''' </summary>
    Public Function readFromDB(ByVal _id As Integer, Optional ByVal connection As SqlCeConnection = Nothing) As Integer

        ' Reset first so a missing row or an early exit returns 0 and does not return a stale id
        ' from an earlier load.
        idDB = 0
        Dim usaTransazioneEsterna As Boolean
        If (_id = 0) Then Return 0
        ' With no caller connection one is obtained here and flagged in usaTransazioneEsterna so
        ' that Finally closes it; a connection supplied by the caller is never closed by this
        ' method.
        If (connection Is Nothing) Then
            connection = clHelperDBSqlCE.getConnection
            usaTransazioneEsterna = True
        End If
        ' Also covers getConnection returning Nothing: the method returns 0 without running any
        ' command.
        If connection Is Nothing OrElse connection.State = ConnectionState.Closed OrElse connection.State = ConnectionState.Broken Then Return 0
        Using myCommand As SqlCeCommand = connection.CreateCommand
            Try
                myCommand.CommandText = "SELECT * FROM [BatterieAccumulo] WHERE [id]=@_c1"
                myCommand.Parameters.Add(New SqlCeParameter("@_c1", SqlDbType.Int)).Value = _id
                Dim reader As SqlCeDataReader = myCommand.ExecuteReader
                ' Only the first row is read; filtering on the id column yields at most one row
                ' when id is the key.
                If reader.Read Then
                    readDataFromRecord(reader)
                End If
                reader.Close()
            Catch ex As Exception
                LogWriter.Log.WriteException(ex)
            Finally
                ' Runs on success and on error, so the connection this method opened is never left
                ' open.
                If (usaTransazioneEsterna) Then connection.Close()
            End Try
        End Using
        Return CInt(idDB)
    End Function

    ''' <summary>
    ''' Copies each non-null column onto the matching property, so a DBNull column leaves the
    ''' property at its current value (its initial "" or 0, or whatever a reused instance held).
    ''' Every listed column must exist in the reader's result, or the indexer throws. Assignments
    ''' rely on implicit conversion, for example a decimal column into a Single property.
    ''' </summary>
    Public Sub readDataFromRecord(ByVal tabella As SqlCeDataReader)
        If Not tabella("id") Is DBNull.Value Then Me.idDB = tabella("id")
        If Not tabella("Marca") Is DBNull.Value Then Me.Marca = tabella("Marca")
        If Not tabella("Modello") Is DBNull.Value Then Me.Modello = tabella("Modello")
        If Not tabella("Descrizione") Is DBNull.Value Then Me.Descrizione = tabella("Descrizione")
        If Not tabella("Costo") Is DBNull.Value Then Me.Costo = tabella("Costo")
        If Not tabella("Peso") Is DBNull.Value Then Me.Peso = tabella("Peso")
        If Not tabella("preferita") Is DBNull.Value Then Me.Preferito = tabella("preferita")
        If Not tabella("Capacita") Is DBNull.Value Then Me.Capacita = tabella("Capacita")
        If Not tabella("Potenza") Is DBNull.Value Then Me.Potenza = tabella("Potenza")
        If Not tabella("Cicli") Is DBNull.Value Then Me.Cicli = tabella("Cicli")
        If Not tabella("Efficienza") Is DBNull.Value Then Me.Efficienza = tabella("Efficienza")
        If Not tabella("Tmax") Is DBNull.Value Then Me.Tmax = tabella("Tmax")
        If Not tabella("Tmin") Is DBNull.Value Then Me.Tmin = tabella("Tmin")
        If Not tabella("Vmax") Is DBNull.Value Then Me.Vmax = tabella("Vmax")
        If Not tabella("Vmin") Is DBNull.Value Then Me.Vmin = tabella("Vmin")
        If Not tabella("base") Is DBNull.Value Then Me.Base = tabella("base")
        If Not tabella("altezza") Is DBNull.Value Then Me.Altezza = tabella("altezza")
        If Not tabella("profondita") Is DBNull.Value Then Me.Profondita = tabella("profondita")
        If Not tabella("Immagine") Is DBNull.Value Then Me.Immagine = tabella("Immagine")
        If Not tabella("Note") Is DBNull.Value Then Me.Note = tabella("Note")
        If Not tabella("guid") Is DBNull.Value Then Me.GUID = tabella("guid")
        If Not tabella("Certificazione") Is DBNull.Value Then Me.Certificazione = tabella("Certificazione")
        If Not tabella("Codice") Is DBNull.Value Then Me.Codice = tabella("Codice")
        If Not tabella("Autore") Is DBNull.Value Then Me.Autore = tabella("Autore")
        If Not tabella("Bloccato") Is DBNull.Value Then Me.Bloccato = tabella("Bloccato")
        If Not tabella("Visibile") Is DBNull.Value Then Me.Visibile = tabella("Visibile")
        If Not tabella("Programma") Is DBNull.Value Then Me.Programma = tabella("Programma")
        If Not tabella("RicavatoDa") Is DBNull.Value Then Me.RicavatoDa = tabella("RicavatoDa")
        If Not tabella("Cloud") Is DBNull.Value Then Me.Cloud = tabella("Cloud")
        If Not tabella("Protetto") Is DBNull.Value Then Me.Protetto = tabella("Protetto")
        If Not tabella("Percorso") Is DBNull.Value Then Me.Percorso = tabella("Percorso")
        If Not tabella("DataModifica") Is DBNull.Value Then Me.DataModifica = tabella("DataModifica")
        If Not tabella("Capitolato") Is DBNull.Value Then Me.Capitolato = tabella("Capitolato")
        If Not tabella("sync") Is DBNull.Value Then Me.Sync = tabella("sync")
    End Sub
    ''' <summary>
    ''' Returns the row id, or 0 when the connection cannot be used or the statement throws
    ''' (logged). It updates when idDB is above 0 or CercaConGUID is set, and otherwise inserts and
    ''' reads back the new identity. The returned id is not stored in idDB, so after an insert the
    ''' caller must assign it, or the next save inserts again.
    ''' </summary>
    Public Function writeOnDB(ByVal connection As SqlCeConnection, Optional ByVal CercaConGUID As Boolean = False, Optional ByVal NonAggiornareData As Boolean = False) As Integer
        Dim iId As Integer
        Dim usaTransazioneEsterna As Boolean
        If (connection Is Nothing) Then
            ' A write connection is requested here, and it is closed in Finally just as in
            ' readFromDB.
            connection = clHelperDBSqlCE.getConnectionWrite
            usaTransazioneEsterna = True
        End If
        If connection Is Nothing OrElse connection.State = ConnectionState.Closed OrElse connection.State = ConnectionState.Broken Then Return 0
        Using myCommand As SqlCeCommand = connection.CreateCommand
            Try
                Dim cmdText As New System.Text.StringBuilder
                ' The same test is repeated after execution to decide where the returned id comes
                ' from, so both places must stay in step.
                If (Me.idDB > 0) OrElse CercaConGUID Then
                    cmdText.Append("UPDATE [BatterieAccumulo] SET ")
                    cmdText.Append("Marca=@_c1,")
                    cmdText.Append("Modello=@_c2,")
                    cmdText.Append("Costo=@_c3,")
                    cmdText.Append("Descrizione=@_c4,")
                    cmdText.Append("capacita=@_c5,")
                    cmdText.Append("Tmax=@_c6,")
                    cmdText.Append("Tmin=@_c7,")
                    cmdText.Append("Potenza=@_c8,")
                    cmdText.Append("Cicli=@_c9,")
                    cmdText.Append("Efficienza=@_c10,")
                    cmdText.Append("Peso=@_c11,")
                    cmdText.Append("preferita=@_c12,")
                    cmdText.Append("immagine=@_c13,")
                    cmdText.Append("Note=@_c14,")
                    cmdText.Append("guid=@_c15,")
                    cmdText.Append("Certificazione=@_c16,")
                    cmdText.Append("Base=@_c17,")
                    cmdText.Append("Altezza=@_c18,")
                    cmdText.Append("profondita=@_c19,")
                    cmdText.Append("Codice=@_c20,")
                    cmdText.Append("Autore=@_c21,")
                    cmdText.Append("Programma=@_c22,")
                    cmdText.Append("RicavatoDa=@_c23,")
                    cmdText.Append("Bloccato=@_c24,")
                    cmdText.Append("Visibile=@_c25,")
                    cmdText.Append("Cloud=@_c26,")
                    cmdText.Append("Protetto=@_c27,")
                    cmdText.Append("Percorso=@_c28,")
                    cmdText.Append("DataModifica=@_c29,")
                    cmdText.Append("Capitolato=@_c30,")
                    cmdText.Append("Sync=@_c31,")
                    cmdText.Append("Vmax=@_c32,")
                    cmdText.Append("Vmin=@_c33")
                    cmdText.Append(" WHERE ")
                    ' With CercaConGUID the row is matched by GUID even when idDB is 0; the SET
                    ' list writes the same GUID back through @_c15.
                    If (CercaConGUID) Then
                        cmdText.Append("[GUID]=@_c0")
                        myCommand.CommandText = cmdText.ToString
                        ' @_c0 is added before saveDataOnRecord adds @_c1 to @_c33, and only the
                        ' UPDATE branch uses it.
                        myCommand.Parameters.Add(New SqlCeParameter("@_c0", SqlDbType.NVarChar)).Value = Me.GUID
                    Else
                        cmdText.Append("[id]=@_c0")
                        myCommand.CommandText = cmdText.ToString
                        myCommand.Parameters.Add(New SqlCeParameter("@_c0", SqlDbType.Int)).Value = Me.idDB
                    End If
                Else
                    cmdText.Append("INSERT INTO [BatterieAccumulo] (")
                    cmdText.Append("Marca,")
                    cmdText.Append("Modello,")
                    cmdText.Append("Costo,")
                    cmdText.Append("Descrizione,")
                    cmdText.Append("capacita,")
                    cmdText.Append("Tmax,")
                    cmdText.Append("Tmin,")
                    cmdText.Append("Potenza,")
                    cmdText.Append("Cicli,")
                    cmdText.Append("Efficienza,")
                    cmdText.Append("Peso,")
                    cmdText.Append("preferita,")
                    cmdText.Append("immagine,")
                    cmdText.Append("Note,")
                    cmdText.Append("guid,")
                    cmdText.Append("Certificazione,")
                    cmdText.Append("Base,")
                    cmdText.Append("Altezza,")
                    cmdText.Append("profondita,")
                    cmdText.Append("Codice,")
                    cmdText.Append("Autore,")
                    cmdText.Append("Programma,")
                    cmdText.Append("RicavatoDa,")
                    cmdText.Append("Bloccato,")
                    cmdText.Append("Visibile,")
                    cmdText.Append("Cloud,")
                    cmdText.Append("Protetto,")
                    cmdText.Append("Percorso,")
                    cmdText.Append("DataModifica,")
                    cmdText.Append("Capitolato,")
                    cmdText.Append("Sync,")
                    cmdText.Append("Vmax,")
                    cmdText.Append("Vmin")
                    ' The VALUES list follows the column list position by position, and the
                    ' parameter names match the UPDATE SET list, so one saveDataOnRecord serves
                    ' both statements.
                    cmdText.Append(") VALUES (@_c1,@_c2,@_c3,@_c4,@_c5,@_c6,@_c7,@_c8,@_c9,@_c10,@_c11,@_c12,@_c13,@_c14,@_c15,@_c16,@_c17,@_c18,@_c19,@_c20,@_c21,@_c22,@_c23,@_c24,@_c25,@_c26,@_c27,@_c28,@_c29,@_c30,@_c31,@_c32,@_c33)")
                    myCommand.CommandText = cmdText.ToString
                End If
                ' The flag is inverted: NonAggiornareData False stamps DataModifica with the
                ' current time, while True keeps the object's own DataModifica.
                saveDataOnRecord(myCommand, Not NonAggiornareData)
                myCommand.ExecuteNonQuery()
                ' After an update the in-memory idDB is returned, so a GUID-based update on an
                ' object whose idDB is 0 returns 0 even if a row changed.
                If (Me.idDB > 0) OrElse CercaConGUID Then
                    iId = CInt(Me.idDB)
                Else
                    ' @@IDENTITY gives the last identity generated on this connection, so it must
                    ' run on the same connection right after the INSERT.
                    myCommand.CommandText = "SELECT @@IDENTITY"
                    iId = CInt(myCommand.ExecuteScalar)
                End If
            Catch ex As Exception
                LogWriter.Log.WriteException(ex)
            Finally
                If (usaTransazioneEsterna) Then connection.Close()
            End Try
        End Using
        Return iId
    End Function

    Private Sub saveDataOnRecord(ByRef cmd As SqlCeCommand, ByVal aggiornadata As Boolean)
        On Error Resume Next
        cmd.Parameters.Add(New SqlCeParameter("@_c1", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Me.Marca, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c2", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Me.Modello, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c3", SqlDbType.Decimal)).Value = Me.Costo
        cmd.Parameters.Add(New SqlCeParameter("@_c4", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Me.Descrizione, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c5", SqlDbType.Decimal)).Value = Me.Capacita
        cmd.Parameters.Add(New SqlCeParameter("@_c6", SqlDbType.Decimal)).Value = Me.Tmax
        cmd.Parameters.Add(New SqlCeParameter("@_c7", SqlDbType.Decimal)).Value = Me.Tmin
        cmd.Parameters.Add(New SqlCeParameter("@_c8", SqlDbType.Decimal)).Value = Me.Potenza
        cmd.Parameters.Add(New SqlCeParameter("@_c9", SqlDbType.Int)).Value = Me.Cicli
        cmd.Parameters.Add(New SqlCeParameter("@_c10", SqlDbType.Decimal)).Value = Me.Efficienza
        cmd.Parameters.Add(New SqlCeParameter("@_c11", SqlDbType.Decimal)).Value = Me.Peso
        cmd.Parameters.Add(New SqlCeParameter("@_c12", SqlDbType.Bit)).Value = Me.Preferito
        cmd.Parameters.Add(New SqlCeParameter("@_c13", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Me.Immagine, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c14", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Me.Note, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c15", SqlDbType.NVarChar)).Value = Me.GUID
        cmd.Parameters.Add(New SqlCeParameter("@_c16", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Me.Certificazione, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c17", SqlDbType.Decimal)).Value = Me.Base
        cmd.Parameters.Add(New SqlCeParameter("@_c18", SqlDbType.Decimal)).Value = Me.Altezza
        cmd.Parameters.Add(New SqlCeParameter("@_c19", SqlDbType.Decimal)).Value = Me.Profondita
        cmd.Parameters.Add(New SqlCeParameter("@_c20", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Me.Codice, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c21", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Me.Autore, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c22", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Me.Programma, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c23", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Me.RicavatoDa, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c24", SqlDbType.Bit)).Value = Me.Bloccato
        cmd.Parameters.Add(New SqlCeParameter("@_c25", SqlDbType.Bit)).Value = Me.Visibile
        cmd.Parameters.Add(New SqlCeParameter("@_c26", SqlDbType.Bit)).Value = Me.Cloud
        cmd.Parameters.Add(New SqlCeParameter("@_c27", SqlDbType.Bit)).Value = Me.Protetto
        cmd.Parameters.Add(New SqlCeParameter("@_c28", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Me.Percorso, False)
        ' The chosen date is what gets stored, so the object's own DataModifica is not updated
        ' here even when the time is stamped.
        If aggiornadata Then
            cmd.Parameters.Add(New SqlCeParameter("@_c29", SqlDbType.DateTime)).Value = DateTime.Now
        Else
            cmd.Parameters.Add(New SqlCeParameter("@_c29", SqlDbType.DateTime)).Value = Me.DataModifica
        End If
        cmd.Parameters.Add(New SqlCeParameter("@_c30", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Me.Capitolato, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c31", SqlDbType.Bit)).Value = Me.Sync
        cmd.Parameters.Add(New SqlCeParameter("@_c32", SqlDbType.Decimal)).Value = Me.Vmax
        cmd.Parameters.Add(New SqlCeParameter("@_c33", SqlDbType.Decimal)).Value = Me.Vmin
    End Sub

    ''' <summary>
    ''' Returning Nothing is the usual IXmlSerializable answer when no schema is supplied.
    ''' </summary>
    Public Function GetSchema() As XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
        Return Nothing
    End Function

    ''' <summary>
    ''' Fills the object from a Batteria element. ReadElementString reads whichever element comes
    ''' next, so the children must appear in exactly the order WriteXml writes them. On Error Resume
    ''' Next skips any failing step, so a mismatch does not stop the remaining statements.
    ''' </summary>
    Public Sub ReadXml(ByVal reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
        On Error Resume Next
        ' An empty Name means the reader sits before any node, for example at document start;
        ' MoveToContent advances it to the first element.
        If reader.Name = "" Then reader.MoveToContent()
        If (reader.Name = "Batteria") Then
            Marca = reader.GetAttribute("Marca")
            Modello = reader.GetAttribute("Modello")
            Codice = reader.GetAttribute("Codice")
            ' Attribute strings are converted implicitly, so Id must be numeric and the flags
            ' "True"/"False" as WriteXml writes them.
            Me.idDB = reader.GetAttribute("Id")
            Me.GUID = reader.GetAttribute("GUID")
            Me.Protetto = reader.GetAttribute("Protetto")
            Me.Bloccato = reader.GetAttribute("Bloccato")
            Me.Preferito = reader.GetAttribute("Preferito")
            Me.DataModifica = reader.GetAttribute("dataModifica")
            Me.Programma = reader.GetAttribute("Programma")
            Me.Autore = reader.GetAttribute("Autore")
            Me.Cloud = reader.GetAttribute("Cloud")
            ' sync is optional because WriteXml writes it only when True. The reader is left on
            ' the attribute, and ReadStartElement's own content move returns it to the element.
            If reader.MoveToAttribute("sync") Then
                Me.Sync = reader.GetAttribute("sync")
            Else
                Me.Sync = False
            End If
            reader.ReadStartElement("Batteria")
            ' Val always reads "." as the decimal point, matching what Str writes, so "1.5" gives
            ' 1.5 under any system culture.
            Me.Costo = Val(reader.ReadElementString("Costo"))
            Me.Sitoweb = reader.ReadElementString("SitoWeb")
            Me.Depliant = reader.ReadElementString("Depliant")
            Me.Note = reader.ReadElementString("Note")
            Me.Capacita = Val(reader.ReadElementString("Capacita"))
            Me.Potenza = Val(reader.ReadElementString("Potenza"))
            Me.Efficienza = Val(reader.ReadElementString("Efficienza"))
            Me.Tmax = Val(reader.ReadElementString("Tmax"))
            Me.Tmin = Val(reader.ReadElementString("Tmin"))
            Me.Peso = Val(reader.ReadElementString("Peso"))
            Me.Cicli = Val(reader.ReadElementString("Cicli"))
            Me.Base = Val(reader.ReadElementString("base"))
            Me.Altezza = Val(reader.ReadElementString("altezza"))
            Me.Profondita = Val(reader.ReadElementString("Profondita"))
            Me.Immagine = reader.ReadElementString("Immagine")
            ' Note is read twice because WriteXml writes it twice; the second element sets the
            ' final value.
            Me.Note = reader.ReadElementString("Note")
            Me.Certificazione = reader.ReadElementString("Certificazione")
            reader.ReadEndElement()
        End If
    End Sub


    ''' <summary>
    ''' Writes the attributes first and then the child elements in the fixed order ReadXml expects;
    ''' errors are skipped by On Error Resume Next.
    ''' </summary>
    Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
        On Error Resume Next
        writer.WriteStartElement("Batteria")
        writer.WriteAttributeString("Marca", Marca)
        writer.WriteAttributeString("Modello", Modello)
        writer.WriteAttributeString("Codice", Codice)
        ' idDB and the Boolean flags are turned into text implicitly, so the flags come out as
        ' "True"/"False".
        writer.WriteAttributeString("Id", Me.idDB)
        writer.WriteAttributeString("GUID", Me.GUID)
        writer.WriteAttributeString("Protetto", Me.Protetto)
        writer.WriteAttributeString("Bloccato", Me.Bloccato)
        writer.WriteAttributeString("Preferito", Me.Preferito)
        ' The invariant "s" pattern keeps the date independent of the system culture, for example
        ' 2000-01-31T14:05:00.
        writer.WriteAttributeString("dataModifica", Me.DataModifica.ToString("s", System.Globalization.CultureInfo.InvariantCulture))
        writer.WriteAttributeString("Programma", Me.Programma)
        writer.WriteAttributeString("Autore", Me.Autore)
        writer.WriteAttributeString("Cloud", Me.Cloud)
        ' Omitted when False, and ReadXml then defaults to False, so both cases read back
        ' correctly.
        If (Me.Sync) Then writer.WriteAttributeString("sync", Me.Sync)
        ' Str writes "." as the decimal point and puts a leading space before non-negative
        ' numbers, hence Trim: Str(12.5) is " 12.5" and becomes "12.5".
        writer.WriteElementString("Costo", Str(Me.Costo).Trim)
        writer.WriteElementString("SitoWeb", Me.Sitoweb)
        writer.WriteElementString("Depliant", Me.Depliant)
        writer.WriteElementString("Note", Me.Note)
        writer.WriteElementString("Capacita", Str(Me.Capacita).Trim)
        writer.WriteElementString("Potenza", Str(Me.Potenza).Trim)
        writer.WriteElementString("Efficienza", Str(Me.Efficienza).Trim)
        writer.WriteElementString("Tmax", Str(Me.Tmax).Trim)
        writer.WriteElementString("Tmin", Str(Me.Tmin).Trim)
        writer.WriteElementString("Peso", Str(Me.Peso).Trim)
        writer.WriteElementString("Cicli", Str(Me.Cicli).Trim)
        writer.WriteElementString("base", Str(Me.Base).Trim)
        writer.WriteElementString("altezza", Str(Me.Altezza).Trim)
        writer.WriteElementString("Profondita", Str(Me.Profondita).Trim)
        writer.WriteElementString("Immagine", Me.Immagine)
        writer.WriteElementString("Note", Me.Note)
        writer.WriteElementString("Certificazione", Me.Certificazione)
        writer.WriteEndElement()
    End Sub

    Public Function Clone() As Object Implements System.ICloneable.Clone
        ' All fields are values or immutable strings, so a shallow copy is a full copy.
        Return Me.MemberwiseClone()
    End Function

    ''' <summary>
    ''' Formats "Marca Modello" and trims it, so one empty part leaves no stray space: Marca "" and
    ''' Modello "X" give " X" and then "X".
    ''' </summary>
    Public Overrides Function ToString() As String
        On Error Resume Next
        Dim res As String = "{0} {1}"
        res = String.Format(res, Marca, Modello)
        res = res.Trim
        Return res
    End Function
End Class

End Namespace

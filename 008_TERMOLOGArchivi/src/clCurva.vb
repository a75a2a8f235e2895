' Represents a pipe bend with brand, model, diameter, bend type and the inherited archive fields,
' and moves it between a row of the Curve table, an XML element, a filled print template and an
' in-memory copy. readFromDB and readDataFromRecord fill the object from a row. writeOnDB builds
' an UPDATE or INSERT whose @_c1 to @_c26 placeholders are filled by saveDataOnRecord, so both
' lists must agree. idDB ties the object to its row and decides whether writeOnDB updates or
' inserts. The database methods open and close their own connection when none is passed.
Imports System.Data.SqlServerCe
Imports System.Text
Imports TERMOLOG.Strumenti

<Serializable>
Public Class clCurva
    Inherits clClasseBase
    Implements ICloneable


    ''' <summary>
    ''' These numbers are what the TipoCurva column and the XML element store, and Stampa maps each
    ''' one to a label; renumbering them changes the meaning of rows already saved.
    ''' </summary>
    Public Enum E_TIPO_CURVA
        Curva_130_gradi = 0
        Curva_90_gradi = 1
        Curva_doppia_ampia = 2
        Curva_doppia_stretta = 3
        Curva_doppia_normale = 4
        Curva_90_gradi_stretta = 5
        Curva_90_gradi_larga = 6
    End Enum

    Public Property Marca As String = ""
    Public Property Modello As String = ""
    Public Property Diametro As Single
    ''' <summary>
    ''' Kept beside the numeric Diametro; it is written and read by the database methods but not by
    ''' ReadXml or WriteXml.
    ''' </summary>
    Public Property DiametroCommerciale As String = ""
    Public Property TipoCurva As E_TIPO_CURVA

    Public Sub New()
        ' Sets the inherited object kind so code working on clClasseBase values can tell a bend
        ' apart.
        Me.TipoOggetto = E_TIPO_OGGETTO.CURVA
    End Sub



    Public Overrides Function GetSchema() As Xml.Schema.XmlSchema
        Return Nothing
    End Function

    Public Overrides Sub ReadXml(reader As Xml.XmlReader)

        ' A failing read is skipped and the next line runs, so a missing element leaves its
        ' property unchanged instead of aborting; ReadElementString reads elements in sequence, so
        ' the order here must match WriteXml.
        On Error Resume Next

        MyBase.ReadXml(reader)

        Me.Descrizione = reader.ReadElementString("Descrizione")
        Me.Marca = reader.ReadElementString("Marca")
        Me.Modello = reader.ReadElementString("Modello")
        ' Val only accepts a period as decimal separator, so a comma written under another culture
        ' is swapped first: "12,5" becomes "12.5" and yields 12.5 instead of 12.
        Me.Diametro = Val(Replace(reader.ReadElementString("Diametro"), ",", "."))
        Me.Costo = Val(Replace(reader.ReadElementString("Costo"), ",", "."))
        ' The text is converted implicitly to the enum, so it holds the number WriteXml wrote, for
        ' example "1" for Curva_90_gradi.
        Me.TipoCurva = reader.ReadElementString("TipoCurva")

    End Sub

    Public Overrides Sub WriteXml(writer As Xml.XmlWriter)
        On Error Resume Next

        MyBase.WriteXml(writer)

        writer.WriteElementString("Descrizione", Me.Descrizione)
        writer.WriteElementString("Marca", Me.Marca)
        writer.WriteElementString("Modello", Me.Modello)
        ' Numbers become text with the current culture's separator, which is why ReadXml replaces
        ' commas before parsing.
        writer.WriteElementString("Diametro", Me.Diametro)
        writer.WriteElementString("Costo", Me.Costo)
        writer.WriteElementString("TipoCurva", Me.TipoCurva)

    End Sub

    Public Function readFromDB(_id As Integer, Optional ByVal connection As SqlServerCe.SqlCeConnection = Nothing) As Integer



        ' Cleared first so the return value is 0 when no row matches or the query fails before
        ' readDataFromRecord sets it.
        idDB = 0

        Dim daChiudere As Boolean
        If (connection Is Nothing) Then
            connection = clHelperDBSqlCE.getConnection
            daChiudere = True
        End If
        ' An id of 0 is treated as no stored row, so the query is not run; the connection is
        ' closed here only if this method opened it.
        If (_id = 0 OrElse connection Is Nothing OrElse connection.State = ConnectionState.Closed OrElse connection.State = ConnectionState.Broken) Then
            If daChiudere AndAlso connection IsNot Nothing Then connection.Close()
            Return 0
        End If

        Using cmd As SqlCeCommand = connection.CreateCommand
            Try
                cmd.CommandText = "SELECT * FROM [Curve] WHERE [id]=@_c1"
                cmd.Parameters.Add(New SqlCeParameter("@_c1", SqlDbType.Int)).Value = _id
                Dim trov As SqlCeDataReader = cmd.ExecuteReader

                ' Only the first matching row is read.
                If trov.Read() Then
                    Me.readDataFromRecord(trov)
                End If
                trov.Close()
            Catch ex As Exception
                ' The exception is logged and the method still returns whatever idDB holds at that
                ' point.
                LogWriter.Log.WriteException(ex)
            Finally
                If daChiudere Then connection.Close()
            End Try
        End Using

        Return idDB

    End Function

    ''' <summary>
    ''' Copies each column of the current row into its property, skipping DBNull columns so those
    ''' properties keep their current values. Every named column must be present in the reader's
    ''' result, otherwise the indexer throws and the caller's Catch logs it.
    ''' </summary>
    Public Sub readDataFromRecord(ByVal tabella As SqlCeDataReader)

        If tabella("id") IsNot DBNull.Value Then idDB = tabella("id")
        If tabella("Descrizione") IsNot DBNull.Value Then Me.Descrizione = tabella("Descrizione")
        If tabella("Marca") IsNot DBNull.Value Then Me.Marca = tabella("Marca")
        If tabella("Modello") IsNot DBNull.Value Then Me.Modello = tabella("Modello")
        If tabella("Diametro") IsNot DBNull.Value Then Me.Diametro = tabella("Diametro")
        If tabella("Materiale") IsNot DBNull.Value Then Me.Materiale = tabella("Materiale")
        If tabella("Costo") IsNot DBNull.Value Then Me.Costo = tabella("Costo")
        If tabella("TipoCurva") IsNot DBNull.Value Then Me.TipoCurva = tabella("TipoCurva")
        If tabella("Preferito") IsNot DBNull.Value Then Me.Preferito = tabella("Preferito")
        If tabella("dataModifica") IsNot DBNull.Value Then Me.DataModifica = tabella("dataModifica")
        If tabella("note") IsNot DBNull.Value Then Me.Note = tabella("note")
        If tabella("immagine") IsNot DBNull.Value Then Me.Immagine = tabella("immagine")
        If tabella("guid") IsNot DBNull.Value Then Me.GUID = tabella("guid")

        If tabella("kv001") IsNot DBNull.Value Then Me.kv001 = tabella("kv001")
        If tabella("Csi") IsNot DBNull.Value Then Me.Csi = tabella("Csi")
        If tabella("Autore") IsNot DBNull.Value Then Me.Autore = tabella("Autore")
        If tabella("Codice") IsNot DBNull.Value Then Me.codice = tabella("Codice")
        If tabella("Protetto") IsNot DBNull.Value Then Me.Protetto = tabella("Protetto")
        If tabella("Visibile") IsNot DBNull.Value Then Me.Visibile = tabella("Visibile")
        If tabella("Bloccato") IsNot DBNull.Value Then Me.Bloccato = tabella("Bloccato")
        If tabella("Programma") IsNot DBNull.Value Then Me.Programma = tabella("Programma")
        If tabella("RicavatoDa") IsNot DBNull.Value Then Me.RicavatoDa = tabella("RicavatoDa")
        If tabella("Percorso") IsNot DBNull.Value Then Me.Percorso = tabella("Percorso")
        If tabella("Cloud") IsNot DBNull.Value Then Me.Cloud = tabella("Cloud")


        If tabella("Capitolato") IsNot DBNull.Value Then Me.Capitolato = tabella("Capitolato")

        ' The column is named Metodo while the property is MetodoDiCalcolo; writeOnDB uses the
        ' same pairing through @_c25.
        If tabella("Metodo") IsNot DBNull.Value Then Me.MetodoDiCalcolo = tabella("Metodo")
        If tabella("DiametroCommerciale") IsNot DBNull.Value Then Me.DiametroCommerciale = tabella("DiametroCommerciale")

    End Sub

    ''' <summary>
    ''' Copies the technical and descriptive values of another bend but not idDB, GUID, Preferito,
    ''' Note, authorship, flags or Capitolato, so the target keeps its own identity and database
    ''' row.
    ''' </summary>
    Public Sub CopiaDa(curva As clCurva)
        Me.TipoCurva = curva.TipoCurva
        Me.kv001 = curva.kv001
        Me.Diametro = curva.Diametro
        Me.Csi = curva.Csi
        Me.Costo = curva.Costo
        Me.MetodoDiCalcolo = curva.MetodoDiCalcolo
        Me.DiametroCommerciale = curva.DiametroCommerciale
        Me.Materiale = curva.Materiale
        Me.Marca = curva.Marca
        Me.Modello = curva.Modello
        Me.Immagine = curva.Immagine
        Me.Descrizione = curva.Descrizione


    End Sub

    ''' <summary>
    ''' Saves the object and returns its row id: an UPDATE when idDB is positive or CercaConGUID is
    ''' True, otherwise an INSERT followed by a query for the new identity. If a step fails the
    ''' exception is logged and the result stays 0.
    ''' </summary>
    Public Function writeOnDB(connection As SqlCeConnection, Optional CercaConGUID As Boolean = False) As Integer

        Dim daChiudere As Boolean
        If (connection Is Nothing) Then
            connection = clHelperDBSqlCE.getConnection
            daChiudere = True
        End If
        If (connection Is Nothing OrElse connection.State = ConnectionState.Closed OrElse connection.State = ConnectionState.Broken) Then Return 0

        Using cmd As SqlCeCommand = connection.CreateCommand
            Try
                Dim sql As New StringBuilder

                ' CercaConGUID forces an UPDATE even when idDB is 0, matching the row by GUID; if
                ' no row has that GUID no row changes and nothing is inserted.
                If (Me.idDB > 0 OrElse CercaConGUID = True) Then
                    sql.Append("UPDATE [Curve] SET ")

                    sql.Append("Descrizione=@_c1,")
                    sql.Append("Marca=@_c2,")
                    sql.Append("Modello=@_c3,")
                    sql.Append("Diametro=@_c4,")
                    sql.Append("Materiale=@_c5,")
                    sql.Append("Costo=@_c6,")
                    sql.Append("TipoCurva=@_c7,")
                    sql.Append("Preferito=@_c8,")
                    sql.Append("dataModifica=@_c9,")
                    sql.Append("note=@_c10,")
                    sql.Append("immagine=@_c11,")
                    sql.Append("[guid]=@_c12,")

                    sql.Append("kv001=@_c13,")
                    sql.Append("Csi=@_c14,")
                    sql.Append("Autore=@_c15,")
                    sql.Append("Codice=@_c16,")
                    sql.Append("Protetto=@_c17,")
                    sql.Append("Visibile=@_c18,")
                    sql.Append("Bloccato=@_c19,")
                    sql.Append("Programma=@_c20,")
                    sql.Append("RicavatoDa=@_c21,")
                    sql.Append("Percorso=@_c22,")
                    sql.Append("Cloud=@_c23,")


                    sql.Append("Capitolato=@_c24,")

                    sql.Append("Metodo=@_c25,")
                    ' The last assignment has no trailing comma because WHERE follows directly.
                    sql.Append("DiametroCommerciale=@_c26")


                    sql.Append(" WHERE ")
                    ' @_c0 is added here, before saveDataOnRecord adds @_c1 to @_c26 for the SET
                    ' list.
                    If (CercaConGUID = True) Then
                        sql.Append("[GUID]=@_c0")
                        cmd.CommandText = sql.ToString
                        cmd.Parameters.Add(New SqlCeParameter("@_c0", SqlDbType.NVarChar)).Value = Me.GUID
                    Else
                        sql.Append("[id]=@_c0")
                        cmd.CommandText = sql.ToString
                        cmd.Parameters.Add(New SqlCeParameter("@_c0", SqlDbType.Int)).Value = Me.idDB
                    End If

                Else
                    sql.Append("INSERT INTO [Curve] (")

                    sql.Append("Descrizione,")
                    sql.Append("Marca,")
                    sql.Append("Modello,")
                    sql.Append("Diametro,")
                    sql.Append("Materiale,")
                    sql.Append("Costo,")
                    sql.Append("TipoCurva,")
                    sql.Append("Preferito,")
                    sql.Append("dataModifica,")
                    sql.Append("note,")
                    sql.Append("immagine,")
                    sql.Append("[guid],")
                    sql.Append("kv001,")
                    sql.Append("Csi,")
                    sql.Append("Autore,")
                    sql.Append("Codice,")
                    sql.Append("Protetto,")
                    sql.Append("Visibile,")
                    sql.Append("Bloccato,")
                    sql.Append("Programma,")
                    sql.Append("RicavatoDa,")
                    sql.Append("Percorso,")
                    sql.Append("Cloud,")
                    sql.Append("Capitolato,")
                    sql.Append("Metodo,")
                    sql.Append("DiametroCommerciale")

                    ' The VALUES list must follow the column list above in the same order, since
                    ' here the pairing is by position: the seventh column, TipoCurva, takes @_c7.
                    sql.Append(") VALUES (@_c1,@_c2,@_c3,@_c4,@_c5,@_c6,@_c7,@_c8,@_c9,@_c10,@_c11,@_c12,@_c13,@_c14,@_c15,@_c16,@_c17,@_c18,@_c19,@_c20,@_c21,@_c22,@_c23,@_c24,@_c25,@_c26)")

                    cmd.CommandText = sql.ToString

                End If

                ' Adds the value parameters for whichever statement was built; both statements use
                ' the same placeholder names.
                Me.saveDataOnRecord(cmd)

                cmd.ExecuteNonQuery()

                ' After a GUID update with idDB still 0 the result is 0 even when a row changed,
                ' because the id is not read back.
                If (idDB > 0 OrElse CercaConGUID = True) Then
                    writeOnDB = idDB
                Else
                    ' SELECT @@IDENTITY runs on the same connection right after the INSERT and
                    ' returns the id generated for it. The value is returned but not stored in
                    ' idDB, so a second save on this object without assigning it inserts again.
                    cmd.CommandText = "SELECT @@IDENTITY"
                    writeOnDB = cmd.ExecuteScalar
                End If

            Catch ex As Exception
                LogWriter.Log.WriteException(ex)
            Finally
                If daChiudere Then connection.Close()
            End Try
        End Using
    End Function

    Private Sub saveDataOnRecord(ByRef cmd As SqlCeCommand)

        On Error Resume Next

        cmd.Parameters.Add(New SqlCeParameter("@_c1", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Me.Descrizione, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c2", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Me.Marca, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c3", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Me.Modello, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c4", SqlDbType.Decimal)).Value = Me.Diametro
        cmd.Parameters.Add(New SqlCeParameter("@_c5", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Me.Materiale, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c6", SqlDbType.Decimal)).Value = Me.Costo
        cmd.Parameters.Add(New SqlCeParameter("@_c7", SqlDbType.Int)).Value = Me.TipoCurva
        cmd.Parameters.Add(New SqlCeParameter("@_c8", SqlDbType.Bit)).Value = Me.Preferito
        ' The modification date is always the time of this save, whatever DataModifica holds.
        cmd.Parameters.Add(New SqlCeParameter("@_c9", SqlDbType.DateTime)).Value = Now
        cmd.Parameters.Add(New SqlCeParameter("@_c10", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Me.Note, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c11", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Me.Immagine, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c12", SqlDbType.NVarChar)).Value = Me.GUID

        cmd.Parameters.Add(New SqlCeParameter("@_c13", SqlDbType.Decimal)).Value = Me.kv001
        cmd.Parameters.Add(New SqlCeParameter("@_c14", SqlDbType.Decimal)).Value = Me.Csi
        cmd.Parameters.Add(New SqlCeParameter("@_c15", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Me.Autore, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c16", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Me.codice, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c17", SqlDbType.Bit)).Value = Me.Protetto
        cmd.Parameters.Add(New SqlCeParameter("@_c18", SqlDbType.Bit)).Value = Me.Visibile
        cmd.Parameters.Add(New SqlCeParameter("@_c19", SqlDbType.Bit)).Value = Me.Bloccato
        cmd.Parameters.Add(New SqlCeParameter("@_c20", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Me.Programma, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c21", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Me.RicavatoDa, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c22", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Me.Percorso, False)
        cmd.Parameters.Add(New SqlCeParameter("@_c23", SqlDbType.Bit)).Value = Me.Cloud

        cmd.Parameters.Add(New SqlCeParameter("@_c24", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Me.Capitolato, False)

        cmd.Parameters.Add(New SqlCeParameter("@_c25", SqlDbType.Int)).Value = Me.MetodoDiCalcolo
        cmd.Parameters.Add(New SqlCeParameter("@_c26", SqlDbType.NVarChar)).Value = ControlliStringhe.controlloStringaDaRegistrare(Me.DiametroCommerciale, False)
    End Sub


#Region "Stampa"
    ''' <summary>
    ''' Fills the Scheda_Curve template with this bend's values and saves the result as Curva.doc in
    ''' the temporary folder, returning that path, so each call overwrites the previous file. Errors
    ''' are skipped line by line, so the path is returned even if loading or saving failed.
    ''' </summary>
    Public Function Stampa() As String

        On Error Resume Next

        Dim nomeFileDoc As String = IO.Path.Combine(Strumenti.Programma.Folder_Templates(), "Scheda_Curve.doc")
        Dim tx As New TXTextControl.TextControl
        tx.CreateControl()
        Dim ls As New TXTextControl.LoadSettings
        ls.ApplicationFieldFormat = CType(7, TXTextControl.ApplicationFieldFormat)
        ' The template name ends in .doc, so the MSWord branch is the one taken unless that name
        ' changes.
        If (nomeFileDoc.ToLower.EndsWith(".docx")) Then
            tx.Load(nomeFileDoc, TXTextControl.StreamType.WordprocessingML, ls)
        Else
            tx.Load(nomeFileDoc, TXTextControl.StreamType.MSWord, ls)
        End If


        ' ora scorre il documento e sostituisce i campi

        For Each field As TXTextControl.ApplicationField In tx.ApplicationFields
            ' Every field is emptied first, so a field whose first parameter matches no case below
            ' is left blank.
            field.Text = ""
            ' The first parameter and the case names are both upper-cased, so the match ignores
            ' case.
            Select Case field.Parameters(0).ToUpper
                Case "ImmagineCurva".ToUpper
                    ' inserisce l'immagine
                    Dim nomefile As String = Me.Immagine
                    ' A name without a backslash is taken as a file in the images folder; a name
                    ' with one is used as given.
                    If (Not nomefile.Contains("\")) Then
                        nomefile = System.IO.Path.Combine(Strumenti.Programma.Folder_ImmaginiPonti(), nomefile)
                    End If
                    If (IO.File.Exists(nomefile)) Then

                        tx.Selection.Start = field.Start
                        Dim img As Image = Immagini.CaricaImmagine(nomefile)

                        ' ff = 0.3 * (pageWidth * 0.0254) / (imagePixels * 0.026458), then times
                        ' 100 and MaggiorazioneCaratteri. For a page width of 11906 and a
                        ' 500-pixel image: 0.3 * 302.41 / 13.23 ≈ 6.86, so about 686 times the
                        ' multiplier is passed as both integer arguments.
                        Dim cm As Double = tx.Sections.GetItem().Format.PageSize.Width
                        Dim imcm As Double = img.Width * 0.026458
                        ' The image is loaded only to read its width and is released at once;
                        ' InserisciImmagine receives the file name.
                        img.Dispose()
                        Dim ff As Double = (0.3 * (cm * 0.0254)) / imcm


                        ff = 100.0 * ff * GestoreTxtControl.MaggiorazioneCaratteri

                        GestoreTxtControl.InserisciImmagine(tx, nomefile, True, CInt(ff), CInt(ff))
                    End If

                Case "DescrizioneCurva".ToUpper
                    field.Text = Me.Descrizione

                ' ProduttoreCurva and MarcaCurva both print Marca, and Curva repeats
                ' DescrizioneCurva, so a template may use either name.
                Case "ProduttoreCurva".ToUpper
                    field.Text = Me.Marca

                Case "ModelloCurva".ToUpper
                    field.Text = Me.Modello

                Case "MarcaCurva".ToUpper
                    field.Text = Me.Marca

                Case "Curva".ToUpper
                    field.Text = Me.Descrizione


                Case "Materiale_Curva".ToUpper
                    field.Text = Me.Materiale

                Case "Diametro_Curva".ToUpper
                    ' Diametro and Costo become text through implicit conversion in the current
                    ' culture, while csi is always formatted with one decimal place, so 3 prints
                    ' as 3.0.
                    field.Text = Me.Diametro

                Case "Costo_Curva".ToUpper
                    field.Text = Me.Costo

                Case "csi".ToUpper
                    field.Text = Me.Csi.ToString("0.0")

                Case "Tipo_Curva".ToUpper
                    Select Case Me.TipoCurva
                        Case clCurva.E_TIPO_CURVA.Curva_130_gradi
                            field.Text = "Curva 130 gradi"
                        Case clCurva.E_TIPO_CURVA.Curva_90_gradi
                            field.Text = "Curva 90 gradi"
                        Case clCurva.E_TIPO_CURVA.Curva_doppia_ampia
                            field.Text = "Curva doppia ampia"
                        Case clCurva.E_TIPO_CURVA.Curva_doppia_stretta
                            field.Text = "Curva doppia stretta"
                        Case clCurva.E_TIPO_CURVA.Curva_doppia_normale
                            field.Text = "Curva doppia normale"
                        Case clCurva.E_TIPO_CURVA.Curva_90_gradi_stretta
                            field.Text = "Curva 90 gradi stretta"
                        Case clCurva.E_TIPO_CURVA.Curva_90_gradi_larga
                            field.Text = "Curva 90 gradi larga"
                        ' Covers numbers from the database or XML that match no enum member.
                        Case Else
                            field.Text = "Curva"
                    End Select


            End Select
        Next
        Dim ModelloStampato As String = System.IO.Path.Combine(Strumenti.Programma.Folder_Temp2(), "Curva.doc")
        ' The footer is added after the fields are filled and before the file is saved.
        StampaGenerica.AggiungiPieDiPagina(tx, False, False, Nothing)
        GestoreTxtControl.SalvaFile(tx, ModelloStampato)
        Return ModelloStampato

    End Function
#End Region


    ''' <summary>
    ''' Makes a deep copy by serializing the object into memory with BinaryFormatter and reading it
    ''' back, which needs the class and its base to be serializable. If either step fails the error
    ''' is skipped and Nothing is returned.
    ''' </summary>
    Public Function Clone() As Object Implements ICloneable.Clone

        On Error Resume Next
        Dim ms As System.IO.MemoryStream = New System.IO.MemoryStream()
        Dim bf As System.Runtime.Serialization.Formatters.Binary.BinaryFormatter = New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter()
        bf.Serialize(ms, Me)
        ms.Seek(0, System.IO.SeekOrigin.Begin)
        Dim curva As clCurva = DirectCast(bf.Deserialize(ms), clCurva)
        ms.Close()


        Return curva
    End Function

End Class

' Defines a list of curve records filled from the Curve table, and a generator record that can be
' loaded from the Caldaie table, round-tripped through XML, printed into a Word template and
' deep-copied. Data enters a generator either through RetrieveFromDB, which reads one row by id,
' or through ReadXml, which reads elements in the same fixed order WriteXml writes them. Stampa
' then pushes the current property values into the template's placeholder fields and saves the
' result to a temporary file. Each generator property is a plain wrapper over its private field,
' so the loaders and the printer see the same state.
Imports System.Data.SqlServerCe
Imports System.Xml.Serialization
Imports System.Xml
Imports System.Xml.Schema
Imports System.IO
Imports System.Data
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Strumenti
Imports TXTextControl

''' <summary>
''' A list of clCurva that fills itself from the Curve table; rows are appended to whatever the list
''' already holds, because the list is not cleared first.
''' </summary>
Public Class clCollezioneCurve
    Inherits List(Of clCurva)

    ''' <summary>
    ''' Builds one SELECT on Curve, reads every matching row into a new clCurva, and adds it to this
    ''' list. A non-zero _id wins over _trova, and an empty or Nothing _trova means no filter.
    ''' Errors are logged and swallowed, so rows read before a failure stay in the list.
    ''' </summary>
    Public Sub readFromDB(ByVal connection As SqlCeConnection, ByVal _trova As String, Optional ByVal ordine As String = " ASC", Optional ByVal _id As Integer = 0)

        ' FORZO LA CHIUSURA AL TERMINE DELLA PROCEDURA 
        Dim chiudi As Boolean

        ' With no connection passed in, the method gets its own and closes it in Finally. A
        ' connection passed by the caller is left open for the caller to manage.
        If connection Is Nothing Then
            connection = clHelperDBSqlCE.getConnection()
            chiudi = True
        End If

        ' A caller's connection must already be open; a closed or broken one ends the call
        ' silently with the list unchanged.
        If connection Is Nothing OrElse connection.State = ConnectionState.Closed OrElse connection.State = ConnectionState.Broken Then Exit Sub

        Using cmd As SqlCeCommand = connection.CreateCommand

            Try

                cmd.CommandText = "SELECT * FROM Curve"
                If _id > 0 Then
                    cmd.CommandText &= " WHERE id=" & _id.ToString
                Else
                    If _trova <> "" Then
                        ' One parameter serves all three columns. For _trova "abc" the value
                        ' becomes "%abc%", so a row matches if any of descrizione, marca or
                        ' modello contains "abc".
                        cmd.CommandText &= " WHERE [descrizione] LIKE @_c1 OR [marca] LIKE @_c1 OR [modello] LIKE @_c1"
                        cmd.Parameters.Add(New SqlCeParameter("@_c1", SqlDbType.NVarChar)).Value = "%" & _trova & "%"
                    End If
                End If

                ' Only DESC in any letter case, surrounding spaces allowed, is kept; anything
                ' else, including an empty string, becomes " ASC". This stops arbitrary text from
                ' reaching the ORDER BY clause.
                If Not String.Equals(Trim(ordine), "DESC", StringComparison.OrdinalIgnoreCase) Then ordine = " ASC"
                ' The direction applies to Marca and modello only; diametro always sorts
                ' ascending. For ordine "desc" the tail reads " ORDER BY Marca desc,modello desc,
                ' diametro".
                cmd.CommandText &= String.Format(" ORDER BY Marca {0},modello {0}, diametro", ordine)

                Dim reader As SqlCeDataReader = cmd.ExecuteReader()

                While (reader.Read())
                    Dim obj As New clCurva

                    ' Each clCurva maps its own columns from the current row.
                    obj.readDataFromRecord(reader)
                    Me.Add(obj)
                End While

            Catch ex As Exception
                LogWriter.Log.WriteException(ex)
            Finally
                ' Only closes a connection this method opened itself.
                If chiudi Then connection.Close()
            End Try
        End Using
    End Sub
End Class

''' <summary>
''' A generator record built on clClasseBase. It is marked Serializable because Clone copies it
''' through binary serialization.
''' </summary>
<Serializable()> _
Public Class clGeneratore
    Inherits clClasseBase
    Implements ICloneable

    Public Sub New()
        ' Tags every new instance as a generator so shared base-class code can tell the object
        ' type apart.
        Me.TipoOggetto = E_TIPO_OGGETTO.GENERATORE
    End Sub

    ''' <summary>
    ''' These fields mirror the Caldaie columns and the XML elements of the same names, so adding
    ''' one means updating RetrieveFromDB, ReadXml, WriteXml and, if it should print, Stampa.
    ''' </summary>
    Private p_Marca As String
    Private p_Modello As String
    Private p_Fluido As String
    Private p_Combustibile As String
    Private p_Tipo As Int16

    Private p_Altezza As Single
    Private p_Larghezza As Single
    Private p_Profondita As Single
    Private p_Peso As Single
    Private p_Pot As Single
    Private p_Potf As Single
    Private p_Pfbs As Single
    Private p_Eta30 As Single
    Private p_Eta100 As Single
    Private p_Pd As Single
    Private p_Pf As Single
    Private p_Portata As Single
    Private p_Prevalenza As Single
    Private p_Vaso As Single
    Private p_Precarica As Single
    Private p_Valvola As Single
    Private p_Pompa As Single
    Private p_Bollitore As Single
    Private p_Depliant As String
    Private p_Sitoweb As String


    ''' <summary>
    ''' Stored as the enum and written to XML as its number under the element name sistGen.
    ''' </summary>
    Private pSistemaGenerazione As Elementi.Generatore.E_SISTEMA_GENERAZIONE
    '')   PROPRIETA
    Public Property Marca() As String
        Get
            Return p_Marca
        End Get
        Set(ByVal value As String)
            p_Marca = value
        End Set
    End Property


    Public Property Modello() As String
        Get
            Return p_Modello
        End Get
        Set(ByVal value As String)
            p_Modello = value
        End Set
    End Property
    Public Property Fluido() As String
        Get
            Return p_Fluido
        End Get
        Set(ByVal value As String)
            p_Fluido = value
        End Set
    End Property
    Public Property Combustibile() As String
        Get
            Return p_Combustibile
        End Get
        Set(ByVal value As String)
            p_Combustibile = value
        End Set
    End Property
    Public Property Tipo() As Int16
        Get
            Return p_Tipo
        End Get
        Set(ByVal value As Int16)
            p_Tipo = value
        End Set
    End Property
    Public Property Altezza() As Single
        Get
            Return p_Altezza
        End Get
        Set(ByVal value As Single)
            p_Altezza = value
        End Set
    End Property
    Public Property Larghezza() As Single
        Get
            Return p_Larghezza
        End Get
        Set(ByVal value As Single)
            p_Larghezza = value
        End Set
    End Property
    Public Property Profondita() As Single
        Get
            Return p_Profondita
        End Get
        Set(ByVal value As Single)
            p_Profondita = value
        End Set
    End Property
    Public Property Peso() As Single
        Get
            Return p_Peso
        End Get
        Set(ByVal value As Single)
            p_Peso = value
        End Set
    End Property
    Public Property Pot() As Single
        Get
            Return p_Pot
        End Get
        Set(ByVal value As Single)
            p_Pot = value
        End Set
    End Property
    Public Property Potf() As Single
        Get
            Return p_Potf
        End Get
        Set(ByVal value As Single)
            p_Potf = value
        End Set
    End Property
    Public Property Pfbs() As Single
        Get
            Return p_Pfbs
        End Get
        Set(ByVal value As Single)
            p_Pfbs = value
        End Set
    End Property
    Public Property Eta30() As Single
        Get
            Return p_Eta30
        End Get
        Set(ByVal value As Single)
            p_Eta30 = value
        End Set
    End Property
    Public Property Eta100() As Single
        Get
            Return p_Eta100
        End Get
        Set(ByVal value As Single)
            p_Eta100 = value
        End Set
    End Property
    Public Property Pd() As Single
        Get
            Return p_Pd
        End Get
        Set(ByVal value As Single)
            p_Pd = value
        End Set
    End Property
    Public Property Pf() As Single
        Get
            Return p_Pf
        End Get
        Set(ByVal value As Single)
            p_Pf = value
        End Set
    End Property
    Public Property Portata() As Single
        Get
            Return p_Portata
        End Get
        Set(ByVal value As Single)
            p_Portata = value
        End Set
    End Property
    Public Property Prevalenza() As Single
        Get
            Return p_Prevalenza
        End Get
        Set(ByVal value As Single)
            p_Prevalenza = value
        End Set
    End Property
    Public Property Vaso() As Single
        Get
            Return p_Vaso
        End Get
        Set(ByVal value As Single)
            p_Vaso = value
        End Set
    End Property
    Public Property Precarica() As Single
        Get
            Return p_Precarica
        End Get
        Set(ByVal value As Single)
            p_Precarica = value
        End Set
    End Property
    Public Property Valvola() As Single
        Get
            Return p_Valvola
        End Get
        Set(ByVal value As Single)
            p_Valvola = value
        End Set
    End Property
    Public Property Pompa() As Single
        Get
            Return p_Pompa
        End Get
        Set(ByVal value As Single)
            p_Pompa = value
        End Set
    End Property
    Public Property Bollitore() As Single
        Get
            Return p_Bollitore
        End Get
        Set(ByVal value As Single)
            p_Bollitore = value
        End Set
    End Property
    Public Property Depliant() As String
        Get
            Return p_Depliant
        End Get
        Set(ByVal value As String)
            p_Depliant = value
        End Set
    End Property
    Public Property Sitoweb() As String
        Get
            Return p_Sitoweb
        End Get
        Set(ByVal value As String)
            p_Sitoweb = value
        End Set
    End Property

    Public Property SistemaGenerazione() As Generatore.E_SISTEMA_GENERAZIONE
        Get
            Return pSistemaGenerazione
        End Get
        Set(ByVal value As Generatore.E_SISTEMA_GENERAZIONE)
            pSistemaGenerazione = value
        End Set
    End Property

    ''' <summary>
    ''' Loads the row whose IDCaldaia equals _idDB into this object. pathDB and idDB are set before
    ''' the query runs, so they change even when no row is found. On Error Resume Next means any
    ''' column that fails to convert, such as a DBNull outside Immagine, just skips that assignment
    ''' and leaves the earlier value.
    ''' </summary>
    Public Sub RetrieveFromDB(ByVal _pathDB As String, ByVal _idDB As Long)

        On Error Resume Next
        pathDB = _pathDB
        idDB = _idDB

        Dim connection As SqlCeConnection = clHelperDBSqlCE.getConnection(_pathDB)

        Using cmd As SqlCeCommand = connection.CreateCommand
            ' idDB is a Long, so the concatenated text can only be digits and an optional sign.
            cmd.CommandText = "SELECT * FROM Caldaie WHERE IDCaldaia = " & idDB

            Dim reader As SqlCeDataReader = cmd.ExecuteReader()

            If (reader.Read()) Then
                idDB = CLng(reader("IDCaldaia"))

                Marca = CStr(reader("Marca"))
                Modello = CStr(reader("Modello"))
                Fluido = CStr(reader("Fluido"))
                Combustibile = CStr(reader("Combustibile"))
                Tipo = CShort(reader("Tipo"))

                Altezza = CSng(reader("Altezza"))
                Larghezza = CSng(reader("Larghezza"))
                Profondita = CSng(reader("Profondita"))
                Peso = CSng(reader("Peso"))
                Pot = CSng(reader("Pot"))
                Potf = CSng(reader("Potf"))
                Pfbs = CSng(reader("Pfbs"))
                Eta30 = CSng(reader("Eta30"))
                Eta100 = CSng(reader("Eta100"))
                Pd = CSng(reader("Pd"))
                Pf = CSng(reader("Pf"))
                Portata = CSng(reader("Portata"))
                Prevalenza = CSng(reader("Prevalenza"))
                Vaso = CSng(reader("Vaso"))
                Precarica = CSng(reader("Precarica"))
                Valvola = CSng(reader("Valvola"))
                Pompa = CSng(reader("Pompa"))
                Bollitore = CSng(reader("Bollitore"))

                Depliant = CStr(reader("Depliant"))
                Sitoweb = CStr(reader("Sitoweb"))

                ' Immagine is the only column checked for DBNull; when it is null the previous
                ' image path is kept.
                If Not reader("Immagine") Is DBNull.Value Then _
                     Me.Immagine = CStr(reader("Immagine"))
                Me.Note = CStr(reader("Note"))
                Me.Preferito = CBool(reader("Preferito"))
                Me.Costo = CSng(reader("Costo"))
                Me.GUID = CStr(reader("GUID"))
                Me.Cloud = CBool(reader("Cloud"))
                Me.DataModifica = CDate(reader("DataModifica"))
                Me.Autore = CStr(reader("Autore"))
                Me.Percorso = CStr(reader("Percorso"))
                Me.Visibile = CBool(reader("Visibile"))
                Me.Bloccato = CBool(reader("Bloccato"))
                ' Programma becomes True only when the stored text equals the value
                ' NomeProgrammaEnh returns for an empty argument, and False otherwise.
                Me.Programma = (reader("Programma") = TERMOLOG.Strumenti.Programma.NomeProgrammaEnh(""))
                Me.RicavatoDa = CStr(reader("RicavatoDa"))
                Me.Preferito = CBool(reader("Preferito"))

                Me.codice = CStr(reader("Codice"))
                ' The integer column is converted to the enum implicitly, so any integer is
                ' accepted even if it names no defined member.
                Me.SistemaGenerazione = CInt(reader("sistemagenerazione"))

            End If

            reader.Close()

        End Using

        ' The connection always comes from the helper here, so it is handed back through ChiudiDB
        ' after the reader is closed.
        clHelperDBSqlCE.ChiudiDB(connection)
    End Sub

    ''' <summary>
    ''' Questa funzione viene definita obbligatoriamente, ma non deve restituire alcunchè
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Function GetSchema() As XmlSchema

        Return Nothing

    End Function

    ''' <summary>
    ''' Reads the base-class elements first, then this class's elements in exactly the order
    ''' WriteXml writes them. ReadElementString moves forward one element at a time, so reordering
    ''' either method breaks loading. Errors are skipped statement by statement.
    ''' </summary>
    Public Overrides Sub ReadXml(ByVal reader As System.Xml.XmlReader)

        On Error Resume Next

        MyBase.ReadXml(reader)

        '     ReadXml della ereditarietà.....


        p_Marca = reader.ReadElementString("Marca")
        p_Modello = reader.ReadElementString("Modello")
        p_Fluido = reader.ReadElementString("Fluido")
        p_Combustibile = reader.ReadElementString("Combustibile")
        ' CShort and CSng parse with the current culture, and WriteXml formats with CStr in the
        ' same way. Values read back exactly only when the file is written and read under the same
        ' culture's decimal separator.
        p_Tipo = CShort(reader.ReadElementString("Tipo"))
        p_Altezza = CSng(reader.ReadElementString("Altezza"))
        p_Larghezza = CSng(reader.ReadElementString("Larghezza"))
        p_Profondita = CSng(reader.ReadElementString("Profondita"))
        p_Peso = CSng(reader.ReadElementString("Peso"))
        p_Pot = CSng(reader.ReadElementString("Pot"))
        p_Potf = CSng(reader.ReadElementString("Potf"))
        p_Pfbs = CSng(reader.ReadElementString("Pfbs"))
        p_Eta30 = CSng(reader.ReadElementString("Eta30"))
        p_Eta100 = CSng(reader.ReadElementString("Eta100"))
        p_Pd = CSng(reader.ReadElementString("Pd"))
        p_Pf = CSng(reader.ReadElementString("Pf"))
        p_Portata = CSng(reader.ReadElementString("Portata"))
        p_Prevalenza = CSng(reader.ReadElementString("Prevalenza"))
        p_Vaso = CSng(reader.ReadElementString("Vaso"))
        p_Precarica = CSng(reader.ReadElementString("Precarica"))
        p_Valvola = CSng(reader.ReadElementString("Valvola"))
        p_Pompa = CSng(reader.ReadElementString("Pompa"))
        p_Bollitore = CSng(reader.ReadElementString("Bollitore"))
        p_Depliant = reader.ReadElementString("Depliant")
        p_Sitoweb = reader.ReadElementString("Sitoweb")
        Me.Immagine = reader.ReadElementString("Immagine")
        Me.Note = reader.ReadElementString("Note")

        ' sistGen is read only if it is the next element, so XML that ends after Note still loads
        ' and leaves SistemaGenerazione unchanged.
        If reader.Name = "sistGen" Then Me.SistemaGenerazione = CInt(reader.ReadElementString("sistGen"))

    End Sub

    ''' <summary>
    ''' Writes the base-class elements, then one element per field in a fixed order that ReadXml
    ''' depends on. sistGen comes last so readers that stop after Note still work.
    ''' </summary>
    Public Overrides Sub WriteXml(ByVal writer As System.Xml.XmlWriter)

        On Error Resume Next

        MyBase.WriteXml(writer)

        writer.WriteElementString("Marca", p_Marca)
        writer.WriteElementString("Modello", p_Modello)
        writer.WriteElementString("Fluido", p_Fluido)
        writer.WriteElementString("Combustibile", p_Combustibile)
        writer.WriteElementString("Tipo", CStr(p_Tipo))
        writer.WriteElementString("Altezza", CStr(p_Altezza))
        writer.WriteElementString("Larghezza", CStr(p_Larghezza))
        writer.WriteElementString("Profondita", CStr(p_Profondita))
        writer.WriteElementString("Peso", CStr(p_Peso))
        writer.WriteElementString("Pot", CStr(p_Pot))
        writer.WriteElementString("Potf", CStr(p_Potf))
        writer.WriteElementString("Pfbs", CStr(p_Pfbs))
        writer.WriteElementString("Eta30", CStr(p_Eta30))
        writer.WriteElementString("Eta100", CStr(p_Eta100))
        writer.WriteElementString("Pd", CStr(p_Pd))
        writer.WriteElementString("Pf", CStr(p_Pf))
        writer.WriteElementString("Portata", CStr(p_Portata))
        writer.WriteElementString("Prevalenza", CStr(p_Prevalenza))
        writer.WriteElementString("Vaso", CStr(p_Vaso))
        writer.WriteElementString("Precarica", CStr(p_Precarica))
        writer.WriteElementString("Valvola", CStr(p_Valvola))
        writer.WriteElementString("Pompa", CStr(p_Pompa))
        writer.WriteElementString("Bollitore", CStr(p_Bollitore))
        writer.WriteElementString("Depliant", p_Depliant)
        writer.WriteElementString("Sitoweb", p_Sitoweb)
        writer.WriteElementString("Immagine", Me.Immagine)
        writer.WriteElementString("Note", Me.Note)
        writer.WriteElementString("sistGen", CStr(Me.SistemaGenerazione))
    End Sub


    ''' <summary>
    ''' Maps the Tipo code to the label printed for the TipoGen field. For example 1 gives "CALDAIA
    ''' A BASSA TEMPERATURA", and any value outside 0 to 3 gives an empty string.
    ''' </summary>
    Public Shared Function FromTipoToText(ByVal ti As Integer) As String
        Select Case ti
            Case 0 : Return "CALDAIA STANDARD"
            Case 1 : Return "CALDAIA A BASSA TEMPERATURA"
            Case 2 : Return "CALDAIA A COMBUSTIBILE LIQUIDO A CONDENSAZIONE"
            Case 3 : Return "CALDAIA A GAS A CONDENSAZIONE"
            Case Else : Return ""
        End Select
    End Function

    ''' <summary>
    ''' Sostituisce i segnaposto con la scheda del generatore agli impianti
    ''' </summary>
    ''' <remarks></remarks>
    Public Function Stampa() As String
        ' Any failing step, such as a missing template or image, is skipped, and the method still
        ' returns the output path.
        On Error Resume Next
        ' The template name ends in .doc, so with this name the MSWord load branch below is the
        ' one taken.
        Dim fileModello As String = System.IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Templates, "Scheda_Generatore_impianti.doc")
        Dim txT As New TXTextControl.TextControl
        txT.CreateControl()

        Dim CaricaOpzioni As New TXTextControl.LoadSettings
        CaricaOpzioni.ApplicationFieldFormat = CType(7, ApplicationFieldFormat)
        If fileModello.ToLower.EndsWith(".docx") Then
            txT.Load(fileModello, StreamType.WordprocessingML, CaricaOpzioni)
        Else
            txT.Load(fileModello, StreamType.MSWord, CaricaOpzioni)
        End If


        ' Every field is cleared before matching, so a placeholder with no matching Case ends up
        ' blank rather than keeping its template text. Matching is case-insensitive because both
        ' sides are upper-cased.
        For Each field As TXTextControl.ApplicationField In txT.ApplicationFields
            DirectCast(field, TextField).Text = ""
            Select Case field.Parameters(0).ToUpper
                Case "ImmagineCaldaia".ToUpper
                    Dim Percorso As String = Me.Immagine
                    ' A bare file name is taken relative to the images folder. For "gen.jpg" the
                    ' path becomes Folder_ImmaginiPonti\gen.jpg, while any value containing a
                    ' backslash is used as it stands.
                    If Not Percorso.Contains("\") Then Percorso = IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_ImmaginiPonti, Percorso)
                    If IO.File.Exists(Percorso) Then
                        ' The caret is moved to the field's start so the 70 by 70 image lands
                        ' where the placeholder was.
                        txT.Selection.Start = field.Start
                        GestoreTxtControl.InserisciImmagine(txT, Percorso, True, 70, 70)
                    End If

                Case "TipoGen".ToUpper
                    DirectCast(field, TextField).Text = FromTipoToText(Me.Tipo)
                Case "ModelloCaldaia".ToUpper
                    DirectCast(field, TextField).Text = Me.Modello
                Case "MarcaCaldaia".ToUpper
                    DirectCast(field, TextField).Text = Me.Marca
                Case "FluidoGen".ToUpper
                    ' Always prints "Acqua" and does not read the Fluido property.
                    DirectCast(field, TextField).Text = "Acqua"
                Case "CombustGen".ToUpper
                    DirectCast(field, TextField).Text = Me.Combustibile
                Case "AltezzaCaldaia".ToUpper
                    DirectCast(field, TextField).Text = Me.Altezza.ToString("0") & " cm"
                Case "LarghezzaCaldaia".ToUpper
                    DirectCast(field, TextField).Text = Me.Larghezza.ToString("0") & " cm"
                Case "ProfonditàCaldaia".ToUpper
                    DirectCast(field, TextField).Text = Me.Profondita.ToString("0") & " cm"
                Case "PesoCaldaia".ToUpper
                    DirectCast(field, TextField).Text = Me.Peso.ToString("0") & " kg"
                Case "Costo_Generatore".ToUpper
                    ' Uses the current culture; under an English culture a Costo of 1234.5 prints
                    ' as "1,234.50 €".
                    DirectCast(field, TextField).Text = Me.Costo.ToString("#,##0.00") & " €"
                Case "PnGen".ToUpper
                    ' Pot is divided by 1000 before printing, so a Pot of 24000 prints as 24.00,
                    ' with the culture's decimal separator.
                    DirectCast(field, TextField).Text = (Me.Pot / 1000).ToString("0.00")
                Case "Rend30Gen".ToUpper
                    DirectCast(field, TextField).Text = Me.Eta30.ToString("0.000")
                Case "Rend100Gen".ToUpper
                    DirectCast(field, TextField).Text = Me.Eta100.ToString("0.000")
                Case "PchonGen".ToUpper
                    DirectCast(field, TextField).Text = Me.Pf.ToString("0.0")
                Case "PchoffGen".ToUpper
                    DirectCast(field, TextField).Text = Me.Pfbs.ToString("0.0")
                Case "PchmantelloGen".ToUpper
                    DirectCast(field, TextField).Text = Me.Pd.ToString("0.0")
                Case "Portata_Pompa".ToUpper
                    DirectCast(field, TextField).Text = Me.Portata.ToString("0.0")
                Case "Prevalenza_Pompa".ToUpper
                    DirectCast(field, TextField).Text = Me.Prevalenza.ToString("0.0")
                Case "Volume_Vaso".ToUpper
                    DirectCast(field, TextField).Text = Me.Vaso.ToString("0.0")
                Case "Pressione_precarica".ToUpper
                    DirectCast(field, TextField).Text = Me.Precarica.ToString("0.0")
                Case "Pressione_valvola".ToUpper
                    DirectCast(field, TextField).Text = Me.Valvola.ToString("0.0")
                Case "Potenza_Pompa".ToUpper
                    DirectCast(field, TextField).Text = Me.Pompa.ToString("0.0")
                Case "Capacità_Boll".ToUpper
                    DirectCast(field, TextField).Text = Me.Bollitore.ToString("0.0")
            End Select
        Next

        ' Every call writes to the same file name in Folder_Temp2, after the footer is added to
        ' the filled document.
        Dim PathCaldaia = IO.Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Temp2, "Caldaia.doc")
        StampaGenerica.AggiungiPieDiPagina(txT, False, False, Nothing)

        GestoreTxtControl.SalvaFile(txT, PathCaldaia)

        Return PathCaldaia


    End Function

    '')   METODI

#Region "CLONE"

    ''' <summary>
    ''' Implementa il tracciato clone
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Clone() As Object Implements System.ICloneable.Clone


        ' Makes a deep copy by binary-serializing this object into memory and reading it back, so
        ' nested objects are duplicated rather than shared. If serialization fails, On Error
        ' Resume Next leaves copia as Nothing and that is what gets returned.
        On Error Resume Next

        Dim w As New MemoryStream()
        Dim f As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
        f.Serialize(w, Me)
        ' The stream must be rewound to the start before Deserialize, or it would read from the
        ' end and fail.
        w.Seek(0L, SeekOrigin.Begin)

        Dim copia As clGeneratore = CType(f.Deserialize(w), clGeneratore)

        w.Close()

        Return copia

    End Function

#End Region

    ''' <summary>
    ''' Joins Marca, Modello and Descrizione with hyphens. For example "A", "B" and "C" give
    ''' "A-B-C", and a Nothing value becomes an empty segment, as in "A--C".
    ''' </summary>
    Public Overrides Function ToString() As String
        On Error Resume Next

        Dim descr As String = "{0}-{1}-{2}"

        descr = String.Format(descr, Me.Marca, Me.Modello, Me.Descrizione)

        Return descr

    End Function

End Class

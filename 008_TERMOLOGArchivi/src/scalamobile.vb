' Models escalators and moving walkways as transport elements and keeps a list of them, with
' hand-written XML reading and writing, a deep copy, and shared lookup functions for size classes
' and power interpolation. ScalaMobile.WriteXml emits a fixed sequence of child elements, ReadXml
' consumes the same sequence in the same order, and Clone round-trips an object through both using
' a temporary file. ScaleMobili wraps several ScalaMobile elements in a ScaleMobili element and
' passes each item to those methods. cl11300 holds one shared SQL Server Compact connection,
' opened and closed through its two methods.
Imports System.IO
Imports System.Xml
Imports System.Xml.Serialization
Imports TERMOLOG.Strumenti
Imports LOGICAL.Archivio


''' <summary>
''' A single escalator or walkway; the XmlAttribute short names only apply when XmlSerializer is
''' used, while the class's own WriteXml and ReadXml use full element names instead.
''' </summary>
<System.Serializable(), XmlRoot("ScalaMobile")>
Public Class ScalaMobile
    Inherits clElementoTrasporto



    Implements ICloneable
    ''' <summary>
    ''' WriteXml stores the numeric value, 0 for A1 up to 3 for A4, not the name or the Description
    ''' text, so reordering members changes how saved files are read back.
    ''' </summary>
    Public Enum E_DESTINAZIONE_USO_ScalaMobile
        <System.ComponentModel.Description("Negozi, musei, biblioteche, luoghi di ricreazione")> A1
        <System.ComponentModel.Description("Grandi magazzini, centri commerciali, aeroporti di medie dimensioni, stazioni per treni regionali, stazioni metropolitane con traffico basso, percorsi pedonali meccanizzati")> A2
        <System.ComponentModel.Description("Aeroporti di grandi dimensioni, stazioni ferroviarie principali, stazioni metropolitane con traffico medio")> A3
        <System.ComponentModel.Description("Stazioni metropolitane con traffico intenso")> A4
    End Enum

    ''' <summary>
    ''' Values 0 to 2 are stored numerically and compared numerically by the shared functions below,
    ''' so member order matters.
    ''' </summary>
    Public Enum E_TIPOLOGIA_SCALAMOBILE
        <System.ComponentModel.Description("Scala mobile")> SCALA_MOBILE
        <System.ComponentModel.Description("Marciapiede mobile orizzontale")> MARCIAPIEDE_MOBILE_ORIZZONTALE
        <System.ComponentModel.Description("Marciapiede mobile inclinato")> MARCIAPIEDE_MOBILE_INCLINATO
    End Enum
    Public Enum E_TIPO_FUNZIONAMENTO_SCALAMOBILE
        <System.ComponentModel.Description("In salita")> IN_SALITA
        <System.ComponentModel.Description("In discesa")> IN_DISCESA
    End Enum

    ''' <summary>
    ''' These attribute names are used only by XmlSerializer; the element names in WriteXml and
    ''' ReadXml are separate and must be kept in step on their own.
    ''' </summary>
    <XmlAttribute("x100")> Public Property DestinazioneUso As E_DESTINAZIONE_USO_ScalaMobile
    <XmlAttribute("x101")> Public Property NScale As Integer
    <XmlAttribute("x102")> Public Property tempoAttesa As Single

    <XmlAttribute("x103")> Public Property Tipologia As E_TIPOLOGIA_SCALAMOBILE
    <XmlAttribute("x104")> Public Property TipoFunzionamento As E_TIPO_FUNZIONAMENTO_SCALAMOBILE
    <XmlAttribute("x105")> Public Property Vintorno05 As Boolean
    <XmlAttribute("x106")> Public Property h As Double
    <XmlAttribute("x107")> Public Property l As Double
    <XmlAttribute("x108")> Public Property E_altri_d As Double
    <XmlAttribute("x109")> Public Property tAutod As Double
    <XmlAttribute("x110")> Public Property tBvd As Double
    <XmlAttribute("x111")> Public Property tAvd As Double
    <XmlAttribute("x112")> Public Property N As Double
    <XmlAttribute("x113")> Public Property alfa As Double
    <XmlAttribute("x114")> Public Property Wcsc As Double

    ''' <summary>
    ''' Twelve slots, indices 0 to 11; WriteXml and ReadXml do not include it, so a Clone starts
    ''' with a fresh all-zero array.
    ''' </summary>
    <XmlElement("x115")> Public Fabb(11) As Double
    <XmlAttribute("x116")> Public Property CodiceCatasto As String = ""
    <XmlAttribute("x117")> Public Property Potenza As Double = 0


    ''' <summary>
    ''' DestinazioneUso is not set here, so a new object starts as A1, the enum's zero value;
    ''' Potenza and CodiceCatasto take their field initialisers.
    ''' </summary>
    Public Sub New()

        Nome = "Nuova Scala Mobile"

        NScale = 1
        tempoAttesa = 12
        TipoFunzionamento = E_TIPO_FUNZIONAMENTO_SCALAMOBILE.IN_SALITA
        Tipologia = E_TIPOLOGIA_SCALAMOBILE.MARCIAPIEDE_MOBILE_ORIZZONTALE
        Vintorno05 = True
        h = 4.5
        l = 0
        E_altri_d = 0
        tAutod = 0
        tBvd = 2
        tAvd = 10
        N = 0
        alfa = 30
        Wcsc = 0

    End Sub

    ''' <summary>
    ''' Deep copy made by writing this object with WriteXml and reading it back into a new instance;
    ''' anything WriteXml omits keeps the new object's constructor default. Errors are skipped, so a
    ''' failure partway returns a partly filled copy.
    ''' </summary>
    Public Function Clone() As Object Implements ICloneable.Clone
        On Error Resume Next
        Dim nomefileXML As String
        Dim wr As XmlTextWriter
        Dim sc As StreamReader
        Dim xmlr As XmlTextReader

        ' GetTempFileName creates an empty file with a unique name, which the writer then
        ' overwrites.
        nomefileXML = Path.GetTempFileName
        wr = New XmlTextWriter(nomefileXML, Nothing)

        'SCRIVO L'OGGETTO IN XML 
        Me.WriteXml(wr)
        ' The writer must be closed before reading, so its buffered output reaches the file.
        wr.Close()

        'RILEGGO L'OGGETTO DA XML
        Dim scala As New ScalaMobile
        sc = New StreamReader(nomefileXML)
        xmlr = New XmlTextReader(sc)
        ' Moves past the XML declaration onto the ScalaMobile element, so the name check in
        ' ReadXml succeeds.
        xmlr.MoveToContent()
        scala.ReadXml(xmlr)
        xmlr.Close()
        sc.Close()
        ' Readers are closed first because the file cannot be deleted while it is open.
        File.Delete(nomefileXML)
        Return scala

    End Function


    ''' <summary>
    ''' Expects the reader on a ScalaMobile element and reads children strictly in WriteXml's order,
    ''' since each ReadElementString consumes the next element; if the reader is on any other
    ''' element, nothing is read. Under On Error Resume Next, a failing conversion leaves that field
    ''' unchanged and reading continues.
    ''' </summary>
    Public Sub ReadXml(ByVal reader As XmlReader)
        On Error Resume Next
        If reader.Name = "ScalaMobile" Then
            reader.ReadStartElement("ScalaMobile")
            Me.GUID = reader.ReadElementString("GUID")
            Me.Nome = reader.ReadElementString("Nome")
            Me.Descrizione = reader.ReadElementString("Descrizione")
            Me.Stato = reader.ReadElementString("Stato")
            Me.GUID_UI = reader.ReadElementString("GUID_UI")
            ' Enums come back through CInt of the stored number, e.g. "2" gives A3.
            Me.DestinazioneUso = CInt(reader.ReadElementString("DestinazioneUso"))
            Me.NScale = reader.ReadElementString("NScale")
            ' Val reads the invariant-format text that Str writes and returns 0 for text it cannot
            ' parse.
            Me.tempoAttesa = Val(reader.ReadElementString("tempoAttesa"))
            Me.Tipologia = CInt(reader.ReadElementString("Tipologia"))
            Me.TipoFunzionamento = CInt(reader.ReadElementString("TipoFunzionamento"))
            Me.Vintorno05 = reader.ReadElementString("Vintorno05")
            ' Trim drops the leading space Str writes for non-negative numbers, e.g. Str(4.5) is "
            ' 4.5".
            Me.h = Val(Trim(reader.ReadElementString("h")))
            Me.l = Val(Trim(reader.ReadElementString("l")))
            Me.E_altri_d = Val(Trim(reader.ReadElementString("E_altri_d")))
            Me.tAutod = Val(Trim(reader.ReadElementString("tAutod")))
            Me.tBvd = Val(Trim(reader.ReadElementString("tBvd")))
            Me.tAvd = Val(Trim(reader.ReadElementString("tAvd")))
            Me.N = Val(Trim(reader.ReadElementString("N")))
            Me.alfa = Val(Trim(reader.ReadElementString("alfa")))
            Me.Wcsc = Val(Trim(reader.ReadElementString("Wcsc")))
            Me.AnnoInstallazione = Trim(reader.ReadElementString("AnnoInstallazione"))
            Me.CodiceCatasto = Trim(reader.ReadElementString("CodiceCatasto"))
            Me.AnnoUltimaManutenzione = Trim(reader.ReadElementString("AnnoUltimaManutenzione"))
            Me.Marca = reader.ReadElementString("Marca")
            Me.Modello = reader.ReadElementString("Modello")
            ' ID_Cened and Potenza are read only when present, so input that ends after Modello
            ' still loads.
            If reader.Name = "ID_Cened" Then
                Me.ID_Cened = reader.ReadElementString("ID_Cened")
            End If
            If reader.Name = "Potenza" Then
                Me.Potenza = Trim(reader.ReadElementString("Potenza"))
            End If
            If reader.Name = "ScalaMobile" Then
                reader.ReadEndElement()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The order of elements here is the contract ReadXml depends on; a new element must be added
    ''' in the same position in both methods.
    ''' </summary>
    Public Sub WriteXml(ByVal writer As XmlWriter)
        On Error Resume Next
        writer.WriteStartElement("ScalaMobile")
        writer.WriteElementString("GUID", Me.GUID)
        writer.WriteElementString("Nome", Me.Nome)
        writer.WriteElementString("Descrizione", Me.Descrizione)
        writer.WriteElementString("Stato", Me.Stato)
        writer.WriteElementString("GUID_UI", Me.GUID_UI)
        ' Enums are written as their integer value, e.g. IN_DISCESA becomes "1".
        writer.WriteElementString("DestinazioneUso", CStr(CInt(Me.DestinazioneUso)))
        writer.WriteElementString("NScale", CStr(Me.NScale))
        ' Str always uses a period as decimal separator, which is what Val expects when reading
        ' back.
        writer.WriteElementString("tempoAttesa", Str(Me.tempoAttesa))
        writer.WriteElementString("Tipologia", CStr(CInt(Me.Tipologia)))
        writer.WriteElementString("TipoFunzionamento", CStr(CInt(Me.TipoFunzionamento)))
        ' The Boolean goes through implicit string conversion, giving "True" or "False", which
        ' ReadXml converts back the same way.
        writer.WriteElementString("Vintorno05", Me.Vintorno05)
        writer.WriteElementString("h", Str(Me.h))
        writer.WriteElementString("l", Str(Me.l))
        writer.WriteElementString("E_altri_d", Str(Me.E_altri_d))
        writer.WriteElementString("tAutod", Str(Me.tAutod))
        writer.WriteElementString("tBvd", Str(Me.tBvd))
        writer.WriteElementString("tAvd", Str(Me.tAvd))
        writer.WriteElementString("N", Str(Me.N))
        writer.WriteElementString("alfa", Str(Me.alfa))
        writer.WriteElementString("Wcsc", Str(Me.Wcsc))
        writer.WriteElementString("AnnoInstallazione", Me.AnnoInstallazione)
        writer.WriteElementString("CodiceCatasto", Me.CodiceCatasto)

        writer.WriteElementString("AnnoUltimaManutenzione", Me.AnnoUltimaManutenzione)
        writer.WriteElementString("Marca", Me.Marca)
        writer.WriteElementString("Modello", Me.Modello)
        writer.WriteElementString("ID_Cened", Me.ID_Cened)
        ' Potenza uses implicit conversion rather than Str, so its text follows the current
        ' culture's number format.
        writer.WriteElementString("Potenza", Me.Potenza)


        writer.WriteEndElement()
    End Sub




    ''' <summary>
    ''' Maps each use category to a fixed count: A1 3000, A2 10000, A3 15000, A4 20000; any other
    ''' value returns 0, the function's default.
    ''' </summary>
    Shared Function GetNumCorse(ByVal destinazione As E_DESTINAZIONE_USO_ScalaMobile) As Single
        Select Case destinazione
            Case E_DESTINAZIONE_USO_ScalaMobile.A1 : Return 3000
            Case E_DESTINAZIONE_USO_ScalaMobile.A2 : Return 10000
            Case E_DESTINAZIONE_USO_ScalaMobile.A3 : Return 15000
            Case E_DESTINAZIONE_USO_ScalaMobile.A4 : Return 20000
        End Select
    End Function

    ''' <summary>
    ''' Class index. F13 is the E_TIPOLOGIA_SCALAMOBILE value. For an escalator, F19 gives classes
    ''' 1 to 4 with bounds at 4.5, 6 and 8. For an inclined walkway, F19 gives 1 to 3. Otherwise
    ''' F22 gives 1 to 3 with bounds at 45 and 60. Example: an escalator with F19=5 gives 2.
    ''' </summary>
    Shared Function CodificaPerClasIIFInf(F13 As Single, F19 As Single, F22 As Single) As Single
        ' IIf evaluates every branch before choosing, which is harmless here because each branch
        ' is a plain comparison. Example for a horizontal walkway: F22 = 50 is above 45 and not
        ' above 60, so the class is 2.
        CodificaPerClasIIFInf = IIf(F13 = E_TIPOLOGIA_SCALAMOBILE.SCALA_MOBILE,
                                    IIf(F19 <= 4.5, 1, IIf(F19 <= 6, 2, IIf(F19 <= 8, 3, 4))),
                                        IIf(F13 = E_TIPOLOGIA_SCALAMOBILE.MARCIAPIEDE_MOBILE_INCLINATO,
                                            IIf(F19 <= 4.5, 1, IIf(F19 <= 6, 2, 3)),
                                            IIf(F22 <= 45, 1, IIf(F22 <= 60, 2, 3))))
    End Function
    ''' <summary>
    ''' F61 is passed to an Integer parameter, so a fractional value is rounded to the nearest
    ''' integer first. An index outside a table's range returns 0.
    ''' </summary>
    Shared Function PotenzaPiuBassaPerInterpolazione(F13 As Single, F61 As Single) As Single
        ' The F13 branches match CodificaPerClasIIFInf: an escalator uses the four-step table, a
        ' horizontal walkway the 30/45/60 table, and an inclined walkway the three-step table.
        Return IIf(F13 = E_TIPOLOGIA_SCALAMOBILE.SCALA_MOBILE, CERCAVERT_1(F61), IIf(F13 = E_TIPOLOGIA_SCALAMOBILE.MARCIAPIEDE_MOBILE_ORIZZONTALE, CERCAVERT_3(F61), CERCAVERT_2(F61)))
    End Function

    ''' <summary>
    ''' Same lookup as PotenzaPiuBassaPerInterpolazione, applied to the second index F62.
    ''' </summary>
    Shared Function PotenzaPiuAltaPerInterpolazione(F13 As Single, F62 As Single) As Single
        Return IIf(F13 = E_TIPOLOGIA_SCALAMOBILE.SCALA_MOBILE, CERCAVERT_1(F62), IIf(F13 = E_TIPOLOGIA_SCALAMOBILE.MARCIAPIEDE_MOBILE_ORIZZONTALE, CERCAVERT_3(F62), CERCAVERT_2(F62)))
    End Function

    ''' <summary>
    ''' The code is identical to PotenzaPiuBassaPerInterpolazione, so both return the same value for
    ''' the same arguments.
    ''' </summary>
    Shared Function AltezzaPiuBassaPerInterpolazione(F13 As Single, F61 As Single) As Single
        Return IIf(F13 = E_TIPOLOGIA_SCALAMOBILE.SCALA_MOBILE, CERCAVERT_1(F61), IIf(F13 = E_TIPOLOGIA_SCALAMOBILE.MARCIAPIEDE_MOBILE_ORIZZONTALE, CERCAVERT_3(F61), CERCAVERT_2(F61)))
    End Function

    ''' <summary>
    ''' Identical to PotenzaPiuAltaPerInterpolazione.
    ''' </summary>
    Shared Function AltezzaPiuAltaPerInterpolazione(F13 As Single, F62 As Single) As Single
        Return IIf(F13 = E_TIPOLOGIA_SCALAMOBILE.SCALA_MOBILE, CERCAVERT_1(F62), IIf(F13 = E_TIPOLOGIA_SCALAMOBILE.MARCIAPIEDE_MOBILE_ORIZZONTALE, CERCAVERT_3(F62), CERCAVERT_2(F62)))
    End Function
    ''' <summary>
    ''' When F23 is True, interpolates linearly between (F65, F63) and (F66, F64), using F19 as x
    ''' for an escalator or inclined walkway and F22 for a horizontal one; otherwise it returns F24.
    ''' Example: F63=2, F64=4, F65=4.5, F66=6, F19=5 gives 2*0.5/1.5+2 ≈ 2.67. IIf computes both
    ''' sides even when F23 is False.
    ''' </summary>
    Shared Function PotenzaImpianto(F13 As Integer, F19 As Single, F22 As Single, F23 As Boolean, F24 As Single, F63 As Single, F64 As Single, F65 As Single, F66 As Single) As Single
        PotenzaImpianto = IIf(F23, IIf(F13 = E_TIPOLOGIA_SCALAMOBILE.SCALA_MOBILE Or F13 = E_TIPOLOGIA_SCALAMOBILE.MARCIAPIEDE_MOBILE_INCLINATO, (F64 - F63) * (F19 - F65) / (F66 - F65) + F63, (F64 - F63) * (F22 - F65) / (F66 - F65) + F63), F24)
    End Function

    ''' <summary>
    ''' Class index to table value for escalators: 1 to 3, 2 to 4.5, 3 to 6, 4 to 8; any other index
    ''' gives 0.
    ''' </summary>
    Shared Function CERCAVERT_1(valore As Integer) As Single
        Select Case valore
            Case 1 : Return 3
            Case 2 : Return 4.5
            Case 3 : Return 6
            Case 4 : Return 8
        End Select

    End Function
    ''' <summary>
    ''' Three-entry table for inclined walkways, same values as the first three of CERCAVERT_1.
    ''' </summary>
    Shared Function CERCAVERT_2(valore As Integer) As Single
        Select Case valore
            Case 1 : Return 3
            Case 2 : Return 4.5
            Case 3 : Return 6
        End Select

    End Function
    ''' <summary>
    ''' Table for horizontal walkways, where the values match the 45 and 60 bounds used by
    ''' CodificaPerClasIIFInf.
    ''' </summary>
    Shared Function CERCAVERT_3(valore As Integer) As Single
        Select Case valore
            Case 1 : Return 30
            Case 2 : Return 45
            Case 3 : Return 60
        End Select

    End Function

End Class

''' <summary>
''' A list of ScalaMobile objects, with hand-written XML that wraps the items in a ScaleMobili
''' element.
''' </summary>
<System.Serializable(), XmlRoot("ScaleMobili")>
Public Class ScaleMobili
    Inherits List(Of ScalaMobile)
    Implements ICloneable

    Public Sub New()
    End Sub
    ''' <summary>
    ''' Linear scan that returns the first item whose GUID matches exactly, or Nothing if none does.
    ''' </summary>
    Public Function Find(ByVal guid As String) As ScalaMobile
        For Each as_ As ScalaMobile In Me
            If as_.GUID = guid Then
                Return as_
            End If
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' Each item is copied through ScalaMobile.Clone, so the new list shares no item objects with
    ''' this one.
    ''' </summary>
    Public Function Clone() As Object Implements ICloneable.Clone
        On Error Resume Next
        Dim applicazioni As New ScaleMobili
        For Each app_ As ScalaMobile In Me
            applicazioni.Add(app_.Clone)
        Next
        Return applicazioni
    End Function
    ''' <summary>
    ''' Appends every consecutive ScalaMobile element to the current contents without clearing them
    ''' first, and stops at the first element with any other name.
    ''' </summary>
    Public Sub ReadXml(ByVal reader As XmlReader)
        On Error Resume Next
        If reader.Name = "ScaleMobili" Then
            reader.ReadStartElement("ScaleMobili")
            Do While reader.Name = "ScalaMobile"
                Dim app = New ScalaMobile
                app.ReadXml(reader)
                Me.Add(app)
            Loop
            If reader.Name = "ScaleMobili" Then
                reader.ReadEndElement()
            End If


        End If
    End Sub
    Public Sub WriteXml(ByVal writer As XmlWriter)
        On Error Resume Next
        writer.WriteStartElement("ScaleMobili")
        For Each as_ As ScalaMobile In Me
            as_.WriteXml(writer)
        Next
        writer.WriteEndElement()
    End Sub


End Class

Public Class cl11300
    ''' <summary>
    ''' One connection shared by every caller in the process; opening a new database replaces it.
    ''' </summary>
    Friend Shared connessioneDB As System.Data.SqlServerCe.SqlCeConnection
    ''' <summary>
    '''Stabilisce la connessione al dbLogical specificato.
    ''' </summary>
    Public Shared Sub ApriConnessione(nomeDBOFolder As String)
        ' Any open connection is closed first, so only one database is in use at a time.
        On Error Resume Next
        If connessioneDB IsNot Nothing AndAlso connessioneDB.State = ConnectionState.Open Then
            clHelperDBSqlCE.ChiudiDB(connessioneDB)
        End If
        ' A name not ending in .rel or .mdb, checked case-insensitively, is treated as a folder
        ' and resolved to a database file name through Programma.Nome_dbRelazioneCorrente.
        If Not (nomeDBOFolder.ToLower.EndsWith(".rel") Or nomeDBOFolder.ToLower.EndsWith(".mdb")) Then nomeDBOFolder = Programma.Nome_dbRelazioneCorrente(nomeDBOFolder)
        clHelperDBSqlCE.ApriConnessione(connessioneDB, nomeDBOFolder, True)
    End Sub
    ''' <summary>
    '''Chiude la connessione al dbLogical aperto precedentemente.
    ''' </summary>
    Public Shared Sub ChiudiConnessione()
        ' Closes only a connection that is open; the field still holds the closed object
        ' afterwards.
        On Error Resume Next
        If connessioneDB IsNot Nothing AndAlso connessioneDB.State = ConnectionState.Open Then
            clHelperDBSqlCE.ChiudiDB(connessioneDB)
        End If
    End Sub
End Class

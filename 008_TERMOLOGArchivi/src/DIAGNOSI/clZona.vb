' Stores one heated zone's diagnosis settings: 24-hour winter and summer indoor temperature
' profiles, each with a second profile for some days of the week, plus internal gains, air
' changes, lighting values and flags. ReadXml and WriteXml save and load all of this as a fixed
' sequence of child elements under a Zona element. The calculation methods turn the hourly
' profiles into week-weighted mean temperatures, or into set-point, set-back and set-back hours
' for one period of the day. The shared methods read or update single columns of the
' ZoneRiscaldate, ZoneRiscaldate2 and locali tables in the SQL Server Compact database named by
' nomedb, opening and closing a connection on each call. Every method except the constructor and
' the property accessors runs under On Error Resume Next, so a failing step is skipped and the
' method carries on with whatever values it already has.
Imports System.Xml.Serialization
Imports LOGICAL.AccessoDati.CLHELPERDB
Imports System.Data.SqlServerCe

Namespace DIAGNOSI
''' <summary>
''' Because the class implements IXmlSerializable, XmlSerializer hands reading and writing to
''' ReadXml and WriteXml below instead of mapping the public properties itself.
''' </summary>
<Serializable>
Public Class clZona
    Implements IXmlSerializable

    ''' <summary>
    ''' Indica se per questa zona riscaldata dovra essere applicata la riduzione Qhr
    '''</summary>
    Public Property RiduciQhr As Boolean
    ''' <summary>
    ''' Days per week that follow the second winter profile (TempInt2) when ModificaTemp2 is set;
    ''' the other 7 - NumGG days follow TempInt. CalcolaT52016 also uses it directly as the repeat
    ''' count of the we_day and we_night periods. The constructor sets it to 2.
    ''' </summary>
    Public Property NumGG As Integer
    ''' <summary>
    ''' Summer counterpart of NumGG, used by CalcolaTPesata_EST only when ModificaTemp2_Est is set.
    ''' </summary>
    Public Property NumGG_Est As Integer
    Public Property Id As Integer

    Public Property GUID As String

    Public Property ModificaTemp As Boolean
    ''' <summary>
    ''' When True, CalcolaTPesata_INV and TMediaPesataConLimiteINV split the week between TempInt
    ''' and TempInt2, and CalcolaT52016 removes NumGG days from the weekday repeat count.
    ''' </summary>
    Public Property ModificaTemp2 As Boolean
    Public Property ModificaTemp_Est As Boolean
    Public Property ModificaTemp2_Est As Boolean
    Public Property ModificaQint As Boolean
    Public Property ModificaRicambi As Boolean
    Public Property ModificaACS As Boolean
    Public Property QHW As Double
    Public Property TipoVent As Integer

    ''' <summary>
    ''' Hourly winter profile, indexes 0 to 23. Because TempInt is the Default property, zona(i)
    ''' reads the same value, and any index outside 0..23 throws IndexOutOfRangeException.
    ''' </summary>
    Dim pTempInt(23) As Double
    Default Public Property TempInt(index As Integer) As Double
        Get
            Return pTempInt(index)
        End Get
        Set(ByVal value As Double)
            pTempInt(index) = value
        End Set
    End Property

    ''' <summary>
    ''' Uses of a zone as the profile wizard names them, numbered as the clProgetto.E_CLASSIFICAZIONE
    ''' class each falls in, since the wizard compares them with the zone's classification.
    ''' </summary>
    Public Enum E_CLASSIFICAZIONE
        ''' <summary>
        ''' Several names share one value: Uffici and Uffici_open_space are both E_2, and
        ''' Sedi_Scolastiche and Laboratorio are both E_7. Converting a stored value back to a name
        ''' therefore cannot tell these pairs apart.
        ''' </summary>
        Residenziale = clProgetto.E_CLASSIFICAZIONE.E_1_1
        RuralePerResidenza = clProgetto.E_CLASSIFICAZIONE.E_1_2
        Sedi_Turistiche = clProgetto.E_CLASSIFICAZIONE.E_1_3
        Uffici = clProgetto.E_CLASSIFICAZIONE.E_2
        Uffici_open_space = clProgetto.E_CLASSIFICAZIONE.E_2
        Ospedaliere = clProgetto.E_CLASSIFICAZIONE.E_3
        Teatro = clProgetto.E_CLASSIFICAZIONE.E_4_1
        Sale_Conferenze = clProgetto.E_CLASSIFICAZIONE.E_4_2
        Palestre_senza_pubblico = clProgetto.E_CLASSIFICAZIONE.E_6_2
        Sedi_Scolastiche = clProgetto.E_CLASSIFICAZIONE.E_7
        Laboratorio = clProgetto.E_CLASSIFICAZIONE.E_7
        Industriale = clProgetto.E_CLASSIFICAZIONE.E_8
    End Enum

    ''' <summary>
    ''' In CalcolaT52016, day and night read TempInt and repeat 7 days (7 - NumGG when ModificaTemp2
    ''' is set). we_day and we_night read TempInt2 and repeat NumGG days.
    ''' </summary>
    Public Enum E_52016_QUANDO
        day = 1
        night = 2
        we_day = 3
        we_night = 4
    End Enum

    ''' <summary>
    ''' Kept only so they can be saved to and read from XML as ch5 and cc5.
    ''' </summary>
    Public Property CalcoloT52016_H As Boolean
    Public Property CalcoloT52016_C As Boolean

    ''' <summary>
    ''' Inclusive hour bounds of the day period in CalcolaT52016. With 6 and 22, hours 6 to 22 (17
    ''' hours) are day, and hours 0 to 5 and 23 (7 hours) are night.
    ''' </summary>
    Public Property dayStart As Integer = 6
    Public Property dayEnd As Integer = 22

    ''' <summary>
    ''' Second winter profile. When the XML has no ModificaTemp2 block, ReadXml fills it with a copy
    ''' of TempInt, so the two profiles start out equal.
    ''' </summary>
    Dim pTempInt2(23) As Double
    Public Property TempInt2(index As Integer) As Double
        Get
            Return pTempInt2(index)
        End Get
        Set(ByVal value As Double)
            pTempInt2(index) = value
        End Set
    End Property

    ''' <summary>
    ''' Holds the last result of CalcolaTPesata_INV or the value read from XML. It does not follow
    ''' later edits to the profiles until that method is run again.
    ''' </summary>
    Public Property TMediaPesata As Double

    ''' <summary>
    ''' [NEW 12] Calcola la temperatura media pesata facendo un limite sui max dei valori delle temperature Tarray e Tarray2
    ''' </summary>
    Public ReadOnly Property TMediaPesataConLimiteINV(ByVal Tlimite As Double) As Double
        Get

            On Error Resume Next


            ' Splits the 7 days of the week. For example, ModificaTemp2 set with NumGG = 2 gives 5
            ' days on TempInt and 2 on TempInt2. Without the flag, all 7 days use TempInt and the
            ' second loop is skipped.
            Dim nGGinverno As Integer
            Dim nGGfase2 As Integer
            If (ModificaTemp2) Then
                nGGfase2 = NumGG
                nGGinverno = 7 - nGGfase2
            Else
                nGGinverno = 7
                nGGfase2 = 0
            End If

            Dim t As Double


            'Torno la somma pesata in termini di gradi/ora
            'Calcolo le ore in cui dobbiamo scaldare
            Dim ore As New Dictionary(Of Double, Integer)
            Dim oretot As Double
            Dim i As Integer
            For i = 0 To 23
                t = Me.TempInt(i)
                ' Each hour counts as at most Tlimite. With Tlimite 20, an hour set to 22 adds 20
                ' per day, so the result is the mean of min(T, Tlimite).
                If t > Tlimite Then
                    t = Tlimite
                End If
                ' Hours with equal temperature share one key, and their day counts are summed.
                ' Since the total is key times count, this gives the same value as adding every
                ' hour on its own.
                If ore.ContainsKey(t) Then
                    ore(t) += nGGinverno
                Else
                    ore.Add(t, nGGinverno)
                End If
            Next

            If nGGfase2 > 0 Then
                For i = 0 To 23
                    t = Me.TempInt2(i)
                    If t > Tlimite Then
                        t = Tlimite
                    End If
                    If ore.ContainsKey(t) Then
                        ore(t) += nGGfase2
                    Else
                        ore.Add(t, nGGfase2)
                    End If
                Next
            End If

            Dim pair As KeyValuePair(Of Double, Integer)
            For Each pair In ore
                oretot += pair.Value * pair.Key
            Next
            ' Divides by the 168 hours of a week. For example, TempInt all 20, TempInt2 all 16 and
            ' NumGG 2 give (20·5·24 + 16·2·24) / 168 = 3168 / 168 ≈ 18.86.
            oretot /= 7 * 24

            Return oretot


        End Get
    End Property

    ''' <summary>
    ''' Summer hourly profiles, indexes 0 to 23. Both the constructor and ReadXml (when the XML has
    ''' no summer block) fill every hour with 26.
    ''' </summary>
    Dim pTempInt_Est(23) As Double
    Dim pTempInt2_Est(23) As Double
    Private pTMediaPesata_Est As Double

    Public Property TempInt_Est(index As Integer) As Double
        Get
            Return pTempInt_Est(index)
        End Get
        Set(ByVal value As Double)
            pTempInt_Est(index) = value
        End Set
    End Property

    Public Property TempInt2_Est(index As Integer) As Double
        Get
            Return pTempInt2_Est(index)
        End Get
        Set(ByVal value As Double)
            pTempInt2_Est(index) = value
        End Set
    End Property

    ''' <summary>
    ''' Holds the last result of CalcolaTPesata_EST or the value read from XML.
    ''' </summary>
    Public Property TMediaPesata_Est As Double
        Get
            Return pTMediaPesata_Est
        End Get
        Set(ByVal value As Double)
            pTMediaPesata_Est = value
        End Set
    End Property

    ''' <summary>
    ''' W
    ''' </summary>
    Public Property QInterno As Double
        Get
            Return pQinterno
        End Get
        Set(ByVal value As Double)
            pQinterno = value
        End Set
    End Property

    Public Property AreaCucinaSala As Double
        Get
            Return pAreaCucinaSala
        End Get
        Set(ByVal value As Double)
            pAreaCucinaSala = value
        End Set
    End Property

    Public Property TipoQInterno As Integer
        Get
            Return pTipoQInterno
        End Get
        Set(ByVal value As Integer)
            pTipoQInterno = value
        End Set
    End Property

    Public Property Ricambion As Double
        Get
            Return pRicambion
        End Get
        Set(ByVal value As Double)
            pRicambion = value
        End Set
    End Property

    Public Property Note As String
        Get
            Return pNote
        End Get
        Set(ByVal value As String)
            pNote = value
        End Set
    End Property

    'Parametri per il calcolo dell'illuminamento
    Private pModificaOreILL As Boolean
    Public Property ModificaOreILL As Boolean
        Get
            Return pModificaOreILL
        End Get
        Set(ByVal value As Boolean)
            pModificaOreILL = value
        End Set
    End Property
    ''' <summary>
    ''' Twelve lighting values. The constructor sets each one to 8. ReadXml and WriteXml always
    ''' index 0 to 11, so an array given to the setter needs at least 12 elements.
    ''' </summary>
    Dim pOreILL(11) As Double
    ''' <summary>
    ''' Returns the stored array itself, not a copy, so writing into the returned array changes the
    ''' zone. The setter replaces the array reference.
    ''' </summary>
    Public Property OreILL() As Double()
        Get
            Return pOreILL
        End Get
        Set(ByVal value As Double())
            pOreILL = value
        End Set
    End Property
    Public Property OreILL(index As Integer) As Double
        Get
            Return pOreILL(index)
        End Get
        Set(ByVal value As Double)
            pOreILL(index) = value
        End Set
    End Property
    Private pWp As Double
    Public Property Wp As Double
        Get
            Return pWp
        End Get
        Set(ByVal value As Double)
            pWp = value
        End Set
    End Property


    Public Function GetSchema() As System.Xml.Schema.XmlSchema Implements System.Xml.Serialization.IXmlSerializable.GetSchema
        ' Returning Nothing is what IXmlSerializable expects when no schema is supplied.
        Return Nothing
    End Function

    ''' <summary>
    ''' Reads only when the reader is on a Zona element; otherwise it does nothing.
    ''' ReadElementString takes the current element by name, so elements must come in exactly the
    ''' order WriteXml writes them. Optional blocks are detected by looking at reader.Name before
    ''' reading them, which lets shorter files load with defaults. Booleans and integers are
    ''' converted implicitly from their text ("True", "False", digits).
    ''' </summary>
    Sub ReadXml(reader As System.Xml.XmlReader) Implements System.Xml.Serialization.IXmlSerializable.ReadXml
        On Error Resume Next

        If reader.Name = "Zona" Then
            reader.ReadStartElement("Zona")

            GUID = reader.ReadElementString("GUID")
            ModificaQint = reader.ReadElementString("ModificaQint")
            ModificaRicambi = reader.ReadElementString("ModificaRicambi")
            ModificaTemp = reader.ReadElementString("ModificaTemp")
            ModificaACS = reader.ReadElementString("ModificaACS")
            ' Val always reads '.' as the decimal separator and skips blanks, matching the Str
            ' output of WriteXml whatever the culture. Text it cannot parse yields 0.
            QInterno = Val(reader.ReadElementString("Qinterno"))
            Ricambion = Val(reader.ReadElementString("Ricambion"))
            TipoVent = reader.ReadElementString("TipoVent")
            TipoQInterno = reader.ReadElementString("TipoQInterno")
            AreaCucinaSala = Val(reader.ReadElementString("AreaCucinaSala"))
            QHW = Val(reader.ReadElementString("QHW"))
            'leggo l'array di double pTempInt
            Dim i As Integer
            For i = 0 To 23
                pTempInt(i) = Val(reader.ReadElementString("T_" & i.ToString()))
            Next

            'LEGGO Tnew
            If reader.Name = "ModificaTemp2" Then
                ModificaTemp2 = reader.ReadElementString("ModificaTemp2")
                For i = 0 To 23
                    pTempInt2(i) = Val(reader.ReadElementString("T2_" & i.ToString()))
                Next
                NumGG = reader.ReadElementString("NumGG")
            Else
                For i = 0 To 23
                    pTempInt2(i) = TempInt(i)
                Next
            End If
            TMediaPesata = Val(reader.ReadElementString("TMediaPesata"))
            Note = reader.ReadElementString("Note")
            Me.Id = reader.ReadElementString("Id")

            ''''''''''''''''''''''''''''''''''''''''''LEGGO TInt_Est
            If reader.Name = "TMediaPesata_Est" Then
                TMediaPesata_Est = Val(reader.ReadElementString("TMediaPesata_Est"))
                For i = 0 To 23
                    pTempInt_Est(i) = Val(reader.ReadElementString("TEst_" & i.ToString()))
                Next

                For i = 0 To 23
                    pTempInt2_Est(i) = Val(reader.ReadElementString("TEst2_" & i.ToString()))
                Next
                NumGG_Est = Val(reader.ReadElementString("NumGG_Est"))
                ModificaTemp_Est = reader.ReadElementString("ModificaTemp_Est")
                ModificaTemp2_Est = reader.ReadElementString("ModificaTemp2_Est")
                TMediaPesata_Est = Val(reader.ReadElementString("TMediaPesata_Est"))

            Else
                ' Files without a summer block get 26 in every hour of both summer profiles, the
                ' same as the constructor default.
                For i = 0 To 23
                    pTempInt_Est(i) = 26
                    pTempInt2_Est(i) = 26
                Next
            End If

            'LEGGO i valori dell'illuminamento
            If reader.Name = "ModificaOreILL" Then
                ModificaOreILL = reader.ReadElementString("ModificaOreILL")
                For i = 0 To 11
                    pOreILL(i) = Val(reader.ReadElementString("L_" & i.ToString()))
                Next
                Wp = Val(reader.ReadElementString("Wp"))
            End If

            'LEGGO GLI ALTRI PARAMETRI
            If reader.Name = "th5" Or reader.Name = "ch5" Then
                If reader.Name = "th5" Then
                    Dim th5 As Double = (Val(reader.ReadElementString("th5")))
                End If
                If reader.Name = "tc5" Then
                    Dim tc5 As Double = (Val(reader.ReadElementString("tc5")))
                End If
                CalcoloT52016_H = reader.ReadElementString("ch5")
                CalcoloT52016_C = reader.ReadElementString("cc5")
                dayStart = reader.ReadElementString("ds")
                dayEnd = reader.ReadElementString("de")
            Else
                ' Files without this block get the default day period, hours 6 to 22.
                dayStart = 6
                dayEnd = 22
            End If

            ' WriteXml writes ridu only when RiduciQhr is True, so a missing ridu means False.
            If reader.Name = "ridu" Then
                RiduciQhr = reader.ReadElementString
            Else
                RiduciQhr = False
            End If

            reader.ReadEndElement()

        End If
    End Sub

    ''' <summary>
    ''' Writes every block on every call, except ridu, in the order ReadXml reads them. Doubles go
    ''' through Str, which always uses '.' and puts a leading space before non-negative numbers ("
    ''' 20"). Booleans and integers are converted implicitly to text.
    ''' </summary>
    Sub WriteXml(writer As System.Xml.XmlWriter) Implements System.Xml.Serialization.IXmlSerializable.WriteXml
        On Error Resume Next

        writer.WriteStartElement("Zona")

        writer.WriteElementString("GUID", GUID)
        writer.WriteElementString("ModificaQint", ModificaQint)
        writer.WriteElementString("ModificaRicambi", ModificaRicambi)
        writer.WriteElementString("ModificaTemp", ModificaTemp)
        writer.WriteElementString("ModificaACS", ModificaACS)
        writer.WriteElementString("Qinterno", Str(QInterno))
        writer.WriteElementString("Ricambion", Str(Ricambion))
        writer.WriteElementString("TipoVent", TipoVent)
        writer.WriteElementString("TipoQInterno", TipoQInterno)
        writer.WriteElementString("AreaCucinaSala", Str(AreaCucinaSala))
        writer.WriteElementString("QHW", Str(QHW))
        'scrivo l'array di double pTempInt
        Dim i As Integer
        For i = 0 To 23
            writer.WriteElementString("T_" & i.ToString(), Str(pTempInt(i)))
        Next
        'SCRIVO IL REGIME TEMP2
        writer.WriteElementString("ModificaTemp2", ModificaTemp2)
        For i = 0 To 23
            writer.WriteElementString("T2_" & i.ToString(), Str(pTempInt2(i)))
        Next
        writer.WriteElementString("NumGG", NumGG)

        writer.WriteElementString("TMediaPesata", Str(TMediaPesata))
        writer.WriteElementString("Note", Note)
        writer.WriteElementString("Id", Id)

        ''''''''''''''''''''''SCRIVI TInt_Est'''''''''''''''''''''''''
        writer.WriteElementString("TMediaPesata_Est", Str(pTMediaPesata_Est))
        For i = 0 To 23
            writer.WriteElementString("TEst_" & i.ToString(), Str(pTempInt_Est(i)))
        Next
        For i = 0 To 23
            writer.WriteElementString("TEst2_" & i.ToString(), Str(pTempInt2_Est(i)))
        Next
        writer.WriteElementString("NumGG_Est", NumGG_Est)
        writer.WriteElementString("ModificaTemp_Est", ModificaTemp_Est)
        writer.WriteElementString("ModificaTemp2_Est", ModificaTemp2_Est)
        writer.WriteElementString("TMediaPesata_Est", Str(TMediaPesata_Est))

        'scrivo l'array di double pOreILL

        writer.WriteElementString("ModificaOreILL", ModificaOreILL)
        For i = 0 To 11
            writer.WriteElementString("L_" & i.ToString(), Str(pOreILL(i)))
        Next
        writer.WriteElementString("Wp", Str(Wp))

        'scrivo gli altri parametri
        writer.WriteElementString("ch5", CalcoloT52016_H)
        writer.WriteElementString("cc5", CalcoloT52016_C)
        writer.WriteElementString("ds", dayStart)
        writer.WriteElementString("de", dayEnd)
        ' Left out when False, since ReadXml treats a missing ridu as False.
        If Me.RiduciQhr = True Then
            writer.WriteElementString("ridu", RiduciQhr)
        End If
        writer.WriteEndElement()

    End Sub


    ''' <summary>
    ''' Stores the lighting values of one ZoneRiscaldate2 row. It sets ill_ModificaOreILL to 1,
    ''' writes ill_OreILL as the 12 values joined by '|', and writes ill_Wp. The values keep the
    ''' leading space Str adds, so values of 8 give " 8| 8| 8…". ore must hold at least 12 entries.
    ''' </summary>
    Public Shared Sub SettaILL(ByVal idzona As Integer, ByVal ore As Double(), ByVal wp As Double, ByVal nomedb As String)
        On Error Resume Next

        Dim connWrite As SqlCeConnection = getConnectionWrite(nomedb)

        Dim strOre(11) As String
        For i As Short = 0 To 11
            strOre(i) = Str(ore(i))
        Next


        Using cmd As SqlCeCommand = connWrite.CreateCommand
            cmd.CommandText = "UPDATE ZoneRiscaldate2 SET ill_ModificaOreILL=1, ill_OreILL='" & String.Join("|", strOre) & "', ill_Wp=" & Str(wp).Trim & " WHERE idzona=" & idzona
            cmd.ExecuteNonQuery()
        End Using

        connWrite.Close()


    End Sub

    ''' <summary>
    ''' The UPDATE has no WHERE clause, so it clears the lighting override on every row of
    ''' ZoneRiscaldate2, not just one zone.
    ''' </summary>
    Public Shared Sub ReSettaILL(ByVal nomedb As String)
        On Error Resume Next

        Dim connWrite As SqlCeConnection = getConnectionWrite(nomedb)

        Using cmd As SqlCeCommand = connWrite.CreateCommand
            cmd.CommandText = "UPDATE ZoneRiscaldate2 SET ill_ModificaOreILL=0, ill_OreILL='', ill_Wp=0"
            cmd.ExecuteNonQuery()
        End Using

        connWrite.Close()
    End Sub

    ''' <summary>
    ''' Returns QHW_11300 of the ZoneRiscaldate row with that guid. It returns 0 when no row matches
    ''' or when any step fails.
    ''' </summary>
    Public Shared Function LeggiQHWACS(ByVal guidzona As String, ByVal nomedb As String) As Double
        On Error Resume Next

        Dim conn As SqlCeConnection = getConnection(nomedb)
        Dim res As Double

        Using cmd As SqlCeCommand = conn.CreateCommand
            cmd.CommandText = "SELECT QHW_11300 FROM ZoneRiscaldate WHERE guid=@guid"
            cmd.Parameters.AddWithValue("@guid", guidzona)
            Dim rd As SqlCeDataReader = cmd.ExecuteReader
            If (rd.Read) Then
                res = rd("QhW_11300")
            End If
            rd.Close()
        End Using

        conn.Close()

        Return res
    End Function

    ''' <summary>
    ''' Returns the QHW it was given, whether or not a row was updated.
    ''' </summary>
    Public Shared Function SettaQHWACS(ByVal guidzona As String, ByVal QHW As Double, ByVal nomedb As String) As Double
        On Error Resume Next

        Dim connWrite As SqlCeConnection = getConnectionWrite(nomedb)

        Using cmd As SqlCeCommand = connWrite.CreateCommand
            cmd.CommandText = "UPDATE ZoneRiscaldate SET QhW_11300=" & Str(QHW).Trim & " WHERE guid=@guid"
            cmd.Parameters.AddWithValue("@guid", guidzona)
            cmd.ExecuteNonQuery()
        End Using

        connWrite.Close()

        Return QHW
    End Function

    ''' <summary>
    ''' Returns Qint_11300 for the guid, or 0 when no row is found or a step fails.
    ''' </summary>
    Public Shared Function LeggiQintRiscaldamento(ByVal guidzona As String, ByVal nomedb As String) As Double
        On Error Resume Next

        Dim conn As SqlCeConnection = getConnection(nomedb)
        Dim res As Double

        Using cmd As SqlCeCommand = conn.CreateCommand
            cmd.CommandText = "SELECT Qint_11300 FROM ZoneRiscaldate WHERE guid=@guid"
            cmd.Parameters.AddWithValue("@guid", guidzona)
            Dim rd As SqlCeDataReader = cmd.ExecuteReader
            If (rd.Read) Then
                res = rd("Qint_11300")
            End If
            rd.Close()
        End Using

        conn.Close()

        Return res
    End Function

    ''' <summary>
    ''' Returns the Qint it was given, whether or not a row was updated.
    ''' </summary>
    Public Shared Function SettaQintRiscaldamento(ByVal guidzona As String, ByVal Qint As Double, ByVal nomedb As String) As Double
        On Error Resume Next

        Dim connWrite As SqlCeConnection = getConnectionWrite(nomedb)

        Using cmd As SqlCeCommand = connWrite.CreateCommand
            cmd.CommandText = "UPDATE ZoneRiscaldate SET Qint_11300=" & Str(Qint).Trim & " WHERE guid=@guid"
            cmd.Parameters.AddWithValue("@guid", guidzona)
            cmd.ExecuteNonQuery()
        End Using

        connWrite.Close()

        Return Qint
    End Function

    ''' <summary>
    ''' Reads the whole ZoneRiscaldate row but returns only its tint column. It returns 0 when there
    ''' is no matching row.
    ''' </summary>
    Public Shared Function LeggiTRiscaldamento(ByVal guidzona As String, ByVal nomedb As String) As Double
        On Error Resume Next

        Dim connWrite As SqlCeConnection = getConnectionWrite(nomedb)
        Dim res As Double

        Using cmd As SqlCeCommand = connWrite.CreateCommand
            cmd.CommandText = "SELECT * FROM ZoneRiscaldate WHERE guid=@guid"
            cmd.Parameters.AddWithValue("@guid", guidzona)
            Dim rd As SqlCeDataReader = cmd.ExecuteReader
            If (rd.Read) Then
                res = rd("tint")
            End If
            rd.Close()
        End Using

        connWrite.Close()

        Return res
    End Function
    ''' <summary>
    ''' Returns TIntEstivo for the guid, or 0 when no row is found or a step fails.
    ''' </summary>
    Public Shared Function LeggiTRaffrescamento(ByVal guidzona As String, ByVal nomedb As String) As Double
        On Error Resume Next

        Dim connWrite As SqlCeConnection = getConnectionWrite(nomedb)
        Dim res As Double

        Using cmd As SqlCeCommand = connWrite.CreateCommand
            cmd.CommandText = "SELECT TIntEstivo FROM ZoneRiscaldate WHERE guid=@guid"
            cmd.Parameters.AddWithValue("@guid", guidzona)
            Dim rd As SqlCeDataReader = cmd.ExecuteReader
            If (rd.Read) Then
                res = rd("TIntEstivo")
            End If
            rd.Close()
        End Using

        connWrite.Close()

        Return res
    End Function
    ''' <summary>
    ''' Returns the T it was given, whether or not a row was updated.
    ''' </summary>
    Public Shared Function SettaTRiscaldamento(ByVal guidzona As String, ByVal T As Double, ByVal nomedb As String) As Double
        On Error Resume Next

        Dim connWrite As SqlCeConnection = getConnectionWrite(nomedb)

        Using cmd As SqlCeCommand = connWrite.CreateCommand
            cmd.CommandText = "UPDATE ZoneRiscaldate SET Tint=" & Str(T).Trim & " WHERE guid=@guid"
            cmd.Parameters.AddWithValue("@guid", guidzona)
            cmd.ExecuteNonQuery()
        End Using

        connWrite.Close()

        Return T
    End Function

    ''' <summary>
    ''' Returns the T it was given, whether or not a row was updated.
    ''' </summary>
    Public Shared Function SettaTRaffrescamento(ByVal guidzona As String, ByVal T As Double, ByVal nomedb As String) As Double
        On Error Resume Next

        Dim connWrite As SqlCeConnection = getConnectionWrite(nomedb)

        Using cmd As SqlCeCommand = connWrite.CreateCommand
            cmd.CommandText = "UPDATE ZoneRiscaldate SET TIntEstivo=" & Str(T).Trim & " WHERE guid=@guid"
            cmd.Parameters.AddWithValue("@guid", guidzona)
            cmd.ExecuteNonQuery()
        End Using

        connWrite.Close()

        Return T
    End Function

    ''' <summary>
    ''' An idzona of 0 clears DIAGNOSI_RiduciQhr on every row and ignores valore. Any other idzona
    ''' sets 1 or 0 on that zone's row only. The return value is always 0.
    ''' </summary>
    Public Shared Function SettaRiduzioneQHR(ByVal idzona As String, ByVal valore As Boolean, ByVal nomedb As String) As Double
        On Error Resume Next
        Dim connWrite As SqlCeConnection = getConnectionWrite(nomedb)

        Using cmd As SqlCeCommand = connWrite.CreateCommand
            If idzona = 0 Then
                cmd.CommandText = "UPDATE ZoneRiscaldate2 SET DIAGNOSI_RiduciQhr=0"
            Else
                cmd.CommandText = "UPDATE ZoneRiscaldate2 SET DIAGNOSI_RiduciQhr=" & IIf(valore, "1", "0") & " WHERE idzona=" & idzona
            End If
            cmd.ExecuteNonQuery()
        End Using

        connWrite.Close()

        Return 0
    End Function

    ''' <summary>
    ''' Returns neff for the guid, or 0 when no row is found or a step fails.
    ''' </summary>
    Public Shared Function LeggiNeffRiscaldamento(ByVal guidzona As String, ByVal nomedb As String) As Double
        On Error Resume Next

        Dim conn As SqlCeConnection = getConnection(nomedb)
        Dim res As Double

        Using cmd As SqlCeCommand = conn.CreateCommand
            cmd.CommandText = "SELECT neff FROM ZoneRiscaldate WHERE guid=@guid"
            cmd.Parameters.AddWithValue("@guid", guidzona)
            Dim rd As SqlCeDataReader = cmd.ExecuteReader
            If (rd.Read) Then
                res = rd("neff")
            End If
            rd.Close()
        End Using

        conn.Close()

        Return res
    End Function

    ''' <summary>
    ''' Adds one entry per locali row of the zone, in reader order, to the result, idLocali and
    ''' checkauto, so entry i of each list refers to the same room. Lists passed in are appended to,
    ''' not cleared. A null nBase_UserInput gives 0 and a null boolImponiPortateAriaIndici gives
    ''' False. SettaNeffRiscaldamento2104 writes such lists back.
    ''' </summary>
    Public Shared Function LeggiNeffRiscaldamento2014(ByVal idZona As Integer, ByVal nomedb As String, ByRef idLocali As List(Of Integer), ByRef checkauto As List(Of Boolean)) As List(Of Double)
        On Error Resume Next
        Dim res As New List(Of Double)

        Dim conn As SqlCeConnection = getConnection(nomedb)
        Using cmd As SqlCeCommand = conn.CreateCommand
            cmd.CommandText = "SELECT * FROM locali WHERE idzona=" & idZona.ToString
            Dim rd As SqlCeDataReader = cmd.ExecuteReader

            While (rd.Read)
                idLocali.Add(rd("idlocale"))

                'get the value from columns
                If (Not rd("nBase_UserInput") Is DBNull.Value) Then
                    res.Add(rd("nBase_UserInput"))
                Else
                    res.Add(0)
                End If

                If (Not rd("boolImponiPortateAriaIndici") Is DBNull.Value) Then
                    checkauto.Add(rd("boolImponiPortateAriaIndici"))
                Else
                    checkauto.Add((False))
                End If

            End While
            rd.Close()
        End Using
        conn.Close()

        Return res

    End Function

    ''' <summary>
    ''' Returns the neff it was given, whether or not a row was updated.
    ''' </summary>
    Public Shared Function SettaNeffRiscaldamento(ByVal guidzona As String, ByVal neff As Double, ByVal nomedb As String) As Double
        On Error Resume Next

        Dim connWrite As SqlCeConnection = getConnectionWrite(nomedb)

        Using cmd As SqlCeCommand = connWrite.CreateCommand
            cmd.CommandText = "UPDATE ZoneRiscaldate SET neff=" & Str(neff).Trim & " WHERE guid=@guid"
            cmd.Parameters.AddWithValue("@guid", guidzona)
            cmd.ExecuteNonQuery()
        End Using

        connWrite.Close()

        Return neff
    End Function


    ''' <summary>
    ''' Issues one UPDATE per index i, writing neff(i) to the room idlocale = id(i). neff therefore
    ''' needs at least id.Count entries, in the same order as id. The return value is always 0.
    ''' </summary>
    Public Shared Function SettaNeffRiscaldamento2104(idzona As Integer, ByVal neff As List(Of Double), ByVal id As List(Of Integer), ByVal nomedb As String) As Double
        On Error Resume Next

        Dim connWrite As SqlCeConnection = getConnectionWrite(nomedb)

        Using cmd As SqlCeCommand = connWrite.CreateCommand
            For i As Integer = 0 To id.Count - 1
                cmd.CommandText = "UPDATE Locali SET nBase_UserInput=" & Str(neff(i)).Trim & " WHERE idlocale=" & id(i).ToString
                cmd.ExecuteNonQuery()
            Next
        End Using

        connWrite.Close()

        Return 0
    End Function

    Private pQinterno As Double
    Private pAreaCucinaSala As Double
    Private pTipoQInterno As Integer
    Private pRicambion As Double
    Private pNote As String
    ''' <summary>
    ''' Computes the same week-weighted mean as TMediaPesataConLimiteINV, but without the upper
    ''' limit, and stores it in TMediaPesata instead of returning it.
    ''' </summary>
    Sub CalcolaTPesata_INV()
        On Error Resume Next

        Dim nGGinverno As Integer
        Dim nGGfase2 As Integer
        If (ModificaTemp2) Then
            nGGfase2 = NumGG
            nGGinverno = 7 - nGGfase2
        Else
            nGGinverno = 7
            nGGfase2 = 0
        End If

        Dim t As Double


        'Torno la somma pesata in termini di gradi/ora
        'Calcolo le ore in cui dobbiamo scaldare
        Dim ore As New Dictionary(Of Double, Integer)
        Dim oretot As Double
        Dim i As Integer

        For i = 0 To 23
            t = Me.TempInt(i)
            If ore.ContainsKey(t) Then
                ore(t) += nGGinverno
            Else
                ore.Add(t, nGGinverno)
            End If
        Next

        If nGGfase2 > 0 Then
            For i = 0 To 23
                t = Me.TempInt2(i)
                If ore.ContainsKey(t) Then
                    ore(t) += nGGfase2
                Else
                    ore.Add(t, nGGfase2)
                End If
            Next
        End If

        Dim pair As KeyValuePair(Of Double, Integer)
        For Each pair In ore
            oretot += pair.Value * pair.Key
        Next
        oretot /= 7 * 24

        TMediaPesata = oretot
    End Sub

    ''' <summary>
    ''' Summer version of CalcolaTPesata_INV. It weights TempInt_Est and TempInt2_Est by 7 -
    ''' NumGG_Est and NumGG_Est days when ModificaTemp2_Est is set, and stores the result in
    ''' TMediaPesata_Est.
    ''' </summary>
    Sub CalcolaTPesata_EST()
        On Error Resume Next

        Dim nGGestate As Integer
        Dim nGGfase2 As Integer
        If (ModificaTemp2_Est) Then
            nGGfase2 = NumGG_Est
            nGGestate = 7 - nGGfase2
        Else
            nGGestate = 7
            nGGfase2 = 0
        End If

        Dim t As Double

        Dim ore As New Dictionary(Of Double, Integer)
        Dim oretot As Double
        Dim i As Integer
        For i = 0 To 23
            t = Me.TempInt_Est(i)
            If ore.ContainsKey(t) Then
                ore(t) += nGGestate
            Else
                ore.Add(t, nGGestate)
            End If
        Next

        If nGGfase2 > 0 Then
            For i = 0 To 23
                t = Me.TempInt2_Est(i)
                If ore.ContainsKey(t) Then
                    ore(t) += nGGfase2
                Else
                    ore.Add(t, nGGfase2)
                End If
            Next
        End If

        Dim pair As KeyValuePair(Of Double, Integer)
        For Each pair In ore
            oretot += pair.Value * pair.Key
        Next
        oretot /= 7 * 24

        TMediaPesata_Est = oretot

    End Sub

    ''' <summary>
    ''' Returns its results through the ByRef parameters. TsetPoint is the highest profile value
    ''' over all 24 hours. TsetBack is the lowest value inside the chosen period. hour counts the
    ''' period hours at TsetBack. rip is the number of days the period repeats. Hours below -20 are
    ''' left out of both maxima, force TsetBack to -999 and are counted in hour.
    ''' </summary>
    Sub CalcolaT52016(ByRef TsetPoint As Double, ByRef TsetBack As Double, ByRef hour As Integer, ByRef rip As Integer, _
                      quando As E_52016_QUANDO)
        'INPUT
        'Parametri dalla zona


        'Output
        ' -il numero di ripetizioni


        On Error Resume Next

        TsetPoint = 0
        ' Starting values. Their effect is that a period whose hours are all above 30 still
        ' reports 30.
        TsetBack = 30

        Dim t(11) As Double
        Dim i As Integer

        Dim isDay As Boolean = IIf(quando = E_52016_QUANDO.day OrElse _
                                   quando = E_52016_QUANDO.night, True, False)
        ' Local copies of the day bounds that shadow the properties for the rest of the method.
        Dim dayStart As Integer = Me.dayStart
        Dim dayEnd As Integer = Me.dayEnd

        Select Case quando
            Case E_52016_QUANDO.day, E_52016_QUANDO.night
                rip = 7
                If (ModificaTemp2) Then      'QUANDO SIAMO IN MODALITA 2 REGIME
                    rip -= NumGG
                End If
            Case E_52016_QUANDO.we_day, E_52016_QUANDO.we_night
                rip = NumGG
        End Select


        Dim TBase As Double

        For i = 0 To 23

            ' TBase is the TempInt maximum whatever the period. For we_day and we_night, which
            ' read TempInt2, it later raises TsetPoint to at least the weekday maximum.
            If Me.TempInt(i) >= -20 Then
                TBase = Math.Max(TBase, Me.TempInt(i))
            End If

            If isDay Then
                If Me.TempInt(i) >= -20 Then
                    TsetPoint = Math.Max(TsetPoint, Me.TempInt(i))
                End If
            Else
                If Me.TempInt2(i) >= -20 Then
                    TsetPoint = Math.Max(TsetPoint, Me.TempInt2(i))
                End If
            End If


            Select Case quando
                Case E_52016_QUANDO.day
                    ' day keeps hours dayStart to dayEnd inclusive and night keeps the rest. The set-point
                    ' maximum above is taken before this filter, over all 24 hours.
                    If i < dayStart OrElse i > dayEnd Then Continue For

                Case E_52016_QUANDO.we_day
                    'NULLA

                Case E_52016_QUANDO.night
                    If i >= dayStart AndAlso i <= dayEnd Then Continue For

                Case E_52016_QUANDO.we_night
                    'NULLA
            End Select

            If isDay Then
                If Me.TempInt(i) >= -20 Then
                    TsetBack = Math.Min(TsetBack, Me.TempInt(i))
                Else
                    TsetBack = -999
                End If
            Else
                If Me.TempInt2(i) >= -20 Then
                    TsetBack = Math.Min(TsetBack, Me.TempInt2(i))
                Else
                    TsetBack = -999
                End If
            End If


        Next


        hour = 0
        ' For example, with TempInt 20 from hour 6 to 22, 16 at the other hours, and the default
        ' day period: day gives TsetPoint 20 and TsetBack 20, so hour stays 0. night gives
        ' TsetBack 16 and hour 7, for hours 0 to 5 and 23.
        If TsetPoint < TBase Then
            TsetPoint = TBase
        End If

        ' Set-back hours are counted only when the set-back lies below the set-point; otherwise
        ' hour stays 0. Values within 0.001 of TsetBack count as equal.
        If TsetBack < TsetPoint Then
            For i = 0 To 23
                Select Case quando
                    Case E_52016_QUANDO.day
                        If i < dayStart OrElse i > dayEnd Then Continue For
                    Case E_52016_QUANDO.we_day

                    Case E_52016_QUANDO.night
                        If i >= dayStart AndAlso i <= dayEnd Then Continue For
                    Case E_52016_QUANDO.we_night

                End Select


                If isDay Then
                    If Me.TempInt(i) < -20 OrElse Math.Abs(Me.TempInt(i) - TsetBack) < 0.001 Then
                        hour += 1
                    End If
                Else
                    If Me.TempInt2(i) < -20 OrElse Math.Abs(Me.TempInt2(i) - TsetBack) < 0.001 Then
                        hour += 1
                    End If
                End If


            Next
        End If

    End Sub

    ''' <summary>
    ''' Sets defaults that ReadXml keeps when a file lacks the matching block: day period 6 to 22,
    ''' TipoVent 2, NumGG and NumGG_Est 2, every summer hour 26, every lighting value 8, and Wp 6.
    ''' </summary>
    Public Sub New()
        Dim i As Integer
        dayStart = 6
        dayEnd = 22

        TipoVent = 2
        NumGG = 2
        NumGG_Est = 2
        For i = 0 To 23
            TempInt2_Est(i) = 26
            TempInt_Est(i) = 26
        Next
        For i = 0 To 11
            OreILL(i) = 8                'default iniziale
        Next
        Wp = 6                      'default iniziale
    End Sub
End Class

End Namespace

' Saves and loads the hourly calculation engine as XML files, and imports hourly climate data.
' WriteXml emits one MotoreOrario element: identifiers and settings, then counted sections for
' climate, input_t, output_t, structures, schedule, results, climatetailored and sonde, then a
' calculation timestamp. Carica reads such a file back through ReadXml, and the CaricaRisultati
' methods then rebuild derived values. File paths come from zone and local GUIDs under
' ClGlobal.folderTemp. The climate importers turn a source file into one shared intermediate CSV,
' which ImportaShadow then loads into climate or climateTailored.
Imports System.Xml
Imports DevComponents.DotNetBar
Imports System.Diagnostics.CodeAnalysis
Imports System.Diagnostics.Eventing
Imports System.Collections.Generic
Imports System.Drawing
Imports System.IO
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.EN_ISO_DIS_52016
Imports TERMOLOG.Computi
Imports TERMOLOG.Strumenti
Imports System.Xml.Serialization

Namespace EN_ISO_DIS_52016

    Partial Public Class clEN_ISO_DIS_52016
#Region "Variables"

#End Region

#Region "Properties"

#End Region

#Region "Costruttore"

#End Region

#Region "Metodi pubblici"

        ''' <summary>
        ''' Because of On Error Resume Next, a statement that throws is skipped and writing carries
        ''' on with the next statement. The method writes the whole MotoreOrario element itself and
        ''' never calls WriteStartDocument.
        ''' </summary>
        Public Sub WriteXml(writer As XmlWriter) Implements IXmlSerializable.WriteXml
            On Error Resume Next
            'scrive solo i valori che variano
            writer.WriteStartElement("MotoreOrario")

            ' GUID_Locale holds LastGUIDLocale. SalvaRisultatiZona uses the same value to choose
            ' between the zone file name and the local file name.
            writer.WriteElementString("GUID", GUID)
            writer.WriteElementString("GUID_UI", GUID_UI)
            writer.WriteElementString("GUIDZona", GUIDZona)
            writer.WriteElementString("GUID_Locale", LastGUIDLocale)

            ' CosaCalcolo is stored as its integer value. Str writes numbers with a '.' decimal
            ' separator whatever the culture, and puts a leading space before non-negative values.
            writer.WriteElementString("CosaCalcolo", CStr(CInt(CosaCalcolo)))
            writer.WriteElementString("TipoDiCalcolo", Str(TipoDiCalcolo))

            writer.WriteElementString("Name", Name)
            writer.WriteElementString("Des", Description)
            writer.WriteElementString("Mod", CStr(ModificaDatiClimatici))
            writer.WriteElementString("ls", CStr(LastZona))
            writer.WriteElementString("tari", CStr(usaTempAria))
            writer.WriteElementString("lat", Str(Longitudine))
            writer.WriteElementString("long", Str(latitudine))
            writer.WriteElementString("tz", CStr(TimeZone))


            writer.WriteElementString("ss", CStr(SoleSemplice))
            writer.WriteElementString("sah", CStr(SettatoAshrae))

            If general IsNot Nothing Then
                general.WriteXml(writer)
            End If

            ' When SalvataggioRidotto is set, or there is no climate, only an empty climate
            ' element with n="0" is written. d and h record the first record's day and hour,
            ' because every record is then written with day and hour set to 0.
            If climate IsNot Nothing AndAlso Not SalvataggioRidotto Then
                writer.WriteStartElement("climate")
                writer.WriteAttributeString("n", climate.Length.ToString)
                writer.WriteAttributeString("d", climate(0).day.ToString)
                writer.WriteAttributeString("h", climate(0).hour.ToString)

                ' These locals carry the previous record's week and year. Each record is compared
                ' with them and is restored from them after it is written.
                Dim week As Integer = climate(0).week
                Dim year As Integer = climate(0).year
                Dim day As Integer = climate(0).day
                Dim hour As Integer = climate(0).hour

                For i As Integer = 0 To climate.Length - 1
                    ' From the second record on, week and year are zeroed when they equal the
                    ' previous record's values. For weeks 1,1,2, the records are written with
                    ' weeks 1,0,2.
                    If i > 0 And week = climate(i).week Then climate(i).week = 0
                    If i > 0 And year = climate(i).year Then climate(i).year = 0

                    ' The day and hour are kept before zeroing so that the in-memory record can be
                    ' put back unchanged after writing.
                    day = climate(i).day
                    climate(i).day = 0

                    hour = climate(i).hour
                    climate(i).hour = 0

                    climate(i).WriteXml(writer)

                    ' Restoring after the write leaves the climate array as it was before WriteXml
                    ' was called. A zeroed week or year gets back the previous record's value,
                    ' which equalled it.
                    If climate(i).week = 0 Then climate(i).week = week
                    If climate(i).year = 0 Then climate(i).year = year
                    climate(i).day = day
                    climate(i).hour = hour

                    ' The restored values become the comparison basis for the next record.
                    week = climate(i).week
                    year = climate(i).year
                Next
                writer.WriteEndElement()
            Else
                writer.WriteStartElement("climate")
                writer.WriteAttributeString("n", "0")
                writer.WriteEndElement()
            End If

            ' input_t is always written as an empty section with n="0", so its contents are never
            ' saved.
            writer.WriteStartElement("input_t")
            writer.WriteAttributeString("n", "0")
            writer.WriteEndElement()

            ' output_t is written in full even when SalvataggioRidotto is set.
            If output_t IsNot Nothing Then
                writer.WriteStartElement("output_t")
                writer.WriteAttributeString("n", output_t.Length.ToString)
                For i As Integer = 0 To output_t.Length - 1
                    output_t(i).WriteXml(writer)
                Next
                writer.WriteEndElement()
            Else
                writer.WriteStartElement("output_t")
                writer.WriteAttributeString("n", "0")
                writer.WriteEndElement()
            End If

            If structures IsNot Nothing Then
                writer.WriteStartElement("structures")
                writer.WriteAttributeString("n", structures.Count.ToString)
                For i As Integer = 0 To structures.Count - 1
                    structures(i).WriteXml(writer)
                Next
                writer.WriteEndElement()
            Else
                writer.WriteStartElement("structures")
                writer.WriteAttributeString("n", "0")
                writer.WriteEndElement()
            End If


            ' The schedule uses the same week, year, day and hour encoding as climate. It is also
            ' dropped when SalvataggioRidotto is set.
            If schedule IsNot Nothing AndAlso Not SalvataggioRidotto Then
                writer.WriteStartElement("schedule")
                writer.WriteAttributeString("n", schedule.Length.ToString)
                writer.WriteAttributeString("d", schedule(0).day.ToString)
                writer.WriteAttributeString("h", schedule(0).hour.ToString)

                Dim week As Integer = schedule(0).week
                Dim year As Integer = schedule(0).year
                Dim day As Integer = schedule(0).day
                Dim hour As Integer = schedule(0).hour

                For i As Integer = 0 To schedule.Length - 1
                    ' An entry that is Nothing produces no element, yet n still counts it. It also
                    ' leaves week and year as they were for the next comparison.
                    If schedule(i) Is Nothing Then Continue For

                    If i > 0 And week = schedule(i).week Then schedule(i).week = 0
                    If i > 0 And year = schedule(i).year Then schedule(i).year = 0

                    day = schedule(i).day
                    schedule(i).day = 0

                    hour = schedule(i).hour
                    schedule(i).hour = 0

                    schedule(i).WriteXml(writer)


                    If schedule(i).week = 0 Then schedule(i).week = week
                    If schedule(i).year = 0 Then schedule(i).year = year
                    schedule(i).day = day
                    schedule(i).hour = hour
                    week = schedule(i).week
                    year = schedule(i).year
                Next

                writer.WriteEndElement()
            Else
                writer.WriteStartElement("schedule")
                writer.WriteAttributeString("n", "0")
                writer.WriteEndElement()
            End If

            ' Values is written under the element name results, with one child per entry.
            If Values IsNot Nothing Then
                writer.WriteStartElement("results")
                writer.WriteAttributeString("n", Values.Count.ToString)
                For i As Integer = 0 To Values.Count - 1
                    Values(i).WriteXml(writer)
                Next
                writer.WriteEndElement()
            Else
                writer.WriteStartElement("results")
                writer.WriteAttributeString("n", "0")
                writer.WriteEndElement()
            End If

            ' climateTailored follows the same encoding and the same SalvataggioRidotto rule as
            ' climate.
            If climateTailored IsNot Nothing AndAlso Not SalvataggioRidotto Then
                writer.WriteStartElement("climatetailored")
                writer.WriteAttributeString("n", climateTailored.Length.ToString)
                writer.WriteAttributeString("d", climateTailored(0).day.ToString)
                writer.WriteAttributeString("h", climateTailored(0).hour.ToString)

                Dim week As Integer = climateTailored(0).week
                Dim year As Integer = climateTailored(0).year
                Dim day As Integer = climateTailored(0).day
                Dim hour As Integer = climateTailored(0).hour

                For i As Integer = 0 To climateTailored.Length - 1
                    If i > 0 And week = climateTailored(i).week Then climateTailored(i).week = 0
                    If i > 0 And year = climateTailored(i).year Then climateTailored(i).year = 0

                    day = climateTailored(i).day
                    climateTailored(i).day = 0

                    hour = climateTailored(i).hour
                    climateTailored(i).hour = 0

                    climateTailored(i).WriteXml(writer)

                    If climateTailored(i).week = 0 Then climateTailored(i).week = week
                    If climateTailored(i).year = 0 Then climateTailored(i).year = year
                    climateTailored(i).day = day
                    climateTailored(i).hour = hour

                    week = climateTailored(i).week
                    year = climateTailored(i).year
                Next
                writer.WriteEndElement()
            Else
                writer.WriteStartElement("climatetailored")
                writer.WriteAttributeString("n", "0")
                writer.WriteEndElement()
            End If


            ' Sonde is read with no Nothing check. Each dictionary entry becomes one snd element,
            ' with k holding its integer key and n its probe count.
            writer.WriteStartElement("sonde")
            writer.WriteAttributeString("n", Sonde.Count.ToString)

            ' An explicit enumerator walks the dictionary. It is disposed once the loop ends.
            Dim en As Dictionary(Of Integer, clEN_ISO_DIS_52016_Probes).Enumerator
            en = Sonde.GetEnumerator
            While en.MoveNext
                writer.WriteStartElement("snd")
                writer.WriteAttributeString("n", en.Current.Value.Count.ToString)
                writer.WriteAttributeString("k", CStr(en.Current.Key))
                For i As Integer = 0 To en.Current.Value.Count - 1
                    writer.WriteStartElement("s")
                    ' Each probe field is written as a short attribute only when it is nonzero. An
                    ' absent attribute therefore stands for 0, and a probe with all zeros becomes
                    ' an empty s element.
                    If en.Current.Value(i).asoleli <> 0 Then writer.WriteAttributeString("a", Str(en.Current.Value(i).asoleli))
                    If en.Current.Value(i).extraF <> 0 Then writer.WriteAttributeString("e", Str(en.Current.Value(i).extraF))
                    If en.Current.Value(i).Fi_int_a <> 0 Then writer.WriteAttributeString("f1", Str(en.Current.Value(i).Fi_int_a))
                    If en.Current.Value(i).Fi_sol_zi <> 0 Then writer.WriteAttributeString("f2", Str(en.Current.Value(i).Fi_sol_zi))
                    If en.Current.Value(i).Fsh <> 0 Then writer.WriteAttributeString("f3", Str(en.Current.Value(i).Fsh))
                    If en.Current.Value(i).Hksol <> 0 Then writer.WriteAttributeString("h", Str(en.Current.Value(i).Hksol))
                    If en.Current.Value(i).IsoleliDiff <> 0 Then writer.WriteAttributeString("i1", Str(en.Current.Value(i).IsoleliDiff))
                    If en.Current.Value(i).IsoleliDir <> 0 Then writer.WriteAttributeString("i2", Str(en.Current.Value(i).IsoleliDir))
                    If en.Current.Value(i).Passo <> 0 Then writer.WriteAttributeString("p", Str(en.Current.Value(i).Passo))
                    If en.Current.Value(i).Teta_nodoEst <> 0 Then writer.WriteAttributeString("t1", Str(en.Current.Value(i).Teta_nodoEst))
                    If en.Current.Value(i).T_int_r_mn <> 0 Then writer.WriteAttributeString("t2", Str(en.Current.Value(i).T_int_r_mn))
                    If en.Current.Value(i).Wksol <> 0 Then writer.WriteAttributeString("w", Str(en.Current.Value(i).Wksol))
                    writer.WriteEndElement()
                Next

                writer.WriteEndElement()
            End While

            en.Dispose()

            writer.WriteEndElement()

            ' The local time is written as day/month/year with zero padding, but the hour and
            ' minute are not padded. For example, 9:05 on 3 March 2024 is written as 03/03/2024
            ' 9:5.
            writer.WriteElementString("DataCalcolo", Date.Now.Day.ToString("00") & "/" & Date.Now.Month.ToString("00") & "/" & Date.Now.Year.ToString("0000") & " " & Date.Now.Hour & ":" & Date.Now.Minute)

            ' Closes the MotoreOrario element opened at the start.
            writer.WriteEndElement()
        End Sub

        ''' <summary>
        ''' Returns only Name and Des without loading the whole file. Both come back as empty
        ''' strings when the file is missing or its root is not MotoreOrario.
        ''' </summary>
        Public Shared Sub GetFileInfo(filename As String, ByRef name As String, ByRef description As String)
            On Error Resume Next
            name = ""
            description = ""
            If Not File.Exists(filename) Then Exit Sub
            On Error Resume Next
            Dim strm_reader As New StreamReader(filename)
            Dim xml_reader As New XmlTextReader(strm_reader)
            ' A new reader has an empty Name until its first Read. Files written by Salva have no
            ' XML declaration, so this Read lands on the root element.
            If xml_reader.Name = "" Then xml_reader.Read()
            If xml_reader.Name = "MotoreOrario" Then
                xml_reader.ReadStartElement("MotoreOrario")
                ' This relies on WriteXml's order: GUID comes first, ReadToFollowing skips ahead
                ' to Name, and Des follows Name immediately.
                xml_reader.ReadElementString("GUID")
                xml_reader.ReadToFollowing("Name")
                name = xml_reader.ReadElementString("Name")
                description = xml_reader.ReadElementString("Des")
            End If
            xml_reader.Close()
            strm_reader.Close()


        End Sub

        ''' <summary>
        ''' The argument may be an .xml file path or a folder. For a folder, MotoreOrario.xml inside
        ''' it is used. False is returned only when the file is missing; once the file exists, the
        ''' result is True even if ReadXml raised an error that was resumed past.
        ''' </summary>
        Public Function Carica(nomeOFolder As String) As Boolean
            If Not nomeOFolder.ToLower.EndsWith(".xml") Then nomeOFolder = Path.Combine(nomeOFolder, "MotoreOrario.xml")
            If Not File.Exists(nomeOFolder) Then Return False
            On Error Resume Next
            Dim strm_reader As New StreamReader(nomeOFolder)
            Dim xml_reader As New XmlTextReader(strm_reader)
            Me.ReadXml(xml_reader)
            xml_reader.Close()
            strm_reader.Close()
            Return True
        End Function
        ''' <summary>
        ''' Any existing file is deleted first. The output_t records are then written one after
        ''' another through salvaBinario, with no header or count before them.
        ''' </summary>
        Public Sub salvaRisultatiBinario(nomefile As String)
            On Error Resume Next
            If File.Exists(nomefile) Then File.Delete(nomefile)
            Dim binary_writer As BinaryWriter
            Dim strm_wr As New System.IO.FileStream(nomefile, FileMode.OpenOrCreate, FileAccess.Write)
            binary_writer = New BinaryWriter(strm_wr)
            binary_writer.BaseStream.Seek(0, SeekOrigin.Begin)
            For Each out As clEN_ISO_DIS_52016_Output_t In output_t
                out.salvaBinario(binary_writer)
            Next
            binary_writer.Close()
            strm_wr.Close()
        End Sub
        ''' <summary>
        ''' There is no error handling here, so exceptions from opening or writing the file reach
        ''' the caller. The XML writer is closed before the stream writer.
        ''' </summary>
        Public Sub Salva(nome As String)
            Dim strm_wr As New System.IO.StreamWriter(nome)
            Dim xml_wr As New System.Xml.XmlTextWriter(strm_wr)
            WriteXml(xml_wr)
            xml_wr.Close()

            strm_wr.Close()
        End Sub
        ''' <summary>
        ''' Gives the zone result file's last-write time as an OLE Automation date, in days since 30
        ''' December 1899. It gives 0 when the file does not exist.
        ''' </summary>
        Public Function getData(GUID As String) As Double
            Dim nomeFile As String = NomeFileCalcoloZona(GUID)
            If File.Exists(nomeFile) Then
                Return File.GetLastWriteTime(nomeFile).ToOADate
            Else
                Return 0
            End If
        End Function
        ''' <summary>
        ''' After a successful load, the daily means, annual values and statistics are rebuilt from
        ''' the loaded data, in this fixed order. False is returned without running them when Carica
        ''' finds no file.
        ''' </summary>
        Public Function CaricaRisultatiZona(GUID As String) As Boolean
            Dim nomeFile As String = NomeFileCalcoloZona(GUID)
            If Not Carica(nomeFile) Then Return False

            MedieGiornaliere()
            ValoriAnnuali()
            Stat()
            Return True
        End Function
        ''' <summary>
        ''' Same as CaricaRisultatiZona, but for the file of one local within a zone.
        ''' </summary>
        Public Function CaricaRisultatiLocale(GUIDZR As String, GUIDLoc As String) As Boolean
            Dim nomeFile As String = NomeFileCalcoloLocale(GUIDZR, GUIDLoc)
            If Not Carica(nomeFile) Then Return False

            MedieGiornaliere()
            ValoriAnnuali()
            Stat()
            Return True
        End Function
        ''' <summary>
        ''' Saves to the local file when LastGUIDLocale is set, otherwise to the zone file. For
        ''' example, GUIDZona "A" with LastGUIDLocale "B" gives MotoreOrario_ZR_A_B.xml in
        ''' folderTemp, the same path CaricaRisultatiLocale("A", "B") reads.
        ''' </summary>
        Public Sub SalvaRisultatiZona()
            Dim nomeFile As String
            If LastGUIDLocale = "" Then
                nomeFile = NomeFileCalcoloZona(GUIDZona)
            Else
                nomeFile = NomeFileCalcoloLocale(GUIDZona, LastGUIDLocale)
            End If

            Salva(nomeFile)
        End Sub
        ''' <summary>
        ''' Uses the same rule as SalvaRisultatiZona: an empty GUIDLocale means the zone file,
        ''' anything else means the local file.
        ''' </summary>
        Public Shared Function EsisteCalcoloZona(GUID As String, Optional GUIDLocale As String = "") As Boolean
            On Error Resume Next
            Dim nome As String
            If GUIDLocale = "" Then
                nome = NomeFileCalcoloZona(GUID)
            Else
                nome = NomeFileCalcoloLocale(GUID, GUIDLocale)
            End If
            Return File.Exists(nome)
        End Function
        ''' <summary>
        ''' Deletes the file chosen by the same zone or local rule. A missing file is simply left
        ''' alone.
        ''' </summary>
        Public Shared Sub EliminaCalcoloZona(GUID As String, Optional GUIDLocale As String = "")
            On Error Resume Next
            Dim nome As String
            If GUIDLocale = "" Then
                nome = NomeFileCalcoloZona(GUID)
            Else
                nome = NomeFileCalcoloLocale(GUID, GUIDLocale)
            End If
            If File.Exists(nome) Then File.Delete(nome)
        End Sub

        ''' <summary>
        ''' Every zone and local file lives in ClGlobal.folderTemp. A zone file name is a prefix of
        ''' the names of its locals' files.
        ''' </summary>
        Public Shared Function NomeFileCalcoloZona(GUID As String) As String
            Return Path.Combine(ClGlobal.folderTemp, String.Format("MotoreOrario_ZR_{0}.xml", GUID))
        End Function
        Public Shared Function NomeFileCalcoloLocale(GUIDZR As String, GUIDLoc As String) As String
            Return Path.Combine(ClGlobal.folderTemp, String.Format("MotoreOrario_ZR_{0}_{1}.xml", GUIDZR, GUIDLoc))
        End Function

        ''' <summary>
        ''' A per-comune XML climate file, when present, is loaded with CaricaClima. Otherwise the
        ''' climate is rebuilt from the province's TERMOLOG CSV as non-tailored data. Saving happens
        ''' only when salvaMotore is set and folderTemp is not empty.
        ''' </summary>
        Public Sub ImportaDatiClimatici(comune As Elementi.Comune, Optional salvaMotore As Boolean = True)
            On Error Resume Next
            Dim nome As String = GetXML_DatiClimatici(comune.GUID)
            If File.Exists(nome) Then
                CaricaClima(nome)  'Carica la versione XML con gli stessi dati
                If salvaMotore AndAlso Not String.IsNullOrEmpty(ClGlobal.folderTemp) Then
                    ' Path.Combine with a single argument returns it unchanged, so the climate is
                    ' saved to ClGlobal.File_ClimaMotoreH.
                    Dim nomeOrario As String = Path.Combine(ClGlobal.File_ClimaMotoreH)
                    SalvaClima(nomeOrario, True, False)
                End If

            Else
                ImportaDatiDaTermolog(
                         comune.Stazione.Provincia,
                         comune.Latitudine_sessagesimale,
                         comune.Longitudine_sessagesimale,
                         comune.Altezza,
                         comune.Stazione.Altezza,
                         comune.ZonaGeografica, False)
            End If

            ' The whole engine is then saved to File_MotoreH through Salva, whichever source the
            ' climate came from.
            If salvaMotore AndAlso Not String.IsNullOrEmpty(ClGlobal.folderTemp) Then
                Dim nomeOrario As String = Path.Combine(ClGlobal.File_MotoreH)
                Salva(nomeOrario)
            End If
        End Sub

        ''' <summary>
        ''' Known city names are matched case-insensitively to fixed file names. Any other name
        ''' becomes its lowercase form plus .epw, so "Roma" gives roma.epw. The result is always
        ''' under Folder_Eseguibile_Archivi, and the file is not checked for existence.
        ''' </summary>
        Public Shared Function GetEPW(comune As String) As String
            Dim res As String = ""
            Select Case comune.ToLower
                Case "abu dhabi" : res = "ARE_Abu.Dhabi.412170_IWEC.epw"
                Case "sydney" : res = "AUS_NSW.Sydney.947680_RMY.epw"
                Case "minsk" : res = "BLR_Minsk.268500_IWEC.epw"
                Case "sao paulo" : res = "BRA_Sao.Paulo-Congonhas.837800_SWERA.epw"
                Case "winnipeg" : res = "CAN_MB_Winnipeg.718520_CWEC.epw"
                Case "punta arenas" : res = "CHL_Punta.Arenas.859340_IWEC.epw"
                Case "hong kong" : res = "CHN_Hong.Kong.SAR.450070_CityUHK.epw"
                Case "huimin xian" : res = "CHN_Shandong.Huimin.Xian.547250_CSWD.epw"
                Case "bogota" : res = "COL_Bogota.802220_IWEC.epw"
                Case "sancti spiritus" : res = "CUB_Sancti.Spiritus.783490_SWERA.epw"
                Case "berlini" : res = "DEU_Berlin.103840_IWEC.epw"
                Case "madrid" : res = "ESP_Madrid.082210_SWEC.epw"
                Case "paris" : res = "FRA_Paris.Orly.071490_IWEC.epw"
                Case "london" : res = "GBR_London.Gatwick.037760_IWEC.epw"
                Case "debrecen" : res = "HUN_Debrecen.128820_IWEC.epw"
                Case "new delhi" : res = "IND_New.Delhi.421820_ISHRAE.epw"
                Case "reykjavik" : res = "ISL_Reykjavik.040300_IWEC.epw"
                Case "tokio" : res = "JPN_Tokyo.Hyakuri.477150_IWEC.epw"
                Case "casablanca" : res = "MAR_Casablanca.Nouasser.601560_IWEC.epw"
                Case "amsterdam" : res = "NLD_Amsterdam.062400_IWEC.epw"
                Case "lisboa" : res = "PRT_Lisboa.085360_INETI.epw"
                Case "moscow" : res = "RUS_Moscow.276120_IWEC.epw"
                Case "singapore" : res = "SGP_Singapore.486980_IWEC.epw"
                Case "los angeles" : res = "USA_CA_Los.Angeles.Intl.AP.722950_TMY.epw"
                Case "new york" : res = "USA_NY_New.York-Central.Park.725033_TMY3.epw"
                Case "johannesburg" : res = "ZAF_Johannesburg.683680_IWEC.epw"
                Case Else
                    res = comune.ToLower + ".epw"
            End Select
            res = Path.Combine(Programma.Folder_Eseguibile_Archivi, res)
            Return res
        End Function
        ''' <summary>
        ''' Every importer converts its source into this one fixed file before ImportaShadow reads
        ''' it.
        ''' </summary>
        Public Shared Function GetCSV_Intermedio() As String
            Return Path.Combine(Programma.Folder_Archivi, "importa_dati_ora.csv")
        End Function

        ''' <summary>
        ''' An empty or Nothing GUID maps to comune_vuoto.xml. As a side effect, the "Dati
        ''' climatici" folder is created when it is missing.
        ''' </summary>
        Public Shared Function GetXML_DatiClimatici(guidComune As String) As String
            If String.IsNullOrEmpty(guidComune) Then guidComune = "comune_vuoto"
            Dim dir As String = Path.Combine(Programma.Folder_Archivi, "Dati climatici")
            If Not Directory.Exists(dir) Then Directory.CreateDirectory(dir)
            Dim nomeFile As String = Path.Combine(dir, guidComune & ".xml")
            Return nomeFile
        End Function

        Public Sub ImportaDatiDaTermolog(
                  nomeProvincia As String,
                      latitudine As Double,
                      longitudine As Double,
                      Altezza As Double,
                      AltezzaStazione As Double,
                      zonaGeografica As String,
                      tailored As Boolean)
            ' climate is cleared first. If the province CSV is missing, the method therefore
            ' returns with climate set to Nothing.
            On Error Resume Next

            climate = Nothing

            Dim nomecsv As String = GetCSV_Intermedio()
            ' The TERMOLOG source is a CSV named after the province, in the executable's archive
            ' folder.
            Dim nomeFileTermlogR As String = Path.Combine(Programma.Folder_Eseguibile_Archivi, nomeProvincia & ".csv")
            If Not File.Exists(nomeFileTermlogR) Then Exit Sub
            Dim an As Double
            ' The temperature gradient depends on the geographic zone, and an starts at 0 when
            ' passed to the conversion.
            Dim fdt As Double = Elementi.Comune.Calcola_GradienteTemperatura(zonaGeografica)
            clEN_ISO_DIS_52016_Climate.TrasformaDaTERMOLOG(nomecsv, nomeFileTermlogR, latitudine, longitudine, an, Altezza, AltezzaStazione, fdt)


            ' ImportaShadow loads the intermediate CSV into climate or climateTailored, depending
            ' on tailored. The intermediate file is then deleted.
            ImportaShadow(nomecsv, tailored)
            If File.Exists(nomecsv) Then File.Delete(nomecsv)
        End Sub

        ''' <summary>
        ''' Returns Nothing when the file is missing or does not end in .epw. Otherwise it returns
        ''' the Comune built by TrasformaDaEPW, with DatiClimaticiOrari set from a Clone of
        ''' whichever climate array was filled. Unlike ImportaDatiDaTermolog, this method leaves the
        ''' intermediate CSV in place.
        ''' </summary>
        Public Function ImportaDatiDaEnergyPlus(filenameEPW As String, Optional ricalcolaDirettaDiffusa As Boolean = False, Optional ByRef progress As DevComponents.DotNetBar.Controls.ProgressBarX = Nothing, Optional anno As Integer = 2010, Optional Tailored As Boolean = False) As Elementi.Comune
            On Error Resume Next
            If Not File.Exists(filenameEPW) Then Return Nothing
            Dim nomecsv As String = GetCSV_Intermedio()

            Dim com As Elementi.Comune = Nothing
            If filenameEPW.ToLower.EndsWith(".epw") Then
                com = clEN_ISO_DIS_52016_Climate.TrasformaDaEPW(nomecsv, filenameEPW, 0.2, ricalcolaDirettaDiffusa, progress, anno)

                ImportaShadow(nomecsv, Tailored)
                If Tailored Then
                    com.DatiClimaticiOrari = climateTailored.Clone
                Else
                    com.DatiClimaticiOrari = climate.Clone
                End If
                com.DatiClimaticiOrariDaFile = True

            End If

            Return com
        End Function

        ''' <summary>
        ''' Follows the same pattern as ImportaDatiDaEnergyPlus for files ending in .csv. The caller
        ''' supplies the comune name, coordinates and time zone, which defaults to 1. Any other
        ''' extension returns Nothing, and no existence check is made before conversion.
        ''' </summary>
        Public Function ImportaDatiDaENISOCSV(
                          filenameCSV As String,
                          nomeComune As String,
                          latitudine As Double, longitudine As Double,
                          Optional timezone As Double = 1,
                          Optional ricalcolaMensili As Boolean = False,
                          Optional ByRef progress As DevComponents.DotNetBar.Controls.ProgressBarX = Nothing, Optional Tailored As Boolean = False) As Elementi.Comune

            On Error Resume Next
            Dim nomecsv As String = GetCSV_Intermedio()

            Dim com As Elementi.Comune = Nothing
            If filenameCSV.ToLower.EndsWith(".csv") Then

                com = clEN_ISO_DIS_52016_Climate.TrasformaDaCSV(nomecsv, filenameCSV, nomeComune, latitudine, longitudine, 0.2, timezone, ricalcolaMensili, progress)


                ImportaShadow(nomecsv, Tailored)
                If Tailored Then
                    com.DatiClimaticiOrari = climateTailored.Clone
                Else
                    com.DatiClimaticiOrari = climate.Clone
                End If
                com.DatiClimaticiOrariDaFile = True
            End If

            Return com
        End Function

#End Region

    End Class

End Namespace

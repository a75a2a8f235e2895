' Writes a zone object's data as XML elements and provides shared helpers for the zone tables of
' the report database. WriteXml walks the object top-down, writing the scalar fields, nested
' sections, the lighting input, each Locale element and the EN ISO DIS 52016 inputs. CopiaCapacita
' and CopiaServizi build one UPDATE text per zone id, run the texts in order on a single command,
' and then close the connection. CalcolaCapacità turns five construction choice indexes into a
' capacity value. UmDeum_TipoAttivita_DaIndex_aEnum turns an activity combo index into an enum
' member, and the meaning of the index depends on the zone classification.
#Region "Imports"

Imports System.Xml
Imports System.Xml.Serialization
Imports Jayrock

Imports TERMOLOG.Archivi.Edificio.clCollezioneLocali_11300
Imports TERMOLOG.Archivi.clZR_INPUT_EN_ISO_DIS_52016

Imports TERMOLOG.Strumenti.Programma
Imports TERMOLOG.Archivi.clProgetto

Imports LOGICAL.ArchivioBase
Imports LOGICAL.ArchivioBase.modUtil

Imports System.Data.SqlServerCe
Imports TERMOLOG.Archivi.clZonaRiscaldata_11300
#End Region

Namespace Edificio
    Partial Public Class clZonaRiscaldata_11300
        Implements ICloneable

#Region "Member Variables"
#End Region

#Region "Methods"


        ''' <summary>
        ''' Streams the zone into an already open XmlWriter as a flat run of elements, with a few
        ''' grouping elements. The caller must have opened the enclosing element and must close it
        ''' afterwards, because this method only writes children. Each Locale element is filled by
        ''' the room's own WriteXml, so the whole zone subtree comes out in one pass.
        ''' </summary>
        Sub WriteXml(writer As XmlWriter)

            ' A statement that throws is skipped and writing continues with the next one. A bad
            ' value therefore drops only its own element (or part of a group) from the output
            ' instead of aborting the whole zone.
            On Error Resume Next

            ' The identity fields come first. Numeric ones pass through Str, which always uses a
            ' period as the decimal separator whatever the current culture.
            writer.WriteElementString("nomeDB", nomeDB)
            writer.WriteElementString("Id", Str(Id))
            writer.WriteElementString("GUID_UI", GUID_UI)
            writer.WriteElementString("GUID", GUID)
            writer.WriteElementString("Descrizione", Descrizione)
            writer.WriteElementString("Classificazione", Str(Classificazione))
            writer.WriteElementString("SubClassificazione", Str(SubClassificazione))

            writer.WriteElementString("boolGeometriaGrafica", Str(boolGeometriaGrafica))
            ' Areas and volumes are rendered by Format with grouping and two decimals before Str.
            ' Under an en-US culture, 1234.5 becomes "1,234.50". Heights and temperatures below
            ' use one decimal.
            writer.WriteElementString("VolumeNetto", Str(Format(VolumeNetto, "#,##0.00")))
            writer.WriteElementString("VolumeLordo", Str(Format(VolumeLordo, "#,##0.00")))
            writer.WriteElementString("SupUtile", Str(Format(SupUtile, "#,##0.00")))
            writer.WriteElementString("SupLorda", Str(Format(SupLorda, "#,##0.00")))
            writer.WriteElementString("HMediaNetta", Str(Format(HMediaNetta, "#,##0.0")))
            writer.WriteElementString("HMediaLorda", Str(Format(HMediaLorda, "#,##0.0")))
            writer.WriteElementString("TempIntRiscaldamento", Str(Format(TempIntRiscaldamento, "#,##0.0")))
            writer.WriteElementString("TempIntRaffrescamento", Str(Format(TempIntRaffrescamento, "#,##0.0")))

            writer.WriteElementString("Umidita_Estiva", Str(Format(Umidita_Estiva, "#,##0.00")))
            writer.WriteElementString("Umidita_Invernale", Str(Format(Umidita_Invernale, "#,##0.00")))
            ' The "#,##0" pattern drops the decimals, so this value is rounded to an integer in
            ' the output.
            writer.WriteElementString("StrutturaPortante", Str(Format(StrutturaPortante, "#,##0")))
            writer.WriteElementString("OggettoCertificazione", Str(Format(OggettoCertificazione, "#,##0.00")))
            ' The element name is QInt, not the field name QInt_2012_e_DIAGNOSI. Code that reads
            ' this XML must look up QInt.
            writer.WriteElementString("QInt", Str(Format(QInt_2012_e_DIAGNOSI, "#,##0.00")))

            ' The humidification flags and the mass flow sit inside a Trasmissione_Ventilazione
            ' wrapper. The mass flow is written under the name UmDeum_PortataMassica_NCoperti,
            ' although it comes from UmDeum_PortataMassica.
            writer.WriteStartElement("Trasmissione_Ventilazione")
            writer.WriteElementString("boolUmidificazione_Presente", Str(boolUmidificazione_Presente))
            writer.WriteElementString("boolDeumidificazione_Presente", Str(boolDeumidificazione_Presente))
            writer.WriteElementString("boolUmDeum_Dettagliata", Str(boolUmDeum_Dettagliata))
            writer.WriteElementString("UmDeum_PortataMassica_NCoperti", Str(UmDeum_PortataMassica))
            writer.WriteEndElement()

            ' Perdite is written as an empty element with no children, so the section is always
            ' present in the structure.
            writer.WriteStartElement("Perdite")
            writer.WriteEndElement()

            ' The hot-water values are grouped under ACS. tetaO is evaluated for progettoCorrente
            ' at write time rather than read from a stored field. Qh_w_kWh takes its value from
            ' Qh_w_kWh_2012_e_DIAGNOSI and is rounded to an integer by "#,##0".
            writer.WriteStartElement("ACS")
            writer.WriteElementString("Teta_w_avg_w", Str(Format(Teta_w_avg_w, "#,##0")))
            writer.WriteElementString("tetaEr", Str(Format(tetaEr, "#,##0.00")))
            writer.WriteElementString("tetaO", Str(Format(tetaO(progettoCorrente), "#,##0.00")))
            writer.WriteElementString("Qh_w_kWh", Str(Format(Qh_w_kWh_2012_e_DIAGNOSI, "#,##0")))
            writer.WriteEndElement()

            ' FabbisogniAusiliariElettrici is likewise written empty, only as a placeholder
            ' element.
            writer.WriteStartElement("FabbisogniAusiliariElettrici")
            writer.WriteEndElement()

            writer.WriteElementString("boolIlluminazionePresente", Str(boolIlluminazionePresente))
            writer.WriteElementString("boolIlluminazionePresente_DiZona", Str(boolIlluminazionePresente_DiZona))


            ' A new XmlSerializer for cl_INPUT_Illuminazione is built on every call and writes
            ' Illuminazione into the same writer. The serializer chooses the element name for the
            ' lighting block itself.
            Dim xmlI As XmlSerializer = New XmlSerializer(GetType(cl_INPUT_Illuminazione))
            xmlI.Serialize(writer, Illuminazione)

            ' Each room in collLocali gets its own Locale wrapper, and the room writes only the
            ' inner content. The rooms appear in the collection's enumeration order, and an empty
            ' collection writes no Locale element.
            For Each locale As clLocale_11300 In collLocali
                writer.WriteStartElement("Locale")
                locale.WriteXml(writer)
                writer.WriteEndElement()
            Next



            ' These are the five construction choices that CopiaCapacita also writes and that
            ' CalcolaCapacità takes as input. The "0" pattern writes them as plain integers with
            ' no grouping.
            writer.WriteElementString("cmbIntonaco_11300", Str(Format(cmbIntonaco_11300, "0")))
            writer.WriteElementString("cmbIsolamento_11300", Str(Format(cmbIsolamento_11300, "0")))
            writer.WriteElementString("cmbParetiEsterne_11300", Str(Format(cmbParetiEsterne_11300, "0")))
            writer.WriteElementString("cmbPavimenti_11300", Str(Format(cmbPavimenti_11300, "0")))
            writer.WriteElementString("cmbNPiani_11300", Str(Format(cmbNPiani_11300, "0")))
            ' The remaining combo values and fRH go straight through Str without a Format pattern,
            ' so they keep their full precision.
            writer.WriteElementString("cmbClasseSchermatura", Str(cmbClasseSchermatura))
            writer.WriteElementString("cmbTipoCostruzione", Str(cmbTipoCostruzione))
            writer.WriteElementString("cmbMassaEdificio", Str(cmbMassaEdificio))
            writer.WriteElementString("cmbCadutaTempAttenuazione", Str(cmbCadutaTempAttenuazione))
            writer.WriteElementString("cmbTempoRipresa", Str(cmbTempoRipresa))
            writer.WriteElementString("fRH", Str(fRH))

            ' The EN ISO DIS 52016 inputs use short element names (dt, f_int, ffV, ...) that
            ' differ from the property names. For example, f_int comes from f_int_c and ffV comes
            ' from FreeFloatingVent_m3. Any reader must use these short names. dt gets
            ' boolDatiTailored through implicit string conversion, not through Str.
            writer.WriteElementString("dt", inEN_ISO_DIS_52016.boolDatiTailored)
            writer.WriteElementString("k_int", Str(inEN_ISO_DIS_52016.k_int))
            writer.WriteElementString("Fiset_min", Str(inEN_ISO_DIS_52016.Fiset_min))
            writer.WriteElementString("Fiset_max", Str(inEN_ISO_DIS_52016.Fiset_max))
            writer.WriteElementString("f_int", Str(inEN_ISO_DIS_52016.f_int_c))
            writer.WriteElementString("f_sol", Str(inEN_ISO_DIS_52016.f_sol_c))
            writer.WriteElementString("f_H", Str(inEN_ISO_DIS_52016.f_H_c))
            writer.WriteElementString("f_C", Str(inEN_ISO_DIS_52016.f_C_c))
            writer.WriteElementString("ffV", Str(inEN_ISO_DIS_52016.FreeFloatingVent_m3))
            ' The unit strings UMVent and UMIGains are written as they are, without Str. They pair
            ' with the ffV and ffG values written just before them.
            writer.WriteElementString("ffVum", inEN_ISO_DIS_52016.UMVent)
            writer.WriteElementString("ffG", Str(inEN_ISO_DIS_52016.FreeFloatingIGains_w))
            writer.WriteElementString("ffGum", inEN_ISO_DIS_52016.UMIGains)
            writer.WriteElementString("ffM", Str(inEN_ISO_DIS_52016.FreeFloatingMoisture))
            writer.WriteElementString("auto", Str(inEN_ISO_DIS_52016.CalcoloAutomatico))

            ' vgen is written only when VentilazioneGenerale is not empty, so an empty value
            ' leaves no element at all.
            If VentilazioneGenerale <> "" Then
                writer.WriteElementString("vgen", VentilazioneGenerale)
            End If

            ' chi appears only when Chiusa is True, where it is written as the converted text of
            ' the Boolean. When Chiusa is False the element is absent.
            If Chiusa Then
                writer.WriteElementString("chi", Chiusa)
            End If

        End Sub

#Region "Funzioni di Utilità"

        ''' <summary>
        ''' Sets the five construction choices and Cm_11300 on several zones of the report database
        ''' found under foldertemp. The ids in lista are paired with the entries of tupla by
        ''' position through count, so tupla must have at least as many entries as lista. For
        ''' example, lista = {4, 9} uses tupla(0) for zone 4 and tupla(1) for zone 9.
        ''' </summary>
        Public Shared Sub CopiaCapacita(lista As List(Of Integer), tupla As List(Of Tuple(Of Integer, Integer, Integer, Integer, Integer, Double)), foldertemp As String)
            ' A failing statement is skipped. A statement that fails while building or executing a
            ' query does not stop the remaining zones from being processed.
            On Error Resume Next

            Dim connection As SqlCeConnection
            ' A writable connection to the current report database is obtained from the helper for
            ' the given temporary folder. This same connection is used for every statement and
            ' closed at the end.
            connection = clHelperDBSqlCE.getConnectionWrite(Nome_dbRelazioneCorrente(foldertemp))

            Dim count As Integer
            Dim str As String
            Dim lista_query As List(Of String)
            lista_query = New List(Of String)
            count = 0
            ' All UPDATE texts are collected first and executed only after the loop, so no
            ' statement runs until every zone's text has been built.
            For Each idz As Integer In lista


                ' The zone id is concatenated into the template before formatting, so only
                ' placeholders {0} to {5} remain for String.Format to fill.
                str = "UPDATE ZoneRiscaldate SET cmbIntonaco_11300={0},cmbIsolamento_11300={1},cmbParetiEsterne_11300={2},cmbPavimenti_11300={3},cmbNPiani_11300={4},Cm_11300={5} WHERE idZona=" & idz.ToString

                ' Items 1 to 5 are the integer choice indexes and go in through ToString. Item 6
                ' is a Double and goes through Str, which always writes a period decimal
                ' separator. For example, 112.5 becomes " 112.5", so the SQL literal does not
                ' depend on the current culture.
                str = String.Format(str,
                    tupla(count).Item1.ToString,
                    tupla(count).Item2.ToString,
                    tupla(count).Item3.ToString,
                    tupla(count).Item4.ToString,
                    tupla(count).Item5.ToString,
                                    Str(tupla(count).Item6)
                    )

                lista_query.Add(str)
                count += 1
            Next
            ' One command object is reused, and its CommandText is replaced before each
            ' ExecuteNonQuery. The statements run one by one in the order in which the zones were
            ' listed.
            Using cmd As SqlCeCommand = connection.CreateCommand()
                For Each st As String In lista_query
                    cmd.CommandText = st
                    cmd.ExecuteNonQuery()
                Next
            End Using


            ' The connection is closed explicitly after the Using block has disposed the command.
            connection.Close()


        End Sub

        ''' <summary>
        ''' Copies one shared set of service flags onto every zone in lista. The same listabool
        ''' values apply to all zones, and listabool must hold at least seven entries. Each zone
        ''' produces two UPDATE statements, one on ZoneRiscaldate and one on ZoneRiscaldate2, both
        ''' matched by idZona. For example, lista = {3, 7} yields four statements.
        ''' </summary>
        Public Shared Sub CopiaServizi(lista As List(Of Integer), listabool As List(Of Boolean), foldertemp As String)
            On Error Resume Next
            Dim connection As SqlCeConnection
            ' The connection is opened the same way as in CopiaCapacita and closed after all
            ' statements have run.
            connection = clHelperDBSqlCE.getConnectionWrite(Nome_dbRelazioneCorrente(foldertemp))

            Dim count As Integer
            Dim str As String
            Dim lista_query As List(Of String)

            lista_query = New List(Of String)

            count = 0
            For Each idz As Integer In lista


                ' Entry 0 is written inverted into boolACSassente: True stores 0 and False stores
                ' 1.
                str = "UPDATE ZoneRiscaldate SET boolACSassente={0} WHERE idZona=" & idz.ToString
                str = String.Format(str,
                                    IIf(listabool.Item(0), "0", "1")
                                    )
                lista_query.Add(str)

                ' Entries 1 to 6 map in order to the cooling, lighting, zone lighting,
                ' humidification, dehumidification and zone ventilation columns, with True stored
                ' as 1 and False as 0.
                str = "UPDATE ZoneRiscaldate2 SET boolRaffrescamentoPresente={0},boolIlluminazionePresente={1},boolIlluminazionePresente_DiZona={2},boolUmidificazione_Presente={3},boolDeumidificazione_Presente={4},boolVentilazione_DiZona={5} WHERE idZona=" & idz.ToString
                str = String.Format(str,
                                    IIf(listabool.Item(1), "1", "0"),
                                    IIf(listabool.Item(2), "1", "0"),
                                    IIf(listabool.Item(3), "1", "0"),
                                    IIf(listabool.Item(4), "1", "0"),
                                    IIf(listabool.Item(5), "1", "0"),
                                    IIf(listabool.Item(6), "1", "0")
                                    )
                lista_query.Add(str)
                count += 1
            Next
            ' The statements run in the order in which they were added, so for each zone the
            ' ZoneRiscaldate update runs before its ZoneRiscaldate2 update.
            Using cmd As SqlCeCommand = connection.CreateCommand()
                For Each st As String In lista_query
                    cmd.CommandText = st
                    cmd.ExecuteNonQuery()
                Next
            End Using


            connection.Close()


        End Sub

        ''' <summary>
        ''' Looks up a capacity value from nested Select Case blocks on the five choice indexes;
        ''' nothing is computed by formula. intonaco picks the mass level (0 low, 1 medium), and
        ''' isolamento picks whether insulation is present. paretiesterne is consulted only when
        ''' isolamento is 1, and then pavimento and piani pick the final value. For example,
        ''' (intonaco 1, isolamento 1, paretiesterne 2, pavimento 0, piani 1) returns 135. Any
        ''' combination not listed ends the function without a Return, so it yields 0.
        ''' </summary>
        Public Shared Function CalcolaCapacità(intonaco As Integer, isolamento As Integer, pavimento As Integer, piani As Integer, paretiesterne As Integer) As Single
            On Error Resume Next

            Select Case intonaco
                Case 0
                    'massa bassa
                    Select Case isolamento
                        ' Without insulation the external walls choice is ignored, and only the
                        ' floor type and the storey decide the value.
                        Case 0
                            'isolamento non c'è
                            Select Case pavimento
                                Case 0
                                    'pavimento senza zoccoli
                                    Select Case piani
                                        ' Here the storey index is 0 for ground floor, 1 for
                                        ' intermediate and 2 for top floor. The same coding
                                        ' applies in every branch.
                                        Case 0
                                            'piano terra
                                            Return 75
                                        Case 1
                                            'piano intermedio
                                            Return 75
                                        Case 2
                                            'piano ultimo
                                            Return 85
                                    End Select
                                Case 1
                                    'pavimento con zoccoli
                                    Select Case piani
                                        Case 0
                                            'piano terra
                                            Return 85
                                        Case 1
                                            'piano intermedio
                                            Return 95
                                        Case 2
                                            'piano ultimo
                                            Return 105
                                    End Select
                                Case 2
                                    'pavimento piastrellato
                                    Select Case piani
                                        Case 0
                                            'piano terra
                                            Return 95
                                        Case 1
                                            'piano intermedio
                                            Return 105
                                        Case 2
                                            'piano ultimo
                                            Return 115
                                    End Select
                            End Select
                        ' With insulation, the external walls choice adds a level before the floor
                        ' and storey choices. Under low mass only values 0 and 1 are handled here,
                        ' so paretiesterne = 2 returns 0.
                        Case 1
                            'isolamento c'è
                            Select Case paretiesterne
                                Case 0
                                    'paretiesterne dispsperdenti
                                    Select Case pavimento
                                        Case 0
                                            'pavimento senza zoccoli
                                            Select Case piani
                                                Case 0
                                                    'piano terra
                                                    Return 95
                                                Case 1
                                                    'piano intermedio
                                                    Return 95
                                                Case 2
                                                    'piano ultimo
                                                    Return 95
                                            End Select
                                        Case 1
                                            'pavimento con zoccoli
                                            Select Case piani
                                                Case 0
                                                    'piano terra
                                                    Return 115
                                                Case 1
                                                    'piano intermedio
                                                    Return 115
                                                Case 2
                                                    'piano ultimo
                                                    Return 115
                                            End Select
                                        Case 2
                                            'pavimento piastrellato
                                            Select Case piani
                                                Case 0
                                                    'piano terra
                                                    Return 115
                                                Case 1
                                                    'piano intermedio
                                                    Return 125
                                                Case 2
                                                    'piano ultimo
                                                    Return 135
                                            End Select
                                    End Select
                                ' With no dispersing external walls, the low-mass values rise to
                                ' 135. For example, a tiled floor on an intermediate storey
                                ' returns 135.
                                Case 1
                                    'nessunaparetiesterna
                                    Select Case pavimento
                                        Case 0
                                            'pavimento senza zoccoli
                                            Select Case piani
                                                Case 0
                                                    'piano terra
                                                    Return 105
                                                Case 1
                                                    'piano intermedio
                                                    Return 95
                                                Case 2
                                                    'piano ultimo
                                                    Return 95
                                            End Select
                                        Case 1
                                            'pavimento con zoccoli
                                            Select Case piani
                                                Case 0
                                                    'piano terra
                                                    Return 115
                                                Case 1
                                                    'piano intermedio
                                                    Return 125
                                                Case 2
                                                    'piano ultimo
                                                    Return 125
                                            End Select
                                        Case 2
                                            'pavimento piastrellato
                                            Select Case piani
                                                Case 0
                                                    'piano terra
                                                    Return 125
                                                Case 1
                                                    'piano intermedio
                                                    Return 135
                                                Case 2
                                                    'piano ultimo
                                                    Return 135
                                            End Select
                                    End Select
                            End Select
                    End Select

                ' Medium mass follows the same nesting as low mass, with generally higher values.
                ' The uninsulated case again ignores paretiesterne.
                Case 1
                    'massa media
                    Select Case isolamento
                        Case 0
                            'isolamento non c'è
                            Select Case pavimento
                                Case 0
                                    'pavimento senza zoccoli
                                    Select Case piani
                                        Case 0
                                            'piano terra
                                            Return 105
                                        Case 1
                                            'piano intermedio
                                            Return 105
                                        Case 2
                                            'piano ultimo
                                            Return 105
                                    End Select
                                Case 1
                                    'pavimento con zoccoli
                                    Select Case piani
                                        Case 0
                                            'piano terra
                                            Return 115
                                        Case 1
                                            'piano intermedio
                                            Return 125
                                        Case 2
                                            'piano ultimo
                                            Return 135
                                    End Select
                                Case 2
                                    'pavimento piastrellato
                                    Select Case piani
                                        Case 0
                                            'piano terra
                                            Return 125
                                        Case 1
                                            'piano intermedio
                                            Return 135
                                        Case 2
                                            'piano ultimo
                                            Return 135
                                    End Select
                            End Select
                        ' Under medium mass with insulation, paretiesterne accepts three values:
                        ' 0, 1 and 2.
                        Case 1
                            'isolamento c'è
                            Select Case paretiesterne
                                Case 0
                                    'paretiesterne dispsperdenti
                                    Select Case pavimento
                                        Case 0
                                            'pavimento senza zoccoli
                                            Select Case piani
                                                Case 0
                                                    'piano terra
                                                    Return 125
                                                Case 1
                                                    'piano intermedio
                                                    Return 125
                                                Case 2
                                                    'piano ultimo
                                                    Return 115
                                            End Select
                                        Case 1
                                            'pavimento con zoccoli
                                            Select Case piani
                                                Case 0
                                                    'piano terra
                                                    Return 145
                                                Case 1
                                                    'piano intermedio
                                                    Return 145
                                                Case 2
                                                    'piano ultimo
                                                    Return 145
                                            End Select
                                        Case 2
                                            'pavimento piastrellato
                                            Select Case piani
                                                Case 0
                                                    'piano terra
                                                    Return 145
                                                Case 1
                                                    'piano intermedio
                                                    Return 155
                                                Case 2
                                                    'piano ultimo
                                                    Return 155
                                            End Select
                                    End Select
                                Case 1
                                    'nessunaparetiesterna
                                    Select Case pavimento
                                        Case 0
                                            'pavimento senza zoccoli
                                            Select Case piani
                                                Case 0
                                                    'piano terra
                                                    Return 135
                                                Case 1
                                                    'piano intermedio
                                                    Return 135
                                                Case 2
                                                    'piano ultimo
                                                    Return 125
                                            End Select
                                        Case 1
                                            'pavimento con zoccoli
                                            Select Case piani
                                                Case 0
                                                    'piano terra
                                                    Return 155
                                                Case 1
                                                    'piano intermedio
                                                    Return 155
                                                Case 2
                                                    'piano ultimo
                                                    Return 155
                                            End Select
                                        Case 2
                                            'pavimento piastrellato
                                            Select Case piani
                                                Case 0
                                                    'piano terra
                                                    Return 155
                                                Case 1
                                                    'piano intermedio
                                                    Return 165
                                                Case 2
                                                    'piano ultimo
                                                    Return 165
                                            End Select
                                    End Select
                                ' Only medium mass has the paretiesterne = 2 branch. Its values
                                ' range from 125 to 165, and every floor type other than 0 gives
                                ' 165.
                                Case 2
                                    'unaparetiesterna
                                    Select Case pavimento
                                        Case 0
                                            'pavimento senza zoccoli
                                            Select Case piani
                                                Case 0
                                                    'piano terra
                                                    Return 145
                                                Case 1
                                                    'piano intermedio
                                                    Return 135
                                                Case 2
                                                    'piano ultimo
                                                    Return 125
                                            End Select
                                        Case 1
                                            'pavimento con zoccoli
                                            Select Case piani
                                                Case 0
                                                    'piano terra
                                                    Return 165
                                                Case 1
                                                    'piano intermedio
                                                    Return 165
                                                Case 2
                                                    'piano ultimo
                                                    Return 165
                                            End Select
                                        Case 2
                                            'pavimento piastrellato
                                            Select Case piani
                                                Case 0
                                                    'piano terra
                                                    Return 165
                                                Case 1
                                                    'piano intermedio
                                                    Return 165
                                                Case 2
                                                    'piano ultimo
                                                    Return 165
                                            End Select
                                    End Select
                            End Select
                    End Select

            End Select

        End Function

        ''' <summary>
        ''' Converts an activity combo index into the enum member for the zone's classification. The
        ''' same index means different activities in different classes: index 1 is seated medium
        ''' activity for E_2 but walking for E_4_1. Under E_4_3 the subclassification also decides
        ''' the result. Any classification, subclassification or index not listed falls through
        ''' without a Return, so the function yields the enum's zero value.
        ''' </summary>
        Public Shared Function UmDeum_TipoAttivita_DaIndex_aEnum(classificazione As E_CLASSIFICAZIONE, subclassificazione As E_SUBCLASSIFICAZIONE, indexUmDeum_TipoAttivita As Integer) As E_UMDEUM_TIPO_ATTIVITA
            On Error Resume Next
            ' E_1_x, E_2, E_3 and E_7 share one three-entry list. E_4_1 and E_4_2 share a
            ' two-entry list.
            Select Case classificazione

                Case E_CLASSIFICAZIONE.E_1_1, E_CLASSIFICAZIONE.E_1_2, E_CLASSIFICAZIONE.E_1_3,
                     E_CLASSIFICAZIONE.E_2, E_CLASSIFICAZIONE.E_3, E_CLASSIFICAZIONE.E_7

                    Select Case indexUmDeum_TipoAttivita
                        Case 0
                            '1, 2,3,7
                            'Seduto in attività leggera
                            Return E_UMDEUM_TIPO_ATTIVITA.E_1_E_2_E_3_E_7_Seduto_in_attività_leggera
                        Case 1
                            'Seduto in attività media
                            Return E_UMDEUM_TIPO_ATTIVITA.E_1_E_2_E_3_E_7_Seduto_in_attività_media
                        Case 2
                            'In cammino
                            Return E_UMDEUM_TIPO_ATTIVITA.E_1_E_2_E_3_E_7_In_cammino
                    End Select

                Case E_CLASSIFICAZIONE.E_4_1, E_CLASSIFICAZIONE.E_4_2
                    '4.1/.2
                    Select Case indexUmDeum_TipoAttivita
                        Case 0
                            'Seduto a riposo
                            Return E_UMDEUM_TIPO_ATTIVITA.E_4_1_E_4_2_Seduto_a_riposo
                        Case 1
                            'In cammino
                            Return E_UMDEUM_TIPO_ATTIVITA.E_4_1_E_4_2_In_cammino
                    End Select


                ' For E_4_3 the classification alone is not enough. Restaurants and bars share one
                ' two-entry list, dance halls have their own three-entry list, and other
                ' subclassifications get no match.
                Case E_CLASSIFICAZIONE.E_4_3

                    Select Case subclassificazione
                        Case E_SUBCLASSIFICAZIONE.E_4_3_Ristoranti, E_SUBCLASSIFICAZIONE.E_4_3_Bar

                            Select Case indexUmDeum_TipoAttivita
                                Case 0
                                    'Seduto a riposo
                                    Return E_UMDEUM_TIPO_ATTIVITA.E_4_3_Ristoranti_Bar_Seduto_a_riposo
                                Case 1
                                    'In cammino
                                    Return E_UMDEUM_TIPO_ATTIVITA.E_4_3_Ristoranti_Bar_In_cammino
                            End Select


                        ' For dance halls, index 0 is walking, 1 is moderate dancing and 2 is
                        ' athletic activity.
                        Case E_SUBCLASSIFICAZIONE.E_4_3_Sale_da_ballo_discoteche
                            Select Case indexUmDeum_TipoAttivita

                                Case 0

                                    Return E_UMDEUM_TIPO_ATTIVITA.E_4_3_Sale_da_ballo_discoteche_In_cammino
                                Case 1

                                    Return E_UMDEUM_TIPO_ATTIVITA.E_4_3_Sale_da_ballo_discoteche_Danza_moderata
                                Case 2

                                    Return E_UMDEUM_TIPO_ATTIVITA.E_4_3_Sale_da_ballo_discoteche_Attività_atletica
                            End Select
                    End Select

                ' E_5 has three activities, indexed 0 to 2.
                Case E_CLASSIFICAZIONE.E_5
                    '5
                    Select Case indexUmDeum_TipoAttivita
                        Case 0
                            'In piedi, lavoro leggero
                            Return E_UMDEUM_TIPO_ATTIVITA.E_5_In_piedi_lavoro_leggero
                        Case 1
                            'In cammino
                            Return E_UMDEUM_TIPO_ATTIVITA.E_5_In_cammino
                        Case 2
                            'In movimento
                            Return E_UMDEUM_TIPO_ATTIVITA.E_5_In_movimento
                    End Select
                ' All three E_6 classes share the same two-entry list, so the subclass makes no
                ' difference here.
                Case E_CLASSIFICAZIONE.E_6_1, E_CLASSIFICAZIONE.E_6_2, E_CLASSIFICAZIONE.E_6_3
                    '6
                    Select Case indexUmDeum_TipoAttivita
                        Case 0
                            'In cammino
                            Return E_UMDEUM_TIPO_ATTIVITA.E_6_In_cammino
                        Case 1
                            'Attività atletica
                            Return E_UMDEUM_TIPO_ATTIVITA.E_6_Attività_atletica
                    End Select


                ' E_8 maps indexes 0 to 2 to walking, medium standing work and heavy standing
                ' work.
                Case E_CLASSIFICAZIONE.E_8
                    '8
                    Select Case indexUmDeum_TipoAttivita
                        Case 0
                            'In cammino
                            Return E_UMDEUM_TIPO_ATTIVITA.E_8_In_cammino
                        Case 1
                            'In piedi, lavoro medio
                            Return E_UMDEUM_TIPO_ATTIVITA.E_8_In_piedi_lavoro_medio
                        Case 2
                            'In piedi, lavoro pesante
                            Return E_UMDEUM_TIPO_ATTIVITA.E_8_In_piedi_lavoro_pesante
                    End Select

            End Select
        End Function

#End Region

#End Region

    End Class

End Namespace

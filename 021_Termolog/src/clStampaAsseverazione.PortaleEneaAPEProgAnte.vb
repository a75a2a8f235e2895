' Fills a Word template for the ENEA portal with data on the building's existing heating
' generators: a row per generator, the prevailing fuel with the latest installation year, and
' marks for the services present. The scenario-specific template is copied from the global temp
' folder to a fixed name in foldertemp. The method then loads generators of the "STATODIFATTO"
' plants through a short-lived SqlCe connection. It runs three nested mail merges (generatoriante,
' datigen, serviziAnte) on the same document, then saves the copy and returns its path. It reads
' the class fields foldertemp, pNomeDB and p_prog, which must already be set.
Imports TERMOLOG.Archivi.Database
Imports TERMOLOG.Archivi
Imports Syncfusion.DocIO.DocIO
Imports Syncfusion.Pdf
Imports System.IO
Imports System.Data.SqlServerCe
Imports System.Collections.Generic
Imports WW
Imports Syncfusion.DocIO

Partial Public Class clStampaAsseverazione

#Region "PORTALE ENEA"

    Private Function StampaPortaleEneaAPEProgAnte(ByVal pGUID_SCENARIO_2013 As String) As String
        ' With this handler every failing statement is skipped and execution continues, so the
        ' method still returns the wdnew path even if the copy, the load or a merge fails.
        On Error Resume Next

        Dim wdnew As String = Path.Combine(foldertemp, "Stampa_asseverazione_ENEA_APE.docx")
        Dim wdOld As String = Path.Combine(ClGlobal.folderTemp, StampaGenerica.NomeDOC_AsseverazionePortale_ENEA & "_APE_" & pGUID_SCENARIO_2013 & ".docx")
        ' Overwrite is True, so each call replaces the output left by the previous call under the
        ' same fixed name.
        File.Copy(wdOld, wdnew, True)

        Dim _sqlconn As SqlCeConnection = Nothing
        ' The connection serves only to load the generator inputs below and is closed before any
        ' document work starts.
        clHelperDBSqlCE.ApriConnessione(_sqlconn, pNomeDB)

        Dim listacentrali As New List(Of cl_CentraleTermica)
        For Each c As Archivi.cl_CentraleTermica In ClGlobal.edificio.CentraliTermiche
            ' Only plants in the existing state feed this report; plants in any other state are
            ' neither loaded nor listed.
            If c.Stato = "STATODIFATTO" Then
                c.Carica_INPUT_Generatori(ClGlobal.edificio, p_prog, foldertemp, _sqlconn)
                listacentrali.Add(c)
            End If
        Next

        clHelperDBSqlCE.ChiudiDB(_sqlconn)
        _sqlconn = Nothing

        Dim _word As New Syncfusion.DocIO.DLS.WordDocument
        _word.Open(wdnew, FormatType.Automatic)

        ' Empty groups and paragraphs are dropped and unmatched fields are cleared, so sections
        ' with no data leave no placeholders in the document.
        _word.MailMerge.RemoveEmptyGroup = True
        _word.MailMerge.RemoveEmptyParagraphs = True
        _word.MailMerge.ClearFields = True
        _word.MailMerge.MappedFields.Clear()

        Dim nomefield As ArrayList
        Dim f As DictionaryEntry
        Dim _ds As DataSet

        'TABELLA GENERATORI ANTE 
        '-----------------------------
        nomefield = New ArrayList
        _ds = New DataSet
        _ds.Tables.Add("generatoriante")

        _ds.Tables("generatoriante").Columns.Add("TipoGenAnte", GetType(String))
        _ds.Tables("generatoriante").Columns.Add("Ngeneratori", GetType(String))
        _ds.Tables("generatoriante").Columns.Add("Eta100", GetType(String))
        _ds.Tables("generatoriante").Columns.Add("Pnom", GetType(String))

        nomefield.Clear()
        ' The key ties this table to the template's merge group of the same name; the same pattern
        ' is repeated for each later table.
        f = New DictionaryEntry("generatoriante", String.Empty)
        nomefield.Add(f)

        ' Counts heating generators per fuel name so the most frequent fuel can be chosen after
        ' the loop.
        Dim dizionarioCombustibile As New Dictionary(Of String, Integer)
        Dim combustibileFinale As String = String.Empty

        Dim tipogen As String = String.Empty
        Dim annoFinale As Integer = 0
        For Each c As Archivi.cl_CentraleTermica In listacentrali
            For ig As Integer = 0 To c.generatori_XML.Count - 1
                ' Only generators serving space heating produce rows and take part in the fuel
                ' count and the latest-year search.
                If (c.generatori_XML(ig).Serve_H) Then
                    ' Reset for each generator; categories with no assignment in the Select below
                    ' (indefinite, solar thermal, non-thermal uses) keep "Altro".
                    tipogen = "Altro"

                    ' Keeps the latest installation year; it stays 0 when no heating generator
                    ' exists.
                    If (c.generatori_XML(ig).AnnoInstallazione > annoFinale) Then
                        annoFinale = c.generatori_XML(ig).AnnoInstallazione
                    End If

                    If (Not dizionarioCombustibile.ContainsKey(c.generatori_XML(ig).Combustibile)) Then
                        dizionarioCombustibile.Add(c.generatori_XML(ig).Combustibile, 1)
                    Else
                        dizionarioCombustibile(c.generatori_XML(ig).Combustibile) += 1
                    End If

                    Select Case c.generatori_XML(ig).categoria
                        Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE

                            Dim gen_GAS As Archivi.clGeneratore_Gas_CombustibileFossile = c.generatori_XML(ig)

                            ' Fuels that match none of the names below keep the default and are
                            ' treated as gas.
                            Dim isgasnaturale As Boolean = True

                            ' The first matching case wins, so "METANO" is caught before "ETANO",
                            ' which it also contains.
                            Select Case True
                                Case c.generatori_XML(ig).Combustibile.ToUpper.Contains("METANO")
                                    isgasnaturale = True
                                Case c.generatori_XML(ig).Combustibile.ToUpper.Contains("BUTANO")
                                    isgasnaturale = True
                                Case c.generatori_XML(ig).Combustibile.ToUpper.Contains("GPL")
                                    isgasnaturale = True
                                Case c.generatori_XML(ig).Combustibile.ToUpper.Contains("PROPANO")
                                    isgasnaturale = True
                                Case c.generatori_XML(ig).Combustibile.ToUpper.Contains("ETANO")
                                    isgasnaturale = True
                                Case c.generatori_XML(ig).Combustibile.ToUpper.Contains("GASOLIO")
                                    isgasnaturale = False
                                Case c.generatori_XML(ig).Combustibile.ToUpper.Contains("OLIO COMBUSTIBILE")
                                    isgasnaturale = False
                            End Select


                            ' Condensing is tested first, then warm air, then the design flow
                            ' temperature: 70 gives "Caldaia standard", while 50 or less gives
                            ' "Caldaia a bassa temperatura".
                            If (gen_GAS.EunGeneratoreACondensazione) Then
                                If (isgasnaturale) Then
                                    tipogen = "Caldaia a condensazione e gas"
                                Else
                                    tipogen = "Caldaia a condensazione e gasolio"
                                End If
                            ElseIf (gen_GAS.EunGeneratoreAdAriaCalda) Then
                                tipogen = "Generatori di aria calda"
                            ElseIf (gen_GAS.TemperaturaMandataProgetto > 50) Then
                                tipogen = "Caldaia standard"
                            Else
                                tipogen = "Caldaia a bassa temperatura"
                            End If
                        Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE, Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO
                            tipogen = "Pompa di calore"
                        Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.TeleRiscaldamento
                            tipogen = "Teleriscaldamento"
                        Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_BIOMASSA
                            tipogen = "Impianto a biomassa"
                        Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.INDEFINITO
                        Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.SOLARE_TERMICO
                        Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.INDEFINITO
                        Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.Utenze_non_termiche
                    End Select

                    ' Each generator is its own row with count "1". Efficiency is scaled to
                    ' percent, e.g. 0.935 becomes "93.50" (separators follow the current culture).
                    _ds.Tables("generatoriante").Rows.Add(tipogen, "1", (c.generatori_XML(ig).Eta100() * 100).ToString("N2"), c.generatori_XML(ig).Pn.ToString("N2"))


                End If
            Next
        Next

        ' Repeats the template's generatoriante group once per row added above.
        _word.MailMerge.ExecuteNestedGroup(_ds, nomefield)

        Dim num As Integer = 0

        ' The strict greater-than keeps the first fuel reached on a tie. Example: Metano 2 and
        ' Gasolio 1 give Metano. An empty dictionary leaves combustibileFinale empty.
        For Each x As KeyValuePair(Of String, Integer) In dizionarioCombustibile
            If (x.Value > num) Then
                num = x.Value
                combustibileFinale = x.Key
            End If
        Next
        dizionarioCombustibile.Clear()
        dizionarioCombustibile = Nothing

        _ds = New DataSet
        _ds.Tables.Add("datigen")

        _ds.Tables("datigen").Columns.Add("VettoreEnergetico", GetType(String))
        _ds.Tables("datigen").Columns.Add("AnnoInstallazione", GetType(String))
        nomefield.Clear()
        f = New DictionaryEntry("datigen", String.Empty)
        nomefield.Add(f)
        ' A single row; the integer year is stored in the string column as its text, "0" when no
        ' heating generator was found.
        _ds.Tables("datigen").Rows.Add(combustibileFinale, annoFinale)
        _word.MailMerge.ExecuteNestedGroup(_ds, nomefield)

        '--------------------------------------------------------
        'servizi
        '--------------------------------------------------------
        _ds = New DataSet
        _ds.Tables.Add("serviziAnte")

        _ds.Tables("serviziAnte").Columns.Add("H", GetType(String))
        _ds.Tables("serviziAnte").Columns.Add("W", GetType(String))
        _ds.Tables("serviziAnte").Columns.Add("VMC", GetType(String))
        _ds.Tables("serviziAnte").Columns.Add("C", GetType(String))
        _ds.Tables("serviziAnte").Columns.Add("L", GetType(String))
        _ds.Tables("serviziAnte").Columns.Add("T", GetType(String))

        nomefield.Clear()
        f = New DictionaryEntry("serviziAnte", String.Empty)
        nomefield.Add(f)

        ' "X" marks each service the building has; a blank appears where p_prog flags it as not
        ' equipped.
        _ds.Tables("serviziAnte").Rows.Add(IIf(p_prog.EdificioNonDotatoDiImpianto_RISC_2013, " ", "X"), _
                                            IIf(p_prog.EdificioNonDotatoDiImpianto_ACS_2013, " ", "X"), _
                                            IIf(p_prog.EdificioNonDotatoDiImpianto_VENT_2013, " ", "X"), _
                                            IIf(p_prog.EdificioNonDotatoDiImpianto_RAFF_2013, " ", "X"), _
                                            IIf(p_prog.EdificioNonDotatoDiImpianto_ILL_2013, " ", "X"), _
                                            IIf(p_prog.EdificioNonDotatoDiImpianto_TRA_2013, " ", "X"))

        _word.MailMerge.ExecuteNestedGroup(_ds, nomefield)

        ' The merged result is written back over the copied template, which is the path returned
        ' to the caller.
        _word.Save(wdnew)

        _word.Close()

        Return wdnew
    End Function

#End Region

End Class

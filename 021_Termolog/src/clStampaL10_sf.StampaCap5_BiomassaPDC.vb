' Builds Word report sections for single generators by copying a .doc template from
' Programma.Folder_Templates() to the working path TemplateLavoro, opening that copy with
' Syncfusion DocIO and filling its named groups through nested-group mail merge. Every method
' follows the same order: copy the template, open it, set the merge options, build a DataSet whose
' table name equals the group name in nestedGroupCollection, run ExecuteNestedGroup, then save
' over the working copy and close it. The three combustion and electric methods also derive the
' heat-carrier fluid text from the plant system reached through p_ed, using the thermal plant GUID
' and the requested service. The heat-pump methods run several merges on one open document, each
' with a fresh DataSet and a reset group list. All methods run under On Error Resume Next, so a
' failing statement is skipped and the rest of the method still runs.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports Syncfusion.DocIO
Imports Syncfusion.DocIO.DLS
Imports Syncfusion.XlsIO
Imports System.IO
Imports TERMOLOG.Computi.clVentilazione

Partial Public Class clStampaL10_sf


    ''' <summary>
    ''' Fills the template for a clGeneratore_Biomassa with one row of identification data, fluid,
    ''' emission, nominal power, two efficiencies and utilisation share, merged into the
    ''' "Generatore_Biomassa" group. TemplateLavoro is overwritten first with the template and then
    ''' with the merged result.
    ''' </summary>
    Sub stampaCap5_BIOMASSA(ByRef TemplateLavoro As String, ByVal singoloServizio As clDati.E_SINGOLO_SERVIZIO, ByVal GUID_EdificioImpianto_2012 As String, ByVal risultati_2013 As Archivi.clCertificazione_OUTPUT, ByVal gen As Archivi.clGeneratore_Biomassa, ByVal gen_CALCOLO_2013 As Archivi.clGeneratore_Calcolo_2013, ByVal GUID_CT_2013 As String)
        ' Runtime errors in this method are not raised to the caller: a failing lookup, a missing
        ' template or a failing Rows.Add is skipped and execution goes on with the next statement.
        On Error Resume Next
        Dim Template As String
        Template = IO.Path.Combine(Programma.Folder_Templates(), "Generatore_Biomassa_sf.doc")
        ' Overwrite is True, so a working file left by an earlier run is replaced. The document is
        ' opened from this copy, so Save never touches the template itself.
        File.Copy(Template, TemplateLavoro, True)

        Dim document As WordDocument = New WordDocument
        document.Open(TemplateLavoro, FormatType.Doc)

        ' ClearFields drops merge fields that get no value, and RemoveEmptyParagraphs removes
        ' paragraphs left blank. RemoveEmptyGroup drops a group region whose table has no rows.
        ' Clearing MappedFields lets template field names bind directly to the DataSet column
        ' names.
        document.MailMerge.RemoveEmptyGroup = True
        document.MailMerge.RemoveEmptyParagraphs = True
        document.MailMerge.ClearFields = True
        document.MailMerge.MappedFields.Clear()

        Dim nestedGroupCollection As New ArrayList
        Dim group As DictionaryEntry

        Dim dst As New DataSet
        ' The table name must equal the group name added to nestedGroupCollection and the group
        ' region in the template. Column names must match the merge field names, and their order
        ' must match the value order given to Rows.Add below.
        dst.Tables.Add("Generatore_Biomassa")
        dst.Tables("Generatore_Biomassa").Columns.Add("Nomegeneratore", GetType(String))
        dst.Tables("Generatore_Biomassa").Columns.Add("MarcaCaldaia", GetType(String))
        dst.Tables("Generatore_Biomassa").Columns.Add("ModelloCaldaia", GetType(String))
        dst.Tables("Generatore_Biomassa").Columns.Add("CombustGen", GetType(String))
        dst.Tables("Generatore_Biomassa").Columns.Add("FluidoGen", GetType(String))
        dst.Tables("Generatore_Biomassa").Columns.Add("EmissioneBio", GetType(String))
        dst.Tables("Generatore_Biomassa").Columns.Add("PnGen", GetType(String))
        dst.Tables("Generatore_Biomassa").Columns.Add("Rend100", GetType(String))
        dst.Tables("Generatore_Biomassa").Columns.Add("Rend30", GetType(String))
        dst.Tables("Generatore_Biomassa").Columns.Add("PercUtilizzo", GetType(String))

        nestedGroupCollection.Clear()
        ' The key names the group to merge. The value is left empty, so no expression ties this
        ' group to another table.
        group = New DictionaryEntry("Generatore_Biomassa", String.Empty)
        nestedGroupCollection.Add(group)

        Dim Met As clProgetto.METODO_DI_CALCOLO = p_prog.MetodoDiCalcolo_2013

        Dim FluidoTermovettore As String = String.Empty
        Dim Tipologia As cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico
        ' Finds the thermal plant by GUID_CT_2013, takes its system GUID for the requested service
        ' (GUID_SI_H, GUID_SI_W or GUID_SI_C), looks that system up in the matching p_ed
        ' collection and reads its Tipologia. If any step fails, the statement is skipped and
        ' Tipologia keeps its default value.
        Select Case singoloServizio
            Case clDati.E_SINGOLO_SERVIZIO.H
                Tipologia = p_ed.SistemiImpiantistici_H.Find(p_ed.CentraliTermiche.Find(GUID_CT_2013).GUID_SI_H).Tipologia
            Case clDati.E_SINGOLO_SERVIZIO.W
                Tipologia = p_ed.SistemiImpiantistici_W.Find(p_ed.CentraliTermiche.Find(GUID_CT_2013).GUID_SI_W).Tipologia
            Case clDati.E_SINGOLO_SERVIZIO.C
                Tipologia = p_ed.SistemiImpiantistici_C.Find(p_ed.CentraliTermiche.Find(GUID_CT_2013).GUID_SI_C).Tipologia
        End Select
        ' Maps the system type to the printed fluid: Idronico gives "Acqua", Aeraulico gives
        ' "Aria" and Diretto gives "-". Any other type leaves FluidoTermovettore empty, which
        ' prints as a blank cell.
        Select Case Tipologia
            Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico
                FluidoTermovettore = "Acqua"
            Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico
                FluidoTermovettore = "Aria"
            Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Diretto
                FluidoTermovettore = "-"
        End Select

        ' Values follow the column order above. Pn(False, False) prints with one decimal and the
        ' current culture's group separator, so 24.36 becomes "24.4". The efficiencies are
        ' fractions scaled to percent, so an Eta100 of 0.925 prints as "92.5".
        dst.Tables("Generatore_Biomassa").Rows.Add(gen.NomeGeneratore, gen.Marca, gen.Modello, gen.Combustibile, FluidoTermovettore, gen.Emissione, Format(gen.Pn(False, False), "#,##0.0"), Format(gen.Eta100 * 100, "#,##0.0"), Format(gen.Eta30 * 100, "#,##0.0"), gen.PercUtilizzo)
        ' Merges every group listed in nestedGroupCollection with the table of the same name in
        ' dst. Here that is the single row just added.
        document.MailMerge.ExecuteNestedGroup(dst, nestedGroupCollection)

        ' Saving to the same path replaces the copied template with the merged document.
        document.Save(TemplateLavoro)
        document.Close()

    End Sub

    ''' <summary>
    ''' Follows the same flow as stampaCap5_BIOMASSA but fills the "Prospetto31" group. This table
    ''' has no emission or utilisation column and adds a Titolo column whose text depends on
    ''' istantaneo.
    ''' </summary>
    Sub stampaCap5_ELETTRICO(ByRef TemplateLavoro As String, ByVal singoloServizio As clDati.E_SINGOLO_SERVIZIO, ByVal GUID_EdificioImpianto_2012 As String, ByVal risultati_2013 As Archivi.clCertificazione_OUTPUT, ByVal gen As Archivi.clGeneratore_EnergiaElettrica, ByVal gen_CALCOLO_2013 As Archivi.clGeneratore_Calcolo_2013, ByVal GUID_CT_2013 As String, ByVal istantaneo As Boolean)
        On Error Resume Next
        Dim Template As String
        Template = IO.Path.Combine(Programma.Folder_Templates(), "Generatore_Prospetto31_sf.doc")
        File.Copy(Template, TemplateLavoro, True)

        Dim document As WordDocument = New WordDocument
        document.Open(TemplateLavoro, FormatType.Doc)

        document.MailMerge.RemoveEmptyGroup = True
        document.MailMerge.RemoveEmptyParagraphs = True
        document.MailMerge.ClearFields = True
        document.MailMerge.MappedFields.Clear()

        Dim nestedGroupCollection As New ArrayList
        Dim group As DictionaryEntry

        Dim dst As New DataSet
        dst.Tables.Add("Prospetto31")
        dst.Tables("Prospetto31").Columns.Add("Nomegeneratore", GetType(String))
        dst.Tables("Prospetto31").Columns.Add("MarcaCaldaia", GetType(String))
        dst.Tables("Prospetto31").Columns.Add("ModelloCaldaia", GetType(String))
        dst.Tables("Prospetto31").Columns.Add("CombustGen", GetType(String))
        dst.Tables("Prospetto31").Columns.Add("FluidoGen", GetType(String))
        dst.Tables("Prospetto31").Columns.Add("PnGen", GetType(String))
        dst.Tables("Prospetto31").Columns.Add("Rend100", GetType(String))
        dst.Tables("Prospetto31").Columns.Add("Rend30", GetType(String))
        dst.Tables("Prospetto31").Columns.Add("Titolo", GetType(String))

        nestedGroupCollection.Clear()
        group = New DictionaryEntry("Prospetto31", String.Empty)
        nestedGroupCollection.Add(group)

        Dim FluidoTermovettore As String = String.Empty
        Dim Tipologia As cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico
        ' Uses the same plant-system lookup as in stampaCap5_BIOMASSA, with the same result when
        ' the lookup fails or the service matches no case.
        Select Case singoloServizio
            Case clDati.E_SINGOLO_SERVIZIO.H
                Tipologia = p_ed.SistemiImpiantistici_H.Find(p_ed.CentraliTermiche.Find(GUID_CT_2013).GUID_SI_H).Tipologia
            Case clDati.E_SINGOLO_SERVIZIO.W
                Tipologia = p_ed.SistemiImpiantistici_W.Find(p_ed.CentraliTermiche.Find(GUID_CT_2013).GUID_SI_W).Tipologia
            Case clDati.E_SINGOLO_SERVIZIO.C
                Tipologia = p_ed.SistemiImpiantistici_C.Find(p_ed.CentraliTermiche.Find(GUID_CT_2013).GUID_SI_C).Tipologia
        End Select
        Select Case Tipologia
            Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico
                FluidoTermovettore = "Acqua"
            Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico
                FluidoTermovettore = "Aria"
            Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Diretto
                FluidoTermovettore = "-"
        End Select

        ' Titolo is "SCALDA ACQUA ISTANTANEO" when istantaneo is True and "GENERATORE A ENERGIA
        ' ELETTRICA" otherwise. IIf evaluates both arguments, which has no side effect here
        ' because both are literals.
        dst.Tables("Prospetto31").Rows.Add(gen.NomeGeneratore, gen.Marca, gen.Modello, gen.Combustibile, FluidoTermovettore, Format(gen.Pn(False, False), "#,##0.0"), Format(gen.Eta100 * 100, "#,##0.0"), Format(gen.Eta30 * 100, "#,##0.0"), IIf(istantaneo, "SCALDA ACQUA ISTANTANEO", "GENERATORE A ENERGIA ELETTRICA"))
        document.MailMerge.ExecuteNestedGroup(dst, nestedGroupCollection)

        document.Save(TemplateLavoro)
        document.Close()

    End Sub

    ''' <summary>
    ''' Fills the "Generatore_Caldaia" group for a clGeneratore_Gas_CombustibileFossile. It matches
    ''' the biomass layout except that the emission field is named EmissioneCald.
    ''' </summary>
    Sub stampaCap5_GASFOSSILE(ByRef TemplateLavoro As String, ByVal singoloServizio As clDati.E_SINGOLO_SERVIZIO, ByVal GUID_EdificioImpianto_2012 As String, ByVal risultati_2013 As Archivi.clCertificazione_OUTPUT, ByVal gen As Archivi.clGeneratore_Gas_CombustibileFossile, ByVal gen_CALCOLO_2013 As Archivi.clGeneratore_Calcolo_2013, ByVal GUID_CT_2013 As String)
        On Error Resume Next
        Dim Template As String
        Template = IO.Path.Combine(Programma.Folder_Templates(), "Generatore_Caldaia_sf.doc")
        File.Copy(Template, TemplateLavoro, True)

        Dim document As WordDocument = New WordDocument
        document.Open(TemplateLavoro, FormatType.Doc)

        document.MailMerge.RemoveEmptyGroup = True
        document.MailMerge.RemoveEmptyParagraphs = True
        document.MailMerge.ClearFields = True
        document.MailMerge.MappedFields.Clear()

        Dim nestedGroupCollection As New ArrayList
        Dim group As DictionaryEntry

        Dim dst As New DataSet
        dst.Tables.Add("Generatore_Caldaia")
        dst.Tables("Generatore_Caldaia").Columns.Add("Nomegeneratore", GetType(String))
        dst.Tables("Generatore_Caldaia").Columns.Add("MarcaCaldaia", GetType(String))
        dst.Tables("Generatore_Caldaia").Columns.Add("ModelloCaldaia", GetType(String))
        dst.Tables("Generatore_Caldaia").Columns.Add("CombustGen", GetType(String))
        dst.Tables("Generatore_Caldaia").Columns.Add("FluidoGen", GetType(String))
        ' This column name differs from EmissioneBio in the biomass table, so each template must
        ' use its own field name.
        dst.Tables("Generatore_Caldaia").Columns.Add("EmissioneCald", GetType(String))
        dst.Tables("Generatore_Caldaia").Columns.Add("PnGen", GetType(String))
        dst.Tables("Generatore_Caldaia").Columns.Add("Rend100", GetType(String))
        dst.Tables("Generatore_Caldaia").Columns.Add("Rend30", GetType(String))
        dst.Tables("Generatore_Caldaia").Columns.Add("PercUtilizzo", GetType(String))


        nestedGroupCollection.Clear()
        group = New DictionaryEntry("Generatore_Caldaia", String.Empty)
        nestedGroupCollection.Add(group)


        Dim Met As clProgetto.METODO_DI_CALCOLO = p_prog.MetodoDiCalcolo_2013

        Dim FluidoTermovettore As String = String.Empty
        Dim Tipologia As cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico

        Select Case singoloServizio
            Case clDati.E_SINGOLO_SERVIZIO.H
                Tipologia = p_ed.SistemiImpiantistici_H.Find(p_ed.CentraliTermiche.Find(GUID_CT_2013).GUID_SI_H).Tipologia
            Case clDati.E_SINGOLO_SERVIZIO.W
                Tipologia = p_ed.SistemiImpiantistici_W.Find(p_ed.CentraliTermiche.Find(GUID_CT_2013).GUID_SI_W).Tipologia
            Case clDati.E_SINGOLO_SERVIZIO.C
                Tipologia = p_ed.SistemiImpiantistici_C.Find(p_ed.CentraliTermiche.Find(GUID_CT_2013).GUID_SI_C).Tipologia
        End Select
        Select Case Tipologia
            Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Idronico
                FluidoTermovettore = "Acqua"
            Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Aeraulico
                FluidoTermovettore = "Aria"
            Case cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico.Diretto
                FluidoTermovettore = "-"
        End Select



        ' Values go in the same order and with the same formats as the biomass row. The efficiency
        ' columns print Eta100 and Eta30 as percentages with one decimal.
        dst.Tables("Generatore_Caldaia").Rows.Add(gen.NomeGeneratore, gen.Marca, gen.Modello, gen.Combustibile, FluidoTermovettore, gen.Emissione, Format(gen.Pn(False, False), "#,##0.0"), Format(gen.Eta100 * 100, "#,##0.0"), Format(gen.Eta30 * 100, "#,##0.0"), gen.PercUtilizzo)
        document.MailMerge.ExecuteNestedGroup(dst, nestedGroupCollection)

        document.Save(TemplateLavoro)
        document.Close()

    End Sub

    ''' <summary>
    ''' Runs three merges on one open document. The first puts the identification row into "PDC".
    ''' The next two fill the "PotPompa" and "COPGUE" grids, each with a header row of hot-side
    ''' temperatures and one row per cold-side temperature, capped at eight hot-side columns.
    ''' </summary>
    Sub stampaCap5_PDC(ByRef TemplateLavoro As String, ByVal boolRISC As Boolean, ByVal GUID_EdificioImpianto_2012 As String, ByVal risultati_2013 As Archivi.clCertificazione_OUTPUT, ByVal gen As Archivi.clPompaDiCalore, ByVal gen_CALCOLO_2013 As Archivi.clGeneratore_Calcolo_2013)

        On Error Resume Next

        Dim Template As String
        Template = IO.Path.Combine(Programma.Folder_Templates(), "Generatore_PDC_sf.doc")
        File.Copy(Template, TemplateLavoro, True)

        Dim document As WordDocument = New WordDocument
        document.Open(TemplateLavoro, FormatType.Doc)


        document.MailMerge.RemoveEmptyGroup = True
        document.MailMerge.RemoveEmptyParagraphs = True
        document.MailMerge.ClearFields = True
        document.MailMerge.MappedFields.Clear()

        Dim nestedGroupCollection As New ArrayList
        Dim group As DictionaryEntry

        Dim dst As New DataSet
        dst.Tables.Add("PDC")
        dst.Tables("PDC").Columns.Add("Nomegeneratore", GetType(String))
        dst.Tables("PDC").Columns.Add("MarcaCaldaia", GetType(String))
        dst.Tables("PDC").Columns.Add("ModelloCaldaia", GetType(String))
        dst.Tables("PDC").Columns.Add("PDCcomp", GetType(String))
        dst.Tables("PDC").Columns.Add("PDCass", GetType(String))
        dst.Tables("PDC").Columns.Add("SorgFr", GetType(String))
        dst.Tables("PDC").Columns.Add("PozCal", GetType(String))
        dst.Tables("PDC").Columns.Add("LatoEsterno", GetType(String))
        dst.Tables("PDC").Columns.Add("AusiliarePDC", GetType(String))

        nestedGroupCollection.Clear()
        group = New DictionaryEntry("PDC", String.Empty)
        nestedGroupCollection.Add(group)

        ' PDCcomp and PDCass form a pair of check marks, and exactly one of them gets "X": the
        ' first when GeneratoreElettrico_o_PompaElettrica is True, the second when it is False.
        ' The other gets a space. Auxiliary electric power prints with two decimals.
        dst.Tables("PDC").Rows.Add(gen.NomeGeneratore, gen.Marca, gen.Modello, IIf(gen.GeneratoreElettrico_o_PompaElettrica, "X", " "), IIf(gen.GeneratoreElettrico_o_PompaElettrica = False, "X", " "), gen.Stampa_SorgenteFredda, gen.Stampa_PozzoCaldo, gen.LatoEsterno, Format(gen.PotenzaAusiliariElettrici, "#,##0.00"))
        document.MailMerge.ExecuteNestedGroup(dst, nestedGroupCollection)

        '************************************************************************************
        '*********************** Tabella potenze pompa PDC **********************************
        '************************************************************************************
        dst = New DataSet
        ' A new DataSet and a reset group list make this merge see only the PotPompa table, so the
        ' "PDC" group is not merged a second time.
        dst.Tables.Add("PotPompa")
        dst.Tables("PotPompa").Columns.Add("PotPompaT", GetType(String))
        dst.Tables("PotPompa").Columns.Add("PotPompa0", GetType(String))
        dst.Tables("PotPompa").Columns.Add("PotPompa1", GetType(String))
        dst.Tables("PotPompa").Columns.Add("PotPompa2", GetType(String))
        dst.Tables("PotPompa").Columns.Add("PotPompa3", GetType(String))
        dst.Tables("PotPompa").Columns.Add("PotPompa4", GetType(String))
        dst.Tables("PotPompa").Columns.Add("PotPompa5", GetType(String))
        dst.Tables("PotPompa").Columns.Add("PotPompa6", GetType(String))
        dst.Tables("PotPompa").Columns.Add("PotPompa7", GetType(String))

        nestedGroupCollection.Clear()
        group = New DictionaryEntry("PotPompa", String.Empty)
        nestedGroupCollection.Add(group)

        ' unaRigaPompC has nine slots (0 to 8): the cold-side temperature followed by eight
        ' values. delleTempCalde has eight slots, one per hot-side column. Both arrays are reused
        ' across rows, and every slot is rewritten for each row, so nothing carries over from the
        ' previous row.
        Dim unaRigaPompC(8) As String
        Dim delleTempCalde(7) As String

        ' riempe la prima riga della tabella con le temperature calda
        For f = 0 To 7
            ' Hot temperatures past the eighth are not shown, and missing ones become "-". With
            ' TCalda = {35, 45, 55}, slots 0 to 2 get those values and slots 3 to 7 get "-". These
            ' values are stored without a format string, unlike the cold-side temperatures.
            If f <= gen.TCalda.Count - 1 Then delleTempCalde(f) = gen.TCalda.Item(f) Else delleTempCalde(f) = "-"
        Next
        ' In the header row the corner cell is a single space and the other eight cells are the
        ' hot-side temperatures.
        dst.Tables("PotPompa").Rows.Add(" ", delleTempCalde(0), delleTempCalde(1), delleTempCalde(2), delleTempCalde(3), delleTempCalde(4), delleTempCalde(5), delleTempCalde(6), delleTempCalde(7))

        ' riempe il resto delle righe
        For h = 0 To gen.TFredda.Count - 1
            unaRigaPompC(0) = gen.TFredda.Item(h).ToString("0.0")
            For k = 0 To 7
                ' PUtile is indexed as (cold row h, hot column k) and is read only where k <
                ' TCalda.Count. Other cells print "-". Values print with three decimals, so 7.25
                ' becomes "7.250".
                If gen.TCalda.Count > k Then unaRigaPompC(k + 1) = gen.PUtile(h, k).ToString("0.000") Else unaRigaPompC(k + 1) = "-"
            Next
            dst.Tables("PotPompa").Rows.Add(unaRigaPompC(0), unaRigaPompC(1), unaRigaPompC(2), unaRigaPompC(3), unaRigaPompC(4), unaRigaPompC(5), unaRigaPompC(6), unaRigaPompC(7), unaRigaPompC(8))
        Next

        ' Merges the PotPompa group into the same document that already holds the merged "PDC"
        ' group.
        document.MailMerge.ExecuteNestedGroup(dst, nestedGroupCollection)

        '************************************************************************************
        '*********************** Tabella COP-GUE PDC ***************************************
        '************************************************************************************
        dst = New DataSet
        ' Has the same layout as the power grid, but the cells come from CopGue instead of PUtile.
        dst.Tables.Add("COPGUE")
        dst.Tables("COPGUE").Columns.Add("COPGUET", GetType(String))
        dst.Tables("COPGUE").Columns.Add("COPGUE0", GetType(String))
        dst.Tables("COPGUE").Columns.Add("COPGUE1", GetType(String))
        dst.Tables("COPGUE").Columns.Add("COPGUE2", GetType(String))
        dst.Tables("COPGUE").Columns.Add("COPGUE3", GetType(String))
        dst.Tables("COPGUE").Columns.Add("COPGUE4", GetType(String))
        dst.Tables("COPGUE").Columns.Add("COPGUE5", GetType(String))
        dst.Tables("COPGUE").Columns.Add("COPGUE6", GetType(String))
        dst.Tables("COPGUE").Columns.Add("COPGUE7", GetType(String))

        nestedGroupCollection.Clear()
        group = New DictionaryEntry("COPGUE", String.Empty)
        nestedGroupCollection.Add(group)

        ' Reuses delleTempCalde from the power grid, so both grids share the same header. This
        ' line depends on the earlier loop that filled that array.
        dst.Tables("COPGUE").Rows.Add(" ", delleTempCalde(0), delleTempCalde(1), delleTempCalde(2), delleTempCalde(3), delleTempCalde(4), delleTempCalde(5), delleTempCalde(6), delleTempCalde(7))
        For i = 0 To gen.TFredda.Count - 1
            unaRigaPompC(0) = gen.TFredda.Item(i).ToString("0.0")
            For j = 0 To 7
                ' CopGue(i, j) is read only where j < TCalda.Count, with three decimals. Columns
                ' past the available hot-side temperatures print "-".
                If gen.TCalda.Count > j Then unaRigaPompC(j + 1) = gen.CopGue(i, j).ToString("0.000") Else unaRigaPompC(j + 1) = "-"
            Next
            dst.Tables("COPGUE").Rows.Add(unaRigaPompC(0), unaRigaPompC(1), unaRigaPompC(2), unaRigaPompC(3), unaRigaPompC(4), unaRigaPompC(5), unaRigaPompC(6), unaRigaPompC(7), unaRigaPompC(8))
        Next

        ' Merges the last group, after which the document is saved over TemplateLavoro.
        document.MailMerge.ExecuteNestedGroup(dst, nestedGroupCollection)

        document.Save(TemplateLavoro)
        document.Close()

    End Sub

    ''' <summary>
    ''' Fills the cooling heat-pump template. The identification row goes into "PDC_ServeC". Then
    ''' two groups that exclude each other follow: "cancPDC_Elettrica" gets a row only when
    ''' PompaElettrica is True, and "cancPDC_Assorbimento" only when it is False. Because
    ''' RemoveEmptyGroup is True, the group left without a row is removed, so only the section for
    ''' this pump type stays.
    ''' </summary>
    Sub stampaCap5_PDC_RAFF(ByRef TemplateLavoro As String, risultati_2013 As Archivi.clCertificazione_OUTPUT, ByVal PompaC As Archivi.clPompaDiCalore, ByVal gen_CALCOLO_2013 As Archivi.clGeneratore_Calcolo_2013)
        On Error Resume Next

        Dim Template As String
        Template = IO.Path.Combine(Programma.Folder_Templates(), "Generatore_PDC_ServeC_sf.doc")
        File.Copy(Template, TemplateLavoro, True)

        Dim document As WordDocument = New WordDocument
        document.Open(TemplateLavoro, FormatType.Doc)


        document.MailMerge.RemoveEmptyGroup = True
        document.MailMerge.RemoveEmptyParagraphs = True
        document.MailMerge.ClearFields = True
        document.MailMerge.MappedFields.Clear()

        Dim nestedGroupCollection As New ArrayList
        Dim group As DictionaryEntry

        Dim dst As New DataSet
        dst.Tables.Add("PDC_ServeC")
        dst.Tables("PDC_ServeC").Columns.Add("Nomegeneratore", GetType(String))
        dst.Tables("PDC_ServeC").Columns.Add("MarcaCaldaia", GetType(String))
        dst.Tables("PDC_ServeC").Columns.Add("ModelloCaldaia", GetType(String))
        dst.Tables("PDC_ServeC").Columns.Add("SorgFr", GetType(String))
        dst.Tables("PDC_ServeC").Columns.Add("PozCal", GetType(String))

        dst.Tables("PDC_ServeC").Columns.Add("PompaC_Label_TInterna", GetType(String))
        dst.Tables("PDC_ServeC").Columns.Add("PompaC_TInterna", GetType(String))
        dst.Tables("PDC_ServeC").Columns.Add("PompaC_Label_TEsterna", GetType(String))
        dst.Tables("PDC_ServeC").Columns.Add("PompaC_TEsterna", GetType(String))

        dst.Tables("PDC_ServeC").Columns.Add("CombustGen", GetType(String))
        dst.Tables("PDC_ServeC").Columns.Add("UtilizzoGen", GetType(String))
        dst.Tables("PDC_ServeC").Columns.Add("pnGen", GetType(String))
        dst.Tables("PDC_ServeC").Columns.Add("PompaHC_Waux", GetType(String))

        nestedGroupCollection.Clear()
        group = New DictionaryEntry("PDC_ServeC", String.Empty)
        nestedGroupCollection.Add(group)

        Dim servizioString As String = String.Empty
        ' Turns the plant service into printed text. A value outside these four leaves
        ' servizioString empty, which prints as a blank UtilizzoGen.
        Select Case PompaC.Servizio
            Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H : servizioString = "Riscaldamento"
            Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HW : servizioString = "Riscaldamento ed acqua calda sanitaria"
            Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.W : servizioString = "Acqua calda sanitaria"
            Case cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.C : servizioString = "Raffrescamento"
        End Select

        ' Values follow the column order declared above. RAFF_Tint and RAFF_Test print with two
        ' decimals next to their labels, Pn with one decimal, and AusiliariElettrici_H_C with two.
        dst.Tables("PDC_ServeC").Rows.Add(PompaC.NomeGeneratore, PompaC.Marca, PompaC.Modello, PompaC.Stampa_SorgenteFredda, PompaC.Stampa_PozzoCaldo, PompaC.RAFF_Stampa_Label_TInterna, Format(PompaC.RAFF_Tint, "#,##0.00"), PompaC.RAFF_Stampa_Label_TEsterna, Format(PompaC.RAFF_Test, "#,##0.00"), PompaC.Combustibile, servizioString, Format(PompaC.Pn(False, False), "#,##0.0"), Format(PompaC.AusiliariElettrici_H_C, "#,##0.00"))
        document.MailMerge.ExecuteNestedGroup(dst, nestedGroupCollection)

        dst = New DataSet
        dst.Tables.Add("cancPDC_Elettrica")
        dst.Tables("cancPDC_Elettrica").Columns.Add("PompaC_EER_100", GetType(String))
        dst.Tables("cancPDC_Elettrica").Columns.Add("PompaC_EER_75", GetType(String))
        dst.Tables("cancPDC_Elettrica").Columns.Add("PompaC_EER_50", GetType(String))
        dst.Tables("cancPDC_Elettrica").Columns.Add("PompaC_EER_25", GetType(String))

        nestedGroupCollection.Clear()
        group = New DictionaryEntry("cancPDC_Elettrica", String.Empty)
        nestedGroupCollection.Add(group)

        ' Only an electric pump adds a row. Otherwise the table stays empty and the merge removes
        ' the EER group from the document.
        If PompaC.PompaElettrica Then
            Dim EER_100, EER_75, EER_50, EER_25 As String
            EER_100 = String.Empty
            EER_75 = String.Empty
            EER_50 = String.Empty
            EER_25 = String.Empty
            ' For a vapour-compression pump, RAFF_EER indices 0 to 3 fill the 100, 75, 50 and 25
            ' columns in that order. A direct-fired absorption pump prints "-" in all four. Any
            ' other category adds a row of four empty strings, so the group is kept but shows
            ' blank cells.
            Select Case PompaC.categoria

                Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE
                    EER_100 = PompaC.RAFF_EER(0)
                    EER_75 = PompaC.RAFF_EER(1)
                    EER_50 = PompaC.RAFF_EER(2)
                    EER_25 = PompaC.RAFF_EER(3)

                Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO
                    EER_100 = "-"
                    EER_75 = "-"
                    EER_50 = "-"
                    EER_25 = "-"
            End Select
            dst.Tables("cancPDC_Elettrica").Rows.Add(EER_100, EER_75, EER_50, EER_25)
        End If
        ' Merges or removes the EER group before the GUE group is built.
        document.MailMerge.ExecuteNestedGroup(dst, nestedGroupCollection)

        dst = New DataSet
        dst.Tables.Add("cancPDC_Assorbimento")
        dst.Tables("cancPDC_Assorbimento").Columns.Add("PompaC_GUE", GetType(String))

        nestedGroupCollection.Clear()
        group = New DictionaryEntry("cancPDC_Assorbimento", String.Empty)
        nestedGroupCollection.Add(group)

        ' Mirrors the EER block for pumps that are not electric, so the two groups never both get
        ' a row.
        If PompaC.PompaElettrica = False Then
            Dim GUE As String
            GUE = String.Empty
            ' A direct-fired absorption pump prints RAFF_GUE with two decimals, and a
            ' vapour-compression pump prints "-". Any other category adds a row with an empty GUE
            ' cell.
            Select Case PompaC.categoria

                Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO
                    GUE = Format(PompaC.RAFF_GUE, "#,##0.00")

                Case clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE
                    GUE = "-"
            End Select
            dst.Tables("cancPDC_Assorbimento").Rows.Add(GUE)
        End If

        ' Merges or removes the GUE group. The document is then saved over TemplateLavoro with
        ' whichever of the two groups holds a row.
        document.MailMerge.ExecuteNestedGroup(dst, nestedGroupCollection)

        document.Save(TemplateLavoro)
        document.Close()

    End Sub

End Class

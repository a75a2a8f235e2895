' Builds a Word report by copying the template Fotovoltaico_SSP.doc into the temporary folder,
' opening the copy with Syncfusion DocIO and filling it through four mail merges in turn, then
' saving over the copy and returning its path. Each merge uses a new DataSet with one table and a
' one-entry list that names it, so every table name must match a merge group in the template. The
' monthly arrays ac, pr and immissione are computed once and reused by the later value table, so
' those steps must run first. All input values are read from impiantoSolareF and its
' ScambioSulPosto object.
Imports System.IO
Imports TERMOLOG.Archivi.Solare
Imports TERMOLOG.Solare
Imports Syncfusion.DocIO.DLS

Namespace TERMOLOG.Solare
Public Class clStampaGSE

    Public Shared Function stampaGSE() As String
        ' Any failing statement raises its error to the caller, so the path is returned only when
        ' the copy, merge and save succeeded.
        On Error GoTo 0
        ' The working copy keeps the template's own name in the temporary folder, so each call
        ' overwrites the previous report at this same path.
        Dim pathFile = Path.Combine(clGlobal.folderTemp, "Fotovoltaico_SSP.doc")

        ' If the earlier report is still open elsewhere, the delete throws and, with error
        ' handling off, the whole call fails here.
        If File.Exists(pathFile) Then
            File.Delete(pathFile)
        End If

        ' The file in the template folder is only read; every later edit goes to the copy at
        ' pathFile.
        File.Copy(Path.Combine(Strumenti.Programma.Folder_Templates, "Fotovoltaico_SSP.doc"), pathFile, True)

        'Crea istanza del modello Word.
        Dim modello As Syncfusion.DocIO.DLS.WordDocument

        modello = New Syncfusion.DocIO.DLS.WordDocument()
        ' The copy is opened explicitly in the binary Doc format, which matches the template's
        ' extension.
        modello.Open(pathFile, Syncfusion.DocIO.FormatType.Doc)

        'Rimuove gruppi vuoti
        modello.MailMerge.RemoveEmptyGroup = True
        ' These options are set before the first merge, so all four merges drop paragraphs left
        ' empty and clear merge fields that got no value instead of leaving them in the saved
        ' report.
        modello.MailMerge.RemoveEmptyParagraphs = True
        modello.MailMerge.ClearFields = True
        ' With no mapped names, template fields must carry exactly the DataTable column names used
        ' below, such as desc, gen to dic, or OE and CEI.
        modello.MailMerge.MappedFields.Clear()

        ' One list is reused by every merge and cleared before each table, so each merge sees only
        ' the single table just built.
        Dim vettoreDati As New ArrayList

        'Tabella prodotto e consumi
        Dim ds As DataSet = New DataSet()

        'Create main DataTable.
        ds.Tables.Add("prodCons")
        ' The label column plus one text column per month, gen to dic, is repeated for the next
        ' two tables; values are formatted to strings here, so the report shows them exactly as
        ' built.
        ds.Tables("prodCons").Columns.Add("desc", GetType(String))
        ds.Tables("prodCons").Columns.Add("gen", GetType(String))
        ds.Tables("prodCons").Columns.Add("feb", GetType(String))
        ds.Tables("prodCons").Columns.Add("mar", GetType(String))
        ds.Tables("prodCons").Columns.Add("apr", GetType(String))
        ds.Tables("prodCons").Columns.Add("mag", GetType(String))
        ds.Tables("prodCons").Columns.Add("giu", GetType(String))
        ds.Tables("prodCons").Columns.Add("lug", GetType(String))
        ds.Tables("prodCons").Columns.Add("ago", GetType(String))
        ds.Tables("prodCons").Columns.Add("set", GetType(String))
        ds.Tables("prodCons").Columns.Add("ott", GetType(String))
        ds.Tables("prodCons").Columns.Add("nov", GetType(String))
        ds.Tables("prodCons").Columns.Add("dic", GetType(String))

        vettoreDati.Clear()

        ' The key names the table to merge into the template group of the same name; the empty
        ' value adds no condition linking it to another table.
        Dim DE1 As New DictionaryEntry("prodCons", String.Empty)
        vettoreDati.Add(DE1)

        ' The monthly arrays on impiantoSolareF are read with indices 1 to 12, while the price
        ' arrays further down use 0 to 11.
        ds.Tables("prodCons").Rows.Add(
            "Consumi",
            impiantoSolareF.CaricoElettricoMensile(1).ToString("N2"),
            impiantoSolareF.CaricoElettricoMensile(2).ToString("N2"),
            impiantoSolareF.CaricoElettricoMensile(3).ToString("N2"),
            impiantoSolareF.CaricoElettricoMensile(4).ToString("N2"),
            impiantoSolareF.CaricoElettricoMensile(5).ToString("N2"),
            impiantoSolareF.CaricoElettricoMensile(6).ToString("N2"),
            impiantoSolareF.CaricoElettricoMensile(7).ToString("N2"),
            impiantoSolareF.CaricoElettricoMensile(8).ToString("N2"),
            impiantoSolareF.CaricoElettricoMensile(9).ToString("N2"),
            impiantoSolareF.CaricoElettricoMensile(10).ToString("N2"),
            impiantoSolareF.CaricoElettricoMensile(11).ToString("N2"),
            impiantoSolareF.CaricoElettricoMensile(12).ToString("N2"))

        ds.Tables("prodCons").Rows.Add(
           "Producibilita",
           impiantoSolareF.EnergiaCaptataConvertita(1).ToString("N2"),
            impiantoSolareF.EnergiaCaptataConvertita(2).ToString("N2"),
            impiantoSolareF.EnergiaCaptataConvertita(3).ToString("N2"),
            impiantoSolareF.EnergiaCaptataConvertita(4).ToString("N2"),
            impiantoSolareF.EnergiaCaptataConvertita(5).ToString("N2"),
            impiantoSolareF.EnergiaCaptataConvertita(6).ToString("N2"),
            impiantoSolareF.EnergiaCaptataConvertita(7).ToString("N2"),
            impiantoSolareF.EnergiaCaptataConvertita(8).ToString("N2"),
            impiantoSolareF.EnergiaCaptataConvertita(9).ToString("N2"),
            impiantoSolareF.EnergiaCaptataConvertita(10).ToString("N2"),
            impiantoSolareF.EnergiaCaptataConvertita(11).ToString("N2"),
            impiantoSolareF.EnergiaCaptataConvertita(12).ToString("N2"))

        ' A missing ScambioSulPosto is replaced on impiantoSolareF itself, not just locally, so
        ' the new object stays attached after this call and every read below can use it.
        If impiantoSolareF.ScambioSulPosto Is Nothing Then
            impiantoSolareF.ScambioSulPosto = New clScambioSulPostoPhv
        End If

        Dim autoconsumo As Double = impiantoSolareF.ScambioSulPosto.Autoconsumo

        'Autoconsumo
        Dim ac(11) As Double
        ' Self-consumption for each month is the smaller of load and production, scaled by
        ' autoconsumo as a percentage. For example, load 300, production 250 and autoconsumo 40
        ' give a minimum of 250, then 250 / 100 * 40 = 100. When load equals production, both
        ' branches give the same value.
        For i As Integer = 1 To 12
            If impiantoSolareF.CaricoElettricoMensile(i) < impiantoSolareF.EnergiaCaptataConvertita(i) Then
                ac(i - 1) = impiantoSolareF.CaricoElettricoMensile(i)
            Else
                ac(i - 1) = impiantoSolareF.EnergiaCaptataConvertita(i)
            End If

            ac(i - 1) /= 100
            ac(i - 1) *= autoconsumo

        Next

        ds.Tables("prodCons").Rows.Add(
           "Autoconsumo",
           ac(0).ToString("N2"),
            ac(1).ToString("N2"),
            ac(2).ToString("N2"),
            ac(3).ToString("N2"),
            ac(4).ToString("N2"),
            ac(5).ToString("N2"),
            ac(6).ToString("N2"),
            ac(7).ToString("N2"),
            ac(8).ToString("N2"),
            ac(9).ToString("N2"),
            ac(10).ToString("N2"),
            ac(11).ToString("N2"))

        'Prelievo
        Dim pr(11) As Double

        ' Withdrawal is the load not covered by self-consumption, floored at zero; continuing the
        ' example, 300 - 100 = 200.
        For i As Integer = 1 To 12
            pr(i - 1) = impiantoSolareF.CaricoElettricoMensile(i) - ac(i - 1)
            If pr(i - 1) < 0 Then
                pr(i - 1) = 0
            End If
        Next

        ds.Tables("prodCons").Rows.Add(
           "Prelievo",
           pr(0).ToString("N2"),
            pr(1).ToString("N2"),
            pr(2).ToString("N2"),
            pr(3).ToString("N2"),
            pr(4).ToString("N2"),
            pr(5).ToString("N2"),
            pr(6).ToString("N2"),
            pr(7).ToString("N2"),
            pr(8).ToString("N2"),
            pr(9).ToString("N2"),
            pr(10).ToString("N2"),
            pr(11).ToString("N2"))

        'Immissione
        Dim immissione(11) As Double

        ' Injection is production minus self-consumption, with no floor; in the example, 250 - 100
        ' = 150.
        For i As Integer = 1 To 12
            immissione(i - 1) = impiantoSolareF.EnergiaCaptataConvertita(i) - ac(i - 1)
        Next

        ' The Eccedenza row added next shows injection minus withdrawal for each month and can be
        ' negative: in the example, 150 - 200 gives -50.
        ds.Tables("prodCons").Rows.Add(
           "Immissione",
           immissione(0).ToString("N2"),
            immissione(1).ToString("N2"),
            immissione(2).ToString("N2"),
            immissione(3).ToString("N2"),
            immissione(4).ToString("N2"),
            immissione(5).ToString("N2"),
            immissione(6).ToString("N2"),
            immissione(7).ToString("N2"),
            immissione(8).ToString("N2"),
            immissione(9).ToString("N2"),
            immissione(10).ToString("N2"),
            immissione(11).ToString("N2"))

        'Eccedenza
        ds.Tables("prodCons").Rows.Add(
           "Eccedenza",
           (immissione(0) - pr(0)).ToString("N2"),
            (immissione(1) - pr(1)).ToString("N2"),
            (immissione(2) - pr(2)).ToString("N2"),
            (immissione(3) - pr(3)).ToString("N2"),
            (immissione(4) - pr(4)).ToString("N2"),
            (immissione(5) - pr(5)).ToString("N2"),
            (immissione(6) - pr(6)).ToString("N2"),
            (immissione(7) - pr(7)).ToString("N2"),
            (immissione(8) - pr(8)).ToString("N2"),
            (immissione(9) - pr(9)).ToString("N2"),
            (immissione(10) - pr(10)).ToString("N2"),
            (immissione(11) - pr(11)).ToString("N2"))

        ' Fills the prodCons group with the five rows in the order they were added; the DataSet is
        ' replaced afterwards, but ac, pr and immissione are still needed below.
        modello.MailMerge.ExecuteNestedGroup(ds, vettoreDati)

        '''''tabella prezzi zonali di mercato
        'Tabella Dom Off
        ds = New DataSet()

        'Create main DataTable.
        ds.Tables.Add("domOff")

        ds.Tables("domOff").Columns.Add("desc", GetType(String))
        ds.Tables("domOff").Columns.Add("gen", GetType(String))
        ds.Tables("domOff").Columns.Add("feb", GetType(String))
        ds.Tables("domOff").Columns.Add("mar", GetType(String))
        ds.Tables("domOff").Columns.Add("apr", GetType(String))
        ds.Tables("domOff").Columns.Add("mag", GetType(String))
        ds.Tables("domOff").Columns.Add("giu", GetType(String))
        ds.Tables("domOff").Columns.Add("lug", GetType(String))
        ds.Tables("domOff").Columns.Add("ago", GetType(String))
        ds.Tables("domOff").Columns.Add("set", GetType(String))
        ds.Tables("domOff").Columns.Add("ott", GetType(String))
        ds.Tables("domOff").Columns.Add("nov", GetType(String))
        ds.Tables("domOff").Columns.Add("dic", GetType(String))

        vettoreDati.Clear()

        DE1 = New DictionaryEntry("domOff", String.Empty)
        vettoreDati.Add(DE1)

        ' Price values are passed without N2 formatting, so their text follows the default
        ' conversion into the string column rather than showing two decimals.
        ds.Tables("domOff").Rows.Add(
           "Prezzo unico Pun,m",
            impiantoSolareF.ScambioSulPosto.Punm(0),
            impiantoSolareF.ScambioSulPosto.Punm(1),
            impiantoSolareF.ScambioSulPosto.Punm(2),
            impiantoSolareF.ScambioSulPosto.Punm(3),
            impiantoSolareF.ScambioSulPosto.Punm(4),
            impiantoSolareF.ScambioSulPosto.Punm(5),
            impiantoSolareF.ScambioSulPosto.Punm(6),
            impiantoSolareF.ScambioSulPosto.Punm(7),
            impiantoSolareF.ScambioSulPosto.Punm(8),
            impiantoSolareF.ScambioSulPosto.Punm(9),
            impiantoSolareF.ScambioSulPosto.Punm(10),
            impiantoSolareF.ScambioSulPosto.Punm(11))

        ds.Tables("domOff").Rows.Add(
           "Prezzo zonale orario di mercato",
           impiantoSolareF.ScambioSulPosto.Przm(0),
            impiantoSolareF.ScambioSulPosto.Przm(1),
            impiantoSolareF.ScambioSulPosto.Przm(2),
            impiantoSolareF.ScambioSulPosto.Przm(3),
            impiantoSolareF.ScambioSulPosto.Przm(4),
            impiantoSolareF.ScambioSulPosto.Przm(5),
            impiantoSolareF.ScambioSulPosto.Przm(6),
            impiantoSolareF.ScambioSulPosto.Przm(7),
            impiantoSolareF.ScambioSulPosto.Przm(8),
            impiantoSolareF.ScambioSulPosto.Przm(9),
            impiantoSolareF.ScambioSulPosto.Przm(10),
            impiantoSolareF.ScambioSulPosto.Przm(11))

        modello.MailMerge.ExecuteNestedGroup(ds, vettoreDati)

        '''''tabella  valore energia 

        ds = New DataSet()

        'Create main DataTable.
        ds.Tables.Add("valoreEnergia")

        ds.Tables("valoreEnergia").Columns.Add("desc", GetType(String))
        ds.Tables("valoreEnergia").Columns.Add("gen", GetType(String))
        ds.Tables("valoreEnergia").Columns.Add("feb", GetType(String))
        ds.Tables("valoreEnergia").Columns.Add("mar", GetType(String))
        ds.Tables("valoreEnergia").Columns.Add("apr", GetType(String))
        ds.Tables("valoreEnergia").Columns.Add("mag", GetType(String))
        ds.Tables("valoreEnergia").Columns.Add("giu", GetType(String))
        ds.Tables("valoreEnergia").Columns.Add("lug", GetType(String))
        ds.Tables("valoreEnergia").Columns.Add("ago", GetType(String))
        ds.Tables("valoreEnergia").Columns.Add("set", GetType(String))
        ds.Tables("valoreEnergia").Columns.Add("ott", GetType(String))
        ds.Tables("valoreEnergia").Columns.Add("nov", GetType(String))
        ds.Tables("valoreEnergia").Columns.Add("dic", GetType(String))

        vettoreDati.Clear()

        DE1 = New DictionaryEntry("valoreEnergia", String.Empty)
        vettoreDati.Add(DE1)

        ' The monthly charge is Punm of a month times the withdrawal pr of the same month, both
        ' indexed from 0 here. For example, Punm 0.2 with pr 200 gives 40.00.
        ds.Tables("valoreEnergia").Rows.Add(
          "Onere energia Oe",
          (impiantoSolareF.ScambioSulPosto.Punm(0) * pr(0)).ToString("N2"),
           (impiantoSolareF.ScambioSulPosto.Punm(1) * pr(1)).ToString("N2"),
           (impiantoSolareF.ScambioSulPosto.Punm(2) * pr(2)).ToString("N2"),
           (impiantoSolareF.ScambioSulPosto.Punm(3) * pr(3)).ToString("N2"),
           (impiantoSolareF.ScambioSulPosto.Punm(4) * pr(4)).ToString("N2"),
           (impiantoSolareF.ScambioSulPosto.Punm(5) * pr(5)).ToString("N2"),
           (impiantoSolareF.ScambioSulPosto.Punm(6) * pr(6)).ToString("N2"),
           (impiantoSolareF.ScambioSulPosto.Punm(7) * pr(7)).ToString("N2"),
           (impiantoSolareF.ScambioSulPosto.Punm(8) * pr(8)).ToString("N2"),
           (impiantoSolareF.ScambioSulPosto.Punm(9) * pr(9)).ToString("N2"),
           (impiantoSolareF.ScambioSulPosto.Punm(10) * pr(10)).ToString("N2"),
           (impiantoSolareF.ScambioSulPosto.Punm(11) * pr(11)).ToString("N2"))

        ' Each month's value is Przm times the unfloored immissione of the same month.
        ds.Tables("valoreEnergia").Rows.Add(
          "Controvalore energia immessa Cei",
          (impiantoSolareF.ScambioSulPosto.Przm(0) * immissione(0)).ToString("N2"),
          (impiantoSolareF.ScambioSulPosto.Przm(1) * immissione(1)).ToString("N2"),
          (impiantoSolareF.ScambioSulPosto.Przm(2) * immissione(2)).ToString("N2"),
          (impiantoSolareF.ScambioSulPosto.Przm(3) * immissione(3)).ToString("N2"),
          (impiantoSolareF.ScambioSulPosto.Przm(4) * immissione(4)).ToString("N2"),
          (impiantoSolareF.ScambioSulPosto.Przm(5) * immissione(5)).ToString("N2"),
          (impiantoSolareF.ScambioSulPosto.Przm(6) * immissione(6)).ToString("N2"),
          (impiantoSolareF.ScambioSulPosto.Przm(7) * immissione(7)).ToString("N2"),
          (impiantoSolareF.ScambioSulPosto.Przm(8) * immissione(8)).ToString("N2"),
          (impiantoSolareF.ScambioSulPosto.Przm(9) * immissione(9)).ToString("N2"),
          (impiantoSolareF.ScambioSulPosto.Przm(10) * immissione(10)).ToString("N2"),
          (impiantoSolareF.ScambioSulPosto.Przm(11) * immissione(11)).ToString("N2"))

        modello.MailMerge.ExecuteNestedGroup(ds, vettoreDati)

        '''''tabella generale
        ds = New DataSet()

        'Create main DataTable.
        ds.Tables.Add("generale")

        ' Unlike the monthly tables, this single row holds values read directly from
        ' ScambioSulPosto (Oe, Cei, Es, Cusf, Cs, Cra); none of the arrays computed above feed
        ' into it.
        ds.Tables("generale").Columns.Add("OE", GetType(String))
        ds.Tables("generale").Columns.Add("CEI", GetType(String))
        ds.Tables("generale").Columns.Add("ES", GetType(String))
        ds.Tables("generale").Columns.Add("CUsf", GetType(String))
        ds.Tables("generale").Columns.Add("CS", GetType(String))
        ds.Tables("generale").Columns.Add("CRa", GetType(String))

        vettoreDati.Clear()

        DE1 = New DictionaryEntry("generale", String.Empty)
        vettoreDati.Add(DE1)

        ds.Tables("generale").Rows.Add(
        impiantoSolareF.ScambioSulPosto.Oe.ToString("N2"),
          impiantoSolareF.ScambioSulPosto.Cei.ToString("N2"),
        impiantoSolareF.ScambioSulPosto.Es.ToString("N2"),
         impiantoSolareF.ScambioSulPosto.Cusf.ToString("N2"),
         impiantoSolareF.ScambioSulPosto.Cs.ToString("N2"),
         impiantoSolareF.ScambioSulPosto.Cra.ToString("N2"))

        modello.MailMerge.ExecuteNestedGroup(ds, vettoreDati)

        ' The report is saved back to pathFile, the same path returned to the caller, and Close
        ' then releases the document's resources.
        modello.Save(pathFile)
        modello.Close()
        Return pathFile

    End Function

End Class
End Namespace

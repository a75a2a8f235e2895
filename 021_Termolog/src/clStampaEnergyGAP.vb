' Builds an EnergyGAP report as a single Word document by mail-merging Word templates and
' appending the results in order: a cover part, one part per fuel that has bills, and a final
' comparison part. The public entry point loads the certification output into a shared field, and
' the comparison part later reads it, so that load must come first. Each part is written to its
' own temporary .docx file, appended into a new Syncfusion document, and saved to the requested
' path. The temporary parts are then deleted. Every method runs under On Error Resume Next, so a
' failing statement is skipped and the method carries on with whatever it has already built.
Imports System.IO
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.DIAGNOSI
Imports TERMOLOG.ArchiviUI
Imports Syncfusion.DocIO.DLS

Public Class clStampaEnergyGAP

    ''' <summary>
    ''' Calculation output loaded by stampa and read by stampaParte3 for theoretical energy, heated
    ''' net area and the theoretical class; it stays Nothing until stampa has run.
    ''' </summary>
    Private risCalcolo As clCertificazione_OUTPUT

    Public Sub New()

    End Sub

    ''' <summary>
    ''' guidUI selects one set of bills: when it is empty, the building's own GUID is used to load
    ''' the output and the bills are not filtered by guidUI. Any existing file at nomeFileFinale is
    ''' replaced.
    ''' </summary>
    Public Sub stampa(ByRef nomeFileFinale As String, ByVal guidUI As String)
        On Error Resume Next
        ' Never assigned, so the constructor receives the default value of the enumeration.
        Dim cosaCalcolo As ClGlobal.E_COSA_CALCOLO
        risCalcolo = New clCertificazione_OUTPUT("", ClGlobal.folderTemp, IIf(guidUI = "", ClGlobal.edificio.GUID, guidUI), False, False, False, False, "", cosaCalcolo, False)
        ' Fills risCalcolo from the stored results; the comparison part is built from this data,
        ' so it must be loaded before stampaParte3 runs.
        risCalcolo.CaricaDaXML()

        Dim listaFileDaAccodareFinale As New List(Of String)

        Dim nomeFile As String
        ' A new GUID in each name keeps every run's temporary parts distinct inside the system
        ' temp folder.
        nomeFile = System.IO.Path.Combine(System.IO.Path.GetTempPath(), "energyGAP_parte1" & Guid.NewGuid.ToString & ".docx")
        stampaParte1(nomeFile)
        listaFileDaAccodareFinale.Add(nomeFile)

        ' One file per fuel with bills, already in the order they must appear between the cover
        ' and the comparison part; the list may be empty.
        Dim listaParte2 = stampaBollette(guidUI)
        listaFileDaAccodareFinale.AddRange(listaParte2)

        nomeFile = System.IO.Path.Combine(System.IO.Path.GetTempPath(), "energyGAP_parte3" & Guid.NewGuid.ToString & ".docx")
        stampaParte3(nomeFile, guidUI)
        listaFileDaAccodareFinale.Add(nomeFile)

        Dim wd As New WordDocument
        ' Parts are appended in list order: cover, then bills, then comparison. A part whose file
        ' was never written, for example because its template copy failed, is skipped.
        For Each fileDaAccodare In listaFileDaAccodareFinale
            'c'è una lista di documenti verificati da elaborare 

            If Not File.Exists(fileDaAccodare) Then Continue For

            Strumenti.GestoreSyncfusion.AccodaFile(wd, fileDaAccodare, False)
        Next

        ' The target is removed before saving, so the merged document replaces any previous report
        ' at that path.
        If File.Exists(nomeFileFinale) Then File.Delete(nomeFileFinale)
        wd.Save(nomeFileFinale)
        wd.Close()
        wd.Dispose()

        ' Deletes the temporary parts only after the final document has been saved, because
        ' appending reads them from disk.
        For Each fileDaAccodare In listaFileDaAccodareFinale
            If Not File.Exists(fileDaAccodare) Then Continue For
            File.Delete(fileDaAccodare)
        Next


    End Sub

    ''' <summary>
    ''' Copies the cover template to nomeFileFinale, merges one row of building data into it, and
    ''' saves over the same path. The parameter is passed ByRef but is never changed, and the
    ''' function returns no value.
    ''' </summary>
    Private Function stampaParte1(ByRef nomeFileFinale As String)
        On Error Resume Next
        Dim fileDaCaricare As String

        fileDaCaricare = IO.Path.Combine(Strumenti.Programma.Folder_Templates, "EnergyGAP_relazione_1.docx")

        If System.IO.File.Exists(nomeFileFinale) Then IO.File.Delete(nomeFileFinale)
        ' The merge works on a copy, so the template in the templates folder is never modified.
        System.IO.File.Copy(fileDaCaricare, nomeFileFinale, True)

        Dim wd As New Syncfusion.DocIO.DLS.WordDocument
        wd.Open(nomeFileFinale, Syncfusion.DocIO.FormatType.Docx)

        ' Groups with no rows and paragraphs left empty are removed, and any merge field without
        ' data is cleared instead of being left visible in the output.
        wd.MailMerge.RemoveEmptyGroup = True
        wd.MailMerge.RemoveEmptyParagraphs = True
        wd.MailMerge.ClearFields = True
        wd.MailMerge.MappedFields.Clear()

        Dim dt As New ArrayList
        Dim de As DictionaryEntry
        Dim ds As DataSet

        ds = New DataSet
        ds.Tables.Add("copertina")
        ds.Tables("copertina").Columns.Add("indirizzoEdificio", GetType(String))
        ds.Tables("copertina").Columns.Add("Comune", GetType(String))
        ds.Tables("copertina").Columns.Add("Provincia", GetType(String))
        ds.Tables("copertina").Columns.Add("Progettista", GetType(String))
        ds.Tables("copertina").Columns.Add("Data", GetType(String))

        dt.Clear()
        ' Each entry names the table that feeds the mail-merge group of the same name; the empty
        ' command means every row of that table is used.
        de = New DictionaryEntry("copertina", String.Empty)
        dt.Add(de)

        Dim progettista As String = ""

        ' The designer line stays empty when no designer is set; otherwise title, first name and
        ' surname are joined by single spaces.
        If Not IsNothing(ClGlobal.edificio.Progettista) Then
            progettista = ClGlobal.edificio.Progettista.Titolo & " " &
                                        ClGlobal.edificio.Progettista.Nome & " " &
                                        ClGlobal.edificio.Progettista.Cognome
        End If

        ' Loads the municipality record, whose name and province are read just below, so this call
        ' must come before the row is built.
        ClGlobal.prog.istanzaComune.RetrieveFromDb(ClGlobal.prog.Comune, Strumenti.Programma.Nome_db, Nothing)

        ' A single row whose values follow the column order above: street plus house number,
        ' municipality, province, designer, and today's date in short format.
        ds.Tables("copertina").Rows.Add(New Object() {
               ClGlobal.prog.Indirizzo & " " & ClGlobal.prog.NCivico,
               ClGlobal.prog.istanzaComune.Nome,
               ClGlobal.prog.istanzaComune.Provincia,
               progettista,
               Now.ToShortDateString()
           })

        wd.MailMerge.ExecuteNestedGroup(ds, dt)

        If File.Exists(nomeFileFinale) Then File.Delete(nomeFileFinale)
        wd.Save(nomeFileFinale)
        wd.Close()
        wd.Dispose()
    End Function

    ''' <summary>
    ''' Fills the comparison template with three merges on the same document: a consumption table,
    ''' an emissions table and the energy-class block. The class uses real consumption summed over
    ''' all fuels and divided by the heated net area. It depends on risCalcolo having been loaded by
    ''' stampa.
    ''' </summary>
    Private Function stampaParte3(ByRef nomeFileFinale As String, guidUI As String)
        On Error Resume Next
        Dim fileDaCaricare As String

        fileDaCaricare = IO.Path.Combine(Strumenti.Programma.Folder_Templates, "EnergyGAP_relazione_3.docx")

        If System.IO.File.Exists(nomeFileFinale) Then IO.File.Delete(nomeFileFinale)
        System.IO.File.Copy(fileDaCaricare, nomeFileFinale, True)

        Dim wd As New Syncfusion.DocIO.DLS.WordDocument
        wd.Open(nomeFileFinale, Syncfusion.DocIO.FormatType.Docx)

        wd.MailMerge.RemoveEmptyGroup = True
        wd.MailMerge.RemoveEmptyParagraphs = True
        wd.MailMerge.ClearFields = True
        wd.MailMerge.MappedFields.Clear()

        Dim dt As New ArrayList
        Dim de As DictionaryEntry

        '    <add key="0" value="Gas_Metano_o_Petrolio" />
        '    <add key="1" value="GPL" />
        '    <add key="2" value="Gasolio" />
        '    <add key="3" value="OLIO_COMBUSTIBILE" />
        '    <add key="4" value="Benzina" />
        '    <add key="5" value="Carbone" />
        '    <add key="6" value="Elettricita" />

        'ricalcolo i combustibili 
        'tengo lista dei combustibili ordinata
        Dim gc As New clCollezioneCombustibili
        ' Loads the building's fuels; their order sets the row order of both tables.
        gc.CaricaCombustibiliUsati(ClGlobal.edificio, True, False, False)

        ' Four parallel lists share one index per fuel: category, CO2 per kWh, unit of the heating
        ' value, and heating value. They are declared As Object, so every call on them is
        ' late-bound.
        Dim listaCategorieCombustibili As Object = New List(Of clCombustibile.E_CATEGORIA)
        Dim listaCO2Relative_a_1_kWh As Object = New List(Of Single)
        Dim listaUdMpcI As Object = New List(Of String)
        Dim listaPciRispettoAKWh As Object = New List(Of Single)

        Dim elettrico_presente As Boolean

        For i = 0 To gc.Count - 1
            listaCategorieCombustibili.Add(gc(i).Categoria)
            If gc(i).Categoria = clCombustibile.E_CATEGORIA.Energia_elettrica Then
                ' For electricity, the project's kem value replaces the fuel's own CO2 factor only
                ' when it is positive.
                If ClGlobal.prog.kem > 0 Then
                    listaCO2Relative_a_1_kWh.Add(ClGlobal.prog.kem)
                Else
                    listaCO2Relative_a_1_kWh.Add(gc(i).CO2)
                End If
            Else
                listaCO2Relative_a_1_kWh.Add(gc(i).CO2)
            End If
            listaUdMpcI.Add(gc(i).UM_PotereCalorifico)
            ' An empty unit becomes "kWh/kWh", so the text after the slash, used later as the
            ' table unit, always exists.
            If listaUdMpcI(listaUdMpcI.Count - 1) = "" Then
                listaUdMpcI(listaUdMpcI.Count - 1) = "kWh/kWh"
            End If
            ' A missing or non-positive heating value becomes 1, so dividing by it leaves the
            ' energy in kWh.
            If gc(i).PotereCalorificoInf > 0 Then
                listaPciRispettoAKWh.Add(gc(i).PotereCalorificoInf)
            Else
                listaPciRispettoAKWh.Add(1.0)
            End If
            If gc(i).Categoria = clCombustibile.E_CATEGORIA.Energia_elettrica Then
                elettrico_presente = True
            End If
        Next

        ' Electricity is always compared, even when it is not among the loaded fuels: it is added
        ' with a CO2 factor of 0.46 and a heating value of 1.
        If Not elettrico_presente Then
            'aggiungo elettrico 
            listaCategorieCombustibili.Add(clCombustibile.E_CATEGORIA.Energia_elettrica)
            listaCO2Relative_a_1_kWh.Add(0.46)
            listaPciRispettoAKWh.Add(1.0) 'energy gap lo usa direttamente in kWh
            listaUdMpcI.Add("kWh/kWh")
        End If

        'calcolo del confronto teorico -reale 

        Dim dsConfronto As DataSet
        Dim deConfronto As DictionaryEntry
        Dim consumoReale As Single


        dsConfronto = New DataSet
        dsConfronto.Tables.Add("Confronto")
        dsConfronto.Tables("Confronto").Columns.Add("Combustibile", GetType(String))
        dsConfronto.Tables("Confronto").Columns.Add("teorico", GetType(String))
        dsConfronto.Tables("Confronto").Columns.Add("reale", GetType(String))
        dsConfronto.Tables("Confronto").Columns.Add("um", GetType(String))
        dsConfronto.Tables("Confronto").Columns.Add("scostamento", GetType(String))

        dt.Clear()
        deConfronto = New DictionaryEntry("Confronto", String.Empty)
        dt.Add(deConfronto)

        For Each combustibile As clCombustibile.E_CATEGORIA In listaCategorieCombustibili
            ' IndexOf returns the first matching position, so if a category appears twice, both
            ' passes read the first entry's factors.
            Dim idx As Integer = listaCategorieCombustibili.IndexOf(combustibile)
            Dim nome As String = combustibile.ToString.Replace("_", " ")
            Dim valoreTeorico As Double
            ' Theoretical consumption in commercial units: for example, 36000 of annual energy
            ' with a heating value of 10 gives 36000 / 10 / 3.6 = 1000.
            valoreTeorico = risCalcolo.VettoreEnergetico_EnergiaAnnuaConsumata(combustibile, False, Nothing) / listaPciRispettoAKWh(idx) / 3.6
            ' Fuels with no theoretical consumption get no row, which also keeps the percentage
            ' below from dividing by zero.
            If valoreTeorico = 0 Then Continue For

            Dim valoreReale As Double = ClGlobal.edificio.GetBolletta(combustibile, guidUI).consumoMedioAnnuo
            ' Without recorded bills, the theoretical value stands in for the real one, so the row
            ' shows a 0 % deviation.
            If valoreReale = 0 Then
                valoreReale = valoreTeorico
            End If

            ' Converts the real consumption back to energy and applies the category's conversion
            ' factor, summing over all fuels; the total later sets the real energy class.
            consumoReale += valoreReale * listaPciRispettoAKWh(idx) * clCombustibile.FattoreConversione_per_Categoria(ClGlobal.prog, combustibile, False)

            'calcolo lo scostamento percentuale 
            Dim percScostamento As Single = 0
            If valoreTeorico > 0 Then
                ' Deviation as a percentage: a real value of 1100 against a theoretical 1000 gives
                ' (1.1 - 1) * 100 = 10.
                percScostamento = CSng(valoreReale / valoreTeorico - 1)
                percScostamento *= 100.0 'otterrò una percentuale
            End If
            ' The unit is the part after the slash: "kWh/m3" gives "m3", which is then shown as
            ' "m³".
            Dim um As String = listaUdMpcI(idx).Split("/")(1)
            If um = "m3" Then
                um = "m³"
            End If

            dsConfronto.Tables("Confronto").Rows.Add(New Object() {
                nome,
                valoreTeorico.ToString("N2"),
                valoreReale.ToString("N2"),
                um,
                CDbl(percScostamento).ToString("N2")
            })
        Next

        ' Merges the consumption rows into the "Confronto" group before the emissions data is
        ' built; the same dt list is then cleared and reused for the next group.
        wd.MailMerge.ExecuteNestedGroup(dsConfronto, dt)

        ' Turns the summed energy into a per-area value; for example, 50000 over 200 of net area
        ' gives 250. With no positive area the total stays unchanged.
        If risCalcolo.SNetta_H > 0 Then
            consumoReale = consumoReale / risCalcolo.SNetta_H
        End If

        'calcolo del confronto emissioni teoriche - reali 
        Dim dsEmissioni As DataSet
        Dim deEmissioni As DictionaryEntry

        dsEmissioni = New DataSet
        dsEmissioni.Tables.Add("Emissioni")
        dsEmissioni.Tables("Emissioni").Columns.Add("Combustibile", GetType(String))
        dsEmissioni.Tables("Emissioni").Columns.Add("teorico", GetType(String))
        dsEmissioni.Tables("Emissioni").Columns.Add("reale", GetType(String))
        dsEmissioni.Tables("Emissioni").Columns.Add("um", GetType(String))
        dsEmissioni.Tables("Emissioni").Columns.Add("scostamento", GetType(String))

        dt.Clear()
        deEmissioni = New DictionaryEntry("Emissioni", String.Empty)
        dt.Add(deEmissioni)

        For Each combustibile As clCombustibile.E_CATEGORIA In listaCategorieCombustibili
            Dim idx As Integer = listaCategorieCombustibili.IndexOf(combustibile)
            Dim nome As String = combustibile.ToString.Replace("_", " ")
            Dim valoreTeorico As Double
            ' Theoretical emissions in kg: for example, 36000 of energy / 3.6 gives 10000 kWh, and
            ' times 0.2 kg/kWh gives 2000 kg.
            valoreTeorico = risCalcolo.VettoreEnergetico_EnergiaAnnuaConsumata(combustibile, False, Nothing) / 3.6 * listaCO2Relative_a_1_kWh(idx)
            'EnergyGAP calcola un valore in Kwh quindi divido per 3.6 per la conversione in GJ *** ATTENZIONE *** in queste formule vedo che la numerazione delle categorie dei combustibili, coincide con l'ordine riportato nell'XML ERRORE PERICOLOSISSIMO!!!!!!!!!! il contenuto della tabella va poi caricato usando la categoria e non l'ordine della lista combustibili!!!!!!!!!!!! (l'unico modo per evitare misure domani dovrebbe essere quella di ordinare le bollette per categoria e per escluse) 


            If valoreTeorico = 0 Then Continue For

            ' Real emissions start from consumoMedioAnnuo, like the consumption table. The value
            ' is then multiplied by the PCI and by the kg/kWh CO2
            ' factor.
            Dim valoreReale As Double = ClGlobal.edificio.GetBolletta(combustibile, guidUI).consumoMedioAnnuo * listaPciRispettoAKWh(idx) * listaCO2Relative_a_1_kWh(idx)
            ' As with consumption, a missing real value falls back to the theoretical one, giving
            ' a 0 % deviation.
            If valoreReale = 0 Then
                valoreReale = valoreTeorico
            End If

            'CS#14605 Documento completo, 2.2 (e 2.3) - Emissioni, (consumi) 
            ' Read me: il dato vettoriale è calcolato come consumo reale * pci e compare l'unità di misura commerciale (mc per gas o lt per olio combustibile. Ma poi moltiplica per la CO2 di EnergyGAP che è espressa in kg/kWh. 
            ' Quindi, se vogliamo fare la proporzione con  il consumo determinato come risultato della diagnosi, espresso in espresso in kWh/anno, deve sicuramente essere kg/anno e non tonn


            'calcolo lo scostamento percentuale 
            Dim percScostamento As Single = 0
            If valoreTeorico > 0 Then
                percScostamento = CSng(valoreReale / valoreTeorico - 1)
                percScostamento *= 100.0 'otterrò una percentuale
            End If

            ' Both columns are in kg, because kWh are multiplied by a kg/kWh factor.
            Dim um As String = "kg"

            dsEmissioni.Tables("Emissioni").Rows.Add(New Object() {
                nome,
                valoreTeorico.ToString("N2"),
                valoreReale.ToString("N2"),
                um,
                CDbl(percScostamento).ToString("N2")
            })
        Next

        wd.MailMerge.ExecuteNestedGroup(dsEmissioni, dt)


        'riporto cliente indice edificio corrente 
        Dim dsCliente As DataSet
        Dim deCliente As DictionaryEntry

        dsCliente = New DataSet
        dsCliente.Tables.Add("classe")
        ' The image column is typed as Image, so the merge inserts a picture instead of text.
        dsCliente.Tables("classe").Columns.Add("classeImg", GetType(Image))
        dsCliente.Tables("classe").Columns.Add("classeteorica", GetType(String))
        dsCliente.Tables("classe").Columns.Add("classereale", GetType(String))


        dt.Clear()
        deCliente = New DictionaryEntry("classe", String.Empty)
        dt.Add(deCliente)

        Dim nomeImmagineCertificazione As String
        nomeImmagineCertificazione = clDati.NomeImmagineCertificazione_RispettoAlDecreto_Legge90(ClGlobal.folderTemp, risCalcolo.GUID_Certificazione)
        ' When only certification is being produced, the image variant with limits replaces the
        ' standard one.
        If ClGlobal.prog.SoloCERTIFICAZIONE Then
            nomeImmagineCertificazione = clDati.NomeImmagineCertificazione_RispettoAlDecreto_Legge90_conLimiti(ClGlobal.folderTemp, risCalcolo.GUID_Certificazione)
        End If

        ' If the chosen class image was never generated, the generic "not calculated" image is
        ' used instead.
        If Not File.Exists(nomeImmagineCertificazione) Then
            nomeImmagineCertificazione = clDati.NomeImmagineCertificazione_RispettoAlDecreto_NONCALCOLATO_Legge90()
        End If
        'nel caso dell'immagine vettoriale devo usare l'immagine scalata (uso sempre la stessa)
        Dim immagineTemp As String = Path.Combine(ClGlobal.folderTemp, "energygap.png")
        ' The image is copied to a fixed name in the temp folder each time, so drawing the real
        ' class never alters the source image.
        If File.Exists(immagineTemp) Then File.Delete(immagineTemp)
        File.Copy(nomeImmagineCertificazione, immagineTemp)

        Dim immCert As New clCertificazione_Immagini_Legge90_NormativaNaevlarix(risCalcolo)
        ' The real class is drawn only for a finite, positive per-area consumption; otherwise the
        ' copied image is used unchanged.
        If Not Single.IsInfinity(consumoReale) AndAlso Not Single.IsNaN(consumoReale) Then
            If consumoReale > 0 Then
                immCert.disegnaClasseReale(immagineTemp, consumoReale, ClGlobal.prog.SoloCERTIFICAZIONE)
            End If
        End If
        Dim img As Image = Nothing

        ' If the image file is missing, the image field is merged as Nothing.
        If File.Exists(immagineTemp) Then
            img = Strumenti.Immagini.CaricaImmagine(immagineTemp)
            img = Strumenti.Immagini.Ridimensiona(img, 500)
        End If

        ' Holds the image, the theoretical class from the certification result, and the class
        ' computed from the real per-area consumption.
        dsCliente.Tables("classe").Rows.Add(New Object() {
                img,
                risCalcolo.Certificazione_Legge90.Classe.ToString,
                immCert.CalcolaClasse(consumoReale).ToString
        })

        wd.MailMerge.ExecuteNestedGroup(dsCliente, dt)

        If File.Exists(nomeFileFinale) Then File.Delete(nomeFileFinale)
        wd.Save(nomeFileFinale)
        wd.Close()
        wd.Dispose()

    End Function
    ''' <summary>
    ''' genera una lista di file, uno per ogni combustibile 
    ''' </summary>
    ''' <param name="guidUI"></param>
    ''' <returns></returns>
    Private Function stampaBollette(guidUI As String) As List(Of String)
        ' Builds one temporary document per fuel and returns their paths in the order they should
        ' appear. Each document gets two charts, yearly totals, a list of bills and the yearly
        ' chart image.
        On Error Resume Next
        Dim listaFileDaRitornare As New List(Of String)

        Dim fileDaCaricare As String
        Dim fileDaComporre As String
        Dim fileDaIntermedio As String

        fileDaCaricare = IO.Path.Combine(Strumenti.Programma.Folder_Templates, "EnergyGAP_relazione_2.docx")
        ' The "2b" template is used for bills with time-band data; which template applies is
        ' decided per fuel below.
        fileDaComporre = IO.Path.Combine(Strumenti.Programma.Folder_Templates, "EnergyGAP_relazione_2b.docx")

        'tutti i combustibili usati nella diagnosi 
        fileDaIntermedio = System.IO.Path.Combine(System.IO.Path.GetTempPath(), "EnergyGAP_relazione_2_{0}.docx")


        ' Fuels are checked in this fixed order, which becomes the order of the bill sections in
        ' the report; categories without bills are left out.
        Dim bolletteDaStampare As New List(Of clBollette)

        If ClGlobal.edificio.GetBolletta(clCombustibile.E_CATEGORIA.Gas_naturale, guidUI).Count > 0 Then
            bolletteDaStampare.Add(ClGlobal.edificio.GetBolletta(clCombustibile.E_CATEGORIA.Gas_naturale, guidUI))
        End If
        If ClGlobal.edificio.GetBolletta(clCombustibile.E_CATEGORIA.Gasolio, guidUI).Count > 0 Then
            bolletteDaStampare.Add(ClGlobal.edificio.GetBolletta(clCombustibile.E_CATEGORIA.Gasolio, guidUI))
        End If
        If ClGlobal.edificio.GetBolletta(clCombustibile.E_CATEGORIA.gpl, guidUI).Count > 0 Then
            bolletteDaStampare.Add(ClGlobal.edificio.GetBolletta(clCombustibile.E_CATEGORIA.gpl, guidUI))
        End If
        If ClGlobal.edificio.GetBolletta(clCombustibile.E_CATEGORIA.Benzina, guidUI).Count > 0 Then
            bolletteDaStampare.Add(ClGlobal.edificio.GetBolletta(clCombustibile.E_CATEGORIA.Benzina, guidUI))
        End If
        If ClGlobal.edificio.GetBolletta(clCombustibile.E_CATEGORIA.Carbone, guidUI).Count > 0 Then
            bolletteDaStampare.Add(ClGlobal.edificio.GetBolletta(clCombustibile.E_CATEGORIA.Carbone, guidUI))
        End If
        If ClGlobal.edificio.GetBolletta(clCombustibile.E_CATEGORIA.Energia_elettrica, guidUI).Count > 0 Then
            bolletteDaStampare.Add(ClGlobal.edificio.GetBolletta(clCombustibile.E_CATEGORIA.Energia_elettrica, guidUI))
        End If
        If ClGlobal.edificio.GetBolletta(clCombustibile.E_CATEGORIA.Olio_Combustibile, guidUI).Count > 0 Then
            bolletteDaStampare.Add(ClGlobal.edificio.GetBolletta(clCombustibile.E_CATEGORIA.Olio_Combustibile, guidUI))
        End If
        If ClGlobal.edificio.GetBolletta(clCombustibile.E_CATEGORIA.Teleriscaldamento, guidUI).Count > 0 Then
            bolletteDaStampare.Add(ClGlobal.edificio.GetBolletta(clCombustibile.E_CATEGORIA.Teleriscaldamento, guidUI))
        End If
        If ClGlobal.edificio.GetBolletta(clCombustibile.E_CATEGORIA.GasDiCitta, guidUI).Count > 0 Then
            bolletteDaStampare.Add(ClGlobal.edificio.GetBolletta(clCombustibile.E_CATEGORIA.GasDiCitta, guidUI))
        End If
        If ClGlobal.edificio.GetBolletta(clCombustibile.E_CATEGORIA.Biomassa_solida, guidUI).Count > 0 Then
            bolletteDaStampare.Add(ClGlobal.edificio.GetBolletta(clCombustibile.E_CATEGORIA.Biomassa_solida, guidUI))
        End If
        If ClGlobal.edificio.GetBolletta(clCombustibile.E_CATEGORIA.Pellets, guidUI).Count > 0 Then
            bolletteDaStampare.Add(ClGlobal.edificio.GetBolletta(clCombustibile.E_CATEGORIA.Pellets, guidUI))
        End If

        Dim lastConsumoStampato2 As New List(Of KeyValuePair(Of String, Double))
        Dim elencoColoriPerChart As New Dictionary(Of String, String)

        Dim bollettePerAreachart As New List(Of List(Of KeyValuePair(Of String, Double)))

        Dim labels As New List(Of String)
        Dim labelsAreaChart As New List(Of String)
        Dim nomeFileTemp As String = ""

        ' With a non-empty guidUI, only bill sets carrying that same guidUI are printed.
        For Each b In bolletteDaStampare
            If Not guidUI = "" Then
                If Not b.guidUI = guidUI Then Continue For
            End If

            Dim chartBolletta As New Strumenti.Chart.ctrChartJS
            Dim chartdiagnosi As New Strumenti.Chart.ctrChartJS
            ' The chart files are named after the fuel, so each fuel overwrites only its own files
            ' in the temp folder.
            chartBolletta.NomeFile = IO.Path.Combine(ClGlobal.folderTemp, "DiagnosiBolletta_" & b.NomeCombustibile & ".html")
            chartdiagnosi.NomeFile = IO.Path.Combine(ClGlobal.folderTemp, "DiagnosiAnnuale_" & b.NomeCombustibile & ".html")

            chartBolletta.SvuotaGrafico()
            chartdiagnosi.SvuotaGrafico()

            'preparo il grafico dei consumi per servizio e i consumi per anno
            Dim label As New List(Of String)
            Dim consumiPerAnno As New Dictionary(Of Integer, Double)
            Dim cicliPerChart As New Dictionary(Of String, List(Of Double))

            Dim elencoColoriPerChart2 As New Dictionary(Of String, String)
            ' Colours are wrapped in single quotes because they are passed as literals to the
            ' JavaScript chart.
            elencoColoriPerChart2.Add("H", String.Format("'{0}'", clDati.getColoreServizio_HEX(clDati.E_SINGOLO_SERVIZIO.H)))
            elencoColoriPerChart2.Add("C", String.Format("'{0}'", clDati.getColoreServizio_HEX(clDati.E_SINGOLO_SERVIZIO.C)))
            elencoColoriPerChart2.Add("W", String.Format("'{0}'", clDati.getColoreServizio_HEX(clDati.E_SINGOLO_SERVIZIO.W)))
            elencoColoriPerChart2.Add("V", String.Format("'{0}'", clDati.getColoreServizio_HEX(clDati.E_SINGOLO_SERVIZIO.V)))
            elencoColoriPerChart2.Add("L", String.Format("'{0}'", clDati.getColoreServizio_HEX(clDati.E_SINGOLO_SERVIZIO.L)))
            elencoColoriPerChart2.Add("T", String.Format("'{0}'", clDati.getColoreServizio_HEX(clDati.E_SINGOLO_SERVIZIO.T)))
            elencoColoriPerChart2.Add("A", String.Format("'{0}'", clDati.getColoreServizio_HEX(clDati.E_SINGOLO_SERVIZIO.ALTRO)))

            cicliPerChart.Add("H", New List(Of Double))
            cicliPerChart.Add("C", New List(Of Double))
            cicliPerChart.Add("W", New List(Of Double))
            cicliPerChart.Add("V", New List(Of Double))
            cicliPerChart.Add("L", New List(Of Double))
            cicliPerChart.Add("T", New List(Of Double))
            cicliPerChart.Add("A", New List(Of Double))

            ' Bills are labelled 1, 2, 3… along the chart axis, counting only the bills that pass
            ' the filters below.
            Dim ck = 1


            For Each c As clBolletta In b
                ' Excluded bills and bills without positive consumption are left out of both
                ' charts and out of the yearly totals.
                If c.Esclusa Then Continue For
                If c.Consumo <= 0 Then Continue For

                'aggiunge la label (un elemento per ogni bolletta)
                Dim stringa_ciclo As String = ck.ToString
                label.Add(stringa_ciclo)
                ck += 1
                ' Splits each bill across services by percentage: 1000 with 60 % heating puts 600
                ' under "H".
                Dim consH As Double = c.Consumo * c.PercRISC / 100
                Dim consC As Double = c.Consumo * c.PercRAFF / 100
                Dim consA As Double = c.Consumo * c.PercACS / 100
                Dim consV As Double = c.Consumo * c.PercVENT / 100
                Dim consL As Double = c.Consumo * c.PercILL / 100
                Dim [consT] As Double = c.Consumo * c.PercTRA / 100
                Dim consX As Double = c.Consumo * c.PercALTRO / 100

                cicliPerChart("H").Add(consH)
                cicliPerChart("C").Add(consC)
                cicliPerChart("W").Add(consA)
                cicliPerChart("V").Add(consV)
                cicliPerChart("L").Add(consL)
                cicliPerChart("T").Add([consT])
                cicliPerChart("A").Add(consX)

                Dim annoI As Integer = c.Dal.Year
                Dim annoF As Integer = c.Al.Year
                If Not consumiPerAnno.ContainsKey(annoI) Then
                    consumiPerAnno.Add(annoI, 0)
                End If

                ' A bill inside one calendar year counts fully for that year; otherwise only its
                ' start and end years receive a share.
                If annoI = annoF Then
                    consumiPerAnno(annoI) += c.Consumo
                Else
                    If Not consumiPerAnno.ContainsKey(annoF) Then
                        consumiPerAnno.Add(annoF, 0)
                    End If
                    ' Splits by days: from 1 Dec 2022 to 31 Jan 2023 there are 61 days, 30 of them
                    ' up to 31 Dec. So 610 gives 300 to 2022 and 310 to 2023.
                    Dim gtI As Integer = System.Math.Abs(DateDiff(DateInterval.Day, c.Dal, c.Al))
                    Dim gt2I As Integer = System.Math.Abs(DateDiff(DateInterval.Day, c.Dal, New Date(annoI, 12, 31)))

                    consumiPerAnno(annoI) += c.Consumo * gt2I / gtI
                    consumiPerAnno(annoF) += c.Consumo * (1 - gt2I / gtI)
                End If

            Next

            ' Stacked chart of each bill's consumption by service, in the fuel's unit of
            ' consumption.
            chartBolletta.SetGrafico_Bollette("Consumi registrati", "", label.ToArray, cicliPerChart, elencoColoriPerChart2, b.UMConsumo)
            chartBolletta.CaricaGrafico(False, "", 0)
            chartBolletta.EsportaPhantom(1600, 0, 0, 0, "", False, False)


            'dati per grafico diagnosi annuale 

            Dim labels2 As New List(Of String)
            Dim bollettePerAree1 As New List(Of Double)
            Dim bollettePerAree As New Dictionary(Of String, List(Of Double))
            Dim ck2 As Integer = 0
            ' Each year becomes its own series with a value only at its own position. With three
            ' years, the first series is [v,0,0], the second [0,v,0] and the third [0,0,v], so
            ' every bar gets its own colour. Years appear in the order they were first met.
            For Each kv2 In consumiPerAnno
                bollettePerAree.Add(kv2.Key.ToString, New List(Of Double))
                labels2.Add(kv2.Key.ToString)
                bollettePerAree1.Add(kv2.Value)

                For ckkk = 1 To ck2
                    bollettePerAree(kv2.Key.ToString).Add(0)
                Next
                bollettePerAree(kv2.Key.ToString).Add(kv2.Value)

                ck2 += 1
                For ck2b = ck2 To consumiPerAnno.Count - 1
                    bollettePerAree(kv2.Key.ToString).Add(0)
                Next
            Next

            chartdiagnosi.SetGrafico_Bollette_Annuali("Consumo annuale", "", "", labels2.ToArray, bollettePerAree, Nothing)
            chartdiagnosi.CaricaGrafico(False, "", 0)
            chartdiagnosi.EsportaPhantom(1600, 0, 0, 0, "", False, False)


            ' Both charts are disposed once exported; only the yearly chart's image is read back
            ' below.
            chartBolletta.Dispose() : chartBolletta = Nothing
            chartdiagnosi.Dispose() : chartdiagnosi = Nothing

            ' The file name carries the fuel, so each fuel gets a separate temporary part.
            nomeFileTemp = String.Format(fileDaIntermedio, b.Combustibile)

            ' The first bill of the set, excluded or not, decides between the time-band template
            ' and the plain one.
            If b.Item(0).FasciaBiOraria Then
                System.IO.File.Copy(fileDaComporre, nomeFileTemp, True)
            Else
                System.IO.File.Copy(fileDaCaricare, nomeFileTemp, True)
            End If


            Dim wd As New Syncfusion.DocIO.DLS.WordDocument
            ' Automatic lets the library detect the template's format when it opens the file.
            wd.Open(nomeFileTemp, Syncfusion.DocIO.FormatType.Automatic)

            wd.MailMerge.RemoveEmptyGroup = True
            wd.MailMerge.RemoveEmptyParagraphs = True
            wd.MailMerge.ClearFields = True
            wd.MailMerge.MappedFields.Clear()

            Dim dt As New ArrayList
            Dim de As DictionaryEntry
            Dim ds As DataSet


            'qui va tutto quello che è relativo al singolo combustibile 
            'inserisco i consumi per ogni anno 
            ds = New DataSet
            ds.Tables.Add("consAnnuali")
            ds.Tables("consAnnuali").Columns.Add("AnnoRif", GetType(String))
            ds.Tables("consAnnuali").Columns.Add("UMconsumo", GetType(String))
            ds.Tables("consAnnuali").Columns.Add("ConsumoAnno", GetType(String))

            dt.Clear()
            de = New DictionaryEntry("consAnnuali", String.Empty)
            dt.Add(de)

            ' One row per year, in the same order as the chart labels, formatted with two
            ' decimals.
            For kkk = 0 To labels2.Count - 1
                ds.Tables("consAnnuali").Rows.Add(New Object() {
                    labels2(kkk),
                    b.UMConsumo,
                    bollettePerAree1(kkk).ToString("N2")
                })
            Next

            wd.MailMerge.ExecuteNestedGroup(ds, dt)


            'qui inserisco il dataset 
            ds = New DataSet
            ds.Tables.Add("Bolletta")
            ds.Tables("Bolletta").Columns.Add("DataInizio", GetType(String))
            ds.Tables("Bolletta").Columns.Add("DataFine", GetType(String))
            ds.Tables("Bolletta").Columns.Add("consumo", GetType(String))
            ds.Tables("Bolletta").Columns.Add("consumo2", GetType(String))

            dt.Clear()
            de = New DictionaryEntry("Bolletta", String.Empty)
            dt.Add(de)

            ' Unlike the charts, this table lists every non-excluded bill, including bills with
            ' zero consumption.
            For Each c As clBolletta In b
                If c.Esclusa Then Continue For
                ds.Tables("Bolletta").Rows.Add(New Object() {
                    c.Dal.ToShortDateString,
                    c.Al.ToShortDateString,
                    c.Consumo.ToString("N2"),
                    c.Consumo2.ToString("N2")
                })
            Next

            wd.MailMerge.ExecuteNestedGroup(ds, dt)


            'qui inserisco il grafico diagnosi annuale 
            ds = New DataSet
            ds.Tables.Add("Cap02")
            ds.Tables("Cap02").Columns.Add("combustibile", GetType(String))
            ds.Tables("Cap02").Columns.Add("udmconsumo", GetType(String))
            ds.Tables("Cap02").Columns.Add("grafico_ConsumiAnno", GetType(Image))

            dt.Clear()
            de = New DictionaryEntry("Cap02", String.Empty)
            dt.Add(de)

            ' Looks for the PNG with the same base name as the yearly chart's HTML file; if it is
            ' not there, the image field is merged empty.
            Dim imagNomeFile As String = IO.Path.Combine(ClGlobal.folderTemp, "DiagnosiAnnuale_" & b.NomeCombustibile & ".png")
            Dim img As Image = Nothing
            If File.Exists(imagNomeFile) Then
                img = Strumenti.Immagini.CaricaImmagine(imagNomeFile)
                img = Strumenti.Immagini.Ridimensiona(img, 600)
            End If

            ds.Tables("Cap02").Rows.Add(New Object() {
                b.Combustibile,
                b.UMConsumo,
                img
            })

            wd.MailMerge.ExecuteNestedGroup(ds, dt)

            ' Saves over the temporary copy; stampa appends this file and deletes it afterwards.
            wd.Save(nomeFileTemp)
            wd.Close()


            listaFileDaRitornare.Add(nomeFileTemp)

        Next


        ' Paths are returned in processing order; a fuel whose steps failed may still be listed,
        ' and stampa skips any path that does not exist.
        Return listaFileDaRitornare
    End Function

End Class

' Part of Attestato that writes rows edited in a table of systems and contacts back to their
' stored objects. aggiornaDatiGeneratore picks a generator class by category, loads it from XML by
' its central and generator GUIDs, overwrites the years, the optional register code and the flag
' for use in the APE, then saves it; mini-wind units are edited in place in the building's
' collection instead. aggiornaDatiTrasporto searches the building's four transport lists in a
' fixed order and updates the first GUID match. aggiornaAnagrafica writes a contact to the SQL CE
' database and returns its row ID through the ByRef id. A dictionary held by the caller across
' calls makes every later row pointing to the same modified original reuse one new row.
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.IG

Namespace Elementi
Partial Public Class Attestato
#Region "membri"

#End Region

    ''' <summary>
    ''' genTabella supplies GUID_CEN for the central and GUID_GEN for the generator. Every branch
    ''' except mini-wind builds the object in the temp folder for service H, loads it, edits it and
    ''' saves it. If anything throws, the catch below only logs the message, so a generator whose
    ''' edit fails is not saved.
    ''' </summary>
    Private Sub aggiornaDatiGeneratore(ByVal genTabella As TabellaImpiantiRiscJSON, ByVal ignoraCodiceCatasto As Boolean)
        Try
            ' Categories with no Case here fall through, and the row is ignored.
            Select Case genTabella.categoria

                Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_GAS_O_COMBUSTIBILE_FOSSILE
                    Dim generatore As TERMOLOG.Archivi.clGeneratore_Gas_CombustibileFossile
                    ' Only this constructor takes a fourth numeric argument; the other branches
                    ' pass three.
                    generatore = New Archivi.clGeneratore_Gas_CombustibileFossile(Archivi.ClGlobal.folderTemp,
                                         genTabella.GUID_CEN, Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H, 2000)
                    ' Loading comes before the assignments, so the edited values are applied on
                    ' top of the stored data and then saved together.
                    generatore.CaricaDaXML(genTabella.GUID_GEN, genTabella.GUID_CEN)
                    ' A blank year keeps the stored value. Text CInt cannot convert throws into
                    ' the catch before SalvaXML, so none of this row's edits are saved.
                    If genTabella.annoInstallazione.Trim <> "" Then
                        generatore.AnnoInstallazione = CInt(genTabella.annoInstallazione)
                    End If
                    If genTabella.annoManutenzione.Trim <> "" Then
                        generatore.AnnoManutenzione = CInt(genTabella.annoManutenzione)
                    End If
                    ' With ignoraCodiceCatasto set, the stored register code is left as it was
                    ' even if the row carries a different one.
                    If Not ignoraCodiceCatasto Then
                        generatore.CodiceCatastoRegionaleImpiantiTermici = genTabella.codiceCatasto
                    End If
                    ' The row's check box decides whether this generator is used for the APE.
                    generatore.boolUtilizzaPerAPE = genTabella.checked
                    ' Saving is keyed on the generator GUID alone; the central GUID was given to
                    ' the constructor and to the load.
                    generatore.SalvaXML(genTabella.GUID_GEN)

                Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_BIOMASSA
                    Dim generatore As TERMOLOG.Archivi.clGeneratore_Biomassa
                    generatore = New Archivi.clGeneratore_Biomassa(Archivi.ClGlobal.folderTemp,
                                         genTabella.GUID_CEN, Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H)
                    generatore.CaricaDaXML(genTabella.GUID_GEN, genTabella.GUID_CEN)
                    If genTabella.annoInstallazione.Trim <> "" Then
                        generatore.AnnoInstallazione = CInt(genTabella.annoInstallazione)
                    End If
                    If genTabella.annoManutenzione.Trim <> "" Then
                        generatore.AnnoManutenzione = CInt(genTabella.annoManutenzione)
                    End If
                    If Not ignoraCodiceCatasto Then
                        generatore.CodiceCatastoRegionaleImpiantiTermici = genTabella.codiceCatasto
                    End If
                    generatore.boolUtilizzaPerAPE = genTabella.checked
                    generatore.SalvaXML(genTabella.GUID_GEN)
                ' Both heat-pump and UTA rows are handled as clPompaDiCalore, and the constructor
                ' always receives the heat-pump category, even for a UTA row.
                Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE, Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.UTA
                    Dim generatore As TERMOLOG.Archivi.clPompaDiCalore
                    generatore = New Archivi.clPompaDiCalore(Archivi.ClGlobal.folderTemp,
                                         genTabella.GUID_CEN, Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE, Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H)
                    generatore.CaricaDaXML(genTabella.GUID_GEN, genTabella.GUID_CEN)
                    If genTabella.annoInstallazione.Trim <> "" Then
                        generatore.AnnoInstallazione = CInt(genTabella.annoInstallazione)
                    End If
                    If genTabella.annoManutenzione.Trim <> "" Then
                        generatore.AnnoManutenzione = CInt(genTabella.annoManutenzione)
                    End If
                    If Not ignoraCodiceCatasto Then
                        generatore.CodiceCatastoRegionaleImpiantiTermici = genTabella.codiceCatasto
                    End If
                    generatore.boolUtilizzaPerAPE = genTabella.checked
                    generatore.SalvaXML(genTabella.GUID_GEN)
                ' Same load, edit and save sequence as the branches above; only the class differs.
                Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.COGENERAZIONE
                    Dim generatore As TERMOLOG.Archivi.clCogeneratori
                    generatore = New Archivi.clCogeneratori(Archivi.ClGlobal.folderTemp,
                                         genTabella.GUID_CEN, Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H)
                    generatore.CaricaDaXML(genTabella.GUID_GEN, genTabella.GUID_CEN)
                    If genTabella.annoInstallazione.Trim <> "" Then
                        generatore.AnnoInstallazione = CInt(genTabella.annoInstallazione)
                    End If
                    If genTabella.annoManutenzione.Trim <> "" Then
                        generatore.AnnoManutenzione = CInt(genTabella.annoManutenzione)
                    End If
                    If Not ignoraCodiceCatasto Then
                        generatore.CodiceCatastoRegionaleImpiantiTermici = genTabella.codiceCatasto
                    End If
                    generatore.boolUtilizzaPerAPE = genTabella.checked
                    generatore.SalvaXML(genTabella.GUID_GEN)
                ' Same sequence again, for district heating.
                Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.TELERISCALDAMENTO
                    Dim generatore As TERMOLOG.Archivi.clTeleriscaldamento
                    generatore = New Archivi.clTeleriscaldamento(Archivi.ClGlobal.folderTemp,
                                         genTabella.GUID_CEN, Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H)
                    generatore.CaricaDaXML(genTabella.GUID_GEN, genTabella.GUID_CEN)
                    If genTabella.annoInstallazione.Trim <> "" Then
                        generatore.AnnoInstallazione = CInt(genTabella.annoInstallazione)
                    End If
                    If genTabella.annoManutenzione.Trim <> "" Then
                        generatore.AnnoManutenzione = CInt(genTabella.annoManutenzione)
                    End If
                    If Not ignoraCodiceCatasto Then
                        generatore.CodiceCatastoRegionaleImpiantiTermici = genTabella.codiceCatasto
                    End If
                    generatore.boolUtilizzaPerAPE = genTabella.checked
                    generatore.SalvaXML(genTabella.GUID_GEN)
                ' Same sequence again, for electric generators.
                Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.GENERATORE_A_ENERGIA_ELETTRICA
                    Dim generatore As TERMOLOG.Archivi.clGeneratore_EnergiaElettrica
                    generatore = New Archivi.clGeneratore_EnergiaElettrica(Archivi.ClGlobal.folderTemp,
                                        genTabella.GUID_CEN, Archivi.cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.H)
                    generatore.CaricaDaXML(genTabella.GUID_GEN, genTabella.GUID_CEN)
                    If genTabella.annoInstallazione.Trim <> "" Then
                        generatore.AnnoInstallazione = CInt(genTabella.annoInstallazione)
                    End If
                    If genTabella.annoManutenzione.Trim <> "" Then
                        generatore.AnnoManutenzione = CInt(genTabella.annoManutenzione)
                    End If
                    If Not ignoraCodiceCatasto Then
                        generatore.CodiceCatastoRegionaleImpiantiTermici = genTabella.codiceCatasto
                    End If
                    generatore.boolUtilizzaPerAPE = genTabella.checked
                    generatore.SalvaXML(genTabella.GUID_GEN)

                Case Archivi.clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.MINIEOLICO
                    ' mini-wind units are kept in Edificio.MiniEolici (cl_MiniEolico): no central, no register code
                    Dim generatore As Archivi.cl_MiniEolico = Archivi.ClGlobal.edificio.MiniEolici.Find(genTabella.GUID_GEN)
                    ' A GUID not found in MiniEolici gives Nothing and the row is skipped
                    ' silently. Only the installation year is copied, and no save call follows
                    ' here, so the change stays on the object in the building's collection.
                    If Not IsNothing(generatore) AndAlso genTabella.annoInstallazione.Trim <> "" Then
                        generatore.AnnoInstallazione = CInt(genTabella.annoInstallazione)
                    End If

            End Select
        Catch ex As Exception
            ' The exception is swallowed, so the caller gets no sign that the update failed.
            Console.WriteLine(ex.Message)
        End Try

    End Sub


    ''' <summary>
    ''' Searches lifts, goods lifts, stair lifts and escalators in that order. It updates the first
    ''' element whose GUID equals GUID_GEN and returns at once. If no list matches, nothing changes.
    ''' The year strings are assigned as they come, with no blank check, so an empty cell overwrites
    ''' the stored year. There is no ignoraCodiceCatasto option here.
    ''' </summary>
    Private Sub aggiornaDatiTrasporto(ByVal genTabella As TabellaImpiantiRiscJSON)
        For i As Integer = 0 To Archivi.ClGlobal.edificio.Trasporto_Ascensori.Count - 1
            If Archivi.ClGlobal.edificio.Trasporto_Ascensori(i).GUID = genTabella.GUID_GEN Then
                Archivi.ClGlobal.edificio.Trasporto_Ascensori(i).AnnoInstallazione = genTabella.annoInstallazione
                Archivi.ClGlobal.edificio.Trasporto_Ascensori(i).AnnoUltimaManutenzione = genTabella.annoManutenzione
                Archivi.ClGlobal.edificio.Trasporto_Ascensori(i).CodiceCatasto = genTabella.codiceCatasto
                Exit Sub
            End If
        Next
        ' Reached only when no lift matched.
        For i As Integer = 0 To Archivi.ClGlobal.edificio.Trasporto_MontaCarichi.Count - 1
            If Archivi.ClGlobal.edificio.Trasporto_MontaCarichi(i).GUID = genTabella.GUID_GEN Then
                Archivi.ClGlobal.edificio.Trasporto_MontaCarichi(i).AnnoInstallazione = genTabella.annoInstallazione
                Archivi.ClGlobal.edificio.Trasporto_MontaCarichi(i).AnnoUltimaManutenzione = genTabella.annoManutenzione
                Archivi.ClGlobal.edificio.Trasporto_MontaCarichi(i).CodiceCatasto = genTabella.codiceCatasto
                Exit Sub
            End If
        Next
        ' Stair lifts receive the two years but not the register code.
        For i As Integer = 0 To Archivi.ClGlobal.edificio.Trasporto_MontaScale.Count - 1
            If Archivi.ClGlobal.edificio.Trasporto_MontaScale(i).GUID = genTabella.GUID_GEN Then
                Archivi.ClGlobal.edificio.Trasporto_MontaScale(i).AnnoInstallazione = genTabella.annoInstallazione
                Archivi.ClGlobal.edificio.Trasporto_MontaScale(i).AnnoUltimaManutenzione = genTabella.annoManutenzione
                Exit Sub
            End If
        Next
        ' Last list searched; escalators again take the register code.
        For i As Integer = 0 To Archivi.ClGlobal.edificio.Trasporto_ScaleMobili.Count - 1
            If Archivi.ClGlobal.edificio.Trasporto_ScaleMobili(i).GUID = genTabella.GUID_GEN Then
                Archivi.ClGlobal.edificio.Trasporto_ScaleMobili(i).AnnoInstallazione = genTabella.annoInstallazione
                Archivi.ClGlobal.edificio.Trasporto_ScaleMobili(i).AnnoUltimaManutenzione = genTabella.annoManutenzione
                Archivi.ClGlobal.edificio.Trasporto_ScaleMobili(i).CodiceCatasto = genTabella.codiceCatasto
                Exit Sub
            End If
        Next
    End Sub

    ''' <summary>
    ''' Sets id to the database ID of the contact to link, or to 0 when there is none.
    ''' dictAnagModificate maps the GUID of an original database record to the ID of the copy made
    ''' when this attestato changed its names.
    ''' </summary>
    Private Sub aggiornaAnagrafica(ByRef id As Integer, ByVal anagrafica As Archivi.Elementi.clAnagrafica, ByRef dictAnagModificate As Dictionary(Of String, Integer))
        ' temp serves first as the target of the database lookup, then as the record that gets
        ' written.
        Dim temp As New Archivi.Elementi.clAnagrafica
        If Not IsNothing(anagrafica) Then
            ' A contact counts only with both first and last name non-blank, or a non-empty
            ' company name. The company name is not trimmed, so a value of spaces passes. Example:
            ' first name filled, last name blank, company empty gives id 0.
            If Not (anagrafica.Nome.Trim = "" OrElse anagrafica.Cognome.Trim = "") OrElse anagrafica.RagioneSociale <> "" Then
                ' A contact without a GUID was never stored and goes to the insert branch at the
                ' end.
                If anagrafica.GUID <> "" Then
                    ' True means a record with this GUID exists. Its names are then compared
                    ' exactly, case and spaces included, with the edited ones.
                    If temp.RetrieveFromDbSqlce(anagrafica.GUID, False) Then
                        'esistente sul database, controllo se modificato
                        If Not (temp.Nome = anagrafica.Nome AndAlso temp.Cognome = anagrafica.Cognome) OrElse temp.RagioneSociale <> anagrafica.RagioneSociale Then
                            'modificata, controllo se è la prima modifica che subisce in questo attestato. se sì la creo altrimenti uso il pregresso
                            If dictAnagModificate.ContainsKey(anagrafica.GUID) Then
                                ' This original was already copied earlier in this attestato, so
                                ' the copy's ID is reused. Nothing is written, so differing edits
                                ' made later to the same original are not stored.
                                id = dictAnagModificate.Item(anagrafica.GUID)
                            Else
                                ' The database GUID is kept for the dictionary key before the
                                ' record gets a new GUID.
                                Dim oldGuid = temp.GUID
                                temp = anagrafica
                                If temp.Impresa Then
                                    temp.Percorso = "Impresa"
                                Else
                                    temp.Percorso = "Persona"
                                End If
                                ' ID 0 and a fresh GUID make the write produce a separate record
                                ' instead of changing the original, which other attestati may
                                ' still use. The ID read back after the write is the result.
                                temp.ID = 0
                                temp.GUID = System.Guid.NewGuid.ToString
                                'comuni
                                If temp.citta_abitazione <> "" Then
                                    ' The municipality objects are looked up by city name in the
                                    ' program's database before writing.
                                    temp.Comune_Abitazione = New ComuneSlim
                                    temp.Comune_Abitazione.RetrieveFromDbSqlCE(temp.citta_abitazione, Strumenti.Programma.Nome_db)
                                End If
                                If temp.citta_studio <> "" Then
                                    temp.Comune_Studio = New ComuneSlim
                                    temp.Comune_Studio.RetrieveFromDbSqlCE(temp.citta_studio, Strumenti.Programma.Nome_db)
                                End If
                                temp.WriteOnDBSqlce()
                                id = temp.ID
                                ' Recording the copy under the original's GUID lets the next row
                                ' pointing to that original take the ContainsKey path above.
                                dictAnagModificate.Add(oldGuid, id)
                            End If
                        Else
                            'non modificata
                            If anagrafica.Impresa Then
                                ' Names unchanged: the record keeps its GUID and ID and is written
                                ' back, so any other edited fields are still stored.
                                anagrafica.Percorso = "Impresa"
                            Else
                                anagrafica.Percorso = "Persona"
                            End If
                            'comuni
                            If anagrafica.citta_abitazione <> "" Then
                                anagrafica.Comune_Abitazione = New ComuneSlim
                                anagrafica.Comune_Abitazione.RetrieveFromDbSqlCE(anagrafica.citta_abitazione, Strumenti.Programma.Nome_db)
                            End If
                            If anagrafica.citta_studio <> "" Then
                                anagrafica.Comune_Studio = New ComuneSlim
                                anagrafica.Comune_Studio.RetrieveFromDbSqlCE(anagrafica.citta_studio, Strumenti.Programma.Nome_db)
                            End If
                            anagrafica.WriteOnDBSqlce()
                            ' The existing record's ID is returned.
                            id = anagrafica.ID
                        End If
                    Else
                        'imposto i dati necessari del committente, e lo inserisco
                        temp = anagrafica
                        ' The GUID is not in the database, so the contact is inserted as a new
                        ' record with a fresh GUID, as in the modified case but without a
                        ' dictionary entry.
                        If temp.Impresa Then
                            temp.Percorso = "Impresa"
                        Else
                            temp.Percorso = "Persona"
                        End If
                        temp.ID = 0
                        temp.GUID = System.Guid.NewGuid.ToString
                        'comuni
                        If temp.citta_abitazione <> "" Then
                            temp.Comune_Abitazione = New ComuneSlim
                            temp.Comune_Abitazione.RetrieveFromDbSqlCE(temp.citta_abitazione, Strumenti.Programma.Nome_db)
                        End If
                        If temp.citta_studio <> "" Then
                            temp.Comune_Studio = New ComuneSlim
                            temp.Comune_Studio.RetrieveFromDbSqlCE(temp.citta_studio, Strumenti.Programma.Nome_db)
                        End If
                        temp.WriteOnDBSqlce()
                        id = temp.ID
                    End If
                Else
                    'imposto i dati necessari del committente, e lo inserisco
                    temp = anagrafica
                    ' Contact without a GUID: inserted as a new record in the same way.
                    If temp.Impresa Then
                        temp.Percorso = "Impresa"
                    Else
                        temp.Percorso = "Persona"
                    End If
                    temp.ID = 0
                    temp.GUID = System.Guid.NewGuid.ToString
                    'comuni
                    If temp.citta_abitazione <> "" Then
                        temp.Comune_Abitazione = New ComuneSlim
                        temp.Comune_Abitazione.RetrieveFromDbSqlCE(temp.citta_abitazione, Strumenti.Programma.Nome_db)
                    End If
                    If temp.citta_studio <> "" Then
                        temp.Comune_Studio = New ComuneSlim
                        temp.Comune_Studio.RetrieveFromDbSqlCE(temp.citta_studio, Strumenti.Programma.Nome_db)
                    End If
                    temp.WriteOnDBSqlce()
                    id = temp.ID
                End If
            Else
                ' Too little identifying data: no contact is linked.
                id = 0
            End If
        Else
            ' No contact given: no contact is linked.
            id = 0
        End If

    End Sub


End Class
End Namespace

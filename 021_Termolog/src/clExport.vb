' Prunes the project stored in a folder by taking the listed building units out of it. The
' parameterless EsportaUI only opens a modal form. The overload loads the project in the folder
' and reads igNew.xml into a local building and plant. It then removes the zones and units tied to
' the listed unit GUIDs, the plant systems that no remaining zone uses along with equipment linked
' to them, some photovoltaic panels, and envelope structures of zones that were dropped. Zone data
' is read from the global ClGlobal.prog while every removal acts on the local copies, which are
' saved and written back to the same igNew.xml. clRisultatiSlim is a separate record of per-unit
' result values.
Imports TERMOLOG.Archivi

Public Class clExport


    ''' <summary>
    ''' Metodo statico che visualizza la UI di Esportazione
    ''' </summary>
    Public Shared Sub EsportaUI()

        ' The form is shown modally, so this call returns only after the user closes it.
        Dim frm As New frmEsportaUI
        frm.ShowDialog()

    End Sub

    ''' <summary>
    ''' Applica la logica di pulizia all'esportazione delle UI scelte
    ''' </summary>
    ''' <param name="folder">cartella nella quale effettuare l'esportazione</param>
    Public Shared Sub EsportaUI(ByVal listaUI As Generic.List(Of String), ByVal folder As String)

        ' A missing or malformed igNew.xml stops the export before anything is saved. Any other
        ' failing step does not stop the export. Execution goes on with the next statement, on
        ' whatever state the objects hold at that point.
        On Error Resume Next

        ' Holds the ids of the zones whose unit GUID is in listaUI.
        Dim daEliminare As New Generic.List(Of Integer)
        ' Project bound to the export folder. Everything removed below comes out of this copy and
        ' the local building and plant, not out of the global project.
        Dim progettoLoc As New Archivi.clProgetto(folder, False)

        Dim edificioLoc As New Archivi.Edificio.Edificio
        Dim impLoc As New Archivi.clImpianto2

        progettoLoc.Carica()

        Dim destinazione As String = IO.Path.Combine(folder, "igNew.xml")

        ' Any error raised while building or loading the objects above is cleared here, so only
        ' the read of igNew.xml can trigger the early exit below.
        Err.Clear()
        Dim s As New IO.StreamReader(destinazione)
        Dim rXML As New Xml.XmlTextReader(s)
        rXML.WhitespaceHandling = Xml.WhitespaceHandling.None

        rXML.ReadStartElement("Progetto")
        edificioLoc.ReadXml(rXML)
        impLoc.ReadXml(rXML)
        If rXML.Name = "Calcolato" Then
            rXML.ReadElementString("Calcolato")
        End If
        rXML.ReadEndElement()
        rXML.Close()
        s.Close()
        If Err.Number <> 0 Then Exit Sub

        '------- pulisco i dati delle zone da eliminare --
        For i As Integer = 1 To ClGlobal.prog.IstanzaProprieta.gb_numZone
            ' Zones are read from the global project with indexes 1 to gb_numZone. A zone is
            ' marked for deletion when the GUID of the unit it belongs to is one of the listed
            ' GUIDs. When gb_numZone is 0 nothing is marked.
            If listaUI.Contains(ClGlobal.prog.IstanzaProprieta.gb_Zone(i).GUIDUI_ZR) Then
                daEliminare.Add(ClGlobal.prog.IstanzaProprieta.gb_Zone(i).id)
            End If
        Next

        For i = 0 To daEliminare.Count - 1
            ' Each marked zone id is passed along with the local building, the local project and
            ' the folder's relation database name, so the cleanup works on the export copy.
            Archivi.Edificio.clZonaRiscaldata_11300.EliminaTracce_ZR_LOCALI(edificioLoc, progettoLoc, daEliminare(i), folder, Strumenti.Programma.Nome_dbRelazioneCorrente(folder))
        Next

        '------- pulisco le unità immobiliari da eliminare -----
        For i = 0 To listaUI.Count - 1
            For j As Integer = 0 To edificioLoc.UnitàImmobiliari.Count - 1
                ' Only the first unit matching each listed GUID is removed. Exit For then leaves
                ' the loop, because its upper bound was fixed before the list got shorter.
                If edificioLoc.UnitàImmobiliari(j).GUID = listaUI(i) Then
                    edificioLoc.UnitàImmobiliari.RemoveAt(j)
                    Exit For
                End If
            Next
        Next

        '--- Prendo gli ID degli SI che serveno ognuno per zone non toccate e che possono servire anche zone che verranno eliminate---
        Dim listaSiServeHlocale As New Generic.List(Of String)
        Dim listaSiServeWlocale As New Generic.List(Of String)
        Dim listaSiServeClocale As New Generic.List(Of String)

        ' Ids of the zones that stay. They are used again at the end to decide which envelope
        ' structures to keep.
        Dim listaId_ZR_loc As New Generic.List(Of Integer)
        For i As Integer = 1 To ClGlobal.prog.IstanzaProprieta.gb_numZone
            If Not listaUI.Contains(ClGlobal.prog.IstanzaProprieta.gb_Zone(i).GUIDUI_ZR) Then
                listaId_ZR_loc.Add(ClGlobal.prog.IstanzaProprieta.gb_Zone(i).id)

                Dim zonaTemp = New Archivi.Edificio.clZonaRiscaldata_11300(progettoLoc, folder)
                ' The id is set before Recupera_Ramificazioni_2013 is called, and the usage
                ' queries run after that call. Keep this order.
                zonaTemp.Id = ClGlobal.prog.IstanzaProprieta.gb_Zone(i).id
                zonaTemp.Recupera_Ramificazioni_2013()

                Dim guid_SiH_loc As String
                For k As Integer = 0 To edificioLoc.SistemiImpiantistici_H.Count - 1
                    guid_SiH_loc = edificioLoc.SistemiImpiantistici_H.Item(k).GUID

                    ' Only the "STATODIFATTO" state is checked. A system used by a kept zone only
                    ' in some other state does not count as used and will be removed.
                    If zonaTemp.Get_Utilizza_Un_SI_H(guid_SiH_loc, "STATODIFATTO") Then
                        listaSiServeHlocale.Add(guid_SiH_loc)
                    End If

                Next

                Dim guid_SiW_loc As String
                For k As Integer = 0 To edificioLoc.SistemiImpiantistici_W.Count - 1
                    guid_SiW_loc = edificioLoc.SistemiImpiantistici_W(k).GUID

                    If zonaTemp.Get_Utilizza_Un_SI_W(guid_SiW_loc, "STATODIFATTO") Then
                        listaSiServeWlocale.Add(guid_SiW_loc)
                    End If

                Next

                Dim guid_SiC_loc As String
                For k As Integer = 0 To edificioLoc.SistemiImpiantistici_C.Count - 1
                    guid_SiC_loc = edificioLoc.SistemiImpiantistici_C(k).GUID

                    If zonaTemp.Get_Utilizza_Un_SI_C(guid_SiC_loc, "STATODIFATTO") Then
                        listaSiServeClocale.Add(guid_SiC_loc)
                    End If

                Next


            End If
        Next

        '-------------------ripulisco gli SI non utilizzati e le loro relazioni------------
        Dim listaSiToRemove = New Generic.List(Of String)
        ' Worked example: heating systems A, B and C, where kept zones use only A. The removal
        ' list becomes B and C, and the loop below runs twice.
        For j As Integer = 0 To edificioLoc.SistemiImpiantistici_H.Count - 1
            If Not listaSiServeHlocale.Contains(edificioLoc.SistemiImpiantistici_H.Item(j).GUID) Then
                listaSiToRemove.Add(edificioLoc.SistemiImpiantistici_H.Item(j).GUID)
            End If
        Next

        For i As Integer = 0 To listaSiToRemove.Count - 1
            For j As Integer = 0 To edificioLoc.SistemiImpiantistici_H.Count - 1
                ' Each pass removes one system with the current GUID. It then removes at most one
                ' thermal plant, one solar thermal unit, one storage and one air handling unit
                ' whose heating link is anywhere in the removal list, since each inner loop stops
                ' at its first match.
                If edificioLoc.SistemiImpiantistici_H.Item(j).GUID = listaSiToRemove(i) Then
                    edificioLoc.SistemiImpiantistici_H.RemoveAt(j)
                    Exit For
                End If
            Next
            For j As Integer = 0 To edificioLoc.CentraliTermiche.Count - 1
                ' The heating link is only looked at when the item is flagged as serving heating.
                If edificioLoc.CentraliTermiche(j).Serve_H Then
                    If listaSiToRemove.Contains(edificioLoc.CentraliTermiche(j).GUID_SI_H) Then
                        edificioLoc.CentraliTermiche.RemoveAt(j)
                        Exit For
                    End If
                End If
            Next

            For j As Integer = 0 To edificioLoc.SolariTermici.Count - 1
                If edificioLoc.SolariTermici(j).boolServoH Then
                    If listaSiToRemove.Contains(edificioLoc.SolariTermici(j).GUID_SI_H) Then
                        edificioLoc.SolariTermici.RemoveAt(j)
                        Exit For
                    End If
                End If
            Next

            For j As Integer = 0 To edificioLoc.Accumuli.Count - 1
                If edificioLoc.Accumuli(j).Serve_H Then
                    If listaSiToRemove.Contains(edificioLoc.Accumuli(j).GUID_SI_H) Then
                        edificioLoc.Accumuli.RemoveAt(j)
                        Exit For
                    End If
                End If
            Next

            For j As Integer = 0 To edificioLoc.UTA.Count - 1
                If edificioLoc.UTA(j).Serve_H Then
                    If listaSiToRemove.Contains(edificioLoc.UTA(j).GUID_SI_H) Then
                        edificioLoc.UTA.RemoveAt(j)
                        Exit For
                    End If
                End If
            Next
        Next

        ' The same list is cleared and reused for hot water systems. This pass touches plants,
        ' solar thermal units and storages but no air handling units.
        listaSiToRemove.Clear()
        For j As Integer = 0 To edificioLoc.SistemiImpiantistici_W.Count - 1
            If Not listaSiServeWlocale.Contains(edificioLoc.SistemiImpiantistici_W(j).GUID) Then
                listaSiToRemove.Add(edificioLoc.SistemiImpiantistici_W(j).GUID)
            End If
        Next

        For i As Integer = 0 To listaSiToRemove.Count - 1
            For j As Integer = 0 To edificioLoc.SistemiImpiantistici_W.Count - 1
                If edificioLoc.SistemiImpiantistici_W(j).GUID = listaSiToRemove(i) Then
                    edificioLoc.SistemiImpiantistici_W.RemoveAt(j)
                    Exit For
                End If
            Next
            For j As Integer = 0 To edificioLoc.CentraliTermiche.Count - 1
                If edificioLoc.CentraliTermiche(j).Serve_W Then
                    If listaSiToRemove.Contains(edificioLoc.CentraliTermiche(j).GUID_SI_W) Then
                        edificioLoc.CentraliTermiche.RemoveAt(j)
                        Exit For
                    End If
                End If
            Next

            For j As Integer = 0 To edificioLoc.SolariTermici.Count - 1
                If edificioLoc.SolariTermici(j).boolServoW Then
                    If listaSiToRemove.Contains(edificioLoc.SolariTermici(j).GUID_SI_W) Then
                        edificioLoc.SolariTermici.RemoveAt(j)
                        Exit For
                    End If
                End If
            Next

            For j As Integer = 0 To edificioLoc.Accumuli.Count - 1
                If edificioLoc.Accumuli(j).Serve_W Then
                    If listaSiToRemove.Contains(edificioLoc.Accumuli(j).GUID_SI_W) Then
                        edificioLoc.Accumuli.RemoveAt(j)
                        Exit For
                    End If
                End If
            Next

        Next

        ' Cleared again for cooling systems. The cooling pass touches plants, storages and air
        ' handling units but no solar thermal units.
        listaSiToRemove.Clear()
        For j As Integer = 0 To edificioLoc.SistemiImpiantistici_C.Count - 1
            If Not listaSiServeClocale.Contains(edificioLoc.SistemiImpiantistici_C(j).GUID) Then
                listaSiToRemove.Add(edificioLoc.SistemiImpiantistici_C(j).GUID)
            End If
        Next

        For i As Integer = 0 To listaSiToRemove.Count - 1
            For j As Integer = 0 To edificioLoc.SistemiImpiantistici_C.Count - 1
                If edificioLoc.SistemiImpiantistici_C(j).GUID = listaSiToRemove(i) Then
                    edificioLoc.SistemiImpiantistici_C.RemoveAt(j)
                    Exit For
                End If
            Next

            For j As Integer = 0 To edificioLoc.CentraliTermiche.Count - 1
                If edificioLoc.CentraliTermiche(j).Serve_C Then
                    If listaSiToRemove.Contains(edificioLoc.CentraliTermiche(j).GUID_SI_C) Then
                        edificioLoc.CentraliTermiche.RemoveAt(j)
                        Exit For
                    End If
                End If
            Next

            For j As Integer = 0 To edificioLoc.Accumuli.Count - 1
                If edificioLoc.Accumuli(j).Serve_C Then
                    If listaSiToRemove.Contains(edificioLoc.Accumuli(j).GUID_SI_C) Then
                        edificioLoc.Accumuli.RemoveAt(j)
                        Exit For
                    End If
                End If
            Next

            For j As Integer = 0 To edificioLoc.UTA.Count - 1
                If edificioLoc.UTA(j).Serve_C Then
                    If listaSiToRemove.Contains(edificioLoc.UTA(j).GUID_SI_C) Then
                        edificioLoc.UTA.RemoveAt(j)
                        Exit For
                    End If
                End If
            Next
        Next

        '-------------- Rimuovo i solari fotovoltaici che non servono le UI indicate -------
        For i = 0 To listaUI.Count - 1
            For j As Integer = 0 To edificioLoc.SolariFotovoltaici.Count - 1
                ' For each listed unit GUID, at most one panel whose ServeUI check fails for that
                ' GUID is removed. The loop stops after a removal because its bound was fixed when
                ' it started.
                If Not edificioLoc.SolariFotovoltaici(j).ServeUI(listaUI(i)) Then
                    edificioLoc.SolariFotovoltaici.RemoveAt(j)
                    Exit For
                End If
            Next
        Next

        For i As Integer = 0 To edificioLoc.Livelli.Count - 1
            ' The list is reused here as a buffer of structure GUIDs, cleared for each level.
            listaSiToRemove.Clear()
            For j As Integer = 0 To edificioLoc.Livelli(i).Strutture.Count - 1
                ' Rooms, windows, slots and pillars, along with any type not named, are skipped.
                ' Only the envelope types in the second case go on to the zone check.
                Select Case edificioLoc.Livelli(i).Strutture(j).Tipo
                    Case ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_LOCALE,
                         ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.FINESTRA,
                         ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.ASOLA,
                         ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.PILASTRO
                        Continue For

                    Case ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_PARETE,
                         ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.SOTTOTETTO,
                         ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.SOPPALCO,
                         ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.PAVIMENTO,
                         ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.TETTO,
                         ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.VERANDA,
                         ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_TERRAZZA,
                         ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.SERRA,
                         ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.SOLAIO,
                         ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.COPERTURA,
                         ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.BALCONE,
                         ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.LOGGIA,
                         ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.PORTICO,
                         ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.VANO_SCALA,
                         ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.LUCERNARIO

                    Case Else
                        Continue For
                End Select

                ' A structure is dropped when its zone id is not among the zones that stay. A
                ' structure whose zone was removed above therefore goes as well.
                If Not listaId_ZR_loc.Contains(edificioLoc.Livelli(i).Strutture(j).idZona) Then
                    listaSiToRemove.Add(edificioLoc.Livelli(i).Strutture(j).GUID)

                End If

            Next
            ' Removal by GUID happens only after the scan, so the index loop above never runs over
            ' a list that is shrinking.
            For j = 0 To listaSiToRemove.Count - 1
                edificioLoc.Livelli(i).Strutture.RemoveFromGUID(listaSiToRemove(j))
            Next
        Next


        ' The local project is saved before igNew.xml is rewritten with the pruned building and
        ' plant.
        progettoLoc.Salva(False)
        Dim destinazionefinale As String = IO.Path.Combine(folder, "igNew.xml")

        ' The StreamWriter overwrites the same igNew.xml that was read at the start.
        Dim destinazione2 As New IO.StreamWriter(destinazionefinale)
        Dim wXML As New Xml.XmlTextWriter(destinazione2)

        ' The building is wrapped in an explicit Edificio element and the plant follows it. A
        ' Calcolato element that was read is not written back.
        wXML.WriteStartElement("Progetto")

        wXML.WriteStartElement("Edificio")
        edificioLoc.WriteXml(wXML)
        wXML.WriteEndElement()
        impLoc.WriteXml(wXML)

        wXML.WriteEndElement()

        wXML.Close()
        destinazione2.Close()


    End Sub
End Class


''' <summary>
''' Plain holder of result values for one unit, keyed by GUID. Its lists start empty instead of
''' Nothing, and the two indicators are Bytes, limited to 0 to 255.
''' </summary>
Public Class clRisultatiSlim
    Public Property GUID As String
    Public Property nomeUI As String
    Public Property sUtile As Double
    Public Property EPHnd As Double
    Public Property YIE As Double
    Public Property ASolestAsupUtile As Double
    Public Property CO2 As Double


    Public Property indicatoreInv As Byte
    Public Property indicatoreEst As Byte
    Public Property targa As String
    Public Property QrW As Double
    Public Property Qrgl As Double

    ''' <summary>
    ''' The four lists are filled separately. Nothing in this class keeps their lengths equal.
    ''' </summary>
    Public Property um As New List(Of String)
    Public Property consumi As New List(Of Double)
    Public Property pci As New List(Of Double)
    Public Property colori As New Generic.List(Of Integer)


End Class

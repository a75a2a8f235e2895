' Derives one automatic floor-to-ground record per ground-facing floor slab from the building
' model and stores it in the project database. For each slab it gathers the walls whose barycentre
' lies inside the slab outline, plus an overlying slab one level up with the walls beneath it. It
' sums their lengths, U values, heights, thicknesses and window areas into the record's geometric
' and thermal parameters, then classifies the floor type by which heated and unheated rooms
' overlap it. Walls, windows and listaPonti entries consumed by the record are marked Escludi, and
' some are restored depending on the type. Each slab and any chosen overlying slab are stamped
' with the record's Id, Ub and Nome, and an optional text log is written per slab.
Imports System.IO
Imports System.Text
Imports System.Math
Imports System.Collections.ObjectModel
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.ElementiGrafici
Imports TERMOLOG.Archivi
Imports WW.Math
Imports WW.Math.Geometry

Namespace TERMOLOG.IG

Partial Public Class IG
    Inherits System.Windows.Forms.UserControl


    Public Sub Dispersioni_SalvaPavimenti()

        ' The lists are rebuilt first because every later FindAll call on listaPavimenti,
        ' listaPareti, listaLocali and listaLocaliNon reads them.
        pEdificio.creaListe()


        ' Candidates are the floors whose Verso is "Terreno", except those whose TabellaDB is
        ' "KP".
        Dim strPav As List(Of Archivi.ElementiGrafici.Struttura) = pEdificio.listaPavimenti.FindAll(Function(p) p.Verso = "Terreno" And p.TabellaDB <> "KP")
        ' Nothing is recomputed unless the project uses the analytic ground-structure option and
        ' the building has PavimentiAutomatici set; in that case the flag at the end of the method
        ' is not raised either.
        If Not progettoCorrente.boolAnalitico_StruttureVersoTerreno OrElse (progettoCorrente.boolAnalitico_StruttureVersoTerreno AndAlso Not pEdificio.PavimentiAutomatici) Then Exit Sub
        'cancello files salvataggio calcolo pavimenti
        Dim filesAnalitici As ReadOnlyCollection(Of String) = My.Computer.FileSystem.GetFiles(pFolderTemp, Microsoft.VisualBasic.FileIO.SearchOption.SearchAllSubDirectories, "pavimenti_13370_*.txt")
        ' Log files from a previous pass, matched by the same name pattern used when writing, are
        ' deleted across pFolderTemp and its subfolders before any new ones are produced.
        For Each fileAnalitico As String In filesAnalitici
            File.Delete(fileAnalitico)
        Next
        'imposto le strutture verso terreno
        Dim ListaGUIDSTr As New List(Of String)
        ' The GUIDs of the current candidate floors are what tie each database record to a drawn
        ' floor, both for cleanup and for the lookup at the top of the floor loop.
        For i As Integer = 0 To (strPav.Count - 1)
            ListaGUIDSTr.Add(strPav(i).GUID)
        Next

        If strPav.Count > 0 Then

            ' Existing floor records are loaded once, ordered by Nome, and shared by every
            ' iteration of the floor loop.
            Dim pavimentiClmDB As New Archivi.Elementi.clCollezionePavimenti(pFolderTemp)
            pavimentiClmDB.RetrieveFromDB(nomeDBRel, progettoCorrente, Archivi.Elementi.clCollezionePavimenti.E_ORDINA_PAVI.Nome, "")

            Dim pav As Pavimento = Nothing
            Dim strPavCorrente As Archivi.ElementiGrafici.Struttura = Nothing
            Dim Sceltopav As Archivi.ElementiGrafici.Struttura = Nothing

            Dim lunghezzaPareteVsTerreno As Double
            Dim spessoreParetePerimetrale_x_Lunghezza As Double
            Dim spessoreParetePerimetraleEsterna_x_Lunghezza As Double
            Dim aCoperturaPareteVsTerreno As Double
            Dim aCoperturaPareteVsInterrato As Double
            Dim perimetroEsposto As Double

            Dim elencoPareteVsEsterno As New List(Of String)
            Dim elencoPareteVsTerreno As New List(Of String)
            ' These dictionaries sum wall length per structure name, so the name covering the
            ' longest total length can be picked later as the representative wall; the two elenco
            ' lists hold the same names in first-seen order.
            Dim maxLunghVsEsterno As New Dictionary(Of String, Single)
            Dim maxLunghVsTerreno As New Dictionary(Of String, Single)

            'inizio elaborazione pavimenti
            Dim pavexist As Boolean
            Dim baricentro As WW.Math.Point2D

            ' Ui sums U times length for outward walls and UiAll does the same for ground-facing
            ' walls; each becomes a length-weighted mean U once divided by the matching length.
            Dim Ui, UiAll As Double
            Dim str_U As Archivi.clProprietaProgetto.STRUTTURA_STRUTTURE
            Dim strDB As Archivi.clProprietaProgetto.STRUTTURA_STRUTTURE

            Dim quotaSolettaPI As Single

            Dim lista1 As List(Of WW.Math.Geometry.Polygon2D)
            Dim lista2 As List(Of WW.Math.Geometry.Polygon2D)

            Dim areatot As Double
            Dim valta As Double
            Dim volTot As Double
            Dim areaIntMin As Double

            Dim lunghezzaPareteVsEsterno, somma1 As Double

            Dim nSt As Double
            Dim struttureEscluse As New List(Of Struttura)

            'elimino i pavimenti automatici non piu' presenti
            For i As Integer = 0 To pavimentiClmDB.Count - 1
                ' Only records flagged Automatico whose GUID no longer matches a candidate floor
                ' are removed; records without the flag are never touched here.
                If pavimentiClmDB(i).Automatico AndAlso Not ListaGUIDSTr.Contains(pavimentiClmDB(i).GUID) Then
                    clCollezionePavimenti.Elimina(nomeDBRel, pavimentiClmDB(i).Id)
                End If
            Next

            ' per ogni pavimento verso terreno selezionato

            For ind As Integer = 0 To strPav.Count - 1

                ' Every accumulator below is declared outside this loop, so each must be reset per
                ' floor or values from the previous floor would leak in.
                strPavCorrente = strPav(ind)

                Dim Zlung, Zmed, varZ As Double
                Dim pi As Polygon2D

                ' The log file name is keyed on the floor's Codice, so a rerun overwrites the same
                ' file for the same floor.
                Dim percorsoFilePavimento As String = IO.Path.Combine(pFolderTemp, "pavimenti_13370_" & strPavCorrente.Codice & ".txt")

                Dim swPav As New StringBuilder
                swPav.AppendLine(String.Format("Pavimento verso TERRENO: {0}", strPavCorrente.Codice))

                ' pi is the floor outline, reused for wall containment, the intersection with
                ' overlying slabs and the room overlap tests.
                pi = strPavCorrente.Grafica.GetPoligono(0, 0, Nothing, False, False)

                pavexist = False
                ' An existing record is matched by GUID, and the loop stops at the first match.
                For Each pavInclude1 As Pavimento In pavimentiClmDB
                    If pavInclude1.GUID = strPavCorrente.GUID Then
                        pavexist = True
                        pav = pavInclude1
                        Exit For
                    End If
                Next

                ' A new record takes the next ID from the database; its name and defaults are only
                ' filled in after classification.
                If Not pavexist Then
                    pav = New Pavimento(progettoCorrente, pFolderTemp)
                    pav.Id = clCollezionePavimenti.GetNextOrLastID(nomeDBRel, False)
                End If
                valta = 0
                perimetroEsposto = 0
                lunghezzaPareteVsTerreno = 0
                spessoreParetePerimetrale_x_Lunghezza = 0
                spessoreParetePerimetraleEsterna_x_Lunghezza = 0
                nSt = 0
                Dim areaParete As Double = 0
                lunghezzaPareteVsEsterno = 0
                aCoperturaPareteVsInterrato = 0
                aCoperturaPareteVsTerreno = 0
                varZ = 0
                Ui = 0
                UiAll = 0
                Dim areaFin As Double = 0
                elencoPareteVsEsterno.Clear()
                elencoPareteVsTerreno.Clear()
                maxLunghVsEsterno.Clear()
                maxLunghVsTerreno.Clear()
                struttureEscluse.Clear()

                'per ogni elemento parete
                Dim tempParListPav As List(Of Archivi.ElementiGrafici.Struttura) = pEdificio.listaPareti.FindAll(AddressOf PavimentoPerimetriSelection)
                ' strDB and Sceltopav start empty for each floor, so a slab found for a previous
                ' floor cannot carry over.
                strDB = Nothing
                Sceltopav = Nothing
                areaIntMin = 0
                volTot = 0
                ' areatot is the floor area times the level's net height, a room volume that is
                ' stored unchanged as pav.Volume.
                areatot = pEdificio.Livelli(strPavCorrente.IdLivello).hNetta * Abs(pi.GetArea)
                For Each par As Struttura In tempParListPav
                    ' A wall belongs to this floor only when its barycentre falls inside the floor
                    ' outline; walls straddling the edge count only if that single point is
                    ' inside.
                    baricentro = par.GetBaricentroParete()
                    ' se il baricentro dell'elemento si trova dentro il  Polygon del  pavimento
                    If strPavCorrente.PuntoNelPoligono(baricentro.X, baricentro.Y, False) Then

                        str_U = progettoCorrente.IstanzaProprieta.GetStruttura(Dispersioni_FromTabellaToTipo(par.TabellaDB), par.idDb, False)

                        'calcolo U0
                        'solo strutture verso Esterno
                        'verifico che le struttura verso esterno sia disposta per dare contributo a pavimento verso terreno
                        If str_U.id <> 0 AndAlso par.DisperdeVersoEsterno Then
                            If Not elencoPareteVsEsterno.Contains(str_U.Nome) Then
                                elencoPareteVsEsterno.Add(str_U.Nome)
                            End If
                            If Not maxLunghVsEsterno.ContainsKey(str_U.Nome) Then
                                maxLunghVsEsterno.Add(str_U.Nome, 0)
                            End If
                            maxLunghVsEsterno(str_U.Nome) += par.Grafica.Lunghezza
                            Ui = Ui + (str_U.U * par.Grafica.Lunghezza)

                            somma1 = 0

                            ' For walls with automatic dimensions, HSotto is subtracted from the
                            ' mean height. Example: H1=3.0, H2=2.6, HSotto=0.3 and length 5 give 5
                            ' × (2.8 − 0.3) = 12.5 added to volTot.
                            If par.DimensioniAuto Then somma1 = par.HSotto
                            volTot = volTot + par.Grafica.Lunghezza * ((par.H1 + par.H2) / 2 - somma1)
                            lunghezzaPareteVsEsterno = lunghezzaPareteVsEsterno + par.Grafica.Lunghezza
                            swPav.AppendLine(String.Format(vbTab & "Parete verso ESTERNO (livello del pavimento disperdente verso terreno): {0} ; L={1} ; U={2}", par.Codice, par.Grafica.Lunghezza.ToString("N2"), str_U.U.ToString("N4")))

                            Dispersioni_SalvaPavimenti_SistemaGruppo(par)

                            ' Outward walls also feed lunghezzaPareteVsTerreno and the outer
                            ' thickness sums; these serve as fallbacks when no exposed ground
                            ' perimeter is found.
                            lunghezzaPareteVsTerreno = lunghezzaPareteVsTerreno + par.Grafica.Lunghezza
                            spessoreParetePerimetraleEsterna_x_Lunghezza = spessoreParetePerimetraleEsterna_x_Lunghezza + par.Spessore * par.Grafica.Lunghezza
                            aCoperturaPareteVsTerreno = aCoperturaPareteVsTerreno + par.Grafica.Lunghezza
                            ' Each consumed wall is flagged Escludi and remembered so the flag can
                            ' be reverted once the floor type is known.
                            par.Escludi = True
                            struttureEscluse.Add(par)

                            ' Windows hosted by the wall are excluded with it. Their area goes
                            ' into areaFin, using AreaFinestra for non-rectangular windows and H ×
                            ' Lunghezza otherwise.
                            If pEdificio.dizionarioFinestre.ContainsKey(par.GUID) Then
                                Dim strF As List(Of Struttura) = pEdificio.dizionarioFinestre(par.GUID)
                                For ind4 As Integer = 0 To strF.Count - 1
                                    struttureEscluse.Add(strF(ind4))

                                    If strF(ind4).FinestraNonRettangolare Then
                                        areaFin = areaFin + strF(ind4).AreaFinestra
                                    Else
                                        areaFin = areaFin + (strF(ind4).H * strF(ind4).Lunghezza)
                                    End If
                                Next
                            End If

                        End If
                        ' Ground-facing walls at the floor's own level feed UiAll, areaParete (a
                        ' sum of lengths) and valta (length times mean height); valta later
                        ' becomes the depth z.
                        If str_U.id <> 0 AndAlso Not par.DisperdeVersoEsterno Then
                            'strutture a terreno
                            'calcolo U0
                            'solo strutture verso terreno
                            'verifico che le struttura verso terreno sia disposta per dare contributo a pavimento verso terreno
                            If Not elencoPareteVsTerreno.Contains(str_U.Nome) Then
                                elencoPareteVsTerreno.Add(str_U.Nome)
                            End If
                            If Not maxLunghVsTerreno.ContainsKey(str_U.Nome) Then
                                maxLunghVsTerreno.Add(str_U.Nome, 0)
                            End If
                            maxLunghVsTerreno(str_U.Nome) += par.Grafica.Lunghezza
                            UiAll = UiAll + (str_U.U * par.Grafica.Lunghezza)
                            areaParete = areaParete + par.Grafica.Lunghezza
                            valta = valta + par.Grafica.Lunghezza * (par.H1 + par.H2) / 2
                            swPav.AppendLine(String.Format(vbTab & "Parete verso TERRENO (livello del pavimento disperdente verso terreno): {0} ; L={1} ; U={2}", par.Codice, par.Grafica.Lunghezza.ToString("N2"), str_U.U.ToString("N4")))

                            Dispersioni_SalvaPavimenti_SistemaGruppo(par)
                            par.Escludi = True
                            struttureEscluse.Add(par)

                        End If

                        ' This test is independent of the two above, so a ground-facing wall with
                        ' HSotto of 0 is counted here too and appears twice in struttureEscluse.
                        ' It defines the exposed perimeter and the thickness average.
                        If par.HSotto = 0 AndAlso Not par.DisperdeVersoEsterno Then
                            'perimetro esposto verso terreno
                            perimetroEsposto = perimetroEsposto + par.Grafica.Lunghezza
                            spessoreParetePerimetrale_x_Lunghezza = spessoreParetePerimetrale_x_Lunghezza + par.Spessore * par.Grafica.Lunghezza
                            aCoperturaPareteVsInterrato = aCoperturaPareteVsInterrato + par.Grafica.Lunghezza
                            swPav.AppendLine(String.Format(vbTab & "Perimetro esposto verso TERRENO (livello del pavimento disperdente verso terreno): {0} ; L={1}; S={2}", par.Codice, par.Grafica.Lunghezza.ToString("N2"), str_U.spessore.ToString("N0")))
                            par.Escludi = True
                            struttureEscluse.Add(par)
                        End If

                        nSt += 1
                    End If

                Next
                ' When no wall qualifies as exposed perimeter, the summed length of the outward
                ' walls from the first block is used instead.
                If perimetroEsposto = 0 Then
                    perimetroEsposto = lunghezzaPareteVsTerreno
                End If

                Dim IsWallLivelUp As Boolean = False

                If Not (strDB Is Nothing) Then

                    IsWallLivelUp = True

                End If

                If strDB Is Nothing OrElse IsWallLivelUp Then

                    ' Zmed and Zlung accumulate the length-weighted height of ground-facing walls
                    ' found under an overlying slab; Zmed / Zlung becomes Zh.
                    Zmed = 0
                    Zlung = 0

                    ' quotaSolettaPI is the level's elevation plus net height plus slab thickness,
                    ' the expected base elevation of a slab lying directly on top of this floor's
                    ' level.
                    quotaSolettaPI = pEdificio.Livelli(strPavCorrente.IdLivello).Quota + pEdificio.Livelli(strPavCorrente.IdLivello).hNetta + pEdificio.Livelli(strPavCorrente.IdLivello).hSof

                    Dim listSoffitti As List(Of Struttura) = pEdificio.listaPavimenti.FindAll(AddressOf Pavimento_soffittiSelection)

                    For ind4 As Integer = 0 To listSoffitti.Count - 1
                        Dim pp As Primitiva = listSoffitti(ind4).Grafica
                        Dim lista3 As Polygon2D = pp.GetPoligono(0, 0, Nothing, False, False)
                        lista1 = New List(Of Polygon2D)
                        lista2 = New List(Of Polygon2D)
                        lista1.Add(pi)
                        lista2.Add(lista3)

                        ' The floor outline is intersected with each candidate slab; a non-empty
                        ' result means the two overlap in plan.
                        lista1 = WW.Math.Geometry.Polygon2D.GetIntersection(lista1, lista2)

                        'preserve simple condition identify the first elevation of soffitto higher than area of pavimento
                        Dim EleviOvest As Single = pEdificio.Livelli(listSoffitti(ind4).IdLivello).Quota

                        If Not lista1 Is Nothing Then
                            ' A slab qualifies only if it overlaps and its level elevation lies
                            ' within 1 of quotaSolettaPI. The first qualifying slab wins because
                            ' of the Exit For after its wall scan.
                            If lista1.Count > 0 AndAlso Math.Abs(EleviOvest - quotaSolettaPI) < 1 Then
                                'se ha trovato l area di interesezione, presuppone che intercetti
                                strDB = progettoCorrente.IstanzaProprieta.GetStruttura(Dispersioni_FromTabellaToTipo(listSoffitti(ind4).TabellaDB), listSoffitti(ind4).idDb, False)
                                Sceltopav = listSoffitti(ind4)
                                Dispersioni_SalvaPavimenti_SistemaGruppo(listSoffitti(ind4))
                                swPav.AppendLine(String.Format(vbTab & "Soletta sospesa (livello [{2}]): {0} ; U={1}", listSoffitti(ind4).Codice, strDB.U.ToString("N4"), pEdificio.Livelli(listSoffitti(ind4).IdLivello).Nome))

                                'per ogni elemento parete
                                'cerco struttura verticale verso terreno
                                Dim tempPareListPav As List(Of Struttura) = pEdificio.listaPareti.FindAll(AddressOf PavimentoPerimetriSelection2)
                                For Each par As Struttura In tempPareListPav

                                    baricentro = par.GetBaricentroParete()
                                    ' se il baricentro dell'elemento si trova dentro il  Polygon del  pavimento
                                    If listSoffitti(ind4).PuntoNelPoligono(baricentro.X, baricentro.Y, False) Then
                                        str_U = progettoCorrente.IstanzaProprieta.GetStruttura(Dispersioni_FromTabellaToTipo(par.TabellaDB), par.idDb, False)

                                        If str_U.id <> 0 AndAlso Not par.DisperdeVersoEsterno Then

                                            If Not elencoPareteVsTerreno.Contains(str_U.Nome) Then
                                                elencoPareteVsTerreno.Add(str_U.Nome)
                                            End If
                                            If Not maxLunghVsTerreno.ContainsKey(str_U.Nome) Then
                                                maxLunghVsTerreno.Add(str_U.Nome, 0)
                                            End If
                                            maxLunghVsTerreno(str_U.Nome) += par.Grafica.Lunghezza
                                            UiAll = UiAll + (str_U.U * par.Grafica.Lunghezza)
                                            ' varZ holds the same lengths as Zlung; it is added to
                                            ' areaParete in the U_ParetePerimetraleControterra
                                            ' denominator so these walls weigh in the mean U.
                                            varZ = varZ + par.Grafica.Lunghezza
                                            Zlung = Zlung + par.Grafica.Lunghezza

                                            Zmed = Zmed + par.Grafica.Lunghezza * (par.H1 + par.H2) / 2
                                            swPav.AppendLine(String.Format(vbTab & "Parete verso TERRENO (livello [{3}]): {0} ; L={1} ; U={2}", par.Codice, par.Grafica.Lunghezza.ToString("N2"), str_U.U.ToString("N4"), pEdificio.Livelli(listSoffitti(ind4).IdLivello).Nome))

                                            Dispersioni_SalvaPavimenti_SistemaGruppo(par)

                                            par.Escludi = True
                                            struttureEscluse.Add(par)
                                        ElseIf str_U.id <> 0 AndAlso par.DisperdeVersoEsterno Then

                                            If Not elencoPareteVsEsterno.Contains(str_U.Nome) Then
                                                elencoPareteVsEsterno.Add(str_U.Nome)
                                            End If
                                            If Not maxLunghVsEsterno.ContainsKey(str_U.Nome) Then
                                                maxLunghVsEsterno.Add(str_U.Nome, 0)
                                            End If

                                            maxLunghVsEsterno(str_U.Nome) += par.Grafica.Lunghezza
                                        End If
                                    End If

                                Next
                                Exit For

                            End If

                        End If
                    Next

                End If

                Dim listaLocali As List(Of Archivi.ElementiGrafici.Struttura)

                'next check that the pavimento includes at least one area of ambiente or spazio non riscaldato
                If ((valta = 0) OrElse ((Not strDB Is Nothing) AndAlso strDB.id = 0)) Then

                    pav.Tipo = Pavimento.E_TIPO_PAVI.A_terreno
                    Dim countLoc As Integer = 0
                    Dim countNoLoc As Integer = 0

                    listaLocali = pEdificio.listaLocali.FindAll(AddressOf LocaliPoligonSelection)

                    For ind2 As Integer = 0 To listaLocali.Count - 1
                        Dim pp As Primitiva = listaLocali.Item(ind2).Grafica
                        Dim lista3 As Polygon2D = pp.GetPoligono(0, 0, Nothing, False, False)
                        For ind3 As Integer = 0 To lista3.Count - 1
                            ' A room counts as over the floor if any one of its vertices lies
                            ' inside the floor outline, and its whole area is then added to
                            ' areaIntMin once.
                            If pi.IsInside(lista3(ind3)) Then
                                countLoc += 1
                                areaIntMin = areaIntMin + Abs(lista3.GetArea)
                                Exit For
                            End If
                        Next
                    Next

                    Dim listaLocaliNonRi As List(Of Struttura) = pEdificio.listaLocaliNon.FindAll(AddressOf LocaliNonPoligonSelection)

                    For ind2 As Integer = 0 To listaLocaliNonRi.Count - 1
                        Dim pp As Primitiva = listaLocaliNonRi.Item(ind2).Grafica
                        Dim lista3 As Polygon2D = pp.GetPoligono(0, 0, Nothing, False, False)
                        ' The unheated-space outline is first inset by 0.01, so spaces that merely
                        ' touch the floor's edge are less likely to be counted.
                        lista3.Outset(-0.01)
                        For ind3 As Integer = 0 To lista3.Count - 1
                            If pi.IsInside(lista3(ind3)) Then
                                countNoLoc += 1
                                Exit For
                            End If
                        Next
                    Next
                    ' With heated rooms over the floor and no unheated space, the matched slab is
                    ' dropped, so no slab name, U or record stamp is applied to it.
                    If countLoc > 0 AndAlso countNoLoc = 0 Then
                        strDB = Nothing
                        Sceltopav = Nothing
                    End If

                Else

                    Dim countLoc As Integer = 0
                    Dim countNoLoc As Integer = 0

                    listaLocali = pEdificio.listaLocali.FindAll(AddressOf LocaliPoligonSelection)

                    For ind2 As Integer = 0 To listaLocali.Count - 1
                        Dim pp As Primitiva = listaLocali.Item(ind2).Grafica
                        Dim lista3 As Polygon2D = pp.GetPoligono(0, 0, Nothing, False, False)
                        For ind3 As Integer = 0 To lista3.Count - 1
                            If pi.IsInside(lista3(ind3)) Then
                                countLoc += 1
                                areaIntMin = areaIntMin + Abs(lista3.GetArea)
                                Exit For
                            End If
                        Next
                    Next

                    Dim listaLocaliNonRi As List(Of Archivi.ElementiGrafici.Struttura) = pEdificio.listaLocaliNon.FindAll(AddressOf LocaliNonPoligonSelection)
                    For ind2 As Integer = 0 To listaLocaliNonRi.Count - 1
                        Dim pp As Primitiva = listaLocaliNonRi.Item(ind2).Grafica
                        Dim lista3 As Polygon2D = pp.GetPoligono(0, 0, Nothing, False, False)

                        lista3.Outset(-0.01)
                        For ind3 As Integer = 0 To lista3.Count - 1
                            If pi.IsInside(lista3(ind3)) Then
                                countNoLoc += 1
                                Exit For
                            End If
                        Next
                    Next
                    ' Classification: heated and unheated present gives ControterraSuSuolo; heated
                    ' only gives SuPiani or SuPianiETerra, depending on whether a valid slab was
                    ' found; unheated only gives SuPianiETerra when volTot is 0, otherwise
                    ' ControTerraPerimetraleETerra; neither gives Controterra.
                    If countLoc > 0 Then
                        If countNoLoc > 0 Then
                            pav.Tipo = Pavimento.E_TIPO_PAVI.ControterraSuSuolo

                        Else
                            If strDB Is Nothing OrElse strDB.id = 0 Then
                                pav.Tipo = Pavimento.E_TIPO_PAVI.SuPiani
                            Else
                                pav.Tipo = Pavimento.E_TIPO_PAVI.SuPianiETerra
                            End If

                        End If

                    Else
                        If countNoLoc > 0 Then
                            If volTot = 0 Then
                                pav.Tipo = Pavimento.E_TIPO_PAVI.SuPianiETerra
                            Else
                                pav.Tipo = Pavimento.E_TIPO_PAVI.ControTerraPerimetraleETerra
                            End If

                        Else

                            pav.Tipo = Pavimento.E_TIPO_PAVI.Controterra

                        End If
                    End If
                End If
                ' Only ControterraSuSuolo keeps the summed room area; every other type stores Ar
                ' as 0.
                If pav.Tipo <> Pavimento.E_TIPO_PAVI.ControterraSuSuolo Then
                    areaIntMin = 0
                End If

                swPav.AppendLine(String.Format(vbTab & "Tipo di pavimento:{0}", pav.Tipo.ToString))
                ' Name, normalisation and these defaults are applied only to new records; an
                ' existing record keeps its own values for them.
                If Not pavexist Then
                    pav.Nome = clCollezionePavimenti.GetNomeUnivoco(nomeDBRel, My.Resources.pavimento & " 13370", 0)
                    pav.Normalizza(Abilitazione.CodiceClienteStrong.ToString)
                    pav.boolRipartizioneUperAmbientiSingoli = False
                    pav.Ae = 0
                    pav.b = 0
                    pav.Uprima = 0
                    pav.siTrasm = True
                    pav.EscludiLambda = False

                End If

                ' The fields from here on are refreshed from the current project settings on every
                ' run, including for existing records.
                pav.Automatico = True

                pav.GUID = strPavCorrente.GUID
                pav.Lambda_Terreno = progettoCorrente.lambdaterreno
                ' valoreGw is 1 when the project's falda value is 0 and 1.15 for any other value.
                pav.valoreGw = IIf(progettoCorrente.falda = 0, 1, 1.15)
                pav.ProtVento = progettoCorrente.protezionevento
                pav.TipoIsol = progettoCorrente.TipoIsolamento
                pav.dn = progettoCorrente.Isolamento_dn
                pav.D = progettoCorrente.Isolamento_D
                pav.Lambda_Isol = progettoCorrente.Isolamento_lambda

                Dim strDBPavimento As Archivi.clProprietaProgetto.STRUTTURA_STRUTTURE = progettoCorrente.IstanzaProprieta.GetStruttura(Dispersioni_FromTabellaToTipo(strPavCorrente.TabellaDB), strPavCorrente.idDb, False)

                pav.U_PavimentoControterra = strDBPavimento.U
                pav.PavimentoControterra = strDBPavimento.Nome
                pav.Ar = areaIntMin

                pav.ParetePerimetraleControterra = ""
                ' With one ground-facing name it is used directly; with several, the one with the
                ' largest total length wins, and on a tie the first encountered is kept because
                ' the comparison is strict. With none, the field stays empty.
                Select Case elencoPareteVsTerreno.Count
                    Case 1
                        pav.ParetePerimetraleControterra = elencoPareteVsTerreno.Item(0)
                    Case Is > 1
                        Dim lung As Single = 0
                        For Each element As KeyValuePair(Of String, Single) In maxLunghVsTerreno
                            If element.Value > lung Then
                                lung = element.Value
                                pav.ParetePerimetraleControterra = element.Key
                            End If
                        Next
                End Select


                pav.PareteVsEsternoSopraTerreno = ""
                ' Case Else also covers an empty list; the loop then finds nothing and the name
                ' stays empty.
                Select Case elencoPareteVsEsterno.Count
                    Case 1
                        pav.PareteVsEsternoSopraTerreno = elencoPareteVsEsterno.Item(0)
                    Case Else
                        Dim lung As Single = 0
                        For Each element As KeyValuePair(Of String, Single) In maxLunghVsEsterno
                            If element.Value > lung Then
                                lung = element.Value
                                pav.PareteVsEsternoSopraTerreno = element.Key
                            End If
                        Next
                End Select

                ' With no exposed ground perimeter, the thickness average falls back to the
                ' outward walls' length and thickness sums.
                If aCoperturaPareteVsInterrato = 0 Then
                    aCoperturaPareteVsInterrato = aCoperturaPareteVsTerreno
                    spessoreParetePerimetrale_x_Lunghezza = spessoreParetePerimetraleEsterna_x_Lunghezza
                End If

                If aCoperturaPareteVsInterrato > 0 Then
                    ' w is the length-weighted mean wall thickness times 1000. Example: thickness
                    ' 0.30 over 10 and 0.40 over 5 gives 1000 × 5 / 15 ≈ 333.3.
                    pav.w = (1000 * spessoreParetePerimetrale_x_Lunghezza) / aCoperturaPareteVsInterrato
                End If

                If areaParete > 0 Then
                    ' Length-weighted mean U over both the floor-level walls and the walls under
                    ' the slab. Example: U 0.5 over 4 and U 0.3 over 6 gives 3.8 / 10 = 0.38.
                    pav.U_ParetePerimetraleControterra = UiAll / (areaParete + varZ)
                End If

                If lunghezzaPareteVsEsterno > 0 Then
                    pav.U_PareteVsEsternoSopraTerreno = Ui / lunghezzaPareteVsEsterno
                    ' volTot becomes the length-weighted mean net height of the outward walls,
                    ' stored below as Hpav.
                    volTot = volTot / lunghezzaPareteVsEsterno
                End If
                ' A slab whose lookup returned id 0 leaves the slab name and U unset.
                If Not (strDB Is Nothing) AndAlso strDB.id <> 0 Then
                    pav.SolettaSospesa = strDB.Nome
                    pav.U_SolettaSospesa = strDB.U
                End If

                pav.P = perimetroEsposto

                ' The area is recomputed from the floor outline rather than reusing pi.
                pav.A = Math.Abs(strPavCorrente.Grafica.GetPoligono(0, 0, Nothing, False, False).GetArea)
                If areaParete > 0 Then
                    ' z is the length-weighted mean height of the ground-facing walls. Example:
                    ' L=4 at mean 2.9 and L=6 at 2.5 give (11.6 + 15) / 10 = 2.66.
                    pav.z = valta / areaParete
                End If

                ' The mean height of the walls under the slab is added to z, on top of the
                ' floor-level value or alone when there were none, and is also kept separately as
                ' Zh.
                If Zlung > 0 Then
                    If areaParete = 0 Then pav.z = 0
                    pav.z += Zmed / Zlung
                    pav.Zh = Zmed / Zlung
                End If

                pav.Hpav = volTot

                ' When Hpav, z and the level's Himp all agree within 0.01 on a ControterraSuSuolo
                ' floor, only one height is kept: z is zeroed if the outward length exceeds the
                ' ground-facing length, otherwise Hpav is zeroed.
                If pav.Tipo = Pavimento.E_TIPO_PAVI.ControterraSuSuolo AndAlso Math.Abs(pav.Hpav - pav.z) < 0.01 AndAlso
                    Math.Abs(pav.Hpav - Livelli_GetHimp(strPavCorrente.IdLivello, 0, 0)) < 0.01 Then

                    If lunghezzaPareteVsEsterno > areaParete Then
                        pav.z = 0
                    Else
                        pav.Hpav = 0
                    End If

                End If

                ' For SuPianiETerra floors when IsLombardia is set, a zero z or Zh is replaced by
                ' 0.01 so neither stays at zero.
                If pav.Tipo = Pavimento.E_TIPO_PAVI.SuPianiETerra AndAlso ClGlobal.prog.IsLombardia Then
                    If pav.z = 0 Then pav.z = 0.01
                    If pav.Zh = 0 Then pav.Zh = 0.01
                End If

                pav.Volume = areatot
                pav.VelMediaVento = progettoCorrente.istanzaComune.Velvento_2013

                swPav.AppendLine(String.Format(vbTab & "Perimetro: {0}", pav.P.ToString))
                swPav.AppendLine(String.Format(vbTab & "Area: {0}", pav.A.ToString))
                swPav.AppendLine(String.Format(vbTab & "z: {0}", pav.z.ToString))
                swPav.AppendLine(String.Format(vbTab & "zh: {0}", pav.Zh.ToString))
                swPav.AppendLine(String.Format(vbTab & "h: {0}", pav.Hpav.ToString))

                pav.Epsilon = 0

                ' Epsilon is window area per metre of exposed perimeter. Example: 3 of window area
                ' over a perimeter of 12 gives 0.25; it stays 0 when the perimeter is 0.
                If perimetroEsposto > 0 Then
                    pav.Epsilon = areaFin / perimetroEsposto
                End If

                ' Epsilon is set before this call, so the recalculation sees the current value.
                pav.RicalcolaPavimento(Nothing)

                ' The record is written only after the recalculation call above.
                pav.WriteOnDB(nomeDBRel, True)
                Dispersioni_SalvaPavimenti_SistemaGruppo(strPavCorrente)

                ' The overlying slab, if one was kept, is stamped with the same record Id, Ub and
                ' Nome as the floor itself.
                If Not Sceltopav Is Nothing Then
                    Sceltopav.idDb13370 = pav.Id
                    Sceltopav.U13370 = pav.Ub
                    Sceltopav.nome13370 = pav.Nome
                End If


                strPavCorrente.idDb13370 = pav.Id
                strPavCorrente.U13370 = pav.Ub
                strPavCorrente.nome13370 = pav.Nome

                ' A_terreno floors give back every excluded wall and window; SuPiani floors give
                ' back only those dispersing outward; every other type keeps all exclusions.
                If pav.Tipo = Pavimento.E_TIPO_PAVI.A_terreno Then
                    struttureEscluse.ForEach(Sub(p) p.Escludi = False)
                ElseIf pav.Tipo = Pavimento.E_TIPO_PAVI.SuPiani Then
                    struttureEscluse.ForEach(Sub(p)
                                                 If p.DisperdeVersoEsterno Then
                                                     p.Escludi = False
                                                 End If
                                             End Sub)
                End If

                ' guidEsclusi is parallel to struttureEscluse, so an index into one addresses the
                ' same structure in the other; IndexOf returns the first occurrence when a wall
                ' was added twice.
                Dim guidEsclusi As New List(Of String)

                For ind1 As Integer = 0 To struttureEscluse.Count - 1
                    guidEsclusi.Add(struttureEscluse(ind1).GUID)
                Next

                For ind2 As Integer = 0 To pEdificio.listaPonti.Count - 1
                    Dim ponteSplit As String = ";"
                    ' Associated GUIDs are split on "|" when that character appears, otherwise on
                    ' ";".
                    If pEdificio.listaPonti(ind2).GUIDStrutturaAssociata.Contains("|") Then
                        ponteSplit = "|"
                    End If

                    Dim listPEle As String() = pEdificio.listaPonti(ind2).GUIDStrutturaAssociata.Split(CChar(ponteSplit))

                    For ind3 As Integer = 0 To listPEle.Length - 1 Step 1
                        If guidEsclusi.Contains(listPEle(ind3)) Then
                            Dim indiceParetEs As Integer = guidEsclusi.IndexOf(listPEle(ind3))
                            ' Scanning an entry stops at the first associated structure that is no
                            ' longer excluded. The entry is excluded only when a matching
                            ' structure still flagged Escludi comes before any restored one.
                            If Not struttureEscluse(indiceParetEs).Escludi Then
                                Exit For
                            End If
                            pEdificio.listaPonti(ind2).Escludi = True
                        End If
                    Next

                Next

                swPav.AppendLine(String.Format(vbTab & "Ub: {0}", pav.Ub.ToString))
                ' The per-floor log is written only when Programma.isLogical() returns true;
                ' otherwise it is built and discarded.
                If Programma.isLogical() Then

                    File.WriteAllText(percorsoFilePavimento, swPav.ToString())

                End If

            Next
        End If
        ' The flag is raised after the loop, even when there were no candidate floors, but not
        ' when the method exits early near its start.
        ClGlobal.prog.AggiornaElencoStrutture = True

    End Sub


End Class

End Namespace

' Renders the results of the heating-network calculation as a two-column label/value grid, filled
' in three passes. The first pass walks every plant element sorted by type and writes its flow,
' pressure losses and type-specific data, flagging velocities outside the plant's limits. The
' second pass lists the first selected room on the current building level, with its area and the
' emitters assigned to it. The last pass adds a plant-wide summary only when the first two wrote
' no rows. Values are masked when the program runs as an expired trial or without the plant
' licence.
Imports Syncfusion.Windows.Forms.Grid
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.ElementiGrafici

Namespace TERMOLOG.IG
Partial Public Class IG
   Inherits UserControl


   ''' <summary>
   ''' Needs OttimizzaPerImpianti, the results control created by Risultati_CreaControllo and
   ''' calculated values in each element's istanzaCalcolo; rows are appended one after another
   ''' through Impianti_Risultati_Titolo and Impianti_Risultati_Riga.
   ''' </summary>
   Private Sub Impianti_MostraRisultati()
      'Calcoli di rete
      'Riprendo i valori di portata e perdita dal calcolo finale

      On Error Resume Next

      If Not OttimizzaPerImpianti Then Exit Sub

      Risultati_CreaControllo()

      Me.ctrRisultati1.Visible = True
      'Preparo le righe dei risultati

      'Lista dei risultati
      Dim collOggettiOrd As List(Of clClasseBase) = Impianti_getAllElementSortedByType()

      ' Painting stays suspended until EndUpdate at the end, so the many row additions below are
      ' drawn once.
      gridRisultati.BeginUpdate()

      gridRisultati.Properties.DisplayHorzLines = False
      gridRisultati.Properties.DisplayVertLines = False
      gridRisultati.ListBoxSelectionMode = SelectionMode.None

      ' Column 1 holds the label and column 2 the value; RowCount is reset so every call rebuilds
      ' the list from scratch.
      gridRisultati.ColCount = 2

      gridRisultati.RowCount = 0

      ' In a trial build, demo follows trial expiry; in a licensed build, demo is set when the
      ' plant module is not enabled. When demo is set, numeric results are hidden or replaced by
      ' the demo text.
      Dim demo As Boolean = If(Programma.IsProva, Programma.ProvaScaduta, Not AbilitazioneCache.Cache.AbilitatoImpianti(True))

      For Each oggetto As clClasseBase In collOggettiOrd


         ' Reset for every element so values from the previous element never carry over; lunghezza
         ' stays 0 for types without a calculation length.
         Dim lunghezza As Single = 0 : Dim velocita As Double = 0 : Dim v_scarsa As Boolean = False : Dim v_eccedente As Boolean = False

         Select Case oggetto.TipoOggetto
            Case clClasseBase.E_TIPO_OGGETTO.TUBO
               lunghezza = CType(oggetto, clTubo).istanzaCalcolo.LunghezzaDiCalcolo
               ' A pipe modelled as supply plus return counts its length twice, e.g. 10 m of
               ' calculation length gives 20 m for the total loss below.
               If CType(oggetto, clTubo).MandataERitorno Then lunghezza *= 2
               velocita = CType(oggetto, clTubo).istanzaCalcolo.Velocita

            Case clClasseBase.E_TIPO_OGGETTO.ADDUZIONE
               ' Supply lines are always doubled, regardless of any flag.
               lunghezza = CType(oggetto, clAdduzione).istanzaCalcolo.LunghezzaDiCalcolo * 2
               velocita = CType(oggetto, clAdduzione).istanzaCalcolo.Velocita

            Case clClasseBase.E_TIPO_OGGETTO.PANNELLO
               lunghezza = CType(oggetto, clPannello).istanzaCalcolo.LunghezzaDiCalcolo
               velocita = CType(oggetto, clPannello).istanzaCalcolo.Velocita

         End Select

         ' Velocity limits are checked only for a positive velocity and only when the plant has
         ' velocity checking turned on.
         If velocita > 0 Then
            'Va fatto lo stesso
            If pImpianto.VerificaV Then
               If velocita > pImpianto.VelocitaMax Then v_eccedente = True
            End If
         End If

         If velocita > 0 Then
            If pImpianto.VerificaV Then
               If velocita < pImpianto.VelocitaMin Then v_scarsa = True
            End If
         End If

         'Intestazione oggetto
         Impianti_Risultati_Titolo(String.Format("{0} {1}", oggetto.codice, oggetto.Descrizione).Trim())

         'Dati generici
         If demo = False Then

            ' Flow, head and loss rows are written only outside demo mode; in demo mode only the
            ' title and the type-specific rows appear.
            Impianti_Risultati_Riga(My.Resources.Resources.Portata_G, oggetto.istanzaCalcolo.Portata.ToString("N1") & " l/h")

            If oggetto.TipoOggetto = clClasseBase.E_TIPO_OGGETTO.GENERATORE Then
               ' For the generator, PerditaTot is shown as the head the network requires.
               Impianti_Risultati_Riga(My.Resources.Resources.Prevalenza_H, oggetto.istanzaCalcolo.PerditaTot.ToString("N1") & " mm c.a.")
            End If

            If lunghezza > 0 Then
               Impianti_Risultati_Riga(My.Resources.Resources.Perdita_elemento, oggetto.istanzaCalcolo.PerditaUnitaria.ToString("N1") & " mm c.a./m")
               ' Total loss is the unit loss times the (possibly doubled) length, e.g. 12.5 mm
               ' c.a./m over 20 m gives 250.0 mm c.a.
               Impianti_Risultati_Riga(My.Resources.Resources.Perdita_totale, (oggetto.istanzaCalcolo.PerditaUnitaria * lunghezza).ToString("N1") & " mm c.a.")
            Else
               ' Without a length, the same value is shown as a concentrated loss in mm c.a.
               ' rather than per metre.
               Impianti_Risultati_Riga(My.Resources.Resources.Perdita_elemento, oggetto.istanzaCalcolo.PerditaUnitaria.ToString("N1") & " mm c.a.")
            End If

         End If

         If lunghezza = 0 Then
            lunghezza = 1
         End If

         ' The connection row is shown only in the logical mode; Link is an index into
         ' collOggetti, with -1 meaning the element is not connected.
         If Programma.isLogical Then
            'collegamento
            If oggetto.istanzaDisegno.Link <> -1 Then
               If pImpianto.collOggetti(oggetto.istanzaDisegno.Link) IsNot Nothing Then
                  Impianti_Risultati_Riga("Connesso a", pImpianto.collOggetti(oggetto.istanzaDisegno.Link).codice)
               End If
            Else
               Impianti_Risultati_Riga("Connesso a", "NON CONNESSO")
            End If
         End If

         Select Case oggetto.TipoOggetto
            Case clClasseBase.E_TIPO_OGGETTO.ADDUZIONE

               With CType(oggetto, clAdduzione)
                  Impianti_Risultati_Riga(My.Resources.Resources.Descrizione, oggetto.Descrizione)
                  Impianti_Risultati_Riga(My.Resources.Resources.Passo, .Passo.ToString("N1") & " cm")
                  Impianti_Risultati_Riga(My.Resources.Resources.Ø_esterno, .De.ToString("N0") & " mm")
                  Impianti_Risultati_Riga(My.Resources.Resources.Ø_interno, .Di.ToString("N0") & " mm")
                  ' IIf evaluates both branches, so the formatted velocity is always computed even
                  ' when the demo text is shown.
                  Impianti_Risultati_Riga(My.Resources.Resources.Velocità_v, IIf(demo = False, oggetto.istanzaCalcolo.Velocita.ToString("N2") & " m/s", My.Resources.Resources.demo))
                  If v_eccedente = True Then
                     ' The velocity row was the last one appended, so RowCount addresses it; the
                     ' warning text goes on the label and the warning icon on the value cell.
                     ' These lines must stay right after the velocity row.
                     gridRisultati.Item(gridRisultati.RowCount, 1).Text &= " (troppo alta!)"
                     gridRisultati.Item(gridRisultati.RowCount, 2).BackgroundImage = My.Resources.WarningHS
                  End If
                  If v_scarsa = True Then
                     gridRisultati.Item(gridRisultati.RowCount, 1).Text &= " (troppo bassa!)"
                     gridRisultati.Item(gridRisultati.RowCount, 2).BackgroundImage = My.Resources.WarningHS
                  End If
                  If oggetto.istanzaCalcolo.LunghezzaDiCalcolo > 0 Then Impianti_Risultati_Riga(My.Resources.Resources.Lunghezza, oggetto.istanzaCalcolo.LunghezzaDiCalcolo.ToString("N1") & " m")
               End With

            Case clClasseBase.E_TIPO_OGGETTO.TUBO

               With CType(oggetto, clTubo)
                  ' In demo mode the " mm" unit is still appended after the demo text.
                  Impianti_Risultati_Riga(My.Resources.Resources.Ø_interno, IIf(demo = False, .FiInt.ToString("N0"), My.Resources.Resources.demo) + " mm")
                  Impianti_Risultati_Riga(My.Resources.Resources.Ø_esterno, IIf(demo = False, .FiExt.ToString("N0"), My.Resources.Resources.demo) + " mm")
                  Impianti_Risultati_Riga(My.Resources.Resources.Velocità_v, IIf(demo = False, oggetto.istanzaCalcolo.Velocita.ToString("N2") & " m/s", My.Resources.Resources.demo))
                  If v_eccedente = True Then
                     gridRisultati.Item(gridRisultati.RowCount, 1).Text &= " (troppo alta!)"
                     gridRisultati.Item(gridRisultati.RowCount, 2).BackgroundImage = My.Resources.WarningHS
                  End If
                  If v_scarsa = True Then
                     gridRisultati.Item(gridRisultati.RowCount, 1).Text &= " (troppo bassa!)"
                     gridRisultati.Item(gridRisultati.RowCount, 2).BackgroundImage = My.Resources.WarningHS
                  End If
                  If oggetto.istanzaCalcolo.LunghezzaDiCalcolo > 0 _
                     Then Impianti_Risultati_Riga(My.Resources.Resources.Lunghezza_eqv, oggetto.istanzaCalcolo.LunghezzaDiCalcolo.ToString("N1") & " m")
               End With

            Case clClasseBase.E_TIPO_OGGETTO.RADIATORE

               With CType(oggetto, clRadiatore)
                  Impianti_Risultati_Riga(My.Resources.Resources.Num_elementi, IIf(demo = False, .numElementi.ToString(), My.Resources.Resources.demo))
                  Impianti_Risultati_Riga(My.Resources.Resources.Potenza, .Watt.ToString("N0") & " W")
                  Impianti_Risultati_Riga("Tm", .istanzaDisegno.Tf.ToString("N0") & " °C")
                  Impianti_Risultati_Riga("∆T", .istanzaDisegno.DeltaTemp.ToString("N1") & " °C")
                  ' Radiator length is the element count times the element size d, e.g. 10
                  ' elements of 80 mm give 800 mm.
                  Impianti_Risultati_Riga(My.Resources.Resources.Lunghezza, IIf(demo = False, (.numElementi * .d).ToString("N0") & " mm", My.Resources.Resources.demo))
                  ' An empty GUID_Locale means the emitter is not assigned to a room; otherwise
                  ' the room name is looked up in the plant's room list.
                  If CType(oggetto, clRadiatore).GUID_Locale <> "" Then
                     Impianti_Risultati_Riga(My.Resources.Resources.Locale, pImpianto.collLocali.Find(CType(oggetto, clRadiatore).GUID_Locale).NomeLocale)
                  End If
               End With

            Case clClasseBase.E_TIPO_OGGETTO.VENTILCONV

               With CType(oggetto, clVentilconvettore)
                  Impianti_Risultati_Riga(My.Resources.Resources.Num_elementi, IIf(demo = False, .numElementi.ToString(), My.Resources.Resources.demo))
                  Impianti_Risultati_Riga(My.Resources.Resources.Potenza, .Watt.ToString("N0") & " W")
                  Impianti_Risultati_Riga("Tm", .istanzaDisegno.Tf.ToString("N0") & " °C")
                  Impianti_Risultati_Riga("∆T", .istanzaDisegno.DeltaTemp.ToString("N1") & " °C")
                  Impianti_Risultati_Riga(My.Resources.Resources.Lunghezza, IIf(demo = False, (.numElementi * .d).ToString("N0") & " mm", My.Resources.Resources.demo))
                  If CType(oggetto, clVentilconvettore).GUID_Locale <> "" Then
                     Impianti_Risultati_Riga(My.Resources.Resources.Locale, pImpianto.collLocali.Find(CType(oggetto, clVentilconvettore).GUID_Locale).NomeLocale)
                  End If
               End With

            Case clClasseBase.E_TIPO_OGGETTO.PANNELLO

               With CType(oggetto, clPannello)
                  Impianti_Risultati_Riga(My.Resources.Resources.Ø_esterno, IIf(demo = False, .De.ToString("N0"), My.Resources.Resources.demo) + " mm")
                  Impianti_Risultati_Riga(My.Resources.Resources.Ø_interno, IIf(demo = False, .Di.ToString("N0"), My.Resources.Resources.demo) + " mm")
                  'Bisogna differenziare pannello da solaio
                  'Saranno visibili o meno in base alla procedura di immissione o editing disposizione tubi
                  Impianti_Risultati_Riga(My.Resources.Resources.Passo, IIf(demo = False, .PassoDiCalcolo.ToString("N1"), My.Resources.Resources.demo) + " cm")
                  Impianti_Risultati_Riga(My.Resources.Resources.Potenza, .Watt.ToString("N0") & " W")
                  Impianti_Risultati_Riga("Tm", oggetto.istanzaDisegno.Tf.ToString("N0") & " °C")
                  Impianti_Risultati_Riga("∆T", oggetto.istanzaDisegno.DeltaTemp.ToString("N1") & " °C")
                  Impianti_Risultati_Riga(My.Resources.Resources.Velocità_v, IIf(demo = False, oggetto.istanzaCalcolo.Velocita.ToString("N2") & " m/s", My.Resources.Resources.demo))
                  If v_eccedente = True Then
                     gridRisultati.Item(gridRisultati.RowCount, 1).Text &= " (troppo alta!)"
                     gridRisultati.Item(gridRisultati.RowCount, 2).BackgroundImage = My.Resources.WarningHS
                  End If
                  If v_scarsa = True Then
                     gridRisultati.Item(gridRisultati.RowCount, 1).Text &= " (troppo bassa!)"
                     gridRisultati.Item(gridRisultati.RowCount, 2).BackgroundImage = My.Resources.WarningHS
                  End If
                  If CType(oggetto, clPannello).GUID_Locale <> "" Then
                     Impianti_Risultati_Riga(My.Resources.Resources.Locale, pImpianto.collLocali.Find(CType(oggetto, clPannello).GUID_Locale).NomeLocale)
                  End If
                  If oggetto.istanzaCalcolo.LunghezzaDiCalcolo > 0 Then Impianti_Risultati_Riga(My.Resources.Resources.Lunghezza, oggetto.istanzaCalcolo.LunghezzaDiCalcolo.ToString("N1") & " m")
               End With

            Case clClasseBase.E_TIPO_OGGETTO.PUNTO
               ' Each array starts with one element before scopriLocale fills them. The loop walks
               ' Locali's length and indexes Percentuali in step, so Percentuali must be at least
               ' as long as Locali after the call.
               Dim Locali(), IDLocali() As String, Percentuali(), Perdite() As Double
               'Redistribuzione delle perdite tra i locali collegati
               ReDim Locali(0), Percentuali(0), Perdite(0), IDLocali(0)
               Call clComputo.scopriLocale(pImpianto, pCalcoliImpianto, pImpianto.collOggetti.IndexOf(oggetto), oggetto.istanzaDisegno.Livello, IDLocali, Locali, Percentuali, Perdite, True, True)

               Dim maxPerdita As Single = Single.MinValue
               Dim minPerdita As Single = Single.MaxValue

               For i As Short = 0 To Locali.Length - 1
                  ' In demo mode each room's value is shown as 0.0.
                  If demo = True Then Percentuali(i) = 0
                  Impianti_Risultati_Riga("  → " & Locali(i), Percentuali(i).ToString("N1") & " mm c.a.")
                  If Percentuali(i) > maxPerdita Then maxPerdita = Percentuali(i)
                  If Percentuali(i) < minPerdita Then minPerdita = Percentuali(i)
               Next

            ' A COLLEGA element is paired with every PROVIENE element that shares its
            ' IDCollega_Proviene; each match is listed with its code and drawing level.
            Case clClasseBase.E_TIPO_OGGETTO.COLLEGA

               Impianti_Risultati_Riga(My.Resources.Resources.Elementi_collegati, "")

               For i As Integer = 0 To pImpianto.collOggetti.Count - 1
                  If pImpianto.collOggetti(i).isProviene = True Then
                     ' The narrowing assignment from the base type is guarded by isProviene on the
                     ' line above.
                     Dim classeElemento As clProviene = pImpianto.collOggetti(i)
                     If CType(oggetto, clCollega).IDCollega_Proviene = classeElemento.IDCollega_Proviene Then
                        Impianti_Risultati_Riga(String.Format("→ {0}", classeElemento.codice), String.Concat(My.Resources.Resources.livello, classeElemento.istanzaDisegno.Livello))
                     End If
                  End If
               Next

            ' Mirror of the COLLEGA case: lists every COLLEGA element with the same
            ' IDCollega_Proviene.
            Case clClasseBase.E_TIPO_OGGETTO.PROVIENE

               Impianti_Risultati_Riga(My.Resources.Resources.Elementi_collegati, "")

               For i As Integer = 0 To pImpianto.collOggetti.Count - 1
                  If pImpianto.collOggetti(i).isCollega = True Then
                     Dim classeElemento As clCollega = pImpianto.collOggetti(i)
                     If CType(oggetto, clProviene).IDCollega_Proviene = classeElemento.IDCollega_Proviene Then
                        Impianti_Risultati_Riga(String.Format("→ {0}", classeElemento.codice), String.Concat(My.Resources.Resources.livello, classeElemento.istanzaDisegno.Livello))
                     End If
                  End If
               Next

            ' The generator gets no extra rows beyond the flow and head written above.
            Case clClasseBase.E_TIPO_OGGETTO.GENERATORE

            Case Else
               ' Any other element type shows only its localized loss coefficient Csi.
               Impianti_Risultati_Riga(My.Resources.Resources.Perdita_localizzata, oggetto.Csi.ToString("N1"))

         End Select


      Next

      ' Marks the emitter rows nested under the selected room.
      Dim prefisso As String = "• "

      ' Scans the structures of the current level; only a room-type structure that is graphically
      ' selected is listed.
      For indx_struttura As Integer = 0 To pEdificio.Livelli(Livelli_LivelloCorrente()).Strutture.Count - 1
         'scorro le struutture 
         If pEdificio.Livelli(Livelli_LivelloCorrente()).Strutture(indx_struttura).Tipo = Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.LOCALE And
            pEdificio.Livelli(Livelli_LivelloCorrente()).Strutture(indx_struttura).Grafica.Selezionata = True Then

            Dim struttura As TERMOLOG.Archivi.ElementiGrafici.Struttura
            struttura = pEdificio.Livelli(Livelli_LivelloCorrente()).Strutture(indx_struttura)

            If struttura.Grafica.Selezionata = True Then
               'stampo la struttura
               Impianti_Risultati_Riga(My.Resources.Resources.Locale, struttura.nomeComposto)

               ' The room area comes from the structure's drawing polygon and is formatted with
               ' two decimals in m².
               Impianti_Risultati_Riga(My.Resources.Resources.Area, struttura.Grafica.GetPoligono(0, 0, New RectangleF, False, False).GetArea.ToString("0.00") & " m²")


               'cerco tutti gli oggetti collegati a questo locale 
               For indx_oggetto As Integer = 0 To pImpianto.collOggetti.Count - 1

                  Dim oggetto As TERMOLOG.Archivi.clClasseBase = pImpianto.collOggetti(indx_oggetto)

                  Select Case oggetto.TipoOggetto
                     Case clClasseBase.E_TIPO_OGGETTO.RADIATORE

                        If CType(oggetto, clRadiatore).GUID_Locale = struttura.GUID Then

                           With CType(oggetto, clRadiatore)

                              Impianti_Risultati_Riga(prefisso & My.Resources.Resources.Radiatore & oggetto.codice, .numElementi.ToString("N0") & My.Resources.Resources._elementi)

                           End With

                        End If

                     Case clClasseBase.E_TIPO_OGGETTO.PANNELLO

                        If CType(oggetto, clPannello).GUID_Locale = struttura.GUID Then

                           With CType(oggetto, clPannello)

                              Impianti_Risultati_Riga(prefisso & My.Resources.Resources.Pannello_radiante & oggetto.codice, My.Resources.Resources.passo0 + .PassoDiCalcolo.ToString("N0") & " cm")

                           End With

                        End If

                     Case clClasseBase.E_TIPO_OGGETTO.VENTILCONV

                        If CType(oggetto, clVentilconvettore).GUID_Locale = struttura.GUID Then

                           With CType(oggetto, clVentilconvettore)

                              ' Fan coils show their Percentuale instead of a size.
                              Impianti_Risultati_Riga(prefisso & My.Resources.Resources.Ventilconvettore & oggetto.codice, .Percentuale.ToString("N0") + " %")

                           End With

                        End If
                  End Select

               Next

               ' Only the first selected room is listed; any further selected rooms are ignored.
               Exit For

            End If

         End If
      Next

      Dim elementiPresenti As Boolean

      ' The general summary appears only when neither the element loop nor the room section added
      ' any rows, and the plant has at least one element.
      If gridRisultati.RowCount = 0 And pImpianto.collOggetti.Count > 0 Then
         'Non ci sono risultati da mostrare
         'Stampo quelli generali

         Impianti_Risultati_Titolo(My.Resources.Resources.Risultati_generali)
         ' An empty title acts as a spacer row between sections.
         Impianti_Risultati_Titolo("")

         'Dati generici

         If pImpianto.collOggetti.GetGeneratore IsNot Nothing Then
            ' With a generator, pump head and flow come from its calculation. Without one, each
            ' manifold is listed on its own.
            Impianti_Risultati_Riga(My.Resources.Resources.Prevalenza_pompa_H, pImpianto.collOggetti.GetGeneratore.istanzaCalcolo.PerditaTot.ToString("N1") & " mm c.a.")
            Impianti_Risultati_Riga(My.Resources.Resources.Portata_pompa_H, pImpianto.collOggetti.GetGeneratore.istanzaCalcolo.Portata.ToString("N1") & " l/h")
            elementiPresenti = True
         Else

            Dim collettori As List(Of clCollettore) = pImpianto.collOggetti.GetCollettori()

            If collettori IsNot Nothing AndAlso collettori.Count > 0 Then
               For Each oggetto As clCollettore In collettori

                  ' The manifold code fills both cells and serves as a heading for its head and
                  ' flow rows.
                  Impianti_Risultati_Riga(oggetto.codice, oggetto.codice)
                  Impianti_Risultati_Riga(My.Resources.Resources.Prevalenza_H, oggetto.istanzaCalcolo.PerditaTot.ToString("N1") & " mm c.a.")
                  Impianti_Risultati_Riga(My.Resources.Resources.Portata_G, oggetto.istanzaCalcolo.Portata.ToString("N1") & " l/h")

               Next
               elementiPresenti = True
            End If

         End If

         ' Plant totals appear only when a generator or at least one manifold was found.
         If elementiPresenti = True Then
            Impianti_Risultati_Titolo("")
            Impianti_Risultati_Riga(My.Resources.Resources.Vaso_d_espansione, pImpianto.VasoCalcolato.ToString("N2") & " l")
            Impianti_Risultati_Riga(My.Resources.Resources.Pot_termica_dispersione, pImpianto.GetPotenzaTot.ToString("N0") & " W")
            Impianti_Risultati_Riga(My.Resources.Resources.Pot_termica_ventilazione, pImpianto.collLocali.WattTotaliVentilazione.ToString("N0") & " W")
            ' Total heat load is the transmission load plus the ventilation load, e.g. 8000 W +
            ' 1200 W gives 9200 W.
            Impianti_Risultati_Riga(My.Resources.Resources.Pot_termica_totale, (pImpianto.GetPotenzaTot + pImpianto.collLocali.WattTotaliVentilazione).ToString("N0") & " W")
            Impianti_Risultati_Titolo("")
            Impianti_Risultati_Riga(My.Resources.Resources.Velocità_max_fluido, pImpianto.VelocitaMaxCalcolata.ToString("N2") & " m/s")
            Impianti_Risultati_Riga("Velocità min fluido", pImpianto.VelocitaMinCalcolata.ToString("N2") & " m/s")

            Impianti_Risultati_Titolo("")

            ' Reports whether pipe diameters are the values entered by the user or those computed
            ' by the calculation.
            If pImpianto.UsaDiametriImpostati = True Then
               Impianti_Risultati_Riga("Diametro tubazioni", "valori utente")
            Else
               Impianti_Risultati_Riga("Diametro tubazioni", "calcolati")
            End If

         End If

      End If

      ' Columns are sized from the grid's current width, e.g. a width of 400 gives 215 px for
      ' labels and 165 px for values.
      gridRisultati.ColWidths(1) = CInt(Me.gridRisultati.Width / 2 + 15)
      gridRisultati.ColWidths(2) = CInt(Me.gridRisultati.Width / 2 - 35)

      ' Static cells show text without opening an editor, so the results stay read-only.
      gridRisultati.ColStyles(1).CellType = "Static"
      gridRisultati.ColStyles(2).CellType = "Static"

      gridRisultati.ColStyles(2).HorizontalAlignment = GridHorizontalAlignment.Right

      gridRisultati.DefaultRowHeight = 20

      ' Ends the update batch opened at the start; the explicit Refresh then repaints the rebuilt
      ' grid.
      gridRisultati.EndUpdate()
      gridRisultati.Refresh()

   End Sub

End Class

End Namespace

' Checks one drawn element before calculation and returns the problems it finds as text. Analizza
' runs checks chosen by the element type on geometry, dispersion direction and assigned
' construction, joining messages with line breaks, and returns an empty string for types it skips.
' The room-membership message is built first with a "[xxxxxx]" placeholder. Type branches may
' clear it, and it is resolved and appended only at the end. controllaPesenzaStruttura searches
' the global project's structure list for this element's idDb with a given structure type,
' Converti swaps comma and dot to match pVirgola, and SpianaCopertura returns True.
Namespace ElementiGrafici
    Partial Public Class Struttura
        Implements ICloneable

        ''' <summary>
        ''' Builds the message text for this element. When senzaNome is True the "[Codice - Nome] "
        ''' prefix is left out of every message. For E_LOCALE it also overwrites Nome with Codice as
        ''' a side effect.
        ''' </summary>
        Public Function Analizza(ByVal senzaNome As Boolean, Optional ByVal dizioZoneNon As List(Of String) = Nothing) As String

            Dim Sr As New System.Text.StringBuilder
            Dim stAppartiene As String = ""
            Dim stNome As String = ""
            Dim nonVerificare As Boolean
            Dim acc As Integer
            ' With this in force, a statement that throws is skipped and execution goes on with
            ' the next one. A failing check therefore adds no message instead of ending the
            ' analysis.
            On Error Resume Next

            ' These types return an empty string before any check, so they never yield messages,
            ' not even the room-membership one.
            If (Tipo = E_TIPO_OGGETTO_DISPERSIONI.ACQUEPIOVANE OrElse Tipo = E_TIPO_OGGETTO_DISPERSIONI.CAMPO_GEOTERMICO) Then
                Return ""
            End If

            If (Tipo = E_TIPO_OGGETTO_DISPERSIONI.COLONNINE OrElse Tipo = E_TIPO_OGGETTO_DISPERSIONI.CAMPO_ALBERATO) Then
                Return ""
            End If

            If (Tipo = E_TIPO_OGGETTO_DISPERSIONI.TETTO_VERDE OrElse Tipo = E_TIPO_OGGETTO_DISPERSIONI.IMMAGINE) Then
                Return ""
            End If

            If (Tipo = E_TIPO_OGGETTO_DISPERSIONI.CALLOUT OrElse Tipo = E_TIPO_OGGETTO_DISPERSIONI.CALLOUT) Then
                Return ""
            End If

            If (Tipo = E_TIPO_OGGETTO_DISPERSIONI.ILLUMINAZIONE) Then
                Return ""
            End If

            ' Example: Codice "P1" and Nome "Nord" give the prefix "[P1 - Nord] ", which is placed
            ' between the resource fragments of each message below.
            If Not senzaNome Then
                stNome = "[" & Codice & " - " & Nome & "] "
            End If

            ' An empty GUIDLocale means the element lies in no room. A non-empty GUIDAltriLocali
            ' means it spans more rooms, and the message differs when both HSotto and HSotto2 are
            ' positive. The "[xxxxxx]" token is replaced by the type description near the end.
            If GUIDLocale = "" Then

                stAppartiene = "[xxxxxx] " & stNome & My.Resources.Resources.non_appartiene_a_nessun_locale

            Else

                If GUIDAltriLocali <> "" Then

                    If (HSotto > 0 AndAlso HSotto2 > 0) Then
                        stAppartiene = "[xxxxxx] " & stNome & My.Resources.Resources.e_a_doppia_altezza__seleziona
                    Else
                        stAppartiene = "[xxxxxx] " & stNome & My.Resources.Resources.appartiene_a_più_di_un_locale
                    End If
                Else
                    stAppartiene = ""
                End If

            End If

            ' When the graphic group contains "13370", no membership message is reported. The type
            ' checks below still run.
            If Not String.IsNullOrEmpty(Me.Grafica.Gruppo) AndAlso Me.Grafica.Gruppo.Contains("13370") Then
                stAppartiene = ""
            End If

            ' This starting value is overwritten with the enum description before it is used.
            Dim analizzato As String = "La struttura"

            Select Case Tipo

                Case E_TIPO_OGGETTO_DISPERSIONI.E_PAVIMENTO, E_TIPO_OGGETTO_DISPERSIONI.E_SOFFITTO, E_TIPO_OGGETTO_DISPERSIONI.E_PAVIMENTOSUTERRENO, E_TIPO_OGGETTO_DISPERSIONI.E_COPERTURA,
                     E_TIPO_OGGETTO_DISPERSIONI.E_OPACA_SUPERFICIALE_COPERTURA_VETRATA

                    ' Area thresholds for these surfaces: below 0.0001 counts as zero, and 0.0001
                    ' to 0.01 counts as too small. For example, 0.005 gives the too-small message
                    ' and 0.02 gives none. The zero-area wording depends on DimensioniAuto.
                    Dim area As Single = Math.Abs(Me.Grafica.getArea())
                    If (Math.Abs(area) < 0.0001) Then
                        If Not Me.DimensioniAuto Then
                            Sr.AppendLine(My.Resources.Resources.La_struttura & stNome & My.Resources.Resources._ha_un_area_grafica_nulla_non_)
                        Else
                            Sr.AppendLine(My.Resources.Resources.La_struttura & stNome & My.Resources.Resources._ha_un_area_nulla_non_posso_de)
                        End If
                    ElseIf Math.Abs(area) >= 0.0001 And Math.Abs(area) <= 0.01 Then
                        Sr.AppendLine(My.Resources.Resources.La_struttura & stNome & My.Resources.Resources.ha_un_area_troppo_piccola)
                    End If

                    ' The loop stops at the first 3D point with Z above 30, so at most one such
                    ' message is added.
                    If (Not Me.Grafica.Punti3D Is Nothing) Then
                        For i2 As Integer = 0 To Me.Grafica.Punti3D.Count - 1
                            If (Me.Grafica.Punti3D(i2).Z > 30) Then
                                Sr.AppendLine(My.Resources.Resources.La_struttura & stNome & My.Resources.Resources._ha_valori_di_z_più_grandi_di_)
                                Exit For
                            End If
                        Next
                    End If

                    ' The element's polygon is passed to PoligonoEComplesso, and a True result
                    ' adds the self-intersection message.
                    If Me.PoligonoEComplesso(Me.Grafica.GetPoligono(0, 0, Nothing, False, False)) Then
                        Sr.AppendLine(My.Resources.Resources.Il_poligono_che_definisce_la_s & stNome & My.Resources.Resources._interseca_se_stesso_o_deve_es)
                    End If

                    If Verso = "" Then
                        Sr.AppendLine("Verso di dispersione indefinito")
                    End If

                    ' verifico assegnazione dello strato all'elemento (solo in relazione ad un progetto semplificato)


                    Select Case Tipo
                        ' A floor on ground needs a STRU_VS_TERRENO entry. A floor, ceiling or
                        ' roof accepts either an opaque or a precalculated entry.
                        ' E_OPACA_SUPERFICIALE_COPERTURA_VETRATA matches neither case, so it gets
                        ' no assignment check.
                        Case E_TIPO_OGGETTO_DISPERSIONI.E_PAVIMENTOSUTERRENO

                            If (controllaPesenzaStruttura(clProprietaProgetto.E_TIPO_STRUTTURA.STRU_VS_TERRENO) = False) Then
                                Sr.AppendLine("Struttura non assegnata")
                            End If

                        Case E_TIPO_OGGETTO_DISPERSIONI.E_PAVIMENTO, E_TIPO_OGGETTO_DISPERSIONI.E_SOFFITTO, E_TIPO_OGGETTO_DISPERSIONI.E_COPERTURA


                            If (controllaPesenzaStruttura(clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA) = False AndAlso
                               controllaPesenzaStruttura(clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA) = False) Then

                                Sr.AppendLine("Struttura non assegnata")

                            End If

                    End Select



                ' Walls are measured by graphic length instead of area, with the same 0.0001 and
                ' 0.01 thresholds as the surfaces above.
                Case E_TIPO_OGGETTO_DISPERSIONI.E_PARETE, E_TIPO_OGGETTO_DISPERSIONI.E_PARETE_VETRATA

                    If (Math.Abs(Me.Grafica.Lunghezza()) < 0.0001) Then
                        Sr.AppendLine(My.Resources.Resources.La_struttura & stNome & My.Resources.Resources.ha_lunghezza_nulla)
                    ElseIf Math.Abs(Me.Grafica.Lunghezza()) >= 0.0001 And Math.Abs(Me.Grafica.Lunghezza()) <= 0.01 Then
                        Sr.AppendLine(My.Resources.Resources.La_struttura & stNome & My.Resources.Resources.ha_lunghezza_troppo_piccola)
                    End If

                    If (Verso = "") Then
                        Sr.AppendLine("Verso di dispersione indefinito")
                    End If

                    ' verifico assegnazione dello strato all'elemento (solo in relazione ad un progetto semplificato)

                    Select Case Tipo

                        ' A plain wall is accepted with either an opaque or a precalculated
                        ' structure entry.
                        Case E_TIPO_OGGETTO_DISPERSIONI.E_PARETE

                            If (controllaPesenzaStruttura(clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA) = False AndAlso
                               controllaPesenzaStruttura(clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA) = False) Then

                                Sr.AppendLine("Struttura non assegnata")

                            End If

                        ' A glazed wall needs a FINESTRA entry instead.
                        Case E_TIPO_OGGETTO_DISPERSIONI.E_PARETE_VETRATA

                            If (controllaPesenzaStruttura(clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA) = False) Then
                                Sr.AppendLine("Struttura non assegnata")
                            End If

                    End Select


                ' Doors are checked only for infinite placement distance, thickness, height and
                ' length, plus an empty Verso. There is no zero-size check and no assignment
                ' check.
                Case E_TIPO_OGGETTO_DISPERSIONI.E_PORTA
                    If (Single.IsInfinity(DistanzadaP1)) Then Sr.AppendLine(My.Resources.Resources.La_struttura & stNome & My.Resources.Resources.ha_un_punto_di_inserimento_ad_)
                    If (Single.IsInfinity(Me.Spessore)) Then Sr.AppendLine(My.Resources.Resources.La_struttura & stNome & My.Resources.Resources.ha_uno_spessore_infinito)
                    If (Single.IsInfinity(Me.H)) Then Sr.AppendLine(My.Resources.Resources.La_struttura & stNome & My.Resources.Resources.ha_un_altezza_da_terra_ad_infi)
                    If (Single.IsInfinity(Me.Lunghezza)) Then Sr.AppendLine(My.Resources.Resources.La_struttura & stNome & My.Resources.Resources.ha_una_lunghezza_infinita)
                    If (Me.Verso = "") Then Sr.AppendLine("Verso di dispersione indefinito")


                ' Windows get exactly the same checks as doors.
                Case E_TIPO_OGGETTO_DISPERSIONI.E_FINESTRA
                    If (Single.IsInfinity(DistanzadaP1)) Then Sr.AppendLine(My.Resources.Resources.La_struttura & stNome & My.Resources.Resources.ha_un_punto_di_inserimento_ad_)
                    If (Single.IsInfinity(Me.Spessore)) Then Sr.AppendLine(My.Resources.Resources.La_struttura & stNome & My.Resources.Resources.ha_uno_spessore_infinito)
                    If (Single.IsInfinity(Me.H)) Then Sr.AppendLine(My.Resources.Resources.La_struttura & stNome & My.Resources.Resources.ha_un_altezza_da_terra_ad_infi)
                    If (Single.IsInfinity(Me.Lunghezza)) Then Sr.AppendLine(My.Resources.Resources.La_struttura & stNome & My.Resources.Resources.ha_una_lunghezza_infinita)
                    If (Me.Verso = "") Then Sr.AppendLine("Verso di dispersione indefinito")


                Case E_TIPO_OGGETTO_DISPERSIONI.E_VELUX
                    ' The membership message is cleared whatever GUIDLocale holds, so a Velux
                    ' never reports room membership. Only Verso is checked.
                    stAppartiene = "" '76173 i velux ora possono essere messi ovunque
                    If (Me.Verso = "") Then Sr.AppendLine("Verso di dispersione indefinito")

                ' A vertical bridge is checked on Altezza, while a horizontal bridge is checked on
                ' graphic length. Both need a non-empty GUIDStrutturaAssociata and a PONTE
                ' structure entry.
                Case E_TIPO_OGGETTO_DISPERSIONI.E_PONTE_TERMICO_VERTICALE
                    If (Math.Abs(Me.Altezza) < 0.0001) Then Sr.AppendLine(My.Resources.Resources.Il_ponte_termico & stNome & My.Resources.Resources.ha_altezza_nulla)
                    If (Me.Verso = "") Then Sr.AppendLine("Verso di dispersione indefinito")
                    If (Me.GUIDStrutturaAssociata = "") Then Sr.AppendLine("Ponte termico non associato")
                    If (controllaPesenzaStruttura(clProprietaProgetto.E_TIPO_STRUTTURA.PONTE) = False) Then Sr.AppendLine("Ponte non assegnato")

                Case E_TIPO_OGGETTO_DISPERSIONI.E_PONTE_TERMICO_ORIZZONTALE
                    If (Math.Abs(Me.Grafica.Lunghezza()) < 0.0001) Then Sr.AppendLine(My.Resources.Resources.Il_ponte_termico & stNome & My.Resources.Resources.ha_lunghezza_nulla)
                    If (Me.Verso = "") Then Sr.AppendLine("Verso di dispersione indefinito")
                    If (Me.GUIDStrutturaAssociata = "") Then Sr.AppendLine("Ponte termico non associato")
                    If (controllaPesenzaStruttura(clProprietaProgetto.E_TIPO_STRUTTURA.PONTE) = False) Then Sr.AppendLine("Ponte non assegnato")

                ' Obstacles and overhangs only get a zero area or zero length check. Setting
                ' nonVerificare skips the manual-area check below, and their membership message is
                ' dropped.
                Case E_TIPO_OGGETTO_DISPERSIONI.E_OSTACOLO
                    Dim area As Single = Math.Abs(Me.Grafica.getArea())
                    If (Math.Abs(area) < 0.0001) Then
                        Sr.AppendLine(My.Resources.Resources.L_ostacolo & stNome & My.Resources.Resources.ha_un_area_nulla)
                    End If
                    nonVerificare = True
                    stAppartiene = ""

                Case E_TIPO_OGGETTO_DISPERSIONI.E_AGGETTO_VERTICALE
                    If (Math.Abs(Me.Grafica.Lunghezza()) < 0.0001) Then
                        Sr.AppendLine(My.Resources.Resources.L_aggetto_verticale & stNome & My.Resources.Resources.ha_lunghezza_nulla)
                    End If
                    nonVerificare = True
                    stAppartiene = ""

                Case E_TIPO_OGGETTO_DISPERSIONI.E_AGGETTO_ORIZZONTALE
                    Dim area As Single = Math.Abs(Me.Grafica.getArea())
                    If (Math.Abs(area) < 0.0001) Then
                        Sr.AppendLine(My.Resources.Resources.L_aggetto_orizzontale & stNome & My.Resources.Resources.ha_un_area_nulla)
                    End If
                    nonVerificare = True
                    stAppartiene = ""

                ' The message start here is a literal, while the other overhangs use resource
                ' strings.
                Case E_TIPO_OGGETTO_DISPERSIONI.E_AGGETTO_INCLINATO '86763 Aggiunto Aggetto Inclinato
                    Dim area As Single = Math.Abs(Me.Grafica.getArea())
                    If (Math.Abs(area) < 0.0001) Then
                        Sr.AppendLine("L'aggetto inclinato " & stNome & My.Resources.Resources.ha_un_area_nulla)
                    End If
                    nonVerificare = True
                    stAppartiene = ""

                ' Panels get no geometry check. They are excluded from the manual-area check and
                ' from the membership message.
                Case E_TIPO_OGGETTO_DISPERSIONI.PANNELLO_FOTOVOLTAICO, E_TIPO_OGGETTO_DISPERSIONI.PANNELLO_TERMICO
                    stAppartiene = ""
                    nonVerificare = True

                ' Rooms use a larger too-small limit than surfaces: 0.1 instead of 0.01. An area
                ' of 0.05 is flagged here but would pass as a floor.
                Case E_TIPO_OGGETTO_DISPERSIONI.E_LOCALE
                    Dim area As Single = Math.Abs(Me.Grafica.getArea())
                    If (Math.Abs(area) < 0.0001) Then
                        Sr.AppendLine(My.Resources.Resources.Il_locale & stNome & My.Resources.Resources.ha_un_area_nulla)
                    ElseIf Math.Abs(area) >= 0.0001 And Math.Abs(area) <= 0.1 Then
                        Sr.AppendLine(My.Resources.Resources.Il_locale & stNome & My.Resources.Resources.ha_un_area_troppo_piccola)
                    End If


                    If Me.PoligonoEComplesso(Me.Grafica.GetPoligono(0, 0, Nothing, False, False)) Then
                        Sr.AppendLine(My.Resources.Resources.Il_poligono_che_definisce_il_l & stNome & My.Resources.Resources._interseca_se_stesso_o_deve_es)
                    End If
                    ' stNome was already built from the old Nome, so messages from this call still
                    ' show the previous name.
                    Me.Nome = Me.Codice
                    nonVerificare = True
                    stAppartiene = ""

                ' Bordering zones get the same area and self-intersection checks as rooms, but
                ' Nome is left unchanged.
                Case E_TIPO_OGGETTO_DISPERSIONI.E_ZONANON
                    Dim area As Single = Math.Abs(Me.Grafica.getArea())
                    If (Math.Abs(area) < 0.0001) Then
                        Sr.AppendLine(My.Resources.Resources.La_zona_confinante & stNome & My.Resources.Resources.ha_un_area_nulla)
                    ElseIf Math.Abs(area) >= 0.0001 And Math.Abs(area) <= 0.1 Then
                        Sr.AppendLine(My.Resources.Resources.La_zona_confinante & stNome & My.Resources.Resources.ha_un_area_troppo_piccola)
                    End If


                    If Me.PoligonoEComplesso(Me.Grafica.GetPoligono(0, 0, Nothing, False, False)) Then
                        Sr.AppendLine(My.Resources.Resources.Il_poligono_che_definisce_la_z & stNome & My.Resources.Resources._interseca_se_stesso_o_deve_es)
                    End If
                    nonVerificare = True
                    stAppartiene = ""


                ' These only drop the membership message. nonVerificare stays False, so the
                ' manual-area check below can still apply to them.
                Case E_TIPO_OGGETTO_DISPERSIONI.ALBERO, E_TIPO_OGGETTO_DISPERSIONI.PILASTRO, E_TIPO_OGGETTO_DISPERSIONI.PARAPETTO
                    stAppartiene = ""

            End Select


            ' This runs only for elements not excluded above that have MisuraManuale set. It
            ' counts the non-empty parts of GUIDLocale split on ";". For example, "a;b;" counts 2
            ' and warns, while "a;" counts 1 and does not. acc starts at zero.
            If nonVerificare = False AndAlso MisuraManuale Then
                'se sono sopra 2 locali -> messaggio di detrarre l'area (ad oggi questo caso accade solo se la struttura è sopra 2 locali e si setta l'area manuale quindi non bloccante)

                If GUIDLocale <> "" AndAlso GUIDLocale.Contains(";") Then
                    Dim arrGUID() As String = GUIDLocale.Split(";"c)
                    For i As Integer = 0 To arrGUID.Length - 1
                        If arrGUID(i) <> "" Then acc = acc + 1
                    Next

                    If acc > 1 Then
                        Sr.AppendLine(My.Resources.Resources.La_struttura & stNome & " si estende su più locali: togli la casella di spunta su 'Imponi area'")
                    End If
                End If
            End If

            ' The enum description, with "|" turned into spaces, replaces the placeholder. The
            ' membership line therefore names the element type and is always the last line of the
            ' result.
            analizzato = clProgetto.GetEnumDescription(Tipo)
            analizzato = analizzato.Replace("|", " ")
            stAppartiene = stAppartiene.Replace("[xxxxxx]", analizzato)

            If Not String.IsNullOrEmpty(stAppartiene) Then
                Sr.AppendLine(stAppartiene) 'se l'elemento è in un locale segnalo
            End If

            Return Sr.ToString()

        End Function

        ''' <summary>
        ''' Returns True when the global structure list is Nothing, so no "not assigned" message
        ''' appears in that case. Otherwise it scans indexes 0 through gb_numStrutture and stops at
        ''' the first entry whose Tipo matches and whose id equals this element's idDb.
        ''' </summary>
        Private Function controllaPesenzaStruttura(tipoStruttura As clProprietaProgetto.E_TIPO_STRUTTURA) As Boolean

            Dim pres As Boolean = False

            If ClGlobal.prog.IstanzaProprieta.gb_Strutture Is Nothing Then
                Return True
            End If
            For i As Integer = 0 To ClGlobal.prog.IstanzaProprieta.gb_numStrutture
                If ClGlobal.prog.IstanzaProprieta.gb_Strutture(i).Tipo = tipoStruttura AndAlso ClGlobal.prog.IstanzaProprieta.gb_Strutture(i).id = Me.idDb Then
                    pres = True
                End If
                If pres Then
                    Exit For
                End If
            Next
            Return pres

        End Function


        ''' <summary>
        ''' Always returns True and does no other work.
        ''' </summary>
        Public Function SpianaCopertura() As Boolean
            On Error Resume Next
            Return True ' velocizzazione 121799
        End Function


        ''' <summary>
        ''' Adapts the decimal separator of s to pVirgola. For example, "3,5" with pVirgola "."
        ''' becomes "3.5", and "3.5" with pVirgola "," becomes "3,5". A string already holding the
        ''' current separator is returned unchanged, even if it holds the other one too: "1.234,5"
        ''' with pVirgola "," stays as it is. Any other pVirgola value also leaves s unchanged.
        ''' </summary>
        Private Function Converti(ByVal s As String) As String
            On Error Resume Next
            If (s.Contains(",") And pVirgola = ",") Then
                Return s
            ElseIf (s.Contains(".") And pVirgola = ".") Then
                Return s
            ElseIf (s.Contains(",") And pVirgola = ".") Then
                Return s.Replace(",", ".")
            ElseIf (s.Contains(".") And pVirgola = ",") Then
                Return s.Replace(".", ",")
            Else
                Return s
            End If
        End Function

    End Class
End Namespace

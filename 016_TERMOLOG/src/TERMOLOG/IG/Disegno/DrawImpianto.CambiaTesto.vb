' Builds the text labels of the plant drawing and measures the area its drawn objects cover.
' CambiaTesto fills a label template for one plant object: it replaces bracketed placeholders with
' catalogue data, calculation results or data of the room the object serves, then puts the
' object's code in front. BoundingBox scans the plant's objects on one drawing layer, stores each
' matching object's own rectangle in its drawing instance and returns the rectangle enclosing them
' all. Both run under On Error Resume Next, so a failing statement is skipped and work goes on
' with the next one.
Imports TERMOLOG.Archivi
Imports BRALEREX.Draw
Imports System.Drawing.Drawing2D
Namespace TERMOLOG.IG.Disegno
Partial Public Class DrawImpianto
    ''' <summary>
    ''' Returns the filled label, or an empty string for object types not handled below. Replace
    ''' here uses its default binary comparison, so placeholders are case-sensitive: [T] for room
    ''' temperature never touches [t-max] or [t-pavimento]. Placeholders that the object's type does
    ''' not handle stay in the text as written.
    ''' </summary>
    Private Overloads Function CambiaTesto(ByVal Impianto As clImpianto2, ByVal Originale As String, ByVal oggetto As clClasseBase) As String
        ' Any error, such as a cast to the wrong subclass or a missing calculation instance, skips
        ' only the failing Replace. Its placeholder stays unreplaced and the remaining
        ' replacements still run.
        On Error Resume Next


        ' Must come before the flow block. After this step, a generator label keeps its dimensions
        ' in [h] and [l] and never shows head loss or length there. The same two replacements in
        ' the Generatore case then have nothing left to change.
        If oggetto.TipoOggetto = clClasseBase.E_TIPO_OGGETTO.Generatore Then
            Originale = Replace(Originale, "[h]", CType(oggetto, clGeneratore).Altezza.ToString("N0"))
            Originale = Replace(Originale, "[l]", CType(oggetto, clGeneratore).Larghezza.ToString("N0"))
        End If

        ' A generator's [h] and [l] are its height and width, filled above. These three run
        ' before the per-type replacements, so any later replacement of [g], [h] or [l] finds
        ' them already filled. Demo mode shows "demo" instead of computed flow, head
        ' loss and length.
        If pDemo Then
            Originale = Replace(Originale, "[g]", "demo l/h")
            Originale = Replace(Originale, "[h]", "demo mmH2O")
            Originale = Replace(Originale, "[l]", "demo m")

        Else
            ' The "" & forces string concatenation. The #,##0.0 format groups thousands and keeps
            ' one decimal, so a flow of 1234.56 gives "1,234.6 l/h" where the culture groups with
            ' commas. Length keeps two decimals.
            Originale = Replace(Originale, "[g]", "" & Format(oggetto.istanzaCalcolo.Portata, "#,##0.0") & " l/h")
            Originale = Replace(Originale, "[h]", "" & Format(oggetto.istanzaCalcolo.PerditaTot, "#,##0.0") & " mmH2O")
            Originale = Replace(Originale, "[l]", "" & Format(oggetto.istanzaCalcolo.LunghezzaDiCalcolo, "#,##0.00") & " m")


        End If

        ' Each case casts oggetto to the subclass matching its TipoOggetto. The same placeholder
        ' can map to different fields by type: [fi] is De for feeds, DiametroCommerciale for
        ' manifolds and FiExt for pipes.
        Select Case oggetto.TipoOggetto
            Case clClasseBase.E_TIPO_OGGETTO.Adduzione
                ' registraLocale receives the plant's room collection and runs before any of the
                ' feed's fields are read into the label.
                CType(oggetto, clAdduzione).registraLocale(Impianto.collLocali)

                Originale = Replace(Originale, "[fi]", CType(oggetto, clAdduzione).De)
                Originale = Replace(Originale, "[passo]", CType(oggetto, clAdduzione).Passo)
                Originale = Replace(Originale, "[marca]", CType(oggetto, clAdduzione).Marca)
                Originale = Replace(Originale, "[modello]", CType(oggetto, clAdduzione).Modello)
                Originale = Replace(Originale, "[materiale]", CType(oggetto, clAdduzione).Materiale)
                ' Feeds have no power value, so [potenza] is blanked rather than left in the label
                ' as literal text.
                Originale = Replace(Originale, "[potenza]", "")

            Case clClasseBase.E_TIPO_OGGETTO.Collega
                Originale = Replace(Originale, "[descrizione]", CType(oggetto, clCollega).IDCollega_Proviene)
            Case clClasseBase.E_TIPO_OGGETTO.Collettore
                Originale = Replace(Originale, "[nporte]", CType(oggetto, clCollettore).NPorte)
                Originale = Replace(Originale, "[fi]", CType(oggetto, clCollettore).DiametroCommerciale)
                Originale = Replace(Originale, "[marca]", CType(oggetto, clCollettore).Marca)
                Originale = Replace(Originale, "[modello]", CType(oggetto, clCollettore).Descrizione)
                Originale = Replace(Originale, "[materiale]", CType(oggetto, clCollettore).Materiale)
            Case clClasseBase.E_TIPO_OGGETTO.Curva
                Originale = Replace(Originale, "[fi]", CType(oggetto, clCurva).Diametro)
                Originale = Replace(Originale, "[marca]", CType(oggetto, clCurva).Marca)
                ' For bends, [materiale] takes the Modello field, and [modello] is not replaced at
                ' all.
                Originale = Replace(Originale, "[materiale]", CType(oggetto, clCurva).Modello)
            Case clClasseBase.E_TIPO_OGGETTO.Generatore
                Originale = Replace(Originale, "[marca]", CType(oggetto, clGeneratore).Marca)
                Originale = Replace(Originale, "[modello]", CType(oggetto, clGeneratore).Modello)
                Originale = Replace(Originale, "[potenza]", CType(oggetto, clGeneratore).Pot.ToString("N0"))
                Originale = Replace(Originale, "[h]", CType(oggetto, clGeneratore).Altezza.ToString("N0"))
                Originale = Replace(Originale, "[l]", CType(oggetto, clGeneratore).Larghezza.ToString("N0"))
                ' [p], the depth, is filled only for generators.
                Originale = Replace(Originale, "[p]", CType(oggetto, clGeneratore).Profondita.ToString("N0"))
            Case clClasseBase.E_TIPO_OGGETTO.Pannello
                Originale = Replace(Originale, "[marca]", CType(oggetto, clPannello).Marca)
                Originale = Replace(Originale, "[modello]", CType(oggetto, clPannello).Modello)
                Originale = Replace(Originale, "[a-utile]", CType(oggetto, clPannello).AreaUtileLocale.ToString("N2"))
                Originale = Replace(Originale, "[a-infittimento]", CType(oggetto, clPannello).AreaInf.ToString("N2"))
                Originale = Replace(Originale, "[fi]", CType(oggetto, clPannello).De)
                Originale = Replace(Originale, "[materiale]", CType(oggetto, clPannello).Materiale)
                ' Demo mode hides only computed values (pitch, output, floor temperature). Stored
                ' values such as PassoInf, TMax and Watt are still shown.
                If pDemo Then
                    Originale = Replace(Originale, "[passo]", "demo")
                Else
                    Originale = Replace(Originale, "[passo]", CType(oggetto, clPannello).PassoDiCalcolo.ToString("N1"))
                End If

                ' The earlier [passo] replacement cannot consume this placeholder, because [passo]
                ' needs the closing bracket right after "passo". In the same way, [pavimento]
                ' above does not match inside [t-pavimento].
                Originale = Replace(Originale, "[passo-infittimento]", CType(oggetto, clPannello).PassoInf.ToString("N1"))
                Originale = Replace(Originale, "[pavimento]", CType(oggetto, clPannello).Pavimento)
                ' [w] and [potenza] both show Watt, so a template may use either name.
                Originale = Replace(Originale, "[w]", CType(oggetto, clPannello).Watt.ToString("N0"))
                Originale = Replace(Originale, "[potenza]", CType(oggetto, clPannello).Watt.ToString("N0"))
                If pDemo Then
                    Originale = Replace(Originale, "[resa]", "demo")
                    Originale = Replace(Originale, "[t-pavimento]", "demo")
                Else
                    Originale = Replace(Originale, "[resa]", CType(oggetto, clPannello).Q.ToString("N1"))
                    Originale = Replace(Originale, "[t-pavimento]", CType(oggetto, clPannello).Tp.ToString("N1"))
                End If

                Originale = Replace(Originale, "[t-max]", CType(oggetto, clPannello).TMax.ToString("N1"))
                Originale = Replace(Originale, "[perc]", CType(oggetto, clPannello).Percentuale.ToString("N0"))

                ' Panels always look up their room, even when GUID_Locale is empty. When Find
                ' returns Nothing, [T] and [locale] become "-".
                Dim lc As clLocaleImpianti = Impianto.collLocali.Find(CType(oggetto, clPannello).GUID_Locale)
                If Not lc Is Nothing Then
                    Originale = Replace(Originale, "[T]", lc.TempInterna.ToString("N1"))
                    Originale = Replace(Originale, "[locale]", lc.NomeLocale)
                Else
                    Originale = Replace(Originale, "[T]", "-")
                    Originale = Replace(Originale, "[locale]", "-")
                End If


            Case clClasseBase.E_TIPO_OGGETTO.Provienedaaltrocircuito
                Originale = Replace(Originale, "[descrizione]", CType(oggetto, clProviene).IDCollega_Proviene)
            Case clClasseBase.E_TIPO_OGGETTO.Radiatore
                Originale = Replace(Originale, "[marca]", CType(oggetto, clRadiatore).Marca)
                Originale = Replace(Originale, "[modello]", CType(oggetto, clRadiatore).Modello)
                If pDemo Then
                    Originale = Replace(Originale, "[elementi]", "demo")
                Else
                    Originale = Replace(Originale, "[elementi]", CType(oggetto, clRadiatore).numElementi)
                End If
                Originale = Replace(Originale, "[perc]", CType(oggetto, clRadiatore).Percentuale.ToString("N0"))
                Originale = Replace(Originale, "[w]", CType(oggetto, clRadiatore).Watt.ToString("N0"))
                Originale = Replace(Originale, "[potenza]", CType(oggetto, clRadiatore).Watt.ToString("N0"))
                Originale = Replace(Originale, "[a]", CType(oggetto, clRadiatore).a.ToString("N0"))
                Originale = Replace(Originale, "[b]", CType(oggetto, clRadiatore).b.ToString("N0"))
                Originale = Replace(Originale, "[c]", CType(oggetto, clRadiatore).c.ToString("N0"))
                ' A radiator with an empty GUID_Locale skips the lookup, so [T] and [locale]
                ' remain in its label unchanged. A GUID that matches no room gives "-" for both.
                If CType(oggetto, clRadiatore).GUID_Locale <> "" Then
                    Dim lc As clLocaleImpianti = Impianto.collLocali.Find(CType(oggetto, clRadiatore).GUID_Locale)
                    If Not lc Is Nothing Then
                        Originale = Replace(Originale, "[T]", lc.TempInterna.ToString("N1"))
                        Originale = Replace(Originale, "[locale]", lc.NomeLocale)
                    Else
                        Originale = Replace(Originale, "[T]", "-")
                        Originale = Replace(Originale, "[locale]", "-")
                    End If
                End If
            Case clClasseBase.E_TIPO_OGGETTO.ventilconvettore
                Originale = Replace(Originale, "[marca]", CType(oggetto, clVentilconvettore).Marca)
                Originale = Replace(Originale, "[modello]", CType(oggetto, clVentilconvettore).Modello)
                If pDemo Then
                    Originale = Replace(Originale, "[elementi]", "demo")
                Else
                    Originale = Replace(Originale, "[elementi]", CType(oggetto, clVentilconvettore).numElementi)
                End If
                Originale = Replace(Originale, "[perc]", CType(oggetto, clVentilconvettore).Percentuale.ToString("N0"))
                Originale = Replace(Originale, "[w]", CType(oggetto, clVentilconvettore).Watt.ToString("N0"))
                Originale = Replace(Originale, "[potenza]", CType(oggetto, clVentilconvettore).Watt.ToString("N0"))
                Originale = Replace(Originale, "[a]", CType(oggetto, clVentilconvettore).a.ToString("N0"))
                Originale = Replace(Originale, "[b]", CType(oggetto, clVentilconvettore).b.ToString("N0"))
                Originale = Replace(Originale, "[c]", CType(oggetto, clVentilconvettore).c.ToString("N0"))
                ' Room handling matches the radiator case: no lookup for an empty GUID, and "-"
                ' when no room is found.
                If CType(oggetto, clVentilconvettore).GUID_Locale <> "" Then
                    Dim lc As clLocaleImpianti = Impianto.collLocali.Find(CType(oggetto, clVentilconvettore).GUID_Locale)
                    If Not lc Is Nothing Then
                        Originale = Replace(Originale, "[T]", lc.TempInterna.ToString("N1"))
                        Originale = Replace(Originale, "[locale]", lc.NomeLocale)
                    Else
                        Originale = Replace(Originale, "[T]", "-")
                        Originale = Replace(Originale, "[locale]", "-")
                    End If
                End If

            Case clClasseBase.E_TIPO_OGGETTO.Rubinetto
                Originale = Replace(Originale, "[fi]", CType(oggetto, clRubinetto).Diametro)
                Originale = Replace(Originale, "[marca]", CType(oggetto, clRubinetto).Marca)
                Originale = Replace(Originale, "[modello]", CType(oggetto, clRubinetto).Modello)
            Case clClasseBase.E_TIPO_OGGETTO.T
                Originale = Replace(Originale, "[fi]", CType(oggetto, clT).Diametro)
                Originale = Replace(Originale, "[marca]", CType(oggetto, clT).Marca)
                Originale = Replace(Originale, "[modello]", CType(oggetto, clT).Modello)
            Case clClasseBase.E_TIPO_OGGETTO.Tubo
                ' Pipes fill only [fi], with the outer diameter rounded to a whole number; for
                ' example, 16.0 becomes "16".
                Originale = Replace(Originale, "[fi]", CType(oggetto, clTubo).FiExt.ToString("N0"))
            Case clClasseBase.E_TIPO_OGGETTO.Valvola
                Originale = Replace(Originale, "[fi]", CType(oggetto, clValvola).Diametro)
                Originale = Replace(Originale, "[marca]", CType(oggetto, clValvola).Marca)
                Originale = Replace(Originale, "[modello]", CType(oggetto, clValvola).Modello)
            Case clClasseBase.E_TIPO_OGGETTO.ValvolaDetentore
                ' Valve-lockshield pairs put their Diametro into [filettatura] instead of [fi].
                Originale = Replace(Originale, "[filettatura]", CType(oggetto, clValvoleDetentori).Diametro)
                Originale = Replace(Originale, "[marca]", CType(oggetto, clValvoleDetentori).Marca)
                Originale = Replace(Originale, "[modello]", CType(oggetto, clValvoleDetentori).Modello)
            Case Else
                ' Unlisted types return immediately, so they get no code prefix and produce an
                ' empty label.
                Return ("")
        End Select


        ' The object's code leads every label of a handled type. A template "[fi]" on a pipe with
        ' code T12 and FiExt 20 gives "T12: 20". A template that ends up empty gives just "T12",
        ' without the colon.
        If Originale <> "" Then
            Originale = oggetto.codice & ": " & Originale
        Else
            Originale = oggetto.codice
        End If

        Return Originale
    End Function

    ''' <summary>
    ''' The layer comparison ignores case through ToLower. The default empty Livello selects only
    ''' objects whose layer name is empty. The overall box grows from inverted starting values,
    ''' Single.MaxValue for left and top and Single.MinValue for right and bottom, so the first
    ''' point found sets all four.
    ''' </summary>
    Public Shared Function BoundingBox(ByVal Impianto As TERMOLOG.Archivi.clImpianto2, Optional ByVal Livello As String = "") As RectangleF
        Dim oggetto As TERMOLOG.Archivi.clClasseBase
        On Error Resume Next
        Dim l As Single = Single.MaxValue
        Dim t As Single = Single.MaxValue
        Dim r As Single = Single.MinValue
        Dim b As Single = Single.MinValue
        For Each oggetto In Impianto.collOggetti
            If oggetto.istanzaDisegno.Livello.ToLower = Livello.ToLower Then
                ' Per-object bounds restart for each matching object, while l, t, r and b keep
                ' accumulating across the whole layer.
                Dim l2 As Single = Single.MaxValue
                Dim t2 As Single = Single.MaxValue
                Dim r2 As Single = Single.MinValue
                Dim b2 As Single = Single.MinValue
                ' Every drawing point updates both the layer box and this object's box.
                If oggetto.istanzaDisegno.Punti.Count > 0 Then
                    For Each p As PointF In oggetto.istanzaDisegno.Punti
                        l = Math.Min(p.X, l)
                        r = Math.Max(p.X, r)
                        t = Math.Min(p.Y, t)
                        b = Math.Max(p.Y, b)

                        l2 = Math.Min(p.X, l2)
                        r2 = Math.Max(p.X, r2)
                        t2 = Math.Min(p.Y, t2)
                        b2 = Math.Max(p.Y, b2)
                    Next
                End If
                ' Panel outline points widen both boxes exactly as the main points do, so a
                ' panel's box covers its outline as well as its connection points.
                If oggetto.istanzaDisegno.PuntiPannello.Count > 0 Then
                    For Each p As PointF In oggetto.istanzaDisegno.PuntiPannello
                        l = Math.Min(p.X, l)
                        r = Math.Max(p.X, r)
                        t = Math.Min(p.Y, t)
                        b = Math.Max(p.Y, b)

                        l2 = Math.Min(p.X, l2)
                        r2 = Math.Max(p.X, r2)
                        t2 = Math.Min(p.Y, t2)
                        b2 = Math.Max(p.Y, b2)
                    Next
                End If
                ' Each matching object's box is written as a side effect. For example, points
                ' (10,5) and (30,20) give X 10, Y 5, width 20 and height 15. An object with no
                ' points gets X and Y at Single.MaxValue and a width and height of negative
                ' infinity. MinValue minus MaxValue overflows to infinity in floating point
                ' instead of throwing.
                oggetto.istanzaDisegno.BoundingBox = New RectangleF(l2, t2, r2 - l2, b2 - t2)
            End If
        Next
        ' If no object matches the layer, the returned rectangle has the same form, with negative
        ' width and height. A caller can test those values to detect an empty layer.
        Return New RectangleF(l, t, r - l, b - t)

    End Function
End Class
End Namespace

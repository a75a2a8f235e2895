' Works out the spending caps for each energy-upgrade item of the current project and builds the
' per-item cap list and any warning that goes back to the caller. For every group of works that is
' switched on in prog.InterventiProgetto, it looks up each element's category in
' prog.CategorieDecretoMiTE, sets a cap from the category's SpesaSpecifica, and adds the element
' to result.MassimaliIntervento. Along the way it accumulates cost, IVA, NonMite and Rimanenza
' totals on the shared prog.InterventiProgetto object, so later readers of those totals depend on
' this function having run. A final pass collects the items with no category or no cost into a
' warning text.
Imports TERMOLOG.Archivi.BonusFiscali
Imports TERMOLOG.Archivi.BonusFiscali.MiTE
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.Solare
Imports TERMOLOG.Strumenti

Namespace Certificazione
Partial Public Module helperValutazioneMassimali

  ''' <summary>
  ''' Returns a ValutazioneMassimaliMiTE whose MassimaliIntervento holds one entry per evaluated
  ''' element or plant, plus a Warning when a category is missing. As a side effect it overwrites
  ''' the per-intervention totals on prog.InterventiProgetto. detrazioni is read only to decide
  ''' whether district-heating plants are evaluated.
  ''' </summary>
  Public Function ValutaMassimaliAnteOperamMiTE(InfoInterventiAnteOperam As clInterventiAnteOperam, detrazioni As ValutazioneDetrazioni) As ValutazioneMassimaliMiTE
    ' With this in effect, a runtime error in any statement moves execution to the next statement.
    ' A failing lookup or calculation therefore leaves partial totals, and the function still
    ' reaches Return result.
    On Error Resume Next
    Dim result As New ValutazioneMassimaliMiTE
    Dim mitecat As clCategoriaMiTE
    Dim msg As String
    Dim msgop As String

    'inizializzazione dei costi MiTE
    prog.InterventiProgetto.AzzeraCostiMite()

    ' This exit comes after AzzeraCostiMite has already run. So when the feature is off or there
    ' is no intervention, the totals are still reset and an empty result is returned.
    If Not prog.CostiMiTE OrElse Not prog.InterventiProgetto.HaIntervento Then Return result
    Dim superficie As Single
    ' Used only by the BACS cap further down. It sums SupUtile over every heated zone of every
    ' unit in UnitàImmobiliariSuperbonus. For example, units with zones of 80 and 60 give 140.
    Dim supUnitaIntervento As Double = 0
    For Each ui As UnitàImmobiliare In ClGlobal.edificio.UnitàImmobiliariSuperbonus
      For Each zr As clZonaRiscaldata_11300 In InfoInterventiAnteOperam.ZR.Get_Zone_DiUI(ui.GUID)
        supUnitaIntervento += zr.SupUtile
      Next
    Next

    ' These two flags only steer the wording of the final warning. manca_catt_UI covers structures
    ' and windows, and manca_catt_Impianto covers plants and solar collectors.
    Dim manca_catt_UI As Boolean = False
    Dim manca_catt_Impianto As Boolean = False

    Dim massimo As MassimaleInterventoMiTE

    ' Only the _Costo totals are zeroed here. The matching _IVA, _NonMite and _Rimanenza totals
    ' below are added to with += and are not zeroed anywhere in this method.
    prog.InterventiProgetto.IsolamentoOpachePiu25Orizzontali_Costo = 0
    prog.InterventiProgetto.IsolamentoOpachePiu25Verticali_Costo = 0
    prog.InterventiProgetto.IsolamentoOpacheMeno25Orizzontali_Costo = 0
    prog.InterventiProgetto.IsolamentoOpacheMeno25Verticali_Costo = 0

    If prog.InterventiProgetto.IsolamentoOpacheMeno25 OrElse prog.InterventiProgetto.IsolamentoOpachePiu25 Then

      ' Roofs and ceilings, floors and ground-contact floors all add into the Meno25 horizontal
      ' total, whichever of the two options is chosen. The amount is moved to the Piu25 total
      ' afterwards if needed.
      If prog.InterventiProgetto.IsolamentoOpacheMeno25Orizzontali OrElse
          prog.InterventiProgetto.IsolamentoOpachePiu25Orizzontali Then

        For Each s As Opaca In InfoInterventiAnteOperam.CopertureSoffitti
          ' The lookup may return Nothing. In that case, or when the category is NC, the element
          ' gets no cap and only raises the missing-category flag.
          mitecat = prog.CategorieDecretoMiTE.Find(s.CategoriaMiTE)

          ' The entry is created before the category check and is added to the result in both
          ' branches. This lets elements without a category still appear in the omitted list.
          massimo = New MassimaleInterventoMiTE(s)
          If s.CategoriaMiTE = E_CATEGORIA_MITE.NC OrElse mitecat Is Nothing Then
            manca_catt_UI = True
          Else
            ' Gets the element's surface from the heated zones ZR, using its Id and the
            ' opaque-structure type. The cap is SpesaSpecifica times that surface: for example,
            ' 200 × 35 = 7000.
            superficie = dammiSuperficie(s.Id, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, InfoInterventiAnteOperam.ZR, String.Empty)
            massimo.SpesaMassima = mitecat.SpesaSpecifica * superficie
            With prog.InterventiProgetto
              ' SpesaDetraibile and Rimanenza are read from the entry only after SpesaMassima has
              ' been assigned on the previous line.
              .IsolamentoOpacheMeno25Orizzontali_Costo += massimo.SpesaDetraibile
              .IsolamentoOpacheOrizzontali_IVA += s.IVA
              .IsolamentoOpacheOrizzontali_NonMite += s.CostoNonMiTE
              .IsolamentoOpacheOrizzontali_Rimanenza += massimo.Rimanenza
            End With
          End If
          result.MassimaliIntervento.Add(massimo)
        Next
        ' Precalculated roof and ceiling structures follow the same rules, but their surface is
        ' looked up with the STRUTTURA_PRECALCOLATA type.
        For Each s As Precalcolata In InfoInterventiAnteOperam.CopertureSoffittiPrecalcolate
          mitecat = prog.CategorieDecretoMiTE.Find(s.CategoriaMiTE)

          massimo = New MassimaleInterventoMiTE(s)
          If s.CategoriaMiTE = E_CATEGORIA_MITE.NC OrElse mitecat Is Nothing Then
            manca_catt_UI = True
          Else
            superficie = dammiSuperficie(s.Id, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA, InfoInterventiAnteOperam.ZR, String.Empty)
            massimo.SpesaMassima = mitecat.SpesaSpecifica * superficie
            With prog.InterventiProgetto
              .IsolamentoOpacheMeno25Orizzontali_Costo += massimo.SpesaDetraibile
              .IsolamentoOpacheOrizzontali_IVA += s.IVA
              .IsolamentoOpacheOrizzontali_NonMite += s.CostoNonMiTE
              .IsolamentoOpacheOrizzontali_Rimanenza += massimo.Rimanenza
            End With
          End If
          result.MassimaliIntervento.Add(massimo)
        Next

        ' Floors are treated exactly like roofs and ceilings and feed the same horizontal totals.
        For Each s As Opaca In InfoInterventiAnteOperam.Pavimenti
          mitecat = prog.CategorieDecretoMiTE.Find(s.CategoriaMiTE)

          massimo = New MassimaleInterventoMiTE(s)
          If s.CategoriaMiTE = E_CATEGORIA_MITE.NC OrElse mitecat Is Nothing Then
            manca_catt_UI = True
          Else
            superficie = dammiSuperficie(s.Id, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, InfoInterventiAnteOperam.ZR, String.Empty)
            massimo.SpesaMassima = mitecat.SpesaSpecifica * superficie
            With prog.InterventiProgetto
              .IsolamentoOpacheMeno25Orizzontali_Costo += massimo.SpesaDetraibile
              .IsolamentoOpacheOrizzontali_IVA += s.IVA
              .IsolamentoOpacheOrizzontali_NonMite += s.CostoNonMiTE
              .IsolamentoOpacheOrizzontali_Rimanenza += massimo.Rimanenza
            End With
          End If
          result.MassimaliIntervento.Add(massimo)
        Next
        For Each s As Precalcolata In InfoInterventiAnteOperam.PavimentiPrecalcolate
          mitecat = prog.CategorieDecretoMiTE.Find(s.CategoriaMiTE)

          massimo = New MassimaleInterventoMiTE(s)
          If s.CategoriaMiTE = E_CATEGORIA_MITE.NC OrElse mitecat Is Nothing Then
            manca_catt_UI = True
          Else
            superficie = dammiSuperficie(s.Id, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA, InfoInterventiAnteOperam.ZR, String.Empty)
            massimo.SpesaMassima = mitecat.SpesaSpecifica * superficie
            With prog.InterventiProgetto
              .IsolamentoOpacheMeno25Orizzontali_Costo += massimo.SpesaDetraibile
              .IsolamentoOpacheOrizzontali_IVA += s.IVA
              .IsolamentoOpacheOrizzontali_NonMite += s.CostoNonMiTE
              .IsolamentoOpacheOrizzontali_Rimanenza += massimo.Rimanenza
            End With
          End If
          result.MassimaliIntervento.Add(massimo)
        Next

        ' Floors towards the ground use the STRU_VS_TERRENO type for the surface lookup, but still
        ' feed the horizontal totals.
        For Each s As Pavimento In InfoInterventiAnteOperam.Terra
          mitecat = prog.CategorieDecretoMiTE.Find(s.CategoriaMiTE)

          massimo = New MassimaleInterventoMiTE(s)
          If s.CategoriaMiTE = E_CATEGORIA_MITE.NC OrElse mitecat Is Nothing Then
            manca_catt_UI = True
          Else
            superficie = dammiSuperficie(s.Id, clProprietaProgetto.E_TIPO_STRUTTURA.STRU_VS_TERRENO, InfoInterventiAnteOperam.ZR, String.Empty)
            massimo.SpesaMassima = mitecat.SpesaSpecifica * superficie
            With prog.InterventiProgetto
              .IsolamentoOpacheMeno25Orizzontali_Costo += massimo.SpesaDetraibile
              .IsolamentoOpacheOrizzontali_IVA += s.IVA
              .IsolamentoOpacheOrizzontali_NonMite += s.CostoNonMiTE
              .IsolamentoOpacheOrizzontali_Rimanenza += massimo.Rimanenza
            End With
          End If
          result.MassimaliIntervento.Add(massimo)
        Next
      End If
      ' Walls, both opaque and precalculated, feed the separate Verticali totals when either
      ' vertical option is set.
      If prog.InterventiProgetto.IsolamentoOpacheMeno25Verticali OrElse prog.InterventiProgetto.IsolamentoOpachePiu25Verticali Then
        For Each s As Opaca In InfoInterventiAnteOperam.Pareti
          mitecat = prog.CategorieDecretoMiTE.Find(s.CategoriaMiTE)

          massimo = New MassimaleInterventoMiTE(s)
          If s.CategoriaMiTE = E_CATEGORIA_MITE.NC OrElse mitecat Is Nothing Then
            manca_catt_UI = True
          Else
            superficie = dammiSuperficie(s.Id, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, InfoInterventiAnteOperam.ZR, String.Empty)
            massimo.SpesaMassima = mitecat.SpesaSpecifica * superficie
            With prog.InterventiProgetto
              .IsolamentoOpacheMeno25Verticali_Costo += massimo.SpesaDetraibile
              .IsolamentoOpacheVerticali_IVA += s.IVA
              .IsolamentoOpacheVerticali_NonMite += s.CostoNonMiTE
              .IsolamentoOpacheVerticali_Rimanenza += massimo.Rimanenza
            End With
          End If
          result.MassimaliIntervento.Add(massimo)
        Next
        For Each s As Precalcolata In InfoInterventiAnteOperam.ParetiPrecalcolate
          mitecat = prog.CategorieDecretoMiTE.Find(s.CategoriaMiTE)

          massimo = New MassimaleInterventoMiTE(s)
          If s.CategoriaMiTE = E_CATEGORIA_MITE.NC OrElse mitecat Is Nothing Then
            manca_catt_UI = True
          Else
            superficie = dammiSuperficie(s.Id, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA, InfoInterventiAnteOperam.ZR, String.Empty)
            massimo.SpesaMassima = mitecat.SpesaSpecifica * superficie
            With prog.InterventiProgetto
              .IsolamentoOpacheMeno25Verticali_Costo += massimo.SpesaDetraibile
              .IsolamentoOpacheVerticali_IVA += s.IVA
              .IsolamentoOpacheVerticali_NonMite += s.CostoNonMiTE
              .IsolamentoOpacheVerticali_Rimanenza += massimo.Rimanenza
            End With
          End If
          result.MassimaliIntervento.Add(massimo)
        Next
      End If
    End If
    ' When Piu25 is chosen, both totals move from the Meno25 fields to the Piu25 fields and the
    ' Meno25 fields go back to zero. For example, a horizontal total of 12000 ends up as
    ' Piu25Orizzontali_Costo 12000 and Meno25Orizzontali_Costo 0.
    If prog.InterventiProgetto.IsolamentoOpachePiu25 Then
      prog.InterventiProgetto.IsolamentoOpachePiu25Orizzontali_Costo = prog.InterventiProgetto.IsolamentoOpacheMeno25Orizzontali_Costo
      prog.InterventiProgetto.IsolamentoOpachePiu25Verticali_Costo = prog.InterventiProgetto.IsolamentoOpacheMeno25Verticali_Costo
      prog.InterventiProgetto.IsolamentoOpacheMeno25Orizzontali_Costo = 0
      prog.InterventiProgetto.IsolamentoOpacheMeno25Verticali_Costo = 0
    End If

    ' Roofs and ceilings towards unheated zones take their surface from dammiSuperficieNon over
    ' DispersioniZNR, not from the heated zones.
    prog.InterventiProgetto.IsolamentoCopertureZNR_Costo = 0
    If prog.InterventiProgetto.IsolamentoCopertureZNR Then
      For Each s As Opaca In InfoInterventiAnteOperam.CopertureSoffittiZNR
        mitecat = prog.CategorieDecretoMiTE.Find(s.CategoriaMiTE)

        massimo = New MassimaleInterventoMiTE(s)
        If s.CategoriaMiTE = E_CATEGORIA_MITE.NC OrElse mitecat Is Nothing Then
          manca_catt_UI = True
        Else
          superficie = dammiSuperficieNon(s.Id, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, InfoInterventiAnteOperam.DispersioniZNR)
          massimo.SpesaMassima = mitecat.SpesaSpecifica * superficie
          With prog.InterventiProgetto
            .IsolamentoCopertureZNR_Costo += massimo.SpesaDetraibile
            .IsolamentoCopertureZNR_IVA += s.IVA
            .IsolamentoCopertureZNR_NonMite += s.CostoNonMiTE
            .IsolamentoCopertureZNR_Rimanenza += massimo.Rimanenza
          End With
        End If
        result.MassimaliIntervento.Add(massimo)
      Next
      For Each s As Precalcolata In InfoInterventiAnteOperam.CopertureSoffittiZNRPrecalcolate
        mitecat = prog.CategorieDecretoMiTE.Find(s.CategoriaMiTE)

        massimo = New MassimaleInterventoMiTE(s)
        If s.CategoriaMiTE = E_CATEGORIA_MITE.NC OrElse mitecat Is Nothing Then
          manca_catt_UI = True
        Else
          superficie = dammiSuperficieNon(s.Id, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA, InfoInterventiAnteOperam.DispersioniZNR)
          massimo.SpesaMassima = mitecat.SpesaSpecifica * superficie
          With prog.InterventiProgetto
            .IsolamentoCopertureZNR_Costo += massimo.SpesaDetraibile
            .IsolamentoCopertureZNR_IVA += s.IVA
            .IsolamentoCopertureZNR_NonMite += s.CostoNonMiTE
            .IsolamentoCopertureZNR_Rimanenza += massimo.Rimanenza
          End With
        End If
        result.MassimaliIntervento.Add(massimo)
      Next
    End If

    prog.InterventiProgetto.IsolamentoOpacheZNR_Costo = 0
    ' Walls towards unheated zones follow the same pattern and feed the IsolamentoOpacheZNR
    ' totals.
    If prog.InterventiProgetto.IsolamentoOpacheZNR Then
      For Each s As Opaca In InfoInterventiAnteOperam.ParetiZNR
        mitecat = prog.CategorieDecretoMiTE.Find(s.CategoriaMiTE)

        massimo = New MassimaleInterventoMiTE(s)
        If s.CategoriaMiTE = E_CATEGORIA_MITE.NC OrElse mitecat Is Nothing Then
          manca_catt_UI = True
        Else
          superficie = dammiSuperficieNon(s.Id, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA, InfoInterventiAnteOperam.DispersioniZNR)
          massimo.SpesaMassima = mitecat.SpesaSpecifica * superficie
          With prog.InterventiProgetto
            .IsolamentoOpacheZNR_Costo += massimo.SpesaDetraibile
            .IsolamentoOpacheZNR_IVA += s.IVA
            .IsolamentoOpacheZNR_NonMite += s.CostoNonMiTE
            .IsolamentoOpacheZNR_Rimanenza += massimo.Rimanenza
          End With
        End If
        result.MassimaliIntervento.Add(massimo)
      Next
      For Each s As Precalcolata In InfoInterventiAnteOperam.ParetiZNRPrecalcolate
        mitecat = prog.CategorieDecretoMiTE.Find(s.CategoriaMiTE)

        massimo = New MassimaleInterventoMiTE(s)
        If s.CategoriaMiTE = E_CATEGORIA_MITE.NC OrElse mitecat Is Nothing Then
          manca_catt_UI = True
        Else
          superficie = dammiSuperficieNon(s.Id, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA, InfoInterventiAnteOperam.DispersioniZNR)
          massimo.SpesaMassima = mitecat.SpesaSpecifica * superficie
          With prog.InterventiProgetto
            .IsolamentoOpacheZNR_Costo += massimo.SpesaDetraibile
            .IsolamentoOpacheZNR_IVA += s.IVA
            .IsolamentoOpacheZNR_NonMite += s.CostoNonMiTE
            .IsolamentoOpacheZNR_Rimanenza += massimo.Rimanenza
          End With
        End If
        result.MassimaliIntervento.Add(massimo)
      Next
    End If

    prog.InterventiProgetto.Serramenti_Costo = 0
    prog.InterventiProgetto.SchermatureMobili_Costo = 0
    ' Nothing is evaluated unless windows or shading are selected and at least one window, door or
    ' precalculated door exists.
    If (prog.InterventiProgetto.Serramenti OrElse prog.InterventiProgetto.SchermatureMobili) AndAlso
       (InfoInterventiAnteOperam.Serramenti.Count > 0 OrElse InfoInterventiAnteOperam.Porte.Count > 0 OrElse InfoInterventiAnteOperam.PortePrecalcolate.Count > 0) Then

      If prog.InterventiProgetto.Serramenti Then
        ' Doors get no category lookup and no cap. Each is marked NonPrevisto with
        ' CategoriaRichiesta False, and its whole Costo goes into the window total. The
        ' NonPrevisto mark also keeps doors out of the omitted list.
        For Each s As Opaca In InfoInterventiAnteOperam.Porte
          massimo = New MassimaleInterventoMiTE(s)
          massimo.Categoria = E_CATEGORIA_MITE.NonPrevisto
          massimo.CategoriaRichiesta = False
          With prog.InterventiProgetto
            .Serramenti_Costo += massimo.Costo
            .Serramenti_IVA += s.IVA
          End With
          result.MassimaliIntervento.Add(massimo)
        Next
        For Each s As Precalcolata In InfoInterventiAnteOperam.PortePrecalcolate
          massimo = New MassimaleInterventoMiTE(s)
          massimo.Categoria = E_CATEGORIA_MITE.NonPrevisto
          massimo.CategoriaRichiesta = False
          With prog.InterventiProgetto
            .Serramenti_Costo += massimo.Costo
            .Serramenti_IVA += s.IVA
          End With
          result.MassimaliIntervento.Add(massimo)
        Next
      End If

      ' A single window can add two entries: one for the frame and, when shading applies, a second
      ' one for the mobile shading.
      For Each s As Finestra In InfoInterventiAnteOperam.Serramenti

        superficie = dammiSuperficie(s.Id, clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA, InfoInterventiAnteOperam.ZR, String.Empty)

        ' Windows whose computed surface is zero or less are skipped entirely, for both the frame
        ' and the shading.
        If superficie > 0 Then
          If s.StrutturaOggettoIntervento OrElse s.siTrasm Then
            If prog.InterventiProgetto.Serramenti Then
              massimo = New MassimaleInterventoMiTE(s)

              mitecat = prog.CategorieDecretoMiTE.Find(massimo.Categoria)

              If s.CategoriaMiTE = E_CATEGORIA_MITE.NC OrElse mitecat Is Nothing Then
                manca_catt_UI = True
              Else
                massimo.SpesaMassima = mitecat.SpesaSpecifica * superficie
                prog.InterventiProgetto.Serramenti_Costo += massimo.SpesaDetraibile
                ' IVA and NonMite are split between frame and shading in proportion to their
                ' costs. For example, Costo 3000, CostoSchermaturaMiTE 1000 and IVA 400 give 300
                ' to Serramenti and 100 to SchermatureMobili. The guard prevents division by zero;
                ' when both costs are zero, nothing is added.
                If s.Costo + s.CostoSchermaturaMiTE > 0 Then
                  prog.InterventiProgetto.Serramenti_IVA += s.IVA * s.Costo / (s.Costo + s.CostoSchermaturaMiTE)
                  prog.InterventiProgetto.Serramenti_NonMite += s.CostoNonMiTE * s.Costo / (s.Costo + s.CostoSchermaturaMiTE)
                End If
                prog.InterventiProgetto.Serramenti_Rimanenza += massimo.Rimanenza
              End If
              result.MassimaliIntervento.Add(massimo)
            End If
          End If

          If s.siTrasmVetro OrElse s.siTrasm Then
            If prog.InterventiProgetto.SchermatureMobili AndAlso (Not s.boolNessunaSchermaturaMobile OrElse Not s.SenzaTapparelle) Then
              massimo = New MassimaleInterventoMiTE(s)
              ' Combined frame-and-shading categories are mapped to Schermatura. Other categories
              ' become NonPrevisto when the window itself is under intervention or
              ' transmittance-relevant; otherwise they keep the category the constructor set.
              Select Case s.CategoriaMiTE
                Case E_CATEGORIA_MITE.Schermatura,
                   E_CATEGORIA_MITE.Serramento_Schermatura, E_CATEGORIA_MITE.Serramento_Chiusura_Schermatura
                  massimo.Categoria = E_CATEGORIA_MITE.Schermatura
                Case Else
                  If s.StrutturaOggettoIntervento OrElse s.siTrasm Then
                    massimo.Categoria = E_CATEGORIA_MITE.NonPrevisto
                  End If
              End Select

              ' The suffix keeps this entry's GUID and name distinct from the frame entry of the
              ' same window. Its cost is replaced with the shading cost.
              massimo.GUID += " - Schermature mobili"
              massimo.Intervento += " - Schermature mobili"
              massimo.Costo = s.CostoSchermaturaMiTE

              mitecat = prog.CategorieDecretoMiTE.Find(massimo.Categoria)
              ' The missing-category test uses the window's own category, while the cap uses the
              ' category looked up after the mapping above.
              If s.CategoriaMiTE = E_CATEGORIA_MITE.NC OrElse mitecat Is Nothing Then
                manca_catt_UI = True
              Else
                massimo.SpesaMassima = mitecat.SpesaSpecifica * superficie
                prog.InterventiProgetto.SchermatureMobili_Costo += massimo.SpesaDetraibile
                If s.Costo + s.CostoSchermaturaMiTE > 0 Then
                  prog.InterventiProgetto.SchermatureMobili_IVA += s.IVA * s.CostoSchermaturaMiTE / (s.Costo + s.CostoSchermaturaMiTE)
                  prog.InterventiProgetto.SchermatureMobili_NonMite += s.CostoNonMiTE * s.CostoSchermaturaMiTE / (s.Costo + s.CostoSchermaturaMiTE)
                End If
                prog.InterventiProgetto.SchermatureMobili_Rimanenza += massimo.Rimanenza
              End If
              result.MassimaliIntervento.Add(massimo)
            End If
          End If
        End If
      Next
    End If

    prog.InterventiProgetto.TrasformazioneCentralizzato_Costo = 0
    prog.InterventiProgetto.SostituzioneImpiantoRiscaldamento_Costo = 0
    prog.InterventiProgetto.SostituzioneImpiantoACS_Costo = 0
    prog.InterventiProgetto.SostituzioneImpiantoRaffrescamento_Costo = 0
    If prog.InterventiProgetto.SostituzioneImpianto Then
      If prog.InterventiProgetto.SostituzioneImpiantoRiscaldamento OrElse prog.InterventiProgetto.SostituzioneImpiantoACS OrElse prog.InterventiProgetto.SostituzioneImpiantoRaffrescamento _
        OrElse prog.InterventiProgetto.TrasformazioneCentralizzato Then
        Dim Listeuo As List(Of String) = Nothing
        ' Goes through the active thermal plants in the STATODIFATTO state and evaluates only
        ' those marked as under intervention.
        For Each cth As cl_CentraleTermica In ClGlobal.edificio.Get_CentraliTermiche_Attive(prog, "STATODIFATTO", "STATODIFATTO", "STATODIFATTO", Listeuo)
          If Not cth.OggettoIntervento Then Continue For
          ' District-heating plants are skipped unless the deduction input says the intervention
          ' is on a driving generator. Cooling-only hybrid plants are always skipped.
          If cth.Teleriscaldamento(True) AndAlso Not detrazioni.DatiInput.InterventoSuGeneratoreTrainante Then Continue For

          If cth.Serve_SoloC AndAlso cth.Ibrida Then Continue For
          If cth.Serve_H OrElse cth.Serve_SoloW OrElse cth.Serve_SoloC Then

            mitecat = prog.CategorieDecretoMiTE.Find(cth.CategoriaMiTE)

            massimo = New MassimaleInterventoMiTE(cth)

            If cth.CategoriaMiTE = E_CATEGORIA_MITE.NC OrElse mitecat Is Nothing Then
              manca_catt_Impianto = True
            Else
              ' The three service checks are independent Ifs. Where more than one holds, each
              ' later block assigns SpesaMassima again, replacing the earlier value.
              If cth.Serve_SoloC Then
                ' For cooling-only and hot-water-only plants, the cap is SpesaSpecifica itself,
                ' not multiplied by any size.
                massimo.SpesaMassima = mitecat.SpesaSpecifica
                prog.InterventiProgetto.SostituzioneImpiantoRaffrescamento_Costo += massimo.Costo
                prog.InterventiProgetto.SostituzioneImpiantoRaffrescamento_IVA += cth.IVA
              End If

              If cth.Serve_SoloW Then
                massimo.SpesaMassima = mitecat.SpesaSpecifica
                prog.InterventiProgetto.SostituzioneImpiantoACS_Costo += massimo.SpesaDetraibile
                prog.InterventiProgetto.SostituzioneImpiantoACS_IVA += cth.IVA
                prog.InterventiProgetto.SostituzioneImpiantoACS_NonMite += cth.CostoNonMiTE
                prog.InterventiProgetto.SostituzioneImpiantoACS_Rimanenza += massimo.Rimanenza
              End If

              If cth.Serve_H Then
                Dim potenza As Single = 0
                ' When this value is true, only absorption and vapour-compression heat-pump
                ' generators count towards the power. Otherwise every generator's Pn counts.
                Dim solotrainante As Boolean = cth(True)
                For Each generatore As clGeneratoreBase_XML In cth.generatori_XML
                  If solotrainante Then
                    If generatore.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_AD_ASSORBIMENTO_A_FUOCO_DIRETTO OrElse
                     generatore.categoria = clGeneratoreBase_XML.E_CATEGORIA_GENERATORE.POMPA_DI_CALORE_A_COMPRESSIONE_DI_VAPORE Then
                      potenza += generatore.Pn(False, False)
                    End If
                  Else
                    potenza += generatore.Pn(False, False)
                  End If
                Next

                ' The cap is SpesaSpecifica times the summed power. If the category has an
                ' additional rate, the plant system's surface is added on top. For example, 150 ×
                ' 24 = 3600, plus 10 × 120 = 1200, gives 4800.
                massimo.SpesaMassima = mitecat.SpesaSpecifica * potenza
                If mitecat.HaSpesaAggiuntiva Then
                  Dim supCorretta As Single = InfoInterventiAnteOperam.SupSistemaImpiantistico(cth.GUID_SI_H)
                  massimo.SpesaMassima += mitecat.SpesaSpecificaAggiuntiva * supCorretta
                End If

                prog.InterventiProgetto.SostituzioneImpiantoRiscaldamento_Costo += massimo.SpesaDetraibile
                prog.InterventiProgetto.SostituzioneImpiantoRiscaldamento_IVA += cth.IVA
                prog.InterventiProgetto.SostituzioneImpiantoRiscaldamento_NonMite += cth.CostoNonMiTE
                prog.InterventiProgetto.SostituzioneImpiantoRiscaldamento_Rimanenza += massimo.Rimanenza
              End If
            End If

            ' Plants that pass the service filter are added even when their category is missing,
            ' so they can be reported.
            result.MassimaliIntervento.Add(massimo)
          End If
        Next
      End If

      ' With centralisation selected, the totals of any replacement type that is not itself
      ' selected are folded into TrasformazioneCentralizzato and then zeroed. For example, heating
      ' at 5000 with heating replacement not chosen becomes centralisation cost 5000.
      If prog.InterventiProgetto.TrasformazioneCentralizzato Then
        If Not prog.InterventiProgetto.SostituzioneImpiantoRiscaldamento Then
          prog.InterventiProgetto.TrasformazioneCentralizzato_Costo += prog.InterventiProgetto.SostituzioneImpiantoRiscaldamento_Costo
          prog.InterventiProgetto.SostituzioneImpiantoRiscaldamento_Costo = 0
          prog.InterventiProgetto.TrasformazioneCentralizzato_IVA += prog.InterventiProgetto.SostituzioneImpiantoRiscaldamento_IVA
          prog.InterventiProgetto.SostituzioneImpiantoRiscaldamento_IVA = 0
          prog.InterventiProgetto.TrasformazioneCentralizzato_NonMite += prog.InterventiProgetto.SostituzioneImpiantoRiscaldamento_NonMite
          prog.InterventiProgetto.SostituzioneImpiantoRiscaldamento_NonMite = 0
          prog.InterventiProgetto.TrasformazioneCentralizzato_Rimanenza += prog.InterventiProgetto.SostituzioneImpiantoRiscaldamento_Rimanenza
          prog.InterventiProgetto.SostituzioneImpiantoRiscaldamento_Rimanenza = 0
        End If
        If Not prog.InterventiProgetto.SostituzioneImpiantoACS Then
          prog.InterventiProgetto.TrasformazioneCentralizzato_Costo += prog.InterventiProgetto.SostituzioneImpiantoACS_Costo
          prog.InterventiProgetto.SostituzioneImpiantoACS_Costo = 0
          prog.InterventiProgetto.TrasformazioneCentralizzato_IVA += prog.InterventiProgetto.SostituzioneImpiantoACS_IVA
          prog.InterventiProgetto.SostituzioneImpiantoACS_IVA = 0
          prog.InterventiProgetto.TrasformazioneCentralizzato_NonMite += prog.InterventiProgetto.SostituzioneImpiantoACS_NonMite
          prog.InterventiProgetto.SostituzioneImpiantoACS_NonMite = 0
          prog.InterventiProgetto.TrasformazioneCentralizzato_Rimanenza += prog.InterventiProgetto.SostituzioneImpiantoACS_Rimanenza
          prog.InterventiProgetto.SostituzioneImpiantoACS_Rimanenza = 0
        End If
        ' For cooling, the IVA moves to the centralisation IVA total, and the cooling Costo is
        ' added to the centralisation NonMite total.
        If Not prog.InterventiProgetto.SostituzioneImpiantoRaffrescamento Then
          prog.InterventiProgetto.TrasformazioneCentralizzato_IVA += prog.InterventiProgetto.SostituzioneImpiantoRaffrescamento_IVA
          prog.InterventiProgetto.SostituzioneImpiantoRaffrescamento_IVA = 0
          prog.InterventiProgetto.TrasformazioneCentralizzato_NonMite += prog.InterventiProgetto.SostituzioneImpiantoRaffrescamento_Costo
          prog.InterventiProgetto.SostituzioneImpiantoRaffrescamento_Costo = 0
        End If
      End If
    End If

    prog.InterventiProgetto.InstallazioneSolareTermico_Costo = 0
    If prog.InterventiProgetto.InstallazioneSolareTermico Then
      For Each solare As cl_SolareTermico In ClGlobal.edificio.Get_SolariTermici_Attivi("STATODIFATTO")
        ' Only solar thermal systems whose state is Nuovo are evaluated; all others are skipped.
        Select Case solare.StatoImpianto
          Case cl_SolareFotovoltaico.E_STATO_IMPIANTO.Nuovo
          Case Else
            Continue For
        End Select

        mitecat = prog.CategorieDecretoMiTE.Find(solare.CategoriaMiTE)

        massimo = New MassimaleInterventoMiTE(solare)
        If solare.CategoriaMiTE = E_CATEGORIA_MITE.NC OrElse mitecat Is Nothing Then
          manca_catt_Impianto = True
        Else
          ' The collector file is loaded from folderTemp. The area is either the input or
          ' minimum-needed area, when boolCalcolaAreaMinimaNecessaria is set, or the total capture
          ' area; the cap is SpesaSpecifica times that area.
          Dim pannello As New clSolare(solare.nomeFileSlrX(folderTemp), "", folderTemp, False, False, False, True)
          Dim area As Double
          pannello.Carica(True)
          If pannello.boolCalcolaAreaMinimaNecessaria Then
            area = pannello.AreaINPUT_o_MinimaNecessaria
          Else
            area = pannello.AreaTotaleCaptazione
          End If

          massimo.SpesaMassima = mitecat.SpesaSpecifica * area
          prog.InterventiProgetto.InstallazioneSolareTermico_Costo += massimo.SpesaDetraibile
          prog.InterventiProgetto.InstallazioneSolareTermico_IVA += solare.IVA
          prog.InterventiProgetto.InstallazioneSolareTermico_NonMite += solare.CostoNonMiTE
          prog.InterventiProgetto.InstallazioneSolareTermico_Rimanenza += massimo.Rimanenza
        End If
        result.MassimaliIntervento.Add(massimo)
      Next
    End If

    ' BACS gives a single entry with the fixed GUID and name "BACS". Its cost comes from
    ' BACS_Costo and its cap is SpesaSpecifica times supUnitaIntervento. Its Rimanenza is assigned
    ' with =, not accumulated.
    If prog.InterventiProgetto.BACS Then
      mitecat = prog.CategorieDecretoMiTE.Find(E_CATEGORIA_MITE.BACS)
      massimo = New MassimaleInterventoMiTE
      massimo.Categoria = E_CATEGORIA_MITE.BACS
      massimo.GUID = "BACS"
      massimo.Intervento = "BACS"
      massimo.Costo = prog.InterventiProgetto.BACS_Costo
      massimo.SpesaMassima = mitecat.SpesaSpecifica * supUnitaIntervento
      prog.InterventiProgetto.BACS_Rimanenza = massimo.Rimanenza
      result.MassimaliIntervento.Add(massimo)
    End If

    ' Entries with NC category or zero cost are collected by name for the warning. NonPrevisto
    ' entries are never listed.
    Dim interventiOmessi As List(Of String) = New List(Of String)
    For Each massimo In result.MassimaliIntervento
      If massimo.Categoria = E_CATEGORIA_MITE.NonPrevisto Then Continue For
      If massimo.Categoria = E_CATEGORIA_MITE.NC Then interventiOmessi.Add(massimo.Intervento) : Continue For
      If massimo.Costo = 0 Then interventiOmessi.Add(massimo.Intervento) : Continue For
    Next

    ' When both flags are set, the last assignment wins and the combined wording is used. The {1}
    ' slot gets each omitted name on its own line, after ControlliStringhe.ElencoPuntato.
    If manca_catt_UI OrElse manca_catt_Impianto Then
      msg = "Non hai indicato la categoria MiTE e/o i costi per {0}:{1}" & vbCrLf & vbCrLf & "Completa le informazioni, riesegui il calcolo e poi rilancia le verifiche per aggiornare la sezione Massimali di spesa."
      If manca_catt_UI Then msgop = "le seguenti strutture"
      If manca_catt_Impianto Then msgop = "i seguenti impianti"
      If manca_catt_UI AndAlso manca_catt_Impianto Then msgop = "le seguenti strutture e/o i seguenti impianti"
      result.Warning = String.Format(msg, msgop, vbCrLf & " " & ControlliStringhe.ElencoPuntato & " " & String.Join(vbCrLf & " " & ControlliStringhe.ElencoPuntato & " ", interventiOmessi))
    End If

    ' The result is returned even if earlier statements failed, because of the error handling set
    ' at the top.
    Return result
  End Function

End Module
End Namespace

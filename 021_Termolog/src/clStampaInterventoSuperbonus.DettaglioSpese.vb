' Fills a Word template with the expense and deduction breakdown for one tax bonus using
' Syncfusion DocIO nested-group mail merge, then saves the result over the template file. The main
' routine first makes sure the scenario holds a spending-limit valuation for the bonus. For each
' template region it builds a DataSet whose table name matches the group name and merges it.
' Tables with rows fill a region, while empty tables make the region disappear. The row-building
' overload of stampaDettaglioSpese turns each intervention into the ten strings those tables
' expect. The remaining helpers format a before/after variation and map enum values or indices to
' Italian labels.
Imports TERMOLOG.Archivi.BonusFiscali
Imports TERMOLOG.Archivi.Certificazione

Imports Syncfusion.DocIO.DLS

Partial Public Class clStampaInterventoSuperbonus

#Region "Membri"
#End Region

#Region "Stampa"

    ''' <summary>
    ''' Must be called with a path to a template that contains the named merge groups. The same path
    ''' is overwritten at the end. When calcola is False, the stored valuation is reused, unless it
    ''' is missing for tipoBonus.
    ''' </summary>
    Private Sub stampaDettaglioSpese(Template As String, scenario As Archivi.Certificazione.Scenario, tipoBonus As Archivi.BonusFiscali.clSingoloBonus.E_TIPO_BONUS, capitolo As String, Optional calcola As Boolean = True)
        ' With On Error Resume Next, any failing statement is skipped and the next one runs, so a
        ' missing valuation or a table the template lacks does not stop the routine from reaching
        ' Save.
        On Error Resume Next

        ' A missing valuation forces a recalculation whatever the caller passed, because mAgg is
        ' read from it further down.
        If scenario.ValutazioneMassimaliSpesa Is Nothing OrElse scenario.ValutazioneMassimaliSpesa(tipoBonus) Is Nothing Then
            calcola = True
        End If
        If calcola Then
            ' The project flag chooses which of the two scenario methods recomputes the
            ' deductions. Both receive the global compensation value.
            If pProgettoCorrente.SuperBonusCertificatore Then
                scenario.AggiornaValutazioneDetrazioni(True, Archivi.ClGlobal.Compenso)
            Else
                scenario.AggiornaValutazioneDetrazioniDaAnteOperam(Archivi.ClGlobal.Compenso)
            End If
        End If

        Dim doc As WordDocument = New WordDocument
        doc.Open(Template)
        ' RemoveEmptyGroup is what every "cancella" table below relies on. A group merged with no
        ' rows is dropped from the document, while a group merged with one row is kept once with
        ' its fields filled.
        doc.MailMerge.RemoveEmptyGroup = True
        doc.MailMerge.RemoveEmptyParagraphs = True
        doc.MailMerge.ClearFields = True
        ' Clearing the mapped fields makes merge field names match the DataSet column names
        ' directly.
        doc.MailMerge.MappedFields.Clear()
        ' grp holds one DictionaryEntry per merge, keyed by the group name that must equal the
        ' table name. It is cleared and refilled before each ExecuteNestedGroup call. The empty
        ' value leaves the rows unfiltered.
        Dim grp As ArrayList = New ArrayList()
        Dim obj As DictionaryEntry
        Dim ds As DataSet

        ' MITE gates two things. Together with the project's CostiMiTE flag it selects the MiTE
        ' cost table, and on its own it selects the superbonus layout further down.
        Dim MITE As Boolean = clSingoloBonus.IsSuperBonus(tipoBonus)

        Dim bonus As clSingoloBonus = New clSingoloBonus(tipoBonus)
        ' The label is the bonus name in upper case plus the whole-number percentage. For example,
        ' Nome "Ecobonus" with Percentuale 65 gives "ECOBONUS 65%".
        Dim bonustxt = $"{bonus.Nome.ToUpper} {bonus.Percentuale.ToString("N0")}%"

        If Archivi.ClGlobal.prog.CostiMiTE AndAlso MITE Then
            '' stampa MiTE
            ds = New DataSet
            ds.Tables.Add("Mite")
            ds.Tables("Mite").Columns.Add("intervento", GetType(String))
            ds.Tables("Mite").Columns.Add("categoria", GetType(String))
            ds.Tables("Mite").Columns.Add("costo", GetType(String))
            ds.Tables("Mite").Columns.Add("spesa", GetType(String))
            ds.Tables("Mite").Columns.Add("detrazione", GetType(String))
            ds.Tables("Mite").Columns.Add("rimanenza", GetType(String))
            grp.Clear()
            obj = New DictionaryEntry("Mite", String.Empty)
            grp.Add(obj)
            ' With no MiTE interventions the table stays empty, so the Mite region is removed from
            ' the document.
            If scenario.ValutazioneMassimaliMiTE.MassimaliIntervento.Count > 0 Then
                Dim categoria As String
                Dim costo As String
                Dim spesa As String
                Dim detrazione As String
                Dim rimanenza As String
                ' Every intervention gets a row with its category and cost. Maximum spend,
                ' deductible amount and remainder are filled only for MiTE interventions, and the
                ' first two show "-" when not positive.
                For Each m As Archivi.Certificazione.MassimaleInterventoMiTE In scenario.ValutazioneMassimaliMiTE.MassimaliIntervento
                    categoria = m.CategoriaToString
                    costo = m.Costo.ToString("N2")
                    spesa = "-"
                    detrazione = "-"
                    rimanenza = "-"
                    If m.InterventoMiTE Then
                        spesa = IIf(m.SpesaMassima > 0, m.SpesaMassima.ToString("N2"), "-")
                        detrazione = IIf(m.SpesaDetraibile > 0, m.SpesaDetraibile.ToString("N2"), "-")
                        rimanenza = m.Rimanenza.ToString("N2")
                    End If
                    ds.Tables("Mite").Rows.Add(New Object() {m.Intervento, categoria, costo, spesa, detrazione, rimanenza})
                Next
            End If
            doc.MailMerge.ExecuteNestedGroup(ds, grp)

            '' cancella sezione del capitolo
            ds = New DataSet
            ds.Tables.Add("cancellaMite")
            ds.Tables("cancellaMite").Columns.Add("capitolo", GetType(String))
            ds.Tables("cancellaMite").Columns.Add("bonus", GetType(String))
            grp.Clear()
            obj = New DictionaryEntry("cancellaMite", String.Empty)
            grp.Add(obj)
            ' One row keeps the cancellaMite region and fills its chapter and bonus label. The
            ' following empty cancellaNonMite table removes the alternative region.
            ds.Tables("cancellaMite").Rows.Add(New Object() {capitolo, bonustxt})
            doc.MailMerge.ExecuteNestedGroup(ds, grp)

            '' cancella sezione del capitolo non mite
            ds = New DataSet
            ds.Tables.Add("cancellaNonMite")
            ds.Tables("cancellaNonMite").Columns.Add("nullo", GetType(String))
            grp.Clear()
            obj = New DictionaryEntry("cancellaNonMite", String.Empty)
            grp.Add(obj)
            doc.MailMerge.ExecuteNestedGroup(ds, grp)

        Else
            '' cancella sezione del capitolo MiTE
            ds = New DataSet
            ' Mirror of the MiTE case: an empty cancellaMite removes the MiTE region, and the
            ' one-row cancellaNonMite keeps the other region with the chapter text.
            ds.Tables.Add("cancellaMite")
            ds.Tables("cancellaMite").Columns.Add("nullo", GetType(String))
            grp.Clear()
            obj = New DictionaryEntry("cancellaMite", String.Empty)
            grp.Add(obj)
            doc.MailMerge.ExecuteNestedGroup(ds, grp)
            '' cancella sezione del capitolo non mite

            ds = New DataSet
            ds.Tables.Add("cancellaNonMite")
            ds.Tables("cancellaNonMite").Columns.Add("capitolo", GetType(String))
            grp.Clear()
            obj = New DictionaryEntry("cancellaNonMite", String.Empty)
            grp.Add(obj)
            ds.Tables("cancellaNonMite").Rows.Add(New Object() {capitolo})
            doc.MailMerge.ExecuteNestedGroup(ds, grp)

        End If

        ' Read after any recalculation above. Both layouts below take their building and unit
        ' limits from this object.
        Dim mAgg As ValutazioneMassimaliSpesa = scenario.ValutazioneMassimaliSpesa(tipoBonus)
        If MITE Then

            ' Building-level limits. In this layout they supply the window rows of the Trainanti
            ' table and the TrainatiEdificio table.
            Dim mUI As MassimaleUI = mAgg.MassimaliEdificio
            Dim mInt As MassimaleIntervento

            ds = New DataSet
            ds.Tables.Add("Trainanti")
            ds.Tables("Trainanti").Columns.Add("edificio", GetType(String))
            ds.Tables("Trainanti").Columns.Add("interventiTrainanti", GetType(String))
            ds.Tables("Trainanti").Columns.Add("costoIntTrainante", GetType(String))
            ds.Tables("Trainanti").Columns.Add("IVATrainante", GetType(String))
            ds.Tables("Trainanti").Columns.Add("altriCostiTrainante", GetType(String))
            ds.Tables("Trainanti").Columns.Add("compenso", GetType(String))
            ds.Tables("Trainanti").Columns.Add("spesaMaxTrainante", GetType(String))
            ds.Tables("Trainanti").Columns.Add("spesaDetraibileTrainante", GetType(String))
            ds.Tables("Trainanti").Columns.Add("detrazioneTrainante", GetType(String))
            ds.Tables("Trainanti").Columns.Add("rimanenzaTrainante", GetType(String))
            grp.Clear()
            obj = New DictionaryEntry("Trainanti", String.Empty)
            grp.Add(obj)

            ' Window replacement goes in the Trainanti table. If plain Serramenti is present, its
            ' row comes first, followed by Serramenti_Schermature when that is also present.
            ' Otherwise the Serramenti_Schermature entry is written directly.
            If mUI.InterventoPresente(MassimaleIntervento.TipoInterventoMassimale.Serramenti) Then
                mInt = mUI.Interventi(MassimaleIntervento.TipoInterventoMassimale.Serramenti)
                ' Passing True as the last argument always prints the remainder, whatever the
                ' maximum spend.
                ds.Tables("Trainanti").Rows.Add(stampaDettaglioSpese(mInt, mUI.Nome, True))
                If mUI.InterventoPresente(MassimaleIntervento.TipoInterventoMassimale.Serramenti_Schermature) Then
                    mInt = mUI.Interventi(MassimaleIntervento.TipoInterventoMassimale.Serramenti_Schermature)
                    ds.Tables("Trainanti").Rows.Add(stampaDettaglioSpese(mInt, mUI.Nome, True))
                End If
            Else
                mInt = mUI.Interventi(MassimaleIntervento.TipoInterventoMassimale.Serramenti_Schermature)
                ds.Tables("Trainanti").Rows.Add(stampaDettaglioSpese(mInt, mUI.Nome, True))
            End If

            doc.MailMerge.ExecuteNestedGroup(ds, grp)

            '' spese trainate per edificio

            Dim scriviRimanenza As Boolean = True

            ds = New DataSet
            ds.Tables.Add("TrainatiEdificio")
            ds.Tables("TrainatiEdificio").Columns.Add("edificio", GetType(String))
            ds.Tables("TrainatiEdificio").Columns.Add("interventiTrainatiEd", GetType(String))
            ds.Tables("TrainatiEdificio").Columns.Add("costoIntTrainatoEd", GetType(String))
            ds.Tables("TrainatiEdificio").Columns.Add("IVATrainato", GetType(String))
            ds.Tables("TrainatiEdificio").Columns.Add("altriCostiTrainato", GetType(String))
            ds.Tables("TrainatiEdificio").Columns.Add("compenso", GetType(String))
            ds.Tables("TrainatiEdificio").Columns.Add("spesaMaxTrainatoEd", GetType(String))
            ds.Tables("TrainatiEdificio").Columns.Add("spesaDetraibileTrainatoEd", GetType(String))
            ds.Tables("TrainatiEdificio").Columns.Add("detrazioneTrainatoEd", GetType(String))
            ds.Tables("TrainatiEdificio").Columns.Add("rimanenzaTrainatoEd", GetType(String))
            grp.Clear()
            obj = New DictionaryEntry("TrainatiEdificio", String.Empty)
            grp.Add(obj)

            ' The two window types are skipped because they were already written to Trainanti.
            ' Types not present for the building are skipped too, so TrainatiEdificio holds only
            ' the other present building interventions.
            For Each inter As MassimaleIntervento In mUI.Interventi.Values
                If inter.TipoIntervento = MassimaleIntervento.TipoInterventoMassimale.Serramenti Then
                    Continue For
                End If

                If inter.TipoIntervento = MassimaleIntervento.TipoInterventoMassimale.Serramenti_Schermature Then
                    Continue For
                End If

                If Not mUI.InterventoPresente(inter.TipoIntervento) Then
                    Continue For
                End If
                ds.Tables("TrainatiEdificio").Rows.Add(stampaDettaglioSpese(inter, mUI.Nome, True))
            Next
            doc.MailMerge.ExecuteNestedGroup(ds, grp)

            ' cancella capitolo delle spese trainanti per l'edificio
            If scriviRimanenza Then
                ' A single empty row keeps the cancellaTrainatiEdificio region once. With no row
                ' the region would be removed.
                ds = New DataSet
                ds.Tables.Add("cancellaTrainatiEdificio")
                ds.Tables("cancellaTrainatiEdificio").Columns.Add("nullo", GetType(String))
                grp.Clear()
                obj = New DictionaryEntry("cancellaTrainatiEdificio", String.Empty)
                grp.Add(obj)
                ds.Tables("cancellaTrainatiEdificio").Rows.Add(New Object() {String.Empty})
                doc.MailMerge.ExecuteNestedGroup(ds, grp)
            Else
                ds = New DataSet
                ds.Tables.Add("cancellaTrainatiEdificio")
                ds.Tables("cancellaTrainatiEdificio").Columns.Add("nullo", GetType(String))
                grp.Clear()
                obj = New DictionaryEntry("cancellaTrainatiEdificio", String.Empty)
                grp.Add(obj)
                doc.MailMerge.ExecuteNestedGroup(ds, grp)
            End If

            ds = New DataSet
            ds.Tables.Add("TrainatiUnita")
            ds.Tables("TrainatiUnita").Columns.Add("unita", GetType(String))
            ds.Tables("TrainatiUnita").Columns.Add("interventiTrainatiUnita", GetType(String))
            ds.Tables("TrainatiUnita").Columns.Add("costoIntTrainatoUnita", GetType(String))
            ds.Tables("TrainatiUnita").Columns.Add("IVATrainatoUnita", GetType(String))
            ds.Tables("TrainatiUnita").Columns.Add("altriCostiTrainatoUnita", GetType(String))
            ds.Tables("TrainatiUnita").Columns.Add("compenso", GetType(String))
            ds.Tables("TrainatiUnita").Columns.Add("spesaMaxTrainatoUnita", GetType(String))
            ds.Tables("TrainatiUnita").Columns.Add("spesaDetraibileTrainatoUnita", GetType(String))
            ds.Tables("TrainatiUnita").Columns.Add("detrazioneTrainatoUnita", GetType(String))
            ds.Tables("TrainatiUnita").Columns.Add("rimanenzaTrainatoUnita", GetType(String))
            grp.Clear()
            obj = New DictionaryEntry("TrainatiUnita", String.Empty)
            grp.Add(obj)

            ' Walks every unit and every intervention present in it. Each row carries the unit
            ' name, so TrainatiUnita lists unit by unit in dictionary order.
            For Each udp As MassimaleUI In mAgg.MassimaliUI.Values
                For Each inter As MassimaleIntervento In udp.Interventi.Values
                    If Not udp.InterventoPresente(inter.TipoIntervento) Then
                        Continue For
                    End If
                    ds.Tables("TrainatiUnita").Rows.Add(stampaDettaglioSpese(inter, udp.Nome, True))
                Next
            Next
            doc.MailMerge.ExecuteNestedGroup(ds, grp)

            ' In the superbonus layout the cancellaSuperbonus region is kept with the bonus label,
            ' and the empty cancellaEcobonus table removes the ecobonus region.
            ds = New DataSet
            ds.Tables.Add("cancellaSuperbonus")
            ds.Tables("cancellaSuperbonus").Columns.Add("bonus", GetType(String))
            grp.Clear()
            obj = New DictionaryEntry("cancellaSuperbonus", String.Empty)
            grp.Add(obj)
            ds.Tables("cancellaSuperbonus").Rows.Add(New Object() {bonustxt})
            doc.MailMerge.ExecuteNestedGroup(ds, grp)

            ds = New DataSet
            ds.Tables.Add("cancellaEcobonus")
            ds.Tables("cancellaEcobonus").Columns.Add("bonus", GetType(String))
            grp.Clear()
            obj = New DictionaryEntry("cancellaEcobonus", String.Empty)
            grp.Add(obj)
            doc.MailMerge.ExecuteNestedGroup(ds, grp)

        Else
            ' edificio selects the building table (Trainanti) and trainati selects the unit table
            ' (TrainatiUnita). They also decide which ecobonus regions survive further down.
            Dim edificio As Boolean = False
            Dim trainati As Boolean = False
            ' Sismabonus types use only the building table, SUPERBONUS, SUPERBONUS_90 and
            ' SUPERBONUS_70 use only the unit table, and SUPERBONUS_65 uses both. The remaining
            ' listed types, and any type not listed, leave both flags False, so neither table is
            ' merged and both ecobonus detail regions are removed.
            Select Case tipoBonus
                Case Archivi.BonusFiscali.clSingoloBonus.E_TIPO_BONUS.SISMABONUS_UNA_CLASSE, Archivi.BonusFiscali.clSingoloBonus.E_TIPO_BONUS.SismaBonus, Archivi.BonusFiscali.clSingoloBonus.E_TIPO_BONUS.ECOBONUS_SISMABONUS_UNA_CLASSE
                    edificio = True
                Case Archivi.BonusFiscali.clSingoloBonus.E_TIPO_BONUS.SUPERBONUS, Archivi.BonusFiscali.clSingoloBonus.E_TIPO_BONUS.SUPERBONUS_90, Archivi.BonusFiscali.clSingoloBonus.E_TIPO_BONUS.SUPERBONUS_70
                    trainati = True
                Case Archivi.BonusFiscali.clSingoloBonus.E_TIPO_BONUS.SUPERBONUS_65
                    edificio = True
                    trainati = True
                Case Archivi.BonusFiscali.clSingoloBonus.E_TIPO_BONUS.Ecobonus
                Case Archivi.BonusFiscali.clSingoloBonus.E_TIPO_BONUS.ECOBONUS_PARTICOMUNI_SOTTO_25
                Case Archivi.BonusFiscali.clSingoloBonus.E_TIPO_BONUS.ECOBONUS_SISMABONUS_DUE_CLASSE
                Case Archivi.BonusFiscali.clSingoloBonus.E_TIPO_BONUS.BONUSCASA
            End Select
            If edificio Then
                Dim mUI As MassimaleUI = mAgg.MassimaliEdificio

                ds = New DataSet
                ds.Tables.Add("Trainanti")
                ds.Tables("Trainanti").Columns.Add("edificio", GetType(String))
                ds.Tables("Trainanti").Columns.Add("interventiTrainanti", GetType(String))
                ds.Tables("Trainanti").Columns.Add("costoIntTrainante", GetType(String))
                ds.Tables("Trainanti").Columns.Add("IVATrainante", GetType(String))
                ds.Tables("Trainanti").Columns.Add("altriCostiTrainante", GetType(String))
                ds.Tables("Trainanti").Columns.Add("compenso", GetType(String))
                ds.Tables("Trainanti").Columns.Add("spesaMaxTrainante", GetType(String))
                ds.Tables("Trainanti").Columns.Add("spesaDetraibileTrainante", GetType(String))
                ds.Tables("Trainanti").Columns.Add("detrazioneTrainante", GetType(String))
                ds.Tables("Trainanti").Columns.Add("rimanenzaTrainante", GetType(String))
                grp.Clear()
                obj = New DictionaryEntry("Trainanti", String.Empty)
                grp.Add(obj)

                ' When InterventoPresenteIgnoraCosto reports SDF_UI for the building, rows are
                ' built with scriviRimanenza False. Any row except SDF_UI whose maximum spend is
                ' not positive then shows "-" as remainder.
                Dim ignoraCosto As Boolean = mUI.InterventoPresenteIgnoraCosto(MassimaleIntervento.TipoInterventoMassimale.SDF_UI)
                For Each inter As MassimaleIntervento In mUI.Interventi.Values
                    If Not mUI.InterventoPresente(inter.TipoIntervento) Then
                        Continue For
                    End If
                    ' Only interventions present in the building produce rows, all labelled with
                    ' the building name.
                    ds.Tables("Trainanti").Rows.Add(stampaDettaglioSpese(inter, mUI.Nome, (Not ignoraCosto)))
                Next
                doc.MailMerge.ExecuteNestedGroup(ds, grp)

            End If
            If trainati Then

                ds = New DataSet
                ds.Tables.Add("TrainatiUnita")
                ds.Tables("TrainatiUnita").Columns.Add("unita", GetType(String))
                ds.Tables("TrainatiUnita").Columns.Add("interventiTrainatiUnita", GetType(String))
                ds.Tables("TrainatiUnita").Columns.Add("costoIntTrainatoUnita", GetType(String))
                ds.Tables("TrainatiUnita").Columns.Add("IVATrainatoUnita", GetType(String))
                ds.Tables("TrainatiUnita").Columns.Add("altriCostiTrainatoUnita", GetType(String))
                ds.Tables("TrainatiUnita").Columns.Add("compenso", GetType(String))
                ds.Tables("TrainatiUnita").Columns.Add("spesaMaxTrainatoUnita", GetType(String))
                ds.Tables("TrainatiUnita").Columns.Add("spesaDetraibileTrainatoUnita", GetType(String))
                ds.Tables("TrainatiUnita").Columns.Add("detrazioneTrainatoUnita", GetType(String))
                ds.Tables("TrainatiUnita").Columns.Add("rimanenzaTrainatoUnita", GetType(String))
                grp.Clear()
                obj = New DictionaryEntry("TrainatiUnita", String.Empty)
                grp.Add(obj)

                Dim ignoraCosto As Boolean
                For Each udp As MassimaleUI In mAgg.MassimaliUI.Values
                    ' Recomputed for each unit, so the remainder rule depends on whether that unit
                    ' has SDF_UI, not on the building.
                    ignoraCosto = udp.InterventoPresenteIgnoraCosto(MassimaleIntervento.TipoInterventoMassimale.SDF_UI)
                    For Each inter As MassimaleIntervento In udp.Interventi.Values
                        If Not udp.InterventoPresente(inter.TipoIntervento) Then
                            Continue For
                        End If
                        ds.Tables("TrainatiUnita").Rows.Add(stampaDettaglioSpese(inter, udp.Nome, (Not ignoraCosto)))
                    Next
                Next
                doc.MailMerge.ExecuteNestedGroup(ds, grp)

            End If
            ' cancellaEcobonusEdificio gets one empty row only when the building table was
            ' produced, so the matching region survives exactly in that case.
            ds = New DataSet
            ds.Tables.Add("cancellaEcobonusEdificio")
            ds.Tables("cancellaEcobonusEdificio").Columns.Add("nullo", GetType(String))
            grp.Clear()
            obj = New DictionaryEntry("cancellaEcobonusEdificio", String.Empty)
            grp.Add(obj)
            If edificio Then
                ds.Tables("cancellaEcobonusEdificio").Rows.Add(New Object() {String.Empty})
            End If
            doc.MailMerge.ExecuteNestedGroup(ds, grp)

            ds = New DataSet
            ds.Tables.Add("cancellaEcobonusUnita")
            ds.Tables("cancellaEcobonusUnita").Columns.Add("nullo", GetType(String))
            grp.Clear()
            obj = New DictionaryEntry("cancellaEcobonusUnita", String.Empty)
            grp.Add(obj)
            ' Same rule for the unit region, driven by trainati.
            If trainati Then
                ds.Tables("cancellaEcobonusUnita").Rows.Add(New Object() {String.Empty})
            End If
            doc.MailMerge.ExecuteNestedGroup(ds, grp)

            ds = New DataSet
            ds.Tables.Add("cancellaSuperbonus")
            ds.Tables("cancellaSuperbonus").Columns.Add("bonus", GetType(String))
            grp.Clear()
            obj = New DictionaryEntry("cancellaSuperbonus", String.Empty)
            grp.Add(obj)
            ' In the non-superbonus layout the superbonus region is removed by an empty table,
            ' while cancellaEcobonus keeps its region with the bonus label.
            doc.MailMerge.ExecuteNestedGroup(ds, grp)

            ds = New DataSet
            ds.Tables.Add("cancellaEcobonus")
            ds.Tables("cancellaEcobonus").Columns.Add("bonus", GetType(String))
            grp.Clear()
            obj = New DictionaryEntry("cancellaEcobonus", String.Empty)
            grp.Add(obj)
            ds.Tables("cancellaEcobonus").Rows.Add(New Object() {bonustxt})
            doc.MailMerge.ExecuteNestedGroup(ds, grp)
        End If

        ' Every merge must run before this call. The merged document replaces the template file at
        ' the same path.
        doc.Save(Template)
        doc.Close()

    End Sub


    ''' <summary>
    ''' Overload used by the main routine. It returns one row in the column order shared by
    ''' Trainanti, TrainatiEdificio and TrainatiUnita: name, intervention, cost, VAT, other costs,
    ''' compensation, maximum spend, deductible spend, deduction and remainder.
    ''' </summary>
    Private Function stampaDettaglioSpese(t As MassimaleIntervento, nome As String, scriviRimanenza As Boolean) As String()
        On Error Resume Next

        Dim rw As List(Of String) = New List(Of String)
        ' HTML line breaks in the intervention text become spaces so the description fits on one
        ' table row. The amounts use N2 formatting in the current culture.
        rw.AddRange({nome, t.Intervento.Replace("<br/>", " "), t.Costo.ToString("N2"), t.IVA.ToString("N2"), t.AltriCosti.ToString("N2"), t.Compenso.ToString("N2")})
        ' Maximum spend, deductible spend and deduction show "-" when zero or negative. For
        ' example, SpesaMassima 0 prints "-", while 1500 prints "1,500.00" in an English culture.
        rw.Add(IIf(t.SpesaMassima > 0, t.SpesaMassima.ToString("N2"), "-"))
        rw.Add(IIf(t.SpesaDetraibile > 0, t.SpesaDetraibile.ToString("N2"), "-"))
        rw.Add(IIf(t.Detrazione > 0, t.Detrazione.ToString("N2"), "-"))
        ' The remainder becomes "-" only when all three conditions hold: the caller asked not to
        ' print it, the maximum spend is not positive, and the intervention is not SDF_UI. In
        ' every other case the numeric remainder is printed, even if it is zero.
        If Not scriviRimanenza AndAlso t.SpesaMassima <= 0 AndAlso Not t.TipoIntervento = MassimaleIntervento.TipoInterventoMassimale.SDF_UI Then
            rw.Add("-")
        Else
            rw.Add(t.Rimanenza.ToString("N2"))
        End If

        Return rw.ToArray

    End Function

    ''' <summary>
    ''' Returns through the ByRef strings the rounded difference between the state before the works
    ''' and the scenario, and that difference as a percentage of the before value. invertiDiff flips
    ''' the sign, and limite caps both outputs symmetrically.
    ''' </summary>
    Private Sub Calcola_Variazione(statoFatto As Double, scenario As Double, ByRef variazione As String, ByRef percentuale As String,
                                   Optional nrDecimali As Integer = 1, Optional invertiDiff As Boolean = False, Optional limite As Integer? = Nothing)
        On Error Resume Next
        ' These defaults remain when the rounded values are equal: a variation of "0" and a
        ' percentage of "-".
        variazione = "0"
        percentuale = "-"
        ' Builds a pattern with nrDecimali zeros after the point. For example, 2 gives "#,##0.00",
        ' and 0 leaves "#,##0" with no decimals.
        Dim formatString As Object = "#,##0"
        If nrDecimali > 0 Then
            formatString &= "."
            For i = 1 To nrDecimali
                formatString &= "0"
            Next
        End If
        ' Both inputs are rounded before subtracting so the difference matches the printed values.
        ' For example, 120.04 and 100 with one decimal give 120.0 - 100.0 = 20.0.
        Dim statoFattoRound As Double = Math.Round(statoFatto, nrDecimali)
        Dim val As Double = statoFattoRound - Math.Round(scenario, nrDecimali)
        If invertiDiff Then
            val *= -1
        End If
        If val <> 0 Then
            variazione = val.ToString(formatString)
            ' Values beyond the limit are replaced by a bound marker. With limite 10, a difference
            ' of 20.0 prints ">10" and one of -20.0 prints "<-10".
            If limite.HasValue Then
                If val > limite.Value Then
                    variazione = $">{limite.Value}"
                End If
                If val < (limite.Value * -1) Then
                    variazione = $"<{(limite.Value * -1)}"
                End If
            End If
            ' A rounded before value of zero would divide by zero, so the percentage stays "-".
            If statoFattoRound = 0 Then
                percentuale = "-"
            Else
                ' The percentage always has one decimal, whatever nrDecimali is. Continuing the
                ' example, 20.0 * 100 / 120.0 = 16.67 rounds to 16.7 and prints "16.7 %", or ">10
                ' %" when limite is 10.
                Dim perParagraph As Double = Math.Round(val * 100 / statoFattoRound, 1)
                percentuale = $"{perParagraph.ToString("#,##0.0")} %"
                If limite.HasValue Then
                    If perParagraph > limite.Value Then
                        percentuale = $">{limite.Value} %"
                    End If
                    If perParagraph < (limite.Value * -1) Then
                        percentuale = $"<{(limite.Value * -1)} %"
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes the Italian labels for the shading type and its position into the ByRef strings. A
    ''' value with no matching Case leaves the corresponding string as the caller passed it.
    ''' </summary>
    Private Sub settaSchermature(ByRef tipoSchermaturaStr As String, ByRef posizioneSchermatura As String, sostituzione As SostituzioneSchermatura)

        '		0	Tenda
        '1	Tenda avvolgibile
        '2	Tenda veneziana
        '3	Persiane
        '4	Frangisole a lamelle orizzontali o verticali
        '5	Tapparelle

        Select Case sostituzione.TipoSchermatura
            Case TERMOLOG.Archivi.Certificazione.SostituzioneSchermatura.E_TIP_SCHERMATURA.E_ST_TENDA
                tipoSchermaturaStr = "Tenda"
            Case TERMOLOG.Archivi.Certificazione.SostituzioneSchermatura.E_TIP_SCHERMATURA.E_ST_TENDA_AVVOLGIBILE
                tipoSchermaturaStr = "Tenda avvolgibile"
            Case TERMOLOG.Archivi.Certificazione.SostituzioneSchermatura.E_TIP_SCHERMATURA.E_ST_TENDA_VENEZIANA
                tipoSchermaturaStr = "Tenda veneziana"
            Case TERMOLOG.Archivi.Certificazione.SostituzioneSchermatura.E_TIP_SCHERMATURA.E_ST_PERSIANE
                tipoSchermaturaStr = "Persiane"
            Case TERMOLOG.Archivi.Certificazione.SostituzioneSchermatura.E_TIP_SCHERMATURA.E_ST_FRANGISOLE_A_LAMELLE_ORIZZONTALI_O_VERTICALI
                tipoSchermaturaStr = "Frangisole a lamelle orizzontali o verticali"
            Case TERMOLOG.Archivi.Certificazione.SostituzioneSchermatura.E_TIP_SCHERMATURA.E_ST_TAPPARELE
                tipoSchermaturaStr = "Tapparelle"
        End Select

        ' Curtains use their own position enum with only internal or external. Every other shading
        ' type reads PosizioneSchermatura, which also distinguishes integrated shading by cavity
        ' ventilation and air intake.
        If sostituzione.TipoSchermatura = TERMOLOG.Archivi.Certificazione.SostituzioneSchermatura.E_TIP_SCHERMATURA.E_ST_TENDA Then
            Select Case sostituzione.PosizioneTenda
                Case TERMOLOG.Archivi.Certificazione.SostituzioneSchermatura.E_POS_SCHERMATURE_TENDA.E_ST_TENDA_INTERNA
                    posizioneSchermatura = "Interna"
                Case TERMOLOG.Archivi.Certificazione.SostituzioneSchermatura.E_POS_SCHERMATURE_TENDA.E_ST_TENDA_ESTERNA
                    posizioneSchermatura = "Esterna"
            End Select
        Else
            Select Case sostituzione.PosizioneSchermatura
                Case TERMOLOG.Archivi.Certificazione.SostituzioneSchermatura.E_POS_SCHERMATURE.E_ST_SCHERMATURA_ESTERNA
                    posizioneSchermatura = "Schermatura esterna"
                Case TERMOLOG.Archivi.Certificazione.SostituzioneSchermatura.E_POS_SCHERMATURE.E_ST_SCHERMATURA_INTERNA
                    posizioneSchermatura = "Schermatura interna"
                Case TERMOLOG.Archivi.Certificazione.SostituzioneSchermatura.E_POS_SCHERMATURE.E_ST_SCHERMATURA_INTEGRATA_CON_INTERCAPEDINE_NON_VENTILATA
                    posizioneSchermatura = "Schermatura integrata con intercapedine non ventilata"
                Case TERMOLOG.Archivi.Certificazione.SostituzioneSchermatura.E_POS_SCHERMATURE.E_ST_SCHERMATURA_INTEGRATA_CON_INTERCAPEDINE_VENTILATA_E_PRESA_DARIA_DALLESTERNO
                    posizioneSchermatura = "Schermatura integrata con intercapedine ventilata e presa d'aria dall'esterno"
                Case TERMOLOG.Archivi.Certificazione.SostituzioneSchermatura.E_POS_SCHERMATURE.E_ST_SCHERMATURA_INTEGRATA_CON_INTERCAPEDINE_VENTILATA_E_PRESA_DARIA_DALLINTERNO
                    posizioneSchermatura = "Schermatura integrata con intercapedine ventilata e presa d'aria dall'interno"
            End Select
        End If


    End Sub

    ''' <summary>
    ''' Compares the integer index against the relamping enum values. Any value outside the listed
    ''' lamp types returns an empty string.
    ''' </summary>
    Private Function tipoLampadaDaIndiceAString(indice As Integer) As String
        Select Case indice
            Case Sostituzione.E_TIPOLOGIA_RELAMPING.INCANDESCENZA
                Return "Incandescenza"
            Case Sostituzione.E_TIPOLOGIA_RELAMPING.ALOGENE
                Return "Alogene"
            Case Sostituzione.E_TIPOLOGIA_RELAMPING.FLUORESCENIT
                Return "Fluorescenti lineari"
            Case Sostituzione.E_TIPOLOGIA_RELAMPING.MERCURIO
                Return "Mercurio ad alta pressione"
            Case Sostituzione.E_TIPOLOGIA_RELAMPING.IODURI
                Return "Ioduri metallici"
            Case Sostituzione.E_TIPOLOGIA_RELAMPING.SODIO_BASSA_PRESSIONE
                Return "Sodio a bassa pressione"
            Case Sostituzione.E_TIPOLOGIA_RELAMPING.SODIO_ALTA_PRESSIONE
                Return "Sodio ad alta pressione"
            Case Sostituzione.E_TIPOLOGIA_RELAMPING.INDUZIONE
                Return "Induzione"
            Case Sostituzione.E_TIPOLOGIA_RELAMPING.LED
                Return "LED"
            Case Else
                Return String.Empty
        End Select
    End Function

    ''' <summary>
    ''' Has no declared return type, so it returns Object. The integer index is matched to localized
    ''' resource strings by position, so it must follow the listed order, with 6 meaning no shading.
    ''' Any other index returns an empty string.
    ''' </summary>
    Private Function SchermaturaDaIndiceAStringa(i As Integer)
        Select Case i
            Case 0
                ' Tenda
                Return My.Resources.serr_Tenda
            Case 1
                'Tenda avvolgibile
                Return My.Resources.serr_Tenda_avvolgibile
            Case 2
                'Tenda veneziana
                Return My.Resources.serr_Tenda_veneziana
            Case 3
                'Persiane
                Return My.Resources.serr_Persiane
            Case 4
                'Frangisole a lamelle orizzontali o verticali
                Return My.Resources.serr_Frangisole_a_lamelle_orizzontali_o_verticali
            Case 5
                'Tapparelle
                Return My.Resources.serr_Tapparelle
            Case 6
                'Nessuna schermatura
                Return My.Resources.serr_Nessuna_schermatura
            Case Else
                Return String.Empty
        End Select
    End Function

    ''' <summary>
    ''' Maps 0 and 1 to the two labels listed below, and any other index falls through to an empty
    ''' string. Like the next helper, it returns Object.
    ''' </summary>
    Private Function tipoPreriscUTAdaIndiceAStringa(i As Integer)
        Select Case i
            Case 0
                'Ad acqua o espansione diretta
                Return "Ad acqua o espansione diretta"
            Case 1
                'Elettrica
                Return "Elettrica"
        End Select
        Return String.Empty
    End Function

    ''' <summary>
    ''' Same pattern as the previous helper, with its own labels for 0 and 1, and an empty string
    ''' for every other index.
    ''' </summary>
    Private Function tipoPreraffUTAdaIndiceAStringa(i As Integer)
        Select Case i
            Case 0
                'Ad acqua
                Return "Ad acqua"
            Case 1
                'Elettrica
                Return "Elettrica"
        End Select
        Return String.Empty
    End Function

#End Region


End Class

' Builds per-type totals of areas, lengths, heights and counts for the whole building, one zone or
' one room, from the records in CollezioneDispersioni. Zone and room names are first resolved to
' ids from prog.IstanzaProprieta, and guidUI, Zona and Locale then choose which records pass a
' filter. Each record that passes is routed by the first two letters of Codice to one of six
' accumulators, and inside it to a bucket chosen by Verso and, for external records, by compass
' Direzione. Extra measures come from the nested dizionarioQTOdisp lookup keyed by IDDispersione.
' The six accumulators are stored in VociTipologia only at the end.
Imports System.Xml.Serialization
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Prodotto
Imports TERMOLOG.WordProcessor
Imports Termolog.Itaca.TipoRisultatiComputo
Imports TERMOLOG.Termolog_Archivi_Tecnici
Imports TERMOLOG.Tabella_Orientamento
Imports TERMOLOG.Archivi.proprieta.clfinitura
Imports TextControl = TXTextControl.TextControl

Namespace Itaca
Partial Public Class clComputo
    Inherits List(Of clVoce)
    Implements IXmlSerializable

#Region " Metodi Pubblici "

    ''' <summary>
    ''' Totals every record kept by the filter into six local accumulators and publishes them in
    ''' VociTipologia. Zona and Locale are matched against stored zone and room names, and guidUI is
    ''' compared with each zone's GUIDUI_ZR. The result depends on the current contents of
    ''' CollezioneDispersioni and prog.IstanzaProprieta at the time of the call, and nothing is
    ''' returned.
    ''' </summary>
    Public Sub CalcolaPerTipologia(ByVal guidUI As String, ByVal Zona As String, ByVal Locale As String)
        ' With On Error Resume Next, any statement that raises an error is skipped and execution
        ' goes on with the next one. A failed lookup in dizionarioDisp, or a repeated key given to
        ' a Dictionary.Add, does not stop the calculation: the total on that line simply gets no
        ' addition. Errors are therefore never passed to the caller, and a maintainer adding code
        ' here must check results rather than rely on exceptions.
        On Error Resume Next

        ' Init runs before any accumulation. VociTipologia is emptied so that, after the call, it
        ' holds only the six entries added at the end of this run.
        Call Init()
        VociTipologia.Clear()

        ' Six accumulators are created fresh on every call. Each record adds into at most one of
        ' them, and nothing carries over from earlier calls because all six are locals.
        Dim PareteQTO As New PareteQTO
        Dim SoffPavCopQTO As New SoffPavCopQTO
        ' Floors and roofs reuse the SoffPavCopQTO type of the ceiling accumulator, so all three
        ' expose the same SupTot and PerTot fields. They remain separate objects and end up under
        ' separate VociTipologia keys.
        Dim PavimentoQTO As New SoffPavCopQTO
        Dim CoperturaQTO As New SoffPavCopQTO
        Dim PortaQTO As New PortaQTO
        Dim FinestraQTO As New FinestraQTO

        ' -1 means no zone whose Nome equals Zona was found. Any zone id found replaces it, and
        ' that steers the filter choice away from the building case.
        Dim Current_ConfigurazioneQTO As Integer = -1
        Dim Current_Local As Integer = -1
        ' "-" means no room. Below, 0 leads to the zone case when Zona matches and to the
        ' building case when it does not. A room actually named "-" replaces this 0 with its id.
        If Locale = "-" Then Current_Local = 0

        ' Zone data and the measure table are both read through prog.IstanzaProprieta. Inside the
        ' nested With blocks on the accumulators below, a leading dot refers to the accumulator
        ' instead.
        With prog.IstanzaProprieta
            ' dizionarioDisp is typed Object, so every lookup below is late bound and resolved at
            ' run time. It is indexed three levels deep: by element category such as "Pareti" or
            ' "Porte", then by the record's IDDispersione, then by a field name such as
            ' "Parete_LunghezzaLorda". The retrieved values are added straight into the
            ' accumulators.
            Dim dizionarioDisp As Object = .dizionarioQTOdisp

            ' Three tables keyed by id: zone id to zone name, room id to room name, and zone id to
            ' the zone's GUIDUI_ZR. Room ids from all zones share one table.
            Dim _dizionarioIDZoneNomi As New Dictionary(Of Integer, String)
            Dim _dizionarioIDLocaliNomi As New Dictionary(Of Integer, String)
            Dim _dizionarioGUID_Zone As New Dictionary(Of Integer, String)

            ' Zones are stored 1-based from 1 to gb_numZone, and each zone's rooms from 1 to
            ' numLoc. With gb_numZone at 0 neither loop runs, both ids keep their initial values,
            ' and only the building case or the unfiltered case can be chosen.
            For curZona = 1 To .gb_numZone
                ' Dictionary.Add raises an error on a repeated key. Under On Error Resume Next
                ' that Add is skipped, so if two zones share an id, the first zone's name and GUID
                ' are kept.
                _dizionarioIDZoneNomi.Add(.gb_Zone(curZona).id, .gb_Zone(curZona).Nome)
                _dizionarioGUID_Zone.Add(.gb_Zone(curZona).id, .gb_Zone(curZona).GUIDUI_ZR)
                ' Every zone is checked, with no early exit, so when several zones share the name
                ' Zona the id of the last one wins.
                If .gb_Zone(curZona).Nome = Zona Then Current_ConfigurazioneQTO = .gb_Zone(curZona).id

                For curlocale = 1 To .gb_Zone(curZona).numLoc
                    ' Room ids from all zones are collected into one table, so the same rule
                    ' applies: for a repeated room id, the first room name seen is kept.
                    _dizionarioIDLocaliNomi.Add(.gb_Zone(curZona).idLocale(curlocale), .gb_Zone(curZona).Locali_Nomi(curlocale))
                    ' Room names are searched only in zones named by Zona, and the last match
                    ' wins. The room case then filters by that room id alone.
                    If .gb_Zone(curZona).Nome = Zona AndAlso .gb_Zone(curZona).Locali_Nomi(curlocale) = Locale Then Current_Local = .gb_Zone(curZona).idLocale(curlocale)
                Next
            Next


            ' SelectionCase picks the record filter. 0 keeps records by zone GUID, 1 keeps a zone
            ' by id and 2 keeps a room by id. Any other value, including the default 5, keeps
            ' every record.
            Dim SelectionCase As Byte

            SelectionCase = 5

            ' An empty guidUI leaves SelectionCase at 5, so every record in CollezioneDispersioni
            ' is totalled, whatever Zona and Locale say.
            If guidUI <> "" Then
                ' Building case: the zone name matched nothing. Current_Local below 1 covers both
                ' the "-" marker (0) and no match (-1); a room only matches inside a matched zone.
                If Current_ConfigurazioneQTO = -1 AndAlso Current_Local < 1 Then
                    ' Example: Zona names no zone and Locale is "-", so Current_ConfigurazioneQTO
                    ' stays -1 and Current_Local is 0. The case is then 0, and records are kept by
                    ' comparing their zone's GUIDUI_ZR with guidUI.
                    SelectionCase = 0
                Else
                    If Current_ConfigurazioneQTO <> -1 And Current_Local < 1 Then
                        ' Zone case: Zona matched a zone, but Locale was "-" or named no room
                        ' inside it. Every record of that zone then counts, whatever room it
                        ' belongs to.
                        SelectionCase = 1
                    Else
                        If Current_ConfigurazioneQTO <> -1 AndAlso Current_Local > 0 Then
                            ' Room case: both names matched. For example, a match on zone id 3 and
                            ' room id 12 gives case 2, and only records whose IDLocale is 12 are
                            ' kept.
                            SelectionCase = 2
                        End If
                    End If
                End If
            End If

            ' Each record is filtered first and classified afterwards. A record rejected by the
            ' filter reaches Continue For and adds nothing to any total.
            For Each curDispersione In CollezioneDispersioni
                Select Case SelectionCase
                    Case 0 'Edificio
                        ' Building case: the record's IDZona is looked up in the GUID table, and
                        ' the record is kept only when that zone's GUIDUI_ZR equals guidUI.
                        If _dizionarioGUID_Zone(curDispersione.IDZona) <> guidUI Then Continue For
                    Case 1 'Configurazione
                        ' Zone case: IDZona is compared with the zone id found by name, and the
                        ' GUID plays no part.
                        If curDispersione.IDZona <> Current_ConfigurazioneQTO Then Continue For
                    Case 2 'Locale
                        If curDispersione.IDLocale <> Current_Local Then Continue For
                    ' Cases 3 and 4 have no body, so, like the default 5, they let every record
                    ' through.
                    Case 3
                    Case 4
                End Select

                ' Select Case True runs the first Case whose expression is True. The six prefixes
                ' tested on the lower-cased Codice are pa, pv, so, co, po and se. They are all
                ' different, so each record lands in at most one branch, and a Codice with any
                ' other prefix is counted nowhere.
                Select Case True
                    ' Wall records feed PareteQTO: four area totals, gross and net lengths, gross
                    ' and net heights, and VuotoPerPieno, each split by the side the wall faces.
                    Case curDispersione.Codice.ToLower.StartsWith("pa") 'Parete
                        ' Verso is lower-cased before each comparison, so "Esterno" and "ESTERNO"
                        ' both take this branch. The branches are tried in this order: esterno;
                        ' then interno or locale interno alla zona; then terreno; and only after
                        ' those, the two flags.
                        If curDispersione.Verso.ToLower = "esterno" Then
                            With PareteQTO
                                ' Each external wall adds to the Esterno bucket here and then
                                ' again to one compass bucket below. Esterno is therefore the sum
                                ' of the eight compass buckets plus walls whose Direzione is "-"
                                ' or any other value. For example, walls of 10 facing N, 15 facing
                                ' S and 5 with "-" give Esterno 30, N 10 and S 15.
                                .SupTotLorda.Esterno += curDispersione.AreaLorda
                                .SupTotNetta.Esterno += curDispersione.AreaAlNetto
                                .SupTotLordaNA.Esterno += curDispersione.AreaNetta
                                ' Example for the four areas: AreaLorda 12, AreaAlNetto 10 and
                                ' AreaDetratta 2 add 12 to SupTotLorda, 10 to SupTotNetta, the
                                ' AreaNetta value to SupTotLordaNA, and 10 - 2 = 8 to
                                ' SupTotNettaNA.
                                .SupTotNettaNA.Esterno += curDispersione.AreaAlNetto - curDispersione.AreaDetratta

                                ' Lengths come from the measure table, not from the record. The
                                ' wall's entry under "Pareti" for its IDDispersione supplies
                                ' Parete_LunghezzaLorda and Parete_LunghezzaNetta. If the lookup
                                ' fails, the error is skipped and this total is left unchanged.
                                .LTotLorda.Esterno += dizionarioDisp("Pareti")(curDispersione.IDDispersione)("Parete_LunghezzaLorda")
                                .LTotNetta.Esterno += dizionarioDisp("Pareti")(curDispersione.IDDispersione)("Parete_LunghezzaNetta")

                                ' Heights are summed just like lengths, so HLorda is a total over
                                ' all walls, not a mean. For example, two north walls 2.7 and 3.0
                                ' high give HLorda.N 5.7.
                                .HLorda.Esterno += dizionarioDisp("Pareti")(curDispersione.IDDispersione)("Parete_AltezzaLorda")
                                .HNetta.Esterno += dizionarioDisp("Pareti")(curDispersione.IDDispersione)("Parete_AltezzaNetta")

                                ' VuotoPerPieno is summed from the table key Parete_VuotoperPieno,
                                ' which is spelled with a lower-case "per", unlike the field name.
                                .VuotoPerPieno.Esterno += dizionarioDisp("Pareti")(curDispersione.IDDispersione)("Parete_VuotoperPieno")

                                ' Only external elements are split by compass. Direzione is
                                ' matched against the eight codes N, S, W, E, NE, NW, SE and SW,
                                ' and the first match adds the same nine totals to that bucket.
                                Select Case curDispersione.Direzione
                                    Case "N" 'N
                                        .SupTotLorda.N += curDispersione.AreaLorda
                                        .SupTotNetta.N += curDispersione.AreaAlNetto
                                        .SupTotLordaNA.N += curDispersione.AreaNetta
                                        .SupTotNettaNA.N += curDispersione.AreaAlNetto - curDispersione.AreaDetratta

                                        .LTotLorda.N += dizionarioDisp("Pareti")(curDispersione.IDDispersione)("Parete_LunghezzaLorda")
                                        .LTotNetta.N += dizionarioDisp("Pareti")(curDispersione.IDDispersione)("Parete_LunghezzaNetta")

                                        .HLorda.N += dizionarioDisp("Pareti")(curDispersione.IDDispersione)("Parete_AltezzaLorda")
                                        .HNetta.N += dizionarioDisp("Pareti")(curDispersione.IDDispersione)("Parete_AltezzaNetta")

                                        .VuotoPerPieno.N += dizionarioDisp("Pareti")(curDispersione.IDDispersione)("Parete_VuotoperPieno")
                                    ' The S, W, E and intercardinal blocks repeat the N block
                                    ' field for field. A change to one field must be made in every
                                    ' direction block and in the Esterno block above, or Esterno
                                    ' will stop matching the sum of the compass buckets.
                                    Case "S" 'S
                                        .SupTotLorda.S += curDispersione.AreaLorda
                                        .SupTotNetta.S += curDispersione.AreaAlNetto
                                        .SupTotLordaNA.S += curDispersione.AreaNetta
                                        .SupTotNettaNA.S += curDispersione.AreaAlNetto - curDispersione.AreaDetratta

                                        .LTotLorda.S += dizionarioDisp("Pareti")(curDispersione.IDDispersione)("Parete_LunghezzaLorda")
                                        .LTotNetta.S += dizionarioDisp("Pareti")(curDispersione.IDDispersione)("Parete_LunghezzaNetta")

                                        .HLorda.S += dizionarioDisp("Pareti")(curDispersione.IDDispersione)("Parete_AltezzaLorda")
                                        .HNetta.S += dizionarioDisp("Pareti")(curDispersione.IDDispersione)("Parete_AltezzaNetta")

                                        .VuotoPerPieno.S += dizionarioDisp("Pareti")(curDispersione.IDDispersione)("Parete_VuotoperPieno")
                                    Case "W" 'W
                                        .SupTotLorda.W += curDispersione.AreaLorda
                                        .SupTotNetta.W += curDispersione.AreaAlNetto
                                        .SupTotLordaNA.W += curDispersione.AreaNetta
                                        .SupTotNettaNA.W += curDispersione.AreaAlNetto - curDispersione.AreaDetratta


                                        .LTotLorda.W += dizionarioDisp("Pareti")(curDispersione.IDDispersione)("Parete_LunghezzaLorda")
                                        .LTotNetta.W += dizionarioDisp("Pareti")(curDispersione.IDDispersione)("Parete_LunghezzaNetta")

                                        .HLorda.W += dizionarioDisp("Pareti")(curDispersione.IDDispersione)("Parete_AltezzaLorda")
                                        .HNetta.W += dizionarioDisp("Pareti")(curDispersione.IDDispersione)("Parete_AltezzaNetta")

                                        .VuotoPerPieno.W += dizionarioDisp("Pareti")(curDispersione.IDDispersione)("Parete_VuotoperPieno")
                                    Case "E" 'E
                                        .SupTotLorda.E += curDispersione.AreaLorda
                                        .SupTotNetta.E += curDispersione.AreaAlNetto
                                        .SupTotLordaNA.E += curDispersione.AreaNetta
                                        .SupTotNettaNA.E += curDispersione.AreaAlNetto - curDispersione.AreaDetratta

                                        .LTotLorda.E += dizionarioDisp("Pareti")(curDispersione.IDDispersione)("Parete_LunghezzaLorda")
                                        .LTotNetta.E += dizionarioDisp("Pareti")(curDispersione.IDDispersione)("Parete_LunghezzaNetta")

                                        .HLorda.E += dizionarioDisp("Pareti")(curDispersione.IDDispersione)("Parete_AltezzaLorda")
                                        .HNetta.E += dizionarioDisp("Pareti")(curDispersione.IDDispersione)("Parete_AltezzaNetta")

                                        .VuotoPerPieno.E += dizionarioDisp("Pareti")(curDispersione.IDDispersione)("Parete_VuotoperPieno")
                                    Case "NE" 'NE
                                        .SupTotLorda.NE += curDispersione.AreaLorda
                                        .SupTotNetta.NE += curDispersione.AreaAlNetto
                                        .SupTotLordaNA.NE += curDispersione.AreaNetta
                                        .SupTotNettaNA.NE += curDispersione.AreaAlNetto - curDispersione.AreaDetratta

                                        .LTotLorda.NE += dizionarioDisp("Pareti")(curDispersione.IDDispersione)("Parete_LunghezzaLorda")
                                        .LTotNetta.NE += dizionarioDisp("Pareti")(curDispersione.IDDispersione)("Parete_LunghezzaNetta")

                                        .HLorda.NE += dizionarioDisp("Pareti")(curDispersione.IDDispersione)("Parete_AltezzaLorda")
                                        .HNetta.NE += dizionarioDisp("Pareti")(curDispersione.IDDispersione)("Parete_AltezzaNetta")

                                        .VuotoPerPieno.NE += dizionarioDisp("Pareti")(curDispersione.IDDispersione)("Parete_VuotoperPieno")
                                    Case "NW" 'NW
                                        .SupTotLorda.NW += curDispersione.AreaLorda
                                        .SupTotNetta.NW += curDispersione.AreaAlNetto
                                        .SupTotLordaNA.NW += curDispersione.AreaNetta
                                        .SupTotNettaNA.NW += curDispersione.AreaAlNetto - curDispersione.AreaDetratta


                                        .LTotLorda.NW += dizionarioDisp("Pareti")(curDispersione.IDDispersione)("Parete_LunghezzaLorda")
                                        .LTotNetta.NW += dizionarioDisp("Pareti")(curDispersione.IDDispersione)("Parete_LunghezzaNetta")

                                        .HLorda.NW += dizionarioDisp("Pareti")(curDispersione.IDDispersione)("Parete_AltezzaLorda")
                                        .HNetta.NW += dizionarioDisp("Pareti")(curDispersione.IDDispersione)("Parete_AltezzaNetta")

                                        .VuotoPerPieno.NW += dizionarioDisp("Pareti")(curDispersione.IDDispersione)("Parete_VuotoperPieno")
                                    Case "SE" 'SE
                                        .SupTotLorda.SE += curDispersione.AreaLorda
                                        .SupTotNetta.SE += curDispersione.AreaAlNetto
                                        .SupTotLordaNA.SE += curDispersione.AreaNetta
                                        .SupTotNettaNA.SE += curDispersione.AreaAlNetto - curDispersione.AreaDetratta

                                        .LTotLorda.SE += dizionarioDisp("Pareti")(curDispersione.IDDispersione)("Parete_LunghezzaLorda")
                                        .LTotNetta.SE += dizionarioDisp("Pareti")(curDispersione.IDDispersione)("Parete_LunghezzaNetta")

                                        .HLorda.SE += dizionarioDisp("Pareti")(curDispersione.IDDispersione)("Parete_AltezzaLorda")
                                        .HNetta.SE += dizionarioDisp("Pareti")(curDispersione.IDDispersione)("Parete_AltezzaNetta")

                                        .VuotoPerPieno.SE += dizionarioDisp("Pareti")(curDispersione.IDDispersione)("Parete_VuotoperPieno")
                                    Case "SW" 'SW
                                        .SupTotLorda.SW += curDispersione.AreaLorda
                                        .SupTotNetta.SW += curDispersione.AreaAlNetto
                                        .SupTotLordaNA.SW += curDispersione.AreaNetta
                                        .SupTotNettaNA.SW += curDispersione.AreaAlNetto - curDispersione.AreaDetratta

                                        .LTotLorda.SW += dizionarioDisp("Pareti")(curDispersione.IDDispersione)("Parete_LunghezzaLorda")
                                        .LTotNetta.SW += dizionarioDisp("Pareti")(curDispersione.IDDispersione)("Parete_LunghezzaNetta")

                                        .HLorda.SW += dizionarioDisp("Pareti")(curDispersione.IDDispersione)("Parete_AltezzaLorda")
                                        .HNetta.SW += dizionarioDisp("Pareti")(curDispersione.IDDispersione)("Parete_AltezzaNetta")

                                        .VuotoPerPieno.SW += dizionarioDisp("Pareti")(curDispersione.IDDispersione)("Parete_VuotoperPieno")
                                    ' "-" has no body, so such a wall counts in Esterno but in no
                                    ' compass bucket. Any Direzione outside the listed codes
                                    ' behaves the same way.
                                    Case "-"
                                End Select
                            End With
                        Else
                            ' Walls towards the inside share the Interno bucket whether Verso is
                            ' "interno" or "locale interno alla zona", and they are not split by
                            ' direction.
                            If curDispersione.Verso.ToLower = "interno" OrElse curDispersione.Verso.ToLower = "locale interno alla zona" Then
                                With PareteQTO
                                    .SupTotLorda.Interno += curDispersione.AreaLorda
                                    .SupTotNetta.Interno += curDispersione.AreaAlNetto
                                    .SupTotLordaNA.Interno += curDispersione.AreaNetta
                                    .SupTotNettaNA.Interno += curDispersione.AreaAlNetto - curDispersione.AreaDetratta

                                    .LTotLorda.Interno += dizionarioDisp("Pareti")(curDispersione.IDDispersione)("Parete_LunghezzaLorda")
                                    .LTotNetta.Interno += dizionarioDisp("Pareti")(curDispersione.IDDispersione)("Parete_LunghezzaNetta")

                                    .HLorda.Interno += dizionarioDisp("Pareti")(curDispersione.IDDispersione)("Parete_AltezzaLorda")
                                    .HNetta.Interno += dizionarioDisp("Pareti")(curDispersione.IDDispersione)("Parete_AltezzaNetta")

                                    .VuotoPerPieno.Interno += dizionarioDisp("Pareti")(curDispersione.IDDispersione)("Parete_VuotoperPieno")
                                End With
                            Else
                                ' Walls against the ground go to Terreno, also with no compass
                                ' split, and with the same nine totals as the other buckets.
                                If curDispersione.Verso.ToLower = "terreno" Then
                                    With PareteQTO
                                        .SupTotLorda.Terreno += curDispersione.AreaLorda
                                        .SupTotNetta.Terreno += curDispersione.AreaAlNetto
                                        .SupTotLordaNA.Terreno += curDispersione.AreaNetta
                                        .SupTotNettaNA.Terreno += curDispersione.AreaAlNetto - curDispersione.AreaDetratta

                                        .LTotLorda.Terreno += dizionarioDisp("Pareti")(curDispersione.IDDispersione)("Parete_LunghezzaLorda")
                                        .LTotNetta.Terreno += dizionarioDisp("Pareti")(curDispersione.IDDispersione)("Parete_LunghezzaNetta")

                                        .HLorda.Terreno += dizionarioDisp("Pareti")(curDispersione.IDDispersione)("Parete_AltezzaLorda")
                                        .HNetta.Terreno += dizionarioDisp("Pareti")(curDispersione.IDDispersione)("Parete_AltezzaNetta")

                                        .VuotoPerPieno.Terreno += dizionarioDisp("Pareti")(curDispersione.IDDispersione)("Parete_VuotoperPieno")
                                    End With
                                Else
                                    ' For any other Verso, the two flags are tested independently.
                                    ' A wall can add to both ZNR and Confinante, or to neither; in
                                    ' the second case it is counted nowhere in PareteQTO.
                                    If curDispersione.Verso_ZNR = True Then
                                        With PareteQTO
                                            .SupTotLorda.ZNR += curDispersione.AreaLorda
                                            .SupTotNetta.ZNR += curDispersione.AreaAlNetto
                                            .SupTotLordaNA.ZNR += curDispersione.AreaNetta
                                            .SupTotNettaNA.ZNR += curDispersione.AreaAlNetto - curDispersione.AreaDetratta

                                            .LTotLorda.ZNR += dizionarioDisp("Pareti")(curDispersione.IDDispersione)("Parete_LunghezzaLorda")
                                            .LTotNetta.ZNR += dizionarioDisp("Pareti")(curDispersione.IDDispersione)("Parete_LunghezzaNetta")

                                            .HLorda.ZNR += dizionarioDisp("Pareti")(curDispersione.IDDispersione)("Parete_AltezzaLorda")
                                            .HNetta.ZNR += dizionarioDisp("Pareti")(curDispersione.IDDispersione)("Parete_AltezzaNetta")

                                            .VuotoPerPieno.ZNR += dizionarioDisp("Pareti")(curDispersione.IDDispersione)("Parete_VuotoperPieno")
                                        End With
                                    End If
                                    ' Verso_Edificio_Confinante_Riscaldato takes prog as its
                                    ' argument. It is checked even when Verso_ZNR was True,
                                    ' because the two If blocks are separate.
                                    If curDispersione.Verso_Edificio_Confinante_Riscaldato(prog) = True Then
                                        With PareteQTO
                                            .SupTotLorda.Confinante += curDispersione.AreaLorda
                                            .SupTotNetta.Confinante += curDispersione.AreaAlNetto
                                            .SupTotLordaNA.Confinante += curDispersione.AreaNetta
                                            .SupTotNettaNA.Confinante += curDispersione.AreaAlNetto - curDispersione.AreaDetratta

                                            .LTotLorda.Confinante += dizionarioDisp("Pareti")(curDispersione.IDDispersione)("Parete_LunghezzaLorda")
                                            .LTotNetta.Confinante += dizionarioDisp("Pareti")(curDispersione.IDDispersione)("Parete_LunghezzaNetta")

                                            .HLorda.Confinante += dizionarioDisp("Pareti")(curDispersione.IDDispersione)("Parete_AltezzaLorda")
                                            .HNetta.Confinante += dizionarioDisp("Pareti")(curDispersione.IDDispersione)("Parete_AltezzaNetta")

                                            .VuotoPerPieno.Confinante += dizionarioDisp("Pareti")(curDispersione.IDDispersione)("Parete_VuotoperPieno")
                                        End With
                                    End If
                                End If
                            End If
                        End If

                    ' Floor records feed PavimentoQTO with the same four areas as walls plus gross
                    ' and net perimeters. Floors have no compass split, even when Verso is
                    ' esterno.
                    Case curDispersione.Codice.ToLower.StartsWith("pv") 'Pavimento
                        If curDispersione.Verso.ToLower = "esterno" Then
                            With PavimentoQTO
                                .SupTotLorda.Esterno += curDispersione.AreaLorda
                                .SupTotNetta.Esterno += curDispersione.AreaAlNetto
                                .SupTotLordaNA.Esterno += curDispersione.AreaNetta
                                .SupTotNettaNA.Esterno += curDispersione.AreaAlNetto - curDispersione.AreaDetratta

                                ' Perimeters come from the "Pavimenti" entry for the record's
                                ' IDDispersione, under the keys Pavimento_PerimetroLordo and
                                ' Pavimento_PerimetroNetto.
                                .PerTotLordo.Esterno += dizionarioDisp("Pavimenti")(curDispersione.IDDispersione)("Pavimento_PerimetroLordo")
                                .PerTotNetto.Esterno += dizionarioDisp("Pavimenti")(curDispersione.IDDispersione)("Pavimento_PerimetroNetto")

                            End With
                        Else
                            ' Interior floors, under either interior Verso value, are summed into
                            ' one Interno bucket, together with their two perimeters.
                            If curDispersione.Verso.ToLower = "interno" OrElse curDispersione.Verso.ToLower = "locale interno alla zona" Then
                                With PavimentoQTO
                                    .SupTotLorda.Interno += curDispersione.AreaLorda
                                    .SupTotNetta.Interno += curDispersione.AreaAlNetto
                                    .SupTotLordaNA.Interno += curDispersione.AreaNetta
                                    .SupTotNettaNA.Interno += curDispersione.AreaAlNetto - curDispersione.AreaDetratta

                                    .PerTotLordo.Interno += dizionarioDisp("Pavimenti")(curDispersione.IDDispersione)("Pavimento_PerimetroLordo")
                                    .PerTotNetto.Interno += dizionarioDisp("Pavimenti")(curDispersione.IDDispersione)("Pavimento_PerimetroNetto")
                                End With
                            Else
                                ' A floor on the ground follows the same area rule. For example,
                                ' AreaAlNetto 40 with AreaDetratta 0 adds 40 to both SupTotNetta
                                ' and SupTotNettaNA.
                                If curDispersione.Verso.ToLower = "terreno" Then
                                    With PavimentoQTO
                                        .SupTotLorda.Terreno += curDispersione.AreaLorda
                                        .SupTotNetta.Terreno += curDispersione.AreaAlNetto
                                        .SupTotLordaNA.Terreno += curDispersione.AreaNetta
                                        .SupTotNettaNA.Terreno += curDispersione.AreaAlNetto - curDispersione.AreaDetratta

                                        .PerTotLordo.Terreno += dizionarioDisp("Pavimenti")(curDispersione.IDDispersione)("Pavimento_PerimetroLordo")
                                        .PerTotNetto.Terreno += dizionarioDisp("Pavimenti")(curDispersione.IDDispersione)("Pavimento_PerimetroNetto")
                                    End With
                                Else
                                    ' As with walls, ZNR and Confinante are separate tests, so a
                                    ' floor meeting both flags is added to both buckets.
                                    If curDispersione.Verso_ZNR = True Then
                                        With PavimentoQTO
                                            .SupTotLorda.ZNR += curDispersione.AreaLorda
                                            .SupTotNetta.ZNR += curDispersione.AreaAlNetto
                                            .SupTotLordaNA.ZNR += curDispersione.AreaNetta
                                            .SupTotNettaNA.ZNR += curDispersione.AreaAlNetto - curDispersione.AreaDetratta

                                            .PerTotLordo.ZNR += dizionarioDisp("Pavimenti")(curDispersione.IDDispersione)("Pavimento_PerimetroLordo")
                                            .PerTotNetto.ZNR += dizionarioDisp("Pavimenti")(curDispersione.IDDispersione)("Pavimento_PerimetroNetto")
                                        End With
                                    End If
                                    If curDispersione.Verso_Edificio_Confinante_Riscaldato(prog) = True Then
                                        With PavimentoQTO
                                            .SupTotLorda.Confinante += curDispersione.AreaLorda
                                            .SupTotNetta.Confinante += curDispersione.AreaAlNetto
                                            .SupTotLordaNA.Confinante += curDispersione.AreaNetta
                                            .SupTotNettaNA.Confinante += curDispersione.AreaAlNetto - curDispersione.AreaDetratta

                                            .PerTotLordo.Confinante += dizionarioDisp("Pavimenti")(curDispersione.IDDispersione)("Pavimento_PerimetroLordo")
                                            .PerTotNetto.Confinante += dizionarioDisp("Pavimenti")(curDispersione.IDDispersione)("Pavimento_PerimetroNetto")
                                        End With
                                    End If
                                End If
                            End If
                        End If

                    ' Ceiling records go to the accumulator declared as SoffPavCopQTO, which is
                    ' stored under "Soffitti". Their perimeters are read from the "Soffitti" table
                    ' with the Soffitto_ keys.
                    Case curDispersione.Codice.ToLower.StartsWith("so") 'Soffitto
                        If curDispersione.Verso.ToLower = "esterno" Then
                            With SoffPavCopQTO
                                .SupTotLorda.Esterno += curDispersione.AreaLorda
                                .SupTotNetta.Esterno += curDispersione.AreaAlNetto
                                .SupTotLordaNA.Esterno += curDispersione.AreaNetta
                                .SupTotNettaNA.Esterno += curDispersione.AreaAlNetto - curDispersione.AreaDetratta

                                .PerTotLordo.Esterno += dizionarioDisp("Soffitti")(curDispersione.IDDispersione)("Soffitto_PerimetroLordo")
                                .PerTotNetto.Esterno += dizionarioDisp("Soffitti")(curDispersione.IDDispersione)("Soffitto_PerimetroNetto")

                            End With
                        Else
                            ' Interior ceilings follow the same two-value Verso test as walls and
                            ' floors and land in Interno.
                            If curDispersione.Verso.ToLower = "interno" OrElse curDispersione.Verso.ToLower = "locale interno alla zona" Then
                                With SoffPavCopQTO
                                    .SupTotLorda.Interno += curDispersione.AreaLorda
                                    .SupTotNetta.Interno += curDispersione.AreaAlNetto
                                    .SupTotLordaNA.Interno += curDispersione.AreaNetta
                                    .SupTotNettaNA.Interno += curDispersione.AreaAlNetto - curDispersione.AreaDetratta

                                    .PerTotLordo.Interno += dizionarioDisp("Soffitti")(curDispersione.IDDispersione)("Soffitto_PerimetroLordo")
                                    .PerTotNetto.Interno += dizionarioDisp("Soffitti")(curDispersione.IDDispersione)("Soffitto_PerimetroNetto")
                                End With
                            Else
                                ' Ceilings against the ground land in Terreno, with the same four
                                ' areas and two perimeters.
                                If curDispersione.Verso.ToLower = "terreno" Then
                                    With SoffPavCopQTO
                                        .SupTotLorda.Terreno += curDispersione.AreaLorda
                                        .SupTotNetta.Terreno += curDispersione.AreaAlNetto
                                        .SupTotLordaNA.Terreno += curDispersione.AreaNetta
                                        .SupTotNettaNA.Terreno += curDispersione.AreaAlNetto - curDispersione.AreaDetratta

                                        .PerTotLordo.Terreno += dizionarioDisp("Soffitti")(curDispersione.IDDispersione)("Soffitto_PerimetroLordo")
                                        .PerTotNetto.Terreno += dizionarioDisp("Soffitti")(curDispersione.IDDispersione)("Soffitto_PerimetroNetto")
                                    End With
                                Else
                                    ' Other ceilings are checked against both flags in turn, and
                                    ' each flag that is True adds a full set of totals.
                                    If curDispersione.Verso_ZNR = True Then
                                        With SoffPavCopQTO
                                            .SupTotLorda.ZNR += curDispersione.AreaLorda
                                            .SupTotNetta.ZNR += curDispersione.AreaAlNetto
                                            .SupTotLordaNA.ZNR += curDispersione.AreaNetta
                                            .SupTotNettaNA.ZNR += curDispersione.AreaAlNetto - curDispersione.AreaDetratta

                                            .PerTotLordo.ZNR += dizionarioDisp("Soffitti")(curDispersione.IDDispersione)("Soffitto_PerimetroLordo")
                                            .PerTotNetto.ZNR += dizionarioDisp("Soffitti")(curDispersione.IDDispersione)("Soffitto_PerimetroNetto")
                                        End With
                                    End If
                                    If curDispersione.Verso_Edificio_Confinante_Riscaldato(prog) = True Then
                                        With SoffPavCopQTO
                                            .SupTotLorda.Confinante += curDispersione.AreaLorda
                                            .SupTotNetta.Confinante += curDispersione.AreaAlNetto
                                            .SupTotLordaNA.Confinante += curDispersione.AreaNetta
                                            .SupTotNettaNA.Confinante += curDispersione.AreaAlNetto - curDispersione.AreaDetratta

                                            .PerTotLordo.Confinante += dizionarioDisp("Soffitti")(curDispersione.IDDispersione)("Soffitto_PerimetroLordo")
                                            .PerTotNetto.Confinante += dizionarioDisp("Soffitti")(curDispersione.IDDispersione)("Soffitto_PerimetroNetto")
                                        End With
                                    End If
                                End If
                            End If
                        End If

                    ' Roof records count only when Verso is esterno. The Else branch is empty, so
                    ' roofs facing inside, the ground or other zones add nothing, and roofs get no
                    ' compass split.
                    Case curDispersione.Codice.ToLower.StartsWith("co") 'Copertura
                        If curDispersione.Verso.ToLower = "esterno" Then
                            With CoperturaQTO
                                .SupTotLorda.Esterno += curDispersione.AreaLorda
                                .SupTotNetta.Esterno += curDispersione.AreaAlNetto
                                .SupTotLordaNA.Esterno += curDispersione.AreaNetta
                                .SupTotNettaNA.Esterno += curDispersione.AreaAlNetto - curDispersione.AreaDetratta
                                ' Roof perimeters receive 0.0 and are never read from
                                ' dizionarioDisp, so PerTotLordo and PerTotNetto of CoperturaQTO
                                ' keep whatever value they start with.
                                .PerTotLordo.Esterno += 0.0
                                .PerTotNetto.Esterno += 0.0
                            End With
                        Else

                        End If

                    ' Door records feed PortaQTO with a count, an area and edge lengths. Every
                    ' measure except SupTot comes from the "Porte" entry for IDDispersione.
                    Case curDispersione.Codice.ToLower.StartsWith("po") 'Porta
                        If curDispersione.Verso.ToLower = "esterno" Then
                            With PortaQTO
                                ' Quantità adds Porta_Numero, so one record can stand for several
                                ' doors.
                                .Quantità.Esterno += dizionarioDisp("Porte")(curDispersione.IDDispersione)("Porta_Numero")
                                ' SupTot takes only AreaLorda; doors have no net or deducted area
                                ' totals.
                                .SupTot.Esterno += curDispersione.AreaLorda
                                ' LArchitravi and LSoglia each add Porta_Larghezza once per
                                ' record, without multiplying by Porta_Numero. A record of 2 doors
                                ' 0.9 wide adds 0.9 to each of them.
                                .LArchitravi.Esterno += dizionarioDisp("Porte")(curDispersione.IDDispersione)("Porta_Larghezza")
                                ' AArchitravi receives 0.0 in every bucket, so it keeps its
                                ' starting value.
                                .AArchitravi.Esterno += 0.0
                                ' Intradosso is the perimeter of one opening, twice the width plus
                                ' twice the height. A door 0.9 wide and 2.1 high adds 1.8 + 4.2 =
                                ' 6.0, again once per record.
                                .Intradosso.Esterno += dizionarioDisp("Porte")(curDispersione.IDDispersione)("Porta_Larghezza") * 2 + dizionarioDisp("Porte")(curDispersione.IDDispersione)("Porta_Altezza") * 2
                                ' Imbotte adds Porta_Imbotte exactly as stored in the table.
                                .Imbotte.Esterno += dizionarioDisp("Porte")(curDispersione.IDDispersione)("Porta_Imbotte")
                                .LSoglia.Esterno += dizionarioDisp("Porte")(curDispersione.IDDispersione)("Porta_Larghezza")
                                ' External doors are then repeated into one compass bucket with
                                ' the same seven fields. Each door Esterno total therefore equals
                                ' the sum of its compass buckets plus doors with "-" or an
                                ' unlisted direction.
                                Select Case curDispersione.Direzione
                                    Case "N" 'N
                                        .Quantità.N += dizionarioDisp("Porte")(curDispersione.IDDispersione)("Porta_Numero")
                                        .SupTot.N += curDispersione.AreaLorda
                                        .LArchitravi.N += dizionarioDisp("Porte")(curDispersione.IDDispersione)("Porta_Larghezza")
                                        .AArchitravi.N += 0.0
                                        .Intradosso.N += dizionarioDisp("Porte")(curDispersione.IDDispersione)("Porta_Larghezza") * 2 + dizionarioDisp("Porte")(curDispersione.IDDispersione)("Porta_Altezza") * 2
                                        .Imbotte.N += dizionarioDisp("Porte")(curDispersione.IDDispersione)("Porta_Imbotte")
                                        .LSoglia.N += dizionarioDisp("Porte")(curDispersione.IDDispersione)("Porta_Larghezza")
                                    Case "S" 'S
                                        .Quantità.S += dizionarioDisp("Porte")(curDispersione.IDDispersione)("Porta_Numero")
                                        .SupTot.S += curDispersione.AreaLorda
                                        .LArchitravi.S += dizionarioDisp("Porte")(curDispersione.IDDispersione)("Porta_Larghezza")
                                        .AArchitravi.S += 0.0
                                        .Intradosso.S += dizionarioDisp("Porte")(curDispersione.IDDispersione)("Porta_Larghezza") * 2 + dizionarioDisp("Porte")(curDispersione.IDDispersione)("Porta_Altezza") * 2
                                        .Imbotte.S += dizionarioDisp("Porte")(curDispersione.IDDispersione)("Porta_Imbotte")
                                        .LSoglia.S += dizionarioDisp("Porte")(curDispersione.IDDispersione)("Porta_Larghezza")
                                    Case "W" 'W
                                        .Quantità.W += dizionarioDisp("Porte")(curDispersione.IDDispersione)("Porta_Numero")
                                        .SupTot.W += curDispersione.AreaLorda
                                        .LArchitravi.W += dizionarioDisp("Porte")(curDispersione.IDDispersione)("Porta_Larghezza")
                                        .AArchitravi.W += 0.0
                                        .Intradosso.W += dizionarioDisp("Porte")(curDispersione.IDDispersione)("Porta_Larghezza") * 2 + dizionarioDisp("Porte")(curDispersione.IDDispersione)("Porta_Altezza") * 2
                                        .Imbotte.W += dizionarioDisp("Porte")(curDispersione.IDDispersione)("Porta_Imbotte")
                                        .LSoglia.W += dizionarioDisp("Porte")(curDispersione.IDDispersione)("Porta_Larghezza")
                                    Case "E" 'E
                                        .Quantità.E += dizionarioDisp("Porte")(curDispersione.IDDispersione)("Porta_Numero")
                                        .SupTot.E += curDispersione.AreaLorda
                                        .LArchitravi.E += dizionarioDisp("Porte")(curDispersione.IDDispersione)("Porta_Larghezza")
                                        .AArchitravi.E += 0.0
                                        .Intradosso.E += dizionarioDisp("Porte")(curDispersione.IDDispersione)("Porta_Larghezza") * 2 + dizionarioDisp("Porte")(curDispersione.IDDispersione)("Porta_Altezza") * 2
                                        .Imbotte.E += dizionarioDisp("Porte")(curDispersione.IDDispersione)("Porta_Imbotte")
                                        .LSoglia.E += dizionarioDisp("Porte")(curDispersione.IDDispersione)("Porta_Larghezza")
                                    Case "NE" 'NE
                                        .Quantità.NE += dizionarioDisp("Porte")(curDispersione.IDDispersione)("Porta_Numero")
                                        .SupTot.NE += curDispersione.AreaLorda
                                        .LArchitravi.NE += dizionarioDisp("Porte")(curDispersione.IDDispersione)("Porta_Larghezza")
                                        .AArchitravi.NE += 0.0
                                        .Intradosso.NE += dizionarioDisp("Porte")(curDispersione.IDDispersione)("Porta_Larghezza") * 2 + dizionarioDisp("Porte")(curDispersione.IDDispersione)("Porta_Altezza") * 2
                                        .Imbotte.NE += dizionarioDisp("Porte")(curDispersione.IDDispersione)("Porta_Imbotte")
                                        .LSoglia.NE += dizionarioDisp("Porte")(curDispersione.IDDispersione)("Porta_Larghezza")
                                    Case "NW" 'NW
                                        .Quantità.NW += dizionarioDisp("Porte")(curDispersione.IDDispersione)("Porta_Numero")
                                        .SupTot.NW += curDispersione.AreaLorda
                                        .LArchitravi.NW += dizionarioDisp("Porte")(curDispersione.IDDispersione)("Porta_Larghezza")
                                        .AArchitravi.NW += 0.0
                                        .Intradosso.NW += dizionarioDisp("Porte")(curDispersione.IDDispersione)("Porta_Larghezza") * 2 + dizionarioDisp("Porte")(curDispersione.IDDispersione)("Porta_Altezza") * 2
                                        .Imbotte.NW += dizionarioDisp("Porte")(curDispersione.IDDispersione)("Porta_Imbotte")
                                        .LSoglia.NW += dizionarioDisp("Porte")(curDispersione.IDDispersione)("Porta_Larghezza")
                                    Case "SE" 'SE
                                        .Quantità.SE += dizionarioDisp("Porte")(curDispersione.IDDispersione)("Porta_Numero")
                                        .SupTot.SE += curDispersione.AreaLorda
                                        .LArchitravi.SE += dizionarioDisp("Porte")(curDispersione.IDDispersione)("Porta_Larghezza")
                                        .AArchitravi.SE += 0.0
                                        .Intradosso.SE += dizionarioDisp("Porte")(curDispersione.IDDispersione)("Porta_Larghezza") * 2 + dizionarioDisp("Porte")(curDispersione.IDDispersione)("Porta_Altezza") * 2
                                        .Imbotte.SE += dizionarioDisp("Porte")(curDispersione.IDDispersione)("Porta_Imbotte")
                                        .LSoglia.SE += dizionarioDisp("Porte")(curDispersione.IDDispersione)("Porta_Larghezza")
                                    Case "SW" 'SW
                                        .Quantità.SW += dizionarioDisp("Porte")(curDispersione.IDDispersione)("Porta_Numero")
                                        .SupTot.SW += curDispersione.AreaLorda
                                        .LArchitravi.SW += dizionarioDisp("Porte")(curDispersione.IDDispersione)("Porta_Larghezza")
                                        .AArchitravi.SW += 0.0
                                        .Intradosso.SW += dizionarioDisp("Porte")(curDispersione.IDDispersione)("Porta_Larghezza") * 2 + dizionarioDisp("Porte")(curDispersione.IDDispersione)("Porta_Altezza") * 2
                                        .Imbotte.SW += dizionarioDisp("Porte")(curDispersione.IDDispersione)("Porta_Imbotte")
                                        .LSoglia.SW += dizionarioDisp("Porte")(curDispersione.IDDispersione)("Porta_Larghezza")

                                    ' A door with Direzione "-" stays in Esterno only.
                                    Case "-"
                                End Select
                            End With
                        Else
                            ' Interior doors, under either interior Verso value, go to Interno
                            ' with the same seven fields and no direction split.
                            If curDispersione.Verso.ToLower = "interno" OrElse curDispersione.Verso.ToLower = "locale interno alla zona" Then
                                With PortaQTO
                                    .Quantità.Interno += dizionarioDisp("Porte")(curDispersione.IDDispersione)("Porta_Numero")
                                    .SupTot.Interno += curDispersione.AreaLorda
                                    .LArchitravi.Interno += dizionarioDisp("Porte")(curDispersione.IDDispersione)("Porta_Larghezza")
                                    .AArchitravi.Interno += 0.0
                                    .Intradosso.Interno += dizionarioDisp("Porte")(curDispersione.IDDispersione)("Porta_Larghezza") * 2 + dizionarioDisp("Porte")(curDispersione.IDDispersione)("Porta_Altezza") * 2
                                    .Imbotte.Interno += dizionarioDisp("Porte")(curDispersione.IDDispersione)("Porta_Imbotte")
                                    .LSoglia.Interno += dizionarioDisp("Porte")(curDispersione.IDDispersione)("Porta_Larghezza")
                                End With
                            Else
                                ' Doors against the ground land in Terreno.
                                If curDispersione.Verso.ToLower = "terreno" Then
                                    With PortaQTO
                                        .Quantità.Terreno += dizionarioDisp("Porte")(curDispersione.IDDispersione)("Porta_Numero")
                                        .SupTot.Terreno += curDispersione.AreaLorda
                                        .LArchitravi.Terreno += dizionarioDisp("Porte")(curDispersione.IDDispersione)("Porta_Larghezza")
                                        .AArchitravi.Terreno += 0.0
                                        .Intradosso.Terreno += dizionarioDisp("Porte")(curDispersione.IDDispersione)("Porta_Larghezza") * 2 + dizionarioDisp("Porte")(curDispersione.IDDispersione)("Porta_Altezza") * 2
                                        .Imbotte.Terreno += dizionarioDisp("Porte")(curDispersione.IDDispersione)("Porta_Imbotte")
                                        .LSoglia.Terreno += dizionarioDisp("Porte")(curDispersione.IDDispersione)("Porta_Larghezza")
                                    End With
                                Else
                                    ' For other doors, ZNR and Confinante are tested separately,
                                    ' so one door record can raise Quantità in both buckets.
                                    If curDispersione.Verso_ZNR = True Then
                                        With PortaQTO
                                            .Quantità.ZNR += dizionarioDisp("Porte")(curDispersione.IDDispersione)("Porta_Numero")
                                            .SupTot.ZNR += curDispersione.AreaLorda
                                            .LArchitravi.ZNR += dizionarioDisp("Porte")(curDispersione.IDDispersione)("Porta_Larghezza")
                                            .AArchitravi.ZNR += 0.0
                                            .Intradosso.ZNR += dizionarioDisp("Porte")(curDispersione.IDDispersione)("Porta_Larghezza") * 2 + dizionarioDisp("Porte")(curDispersione.IDDispersione)("Porta_Altezza") * 2
                                            .Imbotte.ZNR += dizionarioDisp("Porte")(curDispersione.IDDispersione)("Porta_Imbotte")
                                            .LSoglia.ZNR += dizionarioDisp("Porte")(curDispersione.IDDispersione)("Porta_Larghezza")
                                        End With
                                    End If
                                    If curDispersione.Verso_Edificio_Confinante_Riscaldato(prog) = True Then
                                        With PortaQTO
                                            .Quantità.Confinante += dizionarioDisp("Porte")(curDispersione.IDDispersione)("Porta_Numero")
                                            .SupTot.Confinante += curDispersione.AreaLorda
                                            .LArchitravi.Confinante += dizionarioDisp("Porte")(curDispersione.IDDispersione)("Porta_Larghezza")
                                            .AArchitravi.Confinante += 0.0
                                            .Intradosso.Confinante += dizionarioDisp("Porte")(curDispersione.IDDispersione)("Porta_Larghezza") * 2 + dizionarioDisp("Porte")(curDispersione.IDDispersione)("Porta_Altezza") * 2
                                            .Imbotte.Confinante += dizionarioDisp("Porte")(curDispersione.IDDispersione)("Porta_Imbotte")
                                            .LSoglia.Confinante += dizionarioDisp("Porte")(curDispersione.IDDispersione)("Porta_Larghezza")
                                        End With
                                    End If
                                End If
                            End If
                        End If

                    ' Window records, with prefix se, feed FinestraQTO. Unlike doors, the counts
                    ' of lintels and sills and their lengths scale with the numbers stored for
                    ' each record.
                    Case curDispersione.Codice.ToLower.StartsWith("se") 'Serramento
                        If curDispersione.Verso.ToLower = "esterno" Then
                            With FinestraQTO
                                ' Quantità and NArchitravi both add Serramento_Numero, so the two
                                ' rise together in every bucket.
                                .Quantità.Esterno += dizionarioDisp("Serramenti")(curDispersione.IDDispersione)("Serramento_Numero")
                                .SupTot.Esterno += curDispersione.AreaLorda
                                ' NArchitravi rises by Serramento_Numero, and LArchitravi adds the
                                ' width times that count. A record of 3 windows 1.2 wide adds 3
                                ' lintels and 3.6 of lintel length.
                                .NArchitravi.Esterno += dizionarioDisp("Serramenti")(curDispersione.IDDispersione)("Serramento_Numero")
                                .LArchitravi.Esterno += dizionarioDisp("Serramenti")(curDispersione.IDDispersione)("Serramento_Larghezza") * dizionarioDisp("Serramenti")(curDispersione.IDDispersione)("Serramento_Numero")
                                ' Imbotte receives 0.0, while the stored Serramento_Imbotte goes
                                ' to AImbotte instead.
                                .Imbotte.Esterno += 0.0
                                .AImbotte.Esterno += dizionarioDisp("Serramenti")(curDispersione.IDDispersione)("Serramento_Imbotte")
                                ' NDavanzali counts sills from Serramento_Davanzale_Numero, a
                                ' field separate from the window count. For example, 3 windows
                                ' with 2 sills, 1.2 wide, add 3 to NArchitravi and 3.6 to
                                ' LArchitravi, but 2 to NDavanzali and 2.4 to LDavanzali.
                                .NDavanzali.Esterno += dizionarioDisp("Serramenti")(curDispersione.IDDispersione)("Serramento_Davanzale_Numero")
                                ' Sill length is the window width times Serramento_Davanzale_Numero.
                                .LDavanzali.Esterno += dizionarioDisp("Serramenti")(curDispersione.IDDispersione)("Serramento_Larghezza") * dizionarioDisp("Serramenti")(curDispersione.IDDispersione)("Serramento_Davanzale_Numero")
                                ' External windows repeat all eight fields into one compass
                                ' bucket, so the same Esterno-equals-compass-sum rule holds as for
                                ' walls and doors.
                                Select Case curDispersione.Direzione
                                    Case "N" 'N
                                        .Quantità.N += dizionarioDisp("Serramenti")(curDispersione.IDDispersione)("Serramento_Numero")
                                        .SupTot.N += curDispersione.AreaLorda
                                        .NArchitravi.N += dizionarioDisp("Serramenti")(curDispersione.IDDispersione)("Serramento_Numero")
                                        .LArchitravi.N += dizionarioDisp("Serramenti")(curDispersione.IDDispersione)("Serramento_Larghezza") * dizionarioDisp("Serramenti")(curDispersione.IDDispersione)("Serramento_Numero")
                                        .Imbotte.N += 0.0
                                        .AImbotte.N += dizionarioDisp("Serramenti")(curDispersione.IDDispersione)("Serramento_Imbotte")
                                        .NDavanzali.N += dizionarioDisp("Serramenti")(curDispersione.IDDispersione)("Serramento_Davanzale_Numero")
                                        .LDavanzali.N += dizionarioDisp("Serramenti")(curDispersione.IDDispersione)("Serramento_Larghezza") * dizionarioDisp("Serramenti")(curDispersione.IDDispersione)("Serramento_Davanzale_Numero")
                                    Case "S" 'S
                                        .Quantità.S += dizionarioDisp("Serramenti")(curDispersione.IDDispersione)("Serramento_Numero")
                                        .SupTot.S += curDispersione.AreaLorda
                                        .NArchitravi.S += dizionarioDisp("Serramenti")(curDispersione.IDDispersione)("Serramento_Numero")
                                        .LArchitravi.S += dizionarioDisp("Serramenti")(curDispersione.IDDispersione)("Serramento_Larghezza") * dizionarioDisp("Serramenti")(curDispersione.IDDispersione)("Serramento_Numero")
                                        .Imbotte.S += 0.0
                                        .AImbotte.S += dizionarioDisp("Serramenti")(curDispersione.IDDispersione)("Serramento_Imbotte")
                                        .NDavanzali.S += dizionarioDisp("Serramenti")(curDispersione.IDDispersione)("Serramento_Davanzale_Numero")
                                        .LDavanzali.S += dizionarioDisp("Serramenti")(curDispersione.IDDispersione)("Serramento_Larghezza") * dizionarioDisp("Serramenti")(curDispersione.IDDispersione)("Serramento_Davanzale_Numero")
                                    Case "W" 'W
                                        .Quantità.W += dizionarioDisp("Serramenti")(curDispersione.IDDispersione)("Serramento_Numero")
                                        .SupTot.W += curDispersione.AreaLorda
                                        .NArchitravi.W += dizionarioDisp("Serramenti")(curDispersione.IDDispersione)("Serramento_Numero")
                                        .LArchitravi.W += dizionarioDisp("Serramenti")(curDispersione.IDDispersione)("Serramento_Larghezza") * dizionarioDisp("Serramenti")(curDispersione.IDDispersione)("Serramento_Numero")
                                        .Imbotte.W += 0.0
                                        .AImbotte.W += dizionarioDisp("Serramenti")(curDispersione.IDDispersione)("Serramento_Imbotte")
                                        .NDavanzali.W += dizionarioDisp("Serramenti")(curDispersione.IDDispersione)("Serramento_Davanzale_Numero")
                                        .LDavanzali.W += dizionarioDisp("Serramenti")(curDispersione.IDDispersione)("Serramento_Larghezza") * dizionarioDisp("Serramenti")(curDispersione.IDDispersione)("Serramento_Davanzale_Numero")
                                    Case "E" 'E
                                        .Quantità.E += dizionarioDisp("Serramenti")(curDispersione.IDDispersione)("Serramento_Numero")
                                        .SupTot.E += curDispersione.AreaLorda
                                        .NArchitravi.E += dizionarioDisp("Serramenti")(curDispersione.IDDispersione)("Serramento_Numero")
                                        .LArchitravi.E += dizionarioDisp("Serramenti")(curDispersione.IDDispersione)("Serramento_Larghezza") * dizionarioDisp("Serramenti")(curDispersione.IDDispersione)("Serramento_Numero")
                                        .Imbotte.E += 0.0
                                        .AImbotte.E += dizionarioDisp("Serramenti")(curDispersione.IDDispersione)("Serramento_Imbotte")
                                        .NDavanzali.E += dizionarioDisp("Serramenti")(curDispersione.IDDispersione)("Serramento_Davanzale_Numero")
                                        .LDavanzali.E += dizionarioDisp("Serramenti")(curDispersione.IDDispersione)("Serramento_Larghezza") * dizionarioDisp("Serramenti")(curDispersione.IDDispersione)("Serramento_Davanzale_Numero")
                                    Case "NE" 'NE
                                        .Quantità.NE += dizionarioDisp("Serramenti")(curDispersione.IDDispersione)("Serramento_Numero")
                                        .SupTot.NE += curDispersione.AreaLorda
                                        .NArchitravi.NE += dizionarioDisp("Serramenti")(curDispersione.IDDispersione)("Serramento_Numero")
                                        .LArchitravi.NE += dizionarioDisp("Serramenti")(curDispersione.IDDispersione)("Serramento_Larghezza") * dizionarioDisp("Serramenti")(curDispersione.IDDispersione)("Serramento_Numero")
                                        .Imbotte.NE += 0.0
                                        .AImbotte.NE += dizionarioDisp("Serramenti")(curDispersione.IDDispersione)("Serramento_Imbotte")
                                        .NDavanzali.NE += dizionarioDisp("Serramenti")(curDispersione.IDDispersione)("Serramento_Davanzale_Numero")
                                        .LDavanzali.NE += dizionarioDisp("Serramenti")(curDispersione.IDDispersione)("Serramento_Larghezza") * dizionarioDisp("Serramenti")(curDispersione.IDDispersione)("Serramento_Davanzale_Numero")
                                    Case "NW" 'NW
                                        .Quantità.NW += dizionarioDisp("Serramenti")(curDispersione.IDDispersione)("Serramento_Numero")
                                        .SupTot.NW += curDispersione.AreaLorda
                                        .NArchitravi.NW += dizionarioDisp("Serramenti")(curDispersione.IDDispersione)("Serramento_Numero")
                                        .LArchitravi.NW += dizionarioDisp("Serramenti")(curDispersione.IDDispersione)("Serramento_Larghezza") * dizionarioDisp("Serramenti")(curDispersione.IDDispersione)("Serramento_Numero")
                                        .Imbotte.NW += 0.0
                                        .AImbotte.NW += dizionarioDisp("Serramenti")(curDispersione.IDDispersione)("Serramento_Imbotte")
                                        .NDavanzali.NW += dizionarioDisp("Serramenti")(curDispersione.IDDispersione)("Serramento_Davanzale_Numero")
                                        .LDavanzali.NW += dizionarioDisp("Serramenti")(curDispersione.IDDispersione)("Serramento_Larghezza") * dizionarioDisp("Serramenti")(curDispersione.IDDispersione)("Serramento_Davanzale_Numero")
                                    Case "SE" 'SE
                                        .Quantità.SE += dizionarioDisp("Serramenti")(curDispersione.IDDispersione)("Serramento_Numero")
                                        .SupTot.SE += curDispersione.AreaLorda
                                        .NArchitravi.SE += dizionarioDisp("Serramenti")(curDispersione.IDDispersione)("Serramento_Numero")
                                        .LArchitravi.SE += dizionarioDisp("Serramenti")(curDispersione.IDDispersione)("Serramento_Larghezza") * dizionarioDisp("Serramenti")(curDispersione.IDDispersione)("Serramento_Numero")
                                        .Imbotte.SE += 0.0
                                        .AImbotte.SE += dizionarioDisp("Serramenti")(curDispersione.IDDispersione)("Serramento_Imbotte")
                                        .NDavanzali.SE += dizionarioDisp("Serramenti")(curDispersione.IDDispersione)("Serramento_Davanzale_Numero")
                                        .LDavanzali.SE += dizionarioDisp("Serramenti")(curDispersione.IDDispersione)("Serramento_Larghezza") * dizionarioDisp("Serramenti")(curDispersione.IDDispersione)("Serramento_Davanzale_Numero")
                                    Case "SW" 'SW
                                        .Quantità.SW += dizionarioDisp("Serramenti")(curDispersione.IDDispersione)("Serramento_Numero")
                                        .SupTot.SW += curDispersione.AreaLorda
                                        .NArchitravi.SW += dizionarioDisp("Serramenti")(curDispersione.IDDispersione)("Serramento_Numero")
                                        .LArchitravi.SW += dizionarioDisp("Serramenti")(curDispersione.IDDispersione)("Serramento_Larghezza") * dizionarioDisp("Serramenti")(curDispersione.IDDispersione)("Serramento_Numero")
                                        .Imbotte.SW += 0.0
                                        .AImbotte.SW += dizionarioDisp("Serramenti")(curDispersione.IDDispersione)("Serramento_Imbotte")
                                        .NDavanzali.SW += dizionarioDisp("Serramenti")(curDispersione.IDDispersione)("Serramento_Davanzale_Numero")
                                        .LDavanzali.SW += dizionarioDisp("Serramenti")(curDispersione.IDDispersione)("Serramento_Larghezza") * dizionarioDisp("Serramenti")(curDispersione.IDDispersione)("Serramento_Davanzale_Numero")
                                    ' A window with Direzione "-" stays in Esterno only.
                                    Case "-"
                                End Select
                            End With
                        Else
                            ' Interior windows are not split by direction, and they use the same
                            ' width-times-count lengths.
                            If curDispersione.Verso.ToLower = "interno" OrElse curDispersione.Verso.ToLower = "locale interno alla zona" Then
                                With FinestraQTO
                                    .Quantità.Interno += dizionarioDisp("Serramenti")(curDispersione.IDDispersione)("Serramento_Numero")
                                    .SupTot.Interno += curDispersione.AreaLorda
                                    .NArchitravi.Interno += dizionarioDisp("Serramenti")(curDispersione.IDDispersione)("Serramento_Numero")
                                    .LArchitravi.Interno += dizionarioDisp("Serramenti")(curDispersione.IDDispersione)("Serramento_Larghezza") * dizionarioDisp("Serramenti")(curDispersione.IDDispersione)("Serramento_Numero")
                                    .Imbotte.Interno += 0.0
                                    .AImbotte.Interno += dizionarioDisp("Serramenti")(curDispersione.IDDispersione)("Serramento_Imbotte")
                                    .NDavanzali.Interno += dizionarioDisp("Serramenti")(curDispersione.IDDispersione)("Serramento_Davanzale_Numero")
                                    .LDavanzali.Interno += dizionarioDisp("Serramenti")(curDispersione.IDDispersione)("Serramento_Larghezza") * dizionarioDisp("Serramenti")(curDispersione.IDDispersione)("Serramento_Davanzale_Numero")
                                End With
                            Else
                                ' Windows against the ground land in Terreno with the same eight
                                ' fields.
                                If curDispersione.Verso.ToLower = "terreno" Then
                                    With FinestraQTO
                                        .Quantità.Terreno += dizionarioDisp("Serramenti")(curDispersione.IDDispersione)("Serramento_Numero")
                                        .SupTot.Terreno += curDispersione.AreaLorda
                                        .NArchitravi.Terreno += dizionarioDisp("Serramenti")(curDispersione.IDDispersione)("Serramento_Numero")
                                        .LArchitravi.Terreno += dizionarioDisp("Serramenti")(curDispersione.IDDispersione)("Serramento_Larghezza") * dizionarioDisp("Serramenti")(curDispersione.IDDispersione)("Serramento_Numero")
                                        .Imbotte.Terreno += 0.0
                                        .AImbotte.Terreno += dizionarioDisp("Serramenti")(curDispersione.IDDispersione)("Serramento_Imbotte")
                                        .NDavanzali.Terreno += dizionarioDisp("Serramenti")(curDispersione.IDDispersione)("Serramento_Davanzale_Numero")
                                        .LDavanzali.Terreno += dizionarioDisp("Serramenti")(curDispersione.IDDispersione)("Serramento_Larghezza") * dizionarioDisp("Serramenti")(curDispersione.IDDispersione)("Serramento_Davanzale_Numero")
                                    End With
                                Else
                                    ' ZNR and Confinante are checked independently for windows
                                    ' too, so a window meeting both flags is counted twice across
                                    ' the two buckets.
                                    If curDispersione.Verso_ZNR = True Then
                                        With FinestraQTO
                                            .Quantità.ZNR += dizionarioDisp("Serramenti")(curDispersione.IDDispersione)("Serramento_Numero")
                                            .SupTot.ZNR += curDispersione.AreaLorda
                                            .NArchitravi.ZNR += dizionarioDisp("Serramenti")(curDispersione.IDDispersione)("Serramento_Numero")
                                            .LArchitravi.ZNR += dizionarioDisp("Serramenti")(curDispersione.IDDispersione)("Serramento_Larghezza") * dizionarioDisp("Serramenti")(curDispersione.IDDispersione)("Serramento_Numero")
                                            .Imbotte.ZNR += 0.0
                                            .AImbotte.ZNR += dizionarioDisp("Serramenti")(curDispersione.IDDispersione)("Serramento_Imbotte")
                                            .NDavanzali.ZNR += dizionarioDisp("Serramenti")(curDispersione.IDDispersione)("Serramento_Davanzale_Numero")
                                            .LDavanzali.ZNR += dizionarioDisp("Serramenti")(curDispersione.IDDispersione)("Serramento_Larghezza") * dizionarioDisp("Serramenti")(curDispersione.IDDispersione)("Serramento_Davanzale_Numero")
                                        End With
                                    End If
                                    If curDispersione.Verso_Edificio_Confinante_Riscaldato(prog) = True Then
                                        With FinestraQTO
                                            .Quantità.Confinante += dizionarioDisp("Serramenti")(curDispersione.IDDispersione)("Serramento_Numero")
                                            .SupTot.Confinante += curDispersione.AreaLorda
                                            .NArchitravi.Confinante += dizionarioDisp("Serramenti")(curDispersione.IDDispersione)("Serramento_Numero")
                                            .LArchitravi.Confinante += dizionarioDisp("Serramenti")(curDispersione.IDDispersione)("Serramento_Larghezza") * dizionarioDisp("Serramenti")(curDispersione.IDDispersione)("Serramento_Numero")
                                            .Imbotte.Confinante += 0.0
                                            .AImbotte.Confinante += dizionarioDisp("Serramenti")(curDispersione.IDDispersione)("Serramento_Imbotte")
                                            .NDavanzali.Confinante += dizionarioDisp("Serramenti")(curDispersione.IDDispersione)("Serramento_Davanzale_Numero")
                                            .LDavanzali.Confinante += dizionarioDisp("Serramenti")(curDispersione.IDDispersione)("Serramento_Larghezza") * dizionarioDisp("Serramenti")(curDispersione.IDDispersione)("Serramento_Davanzale_Numero")
                                        End With
                                    End If
                                End If
                            End If
                        End If

                End Select
            Next

            ' The accumulators are stored only after the loop, under fixed keys. The ceiling
            ' object SoffPavCopQTO goes under "Soffitti", and the window accumulator goes under
            ' "Finestre".
            VociTipologia.Add("Pareti", PareteQTO)
            VociTipologia.Add("Soffitti", SoffPavCopQTO)
            VociTipologia.Add("Pavimenti", PavimentoQTO)
            VociTipologia.Add("Coperture", CoperturaQTO)
            ' Readers of VociTipologia find doors under "Porte"; any element type whose branch
            ' never ran still gets its key, holding the totals the accumulator started with.
            VociTipologia.Add("Porte", PortaQTO)
            VociTipologia.Add("Finestre", FinestraQTO)

        End With

    End Sub

#End Region

End Class

End Namespace

' Builds grouped lists of building-envelope interventions from the drawn building model and stores
' them in the project's results. Each structure on each level becomes a clSostenibilita_Intervento
' record. Walls, windows, floors, roofs and ceilings each get an area, a specific cost and a total
' cost. Records whose grouping key matches are merged by summing count, area and cost, and
' statoDiFatto decides how fine that key is. The five groups are stored in RisultatiAnte, and
' their values are then appended to RisultatiPost.Interventi in a fixed order.
Imports Syncfusion.DocIO.DLS
Imports Syncfusion.DocIO
Imports System.Data.SqlServerCe
Imports System.Drawing.Printing
Imports Syncfusion.Windows.Forms

Imports WW.Math
Imports WW.Math.Geometry
Imports TERMOLOG.Archivi.Elementi


Imports WW.Cad.Model
Imports WW.Cad.Model.Entities
Imports WW.Cad.Drawing
Imports WW.Cad.IO
Imports WW.Math.Interpolation
Imports TERMOLOG.Strumenti.Programma
Imports TERMOLOG.IG
Imports TERMOLOG.Archivi
Imports SOSTENIBILITA.ProgettoSostenibilita


Partial Public Class frmMain
    Inherits Syncfusion.WinForms.Controls.SfForm



    ''' <summary>
    ''' When statoDiFatto is True, structures are grouped only by archive id; otherwise they are
    ''' also grouped by their chosen insulation, position and colour indexes (and ventilated-wall
    ''' flag for walls) or shading type for windows. Wall heights may be written back into the
    ''' structures as a side effect.
    ''' </summary>
    Public Sub Calcola_EstraiStrutture(statoDiFatto As Boolean)
        ' Any runtime error skips only the failing statement: a missing archive name, a descriptor
        ' with too few fields or a failed CInt leaves that field at its previous value and the
        ' loop carries on.
        On Error Resume Next
        Dim obj_comune As New TERMOLOG.Archivi.Elementi.Comune()
        obj_comune.RetrieveFromDb(ilProgetto.Comune, Nome_db(), Nothing)
        ' The climate data check and silent recalculation happen before any cost is computed; the
        ' automatic costs below branch on obj_comune.ZonaClimatica_INDICE, loaded on the line
        ' above.
        Dim hadati = TERMOLOG.Archivi.Elementi.Comune.Comune_HaDatiCimatici_2013_SqlCE(ilProgetto.Comune, Nome_db())
        If Not hadati Then TERMOLOG.Archivi.Elementi.Comune.Comune_ForzaRicalcoloDatiClimaticiSilente_ArchivioGenerale(ilProgetto.Comune, True)

        Dim str As TERMOLOG.Archivi.ElementiGrafici.Struttura
        ' One dictionary per structure family, keyed by a "|"-joined string; each value is the
        ' first record seen for that key, with Numero, Dimensione and Costo accumulated over later
        ' matches.
        Dim disizo_serramenti As New Dictionary(Of String, ProgettoSostenibilita.clSostenibilita_Intervento)
        Dim disizo_pareti As New Dictionary(Of String, ProgettoSostenibilita.clSostenibilita_Intervento)
        Dim disizo_pavimenti As New Dictionary(Of String, ProgettoSostenibilita.clSostenibilita_Intervento)
        Dim disizo_coperture As New Dictionary(Of String, ProgettoSostenibilita.clSostenibilita_Intervento)
        Dim disizo_soffitti As New Dictionary(Of String, ProgettoSostenibilita.clSostenibilita_Intervento)
        Dim CappottoDescri As String
        Dim Cappotto As Boolean
        ' The intervention flag is True only when Sostenibilita_TipoIntervento equals 1; any other
        ' value takes the default-insulation path below.
        Dim IsInterventoPresente As Boolean = ilProgetto.Sostenibilita_TipoIntervento = 1
        Dim key As String

        Dim strutture_parete As New clStrutture
        strutture_parete.Carica("pareti")
        Dim strutture_solai As New clStrutture
        strutture_solai.Carica("solai")
        Dim StruttureS_finestre As New clStruttureS
        StruttureS_finestre.Carica("finestre")
        ' Without an intervention the detailed keys are always used, whatever the caller passed.
        If IsInterventoPresente = False Then statoDiFatto = False

        For i As Integer = 0 To Ig1.pEdificio.Livelli.Count - 1
            CappottoDescri = ""
            ' Level height used as the wall height when a wall has automatic dimensions.
            Dim himp As Single = Ig1.Livelli_GetHimp(i, 0, 0)
            For j As Integer = 0 To Ig1.pEdificio.Livelli(i).Strutture.Count - 1
                str = Ig1.pEdificio.Livelli(i).Strutture(j)
                ' Fills in default properties for a structure with an empty Dizionario, so the
                ' later Split calls on it have fields to read.
                If str.Proprietà.Dizionario = "" Then IG_SettaDefaultSuStruttura(str, False)
                Dim sup As Single = 0
                Select Case str.Tipo
                    Case TERMOLOG.Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.muro
                        ' Calcola_getCappotto returns whether the wall has an insulation layer and
                        ' fills CappottoDescri with its ";"-separated descriptor.
                        Cappotto = Calcola_getCappotto(str, CappottoDescri)
                        ' With no intervention every wall counts as insulated, and an empty
                        ' descriptor is replaced by a fixed default with nine fields whose fourth
                        ' field is "1", so CAM and cambiacolore come out False.
                        If IsInterventoPresente = False Then
                            Cappotto = True
                            If CappottoDescri = "" Then
                                CappottoDescri = "1;0;0;1;0;0;0;0;0"
                            End If
                        End If

                        ' Separators are unified to "|" so one Split layout serves all fields: 0
                        ' insulation, 1 position, 2 colour as text, 3 and 4 compared with "Si", 5
                        ' to 7 the matching indexes.
                        CappottoDescri = CappottoDescri.Replace(";", "|")
                        Dim inter As New ProgettoSostenibilita.clSostenibilita_Intervento
                        inter.verso = str.Verso
                        inter.spessore = str.Spessore
                        inter.cappotto = Cappotto
                        inter.isolamento = CappottoDescri.Split("|")(0)
                        inter.posizione = CappottoDescri.Split("|")(1)
                        inter.colore = CappottoDescri.Split("|")(2)
                        inter.CAM = (CappottoDescri.Split("|")(3) = "Si")
                        inter.cambiacolore = (CappottoDescri.Split("|")(4) = "Si")
                        inter.isolamento_index = CInt(CappottoDescri.Split("|")(5))
                        inter.posizione_index = CInt(CappottoDescri.Split("|")(6))
                        inter.colore_index = CInt(CappottoDescri.Split("|")(7))
                        inter.dizionario = str.Proprietà.Dizionario

                        ' Wall names come from the "pareti" archive, floor, roof and ceiling names
                        ' from "solai", window names from "finestre", each looked up by the
                        ' structure's idDb.
                        inter.Descrizione = strutture_parete.Find(str.idDb).Nome
                        inter.IdDb = str.idDb
                        inter.TipoStruttura = str.Tipo
                        ' Manual-dimension walls use their base height plus the mean of H1 and H2;
                        ' automatic ones take the level height himp.
                        Dim altezza As Single = CSng(IIf(str.DimensioniAuto = False, str.HSotto + (str.H1 + str.H2) / 2, himp))
                        ' A user-entered length overrides the length measured on the drawing.
                        Dim lunghezza As Single = CSng(IIf(str.MisuraManuale, str.ValoreManualeUtente, str.Grafica.Lunghezza))
                        ' Area is length times the height above the base; e.g. length 4, altezza
                        ' 3, HSotto 0.2 gives 4 × 2.8 = 11.2.
                        sup = lunghezza * (altezza - str.HSotto)
                        ' A sloping base (the two base heights differ by more than 0.01) adds a
                        ' triangle: with HSotto 0.2 and HSotto2 0 the example gains 0.2 × 4 / 2 =
                        ' 0.4, giving 11.6.
                        If Math.Abs(str.HSotto - str.HSotto2) > 0.01 Then
                            sup += (str.HSotto - str.HSotto2) * lunghezza / 2
                        End If
                        ' The structure's own H is overwritten with the height above the mean base
                        ' level, e.g. 3 − (0.2 + 0) / 2 = 2.9.
                        str.H = altezza - (str.HSotto + str.HSotto2) / 2
                        inter.Dimensione = sup
                        inter.Numero = 1
                        ' Automatic cost is chosen by climate zone index: 0 to 2 gives 180, 3 to 5
                        ' gives 195; any other index leaves CostoSpecifico at the record's initial
                        ' value.
                        If ilProgetto.Costo_CappottoAuto Then
                            Select Case obj_comune.ZonaClimatica_INDICE
                                Case 0 To 2
                                    inter.CostoSpecifico = 180
                                Case 3, 4, 5
                                    inter.CostoSpecifico = 195
                            End Select
                        Else
                            inter.CostoSpecifico = ilProgetto.Costo_Cappotto
                        End If
                        ' Total cost is area times specific cost, e.g. 11.6 × 180 = 2088.
                        inter.Costo = inter.Dimensione * inter.CostoSpecifico
                        ' The stato di fatto key leaves the option fields empty ("12|||" for id
                        ' 12), so all walls of one archive type merge; the detailed key has five
                        ' parts, e.g. "12|2|1|0|1" for indexes 2, 1, 0 on a ventilated wall.
                        If statoDiFatto Then
                            key = String.Format("{0}|{1}|{2}|{3}", str.idDb.ToString, "", "", "")
                        Else
                            Dim pareteventilata As Integer = IIf(Calcola_getPareteVentilata(str, 0, 0, "0"), 1, 0)
                            key = String.Format("{0}|{1}|{2}|{3}|{4}", str.idDb.ToString, inter.isolamento_index.ToString, inter.posizione_index.ToString, inter.colore_index.ToString, pareteventilata)
                        End If
                        ' On a repeated key only Numero, Dimensione and Costo change; verso,
                        ' spessore, descriptor and the rest stay those of the first wall added
                        ' under that key.
                        If Not disizo_pareti.ContainsKey(key) Then
                            disizo_pareti.Add(key, inter)
                        Else
                            disizo_pareti(key).Numero += 1
                            disizo_pareti(key).Dimensione += sup
                            disizo_pareti(key).Costo += inter.Costo
                        End If
                        ' The ventilated flag is set on the group's stored record, so a group is
                        ' marked as soon as any one of its walls is ventilated.
                        If Calcola_getPareteVentilata(str, 0, 0, "0") Then
                            disizo_pareti(key).pareteVentilata = True
                        End If

                    Case TERMOLOG.Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Finestra
                        Dim inter As New ProgettoSostenibilita.clSostenibilita_Intervento
                        inter.verso = str.Verso
                        ' The first ";" field of a window's Dizionario is the shading type index,
                        ' with "0" meaning no shading.
                        inter.schermatura = IIf(str.Proprietà.Dizionario.Split(";")(0) = "0", False, True)
                        inter.schermatura_tipo_index = CInt(str.Proprietà.Dizionario.Split(";")(0))
                        ' Choose is 1-based and yields Nothing for index 0 or any index above six,
                        ' so unshaded windows get no shading name.
                        inter.schermatura_tipo = Choose(inter.schermatura_tipo_index, "Persiane", "Tapparelle", "Frangisole", "Tenda veneziana", "Tenda avvolgibile", "Tenda interna")
                        inter.dizionario = str.Proprietà.Dizionario
                        inter.Descrizione = StruttureS_finestre.Find(str.idDb).Nome
                        inter.IdDb = str.idDb
                        inter.TipoStruttura = str.Tipo

                        ' Window area is its length times its height, e.g. 1.2 × 1.5 = 1.8.
                        sup = str.Lunghezza * str.H
                        inter.Numero = 1
                        inter.Dimensione = sup
                        ' Window shading reuses the same automatic-cost flag as insulation, with
                        ' 660 for zones 0 to 2 and 780 for zones 3 to 5, else the project's
                        ' shading cost.
                        If ilProgetto.Costo_CappottoAuto Then
                            Select Case obj_comune.ZonaClimatica_INDICE
                                Case 0 To 2
                                    inter.CostoSpecifico = 660
                                Case 3, 4, 5
                                    inter.CostoSpecifico = 780
                            End Select
                        Else
                            inter.CostoSpecifico = ilProgetto.Costo_Schermatura
                        End If
                        inter.Costo = inter.Dimensione * inter.CostoSpecifico
                        ' Window keys are "id|" in stato di fatto, otherwise "id|shadingIndex", so
                        ' windows of one type but different shading stay separate.
                        If statoDiFatto Then
                            key = String.Format("{0}|{1}", str.idDb.ToString, "")
                        Else
                            key = String.Format("{0}|{1}", str.idDb.ToString, inter.schermatura_tipo_index.ToString)
                        End If
                        ' Repeated windows merge the same way as walls: count, area and cost add
                        ' up on the first record.
                        If Not disizo_serramenti.ContainsKey(key) Then
                            disizo_serramenti.Add(key, inter)
                        Else
                            disizo_serramenti(key).Numero += 1
                            disizo_serramenti(key).Dimensione += sup
                            disizo_serramenti(key).Costo += inter.Costo
                        End If


                    Case TERMOLOG.Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.pavimento
                        Cappotto = Calcola_getCappotto(str, CappottoDescri)
                        If IsInterventoPresente = False Then
                            Cappotto = True
                            If CappottoDescri = "" Then
                                CappottoDescri = "1;0;0;1;0;0;0;0;0"
                            End If
                        End If

                        ' Floors parse the same descriptor layout as walls.
                        CappottoDescri = CappottoDescri.Replace(";", "|")
                        Dim inter As New ProgettoSostenibilita.clSostenibilita_Intervento
                        inter.verso = str.Verso
                        inter.spessore = str.Spessore
                        inter.cappotto = Cappotto
                        inter.isolamento = CappottoDescri.Split("|")(0)
                        inter.posizione = CappottoDescri.Split("|")(1)
                        inter.colore = CappottoDescri.Split("|")(2)
                        inter.CAM = (CappottoDescri.Split("|")(3) = "Si")
                        inter.cambiacolore = (CappottoDescri.Split("|")(4) = "Si")
                        inter.isolamento_index = CInt(CappottoDescri.Split("|")(5))
                        inter.posizione_index = CInt(CappottoDescri.Split("|")(6))
                        inter.colore_index = CInt(CappottoDescri.Split("|")(7))
                        inter.dizionario = str.Proprietà.Dizionario

                        inter.Descrizione = strutture_solai.Find(str.idDb).Nome
                        inter.IdDb = str.idDb
                        inter.TipoStruttura = str.Tipo
                        ' Floor area is the absolute area of the plan polygon, so the vertex
                        ' winding does not make it negative; with no polygon sup stays 0 and the
                        ' record still gets added with zero area and cost.
                        If str.Grafica.GetPoligono(0, 0, Nothing, False, False) Is Nothing = False Then
                            sup = Math.Abs(str.Grafica.GetPoligono(0, 0, Nothing, False, False).GetArea)
                        End If
                        inter.Numero = 1
                        inter.Dimensione = sup
                        If ilProgetto.Costo_CappottoAuto Then
                            inter.CostoSpecifico = 144
                        Else
                            ' A project-set floor cost is rounded to a whole number by CInt before
                            ' use.
                            inter.CostoSpecifico = CInt(ilProgetto.Costo_CappottoAutoPav)
                        End If
                        inter.Costo = inter.Dimensione * inter.CostoSpecifico
                        ' Floor, roof and ceiling keys have four parts, without the
                        ' ventilated-wall field.
                        If statoDiFatto Then
                            key = String.Format("{0}|{1}|{2}|{3}", str.idDb.ToString, "", "", "")
                        Else
                            key = String.Format("{0}|{1}|{2}|{3}", str.idDb.ToString, inter.isolamento_index.ToString, inter.posizione_index.ToString, inter.colore_index.ToString)
                        End If
                        ' Floors sharing archive id and option indexes merge into one record.
                        If Not disizo_pavimenti.ContainsKey(key) Then
                            disizo_pavimenti.Add(key, inter)
                        Else
                            disizo_pavimenti(key).Numero += 1
                            disizo_pavimenti(key).Dimensione += sup
                            disizo_pavimenti(key).Costo += inter.Costo
                        End If


                    Case TERMOLOG.Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.copertura
                        Cappotto = Calcola_getCappotto(str, CappottoDescri)
                        If IsInterventoPresente = False Then
                            Cappotto = True
                            If CappottoDescri = "" Then
                                CappottoDescri = "1;0;0;1;0;0;0;0;0"
                            End If
                        End If

                        CappottoDescri = CappottoDescri.Replace(";", "|")
                        Dim inter As New ProgettoSostenibilita.clSostenibilita_Intervento
                        inter.verso = str.Verso
                        inter.spessore = str.Spessore
                        inter.cappotto = Cappotto
                        inter.isolamento = CappottoDescri.Split("|")(0)
                        inter.posizione = CappottoDescri.Split("|")(1)
                        inter.colore = CappottoDescri.Split("|")(2)
                        inter.CAM = (CappottoDescri.Split("|")(3) = "Si")
                        inter.cambiacolore = (CappottoDescri.Split("|")(4) = "Si")
                        inter.isolamento_index = CInt(CappottoDescri.Split("|")(5))
                        inter.posizione_index = CInt(CappottoDescri.Split("|")(6))
                        inter.colore_index = CInt(CappottoDescri.Split("|")(7))
                        inter.dizionario = str.Proprietà.Dizionario

                        inter.Descrizione = strutture_solai.Find(str.idDb).Nome
                        inter.IdDb = str.idDb
                        inter.TipoStruttura = str.Tipo
                        ' Roof area starts from the plan projection of its polygon.
                        If str.Grafica.GetPoligono(0, 0, Nothing, False, False) Is Nothing = False Then
                            sup = Math.Abs(str.Grafica.GetPoligono(0, 0, Nothing, False, False).GetArea)
                            ' When the roof has 3D points, the projected area is divided by the
                            ' absolute Z component of the unit normal of its plane to recover the
                            ' sloped area: a 30° pitch gives Z ≈ 0.866, so a 50 m² plan becomes
                            ' about 57.7 m².
                            If str.Grafica.Punti3D.Count > 0 Then
                                Dim pol3D = str.Grafica.GetPoligono3D(0, 0)
                                Dim piano = Polygon3D.GetPlane(pol3D).Value
                                piano.Normal.Normalize()
                                Dim a = CSng(Math.Abs(piano.Normal.Z))
                                ' A vertical plane has Z equal to 0; the division is skipped and
                                ' the plan area is kept.
                                If a <> 0 Then sup = sup / a
                            End If
                        End If
                        inter.Numero = 1
                        inter.Dimensione = sup
                        If ilProgetto.Costo_CappottoAuto Then
                            ' Automatic roof cost is a flat 300 regardless of climate zone; the
                            ' project value is rounded by CInt.
                            inter.CostoSpecifico = 300
                        Else
                            inter.CostoSpecifico = CInt(ilProgetto.Costo_CappottoAutoCop)
                        End If
                        inter.Costo = inter.Dimensione * inter.CostoSpecifico
                        ' Roof keys follow the floor layout and merge the same way.
                        If statoDiFatto Then
                            key = String.Format("{0}|{1}|{2}|{3}", str.idDb.ToString, "", "", "")
                        Else
                            key = String.Format("{0}|{1}|{2}|{3}", str.idDb.ToString, inter.isolamento_index.ToString, inter.posizione_index.ToString, inter.colore_index.ToString)
                        End If
                        If Not disizo_coperture.ContainsKey(key) Then
                            disizo_coperture.Add(key, inter)
                        Else
                            disizo_coperture(key).Numero += 1
                            disizo_coperture(key).Dimensione += sup
                            disizo_coperture(key).Costo += inter.Costo
                        End If


                    Case TERMOLOG.Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.Soffitto
                        Cappotto = Calcola_getCappotto(str, CappottoDescri)
                        If IsInterventoPresente = False Then
                            Cappotto = True
                            If CappottoDescri = "" Then
                                CappottoDescri = "1;0;0;1;0;0;0;0;0"
                            End If
                        End If

                        CappottoDescri = CappottoDescri.Replace(";", "|")
                        Dim inter As New ProgettoSostenibilita.clSostenibilita_Intervento
                        inter.verso = str.Verso
                        inter.spessore = str.Spessore
                        inter.cappotto = Cappotto
                        inter.isolamento = CappottoDescri.Split("|")(0)
                        inter.posizione = CappottoDescri.Split("|")(1)
                        inter.colore = CappottoDescri.Split("|")(2)
                        inter.CAM = (CappottoDescri.Split("|")(3) = "Si")
                        inter.cambiacolore = (CappottoDescri.Split("|")(4) = "Si")
                        inter.isolamento_index = CInt(CappottoDescri.Split("|")(5))
                        inter.posizione_index = CInt(CappottoDescri.Split("|")(6))
                        inter.colore_index = CInt(CappottoDescri.Split("|")(7))
                        inter.dizionario = str.Proprietà.Dizionario

                        inter.Descrizione = strutture_solai.Find(str.idDb).Nome
                        inter.IdDb = str.idDb
                        inter.TipoStruttura = str.Tipo
                        ' Ceiling area is the absolute plan area with no slope correction, unlike
                        ' roofs.
                        If str.Grafica.GetPoligono(0, 0, Nothing, False, False) Is Nothing = False Then sup = Math.Abs(str.Grafica.GetPoligono(0, 0, Nothing, False, False).GetArea)
                        inter.Numero = 1
                        inter.Dimensione = sup
                        If ilProgetto.Costo_CappottoAuto Then
                            inter.CostoSpecifico = 276
                        Else
                            ' Automatic ceiling cost is a flat 276; the project value is rounded
                            ' by CInt.
                            inter.CostoSpecifico = CInt(ilProgetto.Costo_CappottoAutoSof)
                        End If
                        inter.Costo = inter.Dimensione * inter.CostoSpecifico
                        If statoDiFatto Then
                            key = String.Format("{0}|{1}|{2}|{3}", str.idDb.ToString, "", "", "")
                        Else
                            key = String.Format("{0}|{1}|{2}|{3}", str.idDb.ToString, inter.isolamento_index.ToString, inter.posizione_index.ToString, inter.colore_index.ToString)
                        End If
                        If Not disizo_soffitti.ContainsKey(key) Then
                            disizo_soffitti.Add(key, inter)
                        Else
                            disizo_soffitti(key).Numero += 1
                            disizo_soffitti(key).Dimensione += sup
                            disizo_soffitti(key).Costo += inter.Costo
                        End If
                        ' Calcola_getTettoGiardino refills CappottoDescri with a "|"-separated
                        ' green-roof descriptor: type and finish text in fields 0 and 1, their
                        ' indexes in fields 2 and 3.
                        If Calcola_getTettoGiardino(str, CappottoDescri) Then

                            ' Assigning a new object to inter leaves the ceiling record already
                            ' stored in disizo_soffitti unchanged.
                            inter = New ProgettoSostenibilita.clSostenibilita_Intervento
                            inter.tettoVerde = True
                            inter.tettoVerde_Tipo = CappottoDescri.Split("|")(0)
                            inter.tettoVerdeFinitura = CappottoDescri.Split("|")(1)
                            inter.tettoVerde_Tipo_index = CInt(CappottoDescri.Split("|")(2))
                            inter.tettoVerdeFinitura_index = CInt(CappottoDescri.Split("|")(3))
                            inter.dizionario = str.Proprietà.Dizionario

                            inter.Descrizione = strutture_solai.Find(str.idDb).Nome
                            inter.IdDb = str.idDb
                            inter.TipoStruttura = str.Tipo
                        End If

                    ' Floors on ground produce no record and add nothing to any group.
                    Case TERMOLOG.Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_PAVIMENTOSUTERRENO

                    Case TERMOLOG.Archivi.ElementiGrafici.Struttura.E_TIPO_OGGETTO_DISPERSIONI.E_PAVIMENTOSUTERRENO

                End Select
            Next
        Next
        ' The grouped dictionaries replace whatever groups RisultatiAnte held before.
        ilProgetto.RisultatiAnte.dizioPareti = disizo_pareti
        ilProgetto.RisultatiAnte.dizioCoperture = disizo_coperture
        ilProgetto.RisultatiAnte.dizioPavimenti = disizo_pavimenti
        ilProgetto.RisultatiAnte.dizioSerramenti = disizo_serramenti
        ilProgetto.RisultatiAnte.dizioSoffitti = disizo_soffitti
        Dim TipoStruttura As String = ""
        Dim Descri As Dictionary(Of String, ProgettoSostenibilita.clSostenibilita_Intervento) = Nothing
        ' Group values are appended in the order windows, walls, floors, ceilings, roofs, so the
        ' position of records in Interventi follows that order.
        For a As Integer = 1 To 5
            Select Case a
                Case 1
                    Descri = ilProgetto.RisultatiAnte.dizioSerramenti
                    TipoStruttura = ""
                Case 2
                    Descri = ilProgetto.RisultatiAnte.dizioPareti
                    TipoStruttura = "Parete"
                Case 3
                    Descri = ilProgetto.RisultatiAnte.dizioPavimenti
                    TipoStruttura = "Pavimento"
                Case 4
                    Descri = ilProgetto.RisultatiAnte.dizioSoffitti
                    TipoStruttura = "Soffitto"
                Case 5
                    Descri = ilProgetto.RisultatiAnte.dizioCoperture
                    TipoStruttura = "Copertura"
            End Select
            ' AddRange appends after any entries already in Interventi, adding the same record
            ' objects held in the RisultatiAnte dictionaries.
            ilProgetto.RisultatiPost.Interventi.AddRange(Descri.Values.ToArray)

        Next
    End Sub


End Class

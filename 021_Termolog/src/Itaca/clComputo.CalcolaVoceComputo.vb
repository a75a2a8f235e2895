' Aggregates a project's heat-loss entries (CollezioneDispersioni) into bill-of-quantities data:
' grouped line items per structure, zone and room, area totals by building category, and surface,
' volume and weight figures for the Itaca and CAM assessments. Each pass calls Init first and
' works on net area (gross minus deducted). Entries with a non-positive structure id or net area
' are skipped, and ProcessataUnaStruttura is raised once per entry, skipped or not. CalcolaCAM
' builds on Calcola and then rebuilds the category dictionary from the opaque and frame
' dictionaries. Three of those dictionaries round-trip through IXmlSerializable, and clVoceComputo
' holds one grouped line item as index-aligned lists.
Option Explicit On
Imports System.Xml
Imports System.Xml.Schema
Imports System.Xml.Serialization
Imports Termolog.Itaca.clComputo
Imports Termolog.Archivi.ClGlobal.prog
Imports Termolog.Archivi
Imports Termolog.Archivi.clProprietaProgetto
Imports Termolog.Archivi.Edificio
Imports Termolog.Archivi.Elementi
Imports Termolog.CAM
Imports System.Linq
Namespace Itaca
Partial Public Class clComputo : Inherits List(Of clVoce) : Implements IXmlSerializable

#Region "proprietà generali"
#End Region

    ''' <summary>
    ''' Groups every dispersion into VociComputo under the key "tipo-IDStruttura-IDZona-IDLocale",
    ''' and into Dizionario_Strutture under "tipo-IDStruttura|name" across all zones and rooms. For
    ''' example, type 1, structure 5, zone 2, room 7 gives "1-5-2-7" and "1-5|" plus the structure
    ''' name. Zone and room names are looked up from id dictionaries built first from the project's
    ''' 1-based zone and room arrays.
    ''' </summary>
    Public Sub CalcolaPerComputo()
        ' Any runtime error skips only the failing statement. A duplicate zone or room id makes
        ' its Add throw, that Add is skipped, and the first name stays in the dictionary.
        On Error Resume Next
        Init()
        VociComputo.Clear()
        Dizionario_Strutture.Clear()
        Dim dizioZona As New Dictionary(Of Integer, String)
        Dim dizioLocale As New Dictionary(Of Integer, String)
        For z = 1 To ClGlobal.prog.IstanzaProprieta.gb_numZone
            dizioZona.Add(ClGlobal.prog.IstanzaProprieta.gb_Zone(z).id, ClGlobal.prog.IstanzaProprieta.gb_Zone(z).Nome)
            For l = 1 To ClGlobal.prog.IstanzaProprieta.gb_Zone(z).numLoc
                dizioLocale.Add(ClGlobal.prog.IstanzaProprieta.gb_Zone(z).idLocale(l), ClGlobal.prog.IstanzaProprieta.gb_Zone(z).Locali_Nomi(l))
            Next
        Next
        Dim ok As Boolean
        For Each Dispers As clDispersione_11300 In CollezioneDispersioni

            Dim ID_Struttura As Integer = 0
            ID_Struttura = Dispers.IDStruttura
            Dim Area_Dispers As Double = 0
            ' Net area: AreaLorda 12.5 with AreaDetratta 2.5 gives 10. When the deduction equals
            ' or exceeds the gross area, the entry is skipped below.
            Area_Dispers = Dispers.AreaLorda
            If Not Dispers.AreaDetratta = 0 Then
                Area_Dispers -= Dispers.AreaDetratta
            End If
            If ID_Struttura <= 0 Or Area_Dispers <= 0 Then
                RaiseEvent ProcessataUnaStruttura()
                Continue For
            End If
            Dim tipostrutt As Integer = Dispers.tipoStrutt
            Dim chiave As String = tipostrutt.ToString & "-" & Dispers.IDStruttura
            Dim chiavezL As String = chiave & "-" & Dispers.IDZona & "-" & Dispers.IDLocale
            Dim voceComputo As clVoceComputo
            ' A reused item keeps the Struttura name of the first dispersion that created it. A
            ' new item starts with three empty parallel lists that the formula loop below fills in
            ' step.
            If VociComputo.ContainsKey(chiavezL) Then
                voceComputo = VociComputo(chiavezL)
            Else
                voceComputo = New clVoceComputo
                voceComputo.Quantità = New List(Of Double)
                voceComputo.Numero = New List(Of Integer)
                voceComputo.Formula = New List(Of String)
                voceComputo.Struttura = Dispers.nome
                VociComputo.Add(chiavezL, voceComputo)
            End If

            ' Gruppo is overwritten by every dispersion in the group, so the last one wins.
            voceComputo.Gruppo = Dispers.Gruppo

            ' Zone and Locale are assigned only when the id is known. Otherwise the item keeps
            ' whatever name it already had, possibly Nothing.
            If dizioZona.ContainsKey(Dispers.IDZona) Then
                voceComputo.Zone = dizioZona(Dispers.IDZona)
            End If
            If dizioLocale.ContainsKey(Dispers.IDLocale) Then
                voceComputo.Locale = dizioLocale(Dispers.IDLocale)
            End If

            ok = False
            ' Within one item, areas are summed per "Verso-Direzione" pair, e.g. "esterno-N". A
            ' linear search finds the matching index in Formula and updates Quantità and Numero at
            ' that same index.
            Dim formula As String = Dispers.Verso.ToString & "-" & Dispers.Direzione.ToString
            For ifor = 0 To voceComputo.Quantità.Count - 1
                If formula = voceComputo.Formula(ifor) Then
                    ok = True
                    voceComputo.Quantità(ifor) += Area_Dispers 'aggiunge l'Area
                    voceComputo.Numero(ifor) += 1
                    Exit For
                End If
            Next
            If Not ok Then
                voceComputo.Quantità.Add(Area_Dispers)
                voceComputo.Numero.Add(1)
                voceComputo.Formula.Add(formula)
            End If
            ' The name comes from the item, i.e. from the first dispersion under this zone/room
            ' key, not necessarily from the current dispersion.
            chiave &= "|" & voceComputo.Struttura
            If Dizionario_Strutture.ContainsKey(chiave) Then
                Dizionario_Strutture(chiave).Area += Area_Dispers
                Dizionario_Strutture(chiave).Numero += 1
            Else
                ' The new entry is seeded with one occurrence and this area, matching the Numero
                ' and Area increments used for existing keys.
                Dizionario_Strutture.Add(chiave, New clNumQta(1, Area_Dispers))
            End If
            RaiseEvent ProcessataUnaStruttura()
        Next
        clHelperDBSqlCE.ChiudiDB(cnn)
    End Sub

    ''' <summary>
    ''' Splits each dispersion's net area into category totals (coverings, walls, floors,
    ''' load-bearing structures) by structure kind and the lowercased Verso text. The method only
    ''' adds to these totals and never resets them itself.
    ''' </summary>
    Public Sub CalcolaAreePerTipo()

        On Error Resume Next
        Init()

        Dim chiave As String = String.Empty
        Dim tipoOpaca As String = String.Empty
        Dim Verso As String = String.Empty

        clHelperDBSqlCE.ApriConnessione(cnn, nomeDB, False)

        For Each Dispers As clDispersione_11300 In CollezioneDispersioni

            Dim ID_Struttura As Integer = 0
            ID_Struttura = Dispers.IDStruttura
            Dim Area_Dispers As Double = 0
            Area_Dispers = Dispers.AreaLorda
            If Not Dispers.AreaDetratta = 0 Then
                Area_Dispers -= Dispers.AreaDetratta
            End If
            If ID_Struttura <= 0 Or Area_Dispers <= 0 Then
                RaiseEvent ProcessataUnaStruttura()
                Continue For
            End If
            ' Lowercasing lets every comparison below use lowercase literals.
            Verso = Dispers.Verso.ToLower

            Select Case Dispers.tipoStrutt
                Case E_TIPO_STRUTTURA.STRUTTURA_OPACA, E_TIPO_STRUTTURA.STRUTTURA_OPACA_APERTURA
                    ' chiave and tipoOpaca are declared outside the loop, so the Select acts on
                    ' their values as they stand after this call, including any value left from
                    ' the previous dispersion.
                    IncorporaOpaca(ID_Struttura, chiave, tipoOpaca)

                    Select Case chiave
                        Case "parete"
                            ' Horizontal or inclined "walls" count only as external coverings.
                            ' Vertical ones go to interior or perimeter walls, and those facing
                            ' outside also count as facade cladding. For example, a vertical wall
                            ' with Verso "esterno" adds to perimeter walls, facade cladding and
                            ' load-bearing structures.
                            If tipoOpaca.ToLower = "orizzontale" OrElse tipoOpaca.ToLower = "inclinata" Then
                                If Verso.StartsWith("esterno") Then
                                    Area_CopertureEsterne += Area_Dispers
                                End If
                            Else
                                If Verso.Contains("interno") Then
                                    Area_ParetiInterneVerticali += Area_Dispers
                                Else
                                    Area_ParetiPerimetraliVerticali += Area_Dispers
                                End If
                                If Verso.StartsWith("esterno") Then
                                    Area_RivestimentiFacciateEsterne += Area_Dispers
                                End If
                            End If
                            ' Load-bearing structures exclude anything whose Verso starts with
                            ' "terreno" or with the unheated-to-outside text. The same test recurs
                            ' in every branch.
                            If Not Verso.StartsWith("terreno") AndAlso Not Verso.StartsWith("da zona non riscaldata verso esterno") Then Area_StruttureElevazione += Area_Dispers
                        Case "pavimento"
                            ' Only a Verso exactly equal to "da zona non riscaldata verso esterno" is excluded here. A
                            ' longer text that starts with it still counts.
                            If Verso <> "da zona non riscaldata verso esterno" Then Area_Solai += Area_Dispers
                            If Not Verso.StartsWith("terreno") AndAlso Not Verso.StartsWith("da zona non riscaldata verso esterno") Then
                                Area_StruttureElevazione += Area_Dispers
                            End If
                            ' Floor finish counts floors facing an interior space, and also floors
                            ' whose Verso mentions none of "interno", "terreno" or "esterno".
                            ' Ground-facing and outside-facing floors are left out.
                            If Verso.Contains("interno") Then
                                Area_PavimentazioneInterna += Area_Dispers
                            ElseIf Verso.Contains("terreno") OrElse Verso.Contains("da zona non riscaldata verso esterno") OrElse Verso.Contains("esterno") Then
                            Else
                                Area_PavimentazioneInterna += Area_Dispers
                            End If
                        Case "porta"
                            If Not Verso.StartsWith("terreno") AndAlso Not Verso.StartsWith("da zona non riscaldata verso esterno") Then Area_StruttureElevazione += Area_Dispers
                    End Select

                ' Windows contribute only to load-bearing structures.
                Case E_TIPO_STRUTTURA.FINESTRA

                    If Not Verso.StartsWith("terreno") AndAlso Not Verso.StartsWith("da zona non riscaldata verso esterno") Then Area_StruttureElevazione += Area_Dispers


                Case E_TIPO_STRUTTURA.STRU_VS_TERRENO 'vs terreno

                    ' Ground-contact slabs count as floor slabs only when Verso is exactly
                    ' "terreno", while the floor-finish rule below matches by substring.
                    If Verso = "terreno" Then
                        Area_Solai += Area_Dispers
                    End If


                    If Verso.Contains("interno") Then
                        Area_PavimentazioneInterna += Area_Dispers
                    ElseIf Verso.Contains("terreno") OrElse Verso.Contains("da zona non riscaldata verso esterno") OrElse Verso.Contains("esterno") Then
                    Else
                        Area_PavimentazioneInterna += Area_Dispers
                    End If

                ' Thermal bridges add to no total.
                Case E_TIPO_STRUTTURA.PONTE

                Case E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA


                    IncorporaPrecalcolata(ID_Struttura, chiave, tipoOpaca)

                    ' Here the key is lowercased before matching, unlike the opaque branch above,
                    ' whose Select compares chiave as returned.
                    Select Case chiave.ToLower
                        ' Transparent precalculated elements add to no total.
                        Case "elemento trasparente"

                        Case "parete"

                            If tipoOpaca.ToLower = "orizzontale" OrElse tipoOpaca.ToLower = "inclinata" Then
                                If Verso.StartsWith("esterno") Then
                                    Area_CopertureEsterne += Area_Dispers
                                End If
                            Else
                                If Verso.Contains("interno") Then
                                    Area_ParetiInterneVerticali += Area_Dispers
                                Else
                                    Area_ParetiPerimetraliVerticali += Area_Dispers
                                End If
                                If Verso.StartsWith("esterno") Then
                                    Area_RivestimentiFacciateEsterne += Area_Dispers
                                End If
                            End If

                            If Not Verso.StartsWith("terreno") AndAlso Not Verso.StartsWith("da zona non riscaldata verso esterno") Then Area_StruttureElevazione += Area_Dispers
                        Case "pavimento"
                            If Verso <> "da zona non riscaldata verso esterno" Then Area_Solai += Area_Dispers
                            If Not Verso.StartsWith("terreno") AndAlso Not Verso.StartsWith("da zona non riscaldata verso esterno") Then
                                Area_StruttureElevazione += Area_Dispers
                            End If
                            If Verso.Contains("interno") Then
                                Area_PavimentazioneInterna += Area_Dispers
                            ElseIf Verso.Contains("terreno") OrElse Verso.Contains("da zona non riscaldata verso esterno") OrElse Verso.Contains("esterno") Then
                            Else
                                Area_PavimentazioneInterna += Area_Dispers
                            End If

                        Case "porta"
                            If Not Verso.StartsWith("terreno") AndAlso Not Verso.StartsWith("da zona non riscaldata verso esterno") Then Area_StruttureElevazione += Area_Dispers
                    End Select

            End Select

            RaiseEvent ProcessataUnaStruttura()
        Next

        clHelperDBSqlCE.ChiudiDB(cnn)
    End Sub

    ''' <summary>
    ''' Calcola i dati necessari per itaca ( chiamato in alternativa a calcola CAM )
    ''' </summary>
    Public Sub Calcola(ByVal Itaca As Boolean, Optional ByVal usaLimiteLegge As Boolean = False)

        ' On the Itaca path, Verso first sets the interno and esterno flags and
        ' SuperficieSoloEsterno. The structure kind then decides which layers go to AnalizzaOpaca
        ' and which surface and volume totals grow.
        On Error Resume Next

        Init()

        clHelperDBSqlCE.ApriConnessione(cnn, nomeDB, False)
        For Each Dispers As clDispersione_11300 In CollezioneDispersioni

            Dim ID_Struttura As Integer = 0
            ID_Struttura = Dispers.IDStruttura
            Dim Area_Dispers As Double = 0
            Area_Dispers = Dispers.AreaLorda
            If Not Dispers.AreaDetratta = 0 Then
                Area_Dispers -= Dispers.AreaDetratta
            End If
            If ID_Struttura <= 0 Or Area_Dispers <= 0 Then
                RaiseEvent ProcessataUnaStruttura()
                Continue For
            End If
            Dim interno As Boolean = False
            Dim esterno As Boolean = False
            Dim Verso As String = Dispers.Verso.ToLower

            If Itaca Then
                ' With Itaca False, both flags stay False. With Verso "esterno", interno and
                ' esterno are both False and the area is added to SuperficieSoloEsterno. With
                ' "locale interno alla zona", interno is False and esterno is True.
                If Verso <> "esterno" AndAlso Verso <> "locale interno alla zona" Then interno = True  'serve per conteggiare le superfici esterne nei risultati computo

                If Verso = "da zona non riscaldata verso esterno" OrElse Verso = "locale interno alla zona" Then
                    SuperficieSoloEsterno += 0
                    esterno = True
                Else
                    SuperficieSoloEsterno += Area_Dispers
                End If
            End If

            Select Case Dispers.tipoStrutt
                Case E_TIPO_STRUTTURA.STRUTTURA_OPACA, E_TIPO_STRUTTURA.STRUTTURA_OPACA_APERTURA

                    ' For opaque entries the structure id is passed with an empty name. The window
                    ' and ground branches pass id 0 and a layer name instead.
                    Me.AnalizzaOpaca(Area_Dispers, ID_Struttura, "", interno, True, esterno, usaLimiteLegge)
                    ' Superficie grows for opaque, ground-contact and precalculated entries, but
                    ' not for windows.
                    Superficie += Area_Dispers

                Case E_TIPO_STRUTTURA.FINESTRA

                    Dim k_F As Finestra = IncorporaFinestra(ID_Struttura)

                    ' In CAM mode, only windows flagged siDisCAM and without user-entered final
                    ' values are analysed: both glazing parts by their glass area, then the frame.
                    ' Windows that fail either test add nothing.
                    If ClGlobal.prog.StoVerificandoCAM Then
                        If k_F.siDisCAM AndAlso Not k_F.IndicatiDallUtenteValoriFinali Then

                            Me.AnalizzaOpaca(k_F.primoGeometria.Ag, 0, k_F.primoVetro.NomeOpaca_Vetro, interno, False, True, usaLimiteLegge)
                            Me.AnalizzaOpaca(k_F.secondoGeometria.Ag, 0, k_F.secondoVetro.NomeOpaca_Vetro, interno, False, True, usaLimiteLegge)

                            AnalizzaTelaio(k_F, usaLimiteLegge)
                        End If
                    Else
                        ' Outside CAM mode, glazing is analysed with usaLimiteLegge forced to
                        ' False, and window volume is frame plus glass
                        ' (Computo_VolumeVetro(True)). A renewable frame counts only when the
                        ' window is not interno.
                        Me.AnalizzaOpaca(k_F.primoGeometria.Ag, 0, k_F.primoVetro.NomeOpaca_Vetro, interno, False, True, False)
                        Me.AnalizzaOpaca(k_F.secondoGeometria.Ag, 0, k_F.secondoVetro.NomeOpaca_Vetro, interno, False, True, False)

                        If k_F.TelaioRinnovabile AndAlso Not interno Then
                            VolumeRinnovabile += (k_F.Computo_VolumeTelaio + k_F.Computo_VolumeVetro(True))
                        End If
                        If k_F.Riciclata Then
                            VolumeRiciclato += (k_F.Computo_VolumeTelaio + k_F.Computo_VolumeVetro(True))
                        End If
                        VolumeOPacheTrasparenti += (k_F.Computo_VolumeTelaio + k_F.Computo_VolumeVetro(True))

                        Dim voce As clVoce

                        'Dettaglio peso per tipo
                        If Dizionario_Finestre.ContainsKey(ID_Struttura) Then
                            voce = Dizionario_Finestre(ID_Struttura)
                        Else
                            voce = New clVoce
                            voce.Descrizione = k_F.Nome
                            Dizionario_Finestre.Add(ID_Struttura, voce)
                        End If
                        Dim VolTot As Double = k_F.Computo_VolumeTelaio + k_F.Computo_VolumeVetro(True)
                        If k_F.TelaioRinnovabile AndAlso Not interno Then
                            voce.VolumeRinnovabili += VolTot
                            voce.PesoRinnovabili += (k_F.Computo_VolumeTelaio * k_F.Computo_RoTelaio) + (k_F.Computo_VolumeVetro(False) * k_F.Computo_Ro_PrimoVetro) + (k_F.Computo_VolumeIntercapedine * k_F.Computo_RoIntercapedine_PrimoVetro)
                        End If
                        If k_F.Riciclata Then
                            voce.VolumeRiciclato += VolTot
                            voce.PesoRiciclato += (k_F.Computo_VolumeTelaio * k_F.Computo_RoTelaio) + (k_F.Computo_VolumeVetro(False) * k_F.Computo_Ro_PrimoVetro) + (k_F.Computo_VolumeIntercapedine * k_F.Computo_RoIntercapedine_PrimoVetro)
                        End If
                    End If

                Case E_TIPO_STRUTTURA.STRU_VS_TERRENO 'vs terreno
                    Superficie += Area_Dispers

                    ' A ground-contact floor can carry up to four layers, each analysed only when
                    ' its name is set. Slab layers use the net area, while the wall layers use P ×
                    ' z and P × Hpav, e.g. P = 40 and z = 1.5 gives 60.
                    Dim k_P_C As Pavimento = IncorporaPavimento(ID_Struttura)

                    If Not String.IsNullOrEmpty(k_P_C.PavimentoControterra) Then Me.AnalizzaOpaca(Area_Dispers, 0, k_P_C.PavimentoControterra, interno, True, False, usaLimiteLegge)
                    If Not String.IsNullOrEmpty(k_P_C.SolettaSospesa) Then Me.AnalizzaOpaca(Area_Dispers, 0, k_P_C.SolettaSospesa, interno, True, False, usaLimiteLegge)
                    If Not String.IsNullOrEmpty(k_P_C.ParetePerimetraleControterra) Then Me.AnalizzaOpaca(k_P_C.P * k_P_C.z, 0, k_P_C.ParetePerimetraleControterra, interno, True, False, usaLimiteLegge)
                    If Not String.IsNullOrEmpty(k_P_C.PareteVsEsternoSopraTerreno) Then Me.AnalizzaOpaca(k_P_C.P * k_P_C.Hpav, 0, k_P_C.PareteVsEsternoSopraTerreno, interno, True, False, usaLimiteLegge)

                ' Thermal bridges add nothing to the Itaca and CAM totals.
                Case E_TIPO_STRUTTURA.PONTE


                ' Precalculated structures add to Superficie only and are not analysed by layer.
                Case E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA

                    Superficie += Area_Dispers

            End Select

            RaiseEvent ProcessataUnaStruttura()

        Next

        clHelperDBSqlCE.ChiudiDB(cnn)
    End Sub

    ''' <summary>
    ''' calcola i dati necessari per il computo CAM in alternativa a calcola itaca
    ''' </summary>
    ''' <param name="materialiCAM">materialiCAM</param>
    Public Sub CalcolaCAM(ByVal usaLimiteLegge As Boolean, Optional ByVal materialiCAM As List(Of CAM.MaterialeCAM) = Nothing)
        ' Order matters: Calcola runs with Itaca False so the interior and exterior flags stay
        ' off, then any extra CAM materials are analysed. Categories are cleared and rebuilt last,
        ' so they reflect only this run's opaque and frame items; the window breakdown is not
        ' included.
        On Error Resume Next

        Calcola(False, usaLimiteLegge)

        If Not materialiCAM Is Nothing AndAlso materialiCAM.Count > 0 Then

            For Each materiale In materialiCAM
                Me.AnalizzaMaterialeCAM(materiale, usaLimiteLegge)
            Next
        End If

        Dizionario_Categorie.Clear()
        For Each voce In Dizionario_Opache.Values
            AnalizzaCategoria(voce)
        Next
        For Each voce In Dizionario_Telai.Values
            AnalizzaCategoria(voce)
        Next
    End Sub

#Region "Ottieni informazioni"

    ''' <summary>
    ''' Consumes the "Computo" wrapper, then three sections in a fixed order. Each section holds
    ''' children named "k_" plus an integer key, e.g. &lt;k_12&gt;, and each child's content is read
    ''' by a fresh clVoce. The While loop stops at the first element whose name lacks the prefix,
    ''' normally the section's end tag.
    ''' </summary>
    Public Sub ReadXml(reader As XmlReader) Implements IXmlSerializable.ReadXml
        On Error Resume Next
        reader.ReadStartElement("Computo")

        ' Opaque items and categories go into sorted dictionaries, so WriteXml emits them in key
        ' order. Frames use a plain Dictionary.
        _Dizionario_Opache = New SortedDictionary(Of Integer, clVoce)
        reader.ReadStartElement("Dizionario_Opache")
        While reader.Name.StartsWith("k_")
            Dim key As Integer = CInt(reader.Name.Substring(2))
            reader.ReadStartElement("k_" & key)
            Dim value As New clVoce
            value.ReadXml(reader)
            Dizionario_Opache.Add(key, value)
            value = Nothing
            reader.ReadEndElement()
        End While
        ' The end tag is consumed only when the reader sits on it. An empty section written as a
        ' self-closing element is already consumed by ReadStartElement, and this check then sees
        ' the next section's start tag and does nothing.
        If reader.Name = "Dizionario_Opache" AndAlso reader.NodeType = XmlNodeType.EndElement Then
            reader.ReadEndElement()
        End If

        '----------------
        _Dizionario_Telai = New Dictionary(Of Integer, clVoce)
        reader.ReadStartElement("Dizionario_Telai")
        While reader.Name.StartsWith("k_")
            Dim key As Integer = CInt(reader.Name.Substring(2))
            reader.ReadStartElement("k_" & key)
            Dim value As New clVoce
            value.ReadXml(reader)
            Dizionario_Telai.Add(key, value)
            value = Nothing
            reader.ReadEndElement()
        End While
        If reader.Name = "Dizionario_Telai" AndAlso reader.NodeType = XmlNodeType.EndElement Then
            reader.ReadEndElement()
        End If
        '------------------

        _Dizionario_Categorie = New SortedDictionary(Of Archivi.Elementi.Materiale.CATEGORIA_CAM, clVoce)
        reader.ReadStartElement("Dizionario_Categorie")
        While reader.Name.StartsWith("k_")
            ' Category keys are stored as the enum's integer value and parsed back the same way.
            Dim key As Integer = CInt(reader.Name.Substring(2))
            reader.ReadStartElement("k_" & key)
            Dim value As New clVoce
            value.ReadXml(reader)
            Dizionario_Categorie.Add(key, value)
            value = Nothing
            reader.ReadEndElement()
        End While
        If reader.Name = "Dizionario_Categorie" AndAlso reader.NodeType = XmlNodeType.EndElement Then
            reader.ReadEndElement()
        End If

        If reader.Name = "Computo" AndAlso reader.NodeType = XmlNodeType.EndElement Then
            reader.ReadEndElement()
        End If

    End Sub

    ''' <summary>
    ''' Writes only the inner content. Under the IXmlSerializable contract the caller writes the
    ''' root element, which ReadXml consumes as "Computo". The section order and "k_" element names
    ''' must match ReadXml exactly.
    ''' </summary>
    Public Sub WriteXml(writer As XmlWriter) Implements IXmlSerializable.WriteXml
        On Error Resume Next

        writer.WriteStartElement("Dizionario_Opache")
        For Each key As Integer In Dizionario_Opache.Keys
            writer.WriteStartElement("k_" & key)
            Dizionario_Opache(key).WriteXml(writer)
            writer.WriteEndElement()
        Next
        writer.WriteEndElement()

        '----------------
        writer.WriteStartElement("Dizionario_Telai")
        For Each key As Integer In Dizionario_Telai.Keys
            writer.WriteStartElement("k_" & key)
            Dizionario_Telai(key).WriteXml(writer)
            writer.WriteEndElement()
        Next
        writer.WriteEndElement()
        '-----------------

        writer.WriteStartElement("Dizionario_Categorie")
        ' Enum keys are iterated as integers so the element name holds the numeric value, then
        ' cast back to look up the item.
        For Each key As Integer In Dizionario_Categorie.Keys
            writer.WriteStartElement("k_" & key)
            Dizionario_Categorie(CType(key, Termolog.Archivi.Elementi.Materiale.CATEGORIA_CAM)).WriteXml(writer)
            writer.WriteEndElement()
        Next
        writer.WriteEndElement()

    End Sub

    ''' <summary>
    ''' Returning Nothing is the standard IXmlSerializable convention; no schema is provided.
    ''' </summary>
    Public Function GetSchema() As XmlSchema Implements IXmlSerializable.GetSchema
        Return Nothing
    End Function

#End Region

End Class

''' <summary>
''' One grouped line item of the bill. Formula, Quantità and Numero are parallel lists aligned by
''' index, so any change must add to or remove from all three together. The class does not create
''' them itself; CalcolaPerComputo does, when it creates an item.
''' </summary>
Public Class clVoceComputo

#Region "Proprietà"
    ''' <summary>
    ''' Taken from the first dispersion that created the item.
    ''' </summary>
    Private pStruttura As String
    Public Property Struttura() As String
        Get
            Return pStruttura
        End Get
        Set(value As String)
            pStruttura = value
        End Set
    End Property

    ''' <summary>
    ''' One "Verso-Direzione" text per slot, unique within the item.
    ''' </summary>
    Private pFormula As List(Of String)
    Public Property Formula() As List(Of String)
        Get
            Return pFormula
        End Get
        Set(value As List(Of String))
            pFormula = value
        End Set
    End Property
    ''' <summary>
    ''' Summed net area for the formula at the same index.
    ''' </summary>
    Private pQuantità As List(Of Double)
    Public Property Quantità() As List(Of Double)
        Get
            Return pQuantità
        End Get
        Set(value As List(Of Double))
            pQuantità = value
        End Set
    End Property

    ''' <summary>
    ''' Room name resolved from the dispersion's room id. Left unchanged when the id is unknown.
    ''' </summary>
    Private pLocale As String
    Public Property Locale() As String
        Get
            Return pLocale
        End Get
        Set(value As String)
            pLocale = value
        End Set
    End Property
    ''' <summary>
    ''' The Zone property is backed by this field and holds the zone name.
    ''' </summary>
    Private pZona As String
    Public Property Zone() As String
        Get
            Return pZona
        End Get
        Set(value As String)
            pZona = value
        End Set
    End Property
    ''' <summary>
    ''' Group of the last dispersion added to the item.
    ''' </summary>
    Private pGruppo As String
    Public Property Gruppo() As String
        Get
            Return pGruppo
        End Get
        Set(value As String)
            pGruppo = value
        End Set
    End Property
    ''' <summary>
    ''' Number of dispersions summed into the Quantità slot at the same index.
    ''' </summary>
    Private pNumero As List(Of Integer)
    Public Property Numero() As List(Of Integer)
        Get
            Return pNumero
        End Get
        Set(value As List(Of Integer))
            pNumero = value
        End Set
    End Property
#End Region

End Class

End Namespace

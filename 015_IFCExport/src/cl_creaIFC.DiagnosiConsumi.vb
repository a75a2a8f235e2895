' Builds IFC door entities and gathers energy-diagnosis data for export. CreateDoor places an
' IfcDoor inside an existing opening and links it to a door type and to that opening.
' caricaDatiDiagnosi must run before the consumption methods, because it fills pDiagnosi and
' outTAILORED, which every Qdel lookup reads. getCostiConsumi then walks every fuel category and
' service, turns delivered energy into fuel quantities and costs, and stores them in consumiComb
' alongside the bill-based annual figures. dammiGeometrieTotali separately sums zone areas and
' volumes across the buildings.
Imports GeometryGym.Ifc
Imports GeometryGym.STEP
Imports System.IO
Imports TERMOLOG.Archivi.DIAGNOSI
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.Colori
Imports TERMOLOG.Archivi.Sistemi
Imports TERMOLOG.Archivi.Stratigrafie
Imports TERMOLOG.Archivi.Connessione
Imports TERMOLOG.Archivi.Edificio

Partial Public Class cl_creaIFC

    ''' <summary>
    ''' Signature for handlers that receive a text describing the current export step.
    ''' </summary>
    Public Delegate Sub StepEsportazioneEventHandler(ByVal testo As String)
    ''' <summary>
    ''' Signature for handlers that receive an integer upper bound for the export's progress.
    ''' </summary>
    Public Delegate Sub MaxEsportazioneEventHandler(ByVal valore As Integer)

    ''' <summary>
    ''' Phase codes whose integer values are written into diagnosis file names by NomeXML_Diagnosi,
    ''' so changing a value changes which file is looked for.
    ''' </summary>
    Private Enum E_FASE As Integer
        STATO_DI_FATTO = 1
        STATO_DI_FATTO_TAILORED = 2
    End Enum

    ''' <summary>
    ''' Creates a door filling the given opening, with its width and height set from lunghezza and
    ''' altezza. Only host, apertura, muro, name, lunghezza, altezza and NomeStru affect the result.
    ''' muro supplies the IFC database, so the door and its type end up in the same model as the
    ''' wall.
    ''' </summary>
    Function CreateDoor(ByVal host As GeometryGym.Ifc.IfcProduct, ByVal apertura As IfcOpeningElement, muro As IfcWall, ByVal name As String, ByVal lunghezza As Double, ByVal spessore As Double, ByVal altezza As Double, ByVal offset As Double,
                    ByVal nr_oriz As Integer, ByVal nr_vert As Integer, ByVal spes_telaio As Double, larg_telaio As Double, ByVal Spes_telaioV As Double, ByVal Spes_telaioH As Double, ByVal U As Double,
                    ByVal poligonoEsterno As Elementi.Finestra.POLIGONOR, ByVal NomeStru As String) As IfcDoor

        Dim pLenght As Double
        Dim pHeigth As Double

        Dim depth As Double
        Dim YDir As Double
        Dim ZDir As Double


        pLenght = lunghezza
        pHeigth = altezza


        ' The door origin is (0,0,0) in the opening's own coordinate system, so the door sits
        ' wherever the opening is placed.
        depth = 0
        YDir = 0
        ZDir = 0

        spessore = Math.Abs(spessore)


        Dim origin As New IfcCartesianPoint(muro.Database, depth, YDir, ZDir)
        ' The two directions passed are (0,1,0) and (1,0,0), which set how the door's local axes
        ' are turned relative to the opening.
        Dim axis2placement3d As New IfcAxis2Placement3D(origin, New IfcDirection(muro.Database, 0, 1, 0), New IfcDirection(muro.Database, 1, 0, 0))
        Dim localplacement As New IfcLocalPlacement(axis2placement3d)


        ' Chaining the placement to the opening's placement makes the door move with the opening
        ' and its wall.
        localplacement.PlacementRelTo = apertura.ObjectPlacement


        Dim door As New IfcDoor(host, localplacement, Nothing)
        door.Name = name
        door.OverallWidth = lunghezza
        door.OverallHeight = altezza

        ' A new door type named NomeStru is created for each call, so two doors with the same
        ' NomeStru get two separate type entities.
        Dim Tipologia As New IfcDoorType(muro.Database, NomeStru, IfcDoorTypeEnum.DOOR)
        ' The relationship objects are created for their effect on the model and are not kept in
        ' variables here.
        Dim relationAsType As New IfcRelDefinesByType(door, Tipologia)

        ' Records that the door fills the opening, which ties the door to the void cut in the
        ' wall.
        Dim InsertGeom1 As New IfcRelFillsElement(apertura, door)

        Return door

    End Function


    ''' <summary>
    ''' Loads the diagnosis and its tailored output from folderTemp. If the diagnosis file is
    ''' missing, pDiagnosi keeps whatever value it already had, so outTAILORED and normalizza are
    ''' only refreshed when a diagnosis is loaded now or was loaded earlier.
    ''' </summary>
    Private Sub caricaDatiDiagnosi()

        ' For a GUID_CERTIFICAZIONE of "abc", the path is folderTemp\diagnosi.abc.xml.
        Dim FileIFC As String = Path.Combine(folderTemp, "diagnosi." & GUID_CERTIFICAZIONE & ".xml")

        If System.IO.File.Exists(FileIFC) Then

            pDiagnosi = New clDiagnosi
            pDiagnosi.Carica(FileIFC)

        End If

        If pDiagnosi IsNot Nothing Then

            ' With phase 2 and GUID "abc", this resolves to folderTemp\Diagnosi_2_abc.xml.
            FileIFC = NomeXML_Diagnosi(folderTemp, E_FASE.STATO_DI_FATTO_TAILORED, Me.GUID_CERTIFICAZIONE)
            ' outTAILORED is created even when its XML file is absent; the Qdel getters then read
            ' whatever values the new object holds, and no file is loaded.
            outTAILORED = New clCertificazione_OUTPUT("", folderTemp, GUID_CERTIFICAZIONE, False, False, False, True, "", 0, pDiagnosi.NormalizzaTemperature)
            If IO.File.Exists(FileIFC) Then
                outTAILORED.CaricaDaXML(FileIFC)
            End If
            ' Copies the temperature-normalisation flag so later code can read it without going
            ' through pDiagnosi.
            normalizza = pDiagnosi.NormalizzaTemperature

        End If

    End Sub

    ''' <summary>
    ''' Builds the XML path for a diagnosis phase. For phase 1 and an empty guidEI the result is
    ''' folderTemp\Diagnosi_1.xml; for a non-empty guidEI the GUID is appended after an underscore.
    ''' </summary>
    Private Function NomeXML_Diagnosi(ByVal folderTemp As String, ByVal fase As E_FASE, Optional ByVal guidEI As String = "") As String

        ' Any error while building the path is ignored, and the function then returns whatever
        ' value had been assigned so far.
        On Error Resume Next

        Select Case fase

            Case E_FASE.STATO_DI_FATTO, E_FASE.STATO_DI_FATTO_TAILORED
                If guidEI = "" Then
                    NomeXML_Diagnosi = Path.Combine(folderTemp, "Diagnosi_" & CStr(CInt(fase)) + ".xml")
                Else
                    NomeXML_Diagnosi = Path.Combine(folderTemp, "Diagnosi_" & CStr(CInt(fase)) + "_" & guidEI + ".xml")
                End If

            ' For a phase outside the two known values, the function returns without assigning a
            ' result, so the caller gets Nothing.
            Case Else
                Exit Function

        End Select

    End Function

    ''' <summary>
    ''' Holds one fuel/service row: the quantity computed from delivered energy (consumo), its cost
    ''' at the category's unit price (costo), the unit label, and c, the annual average read from
    ''' the bills.
    ''' </summary>
    Private Class clConsumoCostoComb
        Public combustibile As clCombustibile.E_CATEGORIA
        Public servizio As clDati.E_SINGOLO_SERVIZIO
        Public consumo As Double
        Public costo As Double
        Public Sub New(combustibile As clCombustibile.E_CATEGORIA, servizio As clDati.E_SINGOLO_SERVIZIO,
                       consumo As Double, costo As Double, UMConsumo As String, c As Double)
            Me.combustibile = combustibile
            Me.servizio = servizio
            Me.consumo = consumo
            Me.costo = costo
            Me.UMConsumo = UMConsumo
            Me.c = c
        End Sub

        Public UMConsumo As String
        Public c As Double
        'variazione
        Public ReadOnly Property k As Double
            Get
                ' Percentage difference between the computed quantity and the bill figure c. For
                ' example, consumo 110 and c 100 give +10. When c is 0 the Double division gives
                ' infinity or NaN instead of throwing.
                Return (consumo - c) / c * 100.0
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Collection of fuel/service rows built by getCostiConsumi, with lookups by fuel and by fuel
    ''' plus service.
    ''' </summary>
    Private Class clConsumiCostiComb
        Public consumi As List(Of clConsumoCostoComb)
        Public Sub New()
            consumi = New List(Of clConsumoCostoComb)
        End Sub
        ''' <summary>
        ''' Returns the first row that matches both fuel and service. If no row matches, both
        ''' outputs stay at 0, so callers cannot tell a missing row from a zero row.
        ''' </summary>
        Public Sub dammiCostoEConsumoCombPerServizio(ByVal comb As clCombustibile.E_CATEGORIA, ByVal serv As clDati.E_SINGOLO_SERVIZIO,
                                                     ByRef costo As Double, ByRef consumo As Double)

            costo = 0 : consumo = 0
            For Each ele In consumi
                If ele.combustibile = comb AndAlso ele.servizio = serv Then
                    costo = ele.costo
                    consumo = ele.consumo
                    Return
                End If
            Next

        End Sub
        ''' <summary>
        ''' Sums cost and quantity over all services for one fuel. For example, heating 100 plus hot
        ''' water 40 gives 140; if there are no rows, the result is 0.
        ''' </summary>
        Public Sub dammiTotale(comb As clCombustibile.E_CATEGORIA, ByRef costo As Double, ByRef consumo As Double)
            costo = 0 : consumo = 0
            For Each ele In consumi
                If ele.combustibile = comb Then
                    costo += ele.costo
                    consumo += ele.consumo
                End If
            Next
        End Sub
    End Class

    ''' <summary>
    ''' Rebuilds consumiComb from scratch, for each fuel category in the enum and for each of the
    ''' six services the building has a plant for. It depends on pDiagnosi and outTAILORED being set
    ''' up by caricaDatiDiagnosi.
    ''' </summary>
    Private Sub getCostiConsumi()
        Dim consumiPerComb As New Dictionary(Of String, Double)
        Dim qperComb As New Dictionary(Of String, Double)
        ' mensillizzato is fixed to True, so the bill set is chosen whenever a diagnosis is
        ' present.
        Dim mensillizzato As Boolean = True
        Dim dettaglioMensile As Boolean = False

        consumiComb = New clConsumiCostiComb

        Dim categ As clCombustibile.E_CATEGORIA
        Dim bollette As clBollette
        ' Iterates every value of the category enum, so adding a category also needs a matching
        ' bill case here and a Qdel case in GetQdel_CombustibileMensile.
        For Each categ In [Enum].GetValues(GetType(clCombustibile.E_CATEGORIA))

            bollette = Nothing
            If mensillizzato AndAlso pDiagnosi IsNot Nothing Then

                Select Case categ
                    Case clCombustibile.E_CATEGORIA.GAS_NATURALE
                        bollette = pDiagnosi.BolletteGAS
                    Case clCombustibile.E_CATEGORIA.GASOLIO
                        bollette = pDiagnosi.BolletteGASOLIO
                    Case clCombustibile.E_CATEGORIA.GPL
                        bollette = pDiagnosi.BolletteGPL
                    Case clCombustibile.E_CATEGORIA.OLIO_COMBUSTIBILE
                        bollette = pDiagnosi.BolletteOLIO
                    Case clCombustibile.E_CATEGORIA.BIOMASSA_SOLIDA
                        bollette = pDiagnosi.BolletteBIOMASSA_solida
                    Case clCombustibile.E_CATEGORIA.ENERGIA_ELETTRICA
                        bollette = pDiagnosi.BolletteELETTRICITA
                    Case clCombustibile.E_CATEGORIA.TELERISCALDAMENTO
                        bollette = pDiagnosi.BolletteTELERISCALDAMENTO
                    Case clCombustibile.E_CATEGORIA.CARBONE
                        bollette = pDiagnosi.BolletteCARBONE
                    Case clCombustibile.E_CATEGORIA.Biomassa_liquida_o_gassosa
                        bollette = pDiagnosi.BolletteBIOMASSA_liquida_o_gassosa
                    Case clCombustibile.E_CATEGORIA.RIFIUTI_SOLIDI_URBANI
                        bollette = pDiagnosi.BolletteRIFIUTI_SOLIDI_URBANI
                    Case clCombustibile.E_CATEGORIA.TELERAFFRESCAMENTO
                        bollette = pDiagnosi.BolletteTELERAFFRESCAMENTO
                End Select

            ElseIf dettaglioMensile Then

            End If

            ' Total delivered energy of this fuel over all services that have a plant. A fuel with
            ' no delivery is skipped entirely.
            Dim qdel As Double = GetQdel_Combustibile(categ, pDiagnosi)

            If qdel <= 0 Then Continue For

            Dim consu As Double
            Dim costo As Double

            Dim pci As Double = 0
            Dim um As String = String.Empty
            Dim costoUnitario As Double
            ' pci, costoUnitario and um are read after this call and drive the conversion from
            ' energy to fuel quantity, its cost and its unit label.
            clCombustibile.informazioniCategoria(categ, pci, "", costoUnitario, um, 0, True)

            If categ = clCombustibile.E_CATEGORIA.ENERGIA_ELETTRICA Then
                ' For electricity the divisor is forced to 1, so the delivered energy is used
                ' directly as the quantity.
                pci = 1.0
            End If
            ' Skipping categories with a non-positive pci avoids dividing by zero in the
            ' per-service quantities below.
            If pci <= 0 Then Continue For
            ' Turns the unit text "m3" into "m³" for display.
            um = um.Replace("m3", "m³")


            ' Each service block uses the diagnosis plant flags when a diagnosis exists, and
            ' otherwise the global project flags. For example, delivered heating energy 1000 with
            ' pci 10 gives a quantity of 100, and a cost of 100 × costoUnitario.
            If (pDiagnosi IsNot Nothing AndAlso Not pDiagnosi.EdificioNonDotatoDiImpianto_RISC_2013) Or
              (pDiagnosi Is Nothing AndAlso Not ClGlobal.prog.EdificioNonDotatoDiImpianto_RISC_2013) Then
                consu = GetQdel_Combustibile(categ, clDati.E_SINGOLO_SERVIZIO.H) / pci
                costo = bollette.ConsumoMedioAnnuoServizio(clDati.E_SINGOLO_SERVIZIO.H)

                ' A row is added only when either the computed quantity or the bill figure is
                ' positive, so services with neither value leave no row.
                If consu > 0 OrElse costo > 0 Then
                    consumiComb.consumi.Add(
                        New clConsumoCostoComb(categ, clDati.E_SINGOLO_SERVIZIO.H, consu, consu * costoUnitario, um, costo))
                End If
            End If

            ' Hot-water row, built the same way as heating.
            If (pDiagnosi IsNot Nothing AndAlso Not pDiagnosi.EdificioNonDotatoDiImpianto_ACS_2013) Or
              (pDiagnosi Is Nothing AndAlso Not ClGlobal.prog.EdificioNonDotatoDiImpianto_ACS_2013) Then
                consu = GetQdel_Combustibile(categ, clDati.E_SINGOLO_SERVIZIO.W) / pci
                costo = bollette.ConsumoMedioAnnuoServizio(clDati.E_SINGOLO_SERVIZIO.W)
                If consu > 0 OrElse costo > 0 Then
                    consumiComb.consumi.Add(New clConsumoCostoComb(categ, clDati.E_SINGOLO_SERVIZIO.W, consu, consu * costoUnitario, um,
                                                                   costo))
                End If
            End If

            ' Cooling row, built the same way as heating.
            If (pDiagnosi IsNot Nothing AndAlso Not pDiagnosi.EdificioNonDotatoDiImpianto_RAFF_2013) Or
              (pDiagnosi Is Nothing AndAlso Not ClGlobal.prog.EdificioNonDotatoDiImpianto_RAFF_2013) Then
                consu = GetQdel_Combustibile(categ, clDati.E_SINGOLO_SERVIZIO.C) / pci
                costo = bollette.ConsumoMedioAnnuoServizio(clDati.E_SINGOLO_SERVIZIO.C)
                If consu > 0 OrElse costo > 0 Then
                    consumiComb.consumi.Add(
                        New clConsumoCostoComb(categ, clDati.E_SINGOLO_SERVIZIO.C, consu, consu * costoUnitario, um, costo))
                End If
            End If

            ' Ventilation row. In GetQdel_CombustibileMensile, only electricity has a ventilation
            ' value, so other fuels get a zero quantity here.
            If (pDiagnosi IsNot Nothing AndAlso Not pDiagnosi.EdificioNonDotatoDiImpianto_VENT_2013) Or
              (pDiagnosi Is Nothing AndAlso Not ClGlobal.prog.EdificioNonDotatoDiImpianto_VENT_2013) Then
                consu = GetQdel_Combustibile(categ, clDati.E_SINGOLO_SERVIZIO.V) / pci
                costo = bollette.ConsumoMedioAnnuoServizio(clDati.E_SINGOLO_SERVIZIO.V)
                If consu > 0 OrElse costo > 0 Then
                    consumiComb.consumi.Add(New clConsumoCostoComb(categ,
                                                                   clDati.E_SINGOLO_SERVIZIO.V,
                                                                   consu, consu * costoUnitario, um, costo))
                End If
            End If
            ' Lighting row. As with ventilation, only electricity yields a non-zero computed
            ' quantity.
            If (pDiagnosi IsNot Nothing AndAlso Not pDiagnosi.EdificioNonDotatoDiImpianto_ILL_2013) Or
              (pDiagnosi Is Nothing AndAlso Not ClGlobal.prog.EdificioNonDotatoDiImpianto_ILL_2013) Then
                consu = GetQdel_Combustibile(categ, clDati.E_SINGOLO_SERVIZIO.L) / pci
                costo = bollette.ConsumoMedioAnnuoServizio(clDati.E_SINGOLO_SERVIZIO.L)
                If consu > 0 OrElse costo > 0 Then
                    consumiComb.consumi.Add(New clConsumoCostoComb(categ,
                                                                   clDati.E_SINGOLO_SERVIZIO.L,
                                                                   consu, consu * costoUnitario, um, costo))
                End If
            End If

            ' Transport row. As with ventilation, only electricity yields a non-zero computed
            ' quantity.
            If (pDiagnosi IsNot Nothing AndAlso Not pDiagnosi.EdificioNonDotatoDiImpianto_TRA_2013) Or
               (pDiagnosi Is Nothing AndAlso Not ClGlobal.prog.EdificioNonDotatoDiImpianto_TRA_2013) Then
                consu = GetQdel_Combustibile(categ, clDati.E_SINGOLO_SERVIZIO.T) / pci
                costo = bollette.ConsumoMedioAnnuoServizio(clDati.E_SINGOLO_SERVIZIO.T)
                If consu > 0 OrElse costo > 0 Then
                    consumiComb.consumi.Add(New clConsumoCostoComb(categ, clDati.E_SINGOLO_SERVIZIO.T,
                                                                   consu, consu * costoUnitario, um, costo))
                End If
            End If

        Next

    End Sub

    ''' <summary>
    ''' Sums delivered energy of one fuel over the six services, skipping any service the building
    ''' has no plant for. The parameter pDiagnosi hides the class field of the same name and decides
    ''' only which set of flags is read.
    ''' </summary>
    Private Function GetQdel_Combustibile(ByVal cosa As clCombustibile.E_CATEGORIA, ByVal pDiagnosi As clDiagnosi) As Double

        ' Errors while reading flags or values are ignored; a failed term simply adds nothing.
        On Error Resume Next
        Dim Qdel As Double = 0
        If pDiagnosi IsNot Nothing Then

            ' Each call here resolves to the per-service overload, which reads the class field
            ' pDiagnosi.
            If Not pDiagnosi.EdificioNonDotatoDiImpianto_RISC_2013 Then _
                                Qdel += GetQdel_Combustibile(cosa, clDati.E_SINGOLO_SERVIZIO.H)

            If Not pDiagnosi.EdificioNonDotatoDiImpianto_ACS_2013 Then _
                               Qdel += GetQdel_Combustibile(cosa, clDati.E_SINGOLO_SERVIZIO.W)

            If Not pDiagnosi.EdificioNonDotatoDiImpianto_RAFF_2013 Then _
                             Qdel += GetQdel_Combustibile(cosa, clDati.E_SINGOLO_SERVIZIO.C)

            If Not pDiagnosi.EdificioNonDotatoDiImpianto_ILL_2013 Then _
                            Qdel += GetQdel_Combustibile(cosa, clDati.E_SINGOLO_SERVIZIO.L)

            If Not pDiagnosi.EdificioNonDotatoDiImpianto_VENT_2013 Then _
                              Qdel += GetQdel_Combustibile(cosa, clDati.E_SINGOLO_SERVIZIO.V)

            If Not pDiagnosi.EdificioNonDotatoDiImpianto_TRA_2013 Then _
                             Qdel += GetQdel_Combustibile(cosa, clDati.E_SINGOLO_SERVIZIO.T)
        Else

            ' Without a diagnosis, the project-level flags choose the services. The per-service
            ' overload still returns 0 whenever the class field pDiagnosi is Nothing.
            If Not ClGlobal.prog.EdificioNonDotatoDiImpianto_RISC_2013 Then _
                                Qdel += GetQdel_Combustibile(cosa, clDati.E_SINGOLO_SERVIZIO.H)

            If Not ClGlobal.prog.EdificioNonDotatoDiImpianto_ACS_2013 Then _
                               Qdel += GetQdel_Combustibile(cosa, clDati.E_SINGOLO_SERVIZIO.W)

            If Not ClGlobal.prog.EdificioNonDotatoDiImpianto_RAFF_2013 Then _
                             Qdel += GetQdel_Combustibile(cosa, clDati.E_SINGOLO_SERVIZIO.C)

            If Not ClGlobal.prog.EdificioNonDotatoDiImpianto_ILL_2013 Then _
                            Qdel += GetQdel_Combustibile(cosa, clDati.E_SINGOLO_SERVIZIO.L)

            If Not ClGlobal.prog.EdificioNonDotatoDiImpianto_VENT_2013 Then _
                              Qdel += GetQdel_Combustibile(cosa, clDati.E_SINGOLO_SERVIZIO.V)

            If Not ClGlobal.prog.EdificioNonDotatoDiImpianto_TRA_2013 Then _
                             Qdel += GetQdel_Combustibile(cosa, clDati.E_SINGOLO_SERVIZIO.T)
        End If

        Return Qdel
    End Function

    ''' <summary>
    ''' Returns 0 when no diagnosis is loaded, so callers get no energy values instead of reading
    ''' outTAILORED.
    ''' </summary>
    Private Function GetQdel_Combustibile(ByVal cosa As clCombustibile.E_CATEGORIA, ByVal singoloServizio As clDati.E_SINGOLO_SERVIZIO) As Double
        If pDiagnosi Is Nothing Then
            Return 0
        Else
            Return GetQdel_CombustibileMensile(cosa, singoloServizio)
        End If

    End Function

    ''' <summary>
    ''' Maps a fuel and service to the matching outTAILORED value. Heating, hot water and cooling
    ''' exist for every fuel; lighting, ventilation and transport exist only for electricity. Any
    ''' other pair keeps Qdel at 0.
    ''' </summary>
    Private Function GetQdel_CombustibileMensile(ByVal cosa As clCombustibile.E_CATEGORIA, ByVal singoloServizio As clDati.E_SINGOLO_SERVIZIO) As Double

        ' If outTAILORED is Nothing, the property read fails, the assignment is skipped, and the
        ' function returns 0.
        On Error Resume Next
        Dim Qdel As Double = 0
        Select Case cosa
            Case clCombustibile.E_CATEGORIA.GAS_NATURALE
                Select Case singoloServizio
                    Case clDati.E_SINGOLO_SERVIZIO.H
                        Qdel = outTAILORED.Qdel_i_GAS_NATURALE_H
                    Case clDati.E_SINGOLO_SERVIZIO.W
                        Qdel = outTAILORED.Qdel_i_GAS_NATURALE_W
                    Case clDati.E_SINGOLO_SERVIZIO.C
                        Qdel = outTAILORED.Qdel_i_GAS_NATURALE_C
                End Select
            Case clCombustibile.E_CATEGORIA.GASOLIO
                Select Case singoloServizio
                    Case clDati.E_SINGOLO_SERVIZIO.H
                        Qdel = outTAILORED.Qdel_i_GASOLIO_H
                    Case clDati.E_SINGOLO_SERVIZIO.W
                        Qdel = outTAILORED.Qdel_i_GASOLIO_W
                    Case clDati.E_SINGOLO_SERVIZIO.C
                        Qdel = outTAILORED.Qdel_i_GASOLIO_C
                End Select
            Case clCombustibile.E_CATEGORIA.GPL
                Select Case singoloServizio
                    Case clDati.E_SINGOLO_SERVIZIO.H
                        Qdel = outTAILORED.Qdel_i_GPL_H
                    Case clDati.E_SINGOLO_SERVIZIO.W
                        Qdel = outTAILORED.Qdel_i_GPL_W
                    Case clDati.E_SINGOLO_SERVIZIO.C
                        Qdel = outTAILORED.Qdel_i_GPL_C
                End Select
            Case clCombustibile.E_CATEGORIA.OLIO_COMBUSTIBILE
                Select Case singoloServizio
                    Case clDati.E_SINGOLO_SERVIZIO.H
                        Qdel = outTAILORED.Qdel_i_OLIO_COMBUSTIBILE_H
                    Case clDati.E_SINGOLO_SERVIZIO.W
                        Qdel = outTAILORED.Qdel_i_OLIO_COMBUSTIBILE_W
                    Case clDati.E_SINGOLO_SERVIZIO.C
                        Qdel = outTAILORED.Qdel_i_OLIO_COMBUSTIBILE_C
                End Select
            Case clCombustibile.E_CATEGORIA.BIOMASSA_SOLIDA
                Select Case singoloServizio
                    Case clDati.E_SINGOLO_SERVIZIO.H
                        Qdel = outTAILORED.Qdel_i_BIOMASSA_SOLIDA_H
                    Case clDati.E_SINGOLO_SERVIZIO.W
                        Qdel = outTAILORED.Qdel_i_BIOMASSA_SOLIDA_W
                    Case clDati.E_SINGOLO_SERVIZIO.C
                        Qdel = outTAILORED.Qdel_i_BIOMASSA_SOLIDA_C
                End Select
            Case clCombustibile.E_CATEGORIA.ENERGIA_ELETTRICA
                Select Case singoloServizio
                    Case clDati.E_SINGOLO_SERVIZIO.H
                        Qdel = outTAILORED.Qdel_i_ENERGIA_ELETTRICA_H
                    Case clDati.E_SINGOLO_SERVIZIO.W
                        Qdel = outTAILORED.Qdel_i_ENERGIA_ELETTRICA_W
                    Case clDati.E_SINGOLO_SERVIZIO.C
                        Qdel = outTAILORED.Qdel_i_ENERGIA_ELETTRICA_C
                    Case clDati.E_SINGOLO_SERVIZIO.L
                        Qdel = outTAILORED.Qdel_i_ENERGIA_ELETTRICA_L
                    Case clDati.E_SINGOLO_SERVIZIO.V
                        Qdel = outTAILORED.Qdel_i_ENERGIA_ELETTRICA_V
                    Case clDati.E_SINGOLO_SERVIZIO.T
                        Qdel = outTAILORED.Qdel_i_ENERGIA_ELETTRICA_T
                End Select
            Case clCombustibile.E_CATEGORIA.TELERISCALDAMENTO
                Select Case singoloServizio
                    Case clDati.E_SINGOLO_SERVIZIO.H
                        Qdel = outTAILORED.Qdel_i_TELERISCALDAMENTO_H
                    Case clDati.E_SINGOLO_SERVIZIO.W
                        Qdel = outTAILORED.Qdel_i_TELERISCALDAMENTO_W
                    Case clDati.E_SINGOLO_SERVIZIO.C
                        Qdel = outTAILORED.Qdel_i_TELERISCALDAMENTO_C
                End Select
            Case clCombustibile.E_CATEGORIA.CARBONE
                Select Case singoloServizio
                    Case clDati.E_SINGOLO_SERVIZIO.H
                        Qdel = outTAILORED.Qdel_i_CARBONE_H
                    Case clDati.E_SINGOLO_SERVIZIO.W
                        Qdel = outTAILORED.Qdel_i_CARBONE_W
                    Case clDati.E_SINGOLO_SERVIZIO.C
                        Qdel = outTAILORED.Qdel_i_CARBONE_C
                End Select
            Case clCombustibile.E_CATEGORIA.Biomassa_liquida_o_gassosa
                Select Case singoloServizio
                    Case clDati.E_SINGOLO_SERVIZIO.H
                        Qdel = outTAILORED.Qdel_i_BIOMASSA_LIQUIDA_GASSOSA_H
                    Case clDati.E_SINGOLO_SERVIZIO.W
                        Qdel = outTAILORED.Qdel_i_BIOMASSA_LIQUIDA_GASSOSA_W
                    Case clDati.E_SINGOLO_SERVIZIO.C
                        Qdel = outTAILORED.Qdel_i_BIOMASSA_LIQUIDA_GASSOSA_C
                End Select
            Case clCombustibile.E_CATEGORIA.RIFIUTI_SOLIDI_URBANI
                Select Case singoloServizio
                    Case clDati.E_SINGOLO_SERVIZIO.H
                        Qdel = outTAILORED.Qdel_i_RIFIUTI_SOLIDI_URBANI_H
                    Case clDati.E_SINGOLO_SERVIZIO.W
                        Qdel = outTAILORED.Qdel_i_RIFIUTI_SOLIDI_URBANI_W
                    Case clDati.E_SINGOLO_SERVIZIO.C
                        Qdel = outTAILORED.Qdel_i_RIFIUTI_SOLIDI_URBANI_C
                End Select
            Case clCombustibile.E_CATEGORIA.TELERAFFRESCAMENTO
                Select Case singoloServizio
                    Case clDati.E_SINGOLO_SERVIZIO.H
                        Qdel = outTAILORED.Qdel_i_TELERAFFRESCAMENTO_H
                    Case clDati.E_SINGOLO_SERVIZIO.W
                        Qdel = outTAILORED.Qdel_i_TELERAFFRESCAMENTO_W
                    Case clDati.E_SINGOLO_SERVIZIO.C
                        Qdel = outTAILORED.Qdel_i_TELERAFFRESCAMENTO_C
                End Select
        End Select
        ' The chosen value is divided by 3.6 before it is returned. For example, 36 becomes 10.
        Qdel = Qdel / 3.6
        Return Qdel
    End Function

    ''' <summary>
    ''' Sums, over every building in pEdificio.Edifici, the useful and gross area, net and gross
    ''' volume, cooled net and gross volume, and each unit's Superficie_2013. All outputs are reset
    ''' to 0 first, so the totals never build on values from the caller.
    ''' </summary>
    Private Sub dammiGeometrieTotali(ByRef totEDISupUtil As Double, ByRef totEDISupLor As Double, ByRef totEDIVnett As Double, ByRef totEDIVLor As Double,
                                     ByRef totEDIVnettoC As Double, ByRef totEDIVlordoC As Double, ByRef totEDISupDisp As Double)

        totEDISupUtil = 0
        totEDISupLor = 0
        totEDIVnett = 0
        totEDIVLor = 0
        totEDIVnettoC = 0
        totEDIVlordoC = 0
        totEDISupDisp = 0

        Dim zone As New clCollezione_ZoneRiscaldate(ProgettoCorrente, folderTemp, False)
        ' Loads all heated zones without a filter, so the nested loops can look up each unit's
        ' zones from the same collection.
        zone.RetrieveFromDB(Nothing, clCollezione_ZoneRiscaldate.E_FILTRO.NESSUN_FILTRO, ClGlobal.edificio, "", True, False, False)

        For Each edi As Contabilizzazione.Edificio In pEdificio.Edifici
            For Each ui As UnitàImmobiliare In ClGlobal.edificio.UnitàImmobiliari
                ' Units are matched to a building by GUID; units whose building is not in
                ' pEdificio.Edifici add nothing to any total.
                If ui.Edificio = edi.GUID Then
                    For Each zona As clZonaRiscaldata_11300 In zone.Get_Zone_DiUI(ui.GUID)
                        totEDISupUtil += zona.SupUtile
                        totEDISupLor += zona.SupLorda
                        totEDIVnett += zona.VolumeNetto
                        totEDIVLor += zona.VolumeLordo
                        ' Only zones with cooling add to the cooled volumes. For example, zones of
                        ' 300 and 200 m³ gross, with only the first cooled, give 500 total and 300
                        ' cooled.
                        If zona.boolRaffrescamentoPresente Then
                            totEDIVlordoC += zona.VolumeLordo
                            totEDIVnettoC += zona.VolumeNetto
                        End If
                    Next
                    ' Added once per unit, outside the zone loop, so a unit with several zones
                    ' still counts its surface only once.
                    totEDISupDisp += ui.Superficie_2013
                End If
            Next
        Next

    End Sub

End Class

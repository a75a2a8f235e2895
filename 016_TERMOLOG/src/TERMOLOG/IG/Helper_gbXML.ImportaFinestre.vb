' Two shared helpers read a gbXML construction and a gbXML window type, and return through ByRef
' parameters the values the program keeps: the name (copied into the notes) and the U-value
' converted to W/(m² K). For windows they also return the pane count and whether a blind is
' present, and for constructions a list of layer references. Each helper walks the Items array of
' its object and picks a branch by the runtime type of each item. For string items it uses the
' parallel ItemsElementName array at the same index to tell a Name from a Description. Many item
' types are matched only to be ignored, and both helpers run under On Error Resume Next.
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.IG.GB_XML


Namespace TERMOLOG.IG
Partial Public Class Helper_gbXML


    ' Estrae dal Construction il Nome e il codice Opaca costituito dai nomi dei Layer costituenti
    ' Fa una serie di conversioni in funzione delle unità di misura

    Private Shared Function ImportagbXML_fromConstructiongbxml_to_epix(ByVal cc As Construction, ByRef Nome As String, ByRef Note As String, ByRef U As Double, ByRef tipo As Opaca.E_TIPO) As List(Of String)
        ' A statement that throws is skipped and execution goes on with the next one, so the
        ' outputs keep whatever was set before the failure instead of the caller getting an
        ' exception.
        On Error Resume Next

        Dim codice As New List(Of String)

        ' The outputs are reset first, so a construction with no Name or Uvalue item yields an
        ' empty name, U = 0 and tipo Opaca; tipo is not changed anywhere below.
        Nome = ""
        Note = ""
        U = 0
        tipo = Opaca.E_TIPO.Opaca


        Dim Corr_U As Double
        ' When Items is Nothing, the loop is skipped and the caller gets an empty list with the
        ' reset values.
        If Not cc.Items Is Nothing Then
            For l = 0 To cc.Items.Length - 1

                Dim objcor As Object = cc.Items(l)

                ' Select Case True runs only the first Case whose TypeOf test holds for the
                ' current item.
                Select Case True
                    Case TypeOf objcor Is Uvalue

                        U = Convert.ToDouble(CType(objcor, Uvalue).Value)

                        Select Case CType(objcor, Uvalue).unit
                            Case uValueUnitEnum.BtuPerHourSquareFtF
                                Corr_U = 5.678263337
                            Case uValueUnitEnum.WPerSquareMeterK
                                Corr_U = 1
                        End Select

                        ' With this mapping a value of 2 in BtuPerHourSquareFtF becomes 11.356526674
                        ' W/(m² K) and a value in WPerSquareMeterK is kept unchanged.
                        U = U * Corr_U


                    Case TypeOf objcor Is LayerId
                        ' Inserting at index 0 stores the layers in reverse order of appearance:
                        ' items L1, L2, L3 give the list L3, L2, L1.
                        codice.Insert(0, CType(objcor, LayerId).layerIdRef)

                    ' These types are recognised but fall into empty cases, so their data is
                    ' dropped without reaching the String branch.
                    Case TypeOf objcor Is Absorptance
                    Case TypeOf objcor Is Albedo
                    Case TypeOf objcor Is Cost
                    Case TypeOf objcor Is Emittance
                    Case TypeOf objcor Is ExtEquipId
                    Case TypeOf objcor Is FireFace
                    Case TypeOf objcor Is LoadCalcInputParameters
                    Case TypeOf objcor Is PercentExisting
                    Case TypeOf objcor Is Reflectance
                    Case TypeOf objcor Is Roughness
                    Case TypeOf objcor Is Transmittance
                    Case TypeOf objcor Is String
                        ' ItemsElementName runs parallel to Items, so the same index l tells which
                        ' element this string came from.
                        Select Case cc.ItemsElementName(l)
                            Case ItemsChoiceType10.Name
                                ' If several Name elements appear, the last one wins, and Note
                                ' always ends up equal to Nome.
                                Nome = objcor.ToString
                                Note = Nome
                            Case ItemsChoiceType10.Description
                        End Select
                End Select

            Next
        End If

        Return codice
    End Function


    'Analizza le informazioni GB_XML del tipo di finestra

    Private Shared Sub ImportagbXML_fromWindowgbxml_to_epix(ByVal windowt As WindowType, ByRef Nome As String, ByRef Note As String,
                                                            ByRef U As Double, ByRef numLastre As Integer, ByRef hatapp As Boolean)
        On Error Resume Next

        ' Only the pane count and the blind flag are reset here; Nome, Note and U keep the
        ' caller's values when the window type has no matching item.
        numLastre = 0
        hatapp = False
        Dim Corr_U As Double

        Dim objcor As Object

        ' Unlike the construction helper, Items is not checked for Nothing before the loop.
        For l = 0 To windowt.Items.Length - 1

            objcor = windowt.Items(l)

            Select Case True

                Case TypeOf objcor Is Blind
                    ' A single Blind item is enough to set the flag, and nothing else about the
                    ' blind is read.
                    hatapp = True

                Case TypeOf objcor Is Frame
                    ' ATTENZIONE!!!!
                    ' Non credo che il TERMUS analizzi il frame
                    ' ATTENZIONE!!!! 


                    Dim objFake As Frame = objcor
                    ' The frame items are inspected, but no value from them reaches any output.
                    For Each itemc In objFake.Items
                        Select Case True
                            Case TypeOf itemc Is Width
                                Dim fw As Width = itemc

                        ' ATTENZIONE!!!!
                        ' Non credo che il TERMUS analizzi il frame non so quali sono i campi del frame e non ho nel DB il campo relativo al Frame
                        ' ATTENZIONE!!!! 

                            Case TypeOf itemc Is String
                        End Select

                    Next


                Case TypeOf objcor Is Gap
                    Dim objFakeg As Gap = objcor


                    ' The gas type is examined, but no branch changes an output, so every gas is
                    ' handled the same way.
                    Select Case objFakeg.gas
                        Case gasTypeEnum.Air

                        Case gasTypeEnum.Argon

                        Case gasTypeEnum.CO2

                        Case gasTypeEnum.Custom

                        Case gasTypeEnum.SF6

                        Case gasTypeEnum.Krypton

                    End Select


                    For k = 0 To objFakeg.Items.Length - 1
                        Dim itemopenings As Object = objFakeg.Items(k)

                        Select Case True
                            Case TypeOf itemopenings Is Conductivity
                            Case TypeOf itemopenings Is ConductivityFofT
                            Case TypeOf itemopenings Is Density
                            Case TypeOf itemopenings Is DensityFofT
                            Case TypeOf itemopenings Is PrandtlNumberFofT
                            Case TypeOf itemopenings Is Viscosity
                            Case TypeOf itemopenings Is ViscosityFofT

                            Case TypeOf itemopenings Is String
                                Select Case objFakeg.ItemsElementName(l)
                                    Case ItemsChoiceType15.Name

                                    Case ItemsChoiceType15.Description

                                    Case ItemsChoiceType15.PrandtlNumber


                                End Select

                        End Select
                    Next

                Case TypeOf objcor Is Glaze
                    Dim objFakeg As Glaze = objcor

                    ' Each Glaze item counts as one pane, so three Glaze items give numLastre = 3;
                    ' Gap items are not counted.
                    numLastre = numLastre + 1


                    For k = 0 To objFakeg.Items.Length - 1
                        Dim itemopenings As Object = objFakeg.Items(k)

                        Select Case True
                            Case TypeOf itemopenings Is Conductivity
                            Case TypeOf itemopenings Is Emittance
                            Case TypeOf itemopenings Is Reflectance
                            Case TypeOf itemopenings Is Thickness
                            Case TypeOf itemopenings Is Transmittance
                            Case TypeOf itemopenings Is String
                                Select Case objFakeg.ItemsElementName(k)
                                    Case ItemsChoiceType16.Description
                                    Case ItemsChoiceType16.Name

                                End Select

                        End Select
                    Next
                ' These optical and cost items are recognised and ignored, so they never reach the
                ' String branch.
                Case TypeOf objcor Is Reflectance
                Case TypeOf objcor Is ShadingCoeff
                Case TypeOf objcor Is SolarHeatGainCoeff
                Case TypeOf objcor Is Transmittance

                Case TypeOf objcor Is Cost
                Case TypeOf objcor Is Emittance 'messo per vanificare
                Case TypeOf objcor Is ExtEquipId

                Case TypeOf objcor Is Uvalue
                    U = Convert.ToDouble(CType(objcor, Uvalue).Value)

                    Select Case CType(objcor, Uvalue).unit
                        Case uValueUnitEnum.BtuPerHourSquareFtF
                            ' This mapping is the same as the one for constructions: here 1
                            ' BtuPerHourSquareFtF becomes 5.678263337 and WPerSquareMeterK is kept
                            ' unchanged.
                            Corr_U = 5.678263337
                        Case uValueUnitEnum.WPerSquareMeterK
                            Corr_U = 1
                    End Select

                    ' This uses the same conversion as for constructions, and the U of the last
                    ' Uvalue item read is the one returned.
                    U = U * Corr_U


                Case TypeOf objcor Is String
                    ' Only the Name element is kept, again mirrored into Note; a Description is
                    ' matched and discarded.
                    Select Case windowt.ItemsElementName(l)
                        Case ItemsChoiceType17.Name
                            Nome = objcor.ToString
                            Note = Nome
                        Case ItemsChoiceType17.Description

                    End Select


            End Select
        Next


    End Sub

End Class

End Namespace

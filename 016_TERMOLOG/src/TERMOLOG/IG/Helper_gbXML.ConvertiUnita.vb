' Reads a gbXML rectangular geometry into azimuth, tilt, width, height and ground height. Supplies
' per-unit conversion factors for volume, area, length and temperature. Checks whether a file's
' root element is gbXML. The direction of the factors differs by kind: area and volume factors are
' square or cubic meters per unit, while length factors are units per meter.
Imports System.Linq
Imports TERMOLOG.Archivi
Imports TERMOLOG.IG.GB_XML
Imports TERMOLOG.Strumenti
Imports WW.Math
Imports WW.Math.Geometry
Imports WW.Cad.Model
Imports WW.Cad.Model.Entities
Imports WW.Cad.Model.Tables
Imports devDept.Geometry

Namespace TERMOLOG.IG
    Partial Public Class Helper_gbXML

        ''' <summary>
        ''' Only the outputs whose item appears in the geometry are written. azimuth, tilt, width
        ''' and height keep the caller's values when their item is absent, while haPoliloop and
        ''' hdaterra are reset first.
        ''' </summary>
        Private Shared Sub gbXML_getRettangolo(ByVal conv As Double, ByVal Rettangolo As RectangularGeometry, ByRef azimuth As Double, ByRef tilt As Double,
                                               ByRef width As Double, ByRef height As Double, ByRef hdaterra As Double, ByRef haPoliloop As Boolean)
            haPoliloop = False
            hdaterra = 0

            For xi As Integer = 0 To Rettangolo.Items.Count - 1
                Select Case Rettangolo.ItemsElementName(xi)
                    Case TERMOLOG.IG.GB_XML.ItemsChoiceType4.PolyLoop
                        Dim pl As Geometry.Polygon2D = Nothing
                        ' The polyloop is converted with the same conv factor. The 2D polygon
                        ' output is discarded, and a new zero vector is passed as the last
                        ' argument.
                        Dim pgx As Geometry.Polygon3D = gbXML_ConvertiPolyLoop(conv, CType(Rettangolo.Items(xi), PolyLoop), pl, New WW.Math.Vector3D)
                        ' Finds the lowest Z of the converted loop; for Z values 1.2, 0.5 and 3.0,
                        ' hdaterra becomes 0.5. An empty loop leaves minz at Double.MaxValue,
                        ' which then becomes hdaterra.
                        Dim minz As Double = Double.MaxValue
                        Dim maxz As Double = [Double].MinValue
                        For xp As Integer = 0 To pgx.Count - 1
                            minz = Math.Min(pgx(xp).Z, minz)
                            maxz = Math.Max(pgx(xp).Z, maxz)
                        Next
                        hdaterra = minz
                        haPoliloop = True
                    Case TERMOLOG.IG.GB_XML.ItemsChoiceType4.Azimuth
                        ' Val reads only the leading numeric part of the item's text, so "12.5abc"
                        ' gives 12.5 and non-numeric text gives 0. The same holds for tilt.
                        azimuth = Val(Rettangolo.Items(xi))

                    Case TERMOLOG.IG.GB_XML.ItemsChoiceType4.Tilt
                        tilt = Val(Rettangolo.Items(xi))

                    Case TERMOLOG.IG.GB_XML.ItemsChoiceType4.Width
                        Dim Wd As TERMOLOG.IG.GB_XML.Width = CType(Rettangolo.Items(xi), TERMOLOG.IG.GB_XML.Width)
                        ' Width and height go through the linear converter with the item's own
                        ' unit, which is used only when unitSpecified is set.
                        width = gbXML_ConvertiValoreLineare(conv, Wd.Value, Wd.unit, Wd.unitSpecified)

                    Case TERMOLOG.IG.GB_XML.ItemsChoiceType4.Height
                        Dim Wd As TERMOLOG.IG.GB_XML.Height = CType(Rettangolo.Items(xi), TERMOLOG.IG.GB_XML.Height)
                        height = gbXML_ConvertiValoreLineare(conv, Wd.Value, Wd.unit, Wd.unitSpecified)

                End Select
            Next
        End Sub

#Region "Unit"

        ''' <summary>
        ''' Returns cubic meters per unit, so multiplying converts to cubic meters; 10 cubic feet
        ''' times 0.0283168 gives 0.283168. Any unlisted value returns 0.
        ''' </summary>
        Private Shared Function gbXML_UmConvertiV(ByVal cod As volumeUnitEnum) As Double
            Select Case cod
                Case TERMOLOG.IG.GB_XML.volumeUnitEnum.CubicCentimeters : Return 0.000001
                Case TERMOLOG.IG.GB_XML.volumeUnitEnum.CubicFeet : Return 0.0283168
                Case TERMOLOG.IG.GB_XML.volumeUnitEnum.CubicInches : Return 0.0000163871
                Case TERMOLOG.IG.GB_XML.volumeUnitEnum.CubicKilometers : Return 1000000000.0
                Case TERMOLOG.IG.GB_XML.volumeUnitEnum.CubicMeters : Return 1.0
                Case TERMOLOG.IG.GB_XML.volumeUnitEnum.CubicMiles : Return 4168000000.0
                Case TERMOLOG.IG.GB_XML.volumeUnitEnum.CubicMillimeters : Return 0.000000001
                Case TERMOLOG.IG.GB_XML.volumeUnitEnum.CubicYards : Return 0.764555
            End Select
            Return CDbl(0)
        End Function

        ''' <summary>
        ''' Returns square meters per unit, used by multiplication like the volume factors; 20
        ''' square feet give about 1.858. Any unlisted value returns 0.
        ''' </summary>
        Private Shared Function gbXML_UmConvertiA(ByVal cod As areaUnitEnum) As Double
            Select Case cod
                Case TERMOLOG.IG.GB_XML.areaUnitEnum.SquareCentimeters : Return 0.0001
                Case TERMOLOG.IG.GB_XML.areaUnitEnum.SquareFeet : Return 0.092903
                Case TERMOLOG.IG.GB_XML.areaUnitEnum.SquareInches : Return 0.00064516
                Case TERMOLOG.IG.GB_XML.areaUnitEnum.SquareKilometers : Return 1000000.0
                Case TERMOLOG.IG.GB_XML.areaUnitEnum.SquareMeters : Return 1.0
                Case TERMOLOG.IG.GB_XML.areaUnitEnum.SquareMiles : Return 2590000.0
                Case TERMOLOG.IG.GB_XML.areaUnitEnum.SquareMillimeters : Return 0.000001
                Case TERMOLOG.IG.GB_XML.areaUnitEnum.SquareYards : Return 0.836127
            End Select
            Return CDbl(0)
        End Function

        ''' <summary>
        ''' Returns how many of the unit make one meter, so a value in that unit becomes meters by
        ''' dividing; 250 centimeters / 100 gives 2.5. Any unlisted value returns 0.
        ''' </summary>
        Private Shared Function gbXML_UmConvertiL(ByVal cod As lengthUnitEnum) As Double
            Select Case cod
                Case TERMOLOG.IG.GB_XML.lengthUnitEnum.Centimeters : Return 100.0
                Case TERMOLOG.IG.GB_XML.lengthUnitEnum.Feet : Return 3.28084
                Case TERMOLOG.IG.GB_XML.lengthUnitEnum.Inches : Return 39.37008
                Case TERMOLOG.IG.GB_XML.lengthUnitEnum.Kilometers : Return 0.001
                Case TERMOLOG.IG.GB_XML.lengthUnitEnum.Meters : Return 1.0
                Case TERMOLOG.IG.GB_XML.lengthUnitEnum.Miles : Return 0.00062137121212121
                Case TERMOLOG.IG.GB_XML.lengthUnitEnum.Millimeters : Return 1000.0
                Case TERMOLOG.IG.GB_XML.lengthUnitEnum.Yards : Return 1.0936133
            End Select
            Return CDbl(0)
        End Function

        ''' <summary>
        ''' Every known temperature scale returns 1, so no scaling is applied. Any unlisted value
        ''' returns 0.
        ''' </summary>
        Private Shared Function gbXML_UmConvertiT(ByVal cod As temperatureUnitEnum) As Double
            Select Case cod
                Case TERMOLOG.IG.GB_XML.temperatureUnitEnum.C : Return 1.0
                Case TERMOLOG.IG.GB_XML.temperatureUnitEnum.F : Return 1.0
                Case TERMOLOG.IG.GB_XML.temperatureUnitEnum.K : Return 1.0
                Case TERMOLOG.IG.GB_XML.temperatureUnitEnum.R : Return 1.0
            End Select
            Return CDbl(0)
        End Function


#End Region

        ''' <summary>
        ''' Returns True when the first content element is named gbxml in any letter case. Any
        ''' exception, such as a missing file or malformed XML, yields False.
        ''' </summary>
        Public Shared Function isGbXML(ByVal nomeFileXML As String) As Boolean
            Dim readerXML As System.Xml.XmlTextReader = Nothing
            Dim sr As System.IO.StreamReader = Nothing
            Try
                sr = New System.IO.StreamReader(nomeFileXML)
                readerXML = New System.Xml.XmlTextReader(sr)
                ' With no resolver set, external resources such as DTDs referenced by the file are
                ' not fetched.
                readerXML.XmlResolver = Nothing
                ' Skips the declaration, comments and whitespace so that Name holds the root
                ' element's name.
                readerXML.MoveToContent()

                If readerXML.Name.ToLower = "gbxml" Then
                    Return True
                Else
                    Return False
                End If
            Catch ex As Exception
                Return False
            Finally
                ' Runs on every path, including the Returns inside Try and Catch, so the reader
                ' and the stream are always closed.
                If Not IsNothing(readerXML) Then readerXML.Close()
                If Not IsNothing(sr) Then sr.Close()
            End Try
        End Function


    End Class
End Namespace

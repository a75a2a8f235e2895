' Holds process-wide settings for the gas network module, all in Shared fields, so every caller
' sees the last value set: the unit of measure, a scale factor and a temporary folder. It also
' holds the root and extender tag tables in the form that tTreeManager's shape search reads. Each
' table alternates a tag string with a Type, so a shape matches either when its Tag is that string
' or when its Tag is an object of exactly that type.
Namespace TERMOLOG.RetiGas

    Public Class Definitions
        Public Shared ReadOnly IMPIANTI_GAS_ROOTTAG As Object = New Object() {"tContatore", GetType(tContatore)}
        Public Shared ReadOnly IMPIANTI_GAS_EXTENDERTAG As Object = New Object() {"tProviene", GetType(tProviene), "tTpassante", GetType(tTpassante), "tCPassante", GetType(tCPassante)}
        Private Shared pMeasureUnit As MEASURE_UNIT
        Private Shared pScale As Single
        Private Shared pFolderTemp As String
        Public Enum PROJECTTYPE
            GAS
        End Enum

        Public Enum MEASURE_UNIT
            m
            cm
            mm
        End Enum

        Public Shared Property MeasureUnit As MEASURE_UNIT
            Get
                Return pMeasureUnit
            End Get
            Set(value As MEASURE_UNIT)
                pMeasureUnit = value
            End Set
        End Property

        ''' <summary>
        ''' Kept in a Single, so setting 2.6 reads back as 2.6.
        ''' </summary>
        Public Shared Property ScaleFactor As Single
            Get
                Return pScale
            End Get
            Set(value As Single)
                pScale = value
            End Set
        End Property

        Public Shared Property FolderTemp As String
            Get
                Return pFolderTemp
            End Get
            Set(value As String)
                ' Only one trailing separator is removed, so "C:\temp\" becomes "C:\temp". A value
                ' of Nothing fails on EndsWith. A folder that does not exist leaves FolderTemp as
                ' an empty string rather than the given path.
                If value.EndsWith("\") Or value.EndsWith("/") Then
                    value = value.Remove(value.Count - 1)
                End If

                If System.IO.Directory.Exists(value) Then
                    pFolderTemp = value
                Else
                    pFolderTemp = ""
                End If
            End Set
        End Property

        Public Shared Function GetMeasureUnitList() As String()
            Dim ret As Array
            ' GetValues orders the values by their underlying number, so the result is
            ' {"m","cm","mm"}, the same order as the declaration.
            ret = System.Enum.GetValues(GetType(MEASURE_UNIT))
            Dim retstr(ret.Length - 1) As String
            For i As Integer = 0 To ret.Length - 1
                retstr(i) = ret(i).ToString
            Next
            Return retstr
        End Function

        Public Shared Function GetExtenderFromType(ProjectType As PROJECTTYPE) As Object
            Select Case ProjectType
                Case PROJECTTYPE.GAS
                    Return IMPIANTI_GAS_EXTENDERTAG
            End Select

            Return Nothing
        End Function

        Public Shared Function GetRootFromType(ProjectType As PROJECTTYPE) As Object
            Select Case ProjectType
                Case PROJECTTYPE.GAS
                    Return IMPIANTI_GAS_ROOTTAG
            End Select

            Return Nothing
        End Function

        ''' <summary>
        ''' Gives the factor from the current unit to metres, so 250 in cm gives 250 × 0.01 = 2.5.
        ''' Any value outside the three cases also yields 1.
        ''' </summary>
        Public Shared Function GetScaleMultiplier() As Single
            Select Case pMeasureUnit
                Case MEASURE_UNIT.cm
                    Return 0.01
                Case MEASURE_UNIT.m
                    Return 1
                Case MEASURE_UNIT.mm
                    Return 0.001
            End Select

            Return 1
        End Function
    End Class

End Namespace

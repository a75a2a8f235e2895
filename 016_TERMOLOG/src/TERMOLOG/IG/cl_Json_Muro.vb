' Carries one building element as serializable data: its plan polygon, 3D outline, cross-section
' shape and dimensions, thickness, layers, openings and named quantities. The level class stores
' both its walls and its slabs with this type, so the slab-only members, tiposlab and
' delimitaSpazio, sit beside the wall fields. Clone builds a fresh instance and copies a subset of
' scalar values into it.
Imports System.Drawing
Imports Newtonsoft.Json
Imports TERMOLOG.EN
Imports TERMOLOG.IG

Namespace TERMOLOG.IG

Public Class cl_Json_Muro
    Implements ICloneable

    ''' <summary>
    ''' The explicit values fix the integer written for each shape, since Newtonsoft.Json serializes
    ''' enums as numbers by default.
    ''' </summary>
    Public Enum E_TipoSezione
        e_Rettangolare = 0
        e_circolare = 1
        e_circolare_cava = 2
        e_qualsiasi = 3
        e_I = 4
        e_L = 5
        e_C = 6
        e_U = 7
        e_T = 8
    End Enum

    Public Property trave As Boolean
    Public Property pilastro As Boolean
    Public Property sezione_alfa As Double
    Public Property sezione As E_TipoSezione
    Public Property sezione_a As Double
    Public Property sezione_b As Double
    Public Property sezione_c As Double
    Public Property sezione_d As Double
    Public Property sezione_e As Double
    Public Property sezione_r1 As Double
    Public Property sezione_r2 As Double
    Public Property nomesezione As String


    Public Property aperture As New List(Of cl_Json_Apertura)
    Public Property spessore As Double
    Public Property poligono As New List(Of PointF)
    Public Property poligono3d As New List(Of pvettore3D)

    Public Property faccia As cl_faccia
    Public Property altezza As Double
    Public Property altezzamedia As Double
    Public Property volume As Double
    Public Property area As Double
    Public Property strati As New List(Of cl_jsonStrato)
    Public Property lambda As Double
    Public Property prosegue As Boolean
    Public Property esterno As Boolean
    Public Property guid As String
    Public Property nome As String
    Public Property p1 As PointF
    Public Property p2 As PointF
    Public Property ordinestrati As Boolean
    Public Property offset As Double = 0
    Public Property idstrati As String
    Public Property quantities As New Dictionary(Of String, Double)
    Public Property quota As Double
    Public Property errore As String
    Public Property muratura As Boolean


    ''' <summary>
    ''' The explicit values set each slab kind's serialized integer; undefined is 5, not the default
    ''' 0.
    ''' </summary>
    Public Enum e_tiposlab
        floor = 0
        roof = 1
        landing = 2
        baseslab = 3
        userdefined = 4
        undefined = 5
    End Enum
    ''' <summary>
    ''' These are public fields rather than properties, and Newtonsoft.Json still serializes them by
    ''' default.
    ''' </summary>
    Public tiposlab As e_tiposlab
    Public delimitaSpazio As Boolean
    ''' <summary>
    ''' Members not assigned here keep their defaults in the copy, so its aperture, poligono,
    ''' poligono3d and quantities lists start empty and its section values start at zero.
    ''' </summary>
    Public Function Clone() As Object Implements ICloneable.Clone
        Dim m As New cl_Json_Muro
        m.altezza = altezza
        m.altezzamedia = altezzamedia
        m.delimitaSpazio = delimitaSpazio
        m.esterno = esterno
        m.idstrati = idstrati
        m.lambda = lambda
        m.nome = nome
        m.guid = guid
        m.offset = offset
        m.ordinestrati = ordinestrati
        ' This assigns the same list reference, so adding or removing layers through either object
        ' changes both.
        m.strati = strati
        m.prosegue = prosegue
        m.tiposlab = tiposlab
        m.volume = volume
        m.quota = quota
        m.p1 = p1
        m.p2 = p2
        m.spessore = spessore
        m.errore = errore
        Return m
    End Function
End Class
End Namespace

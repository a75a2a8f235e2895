' Defines the element types that sit on a gas-network diagram, each wrapping a Nevron NShape
' through the tElemento base constructor. The shape constructors set per-type defaults such as k
' and the rame and polietilene flags. Each shared getNome keeps its own running counter to name
' new elements. Every Clone override calls the base Clone first and then copies only the fields
' its own class adds, so a new subclass must follow the same order. The tExtender family also
' carries a parent GUID and a child GUID, held as strings, together with a Quota value.
Imports Nevron.Diagram
Imports System.Drawing
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Disegni

Namespace TERMOLOG.RetiGas
Public Class tTubo
    Inherits tElemento

    ''' <summary>
    ''' Backing value for Lunghezza. The getter reads it only when autolunghezza is False or no
    ''' shape is attached; otherwise it is ignored.
    ''' </summary>
    Private _lunghezza As Double
    Public dZ As Double
    Public autolunghezza As Boolean

    Public Sub New()
    End Sub

    ''' <summary>
    ''' The shape constructor turns autolunghezza on, so a newly drawn pipe measures its length from
    ''' the diagram. The parameterless constructor leaves the flag False, so Lunghezza returns the
    ''' stored value.
    ''' </summary>
    Public Sub New(ByVal Shape As NShape, Optional ByVal defaulttubo As tTubo = Nothing)
        MyBase.New(Shape, CType(defaulttubo, tElemento))
        autolunghezza = True
    End Sub

    ''' <summary>
    ''' The Static counter takes inizio only on the first call ever made to this method, and later
    ''' arguments are ignored. For example, getNome(5) gives "Tubo 6" and then getNome() gives "Tubo
    ''' 7". The counter is shared by all callers and never resets; each class below keeps its own
    ''' separate counter.
    ''' </summary>
    Public Shared Function getNome(Optional ByVal inizio As Integer = 0) As String
        Static n As Integer = inizio
        n += 1
        Return "Tubo " & n.ToString()
    End Function


    Public Property Lunghezza() As Double
        Get
            ' Both operands are evaluated because And does not short-circuit. This is harmless
            ' here, since neither operand touches Shape's members.
            If autolunghezza And Not Shape Is Nothing Then
                ' The first two ports are taken as the pipe ends, so the shape must expose at
                ' least two ports.
                Dim a As NDynamicPort = CType(Shape.Ports.Nodes(0), NDynamicPort)
                Dim b As NDynamicPort = CType(Shape.Ports.Nodes(1), NDynamicPort)
                ' Straight-line distance between the two port locations, rounded to two decimals.
                ' Ports at (0,0) and (3,4) give 5.0.
                Return Math.Round(CType(a, NShapePoint).Location.Distance(CType(b, NShapePoint).Location), 2)
            Else
                Return _lunghezza
            End If
        End Get
        Set(ByVal Value As Double)
            _lunghezza = Value
        End Set
    End Property

    Public Overrides Function Clone() As Object
        Dim t As tTubo = CType(MyBase.Clone(), tTubo)
        t.autolunghezza = autolunghezza
        ' Reading Lunghezza yields the measured length when autolunghezza is on, and writing it
        ' stores that value in the clone's _lunghezza. The clone therefore keeps the length if its
        ' flag is later cleared.
        t.Lunghezza = Lunghezza
        Return t
    End Function
End Class

Public Class tCurva
    Inherits tElemento

    Public Sub New()
    End Sub

    Public Sub New(ByVal Shape As NShape)
        MyBase.New(Shape, Nothing)
        ' Shape-created bends get k 1.5 and both material flags cleared. The parameterless
        ' constructor sets none of these.
        k = 1.5
        rame = False
        polietilene = False
    End Sub

    Public Shared Function getNome(Optional ByVal inizio As Integer = 0) As String
        Static n As Integer = inizio
        n += 1
        Return "Curva " & n.ToString()
    End Function
End Class

Public Class tT
    Inherits tElemento

    Public Sub New()
    End Sub

    Public Sub New(ByVal Shape As NShape)
        MyBase.New(Shape, Nothing)
        k = 0.9
        rame = False
        polietilene = False
    End Sub

    Public Shared Function getNome(Optional ByVal inizio As Integer = 0) As String
        Static n As Integer = inizio
        n += 1
        Return "T " & n.ToString()
    End Function
End Class

Public Class tCroce
    Inherits tElemento

    Public Sub New()
    End Sub

    Public Sub New(ByVal Shape As NShape)
        MyBase.New(Shape, Nothing)
    End Sub

    Public Shared Function getNome(Optional ByVal inizio As Integer = 0) As String
        Static n As Integer = inizio
        n += 1
        Return "Croce " & n.ToString()
    End Function
End Class

Public Class tGiuntoDielettrico
    Inherits tElemento

    Public Sub New()
    End Sub

    Public Sub New(ByVal Shape As NShape)
        MyBase.New(Shape, Nothing)
        ' Same k as tValvola. Unlike tCurva and tT, the material flags are left as the base sets
        ' them.
        k = 0.12
    End Sub

    Public Shared Function getNome(Optional ByVal inizio As Integer = 0) As String
        Static n As Integer = inizio
        n += 1
        Return "Giunto dielettrico " & n.ToString()
    End Function
End Class

Public Class tRiduttorePressione
    Inherits tElemento

    ''' <summary>
    ''' Only value this class adds, so it is the only one its Clone copies after the base Clone.
    ''' </summary>
    Public PressioneTaratura As Double

    Public Sub New()
    End Sub

    Public Sub New(ByVal Shape As NShape)
        MyBase.New(Shape, Nothing)
    End Sub

    Public Shared Function getNome(Optional ByVal inizio As Integer = 0) As String
        Static n As Integer = inizio
        n += 1
        Return "Riduttoer di pressione " & n.ToString()
    End Function

    Public Overrides Function Clone() As Object
        Dim t As tRiduttorePressione = CType(MyBase.Clone(), tRiduttorePressione)
        t.PressioneTaratura = PressioneTaratura
        Return t
    End Function
End Class

Public Class tValvola
    Inherits tElemento

    ''' <summary>
    ''' Starts False for every valve, including tValvolaSquadra, and is carried over by Clone.
    ''' </summary>
    Public puntoInizio As Boolean = False

    Public Sub New()
    End Sub

    Public Sub New(ByVal Shape As NShape)
        MyBase.New(Shape, Nothing)
        k = 0.12
    End Sub

    Public Shared Function getNome(Optional ByVal inizio As Integer = 0) As String
        Static n As Integer = inizio
        n += 1
        Return "Valvola/Rubinetto " & n.ToString()
    End Function


    Public Overrides Function Clone() As Object
        Dim t As tValvola = CType(MyBase.Clone(), tValvola)
        t.puntoInizio = puntoInizio
        Return t
    End Function
End Class

Public Class tValvolaSquadra
    Inherits tValvola

    ''' <summary>
    ''' The base constructor first sets k to 0.12, and this line then replaces it. The order
    ''' matters. No parameterless constructor exists, so this type always needs a shape.
    ''' </summary>
    Public Sub New(ByVal Shape As NShape)
        MyBase.New(Shape)
        k = 1.32
    End Sub
End Class

Public Class tContatore
    Inherits tElemento
    Public gas As c_gas
    Public pressioneErogazione As Double

    Public Sub New()
    End Sub

    Public Sub New(ByVal Shape As NShape, Optional ByVal defaultgas As c_gas = Nothing)
        MyBase.New(Shape, Nothing)
        ' Without a default, gas stays Nothing until assigned.
        If Not defaultgas Is Nothing Then gas = defaultgas
    End Sub

    Public Shared Function getNome(Optional ByVal inizio As Integer = 0) As String
        Static n As Integer = inizio
        n += 1
        Return "Contatore " & n.ToString()
    End Function

    Public Overrides Function Clone() As Object
        Dim t As tContatore = CType(MyBase.Clone(), tContatore)
        t.gas = gas
        t.pressioneErogazione = pressioneErogazione
        Return t
    End Function
End Class

Public Class tPresaPressione
    Inherits tElemento

    Public Sub New()
    End Sub

    Public Sub New(ByVal Shape As NShape)
        MyBase.New(Shape, Nothing)
    End Sub

    Public Shared Function getNome(Optional ByVal inizio As Integer = 0) As String
        Static n As Integer = inizio
        n += 1
        Return "Presa di pressione " & n.ToString()
    End Function
End Class

Public MustInherit Class tExtender
    Inherits tElemento
    Implements ICloneable
    Public Quota As Double
    ''' <summary>
    ''' Kept as Guid values and exposed as strings through the two properties below.
    ''' </summary>
    Private pChildGuid, pParentGuid As Guid

    Public Property ChildGuid() As String
        Get
            Return pChildGuid.ToString
        End Get
        Set(ByVal value As String)
            ' Parsed with New Guid(string), so a Nothing or malformed string throws instead of
            ' assigning.
            pChildGuid = New Guid(value)
        End Set
    End Property
    Public Property ParentGuid() As String
        Get
            Return pParentGuid.ToString
        End Get
        Set(ByVal value As String)
            pParentGuid = New Guid(value)
        End Set
    End Property

    Public Sub New()
    End Sub

    Public Sub New(ByVal Shape As NShape, Optional ByVal defaulttubo As tTubo = Nothing)
        MyBase.New(Shape, CType(defaulttubo, tElemento))
    End Sub
    ''' <summary>
    ''' Declared as the ICloneable implementation as well as an override. The GUIDs are copied
    ''' directly through the private fields, which avoids a round trip through string formatting and
    ''' parsing.
    ''' </summary>
    Public Overrides Function Clone() As Object Implements System.ICloneable.Clone
        Dim S As tExtender = CType(MyBase.Clone, tExtender)
        S.pChildGuid = pChildGuid
        S.pParentGuid = pParentGuid
        S.Quota = Quota
        Return S
    End Function

End Class
Public Class tProviene
    Inherits tExtender

    Public Sub New()
    End Sub

    Public Sub New(ByVal Shape As NShape)
        ' The cast makes the argument typed, so the base receives no default pipe.
        MyBase.New(Shape, CType(Nothing, tTubo))
    End Sub


End Class
Public Class tPassante
    Inherits tExtender
    ''' <summary>
    ''' Independent of tTubo.Lunghezza: a plain field with no measurement from the shape.
    ''' </summary>
    Public Lunghezza As Double
    Public dZ As Double

    Public Sub New()
    End Sub

    Public Sub New(ByVal Shape As NShape, Optional ByVal defaulttubo As tTubo = Nothing)
        MyBase.New(Shape, defaulttubo)
    End Sub
    Public Overrides Function Clone() As Object
        Dim S As tPassante = CType(MyBase.Clone, tPassante)
        S.Lunghezza = Lunghezza
        S.dZ = dZ
        Return S
    End Function


End Class
Public Class tCPassante
    Inherits tExtender
    ''' <summary>
    ''' Same extra fields and cloning as tPassante, but declared separately, so changes must be made
    ''' to each class.
    ''' </summary>
    Public Lunghezza As Double
    Public dZ As Double

    Public Sub New()
    End Sub

    Public Sub New(ByVal Shape As NShape, Optional ByVal defaulttubo As tTubo = Nothing)
        MyBase.New(Shape, defaulttubo)
    End Sub
    Public Overrides Function Clone() As Object
        Dim S As tCPassante = CType(MyBase.Clone, tCPassante)
        S.Lunghezza = Lunghezza
        S.dZ = dZ
        Return S
    End Function


End Class
Public Class tTProviene
    Inherits tExtender

    Public Sub New()
    End Sub

    Public Sub New(ByVal Shape As NShape)
        MyBase.New(Shape, CType(Nothing, tTubo))
    End Sub


End Class
Public Class tTpassante
    Inherits tExtender
    ''' <summary>
    ''' Same pattern again: these fields are copied in this class's own Clone after tExtender's.
    ''' </summary>
    Public Lunghezza As Double
    Public dZ As Double

    Public Sub New()
    End Sub

    Public Sub New(ByVal Shape As NShape, Optional ByVal defaulttubo As tTubo = Nothing)
        MyBase.New(Shape, defaulttubo)
    End Sub
    Public Overrides Function Clone() As Object
        Dim S As tTpassante = CType(MyBase.Clone, tTpassante)
        S.Lunghezza = Lunghezza
        S.dZ = dZ
        Return S
    End Function


End Class

Public Class tVerso
    Inherits tExtender
    Implements ICloneable
    Public Lunghezza As Double
    Public dZ As Double
    Public Sub New()
    End Sub

    Public Sub New(ByVal Shape As NShape, Optional ByVal defaulttubo As tTubo = Nothing)
        MyBase.New(Shape, defaulttubo)
    End Sub
    ''' <summary>
    ''' Re-declares the ICloneable implementation while still chaining through tExtender.Clone, so
    ''' the GUIDs and Quota are copied before Lunghezza and dZ.
    ''' </summary>
    Public Overrides Function Clone() As Object Implements ICloneable.Clone
        Dim S As tVerso = CType(MyBase.Clone, tVerso)
        S.Lunghezza = Lunghezza
        S.dZ = dZ
        Return S
    End Function


End Class


''' <summary>
''' Holds a reference shape and two offsets. Only the parameterless constructor exists, and no Clone
''' override copies these fields.
''' </summary>
Public Class t_labelTubo
    Inherits tElemento
    Public riferimento As NShape
    Public dx As Double
    Public dy As Double

    Public Sub New()
    End Sub


End Class
#Region "Elementi standard"

''' <summary>
''' The standard appliances only forward the shape and optional gas to tCaldaia and add no state, so
''' they differ from one another only by type.
''' </summary>
Public Class tScaldabagno
    Inherits tCaldaia

    Public Sub New()
    End Sub

    Public Sub New(ByVal Shape As Nevron.Diagram.NShape, Optional ByVal gas As c_gas = Nothing)
        MyBase.New(Shape, gas)
    End Sub
End Class

Public Class tCucina
    Inherits tCaldaia

    Public Sub New()
    End Sub

    Public Sub New(ByVal Shape As Nevron.Diagram.NShape, Optional ByVal gas As c_gas = Nothing)
        MyBase.New(Shape, gas)
    End Sub
End Class

Public Class tUtilizzatore
    Inherits tCaldaia

    Public Sub New()
    End Sub

    Public Sub New(ByVal Shape As Nevron.Diagram.NShape, Optional ByVal gas As c_gas = Nothing)
        MyBase.New(Shape, gas)
    End Sub
End Class

Public Class tStufa
    Inherits tCaldaia

    Public Sub New()
    End Sub

    Public Sub New(ByVal Shape As Nevron.Diagram.NShape, Optional ByVal gas As c_gas = Nothing)
        MyBase.New(Shape, gas)
    End Sub
End Class
#End Region

End Namespace

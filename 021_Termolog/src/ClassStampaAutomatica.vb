' Describes entries for automatic printing: each ClassStampaAutomatica holds a tag, a field name,
' a description, an integer info type, optional extra text and a settable value.
' CollStampaAutomatica groups such entries under a chapter, subchapter and tag. Every entry is
' fixed at construction except Valore, so callers fill the list with Add, then look entries up by
' field name through GetElemento to read or set their values.
Option Strict Off
Option Explicit On


Imports TERMOLOG.Archivi


Public Class ClassStampaAutomatica

    Private pdescrizione As String
    Private pcampo As String
    ''' <summary>
    ''' The only field with a setter; it stays Nothing until Valore is assigned.
    ''' </summary>
    Private pvalore As Object
    Private ptipoinfo As Integer
    Private pinfosup As String = ""
    Private ptag As String = ""

    Public ReadOnly Property Descrizione() As String
        Get
            Descrizione = pdescrizione
        End Get
    End Property
    Public ReadOnly Property Campo() As String
        Get
            Campo = pcampo
        End Get
    End Property
    Public ReadOnly Property Tipoinfo() As Integer
        Get
            Tipoinfo = ptipoinfo
        End Get
    End Property

    Public ReadOnly Property Infosup() As String
        Get
            Infosup = pinfosup
        End Get
    End Property

    Public Property Valore() As Object
        Get
            Valore = pvalore
        End Get
        Set(ByVal _value As Object)
            pvalore = _value
        End Set
    End Property

    Public ReadOnly Property Tag() As String
        Get
            Tag = ptag
        End Get
    End Property

    ''' <summary>
    ''' Any error during the assignments is skipped and execution goes on; the extra info defaults
    ''' to an empty string, the same as the field initializer.
    ''' </summary>
    Public Sub New(ByVal _tag As String, ByVal _descr As String, ByVal _campo As String, ByVal _tipoinfo As Integer, Optional ByVal _infosup As String = "")
        On Error Resume Next
        pdescrizione = _descr
        pcampo = _campo
        ptipoinfo = _tipoinfo
        pinfosup = _infosup
        ptag = _tag
    End Sub

    Public Overrides Function ToString() As String


        ' An empty or Nothing Campo compares equal to "" in Visual Basic, so such entries show the
        ' default type name; otherwise tag A, field X and description Y yield "A - X - Y".
        If Campo = "" Then Return MyBase.ToString
        Return (ptag & " - " & Campo & " - " & Descrizione)
    End Function

End Class
Public Class CollStampaAutomatica
    Inherits System.Collections.Generic.List(Of ClassStampaAutomatica)

    Private pcapitolo As String
    Private psottocapitolo As String
    Private ptag As String


    Public ReadOnly Property Capitolo() As String
        Get
            Capitolo = pcapitolo
        End Get
    End Property

    Public ReadOnly Property SottoCapitolo() As String
        Get
            SottoCapitolo = psottocapitolo
        End Get
    End Property
    Public Property Tag() As String
        Get
            Tag = ptag
        End Get
        Set(ByVal value As String)
            ptag = value
        End Set
    End Property
    Public Sub New(ByVal _capitolo As String, ByVal _tag As String, ByVal _sottocapitolo As String)
        pcapitolo = _capitolo
        ptag = _tag
        psottocapitolo = _sottocapitolo

    End Sub

    Overloads Sub Add(ByVal item As ClassStampaAutomatica)
        MyBase.Add(item)
    End Sub

    ''' <summary>
    ''' Linear scan in index order: with duplicate field names the earliest added entry wins, and
    ''' Nothing comes back when none matches, so callers must check the result before use.
    ''' </summary>
    Public Function GetElemento(ByVal campo As String) As ClassStampaAutomatica
        Dim i As Integer
        Dim RisClass As ClassStampaAutomatica

        For i = 0 To MyBase.Count - 1
            RisClass = MyBase.Item(i)
            If RisClass.Campo = campo Then
                Return RisClass
            End If
        Next
        Return Nothing
    End Function

End Class

' Keeps a list of cl_UTA objects with first-match lookups by GUID, GUID_SI_C or GUID_SI_H. Clone
' builds a new collection from each element's own Clone. The XmlRoot attribute names the root
' element UTAs when an XmlSerializer writes the collection.
Imports TERMOLOG.Archivi.Impianto
Imports System.Xml.Serialization

<Serializable()>
<XmlRoot("UTAs")>
Public Class cl_CollezioneUTA
    Inherits List(Of cl_UTA)
    Implements ICloneable

    Public Overloads Sub Add(item As cl_UTA)
        MyBase.Add(item)
    End Sub

    Default Public Overloads Property Item(index As Integer) As cl_UTA
        Get
            Return MyBase.Item(index)
        End Get
        Set(value As cl_UTA)
            MyBase.Item(index) = value
        End Set
    End Property

    Public Overloads Function Remove(item As cl_UTA) As Boolean
        Return MyBase.Remove(item)
    End Function

    ''' <summary>
    ''' Returns the first element whose GUID equals the argument, or Nothing when none does.
    ''' </summary>
    Public Function Find(GUID As String) As cl_UTA
        For I As Integer = 0 To Me.Count - 1
            With MyBase.Item(I)
                If .GUID = GUID Then
                    Return MyBase.Item(I)
                End If
            End With
        Next
        Return Nothing
    End Function

    Public Function Find_By_GUID_SI_C(GUID_SI_C As String) As cl_UTA
        For I As Integer = 0 To Me.Count - 1
            With MyBase.Item(I)
                If .GUID_SI_C = GUID_SI_C Then
                    Return MyBase.Item(I)
                End If
            End With
        Next
        Return Nothing
    End Function

    Public Function Find_By_GUID_SI_H(GUID_SI_H As String) As cl_UTA
        For I As Integer = 0 To Me.Count - 1
            With MyBase.Item(I)
                If .GUID_SI_H = GUID_SI_H Then
                    Return MyBase.Item(I)
                End If
            End With
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' An out-of-range index raises inside the base indexer, and On Error Resume Next turns that
    ''' into a no-op.
    ''' </summary>
    Public Overloads Sub Remove(indice As Integer)
        On Error Resume Next
        Me.Remove(MyBase.Item(indice))
    End Sub

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' The copy is only as deep as cl_UTA.Clone makes it. With On Error Resume Next, an element
    ''' whose Clone or Add fails is left out rather than stopping the copy.
    ''' </summary>
    Public Function Clone() As Object Implements ICloneable.Clone
        On Error Resume Next
        Dim temp As New cl_CollezioneUTA
        For Each elemento In Me
            temp.Add(elemento.Clone)
        Next

        Return temp
    End Function

End Class

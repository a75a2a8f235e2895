' A serializable, cloneable list of cl_ContributoIlluminazione items, stored in XML under the root
' "ContributiIll". Add, Item and Remove pass straight to the base List, and the class adds lookup
' by GUID and removal by index. Clone builds a new collection filled with each item's own clone.
Imports System.Collections.Generic
Imports System.Xml.Serialization
Imports LOGICAL.Argomenti
Imports LOGICAL.ArchivioBase


<Serializable()> _
<XmlRoot("ContributiIll")> _
Public Class cl_CollezioneContributoIlluminazione
    Inherits List(Of cl_ContributoIlluminazione)
    Implements ICloneable

#Region "METODI PER manipolare la collezione (Add, Remove)"
    Public Overloads Sub Add(ByVal item As cl_ContributoIlluminazione)
        MyBase.Add(item)
    End Sub

    Default Public Overloads Property Item(ByVal index As Integer) As cl_ContributoIlluminazione
        Get
            Return MyBase.Item(index)
        End Get
        Set(ByVal value As cl_ContributoIlluminazione)
            MyBase.Item(index) = value
        End Set
    End Property

    Public Overloads Function Remove(ByVal item As cl_ContributoIlluminazione) As Boolean
        Return MyBase.Remove(item)
    End Function

    ''' <summary>
    ''' Scans in index order and returns the first item whose GUID equals the argument exactly, or
    ''' Nothing if no item matches or the list is empty.
    ''' </summary>
    Public Overloads Function Find(ByVal GUID As String) As cl_ContributoIlluminazione
        For i As Integer = 0 To Count - 1
            If Item(i).GUID = GUID Then Return Item(i)
        Next
        Return Nothing
    End Function

    Public Overloads Sub Remove(ByVal indice As Integer)
        ' An out-of-range index makes Item throw, and the whole statement is then skipped, so
        ' nothing is removed. Removal goes by item, so it deletes the first equal occurrence,
        ' which is an earlier index if the item appears twice.
        On Error Resume Next
        Me.Remove(Item(indice))
    End Sub

#End Region

    Sub New()
        MyBase.New()
    End Sub

#Region "Interfaccia a ICloneable"

    Public Function Clone() As Object Implements System.ICloneable.Clone
        ' If an item's Clone or its conversion fails, only that Add is skipped, so the copy
        ' silently leaves that item out.
        On Error Resume Next
        Dim CL As New cl_CollezioneContributoIlluminazione
        For Each I In Me
            CL.Add(I.Clone)
        Next
        Clone = CL
    End Function

#End Region


End Class

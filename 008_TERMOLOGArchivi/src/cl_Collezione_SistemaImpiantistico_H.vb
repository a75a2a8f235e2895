' Keeps the heating plant systems of a building in a list that serializes under the root SIHs, and
' adds type filters, a GUID lookup and an element-by-element copy. The queries scan the list in
' order and stop at the first match. Clone builds a new collection from each element's own Clone.
Imports System.Xml.Serialization

<Serializable(), XmlRoot("SIHs")>
Public Class cl_Collezione_SistemaImpiantistico_H
    Inherits List(Of cl_SistemaImpiantistico_H)
    Implements ICloneable

    ''' <summary>
    ''' The filter is lazy, so it runs again each time the result is enumerated. Changes made to the
    ''' list after this call therefore show up in the result.
    ''' </summary>
    Public ReadOnly Property PerTipologia(tipo As cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico) As IEnumerable(Of cl_SistemaImpiantistico_H)
        Get
            Return Me.Where(Function(x) x.Tipologia = tipo)
        End Get
    End Property

    ''' <summary>
    ''' Returns True as soon as one hydronic system is found. An empty list gives False.
    ''' </summary>
    Public ReadOnly Property Ho_SI_Idronici() As Boolean
        Get

            For Each SI As cl_SistemaImpiantistico_H In Me

                If SI.IsIdronico Then

                    Return True

                End If

            Next

            Return False

        End Get
    End Property

    ''' <summary>
    ''' Same early exit as Ho_SI_Idronici, but it checks IsDiretto.
    ''' </summary>
    Public ReadOnly Property Ho_SI_Diretti() As Boolean
        Get

            For Each SI As cl_SistemaImpiantistico_H In Me

                If SI.IsDiretto Then

                    Return True

                End If

            Next

            Return False

        End Get
    End Property

#Region "Gestione"

    Public Overloads Sub Add(ByVal item As cl_SistemaImpiantistico_H)

        MyBase.Add(item)

    End Sub

    Default Public Shadows Property Item(ByVal index As Integer) As cl_SistemaImpiantistico_H
        Get
            Return MyBase.Item(index)
        End Get
        Set(ByVal value As cl_SistemaImpiantistico_H)
            MyBase.Item(index) = value
        End Set
    End Property

    Public Overloads Function Remove(ByVal item As cl_SistemaImpiantistico_H) As Boolean

        Return MyBase.Remove(item)

    End Function

    ''' <summary>
    ''' Scans the list and compares GUID strings exactly. It returns the first element that matches,
    ''' or Nothing if none does, so callers must test for Nothing before using the result.
    ''' </summary>
    Public Overloads Function Find(ByVal GUID As String) As cl_SistemaImpiantistico_H

        For I As Integer = 0 To Me.Count - 1

            If MyBase.Item(I).GUID = GUID Then

                Return MyBase.Item(I)

            End If

        Next

        Return Nothing

    End Function

    Public Overloads Sub Remove(ByVal indice As Integer)

        ' An out-of-range index raises an error on this statement, and On Error Resume Next skips
        ' it. The list is then left unchanged and the caller gets no error.
        On Error Resume Next

        Remove(Me.Item(indice))

    End Sub

#End Region

#Region "Clone"

    Public Overloads Function Clone() As Object Implements ICloneable.Clone

        On Error Resume Next

        Dim SIs As New cl_Collezione_SistemaImpiantistico_H

        For Each SI As cl_SistemaImpiantistico_H In Me

            ' SI.Clone returns Object, which is added as the element type. If copying one element
            ' fails, that Add is skipped and the loop goes on with the next element.
            SIs.Add(SI.Clone)

        Next

        Return SIs

    End Function

#End Region

End Class

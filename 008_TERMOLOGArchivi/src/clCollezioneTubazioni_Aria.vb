''' <summary>
''' Holds a list of clTubazione_Aria items and adds lookups by GUID or Descrizione, queries on the
''' principal and secondary channels by Tipologia, bulk removal by ID_ZNR_Serra, hand-written XML
''' reading and writing, and per-item cloning. WriteXml and ReadXml share one layout: a
''' TubazioniAria element that wraps one TuboAria element per item, with each item's content handled
''' by the item's own WriteXml and ReadXml. Changing the element names in one method means changing
''' them in the other.
''' </summary>
<System.Serializable()> <System.Xml.Serialization.XmlRoot("TubiAria")>
Public Class clCollezioneTubazioni_Aria
    Inherits List(Of clTubazione_Aria)
    Implements ICloneable

    Public Overloads Sub Add(ByVal item As clTubazione_Aria)
        MyBase.Add(item)
    End Sub

    Default Public Overloads Property Item(ByVal index As Integer) As clTubazione_Aria
        Get
            Return MyBase.Item(index)
        End Get
        Set(ByVal value As clTubazione_Aria)
            MyBase.Item(index) = value
        End Set
    End Property

    Public Overloads Function Remove(ByVal item As clTubazione_Aria) As Object
        Return MyBase.Remove(item)
    End Function

    ''' <summary>
    ''' Linear scan that returns the first item whose GUID equals the argument, or Nothing when none
    ''' matches.
    ''' </summary>
    Public Overloads Function FindByGUID(ByVal GUID As String) As clTubazione_Aria
        For i As Integer = 0 To Count - 1
            If Item(i).GUID = GUID Then Return Item(i)
        Next
        Return Nothing
    End Function

    Public Function FindByDescrizione(ByVal Descrizione As String) As clTubazione_Aria
        For i As Integer = 0 To Count - 1
            If Item(i).Descrizione = Descrizione Then Return Item(i)
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' If the index is out of range, On Error Resume Next skips the whole statement, so nothing is
    ''' removed and no error reaches the caller.
    ''' </summary>
    Public Overloads Sub Remove(ByVal indice As Integer)
        On Error Resume Next
        Remove(Item(indice))
    End Sub

    ''' <summary>
    ''' Returns True at the first item that has ConnessioneLogica set and is not the principal
    ''' channel, and whose Tipologia is Condotta_di_immissione when immissione is True, or
    ''' Condotta_di_estrazione when it is False.
    ''' </summary>
    Public Function HaTubiSecondariFittizi(ByVal immissione As Boolean) As Boolean
        For Each t As clTubazione_Aria In Me
            If t.ConnessioneLogica AndAlso Not t.bool_Canale_Di_SI_Principale Then
                If immissione AndAlso t.Tipologia = clTubazione_Aria.E_Tipologia.Condotta_di_immissione Then Return True
                If immissione = False AndAlso t.Tipologia = clTubazione_Aria.E_Tipologia.Condotta_di_estrazione Then Return True
            End If
        Next
        Return False
    End Function
    ''' <summary>
    ''' Returns the first item that has Appartenenza Di_SI, is flagged as the principal channel, and
    ''' whose Tipologia matches boolImmissione in the same way as in HaTubiSecondariFittizi;
    ''' otherwise returns Nothing.
    ''' </summary>
    Public Function Get_Tubo_Primario_Principale(boolImmissione As Boolean) As clTubazione_Aria
        On Error Resume Next
        For Each t As clTubazione_Aria In Me
            If t.Appartenenza = clTubazione_Aria.E_APPARTENENZA.Di_SI Then
                If t.bool_Canale_Di_SI_Principale Then
                    If boolImmissione Then
                        If t.Tipologia = clTubazione_Aria.E_Tipologia.Condotta_di_immissione Then
                            Return t
                        End If
                    Else
                        If t.Tipologia = clTubazione_Aria.E_Tipologia.Condotta_di_estrazione Then
                            Return t
                        End If
                    End If
                End If
            End If
        Next
        Return Nothing
    End Function


    Public Sub EliminaTubazioni_EliminataZNR_Serra(ByVal ID_ZNR_Serra As Integer)
        On Error Resume Next
        If Me.Count = 0 Then Exit Sub
        ' The loop runs backward so that RemoveAt does not shift the items still to be checked.
        ' For example, with matches at indices 1 and 2 of three items, it removes index 2 first
        ' and then index 1, and both indices stay valid.
        For i As Integer = Me.Count - 1 To 0 Step -1
            If Me.Item(i).ID_ZNR_Serra = ID_ZNR_Serra Then
                Me.RemoveAt(i)
            End If
        Next
    End Sub

    Public Sub WriteXml(ByVal writer As System.Xml.XmlWriter)
        On Error Resume Next
        writer.WriteStartElement("TubazioniAria")

        For Each T As clTubazione_Aria In Me
            writer.WriteStartElement("TuboAria")
            T.WriteXml(writer)
            writer.WriteEndElement()
        Next

        writer.WriteEndElement()
    End Sub

    Public Sub ReadXml(ByVal reader As System.Xml.XmlReader)
        On Error Resume Next
        If reader.Name = "TubazioniAria" Then
            reader.ReadStartElement("TubazioniAria")

            ' Reads one new item for each consecutive TuboAria element and stops at the first
            ' element with another name, normally the closing TubazioniAria.
            Do Until reader.Name <> "TuboAria"
                reader.ReadStartElement("TuboAria")
                Dim T As New clTubazione_Aria
                T.ReadXml(reader)
                Me.Add(T)
                T = Nothing
                reader.ReadEndElement()
            Loop

            ' Consumes the closing tag only when the reader is on the TubazioniAria end element,
            ' which leaves the reader positioned after the collection.
            If reader.Name = "TubazioniAria" And Not reader.IsEmptyElement AndAlso reader.NodeType = System.Xml.XmlNodeType.EndElement Then
                reader.ReadEndElement()
            End If

        End If

    End Sub

    Public Function Clone() As Object Implements System.ICloneable.Clone
        On Error Resume Next
        Dim CollezioneTubiAria_Clonata As New clCollezioneTubazioni_Aria
        For Each T As clTubazione_Aria In Me
            ' Each item is added as the result of its own Clone, not as the original reference.
            CollezioneTubiAria_Clonata.Add(CType(T.Clone, clTubazione_Aria))
        Next
        Return CollezioneTubiAria_Clonata
    End Function

End Class

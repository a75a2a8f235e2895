''' <summary>
''' Holds a serializable list of heating plants and finds them by GUID, by numeric ID_Cened, or by
''' the per-service system GUIDs for H, W and C, optionally filtered by Stato. A hybrid plant is
''' paired with a companion plant, and the companion is used both to work out the hybrid's services
''' and system GUIDs and to remove the pair from a building. The class also builds plant names not
''' yet in use and deep-copies itself by cloning each plant.
''' </summary>
<Serializable()> _
Public Class cl_CollezioneCentraleTermica
    Inherits List(Of cl_CentraleTermica)
    Implements ICloneable

    ''' <summary>
    ''' Add, Remove and Item only forward to the List base members, so they behave exactly like the
    ''' inherited ones.
    ''' </summary>
    Public Shadows Sub Add(ByVal item As cl_CentraleTermica)
        MyBase.Add(item)
    End Sub

    Public Shadows Function Remove(ByVal item As cl_CentraleTermica) As Boolean
        Return MyBase.Remove(item)
    End Function

    Default Public Shadows Property Item(ByVal index As Integer) As cl_CentraleTermica
        Get
            Return MyBase.Item(index)
        End Get
        Set(ByVal value As cl_CentraleTermica)
            MyBase.Item(index) = value
        End Set
    End Property


    ''' <summary>
    ''' Scans in list order and returns the first plant with an exactly equal GUID, or Nothing when
    ''' none matches or the list is empty.
    ''' </summary>
    Public Shadows Function Find(ByVal GUID As String) As cl_CentraleTermica
        For i As Integer = 0 To Count - 1
            If (MyBase.Item(i).GUID = GUID) Then
                Return MyBase.Item(i)
            End If
        Next
        Return Nothing
    End Function

    Public Function Find_By_IDCened(ByVal id As Integer) As cl_CentraleTermica
        For i As Integer = 0 To Count - 1
            With MyBase.Item(i)
                ' An empty or non-numeric ID_Cened is skipped, so CDbl is never reached with text
                ' it cannot convert. The comparison is numeric, so "0012" matches 12.
                If (String.IsNullOrEmpty(.ID_Cened) = False AndAlso IsNumeric(.ID_Cened)) Then
                    If (CDbl(.ID_Cened) = id) Then
                        Return MyBase.Item(i)
                    End If
                End If
            End With
        Next
        Return Nothing
    End Function


    ''' <summary>
    ''' Searches only plants with Serve_C. An empty Stato turns the state filter off; otherwise a
    ''' plant with the right GUID but another state is passed over and the scan goes on.
    ''' </summary>
    Public Function Find_By_GUID_SI_C(ByVal GUID_SI_C As String, Optional ByVal Stato As String = "") As cl_CentraleTermica
        For Each centrale As cl_CentraleTermica In GetCentraliC()
            If (centrale.GUID_SI_C = GUID_SI_C) Then
                If (Stato <> "" AndAlso centrale.Stato <> Stato) Then Continue For
                Return centrale
            End If
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' Same pattern as the C lookup, limited to plants with Serve_W.
    ''' </summary>
    Public Function Find_By_GUID_SI_W(ByVal GUID_SI_W As String, Optional ByVal Stato As String = "") As cl_CentraleTermica
        For Each centrale As cl_CentraleTermica In GetCentraliW()
            If (centrale.GUID_SI_W = GUID_SI_W) Then
                If (Stato <> "" AndAlso centrale.Stato <> Stato) Then Continue For
                Return centrale
            End If
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' Same pattern again, limited to plants with Serve_H.
    ''' </summary>
    Public Function Find_By_GUID_SI_H(ByVal GUID_SI_H As String, Optional ByVal Stato As String = "") As cl_CentraleTermica
        For Each centrale As cl_CentraleTermica In GetCentraliH()
            If (centrale.GUID_SI_H = GUID_SI_H) Then
                If (Stato <> "" AndAlso centrale.Stato <> Stato) Then Continue For
                Return centrale
            End If
        Next
        Return Nothing
    End Function

    Function Find_By_GUID_SI(ByVal GUID_SI_H As String, ByVal GUID_SI_W As String, ByVal stato As String) As cl_CentraleTermica
        On Error Resume Next
        ' With only one GUID given, the search goes to the single-service lookup and stato is
        ' passed on, so only a plant in that state can match.
        If GUID_SI_H <> "" AndAlso GUID_SI_W = "" Then Return Find_By_GUID_SI_H(GUID_SI_H, stato)
        If GUID_SI_W <> "" AndAlso GUID_SI_H = "" Then Return Find_By_GUID_SI_W(GUID_SI_W, stato)

        ' When both GUIDs are given, or both are empty, a plant matches only if it serves H and W
        ' and both of its GUIDs are equal to the ones given. A plant matching on H alone is
        ' skipped.
        For Each centrale As cl_CentraleTermica In Me
            If stato <> "" Then
                If centrale.Stato <> stato Then Continue For
            End If

            If centrale.GUID_SI_H = GUID_SI_H And centrale.Serve_H = True Then
                If centrale.GUID_SI_W = GUID_SI_W And centrale.Serve_W = True Then
                    Return centrale
                Else
                    Continue For
                End If
            End If

        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Removal goes through the item-based Remove, so the first occurrence of that object is taken
    ''' out. An out-of-range index raises an error in Item, which On Error Resume Next skips, and
    ''' nothing is removed.
    ''' </summary>
    Public Shadows Sub Remove(ByVal indice As Integer)
        On Error Resume Next
        Me.Remove(Item(indice))
    End Sub


    Public Function GetServiziCentraleIbrida(ByVal ibrida As cl_CentraleTermica) As cl_CentraleTermica.E_SERVIZIO_Centrale_Termica
        On Error Resume Next
        ' The companion is the first plant whose GuidIbrida equals the hybrid's GUID.
        Dim cC As cl_CentraleTermica = Nothing
        Dim g As String = ibrida.GUID
        For i As Integer = 0 To Me.Count - 1
            If (Item(i).GuidIbrida = g) Then
                cC = Item(i)
                Exit For
            End If
        Next
        ' Only-H gives HC. Only-C gives HC when there is no companion or the companion serves only
        ' H, and HCW otherwise. Every other case gives HCW. For example, an only-C hybrid whose
        ' companion serves W returns HCW.
        If (ibrida.Serve_SoloH = True) Then
            Return cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HC
        End If
        If (ibrida.Serve_SoloC = True) Then
            If (cC Is Nothing OrElse cC.Serve_SoloH = True) Then
                Return cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HC
            Else
                Return cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HCW
            End If
        End If
        Return cl_CentraleTermica.E_SERVIZIO_Centrale_Termica.HCW
    End Function

    Public Sub GetSistemiCentraleIbrida(ByVal ibrida As cl_CentraleTermica,
                                        ByRef gh As String, ByRef gw As String, ByRef gc As String)
        On Error Resume Next
        ' The outputs are cleared first, so any statement below that raises an error, skipped by
        ' On Error Resume Next, leaves an empty string instead of the caller's old value.
        gh = ""
        gw = ""
        gc = ""

        Dim cC As cl_CentraleTermica = Nothing
        Dim g As String = ibrida.GUID
        For i As Integer = 0 To Me.Count - 1
            If (Item(i).GuidIbrida = g) Then
                cC = Item(i)
                Exit For
            End If
        Next
        ' Each GUID comes from the hybrid when it serves that service, and from the companion
        ' otherwise. IIf evaluates both arguments, so the companion's property is read in every
        ' case.
        gh = IIf(ibrida.Serve_H, ibrida.GUID_SI_H, cC.GUID_SI_H)
        gw = IIf(ibrida.Serve_W, ibrida.GUID_SI_W, cC.GUID_SI_W)
        gc = IIf(ibrida.Serve_C, ibrida.GUID_SI_C, cC.GUID_SI_C)
    End Sub

    Function GetCentraliH() As IEnumerable(Of cl_CentraleTermica)
        ' These Where filters are lazy and run again on each enumeration, so they reflect changes
        ' made to the list afterwards.
        Return Me.Where(Function(x) x.Serve_H)
    End Function
    Function GetCentraliW() As IEnumerable(Of cl_CentraleTermica)
        Return Me.Where(Function(x) x.Serve_W)
    End Function
    Function GetCentraliC() As IEnumerable(Of cl_CentraleTermica)
        Return Me.Where(Function(x) x.Serve_C)
    End Function

    Public Shared Sub EliminaCentrale(ByVal guidCentrale As String, ByVal Edificio As TERMOLOG.Archivi.Edificio.Edificio,
                                      ByVal folderTemp As String,
                                      ProgettoCorrente As clProgetto)
        On Error Resume Next
        ' All generator records and XML files of the plant are deleted before the plant leaves the
        ' building's list.
        clCollezioneGeneratore_DB.CancellaTuttiIGeneratori_RecordDB_FileXML(guidCentrale, True, folderTemp, False, "STATODIFATTO")
        Dim filtroCancellazione As String = ""

        Dim i As Integer
        ' The loop runs backwards so that RemoveAt does not shift the positions still to be
        ' visited.
        For i = Edificio.CentraliTermiche.Count - 1 To 0 Step -1
            If (Edificio.CentraliTermiche(i).GUID = guidCentrale) Then
                Dim ibrida As Boolean = Edificio.CentraliTermiche(i).Ibrida
                Dim cc As cl_CentraleTermica = Nothing
                If (ibrida) Then
                    ' Here the companion is the plant whose GUID equals the hybrid's GuidIbrida,
                    ' and it is removed right after the hybrid.
                    cc = Edificio.CentraliTermiche.Find(Edificio.CentraliTermiche(i).GuidIbrida)
                End If
                Edificio.CentraliTermiche.RemoveAt(i)
                If (cc IsNot Nothing) Then
                    filtroCancellazione = String.Format("C|{0}", cc.GUID)
                    Edificio.CentraliTermiche.Remove(cc)
                End If
            End If
        Next


    End Sub


    Public Function getNomeNuovo(Optional ByVal seme As String = "", Optional ByVal Stato As String = "STATODIFATTO") As String
        getNomeNuovo = ""
        Dim trovato As Boolean
        If seme = "" Then seme = "Centrale termica {0}"
        ' A seed without a placeholder loses a trailing numeric word and gets " {0}" appended. For
        ' example, "Centrale 3" becomes "Centrale {0}", and "Caldaia" becomes "Caldaia {0}".
        If seme.Contains("{0}") = False Then
            Dim chk() As String = seme.Split(" ")
            If IsNumeric(chk(chk.Length - 1)) Then
                seme = ""
                For v As Integer = 0 To chk.Length - 2
                    seme &= chk(v)
                    seme &= " "
                Next
                seme = seme.TrimEnd
            End If
            seme &= " {0}"
        End If
        ' Tries k from 1 to 1000 and returns the first name not used, ignoring case, by any plant
        ' in the given Stato. An empty Stato checks all plants. If every name is taken, the name
        ' built with 1000 is returned.
        For k = 1 To 1000
            getNomeNuovo = String.Format(seme, k.ToString)
            trovato = False
            For j = 0 To Count - 1
                If Stato <> "" Then
                    If Item(j).Stato <> Stato Then Continue For
                End If

                If String.Equals(getNomeNuovo, Item(j).Nome, StringComparison.CurrentCultureIgnoreCase) Then
                    trovato = True
                    Exit For
                End If
            Next
            If trovato = False Then Exit For
        Next
    End Function

    ''' <summary>
    ''' True if any plant's Servizio equals the value, or if a hybrid's service derived through
    ''' GetServiziCentraleIbrida equals it.
    ''' </summary>
    ReadOnly Property EsisteCentrale(ByVal servizio As cl_CentraleTermica.E_SERVIZIO_Centrale_Termica) As Boolean
        Get
            For Each centrale As cl_CentraleTermica In Me
                If centrale.Servizio = servizio Then
                    Return True
                End If
                If centrale.Ibrida Then
                    If Me.GetServiziCentraleIbrida(centrale) = servizio Then
                        Return True
                    End If
                End If
            Next
            Return False
        End Get
    End Property

    Public Function Clone() As Object Implements ICloneable.Clone
        On Error Resume Next
        Dim col As New cl_CollezioneCentraleTermica
        For Each cls As cl_CentraleTermica In Me
            ' Each plant's own Clone fills the new list. A plant whose cloning or adding raises an
            ' error is left out because of On Error Resume Next.
            col.Add(cls.Clone)
        Next
        Return col
    End Function
End Class

' Keeps a shared pipe collection that is reloaded for a given material, a plain record for a pipe
' group, and a list of drawing objects with lookup, removal, selection, counting and type-filtered
' extraction. The sorted getters read the number after the first character of each object's
' codice, add 10000 for each level in the order levels first appear, and return the objects in
' that key order. Clone makes a deep copy by binary serialization. Many methods run under On Error
' Resume Next, so a failing statement is skipped and the method goes on to its next statement.
Imports TERMOLOG.Archivi.clClasseBase

Public Class GruppoTubo
    Public Property nDellaCollezione As Single
    Public Property Materiale As String
    Public Property Codice As String
    Public Property FiEst As Single
    Public Property FiInt As Single
    Public Property Costo As Single
    Public Property Lungh As Single
End Class

Public Class clCollezioneStaticaTubi
    ''' <summary>
    ''' Shared by every caller and Nothing until the first Ricarica call.
    ''' </summary>
    Public Shared collezioneTubi As clCollezioneTubi
    Public Shared Sub Ricarica(ByVal Materiale As String)
        On Error Resume Next
        ' An existing instance is cleared and refilled rather than replaced, so references to it
        ' held elsewhere see the reloaded content.
        If collezioneTubi Is Nothing Then collezioneTubi = New clCollezioneTubi Else collezioneTubi.Clear()
        ' Materiale is the only argument that comes from the caller; the other arguments are
        ' fixed.
        collezioneTubi.readFromDB(Nothing, "", Materiale, "ASC", 0)
        ' Under Resume Next, any error from creating, clearing or reading stays in Err; it is
        ' captured here so the caller still receives it.
        If Err.Number <> 0 Then
            Dim errore As Exception = Err.GetException()
            ' The handler is turned off first, otherwise the Throw on the next line would itself
            ' be skipped.
            On Error GoTo 0
            Throw errore
        End If
    End Sub
End Class


'''<summary>
''' Un metodo utile è "seleziona"
''' </summary>
''' <history>
''' 19-06-2018	Aggiunta del metodo seleziona
''' </history>
Public Class clCollezioneOggetti
    Inherits List(Of clClasseBase)
    Implements ICloneable

    Public Sub New()
        MyBase.New()
    End Sub

    Public Overloads Sub Add(ByVal item As clClasseBase)
        MyBase.Add(item)
    End Sub

    Public Default Overloads Property Item(ByVal index As Integer) As clClasseBase
        Get
            Return MyBase.Item(index)
        End Get
        Set(ByVal value As clClasseBase)
            MyBase.Item(index) = value
        End Set
    End Property

    Public Overloads Function Remove(ByVal item As clClasseBase) As Boolean
        Return MyBase.Remove(item)
    End Function


    ''' <summary>
    ''' Compares after ToLower on both sides, so GUIDs that differ only in case match; the first
    ''' match in list order is returned, or Nothing.
    ''' </summary>
    Public Function Find(ByVal GUID As String) As clClasseBase
        For i As Integer = 0 To Count - 1
            If Me.Item(i).GUID.ToLower = GUID.ToLower Then Return Me.Item(i)
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Goes through the object-based Remove, which drops the first equal element; an out-of-range
    ''' index is silently ignored because of Resume Next.
    ''' </summary>
    Public Overloads Sub Remove(ByVal indice As Integer)
        On Error Resume Next
        Me.Remove(MyBase.Item(indice))
    End Sub

    Public Overloads Sub Remove(ByVal livello As String)
        On Error Resume Next
        ' Walks backwards so that removing an element does not shift the indices still to be
        ' visited.
        For i As Integer = Me.Count - 1 To 0 Step -1
            ' Objects without istanzaDisegno are never removed, whatever their level.
            If MyBase.Item(i).istanzaDisegno IsNot Nothing AndAlso MyBase.Item(i).istanzaDisegno.Livello = livello Then
                Me.Remove(MyBase.Item(i))
            End If
        Next
    End Sub

    Public Sub SelezionaPerTipo(ByVal cosa As E_TIPO_OGGETTO, valore As Boolean)
        For i As Integer = 0 To Count - 1
            If cosa = Me.Item(i).TipoOggetto Then Me.Item(i).Selezionato = valore
        Next
    End Sub

    Public Sub Seleziona(valore As Boolean)
        For i As Integer = 0 To Count - 1
            Me.Item(i).Selezionato = valore
        Next
    End Sub
    ''' <summary>
    ''' With tutto True every selected object is counted and cosa is ignored; otherwise only
    ''' selected objects of type cosa are counted.
    ''' </summary>
    Public Function ContaElementiSelezionati(ByVal tutto As Boolean, ByVal cosa As E_TIPO_OGGETTO) As Integer
        On Error Resume Next
        Dim totale As Integer
        For i As Int16 = 0 To Count - 1
            If Me.Item(i).Selezionato Then
                If tutto Then
                    totale += 1
                ElseIf cosa = Me.Item(i).TipoOggetto Then
                    totale += 1
                End If
            End If
        Next
        Return totale
    End Function
    ''' <summary>
    ''' Unlike Find, the GUID_Locale comparison is case-sensitive.
    ''' </summary>
    Public Function ContaPannelli(ByVal guidLocale As String) As Integer
        On Error Resume Next
        Dim tot As Integer
        For i As Int16 = 0 To Count - 1
            If Me.Item(i).isPannello Then
                ' The implicit conversion relies on isPannello being True only for objects that
                ' are clPannello.
                Dim pan As clPannello = Me.Item(i)
                If pan.GUID_Locale = guidLocale Then tot += 1
            End If
        Next
        Return tot
    End Function
    ''' <summary>
    ''' Returns the first generator in list order, or Nothing if there is none.
    ''' </summary>
    Public Function GetGeneratore() As clGeneratore
        For i As Integer = 0 To Count - 1
            If MyBase.Item(i).isGeneratore Then Return MyBase.Item(i)
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' Collectors keep their order in the list.
    ''' </summary>
    Public Function GetCollettori() As List(Of clCollettore)
        On Error Resume Next
        Dim risultato As New List(Of clCollettore)
        For i As Integer = 0 To Count - 1
            If MyBase.Item(i).isCollettore Then
                Dim temp As clCollettore = CType(MyBase.Item(i), clCollettore)
                risultato.Add(temp)
            End If
        Next
        Return risultato
    End Function

    'okkio che se "alContrario" allora lo fa dal fondo al punto 0
    Public Function GetElemento(ByVal cosa As E_TIPO_OGGETTO, ByVal alContrario As Boolean) As clClasseBase
        ' Example: with Count 5, the loop runs forward from 0 to 4 with step 1; when alContrario
        ' is set, it runs from 4 down to 0. On an empty list neither range has any iterations, so
        ' Nothing is returned.
        Dim salto As Integer = 1, puntoDiPartenza As Integer, puntoDiArrivo As Integer
        puntoDiArrivo = Count - 1
        If alContrario Then puntoDiPartenza = puntoDiArrivo : puntoDiArrivo = 0 : salto = -1

        For i As Integer = puntoDiPartenza To puntoDiArrivo Step salto
            If Me.Item(i).TipoOggetto = cosa Then Return Me.Item(i)
        Next
        Return Nothing
    End Function

    'okk, riordina i pannelli secondo il progressivo alla partenza
    Public Function GetPannelli(ByVal alContrario As Boolean, Optional ByVal Livello As String = "") As List(Of clPannello)
        On Error Resume Next
        ' The SortedList key orders panels by level first and then by their number.
        Dim riordina As New SortedList(Of Integer, clPannello)
        ' Each level gets an offset that is a multiple of this value, so numbers of 10000 or more
        ' would run into the next level's range.
        Dim shift1 As Integer = 10000
        Dim progressivo As Integer
        Dim ritorno As List(Of clPannello)
        'dictionary associa ogni livello al proprio primo pannello
        Dim controllo As New Dictionary(Of String, Integer)

        For i As Int32 = 0 To Count - 1
            If Me.Item(i).isPannello Then
                ' The filter comes before the offset is assigned, so with a Livello given only
                ' that level is seen and it gets offset 0.
                If Livello <> "" Then If Livello <> Me.Item(i).istanzaDisegno.Livello Then Continue For

                ' Example: a codice such as X12 gives 12. If the conversion fails, the statement
                ' is skipped and progressivo keeps its previous value.
                progressivo = CInt(Me.Item(i).codice.Substring(1))
                ' Offsets follow the order in which levels first occur in the list, not their
                ' names: first level 0, second 10000, third 20000.
                If Not controllo.ContainsKey(Me.Item(i).istanzaDisegno.Livello) Then controllo.Add(Me.Item(i).istanzaDisegno.Livello, shift1 * controllo.Count)
                ' Example: X12 on the second level seen gets key 10012.
                progressivo += controllo.Item(Me.Item(i).istanzaDisegno.Livello)
                ' SortedList.Add raises on a duplicate key, and under Resume Next that object is
                ' simply left out of the result.
                riordina.Add(progressivo, Me.Item(i))
            End If
        Next
        ritorno = New List(Of clPannello)
        ' Values are enumerated in ascending key order.
        For z As Int32 = 0 To riordina.Values.Count - 1
            ritorno.Add(riordina.Values(z))
        Next
        If ritorno Is Nothing Then ritorno = New List(Of clPannello)
        ' Reversing gives descending order, so the last level and the highest number come first.
        If alContrario Then ritorno.Reverse()
        Return ritorno
    End Function

    ''' <summary>
    ''' Same level-offset ordering as GetPannelli, applied to radiators.
    ''' </summary>
    Public Function GetRadiatori(ByVal alContrario As Boolean, Optional ByVal Livello As String = "") As List(Of clRadiatore)
        On Error Resume Next
        Dim riordina As New SortedList(Of Integer, clRadiatore)
        Dim shift1 As Integer = 10000
        Dim progressivo As Integer
        Dim ritorno As List(Of clRadiatore)
        'dictionary associa ogni livello al proprio primo pannello
        Dim controllo As New Dictionary(Of String, Integer)
        For i As Int32 = 0 To Count - 1
            If Me.Item(i).isRadiatore Then
                If Livello <> "" Then If Livello <> Me.Item(i).istanzaDisegno.Livello Then Continue For

                progressivo = CInt(Me.Item(i).codice.Substring(1))
                If Not controllo.ContainsKey(Me.Item(i).istanzaDisegno.Livello) Then controllo.Add(Me.Item(i).istanzaDisegno.Livello, shift1 * controllo.Count)
                progressivo += controllo.Item(Me.Item(i).istanzaDisegno.Livello)
                riordina.Add(progressivo, Me.Item(i))
            End If
        Next
        ritorno = New List(Of clRadiatore)
        For z As Int32 = 0 To riordina.Values.Count - 1
            ritorno.Add(riordina.Values(z))
        Next
        If ritorno Is Nothing Then ritorno = New List(Of clRadiatore)
        If alContrario Then ritorno.Reverse()
        Return ritorno
    End Function
    ''' <summary>
    ''' Same level-offset ordering as GetPannelli, applied to fan-coil units.
    ''' </summary>
    Public Function GetVentilConvettori(ByVal alContrario As Boolean, Optional ByVal Livello As String = "") As List(Of clVentilconvettore)
        On Error Resume Next
        Dim riordina As New SortedList(Of Integer, clVentilconvettore)
        Dim shift1 As Integer = 10000
        Dim progressivo As Integer
        Dim ritorno As List(Of clVentilconvettore)
        'dictionary associa ogni livello al proprio primo pannello
        Dim controllo As New Dictionary(Of String, Integer)
        For i As Int32 = 0 To Count - 1
            If Me.Item(i).isVentilConvettore Then
                If Livello <> "" Then If Livello <> Me.Item(i).istanzaDisegno.Livello Then Continue For

                progressivo = CInt(Me.Item(i).codice.Substring(1))
                If Not controllo.ContainsKey(Me.Item(i).istanzaDisegno.Livello) Then controllo.Add(Me.Item(i).istanzaDisegno.Livello, shift1 * controllo.Count)
                progressivo += controllo.Item(Me.Item(i).istanzaDisegno.Livello)
                riordina.Add(progressivo, Me.Item(i))
            End If
        Next
        ritorno = New List(Of clVentilconvettore)
        For z As Int32 = 0 To riordina.Values.Count - 1
            ritorno.Add(riordina.Values(z))
        Next
        If ritorno Is Nothing Then ritorno = New List(Of clVentilconvettore)
        If alContrario Then ritorno.Reverse()
        Return ritorno
    End Function
    ''' <summary>
    ''' Same level-offset ordering as GetPannelli, applied to pipes.
    ''' </summary>
    Public Function GetTubi(ByVal alContrario As Boolean, Optional ByVal Livello As String = "") As List(Of clTubo)
        On Error Resume Next
        Dim riordina As New SortedList(Of Integer, clTubo)
        Dim shift1 As Integer = 10000
        Dim progressivo As Integer
        Dim ritorno As List(Of clTubo)
        'dictionary associa ogni livello al proprio primo pannello
        Dim controllo As New Dictionary(Of String, Integer)
        For i As Int32 = 0 To Count - 1
            If Me.Item(i).isTubo Then
                If Livello <> "" Then If Livello <> Me.Item(i).istanzaDisegno.Livello Then Continue For

                progressivo = CInt(Me.Item(i).codice.Substring(1))
                If Not controllo.ContainsKey(Me.Item(i).istanzaDisegno.Livello) Then controllo.Add(Me.Item(i).istanzaDisegno.Livello, shift1 * controllo.Count)
                progressivo += controllo.Item(Me.Item(i).istanzaDisegno.Livello)
                riordina.Add(progressivo, Me.Item(i))
            End If
        Next
        ritorno = New List(Of clTubo)
        For z As Int32 = 0 To riordina.Values.Count - 1
            ritorno.Add(riordina.Values(z))
        Next
        If ritorno Is Nothing Then ritorno = New List(Of clTubo)
        If alContrario Then ritorno.Reverse()
        Return ritorno
    End Function

    'ritorna in una lista un dato tipo di oggetto 
    Private Function GetEmettitore(ByVal cosa As E_TIPO_OGGETTO, ByVal alContrario As Boolean, Optional ByVal Livello As String = "") As List(Of Object)
        ' Unlike the sorted getters, this keeps list order (reversed if alContrario) and does not
        ' read codice.
        Dim salto As Integer = 1, puntoDiPartenza As Integer, puntoDiArrivo As Integer
        Dim ritorno As New List(Of Object)

        puntoDiArrivo = Count - 1
        If alContrario Then puntoDiPartenza = puntoDiArrivo : puntoDiArrivo = 0 : salto = -1

        For i As Integer = puntoDiPartenza To puntoDiArrivo Step salto
            If Not Me.Item(i).TipoOggetto = cosa Then Continue For
            ' With a non-empty Livello, objects on other levels are skipped.
            If Not Livello = "" Then If Not Livello = Me.Item(i).istanzaDisegno.Livello Then Continue For

            ritorno.Add(Me.Item(i))
        Next
        Return ritorno
    End Function

    'ritorna un nome non ancora preso per collega proviene
    Public Function NuovoCollegaProviene(ByVal collega As Boolean) As String
        On Error Resume Next
        ' Both branches give the same pattern, so every generated name has the form "montante N".
        Dim montante As String = IIf(collega, "montante {0}", "montante {0}")
        Dim risultato As String
        Dim nomiDeiCollega As New List(Of String)
        For i As Integer = 0 To Count - 1
            ' Names of COLLEGA and PROVIENE objects are gathered only when collega is True;
            ' otherwise the list stays empty and "montante 1" is returned.
            If collega AndAlso Me.Item(i).TipoOggetto = E_TIPO_OGGETTO.COLLEGA Then
                Dim nomeCollega As clCollega = CType(Me.Item(i), clCollega)
                nomiDeiCollega.Add(nomeCollega.IDCollega_Proviene)
            End If
            If collega AndAlso Me.Item(i).TipoOggetto = E_TIPO_OGGETTO.PROVIENE Then
                Dim nomeCollega As clProviene = CType(Me.Item(i), clProviene)
                nomiDeiCollega.Add(nomeCollega.IDCollega_Proviene)
            End If
        Next
        ' Tries numbers from 1 upward and returns the first one not taken: if "montante 1" and
        ' "montante 3" exist, the result is "montante 2". Contains is an exact, case-sensitive
        ' match.
        For i As Integer = 1 To 100000
            risultato = String.Format(montante, (i).ToString)
            If Not nomiDeiCollega.Contains(risultato) Then Return risultato
        Next
        ' Reached only if all 100000 candidates are taken.
        Return ""
    End Function

    Public Sub RipetiSuCollezione(ByVal oggetto As clClasseBase)
        On Error Resume Next
        For i As Int32 = 0 To MyBase.Count - 1
            If Me.Item(i).TipoOggetto = oggetto.TipoOggetto Then
                Select Case True
                    Case TypeOf oggetto Is clTubo
                End Select
            End If
        Next

    End Sub


    ''' <summary>
    ''' The copy includes every contained object, so each of them must be serializable; if
    ''' serialization fails, Resume Next lets the method reach Return with t still Nothing.
    ''' </summary>
    Public Function Clone() As Object Implements ICloneable.Clone
        On Error Resume Next
        Dim primo As New System.IO.MemoryStream
        Dim formatter As New Runtime.Serialization.Formatters.Binary.BinaryFormatter
        formatter.Serialize(primo, Me)  '''serializzo l'oggetto su stream
        ' Serialize leaves the position at the end of the stream, so it has to be rewound before
        ' Deserialize can read from the start.
        primo.Seek(0, IO.SeekOrigin.Begin) '''riavvolgo il nastro dello stream
        Dim t As clCollezioneOggetti = formatter.Deserialize(primo) '''creo un nuovo oggetto dallo stream
        primo.Close() '''chiudo lo stream
        Return t
    End Function
End Class

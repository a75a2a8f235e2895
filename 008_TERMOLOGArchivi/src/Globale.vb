' Holds program-wide state in shared fields: the open project of each kind, their file names and a
' temp folder. It also keeps in-memory caches of Opaca and Materiale records keyed by Id. The
' Opaca cache is filled wholesale by opacheRetrieveFromDB or one record at a time by getOpaca,
' refreshed per record by relaodOpaca, and copied out by getListaOpache. The Materiale cache is
' filled by MaterialiRetrieveFromDB and read by getListaMateriali. There are also helpers that
' turn enum values into display text for combo boxes, and one that runs an external import tool.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.RetiGas
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.CanneFumarie

Namespace Global.TERMOLOG.Archivi
Public Class Globale
    Public Shared laReteGas As ProgettoReteGas
    Public Shared ilProgettoCanna As ProgettoCannaFumaria
    Public Shared ilCondo As TERMOLOG.Archivi.Contabilizzazione.Condominio
    Public Shared ilPonte As TERMOLOG.Archivi.PontiTermici.PonteTermicoFEM
    Public Shared iMaterialiDefault As TERMOLOG.Archivi.PontiTermici.PonteTermicoFEM_DefaultMateriali

    Public Shared folderTemp As String = ""
    Public Shared nomeFileCondo As String = ""
    Public Shared nomeFileCannaFumaria As String = ""
    Public Shared nomeFileReteGas As String = ""
    Public Shared nomeFilePontiTermici As String = ""
    Public Shared nomeFileSostenibilita As String = ""
    Public Shared nomeFileBonusSmart As String = ""
    Public Shared nomeFilePDCSmart As String = ""

    ''' <summary>
    ''' Cache of Opaca records keyed by their Id; opacheRetrieveFromDB assigns a new dictionary
    ''' rather than clearing this one.
    ''' </summary>
    Public Shared leOpache As New Dictionary(Of Integer, Opaca)
    ''' <summary>
    ''' Returns the cached record when present; otherwise loads it from the database, caches it and
    ''' returns it.
    ''' </summary>
    Public Shared Function getOpaca(id As Integer, Optional nomedb As String = "") As Opaca
        On Error Resume Next
        If leOpache.ContainsKey(id) Then
            Return leOpache.Item(id)
        Else
            ' An empty nomedb falls back to the program's default database name.
            If nomedb = "" Then
                nomedb = TERMOLOG.Strumenti.Programma.Nome_db()
            End If
            Dim obj As New Opaca
            Call obj.RetrieveFromId(nomedb, id, False)
            ' Only a record that loaded with a positive Id is cached. A miss returns Nothing and
            ' is looked up in the database again on the next call.
            If obj.Id > 0 Then
                leOpache.Add(obj.Id, obj)
                Return obj
            Else
                Return Nothing
            End If
        End If
    End Function
    ''' <summary>
    ''' Forces a fresh load of one record. If the reload yields no positive Id, the old entry stays
    ''' removed and a later getOpaca will try the database again.
    ''' </summary>
    Public Shared Sub relaodOpaca(id As Integer, Optional nomedb As String = "")
        On Error Resume Next
        If leOpache.ContainsKey(id) Then
            leOpache.Remove(id)
        End If
        If nomedb = "" Then
            nomedb = TERMOLOG.Strumenti.Programma.Nome_db()
        End If
        Dim obj As New Opaca
        Call obj.RetrieveFromId(nomedb, id, False)
        If obj.Id > 0 Then
            leOpache.Add(obj.Id, obj)
        End If
    End Sub
    ''' <summary>
    ''' Builds a new collection from the cached values in dictionary enumeration order, so adding to
    ''' it does not change the cache.
    ''' </summary>
    Public Shared Function getListaOpache() As clCollezioneOpache
        On Error Resume Next
        Dim laColl As New clCollezioneOpache
        For Each oggetto As KeyValuePair(Of Integer, Opaca) In leOpache
            laColl.Add(oggetto.Value)
        Next
        Return laColl
    End Function

    ''' <summary>
    ''' Reloads every Opaca for the project and rebuilds the cache from scratch.
    ''' </summary>
    Public Shared Sub opacheRetrieveFromDB(nomedb As String, ProgettoCorrente As clProgetto)
        On Error Resume Next
        Dim laColl As New clCollezioneOpache
        laColl.Clear()
        laColl.RetrieveFromDB(nomedb, ProgettoCorrente, False, False)
        leOpache = New Dictionary(Of Integer, Opaca)
        For Each f As Opaca In laColl
            ' A duplicate Id makes Dictionary.Add raise; Resume Next skips that item, so the first
            ' record with that Id is kept.
            leOpache.Add(f.Id, f)
        Next
    End Sub


    ''' <summary>
    ''' Cache of Materiale records by Id, rebuilt wholesale by MaterialiRetrieveFromDB in the same
    ''' way as the Opaca cache.
    ''' </summary>
    Public Shared iMateriali As New Dictionary(Of Integer, Materiale)
    Public Shared Function getListaMateriali() As clCollezioneMateriali
        On Error Resume Next
        Dim laColl As New clCollezioneMateriali
        For Each oggetto As KeyValuePair(Of Integer, Materiale) In iMateriali
            laColl.Add(oggetto.Value)
        Next
        Return laColl
    End Function
    Public Shared Sub MaterialiRetrieveFromDB(nomedb As String, ProgettoCorrente As clProgetto)
        On Error Resume Next
        Dim laColl As New clCollezioneMateriali
        laColl.Clear()
        laColl.RetrieveFromDB(nomedb, False)
        iMateriali = New Dictionary(Of Integer, Materiale)
        For Each f As Materiale In laColl
            iMateriali.Add(f.Id, f)
        Next
    End Sub

    ''' <summary>
    ''' Uses reflection to find the enum field named by the value: a member marked with
    ''' Description("Muro esterno") yields "Muro esterno", and one without the attribute yields its
    ''' own name.
    ''' </summary>
    Public Shared Function GetEnumDescription(ByVal EnumConstant As [Enum]) As String
        Dim fi As Reflection.FieldInfo = EnumConstant.GetType().GetField(EnumConstant.ToString())
        Dim attr() As System.ComponentModel.DescriptionAttribute = CType(fi.GetCustomAttributes(GetType(System.ComponentModel.DescriptionAttribute), False), System.ComponentModel.DescriptionAttribute())
        If attr.Length > 0 Then Return attr(0).Description Else Return EnumConstant.ToString()
    End Function

    ''' <summary>
    ''' Only the type of EnumConstant matters. Items are added as description strings in
    ''' Enum.GetValues order (sorted by underlying value), so a combo index is a position in that
    ''' order, not the enum's numeric value.
    ''' </summary>
    Public Shared Sub FillComboWithEnum(cmb As DevComponents.DotNetBar.Controls.ComboBoxEx, EnumConstant As [Enum])
        On Error Resume Next
        Dim arrItems As Array = System.Enum.GetValues(EnumConstant.GetType())
        Dim oEnumerator As IEnumerator = arrItems.GetEnumerator()
        While oEnumerator.MoveNext()
            Dim oNewObj As Object = oEnumerator.Current
            cmb.Items.Add(GetEnumDescription(DirectCast(oNewObj, [Enum])))
        End While

        'certain enumerator classes might implement the
        'IDisposable interface. If so, clean up resources.
        If TypeOf oEnumerator Is IDisposable Then
            TryCast(oEnumerator, IDisposable).Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Runs dbaccess.exe from the traduci folder under the application directory with argument "V",
    ''' and blocks until it exits.
    ''' </summary>
    Public Shared Sub ImportaDaArchiviMDB()
        On Error Resume Next
        Dim myprocess As New System.Diagnostics.Process
        myprocess.StartInfo.FileName = System.IO.Path.Combine(My.Application.Info.DirectoryPath, "traduci\dbaccess.exe")
        myprocess.StartInfo.Arguments = "V"
        myprocess.Start()
        myprocess.WaitForExit()
        myprocess.Dispose()
    End Sub
End Class


End Namespace

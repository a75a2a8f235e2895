' Defines a building hierarchy of clInvolucro, which holds clUI units, which hold clLocale rooms
' with their dispersing structures and radiators, and stores it as JSON with Newtonsoft. Each
' constructor assigns a new GUID string and empty child lists. salva and carica write and read the
' whole tree as one JSON file.
Imports System.Reflection
Imports System.ComponentModel
Imports Newtonsoft.Json

Public Class clInvolucro
    Public UI As List(Of clUI)
    Public guid As String
    Public nome As String
    Public indirizzo As String
    Public civico As String
    Public citta As String
    Public cap As String
    Public provincia As String

    Public Sub New()
        guid = System.Guid.NewGuid.ToString
        UI = New List(Of clUI)
    End Sub
    ''' <summary>
    ''' Null and default-valued members are omitted from the JSON, so a TsetP of 0 is not written
    ''' and comes back as 0 on load. Any existing file is deleted before it is rewritten.
    ''' </summary>
    Public Sub salva(nomefile As String)
        Dim settings = New JsonSerializerSettings()
        settings.NullValueHandling = NullValueHandling.Ignore
        settings.DefaultValueHandling = DefaultValueHandling.Ignore
        Dim riso = JsonConvert.SerializeObject(Me, settings)

        If IO.File.Exists(nomefile) Then IO.File.Delete(nomefile)
        IO.File.WriteAllText(nomefile, riso)
    End Sub

    ''' <summary>
    ''' Returns Nothing when the file does not exist. Members missing from the JSON keep the values
    ''' set by the constructor, such as a fresh guid and empty lists.
    ''' </summary>
    Public Shared Function carica(nomeFile As String) As clInvolucro
        If System.IO.File.Exists(nomeFile) Then
            Dim psj As String = System.IO.File.ReadAllText(nomeFile)
            Return JsonConvert.DeserializeObject(Of clInvolucro)(psj)
        End If
        Return Nothing
    End Function
    ''' <summary>
    ''' Returns the Description attribute of the enum member, or its name when there is none. The
    ''' value must be a defined single member; otherwise GetField finds no field and info is
    ''' Nothing.
    ''' </summary>
    Public Shared Function GetEnumDescription(ByVal EnumConstant As [Enum]) As String
        Dim info As FieldInfo = EnumConstant.GetType.GetField(EnumConstant.ToString)
        Dim attributes() As DescriptionAttribute = info.GetCustomAttributes(GetType(DescriptionAttribute), False)
        If attributes.Length > 0 Then
            Return attributes(0).Description
        Else
            Return EnumConstant.ToString
        End If
    End Function
End Class

''' <summary>
''' A unit within an envelope, holding its rooms; the constructor gives it a new guid and an empty
''' room list.
''' </summary>
Public Class clUI
    Public guid As String
    Public locali As List(Of clLocale)
    Public nome As String
    Public proprietario As String

    Public Sub New()
        guid = System.Guid.NewGuid.ToString
        locali = New List(Of clLocale)
    End Sub

End Class

''' <summary>
''' A room with its dispersing structures and radiators; the constructor gives it a new guid and
''' empty lists.
''' </summary>
Public Class clLocale
    Public guid As String
    Public dipersioni As List(Of clStrutturaDisperdente)
    Public radiatori As List(Of clRadiatore)
    Public nome As String
    Public TsetP As Single
    Public TsetB As Single
    Public Sub New()
        guid = System.Guid.NewGuid.ToString
        dipersioni = New List(Of clStrutturaDisperdente)
        radiatori = New List(Of clRadiatore)
    End Sub

End Class

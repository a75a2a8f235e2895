' Turns diagram shapes into network element objects and moves those objects between shape Tags and
' files in Definitions.FolderTemp. A shape Tag holds a live tElemento, a type-name string or a
' GUID string. GetElementoFromString builds an element from a type name, ShapeToNodo wraps a
' shape's element in a tNodo, and the two layer methods swap elements for GUIDs and back.
' DeserializeLayerElements can only find files that SerializeLayerElements wrote, because each
' file name encodes the element's GUID and type.
Imports System.Xml.Serialization
Imports BRALEREX.RetiGas
Namespace TERMOLOG.RetiGas
Public Class Tools
    ''' <summary>
    ''' Shared by all callers. Set them before building elements, because GetElementoFromString
    ''' passes their current values to the pipe and gas constructors.
    ''' </summary>
    Public Shared DefaultTubo As tTubo
    Public Shared DefaultGas As c_gas

    ''' <summary>
    ''' Compares the name without regard to case against a fixed set of element classes and builds
    ''' one bound to the shape, so "TCURVA" and "tCurva" both give a tCurva. An unknown name returns
    ''' Nothing, and a Nothing name throws on ToLower.
    ''' </summary>
    Public Shared Function GetElementoFromString(ByVal Type As String, ByVal Shape As Nevron.Diagram.NShape) As tElemento
        Dim res As tElemento = Nothing
        Select Case Type.ToLower
            Case "tCaldaia".ToLower : res = New tCaldaia(Shape, DefaultGas)
            Case "tContatore".ToLower : res = New tContatore(Shape, DefaultGas)
            Case "tCroce".ToLower : res = New tCroce(Shape)
            Case "tCucina".ToLower : res = New tCucina(Shape, DefaultGas)
            Case "tCurva".ToLower : res = New tCurva(Shape)
            Case "tGiuntoDielettrico".ToLower : res = New tGiuntoDielettrico(Shape)
            Case "tPresaPressione".ToLower : res = New tPresaPressione(Shape)
            Case "tRiduttorePressione".ToLower : res = New tRiduttorePressione(Shape)
            Case "tScaldabagno".ToLower : res = New tScaldabagno(Shape, DefaultGas)
            Case "tStufa".ToLower : res = New tStufa(Shape, DefaultGas)
            Case "tT".ToLower : res = New tT(Shape)
            Case "tTubo".ToLower : res = New tTubo(Shape, DefaultTubo)
            Case "tUtilizzatore".ToLower : res = New tUtilizzatore(Shape, DefaultGas)
            Case "tValvola".ToLower : res = New tValvola(Shape)
            Case "tValvolaSquadra".ToLower : res = New tValvolaSquadra(Shape)
            Case "tProviene".ToLower : res = New tProviene(Shape)
            Case "tTProviene".ToLower : res = New tTProviene(Shape)
            Case "tVerso".ToLower : res = New tVerso(Shape, DefaultTubo)
            Case "tPassante".ToLower : res = New tPassante(Shape, DefaultTubo)
            Case "tTPassante".ToLower : res = New tTpassante(Shape, DefaultTubo)
            Case "tCPassante".ToLower : res = New tCPassante(Shape, DefaultTubo)
        End Select
        Return res
    End Function


    Public Shared Function IsGuid(ByVal stringValue As String) As Boolean
        ' The pattern is not anchored, so any string that contains an 8-4-4-4-12 hex group
        ' matches, including one wrapped in braces.
        Dim regexValue As String = "[a-fA-F0-9]{8}(\-[a-fA-F0-9]{4}){3}\-[a-fA-F0-9]{12}"
        If String.IsNullOrEmpty(stringValue) Then Return False
        Dim theRegEx As New System.Text.RegularExpressions.Regex(regexValue)
        Return theRegEx.IsMatch(stringValue)
    End Function
    ''' <summary>
    ''' Handles three kinds of Tag. An element already on the Tag is relinked to this shape if its
    ''' Shape differs, then wrapped. A string is read as a type name: a new element is built and
    ''' TagMeToShape is called on it. Any other Tag, or Nothing, gives Nothing. Every call returns a
    ''' new tNodo, even for the same element.
    ''' </summary>
    Public Shared Function ShapeToNodo(ByVal Shape As Nevron.Diagram.NShape) As tNodo
        Dim res As tNodo = Nothing
        If Shape.Tag Is Nothing Then Return Nothing
        If TypeOf (Shape.Tag) Is tElemento Then
            Dim e As tElemento = Shape.Tag
            If Not e.Shape.Equals(Shape) Then e.Shape = Shape
            Return New tNodo(e)
        Else
            Dim s As String
            If Shape.Tag.GetType Is GetType(String) Then
                s = Shape.Tag.ToString
            Else
                Return Nothing
            End If
            Dim elemento As tElemento = GetElementoFromString(s, Shape)
            If elemento IsNot Nothing Then
                res = New tNodo(elemento)
                elemento.TagMeToShape()
            Else
                res = Nothing
            End If
            Return res
        End If

    End Function
    ''' <summary>
    ''' Only shapes whose Tag is a GUID string are restored. The GUID text is 36 characters, or 72
    ''' bytes in Unicode, which is a multiple of 3. Its Base64 is therefore exactly the first 96
    ''' characters of the saved name, which encodes GUID, '|' and type name together, so a prefix
    ''' match on the file names finds it.
    ''' </summary>
    Public Shared Sub DeserializeLayerElements(ByVal Layer As Nevron.Diagram.NLayer)
        For Each nd As Nevron.Dom.INNode In Layer.Children(Nothing)
            Dim sh As Nevron.Diagram.NShape = TryCast(nd, Nevron.Diagram.NShape)
            If sh IsNot Nothing AndAlso sh.Tag IsNot Nothing AndAlso (sh.Tag.GetType() Is GetType(System.String)) Then
                If IsGuid(sh.Tag.ToString) Then
                    Dim g As New Guid(sh.Tag.ToString)
                    Dim fileRegex As String = Convert.ToBase64String(System.Text.Encoding.Unicode.GetBytes(g.ToString))
                    Dim stream As System.IO.StreamReader
                    Dim nfile As String = ""
                    For Each f As String In My.Computer.FileSystem.GetFiles(Definitions.FolderTemp)
                        If System.Text.RegularExpressions.Regex.IsMatch(System.IO.Path.GetFileNameWithoutExtension(f), "^" & (fileRegex)) Then
                            nfile = f
                            Exit For
                        End If
                    Next
                    stream = New System.IO.StreamReader(nfile)
                    Try

                    ' Decodes the file name back to GUID|type and takes the text after '|'.
                    ' Type.GetType resolves that name only if it is in the calling assembly or
                    ' mscorlib, or if it is assembly-qualified.
                    nfile = System.Text.Encoding.Unicode.GetString(System.Convert.FromBase64String(System.IO.Path.GetFileNameWithoutExtension(nfile)))
                    Dim tp As Type = Type.GetType(nfile.Split("|"c)(1))
                    Dim deserializer As New XmlSerializer(tp)
                    Dim elemento As tElemento

                    elemento = DirectCast(deserializer.Deserialize(stream), tElemento)

                    ' The element replaces the GUID on the Tag and is linked back to the shape,
                    ' the reverse of what SerializeLayerElements does.
                    sh.Tag = elemento
                    elemento.Shape = sh
                    Finally
                        stream.Close()
                    End Try
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' After this call, each saved element's Tag holds its GUID and the element data lives only in the
    ''' .el file that DeserializeLayerElements reads back.
    ''' </summary>
    Public Shared Sub SerializeLayerElements(ByVal Layer As Nevron.Diagram.NLayer)
        For Each nd As Nevron.Dom.INNode In Layer.Children(Nothing)
            Dim sh As Nevron.Diagram.NShape = TryCast(nd, Nevron.Diagram.NShape)
            If sh IsNot Nothing AndAlso TypeOf sh.Tag Is tElemento Then
                Dim e As tElemento = sh.Tag
                sh.Tag = e.Guid
                ' The element's shape link is removed before serializing, and the Catch puts both
                ' the Tag and the link back if serializing fails.
                e.Shape = Nothing
                Dim elFilename As String = Convert.ToBase64String(System.Text.Encoding.Unicode.GetBytes(e.Guid & "|" & e.GetType.ToString)) ' aggiunto nel "filename" anche il tipo dell'oggetto



                Dim stream As New System.IO.StreamWriter(System.IO.Path.Combine(Definitions.FolderTemp, elFilename & ".el"))
                Dim serializer As New XmlSerializer(e.GetType)
                Dim saved As Boolean = False
                Try
                    serializer.Serialize(stream, e)
                    saved = True
                Catch
                    ' On failure the element is put back on the shape and the partial file is removed.
                    sh.Tag = e
                    e.Shape = sh
                    MsgBox("Errore durante il salvataggio di un elemento")
                End Try
                ' Flush and Close run whatever the outcome, so the partial file is deleted only
                ' after the writer has closed it.
                stream.Flush()
                stream.Close()
                If Not saved Then System.IO.File.Delete(System.IO.Path.Combine(Definitions.FolderTemp, elFilename & ".el"))
            End If
        Next

    End Sub
End Class
End Namespace

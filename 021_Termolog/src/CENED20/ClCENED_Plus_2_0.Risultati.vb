Imports System.IO
Imports System.Xml.Linq

Namespace CENED20
''' <summary>
''' The engine's answer for one element (opaque structure, window, precalculated structure, floor): the
''' output part of the element's service XML in the engine folder (opacheOutputType, serramentiOutputType
''' ...), read by key, set beside the program's own values, listed and saved as text. Written from its
''' callers (the structure, window and precalculated windows' engine comparison).
''' </summary>
Partial Public Class ClCENED_Plus_2_0

    ''' <summary>The results of one element as text lines: the notes of the run first, then each output value.</summary>
    Public Class ListaRisultatiServizio
        Inherits List(Of String)

        ''' <summary>Writes the lines to nomeFile (its folder is made when missing).</summary>
        Public Sub SalvaTXT(nomeFile As String)
            Dim cartella As String = Path.GetDirectoryName(nomeFile)
            If cartella <> "" AndAlso Not Directory.Exists(cartella) Then Directory.CreateDirectory(cartella)
            File.WriteAllLines(nomeFile, Me)
        End Sub
    End Class

    ''' <summary>The output part of a service file, Nothing when the file is missing, unreadable or has none.</summary>
    Private Shared Function OutputServizio(fileXML As String) As XElement
        If String.IsNullOrEmpty(fileXML) OrElse Not File.Exists(fileXML) Then Return Nothing
        Try
            Return XDocument.Load(fileXML).Descendants().FirstOrDefault(Function(e) e.Name.LocalName = "output")
        Catch
            Return Nothing
        End Try
    End Function

    ''' <summary>The engine's value chiave (e.g. "u", "u_w") of a service file as written there; "" when it lacks it.</summary>
    Public Shared Function GetValoreCENED2(fileXML As String, chiave As String) As String
        Dim output As XElement = OutputServizio(fileXML)
        If output Is Nothing Then Return ""
        ' the value as an element of its own, an attribute of the output, or an argument (nome, valore) of the engine's servizio
        Dim valore As XElement = output.Elements().FirstOrDefault(Function(e) e.Name.LocalName = chiave OrElse CStr(e.Attribute("nome")) = chiave)
        If valore IsNot Nothing Then Return If(CStr(valore.Attribute("valore")), valore.Value)
        Return If(CStr(output.Attribute(chiave)), "")
    End Function

    ''' <summary>One row of the comparison: key, the program's value and the engine's, separated by ";".</summary>
    Public Shared Sub Appendi(sb As Text.StringBuilder, chiave As String, valoreProgramma As Double, valoreMotore As Double)
        sb.AppendLine(String.Join(";", chiave, valoreProgramma.ToString, valoreMotore.ToString))
    End Sub

    ''' <summary>
    ''' The results of a service file: the notes of the run (testo), then "name = value" for each value of
    ''' the output (monthly values under their parent's name). Empty when the file has no output.
    ''' </summary>
    Public Shared Function MostraRisultati_Servizio(fileXML As String, testo As List(Of String)) As ListaRisultatiServizio
        Dim lista As New ListaRisultatiServizio
        Dim output As XElement = OutputServizio(fileXML)
        If output Is Nothing Then Return lista
        If testo IsNot Nothing Then lista.AddRange(testo)
        For Each e As XElement In output.Descendants().Where(Function(x) Not x.HasElements)
            Dim nome As String = If(CStr(e.Attribute("nome")), e.Name.LocalName)
            If e.Parent IsNot output Then nome = If(CStr(e.Parent.Attribute("nome")), e.Parent.Name.LocalName) & "." & nome
            lista.Add(nome & " = " & If(CStr(e.Attribute("valore")), e.Value))
        Next
        For Each a As XAttribute In output.Attributes()
            lista.Add(a.Name.LocalName & " = " & a.Value)
        Next
        Return lista
    End Function
End Class
End Namespace

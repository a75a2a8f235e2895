' Turns DAComune query results into plain string lists for choosing a region, then a province,
' then a municipality. Every function uses On Error Resume Next, so a failing statement is
' skipped: a failed query yields an empty list, and a failing row contributes less than a full
' entry.
Imports TERMOLOG.Archivi.ArchivioGenerale
Imports TERMOLOG.Strumenti.LogWriter

Namespace Elementi
Public Class clCollezioneComuni
    Inherits List(Of Comune)


#Region "Shared"
    ''' <summary>
    ''' If GetRegioni throws, ListaComuni stays Nothing and an empty list is returned.
    ''' </summary>
    Public Shared Function GetListaRegioni(nomeDB As String) As List(Of String)
        On Error Resume Next

        Dim RitornoVal As List(Of String) = New List(Of String)
        Dim ListaComuni As DataTable = DAComune.GetRegioni(nomeDB)

        If Not ListaComuni Is Nothing Then
            For Each Riga As DataRow In ListaComuni.Rows

                RitornoVal.Add(Riga("Regione").ToString)

            Next
        End If
        Return RitornoVal

    End Function
    ''' <summary>
    ''' Returns the Sigla value of each province in the named region.
    ''' </summary>
    Public Shared Function GetListaProvincie(nomeDB As String, nomeRegione As String) As List(Of String)
        On Error Resume Next

        Dim RitornoVal As List(Of String) = New List(Of String)

        Dim ListaComuni As DataTable = DAComune.GetProvince(nomeDB, nomeRegione)

        If Not ListaComuni Is Nothing Then
            For Each Riga As DataRow In ListaComuni.Rows

                RitornoVal.Add(Riga("Sigla").ToString)

            Next
        End If
        Return RitornoVal
    End Function
    Public Shared Function GetListaComuni(nomeDB As String, nomeRegione As String, siglaProvincia As String, Cerca As String) As List(Of String)
        On Error Resume Next

        Dim ListaComuni As DataTable = Nothing
        Dim RitornoVal As List(Of String) = New List(Of String)


        ' A Cerca of Nothing also compares equal to "" in VB. When Cerca holds text, the trimmed
        ' text is used for the search and the region and province are ignored.
        If Cerca = "" Then
            ListaComuni = DAComune.GetListaComuni(nomeDB, nomeRegione, siglaProvincia)
        Else
            ListaComuni = DAComune.GetListaComuni(nomeDB, Trim(Cerca))

        End If

        If Not ListaComuni Is Nothing Then
            For Each Riga As DataRow In ListaComuni.Rows
                ' Each entry has 11 pipe-separated fields in a fixed order, from idcomune to
                ' Regione, so readers split it by position.
                Dim str As New Text.StringBuilder

                str.Append(Riga("idcomune").ToString & "|")
                str.Append(Riga("Comune").ToString & "|")
                str.Append(Riga("Sigla").ToString & "|")
                str.Append(Riga("CAP").ToString & "|")
                str.Append(Riga("Zona").ToString & "|")
                ' N0 formats with the current culture's group separator, so 2404 becomes "2,404"
                ' in en-US. If the conversion fails, the separator appended next still follows,
                ' and the field ends up empty rather than shifting the fields after it.
                str.Append(CType(Riga("Gradigiorno"), Integer).ToString("N0"))
                str.Append("|")
                str.Append(CType(Riga("Altezza"), Integer).ToString("N0"))
                str.Append("|")
                str.Append(CType(Riga("Trif"), Single).ToString("N0"))
                str.Append("|")
                ' The boolean columns become "1" or "0".
                str.Append(IIf(CBool(Riga("e_una_provincia")), "1", "0"))
                str.Append("|")
                str.Append(IIf(CBool(Riga("protetto")), "1", "0"))
                str.Append("|")
                str.Append(Riga("Regione").ToString)

                RitornoVal.Add(str.ToString)

            Next
        End If

        Return RitornoVal

    End Function
#End Region


End Class
End Namespace

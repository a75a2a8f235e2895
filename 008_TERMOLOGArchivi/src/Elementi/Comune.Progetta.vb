Imports TERMOLOG.Strumenti

Namespace Elementi
''' <summary>
''' The municipality's lookups of the structure and window panels (021): the search behind their
''' municipality combo and the wind speed of a report's municipality.
''' </summary>
Partial Public Class Comune

    ''' <summary>
    ''' Fills the combo with the municipalities of the archive whose name holds its text; a name
    ''' equal to the text (any case) is the only one listed. The text is kept.
    ''' </summary>
    Public Shared Sub CercaComune_SqlCE(ByVal cmb As System.Windows.Forms.ComboBox)
        Dim testo As String = cmb.Text
        Dim nomi As New List(Of String)
        Dim dt As DataTable = ArchivioGenerale.DAComune.GetListaComuni(Programma.Nome_db, testo.Trim)
        If dt IsNot Nothing Then
            For Each r As DataRow In dt.Rows
                If Not IsDBNull(r("Comune")) Then nomi.Add(r("Comune").ToString)
            Next
        End If
        Dim uguale As String = nomi.Find(Function(n) String.Equals(n, testo.Trim, StringComparison.OrdinalIgnoreCase))
        If uguale IsNot Nothing Then nomi = New List(Of String) From {uguale}
        cmb.BeginUpdate()
        cmb.Items.Clear()
        cmb.Items.AddRange(nomi.ToArray)
        cmb.EndUpdate()
        cmb.Text = testo
    End Sub

    ''' <summary>The wind speed (UNI 10349:2016 data) of the municipality in nomeDB, 0 when it lacks it.</summary>
    Public Shared Function GetVelVento_Relazione(ByVal nomeDB As String, ByVal nomeComune As String) As Double
        Dim c As New Comune
        If c.RetrieveFromDbSqlCE(nomeComune, nomeDB) Then Return c.Velvento_2013
        Return 0
    End Function

    ''' <summary>The summer maximum temperature (2013 data) of the municipality in nomeDB, 0 when it lacks it.</summary>
    Public Shared Function getTmax(ByVal nomeComune As String, ByVal nomeDB As String) As Double
        Dim c As New Comune
        If c.RetrieveFromDbSqlCE(nomeComune, nomeDB) Then Return c.TMax_Estiva_2013
        Return 0
    End Function

    ''' <summary>The climate-zone index of the municipality in nomeDB, as ZonaClimatica_INDICE (0 when it lacks it).</summary>
    Public Shared Function getZonaClimatica(ByVal nomeComune As String, ByVal nomeDB As String) As Integer
        Dim c As New Comune
        If c.RetrieveFromDbSqlCE(nomeComune, nomeDB) Then Return c.ZonaClimatica_INDICE
        Return 0
    End Function

End Class
End Namespace

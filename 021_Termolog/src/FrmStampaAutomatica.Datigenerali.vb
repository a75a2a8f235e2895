Partial Public Class FrmStampaAutomatica

    ''' <summary>
    ''' Fills the general-data fields of the report assembled in txText, once all its templates are
    ''' appended. The key of a field is its first parameter: a key naming a legal reference gets the
    ''' text DecretoSampa gives for the project's decree; any other key gets the entry of the data
    ''' dictionary of that key (upper-cased, as the dictionaries store them). A field matching
    ''' nothing keeps its text. The unit and the photovoltaic figures are those the chapters were
    ''' compiled with.
    ''' </summary>
    Private Sub Stampa_Datigenerali(UI As Archivi.Edificio.UnitàImmobiliare, dizionario As Dictionary(Of String, String), dizionarioim As Dictionary(Of String, String), PHVpotenzaEffettiva As Double, PHVsLorda As Double)
        On Error Resume Next
        For Each campo As TXTextControl.ApplicationField In txText.ApplicationFields
            If campo.Parameters Is Nothing OrElse campo.Parameters.Length = 0 Then Continue For
            Dim testo As String = DecretoSampa(campo)
            If testo Is Nothing AndAlso dizionario IsNot Nothing AndAlso dizionario.ContainsKey(campo.Parameters(0).ToUpper) Then
                testo = dizionario(campo.Parameters(0).ToUpper)
            End If
            If testo IsNot Nothing Then campo.Text = testo
        Next
    End Sub

End Class

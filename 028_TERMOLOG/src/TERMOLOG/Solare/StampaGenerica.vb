' Every routine here hands its arguments unchanged to the matching routine in
' Archivi.StampaGenerica, so the solar code reaches the shared printing helpers through this one
' module. Each wrapper runs under On Error Resume Next. An exception from the archive call is
' swallowed, and the caller gets no sign that loading, appending or inserting failed.
Namespace TERMOLOG.Solare
Module StampaGenerica

    Public Sub ApriFile(ByVal nomeFilefinale As String)
        On Error Resume Next
        Archivi.StampaGenerica.ApriFile(nomeFilefinale)
    End Sub

    Public Sub CaricaFile(ByVal txText As TXTextControl.TextControl, ByVal nomeFile As String, Optional ByVal AggiungiInterruzionePagina As Boolean = True)
        On Error Resume Next

        Archivi.StampaGenerica.CaricaFile(txText, nomeFile, AggiungiInterruzionePagina)
    End Sub


    Public Sub AccodaFile(ByVal txText As TXTextControl.TextControl, ByVal nomeFile As String, ByVal ultimoFile As Boolean)
        On Error Resume Next

        Archivi.StampaGenerica.AccodaFile(txText, nomeFile, ultimoFile)
    End Sub

    Public Sub InserisciImmagine(ByVal txText As TXTextControl.TextControl, ByVal nomeImmagine As String, Optional ByVal Ridimensiona As Boolean = False, Optional ByVal HorizontalScaling As Integer = 0, Optional ByVal VerticalScaling As Integer = 0)
        On Error Resume Next

        Archivi.StampaGenerica.InserisciImmagine(txText, nomeImmagine, Ridimensiona, HorizontalScaling, VerticalScaling)
    End Sub

    Public Sub AggiungiPieDiPagina(ByVal txText As TXTextControl.TextControl, ByVal solareTermico As Boolean)
        On Error Resume Next
        ' Forwards to the solar variant of the footer routine, which has a different name from
        ' this wrapper.
        Archivi.StampaGenerica.AggiungiPieDiPaginaSolare(txText, solareTermico)
    End Sub

End Module
End Namespace

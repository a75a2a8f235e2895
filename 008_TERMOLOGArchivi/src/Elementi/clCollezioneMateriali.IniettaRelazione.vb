Imports System.Data.SqlServerCe

Namespace Elementi
    Partial Public Class clCollezioneMateriali

        ''' <summary>
        ''' Copy of an archive material written into the report database nomedb (021's frmTermolog, after a new
        ''' material is added to the archive): as the Precalcolate's IniettaElementoLocale does, an unprotected new
        ''' row under a name the report does not use yet; the GUID is kept, so the copy stays matched to the archive
        ''' material. NuovoID and NomeElemento get the id and name written; False when nothing is written.
        ''' </summary>
        Public Shared Function IniettaElementoLocaleRelazione(elemento As Materiale, nomedb As String, ByRef NuovoID As Integer, ByRef NomeElemento As String, Optional connection As SqlCeConnection = Nothing) As Boolean
            On Error Resume Next
            If elemento Is Nothing Then
                NuovoID = 0
                Return False
            End If
            elemento.Nome = clCollezioneOpache.GetNomeUnivoco(nomedb, "Materiali", elemento.Nome, connection)
            elemento.Protetto = False
            elemento.Id = 0
            If Not elemento.writeOnDB(nomedb, False, False, connection) Then
                NuovoID = 0
                Return False
            End If
            NuovoID = elemento.Id
            NomeElemento = elemento.Nome
            Return NuovoID > 0
        End Function

    End Class
End Namespace

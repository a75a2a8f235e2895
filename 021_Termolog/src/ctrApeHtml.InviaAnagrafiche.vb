' Pushes the lookup lists needed by the HTML certificate pages shown in the WebView2 control into
' the page's JavaScript. inviaAnagrafiche turns the current model (qualeModello) and page number
' into a set of flags. For each flag set, it reads a list from the local database or from the
' current building, serializes it to JSON with Newtonsoft and calls a matching preload function in
' the page. Each script call is awaited before the next starts, so the page receives the lists in
' a fixed order. The enums give each model's page numbering, and the two delegates define event
' signatures used by the control.
Imports DevComponents.AdvTree
Imports DevComponents.DotNetBar
Imports DevComponents.DotNetBar.Controls
Imports DevComponents.Editors.DateTimeAdv
Imports Microsoft.Web.WebView2.Core
Imports Microsoft.Web.WebView2.WinForms
Imports Newtonsoft.Json
Imports Syncfusion.XlsIO
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.ArchivioEnte
Imports TERMOLOG.Archivi.ArchivioGenerale
Imports TERMOLOG.Archivi.ArchivioGenerale.DB
Imports TERMOLOG.Archivi.ClGlobal
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Archivi.Servizi.Rete
Imports TERMOLOG.Archivi.StratiglieOpaque
Imports TERMOLOG.Strumenti
Imports Termolog.clVariabiliGlobali
Imports TERMOLOG.Strumenti.Immagini.Funzioni.Oggetti
Imports TERMOLOG.Strumenti.Programma
Imports Syncfusion.Tools.Windows
Imports Syncfusion.GridHelperClasses

Partial Public Class ctrApeHtml
    Inherits UserControl

    Public Delegate Sub chiudiEEsportaEventHandler(ByVal xml As Boolean)
    ''' <summary>
    ''' modificato is ByRef so the handler can report back to the raiser whether the record with the
    ''' given id was changed.
    ''' </summary>
    Public Delegate Sub mostraAnagraficaEventHandler(ByVal id As Integer, ByRef modificato As Boolean)

    ''' <summary>
    ''' Page indices of the APE model. Members take implicit values from 0, so APE_4 is 3 and
    ''' APE_ANAG is 4; inviaAnagrafiche compares its Integer page number against these values.
    ''' </summary>
    Enum E_PAGINA_APE
        APE_1
        APE_2
        APE_3
        APE_4
        APE_ANAG
        APE_EXTRA
        APE_EXTRA_SACE
    End Enum
    ''' <summary>
    ''' Each page enum restarts at 0, so the same Integer page number means a different page
    ''' depending on qualeModello; here APE_TRENTO_1 is 0 and APE_TRENTO_5 is 4.
    ''' </summary>
    Enum E_PAGINA_APE_TRENTO
        APE_TRENTO_1
        APE_TRENTO_2
        APE_TRENTO_3
        APE_TRENTO_4
        APE_TRENTO_5
        APE_TRENTO_EXTRA
    End Enum
    Enum E_PAGINA_APE_TRENTO_NR
        APE_TRENTO_NR_1
        APE_TRENTO_NR_2
        APE_TRENTO_NR_3
        APE_TRENTO_NR_4
        APE_TRENTO_NR_5
        APE_TRENTO_NR_EXTRA
    End Enum

    Enum E_PAGINA_AQE
        AQE_1
        AQE_2
        AQE_3
    End Enum
    Enum E_PAGINA_AQE_ER
        AQE_ER_1
        AQE_ER_2
        AQE_ER_3
        AQE_ER_4
    End Enum
    ''' <summary>
    ''' Chooses which of the page enums above is used to read the page number in inviaAnagrafiche.
    ''' </summary>
    Enum E_QUALEMODELLO
        APE
        APE_TRENTO
        APE_TRENTO_NR
        AQE
        AQE_ER
    End Enum

    ''' <summary>
    ''' Async Sub, so callers cannot await it; it returns to them at the first Await while the
    ''' remaining script calls continue on the UI context. A model/page pair with no flags set sends
    ''' nothing.
    ''' </summary>
    Public Async Sub inviaAnagrafiche(ByVal paginaCorrente As Integer)
        Dim preloadAnag As Boolean = False
        Dim preloadApp As Boolean = False
        Dim preloadAlboProf As Boolean = False
        Dim preloadAlboCert As Boolean = False
        Dim preloadTitoli As Boolean = False
        Dim preloadUnità As Boolean = False
        Dim preloadComuni As Boolean = False
        Dim preloadNazioni As Boolean = False
        Dim jasonCollezioneAnag As String
        ' VB Select Case does not fall through: empty Case lines such as APE_1 to APE_3 match and
        ' do nothing, so only cases with a body set flags. For example, qualeModello = APE with
        ' paginaCorrente = 4 hits APE_ANAG, the only case that also sets preloadUnità;
        ' paginaCorrente = 2 sends nothing.
        Select Case qualeModello
            Case E_QUALEMODELLO.APE
                Select Case paginaCorrente
                    Case E_PAGINA_APE.APE_1
                    Case E_PAGINA_APE.APE_2
                    Case E_PAGINA_APE.APE_3
                    Case E_PAGINA_APE.APE_4
                        preloadAnag = True
                        preloadApp = True
                        preloadAlboProf = True
                        preloadAlboCert = True
                        preloadTitoli = True
                        preloadComuni = True
                        preloadNazioni = True
                    Case E_PAGINA_APE.APE_ANAG
                        preloadAnag = True
                        preloadApp = True
                        preloadUnità = True
                        preloadAlboProf = True
                        preloadAlboCert = True
                        preloadTitoli = True
                        preloadComuni = True
                        preloadNazioni = True
                    Case E_PAGINA_APE.APE_EXTRA
                    Case E_PAGINA_APE.APE_EXTRA_SACE
                End Select
            Case E_QUALEMODELLO.APE_TRENTO
                Select Case paginaCorrente
                    Case E_PAGINA_APE_TRENTO.APE_TRENTO_1
                        preloadAnag = True
                        preloadApp = True
                        preloadAlboProf = True
                        preloadAlboCert = True
                        preloadTitoli = True
                        preloadComuni = True
                        preloadNazioni = True
                    Case E_PAGINA_APE_TRENTO.APE_TRENTO_2
                    Case E_PAGINA_APE_TRENTO.APE_TRENTO_3
                    Case E_PAGINA_APE_TRENTO.APE_TRENTO_4
                    Case E_PAGINA_APE_TRENTO.APE_TRENTO_5
                        preloadAnag = True
                        preloadApp = True
                        preloadAlboProf = True
                        preloadAlboCert = True
                        preloadTitoli = True
                        preloadComuni = True
                        preloadNazioni = True
                End Select
            Case E_QUALEMODELLO.APE_TRENTO_NR
                Select Case paginaCorrente
                    Case E_PAGINA_APE_TRENTO_NR.APE_TRENTO_NR_1
                        preloadAnag = True
                        preloadApp = True
                        preloadAlboProf = True
                        preloadAlboCert = True
                        preloadTitoli = True
                        preloadComuni = True
                        preloadNazioni = True
                    Case E_PAGINA_APE_TRENTO_NR.APE_TRENTO_NR_2
                    Case E_PAGINA_APE_TRENTO_NR.APE_TRENTO_NR_3
                    Case E_PAGINA_APE_TRENTO_NR.APE_TRENTO_NR_4
                    Case E_PAGINA_APE_TRENTO_NR.APE_TRENTO_NR_5
                        preloadAnag = True
                        preloadApp = True
                        preloadAlboProf = True
                        preloadAlboCert = True
                        preloadTitoli = True
                        preloadComuni = True
                        preloadNazioni = True
                End Select
            Case E_QUALEMODELLO.AQE
                Select Case paginaCorrente
                    Case E_PAGINA_AQE.AQE_1
                    Case E_PAGINA_AQE.AQE_2
                    Case E_PAGINA_AQE.AQE_3
                        preloadAnag = True
                        preloadApp = True
                        preloadAlboProf = True
                        preloadAlboCert = True
                        preloadTitoli = True
                        preloadComuni = True
                        preloadNazioni = True
                End Select
            Case E_QUALEMODELLO.AQE_ER
                Select Case paginaCorrente
                    Case E_PAGINA_AQE_ER.AQE_ER_1
                        preloadAnag = True
                        preloadApp = True
                        preloadAlboProf = True
                        preloadAlboCert = True
                        preloadTitoli = True
                        preloadComuni = True
                        preloadNazioni = True
                    Case E_PAGINA_AQE_ER.AQE_ER_2
                    Case E_PAGINA_AQE_ER.AQE_ER_3
                    Case E_PAGINA_AQE_ER.AQE_ER_4
                End Select


        End Select

        ' Page structures shared by the later blocks: anagrafiche first, then id/text combo lists,
        ' then plain string lists.
        If preloadAnag = True Then
            ' The collection is loaded from the database only when the field is still Nothing;
            ' later calls reuse the same in-memory collection without querying again.
            If IsNothing(collezioneAnag) = True Then
                collezioneAnag = New clCollezione_Anagrafica
                collezioneAnag.RetrieveFromDbSqlce(True)
                ' One entry with a fixed GUID is dropped right after loading. Because this happens
                ' only on first load, the cached collection keeps lacking that entry on later
                ' calls.
                Dim tampa As clAnagrafica = collezioneAnag.Find("1a3e4555-d276-41c2-a705-6efacba676fa")
                If IsNothing(tampa) = False Then collezioneAnag.Remove(tampa)
            End If
            ' Newtonsoft JSON is a valid JavaScript literal, so it is inlined directly as the
            ' function argument instead of being passed as a quoted string.
            Dim r = JsonConvert.SerializeObject(collezioneAnag)
            ' ExecuteScriptAsync returns the script's result JSON-encoded, and the next block
            ' starts only after this call completes.
            r = Await WebView21.ExecuteScriptAsync($"preloadAnagrafiche({r});")
            jasonCollezioneAnag = r
        End If
        'Appellativi
        Dim listaAppellativi As New List(Of clAPE_ComboItem)
        ' Appellativi become id/text pairs read from the IDAppellativo and Appellativo columns.
        If preloadApp = True Then
            Dim dt As DataTable = DAAnagrafica.GetAppellativi(Nome_db())
            For Each dr As DataRow In dt.Rows
                listaAppellativi.Add(New clAPE_ComboItem(dr.Item("IDAppellativo"), dr.Item("Appellativo")))
            Next
            Dim r = JsonConvert.SerializeObject(listaAppellativi)
            r = Await WebView21.ExecuteScriptAsync($"preloadAppellativi({r});")
            jasonCollezioneAnag = r
        End If

        'Unità Immobiliari
        If preloadUnità = True Then
            ' The list is reused across categories. Clearing it is needed because the previous
            ' contents were already turned into a string by SerializeObject, and without it each
            ' list would carry the previous category's items.
            listaAppellativi.Clear()
            ' Unlike the other lists, this one comes from the building currently held in ClGlobal
            ' rather than the database, using each unit's GUID as the id and its Nome as the text.
            For Each u In ClGlobal.edificio.UnitàImmobiliari
                listaAppellativi.Add(New clAPE_ComboItem(u.GUID, u.Nome))
            Next
            Dim r = JsonConvert.SerializeObject(listaAppellativi)
            r = Await WebView21.ExecuteScriptAsync($"preloadUnità({r});")
            jasonCollezioneAnag = r
        End If
        'Albi professionali
        If preloadAlboProf = True Then
            listaAppellativi.Clear()
            ' Albi professionali and albi certificatori come from different queries but share the
            ' IDAlbo/Albo column names.
            Dim dt As DataTable = DAAnagrafica.GetAlbiProfessionali(Nome_db())
            For Each dr As DataRow In dt.Rows
                listaAppellativi.Add(New clAPE_ComboItem(dr.Item("IDAlbo"), dr.Item("Albo")))
            Next
            Dim r = JsonConvert.SerializeObject(listaAppellativi)
            r = Await WebView21.ExecuteScriptAsync($"preloadAlbiProf({r});")
            jasonCollezioneAnag = r
        End If
        'Albi certificatori
        If preloadAlboCert = True Then
            listaAppellativi.Clear()
            Dim dt As DataTable = DAAnagrafica.GetAlbiCertificatori(Nome_db())
            For Each dr As DataRow In dt.Rows
                listaAppellativi.Add(New clAPE_ComboItem(dr.Item("IDAlbo"), dr.Item("Albo")))
            Next
            Dim r = JsonConvert.SerializeObject(listaAppellativi)
            r = Await WebView21.ExecuteScriptAsync($"preloadAlbiCert({r});")
            jasonCollezioneAnag = r
        End If
        'Titoli di studio
        If preloadTitoli = True Then
            listaAppellativi.Clear()
            ' Titoli di studio use the IDTitolo/Titolo columns as id and text.
            Dim dt As DataTable = DAAnagrafica.GetTitoliStudio(Nome_db())
            For Each dr As DataRow In dt.Rows
                listaAppellativi.Add(New clAPE_ComboItem(dr.Item("IDTitolo"), dr.Item("Titolo")))
            Next
            Dim r = JsonConvert.SerializeObject(listaAppellativi)
            r = Await WebView21.ExecuteScriptAsync($"preloadTitoliStudio({r});")
            jasonCollezioneAnag = r
        End If
        'Comuni
        Dim listaStringhe As New List(Of String)
        ' Comuni are sent as a plain array of names with no ids, so the page sees only the Comune
        ' column.
        If preloadComuni = True Then
            Dim dt As DataTable = DAComune.GetListaComuni(Nome_db())
            For Each dr As DataRow In dt.Rows
                listaStringhe.Add(dr.Item("Comune"))
            Next
            Dim r = JsonConvert.SerializeObject(listaStringhe)
            r = Await WebView21.ExecuteScriptAsync($"preloadComuni({r});")
            jasonCollezioneAnag = r
        End If
        'Nazioni
        If preloadNazioni = True Then
            ' listaStringhe is reused after its comuni were serialized, so clearing keeps the
            ' nazioni array from including them.
            listaStringhe.Clear()
            Dim dt As DataTable = DAComune.GetNazioni(Nome_db())
            For Each dr As DataRow In dt.Rows
                listaStringhe.Add(dr.Item("Nazione"))
            Next
            Dim r = JsonConvert.SerializeObject(listaStringhe)
            r = Await WebView21.ExecuteScriptAsync($"preloadNazioni({r});")
            jasonCollezioneAnag = r
        End If
    End Sub

End Class

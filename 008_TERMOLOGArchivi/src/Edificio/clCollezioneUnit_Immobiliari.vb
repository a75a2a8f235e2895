Imports System.Collections.Generic
Imports System.IO
Imports System.Xml
Imports System.Xml.Serialization
Imports System.Drawing

Namespace Edificio
    ''' <summary>
    ''' Questa classe fornisce la collezione di "Unità immobiliari" dell'Edificio e le modalità di gestione
    ''' </summary>
    <Serializable(), XmlRoot("Unità")> Public Class clCollezioneUnitàImmobiliari : Inherits List(Of UnitàImmobiliare) : Implements System.ICloneable


#Region "Fornitura Proprietà"


        ''' <summary>
        ''' Aggiunge un'unità immobiliare alla collezione
        ''' </summary>
        ''' <param name="item">l'unità vivibile</param>
        ''' <remarks></remarks>
        Public Shadows Sub Add(ByVal item As UnitàImmobiliare)
            ' Shadows hides List.Add instead of overriding it, so calls made through a List(Of
            ' UnitàImmobiliare) reference go straight to the base method.
            MyBase.Add(item)
        End Sub

        ''' <summary>
        ''' Fornisce una UI della collezione
        ''' </summary>
        ''' <param name="index">indice</param>
        ''' <returns>unità immobiliare</returns>
        ''' <remarks></remarks>
        Default Public Overloads Property Item(ByVal index As Integer) As UnitàImmobiliare
            Get
                Return MyBase.Item(index)
            End Get
            Set(ByVal value As UnitàImmobiliare)
                MyBase.Item(index) = value
            End Set
        End Property

        ''' <summary>
        ''' Rimuove una UI dalla collezione
        ''' </summary>
        ''' <param name="item">la UI</param>
        ''' <remarks></remarks>
        Public Overloads Function Remove(ByVal item As UnitàImmobiliare) As Boolean
            Return MyBase.Remove(item)
        End Function

        ''' <summary>
        ''' Fornisce UI con indice noto
        ''' </summary>
        ''' <param name="GUID">indice</param>
        ''' <returns>unità immobiliare richiesta o nulla</returns>
        Public Function Find(ByVal GUID As String) As UnitàImmobiliare
            ' Linear scan with a case-sensitive comparison. Returns the first unit whose GUID
            ' matches, or Nothing when none does or the collection is empty.
            For i = 0 To (MyBase.Count - 1)
                If MyBase.Item(i).GUID = GUID Then
                    Return MyBase.Item(i)
                End If
            Next
            Return Nothing
        End Function

        ''' <summary>
        ''' Rimuove UI dalla collezione
        ''' </summary>
        ''' <param name="indice">la UI da eliminare</param>
        ''' <remarks></remarks>
        Public Overloads Sub Remove(ByVal indice As Integer)
            ' An out-of-range index raises and the error is swallowed, leaving the collection
            ' unchanged.
            On Error Resume Next
            ' Removes by value through Remove(item), so the first occurrence equal to that unit is
            ' removed, which may sit at an earlier index than indice.
            Remove(MyBase.Item(indice))

        End Sub

#End Region

        ''' <summary>
        ''' fornisce un colore non già assegnato ad altra unità immobiliare
        ''' </summary>
        ''' <returns>tinta assegnabile ad una U.I.</returns>
        ''' <remarks></remarks>
        Public Function GetColore() As Drawing.Color
            On Error Resume Next

            'nel caso non fosse stato definito il colore allora lo assegno da tavolozza di 16 colori

            Dim cl_indice As Integer = QBColor(0)
            Dim cl As Color
            Dim conta As Integer = 0
            Dim estratto As Integer = 0
            Dim R As Random
            ' Scans all units for the candidate colour. Any match moves on to the next candidate
            ' and restarts the scan from 0, so the loop ends only when the candidate differs from
            ' every unit's Colore. The candidates are QBColor 0 to 15 first, then random colours.
            Do
                '  esaminando l'elenco delle UI, provo se il codice colore non è ancora stato definito
                cl = Color.FromArgb(cl_indice)
                ' Color.FromArgb(Integer) takes alpha from the top byte, and an RGB value such as
                ' QBColor's leaves that byte at 0. Forcing 255 makes the candidate comparable with
                ' opaque unit colours.
                If cl.A = 0 Then cl = Color.FromArgb(255, cl.R, cl.G, cl.B)
                If Me.Item(estratto).Colore.Equals(cl) Then
                    'colore già impiegato da un altro soggetto allora prendo il secondo della tavolozza windows a 16 tinte
                    conta += 1
                    If conta <= 15 Then
                        cl_indice = QBColor(conta)
                        estratto = 0
                    Else
                        'ho già impiegato tutte le 16 tinte windows allora ne prendo una a caso
                        If IsNothing(R) Then R = New Random(Now.Millisecond)
                        ' The upper bound of Random.Next is exclusive, so each channel falls in 0
                        ' to 254. A single generator is reused across retries, so successive draws
                        ' differ.
                        cl = Color.FromArgb(255, R.Next(0, 255), R.Next(0, 255), R.Next(0, 255))
                        cl_indice = cl.ToArgb
                        'e incomincio daccapo la ricerca così la tinta random scelta non è per caso già utilizzata da qualcun altro
                        estratto = 0
                    End If
                Else
                    estratto += 1
                End If
            Loop While estratto < MyBase.Count

            ' Restores opacity when cl was left without alpha, so the returned colour has A = 255.
            If cl.A = 0 Then
                cl = Color.FromArgb(cl_indice)
                cl = Color.FromArgb(255, cl.R, cl.G, cl.B)
            End If
            Return cl
        End Function

        ''' <summary>
        ''' verifica se un nome esiste già nella collezione
        ''' </summary>
        ''' <param name="prefisso">Nome da verificare</param>
        ''' <returns>True se il nome esiste</returns>
        ''' <remarks></remarks>
        Public Function EsisteNome(ByVal prefisso As String) As Boolean
            Dim Res As Boolean
            ' The comparison ignores case, so "Piano" matches an existing "PIANO". A Nothing
            ' argument raises on ToLower.
            prefisso = prefisso.ToLower
            For i As Integer = 0 To MyBase.Count - 1
                If MyBase.Item(i).Nome.ToLower = prefisso Then
                    Res = True
                    Exit For
                End If
            Next
            Return Res
        End Function

        ''' <summary>
        ''' verifica se un nome esiste e nel caso fornisce un nome progressivo
        ''' </summary>
        ''' <param name="prefisso">Nome preferenziale</param>
        ''' <returns>nome valido</returns>
        ''' <remarks></remarks>
        Public Function GetNomeNuovo(ByVal prefisso As String) As String
            ' Example: prefix "Uffici" gives "Uffici 01"; if that name exists, "Uffici 02", and so
            ' on. Past 99 the number takes three digits. An empty prefix uses the resource text as
            ' the base.
            Dim formato As String
            If prefisso <> "" Then
                formato = prefisso & " {0}"
            Else
                formato = My.Resources.Unità_immobiliare & " {0}"
            End If
            Dim progressivo As Integer = 1
            Dim nome As String = String.Format(formato, progressivo.ToString("00"))
            Dim i As Integer
            ' Restarting at i = 0 after each increment checks the new name against every unit, not
            ' only those after the match. Unlike EsisteNome, this comparison is case-sensitive.
            Do While i <= MyBase.Count - 1
                If Item(i).Nome = nome Then
                    progressivo += 1
                    nome = String.Format(formato, progressivo.ToString("00"))
                    i = 0
                Else
                    i += 1
                End If
            Loop
            Return nome
        End Function

#Region "Elenchi specifici"

        ''' <summary>
        ''' Restituisce un elenco di unità immobiliari dove il proggetto prevede l'installazione di generatori di acqua calda per usi sanitari (ACS)
        ''' </summary>
        ''' <returns></returns>
        Public Function UI_ACS(progettoCorrente As clProgetto) As IEnumerable(Of UnitàImmobiliare)
            ' Where is deferred: the filter runs when the result is enumerated, against the
            ' collection contents and the project at that time.
            Return Me.Where(Function(x) Not x.ACSassente(progettoCorrente))
        End Function

        ''' <summary>
        ''' Restituisce un elenco di unità immobiliari dove il proggetto prevede l'installazione di generatori di acqua fredda di raffrescamento
        ''' </summary>
        ''' <returns></returns>
        Public Function UI_Raffrescate(progettoCorrente As clProgetto) As IEnumerable(Of UnitàImmobiliare)
            Return Me.Where(Function(x) Not x.RAFFassente(progettoCorrente))
        End Function

        ''' <summary>
        ''' Restituisce un elenco di unità immobiliari dove il proggetto prevede l'installazione di dell'impianto di illuminazione
        ''' </summary>
        ''' <returns></returns>
        Public Function UI_Illuminate(progettoCorrente As clProgetto) As IEnumerable(Of UnitàImmobiliare)
            Return Me.Where(Function(x) Not x.ILLAssente(progettoCorrente))
        End Function

        ''' <summary>
        ''' Restituisce un elenco di unità immobiliari dove il proggetto prevede l'installazione di ascensori
        ''' </summary>
        ''' <returns></returns>
        Public Function UI_Trasporto(edifico As Edificio, progettoCorrente As clProgetto) As IEnumerable(Of UnitàImmobiliare)
            Return Me.Where(Function(x) Not x.TRAAssente(edifico, progettoCorrente))
        End Function

        ''' <summary>
        ''' Restituisce un elenco di unità immobiliari dove il proggetto prevede l'installazione di ventilazione meccanica
        ''' </summary>
        ''' <returns></returns>
        Public Function UI_VentilazioneMeccanica(progettoCorrente As clProgetto) As IEnumerable(Of UnitàImmobiliare)
            Return Me.Where(Function(x) x.VentilazioneMeccanica(progettoCorrente))
        End Function

#End Region

        ''' <summary>
        ''' Deletes the files in folder that match one of the patterns below and whose path contains
        ''' none of the GUIDs of the current building or its units. It reads ClGlobal.edificio, not
        ''' this instance. Errors are swallowed and the return value is always True.
        ''' </summary>
        Public Shared Function ArmonizzaFileUnita(ByVal folder As String) As Boolean
            On Error Resume Next

            Dim GuidValidi As New List(Of String)
            Dim sDaEliminare As Boolean

            'metto in lista tutti i GUID ancora validi
            If ClGlobal.edificio.GUID <> "" Then GuidValidi.Add(ClGlobal.edificio.GUID.ToLower)
            For u As Integer = 0 To ClGlobal.edificio.UnitàImmobiliari.Count - 1
                If ClGlobal.edificio.UnitàImmobiliari(u).GUID <> "" Then GuidValidi.Add(ClGlobal.edificio.UnitàImmobiliari(u).GUID.ToLower)
            Next

            'aggiungo all'elenco di file passibili di eliminazione tutti i tipi connessi alle UI
            Dim elencoTipologieInteresse As New List(Of String)
            elencoTipologieInteresse.Add("*Certificazione_ape_catasto.png")
            elencoTipologieInteresse.Add("*Certificazione_ape_motivazione_rilascio.png")
            elencoTipologieInteresse.Add("*Certificazione_ape_prestazioni_energetiche_stima_consumi.png")
            elencoTipologieInteresse.Add("*Certificazione_IntestazioneAPE.png")
            elencoTipologieInteresse.Add("*Certificazione_IntestazioneAQE.png")
            elencoTipologieInteresse.Add("*Certificazione_PrestazioneEnergeticaGlobale_CER.png")
            elencoTipologieInteresse.Add("*Certificazione_PrestazioneEnergeticaGlobale_CER_conLimiti.png")
            elencoTipologieInteresse.Add("*Certificazione_PrestazioneEnergeticaGlobale_PRO.png")
            elencoTipologieInteresse.Add("*Certificazione_QualitaFabbricato.png")
            elencoTipologieInteresse.Add("ArchivioInterventi_Legge90_*.xml")
            elencoTipologieInteresse.Add("Certificazione_OUTPUT_0_*.xml")
            elencoTipologieInteresse.Add("Certificazione_OUTPUT_1_*.xml")
            elencoTipologieInteresse.Add("Certificazione_OUTPUT_2_*.xml")
            elencoTipologieInteresse.Add("Certificazione_OUTPUT_2_*.xml")
            elencoTipologieInteresse.Add("Certificazione_OUTPUT_MIGLIORATO_*_0_*.xml")
            elencoTipologieInteresse.Add("Certificazione_OUTPUT_MIGLIORATO_*_1_*.xml")
            elencoTipologieInteresse.Add("Certificazione_OUTPUT_MIGLIORATO_*_2_*.xml")
            elencoTipologieInteresse.Add("Risultati_INVOLUCRO_UI_*_0_1_.xml")
            elencoTipologieInteresse.Add("Risultati_Progetto_UI_*.xml")
            elencoTipologieInteresse.Add("VerificheLegge90_*.xml")

            For Each tipo As String In elencoTipologieInteresse
                For Each percorso As String In Directory.EnumerateFiles(folder, tipo)
                    'verifico che la UI sia ancora valida
                    sDaEliminare = True
                    For u As Integer = 0 To GuidValidi.Count - 1
                        ' The whole path is tested with Contains, so a GUID appearing in the
                        ' folder name keeps every file in that folder. A GUID inside a longer
                        ' token also counts as a match.
                        If percorso.ToLower.Contains(GuidValidi(u)) Then
                            sDaEliminare = False
                            Exit For
                        End If
                    Next
                    If sDaEliminare Then
                        File.Delete(percorso)
                        Console.WriteLine("Eliminato file: " & percorso)
                    End If
                Next
            Next

            Return True
        End Function

        Public Sub New()
            MyBase.New()
        End Sub

#Region "IClonable"
        ''' <summary>
        ''' Shallow copy: the new collection holds the same UnitàImmobiliare objects, so a change to
        ''' a unit shows through both collections.
        ''' </summary>
        Public Function Clone() As Object Implements System.ICloneable.Clone
            On Error Resume Next
            Dim newGruppoUI As New clCollezioneUnitàImmobiliari
            For Each ui As UnitàImmobiliare In Me
                newGruppoUI.Add(ui)
            Next
            Return newGruppoUI
        End Function
#End Region

    End Class
End Namespace

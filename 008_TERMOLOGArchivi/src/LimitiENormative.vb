' Maps the built-in Legge 90 limit sets between their XML names and their display texts, and lists
' those sets together with user sets found on disk. It also picks default sets for a decree or a
' municipality, and looks up one transmittance limit. User sets come from scanning
' Strumenti.Programma.Folder_LimitiXML for Limiti90.<name>.xml files and dropping any name equal
' to a built-in XML name, ignoring case. GETTesto_DaNomeXML and GETNomeXML_DaTesto convert in both
' directions, with user sets carrying a "Limiti utente: " prefix in text form. ritornaU_LEGGE90
' turns project, date, zone and structure into the enum keys of clFileXML_ULimite_Legge90 and
' reads the value through clLimiti_Legge90.
Imports TERMOLOG.Archivi.Elementi


''' <summary>
''' Every method runs under On Error Resume Next, so a failing statement is skipped and the method
''' carries on with whatever it has built so far.
''' </summary>
Public Class LimitiENormative
    'utility statica

    Public Enum E_QUALI_LIMITI
        ''' <summary>
        ''' Limiti_90 and Tutti select the same built-in sets in every list method here. Utente is
        ''' accepted only by NOMI_XML_LimitiNormativeELimitiUtente; the other list methods return an
        ''' empty list for it.
        ''' </summary>
        Limiti_90 = 1
        Tutti = 2
        ' named by 021's user-limits window (frmLimitiPersonalizzati)
        Utente = 3
    End Enum

    ''' <summary>
    ''' ritornaU_LEGGE90 subtracts 2 from these values to get ENUM_TIPOSTRUTTURA. For example,
    ''' OPACHE_VERTICALI 2 becomes Opache_Verticali 0 and FINESTRE_PORTE_CASSONETTI 5 becomes
    ''' ChiusureTraspComprensiveInfissi 3.
    ''' </summary>
    Public Enum U_QUALE_STRUTTURA_Legge90
        OPACHE_VERTICALI = 2
        COPERTURE = 3
        PAVIMENTI = 4
        FINESTRE_PORTE_CASSONETTI = 5
    End Enum

    Public Const LIMITI_XML_DETRAZIONI_SUPERBONUS_LEGGE90 As String = "Detrazioni superbonus"
    Public Const LIMITI_XML_DETRAZIONI65_LEGGE90 As String = "Detrazioni fiscali 65"


    ''' <summary>
    ''' XML names are the &lt;name&gt; part of Limiti90.&lt;name&gt;.xml. They are compared,
    ''' ignoring case, against file names on disk and passed to clLimiti_Legge90 as the set name.
    ''' </summary>
    Public Const LIMITI_XML_NAEVLARIX_LEGGE90 As String = "Normativa naevlarix Legge 90"
    Public Const LIMITI_XML_NAEVLARIX_LEGGE90_LOMBARDIA As String = "RegioneLombardia_DDUO_2456_2017"
    Public Const LIMITI_XML_NAEVLARIX_LEGGE90_EMILIA As String = "Normativa naevlarix Legge 90 Emilia romagna"
    Public Const LIMITI_XML_NAEVLARIX_LEGGE90_VALLEAOSTA As String = "ValleDAosta_DGR_272_2016"
    Public Const LIMITI_XML_NAEVLARIX_LEGGE90_TRENTO As String = "Provincia_Autonoma_Trento_DGR162_2016"


    ''' <summary>
    ''' There is one display text per built-in XML name except Emilia, whose XML name
    ''' GETTesto_DaNomeXML maps to the national text.
    ''' </summary>
    Public Const LIMITI_TESTO_NAEVLARIX_LEGGE90 As String = "Limiti relativi alla Normativa Naevlarix Legge 90"
    Public Const LIMITI_TESTO_NAEVLARIX_LEGGE90_LOMBARDIA As String = "Limiti relativi alla Regione Lombardia DDUO 18546 del 2019"
    Public Const LIMITI_TESTO_NAEVLARIX_LEGGE90_VALLEAOSTA As String = "Limiti relativi alla Regione Valle d'Aosta DGR 272 2016"
    Public Const LIMITI_TESTO_NAEVLARIX_LEGGE90_TRENTO As String = "Limiti relativi alla Provincia Autonoma di Trento DGR 162 2016"

    ''' <summary>
    ''' Starts from the resource text, matching Testo_LimitiNormative ignoring case. The national
    ''' text gets a trailing space and the Lombardy text gives an empty tooltip; any other text,
    ''' user sets included, returns the resource text unchanged.
    ''' </summary>
    Public Shared Function ToolTipVerificaU(ByVal Testo_LimitiNormative As String, ByVal Archivio As Boolean, ByVal Vetro_O_Finestra As Boolean) As String
        On Error Resume Next
        Dim tooltIp As String = My.Resources.Il_valore_della_trasmittanza_l
        Select Case Testo_LimitiNormative.ToLower
            Case LIMITI_TESTO_NAEVLARIX_LEGGE90.ToLower, LIMITI_TESTO_NAEVLARIX_LEGGE90.ToLower
                tooltIp = tooltIp & " "
            Case LIMITI_TESTO_NAEVLARIX_LEGGE90_LOMBARDIA.ToLower
                tooltIp = ""
        End Select
        Return tooltIp
    End Function


    ''' <summary>
    ''' Returns True only when the name equals one of the built-in XML names, ignoring case.
    ''' User-set names give False for any choice, and with Utente the list is empty, so every name
    ''' gives False.
    ''' </summary>
    Public Shared Function TestaSeUtilizzoLimitiNormativa(ByVal NomeXMLLimiti As String, Optional ByVal qualiLimiti As E_QUALI_LIMITI = E_QUALI_LIMITI.Tutti) As Boolean
        On Error Resume Next
        Dim lista As List(Of String) = LimitiENormative.NOMI_XML_SoloLimitiNormative(qualiLimiti)

        For Each nomeDaListaXML As String In lista
            If NomeXMLLimiti.ToLower = nomeDaListaXML.ToLower Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Returns the four built-in display texts in a fixed order, or an empty list for Utente. The
    ''' Emilia set has no text of its own in this list.
    ''' </summary>
    Public Shared Function TESTI_LimitiNormative(ByVal qualiLimiti As E_QUALI_LIMITI) As List(Of String)
        On Error Resume Next
        Dim l As New List(Of String)
        If qualiLimiti = E_QUALI_LIMITI.Limiti_90 Or qualiLimiti = E_QUALI_LIMITI.Tutti Then
            l.Add(LIMITI_TESTO_NAEVLARIX_LEGGE90)
            l.Add(LIMITI_TESTO_NAEVLARIX_LEGGE90_LOMBARDIA)
            l.Add(LIMITI_TESTO_NAEVLARIX_LEGGE90_VALLEAOSTA)
            l.Add(LIMITI_TESTO_NAEVLARIX_LEGGE90_TRENTO)
        End If


        Return l
    End Function
    ''' <summary>
    ''' Public entry point that fixes the choice to Limiti_90, giving the built-in texts followed by
    ''' one text per user file.
    ''' </summary>
    Public Shared Function TESTI_LimitiNormativeELimitiUtente() As List(Of String)
        On Error Resume Next
        Return LimitiENormative.TESTI_LimitiNormativeELimitiUtente(E_QUALI_LIMITI.Limiti_90)
    End Function
    Private Shared Function TESTI_LimitiNormativeELimitiUtente(ByVal qualiLimiti As E_QUALI_LIMITI) As List(Of String)
        On Error Resume Next
        Dim l As New List(Of String)
        If qualiLimiti = E_QUALI_LIMITI.Limiti_90 Or qualiLimiti = E_QUALI_LIMITI.Tutti Then
            Dim limitiNormativi As List(Of String) = LimitiENormative.TESTI_LimitiNormative(E_QUALI_LIMITI.Limiti_90)

            For Each testoNorm As String In limitiNormativi
                l.Add(testoNorm)
            Next

            Dim v() As String = System.IO.Directory.GetFiles(Strumenti.Programma.Folder_LimitiXML, "Limiti90.*.xml")

            For Each percorsoCompletoFile As String In v
                Dim nomeFile As String = System.IO.Path.GetFileName(percorsoCompletoFile)
                ' Strips the Limiti90. prefix and the last extension. For Limiti90.Abc.xml the
                ' start is 9 and LastIndexOf gives 12, so the length is 3 and the result is Abc; a
                ' name with inner dots such as Limiti90.a.b.xml gives a.b.
                nomeFile = nomeFile.Substring("Limiti90.".Length, nomeFile.LastIndexOf(".") - "Limiti90.".Length)
                Dim isUtente As Boolean = True
                ' Built-in names, Emilia included, are excluded so a shipped set file is not also
                ' listed as a user set.
                For Each nomeNormativoDefault As String In LimitiENormative.NOMI_XML_SoloLimitiNormative(E_QUALI_LIMITI.Limiti_90)
                    If nomeFile.ToLower = nomeNormativoDefault.ToLower Then
                        isUtente = False
                        Exit For
                    End If
                Next
                If isUtente Then
                    ' A user name falls to the Case Else of GETTesto_DaNomeXML, so Mio is listed
                    ' as Limiti utente: Mio.
                    l.Add(LimitiENormative.GETTesto_DaNomeXML(nomeFile))
                End If
            Next
        End If
        Return l
    End Function


    ''' <summary>
    ''' Returns only the &lt;name&gt; parts of files that match no built-in XML name, in GetFiles
    ''' order; Utente yields an empty list.
    ''' </summary>
    Public Shared Function NOMI_XML_SoloLimitiUtente(ByVal qualiLimiti As E_QUALI_LIMITI) As List(Of String)
        On Error Resume Next
        Dim l As New List(Of String)
        If qualiLimiti = E_QUALI_LIMITI.Limiti_90 Or qualiLimiti = E_QUALI_LIMITI.Tutti Then
            Dim v() As String = System.IO.Directory.GetFiles(Strumenti.Programma.Folder_LimitiXML, "Limiti90.*.xml")

            For Each percorsoCompletoFile As String In v
                Dim nomeFile As String = System.IO.Path.GetFileName(percorsoCompletoFile)
                nomeFile = nomeFile.Substring("Limiti90.".Length, nomeFile.LastIndexOf(".") - "Limiti90.".Length)
                Dim isUtente As Boolean = True
                For Each nomeNormativoDefault As String In LimitiENormative.NOMI_XML_SoloLimitiNormative(E_QUALI_LIMITI.Limiti_90)
                    ' This comparison ignores case, so a built-in name in any case is excluded.
                    If nomeFile.ToLower = nomeNormativoDefault.ToLower Then
                        isUtente = False
                        Exit For
                    End If
                Next
                If isUtente Then
                    l.Add(nomeFile)
                End If
            Next
        End If
        Return l
    End Function

    ''' Restituisce tutti i nomi dei limiti normativo compresi quelli disattivati
    Public Shared Function NOMI_XML_LimitiNormativeELimitiUtente(ByVal qualiLimiti As E_QUALI_LIMITI) As List(Of String)
        On Error Resume Next
        Dim l As New List(Of String)
        If qualiLimiti = E_QUALI_LIMITI.Limiti_90 Or qualiLimiti = E_QUALI_LIMITI.Tutti Or qualiLimiti = E_QUALI_LIMITI.Utente Then
            Dim limitiNormativi As List(Of String) = LimitiENormative.NOMI_XML_SoloLimitiNormative(E_QUALI_LIMITI.Limiti_90)

            For Each nomeLimiteNorm As String In limitiNormativi
                l.Add(nomeLimiteNorm)
            Next

            Dim v() As String = System.IO.Directory.GetFiles(Strumenti.Programma.Folder_LimitiXML, "Limiti90.*.xml")

            For Each percorsoCompletoFile As String In v
                Dim nomeFile As String = System.IO.Path.GetFileName(percorsoCompletoFile)
                nomeFile = nomeFile.Substring("Limiti90.".Length, nomeFile.LastIndexOf(".") - "Limiti90.".Length)
                Dim isUtente As Boolean = True
                ' Compares against the built-in list already built above, which holds the same
                ' names the other methods fetch from NOMI_XML_SoloLimitiNormative.
                For Each nomeNormativoDefault As String In limitiNormativi
                    If nomeFile.ToLower = nomeNormativoDefault.ToLower Then
                        isUtente = False
                        Exit For
                    End If
                Next
                If isUtente Then
                    l.Add(nomeFile)
                End If
            Next
        End If
        Return l
    End Function

    ''' Restituisce i limiti Normativi normativo compresi quelli disattivati
    Public Shared Function NOMI_XML_SoloLimitiNormative(ByVal qualiLimiti As E_QUALI_LIMITI) As List(Of String)
        On Error Resume Next
        Dim l As New List(Of String)
        If qualiLimiti = E_QUALI_LIMITI.Limiti_90 Or qualiLimiti = E_QUALI_LIMITI.Tutti Then
            l.Add(LIMITI_XML_NAEVLARIX_LEGGE90)
            l.Add(LIMITI_XML_NAEVLARIX_LEGGE90_LOMBARDIA)
            l.Add(LIMITI_XML_NAEVLARIX_LEGGE90_EMILIA)
            l.Add(LIMITI_XML_NAEVLARIX_LEGGE90_VALLEAOSTA)
            l.Add(LIMITI_XML_NAEVLARIX_LEGGE90_TRENTO)
        End If
        Return l
    End Function

    ''' <summary>
    ''' Maps an XML name, ignoring case, to its display text. Emilia shares the national text, and
    ''' any unknown name such as Mio becomes Limiti utente: Mio.
    ''' </summary>
    Public Shared Function GETTesto_DaNomeXML(ByVal nomeXML_senza_Radice_XML As String) As String
        On Error Resume Next
        Select Case nomeXML_senza_Radice_XML.ToLower
            Case LIMITI_XML_NAEVLARIX_LEGGE90.ToLower
                Return LIMITI_TESTO_NAEVLARIX_LEGGE90
            Case LIMITI_XML_NAEVLARIX_LEGGE90_EMILIA.ToLower
                Return LIMITI_TESTO_NAEVLARIX_LEGGE90
            Case LIMITI_XML_NAEVLARIX_LEGGE90_LOMBARDIA.ToLower
                Return LIMITI_TESTO_NAEVLARIX_LEGGE90_LOMBARDIA
            Case LIMITI_XML_NAEVLARIX_LEGGE90_VALLEAOSTA.ToLower
                Return LIMITI_TESTO_NAEVLARIX_LEGGE90_VALLEAOSTA
            Case LIMITI_XML_NAEVLARIX_LEGGE90_TRENTO.ToLower
                Return LIMITI_TESTO_NAEVLARIX_LEGGE90_TRENTO
            Case Else
                Return "Limiti utente: " & nomeXML_senza_Radice_XML

        End Select
    End Function

    ''' <summary>
    ''' Inverse of GETTesto_DaNomeXML. Built-in texts map back to their XML names, and any other
    ''' text loses its first 15 characters, the length of the Limiti utente: prefix, so Limiti
    ''' utente: Mio gives Mio. The national text always maps to the national name, so an Emilia name
    ''' comes back as the national one.
    ''' </summary>
    Public Shared Function GETNomeXML_DaTesto(ByVal nomeXML As String) As String
        On Error Resume Next
        Select Case nomeXML.ToLower
            Case LIMITI_TESTO_NAEVLARIX_LEGGE90.ToLower
                Return LIMITI_XML_NAEVLARIX_LEGGE90
            Case LIMITI_TESTO_NAEVLARIX_LEGGE90_LOMBARDIA.ToLower
                Return LIMITI_XML_NAEVLARIX_LEGGE90_LOMBARDIA
            Case LIMITI_TESTO_NAEVLARIX_LEGGE90_VALLEAOSTA.ToLower
                Return LIMITI_XML_NAEVLARIX_LEGGE90_VALLEAOSTA
            Case LIMITI_TESTO_NAEVLARIX_LEGGE90_TRENTO.ToLower
                Return LIMITI_XML_NAEVLARIX_LEGGE90_TRENTO
            Case Else
                Return Right(nomeXML, nomeXML.Length - 15)
        End Select
    End Function


    ''' Divisi per i criteri
    Public Shared Function NomeLimitiDefaultRispettoDecreto(ByVal Decreto As clProgetto.eDECRETO) As List(Of String)
        On Error Resume Next
        Dim n As New List(Of String)
        Select Case Decreto
            Case (clProgetto.eDECRETO.Legge90_NORMATIVA_NAEVLARIX), (clProgetto.eDECRETO.Iso52016)
                n.Add(LIMITI_XML_NAEVLARIX_LEGGE90)
                n.Add(LIMITI_XML_NAEVLARIX_LEGGE90_LOMBARDIA)
            Case clProgetto.eDECRETO.Legge90_LOMBARDIA
                n.Add(LIMITI_XML_NAEVLARIX_LEGGE90_LOMBARDIA)
            Case clProgetto.eDECRETO.Legge90_EMILIA_ROMAGNA
                n.Add(LIMITI_XML_NAEVLARIX_LEGGE90_EMILIA)
            Case clProgetto.eDECRETO.legge90_VALLE_AOSTA
                n.Add(LIMITI_XML_NAEVLARIX_LEGGE90_VALLEAOSTA)
            Case clProgetto.eDECRETO.legge90_PROVINCIA_TRENTO
                n.Add(LIMITI_XML_NAEVLARIX_LEGGE90_TRENTO)
        End Select
        Return n
    End Function

    ''' Restituisce il nome dei limiti di default dove bisogna cambiare la combo
    Public Shared Function NomeLimitiDefaultRispettoComune(ByVal nomeDB As String, ByVal NomeComune As String) As List(Of String)
        On Error Resume Next
        ''' vero solo dei comuni che sono cambiati, ora lasciamo a naevlarix anche se si potrebbe rivedere con la lista dei limiti oggi esistenti
        Dim n As New List(Of String)


        Dim provincia As Integer
        Dim regione As String = ""

        Dim l As New List(Of String)

        ' The program's own database name selects the SqlCE lookup and any other name the
        ' Relazione lookup; both receive provincia and regione, which the Select below reads.
        If nomeDB = Strumenti.Programma.Nome_db Then
            Comune.GetProvinciaRegione_SqlCE(nomeDB, NomeComune, provincia, regione)
        Else
            Comune.GetProvinciaRegione_Relazione(nomeDB, NomeComune, provincia, regione)
        End If

        Select Case provincia
            Case 2 ''''' val d'aosta
                l.Add(Archivi.LimitiENormative.LIMITI_TESTO_NAEVLARIX_LEGGE90_VALLEAOSTA)
            Case 4 '' lombardia
                l.Add(Archivi.LimitiENormative.LIMITI_TESTO_NAEVLARIX_LEGGE90_LOMBARDIA)
            ' For provincia 5, only a regione of TN, in any case, picks the Trento text; any other
            ' regione there, like every unlisted provincia, gets the national text.
            Case 5
                If regione.ToString.ToUpper = "TN" Then
                    l.Add(Archivi.LimitiENormative.LIMITI_TESTO_NAEVLARIX_LEGGE90_TRENTO)
                Else
                    l.Add(Archivi.LimitiENormative.LIMITI_TESTO_NAEVLARIX_LEGGE90)
                End If
            Case Else
                l.Add(Archivi.LimitiENormative.LIMITI_TESTO_NAEVLARIX_LEGGE90)
        End Select


        n = l
        Return n
    End Function


    ''' <summary>
    ''' An empty nomeLimiti becomes the project's Limiti, or the national XML name when there is no
    ''' project. The method then picks the year column, converts zone and structure to the file's
    ''' enum keys, and reads the value. A missing file or an unmatched row gives 0.
    ''' </summary>
    Public Shared Function ritornaU_LEGGE90(ByVal E_TipoRel As clFileXML_ULimite_Legge90.ENUM_TIPOLOGIARELAZIONE,
                                            ByVal Cosa As U_QUALE_STRUTTURA_Legge90,
                                            ByVal data As Date,
                                            ByVal ZonaClimatica As Integer,
                                            ByVal progettoCorrente As clProgetto,
                                            Optional ByVal nomeLimiti As String = "") As Double

        On Error Resume Next

        If nomeLimiti = "" Then
            If progettoCorrente Is Nothing Then
                nomeLimiti = LimitiENormative.LIMITI_XML_NAEVLARIX_LEGGE90
            Else
                nomeLimiti = progettoCorrente.Limiti
            End If
        End If

        Dim anno_lim As Archivi.clFileXML_ULimite_Legge90.ENUM_ANNO
        Dim zona As Archivi.clFileXML_ULimite_Legge90.ENUM_ZONACLIMATICA
        Dim tipostr As Archivi.clFileXML_ULimite_Legge90.ENUM_TIPOSTRUTTURA
        Dim filelimiti As Archivi.clLimiti_Legge90
        Dim _U_ As Double

        If progettoCorrente IsNot Nothing Then
            ' A nearly zero-energy project that is not certification-only skips the date test and
            ' uses the Dal1Gennaio2019_2021 column; without a project the date test always runs.
            If Not progettoCorrente.SoloCERTIFICAZIONE = True And progettoCorrente.EdificioEnergiaQuasiZero = True Then
                anno_lim = Archivi.clFileXML_ULimite_Legge90.ENUM_ANNO.Dal1Gennaio2019_2021
                GoTo skip
            End If
        End If

        'data dalla quale entrano in vigore i limiti legge 90 del 2016
        Dim datadiscriminante As Date = clFileXML_ULimite_Legge90.DataDiscriminante_PerColonnaLimiti(progettoCorrente)
        ' A data equal to the threshold still uses Dal1Gennaio2015, and one day later gives
        ' Dal1Gennaio2019_2021. Anno_PerColonnaLimiti repeats this choice using DataDIA.
        If data <= datadiscriminante Then
            anno_lim = Archivi.clFileXML_ULimite_Legge90.ENUM_ANNO.Dal1Gennaio2015
        Else
            anno_lim = Archivi.clFileXML_ULimite_Legge90.ENUM_ANNO.Dal1Gennaio2019_2021
        End If

skip:


        ' Zones above 5 are clamped to 5. Adding 5 turns a zone number 0 to 5 into
        ' ENUM_ZONACLIMATICA A=5 to F=10, so 2 becomes C=7.
        If ZonaClimatica > 5 Then ZonaClimatica = 5

        zona = ZonaClimatica + 5
        tipostr = Cosa - 2
        ' Each call builds a new reader and loads the whole file through Apri; DammiULimite then
        ' returns the first matching row.
        filelimiti = New Archivi.clLimiti_Legge90(nomeLimiti, False)
        filelimiti.Apri()
        _U_ = filelimiti.DammiULimite(E_TipoRel, anno_lim, zona, tipostr)
        filelimiti = Nothing
        Return _U_
    End Function


End Class

' Produces a Word sheet for each ground-contact floor structure in a project and appends the
' sheets to a TX Text Control. The shared AllegaTuttiUtilizzati walks the project's structures and
' builds one PavimentoPerStampa for each used ground-facing structure. It then calls Stampa and
' passes the resulting NomeFileFinale to GestoreTxtControl.AccodaFile. Stampa fills a Syncfusion
' DocIO template with two mail-merge groups, one for the structure data and one for the
' transmittance check, and saves the result in the temp folder. The order matters: construct with
' an id, call Stampa, then read NomeFileFinale.
Imports System.IO
Imports TERMOLOG.Strumenti
Imports Syncfusion.DocIO.DLS
Imports Syncfusion.DocIO
Imports TERMOLOG.Strumenti.Programma

Namespace Elementi

Public Class PavimentoPerStampa
    Inherits Pavimento

    ''' <summary>
    ''' Flag read and set only by AggiungiFile: False until the first template has been loaded, True
    ''' afterwards, so later templates are appended instead of replacing the content.
    ''' </summary>
    Private primoFile As Boolean = False
    ''' <summary>
    ''' Both template paths are resolved from Folder_Templates() when the instance is created;
    ''' Stampa declares its own local nomeTemplate, which hides this field inside that method.
    ''' </summary>
    Dim nomeTemplate As String = Path.Combine(Folder_Templates(), "Scheda_Pavimento_su_terreno.doc")
    Dim nomeTemplateVerifiche As String = Path.Combine(Folder_Templates(), "Scheda_Pavimento_su_terreno_Verifiche.doc")
    ''' <summary>
    ''' When left empty, Stampa derives the output path from folderTemp and Id; a caller may set it
    ''' beforehand to choose another path.
    ''' </summary>
    Public Property NomeFileFinale As String = ""
    ''' <summary>
    ''' Copied from the constructor's folder argument; Stampa saves the merged document here.
    ''' </summary>
    Private folderTemp As String = ""


    ''' <summary>
    ''' When True, Stampa adds no row to the transmittance check table, so that merge group has no
    ''' data.
    ''' </summary>
    Public Property VisualizzaComeCERTIFICATORE As Boolean = False
    Private _ModuloCERTIFICAZIONE As Boolean = False

    ''' <summary>
    ''' The base is built with the project and folder first, then RetrieveFromId is called with the
    ''' structure id; Stampa reads the inherited values only after this constructor has run.
    ''' </summary>
    Public Sub New(pVisualizzaComeCERTIFICATORE As Boolean, ByVal progettoCorrente As clProgetto, ByVal id As String, ByVal folder As String)
        MyBase.New(progettoCorrente, folder)
        Me.RetrieveFromId(id, Nothing)
        folderTemp = folder
        VisualizzaComeCERTIFICATORE = pVisualizzaComeCERTIFICATORE

    End Sub

    'UNICA FUNZIONE DI STAMPA
    Public Shared Sub AllegaTuttiUtilizzati(ByVal progettoCorrente As clProgetto, ByVal folderTemp As String, txText As TXTextControl.TextControl, Optional pg As ProgressBar = Nothing)
        ' With On Error Resume Next, a failing step such as a file delete, a merge or an append is
        ' skipped and execution continues with the next statement.
        On Error Resume Next

        ' Starts as the number of used ground structures and is decremented once per printed
        ' sheet, so it reaches zero on the last one.
        Dim conta As Integer = 0

        'conta quante strutture sono utilizzate
        conta = progettoCorrente.IstanzaProprieta.ContaPavimentiSuTerreno_Utilizzati()

        ' The page break is inserted only when at least one sheet will follow, so a project with
        ' none leaves the text control untouched.
        If conta > 0 Then GestoreTxtControl.InterruzionePagina(txText)

        'cancella tutti i file residui
        For Each f As String In Directory.GetFiles(folderTemp, "PavimentoSuTerreno_*" & GestoreTxtControl.puntoESTENSIONE_DOC)
            ' Removes sheets left by earlier runs; the pattern matches the default name Stampa
            ' gives to NomeFileFinale.
            File.Delete(f)
        Next

        ' Structures are indexed from 1 to gb_numStrutture inclusive; only entries of type
        ' STRU_VS_TERRENO that are marked utilizzata are printed.
        For i As Integer = 1 To progettoCorrente.IstanzaProprieta.gb_numStrutture
            If progettoCorrente.IstanzaProprieta.gb_Strutture(i).Tipo = clProprietaProgetto.E_TIPO_STRUTTURA.STRU_VS_TERRENO Then
                If progettoCorrente.IstanzaProprieta.gb_Strutture(i).utilizzata Then

                    ' The decrement comes before the append, so the last flag is correct: with 3
                    ' used structures conta becomes 2, 1, 0, and only the third append gets True.
                    ' This depends on ContaPavimentiSuTerreno_Utilizzati counting the same set
                    ' this loop filters.
                    conta -= 1

                    ' The progress bar is optional and advances one step per printed structure.
                    If pg IsNot Nothing Then
                        pg.Increment(1)
                        pg.Refresh()
                    End If

                    ' The display mode for each sheet comes from the project's SoloCERTIFICAZIONE,
                    ' so every sheet in one call uses the same mode.
                    Dim capanna As New PavimentoPerStampa(progettoCorrente.SoloCERTIFICAZIONE, progettoCorrente, progettoCorrente.IstanzaProprieta.gb_Strutture(i).id, folderTemp)
                    capanna.Stampa()
                    ' The third argument is True only for the final sheet, because conta is zero
                    ' only there.
                    GestoreTxtControl.AccodaFile(txText, capanna.NomeFileFinale, conta = 0)


                    capanna = Nothing

                End If
            End If


        Next

    End Sub

    'routine che carica il file template o lo accoda in base al fatto che sia il primo o no.
    Private Sub AggiungiFile(txText As TXTextControl.TextControl, nomeTemplate As String)

        On Error Resume Next


        ' The first call loads the template with CaricaFile; every later call inserts a page break
        ' and appends instead.
        If primoFile = False Then
            GestoreTxtControl.CaricaFile(txText, nomeTemplate, False)
        Else
            GestoreTxtControl.InterruzionePagina(txText)
            GestoreTxtControl.AccodaFile(txText, nomeTemplate, True)
        End If

        ' This is set after either branch, so from the second call on every template is appended.
        primoFile = True

    End Sub

    ''' <summary>
    ''' Opens the template, merges the structure group and then the verification group from two
    ''' separate DataSets, saves the result to NomeFileFinale, and then releases the picture.
    ''' </summary>
    Public Sub Stampa()
        On Error Resume Next


        Dim nomeTemplate As String
        Dim wordDocument As New WordDocument
        Dim objFieldCol As ArrayList = New ArrayList
        Dim objTableCol As DictionaryEntry
        Dim objDataSet As DataSet = New DataSet


        ' This template, with the _sf suffix, is the one actually merged, not the paths held in
        ' the class fields.
        nomeTemplate = Path.Combine(Folder_Templates(), "Scheda_Pavimento_su_terreno_sf.doc")

        wordDocument.Open(nomeTemplate, FormatType.Doc)
        ' With these settings, a group with no rows is removed, empty paragraphs are dropped and
        ' unmerged fields are cleared, so the verification group disappears when no row is added.
        wordDocument.MailMerge.RemoveEmptyGroup = True
        wordDocument.MailMerge.RemoveEmptyParagraphs = True
        wordDocument.MailMerge.ClearFields = True
        ' With no mapped fields, merge fields are matched to DataSet columns by their names.
        wordDocument.MailMerge.MappedFields.Clear()

        'DATI SCHEDA STRUTTURA
        '******************************************

        objDataSet.Tables.Add("Scheda_struttura")

        ' Column names must equal the merge field names in the template's Scheda_struttura group.
        ' Values are assigned to columns only by position in the Rows.Add array below, so for
        ' example XPstruTer fills AStruTerRisc.
        objDataSet.Tables("Scheda_struttura").Columns.Add("NomeStruttura", GetType(String))
        objDataSet.Tables("Scheda_struttura").Columns.Add("TipoStruttTerr", GetType(String))
        objDataSet.Tables("Scheda_struttura").Columns.Add("IsolPav", GetType(String))
        objDataSet.Tables("Scheda_struttura").Columns.Add("TrasmStrutt", GetType(String))
        objDataSet.Tables("Scheda_struttura").Columns.Add("ResStruttTerr", GetType(String))
        objDataSet.Tables("Scheda_struttura").Columns.Add("Distfaldat", GetType(String))
        objDataSet.Tables("Scheda_struttura").Columns.Add("DescStr", GetType(String))
        objDataSet.Tables("Scheda_struttura").Columns.Add("PStruTer", GetType(String))
        objDataSet.Tables("Scheda_struttura").Columns.Add("AStrutTer", GetType(String))
        objDataSet.Tables("Scheda_struttura").Columns.Add("AStruTerRisc", GetType(String))
        objDataSet.Tables("Scheda_struttura").Columns.Add("BStruTer", GetType(String))
        objDataSet.Tables("Scheda_struttura").Columns.Add("wStruTer", GetType(String))
        objDataSet.Tables("Scheda_struttura").Columns.Add("dnStruTer", GetType(String))
        objDataSet.Tables("Scheda_struttura").Columns.Add("DStruTer", GetType(String))
        objDataSet.Tables("Scheda_struttura").Columns.Add("hStruTer", GetType(String))
        objDataSet.Tables("Scheda_struttura").Columns.Add("zStruTer", GetType(String))
        objDataSet.Tables("Scheda_struttura").Columns.Add("zhStruTer", GetType(String))
        objDataSet.Tables("Scheda_struttura").Columns.Add("dtStrTer", GetType(String))
        objDataSet.Tables("Scheda_struttura").Columns.Add("d1StruTer", GetType(String))
        objDataSet.Tables("Scheda_struttura").Columns.Add("dwStruTer", GetType(String))
        objDataSet.Tables("Scheda_struttura").Columns.Add("AeStruTer", GetType(String))
        objDataSet.Tables("Scheda_struttura").Columns.Add("bVaniStruTer", GetType(String))
        objDataSet.Tables("Scheda_struttura").Columns.Add("lambTer", GetType(String))
        objDataSet.Tables("Scheda_struttura").Columns.Add("lambIsol", GetType(String))
        objDataSet.Tables("Scheda_struttura").Columns.Add("Pavfterr", GetType(String))
        objDataSet.Tables("Scheda_struttura").Columns.Add("UfTerr", GetType(String))
        objDataSet.Tables("Scheda_struttura").Columns.Add("PavgTerr", GetType(String))
        objDataSet.Tables("Scheda_struttura").Columns.Add("UgTerr", GetType(String))
        objDataSet.Tables("Scheda_struttura").Columns.Add("PavwTerr", GetType(String))
        objDataSet.Tables("Scheda_struttura").Columns.Add("UwTerr", GetType(String))
        objDataSet.Tables("Scheda_struttura").Columns.Add("PavwprTerr", GetType(String))
        objDataSet.Tables("Scheda_struttura").Columns.Add("UwprTerr", GetType(String))
        objDataSet.Tables("Scheda_struttura").Columns.Add("EpsApert", GetType(String))
        objDataSet.Tables("Scheda_struttura").Columns.Add("ProtVento", GetType(String))
        objDataSet.Tables("Scheda_struttura").Columns.Add("RicAriaTerr", GetType(String))
        objDataSet.Tables("Scheda_struttura").Columns.Add("VolTerr", GetType(String))
        objDataSet.Tables("Scheda_struttura").Columns.Add("UveTerr", GetType(String))
        objDataSet.Tables("Scheda_struttura").Columns.Add("U0Terr", GetType(String))
        objDataSet.Tables("Scheda_struttura").Columns.Add("UbwTerr", GetType(String))
        objDataSet.Tables("Scheda_struttura").Columns.Add("UbrTerr", GetType(String))
        objDataSet.Tables("Scheda_struttura").Columns.Add("UbnrTerr", GetType(String))
        objDataSet.Tables("Scheda_struttura").Columns.Add("DeltaPsi", GetType(String))
        objDataSet.Tables("Scheda_struttura").Columns.Add("UbfTerr", GetType(String))
        objDataSet.Tables("Scheda_struttura").Columns.Add("UbeTerr", GetType(String))
        objDataSet.Tables("Scheda_struttura").Columns.Add("UbiTerr", GetType(String))

        ' The only non-string column; it receives the resized picture XX, which stays Nothing when
        ' no image file was found.
        objDataSet.Tables("Scheda_struttura").Columns.Add("DisegnoStruttTerr", GetType(Drawing.Image))

        objFieldCol.Clear()
        ' The key names the DataTable to merge into the group of the same name; the empty value
        ' means no relation or filter expression.
        objTableCol = New DictionaryEntry("Scheda_struttura", String.Empty)
        objFieldCol.Add(objTableCol)

        Dim XX As Drawing.Image
        Dim Originale As Drawing.Image

        ' The structure's own image in the archive folder is preferred; if that file is missing, a
        ' stock GIF chosen by Tipo is used instead.
        Dim Destinazione As String = Path.Combine(Folder_ArchiviImmagini(), Immagine)
        Dim nessunaDiff As Double = 30
        Dim escludiAcc As Double = 30

        If File.Exists(Destinazione) Then

            ' The picture is loaded, resized with a size argument of 600, and the original is
            ' disposed right away, since only the resized image goes into the row.
            Originale = TERMOLOG.Strumenti.Immagini.CaricaImmagine(Destinazione)
            XX = TERMOLOG.Strumenti.Immagini.Ridimensiona(Originale, 600)
            Originale.Dispose()

        Else

            ' For example, PAVIMENTO_SU_SPAZIO_AREATO_INTERCAPEDINE with
            ' boolPorzioneInterrataAssente True picks Pavimento_1B.gif. A Tipo not listed keeps
            ' the archive path, which was already found missing, so no image is loaded.
            Select Case Me.Tipo
                Case E_TIPO_PAVI.PAVIMENTO_APPOGGIATO_SU_TERRENO_CONTROTERRA
                    Destinazione = Path.Combine(Folder_ImmaginiPonti(), "Pavimento_0.gif")
                Case E_TIPO_PAVI.PAVIMENTO_SU_SPAZIO_AREATO_INTERCAPEDINE
                    If Me.boolPorzioneInterrataAssente Then
                        Destinazione = Path.Combine(Folder_ImmaginiPonti(), "Pavimento_1B.gif")
                    Else
                        Destinazione = Path.Combine(Folder_ImmaginiPonti(), "Pavimento_1.gif")
                    End If
                Case E_TIPO_PAVI.PIANO_INTERRATO_RISCALDATO
                    Destinazione = Path.Combine(Folder_ImmaginiPonti(), "Pavimento_2.gif")
                Case E_TIPO_PAVI.PIANO_INTERRATO_NON_RISCALDATO
                    Destinazione = Path.Combine(Folder_ImmaginiPonti(), "Pavimento_3.gif")
                Case E_TIPO_PAVI.PIANO_INTERRATO_COSTITUITO_AMBIENTI_AFFIANCATI_RISCALDATI_E_NON
                    Destinazione = Path.Combine(Folder_ImmaginiPonti(), "Pavimento_4.gif")
                Case E_TIPO_PAVI.PIANO_INTERRATO_AMBIENTE_RISCALDATO_SOVRASTANTE_CON_SOLAIO
                    Destinazione = Path.Combine(Folder_ImmaginiPonti(), "Pavimento_5.gif")
            End Select

            ' If the stock GIF is missing too, XX stays Nothing and the image field merges empty.
            If File.Exists(Destinazione) Then
                Originale = TERMOLOG.Strumenti.Immagini.CaricaImmagine(Destinazione)
                XX = TERMOLOG.Strumenti.Immagini.Ridimensiona(Originale, 600)
                Originale.Dispose()
            End If

        End If


        Dim XTipoIsolPav As String = ""
        'Tipo:  pavimento non isolato o uniformemente isolato - 0;
        'pavimento con isolamento perimetrale orizzontale - 1
        'pavimento con isolamento perimetrale verticale - 2
        Select Case TipoIsol
            ' A TipoIsol value not listed leaves XTipoIsolPav as an empty string.
            Case E_TIPO_ISOLAMENTO.PAVIMENTO_NON_ISOLATO_O_UNIFORMEMENTE_ISOLATO
                XTipoIsolPav = "Pavimento non isolato o uniformemente isolato"
            Case E_TIPO_ISOLAMENTO.PAVIMENTO_CON_ISOLAMENTO_PERIMETRALE_ORIZZONTALE
                XTipoIsolPav = "Pavimento con isolamento perimetrale orizzontale"
            Case E_TIPO_ISOLAMENTO.PAVIMENTO_CON_ISOLAMENTO_PERIMETRALE_VERTICALE
                XTipoIsolPav = "Pavimento con isolamento perimetrale verticale"
        End Select

        'distanza di parete sottocapanna
        '0-falda acquifera a una profondità maggiore di 1 m
        '1-falda acquifera a una profondità minore di 1 m
        Dim XDistfaldat As String = ""
        ' Only the two exact values 1.0 and 1.15 produce a label; any other valoreGw leaves the
        ' field empty.
        Select Case valoreGw
            Case 1.0F
                XDistfaldat = ">= 1 metro"
            Case 1.15F
                XDistfaldat = "< 1 metro"
        End Select

        'altezza media del piano pavimento al di sotto del piano di campagna
        'orizzontale
        'verticale   
        Dim XPstruTer As String = "-"
        ' Each optional field defaults to "-" and is filled only for the Tipo or TipoIsol values
        ' it applies to, so the sheet shows a dash otherwise.
        If Me.Tipo = E_TIPO_PAVI.PIANO_INTERRATO_COSTITUITO_AMBIENTI_AFFIANCATI_RISCALDATI_E_NON Then XPstruTer = Format(Ar, "#,##0.00")
        Dim XAstrutTer As String = "-"
        If Me.Tipo = E_TIPO_PAVI.PAVIMENTO_APPOGGIATO_SU_TERRENO_CONTROTERRA Then XAstrutTer = Format(w, "#,##0")
        Dim XAstruTerRisc As String = "-"
        If Me.TipoIsol <> E_TIPO_ISOLAMENTO.PAVIMENTO_NON_ISOLATO_O_UNIFORMEMENTE_ISOLATO Then XAstruTerRisc = Format(dn, "#,##0.00")
        Dim XBstruTer As String = "-"
        If Me.TipoIsol <> E_TIPO_ISOLAMENTO.PAVIMENTO_NON_ISOLATO_O_UNIFORMEMENTE_ISOLATO Then XBstruTer = Format(D, "#,##0.00")
        Dim Xwstrutter As String = "-"
        Dim XdnStruTer As String = "-"
        Dim XDStruTer As String = "-"
        Dim XhStruTer As String = "-"
        Dim XUSopraTerr As String = "-"
        ' Only these three floor types fill the five values below: Hpav, the suspended slab name
        ' and U value, and the above-ground wall name and U value.
        If Me.Tipo = E_TIPO_PAVI.PAVIMENTO_SU_SPAZIO_AREATO_INTERCAPEDINE _
            OrElse Me.Tipo = E_TIPO_PAVI.PIANO_INTERRATO_NON_RISCALDATO _
            OrElse Me.Tipo = E_TIPO_PAVI.PIANO_INTERRATO_COSTITUITO_AMBIENTI_AFFIANCATI_RISCALDATI_E_NON Then
            Xwstrutter = Format(Hpav, "#,##0.00")
            XdnStruTer = SolettaSospesa
            XDStruTer = Format(U_SolettaSospesa, "#,##0.00")
            XhStruTer = PareteVsEsternoSopraTerreno
            XUSopraTerr = Format(U_PareteVsEsternoSopraTerreno, "#,##0.00")
        End If
        Dim Xzstruter As String = "-"
        Dim XzhStruTer As String = "-"
        Dim XdtStrTer As String = "-"
        ' Both conditions must hold: the type is not CONTROTERRA and an underground portion is
        ' present.
        If Me.Tipo <> E_TIPO_PAVI.PAVIMENTO_APPOGGIATO_SU_TERRENO_CONTROTERRA Then
            If Not Me.boolPorzioneInterrataAssente Then
                Xzstruter = Format(z, "#,##0.00")
                XzhStruTer = ParetePerimetraleControterra
                XdtStrTer = Format(U_ParetePerimetraleControterra, "#,##0.00")
            End If
        End If
        Dim Xd1StruTer As String = "-"
        Dim XdwStruTer As String = "-"
        If Me.Tipo = E_TIPO_PAVI.PIANO_INTERRATO_AMBIENTE_RISCALDATO_SOVRASTANTE_CON_SOLAIO Then Xd1StruTer = Format(Zh, "#,##0.00")
        If Me.Tipo <> E_TIPO_PAVI.PAVIMENTO_APPOGGIATO_SU_TERRENO_CONTROTERRA Then XdwStruTer = Format(dw, "#,##0.00")
        Dim XAeStruTer As String = "-"
        Dim Xbvanistruter As String = "-"
        Dim XlambTer As String = "-"
        Dim XlambIsol As String = "-"
        ' The four per-room values are shown only when boolRipartizioneUperAmbientiSingoli is set;
        ' two of them use three decimals instead of two.
        If Me.boolRipartizioneUperAmbientiSingoli Then
            XAeStruTer = Format(Ae, "#,##0.00")
            Xbvanistruter = Format(b, "#,##0.00")
            XlambTer = Format(Ube, "#,##0.000")
            XlambIsol = Format(Ubi, "#,##0.000")
        End If
        Dim XPavfterr As String = "-"
        If Me.TipoIsol <> E_TIPO_ISOLAMENTO.PAVIMENTO_NON_ISOLATO_O_UNIFORMEMENTE_ISOLATO Then XPavfterr = Format(Lambda_Isol, "#,##0.000")

        'parametri per pavimento intercapedine e piano intrrato non riscaldato
        ' spessore intercapedine 
        'protezione al vento: 0-protetta; 
        '1-media; #
        '2-esposta
        'Portata di ricambio d'aria 
        Dim XUfTerr As String = "-"
        Dim XPavgTerr As String = "-"
        ' Only the INTERCAPEDINE type shows Epsilon and a wind protection label; a ProtVento value
        ' not listed leaves "-".
        If Me.Tipo = E_TIPO_PAVI.PAVIMENTO_SU_SPAZIO_AREATO_INTERCAPEDINE Then
            XUfTerr = Format(Epsilon, "#,##0.00")
            Select Case ProtVento
                Case E_TIPO_PROTEZIONE_VENTO.PROTETTA
                    XPavgTerr = "Protetta (centro città)"
                Case E_TIPO_PROTEZIONE_VENTO.MEDIA
                    XPavgTerr = "Media (periferia)"
                Case E_TIPO_PROTEZIONE_VENTO.ESPOSTA
                    XPavgTerr = "Esposta (zone rurali)"
            End Select
        End If
        Dim XUgTerr As String = "-"
        Dim XPavwTerr As String = "-"
        Dim XUwTerr As String = "-"
        ' These three underground types fill the values that go to the UgTerr, PavwTerr and UwTerr
        ' columns.
        If Me.Tipo = E_TIPO_PAVI.PIANO_INTERRATO_NON_RISCALDATO _
            OrElse Me.Tipo = E_TIPO_PAVI.PIANO_INTERRATO_AMBIENTE_RISCALDATO_SOVRASTANTE_CON_SOLAIO _
            OrElse Me.Tipo = E_TIPO_PAVI.PIANO_INTERRATO_COSTITUITO_AMBIENTI_AFFIANCATI_RISCALDATI_E_NON Then
            XUgTerr = Format(n, "#,##0.00")
            XPavwTerr = Format(Volume, "#,##0.00")
            XUwTerr = Format(Uve, "#,##0.00")
        End If
        Dim XUwprTerr As String = "-"
        If Me.Tipo <> E_TIPO_PAVI.PAVIMENTO_APPOGGIATO_SU_TERRENO_CONTROTERRA Then XUwprTerr = Format(Ubw, "#,##0.00")
        Dim XEpsApert As String = "-"
        Dim XProtVento As String = "-"
        If Me.Tipo = E_TIPO_PAVI.PIANO_INTERRATO_COSTITUITO_AMBIENTI_AFFIANCATI_RISCALDATI_E_NON Then
            XEpsApert = Format(Ubr, "#,##0.00")
            XProtVento = Format(Ubnr, "#,##0.00")
        End If

        ' Numbers are formatted with the current culture's separators; "#,##0.000" turns 0.3456
        ' into 0.346, and "#,##0.00" turns 1234.5 into 1,234.50 under an English culture.
        objDataSet.Tables("Scheda_struttura").Rows.Add(New Object() _
                                                               {Nome,
        DaEnumAStringa_TIPO(),
        XTipoIsolPav,
        Format(Ub, "#,##0.000"),
        Format(1 / Ub, "#,##0.000"),
        XDistfaldat,
        Note,
        Format(P, "#,##0.00"),
        Format(A, "#,##0.00"),
        XPstruTer,
        Format(Bprimo, "#,##0.00"),
        XAstrutTer,
        XAstruTerRisc,
        XBstruTer,
        Xwstrutter,
        Xzstruter,
        Xd1StruTer,
        Format(dt_dg, "#,##0.00"),
        Format(dprimo, "#,##0.00"),
        XdwStruTer,
        XAeStruTer,
        Xbvanistruter,
        Format(Lambda_Terreno, "#,##0.000"),
        XPavfterr,
        XdnStruTer,
        XDStruTer,
        PavimentoControterra,
        Format(U_PavimentoControterra, "#,##0.00"),
        XhStruTer,
        XUSopraTerr,
        XzhStruTer,
        XdtStrTer,
        XUfTerr,
        XPavgTerr,
        XUgTerr,
        XPavwTerr,
        XUwTerr,
        Format(U0, "#,##0.00"),
        XUwprTerr,
        XEpsApert,
        XProtVento,
        Format(DPsi, "#,##0.00"),
        Format(Ubf, "#,##0.00"),
        XlambTer,
        XlambIsol, XX})

        ' The first merge fills the Scheda_struttura group from the single row built above.
        wordDocument.MailMerge.ExecuteNestedGroup(objDataSet, objFieldCol)

        ' '******************************************


        'DATI VERIFICA TRASMITTANZA
        '******************************************

        objDataSet = New DataSet
        ' A new DataSet is used for the second group; objFieldCol is reused after being cleared.
        objDataSet.Tables.Add("Verifica_trasmittanza")

        objDataSet.Tables("Verifica_trasmittanza").Columns.Add("ComStrVer", GetType(String))
        objDataSet.Tables("Verifica_trasmittanza").Columns.Add("ZonaStrVer", GetType(String))
        objDataSet.Tables("Verifica_trasmittanza").Columns.Add("TrasmStrutt", GetType(String))
        objDataSet.Tables("Verifica_trasmittanza").Columns.Add("UlimStr", GetType(String))
        objDataSet.Tables("Verifica_trasmittanza").Columns.Add("EsitoVerStr", GetType(String))
        objDataSet.Tables("Verifica_trasmittanza").Columns.Add("Riferimento", GetType(String))

        objFieldCol.Clear()
        objTableCol = New DictionaryEntry("Verifica_trasmittanza", String.Empty)
        objFieldCol.Add(objTableCol)

        ' In certifier mode, or when siTrasm is False, no row is added, so the group is removed
        ' because RemoveEmptyGroup is True.
        If Not VisualizzaComeCERTIFICATORE Then

            If siTrasm Then

                Dim Xlim As String = Format(Ulimite(), "#,##0.000")
                Dim XEsitoStrut As String = "-"
                ' The test is strict, so a value equal to the limit passes: Ub 0.300 against a
                ' limit of 0.300 gives OK, while 0.301 gives NO. Ulimite() is evaluated twice
                ' here.
                If Ub > Ulimite() Then
                    XEsitoStrut = "NO"
                Else
                    XEsitoStrut = "OK"
                End If

                Dim xRiferimento As String

                ' SuperBonus projects get a fixed reference text; otherwise the text is looked up
                ' from the project's Limiti and passed through controlloStringaDaRegistrare with
                ' False.
                If progettoCorrente.SuperBonus Then
                    xRiferimento = "Decreto Requisiti Tecnici D.I. 06/08/2020 – Allegato E"
                Else
                    xRiferimento = ControlliStringhe.controlloStringaDaRegistrare(LimitiENormative.GETTesto_DaNomeXML(progettoCorrente.Limiti), False)
                End If


                objDataSet.Tables("Verifica_trasmittanza").Rows.Add(New Object() _
                                                                        {
                                                                        progettoCorrente.Comune,
                                                                        Comune.DaIndexAZona(Me.IndiceZona_Struttura),
                                                                        Format(Ub, "#,##0.000"),
                                                                        Xlim,
                                                                        XEsitoStrut,
                                                                        xRiferimento})

            End If

        End If

        ' The second merge runs even when the table has no rows; the merge settings then remove
        ' the empty group.
        wordDocument.MailMerge.ExecuteNestedGroup(objDataSet, objFieldCol)

        ' '******************************************

        If NomeFileFinale = "" Then
            ' For example, Id 7 gives PavimentoSuTerreno_7 plus the DOC extension in folderTemp,
            ' which matches the pattern AllegaTuttiUtilizzati deletes on its next run.
            NomeFileFinale = Path.Combine(folderTemp, "PavimentoSuTerreno_" & CStr(Me.Id) & GestoreTxtControl.puntoESTENSIONE_DOC)
        End If


        ' Saving, then closing the document, happens before the picture is disposed, so the image
        ' is still valid when the document is written.
        wordDocument.Save(NomeFileFinale)
        wordDocument.Close()
        ' XX can be Nothing when neither the archive image nor a stock GIF was found, hence the
        ' check before disposing.
        If XX IsNot Nothing Then XX.Dispose()

    End Sub

End Class


End Namespace

' Moves per-structure extra data for the SACECertificato2016 instance between the project and a
' flat list of APE_StrutturaSACE rows, and starts CENED results from an HTML APE instance.
' compilaDatiExtraStruttureER walks the project structures that have entries in either dispersion
' collection. For each it builds a row with a category in TAG1 (1 serramenti, 2 opache verticali,
' 3 opache coperture, 4 opache basamento), a key in TAG2, an option list, and any choice and extra
' text already stored in the instance's dictionaries. aggiornaDatiExtraStruttureER reads such rows
' back into those eight dictionaries, using the same category and key scheme, so a row built by
' one is found again by the other. pulisciAnagrafica strips spaces from cf and piva.
Imports Termolog.Calcoli
Imports Termolog.CENED20
Imports Termolog.Archivi
Imports Termolog.Archivi.Elementi
Imports Termolog.Strumenti
Imports Termolog.Sistemi

Namespace Elementi
Partial Public Class Attestato

    ''' <summary>
    ''' Removes every plain space character, but not tabs, from cf and piva; for example "AB 12 34"
    ''' becomes "AB1234". Each field is reassigned because String.Replace returns a new string
    ''' rather than changing the old one.
    ''' </summary>
    Private Sub pulisciAnagrafica(ByRef anagTmp As clAnagrafica)

        anagTmp.cf = anagTmp.cf.Replace(" ", "")
        anagTmp.piva = anagTmp.piva.Replace(" ", "")

    End Sub
    ''' <summary>
    ''' Rebuilds the eight dictionaries from the rows. TAG1 picks the dictionary pair and TAG2 is
    ''' the key. TEXT2 goes into the plain dictionary and TEXT3 into the matching Altro one. Rows
    ''' whose TAG1 is not 1 to 4 are ignored. Dictionary.Add throws on a key already present, so
    ''' each TAG2 must be unique within one TAG1.
    ''' </summary>
    Private Sub aggiornaDatiExtraStruttureER(ByRef istanzaSACE_2016 As SACECertificato2016, TabellaStruttureSACE As List(Of APE_StrutturaSACE))
        ' No table (the structures could not be read) keeps the earlier choices.
        If TabellaStruttureSACE Is Nothing Then Exit Sub

        ' Clearing runs only after the Nothing check. A real table therefore replaces every
        ' earlier choice, and entries for structures missing from the table are dropped rather
        ' than kept.
        istanzaSACE_2016.IDComboSerramenti.Clear()
        istanzaSACE_2016.IDComboOpacheVerticali.Clear()

        istanzaSACE_2016.IDComboOpacheCoperture.Clear()
        istanzaSACE_2016.IDComboOpacheBasamento.Clear()


        istanzaSACE_2016.IDComboSerramentiAltro.Clear()
        istanzaSACE_2016.IDComboOpacheVerticaliAltro.Clear()

        istanzaSACE_2016.IDComboOpacheCopertureAltro.Clear()
        istanzaSACE_2016.IDComboOpacheBasamentoAltro.Clear()


        ' As a worked row: TAG1 = 3 and TAG2 = 100007 store TEXT2 as
        ' IDComboOpacheCoperture(100007) and TEXT3 as IDComboOpacheCopertureAltro(100007).
        ' compilaDatiExtraStruttureER reads these back when it meets the same key.
        For i = 0 To TabellaStruttureSACE.Count - 1

            Select Case TabellaStruttureSACE(i).TAG1
                Case 1
                    ' combo serramenti
                    istanzaSACE_2016.IDComboSerramenti.Add(TabellaStruttureSACE(i).TAG2, TabellaStruttureSACE(i).TEXT2)
                    istanzaSACE_2016.IDComboSerramentiAltro.Add(CInt(TabellaStruttureSACE(i).TAG2), TabellaStruttureSACE(i).TEXT3)
                Case 2
                    ' combo opache verticali
                    istanzaSACE_2016.IDComboOpacheVerticali.Add(CInt(TabellaStruttureSACE(i).TAG2), TabellaStruttureSACE(i).TEXT2)
                    istanzaSACE_2016.IDComboOpacheVerticaliAltro.Add(CInt(TabellaStruttureSACE(i).TAG2), TabellaStruttureSACE(i).TEXT3)
                Case 3
                    ' combo opache coperture
                    istanzaSACE_2016.IDComboOpacheCoperture.Add(CInt(TabellaStruttureSACE(i).TAG2), TabellaStruttureSACE(i).TEXT2)
                    istanzaSACE_2016.IDComboOpacheCopertureAltro.Add(CInt(TabellaStruttureSACE(i).TAG2), TabellaStruttureSACE(i).TEXT3)
                Case 4


                    istanzaSACE_2016.IDComboOpacheBasamento.Add(CInt(TabellaStruttureSACE(i).TAG2), TabellaStruttureSACE(i).TEXT2)
                    istanzaSACE_2016.IDComboOpacheBasamentoAltro.Add(CInt(TabellaStruttureSACE(i).TAG2), TabellaStruttureSACE(i).TEXT3)
            End Select
        Next
    End Sub
    ''' <summary>
    ''' Produces window rows first, then opaque, precalculated and ground rows, each group in
    ''' project order. Each row holds the category in TAG1, the structure name in TEXT1, the key in
    ''' TAG2 and the option list in SCELTE2. It also holds TEXT2 and TEXT3 copied from the
    ''' dictionaries when the key is already present there.
    ''' </summary>
    Private Function compilaDatiExtraStruttureER(istanzaSACE_2016 As SACECertificato2016) As List(Of APE_StrutturaSACE)
        ' Any failing statement is skipped and execution continues with the next one. Without an
        ' open database it returns Nothing, so the saved choices are not written back empty.
        On Error Resume Next
        Dim struttureSACE As New List(Of APE_StrutturaSACE)
        Dim strutturaSACE As APE_StrutturaSACE


        ' Each option list is built once and the same instance is assigned to every row of its
        ' category. Changing the contents of one row's SCELTE2 therefore changes it for all rows
        ' of that category. Every list starts with "Altro".
        Dim sceltea As New List(Of String)
        Dim sceltevert As New List(Of String)
        Dim sceltecop As New List(Of String)
        Dim sceltebas As New List(Of String)

        sceltea.Add("Altro")
        sceltea.Add("Metallo + vetrosingolo")
        sceltea.Add("Metallo + vetrocamera")
        sceltea.Add("Metallo Taglio Termico + vetrocamera")
        sceltea.Add("Metallo Taglio Termico + vetrobassoemissivo")
        sceltea.Add("Legno + vetrosingolo")
        sceltea.Add("Legno + vetrocamera")
        sceltea.Add("Legno + vetrobassoemissivo")
        sceltea.Add("PVC + vetrosingolo")
        sceltea.Add("PVC + vetrocamera")
        sceltea.Add("PVC + vetrobassoemissivo")

        sceltevert.Add("Altro")
        sceltevert.Add("Struttura prefabbricata ")
        sceltevert.Add("Pannelli sandwich")
        sceltevert.Add("Muratura in mattoni pieni")
        sceltevert.Add("Muratura in mattoni semipieni o tufo")
        sceltevert.Add("Muratura in blocchi forati")
        sceltevert.Add("Muratura con intercapedine d'aria non ventilata")
        sceltevert.Add("Muratura con isolamento termico")

        sceltecop.Add("Altro")
        sceltecop.Add("Solaio in laterocemento")
        sceltecop.Add("Tetto in legno")
        sceltecop.Add("Tetto ventilato")
        sceltecop.Add("Struttura prefabbricata")
        sceltecop.Add("Verso ambiente riscaldato")

        sceltebas.Add("Altro")
        sceltebas.Add("Solaio in laterocemento")
        sceltebas.Add("Struttura prefabbricata")
        sceltebas.Add("Verso ambiente riscaldato")
        sceltebas.Add("Solaio in cemento")

        ' Only the two dispersion collections are read from this database. The loops that follow
        ' work from those collections and from ClGlobal.prog in memory.
        Dim cnDB As System.Data.SqlServerCe.SqlCeConnection = termolog.Archivi.clHelperDBSqlCE.getConnection(Strumenti.Programma.Nome_dbRelazioneCorrente(ClGlobal.folderTemp))
        If cnDB Is Nothing OrElse cnDB.State <> ConnectionState.Open Then Return Nothing

        ' Two collections are kept apart: one is filled by RetrieveFromDB_TutteLeDispersioni and
        ' the other by RetrieveFromDB_TutteLeDispersioniNon. A structure is kept when either one
        ' has entries for it.
        Dim gdCollectionDispersioniRiscaldato As New Termolog.Archivi.Edificio.clCollezioneDispersioni_11300(ClGlobal.prog, ClGlobal.folderTemp)
        gdCollectionDispersioniRiscaldato.RetrieveFromDB_TutteLeDispersioni(cnDB)

        Dim gdCollectionDispersioniNonRiscaldato As New Termolog.Archivi.Edificio.clCollezioneDispersioni_11300(ClGlobal.prog, ClGlobal.folderTemp)
        gdCollectionDispersioniNonRiscaldato.RetrieveFromDB_TutteLeDispersioniNon(cnDB)

        ' Because of On Error Resume Next, an error raised inside either retrieval call does not
        ' stop execution before this Close.
        cnDB.Close()

        Dim ix As Integer
        Dim n As Integer

        ' The first pass emits only FINESTRA structures, which places all window rows ahead of the
        ' others. gb_Strutture is read from index 1 up to and including gb_numStrutture.
        For n = 1 To ClGlobal.prog.IstanzaProprieta.gb_numStrutture
            ' The structure id is the base key. Windows and ordinary opaque structures use it
            ' unchanged.
            ix = CType(ClGlobal.prog.IstanzaProprieta.gb_Strutture(n).id, Integer)


            Select Case ClGlobal.prog.IstanzaProprieta.gb_Strutture(n).Tipo

                Case clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA

                    ' A window is skipped when neither collection returns anything for its id as
                    ' FINESTRA.
                    If (gdCollectionDispersioniRiscaldato.GetDispersioniStruttura(ix, clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA).Count = 0 AndAlso gdCollectionDispersioniNonRiscaldato.GetDispersioniStruttura(ix, clProprietaProgetto.E_TIPO_STRUTTURA.FINESTRA).Count = 0) Then
                        Continue For
                    End If

                    ' combo serramenti
                    strutturaSACE = New APE_StrutturaSACE
                    strutturaSACE.TAG1 = 1
                    strutturaSACE.TEXT1 = ClGlobal.prog.IstanzaProprieta.gb_Strutture(n).Nome
                    ' For windows TAG2 is the raw id, the same key that
                    ' aggiornaDatiExtraStruttureER uses for IDComboSerramenti and
                    ' IDComboSerramentiAltro.
                    strutturaSACE.TAG2 = ix
                    strutturaSACE.SCELTE2 = sceltea
                    ' TEXT2 and TEXT3 are set only when the key exists. Otherwise they keep
                    ' whatever a new APE_StrutturaSACE starts with.
                    If istanzaSACE_2016.IDComboSerramenti.ContainsKey(ix) = True Then strutturaSACE.TEXT2 = istanzaSACE_2016.IDComboSerramenti(ix)
                    If istanzaSACE_2016.IDComboSerramentiAltro.ContainsKey(ix) = True Then strutturaSACE.TEXT3 = istanzaSACE_2016.IDComboSerramentiAltro(ix)
                    struttureSACE.Add(strutturaSACE)

            End Select
        Next
        ' The second pass covers the other kinds. Its filter uses the structure's own Tipo. Window
        ' structures pass this filter but match no case below, so they never get a second row.
        For n = 1 To ClGlobal.prog.IstanzaProprieta.gb_numStrutture
            ix = CType(ClGlobal.prog.IstanzaProprieta.gb_Strutture(n).id, Integer)

            If (gdCollectionDispersioniRiscaldato.GetDispersioniStruttura(ix, ClGlobal.prog.IstanzaProprieta.gb_Strutture(n).Tipo).Count = 0 AndAlso gdCollectionDispersioniNonRiscaldato.GetDispersioniStruttura(ix, ClGlobal.prog.IstanzaProprieta.gb_Strutture(n).Tipo).Count = 0) Then
                Continue For
            End If


            Select Case ClGlobal.prog.IstanzaProprieta.gb_Strutture(n).Tipo

                ' These two kinds are split by TipoOpaca. parete, pavimento and E_CASSONETTO go to
                ' TAG1 2. E_COPERTURA and E_SOFFITTO go to TAG1 3. E_PAVIMENTO goes to TAG1 4. Any
                ' other TipoOpaca adds no row.
                Case clProprietaProgetto.E_TIPO_STRUTTURA.parete_esterna, clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_OPACA

                    Select Case ClGlobal.prog.IstanzaProprieta.gb_Strutture(n).TipoOpaca
                        Case clProprietaProgetto.E_TIPO_OPACA.pavimento
                            strutturaSACE = New APE_StrutturaSACE
                            strutturaSACE.TAG1 = 2
                            strutturaSACE.TEXT1 = ClGlobal.prog.IstanzaProprieta.gb_Strutture(n).Nome
                            strutturaSACE.TAG2 = ix
                            strutturaSACE.SCELTE2 = sceltevert
                            If istanzaSACE_2016.IDComboOpacheVerticali.ContainsKey(ix) = True Then strutturaSACE.TEXT2 = istanzaSACE_2016.IDComboOpacheVerticali(ix)
                            If istanzaSACE_2016.IDComboOpacheVerticaliAltro.ContainsKey(ix) = True Then strutturaSACE.TEXT3 = istanzaSACE_2016.IDComboOpacheVerticaliAltro(ix)
                            struttureSACE.Add(strutturaSACE)
                        Case clProprietaProgetto.E_TIPO_OPACA.E_COPERTURA, clProprietaProgetto.E_TIPO_OPACA.E_SOFFITTO
                            strutturaSACE = New APE_StrutturaSACE
                            strutturaSACE.TAG1 = 3
                            strutturaSACE.TEXT1 = ClGlobal.prog.IstanzaProprieta.gb_Strutture(n).Nome
                            strutturaSACE.TAG2 = ix
                            strutturaSACE.SCELTE2 = sceltecop
                            If istanzaSACE_2016.IDComboOpacheCoperture.ContainsKey(ix) = True Then strutturaSACE.TEXT2 = istanzaSACE_2016.IDComboOpacheCoperture(ix)
                            If istanzaSACE_2016.IDComboOpacheCopertureAltro.ContainsKey(ix) = True Then strutturaSACE.TEXT3 = istanzaSACE_2016.IDComboOpacheCopertureAltro(ix)
                            struttureSACE.Add(strutturaSACE)
                        Case clProprietaProgetto.E_TIPO_OPACA.parete
                            strutturaSACE = New APE_StrutturaSACE
                            strutturaSACE.TAG1 = 2
                            strutturaSACE.TEXT1 = ClGlobal.prog.IstanzaProprieta.gb_Strutture(n).Nome
                            strutturaSACE.TAG2 = ix
                            strutturaSACE.SCELTE2 = sceltevert
                            If istanzaSACE_2016.IDComboOpacheVerticali.ContainsKey(ix) = True Then strutturaSACE.TEXT2 = istanzaSACE_2016.IDComboOpacheVerticali(ix)
                            If istanzaSACE_2016.IDComboOpacheVerticaliAltro.ContainsKey(ix) = True Then strutturaSACE.TEXT3 = istanzaSACE_2016.IDComboOpacheVerticaliAltro(ix)
                            struttureSACE.Add(strutturaSACE)
                        Case clProprietaProgetto.E_TIPO_OPACA.E_PAVIMENTO

                            strutturaSACE = New APE_StrutturaSACE
                            strutturaSACE.TAG1 = 4
                            strutturaSACE.TEXT1 = ClGlobal.prog.IstanzaProprieta.gb_Strutture(n).Nome
                            strutturaSACE.TAG2 = ix
                            strutturaSACE.SCELTE2 = sceltebas
                            If istanzaSACE_2016.IDComboOpacheBasamento.ContainsKey(ix) = True Then strutturaSACE.TEXT2 = istanzaSACE_2016.IDComboOpacheBasamento(ix)
                            If istanzaSACE_2016.IDComboOpacheBasamentoAltro.ContainsKey(ix) = True Then strutturaSACE.TEXT3 = istanzaSACE_2016.IDComboOpacheBasamentoAltro(ix)
                            struttureSACE.Add(strutturaSACE)
                        Case clProprietaProgetto.E_TIPO_OPACA.E_CASSONETTO
                            strutturaSACE = New APE_StrutturaSACE
                            strutturaSACE.TAG1 = 2
                            strutturaSACE.TEXT1 = ClGlobal.prog.IstanzaProprieta.gb_Strutture(n).Nome
                            strutturaSACE.TAG2 = ix
                            strutturaSACE.SCELTE2 = sceltevert
                            If istanzaSACE_2016.IDComboOpacheVerticali.ContainsKey(ix) = True Then strutturaSACE.TEXT2 = istanzaSACE_2016.IDComboOpacheVerticali(ix)
                            If istanzaSACE_2016.IDComboOpacheVerticaliAltro.ContainsKey(ix) = True Then strutturaSACE.TEXT3 = istanzaSACE_2016.IDComboOpacheVerticaliAltro(ix)
                            struttureSACE.Add(strutturaSACE)
                    End Select

                ' Precalculated structures share the same dictionaries as ordinary ones, so their
                ' keys are shifted by 100000. For example, id 7 gives key 100007, which stays
                ' apart from an ordinary structure with id 7 as long as ids are below 100000.
                Case clProprietaProgetto.E_TIPO_STRUTTURA.STRUTTURA_PRECALCOLATA

                    ' E_PARETE, parete and E_CASSONETTO go to TAG1 2; soffitto and copertura go to
                    ' 3; E_PAVIMENTO goes to 4. Any other TipoPrecalcolata adds no row.
                    Select Case ClGlobal.prog.IstanzaProprieta.gb_Strutture(n).TipoPrecalcolata
                        Case clProprietaProgetto.E_TIPO_PRECALCOLATA.E_PARETE
                            strutturaSACE = New APE_StrutturaSACE
                            strutturaSACE.TAG1 = 2
                            strutturaSACE.TEXT1 = ClGlobal.prog.IstanzaProprieta.gb_Strutture(n).Nome
                            strutturaSACE.TAG2 = ix + 100000
                            strutturaSACE.SCELTE2 = sceltevert
                            If istanzaSACE_2016.IDComboOpacheVerticali.ContainsKey(ix + 100000) = True Then strutturaSACE.TEXT2 = istanzaSACE_2016.IDComboOpacheVerticali(ix + 100000)
                            If istanzaSACE_2016.IDComboOpacheVerticaliAltro.ContainsKey(ix + 100000) = True Then strutturaSACE.TEXT3 = istanzaSACE_2016.IDComboOpacheVerticaliAltro(ix + 100000)
                            struttureSACE.Add(strutturaSACE)
                        Case clProprietaProgetto.E_TIPO_PRECALCOLATA.soffitto, clProprietaProgetto.E_TIPO_PRECALCOLATA.copertura
                            strutturaSACE = New APE_StrutturaSACE
                            strutturaSACE.TAG1 = 3
                            strutturaSACE.TEXT1 = ClGlobal.prog.IstanzaProprieta.gb_Strutture(n).Nome
                            strutturaSACE.TAG2 = ix + 100000
                            strutturaSACE.SCELTE2 = sceltecop
                            If istanzaSACE_2016.IDComboOpacheCoperture.ContainsKey(ix + 100000) = True Then strutturaSACE.TEXT2 = istanzaSACE_2016.IDComboOpacheCoperture(ix + 100000)
                            If istanzaSACE_2016.IDComboOpacheCopertureAltro.ContainsKey(ix + 100000) = True Then strutturaSACE.TEXT3 = istanzaSACE_2016.IDComboOpacheCopertureAltro(ix + 100000)
                            struttureSACE.Add(strutturaSACE)

                        Case clProprietaProgetto.E_TIPO_PRECALCOLATA.parete

                            strutturaSACE = New APE_StrutturaSACE
                            strutturaSACE.TAG1 = 2
                            strutturaSACE.TEXT1 = ClGlobal.prog.IstanzaProprieta.gb_Strutture(n).Nome
                            strutturaSACE.TAG2 = ix + 100000
                            strutturaSACE.SCELTE2 = sceltevert
                            If istanzaSACE_2016.IDComboOpacheVerticali.ContainsKey(ix + 100000) = True Then strutturaSACE.TEXT2 = istanzaSACE_2016.IDComboOpacheVerticali(ix + 100000)
                            If istanzaSACE_2016.IDComboOpacheVerticaliAltro.ContainsKey(ix + 100000) = True Then strutturaSACE.TEXT3 = istanzaSACE_2016.IDComboOpacheVerticaliAltro(ix + 100000)
                            struttureSACE.Add(strutturaSACE)

                        Case clProprietaProgetto.E_TIPO_PRECALCOLATA.E_PAVIMENTO

                            strutturaSACE = New APE_StrutturaSACE
                            strutturaSACE.TAG1 = 4
                            strutturaSACE.TEXT1 = ClGlobal.prog.IstanzaProprieta.gb_Strutture(n).Nome
                            strutturaSACE.TAG2 = ix + 100000
                            strutturaSACE.SCELTE2 = sceltebas
                            If istanzaSACE_2016.IDComboOpacheBasamento.ContainsKey(ix + 100000) = True Then strutturaSACE.TEXT2 = istanzaSACE_2016.IDComboOpacheBasamento(ix + 100000)
                            If istanzaSACE_2016.IDComboOpacheBasamentoAltro.ContainsKey(ix + 100000) = True Then strutturaSACE.TEXT3 = istanzaSACE_2016.IDComboOpacheBasamentoAltro(ix + 100000)
                            struttureSACE.Add(strutturaSACE)
                        Case clProprietaProgetto.E_TIPO_PRECALCOLATA.E_CASSONETTO
                            strutturaSACE = New APE_StrutturaSACE
                            strutturaSACE.TAG1 = 2
                            strutturaSACE.TEXT1 = ClGlobal.prog.IstanzaProprieta.gb_Strutture(n).Nome
                            strutturaSACE.TAG2 = ix + 100000
                            strutturaSACE.SCELTE2 = sceltevert
                            If istanzaSACE_2016.IDComboOpacheVerticali.ContainsKey(ix + 100000) = True Then strutturaSACE.TEXT2 = istanzaSACE_2016.IDComboOpacheVerticali(ix + 100000)
                            If istanzaSACE_2016.IDComboOpacheVerticaliAltro.ContainsKey(ix + 100000) = True Then strutturaSACE.TEXT3 = istanzaSACE_2016.IDComboOpacheVerticaliAltro(ix + 100000)
                            struttureSACE.Add(strutturaSACE)
                    End Select

                ' Structures toward the ground always go to TAG1 4 with a 500000 offset. For
                ' example, id 7 gives 500007, which is distinct in IDComboOpacheBasamento from
                ' both 7 and 100007 while ids stay below 100000.
                Case clProprietaProgetto.E_TIPO_STRUTTURA.STRU_VS_TERRENO
                    strutturaSACE = New APE_StrutturaSACE
                    strutturaSACE.TAG1 = 4
                    strutturaSACE.TEXT1 = ClGlobal.prog.IstanzaProprieta.gb_Strutture(n).Nome
                    strutturaSACE.TAG2 = ix + 500000
                    strutturaSACE.SCELTE2 = sceltebas
                    If istanzaSACE_2016.IDComboOpacheBasamento.ContainsKey(ix + 500000) = True Then strutturaSACE.TEXT2 = istanzaSACE_2016.IDComboOpacheBasamento(ix + 500000)
                    If istanzaSACE_2016.IDComboOpacheBasamentoAltro.ContainsKey(ix + 500000) = True Then strutturaSACE.TEXT3 = istanzaSACE_2016.IDComboOpacheBasamentoAltro(ix + 500000)
                    struttureSACE.Add(strutturaSACE)


            End Select


        Next
        ' The list can be empty when no structure has dispersion entries. That case differs from
        ' the Nothing returned when no database is open: aggiornaDatiExtraStruttureER clears
        ' everything for an empty list but keeps everything for Nothing.
        Return struttureSACE
    End Function

    ''' <summary>
    ''' Fetches the latest GUID from ClCENED_Plus_2_0 and sets interoEdificio from it. It then
    ''' passes istanzaAPE and DatiGenerali on to daIstanzaAPEHtmlARisultati with False as the third
    ''' argument. DatiGenerali is passed ByRef, so any replacement made there reaches the caller.
    ''' </summary>
    Public Sub daIstanzaAPEHtmlARisultatiCENED(istanzaAPE As clApeHtml, ByRef DatiGenerali As DatiGeneraliPerStampa)
        GUID = ClCENED_Plus_2_0.GetLastGUID()
        ' The first = assigns and the others compare. interoEdificio becomes True when GUID equals
        ' "" or equals ClGlobal.edificio.GUID, and False otherwise.
        interoEdificio = GUID = "" OrElse (GUID = ClGlobal.edificio.GUID)
        daIstanzaAPEHtmlARisultati(istanzaAPE, DatiGenerali, False)
    End Sub


End Class

End Namespace

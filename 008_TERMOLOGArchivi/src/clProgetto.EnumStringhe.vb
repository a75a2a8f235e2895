' Project enumerations for certificate and building data, each paired with helpers that turn a
' value into display text (from My.Resources or literal Italian strings) and, for some, back
' again. It also holds an albedo coefficient table, the default project XML file name and a
' routine that seeds Glaser boundary conditions into the current report database. A string-to-enum
' helper only matches the exact text its enum-to-string partner returns, so changing a resource or
' literal on one side breaks the round trip for that value. Most helpers run under On Error Resume
' Next and have no Case Else, so an unmatched input yields Nothing or the enum's zero value rather
' than an exception. Every method and property is Shared and there are no fields, so callers need
' no instance and no call order.
Imports System.IO
Imports System.Xml.Serialization
Imports System.ComponentModel
Imports TERMOLOG.Archivi.Elementi

Partial Public Class clProgetto

    ''' <summary>
    ''' Values run 1 to 8. Only 1 to 4 have a text mapping in the two converters below, so 5 to 8
    ''' never survive a round trip through text.
    ''' </summary>
    Public Enum E_TIPOLOGIA_CERTIFICAZIONE
        Ente_OrganismoPubblico = 1
        TecnicoAbilitato = 2
        EnergyManager = 3
        Organismo_Societa = 4
        ' named by 021's general-data panel (ctrHOME_DatiGenerali)
        Certificatore_ESCO = 5
        ' used by frmAPE2015_EsportaXML.vb
        Certificazione_APE_Advanced = 6
        Certificazione_APE_Standard = 7
        Certificazione_SUPERBONUS_110 = 8
    End Enum

    ''' <summary>
    ''' Maps the enum to localized resource text. Values 5 to 8 match no Case, so the function
    ''' returns Nothing for them.
    ''' </summary>
    Public Shared Function DaEnumAString_TIPOLOGIA_CERTIFICAZIONE(ByVal E As E_TIPOLOGIA_CERTIFICAZIONE) As String
        On Error Resume Next

        ' The On Error handler swallows any resource lookup failure, which also leaves the result
        ' as Nothing.
        Select Case E
            Case E_TIPOLOGIA_CERTIFICAZIONE.Ente_OrganismoPubblico
                DaEnumAString_TIPOLOGIA_CERTIFICAZIONE = My.Resources.Ente_Organismo_pubblico
            Case E_TIPOLOGIA_CERTIFICAZIONE.TecnicoAbilitato
                DaEnumAString_TIPOLOGIA_CERTIFICAZIONE = My.Resources.Tecnico_abilitato
            Case E_TIPOLOGIA_CERTIFICAZIONE.EnergyManager
                DaEnumAString_TIPOLOGIA_CERTIFICAZIONE = My.Resources.Energy_manager
            Case E_TIPOLOGIA_CERTIFICAZIONE.Organismo_Societa
                DaEnumAString_TIPOLOGIA_CERTIFICAZIONE = My.Resources.Organismo_Società
        End Select

    End Function

    ''' <summary>
    ''' Inverse of the function above, keyed on the same four resource strings, so each mapped value
    ''' round-trips exactly.
    ''' </summary>
    Public Shared Function DaStringAEnum_TIPOLOGIA_CERTIFICAZIONE(ByVal E As String) As E_TIPOLOGIA_CERTIFICAZIONE
        On Error Resume Next

        ' Select Case compares each Case string in order. Text that matches none, including
        ' Nothing, returns 0, which is not a member of E_TIPOLOGIA_CERTIFICAZIONE because its
        ' values start at 1.
        Select Case E
            Case My.Resources.Ente_Organismo_pubblico
                DaStringAEnum_TIPOLOGIA_CERTIFICAZIONE = E_TIPOLOGIA_CERTIFICAZIONE.Ente_OrganismoPubblico
            Case My.Resources.Tecnico_abilitato
                DaStringAEnum_TIPOLOGIA_CERTIFICAZIONE = E_TIPOLOGIA_CERTIFICAZIONE.TecnicoAbilitato
            Case My.Resources.Energy_manager
                DaStringAEnum_TIPOLOGIA_CERTIFICAZIONE = E_TIPOLOGIA_CERTIFICAZIONE.EnergyManager
            Case My.Resources.Organismo_Società
                DaStringAEnum_TIPOLOGIA_CERTIFICAZIONE = E_TIPOLOGIA_CERTIFICAZIONE.Organismo_Societa
        End Select

    End Function

    ''' <summary>
    ''' The explicit numbers do not follow declaration order: Ampliamento_in_deroga is 4 though
    ''' listed after Locazione = 6. Any code that depends on the numbers must use these values, not
    ''' member positions. Values 11 to 14 have no text mapping in either converter below.
    ''' </summary>
    Public Enum E_MOTIVAZIONE_RILASCIO
        Nuova_costruzione = 1
        Ristrutturazione_edilizia = 2
        Riqualificazione_energetica = 3
        Passaggio_di_proprieta = 5
        Locazione = 6
        Ampliamento_in_deroga = 4
        Modifica_delle_prestazioni_energetiche = 7
        Situazione_ante_operam = 8
        Altro = 9
        Ristrutturazione_importante = 10
        ' named by 021's general-data panel (ctrHOME_DatiGenerali)
        EFFICIENZA_ENERGETICA_AI_SENSI_DEL_D_LGS_S_M_EE_NELLE_COMPRAVENDITE_E_LOCAZIONI_DI_EDIFICI_O_UNITA_IMMOBILIARI_L_90_ = 11
        ACCESSO_INCENTIVI_STATALI__CONTO_TERMICO__DECRETO_INTERMINISTERIALE_16_02_2016_E_S_M_EE_ = 12
        SUPERBONUS_110_Articolo119_DecretoRilancio_mod = 13
        D_LGS_311_2006 = 14
    End Enum

    ''' <summary>
    ''' Turns free text into a release reason by comparing it, in lower case, with each resource
    ''' string in lower case. For example, an input that differs from My.Resources.Locazione only in
    ''' capitals still returns Locazione (6).
    ''' </summary>
    Public Shared Function MotivazioneRilascio_DaStringAEnum(ByVal MotivoRilascio As String) As E_MOTIVAZIONE_RILASCIO
        On Error Resume Next

        ' ToLower uses the current culture on both sides. Text that matches no Case leaves the
        ' result at 0, and no E_MOTIVAZIONE_RILASCIO member has the value 0.
        Select Case MotivoRilascio.ToLower
            Case My.Resources.Nuova_costruzione.ToLower
                MotivazioneRilascio_DaStringAEnum = E_MOTIVAZIONE_RILASCIO.Nuova_costruzione
            Case My.Resources.Ristrutturazione_edilizia.ToLower
                MotivazioneRilascio_DaStringAEnum = E_MOTIVAZIONE_RILASCIO.Ristrutturazione_edilizia
            Case My.Resources.Riqualificazione_energetica.ToLower
                MotivazioneRilascio_DaStringAEnum = E_MOTIVAZIONE_RILASCIO.Riqualificazione_energetica
            Case My.Resources.Passaggio_di_proprieta.ToLower
                MotivazioneRilascio_DaStringAEnum = E_MOTIVAZIONE_RILASCIO.Passaggio_di_proprieta
            Case My.Resources.Locazione.ToLower
                MotivazioneRilascio_DaStringAEnum = E_MOTIVAZIONE_RILASCIO.Locazione
            ' Ampliamento_in_deroga is the one case whose resource name differs from the member
            ' name. The partner function uses the same resource, so the pair stays symmetric.
            Case My.Resources.E_4_1_Ampliamento_in_deroga.ToLower
                MotivazioneRilascio_DaStringAEnum = E_MOTIVAZIONE_RILASCIO.Ampliamento_in_deroga
            Case My.Resources.Modifica_delle_prestazioni_energetiche.ToLower
                MotivazioneRilascio_DaStringAEnum = E_MOTIVAZIONE_RILASCIO.Modifica_delle_prestazioni_energetiche
            Case My.Resources.Situazione_ante_operam.ToLower
                MotivazioneRilascio_DaStringAEnum = E_MOTIVAZIONE_RILASCIO.Situazione_ante_operam
            Case My.Resources.Altro.ToLower
                MotivazioneRilascio_DaStringAEnum = E_MOTIVAZIONE_RILASCIO.Altro
            Case My.Resources.Ristrutturazione_importante.ToLower
                MotivazioneRilascio_DaStringAEnum = E_MOTIVAZIONE_RILASCIO.Ristrutturazione_importante
        End Select

    End Function

    ''' <summary>
    ''' Inverse of MotivazioneRilascio_DaStringAEnum for values 1 to 10. It returns the resource
    ''' text with its original capitals, and values 11 to 14 return Nothing.
    ''' </summary>
    Public Shared Function MotivazioneRilascio_DaEnumAString(ByVal MotivoRilascio As E_MOTIVAZIONE_RILASCIO) As String
        On Error Resume Next

        Select Case MotivoRilascio
            Case E_MOTIVAZIONE_RILASCIO.Nuova_costruzione
                MotivazioneRilascio_DaEnumAString = My.Resources.Nuova_costruzione
            Case E_MOTIVAZIONE_RILASCIO.Ristrutturazione_edilizia
                MotivazioneRilascio_DaEnumAString = My.Resources.Ristrutturazione_edilizia
            Case E_MOTIVAZIONE_RILASCIO.Riqualificazione_energetica
                MotivazioneRilascio_DaEnumAString = My.Resources.Riqualificazione_energetica
            Case E_MOTIVAZIONE_RILASCIO.Passaggio_di_proprieta
                MotivazioneRilascio_DaEnumAString = My.Resources.Passaggio_di_proprieta
            Case E_MOTIVAZIONE_RILASCIO.Locazione
                MotivazioneRilascio_DaEnumAString = My.Resources.Locazione
            Case E_MOTIVAZIONE_RILASCIO.Ampliamento_in_deroga
                MotivazioneRilascio_DaEnumAString = My.Resources.E_4_1_Ampliamento_in_deroga
            Case E_MOTIVAZIONE_RILASCIO.Modifica_delle_prestazioni_energetiche
                MotivazioneRilascio_DaEnumAString = My.Resources.Modifica_delle_prestazioni_energetiche
            Case E_MOTIVAZIONE_RILASCIO.Situazione_ante_operam
                MotivazioneRilascio_DaEnumAString = My.Resources.Situazione_ante_operam
            Case E_MOTIVAZIONE_RILASCIO.Altro
                MotivazioneRilascio_DaEnumAString = My.Resources.Altro
            Case E_MOTIVAZIONE_RILASCIO.Ristrutturazione_importante
                MotivazioneRilascio_DaEnumAString = My.Resources.Ristrutturazione_importante
        End Select

    End Function

    ''' <summary>
    ''' Builds the full path of the working-copy project XML inside the given temp folder. For
    ''' example, "C:\Temp" gives "C:\Temp\ProgettoCorrente.xml".
    ''' </summary>
    Public Shared Function nomeFileXML(ByVal folderTemp As String) As String
        On Error Resume Next

        ' Path.Combine throws on a null folder or invalid path characters. The error handler
        ' swallows that and the function returns Nothing.
        nomeFileXML = Path.Combine(folderTemp, "ProgettoCorrente.xml")

    End Function

    ''' <summary>
    ''' Fills one Glaser boundary-condition set named "Standard" with twelve monthly rows and stores
    ''' it in the current report database under the temp folder. The per-month values come from
    ''' calcola_Text_SqlCE for the given comune; all other settings are fixed defaults.
    ''' </summary>
    Public Shared Sub creaFRsi_PerNuovaRelazione(ByVal comune As String, ByVal FolderTemp As String)
        Try

            ' VB array bounds are inclusive, so this array has 13 slots, 0 to 12. The loop below
            ' reads only slots 0 to 11, one per month.
            Dim FRsi(12) As Single
            ' The array is passed ByRef to the fill routine. Whatever it leaves in slots 0 to 11
            ' becomes the Fie value of January to December.
            Elementi.Comune.calcola_Text_SqlCE(comune, FRsi)

            Dim CONDIZIONI As New Archivi.Glaser.CondizioniAlContorno
            CONDIZIONI.Nome = "Standard"
            CONDIZIONI.TipoCalcolo = Glaser.CondizioniAlContorno.TipoCalcoloGlaser.DLgs_192_2005
            CONDIZIONI.ClasseEdificio = Glaser.CondizioniAlContorno.ClasseEdificioGlaser.edificio_residenziale_o_simile
            CONDIZIONI.ProduzioneVapore = 0.4
            CONDIZIONI.VolInterno = 100
            ' The list is created fresh, so only the twelve rows added below are written.
            CONDIZIONI.DatiMesiVerifica = New List(Of Archivi.Glaser.CondizioniAlContorno.DatiMese)
            For M As Integer = 1 To 12
                Dim DM As New Archivi.Glaser.CondizioniAlContorno.DatiMese
                ' Gives the full month name in the current culture, so the stored label depends on
                ' the machine's language settings.
                DM.Mese = MonthName(M, False)
                DM.Te = M
                ' M runs 1 to 12, so M - 1 converts the month number to the zero-based array slot.
                ' For example, March (M = 3) reads FRsi(2).
                DM.Fie = FRsi(M - 1)
                ' Ti = 20, Fii = 70 and n = 0.5 are the same for every month. Only Mese, Te and
                ' Fie change with M.
                DM.Ti = 20
                DM.Fii = 70
                DM.n = 0.5
                CONDIZIONI.DatiMesiVerifica.Add(DM)
            Next
            ' The database path is derived from FolderTemp. Nothing is written if an earlier step
            ' throws, because control jumps straight to the Catch.
            CONDIZIONI.WriteOnDb(Strumenti.Programma.Nome_dbRelazioneCorrente(FolderTemp), 0)

        Catch ex As Exception
            ' Any failure is only shown to the user and not rethrown, so callers cannot tell
            ' whether the conditions were saved.
            MsgBox(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Only values 1 to 16 have text and a coefficient below. Standard and values 18 to 42 fall to
    ''' the defaults of the converter and of function_Albedo.
    ''' </summary>
    Enum E_ALBEDO
        Neve = 1                                                     '< Caduta di fresco o con film di ghiaccio                      
        Superfici_acquose = 2                                        '< su superfici a notevole inclinazione                         
        Suolo = 3                                                    '< (creta, marne)                                               
        Strade_sterrate = 4                                          '< asciutto e compatto                                          
        Bosco_di_conifere_inverno = 5
        Bosco_autunno = 6
        Asfalto_invecchiato = 7
        Calcestruzzo_invecchiato = 8
        Foglie_morte = 9
        Erba_secca = 10
        Erba_verde = 11
        Tetti_o_terrazze = 12                                        '< in bitume                                                    
        Pietrisco = 13
        Superfici_scure = 14                                         '< di edifici (mattoni scuri, vernici scure, ecc.)              
        Superfici_chiare = 15                                        '< di edifici (mattoni chiari, vernici chiare, ecc.)            
        Ambiente_circostante_generico = 16                           '< costituito da case e vegetazione                                                       
        Standard = 17
        ' used by frmOpzioni_UNI_2013.vb
        a012 = 18
        a012c = 19
        a015 = 20
        a018c = 21
        a020c = 22
        a022c = 23
        a024 = 24
        a028c = 25
        a030 = 26
        a035 = 27
        a048 = 28
        a052 = 29
        a057 = 30
        a086 = 31
        a090 = 32
        a096 = 33
        ' used by frm_CarichiEstivi.vb
        GhiaieVerdi = 34
        Sabbia = 35
        CementoMolto = 36
        PietraGialla = 37
        CementoCose = 38
        Argento = 39
        TettoVerde_GrigioScuro = 40
        TettoBianco = 41
        TettoVerde_GrigioMedio = 42
    End Enum

    ''' <summary>
    ''' Exact, case-sensitive match against the same literals Albedo_FromENUM_ToStringa returns, so
    ''' values 1 to 16 round-trip. Any other text reaches the end of the Get with no Return, so the
    ''' property yields 0, which is not an E_ALBEDO member.
    ''' </summary>
    Public Shared ReadOnly Property Albedo_FromStringa_ToENUM(ByVal stringaAlbedo As String) As E_ALBEDO
        Get
            ' Several strings are shorter than the enum's trailing comments, for example
            ' "Superfici acquose". A caller must pass exactly these literals, not the longer
            ' descriptions.
            Select Case stringaAlbedo

                Case "Neve (caduta di fresco o con film di ghiaccio)"
                    Return E_ALBEDO.Neve

                Case "Superfici acquose" 'su superfici a notevole inclinazione
                    Return E_ALBEDO.Superfici_acquose

                Case "Suolo (creta, marne)"
                    Return E_ALBEDO.Suolo

                Case "Strade sterrate" 'asciutto e compatto
                    Return E_ALBEDO.Strade_sterrate

                Case "Bosco di conifere d'inverno"
                    Return E_ALBEDO.Bosco_di_conifere_inverno

                Case "Bosco in autunno/campi con raccolti maturi e piante"
                    Return E_ALBEDO.Bosco_autunno

                Case "Asfalto invecchiato"
                    Return E_ALBEDO.Asfalto_invecchiato

                Case "Calcestruzzo invecchiato"
                    Return E_ALBEDO.Calcestruzzo_invecchiato

                Case "Foglie morte"
                    Return E_ALBEDO.Foglie_morte

                Case "Erba secca"
                    Return E_ALBEDO.Erba_secca

                Case "Erba verde"
                    Return E_ALBEDO.Erba_verde

                Case "Tetti o terrazzi in bitume"
                    Return E_ALBEDO.Tetti_o_terrazze

                Case "Pietrisco"
                    Return E_ALBEDO.Pietrisco

                Case "Superfici scure di edifici (mattoni scuri, vernici scure, ecc.)"
                    Return E_ALBEDO.Superfici_scure

                Case "Superfici chiare di edifici (mattoni chiari, vernici chiare, ecc.)"
                    Return E_ALBEDO.Superfici_chiare

                Case "Ambiente circostante generico"
                    Return E_ALBEDO.Ambiente_circostante_generico
            End Select

        End Get
    End Property

    ''' <summary>
    ''' Gives the display text for values 1 to 16. Every other value shares the Case Else text, so
    ''' converting it to text and back gives Erba_secca (10) instead of the original value.
    ''' </summary>
    Public Shared ReadOnly Property Albedo_FromENUM_ToStringa(ByVal albedo As E_ALBEDO) As String
        Get
            'https://www.google.com/search?q=albedo+asfalto&biw=1333&bih=636&source=lnt&tbs=cdr%3A1%2Ccd_min%3A%2Ccd_max%3A16%2F9%2F2014&tbm=
            Select Case albedo
                Case E_ALBEDO.Neve
                    Return "Neve (caduta di fresco o con film di ghiaccio)"
                Case E_ALBEDO.Superfici_acquose
                    Return "Superfici acquose"
                Case E_ALBEDO.Suolo
                    Return "Suolo (creta, marne)"
                Case E_ALBEDO.Strade_sterrate
                    Return "Strade sterrate"
                Case E_ALBEDO.Bosco_di_conifere_inverno
                    Return "Bosco di conifere d'inverno"
                Case E_ALBEDO.Bosco_autunno
                    Return "Bosco in autunno/campi con raccolti maturi e piante"
                Case E_ALBEDO.Asfalto_invecchiato
                    Return "Asfalto invecchiato"
                Case E_ALBEDO.Calcestruzzo_invecchiato
                    Return "Calcestruzzo invecchiato"
                Case E_ALBEDO.Foglie_morte
                    Return "Foglie morte"
                Case E_ALBEDO.Erba_secca
                    Return "Erba secca"
                Case E_ALBEDO.Erba_verde
                    Return "Erba verde"
                Case E_ALBEDO.Tetti_o_terrazze
                    Return "Tetti o terrazzi in bitume"
                Case E_ALBEDO.Pietrisco
                    Return "Pietrisco"
                Case E_ALBEDO.Superfici_scure
                    Return "Superfici scure di edifici (mattoni scuri, vernici scure, ecc.)"
                Case E_ALBEDO.Superfici_chiare
                    Return "Superfici chiare di edifici (mattoni chiari, vernici chiare, ecc.)"
                Case E_ALBEDO.Ambiente_circostante_generico
                    Return "Ambiente circostante generico"
                ' This fallback agrees with function_Albedo. Erba_secca has coefficient 0.2, the
                ' same as the default used for unmapped values, so an unmapped value keeps its
                ' albedo after a text round trip. For example, Standard becomes "Erba secca" then
                ' Erba_secca, and both give 0.2.
                Case Else
                    Return "Erba secca"
            End Select

        End Get
    End Property

    ''' <summary>
    ''' Returns the reflection coefficient for a surface type. For example, Neve gives 0.75 and
    ''' Superfici_chiare gives 0.6.
    ''' </summary>
    Public Shared Function function_Albedo(ByVal Albedo As E_ALBEDO) As Double
        'ES. 3.1 a pag. 28 della norma UNI TS 11300/1
        On Error Resume Next

        ' Each mapped Case returns at once. Any value not listed, including Standard and 18 to 42,
        ' drops out of the Select and gets the closing 0.2.
        Select Case Albedo
            Case E_ALBEDO.Neve
                Return 0.75
            Case E_ALBEDO.Superfici_acquose
                Return 0.07
            Case E_ALBEDO.Suolo
                Return 0.14
            Case E_ALBEDO.Strade_sterrate
                Return 0.04
            Case E_ALBEDO.Bosco_di_conifere_inverno
                Return 0.07
            Case E_ALBEDO.Bosco_autunno
                Return 0.26
            Case E_ALBEDO.Asfalto_invecchiato
                Return 0.1
            Case E_ALBEDO.Calcestruzzo_invecchiato
                Return 0.22
            Case E_ALBEDO.Foglie_morte
                Return 0.3
            Case E_ALBEDO.Erba_secca
                Return 0.2
            Case E_ALBEDO.Erba_verde
                Return 0.26
            Case E_ALBEDO.Tetti_o_terrazze
                Return 0.13
            Case E_ALBEDO.Pietrisco
                Return 0.2
            Case E_ALBEDO.Superfici_scure
                Return 0.27
            Case E_ALBEDO.Superfici_chiare
                Return 0.6
            Case E_ALBEDO.Ambiente_circostante_generico
                Return 0.2
        End Select
        'Eccezionali o di valore non usuale ma determinati sperimentalmente: 
        Return 0.2

    End Function

    ''' <summary>
    ''' This enum is the only one here that starts at 0, so an uninitialized variable of this type
    ''' equals Classica.
    ''' </summary>
    Enum E_STRATEGIA_ENERGETICA
        Classica = 0
        ENERTEC_lr = 1
        ENERTEC_sr = 2
        Enerphit = 3
        Minergie = 4
    End Enum

    ''' <summary>
    ''' Returns a fixed Italian note with no inputs, so every call gives the same text.
    ''' </summary>
    Public Shared Function NotaAttestato_Default() As String
        'SOSTITUITO DALLA NOTA "CAMPAGNA INFORMATIVA ENEA"
        On Error Resume Next
        NotaAttestato_Default = "Sostituisce l'attestato di certificazione energetica ai sensi della Legge 90/2013."
    End Function

    ''' <summary>
    ''' Reads the Description attribute of an enum constant through reflection and falls back to the
    ''' member name when the attribute is absent. For example,
    ''' E_Copertura_APE_Legge90.A_falda_spiovente_singola gives "E 1.1 A falda spiovente singola",
    ''' while MAGAZZINO__LOCALI_NON_CLIMATIZZATI returns its own name.
    ''' </summary>
    Public Shared Function GetEnumDescription(ByVal EnumConstant As [System].Enum) As String
        ' The lookup uses the name from ToString(). A numeric value that matches no member formats
        ' as digits, so GetField returns Nothing and the next line throws. This function has no
        ' error handler, so that exception reaches the caller.
        Dim fi As Reflection.FieldInfo = EnumConstant.GetType().GetField(EnumConstant.ToString())
        Dim attributes() As ComponentModel.DescriptionAttribute = _
          CType(fi.GetCustomAttributes( _
                GetType(ComponentModel.DescriptionAttribute), False),  _
                ComponentModel.DescriptionAttribute())
        ' The False argument means inherited attributes are ignored. Only the first Description is
        ' used when several are found.
        If (attributes.Length > 0) Then
            Return attributes(0).Description
        Else
            Return EnumConstant.ToString()
        End If
    End Function

    ''' <summary>
    ''' Altro is set to 100 to leave room for other codes. Members 4 to 6 carry no Description
    ''' attribute, so GetEnumDescription returns their raw names.
    ''' </summary>
    Enum E_Copertura_APE_Legge90
        <System.ComponentModel.Description("Piana")> Piana = 1
        <System.ComponentModel.Description("E 1.1 A falda spiovente singola")> A_falda_spiovente_singola = 2
        <System.ComponentModel.Description("E 1.2 A doppia falda spiovente singola")> A_doppia_falda_spiovente_singola = 3
        <System.ComponentModel.Description("Altro")> Altro = 100
        ' named by 021's general-data panel (ctrHOME_DatiGenerali)
        MAGAZZINO__LOCALI_NON_CLIMATIZZATI = 4
        PIANO_TERRA_SOLETTA_SOTTOSTANTE = 5
        LATERIZIO_CLS = 6
    End Enum

    ''' <summary>
    ''' Gives resource text for Piana, the two pitched-roof kinds and Altro. These strings can
    ''' differ from the Description attributes, which carry the "E 1.x" prefixes. Members 4 to 6
    ''' return Nothing.
    ''' </summary>
    Public Shared Function Copertura_APE_Legge90_DaEnumAString(ByVal copertura As E_Copertura_APE_Legge90) As String
        On Error Resume Next

        Select Case copertura
            Case E_Copertura_APE_Legge90.Piana
                Copertura_APE_Legge90_DaEnumAString = My.Resources.Piana
            Case E_Copertura_APE_Legge90.A_falda_spiovente_singola
                Copertura_APE_Legge90_DaEnumAString = My.Resources.A_falda_spiovente_singola
            Case E_Copertura_APE_Legge90.A_doppia_falda_spiovente_singola
                Copertura_APE_Legge90_DaEnumAString = My.Resources.A_doppia_falda_spiovente_singo
            Case E_Copertura_APE_Legge90.Altro
                Copertura_APE_Legge90_DaEnumAString = My.Resources.Altro
        End Select

    End Function

    ''' <summary>
    ''' The numbers do not follow the "E 2.x" order of the descriptions: E 2.4 and E 2.5 are 6 and
    ''' 7, while E 2.6 and E 2.7 are 4 and 5. Code keyed on the numbers must use these explicit
    ''' values.
    ''' </summary>
    Enum E_Struttura_APE_Legge90
        <System.ComponentModel.Description("E 2.1 Muratura portante")> Muratura_portante = 1
        <System.ComponentModel.Description("E 2.2 Misto cemento armato e muratura")> Misto_cemento_armato_e_muratura = 2
        <System.ComponentModel.Description("E 2.3 Struttura cemento armato pannelli prefabbricati")> Struttura_cemento_armato_pannelli_prefabbricati = 3
        <System.ComponentModel.Description("E 2.4 Struttura cemento armato vetro")> Struttura_cemento_armato_vetro = 6
        <System.ComponentModel.Description("E 2.5 Acciaio e vetro")> Acciaio_e_vetro = 7
        <System.ComponentModel.Description("E 2.6 Acciaio e muratura")> Acciaio_e_muratura = 4
        <System.ComponentModel.Description("E 2.7 Acciaio e pannelli prefabbricati")> Acciaio_e_pannelli_prefabbricati = 5
        <System.ComponentModel.Description("E 2.9 Facciata continua")> Facciata_continua = 8
        <System.ComponentModel.Description("Altro")> Altro = 100
        ' named by 021's general-data panel (ctrHOME_DatiGenerali)
        FALDA_INCLINATA = 9
        DIRETTAMENTE_SOTTO_LA_COPERTURA = 10
        INTERNO_IN_ZONA_CLIMATIZZATA = 11
        ULTIMO_PIANO_SERRA = 12
        INTERNO_IN_ZONA_NON_CLIMATIE = 13
        SU_TERRENO = 14
        SOPRA_ZONA_NON_VENTILATA__GARAGE_ = 15
        SU_PILOTIS = 16
        CONFINANTE_CON_VANO_NON_CONDIZIONATO = 17
    End Enum

    ''' <summary>
    ''' Resource-based text for the nine members that have a Description. Values 9 to 17 match no
    ''' Case and return Nothing.
    ''' </summary>
    Public Shared Function Struttura_APE_Legge90_DaEnumAString(ByVal struttura As E_Struttura_APE_Legge90) As String
        On Error Resume Next

        Select Case struttura
            Case E_Struttura_APE_Legge90.Muratura_portante
                Struttura_APE_Legge90_DaEnumAString = My.Resources.Muratura_portante
            Case E_Struttura_APE_Legge90.Misto_cemento_armato_e_muratura
                Struttura_APE_Legge90_DaEnumAString = My.Resources.Misto_cemento_armato_e_muratura
            Case E_Struttura_APE_Legge90.Struttura_cemento_armato_pannelli_prefabbricati
                Struttura_APE_Legge90_DaEnumAString = My.Resources.Struttura_cemento_armato_pannelli_prefabbricati
            Case E_Struttura_APE_Legge90.Struttura_cemento_armato_vetro
                Struttura_APE_Legge90_DaEnumAString = My.Resources.Struttura_cemento_armato_vetro
            Case E_Struttura_APE_Legge90.Acciaio_e_vetro
                Struttura_APE_Legge90_DaEnumAString = My.Resources.Acciaio_e_vetro
            Case E_Struttura_APE_Legge90.Acciaio_e_muratura
                Struttura_APE_Legge90_DaEnumAString = My.Resources.Acciaio_e_muratura
            Case E_Struttura_APE_Legge90.Acciaio_e_pannelli_prefabbricati
                Struttura_APE_Legge90_DaEnumAString = My.Resources.Acciaio_e_pannelli_prefabbricati
            Case E_Struttura_APE_Legge90.Facciata_continua
                Struttura_APE_Legge90_DaEnumAString = My.Resources.Facciata_continua
            Case E_Struttura_APE_Legge90.Altro
                Struttura_APE_Legge90_DaEnumAString = My.Resources.Altro
        End Select

    End Function

    ''' <summary>
    ''' Starts at 0, so the default value of this type is Muratura_portante. The number 14 is not
    ''' used, and members 15 to 26 have no Description, so GetEnumDescription returns their names.
    ''' </summary>
    Enum E_TipoCostruttiva_APE_Legge90
        <Description("Struttura in muratura portante")> Muratura_portante = 0
        <Description("Struttura in cemento armato (con chiusure in laterizi)")> Cemento_armato_Laterizi = 1
        <Description("Struttura in cemento armato (con chiusure continue in vetro)")> Cemento_armato_Vetro = 2
        <Description("Struttura in cemento armato (con chiusure in pannelli prefabbricati)")> Cemento_armato_Prefabbricati = 3
        <Description("Struttura in acciaio (con chiusure in muratura)")> Acciaio_Muratura = 4
        <Description("Struttura in acciaio (con facciate continue in vetro)")> Acciaio_Vetro = 5
        <Description("Struttura in acciaio (con chiusure in pannelli prefabbricati)")> Acciaio_Prefabbricati = 6
        <Description("Struttura in legno")> Legno = 7
        <Description("Struttura prefabbricata in c.a.")> Pannelli_prefabbricati = 8
        <Description("Struttura mista (c.a. e laterizi)")> Mista_CA_Laterizi = 9
        <Description("Struttura mista (c.a. e acciaio)")> Mista_CA_Acciaio = 10
        <Description("Struttura mista (acciaio e muratura)")> Mista_Acciaio_Muratura = 11
        <Description("Struttura mista (muratura e legno)")> Mista_Muratura_legno = 12
        <Description("Struttura mista (altro)")> Mista_Altro = 13
        <Description("Altro")> Altro = 100
        ' named by 021's general-data panel (ctrHOME_DatiGenerali)
        MONOSTRATO = 15
        DOPPIO_STRATO_PORTANTE_SENZA_ISOLANTE = 16
        A_CAMERA_D_ARIA = 17
        MONOSTRATO_INTONACATO = 18
        DOPPIO_STRATO_PORTANTE = 19
        DOPPIO_STRATO_PORTANTE_ISOLATO__CAPPOTTO_ = 20
        DOPPIO_STRATO_PORTANTE_ISOLATO_IN_SOFFITTO = 21
        DOPPIO_STRATO_PORTANTE_ISOLATO_IN_CAVITA = 22
        FERRO = 23
        CLS_TURCHI_ACCIAI = 24
        SPECCHIATURE_VETRO_ALUM = 25
        DOPPIO_STRATO_PORTANTE_ISOLATO_ALL_ESTERNO = 26
    End Enum

    ''' <summary>
    ''' For values 0 to 13 the literal strings equal the Description attributes, so this function
    ''' and GetEnumDescription agree there. If one is edited, the other must change too for them to
    ''' stay equal.
    ''' </summary>
    Public Shared Function TipoCostruttiva_APE_Legge90_DaEnumAString(ByVal costruttiva As E_TipoCostruttiva_APE_Legge90) As String
        On Error Resume Next

        Select Case costruttiva
            Case E_TipoCostruttiva_APE_Legge90.Muratura_portante
                TipoCostruttiva_APE_Legge90_DaEnumAString = "Struttura in muratura portante"
            Case E_TipoCostruttiva_APE_Legge90.Cemento_armato_Laterizi
                TipoCostruttiva_APE_Legge90_DaEnumAString = "Struttura in cemento armato (con chiusure in laterizi)"
            Case E_TipoCostruttiva_APE_Legge90.Cemento_armato_Vetro
                TipoCostruttiva_APE_Legge90_DaEnumAString = "Struttura in cemento armato (con chiusure continue in vetro)"
            Case E_TipoCostruttiva_APE_Legge90.Cemento_armato_Prefabbricati
                TipoCostruttiva_APE_Legge90_DaEnumAString = "Struttura in cemento armato (con chiusure in pannelli prefabbricati)"
            Case E_TipoCostruttiva_APE_Legge90.Acciaio_Muratura
                TipoCostruttiva_APE_Legge90_DaEnumAString = "Struttura in acciaio (con chiusure in muratura)"
            Case E_TipoCostruttiva_APE_Legge90.Acciaio_Vetro
                TipoCostruttiva_APE_Legge90_DaEnumAString = "Struttura in acciaio (con facciate continue in vetro)"
            Case E_TipoCostruttiva_APE_Legge90.Acciaio_Prefabbricati
                TipoCostruttiva_APE_Legge90_DaEnumAString = "Struttura in acciaio (con chiusure in pannelli prefabbricati)"
            Case E_TipoCostruttiva_APE_Legge90.Legno
                TipoCostruttiva_APE_Legge90_DaEnumAString = "Struttura in legno"
            Case E_TipoCostruttiva_APE_Legge90.Pannelli_prefabbricati
                TipoCostruttiva_APE_Legge90_DaEnumAString = "Struttura prefabbricata in c.a."
            Case E_TipoCostruttiva_APE_Legge90.Mista_CA_Laterizi
                TipoCostruttiva_APE_Legge90_DaEnumAString = "Struttura mista (c.a. e laterizi)"
            Case E_TipoCostruttiva_APE_Legge90.Mista_CA_Acciaio
                TipoCostruttiva_APE_Legge90_DaEnumAString = "Struttura mista (c.a. e acciaio)"
            Case E_TipoCostruttiva_APE_Legge90.Mista_Acciaio_Muratura
                TipoCostruttiva_APE_Legge90_DaEnumAString = "Struttura mista (acciaio e muratura)"
            Case E_TipoCostruttiva_APE_Legge90.Mista_Muratura_legno
                TipoCostruttiva_APE_Legge90_DaEnumAString = "Struttura mista (muratura e legno)"
            Case E_TipoCostruttiva_APE_Legge90.Mista_Altro
                TipoCostruttiva_APE_Legge90_DaEnumAString = "Struttura mista (altro)"
            Case E_TipoCostruttiva_APE_Legge90.Altro
                ' Altro uses the shared resource text instead of the "Altro" literal in its
                ' attribute, so the two routes may differ for this member. Values 15 to 26 return
                ' Nothing.
                TipoCostruttiva_APE_Legge90_DaEnumAString = My.Resources.Altro
        End Select

    End Function

    ''' <summary>
    ''' Altro = 100 keeps the building-type codes 1 to 9 contiguous while leaving room for more.
    ''' </summary>
    Enum E_TipoEdificio
        Monofamiliare = 1
        Bifamiliare = 2
        Plurifamiliare = 3
        In_linea = 4
        A_schiera = 5
        A_corte = 6
        A_torre = 7
        A_blocco = 8
        A_piastra = 9
        Altro = 100
    End Enum

    ''' <summary>
    ''' Maps each building type to a fixed Italian label. The first three share the "Edificio
    ''' isolato" prefix and differ only in the text in brackets. Undefined values return Nothing.
    ''' </summary>
    Public Shared Function TipoEdificio_DaEnumAString(ByVal struttura As E_TipoEdificio) As String
        On Error Resume Next

        Select Case struttura
            Case E_TipoEdificio.Monofamiliare
                TipoEdificio_DaEnumAString = "Edificio isolato (monofamiliare)"
            Case E_TipoEdificio.Bifamiliare
                TipoEdificio_DaEnumAString = "Edificio isolato (bifamiliare)"
            Case E_TipoEdificio.Plurifamiliare
                TipoEdificio_DaEnumAString = "Edificio isolato (plurifamiliare)"
            Case E_TipoEdificio.In_linea
                TipoEdificio_DaEnumAString = "Edificio in linea"
            Case E_TipoEdificio.A_schiera
                TipoEdificio_DaEnumAString = "Edificio a schiera"
            Case E_TipoEdificio.A_corte
                TipoEdificio_DaEnumAString = "Edificio a corte"
            Case E_TipoEdificio.A_torre
                TipoEdificio_DaEnumAString = "Edificio a torre"
            Case E_TipoEdificio.A_blocco
                TipoEdificio_DaEnumAString = "Edificio a blocco"
            Case E_TipoEdificio.A_piastra
                TipoEdificio_DaEnumAString = "Edificio a piastra"
            Case E_TipoEdificio.Altro
                TipoEdificio_DaEnumAString = "Altro"
        End Select

    End Function

    'RIPORTATI FUORI DA: Enum E_OGGETTO_ATTESTATO_APE2015
    Public Shared Function DaEnumAString_OGGETTO_ATTESTATO_APE2015(ByVal E As E_OGGETTO_ATTESTATO_APE2015) As String
        On Error Resume Next

        ' Only the three listed members map to resource text. Any other value of
        ' E_OGGETTO_ATTESTATO_APE2015 returns Nothing.
        Select Case E
            Case E_OGGETTO_ATTESTATO_APE2015.EDIFICIO_INTERO
                DaEnumAString_OGGETTO_ATTESTATO_APE2015 = My.Resources.Intero_edificio
            Case E_OGGETTO_ATTESTATO_APE2015.UNITA_IMMOBILIARE
                DaEnumAString_OGGETTO_ATTESTATO_APE2015 = My.Resources.Unità_immobiliare
            Case E_OGGETTO_ATTESTATO_APE2015.GRUPPO_UNITA
                DaEnumAString_OGGETTO_ATTESTATO_APE2015 = My.Resources.Gruppo_di_unità_immobiliari
        End Select

    End Function

    ''' <summary>
    ''' Inverse of the function above, using the same three resource strings. Text that matches none
    ''' of them returns the enum's zero value.
    ''' </summary>
    Public Shared Function DaStringAEnum_OGGETTO_ATTESTATO_APE2015(ByVal E As String) As E_OGGETTO_ATTESTATO_APE2015
        On Error Resume Next

        Select Case E
            Case My.Resources.Intero_edificio
                DaStringAEnum_OGGETTO_ATTESTATO_APE2015 = E_OGGETTO_ATTESTATO_APE2015.EDIFICIO_INTERO
            Case My.Resources.Unità_immobiliare
                DaStringAEnum_OGGETTO_ATTESTATO_APE2015 = E_OGGETTO_ATTESTATO_APE2015.UNITA_IMMOBILIARE
            Case My.Resources.Gruppo_di_unità_immobiliari
                DaStringAEnum_OGGETTO_ATTESTATO_APE2015 = E_OGGETTO_ATTESTATO_APE2015.GRUPPO_UNITA
        End Select

    End Function

    ''' <summary>
    ''' Converts a classification to the integer code used for ENEA. The result is the enum's own
    ''' value for E_1_1 and the value plus one for every other member.
    ''' </summary>
    Public Shared Function GetClassificazioneENEA(ByVal Classificazione As E_CLASSIFICAZIONE) As Integer
        'IL CODICE DI CLASSIFICAZIONE SVALSA DI UNA UNITA' IL VALORE DELL'ENUM(TRANNE QUELLO ENERGETICO CHE RESTA 1)
        If Classificazione = E_CLASSIFICAZIONE.E_1_1 Then
            Return Classificazione
        Else
            ' The enum operand is widened to Integer before adding, so a member with value k
            ' returns k + 1 as an Integer.
            Return Classificazione + 1
        End If
    End Function

End Class

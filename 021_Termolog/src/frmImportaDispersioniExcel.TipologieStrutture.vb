' Maps the Italian labels used in the imported Excel sheet and in the structures grid to enum
' values and back, with one pair of functions per category. The categories are structure type, the
' four simple typologies (walls, floors, roofs, shutter boxes) and the CTIR15_bis tables for plain
' walls, insulated walls and floors. Each string-to-enum function compares the whole text against
' fixed literals. Except for the structure type, it falls back to the category's first member when
' nothing matches. Each enum-to-string function returns the same literal, or String.Empty for a
' value it does not list, so the literals must stay identical in both directions for a label to
' round-trip.
Imports Termolog.Tabelle.clCTI
Imports Termolog.Tabelle.clCTI.CTIR15_bis
Imports Termolog.Archivi.Edificio
Imports Termolog.Archivi.Elementi

Partial Public Class frmImportaDispersioniExcel
#Region "Tipi struttura - Eunm"

    ''' <summary>
    ''' Has no Case Else, so a label outside the eight listed, including one with different spelling
    ''' or extra spaces, makes the function end without a Return. It then yields the zero value of
    ''' E_TIPO_STRUTTURA, whichever member that is.
    ''' </summary>
    Private Function TipoStrutturaDaStringAEnum(ByVal valore As String) As E_TIPO_STRUTTURA
        Select Case valore
            Case "Parete"
                Return E_TIPO_STRUTTURA.PARETE
            Case "Finestra"
                Return E_TIPO_STRUTTURA.FINESTRA
            Case "Pavimento"
                Return E_TIPO_STRUTTURA.PAVIMENTO
            Case "Copertura"
                Return E_TIPO_STRUTTURA.COPERTURA
            Case "Porta"
                Return E_TIPO_STRUTTURA.PORTA
            Case "Cassonetto"
                Return E_TIPO_STRUTTURA.CASSONETTO
            Case "Soffitto"
                Return E_TIPO_STRUTTURA.SOFFITTO
            ' The sheet label is the two words "Ponte termico" while the member is PONTE;
            ' TipoStrutturaDaEnumAStringa must return this exact text for the pair to round-trip.
            Case "Ponte termico"
                Return E_TIPO_STRUTTURA.PONTE
        End Select
    End Function

    ''' <summary>
    ''' Inverse of TipoStrutturaDaStringAEnum. The wizard builds its list of structure kinds from
    ''' these labels in enum order, so this text is what sheet rows are grouped under. Any value not
    ''' listed returns String.Empty.
    ''' </summary>
    Private Function TipoStrutturaDaEnumAStringa(ByVal valore As E_TIPO_STRUTTURA) As String
        Select Case valore
            Case E_TIPO_STRUTTURA.PARETE
                Return "Parete"
            Case E_TIPO_STRUTTURA.FINESTRA
                Return "Finestra"
            Case E_TIPO_STRUTTURA.PAVIMENTO
                Return "Pavimento"
            Case E_TIPO_STRUTTURA.COPERTURA
                Return "Copertura"
            Case E_TIPO_STRUTTURA.PORTA
                Return "Porta"
            Case E_TIPO_STRUTTURA.CASSONETTO
                Return "Cassonetto"
            Case E_TIPO_STRUTTURA.SOFFITTO
                Return "Soffitto"
            Case E_TIPO_STRUTTURA.PONTE
                Return "Ponte termico"
            Case Else
                Return String.Empty
        End Select
    End Function
#End Region

#Region "Pareti"
#Region "PARETI_A"
    ''' <summary>
    ''' Numbered from 1, so the enum's default value 0 is not a member;
    ''' TipologiaPareteADaEnumAStringa turns it into String.Empty.
    ''' </summary>
    Private Enum E_TIPOLOGIAPARETE_A
        CHIUSURE_VERTICALI_OPACHE = 1
        CHIUSURE_VERTICALI_OPACHE_COIBENTATE
    End Enum

    ''' <summary>
    ''' Unknown or empty text falls back to CHIUSURE_VERTICALI_OPACHE. For example, "Parete leggera"
    ''' becomes that member and converts back as "Chiusure verticali opache", so an unmatched label
    ''' is not reported here.
    ''' </summary>
    Private Function TipologiaPareteADaStringAEnum(ByVal valore As String) As E_TIPOLOGIAPARETE_A
        Select Case valore
            Case "Chiusure verticali opache"
                Return E_TIPOLOGIAPARETE_A.CHIUSURE_VERTICALI_OPACHE
            ' Same text as the CHIUSURE_VERTICALI_OPACHE_COIBENTATE case of
            ' TipologiaPareteCoibentataDaStringAEnum, so one sheet label is accepted by both
            ' functions.
            Case "Chiusure verticali opache coibentate"
                Return E_TIPOLOGIAPARETE_A.CHIUSURE_VERTICALI_OPACHE_COIBENTATE
            Case Else
                Return E_TIPOLOGIAPARETE_A.CHIUSURE_VERTICALI_OPACHE
        End Select
    End Function

    Private Function TipologiaPareteADaEnumAStringa(ByVal valore As E_TIPOLOGIAPARETE_A) As String
        Select Case valore
            Case E_TIPOLOGIAPARETE_A.CHIUSURE_VERTICALI_OPACHE
                Return "Chiusure verticali opache"
            Case E_TIPOLOGIAPARETE_A.CHIUSURE_VERTICALI_OPACHE_COIBENTATE
                Return "Chiusure verticali opache coibentate"
        End Select
        ' Reached for any value outside the two members, such as the default 0.
        Return String.Empty
    End Function
#End Region

#Region "PAVIMENTI_A"
    ''' <summary>
    ''' SOLAI is the only member and, with no explicit number, has value 0, so the enum's default
    ''' value is SOLAI.
    ''' </summary>
    Private Enum E_TIPOLOGIAPAVIMENTO_A
        SOLAI
    End Enum

    ''' <summary>
    ''' Both branches return SOLAI, so every input, matched or not, gives the same result.
    ''' </summary>
    Private Function TipologiaPavimentoADaStringAEnum(ByVal valore As String) As E_TIPOLOGIAPAVIMENTO_A
        Select Case valore
            Case "Solai"
                Return E_TIPOLOGIAPAVIMENTO_A.SOLAI
            Case Else
                Return E_TIPOLOGIAPAVIMENTO_A.SOLAI
        End Select
    End Function

    ''' <summary>
    ''' Only SOLAI (0) returns a label; any other integer cast to this enum ends at String.Empty.
    ''' </summary>
    Private Function TipologiaPavimentoADaEnumAStringa(ByVal valore As E_TIPOLOGIAPAVIMENTO_A) As String
        Select Case valore
            Case E_TIPOLOGIAPAVIMENTO_A.SOLAI
                Return "Solai"
        End Select
        Return String.Empty
    End Function
#End Region

#Region "COPERTURE_A"
    ''' <summary>
    ''' Numbered from 1, so COPERTURE_PIANE is 1, COPERTURE_A_FALDE is 2, and 0 is not a member.
    ''' </summary>
    Private Enum E_TIPOLOGIACOPERTURA_A
        COPERTURE_PIANE = 1
        COPERTURE_A_FALDE
    End Enum

    ''' <summary>
    ''' Unmatched text falls back to COPERTURE_PIANE. For example, "Tetto" gives COPERTURE_PIANE and
    ''' converts back as "Coperture piane", not as "Tetto".
    ''' </summary>
    Private Function TipologiaCoperturaADaStringAEnum(ByVal valore As String) As E_TIPOLOGIACOPERTURA_A
        Select Case valore
            Case "Coperture piane"
                Return E_TIPOLOGIACOPERTURA_A.COPERTURE_PIANE
            Case "Coperture a falde"
                Return E_TIPOLOGIACOPERTURA_A.COPERTURE_A_FALDE
            Case Else
                Return E_TIPOLOGIACOPERTURA_A.COPERTURE_PIANE
        End Select
    End Function

    Private Function TipologiaCoperturaADaEnumAStringa(ByVal valore As E_TIPOLOGIACOPERTURA_A) As String
        Select Case valore
            Case E_TIPOLOGIACOPERTURA_A.COPERTURE_PIANE
                Return "Coperture piane"
            Case E_TIPOLOGIACOPERTURA_A.COPERTURE_A_FALDE
                Return "Coperture a falde"
        End Select
        Return String.Empty
    End Function
#End Region

#Region "CASSONETTI_A"
    ''' <summary>
    ''' Numbered from 1 like the other _A enums with two members, so ISOLATO is 1 and NON_ISOLATO is
    ''' 2.
    ''' </summary>
    Private Enum E_TIPOLOGIACASSONETTO_A
        ISOLATO = 1
        NON_ISOLATO
    End Enum

    ''' <summary>
    ''' These labels carry the "Cassonetto" prefix, unlike the other typology labels; unmatched text
    ''' falls back to ISOLATO.
    ''' </summary>
    Private Function TipologiaCassonettoADaStringAEnum(ByVal valore As String) As E_TIPOLOGIACASSONETTO_A
        Select Case valore
            Case "Cassonetto isolato"
                Return E_TIPOLOGIACASSONETTO_A.ISOLATO
            Case "Cassonetto non isolato"
                Return E_TIPOLOGIACASSONETTO_A.NON_ISOLATO
            Case Else
                Return E_TIPOLOGIACASSONETTO_A.ISOLATO
        End Select
    End Function

    Private Function TipologiaCassonettoADaEnumAStringa(ByVal valore As E_TIPOLOGIACASSONETTO_A) As String
        Select Case valore
            Case E_TIPOLOGIACASSONETTO_A.ISOLATO
                Return "Cassonetto isolato"
            Case E_TIPOLOGIACASSONETTO_A.NON_ISOLATO
                Return "Cassonetto non isolato"
        End Select
        Return String.Empty
    End Function
#End Region

#Region "PARETI_1_1"
    ''' <summary>
    ''' Maps the wall descriptions to CTIR15_bis.E_TIPO_PROSPETTO2; an unmatched description falls
    ''' back to MURATURA_DI_PIETRAME_INTONACATA, the first case.
    ''' </summary>
    Private Function TipologiaPareteDaStringAEnum(ByVal valore As String) As CTIR15_bis.E_TIPO_PROSPETTO2
        Select Case valore
            ' The label reads "in pietrame" while the member reads DI_PIETRAME; only the text here
            ' has to match the sheet and TipologiaPareteDaEnumAStringa.
            Case "Muratura in pietrame intonacata"
                Return CTIR15_bis.E_TIPO_PROSPETTO2.MURATURA_DI_PIETRAME_INTONACATA
            Case "Muratura di mattoni pieni intonacati sulle due facce"
                Return CTIR15_bis.E_TIPO_PROSPETTO2.MURATURA_DI_MATTONI_PIENI_INTONACATI_SULLE_DUE_FACCE
            Case "Muratura di mattoni semipieni o tufo"
                Return CTIR15_bis.E_TIPO_PROSPETTO2.MURATURA_DI_MATTONI_SEMIPIENI_O_TUFO
            Case "Pannello prefabbricato in calcestruzzo non isolato"
                Return CTIR15_bis.E_TIPO_PROSPETTO2.PANNELLO_PREFABBRICATO_IN_CALCESTRUZZO_NON_ISOLATO
            Case "Parete a cassa vuota con mattoni forati"
                Return CTIR15_bis.E_TIPO_PROSPETTO2.PARETE_A_CASSA_VUOTA_CON_MATTONI_FORATI_C
            Case Else
                Return CTIR15_bis.E_TIPO_PROSPETTO2.MURATURA_DI_PIETRAME_INTONACATA
        End Select
    End Function

    ''' <summary>
    ''' Covers only the five members handled by TipologiaPareteDaStringAEnum; any other
    ''' E_TIPO_PROSPETTO2 value returns String.Empty and so cannot be written back as a label.
    ''' </summary>
    Private Function TipologiaPareteDaEnumAStringa(ByVal valore As CTIR15_bis.E_TIPO_PROSPETTO2) As String
        Select Case valore
            Case CTIR15_bis.E_TIPO_PROSPETTO2.MURATURA_DI_PIETRAME_INTONACATA
                Return "Muratura in pietrame intonacata"
            Case CTIR15_bis.E_TIPO_PROSPETTO2.MURATURA_DI_MATTONI_PIENI_INTONACATI_SULLE_DUE_FACCE
                Return "Muratura di mattoni pieni intonacati sulle due facce"
            Case CTIR15_bis.E_TIPO_PROSPETTO2.MURATURA_DI_MATTONI_SEMIPIENI_O_TUFO
                Return "Muratura di mattoni semipieni o tufo"
            Case CTIR15_bis.E_TIPO_PROSPETTO2.PANNELLO_PREFABBRICATO_IN_CALCESTRUZZO_NON_ISOLATO
                Return "Pannello prefabbricato in calcestruzzo non isolato"
            Case CTIR15_bis.E_TIPO_PROSPETTO2.PARETE_A_CASSA_VUOTA_CON_MATTONI_FORATI_C
                Return "Parete a cassa vuota con mattoni forati"
            Case Else
                Return String.Empty
        End Select
    End Function
#End Region

#Region "PARETI_1_2"
    ''' <summary>
    ''' Two insulated-wall labels map to CTIR15_bis.E_TIPO_PROSPETTO3; any other text becomes
    ''' CHIUSURE_VERTICALI_OPACHE_COIBENTATE.
    ''' </summary>
    Private Function TipologiaPareteCoibentataDaStringAEnum(ByVal valore As String) As CTIR15_bis.E_TIPO_PROSPETTO3
        Select Case valore
            Case "Chiusure verticali opache coibentate"
                Return CTIR15_bis.E_TIPO_PROSPETTO3.CHIUSURE_VERTICALI_OPACHE_COIBENTATE
            ' This label begins with the whole text of the previous case, but Select Case compares
            ' complete strings, so the shorter case never catches it.
            Case "Chiusure verticali opache coibentate sugli ambienti interni"
                Return CTIR15_bis.E_TIPO_PROSPETTO3.CHIUSURE_VERTICALI_OPACHE_COIBENTATE_AMBIENTI_INTERNI
            Case Else
                Return CTIR15_bis.E_TIPO_PROSPETTO3.CHIUSURE_VERTICALI_OPACHE_COIBENTATE
        End Select
    End Function

    ''' <summary>
    ''' Inverse of TipologiaPareteCoibentataDaStringAEnum; a value outside the two listed members
    ''' falls out of the Select and returns String.Empty.
    ''' </summary>
    Private Function TipologiaPareteCoibentataDaEnumAStringa(ByVal valore As CTIR15_bis.E_TIPO_PROSPETTO3) As String
        Select Case valore
            Case CTIR15_bis.E_TIPO_PROSPETTO3.CHIUSURE_VERTICALI_OPACHE_COIBENTATE
                Return "Chiusure verticali opache coibentate"
            Case CTIR15_bis.E_TIPO_PROSPETTO3.CHIUSURE_VERTICALI_OPACHE_COIBENTATE_AMBIENTI_INTERNI
                Return "Chiusure verticali opache coibentate sugli ambienti interni"
        End Select
        Return String.Empty
    End Function
#End Region

#End Region

#Region "Pavimenti"
    ''' <summary>
    ''' Nine floor descriptions map to CTIR15_bis.E_TIPO_PROSPETTO4; unmatched text falls back to
    ''' SOLETTA_LATEROCEMENTO, the first case.
    ''' </summary>
    Private Function TipologiaPavimentoDaStringaAEnum(ByVal valore As String) As CTIR15_bis.E_TIPO_PROSPETTO4
        Select Case valore
            Case "Soletta in laterocemento su ambienti non climatizzati non coibentati"
                Return CTIR15_bis.E_TIPO_PROSPETTO4.SOLETTA_LATEROCEMENTO
            Case "Solai prefabbricati in cls tipo predalles su ambienti non climatizzati non coibentati"
                Return CTIR15_bis.E_TIPO_PROSPETTO4.SOLAIO_PREFABBRCATO_CLS_TIPO_PREDALLES
            Case "Solai sotto ambienti non climatizzati coibentati"
                Return CTIR15_bis.E_TIPO_PROSPETTO4.SOLAI_SOTTO_AMBIENTI_NON_CLIMATIZZATI_COIBENTATI
            Case "Soletta in laterocemento su cantina"
                Return CTIR15_bis.E_TIPO_PROSPETTO4.SOLETTA_LATEROCEMENTO_SU_CANTINA
            Case "Soletta in laterocemento su vespaio o pilotis"
                Return CTIR15_bis.E_TIPO_PROSPETTO4.SOLETTA_LATEROCEMENTO_SU_VESPAIO_O_PILOTIS
            Case "Basamento in calcestruzzo su terreno"
                Return CTIR15_bis.E_TIPO_PROSPETTO4.BASAMENTO_IN_CLS_SU_TERRENO
            Case "Basamenti su vespaio o cantina coibentati"
                Return CTIR15_bis.E_TIPO_PROSPETTO4.BASAMENTO_SU_VESPAIO_O_CANTINA_COIBENTATI
            Case "Basamenti su pilotis coibentati"
                Return CTIR15_bis.E_TIPO_PROSPETTO4.BASAMENTO_SU_PILOTIS_COIBENTATO
            Case "Basamenti su terreno coibentati"
                Return CTIR15_bis.E_TIPO_PROSPETTO4.BASAMENTO_SU_TERRENO_COIBENTATO
            Case Else
                Return CTIR15_bis.E_TIPO_PROSPETTO4.SOLETTA_LATEROCEMENTO
        End Select
    End Function

    ''' <summary>
    ''' Exact inverse of TipologiaPavimentoDaStringaAEnum for the nine listed members, so each
    ''' description read in comes back unchanged; any other value returns String.Empty.
    ''' </summary>
    Private Function TipologiaPavimentoDaEnumAStringa(ByVal valore As CTIR15_bis.E_TIPO_PROSPETTO4) As String
        Select Case valore
            Case CTIR15_bis.E_TIPO_PROSPETTO4.SOLETTA_LATEROCEMENTO
                Return "Soletta in laterocemento su ambienti non climatizzati non coibentati"
            Case CTIR15_bis.E_TIPO_PROSPETTO4.SOLAIO_PREFABBRCATO_CLS_TIPO_PREDALLES
                Return "Solai prefabbricati in cls tipo predalles su ambienti non climatizzati non coibentati"
            Case CTIR15_bis.E_TIPO_PROSPETTO4.SOLAI_SOTTO_AMBIENTI_NON_CLIMATIZZATI_COIBENTATI
                Return "Solai sotto ambienti non climatizzati coibentati"
            Case CTIR15_bis.E_TIPO_PROSPETTO4.SOLETTA_LATEROCEMENTO_SU_CANTINA
                Return "Soletta in laterocemento su cantina"
            Case CTIR15_bis.E_TIPO_PROSPETTO4.SOLETTA_LATEROCEMENTO_SU_VESPAIO_O_PILOTIS
                Return "Soletta in laterocemento su vespaio o pilotis"
            Case CTIR15_bis.E_TIPO_PROSPETTO4.BASAMENTO_IN_CLS_SU_TERRENO
                Return "Basamento in calcestruzzo su terreno"
            Case CTIR15_bis.E_TIPO_PROSPETTO4.BASAMENTO_SU_VESPAIO_O_CANTINA_COIBENTATI
                Return "Basamenti su vespaio o cantina coibentati"
            Case CTIR15_bis.E_TIPO_PROSPETTO4.BASAMENTO_SU_PILOTIS_COIBENTATO
                Return "Basamenti su pilotis coibentati"
            Case CTIR15_bis.E_TIPO_PROSPETTO4.BASAMENTO_SU_TERRENO_COIBENTATO
                Return "Basamenti su terreno coibentati"
            Case Else
                Return String.Empty
        End Select
    End Function
#End Region

End Class

' Fills the form fields of a PDF template with the data of a PIN 4 derogation request, using
' Syncfusion's loaded-field type. The constructor chooses one of three templates from
' Folder_Antincendio and the name of the filled copy in the temporary folder, and stores both in
' clStampaPDFBase. Stampa handles one form field per call. It matches the field's name against a
' fixed list, reads the matching value from the clPIN4 record in clPratica.ArchivioPIN.PIN4_DEROGA
' and passes it to SettaValore. All three parts use the same record and the same name-to-value
' mapping.
Imports System.IO
Imports Syncfusion.Pdf.Parsing
Imports Syncfusion.Pdf
Imports Syncfusion.Pdf.Graphics
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi
Imports BRALEREX.ArchiviUI
Public Class clPin4_Stampa
    Inherits clStampaPDFBase

    ''' <summary>
    ''' Chooses which template the instance fills. Each value maps to its own file name in the
    ''' constructor.
    ''' </summary>
    Enum E_ParteStampaPIN4
        E_TESTA
        E_CORPO
        E_CODA
    End Enum

    ''' <summary>
    ''' Holds the part chosen in the constructor.
    ''' </summary>
    Dim parte As E_ParteStampaPIN4

    ''' <summary>Index of the first derogation the body page holds (set by the logger).</summary>
    Public numero_struttura As Integer

    ''' <summary>
    ''' numDeroga is only used for E_CORPO, where it becomes part of the output name. For example,
    ''' numDeroga = 3 gives "PIN_4_2018DerogaA_3.pdf". Several body pages can therefore come from
    ''' the one shared template without writing to the same temporary file. For E_TESTA and E_CODA
    ''' the argument is ignored.
    ''' </summary>
    Public Sub New(ByVal qualeParte As E_ParteStampaPIN4, Optional ByVal numDeroga As Byte = 0)
        ' VB requires the base constructor to run first. The output path below reads p_folderTemp
        ' from the base, so it is built only after this call.
        MyBase.New("", True)
        ' Both names start empty. If qualeParte is not one of the three enum values, no Case
        ' assigns them, and Path.Combine then returns just the folder path for the template and
        ' for the output.
        Dim nomeT As String = String.Empty
        Dim nomeF As String = String.Empty
        parte = qualeParte

        Select Case qualeParte
            Case E_ParteStampaPIN4.E_TESTA
                ' For this part the template and the filled copy have the same file name, but the
                ' copy goes to the temporary folder, so the template is not overwritten.
                nomeT = "PIN_4_2018Deroga.pdf"
                nomeF = "PIN_4_2018Deroga.pdf"
            Case E_ParteStampaPIN4.E_CORPO
                nomeT = "PIN_4_2018DerogaA.pdf"
                nomeF = "PIN_4_2018DerogaA_" & numDeroga & ".pdf"
            Case E_ParteStampaPIN4.E_CODA
                nomeT = "PIN_4_2018DerogaB.pdf"
                nomeF = "PIN_4_2018DerogaB.pdf"
        End Select

        ' Templates are read from the program's Antincendio folder, while the filled file goes to
        ' the base class's temporary folder. The two paths are kept separate.
        MyBase.p_nomeTemplate = Path.Combine(TERMOLOG.Strumenti.Programma.Folder_Antincendio, nomeT)
        MyBase.p_nomeFileFinale = Path.Combine(MyBase.p_folderTemp, nomeF)

    End Sub

    ''' <summary>
    ''' Builds the value for one field and writes it. The data record is fetched anew on each call,
    ''' so changes made to it between fields show up in the fields filled after the change.
    ''' </summary>
    Protected Overrides Sub Stampa(ByVal fkv As KeyValuePair(Of String, PdfLoadedField))

        ' The record comes from the shared archive and not from the constructor. The part being
        ' printed does not change which values are available.
        Dim dati As clPIN4 = clPratica.ArchivioPIN.PIN4_DEROGA

        Dim campo As PdfLoadedField = fkv.Value
        Dim nome As String = campo.Name

        Dim valoreCampo As String = String.Empty
        ' Both the field name and every Case label are upper-cased, so matching ignores letter
        ' case. "sottoscritto_cf" and "Sottoscritto_CF" pick the same value.
        Select Case nome.ToUpper
            Case "NProtocollo".ToUpper : valoreCampo = dati.NProtocollo
            Case "provinciaVVF".ToUpper : valoreCampo = dati.ProvinciaVVF
            Case "Sottoscritto_Cognome".ToUpper : valoreCampo = dati.Sottoscritto_Cognome
            Case "Sottoscritto_Nome".ToUpper : valoreCampo = dati.Sottoscritto_Nome
            Case "Sottoscritto_indirizzo".ToUpper : valoreCampo = dati.Sottoscritto_indirizzo
            Case "Sottoscritto_civico".ToUpper : valoreCampo = dati.Sottoscritto_civico
            Case "Sottoscritto_CAP".ToUpper : valoreCampo = dati.Sottoscritto_CAP
            Case "Sottoscritto_comune".ToUpper : valoreCampo = dati.Sottoscritto_comune
            Case "Sottoscritto_provincia".ToUpper : valoreCampo = dati.Sottoscritto_provincia
            Case "Sottoscritto_telefono".ToUpper : valoreCampo = dati.Sottoscritto_telefono
            Case "Sottoscritto_CF".ToUpper : valoreCampo = dati.Sottoscritto_CF
            ' The tax code is printed twice: whole in Sottoscritto_CF and split one character per
            ' box in Sottoscritto_CF_1 to _16. The box numbered n is filled by
            ' dammiCarattereAllaPosizione with the zero-based offset n-1. For example,
            ' Sottoscritto_CF_1 uses offset 0 and Sottoscritto_CF_16 uses offset 15.
            Case "Sottoscritto_CF_1".ToUpper : valoreCampo = dammiCarattereAllaPosizione(dati.Sottoscritto_CF, 0)
            Case "Sottoscritto_CF_2".ToUpper : valoreCampo = dammiCarattereAllaPosizione(dati.Sottoscritto_CF, 1)
            Case "Sottoscritto_CF_3".ToUpper : valoreCampo = dammiCarattereAllaPosizione(dati.Sottoscritto_CF, 2)
            Case "Sottoscritto_CF_4".ToUpper : valoreCampo = dammiCarattereAllaPosizione(dati.Sottoscritto_CF, 3)
            Case "Sottoscritto_CF_5".ToUpper : valoreCampo = dammiCarattereAllaPosizione(dati.Sottoscritto_CF, 4)
            Case "Sottoscritto_CF_6".ToUpper : valoreCampo = dammiCarattereAllaPosizione(dati.Sottoscritto_CF, 5)
            Case "Sottoscritto_CF_7".ToUpper : valoreCampo = dammiCarattereAllaPosizione(dati.Sottoscritto_CF, 6)
            Case "Sottoscritto_CF_8".ToUpper : valoreCampo = dammiCarattereAllaPosizione(dati.Sottoscritto_CF, 7)
            Case "Sottoscritto_CF_9".ToUpper : valoreCampo = dammiCarattereAllaPosizione(dati.Sottoscritto_CF, 8)
            Case "Sottoscritto_CF_10".ToUpper : valoreCampo = dammiCarattereAllaPosizione(dati.Sottoscritto_CF, 9)
            Case "Sottoscritto_CF_11".ToUpper : valoreCampo = dammiCarattereAllaPosizione(dati.Sottoscritto_CF, 10)
            Case "Sottoscritto_CF_12".ToUpper : valoreCampo = dammiCarattereAllaPosizione(dati.Sottoscritto_CF, 11)
            Case "Sottoscritto_CF_13".ToUpper : valoreCampo = dammiCarattereAllaPosizione(dati.Sottoscritto_CF, 12)
            Case "Sottoscritto_CF_14".ToUpper : valoreCampo = dammiCarattereAllaPosizione(dati.Sottoscritto_CF, 13)
            Case "Sottoscritto_CF_15".ToUpper : valoreCampo = dammiCarattereAllaPosizione(dati.Sottoscritto_CF, 14)
            Case "Sottoscritto_CF_16".ToUpper : valoreCampo = dammiCarattereAllaPosizione(dati.Sottoscritto_CF, 15)

            Case "Sottoscritto_qualifica".ToUpper : valoreCampo = dati.Sottoscritto_qualifica
            Case "Impresa_RagioneSociale".ToUpper : valoreCampo = dati.Impresa_RagioneSociale
            Case "Impresa_Indirizzo".ToUpper : valoreCampo = dati.Impresa_Indirizzo
            Case "Impresa_Civico".ToUpper : valoreCampo = dati.Impresa_Civico
            Case "Impresa_CAP".ToUpper : valoreCampo = dati.Impresa_CAP
            Case "Impresa_Comune".ToUpper : valoreCampo = dati.Impresa_Comune
            Case "Impresa_Provincia".ToUpper : valoreCampo = dati.Impresa_Provincia
            Case "Impresa_Telefono".ToUpper : valoreCampo = dati.Impresa_Telefono
            Case "Impresa_mail".ToUpper : valoreCampo = dati.Impresa_mail
            Case "Impresa_PEC".ToUpper : valoreCampo = dati.Impresa_PEC

            Case "Attivita".ToUpper : valoreCampo = dati.Attivita
            Case "Attivita_Indirizzo".ToUpper : valoreCampo = dati.Attivita_Indirizzo
            Case "Attivita_Civico".ToUpper : valoreCampo = dati.Attivita_Civico
            Case "Attivita_CAP".ToUpper : valoreCampo = dati.Attivita_CAP
            Case "Attivita_Comune".ToUpper : valoreCampo = dati.Attivita_Comune
            Case "Attivita_Provincia".ToUpper : valoreCampo = dati.Attivita_Provincia
            Case "Attivita_telefono".ToUpper : valoreCampo = dati.Attivita_telefono

            ' Up to ten activity categories sit between the Deroga1 and Deroga2 values, one field
            ' per category. There is no loop; each name has its own Case.
            Case "Deroga1".ToUpper : valoreCampo = dati.Deroga1
            Case "Attivita1_Categoria".ToUpper : valoreCampo = dati.Attivita1_Categoria
            Case "Attivita2_Categoria".ToUpper : valoreCampo = dati.Attivita2_Categoria
            Case "Attivita3_Categoria".ToUpper : valoreCampo = dati.Attivita3_Categoria
            Case "Attivita4_Categoria".ToUpper : valoreCampo = dati.Attivita4_Categoria
            Case "Attivita5_Categoria".ToUpper : valoreCampo = dati.Attivita5_Categoria
            Case "Attivita6_Categoria".ToUpper : valoreCampo = dati.Attivita6_Categoria
            Case "Attivita7_Categoria".ToUpper : valoreCampo = dati.Attivita7_Categoria
            Case "Attivita8_Categoria".ToUpper : valoreCampo = dati.Attivita8_Categoria
            Case "Attivita9_Categoria".ToUpper : valoreCampo = dati.Attivita9_Categoria
            Case "Attivita10_Categoria".ToUpper : valoreCampo = dati.Attivita10_Categoria
            Case "Deroga2".ToUpper : valoreCampo = dati.Deroga2

            Case "Progettista_Titolo".ToUpper : valoreCampo = dati.Progettista_Titolo
            Case "Progettista_Cognome".ToUpper : valoreCampo = dati.Progettista_Cognome
            Case "Progettista_Nome".ToUpper : valoreCampo = dati.Progettista_Nome
            Case "Progettista_Ordine".ToUpper : valoreCampo = dati.Progettista_Ordine
            Case "Progettista_numero".ToUpper : valoreCampo = dati.Progettista_numero
            Case "Progettista_codiceMI".ToUpper : valoreCampo = dati.Progettista_codiceMI
            Case "Progettista_indirizzoUfficio".ToUpper : valoreCampo = dati.Progettista_indirizzoUfficio
            Case "Progettista_civicoUfficio".ToUpper : valoreCampo = dati.Progettista_civicoUfficio
            Case "Progettista_CAPUfficio".ToUpper : valoreCampo = dati.Progettista_CAPUfficio
            Case "Progettista_comuneUfficio".ToUpper : valoreCampo = dati.Progettista_comuneUfficio
            Case "Progettista_provinciaUfficio".ToUpper : valoreCampo = dati.Progettista_provinciaUfficio
            Case "Progettista_telefonoUfficio".ToUpper : valoreCampo = dati.Progettista_telefonoUfficio
            Case "Progettista_mailUfficio".ToUpper : valoreCampo = dati.Progettista_mailUfficio
            Case "Progettista_PECUfficio".ToUpper : valoreCampo = dati.Progettista_PECUfficio

            ' The Deroga_ block and the Deroga2_ block below fill the same seven kinds of detail
            ' (activity number, provision, article, description, characteristics, assessment,
            ' measures) for two separate derogations from the same record.
            Case "Deroga_NAttivita".ToUpper : valoreCampo = dati.Deroga_Nattivita
            Case "Deroga_Disposizione".ToUpper : valoreCampo = dati.Deroga_Disposizione
            Case "Deroga_Articolo".ToUpper : valoreCampo = dati.Deroga_Articolo
            Case "Deroga_Descrizione".ToUpper : valoreCampo = dati.Deroga_Descrizione
            Case "Deroga_Caratteristiche".ToUpper : valoreCampo = dati.Deroga_Caratteristiche
            Case "Deroga_Valutazione".ToUpper : valoreCampo = dati.Deroga_Valutazione
            Case "Deroga_Misure".ToUpper : valoreCampo = dati.Deroga_Misure

            Case "Deroga2_NAttivita".ToUpper : valoreCampo = dati.Deroga2_Nattivita
            Case "Deroga2_Disposizione".ToUpper : valoreCampo = dati.Deroga2_Disposizione
            Case "Deroga2_Articolo".ToUpper : valoreCampo = dati.Deroga2_Articolo
            Case "Deroga2_Descrizione".ToUpper : valoreCampo = dati.Deroga2_Descrizione
            Case "Deroga2_Caratteristiche".ToUpper : valoreCampo = dati.Deroga2_Caratteristiche
            Case "Deroga2_Valutazione".ToUpper : valoreCampo = dati.Deroga2_Valutazione
            Case "Deroga2_Misure".ToUpper : valoreCampo = dati.Deroga2_Misure

            Case "RTV".ToUpper : valoreCampo = dati.RTV
            Case "Deroga_nFascicoli".ToUpper : valoreCampo = dati.Deroga_nFascicoli
            Case "Deroga_nElaborati".ToUpper : valoreCampo = dati.Deroga_nElaborati
            Case "Versamento".ToUpper : valoreCampo = dati.Versamento
            ' Date.MinValue means the date was not set, and it prints as an empty field instead of
            ' that minimum date. Any other date uses ToShortDateString, so its format follows the
            ' current culture.
            Case "Data_Versamento".ToUpper : valoreCampo = If(dati.Data_Versamento = Date.MinValue, String.Empty, dati.Data_Versamento.ToShortDateString)
            Case "Tesoreria_Versamento".ToUpper : valoreCampo = dati.Tesoreria_Versamento
            Case "Totale_Versamento".ToUpper : valoreCampo = dati.Totale_Versamento
            Case "Deroga_Nattivita".ToUpper : valoreCampo = dati.Deroga_Nattivita
            Case "Categoria".ToUpper : valoreCampo = dati.Categoria
            Case "Ricorso".ToUpper : valoreCampo = dati.Ricorso
            Case "Euro_attivita".ToUpper : valoreCampo = dati.Euro_attivita
            Case "Deroga2_Nattivita".ToUpper : valoreCampo = dati.Deroga2_Nattivita
            Case "Categoria2".ToUpper : valoreCampo = dati.Categoria2
            Case "Ricorso2".ToUpper : valoreCampo = dati.Ricorso2
            Case "Euro2_attivita".ToUpper : valoreCampo = dati.Euro2_attivita
            ' The payment table repeats activity number, category, Ricorso and amount for rows 1
            ' to 5. Each row reads its own numbered properties.
            Case "Deroga3_Nattivita".ToUpper : valoreCampo = dati.Deroga3_Nattivita
            Case "Categoria3".ToUpper : valoreCampo = dati.Categoria3
            Case "Ricorso3".ToUpper : valoreCampo = dati.Ricorso3
            Case "Euro3_attivita".ToUpper : valoreCampo = dati.Euro3_attivita
            Case "Deroga4_Nattivita".ToUpper : valoreCampo = dati.Deroga4_Nattivita
            Case "Categoria4".ToUpper : valoreCampo = dati.Categoria4
            Case "Ricorso4".ToUpper : valoreCampo = dati.Ricorso4
            Case "Euro4_attivita".ToUpper : valoreCampo = dati.Euro4_attivita
            Case "Deroga5_Nattivita".ToUpper : valoreCampo = dati.Deroga5_Nattivita
            Case "Categoria5".ToUpper : valoreCampo = dati.Categoria5
            Case "Ricorso5".ToUpper : valoreCampo = dati.Ricorso5
            Case "Euro5_attivita".ToUpper : valoreCampo = dati.Euro5_attivita

            Case "Euro6".ToUpper : valoreCampo = dati.Euro6
            Case "Euro7".ToUpper : valoreCampo = dati.Euro7

            Case "Diverso_Cognome".ToUpper : valoreCampo = dati.Diverso_Cognome
            Case "Diverso_Nome".ToUpper : valoreCampo = dati.Diverso_Nome
            Case "Diverso_Indirizzo".ToUpper : valoreCampo = dati.Diverso_Indirizzo
            Case "Diverso_civico".ToUpper : valoreCampo = dati.Diverso_civico
            Case "Diverso_CAP".ToUpper : valoreCampo = dati.Diverso_CAP
            Case "Diverso_comune".ToUpper : valoreCampo = dati.Diverso_comune
            Case "Diverso_provincia".ToUpper : valoreCampo = dati.Diverso_provincia
            Case "Diverso_telefono".ToUpper : valoreCampo = dati.Diverso_telefono
            Case "Diverso_mail".ToUpper : valoreCampo = dati.Diverso_mail
            Case "Diverso_PEC".ToUpper : valoreCampo = dati.Diverso_PEC

            Case "Istanza_pagine".ToUpper : valoreCampo = dati.Istanza_pagine
            ' The instance date printed here comes from Data_valutazione. Date.MinValue again
            ' prints as blank.
            Case "Data_istanza".ToUpper : valoreCampo = If(dati.Data_valutazione = Date.MinValue, String.Empty, dati.Data_valutazione.ToShortDateString)

            Case "Delegato_Titolo".ToUpper : valoreCampo = dati.Delegato_Titolo
            Case "Delegato_Cognome".ToUpper : valoreCampo = dati.Delegato_Cognome
            Case "Delegato_nome".ToUpper : valoreCampo = dati.Delegato_nome
            Case "Delegato_indirizzo".ToUpper : valoreCampo = dati.Delegato_indirizzo
            Case "Delegato_civico".ToUpper : valoreCampo = dati.Delegato_civico
            Case "Delegato_CAP".ToUpper : valoreCampo = dati.Delegato_CAP
            Case "Delegato_comune".ToUpper : valoreCampo = dati.Delegato_comune
            Case "Delegato_provincia".ToUpper : valoreCampo = dati.Delegato_provincia
            Case "Delegato_telefono".ToUpper : valoreCampo = dati.Delegato_telefono
            ' The delegation date follows the same rule: Date.MinValue prints as blank, and any
            ' other date prints in the current culture's short date format.
            Case "Data_delega".ToUpper : valoreCampo = If(dati.Data_delega = Date.MinValue, String.Empty, dati.Data_delega.ToShortDateString)
            ' A field name not listed above leaves valoreCampo as the empty string.
            Case Else
        End Select

        ' SettaValore runs for every field, matched or not. A field with no Case is therefore
        ' still passed to it, with empty text.
        SettaValore(campo, valoreCampo)
    End Sub

End Class

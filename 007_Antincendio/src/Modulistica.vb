' Fills the fields of two fire-safety PDF form templates from the data of the current practice.
' Each class passes its template file name to the shared PDF print base and overrides Stampa,
' which receives one loaded form field at a time. Stampa reads the matching record from
' clPratica.ArchivioPIN, picks the property whose name equals the field name ignoring case, and
' hands the resulting text to SettaValore. Field names that match no property still reach
' SettaValore, with an empty string.
Imports TERMOLOG.Archivi
Imports DevComponents.DotNetBar
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Strumenti.clStrumenti
Imports RensaTra.DateTime
Imports RensaTra.DataBaseUtility
Imports Syncfusion.Pdf.Parsing
Imports BRALEREX.GestioneUI

''' <summary>
''' Print class for the PIN 2-2 form: binds the "PIN_22_2018_CERT_REI.pdf" template to the clPIN2_2
''' record held in the practice archive.
''' </summary>
Public Class clPIN2_2_Stampa
    Inherits clStampaPDFBase
    ''' <summary>
    ''' The base constructor receives the template file name together with a True flag, whose
    ''' meaning is defined by clStampaPDFBase.
    ''' </summary>
    Sub New()
        MyBase.New("PIN_22_2018_CERT_REI.pdf", True)
    End Sub
    ''' <summary>
    ''' Handles a single form field: it resolves a string value for the field and writes it back, so
    ''' the whole form is filled only when this is invoked for every field.
    ''' </summary>
    Protected Overrides Sub Stampa(fkv As KeyValuePair(Of String, PdfLoadedField))
        ' The record is fetched again on every call, so each field reflects the archive's data at
        ' the moment that field is filled.
        Dim X As clPIN2_2 = clPratica.ArchivioPIN.PIN2_2_CERT_REI
        Dim fld As PdfLoadedField = fkv.Value
        ' The key of the pair is not used; the PDF field's own Name drives the mapping.
        Dim vKey As String = fld.Name
        Dim vOut As String = String.Empty
        ' Both sides are upper-cased so the match ignores case, e.g. a field named "edificio_cap"
        ' becomes "EDIFICIO_CAP", equals "Edificio_CAP".ToUpper, and receives X.Edificio_CAP.
        Select Case vKey.ToUpper
            Case "NProtocollo".ToUpper : vOut = X.NProtocollo
            Case "Progettista_Titolo".ToUpper : vOut = X.Progettista_Titolo
            Case "Progettista_Cognome".ToUpper : vOut = X.Progettista_Cognome
            Case "Progettista_Nome".ToUpper : vOut = X.Progettista_Nome
            Case "Progettista_Albo".ToUpper : vOut = X.Progettista_Albo
            Case "Progettista_Ordine".ToUpper : vOut = X.Progettista_Ordine
            Case "Progettista_numero".ToUpper : vOut = X.Progettista_numero
            Case "Progettista_codiceMI".ToUpper : vOut = X.Progettista_codiceMI
            Case "Progettista_indirizzoUfficio".ToUpper : vOut = X.Progettista_indirizzoUfficio
            Case "Progettista_civicoUfficio".ToUpper : vOut = X.Progettista_civicoUfficio
            Case "Progettista_CAPUfficio".ToUpper : vOut = X.Progettista_CAPUfficio
            Case "Progettista_comuneUfficio".ToUpper : vOut = X.Progettista_comuneUfficio
            Case "Progettista_provinciaUfficio".ToUpper : vOut = X.Progettista_provinciaUfficio
            Case "Progettista_telefonoUfficio".ToUpper : vOut = X.Progettista_telefonoUfficio
            Case "Progettista_mailUfficio".ToUpper : vOut = X.Progettista_mailUfficio
            Case "Progettista_PECUfficio".ToUpper : vOut = X.Progettista_PECUfficio
            Case "Edificio_Identificazione".ToUpper : vOut = X.Edificio_Identificazione
            Case "Edificio_Piano".ToUpper : vOut = X.Edificio_Piano
            Case "Edificio_Indirizzo".ToUpper : vOut = X.Edificio_Indirizzo
            Case "Edificio_Civico".ToUpper : vOut = X.Edificio_Civico
            Case "Edificio_CAP".ToUpper : vOut = X.Edificio_CAP
            Case "Edificio_Comune".ToUpper : vOut = X.Edificio_Comune
            Case "Edificio_Provincia".ToUpper : vOut = X.Edificio_Provincia
            Case "Edificio_Telefono".ToUpper : vOut = X.Edificio_Telefono
            Case "Edificio_Proprieta".ToUpper : vOut = X.Edificio_Proprieta
            Case "Edificio_ProprietaIndirizzo".ToUpper : vOut = X.Edificio_ProprietaIndirizzo
            Case "Edificio_ProprietaCivico".ToUpper : vOut = X.Edificio_ProprietaCivico
            Case "Edificio_ProprietaCAP".ToUpper : vOut = X.Edificio_ProprietaCAP
            Case "Edificio_ProprietaComune".ToUpper : vOut = X.Edificio_ProprietaComune
            Case "Edificio_ProprietaProvincia".ToUpper : vOut = X.Edificio_ProprietaProvincia
            Case "Edificio_ProprietaTelefono".ToUpper : vOut = X.Edificio_ProprietaTelefono
            Case "Pagine_Certificazione".ToUpper : vOut = X.Pagine_Certificazione
            Case "Tavole_Certificazione".ToUpper : vOut = X.Tavole_Certificazione
            ' Date.MinValue is treated as "no date entered" and prints as a blank field; any other
            ' date is formatted as a short date in the current culture.
            Case "Data_CERT_REI".ToUpper : vOut = If(X.Data_CERT_REI = Date.MinValue, String.Empty, X.Data_CERT_REI.ToShortDateString)
            Case "N_Fuoco".ToUpper : vOut = X.N_Fuoco
            Case "Elemento_Fuoco".ToUpper : vOut = X.Elemento_Fuoco
            Case "Resistenza_Fuoco".ToUpper : vOut = X.Resistenza_Fuoco
            Case "Descrizione_Fuoco".ToUpper : vOut = X.Descrizione_Fuoco
            Case "Metodo_sperimentale".ToUpper : vOut = X.Metodo_sperimentale
            Case "Metodo_tabellare".ToUpper : vOut = X.Metodo_tabellare
            Case "Metodo_analitico".ToUpper : vOut = X.Metodo_analitico
            Case "Allegato_Fuoco".ToUpper : vOut = X.Allegato_Fuoco
            Case "Allegato2_Fuoco".ToUpper : vOut = X.Allegato2_Fuoco
            Case "Allegato3_Fuoco".ToUpper : vOut = X.Allegato3_Fuoco
            Case "Allegato4_Fuoco".ToUpper : vOut = X.Allegato4_Fuoco
            Case "Nbis_Fuoco".ToUpper : vOut = X.Nbis_Fuoco
            Case "Elementobis_Fuoco".ToUpper : vOut = X.Elementobis_Fuoco
            Case "Resistenzabis_Fuoco".ToUpper : vOut = X.Resistenzabis_Fuoco
            Case "Descrizionebis_Fuoco".ToUpper : vOut = X.Descrizionebis_Fuoco
            Case "Metodobis_sperimentale".ToUpper : vOut = X.Metodobis_sperimentale
            Case "Metodobis_tabellare".ToUpper : vOut = X.Metodobis_tabellare
            Case "Metodobis_analitico".ToUpper : vOut = X.Metodobis_analitico
            Case "Allegatobis_Fuoco".ToUpper : vOut = X.Allegatobis_Fuoco
            Case "Allegato2bis_Fuoco".ToUpper : vOut = X.Allegato2bis_Fuoco
            Case "Allegato3bis_Fuoco".ToUpper : vOut = X.Allegato3bis_Fuoco
            Case "Allegato4bis_Fuoco".ToUpper : vOut = X.Allegato4bis_Fuoco
            ' An unknown field name falls through here, leaving vOut as String.Empty.
            Case Else
        End Select
        ' Runs for every field, matched or not, so unmatched fields are written with an empty
        ' string rather than skipped.
        SettaValore(fld, vOut)
    End Sub
End Class

''' <summary>
''' Print class for the PIN 2-3 form: same mechanism as clPIN2_2_Stampa, but bound to the
''' "PIN_23_2018_DICH_PROD.pdf" template and the clPIN2_3 record.
''' </summary>
Public Class clPIN2_3_Stampa
    Inherits clStampaPDFBase
    ''' <summary>
    ''' As above, the True flag is passed through to clStampaPDFBase unchanged.
    ''' </summary>
    Sub New()
        MyBase.New("PIN_23_2018_DICH_PROD.pdf", True)
    End Sub
    ''' <summary>
    ''' Per-field fill for the PIN 2-3 template; the designer and building cases mirror those of the
    ''' PIN 2-2 class, while the cases after the date are specific to this form.
    ''' </summary>
    Protected Overrides Sub Stampa(fkv As KeyValuePair(Of String, PdfLoadedField))
        ' Reads PIN2_3_DICH_PROD from the same ArchivioPIN, so both forms share the practice
        ' archive but draw on separate records.
        Dim X As clPIN2_3 = clPratica.ArchivioPIN.PIN2_3_DICH_PROD
        Dim fld As PdfLoadedField = fkv.Value
        Dim vKey As String = fld.Name
        Dim vOut As String = String.Empty
        ' Case-insensitive match of the PDF field name, built the same way as in clPIN2_2_Stampa;
        ' a field is filled only if its name equals one of these literals apart from case.
        Select Case vKey.ToUpper
            Case "NProtocollo".ToUpper : vOut = X.NProtocollo
            Case "Progettista_Titolo".ToUpper : vOut = X.Progettista_Titolo
            Case "Progettista_Cognome".ToUpper : vOut = X.Progettista_Cognome
            Case "Progettista_Nome".ToUpper : vOut = X.Progettista_Nome
            Case "Progettista_Albo".ToUpper : vOut = X.Progettista_Albo
            Case "Progettista_Ordine".ToUpper : vOut = X.Progettista_Ordine
            Case "Progettista_numero".ToUpper : vOut = X.Progettista_numero
            Case "Progettista_codiceMI".ToUpper : vOut = X.Progettista_codiceMI
            Case "Progettista_indirizzoUfficio".ToUpper : vOut = X.Progettista_indirizzoUfficio
            Case "Progettista_civicoUfficio".ToUpper : vOut = X.Progettista_civicoUfficio
            Case "Progettista_CAPUfficio".ToUpper : vOut = X.Progettista_CAPUfficio
            Case "Progettista_comuneUfficio".ToUpper : vOut = X.Progettista_comuneUfficio
            Case "Progettista_provinciaUfficio".ToUpper : vOut = X.Progettista_provinciaUfficio
            Case "Progettista_telefonoUfficio".ToUpper : vOut = X.Progettista_telefonoUfficio
            Case "Progettista_mailUfficio".ToUpper : vOut = X.Progettista_mailUfficio
            Case "Progettista_PECUfficio".ToUpper : vOut = X.Progettista_PECUfficio
            Case "Edificio_Identificazione".ToUpper : vOut = X.Edificio_Identificazione
            Case "Edificio_Piano".ToUpper : vOut = X.Edificio_Piano
            Case "Edificio_Indirizzo".ToUpper : vOut = X.Edificio_Indirizzo
            Case "Edificio_Civico".ToUpper : vOut = X.Edificio_Civico
            Case "Edificio_CAP".ToUpper : vOut = X.Edificio_CAP
            Case "Edificio_Comune".ToUpper : vOut = X.Edificio_Comune
            Case "Edificio_Provincia".ToUpper : vOut = X.Edificio_Provincia
            Case "Edificio_Telefono".ToUpper : vOut = X.Edificio_Telefono
            Case "Edificio_Proprieta".ToUpper : vOut = X.Edificio_Proprieta
            Case "Edificio_ProprietaIndirizzo".ToUpper : vOut = X.Edificio_ProprietaIndirizzo
            Case "Edificio_ProprietaCivico".ToUpper : vOut = X.Edificio_ProprietaCivico
            Case "Edificio_ProprietaCAP".ToUpper : vOut = X.Edificio_ProprietaCAP
            Case "Edificio_ProprietaComune".ToUpper : vOut = X.Edificio_ProprietaComune
            Case "Edificio_ProprietaProvincia".ToUpper : vOut = X.Edificio_ProprietaProvincia
            Case "Edificio_ProprietaTelefono".ToUpper : vOut = X.Edificio_ProprietaTelefono
            Case "Pagine_Certificazione".ToUpper : vOut = X.Pagine_Certificazione
            Case "Tavole_Certificazione".ToUpper : vOut = X.Tavole_Certificazione
            ' Same Date.MinValue-to-blank rule as Data_CERT_REI, applied to the declaration date
            ' of this form.
            Case "Data_DICH_PROD".ToUpper : vOut = If(X.Data_DICH_PROD = Date.MinValue, String.Empty, X.Data_DICH_PROD.ToShortDateString)
            Case "Numero_Identificativo".ToUpper : vOut = X.Numero_Identificativo
            Case "Classe_Reazione".ToUpper : vOut = X.Classe_Reazione
            Case "Classe_Resistenza".ToUpper : vOut = X.Classe_Resistenza
            Case "Dati_Commerciali".ToUpper : vOut = X.Dati_Commerciali
            Case "Dic_conformita".ToUpper : vOut = X.Dic_conformita
            Case "Copia_CE".ToUpper : vOut = X.Copia_CE
            Case "Prova".ToUpper : vOut = X.Prova
            Case "Rapporti_prova".ToUpper : vOut = X.Rapporti_prova
            Case "Corretta_posa".ToUpper : vOut = X.Corretta_posa
            Case "Dop".ToUpper : vOut = X.Dop
            Case "Altro_23".ToUpper : vOut = X.Altro_23
            Case "Altri_allegati".ToUpper : vOut = X.Altri_allegati
            ' Any field not listed here, including those that exist only in the PIN 2-2 form, ends
            ' up blank.
            Case Else
        End Select
        ' Writes the resolved text, or the empty string when no case matched, into the loaded
        ' field.
        SettaValore(fld, vOut)
    End Sub
End Class

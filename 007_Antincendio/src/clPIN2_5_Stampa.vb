' Fills the form fields of the PDF template named in the constructor with values from a
' certificate record. The class inherits from clStampaPDFBase and overrides Stampa, which receives
' one loaded form field at a time as a string-keyed pair. It looks up the value for that field's
' name and writes it back through SettaValore. Each call reads the same shared record from
' clPratica.ArchivioPIN, so the record must be filled in before printing starts.
Imports Syncfusion.Pdf.Parsing
Public Class clPIN2_5_Stampa
    Inherits clStampaPDFBase

    Public Sub New()
        ' Passes the template file name and a flag to the base constructor; only the file name
        ' ties this class to its field list below.
        MyBase.New("PIN_25_2018_CERT_IMP.pdf", True)
    End Sub

    Protected Overrides Sub Stampa(fkv As KeyValuePair(Of String, PdfLoadedField))
        ' Reads the record again on every call rather than caching it, so each field gets the
        ' record's value at the moment that field is processed.
        Dim pin = clPratica.ArchivioPIN.PIN2_5_CERT_IMP
        Dim fld = fkv.Value
        Dim Nome = fld.Name
        Dim val As String = String.Empty
        ' Matching uses the field's own Name, not the pair's key, with both sides upper-cased, so
        ' it ignores case: a PDF field named "nprotocollo" still matches "NProtocollo". A field
        ' name that matches no case leaves val as String.Empty.
        Select Case Nome.ToUpper
            Case "NProtocollo".ToUpper : val = pin.NProtocollo
            Case "Progettista_Titolo".ToUpper : val = pin.Progettista_Titolo
            Case "Progettista_Cognome".ToUpper : val = pin.Progettista_Cognome
            Case "Progettista_Nome".ToUpper : val = pin.Progettista_Nome
            Case "Progettista_Ordine".ToUpper : val = pin.Progettista_Ordine
            Case "Progettista_numero".ToUpper : val = pin.Progettista_numero
            Case "Progettista_codiceMI".ToUpper : val = pin.Progettista_codiceMI
            Case "Progettista_indirizzoUfficio".ToUpper : val = pin.Progettista_indirizzoUfficio
            Case "Progettista_civicoUfficio".ToUpper : val = pin.Progettista_civicoUfficio
            Case "Progettista_CAPUfficio".ToUpper : val = pin.Progettista_CAPUfficio
            Case "Progettista_comuneUfficio".ToUpper : val = pin.Progettista_comuneUfficio
            Case "Progettista_provinciaUfficio".ToUpper : val = pin.Progettista_provinciaUfficio
            Case "Progettista_telefonoUfficio".ToUpper : val = pin.Progettista_telefonoUfficio
            Case "Progettista_mailUfficio".ToUpper : val = pin.Progettista_mailUfficio
            Case "Progettista_PECUfficio".ToUpper : val = pin.Progettista_PECUfficio
            Case "Nuovo_impianto".ToUpper : val = pin.Nuovo_impianto
            Case "Ampliamento".ToUpper : val = pin.Ampliamento
            Case "Altro_cert_imp".ToUpper : val = pin.Altro_cert_imp
            Case "Specifica_Altro_Cert_imp".ToUpper : val = pin.Specifica_Altro_Cert_imp
            Case "Edificio_Identificazione".ToUpper : val = pin.Edificio_Identificazione
            Case "Edificio_Piano".ToUpper : val = pin.Edificio_Piano
            Case "Edificio_Indirizzo".ToUpper : val = pin.Edificio_Indirizzo
            Case "Edificio_Civico".ToUpper : val = pin.Edificio_Civico
            Case "Edificio_CAP".ToUpper : val = pin.Edificio_CAP
            Case "Edificio_Comune".ToUpper : val = pin.Edificio_Comune
            Case "Edificio_Provincia".ToUpper : val = pin.Edificio_Provincia
            Case "Edificio_Telefono".ToUpper : val = pin.Edificio_Telefono
            Case "Edificio_Proprieta".ToUpper : val = pin.Edificio_Proprieta
            Case "Edificio_ProprietaIndirizzo".ToUpper : val = pin.Edificio_ProprietaIndirizzo
            Case "Edificio_ProprietaCivico".ToUpper : val = pin.Edificio_ProprietaCivico
            Case "Edificio_ProprietaCAP".ToUpper : val = pin.Edificio_ProprietaCAP
            Case "Edificio_ProprietaComune".ToUpper : val = pin.Edificio_ProprietaComune
            Case "Edificio_ProprietaProvincia".ToUpper : val = pin.Edificio_ProprietaProvincia
            Case "Edificio_ProprietaTelefono".ToUpper : val = pin.Edificio_ProprietaTelefono
            Case "CERT1".ToUpper : val = pin.CERT1
            Case "CERT2".ToUpper : val = pin.CERT2
            Case "CERT3".ToUpper : val = pin.CERT3
            Case "CERT4".ToUpper : val = pin.CERT4
            Case "CERT5".ToUpper : val = pin.CERT5
            Case "CERT6".ToUpper : val = pin.CERT6
            Case "CERT7".ToUpper : val = pin.CERT7
            Case "CERT8".ToUpper : val = pin.CERT8
            Case "CERT9".ToUpper : val = pin.CERT9
            Case "Denominazione_Impianto".ToUpper : val = pin.Denominazione_Impianto
            Case "Descrizione_Impianto".ToUpper : val = pin.Descrizione_Impianto
            Case "Disposizioni".ToUpper : val = pin.Disposizioni
            Case "Disposizioni_testo".ToUpper : val = pin.Disposizioni_testo
            Case "Norme".ToUpper : val = pin.Norme
            Case "Disposizioni_UNI".ToUpper : val = pin.Disposizioni_UNI
            ' Date.MinValue is treated as "no date" and prints blank. Any other date uses
            ' ToShortDateString, so its format follows the current culture.
            Case "Data_CERT_IMP".ToUpper : val = If(pin.Data_CERT_IMP = Date.MinValue, String.Empty, pin.Data_CERT_IMP.ToShortDateString)
        End Select
        ' Runs for every field, including unmatched ones, so those fields are set to an empty
        ' string rather than left as they are.
        SettaValore(fld, val)
    End Sub

End Class

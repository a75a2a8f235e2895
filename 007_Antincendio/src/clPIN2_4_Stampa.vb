' Fills the form fields of a PDF template with the values of one installation declaration record
' held by the current practice. The constructor hands the template file name to clStampaPDFBase,
' and Stampa overrides a base hook that receives a key/value pair whose value is a loaded PDF form
' field. Each call matches the field's name case-insensitively against a fixed set of labels,
' reads the matching property of clPratica.ArchivioPIN.PIN2_4_DICH_IMP, and passes the text to
' SettaValore. Names with no matching label still reach SettaValore, with an empty string.
Imports clsGestoreDB
Imports clsStampaPDF

Public Class clPIN2_4_Stampa
    Inherits clStampaPDFBase

    Sub New()
        ' This template file name is all the class gives the base. Replacing the PDF means the new
        ' form's field names must still match the Case labels below.
        MyBase.New("PIN_24_2018_DICH_IMP.pdf")
    End Sub
    ''' <summary>
    ''' Each field is handled on its own. The record is read, one property is chosen by the field's
    ''' name, dates become text, and the result is written through the inherited SettaValore.
    ''' </summary>
    Protected Overrides Sub Stampa(fkv As KeyValuePair(Of String, Syncfusion.Pdf.Parsing.PdfLoadedField))

        ' The record is fetched again on every call, so each field takes its value from whatever
        ' record clPratica.ArchivioPIN exposes at that moment.
        Dim PIN2_4 = clPratica.ArchivioPIN.PIN2_4_DICH_IMP
        Dim field = fkv.Value
        ' Matching uses the field object's own Name, not the pair's key.
        Dim Nome = field.Name
        ' Valore starts empty, so a field whose name matches no Case still goes to SettaValore
        ' with an empty string.
        Dim Valore As String = String.Empty
        'aggiungo 2.4_DICH IMP
        'Lista campi per la creazione dell'XML
        '-NProtocollo"
        '-Installatore_Cognome
        '-Installatore_Nome		
        '-Installatore_indirizzo	
        '-Installatore_civico
        '-Installatore_CAP
        '-Installatore_comune		
        '-Installatore_provincia	
        '-Installatore_telefono	
        '-Installatore_qualita	
        '-Impresa_RagioneSociale	
        '-Impresa_Settore	
        '-Impresa_Indirizzo	
        '-Impresa_Civico	
        '-Impresa_CAP	
        '-Impresa_Comune	
        '-Impresa_MAIL	
        '-Impresa_Telefono	
        '-Impresa_PEC	
        '-Impresa_PIVA	
        '-Impresa_CCIAA_Provincia	
        '-Impresa_CCIAA	
        '-Impresa_Altri_casi	
        '-Nuovo_impianto	
        '-Ampliamento	
        '-Altro_cert_imp	
        '-Specifica_Altro_Cert_imp	
        '-Commissionato_DICH_IMP	
        '-Edificio_Identificazione	
        '-Edificio_Piano	
        '-Edificio_Indirizzo	
        '-Edificio_Civico	
        '-Edificio_CAP	
        '-Edificio_Comune	
        '-Edificio_Provincia	
        '-Edificio_Telefono	
        '-Edificio_Proprieta	
        '-Edificio_ProprietaIndirizzo	
        '-Edificio_ProprietaCivico	
        '-Edificio_ProprietaCAP	
        '-Edificio_ProprietaComune	
        '-Edificio_ProprietaProvincia	
        '-Edificio_ProprietaTelefono	
        '-Edificio_PEC	
        '-CERT1	
        '-CERT2	
        '-CERT3	
        '-CERT4	
        '-CERT5	
        '-CERT6	
        '-CERT7	
        '-CERT8	
        '-CERT9	
        '-Denominazione_impianto	
        '-Descrizione_impianto	
        '-Progettista_Cognome_Nome	
        '-Data_prog	
        '-Progettista_Ordine	
        '-Progettista_Numero	
        '-Disp_prev_inc	
        '-ALTRO_specificare	
        '-ALTRO_specificare2	
        '-Data_DICH_IMP	

#Region "2_4_DICH_IMP"


        'Popolamento automatico dei campi
        Select Case Nome.ToUpper


            ' Both the field name and each label are uppercased before comparing. A PDF field
            ' named "nprotocollo" becomes "NPROTOCOLLO" and matches here.
            Case "NProtocollo".ToUpper : Valore = PIN2_4.NProtocollo


            Case "Installatore_Cognome".ToUpper : Valore = PIN2_4.Installatore_Cognome
            Case "Installatore_Nome".ToUpper : Valore = PIN2_4.Installatore_Nome
            Case "Installatore_indirizzo".ToUpper : Valore = PIN2_4.Installatore_indirizzo
            Case "Installatore_civico".ToUpper : Valore = PIN2_4.Installatore_civico
            Case "Installatore_CAP".ToUpper : Valore = PIN2_4.Installatore_CAP
            Case "Installatore_comune".ToUpper : Valore = PIN2_4.Installatore_comune
            Case "Installatore_provincia".ToUpper : Valore = PIN2_4.Installatore_provincia
            Case "Installatore_telefono".ToUpper : Valore = PIN2_4.Installatore_telefono
            Case "Installatore_qualita".ToUpper : Valore = PIN2_4.Installatore_qualita
            Case "Impresa_RagioneSociale".ToUpper : Valore = PIN2_4.Impresa_RagioneSociale
            Case "Impresa_RagioneSociale".ToUpper : Valore = PIN2_4.Impresa_RagioneSociale
            Case "Impresa_Settore".ToUpper : Valore = PIN2_4.Impresa_Settore
            Case "Impresa_Indirizzo".ToUpper : Valore = PIN2_4.Impresa_Indirizzo
            Case "Impresa_Civico".ToUpper : Valore = PIN2_4.Impresa_Civico
            Case "Impresa_CAP".ToUpper : Valore = PIN2_4.Impresa_CAP
            Case "Impresa_Comune".ToUpper : Valore = PIN2_4.Impresa_Comune
            Case "Impresa_Provincia".ToUpper : Valore = PIN2_4.Impresa_Provincia
            Case "Impresa_Telefono".ToUpper : Valore = PIN2_4.Impresa_Telefono
            ' The list above spells this Impresa_MAIL. The uppercase comparison lets either
            ' spelling in the PDF match.
            Case "Impresa_mail".ToUpper : Valore = PIN2_4.Impresa_mail
            Case "Impresa_PEC".ToUpper : Valore = PIN2_4.Impresa_PEC
            Case "Impresa_PIVA".ToUpper : Valore = PIN2_4.Impresa_PIVA
            Case "Impresa_CCIAA_Provincia".ToUpper : Valore = PIN2_4.Impresa_CCIAA_Provincia
            Case "Impresa_CCIAA".ToUpper : Valore = PIN2_4.Impresa_CCIAA
            Case "Impresa_Altri_casi".ToUpper : Valore = PIN2_4.Impresa_Altri_casi
            Case "Nuovo_impianto".ToUpper : Valore = PIN2_4.Nuovo_impianto
            Case "Ampliamento".ToUpper : Valore = PIN2_4.Ampliamento
            Case "Altro_cert_imp".ToUpper : Valore = PIN2_4.Altro_cert_imp
            Case "Specifica_Altro_Cert_imp".ToUpper : Valore = PIN2_4.Specifica_Altro_Cert_imp

            Case "Commissionato_DICH_IMP".ToUpper : Valore = PIN2_4.Commissionato_DICH_IMP
            Case "Edificio_Identificazione".ToUpper : Valore = PIN2_4.Edificio_Identificazione
            Case "Edificio_Piano".ToUpper : Valore = PIN2_4.Edificio_Piano
            Case "Edificio_Indirizzo".ToUpper : Valore = PIN2_4.Edificio_Indirizzo
            Case "Edificio_Civico".ToUpper : Valore = PIN2_4.Edificio_Civico
            Case "Edificio_CAP".ToUpper : Valore = PIN2_4.Edificio_CAP
            Case "Edificio_Comune".ToUpper : Valore = PIN2_4.Edificio_Comune
            Case "Edificio_Provincia".ToUpper : Valore = PIN2_4.Edificio_Provincia
            Case "Edificio_Telefono".ToUpper : Valore = PIN2_4.Edificio_Telefono
            Case "Edificio_Proprieta".ToUpper : Valore = PIN2_4.Edificio_Proprieta
            Case "Edificio_ProprietaIndirizzo".ToUpper : Valore = PIN2_4.Edificio_ProprietaIndirizzo
            Case "Edificio_ProprietaCivico".ToUpper : Valore = PIN2_4.Edificio_ProprietaCivico
            Case "Edificio_ProprietaCAP".ToUpper : Valore = PIN2_4.Edificio_ProprietaCAP
            Case "Edificio_ProprietaComune".ToUpper : Valore = PIN2_4.Edificio_ProprietaComune
            Case "Edificio_ProprietaProvincia".ToUpper : Valore = PIN2_4.Edificio_ProprietaProvincia
            Case "Edificio_ProprietaTelefono".ToUpper : Valore = PIN2_4.Edificio_ProprietaTelefono
            Case "Edificio_PEC".ToUpper : Valore = PIN2_4.Edificio_PEC
            ' The nine CERT fields map one to one onto properties CERT1 to CERT9. A tenth field
            ' would need both a property and a Case.
            Case "CERT1".ToUpper : Valore = PIN2_4.CERT1
            Case "CERT2".ToUpper : Valore = PIN2_4.CERT2
            Case "CERT3".ToUpper : Valore = PIN2_4.CERT3
            Case "CERT4".ToUpper : Valore = PIN2_4.CERT4
            Case "CERT5".ToUpper : Valore = PIN2_4.CERT5
            Case "CERT6".ToUpper : Valore = PIN2_4.CERT6
            Case "CERT7".ToUpper : Valore = PIN2_4.CERT7
            Case "CERT8".ToUpper : Valore = PIN2_4.CERT8
            Case "CERT9".ToUpper : Valore = PIN2_4.CERT9
            Case "Denominazione_impianto".ToUpper : Valore = PIN2_4.Denominazione_impianto
            Case "Descrizione_impianto".ToUpper : Valore = PIN2_4.Descrizione_impianto
            Case "Progettista_Cognome_Nome".ToUpper : Valore = PIN2_4.Progettista_Cognome_Nome
            ' Date.MinValue is the "not set" marker and prints as an empty field. Any other date
            ' uses ToShortDateString, which follows the current culture: 5 March 2018 prints as
            ' 05/03/2018 under Italian settings.
            Case "Data_prog".ToUpper : Valore = If(PIN2_4.Data_prog = Date.MinValue, String.Empty, PIN2_4.Data_prog.ToShortDateString())
            Case "Progettista_Ordine".ToUpper : Valore = PIN2_4.Progettista_Ordine
            ' The label says Numero and the property is Progettista_numero. Visual Basic
            ' identifiers ignore case, so this is the same member.
            Case "Progettista_Numero".ToUpper : Valore = PIN2_4.Progettista_numero
            Case "Disp_prev_inc".ToUpper : Valore = PIN2_4.Disp_prev_inc
            Case "ALTRO_specificare".ToUpper : Valore = PIN2_4.ALTRO_specificare
            Case "ALTRO_specificare2".ToUpper : Valore = PIN2_4.ALTRO_specificare2
            ' This follows the same rule as Data_prog: a Date.MinValue declaration date leaves the
            ' field blank instead of printing the minimum date.
            Case "Data_DICH_IMP".ToUpper : Valore = If(PIN2_4.Data_DICH_IMP = Date.MinValue, String.Empty, PIN2_4.Data_DICH_IMP.ToShortDateString())
        End Select

#End Region

        ' This runs after the Select for every field, matched or not, so each field receives
        ' exactly one value per call.
        SettaValore(field, Valore)

    End Sub

End Class

' Produces the cover page of the gas network report. A Word template is loaded and its fields are
' filled with the chapter, the installation's address and description, the client's and designer's
' names and addresses, and today's date. The result is saved as Copertina.doc in the temporary
' folder. The designer record is read once before the field loop, while the client record is read
' only when its name field is met. Try/Finally releases the text control whether or not a step
' throws.
Imports TXTextControl
Imports BRALEREX.Strumenti
Imports BRALEREX.Archivi
Imports Newtonsoft.Json


Namespace TERMOLOG.RetiGas
Public Class copertina_PerStampa

    Private p_Capitolo As String
    Private p_cartellaTEMP As String
    Private settings As New JsonSerializerSettings()

    Private _nomeTemplate As String = ""
    Private _nomeFileFinale As String
    Private _datigenerali As ctrDatiGenerali
    ReadOnly Property nomeFileFinale As String
        Get
            Return _nomeFileFinale
        End Get
    End Property

    Public Function nomeTemplate() As String
        Return IO.Path.Combine(Programma.Folder_Templates, "GAS_Relazione_COPERTINA_1.docx")
    End Function

    ''' <summary>
    ''' Only stores its arguments and derives the paths; an empty chapter becomes "1".
    ''' </summary>
    Public Sub New(cartellaTEMP As String, datigenerali As ctrDatiGenerali, Optional ByVal capitolo As String = "")
        On Error Resume Next

        _datigenerali = datigenerali

        If capitolo = "" Then capitolo = "1"
        p_Capitolo = capitolo
        p_cartellaTEMP = cartellaTEMP

        _nomeTemplate = nomeTemplate()
        _nomeFileFinale = IO.Path.Combine(p_cartellaTEMP, "Copertina.doc")


    End Sub

    Public Sub Stampa()
        Dim tx As New TXTextControl.TextControl
        Try
        tx.CreateControl()

        CaricaFile(tx, _nomeTemplate, False)

        Dim p As New Elementi.clAnagrafica
        ' Loaded once with arguments 0 and True and reused for the designer's name and address
        ' fields.
        p.RetrieveFromDbSqlce(0, True)

        Dim FieldsE As TextFieldCollectionBase.TextFieldEnumerator = tx.ApplicationFields.GetEnumerator()
        While FieldsE.MoveNext()
            Dim applicationField As ApplicationField = DirectCast(FieldsE.Current, ApplicationField)

            Select Case applicationField.Parameters(0).ToUpper
                Case "capitolo".ToUpper
                    applicationField.Text = p_Capitolo

                Case "indirizzoimpianto".ToUpper
                    ' Addresses are joined as street,number postcode town-province, with a comma
                    ' after the street and a dash before the province.
                    applicationField.Text = laReteGas.Città.Indirizzo & "," & laReteGas.Città.Civico & " " & laReteGas.Città.CAP & " " & laReteGas.Città.Nome & "-" & laReteGas.Città.Provincia

                Case "DescrizioneImpianto".ToUpper
                    applicationField.Text = laReteGas.DatiGenerali.Nome

                Case "NomCognCommittente".ToUpper
                    Dim c As New Elementi.clAnagrafica
                    ' Reads the client's record by the Id held on the network and prints its
                    ' ToString result.
                    c.RetrieveFromDbSqlce(laReteGas.committente.Id, False)
                    applicationField.Text = c.ToString


                Case "IndirizzoCommittente".ToUpper
                    applicationField.Text = laReteGas.committente.Indirizzo.Indirizzo & "," & laReteGas.committente.Indirizzo.Civico & " " & laReteGas.committente.Indirizzo.CAP & " " & laReteGas.committente.Indirizzo.Nome & "-" & laReteGas.committente.Indirizzo.Provincia

                Case "nomcognprogettista".ToUpper
                    applicationField.Text = p.ToString

                Case "IndirizzoProgettista".ToUpper
                    applicationField.Text = p.indirizzo_studio & "," & p.CivicoStudio & " " & p.cap_studio & " " & p.citta_studio & "-" & p.prov_studio


                Case "comuneimpianto".ToUpper
                    applicationField.Text = laReteGas.Città.Nome


                Case "provinciaimpianto".ToUpper
                    applicationField.Text = laReteGas.Città.Provincia

                Case "datacompilazione".ToUpper
                    ' Date of printing in day/month/year form, taken from the clock when the field
                    ' is filled.
                    applicationField.Text = Format(Now, "dd/MM/yyyy")
            End Select

        End While
        Aggiungi_Intestazione_PieDiPagina(tx, True, "")
        SalvaDOC(tx, _nomeFileFinale)
        Finally
            tx.Dispose()
        End Try
    End Sub
End Class
End Namespace

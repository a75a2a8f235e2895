' Builds the cover page of the chimney report as a Word document. The constructor sets the chapter
' number, the template path and the output path. Stampa then loads the template into an off-screen
' TextControl and fills each application field from the open project and two personal records. It
' adds header and footer, then saves to Copertina.doc in the temp folder, the path that
' nomeFileFinale reports.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.Strumenti
Imports TXTextControl
Imports TERMOLOG.Archivi.Globale

Namespace TERMOLOG.CanneFumarie
Public Class copertina_PerStampa
    Private p_Capitolo As String
    Private p_cartellaTEMP As String
    Private _nomeTemplate As String = ""
    Private _nomeFileFinale As String
    Private _datigenerali As ctrDatiGenerali

    Public ReadOnly Property nomeFileFinale() As String
        Get
            Return _nomeFileFinale
        End Get
    End Property


    Public Function nomeTemplate() As String
        Return System.IO.Path.Combine(Programma.Folder_Templates, "CAMINI_Relazione_COPERTINA.doc")
    End Function

    Public Sub New(ByVal cartellaTEMP As String, ByVal datigenerali As ctrDatiGenerali, Optional ByVal capitolo As String = "")
        On Error Resume Next
        _datigenerali = datigenerali
        ' An empty chapter becomes "1", so the "capitolo" field is never left blank.
        If capitolo = "" Then
            capitolo = "1"
        End If
        p_Capitolo = capitolo

        p_cartellaTEMP = cartellaTEMP
        _nomeTemplate = nomeTemplate()
        ' The file name is fixed, so two instances with the same temp folder write to the same
        ' path and the later save replaces the earlier one.
        _nomeFileFinale = System.IO.Path.Combine(p_cartellaTEMP, "Copertina.doc")

    End Sub

    Public Sub Stampa()
        On Error Resume Next
        Dim tx As New TextControl
        tx.CreateControl()

        CaricaFile(tx, _nomeTemplate, False)

        Dim pf As New clAnagrafica
        ' This record, loaded with ID 0, feeds only the designer fields; the client record below
        ' is loaded by the project's client ID.
        pf.RetrieveFromDbSqlce(0, True)

        Dim pcommittente As New clAnagrafica
        pcommittente.RetrieveFromDbSqlce(ilProgettoCanna.DatiGenerali.committente.ID, False)

        For Each tf As ApplicationField In tx.ApplicationFields
            ' Both sides are uppercased, so a field named "comuneImpianto" or "COMUNEIMPIANTO"
            ' matches the same case; fields whose name matches no case keep their template text.
            Select Case tf.Parameters(0).ToUpper
                Case "capitolo".ToUpper
                    tf.Text = p_Capitolo

                Case "indirizzoimpianto".ToUpper
                    ' Produces "Indirizzo,Civico CAP Nome-Provincia"; empty parts still leave
                    ' their separators behind.
                    tf.Text = ilProgettoCanna.Città.Indirizzo & "," & ilProgettoCanna.Città.Civico & " " & ilProgettoCanna.Città.CAP & " " & ilProgettoCanna.Città.Nome & "-" & ilProgettoCanna.Città.Provincia

                Case "DescrizioneImpianto".ToUpper
                    tf.Text = ilProgettoCanna.DatiGenerali.Nome

                Case "NomCognCommittente".ToUpper
                    tf.Text = pcommittente.ToString

                Case "IndirizzoCommittente".ToUpper
                    tf.Text = pcommittente.indirizzo_abitazione & "," & pcommittente.CivicoAbitazione & " " & pcommittente.cap_abitazione & " " & pcommittente.citta_abitazione & "-" & pcommittente.prov_abitazione

                Case "nomcognprogettista".ToUpper
                    tf.Text = pf.ToString

                Case "IndirizzoProgettista".ToUpper
                    tf.Text = pf.indirizzo_studio & "," & pf.CivicoStudio & " " & pf.cap_studio & " " & pf.citta_studio & "-" & pf.prov_studio

                Case "comuneimpianto".ToUpper
                    tf.Text = ilProgettoCanna.Città.Nome

                Case "provinciaimpianto".ToUpper
                    tf.Text = ilProgettoCanna.Città.Provincia

                Case "descrintervento".ToUpper

                    Dim loadSettings1 As New LoadSettings
                    ' The field is emptied and the selection placed at its start, so the formatted
                    ' extended description loads in place of the field rather than as plain text.
                    tf.Text = ""
                    tx.Selection.Start = tf.Start
                    tx.Selection.Load(ilProgettoCanna.DatiGenerali.DescrizioneEstesa, BinaryStreamType.InternalUnicodeFormat, loadSettings1)

                Case "datacompilazione".ToUpper
                    ' Stamps the date of printing, not a date stored in the project.
                    tf.Text = Format(Now, "dd/MM/yyyy")
            End Select

        Next

        Aggiungi_Intestazione_PieDiPagina(tx, True, "")

        ' The control created at the start is disposed only after the save.
        SalvaDOC(tx, _nomeFileFinale)
        tx.Dispose()

    End Sub


End Class
End Namespace

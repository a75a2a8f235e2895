Imports System.IO
Imports System.Xml
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Archivi

Partial Public Class cl_inail

    ''' <summary>
    ''' Brings a project of the main program (.RelX, .CerX: the zipped project folder) into the blank
    ''' dossier of folderTemp: the project's name, town and address go to P01, its use category to the
    ''' P03 flags of the rooms' destination. The project folder is unpacked into folderTemp\relazione.
    ''' </summary>
    Private Sub importaRelazione(ByVal folderTemp As String, ByVal nomeFile As String)
        Dim cartella As String = Path.Combine(folderTemp, "relazione")
        Directory.CreateDirectory(cartella)
        Zip.Decomprimi(cartella, ".zip", nomeFile, False, False)

        Dim prog As New clProgetto
        Dim fileXml As String = Path.Combine(cartella, "ProgettoCorrente.xml")
        If File.Exists(fileXml) Then
            Using fs As New StreamReader(fileXml)
                Dim r As New XmlTextReader(fs)
                prog.ReadXml(r)
                r.Close()
            End Using
        End If

        Dim p01 As New Dictionary(Of String, String)
        p01.Add("P01_Nome_Pratica", prog.NomeProgetto)
        p01.Add("P01_Imp_comune", prog.Comune)
        p01.Add("P01_Imp_via", prog.Indirizzo)

        Dim p03 As New Dictionary(Of String, String)
        settaDestinazioneUso(prog.Classificazione, p03)

        p_nomeProgetto = prog.NomeProgetto
        p_tipo = "P01"
        p_dati = Newtonsoft.Json.JsonConvert.SerializeObject(p01)
        inserisciInDb(folderTemp)
        p_tipo = "P03"
        p_dati = Newtonsoft.Json.JsonConvert.SerializeObject({p03})
        inserisciInDb(folderTemp)
        modificato = True
    End Sub

End Class

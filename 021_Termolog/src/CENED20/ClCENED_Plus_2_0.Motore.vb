Imports System.Globalization
Imports System.IO
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti

Namespace CENED20
''' <summary>
''' The CENED+2.0 engine run: the engine is an outside Java program (the jars in the engine folder,
''' Programma.Folder_CENED_2_0, run by the Java runtime Supporto.PercorsoJRM finds) that ProcessoCENED
''' starts and TimerCENED polls. The exchange goes through files in the engine folder: a request
''' NAME_input.xml (a "servizio" document with its arguments), its copy in the calcolo subfolder, a
''' NAME_input.xml.ko marker beside the copy that hands the request over, and the engine's answer
''' NAME_output.xml in the engine folder. The final run (the whole building) uses the Finale folder the
''' same way. Written from ProcessoCENED, TimerCENED and the element windows that call the engine; when
''' the engine or Java is not on this machine, the engine is not started and reports not ready.
''' </summary>
Partial Public Class ClCENED_Plus_2_0

    Private Const NS_SERVIZI As String = "http://www.cened.it/cenedplus2/servizi"
    Private Const JAR_MOTORE As String = "cened2-cli.jar"
    ''' <summary>Seconds an element's request waits for the engine's answer.</summary>
    Private Const ATTESA_SERVIZIO As Integer = 120

    Private Shared motore As ProcessoCENED
    Private Shared motoreFinale As ProcessoCENED

#Region "File del motore"
    Private Shared Function CartellaMotore(finale As Boolean) As String
        Return If(finale, Programma.Folder_CENED_2_0_Finale, Programma.Folder_CENED_2_0)
    End Function

    ''' <summary>The request file of a service: NAME_input.xml in the engine folder.</summary>
    Public Shared Function FileXML_IN(nome As String) As String
        Return Path.Combine(Programma.Folder_CENED_2_0, nome & "_input.xml")
    End Function

    ''' <summary>The copy of a request the engine calculates, in the calcolo subfolder of its folder.</summary>
    Public Shared Function FileXML_CALCOLO(xmlIn As String, finale As Boolean) As String
        Dim cartella As String = Path.Combine(CartellaMotore(finale), "calcolo")
        If Not Directory.Exists(cartella) Then Directory.CreateDirectory(cartella)
        Return Path.Combine(cartella, Path.GetFileName(xmlIn))
    End Function

    ''' <summary>The engine's answer to a request: NAME_output.xml in the engine folder.</summary>
    Public Shared Function FileXML_OUT(xmlIn As String, finale As Boolean) As String
        Dim nome As String = Path.GetFileName(xmlIn)
        Dim i As Integer = nome.LastIndexOf("_input", StringComparison.OrdinalIgnoreCase)
        If i >= 0 Then
            nome = nome.Substring(0, i) & "_output" & nome.Substring(i + "_input".Length)
        Else
            nome = Path.GetFileNameWithoutExtension(nome) & "_output.xml"
        End If
        Return Path.Combine(CartellaMotore(finale), nome)
    End Function

    ''' <summary>The marker written beside a request before it is handed over.</summary>
    Public Shared Function FileKO_IN(xmlIn As String) As String
        Return xmlIn & ".ko"
    End Function

    ''' <summary>Hands a request over: moves its marker beside the calcolo copy (an old one there is replaced).</summary>
    Public Shared Sub SpostaKO_IN(xmlIn As String, finale As Boolean)
        Dim ko As String = FileKO_IN(xmlIn)
        If Not File.Exists(ko) Then Exit Sub
        Dim destinazione As String = FileKO_IN(FileXML_CALCOLO(xmlIn, finale))
        If File.Exists(destinazione) Then File.Delete(destinazione)
        File.Move(ko, destinazione)
    End Sub

    ''' <summary>Deletes what an earlier run of this request left: the calcolo copy, the markers and the answer.</summary>
    Public Shared Sub PulisciXML(xmlIn As String, finale As Boolean)
        Dim calcolo As String = FileXML_CALCOLO(xmlIn, finale)
        For Each f As String In {calcolo, FileKO_IN(calcolo), FileKO_IN(xmlIn), FileXML_OUT(xmlIn, finale)}
            Try
                If File.Exists(f) Then File.Delete(f)
            Catch
            End Try
        Next
    End Sub

    ''' <summary>Notes the id of an engine process that answered, in ListaProcessi.txt of the engine folder.</summary>
    Public Shared Sub ListaProcessi_Scrivi(id As Integer)
        Try
            File.AppendAllText(Path.Combine(Programma.Folder_CENED_2_0, "ListaProcessi.txt"), id.ToString & Environment.NewLine)
        Catch
        End Try
    End Sub
#End Region

#Region "Motore"
    ''' <summary>True when the engine can be started: the Java runtime and the engine's jar are on this machine.</summary>
    Public Shared Function TestAvvio() As Boolean
        Dim java As String = Supporto.PercorsoJRM()
        If String.IsNullOrEmpty(java) OrElse Not File.Exists(java) Then Return False
        Return File.Exists(Path.Combine(Programma.Folder_CENED_2_0, JAR_MOTORE))
    End Function

    ''' <summary>True when the engine was started and answered its wait request.</summary>
    Public Shared Function isMotorePronto() As Boolean
        Return motore IsNot Nothing AndAlso motore.isPronto()
    End Function

    ''' <summary>
    ''' Starts the engine (nothing when it cannot be started: see TestAvvio). Asincrono starts it and
    ''' waits for it in the background; otherwise the caller waits, with the status window when
    ''' mostraStato is set and the silent start (Programma.AbilitaAvvioSilente) is off.
    ''' </summary>
    Public Shared Sub AvviaMotore(synchObj As Object, asincrono As Boolean, mostraStato As Boolean)
        If Not TestAvvio() Then
            LogWriter.Log.WriteMessage("CENED2: motore non disponibile (Java o " & JAR_MOTORE & " mancante)", TraceEventType.Warning)
            Exit Sub
        End If
        If motore Is Nothing Then motore = New ProcessoCENED(False, synchObj)
        If asincrono Then
            motore.AvviaAsynch(Supporto.PercorsoJRM())
        Else
            motore.AvviaSynch(Supporto.PercorsoJRM(), Not mostraStato OrElse Programma.AbilitaAvvioSilente())
        End If
    End Sub

    Public Shared Sub ChiudiMotore()
        If motore Is Nothing Then Exit Sub
        motore.Chiudi()
        motore = Nothing
    End Sub

    Public Shared Sub ChiudiMotoreFinale()
        If motoreFinale Is Nothing Then Exit Sub
        motoreFinale.Chiudi()
        motoreFinale = Nothing
    End Sub

    ''' <summary>
    ''' Sends a written request to the running engine and waits for its answer (at most
    ''' ATTESA_SERVIZIO seconds); the answer, the whole servizio with its output, then takes the
    ''' request's place. False when the engine is not ready or does not answer.
    ''' </summary>
    Private Shared Function EseguiServizio(xmlIn As String) As Boolean
        If Not isMotorePronto() Then Return False
        PulisciXML(xmlIn, False)
        File.WriteAllText(FileKO_IN(xmlIn), String.Empty)
        File.Copy(xmlIn, FileXML_CALCOLO(xmlIn, False), True)
        SpostaKO_IN(xmlIn, False)

        Dim xmlOut As String = FileXML_OUT(xmlIn, False)
        Dim limite As Date = Now.AddSeconds(ATTESA_SERVIZIO)
        While Now < limite AndAlso (Not File.Exists(xmlOut) OrElse TimerCENED.IsFileInUse(xmlOut))
            Windows.Forms.Application.DoEvents()
            Threading.Thread.Sleep(100)
        End While
        If Not File.Exists(xmlOut) OrElse TimerCENED.IsFileInUse(xmlOut) Then Return False
        File.Copy(xmlOut, xmlIn, True)
        Return True
    End Function
#End Region

#Region "XML dei servizi"
    ''' <summary>Opens a servizio document and its input.</summary>
    Public Shared Sub ToXML_Apri(sb As Text.StringBuilder, servizio As String)
        sb.AppendLine("<?xml version=""1.0"" encoding=""UTF-8""?>")
        sb.AppendLine("<s:servizio nome=""" & Security.SecurityElement.Escape(servizio) & """ xmlns:s=""" & NS_SERVIZI & """>")
        sb.AppendLine("<s:input>")
    End Sub

    ''' <summary>One argument of the input: name and value.</summary>
    Public Shared Sub ToXML_Argomento(sb As Text.StringBuilder, nome As String, valore As String)
        sb.AppendLine("<s:argomento nome=""" & Security.SecurityElement.Escape(nome) & """ valore=""" & Security.SecurityElement.Escape(If(valore, "")) & """/>")
    End Sub

    ''' <summary>Opens an argument that holds other arguments (e.g. "datiMensili[0]").</summary>
    Public Shared Sub ToXML_ArgomentoApri(sb As Text.StringBuilder, nome As String)
        sb.AppendLine("<s:argomento nome=""" & Security.SecurityElement.Escape(nome) & """>")
    End Sub

    Public Shared Sub ToXML_ArgomentoChiudi(sb As Text.StringBuilder)
        sb.AppendLine("</s:argomento>")
    End Sub

    ''' <summary>Closes the input and the servizio document.</summary>
    Public Shared Sub ToXML_Chiudi(sb As Text.StringBuilder)
        sb.AppendLine("</s:input>")
        sb.AppendLine("</s:servizio>")
    End Sub

    Private Shared Function Numero(valore As Double) As String
        Return valore.ToString(CultureInfo.InvariantCulture)
    End Function
#End Region

#Region "Servizi"
    ''' <summary>
    ''' The opaque structure service: in a whole calculation (dizionario given) the service joins the
    ''' dictionary's opaque services; else the structure writes its request outputopaca_ID_input.xml
    ''' (its own ToXML_Cened20) and the running engine calculates it (the answer is read back from that
    ''' file with GetValoreCENED2). A line goes to testoSpiegazioni when the engine did not answer.
    ''' </summary>
    Public Shared Sub Opaca(progettoCorrente As clProgetto, servizio As CENED_2_0.opacheServiceType, dizionario As CENED_2_0.dizionarioType,
                            struttura As TERMOLOG.Archivi.Elementi.Opaca, testoSpiegazioni As List(Of String), codice As String)
        If servizio Is Nothing OrElse struttura Is Nothing Then Exit Sub
        servizio.id = struttura.Id
        If dizionario IsNot Nothing Then
            Dim lista As New List(Of CENED_2_0.opacheServiceType)
            If dizionario.servizioOpache IsNot Nothing Then lista.AddRange(dizionario.servizioOpache)
            lista.Add(servizio)
            dizionario.servizioOpache = lista.ToArray
            Exit Sub
        End If

        Dim xmlIn As String = FileXML_IN("outputopaca_" & struttura.Id.ToString)
        struttura.ToXML_Cened20(xmlIn)
        If Not EseguiServizio(xmlIn) AndAlso testoSpiegazioni IsNot Nothing Then
            testoSpiegazioni.Add("Motore CENED+2.0 non disponibile: struttura " & struttura.Nome & " non calcolata")
        End If
    End Sub

    ''' <summary>
    ''' The window service: the window writes its request outputfinestre_input_ID.xml (its own
    ''' ToXML_Cened20) and the running engine calculates it (the answer is read back from that file with
    ''' GetValoreCENED2). messaggi tells when the engine did not answer.
    ''' </summary>
    Public Shared Sub Finestra(progettoCorrente As clProgetto, servizio As CENED_2_0.serramentiServiceType,
                               fin As TERMOLOG.Archivi.Elementi.Finestra, testoSpiegazioni As List(Of String), ByRef messaggi As String)
        If servizio Is Nothing OrElse fin Is Nothing Then Exit Sub
        Dim xmlIn As String = Path.Combine(Programma.Folder_CENED_2_0, "outputfinestre_input_" & fin.Id.ToString & ".xml")
        fin.ToXML_Cened20(xmlIn)
        If Not EseguiServizio(xmlIn) Then
            messaggi = "Motore CENED+2.0 non disponibile: serramento " & fin.Nome & " non calcolato"
            If testoSpiegazioni IsNot Nothing Then testoSpiegazioni.Add(messaggi)
        End If
    End Sub
#End Region
End Class
End Namespace

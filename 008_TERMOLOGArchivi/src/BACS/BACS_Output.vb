Imports System.Xml

Namespace BACS
''' <summary>
''' Results of BACS.Calcola: for each service the sum of the class scores of its active controls
''' and their number, the mean score (Punteggio) and the class it gives. Services the building
''' does not have are left out of the overall class. Saved as attributes of the "out" element.
''' </summary>
<Serializable()>
Public Class BACS_Output

    Public Property TotaleH As Integer
    Public Property ControlliH As Integer
    Public Property TotaleW As Integer
    Public Property ControlliW As Integer
    Public Property TotaleC As Integer
    Public Property ControlliC As Integer
    Public Property TotaleV As Integer
    Public Property ControlliV As Integer
    Public Property TotaleL As Integer
    Public Property ControlliL As Integer
    Public Property TotaleFin As Integer
    Public Property ControlliFin As Integer
    Public Property TotaleTBM As Integer
    Public Property ControlliTBM As Integer

    Public Property PunteggioH As Single
    Public Property PunteggioW As Single
    Public Property PunteggioC As Single
    Public Property PunteggioV As Single
    Public Property PunteggioL As Single
    Public Property PunteggioGlobale As Single

    Public ReadOnly Property ClasseH As BACS.E_CLASSE_BACS
        Get
            Return BACS.Punteggio_ToCLASSE_BACS(PunteggioH)
        End Get
    End Property
    Public ReadOnly Property ClasseW As BACS.E_CLASSE_BACS
        Get
            Return BACS.Punteggio_ToCLASSE_BACS(PunteggioW)
        End Get
    End Property
    Public ReadOnly Property ClasseC As BACS.E_CLASSE_BACS
        Get
            Return BACS.Punteggio_ToCLASSE_BACS(PunteggioC)
        End Get
    End Property
    Public ReadOnly Property ClasseV As BACS.E_CLASSE_BACS
        Get
            Return BACS.Punteggio_ToCLASSE_BACS(PunteggioV)
        End Get
    End Property
    Public ReadOnly Property ClasseL As BACS.E_CLASSE_BACS
        Get
            Return BACS.Punteggio_ToCLASSE_BACS(PunteggioL)
        End Get
    End Property
    Public ReadOnly Property ClasseGlobale As BACS.E_CLASSE_BACS
        Get
            Return BACS.Punteggio_ToCLASSE_BACS(PunteggioGlobale)
        End Get
    End Property

    Private Shared Function Media(totale As Integer, controlli As Integer) As Single
        If controlli <= 0 Then Return 0
        Return CSng(totale / controlli)
    End Function

    ''' <summary>
    ''' Mean score per service; the overall score is the mean over the active controls of the
    ''' services present, together with the technical building management (Fin and TBM).
    ''' </summary>
    Public Sub CalcolaPunteggio(progettoCorrente As clProgetto)
        PunteggioH = Media(TotaleH, ControlliH)
        PunteggioW = Media(TotaleW, ControlliW)
        PunteggioC = Media(TotaleC, ControlliC)
        PunteggioV = Media(TotaleV, ControlliV)
        PunteggioL = Media(TotaleL, ControlliL)

        Dim totale As Integer = TotaleFin + TotaleTBM
        Dim controlli As Integer = ControlliFin + ControlliTBM
        If progettoCorrente Is Nothing OrElse Not progettoCorrente.EdificioNonDotatoDiImpianto_RISC_2013 Then totale += TotaleH : controlli += ControlliH
        If progettoCorrente Is Nothing OrElse Not progettoCorrente.EdificioNonDotatoDiImpianto_ACS_2013 Then totale += TotaleW : controlli += ControlliW
        If progettoCorrente Is Nothing OrElse Not progettoCorrente.EdificioNonDotatoDiImpianto_RAFF_2013 Then totale += TotaleC : controlli += ControlliC
        If progettoCorrente Is Nothing OrElse Not progettoCorrente.EdificioNonDotatoDiImpianto_VENT_2013 Then totale += TotaleV : controlli += ControlliV
        If progettoCorrente Is Nothing OrElse Not progettoCorrente.EdificioNonDotatoDiImpianto_ILL_2013 Then totale += TotaleL : controlli += ControlliL
        PunteggioGlobale = Media(totale, controlli)
    End Sub

    Private Shared ReadOnly Nomi() As String = {"TotaleH", "ControlliH", "TotaleW", "ControlliW", "TotaleC", "ControlliC", "TotaleV", "ControlliV", "TotaleL", "ControlliL", "TotaleFin", "ControlliFin", "TotaleTBM", "ControlliTBM", "PunteggioH", "PunteggioW", "PunteggioC", "PunteggioV", "PunteggioL", "PunteggioGlobale"}

    ''' <summary>Reads the attributes of the element the reader stands on, as the BACS_X parts do.</summary>
    Public Sub ReadXml(reader As XmlReader)
        For Each nome As String In Nomi
            Dim v As String = reader.GetAttribute(nome)
            If v IsNot Nothing Then CallByName(Me, nome, CallType.Let, Val(v))
        Next
        reader.MoveToElement()
    End Sub

    Public Sub WriteXml(writer As XmlWriter)
        For Each nome As String In Nomi
            writer.WriteAttributeString(nome, Str(CallByName(Me, nome, CallType.Get)).Trim())
        Next
    End Sub

    ''' <summary>
    ''' fBAC,th (EN 15232, thermal energy): the class of the service's controls (H, W, C, V, L; the
    ''' global class otherwise) against the building's intended use. NC (nothing assessed) gives 1.
    ''' </summary>
    Public Function FTermico(servizio As clDati.E_SINGOLO_SERVIZIO, classificazione As clProgetto.E_CLASSIFICAZIONE) As Single
        '                                A     B     C  D
        Dim residenziale() As Single = {0.81, 0.88, 1, 1.1}
        Dim uffici() As Single = {0.7, 0.8, 1, 1.51}
        Dim sale() As Single = {0.5, 0.75, 1, 1.24}
        Dim scuole() As Single = {0.8, 0.88, 1, 1.2}
        Dim ospedali() As Single = {0.86, 0.91, 1, 1.31}
        Dim alberghi() As Single = {0.68, 0.85, 1, 1.31}
        Dim ristoranti() As Single = {0.69, 0.77, 1, 1.23}
        Dim commercio() As Single = {0.6, 0.73, 1, 1.56}
        Return FattoreBACS(servizio, classificazione, residenziale, uffici, sale, scuole, ospedali, alberghi, ristoranti, commercio)
    End Function

    ''' <summary>
    ''' fBAC,el (EN 15232, electric energy), as FTermico.
    ''' </summary>
    Public Function FElettrico(servizio As clDati.E_SINGOLO_SERVIZIO, classificazione As clProgetto.E_CLASSIFICAZIONE) As Single
        '                                A     B     C  D
        Dim residenziale() As Single = {0.92, 0.93, 1, 1.08}
        Dim uffici() As Single = {0.87, 0.93, 1, 1.1}
        Dim sale() As Single = {0.89, 0.93, 1, 1.06}
        Dim scuole() As Single = {0.86, 0.93, 1, 1.07}
        Dim ospedali() As Single = {0.96, 0.98, 1, 1.05}
        Dim alberghi() As Single = {0.9, 0.95, 1, 1.07}
        Dim ristoranti() As Single = {0.92, 0.96, 1, 1.04}
        Dim commercio() As Single = {0.91, 0.95, 1, 1.08}
        Return FattoreBACS(servizio, classificazione, residenziale, uffici, sale, scuole, ospedali, alberghi, ristoranti, commercio)
    End Function

    Private Function FattoreBACS(servizio As clDati.E_SINGOLO_SERVIZIO, classificazione As clProgetto.E_CLASSIFICAZIONE,
                                 residenziale() As Single, uffici() As Single, sale() As Single, scuole() As Single,
                                 ospedali() As Single, alberghi() As Single, ristoranti() As Single, commercio() As Single) As Single
        Dim classe As BACS.E_CLASSE_BACS
        Select Case servizio
            Case clDati.E_SINGOLO_SERVIZIO.H : classe = ClasseH
            Case clDati.E_SINGOLO_SERVIZIO.W : classe = ClasseW
            Case clDati.E_SINGOLO_SERVIZIO.C : classe = ClasseC
            Case clDati.E_SINGOLO_SERVIZIO.V : classe = ClasseV
            Case clDati.E_SINGOLO_SERVIZIO.L : classe = ClasseL
            Case Else : classe = BACS.Punteggio_ToCLASSE_BACS(PunteggioGlobale)
        End Select
        If classe = BACS.E_CLASSE_BACS.NC Then Return 1

        Dim tabella() As Single
        Select Case classificazione
            Case clProgetto.E_CLASSIFICAZIONE.E_1_1, clProgetto.E_CLASSIFICAZIONE.E_1_2 : tabella = residenziale
            Case clProgetto.E_CLASSIFICAZIONE.E_1_3 : tabella = alberghi
            Case clProgetto.E_CLASSIFICAZIONE.E_3 : tabella = ospedali
            Case clProgetto.E_CLASSIFICAZIONE.E_4_1, clProgetto.E_CLASSIFICAZIONE.E_4_2 : tabella = sale
            Case clProgetto.E_CLASSIFICAZIONE.E_4_3 : tabella = ristoranti
            Case clProgetto.E_CLASSIFICAZIONE.E_5 : tabella = commercio
            Case clProgetto.E_CLASSIFICAZIONE.E_7 : tabella = scuole
            Case Else : tabella = uffici
        End Select
        Return tabella(classe - BACS.E_CLASSE_BACS.A)
    End Function

End Class
End Namespace

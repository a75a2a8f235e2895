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

End Class
End Namespace

' Keeps four settings, each an enum choice plus an on/off flag. It maps each choice to a
' description and to an E_CLASSE_BACS grade, and totals the grades of the four controls through
' CLASSE_BACS_ToPunteggio. The derived grade properties read both the choice and the flag, so the
' flags decide what counts. ImpostaClasse fills all four choices from one grade. ReadXml and
' WriteXml move the settings to and from XML attributes, where a missing attribute means the
' control is inactive.
Imports System.Xml
Imports System.Xml.Serialization

Namespace BACS
''' <summary>
''' The short w-prefixed names are what XmlSerializer writes for this class. ReadXml and WriteXml
''' use their own longer attribute names, so the two formats are independent and renaming in one set
''' does not touch the other.
''' </summary>
<Serializable()> _
<System.Xml.Serialization.XmlRoot("BACS_W")> _
Public Class BACS_W
    Implements System.ICloneable
    ''' <summary>
    ''' The four choices start as ImpostaClasse(D) would set them, but every control starts
    ''' inactive. Each derived grade property therefore reports NC until its flag is set.
    ''' </summary>
    Public Sub New()
        ControlloTMediantePDC = E_CONTROLLO_T_PDC.OnOff
        ControlloTMedianteGeneratore = E_CONTROLLO_T_GENERATORE.OnOff
        ControlloTMedianteCollettore = E_CONTROLLO_T_COLLETTORE.Manuale
        ControlloPompeCircolazione = E_CONTROLLO_POMPE_CIRCOLAZIONE_W.Senza


        ControlloTMediantePDC_Attivo = False
        ControlloTMedianteGeneratore_Attivo = False
        ControlloTMedianteCollettore_Attivo = False
        ControlloPompeCircolazione_Attivo = False

        FunzioniNonApplicabili = String.Empty
        FunzioniInstallate = String.Empty
    End Sub

    Public Enum E_CONTROLLO_T_PDC
        OnOff = 0
        TempoRicarica = 1
        Multisensore = 2
    End Enum
    ''' <summary>
    ''' A value outside the three members, such as an integer cast to the enum, falls through to an
    ''' empty string.
    ''' </summary>
    Public Shared Function CONTROLLO_T_PDC_ToString(ByVal E As E_CONTROLLO_T_PDC) As String
        Select Case E
            Case E_CONTROLLO_T_PDC.OnOff : Return "Controllo automatico on/off"
            Case E_CONTROLLO_T_PDC.TempoRicarica : Return "Controllo automatico on / off e avvio a tempo del caricamento"
            Case E_CONTROLLO_T_PDC.Multisensore : Return "Controllo automatico on / off, avvio a tempo del caricamento e gestione multisensore dell'accumulo"
        End Select
        Return String.Empty
    End Function
    ''' <summary>
    ''' No choice yields B; the grades run OnOff to D, TempoRicarica to C and Multisensore to A. Any
    ''' unlisted value falls back to D.
    ''' </summary>
    Public Shared Function CONTROLLO_T_PDC_ToClasse(ByVal E As E_CONTROLLO_T_PDC) As E_CLASSE_BACS
        Select Case E
            Case E_CONTROLLO_T_PDC.OnOff : Return E_CLASSE_BACS.D
            Case E_CONTROLLO_T_PDC.TempoRicarica : Return E_CLASSE_BACS.C
            Case E_CONTROLLO_T_PDC.Multisensore : Return E_CLASSE_BACS.A
        End Select
        Return E_CLASSE_BACS.D
    End Function
    <XmlAttribute("w1")> Property ControlloTMediantePDC As E_CONTROLLO_T_PDC

    Public Enum E_CONTROLLO_T_GENERATORE
        OnOff = 0
        TempoRicarica = 1
        Multisensore = 2
    End Enum
    Public Shared Function CONTROLLO_T_GENERATORE_ToString(ByVal E As E_CONTROLLO_T_GENERATORE) As String
        Select Case E
            Case E_CONTROLLO_T_GENERATORE.OnOff : Return "Controllo automatico on/off"
            Case E_CONTROLLO_T_GENERATORE.TempoRicarica : Return "Controllo automatico on / off e avvio a tempo del caricamento"
            Case E_CONTROLLO_T_GENERATORE.Multisensore : Return "Controllo automatico on / off, avvio a tempo del caricamento e gestione multisensore dell'accumulo"
        End Select
        Return String.Empty
    End Function
    ''' <summary>
    ''' Mirrors CONTROLLO_T_PDC_ToClasse value for value, but the two are separate, so changing the
    ''' grading of one does not carry over to the other.
    ''' </summary>
    Public Shared Function CONTROLLO_T_GENERATORE_ToClasse(ByVal E As E_CONTROLLO_T_GENERATORE) As E_CLASSE_BACS
        Select Case E
            Case E_CONTROLLO_T_GENERATORE.OnOff : Return E_CLASSE_BACS.D
            Case E_CONTROLLO_T_GENERATORE.TempoRicarica : Return E_CLASSE_BACS.C
            Case E_CONTROLLO_T_GENERATORE.Multisensore : Return E_CLASSE_BACS.A
        End Select
        Return E_CLASSE_BACS.D
    End Function
    <XmlAttribute("w2")> Property ControlloTMedianteGeneratore As E_CONTROLLO_T_GENERATORE

    Public Enum E_CONTROLLO_T_COLLETTORE
        Manuale = 0
        Ricarica = 1
        Multisensore = 2
    End Enum
    Public Shared Function CONTROLLO_T_COLLETTORE_ToString(ByVal E As E_CONTROLLO_T_COLLETTORE) As String
        Select Case E
            Case E_CONTROLLO_T_COLLETTORE.Manuale : Return "Controllo a selezione manuale dell'energia solare o del generatore di calore"
            Case E_CONTROLLO_T_COLLETTORE.Ricarica : Return "Controllo automatico di carica dell'accumulo solare (priorità 1) e del carico dell'accumulo integrativo (priorità 2)"
            Case E_CONTROLLO_T_COLLETTORE.Multisensore : Return "Controllo automatico carico accumulo solare (priorità 1) e carico di accumulo integrativo (priorità 2), mandata in base a richiesta o gestione multisensore accumulo"
        End Select
        Return String.Empty
    End Function
    ''' <summary>
    ''' Uses the same D/C/A ladder: Manuale gives D, Ricarica gives C and Multisensore gives A.
    ''' Anything else gives D.
    ''' </summary>
    Public Shared Function CONTROLLO_T_COLLETTORE_ToClasse(ByVal E As E_CONTROLLO_T_COLLETTORE) As E_CLASSE_BACS
        Select Case E
            Case E_CONTROLLO_T_COLLETTORE.Manuale : Return E_CLASSE_BACS.D
            Case E_CONTROLLO_T_COLLETTORE.Ricarica : Return E_CLASSE_BACS.C
            Case E_CONTROLLO_T_COLLETTORE.Multisensore : Return E_CLASSE_BACS.A
        End Select
        Return E_CLASSE_BACS.D
    End Function
    <XmlAttribute("w3")> Property ControlloTMedianteCollettore As E_CONTROLLO_T_COLLETTORE


    ''' <summary>
    ''' With only two options, this control can reach only D or A, never C or B.
    ''' </summary>
    Public Enum E_CONTROLLO_POMPE_CIRCOLAZIONE_W
        Senza = 0
        Oraria = 1
    End Enum
    Public Shared Function CONTROLLO_POMPE_CIRCOLAZIONE_ToString(ByVal E As E_CONTROLLO_POMPE_CIRCOLAZIONE_W) As String
        Select Case E
            Case E_CONTROLLO_POMPE_CIRCOLAZIONE_W.Senza : Return "Senza programmazione oraria"
            Case E_CONTROLLO_POMPE_CIRCOLAZIONE_W.Oraria : Return "Con programmazione oraria"
        End Select
        Return String.Empty
    End Function
    Public Shared Function CONTROLLO_POMPE_CIRCOLAZIONE_ToClasse(ByVal E As E_CONTROLLO_POMPE_CIRCOLAZIONE_W) As E_CLASSE_BACS
        Select Case E
            Case E_CONTROLLO_POMPE_CIRCOLAZIONE_W.Senza : Return E_CLASSE_BACS.D
            Case E_CONTROLLO_POMPE_CIRCOLAZIONE_W.Oraria : Return E_CLASSE_BACS.A
        End Select
        Return E_CLASSE_BACS.D
    End Function
    <XmlAttribute("w4")> Property ControlloPompeCircolazione As E_CONTROLLO_POMPE_CIRCOLAZIONE_W


    ''' <summary>
    ''' The flag wins over the stored choice. With ControlloTMediantePDC = TempoRicarica and the
    ''' flag False, this yields NC; setting the flag to True yields C.
    ''' </summary>
    Public ReadOnly Property DHW_STRG_CTRL_EL As E_CLASSE_BACS
        Get
            If Me.ControlloTMediantePDC_Attivo = False Then Return E_CLASSE_BACS.NC
            Return CONTROLLO_T_PDC_ToClasse(Me.ControlloTMediantePDC)
        End Get
    End Property
    Public ReadOnly Property DHW_STRG_CTRL_HG As E_CLASSE_BACS
        Get
            If Me.ControlloTMedianteGeneratore_Attivo = False Then Return E_CLASSE_BACS.NC
            Return CONTROLLO_T_GENERATORE_ToClasse(Me.ControlloTMedianteGeneratore)
        End Get
    End Property
    Public ReadOnly Property DHW_STRG_CTRL_SOL As E_CLASSE_BACS
        Get
            If Me.ControlloTMedianteCollettore_Attivo = False Then Return E_CLASSE_BACS.NC
            Return CONTROLLO_T_COLLETTORE_ToClasse(Me.ControlloTMedianteCollettore)
        End Get
    End Property
    Public ReadOnly Property DHW_CIRC_CTRL As E_CLASSE_BACS
        Get
            If Me.ControlloPompeCircolazione_Attivo = False Then Return E_CLASSE_BACS.NC
            Return CONTROLLO_POMPE_CIRCOLAZIONE_ToClasse(Me.ControlloPompeCircolazione)
        End Get
    End Property

    ''' <summary>
    ''' These flags, not the enum values, decide whether a control reports a real grade in
    ''' PunteggioTotale, counts in ControlliAttivi and is emitted by WriteXml.
    ''' </summary>
    <XmlAttribute("w101")> Public Property ControlloTMediantePDC_Attivo As Boolean
    <XmlAttribute("w102")> Public Property ControlloTMedianteGeneratore_Attivo As Boolean
    <XmlAttribute("w103")> Public Property ControlloTMedianteCollettore_Attivo As Boolean
    <XmlAttribute("w104")> Public Property ControlloPompeCircolazione_Attivo As Boolean


    ''' <summary>
    ''' Free text copied as is to and from XML. WriteXml writes both attributes even when they are
    ''' empty.
    ''' </summary>
    <XmlAttribute("w201")> Public Property FunzioniNonApplicabili As String
    <XmlAttribute("w202")> Public Property FunzioniInstallate As String

    ''' <summary>
    ''' Sets only the four choices; the flags and the two text fields stay as they are, so an
    ''' inactive control still reports NC. B and A produce identical settings, and because no choice
    ''' maps back to B, a request for B reads back as A on active controls. Any other value, such as
    ''' NC, leaves everything unchanged.
    ''' </summary>
    Public Sub ImpostaClasse(ByVal classe As E_CLASSE_BACS)
        On Error Resume Next
        Select Case classe
            Case E_CLASSE_BACS.D
                ControlloTMediantePDC = E_CONTROLLO_T_PDC.OnOff
                ControlloTMedianteGeneratore = E_CONTROLLO_T_GENERATORE.OnOff
                ControlloTMedianteCollettore = E_CONTROLLO_T_COLLETTORE.Manuale
                ControlloPompeCircolazione = E_CONTROLLO_POMPE_CIRCOLAZIONE_W.Senza

            Case E_CLASSE_BACS.C
                ControlloTMediantePDC = E_CONTROLLO_T_PDC.TempoRicarica
                ControlloTMedianteGeneratore = E_CONTROLLO_T_GENERATORE.TempoRicarica
                ControlloTMedianteCollettore = E_CONTROLLO_T_COLLETTORE.Ricarica
                ControlloPompeCircolazione = E_CONTROLLO_POMPE_CIRCOLAZIONE_W.Oraria

            Case E_CLASSE_BACS.B
                ControlloTMediantePDC = E_CONTROLLO_T_PDC.Multisensore
                ControlloTMedianteGeneratore = E_CONTROLLO_T_GENERATORE.Multisensore
                ControlloTMedianteCollettore = E_CONTROLLO_T_COLLETTORE.Multisensore
                ControlloPompeCircolazione = E_CONTROLLO_POMPE_CIRCOLAZIONE_W.Oraria

            Case E_CLASSE_BACS.A
                ControlloTMediantePDC = E_CONTROLLO_T_PDC.Multisensore
                ControlloTMedianteGeneratore = E_CONTROLLO_T_GENERATORE.Multisensore
                ControlloTMedianteCollettore = E_CONTROLLO_T_COLLETTORE.Multisensore
                ControlloPompeCircolazione = E_CONTROLLO_POMPE_CIRCOLAZIONE_W.Oraria
        End Select
    End Sub
    ''' <summary>
    ''' Adds CLASSE_BACS_ToPunteggio of each derived grade, so an inactive control contributes
    ''' whatever that function returns for NC. Under On Error Resume Next, a failing addition is
    ''' skipped and the running sum is still returned.
    ''' </summary>
    Public Function PunteggioTotale() As Integer
        On Error Resume Next
        Dim punti As Integer = 0
        punti += CLASSE_BACS_ToPunteggio(Me.DHW_STRG_CTRL_EL)
        punti += CLASSE_BACS_ToPunteggio(Me.DHW_STRG_CTRL_HG)
        punti += CLASSE_BACS_ToPunteggio(Me.DHW_STRG_CTRL_SOL)
        punti += CLASSE_BACS_ToPunteggio(Me.DHW_CIRC_CTRL)
        Return punti
    End Function
    ''' <summary>
    ''' Counts the true flags, giving 0 to 4; for example, with only the PDC and pump controls
    ''' active the result is 2.
    ''' </summary>
    Public Function ControlliAttivi() As Integer
        On Error Resume Next
        Dim r As Integer = 0
        If Me.ControlloTMediantePDC_Attivo Then r += 1
        If Me.ControlloTMedianteGeneratore_Attivo Then r += 1
        If Me.ControlloTMedianteCollettore_Attivo Then r += 1
        If Me.ControlloPompeCircolazione_Attivo Then r += 1
        Return r
    End Function
    ''' <summary>
    ''' Only the flags change and the stored choices are kept. The derived grades therefore
    ''' immediately reflect whatever choices were already set.
    ''' </summary>
    Public Sub AttivaTuttiIControlli()
        Me.ControlloTMediantePDC_Attivo = True
        Me.ControlloTMedianteGeneratore_Attivo = True
        Me.ControlloTMedianteCollettore_Attivo = True
        Me.ControlloPompeCircolazione_Attivo = True
    End Sub

    ''' <summary>
    ''' Enum.GetValues returns members in ascending numeric order, and these values run 0, 1, 2
    ''' without gaps. List index i is therefore the text for enum value i.
    ''' </summary>
    Shared Function GetListaCONTROLLO_T_PDC() As List(Of String)
        On Error Resume Next
        Dim ret As New List(Of String)
        For Each E As E_CONTROLLO_T_PDC In [Enum].GetValues(GetType(E_CONTROLLO_T_PDC))
            ret.Add(BACS_W.CONTROLLO_T_PDC_ToString(E))
        Next
        Return ret
    End Function
    Shared Function GetListaCONTROLLO_T_GENERATORE() As List(Of String)
        On Error Resume Next
        Dim ret As New List(Of String)
        For Each E As E_CONTROLLO_T_GENERATORE In [Enum].GetValues(GetType(E_CONTROLLO_T_GENERATORE))
            ret.Add(BACS_W.CONTROLLO_T_GENERATORE_ToString(E))
        Next
        Return ret
    End Function
    Shared Function GetListaCONTROLLO_T_COLLETTORE() As List(Of String)
        On Error Resume Next
        Dim ret As New List(Of String)
        For Each E As E_CONTROLLO_T_COLLETTORE In [Enum].GetValues(GetType(E_CONTROLLO_T_COLLETTORE))
            ret.Add(BACS_W.CONTROLLO_T_COLLETTORE_ToString(E))
        Next
        Return ret
    End Function
    ''' <summary>
    ''' Same layout with two entries: index 0 is Senza and index 1 is Oraria.
    ''' </summary>
    Shared Function GetListaCONTROLLO_POMPE_CIRCOLAZIONE() As List(Of String)
        On Error Resume Next
        Dim ret As New List(Of String)
        For Each E As E_CONTROLLO_POMPE_CIRCOLAZIONE_W In [Enum].GetValues(GetType(E_CONTROLLO_POMPE_CIRCOLAZIONE_W))
            ret.Add(BACS_W.CONTROLLO_POMPE_CIRCOLAZIONE_ToString(E))
        Next
        Return ret
    End Function

#Region "SERIALIZZAZIONE"
    ''' <summary>
    ''' Resetting the flags first means an attribute missing from this element switches that control
    ''' off rather than keeping earlier state. The enum choices themselves keep their previous
    ''' values when absent.
    ''' </summary>
    Public Sub ReadXml(reader As XmlReader)
        On Error Resume Next

        'IO Termolog 1 - DHW_STRG_CTRL_EL - raccolta sanitaria: controllo automatico della temperatura per mezzo di una pompa di 
        ' calore e degli elementi elettrici presenti nel sistema di accumulo o quello automatico della temperatura nel sistema di 
        ' bollitore, oppure per mezzo di una pompa di calore e degli elementi elettrici integrati nell'impianto di accumulo;


        ControlloTMediantePDC_Attivo = False
        ControlloTMedianteGeneratore_Attivo = False
        ControlloTMedianteCollettore_Attivo = False
        ControlloPompeCircolazione_Attivo = False

        If reader.MoveToAttribute("DHW_STRG_CTRL_EL") Then
            Me.ControlloTMediantePDC_Attivo = True
            ' Val reads the leading number of the attribute text, and the result is converted
            ' implicitly to the enum. For example, "1" becomes TempoRicarica, while text with no
            ' leading digits gives 0, the first member.
            Me.ControlloTMediantePDC = Val(reader.GetAttribute("DHW_STRG_CTRL_EL"))
        End If

        If reader.MoveToAttribute("DHW_STRG_CTRL_HG") Then
            Me.ControlloTMedianteGeneratore_Attivo = True
            Me.ControlloTMedianteGeneratore = Val(reader.GetAttribute("DHW_STRG_CTRL_HG"))
        End If

        If reader.MoveToAttribute("DHW_STRG_CTRL_SOL") Then
            Me.ControlloTMedianteCollettore_Attivo = True
            Me.ControlloTMedianteCollettore = Val(reader.GetAttribute("DHW_STRG_CTRL_SOL"))
        End If

        If reader.MoveToAttribute("DHW_CIRC_CTRL") Then
            Me.ControlloPompeCircolazione_Attivo = True
            Me.ControlloPompeCircolazione = Val(reader.GetAttribute("DHW_CIRC_CTRL"))
        End If


        ' When these attributes are absent the texts keep their previous values, unlike the flags,
        ' which were cleared above.
        If reader.MoveToAttribute("F_NonApplicabili") Then
            Me.FunzioniNonApplicabili = reader.GetAttribute("F_NonApplicabili")
        End If

        If reader.MoveToAttribute("F_Installate") Then
            Me.FunzioniInstallate = reader.GetAttribute("F_Installate")
        End If

        ' Moves the reader from the last attribute visited back to the element node, so the caller
        ' continues from the element it handed in.
        reader.MoveToElement()
    End Sub
    ''' <summary>
    ''' An inactive control is left out entirely, which is how ReadXml knows to switch it off. Each
    ''' enum is converted to its numeric text (TempoRicarica becomes "1"), the form Val reads back.
    ''' Under On Error Resume Next, a failing write is skipped and the following ones still run.
    ''' </summary>
    Public Sub WriteXml(writer As XmlWriter)
        On Error Resume Next

        If Me.ControlloTMediantePDC_Attivo Then writer.WriteAttributeString("DHW_STRG_CTRL_EL", Me.ControlloTMediantePDC)
        If Me.ControlloTMedianteGeneratore_Attivo Then writer.WriteAttributeString("DHW_STRG_CTRL_HG", Me.ControlloTMedianteGeneratore)
        If Me.ControlloTMedianteCollettore_Attivo Then writer.WriteAttributeString("DHW_STRG_CTRL_SOL", Me.ControlloTMedianteCollettore)
        If Me.ControlloPompeCircolazione_Attivo Then writer.WriteAttributeString("DHW_CIRC_CTRL", Me.ControlloPompeCircolazione)

        writer.WriteAttributeString("F_NonApplicabili", Me.FunzioniNonApplicabili)
        writer.WriteAttributeString("F_Installate", Me.FunzioniInstallate)

    End Sub
#End Region

#Region "CLONE"
    ''' <summary>
    ''' ICloneable returns Object, so callers must cast the result back to BACS_W.
    ''' </summary>
    Function Clone() As Object Implements System.ICloneable.Clone
        Return RensaTra.Serializzatore.Serializzatore.Clone(Me,
                                                                  GetType(BACS_W))
    End Function
#End Region

End Class
End Namespace

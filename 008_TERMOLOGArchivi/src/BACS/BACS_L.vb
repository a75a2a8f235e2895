' Models the lighting part of a BACS assessment. Two control choices, occupancy control and
' daylight control, each have an on/off flag and are turned into BACS classes; the class a choice
' maps to depends on whether the building is residential. PunteggioTotale adds up the scores of
' those two classes. ImpostaClasse works the other way round and picks control choices for a
' target class. State is persisted either through the short XmlAttribute names or through
' ReadXml/WriteXml, which use their own attribute names and leave out an inactive control's
' attribute. BACS_Immagini copies the prebuilt efficiency-table picture for an overall class into
' the temp folder.
Imports RensaTra
Imports System.Xml
Imports System.Xml.Serialization

Namespace BACS
<Serializable()>
<XmlRoot("BACS_L")>
Public Class BACS_L
    Implements ICloneable
    'Non serializzate
    <System.Xml.Serialization.XmlIgnore()>
    Public Property Residenziale As Boolean

    <Serializable()>
    Public Enum E_CONTROLLO_OCCUPANTI
        Manuale = 0
        SpegimentoAutomatico = 1
        Automatico = 2
        AutomaticoAccensioneManuale = 3
    End Enum
    ''' <summary>
    ''' Returns the Italian label shown to the user. A value outside the enum gets an empty string.
    ''' </summary>
    Public Shared Function CONTROLLO_OCCUPANTI_ToString(E As E_CONTROLLO_OCCUPANTI) As String
        Select Case E
            Case E_CONTROLLO_OCCUPANTI.Manuale : Return "Interruttore manuale di accensione e spegnimento"
            Case E_CONTROLLO_OCCUPANTI.SpegimentoAutomatico : Return "Interruttore manuale di accensione e spegnimento + segnale di spegnimento automatico"
            Case E_CONTROLLO_OCCUPANTI.Automatico : Return "Rilevazione automatica - Accensione automatica"
            Case E_CONTROLLO_OCCUPANTI.AutomaticoAccensioneManuale : Return "Rilevazione automatica - Accensione manaule"
        End Select
        Return String.Empty
    End Function
    ''' <summary>
    ''' In most cases a residential building rates one class better for the same choice: Manuale
    ''' gives C if residential and D otherwise, while AutomaticoAccensioneManuale gives A in both
    ''' cases. Any value outside the enum falls back to C. IIf returns Object, which is converted
    ''' back to the enum on return.
    ''' </summary>
    Public Shared Function CONTROLLO_OCCUPANTI_ToClasse(E As E_CONTROLLO_OCCUPANTI, residenziale As Boolean) As BACS.E_CLASSE_BACS
        Select Case E
            Case E_CONTROLLO_OCCUPANTI.Manuale : Return IIf(residenziale, BACS.E_CLASSE_BACS.C, BACS.E_CLASSE_BACS.D)
            Case E_CONTROLLO_OCCUPANTI.SpegimentoAutomatico : Return IIf(residenziale, BACS.E_CLASSE_BACS.B, BACS.E_CLASSE_BACS.C)
            Case E_CONTROLLO_OCCUPANTI.Automatico : Return IIf(residenziale, BACS.E_CLASSE_BACS.A, BACS.E_CLASSE_BACS.B)
            Case E_CONTROLLO_OCCUPANTI.AutomaticoAccensioneManuale : Return BACS.E_CLASSE_BACS.A
        End Select
        Return BACS.E_CLASSE_BACS.C
    End Function

    <Serializable()>
    Public Enum E_CONTROLLO_NATURALE
        Manuale = 0
        PerLocale = 1
        OnOff = 2
        Regolazione = 3
    End Enum
    Public Shared Function E_CONTROLLO_NATURALE_ToString(E As E_CONTROLLO_NATURALE) As String
        Select Case E
            Case E_CONTROLLO_NATURALE.Manuale : Return "Manuale centralizzata"
            Case E_CONTROLLO_NATURALE.PerLocale : Return "Manuale per ogni locale"
            Case E_CONTROLLO_NATURALE.OnOff : Return "Crepuscolare on/off"
            Case E_CONTROLLO_NATURALE.Regolazione : Return "Crepuscolare con regolazione del flusso luminoso"
        End Select
        Return String.Empty
    End Function
    ''' <summary>
    ''' Only the first two choices depend on the residential flag. OnOff is always B and Regolazione
    ''' always A. A value outside the enum falls back to D, unlike the occupancy mapping, which
    ''' falls back to C.
    ''' </summary>
    Public Shared Function E_CONTROLLO_NATURALE_ToClasse(E As E_CONTROLLO_NATURALE, residenziale As Boolean) As BACS.E_CLASSE_BACS
        Select Case E
            Case E_CONTROLLO_NATURALE.Manuale : Return IIf(residenziale, BACS.E_CLASSE_BACS.C, BACS.E_CLASSE_BACS.D)
            Case E_CONTROLLO_NATURALE.PerLocale : Return IIf(residenziale, BACS.E_CLASSE_BACS.B, BACS.E_CLASSE_BACS.C)
            Case E_CONTROLLO_NATURALE.OnOff : Return BACS.E_CLASSE_BACS.B
            Case E_CONTROLLO_NATURALE.Regolazione : Return BACS.E_CLASSE_BACS.A
        End Select
        Return BACS.E_CLASSE_BACS.D
    End Function

    ''' <summary>
    ''' XmlSerializer writes this as attribute l1, but ReadXml/WriteXml read and write it as
    ''' LIGHT_OCC_CTRL, so the two formats do not read each other's output.
    ''' </summary>
    <XmlAttribute("l1")>
    Public Property ControlloOccupanti As E_CONTROLLO_OCCUPANTI = E_CONTROLLO_OCCUPANTI.Manuale
    ''' <summary>
    ''' Gives NC whenever the control is switched off, whatever choice is stored. Residenziale
    ''' carries XmlIgnore, so after a load it must be set again before this result is meaningful.
    ''' </summary>
    Public ReadOnly Property LIGHT_OCC_CTRL As BACS.E_CLASSE_BACS
        Get
            If Not ControlloOccupanti_Attivo Then Return BACS.E_CLASSE_BACS.NC
            Return CONTROLLO_OCCUPANTI_ToClasse(Me.ControlloOccupanti, Me.Residenziale)
        End Get
    End Property

    <XmlAttribute("l2")>
    Public Property ControlloNaturale As E_CONTROLLO_NATURALE = E_CONTROLLO_NATURALE.Manuale
    Public ReadOnly Property LIGHT_LEVEL_CTRL As BACS.E_CLASSE_BACS
        Get
            If Not ControlloNaturale_Attivo Then Return BACS.E_CLASSE_BACS.NC
            Return E_CONTROLLO_NATURALE_ToClasse(Me.ControlloNaturale, Me.Residenziale)
        End Get
    End Property

    ''' <summary>
    ''' Both flags start off, so a new instance reports NC for both controls until they are
    ''' activated.
    ''' </summary>
    <XmlAttribute("l101")>
    Public Property ControlloOccupanti_Attivo As Boolean = False
    <XmlAttribute("l102")>
    Public Property ControlloNaturale_Attivo As Boolean = False

    <XmlAttribute("l201")>
    Public Property FunzioniNonApplicabili As String = String.Empty

    <XmlAttribute("l202")>
    Public Property FunzioniInstallate As String = String.Empty

    ''' <summary>
    ''' Chooses control settings that map back to the requested class, for example B on a
    ''' non-residential building sets Automatico (B) and OnOff (B). NC or any other value leaves the
    ''' settings untouched. The active flags are not changed here, so the class only shows after
    ''' AttivaTuttiIControlli or an equivalent call.
    ''' </summary>
    Public Sub ImpostaClasse(classe As BACS.E_CLASSE_BACS)
        On Error Resume Next
        Select Case classe
            Case BACS.E_CLASSE_BACS.D
                Me.ControlloOccupanti = E_CONTROLLO_OCCUPANTI.Manuale
                Me.ControlloNaturale = E_CONTROLLO_NATURALE.Manuale
            Case BACS.E_CLASSE_BACS.C
                If Me.Residenziale Then
                    Me.ControlloOccupanti = E_CONTROLLO_OCCUPANTI.Manuale
                Else
                    Me.ControlloOccupanti = E_CONTROLLO_OCCUPANTI.SpegimentoAutomatico
                End If
                Me.ControlloNaturale = E_CONTROLLO_NATURALE.PerLocale
            Case BACS.E_CLASSE_BACS.B
                If Me.Residenziale Then
                    Me.ControlloOccupanti = E_CONTROLLO_OCCUPANTI.SpegimentoAutomatico
                Else
                    Me.ControlloOccupanti = E_CONTROLLO_OCCUPANTI.Automatico
                End If
                Me.ControlloNaturale = E_CONTROLLO_NATURALE.OnOff
            Case BACS.E_CLASSE_BACS.A
                Me.ControlloOccupanti = E_CONTROLLO_OCCUPANTI.AutomaticoAccensioneManuale
                Me.ControlloNaturale = E_CONTROLLO_NATURALE.Regolazione
        End Select
    End Sub
    ''' <summary>
    ''' Sums the scores of both classes, including NC for an inactive control. If an error occurs,
    ''' the assignment is skipped and the function returns its default of 0.
    ''' </summary>
    Public Function PunteggioTotale() As Integer
        On Error Resume Next
        PunteggioTotale = BACS.CLASSE_BACS_ToPunteggio(Me.LIGHT_OCC_CTRL) + BACS.CLASSE_BACS_ToPunteggio(Me.LIGHT_LEVEL_CTRL)
    End Function

    ''' <summary>
    ''' Result is between 0 and 2, one for each active control.
    ''' </summary>
    Public Function ControlliAttivi() As Integer
        On Error Resume Next
        ControlliAttivi = 0
        If Me.ControlloOccupanti_Attivo Then ControlliAttivi += 1
        If Me.ControlloNaturale_Attivo Then ControlliAttivi += 1
    End Function
    Public Sub AttivaTuttiIControlli()
        Me.ControlloOccupanti_Attivo = True
        Me.ControlloNaturale_Attivo = True
    End Sub

    ''' <summary>
    ''' Enum.GetValues returns the values in ascending order, so each list index equals the enum
    ''' value (0 to 3), and a selected index can be cast straight back to the enum.
    ''' </summary>
    Public Shared Function GetListaCONTROLLO_OCCUPANTI() As List(Of String)
        On Error Resume Next
        GetListaCONTROLLO_OCCUPANTI = New List(Of String)
        For Each E As E_CONTROLLO_OCCUPANTI In System.Enum.GetValues(GetType(E_CONTROLLO_OCCUPANTI))
            GetListaCONTROLLO_OCCUPANTI.Add(CONTROLLO_OCCUPANTI_ToString(E))
        Next
    End Function
    Public Shared Function GetListaCONTROLLO_NATURALE() As List(Of String)
        On Error Resume Next
        GetListaCONTROLLO_NATURALE = New List(Of String)
        For Each E As E_CONTROLLO_NATURALE In System.Enum.GetValues(GetType(E_CONTROLLO_NATURALE))
            GetListaCONTROLLO_NATURALE.Add(E_CONTROLLO_NATURALE_ToString(E))
        Next
    End Function

    ''' <summary>
    ''' Both flags are cleared first so that a missing attribute means the control is inactive. Val
    ''' reads the leading number, so "2" becomes Automatico and text that is not a number becomes 0,
    ''' Manuale. The two Funzioni strings keep their current values when their attributes are
    ''' absent.
    ''' </summary>
    Public Sub ReadXml(reader As XmlReader)
        On Error Resume Next
        Me.ControlloOccupanti_Attivo = False
        Me.ControlloNaturale_Attivo = False
        If reader.MoveToAttribute("LIGHT_OCC_CTRL") Then
            Me.ControlloOccupanti_Attivo = True
            Me.ControlloOccupanti = Val(reader.GetAttribute("LIGHT_OCC_CTRL"))
        End If
        If reader.MoveToAttribute("LIGHT_LEVEL_CTRL") Then
            Me.ControlloNaturale_Attivo = True
            Me.ControlloNaturale = Val(reader.GetAttribute("LIGHT_LEVEL_CTRL"))
        End If
        If reader.MoveToAttribute("F_NonApplicabili") Then
            Me.FunzioniNonApplicabili = reader.GetAttribute("F_NonApplicabili")
        End If
        If reader.MoveToAttribute("F_Installate") Then
            Me.FunzioniInstallate = reader.GetAttribute("F_Installate")
        End If
        ' Moves the reader back from the attributes to the element so the caller can continue
        ' reading from there.
        reader.MoveToElement()
    End Sub
    ''' <summary>
    ''' VB's implicit enum-to-string conversion writes each choice as its number, which Val parses
    ''' back in ReadXml. An inactive control writes no attribute, which ReadXml reads back as
    ''' inactive.
    ''' </summary>
    Public Sub WriteXml(writer As XmlWriter)
        On Error Resume Next
        If Me.ControlloOccupanti_Attivo Then
            writer.WriteAttributeString("LIGHT_OCC_CTRL", Me.ControlloOccupanti)
        End If
        If Me.ControlloNaturale_Attivo Then
            writer.WriteAttributeString("LIGHT_LEVEL_CTRL", Me.ControlloNaturale)
        End If
        writer.WriteAttributeString("F_NonApplicabili", Me.FunzioniNonApplicabili)
        writer.WriteAttributeString("F_Installate", Me.FunzioniInstallate)
    End Sub

    Public Function Clone() As Object Implements ICloneable.Clone
        Return Serializzatore.Serializzatore.Clone(Me, GetType(BACS_L))
    End Function
End Class

''' <summary>
''' Produces the efficiency-table image for the overall class held by the BACS_Output given to the
''' constructor. Certificazione is the entry point.
''' </summary>
Public Class BACS_Immagini
    Private Output As BACS_Output
    Public Shared Function OUTPUT_nomefileImmagine_TabellaEfficienza(folderTemp As String) As String
        Return IO.Path.Combine(folderTemp, "TabellaEfficienza_BACS.png")
    End Function

    Public Shared Function INPUT_nomefileImmagine_TabellaEfficienza_NON_CALCOLATO() As String
        Return IO.Path.Combine(Strumenti.Programma.Folder_Eseguibile_Immagini, "BACS_nocalcolo.png")
    End Function
    ''' <summary>
    ''' The file name comes from the enum name, so class B resolves to BACS_B.png in the
    ''' executable's image folder, and NC resolves to the "not calculated" picture.
    ''' </summary>
    Public Shared Function INPUT_nomefileImmagine_TabellaEfficienza(classe As BACS.E_CLASSE_BACS) As String
        If classe = BACS.E_CLASSE_BACS.NC Then Return INPUT_nomefileImmagine_TabellaEfficienza_NON_CALCOLATO()
        Dim Aclasse As String = "_" & classe.ToString
        Return IO.Path.Combine(Strumenti.Programma.Folder_Eseguibile_Immagini, $"BACS{Aclasse}.png")
    End Function

    Public Sub New(_Risultati As BACS_Output)
        Output = _Risultati
    End Sub

    Public Sub Certificazione()
        On Error Resume Next
        Me.CreaImmagine_TabellaEfficienza()
    End Sub

    ''' <summary>
    ''' The old output is deleted first because File.Copy without overwrite throws when the target
    ''' exists, and On Error Resume Next would then silently keep a stale picture. If the source
    ''' image is missing, no output file is left at all.
    ''' </summary>
    Private Sub CreaImmagine_TabellaEfficienza()
        On Error Resume Next
        Dim file_output As String = OUTPUT_nomefileImmagine_TabellaEfficienza(ClGlobal.folderTemp)
        If IO.File.Exists(file_output) Then IO.File.Delete(file_output)
        Dim file_sorgente As String = INPUT_nomefileImmagine_TabellaEfficienza(Output.ClasseGlobale)
        If Not IO.File.Exists(file_sorgente) Then Exit Sub
        IO.File.Copy(file_sorgente, file_output)
    End Sub
    ''' <summary>
    ''' Returns a vertical offset for each class. NC or any other value returns the default of 0.
    ''' </summary>
    Private Function GetYFromClasse(c As BACS.E_CLASSE_BACS) As Integer
        On Error Resume Next
        Select Case c
            Case BACS.E_CLASSE_BACS.A : GetYFromClasse = 68
            Case BACS.E_CLASSE_BACS.B : GetYFromClasse = 154
            Case BACS.E_CLASSE_BACS.C : GetYFromClasse = 240
            Case BACS.E_CLASSE_BACS.D : GetYFromClasse = 327
        End Select
    End Function
End Class
End Namespace

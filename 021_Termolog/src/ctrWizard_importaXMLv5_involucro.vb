' Shows the outcome of an XML import as a summary of per-category values and warnings. New_Load
' first calls Init, which sets every count label to "0", hides the warning labels and sets the
' warning counter to zero. It then stores the given dictionary and calls Mostra. Mostra copies
' each value found in the dictionary into its label and raises warnings for the dispersion and
' window categories.
Imports Termolog.importaXMLv5

Public Class ctrWizard_importaXMLv5_involucro

#Region "Win 8"
    Private Const TRATTINO As String = "0"

    ''' <summary>
    ''' Keys are enum member names as text, so ZONERISCALDATE is looked up as "ZONERISCALDATE".
    ''' </summary>
    Private DictRiepilogo As New Dictionary(Of String, String)

    Public Sub New()

        ' Chiamata richiesta dalla finestra di progettazione.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        Init()
    End Sub

    ''' <summary>
    ''' Counts the warnings shown by the latest load. Init resets it, so one load adds at most 2.
    ''' </summary>
    Private NrWarning As Integer = 0
    Public ReadOnly Property NumeroWarning As Integer
        Get
            Return NrWarning
        End Get
    End Property

    Private Sub Init()
        On Error Resume Next
        NrWarning = 0
        InitLabel(lblzone, lblzoneWarning)
        InitLabel(lblLocali, lblLocaliWarning)
        InitLabel(lblZoneNon, lblZoneNonWarning)
        InitLabel(lblDispersioni, lblDispersioniWarning)

        InitLabel(lblOpache, lblOpacheWarning)
        InitLabel(lblFinestre, lblFinestreWarning)
        InitLabel(lblVetri, lblVetriWarning)

        InitLabel(lblPonti, lblPontiWarning)


    End Sub

    Private Sub InitLabel(ByRef lbl As Label, ByRef warning As Label)
        On Error Resume Next
        lbl.Text = TRATTINO
        warning.Text = String.Empty
        warning.Visible = False

    End Sub


    Private Function TryGetValue(key As E_RIEPILOGO_IMPORTATOREXML, ByRef value As String) As Boolean
        On Error Resume Next
        ' Enum names become keys through ToString. When a key is missing, value is left as it was.
        Dim sKey As String = key.ToString()

        If DictRiepilogo.ContainsKey(sKey) Then
            value = DictRiepilogo(sKey)
            Return True
        Else
            Return False
        End If

    End Function

#End Region

    Public Sub New_Load(dictRiepilogo As Dictionary(Of String, String))

        Init()

        ' If Nothing is passed, Mostra returns at once and every label keeps the "0" set by Init.
        Me.DictRiepilogo = dictRiepilogo
        Mostra()

    End Sub

    Private Sub Mostra()
        On Error Resume Next
        If IsNothing(DictRiepilogo) Then
            Exit Sub
        End If

        Dim value As String = String.Empty
        If TryGetValue(E_RIEPILOGO_IMPORTATOREXML.ZONERISCALDATE, value) Then
            lblzone.Text = value
        End If

        If TryGetValue(E_RIEPILOGO_IMPORTATOREXML.LOCALI, value) Then
            lblLocali.Text = value
        End If

        If TryGetValue(E_RIEPILOGO_IMPORTATOREXML.ZONENONRISCALDATE, value) Then
            lblZoneNon.Text = value
        End If

        If TryGetValue(E_RIEPILOGO_IMPORTATOREXML.DISPERSIONI, value) Then
            lblDispersioni.Text = value
            ' Any count above zero adds a warning. For example, "3" adds one, while "0" adds none.
            If CInt(value) > 0 Then
                NrWarning += 1
                lblDispersioniWarning.Text = "Non posso riportare aggetti e/o ostruzioni perché " &
                    "l’XML non prevede il salvataggio delle loro geometrie. Ricontrolla il modello"
                lblDispersioniWarning.Visible = True
            End If
        End If

        If TryGetValue(E_RIEPILOGO_IMPORTATOREXML.OPACHE, value) Then
            lblOpache.Text = value
        End If

        If TryGetValue(E_RIEPILOGO_IMPORTATOREXML.FINESTRE, value) Then
            lblFinestre.Text = value
            ' Only the presence of this key raises the warning. Its value is never shown, and
            ' lblFinestre has already been set by then.
            If TryGetValue(E_RIEPILOGO_IMPORTATOREXML.ATTENZIONE_FINESTRE, value) Then
                NrWarning += 1
                lblFinestreWarning.Text = "Le finestre sono tutte a orientate a SUD, verifica che sia corretto"
                lblFinestreWarning.Visible = True
            End If
        End If

        If TryGetValue(E_RIEPILOGO_IMPORTATOREXML.VETRI, value) Then
            lblVetri.Text = value
        End If

        If TryGetValue(E_RIEPILOGO_IMPORTATOREXML.PONTITERMICI, value) Then
            lblPonti.Text = value
        End If


    End Sub

End Class

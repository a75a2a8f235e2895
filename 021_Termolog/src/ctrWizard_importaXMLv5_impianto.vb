' Shows a per-category summary of the plant items read during an XML import, taken from a string
' dictionary keyed by the names of importaXMLv5.E_RIEPILOGO_IMPORTATOREXML members. New_Load
' resets every count label to "0" and hides every warning. It then stores the dictionary and lets
' Mostra copy each value it finds into its label. For some categories a positive count also shows
' a warning and raises the count exposed by NumeroWarning.
Partial Public Class ctrWizard_importaXMLv5_impianto
    Inherits UserControl
    ''' <summary>
    ''' Shown in every count label until a value arrives, so a category missing from the dictionary
    ''' reads "0".
    ''' </summary>
    Const TRATTINO As String = "0"
    ''' <summary>
    ''' Replaced wholesale by New_Load, which keeps the caller's dictionary itself rather than a
    ''' copy.
    ''' </summary>
    Dim DizionarioRiepilogo As Dictionary(Of String, String) = New Dictionary(Of String, String)

    ''' <summary>
    ''' Counts categories with a visible warning, not items: five solar thermal panels add one.
    ''' </summary>
    Dim NrWarning As Integer = 0

    Public ReadOnly Property NumeroWarning As Integer
        Get
            Return NrWarning
        End Get
    End Property

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        Init()
    End Sub

    Private Sub Init()
        On Error Resume Next

        ' Resetting here lets repeated loads start from zero instead of adding to earlier
        ' warnings.
        NrWarning = 0
        InitLabel(lblCentrali, lblCentraliWarning)
        InitLabel(lblSolariTermici, lblSolariTermiciWarning)
        InitLabel(lblFotovoltaici, lblFotovoltaiciWarning)
        InitLabel(lblGenGAS, lblGenGASWarning)
        InitLabel(lblGenBIOMASSA, lblGenBIOMASSAWarning)
        InitLabel(lblPDC, lblPDCWarning)
        InitLabel(lblPDC_C, lblPDC_CWarning)
        InitLabel(lblGenEE, lblGenEEWarning)
        InitLabel(lblGenALTRO, lblGenALTROWarning)
    End Sub

    Private Sub InitLabel(ByRef lbl As Label, ByRef warning As Label)
        On Error Resume Next
        lbl.Text = TRATTINO
        warning.Text = String.Empty
        warning.Visible = False

    End Sub

    ''' <summary>
    ''' The enum is converted to its member name, so the dictionary keys must match those names
    ''' exactly. When the key is absent, value keeps whatever it held and False is returned.
    ''' </summary>
    Private Function TryGetValue(key As importaXMLv5.E_RIEPILOGO_IMPORTATOREXML, ByRef value As String) As Boolean
        On Error Resume Next

        Dim strKey As String = key.ToString

        If DizionarioRiepilogo.ContainsKey(strKey) Then
            value = DizionarioRiepilogo(strKey)
            Return True
        End If

        Return False

    End Function

    ''' <summary>
    ''' Init must run before Mostra, so that labels and warnings left by a previous load are cleared
    ''' first.
    ''' </summary>
    Public Sub New_Load(dictRiepilogo As Dictionary(Of String, String))

        Init()

        Me.DizionarioRiepilogo = dictRiepilogo


        Mostra()

    End Sub

    Private Sub Mostra()
        On Error Resume Next

        ' With Nothing, all labels stay at "0" and the warning count stays at zero.
        If IsNothing(DizionarioRiepilogo) Then
            Exit Sub
        End If

        Dim value As String = String.Empty

        If TryGetValue(importaXMLv5.E_RIEPILOGO_IMPORTATOREXML.CENTRALI, value) Then
            Me.lblCentrali.Text = value
        End If


        If TryGetValue(importaXMLv5.E_RIEPILOGO_IMPORTATOREXML.SOLARITERMICI, value) Then
            Me.lblSolariTermici.Text = value
            ' The value is parsed as an integer: "2" shows the warning and adds one to NrWarning,
            ' while "0" leaves the warning hidden.
            If CInt(value) > 0 Then
                NrWarning += 1
                lblSolariTermiciWarning.Text = "Il file XML contiene solo la tipologia di pannello prevista da norma. Rivedi i dati"
                lblSolariTermiciWarning.Visible = True
            End If
        End If

        If TryGetValue(importaXMLv5.E_RIEPILOGO_IMPORTATOREXML.SOLARIFOTOVOLTAICI, value) Then
            Me.lblFotovoltaici.Text = value
            If CInt(value) > 0 Then
                NrWarning += 1
                lblFotovoltaiciWarning.Text = "Il file XML contiene solo la tipologia di pannello prevista da norma. Rivedi i dati"
                lblFotovoltaiciWarning.Visible = True
            End If
        End If

        If TryGetValue(importaXMLv5.E_RIEPILOGO_IMPORTATOREXML.GENERATORIGAS, value) Then
            Me.lblGenGAS.Text = value
            If CInt(value) > 0 Then
                NrWarning += 1
                lblGenGASWarning.Text = "Il file XML contiene solo tipologia e potenza del generatore. Rivedi i dati"
                lblGenGASWarning.Visible = True
            End If
        End If

        If TryGetValue(importaXMLv5.E_RIEPILOGO_IMPORTATOREXML.GENERATORIBIO, value) Then
            Me.lblGenBIOMASSA.Text = value
            If CInt(value) > 0 Then
                NrWarning += 1
                lblGenBIOMASSAWarning.Text = "Il file XML contiene solo la potenza del generatore. Rivedi i dati"
                lblGenBIOMASSAWarning.Visible = True
            End If
        End If

        If TryGetValue(importaXMLv5.E_RIEPILOGO_IMPORTATOREXML.GENERATORIPDC, value) Then
            Me.lblPDC.Text = value
            If CInt(value) > 0 Then
                NrWarning += 1
                lblPDCWarning.Text = "Il file XML non contiene i dati di potenza e COP alle diverse temperature di funzionamento di sorgente fredda e pozzo caldo. Rivedi i dati"
                lblPDCWarning.Visible = True
            End If
        End If

        ' Refrigeration and electric generators only display their count and never raise a
        ' warning.
        If TryGetValue(importaXMLv5.E_RIEPILOGO_IMPORTATOREXML.GENERATORIFRIGO, value) Then
            Me.lblPDC_C.Text = value
        End If

        If TryGetValue(importaXMLv5.E_RIEPILOGO_IMPORTATOREXML.GENERATORIELET, value) Then
            Me.lblGenEE.Text = value
        End If

        If TryGetValue(importaXMLv5.E_RIEPILOGO_IMPORTATOREXML.GENERATORIALTRO, value) Then
            Me.lblGenALTRO.Text = value
            If CInt(value) > 0 Then
                NrWarning += 1
                lblGenALTROWarning.Text = "Il file XML contiene solo la potenza del generatore. Rivedi i dati"
                lblGenALTROWarning.Visible = True
            End If
        End If


    End Sub

End Class

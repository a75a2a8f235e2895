' Dialog that sizes a pipe in either "sicurezza" or "carico" mode, sharing values with its caller
' through a string dictionary. On show it loads the saved values and the power, then computes the
' minimum diameter. It turns the entered diameter orange when it is below that minimum. Button1
' saves the results and sets premutoOk.
Imports System.Windows.Forms
Imports RensaTra.Controlli
Public Class frmDimTubo
    ''' <summary>
    ''' Same dictionary object the caller passed in, so writes made in Button1_Click are visible to
    ''' the caller after closing.
    ''' </summary>
    Private dati As Dictionary(Of String, String)
    Private tipo As String
    Public premutoOk As Boolean
    Public Sub New(ByRef json As Dictionary(Of String, String), tipo As String)

        ' Chiamata richiesta dalla finestra di progettazione.
        InitializeComponent()
        dati = json

        Me.tipo = tipo

        premutoOk = False
        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
    End Sub
    Private Sub TS_Calcola()
        On Error Resume Next
        Dim PtTS As Double = P04_dQT.Value
        ' Minimum diameter is 15 plus 1.4 times the square root of the power, floored at 18; power
        ' 100 gives 15 + 14 = 29.
        Dim CMr2TS As Double = 15 + (1.4 * (Math.Sqrt(PtTS)))

        If CMr2TS < 18 Then CMr2TS = 18

        P04_dDminT.Value = CMr2TS
        If P04_dDveroT.Value < P04_dDminT.Value Then
            P04_dDveroT.BackColor = Color.Orange
        Else
            P04_dDveroT.BackColor = Color.White
        End If

    End Sub
    Private Sub TCarico_Calcola()
        On Error Resume Next

        Dim Ptc As Double = P04_dQT.Value
        ' Same rule with factor 1: power 100 gives 25, while power 4 gives 17 and is raised to 18.
        Dim Cmr2c As Double = 15 + (1 * (Math.Sqrt(Ptc)))
        If Cmr2c < 18 Then Cmr2c = 18

        P04_dDminT.Value = Cmr2c
        If P04_dDveroT.Value < P04_dDminT.Value Then
            P04_dDveroT.BackColor = Color.Orange
        Else
            P04_dDveroT.BackColor = Color.White
        End If

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        On Error Resume Next

        ' Recalculating first keeps the saved minimum in step with the current power; "sfogo"
        ' saves nothing but still sets premutoOk.
        Select Case tipo
            Case "sicurezza"
                TS_Calcola()
                dati("P04_buf_dQTS") = P04_dQT.Value
                dati("P04_buf_dDveroTS") = P04_dDveroT.Value
                dati("P04_buf_dDminTS") = P04_dDminT.Value

                dati("P04_Vaso_VA_TSDiamMinIn") = P04_dDveroT.Value

            Case "carico"
                TCarico_Calcola()
                dati("P04_buf_dQTCarico") = P04_dQT.Value
                dati("P04_buf_dDveroTCarico") = P04_dDveroT.Value
                dati("P04_buf_dDminTCarico") = P04_dDminT.Value

                dati("P04_Vaso_VA_TCDiamMinIn") = P04_dDveroT.Value

            Case "sfogo"
        End Select
        premutoOk = True
        Me.Close()
    End Sub

    Private Sub frmDimTubo_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        On Error Resume Next
        Select Case tipo
            Case "sicurezza"
                P04_dQT.Value = dati("P04_buf_dQTS")
                P04_dDminT.Value = dati("P04_buf_dDminTS")
                P04_dDveroT.Value = dati("P04_buf_dDveroTS")
                ' Replaces the saved power just loaded with Val of P04_VC_PotGlob.
                P04_dQT.Value = Val(dati("P04_VC_PotGlob"))
                TS_Calcola()

            Case "carico"


                P04_dQT.Value = dati("P04_buf_dQTCarico")
                P04_dDveroT.Value = dati("P04_buf_dDveroTCarico")
                P04_dDminT.Value = dati("P04_buf_dDminTCarico")
                P04_dQT.Value = Val(dati("P04_VC_PotGlob"))
                TCarico_Calcola()
            Case "sfogo"
        End Select
    End Sub
End Class

' Adds keyboard and comparison handling to the diagnosis form. Pressing F6 raises esportaIFC with
' the form's certification GUID when Programma.isLogical() holds. Each CalcolaConfrontaConfronta
' notice from CtrConfronta1 copies the btnConfronta_Normalizza check state into its Normalizza
' setting.
Imports TERMOLOG.ArchiviUI
Imports TERMOLOG.Archivi

Imports TERMOLOG.Strumenti
Imports TERMOLOG.Solare
Imports TERMOLOG.Servizi
Imports WW
Imports WW.Cad.Drawing
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Windows.Forms
Imports DevComponents.DotNetBar
Imports Syncfusion.Grid


Partial Public Class frmDiagnosi
    Inherits DevComponents.DotNetBar.RibbonForm

    Public Enum E_FASE

        STATO_DI_FATTO = 1
        STATO_DI_FATTO_TAILORED = 2

    End Enum

    Public Delegate Sub avviaCompensiEventHandler(sender As Object, e As EventArgs)
    Public Delegate Sub esportaIFCEventHandler(GUID_CERTIFICAZIONE As String)
    Public Delegate Sub richiediStampaEventHandler(cosa As ctrHOME_Stampa.E_STAMPE, ByRef nomeFIle As String)

    Private Sub frmDiagnosi_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown

        If Programma.isLogical() AndAlso e.KeyCode = Keys.F6 Then
            RaiseEvent esportaIFC(Me.pGUID_CERTIFICAZIONE)
        End If

    End Sub

    Private Sub CtrConfronta1_CalcolaConfrontaConfronta(sender As Object, e As EventArgs) Handles CtrConfronta1.CalcolaConfrontaConfronta
        ' The flag is copied on every calculation request, so the comparison uses the button state
        ' at that moment rather than one captured earlier.
        Me.CtrConfronta1.Normalizza = Me.btnConfronta_Normalizza.Checked
    End Sub

End Class

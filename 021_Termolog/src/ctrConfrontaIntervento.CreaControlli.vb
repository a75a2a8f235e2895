' Builds the sub-controls that show each intervention category in the comparison view, each hosted
' in its own panel. Every method creates its control only when the field is still Nothing, so
' calling it again reuses the existing instance. Each control is created first, then added to its
' panel, then docked to the top. The scheduling control also gets a comparison flag and a fixed
' height.
Option Explicit On

Imports System.Data.SqlClient
Imports Microsoft.Web.WebView2.Core
Imports System.Web
Imports TERMOLOG.Moduli
Imports TERMOLOG.Archivi
Imports TERMOLOG.ArchiviUI
Imports TERMOLOG.Computi
Imports TERMOLOG.Solare
Imports TERMOLOG.Strumenti
Imports TERMOLOG.LogicalTool
Imports DevComponents.DotNetBar
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Data.SqlServerCe
Imports System.Drawing.Imaging
Imports RensaTra
Imports Termolog.Utilità


Partial Public Class ctrConfrontaIntervento
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' A non-Nothing field means the control already sits in its panel, so nothing is added twice.
    ''' </summary>
    Private Sub creaControlloValvole()
        If ctrIntervento_Valvole1 Is Nothing Then
            ctrIntervento_Valvole1 = New ctrIntervento_Valvole()
            ctrIntervento_Valvole1.CreateControl()
            PanelValvole.Controls.Add(ctrIntervento_Valvole1)
            ' With Top docking the control keeps its own height and stretches to the panel's
            ' width.
            ctrIntervento_Valvole1.Dock = DockStyle.Top
        End If
    End Sub

    Private Sub creaControlloColonnine()
        If ctrIntervento_Colonnine1 Is Nothing Then
            ctrIntervento_Colonnine1 = New ctrIntervento_Colonnine()
            ctrIntervento_Colonnine1.CreateControl()

            PanelColonnine.Controls.Add(ctrIntervento_Colonnine1)
            ctrIntervento_Colonnine1.Dock = DockStyle.Top
        End If
    End Sub
    Private Sub creaControlloBarriere()
        If ctrIntervento_Barriere1 Is Nothing Then
            ctrIntervento_Barriere1 = New ctrIntervento_Barriere()
            ctrIntervento_Barriere1.CreateControl()
            PanelBarriere.Controls.Add(ctrIntervento_Barriere1)
            ctrIntervento_Barriere1.Dock = DockStyle.Top
        End If
    End Sub
    ''' <summary>
    ''' This field holds a ctrConfrontaZNR rather than a ctrIntervento type.
    ''' </summary>
    Private Sub creaControlloZNR()
        If ctrIntervento_ZNR Is Nothing Then
            ctrIntervento_ZNR = New ctrConfrontaZNR()
            ctrIntervento_ZNR.CreateControl()
            PanelZNR.Controls.Add(ctrIntervento_ZNR)
            ctrIntervento_ZNR.Dock = DockStyle.Top
        End If
    End Sub

    Private Sub creaControlloRelamping()
        If ctrIntervento_Relamping1 Is Nothing Then
            ctrIntervento_Relamping1 = New ctrIntervento_Relamping()
            ctrIntervento_Relamping1.CreateControl()
            PanelRelamping.Controls.Add(ctrIntervento_Relamping1)
            ctrIntervento_Relamping1.Dock = DockStyle.Top
        End If
    End Sub

    Private Sub creaControlloScheduling()
        ' Errors in the steps below are skipped silently, so a failed step can leave the control
        ' only partly set up.
        On Error Resume Next
        If ctrScheduling1 Is Nothing Then
            ctrScheduling1 = New TERMOLOG.Archivi.ctrScheduling
            ctrScheduling1.CreateControl()
            ctrScheduling1.Confronta = True
            ' The fixed height matters because Top docking keeps height and only sets width.
            ctrScheduling1.Height = 600
            PanelScheduling.Controls.Add(ctrScheduling1)
            ctrScheduling1.Dock = DockStyle.Top
            ' This z-order change within PanelScheduling also sets its place among any other
            ' Top-docked controls there.
            ctrScheduling1.BringToFront()
        End If
    End Sub
End Class

' Keeps one event-bound child control for each intervention kind, plus four read-write properties
' that store and return values on private backing fields with no checks or side effects. Because
' the fields are WithEvents, assigning a new instance moves any Handles-clause handlers from the
' old control to the new one.
Imports System.Math

Imports TERMOLOG.Moduli.dllQuadro
Imports DevComponents.DotNetBar
Imports WW.Cad.Model
Imports WW.Cad.Model.Objects
Imports WW.Cad.Model.Tables
Imports TERMOLOG.Archivi


Partial Public Class ctrConfrontaIntervento
    Inherits System.Windows.Forms.UserControl

    Private WithEvents ctrIntervento_SolTermico1 As ctrIntervento_SolareTermico
    Private WithEvents ctrIntervento_SolFoto1 As ctrIntervento_SolareFotovoltaico
    Private WithEvents ctrIntervento_Relamping1 As ctrIntervento_Relamping
    Private WithEvents ctrIntervento_Valvole1 As ctrIntervento_Valvole
    Private WithEvents ctrIntervento_Colonnine1 As ctrIntervento_Colonnine
    Private WithEvents ctrIntervento_PellicoleSolari1 As ctrIntervento_PellicoleSolari
    Private WithEvents ctrIntervento_Barriere1 As ctrIntervento_Barriere
    ''' <summary>
    ''' Unlike the other fields, this one is typed as a comparison control rather than an
    ''' intervention control.
    ''' </summary>
    Private WithEvents ctrIntervento_ZNR As ctrConfrontaZNR


    Public Property Diagnosi As Boolean
        Get
            Return pDiagnosi
        End Get
        Set(value As Boolean)
            pDiagnosi = value
        End Set
    End Property


    Public Property TipoREN As Archivi.Certificazione.Scenario.E_TIPO_REN
        Get
            Return pTipoREN
        End Get
        Set(value As Archivi.Certificazione.Scenario.E_TIPO_REN)
            pTipoREN = value
        End Set
    End Property

    ''' <summary>
    ''' The setter only stores the flag and does not raise any change notification.
    ''' </summary>
    Public Property Modificato As Boolean
        Get
            Return pModificato
        End Get
        Set(value As Boolean)
            pModificato = value
        End Set
    End Property
    ''' <summary>
    ''' Any value is accepted, including Nothing.
    ''' </summary>
    Public Property Sostituzione As Archivi.Certificazione.Sostituzione
        Get
            Return pSostituzione
        End Get
        Set(value As Archivi.Certificazione.Sostituzione)
            pSostituzione = value
        End Set
    End Property

End Class

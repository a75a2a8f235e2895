' Holds the form's per-session state: WithEvents controls, launch-mode flags derived from
' AvviatoDa, project and edit flags, and public Sole, Ostacoli and file-name accessors read from
' the loaded instance.
Imports DevComponents.DotNetBar
Imports TERMOLOG.Strumenti

Namespace TERMOLOG.Solare
Partial Public Class frmSolareFotovoltaico
    Inherits DevComponents.DotNetBar.RibbonForm

    ''' <summary>
    ''' Declared WithEvents, so assigning a new control to these fields moves any Handles-bound
    ''' event handlers onto it.
    ''' </summary>
    Private WithEvents btnAnnullaDaFuori As DevComponents.DotNetBar.ButtonX
    Private WithEvents btnEsportaDaFuori As DevComponents.DotNetBar.ButtonX
    Private WithEvents btnOkDaFuori As DevComponents.DotNetBar.ButtonX
    Private WithEvents btnSuperTab_VideoCORSO As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnSuperTab_Note As DevComponents.DotNetBar.ButtonItem
    Private WithEvents btnSuperTab_Licenza As DevComponents.DotNetBar.ButtonItem
    Private WithEvents ctrBonus1 As ctrBonusFiscaliFotovoltaico

#Region " Definizione Variabili "

#Region " Variabili Interne "
    Private Property pLatitudine As Single
    Private Property pLongitudine As Single
    Private Property AvviatoDa As eAvvio
    Private ReadOnly Property AvviatoDaEsterno As Boolean
        Get
            ' The enum converts implicitly to Boolean, so every AvviatoDa member with a nonzero
            ' value reads as True and only a zero-valued member gives False.
            Return AvviatoDa
        End Get
    End Property
    Private ReadOnly Property ChiamatoDaDiagnosi As Boolean
        Get
            ' Narrower than AvviatoDaEsterno: True only for the EsternoDiagnosi member.
            Return AvviatoDa = eAvvio.EsternoDiagnosi
        End Get
    End Property

    Private Property pProgettoAperto As Boolean

    Private Property pModificato As Boolean
    Private Property pVersioneDEMO As Boolean
    Private Property foldertemp As String

    Private Property pMeseCorrente As Integer

    Private Property istanzaPhv As TERMOLOG.Archivi.Solare.clSolarePhv


    Private Property pSkippaStat As Boolean
    Private Property pNuovo As Boolean
    Private Property pEsci As Boolean

    Private Property pCoeffUm As Double
    Private Property pTestoUM As String



#End Region

#End Region

#Region " Proprieta' "
    Public Property Sole() As TERMOLOG.Archivi.Solare.clSole
    Public Property Ostacoli As TERMOLOG.Archivi.Solare.clOstacoli
    Public ReadOnly Property NomeFile() As String
        Get
            ' Reads through istanzaPhv, so calling this before that instance is set throws a
            ' NullReferenceException.
            Return istanzaPhv.nomeFile
        End Get
    End Property

#End Region

End Class

End Namespace

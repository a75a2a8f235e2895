' Declares the main form's state as a LogicalForm subclass: one project object shared by every
' instance, input controls whose events the class can handle through WithEvents, a current mode
' and several Boolean flags.
Imports System.Windows.Forms
Imports DevComponents.DotNetBar
Imports RensaTra
Imports PDC.ProgettoPDC
Imports PDC.ProgettoPDC.CALCOLO
Imports PDC.ProgettoPDC.clPDC

Partial Public Class frmMAIN
    Inherits RensaTra.LogicalForm

    ''' <summary>
    ''' Shared, so every frmMAIN instance works on this single clPDC object.
    ''' </summary>
    Public Shared ilProgetto As New clPDC
    Dim ctrOggetto As Object
    Private WithEvents ctrInputDatiPrincipali As ctrDatiGenerali

    Private WithEvents ctrInputDatiStrutture1 As ctrStruttureNew
    Private WithEvents ctrInputDatiDispersioni1 As ctrDispersioniGriglia
    Private WithEvents ctrInputLocali As ctrLocali
    Private WithEvents ctrInputGeneratori As ctrWizardImpianti_Centrale

    Dim pLastPulsante As ButtonX

    Const cTxtAttenzione = "Attenzione"

    Dim pMaiCalcolato As Boolean

    ''' <summary>
    ''' Unnumbered members count up from Nessuno = 0 to UscitaInfo = 6, so the explicit 7 continues
    ''' the sequence.
    ''' </summary>
    Enum E_MODO
        Nessuno
        StrInDatiStrutture
        StrInDatiDispersioni
        InRisultati
        StrInDatiLocali
        InImpianti
        UscitaInfo
        E_PROGETTO_APERTO = 7
    End Enum

    ''' <summary>
    ''' Starts as Nessuno, the enum's zero value.
    ''' </summary>
    Dim Modo As E_MODO

    Dim pVersioneDEMO As Boolean

    Dim pPannelloCorrenteEsterno As Boolean
    Dim pLastPannello As Integer
    Dim pSaltaDomanda As Boolean
    Dim pnocalcolo As Boolean

    Friend WithEvents ctrComandi1 As ctrComandiFile

End Class

' Adds two types to the main ribbon form: a private holder of Double values for one flue section,
' and the E_MODO enum for what the form is showing. The ribbon regions here hold no code.
Imports TXTextControl
Imports TXTextControl.DocumentServer
Imports TERMOLOG.Archivi
Imports DevComponents.DotNetBar
Imports TERMOLOG.Archivi.Globale

Namespace TERMOLOG.CanneFumarie

Partial Public Class frmMAIN
    Inherits DevComponents.DotNetBar.RibbonForm

    'posso avere più canali
    Private Class c_datiTratto
        ''' <summary>
        ''' Public fields with no logic; each instance only groups one section's values.
        ''' </summary>
        Public Tin As Double
        Public Tout As Double
        Public Tm As Double
        Public Heff As Double
        Public Ltot As Double
        Public ltotest As Double
        Public hNR As Double
        Public Tiob As Double

    End Class

#Region "ribbon bar"

#Region "Calcola e analizza"

#End Region
    ''' <summary>
    ''' Separates the form state listing recent files from the state with a project open.
    ''' </summary>
    Public Enum E_MODO
        E_SHOW_LASTFILES
        E_PROGETTO_APERTO
    End Enum

#Region "Archivi"
#End Region

#Region "Stampe/relazioni"
#End Region
#End Region


End Class
End Namespace

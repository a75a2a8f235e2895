' Part of the solar class: one method presets the print-section flags for a diagnosis, and
' auto-properties carry the installation type, support type and a solar panel element.
Imports System.Xml.Serialization
Imports TERMOLOG.Archivi.Elementi.CoreUtility.eccVTerrain.clVertex
Imports TERMOLOG.Archivi.Computi
Imports TERMOLOG.Archivi.Solare.clSolarePhv.E_SUPPORTO

Namespace Solare
    Partial Public Class clSolare
        Implements IXmlSerializable

#Region "Properties Area for Design"


#Region "Oggetto da serializzare in xml con IXmlSerializable"


#End Region
#End Region

#Region "Parametri di calcolo"
        ''' <summary>
        ''' Turns on the general data, climate, shadows, system, demand and calculation print flags
        ''' and turns off the summary flag; other print flags are left as they are.
        ''' </summary>
        Public Sub checkaPerDiagnosi()
            p_chkStampa_CopDatiGen = True
            p_chkStampa_Clima = True
            p_chkStampa_Ombre = True
            p_chkStampa_Impianto = True
            p_chkStampa_Fabbisogno = True
            p_chkStampa_Calcoli = True
            p_chkStampa_Riassunto = False
        End Sub
#End Region

#Region "Variabili x Info stampa"
        ''' <summary>
        ''' Plain auto-properties with no validation; the enum values start at their defaults until
        ''' assigned.
        ''' </summary>
        Public Property TipoInstallazione As clSolarePhv.E_INSTALLAZIONE
        Public Property TipoInstallazioneAltro As String
        Public Property TipoSupporto As clSolarePhv.E_SUPPORTO
        Public Property TipoSupportoAltro As String

#End Region

#Region "Classi di layer di sito per grafici"

        ''' <summary>
        ''' Auto-property that stays Nothing until assigned, so readers must check it first.
        ''' </summary>
        Public Property pannelloTh As Elementi.clPannelloSolare


#End Region


    End Class

End Namespace

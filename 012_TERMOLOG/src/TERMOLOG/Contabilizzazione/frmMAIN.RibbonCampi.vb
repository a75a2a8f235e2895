' Declares the main form's ribbon bars, buttons and item containers as private fields, grouped
' under section comments, so the rest of the partial class can reference them and handle their
' events. Because each field is WithEvents, any frmMAIN method with a Handles clause on one of
' them is attached when the field is assigned and detached when it is reassigned or set to
' Nothing.
Imports DevComponents.DotNetBar

Namespace TERMOLOG.Contabilizzazione
Partial Public Class frmMAIN
    Inherits DevComponents.DotNetBar.RibbonForm

#Region "RIBBON"

#Region "variables"

    'CONDOMINIO
    Private WithEvents btnContabilizzazione_Nuovo_Generatore As ButtonItem
    Private WithEvents RibbonBarCondo_Last As RibbonBar
    ''' <summary>
    ''' Sits under the CONDOMINIO label although its name says Contabilizzazione; the section labels
    ''' only group declarations and change no behaviour.
    ''' </summary>
    Private WithEvents RibbonBarContabilizzazione_Last As RibbonBar
    'STAGIONI
    Private WithEvents RibbonBarStagioni_Strumenti As RibbonBar
    Private WithEvents RibbonBarStagioni_Modifica As RibbonBar
    Private WithEvents btnStagioni_Duplica As ButtonItem
    Private WithEvents btnStagioni_Elimina As ButtonItem
    Private WithEvents RibbonBarStagioni_Nuovo As RibbonBar
    Private WithEvents btnStagioni_Nuova As ButtonItem
    ''' <summary>
    ''' In DotNetBar an ItemContainer holds several items as one unit inside a RibbonBar, so the
    ''' buttons it contains move and lay out together.
    ''' </summary>
    Private WithEvents ItemContainer5 As ItemContainer
    Private WithEvents btnSuperTab_daEpiX As ButtonItem
    Private WithEvents btnCondominio_Nuovo_Edificio_Uno As ButtonItem
    Private WithEvents btnCondominio_Nuovo_Locale_Generico As ButtonItem
    Private WithEvents RibbonBarStagioni_Last As RibbonBar
    Private WithEvents btnStagioni_Esporta As ButtonItem
    Private WithEvents btnStagioni_Stampa As ButtonItem
    'TERMOREGOLAZIONE
    Private WithEvents RibbonBarTermoreg_Last As RibbonBar
    ''' <summary>
    ''' Declared under TERMOREGOLAZIONE despite its Contabilizzazione prefix, so search by name
    ''' rather than by section.
    ''' </summary>
    Private WithEvents RibbonBarContabilizzazione_Salva As RibbonBar
    Private WithEvents btnContabilizzazione_EsportaXLS As ButtonItem
    Private WithEvents btnContabilizzazione_Stampa As ButtonItem
    Private WithEvents btnSuperTab_XLS As ButtonItem
    Private WithEvents RibbonBarTermoreg_Nuovo As RibbonBar
    Private WithEvents btnTermoReg_DistH_Nuova As ButtonItem
    Private WithEvents btnTermoReg_Colonne_Nuova As ButtonItem
    Private WithEvents btnTermoReg_Terminali_Nuova As ButtonItem
    Private WithEvents RibbonBarTermoreg_Modifica As RibbonBar
    Private WithEvents btnTermoReg_Elimina As ButtonItem
    Private WithEvents btnTermoReg_Duplica As ButtonItem
    Private WithEvents ItemContainer1 As ItemContainer
    Private WithEvents btnTermoReg_Su As ButtonItem
    Private WithEvents btnTermoReg_giu As ButtonItem
    Private WithEvents RibbonBarTermoreg_Strumenti As RibbonBar
    Private WithEvents btnTermoReg_EsportaXLS As ButtonItem
    Private WithEvents btnTermoReg_Stampa As ButtonItem
    'CONDOMINIO
    Private WithEvents RibbonBarCondo_Strumenti As RibbonBar
    Private WithEvents btnCondominio_EsportaXls As ButtonItem
    Private WithEvents btnCondominio_Stampa As ButtonItem
    ''' <summary>
    ''' Declared under CONDOMINIO even though its name carries the Stagioni prefix.
    ''' </summary>
    Private WithEvents btnStagioni_Aggiorna As ButtonItem

#End Region

#End Region

End Class
End Namespace

' Holds the state of a Windows Forms user control: public and private Boolean flags, the current
' direct and indirect flow objects, a collection of indirect flows, and the zone, service and room
' objects.
Imports TERMOLOG.Archivi.Edificio
Imports RensaTra

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ctrVentilazione
    Inherits System.Windows.Forms.UserControl

    Private components As System.ComponentModel.IContainer

    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip

    ''' <summary>
    ''' Public auto-properties like this one can be read and set by whatever hosts the control,
    ''' while the private Boolean fields are reachable only inside the class.
    ''' </summary>
    Public Property Modificato As Boolean
    Private boolNaturale As Boolean

    Private boolDiretta As Boolean
    Public Property Semplificato As Boolean

    Public Property DiZona As Boolean
    Public Property DiZonaVent As Boolean


    ' es Diretta Meccanico
    Public PortataDirettaMeccanica As clLocale_Ventilazione_PortataDiretta
    ' Elenco delle Portate Indirette associate ad un Servizio Indiretto
    Public PortataIndiretta As clLocale_Ventilazione_PortataIndiretta

    Private NuovoInserimentoIndiretta As Boolean
    Private collPortateIndirette As clLocale_Collezione_Ventilazione_PortataIndiretta

    Private ZR As clZonaRiscaldata_11300

    Private ilServizio As clLocale_Ventilazione_Servizio ' Servizio Diretto o immissione o Indiretto

    Private ilLocale As clLocale_11300
End Class

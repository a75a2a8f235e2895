' Holds the state fields and declares the events of a Windows Forms user control marked as
' designer-generated.
Imports TERMOLOG.Archivi
Imports TERMOLOG.Strumenti
Imports RensaTra
Imports Syncfusion.Windows.Forms.Grid
Imports Syncfusion.Windows.Forms
Imports Syncfusion.Drawing
Imports RensaTra.Controlli

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ctrZONA_Emissione_2013
    Inherits System.Windows.Forms.UserControl

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Private pModificato As Boolean

    ''' <summary>
    ''' Object fields start as Nothing, so anything reading them before they are assigned must allow
    ''' for that.
    ''' </summary>
    Private pZonaConLocali As Archivi.Edificio.clZonaRiscaldata_11300
    Private pRamificazioneH As Archivi.cl_Ramificazione_H
    Private pTipologiaSI As Archivi.cl_SistemaImpiantistico.E_TIPOLOGIA_Sistema_Impiantistico

    Private pSelezione_Hminore4 As Archivi.cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hminore4
    Private pSelezione_Hmaggiore4 As Archivi.cl_Ramificazione_H.E_SISTEMA_DI_EMISSIONE_Hmaggiore4

    Private pCollTerminaliEmissione As Archivi.cl_Ramificazione_Collezione_TerminaleEmissione
    ''' <summary>
    ''' A StringCollection keeps insertion order and accepts duplicate and Nothing entries.
    ''' </summary>
    Private pItemsOPACA As Specialized.StringCollection

    Private PanelPannelli_Visible As Boolean

    ''' <summary>
    ''' Each event uses its own named delegate type, so subscribers must match that delegate's
    ''' signature.
    ''' </summary>
    Public Event Copia_SistemaEmissione As Copia_SistemaEmissioneEventHandler
    Public Event Copia_Aux As Copia_AuxEventHandler
    Public Event Copia_Terminali As Copia_TerminaliEventHandler
    Public Event Prossimo As ProssimoEventHandler
    Public Event Precedente As PrecedenteEventHandler

End Class
